' A Windows Forms screen that lists the job_status records for the current site and company. The
' constructor attaches a column sorter. On Load the company ID is fetched if it is still empty,
' and then LoadMainListView fills the list. LoadMainListView also runs after a successful delete,
' when Refresh is clicked, and each time the form is activated. The delete, new and detail actions
' pass the list view, the key field name and the entity name to shared helpers.
Partial Public Class job_statusList

    ''' <summary>
    ''' Key column name used by the load, delete and detail helpers to identify the selected rows.
    ''' </summary>
    Public strKeyName As String = "job_status_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "job_status"
    ''' <summary>
    ''' Keeps the current sort column and direction between header clicks, so a second click on the
    ''' same column can reverse the order.
    ''' </summary>
    Dim lvwColumnSorter As ListViewColumnSorter

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Created after InitializeComponent because lvwjob_status exists only once that call has
        ' run.
        lvwColumnSorter = New ListViewColumnSorter()
        Me.lvwjob_status.ListViewItemSorter = lvwColumnSorter
    End Sub

    Public Property KeyName() As String
        '************************************************************************************************
        ' Procedure:    KeyName
        ' Description:  Gets or Sets The Key Field
        '************************************************************************************************
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' Empty values are ignored, so setting KeyName = "" leaves strKeyName unchanged, for
            ' example still "job_status_id".
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property
    Private Sub job_statusList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor
            ' The company ID is loaded only when it is empty, so the query in LoadMainListView has
            ' a co_id to filter on.
            If Len(CoID) < 1 Then
                Call Load_Co_ID()
            End If
            Call LoadMainListView()
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "job_statusList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub BuildHeaders()
        ' Existing columns are cleared first, so calling this again does not add a second set of
        ' headers.
        lvwjob_status.Columns.Clear()
        lvwjob_status.Columns.Add("Tenant ID", 105, HorizontalAlignment.Right)
        lvwjob_status.Columns.Add("Tenant Name", 146, HorizontalAlignment.Left)
        lvwjob_status.Columns.Add("Status", 82, HorizontalAlignment.Left)
        lvwjob_status.Columns.Add("Balance", 79, HorizontalAlignment.Right)
        lvwjob_status.Columns.Add("Address", 152, HorizontalAlignment.Left)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Cursor.Current = Cursors.Default
            ' Nothing is deleted unless the user answers Yes, and the list is reloaded only when
            ' the helper reports success.
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                If ListView_DeleteEntity(lvwjob_status, Me, strKeyName, strEntity) Then
                    Call LoadMainListView()
                End If
            End If
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "job_statusList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Call NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "job_statusList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Public Sub LoadMainListView()
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim dl As New P3DataLib.classDataLib(ConnectionString)
            Dim strsql As String
            Cursor.Current = Cursors.WaitCursor
            ' Any quote in CoID is doubled so the value stays inside its SQL string literal, for
            ' example O'Neil becomes O''Neil.
            strsql = "select job_status_id,job_status.* from job_status where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            Call LoadListView(lvwjob_status, strsql, P3ImageList, P3Icons.iconGeneric, 0, True, strKeyName, "", "", False)
            ' The total is read after loading, so 12 loaded rows show as "12 record(s)".
            lblTotal.Text = lvwjob_status.Items.Count & " record(s)"
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "job_statusList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            Call View_Entity_Details(lvwjob_status, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "job_statusList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwjob_status_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwjob_status.DoubleClick
        ' A double-click reuses the Detail button handler, so it gets the same selection logic and
        ' the same error handling.
        Call cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Call LoadMainListView()
    End Sub


    Private Sub lvwjob_status_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwjob_status.ItemCheck
        Call SelectLvwRow(lvwjob_status, e)
    End Sub


    Private Sub job_statusList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Call Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub lvwjob_status_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwjob_status.ColumnClick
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
        Me.lvwjob_status.Sort()
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' The list refreshes on every activation, so changes made in a detail or new screen
            ' appear when the user returns. PerformClick sends the refresh through the same path
            ' as the Refresh button.
            Call cmdRefresh.PerformClick()
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub

End Class
