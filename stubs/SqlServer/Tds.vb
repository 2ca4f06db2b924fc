' Stand-in for Microsoft SQL Server's network side: the TDS 7.4 protocol as Mono's
' System.Data.SqlClient speaks it (PRELOGIN without encryption, LOGIN7, SQL batches, RPC,
' attention), written from the protocol's public description and from what that client sends.
' Every request is handed to Session (Engine.vb), which runs it on SQLite.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text

''' <summary>One column of a result set, in SQL Server terms.</summary>
Public Class ResultColumn
    Public Name As String
    Public SqlType As String          ' int, varchar, datetime, ...
    Public Size As Integer            ' characters or bytes for the sized types
    Public Precision As Integer = 18
    Public Scale As Integer
    Public Nullable As Boolean = True
    Public BaseTable As String        ' Nothing for an expression
    Public BaseColumn As String
    Public IsKey As Boolean
End Class

''' <summary>Builds the token stream of one response message.</summary>
Public Class TdsWriter
    Public ReadOnly Buf As New MemoryStream
    Private ReadOnly W As New BinaryWriter(Buf)
    ' Latin1_General, case-insensitive, code page 1252 (sort id 52).
    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}
    Public Shared ReadOnly Ansi As Encoding = Encoding.GetEncoding(1252)
    Public ReadOnly Messages As New List(Of String)
    Public Failed As Boolean

    Private Shared Function Body(ByVal fill As Action(Of BinaryWriter)) As Byte()
        Dim ms As New MemoryStream
        fill(New BinaryWriter(ms))
        Return ms.ToArray()
    End Function

    Private Sub Token(ByVal tok As Byte, ByVal fill As Action(Of BinaryWriter))
        Dim b = Body(fill)
        W.Write(tok) : W.Write(CUShort(b.Length)) : W.Write(b)
    End Sub

    Private Shared Sub BVarChar(ByVal bw As BinaryWriter, ByVal s As String)
        bw.Write(CByte(s.Length)) : bw.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    Private Shared Sub USVarChar(ByVal bw As BinaryWriter, ByVal s As String)
        bw.Write(CUShort(s.Length)) : bw.Write(Encoding.Unicode.GetBytes(s))
    End Sub

    Public Sub EnvChange(ByVal kind As Byte, ByVal newValue As String, ByVal oldValue As String)
        Token(&HE3, Sub(bw)
                        bw.Write(kind) : BVarChar(bw, newValue) : BVarChar(bw, oldValue)
                    End Sub)
    End Sub

    Public Sub EnvCollation()
        Token(&HE3, Sub(bw)
                        bw.Write(CByte(7)) : bw.Write(CByte(5)) : bw.Write(Collation) : bw.Write(CByte(0))
                    End Sub)
    End Sub

    Public Sub LoginAck()
        Token(&HAD, Sub(bw)
                        bw.Write(CByte(1))
                        bw.Write(New Byte() {&H74, 0, 0, 4})          ' TDS 7.4, high byte first
                        BVarChar(bw, "SqlServer stand-in")
                        bw.Write(New Byte() {11, 0, &H8, &H34})       ' 11.0.2100
                    End Sub)
    End Sub

    Public Const DoneMore As Integer = 1, DoneError As Integer = 2, DoneCount As Integer = &H10, DoneAttn As Integer = &H20

    ''' <summary>tok: &amp;HFD DONE, &amp;HFE DONEPROC, &amp;HFF DONEINPROC.</summary>
    Public Sub Done(ByVal tok As Byte, ByVal status As Integer, ByVal curCmd As Integer, ByVal count As Long)
        W.Write(tok) : W.Write(CUShort(status)) : W.Write(CUShort(curCmd)) : W.Write(count)
    End Sub

    Public Sub ReturnStatus(ByVal value As Integer)
        W.Write(CByte(&H79)) : W.Write(value)
    End Sub

    Public Sub ErrorToken(ByVal number As Integer, ByVal message As String)
        Failed = True
        Messages.Add(message)
        Token(&HAA, Sub(bw)
                        ' Every error goes out with state 1, severity 16 and line number 1,
                        ' whereas SQL Server sends each error's own state, severity and line.
                        bw.Write(number) : bw.Write(CByte(1)) : bw.Write(CByte(16))
                        USVarChar(bw, message) : BVarChar(bw, "127.0.0.1") : BVarChar(bw, "")
                        bw.Write(1)
                    End Sub)
    End Sub

    Public Sub ColMetadata(ByVal cols As IList(Of ResultColumn))
        W.Write(CByte(&H81)) : W.Write(CUShort(cols.Count))
        For Each c In cols
            W.Write(0)                                                  ' user type
            Dim flags As Integer = If(c.Nullable, 1, 0) Or If(c.BaseTable Is Nothing, 0, 4)
            W.Write(CUShort(flags))
            If Fixed(c) <> 0 Then W.Write(CByte(Fixed(c))) : BVarChar(W, c.Name) : Continue For
            Select Case c.SqlType
                Case "int", "smallint", "tinyint", "bigint"
                    W.Write(CByte(&H26)) : W.Write(CByte(IntSize(c.SqlType)))
                Case "bit" : W.Write(CByte(&H68)) : W.Write(CByte(1))
                Case "decimal", "numeric"
                    W.Write(CByte(&H6A)) : W.Write(CByte(DecimalSize(c.Precision))) : W.Write(CByte(c.Precision)) : W.Write(CByte(c.Scale))
                Case "money" : W.Write(CByte(&H6E)) : W.Write(CByte(8))
                Case "smallmoney" : W.Write(CByte(&H6E)) : W.Write(CByte(4))
                Case "float" : W.Write(CByte(&H6D)) : W.Write(CByte(8))
                Case "real" : W.Write(CByte(&H6D)) : W.Write(CByte(4))
                Case "datetime" : W.Write(CByte(&H6F)) : W.Write(CByte(8))
                Case "smalldatetime" : W.Write(CByte(&H6F)) : W.Write(CByte(4))
                Case "date" : W.Write(CByte(&H28))
                Case "uniqueidentifier" : W.Write(CByte(&H24)) : W.Write(CByte(16))
                Case "char", "varchar"
                    W.Write(CByte(If(c.SqlType = "char", &HAF, &HA7))) : W.Write(CUShort(c.Size)) : W.Write(Collation)
                Case "nchar", "nvarchar"
                    W.Write(CByte(If(c.SqlType = "nchar", &HEF, &HE7))) : W.Write(CUShort(c.Size * 2)) : W.Write(Collation)
                Case "binary", "varbinary"
                    W.Write(CByte(If(c.SqlType = "binary", &HAD, &HA5))) : W.Write(CUShort(c.Size))
                Case Else                                               ' text, ntext, image
                    W.Write(CByte(LongType(c.SqlType))) : W.Write(&H7FFFFFFF)
                    If c.SqlType <> "image" Then W.Write(Collation)
                    W.Write(CByte(1)) : USVarChar(W, If(c.BaseTable, "expression"))
            End Select
            BVarChar(W, c.Name)
        Next
    End Sub

    ''' <summary>Browse-mode key information (TABNAME and COLINFO), asked for by CommandBehavior.KeyInfo.</summary>
    Public Sub BrowseInfo(ByVal cols As IList(Of ResultColumn))
        Dim tables As New List(Of String)
        For Each c In cols
            If c.BaseTable IsNot Nothing AndAlso Not tables.Contains(c.BaseTable) Then tables.Add(c.BaseTable)
        Next
        Token(&HA4, Sub(bw)
                        For Each t In tables
                            bw.Write(CByte(1)) : USVarChar(bw, t)
                        Next
                    End Sub)
        Token(&HA5, Sub(bw)
                        For i = 0 To cols.Count - 1
                            Dim c = cols(i)
                            bw.Write(CByte(i + 1))
                            If c.BaseTable Is Nothing Then
                                bw.Write(CByte(0)) : bw.Write(CByte(4))
                            Else
                                Dim different = Not String.Equals(c.BaseColumn, c.Name, StringComparison.OrdinalIgnoreCase)
                                bw.Write(CByte(tables.IndexOf(c.BaseTable) + 1))
                                bw.Write(CByte(If(c.IsKey, 8, 0) Or If(different, &H20, 0)))
                                If different Then BVarChar(bw, c.BaseColumn)
                            End If
                        Next
                    End Sub)
    End Sub

    Public Sub Row(ByVal cols As IList(Of ResultColumn), ByVal values As Object())
        ' A value that fails to convert must not leave half a row in the stream.
        Dim start = Buf.Length
        Try
            W.Write(CByte(&HD1))
            For i = 0 To cols.Count - 1
                Value(cols(i), values(i))
            Next
        Catch
            W.Flush() : Buf.SetLength(start)
            Throw
        End Try
    End Sub

    ''' <summary>A column that holds no NULL goes out in the fixed-length form of its type, as SQL Server sends it.</summary>
    Private Shared Function Fixed(ByVal c As ResultColumn) As Integer
        If c.Nullable Then Return 0
        Dim codes As New Dictionary(Of String, Integer) From {{"tinyint", &H30}, {"smallint", &H34}, {"int", &H38}, {"bigint", &H7F}, {"bit", &H32},
            {"real", &H3B}, {"float", &H3E}, {"money", &H3C}, {"smallmoney", &H7A}, {"datetime", &H3D}, {"smalldatetime", &H3A}}
        Return If(codes.ContainsKey(c.SqlType), codes(c.SqlType), 0)
    End Function

    ''' <summary>Writes the length byte of a nullable type; the fixed-length form has none.</summary>
    Private Sub Length(ByVal c As ResultColumn, ByVal n As Integer)
        If Fixed(c) = 0 Then W.Write(CByte(n))
    End Sub

    Private Sub Value(ByVal c As ResultColumn, ByVal v As Object)
        Dim isNull = v Is Nothing OrElse TypeOf v Is DBNull
        Select Case c.SqlType
            Case "char", "varchar", "nchar", "nvarchar", "binary", "varbinary"
                If isNull Then W.Write(&HFFFFUS) : Return
                Dim b = Bytes(c, v)
                W.Write(CUShort(b.Length)) : W.Write(b)
            Case "text", "ntext", "image"
                If isNull Then W.Write(CByte(0)) : Return
                Dim b = Bytes(c, v)
                W.Write(CByte(16)) : W.Write(New Byte(15) {}) : W.Write(New Byte(7) {})
                W.Write(b.Length) : W.Write(b)
            Case "date"
                If isNull Then W.Write(CByte(0)) : Return
                Dim days = CInt((Tsql.ToDate(v).Date - DateTime.MinValue).TotalDays)
                W.Write(CByte(3)) : W.Write(CByte(days And &HFF)) : W.Write(CByte((days >> 8) And &HFF)) : W.Write(CByte(days >> 16))
            Case Else
                If isNull Then W.Write(CByte(0)) : Return
                Select Case c.SqlType
                    Case "int", "smallint", "tinyint", "bigint"
                        Dim n = Convert.ToInt64(Tsql.ToNumber(v))
                        Length(c, IntSize(c.SqlType))
                        Select Case IntSize(c.SqlType)
                            Case 1 : W.Write(CByte(n))
                            Case 2 : W.Write(CShort(n))
                            Case 4 : W.Write(CInt(n))
                            Case Else : W.Write(n)
                        End Select
                    Case "bit" : Length(c, 1) : W.Write(CByte(If(Convert.ToDecimal(Tsql.ToNumber(v)) <> 0, 1, 0)))
                    Case "decimal", "numeric"
                        Dim d = Math.Round(Convert.ToDecimal(Tsql.ToNumber(v)), c.Scale, MidpointRounding.AwayFromZero)
                        Dim bits = Decimal.GetBits(Decimal.Truncate(Math.Abs(d) * CDec(Math.Pow(10, c.Scale))))
                        Dim size = DecimalSize(c.Precision)
                        W.Write(CByte(size)) : W.Write(CByte(If(d < 0, 0, 1)))
                        For k = 0 To (size - 1) \ 4 - 1
                            W.Write(If(k < 3, bits(k), 0))
                        Next
                    Case "money", "smallmoney"
                        Dim m = CLng(Math.Round(Convert.ToDecimal(Tsql.ToNumber(v)) * 10000D))
                        If c.SqlType = "money" Then
                            Length(c, 8) : W.Write(CInt(m >> 32)) : W.Write(CUInt(m And &HFFFFFFFFL))
                        Else
                            Length(c, 4) : W.Write(CInt(m))
                        End If
                    Case "float" : Length(c, 8) : W.Write(Convert.ToDouble(Tsql.ToNumber(v)))
                    Case "real" : Length(c, 4) : W.Write(Convert.ToSingle(Tsql.ToNumber(v)))
                    Case "datetime", "smalldatetime"
                        Dim d = Tsql.ToDate(v)
                        Dim days = CInt((d.Date - New DateTime(1900, 1, 1)).TotalDays)
                        If c.SqlType = "datetime" Then
                            Length(c, 8) : W.Write(days)
                            W.Write(CUInt(Math.Min(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3), 25919999)))
                        Else
                            Length(c, 4) : W.Write(CUShort(days)) : W.Write(CUShort(d.TimeOfDay.TotalMinutes))
                        End If
                    Case "uniqueidentifier"
                        W.Write(CByte(16)) : W.Write(If(TypeOf v Is Byte(), CType(v, Byte()), New Guid(v.ToString()).ToByteArray()))
                End Select
        End Select
    End Sub

    Private Shared Function Bytes(ByVal c As ResultColumn, ByVal v As Object) As Byte()
        If TypeOf v Is Byte() Then Return CType(v, Byte())
        Dim s = Tsql.ToText(v)
        If c.SqlType.StartsWith("n") Then
            If c.SqlType = "nchar" Then s = s.PadRight(c.Size)
            Return Encoding.Unicode.GetBytes(s)
        End If
        If c.SqlType = "char" Then s = s.PadRight(c.Size)
        Return Ansi.GetBytes(s)
    End Function

    Private Shared Function IntSize(ByVal t As String) As Integer
        Return If(t = "tinyint", 1, If(t = "smallint", 2, If(t = "int", 4, 8)))
    End Function

    Private Shared Function DecimalSize(ByVal p As Integer) As Integer
        Return If(p <= 9, 5, If(p <= 19, 9, If(p <= 28, 13, 17)))
    End Function

    Private Shared Function LongType(ByVal t As String) As Integer
        Return If(t = "image", &H22, If(t = "ntext", &H63, &H23))
    End Function
