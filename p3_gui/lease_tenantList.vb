' Lists the lease_tenant rows that belong to the current site and company, shows their total, and
' lets the user open, create or delete entries. On load the form first makes sure a company id
' exists. LoadMainListView then fills the list through P3_UI_Module.LoadListView and runs a
' matching count query for the total label. The delete, new and detail actions hand the list,
' strKeyName and strEntity to shared P3_UI_Module routines. Because Activated clicks the refresh
' button, the list is reloaded every time the form becomes active, including right after it first
' loads.
Imports P3Logic
Imports P3DataLib
Public Class lease_tenantList
    Inherits clsP3DetailForm
    '
    Public strKeyName As String = "lease_id" '  This is the variable that contains the name of the primary field for the entity
    '
    Public strKeyName2 As String = "" ' use this one only when 2 fieds make the key for the entity
    Public strEntity As String = "lease_tenant" ' this is the variable that contains the name of the physical entity in the database
    '
    Public Property KeyName() As String
        ' property returns the name of the primary field

        Set(ByVal Value As String)
            ' An empty value is ignored, so strKeyName keeps its previous name and never becomes
            ' blank through this property.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
        Get
            KeyName = strKeyName
        End Get
    End Property


    Private Sub lease_tenantList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both queries in LoadMainListView filter on CoID, so it is loaded here when it is still
        ' empty, before the first list fill.
        If Len(P3_UI_Module.CoID) < 1 Then
            P3_UI_Module.Load_Co_ID()
        End If
        LoadMainListView()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' exits the form
        Me.Close()
    End Sub
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' deletes record from entity for all selected records in list
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The list is reloaded only when the shared delete routine returns True; otherwise
                ' the rows stay as they are shown.
                If P3_UI_Module.ListView_DeleteEntity(Me.lvwlease_tenant, Me, strKeyName, strEntity) Then
                    LoadMainListView()

                End If
            End If
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "lease_tenantList_Load", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            P3_UI_Module.NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "lease_tenantList_cmdNew_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Sub LoadMainListView()
        Dim dt As DataTable
        Dim strSQL As String
        Try
            Dim p3Data As New classDataLib(P3_UI_Module.ConnectionString)
            Cursor.Current = Cursors.WaitCursor ' display wait cursor
            ' Single quotes in CoID are doubled so the value stays inside the SQL string literal;
            ' for example, a CoID of A'B is sent as 'A''B'.
            strSQL = "select lease_id,lease_tenant.* from lease_tenant where site_id ='" & P3_UI_Module.SiteID & "' and co_id ='" & Replace(P3_UI_Module.CoID, "'", "''") & "'"
            P3_UI_Module.LoadListView(lvwlease_tenant, strSQL, ImageList1, 0, 0, True, Me.strKeyName, "", "", False)
            ' update the record count
            strSQL = "select count(*) as total from lease_tenant where site_id ='" & P3_UI_Module.SiteID & "' and co_id ='" & Replace(P3_UI_Module.CoID, "'", "''") & "'"
            dt = p3Data.GetDataTable(strSQL)
            ' The column is aliased total but read as Total; DataRow column lookup ignores case,
            ' so it still resolves.
            lblTotal.Text = dt.Rows(0)("Total") & " record(s)"
            dt = Nothing
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "lease_tenantList_Load", "")
        Finally
            ' Resetting in Finally means the wait cursor set above is cleared even when a query
            ' fails.
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            P3_UI_Module.View_Entity_Details(Me.lvwlease_tenant, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "lease_tenantList_cmdNew_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub lvwlease_tenant_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub

    Private Sub lvwlease_tenant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwlease_tenant.Click
    End Sub

    Private Sub lvwlease_tenant_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwlease_tenant.DoubleClick
        ' Double-clicking a row opens its details the same way the Detail button does.
        Me.cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    Private Sub lease_tenantList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        P3_UI_Module.Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated
        ' put code in this method to restore form state also insure that all data is there like functions are populated and the settings are accurate
        Try
            ' Going through the refresh button reloads the list each time the form regains focus,
            ' such as when the user returns to it from another window.
            Me.cmdRefresh.PerformClick()
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try

    End Sub
End Class
