' Stand-in for the QuameRen chart control (QuameRen.Controls.ChartControl.CustomChart), which is not
' in the first commit and which no package registry serves. ctlP3Desktop places it and calls only
' the members of a Windows Forms Control, so it is a plain control that draws nothing of its own.
Namespace QuameRen.Controls.ChartControl
    Public Class CustomChart
        Inherits Control
    End Class
End Namespace
