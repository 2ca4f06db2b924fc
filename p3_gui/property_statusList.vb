' Lists the property status records for the current site and company, and lets the user open, add
' or delete them. On load the company id is fetched if it is still empty, then LoadMainListView
' fills the list view and the record-count label. strKeyName and strEntity are shared by the
' delete, new and detail actions, so all three work on the same table and key column. Every
' deletion, refresh click and form activation calls LoadMainListView again, so the list and the
' total are rebuilt from the database each time.
Option Strict Off
Option Explicit On

Public Class property_statusList
	Inherits p3_gui.clsP3DetailForm
    ''' <summary>
    ''' The key column name is passed to the list loader, the delete helper and the detail helper to
    ''' identify the selected rows.
    ''' </summary>
    Public strKeyName As String = "property_status_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "property_status"

    Public Property KeyName() As String
        Get
            KeyName = strKeyName
        End Get
        Set(ByVal value As String)
            ' An empty value is ignored, so the property keeps the previous key name.
            If Len(value) > 0 Then
                strKeyName = value
            End If
        End Set
    End Property

    Private Sub property_statusList_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The company id must be set before loading, because both list queries filter on it.
        If Len(CoID) < 1 Then
            Load_Co_ID()
        End If
        LoadMainListView()
    End Sub


    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub



    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Try

            ' Only a Yes answer deletes. The list is reloaded only when the delete helper returns
            ' True, so a failed or cancelled delete leaves the list as it is.
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                If ListView_DeleteEntity(lvwproperty_status, Me, strKeyName, strEntity) = True Then
                    LoadMainListView()
                End If
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_statusList_Load", "")
            Exit Sub
        Finally
            ' The cursor is reset here whether the delete succeeded or threw.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_statusList_cmdNew_Click", "")
            Exit Sub
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Public Sub LoadMainListView()
        Try
            Dim rsm As New P3DataLib.classDataLib(ConnectionString)
            Dim dt As DataTable
            Dim strSQL As String


            ' The wait cursor stays on during both queries and is restored in Finally, even when a
            ' query fails.
            Cursor.Current = Cursors.WaitCursor

            ' Single quotes in CoID are doubled so that the value stays inside the SQL string
            ' literal.
            strSQL = "select property_status_id,property_status.* from property_status where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            LoadListView(lvwproperty_status, strSQL, ImageList1, 0, 0, True, strKeyName, "", "", False)

            ' The count uses the same site and company filter as the list, so the label matches
            ' the rows shown.
            strSQL = "select count(*) as total from property_status where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            dt = rsm.GetDataTable(strSQL)
            ' The count is read from the first row's Total column; a count of 12 gives the label
            ' "12 record(s)".
            lblTotal.Text = dt.Rows(0)("Total") & " record(s)"
            dt = Nothing
        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_statusList_Load", "")
            Exit Sub
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(Me.lvwproperty_status, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_statusList_cmdNew_Click", "")
            Exit Sub
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub lvwproperty_status_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub


    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub

    Private Sub lvwproperty_status_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwproperty_status.Click

    End Sub

    ''' <summary>
    ''' A double-click runs the same path as the Detail button.
    ''' </summary>
    Private Sub lvwproperty_status_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwproperty_status.DoubleClick
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    ''' <summary>
    ''' Key presses on the form are handed to the shared form key handler.
    ''' </summary>
    Private Sub property_statusList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub Form_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Try
            ' The refresh runs through the button's click handler each time the form is activated,
            ' so changes made in other windows appear when focus returns.
            cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub
End Class
