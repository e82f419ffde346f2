' Main window that turns a source data file and a chosen key into a .ce_cfg configuration file. On
' load it applies saved settings, then parses the "|"-separated command line into shared fields
' such as QdasFile, ConfigFile, SilentMode and UILang, and then sets up language, theme and menus.
' It then reads ConfigFile, whose header stamp, or else the last used key, fills the key combo
' box. If a source file was given, it is read for that key and shown in Dgv1, where column 1 holds
' the editable values. Changing the key, importing a config and pressing OK all go through the
' shared state (Stempel, Cfg, ConfigFile) and the helpers ReadConfigFile, FillDgv and WriteConfig,
' so they must stay in that order: config read, grid filled, config written. Cancelling, the exit
' menu and closing the form all end the application.
Imports System.ComponentModel
Imports System.IO
Public Class FrmHaupt
#Region "Declarations and such"
    ''' <summary>
    ''' Command-line fields after splitting at "|"; index 0 is the source name file, 1 QdasFile, 2
    ''' silent flag, 3 to 5 part, revision and serial, 6 log path, 7 UI language.
    ''' </summary>
    Private sArg() As String
#End Region

#Region "Überschreibungen"
#End Region

#Region "Hauptform laden"
    ''' <summary>
    ''' Order matters here: settings must be reloaded before ReadParameters, which reads
    ''' UseCustomPath, and ReadParameters must run before LoadLanguage, because field 7 of the
    ''' command line can set UILang.
    ''' </summary>
    Private Sub FrmHaupt_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            'Überschneiben der Einstellungen mit Benutzerpfad:
            Me.Text = AppInfo
            With My.Settings
                .Reload()
                ' A custom path is taken only when both UseCustomPath is set and ConfigPath is
                ' non-empty; otherwise ConfigPath keeps its existing value.
                If .UseCustomPath Then
                    If .ConfigPath <> "" Then
                        ConfigPath = .ConfigPath
                    End If
                End If
            End With
            'Einlesen Parameter:
            ReadParameters()

            'Sprache laden:
            LoadLanguage(UILang)

            'Sprache Tooltips:
            MnuConfigPath.ToolTipText = LangStrToolTi(0)
            MnuConfigFile.ToolTipText = LangStrToolTi(5)
            ToolTipFirst.SetToolTip(TogButTheme, LangStrToolTi(8))

            'Positionierung Elemente
            ' The label is AutoSize, so its width follows its text. The combo box is placed 10 px
            ' to the right of it. With the designer values this gives 9 + 86 + 10 = 105.
            cbxStempelKey.Left = lblStempelKey.Left + lblStempelKey.Width + 10

            'Entry-Exit-Funktionen für alle Menüs
            For Each mnu As ToolStripMenuItem In MenuStrip1.Items
                AddHandler mnu.MouseEnter, AddressOf DateiMenu_MouseEnter
                AddHandler mnu.MouseLeave, AddressOf DateiMenu_MouseLeave
                For Each subMnu As ToolStripMenuItem In mnu.DropDownItems
                    AddHandler subMnu.MouseEnter, AddressOf DateiMenu_MouseEnter
                    AddHandler subMnu.MouseLeave, AddressOf DateiMenu_MouseLeave
                    For Each subsubMnu As ToolStripMenuItem In subMnu.DropDownItems
                        AddHandler subsubMnu.MouseEnter, AddressOf DateiMenu_MouseEnter
                        AddHandler subsubMnu.MouseLeave, AddressOf DateiMenu_MouseLeave
                    Next
                Next
            Next

            'Theme from Settings
            TogButTheme.Checked = My.Settings.ThemeLight
            '-- Evaluierung Theme
            RecolorThemes(Me, My.Settings.ThemeLight)

            'DGV - DoubleBuffer SEHR WICHTIG!!!!!!
            Dgv1.DoubleBuffered(True)

            StatusSImport.Visible = False

            'Config einlesen, wenn Key nicht leer....
            Const blnParameterKey As Boolean = True
            ' ReadConfigFile with False returns whether the config provides a key. If it does, the
            ' stamp comes from the config header; otherwise the key saved by ButOK_Click as
            ' LastUsedKey is reused. The status bar text differs in each case.
            Select Case ReadConfigFile(ConfigFile, False)
                Case blnParameterKey
                    'key ist vorhanden
                    Stempel = Cfg.Header.Stamp
                    StatusConfig.Text = $"{LangStrWindow(5)}   {ConfigFile}"
                Case Else
                    'Key nicht vorhanden
                    Stempel = My.Settings.LastUsedKey
                    StatusConfig.Text = $"{LangStrWindow(6)}   {ConfigFile}"
            End Select

            'Kombofeld füllen
            RemoveHandler cbxStempelKey.SelectedIndexChanged, AddressOf Stempel_SelectedIndexChanged
            cbxStempelKey.Text = Stempel
            AddHandler cbxStempelKey.SelectedIndexChanged, AddressOf Stempel_SelectedIndexChanged

            'QDAS_File überprüfen:
            Select Case String.IsNullOrEmpty(QdasFile)
                Case blnParameterKey
                    'QdasFile ist leer
                    MnuConfigFile.Enabled = False
                Case Else
                    'qdasfile ist gefüllt
                    If ReadQdasFile(Stempel) Then
                        'qdasfile ist eingelesen:
                        If FillDgv(Dgv1, Stempel) Then
                            'qdasfile in dgv gefüllt
                            If Cfg.Header.MrFile.Equals(MrFileName) AndAlso Cfg.Header.MrName.Equals(MrPartName) AndAlso Cfg.Header.MrRevNum.Equals(MrRevNumber) AndAlso Cfg.Header.MrSerNum.Equals(MrSerNumber) Then
                                'config-daten und Dgv-Daten nach Laden übereinstimmend:
                                If SilentMode AndAlso File.Exists(ConfigFile) Then
                                    'Config-File existiert und SilentMode =1 :
                                    WriteConfig(Dgv1)
                                Else
                                    'sonst Eigenschaften nach laden
                                    'Kombofeld festnageln:
                                    cbxStempelKey.Enabled = False

                                    'Konfig-Import-Optionen deaktivieren:
                                    MnuConfigFile.Enabled = False

                                    'Dgv deaktivieren:
                                    Dgv1.Columns(1).ReadOnly = True
                                    Dgv1.ClearSelection()
                                    ToolTipFirst.SetToolTip(butOK, LangStrToolTi(6))
                                End If
                            End If
                        End If
                    End If
            End Select
        Catch ex As Exception
            GetError.D(ex, True, NameOf(FrmHaupt_Load))
        End Try
    End Sub

    ''' <summary>
    ''' Example: "|C:\a\n.txt|C:\b\x.dfq|S|P1|R2|SN3" loses its leading "|" and splits into six
    ''' fields, giving SilentMode True and a config name built from P1, R2 and SN3 (each passed
    ''' through CleanFileName) joined by "_". With only two fields the name is the source file's
    ''' base name, "x". Either name goes into the directory of field 0 (or the custom path), plus
    ''' ".ce_cfg".
    ''' </summary>
    Private Sub ReadParameters()
        'Parameter einlesen: über Menü oder aus Verknüpfung via KEM:
        Dim stParameterStream As String = $"{AppInfo} - {NameOf(ReadParameters)}"
        Try
            ' Command() returns the command line without the program name; an empty or blank line
            ' leaves every field unchanged.
            Argumente = Command()
            If Argumente.Trim() <> "" Then
                ' When the line starts with "|", IndexOf finds position 0, so exactly that first
                ' character is removed.
                If Argumente.StartsWith("|") Then Argumente = Argumente.Remove(0, Argumente.IndexOf("|") + 1)

                sArg = Argumente.Split(CChar("|"))
                '| == Trennzeichen:
                'alle Argumente sollen immer abgefragt werden:
                '0:   MrFileName = 0:  Nominalsatzdatei
                '1:   QdasFile = 1:    externe datei.ce_cfg Datei
                '2:   SMode = 2:       silent 1 oder 0 Dialog    => für KEM STRIKT
                '3:   Part = 3:        Teilebezeichnung          => für KEM leer
                '4:   RevNum = 4:      Revisionsindex            => für KEM leer
                '5:   SeiRnum = 5:     Seriennumnmer             => für KEM Seriennummer
                '6:   LogPath = 6:    Logfile-Pfad => für KEM leer
                '7:   UILang = 7      Language                  => "" für Deutsch und "EN" für englisch

                'Prüfung, ob KEM- oder Menüaufruf:
                MrFileName = sArg(0).Trim()
                QdasFile = sArg(1).Trim()
                Dim stConfigFile As String = Path.GetFileNameWithoutExtension(QdasFile)

                Dim stConfigPath As String = Path.GetDirectoryName(MrFileName)
                If My.Settings.UseCustomPath Then stConfigPath = My.Settings.ConfigPath
                ' The config directory is created up front so that a later write to ConfigFile
                ' finds its folder.
                If Not Directory.Exists(stConfigPath) Then Directory.CreateDirectory(stConfigPath)

                Dim stConfigFileNameString As String = stConfigFile

                ' Optional fields are read only when present; silent mode is on only for "S" or
                ' "s" after trimming, and any other value turns it off.
                If sArg.Length > 2 Then SilentMode = sArg(2).Trim().ToUpper() = "S"
                If sArg.Length > 3 Then MrPartName = sArg(3).Trim()
                If sArg.Length > 4 Then MrRevNumber = sArg(4).Trim()
                If sArg.Length > 5 Then MrSerNumber = sArg(5).Trim()
                If sArg.Length > 6 Then LogPath = sArg(6).Trim()
                If sArg.Length > 7 Then UILang = sArg(7).Trim()

                'Logverzeichnis:
                If String.IsNullOrEmpty(LogPath) Then
                    'Pfad aus Konstante:
                    LogPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments), "Hexagon", "PCDQDAS", "LogFiles")
                End If
                ' The log file lies in LogPath itself, as WriteLog and GetError keep it.
                LogFile = Path.Combine(LogPath, "CeCreator.log")

                'Wenn Argumente (Kem-Konfiguration) dann baue korrekten Config-Path:
                If sArg.Length > 5 Then
                    Dim sNamedFile As String() = New String() {CleanFileName(MrPartName, "_"), CleanFileName(MrRevNumber, "_"), CleanFileName(MrSerNumber, "_")}
                    stConfigFileNameString = String.Join("_", sNamedFile)
                End If


                ConfigFile = Path.Combine(stConfigPath, stConfigFileNameString) & ".ce_cfg"
                ' The computed path is kept a second time in ConfigFileDefault, so ConfigFile can
                ' later change while the default stays known.
                ConfigFileDefault = ConfigFile
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, stParameterStream, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Maps a "prefix rest" string through "key|value" entries. The text after the first space is
    ''' compared with each key, and the first match with a non-empty value replaces that text.
    ''' Example: "K1001 Diameter" with entries {"Diameter|D1"} gives "K1001 D1"; with "Diameter|" it
    ''' stays "K1001 Diameter". If nothing matches, or the list is empty, the input is returned
    ''' unchanged.
    ''' </summary>
    Public Function StringContains(curStr As String, stampAssigns As List(Of String)) As String
        Const blnTrim = True
        Dim stampValue As String
        Dim stampKey As String
        Try
            If stampAssigns.Count > 0 Then
                For Each item As String In stampAssigns
                    stampKey = item.Split("|"c)(0)
                    ' An entry without "|" gives IndexOf -1, so the value becomes the whole entry,
                    ' the same as the key.
                    stampValue = item.Substring(item.IndexOf("|") + 1)
                    If Not String.IsNullOrEmpty(stampKey) Then
                        ' If curStr has no space, Substring(0, -1) throws; the error is reported
                        ' and curStr is returned unchanged.
                        Dim left As String = curStr.Substring(0, curStr.IndexOf(" "))
                        Dim right As String = curStr.Remove(0, curStr.IndexOf(" ") + 1)
                        If right.Equals(stampKey) Then
                            Select Case String.IsNullOrEmpty(stampValue)
                                Case blnTrim
                                    Return curStr
                                Case Else
                                    Return $"{left} {stampValue}"
                            End Select
                        End If
                    End If
                Next
            End If
        Catch ex As Exception
            GetError.D(ex, True, NameOf(StringContains))
        End Try
        Return curStr
    End Function
#End Region

#Region "MouseEntryExit Funktion"
    ''' <summary>
    ''' Recolouring happens only in the dark theme: text turns dark teal and the three named items
    ''' get their dark icon variant. Any other item only changes colour. MouseLeave reverts both.
    ''' </summary>
    Private Sub DateiMenu_MouseEnter(sender As Object, e As EventArgs)
        If My.Settings.ThemeLight = False Then
            Dim MnuItem As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
            MnuItem.ForeColor = Color.FromArgb(29, 56, 63)  'RGB(29, 56, 63)
            Select Case MnuItem.Name
                Case "MnuFHauptFile"
                    MnuItem.Image = My.Resources.FileTelmelio
                Case "MnuConfigPath"
                    MnuItem.Image = My.Resources.FolderTelmelio
                Case "MnuConfigFile"
                    MnuItem.Image = My.Resources.ImportTelmelio
                Case Else

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Restores white text and the white icons, matching the dark menu background set for the
    ''' non-light theme.
    ''' </summary>
    Private Sub DateiMenu_MouseLeave(sender As Object, e As EventArgs)
        If My.Settings.ThemeLight = False Then
            Dim MnuItem As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
            MnuItem.ForeColor = Color.White
            Select Case MnuItem.Name
                Case "MnuFHauptFile"
                    MnuItem.Image = My.Resources.FileWhite
                Case "MnuConfigPath"
                    MnuItem.Image = My.Resources.FolderWhite
                Case "MnuConfigFile"
                    MnuItem.Image = My.Resources.ImportWhite
                Case Else

            End Select
        End If
    End Sub
#End Region

#Region "Hauptmenü"
    ''' <summary>
    ''' Reads the config again with the key flag set, then refills the grid for the newly chosen
    ''' key. Both the window title and the log record the key.
    ''' </summary>
    Private Sub Stempel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxStempelKey.SelectedIndexChanged
        Try
            Stempel = cbxStempelKey.Text
            Const blnUseKeyforConfig As Boolean = True
            ReadConfigFile(ConfigFile, blnUseKeyforConfig)
            FillDgv(Dgv1, Stempel)

            Me.Text = $"{My.Application.Info.ProductName} Version {My.Application.Info.Version.ToString()} --- {LangStrWindow(0)} {Stempel}"
            WriteLog($"{LangStrWindow(0)} {Stempel}")
        Catch ex As Exception
            GetError.D(ex, True, NameOf(Stempel_SelectedIndexChanged))
        End Try
    End Sub

    ''' <summary>
    ''' ImportFile is cleared first, so a cancelled dialog leaves it empty and nothing below runs.
    ''' </summary>
    Private Sub MnuConfig_Click(sender As Object, e As EventArgs) Handles MnuConfigFile.Click
        Try
            'Config aufrufen und Daten im Dgv ändern:
            ImportFile = String.Empty
            Using dlgConfig As OpenFileDialog = New OpenFileDialog
                With dlgConfig
                    .DefaultExt = "ce_cfg"
                    .Filter = "CeCreator Config|*.ce_cfg"
                    If My.Settings.ConfigPath <> "" Then
                        .InitialDirectory = My.Settings.ConfigPath
                    End If
                    If (.ShowDialog() = DialogResult.OK) Then
                        ImportFile = .FileName
                    End If
                End With
            End Using

            'config ist vorhanden
            If Not String.IsNullOrEmpty(ImportFile) Then
                'nicht QdasFile mittels Empty-Assessment prüfen, da ansonsten der Config geladen wird!
                'dieser soll aber nur Qdas-File und Config als Argument erhalten:
                If Not String.IsNullOrEmpty(QdasFile) Then
                    'prüfen, ob QdasFile-Key mit CfgFile übereinstimmt:
                    If File.Exists(QdasFile) Then
                        'Konfig einlesen und Sammlung SelectConfig der bereitstehenden Keys:
                        Dim blnConfigLoaded As Boolean = ReadConfigFile(ImportFile, True)

                        ' On success the imported header's stamp becomes the current key. The
                        ' combo box is updated without triggering a reload, and the import status
                        ' is shown before the grid is refilled.
                        If blnConfigLoaded Then
                            Stempel = Cfg.Header.Stamp
                            RemoveHandler cbxStempelKey.SelectedIndexChanged, AddressOf Stempel_SelectedIndexChanged
                            cbxStempelKey.Text = Stempel
                            AddHandler cbxStempelKey.SelectedIndexChanged, AddressOf Stempel_SelectedIndexChanged
                            StatusSImport.Visible = True
                            StatusImport.Text = $"{LangStrWindow(4)}:   {ImportFile}"
                            FillDgv(Dgv1, Stempel)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            GetError.D(ex, True, NameOf(MnuConfig_Click))
        End Try
    End Sub

    ''' <summary>
    ''' The main form is only hidden, not closed, so FrmHaupt_Closing does not end the application
    ''' while the path dialog is open.
    ''' </summary>
    Private Sub MnuSettings_Click(sender As Object, e As EventArgs) Handles MnuConfigPath.Click
        Me.Hide()
        FrmConfigPath.Show()
    End Sub
