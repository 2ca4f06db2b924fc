' Lists the users of the current company in a sortable list view, and hands new, detail and delete
' actions to shared helpers that take the list, the key field name and the entity name. Load fills
' in the company id if it is still empty, then LoadMainListView queries co_user for that id. Each
' later activation clicks Refresh to run the same query again, except the one right after a load
' error, which blnSkipActivateReload swallows. Column clicks change the sorter attached in New and
' re-sort in place. clsLogError carries one error's details and sends them to the system web
' service after a two-second pause.
Option Strict Off
Option Explicit On 
Public Class co_userList
    Inherits p3_gui.clsP3DetailForm

    ' ********************************************************************************************
    ' This form would be used as a listing form for a report. 
    ' ********************************************************************************************
    Public strKeyName As String = "user_id"                 ' this is the key field name of the table that we would use to build the list
    Public strKeyName2 As String = ""       ' leave this guy blank if it is not required
    Public strEntity As String = "co_user"                  ' entity module associated with the  window
    ''' <summary>
    ''' Created in New and set as the list's item sorter, so ColumnClick only has to change its
    ''' column and order before calling Sort.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter
    ''' <summary>
    ''' Set only in LoadMainListView's catch and cleared by the next Form_Activated, which then
    ''' skips one reload, so closing the error dialog does not rerun a failing query that would show
    ''' the dialog again.
    ''' </summary>
    Private blnSkipActivateReload As Boolean = False   ' set when a load error dialog has been shown
  
    ' ********************************************************************************************
    ' Properties 
    ' ********************************************************************************************

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        lvwColumnSorter = New ListViewColumnSorter()
        ' The sorter can only be attached after InitializeComponent, because lvwco_user is created
        ' there.
        Me.lvwco_user.ListViewItemSorter = lvwColumnSorter

    End Sub

    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' An empty or Nothing value is ignored (Len of Nothing is 0), so the key keeps its
            ' last non-empty name.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property

    ' ********************************************************************************************
    '   Form_Load()
    ' ********************************************************************************************
    Private Sub co_userList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor

            ' Len treats Nothing and "" alike, so the company id is loaded before the query
            ' whenever it is missing, and the list is never filtered on a blank id.
            If Len(CoID) < 1 Then
                Call Load_Co_ID()
            End If

            Call LoadMainListView()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "co_userList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ' ********************************************************************************************
    '   BuildHeaders()
    ' ********************************************************************************************
    Public Sub BuildHeaders()

        ' Existing columns are cleared first so repeated calls do not stack duplicate headers;
        ' widths are in pixels.
        With lvwco_user
            .Columns.Clear()
            .Columns.Add("Tenant ID", 105, HorizontalAlignment.Right)
            .Columns.Add("Tenant Name", 146, HorizontalAlignment.Left)
            .Columns.Add("Status", 82, HorizontalAlignment.Left)
            .Columns.Add("Balance", 79, HorizontalAlignment.Right)
            .Columns.Add("Address", 152, HorizontalAlignment.Left)
        End With
    End Sub


    ' ********************************************************************************************
    '   cmdClose_Click()
    '
    ' ********************************************************************************************
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Close()
    End Sub

    ' ********************************************************************************************
    '   cmdDelete_Click()
    '
    ' ********************************************************************************************
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Cursor.Current = Cursors.Default
            ' Nothing is deleted unless the user answers Yes, and the list reloads only when
            ' ListView_DeleteEntity returns True, so a failed delete leaves the shown rows as they
            ' were.
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                If ListView_DeleteEntity(lvwco_user, Me, strKeyName, strEntity) Then
                    Call LoadMainListView()
                End If
            End If


        Catch ex As Exception
            UIErrorMessage(Me, ex, "co_userList_Load", "")

        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub



    ' ********************************************************************************************
    '   cmdNew_Click()
    '
    ' ********************************************************************************************
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click

        Try
            ' The list does not reload here; a record saved in the new window shows up through the
            ' reload on this form's next activation.
            Call NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "co_userList_cmdNew_Click", "")

        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ' ********************************************************************************************
    '   LoadMainListView()
    '
    ' ********************************************************************************************
    Public Sub LoadMainListView()

        Try
            Cursor.Current = Cursors.WaitCursor
            Dim ClientDB As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String

            Cursor.Current = Cursors.WaitCursor
            ' Single quotes in CoID are doubled so the id stays one SQL string literal, e.g. A'B
            ' becomes 'A''B'.
            strSQL = "select user_id,co_user.first_name,co_user.last_name,co_user.phone,co_user.email from co_user where co_id ='" & Replace(CoID, "'", "''") & "'"

            ' strKeyName is the same key name that the delete and detail helpers later receive for
            ' the selected rows.
            Call LoadListView(lvwco_user, strSQL, P3ImageList, P3Icons.iconGeneric, 0D, True, strKeyName, "", "", False)

            ' Counts whatever LoadListView left in the list, e.g. 12 rows give "12 record(s)".
            lblTotal.Text = lvwco_user.Items.Count & " record(s)"

        Catch ex As Exception
            blnSkipActivateReload = True
            Call UIErrorMessage(Me, ex, "co_userList_Load", "")

        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ' ********************************************************************************************
    '   cmdDetail_Click()
    '
    ' ********************************************************************************************
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            ' Double-clicking a row reaches here too; changes saved in the detail window appear
            ' here through the activation reload.
            Call View_Entity_Details(lvwco_user, Me, strKeyName, strEntity, Me.MdiParent, "")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "co_userList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ' ********************************************************************************************
    '   lvwco_user_DoubleClick()
    '
    ' ********************************************************************************************
    Private Sub lvwco_user_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwco_user.DoubleClick
        ' Reuses the Detail button's handler, which reads neither its sender nor its arguments.
        cmdDetail_Click(Me, Nothing)
    End Sub


    Private Sub cmdRefresh_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles cmdRefresh.Click
        ' Form_Activated also comes here through PerformClick, so every reload runs this one
        ' query.
        Call LoadMainListView()
    End Sub

    ' ********************************************************************************************
    '   lvwco_user_ItemCheck()
    '
    ' ********************************************************************************************
    Private Sub lvwco_user_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwco_user.ItemCheck
        Call SelectLvwRow(lvwco_user, e)
    End Sub

    ' +++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

    Private Sub co_userList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Call Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Clicking the sorted column again flips its direction, while a different column starts
    ''' ascending, e.g. clicking column 2 twice sorts it ascending, then descending.
    ''' </summary>
    Private Sub lvwco_user_ColumnClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwco_user.ColumnClick
        ' Determine if clicked column is already the column that is being sorted.
        If e.Column = lvwColumnSorter.SortColumn Then
            ' Reverse the current sort direction for this column.
            If (lvwColumnSorter.Order = SortOrder.Ascending) Then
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
        Me.lvwco_user.Sort()
    End Sub

    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub

    ''' <summary>
    ''' Every time the form is activated, the list is reloaded, so changes made in a detail or
    ''' new-login window appear when focus returns here. The activation that follows a load error
    ''' dialog does not reload.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' The flag is cleared before leaving, so only the single activation after the error is
            ' skipped.
            If blnSkipActivateReload Then
                blnSkipActivateReload = False
                Exit Sub
            End If
            ' PerformClick runs cmdRefresh_Click and so LoadMainListView; the base class's WndProc
            ' also raises Activated when focus comes back from a closed window in front of this
            ' one.
            Me.cmdRefresh.PerformClick()
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "Form_Activated", "")

        End Try

    End Sub

