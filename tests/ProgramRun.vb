' The tests share one X display, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The built program run as its user runs it: from a folder of its own, under Mono on the X display,
''' driven with xdotool. Every wait is bounded.
''' </summary>
Public NotInheritable Class ProgramRun
    Implements IDisposable

    Public Const MainTitle As String = "Excellon holes milling"

    ' Offsets inside MenuStrip1, fixed by Form1.Designer.vb: the menus' captions, then the items of
    ' an open menu, one below the other.
    Public Const FileMenu As Integer = 18
    Public Const ProcessMenu As Integer = 90
    Public Const HelpMenu As Integer = 157
    Public Const FirstItem As Integer = 33
    Public Const SecondItem As Integer = 55
    Public Const ThirdItem As Integer = 77

    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "ehm-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Program As Process
    ''' <summary>What the program printed on stderr, read as it comes so that it never blocks on a full pipe.</summary>
    Private ReadOnly Printed As New Text.StringBuilder()

    ''' <summary>
    ''' Copies the built program and starts it. A config text replaces the shipped Config.txt;
    ''' withoutConfig deletes it. A language such as de_DE.UTF-8 sets the program's culture.
    ''' </summary>
    Public Sub New(Optional config As String = Nothing, Optional withoutConfig As Boolean = False,
                   Optional language As String = Nothing)
        Directory.CreateDirectory(Folder)
        For Each builtFile In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory)
            File.Copy(builtFile, Path.Combine(Folder, Path.GetFileName(builtFile)))
        Next
        Dim configPath = Path.Combine(Folder, "Config.txt")
        If config IsNot Nothing Then File.WriteAllText(configPath, config)
        If withoutConfig Then File.Delete(configPath)
        Dim start As New ProcessStartInfo("mono", "Excellonholesmilling.exe") With {
            .WorkingDirectory = Folder, .UseShellExecute = False,
            .RedirectStandardError = True}
        start.EnvironmentVariables("MONO_IOMAP") = "all"
        If language IsNot Nothing Then start.EnvironmentVariables("LANG") = language
        Program = Process.Start(start)
        AddHandler Program.ErrorDataReceived, Sub(sender, e) Printed.AppendLine(e.Data)
        Program.BeginErrorReadLine()
    End Sub

    Public Shared Function Xdotool(arguments As String) As String
        Dim start As New ProcessStartInfo("xdotool", arguments) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Using tool = Process.Start(start)
            Dim output = tool.StandardOutput.ReadToEnd()
            tool.WaitForExit()
            Return output.Trim()
        End Using
    End Function

    ''' <summary>The ids of the windows named exactly so: top-level ones, or controls too.</summary>
    Public Shared Function Windows(name As String, Optional controls As Boolean = False) As String()
        Dim depth = If(controls, "", "--maxdepth 1 ")
        Return Xdotool("search " & depth & "--name ""^" & Text.RegularExpressions.Regex.Escape(name) & "$""").Split(
            {ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>Waits up to 20 seconds until the condition holds, and tells whether it did.</summary>
    Public Shared Function WaitUntil(condition As Func(Of Boolean), Optional seconds As Integer = 20) As Boolean
        Dim timer = Stopwatch.StartNew()
        Do Until condition()
            If timer.Elapsed.TotalSeconds > seconds Then Return False
            Threading.Thread.Sleep(200)
        Loop
        Return True
    End Function

    ''' <summary>Waits for the window and gives its id; settles a moment so that it takes input.</summary>
    Public Function WaitForWindow(name As String, Optional controls As Boolean = False) As String
        Assert.True(WaitUntil(Function() Windows(name, controls).Length > 0),
                    "no window " & name & "; the program printed: " & Printed.ToString())
        Threading.Thread.Sleep(700)
        Return Windows(name, controls)(0)
    End Function

    Public Sub Click(window As String, x As Integer, y As Integer)
        Xdotool("mousemove --window " & window & " " & x & " " & y & " click 1")
    End Sub

    ''' <summary>Opens a menu of the window's MenuStrip1 and clicks one of its items.</summary>
    Public Sub ChooseMenu(menu As Integer, item As Integer)
        Dim strip = WaitForWindow("MenuStrip1", controls:=True)
        Click(strip, menu, 10)
        Threading.Thread.Sleep(700)
        Click(strip, menu + 40, item)
    End Sub

    ''' <summary>Types a full path into the dialog's File name box and chooses it.</summary>
    Public Sub ChooseFile(dialogTitle As String, fullPath As String)
        WaitForWindow(dialogTitle)
        Xdotool("type --delay 10 " & fullPath)
        Xdotool("key Return")
        Assert.True(WaitUntil(Function() Windows(dialogTitle).Length = 0), "dialog stayed open")
    End Sub

    ''' <summary>Cancels the dialog with Escape.</summary>
    Public Sub Cancel(dialogTitle As String)
        WaitForWindow(dialogTitle)
        Xdotool("key Escape")
        Assert.True(WaitUntil(Function() Windows(dialogTitle).Length = 0), "dialog stayed open")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Program.HasExited Then Program.Kill()
        Program.WaitForExit(10000)
        Directory.Delete(Folder, True)
    End Sub
End Class
