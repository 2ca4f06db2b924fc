' Lists the current company's letter templates and lets the user open, create, delete or re-point
' them. The edit, delete and set-filename handlers act on the first selected row of lvwLetter.
' That row's Text holds letter_id and its third column holds the file path. Each of these
' handlers, like new, refreshes the list by calling LoadLetters after a change. A new letter gets
' an empty RTF file under LTR_FOLDER before its record is inserted, and a deletion removes the
' file before the record. Unexpected exceptions go to UIErrorMessage, tagged with the handler's
' name.
Imports P3Logic

Public Class frmManageLetters
    Inherits clsP3DetailForm

    Private Sub frmManageLetters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadLetters()
        Catch eX As Exception
            UIErrorMessage(Me, eX, "frmManageLetters_Load", "")
        End Try
    End Sub

    Public Sub LoadLetters()
        Dim sSQL As String
        ' Single quotes in CoID are doubled so the value stays inside the SQL literal, e.g. O'Neil
        ' becomes 'O''Neil'. Column order matters: letter_id becomes each item's Text and filename
        ' becomes SubItems(2), which cmdEdit_Click reads.
        sSQL = "select letter_id, description, filename " & _
            "from letter " & _
            "where co_id = '" & Replace(CoID, "'", "''") & "'"
        LoadListView(lvwLetter, sSQL, P3ImageList, P3Icons.iconDocument, 0D, False, "letter_id", "", "", False)

    End Sub


    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click, lvwLetter.DoubleClick
        Try


            If lvwLetter.SelectedItems.Count > 0 Then
                Dim fP3Editor As New frmP3Editor
                fP3Editor.LetterID = lvwLetter.SelectedItems(0).Text
                fP3Editor.Filename = lvwLetter.SelectedItems(0).SubItems(2).Text
                ' Show is modeless, so LoadLetters runs at once rather than after the editor
                ' closes.
                fP3Editor.Show()
                LoadLetters()
            Else
                MsgBox("Please select the Letter to view or edit!", MsgBoxStyle.Exclamation, Application.ProductName)

            End If
        Catch eX As Exception
            UIErrorMessage(Me, eX, "cmdEdit_Click", "")
        End Try

    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Dim sDescr As String = InputBox("Please enter the description of the letter you wish to add...", Application.ProductName)
            ' A cancelled InputBox returns an empty string, so cancelling does nothing.
            If sDescr.Length > 0 Then
                Try
                    ' Failures here are ignored. A folder that still doesn't exist shows up when
                    ' SaveFile fails below, and that message includes the full path.
                    If Not IO.Directory.Exists(LTR_FOLDER) Then
                        IO.Directory.CreateDirectory(LTR_FOLDER)
                    End If
                Catch eX As Exception
                    ' do nothing
                End Try
                ' The description is used directly as the file name, e.g. "Reminder" becomes
                ' LTR_FOLDER & "Reminder.rtf". An existing file blocks the new letter instead of
                ' being overwritten.
                If Not IO.File.Exists(LTR_FOLDER & sDescr & ".rtf") Then
                    Try
                        Using rtb As New RichTextBox
                            rtb.Text = ""
                            rtb.SaveFile(LTR_FOLDER & sDescr & ".rtf", RichTextBoxStreamType.RichText)
                        End Using
                    Catch eX As Exception
                        MsgBox("Error [" & eX.Message & "] occured while creating file: " & vbNewLine & LTR_FOLDER & sDescr & ".rtf", MsgBoxStyle.Exclamation, Application.ProductName)
                        Exit Sub
                    End Try
                    ' Reached only when SaveFile succeeded.
                    Dim newL As New clsletter
                    newL.description = sDescr
                    newL.filename = LTR_FOLDER & sDescr & ".rtf"
                    newL.InsertRecord(CoID, thisUser.user_id)
                    Dim letterEditor As New frmP3Editor
                    ' The ID is read only after InsertRecord, so the editor receives the ID of the
                    ' newly inserted record.
                    letterEditor.LetterID = newL.letter_id
                    letterEditor.Filename = newL.filename
                    letterEditor.Show()
                    LoadLetters()
                Else
                    MsgBox("A file with the same name exists already!", MsgBoxStyle.Exclamation, Application.ProductName)
                End If

            End If


        Catch eX As Exception
            UIErrorMessage(Me, eX, "cmdNew_Click", "")
        End Try

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            ' Any error while closing is ignored.
            Close()
        Catch eX As Exception
            ' do nothing
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try


            If lvwLetter.SelectedItems.Count > 0 Then
                Dim clsL As New clsletter
                clsL.letter_id = lvwLetter.SelectedItems(0).Text
                ' GetRecord loads the stored filename and InDatabase. If the row is gone, no
                ' prompt appears and nothing is deleted.
                clsL.GetRecord(CoID, "")
                If clsL.InDatabase AndAlso MsgBox("Permanently delete the selected letter?", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, Application.ProductName) = MsgBoxResult.Yes Then
                    Try
                        ' A missing or locked file is ignored, so the database record is still
                        ' removed.
                        IO.File.Delete(clsL.filename)
                    Catch eX As Exception
                        ' do nothing.
                    End Try


                    clsL.DeleteRecord(CoID, "")
                    LoadLetters()

                End If

            Else
                MsgBox("Please select the Letter to delete!", MsgBoxStyle.Exclamation, Application.ProductName)

            End If
        Catch eX As Exception
            UIErrorMessage(Me, eX, "cmdDelete_Click", "")
        End Try
    End Sub

    Private Sub lvwLetter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLetter.SelectedIndexChanged

    End Sub

    Private Sub cmdSetFilename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSetFilename.Click
        Try


            If lvwLetter.SelectedItems.Count > 0 Then
                If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
                    ' Checked again after the dialog so that only an existing file is stored.
                    If IO.File.Exists(OpenFileDialog1.FileName) Then
                        Dim clsL As New clsletter
                        clsL.letter_id = lvwLetter.SelectedItems(0).Text
                        ' The record is loaded first so that UpdateRecord writes back its other
                        ' fields unchanged and alters only filename.
                        clsL.GetRecord(CoID, thisUser.user_id)
                        clsL.filename = OpenFileDialog1.FileName
                        clsL.UpdateRecord(CoID, thisUser.user_id)
                        LoadLetters()

                    Else
                        MsgBox("Invalid filename selected!", MsgBoxStyle.Exclamation, Application.ProductName)
                    End If
                End If

            Else
                MsgBox("Please select the Letter to set the filename for!", MsgBoxStyle.Exclamation, Application.ProductName)

            End If
        Catch eX As Exception
            UIErrorMessage(Me, eX, "cmdSetFilename_Click", "")
        End Try
    End Sub
End Class
