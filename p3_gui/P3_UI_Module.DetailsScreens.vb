' Fills tree views from database rows and opens detail forms as MDI children. LoadTreeNodes builds
' a query for the current company and, for most tables, the current site, unless the caller passes
' one. It reads the rows and hangs each one under the parent node, or under fixed status folders
' for tenants and properties. DisplayDetailsScreen maps an entity name to a form class, falling
' back to EntityForm, which finds the class by name through reflection. It then hands the form to
' LoadUniqueEntityDetailsForm, which activates an open child of the same type and key instead of
' opening a second copy. Errors are passed to ErrorMessage instead of being thrown to the caller.
Imports System.Security.Cryptography
Imports P3DataLib.classDataLib
Imports Microsoft.ApplicationBlocks.ApplicationUpdater
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports P3Logic

Partial Module P3_UI_Module


#Region "Tree Population Utils"

    '' Populates generic data trees based upon the input parameters.
    '' pTable should correspond to the table being referenced.
    '' pDispMember should correspond to the column title in the table being referenced. This is what shows up in the treeview's node.
    '' pValMember should correspond to the value column in the table being referenced. This is the tag property of the node.
    '' iImageIndex should correspond to P3Icons containing resource images to be associated with each node in the tree.
    '' sSortField is the field you want sorted.
    '' strSQL is for those who want to pass a custom query to populate the tree. Not needed in the majority of applications.
    Sub LoadTreeNodes(ByVal ParentNode As TreeNode, ByVal pDispMember As String, ByVal pValMember As String, ByVal pTable As String, ByVal iImageIndex As P3Icons, Optional ByVal strSQL As String = "", Optional ByVal sSortField As String = "", Optional ByVal FirstItem As comboBlankEntries = comboBlankEntries.sNoBlankLine, Optional ByVal ctlControl As TreeView = Nothing)
        ' Declared outside the Try so the Finally block can still close the reader if the query or
        ' the read loop fails partway.
        Dim RdrId As SqlClient.SqlDataReader = Nothing
        Try

            Dim DataB As New P3DataLib.classDataLib(P3_UI_Module.ConnectionString)
            Dim busLogic As New clsBusinessLogic

            Dim OnLeaseNode As TreeNode
            Dim InactiveNode As TreeNode
            Dim OccupantsNode As TreeNode
            Dim MovedOutNode As TreeNode
            Dim ProspectsNode As TreeNode
            Dim BuildingNode As TreeNode
            Dim VacantNode As TreeNode
            Dim ScreeningNode As TreeNode
            Dim AddNewNode As TreeNode

            ' Clearing first makes the call repeatable: reloading the same parent replaces its
            ' children instead of appending duplicates.
            ParentNode.Nodes.Clear()

            ' Any FirstItem value above zero adds the "new" entry at the top. Its empty Tag lets a
            ' selection handler tell it apart from real rows, whose Tag holds a key.
            If FirstItem > 0 Then
                AddNewNode = New TreeNode
                AddNewNode.Text = CHAR_NEW
                AddNewNode.Tag = ""
                AddNewNode.ForeColor = System.Drawing.Color.Blue
                AddNewNode.ImageIndex = iImageIndex
                AddNewNode.SelectedImageIndex = iImageIndex
                ParentNode.Nodes.Add(AddNewNode)
            End If

            '' Population of the tree depends on the table being passed in
            If pTable = "tenant" Then
                ' add fixed folder nodes to the tree
                OnLeaseNode = TreeAddNode("On Lease", ctlControl, P3Icons.iconFolderOpen, "onlease", Nothing, ParentNode)
                ' Every tenant folder is created before any rows are read, so the status Select
                ' Case further down always has a target folder, even if the folder ends up empty.
                ProspectsNode = TreeAddNode("Prospects", ctlControl, P3Icons.iconFolderOpen, "prospects", Nothing, ParentNode)
                OccupantsNode = TreeAddNode("Occupants", ctlControl, P3Icons.iconFolderOpen, "occupants", Nothing, ParentNode)
                MovedOutNode = TreeAddNode("Moved-out", ctlControl, P3Icons.iconFolderOpen, "moved-out", Nothing, ParentNode)
                ScreeningNode = TreeAddNode("Screening", ctlControl, P3Icons.iconFolderOpen, "screening", Nothing, ParentNode)
                InactiveNode = TreeAddNode("Inactive", ctlControl, P3Icons.iconFolderOpen, "Inactive", Nothing, ParentNode)
            ElseIf pTable = "property" Then
                ' add fixed folder nodes to the tree
                OnLeaseNode = TreeAddNode("On Lease", ctlControl, P3Icons.iconFolderOpen, "property", Nothing, ParentNode)
                ' All four property folders share the Tag "property", so a handler cannot tell
                ' them apart by Tag and has to use the node text.
                VacantNode = TreeAddNode("Vacant", ctlControl, P3Icons.iconFolderOpen, "property", Nothing, ParentNode)
                InactiveNode = TreeAddNode("Inactive", ctlControl, P3Icons.iconFolderOpen, "property", Nothing, ParentNode)
                BuildingNode = TreeAddNode("Building", ctlControl, P3Icons.iconFolderOpen, "property", Nothing, ParentNode)
            End If
            ' else: no new tree icons generated

            If Len(strSQL) < 1 Then
                ' No custom sql passed in
                If pTable = "bank_account" Or pTable = "account" Or pTable = "brand" Or pTable = "owner" Or pTable = "vendor" Or pTable = "p_manager" Then
                    ' These six tables are filtered by company only. Every other table is also
                    ' limited to the current site. When no sort field is given, rows are ordered
                    ' by the display column.
                    If Len(sSortField) > 0 Then
                        ' Single quotes in the company id are doubled to keep the string literal
                        ' intact. For example, O'Neil becomes O''Neil. The column names, table
                        ' name and sort field go in unchanged.
                        strSQL = "SELECT " & pDispMember & ", " & pValMember & " FROM " & pTable & " WHERE co_id = '" & Replace(P3_UI_Module.CoID, "'", "''") & "' ORDER BY " & sSortField & " ASC"
                    Else
                        strSQL = "SELECT " & pDispMember & ", " & pValMember & " FROM " & pTable & " WHERE co_id = '" & Replace(P3_UI_Module.CoID, "'", "''") & "' ORDER BY " & pDispMember & " ASC"
                    End If
                Else
                    If Len(sSortField) > 0 Then
                        strSQL = "SELECT " & pDispMember & ", " & pValMember & " FROM " & pTable & " WHERE site_id = " & CStr(P3_UI_Module.SiteID) & " AND co_id = '" & Replace(P3_UI_Module.CoID, "'", "''") & "' ORDER BY " & sSortField & " ASC"
                    Else
                        strSQL = "SELECT " & pDispMember & ", " & pValMember & " FROM " & pTable & " WHERE site_id = " & CStr(P3_UI_Module.SiteID) & " AND co_id = '" & Replace(P3_UI_Module.CoID, "'", "''") & "' ORDER BY " & pDispMember & " ASC"
                    End If
                End If
            End If

            ' The command comes from classDataLib using the module's connection string; any custom
            ' strSQL is run exactly as passed in.
            Dim dtImageCmd As SqlClient.SqlCommand = DataB.GetSQLCommand(strSQL)
            ' CloseConnection ties the connection's lifetime to the reader, so closing the reader,
            ' here or in Finally, also closes the connection.
            RdrId = dtImageCmd.ExecuteReader(CommandBehavior.CloseConnection)

            Dim NewNode As TreeNode

            Do While RdrId.Read
                NewNode = New TreeNode

                ' Tenant and rentroll rows are read by column name ("balance", and "overdue"
                ' further down, plus "tenant_status_code" for tenants). The default query returns
                ' only two columns, so these tables need a strSQL that also returns those columns.
                ' Otherwise the lookup throws and ErrorMessage reports it.
                If pTable = "tenant" Or pTable = "rentroll" Then
                    If IsDBNull(RdrId.Item("balance")) Then
                        NewNode.Text = RdrId.Item(1).ToString
                    Else
                        ' A non-null balance is appended in the current culture's currency format.
                        ' For example, a row with text Smith and balance 1234.5 shows as "Smith -
                        ' $1,234.50" under US settings.
                        NewNode.Text = RdrId.Item(1).ToString & " - " & Format(RdrId.Item("balance"), "currency")
                    End If
                Else
                    NewNode.Text = RdrId.Item(1).ToString
                End If


                ' The node text comes from column 1 and Tag from column 0. With the default query,
                ' column 0 is pDispMember and column 1 is pValMember, so the order of columns in
                ' the SELECT decides what is shown and what is stored.
                NewNode.Tag = RdrId.Item(0).ToString
                NewNode.ImageIndex = iImageIndex
                NewNode.SelectedImageIndex = iImageIndex
                NewNode.ForeColor = System.Drawing.Color.Black
                ' We need to check to see which folder we should add this node to
                If pTable = "tenant" Then
                    ' A positive overdue value turns the tenant red. A null is checked first, so a
                    ' tenant with no overdue figure keeps the black set above.
                    If Not IsDBNull(RdrId.Item("overdue")) AndAlso RdrId.Item("overdue") > 0 Then NewNode.ForeColor = System.Drawing.Color.Red
                    ' The folder variables used here are set only in the tenant branch above. Both
                    ' this branch and that one test pTable the same way, so they are never used
                    ' unassigned.
                    Select Case RdrId.Item("tenant_status_code")
                        Case P3TenantStatus.statusOnLease
                            OnLeaseNode.Nodes.Add(NewNode)
                        Case P3TenantStatus.statusInactive
                            InactiveNode.Nodes.Add(NewNode)
                        Case P3TenantStatus.statusMoved_Out
                            MovedOutNode.Nodes.Add(NewNode)
                        Case P3TenantStatus.statusOccupant
                            OccupantsNode.Nodes.Add(NewNode)
                        ' New tenants are grouped with prospects, since there is no separate
                        ' folder for them.
                        Case P3TenantStatus.statusProspect, P3TenantStatus.statusNew
                            ProspectsNode.Nodes.Add(NewNode)
                        Case P3TenantStatus.statusScreening
                            ScreeningNode.Nodes.Add(NewNode)
                        ' A tenant with a status code that matches no folder is listed directly
                        ' under the parent, next to the folders.
                        Case Else
                            ParentNode.Nodes.Add(NewNode)
                    End Select
                ElseIf pTable = "property" Then

                    ' Leased properties are blue and all others black, whatever their folder.
                    If RdrId.Item("property_status_code") = P3PropertyStatus.statusOnLease Then
                        NewNode.ForeColor = System.Drawing.Color.Blue
                    Else
                        NewNode.ForeColor = System.Drawing.Color.Black
                    End If

                    Select Case RdrId.Item("property_status_code")
                        Case P3PropertyStatus.statusOnLease
                            OnLeaseNode.Nodes.Add(NewNode)
                        Case P3PropertyStatus.Building
                            BuildingNode.Nodes.Add(NewNode)
                        Case P3PropertyStatus.statusInactive
                            InactiveNode.Nodes.Add(NewNode)
                        Case P3PropertyStatus.statusVacant
                            VacantNode.Nodes.Add(NewNode)
                        ' Properties with an unrecognised status end up in Vacant, so every
                        ' property row lands in one of the four folders.
                        Case Else
                            ' error condition:  default to vacant node
                            VacantNode.Nodes.Add(NewNode)
                    End Select
                Else
                    ' Rentroll entries get the same red overdue marking as tenants but are not
                    ' sorted into folders; every other table is added flat under the parent.
                    If pTable = "rentroll" Then
                        If Not IsDBNull(RdrId.Item("overdue")) AndAlso RdrId.Item("overdue") > 0 Then
                            NewNode.ForeColor = System.Drawing.Color.Red
                        End If
                    End If
                    NewNode.ImageIndex = iImageIndex
                    NewNode.SelectedImageIndex = iImageIndex
                    ParentNode.Nodes.Add(NewNode)
                End If
            Loop
            ' Closing here, after the loop, releases the connection as soon as reading ends; the
            ' Finally close also covers the error path.
            RdrId.Close()

        Catch ex As Exception
            ' Errors are reported rather than rethrown, so the tree is left with whatever nodes
            ' were added before the failure.
            ErrorMessage(ex, "LoadTreeNodes", "")
        Finally
            If Not RdrId Is Nothing Then RdrId.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Opens myForm as an MDI child unless a child of the same type with the same KeyValue is
    ''' already open. KeyValue, frmOpner and Activate are late-bound, so the form classes passed in
    ''' are expected to expose them.
    ''' </summary>
    Function LoadUniqueEntityDetailsForm(ByVal myCallerForm As Object, ByVal myMDIParent As Form, ByVal myForm As Object, ByVal sKeyValue As String) As Object
        Dim ctlChild As Object
        Try
            '  see if the form has already been displayed
            For Each ctlChild In myMDIParent.MdiChildren
                ' Forms are matched by type name and then by KeyValue, so the same form type may
                ' be open several times for different records but only once per key.
                If TypeName(ctlChild) = TypeName(myForm) Then
                    If ctlChild.KeyValue = sKeyValue Then
                        ctlChild.Activate()
                        ' The new instance is dropped without being shown, and the existing window
                        ' is brought to the front instead.
                        myForm = Nothing
                        Exit Function
                    End If
                End If
            Next

            ' new record for this form
            Try
                ' The calling form is stored as the opener, except when the caller is the P3Mdi
                ' main window, which gets Nothing. The inner Try ignores forms that lack a
                ' frmOpner member, so they still open.
                If Not myCallerForm Is Nothing Then
                    myForm.frmOpner = IIf(TypeOf myCallerForm Is P3Mdi, Nothing, myCallerForm)
                End If
            Catch ex As Exception
            End Try

            ' MdiParent and KeyValue are set before Show, so the form has its key when its load
            ' code runs.
            myForm.MdiParent = myMDIParent
            myForm.KeyValue = sKeyValue
            myForm.Show()
        Catch ex As Exception
            ErrorMessage(ex, "LoadUniqueEntityDetailsForm", "")
        End Try
    End Function

    ''' <summary>
    ''' myForm is the calling form. It is passed on as the opener and its cursor is reset at the
    ''' end. sKeyValue is the record key for the new form, and strEntity chooses the form class,
    ''' ignoring case.
    ''' </summary>
    Sub DisplayDetailsScreen(ByVal myMDIParent As Form, ByVal myForm As Object, ByVal sKeyValue As String, ByVal strEntity As String)
        Try

            ' Names are lowercased, so "Tenant" and "tenant" open the same form. Several names map
            ' to one form, such as fproperty and property, or tenant and rentroll.
            Select Case LCase(strEntity)
                Case "vendor", "vendors"
                    Dim f As New vendor
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)
                Case "owner"
                    Dim f As New owner
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)
                Case "account"
                    Dim f As New account
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)
                Case "amenity"
                    Dim f As New amenity
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)
                Case "appliance"
                    Dim f As New appliance
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)
                Case "appliance_type"
                    Dim f As New appliance_type
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)
                Case "brand"
                    Dim f As New brand
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)
                Case "co_user"
                    Dim f As New co_user
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)
                Case "color"
                    Dim f As New color
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)
                Case "fproperty", "property"
                    Dim f As New property_details
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)
                Case "job"
                    Dim f As New job
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)
                Case "job_activity"
                    Dim f As New job_activity
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)
                Case "job_type"
                    Dim f As New job_type
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)
                Case "lease"
                    Dim f As New lease
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)
                Case "lease_status"
                    Dim f As New lease_status
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)
                Case "lease_type"
                    Dim f As New lease_type
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                ' Some entities open forms whose class names differ from the entity, such as
                ' m_company, journal, register and payable. That is why they are listed here and
                ' cannot rely on the name lookup in Case Else.
                Case "m_company"
                    Dim f As New frmSystemPref
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                Case "owner"
                    Dim f As New owner
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)
                Case "p_manager"
                    Dim f As New p_manager
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)
                Case "parking_garage"
                    Dim f As New parking_garage
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)
                Case "payment_type"
                    Dim f As New payment_type
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)
                Case "priority_type"
                    Dim f As New priority_type
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                Case "property_status"
                    Dim f As New property_status
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                Case "relationship"
                    Dim f As New relationship
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                Case "referral_type"
                    Dim f As New referral_type
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                Case "subsidy"
                    Dim f As New subsidy

                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                Case "technician"
                    Dim f As New technician
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                ' Rentroll keys open the tenant form, matching the way LoadTreeNodes stores the
                ' same kind of key in rentroll and tenant trees.
                Case "tenant", "rentroll"
                    Dim f As New tenant
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                Case "tenant_activity"
                    Dim f As New tenant_activity
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                Case "tenant_activity_type"
                    Dim f As New tenant_activity_type
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                Case "tenant_status"
                    Dim f As New tenant_status
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                Case "tenant_type"
                    Dim f As New tenant_type
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                Case "termination_type"
                    Dim f As New termination_type
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                Case "trans_status"
                    Dim f As New trans_status
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                Case "trans_type"
                    Dim f As New trans_type
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                Case "trans"
                    Dim f As New trans
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                Case "site"
                    Dim f As New site
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                Case "bank_account"
                    Dim f As New bank_account
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                Case "journal"
                    Dim f As New frmJournalEntry
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                Case "register"
                    Dim f As New frmCheckbook
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                Case "payable"
                    Dim f As New frmEnterBills
                    LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

                Case Else
                    ' Any name not listed is looked up as a class of the same name. If none
                    ' exists, nothing opens and no message is shown.
                    Dim f As Form = EntityForm(strEntity)
                    If Not f Is Nothing Then LoadUniqueEntityDetailsForm(myForm, myMDIParent, f, sKeyValue)

            End Select

        Catch ex As Exception
            ErrorMessage(ex, "DisplayDetailsScreen", "")
        Finally
            ' Runs on success and on failure, so the caller's cursor is restored even if opening
            ' the form threw.
            myForm.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The form named after an entity (its detail form, or with sSuffix "List" its list), or
    ''' Nothing when the program has none.
    ''' </summary>
    Function EntityForm(ByVal strEntity As String, Optional ByVal sSuffix As String = "") As Form
        ' The lookup ignores case and returns Nothing instead of throwing when no type matches.
        ' For example, "Tenant" with suffix "List" searches for p3_gui.TenantList.
        Dim t As Type = GetType(P3_UI_Module).Assembly.GetType("p3_gui." & strEntity & sSuffix, False, True)
        ' Only subclasses of clsP3DetailForm are accepted, so a name that happens to match some
        ' other class returns Nothing instead of creating it.
        If t Is Nothing OrElse Not GetType(clsP3DetailForm).IsAssignableFrom(t) Then Return Nothing
        ' CreateInstance calls the parameterless constructor, so any form found this way must have
        ' one.
        Return Activator.CreateInstance(t)
    End Function

#End Region

End Module
