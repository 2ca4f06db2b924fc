' A user control of link labels that works as a launch panel: each link's click handler creates a
' new instance of one form, gives it the MDI parent of whatever form hosts this control, and shows
' it without waiting. Each handler reports any failure in a message box and does nothing else. On
' load, the lnkCheckbook, lnkEnterBills, lnkGL, lnkJournal and lnkPrintChecks links are disabled
' when MaxUnits is below MinGLUnits with GLModuleOn off, or when the current user is not an Admin.
Imports P3Net.Data.Engine
Imports P3Net.Data.LegacyEngine
Imports GLLogic.Data
Imports P3Net.Data.Common

''' <summary>
''' The control keeps no state of its own, and every click opens a fresh, independent form, so
''' clicking the same link twice opens two copies.
''' </summary>
Public Class ctlSmartShortcut
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Search && Register "
    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSearch.LinkClicked
        Try
            Dim frmNew As New frmSearch
            ' FindForm() returns Nothing until the control is placed on a form; the resulting
            ' exception is reported to the user and the window is not opened. If the host form is
            ' not an MDI child, MdiParent is Nothing and the window opens top-level.
            frmNew.MdiParent = Me.FindForm().MdiParent
            frmNew.Show()
        Catch ex As Exception
            ' Only the exception's message is shown, and the form created above is never shown, so
            ' a failed click leaves the screen unchanged.
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub lnkManageRentPosting_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkManageRentPosting.LinkClicked
        Try
            ' This handler and those below follow the same create, set MdiParent, Show steps, so
            ' the note on FindForm in the search handler applies to each of them.
            Dim frmNew As New frmRegister
            frmNew.MdiParent = Me.FindForm().MdiParent
            frmNew.Show()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub lnkPreferences_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            Dim frmNew As New frmSystemPref
            frmNew.MdiParent = Me.FindForm().MdiParent
            frmNew.Show()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
#End Region

#Region " Lease / Property / Tenant "
    Private Sub lnkNewLease_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkNewLease.LinkClicked
        Try
            Dim frmLease As New frmLeaseWiz
            frmLease.MdiParent = Me.FindForm().MdiParent
            frmLease.Show()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub lnkNewProperty_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkNewProperty.LinkClicked
        Try
            Dim frmNew As New property_details
            frmNew.MdiParent = Me.FindForm().MdiParent
            frmNew.Show()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
    Private Sub lnkNewTenant_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkNewTenant.LinkClicked
        Try
            Dim frmNew As New tenant
            frmNew.MdiParent = Me.FindForm().MdiParent
            frmNew.Show()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region

    Private Sub lnkPostTrans_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPostTrans.LinkClicked
        Try
            Dim frmTrans As New frmPostTrans
            frmTrans.MdiParent = Me.FindForm().MdiParent
            frmTrans.Show()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub lnkCheckbook_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCheckbook.LinkClicked
        Try
            Dim cb As New frmCheckbook
            cb.MdiParent = Me.FindForm().MdiParent
            cb.Show()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub lnkEnterBills_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkEnterBills.LinkClicked
        Try
            Dim frmNewBill As New frmEnterBills
            frmNewBill.MdiParent = Me.FindForm().MdiParent
            frmNewBill.Show()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub lnkPrintChecks_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPrintChecks.LinkClicked
        Try
            Dim frmNew As New frmPrintChecks
            frmNew.MdiParent = Me.FindForm().MdiParent
            frmNew.Show()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub lnkGL_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkGL.LinkClicked
        Try
            Dim frmNew As New frmGL
            frmNew.MdiParent = Me.FindForm().MdiParent
            frmNew.Show()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub lnkJournal_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkJournal.LinkClicked
        Try
            Dim frmNew As New frmJournalEntry
            frmNew.MdiParent = Me.FindForm().MdiParent
            frmNew.Show()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub lnkDepositTicket_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDepositTicket.LinkClicked
        Try
            Dim frmNew As New frmGDeposit
            frmNew.MdiParent = Me.FindForm().MdiParent
            frmNew.Show()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only five links are ever disabled here; the search, register, lease, property, tenant,
    ''' posting and deposit links keep the state they already had.
    ''' </summary>
    Private Sub ctlSmartShortcut_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception in this method is dropped without a message, for example if thisUser is
        ' Nothing; links disabled before the failure stay disabled.
        Try
            ' Comparison binds tighter than Not, and Not binds tighter than And, so this reads
            ' (MaxUnits < MinGLUnits) And (Not GLModuleOn), and VB's And evaluates both sides.
            ' With MaxUnits 10, MinGLUnits 25 and GLModuleOn False the links are disabled; with
            ' GLModuleOn True the block is skipped whatever the unit counts are.
            If MaxUnits < MinGLUnits And Not GLModuleOn Then
                Me.lnkCheckbook.Enabled = False
                Me.lnkEnterBills.Enabled = False
                Me.lnkGL.Enabled = False
                Me.lnkJournal.Enabled = False
                Me.lnkPrintChecks.Enabled = False
            End If

            ' This check is independent of the first one, so a non-Admin loses the same five links
            ' even when the unit test passed. The links therefore stay enabled only for an Admin
            ' whose MaxUnits is at least MinGLUnits or whose GLModuleOn is True.
            If thisUser.GetUserType <> P3UserType.Admin Then
                Me.lnkCheckbook.Enabled = False
                Me.lnkEnterBills.Enabled = False
                Me.lnkGL.Enabled = False
                Me.lnkJournal.Enabled = False
                Me.lnkPrintChecks.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
