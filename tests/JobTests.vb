Imports CeCreator

''' <summary>
''' One test for each task of the program, each through CeCreator as it starts itself (see Harness); the
''' Sub after a test is its step, run in the child on the main window.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' Builds the parameter string the program reads from Command(): a leading bar, the program
    ''' file, then the Q-DAS file, with fields appended as given, so every fields value starts with
    ''' its own bar; for example Param("/t", "||Part1|A|SN1") gives
    ''' "|/t/part.prg|/t/data.dfq||Part1|A|SN1".
    ''' </summary>
    Private Shared Function Param(dir As String, Optional fields As String = "") As String
        Return $"|{dir}/part.prg|{dir}/data.dfq{fields}"
    End Function

    Private Shared Function Lines(file As String) As String()
        Return IO.File.ReadAllLines(file)
    End Function

    <Fact>
    Public Sub LaunchListsTheNamesOfTheQdasFile()
        ' A fresh folder for each test, so each child starts with the unchanged Qdas lines and
        ' with no settings yet under dir/settings.
        Dim dir As String = NewDataDir()
        ' The fields carry part "Part:1", revision, serial, a log folder and the language "GER";
        ' ListNames expects the colon in the part name to be replaced in the config name.
        Launch(dir, Param(dir, $"||Part:1|A|SN1|{dir}/log|GER"), "JobTests.ListNames")
    End Sub
    Public Shared Sub ListNames()
        Assert.Equal(Application.ProductName & " " & Application.ProductVersion, Window.Text)
        ' The default key K2001 lists the Q-DAS names in file order, numbered from 1 in the row
        ' headers; with no config file yet, every stamp cell is empty.
        Assert.Equal({"1 Diameter|", "2 Length|", "3 Width|"}, Rows())
        ' The config is named after part, revision and serial, cleaned of file-name characters.
        Assert.Equal($"Konfiguration fehlt:   {DataDir()}/Part_1_A_SN1.ce_cfg", Window.StatusConfig.Text)
    End Sub

    <Fact>
    Public Sub OkWritesTheConfigAndTheStampNumbers()
        Dim dir As String = NewDataDir()
        ' The step triggers both error boxes, and the harness answers each one and prints its
        ' text, so both appear in the child's output.
        Dim output As String = Launch(dir, Param(dir, "||Part1|A|SN1"), "JobTests.EnterStampNumbers")
        Assert.Contains("MsgBox: No stamp number was entered.", output)
        Assert.Contains("MsgBox: This stamp number is already in use.", output)
        ' The config is named after part, revision and serial and stores the chosen key K2002 in
        ' its header; its lines pair each K2002 name (D1, L1, W1) with the number typed in that
        ' row.
        Assert.Equal({"/// K-FIELD: K2002", $"/// MR-FILE: {dir}/part.prg", "/// MR-NAME: Part1", "/// MR-REVN: A", "/// MR-SERN: SN1", "D1|11", "L1|12", "W1|13"},
                     Lines($"{dir}/Part1_A_SN1.ce_cfg"))
        ' In the Q-DAS file only the values of the K2002 lines become the stamp numbers; the K2001
        ' names and the other lines stay as written.
        Assert.Equal({"K0100 3", "K1001 Part1", "K2001/1 Diameter", "K2002/1 11", "K2001/2 Length", "K2002/2 12", "K2001/3 Width", "K2002/3 13"},
                     Lines($"{dir}/data.dfq"))
        ' The chosen key is also kept in the user settings, which the child wrote below dir
        ' because Launch points XDG_DATA_HOME there.
        Assert.Contains("<value>K2002</value>", File.ReadAllText(Directory.GetFiles(dir, "user.config", SearchOption.AllDirectories).Single()))
    End Sub
    Public Shared Sub EnterStampNumbers()
        ' Selecting K2002 refills the grid with the K2002 names before any number is typed.
        Window.cbxStempelKey.SelectedItem = "K2002"
        ' OK with every stamp cell still empty only shows "No stamp number was entered." and
        ' leaves the window open, so the edits below still run.
        Window.butOK.PerformClick()
        Edit(0, "11")
        ' Typing the number already in row 0 shows the duplicate message and, as the next line
        ' checks, empties the cell again.
        Edit(1, "11")
        Assert.Equal("", Window.Dgv1.Rows(1).Cells(1).Value)
        Edit(1, "12")
        Edit(2, "13")
        ' With all three numbers set, OK writes the config and the Q-DAS file that the test checks
        ' afterwards.
        Window.butOK.PerformClick()
        ' Reached only if the final OK returns; Launch then fails the test on the "STEP FAILED"
        ' text.
        Console.WriteLine("STEP FAILED: the program did not end")
    End Sub

    <Fact>
    Public Sub RelaunchShowsTheStoredStampNumbersLocked()
        Dim dir As String = NewDataDir()
        ' The stored config has the default key K2001 and the launched program file, so it is
        ' loaded into the grid at start.
        WriteCfg($"{dir}/Part1_A_SN1.ce_cfg", "K2001", $"{dir}/part.prg", "Diameter|11", "Length|12", "Width|13")
        Launch(dir, Param(dir, "||Part1|A|SN1"), "JobTests.CheckLocked")
    End Sub
    Public Shared Sub CheckLocked()
        Assert.Equal({"1 Diameter|11", "2 Length|12", "3 Width|13"}, Rows())
        ' A loaded config locks the stamp column, the key box and the import menu, so the stored
        ' numbers can be applied but not edited.
        Assert.True(Window.Dgv1.Columns(1).ReadOnly)
        Assert.False(Window.cbxStempelKey.Enabled)
        Assert.False(Window.MnuConfigFile.Enabled)
        Assert.Equal("Apply the stored stamp numbers", Window.ToolTipFirst.GetToolTip(Window.butOK))
        Assert.Equal($"Configuration:   {DataDir()}/Part1_A_SN1.ce_cfg", Window.StatusConfig.Text)
    End Sub

    <Fact>
    Public Sub SilentModeRewritesTheQdasFileWithoutAWindow()
        Dim dir As String = NewDataDir()
        ' Names that also occur in their keys and a line without a value; only the value is replaced, and an empty
        ' stamp number keeps its line.
        File.WriteAllLines($"{dir}/data.dfq", {"K0100 3", "K2001/1 1", "K2002/1 A", "K2001/2 2", "K2002/2 B", "K2001/3", "K2002/3 C"})
        ' Config keys are the names as read from the Q-DAS file: "1" and "2" for the first two
        ' lines, and the whole line "K2001/3" for the line without a space, as ReadQdasFile does
        ' with "K2001X" in RuleTests.
        WriteCfg($"{dir}/Part1_A_SN1.ce_cfg", "K2001", $"{dir}/part.prg", "1|S-7", "2|", "K2001/3|S-9")
        ' Field "S" after the Q-DAS path asks for silent mode; without a step name Launch runs
        ' CeCreator.exe itself and still requires exit code 0.
        Launch(dir, Param(dir, "|S|Part1|A|SN1"))
        ' Only K2001 lines change, since the config header names that key; the K2002 lines keep A,
        ' B and C.
        Assert.Equal({"K0100 3", "K2001/1 S-7", "K2002/1 A", "K2001/2 2", "K2002/2 B", "K2001/3 S-9", "K2002/3 C"},
                     Lines($"{dir}/data.dfq"))
    End Sub

    <Fact>
    Public Sub SwitchingTheKeyRefillsTheGrid()
        Dim dir As String = NewDataDir()
        ' MR-FILE here is "other.prg", not the launched program file, yet SwitchKey first finds
        ' the stored values in the grid.
        WriteCfg($"{dir}/Part1_A_SN1.ce_cfg", "K2001", "other.prg", "Diameter|11", "Length|12", "Width|13")
        ' The log folder field sends the key switch to dir/log/CeCreator.log, which is read after
        ' the child ends.
        Dim output As String = Launch(dir, Param(dir, $"||Part1|A|SN1|{dir}/log"), "JobTests.SwitchKey")
        Assert.Contains("MsgBox: The stamp key of the configuration differs from the selected key.", output)
        ' Log lines are date, time and text separated by tabs, so the last line ends with a tab
        ' and the switch message.
        Assert.EndsWith(vbTab & "Stamp K-field K2002", Lines($"{dir}/log/CeCreator.log").Last())
    End Sub
    Public Shared Sub SwitchKey()
        Assert.Equal({"1 Diameter|11", "2 Length|12", "3 Width|13"}, Rows())
        Window.cbxStempelKey.SelectedItem = "K2002"
        ' After the switch the grid holds the K2002 names with empty stamp cells; the stored K2001
        ' numbers are not carried over.
        Assert.Equal({"1 D1|", "2 L1|", "3 W1|"}, Rows())
        ' The window caption also names the new key.
        Assert.EndsWith("--- Stamp K-field K2002", Window.Text)
    End Sub

    <Fact>
    Public Sub ImportFillsTheGridFromAConfigFile()
        Dim dir As String = NewDataDir()
        WriteCfg($"{dir}/import.ce_cfg", "K2001", "other.prg", "Diameter|21", "Length|22", "Width|23")
        ' CE_ANSWER is the import file; the harness types it into the open dialog's file name box.
        Launch(dir, Param(dir, "||Part1|A|SN1"), "JobTests.ImportConfig", $"{dir}/import.ce_cfg")
    End Sub
    Public Shared Sub ImportConfig()
        ' The click opens the file dialog, which the harness timer answers while this call waits.
        Window.MnuConfigFile.PerformClick()
        Assert.Equal({"1 Diameter|21", "2 Length|22", "3 Width|23"}, Rows())
        Assert.True(Window.StatusSImport.Visible)
        Assert.Equal($"Config:   {DataDir()}/import.ce_cfg", Window.StatusImport.Text)
    End Sub

    <Fact>
    Public Sub FolderDialogMovesTheConfigPath()
        Dim dir As String = NewDataDir()
        Directory.CreateDirectory($"{dir}/custom")
        ' CE_ANSWER here is a folder, so the harness sets SelectedPath on the folder dialog and
        ' confirms it with OK.
        Launch(dir, Param(dir, "||Part1|A|SN1"), "JobTests.ChooseFolder", $"{dir}/custom")
    End Sub
    Public Shared Sub ChooseFolder()
        Window.MnuConfigPath.PerformClick()
        Dim dlg As FrmConfigPath = CeCreator.My.MyProject.Forms.FrmConfigPath
        ' The main window stays hidden while the folder dialog is open and reappears after its OK
        ' or Cancel.
        Assert.False(Window.Visible)
        Assert.Equal({"Folder for the configuration file", "Default", "Custom", "Browse for a folder"},
                     {dlg.Text, dlg.rbDefault.Text, dlg.rbCustom.Text, dlg.ToolTipOpt.GetToolTip(dlg.btConfigPath)})
        Assert.True(dlg.rbDefault.Checked)
        ' Choosing Custom and then browsing fills the dialog's path from the folder dialog that
        ' the harness answers with dir/custom.
        dlg.rbCustom.PerformClick()
        dlg.btConfigPath.PerformClick()
        dlg.butOK.PerformClick()
        Assert.True(Window.Visible)
        ' The choice is stored as a flag plus a folder, and the expected config path moves into
        ' that folder at once.
        Assert.Equal({"True", $"{DataDir()}/custom"}, {Settings.UseCustomPath.ToString(), Settings.ConfigPath})
        Assert.Equal($"Configuration missing:   {DataDir()}/custom/Part1_A_SN1.ce_cfg", Window.StatusConfig.Text)

        ' The stored choice is shown again; a custom choice without a folder falls back to the default.
        Window.MnuConfigPath.PerformClick()
        dlg = CeCreator.My.MyProject.Forms.FrmConfigPath
        Assert.True(dlg.rbCustom.Checked)
        dlg.tbConfigPath.Text = ""
        dlg.butOK.PerformClick()
        ' Custom with an empty path box is stored as the default: flag False and an empty folder.
        Assert.Equal({"False", ""}, {Settings.UseCustomPath.ToString(), Settings.ConfigPath})
        Assert.Equal($"Configuration missing:   {DataDir()}/Part1_A_SN1.ce_cfg", Window.StatusConfig.Text)

        Window.MnuConfigPath.PerformClick()
        CeCreator.My.MyProject.Forms.FrmConfigPath.butCancel.PerformClick()
        ' Cancel too brings the main window back.
        Assert.True(Window.Visible)
    End Sub

    <Fact>
    Public Sub ThemeSwitchRecoloursAndIsKept()
        Dim dir As String = NewDataDir()
        ' Both launches share dir, so the second child reads the theme that the first one stored
        ' under dir/settings.
        Launch(dir, Param(dir), "JobTests.SwitchTheme")
        Launch(dir, Param(dir), "JobTests.ThemeKept")
    End Sub
    Public Shared Sub SwitchTheme()
        With Window.MnuFHauptFile
            ' Raise calls the protected handlers as a mouse entering and leaving the menu would;
            ' hovering sets another fore colour, and leaving restores white.
            Raise(Window.MnuFHauptFile, "OnMouseEnter")
            Assert.Equal(Color.FromArgb(29, 56, 63), .ForeColor)
            Raise(Window.MnuFHauptFile, "OnMouseLeave")
            Assert.Equal(Color.White, .ForeColor)
        End With
        ' The click flips Checked through the CheckBox's own click handling, then the light theme
        ' is stored and applied.
        Raise(Window.TogButTheme, "OnClick")
        Assert.True(Settings.ThemeLight)
        Assert.Equal({Color.White, Color.White, Color.Black}, {Window.BackColor, Window.Dgv1.BackgroundColor, Window.lblStempelKey.ForeColor})
        ' Switched on: track colour at the left, knob at the right.
        With Window.TogButTheme
            Using bmp As New Bitmap(.Width, .Height)
                .DrawToBitmap(bmp, New Rectangle(0, 0, .Width, .Height))
                ' The first pixel lies in the track's left half-circle and the second inside the
                ' knob; for example, with Width 50 and Height 20 the knob spans x=31 to x=46, so
                ' x=10 shows the track colour and x=40 the knob colour.
                Assert.Equal({ .OnBackColor.ToArgb(), .OnToggleColor.ToArgb()}, {bmp.GetPixel(.Height \ 2, .Height \ 2).ToArgb(), bmp.GetPixel(.Width - .Height \ 2, .Height \ 2).ToArgb()})
            End Using
        End With
    End Sub
    Public Shared Sub ThemeKept()
        ' On the second start, the toggle and the window colours come from the stored theme
        ' setting.
        Assert.True(Window.TogButTheme.Checked)
        Assert.Equal(Color.White, Window.BackColor)
    End Sub

    <Fact>
    Public Sub TextsComeFromTheLanguageFile()
        Dim dir As String = NewDataDir()
        ' "German" selects the German texts, and the fields P, A and S give the config name
        ' P_A_S.ce_cfg.
        Assert.Contains("Datei|Beenden|Ordner|Konfig|Q-DAS K-Feld|Stempel Nummer|Stempel Key|Ok|Abbrechen|" &
                        "Ordner für die Konfigurationsdatei wählen|Konfigurationsdatei importieren|K-Feld für die Stempelnummern wählen|Beenden ohne zu speichern|Helles / dunkles Design|" &
                        $"Konfiguration fehlt:   {dir}/P_A_S.ce_cfg",
                        Launch(dir, Param(dir, $"||P|A|S|{dir}/log|German"), "JobTests.PrintTexts"))
        ' Any other language is English; with fewer than six fields the config is named after the Q-DAS file.
        Assert.Contains("File|Exit|Folder|Config|Q-DAS K-field|Stamp number|Stamp key|Ok|Cancel|" &
                        "Choose the folder for the configuration file|Import a configuration file|Choose the K-field for the stamp numbers|Exit without saving|Light / dark theme|" &
                        $"Configuration missing:   {dir}/data.ce_cfg",
                        Launch(dir, Param(dir), "JobTests.PrintTexts"))
    End Sub
    Public Shared Sub PrintTexts()
        With Window()
            ' The texts are printed joined by bars on one line, so the test can match them as one
            ' substring of the child's output.
            Console.WriteLine(String.Join("|", .MnuFHauptFile.Text, .MnuExit.Text, .MnuConfigPath.Text, .MnuConfigFile.Text,
                                          .Dgv1.Columns(0).HeaderText, .Dgv1.Columns(1).HeaderText, .lblStempelKey.Text, .butOK.Text, .butCancel.Text,
                                          .MnuConfigPath.ToolTipText, .MnuConfigFile.ToolTipText, .ToolTipFirst.GetToolTip(.cbxStempelKey),
                                          .ToolTipFirst.GetToolTip(.butCancel), .ToolTipFirst.GetToolTip(.TogButTheme), .StatusConfig.Text))
        End With
    End Sub

    <Fact>
    Public Sub WithoutParametersOkKeepsTheKey()
        Dim dir As String = NewDataDir()
        ' Nothing as param starts the program with no parameter string at all.
        Launch(dir, Nothing, "JobTests.OkWithoutRows")
        Launch(dir, Nothing, "JobTests.KeyKept")
    End Sub
    Public Shared Sub OkWithoutRows()
        Dim w As FrmHaupt = Window()
        ' Without parameters the grid has no rows and import is disabled, and the key box starts
        ' at K2001.
        Assert.Equal(0, w.Dgv1.RowCount)
        Assert.False(w.MnuConfigFile.Enabled)
        Assert.Equal("K2001", w.cbxStempelKey.Text)
        w.cbxStempelKey.SelectedItem = "K2002"
        ' OK without rows closes the window at once and stores the selected key, which KeyKept
        ' reads in the second launch.
        w.butOK.PerformClick()
        Assert.True(w.IsDisposed)
    End Sub
    Public Shared Sub KeyKept()
        Assert.Equal("K2002", Window.cbxStempelKey.Text)
    End Sub

    <Fact>
    Public Sub LeavingWritesNothing()
        ' Each way of leaving gets its own folder and launch, and each must leave the Q-DAS file
        ' as NewDataDir wrote it and write no config.
        For Each way As String In {"LeaveByCancel", "LeaveByExit", "LeaveByClose"}
            Dim dir As String = NewDataDir()
            Launch(dir, Param(dir, "||Part1|A|SN1"), "JobTests." & way)
            Assert.Equal(Qdas, Lines($"{dir}/data.dfq"))
            Assert.Empty(Directory.GetFiles(dir, "*.ce_cfg"))
        Next
    End Sub
    Public Shared Sub LeaveByCancel()
        Dim w As FrmHaupt = Window()
        ' A stamp number that was edited but not saved must reach neither file when the user
        ' leaves by Cancel.
        Edit(0, "11")
        w.butCancel.PerformClick()
        Assert.True(w.IsDisposed)
    End Sub
    Public Shared Sub LeaveByExit()
        Dim w As FrmHaupt = Window()
        w.MnuExit.PerformClick()
        Assert.True(w.IsDisposed)
    End Sub
    Public Shared Sub LeaveByClose()
        Dim w As FrmHaupt = Window()
        w.Close()
        Assert.True(w.IsDisposed)
    End Sub

    <Fact>
    Public Sub ErrorsAreShownAndLogged()
        ' Runs in the test process; LogPath is where GetError.D and WriteLog write, here a fresh
        ' folder.
        LogPath = NewDataDir()
        Dim errorFile As String = Path.Combine(LogPath, "Error_CeCreator.txt")
        Dim thrown As Exception = Nothing
        Try
            Throw New InvalidOperationException("broken")
        Catch ex As Exception
            thrown = ex
        End Try
        ' The first line of the box text names, in angle brackets, the method the exception was
        ' thrown in, here this test itself.
        Assert.Equal({$"<{NameOf(ErrorsAreShownAndLogged)}>"}, BoxesShownBy(Sub() GetError.D(thrown)).Select(Function(t) t.Split({vbCr, vbLf}, StringSplitOptions.None)(0)))
        ' Both calls append an entry to the error file, so two lines below the header carry the
        ' message.
        GetError.D(thrown, False)
        Dim logged As String() = Lines(errorFile)
        Assert.Equal("/// Debug for CeCreator ///", logged(0))
        Assert.Equal(2, logged.Count(Function(l) l.Contains($"; {AppInfo}; broken")))

        ' Past 5 MiB the file starts again, with its header.
        File.WriteAllText(errorFile, New String("x"c, 6 * 1024 * 1024))
        ' The 6 MiB file is above the limit, so this call starts the file over with the header and
        ' only this one entry.
        GetError.D(thrown, False)
        logged = Lines(errorFile)
        Assert.Equal("/// Debug for CeCreator ///", logged(0))
        Assert.Contains("; broken", logged.Skip(1).Single())

        ' WriteLog appends to CeCreator.log in LogPath a line of date (day.month.year), time and
        ' text, separated by tabs.
        WriteLog("key changed")
        Assert.Matches("^\d\d\.\d\d\.\d{4}\t\d\d:\d\d:\d\d\tkey changed$", Lines(Path.Combine(LogPath, "CeCreator.log")).Single())
    End Sub
End Class
