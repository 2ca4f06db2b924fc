''' <summary>
''' Windows form for importing an Excel workbook: the user picks a file, previews its property and
''' tenant rows in two list views, then writes the loaded data to the database. Browse fills the
''' filename box and can start the preview by simulating a click on the preview button. Preview
''' clears both lists and passes the form and path to ImportFromExcel, while start import passes the
''' form to LoadImportDataToDB. Both helpers receive the form itself, so they work through its
''' controls and public fields.
''' </summary>
Public Class frmImportData
    Inherits clsP3DetailForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
    Public dsProperties As DataSet
    Public dsTenant As DataSet                 'Holds the dataset df tenants to be import

#Region "Private method - Browse_Click()"

    Private Sub Browse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdBrowse.Click
        Try

            ' The dialog result is not checked, so the box takes whatever FileName holds, and an
            ' empty name skips the prompt.
            OpenFileDialog1.ShowDialog()
            txtFilename.Text = OpenFileDialog1.FileName
            If txtFilename.Text.Length > 0 Then
                If MsgBox("Load the data for Import Preview right now?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Application.ProductName) = MsgBoxResult.Yes Then
                    ' PerformClick routes through cmdPreview_Click, so the same clearing, wait
                    ' cursor and error handling apply.
                    cmdPreview.PerformClick()
                End If
            End If
        Catch ex As Exception

        End Try


    End Sub

#End Region

#Region "Private method - cmdClose_Click()"

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

#End Region

#Region "Private method - cmdStartImport_Click()"

    Private Sub cmdStartImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdStartImport.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            LoadImportDataToDB(Me)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdStartImport_Click", "")
        Finally
            ' Restored in Finally so the cursor returns to normal even when the import throws.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Private method - cmdPreview_Click()"

    Private Sub cmdPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPreview.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Both lists are emptied first so rows from an earlier preview never mix with new
            ' ones, even when no file is named.
            lvwProperty.Items.Clear()
            lvwTenant.Items.Clear()
            If txtFilename.Text.Length > 0 Then
                ImportFromExcel(Me, txtFilename.Text)
            End If
            ProgressBar1.Value = 0
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdStartImport_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


#End Region

    Private Sub cmdOpenTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpenTemplate.Click
        Try

            'open up the file
            Process.Start(Mid$(Application.ExecutablePath, 1, InStrRev(Application.ExecutablePath, "\")) & "P3_DataImport_Template.xls")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdOpenTemplate_Click", "")
        End Try


    End Sub

    Private Sub txtStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStatus.Click

    End Sub

    Private Sub txtStatus_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStatus.TextChanged
        'Synchronously update label
        txtStatus.Refresh()
    End Sub

    Private Sub frmImportData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Standard_Form_Load_Formatting(Me, "")
    End Sub
End Class
