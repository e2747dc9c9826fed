<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FKQMSH
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.txtNian = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.nudYue = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.dgvGN = New System.Windows.Forms.DataGridView
        Me.btnShenHe = New System.Windows.Forms.Button
        Me.btnXiaoShen = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        CType(Me.nudYue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvGN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.txtNian.Location = New System.Drawing.Point(20, 18)
        Me.txtNian.Name = "txtNian"
        Me.txtNian.ReadOnly = True
        Me.txtNian.Size = New System.Drawing.Size(50, 21)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(74, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "年"
        Me.nudYue.Location = New System.Drawing.Point(96, 18)
        Me.nudYue.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudYue.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudYue.Name = "nudYue"
        Me.nudYue.Size = New System.Drawing.Size(40, 21)
        Me.nudYue.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(140, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "月"
        Me.dgvGN.AllowUserToAddRows = False
        Me.dgvGN.AllowUserToDeleteRows = False
        Me.dgvGN.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvGN.Location = New System.Drawing.Point(20, 50)
        Me.dgvGN.Name = "dgvGN"
        Me.dgvGN.ReadOnly = True
        Me.dgvGN.RowHeadersVisible = False
        Me.dgvGN.Size = New System.Drawing.Size(400, 260)
        Me.btnShenHe.Location = New System.Drawing.Point(432, 50)
        Me.btnShenHe.Name = "btnShenHe"
        Me.btnShenHe.Size = New System.Drawing.Size(90, 30)
        Me.btnShenHe.Text = "全部审核"
        Me.btnXiaoShen.Location = New System.Drawing.Point(432, 92)
        Me.btnXiaoShen.Name = "btnXiaoShen"
        Me.btnXiaoShen.Size = New System.Drawing.Size(90, 30)
        Me.btnXiaoShen.Text = "全部销审"
        Me.btnClose.Location = New System.Drawing.Point(432, 280)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 30)
        Me.btnClose.Text = "关闭"
        Me.ClientSize = New System.Drawing.Size(540, 326)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtNian, Me.Label3, Me.nudYue, Me.Label4, Me.dgvGN, Me.btnShenHe, Me.btnXiaoShen, Me.btnClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FKQMSH"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "期末审核"
        CType(Me.nudYue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvGN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents txtNian As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudYue As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dgvGN As System.Windows.Forms.DataGridView
    Friend WithEvents btnShenHe As System.Windows.Forms.Button
    Friend WithEvents btnXiaoShen As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button

End Class
