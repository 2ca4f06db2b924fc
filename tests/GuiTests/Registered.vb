Imports P3Logic
Imports p3_gui

' The forms share P3_UI_Module's state, as the program does: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What a registered install holds once CheckLicense has passed, made through the program's own
''' classes and SQL: a company (the row P3Register writes and the new-licensee procedure it
''' runs, which gives site 1 with its lists), a user allowed on that site, and the module state
''' that Main, CheckLicense and Login leave behind. Tests begin here, behind the licence check.
''' </summary>
Public Module Registered

    Public Const UserID As String = "tester"
    Public Const Password As String = "pass1"

    ''' <summary>The install's database: a new one each time, as the program holds one company.</summary>
    Public Conn As String

    ''' <summary>A new company with site 1 and an administrator, logged in on that site.</summary>
    Public Sub Install(Optional ByVal userType As clsco_user.P3UserType = clsco_user.P3UserType.Admin)
        Dim port As String = Environment.GetEnvironmentVariable("P3_SQL_PORT")
        If String.IsNullOrEmpty(port) Then port = "14330"
        Conn = "server=127.0.0.1," & port & ";initial catalog=t" & Guid.NewGuid().ToString("N") & ";user id=sa;password=p3;"
        P3_UI_Module.ConnectionString = Conn
        Call New clsLogicStartUp().SetConnectionString(Conn)
        Call New GLLogic.GLLogic().SetConnectionString(Conn)

        Dim co As String = "G" & Guid.NewGuid().ToString("N").Substring(0, 3).ToUpper()
        Dim company As New clsm_company
        company.description = "Company " & co
        company.billing_cycle = 30
        company.grace_period = 5
        company.InsertRecord(co, UserID)
        Sql("exec P3_system_new_licensee '" & co & "'")

        Dim user As New clsco_user
        user.user_id = UserID
        user.first_name = "Terry"
        user.last_name = "Tester"
        user.password = Password
        ' The user type is kept as the text co_user's combo saves and GetUserType reads.
        user.user_type = New String() {"Admin", "Technician", "Standard User", "Limited User", "No Access"}(userType - clsco_user.P3UserType.Admin)
        user.InsertRecord(co, 1, UserID)
        Dim permission As New clssite_permission
        permission.user_id = UserID
        permission.site_id = 1
        permission.InsertRecord(co, 1, UserID)

        ' What CheckLicense reads from a valid serial, and what Login sets.
        P3_UI_Module.CoID = co
        P3_UI_Module.MaxUnits = 1000
        P3_UI_Module.SiteID = 1
        P3_UI_Module.sSiteName = Sql("SELECT description FROM site WHERE co_id = '" & co & "' AND site_id = 1").Rows(0)(0)
        P3_UI_Module.thisUser = New clsco_user
        P3_UI_Module.thisUser.user_id = UserID
        P3_UI_Module.thisUser.GetRecord(co, 1, UserID)
        P3_UI_Module.thisConfig = New clsm_company
        P3_UI_Module.thisConfig.GetRecord(co, UserID)
    End Sub

    Public Function Sql(ByVal text As String) As DataTable
        Return New P3DataLib.classDataLib(Conn).GetDataTable(text)
    End Function

    ''' <summary>The first value of the first row.</summary>
    Public Function Scalar(ByVal text As String) As Object
        Return Sql(text).Rows(0)(0)
    End Function

End Module

''' <summary>
''' Answers the program's message boxes while a test drives a form: each box that opens is
''' recorded with its text and closed with Answer.
''' </summary>
Public Module Dialogs

    Public ReadOnly Seen As New List(Of String)
    Public Answer As DialogResult = DialogResult.OK
    Private WithEvents Watcher As Timer

    Public Sub Watch(Optional ByVal reply As DialogResult = DialogResult.OK)
        Seen.Clear()
        Answer = reply
        If Watcher Is Nothing Then
            Watcher = New Timer With {.Interval = 50}
            Watcher.Start()
        End If
    End Sub

    Private Sub Watcher_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Watcher.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                Seen.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
                f.DialogResult = Answer
            ElseIf TypeOf f Is frmMessage AndAlso f.Visible Then
                ' The program's error dialog: its text is the error.
                Seen.Add(DirectCast(f, frmMessage).txtMessage.Text)
                f.DialogResult = DialogResult.Cancel
            End If
        Next
    End Sub

    ''' <summary>Lets the forms paint and handle what is queued.</summary>
    Public Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Next
    End Sub

End Module
