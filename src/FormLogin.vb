''' <summary>
''' At load, the form fetches the whole user list as XML over HTTP into the shared recordset
''' rstUsers. A login click filters that recordset by the typed email and password, copies the
''' matched user's fields into shared variables, and wraps a login-count update in an XML row
''' between startXML and endXML. It then loads the projects and opens FormProjects. getUsersData
''' must have opened rstUsers before any login click. The link labels and the help link set
''' WebAddress before showing FormWebLink.
''' </summary>
Public Class FormLogin

    Dim usersdata As Object
    ''' <summary>
    ''' getUsersData opens this recordset and each login click filters it; a new Filter replaces the
    ''' last one, so every attempt searches all users again.
    ''' </summary>
    Dim rstUsers As New ADODB.Recordset
    Dim userscount As Integer
    Dim loginCount As Integer
    Private Sub ButtonLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLogin.Click

        Dim row As Integer = 0
        Dim strsql As String

        'Verify Customer against record in database
        Try
            ' Doubling each single quote keeps typed quotes inside the filter's string literals,
            ' so O'Neil becomes O''Neil.
            strsql = "User_email= '" & Replace(TextBoxEmail.Text, "'", "''") & "' AND " & "Password= '" & Replace(TextBoxPassword.Text, "'", "''") & "'"
            rstUsers.Filter = strsql
        Catch ex As Exception
            'an unfiltered record set would log in its first user, whatever the error's wording
            MsgBox("User Name and Password are not valid. Please try again")
            Exit Sub

        End Try

        Try
            ' Setting Filter moves to the first matching record; with no match EOF is true and
            ' reading a field raises, reaching the Catch.
            userid = rstUsers.Fields("user_id").Value
            userFullName = rstUsers.Fields("user_full_name").Value
            userEmail = rstUsers.Fields("user_email").Value
            loginCount = rstUsers.Fields("login_count_obvobex").Value
        Catch ex As Exception
            'no record matched, whatever the error's wording
            If rstUsers.EOF Then
                MsgBox("User Name and Password are not valid. Please try again")
                Exit Sub
            End If
        End Try
        SplashWait.Show()
        startXML()
        ' loginCount still holds the stored value, so a stored 3 writes login_count_obvobex='4'.
        sqlQuery = "update dorlelio_users set login_count_obvobex='" & CStr(loginCount + 1) & "' where user_id='" & Replace(userid, "'", "''") & "'"
        ' Chr(34) wraps the query in double quotes to make it the sql_query attribute value.
        XMLfileString = XMLfileString + vbCrLf & "<z:row sql_query=" & Chr(34) & sqlQuery & Chr(34) & "/>" & ""
        endXML()
        SplashWait.Refresh()

        If TextBoxEmail.Text = "SuperUser" And TextBoxPassword.Text = "<SUPERUSER_PASSWORD>" Then
            isSuperUser = True
            readALLProjects()
        Else
            isSuperUser = False
            readProjects()
            readMonitorProjects()
        End If

        SplashWait.Visible = False
        FormProjects.Show()
        ' This compares the count from before this login's increment, so a stored 9 still opens
        ' the page.
        If loginCount < 10 Then
            WebAddress = "http://www.product-site.example/products/details_2.htm"
            FormWebLink.ShowDialog()
        End If

    End Sub

    Private Sub FormLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        thisVersion = "1.0"
        webXML_Path = "http://www.product-site.example/xml/OBVOBEX/"
        getUsersData()
    End Sub
    Private Sub getUsersData()
        Dim data As New MSXML2.DOMDocument
        Dim xmlDoc As MSXML2.DOMDocument
        Dim objHTTP As New MSXML2.XMLHTTP

        ' Any failure while fetching or opening the data jumps to noInternet, where End closes the
        ' whole application.
        On Error GoTo noInternet
        Me.Show()
        Me.Refresh()
        objHTTP.open("GET", webXML_Path & "send_users_data.asp", False)
        objHTTP.send(data.xml)
        xmlDoc = New MSXML2.DOMDocument
        xmlDoc.load(objHTTP.responseStream)
        rstUsers.Open(xmlDoc)
        ' GetRows leaves the cursor past the last row, but the later Filter repositions it.
        usersdata = rstUsers.GetRows()
        userscount = rstUsers.RecordCount
        Exit Sub
noInternet:
        MsgBox("Unable to Connect OBVOBEX Server." & vbCrLf & "Please check your internet connection and try again.", vbCritical, "Internet Connection Error")
        End

    End Sub

    Private Sub ButtonAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAbout.Click
        AboutDORLELIO.ShowDialog()
    End Sub

    Private Sub LinkLabelNewUser_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelNewUser.LinkClicked
        WebAddress = "http://www.product-site.example/index_new_user.asp"
        FormWebLink.ShowDialog()
    End Sub

    Private Sub LinkLabelSendPassword_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelSendPassword.LinkClicked
        WebAddress = "http://www.product-site.example/check_password.asp"
        FormWebLink.ShowDialog()
    End Sub

    Private Sub LinkLabelHelp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelHelp.LinkClicked
        WebAddress = "http://www.product-site.example/products/details_2.htm"
        FormWebLink.ShowDialog()
    End Sub
End Class
