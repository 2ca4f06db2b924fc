' Lists the property_owner records for the current site and company, and lets the user add, open,
' delete or refresh them. The list and its record count are filled by LoadMainListView, which runs
' on load, after a successful delete and each time the form is activated. Double-click and the
' Details button share one handler, which gives the list, key column and entity name to a shared
' helper. Each action reports errors through UIErrorMessage and resets the cursor afterwards.
Option Strict Off
Option Explicit On
Imports P3DataLib.clsValidation

Public Class property_ownerList
	
    Inherits clsP3DetailForm

#Region "Global Declaration"
    'holds the key name for the table
    Public strKeyName As String = "owner_id"
    Public strKeyName2 As String = ""
    'holds location code 
    Public strEntity As String = "property_owner"
#End Region

    Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal strNewValue As String)
            ' Empty values are ignored, so the key name is never blank and stays
            ' "owner_id" until a non-empty name is set.
            If Len(strNewValue) > 0 Then
                strKeyName = strNewValue
            End If
        End Set
    End Property

    ''' <summary>
    ''' The company is loaded only when CoID is empty, so the queries in LoadMainListView always
    ''' have a company to filter on.
    ''' </summary>
    Private Sub property_ownerList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Check what company the user is working with   
        If Len(CoID) < 1 Then Call Load_Co_ID()

        LoadMainListView()

    End Sub
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Try
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The list is reloaded only when the delete helper returns True, so a False result
                ' leaves the rows on screen unchanged.
                If ListView_DeleteEntity(Me.lvwproperty_owner, Me, Me.strKeyName, Me.strEntity) Then
                    LoadMainListView()
                End If
            End If
        Catch ex As System.Exception
            UIErrorMessage(Me, ex, "property_ownerList_Load", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' The new record screen is not followed by a reload here, but coming back to this form fires
    ''' Activated, which refreshes the list.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
        Try
            ' no users was passed open for new
            NewEntityScreen(Me, Me.strEntity, False)
        Catch ex As System.Exception
            UIErrorMessage(Me, ex, "property_ownerList_cmdNew_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Sub LoadMainListView()

        Dim rsTemp As DataTable

        Try
            Dim DataLib As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            ' The wait cursor set here is restored in Finally, whether or not either query throws.
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' Single quotes in CoID are doubled so a value such as O'Neil stays one SQL string
            ' literal. owner_id is selected ahead of all other columns, so it comes first in each
            ' row.
            strSQL = "select owner_id,property_owner.* from property_owner where site_id ='" & CStr(SiteID) & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            ' now override as we are using check boxes
            LoadListView(Me.lvwproperty_owner, strSQL, Me.ImageList1, 0, 0D, True, Me.strKeyName, "", "", False)

            ' This count uses the same site and company filter as the list query, so both must be
            ' changed together or the total will not match the rows shown.
            strSQL = "select count(*) as total from property_owner where site_id ='" & CStr(SiteID) & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            rsTemp = DataLib.GetDataTable(strSQL)
            ' The alias is total but the lookup uses Total, which works because DataTable column
            ' names match regardless of case. For example, a count of 12 shows "12 record(s)".
            Me.lblTotal.Text = rsTemp.Rows(0).Item("Total") & " record(s)"
            rsTemp = Nothing

        Catch ex As System.Exception
            UIErrorMessage(Me, ex, "property_ownerList_Load", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
    Private Sub cmdDetail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(lvwproperty_owner, Me, Me.strKeyName, Me.strEntity, MdiParent, "")
        Catch ex As System.Exception
            UIErrorMessage(Me, ex, "property_ownerList_cmdNew_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Private Sub lvwproperty_owner_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub
    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub
    Private Sub lvwproperty_owner_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwproperty_owner.Click
    End Sub
    ''' <summary>
    ''' Passing Me and Nothing to the Details handler opens the selected record exactly as the
    ''' button does.
    ''' </summary>
    Private Sub lvwproperty_owner_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwproperty_owner.DoubleClick
        'Call code to open this record 
        cmdDetail_Click(Me, Nothing)
    End Sub
    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Call LoadMainListView()
    End Sub

    Private Sub property_ownerList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' when the user re-activates this form refresh the list in case they have re-turn 
        ' on or off any security options and are coming back from that form.
        Try
            ' PerformClick raises Click only when the Refresh button can be selected, so a hidden
            ' or disabled button skips the reload.
            cmdRefresh.PerformClick()

        Catch ex As System.Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub
End Class
