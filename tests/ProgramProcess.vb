' The built program run as its own process under the display of the tests (Xvfb), reaching the
' server stand-in through the proxy setting, and driven with xdotool: for the jobs that end in a
' message box and End.
Imports System.IO

Public Class ProgramProcess
    Implements IDisposable

    Private ReadOnly program As Process

    ''' <summary>Starts the program; language, where given, is its LANG (its culture on Mono).</summary>
    Public Sub New(ByVal proxyPort As Integer, Optional ByVal language As String = Nothing)
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "OBVOBEX.exe") & """") With {.UseShellExecute = False, .WorkingDirectory = Directory.GetCurrentDirectory()}
        start.EnvironmentVariables("http_proxy") = "http://127.0.0.1:" & proxyPort
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        If language IsNot Nothing Then start.EnvironmentVariables("LANG") = language
        program = Process.Start(start)
    End Sub

    Private Shared Function Xdotool(ByVal arguments As String) As String
        Using tool As Process = Process.Start(New ProcessStartInfo("xdotool", arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            Dim output As String = tool.StandardOutput.ReadToEnd()
            tool.WaitForExit()
            Return output.Trim()
        End Using
    End Function

    ''' <summary>The window (a form, or a control that Mono gives its own window) whose title is name.</summary>
    Public Function Window(ByVal name As String) As String
        Dim pattern As String = "^" & Text.RegularExpressions.Regex.Replace(name, "[.^$*+?()\[\]{}|\\]", "\$0") & "$"
        Dim deadline As Date = Now.AddSeconds(30)
        Do
            Dim found As String = Xdotool("search --onlyvisible --pid " & program.Id & " --name """ & pattern & """")
            If found <> "" Then Return found.Split(ControlChars.Lf)(0)
            Threading.Thread.Sleep(300)
        Loop While Now < deadline And Not program.HasExited
        Throw New TimeoutException("no window " & name)
    End Function

    Public Sub Click(ByVal name As String, Optional ByVal x As Integer = 5, Optional ByVal y As Integer = 5)
        Dim found As String = Window(name)
        Threading.Thread.Sleep(700)
        Xdotool("mousemove --window " & found & " " & x & " " & y & " click 1")
        Threading.Thread.Sleep(500)
    End Sub

    ''' <summary>Clicks the message box's OK until it has gone.</summary>
    Public Sub Answer()
        Dim box As String = Window("OK")
        For attempt As Integer = 1 To 5
            Threading.Thread.Sleep(700)
            Xdotool("mousemove --window " & box & " 5 5 click 1")
            Threading.Thread.Sleep(700)
            If program.HasExited OrElse Not Xdotool("search --onlyvisible --pid " & program.Id & " --name ""^OK$""").Contains(box) Then Exit Sub
        Next
    End Sub

    Public Sub Type(ByVal text As String)
        Xdotool("type --delay 30 """ & text & """")
    End Sub

    Public Sub Key(ByVal name As String)
        Xdotool("key " & name)
    End Sub

    ''' <summary>Types the user's e-mail and password into FormLogin and clicks Login.</summary>
    Public Sub LogIn(ByVal email As String, ByVal password As String)
        Xdotool("windowactivate --sync " & Window("OBVOBEX (Login)"))
        Threading.Thread.Sleep(1500)
        Type(email)
        Key("Tab")
        Type(password)
        Click("Login")
    End Sub

    Public Function Ended() As Boolean
        Return program.WaitForExit(30000)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not program.HasExited Then program.Kill()
    End Sub
End Class
