Imports P3Logic

Public Class amenity
    Inherits clsP3DetailForm

    '============================================================================
    '========================= CUSTOMIZE THIS FORM ==============================
    '============================================================================

    'Declare a Class level Query or Entity object variable
    '--this is used to keep our business entity object for the life of the form
    Public myamenity As New clsamenity()
    Private strKeyValue As String

    'Primary KeyName (in database) and KeyName2 ( for dual key)
    'THis is ONLY used for delete commands, so we don't really need it
    Public strKeyName As String = "amenity_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "amenity"

    '============================================================================
    '========================= BEGIN AUTO GEN CODE ==============================
    '============================================================================


    Public myBus As New clsBusinessLogic()

#Region "Auto Generated Code, PLEASE DO NOT EDIT"

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    '-----------------------------------------------
    'Accessor for the KeyValue
    '-----------------------------------------------
    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            myamenity = New clsamenity
            myamenity.amenity_id = strKeyValue
            myamenity.GetRecord(p3_gui.P3_UI_Module.CoID, p3_gui.P3_UI_Module.SiteID, p3_gui.P3_UI_Module.thisUser.user_id)
        End Set
    End Property
    '-----------------------------------------------
    'This handles the Load Event of our form.
    '-----------------------------------------------
    Private Sub amenity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor

            p3_gui.P3_UI_Module.Standard_Form_Load_Formatting(Me, strEntity)
            Bind_Controls()

            If Len(myamenity.amenity_id) > 1 Then
                p3_gui.P3_UI_Module.StatusMessage("Viewing amenity record with reference [" & strKeyValue & "]", Me)
            Else
                p3_gui.P3_UI_Module.StatusMessage("Please enter the new record.", Me)
            End If

        Catch excep As Exception
            p3_gui.P3_UI_Module.UIErrorMessage(Me, excep, "amenity_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


#End Region

#Region " DATABASE RELATED OPERATIONS "

    '-----------------------------------------------
    'This binds our form controls to the datasource
    '-----------------------------------------------
    Public Sub Bind_Controls()
        Try
            'Clear any existing data bindings
            Dim ctl1 As Control
            For Each ctl1 In Me.GroupBox1.Controls
                ctl1.DataBindings.Clear()
            Next

            'Query Binding
            p3_gui.P3_UI_Module.SetFieldBindings(Me.txtamenity_id, Me.myamenity, "amenity_id", "amenity_id", "text")
            p3_gui.P3_UI_Module.SetFieldBindings(Me.txtdescription, Me.myamenity, "description", "description", "text")
            p3_gui.P3_UI_Module.SetFieldBindings(Me.txtmonthly_cost, Me.myamenity, "monthly_cost", "monthly_cost", "long")

            'Entity Binding 
            p3_gui.P3_UI_Module.SetFieldBindings(Me.txtcreationdate, Me.myamenity, "creationdate", "creationdate", "text")
            p3_gui.P3_UI_Module.SetFieldBindings(Me.txtenteredby, Me.myamenity, "enteredby", "enteredby", "text")
            p3_gui.P3_UI_Module.SetFieldBindings(Me.txtlastupdated, Me.myamenity, "lastupdated", "lastupdated", "text")
            p3_gui.P3_UI_Module.SetFieldBindings(Me.txtlastuser_id, Me.myamenity, "lastuser_id", "lastuser_id", "text")


        Catch excep As Exception
            p3_gui.P3_UI_Module.UIErrorMessage(Me, excep, "amenity_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    '-----------------------------------------------
    'This code handles the screen's Close button
    '-----------------------------------------------
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch excep As Exception
            p3_gui.P3_UI_Module.UIErrorMessage(Me, excep, "amenity_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    '-----------------------------------------------
    'This code handles the screen's DELETE button
    '-----------------------------------------------
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            'Will Delete the Entity using our FORM HELPER
            If p3_gui.P3_UI_Module.FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) = True Then
                p3_gui.P3_UI_Module.StatusMessage("Successfully deleted amenity record with reference [" & strKeyValue & "]", Me)

            End If


        Catch excep As Exception
            p3_gui.P3_UI_Module.UIErrorMessage(Me, excep, "amenity_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    '-----------------------------------------------
    'This code handles the screen's NEW button
    '-----------------------------------------------
    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            p3_gui.P3_UI_Module.NewEntityScreen(Me, strEntity, False)

        Catch excep As Exception
            p3_gui.P3_UI_Module.UIErrorMessage(Me, excep, "amenity_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    '-----------------------------------------------
    'This code handles the screen's VIEW ALL button
    '-----------------------------------------------
    Private Sub cmdAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            p3_gui.P3_UI_Module.ShowEntityList(Me, strEntity)

        Catch excep As Exception
            p3_gui.P3_UI_Module.UIErrorMessage(Me, excep, "amenity_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    '-----------------------------------------------
    'This code handles the screen's Search button
    '-----------------------------------------------
    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            p3_gui.P3_UI_Module.ShowEntitySearch(Me, strEntity)

        Catch excep As Exception
            p3_gui.P3_UI_Module.UIErrorMessage(Me, excep, "amenity_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

    '-----------------------------------------------
    'This code handles the screen's Save button
    '-----------------------------------------------
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If p3_gui.P3_UI_Module.ValidateForm(Me) = False Then
                Exit Sub
            End If

            'Save our data to our dataset
            Me.BindingContext(myamenity).EndCurrentEdit()

            If myamenity.amenity_id.Length < 2 Then
                myamenity.InsertRecord(p3_gui.P3_UI_Module.CoID, p3_gui.P3_UI_Module.SiteID, p3_gui.P3_UI_Module.thisUser.user_id)
                KeyValue = myamenity.amenity_id

                'Rebind to the new id
                Bind_Controls()
            Else
                myamenity.UpdateRecord(p3_gui.P3_UI_Module.CoID, p3_gui.P3_UI_Module.SiteID, p3_gui.P3_UI_Module.thisUser.user_id)
            End If


            Me.BindingContext(myamenity).EndCurrentEdit()


            'Re-query our data
            myamenity.GetRecord(p3_gui.P3_UI_Module.CoID, p3_gui.P3_UI_Module.SiteID, p3_gui.P3_UI_Module.thisUser.user_id)

            'ReBind the screen
            Me.BindingContext(myamenity).ResumeBinding()

            'Update the popup form values (if it's a popup form)
            'Or update the main form data grid
            If frmOpner Is Nothing = False Then
                If frmOpner.text = "" Then
                    'Nothing
                Else
                    frmOpner.LoadMainListView()
                End If
            End If

            'Update the main tree control
            Try
                Dim clsX As Object
                clsX = Me.MdiParent
                If Me.MdiParent Is Nothing = False Then
                    clsX.RefreshExplorerNode("amenity")
                End If
            Catch ex As Exception
            End Try

            p3_gui.P3_UI_Module.StatusMessage("Record updated/saved.", Me)

        Catch excep As Exception
            p3_gui.P3_UI_Module.UIErrorMessage(Me, excep, "amenity_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#Region "Auto Generated Code, PLEASE DO NOT EDIT"

    Private Sub amenity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        p3_gui.P3_UI_Module.Form_KeyPress_Handler(Me, sender, e)

    End Sub

    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtamenity_id.KeyPress, txtdescription.KeyPress, txtmonthly_cost.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress
        p3_gui.P3_UI_Module.Control_KeyPress_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtamenity_id.Enter, txtdescription.Enter, txtmonthly_cost.Enter, txtcreationdate.Enter, txtenteredby.Enter, txtlastupdated.Enter, txtlastuser_id.Enter
        p3_gui.P3_UI_Module.Control_Enter_Handler(Me, sender, e)

    End Sub

    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtamenity_id.Leave, txtdescription.Leave, txtmonthly_cost.Leave, txtcreationdate.Leave, txtenteredby.Leave, txtlastupdated.Leave, txtlastuser_id.Leave
        p3_gui.P3_UI_Module.Control_Leave_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtamenity_id.Validated, txtdescription.Validated, txtmonthly_cost.Validated, txtcreationdate.Validated, txtenteredby.Validated, txtlastupdated.Validated, txtlastuser_id.Validated
        p3_gui.P3_UI_Module.Control_Validated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtamenity_id.Invalidated, txtdescription.Invalidated, txtmonthly_cost.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated
        p3_gui.P3_UI_Module.Control_Invalidated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtamenity_id.GotFocus, txtdescription.GotFocus, txtmonthly_cost.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus
        p3_gui.P3_UI_Module.Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtamenity_id.LostFocus, txtdescription.LostFocus, txtmonthly_cost.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus
        p3_gui.P3_UI_Module.Control_LostFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtamenity_id.TextChanged, txtdescription.TextChanged, txtmonthly_cost.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged
        p3_gui.P3_UI_Module.Control_TextChanged_Handler(Me, sender, e)
    End Sub

#End Region

End Class
