' Fills WinForms ListViews from SQL results and reports errors to the user. GetParamDataTable runs
' a parameterized query into a DataTable, which LoadListView can take in place of query text.
' LoadListView reads a whole DataTable, while LoadRRListView streams a data reader, colours rows
' by their Overdue and Balance values and filters which rows are added. UIErrorMessage and
' ErrorMessage show frmMessage modally and then send the exception, the user's comment and machine
' details to clsLogError on a background thread.
Option Explicit On

Imports System.Threading

Partial Module P3_UI_Module

    ''' <summary>
    ''' Populate a ListView
    ''' </summary>
    ''' <param name="ImageNumber">Default 0 (zero)</param>
    ''' <param name="WidthDiviser">0(zero)=4</param>
    ''' <param name="AllChecked">Default False</param>
    ''' <summary>
    ''' Runs sSQL with pValues bound, in order, to its parameters @p0, @p1, ...
    ''' </summary>
    Public Function GetParamDataTable(ByVal sSQL As String, ByVal ParamArray pValues() As Object) As DataTable
        ' The adapter comes from classDataLib built on the shared ConnectionString, and its
        ' SelectCommand receives the parameters before Fill runs.
        Dim da As SqlClient.SqlDataAdapter = New P3DataLib.classDataLib(ConnectionString).GetSQLAdapter(sSQL)
        Dim dt As New DataTable
        ' Each value is bound by position, so pValues(0) becomes @p0 and pValues(1) becomes @p1.
        ' With no values, UBound returns -1 and nothing is bound.
        For i As Integer = 0 To UBound(pValues)
            da.SelectCommand.Parameters.AddWithValue("@p" & i, pValues(i))
        Next
        da.Fill(dt)
        Return dt
    End Function

    ' SQL is the query text, or a DataTable already read (GetParamDataTable).
    Public Sub LoadListView(ByVal ctlListView As ListView, ByVal SQL As Object, ByVal Images As ImageList, _
                            Optional ByVal ImageNumber As Long = 0, _
                            Optional ByVal WidthDiviser As Decimal = 0, Optional ByRef BuildHeaders As Boolean = True, _
                            Optional ByVal strKeyName As String = "", Optional ByVal strKeyColCaption As String = "", Optional ByVal sEntity As String = "", Optional ByVal AllChecked As Boolean = False)

        'New version 072694
        Dim lv As System.Windows.Forms.ListViewItem
        Dim objDataLib As New P3DataLib.classDataLib(ConnectionString)
        Dim dt As System.Data.DataTable
        Dim iWidth As Integer
        Dim c As Integer
        Dim r As Integer
        Dim dataRow As DataRow
        Dim HasKey As Boolean
        Dim subItemCurrent As System.Windows.Forms.ListViewItem.ListViewSubItem

        Try
            'Determine column count
            If System.Convert.ToBoolean(WidthDiviser) Then
                iWidth = 4
            Else
                iWidth = Convert.ToInt32(WidthDiviser)
            End If

            ' A DataTable passed in is used as it is. Anything else is treated as query text and
            ' run through classDataLib.
            dt = If(TypeOf SQL Is DataTable, SQL, objDataLib.GetDataTable(SQL))
            With ctlListView
                .MultiSelect = True
                .GridLines = True
                .FullRowSelect = True
                ' Items are cleared on every call, but existing columns are kept, so reloading the
                ' same control replaces its rows only.
                .Items.Clear()
                .View = System.Windows.Forms.View.Details

                If ImageNumber < 0 Then
                    ImageNumber = 0
                End If

                'Add the columns
                If BuildHeaders Then
                    ' Headers are added only when the control has no columns yet, each a quarter
                    ' of the control's width. Setting the ByRef flag to False tells the caller
                    ' that headers now exist.
                    If .Columns.Count < 1 Then
                        For c = 0 To dt.Columns.Count - 1
                            .Columns.Add(dt.Columns(c).ColumnName, CInt(.Width / 4), HorizontalAlignment.Left)
                        Next
                    End If
                    BuildHeaders = False
                End If

                If Trim(strKeyColCaption) <> "" Then
                    ' Column 0 must exist here; if the control and the result both have no
                    ' columns, this throws and the error is wrapped below.
                    .Columns(0).Text = strKeyColCaption
                End If

                'Add the data if we want to
                If Not Images Is Nothing Then
                    .SmallImageList = Images
                    .LargeImageList = Images

                    If ImageNumber < 0 Then
                        ImageNumber = 0
                    End If

                Else
                    ' Without a caller-supplied list, the shared P3ImageList is used so that
                    ' ImageIndex values still resolve.
                    .SmallImageList = P3ImageList
                    .LargeImageList = P3ImageList
                End If

                r = 0
                For Each dataRow In dt.Rows
                    lv = New System.Windows.Forms.ListViewItem
                    If AllChecked Then
                        lv.Checked = True
                    End If

                    ' ImageNumber was clamped to zero or more above, so every item starts with
                    ' this image before any entity-specific icon replaces it.
                    If ImageNumber >= 0 Then
                        lv.ImageIndex = CInt(ImageNumber)
                    End If

                    'Add the icon
                    Try
                        Select Case sEntity
                            Case "trans"
                                Select Case dataRow.Item("effect")
                                    Case "C"    'CASH ICON
                                        lv.ImageIndex = P3Icons.iconPayment
                                    Case "D"    'DEPOSIT IN TRANSIT
                                        lv.ImageIndex = 23
                                    Case "N"
                                        lv.ImageIndex = P3Icons.iconDeposit
                                End Select
                        End Select
                    Catch ex As Exception
                        'Exception accruing from iconless entities
                    End Try

                    ' Column 0 becomes the item text, so the loop below skips it when building
                    ' sub-items.
                    lv.Text = dataRow.Item(0).ToString

                    If Len(strKeyName) > 0 Then
                        ' The key column's value is kept in Tag as a string for callers to read
                        ' back. A strKeyName not in the result throws and aborts the whole load.
                        lv.Tag = dataRow.Item(strKeyName).ToString
                    End If

                    ' HasKey is False only on the first pass, which skips column 0. Every later
                    ' column adds one sub-item, so sub-items line up with headers 1 onward.
                    HasKey = False
                    For c = 0 To dt.Columns.Count - 1
                        If HasKey Then
                            subItemCurrent = New System.Windows.Forms.ListViewItem.ListViewSubItem
                            If dt.Columns(c).DataType.Name = "Money" Or dt.Columns(c).DataType.Name = "Currency" Or dt.Columns(c).DataType.Name = "Decimal" Then
                                Dim cTemp As Decimal
                                Dim cZero As Decimal
                                ' A DBNull decimal is shown as zero instead of failing the
                                ' conversion.
                                cZero = CDec(IIf(IsDBNull(dataRow.Item(c)), 0, dataRow.Item(c)))
                                ' The value is formatted with the culture's currency format and
                                ' parsed back, so it keeps only the decimals that format shows.
                                ' For example, 12.346 becomes 12.35 in a two-digit currency
                                ' culture.
                                cTemp = CDec(cZero.ToString("c"))   'Convert to a trimed up string and convert back to capture decimal places beyond 2
                                ' For owners the decimal is a percentage held as a whole number.
                                ' For example, 25 is divided to 0.25 and shown as "25.00%". Zero
                                ' and negative values are shown as 0%.
                                If sEntity = "owner" Then
                                    If cTemp > 0 Then
                                        cTemp = cTemp / 100
                                    Else
                                        cTemp = 0
                                    End If

                                    subItemCurrent.Text = Format(cTemp, "percent")
                                Else
                                    subItemCurrent.Text = Format(cTemp, "currency")
                                End If
                            Else
                                subItemCurrent.Text = dataRow.Item(c).ToString
                            End If

                            lv.SubItems.Add(subItemCurrent)
                        Else
                            HasKey = True
                        End If
                    Next

                    ctlListView.Items.Add(lv)
                Next
            End With

            Try
                If ctlListView.Items.Count > 0 Then
                    ' Selecting the first row is best effort, and a failure here does not abort
                    ' the load.
                    ctlListView.Items(0).Selected = True
                End If
            Catch ex As Exception
                'Do nothing
            End Try

        Catch ex As Exception
            ' The failure is rethrown with the method name prefixed, and the original is kept as
            ' the inner exception.
            Throw New Exception("basP3::LoadListView--> " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Load up Rent Roll
    ''' </summary>
    ''' <param name="ctlListView">Name of the List View to load</param>
    ''' <param name="SQL">SQL to run to load list View</param>
    ''' <param name="Images">The images collection to use</param>
    ''' <param name="ImageNumber">The image to use</param>
    ''' <param name="WidthDiviser">Used for column width</param>
    ''' <param name="BuildHeaders">Determines if header columns should be built on first pass</param>
    ''' <param name="strKeyName">The column name to use as a key, that will be found in the result set</param>
    ''' <param name="strKeyColCaption">The name to use as column header for Text column</param>
    ''' <param name="boolDelinq">Delinquent records only</param>
    Public Sub LoadRRListView(ByVal ctlListView As ListView, ByVal SQL As String, ByVal Images As ImageList, _
                            Optional ByVal ImageNumber As Long = 0, _
                            Optional ByVal WidthDiviser As Decimal = 0, Optional ByRef BuildHeaders As Boolean = True, _
                            Optional ByVal strKeyName As String = "", Optional ByVal strKeyColCaption As String = "", Optional ByVal boolDelinq As Boolean = False, _
                            Optional ByVal sManagerID As String = "", Optional ByVal sPropertyCode As String = "")
        'New version uses the data reader and supports ImageLists
        Dim lv As System.Windows.Forms.ListViewItem
        Dim objDataLib As New P3DataLib.classDataLib(ConnectionString)
        Dim dr As System.Data.SqlClient.SqlDataReader
        Dim cmd As System.Data.SqlClient.SqlCommand
        Dim iWidth As Integer
        Dim c As Integer
        Dim r As Integer
        Dim cTemp As Decimal
        Dim cBalance As Decimal
        Dim cOver As Decimal
        Dim HasKey As Boolean
        Dim subItemCurrent As System.Windows.Forms.ListViewItem.ListViewSubItem

        Try
            'Determine column count
            If System.Convert.ToBoolean(WidthDiviser) Then
                iWidth = 4
            Else
                iWidth = Convert.ToInt32(WidthDiviser)
            End If

            cmd = objDataLib.GetSQLCommand(SQL)
            ' CloseConnection ties the connection to the reader, so closing the reader in Finally
            ' also releases the connection.
            dr = cmd.ExecuteReader(CommandBehavior.CloseConnection)
            With ctlListView
                .MultiSelect = True
                .Items.Clear()
                .View = System.Windows.Forms.View.Details

                If ImageNumber < 0 Then
                    ImageNumber = 0
                End If

                'Add the columns
                If BuildHeaders Then
                    ' Unlike LoadListView, headers are added whenever the flag is True, even if
                    ' the control already has columns. Passing True on a reload would duplicate
                    ' them.
                    For c = 0 To dr.FieldCount - 1
                        .Columns.Add(dr.GetName(c), CInt(.Width / 4), HorizontalAlignment.Left)
                    Next
                    BuildHeaders = False
                End If

                If Trim(strKeyColCaption) <> "" Then
                    .Columns(0).Text = strKeyColCaption
                End If

                'Add the data if we want to
                If Not Images Is Nothing Then
                    .SmallImageList = Images
                    .LargeImageList = Images

                    If ImageNumber < 0 Then
                        ImageNumber = 0
                    End If

                End If

                r = 0
                ' The result must contain Overdue and Balance columns, because every row reads
                ' them by name. The manager or property filters also need p_manager_id or
                ' property_code.
                While dr.Read
                    lv = New System.Windows.Forms.ListViewItem
                    lv.Text = dr(0).ToString

                    If Len(strKeyName) > 0 Then
                        lv.Tag = dr(dr.GetOrdinal(strKeyName)).ToString
                    End If

                    If ImageNumber >= 0 Then
                        lv.ImageIndex = CInt(ImageNumber)
                    End If

                    'Check balance and overdue balance to set fore color
                    HasKey = False
                    ' DBNull in either amount counts as zero when choosing the row colour.
                    If ((IsDBNull(dr("Overdue")))) Then
                        cOver = 0
                    Else
                        cOver = CDec(dr("Overdue"))
                    End If
                    If ((IsDBNull(dr("Balance")))) Then
                        cBalance = 0
                    Else
                        cBalance = CDec(dr("Balance"))
                    End If
                    ' Any overdue amount marks the row red and replaces ImageNumber with the
                    ' delinquent icon. Otherwise a credit balance (below zero) marks it blue, and
                    ' other rows keep default colouring.
                    If cOver > 0 Then
                        lv.ForeColor = System.Drawing.Color.Red
                        lv.ImageIndex = P3Icons.iconDelinquent
                    ElseIf cBalance < 0 Then
                        lv.ForeColor = System.Drawing.Color.Blue
                    End If
                    For c = 0 To dr.FieldCount - 1
                        If HasKey Then
                            subItemCurrent = New System.Windows.Forms.ListViewItem.ListViewSubItem
                            ' Decimal columns are shown as currency, with DBNull shown as zero.
                            ' All other columns use the value's ToString.
                            If dr.GetFieldType(c).Name = "Money" Or dr.GetFieldType(c).Name = "Currency" Or dr.GetFieldType(c).Name = "Decimal" Then
                                If ((IsDBNull(dr(c)))) Then
                                    cTemp = 0
                                Else
                                    cTemp = CDec(dr(c))
                                End If
                                subItemCurrent.Text = Format(cTemp, "currency")
                            Else
                                subItemCurrent.Text = dr(c).ToString
                            End If

                            lv.SubItems.Add(subItemCurrent)
                        Else
                            HasKey = True
                        End If
                    Next

                    ' Each item is fully built before this filter decides whether to add it. In
                    ' delinquent mode only rows with Overdue above zero are kept and the other
                    ' filters are ignored.
                    If boolDelinq Then  'only want properties with delinquent balances
                        If boolDelinq And cOver > 0 Then
                            ctlListView.Items.Add(lv)
                        End If
                    Else
                        ' A manager ID longer than four characters takes precedence over the
                        ' property code. Rows are kept only when p_manager_id equals it, and with
                        ' neither filter every row is added.
                        If Len(sManagerID) > 4 Then
                            If (Len(sManagerID) > 4) And (dr("p_manager_id") = sManagerID) Then
                                ctlListView.Items.Add(lv)
                            End If
                        ElseIf Len(sPropertyCode) > 0 Then  'This came from the QDX form
                            If (Len(sPropertyCode) > 0) And (dr("property_code") = sPropertyCode) Then
                                ctlListView.Items.Add(lv)
                            End If
                        Else
                            ctlListView.Items.Add(lv)
                        End If
                    End If

                End While

            End With

        Catch ex As Exception
            Throw New Exception("basP3::LoadRRListView--> " & ex.Message, ex)
        Finally
            ' dr stays Nothing if the command could not be built or executed, so the check avoids
            ' a second exception inside Finally.
            If Not dr Is Nothing Then
                dr.Close()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Duplicate-key and concurrency messages are recognised by case-insensitive text matching on
    ''' ex.Message and get a simple message box without logging. Every other exception goes through
    ''' frmMessage and the background log.
    ''' </summary>
    Public Sub UIErrorMessage(ByVal myForm As System.Windows.Forms.Form, ByVal ex As System.Exception, ByVal strSource As String, Optional ByVal sData As String = "")

        If (InStr(ex.Message, "cannot insert duplicate key", CompareMethod.Text) > 0) Or _
            (InStr(ex.Message, "Violation of UNIQUE KEY constraint", CompareMethod.Text) > 0) Then
            MsgBox("This record already exists in the database! Please use a different record identifier for uniqueness.", MsgBoxStyle.Exclamation, System.Windows.Forms.Application.ProductName)
        ElseIf InStr(ex.Message, "This record has been changed by", CompareMethod.Text) > 0 Then
            'If the system clock is rolled back, the time stamp is generated and inserted.
            'This means that the next change will throw this exception.
            'the general error messagebox will not work because of the exception.
            MsgBox("The system indicates that the record has already been changed. This cannot be caused by a system clock that is rolled back! " & _
                   "Please contact Technical Support for help on fixing the problem." & vbCrLf & vbCrLf & _
                ex.Message, MsgBoxStyle.Exclamation, System.Windows.Forms.Application.ProductName)
        Else
            ' The dialog is modal, so its comment box holds the user's final text once ShowDialog
            ' returns. The comment is read below before the form is disposed.
            Dim fm As frmMessage
            fm = New frmMessage(ex, strSource, sData)
            fm.ShowDialog()
            Application.DoEvents()

            ' Any failure while gathering log details, such as SiteID not converting to an
            ' integer, is caught and discarded so that error reporting cannot raise its own error.
            Try
                Dim log As New clsLogError
                log.ClientEx = ex
                log.strSource = strSource
                log.UserComments = fm.txtComment.Text
                log.sData = sData
                log.ProductVersion = System.Windows.Forms.Application.ProductVersion
                log.MachineName = System.Environment.MachineName
                log.CoID = CoID
                log.SiteID = CInt(SiteID)
                log.OSVersion = System.Environment.OSVersion.ToString
                log.DomainName = System.Environment.UserDomainName
                log.UserInteractive = CStr(System.Environment.UserInteractive)
                log.UserName = System.Environment.UserName
                log.SysVersion = System.Environment.Version.ToString

                Dim t As Thread
                ' Logging runs on its own thread so the UI can continue without waiting for the
                ' log to be written.
                t = New Thread(AddressOf log.AnsycLog)

                t.Start()
            Catch exX As Exception
                Dim exThis As Exception = exX
            End Try
            ' Dispose comes after the comment has been copied into the log object, which is why it
            ' is the last step.
            fm.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Works like UIErrorMessage's general branch, without the duplicate-key and concurrency
    ''' checks: every exception is shown in frmMessage and logged.
    ''' </summary>
    Public Sub ErrorMessage(ByVal ex As System.Exception, ByVal strSource As String, Optional ByVal sData As String = "")

        Dim fm As frmMessage
        fm = New frmMessage(ex, strSource, sData)
        ' ShowDialog blocks until the user closes the form, so the comment read below is complete.
        fm.ShowDialog()
        Application.DoEvents()

        Try
            Dim log As New clsLogError
            log.ClientEx = ex
            log.strSource = strSource
            log.UserComments = fm.txtComment.Text
            log.CoID = CoID
            log.SiteID = CInt(SiteID)
            log.sData = sData
            log.ProductVersion = System.Windows.Forms.Application.ProductVersion
            log.MachineName = System.Environment.MachineName
            log.OSVersion = System.Environment.OSVersion.ToString
            log.DomainName = System.Environment.UserDomainName
            log.UserInteractive = CStr(System.Environment.UserInteractive)
            log.UserName = System.Environment.UserName
            log.SysVersion = System.Environment.Version.ToString

            Dim t As Thread
            t = New Thread(AddressOf log.AnsycLog)
            ' The thread is started and never joined, so this method returns while the log may
            ' still be writing.
            t.Start()
        Catch exX As Exception
            Dim exThis As Exception = exX
        End Try
        ' The form is disposed only after its comment text has been copied into the log object.
        fm.Dispose()

    End Sub

End Module
