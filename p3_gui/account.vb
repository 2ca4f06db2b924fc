' Edits one general ledger account held in a clsaccount object. Setting KeyValue loads the record,
' and Load fills the account-type combo and binds the text boxes to that object. Save validates
' the fields and then inserts or updates through the same object. Each combo item is a display
' label padded with spaces, then a "--COLUMN1--" marker and a type name, and the code compares
' GetComboKey's result with those type names. A new record gets a suggested code when its type is
' chosen; an existing one has its code and type locked and shows its balance and a register
' button. KeyValue must be set before Load so that Bind_Controls sees the loaded record.
Imports P3Logic
Imports P3Logic.clsBusinessLogic
Imports P3Logic.clsaccount
Imports P3DataLib

Public Class account

    ''' <summary>
    ''' Business object that every text box binding points at. KeyValue replaces it with a new
    ''' instance, so bindings made to the old instance must be rebuilt by Bind_Controls.
    ''' </summary>
    Public myaccount As New clsaccount
    Private strKeyValue As String
    Public strKeyName As String = "account_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name passed to the shared form-formatting, new-screen and list helpers.
    ''' </summary>
    Public strEntity As String = "account"
    ''' <summary>
    ''' Used only to read the account balance shown for saved records.
    ''' </summary>
    Dim myGL As New GLLogic.GLLogic
    Dim iAccCode As Long = 0
    ''' <summary>
    ''' Supplies the code-uniqueness check on insert and the next free code suggested per account
    ''' type.
    ''' </summary>
    Public myBus As New clsBusinessLogic

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The getter returns the id as last assigned rather than rereading it from the object.
    ''' </summary>
    Public Property KeyValue() As String

        Get
            KeyValue = strKeyValue
        End Get

        Set(ByVal Value As String)
            ' The setter discards any current object, builds a fresh one with the given id and
            ' loads it for the current company and user, so InDatabase reflects what GetRecord
            ' found.
            strKeyValue = Value
            myaccount = New clsaccount
            myaccount.account_id = strKeyValue
            myaccount.GetRecord(CoID, thisUser.user_id)

        End Set
    End Property

    Private Sub account_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Index 0 is a placeholder with an empty key; Save rejects SelectedIndex below 1, so
            ' this entry can never be saved as a type. The items must exist before Bind_Controls,
            ' whose SetComboItem selects one of them.
            cboAccountType.Items.Add("< select one >" & Space(100) & "--COLUMN1--")
            cboAccountType.Items.Add("Asset" & Space(100) & "--COLUMN1--Asset")
            cboAccountType.Items.Add("Equity" & Space(100) & "--COLUMN1--Equity")
            cboAccountType.Items.Add("Expense" & Space(100) & "--COLUMN1--Expense")
            cboAccountType.Items.Add("Income" & Space(100) & "--COLUMN1--Income")
            cboAccountType.Items.Add("Liability" & Space(100) & "--COLUMN1--Liability")
            Standard_Form_Load_Formatting(Me, strEntity)
            Bind_Controls()
            ' By this point KeyValue has either loaded an existing record or left a new, unsaved
            ' object.
            If myaccount.InDatabase Then
                StatusMessage("Viewing account record with reference [" & strKeyValue & "]", Me)
            Else
                cboAccountType.Focus()
                StatusMessage("Please enter the new record.", Me)
            End If


        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "account_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the group box fields to the current myaccount and sets the controls that depend on
    ''' whether the record is saved.
    ''' </summary>
    Sub Bind_Controls()
        Try
            Dim ctrl As Control
            ' WinForms throws when a second binding is added to an already bound property, so the
            ' existing bindings are cleared first. This matters because Save calls this method
            ' again after an insert.
            For Each ctrl In GroupBox1.Controls
                ctrl.DataBindings.Clear()
            Next

            SetFieldBindings(txtaccount_id, myaccount, "account_id", "account_id", "text")
            SetFieldBindings(txtaccount_code, myaccount, "account_code", "account_code", "long")
            SetFieldBindings(txtdescription, myaccount, "description", "description", "text")
            SetFieldBindings(txtcreationdate, myaccount, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, myaccount, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastupdated, myaccount, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, myaccount, "lastuser_id", "lastuser_id", "text")

            If myaccount.InDatabase Then
                ' The combo is not data bound, so its selection is set by hand from account_type.
                SetComboItem(Me.cboAccountType, myaccount.account_type)
                ' The balance comes from the ledger for this company and code, with an empty third
                ' argument, and is shown in currency format.
                Me.txtBalance.Text = Format(myGL.GLAccountBalance(CoID, myaccount.account_code, ""), "currency")
                Me.cmdRegister.Enabled = True
                ' Code and type are locked once the account exists. Their ranges and uniqueness
                ' are checked only while inserting.
                Me.txtaccount_code.Enabled = False
                Me.cboAccountType.Enabled = False
            Else
                Me.txtBalance.Text = ""
                ' An unsaved account has no register to open.
                Me.cmdRegister.Enabled = False
            End If

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "account_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "account_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Wired to the register button despite its name; opens the ledger view for this account's code
    ''' as a sibling window in the same MDI parent.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRegister.Click
        Try
            Dim frm As frmGL
            frm = New frmGL
            frm.MdiParent = Me.MdiParent
            frm.AccountCode = myaccount.account_code
            frm.Show()

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "account_cmdViewRegister_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ' Opens a blank screen for the same entity.
            NewEntityScreen(Me, Me.strEntity, False)
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "account_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Shows the record list for strEntity through the shared helper.
            ShowEntityList(Me, Me.strEntity)
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "account_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, Me.strEntity)
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "account_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If Not ValidateForm(Me) Then Exit Sub
            ' Pushes pending text box edits into myaccount before the checks and the save read it.
            Me.BindingContext(myaccount).EndCurrentEdit()
            If cboAccountType.SelectedIndex < 1 Then
                MsgBox("Please specify the Account Type!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Application.ProductName)
                cboAccountType.Focus()
                Exit Sub
            End If
            ' Must precede the next check, because comparing the text with 0 converts it to a
            ' number and would throw on text such as "abc".
            If Not IsNumeric(txtaccount_code.Text) Then
                MsgBox("The Account Code has to be number!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Application.ProductName)
                Exit Sub
            End If
            ' A negative code passes this check, but it then fails the type range below.
            If txtaccount_code.Text = 0 Then
                MsgBox("The Account Code has to be number above zero!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Application.ProductName)
                Exit Sub
            End If
            If txtdescription.Text.Length < 1 Then
                MsgBox("The Description field is empty!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Application.ProductName)
                Exit Sub
            End If
            ' Each type only accepts user codes in its own band. For example, an Asset code of
            ' 1250 is rejected and 1300 is accepted, and an Income code of 4999 is accepted while
            ' 5000 is not.
            Select Case GetComboKey(Me.cboAccountType.SelectedItem)
                Case "Asset"
                    If CLng(txtaccount_code.Text) < 1300 Or CLng(txtaccount_code.Text) > 1999 Then
                        MsgBox("User defined Account Codes for Asset accounts have to be between 1300 and 1999!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Application.ProductName)
                        Exit Sub
                    End If
                Case "Equity"
                    If CLng(txtaccount_code.Text) < 3300 Or CLng(txtaccount_code.Text) > 3999 Then
                        MsgBox("User defined Account Codes for Equity accounts have to be between 3300 and 3999!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Application.ProductName)
                        Exit Sub
                    End If
                Case "Expense"
                    If CLng(txtaccount_code.Text) < 6300 Or CLng(txtaccount_code.Text) > 6999 Then
                        MsgBox("User defined Account Codes for Expense accounts have to be between 6300 and 6999!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Application.ProductName)
                        Exit Sub
                    End If
                Case "Income"
                    If CLng(txtaccount_code.Text) < 4300 Or CLng(txtaccount_code.Text) > 4999 Then
                        MsgBox("User defined Account Codes for Income accounts have to be between 4300 and 4999!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Application.ProductName)
                        Exit Sub
                    End If
                Case "Liability"
                    If CLng(txtaccount_code.Text) < 2300 Or CLng(txtaccount_code.Text) > 2999 Then
                        MsgBox("User defined Account Codes for Liability accounts have to be between 2300 and 2999!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Application.ProductName)
                        Exit Sub
                    End If
            End Select
            ' An account not yet in the database takes the insert path. Uniqueness of the code is
            ' only checked here, not on update.
            If Not myaccount.InDatabase Then
                ' The call returns True when the code is free, so the negation takes the error
                ' branch for a code that is already used at this site and company.
                If Not myBus.AccountCodeDoesNotExist(txtaccount_code.Text, SiteID, CoID) Then
                    MsgBox("The specified account code exists in the database. Please specify a unique account code!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Application.ProductName)
                    Exit Sub
                Else
                    ' Copied by hand because the combo has no binding to account_type.
                    myaccount.account_type = GetComboKey(Me.cboAccountType.SelectedItem)
                    myaccount.InsertRecord(CoID, thisUser.user_id)
                    ' Reassigning the key reloads the inserted record into a new object. The
                    ' rebind that follows attaches the boxes to that object and also locks the
                    ' code and type fields and shows the balance.
                    Me.KeyValue = myaccount.account_id
                    Me.Bind_Controls()
                End If
            Else
                myaccount.UpdateRecord(CoID, thisUser.user_id)
            End If

            ' Runs for both paths. It re-reads the record so that the bound boxes show the stored
            ' values, including the audit fields.
            Me.BindingContext(myaccount).EndCurrentEdit()
            myaccount.GetRecord(CoID, thisUser.user_id)
            Me.BindingContext(myaccount).ResumeBinding()
            ' Refreshes the list form that opened this screen, but only if one was set and its
            ' text is not empty.
            If Not frmOpner Is Nothing Then
                If Not frmOpner.text = "" Then
                    frmOpner.LoadMainListView()
                End If
            End If

            ' Declared as Object so that RefreshExplorerNode is resolved at run time. If the
            ' parent lacks the method, the call throws, and the Catch below reports it.
            Dim objParent As Object
            objParent = Me.MdiParent
            If Not Me.MdiParent Is Nothing Then
                objParent.RefreshExplorerNode("account")
            End If
            StatusMessage("Record updated/saved.", Me)
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "account_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub account_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Key presses on the form itself are delegated to the shared module.
        P3_UI_Module.Form_KeyPress_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' These handlers pass key, focus, validation and change events for the listed text boxes to
    ''' shared module routines, so per-field behaviour lives there. The combo and the balance box
    ''' are not included.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtaccount_code.KeyPress, txtaccount_id.KeyPress, txtdescription.KeyPress, txtenteredby.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress, txtcreationdate.KeyPress
        P3_UI_Module.Control_KeyPress_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtaccount_code.Enter, txtaccount_id.Enter, txtdescription.Enter, txtenteredby.Enter, txtlastupdated.Enter, txtlastuser_id.Enter, txtcreationdate.Enter
        P3_UI_Module.Control_Enter_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtaccount_code.Leave, txtaccount_id.Leave, txtdescription.Leave, txtenteredby.Leave, txtlastupdated.Leave, txtlastuser_id.Leave, txtcreationdate.Leave
        P3_UI_Module.Control_Leave_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtaccount_code.Validated, txtaccount_id.Validated, txtdescription.Validated, txtenteredby.Validated, txtlastupdated.Validated, txtlastuser_id.Validated, txtcreationdate.Validated
        P3_UI_Module.Control_Validated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtaccount_code.Invalidated, txtaccount_id.Invalidated, txtdescription.Invalidated, txtenteredby.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated, txtcreationdate.Invalidated
        P3_UI_Module.Control_Invalidated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtaccount_code.GotFocus, txtaccount_id.GotFocus, txtdescription.GotFocus, txtenteredby.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus, txtcreationdate.GotFocus
        P3_UI_Module.Control_GotFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtaccount_code.LostFocus, txtaccount_id.LostFocus, txtdescription.LostFocus, txtenteredby.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus, txtcreationdate.LostFocus
        P3_UI_Module.Control_LostFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtaccount_code.TextChanged, txtaccount_id.TextChanged, txtdescription.TextChanged, txtenteredby.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged, txtcreationdate.TextChanged
        P3_UI_Module.Control_TextChanged_Handler(Me, sender, e)
    End Sub

    Private Sub lbldescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbldescription.Click

    End Sub

    Private Sub lblaccount_code_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblaccount_code.Click

    End Sub

    ''' <summary>
    ''' Also fires when Bind_Controls selects the type of a loaded record, but the InDatabase test
    ''' makes that a no-op, leaving the stored code untouched.
    ''' </summary>
    Private Sub cboAccountType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAccountType.SelectedIndexChanged
        Try
            If Not myaccount.InDatabase Then
                Select Case GetComboKey(Me.cboAccountType.SelectedItem)
                    Case "Asset"
                        ' Shows the same bands that Save enforces, so the user sees the allowed
                        ' range before typing.
                        Me.txtCoderange.Text = "between 1300 and 1999"
                    Case "Equity"
                        Me.txtCoderange.Text = "between 3300 and 3999"
                    Case "Expense"
                        Me.txtCoderange.Text = "between 6300 and 6999"
                    Case "Income"
                        Me.txtCoderange.Text = "between 4300 and 4999"
                    Case "Liability"
                        Me.txtCoderange.Text = "between 2300 and 2999"
                End Select
                ' The object and the text box each receive a suggestion from their own call to
                ' NextUserAccountCodeByType for the chosen type.
                myaccount.account_code = myBus.NextUserAccountCodeByType(GetComboKey(Me.cboAccountType.SelectedItem), SiteID, CoID)
                Me.txtaccount_code.Text = myBus.NextUserAccountCodeByType(GetComboKey(Me.cboAccountType.SelectedItem), SiteID, CoID)
                iAccCode = myaccount.account_code
            End If
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "cboAccountType_SelectedIndexChanged", "")
            Return
        End Try
    End Sub

End Class
