Imports Crownwood.Magic.Common
Imports Crownwood.Magic.Controls
Imports Crownwood.Magic.Docking
Imports Crownwood.Magic.Menus
Imports System.Drawing.Color
Imports C1.Win.C1Command
Imports C1.Win.C1TrueDBGrid
Imports System.Data.SqlClient
Imports P3.Data
Imports p3.Logic
Imports P3Forms

Partial Public Class tenant
    Inherits p3_gui.clsP3DetailForm

#Region " MFORM GLOBALS "

#End Region


End Class
