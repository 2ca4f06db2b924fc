' Drives a detail form for one appliance record, bound to a P3Logic.clsappliance object held in
' myappliance. Setting KeyValue before the form loads fetches an existing record. Load then fills
' the three lookup combos, formats the controls and binds the text boxes to that object. Save
' checks the combos, copies their keys into the object, then inserts or updates it and re-reads
' it, closing the form when a caller supplied property_id. The per-control event handlers all pass
' through to shared handlers, so behaviour common to detail forms lives outside this class.
Imports Crownwood.Magic.Menus
Imports Crownwood.Magic.common
Imports MagicLibrary
Imports Crownwood.Magic.Collections
Imports System.Data.SqlClient
Imports P3Logic.clsappliance
Partial Public Class appliance
    Inherits clsP3DetailForm


#Region "Entity Form Code"

    ''' <summary>
    ''' The business object every text box is bound to. It is replaced, not edited, whenever
    ''' KeyValue is set, so bindings must be rebuilt afterwards (see Bind_Controls).
    ''' </summary>
    Public myappliance As New P3Logic.clsappliance
    ''' <summary>
    ''' Set only through the KeyValue setter. It is used for status messages and as the key for
    ''' delete, so on a form never given a key and not yet saved it is Nothing.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' Passed to FormDetail_DeleteEntity with strKeyValue to identify which row to delete.
    ''' </summary>
    Public strKeyName As String = "appliance_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name handed to the shared helpers for formatting, delete, new, list and search, so it
    ''' must match what those helpers expect for appliances.
    ''' </summary>
    Public strEntity As String = "appliance"
    ''' <summary>
    ''' Optional, set by a calling screen before the form is shown. When not Nothing, it preselects
    ''' the property on a new record, and a successful save closes the form.
    ''' </summary>
    Public property_id As String
    Public myBus As New P3Logic.clsBusinessLogic

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Set this before the form loads to open an existing record, because Load decides between view
    ''' and create from myappliance.appliance_id.
    ''' </summary>
    Public Property KeyValue() As String
        Get
            KeyValue = strKeyValue
        End Get

        Set(ByVal Value As String)
            strKeyValue = Value
            ' A fresh object is created on every set, so fields from any earlier record cannot
            ' leak into the new one, but existing bindings still point at the old instance.
            myappliance = New P3Logic.clsappliance
            myappliance.appliance_id = strKeyValue
            ' CoID, SiteID and thisUser come from the surrounding context and scope the fetch to
            ' the current company, site and user.
            myappliance.GetRecord(CoID, SiteID, thisUser.user_id)

        End Set
    End Property

