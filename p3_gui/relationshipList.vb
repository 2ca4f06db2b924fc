' Shows the relationship records for the current site and company in a sortable list view, with
' buttons to add, open, delete and refresh them. Loading builds a SQL query filtered by SiteID and
' CoID and passes it to a shared list-filling helper. It then runs a count query with the same
' filter to set the total label. Delete and refresh both end by reloading the list. The form also
' reloads whenever it is activated, so edits made in detail windows opened from it show up on
' return.
Imports P3DataLib
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports MagicLibrary
Imports Crownwood.Magic.Controls
Imports Crownwood.Magic.Menus
Imports Crownwood.Magic.Common
Imports Crownwood.Magic.Docking

Public Class relationshipList
    Inherits p3_gui.clsP3DetailForm

#Region "local variables"

    ''' <summary>
    ''' Created in the constructor and set as the list view's item sorter, so column-header sorting
    ''' has one shared sorter instance.
    ''' </summary>
    Dim lvwColumnSorter As ListViewColumnSorter
    ''' <summary>
    ''' Key column name handed to the delete and detail helpers so they can identify the selected
    ''' records.
    ''' </summary>
    Public strKeyName As String = "relationship_id"
    Public strKeyName2 As String = ""

    Public strEntity As String = "relationship"

#End Region

    Sub New()
        MyBase.New()

        '
        ' Required for Windows Form Designer support
        '
        InitializeComponent()

        '
        ' Create an instance of a ListView column sorter and assign it 
        ' to the ListView control.
        '
        lvwColumnSorter = New ListViewColumnSorter()
        ' Must run after InitializeComponent, because that call creates lvwrelationship.
        lvwrelationship.ListViewItemSorter = lvwColumnSorter
    End Sub

    Public Property KeyName() As String
        Get
            KeyName = strKeyName
        End Get
        Set(ByVal Value As String)
            ' Empty or Nothing values are ignored (Len of Nothing is 0), so the key name keeps its
            ' previous value.
            If Len(Value) > 0 Then

                strKeyName = Value
            End If
        End Set
    End Property

    Private Sub relationshipList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The company id is loaded only when it is not already set, and before the list query uses
        ' it.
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
                ' The list is reloaded only when the delete helper reports success.
                If ListView_DeleteEntity(lvwrelationship, Me, strKeyName, strEntity) = True Then
                    Call LoadMainListView()
                End If

            End If

        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "relationshipList_Load", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Call NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "relationshipList_cmdNew_Click", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    Public Sub LoadMainListView()
        Try
            Dim l_DataLib As New P3DataLib.classDataLib(ConnectionString)

            
            Dim dt As DataTable

            Dim l_strsql As String
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' Single quotes in CoID are doubled, so a value such as O'Neil stays inside the SQL
            ' string literal.
            l_strsql = "select relationship_id,relationship.* from relationship where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"

            Call LoadListView(lvwrelationship, l_strsql, ImageList1, 0, 0, True, strKeyName, "", "", False)

            ' Uses the same where clause as the list query, so the total matches the rows shown.
            l_strsql = "select count(*) as total from relationship where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            dt = l_DataLib.GetDataTable(l_strsql)

            ' count(*) always returns exactly one row. DataTable column lookup is
            ' case-insensitive, so "Total" finds the "total" column.
            lblTotal.Text = dt.Rows(0).Item("Total") & " record(s)"


            dt = Nothing


        Catch ex As Exception

            Call UIErrorMessage(Me, ex, "relationshipList_Load", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            Call View_Entity_Details(lvwrelationship, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "relationshipList_cmdNew_Click", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub PopulateForm()

    End Sub

    Private Sub lvwrelationship_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub

    Private Sub lvwrelationship_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwrelationship.Click

    End Sub

    Private Overloads Sub lvwrelationship_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwrelationship.DoubleClick
        ' Double-clicking a row does the same as the Detail button.
        Call cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Call LoadMainListView()
    End Sub

    Private Sub relationshipList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Call Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        'THIS WILL REFRESH THE LIST ONCE A DOCUMENT IS CLOSED
        Try
            ' Activated also fires on first show, right after Load, so the list is queried again
            ' at that point.
            Call Me.cmdRefresh.PerformClick()

        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "Form_Activated", "")

        End Try
    End Sub

End Class
