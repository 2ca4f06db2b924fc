' Runs the company preferences screen. On Load it turns away non-administrators, loads the company
' for CoID into mym_company through the KeyValue setter, fills the lookup combos and the site and
' user lists, and binds the fields with Bind_Controls. cmdSave_Click commits bound edits, copies
' the combo choices into mym_company, then inserts or updates it and reloads it. When the grace
' period changes, it also rewrites matching tenant and property rows and refreshes open tenant and
' property windows. The Activated handler refills the site and user lists, so rows added or
' removed in child windows appear when focus comes back here.
#Region "Imports"

Imports System
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Resources
Imports P3DataLib
Imports P3Logic

#End Region

Partial Public Class frmSystemPref
    Inherits clsP3DetailForm

#Region " Winodws Form Designer generated code "

    ''' <summary>
    ''' Reading returns the stored key. Assigning stores the value in strKeyValue and replaces
    ''' mym_company with a new object loaded for the current user.
    ''' </summary>
    Public Property KeyValue() As String

        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)

            strKeyValue = Value
            ' The company is always looked up by CoID, not by the assigned value, which only ends
            ' up in strKeyValue for status and delete messages. Because a new object replaces the
            ' old one, any existing bindings still point at the previous object until
            ' Bind_Controls runs again.
            mym_company = New clsm_company
            mym_company.co_id = CoID
            mym_company.GetRecord(CoID, thisUser.user_id)

        End Set

    End Property

#End Region

