' Shows the payment_type records for the current site and company in a list view, and lets the
' user refresh, sort, open, create and delete them. Loading runs through LoadMainListView. It
' builds a SQL query filtered by SiteID and CoID, hands it to LoadListView, then updates the
' record-count label. The form's Load, the Refresh button, a successful delete and every
' activation of the form all call back into that method, so the list is requeried whenever the
' form regains focus. The key column and entity name held in the public fields are passed to the
' shared helpers that delete, open and create records, so they know which record a row stands for.
Option Strict Off
Option Explicit On
Imports P3DataLib
Public Class payment_typeList
    Inherits clsP3DetailForm
    ''' <summary>
    ''' Column that identifies a row. The query selects it first and LoadListView receives it as the
    ''' key, and the delete and detail helpers read it back from the selected rows.
    ''' </summary>
    Public strKeyName As String = "payment_type_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "payment_type"
    ''' <summary>
    ''' Keeps the current sort column and direction between header clicks; because the constructor
    ''' attaches it as the item sorter, every Sort() call consults it.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter

    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        lvwColumnSorter = New ListViewColumnSorter()
        ' Must come after InitializeComponent, since the list view does not exist before that
        ' call.
        Me.lvwpayment_type.ListViewItemSorter = lvwColumnSorter

    End Sub

    Public Property KeyName() As String
        Get
            KeyName = strKeyName
        End Get
        Set(ByVal Value As String)
            ' An empty value is ignored, so this property can never set the key name to blank.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property


    Private Sub payment_typeList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' Loads the company ID on first use so that LoadMainListView has a company to filter
            ' by.
            If Len(CoID) < 1 Then
                P3_UI_Module.Load_Co_ID()
            End If
            Me.LoadMainListView()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "payment_typeList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Clears the columns first, so calling this again replaces the headers instead of appending a
    ''' second set.
    ''' </summary>
    Public Sub BuildHeaders()
        With Me.lvwpayment_type
            .Columns.Clear()
            .Columns.Add("Tenant ID", 105, HorizontalAlignment.Right)
            .Columns.Add("Tenant Name", 146, HorizontalAlignment.Left)
            .Columns.Add("Status", 82, HorizontalAlignment.Left)
            .Columns.Add("Balance", 79, HorizontalAlignment.Right)
            .Columns.Add("Address", 152, HorizontalAlignment.Left)
        End With
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            System.Windows.Forms.Cursor.Current = Cursors.Default
            ' Nothing is deleted unless the user answers Yes, and the list is reloaded only when
            ' the shared delete helper reports success.
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                If P3_UI_Module.ListView_DeleteEntity(Me.lvwpayment_type, Me, Me.strKeyName, Me.strEntity) Then
                    Me.LoadMainListView()
                End If
            End If
        Catch ex As System.Exception
            UIErrorMessage(Me, ex, "payment_typeList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, Me.strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "payment_typeList_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    Public Sub LoadMainListView()
        Dim LvwDataLib As P3DataLib.classDataLib
        Dim strSql As String

        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            LvwDataLib = New classDataLib(ConnectionString)

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' Single quotes in the company ID are doubled so that a quote inside it stays within
            ' the SQL string literal.
            strSql = "select payment_type_id,payment_type.payment_code, payment_type.description from payment_type " & _
                        "where site_id ='" & CStr(SiteID) & "'" & " and co_id ='" & Replace(CoID, "'", "''") & "'"

            ' Fills the list view from the query, keyed on strKeyName. The count label is set
            ' afterwards from whatever items ended up in the list, so it reads 0 when the query
            ' returns nothing.
            LoadListView(Me.lvwpayment_type, strSql, P3_UI_Module.P3ImageList, P3Icons.iconGeneric, 0, True, Me.strKeyName, "", "", False)
            Me.lblTotal.Text = CStr(Me.lvwpayment_type.Items.Count()) & " record(s)"
        Catch ex As Exception
            UIErrorMessage(Me, ex, "payment_typeList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(Me.lvwpayment_type, Me, Me.strKeyName, Me.strEntity, Me.MdiParent, "")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "payment_typeList_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwpayment_type_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwpayment_type.DoubleClick
        ' Reuses the Detail button's handler, passing Nothing for event arguments that the handler
        ' never reads.
        Call cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Me.LoadMainListView()
    End Sub

    Private Sub lvwpayment_type_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwpayment_type.ItemCheck
        ' Check-state changes are handed to the shared row-selection helper along with the event
        ' arguments.
        Call P3_UI_Module.SelectLvwRow(lvwpayment_type, e)
    End Sub

    Private Sub payment_typeList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Call Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' For example, clicking column 2 twice sorts it ascending and then descending; clicking column
    ''' 3 next starts that column at ascending.
    ''' </summary>
    Private Sub lvwpayment_type_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwpayment_type.ColumnClick
        ' Determine whether the column is the same as the last column clicked.
        If e.Column = lvwColumnSorter.SortColumn Then
            ' Reverse the current sort direction for this column.
            If (lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending) Then
                lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Descending
            Else
                lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        Me.lvwpayment_type.Sort()
    End Sub


    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' Because this runs on every activation, returning from a detail or new-record screen
            ' requeries the list and shows changes made there.
            Me.cmdRefresh.PerformClick()
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try

    End Sub

End Class
