' What the tests share: a fresh server stand-in for each test, reached through the proxy setting
' as the program reaches it, and an answerer for the modal dialogs that the program opens.
Imports System.IO
Imports System.Net
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public MustInherit Class JobTest
    Implements IDisposable

    Public Const Port As Integer = 18181
    Public Const P6Port As Integer = 11533
    Protected ReadOnly Server As OBVOBEXServer.Server
    Protected ReadOnly Dialogs As New Dialogs
    Friend Shared ReadOnly Forms As OBVOBEX.My.MyProject.MyForms = OBVOBEX.My.MyProject.Forms

    Protected Sub New()
        Directory.SetCurrentDirectory(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "obvobex-work-" & Guid.NewGuid().ToString("N"))).FullName)
        Server = New OBVOBEXServer.Server(Port, Path.Combine(Path.GetTempPath(), "obvobex-tests"), P6Port)
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", Port)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dialogs.Dispose()
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        Application.DoEvents()
        Server.Stop()
    End Sub

    ''' <summary>Runs a private handler or method of the program's form, as its control's event would.</summary>
    Protected Shared Function Run(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        Dim method As MethodInfo = target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Try
            Return method.Invoke(target, If(args.Length = 0 And method.GetParameters().Length = 2, {target, EventArgs.Empty}, args))
        Catch ex As TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Throw
        End Try
    End Function

    Protected Shared Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(target)
    End Function

    ''' <summary>Logs the seed's user in through FormLogin.</summary>
    Protected Sub LogIn(Optional ByVal email As String = "planner@example.com", Optional ByVal password As String = "planner")
        Forms.FormLogin.Show()
        Forms.FormLogin.TextBoxEmail.Text = email
        Forms.FormLogin.TextBoxPassword.Text = password
        Run(Forms.FormLogin, "ButtonLogin_Click")
    End Sub

    ''' <summary>Runs check on the dialog of type T that open shows, then hides the dialog (closing some ends the program).</summary>
    Protected Sub During(Of T As Form)(ByVal open As Action, ByVal check As Action(Of T))
        Dim failure As Exception = Nothing
        Dim shown As Boolean = False
        Dialogs.OnForm = Sub(f)
                             If TypeOf f IsNot T Then Return
                             shown = True
                             Try
                                 check(f)
                             Catch ex As Exception
                                 failure = ex
                             End Try
                             f.Hide()
                         End Sub
        open()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        Assert.True(shown)
    End Sub

    ' A project with its drawing on the server and three activities: A100 done, A200 under way,
    ' A300 not started; it is chosen in FormProjects.
    Protected Sub AttachedProject()
        Sql("update dorlelio_users set login_count_obvobex = 10")
        Sql("insert into OBVOBEX_projects (project_id, project_name, user_id, autocad_status, primavera_status, project_data_date, project_start_date, project_finish_date) values (7, 'Tower', 1, 1, 1, '2009-03-15', '2009-01-01', '2009-12-31')")
        Sql("insert into OBVOBEX_layers values (7, 'A100', 100, 'Foundations', '2009-01-05', '2009-02-01', '2009-01-05', '2009-02-01', '2009-01-06', '2009-02-03')")
        Sql("insert into OBVOBEX_layers (project_id, activity_id, pct, activity_description, e_s, e_f, p_s, p_f, a_s) values (7, 'A200', 40, 'Frame', '2009-02-01', '2009-05-01', '2009-02-01', '2009-05-01', '2009-02-10')")
        Sql("insert into OBVOBEX_layers (project_id, activity_id, pct, activity_description, e_s, e_f, p_s, p_f) values (7, 'A300', 0, 'Roof', '2009-03-01', '2009-04-01', '2009-03-01', '2009-04-01')")
        File.WriteAllText(Path.Combine(Server.DrawingFolder, "7.DWG"), Dxf())
        LogIn()
        Forms.FormProjects.ListBoxProjects.SelectedIndex = 0
    End Sub

    Protected Function Scalar(ByVal sql As String) As Object
        Dim rows As List(Of Object()) = Server.Rows(sql)
        Return If(rows.Count = 0, Nothing, rows(0)(0))
    End Function

    Protected Sub Sql(ByVal sql As String)
        Server.Execute(sql, Nothing)
    End Sub
End Class

''' <summary>
''' Answers each modal dialog as it opens, from a timer that ticks inside the dialog's own message
''' loop: a message box is answered Yes (or as Answer says) and its text kept in Seen; another form
''' is passed to OnForm, then closed.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Public Answer As DialogResult = DialogResult.Yes
    Public OnForm As Action(Of Form)
    Private ReadOnly handled As New HashSet(Of Form)
    Private ReadOnly timers As New List(Of Timer)

    Public Sub New()
        Watch()
    End Sub

    ' A timer does not tick while its own Tick runs, so a dialog that OnForm opens gets a new one.
    Private Function Watch() As Timer
        Watch = New Timer With {.Interval = 100}
        AddHandler Watch.Tick, AddressOf timer_Tick
        timers.Add(Watch)
        Watch.Start()
    End Function

    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If (f.Modal Or f.GetType().Name = "MessageBoxForm") And Not handled.Contains(f) Then
                handled.Add(f)
                If f.GetType().Name = "MessageBoxForm" Then
                    Dim texts = f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f)))
                    Seen.Add(f.Text & ": " & String.Join(" ", texts))
                    f.DialogResult = Answer
                Else
                    Seen.Add(f.Name)
                    Dim nested As Timer = Watch()
                    If OnForm IsNot Nothing Then OnForm(f)
                    If f.Visible And f.DialogResult = DialogResult.None Then f.DialogResult = DialogResult.Cancel
                    nested.Dispose()
                End If
            End If
        Next
    End Sub

    ''' <summary>Picks value in Mono's colour or file dialog form f and runs its OK button's handler.</summary>
    Public Shared Sub Choose(ByVal f As Form, ByVal value As Object)
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic
        Dim owner As Object = f.GetType().GetField("owner", flags).GetValue(f)
        Dim kind As Type = If(TypeOf owner Is ColorDialog, GetType(ColorDialog), GetType(FileDialog))
        If TypeOf owner Is ColorDialog Then
            CType(kind.GetField("selectedColorPanel", flags).GetValue(owner), Panel).BackColor = value
            kind.GetMethod("OnClickOkButton", flags).Invoke(owner, {Nothing, EventArgs.Empty})
        Else
            CType(kind.GetField("fileNameComboBox", flags).GetValue(owner), ComboBox).Text = value
            kind.GetMethod("OnClickOpenSaveButton", flags).Invoke(owner, {Nothing, EventArgs.Empty})
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timers.ForEach(Sub(t) t.Dispose())
        ' disposed here, not left to a finalizer, where Mono's forms fail
        For Each f As Form In handled
            f.Dispose()
        Next
    End Sub
End Class
