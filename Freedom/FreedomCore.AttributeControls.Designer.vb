Partial Class FreedomCore
    Inherits System.Windows.Forms.Form

    Friend WithEvents cbSXzhidu As Freedom.FKComboBox
    Friend WithEvents lblSXID As Freedom.FKLable
    Friend WithEvents RiQi As Freedom.FKDateTimePicker
    Friend WithEvents txtSXH As Freedom.FKTextBox
    Friend WithEvents txtSXW As Freedom.FKTextBox
    Friend WithEvents btnSXFont As System.Windows.Forms.Button
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents txtSXFont As Freedom.FKTextBox
    Friend WithEvents btnSXColor As System.Windows.Forms.Button
    Friend WithEvents txtSXYanse As Freedom.FKTextBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents Label2 As Freedom.FKLable
    Friend WithEvents Label1 As Freedom.FKLable
    Friend WithEvents cbSXID As Freedom.FKComboBox
    Friend WithEvents gbSelect As System.Windows.Forms.GroupBox
    Friend WithEvents dgvKuCun As System.Windows.Forms.DataGridView
    Friend WithEvents dgvGongzi As System.Windows.Forms.DataGridView
    Friend WithEvents dgvPingZheng As System.Windows.Forms.DataGridView
    Friend WithEvents ckbKucun As System.Windows.Forms.CheckBox
    Friend WithEvents ckbGongZi As System.Windows.Forms.CheckBox
    Friend WithEvents ckbPingZheng As System.Windows.Forms.CheckBox
    Friend WithEvents lblBeiyong3 As Freedom.FKLable
    Friend WithEvents BeiYong3 As Freedom.FKTextBox
    Friend WithEvents lblBeiYong2 As Freedom.FKLable
    Friend WithEvents BeiYong2 As Freedom.FKTextBox
    Friend WithEvents msFreedomCore As System.Windows.Forms.MenuStrip
    Friend WithEvents FkLable1 As Freedom.FKLable
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtTiShi As System.Windows.Forms.TextBox
    Friend WithEvents FkLable2 As Freedom.FKLable
    Friend WithEvents BeiYong4 As Freedom.FKComboBox
    Friend WithEvents BeiYong5 As Freedom.FKDateTimePicker
    Friend WithEvents lblBeiYong5 As Freedom.FKLable
    Friend WithEvents lblBeiYong4 As Freedom.FKLable
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents cbSXBiTian As Freedom.FKComboBox
    Friend WithEvents txtSXBangDing As Freedom.FKTextBox
    Friend WithEvents FkLable4 As Freedom.FKLable
    Friend WithEvents FkLable3 As Freedom.FKLable
    Friend WithEvents cbSXSuoDing As Freedom.FKComboBox
    Friend WithEvents FkLable5 As Freedom.FKLable
    Friend WithEvents PingZhengZi As Freedom.FKComboBox
    Friend WithEvents lblPzHao As Freedom.FKLable
    Friend WithEvents PingZhengHao As Freedom.FKTextBox
    Friend WithEvents 显示列设置 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 库存显示列设置 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 工资显示列设置 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 凭证显示列设置 As System.Windows.Forms.ToolStripMenuItem


End Class
