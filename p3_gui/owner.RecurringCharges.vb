' Partial class for the owner detail form that adds recurring charges, reverses ledger
' transactions, opens a ledger transaction's detail form and reloads the owner's data whenever the
' form is activated. Adding a charge checks the amount and three combo boxes. It then turns the
' chosen frequency and duration texts into a day count and an expiration date, fills a
' clsrecurring_charge and inserts it. Finally it reloads the charge list and resets the inputs.
' These handlers share the form's KeyValue, myOwner, myBus, CoID, SiteID and thisUser. Most events
' of the data-entry controls are forwarded to shared handlers that receive the form.
Imports P3Logic

Partial Public Class owner
    Inherits p3_gui.clsP3DetailForm

    Private Sub cmdReccChargeAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReccChargeAdd.Click
        Dim sBillUntil As String
        Dim iBilling_frequency As Integer
        Dim dtExpires As DateTime
        Dim myReccurring_charge As clsrecurring_charge
        Try
            ' Each Exit Sub below still passes through Finally, so the wait cursor is restored on
            ' every validation failure.
            Cursor = Cursors.WaitCursor

            ' The amount is rejected in three cases, each with the same message and focus back on
            ' the box: empty, not numeric, or zero. "0.00" fails at the CDec check. A negative
            ' value such as "-25" passes all three.
            If Len(txtRAmount.Text) < 1 Then
                MsgBox("The recurring charge amount was not specified!", MsgBoxStyle.Critical)
                txtRAmount.Focus()
                Exit Sub
            Else
                If Not IsNumeric(txtRAmount.Text) Then
                    MsgBox("The recurring charge amount was not specified!", MsgBoxStyle.Critical)
                    txtRAmount.Focus()
                    Exit Sub
                End If
                If CDec(txtRAmount.Text) = 0 Then
                    MsgBox("The recurring charge amount was not specified!", MsgBoxStyle.Critical)
                    txtRAmount.Focus()
                    Exit Sub
                End If
            End If
            ' SelectedIndex < 1 rejects both no selection (-1) and index 0, the entry these combos
            ' are reset to after a successful add.
            If cboRTranType.SelectedIndex < 1 Then
                MsgBox("The Transaction Type was not selected!", MsgBoxStyle.Critical)
                cboRTranType.Focus()
                Exit Sub
            End If
            If cboRFrequency.SelectedIndex < 1 Then
                MsgBox("The Frequency was not selected!", MsgBoxStyle.Critical)
                cboRFrequency.Focus()
                Exit Sub
            End If
            If cboRUntil.SelectedIndex < 1 Then
                MsgBox("The Duration was not selected!", MsgBoxStyle.Critical)
                cboRUntil.Focus()
                Exit Sub
            End If
            myReccurring_charge = New clsrecurring_charge

            ' SelectedItem is compared as text. Any item matching none of the four cases leaves
            ' iBilling_frequency at 0. For example, "Every Quarter" stores 90 days.
            Select Case cboRFrequency.SelectedItem
                Case "Every Month"
                    iBilling_frequency = 30
                Case "Every Quarter"
                    iBilling_frequency = 90
                Case "Twice Per Year"
                    iBilling_frequency = 180
                Case "Once a Year"
                    iBilling_frequency = 365
            End Select

            ' Proper-casing makes the comparison ignore case, so "ONE YEAR" matches "One Year".
            ' Months are counted as days (90 or 180), while years use AddYears. Passing through
            ' ToShortDateString drops the time of day. For example, 3:15 PM plus 90 days becomes
            ' midnight of that date. A text matching no branch leaves dtExpires at its default
            ' DateTime.
            sBillUntil = StrConv(CStr(cboRUntil.SelectedItem), VbStrConv.ProperCase)
            If sBillUntil = "Three Months" Then
                dtExpires = Now().AddDays(90).ToShortDateString
            ElseIf sBillUntil = "Six Months" Then
                dtExpires = Now().AddDays(180).ToShortDateString
            ElseIf sBillUntil = "One Year" Then
                dtExpires = Now().AddYears(1).ToShortDateString
            ElseIf sBillUntil = "Two Years" Then
                dtExpires = Now().AddYears(2).ToShortDateString
            ElseIf sBillUntil = "Forever" Then
                dtExpires = Now().AddYears(100).ToShortDateString
            End If

            ' The charge belongs to the owner whose key the form currently holds.
            myReccurring_charge.owner_id = Me.KeyValue
            myReccurring_charge.billing_frequency = iBilling_frequency

            ' The expiration is stored as the string form of dtExpires in the current culture.
            myReccurring_charge.expiration_date = CStr(dtExpires)
            ' Every new charge gets this same fixed early date as its last transaction date,
            ' whatever day it is added.
            myReccurring_charge.last_trans_date = "1/1/1900"
            myReccurring_charge.amount = CDec(txtRAmount.Text)
            ' The key taken from the selected transaction type is used twice. It is parsed as a
            ' Long for trans_code, and passed to myBus with site and company to look up
            ' trans_type_id.
            myReccurring_charge.trans_code = CLng(GetComboKey(CStr(cboRTranType.SelectedItem)))
            myReccurring_charge.trans_type_id = myBus.GetTranTypeIDByTranCode(GetComboKey(CStr(cboRTranType.SelectedItem)), SiteID, CoID)
            ' The insert is scoped by company and site and records the acting user.
            myReccurring_charge.InsertRecord(CoID, SiteID, thisUser.user_id)

            ' The list is reloaded before the inputs are cleared, so the new charge shows at once.
            ' The reset below puts the amount back to "0", so a second click without new input
            ' fails validation.
            LoadRecurringCharges()

            ''            Clear controls

            cboRUntil.SelectedIndex = 0
            cboRTranType.SelectedIndex = 0
            cboRFrequency.SelectedIndex = 0
            txtRAmount.Text = CStr(0)
        Catch ex As Exception
            ' Any exception from conversion, lookup or insert is shown through UIErrorMessage
            ' rather than propagated.
            UIErrorMessage(Me, ex, "cmdNotesAdd_Click", "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens the transaction form as a child of the same MDI parent, keyed by the Tag of the first
    ''' selected ledger row. A row must be selected, because Item(0) throws on an empty selection.
    ''' </summary>
    Private Sub cmdLedgerDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim frmSelectedTrans As New trans
        frmSelectedTrans.MdiParent = Me.MdiParent
        frmSelectedTrans.KeyValue = CStr(lvwLedger.SelectedItems.Item(0).Tag)
        frmSelectedTrans.Show()
    End Sub

    Private Sub txtlast_name_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtlast_name.TextChanged

    End Sub
    ''' <summary>
    ''' Choosing an owner type moves the user straight on to the first name field.
    ''' </summary>
    Private Sub cboOwnerType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOwnerType.SelectedIndexChanged
        txtfirst_name.Focus()
    End Sub


    ''' <summary>
    ''' Key presses at form level go to the shared form handler along with this form.
    ''' </summary>
    Private Sub owner_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' This handler and the event handlers below list the same set of text boxes and combo boxes.
    ''' Each only forwards to a shared handler, passing the form first. A new field gets the same
    ''' behaviour only if it is added to every one of these Handles lists.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtfirst_name.KeyPress, txtlast_name.KeyPress, txtmi.KeyPress, txtaddress.KeyPress, txtcity.KeyPress, txtstate.KeyPress, txtzip.KeyPress, txtphone.KeyPress, txtpayee_name.KeyPress, txtpayee_address.KeyPress, txtpayee_address2.KeyPress, txtcell_phone.KeyPress, txtfax.KeyPress, txtemail.KeyPress, txtevening_phone.KeyPress, cboOwnerType.KeyPress, txtssn.KeyPress, txtDOB.KeyPress, txttax_id.KeyPress, txtRAmount.KeyPress, cboRUntil.KeyPress, cboRFrequency.KeyPress, cboRTranType.KeyPress, txtCompany_name.KeyPress, txtCheck_Memo.KeyPress, txtPayee_city.KeyPress, txtPayee_state.KeyPress, txtPayee_zip.KeyPress, txtfiscal_year_begin.KeyPress, txtowner_reserve.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfirst_name.Enter, txtlast_name.Enter, txtmi.Enter, txtaddress.Enter, txtcity.Enter, txtstate.Enter, txtzip.Enter, txtphone.Enter, txtpayee_name.Enter, txtpayee_address.Enter, txtpayee_address2.Enter, txtcell_phone.Enter, txtfax.Enter, txtemail.Enter, txtevening_phone.Enter, cboOwnerType.Enter, txtssn.Enter, txtDOB.Enter, txttax_id.Enter, txtRAmount.Enter, cboRUntil.Enter, cboRFrequency.Enter, cboRTranType.Enter, txtCompany_name.Enter, txtCheck_Memo.Enter, txtPayee_city.Enter, txtPayee_state.Enter, txtPayee_zip.Enter, txtfiscal_year_begin.Enter, txtowner_reserve.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfirst_name.Leave, txtlast_name.Leave, txtmi.Leave, txtaddress.Leave, txtcity.Leave, txtstate.Leave, txtzip.Leave, txtphone.Leave, txtpayee_name.Leave, txtpayee_address.Leave, txtpayee_address2.Leave, txtcell_phone.Leave, txtfax.Leave, txtemail.Leave, txtevening_phone.Leave, cboOwnerType.Leave, txtssn.Leave, txtDOB.Leave, txttax_id.Leave, txtRAmount.Leave, cboRUntil.Leave, cboRFrequency.Leave, cboRTranType.Leave, txtCompany_name.Leave, txtCheck_Memo.Leave, txtPayee_city.Leave, txtPayee_state.Leave, txtPayee_zip.Leave, txtfiscal_year_begin.Leave, txtowner_reserve.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfirst_name.Validated, txtlast_name.Validated, txtmi.Validated, txtaddress.Validated, txtcity.Validated, txtstate.Validated, txtzip.Validated, txtphone.Validated, txtpayee_name.Validated, txtpayee_address.Validated, txtpayee_address2.Validated, txtcell_phone.Validated, txtfax.Validated, txtemail.Validated, txtevening_phone.Validated, cboOwnerType.Validated, txtssn.Validated, txtDOB.Validated, txttax_id.Validated, txtRAmount.Validated, cboRUntil.Validated, cboRFrequency.Validated, cboRTranType.Validated, txtCompany_name.Validated, txtCheck_Memo.Validated, txtPayee_city.Validated, txtPayee_state.Validated, txtPayee_zip.Validated, txtfiscal_year_begin.Validated, txtowner_reserve.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As InvalidateEventArgs) Handles txtfirst_name.Invalidated, txtlast_name.Invalidated, txtmi.Invalidated, txtaddress.Invalidated, txtcity.Invalidated, txtstate.Invalidated, txtzip.Invalidated, txtphone.Invalidated, txtpayee_name.Invalidated, txtpayee_address.Invalidated, txtpayee_address2.Invalidated, txtcell_phone.Invalidated, txtfax.Invalidated, txtemail.Invalidated, txtevening_phone.Invalidated, cboOwnerType.Invalidated, txtssn.Invalidated, txtDOB.Invalidated, txttax_id.Invalidated, txtRAmount.Invalidated, cboRUntil.Invalidated, cboRFrequency.Invalidated, cboRTranType.Invalidated, txtCompany_name.Invalidated, txtCheck_Memo.Invalidated, txtPayee_city.Invalidated, txtPayee_state.Invalidated, txtPayee_zip.Invalidated, txtfiscal_year_begin.Invalidated, txtowner_reserve.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfirst_name.GotFocus, txtlast_name.GotFocus, txtmi.GotFocus, txtaddress.GotFocus, txtcity.GotFocus, txtstate.GotFocus, txtzip.GotFocus, txtphone.GotFocus, txtpayee_name.GotFocus, txtpayee_address.GotFocus, txtpayee_address2.GotFocus, txtcell_phone.GotFocus, txtfax.GotFocus, txtemail.GotFocus, txtevening_phone.GotFocus, cboOwnerType.GotFocus, txtssn.GotFocus, txtDOB.GotFocus, txttax_id.GotFocus, txtRAmount.GotFocus, cboRUntil.GotFocus, cboRFrequency.GotFocus, cboRTranType.GotFocus, txtCompany_name.GotFocus, txtCheck_Memo.GotFocus, txtPayee_city.GotFocus, txtPayee_state.GotFocus, txtPayee_zip.GotFocus, txtfiscal_year_begin.GotFocus, txtowner_reserve.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfirst_name.LostFocus, txtlast_name.LostFocus, txtmi.LostFocus, txtaddress.LostFocus, txtcity.LostFocus, txtstate.LostFocus, txtzip.LostFocus, txtphone.LostFocus, txtpayee_name.LostFocus, txtpayee_address.LostFocus, txtpayee_address2.LostFocus, txtcell_phone.LostFocus, txtfax.LostFocus, txtemail.LostFocus, txtevening_phone.LostFocus, cboOwnerType.LostFocus, txtssn.LostFocus, txtDOB.LostFocus, txttax_id.LostFocus, txtRAmount.LostFocus, cboRUntil.LostFocus, cboRFrequency.LostFocus, cboRTranType.LostFocus, txtCompany_name.LostFocus, txtCheck_Memo.LostFocus, txtPayee_city.LostFocus, txtPayee_state.LostFocus, txtPayee_zip.LostFocus, txtfiscal_year_begin.LostFocus, txtowner_reserve.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfirst_name.TextChanged, txtlast_name.TextChanged, txtmi.TextChanged, txtaddress.TextChanged, txtcity.TextChanged, txtstate.TextChanged, txtzip.TextChanged, txtphone.TextChanged, txtpayee_name.TextChanged, txtpayee_address.TextChanged, txtpayee_address2.TextChanged, txtcell_phone.TextChanged, txtfax.TextChanged, txtemail.TextChanged, txtevening_phone.TextChanged, cboOwnerType.TextChanged, txtssn.TextChanged, txtDOB.TextChanged, txttax_id.TextChanged, txtRAmount.TextChanged, cboRUntil.TextChanged, cboRFrequency.TextChanged, cboRTranType.TextChanged, txtCompany_name.TextChanged, txtCheck_Memo.TextChanged, txtPayee_city.TextChanged, txtPayee_state.TextChanged, txtPayee_zip.TextChanged, txtfiscal_year_begin.TextChanged, txtowner_reserve.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' A reversal runs only when a ledger row is selected and the user answers Yes. The row's Tag
    ''' is used as the transaction key, both in the prompt and in the reversal call.
    ''' </summary>
    Private Sub cmdReverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReverse.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            If lvwLedger.SelectedItems.Count > 0 Then
                If MsgBox("Permanetly reverse this [" & lvwLedger.SelectedItems.Item(0).Tag & "] transaction, are you sure?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical) = MsgBoxResult.Yes Then
                    ' The ledger is refilled only after the reversal call returns, so the list
                    ' shows its result. If the call throws, the ledger is left as it was and the
                    ' error is reported.
                    myBus.TransReversalCredit(CStr(lvwLedger.SelectedItems.Item(0).Tag), SiteID, CoID, thisUser.user_id)
                    fillOwnerLedger()
                End If
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdReverse_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Sub

    Private Sub cmdLedgerPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLedgerPrint.Click

    End Sub
    ''' <summary>
    ''' Activated fires every time the form regains focus. The owner record, combo, title, ledger,
    ''' notes and charges are therefore all reloaded on each switch back to this form.
    ''' </summary>
    Private Sub owner_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            ' The owner record is re-read only when an owner id is set. Otherwise the form keeps
            ' whatever myOwner already holds.
            If myOwner.owner_id.Length > 0 Then
                myOwner.GetRecord(CoID, thisUser.user_id)
            End If


            ' The transaction type list is limited to types with tenant_related = 0 and gets a
            ' "none" blank entry. The add handler rejects index 0 as well as no selection.
            PopulateCombo(cboRTranType, "trans_code", "description", "trans_type", "", comboBlankEntries.sNoneString, "", " and tenant_related = 0")

            ' The title is built after GetRecord so that it shows the freshly read first and last
            ' names.
            Me.Text = "Owner Details (" & myOwner.first_name & " " & myOwner.last_name & ")"

            fillOwnerLedger()
            LoadNotes()
            LoadRecurringCharges()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "owner_Activated", "")
        End Try
    End Sub

End Class
