' Shows the current company's and site's maintenance jobs in a sortable list view, filtered by a
' creation-date range, a status, and optionally one technician, vendor or job type. The refresh
' handler turns the checked filter box and the cboBy selection into an extra where fragment and
' hands it to LoadMainListView. LoadMainListView appends that fragment to a fixed base query, then
' adds the date and status clauses. The shared iLoading flag makes both methods return at once
' while combos are being filled or the form is being set up, so those steps issue no queries.
' Detail, new, delete and print pass the selected rows to shared helpers, using job_id as the key.
Imports P3Logic
Public Class jobList
    Inherits clsP3DetailForm


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The sorter is created after InitializeComponent because lvwjob exists only from that
        ' point. Attaching it here lets every later Sort call and column click use the same sorter
        ' state.
        lvwColumnSorter = New ListViewColumnSorter
        lvwjob.ListViewItemSorter = lvwColumnSorter
    End Sub

#End Region

    ''' <summary>
    ''' This is the key column name passed to LoadListView and to the delete and detail helpers, so
    ''' it has to match a column the query selects.
    ''' </summary>
    Public strKeyName As String = "job_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "job"
    Private lvwColumnSorter As ListViewColumnSorter

    ''' <summary>
    ''' While this is True, LoadMainListView and the refresh handler return without querying. Combo
    ''' fills and checkbox changes can raise selection events, and this stops those events from
    ''' starting reloads part way through.
    ''' </summary>
    Private iLoading As Boolean = False

    Public Property KeyName() As String
        Get
            KeyName = strKeyName
        End Get
        Set(ByVal Value As String)
            ' An empty value is ignored, so the key name can't be cleared through this property.
            If Len(Value) > 0 Then
                strKeyName = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Setup runs with iLoading set, so the LoadMainListView call below returns at once and the
    ''' first real query comes from the refresh click at the end. Setting chkAll also runs
    ''' chkAll_CheckedChanged when the value changes, and its Finally clears iLoading early.
    ''' </summary>
    Private Sub jobList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor
            Standard_Form_Load_Formatting(Me, "")
            iLoading = True

            ' The company id is fetched only when it isn't already set; every query here depends
            ' on it.
            If Len(CoID) < 1 Then
                Load_Co_ID()
            End If
            ' The range runs from three months back to the same time tomorrow. Because the upper
            ' bound keeps the time of day, a job created today at 23:00 still passes the <= test
            ' when the form opens at 10:00.
            dtStart.Value = Now.AddMonths(-3)
            txtTo.Value = Now.AddDays(1)
            BuildHeaders()
            LoadMainListView("")
            PopulateCombo(cboStatus, "job_status_code", "description", "job_status", "", comboBlankEntries.sNoneString, "", "")
            ' "All" is the starting filter, and cboBy has nothing to pick until another filter box
            ' is checked.
            cboBy.Enabled = False
            SetButtonIcon(cmdNew, P3Icons.iconAmenity)
            SetButtonIcon(cmdRefresh, P3Icons.iconRefresh)
            SetButtonIcon(cmdPrint, P3Icons.iconPrint)
            TabPage1.ImageList = P3ImageList
            TabPage1.ImageIndex = P3Icons.iconWorkOrder
            chkAll.Checked = True

            iLoading = False

            ' The refresh button is wired to cboBy_SelectedIndexChanged, so this click builds the
            ' filter fragment and loads the list.
            cmdRefresh.PerformClick()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "jobList_Load", "")
        Finally
            iLoading = False
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Adds seven headers, one for each column that LoadMainListView selects, in the same order.
    ''' </summary>
    Public Sub BuildHeaders()
        With lvwjob

            .Columns.Clear()
            .Columns.Add("job_id", 81, HorizontalAlignment.Left)
            .Columns.Add("Date", 83, HorizontalAlignment.Left)
            .Columns.Add("Job Type", 186, HorizontalAlignment.Left)
            .Columns.Add("Status", 73, HorizontalAlignment.Left)
            .Columns.Add("Vendor", 130, HorizontalAlignment.Left)
            .Columns.Add("Technician", 186, HorizontalAlignment.Left)
            .Columns.Add("Comment", 186, HorizontalAlignment.Left)

        End With
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Close()
    End Sub
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Cursor.Current = Cursors.Default
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The By-combo is rebuilt only when the helper reports that rows were deleted.
                If ListView_DeleteEntity(lvwjob, Me, strKeyName, strEntity) Then

                    chkAll_CheckedChanged(Nothing, New System.EventArgs)

                End If
            End If
            ' The list is reloaded whether or not the user confirmed the delete.
            cmdRefresh.PerformClick()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "jobList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "jobList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' sWhere is appended straight after the fixed conditions, so a non-empty fragment must begin
    ''' with " and ". An empty string leaves the list filtered by date and status only.
    ''' </summary>
    Public Sub LoadMainListView(ByVal sWhere As String)
        Try
            If iLoading = True Then
                Exit Sub
            End If

            Cursor.Current = Cursors.WaitCursor
            Dim ssql As String
            Dim ssql2 As String
            Dim sFrom, sTo As String

            ' Style 101 turns the creation date into mm/dd/yyyy text, for example 03/07/2024, so
            ' the Date column sorts as text, not as a date.
            ssql = "select job.job_id, convert(varchar(12),job.creationdate,101) as [Date], job_type.description as [Job Type], "
            ssql = ssql & " job_status.description AS [Status],"
            ssql = ssql & " vendor.company_name as [Vendor], technician.first_name + ' ' + technician.last_name as [Technician],"
            ' The comment is cut to 100 characters, and "..." is added even when the text is
            ' shorter than that.
            ssql = ssql & " Left(job.description,100) + '...'  as Comment"
            ssql = ssql & " from job, vendor, technician, job_type, job_status "
            ssql = ssql & " where"
            ' The *= operator is the older SQL Server outer-join form, with job as the side whose
            ' rows are kept.
            ssql = ssql & " job.vendor_id *= vendor.vendor_id"

            'This join should be inner not outer otherwise this will bring duplicate rows.....................
            ssql = ssql & " and job.job_type_id = job_type.job_type_id"
            ' Job types with non_maint set to 1 are left out of this list.
            ssql = ssql & " and job_type.non_maint <> 1"

            ssql = ssql & " and job.technician_id *= technician.technician_id"
            ssql = ssql & " and job.job_status_id = job_status.job_status_id"

            ' Each joined table is limited to the current company, and all of them except vendor
            ' are also limited to the current site.
            ssql = ssql & " and job.site_id = " & SiteID
            ssql = ssql & " and job.co_id =  '" & CoID & "'"

            ssql = ssql & " and vendor.co_id =  '" & CoID & "'"

            ssql = ssql & " and technician.site_id = " & SiteID
            ssql = ssql & " and technician.co_id =  '" & CoID & "'"

            ssql = ssql & " and job_type.site_id = " & SiteID
            ssql = ssql & " and job_type.co_id =  '" & CoID & "'"

            ssql = ssql & " and job_status.site_id = " & SiteID
            ssql = ssql & " and job_status.co_id =  '" & CoID & "'"

            ssql = ssql & sWhere

            Try 'check for date
                ' The DateTime is formatted in a culture-independent form. The
                ' result is embedded as a literal that the database must parse. A failure here
                ' shows the message and leaves the list as it was.
                sFrom = dtStart.Value.ToString("yyyy-MM-ddTHH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)
                sTo = txtTo.Value.ToString("yyyy-MM-ddTHH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)

                ' Both bounds are inclusive and are compared against the full creationdate value,
                ' time included.
                ssql = ssql & " and job.creationdate >= '" & sFrom & "'"
                ssql = ssql & " and job.creationdate <= '" & sTo & "'"

            Catch ex As Exception
                MsgBox("Invalid Dates, please specify the correct dates!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End Try

            ' Index 0 is treated as "no status chosen". Any other entry filters on its key.
            If cboStatus.SelectedIndex > 0 Then
                ssql = ssql & " and job.job_status_code = " & GetComboKey(cboStatus.SelectedItem)
            Else
                ' With no status chosen, jobs with status codes 200 and 400 are hidden.
                ssql = ssql & " and job.job_status_code NOT IN(" & 200 & "," & 400 & ")"
            End If

            ' Rows arrive newest first; a later column click re-sorts them on the client through
            ' lvwColumnSorter.
            ssql = ssql & " order by job.creationdate desc"

            LoadListView(lvwjob, ssql, P3ImageList, P3Icons.iconWorkOrder, 0, False, strKeyName, "", "", False)

            ' The count shown is the number of rows loaded into the list view after filtering.
            lblTotal.Text = lvwjob.Items.Count & " record(s)"

        Catch ex As Exception
            UIErrorMessage(Me, ex, "jobList_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            View_Entity_Details(lvwjob, Me, strKeyName, strEntity, MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "jobList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Double-clicking a row opens the same detail screen as the Detail button.
    ''' </summary>
    Private Sub lvwjob_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwjob.DoubleClick
        cmdDetail_Click(Me, Nothing)
    End Sub
    Private Sub lvwjob_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwjob.ItemCheck
        SelectLvwRow(lvwjob, e)
    End Sub
    Private Sub jobList_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub
    Private Sub lvwjob_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwjob.ColumnClick
        Try
            ' Determine whether the column is the same as the last column clicked.
            If e.Column = lvwColumnSorter.SortColumn Then
                ' Reverse the current sort direction for this column.
                If lvwColumnSorter.Order = SortOrder.Ascending Then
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
            lvwjob.Sort()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "jobList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' This handler is shared by all four filter boxes. The first checked box, tested in the order
    ''' All, Technician, Vendor, Type, decides what cboBy lists. It only refills cboBy; the list
    ''' reloads when a cboBy entry is picked or Refresh is clicked.
    ''' </summary>
    Private Sub chkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged, chkTechnician.CheckedChanged, chkVendor.CheckedChanged, chkType.CheckedChanged
        Try
            ' Clearing and refilling cboBy raises its SelectedIndexChanged, and this guard turns
            ' those events into no-ops.
            iLoading = True
            cboBy.Items.Clear()
            cboBy.Enabled = True

            If chkAll.Checked = True Then
                cboBy.Items.Clear()
                cboBy.Enabled = False
            ElseIf chkTechnician.Checked = True Then
                Dim sSql As String
                ' The stored procedure receives the company id as a quoted string and the site id
                ' as a bare number.
                sSql = "exec p3_ui_get_technician_all '" & CoID & "'," & SiteID
                PopulateCombo(cboBy, "technician_id", "t_name", "technician", sSql, comboBlankEntries.sNoneString, "", "")

            ElseIf chkVendor.Checked = True Then
                Dim sSql As String
                sSql = "exec p3_ui_get_vendor_all '" & CoID & "'," & SiteID
                PopulateCombo(cboBy, "vendor_id", "t_name", "vendor", sSql, comboBlankEntries.sNoneString, "", "")

            ElseIf chkType.Checked = True Then
                PopulateCombo(cboBy, "job_type_id", "description", "job_type", "", comboBlankEntries.sNoneString, "", "")

            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "chkAll_CheckedChanged", "")
        Finally
            ' The flag is cleared even if a caller had set it before this handler ran.
            iLoading = False
        End Try
    End Sub
    ''' <summary>
    ''' The cboBy, Refresh and status events all come here. The checkbox precedence matches
    ''' chkAll_CheckedChanged, so the key from cboBy is read against the same table the combo was
    ''' filled from.
    ''' </summary>
    Private Sub cboBy_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBy.SelectedIndexChanged, cmdRefresh.Click, cboStatus.SelectedIndexChanged
        Dim sWhere As String
        Try
            If iLoading = True Then
                Exit Sub
            End If

            If chkAll.Checked = True Then
                sWhere = ""
            ElseIf chkTechnician.Checked = True Then
                ' The combo key is quoted, so the database compares the id against a string
                ' literal.
                sWhere = " and job.technician_id = '" & GetComboKey(cboBy.SelectedItem) & "'"
            ElseIf chkVendor.Checked = True Then
                sWhere = " and job.vendor_id = '" & GetComboKey(cboBy.SelectedItem) & "'"
            ElseIf chkType.Checked = True Then
                sWhere = " and job.job_type_id = '" & GetComboKey(cboBy.SelectedItem) & "'"

            End If

            ' If no filter box is checked, sWhere is still Nothing, and VB string concatenation
            ' treats that as empty.
            LoadMainListView(sWhere)


        Catch ex As Exception
            UIErrorMessage(Me, ex, "cboBy_SelectedIndexChanged", "")
        End Try
    End Sub
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            ' Only the first selected row is printed, even when several rows are selected.
            If lvwjob.SelectedItems.Count > 0 Then
                Dim oWorkOrder As New clsjob
                ' The row's Tag is taken as the job id, and the full record is loaded with it
                ' before the ticket is printed.
                oWorkOrder.job_id = lvwjob.SelectedItems(0).Tag
                oWorkOrder.GetRecord(CoID, SiteID, thisUser.user_id)
                PrintWorkOrderTicket(Me.MdiParent, oWorkOrder)

            Else
                MsgBox("Please select the record to Print!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Application.ProductName)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "jobList_cmdPrint_Click", "")
        End Try
    End Sub
    Private Sub TabControl1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectionChanged

    End Sub

    Private Sub jobList_MaximizedBoundsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.MaximizedBoundsChanged

    End Sub

    ''' <summary>
    ''' Each activation reloads using only the date and status filters, leaving out any technician,
    ''' vendor or type fragment. Errors are discarded here; LoadMainListView already reports its own
    ''' errors.
    ''' </summary>
    Private Sub jobList_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        Try
            LoadMainListView("")
        Catch ex As Exception

        End Try
    End Sub
End Class
