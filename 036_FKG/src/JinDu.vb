''' <summary>The progress box the long jobs show on a worker thread until they abort it.</summary>
Public Class JinDu
    Inherits Form

    Public Sub New(ByVal sMessage As String, ByVal iMode As Integer)
        Text = "请稍候"
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(320, 80)
        Icon = FKIcon()
        Dim lbl As New Label With {.Text = sMessage, .AutoSize = True, .Location = New Point(12, 12)}
        Dim pb As New ProgressBar With {.Location = New Point(12, 44), .Size = New Size(296, 20)}
        pb.Style = If(iMode = 1, ProgressBarStyle.Marquee, ProgressBarStyle.Continuous)
        If iMode <> 1 Then pb.Value = 50
        Controls.Add(lbl)
        Controls.Add(pb)
    End Sub

    ''' <summary>Shows the box on the calling (worker) thread until the job aborts that thread. Under
    ''' Mono a Thread.Abort that lands in the middle of the window code leaves it broken, the X11
    ''' driver keeps a dead thread's windows, and a modal loop disables the windows of every thread.
    ''' So the box is shown and its messages pumped inside a Finally block, where the runtime holds
    ''' the abort back, until the abort is requested; the box then closes, and the abort ends the
    ''' thread.</summary>
    Public Shadows Function ShowDialog() As DialogResult
        Dim thr As Threading.Thread = Threading.Thread.CurrentThread
        Try
        Finally
            If (thr.ThreadState And Threading.ThreadState.AbortRequested) = 0 Then
                Show()
                Do While (thr.ThreadState And Threading.ThreadState.AbortRequested) = 0 AndAlso Visible
                    Application.DoEvents()
                    Threading.Thread.Sleep(30)
                Loop
                Close()
            End If
            Dispose()
        End Try
        Return DialogResult.Abort
    End Function

End Class
