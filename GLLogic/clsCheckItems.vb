''' <summary>
''' Holds one check item's account code, description, reference and amount as public fields.
''' </summary>
Public Class clsCheckItems

    Public account_code As Long
    Public description As String
    Public reference As String
    Public amount As Decimal

    Sub New()

    End Sub


End Class
