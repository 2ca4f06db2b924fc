Imports P3DataLib

Public Class clsbank_account
    Private m_bank_account_id As String = ""
    Private m_co_id As String = ""
    Private m_account_type As String = ""
    Private m_account_name As String = ""
    Private m_bank_name As String = ""
    Private m_routing_number As String = ""
    Private m_account_number As String = ""
    Private m_account_code As Long = 0
    Private m_check_type As Long = 0
    Private m_address As String = ""
    Private m_city As String = ""
    Private m_state As String = ""
    Private m_zip As String = ""
    Private m_phone As String = ""
    Private m_fax As String = ""
    Private m_last_check_num As Long = 0
    Private m_beg_balance As Decimal = 0
    Private m_balance_date As String = ""
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""
    Public InDatabase As Boolean = False
    Private snapshot_time As String
    Public Event bank_account_id_Changed As EventHandler
    Public Event account_type_Changed As EventHandler
    Public Event balance_date_Changed As EventHandler
    Public Event lastupdated_Changed As EventHandler
    Public Event lastuser_id_Changed As EventHandler
    Public Event beg_balance_Changed As EventHandler
    Public Event address_Changed As EventHandler
    Public Event last_check_num_Changed As EventHandler
    Public Event check_type_Changed As EventHandler
    Public Event city_Changed As EventHandler
    Public Event account_number_Changed As EventHandler
    Public Event routing_number_Changed As EventHandler
    Public Event state_Changed As EventHandler
    Public Event zip_Changed As EventHandler
    Public Event phone_Changed As EventHandler
    Public Event bank_name_Changed As EventHandler
    Public Event account_code_Changed As EventHandler
    Public Event fax_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event account_name_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event co_id_Changed As EventHandler

    ' --------------------------------------------------------------------------------------------------
    Public Property bank_account_id() As String
        Get
            Return m_bank_account_id
        End Get
        Set(ByVal Value As String)
            m_bank_account_id = Value
            RaiseEvent bank_account_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property co_id() As String
        Get
            Return m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property account_type() As String
        Get
            Return m_account_type
        End Get
        Set(ByVal Value As String)
            m_account_type = Value
            RaiseEvent account_type_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property account_name() As String
        Get
            Return m_account_name
        End Get
        Set(ByVal Value As String)
            m_account_name = Value
            RaiseEvent account_name_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property bank_name() As String
        Get
            Return m_bank_name
        End Get
        Set(ByVal Value As String)
            m_bank_name = Value
            RaiseEvent bank_name_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property routing_number() As String
        Get
            Return m_routing_number
        End Get
        Set(ByVal Value As String)
            m_routing_number = Value
            RaiseEvent routing_number_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property account_number() As String
        Get
            Return m_account_number
        End Get
        Set(ByVal Value As String)
            m_account_number = Value
            RaiseEvent account_number_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property account_code() As Long
        Get
            Return m_account_code
        End Get
        Set(ByVal Value As Long)
            m_account_code = Value
            RaiseEvent account_code_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property check_type() As Long
        Get
            Return m_check_type
        End Get
        Set(ByVal Value As Long)
            m_check_type = Value
            RaiseEvent check_type_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property address() As String
        Get
            Return m_address
        End Get
        Set(ByVal Value As String)
            m_address = Value
            RaiseEvent address_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property city() As String
        Get
            Return m_city
        End Get
        Set(ByVal Value As String)
            m_city = Value
            RaiseEvent city_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property state() As String
        Get
            Return m_state
        End Get
        Set(ByVal Value As String)
            m_state = Value
            RaiseEvent state_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property zip() As String
        Get
            Return m_zip
        End Get
        Set(ByVal Value As String)
            m_zip = Value
            RaiseEvent zip_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property phone() As String
        Get
            Return m_phone
        End Get
        Set(ByVal Value As String)
            m_phone = Value
            RaiseEvent phone_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property fax() As String
        Get
            Return m_fax
        End Get
        Set(ByVal Value As String)
            m_fax = Value
            RaiseEvent fax_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property last_check_num() As Long
        Get
            Return m_last_check_num
        End Get
        Set(ByVal Value As Long)
            m_last_check_num = Value
            RaiseEvent last_check_num_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property beg_balance() As Decimal
        Get
            Return m_beg_balance
        End Get
        Set(ByVal Value As Decimal)
            m_beg_balance = Value
            RaiseEvent beg_balance_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property balance_date() As String
        Get
            Return m_balance_date
        End Get
        Set(ByVal Value As String)
            m_balance_date = Value
            RaiseEvent balance_date_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property creationdate() As String
        Get
            Return m_creationdate
        End Get
        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property enteredby() As String
        Get
            Return m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property lastupdated() As String
        Get
            Return m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property lastuser_id() As String
        Get
            Return m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    ' --------------------------------------------------------------------------------------------------
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        ' Purpose : Trim input string, replace apostrophes and truncate if iLen > 0
        ' Inputs  : Input string and maximum length parameter (0 = None)
        ' Outputs : Properly formatted SQL field value string
        If iLen > 0 Then
            FixSQL = Replace(Microsoft.VisualBasic.Left(Trim(strIn), iLen), "'", "''")
        Else
            FixSQL = Trim(Replace(strIn, "'", "''"))
        End If
    End Function
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        ' Purpose : Trim input string,replace apostrophes, enclose it in single quote 
        '           marks and truncate if iLen > 0
        ' Inputs  : Input string and maximum length parameter (0 = None)
        ' Outputs : Properly formatted SQL field value string
        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function
    Public Sub InsertRecord(ByVal co_id As String, ByVal user_id As String)
        ' ----------------------------------------------------
        ' Purpose:  Inserts a record into the bank_account table
        '           of the live database by building and execut-
        '           ing a SQL Insert statement
        ' Inputs:   company id, and user id    
        ' Outputs:  Raises an error exception of any problems
        ' ----------------------------------------------------

        ' Create instance of a generic ADO Data Access class
        Dim r_data_lib As classDataLib = New classDataLib(ConnectionString)

        Try
            ' Check for domain values before attempting to write record 
            If Len(co_id) < 1 Then
                Dim er_type As New Exception
                Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", er_type)
            End If

            ' Create a new primary key value if it isn't already filled
            If Len(Me.bank_account_id) < 1 Then
                Dim bank_accountID As New clsP3IDGen
                Me.bank_account_id = bank_accountID.SetEntityID(co_id, 0, "bank_account", "bank_account_id")
            End If

            ' Record who entered the record
            m_enteredby = user_id

            ' CREATE A SQL INSERT STATEMENT TO INSERT THE RECORD
            Dim strSQL As String
            strSQL = "    INSERT INTO bank_account ("
            strSQL = strSQL & "bank_account_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "account_type,"
            strSQL = strSQL & "account_name,"
            strSQL = strSQL & "bank_name,"
            strSQL = strSQL & "routing_number,"
            strSQL = strSQL & "account_number,"
            strSQL = strSQL & "account_code,"
            strSQL = strSQL & "check_type,"
            strSQL = strSQL & "address,"
            strSQL = strSQL & "city,"
            strSQL = strSQL & "state,"
            strSQL = strSQL & "zip,"
            strSQL = strSQL & "phone,"
            strSQL = strSQL & "fax,"
            strSQL = strSQL & "last_check_num,"
            strSQL = strSQL & "beg_balance,"
            strSQL = strSQL & "balance_date,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "enteredby,"
            strSQL = strSQL & "lastupdated,"
            strSQL = strSQL & "lastuser_id) "
            strSQL = strSQL & " SELECT "
            strSQL = strSQL & "'" & FixSQL(Me.bank_account_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
            strSQL = strSQL & "'" & FixSQL(Me.account_type, 1) & "',"
            strSQL = strSQL & "'" & FixSQL(Me.account_name, 35) & "',"
            strSQL = strSQL & "'" & FixSQL(Me.bank_name, 35) & "',"
            strSQL = strSQL & "'" & FixSQL(Me.routing_number, 50) & "',"
            strSQL = strSQL & "'" & FixSQL(Me.account_number, 50) & "',"
            strSQL = strSQL & "" & Me.account_code & ","
            strSQL = strSQL & "" & Me.check_type & ","
            strSQL = strSQL & "'" & FixSQL(Me.address, 35) & "',"
            strSQL = strSQL & "'" & FixSQL(Me.city, 25) & "',"
            strSQL = strSQL & "'" & FixSQL(Me.state, 2) & "',"
            strSQL = strSQL & "'" & FixSQL(Me.zip, 11) & "',"
            strSQL = strSQL & "'" & FixSQL(Me.phone, 25) & "',"
            strSQL = strSQL & "'" & FixSQL(Me.fax, 25) & "',"
            strSQL = strSQL & "" & Me.last_check_num & ","
            strSQL = strSQL & "" & Me.beg_balance.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "'" & FixSQL(Me.balance_date, -1) & "',"
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(Me.enteredby, 15) & "',"
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"

            ' Execute SQL Statement
            r_data_lib.ExecuteSQL(strSQL)
        Catch ex As Exception
            ' Return control to the calling sub/function/object with an error message
            Throw New Exception("classbank_account::InsertRecord::Error occured." & ex.ToString, ex)
        End Try
    End Sub
    Public Sub UpdateRecord(ByVal co_id As String, ByVal user_id As String)
        ' ----------------------------------------------------
        ' Purpose:  Updates the current record into the main 
        '           table of the live database
        ' Inputs:   company id, user id    
        ' Outputs:  Raises an error exception of any problems
        ' ----------------------------------------------------

        ' Create instance of a generic ADO Data Access class
        Dim r_data_lib As classDataLib = New classDataLib(ConnectionString)

        Try
            ' Check for domain values before attempting to write record 
            If Len(co_id) < 1 Then
                Dim er_type As New Exception
                Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", er_type)
            End If

            ' First make sure that the record has not been updated since we read it
            Dim strSQL As String

            strSQL = "SELECT lastupdated, lastuser_id FROM bank_account "
            strSQL = strSQL & " WHERE bank_account_id = '" & Replace(Me.bank_account_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            Dim objDataTable As DataTable
            objDataTable = r_data_lib.GetDataTable(strSQL)

            ' found: lets see if it has changed since we read it
            If objDataTable.Rows.Count < 1 Then
                Dim er_type As New Exception
                Throw New System.Exception("Update_Record: Record not found in database! ", er_type)
            End If

            ' Now compare the updated dates - throw an error if anything is returned
            If Len(objDataTable.Rows(0)("lastupdated") & "") > 1 Then
                If CDate(objDataTable.Rows(0)("lastupdated") & "") > CDate(Me.snapshot_time) Then
                    Dim er_type As New Exception
                    Throw New System.Exception("Update_Record: This record has been changed by [" & objDataTable.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", er_type)
                End If
            End If

            ' Release returned datatable resources
            objDataTable = Nothing

            ' If this we get this far it is ok to update the record
            strSQL = "UPDATE bank_account SET "
            strSQL = strSQL & "bank_account_id = '" & FixSQL(Me.bank_account_id, 15) & "',"
            strSQL = strSQL & "account_type = '" & FixSQL(Me.account_type, 1) & "',"
            strSQL = strSQL & "account_name = '" & FixSQL(Me.account_name, 35) & "',"
            strSQL = strSQL & "bank_name = '" & FixSQL(Me.bank_name, 35) & "',"
            strSQL = strSQL & "routing_number = '" & FixSQL(Me.routing_number, 50) & "',"
            strSQL = strSQL & "account_number = '" & FixSQL(Me.account_number, 50) & "',"
            strSQL = strSQL & "account_code = " & Me.account_code & "  ,"
            strSQL = strSQL & "check_type = " & Me.check_type & "  ,"
            strSQL = strSQL & "address = '" & FixSQL(Me.address, 35) & "',"
            strSQL = strSQL & "city = '" & FixSQL(Me.city, 25) & "',"
            strSQL = strSQL & "state = '" & FixSQL(Me.state, 2) & "',"
            strSQL = strSQL & "zip = '" & FixSQL(Me.zip, 11) & "',"
            strSQL = strSQL & "phone = '" & FixSQL(Me.phone, 25) & "',"
            strSQL = strSQL & "fax = '" & FixSQL(Me.fax, 25) & "',"
            strSQL = strSQL & "last_check_num = " & Me.last_check_num & "  ,"
            strSQL = strSQL & "beg_balance = " & Me.beg_balance.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "balance_date = '" & FixSQL(Me.balance_date, -1) & "',"
            strSQL = strSQL & "enteredby = '" & FixSQL(Me.enteredby, 15) & "',"
            strSQL = strSQL & "lastupdated = GETDATE(),"
            strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            strSQL = strSQL & " WHERE bank_account_id = '" & Replace(Me.bank_account_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            ' Execute SQL Statement
            r_data_lib.ExecuteSQL(strSQL)

            ' Set flag to show this record has been updated in the database
            Me.InDatabase = True
        Catch ex As Exception
            ' Return control to the calling sub/function/object with an error message
            Throw New Exception("classbank_account::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub
    Public Sub DeleteRecord(ByVal co_id As String, ByVal user_id As String)
        ' ----------------------------------------------------
        ' Purpose:  Removes the current record from the main 
        '           table of the live database
        ' Inputs:   company id, user id    
        ' Outputs:  Raises an error exception of any problems
        ' ----------------------------------------------------

        ' Create an instance of the data library
        Dim r_data_lib As classDataLib = New classDataLib(ConnectionString)

        Try
            ' Check for domain values before attempting to write record 
            If Len(co_id) < 1 Then
                Dim er_type As New Exception
                Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", er_type)
            End If

            Dim strSQL As String
            strSQL = "DELETE FROM  bank_account"
            strSQL = strSQL & " WHERE bank_account_id = '" & Replace(m_bank_account_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            ' Execute SQL Statement
            r_data_lib.ExecuteSQL(strSQL)
        Catch ex As Exception
            ' Return control to the calling sub/function/object with an error message
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub
    Public Function GetAllInDataTable(ByVal co_id As String, ByVal site_id As Long) As DataTable
        ' ----------------------------------------------------
        ' Purpose:  Retrives all the records from the bank_account table
        '           of the live database by building and execut-
        '           ing a SQL Select statement and returning a populated 
        '           datatable.
        ' Inputs:   site_id - site id value; co_id = company id value
        ' Outputs:  DataTable object with record set
        '           Raises an error exception of any problems
        '           during the process of retriving the record
        ' ----------------------------------------------------

        ' Create a data library to execute the SQL statement
        Dim r_data_lib As classDataLib = New classDataLib(ConnectionString)

        Try
            Dim strSQL As String
            ' CREATE A SQL SELECT STATEMENT TO RETRIEVE THE RECORD
            strSQL = "SELECT *" & _
                     " FROM bank_account WHERE co_id = '" & Replace(co_id, "'", "''") & "'" & _
                     " AND site_id = " & site_id & ""

            ' CREATE A DATASET AND POPULATE BY EXECUTING THE SQL STATEMENT AGAINST OUR DB CONNECTION
            Dim objDataTable As DataTable
            objDataTable = r_data_lib.GetDataTable(strSQL)

            If objDataTable.Rows.Count < 1 Then
                Dim er_type As New Exception
                Throw New System.Exception("Record(s) not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, er_type)
            End If

            Return objDataTable
        Catch ex As Exception
            ' Return control to the calling sub/function/object with an error message
            Throw New Exception("classbank_account::GetAllInDataTable::Error occured." & ex.ToString, ex)
        Finally
            ' Close the datalibrary and release its resources
            r_data_lib = Nothing
        End Try
    End Function
    Public Sub GetRecord(ByVal co_id As String, ByVal user_id As String)
        ' ----------------------------------------------------
        ' Purpose:  Retrives the current record from the 
        '           live database by building and executing a 
        '           SQL Select statement and populates the
        '           object properties from it.
        ' Inputs:   co_id - company id value
        '           user_id - current logged in value
        ' Outputs:  Raises an error exception of any problems
        '           during the process of reading the record
        ' ----------------------------------------------------

        ' Create an instance of the data library
        Dim r_data_lib As classDataLib = New classDataLib(ConnectionString)
        Dim objDataTable As DataTable

        Try
            ' Check for domain values before attempting to write record 
            If Len(co_id) < 1 Then
                Dim er_type As New Exception
                Throw New System.Exception("Get_Record: Domain restrictions missing (site_id and or co_id)! ", er_type)
            End If

            Dim strSQL As String
            ' CREATE A SQL SELECT STATEMENT TO RETRIEVE THE RECORD
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM bank_account WHERE bank_account_id = '" & Replace(Me.bank_account_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            ' CREATE A DATASET AND POPULATE BY EXECUTING THE SQL STATEMENT AGAINST OUR DB CONNECTIONS
            objDataTable = r_data_lib.GetDataTable(strSQL)

            If objDataTable.Rows.Count < 1 Then
                Dim er_type As New Exception
                Throw New System.Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, er_type)
            End If

            ' ASSIGN THE VALUES TO OUR PROPERTIES FOR OUR FORM CLASS OBJECT TO USE DURING THE POPULATION OPERATION
            Me.snapshot_time = objDataTable.Rows(0)("snapshot_time") & ""
            Me.bank_account_id = objDataTable.Rows(0)("bank_account_id") & ""
            Me.co_id = objDataTable.Rows(0)("co_id") & ""
            Me.account_type = objDataTable.Rows(0)("account_type") & ""
            Me.account_name = objDataTable.Rows(0)("account_name") & ""
            Me.bank_name = objDataTable.Rows(0)("bank_name") & ""
            Me.routing_number = objDataTable.Rows(0)("routing_number") & ""
            Me.account_number = objDataTable.Rows(0)("account_number") & ""
            Me.account_code = IIf(IsDBNull(objDataTable.Rows(0)("account_code")), 0, objDataTable.Rows(0)("account_code"))
            Me.check_type = IIf(IsDBNull(objDataTable.Rows(0)("check_type")), 0, objDataTable.Rows(0)("check_type"))
            Me.address = objDataTable.Rows(0)("address") & ""
            Me.city = objDataTable.Rows(0)("city") & ""
            Me.state = objDataTable.Rows(0)("state") & ""
            Me.zip = objDataTable.Rows(0)("zip") & ""
            Me.phone = objDataTable.Rows(0)("phone") & ""
            Me.fax = objDataTable.Rows(0)("fax") & ""
            Me.last_check_num = IIf(IsDBNull(objDataTable.Rows(0)("last_check_num")), 0, objDataTable.Rows(0)("last_check_num"))
            Try
                Me.beg_balance = IIf(IsDBNull(objDataTable.Rows(0)("beg_balance")), 0, objDataTable.Rows(0)("beg_balance"))
            Catch ex As Exception
                Me.beg_balance = 0
            End Try
            Me.balance_date = objDataTable.Rows(0)("balance_date") & ""
            Me.creationdate = objDataTable.Rows(0)("creationdate") & ""
            Me.enteredby = objDataTable.Rows(0)("enteredby") & ""
            Me.lastupdated = objDataTable.Rows(0)("lastupdated") & ""
            Me.lastuser_id = objDataTable.Rows(0)("lastuser_id") & ""

            Me.InDatabase = True

        Catch ex As Exception
            ' Return control to the calling sub/function/object with an error message
            Throw New Exception("clsbank_account::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' Release the datatable resources
            If Not objDataTable Is Nothing Then
                Call objDataTable.Dispose()
            End If
        End Try
    End Sub
    Public Function Setbank_accountID(ByVal co_id As String, ByVal site_id As Long) As String
        ' ----------------------------------------------------
        ' Purpose:  Generates a bank_account_id in the format
        '           CCCNNNNN  where CCC is comp id and NNNNN
        '           is a generated increment for the entity
        ' Inputs:   site_id - site id value for the entity
        '           co_id - comp id value for the entity
        ' Outputs:  Returns a unique id value based on what
        '           is currently found in the database
        '           Raises an error exception of any problems
        '           during the process of reading the values
        ' ----------------------------------------------------

        ' Create an instance of the data library
        Dim r_data_lib As classDataLib = New classDataLib(ConnectionString)
        Dim objDataTable As DataTable
        Dim strSQL As String

        Try
            strSQL = "SELECT ISNULL(max(convert(int,right(bank_account_id,(len(bank_account_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total " & _
            "FROM bank_account WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"

            objDataTable = r_data_lib.GetDataTable(strSQL)

            Setbank_accountID = UCase(Trim(co_id) & Trim(site_id) & Trim(objDataTable.Rows(0)("Total") & ""))
        Catch ex As Exception
            ' Return control to the calling sub/function/object with an error message
            Throw New Exception("classbank_account::Setbank_account::Error occured." & ex.ToString, ex)
        Finally
            ' Release the datatable resources
            If Not objDataTable Is Nothing Then
                Call objDataTable.Dispose()
            End If
        End Try
    End Function


End Class
