''' <summary>
''' Lists the bank accounts of the current company. strKeyName and strEntity are passed to the
''' shared delete, detail and new-record helpers.
''' </summary>
Public Class bank_accountList
    Inherits clsP3DetailForm
    Public strKeyName As String = "bank_account_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "bank_account"
    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal value As String)
            ' An empty or Nothing value is ignored, so the key keeps its previous value, which
            ' starts as "bank_account_id".
            If Len(value) > 0 Then
                strKeyName = value
            End If
        End Set
    End Property

#Region " Windows Form Designer generated code "

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
		' The sorter must be created after InitializeComponent, because lvwbank_account does not
		' exist before that call.
		lvwColumnSorter = New ListViewColumnSorter()

		' Assign the ListView control's ListViewItemSorter property to the ListViewColumnSorter class.
		lvwbank_account.ListViewItemSorter = lvwColumnSorter
		'Add any initialization after the InitializeComponent() call

	End Sub

#End Region

    Private Sub bank_accountList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Show Hour GLass
            Cursor.Current = Cursors.WaitCursor
            ' The company id is loaded only when it is still empty. The query below filters on it.
            If Len(CoID) < 1 Then Load_Co_ID()
            'Load Lisview
            LoadMainListView()
        Catch myException As Exception
            UIErrorMessage(Me, myException, "bank_accountList_Load", "")
        Finally
            'Show Arror cursor
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Public Sub BuildHeaders()
        '------------------------------------------
        'Build Headers that are visible
        '------------------------------------------
        lvwbank_account.Columns.Clear()
        lvwbank_account.Columns.Add("Tenant ID", 105, HorizontalAlignment.Right)
        lvwbank_account.Columns.Add("Tenant Name", 146, HorizontalAlignment.Left)
        lvwbank_account.Columns.Add("Status", 82, HorizontalAlignment.Left)
        lvwbank_account.Columns.Add("Balance", 79, HorizontalAlignment.Right)
        lvwbank_account.Columns.Add("Address", 152, HorizontalAlignment.Left)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        'User Click close. Destroy form
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        'Delete procedure
        'Delete current or selected Record of MSSQL Server
        Try
            'Show Default cursor
            Cursor.Current = Cursors.Default
            If (MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes) Then
                ' The list is reloaded only when ListView_DeleteEntity returns True. If the user
                ' answers No, or the delete reports failure, the rows on screen stay as they are.
                If ListView_DeleteEntity(lvwbank_account, Me, strKeyName, strEntity) Then
                    'Show Hour Glass
                    LoadMainListView()
                End If
            End If

        Catch myException As Exception
            UIErrorMessage(Me, myException, "bank_accountList_Load", "")
        Finally
            'Show Arror cursor
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        'Create New Record Procedure
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch myException As Exception
            UIErrorMessage(Me, myException, "bank_accountList_cmdNew_Click", "")
        Finally
            'Show Arror cursor
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Public Sub LoadMainListView()
        '------------------------------------------
        'Will Load Data To Display
        '------------------------------------------
        Dim objP3Lib As P3DataLib.classDataLib
        Dim strSQLStatement As String
        Try
            'Show Hour Glass
            Cursor.Current = Cursors.WaitCursor
            objP3Lib = New P3DataLib.classDataLib(ConnectionString)
            'Show Hour Glass
            Cursor.Current = Cursors.WaitCursor
            'Select Data That Needs to be displayed
            strSQLStatement = "select bank_account_id as ID,bank_account.account_name as [Account Name], bank_name as [Bank Name], property3.dbo.GLAccount_balance(co_id,account_code) as [Balance] from bank_account where co_id ='" & Replace(CoID, "'", "''") & "'"
            'Load This data into listview
            LoadListView(lvwbank_account, strSQLStatement, P3ImageList, P3Icons.iconGeneric, 0D, True, "ID", "", "", False)
            ' Counts the rows that were actually loaded, so three accounts show "3 record(s)".
            lblTotal.Text = lvwbank_account.Items.Count & " record(s)"
        Catch myException As Exception
            'Call main Error handler
            UIErrorMessage(Me, myException, "bank_accountList_Load", "")
        Finally
            'Show Arror cursor
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            'open selected record
            View_Entity_Details(lvwbank_account, Me, strKeyName, strEntity, MdiParent, "")
        Catch myException As Exception
            UIErrorMessage(Me, myException, "bank_accountList_cmdNew_Click", "")
        Finally
            'Show Arror cursor
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' cmdDetail_Click does not read its event arguments, so passing Nothing is enough here.
    ''' </summary>
    Private Sub lvwbank_account_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwbank_account.DoubleClick
        'Simulate Cmd Detail Click
        cmdDetail_Click(Me, Nothing)
    End Sub


    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    Private Sub lvwbank_account_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwbank_account.ItemCheck
        'Verify that only one row gets selected at a time
        SelectLvwRow(lvwbank_account, e)
    End Sub

    Private Sub bank_accountList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private lvwColumnSorter As ListViewColumnSorter
    ''' <summary>
    ''' Clicking the sorted column again flips the direction; clicking another column starts it
    ''' ascending. For example, clicking column 2 twice sorts it ascending, then descending.
    ''' </summary>
    Private Sub lvwbank_account_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwbank_account.ColumnClick
        ' Determine whether the column is the same as the last column clicked.
        If e.Column = lvwColumnSorter.SortColumn Then
            ' Reverse the current sort direction for this column.
            If lvwColumnSorter.Order = SortOrder.Ascending Then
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
        lvwbank_account.Sort()
    End Sub

    ''' <summary>
    ''' Runs on every activation, not just the first, so the list is reloaded whenever the user
    ''' returns to this form, e.g. after closing a detail or new-record screen.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            cmdRefresh.PerformClick()
        Catch myException As Exception
            UIErrorMessage(Me, myException, "Form_Activated", "")
        End Try
    End Sub

    Private Sub lvwbank_account_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwbank_account.SelectedIndexChanged

    End Sub

    Private Sub lvwbank_account_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwbank_account.Click

    End Sub
End Class
