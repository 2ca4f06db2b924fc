''' <summary>
''' Holds the connection string every clsaccount database method uses.
''' </summary>
Friend Module basGL
    Public ConnectionString As String
End Module
