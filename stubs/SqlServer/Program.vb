' Stand-in for Microsoft SQL Server: a TDS server bound to 127.0.0.1 that keeps its data in one
' SQLite file. A new database file first gets the given T-SQL script; a catalog named in a login
' that the server does not hold yet is made the same way, in its own file beside it.
'   mono SqlServer.exe --port 14330 --db /tmp/p3.db --script p3_gui/Database/p3_schema.sql
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module Program
    ''' <summary>The T-SQL script a new database gets.</summary>
    Public Script As String

    Function Main(ByVal args As String()) As Integer
        SQLitePCL.raw.SetProvider(New SQLitePCL.SQLite3Provider_e_sqlite3())
        Dim port = 14330, db = "p3.db"
        For i = 0 To args.Length - 2
            Select Case args(i)
                Case "--port" : port = CInt(args(i + 1))
                Case "--db" : db = args(i + 1)
                Case "--script" : Script = args(i + 1)
            End Select
        Next
        If Not IO.File.Exists(db) Then
            Dim failures = Session.CreateDatabase(db, script)
            Console.WriteLine("created " & db & If(script Is Nothing, "", " from " & script & ", " & failures & " error(s)"))
        End If
        Dim listener As New TcpListener(IPAddress.Loopback, port)
        listener.Start()
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" & port)
        Do
            Dim client = listener.AcceptTcpClient()
            client.NoDelay = True
            Dim conn As New TdsConnection(client, db)
            Dim t As New Thread(AddressOf conn.Run)
            t.IsBackground = True
            t.Start()
        Loop
    End Function
End Module
