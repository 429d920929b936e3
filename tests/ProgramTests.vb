''' <summary>The program starts, shows its About box and ends from its menu.</summary>
Public Class ProgramTests

    <Fact>
    Public Sub StartsWithTheShippedConfigAndOpensItsWindow()
        Using run As New ProgramRun()
            run.WaitForWindow(ProgramRun.MainTitle)
            ' Seeing no warning once the main window is up shows that the shipped Config.txt was
            ' read without complaint.
            Assert.Empty(ProgramRun.Windows("Warning !"))
        End Using
    End Sub

    <Fact>
    Public Sub HelpAboutShowsTheAboutBox()
        Using run As New ProgramRun()
            run.WaitForWindow(ProgramRun.MainTitle)
            run.ChooseMenu(ProgramRun.HelpMenu, ProgramRun.FirstItem)
            run.WaitForWindow("About software")
        End Using
    End Sub

    <Fact>
    Public Sub FileExitEndsTheProcess()
        Using run As New ProgramRun()
            run.WaitForWindow(ProgramRun.MainTitle)
            ' The third item of the File menu ends the program; WaitForExit returns False, failing
            ' the test, if the process is still running after 20 seconds.
            run.ChooseMenu(ProgramRun.FileMenu, ProgramRun.ThirdItem)
            Assert.True(run.Program.WaitForExit(20000))
        End Using
    End Sub
End Class
