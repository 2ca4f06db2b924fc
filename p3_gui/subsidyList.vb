' Shows the subsidy records for the current site and company in a ListView and lets the user add,
' open, delete, refresh and sort them. On load it makes sure a company ID is set, then
' LoadMainListView builds a SQL query, fills lvwsubsidy through the shared LoadListView helper and
' updates the record count label. The new, detail and delete buttons pass strKeyName and strEntity
' to shared module routines, and a successful delete reloads the list. Each time the form is
' activated it clicks Refresh, so the list is reloaded whenever the user returns to it.
Option Strict Off
Option Explicit On
Imports p3_gui.P3_UI_Module
Imports System.Data.SqlClient
Public Class subsidyList
    Inherits p3_gui.clsP3DetailForm
    ''' <summary>
    ''' Key column that LoadListView, the delete routine and the detail routine use to identify the
    ''' selected rows.
    ''' </summary>
    Public strKeyName As String = "subsidy_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "subsidy"
    ''' <summary>
    ''' Created on the first column-header click and then kept, so the sort column and order persist
    ''' between clicks.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter

    ''' <summary>
    ''' The setter ignores zero-length values, so assigning "" or Nothing leaves the key column at
    ''' "subsidy_id".
    ''' </summary>
    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            If Len(Value) > 0 Then strKeyName = Value
        End Set
    End Property

    Private Sub subsidyList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' The list query filters on co_id, so a company ID is loaded first if none is set yet.
            If Len(CoID) < 1 Then

                Load_Co_ID()

            End If

            LoadMainListView()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "subsidyList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Clears the existing columns before adding the five headers, so calling it again does not
    ''' duplicate them.
    ''' </summary>
    Sub BuildHeaders()

        lvwsubsidy.Columns.Clear()
        lvwsubsidy.Columns.Add("Tenant ID", 105, HorizontalAlignment.Right)
        lvwsubsidy.Columns.Add("Tenant Name", 146, HorizontalAlignment.Left)
        lvwsubsidy.Columns.Add("Status", 82, HorizontalAlignment.Left)
        lvwsubsidy.Columns.Add("Balance", 79, HorizontalAlignment.Right)
        lvwsubsidy.Columns.Add("Address", 152, HorizontalAlignment.Left)


    End Sub


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                ' The list is reloaded only when the delete helper reports success, so a declined
                ' or failed delete leaves the current rows in place.
                If ListView_DeleteEntity(lvwsubsidy, Me, strKeyName, strEntity) Then

                    Call LoadMainListView()

                End If
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "subsidyList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Call P3_UI_Module.NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "subsidyList_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Public Sub LoadMainListView()
        Dim p3Dal As P3DataLib.classDataLib
        Dim strSQL As String
        Try
            Try
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                p3Dal = New P3DataLib.classDataLib(ConnectionString)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


                ' Doubling any apostrophe in CoID keeps the quoted literal intact: a company ID of
                ' O'Neil becomes 'O''Neil'.
                strSQL = "select subsidy_id,subsidy.* " & _
                "from subsidy where " & _
                "site_id ='" & SiteID & "' and " & _
                "co_id ='" & Replace(CoID, "'", "''") & "'"


                ' Replaces the ListView contents with the query results, keyed by strKeyName,
                ' which the delete and detail routines rely on.
                Call LoadListView(lvwsubsidy, _
                                       strSQL, P3ImageList, _
                                       P3Icons.iconGeneric, 0, True, strKeyName, "", "", False)
                ' With 12 rows loaded, the label reads "12 record(s)".
                lblTotal.Text = lvwsubsidy.Items.Count & " record(s)"

            Catch ex As Exception
                UIErrorMessage(Me, ex, "subsidyList_Load", "")
            End Try

        Finally
            ' The outer Finally restores the cursor whether or not the inner Catch ran.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End Try

    End Sub


    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            Call P3_UI_Module.View_Entity_Details(lvwsubsidy, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "subsidyList_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub lvwsubsidy_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwsubsidy.DoubleClick
        ' A double-click on a row reuses the Detail button's logic, so both paths open the same
        ' screen.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub
    Private Sub lvwsubsidy_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwsubsidy.ItemCheck
        ' Check-state changes are handed to the shared module, which decides how checked rows map
        ' to selection.
        P3_UI_Module.SelectLvwRow(lvwsubsidy, e)
    End Sub

    Private Sub subsidyList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        P3_UI_Module.Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Clicking column 2 first sorts it ascending, and clicking it again flips it to descending.
    ''' Clicking column 3 afterwards switches to that column and resets to ascending.
    ''' </summary>
    Private Sub lvwsubsidy_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwsubsidy.ColumnClick
        If lvwColumnSorter Is Nothing Then
            lvwColumnSorter = New ListViewColumnSorter()
            ' The sorter is attached to the ListView only once, when it is created. Later clicks
            ' only change its settings before calling Sort.
            Me.lvwsubsidy.ListViewItemSorter = lvwColumnSorter
        End If
        ' Determine if clicked column is already the column that is being sorted.
        If (e.Column = lvwColumnSorter.SortColumn) Then
            ' Reverse the current sort direction for this column.
            If (lvwColumnSorter.Order = SortOrder.Ascending) Then
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        Me.lvwsubsidy.Sort()
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' Activated fires every time the form regains focus, so this reloads the list from the
            ' database on each return to the form.
            cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub


End Class
