' Stand-in for the ComponentOne C1Command menu library (C1.Win.C1Command), which no package
' registry serves. Written from p3_gui's calls (P3Mdi, P3Mdi.Layout.Designer.vb's InitializeComponent), not
' from the vendor's: a C1CommandHolder keeps the commands, a C1MainMenu on the form shows its
' links as a Windows Forms menu strip, a link to a C1CommandMenu opens that menu's links as a
' submenu, a delimiter link draws a separator, and choosing an entry raises its C1Command's Click.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace C1.Win.C1Command

    Public Class ClickEventArgs
        Inherits EventArgs
    End Class

    Public Delegate Sub ClickEventHandler(ByVal sender As Object, ByVal e As ClickEventArgs)

    ''' <summary>A menu command: its text, image and shortcut, and the Click that choosing it raises.</summary>
    Public Class C1Command
        Public Property Name As String
        Public Property Text As String
        Public Property Image As Image
        Public Property ImageIndex As Integer = -1
        Public Property Shortcut As Shortcut = Shortcut.None
        Public Property Enabled As Boolean = True
        Public Property Visible As Boolean = True
        Public Event Click As ClickEventHandler

        Friend Sub PerformClick()
            RaiseEvent Click(Me, New ClickEventArgs)
        End Sub
    End Class

    ''' <summary>A command that owns links and opens them as a submenu.</summary>
    Public Class C1CommandMenu
        Inherits C1Command
        Public ReadOnly Property CommandLinks As New Collection(Of C1CommandLink)
    End Class

    ''' <summary>A submenu shown at a point of a control, as on a right-click.</summary>
    Public Class C1ContextMenu
        Inherits C1CommandMenu

        Public Sub ShowContextMenu(ByVal control As Control, ByVal position As Point)
            Dim strip As New ContextMenuStrip
            strip.Items.AddRange(MenuBuilder.Items(CommandLinks, Nothing))
            strip.Show(control, position)
        End Sub
    End Class

    ''' <summary>Places a command in a menu. Its own Text, when set, replaces the command's.</summary>
    Public Class C1CommandLink
        Public Property Command As C1Command
        Public Property Delimiter As Boolean
        Public Property Text As String
    End Class

    ''' <summary>Holds a form's commands and the image list that their ImageIndex points into.</summary>
    Public Class C1CommandHolder
        Implements ISupportInitialize
        Public ReadOnly Property Commands As New Collection(Of C1Command)
        Public Property ImageList As ImageList
        Public Property Owner As Form

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The form's menu bar. Its entries are built from CommandLinks when it is shown.</summary>
    Public Class C1MainMenu
        Inherits MenuStrip
        Public Property CommandHolder As C1CommandHolder
        Public ReadOnly Property CommandLinks As New Collection(Of C1CommandLink)

        Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
            MyBase.OnHandleCreated(e)
            Items.Clear()
            Items.AddRange(MenuBuilder.Items(CommandLinks, If(CommandHolder Is Nothing, Nothing, CommandHolder.ImageList)))
        End Sub
    End Class

    Friend Class MenuBuilder

        Friend Shared Function Items(ByVal links As IEnumerable(Of C1CommandLink), ByVal images As ImageList) As ToolStripItem()
            Dim list As New List(Of ToolStripItem)
            For Each link As C1CommandLink In links
                If link.Delimiter Then list.Add(New ToolStripSeparator)
                If link.Command IsNot Nothing OrElse Not link.Delimiter Then list.Add(New LinkItem(link, images))
            Next
            Return list.ToArray()
        End Function

        ''' <summary>One menu entry for one link; it reads its command again each time its menu opens.</summary>
        Private Class LinkItem
            Inherits ToolStripMenuItem
            Private ReadOnly _link As C1CommandLink
            Private ReadOnly _images As ImageList

            Public Sub New(ByVal link As C1CommandLink, ByVal images As ImageList)
                _link = link
                _images = images
                Sync()
                Dim menu As C1CommandMenu = TryCast(link.Command, C1CommandMenu)
                If menu IsNot Nothing Then DropDownItems.AddRange(Items(menu.CommandLinks, images))
            End Sub

            Private Sub Sync()
                Dim cmd As C1Command = _link.Command
                Text = If(String.IsNullOrEmpty(_link.Text) AndAlso cmd IsNot Nothing, cmd.Text, _link.Text)
                If cmd Is Nothing Then Return
                Enabled = cmd.Enabled
                Available = cmd.Visible
                ShortcutKeys = CType(cmd.Shortcut, Keys)
                Image = cmd.Image
                If Image Is Nothing AndAlso _images IsNot Nothing AndAlso cmd.ImageIndex >= 0 AndAlso cmd.ImageIndex < _images.Images.Count Then
                    Image = _images.Images(cmd.ImageIndex)
                End If
            End Sub

            Protected Overrides Sub OnDropDownShow(ByVal e As EventArgs)
                For Each item As ToolStripItem In DropDownItems
                    If TypeOf item Is LinkItem Then DirectCast(item, LinkItem).Sync()
                Next
                MyBase.OnDropDownShow(e)
            End Sub

            Protected Overrides Sub OnClick(ByVal e As EventArgs)
                MyBase.OnClick(e)
                If _link.Command IsNot Nothing AndAlso Not TypeOf _link.Command Is C1CommandMenu Then _link.Command.PerformClick()
            End Sub
        End Class
    End Class

End Namespace
