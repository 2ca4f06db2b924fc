' Shows the current company's sites in a list view filled from a SQL query, and lets the user open
' a site's details, refresh the list and sort it by any column. On load, Load_Co_ID is called
' first if CoID is empty, because every query filters on it. Activating the form clicks the
' refresh button, so the list is re-queried each time the window regains focus. Sorting state
' lives in one sorter object, which the constructor attaches and the column-click handler changes.
Imports P3Logic
Imports C1.Win.C1TrueDBGrid

Public Class siteList

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        lvwColumnSorter = New ListViewColumnSorter
        ' The sorter must be attached before any sort. lvwsite_ColumnClick changes this same
        ' instance and then calls Sort.
        Me.lvwsite.ListViewItemSorter = lvwColumnSorter
    End Sub

    Public strKeyName As String = "site_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "site"
    ''' <summary>
    ''' Passed to LoadListView as its header-building flag on every reload.
    ''' </summary>
    Public blnBuildHeaders As Boolean = True
    Dim lvwColumnSorter As ListViewColumnSorter

    Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' Len of an empty string or Nothing is 0, so those values are ignored and the key name
            ' stays as it was ("site_id" by default).
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property


    Private Sub siteList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Len(CoID) < 1 Then
            Load_Co_ID()
        End If
        LoadMainListView()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MessageBox.Show("Access Denied")
    End Sub
    '----------------------------------------------------------------------------------------------
    Function DeleteSite_by_Key(ByVal pKeyName As String, ByVal pEntity As String, ByVal pKeyValue As String, ByVal pfrmOwner As Form)
        Try
            Dim oData As New P3DataLib.classDataLib(ConnectionString)
            ' The table name comes from the strEntity field. Single quotes in the key value and in
            ' CoID are doubled so each stays inside its SQL literal. The co_id condition limits
            ' deletion to the current company's rows.
            Dim sSQL As String = "DELETE FROM " & strEntity & " WHERE " & pKeyName & " = '" & Replace(pKeyValue, "'", "''") & "' and co_id = '" & Replace(CoID, "'", "''") & "'"
            oData.ExecuteSQL(sSQL)
            oData = Nothing
            ' Returns True after the statement runs. If it throws, the error is shown against the
            ' owner form and the function returns False.
            Return True
        Catch ex As Exception
            UIErrorMessage(pfrmOwner, ex, "VendorList_Load", "")
        End Try
        Return False
    End Function
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MessageBox.Show("Access Denied")
    End Sub

    Sub LoadMainListView()
        Try
            Dim oData As New P3DataLib.classDataLib(ConnectionString)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Only rows whose co_id equals CoID are selected. Quotes are doubled as in the delete
            ' statement.
            Dim sSQL As String = "select site_id,co_id as [Company ID],Description from site where co_id ='" + Replace(CoID, "'", "''") + "'"
            LoadListView(Me.lvwsite, sSQL, P3ImageList, P3Icons.iconGeneric, 0, blnBuildHeaders, strKeyName, "Site ID", "", False)
            ' The count is read after loading, so three loaded rows give "3 record(s)".
            lblTotal.Text = lvwsite.Items.Count & " record(s)"
        Catch ex As Exception
            UIErrorMessage(Me, ex, "siteList_Load", "")
        Finally
            ' Runs even when the load fails, so the wait cursor never stays on.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub


    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(lvwsite, Me, strKeyName, strEntity, Me.MdiParent, "")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "siteList_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub lvwsite_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwsite.DoubleClick
        ' Reuses the detail handler, so double-clicking a row and pressing the detail button do
        ' the same thing.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    Private Sub siteList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub lvwsite_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwsite.ItemCheck
        SelectLvwRow(lvwsite, e)
    End Sub

    Private Sub lvwsite_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwsite.ColumnClick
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
        Me.lvwsite.Sort()
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        'this controls the refreshing of the list
        Try
            ' Activation fires whenever the form regains focus, so each return to it reloads the
            ' list from the database.
            cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub
End Class
