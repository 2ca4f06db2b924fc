' Stand-in for the ComponentOne C1FlexGrid library (C1.Win.C1FlexGrid), which no package registry
' serves. Written from p3_gui's calls (the GL forms and vendor), not from the vendor's: a grid
' drawn on a Windows Forms control that holds a value per cell by Item(row, col), with row 0 as the
' caption row and column 0 as the row-number column. ColumnInfo and DataSource set up its columns;
' values written to a column with a DataType are converted to it when they can be. A typed value is
' taken in a text box (a drop-down list where the column has a DataMap, a click toggles a Boolean
' column), between BeforeEdit (which may cancel) and AfterEdit; every value written raises CellChanged.
Imports System.ComponentModel
Imports System.Collections.Specialized
Imports System.Drawing.Printing
Imports System.Globalization
Imports C1.Win.C1FlexGrid.Util.BaseControls

Namespace C1.Win.C1FlexGrid.Util.BaseControls
    Public Enum BorderStyleEnum
        [Single]
        Light3D
    End Enum
End Namespace

Namespace C1.Win.C1FlexGrid

    Public Enum FocusRectEnum
        None
        Solid
        Heavy
    End Enum

    Public Enum HighLightEnum
        Always
        WithFocus
    End Enum

    ''' <summary>
    ''' Only None and MoveAcross exist in this stub, so Enter and Tab either do nothing or move
    ''' across; the real KeyActionEnum has more actions, such as MoveDown.
    ''' </summary>
    Public Enum KeyActionEnum
        None
        MoveAcross
    End Enum

    ''' <summary>
    ''' Range selection is absent here: Default selects only the cursor cell and Row highlights the
    ''' cursor row, whereas the real grid's Default mode also lets the user drag or shift-click a
    ''' range of cells.
    ''' </summary>
    Public Enum SelectionModeEnum
        [Default]
        Row
    End Enum

    Public Enum SubtotalPositionEnum
        BelowData
    End Enum

    Public Enum PrintGridFlags
        FitToPageWidth
    End Enum

    Public Class RowColEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Col As Integer
        Public Property Cancel As Boolean

        Public Sub New(ByVal row As Integer, ByVal col As Integer)
            Me.Row = row
            Me.Col = col
        End Sub
    End Class

    Public Delegate Sub RowColEventHandler(ByVal sender As Object, ByVal e As RowColEventArgs)

    ''' <summary>Cell styles given as "Name{Key:Value;...}" separated by tabs; the grid reads their colours.</summary>
    Public Class CellStyleCollection
        Private ReadOnly _styles As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)

        Public Sub New(ByVal definition As String)
            For Each part As String In definition.Split(ControlChars.Tab)
                Dim open As Integer = part.IndexOf("{"c)
                If open < 1 Then Continue For
                Dim values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                For Each pair As String In part.Substring(open + 1).TrimEnd("}"c).Split(";"c)
                    Dim kv As String() = pair.Split(New Char() {":"c}, 2)
                    If kv.Length = 2 Then values(kv(0).Trim) = kv(1).Trim
                Next
                _styles(part.Substring(0, open).Trim) = values
            Next
        End Sub

        ''' <summary>
        ''' Only BackColor and ForeColor of the Fixed, Highlight and Alternate styles are ever read,
        ''' and only known colour names take effect, so a colour given as numbers falls back to the
        ''' system colour. The real grid also applies numeric colours, fonts, alignment and the
        ''' other style keys.
        ''' </summary>
        Friend Function Color(ByVal style As String, ByVal key As String, ByVal fallback As Color) As Color
            Dim values As Dictionary(Of String, String) = Nothing
            Dim text As String = Nothing
            If Not _styles.TryGetValue(style, values) OrElse Not values.TryGetValue(key, text) Then Return fallback
            Dim c As Color = System.Drawing.Color.FromName(text)
            Return If(c.IsKnownColor, c, fallback)
        End Function
    End Class

    Public Class Column
        Friend Owner As C1FlexGrid
        Private _width As Integer

        Public Property Caption As String = ""
        Public Property DataType As Type
        Public Property Format As String
        Public Property AllowEditing As Boolean = True
        Public Property DataMap As IDictionary

        Friend Sub New(ByVal owner As C1FlexGrid, ByVal width As Integer)
            Me.Owner = owner
            _width = width
        End Sub

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(ByVal value As Integer)
                _width = value
                Owner.Changed()
            End Set
        End Property
    End Class

    Public Class ColumnCollection
        Private ReadOnly _owner As C1FlexGrid
        Friend ReadOnly List As New List(Of Column)
        Friend DefaultWidth As Integer = 90
        Friend Fixed As Integer = 1

        Friend Sub New(ByVal owner As C1FlexGrid)
            _owner = owner
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As Column
            Get
                Return List(index)
            End Get
        End Property

        Public Property Count As Integer
            Get
                Return List.Count
            End Get
            Friend Set(ByVal value As Integer)
                While List.Count > value
                    List.RemoveAt(List.Count - 1)
                End While
                While List.Count < value
                    List.Add(New Column(_owner, DefaultWidth))
                End While
                _owner.Reshape()
            End Set
        End Property
    End Class

    Public Class RowCollection
        Private ReadOnly _owner As C1FlexGrid
        Public Property Fixed As Integer = 1

        Friend Sub New(ByVal owner As C1FlexGrid)
            _owner = owner
        End Sub

        ''' <summary>Shrinking drops the last rows; growing adds empty rows.</summary>
        Public Property Count As Integer
            Get
                Return _owner.Data.Count
            End Get
            Set(ByVal value As Integer)
                _owner.CancelEditing()
                While _owner.Data.Count > value
                    _owner.Data.RemoveAt(_owner.Data.Count - 1)
                End While
                While _owner.Data.Count < value
                    _owner.Data.Add(New Object(_owner.Cols.Count - 1) {})
                End While
                _owner.Reshape()
            End Set
        End Property
    End Class

    Public Class C1FlexGrid
        Inherits ScrollableControl
        Implements ISupportInitialize

        Public Event AfterEdit As RowColEventHandler
        Public Event BeforeEdit As RowColEventHandler
        Public Event CellChanged As RowColEventHandler
        Public Event ComboCloseUp As RowColEventHandler
        Public Event EnterCell As EventHandler
        Public Event RowColChange As EventHandler

        Friend ReadOnly Data As New List(Of Object())
        Private ReadOnly _text As New TextBox
        Private ReadOnly _combo As New ComboBox
        Private _editor As Control
        Private _editRow, _editCol As Integer
        Private _row As Integer = -1
        Private _col As Integer = -1
        Private _columnInfo As String
        Private _dataSource As Object
        Private _printRow As Integer

        Public ReadOnly Property Rows As RowCollection
        Public ReadOnly Property Cols As ColumnCollection
        Public Property AllowEditing As Boolean = True
        Public Property BorderStyle As BorderStyleEnum
        Public Property FocusRect As FocusRectEnum = FocusRectEnum.Solid
        Public Property HighLight As HighLightEnum = HighLightEnum.WithFocus
        Public Property KeyActionEnter As KeyActionEnum
        Public Property KeyActionTab As KeyActionEnum
        Public Property ScrollBars As ScrollBars = ScrollBars.Both
        Public Property SelectionMode As SelectionModeEnum
        Public Property Styles As CellStyleCollection
        ''' <summary>
        ''' This value is stored and never read, because this stub has no subtotal feature; in the
        ''' real grid it decides where subtotal rows go.
        ''' </summary>
        Public Property SubtotalPosition As SubtotalPositionEnum

        Public Sub New()
            Rows = New RowCollection(Me)
            Cols = New ColumnCollection(Me)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.Selectable, True)
            AutoScroll = True
            BackColor = SystemColors.Window
            _combo.DropDownStyle = ComboBoxStyle.DropDown
            For Each editor As Control In New Control() {_text, _combo}
                editor.Visible = False
                Controls.Add(editor)
                AddHandler editor.PreviewKeyDown, AddressOf EditorPreviewKeyDown
                AddHandler editor.KeyDown, AddressOf EditorKeyDown
                AddHandler editor.Leave, AddressOf EditorLeave
            Next
            AddHandler _combo.DropDownClosed, Sub() RaiseEvent ComboCloseUp(Me, New RowColEventArgs(_editRow, _editCol))
            Cols.Count = 10
            Rows.Count = 50
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        ''' <summary>
        ''' "count,fixed,...,default width,Columns:" and then per column "index{Key:Value;...}" separated
        ''' by tabs, with the keys Width, Caption, DataType, Format and AllowEditing.
        ''' </summary>
        Public Property ColumnInfo As String
            Get
                Return _columnInfo
            End Get
            Set(ByVal value As String)
                _columnInfo = value
                Dim parts As String() = value.Split(New String() {"Columns:"}, 2, StringSplitOptions.None)
                Dim head As String() = parts(0).Split(","c)
                If head.Length > 5 AndAlso IsNumeric(head(5)) Then Cols.DefaultWidth = CInt(head(5))
                Cols.List.Clear()
                Cols.Count = CInt(head(0))
                Cols.Fixed = CInt(head(1))
                If parts.Length < 2 Then Return
                For Each spec As String In parts(1).Split(New Char() {ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
                    Dim open As Integer = spec.IndexOf("{"c)
                    If open < 1 Then Continue For
                    Dim col As Column = Cols(CInt(spec.Substring(0, open)))
                    For Each pair As String In spec.Substring(open + 1).TrimEnd("}"c).Split(";"c)
                        Dim kv As String() = pair.Split(New Char() {":"c}, 2)
                        If kv.Length < 2 Then Continue For
                        Dim v As String = kv(1).Trim(""""c)
                        ' Keys other than these five, such as Name, TextAlign or Visible, are
                        ' skipped here, while the real grid applies them to the column.
                        Select Case kv(0)
                            Case "Width" : col.Width = CInt(v)
                            Case "Caption" : col.Caption = v
                            Case "DataType" : col.DataType = Type.GetType(v)
                            Case "Format" : col.Format = v
                            Case "AllowEditing" : col.AllowEditing = CBool(v)
                        End Select
                    Next
                Next
                Invalidate()
            End Set
        End Property

        ''' <summary>A DataTable fills the grid: a column per field after the fixed ones, a row per record.</summary>
        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(ByVal value As Object)
                _dataSource = value
                ' This stub fills cells only from a DataTable, and only once. Any other source,
                ' such as a DataView or a list, is kept but leaves the grid as it was. Edits are
                ' not written back to the table, and later changes to the table do not show. The
                ' real grid binds to those other sources as well and keeps the grid and the data
                ' in step both ways.
                Dim table As DataTable = TryCast(value, DataTable)
                If table Is Nothing Then Return
                CancelEditing()
                Cols.List.RemoveRange(Cols.Fixed, Cols.List.Count - Cols.Fixed)
                For Each field As DataColumn In table.Columns
                    Cols.List.Add(New Column(Me, Cols.DefaultWidth) With {.Caption = field.ColumnName, .DataType = field.DataType})
                Next
                Data.Clear()
                Rows.Count = Rows.Fixed + table.Rows.Count
                For r As Integer = 0 To table.Rows.Count - 1
                    For c As Integer = 0 To table.Columns.Count - 1
                        Data(Rows.Fixed + r)(Cols.Fixed + c) = table.Rows(r)(c)
                    Next
                Next
                Invalidate()
            End Set
        End Property

        ''' <summary>The value of a cell; writing one converts it to the column's DataType where it can and raises CellChanged.</summary>
        Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                Return Data(row)(col)
            End Get
            Set(ByVal value As Object)
                Dim converted As Object = Nothing
                Coerce(value, Cols(col).DataType, converted)
                Data(row)(col) = converted
                Invalidate()
                RaiseEvent CellChanged(Me, New RowColEventArgs(row, col))
            End Set
        End Property

        Public Function GetData(ByVal row As Integer, ByVal col As Integer) As Object
            Return Item(row, col)
        End Function

        ''' <summary>The cursor row; -1 means none.</summary>
        Public Property Row As Integer
            Get
                Return _row
            End Get
            Set(ByVal value As Integer)
                MoveTo(value, _col)
            End Set
        End Property

        ''' <summary>The cursor column; -1 means none.</summary>
        Public Property Col As Integer
            Get
                Return _col
            End Get
            Set(ByVal value As Integer)
                MoveTo(_row, value)
            End Set
        End Property

        Public Sub RemoveItem(ByVal row As Integer)
            CancelEditing()
            Data.RemoveAt(row)
            If _row >= Data.Count Then _row = Data.Count - 1
            Reshape()
        End Sub

        ''' <summary>
        ''' Opens the cursor cell for typing, after BeforeEdit, where the grid and column allow editing.
        ''' A Boolean cell is toggled at once instead, and AfterEdit follows.
        ''' </summary>
        Public Sub StartEditing()
            If _editor IsNot Nothing OrElse Not CellInRange(_row, _col) OrElse _row < Rows.Fixed OrElse _col < Cols.Fixed Then Return
            Dim column As Column = Cols(_col)
            If Not AllowEditing OrElse Not column.AllowEditing Then Return
            Dim args As New RowColEventArgs(_row, _col)
            RaiseEvent BeforeEdit(Me, args)
            If args.Cancel Then Return
            If column.DataType Is GetType(Boolean) Then
                Dim current As Object = Me(_row, _col)
                Me(_row, _col) = Not (current IsNot Nothing AndAlso Not IsDBNull(current) AndAlso CBool(current))
                RaiseEvent AfterEdit(Me, args)
                Return
            End If
            _editRow = _row
            _editCol = _col
            If column.DataMap IsNot Nothing Then
                _combo.Items.Clear()
                For Each entry As DictionaryEntry In column.DataMap
                    _combo.Items.Add(entry.Value)
                Next
                _editor = _combo
            Else
                _editor = _text
            End If
            EnsureVisible(_row, _col)
            _editor.Bounds = CellRect(_row, _col)
            _editor.Text = CellText(_row, _col, False)
            _editor.Visible = True
            _editor.Focus()
            If _editor Is _text Then _text.SelectAll()
        End Sub

        ''' <summary>Takes the typed value into the cell and raises AfterEdit; a value the column's type refuses is dropped.</summary>
        Public Sub FinishEditing()
            FinishEditing(True)
        End Sub

        Private Sub FinishEditing(ByVal keepFocus As Boolean)
            If _editor Is Nothing Then Return
            Dim editor As Control = _editor
            _editor = Nothing
            If keepFocus AndAlso editor.ContainsFocus Then Focus()
            editor.Visible = False
            Dim column As Column = Cols(_editCol)
            Dim typed As Object = editor.Text
            If editor Is _combo AndAlso _combo.SelectedIndex >= 0 Then
                typed = MapKey(column.DataMap, _combo.SelectedItem)
            ElseIf column.DataMap IsNot Nothing AndAlso MapKey(column.DataMap, typed) IsNot Nothing Then
                typed = MapKey(column.DataMap, typed)
            End If
            If editor.Text.Trim.Length = 0 Then typed = Nothing
            Dim value As Object = Nothing
            If Not Coerce(typed, column.DataType, value) Then Return
            Me(_editRow, _editCol) = value
            RaiseEvent AfterEdit(Me, New RowColEventArgs(_editRow, _editCol))
        End Sub

        Friend Sub CancelEditing()
            If _editor Is Nothing Then Return
            Dim editor As Control = _editor
            _editor = Nothing
            If editor.ContainsFocus Then Focus()
            editor.Visible = False
        End Sub

        ''' <summary>Prints the title and the grid's rows, scaled to the page width with FitToPageWidth.</summary>
        Public Sub PrintGrid(ByVal title As String, ByVal flags As PrintGridFlags)
            FinishEditing()
            Using doc As New PrintDocument
                doc.DocumentName = title
                _printRow = Rows.Fixed
                AddHandler doc.PrintPage, Sub(sender As Object, e As PrintPageEventArgs) PrintPage(e, title, flags)
                doc.Print()
            End Using
        End Sub

        Private Sub PrintPage(ByVal e As PrintPageEventArgs, ByVal title As String, ByVal flags As PrintGridFlags)
            Dim area As Rectangle = e.MarginBounds
            Dim total As Integer = ColLeft(Cols.Count)
            Dim scale As Single = If(flags = PrintGridFlags.FitToPageWidth AndAlso total > area.Width, CSng(area.Width / total), 1.0F)
            e.Graphics.DrawString(title, Font, Brushes.Black, area.Location)
            e.Graphics.TranslateTransform(area.Left, area.Top + Font.Height * 2)
            e.Graphics.ScaleTransform(scale, scale)
            Dim y As Integer = 0
            For r As Integer = 0 To Rows.Fixed - 1
                DrawRow(e.Graphics, r, y, False)
                y += RowHeight
            Next
            While _printRow < Rows.Count AndAlso (y + RowHeight) * scale < area.Height - Font.Height * 2
                DrawRow(e.Graphics, _printRow, y, False)
                y += RowHeight
                _printRow += 1
            End While
            e.HasMorePages = _printRow < Rows.Count
        End Sub

        ' ---- geometry and painting ----

        Private ReadOnly Property RowHeight As Integer
            Get
                Return Font.Height + 4
            End Get
        End Property

        Private Function ColLeft(ByVal col As Integer) As Integer
            Dim x As Integer = 0
            For c As Integer = 0 To Math.Min(col, Cols.Count) - 1
                x += Cols(c).Width
            Next
            Return x
        End Function

        ''' <summary>Fixed rows stay at the top; the others move with the scroll position.</summary>
        Private Function CellRect(ByVal row As Integer, ByVal col As Integer) As Rectangle
            Dim y As Integer = row * RowHeight
            If row >= Rows.Fixed Then y += AutoScrollPosition.Y
            Return New Rectangle(ColLeft(col) + AutoScrollPosition.X, y, Cols(col).Width, RowHeight)
        End Function

        Private Function CellInRange(ByVal row As Integer, ByVal col As Integer) As Boolean
            Return row >= 0 AndAlso row < Rows.Count AndAlso col >= 0 AndAlso col < Cols.Count
        End Function

        Friend Sub Changed()
            Reshape()
        End Sub

        Friend Sub Reshape()
            For r As Integer = 0 To Data.Count - 1
                If Data(r).Length <> Cols.Count Then
                    Dim cells As Object() = Data(r)
                    ReDim Preserve cells(Cols.Count - 1)
                    Data(r) = cells
                End If
            Next
            If _row >= Data.Count Then _row = Data.Count - 1
            If _col >= Cols.Count Then _col = Cols.Count - 1
            Dim wide As Boolean = ScrollBars = ScrollBars.Horizontal OrElse ScrollBars = ScrollBars.Both
            Dim tall As Boolean = ScrollBars = ScrollBars.Vertical OrElse ScrollBars = ScrollBars.Both
            AutoScrollMinSize = New Size(If(wide, ColLeft(Cols.Count), 0), If(tall, Data.Count * RowHeight, 0))
            Invalidate()
        End Sub

        Private Function CellText(ByVal row As Integer, ByVal col As Integer, ByVal formatted As Boolean) As String
            If row < Rows.Fixed AndAlso String.IsNullOrEmpty(CStr(If(Data(row)(col), ""))) Then Return Cols(col).Caption
            Dim value As Object = Data(row)(col)
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            Dim column As Column = Cols(col)
            If column.DataMap IsNot Nothing AndAlso row >= Rows.Fixed Then
                For Each entry As DictionaryEntry In column.DataMap
                    If Convert.ToString(entry.Key) = Convert.ToString(value) Then Return Convert.ToString(entry.Value)
                Next
            End If
            If formatted AndAlso Not String.IsNullOrEmpty(column.Format) AndAlso TypeOf value Is IFormattable Then
                Return DirectCast(value, IFormattable).ToString(column.Format, CultureInfo.CurrentCulture)
            End If
            Return Convert.ToString(value)
        End Function

        Private Sub DrawRow(ByVal g As Graphics, ByVal row As Integer, ByVal y As Integer, ByVal onScreen As Boolean)
            Dim showCursor As Boolean = onScreen AndAlso (HighLight = HighLightEnum.Always OrElse ContainsFocus)
            Dim x As Integer = If(onScreen, AutoScrollPosition.X, 0)
            For c As Integer = 0 To Cols.Count - 1
                Dim r As New Rectangle(x, y, Cols(c).Width, RowHeight)
                x += r.Width
                If Not onScreen OrElse g.ClipBounds.IntersectsWith(r) Then DrawCell(g, row, c, r, showCursor)
            Next
        End Sub

        Private Sub DrawCell(ByVal g As Graphics, ByVal row As Integer, ByVal col As Integer, ByVal r As Rectangle, ByVal showCursor As Boolean)
            Dim fixedCell As Boolean = row < Rows.Fixed OrElse col < Cols.Fixed
            Dim back As Color = BackColor
            Dim fore As Color = ForeColor
            If fixedCell Then
                back = StyleColor("Fixed", "BackColor", SystemColors.Control)
                fore = StyleColor("Fixed", "ForeColor", SystemColors.ControlText)
            ElseIf showCursor AndAlso row = _row AndAlso (col = _col OrElse SelectionMode = SelectionModeEnum.Row) Then
                back = StyleColor("Highlight", "BackColor", SystemColors.Highlight)
                fore = StyleColor("Highlight", "ForeColor", SystemColors.HighlightText)
            ElseIf (row - Rows.Fixed) Mod 2 = 1 Then
                back = StyleColor("Alternate", "BackColor", back)
            End If
            Using brush As New SolidBrush(back)
                g.FillRectangle(brush, r)
            End Using
            g.DrawRectangle(SystemPens.ControlLight, r.X, r.Y, r.Width - 1, r.Height - 1)
            Dim value As Object = Data(row)(col)
            If Not fixedCell AndAlso Cols(col).DataType Is GetType(Boolean) Then
                Dim checkedState As Boolean = value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso CBool(value)
                Dim box As New Rectangle(r.X + (r.Width - 13) \ 2, r.Y + (r.Height - 13) \ 2, 13, 13)
                ControlPaint.DrawCheckBox(g, box, If(checkedState, ButtonState.Checked Or ButtonState.Flat, ButtonState.Flat))
            Else
                Dim flags As TextFormatFlags = TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.SingleLine
                If row < Rows.Fixed Then
                    flags = flags Or TextFormatFlags.HorizontalCenter
                ElseIf Cols(col).DataMap Is Nothing AndAlso IsNumericType(If(value Is Nothing, Nothing, value.GetType)) Then
                    flags = flags Or TextFormatFlags.Right
                End If
                TextRenderer.DrawText(g, CellText(row, col, True), Font, Rectangle.Inflate(r, -2, 0), fore, flags)
            End If
            If showCursor AndAlso row = _row AndAlso col = _col AndAlso FocusRect <> FocusRectEnum.None Then
                Using pen As New Pen(SystemColors.WindowText, If(FocusRect = FocusRectEnum.Heavy, 2, 1))
                    g.DrawRectangle(pen, r.X + 1, r.Y + 1, r.Width - 3, r.Height - 3)
                End Using
            End If
        End Sub

        Private Function StyleColor(ByVal style As String, ByVal key As String, ByVal fallback As Color) As Color
            Return If(Styles Is Nothing, fallback, Styles.Color(style, key, fallback))
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim first As Integer = Math.Max(Rows.Fixed, -AutoScrollPosition.Y \ RowHeight)
            For r As Integer = first To Rows.Count - 1
                Dim y As Integer = r * RowHeight + AutoScrollPosition.Y
                If y > ClientSize.Height Then Exit For
                DrawRow(e.Graphics, r, y, True)
            Next
            For r As Integer = 0 To Math.Min(Rows.Fixed, Rows.Count) - 1
                DrawRow(e.Graphics, r, r * RowHeight, True)
            Next
            If BorderStyle = BorderStyleEnum.Light3D Then
                ControlPaint.DrawBorder3D(e.Graphics, ClientRectangle, Border3DStyle.SunkenOuter)
            Else
                ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            End If
        End Sub

        ' ---- cursor, keyboard and mouse ----

        Private Sub MoveTo(ByVal row As Integer, ByVal col As Integer)
            If row = _row AndAlso col = _col Then Return
            If row < -1 OrElse row >= Rows.Count Then Throw New ArgumentOutOfRangeException("row")
            If col < -1 OrElse col >= Cols.Count Then Throw New ArgumentOutOfRangeException("col")
            FinishEditing()
            _row = row
            _col = col
            EnsureVisible(row, col)
            Invalidate()
            RaiseEvent RowColChange(Me, EventArgs.Empty)
            RaiseEvent EnterCell(Me, EventArgs.Empty)
        End Sub

        Private Sub EnsureVisible(ByVal row As Integer, ByVal col As Integer)
            If Not CellInRange(row, col) OrElse row < Rows.Fixed Then Return
            Dim r As Rectangle = CellRect(row, col)
            Dim top As Integer = Rows.Fixed * RowHeight
            Dim scroll As Point = New Point(-AutoScrollPosition.X, -AutoScrollPosition.Y)
            If r.Top < top Then scroll.Y -= top - r.Top
            If r.Bottom > ClientSize.Height Then scroll.Y += r.Bottom - ClientSize.Height
            AutoScrollPosition = scroll
        End Sub

        ''' <summary>Enter and Tab move to the next cell, then to the next row, when their key action is MoveAcross.</summary>
        Private Sub MoveAcross()
            If _col < Cols.Count - 1 Then
                Col = Math.Max(_col + 1, Cols.Fixed)
            ElseIf _row < Rows.Count - 1 Then
                MoveTo(_row + 1, Cols.Fixed)
            End If
        End Sub

        Private Function KeyMoves(ByVal key As Keys) As Boolean
            Return (key = Keys.Enter AndAlso KeyActionEnter = KeyActionEnum.MoveAcross) OrElse (key = Keys.Tab AndAlso KeyActionTab = KeyActionEnum.MoveAcross)
        End Function

        Protected Overrides Function IsInputKey(ByVal keyData As Keys) As Boolean
            Select Case keyData
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right : Return True
                Case Keys.Enter, Keys.Tab : Return KeyMoves(keyData)
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If Rows.Count <= Rows.Fixed OrElse Cols.Count <= Cols.Fixed Then Return
            Dim r As Integer = Math.Max(_row, Rows.Fixed)
            Dim c As Integer = Math.Max(_col, Cols.Fixed)
            Select Case e.KeyData
                Case Keys.Up : MoveTo(Math.Max(r - 1, Rows.Fixed), c)
                Case Keys.Down : MoveTo(Math.Min(r + 1, Rows.Count - 1), c)
                Case Keys.Left : MoveTo(r, Math.Max(c - 1, Cols.Fixed))
                Case Keys.Right : MoveTo(r, Math.Min(c + 1, Cols.Count - 1))
                Case Keys.F2, Keys.Space : StartEditing()
                Case Keys.Enter, Keys.Tab : If KeyMoves(e.KeyData) Then MoveAcross()
                Case Else : Return
            End Select
            e.Handled = True
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If Char.IsControl(e.KeyChar) OrElse e.KeyChar = " "c OrElse Not CellInRange(_row, _col) Then Return
            StartEditing()
            If _editor Is Nothing Then Return
            _editor.Text = e.KeyChar
            If _editor Is _text Then _text.SelectionStart = 1 Else _combo.SelectionStart = 1
            e.Handled = True
        End Sub

        ''' <summary>The editors hand Enter, Tab and Escape to the grid instead of the form.</summary>
        Private Sub EditorPreviewKeyDown(ByVal sender As Object, ByVal e As PreviewKeyDownEventArgs)
            If e.KeyData = Keys.Enter OrElse e.KeyData = Keys.Tab OrElse e.KeyData = Keys.Escape Then e.IsInputKey = True
        End Sub

        Private Sub EditorKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyData = Keys.Escape Then
                CancelEditing()
            ElseIf e.KeyData = Keys.Enter OrElse e.KeyData = Keys.Tab Then
                Dim r As Integer = _editRow
                Dim c As Integer = _editCol
                FinishEditing()
                ' AfterEdit may have moved the cursor or opened another cell; then it keeps that place.
                If _editor Is Nothing AndAlso _row = r AndAlso _col = c AndAlso KeyMoves(e.KeyData) Then MoveAcross()
            Else
                Return
            End If
            e.Handled = True
        End Sub

        ''' <summary>
        ''' Focus leaving the editor for another control ends the edit; the grid then reports LostFocus.
        ''' Where focus went is looked at once the focus change is over.
        ''' </summary>
        Private Sub EditorLeave(ByVal sender As Object, ByVal e As EventArgs)
            If _editor IsNot Nothing Then BeginInvoke(New MethodInvoker(AddressOf EditorLeft))
        End Sub

        Private Sub EditorLeft()
            If _editor Is Nothing OrElse _editor.ContainsFocus Then Return
            FinishEditing(False)
            If Not Focused Then OnLostFocus(EventArgs.Empty)
        End Sub

        ''' <summary>Focus moving into the editor is not a loss of focus for the grid.</summary>
        Protected Overrides Sub OnLostFocus(ByVal e As EventArgs)
            If _editor IsNot Nothing Then Return
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            Focus()
            FinishEditing()
            MyBase.OnMouseDown(e)
            For r As Integer = Rows.Fixed To Rows.Count - 1
                For c As Integer = Cols.Fixed To Cols.Count - 1
                    If CellRect(r, c).Contains(e.Location) AndAlso e.Y >= Rows.Fixed * RowHeight Then
                        Dim again As Boolean = r = _row AndAlso c = _col
                        MoveTo(r, c)
                        If again OrElse Cols(c).DataType Is GetType(Boolean) Then StartEditing()
                        Return
                    End If
                Next
            Next
        End Sub

        Protected Overrides Sub OnScroll(ByVal se As ScrollEventArgs)
            MyBase.OnScroll(se)
            Invalidate()
        End Sub

        ' ---- values ----

        Private Shared Function IsNumericType(ByVal t As Type) As Boolean
            If t Is Nothing Then Return False
            Dim code As TypeCode = Type.GetTypeCode(t)
            Return code >= TypeCode.SByte AndAlso code <= TypeCode.Decimal
        End Function

        ''' <summary>Converts a value to the type; on failure gives back the value itself and False.</summary>
        Private Shared Function Coerce(ByVal value As Object, ByVal type As Type, ByRef result As Object) As Boolean
            result = value
            If value Is Nothing OrElse IsDBNull(value) OrElse type Is Nothing OrElse type.IsInstanceOfType(value) Then Return True
            Try
                If TypeOf value Is String AndAlso IsNumericType(type) Then value = Decimal.Parse(CStr(value), NumberStyles.Any, CultureInfo.CurrentCulture)
                result = Convert.ChangeType(value, type, CultureInfo.CurrentCulture)
                Return True
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is InvalidCastException OrElse TypeOf ex Is OverflowException
                Return False
            End Try
        End Function

        Private Shared Function MapKey(ByVal map As IDictionary, ByVal text As Object) As Object
            For Each entry As DictionaryEntry In map
                If Convert.ToString(entry.Value) = Convert.ToString(text) Then Return entry.Key
            Next
            Return Nothing
        End Function

    End Class

End Namespace
