' Shared Windows Forms helpers for record navigation, list views, combo boxes, an image strip, a
' tenant summary panel and occupant links. Combo boxes carry two values in each item's text:
' PopulateCombo writes one query column, 100 spaces of padding, COL_SEP, then the other column.
' GetComboKey, GetComboBoxTextWithoutKey and SetComboItem later split that text or match on it.
' Data access reads the module-level ConnectionString, CoID and SiteID values. Most helpers report
' failures through ErrorMessage or UIErrorMessage instead of throwing, but LoadListViewCustom
' rethrows.
Imports System.Convert
Imports P3Logic.clsCO_User
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports Crownwood.Magic.Common
Imports System.Drawing

Partial Module P3_UI_Module
    '/* BEGIN: Global UI Definitions to handle various scenarios to the UI Component*/

    '/* END: Global UI Definitions to handle various scenarios to the UI Component*/

#Region "Record Navigation"
    ''' <summary>
    ''' Steps the binding position of the form's binding manager for this table back by one; the
    ''' binding manager clamps negative positions to zero, so at the first row the position stays
    ''' where it is.
    ''' </summary>
    Function Nav_DT_Prev(ByVal myForm As Form, ByVal myDT As DataTable)
        Dim exc As Exception

        Try
            Dim oBinding As BindingManagerBase = myForm.BindingContext(myDT)
            oBinding.Position = oBinding.Position - 1
        Catch exc
            UIErrorMessage(myForm, exc, "Nav_DT_Next")
        End Try
    End Function

    Sub Nav_ShowCurrentRecordNumber(ByVal myForm As Form, ByVal lblRecordNumber As Label, ByVal myDT As DataTable)
        Try
            ' Position is zero-based, hence the +1; position 3 in a 12-row table shows "Record 4
            ' of 12".
            lblRecordNumber.Text = "Record " & (myForm.BindingContext(myDT).Position + 1) & " of " & myDT.Rows.Count
        Catch exc As Exception
            UIErrorMessage(myForm, exc, "Nav_ShowCurrentRecordNumber")
        End Try
    End Sub
#End Region

#Region "List View Procedures"
    ''' <summary>
    ''' Meant for an ItemCheck handler, where e.NewValue is the state about to be applied. Checking
    ''' an item makes it the only selected item. Unchecking deselects it and, if nothing else is
    ''' selected, selects the first other checked item, so a checked row stays selected while one
    ''' exists.
    ''' </summary>
    Public Sub SelectLvwRow(ByVal pLvw As ListView, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        Dim oItem As ListViewItem

        Try
            If (e.NewValue = CheckState.Checked) Then
                pLvw.SelectedItems.Clear()
                pLvw.Items.Item(e.Index).Selected = True
            Else
                pLvw.Items.Item(e.Index).Selected = False
                If pLvw.SelectedItems.Count < 1 Then
                    For Each oItem In pLvw.Items
                        If oItem.Checked And oItem.Index <> e.Index Then
                            oItem.Selected = True
                            Exit For
                        End If
                    Next
                End If
            End If
        Catch exc As Exception
            UIErrorMessage(Nothing, exc, "SelectLvwRow")
        End Try
    End Sub

#End Region

#Region "ComboBox Procedures"

    Sub PopulateCombo(ByVal ctlControl As ComboBox, _
        ByVal pDispMember As String, ByVal pValMember As String, ByVal pTable As String, Optional ByVal strSQL As String = "", Optional ByVal FirstItem As comboBlankEntries = comboBlankEntries.sNoBlankLine, _
          Optional ByVal sSortField As String = "", Optional ByVal sWhereClause As String = "")

        Dim pClsDataLib As P3DataLib.classDataLib
        Dim pRdr As SqlDataReader
        Dim cmd As SqlCommand
        Dim exc As Exception
        Dim bAddCoParam As Boolean = False

        Try
            pClsDataLib = New P3DataLib.classDataLib(ConnectionString)


            If Len(strSQL) < 1 Then
                bAddCoParam = True

                ' These tables are filtered by company only; every other table is also limited to
                ' the current SiteID, which is written into the text as a literal.
                If pTable = "bank_account" Or pTable = "account" Or pTable = "vendor" Or pTable = "owner" Or pTable = "brand" Or pTable = "p_manager" Or pTable = "letter" Then


                    If Len(sSortField) > 0 Then
                        strSQL = "SELECT " & pDispMember & ", " & pValMember & " FROM " & pTable & " WHERE co_id = @co_id " & sWhereClause & " ORDER BY " & sSortField & " ASC"
                    Else
                        strSQL = "SELECT " & pDispMember & ", " & pValMember & " FROM " & pTable & " WHERE co_id = @co_id " & sWhereClause & " ORDER BY " & pDispMember & " ASC"
                    End If
                Else

                    If Len(sSortField) > 0 Then
                        strSQL = "SELECT " & pDispMember & ", " & pValMember & " FROM " & pTable & " WHERE site_id = " & SiteID & " AND co_id = @co_id " & sWhereClause & " ORDER BY " & sSortField & " ASC"
                    Else
                        strSQL = "SELECT " & pDispMember & ", " & pValMember & " FROM " & pTable & " WHERE site_id = " & SiteID & " AND co_id = @co_id " & sWhereClause & " ORDER BY " & pDispMember & " ASC"
                    End If
                End If
            End If

            cmd = pClsDataLib.GetSQLCommand(strSQL)
            ' The parameter is added only when the SQL was built here, so a caller-supplied strSQL
            ' must not reference @co_id. A Nothing CoID is sent as an empty string.
            If bAddCoParam Then
                cmd.Parameters.AddWithValue("@co_id", If(CoID, ""))
            End If
            ' CloseConnection ties the connection to the reader, so closing the reader in Finally
            ' also releases the connection.
            pRdr = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            ctlControl.Items.Clear()

            ' Marker entries go in before the data rows, so SelectedIndex 0 picks the marker when
            ' one is requested and otherwise the first row. With no rows and no marker, setting
            ' index 0 throws, and that is reported through ErrorMessage.
            If FirstItem > 0 Then
                If FirstItem = comboBlankEntries.sNoneString Then
                    ctlControl.Items.Add(CHAR_NONE)
                ElseIf FirstItem = comboBlankEntries.sAddNewString Then
                    ctlControl.Items.Add(CHAR_NEW)
                ElseIf FirstItem = comboBlankEntries.sAddNewAndNoneStrings Then
                    ctlControl.Items.Add(CHAR_NONE)
                    ctlControl.Items.Add(CHAR_NEW)
                ElseIf FirstItem = comboBlankEntries.sManuallySetMoveout Then
                    ctlControl.Items.Add(CHAR_SET_MANUALLY)
                End If
            End If

            While pRdr.Read
                ' Column 1 (pValMember) leads the text and the padding pushes column 0
                ' (pDispMember) after COL_SEP, which is the part GetComboKey returns.
                ctlControl.Items.Add(pRdr.Item(1).ToString & Space(100) & COL_SEP & pRdr.Item(0).ToString)
            End While
            ctlControl.SelectedIndex = 0
        Catch exc
            ErrorMessage(exc, "PopulateCombo")
        Finally
            If pRdr IsNot Nothing Then pRdr.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the trimmed text after the first COL_SEP; for "Smith" + padding + COL_SEP + "17" it
    ''' returns "17". Text without the separator, such as a marker entry, gives "". After an error
    ''' it returns Nothing.
    ''' </summary>
    Function GetComboKey(ByVal sSelectedText As String) As String
        Dim exc As Exception

        Try


            If InStr(sSelectedText, COL_SEP) > 0 Then
                Return Mid(sSelectedText, InStr(sSelectedText, COL_SEP) + Len(COL_SEP), Len(sSelectedText)).Trim
            Else
                Return ""
            End If

        Catch exc
            ErrorMessage(exc, "GetComboKey")
        End Try

    End Function

    ''' <summary>
    ''' Returns the trimmed text before the first COL_SEP, dropping the padding. Text without the
    ''' separator comes back unchanged.
    ''' </summary>
    Function GetComboBoxTextWithoutKey(ByVal sSelectedText As String) As String
        Dim exc As Exception

        Try
            If InStr(sSelectedText, COL_SEP) > 0 Then
                Return Mid(sSelectedText, 1, InStr(sSelectedText, COL_SEP) - 1).Trim
            Else
                Return sSelectedText
            End If

        Catch exc
            ErrorMessage(exc, "GetComboBoxTextWithoutKey")
        End Try

    End Function

    ''' <summary>
    ''' Selects the first item whose key part equals sKey, or whose whole text without trailing
    ''' spaces equals sKey, so marker entries can be chosen too. If nothing matches, the current
    ''' selection is left as it is.
    ''' </summary>
    Public Sub SetComboItem(ByVal ctlCombo As ComboBox, ByVal sKey As String)
        Dim i As Long
        Dim exc As Exception

        Try
            For i = 0 To ctlCombo.Items.Count - 1
                If GetComboKey(ctlCombo.Items(i)) = sKey Then
                    ctlCombo.SelectedIndex = i
                    Exit For
                ElseIf Len(ctlCombo.Items(i)) > 0 And RTrim(ctlCombo.Items(i)) = sKey Then
                    ctlCombo.SelectedIndex = i
                    Exit For
                End If
            Next i
        Catch exc
            ErrorMessage(exc, "SetComboItem")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Loads SQL results into a Details view. Column 0 is treated as a hidden key: its header width
    ''' is set to zero, its value becomes the item Text, and the remaining columns become subitems.
    ''' BuildHeaders is ByRef and is reset to False once headers are added, so the caller's flag
    ''' stops a reload from appending the same columns again.
    ''' </summary>
    Sub LoadListViewCustom(ByVal ctlListView As ListView, ByVal SQL As String, ByVal Images As ImageList, _
                        Optional ByVal ImageNumber As Long = 0, Optional ByVal WidthDiviser As Decimal = Nothing, _
                        Optional ByRef BuildHeaders As Boolean = True, Optional ByVal strKeyName As String = "", Optional ByVal strKeyColCaption As String = "")

        Dim ds As New P3DataLib.classDataLib(ConnectionString)
        Dim bIsKey As Boolean = False
        Dim Width As Long

        Try

            ' A zero or omitted WidthDiviser is false, so the divisor defaults to 4; an 800-pixel
            ' list then gets 200-pixel columns.
            If Convert.ToBoolean(WidthDiviser) Then
                Width = Convert.ToInt64(WidthDiviser)
            Else
                Width = 4
            End If

            Dim DT As DataTable = ds.GetDataTable(SQL)
            Dim NewItem As ListViewItem
            Dim DR As DataRow
            Dim DC, coldummy As DataColumn
            Dim DIS As ListViewItem.ListViewSubItem

            ctlListView.Items.Clear()
            ctlListView.View = View.Details

            ' If no table comes back, the items are already cleared and any existing columns are
            ' kept.
            If DT Is Nothing Then Return

            If BuildHeaders Then
                For Each DC In DT.Columns
                    ctlListView.Columns.Add(DC.ColumnName, CInt(ctlListView.Width / Width), HorizontalAlignment.Left)
                Next
                BuildHeaders = False
            End If

            If ctlListView.Columns.Count > 0 Then
                ctlListView.Columns.Item(0).Width = 0
            End If

            For Each DR In DT.Rows
                NewItem = New ListViewItem
                NewItem.Text = DR.Item(0)

                If Len(strKeyName) > 0 Then
                    ' Tag holds the raw value of the named column, so callers can read a key
                    ' without parsing the displayed text.
                    NewItem.Tag = DR.Item(strKeyName)
                End If

                bIsKey = False

                For Each coldummy In DT.Columns

                    ' bIsKey skips only the first column, since its value already went into
                    ' NewItem.Text.
                    If bIsKey Then
                        DIS = New ListViewItem.ListViewSubItem
                        ' Concatenating "" turns a DBNull value into an empty string.
                        DIS.Text = DR.Item(coldummy.ColumnName) & ""
                        NewItem.SubItems.Add(DIS)
                    Else
                        bIsKey = True
                    End If
                Next

                ctlListView.Items.Add(NewItem)
            Next DR

        Catch e As Exception

            ' Wraps the error with a prefix and keeps the original as InnerException; the caller
            ' must handle it.
            Throw New Exception("basP3::LoadListView--> " & e.Message, e)

        End Try
    End Sub

    ''' <summary>
    ''' Writes out VB source for a BuildHeaders routine that recreates this list view's columns
    ''' (text, width and numeric alignment). The source is shown as the default text of an InputBox
    ''' so it can be copied. Any error is ignored.
    ''' </summary>
    Sub BuilderHeaders(ByVal lvwObj As ListView, ByVal sControlName As String)
        Dim oCol As System.Windows.Forms.ColumnHeader
        Dim sText As String
        Dim exc As Exception

        Try
            sText = "Sub BuildHeaders()" & vbCrLf
            sText = sText & sControlName & ".Columns.Clear()" & vbCrLf

            For Each oCol In lvwObj.Columns
                sText = sText & vbCrLf & sControlName & ".Columns.Add(""" & oCol.Text & """," & oCol.Width & "," & oCol.TextAlign & ")"
            Next

            sText = sText & vbCrLf & "End Sub"
            InputBox("", , sText)
        Catch exc
            'Suppressed
        End Try
    End Sub

#Region "P3 ImageList Procedure"

    ''' <summary>
    ''' Loads a strip of 16x16 images from the embedded resource "p3_gui.p3_images.bmp" in the
    ''' assembly of the form's type. The ImageList created first is replaced by the loaded one. On
    ''' failure the error is reported and Nothing is returned.
    ''' </summary>
    Function LoadImageList(ByVal myForm As Form) As ImageList

        Dim imageList1 As ImageList

        Try
            imageList1 = New ImageList
            imageList1 = ResourceHelper.LoadBitmapStrip( _
                            myForm.GetType, _
                            "p3_gui.p3_images.bmp", _
                            New Size(16, 16), _
                            New System.Drawing.Point(0, 0))
            Return imageList1

        Catch exc As Exception
            ErrorMessage(exc, "LoadImageList")
        End Try

    End Function
#End Region

#Region "Tenant Summary External Call"
    'Loads And display Tenant Summary
    '<EC>
    Function GlobalLoadTSummary(ByVal tenant_id As String, ByVal myForm As Object)

        ' myForm is late-bound, so the form must expose txtBalance, txtOverdue, txtNSF,
        ' txtDeposit, txtMovein, txtMoveout, txtRent and txtUnitCode, or the call fails and is
        ' reported. Money values use the current culture's currency format, and move dates are
        ' shown only when IsDate accepts them.
        Dim oTenant As P3Logic.clsTBalance
        Dim exc As Exception

        Try
            oTenant = New P3Logic.clsTBalance
            myForm.Cursor = Cursors.WaitCursor
            oTenant.tenant_id = tenant_id
            oTenant.getData(CoID, SiteID, tenant_id)
            myForm.txtBalance.Text = Format(oTenant.balance, "Currency")
            myForm.txtOverdue.Text = Format(oTenant.over_due, "Currency")
            myForm.txtNSF.Text = oTenant.nsfs
            myForm.txtDeposit.Text = Format(oTenant.total_deposit, "Currency")
            myForm.txtMovein.Text = IIf(isDate(oTenant.move_in), oTenant.move_in, "")
            myForm.txtMoveout.Text = IIf(isDate(oTenant.move_out), oTenant.move_out, "")
            myForm.txtRent.Text = Format(oTenant.rent, "Currency")
            myForm.txtUnitCode.Text = oTenant.unit_code
            myForm.Cursor = Cursors.Default
        Catch exc
            ErrorMessage(exc, "LoadTSummary")
        Finally
            ' Restores the cursor on the error path as well; on success it repeats the reset
            ' already done above.
            myForm.Cursor = Cursors.Default
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Only "occupant" is handled: it inserts an occupant record that links sSelectedValue to the
    ''' host form's KeyValue, stamped with CoID, SiteID and the current user id. Any other entity
    ''' name just toggles the cursor.
    ''' </summary>
    Sub SendIDTorelatedTable(ByVal sRelatedEntity As String, ByVal frmHostForm As Object, _
                             ByVal sSelectedValue As String, ByVal sSelectedText As String)

        Dim exc As Exception

        Try
            frmHostForm.Cursor = Cursors.WaitCursor

            Select Case sRelatedEntity

                Case "occupant"
                    Dim myObj As New P3Logic.clsoccupant
                    myObj.occupant_id = sSelectedValue
                    myObj.tenant_id = frmHostForm.KeyValue
                    myObj.InsertRecord(CoID, SiteID, thisUser.user_id)
            End Select

        Catch exc
            ErrorMessage(exc, "SendIDTorelatedTable")
        Finally
            frmHostForm.Cursor = Cursors.Default
        End Try
    End Sub

End Module
