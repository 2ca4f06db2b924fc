' Shows the job types for the current site and company in a list view and lets the user sort,
' refresh, open, create and delete them. Loading the form fills in the company ID if it is empty
' and then runs LoadMainListView, which the delete, refresh and activation paths also call.
' Detail, create and delete all act on lvwjob_type through shared helpers, using strKeyName as the
' key column and strEntity as the entity name. Column sorting state lives in lvwColumnSorter,
' which is attached to the list once in the constructor.
Imports Crownwood.Magic.Common
Imports Crownwood.Magic.Controls

Public Class job_typeList
    Inherits p3_gui.clsP3DetailForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        lvwColumnSorter = New ListViewColumnSorter()
        ' Assign the ListView to this sorting column.
        Me.lvwjob_type.ListViewItemSorter = lvwColumnSorter
    End Sub

    ''' <summary>
    ''' Key column that the delete and detail helpers read from the selected rows; LoadListView also
    ''' receives it when the list is filled.
    ''' </summary>
    Public strKeyName As String = "job_type_id"
    Private lvwColumnSorter As ListViewColumnSorter
    Public strKeyName2 As String = ""
    Public strEntity As String = "job_type"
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

    Private Sub job_typeList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' The list query filters on CoID, so it must be loaded before the first fill.
            If Len(CoID) < 1 Then Call Load_Co_ID()
            Call LoadMainListView()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_typeList_Load", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    Public Sub BuildHeaders()

        lvwjob_type.Columns.Clear()
        lvwjob_type.Columns.Add("Tenant ID", 105, HorizontalAlignment.Right)
        lvwjob_type.Columns.Add("Tenant Name", 146, HorizontalAlignment.Left)
        lvwjob_type.Columns.Add("Status", 82, HorizontalAlignment.Left)
        lvwjob_type.Columns.Add("Balance", 79, HorizontalAlignment.Right)
        lvwjob_type.Columns.Add("Address", 152, HorizontalAlignment.Left)

    End Sub


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try

            Windows.Forms.Cursor.Current = Cursors.Default
            ' Style 4 gives Yes and No buttons, and only Yes goes on to delete.
            If MsgBox("Delete selected record (s) are you sure?", 4) = MsgBoxResult.Yes Then
                ' The list is reloaded only when the delete helper reports True, so a failed or
                ' cancelled delete leaves the rows on screen as they are.
                If ListView_DeleteEntity(lvwjob_type, Me, strKeyName, strEntity) = True Then
                    Call LoadMainListView()
                End If
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_typeList_Load", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Call NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_typeList_cmdNew_Click", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub LoadMainListView()
        Dim SQLstring As String
        Dim dataLib As P3DataLib.classDataLib
        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            dataLib = New P3DataLib.classDataLib(ConnectionString)
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' Single quotes in CoID are doubled to keep the value inside the SQL literal, so A'B
            ' is sent as 'A''B'.
            SQLstring = "select job_type_id,job_type.description from job_type" & _
                    " where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"

            Call LoadListView(lvwjob_type, SQLstring, P3ImageList, P3Icons.iconGeneric, 0, True, strKeyName, "", "", False)


            ' Counted after the reload, so it reflects the rows the query just returned.
            lblTotal.Text = lvwjob_type.Items.Count & " record(s)"

        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_typeList_Load", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            Call View_Entity_Details(lvwjob_type, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_typeList_cmdNew_Click", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwjob_type_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwjob_type.DoubleClick
        ' Double-clicking a row opens the same detail screen as the Detail button, and no event
        ' data is passed.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Call LoadMainListView()
    End Sub

    Private Sub lvwjob_type_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwjob_type.ItemCheck
        Call SelectLvwRow(lvwjob_type, e)
    End Sub

    Private Sub job_typeList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Call Form_KeyPress_Handler(Me, sender, e)

    End Sub

    Private Sub lvwjob_type_ColumnClick(ByVal sender As Object, _
    ByVal e As ColumnClickEventArgs) Handles lvwjob_type.ColumnClick

        ' Clicking the sorted column again flips its order. For example, clicking column 1 sorts
        ' it ascending, a second click on column 1 sorts it descending, and then clicking column 2
        ' switches to column 2 ascending.
        If e.Column = lvwColumnSorter.SortColumn Then
            If lvwColumnSorter.Order = SortOrder.Ascending Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If
        ' Sort must be called explicitly so the list is reordered with the updated sorter
        ' settings.
        Me.lvwjob_type.Sort()
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' Every activation reloads the list through the Refresh button, so records added,
            ' changed or deleted on other screens show up when the user returns.
            cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub
End Class
