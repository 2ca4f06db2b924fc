' A self-drawn WinForms control showing a vertical gauge that fills upward in proportion to
' ActualValue over MaxValue. Every appearance or value setter, and every resize, calls Invalidate,
' so Paint runs DrawProgress with the current fields. DrawProgress lays out one rectangle, draws
' the empty bar, then the filled part and optional text. Both pieces use DrawBar's hatched shadow
' plus gradient. Separately, setting DataTable and DataMember averages that column into m_Value,
' recomputed whenever the bound view's list changes.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Public Class ProgressControl

    Private Const BorderSize As Integer = 10        ' space on left and right of progress bars
    Private Const ShadowSize As Integer = 3         ' progress bars are drawn 'raised' with shadows
    Private m_Value As Integer
    Private m_ShowPercent As Boolean = True
    Private m_ProgressBackColor As Color = Color.Khaki
    Private m_ProgressBarColor As Color = Color.SteelBlue
    ''' <summary>
    ''' These are public fields, so writing them directly skips the Invalidate that the matching
    ''' properties perform.
    ''' </summary>
    Public m_MaxValue As Decimal = 1000
    Public m_ActualValue As Decimal = 0

    Private m_DataView As DataView = Nothing
    Private m_DataMember As String = String.Empty

#Region " Properties "

    <System.ComponentModel.Browsable(False), Description("Table used for data binding.")> WriteOnly Property DataTable() As DataTable
        Set(ByVal Value As DataTable)
            ' Detach from the previous view so changes to an old table no longer trigger DataBind
            ' here.
            If m_DataView IsNot Nothing Then
                RemoveHandler m_DataView.ListChanged, AddressOf OnDataChanged
            End If
            ' A Nothing table raises NullReferenceException here, before any handler is attached.
            m_DataView = Value.DefaultView
            AddHandler m_DataView.ListChanged, AddressOf OnDataChanged
            DataBind()
        End Set
    End Property

    <System.ComponentModel.Browsable(False), Description("Field in table used for binding.")> WriteOnly Property DataMember() As String
        Set(ByVal Value As String)
            ' DataTable and DataMember may be set in either order, because DataBind returns early
            ' until both are present.
            m_DataMember = Value
            DataBind()
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), DefaultValue("Khaki"), Description("Back color of progress bar.")> Property ProgressBackColor() As Color
        Get
            Return m_ProgressBackColor
        End Get
        Set(ByVal Value As Color)
            m_ProgressBackColor = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), DefaultValue("SteelBlue"), Description("Progress bar color.")> Property ProgressBarColor() As Color
        Get
            Return m_ProgressBarColor
        End Get
        Set(ByVal Value As Color)
            m_ProgressBarColor = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), DefaultValue(True), Description("Show item percent.")> Public Property ShowPercent() As Boolean
        Get
            Return m_ShowPercent
        End Get
        Set(ByVal Value As Boolean)
            m_ShowPercent = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), DefaultValue(1000), Description("Maximum Number.")> Public Property MaxValue() As Decimal
        Get
            Return m_MaxValue
        End Get
        Set(ByVal Value As Decimal)
            m_MaxValue = Value
            Me.Invalidate()
        End Set
    End Property

    <System.ComponentModel.Category("Appearance"), DefaultValue(0), Description("Actual Value Number.")> Public Property ActualValue() As Decimal
        Get
            Return m_ActualValue
        End Get
        Set(ByVal Value As Decimal)
            m_ActualValue = Value
            Me.Invalidate()
        End Set
    End Property

#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' Together these styles make the control do all painting in Paint and draw through an
        ' off-screen buffer, which avoids flicker from background erasing.
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.DoubleBuffer, True)
    End Sub

