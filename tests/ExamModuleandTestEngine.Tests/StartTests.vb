Imports System.Diagnostics

Public Class StartTests
    ' Starts the program as a user does: mono ExamModuleandTestEngine.exe "<email>#<mode>#<id>".
    Friend Shared Function StartProgram(ByVal strcommandline As String) As Process
        ' The exe path and the whole "<email>#<mode>#<id>" string are each wrapped in quotes, so
        ' each reaches Mono as a single argument even with spaces. MONO_IOMAP=all lets Mono
        ' resolve paths whose case or separators differ.
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(AppContext.BaseDirectory, "ExamModuleandTestEngine.exe") & """ """ & strcommandline & """")
        info.UseShellExecute = False
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Return Process.Start(info)
    End Function

    Private Shared Function WaitForWindow(ByVal strtitle As String) As Boolean
        ' Up to 60 polls, 500 ms apart, give about 30 seconds. xwininfo prints each window name in
        ' quotes, so matching the quoted title needs the whole title and not just a part of a
        ' longer one.
        For i = 1 To 60
            Dim info As New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True}
            Using p = Process.Start(info)
                If p.StandardOutput.ReadToEnd().Contains("""" & strtitle & """") Then Return True
            End Using
            Threading.Thread.Sleep(500)
        Next
        Return False
    End Function

    <Theory>
    <InlineData("author@example.com#1#1", "CBT - Author")>
    <InlineData("author@examserver.test#2#2", "LAAS - Author")>
    Public Sub CommandLineOpensTheHubOfItsMode(ByVal strcommandline As String, ByVal strtitle As String)
        Using p = StartProgram(strcommandline)
            Try
                Assert.True(WaitForWindow(strtitle))
                ' The hub window alone is not enough: the program must also still be running once
                ' it is shown.
                Assert.False(p.HasExited)
            Finally
                ' This kills the program whether the asserts pass or fail, so no instance outlives
                ' the test.
                If Not p.HasExited Then p.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub EmptyCommandLineExits()
        Using p = StartProgram("")
            ' Without the "<email>#<mode>#<id>" argument, the program must quit by itself within
            ' 30 seconds with exit code 0.
            Assert.True(p.WaitForExit(30000))
            Assert.Equal(0, p.ExitCode)
        End Using
    End Sub
End Class
