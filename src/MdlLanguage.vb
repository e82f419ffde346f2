' Loads German or English user-interface text from a tab-separated section file and applies it to
' the main form. LoadLanguage rebuilds the four lists on each call and sorts each line's second
' column into the list for its section. It then calls LoadTranslate, which reads the lists by
' fixed position, so line order in the file decides which control gets which text.
Imports System.Windows.Forms

Module MdlLanguage

    'Language definition
    '-------------------
    Public LangStrWindow As List(Of String)
    Public LangStrFolder As List(Of String)
    Public LangStrMsgBox As List(Of String)
    Public LangStrToolTi As List(Of String)

    ''' <summary>
    ''' Keeps its value between calls, so lines before the first header of a file go to the last
    ''' section of the previous load.
    ''' </summary>
    Private CurSection As String = ""

    Public Sub LoadLanguage(ByVal myLang As String)

        Dim AppInfo As String = String.Format("{0} - {1}", Declarations.AppInfo, "LoadLanguage")

        LangStrWindow = New List(Of String)
        LangStrFolder = New List(Of String)
        LangStrMsgBox = New List(Of String)
        LangStrToolTi = New List(Of String)

        Try
            Dim LineIn As String

            ' Any name starting with GER in any case, such as german, picks German; every other
            ' value, empty included, falls back to English.
            Select Case myLang.ToUpper.StartsWith("GER")
                Case True
                    myLang = "German"
                Case Else
                    myLang = "English"
            End Select

            LangFile = IO.Path.Combine(Application.StartupPath, "Language\", myLang & ".dll")
            Select Case IO.File.Exists(LangFile)
                Case False
                    ' Without a file LoadTranslate is not called, so the controls keep their
                    ' design-time text.
                    LangStrWindow.Add("Stempel K-Feld")

                Case True
                    Using sr As New IO.StreamReader(LangFile, True)
                        Do While sr.EndOfStream = False
                            LineIn = sr.ReadLine
                            If LineIn = "" Then Continue Do
                            ' Any line holding both brackets counts as a header, and lines under
                            ' headers other than the four below are dropped.
                            Select Case LineIn.Contains("[") AndAlso LineIn.Contains("]")
                                Case True
                                    CurSection = LineIn
                                Case Else
                                    Select Case CurSection
                                        Case "[Window]"
                                            ' Takes the column after the first tab; a line without
                                            ' a tab throws, which ends loading and skips
                                            ' LoadTranslate.
                                            LangStrWindow.Add(LineIn.Split(vbTab)(1))
                                        Case "[Folder]"
                                            LangStrFolder.Add(LineIn.Split(vbTab)(1))
                                        Case "[MsgBox]"
                                            LangStrMsgBox.Add(LineIn.Split(vbTab)(1))
                                        Case "[ToolTip]"
                                            LangStrToolTi.Add(LineIn.Split(vbTab)(1))
                                    End Select
                            End Select
                        Loop
                    End Using

                    LoadTranslate()
            End Select

        Catch ex As Exception
            MessageBox.Show(ex.StackTrace, AppInfo, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub LoadTranslate()

        Dim AppInfo As String = String.Format("{0} - {1}", Declarations.AppInfo, "LoadTranslate")

        Try
            ' Item(0) and Item(6) are not used; with fewer than 12 window entries the first
            ' missing index throws and leaves the later controls untranslated.
            With LangStrWindow
                FrmHaupt.MnuFHauptFile.Text = .Item(1)
                FrmHaupt.MnuExit.Text = .Item(2)
                FrmHaupt.MnuConfigPath.Text = .Item(3)
                FrmHaupt.MnuConfigFile.Text = .Item(4)
                FrmHaupt.StatusConfig.Text = .Item(5)

                FrmHaupt.Dgv1.Columns(0).HeaderText = .Item(7)
                FrmHaupt.Dgv1.Columns(1).HeaderText = .Item(8)
                FrmHaupt.lblStempelKey.Text = .Item(9)
                FrmHaupt.butOK.Text = .Item(10)
                FrmHaupt.butCancel.Text = .Item(11)
            End With

            With LangStrToolTi
                FrmHaupt.ToolTipFirst.SetToolTip(FrmHaupt.cbxStempelKey, .Item(1))
                FrmHaupt.ToolTipFirst.SetToolTip(FrmHaupt.butCancel, .Item(7))
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, AppInfo, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Module
