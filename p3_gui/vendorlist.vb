''' <summary>
''' Shows the current company's vendors in a sortable list view and hands the toolbar actions on
''' them to shared helper routines. When the form loads, it makes sure a company ID is set, builds
''' five column headers and fills the list from a query limited to that company. The headers line up
''' with the five columns the query selects. The delete, detail and new actions pass the list, this
''' form and the key and entity fields to helpers. The list reloads after a successful delete and on
''' every activation of the form, and column clicks drive the sorter created in the constructor.
''' </summary>
Public Class VendorList

    Public strKeyName As String = "vendor_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "vendor"
    Public blnBuildHeaders As Boolean = True
    ' Create an instance of a ListView column sorter.
    Private lvwColumnSorter As ListViewColumnSorter

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Create an instance of a ListView column sorter and assign it 
        ' to the ListView control.
        lvwColumnSorter = New ListViewColumnSorter()
        ' The sorter can only be attached after InitializeComponent, because that call is what
        ' creates lvwVendor.
        Me.lvwVendor.ListViewItemSorter = lvwColumnSorter

    End Sub

    ''' <summary>
    ''' The setter ignores an empty or Nothing value (Len returns 0 for both), so the key keeps its
    ''' last non-empty value, which starts as "vendor_id".
    ''' </summary>
    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            'UPGRADE_WARNING: Use of Null/IsNull() detected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property

    Private Sub VendorList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
            ' Len of Nothing is 0, so an unset company ID also triggers Load_Co_ID. The query
            ' below filters on CoID, so it must be filled first.
            If Len(CoID) < 1 Then
                Load_Co_ID()
            End If

            ' Headers are built before the rows are loaded. Their order (Vendor ID, Company,
            ' Phone, contact, city) matches the column order of the query in LoadMainListView.
            BuildHeaders()
            LoadMainListView()

        Catch eX As Exception
            UIErrorMessage(Me, eX, "VendorList_Load", "")
        Finally
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        End Try
        'UPGRADE_WARNING: Screen property Screen.MousePointer has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'

    End Sub

    Public Sub BuildHeaders()

        ' Clearing the columns first lets BuildHeaders be called again without adding a second set
        ' of columns.
        lvwVendor.Columns.Clear()
        lvwVendor.Columns.Add("Vendor ID", 76, Windows.Forms.HorizontalAlignment.Left)
        lvwVendor.Columns.Add("Company", 128, Windows.Forms.HorizontalAlignment.Left)
        lvwVendor.Columns.Add("Phone", 96, Windows.Forms.HorizontalAlignment.Left)
        lvwVendor.Columns.Add("contact", 134, Windows.Forms.HorizontalAlignment.Left)
        lvwVendor.Columns.Add("city", 146, Windows.Forms.HorizontalAlignment.Left)

    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The list is reloaded only when the helper returns True. Otherwise the rows shown
            ' stay as they were.
            If ListView_DeleteEntity(lvwVendor, Me, strKeyName, strEntity) Then
                LoadMainListView()
            End If

        Catch eX As Exception
            UIErrorMessage(Me, eX, "VendorList_Load", "")
        Finally
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch eX As Exception
            UIErrorMessage(Me, eX, "VendorList_cmdNew_Click", "")
        Finally
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        End Try
    End Sub


    Public Sub LoadMainListView()

        Dim data As P3DataLib.classDataLib

        Dim strSQL As String
        Dim dtData As DataTable

        Try
            data = New P3DataLib.classDataLib(ConnectionString)
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor
            ' Single quotes in CoID are doubled so the value stays inside the string literal; for
            ' example, O'Hare becomes O''Hare. The contact column joins first_name and last_name
            ' with one space between them.
            strSQL = "select vendor_id ,company_name as [Company],Phone, " & _
             "first_name + ' ' + last_name as [contact], city " & _
              "from vendor where co_id ='" & Replace(CoID, "'", "''") & "'"

            LoadListView(lvwVendor, strSQL, P3ImageList, P3Icons.iconOwner, 0, False, strKeyName, "Vendor ID", "", False)
            ' The total is read after LoadListView returns, so it counts the rows this load
            ' produced, for example "12 record(s)".
            Me.lblTotal.Text = CStr(lvwVendor.Items.Count) & " record(s)"

            dtData = Nothing

        Catch eX As Exception
            UIErrorMessage(Me, eX, "VendorList_Load", "")
        Finally
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub cmdDetail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(lvwVendor, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch eX As Exception
            UIErrorMessage(Me, eX, "VendorList_cmdNew_Click", "")
        Finally
            Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub lvwVendor_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lvwVendor.DoubleClick

        ' Double-clicking a row takes the same path as the Detail button. The handler ignores its
        ' event arguments, so passing Nothing is harmless.
        cmdDetail_Click(Me, Nothing)

    End Sub

    Private Sub cmdRefresh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    Private Sub VendorList_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, eventSender, eventArgs)
    End Sub

    Private Sub lvwVendor_ItemCheck(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs) Handles lvwVendor.ItemCheck
        SelectLvwRow(lvwVendor, eventArgs)
    End Sub

    Private Sub lvwVendor_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwVendor.ColumnClick

        ' Determine whether the clicked column is already the column that is 
        ' being sorted.
        If (e.Column = lvwColumnSorter.SortColumn) Then
            ' Reverse the current sort direction for this column.
            If (lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending) Then
                lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Descending
            Else
                lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        Me.lvwVendor.Sort()

    End Sub

    Private Sub Form_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        Try
            ' Each activation clicks Refresh, which reruns LoadMainListView. Changes made in other
            ' screens therefore appear when focus returns to this form. Any exception is reported
            ' rather than thrown out of the event.
            cmdRefresh.PerformClick()
        Catch eX As Exception
            UIErrorMessage(Me, eX, "Form_Activated", "")
        End Try

    End Sub

End Class
