' Lists the recurring charges for the current CoID and SiteID and lets the user open or expire the
' selected one. LoadMainListView is the single reload path: it runs on Load, on every Activated
' and after a removal, so the list and its count are refreshed whenever the form regains focus,
' such as after a detail form closes. Each list item's Tag holds the charge id, and both the
' remove update and the detail form read it from the first selected item. Double-clicking goes
' through the Details button, so the same selection check applies.
Partial Public Class frmRecurManager

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmRecurManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Try

            Catch ex As Exception
            End Try
            Call LoadMainListView()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "frmRecurManager_Load", "")
        End Try
    End Sub

    Public Sub LoadMainListView()
        Dim stSQL As String

        Try
            stSQL = "exec p3_ui_get_recurring_charges '" & CoID & "'," & SiteID
            Call LoadListView(lvwRecurringCharges, stSQL, P3ImageList, P3Icons.iconTransaction, 0D, False, "id", "", "", False)

            ' With 3 loaded rows, for example, this shows "3 record (s)".
            txtCount.Text = CStr(lvwRecurringCharges.Items.Count) & " record (s)"
        Catch ex As Exception
            UIErrorMessage(Me, ex, "LoadMainListView", "")
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Dim localClassDataLib As P3DataLib.classDataLib
        Dim stSQL As String

        Try
            localClassDataLib = New P3DataLib.classDataLib(ConnectionString)

            ' Removal expires the charge by setting expiration_date to 1/1/1900 rather than
            ' deleting the row.
            stSQL = "update recurring_charge set expiration_date = '1/1/1900'"
            ' Only the selected charge is expired.
            Dim cmd As SqlClient.SqlCommand = localClassDataLib.GetSQLCommand(stSQL & " where recurring_charge_id = @id")
            ' The id comes from the first selected item's Tag and is passed as a parameter. With
            ' nothing selected, this index throws and the error goes to UIErrorMessage.
            cmd.Parameters.AddWithValue("@id", CStr(lvwRecurringCharges.SelectedItems(0).Tag))
            cmd.ExecuteNonQuery()
            ' The connection is closed here before the list reloads.
            cmd.Connection.Close()

            LoadMainListView()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "VendorList_Load", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetails.Click
        Dim localRCf As p3_gui.recurring_charge

        Try
            ' Stops before any detail form is created, so the SelectedItems(0) below always has an
            ' item.
            If lvwRecurringCharges.SelectedItems.Count < 1 Then
                MsgBox("Please select the recurring charge to view!", MsgBoxStyle.Information + MsgBoxStyle.OKOnly, Application.ProductName)
                Exit Sub
            End If

            localRCf = New p3_gui.recurring_charge
            localRCf.MdiParent = Me.MdiParent
            ' KeyValue is set before Show, so it is in place before the form is displayed.
            localRCf.KeyValue = CStr(lvwRecurringCharges.SelectedItems(0).Tag)

            localRCf.Show()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdRDetail_Click", "")
        End Try
    End Sub

    Private Sub frmRecurManager_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            LoadMainListView()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lvwRecurringCharges_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwRecurringCharges.SelectedIndexChanged

    End Sub

    Private Sub lvwRecurringCharges_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwRecurringCharges.DoubleClick
        Try
            ' Reuses the Details handler, keeping its selection check and error reporting.
            cmdDetails.PerformClick()
        Catch ex As Exception
        End Try
    End Sub
End Class
