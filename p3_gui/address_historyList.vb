''' <summary>
''' Shows the address_history rows for the current site and company in a list view with a record
''' count, and hands new, detail and delete actions to shared helpers. On load the company id is
''' filled in if it is empty, and then LoadMainListView runs. Delete and refresh run
''' LoadMainListView again, so the list and the total stay in step. strKeyName and strEntity go to
''' every helper to choose the key column and the entity.
''' </summary>
Public Class address_historyList
    Inherits clsP3DetailForm


    Public strKeyName As String = "address_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "address_history"
    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' Empty or Nothing values are ignored (Len returns 0 for both), so the previous key
            ' name is kept.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property
    Private Sub address_historyList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' CoID must be set before LoadMainListView, because both of its queries filter on it.
        If Len(CoID) < 1 Then
            Load_Co_ID()
        End If
        LoadMainListView()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim intResponse As Integer
        Dim blnResponse As Boolean
        Try
            intResponse = MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo)
            If intResponse = vbYes Then
                blnResponse = ListView_DeleteEntity(lvwaddress_history, Me, strKeyName, strEntity)
                ' The list is reloaded only when the delete helper reports success, so a failed or
                ' cancelled delete leaves the view as it was.
                If blnResponse = True Then
                    LoadMainListView()
                End If
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "address_historyList_Load", "")
        Finally
            ' The Finally block restores the cursor even when the delete throws.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "address_historyList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Public Sub LoadMainListView()
        Try
            Dim dao As P3DataLib.classDataLib
            Dim data As DataTable
            dao = New P3DataLib.classDataLib(ConnectionString)
            Cursor.Current = Cursors.WaitCursor
            Dim strsql As String
            ' Single quotes in CoID are doubled so that a value like O'Neil stays inside the SQL
            ' string literal. address_id comes first, ahead of the full row.
            strsql = "select address_id,address_history.* from address_history where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            LoadListView(lvwaddress_history, strsql, ImageList1, 0, 0, True, strKeyName, "", "", False)
            ' The count uses the same filter as the list so that the label matches the rows shown.
            strsql = "select count(*) as total from address_history where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            data = dao.GetDataTable(strsql)
            ' COUNT(*) always returns exactly one row, so Rows(0) exists. A count of 12 becomes
            ' "12 record(s)".
            lblTotal.Text = data.Rows(0)("Total") & " record(s)"
            data = Nothing
        Catch ex As Exception
            UIErrorMessage(Me, ex, "address_historyList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(lvwaddress_history, Me, strKeyName, strEntity, Me.MdiParent, "")

        Catch ex As Exception

            UIErrorMessage(Me, ex, "address_historyList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub lvwaddress_history_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub

    Private Sub lvwaddress_history_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwaddress_history.Click

    End Sub

    Private Sub lvwaddress_history_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwaddress_history.DoubleClick
        ' A double-click reuses the Detail button handler. Its arguments are not read there.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    Private Sub address_historyList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Key presses go to the shared form handler.
        Form_KeyPress_Handler(Me, sender, e)

    End Sub
End Class
