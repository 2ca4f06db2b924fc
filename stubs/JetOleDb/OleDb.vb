' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0, a Windows DLL) as reached through
' System.Data.OleDb, which Mono does not implement. Written from p3_gui's one caller,
' P3_UI_Module.ImportFromExcel, with only the members it calls: a connection that takes the
' workbook from its "data source=", and an adapter whose "select * from [Sheet]" fills a DataSet
' with one table for that sheet. As with Jet's default HDR=Yes, the sheet's first row gives the
' column names and each later row is a row, its cells as text. The .xls is read by the
' ExcelDataReader package. A missing sheet, or a file that is no workbook, throws.
' The namespace is OleDb in the root, so the code's OleDb.OleDbConnection binds here ahead of the
' System.Data import.
Imports System.Data.Common
Imports System.IO
Imports System.Text.RegularExpressions
Imports ExcelDataReader

Namespace OleDb

    Public Class OleDbConnection

        ''' <summary>The workbook's path, from the connection string's data source.</summary>
        Public ReadOnly DataSource As String

        Public Sub New(ByVal connectionString As String)
            Dim builder As New DbConnectionStringBuilder()
            builder.ConnectionString = connectionString
            DataSource = CStr(builder("data source")).Trim()
        End Sub

        ''' <summary>Each command opens and closes the workbook itself, so there is nothing to close.</summary>
        Public Sub Close()
        End Sub

    End Class

    Public Class OleDbDataAdapter

        Private ReadOnly sheetName As String
        Private ReadOnly connection As OleDbConnection

        ''' <summary>Takes "select * from [Sheet]", or [Sheet$], on the connection's workbook.</summary>
        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            Dim m As Match = Regex.Match(selectCommandText, "^\s*select\s+\*\s+from\s+\[([^\]]+?)\$?\]\s*$", RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New NotSupportedException("Only select * from [Sheet] is read: " & selectCommandText)
            sheetName = m.Groups(1).Value
            connection = selectConnection
        End Sub

        ''' <summary>Adds a table named Table with the sheet's rows; returns how many.</summary>
        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Using stream As FileStream = File.OpenRead(connection.DataSource), reader As IExcelDataReader = ExcelReaderFactory.CreateBinaryReader(stream)
                Do
                    If String.Equals(reader.Name, sheetName, StringComparison.OrdinalIgnoreCase) Then
                        Dim table As DataTable = dataSet.Tables.Add("Table")
                        Do While reader.Read()
                            If table.Columns.Count = 0 Then
                                For i As Integer = 0 To reader.FieldCount - 1
                                    Dim heading As String = CellText(reader.GetValue(i))
                                    table.Columns.Add(If(heading = "", "F" & (i + 1), heading), GetType(String))
                                Next
                            Else
                                Dim row As DataRow = table.NewRow()
                                For i As Integer = 0 To table.Columns.Count - 1
                                    Dim cell As String = CellText(reader.GetValue(i))
                                    If cell <> "" Then row(i) = cell
                                Next
                                table.Rows.Add(row)
                            End If
                        Loop
                        Return table.Rows.Count
                    End If
                Loop While reader.NextResult()
            End Using
            Throw New ArgumentException("The workbook " & connection.DataSource & " has no sheet named " & sheetName & ".")
        End Function

        ''' <summary>A cell as text: a date without a time as its short date, an empty cell as "".</summary>
        Private Shared Function CellText(ByVal value As Object) As String
            If TypeOf value Is Date AndAlso CDate(value).TimeOfDay = TimeSpan.Zero Then Return CDate(value).ToShortDateString()
            Return Convert.ToString(value)
        End Function

    End Class

End Namespace
