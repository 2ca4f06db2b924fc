Imports System.Data.SqlClient
Imports MagicLibrary.MagicFunctions
Imports p3.Data
Imports p3.App
Imports CrystalDecisions.CrystalReports.Engine
Imports C1.Win.C1Command

Partial Public Class P3Mdi
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

End Class
