Imports p3_gui

Public Class FormsTests

    ''' <summary>
    ''' Every form class of the program, created as the program creates it and shown in the main
    ''' window as ViewEntityListManager shows its forms, opens and closes without an exception.
    ''' None shows an error window or a message while it opens, but the error window its own error.
    ''' </summary>
    <Fact>
    Public Sub EveryFormOpensAndCloses()
        Registered.Install()
        Dialogs.Watch()
        Dim failed As New List(Of String)
        Dim expected As New Dictionary(Of Type, String) From {{GetType(frmMessage), "shown"}}
        ' The records the tenant window and the letter list open these forms on, as they do.
        Dim tenant As P3Logic.clstenant = WorkOrderTests.LetUnit("Flora", "Forms")
        Dim charge As New P3Logic.clstrans With {.tenant_id = tenant.tenant_id}
        charge.InsertRecord(P3_UI_Module.CoID, 1, Registered.UserID)
        Dim letter As String = IO.Path.GetTempFileName()
        Dim mdi As New P3Mdi
        mdi.Show()
        For Each t As Type In GetType(P3Mdi).Assembly.GetTypes().Where(Function(c) GetType(Form).IsAssignableFrom(c) AndAlso Not c.IsAbstract).OrderBy(Function(c) c.Name)
            Try
                Dim f As Form = If(t Is GetType(frmMessage), New frmMessage(New Exception("shown"), "FormsTests", ""), Activator.CreateInstance(t))
                ' job's Add Activity hands the new activity window its job before showing it.
                If TypeOf f Is frmNewJobActivity Then DirectCast(f, frmNewJobActivity).myJob = New P3Logic.clsjob
                If TypeOf f Is lease Then DirectCast(f, lease).KeyValue = New P3Logic.clsBusinessLogic().GetTenantLeaseIDByTenantID(tenant.tenant_id, 1, P3_UI_Module.CoID)
                If TypeOf f Is trans Then DirectCast(f, trans).KeyValue = charge.trans_id
                If TypeOf f Is frmP3Editor Then DirectCast(f, frmP3Editor).Filename = letter
                If Not f.IsMdiContainer Then f.MdiParent = mdi
                Dialogs.Seen.Clear()
                f.Show()
                Dialogs.Pump()
                Dim shown = Dialogs.Seen.Select(Function(m) m.Trim()).Distinct().Where(Function(m) Not (expected.ContainsKey(t) AndAlso expected(t) = m))
                If shown.Any() Then failed.Add(t.Name & " shows: " & String.Join(" | ", shown))
                f.Close()
                f.Dispose()
            Catch ex As Exception
                failed.Add(t.Name & ": " & ex.ToString())
                ' A child that fails while it opens leaves Mono's MDI window unusable for the next.
                mdi.Close()
                mdi = New P3Mdi
                mdi.Show()
            End Try
        Next
        mdi.Close()
        IO.File.Delete(letter)
        Assert.True(failed.Count = 0, String.Join(vbLf, failed))
    End Sub

End Class
