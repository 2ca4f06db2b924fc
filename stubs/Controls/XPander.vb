' Stand-in for the XPanderControl library (XPanderControl.XPander, XPanderList), which no package
' registry serves. Written from p3_gui's calls (ctlP3Desktop), not from the vendor's: an XPander
' is a panel under a coloured caption bar, and a click on the caption collapses it to the bar or
' expands it again; an XPanderList paints a gradient behind its XPanders and stacks them top down,
' so the ones below move up when one collapses.
Namespace XPanderControl

    Public Class XPander
        Inherits Panel

        Private _captionText As String
        Private _hot As Boolean
        Private _expandedHeight As Integer

        Public Property CaptionFont As Font
        Public Property CaptionColor As Color = SystemColors.ActiveCaption
        Public Property CaptionTextColor As Color = SystemColors.ActiveCaptionText
        Public Property CaptionTextHighlightColor As Color = SystemColors.HotTrack

        Public Sub New()
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer, True)
        End Sub

        Public Property CaptionText As String
            Get
                Return _captionText
            End Get
            Set(ByVal value As String)
                _captionText = value
                Invalidate()
            End Set
        End Property

        Private ReadOnly Property CaptionHeight As Integer
            Get
                Return If(DockPadding.Top > 0, DockPadding.Top, 25)
            End Get
        End Property

        Private ReadOnly Property Collapsed As Boolean
            Get
                Return _expandedHeight > 0
            End Get
        End Property

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim bar As New Rectangle(0, 0, Width, CaptionHeight)
            Using brush As New SolidBrush(CaptionColor)
                e.Graphics.FillRectangle(brush, bar)
            End Using
            TextRenderer.DrawText(e.Graphics, _captionText, If(CaptionFont, Font), New Rectangle(8, 0, Width - 32, bar.Height),
                                  If(_hot, CaptionTextHighlightColor, CaptionTextColor), TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
            TextRenderer.DrawText(e.Graphics, If(Collapsed, "v", "^"), Font, New Rectangle(Width - 24, 0, 20, bar.Height),
                                  CaptionTextColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter)
        End Sub

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            SetHot(e.Y < CaptionHeight)
        End Sub

        Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
            MyBase.OnMouseLeave(e)
            SetHot(False)
        End Sub

        Private Sub SetHot(ByVal hot As Boolean)
            If hot = _hot Then Return
            _hot = hot
            Invalidate()
        End Sub

        ''' <summary>A click on the caption bar collapses the panel to the bar, or expands it to its height before.</summary>
        Protected Overrides Sub OnMouseClick(ByVal e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If e.Y >= CaptionHeight Then Return
            If Collapsed Then
                Height = _expandedHeight
                _expandedHeight = 0
            Else
                _expandedHeight = Height
                Height = CaptionHeight
            End If
            Invalidate()
        End Sub
    End Class

    Public Class XPanderList
        Inherits UserControl

        Public Property BackColorDark As Color = SystemColors.ControlDark
        Public Property BackColorLight As Color = SystemColors.ControlLight

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            If Width < 1 OrElse Height < 1 Then Return
            Using brush As New Drawing2D.LinearGradientBrush(ClientRectangle, BackColorLight, BackColorDark, Drawing2D.LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(brush, ClientRectangle)
            End Using
        End Sub

        ''' <summary>Stacks the XPanders in their top-down order, 8 pixels apart.</summary>
        Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
            MyBase.OnLayout(e)
            Dim panes As New List(Of XPander)
            For Each c As Control In Controls
                If TypeOf c Is XPander Then panes.Add(DirectCast(c, XPander))
            Next
            If panes.Count = 0 Then Return
            panes.Sort(Function(a, b) a.Top.CompareTo(b.Top))
            Dim y As Integer = panes(0).Top
            For Each pane As XPander In panes
                pane.Top = y
                y += pane.Height + 8
            Next
        End Sub
    End Class

End Namespace
