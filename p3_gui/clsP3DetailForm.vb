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
    Private m_frmOpner As Object

    ''' <summary>
    ''' The list whose LoadMainListView() a Save calls. A window without one (another detail
    ''' window: its own New, or job's activity) hands on its own opener, the list if any.
    ''' </summary>
    Public Property frmOpner() As Object
        Get
            Return m_frmOpner
        End Get
        Set(ByVal value As Object)
            If TypeOf value Is clsP3DetailForm AndAlso value.GetType().GetMethod("LoadMainListView", Type.EmptyTypes) Is Nothing Then value = value.frmOpner
            m_frmOpner = value
        End Set
    End Property

    ''' <summary>
    ''' Mono hands the focus back to an MDI child, when the window in front of it closes, through the
    ''' child's kept ActiveControl, which makes the child the main window's ActiveControl before Mono
    ''' asks whether to raise Activated, so it raises none. Activated is raised here in that case, so the
    ''' lists reloaded there show what the closed window saved (&H7: WM_SETFOCUS, the focus handed back).
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Dim wasActive As Boolean = MdiParent Is Nothing OrElse MdiParent.ActiveControl Is Me
        MyBase.WndProc(m)
        If m.Msg = &H7 AndAlso Not wasActive AndAlso MdiParent IsNot Nothing AndAlso MdiParent.ActiveControl Is Me Then OnActivated(EventArgs.Empty)
    End Sub

End Class
