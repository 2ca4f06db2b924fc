' A detail form for one property_owner record. Setting KeyValue replaces the business object and
' loads its record for the current company, site and user. On load, the base formatting runs and
' each text box is bound to a field of that object. Save first pushes pending edits from the bound
' controls into the object, then asks it to update the record. Delete, New and All hand the entity
' name to shared helpers. Each handler catches its own errors, reports them through UIErrorMessage
' and resets the cursor in Finally.
Option Strict Off
Option Explicit On

Public Class property_owner
    Inherits clsP3DetailForm

    ''' <summary>
    ''' Bind_Controls binds to whichever instance this field holds when it runs. KeyValue should
    ''' therefore be set before the form loads, or the text boxes stay bound to an earlier object.
    ''' </summary>
    Public myproperty_owner As New P3Logic.clsproperty_owner
    Dim strKeyValue As String
    ''' <summary>
    ''' The delete helper receives this name together with strKeyValue to identify the row.
    ''' </summary>
    Public strKeyName As String = "owner_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "property_owner"

    Public Property KeyValue() As String
        Get
            KeyValue = strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            ' Only owner_id is filled in before GetRecord, so the lookup goes by that single key
            ' plus company, site and user.
            myproperty_owner = New P3Logic.clsproperty_owner

            'add parameters here with dotted notation
            myproperty_owner.owner_id = strKeyValue

            myproperty_owner.GetRecord(CoID, SiteID, thisUser.user_id)

        End Set
    End Property


    Private Sub property_owner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Formatting runs before binding, so the controls are prepared before values are
            ' attached.
            Standard_Form_Load_Formatting(Me, strEntity)
            Bind_Controls()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_owner_Load", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub


#Region "Bind Controls to Business Object"

    Sub Bind_Controls()
        Try
            Dim oControl As Control

            ' Existing bindings are removed so that calling this again does not add a second
            ' binding for the same property. Only the form's direct child controls are cleared
            ' this way.
            For Each oControl In Me.Controls
                oControl.DataBindings.Clear()
            Next


            SetFieldBindings(txtowner_id, myproperty_owner, "owner_id", "owner_id", "text")
            SetFieldBindings(txtproperty_id, myproperty_owner, "property_id", "property_id", "text")
            ' Both fee fields pass "long" as the last argument, while the remaining fields pass
            ' "text".
            SetFieldBindings(txtfee_basis, myproperty_owner, "fee_basis", "fee_basis", "long")
            SetFieldBindings(txtfee_percentage, myproperty_owner, "fee_percentage", "fee_percentage", "long")
            SetFieldBindings(txtcreationdate, myproperty_owner, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, myproperty_owner, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastupdated, myproperty_owner, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, myproperty_owner, "lastuser_id", "lastuser_id", "text")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_owner_Bind_Controls_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

#End Region


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_owner_cmdClose_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub


    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try

            ' strKeyValue comes from the last KeyValue assignment.
            FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue)
            StatusMessage("Record was deleted.", Me)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_owner_cmdDelete_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_owner_cmdNew_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub


    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            ShowEntityList(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_owner_cmdAll_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_owner_cmdSearch_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Committing the current edit writes the focused text box's pending value into the
            ' object. Without it, the last edited field can be left out of UpdateRecord.
            Me.BindingContext(myproperty_owner).EndCurrentEdit()
            myproperty_owner.UpdateRecord(CoID, SiteID, thisUser.user_id)
            StatusMessage("Record updated/saved.", Me)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_owner_cmdSave_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub


    Private Sub property_owner_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Key presses are passed with the form and sender to a shared handler, so the behaviour
        ' matches the other detail forms that use it.
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

End Class
