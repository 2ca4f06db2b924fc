' Shows a list of job_activity records for the current site and company, and routes the form's
' buttons to shared helpers that create, open and delete records. Loading makes sure CoID is set
' before LoadMainListView runs, because the query filters on it. The mblnLoadFailed flag is
' written by LoadMainListView and read by Form_Activated, so the list reloads on each activation
' only while loads succeed. Column clicks only change the sorter's column and direction and then
' ask the list to sort again.
Imports p3_gui.P3_UI_Module
Imports P3DataLib
Public Class job_activityList
    Inherits p3_gui.clsP3DetailForm


    ''' <summary>
    ''' Key column name passed to LoadListView, ListView_DeleteEntity and View_Entity_Details, which
    ''' use it to tie rows to records.
    ''' </summary>
    Public strKeyName As String = "job_activity_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "job_activity"

    Private lvwColumnSorter As ListViewColumnSorter
    ''' <summary>
    ''' True after LoadMainListView throws and false after it succeeds, so a later successful
    ''' Refresh turns activation reloads back on.
    ''' </summary>
    Private mblnLoadFailed As Boolean = False

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Initialize Sorting
        lvwColumnSorter = New ListViewColumnSorter()
        ' The sorter is attached once, here; later sorts change its settings and call Sort instead
        ' of replacing it.
        Me.lvwjob_activity.ListViewItemSorter = lvwColumnSorter
    End Sub

    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' Empty values are ignored, so setting KeyName to "" leaves "job_activity_id" in place
            ' and the key can never be blanked.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property


    Private Sub job_activityList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Cursor.Current = Cursors.WaitCursor




            'make sure we have the CoID
            If Len(CoID) < 1 Then

                ' This has to happen before LoadMainListView, because the query adds CoID to its
                ' filter.
                Load_Co_ID()


            End If

            ' Any exception here, including one from Load_Co_ID, goes to UIErrorMessage, and the
            ' cursor is reset in Finally.
            LoadMainListView()

        Catch ex As Exception

            UIErrorMessage(Me, ex, "job_activityList_Load", "")

        Finally

            Cursor.Current = Cursors.Default


        End Try
    End Sub


    Public Sub BuildHeaders()

        ' Clears any existing columns first, so calling this again does not add a duplicate set of
        ' the five headers.
        With lvwjob_activity
            .Columns.Clear()
            .Columns.Add("Tenant ID", 105, HorizontalAlignment.Right)
            .Columns.Add("Tenant Name", 146, HorizontalAlignment.Left)
            .Columns.Add("Status", 82, HorizontalAlignment.Left)
            .Columns.Add("Balance", 79, HorizontalAlignment.Right)
            .Columns.Add("Address", 152, HorizontalAlignment.Left)
        End With

    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub


    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Cursor.Current = Cursors.Default
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The list reloads only when the delete helper returns True; answering No or a
                ' False result leaves the rows as they are.
                If ListView_DeleteEntity(lvwjob_activity, Me, strKeyName, strEntity) Then LoadMainListView()
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_activityList_Load", "")

        Finally
            Cursor.Current = Cursors.Default

        End Try


    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_activityList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default

        End Try

    End Sub

    Public Sub LoadMainListView()

        Try
            Cursor.Current = Cursors.WaitCursor

            Dim l_classDataLib As New classDataLib(ConnectionString)
            Cursor.Current = Cursors.WaitCursor

            Dim l_str_sql As String

            ' Rows must match both the site and the company; single quotes in CoID are doubled, so
            ' a value of a'b becomes 'a''b' in the SQL.
            l_str_sql = "select job_activity_id,job_activity.* from job_activity " & _
                                    "where site_id ='" & SiteID & _
                                    "' and co_id ='" & Replace(CoID, "'", "''") & _
                                    "'"
            LoadListView(lvwjob_activity, l_str_sql, P3ImageList, P3Icons.iconGeneric, 0, True, strKeyName, "", "", False)

            'Update total no. records
            lblTotal.Text = lvwjob_activity.Items.Count & " record(s)"
            ' Cleared only after the list and the count label are filled, so a throw anywhere
            ' above leaves the flag set in Catch instead.
            mblnLoadFailed = False

        Catch ex As Exception

            mblnLoadFailed = True
            UIErrorMessage(Me, ex, "job_activityList_Load", "")

        Finally

            Cursor.Current = Cursors.Default

        End Try


    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(lvwjob_activity, Me, strKeyName, strEntity, Me.MdiParent, "")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_activityList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default

        End Try


    End Sub

    Private Sub lvwjob_activity_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwjob_activity.DoubleClick

        ' Double-clicking reuses the Detail button's handler, so both paths open the same record
        ' screen.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub


    Private Sub lvwjob_activity_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwjob_activity.ItemCheck
        ' The check event is passed to SelectLvwRow, which works with the rows the list view
        ' reports as checked.
        SelectLvwRow(lvwjob_activity, e)
    End Sub

    Private Sub job_activityList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Clicking the sorted column flips its direction, and clicking another column sorts that one
    ''' ascending; for example, clicking column 2 twice sorts it ascending and then descending.
    ''' </summary>
    Private Sub lvwjob_activity_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwjob_activity.ColumnClick

        ' Determine if clicked column is different
        If e.Column = lvwColumnSorter.SortColumn Then
            ' Reverse the current sort direction for this column.
            If lvwColumnSorter.Order = SortOrder.Ascending Then
                lvwColumnSorter.Order = SortOrder.Descending

            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If


        Else
            ' Set the column number that is to be sorted and a default ascending sort order.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending

        End If

        ' Perform the sort with these new sort options.
        lvwjob_activity.Sort()


    End Sub

    ''' <summary>
    ''' Runs a refresh when the form is activated, so the list reloads when focus returns from
    ''' a detail or new-record screen. After a failed load, only the Refresh button reloads.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            If mblnLoadFailed Then Exit Sub
            ' PerformClick runs cmdRefresh_Click, which calls LoadMainListView, and that call sets
            ' mblnLoadFailed again for the next activation.
            cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub
End Class