#End Region

#Region "Auswertungen Dgv"
    ''' <summary>
    ''' Runs on every cell paint. While column 1 is editable, a current cell in column 0 is moved to
    ''' column 1 of the same row, so keyboard and mouse focus always land in the editable column.
    ''' </summary>
    Private Sub Dgv1_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles Dgv1.CellPainting
        Try
            If Dgv1.Columns(1).ReadOnly = False Then
                If Dgv1.CurrentCell IsNot Nothing Then
                    If Dgv1.CurrentCell.ColumnIndex = 0 Then
                        Dgv1.CurrentCell = Dgv1.CurrentRow.Cells(1)
                        Dgv1.CurrentCell.Selected = True
                    End If
                End If
            End If
        Catch ex As Exception
            GetError.D(ex, True, NameOf(Dgv1_CellPainting))
        End Try
    End Sub

    Private Sub Dgv1_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Dgv1.CellEndEdit
        Try
            Dim editedCell As DataGridViewCell = Dgv1.Rows(e.RowIndex).Cells(e.ColumnIndex)
            ' An empty edit skips the check, since empty values never count as duplicates.
            If Not String.IsNullOrEmpty(editedCell.FormattedValue) Then
                ' Checked once the grid has left the cell, because HasDuplicates moves the current
                ' cell, which the grid refuses while it is still changing it.
                BeginInvoke(New MethodInvoker(Sub()
                                                  ' The cell that was edited is the one cleared, even
                                                  ' when the duplicate found is a different row.
                                                  ' Example: with rows "A","B", typing "B" into row 0
                                                  ' selects row 1 as the duplicate but clears row 0.
                                                  If HasDuplicates() Then
                                                      'isduplicate:
                                                      editedCell.Value = ""
                                                  End If
                                              End Sub))
            End If
        Catch ex As Exception
            GetError.D(ex, True, NameOf(Dgv1_CellEndEdit))
        End Try
    End Sub

    ''' <summary>
    ''' Scans column 1 top to bottom, remembering each non-empty value. The first repeat becomes the
    ''' selected current cell, an error message is shown, and the method returns True. Example:
    ''' "A","","B","A" stops at row 3; the empty row is skipped.
    ''' </summary>
    Private Function HasDuplicates() As Boolean
        Try
            Dim seenValues As New List(Of String)
            Dgv1.SuspendLayout()
            For rowIndex As Integer = 0 To Dgv1.RowCount - 1
                Dim dgvCell As DataGridViewCell = Dgv1.Rows(rowIndex).Cells(1)
                ' A cell holding Nothing compares equal to "" here, so unset cells are skipped
                ' like empty ones.
                If dgvCell.Value <> "" Then
                    If seenValues.Contains(CStr(dgvCell.Value)) Then
                        'duplicate:
                        'set cursor in last field and create error:
                        Dgv1.ClearSelection()
                        Dgv1.CurrentCell = dgvCell
                        Dgv1.CurrentCell.Selected = True
                        Dgv1.ResumeLayout()
                        MessageBox.Show(LangStrMsgBox(4), AppInfo, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return True
                    End If
                    seenValues.Add(CStr(dgvCell.Value))
                End If
            Next rowIndex
            Dgv1.ResumeLayout()
        Catch ex As Exception
            GetError.D(ex, True, NameOf(HasDuplicates))
        End Try
        Return False
    End Function

    ''' <summary>
    ''' True when at least one row has a non-empty value in column 1; an empty grid or an error
    ''' yields False.
    ''' </summary>
    Private Function KeyExists() As Boolean
        Try
            Return Dgv1.Rows.Cast(Of DataGridViewRow).Any(Function(row As DataGridViewRow) (Not (String.IsNullOrEmpty(row.Cells(1).Value))))
        Catch ex As Exception
            GetError.D(ex, True, NameOf(KeyExists))
        End Try
        Return False
    End Function
#End Region

#Region "Theme-Switcher:"
    Private Sub TogButtonThemes_CheckedChanged(sender As Object, e As EventArgs) Handles TogButTheme.CheckedChanged
        Try
            With DirectCast(sender, CustControl.CustomToggleButton)
                ' The comparison keeps the programmatic Checked assignment in FrmHaupt_Load from
                ' recolouring a second time.
                If .Checked <> My.Settings.ThemeLight Then
                    My.Settings.ThemeLight = .Checked
                    RecolorThemes(Me, .Checked)
                End If
            End With
        Catch ex As Exception
            GetError.D(ex, True, NameOf(TogButtonThemes_CheckedChanged))
        End Try
    End Sub
#End Region

#Region "Config im DGV füllen:"
    ''' <summary>
    ''' With rows in the grid, OK needs at least one key value and no duplicates before WriteConfig
    ''' runs. HasDuplicates shows its own message, so nothing more is shown on that path. With an
    ''' empty grid, only the combo text is kept.
    ''' </summary>
    Private Sub ButOK_Click(sender As Object, e As EventArgs) Handles butOK.Click
        Try
            'prüfen, ob Dgv leer:
            If Dgv1.RowCount > 0 Then
                'Wenn DGV OK->Write:
                'sonst message und return():
                Select Case KeyExists()
                    Case False
                        MessageBox.Show(LangStrMsgBox(3), AppInfo, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Case True
                        If Not HasDuplicates() Then
                            'write config file
                            WriteConfig(Dgv1)
                        End If
                End Select
            Else
                'Wenn keine Quelldatei, dann zumindest Key speichern!
                My.Settings.LastUsedKey = cbxStempelKey.Text
                My.Settings.Save()
                Application.Exit()
            End If
        Catch ex As Exception
            GetError.D(ex, True, NameOf(ButOK_Click))
        End Try
    End Sub

    ''' <summary>
    ''' Handles both the Cancel button and the exit menu; nothing is saved or written on this path.
    ''' </summary>
    Private Sub ButCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click, MnuExit.Click
        Application.Exit()
    End Sub

    Private Sub FrmHaupt_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Closing the main form ends the whole application, including forms shown from it.
        ' Application.Exit raises Closing again (Mono guards no re-entry), so the handler is detached first.
        RemoveHandler Me.Closing, AddressOf FrmHaupt_Closing
        Application.Exit()
    End Sub
#End Region
End Class
