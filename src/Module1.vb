''' <summary>
''' Installs a CDC driver INF by choosing a command line from the parsed Windows version, running it
''' through cmd.exe, and reporting progress and the result on frmMain. Load_Driver updates the
''' form's label and wait cursor, then blocks the UI thread until the command exits. It shows a
''' message based on the exit code and then ends the whole application, including the case of an
''' unsupported version.
''' </summary>
Module Module1

    Public Sub Load_Driver()
        ' Variables to all directory configurations, and more
        Dim operatingsys As String = Environment.OSVersion.ToString
        ' Takes four characters starting three past "NT" and lets Val stop at the second dot: for
        ' "Microsoft Windows NT 6.1.7601 Service Pack 1", "NT" is found at 19, Mid from 22 gives
        ' "6.1." and ver becomes 6.1; for "10.0.19045", ver becomes 10.
        Dim ver As Double = Val(Mid(operatingsys, InStr(operatingsys, "NT") + 3, 4))
        Dim SysIs64Bit As Boolean = Environment.Is64BitOperatingSystem
        Dim wait = "Please wait until it’s finished."
        ' False selects /C, so cmd closes once the command finishes and WaitForExit can return; /K
        ' would leave the console open until the user closes it.
        Dim UserKey As Boolean = False
        ' Appended verbatim to every command line, so a value set here needs its own leading
        ' space.
        Dim Parameters As String = ""
        ' A single Process is shared by all branches so its ExitCode can be read after the If
        ' block.
        Dim cmdPrompt As New Process()
        Dim info As New ProcessStartInfo

        'Set command for cmdPrompt Variable
        info.FileName = "cmd.exe"
        info.WindowStyle = ProcessWindowStyle.Normal
        ' WaitForExit runs on the UI thread, so the wait cursor signals that the form will not
        ' respond until the install ends.
        frmMain.UseWaitCursor = True
        'Tell's which driver that will be installed
        If ver >= 10 Then
            frmMain.lblOperatingSys.Text = "Installing Ralredor CDC driver on Windows 10." & vbCrLf & wait
            ' Forces the label to paint now, because the blocked message loop would not repaint it
            ' before the command finishes.
            frmMain.lblOperatingSys.Refresh()
            Dim prg1 As String = "PNPUTIL -a"
            ' cmd.exe expands %windir%; 64-bit systems look in syswow64 and others in system32.
            Dim arg1 As String = "%windir%\" & If(SysIs64Bit, "syswow64", "system32") & "\ralredor_cdc.inf"
            ' Produces a line such as " /C PNPUTIL -a" followed by the INF path.
            info.Arguments = " " & If(UserKey = True, "/K", "/C") & " " & prg1 & " " & arg1 & Parameters
            cmdPrompt.StartInfo = info
            cmdPrompt.Start()
            cmdPrompt.WaitForExit()
            '_________________ Windows 10 __________________
        ElseIf ver >= 6.2 And ver < 6.4 Then
            frmMain.lblOperatingSys.Text = "Installing Ralredor CDC driver." & vbCrLf & wait
            frmMain.lblOperatingSys.Refresh()
            Dim prg2 = "PNPUTIL -a"
            Dim arg2 = "%windir%\" & If(SysIs64Bit, "syswow64", "system32") & "\ralredor_cdc.inf"
            info.Arguments = " " & If(UserKey = True, "/K", "/C") & " " & prg2 & " " & arg2 & Parameters
            cmdPrompt.StartInfo = info
            cmdPrompt.Start()
            cmdPrompt.WaitForExit()
            '_________________ Windows 8 & 8.1 ___________________
        ElseIf ver >= 6.1 And ver < 6.2 Then
            frmMain.lblOperatingSys.Text = "Installing Ralredor CDC driver on Windows 7." & vbCrLf & wait
            frmMain.lblOperatingSys.Refresh()
            Dim prg3, arg3 As String
            ' On 64-bit systems PNPUTIL.exe is found through the PATH rather than by a full
            ' system32 path.
            If SysIs64Bit Then
                prg3 = "PNPUTIL.exe -a"
                arg3 = "%windir%\syswow64\ralredor_cdc.inf"
            Else
                prg3 = "%windir%\system32\PNPUTIL -a"
                arg3 = "%windir%\system32\ralredor_cdc.inf"
            End If
            info.Arguments = " " & If(UserKey = True, "/K", "/C") & " " & prg3 & " " & arg3 & Parameters
            cmdPrompt.StartInfo = info
            cmdPrompt.Start()
            cmdPrompt.WaitForExit()
            '__________________ Windows 7 _______________
        ElseIf ver >= 6 And ver < 6.1 Then
            frmMain.lblOperatingSys.Text = "Installing Ralredor CDC driver on Windows Vista." & vbCrLf & wait
            frmMain.lblOperatingSys.Refresh()
            Dim prg3 = "%windir%\system32\PNPUTIL -a"
            Dim arg3 = "%windir%\system32\ralredor_cdc.inf"
            info.Arguments = " " & If(UserKey = True, "/K", "/C") & " " & prg3 & " " & arg3 & Parameters
            cmdPrompt.StartInfo = info
            cmdPrompt.Start()
            cmdPrompt.WaitForExit()
            '___________________ Windows VISTA ____________________
        ElseIf ver >= 5.1 And ver < 6 Then
            ' Only an exact 5.1 gets the x32 label, so 5.2 gets the x64 label.
            If ver = 5.1 Then
                frmMain.lblOperatingSys.Text = "Installing Ralredor CDC driver on Windows XP x32." & vbCrLf & wait
            Else
                frmMain.lblOperatingSys.Text = "Installing Ralredor CDC driver on Windows XP x64." & vbCrLf & wait
            End If
            frmMain.lblOperatingSys.Refresh()
            ' Calls setupapi's InstallHinfSection for the DriverInstall.nt section, with the INF
            ' given by a bare file name.
            Dim prg4 = "rundll32 setupapi.dll,InstallHinfSection DriverInstall.nt 128"
            Dim arg4 = "ralredor_cdc.inf"
            info.Arguments = " " & If(UserKey = True, "/K", "/C") & " " & prg4 & " " & arg4 & Parameters
            cmdPrompt.StartInfo = info
            cmdPrompt.Start()
            cmdPrompt.WaitForExit()
        Else
            frmMain.lblOperatingSys.Text = ""
            ' End terminates the application here, so the exit-code check below is reached only
            ' after a process was started.
            MsgBox(operatingsys & " is not supported.", MsgBoxStyle.Critical, "No Driver Installed")
            End
        End If

        'Things to setup once done running the install process
        frmMain.UseWaitCursor = False
        ' With /C, cmd exits with the code of the command it ran, so 0 means the installer
        ' reported success.
        If cmdPrompt.ExitCode = 0 Then
            MsgBox("Finished", vbOKOnly)
        Else
            MsgBox("The install failed with exit code " & cmdPrompt.ExitCode & ".", MsgBoxStyle.Critical, "No Driver Installed")
        End If
        End
    End Sub

End Module
