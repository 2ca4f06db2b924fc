' Shared user-interface helpers for the application's forms: deleting records from detail forms
' and list views after a permission check and a confirmation, opening detail screens, writing the
' main window's status bar, logging a user in against the co_user table, colouring and key
' handling for detail-form controls, filling navigation trees and moving through bound DataTables.
' The helpers read module-level state (thisUser, CoID, SiteID, ConnectionString, sSiteName) rather
' than taking it as arguments. A detail-form delete runs in a fixed order: permission check,
' confirmation, DeleteEntity_by_Key, StatusMessage, RefreshListView, then closing the form. Most
' helpers catch their own exceptions and report them, or drop them, instead of passing them to the
' caller.
#Region "IMPORTS"
Imports Microsoft.ApplicationBlocks.ApplicationUpdater

#End Region
Partial Module P3_UI_Module

#Region "METHODS"
    ''' <summary>
    ''' Returns True only when the user confirms and DeleteEntity_by_Key reports success. Lacking
    ''' permission, answering No, a failed delete or an exception all leave the default False.
    ''' </summary>
    Public Function FormDetail_DeleteEntity(ByVal myForm As Form, ByVal strEntity As String, ByVal strKeyName As String, ByVal strKeyValue As String) As Boolean
        Try
            ' LimitedUser and NoAccess users can delete nothing, and a Technician can delete only
            ' "job" and "job_activity" records. Every other user type passes. VB's Or and And
            ' evaluate both sides, so GetUserType is called more than once.
            If thisUser.GetUserType = P3Logic.clsco_user.P3UserType.LimitedUser Or thisUser.GetUserType = P3Logic.clsco_user.P3UserType.NoAccess Then
                MsgBox("You do not have enough permissions to delete this record!", MsgBoxStyle.Critical, System.Windows.Forms.Application.ProductName)
                Exit Function
            ElseIf thisUser.GetUserType = P3Logic.clsco_user.P3UserType.Technician And strEntity <> "job" And strEntity <> "job_activity" Then
                MsgBox("You do not have enough permissions to delete this record!", MsgBoxStyle.Critical, System.Windows.Forms.Application.ProductName)
                Exit Function

            End If
            ' The key value is shown in the prompt so the user can see which record will go.
            ' Answering No returns False without any further message.
            If MsgBox("Delete record [" & strKeyValue & "] are you sure?", MsgBoxStyle.YesNo, System.Windows.Forms.Application.ProductName) = MsgBoxResult.Yes Then

                If DeleteEntity_by_Key(strKeyName, strEntity, strKeyValue, myForm) Then
                    StatusMessage("Record was deleted.", myForm)
                    RefreshListView(myForm, strEntity)
                    ' StatusMessage reaches the main window through myForm.MdiParent, so it and
                    ' the list refresh run while the form is still open.
                    myForm.Close()
                    FormDetail_DeleteEntity = True
                Else
                    FormDetail_DeleteEntity = False
                End If
            End If

        Catch ex As Exception
            ' Any exception is reported through ErrorMessage, and the function then returns False.
            ErrorMessage(ex, "FormDetail_DeleteEntity", "")
        End Try

    End Function
    ''' <summary>
    ''' Deletes the checked or selected records of a list view.
    ''' </summary>
    Public Function ListView_DeleteEntity(ByVal lvwControl As ListView, ByVal myForm As Form, ByVal strKeyName As String, ByVal strEntity As String) As Boolean

        Try
            ' The warning appears only when both counts are zero. A single checked item or a
            ' single selected item is enough to continue.
            If lvwControl.CheckedItems.Count < 1 And lvwControl.SelectedItems.Count < 1 Then
                MsgBox("Please use the checkbox to select record(s) to delete.", MsgBoxStyle.Critical, myForm.Text)
                Return False
            End If
            ' Button2 makes No the default button, so pressing Enter cancels the delete.
            If MessageBox.Show("Delete the selected record(s). Are you sure ?", myForm.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly) = DialogResult.Yes Then
                Dim myLVW As ListViewItem
                ' The Finally block restores the default cursor on every path, including an
                ' exception.
                Cursor.Current = Cursors.WaitCursor
                ' An item that is both checked and selected is deleted only in the first loop.
                If lvwControl.CheckedItems.Count > 0 Then

                    ' Each item's Tag is passed as the key value. The individual delete results
                    ' are ignored, so True means the user confirmed, not that every row was
                    ' deleted. Example: three checked items plus two selected items, one of which
                    ' is also checked, give four delete calls.
                    For Each myLVW In lvwControl.CheckedItems
                        DeleteEntity_by_Key(strKeyName, strEntity, myLVW.Tag, myForm)
                    Next
                End If
                If lvwControl.SelectedItems.Count > 0 Then
                    For Each myLVW In lvwControl.SelectedItems
                        ' Skips items the checked loop has already deleted, so no key is deleted
                        ' twice.
                        If Not lvwControl.CheckedItems.Contains(myLVW) Then
                            DeleteEntity_by_Key(strKeyName, strEntity, myLVW.Tag, myForm)
                        End If
                    Next
                End If
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            UIErrorMessage(myForm, ex, "VendorList_Load", "")
            Return False
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Function
    ''' <summary>
    ''' With an empty sEntityID, the first selected list item is opened, using its Tag as the key.
    ''' Otherwise sEntityID is opened directly. No value is ever assigned to the result, so it is
    ''' always False.
    ''' </summary>
    Public Function View_Entity_Details(ByVal lvwControl As ListView, ByVal myForm As Form, ByVal strKeyName As String, ByVal strEntity As String, ByVal myMDIParent As Form, Optional ByVal sEntityID As String = "") As Boolean
        Try
            If Len(sEntityID) < 1 Then
                If lvwControl.SelectedItems.Count < 1 Then
                    MsgBox("Please select a record to view!", MsgBoxStyle.Critical, myForm.Text)
                    Exit Function
                End If
                ' When the caller is a frmSearch, Nothing is passed as the owning form instead of
                ' the search form. Only the first selected item is opened, even when several are
                ' selected.
                DisplayDetailsScreen(myMDIParent, IIf(TypeOf myForm Is frmSearch, Nothing, myForm), lvwControl.SelectedItems(0).Tag, strEntity)
            Else
                DisplayDetailsScreen(myMDIParent, myForm, sEntityID, strEntity)
            End If

        Catch ex As Exception
            UIErrorMessage(myForm, ex, "View_Entity_Details", "")
        End Try

    End Function
    ''' <summary>
    ''' Opens the detail screen for a key taken from a tree node, with no selection check. The
    ''' result is never assigned, so it is always False.
    ''' </summary>
    Public Function View_Entity_DetailsFromTreeView(ByVal myForm As Form, ByVal strEntity As String, ByVal myMDIParent As Form, ByVal sKeyValue As String) As Boolean
        Try
            DisplayDetailsScreen(myMDIParent, myForm, sKeyValue, strEntity)
        Catch ex As Exception
            UIErrorMessage(myForm, ex, "View_Entity_DetailsFromTreeView", "")
        End Try
    End Function
    Public Function Standard_Form_Load_Formatting(ByVal thisForm As Form, ByVal strEntity As String)

        Try
            ' Left and Top take effect only under a manual start position. Otherwise the form's
            ' default start position would decide where it first appears.
            thisForm.StartPosition = FormStartPosition.Manual
            thisForm.Left = 0
            thisForm.Top = 0


            Select Case strEntity
                Case "tenant"

                Case "properties"

                Case "property"

                Case "unit"

                Case "trans", "transaction"

                Case "rentroll", "rr"

                Case "vendor"

                Case "owner"

                Case "amenity"

                Case "technician"

                Case "manager"

                Case "account"

                Case "job"
                Case "lease"
                Case "parking_garage"

                Case "relationship"
            End Select
        Catch ex As Exception
            UIErrorMessage(thisForm, ex, "Standard_Form_Load_Formatting", "")

        End Try
    End Function

    ''' <summary>
    ''' Writes four panels of the MDI parent: the message, today's short date, the upper-cased user
    ''' id and the site name. A form with no MDI parent shows nothing but still returns True. Any
    ''' exception is swallowed, and the function then returns False.
    ''' </summary>
    Public Function StatusMessage(ByVal strMsg As String, ByVal myForm As Form) As Boolean
        Try
            If Not (myForm.MdiParent Is Nothing) Then
                ' CObj makes the member access late-bound, so MainStatus and the pnl panels are
                ' looked up at run time on whatever form is the parent. A parent without them
                ' throws, and that exception is swallowed.
                With CObj(myForm.MdiParent)
                    .MainStatus.Text = strMsg
                    .pnlDate.Text = Now.ToShortDateString
                    .pnlUser.Text = thisUser.user_id.ToUpper
                    .pnlSite.Text = sSiteName
                End With
            End If
            StatusMessage = True
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Checks the credentials, fills myLogin through ByRef and records the login. Every failure
    ''' reaches the caller as an exception with the message "P3Logic::Login::", and its
    ''' InnerException carries the reason.
    ''' </summary>
    Public Sub P3_Login(ByVal strUserID As String, ByVal strPassword As String, ByRef myLogin As P3Logic.clsco_user)
        Try

            Dim myDataLib As New P3DataLib.classDataLib(ConnectionString)
            Dim myDT As DataTable
            Dim mysec As New P3Logic.clsSecurity
            Dim strSQL As String
            If strUserID = "" Then
                Dim mye As New System.Exception()
                Throw New System.Exception("User ID cannot be blank!", mye)
            End If

            ' Single quotes in the user id and in the encrypted password are doubled, so they stay
            ' inside the SQL literals. The password is compared in the form QuareRixEncrypt
            ' produces, so stored passwords must be kept in that same form.
            strSQL = "select * from co_user where co_id ='" & CoID & "' and user_id ='" & Replace(strUserID, "'", "''") & "' and password ='" & Replace(mysec.QuareRixEncrypt(strPassword, True), "'", "''") & "'"
            myDT = myDataLib.GetDataTable(strSQL)
            ' No matching row means a bad user id or password. If more than one row matches, only
            ' the first is used.
            If myDT.Rows.Count <= 0 Then
                Dim m As New System.Exception()
                Throw New System.Exception("Invalid User ID or Password!", m)
            Else
                myLogin = New P3Logic.clsco_user
                myLogin.user_id = myDT.Rows(0)("user_id")
                ' GetRecord then loads the full user record, using CoID, SiteID and the user id as
                ' typed.
                myLogin.co_id = UCase(myDT.Rows(0)("co_id"))
                myLogin.GetRecord(CoID, SiteID, strUserID)
            End If

            ' A NoAccess user gets a message, myLogin is cleared and an exception is thrown, so
            ' the caller sees a failed login.
            If thisUser.GetUserType = P3Logic.clsco_user.P3UserType.NoAccess Then
                MsgBox("This account is currently disabled. Please contact your Systems Administrator for assistance.", MsgBoxStyle.Critical, System.Windows.Forms.Application.ProductName)
                myLogin = Nothing
                Dim v As New System.Exception()
                Throw New System.Exception("This account is currently disabled. Please contact your Systems Administrator for assistance.", v)
            Else
                Try
                    ' Records the login time and count. An error saying "This record has been
                    ' changed by" is shown as a date problem on the computer. Every other update
                    ' error is swallowed, so the login still succeeds.
                    myLogin.last_login_date = Now()
                    myLogin.login_count += 1
                    myLogin.UpdateRecord(CoID, SiteID, strUserID)
                Catch update_ex As Exception
                    If InStr(update_ex.Message, "This record has been changed by") > 0 Then
                        MsgBox("System Date Error. Please check to make sure the computer date is correct!", MsgBoxStyle.Critical, System.Windows.Forms.Application.ProductName)
                    End If
                End Try
            End If


        Catch ex As Exception
            Throw New System.Exception("P3Logic::Login::", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the key by joining the trimmed co_id, the trimmed site_id and "0", then upper-casing
    ''' the result. Example: "abcd" and " 12 " give "ABCD120". A co_id shorter than four characters
    ''' throws, the catch swallows it, and the function returns Nothing. The length is measured
    ''' before trimming.
    ''' </summary>
    Public Function SetDefaultFK_ID(ByVal site_id As String, ByVal co_id As String) As String
        Try
            If Len(co_id) < 4 Then
                Dim myCoException As New System.Exception
                Throw New System.Exception("P3Logic::SetDefaultFK_ID:: Invalid Company reference code of " & co_id, myCoException)
            End If

            SetDefaultFK_ID = UCase(Trim(co_id) & Trim(site_id) & "0")
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Application.Exit asks the forms to close, and End then stops the process at once. End also
    ''' runs when Exit throws.
    ''' </summary>
    Public Function Quit_Application()
        Try
            Application.Exit()
            End
        Catch ex As Exception
            End
        End Try
    End Function
    Public Function Control_TextChanged_Handler(ByVal myForm As Form, ByVal sender As Object, ByVal e As System.EventArgs)
    End Function
    Public Function Form_KeyPress_Handler(ByVal myForm As Form, ByVal sender As Object, ByVal e As System.EventArgs)
    End Function
    Public Function Control_KeyPress_Handler(ByVal myForm As clsP3DetailForm, ByVal sender As Object, ByVal e As KeyPressEventArgs)
        Try
            ' Enter is turned into Tab so focus moves to the next control. Setting Handled stops
            ' the key from reaching the control.
            If e.KeyChar = Chr(13) Then
                SendKeys.Send("{TAB}")
                e.Handled = True
            Else
                ' Only printable ASCII characters (32 to 126) mark the form as changed, so
                ' Backspace and other control keys leave DataChanged as it was.
                If Asc(e.KeyChar) >= 32 And Asc(e.KeyChar) <= 126 Then

                    myForm.DataChanged = True
                End If

            End If

        Catch ex As Exception
        End Try

    End Function
    Public Function Control_Enter_Handler(ByVal myForm As Form, ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' SelectAll is late-bound. A control without it throws, and because both lines share
            ' one Try, the Azure highlight is then skipped as well.
            If TypeOf sender IsNot CheckBox Then sender.SelectAll()
            sender.BackColor = System.Drawing.Color.Azure
        Catch ex As Exception
        End Try
    End Function
    Public Function Control_GotFocus_Handler(ByVal myForm As Form, ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            ' The inner Try isolates SelectAll, so the background still turns Azure on controls
            ' that lack SelectAll. CheckBox and RadioButton controls are never asked to select
            ' their text.
            Try
                If Not TypeOf (sender) Is CheckBox And Not TypeOf (sender) Is RadioButton Then
                    sender.SelectAll()
                End If
            Catch ex As Exception
            End Try
            sender.BackColor = System.Drawing.Color.Azure
        Catch ex As Exception
        End Try
    End Function

    Public Function Control_LostFocus_Handler(ByVal myForm As Form, ByVal sender As Object, ByVal e As System.EventArgs)


        Try
            ' LostFocus and Leave both restore SystemColors.Window, undoing the Azure highlight
            ' set on Enter or GotFocus.
            sender.BackColor = SystemColors.Window
        Catch ex As Exception
        End Try


    End Function
    Public Function Control_Leave_Handler(ByVal myForm As Form, ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            sender.BackColor = SystemColors.Window
        Catch ex As Exception
        End Try

    End Function

    Public Function Control_Validated_Handler(ByVal myForm As Form, ByVal sender As Object, ByVal e As System.EventArgs)
        Try
        Catch ex As Exception
        End Try
    End Function
    Public Function Control_Invalidated_Handler(ByVal myForm As Form, ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs)
        Try
        Catch ex As Exception
        End Try

    End Function

#Region "TREE FUNCTIONS"
    ''' <summary>
    ''' The node's Tag holds the entity string, and the same icon is used whether or not the node is
    ''' selected. The colour is applied only when one is given. The node is added under myParent
    ''' when one is given, otherwise at the root. On error it is reported and Nothing is returned.
    ''' </summary>
    Public Function TreeAddNode(ByVal strText As String, ByVal ctlControl As TreeView, ByVal iImageIndex As P3Icons, ByVal sEntity As String, Optional ByVal myColor As Object = Nothing, Optional ByVal myParent As TreeNode = Nothing) As TreeNode
        Try
            Dim myNode As New TreeNode
            myNode.Text = strText
            myNode.ImageIndex = iImageIndex
            myNode.SelectedImageIndex = iImageIndex
            myNode.Tag = sEntity

            If Not myColor Is Nothing Then
                myNode.ForeColor = myColor
            End If
            myNode.ImageIndex = iImageIndex
            If Not myParent Is Nothing Then
                myParent.Nodes.Add(myNode)
            Else
                ctlControl.Nodes.Add(myNode)
            End If
            Return myNode
        Catch ex As Exception
            ErrorMessage(ex, "TreeAddNode", "")
        End Try
    End Function
    Public Function LoadManagementTree(ByVal myForm As Form, ByVal ctlControl As TreeView)
        Dim myNode As TreeNode
        Try
            ' The tree is cleared and given the shared image list before any node is added, so the
            ' icon indexes refer to P3ImageList.
            ctlControl.Nodes.Clear()
            ctlControl.ImageList = P3ImageList
            'fills the navTree control with node that represent our basic application data.
            With ctlControl
                ' Nodes appear in the order of these calls. Each root node is passed to
                ' ManageTreeNodeLoad with the same entity string as its Tag.
                myNode = TreeAddNode("Rent-roll", ctlControl, P3Icons.iconRentRoll, "rentroll", System.Drawing.Color.Black)
                ManageTreeNodeLoad(myNode, ctlControl, "rentroll")
                myNode = TreeAddNode("Bank Accounts", ctlControl, P3Icons.iconBankAccount, "bank_account", System.Drawing.Color.Black)
                ManageTreeNodeLoad(myNode, ctlControl, "bank_account")


                myNode = TreeAddNode("Tenants", ctlControl, P3Icons.iconUser, "tenant")
                Dim myRoot As TreeNode = myNode
                ManageTreeNodeLoad(myNode, ctlControl, "tenant")

                myNode = TreeAddNode("Properties", ctlControl, P3Icons.iconProperty, "property")
                ManageTreeNodeLoad(myNode, ctlControl, "property")
                myNode = TreeAddNode("Amenities", ctlControl, P3Icons.iconAmenity, "amenity")
                ManageTreeNodeLoad(myNode, ctlControl, "amenity")

                myNode = TreeAddNode("User Security", ctlControl, P3Icons.iconUser, "co_user")
                ManageTreeNodeLoad(myNode, ctlControl, "co_user")


                myNode = TreeAddNode("Technicians", ctlControl, P3Icons.iconAmenity, "technician")
                ManageTreeNodeLoad(myNode, ctlControl, "technician")
                myNode = TreeAddNode("Vendors", ctlControl, P3Icons.iconOwner, "vendors")
                ManageTreeNodeLoad(myNode, ctlControl, "vendors")

            End With
        Catch ex As Exception
            UIErrorMessage(myForm, ex, "LoadManagementTree", "")
            Return False
        End Try
    End Function
    Public Function LoadRentRollTree(ByVal myForm As Form, ByVal ctlControl As TreeView)

        Try
            ' Unlike LoadManagementTree, this neither clears the tree nor sets its ImageList, so
            ' the four root nodes are added after any nodes already present.
            TreeAddNode("Summary", ctlControl, P3Icons.iconRentRoll, "summary")
            TreeAddNode("All Tenants", ctlControl, P3Icons.iconUser, "all")
            TreeAddNode("Delinquent", ctlControl, P3Icons.iconDelinquent, "late")
            TreeAddNode("By Property", ctlControl, P3Icons.iconProperty, "property")
        Catch ex As Exception
            UIErrorMessage(myForm, ex, "LoadManagementTree", "")
            Return False
        End Try
    End Function
    Public Function LoadAccountTree(ByVal myForm As Form, ByVal ctlControl As TreeView) As Boolean

        Try
            ' These nodes carry an empty entity key, but for Accounts, which lists the chart of
            ' accounts.
            TreeAddNode("Payments", ctlControl, P3Icons.iconBullet, "")
            TreeAddNode("Banking", ctlControl, P3Icons.iconBullet, "")
            ' The Accounts node is created and passed straight to ManageTreeNodeLoad. It is the
            ' only node here with an entity string.
            ManageTreeNodeLoad(TreeAddNode("Accounts", ctlControl, P3Icons.iconBullet, "account"), ctlControl, "account")
            TreeAddNode("Receivables", ctlControl, P3Icons.iconBullet, "")
            TreeAddNode("Payables", ctlControl, P3Icons.iconBullet, "")
        Catch ex As Exception
            UIErrorMessage(myForm, ex, "LoadManagementTree", "")
            Return False
        End Try
    End Function

#End Region

#Region "New Nav Functions"
    Public Function Nav_Get_DT(ByVal myForm As Form, ByVal strFieldList As String, ByVal strEntity As String) As DataTable
        Try
            Dim myDL As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            ' Selects strFieldList from the table named strEntity, limited to the current company
            ' and site. CoID is quoted as text, while SiteID is inserted without quotes. On error
            ' the function returns Nothing.
            strSQL = "SELECT " & strFieldList & " FROM " & strEntity & " WHERE co_id ='" & CoID & "' AND site_id = " & SiteID
            Nav_Get_DT = myDL.GetDataTable(strSQL)
        Catch ex As Exception
            UIErrorMessage(myForm, ex, "Nav_Get_DT", "")
        End Try
    End Function
    Public Function Nav_FindRecord_in_DT(ByVal myForm As Form, ByVal myDT As DataTable, ByVal strKeyName As String)
        Try
            ' Rows.Find matches the value passed as strKeyName against the table's primary key. If
            ' the table has no PrimaryKey set, Find throws, the error is reported and Nothing is
            ' returned.
            Nav_FindRecord_in_DT = myDT.Rows.Find(strKeyName)
        Catch ex As Exception
            UIErrorMessage(myForm, ex, "Nav_FindRecord_in_DT", "")
        End Try
    End Function
    Public Function Nav_DT_Next(ByVal myForm As Form, ByVal myDT As DataTable)

        Try
            ' Moves the form's binding manager for myDT one row forward, so controls on this form
            ' bound to the same table show the next row. The currency manager keeps Position
            ' within the last row, so stepping past the end leaves it on the last row.
            Dim bm As BindingManagerBase = myForm.BindingContext(myDT)
            bm.Position += 1
        Catch ex As Exception
            UIErrorMessage(myForm, ex, "Nav_DT_Next", "")
        End Try
    End Function

#End Region
#End Region


End Module
