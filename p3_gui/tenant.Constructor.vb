Imports Crownwood.Magic.Controls
Imports p3.Data
Imports P3Logic.clsBusinessLogic
Imports PowerPak.Validation.ValidationHelper
Imports P3Logic.P3Net
Imports p3.neweditor
Partial Public Class tenant
    Inherits clsP3DetailForm

#Region "Global vars"
    Dim mytenant As New P3Logic.clstenant
    Dim iLoading As Boolean = False
    Dim strKeyName As String = "tenant_id"
    Dim strKeyName2 As String = ""
    Dim strEntity As String = "tenant"
    Dim blnHeaderGen As Boolean = True
    Dim myBus As New P3Logic.clsBusinessLogic
#End Region

    Public Sub New()
        ' The base detail form must be built first. Field initializers such as mytenant and myBus
        ' run right after this call, before the designer creates the controls.
        MyBase.New()
        InitializeComponent()
    End Sub

    'required by windows forms designer

    'NOTE: the following procedure is required by the windows form designer
    'it can be modified using the windows form designer.
    'do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call. During finalization
        ' the objects they refer to may already have been collected.
        If disposing Then
            ' This can be Nothing when the designer code never creates the container, so the check
            ' avoids a null reference.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed on both paths so it always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