#Region " Methods "

    Private Sub m_company_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strSQL As String

        Try

            ' The Finally block restores the default cursor on every path, including the early
            ' exit for non-administrators.
            Cursor.Current = Cursors.WaitCursor

            ' Only administrators may use this screen. Others get a message, nothing loads, and the
            ' form closes once Load has returned (Mono cannot close an MDI child while it is shown).
            If thisUser.GetUserType <> P3UserType.Admin Then
                MsgBox("You do not have enough permissions to perform this operation!", MsgBoxStyle.Critical, Application.ProductName)
                Me.BeginInvoke(New MethodInvoker(AddressOf Close))
                Exit Sub
            End If

            ' Assigning CoID goes through the setter, which creates and loads mym_company. The
            ' site query and the bindings below need that object. KeyValue already holds CoID
            ' from the form's creation, so the company not yet loaded is what is tested.
            If mym_company.co_id.Length < 1 Then
                KeyValue = CoID
            End If

            ' Standard Stuff
            Standard_Form_Load_Formatting(Me, "")

            ' PopulateCombo is given the sNoneString blank-entry option. cmdSave_Click treats
            ' index 0 of the bank, tenant type and property type combos as no choice and skips
            ' writing those fields.
            PopulateCombo(cboBank, "bank_account_id", "account_name", "bank_account", "", comboBlankEntries.sNoneString, "", "")
            PopulateCombo(cboPropertyType, "property_type_code", "description", "property_type", "", comboBlankEntries.sNoneString, "", "")
            PopulateCombo(cboTenantType, "tenant_type_code", "description", "tenant_type", "", comboBlankEntries.sNoneString, "", "")
            FiscalMonthCombo(cboFiscalMonth)

            ' A correlated subquery counts the property rows of each site as Units used, and co_id
            ' is spliced into the quoted literal. The same query text is repeated in the Activated
            ' handler and in cmdDeleteSite_Click, so a column change must be made in all three
            ' places.
            strSQL = "SELECT site_id, (select count(*) from property where site_id = site.site_id) as [Units used], description, address1 from site where co_id ='" & mym_company.co_id & "'"
            ' site_id is named as the key column; cmdDeleteSite_Click reads that key back from
            ' each item's Tag.
            LoadListView(lvwSites, strSQL, P3ImageList, 24, 0, False, "site_id", "", "", False)
            tbpCo.ImageList = P3ImageList
            tbpCo.ImageIndex = 4

            tbpPref.ImageList = P3ImageList
            tbpPref.ImageIndex = 21

            tbpUser.ImageList = P3ImageList
            tbpUser.ImageIndex = P3Icons.iconUser

            Standard_Form_Load_Formatting(Me, strEntity)

            ' Load Users
            LoadUsers()

            txtUnitsUsed.Text = UnitsUsedText()
            txtCoID.Text = "Company ID: " & CoID
            ' Each of these combos starts on its first item. Bind_Controls moves them to stored
            ' values only when a company was loaded, so a new record keeps the first entries.
            ' cboFiscalMonth and cboTSProviders are not reset here.
            cboAR.SelectedIndex = 0
            cboBank.SelectedIndex = 0
            cboBillingCycle.SelectedIndex = 0
            cboBillingDay.SelectedIndex = 0
            cboGracePeriod.SelectedIndex = 0
            cboWorkOrderDue.SelectedIndex = 0
            cboTenantType.SelectedIndex = 0
            cboPropertyType.SelectedIndex = 0
            Bind_Controls()

            ' A co_id of one character or less is treated as a new record for the status text. For
            ' example, an empty co_id shows the prompt to enter a new record.
            If Len(mym_company.co_id) > 1 Then
                StatusMessage("Viewing m_company record with reference [" & strKeyValue & "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "m_company_Load", "")
        Finally

            Cursor.Current = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the links between the controls and the current mym_company object. It runs from
    ''' Load and again after an insert, when the KeyValue setter has swapped in a new object. That
    ''' is why it first clears the bindings of the direct children of GroupBox1 and grppref, so the
    ''' second pass starts from no bindings.
    ''' </summary>
    Public Sub Bind_Controls()
        Try
            Dim c As Control

            ' clear out existing settings
            For Each c In GroupBox1.Controls
                c.DataBindings.Clear()
            Next c

            ' clear out existing settings
            For Each c In grppref.Controls
                c.DataBindings.Clear()
            Next c


            SetFieldBindings(txtdescription, mym_company, "description", "description", "text")
            SetFieldBindings(txtaddress, mym_company, "address", "address", "text")
            SetFieldBindings(txtcity, mym_company, "city", "city", "text")
            SetFieldBindings(txtstate, mym_company, "state", "state", "text")
            SetFieldBindings(txtzip, mym_company, "zip", "zip", "text")
            SetFieldBindings(txtphone, mym_company, "phone", "phone", "text")
            SetFieldBindings(txtfax, mym_company, "fax", "fax", "text")
            SetFieldBindings(txtcontact, mym_company, "contact", "contact", "text")
            SetFieldBindings(txtcontact_phone, mym_company, "contact_phone", "contact_phone", "text")
            SetFieldBindings(txtcontact_title, mym_company, "contact_title", "contact_title", "text")
            SetFieldBindings(txtEMail, mym_company, "email", "email", "text")

            SetFieldBindings(txtTSID, mym_company, "ts_id", "ts_id", "text")
            SetFieldBindings(txtTSPWD, mym_company, "ts_pwd", "ts_pwd", "text")
            SetFieldBindings(txtfederaltaxid, mym_company, "federal_tax_number", "federal_tax_number", "text")
            SetFieldBindings(txtOLID, mym_company, "ol_id", "ol_id", "text")
            SetFieldBindings(txtOLPWD, mym_company, "ol_pwd", "ol_pwd", "text")
            ' The checkbox binds as boolean; every other field here binds its text.
            SetFieldBindings(chkEnableReporting, mym_company, "ts_enable_reporting", "ts_enable_reporting", "boolean")

            ' The audit fields are bound too, so they show what the reload after each save brings
            ' back.
            SetFieldBindings(txtcreationdate, mym_company, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, mym_company, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastupdated, mym_company, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, mym_company, "lastuser_id", "lastuser_id", "text")

            ' Combos are positioned by value rather than bound, and only when a company record
            ' exists. cmdSave_Click therefore has to copy each selection back by hand.
            If mym_company.co_id.Length > 0 Then
                SetComboItem(cboAR, mym_company.ar_method)

                SetComboItem(cboFiscalMonth, mym_company.fiscal_month)
                SetComboItem(cboBank, mym_company.def_bank_account_id)
                SetComboItem(cboBillingCycle, mym_company.billing_cycle)
                SetComboItem(cboBillingDay, mym_company.billing_day)
                SetComboItem(cboGracePeriod, mym_company.grace_period)
                SetComboItem(cboWorkOrderDue, mym_company.workorder_due_days)

                SetComboItem(cboTenantType, mym_company.def_tenant_type_code)
                SetComboItem(cboPropertyType, mym_company.def_property_type_code)
                SetComboItem(cboTSProviders, mym_company.ts_provider_id)


            End If
            ' Exit Sub inside Try still runs the Finally block.
            Exit Sub
        Catch ex As Exception
            UIErrorMessage(Me, ex, "m_company_Bind_Controls_Click", "")
        Finally

            Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Try

            Me.Close()

        Catch ex As Exception

            UIErrorMessage(Me, ex, "m_company_cmdClose_Click", "")

        Finally

            Cursor.Current = Cursors.Default

        End Try

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try


            ' The entity name, key column and strKeyValue go to the shared delete helper; the
            ' status message appears only when it returns True.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                StatusMessage("Successfully saved m_company record with reference [" & strKeyValue & "]", Me)
            End If


        Catch ex As Exception

            UIErrorMessage(Me, ex, "m_company_cmdDelete_Click", "")

        Finally

            Cursor.Current = Cursors.Default

        End Try

    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            ' create a new instance of this form for the brand new contact
            NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception

            UIErrorMessage(Me, ex, "m_company_cmdNew_Click", "")

        Finally

            Cursor.Current = Cursors.Default

        End Try

    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            ' create a new instance of the entity search form
            ShowEntityList(Me, strEntity)

        Catch ex As Exception

            UIErrorMessage(Me, ex, "m_company_cmdAll_Click", "")

        Finally

            Cursor.Current = Cursors.Default

        End Try

    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            ' create a new instance of the entity search form
            ShowEntitySearch(Me, strEntity)

        Catch ex As Exception

            UIErrorMessage(Me, ex, "m_company_cmdSearch_Click", "")

        Finally

            Cursor.Current = Cursors.Default

        End Try


    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Try

            ' A failed validation returns before anything in mym_company is changed.
            If ValidateForm(Me) = False Then Exit Sub
            ' Pushes pending edits from the bound controls into mym_company first, so the insert
            ' or update below carries both the typed fields and the combo values.
            Me.BindingContext(mym_company).EndCurrentEdit()


            ' ar_method takes the combo text as is, while the lookup combos go through GetComboKey
            ' to pull the key out of the displayed item.
            mym_company.ar_method = CType(cboAR.SelectedItem, String)
            ' Index 0 is the none entry, and choosing it leaves the stored default bank as it was
            ' rather than clearing it.
            If cboBank.SelectedIndex > 0 Then
                mym_company.def_bank_account_id = GetComboKey(CType(cboBank.SelectedItem, String))
            End If
            mym_company.fiscal_month = CType(GetComboKey(CType(cboFiscalMonth.SelectedItem, String)), Long)

            ' These combos hold items that CType turns into Long. An item that will not convert
            ' raises before the insert or update, and the outer Catch reports it.
            mym_company.billing_cycle = CType(cboBillingCycle.SelectedItem, Long)
            mym_company.billing_day = CType(cboBillingDay.SelectedItem, Long)
            mym_company.grace_period = CType(cboGracePeriod.SelectedItem, Long)
            mym_company.workorder_due_days = CType(cboWorkOrderDue.SelectedItem, Long)


            If cboTenantType.SelectedIndex > 0 Then
                mym_company.def_tenant_type_code = CType(GetComboKey(CType(cboTenantType.SelectedItem, String)), Long)
            End If


            If cboPropertyType.SelectedIndex > 0 Then
                mym_company.def_property_type_code = CType(GetComboKey(CType(cboPropertyType.SelectedItem, String)), Long)
            End If

            If cboTSProviders.SelectedIndex > 0 Then
                mym_company.ts_provider_id = GetComboKey(CType(cboTSProviders.SelectedItem, String))
            End If


            ' A co_id shorter than four characters counts as unsaved, so the record is inserted.
            ' The KeyValue assignment then replaces mym_company with a freshly loaded object, and
            ' Bind_Controls must follow so the controls track the new object.
            If mym_company.co_id.Length < 4 Then
                mym_company.InsertRecord(CoID, thisUser.user_id)
                KeyValue = mym_company.co_id
                Bind_Controls()
            Else
                mym_company.UpdateRecord(CoID, thisUser.user_id)
            End If
            ' After the write, the object is reloaded from the database and binding is resumed on
            ' it.
            Me.BindingContext(mym_company).EndCurrentEdit()
            mym_company.GetRecord(CoID, thisUser.user_id)
            Me.BindingContext(mym_company).ResumeBinding()
            ' The opener's main list is refreshed only when an opener exists and its caption is
            ' not empty.
            If Not frmOpner Is Nothing Then
                If frmOpner.text <> "" Then
                    frmOpner.LoadMainListView()
                End If
            End If

            ' Held as Object so that RefreshExplorerNode is called late-bound on the MDI parent
            ' form.
            Dim objParent As Object = MdiParent
            If Not MdiParent Is Nothing Then
                objParent.RefreshExplorerNode("m_company")

            End If


            ' if grace period has changed, update properties accordingly
            If Not thisConfig.grace_period = mym_company.grace_period Then
                ' The old value has to be captured here. The reload just below overwrites
                ' thisConfig with the newly saved value, which the updates then write.
                Dim oldgrace As Object = thisConfig.grace_period
                Dim myDataLib As New classDataLib(ConnectionString)
                Dim sSQL As String

                ' update all tenants of the class
                thisConfig.GetRecord(CoID, thisUser.user_id)

                sSQL = "update tenant set grace_period = " & thisConfig.grace_period & _
                    " where grace_period = " & oldgrace
                myDataLib.ExecuteSQL(sSQL)

                sSQL = "update property set grace_days = " & thisConfig.grace_period & _
                    " where grace_days = " & oldgrace
                myDataLib.ExecuteSQL(sSQL)


                ' Open tenant and property_details windows reread their records so they show the
                ' new grace period. The calls are late-bound on an untyped variable, and a failure
                ' in one window is swallowed so the others still refresh. Without an MDI parent,
                ' the loop's exception is swallowed by the outer Catch.
                Dim tmpFrm
                Try
                    For Each tmpFrm In MdiParent.MdiChildren
                        If TypeOf tmpFrm Is tenant Then
                            Try
                                tmpFrm.myTenant.GetRecord(CoID, SiteID, thisUser.user_id)
                            Catch ex As Exception

                            End Try
                        ElseIf TypeOf tmpFrm Is property_details Then
                            Try
                                tmpFrm.myProperty.GetRecord(CoID, SiteID, thisUser.user_id)
                            Catch ex As Exception

                            End Try
                        End If
                    Next tmpFrm
                Catch ex As Exception

                End Try


            Else
                ' With the grace period unchanged, thisConfig is still reloaded so it matches the
                ' record just saved.
                thisConfig.GetRecord(CoID, thisUser.user_id)
            End If
            StatusMessage("Record updated/saved.", Me)
        Catch ex As Exception

            UIErrorMessage(Me, ex, "m_company_cmdSave_Click", "")

        Finally

            Cursor.Current = Cursors.Default

        End Try


    End Sub

    Private Sub m_company_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Form-level key presses go to the shared handler together with the form.
        Form_KeyPress_Handler(Me, sender, e)

    End Sub
    ''' <summary>
    ''' Each text-box event below is forwarded with the form to a shared handler, so the behaviour
    ''' lives there. A text box only gets that behaviour if it is listed in the matching Handles
    ''' clause.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
                txtdescription.KeyPress, _
                txtaddress.KeyPress, _
                txtcity.KeyPress, _
                txtstate.KeyPress, _
                txtzip.KeyPress, _
                txtphone.KeyPress, _
                txtfax.KeyPress, _
                txtcontact.KeyPress, _
                txtcontact_phone.KeyPress

        Control_KeyPress_Handler(Me, sender, e)


    End Sub


    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
                txtdescription.Enter, _
                txtaddress.Enter, _
                txtcity.Enter, _
                txtstate.Enter, _
                txtzip.Enter, _
                txtphone.Enter, _
                txtfax.Enter, _
                txtcontact.Enter, _
                txtcontact_phone.Enter, _
                txtcontact_title.Enter

        Control_Enter_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
                txtdescription.Leave, _
                txtaddress.Leave, _
                txtcity.Leave, _
                txtstate.Leave, _
                txtzip.Leave, _
                txtphone.Leave, _
                txtfax.Leave, _
                txtcontact.Leave, _
                txtcontact_phone.Leave, _
                txtcontact_title.Leave

        Control_Leave_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            txtdescription.Validated, _
            txtaddress.Validated, _
            txtcity.Validated, _
            txtstate.Validated, _
            txtzip.Validated, _
            txtphone.Validated, _
            txtfax.Validated, _
                txtcontact.Validated, _
                txtcontact_phone.Validated, _
                txtcontact_title.Validated

        Control_Validated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles _
            txtdescription.Invalidated, _
            txtaddress.Invalidated, _
            txtcity.Invalidated, _
            txtstate.Invalidated, _
            txtzip.Invalidated, _
            txtphone.Invalidated, _
            txtfax.Invalidated, _
            txtcontact.Invalidated, _
            txtcontact_phone.Invalidated

        Control_Invalidated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            txtdescription.GotFocus, _
            txtaddress.GotFocus, _
            txtcity.GotFocus, _
            txtstate.GotFocus, _
            txtzip.GotFocus, _
            txtphone.GotFocus, _
            txtfax.GotFocus, _
            txtcontact.GotFocus, _
            txtcontact_phone.GotFocus, _
            txtcontact_title.GotFocus

        Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            txtdescription.LostFocus, _
            txtaddress.LostFocus, _
            txtcity.LostFocus, _
            txtstate.LostFocus, _
            txtzip.LostFocus, _
            txtphone.LostFocus, _
            txtfax.LostFocus, _
            txtcontact.LostFocus, _
            txtcontact_phone.LostFocus, _
            txtcontact_title.LostFocus

        Control_LostFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
            txtdescription.TextChanged, _
            txtaddress.TextChanged, _
            txtcity.TextChanged, _
            txtstate.TextChanged, _
            txtzip.TextChanged, _
            txtphone.TextChanged, _
            txtfax.TextChanged, _
            txtcontact.TextChanged, _
            txtcontact_phone.TextChanged, _
            txtcontact_title.TextChanged

        Control_TextChanged_Handler(Me, sender, e)
    End Sub

    Private Sub cmdSiteDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSiteDetail.Click
        ' Opens the detail screen for the selected site, using site_id as the key read from
        ' lvwSites.
        View_Entity_Details(Me.lvwSites, Me, "site_id", "site", Me.MdiParent, "")

    End Sub

    Private Sub lvwSites_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSites.SelectedIndexChanged

    End Sub

    Private Sub cmdNewSite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewSite.Click
        Try
            ' callForm gives the site window a reference back to this form. When focus returns
            ' here, the Activated handler reloads the site list, so a newly added site appears.
            Dim siteEdt As New site
            siteEdt.MdiParent = Me.MdiParent
            siteEdt.callForm = Me
            siteEdt.Show()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdNewSite_Click", "")
        End Try


    End Sub

    ''' <summary>
    ''' Runs on every activation, including the first show after Load and each return from a site or
    ''' user window. It rereads sites and users so that changes made elsewhere are listed.
    ''' </summary>
    Private Sub frmSystemPref_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try

            Dim strSQL As String

            strSQL = "SELECT site_id, (select count(*) from property where site_id = site.site_id) as [Units used], description, address1 from site where co_id ='" & mym_company.co_id & "'"
            LoadListView(lvwSites, strSQL, P3ImageList, 24, 0, False, "site_id", "", "", False)

            LoadUsers()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "frmSystemPref_Activated", "")
        End Try
    End Sub

    Private Sub cmdDeleteSite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteSite.Click
        Try
            Dim strSQL As String

            If lvwSites.SelectedItems.Count > 0 Then
                ' The Tag holds the site_id, and the site with key "1" is refused, so the company
                ' always keeps that first site.
                If lvwSites.SelectedItems(0).Tag = "1" Then
                    MsgBox("Cannot delete the original site/location!", MsgBoxStyle.Critical, Application.ProductName)
                    Exit Sub
                End If

                ' Only the first selected row is considered, and nothing is deleted unless the
                ' user answers Yes.
                If MsgBox("Delete selected site/location " & lvwSites.SelectedItems(0).Tag & ", are you sure?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, Application.ProductName) = MsgBoxResult.Yes Then
                    DeleteEntity_by_Key("site_id", "site", lvwSites.SelectedItems(0).Tag, Me)
                    ' After deleting, the list is rebuilt with the same query as Load so the
                    ' removed row disappears at once.
                    strSQL = "SELECT site_id, (select count(*) from property where site_id = site.site_id) as [Units used], description, address1 from site where co_id ='" & mym_company.co_id & "'"
                    LoadListView(lvwSites, strSQL, P3ImageList, 24, 0, False, "site_id", "", "", False)
                End If
            Else
                MsgBox("Please select the site to delete!", MsgBoxStyle.Critical, Application.ProductName)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdDeleteSite_Click", "")
        End Try

    End Sub

    Private Sub lvwSites_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSites.DoubleClick
        Me.cmdSiteDetail.PerformClick()
    End Sub

    ' Load users associated with a company 
    Public Sub LoadUsers()

        Try
            Cursor.Current = Cursors.WaitCursor

            Dim myDataLib As New classDataLib(ConnectionString)
            Dim strSQL As String

            ' User Information
            Cursor.Current = Cursors.WaitCursor

            ' Users are filtered by CoID directly rather than by mym_company.co_id, and the
            ' P3Emergency account is always left out of the list.
            strSQL = "select user_id,co_user.first_name,co_user.last_name,co_user.phone,co_user.email from co_user where co_id ='" & CoID & "' and user_id not in ('P3Emergency')"
            LoadListView(lvwUser, strSQL, P3ImageList, P3Icons.iconUser, 0, True, "user_id", "", "", False)

        Catch ex As Exception

            UIErrorMessage(Me, ex, "LoadUsers", "")

        Finally

            Cursor.Current = Cursors.Default

        End Try

    End Sub

    Private Sub cmdAddNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddNew.Click
        Try

            ' Opens a blank user screen; the new user appears in lvwUser when this form is
            ' activated again.
            NewEntityScreen(Me, "co_user", False)

        Catch ex As Exception

            UIErrorMessage(Me, ex, "cmdAddNew_Click", "")

        Finally

            Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub cmdDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDetails.Click

        Try

            ' Opens the selected user's detail screen, keyed by user_id from lvwUser.
            View_Entity_Details(Me.lvwUser, Me, "user_id", "co_user", Me.MdiParent, "")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdDetails_Click", "")
        End Try

    End Sub

    Private Sub lvwUser_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwUser.DoubleClick
        ' A double-click goes through the Details button so both paths share one handler, as
        ' lvwSites_DoubleClick does for sites.
        Me.cmdDetails.PerformClick()

    End Sub
#End Region

End Class
