''' <summary>
''' Status form whose txtStatus box repaints immediately on every text change, so new status text
''' appears even while the UI thread stays busy.
''' </summary>
Public Class frmStatus
    Inherits p3_gui.clsP3DetailForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub txtStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStatus.Click

    End Sub

    Private Sub txtStatus_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStatus.TextChanged
        Me.txtStatus.Update()
    End Sub
End Class
