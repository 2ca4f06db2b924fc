' Shows the property type records of the current site and company in a sortable list view, with a
' label giving their total. On load the company id is fetched if it is still empty, and then
' LoadMainListView runs two queries with the same filter: one fills the list and one counts the
' rows. The New, Detail and Delete buttons pass strEntity and strKeyName to shared helpers. A
' successful delete, the Refresh button and every activation of the form reload the list.
Option Strict Off
Option Explicit On

Imports C1.Win.C1Command
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Partial Public Class property_typeList
    Inherits clsP3DetailForm
	''' <summary>
	''' Created in the constructor and set as the list view's item sorter, so the list view orders
	''' its items through it.
	''' </summary>
	Dim lvwColumnSorter As ListViewColumnSorter

    ''' <summary>
    ''' Name of the key column that the load, delete and detail helpers use to identify the selected
    ''' records.
    ''' </summary>
    Public strKeyName As String = "property_type_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name passed to the new, delete and detail helpers.
    ''' </summary>
    Public strEntity As String = "property_type"

	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
        lvwColumnSorter = New ListViewColumnSorter()

        ' Assign the column sorter to the ListView.
        Me.lvwproperty_type.ListViewItemSorter = lvwColumnSorter
	End Sub

    Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' Empty values are ignored, so assigning "" keeps the current key, for example
            ' "property_type_id".
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property

    Private Sub property_typeList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The list queries below filter on CoID, so it must be loaded before they run.
        If Len(CoID) < 1 Then Load_Co_ID()

        Me.LoadMainListView()
  
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' Any answer other than Yes leaves before the delete helper is called.
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                Exit Sub
            End If

            Dim blnDeletedOK As Boolean = ListView_DeleteEntity(Me.lvwproperty_type, Me, strKeyName, strEntity)

                ' The list and total are reloaded only when the helper reports success.
                If blnDeletedOK = True Then
                    Call LoadMainListView()
                End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_typeList_Load", "")

        Finally

            ' The Finally block resets the cursor whether or not the delete threw.
            Cursor.Current = Cursors.Default

        End Try
    End Sub
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click

        Try

            NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_typeList_cmdNew_Click", "")
        Finally

            Cursor.Current = Cursors.Default

        End Try
    End Sub
    Public Sub LoadMainListView()
        Dim dt As DataTable
        Dim strsql As String
        Try
            Dim ws As New P3DataLib.classDataLib(ConnectionString)

            Cursor.Current = Cursors.WaitCursor


            ' Single quotes in CoID are doubled so the value stays inside its literal, for example
            ' O'Neil becomes O''Neil.
            strsql = "select property_type_id,property_type.property_type_code, property_type.description from property_type where site_id ='" & siteid & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            Call LoadListView(lvwproperty_type, strsql, ImageList1, 0, 0, True, strKeyName, "", "", False)

            ' The count uses the same site and company filter as the list query, so the label
            ' matches the rows shown.
            strsql = "select count(*) as total from property_type where site_id ='" & siteid & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            dt = ws.GetDataTable(strsql)
            ' count(*) always returns one row, so Rows(0) exists; a total of 12 displays "12
            ' record(s)".
            lblTotal.Text = dt.Rows(0).Item("Total") & " record(s)"
            dt = Nothing


        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_typeList_Load", "")

        Finally

            Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(Me.lvwproperty_type, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_typeList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lvwproperty_type_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub

    Private Sub lvwproperty_type_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwproperty_type.Click

    End Sub


    Private Sub lvwproperty_type_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwproperty_type.DoubleClick
        ' A double-click reuses the Detail button's handler, which ignores its sender and event
        ' arguments.
        Call cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click

        Me.LoadMainListView()
    End Sub

    Private Sub property_typeList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Key presses are forwarded to the shared form handler.
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Activated fires every time the form regains focus, for example after a detail screen closes,
    ''' so the list is reloaded from the database each time.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub
End Class
