' Collects a reminder task from the user and saves it as a new job linked to the chosen tenants.
' On load, the headers are built before the tenant list is filled, the task-type combo is filled
' with non-maintenance job types, and the target date defaults to ten days ahead. Save checks task
' type, notes, date and tenants in turn, stopping at the first failure. It then inserts one job
' and one task reference for each checked tenant before closing. The select buttons only change
' check marks, which are what save reads.
Imports P3Logic
Public Class frmNewReminder
    Inherits clsP3DetailForm

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    'main starting point
    Private myBus As New clsBusinessLogic

    Private Sub frmNewTask_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim strSQL As String

            Call BuildHeaders()

            'this proc builds the combo boxes available for use on this form
            PopulateCombo(cboTaskType, "job_type_id", "description", "job_type", "", P3_UI_Module.comboBlankEntries.sNoneString, "", " and job_type.non_maint = 1 ")
            ' Sets the default target date, so a form opened on the 3rd of a month shows the 13th,
            ' in the current culture's short date style.
            txtDate.Text = Now().AddDays(10).ToShortDateString

            ' Single quotes in the company id are doubled so the value stays inside its quoted
            ' literal; the site id is appended without quotes.
            strSQL = "EXEC p3_ui_get_tenant_list '" & Replace(CoID, "'", "''") & "'," & SiteID
            LoadListView(lvwTenant, strSQL, P3ImageList, P3Icons.iconTenant, 0D, False, "tenant_id", "", "", False)

            Try
                ' Clears only the highlight; the check marks that save reads are left as loaded.
                ' Any failure here is ignored so it cannot abort the load.
                lvwTenant.SelectedItems.Clear()
            Catch ex As Exception
            End Try
        Catch ex As Exception
            UIErrorMessage(Me, ex, "frmNewTask_Load", "")
        End Try
    End Sub

    Public Sub BuildHeaders()
        'lvwTenant headers
        lvwTenant.Columns.Clear()
		lvwTenant.Columns.Add("Tenant ID", 105, HorizontalAlignment.Right)
		lvwTenant.Columns.Add("Tenant Name", 146, HorizontalAlignment.Left)
		lvwTenant.Columns.Add("Status", 82, HorizontalAlignment.Left)
        lvwTenant.Columns.Add("Balance", 79, HorizontalAlignment.Right)
        lvwTenant.Columns.Add("Address", 152, HorizontalAlignment.Left)
    End Sub

	Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
		Try
			' enforce some business rules...
            If cboTaskType.SelectedIndex < 1 Then
                MsgBox("Invalid Task Type selected!", MsgBoxStyle.Critical, Application.ProductName)
                cboTaskType.Focus()
                Exit Sub
            End If

            If txtNotes.Text.Trim().Length() < 1 Then
                MsgBox("Task Comment or Description is required for new reminder tasks!", MsgBoxStyle.Critical, Application.ProductName)
                txtNotes.Focus()
                Exit Sub
            End If

            Try
                ' Compares against today at midnight, so today itself is accepted. An unreadable
                ' date falls to the Catch below.
                If txtDate.Value < CDate(Now().ToShortDateString) Then
                    MsgBox("Target Date cannot be less than today!", MsgBoxStyle.Critical, Application.ProductName)
                    txtDate.Focus()
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox("Invalid Target Date!", MsgBoxStyle.Critical, Application.ProductName)
                txtDate.Focus()
                Exit Sub
            End Try

            ' Saving with no tenants is allowed once the user confirms; the job is then saved
            ' without task references.
            If lvwTenant.CheckedItems.Count < 1 Then
                If MsgBox("You do not have any tenants associated with this event. Continue?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Application.ProductName) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If
            ' end business rules

            'create the JOB
            Dim myJob As New clsjob
            myJob.job_status_code = P3JobStatus.jobNew
            ' Looks up the status id from the status code for this site and company.
            myJob.job_status_id = myBus.GetJobStatusIDByCode(myJob.job_status_code, SiteID, CoID)
            myJob.target_date = CStr(txtDate.Value)
            myJob.description = Me.txtNotes.Text
            myJob.job_type_id = GetComboKey(CStr(Me.cboTaskType.SelectedItem))
            myJob.job_type_code = CLng(myBus.GetJobTypeCodeByID(myJob.job_type_id, SiteID, CoID))
            ' Builds the reference from the month number, "/1/" and the year, so in July it is
            ' 7/1/ followed by the year.
            myJob.reference = Now().Month() & "/1/" & Now.Year()
            ' The job must be inserted before the loop, because the loop reads its job_id for each
            ' reference.
            myJob.InsertRecord(CoID, SiteID, thisUser.user_id)

            'create the task reference(s)
            Dim lvi As New ListViewItem
            For Each lvi In lvwTenant.CheckedItems
                Dim myTaskRef As New clstask_reference
                ' Reads each checked item's Tag as its tenant id.
                myTaskRef.tenant_id = CStr(lvi.Tag)
                myTaskRef.job_id = myJob.job_id
                myTaskRef.InsertRecord(CoID, SiteID, thisUser.user_id)
            Next

            ' Closes only after every insert succeeds. Any exception goes to UIErrorMessage, and
            ' the form stays open.
            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdSave_Click", "")
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Try
            ' Checking every item makes save link the job to all listed tenants.
            For Each lvi As ListViewItem In lvwTenant.Items
                lvi.Checked = True
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectNone.Click
        Try
            For Each lvi As ListViewItem In lvwTenant.Items
                lvi.Checked = False
            Next
        Catch ex As Exception

        End Try
    End Sub
End Class
