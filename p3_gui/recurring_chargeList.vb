' Lists the recurring_charge rows for the current site and company in a sortable ListView, and
' lets the user refresh, open, create or delete them. LoadMainListView fills the list and then
' runs a separate count query for the total label. Delete and Refresh reload through it. Each time
' the form is activated it clicks Refresh, so the list reloads whenever the form regains focus.
' Double-clicking a row follows the same path as the Detail button.
Imports System.Windows.Forms
Public Class recurring_chargeList
    Inherits p3_gui.clsP3DetailForm

    ''' <summary>
    ''' Key column handed to the delete and detail helpers so they can find the records behind the
    ''' selected rows.
    ''' </summary>
    Public strKeyName As String = "recurring_charge_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "recurring_charge"
    Dim lvwColumnSorter As ListViewColumnSorter

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ' Create an instance of a ListView column sorter and assign it 
        ' to the ListView control.
        lvwColumnSorter = New ListViewColumnSorter
        ' Must follow InitializeComponent, because the ListView only exists after that call.
        Me.lvwrecurring_charge.ListViewItemSorter = lvwColumnSorter

    End Sub

    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' An empty value is ignored, so the key keeps its previous name and can never be
            ' cleared.
            If Len(Value) > 0 Then strKeyName = Value
        End Set
    End Property

    Private Sub recurring_chargeList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The company id is loaded only when it is empty, and this must happen before
        ' LoadMainListView because both of its queries filter on CoID.
        If Len(CoID) < 1 Then Load_Co_ID()

        LoadMainListView()

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The list is reloaded only when the helper reports success, so after a failed
                ' delete the rows stay as they were.
                If ListView_DeleteEntity(lvwrecurring_charge, Me, strKeyName, strEntity) Then
                    LoadMainListView()
                End If
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "recurring_chargeList_Load", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try

            Call NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "recurring_chargeList_cmdNew_Click", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    Public Sub LoadMainListView()

        Dim ws As P3DataLib.classDataLib
        Dim strSQLListView As String
        Dim dtToUse As DataTable

        Try
            ws = New P3DataLib.classDataLib(ConnectionString)
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' CoID has its single quotes doubled, so a value like O'Brien is sent as O''Brien. The
            ' key column is selected explicitly and again inside recurring_charge.*.
            strSQLListView = "select recurring_charge_id,recurring_charge.* from recurring_charge " & _
                             "where site_id ='" & SiteID & "'" & " and co_id ='" & Replace(CoID, "'", "''") & "'"


            Call LoadListView(lvwrecurring_charge, strSQLListView, ImageList1, 0, 0, True, strKeyName, "", "", False)

            ' The count uses the same site and company filter as the list query, so the label
            ' matches the rows shown.
            strSQLListView = "select count(*) as total from recurring_charge " & _
                       "where site_id ='" & SiteID & "'" & " and co_id ='" & Replace(CoID, "'", "''") & "'"

            dtToUse = ws.GetDataTable(strSQLListView)

            ' count(*) always returns exactly one row, so Rows(0) exists. DataTable column lookup
            ' falls back to a case-insensitive match, so "Total" finds the alias total.
            lblTotal.Text = dtToUse.Rows(0).Item("Total") & " record(s)"

            dtToUse = Nothing

        Catch ex As Exception
            UIErrorMessage(Me, ex, "recurring_chargeList_Load", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click

        Try
            Call View_Entity_Details(Me.lvwrecurring_charge, Me, strKeyName, strEntity, Me.MdiParent, "")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "recurring_chargeList_cmdNew_Click", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwrecurring_charge_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub

    Private Sub lvwrecurring_charge_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwrecurring_charge.Click

    End Sub

    Private Sub lvwrecurring_charge_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwrecurring_charge.DoubleClick
        ' cmdDetail_Click uses neither argument, so passing Me and Nothing is enough.
        Call cmdDetail_Click(Me, Nothing)

    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Call LoadMainListView()

    End Sub

    Private Sub recurring_chargeList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Call Form_KeyPress_Handler(Me, sender, e)

    End Sub


    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' PerformClick raises cmdRefresh.Click, so every activation, for instance after
            ' another window closes, reloads both the list and the total.
            Call cmdRefresh.PerformClick()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub
End Class
