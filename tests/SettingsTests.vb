''' <summary>Config.txt beside the exe is loaded at start and written by File > Save options.</summary>
Public Class SettingsTests

    ''' <summary>A Config.txt in the form that OpenConfig reads and SaveConfig writes.</summary>
    Public Shared Function Config(Optional depthStep As String = "0.6", Optional toolsChange As String = "Y",
                                  Optional depth As String = "1.5") As String
        ' The values follow the start script block in this order: retract height 5, approach
        ' height 1, feed 200, plunge feed 50, depth, depth step, speed 12000, the Y/N tools change
        ' flag, and tool change height 30. The final empty entry makes the text end with a line
        ' feed.
        Return String.Join(vbLf, "+Start script", "G21", "G90", "-Start script", "5", "1", "200", "50", depth,
                           depthStep, "12000", toolsChange, "30", "+End script", "M05", "M30", "-End script", "")
    End Function

    ''' <summary>Exports with the menu to export.tap in the run's folder and gives its lines.</summary>
    Public Shared Function Export(run As ProgramRun) As String()
        Dim target = Path.Combine(run.Folder, "export.tap")
        ' The first item of the Process menu opens the save dialog for the G-code.
        run.ChooseMenu(ProgramRun.ProcessMenu, ProgramRun.FirstItem)
        run.ChooseFile("Save G code file", target)
        Return File.ReadAllLines(target)
    End Function

    <Fact>
    Public Sub TheExportUsesTheLoadedSettings()
        ' These loaded settings show up in the export: start script G17, retract 7 as G00 Z7.000,
        ' speed 9000 as S9000, and end script M02.
        Using run As New ProgramRun(String.Join(vbLf, "+Start script", "G17", "-Start script", "7", "2", "300",
                                                "60", "2", "0.5", "9000", "N", "40", "+End script", "M02",
                                                "-End script", ""))
            run.WaitForWindow(ProgramRun.MainTitle)
            ' Nothing has been imported, so only the scripts and the spindle start and stop lines
            ' are exported, with no tool change or milling lines.
            Assert.Equal({"G17", "", "S9000", "M03", "G00 Z7.000", "M02", ""}, Export(run))
        End Using
    End Sub

    <Fact>
    Public Sub SaveOptionsWritesTheChangedFieldAndARestartLoadsIt()
        Dim changedConfig As String
        Using run As New ProgramRun(Config())
            ' The Speed box, at its place in the window.
            run.Click(run.WaitForWindow(ProgramRun.MainTitle), 300, 270)
            ' End followed by five BackSpaces removes the box's five-character value 12000 before
            ' 8000 is typed.
            ProgramRun.Xdotool("key End BackSpace BackSpace BackSpace BackSpace BackSpace")
            ProgramRun.Xdotool("type 8000")
            ' The second item of the File menu saves the options to Config.txt.
            run.ChooseMenu(ProgramRun.FileMenu, ProgramRun.SecondItem)
            Dim configPath = Path.Combine(run.Folder, "Config.txt")
            ' The save may finish after the menu click returns, so the test waits until the new
            ' value appears in the file.
            Assert.True(ProgramRun.WaitUntil(Function() File.ReadAllText(configPath).Contains("8000")))
            changedConfig = File.ReadAllText(configPath)
            Dim lines = File.ReadAllLines(configPath)
            ' Speed is the seventh line after the start script.
            Assert.Equal("8000", lines(Array.IndexOf(lines, "-Start script") + 7))
            Assert.Empty(ProgramRun.Windows("Warning !"))
        End Using
        ' The second run starts from the saved text, so S8000 in its export shows that a restart
        ' reloads the changed speed.
        Using run As New ProgramRun(changedConfig)
            run.WaitForWindow(ProgramRun.MainTitle)
            Assert.Contains("S8000", Export(run))
        End Using
    End Sub

    <Fact>
    Public Sub AMissingConfigShowsTheWarning()
        Using run As New ProgramRun(withoutConfig:=True)
            run.WaitForWindow("Warning !")
        End Using
    End Sub

    <Fact>
    Public Sub AConfigThatEndsBeforeAMarkerShowsTheWarning()
        ' Two bare lines with no script markers end before the reader finds the block it expects.
        Using run As New ProgramRun("G21" & vbLf & "5" & vbLf)
            run.WaitForWindow("Warning !")
        End Using
        ' Removing the end marker leaves the end script block open until the end of the file.
        Using run As New ProgramRun(Config().Replace("-End script", ""))
            run.WaitForWindow("Warning !")
        End Using
    End Sub
End Class
