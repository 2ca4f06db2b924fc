' Windows Forms screen that shows, creates and updates one job (work order) record held in a
' clsjob instance, together with its activity log. Setting KeyValue loads the record. On Load the
' lookup combos are filled from stored procedures, Bind_Controls pushes the record's keys into the
' combos and binds the text boxes, and the form opens either on the stored record with its
' activity list or as a blank entry preset from the public tenant, property, technician and vendor
' fields. cmdSave_Click copies the combo keys back into the record, inserts or updates it, writes
' a job_activity row on creation or on a status change, and reloads. Each activation reloads the
' record and cost and repopulates the combos while keeping their selections, and the shared
' iLoading flag mutes selection handlers while lists are being filled.
Imports P3Logic


Public Class job

    ''' <summary>
    ''' The record the form edits. The KeyValue setter replaces it, so anything holding the old
    ''' reference keeps the old instance.
    ''' </summary>
    Public myjob As New clsjob
    Private strKeyValue As String
    ''' <summary>
    ''' Passed with strKeyValue to FormDetail_DeleteEntity to name the key column of the row being
    ''' deleted.
    ''' </summary>
    Public strKeyName As String = "job_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name handed to the shared helpers for formatting, new, list, search and delete
    ''' screens.
    ''' </summary>
    Public strEntity As String = "job"
    ''' <summary>
    ''' Optional presets a caller sets before the form loads. They only preselect combos on a new
    ''' entry, and a non-empty property_id also makes the form close after a successful save.
    ''' </summary>
    Public tenant_id As String = ""
    Public property_id As String = ""
    Public vendor_id As String = ""
    Public technician_id As String = ""

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Setting the key discards the current myjob and loads a fresh one from the database. An empty
    ''' key leaves the form in new-entry mode, and cmdSave_Click relies on that to choose between
    ''' insert and update.
    ''' </summary>
    Public Property KeyValue() As String
        Get
            KeyValue = strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            myjob = New clsjob()

            myjob.job_id = strKeyValue
            ' GetRecord runs against the fresh instance, so fields left over from a previous
            ' record cannot carry over.
            myjob.GetRecord(CoID, SiteID, thisUser.user_id)
        End Set
    End Property

    Private Sub job_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '-----------------------
        'Purpose: setup job load
        'Tables:  job.
        '-----------------------
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' While iLoading is set, the technician and vendor handlers and job_Activated return
            ' at once, so filling and presetting the lists cannot open an add screen.
            iLoading = True

            Standard_Form_Load_Formatting(Me, strEntity)

            SetButtonIcon(cmdNew, P3Icons.iconAmenity)
            SetButtonIcon(cmdPrint, P3Icons.iconPrint)
            SetButtonIcon(cmdSave, P3Icons.iconSave)

            ' Only job types whose non_maint flag is 0 are offered.
            PopulateCombo(cboTaskType, "job_type_id", "description", "job_type", "", comboBlankEntries.sNoneString, "", " and job_type.non_maint = 0 ")
            PopulateCombo(cboPriority, "priority_type_id", "description", "priority_type", "", comboBlankEntries.sNoneString, "", "")
            PopulateCombo(cboStatus, "job_status_code", "description", "job_status", "", comboBlankEntries.sNoneString, "", "")


            ' CoID is wrapped in quotes with each apostrophe doubled, as a T-SQL literal needs,
            ' and SiteID is appended as is. The other procedure calls in this form are built the
            ' same way.
            Dim strsqltenent As String = "exec p3_ui_get_tenant_with_lease '" & Replace(CoID, "'", "''") & "'," & SiteID
            PopulateCombo(cboTenant, "tenant_id", "t_name", "tenant", strsqltenent, comboBlankEntries.sNoneString, "", "")
            Dim strsqlProperty As String = "exec p3_ui_get_properties_all '" & Replace(CoID, "'", "''") & "'," & SiteID
            PopulateCombo(cboproperty, "property_id", "property_code", "property", strsqlProperty, comboBlankEntries.sNoneString, "", "")
            Dim strsqlTechnician As String = "exec p3_ui_get_technician_all '" & Replace(CoID, "'", "''") & "'," & SiteID
            ' Technician and vendor lists get both an "< Add New >" and a "< none >" row, and
            ' job_Activated's restore threshold depends on that.
            PopulateCombo(cboTechnician, "technician_id", "t_name", "technician", strsqlTechnician, comboBlankEntries.sAddNewAndNoneStrings, "", "")
            Dim strsqlVendor As String = "exec p3_ui_get_vendor_all '" & Replace(CoID, "'", "''") & "'," & SiteID
            PopulateCombo(cboVendor, "vendor_id", "t_name", "vendor", strsqlVendor, comboBlankEntries.sAddNewAndNoneStrings, "", "")


            TabPage1.ImageList = P3ImageList
            TabPage1.ImageIndex = P3Icons.iconWorkOrder

            cmdAddActivity.ImageList = P3ImageList32
            cmdAddActivity.ImageIndex = 12

            '-- Bind the controls to the business class.
            Bind_Controls()

            ' A job_id that is not empty is shown as an existing record with its activity.
            ' Otherwise the form is set up for a new entry.
            If Len(myjob.job_id) > 0 Then
                StatusMessage("Viewing job record with reference [" & strKeyValue & "]", Me)

                ' Activity is loaded only here, because a new entry has no job_id to query by.
                Me.LoadActivity()
                grpInitial.Enabled = True
                grpTaskInfo.Enabled = True
                cmdAddActivity.Enabled = True

            Else


                cmdAddActivity.Enabled = False
                ' Index 1 is the first real entry after the "< none >" row at index 0, which
                ' cmdSave_Click would reject.
                Me.cboPriority.SelectedIndex = 1

                Me.ActiveControl = cboTaskType

                StatusMessage("Please enter the new record.", Me)
                grpInitial.Enabled = True
                grpTaskInfo.Enabled = True

                ' Bind_Controls has already run, and it only shows these controls for a record
                ' already in the database.
                lvwNotes.Visible = False
                cmdDetals.Visible = False

                ' Presets are applied after Bind_Controls, so they override the blank values it
                ' pushed from the new clsjob.
                If tenant_id.Length > 0 Then
                    SetComboItem(cboTenant, tenant_id)
                End If

                If property_id.Length > 0 Then
                        SetComboItem(cboproperty, property_id)
                    End If

                    If technician_id.Length > 0 Then
                        SetComboItem(cboTechnician, technician_id)
                    End If

                    If vendor_id.Length > 0 Then
                        SetComboItem(cboVendor, vendor_id)
                    End If

                    cboStatus.SelectedIndex = 1
                    cboPriority.SelectedIndex = 1

            End If

        Catch ex As Exception
            ' Whatever failed, the Finally block still restores the cursor and clears iLoading.
            UIErrorMessage(Me, ex, "job_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
            iLoading = False
        End Try
    End Sub
    ''' <summary>
    ''' Rebinds the form to whatever myjob currently holds. It runs on Load and again after an
    ''' insert, once the KeyValue setter has swapped in the stored record.
    ''' </summary>
    Public Sub Bind_Controls()
        '--------------------------------
        'Purpose:  This data binds the form controls.

        'Data Entities:  job.
        '---------------------------------------------

        Try
            Dim c As Control
            ' Existing bindings are cleared first, so each call starts with no bindings before
            ' SetFieldBindings adds them again to the current myjob.
            For Each c In grpTaskInfo.Controls
                c.DataBindings.Clear()
            Next
            For Each c In grpInitial.Controls
                c.DataBindings.Clear()
            Next
            For Each c In grpComment.Controls
                c.DataBindings.Clear()
            Next
            ' Combos are set by key rather than bound. cmdSave_Click therefore has to copy each
            ' selection back into myjob by hand.
            SetComboItem(cboTaskType, myjob.job_type_id)
            If myjob.tenant_id.Length > 0 Then
                SetComboItem(cboTenant, myjob.tenant_id)
            End If
            If myjob.property_id.Length > 0 Then
                SetComboItem(cboproperty, myjob.property_id)
            End If
            If myjob.technician_id.Length > 0 Then
                SetComboItem(cboTechnician, myjob.technician_id)
            End If
            If myjob.vendor_id.Length > 0 Then
                SetComboItem(cboVendor, myjob.vendor_id)
            End If

            SetComboItem(cboPriority, myjob.priority_id)
            SetComboItem(cboStatus, myjob.job_status_code)

            If myjob.appliance_id.Length > 0 Then
                SetComboItem(cboAppliance, myjob.appliance_id)
            End If


            '-- Set the binding for the user controls.
            SetFieldBindings(Me.txtdescription, Me.myjob, "description", "description", "text")
            SetFieldBindings(Me.txttarget_date, Me.myjob, "target_date", "target_date", "text")
            SetFieldBindings(Me.txtDate_Resolved, Me.myjob, "date_resolved", "date_resolved", "text")
            SetFieldBindings(Me.txtcreationdate, Me.myjob, "creationdate", "creationdate", "text")
            SetFieldBindings(Me.txtenteredby, Me.myjob, "enteredby", "enteredby", "text")
            SetFieldBindings(Me.txtlastupdated, Me.myjob, "lastupdated", "lastupdated", "text")
            SetFieldBindings(Me.txtlastuser_id, Me.myjob, "lastuser_id", "lastuser_id", "text")
            ' Only a stored record shows its notes, details button, add-activity button and total
            ' cost.
            If myjob.InDatabase = True Then
                lvwNotes.Visible = True
                cmdDetals.Visible = True
                Me.cmdAddActivity.Enabled = True

                ' The cost comes from myBus by job_id and is formatted in the current culture's
                ' currency format.
                Me.txtTotalCost.Text = "Total Cost: " & Format(myBus.GetTotalWorkOrderCost(myjob.job_id, SiteID, CoID), "currency")
            Else
                ' A new record takes its default due date from the configuration. For example,
                ' workorder_due_days of 7 gives a target date seven days after today, written both
                ' to the text box and to myjob.
                thisConfig.GetRecord(CoID, thisUser.user_id)
                Me.txttarget_date.Text = Now.AddDays(thisConfig.workorder_due_days).ToShortDateString
                myjob.target_date = Now.AddDays(thisConfig.workorder_due_days).ToShortDateString
                grpInitial.Enabled = True
                grpTaskInfo.Enabled = True
                cmdSave.Enabled = True

            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_Bind_Controls_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_cmdClose_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            ' The delete uses the key the form was opened with, not myjob.job_id.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) = True Then
                StatusMessage("Successfully deleted job record with reference [" & strKeyValue & "]", Me)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_cmdDelete_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ' Initialise form
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ShowEntityList(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_cmdAll_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_cmdSearch_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Order matters here: validate, push bound text into myjob, check the combos, copy the keys,
    ''' store the record, log activity, then reload and refresh the other windows.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try


            If ValidateForm(Me) = False Then Exit Sub

            ' Commits pending edits in the bound text boxes into myjob, so the description and
            ' dates checked and saved below are current.
            BindingContext(myjob).EndCurrentEdit()


            '------------------Main Form----------------------
            If cboTaskType.SelectedIndex < 1 Then
                MsgBox("Invalid Job/Task Type selected!", 0 + 16, System.Windows.Forms.Application.ProductName)
                cboTaskType.Focus()
                Exit Sub
            End If
            If cboPriority.SelectedIndex < 1 Then
                MsgBox("Invalid Priority selected!", 0 + 16, System.Windows.Forms.Application.ProductName)
                cboPriority.Focus()
                Exit Sub
            End If
            If cboStatus.SelectedIndex < 1 Then
                MsgBox("Invalid Status selected!", 0 + 16, System.Windows.Forms.Application.ProductName)
                cboStatus.Focus()
                Exit Sub
            End If

            ' Whitespace alone counts as empty.
            If Me.txtdescription.Text.Trim.Length < 1 Then
                MsgBox("Work Order Comment or Description is required for new work orders!", 0 + 16, System.Windows.Forms.Application.ProductName)
                Me.txtdescription.Focus()
                Exit Sub
            End If
            '-------------------------------------------------
            myjob.job_type_id = GetComboKey(cboTaskType.SelectedItem)
            ' The job type code is looked up from the chosen id, so the record stores both values.
            myjob.job_type_code = myBus.GetJobTypeCodeByID(myjob.job_type_id, SiteID, CoID)

            myjob.tenant_id = GetComboKey(cboTenant.SelectedItem)
            myjob.property_id = GetComboKey(cboproperty.SelectedItem)
            myjob.technician_id = GetComboKey(cboTechnician.SelectedItem)
            myjob.vendor_id = GetComboKey(cboVendor.SelectedItem)
            myjob.priority_id = GetComboKey(cboPriority.SelectedItem)

            ' The save that marks the job complete stamps date_resolved with today's date; any
            ' other status clears it.
            If GetComboKey(cboStatus.SelectedItem) <> P3JobStatus.jobComplete Then
                myjob.date_resolved = ""
            ElseIf myjob.date_resolved = "" Then
                myjob.date_resolved = Now.ToShortDateString
            End If

            ' The status is captured before it is overwritten, so an update can tell whether it
            ' changed.
            Dim strStatusPrevious As Object = myjob.job_status_code
            myjob.job_status_code = GetComboKey(cboStatus.SelectedItem)
            myjob.job_status_id = myBus.GetJobStatusIDByCode(myjob.job_status_code, SiteID, CoID)

            myjob.appliance_id = GetComboKey(cboAppliance.SelectedItem)
            ' A form opened without a key holds a record not yet stored, so it is inserted; a
            ' form opened on a record, whatever the length of its id, updates it.
            If Len(strKeyValue) = 0 Then
                'new
                myjob.InsertRecord(CoID, SiteID, thisUser.user_id)
                ' Assigning KeyValue reloads myjob from the database. The activity row below
                ' therefore reads the stored record, and any later save on this form takes the
                ' update branch.
                KeyValue = myjob.job_id
                ' Each new job gets a first activity row carrying the job's technician and vendor.
                Dim myAction As New clsjob_activity
                myAction.job_id = myjob.job_id
                myAction.technician_id = Me.myjob.technician_id
                myAction.vendor_id = Me.myjob.vendor_id
                myAction.comment = "Work-order Created."
                myAction.InsertRecord(CoID, SiteID, thisUser.user_id)
                myAction = Nothing
                ' Rebinding is needed because the KeyValue setter replaced the object the text
                ' boxes were bound to.
                Bind_Controls()

            Else

                If cboStatus.SelectedIndex < 1 Then
                    MsgBox("Invalid Work Order status selected!", 0 + 16, System.Windows.Forms.Application.ProductName)
                    cboStatus.Focus()
                    Exit Sub
                End If

                myjob.job_status_code = GetComboKey(cboStatus.SelectedItem)
                myjob.job_status_id = myBus.GetJobStatusIDByCode(myjob.job_status_code, SiteID, CoID)

                myjob.UpdateRecord(CoID, SiteID, thisUser.user_id)

                ' A status change is logged only on update. A save with an unchanged status adds
                ' no activity row.
                If strStatusPrevious <> myjob.job_status_code Then
                    Dim myAction As New clsjob_activity
                    myAction.job_id = myjob.job_id
                    myAction.technician_id = Me.myjob.technician_id
                    myAction.vendor_id = Me.myjob.vendor_id
                    ' The log text holds at most the first 15 characters of the status item's
                    ' text, trimmed. A 20-character item is cut to its first 15.
                    myAction.comment = "Status Changed to: " & Trim(Mid(cboStatus.SelectedItem, 1, 15))
                    myAction.InsertRecord(CoID, SiteID, thisUser.user_id)
                    myAction = Nothing
                End If

            End If


            Me.LoadActivity()

            ' The record is re-read after the save, so the form shows values the database may have
            ' set, such as the last updated stamp.
            BindingContext(myjob).EndCurrentEdit()

            myjob.GetRecord(CoID, SiteID, thisUser.user_id)
            BindingContext(myjob).ResumeBinding()

            Try
                ' Refreshing the opener's list is best effort. Its errors are caught here, so the
                ' save still reports success.
                If frmOpner IsNot Nothing Then
                    If frmOpner.text <> "" Then
                        frmOpner.LoadMainListView()
                    End If
                End If
            Catch ex As Exception

            End Try

            ' A form opened with a preset property closes after any successful save.
            If property_id.Trim().Length > 0 Then
                Me.Close()
            End If

            ' A job saved as cancelled or complete closes the form.
            If myjob.job_status_code = P3JobStatus.jobCancelled Or myjob.job_status_code = P3JobStatus.jobComplete Then
                Me.Close()
            End If
            ' MdiParent is held as Object so RefreshExplorerNode is resolved at run time.
            Dim objParent As Object = MdiParent
            If Not MdiParent Is Nothing Then
                objParent.RefreshExplorerNode("job")
            End If
            StatusMessage("Record updated/saved.", Me)
        Catch ex As Exception
                UIErrorMessage(Me, ex, "job_cmdSave_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Key presses on the form and on each edit control below are routed to shared handlers, with
    ''' the form passed in.
    ''' </summary>
    Private Sub job_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
txtdescription.KeyPress, _
cboTaskType.KeyPress, _
cboproperty.KeyPress, _
cboAppliance.KeyPress, _
cboTenant.KeyPress, _
cboPriority.KeyPress, _
cboTechnician.KeyPress, _
cboVendor.KeyPress, _
 txttarget_date.KeyPress

        Control_KeyPress_Handler(Me, sender, e)
    End Sub
    'Autogenerated event handlers.
    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
txtdescription.Enter, _
cboTaskType.Enter, _
cboproperty.Enter, _
cboAppliance.Enter, _
cboTenant.Enter, _
cboPriority.Enter, _
cboTechnician.Enter, _
cboVendor.Enter, _
 txttarget_date.Enter

        ' Enter, Leave, Validated, Invalidated, focus and text changes of the same nine controls
        ' are all forwarded to shared handlers in the same way.
        Control_Enter_Handler(Me, sender, e)

    End Sub

    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
txtdescription.Leave, _
cboTaskType.Leave, _
cboproperty.Leave, _
cboAppliance.Leave, _
cboTenant.Leave, _
cboPriority.Leave, _
cboTechnician.Leave, _
cboVendor.Leave, _
     txttarget_date.Leave

        Control_Leave_Handler(Me, sender, e)

    End Sub
    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtdescription.Validated, _
    cboTaskType.Validated, _
    cboproperty.Validated, _
    cboAppliance.Validated, _
    cboTenant.Validated, _
    cboPriority.Validated, _
    cboTechnician.Validated, _
    cboVendor.Validated, _
         txttarget_date.Validated


        Control_Validated_Handler(Me, sender, e)

    End Sub

    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles _
txtdescription.Invalidated, _
cboTaskType.Invalidated, _
cboproperty.Invalidated, _
cboAppliance.Invalidated, _
cboTenant.Invalidated, _
cboPriority.Invalidated, _
cboTechnician.Invalidated, _
cboVendor.Invalidated, _
     txttarget_date.Invalidated

        Control_Invalidated_Handler(Me, sender, e)

    End Sub

    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
txtdescription.GotFocus, _
cboTaskType.GotFocus, _
cboproperty.GotFocus, _
cboAppliance.GotFocus, _
cboTenant.GotFocus, _
cboPriority.GotFocus, _
cboTechnician.GotFocus, _
cboVendor.GotFocus, _
 txttarget_date.GotFocus

        Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
txtdescription.LostFocus, _
cboTaskType.LostFocus, _
cboproperty.LostFocus, _
cboAppliance.LostFocus, _
cboTenant.LostFocus, _
cboPriority.LostFocus, _
cboTechnician.LostFocus, _
cboVendor.LostFocus, _
 txttarget_date.LostFocus

        Control_LostFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
 txtdescription.TextChanged, _
cboTaskType.TextChanged, _
cboproperty.TextChanged, _
cboAppliance.TextChanged, _
cboTenant.TextChanged, _
cboPriority.TextChanged, _
cboTechnician.TextChanged, _
cboVendor.TextChanged, _
 txttarget_date.TextChanged


        Control_TextChanged_Handler(Me, sender, e)

    End Sub

    ''' <summary>
    ''' Rebuilds the appliance list for the chosen property. Selecting "&lt; none &gt;" queries with
    ''' that row's key.
    ''' </summary>
    Private Sub cboproperty_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboproperty.SelectedIndexChanged
        '-----------------------------------------
        'Purpose: sets appliance list for selected property.
        '-----------------------------------------
        Dim strsql As String

        Try

            cboAppliance.Items.Clear()
            ' Both CoID and the property key have their apostrophes doubled inside quotes.
            strsql = "exec p3_ui_get_appliances_by_property_id '" & Replace(CoID, "'", "''") & "'," & SiteID & ",'" & Replace(GetComboKey(cboproperty.SelectedItem), "'", "''") & "'"
            PopulateCombo(cboAppliance, "appliance_id", "t_name", "appliance", strsql, comboBlankEntries.sNoneString, "", "")
            ' More than one item means at least one appliance besides the "< none >" row.
            If cboAppliance.Items.Count > 1 Then
                cboAppliance.Enabled = True

            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cboproperty_SelectedIndexChanged", "")
        End Try


    End Sub
    ''' <summary>
    ''' Called on Load, after each save and on every activation, so the list always reflects the
    ''' database.
    ''' </summary>
    Public Sub LoadActivity()
        'purpose:  show work order activity
        'tables job_activity
        Dim strsql As String

        Try

            ' Columns are cleared as well as items, because LoadListView adds both again.
            Me.lvwNotes.Items.Clear()
            Me.lvwNotes.Columns.Clear()

            ' A failing query ends in the empty Catch below and shows no message.
            strsql = "exec p3_ui_get_job_activity '" & Replace(CoID, "'", "''") & "'," & SiteID & ",'" & Replace(myjob.job_id, "'", "''") & "'"
            LoadListView(Me.lvwNotes, strsql, P3ImageList, P3Icons.iconNotes, 0, True, "job_activity_id", "", "", False)

        Catch ex As Exception

        End Try

    End Sub
    Private Sub cmdDetals_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDetals.Click
        ' Opens the job_activity entry selected in lvwNotes.
        View_Entity_Details(Me.lvwNotes, Me, "job_activity_id", "job_activity", MdiParent, "")
    End Sub

    ''' <summary>
    ''' PerformClick raises Click only when the button can be selected, so while cmdDetals is hidden
    ''' a double-click does nothing.
    ''' </summary>
    Private Sub lvwNotes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNotes.DoubleClick
        'view the notes

        Me.cmdDetals.PerformClick()

    End Sub

    Private Sub cboTechnician_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTechnician.SelectedIndexChanged
        Try
            If iLoading = True Then Exit Sub
            ' Choosing "< Add New >" opens a technician entry screen. When this form is activated
            ' again, job_Activated repopulates the list so the new technician appears.
            If cboTechnician.SelectedItem = "< Add New >" Then
                NewEntityScreen(Me, "technician", True)
            End If
        Catch ex As Exception

        End Try
    End Sub


    Private Sub cboVendor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboVendor.SelectedIndexChanged
        Try
            If iLoading = True Then Exit Sub
            ' Same as the technician list, for vendors.
            If cboVendor.SelectedItem = "< Add New >" Then
                NewEntityScreen(Me, "vendor", True)
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub cmdPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            ' Prints from myjob as last loaded or saved, not from unsaved edits on the form.
            PrintWorkOrderTicket(MdiParent, myjob)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_cmdPrint_Click", "")
        End Try
    End Sub

    Private Sub cmdAddActivity_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddActivity.Click
        Try
            Dim frmNewJA As New frmNewJobActivity
            frmNewJA.MdiParent = Me.MdiParent
            ' The activity form gets the same clsjob reference. This form picks up the new
            ' activity and cost when it is next activated.
            frmNewJA.myJob = Me.myjob
            frmNewJA.Show()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdAddActivity_Click_1", "")
        End Try

    End Sub
    ''' <summary>
    ''' Lookups for cost, job type code, status id and a tenant's property, all scoped by SiteID and
    ''' CoID.
    ''' </summary>
    Public myBus As New clsBusinessLogic
    ''' <summary>
    ''' True during Load and Activated. It makes the technician and vendor handlers ignore selection
    ''' changes and stops Activated from running again while it is already running.
    ''' </summary>
    Dim iLoading As Boolean = False
    ''' <summary>
    ''' Runs each time the form gains focus, so changes made in other windows show here.
    ''' </summary>
    Private Sub job_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        Try
            ' Activated returns at once if Load or an earlier activation is still running.
            If iLoading = True Then Exit Sub
            iLoading = True

            Try
                If myjob.job_id.Length > 0 Then
                    ' A stored job is re-read without the user id. If that fails, the form reports
                    ' the error and closes.
                    myjob.GetRecord(CoID, SiteID, "")
                End If
            Catch ex As Exception
                UIErrorMessage(Me, ex, "job_Activated", "")
                Me.Close()
                Exit Sub
            End Try
            Try
                ' A failed cost lookup leaves the previous text in place.
                Me.txtTotalCost.Text = "Total Cost: " & Format(myBus.GetTotalWorkOrderCost(myjob.job_id, SiteID, CoID), "currency")
            Catch ex As Exception

            End Try

            ' Each list is repopulated so newly added entries appear, and the old selection is
            ' then restored by its key, as an added entry can move it. Index 0 (< none >) of the
            ' tenant and property lists is not restored, nor indexes 0 and 1 (< Add New >,
            ' < none >) of the technician and vendor lists.
            Dim iIndex As Long = 0
            Dim sKey As String
            Dim strsql As String

            iIndex = Me.cboTenant.SelectedIndex
            ' For example, a tenant at index 3 has its key saved and reselected after the list is
            ' refilled. Index 0 saves "", so nothing is restored.
            sKey = If(iIndex > 0, GetComboKey(cboTenant.SelectedItem), "")
            strsql = "exec p3_ui_get_tenant_with_lease '" & Replace(CoID, "'", "''") & "'," & SiteID
            PopulateCombo(cboTenant, "tenant_id", "t_name", "tenant", strsql, comboBlankEntries.sNoneString, "", "")
            Try
                If Len(sKey) > 0 Then SetComboItem(cboTenant, sKey)
            Catch ex As Exception

            End Try


            iIndex = Me.cboproperty.SelectedIndex
            sKey = If(iIndex > 0, GetComboKey(cboproperty.SelectedItem), "")
            strsql = "exec p3_ui_get_properties_all '" & Replace(CoID, "'", "''") & "'," & SiteID
            PopulateCombo(cboproperty, "property_id", "property_code", "property", strsql, comboBlankEntries.sNoneString, "", "")
            Try
                If Len(sKey) > 0 Then SetComboItem(cboproperty, sKey)
            Catch ex As Exception

            End Try

            iIndex = Me.cboTechnician.SelectedIndex
            ' The threshold is 1 here, because the first two rows of these lists are not records.
            sKey = If(iIndex > 1, GetComboKey(cboTechnician.SelectedItem), "")
            strsql = "exec p3_ui_get_technician_all '" & Replace(CoID, "'", "''") & "'," & SiteID
            PopulateCombo(cboTechnician, "technician_id", "t_name", "technician", strsql, comboBlankEntries.sAddNewAndNoneStrings, "", "")
            Try
                If Len(sKey) > 0 Then SetComboItem(cboTechnician, sKey)
            Catch ex As Exception

            End Try
            iIndex = Me.cboVendor.SelectedIndex
            sKey = If(iIndex > 1, GetComboKey(cboVendor.SelectedItem), "")
            strsql = "exec p3_ui_get_vendor_all '" & Replace(CoID, "'", "''") & "'," & SiteID
            PopulateCombo(cboVendor, "vendor_id", "t_name", "vendor", strsql, comboBlankEntries.sAddNewAndNoneStrings, "", "")
            Try
                If Len(sKey) > 0 Then SetComboItem(cboVendor, sKey)
            Catch ex As Exception

            End Try

            ' Reloads the activity log, so rows added from frmNewJobActivity appear.
            Me.LoadActivity()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_Activated", "")
        Finally
            iLoading = False
        End Try
    End Sub

    ''' <summary>
    ''' This handler does not check iLoading, so it also runs when Load or Activated restores a
    ''' tenant.
    ''' </summary>
    Private Sub cboTenant_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTenant.SelectedIndexChanged

        Try
            If Me.cboTenant.SelectedIndex > 0 Then
                ' A tenant fixes the property to the one myBus returns for that tenant, and the
                ' property combo is locked so the two cannot disagree.
                SetComboItem(Me.cboproperty, myBus.GetPropertyIDByTenantID(GetComboKey(cboTenant.SelectedItem), SiteID, CoID))
                cboproperty.Enabled = False
            Else
                ' "< none >" or no tenant unlocks the property combo, but its current selection
                ' stays as it is.
                cboproperty.Enabled = True
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
