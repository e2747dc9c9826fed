Partial Class FreedomCore
    Inherits System.Windows.Forms.Form

    Friend WithEvents 功能管理 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 保存 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 另存为 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 功能导出 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 导入功能 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 退出 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 显示表设置 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 显示库存表 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 显示工资表 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 显示凭证表 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 设计注意事项 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 基本规则 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents 公式说明ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 绑定说明ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 显示列设置说明ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbPZSCFS As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents 打印设置 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 库存打印设置 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 工资打印设置 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 凭证打印设置 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblBeiyong14 As Freedom.FKLable
    Friend WithEvents BeiYong14 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong13 As Freedom.FKLable
    Friend WithEvents BeiYong13 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong12 As Freedom.FKLable
    Friend WithEvents BeiYong12 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong11 As Freedom.FKLable
    Friend WithEvents BeiYong11 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong10 As Freedom.FKLable
    Friend WithEvents BeiYong10 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong9 As Freedom.FKLable
    Friend WithEvents BeiYong9 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong8 As Freedom.FKLable
    Friend WithEvents BeiYong8 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong7 As Freedom.FKLable
    Friend WithEvents BeiYong7 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong6 As Freedom.FKLable
    Friend WithEvents BeiYong6 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong15 As Freedom.FKLable
    Friend WithEvents BeiYong15 As Freedom.FKTextBox
End Class
