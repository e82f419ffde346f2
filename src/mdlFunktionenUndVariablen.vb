' Maps the K2001 or K2002 entries of the data file named by QdasFile to new values through a grid
' and writes them back, plus logging, file-name and theme helpers. ReadQdasFile keeps every
' data-file line in Qds and collects each K2001 and K2002 line's text after its first space.
' ReadConfigFile loads the "///" header and "key|value" lines into Cfg. FillDgv lists those keys
' in column 0 and, only when Cfg holds the same keys in the same order, their values in column 1.
' WriteConfig turns the grid back into "key|value" lines, passes them to OverwriteQdas, saves
' Stempel and ends the program.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Reflection
Imports CeCreator.CustControl

Module mdlFunktionenUndVariablen


#Region "WriteLog"
    ''' <summary>
    ''' Appends sLine to the log as date, tab, time, tab, text. The folder is created on demand, and
    ''' the file is opened and closed on every call. Any exception, such as a locked file, is
    ''' swallowed, so logging never interrupts the caller and a failed write leaves no trace.
    ''' </summary>
    Public Sub WriteLog(ByVal sLine As String)
        Try
            'default location
            If String.IsNullOrEmpty(LogPath) Then
                ' The fallback is stored in LogPath, so only the first call without a configured
                ' path computes it; a path set beforehand is used as given.
                LogPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments), "Hexagon", "PCDQDAS", "LogFiles")
            End If

            If Not Directory.Exists(LogPath) Then Directory.CreateDirectory(LogPath)

            ' LogFile is recomputed on each call, so it follows the current LogPath.
            LogFile = Path.Combine(LogPath, "CeCreator.log")

            ' True opens the file in append mode; a missing file is created.
            Using f As New StreamWriter(LogFile, True, Encoding.UTF8)
                f.WriteLine(Format(Today, "dd.MM.yyyy") & vbTab & Format(TimeOfDay, "HH:mm:ss") & vbTab & sLine)
            End Using

        Catch ex As Exception

        End Try

    End Sub
#End Region


#Region "DoubleBuffered"
    ''' <summary>
    ''' Extension method that switches the grid's double buffering on or off. DoubleBuffered is
    ''' protected on Control and can't be set from outside, so it is looked up through reflection as
    ''' a non-public instance property of the grid's runtime type.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Sub DoubleBuffered(ByVal aDGV As DataGridView, Optional ByVal setting As Boolean = True)
        Dim dgvType As Type = aDGV.GetType()
        Dim pi As PropertyInfo = dgvType.GetProperty("DoubleBuffered", BindingFlags.Instance Or BindingFlags.NonPublic)
        pi.SetValue(aDGV, setting, Nothing)
    End Sub
#End Region


#Region "ClearInvalidFileNameChars"
    ''' <summary>
    ''' Drops, rather than replaces, every character the platform reports as invalid in file names,
    ''' so "a:b?.txt" becomes "ab.txt" and the result can be shorter than the source.
    ''' </summary>
    Public Function ClearInvalidFileNameChars(ByVal source As String) As String
        Return New String(source.Where(Function(c) Not Path.GetInvalidFileNameChars.Contains(c)).ToArray())
    End Function
#End Region


#Region "CleanFileName"
    ''' <summary>
    ''' Replaces each backslash, slash, colon, question mark, asterisk, caret, double quote, angle
    ''' bracket and pipe with sChar, so "a/b:c" becomes "a_b_c" with the default. Unlike
    ''' ClearInvalidFileNameChars the set is fixed here, and a one-character sChar keeps the name's
    ''' length.
    ''' </summary>
    Public Function CleanFileName(ByVal sFilename As String, Optional ByVal sChar As String = "_") As String
        Return Regex.Replace(sFilename, "[\\/:?*^""<>|]", sChar)
    End Function
#End Region

#Region "ReadConfigFile"
    ''' <summary>
    ''' Rebuilds Cfg from a configuration file whose "///" lines carry the header and whose other
    ''' lines are "key|value" pairs. Returns False when the file is missing, leaving Cfg as it was,
    ''' when keyChanged is set and the stored stamp differs from Stempel, or on any exception.
    ''' </summary>
    Public Function ReadConfigFile(ByVal sFile As String, Optional ByVal keyChanged As Boolean = False) As Boolean
        Try

            If File.Exists(sFile) Then

                ' Cfg is replaced before reading, so a read that fails or is refused halfway
                ' leaves a partly filled Cfg, not the previous one.
                Cfg = New ClsConfig With {
                    .Header = New CfgHeader,
                    .Content = New Dictionary(Of String, String)
                }

                Dim line As String

                'Set up new StreamReader with UTF8 CodePage
                Using sr As New StreamReader(sFile, True)

                    'Read StreamReader up to the End Of File
                    Do While sr.EndOfStream = False

                        'Read Line by Line and write content into array
                        line = sr.ReadLine


                        ' üüü  HEADER CONTENT BEGINS HERE  üüü

                        Select Case True
                            ' Select Case True takes the first case whose test holds. Markers are
                            ' found with Contains, so they may appear anywhere on the line; a
                            ' "///" line matching none of them is skipped.
                            Case line.Contains("/// K-FIELD: ")

                                Cfg.Header.Stamp = line.Replace("/// K-FIELD: ", "").Trim

                                'check if key has changed since last reading
                                If keyChanged = True Then
                                    ' The check runs when the K-FIELD line is reached, so content
                                    ' lines before it are already in Cfg when False is returned.
                                    If Not Cfg.Header.Stamp.Equals(Stempel) Then
                                        MessageBox.Show(LangStrMsgBox(1), AppInfo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Return False
                                    End If
                                End If

                            Case line.Contains("/// MR-FILE: ")
                                Cfg.Header.MrFile = line.Replace("/// MR-FILE: ", "").Trim
                            Case line.Contains("/// MR-NAME: ")
                                Cfg.Header.MrName = line.Replace("/// MR-NAME: ", "").Trim
                            Case line.Contains("/// MR-REVN: ")
                                Cfg.Header.MrRevNum = line.Replace("/// MR-REVN: ", "").Trim
                            Case line.Contains("/// MR-SERN: ")
                                Cfg.Header.MrSerNum = line.Replace("/// MR-SERN: ", "").Trim

                            ' Every line not starting with "///", an empty one included, is
                            ' treated as a pair. Only the first two parts are used: "A|B|C" stores
                            ' key "A" with value "B". A line without "|" has no second part and
                            ' throws, and a repeated key makes Add throw; both reach the catch
                            ' block and give False.
                            Case Not line.StartsWith("///")

                                Dim txt As String() = line.Split("|")

                                Cfg.Content.Add(txt(0), txt(1))

                        End Select

                        ' üüü  HEADER CONTENT ENDS HERE  üüü

                    Loop
                End Using

                Return True
            End If

        Catch ex As Exception
            GetError.D(ex, True, "ReadConfigFile")
        End Try

        Return False
    End Function
#End Region


#Region "ReadQdasFile"
    ''' <summary>
    ''' Loads the file named by QdasFile into Qds and extracts the K2001 and K2002 entries. The
    ''' stamp is only checked for being non-empty; both lists are filled whatever its value. Returns
    ''' False, leaving Qds unchanged, when stamp is empty or the file is missing, and False on any
    ''' exception.
    ''' </summary>
    Public Function ReadQdasFile(ByVal stamp As String) As Boolean
        Try
            If Not String.IsNullOrEmpty(stamp) Then

                If File.Exists(QdasFile) Then

                    ' Content keeps the whole file line by line in its original order, read with
                    ' the system's default code page; OverwriteQdas later rewrites the file from
                    ' this copy with the same encoding.
                    Qds = New ClsQdas With {
                        .Content = File.ReadAllLines(QdasFile, Encoding.Default).ToList
                    }

                    ' Each line starting with "K2001" is cut after its first space: "K2001/1
                    ' Diameter" gives "Diameter". Without a space IndexOf returns -1, so Remove(0,
                    ' 0) keeps the line whole. The list keeps file order, which FillDgv and
                    ' OverwriteQdas depend on.
                    Qds.Kfield.K2001 = (From c As String In Qds.Content Where c.StartsWith("K2001")).Select(Function(c) c.Remove(0, c.IndexOf(" ") + 1)).ToList

                    Qds.Kfield.K2002 = (From c As String In Qds.Content Where c.StartsWith("K2002")).Select(Function(c) c.Remove(0, c.IndexOf(" ") + 1)).ToList

                    Return True

                End If
            End If

        Catch ex As Exception
            GetError.D(ex, True, "ReadQdasFile")
        End Try

        Return False
    End Function
#End Region


#Region "FillDgv"
    ''' <summary>
    ''' Shows the K2001 or K2002 entries from Qds in column 0 of dgv, numbering the row headers from
    ''' 1. Returns True only when Cfg holds exactly the same keys in the same order and its values
    ''' went into column 1. Otherwise it returns False: after marking mismatches and warning, after
    ''' filling keys alone when counts differ or no Cfg is loaded, and without touching the grid
    ''' when the list is empty or missing or the stamp is neither value.
    ''' </summary>
    Public Function FillDgv(ByVal dgv As DataGridView, ByVal stamp As String) As Boolean
        Try

            Select Case stamp
                Case "K2001"
                    ' With a missing Qds, Kfield or list the comparison yields Nothing, which If
                    ' treats as False, so the grid stays as it was.
                    If Qds?.Kfield?.K2001?.Count > 0 Then
                        dgv.Rows.Clear()
                        ' Setting RowCount after Clear creates one empty row per key before the
                        ' cells are written.
                        dgv.RowCount = Qds.Kfield.K2001.Count
                        ' Counts are compared first so that SequenceEqual and the position-wise
                        ' lookups below only run on collections of equal length; a missing Cfg or
                        ' Content passes Nothing to Equals, which gives False.
                        If Qds.Kfield.K2001?.Count.Equals(Cfg?.Content?.Count) Then
                            ' Keys must match one by one in order, not merely as sets: K2001
                            ' ["A","B"] against config keys ["B","A"] takes the mismatch branch.
                            If Qds.Kfield.K2001.SequenceEqual(Cfg.Content.Keys) Then
                                'identical key pairs
                                dgv.SuspendLayout()
                                For r As Integer = 0 To Qds.Kfield.K2001.Count - 1
                                    dgv.Item(0, r).Value = Qds.Kfield.K2001.Item(r)
                                    dgv.Rows(r).HeaderCell.Value = (r + 1).ToString
                                    If Cfg.Content.Keys.ElementAtOrDefault(r) = Qds.Kfield.K2001.Item(r) Then dgv.Item(1, r).Value = Cfg.Content.Values.ElementAtOrDefault(r)
                                Next
                                dgv.ResumeLayout()

                                Return True

                            Else
                                'mismatching key pairs
                                dgv.SuspendLayout()
                                For r As Integer = 0 To Qds.Kfield.K2001.Count - 1
                                    dgv.Item(0, r).Value = Qds.Kfield.K2001.Item(r)
                                    dgv.Rows(r).HeaderCell.Value = (r + 1).ToString
                                    ' Only keys differing at the same position are coloured: K2001
                                    ' ["A","B","C"] against config keys ["A","X","C"] colours row
                                    ' 2 alone.
                                    If Cfg.Content.Keys.ElementAtOrDefault(r) <> Qds.Kfield.K2001.Item(r) Then dgv.Item(0, r).Style.ForeColor = Color.OrangeRed
                                Next
                                dgv.ResumeLayout()

                                MessageBox.Show(LangStrMsgBox(5), AppInfo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                                Return False

                            End If
                        Else
                            ' Counts differ or no config is loaded: keys only, column 1 stays
                            ' empty, and the method falls through to return False.
                            dgv.SuspendLayout()
                            For r As Integer = 0 To Qds.Kfield.K2001.Count - 1
                                dgv.Item(0, r).Value = Qds.Kfield.K2001.Item(r)
                                dgv.Rows(r).HeaderCell.Value = (r + 1).ToString
                            Next
                            dgv.ResumeLayout()
                        End If
                    End If

                ' Same three cases as for K2001, driven by the K2002 list.
                Case "K2002"
                    If Qds?.Kfield?.K2002?.Count > 0 Then
                        dgv.Rows.Clear()
                        dgv.RowCount = Qds.Kfield.K2002.Count
                        If Qds.Kfield.K2002?.Count.Equals(Cfg?.Content?.Count) Then
                            If Qds.Kfield.K2002.SequenceEqual(Cfg.Content.Keys) Then

                                'identical key pairs
                                dgv.SuspendLayout()
                                For r As Integer = 0 To Qds.Kfield.K2002.Count - 1
                                    dgv.Item(0, r).Value = Qds.Kfield.K2002.Item(r)
                                    dgv.Rows(r).HeaderCell.Value = (r + 1).ToString
                                    If Cfg.Content.Keys.ElementAtOrDefault(r) = Qds.Kfield.K2002.Item(r) Then dgv.Item(1, r).Value = Cfg.Content.Values.ElementAtOrDefault(r)
                                Next
                                dgv.ResumeLayout()

                                Return True

                            Else

                                'mismatching key pairs
                                dgv.SuspendLayout()
                                For r As Integer = 0 To Qds.Kfield.K2002.Count - 1
                                    dgv.Item(0, r).Value = Qds.Kfield.K2002.Item(r)
                                    dgv.Rows(r).HeaderCell.Value = (r + 1).ToString
                                    If Not Cfg.Content.Keys.ElementAtOrDefault(r).Equals(Qds.Kfield.K2002.Item(r)) Then dgv.Item(0, r).Style.ForeColor = Color.OrangeRed
                                Next
                                dgv.ResumeLayout()

                                MessageBox.Show(LangStrMsgBox(5), AppInfo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                                Return False

                            End If

                        Else
                            dgv.SuspendLayout()
                            For r As Integer = 0 To Qds.Kfield.K2002.Count - 1
                                dgv.Item(0, r).Value = Qds.Kfield.K2002.Item(r)
                                dgv.Rows(r).HeaderCell.Value = (r + 1).ToString
                            Next
                            dgv.ResumeLayout()
                        End If
                    End If
            End Select

        Catch ex As Exception
            GetError.D(ex, True, "FillDgv")
        End Try

        Return False
    End Function
#End Region


#Region "WriteConfig"
    ''' <summary>
    ''' Writes the grid back as a configuration file and into the data file, then ends the program.
    ''' Each row becomes "key|value" from the displayed text of columns 0 and 1, behind five header
    ''' lines carrying the markers ReadConfigFile parses. The same content list is handed to
    ''' OverwriteQdas, which consumes it.
    ''' </summary>
    Public Sub WriteConfig(ByVal dgv As DataGridView)
        Const bEq As Boolean = True

        Try
            If dgv.RowCount > 0 Then

                Dim cfgHeader As New List(Of String) From {
                    "/// K-FIELD: " & Stempel,
                    "/// MR-FILE: " & MrFileName,
                    "/// MR-NAME: " & MrPartName,
                    "/// MR-REVN: " & MrRevNumber,
                    "/// MR-SERN: " & MrSerNumber
                }

                ' The "|" separator matches the Split in ReadConfigFile and ReadImport, so a key
                ' or value that itself contains "|" reads back split at that point.
                Dim cfgContent As List(Of String) = (From row As DataGridViewRow In dgv.Rows Select DirectCast(row.Cells(0).FormattedValue, String) & "|" & DirectCast(row.Cells(1).FormattedValue, String)).ToList

                Dim cfgCombined As New List(Of String)
                cfgCombined.AddRange(cfgHeader)
                cfgCombined.AddRange(cfgContent)

                'write cfg file
                If Not String.IsNullOrEmpty(ConfigFile) Then
                    ' Comparison binds tighter than Not, so this reads Not (File.Exists(...) =
                    ' True): only a missing configuration file is created, and an existing one is
                    ' never overwritten.
                    If Not File.Exists(ConfigFile) = bEq Then
                        File.WriteAllLines(ConfigFile, cfgCombined, Encoding.UTF8)
                    End If
                End If

                'overwrite qdas file
                OverwriteQdas(cfgContent)

            End If

            'keep last used key across sessions
            My.Settings.LastUsedKey = Stempel
            ' The key is saved even when the grid is empty. The End statement that follows stops
            ' the program at once, so no code after a call to WriteConfig runs.
            My.Settings.Save()

            End

        Catch ex As Exception
            ' A failure is logged and the application is closed through Application.Exit instead
            ' of End.
            GetError.D(ex, True, "WriteConfig")
            Application.Exit()
        End Try

    End Sub
#End Region


#Region "OverwriteQdas"
    ''' <summary>
    ''' Rewrites the data file from the lines kept in Qds.Content, giving lines that start with
    ''' Stempel new values from cont in order: the first such line takes cont's first entry, the
    ''' next line the next entry. cont must therefore list keys in file order, as the grid filled by
    ''' FillDgv does. Nothing is written unless cont has as many entries as the key list.
    ''' </summary>
    Private Sub OverwriteQdas(ByVal cont As List(Of String))
        Const bEq As Boolean = True

        Try
            If File.Exists(QdasFile) Then

                Dim keys As List(Of String)
                Dim newContent As New List(Of String)

                ' K2002 selects its own list; any other stamp, K2001 included, is checked against
                ' the K2001 list.
                Select Case Stempel
                    Case "K2002"
                        keys = Qds.Kfield.K2002
                    Case Else
                        keys = Qds.Kfield.K2001
                End Select

                ' For K2001 or K2002 the key list was built from exactly the lines with that
                ' prefix, so equal counts give each matching line one entry to consume.
                If keys.Count.Equals(cont.Count) Then

                    For Each line As String In Qds.Content

                        ' Every line of Content is added exactly once, so the file keeps its line
                        ' count and order and only values after a key can change.
                        Select Case String.IsNullOrEmpty(line)

                            Case bEq
                                newContent.Add(line) 'unchanged line

                            Case Else

                                ' Left gives a line shorter than five characters whole, so such a
                                ' line never matches the stamp and stays unchanged.
                                Select Case Left(line, 5)
                                    Case Stempel
                                        If cont.Count > 0 Then

                                            ' Example: the line "K2001/1 Diameter" with the entry
                                            ' "Diameter|Bore" gives okey "K2001/1", nval "Bore"
                                            ' and the written line "K2001/1 Bore". Only the value
                                            ' after the first space is replaced, never the key. A
                                            ' line without a space, such as "K2001/1", keeps its key.
                                            Dim okey As String = line.Split(" "c)(0) ' key before the first space
                                            Dim nval As String = cont.Item(0).Remove(0, cont.Item(0).IndexOf("|") + 1) ' new value

                                            ' An empty value, as from the entry "Diameter|",
                                            ' leaves the line unchanged, so a blank cell in column
                                            ' 1 keeps the original value.
                                            Select Case String.IsNullOrEmpty(nval)
                                                Case bEq
                                                    newContent.Add(line) 'unchanged line
                                                Case Else
                                                    newContent.Add(okey & " " & nval) 'modified line
                                            End Select

                                            ' Removing the used entry makes cont.Item(0) the entry
                                            ' for the next matching line.
                                            cont.RemoveAt(0) 'delete entry from content list

                                        Else
                                            newContent.Add(line) ' unchanged line
                                        End If
                                    Case Else
                                        newContent.Add(line) 'unchanged line
                                End Select

                        End Select

                    Next

                    ' Written with the default code page the file was read with.
                    File.WriteAllLines(QdasFile, newContent, Encoding.Default)

                End If
            End If

        Catch ex As Exception
            ' A failure is logged and the application is closed.
            GetError.D(ex, True, "OverwriteQdas")
            Application.Exit()
        End Try

    End Sub
#End Region


#Region "General"
    ''' <summary>
    ''' Read import config file
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ReadImport(ByVal sFile As String, Optional ByVal ShowMsg As Boolean = True) As Boolean
        ' Applies the values of another configuration file to the rows already in FrmHaupt.Dgv1.
        ' The first line must start with "///" and name, after its colon, the current Stempel,
        ' which must be K2001 or K2002; otherwise a message or log entry explains the refusal.
        ' Only after every row is set does the status strip show the file and True is returned.
        Try
            Dim fln As String = "" 'file line text
            Dim importCfg As New Dictionary(Of String, String) 'char value dictionary


            'read lines from file
            Dim fl As String() = File.ReadAllLines(sFile)

            ' An empty file returns False without any message.
            If fl.Length > 0 Then 'not an empty document

                If fl(0).StartsWith("///") Then 'first line has to begin with "///"

                    ' A first line without ":" has no second part and throws, ending in the catch
                    ' block.
                    fln = fl(0).Split(":")(1).Trim 'first line, e.g. "/// K-FIELD: K2001" >>> "K2001"

                    Select Case fln
                        Case Stempel
                            ' The combo box is enabled as soon as the stamps agree, before the
                            ' rest of the file is checked.
                            FrmHaupt.cbxStempelKey.Enabled = True

                            Select Case fln
                                Case "K2001", "K2002"

                                    'loop from first line to last line in fl (fl:= read file), header lines are skipped
                                    For n As Integer = 0 To fl.Length - 1
                                        ' A content line without "|", or a key listed twice,
                                        ' throws here before the grid is touched, so a failed
                                        ' import leaves the grid unchanged.
                                        If Not fl(n).StartsWith("///") Then importCfg.Add(fl(n).Split("|")(0), fl(n).Split("|")(1))
                                    Next

                                    'if importCfg contains at a leat one key pair, apply settings to DGV
                                    If importCfg.Count > 0 Then
                                        With FrmHaupt.Dgv1

                                            ' With no grid rows, or no pairs in the file, nothing
                                            ' changes and False is returned silently.
                                            If .RowCount > 0 Then

                                                .SuspendLayout()
                                                For r As Integer = 0 To .Rows.Count - 1

                                                    Dim cellKey As String = .Rows(r).Cells(0).Value
                                                    ' Column 1 is cleared first, so the import replaces
                                                    ' rather than merges: rows "A" and "B" with file
                                                    ' pairs "A|5" and "B|" end up with 5 and an empty
                                                    ' cell, and a key absent from the file also ends up
                                                    ' blank.
                                                    .Rows(r).Cells(1).Value = ""

                                                    ' Each row scans all pairs, so the work grows with
                                                    ' rows times pairs; dictionary keys are unique, so
                                                    ' at most one pair matches.
                                                    For v As Integer = 0 To importCfg.Count - 1

                                                        If Not importCfg.Values(v) = "" Then
                                                            If importCfg.Keys(v) = cellKey Then
                                                                .Rows(r).Cells(1).Value = importCfg.Values(v)
                                                            End If
                                                        End If

                                                    Next

                                                Next
                                                .ResumeLayout()

                                                FrmHaupt.StatusSImport.Visible = True
                                                FrmHaupt.StatusImport.Text = LangStrWindow(4) & ":   " & sFile

                                                ' With ShowMsg False neither the message nor the
                                                ' success log entry appears.
                                                If ShowMsg Then
                                                    MessageBox.Show(LangStrMsgBox(0), AppInfo, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                    WriteLog("Read import file <" & sFile & "> successful.")
                                                End If

                                                Return True

                                            End If

                                        End With
                                    End If

                                Case Else
                                    WriteLog(sFile & " does not contain information about used stamp key.")
                            End Select

                        Case Else
                            MessageBox.Show(LangStrMsgBox(1), AppInfo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            WriteLog("The stamp key from the imported file does not match with the currently selected one.")
                    End Select
                Else
                    MessageBox.Show(Path.GetFileName(sFile) & vbNewLine & LangStrMsgBox(2), AppInfo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    WriteLog(sFile & " is not an current configuration file.")
                End If
            End If


            'on error
        Catch ex As Exception
            GetError.D(ex, True, "ReadImport")
        End Try

        Return False
    End Function
#End Region


#Region "ListControls"
    ''' <summary>
    ''' list all child controls recursively
    ''' </summary>
    Public Function ListControls(ByVal ctrl As Control) As IEnumerable(Of Control)
        ' Yields the direct children first, then each child's descendants in turn through the same
        ' call: a form with children A and B, where A holds a1, gives A, B, a1. The sequence is
        ' lazy, so the Controls collections are read during enumeration; a control without
        ' children gives an empty sequence.
        Dim ctrls As IEnumerable(Of Control) = ctrl.Controls.Cast(Of Control)()
        Return ctrls.Concat(ctrls.SelectMany(AddressOf ListControls))
    End Function
#End Region


#Region "RecolorThemes"
    ''' <summary>
    ''' set specific form back and fore colors
    ''' </summary>
    ''' <param name="frm"></param>
    ''' <param name="themeLight"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RecolorThemes(ByVal frm As Form, ByVal themeLight As Boolean) As Boolean
        ' Colours frm and every control inside it for the light theme when themeLight is True,
        ' otherwise for the dark one. Grids go through DgvFormat, all other controls first get
        ' plain back and fore colours, and then combo boxes, toggle buttons, status strips and
        ' menu strips get extra handling. Returns False only if an exception escapes.
        Const bEq As Boolean = True

        Try
            Select Case themeLight
                Case bEq
                    frm.BackColor = Color.White ' for transition purposes it is better to keep the form white
                Case Else
                    frm.BackColor = Color.FromArgb(19, 46, 53)
            End Select

            'loop through all ctrls
            For Each ctrlX As Control In ListControls(frm)
                Select Case themeLight
                    Case bEq
                        If TypeOf ctrlX Is System.Windows.Forms.DataGridView Then
                            DgvFormat(CType(ctrlX, DataGridView), Color.Black, Color.White, Color.White, Color.FromArgb(255, 240, 240, 240), Color.White, False)
                        Else
                            ctrlX.BackColor = Color.White
                            ctrlX.ForeColor = Color.Black
                        End If

                        ' These type-specific settings run after the general colours and override
                        ' them.
                        Select Case True
                            Case TypeOf ctrlX Is ComboBox
                                Dim cb As ComboBox = CType(ctrlX, ComboBox)
                                cb.FlatStyle = FlatStyle.Standard

                            Case TypeOf ctrlX Is CustomToggleButton
                                ctrlX.BackColor = Color.White

                            Case TypeOf ctrlX Is StatusStrip
                                Dim ss As StatusStrip = CType(ctrlX, StatusStrip)
                                ' Status strip items are not controls, so ListControls never
                                ' reaches them; ti is Object, so the colours are set through late
                                ' binding.
                                For Each ti As Object In ss.Items
                                    ti.BackColor = Color.White
                                    ti.ForeColor = Color.Black
                                Next

                            Case TypeOf ctrlX Is MenuStrip
                                Try
                                    ' Covers top-level menu items and two levels of drop-downs.
                                    ' Each loop casts to ToolStripMenuItem, so a separator or
                                    ' other item type throws, and the catch below ends the walk
                                    ' for the rest of that menu strip.
                                    For Each ms As ToolStripMenuItem In CType(ctrlX, MenuStrip).Items
                                        With ms
                                            .BackColor = Color.White
                                            .ForeColor = Color.Black

                                            ' Only items that already show an image get the
                                            ' theme's icon, matched by upper-cased name.
                                            If Not ms.Image Is Nothing Then

                                                Select Case .Name.ToUpper
                                                    Case "MNUFHAUPTFILE"
                                                        .Image = My.Resources.FileTelmelio
                                                    Case "MNUCONFIGPATH"
                                                        .Image = My.Resources.FolderTelmelio
                                                    Case "MNUCONFIGFILE"
                                                        .Image = My.Resources.ImportTelmelio
                                                End Select

                                            End If

                                            For Each mss As ToolStripMenuItem In .DropDown.Items
                                                mss.BackColor = Color.White
                                                mss.ForeColor = Color.Black
                                                For Each ms3 As ToolStripMenuItem In mss.DropDown.Items
                                                    ms3.BackColor = Color.White
                                                    ms3.ForeColor = Color.Black
                                                Next
                                            Next

                                        End With
                                    Next
                                Catch ex As Exception
                                    'ignore; item is not a ToolStripMenuItem
                                End Try

                        End Select

                    Case Else 'dark

                        If TypeOf ctrlX Is System.Windows.Forms.DataGridView Then
                            DgvFormat(CType(ctrlX, DataGridView), Color.White, Color.FromArgb(19, 46, 53), Color.FromArgb(31, 56, 63), Color.FromArgb(63, 83, 90), Color.FromArgb(10, 50, 50), False)
                        Else
                            ctrlX.BackColor = Color.FromArgb(19, 46, 53)
                            ctrlX.ForeColor = Color.White
                        End If

                        Select Case True
                            ' Text boxes keep the general dark colours set above.
                            Case TypeOf ctrlX Is TextBox

                            Case TypeOf ctrlX Is ComboBox
                                Dim cb As ComboBox = CType(ctrlX, ComboBox)
                                cb.FlatStyle = FlatStyle.Flat 'prevents back color change not being considered
                                cb.BackColor = Color.FromArgb(63, 83, 90)

                            Case TypeOf ctrlX Is CustomToggleButton
                                ctrlX.BackColor = Color.FromArgb(44, 109, 124) 'same as button back color

                            Case TypeOf ctrlX Is StatusStrip
                                Dim ss As StatusStrip = CType(ctrlX, StatusStrip)
                                For Each ti In ss.Items
                                    ti.BackColor = Color.FromArgb(44, 109, 125)
                                    ti.ForeColor = Color.White
                                Next

                            Case TypeOf ctrlX Is MenuStrip
                                Try
                                    ' In dark mode the strip itself takes the menu colour,
                                    ' overriding the general background.
                                    ctrlX.BackColor = Color.FromArgb(43, 109, 125)
                                    ctrlX.ForeColor = Color.White
                                    For Each ms As ToolStripMenuItem In CType(ctrlX, MenuStrip).Items

                                        ms.BackColor = Color.FromArgb(43, 109, 125)
                                        ms.ForeColor = Color.White

                                        If Not ms.Image Is Nothing Then

                                            Select Case ms.Name.ToUpper
                                                Case "MNUFHAUPTFILE"
                                                    ms.Image = My.Resources.FileWhite
                                                Case "MNUCONFIGPATH"
                                                    ms.Image = My.Resources.FolderWhite
                                                Case "MNUCONFIGFILE"
                                                    ms.Image = My.Resources.ImportWhite
                                            End Select

                                        End If

                                        For Each mss As ToolStripMenuItem In ms.DropDown.Items
                                            mss.BackColor = Color.FromArgb(43, 109, 125)
                                            mss.ForeColor = Color.White
                                            For Each ms3 As ToolStripMenuItem In mss.DropDown.Items
                                                ms3.BackColor = Color.FromArgb(43, 109, 125)
                                                ms3.ForeColor = Color.White
                                            Next
                                        Next

                                    Next
                                Catch ex As Exception
                                    'ignore; item is not a ToolStripMenuItem
                                End Try

                        End Select

                End Select

            Next

            Return True

        Catch ex As Exception
            GetError.D(ex, True, "RecolorThemes")
        End Try

        Return False
    End Function
#End Region


#Region "DgvFormat"
    ''' <summary>
    ''' Applies one colour set, fixed fonts and borderless headers to a grid. The alternating-row
    ''' style is touched only when UseAlternativeRowDefaultCellStyle is True, so with the default
    ''' False AlternateBackColor is ignored and any earlier alternating style stays. Returns False
    ''' only if setting a property throws.
    ''' </summary>
    Public Function DgvFormat(ByRef MyDGV As DataGridView, ByVal ForeColor As Color, ByVal BackColor As Color, ByVal DefaultCellBackColor As Color, ByVal HeaderBackColor As Color, ByVal AlternateBackColor As Color, Optional ByVal UseAlternativeRowDefaultCellStyle As Boolean = False) As Boolean
        Const bEq As Boolean = True

        Try
            With MyDGV

                .CellBorderStyle = DataGridViewCellBorderStyle.Single
                ' Header visual styles must be off, otherwise the header back and fore colours set
                ' below are not used.
                .EnableHeadersVisualStyles = False
                .BorderStyle = System.Windows.Forms.BorderStyle.None
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.None 'Can't DO it through the designer!
                .RowHeadersBorderStyle = DataGridViewHeaderBorderStyle.None 'Can't DO it through the designer!
                .DefaultCellStyle.BackColor = DefaultCellBackColor
                .BackgroundColor = BackColor

                .ColumnHeadersDefaultCellStyle.BackColor = HeaderBackColor
                .RowHeadersDefaultCellStyle.BackColor = HeaderBackColor
                .RowsDefaultCellStyle.BackColor = DefaultCellBackColor

                .DefaultCellStyle.ForeColor = ForeColor
                .ColumnHeadersDefaultCellStyle.ForeColor = ForeColor
                .RowHeadersDefaultCellStyle.ForeColor = ForeColor
                .RowsDefaultCellStyle.ForeColor = ForeColor

                .Font = New Font("Open Sans", 9, FontStyle.Regular)
                ' Column headers get a larger bold font and row headers a larger regular one,
                ' while cells stay at the base size.
                .ColumnHeadersDefaultCellStyle.Font = New Font("Open Sans", 9.75, FontStyle.Bold)
                .DefaultCellStyle.Font = New Font("Open Sans", 9, FontStyle.Regular)
                .RowHeadersDefaultCellStyle.Font = New Font("Open Sans", 9.75, FontStyle.Regular)
                .RowsDefaultCellStyle.Font = New Font("Open Sans", 9, FontStyle.Regular)

                .RowTemplate.DefaultCellStyle.Font = New Font("Open Sans", 9, FontStyle.Regular)

                If UseAlternativeRowDefaultCellStyle = bEq Then
                    .AlternatingRowsDefaultCellStyle.Font = New Font("Open Sans", 9, FontStyle.Regular)
                    .AlternatingRowsDefaultCellStyle.BackColor = AlternateBackColor
                    .AlternatingRowsDefaultCellStyle.ForeColor = ForeColor
                End If

            End With

            Return True

        Catch ex As Exception
            GetError.D(ex, True, "DgvFormat")
        End Try

        Return False
    End Function
#End Region

End Module
