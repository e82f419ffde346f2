Imports CeCreator

''' <summary>The rules the jobs rest on, run in the test process on the modules' own functions.</summary>
Public Class RuleTests

    ''' <summary>
    ''' xUnit creates a new instance for each test, so each test gets these message texts and its
    ''' own log folder; the texts m0 to m5 let an assertion tell which message index a box showed.
    ''' </summary>
    Public Sub New()
        LangStrMsgBox = New List(Of String) From {"m0", "m1", "m2", "m3", "m4", "m5"}
        LogPath = NewDataDir()
    End Sub

    <Fact>
    Public Sub ReadConfigFile_ReadsHeaderAndLines_ChecksTheKey_FailsOnALineWithoutBar()
        Dim cfgFile As String = Path.Combine(LogPath, "a.ce_cfg")
        ' The second line has a bar with nothing after it, which is read as an empty stamp number.
        WriteCfg(cfgFile, "K2001", "m.prg", "Diameter|11", "Length|")
        Stempel = "K2001"
        ' With the key checked and Stempel equal to the header key, the file is read into Cfg.
        Assert.True(ReadConfigFile(cfgFile, True))
        With Cfg.Header
            Assert.Equal({"K2001", "m.prg", "Part1", "A", "SN1"}, { .Stamp, .MrFile, .MrName, .MrRevNum, .MrSerNum})
        End With
        Assert.Equal({"Diameter", "Length"}, Cfg.Content.Keys)
        Assert.Equal({"11", ""}, Cfg.Content.Values)

        ' A config of another key is refused only when the key is checked.
        Stempel = "K2002"
        ' With key checking, the mismatch shows the second message and the read fails; without
        ' checking, the same file is read.
        Assert.Equal({"m1"}, BoxesShownBy(Sub() Assert.False(ReadConfigFile(cfgFile, True))))
        Assert.True(ReadConfigFile(cfgFile))

        File.AppendAllLines(cfgFile, {"Width"})
        ' A line without a bar fails the read with an error box naming ReadConfigFile.
        Assert.StartsWith("<ReadConfigFile>", BoxesShownBy(Sub() Assert.False(ReadConfigFile(cfgFile))).Single())
        Assert.False(ReadConfigFile(Path.Combine(LogPath, "missing.ce_cfg")))
    End Sub

    <Fact>
    Public Sub ReadQdasFile_TakesTheTextAfterTheFirstSpaceOfEachKeyLine()
        QdasFile = Path.Combine(LogPath, "q.dfq")
        ' A line starting with the key gives the text after its first space, so "K2001 Bore hole"
        ' keeps its inner space; a line with no space gives the whole line, and "XK2001 no" and
        ' K0100 are not taken.
        File.WriteAllLines(QdasFile, {"K0100 3", "K2001/1 Diameter", "K2001 Bore hole", "K2001X", "K2002/1 D1", "XK2001 no"})
        Assert.True(ReadQdasFile("K2002"))
        Assert.Equal({"Diameter", "Bore hole", "K2001X"}, Qds.Kfield.K2001)
        Assert.Equal({"D1"}, Qds.Kfield.K2002)
        ' An empty key makes ReadQdasFile return False.
        Assert.False(ReadQdasFile(""))
    End Sub

    <Fact>
    Public Sub FillDgv_LoadsValuesOnlyForTheSameKeysInTheSameOrder()
        Dim dgv As New DataGridView With {.AllowUserToAddRows = False}
        dgv.Columns.Add("name", "name")
        dgv.Columns.Add("stamp", "stamp")
        Qds = New ClsQdas
        Qds.Kfield.K2001.AddRange({"Diameter", "Length", "Width"})

        ' Without a config, FillDgv fills in the names only and returns False.
        Cfg = Nothing
        Assert.False(FillDgv(dgv, "K2001"))
        Assert.Equal({"1 Diameter|", "2 Length|", "3 Width|"}, Rows(dgv))

        Cfg = New ClsConfig With {.Header = New CfgHeader, .Content = New Dictionary(Of String, String) From {{"Diameter", "11"}, {"Length", "12"}, {"Width", "13"}}}
        Assert.True(FillDgv(dgv, "K2001"))
        Assert.Equal({"1 Diameter|11", "2 Length|12", "3 Width|13"}, Rows(dgv))

        ' Other order: rows whose key differs are flagged, no values are loaded.
        Cfg.Content = New Dictionary(Of String, String) From {{"Length", "12"}, {"Diameter", "11"}, {"Width", "13"}}
        ' The keys are compared by position: row 1 expects Diameter but finds Length, row 2 the
        ' reverse, and row 3 matches Width, so only the first two names turn OrangeRed and the
        ' sixth message (m5) is shown.
        Assert.Equal({"m5"}, BoxesShownBy(Sub() Assert.False(FillDgv(dgv, "K2001"))))
        Assert.Equal({"1 Diameter|", "2 Length|", "3 Width|"}, Rows(dgv))
        Assert.Equal({Color.OrangeRed, Color.OrangeRed, Color.Empty}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Style.ForeColor))
    End Sub
End Class
