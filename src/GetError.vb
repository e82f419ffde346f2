' Shows an exception to the user and appends it to a text log with a size cap. If logging itself
' fails, it falls back to a plain message box. The compiler fills in the caller's member name, and
' the log folder is defaulted and created on demand. Each entry is one line: timestamp, AppInfo,
' message and a short location.
Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports System.Threading
Imports System.Windows.Forms

Module GetError

    <DebuggerStepThrough>
    Public Sub D(exception As Exception, Optional showMsg As Boolean = True, <CallerMemberName> Optional prcName As String = Nothing)

        ' Frame 0 is D itself, so this only titles the box shown when logging fails.
        Dim currentMethod As String = New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name

        Try

            ' An empty LogPath is replaced by a fixed folder under the shared Documents folder and
            ' stored back, so later calls reuse it.
            If String.IsNullOrEmpty(LogPath) Then LogPath = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments), "Hexagon", "PCDQDAS", "LogFiles")
            If Not IO.Directory.Exists(LogPath) Then IO.Directory.CreateDirectory(LogPath)

            ' In a custom format the slashes stand for the culture's date separator, so the German
            ' culture writes month, day and year joined by dots.
            Dim actTime As String = Date.Now.ToString("MM/dd/yyyy HH:mm:ss", New CultureInfo("de-DE"))

            Dim _recentStackTrace As String = exception.StackTrace
            Dim currentErrorString As String

            'Find error location
            If True = _recentStackTrace.Contains("\") Then
                _recentStackTrace = $" ({_recentStackTrace.Remove(0, _recentStackTrace.LastIndexOf("\"c) + 1)})".Replace(vbNewLine, "")
            End If

            currentErrorString = exception.Message + _recentStackTrace

            ' Without a backslash the whole trace is kept, and its line breaks become '; ' so the
            ' log entry stays on one line.
            currentErrorString = currentErrorString.Replace(vbNewLine, "; ")

            If showMsg Then
                Dim eTxt As String = $"<{prcName}>" & Environment.NewLine & Environment.NewLine & currentErrorString
                MessageBox.Show(eTxt, AppInfo, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)

            End If

            'Add error to file 
            '-----------------
            Dim errorLog As New IO.FileInfo(IO.Path.Combine(LogPath, $"Error_{Application.ProductName}.txt"))

            ' Length is in bytes, so dividing by 1024 squared gives megabytes; a log over 5 MB is
            ' deleted and started again.
            If IO.File.Exists(errorLog.FullName) AndAlso (errorLog.Length / 1024 ^ 2) > 5 Then
                errorLog.Delete()
                Thread.Sleep(200)
                errorLog.Refresh() ' FileInfo keeps the old Exists and Length until refreshed
            End If

            If Not errorLog.Exists OrElse errorLog.Length <= 0 Then
                Using sw As New IO.StreamWriter(errorLog.FullName)
                    sw.Write($"/// Debug for {Application.ProductName} ///" & Environment.NewLine)
                End Using
            End If

            Using sw As New IO.StreamWriter(errorLog.FullName, True)
                sw.WriteLine($"{actTime}; {AppInfo}; {currentErrorString}")
            End Using

        Catch ex As Exception
            MessageBox.Show(ex.Message, currentMethod, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End Try

    End Sub
End Module
