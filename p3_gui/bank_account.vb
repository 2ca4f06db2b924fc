' A Windows Forms detail screen for one bank account record, kept in a GLLogic.clsbank_account
' object that the text boxes are data-bound to. Setting KeyValue loads that object; the Load
' handler fills both combo boxes and calls Bind_Controls, which binds the fields and shows the
' linked general ledger balance. Saving checks the input and copies the combo codes into the
' object. A record not yet in the database gets a new GL account, an insert and an optional
' opening balance entry; an existing one is updated. The record is then re-read and the opener and
' MDI parent are refreshed. Focus, key and text events are passed on to shared P3_UI_Module
' handlers.
Imports p3_gui.P3_UI_Module
Public Class bank_account
    Inherits clsP3DetailForm

    ''' <summary>
    ''' Every binding, check and save works on this object. The KeyValue setter replaces it, so
    ''' bindings made against an earlier instance must be rebuilt.
    ''' </summary>
    Public mybank_account As New GLLogic.clsbank_account
    ''' <summary>
    ''' Holds the key last assigned through KeyValue. Delete and the status messages use this value,
    ''' not the id on mybank_account.
    ''' </summary>
    Dim strKeyValue As String
    ''' <summary>
    ''' Key column name passed to FormDetail_DeleteEntity together with strKeyValue.
    ''' </summary>
    Public strKeyName As String = "bank_account_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name passed to the shared formatting, list, search, new-screen and delete routines.
    ''' </summary>
    Public strEntity As String = "bank_account"
    Dim myGL As New GLLogic.GLLogic
    Public myBus As New P3Logic.clsBusinessLogic
    ''' <summary>
    ''' Setting the key discards the current object and loads a new one with GetRecord for CoID and
    ''' the current user. The controls are not rebound here, so on an open form the caller must call
    ''' Bind_Controls afterwards, as the save path does.
    ''' </summary>
    Public Property KeyValue() As String
        Get
            KeyValue = strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            mybank_account = New GLLogic.clsbank_account
            mybank_account.bank_account_id = strKeyValue
            mybank_account.GetRecord(P3_UI_Module.CoID, thisUser.user_id)
        End Set
    End Property
    ''' <summary>
    ''' Bind_Controls runs after the combo items exist, because it selects items in both combos by
    ''' their stored codes.
    ''' </summary>
    Private Sub bank_account_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Standard_Form_Load_Formatting(Me, strEntity)
            cboAccType.Items.Clear()
            ' Each item is a label, 100 spaces, then "--COLUMN1--" and a code ("C", "S" or "M"
            ' here). Save passes the whole item string to GetComboKey to get the code. It also
            ' takes the first 15 characters, trimmed, as the GL account type, so these labels must
            ' stay within 15 characters.
            cboAccType.Items.Add("Checking" & Space(100) & "--COLUMN1--C")
            cboAccType.Items.Add("Saving" & Space(100) & "--COLUMN1--S")
            cboAccType.Items.Add("Money Market" & Space(100) & "--COLUMN1--M")

            cboCheckType.Items.Clear()
            cboCheckType.Items.Add("Standard Business Checks" & Space(100) & "--COLUMN1--1110")
            cboCheckType.Items.Add("Standard Business Checks + MICR" & Space(100) & "--COLUMN1--1113")
            cboCheckType.Items.Add("Voucher Checks" & Space(100) & "--COLUMN1--1109")
            cboCheckType.Items.Add("Voucher Checks + MICR" & Space(100) & "--COLUMN1--1112")
            ' The first check type is the default. It is set before Bind_Controls so that a stored
            ' check type can replace it.
            cboCheckType.SelectedIndex = 0

            Bind_Controls()

            ' An id shorter than two characters counts as a new record. For example, an empty id
            ' has length 0 and takes the Else branch, and so does a one-character id such as "7".
            If Len(mybank_account.bank_account_id) > 1 Then
                StatusMessage("Viewing bank_account record with reference [" & strKeyValue & "]", Me)
                Me.ActiveControl = Me.cmdClose
            Else
                ' The account type defaults to the first entry (Checking) only for new records.
                ' This runs after Bind_Controls has tried to select the stored type.
                cboAccType.SelectedIndex = 0
                Me.ActiveControl = Me.txtaccount_name
                StatusMessage("Please enter the new record.", Me)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "bank_account_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Can be called more than once: after Load and again after a new record is saved. Each call
    ''' rebinds every field to the current mybank_account.
    ''' </summary>
    Public Sub Bind_Controls()
        Try
            Dim c As Control
            ' Existing bindings on controls directly inside GroupBox1 are cleared first. Windows
            ' Forms throws if a second binding is added for the same control property, which would
            ' happen when the object is rebound after a save.
            For Each c In Me.GroupBox1.Controls
                c.DataBindings.Clear()
            Next

            SetFieldBindings(Me.txtbank_account_id, mybank_account, "bank_account_id", "bank_account_id", "text")
            SetFieldBindings(Me.txtaccount_name, mybank_account, "account_name", "account_name", "text")
            SetFieldBindings(Me.txtbank_name, mybank_account, "bank_name", "bank_name", "text")
            SetFieldBindings(Me.txtrouting_number, mybank_account, "routing_number", "routing_number", "text")
            SetFieldBindings(Me.txtaccount_number, mybank_account, "account_number", "account_number", "text")
            SetFieldBindings(Me.txtaddress, mybank_account, "address", "address", "text")
            SetFieldBindings(Me.txtcity, mybank_account, "city", "city", "text")
            SetFieldBindings(Me.txtstate, mybank_account, "state", "state", "text")
            SetFieldBindings(Me.txtzip, mybank_account, "zip", "zip", "text")
            SetFieldBindings(Me.txtphone, mybank_account, "phone", "phone", "text")
            SetFieldBindings(Me.txtfax, mybank_account, "fax", "fax", "text")
            ' The last check number uses the "long" format, unlike the other fields, which are
            ' bound as text.
            SetFieldBindings(Me.txtlast_check_num, mybank_account, "last_check_num", "last_check_num", "long")
            SetFieldBindings(Me.txtcreationdate, mybank_account, "creationdate", "creationdate", "text")
            SetFieldBindings(Me.txtenteredby, mybank_account, "enteredby", "enteredby", "text")
            SetFieldBindings(Me.txtlastupdated, mybank_account, "lastupdated", "lastupdated", "text")
            SetFieldBindings(Me.txtlastuser_id, mybank_account, "lastuser_id", "lastuser_id", "text")
            SetFieldBindings(Me.txtBegBalance, mybank_account, "beg_balance", "beg_balance", "text")
            SetFieldBindings(Me.txtBalanceDate, mybank_account, "balance_date", "balance_date", "text")
            ' The GL balance and description are filled only when the account is linked to a GL
            ' code above zero. Otherwise txtBalance and txtGLCode keep their earlier text.
            If mybank_account.account_code > 0 Then
                ' GLAccountBalance is called with an empty third argument, and the result is shown
                ' in the current culture's currency format.
                txtBalance.Text = Format(myGL.GLAccountBalance(CoID, mybank_account.account_code, ""), "currency")
                txtGLCode.Text = myGL.GLAccountDescription(CoID, mybank_account.account_code)
            End If

            ' The opening balance and its date can be edited only before the first save. Only the
            ' insert branch of Save posts them to the general ledger.
            If mybank_account.InDatabase Then
                txtBegBalance.Enabled = False
                txtBalanceDate.Enabled = False
            Else
                ' A new account starts its check numbering at 1001. The integer is assigned to
                ' Text through implicit conversion.
                txtlast_check_num.Text = 1001

            End If

            ' The combo item whose code matches the stored value is selected, so the stored codes
            ' must match the "--COLUMN1--" suffixes added in Load.
            SetComboItem(cboAccType, mybank_account.account_type)
            SetComboItem(cboCheckType, mybank_account.check_type)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "bank_account_Bind_Controls_Click", "")
        Finally
            ' The wait cursor set in Load is reset here as well, since Load calls this method.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form without saving. Edits still pending in bound controls are not written to the
    ''' database.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "bank_account_cmdClose_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The shared routine deletes the record by entity, key column and key value. The success
    ''' message appears only when it returns True.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                StatusMessage("Successfully deleted bank_account record with reference [" & strKeyValue & "]", Me)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "bank_account_cmdDelete_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens a blank screen for the same entity through the shared routine, with the flag set to
    ''' False.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "bank_account_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Shows the list of all records for this entity.
    ''' </summary>
    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            ShowEntityList(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "bank_account_cmdAll_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "bank_account_cmdSearch_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The checks run in order, and the first failure shows a message and leaves without saving.
    ''' The save then branches on InDatabase.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If Not ValidateForm(Me) Then Exit Sub

            ' Pending edits in bound controls are pushed into mybank_account before anything reads
            ' or saves it. Without this, the insert or update could send stale values.
            Me.BindingContext(mybank_account).EndCurrentEdit()

            If cboAccType.SelectedIndex < 0 Then
                MsgBox("Account type not selected!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            If cboCheckType.SelectedIndex < 0 Then
                MsgBox("Check Type not selected!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            ' The beginning balance is checked even for an existing account, where the field is
            ' disabled but still holds its bound value.
            If Not IsNumeric(txtBegBalance.Value) Then
                MsgBox("Beginning Balance amount is invalid!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            If txtaccount_name.Text.Trim.Length < 1 Then
                MsgBox("Account Name was not specified!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            If txtbank_name.Text.Trim.Length < 1 Then
                MsgBox("Bank Name was not specified!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            If txtaccount_number.Text.Trim.Length < 1 Then
                MsgBox("Account Number was not specified!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            If txtaddress.Text.Trim.Length < 1 Then
                MsgBox("Bank Address was not specified!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            If txtcity.Text.Trim.Length < 1 Then
                MsgBox("Bank City was not specified!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            If txtzip.Text.Trim.Length < 1 Then
                MsgBox("Bank Zip Code was not specified!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            If txtrouting_number.Text.Trim.Length < 1 Then
                MsgBox("Bank Routing Number was not specified!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If

            ' Both combo keys come from the "--COLUMN1--" suffix added in Load. CLng turns the
            ' check type key into a number, and a non-numeric key would raise an exception that
            ' the Catch reports.
            mybank_account.account_type = GetComboKey(CType(cboAccType.SelectedItem, String))
            mybank_account.check_type = CLng(GetComboKey(CType(cboCheckType.SelectedItem, String)))


            ' A record not yet in the database counts as a new account. The GL account type passed
            ' below is the first 15 characters of the selected item, trimmed. For example, "Money
            ' Market" plus three padding spaces gives "Money Market". A label longer than 15
            ' characters would be cut.
            If Not mybank_account.InDatabase Then
                ' create a new general ledger account as the bank account and insert the record into the database
                mybank_account.balance_date = txtBalanceDate.Text

                ' create the general ledger account number
                mybank_account.account_code = myGL.NewBankAccountGLAccount(CoID, Mid(CType(cboAccType.SelectedItem, String), 1, 15).Trim, txtaccount_name.Text, thisUser.user_id)
                ' A returned code below 1000 is treated as a failed GL account creation. Save
                ' stops here before InsertRecord, so no bank record is written without a GL code.
                If mybank_account.account_code < 1000 Then
                    MsgBox("The General Ledger account could not be created!", MsgBoxStyle.Exclamation, Application.ProductName)
                    Exit Sub
                End If
                ' The insert comes before the opening balance, because bank_account_id is read
                ' afterwards both for the balance entry and as the new key.
                mybank_account.InsertRecord(CoID, thisUser.user_id)
                ' update the opening balance in the general ledger function
                If mybank_account.beg_balance <> 0 Then
                    ' An opening entry is posted only for a non-zero balance. The balance date
                    ' text is converted to Date here, and a failed conversion goes to the Catch.
                    myGL.AddBankOpeningBalance(CoID, mybank_account.account_code, mybank_account.bank_account_id, mybank_account.beg_balance, CType(mybank_account.balance_date, Date), thisUser.user_id)
                End If
                ' Setting KeyValue reloads the saved record into a new object. Bind_Controls is
                ' then needed so the controls point at that object rather than the old one.
                KeyValue = mybank_account.bank_account_id
                Bind_Controls()
            Else
                'update to database
                mybank_account.UpdateRecord(CoID, thisUser.user_id)
            End If

            ' Commit, re-read and resume binding, so the controls show the stored values, such as
            ' the audit fields, after either branch.
            Me.BindingContext(mybank_account).EndCurrentEdit()
            mybank_account.GetRecord(CoID, thisUser.user_id)
            Me.BindingContext(mybank_account).ResumeBinding()

            ' The opener's list view is reloaded only when an opener is set and its text is not
            ' empty.
            If Not (frmOpner Is Nothing) Then
                If Not (frmOpner.text = "") Then
                    frmOpner.LoadMainListView()
                End If
            End If
            ' RefreshExplorerNode is called late-bound through Object, so any MDI parent must
            ' provide a method with that name.
            Dim objParent As Object = MdiParent
            If Not (MdiParent Is Nothing) Then objParent.RefreshExplorerNode("bank_account")
            StatusMessage("Record updated/saved.", Me)
            ' CloseOnSave is declared outside this class; when set, the form closes only after a
            ' save that reached this point.
            If Me.CloseOnSave Then Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "bank_account_cmdSave_Click", "")

        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Form-level key presses go to the shared module handler, with the form passed in.
    ''' </summary>
    Private Sub bank_account_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        P3_UI_Module.Form_KeyPress_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' One handler serves the text boxes. Neither combo box is in this list.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
            txtbank_account_id.KeyPress, txtaccount_name.KeyPress, txtbank_name.KeyPress, txtrouting_number.KeyPress, _
            txtaccount_number.KeyPress, txtaddress.KeyPress, txtcity.KeyPress, txtstate.KeyPress, txtzip.KeyPress, _
            txtphone.KeyPress, txtfax.KeyPress, txtlast_check_num.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress, _
            txtlastupdated.KeyPress, txtlastuser_id.KeyPress, txtBegBalance.KeyPress, txtBalanceDate.KeyPress
        P3_UI_Module.Control_KeyPress_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' The Enter, Leave, GotFocus and LostFocus lists include cboCheckType but not cboAccType.
    ''' </summary>
    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            txtbank_account_id.Enter, txtaccount_name.Enter, txtbank_name.Enter, txtrouting_number.Enter, _
            txtaccount_number.Enter, txtaddress.Enter, txtcity.Enter, txtstate.Enter, txtzip.Enter, _
            txtphone.Enter, txtfax.Enter, txtlast_check_num.Enter, txtcreationdate.Enter, txtenteredby.Enter, _
            txtlastupdated.Enter, txtlastuser_id.Enter, txtBegBalance.Enter, txtBalanceDate.Enter, cboCheckType.Enter
        P3_UI_Module.Control_Enter_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            txtbank_account_id.Leave, txtaccount_name.Leave, txtbank_name.Leave, txtrouting_number.Leave, _
            txtaccount_number.Leave, txtaddress.Leave, txtcity.Leave, txtstate.Leave, txtzip.Leave, _
            txtphone.Leave, txtfax.Leave, txtlast_check_num.Leave, txtcreationdate.Leave, txtenteredby.Leave, _
            txtlastupdated.Leave, txtlastuser_id.Leave, txtBegBalance.Leave, txtBalanceDate.Leave, cboCheckType.Leave
        P3_UI_Module.Control_Leave_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' Validated and Invalidated cover the same text boxes as KeyPress and leave out both combo
    ''' boxes.
    ''' </summary>
    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            txtbank_account_id.Validated, txtaccount_name.Validated, txtbank_name.Validated, txtrouting_number.Validated, _
            txtaccount_number.Validated, txtaddress.Validated, txtcity.Validated, txtstate.Validated, txtzip.Validated, _
            txtphone.Validated, txtfax.Validated, txtlast_check_num.Validated, txtcreationdate.Validated, txtenteredby.Validated, _
            txtlastupdated.Validated, txtlastuser_id.Validated, txtBegBalance.Validated, txtBalanceDate.Validated
        P3_UI_Module.Control_Validated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles _
            txtbank_account_id.Invalidated, txtaccount_name.Invalidated, txtbank_name.Invalidated, txtrouting_number.Invalidated, _
            txtaccount_number.Invalidated, txtaddress.Invalidated, txtcity.Invalidated, txtstate.Invalidated, txtzip.Invalidated, _
            txtphone.Invalidated, txtfax.Invalidated, txtlast_check_num.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated, _
            txtlastupdated.Invalidated, txtlastuser_id.Invalidated, txtBegBalance.Invalidated, txtBalanceDate.Invalidated
        P3_UI_Module.Control_Invalidated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            txtbank_account_id.GotFocus, txtaccount_name.GotFocus, txtbank_name.GotFocus, txtrouting_number.GotFocus, _
            txtaccount_number.GotFocus, txtaddress.GotFocus, txtcity.GotFocus, txtstate.GotFocus, txtzip.GotFocus, _
            txtphone.GotFocus, txtfax.GotFocus, txtlast_check_num.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus, _
            txtlastupdated.GotFocus, txtlastuser_id.GotFocus, txtBegBalance.GotFocus, txtBalanceDate.GotFocus, cboCheckType.GotFocus
        P3_UI_Module.Control_GotFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            txtbank_account_id.LostFocus, txtaccount_name.LostFocus, txtbank_name.LostFocus, txtrouting_number.LostFocus, _
            txtaccount_number.LostFocus, txtaddress.LostFocus, txtcity.LostFocus, txtstate.LostFocus, txtzip.LostFocus, _
            txtphone.LostFocus, txtfax.LostFocus, txtlast_check_num.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus, _
            txtlastupdated.LostFocus, txtlastuser_id.LostFocus, txtBegBalance.LostFocus, txtBalanceDate.LostFocus, cboCheckType.LostFocus
        P3_UI_Module.Control_LostFocus_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' Text changes in the listed text boxes go to the shared module handler. Neither combo box is
    ''' included.
    ''' </summary>
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            txtbank_account_id.TextChanged, txtaccount_name.TextChanged, txtbank_name.TextChanged, txtrouting_number.TextChanged, _
            txtaccount_number.TextChanged, txtaddress.TextChanged, txtcity.TextChanged, txtstate.TextChanged, txtzip.TextChanged, _
            txtphone.TextChanged, txtfax.TextChanged, txtlast_check_num.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged, _
            txtlastupdated.TextChanged, txtlastuser_id.TextChanged, txtBegBalance.TextChanged, txtBalanceDate.TextChanged
        P3_UI_Module.Control_TextChanged_Handler(Me, sender, e)
    End Sub
End Class
