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

End Module
