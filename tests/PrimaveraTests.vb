Imports System.IO

Public Class PrimaveraTests
    Inherits JobTest

    ''' <summary>
    ''' The baseline tests run their steps here: project 7 is seeded and selected, check runs while
    ''' the modal form is shown, and During hides it and rethrows any failure from check.
    ''' </summary>
    Private Sub InBaseline(ByVal check As Action(Of OBVOBEX.FormPrimaveraBaseline))
        AttachedProject()
        During(Of OBVOBEX.FormPrimaveraBaseline)(Sub() Run(Forms.FormProjects, "ButtonPrimaveraProject_Click"), check)
    End Sub

    <Fact>
    Public Sub P3ConnectsWithTheStandardLogin()
        InBaseline(Sub(form)
                       form.RadioButtonP3.Checked = True
                       ' Message boxes from here on are answered OK instead of the default Yes.
                       Dialogs.Answer = DialogResult.OK
                       Run(form, "ButtonTestP3Connection_Click")
                       Assert.True(form.GroupBoxP3Project.Enabled)
                       Assert.False(form.GroupBoxConnectP3.Enabled)
                   End Sub)
    End Sub

    ''' <summary>Chooses P6, and has the P6 connection dialog, when it opens, name the P6 database stand-in.</summary>
    Private Sub GiveP6Connection(ByVal form As OBVOBEX.FormPrimaveraBaseline)
        form.RadioButtonP6.Checked = True
        ' OnForm is given every modal form that is not a message box, so the next such form must
        ' be FormP6Connection or the cast fails. The server name uses the host,port form to reach
        ' the test server's P6 database on P6Port.
        Dialogs.OnForm = Sub(f)
                             Dim connection As OBVOBEX.FormP6Connection = f
                             connection.TextBoxServerName.Text = "127.0.0.1," & P6Port
                             connection.TextBoxDBName.Text = "PMDB"
                             connection.TextBoxUsername.Text = "privuser"
                             connection.TextBoxPassword.Text = "privuser"
                             Run(connection, "ButtonOK_Click")
                         End Sub
    End Sub

    ''' <summary>Connects through the P6 connection dialog to the P6 database stand-in and loads its project.</summary>
    Private Sub LoadP6(ByVal form As OBVOBEX.FormPrimaveraBaseline)
        GiveP6Connection(form)
        Run(form, "ButtonConnectP6_Click")
        ' The P6 database holds one project, listed as TOWER; selecting it enables the load
        ' button, checked before loading.
        Assert.Equal({"TOWER"}, form.ComboBoxP6Baseline.Items.Cast(Of String)())
        form.ComboBoxP6Baseline.SelectedIndex = 0
        Assert.True(form.ButtonLoadP6baselineProject.Enabled)
        Run(form, "ButtonLoadP6baselineProject_Click")
    End Sub

    <Fact>
    Public Sub AFailedP6ConnectLeavesConnectToTryTheConnectionTheDialogGave()
        InBaseline(Sub(form)
                       ' settings.xml names a server that can't be reached (a remote named pipe, refused at once on Mono)
                       File.WriteAllText(Directory.GetCurrentDirectory() & "\settings.xml", "<root servername=""np:nohost"" dbname=""PMDB"" username=""privuser"" password=""privuser"" />")
                       ' The first connect reads this settings.xml and fails, but must leave
                       ' ButtonConnectP6 enabled; the second connect then uses what the dialog
                       ' gave and lists TOWER.
                       GiveP6Connection(form)
                       Run(form, "ButtonConnectP6_Click")
                       Assert.True(form.ButtonConnectP6.Enabled)
                       Run(form, "ButtonConnectP6_Click")
                       Assert.Equal({"TOWER"}, form.ComboBoxP6Baseline.Items.Cast(Of String)())
                   End Sub)
    End Sub

    <Fact>
    Public Sub P6ConnectListsADatabaseOfMoreThan501Projects()
        ' The recursive query adds projects 2 to 600, 599 rows, to the one already there, so all
        ' 600 must reach the combo, past 501.
        Server.P6.Execute("with recursive n(x) as (select 2 union all select x + 1 from n where x < 600) insert into project select x, 'P' || x, '2009-03-15' from n")
        InBaseline(Sub(form)
                       GiveP6Connection(form)
                       Run(form, "ButtonConnectP6_Click")
                       Assert.Equal(600, form.ComboBoxP6Baseline.Items.Count)
                   End Sub)
    End Sub

    <Fact>
    Public Sub P6BaselineLoadsTheActivitiesOfTheDrawingsLayers()
        ' ZONES2 names no layer of the drawing, so this task must not be loaded: only A100, A200
        ' and A300 come back.
        Server.P6.Execute("insert into task values (9, 1, 'ZONES2', 'Not in the drawing', 0, '2009-01-01', '2009-01-02', '2009-01-01', '2009-01-02', null, null)")
        ' A200's progress is a physical percent: it has no actual start yet
        Server.P6.Execute("update task set act_start_date = null where task_code = 'A200'")
        InBaseline(AddressOf LoadP6)

        ' the connection was kept where the next connect reads it
        Dim doc As New Xml.XmlDocument
        ' Single fails unless exactly one settings file was written under the working directory.
        doc.Load(Directory.GetFiles(Directory.GetCurrentDirectory(), "*settings.xml", SearchOption.AllDirectories).Single())
        Assert.Equal("127.0.0.1," & P6Port, doc.DocumentElement.GetAttribute("servername"))
        Assert.Equal("PMDB", doc.DocumentElement.GetAttribute("dbname"))

        Dim rows As List(Of Object()) = Server.Rows("select activity_id, pct, activity_description, e_s, e_f, p_s, p_f, a_s, a_f from OBVOBEX_layers order by activity_id")
        Assert.Equal({"A100", "A200", "A300"}, rows.Select(Function(r) r(0)))
        ' A100 keeps the values seeded in AttachedProject, now with times, and its pct comes back
        ' as a double.
        Assert.Equal({"A100", 100.0, "Foundations", "2009-01-05 00:00:00", "2009-02-01 00:00:00", "2009-01-05 00:00:00", "2009-02-01 00:00:00", "2009-01-06 00:00:00", "2009-02-03 00:00:00"}, rows(0))
        ' A200's planned dates now come from P6, and both its actual dates are empty after the
        ' update above.
        Assert.Equal({"A200", 40.0, "Frame", "2009-02-01 00:00:00", "2009-05-01 00:00:00", "2009-02-05 00:00:00", "2009-05-10 00:00:00", DBNull.Value, DBNull.Value}, rows(1))
        Assert.Equal(DBNull.Value, rows(2)(7))
        ' After the load, primavera_status is 1 and the data date is the seeded day.
        Assert.Equal({1L, "2009-03-15 00:00:00"}, Server.Rows("select primavera_status, project_data_date from OBVOBEX_projects")(0))
    End Sub

    <Fact>
    Public Sub AProjectLoadedFromP6OpensInTheViewerAtItsDataDate()
        ' a project that had no P3 load: P6 sends no start or finish
        InBaseline(Sub(form)
                       ' With the start and finish cleared, the viewer's range can come only from
                       ' the loaded activities.
                       Sql("update OBVOBEX_projects set project_start_date = null, project_finish_date = null, process_status = 1")
                       LoadP6(form)
                   End Sub)
        LogIn()
        Forms.FormProjects.ListBoxProjects.SelectedIndex = 0
        During(Of OBVOBEX.FormPD_Viewer)(Sub() Run(Forms.FormProjects, "ButtonPDViewer_Click"),
                                         Sub(viewer)
                                             ' its activities run from 5 January (A100) to 10 May 2009 (A200)
                                             Assert.Equal(125, viewer.TrackBarDate.Maximum)
                                             ' 125 and 69 count days from A100's start, to A200's
                                             ' finish and to the project's data date, so the track
                                             ' bar opens at the data date.
                                             Assert.Equal(69, viewer.TrackBarDate.Value)
                                             ' the bars' splitter stands at the data date, and all of the bars can be seen
                                             Assert.Equal(1010 + CInt(69 * Field(viewer, "barScale")) - 1000 + 2, viewer.SplitCBars.SplitterDistance)
                                             Dim bars As Rectangle = viewer.SplitC.Panel2.RectangleToScreen(viewer.SplitCBars.Bounds)
                                             ' Both rectangles are in screen coordinates, so the
                                             ' bars must lie wholly inside SplitC's second panel
                                             ' and inside GroupBoxActivities.
                                             Assert.True(viewer.SplitC.Panel2.RectangleToScreen(viewer.SplitC.Panel2.ClientRectangle).Contains(bars))
                                             Assert.True(viewer.GroupBoxActivities.RectangleToScreen(viewer.GroupBoxActivities.ClientRectangle).Contains(bars))
                                         End Sub)
    End Sub

    <Fact>
    Public Sub TheAboutBoxAndThePrimaveraWindowLeaveTheWindowBeneathEnabled()
        AttachedProject()
        ' OnForm closes the baseline window through its own handler, so the harness does not
        ' cancel it.
        Dialogs.OnForm = Sub(f) Run(f, "ButtonClose_Click")
        Run(Forms.FormProjects, "ButtonPrimaveraProject_Click")
        Assert.True(Forms.FormProjects.Enabled)

        Dialogs.OnForm = Sub(f) Run(f, "Button1_Click")
        ' The about box opened from FormLogin is closed through its Button1_Click.
        Run(Forms.FormLogin, "ButtonAbout_Click")
        Assert.True(Forms.FormLogin.Enabled)
    End Sub
End Class
