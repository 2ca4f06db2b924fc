Imports C1.Win.C1TrueDBGrid
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Cryptography
Imports System.Drawing.Printing
Imports C1.Win.C1Input
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports p3_gui.P3SystemWS2
Imports Microsoft.ApplicationBlocks.ApplicationUpdater

Partial Module P3_UI_Module

    ''' <summary>
    ''' Requests a screening report for one tenant from the configured provider and, on success,
    ''' stores it as an HTML file, opens it and records it against the tenant. The provider's
    ''' endpoint comes from the web service first, and the answer is written to disk as XML before
    ''' it is parsed. Each failure ends with a message box rather than an exception to the caller.
    ''' </summary>
    Sub RequestTenantScreeningReport(ByVal myTenant As P3Logic.clstenant, ByVal sReportType As String)
        Try
            Dim p3WS As Object = New P3SystemWS2.P3System
            ' The endpoint is looked up by provider id and command, so a different
            ' thisConfig.ts_provider_id sends the request somewhere else.
            Dim ProviderURL As String = p3WS.GetScreeningProviderURL(thisConfig.ts_provider_id, "REP_REQUEST")
            ' A value of five characters or fewer, blank included, counts as no configured
            ' endpoint and leads to the configuration message.
            If ProviderURL.Trim.Length > 5 Then
                Dim sParams As String = ""

                ' The parameters form a URL-encoded form body. Appending "" to each value turns a
                ' Nothing member into an empty field instead of failing, and the trailing
                ' ampersand leaves an empty last pair.
                sParams = sParams & "REQ_CMD=REP_REQUEST&"
                sParams = sParams & "AccountUserID=" & System.Web.HttpUtility.UrlEncode(thisConfig.ts_id & "") & "&"
                sParams = sParams & "AccountPassword=" & System.Web.HttpUtility.UrlEncode(thisConfig.ts_pwd & "") & "&"
                sParams = sParams & "ReportType=" & System.Web.HttpUtility.UrlEncode(sReportType & "") & "&"
                sParams = sParams & "FirstName=" & System.Web.HttpUtility.UrlEncode(myTenant.first_name & "") & "&"
                sParams = sParams & "LastName=" & System.Web.HttpUtility.UrlEncode(myTenant.last_name & "") & "&"
                sParams = sParams & "MI=" & System.Web.HttpUtility.UrlEncode(myTenant.mi & "") & "&"
                sParams = sParams & "CurrentAddress=" & System.Web.HttpUtility.UrlEncode(myTenant.address & "") & "&"
                sParams = sParams & "CurrentCity=" & System.Web.HttpUtility.UrlEncode(myTenant.city & "") & "&"
                sParams = sParams & "CurrentState=" & System.Web.HttpUtility.UrlEncode(myTenant.state & "") & "&"
                sParams = sParams & "CurrentZip=" & System.Web.HttpUtility.UrlEncode(myTenant.zip & "") & "&"
                sParams = sParams & "SSN=" & System.Web.HttpUtility.UrlEncode(myTenant.ssn & "") & "&"
                sParams = sParams & "DOB=" & System.Web.HttpUtility.UrlEncode(myTenant.dob & "") & "&"

                Dim ResultString As String
                Try
                    ' A non-empty body makes readHtmlPage send a POST. Any transport failure is
                    ' folded into an empty result, so it reaches the "No data" branch below.
                    ResultString = readHtmlPage(ProviderURL, sParams)
                Catch ex As Exception
                    ResultString = ""
                End Try
                'write result into file and read result set
                If ResultString.Trim.Length > 0 Then
                    Try
                        ' Folder creation failures are ignored here; a missing folder then shows
                        ' up as the save or the ReadXml below failing.
                        If Not Directory.Exists(TS_FOLDER) Then
                            Directory.CreateDirectory(TS_FOLDER)
                        End If
                    Catch ex As Exception
                    End Try
                    Dim FName As String = ""
                    ' The GUID keeps repeated requests for the same tenant, provider and report
                    ' type from overwriting each other, giving names such as 42_3_CRED_<guid>.xml.
                    FName = myTenant.tenant_id & "_" & thisConfig.ts_provider_id & "_" & sReportType & "_" & Guid.NewGuid.ToString & ".xml"
                    ' The raw answer has to be on disk first, because the DataSet below reads it
                    ' back from this file.
                    SaveStringToFile(ResultString, TS_FOLDER & FName)
                    Try
                        Dim myTSResults As New DataSet
                        ' Only the first row of the first table is consulted. A missing
                        ' return_code, credit_report_url or credit_report_data column raises, and
                        ' the outer handler reports it as invalid XML.
                        myTSResults.ReadXml(TS_FOLDER & FName)
                        If myTSResults.Tables.Count > 0 Then
                            If myTSResults.Tables(0).Rows.Count > 0 Then
                                If myTSResults.Tables(0).Rows(0).Item("return_code") = TSReturnCodes.SUCCESS Then
                                    ResultString = ""
                                    ' A URL longer than five characters means the report must be
                                    ' fetched separately; otherwise the report body is taken
                                    ' inline from credit_report_data.
                                    If CStr(myTSResults.Tables(0).Rows(0).Item("credit_report_url")).Trim.Length > 5 Then
                                        Try
                                            ' Empty params make readHtmlPage issue a plain GET of
                                            ' the returned URL.
                                            ResultString = readHtmlPage(myTSResults.Tables(0).Rows(0).Item("credit_report_url"), "")
                                        Catch ex As Exception
                                            MsgBox("The returned Credit Report URL is invalid.", MsgBoxStyle.Exclamation, Application.ProductName)
                                            Exit Sub
                                        End Try
                                    Else
                                        ResultString = myTSResults.Tables(0).Rows(0).Item("credit_report_data")
                                    End If
                                    ' Replace swaps every "xml" in the name, so
                                    ' 42_3_CRED_<guid>.xml becomes 42_3_CRED_<guid>.htm in the
                                    ' same folder.
                                    Dim sHTMFName As String = Replace(FName, "xml", "htm")
                                    ' The same five-character threshold decides whether the
                                    ' fetched or inline report counts as blank.
                                    If ResultString.Trim.Length > 5 Then
                                        SaveStringToFile(ResultString, TS_FOLDER & sHTMFName)
                                    Else
                                        MsgBox("A blank report was returned for your request. ", MsgBoxStyle.Exclamation, Application.ProductName)
                                        Exit Sub
                                    End If
                                    Try
                                        ' The intermediate XML is removed once the report HTML
                                        ' exists; a failed delete is ignored.
                                        File.Delete(TS_FOLDER & FName)
                                    Catch ex As Exception
                                    End Try
                                    Try
                                        ' Starting the path hands the HTML to whatever program the
                                        ' shell associates with .htm. Failures are silent, so the
                                        ' record below is still written.
                                        System.Diagnostics.Process.Start(TS_FOLDER & sHTMFName)
                                    Catch ex As Exception
                                    End Try

                                    ' The stored path is the full folder plus file name, so the
                                    ' saved record points at this local copy.
                                    Dim myTSR As New P3Logic.clsts_report
                                    myTSR.tenant_id = myTenant.tenant_id
                                    myTSR.ts_provider_id = thisConfig.ts_provider_id
                                    myTSR.ts_report_type_id = sReportType
                                    myTSR.file_name = TS_FOLDER & sHTMFName
                                    ' The record is inserted only on this success path; every
                                    ' other branch exits before reaching it.
                                    myTSR.InsertRecord(CoID, thisUser.user_id)


                                    Exit Sub
                                Else
                                    ' Provider errors show the code and message from the same
                                    ' first row, and the XML is then discarded.
                                    MsgBox("Error condition was returned for your request as follows: " & vbCrLf & vbCrLf & myTSResults.Tables(0).Rows(0).Item("return_code") & " - " & myTSResults.Tables(0).Rows(0).Item("return_message"), MsgBoxStyle.Exclamation, Application.ProductName)
                                    Try
                                        File.Delete(TS_FOLDER & FName)
                                    Catch ex As Exception
                                    End Try
                                    Exit Sub
                                End If
                            Else
                                ' A first table with no rows is treated the same as no table at
                                ' all.
                                MsgBox("Invalid XML format received from Tenant Screening Provider.", MsgBoxStyle.Exclamation, Application.ProductName)
                                Exit Sub
                            End If
                        Else
                            MsgBox("Invalid XML format received from Tenant Screening Provider.", MsgBoxStyle.Exclamation, Application.ProductName)
                            Exit Sub
                        End If
                    Catch ex As Exception
                        ' Also reached when the saved file cannot be parsed as XML or an expected
                        ' column is absent.
                        MsgBox("Invalid XML format [" & ex.Message & "] received from Tenant Screening Provider.", MsgBoxStyle.Exclamation, Application.ProductName)
                        Exit Sub
                    End Try

                Else
                    MsgBox("No data was received from Tenant Screening Provider.", MsgBoxStyle.Exclamation, Application.ProductName)
                End If
            Else
                MsgBox("Incorrect Provider URL configuration, please contact your Tenant Screening Provider.", MsgBoxStyle.Exclamation, Application.ProductName)
            End If
        Catch ex As Exception
            ' Catches failures outside the inner handlers, such as the web service lookup itself.
            MsgBox("Error [" & ex.Message & "] retrieving IXTS request!", MsgBoxStyle.Exclamation, Application.ProductName)
        End Try

    End Sub
    ''' <summary>
    ''' Returns the body of a GET request to url. Any failure, including a non-success HTTP status
    ''' that makes GetResponse throw, yields an empty string instead.
    ''' </summary>
    Public Function GetHtmlPageSource(ByVal url As String, Optional ByVal username As String = Nothing, Optional ByVal password As String = Nothing) As String
        Dim responseStream As Stream
        Dim reader As StreamReader

        Try

            Dim request As System.Net.WebRequest
            request = System.Net.WebRequest.Create(url)

            ' Credentials are attached only when both name and password are given; a single one is
            ' ignored.
            If username IsNot Nothing AndAlso password IsNot Nothing Then request.Credentials = New System.Net.NetworkCredential(username, password)

            Dim response As System.Net.WebResponse
            response = request.GetResponse()

            responseStream = response.GetResponseStream()
            reader = New StreamReader(responseStream)
            Return reader.ReadToEnd()
        Catch ex As Exception
            Return ""
        Finally
            ' Both are tested because the failure may happen before either was assigned, and in
            ' that case they are still Nothing.
            If reader IsNot Nothing Then reader.Close()
            If responseStream IsNot Nothing Then responseStream.Close()
        End Try
    End Function
    ''' <summary>
    ''' Sends a request and returns the whole response body as a string. Unlike GetHtmlPageSource,
    ''' it lets failures propagate, so callers must catch them.
    ''' </summary>
    Public Function readHtmlPage(ByVal url As String, ByVal [params] As String) As String
        Dim result As String = ""
        Dim req As System.Net.HttpWebRequest = CType(System.Net.WebRequest.Create(url), System.Net.HttpWebRequest)
        ' With KeepAlive off, each call uses its own connection; redirects are followed
        ' automatically.
        req.KeepAlive = False
        req.AllowAutoRedirect = True
        ' Non-empty params switch the request to a form POST; otherwise it stays the default GET
        ' with no body.
        If [params].Trim.Length > 0 Then
            req.Method = "POST"
            ' ContentLength has to be set before the request stream is opened below.
            req.ContentLength = [params].Length
            req.ContentType = "application/x-www-form-urlencoded"
            Dim sw As System.IO.StreamWriter
            Try
                sw = New System.IO.StreamWriter(req.GetRequestStream)
                sw.Write([params])
            Catch ex As Exception
                ' Writing failures are rethrown with a tag prefix, and the original exception is
                ' kept as the inner exception.
                Throw New Exception("TenantScreeningRequest_readXML::" & ex.Message, ex)
            Finally
                ' Closing the writer flushes the body and closes the request stream, which has to
                ' happen before GetResponse.
                If sw IsNot Nothing Then sw.Close()
            End Try
        End If

        ' A non-success HTTP status raises a WebException here, and it propagates to the caller.
        Dim resp As System.Net.HttpWebResponse = CType(req.GetResponse, System.Net.HttpWebResponse)
        Dim strm As System.IO.StreamReader = Nothing
        Try
            strm = New System.IO.StreamReader(resp.GetResponseStream)
            result = strm.ReadToEnd()
        Finally
            If strm IsNot Nothing Then strm.Close()
            ' The response is closed even if reading fails, which releases the connection.
            resp.Close()
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Writes text to a file, creating it or overwriting it. Failures are reported through
    ''' ErrorMessage and not rethrown, so the caller carries on as if the write worked.
    ''' </summary>
    Sub SaveStringToFile(ByVal sText As String, ByVal sFilename As String)
        Try

            Dim fsWrite As StreamWriter
            fsWrite = File.CreateText(sFilename)
            fsWrite.Write(sText)
            fsWrite.Close()
            fsWrite = Nothing
        Catch ex As Exception
            ErrorMessage(ex, "SaveStringToFile", "")

        End Try
    End Sub
    ''' <summary>
    ''' Loads a file into the control, trying rich text first, then plain text, then Unicode plain
    ''' text. An error box appears only when all three fail.
    ''' </summary>
    Public Sub OpenRichTextFile(ByVal thisControl As RichTextBox, ByVal sFName As String)
        Try
            thisControl.LoadFile(sFName, RichTextBoxStreamType.RichText)


        Catch ex As Exception
            Try
                thisControl.LoadFile(sFName, RichTextBoxStreamType.PlainText)


            Catch ex2 As Exception
                Try
                    thisControl.LoadFile(sFName, RichTextBoxStreamType.UnicodePlainText)
                    Exit Sub
                Catch ex3 As Exception
                    System.Windows.Forms.MessageBox.Show("Could not load file " & sFName, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub

                End Try
            End Try

        End Try
    End Sub

    ''' <summary>
    ''' Reads a whole file as text. On failure it shows a message and returns Nothing, because
    ''' myReturn is never assigned.
    ''' </summary>
    Public Function OpenTextFile(ByVal sFName As String) As String
        Dim myReturn As String
        Try
            Using fsRead As StreamReader = File.OpenText(sFName)
                myReturn = fsRead.ReadToEnd.ToString
            End Using
            'convert to string


        Catch ex As Exception
            MsgBox("Error [" & ex.Message & "] opening File " & sFName & "!", MsgBoxStyle.Exclamation, Application.ProductName)
        End Try
        Return myReturn
    End Function
    ''' <summary>
    ''' Fills mail-merge tokens in a document with one tenant's values from the merge procedure.
    ''' Each column is tried as &lt;%NAME%&gt; and &lt;% NAME %&gt; in upper, lower and proper case,
    ''' so a column named rent matches &lt;%RENT%&gt;, &lt;% rent %&gt; and &lt;%Rent%&gt;. On
    ''' failure the error is reported and the function returns Nothing.
    ''' </summary>
    Public Function MergeByTenant(ByVal oDoc As String, ByVal myTenant As P3Logic.clstenant) As String
        Try
            Dim resultDoc As String = oDoc
            Dim Myconn As New P3DataLib.classDataLib(ConnectionString)
            ' Single quotes in the company and tenant ids are doubled so that they stay inside the
            ' SQL string literals; SiteID is inserted as it is.
            Dim tmpData As DataTable = Myconn.GetDataTable("exec p3_ui_get_mailmerge_proc '" & Replace(CoID & "", "'", "''") & "'," & SiteID & ",'" & Replace(myTenant.tenant_id & "", "'", "''") & "'")
            ' With several rows, the first row's values replace the tokens and leave nothing for
            ' later rows to match.
            For Each thisRow As DataRow In tmpData.Rows
                For Each thisColumn As DataColumn In tmpData.Columns
                    ' Appending "" turns a Nothing value into an empty string in the document.
                    resultDoc = resultDoc.Replace("<% " & UCase(thisColumn.ColumnName) & " %>", thisRow(thisColumn.ColumnName) & "")
                    resultDoc = resultDoc.Replace("<%" & UCase(thisColumn.ColumnName) & "%>", thisRow(thisColumn.ColumnName) & "")
                    resultDoc = resultDoc.Replace("<% " & LCase(thisColumn.ColumnName) & " %>", thisRow(thisColumn.ColumnName) & "")
                    resultDoc = resultDoc.Replace("<%" & LCase(thisColumn.ColumnName) & "%>", thisRow(thisColumn.ColumnName) & "")
                    resultDoc = resultDoc.Replace("<% " & StrConv(thisColumn.ColumnName, VbStrConv.ProperCase) & " %>", thisRow(thisColumn.ColumnName) & "")
                    resultDoc = resultDoc.Replace("<%" & StrConv(thisColumn.ColumnName, VbStrConv.ProperCase) & "%>", thisRow(thisColumn.ColumnName) & "")
                Next
            Next
            Return resultDoc

        Catch ex As Exception
            ErrorMessage(ex, "MergeByTenant", "")

        End Try
    End Function

    ''' <summary>
    ''' Reads a public property by name through reflection. The default is returned when the
    ''' property is absent or reading it throws, for example on a Nothing obj or an indexed
    ''' property.
    ''' </summary>
    Public Function ReflectGetProperty(ByVal obj As Object, ByVal propertyName As String, ByVal defaultValue As Object) As Object
        Try
            Dim pi As System.Reflection.PropertyInfo = obj.GetType.GetProperty(propertyName)
            If pi IsNot Nothing Then Return pi.GetValue(obj, Nothing)
        Catch
        End Try
        Return defaultValue
    End Function

    ''' <summary>
    ''' Looks for an instance field, public or not, and falls back to an instance property of the
    ''' same name. Any failure, a Nothing obj included, yields defaultValue.
    ''' </summary>
    Public Function ReflectGetField(ByVal obj As Object, ByVal fieldName As String, ByVal defaultValue As Object) As Object
        Try
            Const bindingFlags As System.Reflection.BindingFlags = System.Reflection.BindingFlags.Instance Or
                                                    System.Reflection.BindingFlags.Public Or
                                                    System.Reflection.BindingFlags.NonPublic
            Dim fi As System.Reflection.FieldInfo = obj.GetType.GetField(fieldName, bindingFlags)
            ' A field wins over a property of the same name because fields are checked first.
            If fi IsNot Nothing Then Return fi.GetValue(obj)

            Dim pi As System.Reflection.PropertyInfo = obj.GetType.GetProperty(fieldName, bindingFlags)
            If pi IsNot Nothing Then Return pi.GetValue(obj, Nothing)
        Catch
        End Try

        Return defaultValue
    End Function
    ' P3 Enums  
    ' Covers most of the P3 application

    Public Enum P3ReminderType
        ''' <summary>
        ''' The reminder codes are not consecutive, so code should use the names rather than
        ''' arithmetic on the values.
        ''' </summary>
        To_Do_Reminder = 200
        Lease_Expiration = 201
        Process_Eviction = 212
        Make_Ready_ = 216
        Move_Tenant = 218
        Rent_Increase = 220
        Post_Monthly_Rent_Charges = 221
        Post_Late_Payments = 222
        General_Reminder = 223
    End Enum

    Public Enum P3PropertyImport
        ''' <summary>
        ''' The values run 0 through 9 without gaps.
        ''' </summary>
        Rent = 0
        PropertyCode = 1
        UnitCode = 2
        Bedrooms = 3
        Bathrooms = 4
        SquareFeet = 5
        Address = 6
        City = 7
        State = 8
        Zip = 9
    End Enum
    Public Enum P3PropertyStatus
        statusVacant = 100
        statusOnLease = 101
        statusInactive = 102
        Building = 103
    End Enum
    Public Enum P3PropertyType
        Commercial = 102
        SingleRental = 100
        ''' <summary>
        ''' Building is 101 here but 103 in P3PropertyStatus, so the two enums' Building members are
        ''' not interchangeable.
        ''' </summary>
        Building = 101
        Unit = 103
    End Enum
    Public Enum P3LeaseStatus

        leaseActive = 100
        leaseInactive = 900
        leaseTransfered = 300
    End Enum
    Public Enum P3OwnerType
        Partnership = 100
        Corporation = 101
        Individual = 102
        Government = 103
    End Enum
    Public Enum P3JobStatus
        jobNew = 100
        jobComplete = 200
        jobIn_progess = 300
        jobCancelled = 400
        jobParts_Ordered = 500
    End Enum
    Public Enum JobStatusCode
        ''' <summary>
        ''' These members alias P3JobStatus values: OPEN equals jobNew (100) and DELETED equals
        ''' jobCancelled (400).
        ''' </summary>
        OPEN = P3JobStatus.jobNew
        DELETED = P3JobStatus.jobCancelled
    End Enum
    Public Enum P3Icons
        ''' <summary>
        ''' Many names share a value. iconPayment and iconDeposit are both 13, and iconUser,
        ''' iconTenant, iconManager, iconOccupant and iconPerson are all 14, so converting a number
        ''' back to a name cannot tell which one was meant.
        ''' </summary>
        iconPayment = 13
        iconDeposit = 13
        iconBankAccount = 2
        iconDelinquent = 26
        iconUser = 14
        iconRentRoll = 18
        iconProperty = 16
        iconTenant = 14
        iconTransaction = 23
        iconLease = 10
        iconAccount = 11
        iconAmenity = 5
        iconOwner = 22
        iconManager = 14
        iconGeneric = 5
        iconNotes = 12
        iconWorkOrder = 25
        iconOccupant = 14
        iconVPN = 24
        iconCalendar = 1
        iconCheckBook = 2
        iconBullet = 0
        iconP3 = 4
        iconDocument = 5
        iconExit = 6
        iconFolderOpen = 8
        iconFolderClosed = 7
        iconHelp = 9
        iconLedger = 11
        iconPerson = 14
        iconPrint = 27
        iconRefresh = 17
        iconSearch = 20
        iconSmartProcess = 21
        iconTenants = 22
        iconSave = 19
        iconTeleCheck = 28
        iconCreditCards = 29
        iconVisa = 30
        iconWarning = 31
        iconWarning2 = 32
    End Enum


    ''' <summary>
    ''' Returns the local host's first resolved address as text and falls back to the second when
    ''' reading the first fails. If neither is read, the function returns Nothing. Lookup failures
    ''' before the Try propagate to the caller.
    ''' </summary>
    Function GetLocalHostIpAddresses() As String
        Dim strHostName As String = System.Net.Dns.GetHostName() ' Retrieve the Name of HOST 
        Dim ipEntry As System.Net.IPHostEntry = _
                   System.Net.Dns.GetHostByName(strHostName) ' Get the IP 
        Try
            GetLocalHostIpAddresses = ipEntry.AddressList(0).ToString

        Catch ex As Exception
            Try
                GetLocalHostIpAddresses = ipEntry.AddressList(1).ToString

            Catch ex2 As Exception
            End Try
        End Try
    End Function
    ''' <summary>
    ''' Sends machine, OS, user, version and address details to the web service. Every failure, the
    ''' address lookup included, is swallowed.
    ''' </summary>
    Sub UpdateClientInfo()
        Try
            Dim p3WS As New P3System
            p3WS.UpdateClientStats(CoID, Environment.MachineName, Environment.OSVersion.ToString, Environment.UserDomainName, CStr(Environment.UserInteractive), Environment.UserName, Application.ProductVersion, False, GetLocalHostIpAddresses(), "")
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Shows the update notice only when the service reports a newer version; errors are ignored.
    ''' </summary>
    Sub CheckForNewVersion()
        Try
            Dim p3WS As New P3System
            If p3WS.NewVersionAvailable(CoID, Application.ProductVersion, GetLocalHostIpAddresses(), "") Then
                MsgBox("A new version of " & Application.ProductName & " is available. The system will attempt an automatic update if the Background Intelligent Transfer Service (BITS) is running. " & vbCrLf & vbCrLf & "If the automatic update does not happen please login to your profile at www.rentalsuite.example and download the update!", MsgBoxStyle.Information, Application.ProductName)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same check as CheckForNewVersion, but can also confirm that no update exists when
    ''' NotifyIfNone is True.
    ''' </summary>
    Sub ManualCheckForNewVersion(Optional ByVal NotifyIfNone As Boolean = False)
        Try
            Dim p3WS As New P3System
            If p3WS.NewVersionAvailable(CoID, Application.ProductVersion, GetLocalHostIpAddresses(), "") Then
                MsgBox("A new version of " & Application.ProductName & " is available. The system will attempt an automatic update if the Background Intelligent Transfer Service (BITS) is running. " & vbCrLf & vbCrLf & "If the automatic update does not happen please login to your profile at www.rentalsuite.example and download the update!", MsgBoxStyle.Information, Application.ProductName)
            Else
                If NotifyIfNone Then
                    MsgBox("There are currently no updates to be installed!", MsgBoxStyle.Information, Application.ProductName)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A silent variant for callers that decide what to do themselves; any failure counts as no new
    ''' version.
    ''' </summary>
    Public Function SystemCheckForNewVersion() As Boolean
        Try
            Dim p3WS As New P3System
            If p3WS.NewVersionAvailable(CoID, Application.ProductVersion, GetLocalHostIpAddresses(), "") Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Uses WMI monikers to ask the BITS service to start. If WMI is unavailable or the start call
    ''' fails, nothing is reported.
    ''' </summary>
    Sub ForceBITSToRun()
        Try
            Dim strComputer As Object = GetObject("winmgmts:")
            Dim objService As Object = GetObject("winmgmts:" & "Win32_Service='BITS'")

            Dim objServicePath As Object = GetObject("winmgmts:" & "Win32_Service='BITS'").Path_
            strComputer.ExecMethod(objServicePath, "StartService")
        Catch ex As Exception
        End Try
    End Sub
End Module
