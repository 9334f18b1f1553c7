' Stand-in for Primavera Project Planner (P3), the host program that FormPrimaveraBaseline drives
' through CreateObject("P3Session"). P3 is not rebuilt: this plain stand-in serves projects kept as
' plain text files in the folder set as currentprojectpath, one file a project named NAME.P3 after
' its four-character name, with lines such as
'   title=Tower
'   target1name=TWRT
'   datadate=2009-03-15 | startdate=... | latestearlyfinish=...
'   activitycode=ZONE;Zone of the site
'   activity=A100;Foundations;100;2009-01-05;2009-02-01;2009-01-06;2009-02-03
' (an activity: code; description; percent complete; early start; early finish; actual start;
' actual finish, a date left empty when it has none). Only the standard login is accepted.
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices

Namespace P3

    <ProgId("P3Session")>
    Public Class P3Session
        Public Property currentprojectpath As String = ""
        Private loggedIn As Boolean

        Public Function login(ByVal user As String, ByVal password As String, ByVal flag As Boolean) As Boolean
            If user <> "STDLOGIN" Or password <> "" Then Throw New UnauthorizedAccessException("Error: Access denied.")
            loggedIn = True
            Return True
        End Function

        Public Function projectabstracts(ByVal name As String) As ProjectAbstract
            If Not loggedIn Then Throw New UnauthorizedAccessException("Error: Access denied.")
            Return New ProjectAbstract(name, File.ReadAllLines(Path.Combine(currentprojectpath, name & ".P3")))
        End Function

        Public Function openproject(ByVal project As Object) As P3Project
            If TypeOf project Is ProjectAbstract Then Return New P3Project(project)
            Return New P3Project(projectabstracts(CStr(project)))
        End Function

        Public Sub closeallprojects()
        End Sub

        Public Sub logout()
            loggedIn = False
        End Sub
    End Class

    Public Class ProjectAbstract
        Friend ReadOnly Name As String
        Friend ReadOnly Lines As String()

        Friend Sub New(ByVal name As String, ByVal lines As String())
            Me.Name = name
            Me.Lines = lines
        End Sub

        Friend Function Values(ByVal key As String) As IEnumerable(Of String)
            Return Lines.Where(Function(l) l.StartsWith(key & "=")).Select(Function(l) l.Substring(key.Length + 1))
        End Function

        Private Function Value(ByVal key As String) As String
            Return If(Values(key).FirstOrDefault(), "")
        End Function

        Public ReadOnly Property title As String
            Get
                Return Value("title")
            End Get
        End Property

        Public ReadOnly Property target1name As String
            Get
                Return Value("target1name")
            End Get
        End Property

        Public ReadOnly Property datadate As Object
            Get
                Return P3Date(Value("datadate"))
            End Get
        End Property

        Public ReadOnly Property startdate As Object
            Get
                Return P3Date(Value("startdate"))
            End Get
        End Property

        Public ReadOnly Property latestearlyfinish As Object
            Get
                Return P3Date(Value("latestearlyfinish"))
            End Get
        End Property

        Friend Shared Function P3Date(ByVal text As String) As Object
            If text = "" Then Return Nothing
            Return Date.Parse(text, CultureInfo.InvariantCulture)
        End Function
    End Class

    Public Class P3Project
        Public ReadOnly Property projectabstract As ProjectAbstract
        Public ReadOnly Property activitycodes As New ActivityCodes
        Public ReadOnly Property activities As New Activities

        Friend Sub New(ByVal projectabstract As ProjectAbstract)
            Me.projectabstract = projectabstract
            For Each code As String In projectabstract.Values("activitycode")
                Dim parts As String() = code.Split(";"c)
                activitycodes.Add(New ActivityCode With {.name = parts(0), .description = If(parts.Length > 1, parts(1), "")})
            Next
            For Each activity As String In projectabstract.Values("activity")
                activities.Add(New Activity(activity.Split(";"c)))
            Next
        End Sub
    End Class

    Public Class ActivityCode
        Public Property name As String
        Public Property description As String
        Public ReadOnly Property values As New List(Of String)
    End Class

    Public Class ActivityCodes
        Inherits List(Of ActivityCode)

        Public Function item(ByVal name As String) As ActivityCode
            Return Find(Function(c) c.name = name)
        End Function
    End Class

    Public Class Activity
        Public ReadOnly Property code As String
        Public ReadOnly Property description As String
        Public ReadOnly Property percentcomplete As Double
        Public ReadOnly Property earlystart As Object
        Public ReadOnly Property earlyfinish As Object
        Public ReadOnly Property actualstart As Object
        Public ReadOnly Property actualfinish As Object

        Friend Sub New(ByVal fields As String())
            code = fields(0)
            description = fields(1)
            percentcomplete = Double.Parse(fields(2), CultureInfo.InvariantCulture)
            earlystart = ProjectAbstract.P3Date(fields(3))
            earlyfinish = ProjectAbstract.P3Date(fields(4))
            actualstart = ProjectAbstract.P3Date(If(fields.Length > 5, fields(5), ""))
            actualfinish = ProjectAbstract.P3Date(If(fields.Length > 6, fields(6), ""))
        End Sub
    End Class

    Public Class Activities
        Inherits List(Of Activity)

        ''' <summary>The activity with that code, or Nothing when the project has none.</summary>
        Public Function item(ByVal code As String) As Activity
            Return Find(Function(a) a.code = code)
        End Function
    End Class

End Namespace
