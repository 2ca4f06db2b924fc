''' <summary>
''' Shows the color records for the current site and company in a list view, together with a record
''' count, and lets the user delete, create, open or refresh them. Load makes sure a company ID
''' exists, then calls LoadMainListView. The button handlers pass the list view, the key column
''' (strKeyName) and the entity name (strEntity) to shared helpers. Every activation of the form
''' clicks Refresh, so on first display the list is loaded by Load and then loaded again by
''' Activated.
''' </summary>
Public Class colorList
    Inherits clsP3DetailForm
    ''' <summary>
    ''' The key column that the delete, detail and list-loading helpers use to identify the selected
    ''' rows.
    ''' </summary>
    Public strKeyName As String = "color_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "color"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Property KeyName() As String
        Get
            Return strKeyName
        End Get
        Set(ByVal Value As String)
            ' Empty values are ignored, so the key can never be cleared. Assigning "" leaves it as
            ' "color_id".
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property

    Private Sub colorList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' CoID is needed by both queries in LoadMainListView, so it is loaded before the list is
        ' filled.
        If Len(CoID) < 1 Then
            Load_Co_ID()
        End If
        LoadMainListView()
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Dim ConfirmDel As Integer
            Dim ItemDeleted As Boolean
            ConfirmDel = MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo)
            ' MsgBox returns 6 for Yes. The list is reloaded only when the helper reports that
            ' something was deleted.
            If ConfirmDel = 6 Then
                ItemDeleted = ListView_DeleteEntity(Me.lvwcolor, Me, strKeyName, strEntity)

                If ItemDeleted = True Then
                    LoadMainListView()
                End If
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "colorList_Load")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "colorList_cmdNew_Click")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Sub LoadMainListView()
        Try
            Dim dl As New P3DataLib.classDataLib(ConnectionString)
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            Dim strsql As String
            ' Single quotes in CoID are doubled before it is placed in the SQL, so a value such as
            ' A'B becomes A''B.
            strsql = "select color_id,color.* from color " & _
                    " where site_id ='" & SiteID & "'" & _
                    " and co_id ='" & Replace(CoID, "'", "''") & "'"
            LoadListView(Me.lvwcolor, strsql, ImageList1, 0, 0, True, Me.strKeyName)
            ' Uses the same WHERE clause as the list query, so the total label matches the rows
            ' that are shown.
            strsql = "select count(*) as total from color " & _
                    " where site_id ='" & SiteID & "'" & _
                    " and co_id ='" & Replace(CoID, "'", "''") & "'"
            Dim dt As DataTable
            dt = dl.GetDataTable(strsql)
            ' count(*) always returns exactly one row, so Rows(0) exists even when no colors
            ' match.
            Me.lblTotal.Text = dt.Rows(0).Item("Total") & " record(s)"
            dt = Nothing
        Catch ex As Exception
            UIErrorMessage(Me, ex, "colorList_Load")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub


    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(Me.lvwcolor, Me, Me.strKeyName, Me.strEntity, Me.MdiParent)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "colorList_cmdNew_Click")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub lvwcolor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged

    End Sub

    Private Sub lvwcolor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwcolor.Click
    End Sub

    Private Sub lvwcolor_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwcolor.DoubleClick
        ' A double-click on a row reuses the detail button's logic.
        Me.cmdDetail_Click(Me, Nothing)
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub

    Private Sub colorList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Key presses are handed to the shared form handler.
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try

            'refresh the list
            Me.cmdRefresh.PerformClick()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "Form_Activated")
        End Try
    End Sub

End Class
