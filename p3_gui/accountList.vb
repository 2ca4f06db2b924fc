''' <summary>
''' Shows a company's general ledger accounts in a sortable list view, filtered by account type
''' through option buttons, and lets the user open, create or delete an account or view its ledger
''' register. On load, the form closes itself unless the GL module check passes. It then makes sure
''' a company id is loaded, builds the five columns and fills the list from a SQL query. Every
''' filter change goes through the refresh button, which reloads the list. Deletion first reads the
''' account record, blocks codes outside a per-type range for the five listed types, and reloads the
''' list on success. strKeyName and strEntity are passed to the shared helpers for the detail, new
''' and delete actions.
''' </summary>
Public Class accountList
    Inherits clsP3DetailForm

    ''' <summary>
    ''' Key column name passed to LoadListView, ListView_DeleteEntity and View_Entity_Details; the
    ''' KeyName setter never replaces it with an empty value.
    ''' </summary>
    Public strKeyName As String = "account_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "account"

    Public blnBuildHeaders As Boolean = True

    ''' <summary>
    ''' Keeps the current sort column and direction between column clicks, so a second click on the
    ''' same header can reverse the order.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        lvwColumnSorter = New ListViewColumnSorter
        ' Attaching the comparer here is what makes lvwaccount.Sort() in the ColumnClick handler
        ' use the sorter's column and order.
        Me.lvwaccount.ListViewItemSorter = lvwColumnSorter
    End Sub


    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' Len returns 0 for both an empty string and Nothing, so either leaves the existing
            ' key unchanged.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If

        End Set
    End Property

    Private Sub accountList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'sec check
            If GLModuleEnabled(Me) = False Then
                ' When the module check fails, the form closes and disposes itself and returns
                ' before any data is loaded; errors raised while closing during Load are ignored.
                Try
                    Me.Close()
                    Me.Dispose()
                Catch ex As Exception

                End Try

                Exit Sub
            End If
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' Load_Co_ID runs only when CoID is empty, so the query below always has a company id
            ' to filter on.
            If Len(CoID) < 1 Then
                Load_Co_ID()
            End If

            BuildHeaders()
            LoadMainListView()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "accountList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End Try
    End Sub

    Public Sub BuildHeaders()
        lvwaccount.Columns.Clear()

        ' The columns follow the order of the five fields selected in LoadMainListView's query;
        ' widths are in pixels.
        lvwaccount.Columns.Add("Account ID", 78, HorizontalAlignment.Left)
        lvwaccount.Columns.Add("Type", 90, HorizontalAlignment.Left)
        lvwaccount.Columns.Add("Code", 43, HorizontalAlignment.Left)
        lvwaccount.Columns.Add("Description", 310, HorizontalAlignment.Left)
        lvwaccount.Columns.Add("Balance", 100, HorizontalAlignment.Left)

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim objMyGLAccount As GLLogic.clsaccount
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            objMyGLAccount = New GLLogic.clsaccount

            If Me.lvwaccount.SelectedItems.Count > 0 Then
                ' The first column holds account_id, which GetRecord uses to fill account_type and
                ' account_code for the range check below.
                objMyGLAccount.account_id = Me.lvwaccount.SelectedItems(0).Text
                objMyGLAccount.GetRecord(CoID, thisUser.user_id)

                ' Each listed type allows deletion only for codes strictly between its bounds. For
                ' example, Asset code 1500 passes because 1300 < 1500 < 1999, while 1300 or 1999
                ' itself is refused. Types not listed here skip the check entirely.
                Select Case objMyGLAccount.account_type
                    Case "Asset"
                        If objMyGLAccount.account_code > 1300 And objMyGLAccount.account_code < 1999 Then
                        Else
                            MsgBox("You cannot delete system Accounts!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Application.ProductName)
                            Exit Sub
                        End If
                    Case "Equity"
                        If objMyGLAccount.account_code > 3300 And objMyGLAccount.account_code < 3999 Then
                        Else
                            MsgBox("You cannot delete system Accounts!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Application.ProductName)
                            Exit Sub
                        End If

                    Case "Expense"
                        If objMyGLAccount.account_code > 6300 And objMyGLAccount.account_code < 6999 Then
                        Else
                            MsgBox("You cannot delete system Accounts!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Application.ProductName)
                            Exit Sub
                        End If

                    Case "Income"
                        If objMyGLAccount.account_code > 4300 And objMyGLAccount.account_code < 4999 Then
                        Else
                            MsgBox("You cannot delete system Accounts!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Application.ProductName)
                            Exit Sub
                        End If
                    Case "Liability"
                        If objMyGLAccount.account_code > 2300 And objMyGLAccount.account_code < 2999 Then
                        Else
                            MsgBox("You cannot delete system Accounts!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Application.ProductName)
                            Exit Sub
                        End If

                End Select

                ' The list is reloaded only when the helper reports that the delete happened.
                If ListView_DeleteEntity(Me.lvwaccount, Me, strKeyName, strEntity) = True Then
                    LoadMainListView()
                End If
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "accountList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "accountList_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End Try
    End Sub

    Public Sub LoadMainListView()
        Try
            Dim objData As New P3DataLib.classDataLib(P3_UI_Module.ConnectionString)
            Dim dtblData As DataTable
            Dim strSQL As String
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' Single quotes in CoID are doubled so the id stays inside the SQL string literal.
            ' Balance is computed per row by the GLAccount_balance function in the property3
            ' database from co_id and the account code.
            strSQL = "select account_id, account_type, account_code as [Account Code], Description, property3.dbo.GLAccount_balance(co_id,account_code) as [Balance] from account where co_id ='" & Replace(CoID, "'", "''") & "' "
            ' The first checked type option adds its filter. With optAll or no type option
            ' checked, no type condition is added and every account of the company is returned.
            If Me.optAsset.Checked = True Then
                strSQL += " and account_type = 'Asset' "
            ElseIf Me.optLiability.Checked = True Then
                strSQL += " and account_type = 'Liability' "
            ElseIf Me.optEquity.Checked = True Then
                strSQL += " and account_type = 'Equity' "
            ElseIf Me.optExpense.Checked = True Then
                strSQL += " and account_type = 'Expense' "
            ElseIf Me.optIncome.Checked = True Then
                strSQL += " and account_type = 'Income' "
            End If

            ' Rows are ordered by type only, so the order of accounts within a type is left to the
            ' database until a column header is clicked.
            strSQL += " order by account_type asc"

            LoadListView(Me.lvwaccount, strSQL, P3_UI_Module.P3ImageList, P3Icons.iconAccount, 0, False, strKeyName, "", "", False)
            ' The count is read after loading, so it reflects the current type filter.
            lblTotal.Text = lvwaccount.Items.Count & " record(s)"

            dtblData = Nothing

        Catch ex As Exception
            UIErrorMessage(Me, ex, "accountList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(Me.lvwaccount, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "accountList_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End Try

    End Sub
    Private Sub lvwaccount_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwaccount.DoubleClick
        ' Double-clicking reuses the detail handler, which opens the selected row's account.
        Me.cmdDetail_Click(Me, Nothing)
    End Sub



    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    Private Sub accountList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub lvwaccount_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwaccount.ItemCheck
        SelectLvwRow(lvwaccount, e)
    End Sub


    Private Sub lvwaccount_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwaccount.ColumnClick
        ' Clicking the sorted column toggles the direction, while a different column starts
        ' ascending. For example, two clicks on Code give ascending and then descending.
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

        lvwaccount.Sort()
    End Sub

    Private Sub cmdViewLedgerRegister_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdViewLedgerRegister.Click
        Try

            ' With nothing selected the handler returns silently, and any error while opening the
            ' register is swallowed with no message.
            If Me.lvwaccount.SelectedItems.Count < 1 Then Exit Sub
            Dim objAccount As New GLLogic.clsaccount
            objAccount.account_id = Me.lvwaccount.SelectedItems(0).Text
            objAccount.GetRecord(CoID, thisUser.user_id)

            Dim newGL As New frmGL
            newGL.MdiParent = Me.MdiParent
            ' The register form receives the account code read from the record, not the list's
            ' account_id.
            newGL.AccountCode = objAccount.account_code
            newGL.Show()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged, optIncome.CheckedChanged, optExpense.CheckedChanged, optEquity.CheckedChanged, optLiability.CheckedChanged, optAsset.CheckedChanged
        Try

            ' Any change to any type option reloads the list through the refresh button's handler,
            ' so the new filter applies at once.
            cmdRefresh.PerformClick()
        Catch ex As Exception

        End Try
    End Sub
End Class
