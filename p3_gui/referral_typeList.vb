' Lists referral_type records for the current site and company in a sortable, checkable list, and
' hands the new, detail and delete buttons to shared helper routines. The constructor attaches a
' column sorter, so header clicks can reorder rows. On load the form first makes sure a company id
' is present, then fills the list. Activating the form presses refresh, so the list is reloaded
' each time the form regains focus. strKeyName names the key column for the list, delete and
' detail helpers, and strEntity names the table for delete, detail and new.
Imports System
Imports p3_gui.P3_UI_Module
Imports p3_gui.ListViewColumnSorter
Imports p3_gui.clsFileTemplate
Imports System.io
Imports p3_gui.ClsBLataCvsPrint
Imports P3DataLib.classDataLib

Public Class referral_typeList
    Inherits clsP3DetailForm
    ''' <summary>
    ''' Keeps the current sort column and direction between header clicks; ColumnClick reads and
    ''' updates it, and the ListView uses it whenever Sort is called.
    ''' </summary>
    Dim lvwColumnSorter As ListViewColumnSorter

    Public strKeyName As String = "referral_type_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "referral_type"
    ''' <summary>
    ''' The setter ignores empty strings, so assigning "" through the property leaves the key as
    ''' "referral_type_id".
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
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ' Create an instance of a ListView column sorter and assign it 
        ' to the ListView control.
        lvwColumnSorter = New ListViewColumnSorter()
        ' This must run after InitializeComponent, because the ListView control does not exist
        ' before that call.
        Me.lvwreferral_type.ListViewItemSorter = lvwColumnSorter
    End Sub
#End Region

    Private Sub referral_typeList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor()

            ' Load_Co_ID runs only when CoID is empty, so the query in LoadMainListView has a
            ' company id to filter on.
            If Len(CoID) < 1 Then Call Load_Co_ID()
            '1. Load Listview
            Call LoadMainListView()
        Catch exc As Exception
            UIErrorMessage(Me, exc, "referral_typeList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Public Sub BuildHeaders()
        lvwreferral_type.Columns.Clear()
        Call lvwreferral_type.Columns.Add("Tenant ID", 105, HorizontalAlignment.Right)
        Call lvwreferral_type.Columns.Add("Tenant Name", 146, HorizontalAlignment.Left)
        Call lvwreferral_type.Columns.Add("Status", 82, HorizontalAlignment.Left)
        Call lvwreferral_type.Columns.Add("Balance", 79, HorizontalAlignment.Right)
        Call lvwreferral_type.Columns.Add("Address", 152, HorizontalAlignment.Left)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Cursor.Current = Cursors.Default
            ' Nothing is deleted unless the user answers Yes, and the list is reloaded only when
            ' ListView_DeleteEntity returns True.
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                If ListView_DeleteEntity(lvwreferral_type, Me, strKeyName, strEntity) Then
                    LoadMainListView()
                End If
            End If
        Catch exc As Exception
            UIErrorMessage(Me, exc, "referral_typeList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Call NewEntityScreen(Me, strEntity, False)
        Catch exc As Exception
            UIErrorMessage(Me, exc, "referral_typeList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Public Sub LoadMainListView()
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim _lib As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String

            Cursor.Current = Cursors.WaitCursor
            ' Single quotes in CoID are doubled so they stay inside the SQL string literal, e.g.
            ' a'b becomes a''b. Only the id and description columns are selected.
            strSQL = "select referral_type_id,referral_type.description from referral_type where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"

            ' strKeyName is passed so the helper can tie each row to its referral_type_id, which
            ' the delete and detail helpers later use to find the record.
            Call LoadListView(lvwreferral_type, strSQL, P3ImageList, P3Icons.iconGeneric, 0, True, strKeyName, "", "", False)
            ' The count is read after loading, so it shows how many rows the query returned, e.g.
            ' "0 record(s)" for an empty table.
            lblTotal.Text = lvwreferral_type.Items.Count & " record(s)"

        Catch exc As Exception
            UIErrorMessage(Me, exc, "referral_typeList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            Call View_Entity_Details(lvwreferral_type, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch exc As Exception
            UIErrorMessage(Me, exc, "referral_typeList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub lvwreferral_type_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwreferral_type.DoubleClick
        ' A double-click goes through the detail button's handler, so both paths share the same
        ' error handling.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    Private Sub lvwreferral_type_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwreferral_type.ItemCheck
        Call SelectLvwRow(lvwreferral_type, e)
    End Sub

    Private Sub referral_typeList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Call Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Clicking the sorted column again flips its direction, and clicking another column starts it
    ''' ascending. For example, clicking column 1 twice sorts it ascending and then descending, and
    ''' clicking column 0 next sorts column 0 ascending.
    ''' </summary>
    Private Sub lvwreferral_type_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwreferral_type.ColumnClick
        ' Determine if clicked column is already the column that is 
        ' being sorted.
        If (e.Column = lvwColumnSorter.SortColumn) Then
            ' Reverse the current sort direction for this column.
            If (lvwColumnSorter.Order = SortOrder.Ascending) Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to 
            ' ascending.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        Me.lvwreferral_type.Sort()
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' PerformClick runs cmdRefresh_Click, which reloads the list on every activation,
            ' including when the user comes back from another window.
            cmdRefresh.PerformClick()
        Catch exc As Exception
            UIErrorMessage(Me, exc, "Form_Activated", "")
        End Try

    End Sub
End Class
