' Stand-in for Microsoft SQL Server's T-SQL dialect: the one place where the T-SQL that the
' program sends is turned into SQLite SQL, with SQL Server's built-in functions (GETDATE,
' CONVERT, ISNULL, LEN, LEFT, RIGHT, DATEDIFF, DATEADD, YEAR, MONTH, DAY), `+` joining strings,
' [bracketed] names, TOP n, string aliases, M/D/YYYY dates, case-insensitive comparison, old
' outer joins (*=, =*) and SQL Server's result types of expressions.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Microsoft.Data.Sqlite

Public Enum TokKind
    Word        ' keyword or plain (possibly dotted) name
    Name        ' [bracketed] or "quoted" name, already in SQLite form
    Str
    Num
    Var         ' @name or @@name
    Sym
End Enum

Public Class Tok
    Public Kind As TokKind
    Public Text As String

    Sub New(ByVal kind As TokKind, ByVal text As String)
        Me.Kind = kind
        Me.Text = text
    End Sub

    Public ReadOnly Property Up As String
        Get
            Return If(Kind = TokKind.Word, Text.ToUpperInvariant(), "")
        End Get
    End Property

    Public Function Render() As String
        If Kind = TokKind.Str Then Return "'" & Text.Replace("'", "''") & "'"
        Return Text
    End Function
End Class

Public Module Tsql
    Public ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
    Private ReadOnly US As New CultureInfo("en-US")
    Public Const DateFormat As String = "yyyy-MM-dd HH:mm:ss.fff"

    ' Words that end an operand of `+` and are never function names.
    Public ReadOnly Keywords As New HashSet(Of String)(
        ("SELECT FROM WHERE AND OR NOT ON AS BY ORDER GROUP HAVING INSERT INTO VALUES UPDATE SET DELETE " &
         "EXEC EXECUTE IF ELSE BEGIN END DECLARE CREATE DROP ALTER PRINT RETURN USE WHILE CASE WHEN THEN " &
         "IS IN LIKE BETWEEN EXISTS UNION ALL DISTINCT TOP JOIN INNER OUTER CROSS FULL ASC DESC ESCAPE " &
         "COLLATE LIMIT TABLE PROCEDURE PROC").Split(" "c))

    ' ---------------------------------------------------------------- tokens

    Public Function Tokenize(ByVal sql As String) As List(Of Tok)
        Dim raw As New List(Of Tok)
        Dim i = 0, n = sql.Length
        While i < n
            Dim c = sql(i)
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf c = "-"c AndAlso i + 1 < n AndAlso sql(i + 1) = "-"c Then
                While i < n AndAlso sql(i) <> vbLf : i += 1 : End While
            ElseIf c = "/"c AndAlso i + 1 < n AndAlso sql(i + 1) = "*"c Then
                Dim e = sql.IndexOf("*/", i + 2)
                i = If(e < 0, n, e + 2)
            ElseIf c = "'"c OrElse ((c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso sql(i + 1) = "'"c) Then
                If c <> "'"c Then i += 1
                Dim sb As New StringBuilder
                i += 1
                While i < n
                    If sql(i) = "'"c Then
                        If i + 1 < n AndAlso sql(i + 1) = "'"c Then sb.Append("'"c) : i += 2 : Continue While
                        Exit While
                    End If
                    sb.Append(sql(i)) : i += 1
                End While
                i += 1
                raw.Add(New Tok(TokKind.Str, sb.ToString()))
            ElseIf c = "["c OrElse c = """"c Then
                Dim close = If(c = "["c, "]"c, """"c)
                Dim sb As New StringBuilder
                i += 1
                While i < n
                    If sql(i) = close Then
                        If i + 1 < n AndAlso sql(i + 1) = close Then sb.Append(close) : i += 2 : Continue While
                        Exit While
                    End If
                    sb.Append(sql(i)) : i += 1
                End While
                i += 1
                raw.Add(New Tok(TokKind.Name, """" & sb.ToString().Replace("""", """""") & """"))
            ElseIf c = "@"c Then
                Dim s = i
                i += 1
                While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse "_@#$".IndexOf(sql(i)) >= 0) : i += 1 : End While
                raw.Add(New Tok(TokKind.Var, sql.Substring(s, i - s).ToLowerInvariant()))
            ElseIf c = "0"c AndAlso i + 1 < n AndAlso (sql(i + 1) = "x"c OrElse sql(i + 1) = "X"c) Then
                Dim m = Regex.Match(sql.Substring(i + 2), "^[0-9A-Fa-f]*")
                ' An odd count of hex digits gets a 0 added at the end here, so 0x1 becomes X'10';
                ' SQL Server pads at the front instead and reads 0x1 as 0x01.
                raw.Add(New Tok(TokKind.Num, "X'" & m.Value & If(m.Length Mod 2 = 1, "0", "") & "'"))
                i += 2 + m.Length
            ElseIf Char.IsDigit(c) OrElse (c = "."c AndAlso i + 1 < n AndAlso Char.IsDigit(sql(i + 1))) Then
                Dim m = Regex.Match(sql.Substring(i), "^\d*\.?\d*([eE][-+]?\d+)?")
                raw.Add(New Tok(TokKind.Num, m.Value))
                i += m.Length
            ElseIf Char.IsLetter(c) OrElse c = "_"c OrElse c = "#"c Then
                Dim s = i
                While i < n AndAlso (Char.IsLetterOrDigit(sql(i)) OrElse "_$#".IndexOf(sql(i)) >= 0) : i += 1 : End While
                raw.Add(New Tok(TokKind.Word, sql.Substring(s, i - s)))
            Else
                Dim two = If(i + 1 < n, sql.Substring(i, 2), "")
                If two = "<=" OrElse two = ">=" OrElse two = "<>" OrElse two = "!=" OrElse two = "*=" OrElse two = "=*" Then
                    raw.Add(New Tok(TokKind.Sym, two)) : i += 2
                Else
                    raw.Add(New Tok(TokKind.Sym, c.ToString())) : i += 1
                End If
            End If
        End While
        ' Join dotted names (dropping the owner dbo) into one token.
        Dim out As New List(Of Tok)
        Dim k = 0
        While k < raw.Count
            Dim t = raw(k)
            If (t.Kind = TokKind.Word OrElse t.Kind = TokKind.Name) AndAlso Not Keywords.Contains(t.Up) Then
                Dim parts As New List(Of Tok) From {t}
                While k + 2 < raw.Count AndAlso raw(k + 1).Text = "." AndAlso
                      (raw(k + 2).Kind = TokKind.Word OrElse raw(k + 2).Kind = TokKind.Name OrElse raw(k + 2).Text = "*")
                    parts.Add(raw(k + 2)) : k += 2
                End While
                If parts.Count > 1 Then
                    Dim owner = parts.FindLastIndex(Function(p) p.Text.Trim(""""c).Equals("dbo", StringComparison.OrdinalIgnoreCase))
                    If owner >= 0 AndAlso owner < parts.Count - 1 Then parts.RemoveRange(0, owner + 1)
                    Dim kind = If(parts.Count = 1, parts(0).Kind, TokKind.Name)
                    t = New Tok(kind, String.Join(".", parts.Select(Function(p) p.Text)))
                End If
            End If
            out.Add(t)
            k += 1
        End While
        Return out
    End Function

    Public Function Render(ByVal toks As IEnumerable(Of Tok)) As String
        Return String.Join(" ", toks.Select(Function(t) t.Render()))
    End Function

    Private Function IsOperandEnd(ByVal t As Tok) As Boolean
        If t.Kind = TokKind.Sym Then Return t.Text = ")"
        If t.Kind = TokKind.Word Then Return t.Up = "NULL" OrElse t.Up = "END" OrElse Not Keywords.Contains(t.Up)
        Return True
    End Function

    Private Function IsFunction(ByVal toks As List(Of Tok), ByVal i As Integer) As Boolean
        Return i + 1 < toks.Count AndAlso toks(i + 1).Text = "(" AndAlso
               (toks(i).Kind = TokKind.Word OrElse toks(i).Kind = TokKind.Name) AndAlso
               (Not Keywords.Contains(toks(i).Up))
    End Function

    ''' <summary>Index of the parenthesis that closes the one at i.</summary>
    Public Function CloseParen(ByVal toks As List(Of Tok), ByVal i As Integer) As Integer
        Dim depth = 0
        For j = i To toks.Count - 1
            If toks(j).Text = "(" AndAlso toks(j).Kind = TokKind.Sym Then depth += 1
            If toks(j).Text = ")" AndAlso toks(j).Kind = TokKind.Sym Then
                depth -= 1
                If depth = 0 Then Return j
            End If
        Next
        Throw New TsqlException(102, "Incorrect syntax near '('.")
    End Function

    ''' <summary>Splits the tokens between two parentheses at their top-level commas.</summary>
    Public Function SplitArgs(ByVal toks As List(Of Tok), ByVal open As Integer, ByVal close As Integer) As List(Of List(Of Tok))
        Dim args As New List(Of List(Of Tok)) From {New List(Of Tok)}
        Dim depth = 0
        For j = open + 1 To close - 1
            Dim t = toks(j)
            If t.Kind = TokKind.Sym AndAlso t.Text = "(" Then depth += 1
            If t.Kind = TokKind.Sym AndAlso t.Text = ")" Then depth -= 1
            If depth = 0 AndAlso t.Kind = TokKind.Sym AndAlso t.Text = "," Then
                args.Add(New List(Of Tok))
            Else
                args.Last().Add(t)
            End If
        Next
        Return args
    End Function

    ' ---------------------------------------------------------------- statements

    ''' <summary>Turns one T-SQL statement into SQLite SQL.</summary>
    Public Function Translate(ByVal source As List(Of Tok), Optional ByVal lookup As Func(Of String, String, String) = Nothing) As String
        Dim toks As New List(Of Tok)(source)
        ' INSERT t ... and DELETE t ... need INTO and FROM in SQLite.
        If toks.Count > 1 AndAlso toks(0).Up = "INSERT" AndAlso toks(1).Up <> "INTO" Then toks.Insert(1, New Tok(TokKind.Word, "INTO"))
        If toks.Count > 1 AndAlso toks(0).Up = "DELETE" AndAlso toks(1).Up <> "FROM" Then toks.Insert(1, New Tok(TokKind.Word, "FROM"))
        RewriteOuterJoins(toks)
        Dim i = 0
        While i < toks.Count
            Dim t = toks(i)
            If t.Kind = TokKind.Var Then
                Select Case t.Text
                    ' last_insert_rowid() gives 0 before any insert on the connection, and after
                    ' an insert into a table without an identity column it gives that row's rowid.
                    ' SQL Server's @@IDENTITY gives NULL in both cases.
                    Case "@@identity" : toks(i) = New Tok(TokKind.Word, "last_insert_rowid()")
                    ' changes() counts only the rows of the last INSERT, UPDATE or DELETE. After a
                    ' SELECT it still gives that earlier count, while SQL Server's @@ROWCOUNT
                    ' gives the rows the SELECT returned.
                    Case "@@rowcount" : toks(i) = New Tok(TokKind.Word, "changes()")
                End Select
            ElseIf t.Up = "AS" AndAlso i + 1 < toks.Count AndAlso toks(i + 1).Kind = TokKind.Str Then
                toks(i + 1) = New Tok(TokKind.Name, """" & toks(i + 1).Text.Replace("""", """""") & """")
            ElseIf t.Up = "TOP" Then
                MoveTop(toks, i)
                Continue While
            ElseIf IsFunction(toks, i) Then
                MapFunction(toks, i, lookup)
            End If
            i += 1
        End While
        RewritePlus(toks)
        Return Render(toks)
    End Function

    ''' <summary>
    ''' The old outer joins of a WHERE clause (a.x *= b.y keeps every row of a, a.x =* b.y every row
    ''' of b) become LEFT JOINs in FROM. A condition on the inner table alone joins with it, as SQL
    ''' Server applies it, so rows of the outer table without a match still come back.
    ''' </summary>
    Private Sub RewriteOuterJoins(ByVal toks As List(Of Tok))
        If Not toks.Any(Function(t) t.Kind = TokKind.Sym AndAlso (t.Text = "*=" OrElse t.Text = "=*")) Then Return
        Dim depth = 0, fromAt = -1, whereAt = -1, endAt = toks.Count
        For j = 0 To toks.Count - 1
            If toks(j).Kind = TokKind.Sym AndAlso toks(j).Text = "(" Then depth += 1
            If toks(j).Kind = TokKind.Sym AndAlso toks(j).Text = ")" Then depth -= 1
            If depth <> 0 Then Continue For
            Dim u = toks(j).Up
            If u = "FROM" AndAlso fromAt < 0 Then fromAt = j
            If u = "WHERE" AndAlso fromAt >= 0 AndAlso whereAt < 0 Then whereAt = j
            If whereAt >= 0 AndAlso endAt = toks.Count AndAlso ({"GROUP", "ORDER", "HAVING", "UNION"}.Contains(u) OrElse toks(j).Text = ";") Then endAt = j
        Next
        If whereAt < 0 Then Return
        Dim wrapped As New List(Of Tok) From {New Tok(TokKind.Sym, "(")}
        wrapped.AddRange(toks.GetRange(fromAt + 1, whereAt - fromAt - 1))
        wrapped.Add(New Tok(TokKind.Sym, ")"))
        Dim tables = SplitArgs(wrapped, 0, wrapped.Count - 1)
        ' The WHERE clause as a list of conditions joined by AND.
        Dim conds As New List(Of List(Of Tok)) From {New List(Of Tok)}
        depth = 0
        For j = whereAt + 1 To endAt - 1
            Dim t = toks(j)
            If t.Kind = TokKind.Sym AndAlso t.Text = "(" Then depth += 1
            If t.Kind = TokKind.Sym AndAlso t.Text = ")" Then depth -= 1
            If depth = 0 AndAlso t.Up = "OR" Then Return
            If depth = 0 AndAlso t.Up = "AND" AndAlso Not conds.Last().Any(Function(x) x.Up = "BETWEEN") Then
                conds.Add(New List(Of Tok))
            Else
                conds.Last().Add(t)
            End If
        Next
        Dim tableOf = Function(item As List(Of Tok)) item.Last().Text.Trim(""""c).ToLowerInvariant()
        Dim qualifiers = Function(cond As IEnumerable(Of Tok)) cond.Where(Function(t) (t.Kind = TokKind.Word OrElse t.Kind = TokKind.Name) AndAlso t.Text.Contains(".")).
            Select(Function(t) t.Text.Substring(0, t.Text.LastIndexOf("."c)).Trim(""""c).ToLowerInvariant()).Distinct().ToList()
        ' Each inner table with the outer table it hangs on and its ON conditions.
        Dim outerOf As New Dictionary(Of String, String), onConds As New Dictionary(Of String, List(Of List(Of Tok)))
        For Each c In conds.ToList()
            Dim op = c.FindIndex(Function(t) t.Kind = TokKind.Sym AndAlso (t.Text = "*=" OrElse t.Text = "=*"))
            If op < 0 Then Continue For
            Dim sides = {qualifiers(c.Take(op)), qualifiers(c.Skip(op + 1))}
            If sides(0).Count <> 1 OrElse sides(1).Count <> 1 Then Continue For
            Dim keep = If(c(op).Text = "*=", sides(0)(0), sides(1)(0)), inner = If(c(op).Text = "*=", sides(1)(0), sides(0)(0))
            c(op) = New Tok(TokKind.Sym, "=")
            outerOf(inner) = keep
            If Not onConds.ContainsKey(inner) Then onConds(inner) = New List(Of List(Of Tok))
            onConds(inner).Add(c)
            conds.Remove(c)
        Next
        For Each c In conds.ToList()
            Dim q = qualifiers(c)
            If q.Count = 1 AndAlso onConds.ContainsKey(q(0)) Then onConds(q(0)).Add(c) : conds.Remove(c)
        Next
        Dim from As New List(Of Tok)
        For Each item In tables.Where(Function(x) Not outerOf.ContainsKey(tableOf(x)))
            If from.Count > 0 Then from.Add(New Tok(TokKind.Sym, ","))
            from.AddRange(item)
            For Each inner In tables.Where(Function(x) outerOf.ContainsKey(tableOf(x)) AndAlso outerOf(tableOf(x)) = tableOf(item))
                from.Add(New Tok(TokKind.Word, "LEFT JOIN"))
                from.AddRange(inner)
                from.Add(New Tok(TokKind.Word, "ON"))
                from.AddRange(Joined(onConds(tableOf(inner))))
            Next
        Next
        Dim where = Joined(conds)
        If where.Count > 0 Then where.Insert(0, toks(whereAt))
        toks.RemoveRange(fromAt + 1, endAt - fromAt - 1)
        toks.InsertRange(fromAt + 1, from.Concat(where))
    End Sub

    Private Function Joined(ByVal conds As List(Of List(Of Tok))) As List(Of Tok)
        Dim out As New List(Of Tok)
        For Each c In conds
            If out.Count > 0 Then out.Add(New Tok(TokKind.Word, "AND"))
            out.AddRange(c)
        Next
        Return out
    End Function

    ''' <summary>SELECT TOP n ... becomes SELECT ... LIMIT n at the end of that SELECT.</summary>
    Private Sub MoveTop(ByVal toks As List(Of Tok), ByVal i As Integer)
        Dim count As List(Of Tok)
        If toks(i + 1).Text = "(" Then
            Dim c = CloseParen(toks, i + 1)
            count = toks.GetRange(i + 1, c - i)
        Else
            count = toks.GetRange(i + 1, 1)
        End If
        toks.RemoveRange(i, count.Count + 1)
        ' TOP n PERCENT becomes LIMIT -1, which returns every row. SQL Server returns only that
        ' share of the rows.
        If i < toks.Count AndAlso toks(i).Up = "PERCENT" Then toks.RemoveAt(i) : count = New List(Of Tok) From {New Tok(TokKind.Num, "-1")}
        Dim depth = 0, j = i
        While j < toks.Count
            If toks(j).Text = "(" AndAlso toks(j).Kind = TokKind.Sym Then depth += 1
            If toks(j).Text = ")" AndAlso toks(j).Kind = TokKind.Sym Then
                If depth = 0 Then Exit While
                depth -= 1
            End If
            If depth = 0 AndAlso (toks(j).Up = "UNION" OrElse toks(j).Text = ";") Then Exit While
            j += 1
        End While
        toks.Insert(j, New Tok(TokKind.Word, "LIMIT " & Render(count)))
    End Sub

    ''' <summary>Replaces a T-SQL built-in call at i by its SQLite form.</summary>
    Private Sub MapFunction(ByVal toks As List(Of Tok), ByVal i As Integer, ByVal lookup As Func(Of String, String, String))
        Dim name = toks(i).Text.ToLowerInvariant()
        Dim close = CloseParen(toks, i + 1)
        Select Case name
            Case "getdate" : toks(i) = New Tok(TokKind.Word, "p3_now")
            Case "isnull" : toks(i) = New Tok(TokKind.Word, "ifnull")
            Case "len", "left", "right" : toks(i) = New Tok(TokKind.Word, "p3_" & name)
            Case "scope_identity" : toks(i) = New Tok(TokKind.Word, "last_insert_rowid")
            ' SQLite's substr counts a negative start from the end of the string.
            ' SUBSTRING('abcdef', -1, 3) gives 'f' here, while SQL Server counts positions -1, 0
            ' and 1 and gives 'a'.
            Case "substring" : toks(i) = New Tok(TokKind.Word, "substr")
            Case "year", "month", "day"
                toks(i) = New Tok(TokKind.Word, "p3_datepart")
                toks.Insert(i + 2, New Tok(TokKind.Sym, ","))
                toks.Insert(i + 2, New Tok(TokKind.Str, name))
            Case "datediff", "dateadd", "datepart"
                ' The first argument is a bare date part name: pass it as text.
                toks(i) = New Tok(TokKind.Word, "p3_" & name)
                toks(i + 2) = New Tok(TokKind.Str, toks(i + 2).Text.ToLowerInvariant())
            Case "convert"
                ' CONVERT(type, x [, style]): the type goes in as text.
                Dim args = SplitArgs(toks, i + 1, close)
                Dim typeName = String.Join("", args(0).Select(Function(t) t.Text)).ToLowerInvariant()
                toks.RemoveRange(i + 2, args(0).Count)
                toks.Insert(i + 2, New Tok(TokKind.Str, typeName))
                toks(i) = New Tok(TokKind.Word, "p3_convert")
                AddScale(toks, i, typeName, args(1), args.Count = 2, lookup)
            Case "cast"
                ' CAST(x AS type) becomes p3_convert('type', x).
                Dim asAt = i + 2
                Dim depth = 0
                While asAt < close AndAlso Not (depth = 0 AndAlso toks(asAt).Up = "AS")
                    If toks(asAt).Text = "(" Then depth += 1
                    If toks(asAt).Text = ")" Then depth -= 1
                    asAt += 1
                End While
                Dim typeName = String.Join("", toks.GetRange(asAt + 1, close - asAt - 1).Select(Function(t) t.Text)).ToLowerInvariant()
                Dim source = toks.GetRange(i + 2, asAt - i - 2)
                toks.RemoveRange(asAt, close - asAt)
                toks.Insert(i + 2, New Tok(TokKind.Sym, ","))
                toks.Insert(i + 2, New Tok(TokKind.Str, typeName))
                toks(i) = New Tok(TokKind.Word, "p3_convert")
                AddScale(toks, i, typeName, source, True, lookup)
        End Select
    End Sub

    ''' <summary>Money or a decimal converted to text keeps its decimals ("12.50"): p3_convert gets the scale as a last argument.</summary>
    Private Sub AddScale(ByVal toks As List(Of Tok), ByVal i As Integer, ByVal typeName As String, ByVal source As List(Of Tok), ByVal noStyle As Boolean,
                         ByVal lookup As Func(Of String, String, String))
        If lookup Is Nothing OrElse Not Regex.IsMatch(typeName, "^n?(var)?char") Then Return
        Dim t = ExprType(source, TablesOf(toks), lookup)
        If t Is Nothing OrElse Not Regex.IsMatch(t, "^(money|smallmoney|decimal|numeric)") Then Return
        Dim close = CloseParen(toks, i + 1)
        toks.InsertRange(close, {New Tok(TokKind.Sym, ","), New Tok(TokKind.Num, If(t.Contains("money"), "2", Scale(t).ToString()))})
        If noStyle Then toks.InsertRange(close, {New Tok(TokKind.Sym, ","), New Tok(TokKind.Num, "0")})
    End Sub

    ''' <summary>a + b becomes p3_add(a, b), which joins strings and adds numbers as SQL Server does.</summary>
    Private Sub RewritePlus(ByVal toks As List(Of Tok))
        Do
            Dim p = -1
            For j = 1 To toks.Count - 1
                If toks(j).Kind = TokKind.Sym AndAlso toks(j).Text = "+" AndAlso IsOperandEnd(toks(j - 1)) Then p = j : Exit For
            Next
            If p < 0 Then Return
            If p = toks.Count - 1 Then Throw New TsqlException(102, "Incorrect syntax near '+'.")
            ' Left operand: back over operands joined by * / % - (left-associative).
            Dim s = p - 1
            Do
                If toks(s).Text = ")" AndAlso toks(s).Kind = TokKind.Sym Then
                    Dim depth = 0
                    For k = s To 0 Step -1
                        If toks(k).Text = ")" AndAlso toks(k).Kind = TokKind.Sym Then depth += 1
                        If toks(k).Text = "(" AndAlso toks(k).Kind = TokKind.Sym Then depth -= 1
                        If depth = 0 Then s = k : Exit For
                    Next
                    If s > 0 AndAlso IsFunction(toks, s - 1) Then s -= 1
                End If
                If s >= 2 AndAlso "*/%-".Contains(toks(s - 1).Text) AndAlso toks(s - 1).Kind = TokKind.Sym AndAlso IsOperandEnd(toks(s - 2)) Then
                    s -= 2
                Else
                    If s >= 1 AndAlso toks(s - 1).Text = "-" AndAlso toks(s - 1).Kind = TokKind.Sym Then s -= 1
                    Exit Do
                End If
            Loop
            ' Right operand: a term, then more terms joined by * / %.
            Dim e = p + 1
            If e < toks.Count AndAlso toks(e).Kind = TokKind.Sym AndAlso (toks(e).Text = "-" OrElse toks(e).Text = "+") Then e += 1
            Do
                If e < toks.Count AndAlso toks(e).Text = "(" Then
                    e = CloseParen(toks, e)
                ElseIf IsFunction(toks, e) Then
                    e = CloseParen(toks, e + 1)
                End If
                If e + 2 < toks.Count AndAlso "*/%".Contains(toks(e + 1).Text) AndAlso toks(e + 1).Kind = TokKind.Sym AndAlso toks(e + 1).Text.Length = 1 Then
                    e += 2
                Else
                    Exit Do
                End If
            Loop
            Dim left = toks.GetRange(s, p - s), right = toks.GetRange(p + 1, e - p)
            toks.RemoveRange(s, e - s + 1)
            Dim fn As New List(Of Tok) From {New Tok(TokKind.Word, "p3_add"), New Tok(TokKind.Sym, "(")}
            fn.AddRange(left) : fn.Add(New Tok(TokKind.Sym, ",")) : fn.AddRange(right) : fn.Add(New Tok(TokKind.Sym, ")"))
            toks.InsertRange(s, fn)
        Loop
    End Sub

    ''' <summary>
    ''' CREATE TABLE with SQL Server types. Text columns compare without case (COLLATE NOCASE) and
    ''' date columns by date (COLLATE P3DATE, so 'M/D/YYYY' literals compare right); triggers store
    ''' text written to a date column as yyyy-MM-dd HH:mm:ss.fff, to a number column as a number
    ''' ('' as 0) and to a bit column as 1 or 0 (-1 and 'True' as 1), as SQL Server converts it.
    ''' </summary>
    Public Function CreateTable(ByVal toks As List(Of Tok)) As List(Of String)
        Dim open = toks.FindIndex(Function(t) t.Text = "(")
        Dim close = CloseParen(toks, open)
        Dim table = Render(toks.GetRange(2, open - 2))
        Dim defs As New List(Of String), fixes As New List(Of String()), numeric = {"int", "smallint", "tinyint", "bigint", "decimal", "numeric", "money", "smallmoney", "float", "real"}
        Dim all = SplitArgs(toks, open, close)
        Dim identity = all.FirstOrDefault(Function(d) d.Any(Function(t) t.Up = "IDENTITY"))
        For Each def In all
            def.RemoveAll(Function(t) t.Up = "CLUSTERED" OrElse t.Up = "NONCLUSTERED")
            Dim w = def.FindIndex(Function(t) t.Up = "WITH")
            If w >= 0 AndAlso w + 1 < def.Count AndAlso def(w + 1).Text = "(" Then def.RemoveRange(w, CloseParen(def, w + 1) - w + 1)
            Dim onAt = def.FindIndex(Function(t) t.Up = "ON")
            If onAt >= 0 AndAlso onAt + 1 < def.Count AndAlso def(onAt + 1).Up <> "DELETE" AndAlso def(onAt + 1).Up <> "UPDATE" Then def.RemoveRange(onAt, 2)
            Dim first = def(0).Up
            If first = "CONSTRAINT" OrElse first = "PRIMARY" OrElse first = "UNIQUE" OrElse first = "FOREIGN" OrElse first = "CHECK" Then
                ' The identity column already is the key.
                Dim keyAt = def.FindIndex(Function(t) t.Up = "KEY")
                If identity IsNot Nothing AndAlso keyAt > 0 AndAlso def(keyAt - 1).Up = "PRIMARY" AndAlso def.Count - keyAt <= 5 AndAlso
                   def.Skip(keyAt).Any(Function(t) t.Text.Trim(""""c).Equals(identity(0).Text.Trim(""""c), StringComparison.OrdinalIgnoreCase)) Then Continue For
                defs.Add(Translate(def))
                Continue For
            End If
            If def(1).Kind = TokKind.Name Then def(1) = New Tok(TokKind.Word, def(1).Text.Trim(""""c))
            Dim typeName = def(1).Text.ToLowerInvariant()
            Dim typeEnd = 2
            If def.Count > 2 AndAlso def(2).Text = "(" Then
                typeEnd = CloseParen(def, 2) + 1
                If def(3).Up = "MAX" Then def.RemoveRange(2, 3) : typeEnd = 2
            End If
            Dim ident = def.FindIndex(Function(t) t.Up = "IDENTITY")
            If ident > 0 Then
                ' An identity column becomes SQLite's own row id, numbered by SQLite.
                def.RemoveRange(ident, If(ident + 1 < def.Count AndAlso def(ident + 1).Text = "(", CloseParen(def, ident + 1) - ident + 1, 1))
                def.RemoveAll(Function(t) t.Up = "PRIMARY" OrElse t.Up = "KEY")
                def(1) = New Tok(TokKind.Word, "INTEGER PRIMARY KEY AUTOINCREMENT")
                If typeEnd > 2 Then def.RemoveRange(2, typeEnd - 2)
                typeEnd = 2
            ElseIf {"char", "varchar", "nchar", "nvarchar", "text", "ntext"}.Contains(typeName) Then
                ' SQLite's NOCASE folds only the ASCII letters A to Z and keeps trailing spaces
                ' significant. A case-insensitive SQL Server collation also folds other letters
                ' and compares 'a' equal to 'a '. char(n) values are also stored without SQL
                ' Server's padding to n characters.
                def.Insert(typeEnd, New Tok(TokKind.Word, "COLLATE NOCASE"))
            ElseIf {"datetime", "smalldatetime", "date"}.Contains(typeName) Then
                def.Insert(typeEnd, New Tok(TokKind.Word, "COLLATE P3DATE"))
                ' The trigger's p3_date stores a full date and time even in a column declared
                ' date, which in SQL Server keeps no time of day.
                fixes.Add({def(0).Text, "p3_date", " AND NEW." & def(0).Text & " NOT LIKE '____-__-__ __:__:__.___'"})
            ElseIf typeName = "bit" Then
                fixes.Add({def(0).Text, "p3_bit", " OR NEW." & def(0).Text & " NOT IN (0, 1)"})
            ElseIf numeric.Contains(typeName) Then
                fixes.Add({def(0).Text, "p3_num", ""})
            End If
            defs.Add(Render(def.Take(typeEnd)) & " " & Translate(def.Skip(typeEnd).ToList()))
        Next
        Dim result As New List(Of String) From {"CREATE TABLE " & table & " (" & String.Join(", ", defs) & ")"}
        If fixes.Count > 0 Then
            Dim sets = String.Join(", ", fixes.Select(Function(f) f(0) & " = " & f(1) & "(" & f(0) & ")"))
            Dim cond = " WHEN " & String.Join(" OR ", fixes.Select(Function(f) "(typeof(NEW." & f(0) & ") = 'text'" & f(2) & ")"))
            Dim body = " BEGIN UPDATE " & table & " SET " & sets & " WHERE rowid = NEW.rowid; END"
            Dim bare = table.Replace("""", "")
            result.Add("CREATE TRIGGER ""p3_ins_" & bare & """ AFTER INSERT ON " & table & cond & body)
            result.Add("CREATE TRIGGER ""p3_upd_" & bare & """ AFTER UPDATE OF " & String.Join(", ", fixes.Select(Function(f) f(0))) & " ON " & table & cond & body)
        End If
        Return result
    End Function

    ' ---------------------------------------------------------------- types

    ' SQL Server's data type precedence, highest first: an expression of two types takes the higher.
    Private ReadOnly Precedence As String() = ("datetime smalldatetime date float real decimal numeric money smallmoney bigint int smallint tinyint bit " &
                                               "ntext text image uniqueidentifier nvarchar nchar varchar char varbinary binary").Split(" "c)

    ''' <summary>
    ''' SQL Server's type of each item of a SELECT's list (of the first SELECT, raised by those after
    ''' UNION), from the declared types that lookup gives: lookup(table, column), lookup("@", variable)
    ''' and lookup("()", function). Nothing where it can't be told; the list stops at a *.
    ''' </summary>
    Public Function SelectTypes(ByVal stmt As List(Of Tok), ByVal lookup As Func(Of String, String, String)) As List(Of String)
        Dim result As List(Of String) = Nothing
        Dim depth = 0, start = 0
        For j = 0 To stmt.Count
            If j < stmt.Count Then
                If stmt(j).Text = "(" AndAlso stmt(j).Kind = TokKind.Sym Then depth += 1
                If stmt(j).Text = ")" AndAlso stmt(j).Kind = TokKind.Sym Then depth -= 1
                If depth <> 0 OrElse stmt(j).Up <> "UNION" Then Continue For
            End If
            Dim part = ItemTypes(stmt.GetRange(start, j - start), lookup)
            If result Is Nothing Then
                result = part
            Else
                For k = 0 To Math.Min(result.Count, part.Count) - 1
                    result(k) = Higher(result(k), part(k))
                Next
            End If
            start = j + 1
            If start < stmt.Count AndAlso stmt(start).Up = "ALL" Then start += 1
        Next
        Return result
    End Function

    Private Function ItemTypes(ByVal sel As List(Of Tok), ByVal lookup As Func(Of String, String, String)) As List(Of String)
        Dim types As New List(Of String)
        Dim s = sel.FindIndex(Function(t) t.Up = "SELECT")
        If s < 0 Then Return types
        s += 1
        While s < sel.Count AndAlso (sel(s).Up = "DISTINCT" OrElse sel(s).Up = "ALL")
            s += 1
        End While
        If s < sel.Count AndAlso sel(s).Up = "TOP" Then s += If(sel(s + 1).Text = "(", CloseParen(sel, s + 1) - s + 1, 2)
        If s < sel.Count AndAlso sel(s).Up = "PERCENT" Then s += 1
        Dim e = s, depth = 0
        While e < sel.Count
            If sel(e).Text = "(" AndAlso sel(e).Kind = TokKind.Sym Then depth += 1
            If sel(e).Text = ")" AndAlso sel(e).Kind = TokKind.Sym Then depth -= 1
            If depth = 0 AndAlso {"FROM", "INTO", "WHERE", "GROUP", "ORDER", "HAVING"}.Contains(sel(e).Up) Then Exit While
            e += 1
        End While
        Dim tables = TablesOf(sel)
        For Each item In SplitArgs(sel, s - 1, e)
            If item.Count = 0 OrElse item.Last().Text = "*" OrElse item.Last().Text.EndsWith(".*") Then Exit For
            ' Drop the alias: expr AS name, expr name, name = expr.
            Dim asAt = TopLevel(item, "AS")
            If asAt > 0 Then
                item = item.GetRange(0, asAt)
            ElseIf item.Count > 2 AndAlso item(1).Text = "=" AndAlso item(0).Kind <> TokKind.Var Then
                item = item.GetRange(2, item.Count - 2)
            ElseIf item.Count > 1 AndAlso item.Last().Kind <> TokKind.Sym AndAlso item.Last().Kind <> TokKind.Num AndAlso Not Keywords.Contains(item.Last().Up) AndAlso
                   IsOperandEnd(item(item.Count - 2)) AndAlso Not Keywords.Contains(item(item.Count - 2).Up) Then
                item = item.GetRange(0, item.Count - 1)
            End If
            types.Add(ExprType(item, tables, lookup))
        Next
        Return types
    End Function

    Private Function TopLevel(ByVal toks As List(Of Tok), ByVal word As String) As Integer
        Dim depth = 0
        For j = 0 To toks.Count - 1
            If toks(j).Text = "(" AndAlso toks(j).Kind = TokKind.Sym Then depth += 1
            If toks(j).Text = ")" AndAlso toks(j).Kind = TokKind.Sym Then depth -= 1
            If depth = 0 AndAlso toks(j).Up = word Then Return j
        Next
        Return -1
    End Function

    ''' <summary>Tables named after FROM and JOIN anywhere in a statement, by alias (and by name).</summary>
    Private Function TablesOf(ByVal toks As List(Of Tok)) As Dictionary(Of String, String)
        Dim tables As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        For j = 0 To toks.Count - 2
            If toks(j).Up <> "FROM" AndAlso toks(j).Up <> "JOIN" Then Continue For
            Dim k = j + 1
            While k < toks.Count AndAlso (toks(k).Kind = TokKind.Word OrElse toks(k).Kind = TokKind.Name) AndAlso Not Keywords.Contains(toks(k).Up)
                Dim table = toks(k).Text.Trim(""""c)
                tables(table) = table
                k += 1
                If k < toks.Count AndAlso toks(k).Up = "AS" Then k += 1
                If k < toks.Count AndAlso (toks(k).Kind = TokKind.Word OrElse toks(k).Kind = TokKind.Name) AndAlso Not Keywords.Contains(toks(k).Up) Then
                    tables(toks(k).Text.Trim(""""c)) = table
                    k += 1
                End If
                If k >= toks.Count OrElse toks(k).Text <> "," Then Exit While
                k += 1
            End While
        Next
        Return tables
    End Function

    ''' <summary>SQL Server's type of an expression, or Nothing where it can't be told.</summary>
    Public Function ExprType(ByVal e As List(Of Tok), ByVal tables As Dictionary(Of String, String), ByVal lookup As Func(Of String, String, String)) As String
        If e.Count = 0 Then Return Nothing
        ' Binary + - * / %: the operands' higher type (a decimal product adds the scales).
        Dim depth = 0, result As String = Nothing, start = 0, op = ""
        For j = 0 To e.Count
            If j < e.Count Then
                If e(j).Text = "(" AndAlso e(j).Kind = TokKind.Sym Then depth += 1
                If e(j).Text = ")" AndAlso e(j).Kind = TokKind.Sym Then depth -= 1
                If e(j).Up = "CASE" Then depth += 1
                If e(j).Up = "END" Then depth -= 1
                If depth <> 0 OrElse e(j).Kind <> TokKind.Sym OrElse Not "+-*/%".Contains(e(j).Text) OrElse j = start Then Continue For
            End If
            If start = 0 AndAlso j = e.Count Then Exit For
            Dim t = ExprType(e.GetRange(start, j - start), tables, lookup)
            result = If(start = 0, t, Higher(result, t, op = "*"))
            If j < e.Count Then op = e(j).Text
            start = j + 1
        Next
        If start > 0 Then Return result
        If e(0).Kind = TokKind.Sym AndAlso (e(0).Text = "-" OrElse e(0).Text = "+") Then Return ExprType(e.GetRange(1, e.Count - 1), tables, lookup)
        Dim f = e(0)
        If f.Kind = TokKind.Sym AndAlso f.Text = "(" AndAlso CloseParen(e, 0) = e.Count - 1 Then
            Dim inner = e.GetRange(1, e.Count - 2)
            If inner.Count > 0 AndAlso inner(0).Up = "SELECT" Then
                Dim sub1 = SelectTypes(inner, lookup)
                Return If(sub1.Count > 0, sub1(0), Nothing)
            End If
            Return ExprType(inner, tables, lookup)
        End If
        If f.Up = "CASE" Then
            ' The higher type of the THEN and ELSE results.
            Dim level = 0, from = -1
            For j = 0 To e.Count - 1
                If e(j).Up = "CASE" Then level += 1
                If level = 1 AndAlso from >= 0 AndAlso {"WHEN", "ELSE", "END"}.Contains(e(j).Up) Then
                    result = Higher(result, ExprType(e.GetRange(from, j - from), tables, lookup))
                    from = -1
                End If
                If level = 1 AndAlso (e(j).Up = "THEN" OrElse e(j).Up = "ELSE") Then from = j + 1
                If e(j).Up = "END" Then level -= 1
            Next
            Return result
        End If
        If e.Count = 1 Then
            Select Case f.Kind
                Case TokKind.Num
                    If f.Text.StartsWith("X'") Then Return "varbinary"
                    If f.Text.Contains("."c) Then Return "decimal(18," & (f.Text.Length - f.Text.IndexOf("."c) - 1) & ")"
                    Return If(f.Text.Contains("e") OrElse f.Text.Contains("E"), "float", "int")
                Case TokKind.Str : Return "varchar(" & Math.Max(1, f.Text.Length) & ")"
                Case TokKind.Var : Return lookup("@", f.Text)
                Case TokKind.Sym : Return Nothing
            End Select
            If f.Up = "NULL" Then Return Nothing
            Dim dot = f.Text.LastIndexOf("."c)
            If dot > 0 Then
                Dim owner = f.Text.Substring(0, dot).Trim(""""c)
                Return lookup(If(tables.ContainsKey(owner), tables(owner), owner), f.Text.Substring(dot + 1).Trim(""""c))
            End If
            For Each table In tables.Values.Distinct()
                Dim t = lookup(table, f.Text.Trim(""""c))
                If t IsNot Nothing Then Return t
            Next
            Return Nothing
        End If
        If Not IsFunction(e, 0) OrElse CloseParen(e, 1) <> e.Count - 1 Then Return Nothing
        Dim args = SplitArgs(e, 1, e.Count - 1)
        Dim argType = Function(k As Integer) If(k < args.Count, ExprType(args(k), tables, lookup), Nothing)
        Select Case f.Text.ToLowerInvariant()
            Case "convert" : Return String.Join("", args(0).Select(Function(t) t.Text)).ToLowerInvariant()
            Case "cast"
                Dim asAt = TopLevel(args(0), "AS")
                Return String.Join("", args(0).Skip(asAt + 1).Select(Function(t) t.Text)).ToLowerInvariant()
            Case "sum", "avg"
                Dim t = argType(0)
                If t Is Nothing Then Return Nothing
                If {"int", "smallint", "tinyint", "bit"}.Contains(t) Then Return "int"
                If t.StartsWith("decimal") OrElse t.StartsWith("numeric") Then Return "decimal(38," & Scale(t) & ")"
                Return t
            Case "min", "max", "abs", "round", "floor", "ceiling" : Return argType(0)
            Case "isnull" : Return If(argType(0), argType(1))
            Case "coalesce" : Return Enumerable.Range(0, args.Count).Select(argType).Aggregate(Function(a, b) Higher(a, b))
            Case "count", "datediff", "datepart", "year", "month", "day", "len", "charindex", "scope_identity" : Return "int"
            Case "getdate", "dateadd" : Return "datetime"
            Case "left", "right", "substring", "ltrim", "rtrim", "upper", "lower", "replace", "space" : Return "varchar"
        End Select
        Return lookup("()", f.Text)
    End Function

    Private Function Scale(ByVal t As String) As Integer
        If t.StartsWith("money") OrElse t.StartsWith("smallmoney") Then Return 4
        Dim m = Regex.Match(t, "^(?:decimal|numeric)\s*\(\s*\d+\s*,\s*(\d+)")
        Return If(m.Success, CInt(m.Groups(1).Value), 0)
    End Function

    ''' <summary>The type of higher precedence; two decimals (or a decimal and money) give a decimal of the larger scale, or of both scales for a product.</summary>
    Private Function Higher(ByVal a As String, ByVal b As String, Optional ByVal product As Boolean = False) As String
        If a Is Nothing Then Return b
        If b Is Nothing Then Return a
        Dim rank = Function(t As String) Array.IndexOf(Precedence, Regex.Match(t, "^\w+").Value)
        Dim ra = rank(a), rb = rank(b)
        If ra < 0 Then Return b
        If rb < 0 Then Return a
        Dim top = If(rb < ra, b, a)
        If top.StartsWith("decimal") OrElse top.StartsWith("numeric") Then
            ' The scale is capped at 10 here. SQL Server's own rule gives decimal(10,6) *
            ' decimal(10,6) the type decimal(21,12), with scale 12.
            Return "decimal(38," & Math.Min(If(product, Scale(a) + Scale(b), Math.Max(Scale(a), Scale(b))), 10) & ")"
        End If
        Return top
    End Function

    ' ---------------------------------------------------------------- values

    Public Function IsNullValue(ByVal v As Object) As Boolean
        Return v Is Nothing OrElse TypeOf v Is DBNull
    End Function

    Public Function TryDate(ByVal v As Object, ByRef d As DateTime) As Boolean
        If TypeOf v Is DateTime Then d = CDate(v) : Return True
        If Not TypeOf v Is String Then Return False
        Dim s = CStr(v).Trim()
        If s = "" Then d = New DateTime(1900, 1, 1) : Return True
        Return DateTime.TryParseExact(s, {DateFormat, "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd", "yyyyMMdd", "yyyy-MM-ddTHH:mm:ss.FFFFFFF"}, Inv, DateTimeStyles.None, d) OrElse
               DateTime.TryParse(s, US, DateTimeStyles.AllowWhiteSpaces, d)
    End Function

    Public Function ToDate(ByVal v As Object) As DateTime
        Dim d As DateTime
        If TryDate(v, d) Then Return d
        If TypeOf v Is Long OrElse TypeOf v Is Double Then Return New DateTime(1900, 1, 1).AddDays(CDbl(v))
        Throw New TsqlException(241, "Conversion failed when converting date and/or time from character string.")
    End Function

    Public Function DateText(ByVal d As DateTime) As String
        Return d.ToString(DateFormat, Inv)
    End Function

    ''' <summary>A number (Long, Double or Decimal) from a stored value; text is parsed as SQL Server does.</summary>
    Public Function ToNumber(ByVal v As Object) As Object
        If TypeOf v Is Long OrElse TypeOf v Is Double OrElse TypeOf v Is Decimal OrElse TypeOf v Is Integer Then Return v
        If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
        Dim s = ToText(v).Trim()
        Dim l As Long, d As Decimal
        If s = "" Then Return 0L
        If Long.TryParse(s, NumberStyles.AllowLeadingSign, Inv, l) Then Return l
        If Decimal.TryParse(s, NumberStyles.Float, Inv, d) Then Return d
        Throw New TsqlException(245, "Conversion failed when converting the varchar value '" & s & "' to data type int.")
    End Function

    Public Function ToText(ByVal v As Object) As String
        If TypeOf v Is Double Then Return CDbl(v).ToString("R", Inv)
        If TypeOf v Is Decimal Then Return CDec(v).ToString(Inv)
        If TypeOf v Is DateTime Then Return DateText(CDate(v))
        If TypeOf v Is Byte() Then Return Encoding.Unicode.GetString(CType(v, Byte()))
        Return Convert.ToString(v, Inv)
    End Function

    ''' <summary>A .NET value as SQLite keeps it: dates as text, decimals as doubles, bits as 0/1.</summary>
    Public Function ToStored(ByVal v As Object) As Object
        If IsNullValue(v) Then Return DBNull.Value
        If TypeOf v Is DateTime Then Return DateText(CDate(v))
        If TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return Convert.ToDouble(v)
        If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
        If TypeOf v Is Guid Then Return v.ToString().ToUpperInvariant()
        If TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then Return Convert.ToInt64(v)
        Return v
    End Function

    ''' <summary>CONVERT(type, value [, style]) and the conversion of procedure arguments to their declared type.</summary>
    Public Function ConvertTo(ByVal typeName As String, ByVal v As Object, Optional ByVal style As Integer = 0, Optional ByVal decimals As Integer = -1) As Object
        If IsNullValue(v) Then Return DBNull.Value
        Dim m = Regex.Match(typeName.ToLowerInvariant(), "^(\w+)\s*(?:\(\s*(\w+))?")
        Dim baseName = m.Groups(1).Value
        Select Case baseName
            Case "int", "integer", "smallint", "tinyint", "bigint"
                Dim n = ToNumber(v)
                If TypeOf n Is Long Then Return n
                ' Text such as '1.5' or '1e3' is parsed as a decimal and truncated here, to 1 and
                ' 1000, while SQL Server refuses to convert such text to int. The result is a Long
                ' with no check of the int, smallint or tinyint range, so 3000000000 passes
                ' instead of overflowing.
                Return CLng(Decimal.Truncate(Convert.ToDecimal(n)))
            Case "bit"
                If TypeOf v Is String AndAlso {"true", "false"}.Contains(CStr(v).Trim().ToLowerInvariant()) Then Return If(CStr(v).Trim().ToLowerInvariant() = "true", 1L, 0L)
                Return If(Convert.ToDecimal(ToNumber(v)) <> 0, 1L, 0L)
            Case "decimal", "numeric", "money", "smallmoney", "float", "real"
                ' Precision and scale are ignored and the value comes back as a Double.
                ' CONVERT(decimal(10,2), 1.239) gives 1.239 here but 1.24 in SQL Server, and money
                ' is not rounded to four decimals.
                Return Convert.ToDouble(ToNumber(v))
            Case "datetime", "smalldatetime", "date", "datetime2"
                ' A date result keeps its time of day, written as yyyy-MM-dd HH:mm:ss.fff, whereas
                ' SQL Server's date type drops the time.
                Return DateText(ToDate(v))
            Case "char", "varchar", "nchar", "nvarchar", "text", "ntext"
                Dim s As String
                Dim d As DateTime
                If TypeOf v Is String AndAlso Regex.IsMatch(CStr(v), "^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d\.\d{3}$") AndAlso TryDate(v, d) Then
                    s = DateStyle(d, style)
                ElseIf TypeOf v Is DateTime Then
                    s = DateStyle(CDate(v), style)
                ElseIf decimals >= 0 Then
                    s = Convert.ToDecimal(ToNumber(v)).ToString("F" & decimals, Inv)
                Else
                    ' A Double is written with all its digits ("R"). SQL Server's default style
                    ' for float gives at most six significant digits, such as 1.23457e+006 for
                    ' 1234567.
                    s = ToText(v)
                End If
                Dim size As Integer = 30
                If m.Groups(2).Success AndAlso Not Integer.TryParse(m.Groups(2).Value, size) Then size = Integer.MaxValue
                ' Text longer than the length is cut to it. SQL Server does this for strings, but
                ' gives '*' for an int that does not fit, as in CONVERT(varchar(2), 123).
                Return If(s.Length > size, s.Substring(0, size), s)
        End Select
        Return v
    End Function

    Private Function DateStyle(ByVal d As DateTime, ByVal style As Integer) As String
        Select Case style
            Case 1 : Return d.ToString("MM/dd/yy", Inv)
            Case 101 : Return d.ToString("MM/dd/yyyy", Inv)
            Case 103 : Return d.ToString("dd/MM/yyyy", Inv)
            Case 108 : Return d.ToString("HH:mm:ss", Inv)
            Case 112 : Return d.ToString("yyyyMMdd", Inv)
            Case 120 : Return d.ToString("yyyy-MM-dd HH:mm:ss", Inv)
            Case 121 : Return DateText(d)
            ' Every style not listed falls back to style 0's "mon dd yyyy hh:miAM" form. In SQL
            ' Server such styles have their own forms; 102, for example, gives yyyy.mm.dd.
            Case Else : Return d.ToString("MMM ", Inv) & d.Day.ToString().PadLeft(2) & d.ToString(" yyyy ", Inv) & d.ToString("h:mmtt", Inv).PadLeft(7)
        End Select
    End Function

    ' ---------------------------------------------------------------- functions

    ''' <summary>Adds SQL Server's built-ins and the date collation to a SQLite connection.</summary>
    Public Sub Register(ByVal db As SqliteConnection)
        db.CreateCollation("P3DATE", AddressOf CompareDates)
        db.CreateFunction("p3_now", Function() DateText(DateTime.Now))
        db.CreateFunction(Of Object, Object)("p3_date", Function(v) If(IsNullValue(v), DBNull.Value, CObj(DateText(ToDate(v)))))
        db.CreateFunction(Of Object, Object)("p3_num", Function(v) If(TypeOf v Is String, ToStored(ToNumber(v)), v))
        db.CreateFunction(Of Object, Object)("p3_bit", Function(v) ConvertTo("bit", v))
        db.CreateFunction(Of Object, Object, Object)("p3_add", AddressOf Add)
        db.CreateFunction(Of String, Object, Object)("p3_convert", Function(t, v) ConvertTo(t, v))
        db.CreateFunction(Of String, Object, Long, Object)("p3_convert", Function(t, v, s) ConvertTo(t, v, CInt(s)))
        db.CreateFunction(Of String, Object, Long, Long, Object)("p3_convert", Function(t, v, s, d) ConvertTo(t, v, CInt(s), CInt(d)))
        db.CreateFunction(Of Object, Object)("p3_len", Function(v) If(IsNullValue(v), DBNull.Value, CObj(CLng(ToText(v).TrimEnd(" "c).Length))))
        db.CreateFunction(Of Object, Object, Object)("p3_left", Function(v, n) Cut(v, n, True))
        db.CreateFunction(Of Object, Object, Object)("p3_right", Function(v, n) Cut(v, n, False))
        db.CreateFunction(Of String, Object, Object, Object)("p3_datediff", AddressOf DateDiff)
        db.CreateFunction(Of String, Object, Object, Object)("p3_dateadd", AddressOf DateAdd)
        db.CreateFunction(Of String, Object, Object)("p3_datepart", Function(p, v) If(IsNullValue(v), DBNull.Value, CObj(DatePart(p, ToDate(v)))))
    End Sub

    Private Function CompareDates(ByVal a As String, ByVal b As String) As Integer
        Dim x, y As DateTime
        If TryDate(a, x) AndAlso TryDate(b, y) Then Return x.CompareTo(y)
        Return String.Compare(a, b, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Function Add(ByVal a As Object, ByVal b As Object) As Object
        If IsNullValue(a) OrElse IsNullValue(b) Then Return DBNull.Value
        If TypeOf a Is String AndAlso TypeOf b Is String Then Return CStr(a) & CStr(b)
        If TypeOf a Is Byte() AndAlso TypeOf b Is Byte() Then Return CType(a, Byte()).Concat(CType(b, Byte())).ToArray()
        Dim d As DateTime
        If TypeOf a Is String AndAlso Regex.IsMatch(CStr(a), "^\d{4}-\d\d-\d\d ") AndAlso TryDate(a, d) Then Return DateText(d.AddDays(Convert.ToDouble(ToNumber(b))))
        Dim x = ToNumber(a), y = ToNumber(b)
        If TypeOf x Is Long AndAlso TypeOf y Is Long Then Return CLng(x) + CLng(y)
        Return Convert.ToDouble(x) + Convert.ToDouble(y)
    End Function

    Private Function Cut(ByVal v As Object, ByVal n As Object, ByVal fromLeft As Boolean) As Object
        If IsNullValue(v) OrElse IsNullValue(n) Then Return DBNull.Value
        Dim s = ToText(v), count = Convert.ToInt64(ToNumber(n))
        If count < 0 Then Throw New TsqlException(536, "Invalid length parameter passed to the " & If(fromLeft, "left", "right") & " function.")
        If count >= s.Length Then Return s
        Return If(fromLeft, s.Substring(0, CInt(count)), s.Substring(s.Length - CInt(count)))
    End Function

    Private Function Part(ByVal p As String) As String
        Select Case p.ToLowerInvariant()
            Case "yy", "yyyy", "year" : Return "year"
            Case "qq", "q", "quarter" : Return "quarter"
            Case "mm", "m", "month" : Return "month"
            Case "dy", "y", "dayofyear" : Return "dayofyear"
            Case "dd", "d", "day" : Return "day"
            Case "wk", "ww", "week" : Return "week"
            Case "dw", "weekday" : Return "weekday"
            Case "hh", "hour" : Return "hour"
            Case "mi", "n", "minute" : Return "minute"
            Case "ss", "s", "second" : Return "second"
            Case "ms", "millisecond" : Return "millisecond"
        End Select
        Throw New TsqlException(155, "'" & p & "' is not a recognized datepart option.")
    End Function

    Private Function DatePart(ByVal p As String, ByVal d As DateTime) As Long
        Select Case Part(p)
            Case "year" : Return d.Year
            Case "quarter" : Return (d.Month + 2) \ 3
            Case "month" : Return d.Month
            Case "dayofyear" : Return d.DayOfYear
            Case "day" : Return d.Day
            Case "week" : Return (d.DayOfYear + CInt(New DateTime(d.Year, 1, 1).DayOfWeek) - 1) \ 7 + 1
            Case "weekday" : Return CInt(d.DayOfWeek) + 1
            Case "hour" : Return d.Hour
            Case "minute" : Return d.Minute
            Case "second" : Return d.Second
            Case Else : Return d.Millisecond
        End Select
    End Function

    ''' <summary>DATEDIFF counts the boundaries of the date part crossed between a and b.</summary>
    Private Function DateDiff(ByVal p As String, ByVal a As Object, ByVal b As Object) As Object
        If IsNullValue(a) OrElse IsNullValue(b) Then Return DBNull.Value
        Dim x = ToDate(a), y = ToDate(b)
        Select Case Part(p)
            Case "year" : Return CLng(y.Year - x.Year)
            Case "quarter" : Return CLng((y.Year - x.Year) * 4 + (y.Month - 1) \ 3 - (x.Month - 1) \ 3)
            Case "month" : Return CLng((y.Year - x.Year) * 12 + y.Month - x.Month)
            Case "day", "dayofyear", "weekday" : Return CLng((y.Date - x.Date).TotalDays)
            Case "week" : Return CLng(Math.Floor((y.Date.AddDays(-CInt(y.DayOfWeek)) - x.Date.AddDays(-CInt(x.DayOfWeek))).TotalDays / 7))
            Case "hour" : Return CLng((Trunc(y, TimeSpan.TicksPerHour) - Trunc(x, TimeSpan.TicksPerHour)).TotalHours)
            Case "minute" : Return CLng((Trunc(y, TimeSpan.TicksPerMinute) - Trunc(x, TimeSpan.TicksPerMinute)).TotalMinutes)
            Case "second" : Return CLng((Trunc(y, TimeSpan.TicksPerSecond) - Trunc(x, TimeSpan.TicksPerSecond)).TotalSeconds)
            Case Else : Return CLng((y - x).TotalMilliseconds)
        End Select
    End Function

    Private Function Trunc(ByVal d As DateTime, ByVal unit As Long) As DateTime
        Return New DateTime(d.Ticks - d.Ticks Mod unit)
    End Function

    Private Function DateAdd(ByVal p As String, ByVal n As Object, ByVal v As Object) As Object
        If IsNullValue(n) OrElse IsNullValue(v) Then Return DBNull.Value
        Dim d = ToDate(v), k = Convert.ToDouble(ToNumber(n))
        Select Case Part(p)
            ' CInt rounds half to even, so DATEADD(year, 1.5, d) adds 2 years here, as do quarter
            ' and month likewise. SQL Server truncates the number and adds 1. The other parts use
            ' Math.Truncate as SQL Server does.
            Case "year" : d = d.AddYears(CInt(k))
            Case "quarter" : d = d.AddMonths(CInt(k) * 3)
            Case "month" : d = d.AddMonths(CInt(k))
            Case "week" : d = d.AddDays(Math.Truncate(k) * 7)
            Case "hour" : d = d.AddHours(Math.Truncate(k))
            Case "minute" : d = d.AddMinutes(Math.Truncate(k))
            Case "second" : d = d.AddSeconds(Math.Truncate(k))
            Case "millisecond" : d = d.AddMilliseconds(Math.Truncate(k))
            Case Else : d = d.AddDays(Math.Truncate(k))
        End Select
        Return DateText(d)
    End Function

    ''' <summary>The SQL Server error number and message for a SQLite error.</summary>
    Public Function ServerError(ByVal ex As Exception, ByRef number As Integer) As String
        If TypeOf ex Is TsqlException Then number = CType(ex, TsqlException).Number : Return ex.Message
        Dim msg = Regex.Replace(ex.Message, "^SQLite Error \d+: '(.*)'\.?$", "$1", RegexOptions.Singleline)
        Dim m As Match
        number = 50000
        m = Regex.Match(msg, "no such table: (?:main\.)?(.+)$")
        If m.Success Then number = 208 : Return "Invalid object name '" & m.Groups(1).Value & "'."
        m = Regex.Match(msg, "(?:no such column: |has no column named )(.+)$")
        If m.Success Then number = 207 : Return "Invalid column name '" & m.Groups(1).Value & "'."
        m = Regex.Match(msg, "near ""(.*)"": syntax error")
        If m.Success Then number = 102 : Return "Incorrect syntax near '" & m.Groups(1).Value & "'."
        m = Regex.Match(msg, "(UNIQUE|PRIMARY KEY) constraint failed: (\w+)\.")
        ' SQL Server's message names the constraint, as in "Violation of PRIMARY KEY constraint
        ' 'name'.", and says UNIQUE KEY for a unique constraint. Here both get the PRIMARY KEY
        ' text without a name, with SQLite's message added.
        If m.Success Then number = 2627 : Return "Violation of PRIMARY KEY constraint. Cannot insert duplicate key in object 'dbo." & m.Groups(2).Value & "'. (" & msg & ")"
        m = Regex.Match(msg, "NOT NULL constraint failed: (\w+)\.(\w+)")
        If m.Success Then number = 515 : Return "Cannot insert the value NULL into column '" & m.Groups(2).Value & "', table 'dbo." & m.Groups(1).Value & "'; column does not allow nulls."
        If msg.Contains("FOREIGN KEY constraint failed") Then number = 547 : Return "The statement conflicted with a FOREIGN KEY constraint."
        If msg.StartsWith("Conversion failed") Then number = If(msg.Contains("date"), 241, 245)
        If msg.StartsWith("Invalid length parameter") Then number = 536
        Return msg
    End Function
End Module

''' <summary>An error with SQL Server's number, raised by the stand-in itself.</summary>
Public Class TsqlException
    Inherits Exception
    Public ReadOnly Number As Integer

    Sub New(ByVal number As Integer, ByVal message As String)
        MyBase.New(message)
        Me.Number = number
    End Sub
End Class
