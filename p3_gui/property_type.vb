' Edits one property_type record held in a clsproperty_type object whose properties are bound to
' the form's text boxes. Setting KeyValue loads the record by id. Load formats the form and binds
' the boxes. Save validates, commits pending edits, then inserts or updates depending on whether a
' key was set, reloads, and refreshes the opener's list and the MDI parent's explorer node. Every
' text box sends its keyboard, focus, validation and text events to shared module handlers, so
' field behaviour matches other detail forms. Option Strict Off lets the calls on frmOpner and
' objParent be resolved at run time.
Option Strict Off
Option Explicit On 

Imports p3_gui.P3_UI_Module
Imports P3DataLib.AppConst
Imports P3DataLib.Functions
Imports P3Logic


Public Class property_type
    Inherits clsP3DetailForm

    ''' <summary>
    ''' The object every text box is bound to. KeyValue's setter swaps in a new instance, and
    ''' bindings made from the old instance do not follow it, which is why Save calls Bind_Controls
    ''' after setting the key.
    ''' </summary>
    Public myproperty_type As New clsproperty_type()

    ''' <summary>
    ''' An empty or Nothing key marks a record not yet stored, since Len returns 0 for Nothing. It
    ''' is set only through KeyValue, so editing the id box changes myproperty_type.property_type_id
    ''' but not this value.
    ''' </summary>
    Private strKeyValue As String

    ''' <summary>
    ''' The getter returns the key the form was opened or saved with, not the current id on the
    ''' bound object. Delete and Save rely on this value.
    ''' </summary>
    Public Property KeyValue() As String

        Get
            Return strKeyValue

        End Get

        Set(ByVal value As String)
            strKeyValue = value
            ' A new instance ensures no field of a previously loaded record survives into the
            ' record about to be fetched.
            myproperty_type = New clsproperty_type()

            myproperty_type.property_type_id = strKeyValue

            ' The fetch is scoped by the module's company and site and the current user, the same
            ' three arguments the insert and update calls use.
            myproperty_type.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, thisUser.user_id)

        End Set


    End Property


    ''' <summary>
    ''' strKeyName and strEntity name the table and key column for the shared delete, list, search
    ''' and formatting helpers.
    ''' </summary>
    Public strKeyName As String = "property_type_id"

    Public strKeyName2 As String = ""

    Public strEntity As String = "property_type"

    Public myBus As New clsBusinessLogic

    'constructor instantiates our bus object
    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The status text is chosen from the bound object's id. A form opened with KeyValue "12" has
    ''' an id of length 2 and reports viewing. A form shown without a key has length 0 and asks for
    ''' a new record.
    ''' </summary>
    Private Sub property_type_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' The Finally block resets the cursor, so an exception in formatting or binding still
            ' restores it.
            Cursor.Current = Cursors.WaitCursor


            Standard_Form_Load_Formatting(Me, strEntity)
            Bind_Controls()
            If Len(myproperty_type.property_type_id) > 0 Then

                StatusMessage("Viewing property_type record with reference [" & strKeyValue & "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As Exception

            UIErrorMessage(Me, ex, "property_type_Load", "")

        Finally

            Cursor.Current = Cursors.Default

        End Try

    End Sub

    Public Sub Bind_Controls()


        Try


            ' Existing bindings are removed first because Save calls Bind_Controls again after an
            ' insert, and WinForms throws if a second binding targets the same control property.
            ' Only controls placed directly in GroupBox1 are cleared.
            Dim c As Control
            For Each c In GroupBox1.Controls
                c.DataBindings.Clear()
            Next

            SetFieldBindings(txtproperty_type_id, myproperty_type, "property_type_id", "property_type_id", "text")
            ' The code field is the only one passed "long" rather than "text" as the last
            ' argument.
            SetFieldBindings(txtproperty_type_code, myproperty_type, "property_type_code", "property_type_code", "long")
            SetFieldBindings(txtdescription, myproperty_type, "description", "description", "text")
            SetFieldBindings(txtcreationdate, myproperty_type, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, myproperty_type, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastupdated, myproperty_type, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, myproperty_type, "lastuser_id", "lastuser_id", "text")

        Catch ex As Exception

            UIErrorMessage(Me, ex, "property_type_Bind_Controls_Click", "")

        Finally

            Cursor.Current = Cursors.Default

        End Try


    End Sub


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try


            Me.Close()


        Catch ex As Exception

            UIErrorMessage(Me, ex, "property_type_cmdClose_Click", "")

        Finally

            Cursor.Current = Cursors.Default

        End Try
    End Sub


    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Try

            ' The delete is keyed on strKeyValue, so an unsaved form passes an empty key. The
            ' success message appears only when the helper returns True, and the form stays open
            ' afterward.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                StatusMessage("Successfully deleted property_type record with reference [" & strKeyValue & "]", Me)
            End If


        Catch ex As Exception

            UIErrorMessage(Me, ex, "property_type_cmdDelete_Click", "")

        Finally

            Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click

        Try

            NewEntityScreen(Me, strEntity, False)


        Catch ex As Exception

            UIErrorMessage(Me, ex, "property_type_cmdNew_Click", "")

        Finally

            Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try

            ShowEntityList(Me, strEntity)

        Catch ex As Exception

            UIErrorMessage(Me, ex, "property_type_cmdAll_Click", "")

        Finally

            Cursor.Current = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only if attached elsewhere with AddHandler.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try


            ShowEntitySearch(Me, strEntity)


        Catch ex As Exception

            UIErrorMessage(Me, ex, "property_type_cmdSearch_Click", "")

        Finally

            Cursor.Current = Cursors.Default

        End Try
    End Sub


    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Try

            ' Failing validation leaves before anything is committed to the object or stored.
            If Not ValidateForm(Me) Then
                Exit Sub
            End If

            ' Pushes text still pending in the bound boxes into myproperty_type, so the insert or
            ' update sees what the user last typed.
            Me.BindingContext(myproperty_type).EndCurrentEdit()

            ' A form opened without a key holds a record not yet stored, so it is inserted; a
            ' form opened on a record, whatever the length of its id, updates it.
            If Len(strKeyValue) = 0 Then
                'Its a new record
                myproperty_type.InsertRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, thisUser.user_id)
                ' The id on the object after the insert becomes the form's key. The KeyValue
                ' setter then builds and loads a new object, so the boxes must be rebound to it on
                ' the next line.
                Me.KeyValue = myproperty_type.property_type_id

                Bind_Controls()

            Else
                'Its an existing record
                myproperty_type.UpdateRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, thisUser.user_id)

            End If

            ' A second commit, needed because Bind_Controls may have left a fresh current edit on
            ' the rebound object.
            Me.BindingContext(myproperty_type).EndCurrentEdit()

            ' Reloads from the store so values filled in during the insert or update show in the
            ' boxes. After an insert this is a second load, following the one done by the KeyValue
            ' setter.
            myproperty_type.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, thisUser.user_id)

            Me.BindingContext(myproperty_type).ResumeBinding()

            ' The opener's list is refreshed only when an opener exists and its caption is not
            ' empty. The call is late bound.
            If Not frmOpner Is Nothing Then
                If frmOpner.text <> "" Then
                    frmOpner.LoadMainListView()
                End If
            End If

            ' MdiParent is held as Object so RefreshExplorerNode resolves at run time. The refresh
            ' is skipped when the form is not an MDI child.
            Dim objParent As Object = MdiParent
            If Not MdiParent Is Nothing Then
                objParent.RefreshExplorerNode("property_type")
            End If

            StatusMessage("Record updated/saved.", Me)
        Catch ex As Exception

            UIErrorMessage(Me, ex, "property_type_cmdSave_Click", "")

        Finally

            Cursor.Current = Cursors.Default

        End Try

    End Sub


    ''' <summary>
    ''' Fires for keys the form itself receives, or for all keys when KeyPreview is on, before the
    ''' focused box sees them.
    ''' </summary>
    Private Sub property_type_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress


        Form_KeyPress_Handler(Me, sender, e)

    End Sub

    ''' <summary>
    ''' The seven bound boxes share one handler. A new field must be added to this and every
    ''' following Handles list, as well as to Bind_Controls.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtproperty_type_id.KeyPress, _
                                                                                     txtdescription.KeyPress, _
                                                                                     txtlastuser_id.KeyPress, _
                                                                                     txtproperty_type_code.KeyPress, _
                                                                                     txtcreationdate.KeyPress, _
                                                                                     txtenteredby.KeyPress, _
                                                                                     txtlastupdated.KeyPress

        Control_KeyPress_Handler(Me, sender, e)

    End Sub

    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtproperty_type_id.Enter, _
                                                                                     txtproperty_type_code.Enter, _
                                                                                     txtdescription.Enter, _
                                                                                     txtcreationdate.Enter, _
                                                                                     txtenteredby.Enter, _
                                                                                     txtlastupdated.Enter, _
                                                                                     txtlastuser_id.Enter

        Control_Enter_Handler(Me, sender, e)

    End Sub

    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtproperty_type_id.Leave, _
                                                                                         txtproperty_type_code.Leave, _
                                                                                         txtdescription.Leave, _
                                                                                         txtcreationdate.Leave, _
                                                                                         txtenteredby.Leave, _
                                                                                         txtlastupdated.Leave, _
                                                                                         txtlastuser_id.Leave

        Control_Leave_Handler(Me, sender, e)

    End Sub

    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtproperty_type_id.Validated, _
                                                                                             txtproperty_type_code.Validated, _
                                                                                             txtdescription.Validated, _
                                                                                             txtcreationdate.Validated, _
                                                                                             txtenteredby.Validated, _
                                                                                             txtlastupdated.Validated, _
                                                                                             txtlastuser_id.Validated

        Control_Validated_Handler(Me, sender, e)

    End Sub

    ''' <summary>
    ''' Invalidated is raised when a box needs repainting, not when its validation fails.
    ''' </summary>
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtproperty_type_id.Invalidated, _
                                                                                             txtproperty_type_code.Invalidated, _
                                                                                             txtdescription.Invalidated, _
                                                                                             txtcreationdate.Invalidated, _
                                                                                             txtenteredby.Invalidated, _
                                                                                             txtlastupdated.Invalidated, _
                                                                                             txtlastuser_id.Invalidated

        Control_Invalidated_Handler(Me, sender, e)

    End Sub

    ''' <summary>
    ''' GotFocus and LostFocus fire in addition to Enter and Leave. With keyboard focus changes the
    ''' order is Enter, GotFocus, then Leave, Validating, Validated, LostFocus.
    ''' </summary>
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtproperty_type_id.GotFocus, _
                                                                                             txtproperty_type_code.GotFocus, _
                                                                                             txtdescription.GotFocus, _
                                                                                             txtcreationdate.GotFocus, _
                                                                                             txtenteredby.GotFocus, _
                                                                                             txtlastupdated.GotFocus, _
                                                                                             txtlastuser_id.GotFocus

        Control_GotFocus_Handler(Me, sender, e)

    End Sub

    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtproperty_type_id.LostFocus, _
                                                                                             txtproperty_type_code.LostFocus, _
                                                                                             txtdescription.LostFocus, _
                                                                                             txtcreationdate.LostFocus, _
                                                                                             txtenteredby.LostFocus, _
                                                                                             txtlastupdated.LostFocus, _
                                                                                             txtlastuser_id.LostFocus

        Control_LostFocus_Handler(Me, sender, e)

    End Sub

    ''' <summary>
    ''' Also fires when a binding writes a value into a box, such as during Bind_Controls or the
    ''' reload after Save, not only when the user types.
    ''' </summary>
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtproperty_type_id.TextChanged, _
                                                                                             txtproperty_type_code.TextChanged, _
                                                                                             txtdescription.TextChanged, _
                                                                                             txtcreationdate.TextChanged, _
                                                                                             txtenteredby.TextChanged, _
                                                                                             txtlastupdated.TextChanged, _
                                                                                             txtlastuser_id.TextChanged

        Control_TextChanged_Handler(Me, sender, e)

    End Sub

End Class
