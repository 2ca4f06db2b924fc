' Lists the lease type records for the current site and company in a list view. On load, and again
' each time the form is activated, it queries the lease_type table and fills the list through a
' shared helper, then shows a record count. Delete, new and detail actions pass the list view, the
' key column name and the entity name to shared helpers. A column sorter attached in the
' constructor sorts rows when a header is clicked, and a second click on the same column reverses
' the order.
Option Strict Off
Option Explicit On
Imports P3DataLib.classDataLib
Public Class lease_typeList

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' The sorter has to exist before any header click, because the ColumnClick handler reads
        ' its SortColumn and Order.
        lvwColumnSorter = New ListViewColumnSorter()
        lvwlease_type.ListViewItemSorter = lvwColumnSorter
    End Sub

    ''' <summary>
    ''' Key column that the helpers use to identify the selected rows; it matches the first column
    ''' selected in LoadMainListView.
    ''' </summary>
    Public strKeyName As String = "lease_type_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "lease_type"
    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' Setting an empty string through the property leaves the current key name in place.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property

    Private Sub lease_typeList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor

            ' The company id is loaded only when it is still empty, so the query below always has
            ' one to filter on.
            If Len(CoID) < 1 Then
                Load_Co_ID()
            End If
            LoadMainListView()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_typeList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Public Sub BuildHeaders()
        lvwlease_type.Columns.Clear()

        lvwlease_type.Columns.Add("Tenant ID", 105, HorizontalAlignment.Right)
        lvwlease_type.Columns.Add("Tenant Name", 146, HorizontalAlignment.Left)
        lvwlease_type.Columns.Add("Status", 82, HorizontalAlignment.Left)
        lvwlease_type.Columns.Add("Balance", 79, HorizontalAlignment.Right)
        lvwlease_type.Columns.Add("Address", 152, HorizontalAlignment.Left)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Cursor.Current = Cursors.Default


            ' The list is reloaded only after the user answers Yes and the helper returns True, so
            ' a cancelled or failed delete leaves the rows as they are.
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                'Calls a UI Helper function that handles the vb.net listview and the entity
                If ListView_DeleteEntity(lvwlease_type, Me, strKeyName, strEntity) = True Then
                    LoadMainListView()
                End If

            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_typeList_Load", "")

        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Sub
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_typeList_cmdNew_Click", "")

        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    Public Sub LoadMainListView()
        Try
            Dim objDataLib As P3DataLib.classDataLib

            Dim strSQLStatement As String

            Try
                Cursor.Current = Cursors.WaitCursor

                objDataLib = New P3DataLib.classDataLib(p3_gui.P3_UI_Module.ConnectionString)

                Cursor.Current = Cursors.WaitCursor
                ' Single quotes in CoID are doubled before it goes into the literal, so a value
                ' such as O'Neil becomes O''Neil.
                strSQLStatement = "select lease_type_id,lease_type.description,number_of_months from " & _
                "lease_type where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
                LoadListView(lvwlease_type, strSQLStatement, P3ImageList, P3Icons.iconGeneric, 0, True, strKeyName, "", "", False)
                ' The count comes from the filled list, so three returned rows show as "3
                ' record(s)".
                lblTotal.Text = lvwlease_type.Items.Count & " record(s)"

            Catch ex As Exception
                UIErrorMessage(Me, ex, "lease_typeList_Load", "")
            End Try

        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(lvwlease_type, Me, strKeyName, strEntity, MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_typeList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub lvwlease_type_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwlease_type.DoubleClick
        ' Double-clicking a row opens the same detail view as the Detail button.
        cmdDetail_Click(Me, Nothing)
    End Sub
    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    Private Sub lvwlease_type_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwlease_type.ItemCheck
        ' Check changes go to the shared module so that row selection stays consistent with the
        ' checked state.
        P3_UI_Module.SelectLvwRow(lvwlease_type, e)

    End Sub

    Private Sub lease_typeList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub
    Private lvwColumnSorter As ListViewColumnSorter


    ''' <summary>
    ''' For example, clicking column 1 sorts it ascending, clicking it again sorts it descending,
    ''' and then clicking column 2 starts again at ascending.
    ''' </summary>
    Private Sub lvwlease_type_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwlease_type.ColumnClick
        'Determine whether the column is the same as the last column clicked.
        If e.Column = lvwColumnSorter.SortColumn Then
            'Reverse the current sort direction for this column.
            If lvwColumnSorter.Order = SortOrder.Ascending Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            'Set the column number that is to be sorted; default to ascending.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        'Perform the sort with these new sort options.
        lvwlease_type.Sort()
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' Activated fires each time the form regains focus, so returning from a detail or
            ' new-record screen reloads the list and shows any changes.
            Me.cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub

End Class
