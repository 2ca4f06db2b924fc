''' <summary>
''' Shows the address_type records for the current site and company in a ListView, with buttons to
''' add, view, delete, refresh and close. On load it makes sure a company id is set, then fills the
''' list through LoadMainListView. Delete and refresh reload through that same method, so the rows
''' and the record-count label stay in step. The entity and key-name fields are handed to shared
''' helpers so they know which table and key column to act on. Column clicks drive the sorter that
''' the constructor attaches to the list.
''' </summary>
Public Class address_typeList
    Inherits clsP3DetailForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        lvwColumnSorter = New ListViewColumnSorter()
        ' The sorter has to be attached before any column click, because the ColumnClick handler
        ' reads and changes its SortColumn and Order before calling Sort.
        Me.lvwaddress_type.ListViewItemSorter = lvwColumnSorter

    End Sub

#Region "Specific Form Code"
    ''' <summary>
    ''' Key column name passed to the list-loading, delete and detail helpers to identify records.
    ''' </summary>
    Public strKeyName As String = "address_type_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "address_type"
    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' An empty or Nothing value is ignored, since Len of Nothing is 0, so the key name
            ' never becomes blank.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property
    Private lvwColumnSorter As ListViewColumnSorter
    Private Sub address_typeList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Cursor.Current = Cursors.WaitCursor
            ' The company id is loaded only when it is still empty, so the query below always gets
            ' a company filter value.
            If Len(CoID) < 1 Then Call Load_Co_ID()
            Call LoadMainListView()

        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "address_typeList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Sub BuildHeaders()
        ' Clearing first keeps the header set from growing if this is called more than once.
        lvwaddress_type.Columns.Clear()
        lvwaddress_type.Columns.Add("Tenant ID", 105, HorizontalAlignment.Right)
        lvwaddress_type.Columns.Add("Tenant Name", 146, HorizontalAlignment.Left)
        lvwaddress_type.Columns.Add("Status", 82, HorizontalAlignment.Left)
        lvwaddress_type.Columns.Add("Balance", 79, HorizontalAlignment.Right)
        lvwaddress_type.Columns.Add("Address", 152, HorizontalAlignment.Left)
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Cursor.Current = Cursors.Default
            'go ahead and delete
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The list is reloaded only when the helper reports True, so a delete that does
                ' not go through leaves the current rows and count as they are.
                If ListView_DeleteEntity(Me.lvwaddress_type, Me, strKeyName, strEntity) = True Then
                    LoadMainListView()
                End If
            End If
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "address_typeList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "address_typeList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Sub LoadMainListView()
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim objData As New P3DataLib.classDataLib(P3_UI_Module.ConnectionString)
            Dim strQuery As String
            Cursor.Current = Cursors.WaitCursor
            ' Single quotes in CoID are doubled so the value stays inside the SQL string literal;
            ' for example O'Neil becomes O''Neil.
            strQuery = "select address_type_id,address_type.* from address_type where site_id ='" & CStr(SiteID) & "' and co_id ='" & Replace(CoID, "'", "''") & "'"

            Call LoadListView(Me.lvwaddress_type, strQuery, P3ImageList, P3Icons.iconGeneric, 0, True, strKeyName, "", "", False)

            ' Counts the rows after loading; for example, 12 matching records show as "12
            ' record(s)".
            lblTotal.Text = CStr(Me.lvwaddress_type.Items.Count) & " record(s)"

        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "address_typeList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            Call View_Entity_Details(Me.lvwaddress_type, Me, strKeyName, strEntity, Me.MdiParent, "")

        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "address_typeList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwaddress_type_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwaddress_type.DoubleClick
        ' Double-click reuses the Detail button's handler; passing Nothing for the event args is
        ' fine because that handler never reads them.
        Call cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        'show all
        Call LoadMainListView()

    End Sub

    Private Sub lvwaddress_type_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwaddress_type.ItemCheck
        ' Check-box changes are handed to the shared row-selection helper along with the event
        ' args.
        SelectLvwRow(lvwaddress_type, e)
    End Sub

    Private Sub address_typeList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Clicking column 2 for the first time sorts it ascending, and a second click on it sorts
    ''' descending. Clicking column 0 afterwards starts again at ascending on that column.
    ''' </summary>
    Private Sub lvwaddress_type_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwaddress_type.ColumnClick
        ' Determine whether the column is the same as the last column clicked.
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
        Me.lvwaddress_type.Sort()
    End Sub
#End Region

End Class
