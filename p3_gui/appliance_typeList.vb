' Lists the appliance types for the current site and company in a sortable list view, and routes
' the New, Detail, Delete, Refresh and Close buttons to shared helper routines. LoadMainListView
' is the one routine that fills the list: it builds a query filtered by SiteID and CoID, passes it
' to LoadListView with strKeyName as the key column, and updates the record count label. On load,
' the company ID is fetched first if it is empty, and the column sorter is attached before the
' first fill so later header clicks can reorder the rows. The Activated handler clicks Refresh, so
' the list reloads each time the form is activated, such as when returning from a detail or
' new-record screen.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.DateAndTime
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic

Public Class appliance_typeList
    Inherits clsP3DetailForm
    ''' <summary>
    ''' Key column name shared by LoadListView, ListView_DeleteEntity and View_Entity_Details, so
    ''' loading, deleting and opening details all use the same column.
    ''' </summary>
    Public strKeyName As String = "appliance_type_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name passed to the delete, new-record and detail helpers.
    ''' </summary>
    Public strEntity As String = "appliance_type"

    Private lvwColumnSorter As ListViewColumnSorter

    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' Empty assignments are ignored, so this property can never clear the key name;
            ' setting an empty string leaves the previous name in place.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property
    Private Sub appliance_typeList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' CoID must be known before LoadMainListView runs, because its query filters on it.
            If Len(CoID) < 1 Then
                Load_Co_ID()
            End If

            ' The sorter is attached before the first fill, and the ColumnClick handler relies on
            ' lvwColumnSorter not being Nothing.
            lvwColumnSorter = New ListViewColumnSorter()
            Me.lvwappliance_type.ListViewItemSorter = lvwColumnSorter
            LoadMainListView()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "appliance_typeList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    Sub BuildHeaders()
        With lvwappliance_type
            .Columns.Clear()

            .Columns.Add("Tenant ID", 105, HorizontalAlignment.Right)
            .Columns.Add("Tenant Name", 146, HorizontalAlignment.Left)
            .Columns.Add("Status", 82, HorizontalAlignment.Left)
            .Columns.Add("Balance", 79, HorizontalAlignment.Right)
            .Columns.Add("Address", 152, HorizontalAlignment.Left)

        End With
    End Sub

    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Try
            System.Windows.Forms.Cursor.Current = Cursors.Default

            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                ' The list reloads only when ListView_DeleteEntity returns True, so a delete that
                ' fails leaves the rows as shown.
                If ListView_DeleteEntity(lvwappliance_type, Me, strKeyName, strEntity) = True Then
                    LoadMainListView()
                End If

            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "appliance_typeList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        Try

            NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "appliance_typeList_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub LoadMainListView()
        Try

            Dim objData As P3DataLib.classDataLib
            Dim Sql As String
            Dim loaded As Boolean

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            objData = New P3DataLib.classDataLib(ConnectionString)
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' Single quotes in CoID are doubled so the value stays inside the SQL literal, for
            ' example A'B becomes A''B.
            Sql = "select appliance_type_id,appliance_type.description" & _
            " from appliance_type" & _
            " where site_id ='" & SiteID & "'" & _
            " and co_id ='" & Replace(CoID, "'", "''") & "'"
            loaded = True
            LoadListView(lvwappliance_type, Sql, P3ImageList, P3Icons.iconGeneric, 0, loaded, strKeyName, "", "", False)
            ' The count is read after LoadListView has filled the control, so 12 loaded rows show
            ' as "12 record(s)".
            lblTotal.Text = CStr(lvwappliance_type.Items.Count) & " record(s)"

        Catch ex As Exception
            UIErrorMessage(Me, ex, "appliance_typeList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(lvwappliance_type, Me, strKeyName, strEntity, MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "appliance_typeList_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwappliance_type_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwappliance_type.DoubleClick
        ' Double-click reuses the Detail button handler; the Nothing event args are not read
        ' there.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    Private Sub lvwappliance_type_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwappliance_type.ItemCheck
        Call SelectLvwRow(lvwappliance_type, e)
    End Sub

    Private Sub appliance_typeList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub lvwappliance_type_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwappliance_type.ColumnClick
        ' Determine whether the column is the same as the last column clicked.
        If e.Column = lvwColumnSorter.SortColumn Then
            ' Reverse the current sort direction for this column.
            If (lvwColumnSorter.Order = SortOrder.Ascending) Then
                ' Example: clicking a new column sorts it ascending, a second click on the same
                ' column switches it to descending, and a third click switches it back to
                ' ascending.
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
        Me.lvwappliance_type.Sort()
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' PerformClick runs cmdRefresh_Click, so every activation queries the database again;
            ' LoadMainListView reports its own errors, so this Try only covers failures outside
            ' it.
            cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub

End Class
