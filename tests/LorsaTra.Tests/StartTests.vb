' Starts the built LorsaTra.exe with mono on the display the tests run on (xvfb-run), as a user does.
' Under Mono the system is "Unix ...", so the program always takes its not-supported branch.
Public Class StartTests

    Private Shared Function StartProgram() As Process
        Dim info As New ProcessStartInfo("mono", "LorsaTra.exe")
        info.WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory
        info.UseShellExecute = False
        Return Process.Start(info)
    End Function

    ' Returns the id of the first X window named exactly title, or "" when none opens in 30 seconds.
    Private Shared Function WaitForWindow(title As String) As String
        Dim deadline = DateTime.Now.AddSeconds(30)
        Do While DateTime.Now < deadline
            Dim search = Process.Start(New ProcessStartInfo("xdotool", "search --name ""^" & title & "$""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim found = search.StandardOutput.ReadToEnd().Trim()
            search.WaitForExit()
            If found <> "" Then Return found.Split(vbLf)(0)
            Threading.Thread.Sleep(250)
        Loop
        Return ""
    End Function

    <Fact>
    Public Sub Start_ShowsMainWindowWithVersionTitle()
        Dim program = StartProgram()
        Try
            Assert.NotEqual("", WaitForWindow("LorsaTra ver: 1.0.0"))
        Finally
            If Not program.HasExited Then program.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub UnsupportedSystem_ShowsNoDriverBoxThenEnds()
        Dim program = StartProgram()
        Try
            Dim box = WaitForWindow("No Driver Installed")
            Assert.NotEqual("", box)
            Process.Start("xdotool", "key --window " & box & " Return").WaitForExit()
            Assert.True(program.WaitForExit(30000), "the program did not end after its box was closed")
            Assert.Equal(0, program.ExitCode)
        Finally
            If Not program.HasExited Then program.Kill()
        End Try
    End Sub

End Class
