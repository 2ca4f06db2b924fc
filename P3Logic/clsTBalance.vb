Option Explicit On

Imports P3DataLib
Imports System.Data

''' <summary>
''' Holds one tenant's balance summary for a company and site. The fields keep their defaults until
''' GetData finds a row.
''' </summary>
Public Class clsTBalance
    Public tenant_id As String
    Public tenant_name As String
    Public balance As Decimal
    Public over_due As Decimal
    Public nsfs As Integer
    Public total_deposit As Decimal
    Public last_payment As String
    Public move_in As String
    Public move_out As String
    Public rent As Decimal
    Public property_id As String
    Public unit_code As String
    Public co_id As String
    Public site_id As String

    ''' <summary>
    ''' Loads the first row returned by p3_ui_get_tenant_balances into the fields. The company and
    ''' tenant ids must each have at least two characters and the site must be 1 or more, or an
    ''' exception is thrown. When no row comes back, only co_id and tenant_id are changed.
    ''' </summary>
    Public Function GetData(ByVal strco_id As String, ByVal site_id As Integer, ByVal strtenant_id As String)
        Dim objDB As New classDataLib(basLogic.ConnectionString)
        Dim dTbl As DataTable
        Dim strSQL As String
        Dim objBl As clsBusinessLogic

        co_id = strco_id
        tenant_id = strtenant_id

        If Len(Me.tenant_id) < 2 Or Len(Me.co_id) < 2 Or site_id < 1 Then
            Dim e As New System.Exception
            Throw New System.Exception("clsTBalance::GetData::Required parameters are missing!", e)
        End If

        ' Single quotes in the text arguments are doubled so they stay inside their literals, so
        ' O'Neil is sent as 'O''Neil'. The site number goes in unquoted.
        strSQL = "EXEC p3_ui_get_tenant_balances '" & Replace(Me.co_id, "'", "''") & "'," & site_id & ",'" & Replace(strtenant_id, "'", "''") & "'"
        dTbl = objDB.GetDataTable(strSQL)
        If dTbl.Rows.Count > 0 Then
            objBl = New clsBusinessLogic()
            ' A null numeric column becomes 0, so CDec and CInt never see DBNull.
            Me.balance = CDec(IIf(IsDBNull(dTbl.Rows(0).Item("balance")), 0, dTbl.Rows(0).Item("balance")))
            'grabbed overdue balance from the overdue_balance column of that tenant id based on selected site
            Me.over_due = CDec(IIf(IsDBNull(dTbl.Rows(0).Item("overdue_balance")), 0, dTbl.Rows(0).Item("overdue_balance")))
            Me.nsfs = CInt(IIf(IsDBNull(dTbl.Rows(0).Item("nsf_count")), 0, dTbl.Rows(0).Item("nsf_count")))
            Me.total_deposit = CDec(IIf(IsDBNull(dTbl.Rows(0).Item("tot_deposit")), 0, dTbl.Rows(0).Item("tot_deposit")))
            ' Appending "" turns a DBNull into an empty string before CStr runs.
            Me.move_in = CStr(dTbl.Rows(0).Item("move_in") & "")
            Me.move_out = CStr(dTbl.Rows(0).Item("move_out") & "")
            Me.rent = CDec(IIf(IsDBNull(dTbl.Rows(0).Item("rent")), 0, dTbl.Rows(0).Item("rent")))
            Me.property_id = CStr(dTbl.Rows(0).Item("property_id") & "")
            Me.unit_code = CStr(dTbl.Rows(0).Item("unit_code") & "")
            ' The name comes from a separate lookup by id, site and company, not from the balance
            ' row.
            Me.tenant_name = objBl.GetTenantNameByID(Me.tenant_id, site_id, co_id)
            objBl = Nothing
        End If
    End Function
End Class
