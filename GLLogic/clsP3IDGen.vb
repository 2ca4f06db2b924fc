' Generates the next text ID for a row of a given table within one company. SetEntityID gets the
' table's two-letter prefix from EntityPrefix, reads the largest number already used in that
' company's IDs through classDataLib, and adds one. Results below 20001 are raised to 20001. With
' a positive site_id the ID is the prefix, the site number, 'S' and the number; otherwise it is
' the prefix and the number. The site table itself is handled separately and gets a plain counter
' with no prefix.
Imports P3DataLib

Public Class clsP3IDGen
    ' 20000 is the default starting point
    Private Const MinClientID As Integer = 20000

    ''' <summary>
    ''' Returns the next ID for table sEntity, whose ID column is sIDField, within company co_id.
    ''' Any failure reaches the caller wrapped in an exception that names this method.
    ''' </summary>
    Public Function SetEntityID(ByVal co_id As String, _
      ByVal site_id As Long, ByVal sEntity As String, _
      ByVal sIDField As String) As String
        Dim dt As DataTable
        Dim sPrefix As String
        Dim sql As String
        Dim nID As Integer
        Dim sReturn As String
        Dim oData As New classDataLib(ConnectionString)

        Try

            ' Every prefix EntityPrefix returns is two characters long, and the query for IDs
            ' without a site relies on this when it cuts two characters off the front.
            sPrefix = EntityPrefix(sEntity).Trim
            Try
                ' this is for quick new sites - for everything else use the site method
                If sEntity = "site" Then
                    sql = "SELECT ISNULL(max(site_id), 0) + 1 FROM " & sEntity & _
                      " WHERE co_id = '" & Replace(co_id, "'", "''") & "' "
                    dt = oData.GetDataTable(sql)
                    ' When the company has no sites, max is NULL and ISNULL makes the first site
                    ' number 1.
                    nID = dt.Rows(0).Item(0)
                    ' The site number is returned here as a plain count. The inner Finally still
                    ' runs, but it only changes nID, so a value such as 3 is returned as "3" and
                    ' is not raised to 20001.
                    sReturn = nID
                    Return sReturn
                Else

                    ' Sited IDs are numbered per site after a head made of prefix, site number and
                    ' 'S'. Without a site, only IDs whose text after the two-letter prefix is all
                    ' digits are counted: the CASE gives NULL for any other ID, and max ignores
                    ' NULL. So 'TN20010' yields 20011, while 'TN5S20007' is skipped.
                    If site_id > 0 Then

                        ' Example: prefix TN and site 5 give the head 'TN5S', of length 4, so an
                        ' existing 'TN5S20007' leaves 20007 and Total is 20008. A tail that is not
                        ' numeric makes the conversion raise an error, which reaches the caller
                        ' wrapped by the outer Catch.
                        sql = "SELECT max(convert(int,right(" & sIDField & ",(len(" & sIDField & ") - " & Len(sPrefix & site_id & "S") & ")))) + 1 AS Total FROM " & sEntity & _
                              " WHERE co_id = '" & Replace(co_id, "'", "''") & "' AND Left(" & sIDField & "," & Len(sPrefix & site_id & "S") & ") = '" & sPrefix & site_id & "S" & "'"
                    Else
                        'MSS-318 - Remove 'S' as will reindex tenants in sites after update
                        sql = "SELECT max(CASE WHEN right(" & sIDField & ",(len(" & sIDField & ") - 2)) NOT LIKE '%[^0-9]%' THEN convert(int,right(" & sIDField & ",(len(" & sIDField & ") - 2))) END) + 1 AS Total FROM " & sEntity & _
                            " WHERE co_id = '" & Replace(co_id, "'", "''") & "' AND Left(" & sIDField & ",2) = '" & sPrefix & "'"
                    End If

                End If

                ' Limits the sited query to rows of this site as well as to IDs with the matching
                ' head.
                If site_id > 0 Then
                    sql = sql & " AND site_id = " & site_id & " "
                End If

                dt = oData.GetDataTable(sql)

                If Not IsDBNull(dt.Rows(0).Item("Total")) Then nID = dt.Rows(0).Item("Total")
                ' Exit Try leaves the block but still runs the Finally, so the floor is applied
                ' before the ID is formatted.
                Exit Try

            Catch ex As Exception
                ' Rethrows the error unchanged so the outer Catch does the wrapping; the Finally
                ' runs first.
                Throw

            Finally

                ' The Finally runs after success, after a query error (which is rethrown), and after
                ' an empty or NULL max. For an empty or NULL max nID is still 0, so the sequence
                ' restarts at 20001. Any computed value up to 20000 is lifted to 20001 too.
                If nID < MinClientID Then
                    nID = MinClientID + 1
                End If

            End Try


            If site_id > 0 Then
                ' Example: prefix TN, site 5 and nID 20008 give 'TN5S20008'. UCase applies to the
                ' whole string.
                sReturn = UCase(sPrefix & CStr(site_id) & "S" & Trim(CStr(nID) & ""))
            Else
                sReturn = UCase(sPrefix & Trim(CStr(nID) & ""))
            End If

        Catch ex As Exception
            ' The message carries the full text of the inner exception, and that exception is also
            ' kept as InnerException.
            Throw New Exception("clsP3IDGen::SetEntityID::Error occured." & ex.ToString, ex)
        Finally
            ' Clears the table reference on every path, including the early return for sites.
            dt = Nothing
        End Try
        Return sReturn

    End Function

    ''' <summary>
    ''' Maps a table name to the two-letter prefix used in its IDs. Any name that is not listed gets
    ''' 'UU'.
    ''' </summary>
    Private Function EntityPrefix(ByVal sEntity As String) As String


        Try

            Select Case sEntity
                Case "property_appliance"
                    Return "PA"

                Case "appliance_type"
                    Return "AE"

                Case "job_activity"
                    Return "JA"

                Case "site"
                    Return "ST"

                Case "job_status"
                    Return "JS"

                Case "job"
                    Return "JB"

                Case "account"
                    Return "AC"

                Case "address_history"
                    Return "AH"

                Case "address_type"
                    Return "AT"

                Case "amenity"
                    Return "AM"

                Case "appliance"
                    Return "AP"

                Case "bank_account"
                    Return "BA"

                Case "brand"
                    Return "BR"

                Case "co_user"
                    Return "US"

                Case "color"
                    Return "CL"

                Case "job_type"
                    Return "JT"

                Case "lease"
                    Return "LS"

                Case "lease_parking"
                    Return "LP"

                ' Shares 'LS' with lease. The two sequences stay separate because SetEntityID
                ' reads only the table it is given.
                Case "lease_status"
                    Return "LS"

                Case "lease_tenant"
                    Return "LT"

                Case "lease_type"
                    Return "LY"

                Case "line_item"
                    Return "LI"

                Case "trans"
                    Return "TX"

                Case "m_company"
                    Return "CM"

                Case "notes"
                    Return "NT"

                Case "occupant"
                    Return "OC"

                Case "owner"
                    Return "ON"

                Case "owner_type"
                    Return "OT"

                Case "p_manager"
                    Return "PM"

                Case "parking_garage"
                    Return "PG"

                Case "payment_type"
                    Return "PE"

                Case "trans_type"
                    Return "TT"

                Case "priority_type"
                    Return "PY"

                Case "property"
                    Return "PR"

                ' Shares 'PM' with p_manager; the numbering is still kept per table.
                Case "property_amenity"
                    Return "PM"

                Case "property_owner"
                    Return "PO"

                Case "property_status"
                    Return "PS"

                Case "property_type"
                    Return "PT"

                Case "reason_type"
                    Return "RT"

                Case "recurring_charge"
                    Return "RC"

                Case "referral_type"
                    Return "RY"

                Case "relationship"
                    Return "RL"

                Case "site_permission"
                    Return "SP"

                Case "subsidy"
                    Return "SB"

                Case "technician"
                    Return "TC"

                Case "tenant"
                    Return "TN"

                Case "tenant_activity"
                    Return "TA"

                Case "tenant_activity_type"
                    Return "VT"

                Case "tenant_status"
                    Return "TS"

                Case "tenant_type"
                    Return "TY"

                Case "termination_type"
                    Return "TM"

                Case "trans_status"
                    Return "TU"

                Case "unit_type"
                    Return "UT"

                Case "vendor"
                    Return "VN"

                Case "vendor_type"
                    Return "VO"

                Case "journal"
                    Return "JN"

                Case "gl_trx"
                    Return "GL"

                Case "register"
                    Return "CK"

                ' Shares 'PY' with priority_type; the numbering is still kept per table.
                Case "payable"
                    Return "PY"

                Case "payable_line"
                    Return "PL"

                ' Tables that are not listed still get IDs, under the 'UU' prefix.
                Case Else
                    Return "UU"


            End Select

        Catch ex As Exception

        End Try

    End Function

End Class
