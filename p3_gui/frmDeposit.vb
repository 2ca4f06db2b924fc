Public Class frmDeposit

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmDeposit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Without the GL module enabled, the window closes itself during Load.
            If Not GLModuleEnabled(Me) Then
                Try
                    ' Errors from closing or disposing are ignored here.
                    Me.Close()
                    Me.Dispose()
                Catch ex As Exception
                End Try
                Exit Sub
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
