''' <summary>Slots are imported from a drill file and exported as G-code that mills them in depth steps.</summary>
Public Class ImportExportTests

    ''' <summary>
    ''' The drill file's lines joined with |: a metric header declaring tools T01 (0.8 mm) and T02
    ''' (1.0 mm), then T01 with two G85 slots and T02 with one, which the import reports as 2 tools
    ''' and 3 holes.
    ''' </summary>
    Private Const DrillFile As String = "M48|METRIC|T01C0.800|T02C1.000|%|T01|X10.0Y10.0G85X15.0Y10.0|" &
        "X20.0Y5.0G85X20.0Y12.0|T02|X30.0Y30.0G85X35.0Y32.0|M30"

    ''' <summary>Writes the drill file's lines, given with | between them, and imports it with the Open button.</summary>
    Private Shared Sub Import(run As ProgramRun, drill As String)
        Dim drillPath = Path.Combine(run.Folder, "board.drl")
        ' Splitting on | gives one line for each segment, so the drill file is written with one
        ' Excellon command per line.
        File.WriteAllLines(drillPath, drill.Split("|"c))
        ' The Open button is found among the controls by its text, and the click lands 20 px in
        ' and 10 px down inside it.
        Dim button = run.WaitForWindow("Open Excellon file", controls:=True)
        run.Click(button, 20, 10)
        ' ChooseFile returns only after the dialog has closed, so the import confirmation can be
        ' waited for next.
        run.ChooseFile("Open Excellon file", drillPath)
    End Sub

    ''' <summary>The lines that mill one slot: three passes of 1.5 mm in steps of 0.6 mm.</summary>
    Private Shared Function Slot(start As String, finish As String) As String()
        ' With depth 1.5 and step 0.6, the passes go to -0.6 and -1.2, and the last one stops at
        ' -1.5 instead of -1.8. Each pass reverses direction (finish, start, finish), so the three
        ' passes end at the finish point. Plunges use F50 and cuts use F200, matching the config's
        ' 50 and 200, and the retract to Z5.000 matches its 5.
        Return {"G00 " & start, "G00 Z1.000",
                "G01 Z-0.600 F50", "G01 " & finish & " F200",
                "G01 Z-1.200 F50", "G01 " & start & " F200",
                "G01 Z-1.500 F50", "G01 " & finish & " F200", "G00 Z5.000"}
    End Function

    <Fact>
    Public Sub AnImportedFileIsCountedAndExportedWithToolChanges()
        Using run As New ProgramRun(SettingsTests.Config())
            Import(run, DrillFile)
            run.WaitForWindow("File with 2 tool(s) and 3 hole(s) has been imported successfuly.", controls:=True)
            ' The start script comes first, then an empty line, spindle speed S12000 and M03. A
            ' tool change block follows: stop the spindle, lift to Z30, show a clamp note with the
            ' diameter to two decimals, optional stop M01, restart.
            Dim expected As New List(Of String) From {"G21", "G90", "", "S12000", "M03", "G00 Z5.000",
                "M05", "G00 Z30", "(--- Clamp tool with diameter 0.80 mm ---)", "M01", "M03"}
            expected.AddRange(Slot("X10.0Y10.0", "X15.0Y10.0"))
            expected.AddRange(Slot("X20.0Y5.0", "X20.0Y12.0"))
            ' A second change block appears only where the drill file switches to T02.
            expected.AddRange({"M05", "G00 Z30", "(--- Clamp tool with diameter 1.00 mm ---)", "M01", "M03"})
            expected.AddRange(Slot("X30.0Y30.0", "X35.0Y32.0"))
            ' The end script M05 M30 closes the output, followed by one empty line.
            expected.AddRange({"M05", "M30", ""})
            Assert.Equal(expected, SettingsTests.Export(run))
        End Using
    End Sub

    <Fact>
    Public Sub WithToolsChangeUncheckedNoToolChangeIsWritten()
        Using run As New ProgramRun(SettingsTests.Config(toolsChange:="N"))
            Import(run, DrillFile)
            run.WaitForWindow("File with 2 tool(s) and 3 hole(s) has been imported successfuly.", controls:=True)
            Dim exported = SettingsTests.Export(run)
            ' With the tools change flag set to N, neither the optional stop nor the lift to Z30
            ' is written, but the milling passes still are.
            Assert.DoesNotContain("M01", exported)
            Assert.DoesNotContain("G00 Z30", exported)
            Assert.Contains("G01 Z-1.500 F50", exported)
        End Using
    End Sub

    <Fact>
    Public Sub OnACommaDecimalSystemTheExportWritesDecimalPoints()
        ' Both numbers are written with decimal commas and the program runs under a German locale,
        ' yet the assertions expect decimal points in the exported G-code.
        Using run As New ProgramRun(SettingsTests.Config(depthStep:="0,6", depth:="1,5"), language:="de_DE.UTF-8")
            Import(run, DrillFile)
            run.WaitForWindow("File with 2 tool(s) and 3 hole(s) has been imported successfuly.", controls:=True)
            Dim exported = SettingsTests.Export(run)
            Assert.Contains("(--- Clamp tool with diameter 0.80 mm ---)", exported)
            Assert.Contains("G01 Z-1.500 F50", exported)
        End Using
    End Sub

    <Fact>
    Public Sub AToolNumberAbove20EndsInTheWarning()
        Using run As New ProgramRun(SettingsTests.Config())
            ' Tool number 21 is above the range the program accepts, so the import ends in a
            ' warning and no count is shown.
            Import(run, "M48|T21C0.500|%|T21|X1.0Y1.0G85X2.0Y1.0|M30")
            run.WaitForWindow("Warning !")
        End Using
    End Sub

    <Fact>
    Public Sub ACancelledOpenDialogChangesNothing()
        Using run As New ProgramRun(SettingsTests.Config())
            run.Click(run.WaitForWindow("Open Excellon file", controls:=True), 20, 10)
            run.Cancel("Open Excellon file")
            ' The one-second pause gives the program time to show a warning if the cancel produced
            ' one. Finding the Open button again afterwards shows that the main window is still
            ' there.
            Threading.Thread.Sleep(1000)
            Assert.Empty(ProgramRun.Windows("Warning !"))
            run.WaitForWindow("Open Excellon file", controls:=True)
        End Using
    End Sub

    <Fact>
    Public Sub ACancelledSaveDialogWritesNoFile()
        Using run As New ProgramRun(SettingsTests.Config())
            ' A snapshot of the folder before the export, compared afterwards to show that a
            ' cancelled save creates no file.
            Dim filesBefore = Directory.GetFiles(run.Folder)
            run.Click(run.WaitForWindow("Export G code", controls:=True), 20, 10)
            run.Cancel("Save G code file")
            Threading.Thread.Sleep(1000)
            Assert.Empty(ProgramRun.Windows("Warning !"))
            Assert.Equal(filesBefore, Directory.GetFiles(run.Folder))
        End Using
    End Sub

    <Fact>
    Public Sub ADepthStepThatIsNoNumberEndsInTheWarning()
        ' The config with a non-numeric step is loaded at start; the warning is expected only once
        ' an export runs and a save path has been chosen.
        Using run As New ProgramRun(SettingsTests.Config(depthStep:="abc"))
            run.WaitForWindow(ProgramRun.MainTitle)
            run.ChooseMenu(ProgramRun.ProcessMenu, ProgramRun.FirstItem)
            run.ChooseFile("Save G code file", Path.Combine(run.Folder, "export.tap"))
            run.WaitForWindow("Warning !")
        End Using
    End Sub
End Class
