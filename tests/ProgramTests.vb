' The jobs that end the program, on the real program run as a child process; xdotool answers it.
Public Class ProgramTests
    ' Runs xdotool; true when it found its window and did its work within 20 seconds.
    Private Shared Function Xdotool(ByVal args As String) As Boolean
        Using tool = Process.Start(New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False})
            If tool.WaitForExit(20000) Then Return tool.ExitCode = 0
            tool.Kill()
            Return False
        End Using
    End Function

    <Fact>
    Public Sub CloseEndsProgram()
        Install()
        Using program = Run("Mivalio.exe", "")
            Assert.True(Xdotool("search --sync --onlyvisible --name JiveReport windowfocus --sync key Tab Tab space"))
            Assert.True(program.WaitForExit(10000))
            Assert.Equal(0, program.ExitCode)
        End Using
    End Sub

    <Fact>
    Public Sub StartWithoutInstallFolderEnds()
        Dim home = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(home)
        ' Mono's finalizers print a trace when End runs inside Load; it is kept out of the test output.
        Dim start As New ProcessStartInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Mivalio.exe")) With {.UseShellExecute = False, .RedirectStandardError = True}
        start.EnvironmentVariables("HOME") = home
        Using program = Process.Start(start)
            Assert.True(Xdotool("search --sync --onlyvisible --name ^OK$ windowfocus --sync key Return"))
            Assert.True(program.WaitForExit(10000))
        End Using
    End Sub
End Class
