' Stand-in for the Crownwood Magic control library (Crownwood.Magic.Controls.TabControl, TabPage,
' WizardControl, WizardPage; Crownwood.Magic.Docking.DockingManager; Crownwood.Magic.Common.VisualStyle,
' ResourceHelper), which no package registry serves. Written from p3_gui's calls, not from the vendor's: the tab
' control draws a tab for each page's Title, shows the selected page and raises SelectionChanged;
' the wizard shows one page at a time under its title and subtitle, steps with Back and Next,
' raises WizardPageLeave and WizardPageEnter, and raises FinishClick and CancelClick from its buttons.
' The look-only settings the designers write (Style, IDEPixelArea, InsetPlain ...) are kept, not drawn.
Imports System.Collections.ObjectModel
Imports Crownwood.Magic.Common

Namespace Crownwood.Magic.Common
    ''' <summary>
    ''' Only Plain is defined in this stub, while the Magic library's VisualStyle also has an IDE
    ''' value.
    ''' </summary>
    Public Enum VisualStyle
        Plain
    End Enum

    Public NotInheritable Class ResourceHelper
        ''' <summary>
        ''' Cuts a bitmap strip, kept as a resource of the type's assembly, into images of the given size;
        ''' the colour of the pixel at transparentPixel becomes transparent.
        ''' </summary>
        Public Shared Function LoadBitmapStrip(ByVal assemblyType As Type, ByVal imageName As String, ByVal imageSize As Size, ByVal transparentPixel As Point) As ImageList
            Using stream As IO.Stream = assemblyType.Assembly.GetManifestResourceStream(imageName)
                If stream Is Nothing Then Throw New ArgumentException("No resource " & imageName & " in " & assemblyType.Assembly.GetName().Name)
                Dim strip As New Bitmap(stream)
                Dim images As New ImageList With {.ImageSize = imageSize, .TransparentColor = strip.GetPixel(transparentPixel.X, transparentPixel.Y)}
                images.Images.AddStrip(strip)
                Return images
            End Using
        End Function
    End Class
End Namespace

