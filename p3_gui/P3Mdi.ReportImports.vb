Option Strict Off
Option Explicit On
Imports System
Imports System.Web
Imports System.ComponentModel
Imports System.Drawing
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports CrystalDecisions
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports p3_gui.AD_OB_Classes
Imports P3Logic


Partial Public Class P3Mdi
	Inherits System.Windows.Forms.Form


#Region "Windows Form Designer generated code"

#End Region

End Class
