' Plain stand-in for the Crystal Reports engine and viewer (CrystalDecisions.CrystalReports.Engine,
' CrystalDecisions.Shared, CrystalDecisions.Windows.Forms.CrystalReportViewer), a report renderer
' that no package registry serves and that is not rebuilt here. Written from p3_gui's calls
' (P3_UI_Module.PrintReport), not from the vendor's: a ReportDocument takes the report file name,
' the log-on info for its table, the parameter values and the record selection formula it is
' handed, and the viewer shows those in its window in place of a rendered report.
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Text
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.Shared

    Public Class ConnectionInfo
        Public Property ServerName As String
        Public Property DatabaseName As String
        Public Property UserID As String
        Public Property Password As String
    End Class

    Public Class TableLogOnInfo
        Public ReadOnly Property ConnectionInfo As New ConnectionInfo
    End Class

    Public Class ParameterDiscreteValue
        Public Property Value As Object
    End Class

    Public Class ParameterValues
        Inherits Collection(Of ParameterDiscreteValue)
    End Class

End Namespace

Namespace CrystalDecisions.CrystalReports.Engine

    ''' <summary>The report's data source, logged on with the info last applied to it.</summary>
    Public Class Table
        Public Property Name As String
        Public Property LogOnInfo As New TableLogOnInfo

        Public Sub ApplyLogOnInfo(ByVal info As TableLogOnInfo)
            LogOnInfo = info
        End Sub
    End Class

    Public Class Database
        Public ReadOnly Property Tables As New Collection(Of Table)
    End Class

    Public Class ParameterFieldDefinition
        Public Property Name As String
        Public Property CurrentValues As New ParameterValues

        Public Sub ApplyCurrentValues(ByVal values As ParameterValues)
            CurrentValues = values
        End Sub
    End Class

    ''' <summary>The report's parameters by name, in the order they were first asked for.</summary>
    Public Class ParameterFieldDefinitions
        Inherits KeyedCollection(Of String, ParameterFieldDefinition)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As ParameterFieldDefinition
            Get
                If Not Contains(name) Then Add(New ParameterFieldDefinition With {.Name = name})
                Return MyBase.Item(name)
            End Get
        End Property

        Protected Overrides Function GetKeyForItem(ByVal item As ParameterFieldDefinition) As String
            Return item.Name
        End Function
    End Class

    Public Class DataDefinition
        Public ReadOnly Property ParameterFields As New ParameterFieldDefinitions
    End Class

    Public Class ReportDocument
        Public ReadOnly Property FileName As String
        Public ReadOnly Property Database As New Database
        Public ReadOnly Property DataDefinition As New DataDefinition
        Public Property RecordSelectionFormula As String = ""

        ''' <summary>Takes the report file; its one table is named after the file. A path that names no file is refused.</summary>
        Public Sub Load(ByVal fileName As String)
            If Path.GetFileName(fileName.Replace("\"c, "/"c)) = "" Then Throw New IOException("Load report failed: " & fileName & " names no report file.")
            _FileName = fileName
            Database.Tables.Clear()
            Database.Tables.Add(New Table With {.Name = Path.GetFileNameWithoutExtension(fileName.Replace("\"c, "/"c))})
        End Sub

        ''' <summary>What the viewer shows: the file, each table's log-on, the parameters and the selection formula.</summary>
        Friend Function Describe() As String
            Dim text As New StringBuilder
            text.AppendLine("Report: " & FileName & If(File.Exists(FileName), "", "  (file not found)"))
            For Each t As Table In Database.Tables
                Dim c As ConnectionInfo = t.LogOnInfo.ConnectionInfo
                text.AppendLine("Table " & t.Name & ": server " & c.ServerName & ", database " & c.DatabaseName & ", user " & c.UserID)
            Next
            text.AppendLine("Parameters:")
            For Each p As ParameterFieldDefinition In DataDefinition.ParameterFields
                Dim values As New List(Of String)
                For Each v As ParameterDiscreteValue In p.CurrentValues
                    values.Add(Convert.ToString(v.Value))
                Next
                text.AppendLine("    " & p.Name & " = " & String.Join(", ", values))
            Next
            text.AppendLine("Record selection formula: " & RecordSelectionFormula)
            Return text.ToString()
        End Function
    End Class

End Namespace

Namespace CrystalDecisions.Windows.Forms

    ''' <summary>Shows the ReportSource's file name, log-on, parameters and selection formula as text.</summary>
    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly _page As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Fill,
                                                    .ScrollBars = ScrollBars.Both, .BackColor = SystemColors.Window}
        Private _reportSource As Object

        Public Property DisplayGroupTree As Boolean = True

        Public Sub New()
            Controls.Add(_page)
        End Sub

        Public Property ReportSource As Object
            Get
                Return _reportSource
            End Get
            Set(ByVal value As Object)
                _reportSource = value
                Dim report As CrystalReports.Engine.ReportDocument = TryCast(value, CrystalReports.Engine.ReportDocument)
                _page.Text = If(report Is Nothing, Convert.ToString(value), report.Describe())
                _page.Select(0, 0)
            End Set
        End Property

        ''' <summary>The text page has one size, so the zoom level changes nothing.</summary>
        Public Sub Zoom(ByVal level As Integer)
        End Sub
    End Class

End Namespace
