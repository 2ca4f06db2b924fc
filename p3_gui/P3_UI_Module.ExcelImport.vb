' Loads the P3Property and P3Tenant worksheets from an Excel workbook through the Jet OLE DB
' provider. Rows with their required fields filled in are copied into the form's datasets, which
' are the only rows reported as loaded. Every row with a non-blank first column is shown in the
' form's list views, and incomplete rows get a warning icon. The Import button stays disabled
' while loading and is turned back on only when the whole load succeeds.
Option Strict Off
Option Explicit On 
Partial Module P3_UI_Module

    Public Sub ImportFromExcel(ByVal myForm As frmImportData, ByVal sFilename As String)
        Dim dataCmdprop As OleDb.OleDbDataAdapter
        Dim dataCmdtenant As OleDb.OleDbDataAdapter
        Dim Conn As OleDb.OleDbConnection
        Dim P3Prop, myTenant As DataSet
        Dim x As Integer
        Dim iter As Integer
        Dim rstuff As DataRow
        Dim lvwitem As ListViewItem
        Dim lvsubitem As ListViewItem.ListViewSubItem
        Dim i As Integer
        Try

            Cursor.Current = Cursors.WaitCursor

            myForm.txtStatus.Text = "Loading the spreadsheet...please wait..."
            myForm.ProgressBar1.Value += 5
            myForm.cmdStartImport.Enabled = False
            ' The workbook path goes straight into the connection string, and the Excel 8.0
            ' extended property lets each worksheet be read as a bracketed table name.
            Conn = New OleDb.OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0; data source=" & sFilename & "; Extended Properties=Excel 8.0;")

            dataCmdprop = New OleDb.OleDbDataAdapter("select * from [P3Property]", Conn)
            P3Prop = New DataSet
            dataCmdprop.Fill(P3Prop)

            dataCmdtenant = New OleDb.OleDbDataAdapter("select * from [P3Tenant]", Conn)
            myTenant = New DataSet
            dataCmdtenant.Fill(myTenant)
            Conn.Close()

            ' Maximum is property rows plus twice the tenant rows plus 50; for example, 10
            ' properties and 20 tenants give 10 + 40 + 50 = 100.
            x = P3Prop.Tables(0).Rows.Count
            x += (myTenant.Tables(0).Rows.Count * 2)
            myForm.ProgressBar1.Maximum = x + 50
            myForm.ProgressBar1.Value += 1
            ' Clone copies only the schema, so the form's datasets start empty but with the same
            ' columns, letting whole ItemArray values be added by position.
            myForm.dsProperties = P3Prop.Clone

            myForm.dsTenant = myTenant.Clone

            For Each rstuff In P3Prop.Tables(0).Rows
                ' Appending "" turns DBNull into an empty string so Len and Trim work, and the
                ' empty Then branch skips any row whose Rent, PropertyCode or UnitCode is blank.
                If Len(Trim(rstuff(P3PropertyImport.Rent) & "")) < 1 Or Len(Trim(rstuff(P3PropertyImport.PropertyCode) & "")) < 1 Or Len(Trim(rstuff(P3PropertyImport.UnitCode) & "")) < 1 Then
                Else
                    myForm.dsProperties.Tables(0).Rows.Add(rstuff.ItemArray)
                End If
                iter += 1
                ' Each tick is guarded so Value never exceeds Maximum, which would throw.
                If myForm.ProgressBar1.Value + 1 <= myForm.ProgressBar1.Maximum Then myForm.ProgressBar1.Value += 1
            Next

            For Each rstuff In myTenant.Tables(0).Rows
                ' Tenant rows are kept only when FirstName, LastName and Rent are all non-blank.
                If Len(Trim(rstuff(P3TenantImport.FirstName) & "")) < 1 Or Len(Trim(rstuff(P3TenantImport.LastName) & "")) < 1 Or Len(Trim(rstuff(P3TenantImport.Rent) & "")) < 1 Then
                Else
                    myForm.dsTenant.Tables(0).Rows.Add(rstuff.ItemArray)
                End If
                iter += 1
                If myForm.ProgressBar1.Value + 1 <= myForm.ProgressBar1.Maximum Then myForm.ProgressBar1.Value += 1
            Next


            myForm.lvwProperty.Items.Clear()
            myForm.lvwProperty.SmallImageList = P3ImageList
            myForm.lvwProperty.LargeImageList = P3ImageList
            iter = 0
            ' All source rows are listed, including those rejected above, but only if the first
            ' column is non-blank; iter numbers just the listed rows, so skipped rows use no
            ' number.
            For Each rstuff In P3Prop.Tables(0).Rows
                If Len(Trim(rstuff(0) & "")) > 0 Then
                    iter += 1
                    lvwitem = New ListViewItem
                    ' This is the same test used when copying, so a warning icon marks a listed
                    ' row that was left out of dsProperties.
                    If Len(Trim(rstuff(P3PropertyImport.Rent) & "")) < 1 Or Len(Trim(rstuff(P3PropertyImport.PropertyCode) & "")) < 1 Or Len(Trim(rstuff(P3PropertyImport.UnitCode) & "")) < 1 Then
                        lvwitem.ImageIndex = P3Icons.iconWarning
                    Else
                        lvwitem.ImageIndex = P3Icons.iconProperty
                    End If
                    lvwitem.Text = iter
                    ' The column count comes from the cloned schema, which matches the source
                    ' row's columns.
                    For i = 0 To myForm.dsProperties.Tables(0).Columns.Count - 1
                        lvsubitem = New ListViewItem.ListViewSubItem
                        lvsubitem.Text = rstuff(i) & ""
                        lvwitem.SubItems.Add(lvsubitem)
                    Next
                    myForm.lvwProperty.Items.Add(lvwitem)
                    If myForm.ProgressBar1.Value + 1 <= myForm.ProgressBar1.Maximum Then myForm.ProgressBar1.Value += 1
                End If
            Next

            myForm.lvwTenant.Items.Clear()
            myForm.lvwTenant.SmallImageList = P3ImageList
            myForm.lvwTenant.LargeImageList = P3ImageList
            iter = 0
            For Each rstuff In myTenant.Tables(0).Rows
                If Len(Trim(rstuff(0) & "")) > 0 Then
                    iter += 1
                    lvwitem = New ListViewItem
                    If Len(Trim(rstuff(P3TenantImport.FirstName) & "")) < 1 Or Len(Trim(rstuff(P3TenantImport.LastName) & "")) < 1 Or Len(Trim(rstuff(P3TenantImport.Rent) & "")) < 1 Then
                        lvwitem.ImageIndex = P3Icons.iconWarning
                    Else
                        lvwitem.ImageIndex = P3Icons.iconTenant
                        ' Only complete tenant rows also get a state image.
                        lvwitem.StateImageIndex = P3Icons.iconTenant
                    End If

                    lvwitem.Text = iter
                    For i = 0 To myForm.dsTenant.Tables(0).Columns.Count - 1
                        lvsubitem = New ListViewItem.ListViewSubItem
                        lvsubitem.Text = rstuff(i) & ""
                        lvwitem.SubItems.Add(lvsubitem)
                    Next
                    myForm.lvwTenant.Items.Add(lvwitem)
                    If myForm.ProgressBar1.Value + 1 <= myForm.ProgressBar1.Maximum Then myForm.ProgressBar1.Value += 1
                End If
            Next
            ' The bar is forced to full whatever the tick count came to.
            myForm.ProgressBar1.Value = myForm.ProgressBar1.Maximum

            ' The counts come from the filtered datasets, so they can be lower than the number of
            ' rows listed.
            myForm.txtStatus.Text = "Loaded " & myForm.dsProperties.Tables(0).Rows.Count & " properties and " & myForm.dsTenant.Tables(0).Rows.Count & " tenant leases."
            MsgBox("Loaded " & myForm.dsProperties.Tables(0).Rows.Count & " properties and " & myForm.dsTenant.Tables(0).Rows.Count & " tenant leases. To import click on the Import Now! button.", MsgBoxStyle.Exclamation, Application.ProductName)
            myForm.cmdStartImport.Enabled = True

        Catch ex As Exception
            ' On any failure the Import button stays disabled, because the line that re-enables it
            ' is never reached.
            ErrorMessage(ex, "ImportFromExcel", "")
        Finally
            Conn = Nothing
            ' The cursor is reset here so it is restored whether the load succeeded or failed.
            Cursor.Current = Cursors.Default
        End Try

    End Sub


End Module
