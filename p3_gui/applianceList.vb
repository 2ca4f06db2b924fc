' Lists appliance records for the current company and site in a sortable list view, with buttons
' to open, create, delete and refresh them. Load fills in the company id if it is empty, then
' LoadMainListView runs one joined query and fills the list; delete, refresh and every activation
' reload through that same method. Activated clicks the refresh button, so returning to the form
' reloads the list. blnSkipNextActivate is set when a load fails and lets the activation that
' follows the error dialog pass without reloading. Column clicks change the sorter's column or
' direction and then re-sort.
Imports P3DataLib
Public Class applianceList
    Inherits p3_gui.clsP3DetailForm

    ''' <summary>
    ''' Key column name passed to the list, delete and detail helpers, so they all work on the same
    ''' identifier.
    ''' </summary>
    Public strKeyName As String = "appliance_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name passed to the delete, new and detail helpers.
    ''' </summary>
    Public strEntity As String = "appliance"
    Private lvwColumnSorter As ListViewColumnSorter
    ''' <summary>
    ''' Set only when a load fails; Form_Activated reads it once and clears it.
    ''' </summary>
    Private blnSkipNextActivate As Boolean = False

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Instantiate a ListViewColumnSorter object, and assign it to 
        'the ListView.
        lvwColumnSorter = New ListViewColumnSorter()
        ' The sorter is attached once here; ColumnClick later only changes its settings and calls
        ' Sort.
        Me.lvwappliance.ListViewItemSorter = lvwColumnSorter

    End Sub

    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' Len returns 0 for both "" and Nothing, so either value is ignored and the key stays
            ' as it was, e.g. "appliance_id".
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property


    Private Sub applianceList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor

            ' The query below filters on CoID, so it must be filled before the first load.
            If Len(CoID) < 1 Then
                Load_Co_ID()
            End If

            LoadMainListView()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "applianceList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Clears the columns first, so calling this again replaces the headers instead of adding a
    ''' second set.
    ''' </summary>
    Public Sub BuildHeaders()
        lvwappliance.Columns.Clear()
        lvwappliance.Columns.Add("Tenant ID", 105, HorizontalAlignment.Right)
        lvwappliance.Columns.Add("Tenant Name", 146, HorizontalAlignment.Left)
        lvwappliance.Columns.Add("Status", 82, HorizontalAlignment.Left)
        lvwappliance.Columns.Add("Balance", 79, HorizontalAlignment.Right)
        lvwappliance.Columns.Add("Address", 152, HorizontalAlignment.Left)


    End Sub


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Cursor.Current = Cursors.Default
            Dim prompt As MsgBoxResult = MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo)
            If prompt = MsgBoxResult.Yes Then
                ' The list reloads only when the helper returns True; otherwise the rows stay as
                ' shown.
                If ListView_DeleteEntity(Me.lvwappliance, Me, strKeyName, strEntity) Then
                    LoadMainListView()
                End If
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "applianceList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ' No reload is done here; the list refreshes through Form_Activated when this form is
            ' activated again.
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "applianceList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub LoadMainListView()
        ' The outer Finally resets the cursor even if the inner error handler itself throws.
        Try
            Dim pDataLib As classDataLib
            Dim strSQL As String
            Try
                Cursor.Current = Cursors.WaitCursor

                pDataLib = New classDataLib(ConnectionString)
                Cursor.Current = Cursors.WaitCursor

                ' Joins appliances to their brand and type, limited to the current company in all
                ' three tables and to the current site in appliance and appliance_type. Single
                ' quotes in CoID are doubled, so O'Neil becomes O''Neil inside the literal.
                strSQL = "select appliance_id,brand.manufacturer, appliance_type.description, appliance.model, " _
                    & "appliance.serial_number  from appliance,brand,appliance_type " _
                    & "where appliance.appliance_type_id = appliance_type.appliance_type_id and " _
                    & "appliance.brand_id = brand.brand_id and appliance.site_id ='" & SiteID & "' " _
                    & "and appliance.co_id ='" & Replace(CoID, "'", "''") & "' and brand.co_id ='" & Replace(CoID, "'", "''") & "' " _
                    & " and appliance_type.site_id ='" & SiteID & "' and appliance_type.co_id ='" & Replace(CoID, "'", "''") & "'"

                LoadListView(Me.lvwappliance, strSQL, P3ImageList, P3Icons.iconGeneric, 0, True, strKeyName, "", "", False)

                ' Counts whatever the list holds after loading, e.g. 3 rows gives "3 record(s)".
                lblTotal.Text = lvwappliance.Items.Count & " record(s)"

            Catch ex As Exception
                ' Set before the error dialog opens, because closing the dialog reactivates the
                ' form, and Form_Activated would otherwise run the failing query again.
                blnSkipNextActivate = True
                UIErrorMessage(Me, ex, "applianceList_Load", "")
            End Try

        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(Me.lvwappliance, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "applianceList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub lvwappliance_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwappliance.DoubleClick
        ' Reuses the detail button's handler; the handler does not read its arguments, so passing
        ' Nothing is harmless.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    Private Sub lvwappliance_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwappliance.ItemCheck
        SelectLvwRow(Me.lvwappliance, e)
    End Sub

    Private Sub applianceList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub lvwappliance_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwappliance.ColumnClick
        ' Determine whether the column is the same as the last column clicked.
        If e.Column = lvwColumnSorter.SortColumn Then
            'Reverse the current sort direction for this column.
            If (lvwColumnSorter.Order = SortOrder.Ascending) Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            'Set the column number that is to be sorted; default to ascending.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        'Perform the sort with these new sort options.
        Me.lvwappliance.Sort()
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' Activated fires each time the form regains focus, such as after a detail or new
            ' screen closes, so the list reloads and shows those changes. Each activation runs the
            ' full query again, except the activation that follows a failed load's error dialog.
            If blnSkipNextActivate Then
                blnSkipNextActivate = False
                Exit Sub
            End If
            ' PerformClick runs cmdRefresh_Click, which reloads through LoadMainListView.
            Me.cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub
End Class
