''' <summary>
''' 连打's range dialog (FKSHPZ.LianXuPrintOut): all vouchers of the list, or the 1-based range
''' nuMin..nuMax within iMinHao..iMaxHao, which the caller sets before ShowDialog.
''' </summary>
Public Class SelectPage

    Public iMinHao As Integer
    Public iMaxHao As Integer

    Private Sub SelectPage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = FKG.myselfG.FKIcon()
        nuMin.Minimum = iMinHao
        ' Math.Max keeps the range at least one number wide: with iMinHao 5 and iMaxHao 3 both
        ' bounds become 5, instead of a Maximum below the Minimum.
        nuMin.Maximum = Math.Max(iMinHao, iMaxHao)
        nuMax.Minimum = iMinHao
        nuMax.Maximum = Math.Max(iMinHao, iMaxHao)
        ' The values are set only after both bounds, so each lands inside its range; the dialog
        ' opens on the full range.
        nuMin.Value = nuMin.Minimum
        nuMax.Value = nuMax.Maximum
    End Sub

    Private Sub rbAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbAll.CheckedChanged
        nuMin.Enabled = Not rbAll.Checked
        nuMax.Enabled = Not rbAll.Checked
    End Sub

    ''' <summary>
    ''' One handler serves both spinners; OK stays disabled while the range is inverted (e.g. 7..4),
    ''' unless all vouchers are chosen.
    ''' </summary>
    Private Sub nuMin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nuMin.ValueChanged, nuMax.ValueChanged
        OK_Button.Enabled = rbAll.Checked OrElse nuMin.Value <= nuMax.Value
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
