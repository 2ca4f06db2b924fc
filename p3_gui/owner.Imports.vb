Imports p3_gui.clsP3Main
Imports P3DataLib.P3DataLib
Imports system.data.sqlclient
Imports P3Logic.clsMain
Imports p3_gui.reports
Imports Microsoft.ApplicationBlocks.ApplicationUpdater
Imports MagicLibrary.MagicFunctionsLib.MagicFunctions

Partial Public Class owner
    Inherits clsP3DetailForm

#Region " Main Windows Form Designer generated code "

#End Region

End Class 'owner