Namespace Crownwood.Magic.Docking
    ''' <summary>P3Mdi only declares a field of this type; nothing is docked through it.</summary>
    Public Class DockingManager
    End Class
End Namespace

Namespace Crownwood.Magic.Controls

    ''' <summary>A page of a TabControl; Title is the text on its tab.</summary>
    Public Class TabPage
        Inherits Panel

        Public Enum [Property]
            Title
            ImageList
            ImageIndex
            Selected
        End Enum

        Public Delegate Sub PropChangeHandler(ByVal page As TabPage, ByVal prop As [Property], ByVal oldValue As Object)
        Public Event PropertyChanged As PropChangeHandler

        Private _imageList As ImageList
        Private _imageIndex As Integer = -1

        Public Property Title As String
            Get
                Return Text
            End Get
            Set(ByVal value As String)
                Dim old As String = Text
                Text = value
                Changed([Property].Title, old)
            End Set
        End Property

        Public Property ImageList As ImageList
            Get
                Return _imageList
            End Get
            Set(ByVal value As ImageList)
                Dim old As ImageList = _imageList
                _imageList = value
                Changed([Property].ImageList, old)
            End Set
        End Property

        Public Property ImageIndex As Integer
            Get
                Return _imageIndex
            End Get
            Set(ByVal value As Integer)
                Dim old As Integer = _imageIndex
                _imageIndex = value
                Changed([Property].ImageIndex, old)
            End Set
        End Property

        ''' <summary>True while this page is shown; setting True selects it in its TabControl.</summary>
        Public Property Selected As Boolean
            Get
                Dim owner As TabControl = TryCast(Parent, TabControl)
                Return owner IsNot Nothing AndAlso owner.SelectedTab Is Me
            End Get
            Set(ByVal value As Boolean)
                Dim owner As TabControl = TryCast(Parent, TabControl)
                If value AndAlso owner IsNot Nothing Then owner.SelectedTab = Me
            End Set
        End Property

        Friend Sub Changed(ByVal prop As [Property], ByVal oldValue As Object)
            If Parent IsNot Nothing Then Parent.Invalidate()
            RaiseEvent PropertyChanged(Me, prop, oldValue)
        End Sub
    End Class

    ''' <summary>The pages of a TabControl or a WizardControl; the owner hears of each page added or removed.</summary>
    Public Class PageCollection(Of T As Control)
        Inherits Collection(Of T)
        Private ReadOnly _added As Action(Of T)
        Private ReadOnly _removed As Action(Of T, Integer)

        Friend Sub New(ByVal added As Action(Of T), ByVal removed As Action(Of T, Integer))
            _added = added
            _removed = removed
        End Sub

        Public Sub AddRange(ByVal pages As T())
            For Each page As T In pages
                Add(page)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal page As T)
            MyBase.InsertItem(index, page)
            _added(page)
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim page As T = Me(index)
            MyBase.RemoveItem(index)
            _removed(page, index)
        End Sub
    End Class

    ''' <summary>Tabs along the top (or bottom) edge; the selected page fills the rest.</summary>
    Public Class TabControl
        Inherits Control

        Public Enum VisualAppearance
            ''' <summary>
            ''' Only MultiDocument is defined in this stub, while the Magic library's TabControl
            ''' appearance also offers MultiForm and MultiBox.
            ''' </summary>
            MultiDocument
        End Enum

        Public Event SelectionChanged As EventHandler

        Private _selected As TabPage
        Private _positionTop As Boolean = True

        Public ReadOnly Property TabPages As PageCollection(Of TabPage)
        Public Property Appearance As VisualAppearance
        Public Property Style As VisualStyle
        Public Property IDEPixelArea As Boolean
        Public Property IDEPixelBorder As Boolean
        Public Property InsetPlain As Boolean
        Public Property InsetBorderPagesOnly As Boolean
        Public Property BoldSelectedPage As Boolean
        Public Property ShowArrows As Boolean
        Public Property ShowClose As Boolean
        Public Property TextColor As Color
        Public Property ButtonActiveColor As Color
        Public Property ButtonInactiveColor As Color
        Public Property BorderStyle As BorderStyle

        Public Sub New()
            TabPages = New PageCollection(Of TabPage)(AddressOf PageAdded, AddressOf PageRemoved)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Property PositionTop As Boolean
            Get
                Return _positionTop
            End Get
            Set(ByVal value As Boolean)
                _positionTop = value
                PerformLayout()
                Invalidate()
            End Set
        End Property

        ''' <summary>Selecting a page that is not in TabPages is ignored.</summary>
        Public Property SelectedTab As TabPage
            Get
                Return _selected
            End Get
            Set(ByVal value As TabPage)
                If value Is _selected OrElse Not TabPages.Contains(value) Then Return
                ShowPage(value)
                RaiseEvent SelectionChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property SelectedIndex As Integer
            Get
                Return TabPages.IndexOf(_selected)
            End Get
            Set(ByVal value As Integer)
                If value >= 0 AndAlso value < TabPages.Count Then SelectedTab = TabPages(value)
            End Set
        End Property

        Private Sub ShowPage(ByVal page As TabPage)
            Dim old As TabPage = _selected
            _selected = page
            If old IsNot Nothing Then
                old.Visible = False
                old.Changed(TabPage.Property.Selected, True)
            End If
            If page IsNot Nothing Then
                page.Bounds = PageBounds()
                page.Visible = True
                page.BringToFront()
                page.Changed(TabPage.Property.Selected, False)
            End If
            Invalidate()
        End Sub

        ''' <summary>The first page added is shown without raising SelectionChanged.</summary>
        Private Sub PageAdded(ByVal page As TabPage)
            page.Visible = False
            Controls.Add(page)
            page.Bounds = PageBounds()
            If _selected Is Nothing Then ShowPage(page) Else Invalidate()
        End Sub

        Private Sub PageRemoved(ByVal page As TabPage, ByVal index As Integer)
            Controls.Remove(page)
            If page IsNot _selected Then
                Invalidate()
            ElseIf TabPages.Count = 0 Then
                ShowPage(Nothing)
            Else
                ShowPage(TabPages(Math.Min(index, TabPages.Count - 1)))
                RaiseEvent SelectionChanged(Me, EventArgs.Empty)
            End If
        End Sub

        Private ReadOnly Property TabHeight As Integer
            Get
                Return Font.Height + 8
            End Get
        End Property

        Private Function PageBounds() As Rectangle
            Dim h As Integer = Math.Max(0, Height - TabHeight)
            Return New Rectangle(0, If(_positionTop, TabHeight, 0), Width, h)
        End Function

        Private Function TabRects() As List(Of Rectangle)
            Dim rects As New List(Of Rectangle)
            Dim x As Integer = 2
            Dim y As Integer = If(_positionTop, 0, Height - TabHeight)
            For Each page As TabPage In TabPages
                Dim w As Integer = TextRenderer.MeasureText(page.Title, Font, Size.Empty, TextFormatFlags.NoPrefix).Width + 16
                If PageImage(page) IsNot Nothing Then w += 20
                rects.Add(New Rectangle(x, y, w, TabHeight))
                x += w
            Next
            Return rects
        End Function

        Private Shared Function PageImage(ByVal page As TabPage) As Image
            If page.ImageList Is Nothing OrElse page.ImageIndex < 0 OrElse page.ImageIndex >= page.ImageList.Images.Count Then Return Nothing
            Return page.ImageList.Images(page.ImageIndex)
        End Function

        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            If _selected IsNot Nothing Then _selected.Bounds = PageBounds()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim rects As List(Of Rectangle) = TabRects()
            Dim lineY As Integer = If(_positionTop, TabHeight - 1, Height - TabHeight)
            e.Graphics.DrawLine(SystemPens.ControlDark, 0, lineY, Width, lineY)
            For i As Integer = 0 To TabPages.Count - 1
                Dim page As TabPage = TabPages(i)
                Dim r As Rectangle = rects(i)
                Dim isSelected As Boolean = page Is _selected
                e.Graphics.FillRectangle(If(isSelected, SystemBrushes.Window, SystemBrushes.Control), r)
                e.Graphics.DrawRectangle(SystemPens.ControlDark, r.X, r.Y, r.Width - 1, r.Height - 1)
                Dim textRect As Rectangle = r
                Dim img As Image = PageImage(page)
                If img IsNot Nothing Then
                    e.Graphics.DrawImage(img, r.X + 4, r.Y + (r.Height - 16) \ 2, 16, 16)
                    textRect = New Rectangle(r.X + 20, r.Y, r.Width - 20, r.Height)
                End If
                Using f As New Font(Font, If(isSelected AndAlso BoldSelectedPage, FontStyle.Bold, FontStyle.Regular))
                    TextRenderer.DrawText(e.Graphics, page.Title, f, textRect, If(TextColor.IsEmpty, ForeColor, TextColor),
                                          TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix)
                End Using
            Next
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim rects As List(Of Rectangle) = TabRects()
            For i As Integer = 0 To rects.Count - 1
                If rects(i).Contains(e.Location) Then SelectedTab = TabPages(i)
            Next
        End Sub
    End Class

    ''' <summary>A page of a WizardControl, shown under its Title and SubTitle.</summary>
    Public Class WizardPage
        Inherits Panel
        Public Property Title As String
        Public Property SubTitle As String
        Public Property CaptionTitle As String
        Public Property FullPage As Boolean
        Public Property Icon As Icon

        ''' <summary>True while this page is shown; setting True steps the wizard to it.</summary>
        Public Property Selected As Boolean
            Get
                Dim owner As WizardControl = Wizard()
                Return owner IsNot Nothing AndAlso owner.SelectedIndex = owner.WizardPages.IndexOf(Me)
            End Get
            Set(ByVal value As Boolean)
                Dim owner As WizardControl = Wizard()
                If value AndAlso owner IsNot Nothing Then owner.SelectedIndex = owner.WizardPages.IndexOf(Me)
            End Set
        End Property

        Private Function Wizard() As WizardControl
            Return If(Parent Is Nothing, Nothing, TryCast(Parent.Parent, WizardControl))
        End Function
    End Class

    ''' <summary>Pages shown one at a time with Back, Next, Finish and Cancel buttons below them.</summary>
    Public Class WizardControl
        Inherits UserControl

        Public Enum Status
            No
            Yes
        End Enum

        Public Delegate Sub WizardPageHandler(ByVal wp As WizardPage, ByVal wc As WizardControl)
        Public Event WizardPageEnter As WizardPageHandler
        Public Event WizardPageLeave As WizardPageHandler
        Public Event FinishClick As EventHandler
        Public Event CancelClick As EventHandler

        Private ReadOnly _header As New Panel With {.Dock = DockStyle.Top, .Height = 64, .BackColor = SystemColors.Window}
        Private ReadOnly _body As New Panel With {.Dock = DockStyle.Fill}
        Private ReadOnly _buttons As New Panel With {.Dock = DockStyle.Bottom, .Height = 40}
        Private ReadOnly _back As New Button With {.Text = "< Back"}
        Private ReadOnly _finish As New Button With {.Text = "Finish"}
        Private ReadOnly _cancel As New Button With {.Text = "Cancel"}
        Private _selectedIndex As Integer = -1
        Private _title As String
        Private _picture As Image
        Private _subTitleColor As Color = SystemColors.WindowText

        Public ReadOnly Property WizardPages As PageCollection(Of WizardPage)
        Public ReadOnly Property NextButton As New Button With {.Text = "Next >"}

        Public Sub New()
            WizardPages = New PageCollection(Of WizardPage)(AddressOf PageAdded, Sub(page, index) _body.Controls.Remove(page))
            Dim x As Integer = 8
            For Each b As Button In New Button() {_back, NextButton, _finish, _cancel}
                b.SetBounds(x, 8, 80, 24)
                x += 88
                _buttons.Controls.Add(b)
            Next
            _back.Enabled = False
            AddHandler _back.Click, Sub() SelectedIndex -= 1
            AddHandler NextButton.Click, Sub() If _selectedIndex < WizardPages.Count - 1 Then SelectedIndex += 1
            AddHandler _finish.Click, Sub() RaiseEvent FinishClick(Me, EventArgs.Empty)
            AddHandler _cancel.Click, Sub() RaiseEvent CancelClick(Me, EventArgs.Empty)
            AddHandler _header.Paint, AddressOf PaintHeader
            Controls.AddRange(New Control() {_body, _header, _buttons})
        End Sub

        Public Property Title As String
            Get
                Return _title
            End Get
            Set(ByVal value As String)
                _title = value
                _header.Invalidate()
            End Set
        End Property

        Public Property Picture As Image
            Get
                Return _picture
            End Get
            Set(ByVal value As Image)
                _picture = value
                _header.Invalidate()
            End Set
        End Property

        Public Property SubTitleColor As Color
            Get
                Return _subTitleColor
            End Get
            Set(ByVal value As Color)
                _subTitleColor = value
                _header.Invalidate()
            End Set
        End Property

        Public Property EnableNextButton As Status
            Get
                Return If(NextButton.Enabled, Status.Yes, Status.No)
            End Get
            Set(ByVal value As Status)
                NextButton.Enabled = value = Status.Yes
            End Set
        End Property

        Public Property EnableFinishButton As Status
            Get
                Return If(_finish.Enabled, Status.Yes, Status.No)
            End Get
            Set(ByVal value As Status)
                _finish.Enabled = value = Status.Yes
            End Set
        End Property

        ''' <summary>
        ''' Moving to another page raises WizardPageLeave for the old page and then WizardPageEnter for
        ''' the new one. An index outside WizardPages is ignored.
        ''' </summary>
        Public Property SelectedIndex As Integer
            Get
                Return _selectedIndex
            End Get
            Set(ByVal value As Integer)
                If value < 0 OrElse value >= WizardPages.Count OrElse value = _selectedIndex Then Return
                RaiseEvent WizardPageLeave(WizardPages(_selectedIndex), Me)
                ShowPage(value)
                RaiseEvent WizardPageEnter(WizardPages(value), Me)
            End Set
        End Property

        Private Sub ShowPage(ByVal index As Integer)
            If _selectedIndex >= 0 Then WizardPages(_selectedIndex).Visible = False
            _selectedIndex = index
            Dim page As WizardPage = WizardPages(index)
            page.Visible = True
            _header.Visible = Not page.FullPage
            _back.Enabled = index > 0
            _header.Invalidate()
        End Sub

        ''' <summary>The first page added is shown without raising WizardPageEnter.</summary>
        Private Sub PageAdded(ByVal page As WizardPage)
            page.Visible = False
            page.Dock = DockStyle.Fill
            _body.Controls.Add(page)
            If _selectedIndex < 0 Then ShowPage(0)
        End Sub

        Private Sub PaintHeader(ByVal sender As Object, ByVal e As PaintEventArgs)
            Dim page As WizardPage = If(_selectedIndex < 0, Nothing, WizardPages(_selectedIndex))
            Dim left As Integer = 8
            If page IsNot Nothing AndAlso page.Icon IsNot Nothing Then
                e.Graphics.DrawIcon(page.Icon, New Rectangle(8, 8, 32, 32))
                left = 48
            End If
            Dim right As Integer = _header.Width - 8
            If _picture IsNot Nothing Then
                right -= 48
                e.Graphics.DrawImage(_picture, right, 8, 48, 48)
            End If
            Dim heading As String = If(page Is Nothing OrElse String.IsNullOrEmpty(page.Title), _title, page.Title)
            Using bold As New Font(Font, FontStyle.Bold)
                TextRenderer.DrawText(e.Graphics, heading, bold, New Rectangle(left, 6, right - left, 20), ForeColor, TextFormatFlags.Left Or TextFormatFlags.NoPrefix)
            End Using
            If page IsNot Nothing Then
                TextRenderer.DrawText(e.Graphics, page.SubTitle, Font, New Rectangle(left + 8, 28, right - left - 8, 34), _subTitleColor,
                                      TextFormatFlags.Left Or TextFormatFlags.WordBreak Or TextFormatFlags.NoPrefix)
            End If
            e.Graphics.DrawLine(SystemPens.ControlDark, 0, _header.Height - 1, _header.Width, _header.Height - 1)
        End Sub
    End Class

End Namespace
