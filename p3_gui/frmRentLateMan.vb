' Lists leases with unposted rent for a chosen month and posts a rent charge for the ones the user
' checks. Load fills the month combo and the list, and picking another month reloads the list.
' Posting reads each checked lease, sends one transaction per lease through clsBusinessLogic,
' refreshes the MDI parent's explorer and reloads the list. The iLoading flag, shared by Load and
' the combo handler, stops a second reload while the combo is being filled.
Imports P3Logic


Public Class frmRentLateMan
    Inherits clsP3DetailForm
    ''' <summary>
    ''' True only while Load runs, so SelectedIndexChanged events raised while the combo is
    ''' populated do nothing.
    ''' </summary>
    Dim iLoading As Boolean


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

    Private Sub frmRentLateMan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor
            iLoading = True

            ' The earliest month offered is 60 months before today; PopulateRentMonthCombo decides
            ' the rest of the range and the initial selection.
            PopulateRentMonthCombo(cboMonth, Now.AddMonths(-60))
            LoadAllTenantsWithNoRentByMonth(lvwRent, GetComboKey(cboMonth.SelectedItem))
            txtCount.Text = "(" & lvwRent.Items.Count & ") Lease(s) with Unposted Rent for select period. "
        Catch ex As Exception
            UIErrorMessage(Me, ex, "frmRentLateMan_Load", "")
        Finally
            ' Cleared in Finally, so a failed load still leaves month changes working.
            iLoading = False

            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cboMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMonth.SelectedIndexChanged
        Try
            If iLoading Then Exit Sub
            Cursor.Current = Cursors.WaitCursor
            LoadAllTenantsWithNoRentByMonth(lvwRent, GetComboKey(cboMonth.SelectedItem))
            txtCount.Text = "(" & lvwRent.Items.Count & ") Lease(s) with Unposted Rent for select period. "
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cboMonth_SelectedIndexChanged", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Dim itm As ListViewItem
        Try
            For Each itm In lvwRent.Items
                itm.Checked = True
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Unchecks every lease; any error is silently ignored, as in the select-all handler.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim itm As ListViewItem
        Try
            For Each itm In lvwRent.Items
                itm.Checked = False
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdPostNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPostNow.Click
        Dim itm As ListViewItem
        Dim bl As clsBusinessLogic
        Dim lse As clslease
        Dim frmParent As Object
        Try
            ' Posting needs at least one checked lease and a Yes confirmation; either refusal
            ' exits before anything is written.
            If lvwRent.CheckedItems.Count < 1 Then
                MsgBox("Please select the leases to post!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Application.ProductName)
                Exit Sub
            ElseIf MsgBox("Post rent for the selected " & lvwRent.CheckedItems.Count & " leases. Are you sure?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) <> MsgBoxResult.Yes Then
                Exit Sub
            Else
                Cursor.Current = Cursors.WaitCursor

                bl = New clsBusinessLogic
                For Each itm In lvwRent.CheckedItems
                    lse = New clslease
                    ' The item's Text holds the lease id, which GetRecord uses to load tenant,
                    ' rent and property.
                    lse.lease_id = itm.Text
                    lse.GetRecord(CoID, SiteID, thisUser.user_id)
                    ' Posts one charge of the lease's rent, using the selected month key as the
                    ' period and in both descriptions. If a lease fails, the charges already
                    ' posted remain, and the outer Catch skips the reload.
                    bl.ProcessTrans(CoID, SiteID, lse.tenant_id, "9001", "", lse.rent, GetComboKey(cboMonth.SelectedItem), "Rent Charge for " & GetComboKey(cboMonth.SelectedItem), "Rent Charge for " & GetComboKey(cboMonth.SelectedItem), lse.property_id, lse.lease_id, thisUser.user_id, "", "", GetComboKey(cboMonth.SelectedItem), False, Nothing, "")
                Next
                Try
                    'Refresh the tenant explorer.
                    frmParent = MdiParent
                    ' frmParent is typed Object, so RefreshExplorerNode is late-bound; any failure
                    ' there is swallowed so the list still reloads.
                    If Not MdiParent Is Nothing Then
                        frmParent.RefreshExplorerNode("rr")
                    End If
                Catch ex As Exception
                End Try
                ' Reloads the list for the same month and updates the count.
                LoadAllTenantsWithNoRentByMonth(lvwRent, GetComboKey(cboMonth.SelectedItem))
                txtCount.Text = "(" & lvwRent.Items.Count & ") Lease(s) with Unposted Rent for select period. "
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdPostNow_Click", "")
        Finally

            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
End Class
