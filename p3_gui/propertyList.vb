' Shows property records in a ListView and offers buttons to add, view, delete, search and refresh
' them. On load it sets the button icons, loads the company id if it is empty, builds the columns
' and fills the list. Delete and Refresh both call LoadMainListView again, and a double-click goes
' through the same path as the Detail button. The key name and entity fields are handed to shared
' helpers so they can find the selected record. Column clicks re-sort the list through the sorter
' that the constructor attaches.
Option Strict Off
Option Explicit On
Imports P3DataLib
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Public Class propertyList

#Region " Form Level Declarations "

    ''' <summary>
    ''' Field name the delete and detail helpers use to identify the selected row; KeyName reads and
    ''' writes it.
    ''' </summary>
    Public strKeyName As String = "property_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name passed to NewEntityScreen, ListView_DeleteEntity and View_Entity_Details.
    ''' </summary>
    Public strEntity As String = "property"
    Public blnBuildHeaders As Boolean = True
    ''' <summary>
    ''' Keeps the current sort column and order between column clicks.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter

#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Created after InitializeComponent, because lvwproperty exists only once the designer
        ' code has run; after assignment, every Sort call on the list uses this comparer.
        lvwColumnSorter = New ListViewColumnSorter()
        lvwproperty.ListViewItemSorter = lvwColumnSorter
    End Sub

#Region " Form Level Properties "

    Public Property KeyName() As String
        Get
            Return Me.strKeyName
        End Get
        Set(ByVal Value As String)
            'setting the name
            If Len(Value) > 0 Then
                Me.strKeyName = Value
            End If
        End Set
    End Property

#End Region

#Region " Form Level Functions "

    Private Sub propertyList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Dim objListItem As System.Windows.Forms.ListViewItem

            ' The Finally block puts the cursor back even if any step below throws.
            Cursor.Current = Cursors.WaitCursor
            'Init buttons
            cmdSearch.ImageList = P3ImageList
            cmdSearch.ImageIndex = Global.p3_gui.P3Icons.iconSearch

            cmdRefresh.ImageList = P3ImageList
            cmdRefresh.ImageIndex = Global.p3_gui.P3Icons.iconRefresh

            cmdRefresh.TextAlign = ContentAlignment.MiddleRight
            cmdRefresh.ImageAlign = ContentAlignment.MiddleLeft

            SetButtonIcon(Me.cmdSearch, Global.p3_gui.P3Icons.iconSearch)
            SetButtonIcon(Me.cmdRefresh, Global.p3_gui.P3Icons.iconRefresh)



            ' Load_Co_ID runs only when CoID is empty, so an id that is already loaded is reused.
            If Len(CoID) < 1 Then
                Load_Co_ID()
            End If

            ' Columns are built before the rows are loaded so that each subitem lines up under its
            ' header; BuildHeaders clears first, so calling it again does not duplicate columns.
            BuildHeaders()
            LoadMainListView()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "propertyList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The list is reloaded only when the helper returns True, so a delete that is
            ' cancelled or fails leaves the current rows in place.
            If ListView_DeleteEntity(Me.lvwproperty, Me, Me.strKeyName, Me.strEntity) Then
                LoadMainListView()
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "propertyList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try

            NewEntityScreen(Me, Me.strEntity, False)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "propertyList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Clears the existing columns, then adds seven headers with fixed pixel widths; the ID and
    ''' Rent columns are right-aligned.
    ''' </summary>
    Public Sub BuildHeaders()
        With lvwproperty
            .Columns.Clear()
            .Columns.Add("Property ID", 98, HorizontalAlignment.Right)
            .Columns.Add("Property Type", 98, HorizontalAlignment.Left)
            .Columns.Add("Status", 70, HorizontalAlignment.Left)
            .Columns.Add("Unit Code", 90, HorizontalAlignment.Left)
            .Columns.Add("Rent", 96, HorizontalAlignment.Right)
            .Columns.Add("Address", 175, HorizontalAlignment.Left)
            .Columns.Add("Sq. Feet", 81, HorizontalAlignment.Left)
        End With

    End Sub

    Public Sub LoadMainListView()
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim objListItem As ListViewItem
            Cursor.Current = Cursors.WaitCursor
            Dim strSQL As String
            Dim colRecord As DataTable
            Dim i As Integer

            strSQL = "EXEC p3_ui_get_property_list '" & CoID & "'," & SiteID

            ' The count is read after LoadPropertyList fills lvwproperty, so 12 loaded rows show
            ' as "12 record(s)".
            LoadPropertyList(lvwproperty)

            lblTotal.Text = lvwproperty.Items.Count & " record(s)"

            colRecord = Nothing

        Catch ex As Exception
            UIErrorMessage(Me, ex, "propertyList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(Me.lvwproperty, Me, Me.strKeyName, Me.strEntity, Me.MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "propertyList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwproperty_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwproperty.DoubleClick
        ' Reuses the Detail handler, so a double-click follows the same selection rules and error
        ' handling.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    ''' <summary>
    ''' Every key press on the form goes to the shared Form_KeyPress_Handler, along with the form
    ''' itself.
    ''' </summary>
    Private Sub propertyList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress


        Form_KeyPress_Handler(Me, sender, e)


    End Sub

    Private Sub lvwproperty_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwproperty.ItemCheck
        ' Each check change is passed to SelectLvwRow together with its event arguments.
        SelectLvwRow(lvwproperty, e)
    End Sub

    ''' <summary>
    ''' For example, clicking Rent (column 4) twice sorts it ascending and then descending, and
    ''' clicking Status (column 2) next starts again at ascending.
    ''' </summary>
    Private Sub lvwproperty_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwproperty.ColumnClick
        ' Determine if clicked column is already the column that is being sorted.
        If e.Column = lvwColumnSorter.SortColumn Then
            ' Reverse the current sort direction for this column.
            If (lvwColumnSorter.Order = SortOrder.Ascending) Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        lvwproperty.Sort()
    End Sub



    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Try
            ' The search form opens modeless as a child of the same MDI parent, and sDomain is set
            ' before Show.
            Dim frm As New p3_gui.frmSearch
            frm.sDomain = "Property"
            frm.MdiParent = Me.MdiParent
            frm.Show()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "propertyList_cmdSearch_Click", "")

        End Try
    End Sub

    Private Sub TabControl1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectionChanged

    End Sub

    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.[Property], ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub
#End Region

End Class
