''' <summary>
''' A form whose folder button opens a folder browser in the shared documents folder, and whose
''' cancel button closes it and shows FrmHaupt.
''' </summary>
Public Class Verzeichnisse

    Private Sub Verzeichnisse_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btMeasRoutinePath_Click(sender As Object, e As EventArgs) Handles btMeasRoutinePath.Click
        Try
            Using FBDKonfigurationsdatei As New FolderBrowserDialog
                With FBDKonfigurationsdatei
                    ' The start folder is the all-users documents folder plus a fixed subpath, so
                    ' it is the same for every user on the machine.
                    .SelectedPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments) & "\Hexagon\PCDQDAS"
                    .ShowNewFolderButton = True

                    If .ShowDialog = DialogResult.OK Then

                    End If
                End With
            End Using
        Catch ex As Exception
        End Try
    End Sub
    Private Sub butCancel_Click(sender As Object, e As EventArgs) Handles butCancel.Click
        Me.Close()
        ' FrmHaupt is shown after this form closes.
        FrmHaupt.Show()
    End Sub

End Class
