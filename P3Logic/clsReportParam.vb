''' <summary>
''' Pairs a parameter name with its value, both held as strings.
''' </summary>
Public Class clsReportParam
    Public ParamName As String
    Public ParamValue As String
End Class
