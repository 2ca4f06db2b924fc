' Starts the desktop program and keeps its process-wide settings. Main calls Load_Co_ID to build
' ConnectionString from the settings file, then calls CheckLicense. CheckLicense reads the stored
' serial from m_company and calls P3Register whenever the serial is missing, unreadable or does
' not match, until this machine is found in the seat list. Registration and the license check both
' fill the same shared globals (MaxUnits, sLicensedTo, GL, backup and branding values) from fields
' of the decoded serial, which later code reads. After login, Main shows the MDI window and loops
' for site changes and log-offs. Load_Co_ID must run before any database call, because every
' classDataLib here is built from ConnectionString.
Partial Module P3_UI_Module
    Public SerialNumber As String
    Public sBrandingTitle As String = ""

    Public sSQLServername As String
    Public sSQLLoginID As String
    Public sSQLPassword As String
    Public sSQLCatalog As String

    Public Const sTempCode As String = "<REGISTRATION_CODE>"
    ''' <summary>
    ''' Separates machine names in the seat list held in field 4 of the decoded serial, as split by
    ''' CheckWorkstation.
    ''' </summary>
    Public Const WORKSTATION_DELIM = "<+>"

    ''' <summary>
    ''' Number of days, counted from the date in field 9 of the decoded serial, that CheckLicense
    ''' compares against.
    ''' </summary>
    Public Const LICENSE_CHECK_DAYS As Integer = 20

    Public myMDI As New P3Mdi
    Public myLogin As New Login

    Public Const COL_SEP As String = "--COLUMN1--"
    Public Const CHAR_NONE As String = "< none >"
    Public Const CHAR_NEW As String = "< Add New >"
    Public Const CHAR_SET_MANUALLY As String = "< Manually set Move-out Date >"

    Public Const tranCredit As String = "C"
    Public Const tranDebit As String = "D"
    Public Const tranDeposit As String = "N"

    Private Const P3_CONFIG_FILE_KEY As String = "P3DataConfig"
    Public Const P3ExcelImportTemplate As String = "P3_DataImport_Template.xls"

    Public SiteID As Long
    Public CoID As String
    Public sSiteName As String
    Public sLicensedTo As String
    Public thisUser As P3Logic.clsco_user
    ' Global variables
    Public P3ImageList, P3ImageList32 As ImageList
    Public MaxUnits As Long

    Public ConnectionString As String

    Public CFGFile_data As String
    ''' <summary>
    ''' Built from the startup folder and ends with a separator, so callers can append a file name
    ''' directly.
    ''' </summary>
    Public TS_FOLDER As String = IO.Path.Combine(Application.StartupPath, "Data", "Tenant Screening") & IO.Path.DirectorySeparatorChar
    Public LTR_FOLDER As String = "C:\Program Files\CyleLio Inc\Property3 Management Software\Data\Letters\"

    Public mAppSet As System.Collections.Specialized.NameValueCollection
    Public thisConfig As New P3Logic.clsm_company
    ''' <summary>
    ''' These defaults hold until fields 13, 14 and 16 of a decoded serial are applied by P3Register
    ''' or CheckLicense.
    ''' </summary>
    Public MinGLUnits As Long = 40
    Public GLModuleOn As Boolean = False
    Public OffsiteBackupOn As Boolean = False

    ''' <summary>
    ''' Returns True on the first seat entry that equals this machine's name once both are trimmed.
    ''' Otherwise the function falls through and returns the Boolean default, False, as it does when
    ''' an exception is swallowed. For example, "PC1&lt;+&gt;PC2" on machine PC2 returns True, and
    ''' an empty list gives one empty entry that the length test rejects.
    ''' </summary>
    Public Function CheckWorkstation(ByVal sSeats As String) As Boolean
        Try

            Dim i As Integer

            Dim Workstations

            Workstations = Split(sSeats, WORKSTATION_DELIM)

            For i = LBound(Workstations) To UBound(Workstations)
                If (Trim(Workstations(i)) = Environment.MachineName.Trim) And Len(Trim(Workstations(i))) > 0 Then
                    CheckWorkstation = True
                    Exit Function
                End If
            Next
        Catch ex As Exception

        End Try
    End Function

    'Adds a new seat if required
    Public Sub P3Register(Optional ByVal iAddSeat As Boolean = False)
        ' Loops on the registration dialog until a serial is accepted, and stops the process on
        ' cancel or on a failed service call. The trimmed serial and this machine's details go to
        ' the web service, with iAddSeat passed through as the add-seat flag. An accepted reply is
        ' decoded, checked against this workstation, and written to m_company.
        Dim myFrmReg As frmReg
        Dim myFrmStatus As frmStatus
        Dim p3_system As p3_gui.P3SystemWS2.P3System
        Dim pros As String

        Try

            ' Created once here. The Finally below sets it to Nothing after each attempt, so the
            ' check at the top of the Try creates it again on later passes.
            myFrmStatus = New frmStatus
            Do
                myFrmReg = New frmReg

                myFrmReg.ActiveControl = myFrmReg.txtSerialNumber
                myFrmReg.ShowDialog()
                If myFrmReg.iCancelled Then
                    Application.Exit()
                    End
                End If
                ' A blank serial skips the service call and the loop shows the dialog again.
                If myFrmReg.txtSerialNumber.Text.Trim.Length >= 1 Then
                    Try

                        Cursor.Current = Cursors.WaitCursor

                        If myFrmStatus Is Nothing Then
                            myFrmStatus = New frmStatus
                        End If
                        myFrmStatus.Cursor = Cursors.WaitCursor
                        myFrmStatus.Show()

                        ' Lets the status form paint before the blocking web service call.
                        Application.DoEvents()
                        p3_system = New p3_gui.P3SystemWS2.P3System
                        If iAddSeat Then
                            pros = p3_system.InitialRegistration(myFrmReg.txtSerialNumber.Text.Trim,
                             Environment.MachineName, Environment.OSVersion.ToString,
                             Environment.UserDomainName, Environment.UserInteractive,
                             Environment.UserName, Application.ProductVersion.ToString, True, sTempCode)
                        Else
                            pros = p3_system.InitialRegistration(myFrmReg.txtSerialNumber.Text.Trim,
                             Environment.MachineName, Environment.OSVersion.ToString,
                             Environment.UserDomainName, Environment.UserInteractive,
                             Environment.UserName, Application.ProductVersion.ToString, False, sTempCode)
                        End If

                    Catch errX As Exception
                        ' Service errors that contain "MESSAGE:" are shown as they are, and any
                        ' other failure gets the connectivity text. In both cases the process
                        ' ends.
                        If InStr(errX.Message, "MESSAGE:", CompareMethod.Binary) > 0 Then
                            MsgBox(errX.Message, MsgBoxStyle.Critical, Application.ProductName)

                        Else
                            MsgBox("An error occurred while trying to register. [" & errX.Message & "] Please make sure you are connected to the Internet. Please connect your computer and try again while connected! " +
                         "For more help please contact support for assistance at http://www.support.example.(CD101)", MsgBoxStyle.Critical, Application.ProductName)
                        End If

                        Application.Exit()
                        End

                    Finally

                        ' Hides and releases the status form after every attempt, whether the call
                        ' succeeded or not.
                        myFrmStatus.Hide()
                        myFrmStatus = Nothing
                    End Try
                    ' The reply can carry its own "MESSAGE:" text. That is shown and the loop asks
                    ' for the serial again.
                    If InStr(pros, "MESSAGE:", CompareMethod.Binary) > 0 Then
                        MsgBox(pros, MsgBoxStyle.Critical, Application.ProductName)

                    Else
                        ' A reply shorter than 10 characters after trimming counts as an invalid
                        ' serial.
                        If pros.Trim.Length < 10 Then
                            MsgBox("Invalid serial number entered! Please try again or contact support for assistance at http://www.support.example.(CD100)", MsgBoxStyle.Critical, Application.ProductName)
                        Else
                            ' validate serial number
                            Dim security As New P3Logic.clsSecurity
                            Dim sec_dat
                            Dim Valid_serial()
                            sec_dat = security.CLiNXEncrypt(pros, False)
                            security = Nothing
                            ' Fields read here from the "??"-separated text: 0 co_id, 2 address, 3
                            ' unit limit, 4 seat list, 5 city, 6 state, 7 zip, 8 phone, 10
                            ' description, 12 email, and 13, 14, 16 and 17 for the GL, backup and
                            ' branding values.
                            Valid_serial = Split(sec_dat, "??")

                            ' The serial is kept only when this machine is in its seat list.
                            ' Otherwise an error is shown and the dialog opens again.
                            If CheckWorkstation(Valid_serial(4)) Then
                                MaxUnits = Valid_serial(3)
                                SerialNumber = pros
                                ' If the text has too few fields or a value fails to convert, the
                                ' assignments after that point are skipped and keep their earlier
                                ' values. With 15 fields, MinGLUnits and GLModuleOn are set, index
                                ' 16 throws, and OffsiteBackupOn and sBrandingTitle stay
                                ' unchanged.
                                Try
                                    'Set GL Properties
                                    MinGLUnits = Valid_serial(13)
                                    GLModuleOn = Valid_serial(14)
                                    OffsiteBackupOn = Valid_serial(16)
                                    sBrandingTitle = Valid_serial(17)
                                Catch ex As Exception

                                End Try
                                ' Needs ConnectionString to be set by Load_Co_ID beforehand.
                                Dim dlib As New P3DataLib.classDataLib(ConnectionString)

                                Dim sSQL As String
                                Dim adoX As System.Data.DataTable

                                dlib.SQLConnectionString = ConnectionString

                                sSQL = "SELECT co_id FROM m_company"
                                adoX = dlib.GetDataTable(sSQL)
                                ' When any row exists, the UPDATE has no WHERE, so every m_company
                                ' row gets these values. An empty table gets one row through
                                ' INSERT ... SELECT. Single quotes are doubled so the values fit
                                ' inside SQL string literals.
                                If adoX.Rows.Count > 0 Then
                                    sSQL = "UPDATE m_company SET "
                                    sSQL &= " [serial_number] ='" & Replace(pros, "'", "''") & "', "
                                    sSQL &= " [co_id] = '" & Replace(Valid_serial(0), "'", "''") & "' , "
                                    sSQL &= " [email] = '" & Replace(Valid_serial(12), "'", "''") & "' , "
                                    sSQL &= " [description] = '" & Replace(Valid_serial(10), "'", "''") & "', "
                                    sSQL &= " [address] = '" & Replace(Valid_serial(2), "'", "''") & "', "

                                    sSQL &= " [city] ='" & Replace(Valid_serial(5), "'", "''") & "', "

                                    sSQL &= " [state] = '" & Replace(Valid_serial(6), "'", "''") & "', "
                                    sSQL &= " [zip] = '" & Replace(Valid_serial(7), "'", "''") & "', [phone] = '" & Replace(Valid_serial(8), "'", "''") & "'"
                                    dlib.ExecuteSQL(sSQL)
                                Else
                                    sSQL = "INSERT INTO m_company ([serial_number],[co_id],[description],[address],[city],[state],[zip],[phone],[email] ) "
                                    sSQL &= " SELECT '" & Replace(pros, "'", "''") & "', "
                                    sSQL &= "  '" & Replace(Valid_serial(0), "'", "''") & "' , "
                                    sSQL &= " '" & Replace(Valid_serial(10), "'", "''") & "', "
                                    sSQL &= " '" & Replace(Valid_serial(2), "'", "''") & "', "

                                    sSQL &= " '" & Replace(Valid_serial(5), "'", "''") & "', "

                                    sSQL &= " '" & Replace(Valid_serial(6), "'", "''") & "', "
                                    sSQL &= " '" & Replace(Valid_serial(7), "'", "''") & "', '" & Replace(Valid_serial(8), "'", "''") & "', '" & Replace(Valid_serial(12), "'", "''") & "'"

                                    dlib.ExecuteSQL(sSQL)
                                End If
                                Try
                                    ' The new-licensee procedure runs only for a first
                                    ' registration, not for an added seat, and its errors are
                                    ' ignored.
                                    If Not iAddSeat Then
                                        sSQL = "exec P3_system_new_licensee '" & Replace(Valid_serial(0), "'", "''") & "'"
                                        dlib.ExecuteSQL(sSQL)
                                    End If
                                Catch ex As Exception

                                End Try
                                ' The only way out of the loop after a serial is accepted.
                                Exit Sub
                            Else
                                MsgBox("Invalid serial number entered! Please try again or contact support for assistance at http://www.support.example. (CD200)", MsgBoxStyle.Critical, Application.ProductName)
                            End If
                        End If
                    End If
                End If
            Loop
            Exit Sub
        Catch ex As Exception
            ' Unexpected errors are reported under this procedure name and the sub returns without
            ' registering.
            ErrorMessage(ex, "P3Register", "")
        Finally
            ' Restores the cursor that the wait cursor replaced during the service call.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ' Register the software
    Public Function CheckLicense() As Boolean

        ' Repeats until a license passes, calling P3Register to fix whatever is missing. Each pass
        ' reads the first m_company row again, so data saved by registration is checked on the
        ' next pass. It returns True only when the decoded co_id matches the stored one and this
        ' machine is in the seat list.
        Try

            Do
                ' Rebuilt on each pass so the rows are re-read after P3Register has written them.
                Dim dlib As New P3DataLib.classDataLib(ConnectionString)
                Dim sSQL As String
                Dim adoX As System.Data.DataTable

                dlib.SQLConnectionString = ConnectionString
                sSQL = "SELECT serial_number,co_id FROM m_company "
                adoX = dlib.GetDataTable(sSQL)
                If adoX.Rows.Count < 1 Then
                    P3Register()
                Else

                    If IsDBNull(adoX.Rows(0).Item(0)) Then

                        P3Register()
                    Else
                        If Len(Trim(adoX.Rows(0).Item(0))) < 1 Then
                            P3Register()
                        Else


                            ' CoID is set from the table before it is checked, so a mismatch still
                            ' leaves this value in the global.
                            CoID = adoX.Rows(0).Item("co_id")
                            Dim security As New P3Logic.clsSecurity
                            Dim sSerialNum As String
                            Dim sec_dat()
                            Try
                                sSerialNum = security.CLiNXEncrypt(adoX.Rows(0).Item("serial_number"), False)
                            Catch ex As Exception

                                P3Register()
                                ' Jumps to the label at the end of the loop body, so the next pass
                                ' re-reads the table after registration.
                                GoTo start
                            End Try
                            sec_dat = Split(sSerialNum, "??")
                            ' The co_id in field 0 must equal the stored co_id, and the stored one
                            ' must not be blank. For example, stored "A1" with field 0 "A1"
                            ' passes, while "A1" against "B2" forces registration again.
                            If sec_dat(0) <> CoID Or (CoID.Trim.Length < 1) Then
                                P3Register()
                            Else
                                If CheckWorkstation(sec_dat(4)) Then

                                    ' When field 9 holds a date at least LICENSE_CHECK_DAYS days
                                    ' old, the fields are loaded and True is returned here.
                                    ' Otherwise the code below loads the same fields and also
                                    ' returns True.
                                    If isDate(sec_dat(9)) Then

                                        If DateDiff(DateInterval.Day, sec_dat(9), Now) >= LICENSE_CHECK_DAYS Then
                                            MaxUnits = sec_dat(3)
                                            sLicensedTo = sec_dat(10)
                                            Try
                                                'Set GL Properties
                                                MinGLUnits = CInt(sec_dat(13))
                                                GLModuleOn = sec_dat(14)
                                                OffsiteBackupOn = sec_dat(16)
                                                sBrandingTitle = sec_dat(17)
                                            Catch ex As Exception

                                            End Try
                                            Return True
                                        End If
                                    End If

                                    MaxUnits = sec_dat(3)
                                    sLicensedTo = sec_dat(10)
                                    Try
                                        'Set GL Properties
                                        MinGLUnits = CInt(sec_dat(13))
                                        GLModuleOn = sec_dat(14)
                                        OffsiteBackupOn = sec_dat(16)
                                        sBrandingTitle = sec_dat(17)
                                    Catch ex As Exception

                                    End Try
                                    Return True
                                Else
                                    ' Field 11 is converted to a date and compared with now. A
                                    ' date before now sends the license to ResetSerialNumber. A
                                    ' field that cannot convert reaches the outer handler, which
                                    ' ends the process.
                                    If DateTime.Compare(sec_dat(11), Now) < 0 Then
                                        If Not ResetSerialNumber() Then
                                            MsgBox("This license has expired! Please contact sales or customer service for renewal at http://www.support.example!", MsgBoxStyle.Critical, Application.ProductName)
                                            Application.Exit()
                                        End If

                                    Else
                                        ' Yes registers this machine as an extra seat and the loop
                                        ' checks again. No ends the process.
                                        If MsgBox("This workstation is not registered for Property3. Use on multiple workstations requires an additional network seat for each workstation. " &
                                         "Would you like to automatically register this workstation now? An invoice will automatically be " &
                                         "generated for the additional workstation.", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, Application.ProductName) = MsgBoxResult.Yes Then
                                            P3Register(True)
                                        Else
                                            Application.Exit()
                                            End
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
' Target of the GoTo above. It sits just before Loop, so control goes back to the top of the loop.
start:
            Loop


        Catch errX As Exception
            ' Any unexpected error during the check ends the process.
            MsgBox("Error: " + errX.Message)
            Application.Exit()
            End

        End Try

    End Function

    '''''''''''''''''''''''''''''''''
    ' Procedure: Main
    ' Def: Starting procedure that checks
    '       for a valid co_id, serial number, and
    '       starts the log-in procedure.
    ' Last Modified: 10/31/2003 12:22:39 PM
    ' 20054209 - Added registration check for unauthorized installs.
    '''''''''''''''''''''''''''''''''

    <STAThread()>
    Public Sub Main()
        ' Each pass of the While covers one login session. A log-off returns here, which reloads
        ' the settings, checks the license again and shows the login form again.
        Try
            While True
                ' Must come first because the objects below and CheckLicense all use the
                ' ConnectionString it builds.
                Load_Co_ID()
                Dim dlib As New P3DataLib.classDataLib(ConnectionString)

                dlib.SQLConnectionString = ConnectionString

                Dim clstart As New P3Logic.clsLogicStartUp
                clstart.SetConnectionString(ConnectionString)

                Dim glLogic As New GLLogic.GLLogic
                glLogic.SetConnectionString(ConnectionString)
                ' Register the software

                Try
                    ' The backup thread starts before the license check. A failure to start it is
                    ' ignored.
                    Dim thrBackup As New System.Threading.Thread(AddressOf StartOffsiteBackupSvc)
                    thrBackup.Start()
                Catch ex As Exception

                End Try
                ' A False result ends the process before any login.
                If Not CheckLicense() Then
                    MsgBox("Invalid license registration. Please contact support at http://www.support.example!", MsgBoxStyle.Critical, Application.ProductName)
                    Application.Exit()
                    End
                End If
                Try
                    ' These threads start only after the license has passed, and a failure to
                    ' start either one is ignored.
                    Dim thrClientInfo As New System.Threading.Thread(AddressOf UpdateClientInfo)
                    thrClientInfo.Start()
                Catch ex As Exception

                End Try

                Try
                    Dim thrTranstion As New System.Threading.Thread(AddressOf ForceBITSToRun)
                    thrTranstion.Start()
                Catch ex As Exception

                End Try

                ' Runs before the unit check, so it runs even for a license that is then rejected.
                RunDBSQLPacks()
                ' A unit limit of 1 or less counts as deactivated. The serial is reset and checked
                ' once more, and if the limit is still 1 or less after that, the process ends at
                ' the next test.
                If MaxUnits <= 1 Then
                    MsgBox("This license is invalid or has been deactivated. Please contact support at http://www.support.example!", MsgBoxStyle.Critical, Application.ProductName)
                    ResetSerialNumber()
                    If Not CheckLicense() Then
                        Application.Exit()
                        End
                    End If
                End If
                If MaxUnits <= 1 Then
                    Application.Exit()
                    End
                End If
                ' myLogin is set to Nothing after a successful login, so a later session needs a
                ' new form.
                If myLogin Is Nothing Then
                    myLogin = New Login
                End If
                myLogin.ShowDialog()

                Do
                    ' The session goes on only after a successful login that set either a user or
                    ' a site. Otherwise the outer loop exits and the Finally quits.
                    If Not ((thisUser IsNot Nothing Or SiteID > 0) And myLogin.LoginSuccess) Then
                        Exit While
                    End If

                    Try
                        ' Background tasks start each time the main window is about to be shown,
                        ' including after a site change.
                        Dim thrQuickJU As New System.Threading.Thread(AddressOf BackgroundTasks)
                        thrQuickJU.Start()
                    Catch ex As Exception

                    End Try
                    myLogin.Close()

                    myLogin = Nothing

                    If myMDI Is Nothing Then
                        myMDI = New P3Mdi
                    End If
                    ' The image lists are taken from the MDI window before it opens, so forms
                    ' opened from it can use the shared lists.
                    P3ImageList = myMDI.P3Image16x16
                    P3ImageList32 = myMDI.P3Image32x32
                    myMDI.ShowDialog()
                    ' A site change replaces the MDI window, runs ChangeSites, and repeats the
                    ' inner loop to show the new window.
                    If myMDI.bChangeSiteMode Then
                        myMDI = Nothing


                        myMDI = New P3Mdi
                        ChangeSites()
                    Else
                        Exit Do
                    End If
                Loop
                ' On log-off, the window and user are cleared and the outer loop starts a new
                ' session. Any other close ends the program.
                If myMDI.bLogOff Then

                    myMDI = Nothing
                    thisUser = Nothing
                Else
                    Exit While
                End If

            End While

            Exit Sub
        Catch ex As Exception
            ErrorMessage(ex, "P3::Main", "")
        Finally
            ' Runs after both a normal exit and a reported error.
            Quit_Application()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the settings file named by the P3DataConfig key in the program's config file and
    ''' builds the SQL Server connection string from its servername, Catalog, UID and PWD items. The
    ''' PWD value is passed through CLiNXEncrypt with False before use. The same values fill the
    ''' separate server, login, password and catalog globals.
    ''' </summary>
    Public Sub Load_Co_ID()
        Dim oFileStream As appsettings
        Dim oXMLConfigParth As AppDomain
        Dim adString As String
        Dim userpwd As P3Logic.clsSecurity

        Try

            oXMLConfigParth = System.AppDomain.CurrentDomain
            ' Keeps the config file path and the AppSettings collection in globals for other code.
            CFGFile_data = oXMLConfigParth.SetupInformation.ConfigurationFile()
            mAppSet = System.Configuration.ConfigurationSettings.AppSettings
            ' The setting is read from the program's config file: under Mono, once a service proxy
            ' has been made (Main's first pass), AppSettings no longer sees it when log-off comes back here.
            oFileStream = New appsettings(System.Configuration.ConfigurationManager.OpenExeConfiguration(System.Configuration.ConfigurationUserLevel.None).AppSettings.Settings(P3_CONFIG_FILE_KEY).Value, True)


            userpwd = New P3Logic.clsSecurity

            ' For server SRV, catalog CAT and user U this gives "server=SRV;initial
            ' catalog=CAT;user id=U;password=" followed by the converted PWD value and a final
            ' ";".
            adString = "server=" & oFileStream.Item("servername").Value & ";initial catalog=" & oFileStream.Item("Catalog").Value & ";user id=" & oFileStream.Item("UID").Value & ";password=" & userpwd.CLiNXEncrypt(oFileStream.Item("PWD").Value, False) & ";"
            ConnectionString = adString
            sSQLServername = oFileStream.Item("servername").Value
            sSQLLoginID = oFileStream.Item("UID").Value
            sSQLPassword = userpwd.CLiNXEncrypt(oFileStream.Item("PWD").Value, False)
            sSQLCatalog = oFileStream.Item("Catalog").Value
            oFileStream = Nothing
            userpwd = Nothing

            Exit Sub

        Catch ex As Exception
            ' On failure, whatever ConnectionString held before is passed to the error report,
            ' which on the first pass is its initial value.
            ErrorMessage(ex, "P3GUI:basMain::Load_Co_ID", ConnectionString)

        End Try
    End Sub

End Module
