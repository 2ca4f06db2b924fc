''' <summary>
''' The list of property managers that ShowEntityList opens for "p_manager" (the All button of
''' p_manager). New, Detail, Delete and Refresh go through the same helpers as the other lists.
''' </summary>
Public Class p_managerList
    Public strKeyName As String = "p_manager_id"
    Public strEntity As String = "p_manager"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub LoadMainListView()
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Managers belong to the company, not to a site.
            LoadListView(lvwp_manager, GetParamDataTable("select p_manager_id, first_name + ' ' + last_name as [Name], phone, email from p_manager where co_id = @p0", CoID), _
                P3ImageList, P3Icons.iconManager, 0, True, strKeyName, "", "", False)
            lblTotal.Text = lvwp_manager.Items.Count & " record(s)"
        Catch ex As Exception
            UIErrorMessage(Me, ex, "p_managerList_LoadMainListView", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ' Activated also fires when the form is first shown, and on return from the detail screens.
    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click, MyBase.Activated
        LoadMainListView()
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        NewEntityScreen(Me, strEntity, False)
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click, lvwp_manager.DoubleClick
        View_Entity_Details(Me.lvwp_manager, Me, strKeyName, strEntity, Me.MdiParent, "")
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If ListView_DeleteEntity(Me.lvwp_manager, Me, strKeyName, strEntity) Then LoadMainListView()
        End If
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
