' Lists the tenant_status records that belong to the current site and company, and offers buttons
' to add, view, delete and refresh them. LoadMainListView is the one place the list is filled: it
' hands a filtered query to LoadListView, then runs a matching count query for the total label.
' The form calls it on load, after a successful delete, on Refresh, and on every activation
' through Refresh's click. The detail and delete actions act on the list's selection using the
' shared strKeyName and strEntity fields.
Option Strict Off
Option Explicit On
Imports P3Logic
Public Class tenant_statusList
    Inherits clsP3DetailForm

    ''' <summary>
    ''' Names the key column handed to LoadListView, ListView_DeleteEntity and View_Entity_Details,
    ''' so selected rows are identified by this column.
    ''' </summary>
    Public strKeyName As String = "tenant_status_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name passed to the shared new, delete and detail helpers.
    ''' </summary>
    Public strEntity As String = "tenant_status"
    Public Property KeyName() As String
        Get
            'Return the current value of strKeyName
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            'Validate given length
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property
    Private Sub tenant_statusList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '************************************************************
        'Name: tenant_statusList_Load
        'Purpose: To load the form
        '************************************************************

        'Make sure we have a co_id
        If Len(CoID) < 1 Then Call Load_Co_ID()

        Call LoadMainListView()
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        '************************************************************
        'Name: cmdClose_Click
        'Purpose: Close the window
        '************************************************************

        Me.Close()

    End Sub
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        '************************************************************
        'Name: cmdDelete_Click
        'Purpose: To deleted the selected record
        '************************************************************

        Try
            'Are you sure?
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                'Delete all item selected 
                If ListView_DeleteEntity(Me.lvwtenant_status, Me, strKeyName, strEntity) = True Then

                    ' The list is reloaded only when the delete helper returns True, so a failed
                    ' or refused delete leaves the current rows showing.
                    Call LoadMainListView()
                End If
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_statusList_Load", "")
        Finally
            ' Runs on success and on error, so the cursor is always reset even if a helper set a
            ' wait cursor.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        '************************************************************
        'Name: cmdNew_Click
        'Purpose: To create a new entity
        '************************************************************

        Try
            Call NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_statusList_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    Public Sub LoadMainListView()
        Dim strSQL As String
        Dim rsTemp As DataTable
        Dim dl As P3DataLib.classDataLib
        Try
            dl = New P3DataLib.classDataLib(ConnectionString)

            Cursor.Current = Cursors.WaitCursor
            ' Single quotes in CoID are doubled, so a value such as A'B becomes A''B inside the
            ' SQL literal. The key column is selected ahead of all the table's columns.
            strSQL = "select tenant_status_id,tenant_status.* from tenant_status where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            Call LoadListView(lvwtenant_status, strSQL, ImageList1, 0, 0, True, strKeyName, "", "", False)

            ' Uses the same site and company filter as the list query, so the total should match
            ' the rows shown.
            strSQL = "select count(*) as total from tenant_status where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            rsTemp = dl.GetDataTable(strSQL)
            ' Reads the single row of the count result, so a count of 3 shows "3 record(s)".
            Me.lblTotal.Text = rsTemp.Rows(0).Item("Total") & " record(s)"
            rsTemp = Nothing

        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_statusList_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        '************************************************************
        'Name: cmdDetail_Click
        'Purpose: To view a entity details
        '************************************************************

        Try

            Call View_Entity_Details(Me.lvwtenant_status, Me, strKeyName, strEntity, Me.MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_statusList_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub lvwtenant_status_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub
    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub
    Private Sub lvwtenant_status_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwtenant_status.Click


    End Sub
    Private Sub lvwtenant_status_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwtenant_status.DoubleClick
        ' Double-clicking a row reuses the Detail button handler, which ignores its event
        ' arguments, so passing Nothing is harmless.
        cmdDetail_Click(Me, Nothing)

    End Sub
    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Call LoadMainListView()
    End Sub
    Private Sub tenant_statusList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Key presses on the form go to the shared key handler together with this form and the
        ' sender.
        Call Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' Activated fires each time the form becomes active, so changes made in another window
            ' appear when this one is focused again.
            cmdRefresh.PerformClick() ' Refresh our display.
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try

    End Sub
End Class
