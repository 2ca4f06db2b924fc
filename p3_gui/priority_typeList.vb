''' <summary>
''' Form that lists the priority_type records for the current site and company, and lets the user
''' add, open, delete and refresh them. LoadMainListView does the main work. It fills
''' lvwpriority_type with a query filtered on SiteID and CoID and puts a row count in lblTotal. It
''' runs on load, after a successful delete, on Refresh, and on every activation through a simulated
''' Refresh click. strKeyName and strEntity name the key column and table for the delete, new and
''' detail calls.
''' </summary>
Public Class priority_typeList

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Passed as the key column to the list, delete and detail helpers, so it must match a column
    ''' returned by the list query.
    ''' </summary>
    Public strKeyName As String = "priority_type_id" ' used to store what to update
    Public strKeyName2 As String = ""   'key name =2 for link file if required
    Public strEntity As String = "priority_type"

    Public Property KeyName() As String
        Get
            KeyName = strKeyName
        End Get
        Set(ByVal Value As String)
            ' Empty values are ignored, so setting KeyName to "" keeps the current key, such as
            ' "priority_type_id".
            If Len(Value) > 0 Then strKeyName = Value
        End Set
    End Property
    Private Sub priority_typeList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'made a new sub for this that runs from the refresh button (NOT
        'done in this form but is done from (eg) lookup selection screens

        If Len(CoID) < 1 Then Load_Co_ID()

        ' Runs after the company id has been ensured, because both queries filter on CoID.
        LoadMainListView()


    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Dim intResult As Integer
            Dim blnOK As Boolean

            ' Only Yes goes on to delete.
            intResult = MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo)
            ' The list is reloaded only when the delete helper reports success, so a failed delete
            ' leaves the rows on screen unchanged.
            If intResult = vbYes Then
                blnOK = ListView_DeleteEntity(lvwpriority_type, Me, strKeyName, strEntity)
                If blnOK Then LoadMainListView()
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "priority_typeList_Load", "")

        Finally
            ' Resets the cursor whether or not the delete succeeded.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "priority_typeList_cmdNew_Click", "")

        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Public Sub LoadMainListView()
        Dim cDL As P3DataLib.classDataLib
        Dim objData As DataTable
        Dim strSQL As String

        Try
            cDL = New P3DataLib.classDataLib(ConnectionString)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            'list all records in this table along with related info
            strSQL = "select priority_type_id,priority_type.* from priority_type" & _
                " where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            LoadListView(lvwpriority_type, strSQL, ImageList1, 0, 0, False, strKeyName, "", "", False)

            ' The count uses the same filter as the list query, so the total matches the rows
            ' shown.
            strSQL = "select count(*) as total from priority_type" & _
              " where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            objData = cDL.GetDataTable(strSQL)
            ' count(*) always returns one row, so Rows(0) exists. A count of 12 displays "12
            ' record(s)".
            lblTotal.Text = objData.Rows(0).Item("Total") & " record(s)"
            objData = Nothing

        Catch ex As Exception
            UIErrorMessage(Me, ex, "priority_typeList_Load", "")

        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try


    End Sub
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        'allow user to view/enter the detail for the currently selected
        'listview item

        Try
            View_Entity_Details(lvwpriority_type, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "priority_typeList_cmdNew_Click", "")

        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Private Sub lvwpriority_type_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub
    Private Sub lvwpriority_type_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwpriority_type.Click
    End Sub

    Private Sub lvwpriority_type_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwpriority_type.DoubleClick
        ' Double-clicking a row behaves exactly like pressing Detail.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub


    Private Sub priority_typeList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Key presses are passed to the shared form handler along with this form.
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' Refreshing on every activation reloads the list when the user returns from another
            ' screen, such as a detail or new-record form.
            Me.cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")

        End Try
    End Sub

End Class
