' Shared UI helpers for the main forms: they fill tree nodes from stored procedures chosen by an
' entity keyword, open MDI child forms one per type, fill month combos, show images and open
' Crystal reports. Each Print wrapper packs one record id into a Collection of report parameters
' and hands it to PrintReport. PrintReport loads the report file, applies the shared SQL
' connection values to every table, then sets @co_id, an optional @site_id and the extra
' parameters before showing a viewer form. Each public routine wraps its body in a Try that
' reports exceptions through ErrorMessage rather than raising them to the caller.
Partial Module P3_UI_Module

   ''' <summary>
   ''' Maps an entity keyword to the columns, tree key, icon and statement that LoadTreeNodes needs.
   ''' Several keywords share one branch; for example "rentroll", "rr" and "lease" all load under
   ''' the "rentroll" key. A keyword matching no Case adds nothing and raises no error.
   ''' </summary>
   Public Sub ManageTreeNodeLoad(ByVal myNode As System.Windows.Forms.TreeNode, _
      ByVal ctlControl As System.Windows.Forms.TreeView, _
      ByVal strEntity As String)
      'my proc version handles all nodes populated from a proc
      'with possible exec param - also can handle an arbitrary sql stmnt
      'quick version replace of the version formerly known as Manage Nodes

      Dim sSql As String
      Try

         ' Single quotes in CoID are doubled in each branch so the value stays one quoted literal
         ' inside the exec text. SiteID is appended unquoted as the second argument.
         Select Case strEntity
            Case "tenant", "prospects", "occupants", "moved-out", "screening", "Inactive", "onlease"
               sSql = "exec p3_ui_get_tenant_with_status '" & Replace(CoID, "'", "''") & "'," & CStr(SiteID)
               LoadTreeNodes(myNode, "tenant_id", "t_name", "tenant", _
                  P3Icons.iconUser, sSql, "", comboBlankEntries.sAddNewString, ctlControl)

            Case "property", "properties"
               sSql = "exec p3_ui_get_properties_with_status '" & Replace(CoID, "'", "''") & "'," & CStr(SiteID)
               LoadTreeNodes(myNode, "property_id", "p_name", "property", _
               P3Icons.iconProperty, sSql, "", comboBlankEntries.sAddNewString, ctlControl)

            Case "owner", "owners"
               sSql = "exec p3_ui_get_owner_all '" & Replace(CoID, "'", "''") & "'," & CStr(SiteID)
               LoadTreeNodes(myNode, "owner_id", "p_name", "owner", _
               P3Icons.iconOwner, sSql, "", comboBlankEntries.sAddNewString, ctlControl)

            Case "p_manager"
               sSql = "exec p3_ui_get_managers '" & Replace(CoID, "'", "''") & "'," & CStr(SiteID)
               LoadTreeNodes(myNode, "p_manager_id", "p_name", "p_manager", _
               P3Icons.iconUser, sSql, "", comboBlankEntries.sAddNewString, ctlControl)

            Case "account"
               sSql = "exec p3_ui_get_chart_of_accounts_all '" & Replace(CoID, "'", "''") & "'," & CStr(SiteID)
               LoadTreeNodes(myNode, "account_id", "name", "account", _
               P3Icons.iconAccount, sSql, "", comboBlankEntries.sAddNewString, ctlControl)

            Case "amenity"
               ' Unlike the other branches, this passes an empty statement and "description" in
               ' the following argument, so how the amenity rows are found is left to
               ' LoadTreeNodes.
               LoadTreeNodes(myNode, "amenity_id", "description", "amenity", _
                  P3Icons.iconAmenity, "", "description", comboBlankEntries.sAddNewString, ctlControl)

            Case "co_user"
               ' The user list is scoped by company only; no SiteID is appended here.
               sSql = "exec p3_ui_get_user_all '" & Replace(CoID, "'", "''") & "'"
               LoadTreeNodes(myNode, "user_id", "name", "co_user", _
                        P3Icons.iconUser, sSql, "", comboBlankEntries.sAddNewString, ctlControl)

            Case "technician"
               sSql = "exec p3_ui_get_technician_all '" & Replace(CoID, "'", "''") & "'," & CStr(SiteID)
               LoadTreeNodes(myNode, "technician_id", "name", "technician", _
                     P3Icons.iconUser, sSql, "", comboBlankEntries.sAddNewString, ctlControl)

            Case "trans_type"
               sSql = "exec p3_ui_get_trans_type_all '" & Replace(CoID, "'", "''") & "'," & CStr(SiteID)
               LoadTreeNodes(myNode, "trans_type_id", "name", "trans_type", _
               P3Icons.iconTransaction, sSql, "", comboBlankEntries.sAddNewString, ctlControl)

            Case "vendors", "vendor"
               sSql = "exec p3_ui_get_vendor_all '" & Replace(CoID, "'", "''") & "'," & CStr(SiteID)
               LoadTreeNodes(myNode, "vendor_id", "name", "vendor", _
               P3Icons.iconOwner, sSql, "", comboBlankEntries.sAddNewString, ctlControl)

            Case "bank_account"
               sSql = "exec p3_ui_get_bank_accounts '" & Replace(CoID, "'", "''") & "'," & CStr(SiteID)
               LoadTreeNodes(myNode, "bank_account_id", "account_name", "bank_account", _
                     P3Icons.iconBankAccount, sSql, "", comboBlankEntries.sAddNewString, ctlControl)

            Case "rentroll", "rr", "lease"
               sSql = "exec P3_ui_get_rentroll_for_tree '" & Replace(CoID, "'", "''") & "'," & CStr(SiteID)
               LoadTreeNodes(myNode, "tenant_id", "name", "rentroll", _
                     P3Icons.iconRentRoll, sSql, "", _
                     comboBlankEntries.sAddNewString, ctlControl)


         End Select

      Catch ex As Exception
         ErrorMessage(ex, "ManageTreeNodeLoad", "")
      End Try

   End Sub


   Public Sub ChangeSites()
      Try
         ' A fresh Login replaces whatever myLogin held. ChangeSiteOnly is called before
         ' ShowDialog so the dialog opens already in site-change mode and blocks until closed.
         myLogin = New Login
         myLogin.ChangeSiteOnly()
         myLogin.ShowDialog()
      Catch ex As Exception
         ErrorMessage(ex, "ChangeSites", "")
      End Try
   End Sub
   ''' <summary>
   ''' Keeps one open child per form type. If an MDI child has the same TypeName as fNewForm, that
   ''' child is activated and fNewForm is never shown. Otherwise fNewForm becomes a child of myMDI
   ''' and is shown.
   ''' </summary>
   Public Sub ViewEntityListManager(ByVal myMDI As System.Windows.Forms.Form, _
      ByVal strEntity As String, ByVal fNewForm As Object)
      Try
         Dim chForm As System.Windows.Forms.Form
         Cursor.Current = Cursors.WaitCursor
         ' Errors while scanning the children are swallowed, so the routine falls through and
         ' shows the new form instead.
         Try
            For Each chForm In myMDI.MdiChildren
               If TypeName(chForm) = TypeName(fNewForm) Then
                  chForm.Activate()
                  fNewForm = Nothing
                  ' Leaving here still runs the Finally block, so the wait cursor is reset on this
                  ' path too.
                  Exit Sub
               End If
            Next chForm
         Catch ex As Exception

         End Try
         fNewForm.MdiParent = myMDI
         fNewForm.Show()


      Catch ex As Exception
         ErrorMessage(ex, "ViewEntityListManager", "")
      Finally
         Cursor.Current = Cursors.Default
      End Try

   End Sub

   Public Function PrintReport(ByVal MDIParent As System.Windows.Forms.Form, ByVal lReport As P3Reports, _
            ByVal sEntity As String, ByVal colParams As Collection, ByVal sSelectionFormula As String, _
            ByVal co_id As String, ByVal site_id As Long, ByVal tenant_id As String, _
            Optional ByVal NoSiteID As Boolean = False)

      Dim myReport As CrystalDecisions.CrystalReports.Engine.ReportDocument
      Dim myData As P3DataLib.classDataLib
      Dim myParamVal As CrystalDecisions.Shared.ParameterDiscreteValue
      Dim myParamter As CrystalDecisions.Shared.ParameterValues
      Dim sReportFileName As String

      Dim objLogic As P3Logic.clsBusinessLogic

      Dim myTable As CrystalDecisions.CrystalReports.Engine.Table
      Dim myLogOnInfo As CrystalDecisions.Shared.TableLogOnInfo
      Dim myParam As P3Logic.clsReportParam

      Dim myReportViewer As frmReportViewer

      Try

         Cursor.Current = Cursors.WaitCursor

         myReport = New CrystalDecisions.CrystalReports.Engine.ReportDocument
         myData = New P3DataLib.classDataLib(ConnectionString)
         objLogic = New P3Logic.clsBusinessLogic

         'get the report name and whether it uses site_id
         sReportFileName = objLogic.GetReportFilename(CStr(lReport))
         ' When the caller passes True the lookup is skipped. Otherwise the lookup's answer is
         ' stored in NoSiteID, and a True result suppresses the @site_id parameter below.
         If Not NoSiteID Then
            NoSiteID = objLogic.GetReportSiteIndicator(CStr(lReport))
         End If

         'If the reports dir is at the root level...
         If Right(Application.StartupPath, 1) = "\" Then
            sReportFileName = Application.StartupPath & sReportFileName
         Else
            sReportFileName = Application.StartupPath & "\" & sReportFileName
         End If

         'Load the selected report
         myReport.Load(sReportFileName)


         'Set logon params
         'set the connection properties for each table in the report
         For Each myTable In myReport.Database.Tables
            myLogOnInfo = myTable.LogOnInfo

            With myLogOnInfo.ConnectionInfo
               .ServerName = sSQLServername
               .UserID = sSQLLoginID
               .Password = sSQLPassword
               .DatabaseName = sSQLCatalog
            End With
            myTable.ApplyLogOnInfo(myLogOnInfo)
         Next myTable


         'Find all the parameters expected by the report
         'First, pass the master co_id param.
         'This should exist in all reports.
         myParamVal = New CrystalDecisions.Shared.ParameterDiscreteValue
         myParamter = New CrystalDecisions.Shared.ParameterValues
         myParamVal.Value = co_id
         myParamter.Add(myParamVal)
         ' If the report has no @co_id field, this throws to the outer Catch and no viewer opens.
         myReport.DataDefinition.ParameterFields("@co_id").ApplyCurrentValues(myParamter)


         'Second, determine whether the report needs a site_id param.
         'This is a parameter that needs to be passed.
         'We already know whether the report expects a site_id, 
         'from the call to objLogic.GetReportSiteIndicator
         'also, there is a check for the brand/prop/owner case (brand_id against prop, not site_id)
         If Not NoSiteID Then
            ' The owner, brand, p_manager, manager and vendor entities never receive @site_id,
            ' even when the report's site indicator asks for one.
            If sEntity <> "owner" And sEntity <> "brand" And sEntity <> "p_manager" And _
            sEntity <> "manager" And sEntity <> "vendor" Then
               myParamVal = New CrystalDecisions.Shared.ParameterDiscreteValue
               myParamter = New CrystalDecisions.Shared.ParameterValues
               myParamVal.Value = site_id
               myParamter.Add(myParamVal)
               myReport.DataDefinition.ParameterFields("@site_id").ApplyCurrentValues(myParamter)
            End If
         End If


         'Third, now set the optional params if any
         Try
            If Not (colParams Is Nothing) Then
               For Each myParam In colParams
                  myParamVal = New CrystalDecisions.Shared.ParameterDiscreteValue
                  myParamter = New CrystalDecisions.Shared.ParameterValues

                  myParamVal.Value = myParam.ParamValue
                  myParamter.Add(myParamVal)

                  'add it to the report

                  myReport.DataDefinition.ParameterFields("@" & myParam.ParamName).ApplyCurrentValues(myParamter)
               Next
            End If
         Catch ex As Exception
            'the report is now opened early so we cannot necessarily
            'pass all the params - better to just opt out
         End Try


         'If there is any optional selection formula, now use it
         If sSelectionFormula.Length > 0 Then
            myReport.RecordSelectionFormula = sSelectionFormula
         End If

         ' The viewer is an MDI child with the group tree hidden; the report document is handed to
         ' it as its source.
         myReportViewer = New frmReportViewer
         myReportViewer.MdiParent = MDIParent
         myReportViewer.cViewer.DisplayGroupTree = False
         myReportViewer.cViewer.ReportSource = myReport
         myReportViewer.cViewer.Zoom(1)
         myReportViewer.Show()
      Catch ex As Exception
         ErrorMessage(ex, "PrintReport", "")
      Finally
         Cursor.Current = Cursors.Default
      End Try

   End Function


   ''' <summary>
   ''' Fills the combo with one entry per month, from the move-in month through 24 months from
   ''' today, after a leading CHAR_NONE entry. Each entry is "year - MonthName", then 100 spaces,
   ''' COL_SEP and "month/1/year". For example, a March move-in gives a first entry ending in "3/1/"
   ''' plus that year. Items are appended, not cleared, so a second call on the same combo repeats
   ''' them.
   ''' </summary>
   Public Sub PopulateRentMonthCombo(ByVal ctlControl As System.Windows.Forms.ComboBox, ByVal sMoveIn As Date)

      Dim mDate As Date
      Dim mDate2 As Date

      Try
         mDate = sMoveIn
         ' The round trip through ToShortDateString drops the time of day, so the bound is
         ' midnight of the same day 24 months ahead.
         mDate2 = CDate(Now.AddMonths(24).ToShortDateString())

         ctlControl.Items.Add(CHAR_NONE)

         ' mDate keeps the move-in day, so the final month is included only if that day is on or
         ' before today's day. If the move-in is later than the bound, only CHAR_NONE is added.
         Do While mDate <= mDate2
            ctlControl.Items.Add(CStr(mDate.Year) & " - " & _
               GetMonthsName(mDate.Month) & Space(100) & COL_SEP & mDate.Month & "/1/" & mDate.Year)
            ' AddMonths clamps to the month's length; a move-in on the 31st becomes the 28th or
            ' 29th after February and stays there.
            mDate = mDate.AddMonths(1)
         Loop


         ' CHAR_NONE is selected first as the default. SetComboItem is then given the current
         ' month in the same "month/1/year" form as the item suffixes.
         ctlControl.SelectedIndex = 0
         SetComboItem(ctlControl, CStr(Now.Month) & "/1/" & CStr(Now.Year))
      Catch ex As Exception
         ErrorMessage(ex, "PopulateRentMonthCombo", "")
      End Try


   End Sub

   ''' <summary>
   ''' Adds January through December. The text after COL_SEP is the month number 1 to 12, and
   ''' January is selected. Existing items are not cleared.
   ''' </summary>
   Public Sub FiscalMonthCombo(ByVal ctlControl As System.Windows.Forms.ComboBox)
      Try
         Dim x As Integer = 0


         x = 1
         Do
            ctlControl.Items.Add(GetMonthsName(x) & _
                  Space(100) & COL_SEP & x)
            x += 1
         Loop Until x > 12
         ctlControl.SelectedIndex = 0
      Catch ex As Exception
         ErrorMessage(ex, "FiscalMonthCombo", "")
      End Try


   End Sub

   ''' <summary>
   ''' Has no declared return type, so it returns Object. Any value outside 1 to 12 matches no Case
   ''' and returns Nothing.
   ''' </summary>
   Public Function GetMonthsName(ByVal iMon As Integer)
      Try
         Select Case iMon
            Case 1
               GetMonthsName = "January"
            Case 2
               GetMonthsName = "February"
            Case 3
               GetMonthsName = "March"
            Case 4
               GetMonthsName = "April"
            Case 5
               GetMonthsName = "May"
            Case 6
               GetMonthsName = "June"
            Case 7
               GetMonthsName = "July"
            Case 8
               GetMonthsName = "August"
            Case 9
               GetMonthsName = "September"
            Case 10
               GetMonthsName = "October"
            Case 11
               GetMonthsName = "November"
            Case 12
               GetMonthsName = "December"
         End Select
      Catch ex As Exception
         ErrorMessage(ex, "GetMonthsName", "")
      End Try


   End Function

   Public Sub PrintTenantStatement(ByVal MDIMain As System.Windows.Forms.Form, ByVal myTenant As P3Logic.clstenant)
      Dim myParam As P3Logic.clsReportParam
      Dim colParams As Collection

      Try
         Cursor.Current = Cursors.WaitCursor
         'report parameters (extra params other than the site and co_id)
         myParam = New P3Logic.clsReportParam
         colParams = New Collection
         myParam.ParamName = "tenant_id"
         myParam.ParamValue = myTenant.tenant_id
         colParams.Add(myParam)

         ' Entity "tenant" is not one of PrintReport's exclusions, so @site_id is set whenever the
         ' report's site indicator calls for it.
         PrintReport(MDIMain, P3Reports.single_tenant_statement, _
            "tenant", colParams, "", CoID, SiteID, myTenant.tenant_id)

      Catch ex As Exception
         ErrorMessage(ex, "PrintTenantStatement", "")
      Finally
         Cursor.Current = Cursors.Default
      End Try
   End Sub

   ''' <summary>
   ''' Same flow as PrintTenantStatement, but it opens the tenant receipt report.
   ''' </summary>
   Public Sub PrintTenantReceipt(ByVal MDIMain As System.Windows.Forms.Form, ByVal myTenant As P3Logic.clstenant)
      Dim myParam As P3Logic.clsReportParam
      Dim colParams As Collection

      Try
         Cursor.Current = Cursors.WaitCursor
         'report parameters (extra params other than the site and co_id)
         myParam = New P3Logic.clsReportParam
         colParams = New Collection
         myParam.ParamName = "tenant_id"
         myParam.ParamValue = myTenant.tenant_id
         colParams.Add(myParam)

         PrintReport(MDIMain, P3Reports.Tenant_Receipt, _
            "tenant", colParams, "", CoID, SiteID, myTenant.tenant_id)

      Catch ex As Exception
         ErrorMessage(ex, "PrintTenantReceipt", "")
      Finally
         Cursor.Current = Cursors.Default
      End Try
   End Sub

   ''' <summary>
   ''' Sends the journal's journal_id as the only extra parameter to the deposit ticket report.
   ''' </summary>
   Public Sub PrintDepositTicket(ByVal MDIMain As System.Windows.Forms.Form, ByVal myJournal As GLLogic.clsjournal)
      Dim myParam As P3Logic.clsReportParam
      Dim colParams As Collection

      Try
         Cursor.Current = Cursors.WaitCursor
         'report parameters (extra params other than the site and co_id)
         myParam = New P3Logic.clsReportParam
         colParams = New Collection
         myParam.ParamName = "journal_id"
         myParam.ParamValue = myJournal.journal_id
         colParams.Add(myParam)

         PrintReport(MDIMain, P3Reports.Deposit_Tickets, _
            "journal", colParams, "", CoID, SiteID, myJournal.journal_id)

      Catch ex As Exception
         ErrorMessage(ex, "PrintDepositTicket", "")
      Finally
         Cursor.Current = Cursors.Default
      End Try
   End Sub
   ''' <summary>
   ''' Sends the job's job_id as the only extra parameter to the work order ticket report.
   ''' </summary>
   Public Sub PrintWorkOrderTicket(ByVal MDIMain As System.Windows.Forms.Form, ByVal myWO As P3Logic.clsjob)
      Dim myParam As P3Logic.clsReportParam
      Dim colParams As Collection

      Try
         Cursor.Current = Cursors.WaitCursor
         'report parameters (extra params other than the site and co_id)
         myParam = New P3Logic.clsReportParam
         colParams = New Collection
         myParam.ParamName = "job_id"
         myParam.ParamValue = myWO.job_id
         colParams.Add(myParam)

         PrintReport(MDIMain, P3Reports.Work_Order_Ticket, "job", colParams, _
            "", CoID, SiteID, myWO.job_id)

      Catch ex As Exception
         ErrorMessage(ex, "PrintWorkOrderTicket", "")
      Finally
         Cursor.Current = Cursors.Default
      End Try
   End Sub

   ''' <summary>
   ''' Picks the report layout from the bank account's check_type and passes register_id as the only
   ''' extra parameter.
   ''' </summary>
   Public Sub PrintCheck(ByVal MDIMain As System.Windows.Forms.Form, ByVal myWO As GLLogic.clsregister)
      Dim myParam As P3Logic.clsReportParam
      Dim colParams As Collection
      Dim myBank As GLLogic.clsbank_account

      Try
         Cursor.Current = Cursors.WaitCursor
         'report parameters (extra params other than the site and co_id)
         myParam = New P3Logic.clsReportParam
         colParams = New Collection
         myParam.ParamName = "register_id"
         myParam.ParamValue = myWO.register_id
         colParams.Add(myParam)

         myBank = New GLLogic.clsbank_account
         'object not passed; have to read bank account record
         myBank.bank_account_id = myWO.bank_account_id
         myBank.GetRecord(CoID, thisUser.user_id)

         ' check_type is cast to the report enum, so the value stored on the bank account decides
         ' which report file is loaded. Passing True skips the site indicator lookup, so no
         ' @site_id parameter is set.
         PrintReport(MDIMain, CInt(myBank.check_type), "check", colParams, "", CoID, SiteID, myWO.register_id, True)

      Catch ex As Exception
         ErrorMessage(ex, "PrintWorkOrderTicket", "")
      Finally
         Cursor.Current = Cursors.Default
      End Try
   End Sub


   ''' <summary>
   ''' Loads the file into a new Bitmap, stretches it to fill the box, and resizes the box's client
   ''' area to xSize by ySize.
   ''' </summary>
   Public Sub DisplayImage(ByVal thePictureBox As System.Windows.Forms.PictureBox, ByVal fileToDisplay As String, ByVal xSize As Integer, ByVal ySize As Integer)
      ' Sets the size of the PictureBox control.
      Dim theImage As System.Drawing.Bitmap

      Try
         If Not theImage Is Nothing Then theImage.Dispose()

         ' StretchImage scales the bitmap to the client size set below, ignoring its aspect ratio.
         thePictureBox.SizeMode = PictureBoxSizeMode.StretchImage

         ' Sets the Image property to the Bitmap object.
         theImage = New Bitmap(fileToDisplay)

         thePictureBox.ClientSize = New Size(xSize, ySize)
         ' The previous image is captured before the swap and disposed only after the box holds
         ' the new one, so the box never points at a disposed image.
         Dim oldImage As System.Drawing.Image = thePictureBox.Image
         thePictureBox.Image = theImage
         If Not oldImage Is Nothing Then oldImage.Dispose()


      Catch ex As Exception
         ' A missing or unreadable file throws from the Bitmap constructor and lands here, leaving
         ' the box's old image and size unchanged.
         ErrorMessage(ex, "DisplayImage", "")

      End Try


   End Sub

End Module
