' A Windows Forms detail screen for one lease. Setting KeyValue loads a clslease from the data
' layer. On Load the form fills its lookup combos, binds the lease fields to controls, shows the
' tenant's balance summary and puts the tenant name in the caption. Save inserts or updates
' depending on RecMode, then refreshes the opener's list. Terminate, transfer and extend hand the
' current lease to clsBusinessLogic and then close the form, open the resulting lease, or reload
' the record. KeyValue should be set before Show, because Load reads mylease directly.
Imports P3Logic

Public Class lease

#Region "Form Specific"
    ''' <summary>
    ''' The lease bound to the controls. The KeyValue setter replaces this object, so any change of
    ''' key must be followed by Bind_Controls, or the controls stay bound to the old instance.
    ''' </summary>
    Public mylease As New P3Logic.clslease
    Public callerForm As Object
    Dim strKeyValue As String
    ''' <summary>
    ''' strKeyName and strEntity are handed to the shared helpers for formatting, delete, new, list
    ''' and search, so they must match the table and key column those helpers expect.
    ''' </summary>
    Public strKeyName As String = "lease_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "lease"
    ''' <summary>
    ''' Holds a p3RecordMode value; cmdSave_Click reads it to choose between insert and update.
    ''' </summary>
    Dim mMode As Integer
    Private myBus As New clsBusinessLogic
#End Region


    ''' <summary>
    ''' Assigning a key always builds a fresh clslease, sets its lease_id and loads it with the
    ''' global CoID, SiteID and current user. Reading the key only returns the stored string.
    ''' </summary>
    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            mylease = New P3Logic.clslease
            mylease.lease_id = strKeyValue
            mylease.GetRecord(CoID, SiteID, thisUser.user_id)
        End Set
    End Property

    Public Property RecMode() As Integer
        Get
            Return mMode
        End Get
        Set(ByVal Value As Integer)
            mMode = Value
        End Set
    End Property

    Private Sub lease_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim strSQL1 As String
            'Do standard form formatting
            Standard_Form_Load_Formatting(Me, strEntity)

            'Now fill all the combos

            fillCombo(cmbLeaseStatus, "Description", "Lease_status_id", "Lease_status", "", "")
            fillCombo(cmbLeaseType, "Description", "Lease_type_id", "Lease_type", "", "")

            ' The property list is limited to the current site and company and sorted by code.
            ' Each row shows code, bracketed id and address, with property_id as the key.
            strSQL1 = "select property_id,(property_code + ' [' + property_id + '] - ' + address) as p_name from property where site_id = " & CStr(SiteID) & " and co_id = '" & CoID & "' order by property_code"
            ' sNoneString adds a blank first entry to both combos, which is why the terminate and
            ' transfer handlers treat SelectedIndex below 1 as nothing chosen.
            PopulateCombo(cboProperty, "property_id", "p_name", "property", strSQL1, comboBlankEntries.sNoneString, "", "")
            PopulateCombo(cboReason, "reason_type_code", "description", "reason_type", "", comboBlankEntries.sNoneString, "", "")

            'now bind the data
            Bind_Controls()
            ' Bind_Controls binds txtdeposit and txtRent, but LoadTSummary also writes their Text.
            ' Calling it afterwards leaves the summary's currency values on screen.
            LoadTSummary(mylease.tenant_id)


            ' Pre-fills the extend inputs with the current move-out and rent. The rent is
            ' currency-formatted, which is why cmdExtend_Click strips "$" before checking it.
            txtExtend.Text = mylease.move_out
            txtNewRent.Text = Format(mylease.rent, "currency")


            'set the form caption accordingly
            Me.Text = "Lease Details for " & myBus.GetTenantNameByTenantID(mylease.tenant_id, SiteID, CoID) & " Lease ID : [" & mylease.lease_id & "]"

            cboProperty.Focus()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Sub

    Public Sub Bind_Controls()
        Dim myControl As Control
        Try
            ' Bindings are cleared first because adding a second binding for the same control
            ' property fails; this lets Bind_Controls run again after an insert.
            For Each myControl In GroupBox1.Controls
                myControl.DataBindings.Clear()
            Next
            SetFieldBindings(txttenant_id, mylease, "tenant_id", "tenant_id", "text")
            SetFieldBindings(txtlease_id, mylease, "lease_id", "lease_id", "text")
            SetFieldBindings(txtproperty_id, mylease, "property_id", "property_id", "text")
            SetFieldBindings(cmbLeaseType, mylease, "lease_type_id", "lease_type_id", "combo")
            SetFieldBindings(cmbLeaseStatus, mylease, "lease_status_id", "lease_status_id", "combo")
            SetFieldBindings(txtreason_id, mylease, "reason_id", "reason_id", "text")
            SetFieldBindings(txtdeposit, mylease, "deposit", "deposit", "long")
            SetFieldBindings(txtbalance_forward, mylease, "balance_forward", "balance_forward", "long")
            SetFieldBindings(txtRent, mylease, "rent", "rent", "long")
            SetFieldBindings(txttermination_id, mylease, "termination_id", "termination_id", "text")
            SetFieldBindings(txtsubsidy_id, mylease, "subsidy_id", "subsidy_id", "text")
            SetFieldBindings(txtbilling_frequency, mylease, "billing_frequency", "billing_frequency", "text")
            SetFieldBindings(txtcreationdate, mylease, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, mylease, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastupdated, mylease, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, mylease, "lastuser_id", "lastuser_id", "text")
            SetFieldBindings(txtlast_billing_date, mylease, "last_billing_date", "last_billing_date", "text")
            SetFieldBindings(txtnext_billing_date, mylease, "next_billing_date", "next_billing_date", "text")

            ' With a cosigner, the button shows "id-name" and opens that tenant's details. An
            ' empty id disables the button and its label.
            If mylease.cosigner_id.Length > 0 Then
                cmdCosigner.Text = mylease.cosigner_id & "-" & myBus.GetTenantNameByTenantID(mylease.cosigner_id, SiteID, CoID)
                cmdCosigner.Enabled = True
                lblCo.Enabled = True
            Else
                cmdCosigner.Enabled = False
                lblCo.Enabled = False
            End If



        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Deletes through the shared helper using strEntity, strKeyName and the key last assigned
    ''' through KeyValue.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue)
            StatusMessage("Record was deleted.", Me)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdAll_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ShowEntityList(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Validation failure exits before anything is written. EndCurrentEdit then pushes pending
    ''' control edits into mylease so the insert or update sees them.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            Dim rowAff As Long

            'Validate Form before saving ...
            If ValidateForm(Me) = False Then Exit Sub

            'End Current Edit
            Me.BindingContext(mylease).EndCurrentEdit()

            ' A new record is inserted and the mode flips to existing, so a second click updates
            ' instead of inserting again.
            If RecMode = p3RecordMode.modeNew Then
                'This is a new record ...
                mylease.InsertRecord(CoID, SiteID, thisUser.user_id)
                RecMode = p3RecordMode.modeExisting
                ' Re-assigning KeyValue reloads the saved lease into a new clslease. The rebinding
                ' on the next line is what points the controls at that new object.
                KeyValue = mylease.lease_id
                Bind_Controls()
            ElseIf RecMode = p3RecordMode.modeExisting Then
                mylease.UpdateRecord(CoID, SiteID, thisUser.user_id)

            End If

            ' Update Opener form to reflect any changes ...
            If frmOpner IsNot Nothing Then
                ' The opener's list is refreshed only when frmOpner exists and has a non-empty
                ' caption.
                If (frmOpner.text <> "") Then
                    frmOpner.LoadMainListView()
                End If

            End If

            'Inform the  User that Records were updated : 
            StatusMessage("Record updated/saved.", Me)

        Catch ex As Exception
            'Show generic Error Dialog
            UIErrorMessage(Me, ex, "lease_cmdSearch_Click", "")

        Finally
            'Set Cursor to default
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub lease_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Key handling is delegated to the shared handler, which receives this form, the sender
        ' and the event args.
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub imgTenantLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens the "tenant" lookup with txttenant_id as its target control. It shares this form's
        ' MDI parent so it appears in the same container.
        Dim frmL As New frmLookup(Me, "tenant", txttenant_id, Nothing, Nothing, "")
        frmL.MdiParent = MdiParent
        frmL.Show()
    End Sub

    Private Sub imgPropertyLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same pattern as the tenant lookup, using the "lease_property" lookup and txtproperty_id.
        Dim frmL As New frmLookup(Me, "lease_property", txtproperty_id, Nothing, Nothing, "")
        frmL.MdiParent = MdiParent
        frmL.Show()

    End Sub

    ''' <summary>
    ''' Loads the tenant's balance snapshot through clsTBalance.GetData and writes it to the summary
    ''' fields. Money is currency-formatted and the NSF count is shown as a plain number. Failures
    ''' go to ErrorMessage rather than UIErrorMessage, and Finally always restores the cursor.
    ''' </summary>
    Public Function LoadTSummary(ByVal tenant_id As String)
        '=========================================
        'String Sql Statement
        '=========================================
        Dim strSQL As String
        Try
            Dim myTBalance As New P3Logic.clsTBalance

            ' Set cursor as hourglass
            Cursor = Cursors.WaitCursor

            myTBalance.tenant_id = tenant_id
            myTBalance.GetData(CoID, CInt(SiteID), tenant_id)

            txtBalance.Text = Format(myTBalance.balance, "Currency")
            txtOverdue.Text = Format(myTBalance.over_due, "Currency")
            txtNSF.Text = CStr(myTBalance.nsfs)
            txtdeposit.Text = Format(myTBalance.total_deposit, "Currency")
            ' Each side appears only if it parses as a date. A valid move-in with a blank move-out
            ' shows "<move-in> - ", and neither shows " - ".
            txtMovein.Text = IIf(isDate(myTBalance.move_in), myTBalance.move_in, "") & " - " & IIf(isDate(myTBalance.move_out), myTBalance.move_out, "")
            txtPropID.Text = myTBalance.property_id
            txtRent.Text = Format(myTBalance.rent, "Currency")
            txtUnitCode.Text = myTBalance.unit_code

            ' Set cursor as normal
            Cursor = Cursors.Default
        Catch ex As Exception
            ErrorMessage(ex, "LoadTSummary", "")
        Finally
            Cursor = Cursors.Default

        End Try
    End Function

    Private Sub cmdTerminateLease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTerminateLease.Click
        ' Index 0 is the blank entry, so a reason must be picked from index 1 onward before
        ' anything is sent.
        Try
            Cursor = Cursors.WaitCursor
            ' Make sure that a valid reason is selected before confirmin!
            If cboReason.SelectedIndex < 1 Then
                MsgBox("Please specify a valid reason for lease termination!")
                cboReason.Focus()
                Exit Sub

            End If

            ' The selected reason code is used twice: as a Long to look up the reason id, and as
            ' an Integer code. chkRefund is passed through. The form closes only if the call does
            ' not throw.
            myBus.Terminate_Lease(mylease.lease_id, mylease.tenant_id, myBus.GetReasonIDByCode(CLng(GetComboKey(cboReason.SelectedItem)), SiteID, CoID), CInt(GetComboKey(cboReason.SelectedItem)), CoID, SiteID, thisUser.user_id, chkRefund.Checked)

            'Close current lease form...
            Me.Close()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdTerminateLease", "")
        Finally
            Cursor = Cursors.Default
        End Try


    End Sub

    Private Sub cmdTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTransfer.Click
        Try
            Cursor = Cursors.WaitCursor
            ' Index 0 is the blank entry. The next check also rejects the lease's current
            ' property, since transferring to the same unit is refused.
            If cboProperty.SelectedIndex < 1 Then
                MsgBox("Please specify a valid property/Unit for lease termination!")
                cboProperty.Focus()
                Exit Sub

            End If
            'Check to see if the selection is the same propperty
            If GetComboKey(cboProperty.SelectedItem) = mylease.property_id Then
                MsgBox("Your have selected to transfer to same Property or Unit! Please select a different Property or Unit.", MsgBoxStyle.Information)
                cboProperty.Focus()
                Exit Sub

            End If
            Dim sRetLease As String

            ' The transfer date is the current move_out. If that text is not a date, CDate throws
            ' and the Catch block reports it.
            sRetLease = myBus.Transfer_Lease(mylease.lease_id, mylease.tenant_id, GetComboKey(cboProperty.SelectedItem), CoID, SiteID, thisUser.user_id, CDate(mylease.move_out))

            ' A returned string longer than four characters is taken as the new lease id. Anything
            ' shorter leaves this form open with no message.
            If Len(sRetLease) > 4 Then
                ' A new Lease was created as a result of the transfer, now show its detail form!
                Dim frmL As New lease
                ' The key is set before Show so the new form's Load binds the freshly loaded
                ' lease.
                frmL.KeyValue = sRetLease
                frmL.MdiParent = MdiParent
                frmL.Show()

                ' This form closes before the confirmation appears, so the message is shown with
                ' only the new lease open.
                Me.Close()
                MsgBox("The Tenant lease was successfully tranfered!", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdTransferLease", "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmdExtend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExtend.Click

        Try
            Cursor = Cursors.WaitCursor
            Dim newRent As Decimal

            ' The new move-out must parse as a date; otherwise the user is sent back to txtExtend
            ' and nothing is called.
            If Not isDate(txtExtend.Text) Then
                MsgBox("Please specify a valid date for the new Moveout Date!")
                txtExtend.Focus()
                Exit Sub
            End If

            'Check to see if a new rent amount has been entered.
            txtNewRent.Text = txtNewRent.Text.Replace("$", "")
            ' After "$" is removed, "$1,250.00" becomes "1,250.00", which passes IsNumeric and
            ' converts to 1250 under a culture that groups with commas.
            If Not IsNumeric(txtNewRent.Text) Then
                MsgBox("Please specify the New Rent Amount!")
                txtNewRent.Focus()
                Exit Sub

            ElseIf CDec(txtNewRent.Text) <= 0 Then
                MsgBox("Please specify the New Rent Amount! Cannot be zero.")
                txtNewRent.Focus()
                Exit Sub
            End If

            ' Sends the new move-out date and rent for the current lease_id, with the same
            ' company, site and user context as the other calls.
            myBus.Extend_Lease(mylease.lease_id, CoID, SiteID, thisUser.user_id, CDate(txtExtend.Text), CDec(txtNewRent.Text))

            ' Reloads into the existing mylease rather than a new object, so current bindings
            ' still point at it. The summary is then refreshed for the same tenant.
            mylease.GetRecord(CoID, SiteID, thisUser.user_id)
            LoadTSummary(mylease.tenant_id)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdExtend_Click", "")
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub lblnext_billing_date_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblnext_billing_date.Click

    End Sub

    Private Sub lblbilling_frequency_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblbilling_frequency.Click

    End Sub

    Private Sub cmdCosigner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCosigner.Click
        Try
            ' Opens the tenant detail screen for the cosigner id under this form's MDI parent.
            View_Entity_Details(Nothing, Me, "tenant_id", "tenant", MdiParent, mylease.cosigner_id)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdCosigner_Click", "")
        End Try
    End Sub

End Class
