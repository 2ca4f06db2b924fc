' Shows the tenants for the current company and site in a sortable list view, and lets the user
' refresh, search, add, open and delete entries. The constructor attaches a column sorter to the
' list view before anything is loaded. On Load, the company id is fetched if it is still empty,
' then the headers are built and the list is filled from a stored procedure. The delete and detail
' actions pass the list view, key name and entity string to shared helpers, and a successful
' delete reloads the list.
Option Strict Off
Option Explicit On
Partial Public Class tenantList

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The sorter has to be attached here so that later column clicks can change its SortColumn
        ' and Order; if it were not created, the ColumnClick handler would hit Nothing and report
        ' an error instead of sorting.
        lvwColumnSorter = New ListViewColumnSorter()
        Me.lvwtenant.ListViewItemSorter = lvwColumnSorter

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The key column name and entity string are passed to the shared delete and detail helpers to
    ''' identify which records the selected rows refer to.
    ''' </summary>
    Public strKeyName As String = "tenant_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "tenant"
    Public blnBuildHeaders As Boolean = True

    Public Property KeyName() As String
        Get
            KeyName = strKeyName
        End Get
        Set(ByVal Value As String)
            ' Empty or Nothing values are ignored because Len of both is 0, so the key keeps its
            ' previous value; for example, assigning "" leaves "tenant_id" in place.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property

    Private lvwColumnSorter As ListViewColumnSorter

    Private Sub tenantList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Standard_Form_Load_Formatting(Me, "")
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' The company id is loaded only when it is missing, because the list query below
            ' embeds CoID and would otherwise run with an empty company.
            If Len(CoID) < 1 Then
                Load_Co_ID()
            End If
            BuildHeaders()
            LoadMainListView()
            SetButtonIcon(cmdSearch, P3Icons.iconSearch)
            SetButtonIcon(cmdRefresh, P3Icons.iconRefresh)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenantList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Public Sub BuildHeaders()
        ' Existing columns are cleared first, so calling BuildHeaders again rebuilds the six
        ' columns instead of appending duplicates.
        lvwtenant.Columns.Clear()

        lvwtenant.Columns.Add("Tenant ID", 105, HorizontalAlignment.Right)
        lvwtenant.Columns.Add("Tenant Name", 166, HorizontalAlignment.Left)
        lvwtenant.Columns.Add("Status", 82, HorizontalAlignment.Left)
        lvwtenant.Columns.Add("Balance", 79, HorizontalAlignment.Right)
        lvwtenant.Columns.Add("Phone", 90, HorizontalAlignment.Right)
        lvwtenant.Columns.Add("Address", 200, HorizontalAlignment.Left)

    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try

            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The list is reloaded only when the helper returns True, so a delete that fails
                ' or does nothing leaves the current rows on screen.
                If ListView_DeleteEntity(lvwtenant, Me, strKeyName, strEntity) = True Then
                    LoadMainListView()
                End If
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenantList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenantList_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Public Sub LoadMainListView()
        Try

            Dim lngCtr As Long
            Dim MyDataTable As System.Data.DataTable
            Dim sql As String
            Dim cDL As New P3DataLib.classDataLib(ConnectionString)

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Single quotes in CoID are doubled so the company id stays one SQL string literal,
            ' for example AB'C becomes 'AB''C'; SiteID is appended unquoted after the comma.
            sql = "EXEC p3_ui_get_tenant_list '" & Replace(CoID, "'", "''") & "'," & SiteID
            ' The key column is given here as the literal "tenant_id" rather than strKeyName, so
            ' changing KeyName does not affect how the list is loaded.
            LoadListView(lvwtenant, sql, P3ImageList, P3Icons.iconTenant, 0, False, "tenant_id", "", "", False)
            ' The label is set after loading and reflects the rows actually added, for example 12
            ' rows gives "12 record(s)".
            lblTotal.Text = lvwtenant.Items.Count & " record(s)"
            MyDataTable = Nothing
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenantList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(lvwtenant, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenantList_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub lvwtenant_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwtenant.DoubleClick
        ' A double-click reuses the Detail button handler, so both paths open the details the same
        ' way.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    Private Sub tenantList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub lvwtenant_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwtenant.ItemCheck
        SelectLvwRow(lvwtenant, e)
    End Sub

    Private Sub lvwtenant_ColumnClick(ByVal sender As System.Object, _
         ByVal e As System.Windows.Forms.ColumnClickEventArgs) _
         Handles lvwtenant.ColumnClick

        ' Determine whether the column is the same as the last column clicked.
        Try
            ' Clicking the column that is already sorted flips its direction, while clicking a new
            ' column starts ascending. For example, clicking Balance (index 3) twice sorts
            ' ascending and then descending; clicking Phone after that resets to ascending on
            ' index 4.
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
            Me.lvwtenant.Sort()
        Catch ex As Exception
            ' Sort errors are reported rather than thrown, so the list stays on screen.
            UIErrorMessage(Me, ex, "Sort", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub lvwtenant_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwtenant.SelectedIndexChanged
    End Sub

    Private Sub TabControl1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectionChanged
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Try
            ' The search form opens without blocking, as a sibling child of the same MDI parent,
            ' and is scoped to the "Tenant" domain, so this list stays usable while searching.
            Dim f As New frmSearch
            f.sDomain = "Tenant"
            f.MdiParent = Me.MdiParent
            f.Show()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenantList_cmdSearch_Click", "")
        End Try
    End Sub
End Class
