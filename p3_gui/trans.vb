' A Windows Forms detail screen shows one transaction record, with its text boxes bound field by
' field to a clstrans instance. Setting KeyValue before the form loads fetches the record.
' trans_Load then binds the controls and, for an existing record, fills the line-item distribution
' list. Saving inserts or updates the record depending on whether a key was ever set, reloads it,
' and refreshes the opener's list and the MDI parent's explorer node.
Imports P3Logic

Partial Public Class trans
    ''' <summary>
    ''' Bindings point at this particular instance, so whenever it is replaced the controls must be
    ''' rebound through Bind_Controls.
    ''' </summary>
    Public mytrans As New clstrans
    ''' <summary>
    ''' An empty key means the form holds a new, unsaved record; cmdSave_Click uses this to choose
    ''' insert over update.
    ''' </summary>
    Private strKeyValue As String
    Public strKeyName As String = "trans_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "trans"
    Public myBus As New clsBusinessLogic

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            ' Every assignment discards the current object and loads a fresh one by id, so any
            ' unsaved edits held in mytrans are lost.
            strKeyValue = Value
            mytrans = New clstrans
            mytrans.trans_id = strKeyValue
            mytrans.GetRecord(CoID, SiteID, thisUser.user_id)
        End Set
    End Property


    ''' <summary>
    ''' Relies on KeyValue having been set beforehand for an existing record; otherwise mytrans is
    ''' the blank instance created with the form.
    ''' </summary>
    Private Sub trans_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor
            Standard_Form_Load_Formatting(Me, strEntity)
            Bind_Controls() 'bind controls to clstrans
            'Load the trans line itemdistribution
            If Len(mytrans.trans_id) > 0 Then

                ' Single quotes are doubled so the values can sit inside quoted SQL literals, e.g.
                ' an id of AB'1 is sent as 'AB''1'; SiteID is inserted without quotes.
                LoadListView(Me.lvwTrans, "exec get_line_item_distributions '" & Replace(CoID, "'", "''") & "'," & SiteID & ",'" & _
                Replace(mytrans.trans_id, "'", "''") & "'", P3ImageList, P3Icons.iconTransaction, 0, False, "trans_id", "", "", False)

                StatusMessage("Viewing transaction record with reference [" & strKeyValue & "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
            End If
        Catch exp As Exception
            UIErrorMessage(Me, exp, "trans_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Public Sub Bind_Controls()
        Try
            ' Adding a second binding to the same control property throws, so existing bindings
            ' are cleared before rebinding; only controls directly inside GroupBox1 are cleared.
            Dim MyControl As Control 'cycle through controls, clearing binding
            For Each MyControl In GroupBox1.Controls
                MyControl.DataBindings.Clear()
            Next

            'use to set all fields associated with detail
            SetFieldBindings(txttrans_id, mytrans, "trans_id", "trans_id", "text")
            SetFieldBindings(txttrans_date, mytrans, "trans_date", "trans_date", "text")
            SetFieldBindings(txtdue_date, mytrans, "due_date", "due_date", "text")
            SetFieldBindings(txttrans_type_id, mytrans, "trans_type_id", "trans_type_id", "text")
            SetFieldBindings(txttrans_code, mytrans, "trans_code", "trans_code", "long")
            SetFieldBindings(txteffect, mytrans, "effect", "effect", "text")
            SetFieldBindings(txtdebit, mytrans, "debit", "debit", "long")
            SetFieldBindings(txtcredit, mytrans, "credit", "credit", "long")
            SetFieldBindings(txtbalance, mytrans, "balance", "balance", "long")
            SetFieldBindings(txtpayment_type_id, mytrans, "payment_type_id", "payment_type_id", "text")
            SetFieldBindings(txtpayment_code, mytrans, "payment_code", "payment_code", "text")
            SetFieldBindings(txtstatus_id, mytrans, "status_id", "status_id", "text")
            SetFieldBindings(txtstatus_code, mytrans, "status_code", "status_code", "long")
            SetFieldBindings(txtreference, mytrans, "reference", "reference", "text")
            SetFieldBindings(txtnotes, mytrans, "notes", "notes", "text")
            SetFieldBindings(txtcreationdate, mytrans, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, mytrans, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastupdated, mytrans, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, mytrans, "lastuser_id", "lastuser_id", "text")
            SetFieldBindings(txtlease_id, mytrans, "lease_id", "lease_id", "text")
            ' Tenant and property are not data-bound; they are looked up once and shown as "name
            ' [id]", so later changes to mytrans do not refresh them.
            txttenant_id.Text = Me.myBus.GetTenantNameByID(mytrans.tenant_id, SiteID, CoID) & " [" & _
                mytrans.tenant_id & "]"
            txtproperty_id.Text = Me.myBus.GetPropertyCodeByID(mytrans.property_id, SiteID, CoID) & " [" & _
                mytrans.property_id & "]"
            ' Each lookup runs only when the id is longer than four characters; otherwise the text
            ' box keeps whatever text it already had.
            If mytrans.status_id.Length > 4 Then
                txttrans_status_id.Text = Me.myBus.GetTranStatusDescByID(mytrans.status_id, SiteID, CoID) & " [" & _
                    mytrans.status_id & "]"
            End If
            If mytrans.vendor_id.Length > 4 Then
                txtvendor_id.Text = Me.myBus.GetVendorNameByID(mytrans.vendor_id, SiteID, CoID) & " [" & _
                    mytrans.vendor_id & "]"
            End If
            If mytrans.owner_id.Length > 4 Then
                ' The owner id is resolved through the same vendor-name lookup used for the vendor
                ' field.
                txtowner_id.Text = Me.myBus.GetVendorNameByID(mytrans.owner_id, SiteID, CoID) & " [" & _
                    mytrans.owner_id & "]"
            End If
            If mytrans.bank_account_id.Length > 4 Then
                txtbank_account_id.Text = Me.myBus.GetBankAccountNameByID(mytrans.bank_account_id, SiteID, CoID) & _
                " [" & mytrans.bank_account_id & "]"
            End If

        Catch exp As Exception
            UIErrorMessage(Me, exp, "trans_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch exp As Exception
            UIErrorMessage(Me, exp, "trans_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub



    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' On a new, unsaved record the key is still empty when it is passed to the delete
            ' helper.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                StatusMessage("Successfully deleted trans record with reference [" & strKeyValue & "]", Me)
            End If
        Catch exp As Exception
            UIErrorMessage(Me, exp, "trans_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch exp As Exception
            UIErrorMessage(Me, exp, "trans_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ShowEntityList(Me, strEntity)
        Catch exp As Exception
            UIErrorMessage(Me, exp, "trans_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)
        Catch exp As Exception
            UIErrorMessage(Me, exp, "trans_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            ' A failed validation leaves the record and bindings untouched.
            If Not ValidateForm(Me) Then
                Exit Sub
            End If

            ' Commits any edit still pending in a bound control into mytrans, so the insert or
            ' update sees the latest values.
            Me.BindingContext(mytrans).EndCurrentEdit()

            ' A form opened without a key holds a record not yet stored, so it is inserted; a
            ' form opened on a record, whatever the length of its id, updates it.
            If Len(strKeyValue) = 0 Then
                mytrans.InsertRecord(CoID, SiteID, thisUser.user_id)
                ' Going through the property rather than the field makes it replace mytrans with a
                ' freshly fetched copy carrying the new id. The old bindings still point at the
                ' discarded object, hence the rebinding that follows. Because strKeyValue is now
                ' set, a later save takes the update path.
                KeyValue = mytrans.trans_id
                Bind_Controls()
                'bind controls to clstrans
            Else
                mytrans.UpdateRecord(CoID, SiteID, thisUser.user_id)
            End If

            Me.BindingContext(mytrans).EndCurrentEdit()
            ' Re-reads the stored record so the in-memory object matches what was saved before
            ' binding resumes.
            mytrans.GetRecord(CoID, SiteID, thisUser.user_id)
            Me.BindingContext(mytrans).ResumeBinding()


            ' The opener's list is refreshed only when an opener exists and its text is not empty.
            If Not frmOpner Is Nothing Then
                If frmOpner.text <> "" Then
                    frmOpner.LoadMainListView()
                End If
            End If
            ' Held as Object so RefreshExplorerNode is resolved at run time on whatever form is
            ' the MDI parent.
            Dim objParent As Object = Me.MdiParent
            If Not Me.MdiParent Is Nothing Then
                objParent.RefreshExplorerNode("trans")
            End If
            StatusMessage("Record updated/saved.", Me)
        Catch exp As Exception
            UIErrorMessage(Me, exp, "trans_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
End Class