End Class

''' <summary>Reads the little-endian fields of a client message.</summary>
Public Class TdsReader
    Public ReadOnly Data As Byte()
    Public Pos As Integer

    Sub New(ByVal data As Byte())
        Me.Data = data
    End Sub

    Public Function U8() As Integer
        Pos += 1 : Return Data(Pos - 1)
    End Function
    Public Function U16() As Integer
        Pos += 2 : Return BitConverter.ToUInt16(Data, Pos - 2)
    End Function
    Public Function I32() As Integer
        Pos += 4 : Return BitConverter.ToInt32(Data, Pos - 4)
    End Function
    Public Function I64() As Long
        Pos += 8 : Return BitConverter.ToInt64(Data, Pos - 8)
    End Function
    Public Function Take(ByVal n As Integer) As Byte()
        Dim b(n - 1) As Byte
        Array.Copy(Data, Pos, b, 0, n) : Pos += n
        Return b
    End Function
    Public Function Ucs2(ByVal chars As Integer) As String
        Return Encoding.Unicode.GetString(Take(chars * 2))
    End Function
    Public ReadOnly Property AtEnd As Boolean
        Get
            Return Pos >= Data.Length
        End Get
    End Property

    ''' <summary>Skips ALL_HEADERS at the start of a batch or RPC message.</summary>
    Public Sub SkipHeaders()
        If Data.Length >= 4 AndAlso BitConverter.ToInt32(Data, 0) <= Data.Length AndAlso BitConverter.ToInt32(Data, 0) >= 4 _
           AndAlso Data.Length >= 8 AndAlso BitConverter.ToInt32(Data, 4) <= BitConverter.ToInt32(Data, 0) Then
            Pos = BitConverter.ToInt32(Data, 0)
        End If
    End Sub

    ''' <summary>Reads TYPE_INFO and then the value of one RPC parameter, as a .NET value.</summary>
    Public Function TypedValue() As Object
        Dim t = U8()
        Select Case t
            Case &H30 : Return CLng(U8())
            Case &H32 : Return U8() <> 0
            Case &H34 : Return CLng(CShort(U16()))
            Case &H38 : Return CLng(I32())
            Case &H7F : Return I64()
            Case &H3E : Pos += 8 : Return BitConverter.ToDouble(Data, Pos - 8)
            Case &H3D : Return OldDate(8)
            Case &H26, &H68, &H6D, &H6E, &H6F, &H24                     ' INTN BITN FLTN MONEYN DATETIMN GUIDN
                U8()
                Dim len = U8()
                If len = 0 Then Return DBNull.Value
                Select Case t
                    Case &H26
                        Select Case len
                            Case 1 : Return CLng(U8())
                            Case 2 : Return CLng(CShort(U16()))
                            Case 4 : Return CLng(I32())
                            Case Else : Return I64()
                        End Select
                    Case &H68 : Return U8() <> 0
                    Case &H6D
                        Pos += len
                        Return If(len = 4, CDbl(BitConverter.ToSingle(Data, Pos - 4)), BitConverter.ToDouble(Data, Pos - 8))
                    Case &H6E
                        If len = 4 Then Return I32() / 10000D
                        Dim hi = CLng(I32()), lo = CLng(CUInt(I32() And &HFFFFFFFFL))
                        Return ((hi << 32) Or lo) / 10000D
                    Case &H6F : Return OldDate(len)
                    Case Else : Return New Guid(Take(16))
                End Select
            Case &H6A, &H6C                                             ' DECIMALN NUMERICN
                U8()
                U8()
                Dim scale = U8()
                Dim len = U8()
                If len = 0 Then Return DBNull.Value
                Dim sign = U8()
                Dim words(3) As Integer
                For k = 0 To (len - 1) \ 4 - 1
                    words(k) = I32()
                Next
                Return New Decimal(words(0), words(1), words(2), sign = 0, CByte(scale))
            Case &H28                                                   ' DATEN
                Dim len = U8()
                If len = 0 Then Return DBNull.Value
                Return DateTime.MinValue.AddDays(U8() Or (U8() << 8) Or (U8() << 16))
            Case &HA5, &HA7, &HAD, &HAF, &HE7, &HEF
                Dim maxLen = U16()
                If t = &HA7 OrElse t = &HAF OrElse t = &HE7 OrElse t = &HEF Then Pos += 5
                Dim b As Byte()
                If maxLen = &HFFFF Then
                    b = Plp()
                Else
                    Dim len = U16()
                    b = If(len = &HFFFF, Nothing, Take(len))
                End If
                If b Is Nothing Then Return DBNull.Value
                If t = &HE7 OrElse t = &HEF Then Return Encoding.Unicode.GetString(b)
                If t = &HA7 OrElse t = &HAF Then Return TdsWriter.Ansi.GetString(b)
                Return b
            Case &H23, &H63, &H22                                       ' TEXT NTEXT IMAGE
                I32()
                If t <> &H22 Then Pos += 5
                Dim len = I32()
                If len = -1 Then Return DBNull.Value
                Dim b = Take(len)
                If t = &H63 Then Return Encoding.Unicode.GetString(b)
                If t = &H23 Then Return TdsWriter.Ansi.GetString(b)
                Return b
        End Select
        ' SQL Server accepts parameter types such as datetime2, time, datetimeoffset and xml, but
        ' they reach this point and throw here. Rpc catches the exception and fails the whole call
        ' with a single error.
        Throw New NotSupportedException("Parameter type 0x" & t.ToString("X2") & " is not supported.")
    End Function

    Private Function OldDate(ByVal len As Integer) As Object
        If len = 4 Then Return New DateTime(1900, 1, 1).AddDays(U16()).AddMinutes(U16())
        Dim days = I32()
        Return New DateTime(1900, 1, 1).AddDays(days).AddMilliseconds(Math.Round(CUInt(I32() And &HFFFFFFFFL) / 0.3))
    End Function

    Private Function Plp() As Byte()
        If I64() = -1 Then Return Nothing
        Dim ms As New MemoryStream
        Do
            Dim n = I32()
            If n = 0 Then Exit Do
            ms.Write(Data, Pos, n) : Pos += n
        Loop
        Return ms.ToArray()
    End Function
End Class

''' <summary>One client connection: reads its messages and answers them.</summary>
Public Class TdsConnection
    Private ReadOnly Net As NetworkStream
    Private ReadOnly Client As TcpClient
    Private ReadOnly DbPath As String
    Private PacketSize As Integer = 4096
    Private Session As Session

    Sub New(ByVal client As TcpClient, ByVal dbPath As String)
        Me.Client = client
        Me.DbPath = dbPath
        Net = client.GetStream()
    End Sub

    Public Sub Run()
        Try
            Do
                Dim type As Integer, reset As Boolean
                Dim msg = ReadMessage(type, reset)
                If msg Is Nothing Then Exit Do
                If reset AndAlso Session IsNot Nothing Then Session.Reset()
                Dim w As New TdsWriter
                Select Case type
                    Case &H12 : Send(Prelogin())
                    Case &H10 : Login(msg, w)
                    Case &H1
                        Dim r As New TdsReader(msg)
                        r.SkipHeaders()
                        Session.RunBatch(r.Ucs2((msg.Length - r.Pos) \ 2), Nothing, w, False)
                        Send(w.Buf.ToArray())
                    Case &H3 : Rpc(New TdsReader(msg), w) : Send(w.Buf.ToArray())
                    Case &H6
                        w.Done(&HFD, TdsWriter.DoneAttn, 0, 0)
                        Send(w.Buf.ToArray())
                    Case Else
                        w.ErrorToken(50000, "Request type " & type & " is not supported by this server.")
                        w.Done(&HFD, TdsWriter.DoneError, 0, 0)
                        Send(w.Buf.ToArray())
                End Select
            Loop
        Catch ex As IOException
        Catch ex As SocketException
        Finally
            If Session IsNot Nothing Then Session.Dispose()
            Client.Close()
        End Try
    End Sub

    Private Function ReadMessage(ByRef type As Integer, ByRef reset As Boolean) As Byte()
        Dim ms As New MemoryStream
        Dim header(7) As Byte
        Do
            If Not ReadFull(header, 8) Then Return Nothing
            type = header(0)
            If ms.Length = 0 Then reset = (header(1) And &H8) <> 0
            Dim len = (CInt(header(2)) << 8) Or header(3)
            Dim payload(len - 9) As Byte
            If Not ReadFull(payload, len - 8) Then Return Nothing
            ms.Write(payload, 0, payload.Length)
            If (header(1) And 1) <> 0 Then Return ms.ToArray()
        Loop
    End Function

    Private Function ReadFull(ByVal buf As Byte(), ByVal count As Integer) As Boolean
        Dim got = 0
        While got < count
            Dim n = Net.Read(buf, got, count - got)
            If n <= 0 Then Return False
            got += n
        End While
        Return True
    End Function

    Private Sub Send(ByVal data As Byte())
        Dim chunk = PacketSize - 8, id = 1, off = 0
        Do
            Dim n = Math.Min(chunk, data.Length - off)
            Dim last = off + n >= data.Length
            ' Bytes 4 and 5 of the header carry the SPID, which is 52 for every connection here,
            ' while SQL Server puts each session's own SPID there.
            Dim header As Byte() = {4, CByte(If(last, 1, 0)), CByte((n + 8) >> 8), CByte((n + 8) And &HFF), 0, 52, CByte(id And &HFF), 0}
            Net.Write(header, 0, 8) : Net.Write(data, off, n)
            off += n : id += 1
            If last Then Exit Do
        Loop
    End Sub

    ''' <summary>Answers PRELOGIN: version 11.0, encryption not supported, no instance, no MARS.</summary>
    Private Shared Function Prelogin() As Byte()
        Dim opts As Byte()() = {New Byte() {11, 0, &H8, &H34, 0, 0}, New Byte() {2}, New Byte() {0}, New Byte() {}, New Byte() {0}}
        Dim ms As New MemoryStream
        Dim off = opts.Length * 5 + 1
        For i = 0 To opts.Length - 1
            ms.WriteByte(CByte(i)) : ms.WriteByte(CByte(off >> 8)) : ms.WriteByte(CByte(off And &HFF))
            ms.WriteByte(0) : ms.WriteByte(CByte(opts(i).Length))
            off += opts(i).Length
        Next
        ms.WriteByte(&HFF)
        For Each o In opts
            ms.Write(o, 0, o.Length)
        Next
        Return ms.ToArray()
    End Function

    ''' <summary>
    ''' The file of a catalog: the --db file for its own name (or none); another name gets a file
    ''' of its own beside it, made from the script when new.
    ''' </summary>
    Private Function CatalogPath(ByVal name As String) As String
        If name = "" OrElse String.Equals(name, IO.Path.GetFileNameWithoutExtension(DbPath), StringComparison.OrdinalIgnoreCase) Then Return DbPath
        Dim path = IO.Path.Combine(IO.Path.GetDirectoryName(IO.Path.GetFullPath(DbPath)), name & ".db")
        SyncLock GetType(TdsConnection)
            ' SQL Server refuses a login to a catalog it does not hold. Here any other name gets a
            ' new file made from the script, so a mistyped catalog name yields a fresh database
            ' instead of an error.
            If Not IO.File.Exists(path) Then Session.CreateDatabase(path, Program.Script)
        End SyncLock
        Return path
    End Function

    ''' <summary>LOGIN7: any user and password are accepted; the database is the catalog's SQLite file.</summary>
    Private Sub Login(ByVal msg As Byte(), ByVal w As TdsWriter)
        Dim r As New TdsReader(msg)
        Dim requested = BitConverter.ToInt32(msg, 8)
        r.Pos = 68
        Dim dbOff = r.U16(), dbLen = r.U16()
        r.Pos = dbOff
        Dim dbName = r.Ucs2(dbLen)
        Session = New Session(CatalogPath(dbName))
        w.EnvChange(1, If(dbName = "", "master", dbName), "master")
        w.EnvCollation()
        If requested >= 512 AndAlso requested <= 32767 Then
            w.EnvChange(4, requested.ToString(), PacketSize.ToString())
        End If
        w.LoginAck()
        w.Done(&HFD, 0, 0, 0)
        Send(w.Buf.ToArray())
        If requested >= 512 AndAlso requested <= 32767 Then PacketSize = requested
    End Sub

    ''' <summary>RPC: sp_executesql (procedure id 10) or a stored procedure called by name.</summary>
    Private Sub Rpc(ByVal r As TdsReader, ByVal w As TdsWriter)
        r.SkipHeaders()
        Dim nameLen = r.U16()
        Dim procName As String = If(nameLen = &HFFFF, "#" & r.U16(), r.Ucs2(nameLen))
        r.U16()
        Dim names As New List(Of String), values As New List(Of Object)
        Try
            While Not r.AtEnd
                Dim n = r.Ucs2(r.U8())
                r.U8()
                names.Add(n) : values.Add(r.TypedValue())
            End While
        Catch ex As Exception
            w.ErrorToken(50000, ex.Message)
            w.Done(&HFE, TdsWriter.DoneError, 0, 0)
            Return
        End Try
        If procName = "#10" OrElse procName.EndsWith("sp_executesql", StringComparison.OrdinalIgnoreCase) Then
            Dim vars As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            ' Index 0 is the statement and index 1 is the declaration list, which is skipped. Each
            ' parameter therefore keeps the type it was sent with, rather than being converted to
            ' its declared type as SQL Server does.
            For i = 2 To names.Count - 1
                vars(names(i)) = values(i)
            Next
            Session.RunBatch(CStr(values(0)), vars, w, True)
        Else
            Session.RunRpcProcedure(procName, names, values, w)
        End If
    End Sub
End Class
