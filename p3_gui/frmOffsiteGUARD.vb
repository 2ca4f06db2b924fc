''' <summary>
''' Shows a company's recent backups in a list view, with buttons to back up now, restore or close.
''' On load the list is filled, a web service call stores whether the company (CoID) subscribes to
''' the offsite service in iOffsite, and the list is filled again. The restore button reads that
''' flag and stops non-subscribers with a message, while subscribers are told the feature is
''' disabled. Backing up now calls DoOffsiteBackup and then reloads the list so the new backup can
''' appear.
''' </summary>
Public Class frmOffsiteGUARD
	Inherits clsP3DetailForm

	''' <summary>
	''' Stays False unless the subscription lookup in Load succeeds, so a failed lookup leaves
	''' restore refused.
	''' </summary>
	Private iOffsite As Boolean = False
	Private Sub frmOffsiteGUARD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try

            ' LoadList reports its own errors, so the message in this Catch mainly covers the
            ' subscription lookup.
            LoadList()

            'check to see if the company subscribes to the OffsiteGUARD service..
            Dim client As Object = New P3SystemWS2.P3System
            iOffsite = client.OffsiteGUARDSubscriber(CoID)
            client = Nothing
            LoadList()

        Catch ex As Exception
            MsgBox("There was an error loading your Backups. Please try again later!", MsgBoxStyle.Exclamation, Application.ProductName)
        End Try
    End Sub
    Public Sub LoadList()
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Dim client As Object = New P3SystemWS2.P3System
            ' Late-bound call through Object; if it returns Nothing, the list is still cleared
            ' below and is left empty.
            Dim p3ds As DataSet = client.GetRecentBackups(CoID)
            With ctlListView
                .MultiSelect = True
                .GridLines = True
                .FullRowSelect = True
                ' Clearing first lets repeated calls, after load and after a backup, replace the
                ' rows instead of appending duplicates.
                .Items.Clear()
                .View = System.Windows.Forms.View.Details
                .SmallImageList = P3_UI_Module.P3ImageList
                .LargeImageList = p3_gui.P3_UI_Module.P3ImageList
            End With

            Dim lstItem As listviewitem
            Dim lstsubitem As listviewitem.listviewsubitem
            Dim P3dr As DataRow
            If Not p3ds Is Nothing Then
                ' Only the first table is read, and each row becomes one item whose subitem order
                ' sets the column each value lands in.
                For Each P3dr In p3ds.Tables.Item(0).Rows
                    lstItem = New listviewitem
                    lstItem.ImageIndex = 24
                    ' Appending "" makes the field text before it is assigned.
                    lstItem.Text = P3dr.Item("creationdate") & ""
                    lstsubitem = New listviewitem.listviewsubitem
                    lstsubitem.Text = P3dr.Item("bytes") & ""
                    lstItem.SubItems.Add(lstsubitem)
                    lstsubitem = New listviewitem.listviewsubitem
                    lstsubitem.Text = P3dr.Item("property").ToString & ""
                    lstItem.SubItems.Add(lstsubitem)
                    lstsubitem = New listviewitem.listviewsubitem
                    lstsubitem.Text = P3dr.Item("tenant").ToString & ""
                    lstItem.SubItems.Add(lstsubitem)
                    lstsubitem = New listviewitem.listviewsubitem
                    lstsubitem.Text = P3dr.Item("trans").ToString & ""
                    lstItem.SubItems.Add(lstsubitem)
                    lstsubitem = New listviewitem.listviewsubitem
                    lstsubitem.Text = P3dr.Item("lease").ToString & ""
                    lstItem.SubItems.Add(lstsubitem)
                    lstsubitem = New listviewitem.listviewsubitem
                    lstsubitem.Text = P3dr.Item("unique_id").ToString & ""
                    lstItem.SubItems.Add(lstsubitem)
                    ctlListView.Items.Add(lstItem)
                Next
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "LoadList", "")
        Finally
            ' Resets the cursor even when the service call or a row read throws.
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try


    End Sub

    Private Sub cmdInstantRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInstantRestore.Click
        Try
            ' The flag is set only by the subscription check in Load.
            If iOffsite = False Then
                'prompt user etc.
                MsgBox("You are not setup for the OffsiteGUARD(tm) Service. To signup please contact Property3 Support!", MsgBoxStyle.Information, Application.ProductName)
                Exit Sub
            End If
            MsgBox("Feature currently disabled!", MsgBoxStyle.Information, Application.ProductName)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Close", "")
        End Try
    End Sub

    Private Sub cmdBackupNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBackupNow.Click
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' The backup runs before the reload so the refreshed list can include it; LoadList
            ' also resets the cursor in its own Finally.
            DoOffsiteBackup()
            LoadList()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "BackupNow", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

End Class
