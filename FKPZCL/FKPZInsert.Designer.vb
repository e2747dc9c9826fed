<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FKPZInsert
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNian = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.nudYue = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.cbPZZ = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbPZH = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.nudWeiZhi = New System.Windows.Forms.NumericUpDown
        Me.btnInsert = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        CType(Me.nudYue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWeiZhi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "此功能用于把凭证插入到指定的凭证号，其后的凭证号依次后移"
        Me.txtNian.Location = New System.Drawing.Point(22, 48)
        Me.txtNian.Name = "txtNian"
        Me.txtNian.ReadOnly = True
        Me.txtNian.Size = New System.Drawing.Size(50, 21)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(76, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "年"
        Me.nudYue.Location = New System.Drawing.Point(98, 48)
        Me.nudYue.Maximum = New Decimal(New Integer() {12, 0, 0, 0})
        Me.nudYue.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudYue.Name = "nudYue"
        Me.nudYue.Size = New System.Drawing.Size(40, 21)
        Me.nudYue.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(142, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "月"
        Me.cbPZZ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPZZ.Location = New System.Drawing.Point(170, 48)
        Me.cbPZZ.Name = "cbPZZ"
        Me.cbPZZ.Size = New System.Drawing.Size(70, 20)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(244, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "字"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 90)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "插入凭证号"
        Me.cbPZH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPZH.Location = New System.Drawing.Point(98, 86)
        Me.cbPZH.Name = "cbPZH"
        Me.cbPZH.Size = New System.Drawing.Size(70, 20)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 124)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "插入到第"
        Me.nudWeiZhi.Location = New System.Drawing.Point(98, 120)
        Me.nudWeiZhi.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudWeiZhi.Name = "nudWeiZhi"
        Me.nudWeiZhi.Size = New System.Drawing.Size(70, 21)
        Me.nudWeiZhi.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.btnInsert.Location = New System.Drawing.Point(150, 164)
        Me.btnInsert.Name = "btnInsert"
        Me.btnInsert.Size = New System.Drawing.Size(75, 25)
        Me.btnInsert.Text = "插入凭证"
        Me.btnClose.Location = New System.Drawing.Point(240, 164)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(75, 25)
        Me.btnClose.Text = "关闭"
        Me.ClientSize = New System.Drawing.Size(380, 204)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.txtNian, Me.Label3, Me.nudYue, Me.Label4, Me.cbPZZ, Me.Label6, Me.Label2, Me.cbPZH, Me.Label5, Me.nudWeiZhi, Me.btnInsert, Me.btnClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FKPZInsert"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "插入凭证"
        CType(Me.nudYue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWeiZhi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNian As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudYue As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbPZZ As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbPZH As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudWeiZhi As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnInsert As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button

End Class
