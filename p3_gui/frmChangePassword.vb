Option Strict On
Option Explicit On

Imports MagicLibrary
Imports p3DataLib.p3DataLayer

Imports System.Windows.Forms
Imports System.InvalidOperationException

''' <summary>
''' A form where the signed-in user changes their own password. Clicking Change reloads the user's
''' record for CoID and SiteID, then checks three things in turn: the old password, the new
''' password's length, and that the confirmation matches. Only then does it assign the new password
''' to thisUser, save it with UpdateRecord, report success and close. Keyboard, focus, validation
''' and text-change events from the form and its three text boxes are all passed to shared handlers,
''' with the form and sender passed along.
''' </summary>
Public Class frmChangePassword

	Public Sub New()
        MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    Private Sub frmChangePassword_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Setting ActiveControl on load puts the cursor in the old password box, so the user can
        ' start typing without clicking.
        ActiveControl = txtOld
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Any exception from Close is caught and ignored, so Cancel never shows an error.
        Try
            ' Close this form
            Close()

        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdChange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChange.Click
        Try
            ' The record is reread before the check, so the old password is compared against the
            ' stored value rather than whatever thisUser held in memory.
            thisUser.GetRecord(CoID, SiteID, thisUser.user_id)
            ' ----------------------------------------------------------------------
            ' Validate the user's input and set and check if OK to change password.
            ' ----------------------------------------------------------------------
            If txtOld.Text <> thisUser.password Then
                ' Each failed check shows its message and exits before any assignment, so
                ' thisUser.password keeps its loaded value and nothing is saved. The checks run in
                ' order, so a wrong old password is reported even when the new one is also too
                ' short.
                MsgBox("A valid old password is required!", MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            ElseIf txtNew.Text.Length < 4 Then
                ' The check counts characters: a three-character entry like "abc" is rejected,
                ' while "abcd" (four) passes.
                MsgBox("A valid new password is required! Has to be at least four (4) characters.", MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            ElseIf txtNew.Text <> txtConfirm.Text Then
                ' The new and confirm boxes must match exactly, so a typo in either one stops the
                ' change before anything is saved.
                MsgBox("The new password and confirm password are not the same!", MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            Else
                ' Assign new password.
                thisUser.password = txtNew.Text
            End If
            ' ----------------------------------------------------------------------
            ' Change password.
            ' ----------------------------------------------------------------------
            thisUser.UpdateRecord(CoID, SiteID, thisUser.user_id)
            ' This line runs only when UpdateRecord returns without throwing. If GetRecord or
            ' UpdateRecord throws, control jumps to Catch, which skips this message and Close and
            ' leaves the form open.
            MsgBox("Your password has been changed successfully!", MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Information, Application.ProductName)
            Close()

        Catch ex As Exception
            ' The method name is passed along with the form and exception so the shared error
            ' handler can report where the failure happened.
            UIErrorMessage(Me, ex, "cmdChange_Click", "")
        End Try
    End Sub

    Private Sub job_KeyPress(ByVal sender As Object, _
                           ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                           Handles MyBase.KeyPress
        ' Key presses at the form level go to the shared form handler.
        Form_KeyPress_Handler(Me, sender, e)
    End Sub
    '------------------------------------------------------------------------------------------
    ' Control events.
    '------------------------------------------------------------------------------------------
    Public Sub KeyPressHandler(ByVal sender As Object, _
                        ByVal e As KeyPressEventArgs) _
                        Handles txtOld.KeyPress, txtNew.KeyPress, txtConfirm.KeyPress
        ' One handler serves all three password boxes. The shared routine receives the sender,
        ' which tells it which box raised the event.
        Control_KeyPress_Handler(Me, sender, e)
    End Sub
    '------------------------------------------------------------------------------------------
    ' Entering and leaving control.
    '------------------------------------------------------------------------------------------
    Public Sub Control_Enter(ByVal sender As Object, _
                        ByVal e As System.EventArgs) _
                        Handles txtConfirm.Enter, txtNew.Enter, txtOld.Enter
        ' Entering any of the three boxes is handed to the shared enter routine.
        Control_Enter_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Leave(ByVal sender As Object, _
                        ByVal e As System.EventArgs) _
                        Handles txtConfirm.Leave, txtNew.Leave, txtOld.Leave
        ' Leaving a box is handed to the shared leave routine, which pairs with Control_Enter.
        Control_Leave_Handler(Me, sender, e)
    End Sub
    '------------------------------------------------------------------------------------------
    ' Control validation.
    '------------------------------------------------------------------------------------------
	Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
		Handles txtConfirm.Validated, txtNew.Validated, txtOld.Validated
		' Validation results for each box go to the shared routine, together with the form.
		Control_Validated_Handler(Me, sender, e)
	End Sub
    Public Sub Control_InValidated(ByVal sender As Object, _
                        ByVal e As System.Windows.Forms.InvalidateEventArgs) _
                        Handles txtConfirm.Invalidated, txtNew.Invalidated, txtOld.Invalidated
        ' Repaint invalidation events for the boxes are also forwarded.
        Control_Invalidated_Handler(Me, sender, e)
    End Sub
    '------------------------------------------------------------------------------------------
    ' Change of control.
    '------------------------------------------------------------------------------------------
    Public Sub Control_GotFocus(ByVal sender As Object, _
                        ByVal e As System.EventArgs) _
                        Handles txtConfirm.GotFocus, txtNew.GotFocus, txtOld.GotFocus
        ' Focus gain is forwarded separately from Enter.
        Control_GotFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_LostFocus(ByVal sender As Object, _
                        ByVal e As System.EventArgs) _
                        Handles txtConfirm.LostFocus, txtNew.LostFocus, txtOld.LostFocus
        ' Focus loss is forwarded to the shared routine.
        Control_LostFocus_Handler(Me, sender, e)
    End Sub
    '------------------------------------------------------------------------------------------
    ' Change in contents of control.
    '------------------------------------------------------------------------------------------
    Public Sub Control_TextChanged(ByVal sender As Object, _
                        ByVal e As System.EventArgs) _
                        Handles txtConfirm.TextChanged, txtNew.TextChanged, txtOld.TextChanged
        ' Every text edit in the three boxes calls the shared routine, with the form and sender
        ' passed along.
        Control_TextChanged_Handler(Me, sender, e)
    End Sub
End Class
