' Imports property and tenant rows from an import form into the database, creating units, tenants
' and leases while keeping within a unit capacity, and also holds helpers for unit counts, button
' icons, a full-table backup to a web service, startup configuration and screen permissions.
' LoadImportDataToDB runs the property table first and the tenant table second, because tenant
' rows look up units by code and create any that are missing. Every routine reads module-level
' state such as CoID, SiteID, ConnectionString, MaxUnits, thisUser and thisConfig. CheckConfig
' assigns ConnectionString and CoID, which the count queries and the backup then use.
Imports P3Logic
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.Configuration.ConfigurationSettings
Imports System.Drawing.Printing
Imports P3DataLib
Imports p3_gui.Proxy_Objects
Imports p3_gui.P3SystemWS2

Partial Module P3_UI_Module
#Region "Members"

#End Region

#Region "Global Variables"

#End Region

    ''' <summary>
    ''' Works through the form's two datasets, using clsBusinessLogic for code-to-ID lookups and
    ''' existence checks and the record classes for inserts. Failures on single rows are swallowed
    ''' so the loop continues, and the counters report only what succeeded.
    ''' </summary>
    Public Sub LoadImportDataToDB(ByVal myForm As frmImportData)
        'import properties to DB then import tenants
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Answering No skips the whole import, and the Finally block still restores the
            ' cursor.
            If MsgBox("Import " & myForm.dsProperties.Tables(0).Rows.Count & " properties and " & myForm.dsTenant.Tables(0).Rows.Count & " tenant leases are you sure?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, Application.ProductName) = MsgBoxResult.Yes Then
                'properties
                myForm.txtStatus.Text = "Importing properties..."
                myForm.txtStatus.Refresh()

                ' propcount counts inserted properties, propLeaseCount counts inserted tenants,
                ' and LeaseCreated counts leases that CreateLease reported as created; lopCount
                ' and TnantCount only number the rows in the status text.
                Dim lopCount As Integer = 0
                Dim propcount As Integer = 0
                Dim propLeaseCount As Integer = 0
                Dim LeaseCreated As Integer = 0
                Dim TnantCount As Integer = 0

                ' For example, 10 property rows and 5 tenant rows give 15, and the bar maximum
                ' becomes 15 plus LICENSE_CHECK_DAYS.
                Dim TotalRowsToLoopThru As Integer = myForm.dsProperties.Tables(0).Rows.Count + myForm.dsTenant.Tables(0).Rows.Count

                myForm.ProgressBar1.Maximum = TotalRowsToLoopThru + LICENSE_CHECK_DAYS
                ' The bound check keeps Value from exceeding Maximum, which would throw.
                If (myForm.ProgressBar1.Value + 1) <= myForm.ProgressBar1.Maximum Then myForm.ProgressBar1.Value += 1

                Dim lBL As New clsBusinessLogic
                Dim dr As DataRow
                For Each dr In myForm.dsProperties.Tables(0).Rows

                    ' Capacity is compared against the live Property count before each row. On
                    ' reaching it the ordering form opens and the sub returns, so rows already
                    ' inserted stay, no summary is shown and the import form stays open.
                    If GetUnitsUsed() + 1 > MaxUnits Then
                        MsgBox("Unit Capacity has been reached. Cannot add more units without upgrading the capacity! You can quickly order an Upgrade pack within the application. Click okay to launch the Ordering screen.", MsgBoxStyle.Exclamation, Application.ProductName)
                        Dim fOrder As New frmShopping
                        fOrder.MdiParent = myForm.MdiParent
                        fOrder.Show()
                        Return
                    End If

                    lopCount += 1
                    myForm.txtStatus.Text = "Importing properties...item [" & dr.Item(P3PropertyImport.PropertyCode) & "] " & lopCount & " of " & myForm.dsProperties.Tables(0).Rows.Count
                    myForm.txtStatus.Refresh()
                    Dim rentVal As Decimal
                    ' A rent cell that cannot convert to Decimal, such as DBNull or non-numeric
                    ' text, becomes 0 rather than stopping the row.
                    Try
                        rentVal = CType(dr.Item(P3PropertyImport.Rent), Decimal)
                    Catch ex As Exception
                        rentVal = 0
                    End Try

                    If GetUnitsUsed() + 1 > MaxUnits Then
                        MsgBox("Unit Capacity has been reached. Cannot add more units without upgrading the capacity! You can quickly order an Upgrade pack within the application. Click okay to launch the Ordering screen.", MsgBoxStyle.Exclamation, Application.ProductName)
                        Dim fOrder As New frmShopping
                        fOrder.MdiParent = myForm.MdiParent
                        fOrder.Show()
                        Return
                    End If

                    ' Only unit codes not yet present for this site and company are inserted;
                    ' existing codes are passed over without being counted.
                    If lBL.UnitCodeDoesNotExist(dr.Item(P3PropertyImport.PropertyCode), SiteID, CoID) Then
                        'insert
                        Try
                            ' A failure anywhere in this block skips the insert and the count for
                            ' this row only.
                            Dim itemProperty As New clsproperty
                            Try
                                itemProperty.rent = rentVal
                            Catch ex As Exception
                            End Try
                            itemProperty.property_code = dr.Item(P3PropertyImport.PropertyCode)
                            itemProperty.unit_code = dr.Item(P3PropertyImport.UnitCode)

                            ' Bedrooms and bathrooms are optional: a bad value leaves the field
                            ' unset and the row still imports.
                            Try
                                itemProperty.bedrooms = CType(dr.Item(P3PropertyImport.Bedrooms), Decimal)
                            Catch ex As Exception
                            End Try
                            Try
                                itemProperty.bathrooms = CType(dr.Item(P3PropertyImport.Bathrooms), Decimal)
                            Catch ex As Exception
                            End Try

                            ' Square footage and the address fields have no Try of their own, so a
                            ' value that fails to convert abandons this row's insert.
                            itemProperty.square_footage = CType(dr.Item(P3PropertyImport.SquareFeet), Decimal)
                            itemProperty.address = CType(dr.Item(P3PropertyImport.Address), String)
                            itemProperty.city = CType(dr.Item(P3PropertyImport.City), String)
                            itemProperty.state = CType(dr.Item(P3PropertyImport.State), String)
                            itemProperty.zip = CType(dr.Item(P3PropertyImport.Zip), String)

                            ' Imported properties always start as vacant single rentals; the
                            ' matching status and type IDs are then resolved from those codes.
                            itemProperty.property_status_code = P3PropertyStatus.statusVacant
                            itemProperty.property_type_code = P3PropertyType.SingleRental

                            itemProperty.property_status_id = lBL.GetPropertyStatusIDByCode(itemProperty.property_status_code, SiteID, CoID)
                            itemProperty.property_type_id = lBL.GetPropertyTypeIDByCode(itemProperty.property_type_code, SiteID, CoID)
                            itemProperty.grace_days = thisConfig.grace_period

                            itemProperty.InsertRecord(CoID, SiteID, thisUser.user_id)

                            propcount += 1
                        Catch ex As Exception
                        End Try
                    End If

                    ' Using < rather than <= stops the bar one step short of Maximum; with a
                    ' maximum of 20 it stops at 19.
                    If myForm.ProgressBar1.Value + 1 < myForm.ProgressBar1.Maximum Then myForm.ProgressBar1.Value += 1
                Next

                'tenants (on leases)
                For Each dr In myForm.dsTenant.Tables(0).Rows
                    TnantCount += 1
                    myForm.txtStatus.Text = "Importing tenants...item [" & dr.Item(P3TenantImport.FirstName) & " " & dr.Item(P3TenantImport.LastName) & "] " & TnantCount & " of " & myForm.dsTenant.Tables(0).Rows.Count
                    myForm.txtStatus.Refresh()

                    ' Balance forward, rent and deposit each default to 0 when their cell cannot
                    ' convert.
                    Dim balanceForwardVal As Decimal
                    Try
                        balanceForwardVal = CType(dr.Item(P3TenantImport.BalanceForward), Decimal)
                    Catch ex As Exception
                        balanceForwardVal = 0
                    End Try

                    Dim rentVal As Decimal
                    Try
                        rentVal = CType(dr.Item(P3TenantImport.Rent), Decimal)
                    Catch ex As Exception
                        rentVal = 0
                    End Try

                    Dim depositVal As Decimal
                    Try
                        depositVal = CType(dr.Item(P3TenantImport.SecurityDepositPaid), Decimal)
                    Catch ex As Exception
                        depositVal = 0
                    End Try


                    Try
                        Dim tmpT As New clstenant
                        Dim tmpProp As New clsproperty
                        ' A unit code not found creates a new on-lease single-rental unit holding
                        ' only rent, code and grace days; its address fields are left unset.
                        If lBL.UnitCodeDoesNotExist(CStr(dr.Item(P3TenantImport.UnitCode)), SiteID, CoID) Then
                            Try
                                ' The capacity check applies only when a new unit must be created;
                                ' an existing unit adds nothing to the count.
                                If GetUnitsUsed() + 1 > MaxUnits Then
                                    MsgBox("Unit Capacity has been reached. Cannot add more units without upgrading the capacity! You can quickly order an Upgrade pack within the application. Click okay to launch the Ordering screen.", MsgBoxStyle.Exclamation, Application.ProductName)
                                    Dim fOrder As New frmShopping
                                    fOrder.MdiParent = myForm.MdiParent
                                    fOrder.Show()
                                    Return
                                End If

                                Try
                                    tmpProp.rent = rentVal
                                Catch ex As Exception
                                End Try

                                tmpProp.property_status_code = P3PropertyStatus.statusOnLease
                                tmpProp.property_type_code = P3PropertyType.SingleRental
                                tmpProp.property_status_code = P3PropertyStatus.statusOnLease
                                tmpProp.property_status_id = lBL.GetPropertyStatusIDByCode(tmpProp.property_status_code, SiteID, CoID)
                                tmpProp.property_type_id = lBL.GetPropertyTypeIDByCode(tmpProp.property_type_code, SiteID, CoID)
                                ' Appending "" turns a DBNull cell into an empty string instead of
                                ' throwing.
                                tmpProp.property_code = dr.Item(P3TenantImport.UnitCode) & ""
                                tmpProp.unit_code = dr.Item(P3TenantImport.UnitCode) & ""
                                tmpProp.grace_days = thisConfig.grace_period
                                tmpProp.InsertRecord(CoID, SiteID, thisUser.user_id)
                            Catch ex As Exception
                            End Try
                        Else ' Exists
                            ' For an existing unit the ID is found by code, the full record
                            ' loaded, and only the status and grace days changed before saving.
                            tmpProp.property_id = lBL.GetPropertyIDByPropertyCode(CStr(dr.Item(P3TenantImport.UnitCode)), SiteID, CoID)
                            tmpProp.GetRecord(CoID, SiteID, thisUser.user_id)
                            tmpProp.property_status_code = P3PropertyStatus.statusOnLease
                            tmpProp.property_status_id = lBL.GetPropertyStatusIDByCode(tmpProp.property_status_code, SiteID, CoID)
                            tmpProp.grace_days = thisConfig.grace_period
                            tmpProp.UpdateRecord(CoID, SiteID, thisUser.user_id)
                        End If

                        Try
                            ' Appending "" to each cell lets missing names, phone, SSN or birth
                            ' date import as empty strings.
                            tmpT.first_name = (dr.Item(P3TenantImport.FirstName) & "")
                            tmpT.last_name = (dr.Item(P3TenantImport.LastName) & "")
                            tmpT.mi = (dr.Item(P3TenantImport.MI) & "")
                            tmpT.phone = dr.Item(P3TenantImport.Phone) & ""
                            tmpT.ssn = dr.Item(P3TenantImport.SocialSecurity) & ""
                            tmpT.tenant_type_code = P3TenantType.Residential
                            tmpT.tenant_type_id = lBL.GetTenantTypeIDByCode(tmpT.tenant_type_code, SiteID, CoID)
                            tmpT.tenant_status_code = P3TenantStatus.statusOnLease
                            tmpT.tenant_status_id = lBL.GetTenantStatusIDByCode(tmpT.tenant_status_code, SiteID, CoID)
                            tmpT.dob = (dr.Item(P3TenantImport.DateOfBirth) & "")
                            tmpT.grace_period = thisConfig.grace_period
                            ' The tenant's address is copied from the unit record, so tenants on
                            ' newly created units get the unit's unset address fields.
                            tmpT.address = tmpProp.address
                            tmpT.city = tmpProp.city
                            tmpT.state = tmpProp.state
                            tmpT.zip = tmpProp.zip

                            tmpT.InsertRecord(CoID, SiteID, thisUser.user_id)
                            ' propLeaseCount rises once the tenant insert returns, whether or not
                            ' the lease that follows is created.
                            propLeaseCount += 1

                            ' A move-in or move-out cell that cannot convert to Date throws here;
                            ' the catch below then leaves the tenant inserted with no lease and no
                            ' lease count.
                            If lBL.CreateLease(CoID, SiteID, tmpT.tenant_id, tmpProp.property_id, "", rentVal, 0, depositVal, balanceForwardVal, CType(dr.Item(P3TenantImport.Move_in), Date), CType(dr.Item(P3TenantImport.Move_out), Date), thisUser.user_id, 0, "") Then
                                LeaseCreated += 1
                            End If
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try

                    If myForm.ProgressBar1.Value + 1 < myForm.ProgressBar1.Maximum Then myForm.ProgressBar1.Value += 1
                Next

                ' The summary reports the counters, so rows skipped or failed silently show up
                ' only as a gap against the row totals.
                myForm.txtStatus.Text = "Import complete...successfully inserted " & propcount & " properties, and " & propLeaseCount & " tenants, and " & LeaseCreated & " leases...!"
                MsgBox("Import complete...successfully inserted " & propcount & " properties, and " & propLeaseCount & " tenants, and " & LeaseCreated & " leases...!", MsgBoxStyle.Information, Application.ProductName)

                Try
                    'reload the tree!
                    Dim fmain As P3Mdi = CType(myForm.MdiParent, P3Mdi)
                    ' Refreshes the main window's tree so the new units and tenants appear; a
                    ' parent that is not a P3Mdi only skips the refresh.
                    fmain.ReloadWholeTree()
                Catch ex As Exception
                End Try

                myForm.Close()
            End If
        Catch ex As Exception
            ' Failures outside the per-row blocks, such as in the confirmation or the dataset
            ' access, are reported here and end the import.
            ErrorMessage(ex, "LoadImportDataToDB", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Builds the capacity label from the same count query that GetUnitsUsed runs. An exception is
    ''' swallowed and the function then returns Nothing.
    ''' </summary>
    Public Function UnitsUsedText()
        Try
            ' Quotes in CoID are doubled so the value stays inside the SQL string literal; rows
            ' with status code 103 are left out of the count.
            Dim sSql As String = "SELECT Count(*) AS Total FROM Property WHERE property_status_code not in (103) and co_id = '" & Replace(CoID, "'", "''") & "'"
            Dim cData As New classDataLib(ConnectionString)
            Dim dt As DataTable = cData.GetDataTable(sSql)
            If dt.Rows.Count < 1 Then
                Return MaxUnits & " licensed Units (0) used."
            End If
            ' Count(*) returns a row, so these guards only cover an empty or null result from the
            ' data layer.
            If IsDBNull(dt.Rows(0).Item(0)) Then
                Return "Unit Capacity: " & MaxUnits & " Used (0) used."
            End If

            Return "Unit Capacity: " & MaxUnits & " Used: " & dt.Rows(0).Item(0)
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Returns the number of Property rows for the company, excluding status code 103, as an
    ''' untyped Object; an empty or null result gives 0. The import compares it against MaxUnits
    ''' before adding each unit.
    ''' </summary>
    Public Function GetUnitsUsed()
        Try
            Dim sSql As String = "SELECT Count(*) AS Total FROM Property WHERE property_status_code not in (103) and co_id = '" & Replace(CoID, "'", "''") & "'"
            Dim cData As New classDataLib(ConnectionString)
            Dim dt As DataTable = cData.GetDataTable(sSql)
            If dt.Rows.Count < 1 Then
                Return 0
            End If

            If IsDBNull(dt.Rows(0).Item(0)) Then
                Return 0
            End If
            Return dt.Rows(0).Item(0)
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Puts the icon from the shared P3ImageList at the index given by the P3Icons value on the
    ''' button, with image left and text right so the two sit side by side.
    ''' </summary>
    Public Sub SetButtonIcon(ByVal ctlButton As System.Windows.Forms.Button, ByVal iIcon As P3Icons)
        Try
            With ctlButton
                .ImageList = P3ImageList
                .ImageIndex = iIcon
                .TextAlign = ContentAlignment.MiddleRight
                .ImageAlign = ContentAlignment.MiddleLeft
            End With
        Catch ex As Exception
            ErrorMessage(ex, "SetButtonIcon", "")
        End Try
    End Sub


    ''' <summary>
    ''' Copies every user table into one DataSet and sends it to the web service. Errors are
    ''' swallowed, and the function always returns Nothing.
    ''' </summary>
    Public Function DoOffsiteBackup()
        'grab all the data and send it to the service
        Try
            Dim cD As New classDataLib(ConnectionString)
            cD.SQLConnectionString = ConnectionString

            ' sysobjects rows with type 'u' are the database's user tables; when there are none,
            ' nothing is sent.
            Dim strTest As String = "SELECT name from sysobjects where type ='u' "
            Dim dt As DataTable = cD.GetDataTable(strTest)

            If dt.Rows.Count < 1 Then Exit Function

            Dim dSet As New DataSet
            ' The dataset name joins the company ID with the current date and time, so each backup
            ' gets its own label.
            dSet.DataSetName = CoID & "_" & Now


            Dim dRow As DataRow
            For Each dRow In dt.Rows
                strTest = "SELECT * FROM " & dRow("name")
                ' Each table loads into a DataTable named after the source table, so the receiver
                ' can match tables by name.
                cD.FillDataset(strTest, dSet, dRow("name"))
            Next

            Dim webService As New p3_gui.P3SystemWS2.P3System
            webService.ReceiveBackupDataset(CoID, dSet)

            ' The dataset is freed only after the web service call returns; an exception before
            ' this point leaves disposal to the garbage collector.
            dSet.Dispose()
            dSet = Nothing
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Builds ConnectionString from the settings file, reads the first m_company row and checks its
    ''' serial number against the company ID. It returns True only when every step succeeds, and any
    ''' exception gives False.
    ''' </summary>
    Public Function CheckConfig() As Boolean
        Try
            Dim cd As AppDomain
            cd = AppDomain.CurrentDomain
            CFGFile_data = cd.SetupInformation.ConfigurationFile

            mAppSet = System.Configuration.ConfigurationSettings.AppSettings

            ' The settings file used is the one named under P3_CONFIG_FILE_KEY in the
            ' application's own app settings.
            Dim appToUse As New appsettings(mAppSet.Item(P3_CONFIG_FILE_KEY), True)

            Dim s As New clsSecurity
            ' The stored password is passed through CLiNXEncrypt with False before it goes into
            ' the connection string.
            ConnectionString = "server=" & appToUse.Item("servername").Value & ";initial catalog=" & appToUse.Item("Catalog").Value & ";user id=" & appToUse.Item("UID").Value & ";password=" & s.CLiNXEncrypt(appToUse.Item("PWD").Value, False) & ";"
            appToUse = Nothing
            s = Nothing

            Dim clsD As New classDataLib(ConnectionString)
            clsD.SQLConnectionString = ConnectionString
            Dim strSQL As String
            strSQL = "SELECT serial_number,co_id FROM m_company "
            Dim dt As DataTable
            dt = clsD.GetDataTable(strSQL)

            ' A missing company row, or a serial number that is null or blank, fails the check
            ' before CoID is set.
            If dt.Rows.Count < 1 Then Return False
            If IsDBNull(dt.Rows(0).Item(0)) Then Return False
            If Len(Trim(dt.Rows(0).Item(0))) < 1 Then Return False

            ' CoID is assigned before the serial check, so it holds this row's value even when the
            ' function goes on to return False.
            CoID = dt.Rows(0).Item("co_id")

            Dim s1 As New clsSecurity
            Dim a As String
            Try
                a = s1.CLiNXEncrypt(dt.Rows(0).Item("serial_number"), False)
            Catch ex As Exception
                Return False
            End Try
            Dim co() As String
            ' The processed serial is split on the separator, and its first piece must equal the
            ' company ID.
            co = Split(a, "??")

            ' Because Not binds to the comparison alone, this returns False when the first piece
            ' differs from CoID or when CoID is blank.
            If Not co(0) = CoID Or CoID.Trim.Length < 1 Then Return False
            Return True


        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Decides whether the current user may open the screen named by sEntity, showing a message on
    ''' refusal. "Accounting" has its own rules, and every other entity is treated as a job screen.
    ''' An exception denies access.
    ''' </summary>
    Public Function GoodPermission(ByVal myForm As Form, ByVal sEntity As String) As Boolean
        Try
            If sEntity = "Accounting" Then
                ' Only Admin users may open accounting.
                If Not thisUser.GetUserType() = clsco_user.P3UserType.Admin Then
                    MsgBox("You do not have enough permissions to perform this operation!", MsgBoxStyle.Critical, Application.ProductName)
                    Return False
                End If

                ' Accounting is refused only when the licence is below MinGLUnits and the module
                ' flag is off; with MaxUnits 50, MinGLUnits 100 and GLModuleOn False access is
                ' refused, while MaxUnits 150 allows it without the flag.
                If MaxUnits < MinGLUnits And Not GLModuleOn Then
                    MsgBox("Your system does not have the General Ledger Module enabled! Please contact Sales to purchase the add-on module for General Ledger.", MsgBoxStyle.Critical, Application.ProductName)
                    Return False
                End If

            Else ' job and job des

                ' Limited and No Access users are refused every job screen.
                If thisUser.GetUserType() = clsco_user.P3UserType.LimitedUser Or thisUser.GetUserType = clsco_user.P3UserType.NoAccess Then
                    MsgBox("You do not have enough permissions to perform this operation!", MsgBoxStyle.Critical, Application.ProductName)
                    Return False
                End If

                ' Technician users are allowed only "job" and "job_activity".
                If thisUser.GetUserType() = clsco_user.P3UserType.Technician And (sEntity <> "job" And sEntity <> "job_activity") Then
                    MsgBox("You do not have enough permissions to perform this operation!", MsgBoxStyle.Critical, Application.ProductName)
                    Return False
                End If

            End If

            ' Any user type not refused above, for example Admin on any job screen, is allowed.
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

End Module
