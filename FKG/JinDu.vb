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

End Class
