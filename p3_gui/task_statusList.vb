''' <summary>
''' Lists the task_status records of the current site and company, and opens screens to add, view or
''' delete them. Load makes sure the company id is present and then calls LoadMainListView, which
''' fills the list view and the total label. Every path that can change the data reloads the list
''' through that method: a confirmed delete, the Refresh button and each activation of the form. New
''' and Detail pass strEntity and strKeyName to shared helpers, and a double-click follows the
''' Detail path.
''' </summary>
Public Class task_statusList
    Inherits clsP3DetailForm

    ''' <summary>
    ''' Key column name handed to the list, delete and detail helpers.
    ''' </summary>
    Public strKeyName As String = "task_status_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "task_status"
    ''' <summary>
    ''' True while an activation-triggered refresh is running.
    ''' </summary>
    Private bActivatedRefresh As Boolean = False

    Property KeyName() As String
        Get
            Return (strKeyName)
        End Get
        Set(ByVal Value As String)
            ' An empty value is ignored, so KeyName = "" leaves "task_status_id" in place.
            If Len(Value) > 0 Then strKeyName = Value
        End Set
    End Property

    Private Sub task_statusList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set up the listview
        If Len(CoID) < 1 Then 'see if the co_id has been loaded else load it
            Call Load_Co_ID()
        End If
        Call LoadMainListView()
    End Sub


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim frm As Form
        frm = Me
        Try
            Dim iMsg As Integer = MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo)
            If iMsg = MsgBoxResult.Yes Then
                ' The list is reloaded only when the helper reports success, so a cancelled or
                ' failed delete leaves the current rows on screen.
                If ListView_DeleteEntity(lvwtask_status, frm, strKeyName, strEntity) Then
                    Call LoadMainListView()
                End If
            End If
        Catch ex As Exception
            Call UIErrorMessage(frm, ex, "task_statusList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Dim frm As Form
        frm = Me
        Try
            Call NewEntityScreen(frm, strEntity, False)
        Catch ex As Exception
            Call UIErrorMessage(frm, ex, "task_statusList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub LoadMainListView()
        Dim frm As Form
        frm = Me
        Dim sSQL As String
        Try
            Dim myDataLib As New P3DataLib.classDataLib(ConnectionString)
            Cursor.Current = Cursors.WaitCursor
            Dim dt As DataTable
            ' Single quotes in the company id are doubled so that a value like O'Neil stays inside
            ' the string literal. The key column is selected ahead of all other columns.
            sSQL = "select task_status_id,task_status.* from task_status where site_id ='" & CStr(SiteID) & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            Call LoadListView(lvwtask_status, sSQL, ImageList1, 0, 0, 1, strKeyName, "", "", False)
            ' Counts the rows separately with the same site and company filters, so the label
            ' shows the number of matching rows in the table.
            sSQL = "select count(*) as total from task_status where site_id ='" & CStr(SiteID) & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            dt = myDataLib.GetDataTable(sSQL)
            ' The count query returns one row. A total of 12 shows as "12 record(s)".
            lblTotal.Text = dt.Rows(0)("Total") & " record(s)"
            dt = Nothing
        Catch ex As Exception
            Call UIErrorMessage(frm, ex, "task_statusList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            Call View_Entity_Details(lvwtask_status, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "task_statusList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwtask_status_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub

    Private Sub lvwtask_status_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwtask_status.Click

    End Sub

    Private Sub lvwtask_status_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwtask_status.DoubleClick
        ' Reuses the Detail button handler, so a double-click opens the selected record the same
        ' way the button does.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Call LoadMainListView()
    End Sub

    Private Sub task_statusList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Hands each key press to the shared handler together with this form.
        Call Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Activation caused by closing a dialog raised during this refresh is skipped.
        If bActivatedRefresh Then Exit Sub
        ' Set before PerformClick, so any Activated event raised during the refresh returns at
        ' once instead of starting another reload.
        bActivatedRefresh = True
        Try
            cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        Finally
            ' Cleared in Finally, so a refresh that throws does not block refreshes on later
            ' activations.
            bActivatedRefresh = False
        End Try
    End Sub

End Class
