' Fills ListViews with leases and properties from stored procedures, and creates reminder jobs for
' monthly rent posting and for lease expiration in the job and task_reference tables. Every query
' goes through a command from P3DataLib.classDataLib built on the module's ConnectionString. CoID
' is bound as @co_id, while SiteID and month keys are spliced into the SQL text. The month key in
' M/1/YYYY form links the rent lists to RentPostingReminder, which stores that key in
' job.reference so it can find an existing job for the month. ReminderRegister runs the reminder
' pass, and the private helpers ReadTable and RunCommand open a closed connection and close it
' again after each query.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports P3Logic.clsBusinessLogic
Imports Microsoft.ApplicationBlocks.ApplicationUpdater
Partial Module P3_UI_Module
    ' App Variables


    ''' <summary>
    ''' sMonth is the month key as the rent-month combo holds it (M/1/YYYY), the same text
    ''' ProcessTrans stores in trans.ref_month.
    ''' </summary>
    Public Sub LoadAllTenantsWithNoRentByMonth(ByVal lvwControl As ListView, ByVal sMonth As String)

        Dim DB As P3DataLib.classDataLib
        Dim DR As SqlDataReader
        Dim lvw As ListViewItem
        Dim lvwsub As ListViewItem.ListViewSubItem
        Dim SQLCmd As SqlCommand
        Dim strSQL As String
        Dim ex As Exception

        Try



            DB = New P3DataLib.classDataLib(ConnectionString)

            ' The procedure gets the company as the bound @co_id parameter, the site id as a
            ' literal number and the month key as a quoted string, in that order; each row it
            ' returns becomes one list item.
            strSQL = "exec P3_ui_eligible_for_rent_lease_by_month @co_id," & SiteID & ",'" & sMonth & "'"

            ' Clearing first makes a repeated call replace the list instead of appending to it,
            ' and checkbox mode plus Checked = True on each item makes every loaded lease start
            ' ticked.
            lvwControl.Items.Clear()
            lvwControl.MultiSelect = True
            lvwControl.CheckBoxes = True
            lvwControl.View = View.Details
            lvwControl.SmallImageList = P3ImageList
            lvwControl.LargeImageList = P3ImageList


            SQLCmd = DB.GetSQLCommand(strSQL)
            SQLCmd.Parameters.AddWithValue("@co_id", CoID & "")
            ' CloseConnection ties the connection to the reader, so the DR.Close in Finally also
            ' releases the connection.
            DR = SQLCmd.ExecuteReader(CommandBehavior.CloseConnection)

            Do While DR.Read

                lvw = New ListViewItem
                lvw.Checked = True
                lvw.ImageIndex = 13
                lvw.Text = DR("lease_id")

                lvwsub = New ListViewItem.ListViewSubItem
                ' Appending "" turns a DBNull rent into an empty string before Format. The columns
                ' run lease_id, rent, subsidy, property code, name, tenant id, and
                ' LoadAllTenantsEligibleForLateFees fills them in the same order.
                lvwsub.Text = Format(DR("rent") & "", "currency")
                lvw.SubItems.Add(lvwsub)


                lvwsub = New ListViewItem.ListViewSubItem
                lvwsub.Text = Format(DR("Subsidy") & "", "currency")
                lvw.SubItems.Add(lvwsub)

                lvwsub = New ListViewItem.ListViewSubItem
                lvwsub.Text = DR("property_code") & ""
                lvw.SubItems.Add(lvwsub)

                lvwsub = New ListViewItem.ListViewSubItem
                lvwsub.Text = DR("Name") & ""
                lvw.SubItems.Add(lvwsub)

                lvwsub = New ListViewItem.ListViewSubItem
                lvwsub.Text = DR("tenant_id") & ""
                lvw.SubItems.Add(lvwsub)

                lvwControl.Items.Add(lvw)
            Loop

        Catch ex
            ErrorMessage(ex, "LoadAllTenantsWithNoRentByMonth", "")
        Finally
            ' DR stays Nothing when the failure happens before ExecuteReader, so this check keeps
            ' Finally from throwing.
            If DR IsNot Nothing Then DR.Close()
        End Try
    End Sub

    Public Sub LoadAllTenantsEligibleForLateFees(ByVal lvwControl As ListView)

        Dim DB As P3DataLib.classDataLib
        Dim DR As SqlDataReader
        Dim lvw As ListViewItem
        Dim lvwsub As ListViewItem.ListViewSubItem
        Dim SQLCmd As SqlCommand
        Dim strSQL As String
        Dim ex As Exception

        Try

            DB = New P3DataLib.classDataLib(ConnectionString)
            ' Same query as LoadAllTenantsWithNoRentByMonth, but the month key comes from the
            ' clock: month 7 gives "7/1/" followed by the four-digit year, with no leading zero on
            ' the month.
            strSQL = "exec P3_ui_eligible_for_rent_lease_by_month @co_id," & SiteID & ",'" & Now.Month() & "/1/" & Now.Year() & "'"

            lvwControl.Items.Clear()
            lvwControl.MultiSelect = True
            lvwControl.CheckBoxes = True

            lvwControl.View = View.Details
            lvwControl.SmallImageList = P3ImageList
            lvwControl.LargeImageList = P3ImageList


            SQLCmd = DB.GetSQLCommand(strSQL)
            SQLCmd.Parameters.AddWithValue("@co_id", CoID & "")
            DR = SQLCmd.ExecuteReader(CommandBehavior.CloseConnection)

            Do While DR.Read

                lvw = New ListViewItem
                lvw.Checked = True
                lvw.ImageIndex = 13
                lvw.Text = DR("lease_id")

                lvwsub = New ListViewItem.ListViewSubItem
                lvwsub.Text = Format(DR("rent") & "", "currency")
                lvw.SubItems.Add(lvwsub)


                lvwsub = New ListViewItem.ListViewSubItem
                lvwsub.Text = Format(DR("Subsidy") & "", "currency")
                lvw.SubItems.Add(lvwsub)

                lvwsub = New ListViewItem.ListViewSubItem
                lvwsub.Text = DR("property_code") & ""
                lvw.SubItems.Add(lvwsub)

                lvwsub = New ListViewItem.ListViewSubItem
                lvwsub.Text = DR("Name") & ""
                lvw.SubItems.Add(lvwsub)

                lvwsub = New ListViewItem.ListViewSubItem
                lvwsub.Text = DR("tenant_id") & ""
                lvw.SubItems.Add(lvwsub)

                lvwControl.Items.Add(lvw)
            Loop

        Catch ex
            ErrorMessage(ex, "LoadAllTenantsWithNoRentByMonth", "")
        Finally
            If DR IsNot Nothing Then DR.Close()
        End Try
    End Sub

	Public Sub LoadPropertyList(ByVal lvwControl As ListView)
		Dim DR As SqlDataReader
		Try
			Dim DB As New P3DataLib.classDataLib(ConnectionString)
			Dim lvw As ListViewItem
			Dim lvwsub As ListViewItem.ListViewSubItem
			Dim SQLCmd As SqlCommand
			' Only co_id is bound; SiteID is appended as text. CheckBoxes is not set here, so the
			' Checked flag on each item shows only if the control already has checkboxes turned
			' on.
			Dim strSQL As String = "EXEC p3_ui_get_property_list @co_id," & SiteID

			lvwControl.Items.Clear()
			lvwControl.MultiSelect = True

			lvwControl.View = View.Details
			lvwControl.SmallImageList = P3ImageList
			lvwControl.LargeImageList = P3ImageList

			SQLCmd = DB.GetSQLCommand(strSQL)
			SQLCmd.Parameters.AddWithValue("@co_id", CoID & "")
			DR = SQLCmd.ExecuteReader(CommandBehavior.CloseConnection)

			Do While DR.Read
				lvw = New ListViewItem
				lvw.Checked = True
				lvw.ImageIndex = P3Icons.iconProperty
				lvw.Text = DR("Property_ID")
				' Tag keeps the raw Property_ID value alongside the displayed Text.
				lvw.Tag = DR("Property_ID")

				lvwsub = New ListViewItem.ListViewSubItem
				' Names with spaces and dots must match the result-set columns exactly; an unknown
				' name makes the reader lookup throw, which ends the load at that row and goes to
				' ErrorMessage.
				lvwsub.Text = DR("Property Type") & ""
				lvw.SubItems.Add(lvwsub)

				lvwsub = New ListViewItem.ListViewSubItem
				lvwsub.Text = DR("Status") & ""
				lvw.SubItems.Add(lvwsub)

				lvwsub = New ListViewItem.ListViewSubItem
				lvwsub.Text = DR("Code") & ""
				lvw.SubItems.Add(lvwsub)

				lvwsub = New ListViewItem.ListViewSubItem
				lvwsub.Text = Format(DR("Rent") & "", "currency")
				lvw.SubItems.Add(lvwsub)

				lvwsub = New ListViewItem.ListViewSubItem
				lvwsub.Text = DR("Address") & ""
				lvw.SubItems.Add(lvwsub)

				lvwsub = New ListViewItem.ListViewSubItem
				lvwsub.Text = DR("Sq. Footage") & ""
				lvw.SubItems.Add(lvwsub)

				lvwControl.Items.Add(lvw)
			Loop
		Catch ex As Exception
			ErrorMessage(ex, "LoadPropertyList", "")
		Finally
			If DR IsNot Nothing Then DR.Close()
		End Try
	End Sub

	Public Sub StartOffsiteBackupSvc()
		Try

			Dim objWMIService As Object
			Dim objSwbemObject As Object
			Dim sPath As Object

			' Binds to WMI, fetches the P3OffsiteGUARD service object by its key, then calls
			' StartService through ExecMethod on the root connection, using that object's path.
			objWMIService = GetObject("winmgmts:")
			objSwbemObject = GetObject("winmgmts:Win32_Service='P3OffsiteGUARD'")
			sPath = GetObject("winmgmts:Win32_Service='P3OffsiteGUARD'").Path_

			' Any failure, such as the service not existing or not being allowed to start, is
			' swallowed by the empty Catch, so callers get no sign that the start did not happen.
			objWMIService.ExecMethod(sPath, "StartService")

		Catch ex As Exception

		End Try
	End Sub

	Public Sub RentPostingReminder()
		Try

			Dim oB As P3Logic.clsBusinessLogic
			Dim DB As P3DataLib.classDataLib
			Dim DT, DTReference As DataTable
			Dim strSQL As String
			Dim lngCount As Long
			Dim objJob As P3Logic.clsjob
			Dim dr As DataRow
			Dim strNames As String
			Dim job_id As String
			Dim objTR As P3Logic.clstask_reference
			Dim SQLCmd As SqlCommand

			DB = New P3DataLib.classDataLib(ConnectionString)
			oB = New P3Logic.clsBusinessLogic


			'are all rent transactions posted for this month/year?
			strSQL = "exec P3_ui_eligible_for_rent_lease_by_month @co_id," & SiteID & ",'" & Now.Month() & "/1/" & Now.Year() & "'"
			SQLCmd = DB.GetSQLCommand(strSQL)
			SQLCmd.Parameters.AddWithValue("@co_id", CoID & "")
			DT = ReadTable(SQLCmd)
			' With no eligible leases for the current month, no reminder job is created or
			' replaced.
			If DT.Rows.Count() < 1 Then Exit Sub

			'has job already been created for this month?
			strSQL = "select * from job where job_status_code = " & P3JobStatus.jobNew & " and job_type_code = " & P3ReminderType.Post_Monthly_Rent_Charges & " and co_id = @co_id and site_id = " & SiteID & " and reference = '" & Now.Month() & "/1/" & Now.Year() & "'"
			SQLCmd = DB.GetSQLCommand(strSQL)
			SQLCmd.Parameters.AddWithValue("@co_id", CoID & "")
			DTReference = ReadTable(SQLCmd)
			' An existing New job of this type for the same month key is kept if it already has
			' task references, and the pass stops there. If it has none, it is deleted so that a
			' fresh job is built below. Only the first matching row is examined.
			If DTReference.Rows.Count() > 0 Then

				job_id = DTReference.Rows(0)("job_id")
				'delete job
				strSQL = "select * from task_reference where co_id = @co_id and site_id = " & SiteID & " and job_id = @job_id"
				SQLCmd = DB.GetSQLCommand(strSQL)
				SQLCmd.Parameters.AddWithValue("@co_id", CoID & "")
				SQLCmd.Parameters.AddWithValue("@job_id", job_id & "")
				DTReference = ReadTable(SQLCmd)

				If DTReference.Rows.Count() > 0 Then
					Exit Sub
				Else
					strSQL = "delete from job where job_id = @job_id and co_id = @co_id and site_id = " & SiteID
					SQLCmd = DB.GetSQLCommand(strSQL)
					SQLCmd.Parameters.AddWithValue("@job_id", job_id & "")
					SQLCmd.Parameters.AddWithValue("@co_id", CoID & "")
					RunCommand(SQLCmd)
				End If


			End If

			' The new job stores the month key in reference, which the lookup above matches on the
			' next run. objJob.job_id is read after InsertRecord to link each task reference to
			' this job.
			objJob = New P3Logic.clsjob

			objJob.job_status_code = P3JobStatus.jobNew
			objJob.job_status_id = oB.GetJobStatusIDByCode(objJob.job_status_code, SiteID, CoID)
			objJob.target_date = Now()
			objJob.job_type_code = P3ReminderType.Post_Monthly_Rent_Charges
			objJob.job_type_id = oB.GetJobTypeIDByCode(objJob.job_type_code, SiteID, CoID)
			objJob.reference = Now.Month() & "/1/" & Now.Year()

			objJob.InsertRecord(CoID, SiteID, thisUser.user_id)

			lngCount = 0

			For Each dr In DT.Rows
				Try

					' Skips a tenant/lease pair that already has a reference under this job, for
					' example a pair appearing twice in DT, so each pair is added and counted
					' once.
					strSQL = "select * from task_reference where co_id = @co_id and site_id = " & SiteID & " and tenant_id = @tenant_id and lease_id = @lease_id and job_id = @job_id"
					SQLCmd = DB.GetSQLCommand(strSQL)
					SQLCmd.Parameters.AddWithValue("@co_id", CoID & "")
					SQLCmd.Parameters.AddWithValue("@tenant_id", dr("tenant_id") & "")
					SQLCmd.Parameters.AddWithValue("@lease_id", dr("lease_id") & "")
					SQLCmd.Parameters.AddWithValue("@job_id", objJob.job_id & "")
					DTReference = ReadTable(SQLCmd)
					If Not DTReference.Rows.Count() > 0 Then

						' strNames starts as Nothing, which & treats as empty, so the first lease
						' begins the list. Each line reads lease id - currency rent : tenant name.
						strNames = strNames & dr("lease_id") & " - " & Format(dr("rent"), "currency") & " : " & oB.GetTenantNameByTenantID(dr("tenant_id"), SiteID, CoID) & vbCrLf
						'add task reference
						objTR = New P3Logic.clstask_reference
						objTR.lease_id = dr("lease_id")
						objTR.tenant_id = dr("tenant_id")
						objTR.job_id = objJob.job_id
						objTR.InsertRecord(CoID, SiteID, thisUser.user_id)
                        lngCount = lngCount + 1
                    End If

				Catch ex As Exception
					' A failing row is reported and the loop continues with the next lease.
					ErrorMessage(ex, "RentPostingReminder_Inner", "")
				End Try
			Next

			' The job is reloaded before its description is set and saved. With two new
			' references, the description becomes "Rent Posting Reminder for (2) leases: "
			' followed by the two lease lines.
			objJob.GetRecord(CoID, SiteID, thisUser.user_id)
			objJob.description = "Rent Posting Reminder for (" & lngCount & ") leases: "
			objJob.description = objJob.description & strNames
			objJob.UpdateRecord(CoID, SiteID, thisUser.user_id)

		Catch ex As Exception
			ErrorMessage(ex, "RentPostingReminder", "")
		End Try
	End Sub

	Public Sub LeaseExpirationReminder()
		Try

			Dim oB As P3Logic.clsBusinessLogic
			Dim DB As P3DataLib.classDataLib
			Dim DT, DTReference As DataTable
			Dim strSQL As String
			Dim dr As DataRow
			Dim objJob As P3Logic.clsjob
			Dim SQLCmd As SqlCommand

			DB = New P3DataLib.classDataLib(ConnectionString)
			oB = New P3Logic.clsBusinessLogic

			' ABS of the day difference keeps leases whose move_out falls within 30 days on either
			' side of today: 25 days ahead or 20 days past qualifies, and 31 days ahead does not.
			' A NULL move_out makes the comparison unknown, so that lease is left out.
			strSQL = "select * from lease where lease_status_code = " & P3LeaseStatus.leaseActive & " and co_id = @co_id and site_id = " & SiteID & " and ABS(DATEDIFF ( day , move_out  , getdate())) <=30 "
			SQLCmd = DB.GetSQLCommand(strSQL)
			SQLCmd.Parameters.AddWithValue("@co_id", CoID & "")
			DT = ReadTable(SQLCmd)
			If DT.Rows.Count() < 1 Then Exit Sub

			For Each dr In DT.Rows
				'create job
				strSQL = "select * from job where co_id = @co_id and site_id = " & SiteID & " and lease_id = @lease_id and reference = @reference"
				' The duplicate check matches any job for this lease whose reference is the tenant
				' id, whatever its type or status. New jobs store the tenant id in reference, so
				' each lease/tenant pair gets one such job for as long as that row exists.
				SQLCmd = DB.GetSQLCommand(strSQL)
				SQLCmd.Parameters.AddWithValue("@co_id", CoID & "")
				SQLCmd.Parameters.AddWithValue("@lease_id", dr("lease_id") & "")
				SQLCmd.Parameters.AddWithValue("@reference", dr("tenant_id") & "")
				DTReference = ReadTable(SQLCmd)

				If Not DTReference.Rows.Count() > 0 Then
					' An insert failure for one lease is silently dropped, and the loop goes on to
					' the next lease.
					Try
						objJob = New P3Logic.clsjob
						objJob.job_status_code = P3JobStatus.jobNew
						objJob.job_status_id = oB.GetJobStatusIDByCode(objJob.job_status_code, SiteID, CoID)
						' target_date is the move-out date itself, not today.
						objJob.target_date = dr("move_out")
						objJob.job_type_code = P3ReminderType.Lease_Expiration
						objJob.lease_id = dr("lease_id")
						objJob.tenant_id = dr("tenant_id")
						objJob.job_type_id = oB.GetJobTypeIDByCode(objJob.job_type_code, SiteID, CoID)
						objJob.reference = dr("tenant_id")
						objJob.description = "Lease Expiration Reminder (Moveout: " & dr("move_out") & ") for : " & vbCrLf
						objJob.description = objJob.description & dr("lease_id") & " - " & Format(dr("rent"), "currency") & " : " & oB.GetTenantNameByTenantID(dr("tenant_id"), SiteID, CoID)
						objJob.InsertRecord(CoID, SiteID, thisUser.user_id)
					Catch ex As Exception
					End Try

				End If
			Next


		Catch ex As Exception
			ErrorMessage(ex, "LeaseExpirationReminder", "")
		End Try
	End Sub

	Private Function ReadTable(ByVal SQLCmd As SqlCommand) As DataTable
		' Loads the whole result into a disconnected DataTable. An empty result gives a table with
		' zero rows, which callers test with Rows.Count.
		Dim DT As New DataTable
		' Because of CommandBehavior.CloseConnection, closing the reader also closes the command's
		' connection, so each query needs a fresh command from GetSQLCommand, opened again here.
		If SQLCmd.Connection.State = ConnectionState.Closed Then SQLCmd.Connection.Open()
		Dim DR As SqlDataReader = SQLCmd.ExecuteReader(CommandBehavior.CloseConnection)
		Try
			DT.Load(DR)
		Finally
			' Closing in Finally also closes the connection even when Load throws; the exception
			' still reaches the caller.
			DR.Close()
		End Try
		Return DT
	End Function

	Private Sub RunCommand(ByVal SQLCmd As SqlCommand)
		Try
			' Runs a statement that returns no rows. The connection is closed in Finally whether
			' the statement succeeds or fails, and any exception passes on to the caller.
			If SQLCmd.Connection.State = ConnectionState.Closed Then SQLCmd.Connection.Open()
			SQLCmd.ExecuteNonQuery()
		Finally
			SQLCmd.Connection.Close()
		End Try
	End Sub

	Public Sub ReminderRegister()
		Try

			' An exception out of CheckAllReminders skips both later calls. RentPostingReminder
			' and LeaseExpirationReminder catch their own errors, so a failure in one does not
			' stop the other.
			CheckAllReminders()
			RentPostingReminder()
			LeaseExpirationReminder()


		Catch ex As Exception
			ErrorMessage(ex, "ReminderRegister", "")
		End Try
	End Sub




End Module
