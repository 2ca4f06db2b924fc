' Lists the lease_status records for the current site and company, and lets the user add, open,
' delete or refresh them. Loading first makes sure CoID is filled, then LoadMainListView fills the
' list view and a total-count label. The delete, refresh and activation paths all reload through
' that same method. LoadMainListView records in mblnLoadFailed whether its last run failed.
' Form_Activated reads that flag and stops reloading after a failure.
Option Strict Off
Option Explicit On

Imports P3DataLib

Public Class lease_statusList
    Inherits clsP3DetailForm

    ''' <summary>
    ''' This key column names each row for the LoadListView, ListView_DeleteEntity and
    ''' View_Entity_Details helpers.
    ''' </summary>
    Public strKeyName As String = "lease_status_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "lease_status"
    ''' <summary>
    ''' Becomes True when LoadMainListView throws. It returns to False only after both the list fill
    ''' and the count succeed.
    ''' </summary>
    Private mblnLoadFailed As Boolean = False

    Public Property KeyName() As String
        Get
            KeyName = strKeyName
        End Get
        Set(ByVal Value As String)
            ' An empty value is ignored, so the key name can never be cleared through the
            ' property.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property

    Private Sub lease_statusList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both queries filter on CoID, so it has to be filled before the first list load.
        If Len(CoID) < 1 Then Load_Co_ID()
        LoadMainListView()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The list reloads only when the delete helper returns True. Otherwise the rows on
                ' screen stay as they were.
                If p3_gui.ListView_DeleteEntity(lvwlease_status, Me, strKeyName, strEntity) Then LoadMainListView()
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_statusList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            p3_gui.NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_statusList_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Sub LoadMainListView()
        Try
            Dim Data As New classDataLib(ConnectionString)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Dim strSQL As String
            Dim rsTemp As DataTable
            ' Single quotes in CoID are doubled, so the value stays inside its SQL string literal.
            strSQL = "select lease_status_id,lease_status.* from lease_status where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            LoadListView(lvwlease_status, strSQL, ImageList1, 0, 0, True, strKeyName, "", "", False)

            ' The count uses the same site and company filter as the list query, so the label
            ' matches the rows shown. For example, a count of 3 displays "3 record(s)".
            strSQL = "select count(*) as total from lease_status where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            rsTemp = Data.GetDataTable(strSQL)
            ' A count(*) query without GROUP BY always returns exactly one row, so Rows(0) exists
            ' even when the count is 0.
            lblTotal.Text = rsTemp.Rows(0).Item("Total") & " record(s)"
            rsTemp = Nothing
            mblnLoadFailed = False
        Catch ex As Exception
            ' Failures in either query or in the list fill all end up here.
            mblnLoadFailed = True
            UIErrorMessage(Me, ex, "lease_statusList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub 'LoadMainListView

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(Me.lvwlease_status, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_statusList_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub lvwlease_status_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub

    Private Sub lvwlease_status_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwlease_status.Click

    End Sub

    Private Sub lvwlease_status_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwlease_status.DoubleClick
        ' A double-click on a row runs the same path as the Detail button, with the same key name
        ' and entity.
        cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    Private Sub lease_statusList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Runs on every activation, so the list and count reload whenever the form regains focus,
    ''' including after another window over it closes, unless the last load failed; then
    ''' the Refresh button reloads.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If mblnLoadFailed Then Exit Sub
        Try
            ' PerformClick runs cmdRefresh_Click and so LoadMainListView. That method catches its
            ' own errors and sets the flag that the next activation checks.
            cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub


End Class
