' Adds to the partial P3Mdi form one C1 command-link field, declared WithEvents inside the
' designer region, with late binding allowed because Option Strict is off.
Option Strict Off
Option Explicit On
Imports MagicLibrary.MagicFunctions
Imports p3bsobjects.Facility
Imports Microsoft.ApplicationBlocks.ApplicationUpdater
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel
Imports System.Resources
Imports p3bsdataclasses.P3BsCache
Imports p3bsobjects.GeneralLedger
Imports System.Data.SqlClient
Imports System.Threading
Imports Microsoft.VisualBasic.Compatibility

Partial Public Class P3Mdi
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents lets Handles clauses on this class bind to the link's events, and the field holds
    ''' Nothing until assigned.
    ''' </summary>
    Public WithEvents mnuCDetails As C1.Win.C1Command.C1CommandLink

#End Region

End Class
