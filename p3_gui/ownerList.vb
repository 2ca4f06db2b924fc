Imports P3DataLib.classDataLib

''' <summary>
''' List screen of owners for the current SiteID and CoID; the rows are reloaded after a delete or a
''' refresh.
''' </summary>
Public Class ownerList

    ''' <summary>
    ''' Matches the first column in the select list and is passed to the load, delete and detail
    ''' helpers as the row key.
    ''' </summary>
    Public strKeyName As String = "owner_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "owner"
    Public blnBuildHeaders As Boolean = True
    Private lvwColumnSorter As ListViewColumnSorter

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        lvwColumnSorter = New ListViewColumnSorter()
        ' Set after InitializeComponent because lvwowner is only created there.
        lvwowner.ListViewItemSorter = lvwColumnSorter
    End Sub

    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' An empty value is ignored, so the key name keeps its previous value.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property
    
    Private Sub ownerList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' build the headers and fill 
        ' the listview with the data
        Try
            Cursor.Current = Cursors.WaitCursor

            ' The owner query filters on CoID, so it is loaded first when it is still empty.
            If Len(CoID) < 1 Then Load_Co_ID()

            ' Headers are built before the rows are loaded so each column has a header.
            BuildHeaders()
            LoadMainListView()

        Catch exp As Exception
            UIErrorMessage(Me, exp, "ownerList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub BuildHeaders()
        ' add the column headers for the listview control
        lvwowner.Columns.Clear()
        ' Column order follows the select list: ID, company, name, phone, city.
        lvwowner.Columns.Add("Owner ID", 75, HorizontalAlignment.Left)
        lvwowner.Columns.Add("Company name", 113, HorizontalAlignment.Left)
        lvwowner.Columns.Add("Name", 114, HorizontalAlignment.Left)
        lvwowner.Columns.Add("Phone", 130, HorizontalAlignment.Left)
        lvwowner.Columns.Add("City", 146, HorizontalAlignment.Left)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' Close the screen
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' delete the selected row
            If ListView_DeleteEntity(Me.lvwowner, Me, Me.strKeyName, strEntity) = True Then
                ' Rows are reloaded only when the delete reports success, so the list and the
                ' total stay as they were otherwise.
                LoadMainListView()
            End If
        Catch exp As Exception
            UIErrorMessage(Me, exp, "ownerList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        ' Open a new owner scree
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch exp As Exception
            UIErrorMessage(Me, exp, "ownerList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub LoadMainListView()
        ' Load the valid owners for this site
        Dim dtaList As DataTable

        Try
            Dim objClass As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String

            Cursor.Current = Cursors.WaitCursor

            ' Name joins first and last name with a space; if either is null, Name comes back
            ' null.
            strSQL = "select owner_id, company_name as [Company name], First_Name + ' ' + last_name as [Name]"
            strSQL = strSQL + ", Phone,city "
            ' Owners are the company's, as clsowner keeps them (no site_id). Single quotes in CoID
            ' are doubled so they cannot end the string literal early.
            strSQL = strSQL + " from owner where co_id ='" & Replace(CoID, "'", "''") & "'"


            LoadListView(lvwowner, strSQL, P3ImageList, P3Icons.iconOwner, 0, False, strKeyName, "Owner ID", "", False)
            ' load the total count in the listview 
            lblTotal.Text = CStr(lvwowner.Items.Count) + " record(s)"
            dtaList = Nothing
        Catch exp As Exception
            UIErrorMessage(Me, exp, "ownerList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            ' Open a detail owner window
            View_Entity_Details(lvwowner, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch exp As Exception
            UIErrorMessage(Me, exp, "ownerList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwowner_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub

    Private Sub lvwowner_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwowner.Click

    End Sub

    Private Sub lvwowner_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwowner.DoubleClick
        ' Double-click opens the same detail window as the Detail button.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    Private Sub ownerList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub lvwowner_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwowner.ItemCheck
        SelectLvwRow(lvwowner, e)
    End Sub

    ''' <summary>
    ''' Clicking the sorted column again flips its direction; a new column always starts ascending.
    ''' </summary>
    Private Sub lvwowner_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwowner.ColumnClick
        ' Determine if clicked column is already the column that is being sorted.
        If (e.Column = lvwColumnSorter.SortColumn) Then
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
        lvwowner.Sort()
    End Sub
End Class
