''' <summary>
''' The letter editor of frmMailMerge and frmManageLetters: opens the rich-text file named by
''' Filename and saves it back there. LetterID is the letter record being edited, if any.
''' </summary>
Public Class frmP3Editor
    Public Filename As String = ""
    Public LetterID As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmP3Editor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "Letter Editor - " & Filename
        OpenRichTextFile(rtbLetter, Filename)
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            rtbLetter.SaveFile(Filename, RichTextBoxStreamType.RichText)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "frmP3Editor_cmdSave_Click", "")
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

End Class
