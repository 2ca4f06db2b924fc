Imports p3_gui

Public Class FormsTests

    ''' <summary>
    ''' Every form class of the program, created as the program creates it and shown in the main
    ''' window as ViewEntityListManager shows its forms, opens and closes without an exception.
    ''' (Messages and error windows that a form shows while it loads are answered, not judged here.)
    ''' </summary>
    <Fact>
    Public Sub EveryFormOpensAndCloses()
        Registered.Install()
        Dialogs.Watch()
        Dim failed As New List(Of String)
        Dim mdi As New P3Mdi
        mdi.Show()
        For Each t As Type In GetType(P3Mdi).Assembly.GetTypes().Where(Function(c) GetType(Form).IsAssignableFrom(c) AndAlso Not c.IsAbstract).OrderBy(Function(c) c.Name)
            Try
                Dim f As Form = If(t Is GetType(frmMessage), New frmMessage(New Exception("shown"), "FormsTests", ""), Activator.CreateInstance(t))
                ' job's Add Activity hands the new activity window its job before showing it.
                If TypeOf f Is frmNewJobActivity Then DirectCast(f, frmNewJobActivity).myJob = New P3Logic.clsjob
                If Not f.IsMdiContainer Then f.MdiParent = mdi
                f.Show()
                Dialogs.Pump()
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
        Assert.True(failed.Count = 0, String.Join(vbLf, failed))
    End Sub

End Class
