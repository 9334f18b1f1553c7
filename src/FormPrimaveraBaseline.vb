''' <summary>
''' Imports a Primavera schedule baseline into the OBVOBEX tables, from either a P3 project opened
''' through a late-bound P3Session COM object or a P6 database read over SqlClient. The radio
''' buttons pick the source and swap the P3 and P6 group boxes. Each path unlocks its next group box
''' only after the step before it succeeds: connect, then choose a project, then load. Loading walks
''' CADLayer(1) to CADLayer(numOfLayers), looks up the activity with the same ID, and turns its
''' percent complete and dates into an insert statement. Every statement is appended to
''' XMLfileString as a z:row element with a sql_query attribute, in four batches each opened by
''' startXML and closed by endXML: delete old layer rows, update the project dates, insert the
''' layers, and set primavera_status to 1.
''' </summary>
Public Class FormPrimaveraBaseline


    ''' <summary>
    ''' Count of entries filled in ActivityCode and ActivityCodeDescription; both arrays are filled
    ''' from index 1, so slot 0 stays unused and at most 100 codes fit.
    ''' </summary>
    Private numberOfActivityCodes As Integer
    Private ActivityCode(100) As String
    Private ActivityCodeDescription(100) As String
    Private P3Username As String
    Private P3Password As String
    Private P3Path As String
    Private actCode, actCodeValue

    ''' <summary>
    ''' Parallel to the items of ComboBoxP6Baseline: the proj_id at index n belongs to the project
    ''' name at combo index n, which is how SelectedIndex is turned back into an ID.
    ''' </summary>
    Private P6ProjectIDs(500) As Integer
    Private P6ProjectID As Integer
    Private P6ProjectShortName As String
    Private isP6ConnectionSuccessful As Boolean
    ''' <summary>
    ''' Set from the project's update_date when a P6 project is selected, and written as
    ''' project_data_date when that project is loaded.
    ''' </summary>
    Private P6DataDate As Date
    Private PrimaveraType As String

    ''' <summary>
    ''' comp6 and drp6 are shared by the connect handler and the selection handler; each reader is
    ''' closed before the command runs again on the same connection.
    ''' </summary>
    Dim comp6 As New SqlClient.SqlCommand
    Dim conp6 As New SqlClient.SqlConnection
    Dim drp6 As SqlClient.SqlDataReader
    Dim i As Integer

    ''' <summary>
    ''' Late-bound COM session; every call on it, and on the abstracts and projects it returns, is
    ''' resolved at run time.
    ''' </summary>
    Private m_p3session As Object
    Private retVal As Object
    Private P3BaselineProject As String
    ''' <summary>
    ''' BL_ objects hold the chosen baseline project and TAR_ objects hold its target(1) project;
    ''' the P3 load reads current dates from the first and early dates from the second.
    ''' </summary>
    Private BL_Abstract, BL_Project As Object
    Private TAR_Project, TAR_Abstract As Object

    ''' <summary>
    ''' Form-level P6 connection, opened once by ButtonConnectP6 and then reused by the project
    ''' selection handler.
    ''' </summary>
    Dim con As New SqlClient.SqlConnection

    Private Sub FormPrimaveraBaseline_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

    End Sub

    Private Sub FormPrimaveraBaseline_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sizes the form to the version group box and stacks the P6 box at the P3 box's left edge,
        ' so toggling Visible swaps them in the same place.
        Me.Width = GroupBoxPrimaveraVersion.Width + 30
        GroupBoxP6.Left = GroupBoxP3.Left
        ' The connect button stays usable only while no P6 connection is recorded, which keeps
        ' Open from being called on a connection that is already open.
        If isP6ConnectionSuccessful = True Then
            ButtonConnectP6.Enabled = False
        Else
            ButtonConnectP6.Enabled = True
        End If
        ' All P3 steps start locked; login enables the project box, and a project with a target
        ' enables the project info box.
        GroupBoxP3UserInfo.Enabled = False
        GroupBoxP3Project.Enabled = False
        GroupBoxP3ProjectInfo.Enabled = False
        If con.State = ConnectionState.Open Then
            GroupBoxP6ProjectInfo.Enabled = True
        Else
            GroupBoxP6ProjectInfo.Enabled = False
        End If

        ButtonLoadP6baselineProject.Enabled = False
    End Sub

    Private Sub RadioButtonP6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonP6.CheckedChanged
        PrimaveraType = "P6"
        GroupBoxP3.Visible = False
        GroupBoxP6.Visible = True
    End Sub

    Private Sub RadioButtonP3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonP3.CheckedChanged
        PrimaveraType = "P3"
        GroupBoxP3.Visible = True
        GroupBoxP6.Visible = False
    End Sub

    Private Sub ButtonConnectP6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonConnectP6.Click
        Dim sDoc As New Xml.XmlDocument

        Try
            ' Settings come from the first root element of settings.xml in the working directory;
            ' on any failure the message is shown, the connection dialog opens, and the code
            ' carries on with whatever the v-variables then hold.
            sDoc.Load(System.IO.Directory.GetCurrentDirectory() & "\settings.xml")
            vservername = sDoc.GetElementsByTagName("root").Item(0).Attributes("servername").Value
            vdbname = sDoc.GetElementsByTagName("root").Item(0).Attributes("dbname").Value
            vusername = sDoc.GetElementsByTagName("root").Item(0).Attributes("username").Value
            vpassword = sDoc.GetElementsByTagName("root").Item(0).Attributes("password").Value
        Catch ex As Exception
            MsgBox(ex.Message)
            FormP6Connection.ShowDialog()
        End Try

        con.ConnectionString = "Data Source=" & vservername & _
               ";Initial Catalog= " & vdbname & " ;UID=" & vusername & _
               ";Password=" & vpassword & ";"
        ' A failed Open leaves the connect button enabled so the user can retry after the
        ' connection dialog closes.
        Try
            con.Open()
        Catch ex As Exception
            MsgBox(ex.Message)
            FormP6Connection.ShowDialog()
            Exit Sub
        End Try

        ButtonConnectP6.Enabled = False

        ' Fills the combo and P6ProjectIDs in one pass, so the two stay index-aligned.
        comp6.CommandText = "select proj_short_name, proj_id from project"
        comp6.Connection = con

        drp6 = comp6.ExecuteReader

        ComboBoxP6Baseline.Items.Clear()
        i = 0
        Do While (drp6.Read)
            ComboBoxP6Baseline.Items.Add(drp6.Item(0))
            ' Grows the ID array by doubling when it is full: with 501 slots (0 to 500), row 501
            ' makes i exceed the upper bound, and the array is resized to upper bound 1002 with
            ' its values kept.
            If i > UBound(P6ProjectIDs) Then ReDim Preserve P6ProjectIDs(2 * i)
            P6ProjectIDs(i) = drp6.Item(1)
            i = i + 1
        Loop
        comp6.Dispose()
        ' The reader must be closed before comp6 runs again on the same connection in the
        ' selection handler.
        drp6.Close()

        GroupBoxP6ProjectInfo.Enabled = True
        ButtonConnectP6.Enabled = False
    End Sub

    Private Sub ButtonOpenThisP6Project_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Tries the standard login with an empty password first; openP3 replaces these values with the
    ''' text boxes only after a failed login has enabled GroupBoxP3UserInfo.
    ''' </summary>
    Private Sub tryStdLogin()
        'retVal in this subroutine is the session object
        'this function is to check if current user is the standar login or user's username
        P3Username = "STDLOGIN"
        P3Password = ""
        runP3()
    End Sub

    Private Sub runP3()
        'this function is to run the P3 Session Object
        On Error GoTo runP3Error
        ' A failure to create the COM object jumps to the message below, and the P3 boxes stay
        ' locked.
        m_p3session = CreateObject("P3Session")
        openP3()
        Exit Sub
runP3Error:
        MsgBox("Unable to connect P3. Please check P3 is installed and working properly and then try again." & vbCrLf & Err.Description, vbCritical, "P3 Error")
        Err.Clear()
    End Sub

    Private Sub openP3()
        'this function is just to check the user's rights to proceed or not
        If GroupBoxP3UserInfo.Enabled = True Then
            P3Username = Trim(TextBoxP3username.Text)
            P3Password = Trim(TextBoxP3Password.Text)
        End If
        Err.Clear()
        On Error GoTo open

        'When a login request is successful, retVal is set to true
        retVal = Me.m_p3session.login(P3Username, P3Password, False)

        If CBool(retVal) Then
        Else
            ' When the first login returns False with the access-denied description, the login is
            ' tried once more with a different password and True as the third argument.
            If Err.Description = "Error: Access denied." Then
                Err.Clear()
                P3Password = "<P3_PASSWORD>"
                retVal = Me.m_p3session.login(P3Username, P3Password, True)
            End If
            ' Any remaining error or False result ends at the open label, which unlocks the user
            ' name and password fields for the next attempt.
            If Err.Number <> 0 Or Not CBool(retVal) Then GoTo open
        End If
        Err.Clear()
        ' Success locks the connect step and opens project selection.
        GroupBoxConnectP3.Enabled = False
        GroupBoxP3Project.Enabled = True
        Exit Sub
open:
        MsgBox("Unable to connect. Please enter correct username and password." & Err.Description)
        GroupBoxP3UserInfo.Enabled = True
    End Sub

    Private Sub GroupBoxP3_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBoxP3.Enter

    End Sub

    Private Sub GroupBoxPrimaveraVersion_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBoxPrimaveraVersion.Enter

    End Sub

    Private Sub ButtonTestP3Connection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTestP3Connection.Click
        ' retVal is reused here to hold the message box answer; only OK starts the login.
        retVal = MsgBox("Please Close Primavera Project Planner and click on OK button", vbOKCancel)

        If retVal = MsgBoxResult.Ok Then
            tryStdLogin()
        End If

    End Sub

    Private Sub ButtonOpenP3BaselineProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOpenP3BaselineProject.Click


        If OpenFileDialogP3.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If
        P3Path = GetDosFolderPath(System.IO.Path.GetDirectoryName(OpenFileDialogP3.FileName))
        TextBoxP3BaselinePath.Text = P3Path
        ' The project name is the first four characters of the chosen file name, so "WXYZ01.ext"
        ' gives "WXYZ".
        P3BaselineProject = Mid(System.IO.Path.GetFileName(OpenFileDialogP3.FileName), 1, 4)
        TextBoxP3BaselineProject.Text = P3BaselineProject
        ' The session's project path must be set before the abstract is looked up by that
        ' four-character name.
        m_p3session.currentprojectpath = P3Path
        'To get the title of a project include the following procedure.
        BL_Abstract = m_p3session.projectabstracts(P3BaselineProject)
        Dim target1 As String
        target1 = BL_Abstract.target1name
        ' A baseline with no target(1) is rejected and all projects are closed, because the load
        ' reads early dates from the target project.
        If target1 = "" Then
            MsgBox("Target Project Not Attached. Please select a project with target(1)", MsgBoxStyle.Information, "Error")
            BL_Project = Nothing
            m_p3session.closeallprojects()
        Else
            TAR_Abstract = m_p3session.projectabstracts(target1)
            TextBoxP3ProjectTitle.Text = BL_Abstract.title
            BL_Project = m_p3session.openproject(BL_Abstract)
            TAR_Project = m_p3session.openproject(target1)
            GroupBoxP3ProjectInfo.Enabled = True
            ComboBoxZones.Items.Clear()
            numberOfActivityCodes = 0
            ' Lists every activity code of the baseline in ComboBoxZones and copies its name and
            ' description into the arrays from index 1 upward.
            For Each actCode As Object In BL_Project.activitycodes
                ComboBoxZones.Items.Add(actCode.name)
                numberOfActivityCodes += 1
                ActivityCode(numberOfActivityCodes) = actCode.name
                ActivityCodeDescription(numberOfActivityCodes) = actCode.description
            Next

        End If
    End Sub

    Private Sub ComboBoxP6LevelActivityCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' When the form is shown modally, setting DialogResult closes it.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub ComboBoxP6Baseline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxP6Baseline.Click
    End Sub

    Private Sub ComboBoxP6Baseline_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxP6Baseline.LostFocus
    End Sub

    Private Sub ComboBoxP6Baseline_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxP6Baseline.SelectedIndexChanged
        ' The selected index is mapped back to proj_id through P6ProjectIDs; the scalar shows the
        ' short name, and the reader loop keeps the update_date of the last row returned.
        comp6.CommandText = "select Proj_short_name, update_date from project where proj_id = " & P6ProjectIDs(ComboBoxP6Baseline.SelectedIndex) & ""
        comp6.Connection = con
        MsgBox(comp6.ExecuteScalar)
        drp6 = comp6.ExecuteReader
        Do While (drp6.Read)
            P6DataDate = drp6.Item(1)
        Loop
        drp6.Close()
        ' The load button is enabled only when a real item is selected, not for index -1.
        If ComboBoxP6Baseline.SelectedIndex > -1 Then
            ButtonLoadP6baselineProject.Enabled = True
        End If
    End Sub

    Private Sub ButtonLoadP3baselineProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLoadP3baselineProject.Click
        Dim percentComplete
        Dim actCodeval As String
        Dim actCodeStartValue As Integer
        Dim P3Activity, TargetToCompare
        Dim activityID As String
        SplashWait.Show()
        SplashWait.Refresh()

        startXML()
        ' First batch: clear this project's old layer rows so the inserts below do not add to
        ' them.
        sqlQuery = "delete from OBVOBEX_layers where project_id='" & projectID & "'"
        XMLfileString = XMLfileString & vbCrLf & "<z:row sql_query=" & Chr(34) & sqlQuery & Chr(34) & "/>"
        endXML()

        startXML()
        ' Second batch: copy the baseline's data date, latest early finish and start date onto the
        ' project row.
        sqlQuery = "update OBVOBEX_projects set project_data_date='" & BL_Project.projectabstract.datadate & "', project_finish_date='" & BL_Project.projectabstract.latestearlyfinish & "', project_start_date='" & BL_Project.projectabstract.startdate & "' where project_id='" & projectID & "'"
        XMLfileString = XMLfileString & vbCrLf & "<z:row sql_query=" & Chr(34) & sqlQuery & Chr(34) & "/>"
        endXML()

        startXML()
        ' With no zone selected, "0" is used as the zone value.
        If ComboBoxZones.SelectedIndex >= 0 Then
            actCodeval = ComboBoxZones.SelectedItem.ToString

            For actCodeStartValue = 1 To BL_Project.activitycodes.item(actCodeval).values.count
                'check if activity is assigned to that W, S and Z or not
            Next
        Else
            actCodeval = "0"
        End If
        ' Uses the form-level i, the same counter the P6 connect loop uses; layers run from 1 to
        ' numOfLayers.
        For i = 1 To numOfLayers
            activityID = CADLayer(i)
            P3Activity = BL_Project.activities.item(activityID)
            TargetToCompare = TAR_Project.activities.item(activityID)
            'an activity added since the target was saved compares with its own dates
            If TargetToCompare Is Nothing Then TargetToCompare = P3Activity
            ' An activity ID missing from the baseline adds no row for that layer.
            If P3Activity Is Nothing Then

            Else

                If actCodeval = "0" Then
                    actCodeStartValue = 0
                Else
                    For actCodeStartValue = 1 To numberOfActivityCodes
                        If P3Activity.activitycodes.item(actCodeval).value = actCodeval Then
                        End If
                    Next
                End If
                percentComplete = P3Activity.percentcomplete

                ' Columns depend on progress: at 0% no actual dates are written, at 100% both
                ' actual start and actual finish are written, and otherwise only actual start; e_s
                ' and e_f always come from the target project and p_s and p_f from the baseline.
                If percentComplete = 0 Then
                    sqlQuery = "insert into OBVOBEX_layers (project_id,activity_id,pct,activity_description,e_s,e_f,p_s,p_f) values('" & projectID & "','" & SqlText(activityID) & "','" & P3Activity.percentcomplete & "','" & Replace(P3Activity.description, "'", "") & "','" & TargetToCompare.earlystart & "','" & TargetToCompare.earlyfinish & "','" & P3Activity.earlystart & "','" & P3Activity.earlyfinish & "')"
                ElseIf percentComplete = 100 Then
                    sqlQuery = "insert into OBVOBEX_layers (project_id,activity_id,pct,activity_description,e_s,e_f,a_s,a_f,p_s,p_f) values('" & projectID & "','" & SqlText(activityID) & "','" & P3Activity.percentcomplete & "','" & Replace(P3Activity.description, "'", "") & "','" & TargetToCompare.earlystart & "','" & TargetToCompare.earlyfinish & "','" & P3Activity.actualstart & "','" & P3Activity.actualfinish & "','" & P3Activity.earlystart & "','" & P3Activity.earlyfinish & "')"
                Else
                    sqlQuery = "insert into OBVOBEX_layers (project_id,activity_id,pct,activity_description,e_s,e_f,a_s,p_s,p_f) values('" & projectID & "','" & SqlText(activityID) & "','" & P3Activity.percentcomplete & "','" & Replace(P3Activity.description, "'", "") & "','" & TargetToCompare.earlystart & "','" & TargetToCompare.earlyfinish & "','" & P3Activity.actualstart & "','" & P3Activity.earlystart & "','" & P3Activity.earlyfinish & "')"
                End If
                ' Ampersands and double quotes are removed before escaping, so only <, > and
                ' apostrophes become entities; an ID like A'1 becomes A''1 through SqlText and
                ' then A&apos;&apos;1 in the attribute, which an XML parser reads back as A''1.
                sqlQuery = Replace(sqlQuery, "&", "")
                sqlQuery = Replace(sqlQuery, Chr(34), "")
                XMLfileString = XMLfileString & vbCrLf & "<z:row sql_query=" & Chr(34) & System.Security.SecurityElement.Escape(sqlQuery) & Chr(34) & "/>"
            End If
        Next

        endXML()

        startXML()
        ' Last batch marks the project as having Primavera data loaded.
        sqlQuery = "update OBVOBEX_projects set primavera_status='1' where project_id='" & projectID & "'"
        XMLfileString = XMLfileString & vbCrLf & "<z:row sql_query=" & Chr(34) & sqlQuery & Chr(34) & "/>"

        endXML()

        ' Releases the P3 projects and session before the application ends, so the user must
        ' restart and go on to step 3.
        BL_Abstract = Nothing
        Me.m_p3session.closeallprojects()
        Me.m_p3session.logout()
        BL_Project = Nothing
        m_p3session = Nothing

        SplashWait.Visible = False
        MsgBox("Restart the program, select this project and click on step 3 button.")
        End
        Me.Visible = False
    End Sub

    Private Sub ButtonLoadP6baselineProject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLoadP6baselineProject.Click
        ' Guards against loading with nothing selected, although the button is enabled only after
        ' a selection.
        If ComboBoxP6Baseline.SelectedIndex = -1 Then
            MsgBox("Please select a value from list box")
        Else
            SplashWait.Show()
            SplashWait.Refresh()

            startXML()
            sqlQuery = "delete from OBVOBEX_layers where project_id='" & projectID & "'"
            XMLfileString = XMLfileString & vbCrLf & "<z:row sql_query=" & Chr(34) & sqlQuery & Chr(34) & "/>"
            endXML()


            startXML()
            ' P6DataDate holds the value taken from update_date when the project was selected.
            sqlQuery = "update OBVOBEX_projects set project_data_date='" & P6DataDate & "' where project_id='" & projectID & "'"
            XMLfileString = XMLfileString & vbCrLf & "<z:row sql_query=" & Chr(34) & sqlQuery & Chr(34) & "/>"
            endXML()

            startXML()
            ' A separate connection is opened for the per-layer queries and closed after the loop.
            Dim comp As New SqlClient.SqlCommand
            Dim conp As New SqlClient.SqlConnection
            conp.ConnectionString = "Data Source=" & vservername & _
                   ";Initial Catalog= " & vdbname & " ;UID=" & vusername & _
                   ";Password=" & vpassword & ";"
            conp.Open()

            For i = 1 To numOfLayers
                'bring the value of w,s or z for this activity
                Dim P6Query As String
                Dim activityID As String
                activityID = CADLayer(i)
                ' proj_id comes from the index-aligned array and is inlined, while the layer name
                ' is passed as a parameter.
                P6Query = "select * from task where proj_id  = " & P6ProjectIDs(ComboBoxP6Baseline.SelectedIndex) & " and task_code=@task_code"
                comp.CommandText = P6Query
                comp.Parameters.Clear()
                ' A missing layer name is sent as an empty string instead of a null parameter
                ' value.
                comp.Parameters.AddWithValue("@task_code", If(activityID, String.Empty))

                comp.Connection = conp
                Dim drp6 As SqlClient.SqlDataReader
                drp6 = comp.ExecuteReader


                Dim task_name As String
                Dim actual_percentage As Single
                'Object, not Date: a date the task does not have comes as DBNull and is sent as null
                Dim target_start_date, target_end_date, early_start_date, early_end_date As Object
                Dim act_start_date, act_end_date As Object

                ' A layer with no matching task adds no row.
                If drp6.HasRows Then
                    While drp6.Read
                        task_name = drp6.Item("task_name")
                        actual_percentage = drp6.Item("phys_complete_pct")
                        target_start_date = drp6.Item("target_start_date")
                        target_end_date = drp6.Item("target_end_date")
                        early_start_date = drp6.Item("early_start_date")
                        early_end_date = drp6.Item("early_end_date")
                        ' Case 100 is tested before Is > 0, so a finished task gets both actual
                        ' dates, a task in progress (for example 45.5) gets only the actual start,
                        ' and 0 gets none.
                        Select Case actual_percentage
                            Case 100
                                act_start_date = drp6.Item("act_start_date")
                                act_end_date = drp6.Item("act_end_date")
                                sqlQuery = "insert into OBVOBEX_layers (project_id,activity_id,pct,activity_description,e_s,e_f,p_s,p_f,a_s,a_f) values('" & projectID & "','" & SqlText(activityID) & "','" & CStr(actual_percentage) & "','" & Replace(task_name, "'", "") & "'," & SqlDate(target_start_date) & "," & _
                                SqlDate(target_end_date) & "," & SqlDate(early_start_date) & "," & SqlDate(early_end_date) & "," & SqlDate(act_start_date) & "," & SqlDate(act_end_date) & ")"
                            Case Is > 0
                                act_start_date = drp6.Item("act_start_date")
                                sqlQuery = "insert into OBVOBEX_layers (project_id,activity_id,pct,activity_description,e_s,e_f,p_s,p_f,a_s) values('" & projectID & "','" & SqlText(activityID) & "','" & CStr(actual_percentage) & "','" & Replace(task_name, "'", "") & "'," & SqlDate(target_start_date) & "," & _
                                SqlDate(target_end_date) & "," & SqlDate(early_start_date) & "," & SqlDate(early_end_date) & "," & SqlDate(act_start_date) & ")"
                            Case 0
                                sqlQuery = "insert into OBVOBEX_layers (project_id,activity_id,pct,activity_description,e_s,e_f,p_s,p_f) values('" & projectID & "','" & SqlText(activityID) & "','" & CStr(actual_percentage) & "','" & Replace(task_name, "'", "") & "'," & SqlDate(target_start_date) & "," & _
                                SqlDate(target_end_date) & "," & SqlDate(early_start_date) & "," & SqlDate(early_end_date) & ")"
                        End Select

                        sqlQuery = Replace(sqlQuery, "&", "")
                        sqlQuery = Replace(sqlQuery, Chr(34), "")
                        XMLfileString = XMLfileString & vbCrLf & "<z:row sql_query=" & Chr(34) & System.Security.SecurityElement.Escape(sqlQuery) & Chr(34) & "/>"

                        ' Only the first task row per task code is used.
                        Exit While
                    End While
                End If

                drp6.Close()

            Next
            conp.Close()
            endXML()

            startXML()
            sqlQuery = "update OBVOBEX_projects set primavera_status='1' where project_id='" & projectID & "'"
            XMLfileString = XMLfileString & vbCrLf & "<z:row sql_query=" & Chr(34) & sqlQuery & Chr(34) & "/>"
            endXML()

            SplashWait.Visible = False
            MsgBox("Restart the program, select this project and click on step 3 button.")
            ' Setting DialogResult closes the form when it is shown modally; unlike the P3 path,
            ' the application keeps running.
            Me.DialogResult = DialogResult.OK

        End If

    End Sub

    Private Sub ComboBoxP6Baseline_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxP6Baseline.SelectionChangeCommitted

    End Sub

    Private Function SqlDate(ByVal value As Object) As String
        ' DBNull becomes the bare SQL keyword null; any other value is converted to a date and
        ' quoted in the text form of the current culture.
        If IsDBNull(value) Then Return "null"
        Return "'" & CStr(CDate(value)) & "'"
    End Function

    Private Function SqlText(ByVal value As String) As String
        ' Nothing becomes an empty string, and each apostrophe is doubled for SQL, so Zone'A
        ' becomes Zone''A.
        If value Is Nothing Then Return String.Empty
        Return value.Replace("'", "''")
    End Function
End Class
