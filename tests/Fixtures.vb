''' <summary>Where the program and the stand-ins lie, and the host database stand-in for the tests that read it.</summary>
Friend Module Folders
    Friend ReadOnly Top As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", ".."))
    ''' <summary>The built program, with the Mono launcher under its name and the Unlha32 stand-in.</summary>
    Friend ReadOnly ProgramBin As String = Path.Combine(Top, "src", "bin")

    Friend Function NewTempFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "ekb-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Runs a command to its end, at most timeoutMs; True when it ended with 0.</summary>
    Friend Function RunCommand(fileName As String, arguments As String, Optional timeoutMs As Integer = 60000) As Boolean
        Using process = Diagnostics.Process.Start(New ProcessStartInfo(fileName, arguments) With {.UseShellExecute = False})
            If Not process.WaitForExit(timeoutMs) Then
                process.Kill()
                Return False
            End If
            Return process.ExitCode = 0
        End Using
    End Function

    Friend Sub WaitUntil(condition As Func(Of Boolean), Optional timeoutMs As Integer = 30000)
        Dim watch = Stopwatch.StartNew()
        While Not condition()
            Assert.True(watch.ElapsedMilliseconds < timeoutMs, "timed out")
            Threading.Thread.Sleep(100)
        End While
    End Sub
    ''' <summary>The program's files in a folder of their own, so that its log is its own.</summary>
    Friend Function CopyOfProgram() As String
        Dim app As String = NewTempFolder()
        For Each file As String In Directory.GetFiles(ProgramBin)
            IO.File.Copy(file, Path.Combine(app, Path.GetFileName(file)))
        Next
        Return app
    End Function

    ''' <summary>Starts the program as the start command does: the Mono runtime under the program's name.</summary>
    Friend Function StartProgram(app As String) As Process
        Dim start As New ProcessStartInfo(Path.Combine(app, "exec_kanri_bat_2017"), "exec_kanri_bat_2017.exe") With {
            .WorkingDirectory = app, .UseShellExecute = False}
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        Return Process.Start(start)
    End Function

    ''' <summary>Waits for the window with this title, then sends it keys (an xdotool command such as "key Return").</summary>
    Friend Sub SendToWindow(title As String, Optional keys As String = "key Return")
        Const script As String = "for i in $(seq 600); do for w in $(xdotool search --name .); do " &
            "[ ""$(xdotool getwindowname $w)"" = ""$0"" ] && { xdotool "
        Assert.True(RunCommand("bash", "-c '" & script & keys & "; exit; }; done; sleep 0.1; done; exit 1' '" & title & "'"), title & " did not open")
    End Sub

End Module

''' <summary>
''' Starts the host database stand-in (stubs/db/start.sh) when it is not running, writes its
''' connect2.txt beside the program under test, and puts stubs/bin first on PATH, as the start
''' command does.
''' </summary>
Public Class HostDatabase
    Public Sub New()
        Assert.True(RunCommand("bash", """" & Path.Combine(Top, "stubs", "db", "start.sh") & """ """ & AppDomain.CurrentDomain.BaseDirectory & """"))
        Dim stubs As String = Path.Combine(Top, "stubs", "bin")
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(stubs) Then
            Environment.SetEnvironmentVariable("PATH", stubs & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
    End Sub
End Class

<CollectionDefinition("UI")>
Public Class UiCollection
    Implements ICollectionFixture(Of HostDatabase)
End Class
