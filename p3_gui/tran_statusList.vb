' Lists the trans_status rows for the current site and company in a list view, with a record
' count, and lets the user open, create, delete or refresh entries. The load, delete, refresh and
' activation paths all go through LoadMainListView, so each rebuilds both the list and the total
' from the database. The detail, new and delete actions pass the list view, the key column name
' and the entity name to shared helpers rather than building their own queries.
Option Strict Off
Option Explicit On
Public Class tran_statusList
    Inherits clsP3DetailForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    '**********************************************************
    ' Form to handle listing of the main Entity
    '**********************************************************
#Region "Member variables for key fields"
    ''' <summary>
    ''' The column whose value identifies each list row; LoadMainListView, the delete handler and
    ''' the detail handler all pass it on, so it must match a column the select returns.
    ''' </summary>
    Public strKeyName As String = "trans_status_id"
    Public strKeyName2 As String = ""
#End Region
    ''' <summary>
    ''' Table name handed to the delete, new-record and detail helpers; it matches the table queried
    ''' in LoadMainListView.
    ''' </summary>
    Public strEntity As String = "trans_status"
#Region "Standard Property Key Settings"
    Public Property KeyName() As String
        Get
            KeyName = strKeyName
        End Get
        Set(ByVal Value As String)
            ' Only set the instance variable if the property is non-zero
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property
#End Region
#Region " Form Event Handlers "

    Private Sub tran_statusList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The company id is loaded only when it is still empty, and this must happen before the
        ' list loads because both queries filter on CoID.
        If Len(CoID) < 1 Then
            Load_Co_ID()
        End If
        Call LoadMainListView()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' Only a Yes answer deletes, and the list is refilled only when the delete helper
            ' reports success.
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                'Delete the record(s) from the database
                If ListView_DeleteEntity(Me.lvwtran_status, Me, Me.strKeyName, strEntity) Then
                    'Refill the list
                    Call LoadMainListView()
                End If
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tran_statusList_Load", "")
        Finally
            ' Runs whether or not the delete succeeded, so a wait cursor set during the delete or
            ' reload never stays on screen.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Call NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tran_statusList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region
#Region " User define procedures "
    Sub LoadMainListView()
        Try
            Dim strSelect As String
            Dim dtbResultTable As DataTable

            Try
                Dim dclsDataAccess As New P3DataLib.classDataLib(ConnectionString)
                ' Shown while both queries run; the outer Finally restores it even when the inner
                ' Catch has handled an error.
                Cursor.Current = Cursors.WaitCursor
                ' Single quotes in CoID are doubled before being placed in the literal, so a value
                ' of A'B is sent as A''B.
                strSelect = "select trans_status_id,trans_status.* from trans_status where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
                Call LoadListView(Me.lvwtran_status, strSelect, Me.ImageList1, 0, 0D, True, Me.strKeyName, "", "", False)

                'get the total records
                strSelect = "select count(*) as total from trans_status where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
                dtbResultTable = dclsDataAccess.GetDataTable(strSelect)
                ' A count(*) query returns exactly one row, so row 0 always exists when the query
                ' succeeds; the text reads, for example, 12 record(s).
                Me.lblTotal.Text = dtbResultTable.Rows(0)("Total") & " record(s)"
                'cleanup datatable
                dtbResultTable = Nothing
            Catch ex As Exception
                UIErrorMessage(Me, ex, "tran_statusList_Load", "")
            End Try
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
#End Region

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            Call View_Entity_Details(Me.lvwtran_status, Me, Me.strKeyName, Me.strEntity, MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tran_statusList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub lvwtran_status_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub

    Private Sub lvwtran_status_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwtran_status.Click

    End Sub

    Private Sub lvwtran_status_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwtran_status.DoubleClick
        ' A double-click on a row follows the same path as the Detail button.
        Call cmdDetail_Click(Me, Nothing)
    End Sub


    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Call LoadMainListView()
    End Sub

    Private Sub tran_statusList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Key presses on the form are passed to the shared handler together with the form and the
        ' original sender.
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try

            'refresh the list
            Me.cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated", "")
        End Try
    End Sub
End Class
