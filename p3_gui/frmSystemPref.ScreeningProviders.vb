' Handles deleting users and filling the screening-provider combo on the system preferences form.
' The provider list is fetched from the P3System web service each time the Advanced tab is
' selected or reload is clicked. Each combo item is a display name, then 100 spaces and
' "--COLUMN1--", then the provider id. The company's current ts_provider_id is then passed to
' SetComboItem. Most errors are swallowed silently; only a failed service call shows a message.
Option Strict Off
Option Explicit On
Imports P3Logic.modStartUp
Imports P3Logic.clsGeneral
Imports P3Logic.modGeneral
Imports P3Logic.clsArrangement
Partial Public Class frmSystemPref
    Inherits p3_gui.clsP3DetailForm

    Private Sub cmdDeleteUser_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDeleteUser.Click

        Try

            If Me.lvwUser.SelectedItems.Count > 0 Then
                ' The three in-built account tags are rejected before any delete is attempted.
                If Me.lvwUser.SelectedItems.Item(0).Tag = "P3Admin" _
           Or Me.lvwUser.SelectedItems.Item(0).Tag = "P3Emergency" _
           Or Me.lvwUser.SelectedItems.Item(0).Tag = "P3Guest" Then

                    MsgBox("Cannot delete in-built System Accounts!", MsgBoxStyle.Critical, Application.ProductName)
                    Exit Sub

                End If
                ' Deletes the co_user row keyed by user_id, then reloads the list so the removed
                ' user disappears.
                DeleteEntity_by_Key("user_id", "co_user", CStr(Me.lvwUser.SelectedItems.Item(0).Tag), Me)
                LoadUsers()

            Else
                MsgBox("Please select the record to delete!", MsgBoxStyle.Exclamation, Application.ProductName)
            End If


        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Both tab events trigger the same reload, so switching to Advanced always refetches
    ''' providers.
    ''' </summary>
    Private Sub TabControl1_TabIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.TabIndexChanged
        Try

            If Me.TabControl1.SelectedTab Is Me.tbpAdvanced Then

                Call LoadTSProviders()
            End If

        Catch ex As Exception
        End Try

    End Sub

    Private Sub TabControl1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectionChanged
        Try

            If Me.TabControl1.SelectedTab Is Me.tbpAdvanced Then

                Call LoadTSProviders()
            End If

        Catch ex As Exception
        End Try

    End Sub
    Public Sub LoadTSProviders()

        Dim ds As DataSet
        Dim dr As DataRow
        Dim myTS As Object
        Try

            Me.cboTSProviders.Items.Clear()
            ' The placeholder has nothing after the marker and is selected first, so the combo
            ' keeps a selection if the fetch fails or returns nothing.
            Me.cboTSProviders.Items.Add("< None Specified >" & Space(100) & "--COLUMN1--")
            Me.cboTSProviders.SelectedIndex = 0

            'Go get from Server

            Try

                myTS = New p3_gui.P3SystemWS2.P3System
                ds = myTS.GetScreeningProviders(CoID)
                ' Returning on zero rows skips SetComboItem, leaving the placeholder selected.
                If ds.Tables(0).Rows.Count < 1 Then
                    Exit Sub
                End If
                For Each dr In ds.Tables(0).Rows

                    ' Provider "Alpha" with id 7 becomes "Alpha" + 100 spaces + "--COLUMN1--7",
                    ' which pushes the id past the visible width.
                    Me.cboTSProviders.Items.Add(dr("provider_name") & Space(100) & "--COLUMN1--" & dr("ts_provider_id"))
                Next

            Catch ex As Exception

                ' Exiting here also skips restoring the company's saved provider.
                MsgBox("Error [" & ex.Message & "] retrieving list of Screening Providers from Property3 Servers.", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End Try

            Call SetComboItem(Me.cboTSProviders, Me.mym_company.ts_provider_id)


        Catch ex As Exception

        End Try


    End Sub

    Private Sub cmdProviderReload_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProviderReload.Click
        Try

            Call LoadTSProviders()

        Catch ex As Exception
        End Try

    End Sub

End Class
