Imports System.IO
Imports System.Reflection
Imports System.Text

''' <summary>
''' Main window. It loads and saves the machine settings, imports slot records from a drill file and
''' writes them out as G-code.
''' </summary>
Public Class Form1

    Dim Message As Integer    'Variable hodnoty tlačítka v okně zprávy

    ''' <summary>
    ''' One row per slot: column 0 is the start XY text, column 1 the end XY text and column 2 the
    ''' tool number as text. Only rows 0 to 100 exist, so a 102nd slot goes out of range and ends in
    ''' the import error message.
    ''' </summary>
    Private MillAxes(100, 2) As String

    ''' <summary>
    ''' Diameters indexed by tool number, 0 to 20.
    ''' </summary>
    Private Tools(20) As Single

    ''' <summary>
    ''' Number of filled rows in MillAxes. Export reads only the rows below it.
    ''' </summary>
    Private MillCount As Integer

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load    'Událost načtení formuláře
        OpenConfig()    'Načtení konfiguračního souboru
    End Sub

    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        ImportExcellon()    'Vyvolání procedury importu
    End Sub

    Private Sub SaveOptionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveOptionsToolStripMenuItem.Click
        SaveConfig()    'Uložení konfiguračního soboru
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Close()    'Ukončení
    End Sub

    Private Sub ExportGCodeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportGCodeToolStripMenuItem.Click
        ExportGcode()    'Export G code
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        Message = MsgBox("©2018 Contoso Works, ver. 1.1", MsgBoxStyle.Information, "About software")    'Zobrazení zprávy o programu
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ImportExcellon()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ExportGcode()
    End Sub

    Private Sub OpenConfig()    'Procedura načtení konfigurace

        ' Any error in this sub, including a missing file, jumps to Chyba and shows the message.
        On Error GoTo Chyba             'Přesměrování na chybu

        Dim StrRead As String           'Proměnná řetězce

        Dim FilePath As String = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)    'Zjištění cesty k exe
        FilePath &= "\Config.txt"                                                                            'Doplnění jména souboru

        Dim ConfigFile As StreamReader = My.Computer.FileSystem.OpenTextFileReader(FilePath)    'Otevření konfiguračního souboru

        ' Lines before the marker are skipped. The reads below must follow the order in which
        ' SaveConfig writes, so adding a setting means changing both. A file that ends before a
        ' marker ends in the error message.
        Do             'Cyklus načítání dat
            StrRead = ConfigFile.ReadLine           'Načtení řádku ze souboru
            If StrRead Is Nothing Then Throw New EndOfStreamException()
        Loop Until StrRead = "+Start script"

        StrRead = ConfigFile.ReadLine               'Načtení prvního řádku
        Do While StrRead <> "-Start script"         'Dokud se nemění řetězec
            If StrRead Is Nothing Then Throw New EndOfStreamException()
            ' Lines are appended to the box, which relies on it being empty. This holds because
            ' OpenConfig runs only from Form1_Load.
            StartScript.Text &= StrRead & Environment.NewLine   'Nastavení textu START SCRIPT přidáním řetězce a novým řádkem
            StrRead = ConfigFile.ReadLine           'Načtení dalšího řádku ze souboru
        Loop

        StrRead = ConfigFile.ReadLine               'Načtení dalšího řádku ze souboru
        RapidMove.Text = StrRead                    'Nastavení textu RAPID MOVE řetězcem

        StrRead = ConfigFile.ReadLine               'Načtení dalšího řádku ze souboru
        SafeZ.Text = StrRead                        'Nastavení textu SAFE Z řetězcem

        StrRead = ConfigFile.ReadLine               'Načtení dalšího řádku ze souboru
        FeedrateXY.Text = StrRead                   'Nastavení textu FEEDRATE XY řetězcem

        StrRead = ConfigFile.ReadLine               'Načtení dalšího řádku ze souboru
        FeedrateZ.Text = StrRead                    'Nastavení textu FEEDRATE Z řetězcem

        StrRead = ConfigFile.ReadLine               'Načtení dalšího řádku ze souboru
        Depth.Text = StrRead                        'Nastavení textu DEPTH řetězcem

        StrRead = ConfigFile.ReadLine               'Načtení dalšího řádku ze souboru
        DepthStep.Text = StrRead                    'Nastavení textu DEPTH STEP řetězcem

        StrRead = ConfigFile.ReadLine               'Načtení dalšího řádku ze souboru
        Speed.Text = StrRead                        'Nastavení textu SPIDLE SPEED řetězcem

        StrRead = ConfigFile.ReadLine               'Načtení dalšího řádku ze souboru
        ' Only an exact "Y" checks the box; any other line unchecks it.
        If StrRead = "Y" Then                       'Pokud je řetězec Y
            ToolsChangeCheck.Checked = True         'Zapnutí výměny nástroje
        Else
            ToolsChangeCheck.Checked = False        'Vypnutí výměny nástroje
        End If

        StrRead = ConfigFile.ReadLine               'Načtení dalšího řádku ze souboru
        ToolsChange.Text = StrRead                  'Nastavení výšky pro vyměňování nástrojů

        Do             'Cyklus načítání dat
            StrRead = ConfigFile.ReadLine           'Načtení řádku ze souboru
            If StrRead Is Nothing Then Throw New EndOfStreamException()
        Loop Until StrRead = "+End script"

        StrRead = ConfigFile.ReadLine               'Načtení prvního řádku
        Do While StrRead <> "-End script"           'Dokud se nemění řetězec
            If StrRead Is Nothing Then Throw New EndOfStreamException()
            EndScript.Text &= StrRead & Environment.NewLine   'Nastavení textu START SCRIPT přidáním řetězce a novým řádkem
            StrRead = ConfigFile.ReadLine               'Načtení dalšího řádku ze souboru
        Loop

        ConfigFile.Close()              'Uzavření konfiguračního souboru
        Exit Sub                        'Konec procedury

Chyba:                                  'Návěští chyby při neexistenci konfiguračního souboru
        If ConfigFile IsNot Nothing Then ConfigFile.Close()
        Message = MsgBox("Configuration file opening error!", MsgBoxStyle.Critical, "Warning !")    'Oznámení o chybě v okně zprávy
    End Sub

    Private Sub SaveConfig()    'Procedura uložení konfigurace
        On Error GoTo Chyba             'Přesměrování na chybu

        Dim FilePath As String = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location)    'Zjištění cesty k exe
        Dim UTF8 As New UTF8Encoding()    'Kódování UTF8
        FilePath &= "\Config.txt"                                                                            'Doplnění jména souboru

        ' False means any existing file is overwritten.
        Dim ConfigFile As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(FilePath, False, UTF8)    'Otevření konfiguračního souboru

        ConfigFile.WriteLine("+Start script")                   'Zápis záhlaví

        Dim Strings() As String                                 'Proměnná řetězce
        Strings = StartScript.Lines                             'Načtení řetězců z RichTextboxu
        Dim i As Integer                                        'Proměnná inetegr
        For i = 0 To Strings.GetUpperBound(0)                   'Načtení řádků
            ConfigFile.WriteLine(Strings(i))                    'Zápis řádků do souboru konfigurace
        Next i

        ConfigFile.WriteLine("-Start script")                   'Zápis oddělovače

        ConfigFile.WriteLine(RapidMove.Text)                    'Zápis provozní výšky
        ConfigFile.WriteLine(SafeZ.Text)                        'Zápis bezpečné výšky
        ConfigFile.WriteLine(FeedrateXY.Text)                   'Zápis rychlosti posuvu v XY
        ConfigFile.WriteLine(FeedrateZ.Text)                    'Zápis rychlosti posuvu v Z
        ConfigFile.WriteLine(Depth.Text)                        'Zápis celkové hlonky vrtání
        ConfigFile.WriteLine(DepthStep.Text)                    'Zápis hloubky vrstvy
        ConfigFile.WriteLine(Speed.Text)                        'Zápis otáček vřetena

        If ToolsChangeCheck.Checked Then                        'Pokud je zatržena výměny výemny nástroje, pak zapiš Y
            ConfigFile.WriteLine("Y")
        Else
            ConfigFile.WriteLine("N")                           'Jinak zapiš N
        End If

        ConfigFile.WriteLine(ToolsChange.Text)                  'Zapiš výšku pro výměnu nástroje

        ConfigFile.WriteLine("+End script")                     'Zápis záhlaví

        Strings = EndScript.Lines                               'Načtení řetězců z RichTextBoxu
        For i = 0 To Strings.GetUpperBound(0)                   'Načtení řádků
            ConfigFile.WriteLine(Strings(i))                    'Zápis řádků do souboru konfigurace
        Next i

        ConfigFile.WriteLine("-End script")                     'Zápis oddělovače

        ConfigFile.Close()              'Uzavření konfiguračního souboru
        Exit Sub                        'Konec procedury

Chyba:                                  'Návěští chyby při neexistenci konfiguračního souboru
        Message = MsgBox("Configuration file saving error!", MsgBoxStyle.Critical, "Warning !")    'Oznámení o chybě v okně zprávy
    End Sub

    Private Sub ImportExcellon()    'Procedura pro import excelonu

        On Error GoTo Chyba             'Přesměrování na chybu

        Dim FileName As String = ""     'Řetězec jména souboru
        Dim Note As String              'Řetežec poznámky
        Dim FoundStr As Integer         'G85 v řetězci
        Dim Posun As Integer            'Pozice nástroje v řetězci
        Dim Tool As Integer             'Číslo nástroje
        Dim ActiveTool As Integer       'Číslo vybraného nástroje
        Dim Count As Integer            'Počet nestrojů (jen pro Informaci)

        Count = 0                       'Nulování čítače nástrojů

        OpenFileDialog1.Filter = "Excellon files|*.drl|All files|*.*"   'Filtr souborů
        OpenFileDialog1.Title = "Open Excellon file"                    'Nastavení titulu okna
        ' The name is cleared before the dialog is shown, so a cancelled dialog leaves it empty
        ' and the import ends early.
        OpenFileDialog1.FileName = ""                                   'Nulování jména souboru
        OpenFileDialog1.ShowDialog()                                    'Vyvolání dialogu

        FileName = OpenFileDialog1.FileName                             'Předání jména souboru

        If FileName = "" Then Exit Sub                                  'Pokud bylo stlačeno tlačítko zrušit, pak konec procedury

        Dim ExcellonFile As StreamReader = My.Computer.FileSystem.OpenTextFileReader(FileName)  'Otevření vybraného excelonu

        ' Resetting the count drops the slots of an earlier import. The rows themselves are
        ' overwritten as new slots arrive.
        MillCount = 0                           'Nulování počtu vrtaných děr

        Do While Not ExcellonFile.EndOfStream   'Dokud není konec souboru
            Note = ExcellonFile.ReadLine        'Načti řádek

            ' Only lines beginning with T are tool lines. With a C they define a diameter; without
            ' one they select the tool for the slots that follow.
            If Note.IndexOf("T") = 0 Then       'Pokud je první znak vyvolání nástroje
                Posun = Note.IndexOf("C")       'Najdi pozici začátku průměru nástroje
                If Posun > 0 Then               'Pokud byla nalezena pozice průměru nástroje
                    ' Mid is 1-based while IndexOf is 0-based, so this takes the characters
                    ' between T and C. For "T01C0.800" C is at 3, so the number is "01" and the
                    ' diameter text is "0.800".
                    Tool = Convert.ToInt32(Mid(Note, 2, Posun - 1))                 'Načtení čísla nástroje
                    ' The diameter is written with a point in every drill file, so it is read in
                    ' the invariant culture. Tool numbers above 20 go out of range and end in the
                    ' import error message.
                    Tools(Tool) = Convert.ToSingle(Mid(Note, Posun + 2), Globalization.CultureInfo.InvariantCulture)   'Načtení návrhového průměru nástroje
                    ' This counts definition lines, so a tool defined twice is counted twice in
                    ' the status text.
                    Count += 1
                Else
                    ActiveTool = Convert.ToInt32(Mid(Note, 2))              'Výběr nástroje
                End If
            End If

            FoundStr = Note.IndexOf("G85")                                 'Vyhledej pozici řetězce G85
            If FoundStr >= 0 Then                                         'Pokud je řetězec nalezen
                ' For "X1.0Y2.0G85X3.0Y2.0" G85 is at 8. Column 0 gets "X1.0Y2.0" and column 1
                ' gets the 19 - 8 - 3 = 8 characters "X3.0Y2.0". This coordinate text goes into
                ' the G-code unchanged.
                MillAxes(MillCount, 0) = Strings.Left(Note, FoundStr)     'Nastav X a Y soustřed v první dimenzi prvního pole
                MillAxes(MillCount, 1) = Strings.Right(Note, Note.Length - FoundStr - 3)    'Nastav X a Y cíl ve 2. dimenzi prvního pole
                ' A slot that comes before any tool selection gets tool 0.
                MillAxes(MillCount, 2) = ActiveTool.ToString              'Přiřaď nástroj
                MillCount += 1                                             'Navyš čítač
            End If

        Loop                                    'Konec cyklu načítání

        ExcellonFile.Close()                    'Uzavři excelon
        Button2.Text = "File with " + Count.ToString + " tool(s) and " + MillCount.ToString + " hole(s) has been imported successfuly."
        Exit Sub

Chyba:                                          'Návěští chyby při importu
        If ExcellonFile IsNot Nothing Then ExcellonFile.Close()
        Message = MsgBox("File import error!", MsgBoxStyle.Critical, "Warning !")    'Oznámení o chybě v okně zprávy
    End Sub

    Private Sub ExportGcode()    'Procedura exportu G code

        On Error GoTo Chyba             'Přesměrování na chybu

        Dim UTF8 As New UTF8Encoding()    'Kódování UTF8

        Dim FileName As String = ""     'Řetězec jména souboru
        Dim ActualTool As String        'Kontrolní výměna nástroje
        Dim i As Integer                'Proměnná integer
        Dim Z As Single                 'Proměnná aktuální hloubky v Z
        Dim ZStep As Single             'Proměnná hloubkového kroku
        Dim DepthMax As Single          'Proměnná maximální hloubky
        Dim OldZ As Single              'Proměnná minulé hloubky
        Dim Strings() As String         'Proměnná řetězce
        Dim Flip As Boolean             'Proměnná pro otočení posuvu v XY

        SaveFileDialog1.Filter = "G code|*.tap|G code|*.nc|G code|*.ncc|Text files|*.txt"   'Filtr souborů
        SaveFileDialog1.Title = "Save G code file"                    'Nastavení titulu okna
        ' The name is cleared before the dialog is shown, so a cancelled dialog leaves it empty
        ' and no file is written.
        SaveFileDialog1.FileName = ""                                   'Nulování jména souboru
        SaveFileDialog1.ShowDialog()                                    'Vyvolání dialogu

        FileName = SaveFileDialog1.FileName                             'Předání jména souboru

        If FileName = "" Then Exit Sub                                  'Pokud bylo stlačeno tlačítko zrušit, pak konec procedury

        Dim GCodeFile As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(FileName, False, UTF8)  'Otevření vybraného exportního souboru

        Strings = StartScript.Lines             'Načtení řetězců v Richtextboxu start script
        For i = 0 To Strings.GetUpperBound(0)   'Pro cyklus načítání řetězců
            GCodeFile.WriteLine(Strings(i))     'Zápis řádků do exportního souboru
        Next i

        GCodeFile.WriteLine("S" + Speed.Text)                           'Zapiš otáčky vřetena
        GCodeFile.WriteLine("M03")                                      'Vřeteno vpřed
        ' Because ".000" is appended, RapidMove and SafeZ are expected as whole millimetres. For
        ' example, "5" becomes "G00 Z5.000".
        GCodeFile.WriteLine("G00 Z" + RapidMove.Text + ".000")          'Najeď nad vrtaný otvor

        ZStep = Convert.ToSingle(DepthStep.Text)                        'Načtení kroku vrstvy do proměnné
        ' Depth is entered as a positive number and cut below zero, so 1.5 gives a DepthMax of
        ' -1.5.
        DepthMax = Convert.ToSingle(Depth.Text) * (-1)                  'Načtení maximální hloubky do proměnné
        ActualTool = "No tool set"                                      'Kontrolní rychlonávětí

        For i = 0 To MillCount - 1                                      'Pro cyklus 0 až MillCount
            ' The tool-change block is written only while Tools change is checked. ActualTool
            ' starts as a text that no tool number can equal, so then the first slot always gets
            ' one. Slots keep their file order, so a tool that returns after another tool is
            ' announced again.
            If ToolsChangeCheck.Checked AndAlso MillAxes(i, 2) <> ActualTool Then    'Pokud je nástroj jiný
                ActualTool = MillAxes(i, 2)                                 'Načti nový název nástroje jako kontrolní
                ' The spindle is stopped before the rise to the change height and the M01 pause,
                ' and it is restarted only after the pause.
                GCodeFile.WriteLine("M05")                                      'Vřeteno stop
                GCodeFile.WriteLine("G00 Z" + ToolsChange.Text)                 'Najeď na bezpečnou výšku (nepoužívá se provozní výška kvůli proudění)
                GCodeFile.WriteLine("(--- Clamp tool with diameter " + Tools(Convert.ToInt32(MillAxes(i, 2))).ToString("N2", Globalization.CultureInfo.InvariantCulture) + " mm ---)")
                GCodeFile.WriteLine("M01")                                      'Vyzvi k výměně nástroje
                GCodeFile.WriteLine("M03")                                      'Vřeteno vpřed
            End If
            ' This is reset for every slot. Each slot's first pass cuts from its start point to
            ' its end point, and later passes alternate back and forth. With an odd number of
            ' passes the tool finishes at the end point.
            Flip = True                                                     'Pro otočení jezdu, každá darší díra se vrtá v opačném směru
            GCodeFile.WriteLine("G00 " + MillAxes(i, 0))                    'Najeď na XY díry
            GCodeFile.WriteLine("G00 Z" + SafeZ.Text + ".000")              'Najeď na bezpečnou výšku
            Z = 0                                                           'Nastav výchozí hloubku na nulu
            OldZ = 0                                                        'Nastav výchozí kontrolní hloubku na nulu
            Z -= ZStep                                                      'Pro cyklus
            If Z < DepthMax Then                                            'Pokud první krok přesahuje maximum,
                Z = DepthMax                                                'pak Z se nastaví na maximální hloubku
            End If
            ' Passes run while each new depth is deeper than the last, so the loop ends once Z
            ' stays clamped at DepthMax. With Depth 1.5 and step 0.6 the passes are at -0.600,
            ' -1.200 and -1.500. A step of zero or less, or a depth of zero, gives no passes at
            ' all.
            Do Until Z >= OldZ                                                    'Dokud je nastavená hloubka větší než minulá
                OldZ = Z
                ' Each pass plunges to the new depth at the Z feedrate before the XY cut.
                GCodeFile.WriteLine("G01 Z" + Z.ToString("N3", Globalization.CultureInfo.InvariantCulture) + " F" + FeedrateZ.Text) 'Najeď do dalše vrstvy v Z
                If Flip Then                                                    'Pokud je v pořadí sudých
                    GCodeFile.WriteLine("G01 " + MillAxes(i, 1) + " F" + FeedrateXY.Text)   'Najeď na cíl XY
                    Flip = False
                Else
                    GCodeFile.WriteLine("G01 " + MillAxes(i, 0) + " F" + FeedrateXY.Text)   'Najeď na cíl XY
                    Flip = True                                                 'Jinak zpět na střed
                End If
                Z -= ZStep                                                  'Následující krok
                If Z < DepthMax Then                                        'Pokud jsem dosáhl maxima, 
                    Z = DepthMax                                            'pak Z se nastaví na maximální hduboku
                End If
            Loop                                                            'Smyčka
            ' After the last pass of each slot the tool rises before the rapid move to the next
            ' start point.
            GCodeFile.WriteLine("G00 Z" + RapidMove.Text + ".000")          'Najeď do provozní výšky
        Next i

        Strings = EndScript.Lines             'Načtení řetězců v Richtextboxu start script
        For i = 0 To Strings.GetUpperBound(0)   'Pro cyklus načítání řetězců
            GCodeFile.WriteLine(Strings(i))     'Zápis řádků do exportního souboru
        Next i
        GCodeFile.Close()                       'Uzavři soubor

        Exit Sub
Chyba:                                          'Návěští chyby při importu
        If GCodeFile IsNot Nothing Then GCodeFile.Close()
        Message = MsgBox("File export error!", MsgBoxStyle.Critical, "Warning !")    'Oznámení o chybě v okně zprávy

    End Sub


End Class
