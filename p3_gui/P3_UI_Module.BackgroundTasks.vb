' Runs the module's periodic and startup chores for the company and site held in CoID and SiteID,
' each opening its own classDataLib from the shared ConnectionString. Open non-maintenance jobs
' act as reminders: DueReminders reports whether any are due soon, and CheckAllReminders cancels
' and deletes those whose condition has cleared. BackgroundTasks runs the backup check, starts
' ReminderRegister on its own thread and reruns recurring items. RunDBSQLPacks reads the stored
' version through GetP3DBversion and applies newer packs from P3SQLPack.xml in ascending order.
' Text values put into SQL pass through SqlLiteralText, while SiteID and numeric codes are joined
' unquoted.
Imports P3Logic
Imports P3DataLib
Imports System.Text.RegularExpressions


Partial Module P3_UI_Module
#Region "Module Variables"

#End Region

#Region "Module Functions"
    ''' <summary>
    ''' Walks every open reminder job for the current company and site and, by its job type code,
    ''' decides whether the reminder has cleared; a cleared job is first saved with the DELETED
    ''' status and then removed from the job table.
    ''' </summary>
    Public Sub CheckAllReminders()
        Try

            Dim [myclass] As New classDataLib( _
                ConnectionString)
            Dim clsP3BusLogic As New clsBusinessLogic
            ' Only jobs whose type has non_maint = 1 and whose status is OPEN are read, so
            ' reminders already cancelled are never seen again.
            Dim strSQL As String = "select * from job, job_type where" & _
                " job.job_type_id = job_type.job_type_id and job_type." & _
                "non_maint = 1 and job_status_code = " & JobStatusCode.OPEN & " and job." & _
                "co_id = '" & SqlLiteralText(CoID) & "' and job.site_id = " & SiteID

            Dim dt As DataTable = [myclass].GetDataTable(strSQL)

            If dt.Rows.Count < 1 Then
                Exit Sub
            End If

            For Each dr As DataRow In dt.Rows
                ' Job type codes other than the two reminder types below fall through the Select
                ' untouched, leaving those jobs open.
                Select Case dr("job_type_code")
                    Case P3ReminderType.Lease_Expiration
                        ' Each case has its own Try, so a failure on one job is reported and the
                        ' loop goes on to the next row.
                        Try

                            Dim clsP3Lease As New clslease
                            Dim clsP3Job As New clsjob

                            ' A failed load is swallowed, and the following block then works with
                            ' whatever the lease and job objects hold after the partial load.
                            Try
                                clsP3Lease.lease_id = dr("lease_id") & ""
                                clsP3Lease.GetRecord(CoID, SiteID, thisUser.user_id)

                                clsP3Job.job_id = dr("job_id")
                                clsP3Job.GetRecord(CoID, SiteID, thisUser.user_id)

                            Catch Ex As Exception
                                ' do nothing,
                                ' lease record, or job record
                                ' was probably not found in the database
                            End Try

                            Try
                                ' A lease whose status is anything other than leaseInactive
                                ' cancels the reminder at once; an inactive lease cancels it only
                                ' when move_out lies more than 30 days ahead. Example: move_out 45
                                ' days from now is later than Now.AddDays(30), so the job is
                                ' cancelled; move_out 10 days from now keeps it open.
                                If clsP3Lease.lease_status_code = P3LeaseStatus.leaseInactive Then
                                    If clsP3Lease.move_out > Now.AddDays(30) Then
                                        ' The status is written through UpdateRecord before the
                                        ' row is deleted, so the job record passes through DELETED
                                        ' first.
                                        clsP3Job.job_status_code = JobStatusCode.DELETED
                                        clsP3Job.job_status_id = clsP3BusLogic.GetJobTypeIDByCode(clsP3Job.job_status_code, SiteID, CoID)
                                        clsP3Job.UpdateRecord(CoID, SiteID, thisUser.user_id)
                                        strSQL = "delete from job where job_id = '" & SqlLiteralText(clsP3Job.job_id) & "' and co_id = '" & SqlLiteralText(CoID) & "' and site_id = " & SiteID
                                        Dim dtDeleteJob As DataTable = [myclass].GetDataTable(strSQL)
                                    End If
                                Else 'the lease is still open, so
                                    'cancel the reminder
                                    clsP3Job.job_status_code = JobStatusCode.DELETED
                                    clsP3Job.job_status_id = clsP3BusLogic.GetJobTypeIDByCode(clsP3Job.job_status_code, SiteID, CoID)
                                    clsP3Job.UpdateRecord(CoID, SiteID, thisUser.user_id)
                                    strSQL = "delete from job where job_id = '" & SqlLiteralText(clsP3Job.job_id) & "' and co_id = '" & SqlLiteralText(CoID) & "' and site_id = " & SiteID
                                    Dim dtDeleteJob As DataTable = [myclass].GetDataTable(strSQL)
                                End If

                            Catch Ex As Exception
                                ErrorMessage(Ex, "CheckAllReminders_Inner", "")
                            End Try
                        Catch Ex As Exception
                            ErrorMessage(Ex, "CheckAllReminders_Inner", "")
                        End Try
                    Case P3ReminderType.Post_Monthly_Rent_Charges

                        Try
                            '19890 rent charges

                            'check all active leases
                            'to see if they have had their monthly
                            'charges posted
                            'cancel the reminder if they all have
                            'their rents posted this month
                            Dim clsP3Job As New clsjob
                            clsP3Job.job_id = dr("job_id")
                            clsP3Job.GetRecord(CoID, SiteID, thisUser.user_id)

                            ' Pending tenants are task_reference rows with done = 0 for this job;
                            ' rows for other companies, sites or jobs are excluded.
                            strSQL = "select * from task_reference where done = 0 and co_id = '" & SqlLiteralText(CoID) & "' and site_id = " & SiteID & " and job_id ='" & SqlLiteralText(clsP3Job.job_id) & "'"
                            Dim dtTaskReference As DataTable = [myclass].GetDataTable(strSQL)
                            ' With no pending rows the job is cancelled at once and Exit Select
                            ' skips the tenant loop, moving on to the next job row.
                            If dtTaskReference.Rows.Count < 1 Then
                                clsP3Job.job_status_code = JobStatusCode.DELETED
                                clsP3Job.job_status_id = clsP3BusLogic.GetJobTypeIDByCode(clsP3Job.job_status_code, SiteID, CoID)
                                clsP3Job.UpdateRecord(CoID, SiteID, thisUser.user_id)
                                strSQL = "delete from job where job_id = '" & SqlLiteralText(clsP3Job.job_id) & "' and co_id = '" & SqlLiteralText(CoID) & "' and site_id = " & SiteID
                                Dim dtDeleteJob As DataTable = [myclass].GetDataTable(strSQL)
                                Exit Select
                            End If

                            For Each taskRow As DataRow In dtTaskReference.Rows

                                ' clsP3Job.reference is passed as the month to test, so each
                                ' tenant is checked against the period stored on the reminder job.
                                If clsP3BusLogic.RentAlreadyPostedforTenantInMonth(taskRow("tenant_id"), clsP3Job.reference, CoID, SiteID) Then

                                    ' A posted tenant's rows are first flagged done and then
                                    ' deleted; either step removes them from the done = 0 query
                                    ' below.
                                    strSQL = "UPDATE task_reference set done = 1 where tenant_id = '" & SqlLiteralText(taskRow("tenant_id")) & "' and co_id = '" & SqlLiteralText(CoID) & "' and site_id = " & SiteID & " and job_id ='" & SqlLiteralText(clsP3Job.job_id) & "'"
                                    [myclass].ExecuteSQL(strSQL)

                                    strSQL = "DELETE FROM task_reference where tenant_id = '" & SqlLiteralText(taskRow("tenant_id")) & "' and co_id = '" & SqlLiteralText(CoID) & "' and site_id = " & SiteID & " and job_id ='" & SqlLiteralText(clsP3Job.job_id) & "'"
                                    [myclass].ExecuteSQL(strSQL)
                                End If
                            Next

                            ' The pending list is read again after the loop. Example: three
                            ' pending tenants, two already posted, leaves one row, so the job
                            ' stays open; when all three are posted the count is 0 and the job is
                            ' cancelled.
                            strSQL = "select * from task_reference where done = 0 and co_id = '" & SqlLiteralText(CoID) & "' and site_id = " & SiteID & " and job_id ='" & SqlLiteralText(clsP3Job.job_id) & "'"
                            dtTaskReference = [myclass].GetDataTable(strSQL)
                            If dtTaskReference.Rows.Count < 1 Then
                                clsP3Job.job_status_code = JobStatusCode.DELETED
                                clsP3Job.job_status_id = clsP3BusLogic.GetJobTypeIDByCode(clsP3Job.job_status_code, SiteID, CoID)
                                clsP3Job.UpdateRecord(CoID, SiteID, thisUser.user_id)
                                strSQL = "delete from job where job_id = '" & SqlLiteralText(clsP3Job.job_id) & "' and co_id = '" & SqlLiteralText(CoID) & "' and site_id = " & SiteID
                                Dim dtDeleteJob As DataTable = [myclass].GetDataTable(strSQL)
                            End If

                        Catch Ex As Exception
                            ErrorMessage(Ex, "CheckAllReminders_Inner", "")
                        End Try

                End Select
            Next

        Catch Ex As Exception
            ' Only a failure outside the per-job Try blocks, such as the first query, ends the
            ' whole pass.
            ErrorMessage(Ex, "CheckAllReminders", "")
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when at least one open non-maintenance job for this company and site is overdue
    ''' or due within the window tested below. A failure lands in the empty Catch, and the function
    ''' then returns the Boolean default, False.
    ''' </summary>
    Public Function DueReminders() As Boolean
        Try

            Dim [myclass] As New classDataLib( _
                ConnectionString)
            Dim clsP3BusLogic As New clsBusinessLogic

            ' DATEDIFF(d, getdate(), target_date) is the whole days from now to target and is
            ' positive for future targets. Example: a target 3 days ahead gives 3, which passes
            ' the "< 5" test.
            Dim strSQL As String = "select * from job,job_type where (target_date < getdate() or DATEDIFF(d,getdate(),target_date) < 5) and job.job_type_id = job_type.job_type_id and job_type.non_maint = 1 and job.job_status_code = " & JobStatusCode.OPEN & " and job.co_id = '" & SqlLiteralText(CoID) & "' and job.site_id = " & SiteID
            Dim dt As DataTable = [myclass].GetDataTable(strSQL)

            If dt.Rows.Count < 1 Then
                Return False
            End If

            Return True

        Catch Ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Requests a fresh serial from the P3System web service, turns it through
    ''' clsSecurity.QuareRixEncrypt and splits the result on "??" into positional fields. The module
    ''' values and the company record are updated only when CheckWorkstation accepts field 4; any
    ''' exception gives False.
    ''' </summary>
    Public Function ResetSerialNumber() As Boolean
        Try
            Dim wsSystem As New P3SystemWS2.P3System
            Dim strSerialNumber As String = wsSystem.GenerateClientSerialNumber("", System.Environment.MachineName, System.Environment.OSVersion.ToString, System.Environment.UserDomainName, System.Environment.UserInteractive, System.Environment.UserName, Windows.Forms.Application.ProductVersion, sTempCode, CoID)
            Dim sec As New clsSecurity
            Dim result As Object = sec.QuareRixEncrypt(strSerialNumber, False)
            sec = Nothing
            Dim tmp() As Object = Split(result, "??")

            If CheckWorkstation(tmp(4)) Then
                MaxUnits = tmp(3)
                SerialNumber = strSerialNumber
                'change the serial number in the company table 
                'here
                Try
                    ' Fields 13 to 17 sit in their own Try, so a shorter result keeps any
                    ' assignments made before the failing index, and the m_company update still
                    ' runs.
                    MinGLUnits = CInt(tmp(13))
                    GLModuleOn = tmp(14)
                    OffsiteBackupOn = tmp(16)
                    sBrandingTitle = tmp(17)
                Catch ex As Exception

                End Try
                Dim clsPLBusLogic As New classDataLib( _
                    ConnectionString)
                clsPLBusLogic.SQLConnectionString = ConnectionString
                Dim sSQL As String
                ' The UPDATE has no WHERE clause, so every m_company row receives the new
                ' serial_number and the description from field 10.
                sSQL = "UPDATE m_company SET "
                sSQL = sSQL & " [serial_number] ='" & Replace(strSerialNumber, "'", "''") & "', "
                sSQL = sSQL & " [description] = '" & Replace(tmp(10), "'", "''") & "'"
                clsPLBusLogic.ExecuteSQL(sSQL)

                Return True
            Else
                Return False
            End If

        Catch Ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each of the three steps has its own empty Catch, so a failure in one never skips the others.
    ''' </summary>
    Public Sub BackgroundTasks()
        'runs any tasks that need to be processed daily

        'offsite backup
        'and rerunning recurring items
        Try
            'do offsite backup if required
            Try
                Dim wsSystem As New P3SystemWS2.P3System
                If wsSystem.IsClientDueForBackup(CoID) Then
                    DoOffsiteBackup()
                End If
            Catch Ex As Exception
            End Try
            'check reminders
            Try
                ' The thread is started and not joined, so RunAllRecurringItems can run while
                ' ReminderRegister is still working.
                Dim tmpThread As New System.Threading.Thread(AddressOf ReminderRegister)
                tmpThread.Start()
            Catch Ex As Exception
            End Try
            'rerun recurring processes
            Try
                Dim clsP3BusLogic As New clsBusinessLogic
                clsP3BusLogic.RunAllRecurringItems(CoID, SiteID)
            Catch Ex As Exception

            End Try

        Catch Ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Meant for a closing handler: with unsaved data, answering No sets e.Cancel and keeps the
    ''' form open; a form without changes closes with no prompt.
    ''' </summary>
    Public Sub FormCheckDataChanged(ByVal myForm As clsP3DetailForm, ByVal e As System.ComponentModel.CancelEventArgs)
        Try
            If myForm.DataChanged Then
                If MsgBox("You have unsaved changes. Closing the window will cause you to loose the changes. Would you like to continue closing the window and loose the changes?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, Windows.Forms.Application.ProductName) = MsgBoxResult.No Then
                    e.Cancel = True
                End If
            End If
        Catch Ex As Exception
            ErrorMessage(Ex, myForm.Name & ": FormCheckDataChanged", "")
        End Try
    End Sub

    ''' <summary>
    ''' Lets the GL windows open only for an Admin user whose licence allows the GL module; any
    ''' other caller gets its form disposed and False back.
    ''' </summary>
    Public Function GLModuleEnabled(ByVal myForm As Form) As Boolean
        ' A refused window is disposed, not closed: the GL windows ask from their Load, where
        ' Mono cannot close an MDI child that is being shown (their own Close after it does nothing).
        Try
            If thisUser.GetUserType <> P3UserType.Admin Then
                Try
                    myForm.Dispose()
                Catch ex As System.Exception
                End Try
                Return False
            End If
            ' Both tests must hold to refuse. Example: MaxUnits 10, MinGLUnits 20 and GLModuleOn
            ' False refuses; the same units with GLModuleOn True is allowed. And evaluates both
            ' sides.
            If MaxUnits < MinGLUnits _
                And GLModuleOn = False Then
                Try
                    myForm.Dispose()
                Catch ex As System.Exception
                End Try
                Return False
            End If
            Return True
        Catch Ex As Exception
            ' After reporting, the function ends without a Return and so yields False.
            ErrorMessage(Ex, "GLModuleEnabled", "")
        End Try
    End Function

    Public Sub RunDBSQLPacks()
        ' check for P3SQLPack.xml at startup path
        ' check version
        ' run all sql packs > then current version
        ' update m_company with current version (sql_pack_id) so we don't rerun it
        Try

            Dim [myClass] As New classDataLib(ConnectionString)
            Dim packPath As String = Windows.Forms.Application.StartupPath & "\P3SQLPack.xml"
            Dim sqlPackID As Long
            Dim currSqlPackID As Long
            If IO.File.Exists(packPath) Then
                Dim data As New DataSet
                sqlPackID = 0
                currSqlPackID = 0

                Try
                    data.ReadXml(packPath)
                Catch ex As Exception
                    ' An unreadable pack file is reported and the upgrade is skipped.
                    ErrorMessage(ex, "RunDBSQLPacks", "")
                    Exit Sub
                End Try

                If data.Tables.Count > 0 Then

                    If Not data.Tables("sql_pack") Is Nothing Then

                        ' The target version comes from the first row of the file, not from its
                        ' largest sql_pack_id.
                        currSqlPackID = data.Tables("sql_pack").Rows(0).Item("sql_pack_id")

                        sqlPackID = GetP3DBversion()

                        If sqlPackID < currSqlPackID Then
                            Dim strSQL As String = "sql_pack_id > " & sqlPackID
                            Dim strSort As String = "sql_pack_id ASC"

                            ' DataTable.Select keeps only packs newer than the database and sorts
                            ' them ascending. Example: db_version 3 with packs 2, 4 and 5 in the
                            ' file runs 4 and then 5.
                            Dim drs() As DataRow = data.Tables("sql_pack").Select(strSQL, strSort)
                            For Each dr As DataRow In drs
                                Try
                                    Try

                                        ' The text is split on lines holding only "GO", and each
                                        ' non-empty batch runs in order.
                                        For Each sqlBatch As String In Regex.Split(dr("sql_text") & "", "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                                            If sqlBatch.Trim() <> "" Then [myClass].ExecuteSQL(sqlBatch)
                                        Next
                                        ' db_version moves to a pack's id only after all of its
                                        ' batches succeed. If a batch fails, earlier batches of
                                        ' that pack stay applied, a failure row is logged, and the
                                        ' loop goes on to the next pack.
                                        strSQL = "UPDATE m_company SET db_version = " & dr("sql_pack_id")
                                        [myClass].ExecuteSQL(strSQL)

                                        strSQL = "insert into sql_pack_log([sql_pack_id], [success],[msg]) "
                                        strSQL = strSQL + " select " & dr("sql_pack_id") & ",1,''"
                                        [myClass].ExecuteSQL(strSQL)

                                    Catch ex As Exception
                                        ' Logging a failure has its own empty Catch, so a failing
                                        ' log insert cannot stop the remaining packs.
                                        Try
                                            strSQL = "insert into sql_pack_log([sql_pack_id], [success],[msg]) "
                                            strSQL = strSQL + " select " & dr("sql_pack_id") & ",0,'" & Replace(ex.Message, "'", "''") & "'"
                                            [myClass].ExecuteSQL(strSQL)
                                        Catch
                                        End Try
                                    End Try
                                Catch ex As Exception
                                    Try
                                        strSQL = "insert into sql_pack_log([sql_pack_id], [success],[msg]) "
                                        strSQL = strSQL + " select " & dr("sql_pack_id") & ",0,'" & Replace(ex.Message, "'", "''") & "'"
                                        [myClass].ExecuteSQL(strSQL)
                                    Catch
                                    End Try
                                End Try
                            Next

                        End If

                    End If
                End If
            End If
        Catch ex As Exception
            ErrorMessage(ex, "RunDBSQLPacks", "")
        End Try

    End Sub

    ''' <summary>
    ''' Reads the stored database version used by RunDBSQLPacks; errors are rethrown to the caller.
    ''' </summary>
    Public Function GetP3DBversion() As Long
        Try
            Dim [myClass] As New classDataLib(ConnectionString)
            Try
                Dim dt As DataTable
                Dim strSQL As String = "select db_version from m_company"
                dt = [myClass].GetDataTable(strSQL)

                ' A missing row or a null value gives 0, and then every pack in the file is treated
                ' as new. A failed query reaches RunDBSQLPacks, which reports it and runs no pack.
                If dt.Rows.Count < 1 Then
                    Return 0
                End If

                If IsDBNull(dt.Rows(0).Item(0)) Then
                    Return 0
                Else
                    ' Only the first m_company row is read; with several rows the others are
                    ' ignored.
                    Return dt.Rows(0).Item(0)
                End If
            Catch ex As Exception
                Throw
            End Try

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a quoted SQL literal, for example O'Neil
    ''' becomes O''Neil; Convert.ToString turns Nothing into an empty string.
    ''' </summary>
    Private Function SqlLiteralText(ByVal value As Object) As String
        Return Replace(Convert.ToString(value), "'", "''")
    End Function

#End Region


End Module
