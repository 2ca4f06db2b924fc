''' <summary>
''' Shows the task rows for the current site and company in a list view, with a total label and
''' buttons to delete, create, view and refresh. On load the company id is fetched if it is empty,
''' and then LoadMainListView fills the list and the count. The list is reloaded after a successful
''' delete, on Refresh, and each time the form is activated. The strKeyName and strEntity fields are
''' passed to the shared list and entity helpers. They decide which column identifies the selected
''' rows and which entity the delete, new and detail screens work on.
''' </summary>
Public Class taskList
    Inherits clsP3DetailForm
    Public strKeyName As String = "task_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "task"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' Empty or Nothing values are ignored because Len returns 0 for both, so the key
            ' column keeps its previous value.
            If Len(Value) > 0 Then strKeyName = Value
        End Set
    End Property

    Private Sub taskList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The company id is fetched only when none is set yet, because the list queries filter on
        ' it.
        If Len(CoID) < 1 Then
            Load_Co_ID()
        End If
        LoadMainListView()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The list is reloaded only when the helper reports success, so a cancelled or
                ' failed delete leaves the view as it was.
                If ListView_DeleteEntity(lvwtask, Me, strKeyName, strEntity) Then
                    LoadMainListView()
                End If
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "taskList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "taskList_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub LoadMainListView()
        Try
            Dim cdl As P3DataLib.classDataLib
            Dim datRes As DataTable
            Dim strSQL As String
            Try
                cdl = New P3DataLib.classDataLib(ConnectionString)
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                ' task_id is named ahead of task.* so it comes first in the result. Each single
                ' quote in CoID is doubled so the value stays inside the SQL string literal.
                strSQL = "select task_id,task.* from task" + _
                                    " where site_id ='" & SiteID & "'" + _
                                    " and co_id ='" & Replace(CoID, "'", "''") & "'"
                LoadListView(lvwtask, strSQL, ImageList1, 0, 0, True, strKeyName, "", "", False)
                ' The count uses the same site and company filter as the list, so 12 matching rows
                ' shows as "12 record(s)".
                strSQL = "select count(*) as total from task" + _
                                    " where site_id ='" & SiteID & "'" + _
                                    " and co_id ='" & Replace(CoID, "'", "''") & "'"
                datRes = cdl.GetDataTable(strSQL)
                lblTotal.Text = datRes.Rows.Item(0)("Total") & " record(s)"
                datRes = Nothing
            Catch ex As Exception
                UIErrorMessage(Me, ex, "taskList_Load", "")
            End Try
        Finally
            ' The outer Finally restores the cursor even when the inner handler has already
            ' reported an error.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(lvwtask, Me, strKeyName, strEntity, MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "taskList_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwtask_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub

    Private Sub lvwtask_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwtask.Click
    End Sub

    Private Sub lvwtask_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwtask.DoubleClick
        ' Double-clicking reuses the Detail handler, so both paths open the same screen with the
        ' same error handling.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    Private Sub taskList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' PerformClick raises Click only while the button is visible and enabled. Reloading on
            ' every activation picks up changes made in other windows.
            cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub
End Class