#Region " Events "

    ''' <summary>
    ''' The bar geometry is derived from Width and Height, so a resize must trigger a full repaint.
    ''' </summary>
    Private Sub ProgressControl_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Me.Invalidate()
    End Sub
    ' ProgressControl_Resize

    Private Sub ProgressControl_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        DrawProgress(e.Graphics)
    End Sub
    ' ProgressControl_Paint

#End Region

#Region " Drawing "

    Private Sub DrawProgress(ByVal g As Graphics)
        Dim rect As Rectangle
        Dim barWidth As Integer
        Dim ratio As Decimal
        Dim actualHeight As Integer

        ' Or evaluates both sides. A dimension of at most BorderSize leaves only the cleared
        ' background.
        If Me.Width <= BorderSize Or Me.Height <= BorderSize Then
            ' if the control is too narrow or short to draw properly, just clear the display.
            g.Clear(Me.BackColor)
        Else
            g.Clear(Me.BackColor)
            g.SmoothingMode = SmoothingMode.AntiAlias
            barWidth = Me.Width - (BorderSize * 2)
            ' For a 200 by 100 control, barWidth is 180 and the bar starts at x = CInt(20/2) - 3 =
            ' 7, y = 7, with height 80.
            rect = New Rectangle(CInt((Me.Width - barWidth) / 2) - ShadowSize, BorderSize - 3, barWidth, Me.Height - (BorderSize * 2))
            ' draw the empty bar
            DrawBar(g, rect.Left, rect.Top, rect.Width, rect.Height, m_ProgressBackColor)
            ' now draw the progress - if there is any!
            If m_ActualValue > 0 And m_MaxValue <> 0 Then
                ' For ActualValue 250 and MaxValue 1000 the ratio is 0.25, giving a filled height
                ' of 20 for an 80-pixel bar. Ratios above 1 are clamped so the fill never exceeds
                ' the empty bar.
                ratio = m_ActualValue / m_MaxValue
                actualHeight = CInt(rect.Height * Math.Min(ratio, 1D))
                ' The fill is anchored to rect.Bottom, so it grows upward from the base.
                DrawBar(g, rect.Left, rect.Bottom - actualHeight, rect.Width, actualHeight, m_ProgressBarColor)
                ' draw the percent text onto the bar if necessary
                If Me.ShowPercent Then
                    ' The text is centred within the filled portion only, not within the whole
                    ' bar.
                    DrawPercent(g, rect.Left, rect.Bottom - actualHeight, rect.Width, actualHeight)
                End If
            End If
        End If
    End Sub
    ' DrawProgress

    Private Sub DrawBar(ByVal g As Graphics, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal color As Color)
        ' draw multiple offset versions of the bar in an hatched form to create a shadow
        Dim hBrush As New HatchBrush(HatchStyle.Percent50, color)
        ' Hatched copies are drawn at offsets 3, 2, 1 and 0. The opaque gradient drawn next covers
        ' the zero-offset copy, leaving a stepped shadow visible below and to the right.
        For i As Integer = ShadowSize To 0 Step -1
            g.FillRectangle(hBrush, x + i, y + i, width, height)
        Next i
        hBrush.Dispose()
        ' draw the bar tha floats on top of the shadow, using a gradient blend
        Dim rect As Rectangle = New Rectangle(x, y, width, height)
        ' The highlight multiplies each RGB channel by 1.5 and caps it at 255, so 100 becomes 150
        ' and 200 becomes 255, and alpha is forced opaque.
        Dim bBrush As New LinearGradientBrush(rect, color, GetHighlightColor(color), LinearGradientMode.Horizontal)
        g.FillRectangle(bBrush, x, y, width, height)
        bBrush.Dispose()
    End Sub
    ' DrawBar

    Private Sub DrawPercent(ByVal g As Graphics, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer)
        Dim percent As String = m_Value.ToString() & "%"
        ' The displayed text is "YTD " followed by ActualValue in the current culture's currency
        ' format.
        percent = "YTD " & Format(m_ActualValue, "Currency")
        Dim textSize As Size = g.MeasureString(percent, Me.Font).ToSize()
        Using textBrush As New SolidBrush(Me.ForeColor)
            g.DrawString(percent, Me.Font, textBrush, CSng(x + (width - textSize.Width) / 2), CSng(y + (height - textSize.Height) / 2))
        End Using
    End Sub
    ' DrawPercent

    Private Function GetHighlightColor(ByVal color As Color) As Color
        ' just increase the componenets of the color so the blend looks like natural highlight
        Return Color.FromArgb(255, Math.Min(255, CInt(color.R * 1.5F)), Math.Min(255, CInt(color.G * 1.5F)), Math.Min(255, CInt(color.B * 1.5F)))
    End Function
    ' GetHighlightColor

#End Region

#Region " Data Binding "

    Private Sub OnDataChanged(ByVal sender As Object, ByVal args As System.ComponentModel.ListChangedEventArgs)
        DataBind()
    End Sub
    ' OnDataChanged

    Private Sub DataBind()
        ' Both a view and a non-empty column name are required before averaging.
        If m_DataView Is Nothing Or m_DataMember.Length = 0 Then
            Return
        End If
        ' The reset means any failure below leaves m_Value at 0.
        m_Value = 0
        Try
            Dim rowView As DataRowView
            Dim total As Integer
            For Each rowView In m_DataView
                ' A DBNull or non-numeric cell throws here. The empty Catch then swallows it,
                ' leaving m_Value at 0.
                total += Convert.ToInt32(rowView.Item(m_DataMember))
            Next
            ' For values 10, 20 and 40 the total is 70 and 70/3 rounds to 23. CInt rounds halves
            ' to even, so 2.5 gives 2. An empty view divides by zero, and the resulting overflow
            ' in CInt is caught.
            m_Value = CInt(total / m_DataView.Count)
        Catch
        End Try
        Me.Invalidate()
    End Sub
    ' DataBind

#End Region

End Class
' ProgressControl