End Class

Public Class clsP3ListForm
    Inherits p3_gui.clsP3DetailForm

End Class

''' <summary>
''' Log class that utilizes the async delegate call in the P3 system WebService
''' </summary>
''' <remarks></remarks>
Public Class clsLogError

    ''' <summary>
    ''' AnsycLog reads every field below, so all of them should be set before it is called; ClientEx
    ''' is read for its Message, ToString and Source.
    ''' </summary>
    Public CoID As String
    Public SiteID As Integer
    Public ClientEx As Exception
    Public strSource As String
    Public sData As Object
    Public ProductVersion As String
    Public MachineName As String
    Public OSVersion As String
    Public DomainName As String
    Public UserInteractive As String
    Public UserName As String
    Public UserComments As String
    Public SysVersion As String

    ''' <summary>
    ''' Blocks its thread for two seconds and then for the service call, so running it on the UI
    ''' thread would freeze the form for that long.
    ''' </summary>
    Public Sub AnsycLog()
        Try
            Dim p3 As New P3SystemWS2.P3System

            ' The TimeSpan arguments are hours, minutes and seconds, which gives a two-second
            ' pause.
            Dim t As New TimeSpan(0, 0, 2)
            System.Threading.Thread.Sleep(t)

            ' Any failure here, including a Nothing ClientEx or an unreachable service, is caught
            ' and dropped, so the caller never learns whether the log was sent.
            p3.LogError(CoID, SiteID, ClientEx.Message, _
                        ClientEx.ToString, ClientEx.Source, _
                         strSource, CStr(sData), ProductVersion, _
                        MachineName, OSVersion, DomainName, UserInteractive, _
                        UserName, SysVersion, UserComments)
        Catch ex As Exception
            ' Ignore the exception - more to the point, the users don't need to know about it!
        End Try

    End Sub
End Class
