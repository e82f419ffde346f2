' Lets the user choose between the default and a custom folder for the configuration file, and
' stores that choice in My.Settings. On load it applies localized captions and tooltips when the
' language file exists, then copies the saved settings into the radio buttons and path box. The
' folder browser only fills the text box. Nothing is stored until OK runs SaveMySettings, which
' updates the settings, the shared ConfigPath and ConfigFile values, and the main form's status
' label.
Option Explicit On
Option Strict On
Option Infer On

Imports System.IO

Public Class FrmConfigPath

    Private Sub Me_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        RecolorThemes(Me, My.Settings.ThemeLight)

    End Sub

#Region "Form Events"

    Private Sub FrmConfigPath_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try

        If File.Exists(LangFile) = True Then

            With LangStrFolder

                Me.Text = .Item(0)

                Me.rbDefault.Text = .Item(1)
                Me.rbCustom.Text = .Item(2)

                Me.butOK.Text = .Item(3)
                Me.butCancel.Text = .Item(4)

            End With

            With LangStrToolTi
                ToolTipOpt.SetToolTip(rbDefault, .Item(2))
                ToolTipOpt.SetToolTip(rbCustom, .Item(3))
                ToolTipOpt.SetToolTip(btConfigPath, .Item(4))
            End With

        End If

        tbConfigPath.Text = My.Settings.ConfigPath
        rbCustom.Checked = My.Settings.UseCustomPath
        ' Only rbCustom comes from settings, and rbDefault is set to its opposite, so exactly one
        ' of the two is checked.
        rbDefault.Checked = Not rbCustom.Checked

        ' The path box and browse button are usable only in custom mode, matching what
        ' RbCustom_CheckedChanged does later.
        btConfigPath.Enabled = rbCustom.Checked
        tbConfigPath.Enabled = rbCustom.Checked


        Catch ex As Exception
            D(ex, True, "FrmConfigPath_Load")
        End Try

    End Sub

    Private Sub RbCustom_CheckedChanged(sender As Object, e As EventArgs) Handles rbCustom.CheckedChanged
        Dim rb As RadioButton = CType(sender, RadioButton)

        tbConfigPath.Enabled = rb.Checked
        btConfigPath.Enabled = rb.Checked

    End Sub

    Private Sub BtConfigPath_Click(sender As Object, e As EventArgs) Handles btConfigPath.Click
        Try

            Using objFB As New FolderBrowserDialog

                With objFB
                    ' An empty setting is not passed to SelectedPath, so the dialog opens at its
                    ' own starting folder.
                    If Not My.Settings.ConfigPath = "" Then
                        .SelectedPath = My.Settings.ConfigPath
                    End If

                    .ShowNewFolderButton = True
                    If .ShowDialog = Windows.Forms.DialogResult.OK Then
                        tbConfigPath.Text = .SelectedPath
                    End If
                End With

            End Using

        Catch ex As Exception
            D(ex, True, "BtConfigPath_Click")
        End Try

    End Sub

    Private Sub ButOK_Click(sender As Object, e As EventArgs) Handles butOK.Click
        SaveMySettings()
    End Sub

    Private Sub SaveMySettings()

        Try
            With My.Settings

                ' A custom choice with an empty path falls back to the default branch, which
                ' clears the stored path and restores ConfigFileDefault.
                If rbCustom.Checked = True AndAlso Not tbConfigPath.Text = "" Then
                    .UseCustomPath = rbCustom.Checked
                    .ConfigPath = tbConfigPath.Text

                    ConfigPath = .ConfigPath

                    If Not IsNothing(ConfigFile) Then
                        ' String.Replace swaps every occurrence of the old folder, so "C:\A\x.cfg"
                        ' with ConfigPath "D:\B" becomes "D:\B\x.cfg".
                        ConfigFile = ConfigFile.Replace(Path.GetDirectoryName(ConfigFile), ConfigPath)
                    End If

                Else

                    .UseCustomPath = False
                    .ConfigPath = ""

                    ConfigFile = ConfigFileDefault

                End If

                ' The status label shows the LangStrWindow(5) text when the resulting file exists
                ' and the LangStrWindow(6) text when it does not.
                Dim fe As Boolean = File.Exists(ConfigFile)

                If fe = False Then
                    FrmHaupt.StatusConfig.Text = LangStrWindow(6) + "   " + ConfigFile
                Else
                    FrmHaupt.StatusConfig.Text = LangStrWindow(5) + "   " + ConfigFile
                End If

                .Save()

            End With

            ' This line is reached only when no exception was raised, so a failed save leaves the
            ' form open.
            Me.Close()

        Catch ex As Exception
            D(ex, True, "SaveMySettings")
        End Try

    End Sub

    Private Sub TbConfigPath_EnabledChanged(sender As Object, e As EventArgs) Handles tbConfigPath.EnabledChanged
    End Sub

    Private Sub ButCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This handler runs for OK, Cancel and the window's close box alike.
    ''' </summary>
    Private Sub FrmConfigPath_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        FrmHaupt.Show()
    End Sub

#End Region

End Class
