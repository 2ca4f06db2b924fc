' Shows the property amenity records of the current site and company in a list view, with buttons
' to add, open, delete and refresh them. Every reload goes through LoadMainListView, which fills
' the list and the record-count label from two queries that use the same filter. Delete, detail
' and new actions pass the list view, the key column name and the entity name to shared helper
' routines. The list reloads when the form loads, after a successful delete, on Refresh, and each
' time the form is activated.
Option Strict Off
Option Explicit On

Imports System.Windows.forms
Imports Microsoft.VisualBasic
Public Class property_amenityList : Inherits clsP3DetailForm
    ''' <summary>
    ''' Key column name handed to the list, delete and detail helpers so they can identify the
    ''' selected rows.
    ''' </summary>
    Public strKeyName As String = "property_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name passed to the delete, new and detail helpers.
    ''' </summary>
    Public strEntity As String = "property_amenity"

        
    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' Empty values are ignored, so the key name can never be blanked; setting "" leaves
            ' "property_id" in place.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The company id is fetched first when it is empty, because both list queries filter on CoID.
    ''' </summary>
    Private Sub property_amenityList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Len(CoID) < 1 Then
            Load_Co_ID()
        End If

        LoadMainListView()
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Asks for confirmation first, and the list reloads only when the delete helper returns True.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Dim msg As String = "Delete selected record (s) are you sure?"
            Dim result As MsgBoxResult = MsgBox(msg, MsgBoxStyle.YesNo)
            If result = MsgBoxResult.Yes Then
                If ListView_DeleteEntity(Me.lvwproperty_amenity, Me, strKeyName, strEntity) Then
                    LoadMainListView()
                End If
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_amenityList_Load", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_amenityList_cmdNew_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Both queries use the same site and company filter, so the count label matches the rows
    ''' listed. Quotes in CoID are doubled: O'Neil becomes O''Neil inside the literal.
    ''' </summary>
    Sub LoadMainListView()
        Try
            Dim myDataLib As New P3DataLib.classDataLib(ConnectionString)
            Dim tmpTable As DataTable
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim tmpSQL As String
            tmpSQL = "select property_id,property_amenity.* from property_amenity where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            ' strKeyName is passed as the key column, which the query lists first.
            LoadListView(Me.lvwproperty_amenity, tmpSQL, Me.ImageList1, 0, 0, True, strKeyName, "", "", False)
            tmpSQL = "select count(*) as total from property_amenity where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            tmpTable = myDataLib.GetDataTable(tmpSQL)
            ' count(*) always yields exactly one row, so Rows(0) exists. The alias "total" is
            ' found as "Total" because DataRow column lookup by name falls back to a
            ' case-insensitive match. For example, 3 shows as "3 record(s)".
            lblTotal.Text = tmpTable.Rows(0)("Total") & " record(s)"
            tmpTable = Nothing
        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_amenityList_Load", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(Me.lvwproperty_amenity, Me, strKeyName, strEntity, MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_amenityList_cmdNew_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
    Private Sub lvwproperty_amenity_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub
    Private Sub lvwproperty_amenity_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwproperty_amenity.Click

    End Sub
    Private Sub lvwproperty_amenity_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwproperty_amenity.DoubleClick
        ' Double-click reuses the Detail button handler, so both paths open the same screen.
        cmdDetail_Click(Me, Nothing)
    End Sub
    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub
    Private Sub property_amenityList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' Activation clicks Refresh, so the list reloads whenever the form regains focus, for
            ' example after a detail or new screen closes.
            Me.cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try

    End Sub
End Class
