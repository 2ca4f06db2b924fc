' Removes the selected appliance from the current property in the database and reloads the
' appliance list, and runs a changed-data check when the form closes.
Imports P3DataLib
Imports MagicLibrary
Imports Microsoft.ApplicationBlocks.ApplicationUpdater

Partial Public Class property_details
    Inherits clsP3DetailForm
#Region " Windows Form Designer generated code "

#End Region

    Private Sub cmdRemoveApp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveApp.Click
        'delete an appliance from the property_appliance table
        Try
            ' Only the first selected item is removed, and its Tag is taken as the appliance id.
            If lvwAppliances.SelectedItems.Count > 0 Then
                Dim sSQL As String
                ' Single quotes in both ids are doubled so each value stays inside its SQL string
                ' literal.
                sSQL = "delete from property_appliance" & _
                    " where property_id = '" & Replace(myProperty.property_id, "'", "''") & _
                    "' and appliance_id ='" & Replace(CStr(lvwAppliances.SelectedItems(0).Tag), "'", "''") & "'"
                Dim cData As New classDataLib(ConnectionString)
                cData.ExecuteSQL(sSQL)
                ' Reloads the list from the database so the deleted row no longer shows.
                fillApplianceListView(myProperty.property_id)
            Else
                MsgBox("Please select the item to delete.", MsgBoxStyle.Exclamation, Application.ProductName)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdRemoveApp_Click", "")
        End Try
    End Sub

    Private Sub property_details_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles MyBase.Closing
        'unless an auto save is called for, check if any data has been changed.

        Try
            ' The check receives the closing event's cancel arguments, and any exception it throws
            ' is ignored.
            FormCheckDataChanged(Me, e)
        Catch ex As Exception
        End Try
    End Sub

End Class
