Imports GLLogic

''' <summary>
''' Copies a caller-supplied connection string into ConnectionString; the constructor does nothing.
''' </summary>
Public Class clsLogicStartUp
    Public Sub New()

    End Sub

    Public Sub SetConnectionString(ByVal sConn As String)

        ConnectionString = sConn

    End Sub

End Class
