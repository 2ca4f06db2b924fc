' A list screen for unit_amenity records belonging to the current SiteID and CoID. On load it
' makes sure CoID is filled, then LoadMainListView fills the list view and a record-count label.
' The New, Delete and Detail buttons hand the list view, strKeyName and strEntity to shared
' helpers. A successful delete reloads the list. The Refresh button and every activation of the
' form also reload it.
Partial Public Class unit_amenityList
    Inherits clsP3DetailForm
    ''' <summary>
    ''' This is the column that identifies each row, passed to the list-loading, delete and detail
    ''' helpers.
    ''' </summary>
    Public strKeyName As String = "unit_amenity_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "unit_amenity"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property KeyName() As String
        Get
            KeyName = strKeyName
        End Get
        Set(ByVal Value As String)
            ' Empty values are ignored, so the key column can never be cleared. Len of Nothing is
            ' 0, so Nothing is ignored too.
            If Len(Value) > 0 Then strKeyName = Value
        End Set
    End Property
    Private Sub unit_amenityList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both queries in LoadMainListView filter on CoID, so it must be loaded first when empty.
        If Len(CoID) < 1 Then
            Load_Co_ID()
        End If
  
        LoadMainListView()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' Only a Yes answer proceeds, and the list is reloaded only when the delete helper
            ' reports success.
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                If ListView_DeleteEntity(lvwunit_amenity, Me, strKeyName, strEntity) Then
                    LoadMainListView()
                End If

            End If


        Catch ex As Exception
            UIErrorMessage(Me, ex, "unit_amenityList_Load")


        Finally
            ' This runs whether or not an error occurred, so the cursor never stays busy.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "unit_amenityList_cmdNew_Click")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Public Sub LoadMainListView()
        Try
            Dim objDL As P3DataLib.classDataLib
            Dim objDR As System.Data.DataTable
            Dim strSQL As String
            objDL = New P3DataLib.classDataLib(ConnectionString)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Single quotes in CoID are doubled so the value stays inside the SQL literal; for
            ' example, O'Neil becomes O''Neil. The id column is selected ahead of all table
            ' columns.
            strSQL = "select unit_amenity_id,unit_amenity.* from unit_amenity where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            LoadListView(lvwunit_amenity, strSQL, ImageList1, 0, 0, , strKeyName)
            ' This uses the same filter as the list query, so the label counts exactly the rows
            ' shown.
            strSQL = "select count(*) as total from unit_amenity where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            objDR = objDL.GetDataTable(strSQL)
            ' count(*) always returns one row, so Rows(0) exists; a count of 12 shows "12
            ' record(s)". The lookup uses "Total" while the query names the column total, relying
            ' on DataTable's case-insensitive fallback for column names.
            lblTotal.Text = objDR.Rows(0).Item("Total") & " record(s)"
            objDR = Nothing
        Catch ex As Exception
            UIErrorMessage(Me, ex, "unit_amenityList_Load")


        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(lvwunit_amenity, Me, strKeyName, strEntity, Me.MdiParent)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "unit_amenityList_cmdNew_Click")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub lvwunit_amenity_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Return
    End Sub

    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub

    Private Sub lvwunit_amenity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwunit_amenity.Click

    End Sub

    Private Sub lvwunit_amenity_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwunit_amenity.DoubleClick
        ' A double-click reuses the Detail button's logic for the selected row.
        cmdDetail_Click(Me, Nothing)

    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    Private Sub unit_amenityList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Key presses go to a shared handler that receives this form.
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' Clicking Refresh reloads the list each time the form becomes active.
            ' LoadMainListView reports its own errors, so this catch only sees failures outside
            ' it.
            Me.cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated")
        End Try
    End Sub
End Class
