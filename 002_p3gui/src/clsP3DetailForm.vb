''' <summary>
''' Base dialog. Subclasses inherit its fixed border, manual start position and hidden taskbar
''' entry.
''' </summary>
Public Class clsP3DetailForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Public DataChanged As Boolean = False
    Public CloseOnSave As Boolean
    Public frmOpner As Object

End Class
