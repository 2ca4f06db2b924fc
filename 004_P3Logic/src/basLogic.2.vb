Module basLogic
    Public ConnectionString As String
End Module
