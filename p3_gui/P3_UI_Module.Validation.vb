Partial Module P3_UI_Module

#Region "Validation"
    ''' <summary>
    ''' Walks a form's controls depth first and checks each one by its Tag. It stops at the first
    ''' failure, after a message and focus on the control. A permission check runs first, and each
    ''' container's children are validated before the container's own Tag is looked at.
    ''' </summary>
    Public Function ValidateForm(ByVal pFrm) As Boolean
        Dim ctlControls As System.Windows.Forms.Control
        Dim ctlName As System.Windows.Forms.ComboBox

        Try
            'Check to see if you have to update any info...
            If GoodPermission(Nothing, "") = False Then
                ValidateForm = False
                Exit Function
            End If

            For Each ctlControls In pFrm.Controls
                ' Any control with children, such as a panel or group box, is recursed into, and a
                ' failure anywhere inside ends the whole walk.
                If ctlControls.Controls.Count > 0 Then
                    If Not ValidateForm(ctlControls) Then
                        ValidateForm = False
                        Exit Function
                    End If
                End If

                ' Tag values name the validation rule, and a control without one of these tags is
                ' not checked.
                Select Case ctlControls.Tag
                    Case "isSelected"
                        ' Only a control whose runtime type name is exactly ComboBox is checked,
                        ' so a derived combo class is skipped.
                        Select Case ctlControls.GetType.Name
                            Case Is = "ComboBox"
                                ctlName = ctlControls
                                ' SelectedIndex -1 means nothing is chosen, and the control's
                                ' AccessibleDescription supplies the field name in the message.
                                If ctlName.SelectedIndex = -1 Then
                                    MessageBox.Show("Please select " & ctlControls.AccessibleDescription)
                                    ctlControls.Focus()
                                    ValidateForm = False
                                    Exit Function
                                End If
                        End Select

                    Case Is = "isPhone"
                        ' isPhone shows its own message and sets focus, so nothing more is done
                        ' here.
                        If Not isPhone(ctlControls) Then
                            ValidateForm = False
                            Exit Function
                        End If

                    Case Is = "isEmail"
                        If Not isEmail(ctlControls.Text) Then
                            System.Windows.Forms.MessageBox.Show(ctlControls.AccessibleDescription & " should be a valid email address.")
                            ctlControls.Focus()
                            ValidateForm = False
                            Exit Function
                        End If

                    Case Is = "isNotNull"
                        ' Only an empty string counts as missing, so a text of spaces passes.
                        If isNull(ctlControls.Text) Then
                            System.Windows.Forms.MessageBox.Show(ctlControls.AccessibleDescription & " is Required.")
                            ctlControls.Focus()
                            ValidateForm = False
                            Exit Function
                        End If

                    Case Is = "isInteger"
                        ' Blank fields pass; only a typed value is converted and checked.
                        If Len(ctlControls.Text) > 0 Then
                            If Not isInteger(ctlControls.Text) Then
                                MessageBox.Show(ctlControls.AccessibleDescription & " should be a integer value.")
                                ctlControls.Focus()
                                ValidateForm = False
                                Exit Function
                            End If
                        End If

                    Case Is = "isDate"
                        If Len(ctlControls.Text) > 0 Then
                            If Not isDate(ctlControls.Text) Then
                                MessageBox.Show(ctlControls.AccessibleDescription & " should be a Valid Date.")
                                ctlControls.Focus()
                                ValidateForm = False
                                Exit Function
                            End If
                        End If

                End Select
                ' This is set after each control that passes, so the result is True once the last
                ' control has been checked.
                ValidateForm = True
            Next ctlControls
        Catch ex As Exception
            ' Exceptions are reported through ErrorMessage rather than thrown to the caller.
            ErrorMessage(ex, "Validate", "")
        End Try
    End Function

    Public Function isEmail(ByVal pStr As String) As Boolean
        Dim rgxEmail As System.Text.RegularExpressions.Regex
        Dim i As Integer
        Dim EmailArray() As Char

        'Blank is ok
        If Len(pStr) <= 0 Then
            isEmail = True
            Exit Function
        End If

        'Check for illegal characters
        rgxEmail = New System.Text.RegularExpressions.Regex("[^a-zA-Z0-9@._]")
        ' Only letters, digits, @, dot and underscore are allowed, so a hyphen or a plus sign
        ' fails.
        If rgxEmail.Match(pStr).ToString <> "" Then
            isEmail = False
            Exit Function
        End If

        'Check for non letter first char
        rgxEmail = New System.Text.RegularExpressions.Regex("[0-9@._]")
        ' The first character must be a letter.
        If rgxEmail.Match(pStr.Chars(0)).ToString <> "" Then
            isEmail = False
            Exit Function
        End If

        'Check for end character
        If pStr.EndsWith("@") Or pStr.EndsWith(".") Or pStr.EndsWith("_") = True Then
            isEmail = False
            Exit Function
        End If

        'Check for only 1 @
        If pStr.IndexOf("@") <> pStr.LastIndexOf("@") Then
            isEmail = False
            Exit Function
        End If

        'One for Good basic email rule
        If pStr.IndexOf(".") = -1 Or pStr.IndexOf("@") = -1 Then
            isEmail = False
            Exit Function
        End If

        'Check for . after or before @
        If pStr.Chars(pStr.IndexOf("@") + 1) = "." Or pStr.Chars(pStr.IndexOf("@") - 1) = "." Then
            isEmail = False
            Exit Function
        End If

        'Check for . after .
        EmailArray = pStr.ToCharArray
        ' Any two consecutive dots make the address fail.
        For i = 0 To EmailArray.Length - 1
            If i < EmailArray.Length - 1 Then
                If EmailArray(i + 1) = "." And EmailArray(i) = "." Then
                    isEmail = False
                    Exit Function
                End If
            End If
        Next i

        isEmail = True
    End Function

    ''' <summary>
    ''' Takes the control itself, which must be a TextBox, and accepts blank or exactly ten digits.
    ''' Each failure shows its own message and focuses the control.
    ''' </summary>
    Public Function isPhone(ByVal pObj) As Boolean
        Dim pStr As String
        Dim rgxPhone As System.Text.RegularExpressions.Regex

        pStr = CType(pObj, TextBox).Text
        'Blank is ok
        If Len(pStr) = 0 Then
            isPhone = True
            Exit Function
        End If

        'Must be numeric
        rgxPhone = New System.Text.RegularExpressions.Regex("[^0-9]")
        ' Any non-digit, such as a dash or a parenthesis, fails, so formatted numbers must be
        ' entered as bare digits.
        If rgxPhone.Match(pStr).ToString <> "" Then
            System.Windows.Forms.MessageBox.Show(pObj.AccessibleDescription & " should be numeric.")
            pObj.Focus()
            isPhone = False
            Exit Function
        End If

        'Must be 10 digits long
        If Len(pStr) <> 10 Then
            ' For example, 12345 passes the digit check and fails here on length.
            System.Windows.Forms.MessageBox.Show("Please enter a valid " & pObj.AccessibleDescription & ".")
            pObj.Focus()
            isPhone = False
            Exit Function
        End If

        isPhone = True
    End Function

    ''' <summary>
    ''' Blank passes; otherwise CInt decides. Text outside the Integer range fails, while a
    ''' fractional text such as 2.5 is rounded and passes.
    ''' </summary>
    Public Function isInteger(ByVal pStr As String) As Boolean
        Dim pInt As Integer

        'Blank is ok
        If Len(pStr) = 0 Then
            isInteger = True
            Exit Function
        End If

        Try
            pInt = CInt(pStr)
            isInteger = True
        Catch ex As Exception
            isInteger = False
        End Try
    End Function

    ''' <summary>
    ''' Blank passes; otherwise CDate parses with the current culture, so the accepted formats
    ''' depend on the machine's settings.
    ''' </summary>
    Public Function isDate(ByVal pStr As String) As Boolean
        Dim pDate As Date

        'Blank is ok
        If Len(pStr) = 0 Then
            isDate = True
            Exit Function
        End If

        Try
            pDate = CDate(pStr)
            isDate = True
        Catch ex As Exception
            isDate = False
        End Try
    End Function

    ''' <summary>
    ''' Len of Nothing is 0, so Nothing counts as null as well as "".
    ''' </summary>
    Public Function isNull(ByVal pStr As String) As Boolean
        'Blank is Null
        If Len(pStr) <= 0 Then
            isNull = True
        Else
            isNull = False
        End If
    End Function

    ''' <summary>
    ''' Blank passes; otherwise the text must be exactly two characters long.
    ''' </summary>
    Public Function isState(ByVal pStr As String) As Boolean
        Dim rgxAlpha As System.Text.RegularExpressions.Regex

        'Blank is ok
        If Len(pStr) <= 0 Then
            isState = True
            Exit Function
        End If

        'Must be 2 digits long
        If Len(pStr) <> 2 Then
            isState = False
            Exit Function
        End If

        'Must be Letters
        rgxAlpha = New System.Text.RegularExpressions.Regex("[A-Z]")
        If rgxAlpha.Match(UCase(pStr)).ToString = "" Then
            isState = False
            Exit Function
        End If

        isState = True
    End Function
#End Region

#Region "FillCombos"
    ''' <summary>
    ''' Binds a combo to a two-column query, with column 0 as the value and column 1 as the display
    ''' text. Without strSQL, the query is built from the table and column names and scoped to the
    ''' current SiteID and CoID. With pDispMember2, the display text is the SQL + of the two
    ''' columns.
    ''' </summary>
    Public Sub fillCombo(ByVal pObjCmb As System.Windows.Forms.ComboBox, _
            ByVal pDispMember As String, _
            ByVal pValMember As String, _
            ByVal pTable As String, _
            Optional ByVal strSQL As String = "", _
            Optional ByVal pDispMember2 As String = "")

        Dim p3dData As New P3DataLib.classDataLib(ConnectionString)
        Dim dset As DataTable

        Try
            ' A caller-supplied strSQL bypasses both the generated query and its site and company
            ' scoping.
            If Len(strSQL) < 1 Then
                If Len(pDispMember2) > 0 Then
                    strSQL = "SELECT " & pValMember & ", " & pDispMember & " + " & pDispMember2 & " FROM " & pTable & _
                        " WHERE site_id = " & SiteID & " AND co_id = '" & Replace(CoID, "'", "''") & "'"
                Else
                    strSQL = "SELECT " & pValMember & ", " & pDispMember & " FROM " & pTable & _
                        " WHERE site_id = " & SiteID & " AND co_id = '" & Replace(CoID, "'", "''") & "'"
                End If
            End If

            dset = p3dData.GetDataTable(strSQL)

            ' With no rows, the combo keeps its previous data source.
            If dset.Rows.Count >= 1 Then
                With pObjCmb
                    .DataSource = dset
                    .DisplayMember = dset.Columns.Item(1).ColumnName.ToString
                    .ValueMember = dset.Columns.Item(0).ColumnName.ToString
                End With
            End If
            p3dData = Nothing
        Catch ex As Exception
            ErrorMessage(ex, "fillCombo", "")
        End Try


    End Sub

    ''' <summary>
    ''' Works like fillCombo but binds through a DataView sorted by pDispMember, and it has no
    ''' second display column.
    ''' </summary>
    Public Sub fillCombo2(ByVal pObjCmb As System.Windows.Forms.ComboBox, _
            ByVal pDispMember As String, _
            ByVal pValMember As String, _
            ByVal pTable As String, _
            Optional ByVal strSQL As String = "")
        Dim pView As DataView
        Dim p3dData As New P3DataLib.classDataLib(ConnectionString)

        Dim pDSet As New DataSet

        Try
            If Len(strSQL) < 1 Then
                strSQL = "SELECT " & pValMember & ", " & pDispMember & " FROM " & pTable & _
                    " WHERE site_id = " & SiteID & " AND co_id = '" & Replace(CoID, "'", "''") & "'"
            End If

            ' Rows are loaded into a table named after pTable, which the next line fetches by that
            ' name.
            p3dData.FillDataset(strSQL, pDSet, pTable)
            ' OriginalRows presents each row as loaded, so rows added to the table afterwards do
            ' not appear in the view.
            pView = New DataView(pDSet.Tables(pTable), "", pDispMember, DataViewRowState.OriginalRows)

            With pObjCmb
                If pDSet.Tables(pTable).Rows.Count >= 1 Then
                    .DataSource = pView
                    .DisplayMember = pView.Table.Columns(1).ColumnName
                    .ValueMember = pView.Table.Columns(0).ColumnName
                End If
            End With
            p3dData = Nothing
        Catch ex As Exception
            ErrorMessage(ex, "fillCombo2", "")
        End Try
    End Sub
#End Region

#Region "DataBinding"
    ''' <summary>
    ''' Adds a data binding whose bound property and converters depend on strDataType, which is
    ''' matched case-insensitively.
    ''' </summary>
    Public Sub SetFieldBindings(ByVal thisControl As System.Windows.Forms.Control, _
                ByVal thisDataSource As Object, _
                ByVal strFieldName As String, _
                ByVal strTag As String, _
                ByVal strDataType As String)

        Select Case LCase(strDataType)
            Case "boolean", "bit" 'Boolean
                thisControl.DataBindings.Add(New Binding("Checked", thisDataSource, strFieldName))
            Case "date", "datetime" 'Date
                thisControl.DataBindings.Add(New Binding("Text", thisDataSource, strFieldName))
            Case "value"
                thisControl.DataBindings.Add(New Binding("value", thisDataSource, strFieldName))
            Case "money", "currency"
                Dim bndMoney As New Binding("Text", thisDataSource, strFieldName)
                ' Format shows the field as currency text, and Parse turns the edited text back
                ' into a Double.
                AddHandler bndMoney.Format, AddressOf MoneyToString
                AddHandler bndMoney.Parse, AddressOf StringToMoney
                thisControl.DataBindings.Add(bndMoney)
            Case "string", "text" 'String
                thisControl.DataBindings.Add(New Binding("Text", thisDataSource, strFieldName))
            Case "long" 'Long
                Dim bndLong As New Binding("Text", thisDataSource, strFieldName)
                ' Numeric text is converted to the field's type and anything else keeps the bound
                ' value, as described at KeepNumberUnlessNumeric.
                AddHandler bndLong.Parse, AddressOf KeepNumberUnlessNumeric
                thisControl.DataBindings.Add(bndLong)
            Case "decimal"
                Dim bndDecimal As New Binding("Text", thisDataSource, strFieldName)
                ' The value is displayed with two decimals and digit grouping, so 1234.5 shows as
                ' 1,234.50 under a US culture, and it is parsed back with CDbl.
                AddHandler bndDecimal.Format, AddressOf StringToDouble
                AddHandler bndDecimal.Parse, AddressOf StringToMoney
                thisControl.DataBindings.Add(bndDecimal)
            Case "combo"
                ' Binding SelectedValue means the combo's ValueMember, column 0 from fillCombo, is
                ' what reaches the field.
                Dim bndCombo As New Binding("SelectedValue", thisDataSource, strFieldName)
                AddHandler bndCombo.Parse, AddressOf KeepNumberUnlessNumeric
                thisControl.DataBindings.Add(bndCombo)
            ' combo2 and any unrecognised type add no binding.
            Case "combo2"
        End Select

    End Sub

#End Region

#Region "DataBinding Handlers"
    ''' <summary>
    ''' Anything not equal to True becomes 0.
    ''' </summary>
    Public Sub BooleanToSmallInt(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        Select Case e.Value
            Case True
                e.Value = 1
            Case Else
                e.Value = 0
        End Select
    End Sub

    ''' <summary>
    ''' Converts a value to its short date text in the current culture. A blank value stays as it
    ''' is, and an unparseable one shows a message and is left unchanged.
    ''' </summary>
    Public Sub DateToString(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        Try
            If Len(e.Value) > 0 Then
                e.Value = CDate(e.Value).ToShortDateString
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Data entry error: " & ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub FirstRecord(ByVal thisDataset As System.Data.DataTable, ByVal thisForm As System.Windows.Forms.Form)
        ' Position moves through the form's currency manager for this table, which every control
        ' bound to the same table follows.
        thisForm.BindingContext(thisDataset).Position = 0
    End Sub

    Public Sub LastRecord(ByVal thisDataset As System.Data.DataTable, ByVal thisForm As System.Windows.Forms.Form)
        ' Count minus one is the last row index, so an empty table gives -1.
        thisForm.BindingContext(thisDataset).Position = thisDataset.Rows.Count - 1
    End Sub

    ' A value that is no number (a combo's item text, or no selection) leaves the bound number
    ' as it is instead of failing the save; the form sets such fields itself. A numeric text,
    ' currency text included, reaches the field as a number of the field's type.
    Public Sub KeepNumberUnlessNumeric(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        ' sender is the Binding, so BindingMemberInfo.BindingField names the member that is read
        ' back from the data source.
        If Not IsNumeric(e.Value) Then e.Value = CallByName(sender.DataSource, sender.BindingMemberInfo.BindingField, CallType.Get) Else e.Value = CTypeDynamic(e.Value, e.DesiredType)
    End Sub

    Public Sub MoneyToString(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        ' Formats with the current culture's currency pattern, so 1234.5 shows as $1,234.50 under
        ' a US culture.
        e.Value = CDec(e.Value).ToString("c")
    End Sub

    Public Sub NextRecord(ByVal thisDataset As System.Data.DataTable, ByVal thisForm As System.Windows.Forms.Form)
        With thisForm.BindingContext(thisDataset)
            .Position = .Position + 1
        End With
    End Sub

    Public Sub NullToString(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        ' Pairs with StringToNull: an empty or DBNull value is displayed as [N/A], which
        ' StringToNull turns back into DBNull.
        If IsDBNull(e.Value) Or e.Value.ToString.Trim.Length = 0 Then
            e.Value = "[N/A]"
        End If
    End Sub

    Public Sub PreviousRecord(ByVal thisDataset As System.Data.DataTable, ByVal thisForm As System.Windows.Forms.Form)
        With thisForm.BindingContext(thisDataset)
            .Position = .Position - 1
        End With
    End Sub

    Public Function ShowCurrentRecordNumber(ByVal thisDataset As System.Data.DataTable, ByVal thisForm As System.Windows.Forms.Form) As Long
        Return CLng("Record " & CInt(thisForm.BindingContext(thisDataset).Position + 1) & " of " & thisDataset.Rows.Count)
    End Function

    Public Sub SmallIntToBoolean(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        Select Case e.Value
            ' Only a value equal to 1 becomes True; 0, 2 or anything else becomes False.
            Case 1
                e.Value = True
            Case Else
                e.Value = False
        End Select
    End Sub

    Public Sub StringToDate(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        Try
            ' On failure, the value is left as typed and a message is shown.
            e.Value = CDate(e.Value)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Data entry error: " & ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub StringToMoney(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        Try
            ' For example, "12.5" becomes the Double 12.5, while a failed conversion leaves the
            ' text as it is and shows a message.
            e.Value = CDbl(e.Value)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Data entry error: " & ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub StringToLong(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        Try
            ' CLng rounds fractional text to the nearest even number, so "2.5" becomes 2.
            e.Value = CLng(e.Value)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Data entry error: " & ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub StringToDouble(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        Try
            e.Value = CDbl(e.Value)
            ' The last argument turns on digit grouping, and the result is text, not a number.
            e.Value = FormatNumber(e.Value, 2, TriState.UseDefault, TriState.UseDefault, TriState.True)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Data entry error: " & ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub StringToNull(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        ' Both the [N/A] placeholder and blank text are stored as DBNull.
        If e.Value.ToString = "[N/A]" Or e.Value.ToString.Trim.Length = 0 Then
            Try
                e.Value = DBNull.Value
            Catch ex As Exception
                System.Windows.Forms.MessageBox.Show("Data entry error: " & ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

#End Region
End Module
