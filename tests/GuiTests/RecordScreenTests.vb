Imports p3_gui

''' <summary>
''' The record screens of issue 10: a list form (New, Detail, Delete, Refresh) inside the main
''' window and the detail form it opens, saving through its cls class.
''' </summary>
Public Class RecordScreenTests

    ''' <summary>The simple lookups: entity, its list form, the text field typed in and a value.</summary>
    Public Shared ReadOnly Property Lookups As IEnumerable(Of Object())
        Get
            Return {
                New Object() {"address_type", "address_typeList", "txtdescription", "Mailing"},
                New Object() {"amenity", "amenityList", "txtdescription", "Pool"},
                New Object() {"appliance_type", "appliance_typeList", "txtdescription", "Stove"},
                New Object() {"brand", "brandList", "txtmanufacturer", "Acme"},
                New Object() {"color", "colorList", "txtdescription", "Teal"},
                New Object() {"job_status", "job_statusList", "txtDescription", "Waiting"},
                New Object() {"job_type", "job_typeList", "txtdescription", "Painting"},
                New Object() {"lease_status", "lease_statusList", "txtdescription", "Pending"},
                New Object() {"lease_type", "lease_typeList", "txtdescription", "Yearly"},
                New Object() {"payment_type", "payment_typeList", "txtdescription", "Money order"},
                New Object() {"priority_type", "priority_typeList", "txtDescription", "Urgent"},
                New Object() {"property_status", "property_statusList", "txtdescription", "Renovating"},
                New Object() {"property_type", "property_typeList", "txtdescription", "Duplex"},
                New Object() {"referral_type", "referral_typeList", "txtdescription", "Newspaper"},
                New Object() {"relationship", "relationshipList", "txtdescription", "Cousin"},
                New Object() {"tenant_activity_type", "tenant_activity_typeList", "txtdescription", "Phone call"},
                New Object() {"tenant_status", "tenant_statusList", "txtdescription", "Evicted"},
                New Object() {"tenant_type", "tenant_typeList", "txtdescription", "Student"},
                New Object() {"termination_type", "termination_typeList", "txtDescription", "Moved away"},
                New Object() {"trans_status", "trans_statusList", "txtdescription", "Held"},
                New Object() {"vendor_type", "vendor_typeList", "txtvendor_type", "Plumber"}
            }
        End Get
    End Property

    <Theory, MemberData(NameOf(Lookups))>
    Public Sub LookupIsListedAddedOpenedChangedGuardedAndDeleted(ByVal entity As String, ByVal listForm As String, ByVal field As String, ByVal value As String)
        Registered.Install()
        Dialogs.Watch(DialogResult.Yes)
        Screens.AddElsewhere(entity)
        Dim mdi As New P3Mdi
        mdi.Show()
        Dim list As Form = Screens.OpenList(mdi, listForm)
        Assert.Equal(Screens.Keys(entity), Screens.Rows(list, entity).Keys.OrderBy(Function(k) k))
        Dim before As Integer = Screens.Rows(list, entity).Count

        ' New: an empty detail form; saving it adds a record the list shows.
        Dim detail As Form = Screens.Click(mdi, list, "cmdNew")
        Assert.Equal("", Screens.Text(detail, field))
        Screens.Type(detail, field, value)
        Screens.Click(mdi, detail, "cmdSave")
        Assert.Empty(Dialogs.Seen)
        Dim key As String = CStr(detail.GetType().GetProperty("KeyValue").GetValue(detail))
        Assert.Equal(value, Registered.Sql("SELECT " & field.Substring(3) & " FROM " & entity & " WHERE " & entity & "_id = '" & key & "'").Rows(0)(0))
        detail.Close()
        Screens.Click(mdi, list, "cmdRefresh")
        Assert.Equal(before + 1, Screens.Rows(list, entity).Count)

        ' The saved record opens from the list with its values; a change saves and shows.
        Screens.Select(list, entity, key)
        detail = Screens.Click(mdi, list, "cmdDetail")
        Assert.Equal(value, Screens.Text(detail, field))
        Screens.Type(detail, field, value & " 2")
        Screens.Click(mdi, detail, "cmdSave")
        Assert.Empty(Dialogs.Seen)
        Screens.Click(mdi, list, "cmdRefresh")
        Assert.Contains(value & " 2", Screens.Rows(list, entity)(key))

        ' Another user saved the record meanwhile: this save is refused.
        Registered.Sql("UPDATE " & entity & " SET lastupdated = DATEADD(day, 1, GETDATE()), lastuser_id = 'other' WHERE " & entity & "_id = '" & key & "'")
        Screens.Type(detail, field, value & " 3")
        Screens.Click(mdi, detail, "cmdSave")
        Assert.Contains(Dialogs.Seen, Function(m) m.Contains("This record has been changed by [other]"))
        detail.Close()

        ' Delete removes it from the table and the list.
        Dialogs.Watch(DialogResult.Yes)
        Screens.Select(list, entity, key)
        Screens.Click(mdi, list, "cmdDelete")
        Assert.False(Screens.Rows(list, entity).ContainsKey(key))
        Assert.Equal(0, Registered.Sql("SELECT * FROM " & entity & " WHERE " & entity & "_id = '" & key & "'").Rows.Count)
        mdi.Close()
    End Sub

End Class

''' <summary>Drives the program's list and detail forms as a user does.</summary>
Public Module Screens

    Public Function OpenList(ByVal mdi As Form, ByVal listForm As String) As Form
        Dim list As Form = CType(Activator.CreateInstance(GetType(P3Mdi).Assembly.GetType("p3_gui." & listForm, True, True)), Form)
        list.MdiParent = mdi
        list.Show()
        Dialogs.Pump()
        Return list
    End Function

    Public Function Find(ByVal f As Form, ByVal name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    ''' <summary>Clicks a button; returns the MDI child the click opened, if any.</summary>
    Public Function Click(ByVal mdi As Form, ByVal f As Form, ByVal button As String) As Form
        Dim open As New List(Of Form)(mdi.MdiChildren)
        CType(Find(f, button), Button).PerformClick()
        Dialogs.Pump()
        Return mdi.MdiChildren.FirstOrDefault(Function(c) Not open.Contains(c))
    End Function

    Public Function Text(ByVal f As Form, ByVal field As String) As String
        Return Find(f, field).Text
    End Function

    Public Sub Type(ByVal f As Form, ByVal field As String, ByVal value As String)
        Find(f, field).Text = value
    End Sub

    ''' <summary>The list's rows by key, with the text of their columns.</summary>
    Public Function Rows(ByVal list As Form, ByVal entity As String) As Dictionary(Of String, String)
        Dim lvw As ListView = CType(Find(list, "lvw" & entity), ListView)
        Return lvw.Items.Cast(Of ListViewItem).ToDictionary(Function(i) CStr(i.Tag), Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
    End Function

    Private Function BySite(ByVal entity As String) As Boolean
        Return Registered.Sql("SELECT * FROM " & entity & " WHERE 1 = 0").Columns.Contains("site_id")
    End Function

    ''' <summary>A record the list must not show: of site 2, or of another company where records are the company's.</summary>
    Public Sub AddElsewhere(ByVal entity As String)
        If BySite(entity) Then
            Registered.Sql("INSERT INTO " & entity & " (" & entity & "_id, co_id, site_id) VALUES ('ELSEWHERE', '" & P3_UI_Module.CoID & "', 2)")
        Else
            Registered.Sql("INSERT INTO " & entity & " (" & entity & "_id, co_id) VALUES ('ELSEWHERE', '" & P3_UI_Module.CoID.Substring(1) & "')")
        End If
    End Sub

    ''' <summary>The keys of the entity's records of the current company and site.</summary>
    Public Function Keys(ByVal entity As String) As IEnumerable(Of String)
        Return Registered.Sql("SELECT " & entity & "_id FROM " & entity & " WHERE co_id = '" & P3_UI_Module.CoID & "'" & If(BySite(entity), " AND site_id = " & P3_UI_Module.SiteID, "")).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).OrderBy(Function(k) k).ToList()
    End Function

    Public Sub [Select](ByVal list As Form, ByVal entity As String, ByVal key As String)
        Dim lvw As ListView = CType(Find(list, "lvw" & entity), ListView)
        For Each i As ListViewItem In lvw.Items
            i.Selected = (CStr(i.Tag) = key)
        Next
    End Sub

End Module
