''' <summary>
''' A list form that shows the termination_type records for the current site and company, along with
''' a record total, and passes its new, detail and delete buttons to shared helper routines.
''' Loading, refreshing, a successful delete and each activation of the form all go through
''' LoadMainListView. LoadMainListView fills the list view with one query and then counts the rows
''' with a second query using the same filter. The key field and entity name held in the public
''' fields tell the delete, detail and new helpers which table and column to act on.
''' </summary>
Public Class termination_typeList
    Inherits clsP3DetailForm

    Public strKeyName As String = "termination_type_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "termination_type"

    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal value As String)
            ' Empty values are ignored, so setting "" leaves the key name at its previous value,
            ' such as "termination_type_id".
            If Len(value) > 0 Then strKeyName = value
        End Set
    End Property

    Private Sub termination_typeList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The company id is only loaded when it is empty, so a value that is already set is
        ' reused.
        If Len(CoID) < 1 Then
            Call Load_Co_ID()
        End If

        Call LoadMainListView()

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The list is reloaded only when the helper returns True; otherwise the rows
                ' already shown stay on screen.
                If ListView_DeleteEntity(lvwtermination_type, Me, Me.strKeyName, Me.strEntity) Then
                    Call LoadMainListView()
                End If
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "termination_typeList_Load", "")
        Finally
            ' Restores the cursor whether the prompt was declined, the delete succeeded or an
            ' exception was caught.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try

            Call NewEntityScreen(Me, Me.strEntity, False)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "termination_typeList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub LoadMainListView()
        Dim sSQL As String
        Dim mydata As P3DataLib.classDataLib
        Dim d As DataTable

        Try
            mydata = New P3DataLib.classDataLib(ConnectionString)
            ' The wait cursor is set after the data object is created; the Finally block resets it
            ' on every path.
            Cursor.Current = Cursors.WaitCursor


            ' The key column is selected first, ahead of all the table's columns, and single
            ' quotes in CoID are doubled before it is placed in the SQL.
            sSQL = "select termination_type_id,termination_type.* from termination_type where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            Call LoadListView(lvwtermination_type, sSQL, ImageList1, 0, 0, True, Me.strKeyName, "", "", False)

            ' The count uses the same site and company filter as the list query, so the total
            ' describes the same set of records.
            sSQL = "select count(*) as total from termination_type where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            d = mydata.GetDataTable(sSQL)
            With d
                ' Reads the single row of the count result, so a count of 3 is shown as "3
                ' record(s)".
                lblTotal.Text = .Rows(0).Item("Total") & " record(s)"
            End With
            d = Nothing
        Catch ex As Exception
            UIErrorMessage(Me, ex, "termination_typeList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            Call View_Entity_Details(lvwtermination_type, Me, Me.strKeyName, Me.strEntity, Me.MdiParent, "")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "termination_typeList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwtermination_type_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub

    Private Sub lvwtermination_type_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwtermination_type.Click

    End Sub

    Private Sub lvwtermination_type_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwtermination_type.DoubleClick
        ' Double-click reuses the detail handler, which opens the record selected in the list.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Call LoadMainListView()
    End Sub

    Private Sub termination_typeList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Key presses are passed to the shared handler along with this form.
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try

            ' Activated fires each time the form regains focus, so the list and its total are
            ' queried again at that point.
            Me.cmdRefresh.PerformClick()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub

End Class
