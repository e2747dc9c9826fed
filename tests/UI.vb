''' <summary>
''' Answers the modal boxes a job opens while a test drives it: each MsgBox is recorded in Messages
''' and answered (the next queued answer, else OK/Yes); a dialog form of a given type is handed to
''' the action queued for it with OnShow. Works through a WinForms timer that ticks inside the
''' modal loop on the test's own thread.
''' </summary>
Public Module UI

    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly Answers As New Queue(Of DialogResult)
    Private ReadOnly Actions As New List(Of KeyValuePair(Of Type, Action(Of Form)))
    Private WithEvents Tick As Timer

    ''' <summary>Clears what an earlier test left and starts answering.</summary>
    Public Sub Reset()
        Messages.Clear()
        Answers.Clear()
        Actions.Clear()
        If Tick Is Nothing Then
            Tick = New Timer With {.Interval = 30}
            Tick.Start()
        End If
    End Sub

    ''' <summary>The answer to give the next MsgBox (Yes, No, Cancel, …).</summary>
    Public Sub Answer(ByVal result As DialogResult)
        Answers.Enqueue(result)
    End Sub

    ''' <summary>When a form of type T is shown, run the action on it once (it should close it).</summary>
    Public Sub OnShow(Of T As Form)(ByVal action As Action(Of T))
        Actions.Add(New KeyValuePair(Of Type, Action(Of Form))(GetType(T), Sub(f) action(CType(f, T))))
    End Sub

    ''' <summary>Lets queued UI work (timers, BeginInvoke) run.</summary>
    Public Sub Pump()
        For i As Integer = 1 To 5
            Application.DoEvents()
        Next
    End Sub

    Private Sub Tick_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Tick.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Dim fld = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                Messages.Add(If(fld Is Nothing, f.Text, CStr(fld.GetValue(f))))
                f.DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
                Return
            End If
            For Each kv In Actions
                If kv.Key.IsInstanceOfType(f) AndAlso f.Visible Then
                    Actions.Remove(kv)
                    kv.Value.Invoke(f)
                    Return
                End If
            Next
        Next
    End Sub

    ''' <summary>A Friend WithEvents member of a form (control, grid, button, menu item).</summary>
    Public Function P(Of T)(ByVal f As Object, ByVal sName As String) As T
        Return CType(f.GetType().GetProperty(sName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic).GetValue(f, Nothing), T)
    End Function

    ''' <summary>Clicks the form's menu item or button of that name.</summary>
    Public Sub Click(ByVal f As Object, ByVal sName As String)
        Dim o As Object = P(Of Object)(f, sName)
        If TypeOf o Is ToolStripItem Then CType(o, ToolStripItem).PerformClick() Else CType(o, Button).PerformClick()
    End Sub

    ''' <summary>The control of that name anywhere on the form.</summary>
    Public Function Ctl(Of T As Control)(ByVal f As Control, ByVal sName As String) As T
        Return CType(f.Controls.Find(sName, True)(0), T)
    End Function

    ''' <summary>Answers the next file dialog (Mono's CommonDialog form): types sFile and clicks 打开/保存.</summary>
    Public Sub AnswerFileDialog(ByVal sFile As String)
        Const BF As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick,
            Sub()
                For Each fm As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If fm.GetType().Name = "DialogForm" AndAlso fm.Visible Then
                        tm.Stop()
                        Dim dlg = CType(fm.GetType().GetField("owner", BF).GetValue(fm), FileDialog)
                        CType(GetType(FileDialog).GetField("fileNameComboBox", BF).GetValue(dlg), ComboBox).Text = sFile
                        CType(GetType(FileDialog).GetField("openSaveButton", BF).GetValue(dlg), Button).PerformClick()
                        Return
                    End If
                Next
            End Sub
        tm.Start()
    End Sub

    ''' <summary>A print template Templates\sFile beside the program, of one sheet sSheet whose A1–D1
    ''' give the layout the printing reads: body from row 3, column 1, five rows a page.</summary>
    Public Sub WriteTemplate(ByVal sFile As String, ByVal sSheet As String)
        Dim wb As New NPOI.HSSF.UserModel.HSSFWorkbook
        Dim r0 As NPOI.SS.UserModel.IRow = wb.CreateSheet(sSheet).CreateRow(0)
        For i As Integer = 0 To 3
            r0.CreateCell(i).SetCellValue({3, 1, 5, 5}(i))
        Next
        IO.Directory.CreateDirectory(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates"))
        Using fs As IO.FileStream = IO.File.Create(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Templates", sFile))
            wb.Write(fs)
        End Using
    End Sub

    ''' <summary>Runs the test method sMethod in a runner process of its own, with the environment
    ''' variable sVariable set to sJob (a job that ends its program); returns the process's output.</summary>
    Public Function RunInOwnProcess(ByVal sMethod As String, ByVal sVariable As String, ByVal sJob As String) As String
        Dim psi As New ProcessStartInfo("mono", """" & Environment.GetCommandLineArgs()(0) & """ """ & GetType(UI).Assembly.Location & """ -noshadow -method " & sMethod)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.EnvironmentVariables(sVariable) = sJob
        Using p As Process = Process.Start(psi)
            Dim s As Threading.Tasks.Task(Of String) = p.StandardOutput.ReadToEndAsync()
            ' a runner still there after two minutes (a job waiting for ever) is ended
            Dim bExited As Boolean = p.WaitForExit(120000)
            If Not bExited Then p.Kill()
            Xunit.Assert.True(bExited, s.Result)
            Return s.Result
        End Using
    End Function

End Module
