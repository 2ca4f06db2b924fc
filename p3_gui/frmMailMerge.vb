' Lets the user pick a stored letter and a set of tenants, then builds one RTF document holding a
' copy of the letter for each checked tenant and opens it in an editor. On load, the letter combo
' and the tenant list view are filled. Each list item's text is the tenant id, which every
' selection button and the merge use to load tenant or balance records. The selection buttons
' overwrite every item's check state from one tenant attribute. The merge passes the letter body
' through MergeByTenant once per checked tenant, writes the result to a new file under My
' Documents and shows it in frmP3Editor.
#Region "Imports statements"
Imports System
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports P3Logic
Imports MagicLibrary
Imports GLLogic.General_Ledger
#End Region

Public Class frmMailMerge

    Inherits clsP3DetailForm

#Region "Form Load Events"

    ''' <summary>
    ''' Letters are listed by description with a leading none entry, which cmdMailmerge_Click treats
    ''' as no choice. An exception from either load is shown to the user and the form still opens.
    ''' </summary>
    Private Sub frmMailMerge_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            PopulateCombo(cboLetter, "letter_id", "description", "letter", "", comboBlankEntries.sNoneString, "description", "")
            LoadTenants()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "frmMailMerge_Load", "")
        End Try
    End Sub

#End Region

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub


#Region "Procedures"

    Sub LoadTenants()
        Try
            Dim strSQL As String

            ' Single quotes in the company id are doubled so it stays one string literal in the
            ' exec call; SiteID is appended unquoted as the second argument.
            strSQL = "exec p3_ui_get_tenant_all_for_mailmerge '" & Replace(CoID, "'", "''") & "'," & SiteID
            ' Errors here are reported to the user; a failed load leaves the list empty.
            LoadListView(lvwTenant, strSQL, P3ImageList, P3Icons.iconTenant, 0, False, "tenant_id", "", "", False)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "LoadTenants", "")
        End Try

    End Sub

