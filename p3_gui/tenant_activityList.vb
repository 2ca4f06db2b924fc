' Shows tenant activity records for the current site and company in a list view, and handles
' create, view, delete, refresh and sort actions on them. Every reload goes through
' LoadMainListView, which builds the query and fills the list. The Load event, the Refresh button,
' successful deletes and each Activated event all lead to it. LoadMainListView sets bLoadFailed,
' and Form_Activated reads it to decide whether to reload.
Imports P3DataLib
Public Class tenant_activityList

    ''' <summary>
    ''' Identifies selected rows. It is passed as the key to LoadListView, ListView_DeleteEntity and
    ''' View_Entity_Details, and can be replaced through KeyName.
    ''' </summary>
    Public strKeyName As String = "tenant_activity_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "tenant_activity"
    ''' <summary>
    ''' Created on the first header click, so the list keeps its load order until then.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter
    ''' <summary>
    ''' Cleared at the start of each load attempt and set when one throws, so it always reflects the
    ''' latest attempt.
    ''' </summary>
    Private bLoadFailed As Boolean = False


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Property KeyName() As String
        Get
            KeyName = strKeyName
        End Get
        Set(ByVal Value As String)
            ' Empty values are ignored, so this property can never clear the key name.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property
 
    Private Sub tenant_activityList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Cursor.Current = Cursors.WaitCursor
            ' The company ID is loaded only when missing, before the query that filters on it is
            ' built.
            If Len(CoID) < 1 Then Load_Co_ID()
            LoadMainListView()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_activityList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Sub BuildHeaders()
        lvwtenant_activity.Columns.Clear()
        lvwtenant_activity.Columns.Add("Tenant ID", 105, HorizontalAlignment.Right)
        lvwtenant_activity.Columns.Add("Tenant Name", 146, HorizontalAlignment.Left)
        lvwtenant_activity.Columns.Add("Status", 82, HorizontalAlignment.Left)
        lvwtenant_activity.Columns.Add("Balance", 79, HorizontalAlignment.Right)
        lvwtenant_activity.Columns.Add("Address", 152, HorizontalAlignment.Left)

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Try
            System.Windows.Forms.Cursor.Current = Cursors.Default


            ' Only a Yes answer deletes, and the list reloads only when the delete helper returns
            ' True. Otherwise the shown rows stay as they were.
            Select Case MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo)
                Case MsgBoxResult.Yes
                    If ListView_DeleteEntity(Me.lvwtenant_activity, Me, strKeyName, strEntity) = True Then
                        Call LoadMainListView()
                    End If

                Case MsgBoxResult.No

            End Select

        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_activityList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click

        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_activityList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Sub LoadMainListView()
        Dim objData As classDataLib
        Dim strSQL As String
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            bLoadFailed = False
            objData = New classDataLib(ConnectionString)


            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' Single quotes in CoID are doubled so the value stays inside its quoted literal; for
            ' example, ab'c becomes ab''c. The key column is selected first, ahead of all table
            ' columns.
            strSQL = "select tenant_activity_id,tenant_activity.* from tenant_activity where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            LoadListView(Me.lvwtenant_activity, strSQL, P3ImageList, P3Icons.iconGeneric, 0, True, strKeyName, "", "", False)
            ' Counts only the rows now in the list, for example "12 record(s)". If loading throws,
            ' this line is skipped and the previous total stays.
            lblTotal.Text = lvwtenant_activity.Items.Count & " record(s)"
        Catch ex As Exception
            bLoadFailed = True
            UIErrorMessage(Me, ex, "tenant_activityList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(lvwtenant_activity, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_activityList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwtenant_activity_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwtenant_activity.DoubleClick
        ' Double-clicking reuses the Detail button path, so both open the same screen for the
        ' selected row.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    Private Sub lvwtenant_activity_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwtenant_activity.ItemCheck
        Call SelectLvwRow(lvwtenant_activity, e)
    End Sub

    Private Sub tenant_activityList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Call Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub lvwtenant_activity_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwtenant_activity.ColumnClick
        ' Attaching the sorter once keeps its column and direction between clicks. For example,
        ' clicking column 2 twice sorts ascending then descending, and clicking column 3 next
        ' resets to ascending.
        If lvwColumnSorter Is Nothing Then
            lvwColumnSorter = New ListViewColumnSorter
            lvwtenant_activity.ListViewItemSorter = lvwColumnSorter
        End If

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
        lvwtenant_activity.Sort()

    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' Activated fires each time the form regains focus, so the list reloads after a detail
            ' or new-record screen closes. Any sort order chosen by clicking headers is reapplied
            ' by the sorter after the reload. After a failed load, only the Refresh button reloads.
            If bLoadFailed Then Exit Sub
            ' PerformClick runs the Refresh handler, so activation and the button share one reload
            ' path.
            cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub

End Class
