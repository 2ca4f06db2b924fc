' Collects a note, an added cost and an optional technician or vendor for the job in myJob, then
' saves them as a new clsjob_activity record. The caller must set myJob before the form loads.
' Load fills cboSubmittedBy with technicians, and toggling chkTechnician reloads it with
' technicians or vendors. That choice decides whether the selected key goes into technician_id or
' vendor_id. Picking "< Add New >" opens the matching entity screen, and the add button validates,
' inserts and closes the form.
Imports P3Logic

Public Class frmNewJobActivity

    ''' <summary>
    ''' Job the new activity belongs to; it is set by the caller, and its job_id is copied into the
    ''' record.
    ''' </summary>
    Public myJob As clsjob

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Becomes True in Load's Finally block, even if loading failed, so CheckedChanged ignores any
    ''' check changes raised before the form has loaded.
    ''' </summary>
    Private iLoaded As Boolean = False
    Private Sub frmJobActivity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Without a job there is nothing to attach the activity to, so the form closes at
            ' once.
            If myJob Is Nothing Then
                Me.Close()
                Exit Sub
            End If

            Dim sSQL As String
            sSQL = "exec p3_ui_get_technician_all '" & CoID & "'," & SiteID

            ' Only this initial load adds the "< Add New >" entry; later reloads from
            ' chkTechnician add just the none entry.
            PopulateCombo(cboSubmittedBy, "technician_id", "t_name", "technician", sSQL, comboBlankEntries.sAddNewAndNoneStrings, "", "")
            cmdAddActivity.ImageList = P3ImageList32
            cmdAddActivity.ImageIndex = 12

            Me.ActiveControl = txtNote
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "frmJobActivity_Load", "")
        Finally
            iLoaded = True
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cboSubmittedBy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSubmittedBy.SelectedIndexChanged
        Try
            If chkTechnician.Checked Then
                ' The checkbox decides which kind of entity the add screen creates, matching the
                ' list currently shown in the combo.
                If cboSubmittedBy.SelectedItem = "< Add New >" Then
                    P3_UI_Module.NewEntityScreen(Me, "technician", True)
                End If
            Else
                If cboSubmittedBy.SelectedItem = "< Add New >" Then
                    P3_UI_Module.NewEntityScreen(Me, "vendor", True)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdAddActivity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddActivity.Click
        Try
            ' Validate required fields
            If txtNote.Text.Trim.Length < 1 Then
                MsgBox("Work Order Comment or Description is required for new work orders!", MsgBoxStyle.Critical, Application.ProductName)
                txtNote.Focus()
                Exit Sub
            End If

            ' A dollar sign is stripped first, so "$12.50" becomes "12.50" and passes IsNumeric.
            ' An empty field fails, so the user must enter at least 0.
            txtAddedCost.Text = txtAddedCost.Text.Replace("$", "")
            If Not IsNumeric(txtAddedCost.Text) Then
                MsgBox("Invalid Added cost field!", MsgBoxStyle.Critical, Application.ProductName)
                txtAddedCost.Focus()
                Exit Sub
            End If

            Dim jobActivity As New clsjob_activity

            With jobActivity
                .job_id = myJob.job_id
                If chkTechnician.Checked Then
                    ' Index 0 leaves the id unset; the chosen key is stored in technician_id or
                    ' vendor_id, never both.
                    If cboSubmittedBy.SelectedIndex > 0 Then
                        .technician_id = GetComboKey(cboSubmittedBy.SelectedItem)
                    End If
                Else
                    If cboSubmittedBy.SelectedIndex > 0 Then
                        .vendor_id = GetComboKey(cboSubmittedBy.SelectedItem)
                    End If
                End If

                .comment = txtNote.Text
                ' Safe to convert here because IsNumeric already passed; "12.50" becomes 12.5D.
                .cost = CDec(txtAddedCost.Text)


                ' The record is written with the module-level company, site and current user ids.
                .InsertRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, thisUser.user_id)

            End With
            jobActivity = Nothing

            txtNote.ResetText()
            txtAddedCost.Text = 0
            Me.ActiveControl = cboSubmittedBy

            Me.Close()

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "cmdAddActivity_Click", "")
        End Try
    End Sub

    Private Sub chkTechnician_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTechnician.CheckedChanged
        Try
            ' The reload calls PopulateCombo, which replaces the combo's entries, so any earlier
            ' selection is lost.
            If Not iLoaded Then Exit Sub
            Dim sSQL As String
            If chkTechnician.Checked Then
                sSQL = "exec p3_ui_get_technician_all '" & CoID & "'," & SiteID

                PopulateCombo(cboSubmittedBy, "technician_id", "t_name", "technician", sSQL, comboBlankEntries.sNoneString, "", "")
            Else
                sSQL = "exec p3_ui_get_vendor_all '" & CoID & "'," & SiteID

                PopulateCombo(cboSubmittedBy, "vendor_id", "t_name", "vendor", sSQL, comboBlankEntries.sNoneString, "", "")
            End If

            Me.ActiveControl = cboSubmittedBy
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "chkTechnician_CheckedChanged", "")
        End Try
    End Sub
End Class
