' Shows and edits one owner record held in myOwner, loading it when KeyValue is set and tying the
' form's text boxes to its fields through Bind_Controls. owner_Load fills the combos and binds the
' controls. For an existing owner it also fills the ledger, notes and recurring-charge lists; a
' blank owner_id marks a new record, which keeps the type combo editable and hides the tabs.
' cmdSave_Click commits pending binding edits into myOwner, then either inserts it, reloads it and
' rebinds, or updates it, before asking the opening form and the MDI parent to refresh. The notes
' and recurring-charge buttons write to the database directly and reload their lists, and every
' query is scoped by owner_id, CoID and SiteID.
Partial Public Class owner
    Inherits clsP3DetailForm


    Public Property KeyValue() As String
        Get
            KeyValue = strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            ' Each set replaces myOwner with a new object and fetches its record, so bindings made
            ' against the previous object stop tracking it; Bind_Controls has to run again
            ' afterwards, as cmdSave_Click does after an insert.
            myOwner = New P3Logic.clsowner
            With myOwner
                .owner_id = strKeyValue
                .GetRecord(CoID, thisUser.user_id)
            End With
        End Set
    End Property
    Public Property RecMode() As Integer
        Get
            RecMode = mMode
        End Get
        Set(ByVal value As Integer)
            ' RecMode only stores and returns mMode; nothing in this form's loading or saving
            ' reads it.
            mMode = value
        End Set
    End Property


    Private Sub owner_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The transaction-type combo is limited to codes with tenant_related = 0 by the extra
            ' filter clause. Both combos ask for a none entry, and cmdSave_Click treats an index
            ' below 1 as no owner type chosen.
            Call p3_gui.PopulateCombo(cboRTranType, "trans_code", "description", "trans_type", "", comboBlankEntries.sNoneString, "", " and tenant_related = 0")
            Call p3_gui.PopulateCombo(cboOwnerType, "owner_type_id", "description", "owner_type", "", comboBlankEntries.sNoneString, "", "")
            Call p3_gui.Standard_Form_Load_Formatting(Me, strEntity)
            ' Binding happens here, before the owner_id test below, so the text boxes show the
            ' loaded record whether it is new or existing.
            Bind_Controls()
            ' The ledger and recurring-charge pages are only taken out of the tab control; the
            ' page objects still exist, so the image settings and list loads below still work on
            ' them while they are hidden.
            Me.tabInner.TabPages.Remove(tbpLedger)
            Me.tabInner.TabPages.Remove(tbpRecurringCharges)


            tabInner.Select()
            tabInner.Show()

            ' Selects and shows the first remaining page so the form opens on it rather than on
            ' whichever page was last active in the designer.
            tabInner.TabPages.Item(0).Selected = True
            tabInner.TabPages.Item(0).Select()
            tabInner.TabPages.Item(0).Show()
            tabInner.TabPages.Item(0).Refresh()

            tbpLedger.ImageList = p3_gui.P3ImageList
            tbpLedger.ImageIndex = P3Icons.iconLedger
            tbpNotes.ImageList = p3_gui.P3ImageList
            tbpNotes.ImageIndex = P3Icons.iconNotes
            tbpRecurringCharges.ImageList = p3_gui.P3ImageList
            tbpRecurringCharges.ImageIndex = P3Icons.iconTransaction
            cmdLedgerPrint.ImageList = p3_gui.P3ImageList
            cmdLedgerPrint.ImageIndex = P3Icons.iconPrint

            ' An owner_id that is not empty is treated as an existing record. An empty one
            ' is a new record, whose ledger, notes and recurring charges are not loaded.
            If myOwner.owner_id.Length > 0 Then
                ' The title shows the loaded owner's first and last name, which is only meaningful
                ' once GetRecord has filled an existing record.
                Me.Text = "Owner Details (" & myOwner.first_name & " " & myOwner.last_name & ")"
                Call fillOwnerLedger()
                Call LoadNotes()
                Call LoadRecurringCharges()
                blnHeaderGen = True


                ' An existing owner's type is shown as read-only text, because cmdSave_Click sets
                ' the type only on insert.
                Me.cboOwnerType.Visible = False
                Me.txtOwnerType.Visible = True

                p3_gui.StatusMessage("Viewing " & strEntity & " record with reference [" & strKeyValue & "]", Me)
            Else
                p3_gui.StatusMessage("Please enter the new record.", Me)
                cboOwnerType.Visible = True
                txtOwnerType.Visible = False
                ' The tabs stay hidden for a new record until the first save, when cmdSave_Click
                ' makes them visible.
                tabInner.Visible = False
                Me.ActiveControl = cboOwnerType
            End If
        Catch ex As Exception
            Call p3_gui.UIErrorMessage(Me, ex, "owner_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub fillOwnerLedger()
        With myOwner
            Dim strSQLmain As String
            ' Single quotes in the string arguments are doubled before they are placed in quotes,
            ' and SiteID is added unquoted as a number; for example an owner_id of O'Neil is sent
            ' as 'O''Neil'.
            strSQLmain = "exec p3_ui_get_owner_ledger '" & Replace(.owner_id, "'", "''") & "','" & Replace(CoID, "'", "''") & "'," & SiteID
            ' The key column "trans_id" and entity "trans" match what cmdLedgerDetails_Click_1
            ' passes to View_Entity_Details when opening a ledger row.
            Call p3_gui.LoadListView(lvwLedger, strSQLmain, p3_gui.P3ImageList, P3Icons.iconTransaction, 6, False, "trans_id", "", "trans", False)
        End With
    End Sub
    Public Sub Bind_Controls()
        Try
            Dim ctrl As Control
            ' Existing bindings are cleared first because this method runs again after an insert.
            ' Adding a second binding to the same control property makes DataBindings.Add throw an
            ' ArgumentException.
            For Each ctrl In GroupBox1.Controls
                ctrl.DataBindings.Clear()
            Next
            For Each ctrl In GroupBox2.Controls
                ctrl.DataBindings.Clear()
            Next
            For Each ctrl In GroupBox5.Controls
                ctrl.DataBindings.Clear()
            Next

            ' Each call ties one control to a same-named field of the current myOwner object; the
            ' last argument gives the format, which is "text" for every field except
            ' owner_reserve.
            Call SetFieldBindings(txtOwnerID, myOwner, "owner_id", "owner_id", "text")

            'GroupBox1 'General Section
            Call SetFieldBindings(txtCompany_name, myOwner, "company_name", "company_name", "text")
            Call SetFieldBindings(txtfirst_name, myOwner, "first_name", "first_name", "text")
            Call SetFieldBindings(txtlast_name, myOwner, "last_name", "last_name", "text")
            Call SetFieldBindings(txtmi, myOwner, "mi", "mi", "text")
            Call SetFieldBindings(txtaddress, myOwner, "address", "address", "text")
            Call SetFieldBindings(txtcity, myOwner, "city", "city", "text")
            Call SetFieldBindings(txtstate, myOwner, "state", "state", "text")
            Call SetFieldBindings(txtzip, myOwner, "zip", "zip", "text")
            Call SetFieldBindings(txtphone, myOwner, "phone", "phone", "text")
            Call SetFieldBindings(txtevening_phone, myOwner, "evening_phone", "evening_phone", "text")
            Call SetFieldBindings(txtcell_phone, myOwner, "cell_phone", "cell_phone", "text")
            Call SetFieldBindings(txtfax, myOwner, "fax", "fax", "text")
            Call SetFieldBindings(txtemail, myOwner, "email", "email", "text")
            Call SetFieldBindings(txttax_id, myOwner, "tax_id", "tax_id", "text")
            Call SetFieldBindings(txtssn, myOwner, "ssn", "ssn", "text")
            Call SetFieldBindings(txtDOB, myOwner, "dob", "dob", "text")

            'GroupBox5 'Payee Section
            Call SetFieldBindings(txtpayee_name, myOwner, "payee_name", "payee_name", "text")
            Call SetFieldBindings(txtpayee_address, myOwner, "payee_address", "payee_address", "text")
            Call SetFieldBindings(txtpayee_address2, myOwner, "payee_address2", "payee_address2", "text")
            Call SetFieldBindings(txtPayee_city, myOwner, "payee_city", "payee_city", "text")
            Call SetFieldBindings(txtPayee_state, myOwner, "payee_state", "payee_state", "text")
            Call SetFieldBindings(txtPayee_zip, myOwner, "payee_zip", "payee_zip", "text")
            Call SetFieldBindings(txtCheck_Memo, myOwner, "check_memo", "check_memo", "text")

            'GroupBox2 'Account Settings Section
            Call SetFieldBindings(txtowner_reserve, myOwner, "owner_reserve", "owner_reserve", "long")
            Call SetFieldBindings(txtfiscal_year_begin, myOwner, "fiscal_year_begin", "fiscal_year_begin", "text")

            'System COntrols Section
            Call SetFieldBindings(txtcreationdate, myOwner, "creationdate", "creationdate", "text")
            Call SetFieldBindings(txtenteredby, myOwner, "enteredby", "enteredby", "text")
            Call SetFieldBindings(txtlastupdated, myOwner, "lastupdated", "lastupdated", "text")
            Call SetFieldBindings(txtlastuser_id, myOwner, "lastuser_id", "lastuser_id", "text")

            ' Uses the same new-or-existing split as owner_Load. For an existing record the type
            ' name is looked up from owner_type_id through myBus, so the read-only box stays
            ' correct after an insert rebinds.
            If myOwner.owner_id.Length > 0 Then
                Me.cboOwnerType.Visible = False
                Me.txtOwnerType.Visible = True
                Me.txtOwnerType.Text = myBus.GetOwnerTypeNameByID(myOwner.owner_type_id, SiteID, CoID)
            Else
                Me.cboOwnerType.Visible = True
                Me.txtOwnerType.Visible = False
            End If
        Catch ex As Exception
            Call p3_gui.UIErrorMessage(Me, ex, "owner_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            Call p3_gui.UIErrorMessage(Me, ex, "owner_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Call p3_gui.FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue)
            ' The message is shown whenever FormDetail_DeleteEntity returns without raising an
            ' exception.
            p3_gui.StatusMessage("Record was deleted.", Me)
        Catch ex As Exception
            Call p3_gui.UIErrorMessage(Me, ex, "owner_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Call p3_gui.NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            Call p3_gui.UIErrorMessage(Me, ex, "owner_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            Call p3_gui.ShowEntityList(Me, strEntity)
        Catch ex As Exception
            Call p3_gui.UIErrorMessage(Me, ex, "owner_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Call p3_gui.ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            Call p3_gui.UIErrorMessage(Me, ex, "owner_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' A failed form validation ends the save before anything is written.
            If (p3_gui.ValidateForm(Me) = False) Then Exit Sub
            ' Commits the value still being edited in the focused bound control into myOwner.
            ' Without it, the last field typed may not reach the record before InsertRecord or
            ' UpdateRecord.
            Me.BindingContext(myOwner).EndCurrentEdit()

            'check for inserts first to validate the Owner ID entries...
            If Len(strKeyValue) = 0 Or myOwner.InDatabase = False Then
                'if it's an insert then validate new record entries
                If cboOwnerType.SelectedIndex < 1 Then
                    ' Index 0 is the none entry, so a new owner cannot be inserted without a real
                    ' type.
                    MsgBox("Please select the Owner Type!", MsgBoxStyle.Exclamation, Application.ProductName)
                    cboOwnerType.Focus() : Exit Sub
                End If

                With myOwner
                    ' The combo's key sets both the type id and, through myBus, the type code
                    ' before the insert.
                    .owner_type_id = p3_gui.GetComboKey(cboOwnerType.SelectedItem)
                    .owner_type_code = myBus.GetOwnerTypeCodeByID(p3_gui.GetComboKey(cboOwnerType.SelectedItem), SiteID, CoID)
                    .InsertRecord(CoID, thisUser.user_id)
                    ' After InsertRecord, owner_id holds the new key. Assigning KeyValue reloads a
                    ' fresh object from the database, and Bind_Controls rebinds to it and switches
                    ' the type display to read-only text. A blank key therefore becomes, for
                    ' example, the new owner's id on the same form.
                    Me.KeyValue = .owner_id
                    Call Bind_Controls()
                End With
            ElseIf myOwner.owner_id.Length > 0 Then
                'normal update.....
                myOwner.UpdateRecord(CoID, thisUser.user_id)
            End If
            'refresh the main list of owners 
            Try
                ' Errors while refreshing the opener's list are swallowed, so a successful save is
                ' still reported even if the opener has gone.
                If frmOpner Is Nothing = False AndAlso frmOpner.text <> "" Then
                    frmOpner.LoadMainListView()
                End If
            Catch
            End Try
            Try
                ' The MDI parent is held as Object so that RefreshExplorerNode is called
                ' late-bound; any failure there is also ignored.
                Dim parentForm As Object = Me.MdiParent
                If Me.MdiParent Is Nothing = False Then parentForm.RefreshExplorerNode("owner")
            Catch
            End Try
            ' This undoes the hiding of the tabs that owner_Load applies to new records.
            Me.tabInner.Visible = True
            p3_gui.StatusMessage("Record updated/saved.", Me)
            ' When CloseOnSave is set the form closes right after the status message.
            If CloseOnSave Then Me.Close()


        Catch ex As Exception
            Call p3_gui.UIErrorMessage(Me, ex, "owner_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        MessageBox.Show("Under Construction")


    End Sub

    Private Sub TabControl1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectionChanged


    End Sub

    Public Sub LoadRecurringCharges()

        Dim strSQL As String
        ' Only existing owners are queried; with an empty owner_id the list is left as it was.
        If myOwner.owner_id.Length > 0 Then
            ' The argument order here is CoID, SiteID, owner_id, unlike the ledger call, which
            ' passes owner_id, CoID, SiteID.
            strSQL = "exec p3_ui_get_owner_recurring_charges '" & Replace(CoID, "'", "''") & "'," & SiteID & ",'" & Replace(myOwner.owner_id, "'", "''") & "'"
            Call p3_gui.LoadListView(lvwRecurringCharges, strSQL, p3_gui.P3ImageList, P3Icons.iconTransaction, 0, False, "id", "", "", False)
        End If
    End Sub

    Private Sub cmdNotesAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNotesAdd.Click
        Try
            Cursor = Cursors.WaitCursor
            ' An empty note is rejected before any database work.
            If Len(txtNotes.Text) < 1 Then
                MsgBox("The notes was not specified!", MsgBoxStyle.Critical)
                txtNotes.Focus() : Exit Sub
            End If
            Dim myNotes As New P3Logic.clsnotes
            With myNotes
                ' The note is tied to strKeyValue through the KeyValue getter, so it belongs to
                ' the owner this form last loaded.
                .owner_id = Me.KeyValue
                .notes = txtNotes.Text
                .InsertRecord(CoID, SiteID, thisUser.user_id)
            End With
            ' The list is reloaded before the box is cleared; if InsertRecord throws, both lines
            ' are skipped and the typed text is kept.
            Call LoadNotes()
            txtNotes.Text = ""

        Catch ex As Exception
            Call p3_gui.UIErrorMessage(Me, ex, "cmdNotesAdd_Click", "")
        Finally
            ' This resets the form's own Cursor property, which the handler set to WaitCursor at
            ' the start.
            Cursor = Cursors.Default
        End Try
    End Sub

    Public Sub LoadNotes()
        Dim strSQL As String
        ' Follows the same rule as LoadRecurringCharges: nothing is queried for a new record.
        If myOwner.owner_id.Length > 0 Then
            strSQL = "exec p3_ui_get_owner_notes '" & Replace(CoID, "'", "''") & "'," & SiteID & ",'" & Replace(myOwner.owner_id, "'", "''") & "'"
            Call p3_gui.LoadListView(lvwNotes, strSQL, p3_gui.P3ImageList, P3Icons.iconNotes, 0, False, "id", "", "", False)
        End If
    End Sub

    Private Sub cmdNotesRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNotesRemove.Click
        Try
            Dim myDBLogic As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            ' Only the first selected note is removed, identified by the value held in its Tag.
            If lvwNotes.SelectedItems.Count < 1 Then
                MsgBox("Please select the note to remove!", MsgBoxStyle.Information, Application.ProductName)
                Exit Sub
            End If
            ' The delete is limited to this owner, site and company, so a note belonging to
            ' someone else cannot be removed from here.
            strSQL = "DELETE FROM notes where notes_id ='" & Replace(CStr(Me.lvwNotes.SelectedItems(0).Tag), "'", "''") & "' and owner_id = '" & Replace(Me.KeyValue, "'", "''") & "' "
            strSQL = strSQL & " and site_id = " & SiteID & " and co_id ='" & Replace(CoID, "'", "''") & "'"

            ' The list is reloaded only after ExecuteSQL returns, so a failed delete leaves the
            ' list as it was.
            myDBLogic.ExecuteSQL(strSQL)
            Call LoadNotes()
        Catch ex As Exception
            Call p3_gui.UIErrorMessage(Me, ex, "cmdNotesRemove_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwNotes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNotes.DoubleClick
        ' A double-click opens the note through the same path as the Details button.
        cmdNotesDetails.PerformClick()
    End Sub

    Private Sub cmdReccChargeRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReccChargeRemove.Click
        Try
            Dim myDBLogic As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            ' As with notes, only the first selected row is removed, using its Tag as
            ' recurring_charge_id.
            If lvwRecurringCharges.SelectedItems.Count < 1 Then
                MsgBox("Please select the recurring charge to remove!", MsgBoxStyle.Information, Application.ProductName)
                Exit Sub
            End If
            ' Same rule as removing a note: the row must belong to this owner, site and company.
            strSQL = "DELETE FROM recurring_charge where recurring_charge_id ='" & Replace(CStr(Me.lvwRecurringCharges.SelectedItems(0).Tag), "'", "''") & "' and owner_id = '" & Replace(Me.KeyValue, "'", "''") & "' "
            strSQL = strSQL & " and site_id = " & SiteID & " and co_id ='" & Replace(CoID, "'", "''") & "'"

            myDBLogic.ExecuteSQL(strSQL)
            ' Reloads the list so the removed row disappears.
            Call LoadRecurringCharges()

        Catch ex As Exception
            Call p3_gui.UIErrorMessage(Me, ex, "cmdReccChargeRemove_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdLedgerDetails_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLedgerDetails.Click
        ' Opens the selected ledger row as a "trans" entity keyed by trans_id, under this form's
        ' MDI parent.
        Call p3_gui.View_Entity_Details(Me.lvwLedger, Me, "trans_id", "trans", MdiParent, "")
    End Sub


    Private Sub lvwTenantLedger_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLedger.DoubleClick
        cmdLedgerDetails.PerformClick()
    End Sub


    Private Sub cmdNotesDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNotesDetails.Click
        Try
            ' Without a selection there is no Tag to pass as the key, so the user is told to pick
            ' one first.
            If Me.lvwNotes.SelectedItems.Count < 1 Then
                MsgBox("Please select the note to view!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, Application.ProductName)
                Exit Sub
            End If
            Dim f As New notes
            f.MdiParent = Me.MdiParent
            ' The notes form is opened with the note's Tag as its key. Show is not modal, and
            ' nothing here reloads lvwNotes after that form is used.
            f.KeyValue = Me.lvwNotes.SelectedItems(0).Tag
            f.Show()
        Catch ex As Exception
            Call p3_gui.UIErrorMessage(Me, ex, "cmdNotesDetails_Click", "")
            Exit Sub
        End Try

    End Sub
End Class
