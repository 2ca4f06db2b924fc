' A lookup dialog lists records of one entity kind and hands the chosen record back to whoever
' opened it. The parameterized constructor stores the entity name, target text box, caller form,
' optional related entity and optional SQL. Load picks a query for the entity and fills the list
' view through LoadLookUp, which puts the first result column in the item text, the rest in
' subitems and the key column in Tag. Select, or a double click, passes the chosen key and second
' column either to SendIDTorelatedTable or to the text box, then closes the form.
Imports Microsoft.VisualBasic
Imports p3_gui.P3_MDI_frmMain
Imports System.Security
Public Class frmLookup

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ' ------------------------------------------------------------------------------
    ' Added to separate lookups from the p3 standard
    ' ------------------------------------------------------------------------------

    Private mEntity As String
    Private mCoID As String
    Private mSiteID As String
    'Added to allow one click to send the result in the related entity
    Private mRelatedEntity As String
    ''' <summary>
    ''' Passed ByRef to LoadLookUp, which sets it False after adding headers, so a later load on
    ''' this form does not add the columns a second time.
    ''' </summary>
    Private blnBldHeaders As Boolean = True
    ''' <summary>
    ''' May be Nothing; Select then writes nowhere unless a related entity was given.
    ''' </summary>
    Private mObjTxtBox As TextBox
    Private m_lvwObj As ListView
    Private mCallerForm As Form
    ''' <summary>
    ''' Read only by the "nsf" case, which runs it as the query.
    ''' </summary>
    Private mSQL As String
    ''' <summary>
    ''' Must be assigned before the form loads, because the "lease" query filters on this tenant.
    ''' </summary>
    Public mTenantID As String
    ''' <summary>
    ''' A non-empty strRelatedEntity switches Select from filling the text box to calling
    ''' SendIDTorelatedTable.
    ''' </summary>
    Public Sub New(ByVal callerForm As Form, _
                    ByVal pEntity As String, _
                    ByVal pObjTxt As TextBox, _
                    ByVal lvwObj As ListView, _
                    Optional ByVal strRelatedEntity As String = Nothing, _
                    Optional ByVal sSQL As String = "")

        MyBase.New()
        InitializeComponent()
        mEntity = pEntity
        mRelatedEntity = strRelatedEntity
        m_lvwObj = lvwObj
        mObjTxtBox = pObjTxt
        mCallerForm = callerForm
        mSQL = sSQL
    End Sub

    Private Sub frmLookup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSQL As String
        Try
            Call Standard_Form_Load_Formatting(Me, "")

            ' For example, "tenant" gives the title "Tenant Lookup".
            Me.Text = StrConv(mEntity, VbStrConv.ProperCase) & " Lookup"
            ' An entity with no matching case runs no query, so the list stays empty.
            Select Case mEntity
                Case "tenant"
                    ' Single quotes in the company ID are doubled inside the text literal; SiteID
                    ' is joined unquoted as a number. The divisor 2 makes each of the two columns
                    ' about half the list width.
                    strSQL = "SELECT tenant_id, first_name + ' ' + last_name AS [Name] " & _
                                " FROM tenant WHERE co_id = '" & Replace(CoID, "'", "''") & "' AND site_id = " & CStr(SiteID) & " order by last_name asc"
                    Call LoadLookUp(lvwLookup, strSQL, P3ImageList, 0, 2, _
                        blnBldHeaders, "tenant_id", "Tenant ID")
                Case "lease"
                    strSQL = "select lease_id,property_id,lease_type_id from lease WHERE co_id = '" & Replace(CoID, "'", "''") & "' AND site_id = " & CStr(SiteID) & " AND tenant_id = '" & Replace(mTenantID, "'", "''") & "'"
                    Call LoadLookUp(lvwLookup, strSQL, P3ImageList, 0, 3, _
                            blnBldHeaders, "lease_id", "Lease ID")

                Case "p_manager"
                    strSQL = "select p_manager_id,First_name + ' ' + Last_Name as [Name] from p_manager WHERE co_id = '" & Replace(CoID, "'", "''") & "' AND site_id = " & CStr(SiteID) & " order by last_name asc"
                    Call LoadLookUp(lvwLookup, strSQL, P3ImageList, 0, 2, _
                                        blnBldHeaders, "p_manager_id", "Prop. Manager ID")

                Case "property"
                    strSQL = "select property_id, Property_code as [Property Code], unit_code as [Unit Code] from property where co_id='" & Replace(CoID, "'", "''") & "' AND site_id = " & CStr(SiteID)
                    Call LoadLookUp(lvwLookup, strSQL, P3ImageList, 0, 3, _
                                        blnBldHeaders, "property_id", "Property ID")

                Case "lease_property"
                    ' Same as "property" but leaves out any property that appears in a lease row,
                    ' so only unleased units are offered.
                    strSQL = "select property_id, Property_code as [Property Code], unit_code as [Unit Code] from property where co_id='" & Replace(CoID, "'", "''") & "' AND site_id = " & CStr(SiteID) & " and property_id not in(select property_id from lease)"
                    Call LoadLookUp(lvwLookup, strSQL, P3ImageList, 0, 3, _
                                        blnBldHeaders, "property_id", "Property ID")
                Case "nsf"

                    ' Runs the caller's SQL as given; its result must contain a trans_id column,
                    ' because LoadLookUp reads that column into each item's Tag.
                    strSQL = mSQL
                    Call LoadLookUp(lvwLookup, strSQL, P3ImageList, 23, 3, _
                                 blnBldHeaders, "trans_id", "trans_id")
            End Select
        Catch ex As Exception
            UIErrorMessage(Me, ex, "frmLookup_Load", "")
        End Try
    End Sub
    ''' <summary>
    ''' Loads a listview from a sql statement. long image number state and the image list is passes to the sub.
    ''' </summary>
    Public Sub LoadLookUp(ByVal ctlListView As ListView, _
                                  ByVal SQL As String, _
                                  ByVal Images As ImageList, _
                                  Optional ByVal ImageNumber As Long = 0, _
                                  Optional ByVal WidthDiviser As Decimal = 0, _
                                  Optional ByRef BuildHeaders As Boolean = True, _
                                  Optional ByVal strKeyName As String = "", _
                                  Optional ByVal strKeyColCaption As String = "")

        'fills in a listview control
        Dim intColumn As Long
        Dim lngItemNumber As Long

        'data
        Dim p3Lib As New P3DataLib.classDataLib(ConnectionString)
        Dim dTable As DataTable
        Dim intDivisor As Long

        Try
            ' Zero means no divisor was given, so each column gets a quarter of the width.
            If WidthDiviser = 0 Then
                intDivisor = 4
            Else
                intDivisor = CLng(WidthDiviser)
            End If

            dTable = p3Lib.GetDataTable(SQL)

            'Load up the listview
            ctlListView.Items.Clear()
            ctlListView.View = View.Details
            ' Any positive image number becomes 1. With an image list present, zero also becomes 1
            ' below, so every item then uses image index 1.
            If ImageNumber > 0 Then ImageNumber = 1
            ' A Nothing table leaves the list cleared, with no headers built.
            If dTable Is Nothing Then Exit Sub

            If BuildHeaders Then
                For Each clm As DataColumn In dTable.Columns
                    ' For example, a list 405 pixels wide with divisor 3 gives CInt(400 / 3) = 133
                    ' pixels per column.
                    ctlListView.Columns.Add(clm.ColumnName, CInt((ctlListView.Width - 5) / intDivisor), HorizontalAlignment.Left)
                Next
                ' Because BuildHeaders is ByRef, the caller's flag is cleared as well.
                BuildHeaders = False
            End If
            ' Relabels the first column even on calls that did not build headers.
            If Trim(strKeyColCaption) <> "" Then ctlListView.Columns(0).Text = strKeyColCaption

            If dTable.Rows.Count > 0 Then
                If Not Images Is Nothing Then
                    ctlListView.SmallImageList = Images
                    ctlListView.LargeImageList = Images
                    If ImageNumber = 0 Then
                        ImageNumber = 1
                    End If
                End If

                lngItemNumber = 0
                For Each row As DataRow In dTable.Rows

                    Dim lvitem As New ListViewItem
                    Dim sitem As ListViewItem.ListViewSubItem

                    lvitem.Text = CStr(row(0))
                    ' Keeps the raw key value; the Select handler converts it with CStr.
                    If Len(strKeyName) > 0 Then lvitem.Tag = row(strKeyName)

                    If ImageNumber > 0 Then
                        lvitem.ImageIndex = ImageNumber
                    End If

                    intColumn = 0
                    ' The first column is already the item text, so the loop skips it. Subitems
                    ' therefore start at index 1, and SubItems(1) holds the second result column.
                    Dim start_bypass As Boolean = False
                    For Each clm As DataColumn In dTable.Columns
                        If start_bypass = True Then
                            sitem = New ListViewItem.ListViewSubItem

                            If clm.DataType.Name = "money" Then
                                sitem.Text = Format(row(clm.ColumnName) & "", "currency")

                            Else
                                ' Joining with "" turns the cell into text for the subitem.
                                sitem.Text = row(clm.ColumnName) & ""
                            End If
                            lvitem.SubItems.Add(sitem)

                        Else
                            start_bypass = True
                        End If


                    Next
                    ctlListView.Items.Add(lvitem)
                Next row
            End If
        Catch ex As Exception
            ' Adds a prefix to the message and keeps the original as the inner exception; the Load
            ' handler catches it and reports it through UIErrorMessage.
            Throw New Exception("basP3::LoadListView--> " & ex.Message, ex)
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelect.Click
        ' The related-entity path comes first. It sends the Tag key and the second column's text,
        ' for example the tenant name, and needs at least two result columns.
        If Len(mRelatedEntity) > 0 AndAlso lvwLookup.SelectedItems.Count > 0 Then
            SendIDTorelatedTable(mRelatedEntity, mCallerForm, CStr(lvwLookup.SelectedItems(0).Tag), lvwLookup.SelectedItems(0).SubItems(1).Text)
        ElseIf lvwLookup.SelectedItems.Count > 0 AndAlso Not mObjTxtBox Is Nothing Then
            ' The text box shows the second column's text, while its Tag carries the key.
            mObjTxtBox.Text = lvwLookup.SelectedItems(0).SubItems(1).Text
            mObjTxtBox.Tag = lvwLookup.SelectedItems(0).Tag
            mObjTxtBox.Focus()
        End If
        ' The form closes whether or not anything was selected.
        Me.Close()

    End Sub

    Private Sub lvwLookup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwLookup.SelectedIndexChanged

    End Sub

    Private Sub lvwLookup_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLookup.DoubleClick
        ' A double click goes through the same selection logic as the Select button.
        Me.cmdSelect.PerformClick()
    End Sub
End Class
