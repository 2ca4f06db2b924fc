' Builds and disposes the property_details form and holds its per-instance state: key and entity
' names, a loading flag, and a clsproperty and a clsBusinessLogic object.
Option Strict Off
Imports System.Data.SqlClient
Imports Microsoft.ApplicationBlocks.Data
Imports Microsoft.ApplicationBlocks.ExceptionManagement
Imports Crownwood.Magic.Menus
Imports Crownwood.Magic.Common
Imports System.Resources
Imports p3_gui.modFunctions
Imports p3_gui.modFormControls
Imports P3DataLib.SystemData
Imports P3Logic


Partial Public Class property_details : Inherits clsP3DetailForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        ' VB runs the field initializers below after this base call and before
        ' InitializeComponent, so myProperty and myBus already exist when the controls are built.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub


    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose, not during finalization.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region


    Private myProperty As New clsproperty
    Private strKeyName As String = "property_id"
    Private strKeyName2 As String = ""
    Private strEntity As String = "property"
    Private iLoading As Boolean = False
    Private myBus As New clsBusinessLogic
End Class
