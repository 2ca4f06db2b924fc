' Shows an exception in a dialog: the constructor stores the exception, a source label and extra
' text, Load fills the message and source boxes, and the report button enlarges the form to reveal
' a comment box.
Option Explicit On 
Public Class frmMessage

    Dim thisEx As Exception
    Dim sSource, sData As String

    Public Sub New(ByVal ex As Exception, ByVal sSrc As String, ByVal sDt As String)
        MyBase.New()
        thisEx = ex
        sSource = sSrc
        sData = sDt
        InitializeComponent()

    End Sub

    Private Sub frmMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' If thisEx is Nothing, this line throws and the empty Catch leaves both boxes
            ' unfilled.
            txtMessage.Text = thisEx.Message & vbCrLf & vbCrLf
            txtMessage.Text &= sData & vbCrLf
            If Not thisEx.InnerException Is Nothing Then
                txtMessage.Text &= thisEx.InnerException.Message
            End If

            txtSource.Text = sSource
            txtSource.Text &= vbCrLf & thisEx.Source
            If Not thisEx.InnerException Is Nothing Then
                txtSource.Text &= thisEx.InnerException.Source
            End If

            ' The compact 248 height is reverted only by cmdReport_Click, which sets 432.
            Me.Height = 248

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReport.Click
        Try
            ' Disabling the button makes the enlargement a one-time step.
            cmdReport.Enabled = False
            Me.Height = 432
            txtComment.Focus()

        Catch ex As Exception

        End Try
    End Sub
End Class
