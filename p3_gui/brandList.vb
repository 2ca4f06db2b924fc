''' <summary>
''' Shows the brand records for the current CoID in a ListView and lets the user open, create,
''' delete and refresh them. LoadMainListView builds a query filtered by CoID and hands it to the
''' shared LoadListView helper. The delete and detail buttons pass the same key column (strKeyName)
''' and entity name (strEntity) to shared helpers, and the new button passes the entity name. A
''' ListViewColumnSorter attached in the constructor keeps the sort column and direction between
''' header clicks. Activated triggers a refresh, so the list reloads every time the form becomes
''' active.
''' </summary>
Public Class brandList
    Inherits clsP3DetailForm

    ''' <summary>
    ''' Key column name given to the load, delete and detail helpers so they can tell which record a
    ''' selected row stands for.
    ''' </summary>
    Public strKeyName As String = "brand_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "brand"
    ''' <summary>
    ''' Holds the current sort column and direction, and must exist before the first header click
    ''' reads it.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Create an instance of a ListView column sorter and assign it 
        ' to the ListView control.
        lvwColumnSorter = New ListViewColumnSorter
        ' Attaching the sorter here means the Sort call in lvwbrand_ColumnClick orders items
        ' through it.
        Me.lvwbrand.ListViewItemSorter = lvwColumnSorter

        ' Add any initialization after the InitializeComponent() call    
    End Sub

    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' Empty values are ignored, so setting KeyName to "" leaves "brand_id" in place.
            If Len(Value) > 0 Then strKeyName = Value
        End Set
    End Property

    Private Sub brandList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' The company ID is loaded first when it is blank, because LoadMainListView filters
            ' the query on it.
            If Len(CoID) < 1 Then Load_Co_ID()
            LoadMainListView()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "brandList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub
    Public Sub BuildHeaders()
        lvwbrand.Columns.Clear()
        lvwbrand.Columns.Add("Tenant ID", 105, HorizontalAlignment.Right)
        lvwbrand.Columns.Add("Tenant Name", 146, HorizontalAlignment.Left)
        lvwbrand.Columns.Add("Status", 82, HorizontalAlignment.Left)
        lvwbrand.Columns.Add("Balance", 79, HorizontalAlignment.Right)
        lvwbrand.Columns.Add("Address", 152, HorizontalAlignment.Left)

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            System.Windows.Forms.Cursor.Current = Cursors.Default

            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The list is reloaded only when the delete helper reports success by returning
                ' True.
                If ListView_DeleteEntity(lvwbrand, Me, strKeyName, strEntity) = True Then LoadMainListView()
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "brandList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub


    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click

        Try
            NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "brandList_cmdNew_Click", "")

        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default

        End Try

    End Sub

    Public Sub LoadMainListView()
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Dim objP3Data As New P3DataLib.classDataLib(ConnectionString)

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' Apostrophes in CoID are doubled before being placed inside the quoted literal, so an
            ' ID such as O'Neil is sent as O''Neil.
            Dim strSQL As String = "select brand_id,brand.manufacturer " & _
                "from brand " & _
                "where co_id ='" & Replace(CoID, "'", "''") & "'"

            ' The key column name is passed along so each row can be tied back to its brand
            ' record.
            LoadListView(lvwbrand, strSQL, P3ImageList, P3Icons.iconGeneric, 0, True, strKeyName, "", "", False)
            ' The label is built from the rows actually loaded, so it also reads "0 record(s)"
            ' when the query returns nothing.
            lblTotal.Text = lvwbrand.Items.Count & " record(s)"

        Catch ex As Exception
            UIErrorMessage(Me, ex, "brandList_Load", "")

        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(lvwbrand, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "brandList_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub lvwbrand_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwbrand.DoubleClick
        ' Double-clicking reuses the detail button logic, and passing Nothing is harmless because
        ' that handler never reads its arguments.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    Private Sub lvwbrand_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwbrand.ItemCheck
        ' Checking a row is forwarded to the shared selection helper.
        SelectLvwRow(lvwbrand, e)
    End Sub


    Private Sub brandList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)

    End Sub

    ''' <summary>
    ''' Clicking a new column sorts it ascending, and clicking the same column again flips the
    ''' direction. For example, two clicks on column 2 give ascending and then descending.
    ''' </summary>
    Private Sub lvwbrand_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwbrand.ColumnClick

        ' Determine if clicked column is already the column that is 
        ' being sorted.
        If (e.Column = lvwColumnSorter.SortColumn) Then
            ' Reverse the current sort direction for this column.
            If (lvwColumnSorter.Order = SortOrder.Ascending) Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to 
            'ascending.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        lvwbrand.Sort()

    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' PerformClick runs cmdRefresh_Click, so the list is reloaded each time the form is
            ' activated.
            cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try

    End Sub
End Class
