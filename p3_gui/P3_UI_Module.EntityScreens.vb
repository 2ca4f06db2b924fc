' Opens entity detail and list windows inside the application's MDI container, deletes entity rows
' after permission and referential checks, and reloads open list windows. NewEntityScreen and
' ShowEntityList turn an entity name into a form, handling some names directly and passing the
' rest to EntityForm. DeleteEntity_by_Key checks thisUser's type, asks the business layer whether
' the row may go, and then runs a DELETE scoped by CoID, and by SiteID for most entities. After a
' delete it asks the owner's MDI parent to refresh its explorer node, while RefreshListView
' reloads matching list windows among the MDI children.
Option Strict Off
Option Explicit On
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.text.RegularExpressions
Imports System.Data.SqlClient
Imports Microsoft
Imports P3Logic
Imports P3DataLib


Partial Module P3_UI_Module

    ''' <summary>
    ''' Matching is case-insensitive because the name goes through LCase, and both
    ''' "vendor"/"vendors" and "p_manager"/"manager" are accepted. For each form, the MDI parent is
    ''' the caller's own MdiParent, or the caller itself when it has none. From P3Mdi, the form gets
    ''' P3Mdi as parent and a Nothing opener. From a child list form, the form gets the list's
    ''' container as parent and the list as opener.
    ''' </summary>
    Public Sub NewEntityScreen(ByVal myCallerForm As System.Windows.Forms.Form, ByVal strEntity As String, Optional ByVal CloseOnSave As Boolean = False)

        Dim frmEnt As clsP3DetailForm

        Try
            ' When GoodPermission gives False for this caller and entity, no form is created and
            ' nothing is shown.
            If GoodPermission(myCallerForm, strEntity) = False Then Return

            Select Case LCase(strEntity)
                Case "vendor", "vendors"
                    frmEnt = New p3_gui.vendor
                    frmEnt.CloseOnSave = CloseOnSave
                    ' Only some cases set frmOpner. The amenity, manager, appliance, technician
                    ' and several others leave it unset. With Option Strict Off, the Object result
                    ' of IIf is converted to the form type at run time.
                    frmEnt.frmOpner = IIf(TypeOf myCallerForm Is P3Mdi, Nothing, myCallerForm)
                    ' Parent and opener are assigned before Show, so the form is already an MDI
                    ' child and knows its opener when it first appears.
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "property"
                    frmEnt = New p3_gui.property_details
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.frmOpner = IIf(TypeOf myCallerForm Is P3Mdi, Nothing, myCallerForm)
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "brand"
                    frmEnt = New p3_gui.brand
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.frmOpner = IIf(TypeOf myCallerForm Is P3Mdi, Nothing, myCallerForm)
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "amenity"
                    frmEnt = New p3_gui.amenity
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "owner"
                    frmEnt = New p3_gui.owner
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.frmOpner = IIf(TypeOf myCallerForm Is P3Mdi, Nothing, myCallerForm)
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "p_manager", "manager"
                    frmEnt = New p3_gui.p_manager
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "appliance"
                    frmEnt = New p3_gui.appliance
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "appliance_type"
                    frmEnt = New p3_gui.appliance_type
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "technician"
                    frmEnt = New p3_gui.technician
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "tenant"
                    frmEnt = New p3_gui.tenant
                    frmEnt.frmOpner = IIf(TypeOf myCallerForm Is P3Mdi, Nothing, myCallerForm)
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "lookup"
                    frmEnt = New p3_gui.frmLookup
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "parking_garage"
                    frmEnt = New p3_gui.parking_garage
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "co_user"
                    frmEnt = New p3_gui.co_user
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "site"
                    frmEnt = New p3_gui.site
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "account"
                    frmEnt = New p3_gui.account
                    frmEnt.frmOpner = IIf(TypeOf myCallerForm Is P3Mdi, Nothing, myCallerForm)
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "trans_type"
                    frmEnt = New p3_gui.trans_type
                    frmEnt.frmOpner = IIf(TypeOf myCallerForm Is P3Mdi, Nothing, myCallerForm)
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "lease"
                    frmEnt = New p3_gui.lease
                    frmEnt.frmOpner = IIf(TypeOf myCallerForm Is P3Mdi, Nothing, myCallerForm)
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "lease_type"
                    frmEnt = New p3_gui.lease_type
                    frmEnt.frmOpner = IIf(TypeOf myCallerForm Is P3Mdi, Nothing, myCallerForm)
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "trans"
                    frmEnt = New p3_gui.trans
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.Show()

                Case "bank_account"
                    frmEnt = New p3_gui.bank_account
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "rentroll"
                    ' "rentroll", "journal" and "register" open forms whose class names differ
                    ' from the entity name, so EntityForm would not find them by name.
                    frmEnt = New p3_gui.frmLeaseWiz
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "workorder", "job"
                    frmEnt = New p3_gui.job
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "job_type"
                    frmEnt = New p3_gui.job_type
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "referral_type"
                    frmEnt = New p3_gui.referral_type
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "journal"
                    frmEnt = New p3_gui.frmJournalEntry
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case "register"
                    frmEnt = New p3_gui.frmCheckbook
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

                Case Else
                    ' Every other entity opens the detail form named after it.
                    frmEnt = EntityForm(strEntity)
                    ' When EntityForm gives back Nothing, the method returns without showing
                    ' anything and without a message.
                    If frmEnt Is Nothing Then Return
                    frmEnt.CloseOnSave = CloseOnSave
                    frmEnt.frmOpner = IIf(TypeOf myCallerForm Is P3Mdi, Nothing, myCallerForm)
                    frmEnt.MdiParent = IIf(myCallerForm.MdiParent Is Nothing, myCallerForm, myCallerForm.MdiParent)
                    frmEnt.Show()

            End Select

        Catch ex As Exception
            ' Any exception, including one from a caller form that has no usable parent, is routed
            ' to ErrorMessage tagged with this method's name, and no form is left shown.
            ErrorMessage(ex, "NewEntityScreen", "")
        End Try

    End Sub

    ''' <summary>
    ''' Declared without a return type, so it returns Object. Every path ends with Nothing,
    ''' including the explicit early return. Unlike NewEntityScreen, only the exact lowercase names
    ''' listed here are matched, so "vendors" or "manager" go through EntityForm instead. The list's
    ''' parent is always myForm.MdiParent, and the caller itself is never used as a fallback parent.
    ''' </summary>
    Public Function ShowEntityList(ByVal myForm As System.Windows.Forms.Form, ByVal strEntity As String)

        Try

            Select Case LCase(strEntity)
                Case "vendor"
                    Dim frm As New p3_gui.VendorList
                    frm.MdiParent = myForm.MdiParent
                    frm.Show()

                Case "property"
                    Dim frm As New p3_gui.propertyList
                    frm.MdiParent = myForm.MdiParent
                    frm.Show()

                Case "amenity"
                    Dim frm As New p3_gui.amenityList
                    frm.MdiParent = myForm.MdiParent
                    frm.Show()

                Case "owner"
                    Dim frm As New p3_gui.ownerList
                    frm.MdiParent = myForm.MdiParent
                    frm.Show()

                Case "p_manager"
                    Dim frm As New p3_gui.p_managerList
                    frm.MdiParent = myForm.MdiParent
                    frm.Show()

                Case "appliance"
                    Dim frm As New p3_gui.applianceList
                    frm.MdiParent = myForm.MdiParent
                    frm.Show()

                Case "technician"
                    Dim frm As New p3_gui.technicianList
                    frm.MdiParent = myForm.MdiParent
                    frm.Show()

                Case "tenant"
                    Dim frm As New p3_gui.tenantList
                    frm.MdiParent = myForm.MdiParent
                    frm.Show()

                Case "parking_garage"
                    Dim frm As New p3_gui.parking_garageList
                    frm.MdiParent = myForm.MdiParent
                    frm.Show()

                Case "co_user"
                    Dim frm As New p3_gui.co_userList
                    frm.MdiParent = myForm.MdiParent
                    frm.Show()

                Case "account"
                    Dim frm As New p3_gui.accountList
                    frm.MdiParent = myForm.MdiParent
                    frm.Show()

                Case "bank_account"
                    Dim frm As New p3_gui.bank_accountList
                    frm.MdiParent = myForm.MdiParent
                    frm.Show()

                Case Else
                    ' Names without a dedicated list form are resolved by EntityForm with "List"
                    ' as a second argument. Its result is typed only as Form, since any form class
                    ' may come back.
                    Dim frm As Form = EntityForm(strEntity, "List")
                    If frm Is Nothing Then Return Nothing
                    frm.MdiParent = myForm.MdiParent
                    frm.Show()

            End Select

        Catch ex As Exception
            ErrorMessage(ex, "ShowEntityList", "")
        End Try

    End Function

    ''' <summary>
    ''' The only case, "vendor", has no statements, so every entity name passes through without
    ''' opening anything, and the function returns Nothing.
    ''' </summary>
    Public Function ShowEntitySearch(ByVal myForm As System.Windows.Forms.Form, ByVal strEntity As String)

        Try

            Select Case LCase(strEntity)
                Case "vendor"

            End Select

        Catch ex As Exception
            ErrorMessage(ex, "ShowEntitySearch", "")
        End Try

    End Function

    ''' <summary>
    ''' Returns True when the delete ran, False on a failed integrity check, a protected site or an error, and Nothing
    ''' when a permission or entity check exits early.
    ''' </summary>
    Public Function DeleteEntity_by_Key(ByVal strKeyName As String, ByVal strEntity As String, ByVal strKeyValue As String, ByVal frmOwner As Form) As Object
        'mdi needs to be passed to this function so explorer nodes can be refreshed (may need to close
        'this function and put this code outside the function)
        Dim myBL As clsBusinessLogic
        ' A fresh data layer is built from ConnectionString on each call. It is released after the
        ' delete and before the explorer refresh.
        Dim myDL As classDataLib
        Dim strSQL As String
        ' Kept as Object so that, with Option Strict Off, RefreshExplorerNode can be called
        ' late-bound on whatever form is the MDI parent.
        Dim objOK As Object

        Try
            myDL = New classDataLib(ConnectionString)
            myBL = New clsBusinessLogic

            ' Limited and no-access users are stopped before any database work. Exit Function
            ' leaves the result unassigned, which is the Nothing case.
            If thisUser.GetUserType = P3UserType.LimitedUser Or _
                thisUser.GetUserType = P3UserType.NoAccess Then
                MsgBox("You do not have enough permissions to delete this record!", MsgBoxStyle.Critical, Application.ProductName)
                Exit Function
            End If

            '3/8/11 - Only allow administrator and add/delete jobs (no employee yet)
            If thisUser.GetUserType = P3UserType.Technician And (strEntity <> "job" And strEntity <> "job_activity") Then
                MsgBox("You do not have enough permissions to delete this record!", MsgBoxStyle.Critical, Application.ProductName)
                Exit Function
            End If

            'Don't allow the deleting of Trans Types
            If strEntity = "trans_type" Or strEntity = "bank_account" Then
                MsgBox("Cannot delete Transaction Types! Action may render the system inoperative.", MsgBoxStyle.Critical, Application.ProductName)
                Exit Function
            End If


            ' No SQL runs unless the business layer confirms that the row has no blocking
            ' dependents for this key, entity, site and company. Otherwise the user sees the
            ' linked-data message.
            If myBL.ReferentialIntegrityOkayForDelete(strKeyName, strEntity, strKeyValue, SiteID, CoID) = True Then
                'Delete record
                If strEntity = "site" Then
                    'Prevent the user(s) from deleting the default Sites (0: company, 1: default)
                    If Not strKeyValue = "" And Not strKeyValue = "0" And Not strKeyValue = "1" Then
                        myBL.RemoveClonedSiteData(CInt(strKeyValue), CoID)
                        ' site_id is inserted without quotes, so it relies on the key having
                        ' passed CInt above. CoID has its single quotes doubled so it stays inside
                        ' its literal.
                        strSQL = "DELETE FROM site WHERE site_id = " & strKeyValue & " and co_id = '" & Replace(CoID, "'", "''") & "'"
                        myDL.ExecuteSQL(strSQL)
                    Else
                        MsgBox("Cannot delete the company or default Site!", MsgBoxStyle.Critical, Application.ProductName)
                        DeleteEntity_by_Key = False
                        Exit Function
                    End If

                ElseIf strEntity = "co_user" Then
                    ' Two DELETE statements are sent as one batch, separated by vbCrLf. They
                    ' remove the user row and that user's site_permission rows, matched on the
                    ' same key column and company.
                    strSQL = "DELETE FROM " & strEntity & " WHERE " & strKeyName & " = " & "'" & _
                                    Replace(strKeyValue, "'", "''") & "' and co_id = '" & Replace(CoID, "'", "''") & "'" & vbCrLf & _
                        "DELETE FROM site_permission WHERE " & strKeyName & " = " & "'" & _
                                    Replace(strKeyValue, "'", "''") & "' and co_id = '" & Replace(CoID, "'", "''") & "'"
                    myDL.ExecuteSQL(strSQL)

                ElseIf strEntity = "account" Or _
                        strEntity = "bank_account" Or _
                        strEntity = "vendor" Or _
                        strEntity = "p_manager" Or _
                        strEntity = "brand" Or _
                        strEntity = "owner" Then
                    'Delete Vendor, Company User, Managers, Brands, Owners
                    strSQL = "DELETE FROM " & strEntity & " WHERE " & strKeyName & " = " & "'" & _
                                    Replace(strKeyValue, "'", "''") & "' and co_id = '" & Replace(CoID, "'", "''") & "'" & vbCrLf
                    myDL.ExecuteSQL(strSQL)

                Else
                    'Delete Tenant, Property, Unit, appliance, Technician, etc
                    strSQL = "DELETE FROM " & strEntity & " WHERE " & strKeyName & " = " & "'" & _
                                    Replace(strKeyValue, "'", "''") & "' and site_id =" & SiteID & " and co_id = '" & Replace(CoID, "'", "''") & "'"
                    myDL.ExecuteSQL(strSQL)
                End If


                myDL = Nothing

                Try

                    ' 07/02/12 - Uses frmOwner.MdiParent late-bound to safely handle MDI
                    objOK = frmOwner.MdiParent

                    ' The refresh is skipped when the owner is not an MDI child. If the parent
                    ' lacks RefreshExplorerNode, the late-bound call throws and the exception is
                    ' ignored here.
                    If frmOwner.MdiParent IsNot Nothing Then
                        'Refresh Explorer Tree
                        objOK.RefreshExplorerNode(strEntity)
                    End If
                Catch e As Exception
                    ' Do nothing - mdi is no longer valid, so just don't update the tree
                End Try

                ' True is set only after the DELETE has run, whether or not the explorer refresh
                ' worked.
                DeleteEntity_by_Key = True
            Else
                MsgBox("Could not delete the selected record because it has Transactions, General Ledger entries, or other critical information linked to it!", MsgBoxStyle.Critical, Application.ProductName)
                DeleteEntity_by_Key = False

            End If

        Catch ex As Exception
            ' Errors from the data layer, the business layer or CInt are reported under this
            ' method's name, and the result is False rather than Nothing.
            ErrorMessage(ex, "DeleteEntity_by_Key", "")
            DeleteEntity_by_Key = False

        End Try

    End Function


    ''' <summary>
    ''' Each child of pForm's MDI container is checked case-insensitively. Its name must end in
    ''' "LIST" and contain the entity name as a substring; for "owner", a child named "ownerList"
    ''' matches. Because this is a substring test, any list whose name contains the text is
    ''' reloaded. LoadMainListView is called late-bound, and any exception ends the loop quietly.
    ''' </summary>
    Public Sub RefreshListView(ByVal pForm As Form, ByVal pStrEntity As String)

        Dim lForm As Object

        Try
            ' If pForm has no MDI parent, this throws right away, the empty Catch absorbs it, and
            ' no list is reloaded.
            For Each lForm In pForm.MdiParent.MdiChildren
                If UCase(lForm.Name).EndsWith("LIST") Then
                    If UCase(lForm.Name).IndexOf(UCase(pStrEntity)) >= 0 Then
                        lForm.LoadMainListView()
                    End If
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

End Module