#End Region

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    ''' <summary>
    ''' Any exception is swallowed, so a pass that fails partway leaves the items already reached
    ''' checked.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Dim my_item As ListViewItem

        Try
            For Each my_item In lvwTenant.Items
                my_item.Checked = True
            Next

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdDeSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeSelectAll.Click
        Dim my_item As ListViewItem

        Try
            For Each my_item In lvwTenant.Items
                my_item.Checked = False
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each item costs one GetRecord lookup. Every item is set true or false, so the on-lease
    ''' tenants replace any earlier selection rather than add to it.
    ''' </summary>
    Private Sub cmdAllOnlease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllOnlease.Click
        Dim my_item As ListViewItem
        Dim objTenant As clsTenant

        Try
            For Each my_item In lvwTenant.Items
                objTenant = New clsTenant
                objTenant.tenant_id = my_item.Text
                objTenant.GetRecord(CoID, SiteID, thisUser.user_id)
                If objTenant.tenant_status_code = P3TenantStatus.statusOnLease Then
                    my_item.Checked = True
                Else
                    my_item.Checked = False
                End If
            Next

        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdAllOnlease_Click", "")
        End Try
    End Sub

    ''' <summary>
    ''' An over_due of zero or less unchecks the item. Exceptions are swallowed, so a failed balance
    ''' lookup stops the loop and leaves the remaining items unchanged.
    ''' </summary>
    Private Sub cmdAllLate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllLate.Click
        Dim my_item As ListViewItem
        Dim objBalance As clsTBalance

        Try
            For Each my_item In lvwTenant.Items
                objBalance = New clsTBalance
                objBalance.GetData(CoID, CInt(SiteID), my_item.Text)
                If objBalance.over_due > 0 Then
                    my_item.Checked = True
                Else
                    my_item.Checked = False
                End If
            Next

        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdBirthdaysThisMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBirthdaysThisMonth.Click
        Dim my_item As ListViewItem
        Dim objTenant As clsTenant

        Try
            For Each my_item In lvwTenant.Items
                objTenant = New clsTenant
                objTenant.tenant_id = my_item.Text
                objTenant.GetRecord(CoID, SiteID, thisUser.user_id)
                ' Only the month is compared, so a tenant born in any year matches for the whole
                ' of that month. A blank or unparsable dob unchecks the item.
                If isDate(objTenant.dob) Then
                    If CDate(objTenant.dob).Month = Now.Month Then
                        my_item.Checked = True
                    Else
                        my_item.Checked = False
                    End If
                Else
                    my_item.Checked = False
                End If
            Next

        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdBirthdaysThisMonth_Click", "")
        End Try

    End Sub

    Private Sub cmdMailmerge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMailmerge.Click

        Dim objMailMerge As clsLetter
        Dim m_filename As String
        Dim objNewRTB As System.Windows.Forms.RichTextBox
        Dim my_item As ListViewItem
        Dim strNewFile As String
        Dim objStreamWriter As System.IO.StreamWriter
        Dim strMailMerge As String
        Dim strMergeDoc As String
        Dim objTenant As clsTenant
        Dim frmNewEditor As frmP3Editor

        Try
            ' Both no selection (-1) and the first entry (0) stop here.
            If cboLetter.SelectedIndex < 1 Then
                MsgBox("Please select the letter to merge with!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If

            If lvwTenant.CheckedItems.Count < 1 Then
                MsgBox("Please select the tenants to merge!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If

            objMailMerge = New clsLetter
            ' The letter key is taken from the selected item's text. If GetRecord finds no such
            ' letter, InDatabase is false and the click ends without a message.
            objMailMerge.letter_id = GetComboKey(CStr(cboLetter.SelectedItem))
            objMailMerge.GetRecord(CoID, thisUser.user_id)

            If objMailMerge.InDatabase Then
                'GET FILENAME
                m_filename = objMailMerge.filename

                'CHECK IF FILE EXISTS IN APP.P3PATH
                If Not System.IO.File.Exists(m_filename) Then
                    'CHECK IF FILE EXISTS IN CURRENT DIRECTORY
                    If System.IO.File.Exists(Application.StartupPath & "\" & m_filename) Then
                        ' The stored name is tried as given, then under the startup folder, then
                        ' under LTR_FOLDER. If none exists, the stored name goes to
                        ' OpenRichTextFile unchanged.
                        m_filename = Application.StartupPath & "\" & m_filename
                    'CHECK IF FILE EXISTS IN P3_LETTER_FOLDER
                    ElseIf System.IO.File.Exists(LTR_FOLDER & m_filename) Then
                        m_filename = LTR_FOLDER & m_filename
                    End If
                End If

                'OPEN LETTER
                strMergeDoc = ""
                objNewRTB = New System.Windows.Forms.RichTextBox

                OpenRichTextFile(objNewRTB, m_filename)
                ' The letter is merged as RTF, so its formatting stays. The header, up to the
                ' first \pard, is written once; each tenant's copy of the body, up to the closing
                ' brace, follows it, and the document is closed after the last one.
                strMergeDoc = objNewRTB.Rtf
                ' Example: if the first \pard is at position 120 and the last } is at 500, the
                ' header is characters 1 to 119. The body starts at 120 with length 380, so it
                ' ends at 499 and leaves out the final brace.
                strMailMerge = Mid(strMergeDoc, 1, InStr(strMergeDoc, "\pard") - 1)
                strMergeDoc = Mid(strMergeDoc, InStr(strMergeDoc, "\pard"), InStrRev(strMergeDoc, "}") - InStr(strMergeDoc, "\pard"))

                For Each my_item In lvwTenant.CheckedItems
                    objTenant = New clsTenant
                    objTenant.tenant_id = my_item.Text
                    objTenant.GetRecord(CoID, SiteID, thisUser.user_id)
                    ' Every copy, the last one included, ends with a \page control word, so each
                    ' tenant's letter starts on a new page.
                    strMailMerge &= MergeByTenant(strMergeDoc, objTenant) & " \page "

                    objNewRTB.Text &= strMailMerge
                Next
                ' This brace closes the group opened in the header, in place of the one left out
                ' of the body.
                strMailMerge &= "}"


                'WRITTE FILE TO RTF
                strNewFile = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\" & System.Guid.NewGuid.ToString & ".rtf"

                If File.Exists(strNewFile) Then
                    strNewFile = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\" & System.Guid.NewGuid.ToString & ".rtf"
                    If System.IO.File.Exists(strNewFile) Then
                        strNewFile = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\" & System.Guid.NewGuid.ToString & ".rtf"
                    End If
                End If

                ' The merged RTF string is written as plain text, so the file holds the markup
                ' exactly as built above.
                objStreamWriter = System.IO.File.CreateText(strNewFile)
                objStreamWriter.Write(strMailMerge)
                objStreamWriter.Close()

                ' The editor is shown modeless with the new file's path, so this form stays usable
                ' for another merge.
                frmNewEditor = New frmP3Editor
                frmNewEditor.Filename = strNewFile
                frmNewEditor.Show()
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdMailmerge_Click", "")
        End Try


    End Sub

    ''' <summary>
    ''' Any exception raised while closing is ignored.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub
End Class
