' Lists the m_company rows for the current SiteID and CoID in a list view and lets the user add,
' view, delete and refresh them. Loading the form first makes sure CoID is set, calling Load_Co_ID
' when it is empty, and only then fills the list, because both queries filter on it. The delete,
' new and detail handlers pass the list view, strKeyName and strEntity to shared helpers. A
' successful delete reloads the list so the view and the record count stay in step. Each handler
' resets the cursor in Finally so a failure does not leave the wait cursor showing.
Option Strict Off
Option Explicit On 

Imports System.Data.SqlClient

Partial Public Class m_companyList

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Column whose value identifies each list row; the load, delete and detail helpers all receive
    ''' it.
    ''' </summary>
    Public strKeyName As String = "m_company_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "m_company"
    Public Property KeyName() As String
        Get
            Return (strKeyName)
        End Get
        Set(ByVal Value As String)
            ' An empty value is ignored, so the key can never be cleared and keeps its last
            ' non-empty name.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property
    Private Sub m_companyList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Len of an unset string is also 0, so this covers both Nothing and an empty CoID.
        If Len(CoID) < 1 Then
            Call Load_Co_ID()
        End If
        Call LoadMainListView()
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim prompt As String = "Delete selected record (s) are you sure?"
        Try
            If MsgBox(prompt, vbYesNo) = vbYes Then
                ' The list is reloaded only when the helper reports success; otherwise it stays as
                ' it was.
                If ListView_DeleteEntity(lvwm_company, Me, strKeyName, strEntity) = True Then
                    Call LoadMainListView()
                End If
            End If
        Catch Ex As Exception
            Call UIErrorMessage(Me, Ex, "m_companyList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch Ex As Exception
            Call UIErrorMessage(Me, Ex, "m_companyList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Public Sub LoadMainListView()
        Try
            Dim objP3Data As New P3DataLib.classDataLib(ConnectionString)
            Dim objDataTable As DataTable
            Dim strSQL As String
            Cursor.Current = Cursors.WaitCursor
            ' Single quotes in CoID are doubled so that a value containing one stays inside the
            ' quoted SQL literal.
            strSQL = "select m_company_id,m_company.* from m_company where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            Call LoadListView(lvwm_company, strSQL, ImageList1, 0, 0, True, strKeyName, "", "", False)
            ' A separate count query fills the total label; count(*) returns exactly one row, so
            ' Rows(0) is present, and with ten matching companies the label reads "10 record(s)".
            strSQL = "select count(*) as total from m_company " & _
            "where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            objDataTable = objP3Data.GetDataTable(strSQL)
            lblTotal.Text = objDataTable.Rows(0).Item("Total") & " record(s)"
            objDataTable = Nothing
        Catch Ex As Exception
            Call UIErrorMessage(Me, Ex, "m_companyList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(lvwm_company, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch Ex As Exception
            Call UIErrorMessage(Me, Ex, "m_companyList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub lvwm_company_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub


    Private Sub lvwm_company_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwm_company.Click

    End Sub

    Private Sub lvwm_company_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwm_company.DoubleClick
        ' Double-clicking a row acts like the Detail button; that handler ignores its arguments,
        ' so Nothing is passed as the event data.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Call LoadMainListView()
    End Sub

    Private Sub m_companyList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Call Form_KeyPress_Handler(Me, sender, e)
    End Sub
End Class
