''' <summary>
''' The report window of PrintReport: cViewer shows the ReportDocument that PrintReport loads.
''' </summary>
Public Class frmReportViewer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
