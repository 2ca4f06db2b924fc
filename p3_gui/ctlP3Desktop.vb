Imports p3_gui.logic
Imports p3_gui.data
Imports QuameRen.Controls

Public Class ctlP3Desktop
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Child controls are Nothing until InitializeComponent runs, so use them only after it.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub XPanderList1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XPanderList1.Load

    End Sub

End Class
