''' <summary>
''' Shows open reminder tasks for the current site and company and, for the selected task, the
''' tenants or leases tied to it, with actions to post rent, complete the task or open a tenant.
''' LoadMainListView fills the task list, keeping only job types flagged non_maint and jobs whose
''' status code is not 200. Selecting a task loads its job record, and its job_type_code picks the
''' query for the lower list and the buttons to enable. Posting rent or marking complete changes the
''' database and then clicks cmdRefresh, which is the single path back into LoadMainListView. The
''' iLoading flag makes LoadMainListView do nothing during Load, and the form closes itself when it
''' is activated with no tasks.
''' </summary>
Public Class frmReminder
    Inherits clsP3DetailForm
    Dim lvwColumnSorter As ListViewColumnSorter
    ''' <summary>
    ''' While True, LoadMainListView returns at once without querying. Load sets it and clears it
    ''' again before clicking refresh.
    ''' </summary>
    Dim iLoading As Boolean = False
    ''' <summary>
    ''' Passed to LoadListView as the key column of the task list. The handlers then read each task
    ''' row's Tag as its job id.
    ''' </summary>
    Public strKeyName As String = "job_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "job"
    ''' <summary>
    ''' Shared business-logic object used for code and id lookups and for posting the rent
    ''' transactions.
    ''' </summary>
    Dim myBus As New P3Logic.clsBusinessLogic

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Doubles every single quote so a value can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil. Every string spliced into this form's queries goes through it, while SiteID
    ''' is concatenated unquoted as a number.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    Private Sub frmReminder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor           ' Show the user something is going on.
            P3_UI_Module.Standard_Form_Load_Formatting(Me, "")                           ' General form formatting.
            ' Failures here are swallowed so that the form still opens.
            Try
                Call P3_UI_Module.ReminderRegister()
            Catch ex As Exception
            End Try
            iLoading = True

            ' The queries filter on CoID, so it must be loaded before the first query runs.
            If Len(P3_UI_Module.CoID) < 1 Then
                Call P3_UI_Module.Load_Co_ID()
            End If

            Call BuildHeaders()

            Call LoadMainListView("")

            ' Starts with an empty, disabled detail area until a task is selected.
            lvwTenants.Items.Clear()
            lvwTenants.Enabled = False
            cmdMarkAsComplete.Enabled = False
            txtDesc.Text = ""
            cmdPostSelectedRent.Enabled = False
            cmdViewLease.Enabled = False


            Call P3_UI_Module.SetButtonIcon(cmdNew, P3_UI_Module.P3Icons.iconAmenity)
            Call P3_UI_Module.SetButtonIcon(cmdRefresh, P3_UI_Module.P3Icons.iconRefresh)

            TabPage1.ImageList = P3_UI_Module.P3ImageList
            TabPage1.ImageIndex = P3_UI_Module.P3Icons.iconCalendar


            ' LoadMainListView above returned at once because iLoading was True, so the task list
            ' is really filled by this refresh. Keep the flag cleared before the click.
            iLoading = False

            cmdRefresh.PerformClick()

        Catch ex As Exception
            Call P3_UI_Module.UIErrorMessage(Me, ex, "jobList_Load", "")
        Finally
            iLoading = False
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub


    Sub BuildHeaders()


        ' Tasks
        lvwjob.Columns.Clear()
        lvwjob.Columns.Add("job_id", 81, HorizontalAlignment.Left)
        lvwjob.Columns.Add("Date", 83, HorizontalAlignment.Left)
        lvwjob.Columns.Add("Due Date", 130, HorizontalAlignment.Left)
        lvwjob.Columns.Add("Job Type", 186, HorizontalAlignment.Left)
        lvwjob.Columns.Add("Status", 73, HorizontalAlignment.Left)
        lvwjob.Columns.Add("Comment", 186, HorizontalAlignment.Left)


    End Sub

    ''' <summary>
    ''' Reloads the task list. It joins job to job_type and job_status, and uses the old *=
    ''' outer-join syntax for vendor and technician. Each table is filtered to the current site and
    ''' company, and rows are ordered newest first.
    ''' </summary>
    Sub LoadMainListView(ByVal sWhere As String)

        Dim strSQL As String

        Try


            If iLoading Then Exit Sub

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' The selection is about to be rebuilt, so the detail area is reset first. Otherwise
            ' it would show the tenants of a task that may no longer be listed.
            lvwTenants.Items.Clear()
            lvwTenants.Enabled = False
            cmdMarkAsComplete.Enabled = False
            txtDesc.Text = ""
            cmdPostSelectedRent.Enabled = False
            cmdViewLease.Enabled = False

            ' Style 101 formats both dates as mm/dd/yyyy. The description is cut to 100 characters
            ' and always gets '...' appended, even when it is shorter.
            strSQL = "select job.job_id, convert(varchar(12),job.creationdate,101) as [Date],convert(varchar(12),job.target_date,101) as [Due Date], job_type.description as [Job Type],  job_status.description AS [Status],Left(job.description,100) + '...'  as Comment "
            strSQL = strSQL & " from job, vendor, technician, job_type, job_status "
            strSQL = strSQL & " where"
            strSQL = strSQL & " job.vendor_id *= vendor.vendor_id"
            strSQL = strSQL & " and job.job_type_id = job_type.job_type_id"
            strSQL = strSQL & " and job_type.non_maint = 1"
            strSQL = strSQL & " and job.technician_id *= technician.technician_id"
            strSQL = strSQL & " and job.job_status_id = job_status.job_status_id"
            strSQL = strSQL & " and job.site_id = " & P3_UI_Module.SiteID
            strSQL = strSQL & " and job.co_id =  '" & SqlText(P3_UI_Module.CoID) & "'"
            strSQL = strSQL & " and vendor.co_id =  '" & SqlText(P3_UI_Module.CoID) & "'"
            strSQL = strSQL & " and technician.site_id = " & P3_UI_Module.SiteID
            strSQL = strSQL & " and technician.co_id =  '" & SqlText(P3_UI_Module.CoID) & "'"
            strSQL = strSQL & " and job_type.site_id = " & P3_UI_Module.SiteID
            strSQL = strSQL & " and job_type.co_id =  '" & SqlText(P3_UI_Module.CoID) & "'"
            strSQL = strSQL & " and job_status.site_id = " & P3_UI_Module.SiteID
            strSQL = strSQL & " and job_status.co_id =  '" & SqlText(P3_UI_Module.CoID) & "'"
            strSQL = strSQL & " and job.job_status_code <> 200 "
            strSQL = strSQL & " order by job.creationdate desc"

            P3_UI_Module.LoadListView(lvwjob, strSQL, P3_UI_Module.P3ImageList, 32, 0, False, strKeyName, "", "", False)
            Try
                ' Selecting the first, newest task raises lvwjob_SelectedIndexChanged, which fills
                ' the detail area. An empty list leaves the detail area cleared.
                If lvwjob.Items.Count > 0 Then
                    lvwjob.Items(0).Selected = True
                End If
            Catch ex As Exception
            End Try

        Catch ex As Exception
            Call P3_UI_Module.UIErrorMessage(Me, ex, "jobList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the detail area for the selected task. It loads the job record, shows its
    ''' description and type, then branches on job_type_code. That branch picks the tenant query and
    ''' the buttons to enable.
    ''' </summary>
    Private Sub lvwjob_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwjob.SelectedIndexChanged

        Dim objjob As P3Logic.clsjob
        Dim strSQL2 As Object
        Dim strSQL3 As Object
        Dim strSQL4 As String

        Try
            lvwTenants.Items.Clear()
            lvwTenants.Enabled = False
            cmdMarkAsComplete.Enabled = False
            txtDesc.Text = ""
            cmdPostSelectedRent.Enabled = False
            cmdViewLease.Enabled = False

            If lvwjob.SelectedItems.Count > 0 Then

                objjob = New P3Logic.clsjob
                objjob.job_id = lvwjob.SelectedItems(0).Tag
                objjob.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)

                txtDesc.Text = objjob.description
                ' The meaning of objjob.reference depends on the task type. Lease expiration uses
                ' it as a tenant id, and rent posting puts it into the charge description.
                txtTaskType.Text = "Month: " & objjob.reference & "  " & myBus.GetJobTypeDescByCode(objjob.job_type_code, P3_UI_Module.SiteID, P3_UI_Module.CoID)

                ' A type code of zero or less matches no reminder type, so every action stays
                ' disabled.
                If objjob.job_type_code > 0 Then


                    Select Case objjob.job_type_code

                        ' The task's reference is used as the tenant id, and that tenant's leases
                        ' with status code 100 are listed. Nothing here removes rows, so the list
                        ' is the same each time the task is selected.
                        Case P3_UI_Module.P3ReminderType.Lease_Expiration
                            cmdViewLease.Enabled = True
                            cmdMarkAsComplete.Enabled = True

                            strSQL2 = "SELECT lease.tenant_id,  dbo.tenant.first_name + '  ' + dbo.tenant.last_name + ' - ' + dbo.tenant.tenant_id  as [Name],  "
                            strSQL2 = strSQL2 & " lease.property_id,"
                            strSQL2 = strSQL2 & " dbo.lease.rent as [Rent], "
                            strSQL2 = strSQL2 & " convert(varchar(12),dbo.lease.move_out,101)  as [Move-Out]"
                            strSQL2 = strSQL2 & " FROM dbo.lease"
                            strSQL2 = strSQL2 & " INNER JOIN dbo.tenant ON dbo.lease.tenant_id = dbo.tenant.tenant_id "
                            strSQL2 = strSQL2 & " WHERE tenant.co_id = '" & SqlText(P3_UI_Module.CoID) & "'"
                            strSQL2 = strSQL2 & " AND tenant.site_id = " & P3_UI_Module.SiteID
                            strSQL2 = strSQL2 & " AND lease.co_id = '" & SqlText(P3_UI_Module.CoID) & "'"
                            strSQL2 = strSQL2 & " AND lease.site_id = " & P3_UI_Module.SiteID
                            strSQL2 = strSQL2 & " AND lease.lease_status_code = 100" ' current leases only
                            strSQL2 = strSQL2 & " AND lease.tenant_id = '" & SqlText(objjob.reference) & "'"

                            P3_UI_Module.LoadListView(lvwTenants, strSQL2, P3_UI_Module.P3ImageList, P3_UI_Module.P3Icons.iconTenant, 0, False, "", "", "tenant_id", True)
                            lvwTenants.Enabled = True

                        ' Lists only leases linked to this job through task_reference rows not yet
                        ' done. Posting rent deletes a lease's row, so each posted lease drops off
                        ' this list.
                        Case P3_UI_Module.P3ReminderType.Post_Monthly_Rent_Charges

                            cmdViewLease.Enabled = True
                            cmdPostSelectedRent.Enabled = True
                            cmdMarkAsComplete.Enabled = True

                            strSQL3 = "SELECT lease.tenant_id,  dbo.tenant.first_name + '  ' + dbo.tenant.last_name + ' - ' + dbo.tenant.tenant_id  as [Name],  "
                            strSQL3 = strSQL3 & " lease.property_id,"
                            strSQL3 = strSQL3 & " dbo.lease.rent as [Rent], "
                            strSQL3 = strSQL3 & " convert(varchar(12),dbo.lease.move_out,101)  as [Move-Out]"
                            strSQL3 = strSQL3 & " FROM dbo.lease"
                            strSQL3 = strSQL3 & " INNER JOIN dbo.tenant ON dbo.lease.tenant_id = dbo.tenant.tenant_id "
                            strSQL3 = strSQL3 & " INNER JOIN dbo.task_reference ON dbo.lease.lease_id = dbo.task_reference.lease_id "
                            strSQL3 = strSQL3 & " WHERE tenant.co_id = '" & SqlText(P3_UI_Module.CoID) & "'"
                            strSQL3 = strSQL3 & " AND tenant.site_id = " & P3_UI_Module.SiteID
                            strSQL3 = strSQL3 & " AND lease.co_id = '" & SqlText(P3_UI_Module.CoID) & "'"
                            strSQL3 = strSQL3 & " AND lease.site_id = " & P3_UI_Module.SiteID
                            strSQL3 = strSQL3 & " AND lease.lease_status_code = 100" ' current leases only
                            strSQL3 = strSQL3 & " AND task_reference.job_id = '" & SqlText(objjob.job_id) & "'"
                            strSQL3 = strSQL3 & " AND task_reference.done = 0"

                            P3_UI_Module.LoadListView(lvwTenants, strSQL3, P3_UI_Module.P3ImageList, P3_UI_Module.P3Icons.iconTenant, 0, False, "", "", "tenant_id", True)
                            lvwTenants.Enabled = True

                        ' Any other type lists tenants linked to the job through task_reference
                        ' rows not yet done. View Lease is enabled only when at least one tenant
                        ' is found, while Mark Complete is always enabled.
                        Case Else

                            ' strSQL4 starts as Nothing, which the & operator treats as an empty
                            ' string.
                            strSQL4 = strSQL4 & " SELECT tenant.tenant_id,  dbo.tenant.first_name + '  ' + dbo.tenant.last_name + ' - ' + dbo.tenant.tenant_id  as [Name]  "
                            strSQL4 = strSQL4 & " FROM tenant, dbo.task_reference "
                            strSQL4 = strSQL4 & " WHERE dbo.tenant.tenant_id = dbo.task_reference.tenant_id "
                            strSQL4 = strSQL4 & " AND tenant.co_id = '" & SqlText(P3_UI_Module.CoID) & "'"
                            strSQL4 = strSQL4 & " AND tenant.site_id = " & P3_UI_Module.SiteID
                            strSQL4 = strSQL4 & " AND task_reference.job_id = '" & SqlText(objjob.job_id) & "'"
                            strSQL4 = strSQL4 & " AND task_reference.done = 0"

                            P3_UI_Module.LoadListView(lvwTenants, strSQL4, P3_UI_Module.P3ImageList, P3_UI_Module.P3Icons.iconTenant, 0, False, "", "", "tenant_id", True)

                            If (lvwTenants.Items.Count < 1) Then
                                lvwTenants.Enabled = False
                                cmdViewLease.Enabled = False
                            Else
                                lvwTenants.Enabled = True
                                cmdViewLease.Enabled = True
                            End If

                            cmdMarkAsComplete.Enabled = True

                    End Select


                Else

                    lvwTenants.Enabled = False
                    cmdMarkAsComplete.Enabled = False
                    cmdPostSelectedRent.Enabled = False
                    cmdViewLease.Enabled = False

                End If
            Else
                ' With no task selected, every detail action is disabled.
                lvwTenants.Enabled = False
                cmdMarkAsComplete.Enabled = False
                cmdPostSelectedRent.Enabled = False
                cmdViewLease.Enabled = False
            End If

        Catch ex As Exception
            Call P3_UI_Module.UIErrorMessage(Me, ex, "lvwjob_SelectedIndexChanged", "")
        End Try

    End Sub

    Private Sub lvwTenants_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTenants.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Double-clicking a tenant row has the same effect as pressing View Lease.
    ''' </summary>
    Private Sub lvwTenants_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTenants.DoubleClick
        cmdViewLease.PerformClick()
    End Sub

    ''' <summary>
    ''' The first column of a tenant row holds tenant_id, so that text opens the tenant's detail
    ''' form under the same MDI parent. Errors are ignored.
    ''' </summary>
    Private Sub cmdViewLease_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdViewLease.Click

        Try
            If lvwTenants.SelectedItems.Count > 0 Then
                P3_UI_Module.View_Entity_Details(lvwTenants, Me, "tenant_id", "tenant", Me.MdiParent, lvwTenants.SelectedItems(0).Text)
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Try
            Me.Close()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Runs the reminder check and reloads the list every time the form is activated. The list
    ''' therefore shows tasks added from other windows, such as frmNewReminder.
    ''' </summary>
    Private Sub frmReminder_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        Try
            P3_UI_Module.CheckAllReminders()
            cmdRefresh.PerformClick()
            If lvwjob.Items.Count < 1 Then
                ' Closed once Activated has returned: the first Activated comes while the window is
                ' still being shown, where Mono cannot close an MDI child.
                Me.BeginInvoke(New MethodInvoker(AddressOf Close))
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The single route into LoadMainListView after Load. Errors are already reported inside it.
    ''' </summary>
    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Try
            LoadMainListView("")

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Charges one month's rent for each checked lease of the selected rent task and removes each
    ''' charged lease from the task. It then refreshes this list and the parent's explorer.
    ''' </summary>
    Private Sub cmdPostSelectedRent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPostSelectedRent.Click

        Dim dl As P3DataLib.classDataLib
        Dim lvi As ListViewItem
        Dim objjob As P3Logic.clsjob
        Dim objlease As P3Logic.clslease
        Dim objParent As Object
        Dim strSQLdel As String

        Try

            'validate
            If lvwTenants.CheckedItems.Count < 1 Then
                MsgBox("Please select the Tenant Leases to post rent for!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            ' The count in the prompt is the number of checked rows. With three checked it reads
            ' "Post rent for the selected 3 leases".
            If MsgBox("Post rent for the selected " & CStr(lvwTenants.CheckedItems.Count) & " leases. Are you sure?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) <> MsgBoxResult.Yes Then
                Exit Sub
            End If

            'process
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' Used only to delete the task_reference rows of the posted leases.
            dl = New P3DataLib.classDataLib(P3_UI_Module.ConnectionString)
            objjob = New P3Logic.clsjob
            ' This button is enabled only while a rent-posting task is selected. That task's
            ' reference supplies the period text for every charge in the loop.
            objjob.job_id = lvwjob.SelectedItems(0).Tag

            Try
                objjob.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)

                For Each lvi In lvwTenants.CheckedItems
                    objlease = New P3Logic.clslease
                    ' The lease id is looked up from the tenant id in the row's first column, and
                    ' the full lease is then loaded for its rent and property.
                    objlease.lease_id = myBus.GetTenantLeaseIDByTenantID(lvi.Text, P3_UI_Module.SiteID, P3_UI_Module.CoID)
                    objlease.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
                    ' Posts the lease's rent as transaction code 9001 against tenant, property and
                    ' lease. With reference "March" both descriptions read "Rent Charge for
                    ' March".
                    myBus.ProcessTrans(P3_UI_Module.CoID, P3_UI_Module.SiteID, objlease.tenant_id, "9001", "", objlease.rent, objjob.reference, "Rent Charge for " & objjob.reference, "Rent Charge for " & objjob.reference, objlease.property_id, objlease.lease_id, P3_UI_Module.thisUser.user_id, "", "", objjob.reference, False, Nothing, "")
                    ' The delete runs only after ProcessTrans returns. A lease whose posting
                    ' failed keeps its row and stays listed for another try.
                    strSQLdel = "DELETE FROM  task_reference where tenant_id = '" & SqlText(objlease.tenant_id) & "' and co_id = '" & SqlText(P3_UI_Module.CoID) & "' and site_id = " & P3_UI_Module.SiteID & " and job_id ='" & SqlText(objjob.job_id) & "'"
                    dl.ExecuteSQL(strSQLdel)
                Next

                ' Recomputes reminders and reloads the list, so posted leases disappear. A task
                ' can drop out when the reminder check changes its status.
                P3_UI_Module.CheckAllReminders()
                cmdRefresh.PerformClick()
                Try
                    objParent = Me.MdiParent
                    ' The call is late-bound on an Object. It relies on the MDI parent having
                    ' RefreshExplorerNode, and any failure is ignored.
                    If Not Me.MdiParent Is Nothing Then objParent.RefreshExplorerNode("rr")
                Catch ex As Exception
                End Try

            Catch ex As Exception
                ' A failure partway leaves earlier leases charged and their references removed.
                ' The refresh shows only the leases still outstanding, and the error is then shown.
                cmdRefresh.PerformClick()
                ' Exit Sub skips the outer Catch, so the error is reported only once.
                Call P3_UI_Module.UIErrorMessage(Me, ex, "cmdPostSelectedRent_Click", "")
                Exit Sub
            End Try


        Catch ex As Exception
            Call P3_UI_Module.UIErrorMessage(Me, ex, "cmdPostSelectedRent_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Closes the selected task by setting its status to complete and saving the job record.
    ''' </summary>
    Private Sub cmdMarkAsComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMarkAsComplete.Click
        Dim objjob As P3Logic.clsjob

        Try

            'validate
            If lvwjob.SelectedItems.Count < 1 Then
                MsgBox("Please select the Task to Complete!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If

            'process
            objjob = New P3Logic.clsjob
            objjob.job_id = lvwjob.SelectedItems(0).Tag
            objjob.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)

            ' Must stay equal to the code excluded in LoadMainListView. The status id is then looked up from
            ' this code for the current site and company.
            objjob.job_status_code = P3_UI_Module.P3JobStatus.jobComplete
            objjob.job_status_id = myBus.GetJobStatusIDByCode(objjob.job_status_code, P3_UI_Module.SiteID, P3_UI_Module.CoID)
            objjob.UpdateRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)

            ' The task now carries the excluded status code, so the reload drops it from the list.
            cmdRefresh.PerformClick()

        Catch ex As Exception
            Call P3_UI_Module.UIErrorMessage(Me, ex, "cmdMarkAsComplete_Click", "")
        End Try

    End Sub

    Private Sub cmdExtendLease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lvwjob_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwjob.DoubleClick

        Try



        Catch ex As Exception
            Call P3_UI_Module.UIErrorMessage(Me, ex, "jobList_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Opens the new-reminder form as a sibling MDI child under this form's parent. Its tasks
    ''' appear here when this form is next activated.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Dim frm As New frmNewReminder
            frm.MdiParent = Me.MdiParent
            frm.Show()

        Catch ex As Exception
            Call P3_UI_Module.UIErrorMessage(Me, ex, "cmdNew_Click", "")
        End Try

    End Sub
End Class
