' A Windows form that lists tenant_type rows for the current site and company in a checkable,
' sortable list view, with buttons to add, view, delete and refresh them. The Load handler fills
' in the company id if it is empty, then calls LoadMainListView, which queries and fills the list.
' The Activated handler clicks Refresh, so the list is re-queried each time the form is activated.
' Delete, detail and new actions pass the list, the key column name and the entity name to shared
' helpers. Column clicks change a sorter that the constructor attaches to the list.
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.VisualBasic.Interaction
Imports Microsoft.VisualBasic.Compatibility
Imports P3DataLib.classCount
Imports P3DataLib.classDataLib
Imports MagicLibrary
Imports System.Data.SqlClient

Public Class tenant_typeList
    Inherits clsP3DetailForm
    'detail  name
    Public strKeyName As String = "tenant_type_id"

    Public strKeyName2 As String = ""
    Public strEntity As String = "tenant_type"
    Dim lvwColumnSorter As ListViewColumnSorter

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        lvwColumnSorter = New ListViewColumnSorter()
        ' The sorter must be attached here, because the ColumnClick handler only changes its
        ' column and order and then calls Sort.
        Me.lvwtenant_type.ListViewItemSorter = lvwColumnSorter

    End Sub

    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' An empty value is ignored, so the key name cannot be blanked; setting "" leaves it
            ' as "tenant_type_id".
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property

    Private Sub tenant_typeList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor
            ' The company id is loaded before the query runs, because LoadMainListView filters
            ' rows by CoID.
            If Len(CoID) < 1 Then Load_Co_ID()
            LoadMainListView()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_typeList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Sub BuildHeaders()
        lvwtenant_type.Columns.Clear()
        lvwtenant_type.Columns.Add("Tenant ID", 105, System.Windows.Forms.HorizontalAlignment.Right)
        lvwtenant_type.Columns.Add("Tenant Name", 146, System.Windows.Forms.HorizontalAlignment.Left)
        lvwtenant_type.Columns.Add("Status", 82, System.Windows.Forms.HorizontalAlignment.Left)
        lvwtenant_type.Columns.Add("Balance", 79, System.Windows.Forms.HorizontalAlignment.Right)
        lvwtenant_type.Columns.Add("Address", 152, System.Windows.Forms.HorizontalAlignment.Left)

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Cursor.Current = Cursors.Default
            'confirm delete
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
            'delete multiple if it fails return
            If Not ListView_DeleteEntity(lvwtenant_type, Me, strKeyName, Me.strEntity) Then
                ' When the delete helper returns False, the list is not reloaded and stays as it
                ' was.
                Exit Sub
            End If
            ' Re-querying after a delete makes the list and the record count match the table.
            LoadMainListView()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_typeList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_typeList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Sub LoadMainListView()
        Try
            Dim objData As P3DataLib.classDataLib
            Dim strsql As String
            Try
                Cursor.Current = Cursors.WaitCursor
                objData = New P3DataLib.classDataLib(ConnectionString)
                Cursor.Current = Cursors.WaitCursor
                ' tenant_type_id is selected first, ahead of all the table's columns. Single
                ' quotes in CoID are doubled so the value stays inside its SQL literal; for
                ' example a'b becomes a''b.
                strsql = ("select tenant_type_id,tenant_type.* from tenant_type where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'")
                LoadListView(lvwtenant_type, strsql, P3ImageList, P3Icons.iconGeneric, 0.0, True, strKeyName, "", "", False)
                ' The count is taken from the list after it is filled, so it shows the number of
                ' rows the query returned.
                lblTotal.Text = lvwtenant_type.Items.Count & " record(s)"

            Catch ex As Exception
                UIErrorMessage(Me, ex, "tenant_typeList_Load", "")
            End Try
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            'call generalized detail function
            View_Entity_Details(lvwtenant_type, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_typeList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwtenant_type_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwtenant_type.DoubleClick
        ' A double-click runs the same path as the Detail button.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    Private Sub lvwtenant_type_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwtenant_type.ItemCheck
        SelectLvwRow(lvwtenant_type, e)
    End Sub
    Private Sub tenant_typeList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Clicking the same column again flips the sort order. For example, clicking column 2 twice
    ''' sorts it ascending and then descending. Clicking a different column resets the order to
    ''' ascending.
    ''' </summary>
    Private Sub lvwtenant_type_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwtenant_type.ColumnClick
        ' Determine whether the column is the same as the last column clicked.
        If e.Column = lvwColumnSorter.SortColumn Then
            ' Reverse the current sort direction for this column.
            If (lvwColumnSorter.Order = SortOrder.Ascending) Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        Me.lvwtenant_type.Sort()

    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        'Called whenever a form is activated
        Try
            ' Activated also fires when the form is first shown, so on opening the list is queried
            ' in Load and then again here.
            cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try

    End Sub

End Class
