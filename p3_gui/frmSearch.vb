Imports crownwood.Magic.Controls
Public Class frmSearch

    Public sDomain As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub frmSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            '-----------------------------------------------------
            'Purpose: initializes the search-tab controls.
            'Accepts: n/a
            'Returns: n/a
            '-----------------------------------------------------

            'standard formatting and coloing of form controls
            P3_UI_Module.Standard_Form_Load_Formatting(Me, "")
            Me.ActiveControl = txtCriteria

            'set any navigation icons on the tab controls and the FORM
            'icon (form icon set by it's insertion into the collection 
            'in main)

            'colors set in design time.. color constants will change
            'when WELVILIO color scheme is done.. these settings affect
            'controls when there isn't a record actively
            'being worked with

            tbpSearch.ImageList = P3_UI_Module.P3ImageList
            tbpSearch.ImageIndex = 11


            P3_UI_Module.SetButtonIcon(cmdSearch, P3_UI_Module.P3Icons.iconSearch)
        Catch thisException As Exception

        End Try

    End Sub

    Public Sub KeyPressHandler(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCriteria.KeyPress

        '  user pressed the carriage return when on
        '  the txtCriteria textbox which should cause us
        '  to execute the search routine.
        If sender.Tag = "criteria" Then
            If e.KeyChar = ChrW(13) Then
                e.Handled = True
                Me.cmdSearch.PerformClick()
            End If
        Else
            P3_UI_Module.Control_KeyPress_Handler(Me, sender, e)
        End If


        'look in the modP3UIFormInterface for an explanation
        'of the Keypress handler and it's interject with the
        'Standard Tab Handler.

    End Sub
    Public Sub Control_Enter(ByVal sender As Object, ByVal e As EventArgs)
        P3_UI_Module.Control_Enter_Handler(Me, sender, e)


        'look in the modP3UIFormInterface for an explanation
        'of the Keypress handler and it's interject with the
        'Standard Tab Handler.

    End Sub

    Public Sub Control_Leave(ByVal sender As Object, ByVal e As EventArgs)
        P3_UI_Module.Control_Leave_Handler(Me, sender, e)


    End Sub
    Public Sub Control_Validated(ByVal sender As Object, ByVal e As EventArgs)
        P3_UI_Module.Control_Validated_Handler(Me, sender, e)

    End Sub

    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs)
        P3_UI_Module.Control_Invalidated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As EventArgs)

        P3_UI_Module.Control_GotFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        P3_UI_Module.Control_LostFocus_Handler(Me, sender, e)

    End Sub
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        P3_UI_Module.Control_TextChanged_Handler(Me, sender, e)
    End Sub


    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Try

            'evaluates the type of search to perform and adjusts the variables accordinglly
            '  then loads the results into the lvwSearch control.
            Dim sDomain As String
            Dim sKeyName As String
            Dim sSQL As String

            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            '--------------------------------------------------------------------------------
            'first, clear away the existing listview columns 
            lvwSearch.Items.Clear()
            lvwSearch.Columns.Clear()

            '--------------------------------------------------------------------------------
            'now, evaluate which type of entities we are searching for.


            If optTenant.Checked Then
                sDomain = "tenant"
                sKeyName = "tenant_id"
            ElseIf optProperty.Checked Then
                sDomain = "property"
                sKeyName = "property_id"
            ElseIf optVendor.Checked Then
                sDomain = "Vendor"
                sKeyName = "vendor_id"
            Else
                sDomain = "tenant"
                sKeyName = "tenant_id"
            End If

            sSQL = "exec p3_ui_search_" & sDomain & _
               " '" & Replace(P3_UI_Module.CoID, "'", "''") & "'," & P3_UI_Module.SiteID & ",'" & Replace(txtCriteria.Text, "'", "''") & "'"

            LoadMainListView(sSQL, sKeyName)

            lvwSearch.Tag = sDomain
            If lvwSearch.Items.Count > 0 Then
                lvwSearch.Focus()
            End If

        Catch thisException As Exception

            UIErrorMessage(Me, thisException, "cmdSearch_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub


    Public Sub LoadMainListView(ByVal sSQL As String, ByVal sKeyName As String)

        'loads the main, left hand listview control with the appropriate items from
        '  database.,  Also sets the appropriate colors for alert information.
        Dim oDataLib As P3DataLib.classDataLib

        Try
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            oDataLib = New P3DataLib.classDataLib(P3_UI_Module.ConnectionString)

            '-----------------------------------------------------------------
            'go ahead and evaluate which type of entity we are going to search

            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


            If optTenant.Checked Then
                sDomain = "tenant"
                sKeyName = "ID"
            ElseIf optProperty.Checked Then
                sDomain = "property"
                sKeyName = "ID"
            ElseIf optVendor.Checked Then
                sDomain = "Vendor"
                sKeyName = "ID"
            Else
                sDomain = "tenant"
                sKeyName = "ID"
            End If


            P3_UI_Module.LoadListView(lvwSearch, sSQL, P3_UI_Module.P3ImageList, P3Icons.iconGeneric, 0, True, sKeyName, "", sDomain, False)

            'load total items into Total label below the datagrid.. should be on the left-side of the grid
            lblTotal.Text = lvwSearch.Items.Count() & " record(s)"

            'both the datagrid and the detail button will be disabled if there are no
            'items in the collection.
            If lvwSearch.Items.Count > 0 Then
                lvwSearch.Enabled = True
                cmdDetails.Enabled = True
            Else
                lvwSearch.Enabled = False
                cmdDetails.Enabled = False
            End If


        Catch thisException As Exception

            UIErrorMessage(Me, thisException, "LoadMainListView", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub cmdDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetails.Click
        Try

            '-------------------------------------------------------------------------------
            'first, make sure that there is actually something in the list view


            If lvwSearch.Items.Count < 1 Then Exit Sub

            'so we know what kind of entity we are prepping

            Dim oInitEntity As Form
            Dim sEntity As String

            '-------------------------------------------------------------------------------
            'next, make sure that we initialize the correct entity form

            If optTenant.Checked Then
                sEntity = "tenant"
                oInitEntity = New tenant
            ElseIf optProperty.Checked Then
                sEntity = "property"
                oInitEntity = New property_details
            ElseIf optVendor.Checked Then
                sEntity = "Vendor"
                oInitEntity = New vendor
            Else
                sEntity = "tenant"
                oInitEntity = New tenant
            End If

            Call View_Entity_Details(lvwSearch, oInitEntity, sEntity & "_id", sEntity, MdiParent, "")

        Catch thisException As Exception

            UIErrorMessage(Me, thisException, "cmdDetails_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    
    Private Sub lvwSearch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSearch.SelectedIndexChanged

    End Sub

    
    Private Sub lvwSearch_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSearch.DoubleClick
        cmdDetails.PerformClick()
    End Sub

    Private Sub TabControl1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectionChanged


    End Sub


End Class
