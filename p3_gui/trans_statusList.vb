' Shows the trans_status records that belong to the current site and company in a list view, with
' a record count beneath it. The Delete, New and Detail buttons pass the list view, the key column
' name and the entity name to shared P3_UI_Module helpers. LoadMainListView rebuilds the list and
' the count, and it runs on load, on refresh, after a delete that succeeds, and every time the
' form is activated.
#Region " Options "

Option Explicit On


#End Region

#Region " Imports "

Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Imports System.Math

Imports System.Data
Imports System.Data.SqlClient

Imports P3DataLib
Imports p3_gui.P3_UI_Module

#End Region

Public Class trans_statusList
    Inherits clsP3DetailForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " Variable "


    ''' <summary>
    ''' Key column that the shared helpers use to identify the selected rows, and that the list view
    ''' loader receives as its key.
    ''' </summary>
    Public strKeyName As String = "trans_status_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name handed to the delete, new and detail helpers so they act on the trans_status
    ''' table.
    ''' </summary>
    Public strEntity As String = "trans_status"

#End Region

#Region " Me Property "

    ''' <summary>
    ''' The setter ignores empty values, so assigning "" through the property leaves the key as
    ''' "trans_status_id".
    ''' </summary>
    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property

#End Region

#Region " Form Load and Cleanup "


    Private Sub trans_statusList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both queries filter on CoID, so the company id is loaded first if it is still empty.
        If Len(CoID) < 1 Then
            Load_Co_ID()
        End If

        LoadMainListView()

    End Sub

#End Region

#Region " Command Buttons "

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The list is reloaded only when the user answers Yes and the delete helper returns
            ' True.
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim sReturn As Boolean
                sReturn = P3_UI_Module.ListView_DeleteEntity(Me.lvwtrans_status, Me, Me.strKeyName, Me.strEntity)
                If sReturn = True Then Call LoadMainListView()
            End If
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "trans_statusList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            P3_UI_Module.NewEntityScreen(Me, Me.strEntity, False)
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "trans_statusList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fills the list view from one query, then runs a second count query for the total label. The
    ''' inner Catch reports the error, and the outer Finally always restores the cursor.
    ''' </summary>
    Public Sub LoadMainListView()
        Try
            Dim da As classDataLib
            Dim sError As String
            Dim dt As DataTable
            Dim sSQL As String

            Try
                da = New classDataLib(ConnectionString)
                Cursor.Current = Cursors.WaitCursor

                ' Replace doubles each single quote in CoID so it stays inside the string literal,
                ' for example O'Neil becomes O''Neil.
                sSQL = "select trans_status_id,trans_status.* from trans_status where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
                P3_UI_Module.LoadListView(Me.lvwtrans_status, sSQL, Me.ImageList1, 0, 0, True, Me.strKeyName, "", "", False)

                ' Uses the same filter as the list query, so the label counts the same rows the
                ' list shows.
                sSQL = "select count(*) as total from trans_status where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"

                dt = da.GetDataTable(sSQL)


                ' count(*) always returns exactly one row, so Rows(0) exists even when no records
                ' match. The column is named total but read as "Total", which works because
                ' DataTable column lookup falls back to a case-insensitive match. A count of 12
                ' shows "12 record(s)".
                Me.lblTotal.Text = dt.Rows(0)("Total") & " record(s)"
                dt = Nothing


            Catch ex As Exception
                P3_UI_Module.UIErrorMessage(Me, ex, "trans_statusList_Load", "")
            End Try
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            P3_UI_Module.View_Entity_Details(Me.lvwtrans_status, Me, Me.strKeyName, Me.strEntity, Me.MdiParent, "")
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "trans_statusList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

#Region "   Picture popup   "


    Private Sub lvwtrans_status_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged
    End Sub

    Private Sub lvwtrans_status_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwtrans_status.Click

    End Sub

    Private Sub lvwtrans_status_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwtrans_status.DoubleClick
        ' Double-clicking a row opens it the same way the Detail button does.
        cmdDetail_Click(Me, Nothing)
    End Sub

#End Region

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Call LoadMainListView()
    End Sub


    Private Sub trans_statusList_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        P3_UI_Module.Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Activated fires whenever the form regains focus, for example after a detail or new screen
    ''' closes, so the list picks up changes made there. PerformClick runs cmdRefresh_Click.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            cmdRefresh.PerformClick()

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub
End Class
