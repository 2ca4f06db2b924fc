''' <summary>
''' The registration dialog of P3Register: the serial number typed in txtSerialNumber is sent to
''' the vendor's service. iCancelled tells P3Register that the user chose Cancel.
''' </summary>
Public Class frmReg
    Public iCancelled As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        iCancelled = True
    End Sub

End Class
