' This form lists the amenity records for the current site and company in a list view. Its buttons
' hand work to shared helper routines for new, delete, detail, refresh and close. On load it makes
' sure a company id is present, builds three columns, then fills the list from a SQL query. After
' a successful delete, and on refresh, it reloads the list. The key column name and entity name
' fields tell the delete and detail helpers which record and entity to act on, and the load
' routine also receives the key name.
Partial Public Class amenityList

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Sort on column that makes sense initially
        Me.lvwColumnSorter = New ListViewColumnSorter()
        ' The sorter can only be attached after InitializeComponent has created the list view.
        Me.lvwamenity.ListViewItemSorter = Me.lvwColumnSorter
        'Add any initialization after the InitializeComponent() call
    End Sub

    Private lvwColumnSorter As ListViewColumnSorter

    Public strKeyName As String = "amenity_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "amenity"
    Public blnBuildHeaders As Boolean = True

    Public Property KeyName() As String
        Get
            KeyName = strKeyName
        End Get
        Set(ByVal Value As String)
            ' Empty or Nothing values are ignored because Len returns 0 for both, so the key stays
            ' "amenity_id" unless a non-empty name is assigned.
            If Len(Value) > 0 Then strKeyName = Value
        End Set
    End Property

    Private Sub amenityList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor
            ' The company id is loaded only when empty, because the list query filters on it.
            If Len(CoID) < 1 Then Load_Co_ID()
            BuildHeaders()
            LoadMainListView()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "amenityList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The list reloads only when the helper reports a deletion, so an unsuccessful delete
            ' leaves the list as it was.
            If ListView_DeleteEntity(lvwamenity, Me, strKeyName, strEntity) Then
                LoadMainListView()
                StatusMessage("Record was deleted.", Me)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "amenityList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "amenityList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Clearing first means repeated calls rebuild the three columns rather than adding duplicates.
    ''' </summary>
    Sub BuildHeaders()
        ' Develop listing on main view
        lvwamenity.Columns.Clear()
        With lvwamenity
            .Columns.Add("Amenity ID", 93, HorizontalAlignment.Left) ' Amenity ID
            .Columns.Add("Description", 339, HorizontalAlignment.Left) ' Description
            .Columns.Add("Monthly Cost", 146, HorizontalAlignment.Left) ' Monthly Cost
        End With
    End Sub

    Sub LoadMainListView()
        Try
            Dim strSQL As String
            Dim objDataLib As P3DataLib.classDataLib
            'Open a new connection that will be used to query the table
            Try
                objDataLib = New P3DataLib.classDataLib(ConnectionString)

                Cursor.Current = Cursors.WaitCursor
                ' Single quotes in CoID are doubled so the value stays inside its SQL string
                ' literal, for example ab'c becomes ab''c. The alias gives the third result column
                ' the same text as the third header.
                strSQL = "select amenity_id,Description, monthly_cost" & _
                    " as 'Monthly Cost' from amenity where site_id =" & _
                    SiteID & " and co_id ='" & Replace(CoID, "'", "''") & "'"
                LoadListView(lvwamenity, strSQL, P3ImageList, P3Icons.iconAmenity, 0, False, strKeyName, "Amenity ID", "", False)
                ' The count is read after LoadListView has filled the list.
                lblTotal.Text = lvwamenity.Items.Count & " record(s)"
            Catch ex As Exception
                UIErrorMessage(Me, ex, "amenityList_Load", "")
            End Try

        Finally
            ' The outer Finally restores the cursor even when the inner Catch has already reported
            ' an error.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(lvwamenity, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "amenityList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwamenity_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwamenity.DoubleClick
        ' A double-click reuses the detail handler, which ignores its sender and event arguments.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    Private Sub amenityList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub lvwamenity_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwamenity.ItemCheck
        SelectLvwRow(lvwamenity, e)
    End Sub
End Class
