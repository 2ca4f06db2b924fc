' Lists tenant activity type records for the current company and site in a sortable list view, and
' sends the new, detail, delete, refresh and close buttons to shared helpers. The list loads when
' the form loads and again each time the form is activated, through the refresh button. Both paths
' end in LoadMainListView, which queries by SiteID and CoID and updates the record count label.
' The company id must be set before the first load, so the Load handler fills it when it is empty.
' Column clicks update a ListViewColumnSorter attached in the constructor, and the key name and
' entity fields tell the helpers which column and table identify each row.
Imports System.Data.SqlClient
Imports P3DataLib
Imports Microsoft.ApplicationBlocks.ApplicationUpdater


Partial Public Class tenant_activity_typeList
    Inherits clsP3DetailForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The sorter is attached after InitializeComponent has created the list view. The
        ' ColumnClick handler later changes its column and order and then calls Sort.
        lvwColumnSorter = New ListViewColumnSorter()
        Me.lvwtenant_activity_type.ListViewItemSorter = lvwColumnSorter

    End Sub

    ''' <summary>
    ''' Key column name passed to LoadListView and to the delete and detail helpers to identify the
    ''' selected rows.
    ''' </summary>
    Public strKeyName As String = "tenant_activity_type_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name passed to the new, delete and detail helpers.
    ''' </summary>
    Public strEntity As String = "tenant_activity_type"
    Private lvwColumnSorter As ListViewColumnSorter

    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' An empty value leaves the current key name in place, so the property cannot be
            ' cleared.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If

        End Set
    End Property

    Private Sub tenant_activity_typeList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor

            'Get Company info
            If Len(CoID) < 1 Then
                ' CoID is part of the list query, so it is loaded first whenever its length is
                ' below one.
                Load_Co_ID()
            End If
            'Call refresh of the listview - this actually loads the form
            LoadMainListView()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_activity_typeList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Public Sub BuildHeaders()
        lvwtenant_activity_type.Columns.Clear()
        lvwtenant_activity_type.Columns.Add("Tenant ID", 105, HorizontalAlignment.Right)
        lvwtenant_activity_type.Columns.Add("Tenant Name", 146, HorizontalAlignment.Left)
        lvwtenant_activity_type.Columns.Add("Status", 82, HorizontalAlignment.Left)
        lvwtenant_activity_type.Columns.Add("Balance", 79, HorizontalAlignment.Right)
        lvwtenant_activity_type.Columns.Add("Address", 152, HorizontalAlignment.Left)

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Cursor.Current = Cursors.Default
            ' Rows are deleted only after the user answers Yes, and the list is reloaded only when
            ' ListView_DeleteEntity returns True.
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                If ListView_DeleteEntity(lvwtenant_activity_type, Me, strKeyName, strEntity) Then
                    Call LoadMainListView()
                End If
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_activity_typeList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_activity_typeList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Public Sub LoadMainListView()
        Try
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim cs As New classDataLib(ConnectionString)
            Cursor.Current = Cursors.WaitCursor
            ' The query returns tenant_activity_type_id first, then every column of the table.
            ' Single quotes in CoID are doubled, so a value such as a'b becomes a''b inside the
            ' literal.
            Dim strSql As String = "select tenant_activity_type_id,tenant_activity_type.* from tenant_activity_type where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            LoadListView(lvwtenant_activity_type, strSql, P3ImageList, P3Icons.iconGeneric, 0, True, strKeyName, "", "", False)
            ' The label counts the rows the list view holds after loading, for example "12
            ' record(s)".
            lblTotal.Text = lvwtenant_activity_type.Items.Count & " record(s)"
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_activity_typeList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(lvwtenant_activity_type, Me, strKeyName, strEntity, MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_activity_typeList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwtenant_activity_type_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwtenant_activity_type.DoubleClick
        ' A double-click opens the same detail view as the Detail button, for the selected row.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Call LoadMainListView()
    End Sub

    Private Sub lvwtenant_activity_type_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwtenant_activity_type.ItemCheck
        SelectLvwRow(lvwtenant_activity_type, e)
    End Sub

    Private Sub tenant_activity_typeList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub lvwtenant_activity_type_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwtenant_activity_type.ColumnClick
        ' Clicking the column that is already sorted switches between ascending and descending
        ' order. Clicking a different column sorts by that column, starting in ascending order.
        If e.Column = lvwColumnSorter.SortColumn Then
            ' Reverse the current sort direction for this column.
            If lvwColumnSorter.Order = SortOrder.Ascending Then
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
        Me.lvwtenant_activity_type.Sort()
    End Sub

    Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' The list reloads each time the form is activated, so records changed in other
            ' windows show when the user returns to this form.
            Call cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub

End Class
