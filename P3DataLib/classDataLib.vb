' Wraps one shared SqlConnection whose string comes from the constructor argument or, when that is
' empty, from the uid, pwd, server_name and catalog app settings. Most methods call
' CheckConnection first, which opens the connection with up to five attempts and raises the status
' events. They then run their SQL and close the connection again in a Finally block. GetDataTable
' instead lets the adapter open the connection and retries on connection-like errors.
' GetSQLCommand hands out a command bound to the still-open connection, so the caller must use it
' before calling another method here, since those close it.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes

Public Class classDataLib

    Public Event ConnectionFailure(ByVal reason As String)
    Public Event ConnectionCompleted(ByVal success As Boolean)
    Public Event ConnectionStatusChange(ByVal status As String)

    Private strConn As String
    ''' <summary>
    ''' Set to True after the first successful open and never reset in this class.
    ''' </summary>
    Protected DidPreviouslyConnect As Boolean = False
    Public SQLuserID, SQLPassword, SQLServername, SQLCatalog As String

    Private _mainConnection As SqlConnection
    Public Property SQLConnectionString() As String
        Get
            Return strConn
        End Get
        Set(ByVal Value As String)
            ' An empty or Nothing value is ignored and the old string kept. A new string reaches
            ' the connection only when CheckConnection next opens it.
            If Len(Value) > 0 Then
                strConn = Value
            End If
        End Set
    End Property

    Sub New(ByVal sConnString As String)
        ' Constructor
        Call InitClass(sConnString)
    End Sub

    Private Sub InitClass(Optional ByVal sConnString As String = "")
        _mainConnection = New SqlConnection

        If sConnString.Length > 0 Then
            strConn = sConnString
            _mainConnection.ConnectionString = strConn
        Else
            Dim configurationAppSettings As System.Collections.Specialized.NameValueCollection = System.Configuration.ConfigurationSettings.AppSettings
            SQLuserID = configurationAppSettings("uid")
            SQLPassword = configurationAppSettings("pwd")
            SQLServername = configurationAppSettings("server_name")
            SQLCatalog = configurationAppSettings("catalog")
            ' Keys missing from the settings concatenate as empty text.
            strConn = "server=" & configurationAppSettings("server_name") & _
            ";initial catalog=" & configurationAppSettings("catalog") & _
            ";user id=" & configurationAppSettings("uid") & _
            ";password=" & configurationAppSettings("pwd") & ";"
            _mainConnection.ConnectionString = strConn
        End If
    End Sub

    Private Sub CheckConnection()
        Dim iTries As Integer = 0

        ' The connection is opened whenever it is not open: each call closes it again when it is
        ' done, as does a reader run with CommandBehavior.CloseConnection.
        If _mainConnection.State <> ConnectionState.Open Then
            RaiseEvent ConnectionStatusChange("Connecting to Database server..")
            ' Leaves only through Exit Do on success or the throw on the fifth failure.
            Do
                Try
                    iTries = iTries + 1
                    ' This throw is caught below like an open error, so an empty string is tried
                    ' five times before failing.
                    If Len(strConn) < 1 Then
                        Throw New Exception("classDataLib::CheckConnection --> No connection string specified!")
                    End If
                    _mainConnection.ConnectionString = strConn
                    _mainConnection.Open()
                    DidPreviouslyConnect = True
                    RaiseEvent ConnectionCompleted(True)
                    Exit Do
                Catch ex As Exception
                    ' There are up to five attempts in total, each after the first on a fresh
                    ' SqlConnection. After the fifth failure ConnectionFailure is raised and the
                    ' open error is thrown to the caller.
                    If iTries < 5 Then
                        _mainConnection = New SqlConnection
                    Else
                        RaiseEvent ConnectionFailure(ex.Message)
                        Throw New Exception("classDataLib::CheckConnection --> " & ex.Message, ex)
                    End If
                End Try
            Loop
        End If
    End Sub

    Public Function GetDataTable(ByVal strSQL As String) As DataTable
        Dim sdr As SqlDataAdapter = New SqlDataAdapter()
        Dim dt As System.Data.DataTable
        Dim ConnTries As Long = 0

        Try
            Do
                Try
                    ' The first pass skips CheckConnection because Fill opens a closed connection
                    ' itself and closes it afterwards.
                    If ConnTries > 0 Then
                        Call CheckConnection()
                    End If
                    sdr.SelectCommand = New SqlClient.SqlCommand(strSQL, _mainConnection)
                    dt = New DataTable
                    sdr.Fill(dt)
                    Exit Do
                Catch ex As Exception
                    ' ConnTries goes 0, 1, 2, 3, so up to four fills run, and a matching error on
                    ' the fourth is rethrown. A CheckConnection failure always matches, because
                    ' its message contains "CheckConnection".
                    If (InStr(ex.Message.ToLower, "connection") > 0 Or _
                       InStr(ex.Message.ToLower, "network") > 0 Or _
                       InStr(ex.Message.ToLower, "timeout") > 0) And _
                       ConnTries < 3 Then
                        ConnTries = ConnTries + 1
                    Else
                        Throw New Exception("classDataLib::GetDataTable --> " & ex.ToString, ex)
                    End If
                End Try
            Loop
        Finally
            'Dispose objects
            sdr.Dispose()
            ' Close on an already closed connection does nothing, so this is harmless after Fill
            ' closed it.
            _mainConnection.Close()
        End Try
        Return dt
    End Function

    Public Function FillDataset(ByVal strSQL As String, ByVal callerDataset As DataSet, ByVal strDatasetName As String) As Boolean
        Try
            Call CheckConnection()
            Dim dA As SqlDataAdapter = New SqlDataAdapter(strSQL, _mainConnection)
            Dim builder As SqlCommandBuilder = New SqlCommandBuilder(dA)
            ' AddWithKey brings primary key information into the filled table's schema.
            dA.MissingSchemaAction = MissingSchemaAction.AddWithKey
            ' Rows go into the caller's table named strDatasetName, which Fill creates if the
            ' DataSet lacks it.
            dA.Fill(callerDataset, strDatasetName)
            Return True
        Catch ex As Exception
            ' The throw follows at once, so callers only ever see True or an exception.
            FillDataset = False
            Throw New Exception("classDataLib::FillDataSet --> " & ex.ToString, ex)
        Finally
            _mainConnection.Close()
        End Try
    End Function

    Public Function ExecuteSQL(ByVal strSQL As String) As Long
        Dim cmd As New SqlCommand

        Try
            Call CheckConnection()
            cmd.CommandText = strSQL
            cmd.Connection = _mainConnection
            ' The affected-row count from ExecuteNonQuery, widened to Long.
            Return cmd.ExecuteNonQuery
        Catch ex As Exception
            Throw New Exception("classDataLib::ExecuteSQL --> " & ex.ToString, ex)
        Finally
            cmd.Dispose()
            _mainConnection.Close()
        End Try
    End Function

    Public Function GetSQLCommand(ByVal strSQL As String) As SqlCommand
        Try
            CheckConnection()
            ' The connection is left open for this command. Any later call to another method of
            ' this class closes it in its Finally block.
            Return New SqlCommand(strSQL, _mainConnection)
        Catch ex As Exception
            Throw New Exception("classDataLib::GetSQLCommand --> " & ex.ToString, ex)
        End Try
    End Function

    Public Function GetSQLAdapter(ByVal strSQL As String) As SqlDataAdapter
        Try
            ' Run only so a broken server fails here and the connection events fire. The
            ' connection is closed straight after.
            Call CheckConnection()
            ' The adapter opens the closed connection itself when it fills, and closes it again.
            _mainConnection.Close()
            Return New SqlDataAdapter(strSQL, _mainConnection)
        Catch ex As Exception
            Throw New Exception("classDataLib::GetSQLAdapter --> " & ex.ToString, ex)
        End Try
    End Function

End Class
