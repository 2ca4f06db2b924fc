' A Windows Forms list of transaction types for the current site and company, with buttons to add,
' view, delete and refresh entries. Shared helpers in P3_UI_Module do the real work: each receives
' the ListView together with the key column "trans_type_id" and the entity name "trans_type", so
' loading, deleting and opening details all find rows the same way. The list is filled when the
' form loads and again every time the form is activated. Column clicks re-sort the rows through
' the column sorter attached in the constructor.
Imports Microsoft.VisualBasic
Imports System
Imports P3DataLib

Public Class trans_typeList

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        '================================================
        ' Here we instance the column sorter we built and
        ' bind it to the ListView control
        '================================================
        lvwColumnSorter = New ListViewColumnSorter()
        ' The sorter has to be attached before any sort runs, because the ColumnClick handler
        ' reads and changes its SortColumn and Order.
        Me.lvwtrans_type.ListViewItemSorter = lvwColumnSorter

    End Sub

    ''' <summary>
    ''' Key column passed to the load, delete and detail helpers. The KeyName property can replace
    ''' it.
    ''' </summary>
    Public strKeyName As String = "trans_type_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name given to the delete, new-screen and detail helpers.
    ''' </summary>
    Public strEntity As String = "trans_type"
    Private lvwColumnSorter As ListViewColumnSorter

    Public Property KeyName() As String
        Get
            KeyName = strKeyName
        End Get
        Set(ByVal Value As String)
            ' An empty value or Nothing gives a Len of 0 and is ignored, so the key name can never
            ' be set to empty through this property.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property

    Private Sub trans_typeList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' The company ID is loaded here only when it is still empty, because the list query
            ' filters on it.
            If Len(P3_UI_Module.CoID) < 1 Then
                P3_UI_Module.Load_Co_ID()
            End If

            ' Headers are built before the rows are loaded so the four columns exist for the four
            ' selected fields.
            BuildHeaders()
            LoadMainListView()
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "trans_typeList_Load")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub BuildHeaders()

        lvwtrans_type.Columns.Clear()
        ' The column order follows the select list: id, code, description, account code.
        lvwtrans_type.Columns.Add("ID", 83, HorizontalAlignment.Right)
        lvwtrans_type.Columns.Add("Trans Code", 82, HorizontalAlignment.Left)
        lvwtrans_type.Columns.Add("Description", 220, HorizontalAlignment.Left)
        lvwtrans_type.Columns.Add("Account Code", 84, HorizontalAlignment.Left)

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try

            System.Windows.Forms.Cursor.Current = Cursors.Default
            ' Deletion runs only after a Yes answer, and the list is reloaded only when the helper
            ' returns True.
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                If P3_UI_Module.ListView_DeleteEntity(Me.lvwtrans_type, Me, strKeyName, strEntity) Then
                    LoadMainListView()
                End If
            End If
        Catch ex As Exception

            P3_UI_Module.UIErrorMessage(Me, ex, "trans_typeList_Load")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            P3_UI_Module.NewEntityScreen(Me, Me.strEntity, False)
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "trans_typeList_cmdNew_Click")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    Public Sub LoadMainListView()
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            Dim dl As P3DataLib.classDataLib
            dl = New P3DataLib.classDataLib(P3_UI_Module.ConnectionString)
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' Rows are limited to the current site and company. Single quotes in the company ID
            ' are doubled, so for example O'Neil becomes O''Neil and stays inside the string
            ' literal.
            Dim strsql As String = "select trans_type_id,trans_type.trans_code,trans_type.description,trans_type.account_code from trans_type" & _
            " where trans_type.site_id ='" & P3_UI_Module.SiteID & "' and trans_type.co_id ='" & Replace(P3_UI_Module.CoID, "'", "''") & "'"

            P3_UI_Module.LoadListView(Me.lvwtrans_type, strsql, P3_UI_Module.P3ImageList, P3Icons.iconGeneric, 0, False, strKeyName, "", "", False)
            ' The count is read after loading, so it shows the number of rows the query returned.
            lblTotal.Text = CStr(lvwtrans_type.Items.Count) + " record(s)"
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "trans_typeList_Load")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            P3_UI_Module.View_Entity_Details(Me.lvwtrans_type, Me, strKeyName, strEntity, Me.MdiParent)
        Catch ex As Exception

            P3_UI_Module.UIErrorMessage(Me, ex, "trans_typeList_cmdNew_Click")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwtrans_type_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwtrans_type.DoubleClick
        ' A double-click reuses the detail handler, so it acts on the same selection as the Detail
        ' button.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    ''' <summary>
    ''' Every change to a check box is passed to the shared row-selection helper.
    ''' </summary>
    Private Sub lvwtrans_type_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwtrans_type.ItemCheck
        P3_UI_Module.SelectLvwRow(Me.lvwtrans_type, e)
    End Sub

    Private Sub trans_typeList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        P3_UI_Module.Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub lvwtrans_type_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwtrans_type.ColumnClick
        ' Determine whether the column is the same as the last column clicked.
        If e.Column = lvwColumnSorter.SortColumn Then
            ' Reverse the current sort direction for this column.
            If lvwColumnSorter.Order = SortOrder.Ascending Then
                ' Clicking the same column again flips the direction. For example, clicking column
                ' 2 twice sorts it ascending and then descending.
                lvwColumnSorter.Order = SortOrder.Descending
            Else
                lvwColumnSorter.Order = SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwColumnSorter.SortColumn = e.Column
            ' Clicking a different column always starts it in ascending order.
            lvwColumnSorter.Order = SortOrder.Ascending
        End If
        ' Perform the sort with these new sort options.
        Me.lvwtrans_type.Sort()
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' This runs cmdRefresh_Click, so the list reloads each time the form regains focus.
            ' Errors from the reload are already caught inside LoadMainListView.
            Me.cmdRefresh.PerformClick()
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "Form_Activated")
        End Try
    End Sub
End Class
