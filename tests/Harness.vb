Imports System.Reflection
Imports CeCreator

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Child side: `mono CeCreator.Tests.exe "|nominal|Q-DAS|..."` starts CeCreator through its own
''' My.Application, so Command() holds the parameter string. Once the main window is idle, the Sub named in
''' CE_STEP ("Class.Method") acts on it, then the program is left as Cancel leaves it. Message boxes and
''' file dialogs are answered meanwhile (CE_ANSWER is the file or folder picked).
''' Parent side: Launch starts such a child and returns what it printed.
''' </summary>
Module Harness

    Public ReadOnly Shown As New List(Of String)

    <STAThread>
    Public Sub Main(args As String())
        StartAnswering()
        AddHandler Application.Idle, AddressOf RunStep
        CeCreator.My.MyApplication.Main(args)
    End Sub

    Public Function Window() As FrmHaupt
        Return CeCreator.My.MyProject.Forms.FrmHaupt
    End Function

    Public Function Settings() As CeCreator.My.MySettings
        Return CeCreator.My.MySettings.Default
    End Function

    Public Function DataDir() As String
        Return Environment.GetEnvironmentVariable("CE_DIR")
    End Function

    Private Sub RunStep(sender As Object, e As EventArgs)
        If Not Window.Visible OrElse Application.OpenForms.Count > 1 Then Return
        RemoveHandler Application.Idle, AddressOf RunStep
        Dim stepName As String() = Environment.GetEnvironmentVariable("CE_STEP").Split("."c)
        Try
            GetType(Harness).Assembly.GetType("CeCreator.Tests." & stepName(0)).GetMethod(stepName(1)).Invoke(Nothing, Nothing)
        Catch ex As TargetInvocationException
            Console.WriteLine("STEP FAILED: " & ex.InnerException.ToString())
        End Try
        Application.Exit()
    End Sub

    Public Function StartAnswering() As Timer
        Dim answerer As New Timer With {.Interval = 100}
        AddHandler answerer.Tick, AddressOf Answer
        answerer.Start()
        Return answerer
    End Function

    ''' <summary>In the test process: runs action, answering its message boxes, and returns their texts.</summary>
    Public Function BoxesShownBy(action As Action) As String()
        Shown.Clear()
        Using StartAnswering()
            action()
        End Using
        Return Shown.ToArray()
    End Function

    Private Sub Answer(sender As Object, e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            Select Case f.GetType().Name
                Case "MessageBoxForm"
                    Dim text As String = CStr(Field(f, "msgbox_text"))
                    Shown.Add(text)
                    Console.WriteLine("MsgBox: " & text)
                    f.Close()
                Case "DialogForm"
                    Dim dlg As Object = Field(f, "owner")
                    If TypeOf dlg Is FileDialog Then
                        ' Typed into the file name box, then Open.
                        CType(Field(dlg, "fileNameComboBox"), ComboBox).Text = Environment.GetEnvironmentVariable("CE_ANSWER")
                        CType(Field(dlg, "openSaveButton"), Button).PerformClick()
                    Else
                        dlg.SelectedPath = Environment.GetEnvironmentVariable("CE_ANSWER")
                        f.DialogResult = DialogResult.OK
                    End If
            End Select
        Next
    End Sub

    Public Function Field(obj As Object, name As String) As Object
        Dim type As Type = obj.GetType()
        Do While type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic) Is Nothing
            type = type.BaseType
        Loop
        Return type.GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(obj)
    End Function

    ''' <summary>Calls a protected On... method, e.g. OnClick, as the control does on a user's action.</summary>
    Public Sub Raise(target As Object, method As String)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {EventArgs.Empty})
    End Sub

    ''' <summary>Types a stamp number into a row as a user does: edit, then leave the cell for another row.</summary>
    Public Sub Edit(row As Integer, text As String)
        With Window.Dgv1
            .CurrentCell = .Rows(row).Cells(1)
            .BeginEdit(True)
            .EditingControl.Text = text
            .CurrentCell = .Rows((row + 1) Mod .RowCount).Cells(1)
        End With
        Application.DoEvents()
    End Sub

    ''' <summary>A grid (by default the main window's) as "number name|stamp" lines.</summary>
    Public Function Rows(Optional dgv As DataGridView = Nothing) As String()
        Return If(dgv, Window.Dgv1).Rows.Cast(Of DataGridViewRow).Select(Function(r) $"{r.HeaderCell.Value} {r.Cells(0).Value}|{r.Cells(1).Value}").ToArray()
    End Function

    ' ---- parent side ----

    Public ReadOnly Qdas As String() = {"K0100 3", "K1001 Part1", "K2001/1 Diameter", "K2002/1 D1", "K2001/2 Length", "K2002/2 L1", "K2001/3 Width", "K2002/3 W1"}

    ''' <summary>A new folder holding part.prg and data.dfq (Qdas).</summary>
    Public Function NewDataDir() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "ce_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "part.prg"), "")
        File.WriteAllLines(Path.Combine(dir, "data.dfq"), Qdas)
        Return dir
    End Function

    ''' <summary>Writes a .ce_cfg as WriteConfig does: five header lines, then name|stamp lines.</summary>
    Public Sub WriteCfg(cfgFile As String, stamp As String, mrFile As String, ParamArray lines As String())
        File.WriteAllLines(cfgFile, {$"/// K-FIELD: {stamp}", $"/// MR-FILE: {mrFile}", "/// MR-NAME: Part1", "/// MR-REVN: A", "/// MR-SERN: SN1"}.Concat(lines))
    End Sub

    ''' <summary>
    ''' Starts CeCreator (through this harness with a step, or CeCreator.exe itself without) in dir, with its
    ''' settings kept in dir/settings; checks that it ended well and returns its output.
    ''' </summary>
    Public Function Launch(dir As String, param As String, Optional stepName As String = Nothing, Optional answer As String = "") As String
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, If(stepName Is Nothing, "CeCreator.exe", "CeCreator.Tests.exe"))
        Dim psi As New ProcessStartInfo("mono", If(param Is Nothing, exe, $"{exe} ""{param}""")) With {
            .WorkingDirectory = dir, .UseShellExecute = False, .RedirectStandardOutput = True}
        psi.EnvironmentVariables("CE_STEP") = If(stepName, "")
        psi.EnvironmentVariables("CE_ANSWER") = answer
        psi.EnvironmentVariables("CE_DIR") = dir
        psi.EnvironmentVariables("XDG_DATA_HOME") = Path.Combine(dir, "settings")
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p As Process = Process.Start(psi)
            Dim output = p.StandardOutput.ReadToEndAsync()
            If Not p.WaitForExit(60000) Then p.Kill() : Throw New TimeoutException($"{stepName} did not end: {output.Result}")
            Dim result As String = output.Result & "exit " & p.ExitCode
            Assert.DoesNotContain("STEP FAILED", result)
            Assert.EndsWith("exit 0", result)
            Return result
        End Using
    End Function
End Module
