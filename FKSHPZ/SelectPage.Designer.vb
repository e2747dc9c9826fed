<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectPage
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.rbAll = New System.Windows.Forms.RadioButton
        Me.rbFanWei = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.nuMin = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.nuMax = New System.Windows.Forms.NumericUpDown
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        CType(Me.nuMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nuMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.rbAll.AutoSize = True
        Me.rbAll.Checked = True
        Me.rbAll.Location = New System.Drawing.Point(24, 18)
        Me.rbAll.Name = "rbAll"
        Me.rbAll.Text = "全部凭证"
        Me.rbFanWei.AutoSize = True
        Me.rbFanWei.Location = New System.Drawing.Point(24, 48)
        Me.rbFanWei.Name = "rbFanWei"
        Me.rbFanWei.Text = "凭证范围"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(40, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "从第"
        Me.nuMin.Enabled = False
        Me.nuMin.Location = New System.Drawing.Point(76, 76)
        Me.nuMin.Name = "nuMin"
        Me.nuMin.Size = New System.Drawing.Size(60, 21)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(142, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "张至第"
        Me.nuMax.Enabled = False
        Me.nuMax.Location = New System.Drawing.Point(190, 76)
        Me.nuMax.Name = "nuMax"
        Me.nuMax.Size = New System.Drawing.Size(60, 21)
        Me.OK_Button.Location = New System.Drawing.Point(96, 116)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.Text = "确定"
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(178, 116)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.Text = "取消"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(270, 154)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.rbAll, Me.rbFanWei, Me.Label1, Me.nuMin, Me.Label2, Me.nuMax, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectPage"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "连续打印"
        CType(Me.nuMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nuMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents rbAll As System.Windows.Forms.RadioButton
    Friend WithEvents rbFanWei As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nuMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nuMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
