' Stand-in for Microsoft SQL Server's query engine: runs T-SQL batches and stored procedures
' (IF / ELSE, BEGIN / END, DECLARE, SET, RETURN, EXEC) on one SQLite file through
' Microsoft.Data.Sqlite, after Translate.vb has turned each statement into SQLite SQL, and
' describes result sets in SQL Server's types.
Imports System.Data
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

''' <summary>Variables of a batch or procedure call, with their declared types.</summary>
Public Class Scope
    Public ReadOnly Vars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly Types As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Public DoneToken As Byte = &HFD

    Public Sub Assign(ByVal name As String, ByVal value As Object)
        Vars(name) = If(Types.ContainsKey(name), Tsql.ConvertTo(Types(name), value), value)
    End Sub
End Class

Public Class ReturnSignal
    Inherits Exception
    Public ReadOnly Value As Object

    Sub New(ByVal value As Object)
        Me.Value = value
    End Sub
End Class

''' <summary>One client's session on the database.</summary>
Public Class Session
    Implements IDisposable

    Private ReadOnly Db As SqliteConnection
    Private NoCount, Browse, FmtOnly As Boolean
    Private Shared ReadOnly Starts As New HashSet(Of String)(
        "SELECT INSERT UPDATE DELETE EXEC EXECUTE SET IF ELSE BEGIN END DECLARE CREATE DROP ALTER PRINT RETURN USE WHILE TRUNCATE".Split(" "c))

    Sub New(ByVal path As String)
        Db = New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = path, .DefaultTimeout = 30}.ToString())
        Db.Open()
        Tsql.Register(Db)
        Run("PRAGMA foreign_keys = ON")
        Using cmd = Db.CreateCommand()
            cmd.CommandText = "SELECT name FROM sqlite_master WHERE name = 'p3_procedures'"
            If cmd.ExecuteScalar() IsNot Nothing Then
                cmd.CommandText = "SELECT name FROM p3_procedures WHERE returns IS NOT NULL"
                Using rd = cmd.ExecuteReader()
                    While rd.Read()
                        RegisterFunction(rd.GetString(0))
                    End While
                End Using
            End If
        End Using
    End Sub

    ''' <summary>A user-defined scalar function becomes a SQLite function that runs its body here.</summary>
    Private Sub RegisterFunction(ByVal name As String)
        Db.CreateFunction(Of Object)(name, Function(args) CallFunction(name, args))
    End Sub

    Private Function CallFunction(ByVal name As String, ByVal args As Object()) As Object
        Dim routine = LoadRoutine(name)
        Dim scope = BindParams(name, routine(0), args.ToList(), New Dictionary(Of String, Object))
        Try
            RunBody(routine(1), scope, New TdsWriter)
        Catch r As ReturnSignal
            Return Tsql.ToStored(Tsql.ConvertTo(routine(2), r.Value))
        End Try
        Return DBNull.Value
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Db.Dispose()
    End Sub

    Public Sub Reset()
        NoCount = False : Browse = False : FmtOnly = False
    End Sub

    Private Sub Run(ByVal sql As String)
        Using cmd = Db.CreateCommand()
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Makes a new database file: the catalog the stand-in needs, then the given T-SQL script (batches split on GO lines).</summary>
    Public Shared Function CreateDatabase(ByVal path As String, ByVal script As String) As Integer
        Dim failures = 0
        Using s As New Session(path)
            s.Run("PRAGMA journal_mode = WAL")
            s.Run("CREATE TABLE p3_procedures (name TEXT PRIMARY KEY COLLATE NOCASE, params TEXT, body TEXT, returns TEXT)")
            ' Unlike SQL Server's sysobjects, where id is an integer object number and system
            ' tables, keys, constraints and triggers are listed too, this view gives each object's
            ' name as its id and lists only user tables, stored routines (P or FN) and views.
            s.Run("CREATE VIEW sysobjects AS SELECT name COLLATE NOCASE AS name, name AS id, 'U' COLLATE NOCASE AS type, 'U' AS xtype FROM sqlite_master " &
                  "WHERE type = 'table' AND name NOT LIKE 'sqlite%' AND name <> 'p3_procedures' " &
                  "UNION ALL SELECT name, name, CASE WHEN returns IS NULL THEN 'P' ELSE 'FN' END, CASE WHEN returns IS NULL THEN 'P' ELSE 'FN' END FROM p3_procedures " &
                  "UNION ALL SELECT name, name, 'V', 'V' FROM sqlite_master WHERE type = 'view' AND name <> 'sysobjects'")
            If script Is Nothing Then Return 0
            For Each batch In Regex.Split(IO.File.ReadAllText(script), "^\s*GO\s*$", RegexOptions.Multiline Or RegexOptions.IgnoreCase)
                If batch.Trim() = "" Then Continue For
                Dim w As New TdsWriter
                s.RunBatch(batch, Nothing, w, False)
                For Each m In w.Messages
                    failures += 1
                    Console.Error.WriteLine("script: " & m & vbLf & "  in: " & batch.Trim().Split(CChar(vbLf))(0))
                Next
            Next
        End Using
        Return failures
    End Function

    ''' <summary>Runs a batch (a SQL batch message, or the statement of sp_executesql with its parameters).</summary>
    Public Sub RunBatch(ByVal sql As String, ByVal vars As Dictionary(Of String, Object), ByVal w As TdsWriter, ByVal asRpc As Boolean)
        Dim scope As New Scope With {.DoneToken = If(asRpc, CByte(&HFF), CByte(&HFD))}
        If vars IsNot Nothing Then
            For Each kv In vars
                scope.Vars(kv.Key) = kv.Value
            Next
        End If
        Try
            Dim toks = Tsql.Tokenize(sql)
            Dim pos = 0
            While pos < toks.Count
                RunStatement(toks, pos, scope, w, True)
            End While
        Catch ex As ReturnSignal
        Catch ex As Exception
            ' Any error ends the whole batch here, so the statements after it are not run. SQL
            ' Server ends only the failing statement for many errors, such as a constraint
            ' violation, and goes on with the next one unless XACT_ABORT is on.
            Fail(ex, w, sql)
        End Try
        If asRpc Then w.ReturnStatus(0)
        w.Done(If(asRpc, CByte(&HFE), CByte(&HFD)), If(w.Failed, TdsWriter.DoneError, 0), 0, 0)
    End Sub

    ''' <summary>An RPC naming a stored procedure (CommandType.StoredProcedure).</summary>
    Public Sub RunRpcProcedure(ByVal name As String, ByVal names As List(Of String), ByVal values As List(Of Object), ByVal w As TdsWriter)
        Dim positional As New List(Of Object), named As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        For i = 0 To names.Count - 1
            If names(i) = "" Then positional.Add(values(i)) Else named(names(i)) = values(i)
        Next
        Try
            RunProcedure(name, positional, named, w, True)
        Catch ex As Exception
            Fail(ex, w, name)
            w.Done(&HFE, TdsWriter.DoneError, 0, 0)
        End Try
    End Sub

    Private Sub Fail(ByVal ex As Exception, ByVal w As TdsWriter, ByVal sql As String)
        Dim number As Integer
        Dim msg = Tsql.ServerError(ex, number)
        Console.Error.WriteLine("error " & number & ": " & msg & " | " & sql.Trim())
        w.ErrorToken(number, msg)
    End Sub

    Private Shared Function Skip(ByVal toks As List(Of Tok), ByVal pos As Integer) As Integer
        While pos < toks.Count AndAlso toks(pos).Kind = TokKind.Sym AndAlso toks(pos).Text = ";"
            pos += 1
        End While
        Return pos
    End Function

    ''' <summary>Runs (or, when live is False, steps over) the statement at pos.</summary>
    Private Sub RunStatement(ByVal toks As List(Of Tok), ByRef pos As Integer, ByVal scope As Scope, ByVal w As TdsWriter, ByVal live As Boolean)
        pos = Skip(toks, pos)
        If pos >= toks.Count Then Return
        Dim word = toks(pos).Up
        Dim nextWord = If(pos + 1 < toks.Count, toks(pos + 1).Up, "")
        If word = "BEGIN" AndAlso nextWord <> "TRAN" AndAlso nextWord <> "TRANSACTION" Then
            pos += 1
            While Skip(toks, pos) < toks.Count AndAlso toks(Skip(toks, pos)).Up <> "END"
                RunStatement(toks, pos, scope, w, live)
            End While
            pos = Skip(toks, pos) + 1
            Return
        End If
        If word = "IF" Then
            Dim condEnd = pos + 1
            Dim depth = 0
            While condEnd < toks.Count AndAlso Not (depth = 0 AndAlso Starts.Contains(toks(condEnd).Up))
                If toks(condEnd).Text = "(" Then depth += 1
                If toks(condEnd).Text = ")" Then depth -= 1
                condEnd += 1
            End While
            Dim truth = False
            If live Then
                Dim cond As New List(Of Tok) From {New Tok(TokKind.Word, "CASE"), New Tok(TokKind.Word, "WHEN")}
                cond.AddRange(toks.GetRange(pos + 1, condEnd - pos - 1))
                cond.AddRange(Tsql.Tokenize("THEN 1 ELSE 0 END"))
                truth = Convert.ToInt64(Eval(cond, scope)) = 1
            End If
            pos = condEnd
            RunStatement(toks, pos, scope, w, live AndAlso truth)
            If Skip(toks, pos) < toks.Count AndAlso toks(Skip(toks, pos)).Up = "ELSE" Then
                pos = Skip(toks, pos) + 1
                RunStatement(toks, pos, scope, w, live AndAlso Not truth)
            End If
            Return
        End If
        If (word = "CREATE" OrElse word = "ALTER") AndAlso (nextWord = "PROC" OrElse nextWord = "PROCEDURE" OrElse nextWord = "FUNCTION") Then
            ' CREATE and ALTER both store the routine with INSERT OR REPLACE in StoreProcedure.
            ' CREATE over an existing name therefore replaces it, and ALTER of a missing routine
            ' creates it. SQL Server raises an error in each case.
            If live Then StoreProcedure(toks, pos)
            pos = toks.Count
            Return
        End If
        Dim e = StatementEnd(toks, pos)
        Dim stmt = toks.GetRange(pos, e - pos)
        pos = e
        If Not live Then Return
        Select Case word
            Case "DECLARE"
                For Each d In Split(stmt, 1, stmt.Count)
                    Dim name = d(0).Text
                    Dim eq = d.FindIndex(Function(t) t.Text = "=")
                    Dim typeToks = d.GetRange(1, If(eq < 0, d.Count, eq) - 1).Where(Function(t) t.Up <> "AS")
                    scope.Types(name) = String.Join("", typeToks.Select(Function(t) t.Text))
                    scope.Vars(name) = DBNull.Value
                    If eq > 0 Then scope.Assign(name, Eval(d.GetRange(eq + 1, d.Count - eq - 1), scope))
                Next
            Case "SET"
                If stmt(1).Kind = TokKind.Var Then
                    scope.Assign(stmt(1).Text, Eval(stmt.GetRange(3, stmt.Count - 3), scope))
                Else
                    Dim onOff = stmt.Last().Up = "ON"
                    For Each t In stmt.Skip(1)
                        Select Case t.Up
                            Case "NOCOUNT" : NoCount = onOff
                            Case "NO_BROWSETABLE" : Browse = onOff
                            Case "FMTONLY" : FmtOnly = onOff
                        End Select
                    Next
                End If
            Case "RETURN"
                Throw New ReturnSignal(If(stmt.Count > 1, Eval(stmt.GetRange(1, stmt.Count - 1), scope), 0L))
            Case "EXEC", "EXECUTE"
                Dim positional As New List(Of Object), named As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                If stmt.Count > 2 Then
                    For Each a In Split(stmt, 2, stmt.Count)
                        If a.Count > 2 AndAlso a(0).Kind = TokKind.Var AndAlso a(1).Text = "=" Then
                            named(a(0).Text) = Eval(a.GetRange(2, a.Count - 2), scope)
                        Else
                            positional.Add(Eval(a, scope))
                        End If
                    Next
                End If
                RunProcedure(stmt(1).Text, positional, named, w, False)
            ' These statements do nothing here. PRINT sends no message and USE switches no
            ' database. BEGIN TRAN, COMMIT and ROLLBACK open or end no transaction, so a ROLLBACK
            ' undoes nothing of what SQL Server would roll back.
            Case "PRINT", "USE", "BEGIN", "COMMIT", "ROLLBACK"
            Case "CREATE"
                If nextWord = "TABLE" Then
                    For Each s In Tsql.CreateTable(stmt)
                        Run(s)
                    Next
                Else
                    Execute(stmt, scope, w)
                End If
            Case "DROP"
                ' Dropping a procedure or function that does not exist deletes no row and raises
                ' no error. SQL Server reports error 3701 for it.
                If nextWord = "PROC" OrElse nextWord = "PROCEDURE" OrElse nextWord = "FUNCTION" Then
                    Using cmd = Db.CreateCommand()
                        cmd.CommandText = "DELETE FROM p3_procedures WHERE name = @n"
                        cmd.Parameters.AddWithValue("@n", BareName(stmt(2).Text))
                        cmd.ExecuteNonQuery()
                    End Using
                Else
                    Execute(stmt, scope, w)
                End If
            Case Else
                Execute(stmt, scope, w)
        End Select
    End Sub

    ''' <summary>Where the statement starting at start ends (exclusive): at ';' or at the next statement's first word.</summary>
    Private Shared Function StatementEnd(ByVal toks As List(Of Tok), ByVal start As Integer) As Integer
        Dim first = toks(start).Up
        Dim depth = 0, caseDepth = 0
        Dim seenSet = False, seenRows = False
        For j = start + 1 To toks.Count - 1
            Dim t = toks(j)
            If t.Kind = TokKind.Sym Then
                If t.Text = "(" Then depth += 1
                If t.Text = ")" Then depth -= 1
                If depth < 0 OrElse (depth = 0 AndAlso t.Text = ";") Then Return j
                Continue For
            End If
            If depth > 0 Then Continue For
            Dim u = t.Up
            If u = "CASE" Then caseDepth += 1
            If u = "END" AndAlso caseDepth > 0 Then caseDepth -= 1 : Continue For
            If u = "VALUES" Then seenRows = True
            If Not Starts.Contains(u) OrElse (u = "ELSE" AndAlso caseDepth > 0) Then Continue For
            Dim prev = toks(j - 1).Up
            If u = "SELECT" AndAlso (prev = "UNION" OrElse prev = "ALL" OrElse prev = "EXCEPT" OrElse prev = "INTERSECT" OrElse first = "CREATE") Then Continue For
            If u = "SELECT" AndAlso first = "INSERT" AndAlso Not seenRows Then seenRows = True : Continue For
            If u = "SET" AndAlso first = "UPDATE" AndAlso Not seenSet Then seenSet = True : Continue For
            If (u = "DELETE" OrElse u = "UPDATE") AndAlso prev = "ON" Then Continue For
            Return j
        Next
        Return toks.Count
    End Function

    ''' <summary>Splits toks(from .. till-1) at top-level commas.</summary>
    Private Shared Function Split(ByVal toks As List(Of Tok), ByVal from As Integer, ByVal till As Integer) As List(Of List(Of Tok))
        Dim wrapped As New List(Of Tok) From {New Tok(TokKind.Sym, "(")}
        wrapped.AddRange(toks.GetRange(from, till - from))
        wrapped.Add(New Tok(TokKind.Sym, ")"))
        Return Tsql.SplitArgs(wrapped, 0, wrapped.Count - 1)
    End Function

    Private Shared Function BareName(ByVal name As String) As String
        Dim parts = name.Split("."c)
        Return parts(parts.Length - 1).Trim(""""c)
    End Function

    Private Sub Bind(ByVal cmd As SqliteCommand, ByVal stmt As IEnumerable(Of Tok), ByVal scope As Scope)
        For Each t In stmt
            If t.Kind <> TokKind.Var OrElse t.Text.StartsWith("@@") OrElse cmd.Parameters.Contains(t.Text) Then Continue For
            If Not scope.Vars.ContainsKey(t.Text) Then Throw New TsqlException(137, "Must declare the scalar variable """ & t.Text & """.")
            cmd.Parameters.AddWithValue(t.Text, Tsql.ToStored(scope.Vars(t.Text)))
        Next
    End Sub

    Private Function Eval(ByVal expr As List(Of Tok), ByVal scope As Scope) As Object
        Dim stmt As New List(Of Tok) From {New Tok(TokKind.Word, "SELECT")}
        stmt.AddRange(expr)
        Using cmd = Db.CreateCommand()
            cmd.CommandText = Tsql.Translate(stmt, TypeLookup(scope))
            Bind(cmd, stmt, scope)
            Dim v = cmd.ExecuteScalar()
            Return If(v, DBNull.Value)
        End Using
    End Function

    ''' <summary>Runs one plain statement and sends its result set or its row count.</summary>
    Private Sub Execute(ByVal stmt As List(Of Tok), ByVal scope As Scope, ByVal w As TdsWriter)
        Dim first = stmt(0).Up
        ' With FMTONLY on, statements other than SELECT are skipped. A SELECT is still executed
        ' and only its rows are withheld. SQL Server runs neither and sends the metadata alone.
        If FmtOnly AndAlso first <> "SELECT" Then Return
        Dim lookup = TypeLookup(scope)
        Using cmd = Db.CreateCommand()
            cmd.CommandText = Tsql.Translate(stmt, lookup)
            Bind(cmd, stmt, scope)
            Using rd = cmd.ExecuteReader()
                If rd.FieldCount = 0 Then
                    Dim n = rd.RecordsAffected
                    Dim counted = n >= 0 AndAlso Not NoCount
                    Dim curCmd = If(first = "INSERT", &HC3, If(first = "DELETE", &HC4, If(first = "UPDATE", &HC5, 0)))
                    w.Done(scope.DoneToken, TdsWriter.DoneMore Or If(counted, TdsWriter.DoneCount, 0), curCmd, Math.Max(n, 0))
                    Return
                End If
                Dim schema = rd.GetSchemaTable()
                Dim rows As New List(Of Object())
                While rd.Read()
                    Dim values(rd.FieldCount - 1) As Object
                    rd.GetValues(values)
                    rows.Add(values)
                End While
                Dim cols = Describe(rd, schema, rows, cmd.CommandText, Tsql.SelectTypes(stmt, lookup))
                w.ColMetadata(cols)
                If Browse Then w.BrowseInfo(cols)
                If Not FmtOnly Then
                    For Each r In rows
                        w.Row(cols, r)
                    Next
                End If
                w.Done(scope.DoneToken, TdsWriter.DoneMore Or If(NoCount, 0, TdsWriter.DoneCount), &HC1, rows.Count)
            End Using
        End Using
    End Sub

    ''' <summary>Columns of a table as SQLite holds them: declared type, NOT NULL and primary-key position.</summary>
    Private Function TableInfo(ByVal table As String) As Dictionary(Of String, Object())
        Dim info As New Dictionary(Of String, Object())(StringComparer.OrdinalIgnoreCase)
        Using cmd = Db.CreateCommand()
            cmd.CommandText = "SELECT name, type, ""notnull"", pk FROM pragma_table_info(@t)"
            cmd.Parameters.AddWithValue("@t", table)
            Using rd = cmd.ExecuteReader()
                While rd.Read()
                    info(rd.GetString(0)) = {rd.GetString(1), rd.GetInt64(2) = 1, rd.GetInt64(3) > 0}
                End While
            End Using
        End Using
        Return info
    End Function

    Private Function Describe(ByVal rd As SqliteDataReader, ByVal schema As DataTable, ByVal rows As List(Of Object()), ByVal sql As String,
                              ByVal types As List(Of String)) As List(Of ResultColumn)
        Dim cols As New List(Of ResultColumn)
        Dim tables As New Dictionary(Of String, Dictionary(Of String, Object()))(StringComparer.OrdinalIgnoreCase)
        For i = 0 To rd.FieldCount - 1
            Dim c As New ResultColumn With {.Name = rd.GetName(i)}
            Dim table = TryCast(schema.Rows(i)("BaseTableName"), String)
            Dim column = TryCast(schema.Rows(i)("BaseColumnName"), String)
            Dim declared As String = Nothing
            If Not String.IsNullOrEmpty(table) AndAlso Not String.IsNullOrEmpty(column) Then
                If Not tables.ContainsKey(table) Then tables(table) = TableInfo(table)
                If tables(table).ContainsKey(column) Then
                    Dim info = tables(table)(column)
                    declared = CStr(info(0))
                    c.Nullable = Not CBool(info(1))
                    c.IsKey = CBool(info(2))
                    c.BaseTable = table
                    c.BaseColumn = column
                End If
            End If
            ' An expression without an alias has no name, as in SQL Server (SQLite names it by its text).
            If c.BaseTable Is Nothing AndAlso Not Regex.IsMatch(c.Name, "^\w+$") AndAlso
               sql.IndexOf("AS """ & c.Name.Replace("""", """""") & """", StringComparison.OrdinalIgnoreCase) < 0 Then c.Name = ""
            Dim index = i
            ' An expression takes the type SQL Server gives it where its values fit it (text only when there are none).
            If declared Is Nothing AndAlso i < types.Count AndAlso types(i) IsNot Nothing AndAlso
               rows.All(Function(r) Fits(types(index), r(index))) Then declared = types(i)
            SetType(c, declared, rows, index)
            If rows.Any(Function(r) Tsql.IsNullValue(r(index))) Then c.Nullable = True
            cols.Add(c)
        Next
        ' Key columns count only when the whole primary key of their table is in the result.
        For Each kv In tables
            Dim keyCols = kv.Value.Where(Function(x) CBool(x.Value(2))).Select(Function(x) x.Key)
            Dim table = kv.Key
            Dim whole = keyCols.All(Function(k) cols.Any(Function(c) c.IsKey AndAlso c.BaseTable = table AndAlso String.Equals(c.BaseColumn, k, StringComparison.OrdinalIgnoreCase)))
            If Not whole Then cols.Where(Function(c) c.BaseTable = table).ToList().ForEach(Sub(c) c.IsKey = False)
        Next
        Return cols
    End Function

    Private Shared Function Fits(ByVal type As String, ByVal v As Object) As Boolean
        If Tsql.IsNullValue(v) Then Return True
        Dim d As DateTime
        If Regex.IsMatch(type, "^(date|smalldatetime)") Then Return Tsql.TryDate(v, d)
        If Regex.IsMatch(type, "^(n?(var)?char|n?text)") Then Return False
        If TypeOf v Is String Then Return Regex.IsMatch(CStr(v), "^\s*[-+]?\d*\.?\d+\s*$")
        Return TypeOf v Is Long OrElse TypeOf v Is Double
    End Function

    ''' <summary>Declared types for Tsql.SelectTypes: lookup(table, column), lookup("@", variable), lookup("()", function).</summary>
    Private Function TypeLookup(ByVal scope As Scope) As Func(Of String, String, String)
        Dim tables As New Dictionary(Of String, Dictionary(Of String, Object()))(StringComparer.OrdinalIgnoreCase)
        Return Function(owner, name)
                   If owner = "@" Then Return If(scope.Types.ContainsKey(name), scope.Types(name).ToLowerInvariant(), Nothing)
                   If owner = "()" Then
                       Using cmd = Db.CreateCommand()
                           cmd.CommandText = "SELECT returns FROM p3_procedures WHERE name = @n"
                           cmd.Parameters.AddWithValue("@n", BareName(name))
                           Return TryCast(cmd.ExecuteScalar(), String)?.ToLowerInvariant()
                       End Using
                   End If
                   If Not tables.ContainsKey(owner) Then tables(owner) = TableInfo(owner)
                   If Not tables(owner).ContainsKey(name) Then Return Nothing
                   Return Regex.Replace(CStr(tables(owner)(name)(0)).ToLowerInvariant(), "^integer\b.*", "int")
               End Function
    End Function

    ''' <summary>The SQL Server type of a column: its declared type, or for an expression the kind of its values.</summary>
    Private Shared Sub SetType(ByVal c As ResultColumn, ByVal declared As String, ByVal rows As List(Of Object()), ByVal i As Integer)
        Dim m = Regex.Match(If(declared, "").ToLowerInvariant(), "^\s*(\w+)\s*(?:\(\s*(\d+)\s*(?:,\s*(\d+)\s*)?\))?")
        Dim name = m.Groups(1).Value
        Select Case name
            Case "integer" : c.SqlType = "int"
            Case "int", "smallint", "tinyint", "bigint", "bit", "money", "smallmoney", "float", "real", "datetime", "smalldatetime", "date",
                 "uniqueidentifier", "text", "ntext", "image"
                c.SqlType = name
            Case "decimal", "numeric"
                c.SqlType = name
                c.Precision = If(m.Groups(2).Success, CInt(m.Groups(2).Value), 18)
                c.Scale = If(m.Groups(3).Success, CInt(m.Groups(3).Value), 0)
            Case "char", "varchar", "nchar", "nvarchar", "binary", "varbinary"
                If m.Groups(2).Success Then
                    c.SqlType = name : c.Size = CInt(m.Groups(2).Value)
                Else
                    c.SqlType = If(name.StartsWith("n"), "ntext", If(name.Contains("bin"), "image", "text"))
                End If
            Case Else
                c.BaseTable = Nothing
                Dim kind = rows.Select(Function(r) r(i)).Where(Function(v) Not Tsql.IsNullValue(v)).ToList()
                If kind.Count = 0 Then
                    c.SqlType = "int"
                ElseIf kind.All(Function(v) TypeOf v Is Long) Then
                    c.SqlType = If(kind.All(Function(v) CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue), "int", "bigint")
                ElseIf kind.All(Function(v) TypeOf v Is Long OrElse TypeOf v Is Double) Then
                    c.SqlType = "float"
                ElseIf kind.All(Function(v) TypeOf v Is String AndAlso Regex.IsMatch(CStr(v), "^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d\.\d{3}$")) Then
                    c.SqlType = "datetime"
                ElseIf kind.All(Function(v) TypeOf v Is Byte()) Then
                    c.Size = Math.Max(1, kind.Max(Function(v) CType(v, Byte()).Length))
                    c.SqlType = If(c.Size > 8000, "image", "varbinary")
                Else
                    c.Size = Math.Max(1, kind.Max(Function(v) Tsql.ToText(v).Length))
                    c.SqlType = If(c.Size > 4000, "ntext", "nvarchar")
                End If
        End Select
    End Sub

    Private Sub StoreProcedure(ByVal toks As List(Of Tok), ByVal pos As Integer)
        Dim asAt = pos + 3, depth = 0
        While asAt < toks.Count AndAlso Not (depth = 0 AndAlso toks(asAt).Up = "AS")
            If toks(asAt).Text = "(" Then depth += 1
            If toks(asAt).Text = ")" Then depth -= 1
            asAt += 1
        End While
        Dim params = toks.GetRange(pos + 3, asAt - pos - 3)
        Dim returnsAt = params.FindIndex(Function(t) t.Up = "RETURNS")
        Dim returns As Object = DBNull.Value
        If returnsAt >= 0 Then
            returns = String.Join("", params.Skip(returnsAt + 1).Select(Function(t) t.Text))
            params = params.GetRange(0, returnsAt)
        End If
        If params.Count > 0 AndAlso params(0).Text = "(" Then params = params.GetRange(1, params.Count - 2)
        Using cmd = Db.CreateCommand()
            cmd.CommandText = "INSERT OR REPLACE INTO p3_procedures (name, params, body, returns) VALUES (@n, @p, @b, @r)"
            ' Routines are kept under the last part of their name only, compared without case. So
            ' dbo.Name and another schema's Name are one routine here, while SQL Server keeps a
            ' separate routine for each schema.
            cmd.Parameters.AddWithValue("@n", BareName(toks(pos + 2).Text))
            cmd.Parameters.AddWithValue("@p", Tsql.Render(params))
            cmd.Parameters.AddWithValue("@b", Tsql.Render(toks.Skip(asAt + 1)))
            cmd.Parameters.AddWithValue("@r", returns)
            cmd.ExecuteNonQuery()
        End Using
        If returnsAt >= 0 Then RegisterFunction(BareName(toks(pos + 2).Text))
    End Sub

    ''' <summary>Parameters, body and return type (Nothing for a procedure) of a stored routine.</summary>
    Private Function LoadRoutine(ByVal name As String) As String()
        Using cmd = Db.CreateCommand()
            cmd.CommandText = "SELECT params, body, returns FROM p3_procedures WHERE name = @n"
            cmd.Parameters.AddWithValue("@n", BareName(name))
            Using rd = cmd.ExecuteReader()
                If Not rd.Read() Then Throw New TsqlException(2812, "Could not find stored procedure '" & BareName(name) & "'.")
                Return {rd.GetString(0), rd.GetString(1), If(rd.IsDBNull(2), Nothing, rd.GetString(2))}
            End Using
        End Using
    End Function

    ''' <summary>Binds arguments to a routine's parameters, converted to their declared types; defaults fill the rest.</summary>
    Private Function BindParams(ByVal name As String, ByVal params As String, ByVal positional As List(Of Object), ByVal named As Dictionary(Of String, Object)) As Scope
        Dim scope As New Scope With {.DoneToken = &HFF}
        Dim ptoks = Tsql.Tokenize(params)
        If ptoks.Count = 0 Then Return scope
        Dim index = 0
        For Each p In Split(ptoks, 0, ptoks.Count)
            Dim pname = p(0).Text
            Dim eq = p.FindIndex(Function(t) t.Text = "=")
            ' OUTPUT and OUT are dropped from the parameter list. A value assigned to such a
            ' parameter stays in this scope and is never sent back to the caller, whereas SQL
            ' Server returns it.
            Dim words = p.Where(Function(t) t.Up <> "AS" AndAlso t.Up <> "OUTPUT" AndAlso t.Up <> "OUT").ToList()
            scope.Types(pname) = String.Join("", words.Skip(1).TakeWhile(Function(t) t.Text <> "=").Select(Function(t) t.Text))
            Dim value As Object
            If index < positional.Count Then
                value = positional(index)
            ElseIf named.ContainsKey(pname) Then
                value = named(pname)
            ElseIf eq > 0 Then
                value = Eval(words.SkipWhile(Function(t) t.Text <> "=").Skip(1).ToList(), scope)
            Else
                Throw New TsqlException(201, "Procedure or function '" & BareName(name) & "' expects parameter '" & pname & "', which was not supplied.")
            End If
            scope.Assign(pname, value)
            index += 1
        Next
        Return scope
    End Function

    Private Sub RunBody(ByVal body As String, ByVal scope As Scope, ByVal w As TdsWriter)
        Dim toks = Tsql.Tokenize(body)
        Dim pos = 0
        While pos < toks.Count
            RunStatement(toks, pos, scope, w, True)
        End While
    End Sub

    ''' <summary>Runs a stored procedure with its arguments bound to its parameters.</summary>
    Private Sub RunProcedure(ByVal name As String, ByVal positional As List(Of Object), ByVal named As Dictionary(Of String, Object),
                             ByVal w As TdsWriter, ByVal asRpc As Boolean)
        Dim routine = LoadRoutine(name)
        Dim scope = BindParams(name, routine(0), positional, named)
        Dim status = 0
        Try
            RunBody(routine(1), scope, w)
        Catch r As ReturnSignal
            status = CInt(Convert.ToInt64(Tsql.ToNumber(r.Value)))
        End Try
        w.ReturnStatus(status)
        w.Done(&HFE, If(asRpc, 0, TdsWriter.DoneMore), 0, 0)
    End Sub
End Class