#End Region


    ''' <summary>
    ''' Order matters here. The combos are filled before Bind_Controls so that its SetComboItem
    ''' calls can find the stored keys among the items. Formatting runs before binding.
    ''' </summary>
    Private Sub appliance_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strSQL As String
        Try
            Cursor.Current = Cursors.WaitCursor

            '****************************************************************
            'Populate combos
            '****************************************************************
            strSQL = "exec p3_ui_get_properties_all '" & Replace(CoID, "'", "''") & "'," & SiteID
            ' The property list comes from a stored procedure call built as text. CoID has single
            ' quotes doubled so it sits inside a quoted literal, while SiteID is appended without
            ' quotes. Only a "none" entry is added as the blank choice.
            PopulateCombo(cboProperty, "property_id", "property_code", "property", strSQL, comboBlankEntries.sNoneString, "", "")
            ' Brand and appliance type pass no SQL text and ask for both "add new" and "none"
            ' entries. This is why save rejects index 0 in these two combos.
            PopulateCombo(cboBrand, "brand_id", "manufacturer", "brand", "", comboBlankEntries.sAddNewAndNoneStrings, "", "")
            PopulateCombo(cboApplianceType, "appliance_type_id", "description", "appliance_type", "", comboBlankEntries.sAddNewAndNoneStrings, "", "")

            '****************************************************************
            'set the accessibledescription property of textboxes to the datatype
            '****************************************************************
            Standard_Form_Load_Formatting(Me, strEntity)

            '****************************************************************
            'Bind the form controls to the business entity
            '****************************************************************
            Bind_Controls()

            '****************************************************************
            ' Decision code to Create or displaying the records
            '****************************************************************
            If Len(myappliance.appliance_id) > 1 Then
                ' Reached when the id has two or more characters, the same test save uses for an
                ' existing record. Len returns 0 for Nothing, so an object never given a key falls
                ' to the create branch.
                StatusMessage("Viewing appliance record with reference [" & strKeyValue & "]", Me)

            Else
                '****************************************************************
                'creating a new record
                '****************************************************************
                If Not IsNothing(property_id) Then
                    ' Lets a calling property screen create an appliance already attached to that
                    ' property.
                    SetComboItem(cboProperty, property_id)
                End If
                
                '****************************************************************
                'Set defaults for entity insert form
                '****************************************************************
                txtpurchase_date.value = CDate(Now.ToShortDateString)
                ' Purchase, install and warranty-expiry dates all default to today with the time
                ' stripped. The short date string round-trips through CDate, so at 14:35 each
                ' value becomes today at 00:00:00.
                txtinstall_date.value = CDate(Now.ToShortDateString)
                txtwarranty_exp.value = CDate(Now.ToShortDateString)

                StatusMessage("Please enter the new record.", Me)

            End If

        Catch ex As Exception
            ' Every handler in the form follows this pattern: errors go to UIErrorMessage with a
            ' label naming the method, and Finally restores the default cursor.
            UIErrorMessage(Me, ex, "appliance_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub


    ''' <summary>
    ''' Called from Load and again after an insert, when myappliance has been replaced. It must be
    ''' safe to run repeatedly on the same controls.
    ''' </summary>
    Sub Bind_Controls()

        Dim ctl As Control

        Try

           
            '****************************************************************
            'clear the bindings manager to overcome row binding bug
            '****************************************************************
            For Each ctl In GroupBox1.Controls
                ' WinForms throws if a second binding is added for the same control property, so
                ' existing bindings are cleared before rebinding. Only the direct children of
                ' GroupBox1 are cleared.
                ctl.DataBindings.Clear()
            Next

            ' Each call pairs a control with a property of myappliance. The monetary and life
            ' fields are passed as "long", and everything else, including the three dates, as
            ' "text".
            SetFieldBindings(txtappliance_id, myappliance, "appliance_id", "appliance_id", "text")
            SetFieldBindings(txtmodel, myappliance, "model", "model", "text")
            SetFieldBindings(txtscrap_value, myappliance, "scrap_value", "scrap_value", "long")
            SetFieldBindings(txtuseful_life, myappliance, "useful_life", "useful_life", "long")
            SetFieldBindings(txtserial_number, myappliance, "serial_number", "serial_number", "text")
            SetFieldBindings(txtwarranty_exp, myappliance, "warranty_exp", "warranty_exp", "text")
            SetFieldBindings(txtpurchase_date, myappliance, "purchase_date", "purchase_date", "text")
            SetFieldBindings(txtcomment, myappliance, "comment", "comment", "text")
            SetFieldBindings(txtcost, myappliance, "cost", "cost", "long")
            SetFieldBindings(txtreplacement_cost, myappliance, "replacement_cost", "replacement_cost", "long")
            SetFieldBindings(txtmarket_value, myappliance, "market_value", "market_value", "long")
            SetFieldBindings(txtpurchased_from, myappliance, "purchased_from", "purchased_from", "text")
            SetFieldBindings(txtinstall_date, myappliance, "install_date", "install_date", "text")
            SetFieldBindings(txtcreationdate, myappliance, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, myappliance, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastupdated, myappliance, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, myappliance, "lastuser_id", "lastuser_id", "text")

            
            ' Lookups are positioned only when the trimmed id is non-blank. For a new record, the
            ' combos keep whatever Load selected, such as the caller's property.
            If myappliance.appliance_id.Trim.Length > 0 Then
                '****************************************************************
                'bind lookups
                '****************************************************************

                SetComboItem(cboApplianceType, myappliance.appliance_type_id)
                SetComboItem(cboBrand, myappliance.brand_id)
                ' The property combo is left untouched when the record has no property key, rather
                ' than being set to an empty key.
                If myappliance.property_id.Length > 0 Then
                    SetComboItem(cboProperty, myappliance.property_id)
                End If
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "appliance_Bind_Controls_Click", "")

        Finally
            Cursor.Current = Cursors.Default

        End Try

    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Try

            Me.Close()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "appliance_cmdClose_Click", "")

        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click


        Try

            ' FormDetail_DeleteEntity returns True on success, and only then is the status
            ' updated. A False result shows no message from this method.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) = True Then
                StatusMessage("Successfully deleted appliance record with reference [" & strKeyValue & "]", Me)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "appliance_cmdDelete_Click", "")

        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click

        Try

            ' The False argument is passed through to NewEntityScreen along with this form and the
            ' entity name.
            NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "appliance_cmdNew_Click", "")

        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub


    Private Sub cmdAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAll.Click

        Try

            ' Follows the same delegate-and-report pattern as the other buttons, handing this form
            ' and strEntity to ShowEntityList.
            ShowEntityList(Me, strEntity)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "appliance_cmdAll_Click", "")

        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            ' Mirrors cmdAll_Click but calls ShowEntitySearch.
            ShowEntitySearch(Me, strEntity)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "appliance_cmdSearch_Click", "")

        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Save runs in this order: combo checks, copying the combo keys, form validation, then insert
    ''' or update, re-reading the record, and finally the caller and explorer notifications. Any
    ''' step that exits early skips all later steps.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim objParent As Object

        Try
            '****************************************************************
            'appliance specific validation
            '****************************************************************
            If cboApplianceType.SelectedIndex < 1 Then
                ' SelectedIndex is -1 when nothing is chosen and 0 for the first item. Both stop
                ' the save, and focus moves to the combo so the user can correct it.
                MsgBox("Please specify the Appliance Type!", vbCritical, Application.ProductName)
                cboApplianceType.Focus()
                Exit Sub
            End If
            ' Brand is checked only after the type has passed. The user therefore sees at most one
            ' of these messages per click.
            If cboBrand.SelectedIndex < 1 Then
                MsgBox("Please specify the Appliance Brand!", vbCritical, Application.ProductName)
                cboBrand.Focus()
                Exit Sub
            End If

            

            '****************************************************************
            'assign any non textbox values to appliance bo
            '****************************************************************
            myappliance.appliance_type_id = GetComboKey(cboApplianceType.SelectedItem)
            ' The combo keys are written into myappliance before ValidateForm runs. A failed
            ' validation therefore still leaves these new keys in the object. Property is not
            ' required and is copied whatever is selected.
            myappliance.brand_id = GetComboKey(cboBrand.SelectedItem)
            myappliance.property_id = GetComboKey(cboProperty.SelectedItem)

            '****************************************************************
            'Simple validation check
            '****************************************************************
            If Not ValidateForm(Me) Then
                ' ValidateForm receives the whole form and is expected to report its own failures,
                ' because this method exits silently.
                Exit Sub
            End If

            '****************************************************************
            'finalise any necessary binding
            '****************************************************************
            Me.BindingContext(myappliance).EndCurrentEdit()
                

            '****************************************************************
            'save or insert?
            '****************************************************************
            If myappliance.appliance_id.Length < 2 Then
                ' An appliance_id shorter than 2 characters is taken as not yet stored, so the
                ' record is inserted rather than updated, matching the test used on load.
                myappliance.InsertRecord(CoID, SiteID, thisUser.user_id)
                ' Assigning KeyValue stores the new id in strKeyValue for later deletes, and
                ' replaces myappliance with a freshly fetched instance. Bind_Controls must follow
                ' so the controls edit the new object instead of the discarded one.
                KeyValue = myappliance.appliance_id
                Bind_Controls()
            Else

                ' An existing record is updated in place, so the current bindings stay valid and
                ' no rebind is needed.
                myappliance.UpdateRecord(CoID, SiteID, thisUser.user_id)
            End If

            ' Commits any pending edit on whichever instance is now current before it is reloaded.
            Me.BindingContext(myappliance).EndCurrentEdit()

            ' Re-reads the stored record into the current object so that the bound controls
            ' reflect what was saved. ResumeBinding is then called on the same binding manager.
            myappliance.GetRecord(CoID, SiteID, thisUser.user_id)
            Me.BindingContext(myappliance).ResumeBinding()

            '****************************************************************
            ' This code snippet added to handle the child screen calling from
            'a other entities detail screen
            '****************************************************************
            If property_id Is Nothing = False Then
                ' Close does not end this method, so the explorer refresh and status message below
                ' still run.
                Me.Close()

            End If
            '****************************************************************
            'refresh explorer node if being used
            '****************************************************************
            objParent = MdiParent
            ' objParent is typed Object, so RefreshExplorerNode is resolved by late binding at run
            ' time. A parent lacking that method raises an error that goes to the Catch block.
            If Not MdiParent Is Nothing Then
                objParent.RefreshExplorerNode("appliance")
            End If

            '****************************************************************
            'update status message
            '****************************************************************

            StatusMessage("Record updated/saved.", Me)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "appliance_cmdSave_Click", "")

        Finally
            Cursor.Current = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' A form's KeyPress fires for keys typed in child controls only when KeyPreview is on.
    ''' Otherwise it sees only keys sent to the form itself.
    ''' </summary>
    Private Sub appliance_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Form_KeyPress_Handler(Me, sender, e)

    End Sub

    ''' <summary>
    ''' The twenty controls below are wired by hand. A new field added to the form must be added to
    ''' each of these Handles lists to get the shared behaviour.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        txtappliance_id.KeyPress, _
        txtpurchase_date.KeyPress, _
        txtwarranty_exp.KeyPress, _
        cboProperty.KeyPress, _
        cboBrand.KeyPress, _
        cboApplianceType.KeyPress, _
        txtserial_number.KeyPress, _
        txtmodel.KeyPress, _
        txtcomment.KeyPress, _
        txtscrap_value.KeyPress, _
        txtuseful_life.KeyPress, _
        txtcost.KeyPress, _
        txtmarket_value.KeyPress, _
        txtpurchased_from.KeyPress, _
        txtreplacement_cost.KeyPress, _
        txtinstall_date.KeyPress, _
        txtenteredby.KeyPress, _
        txtcreationdate.KeyPress, _
        txtlastupdated.KeyPress, _
        txtlastuser_id.KeyPress

        ' Receives the form as well as the sender, so the shared handler can act on other controls
        ' of this form.
        Control_KeyPress_Handler(Me, sender, e)

    End Sub

    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            txtappliance_id.Enter, _
            txtpurchase_date.Enter, _
            txtwarranty_exp.Enter, _
            cboProperty.Enter, _
            cboBrand.Enter, _
            cboApplianceType.Enter, _
            txtserial_number.Enter, _
            txtmodel.Enter, _
            txtcomment.Enter, _
            txtscrap_value.Enter, _
            txtuseful_life.Enter, _
            txtcost.Enter, _
            txtmarket_value.Enter, _
            txtpurchased_from.Enter, _
            txtreplacement_cost.Enter, _
            txtinstall_date.Enter, _
            txtenteredby.Enter, _
            txtcreationdate.Enter, _
            txtlastupdated.Enter, _
            txtlastuser_id.Enter


        ' Enter, Leave, Validated, GotFocus, LostFocus and TextChanged are all wired to the same
        ' twenty controls, three combos included.
        Control_Enter_Handler(Me, sender, e)

    End Sub

    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
           txtappliance_id.Leave, _
           txtpurchase_date.Leave, _
           txtwarranty_exp.Leave, _
           cboProperty.Leave, _
           cboBrand.Leave, _
           cboApplianceType.Leave, _
           txtserial_number.Leave, _
           txtmodel.Leave, _
           txtcomment.Leave, _
           txtscrap_value.Leave, _
           txtuseful_life.Leave, _
           txtcost.Leave, _
           txtmarket_value.Leave, _
           txtpurchased_from.Leave, _
           txtreplacement_cost.Leave, _
           txtinstall_date.Leave, _
           txtenteredby.Leave, _
           txtcreationdate.Leave, _
           txtlastupdated.Leave, _
           txtlastuser_id.Leave

        ' Leave fires as focus moves away, before Validated and LostFocus.
        Control_Leave_Handler(Me, sender, e)

    End Sub

    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
             txtappliance_id.Validated, _
             txtpurchase_date.Validated, _
             txtwarranty_exp.Validated, _
             cboProperty.Validated, _
             cboBrand.Validated, _
             cboApplianceType.Validated, _
             txtserial_number.Validated, _
             txtmodel.Validated, _
             txtcomment.Validated, _
             txtscrap_value.Validated, _
             txtuseful_life.Validated, _
             txtcost.Validated, _
             txtmarket_value.Validated, _
             txtpurchased_from.Validated, _
             txtreplacement_cost.Validated, _
             txtinstall_date.Validated, _
             txtenteredby.Validated, _
             txtcreationdate.Validated, _
             txtlastupdated.Validated, _
             txtlastuser_id.Validated

        ' Validated fires only after the control's Validating event completes without cancel.
        Control_Validated_Handler(Me, sender, e)

    End Sub

    ''' <summary>
    ''' Invalidated fires when a control's area is marked for repaint, not when validation fails.
    ''' This list leaves out the three combos, so it covers seventeen controls.
    ''' </summary>
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles _
             txtappliance_id.Invalidated, _
             txtpurchase_date.Invalidated, _
             txtwarranty_exp.Invalidated, _
             txtserial_number.Invalidated, _
             txtmodel.Invalidated, _
             txtcomment.Invalidated, _
             txtscrap_value.Invalidated, _
             txtuseful_life.Invalidated, _
             txtcost.Invalidated, _
             txtmarket_value.Invalidated, _
             txtpurchased_from.Invalidated, _
             txtreplacement_cost.Invalidated, _
             txtinstall_date.Invalidated, _
             txtenteredby.Invalidated, _
             txtcreationdate.Invalidated, _
             txtlastupdated.Invalidated, _
             txtlastuser_id.Invalidated


        Control_Invalidated_Handler(Me, sender, e)

    End Sub
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
             txtappliance_id.GotFocus, _
             txtpurchase_date.GotFocus, _
             txtwarranty_exp.GotFocus, _
             cboProperty.GotFocus, _
             cboBrand.GotFocus, _
             cboApplianceType.GotFocus, _
             txtserial_number.GotFocus, _
             txtmodel.GotFocus, _
             txtcomment.GotFocus, _
             txtscrap_value.GotFocus, _
             txtuseful_life.GotFocus, _
             txtcost.GotFocus, _
             txtmarket_value.GotFocus, _
             txtpurchased_from.GotFocus, _
             txtreplacement_cost.GotFocus, _
             txtinstall_date.GotFocus, _
             txtenteredby.GotFocus, _
             txtcreationdate.GotFocus, _
             txtlastupdated.GotFocus, _
             txtlastuser_id.GotFocus

        ' GotFocus and LostFocus are lower-level than Enter and Leave, and both pairs reach their
        ' own shared handlers.
        Control_GotFocus_Handler(Me, sender, e)

    End Sub
    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
             txtappliance_id.LostFocus, _
             txtpurchase_date.LostFocus, _
             txtwarranty_exp.LostFocus, _
             cboProperty.LostFocus, _
             cboBrand.LostFocus, _
             cboApplianceType.LostFocus, _
             txtserial_number.LostFocus, _
             txtmodel.LostFocus, _
             txtcomment.LostFocus, _
             txtscrap_value.LostFocus, _
             txtuseful_life.LostFocus, _
             txtcost.LostFocus, _
             txtmarket_value.LostFocus, _
             txtpurchased_from.LostFocus, _
             txtreplacement_cost.LostFocus, _
             txtinstall_date.LostFocus, _
             txtenteredby.LostFocus, _
             txtcreationdate.LostFocus, _
             txtlastupdated.LostFocus, _
             txtlastuser_id.LostFocus


        ' Passes the same form and sender arguments as the other shared handlers.
        Control_LostFocus_Handler(Me, sender, e)

    End Sub
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
             txtappliance_id.TextChanged, _
             txtpurchase_date.TextChanged, _
             txtwarranty_exp.TextChanged, _
             cboProperty.TextChanged, _
             cboBrand.TextChanged, _
             cboApplianceType.TextChanged, _
             txtserial_number.TextChanged, _
             txtmodel.TextChanged, _
             txtcomment.TextChanged, _
             txtscrap_value.TextChanged, _
             txtuseful_life.TextChanged, _
             txtcost.TextChanged, _
             txtmarket_value.TextChanged, _
             txtpurchased_from.TextChanged, _
             txtreplacement_cost.TextChanged, _
             txtinstall_date.TextChanged, _
             txtenteredby.TextChanged, _
             txtcreationdate.TextChanged, _
             txtlastupdated.TextChanged, _
             txtlastuser_id.TextChanged


        ' TextChanged also fires when binding or GetRecord changes a value in code, not only when
        ' the user types. The shared handler therefore also runs during Load and after every save.
        Control_TextChanged_Handler(Me, sender, e)

    End Sub
End Class
