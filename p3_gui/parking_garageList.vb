' Lists the parking garages for the current site and company in a sortable list view, with buttons
' to add, open, delete and refresh entries. On load it makes sure a company ID is set, then fills
' the list through LoadMainListView. Refresh, delete and form activation all reuse that same
' method. Opening and deleting key on the column named by strKeyName and the entity named by
' strEntity, which are passed to shared helpers. Clicking a column header toggles or switches the
' sort held in one ListViewColumnSorter, which the list view uses for every sort.
Option Strict Off
Option Explicit On

Imports P3Net.Data
Imports System.Data.SqlClient
Imports Microsoft.Win32
Public Class parking_garageList
    Inherits p3_gui.clsP3DetailForm

    ''' <summary>
    ''' Key column passed to the load, open and delete helpers; the KeyName property replaces it
    ''' only with a non-empty value.
    ''' </summary>
    Public strKeyName As String = "parking_garage_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name handed to the new, detail and delete helpers so they act on parking garage
    ''' records.
    ''' </summary>
    Public strEntity As String = "parking_garage"
    Private lvwColumnSorter As ListViewColumnSorter

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        'add listview sorter
        lvwColumnSorter = New ListViewColumnSorter()
        ' Attaching the sorter once here means every later call to Sort in the column click
        ' handler orders the rows through it.
        Me.lvwparking_garage.ListViewItemSorter = lvwColumnSorter
    End Sub

    Public Property KeyName() As String
        Get
            KeyName = strKeyName
        End Get
        Set(ByVal Value As String)
            ' An empty value is ignored, so this property can never clear the key column.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property

    Private Sub parking_garageList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor

            'check security
            If Len(CoID) < 1 Then
                ' The company ID has to be loaded before the list is filled, because the query in
                ' LoadMainListView filters on it.
                Load_Co_ID()
            End If

            LoadMainListView()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "parking_garageList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Sub BuildHeaders()
        lvwparking_garage.Columns.Clear()
        lvwparking_garage.Columns.Add("Tenant ID", 105, HorizontalAlignment.Right)
        lvwparking_garage.Columns.Add("Tenant Name", 146, HorizontalAlignment.Left)
        lvwparking_garage.Columns.Add("Status", 82, HorizontalAlignment.Left)
        lvwparking_garage.Columns.Add("Balance", 79, HorizontalAlignment.Right)
        lvwparking_garage.Columns.Add("Address", 152, HorizontalAlignment.Left)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Cursor.Current = Cursors.Default
            Dim intAnswer As Short = MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo)
            If intAnswer = MsgBoxResult.Yes Then
                ' The list is reloaded only when the delete helper reports success, so a cancelled
                ' or failed delete leaves the shown rows unchanged.
                If ListView_DeleteEntity(lvwparking_garage, Me, strKeyName, strEntity) Then
                    'reload list
                    LoadMainListView()
                End If
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "parking_garageList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "parking_garageList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Sub LoadMainListView()

        Try
            Cursor.Current = Cursors.WaitCursor
            Dim objDL As New P3DataLib.classDataLib(ConnectionString)
            Cursor.Current = Cursors.WaitCursor
            Dim strSQL As String
            ' Single quotes in the company ID are doubled so the value stays inside its SQL string
            ' literal; a value such as A'B is sent as A''B.
            strSQL = "select parking_garage_id,parking_garage.description, parking_garage.lot_number from parking_garage where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            LoadListView(lvwparking_garage, strSQL, P3ImageList, P3Icons.iconGeneric, 0, True, strKeyName, "", "", False)
            ' The count is read after loading, so it matches the rows the query returned; three
            ' garages show "3 record(s)".
            lblTotal.Text = lvwparking_garage.Items.Count & " record(s)"
        Catch ex As Exception
            UIErrorMessage(Me, ex, "parking_garageList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(lvwparking_garage, Me, strKeyName, strEntity, Me.MdiParent, "")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "parking_garageList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub lvwparking_garage_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwparking_garage.DoubleClick
        ' A double-click runs the Details button logic, so both paths open the same selected
        ' entry.
        Me.cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Me.LoadMainListView()
    End Sub

    Private Sub lvwparking_garage_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwparking_garage.ItemCheck
        SelectLvwRow(lvwparking_garage, e)
    End Sub

    Private Sub parking_garageList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub lvwparking_garage_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwparking_garage.ColumnClick
        'http://support.microsoft.com/support/kb/articles/q319/4/01.asp
        'Determine whether the column is the same column clicked
        If e.Column = lvwColumnSorter.SortColumn Then
            ' if same column, it reverses the sort
            If lvwColumnSorter.Order = SortOrder.Ascending Then
                ' Clicking the already sorted column flips between ascending and descending, so
                ' repeated clicks alternate the order.
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            '  If a different column, it sorts by it
            lvwColumnSorter.SortColumn = e.Column
            ' then sorts by Ascending order
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        'perform the sort
        Me.lvwparking_garage.Sort()
    End Sub

    Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            ' The list refreshes every time the form gains focus, so changes made in other forms
            ' show up when the user returns; this also runs right after the first load.
            cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub
End Class
