' Lists the technicians of the current site and company in a ListView and lets the user add, view,
' delete and refresh them through shared helper routines. On load it makes sure a company ID is
' set, builds the column headers and fills the list. Each action that changes data reloads the
' list through LoadMainListView, and the form also reloads whenever it is activated. The key
' column name and entity name held in fields tell the shared helpers which record and table to act
' on.
Imports P3Logic
Imports P3DataLib
Public Class technicianList
    Inherits clsP3DetailForm
    ''' <summary>
    ''' Created in the constructor and set as the ListView's item sorter, so the list's item
    ''' ordering goes through this object.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter

    ''' <summary>
    ''' Passed to the load, delete and detail helpers so they can find each row's record ID.
    ''' </summary>
    Public strKeyName As String = "technician_id"
    Public strKeyName2 As String = ""
    'Can be used to add a 2nd filter for ship_to_id
    Public strEntity As String = "technician"
    Public blnBuildHeaders As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        ' Create an instance of a ListView column sorter and assign it  
        ' to the ListView control.  
        lvwColumnSorter = New ListViewColumnSorter()
        ' This must follow InitializeComponent, because the ListView only exists after that call.
        Me.lvwtechnician.ListViewItemSorter = lvwColumnSorter
    End Sub

    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' An empty value is ignored, so the key name keeps its last value (at first
            ' "technician_id") and never becomes blank.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property

    Private Sub technicianList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor
            ' The company ID is loaded only when it is empty, because the list query below filters
            ' on it.
            If Len(CoID) < 1 Then
                Load_Co_ID()
            End If
            ' Headers are built before the rows are loaded, so the four query columns fall under
            ' matching headers, with technician_id at index 0.
            Call Me.BuildHeaders()
            Call LoadMainListView()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "technicianList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Sub BuildHeaders()
        Me.lvwtechnician.Columns.Clear()
        ' 0
        Me.lvwtechnician.Columns.Add("technician_id", 92, HorizontalAlignment.Left)
        '1
        Me.lvwtechnician.Columns.Add("Name", 198, HorizontalAlignment.Left)
        '2
        Me.lvwtechnician.Columns.Add("Email", 166, HorizontalAlignment.Left)
        '3
        Me.lvwtechnician.Columns.Add("Phone", 146, HorizontalAlignment.Left)

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' Nothing is deleted unless the user answers Yes, and the list is reloaded only when
            ' the delete helper returns True.
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                If ListView_DeleteEntity(Me.lvwtechnician, Me, strKeyName, strEntity) Then
                    Call LoadMainListView()
                End If
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "technicianList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Call NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "technicianList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub LoadMainListView()
        Try
            Dim da As P3DataLib.classDataLib
            Dim dt As DataTable
            Dim strSQl As String
            Try
                da = New P3DataLib.classDataLib(P3_UI_Module.ConnectionString)
                Cursor.Current = Cursors.WaitCursor
                ' Single quotes in the company ID are doubled so it stays inside the SQL literal
                ' (O'Neil becomes O''Neil). First and last name are joined with a space into one
                ' Name column.
                strSQl = "select technician_id, first_name + ' ' + last_name as [Name],Email, Phone " & _
                                " from technician where site_id =" & P3_UI_Module.SiteID & " and co_id ='" & Replace(P3_UI_Module.CoID, "'", "''") & "'"
                LoadListView(lvwtechnician, strSQl, P3ImageList, P3Icons.iconGeneric, 0, False, strKeyName, "technician_id", "", False)
                ' The total is read from the loaded items, so 12 rows shows "12 record(s)".
                lblTotal.Text = lvwtechnician.Items.Count & " record(s)"
                dt = Nothing
            Catch ex As Exception
                UIErrorMessage(Me, ex, "technicianList_Load", "")
            End Try
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            Call View_Entity_Details(Me.lvwtechnician, Me, strKeyName, strEntity, Me.MdiParent, "")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "technicianList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwtechnician_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwtechnician.DoubleClick
        ' A double-click reuses the Detail button's handler, passing the form as sender and no
        ' event args.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Call LoadMainListView()
    End Sub

    Private Sub technicianList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Call P3_UI_Module.Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub lvwtechnician_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwtechnician.ItemCheck
        P3_UI_Module.SelectLvwRow(Me.lvwtechnician, e)
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' Activated fires each time the form gains focus, so the list is reloaded every time
            ' the user returns to it.
            cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub
End Class
