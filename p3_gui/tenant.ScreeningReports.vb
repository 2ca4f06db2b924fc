' Requests, lists, opens and deletes tenant screening reports for the tenant shown on this detail
' form. The request handler checks the tenant's required fields, the report type and the screening
' password, and asks for confirmation before calling RequestTenantScreeningReport.
' LoadCreditReports fills lvwCredit from the ts_report table for the current tenant. The view and
' delete handlers depend on that list's column order: the report id comes first and the file path
' fourth. Requesting and deleting both reload the list afterward so it shows the change, and
' errors in each handler are passed to UIErrorMessage with the handler's name.
Imports P3Logic
Imports P3DataLib
Partial Public Class tenant
    Inherits clsP3DetailForm

    Private Sub cmdRequestReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRequestReport.Click
        Try
            ' The Finally block restores the cursor on every early Exit Sub below as well as after
            ' errors.
            Cursor.Current = Cursors.WaitCursor
            If txtlast_name.Text.Trim.Length < 1 Then
                MsgBox("Tenant Last Name is required!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            If txtfirst_name.Text.Trim.Length < 1 Then
                MsgBox("Tenant First Name is required!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If

            If txtssn.Text.Trim.Length < 1 Then
                MsgBox("Tenant Social Security Number is required!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            If txtaddress.Text.Trim.Length < 1 Then
                MsgBox("Tenant Address is required!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            If txtcity.Text.Trim.Length < 1 Then
                MsgBox("Tenant City is required!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            If txtstate.Text.Trim.Length < 1 Then
                MsgBox("Tenant State is required!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            If txtzip.Text.Trim.Length < 1 Then
                MsgBox("Tenant Zip is required!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            If txtdob.Text.Trim.Length < 1 Then
                MsgBox("Tenant Date Of Birth is required!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If

            ' An index of 0 is treated the same as no selection, so the first list entry cannot be
            ' requested.
            If cboReportType.SelectedIndex <= 0 Then
                MsgBox("Please select the Tenant Screening Report Type!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            If txtTSPassword.Text.Trim.Length < 1 Then
                MsgBox("Tenant Screening password is required!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            ' This comparison is exact and untrimmed, unlike the emptiness check above, so
            ' surrounding spaces make the passwords differ.
            If txtTSPassword.Text <> thisConfig.ts_pwd Then
                MsgBox("Tenant Screening password does not match the password defined in the Tenant Screening settings!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            If MsgBox("Request a new credit report, per report fees may apply with your Tenant Provider. Are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Application.ProductName) <> MsgBoxResult.Yes Then
                Exit Sub
            End If
            ' The list is reloaded only after the request returns without throwing, so a failed
            ' request leaves the list unchanged.
            RequestTenantScreeningReport(mytenant, GetComboKey(CStr(cboReportType.SelectedItem)))
            LoadCreditReports()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdRequestReport_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Sub LoadCreditReports()
        ' When tenant_id is empty, nothing is queried and lvwCredit keeps whatever it already
        ' shows.
        If mytenant.tenant_id.Length > 0 Then
            ' The column order here fixes the subitem indexes used elsewhere: Text is ts_report_id
            ' and SubItems(3) is file_name. Style 101 formats the creation date as mm/dd/yyyy.
            ' Single quotes in the id are doubled to keep the literal intact.
            Dim sqlstring As String = "select ts_report_id, convert(varchar(12),creationdate,101),ts_report_type_id, file_name from ts_report where tenant_id = '" & mytenant.tenant_id.Replace("'", "''") & "'"
            LoadListView(Me.lvwCredit, sqlstring, P3_UI_Module.P3ImageList, P3Icons.iconDocument, 0, False, "ts_report_id", "", "", False)
        End If
    End Sub
    Private Sub cmdViewReport_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkViewReport.LinkClicked
        Try
            If lvwCredit.SelectedItems.Count > 0 Then
                ' Opens the stored report file with the program associated with its type.
                System.Diagnostics.Process.Start(lvwCredit.SelectedItems(0).SubItems(3).Text)
            Else
                MsgBox("Please select the Credit Report to view!", MsgBoxStyle.Exclamation, Application.ProductName)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdViewReport_Click", "")
        End Try
    End Sub
    Private Sub cmdDeleteReport_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDeleteReport.LinkClicked
        Try
            If lvwCredit.SelectedItems.Count > 0 Then
                If MsgBox("Delete selected credit report, are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Application.ProductName) = MsgBoxResult.Yes Then
                    Dim myclsts_report As New clsts_report
                    ' The selected row's first column holds ts_report_id, which keys the record to
                    ' load and delete.
                    myclsts_report.ts_report_id = lvwCredit.SelectedItems(0).Text
                    myclsts_report.GetRecord(P3_UI_Module.CoID, P3_UI_Module.thisUser.user_id)
                    myclsts_report.DeleteRecord(P3_UI_Module.CoID, P3_UI_Module.thisUser.user_id)
                    Try
                        ' A failure to delete the file is ignored, so the database record stays
                        ' removed and the list still reloads.
                        System.IO.File.Delete(lvwCredit.SelectedItems(0).SubItems(3).Text)
                    Catch ex As Exception

                    End Try
                    LoadCreditReports()
                End If
            Else
                MsgBox("Please select the Credit Report to view!", MsgBoxStyle.Exclamation, Application.ProductName)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdDeleteReport_Click", "")
        End Try
    End Sub

    Private Sub lvwTenantLedger_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTenantLedger.SelectedIndexChanged

    End Sub

End Class
