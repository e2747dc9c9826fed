Partial Class LANNEREN
    Inherits System.Windows.Forms.Form

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.gbSelect = New System.Windows.Forms.GroupBox
        Me.lblBeiyong15 = New Freedom.FKLable
        Me.BeiYong15 = New Freedom.FKTextBox
        Me.lblBeiyong14 = New Freedom.FKLable
        Me.BeiYong14 = New Freedom.FKTextBox
        Me.lblBeiyong13 = New Freedom.FKLable
        Me.BeiYong13 = New Freedom.FKTextBox
        Me.lblBeiyong12 = New Freedom.FKLable
        Me.BeiYong12 = New Freedom.FKTextBox
        Me.lblBeiyong11 = New Freedom.FKLable
        Me.BeiYong11 = New Freedom.FKTextBox
        Me.lblBeiyong10 = New Freedom.FKLable
        Me.BeiYong10 = New Freedom.FKTextBox
        Me.lblBeiyong9 = New Freedom.FKLable
        Me.BeiYong9 = New Freedom.FKTextBox
        Me.lblBeiyong8 = New Freedom.FKLable
        Me.BeiYong8 = New Freedom.FKTextBox
        Me.lblBeiyong7 = New Freedom.FKLable
        Me.BeiYong7 = New Freedom.FKTextBox
        Me.lblBeiyong6 = New Freedom.FKLable
        Me.BeiYong6 = New Freedom.FKTextBox
        Me.pbDelete = New System.Windows.Forms.PictureBox
        Me.PingZhengHao = New Freedom.FKTextBox
        Me.PingZhengZi = New Freedom.FKComboBox
        Me.lblPzHao = New Freedom.FKLable
        Me.DaiFangKeMu = New Freedom.FKTextBox
        Me.DaiFangZhuKeMu = New Freedom.FKTextBox
        Me.JieFangKeMu = New Freedom.FKTextBox
        Me.JieFangZhuKemu = New Freedom.FKTextBox
        Me.lblMXkemu1 = New Freedom.FKLable
        Me.lblZhukemu1 = New Freedom.FKLable
        Me.lblMXkemu2 = New Freedom.FKLable
        Me.lblZhuKemu2 = New Freedom.FKLable
        Me.lblBeiYong4 = New Freedom.FKLable
        Me.BeiYong4 = New Freedom.FKComboBox
        Me.BeiYong5 = New Freedom.FKDateTimePicker
        Me.lblBeiYong5 = New Freedom.FKLable
        Me.RiQi = New Freedom.FKDateTimePicker
        Me.lblBeiyong3 = New Freedom.FKLable
        Me.BeiYong3 = New Freedom.FKTextBox
        Me.lblBeiYong2 = New Freedom.FKLable
        Me.BeiYong2 = New Freedom.FKTextBox
        Me.lblBeiyong1 = New Freedom.FKLable
        Me.Beiyong1 = New Freedom.FKTextBox
        Me.CangKu = New Freedom.FKComboBox
        Me.lblCangku = New Freedom.FKLable
        Me.lblName = New Freedom.FKLable
        Me.JingShouRen = New Freedom.FKComboBox
        Me.lblJinE = New Freedom.FKLable
        Me.lblDate = New Freedom.FKLable
        Me.lblJingShouRem = New Freedom.FKLable
        Me.lblDanJia = New Freedom.FKLable
        Me.JinE = New Freedom.FKTextBox
        Me.BianHao = New Freedom.FKTextBox
        Me.lblShuLiang = New Freedom.FKLable
        Me.lblBianHao = New Freedom.FKLable
        Me.DanJia = New Freedom.FKTextBox
        Me.ShuLiang = New Freedom.FKTextBox
        Me.Zhaiyao = New Freedom.FKTextBox
        Me.DanWei = New Freedom.FKLable
        Me.lblZhaiYao = New Freedom.FKLable
        Me.GJ1 = New System.Windows.Forms.ToolStrip
        Me.新增单证 = New System.Windows.Forms.ToolStripButton
        Me.新增记录 = New System.Windows.Forms.ToolStripButton
        Me.修改记录 = New System.Windows.Forms.ToolStripButton
        Me.删除记录 = New System.Windows.Forms.ToolStripButton
        Me.保存 = New System.Windows.Forms.ToolStripButton
        Me.预览 = New System.Windows.Forms.ToolStripButton
        Me.打印 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton
        Me.复制摘要 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.打印库存单证 = New System.Windows.Forms.ToolStripMenuItem
        Me.打印工资单证 = New System.Windows.Forms.ToolStripMenuItem
        Me.打印凭证 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.不包括外存库 = New System.Windows.Forms.ToolStripMenuItem
        Me.不包括废品库 = New System.Windows.Forms.ToolStripMenuItem
        Me.工具栏显示文字 = New System.Windows.Forms.ToolStripMenuItem
        Me.第一工序 = New System.Windows.Forms.ToolStripButton
        Me.第二工序 = New System.Windows.Forms.ToolStripButton
        Me.第三工序 = New System.Windows.Forms.ToolStripButton
        Me.第四工序 = New System.Windows.Forms.ToolStripButton
        Me.tsc = New System.Windows.Forms.ToolStripContainer
        Me.GJ3 = New System.Windows.Forms.ToolStrip
        Me.cbFBianHao = New System.Windows.Forms.ToolStripComboBox
        Me.显示 = New System.Windows.Forms.ToolStripButton
        Me.GJ4 = New System.Windows.Forms.ToolStrip
        Me.cbFPZHao = New System.Windows.Forms.ToolStripComboBox
        Me.显示凭证 = New System.Windows.Forms.ToolStripButton
        Me.tlp = New System.Windows.Forms.TableLayoutPanel
        Me.dgvPZ = New System.Windows.Forms.DataGridView
        Me.lblPZ = New System.Windows.Forms.Label
        Me.lblGongZi = New System.Windows.Forms.Label
        Me.lblKuCun = New System.Windows.Forms.Label
        Me.dgvGongZi = New System.Windows.Forms.DataGridView
        Me.dgvKuCun = New System.Windows.Forms.DataGridView
        Me.CangKuID = New System.Windows.Forms.ComboBox
        Me.GJ2 = New System.Windows.Forms.ToolStrip
        Me.首单 = New System.Windows.Forms.ToolStripButton
        Me.上单 = New System.Windows.Forms.ToolStripButton
        Me.下单 = New System.Windows.Forms.ToolStripButton
        Me.尾单 = New System.Windows.Forms.ToolStripButton
        Me.ssZhuangtai = New System.Windows.Forms.StatusStrip
        Me.zbmc = New System.Windows.Forms.ToolStripStatusLabel
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.cmsJFYE = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.JYE = New System.Windows.Forms.ToolStripMenuItem
        Me.JFSL = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.JFYE = New System.Windows.Forms.ToolStripStatusLabel
        Me.tlpStatus = New System.Windows.Forms.TableLayoutPanel
        Me.StatusStrip2 = New System.Windows.Forms.StatusStrip
        Me.cmdDFYE = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DYE = New System.Windows.Forms.ToolStripMenuItem
        Me.DFSL = New System.Windows.Forms.ToolStripMenuItem
        Me.DFYE = New System.Windows.Forms.ToolStripStatusLabel
        Me.StatusStrip3 = New System.Windows.Forms.StatusStrip
        Me.tssZhuangtai = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblBeiyong30 = New Freedom.FKLable
        Me.lblBeiyong25 = New Freedom.FKLable
        Me.lblBeiyong20 = New Freedom.FKLable
        Me.Beiyong30 = New Freedom.FKTextBox
        Me.Beiyong25 = New Freedom.FKTextBox
        Me.Beiyong20 = New Freedom.FKTextBox
        Me.lblBeiyong29 = New Freedom.FKLable
        Me.lblBeiyong24 = New Freedom.FKLable
        Me.Beiyong29 = New Freedom.FKTextBox
        Me.Beiyong24 = New Freedom.FKTextBox
        Me.lblBeiyong19 = New Freedom.FKLable
        Me.lblBeiyong28 = New Freedom.FKLable
        Me.Beiyong19 = New Freedom.FKTextBox
        Me.lblBeiyong23 = New Freedom.FKLable
        Me.Beiyong28 = New Freedom.FKTextBox
        Me.lblBeiyong18 = New Freedom.FKLable
        Me.Beiyong23 = New Freedom.FKTextBox
        Me.lblBeiyong27 = New Freedom.FKLable
        Me.Beiyong18 = New Freedom.FKTextBox
        Me.lblBeiyong22 = New Freedom.FKLable
        Me.Beiyong27 = New Freedom.FKTextBox
        Me.lblBeiyong17 = New Freedom.FKLable
        Me.Beiyong22 = New Freedom.FKTextBox
        Me.lblBeiyong26 = New Freedom.FKLable
        Me.Beiyong17 = New Freedom.FKTextBox
        Me.lblBeiyong21 = New Freedom.FKLable
        Me.Beiyong26 = New Freedom.FKTextBox
        Me.lblBeiyong16 = New Freedom.FKLable
        Me.Beiyong21 = New Freedom.FKTextBox
        Me.Beiyong16 = New Freedom.FKTextBox
        Me.gbSelect.SuspendLayout()
        CType(Me.pbDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GJ1.SuspendLayout()
        Me.tsc.BottomToolStripPanel.SuspendLayout()
        Me.tsc.ContentPanel.SuspendLayout()
        Me.tsc.RightToolStripPanel.SuspendLayout()
        Me.tsc.TopToolStripPanel.SuspendLayout()
        Me.tsc.SuspendLayout()
        Me.GJ3.SuspendLayout()
        Me.GJ4.SuspendLayout()
        Me.tlp.SuspendLayout()
        CType(Me.dgvPZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvGongZi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvKuCun, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GJ2.SuspendLayout()
        Me.ssZhuangtai.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.cmsJFYE.SuspendLayout()
        Me.tlpStatus.SuspendLayout()
        Me.StatusStrip2.SuspendLayout()
        Me.cmdDFYE.SuspendLayout()
        Me.StatusStrip3.SuspendLayout()
        Me.SuspendLayout()
        '
        'gbSelect
        '
        Me.gbSelect.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.gbSelect.AutoSize = True
        Me.gbSelect.Controls.Add(Me.lblBeiyong30)
        Me.gbSelect.Controls.Add(Me.lblBeiyong25)
        Me.gbSelect.Controls.Add(Me.lblBeiyong20)
        Me.gbSelect.Controls.Add(Me.Beiyong30)
        Me.gbSelect.Controls.Add(Me.Beiyong25)
        Me.gbSelect.Controls.Add(Me.Beiyong20)
        Me.gbSelect.Controls.Add(Me.lblBeiyong29)
        Me.gbSelect.Controls.Add(Me.lblBeiyong24)
        Me.gbSelect.Controls.Add(Me.Beiyong29)
        Me.gbSelect.Controls.Add(Me.Beiyong24)
        Me.gbSelect.Controls.Add(Me.lblBeiyong19)
        Me.gbSelect.Controls.Add(Me.lblBeiyong28)
        Me.gbSelect.Controls.Add(Me.Beiyong19)
        Me.gbSelect.Controls.Add(Me.lblBeiyong23)
        Me.gbSelect.Controls.Add(Me.Beiyong28)
        Me.gbSelect.Controls.Add(Me.lblBeiyong18)
        Me.gbSelect.Controls.Add(Me.Beiyong23)
        Me.gbSelect.Controls.Add(Me.lblBeiyong27)
        Me.gbSelect.Controls.Add(Me.Beiyong18)
        Me.gbSelect.Controls.Add(Me.lblBeiyong22)
        Me.gbSelect.Controls.Add(Me.Beiyong27)
        Me.gbSelect.Controls.Add(Me.lblBeiyong17)
        Me.gbSelect.Controls.Add(Me.Beiyong22)
        Me.gbSelect.Controls.Add(Me.lblBeiyong26)
        Me.gbSelect.Controls.Add(Me.Beiyong17)
        Me.gbSelect.Controls.Add(Me.lblBeiyong21)
        Me.gbSelect.Controls.Add(Me.Beiyong26)
        Me.gbSelect.Controls.Add(Me.lblBeiyong16)
        Me.gbSelect.Controls.Add(Me.Beiyong21)
        Me.gbSelect.Controls.Add(Me.Beiyong16)
        Me.gbSelect.Controls.Add(Me.lblBeiyong15)
        Me.gbSelect.Controls.Add(Me.BeiYong15)
        Me.gbSelect.Controls.Add(Me.lblBeiyong14)
        Me.gbSelect.Controls.Add(Me.BeiYong14)
        Me.gbSelect.Controls.Add(Me.lblBeiyong13)
        Me.gbSelect.Controls.Add(Me.BeiYong13)
        Me.gbSelect.Controls.Add(Me.lblBeiyong12)
        Me.gbSelect.Controls.Add(Me.BeiYong12)
        Me.gbSelect.Controls.Add(Me.lblBeiyong11)
        Me.gbSelect.Controls.Add(Me.BeiYong11)
        Me.gbSelect.Controls.Add(Me.lblBeiyong10)
        Me.gbSelect.Controls.Add(Me.BeiYong10)
        Me.gbSelect.Controls.Add(Me.lblBeiyong9)
        Me.gbSelect.Controls.Add(Me.BeiYong9)
        Me.gbSelect.Controls.Add(Me.lblBeiyong8)
        Me.gbSelect.Controls.Add(Me.BeiYong8)
        Me.gbSelect.Controls.Add(Me.lblBeiyong7)
        Me.gbSelect.Controls.Add(Me.BeiYong7)
        Me.gbSelect.Controls.Add(Me.lblBeiyong6)
        Me.gbSelect.Controls.Add(Me.BeiYong6)
        Me.gbSelect.Controls.Add(Me.pbDelete)
        Me.gbSelect.Controls.Add(Me.PingZhengHao)
        Me.gbSelect.Controls.Add(Me.PingZhengZi)
        Me.gbSelect.Controls.Add(Me.lblPzHao)
        Me.gbSelect.Controls.Add(Me.DaiFangKeMu)
        Me.gbSelect.Controls.Add(Me.DaiFangZhuKeMu)
        Me.gbSelect.Controls.Add(Me.JieFangKeMu)
        Me.gbSelect.Controls.Add(Me.JieFangZhuKemu)
        Me.gbSelect.Controls.Add(Me.lblMXkemu1)
        Me.gbSelect.Controls.Add(Me.lblZhukemu1)
        Me.gbSelect.Controls.Add(Me.lblMXkemu2)
        Me.gbSelect.Controls.Add(Me.lblZhuKemu2)
        Me.gbSelect.Controls.Add(Me.lblBeiYong4)
        Me.gbSelect.Controls.Add(Me.BeiYong4)
        Me.gbSelect.Controls.Add(Me.BeiYong5)
        Me.gbSelect.Controls.Add(Me.lblBeiYong5)
        Me.gbSelect.Controls.Add(Me.RiQi)
        Me.gbSelect.Controls.Add(Me.lblBeiyong3)
        Me.gbSelect.Controls.Add(Me.BeiYong3)
        Me.gbSelect.Controls.Add(Me.lblBeiYong2)
        Me.gbSelect.Controls.Add(Me.BeiYong2)
        Me.gbSelect.Controls.Add(Me.lblBeiyong1)
        Me.gbSelect.Controls.Add(Me.Beiyong1)
        Me.gbSelect.Controls.Add(Me.CangKu)
        Me.gbSelect.Controls.Add(Me.lblCangku)
        Me.gbSelect.Controls.Add(Me.lblName)
        Me.gbSelect.Controls.Add(Me.JingShouRen)
        Me.gbSelect.Controls.Add(Me.lblJinE)
        Me.gbSelect.Controls.Add(Me.lblDate)
        Me.gbSelect.Controls.Add(Me.lblJingShouRem)
        Me.gbSelect.Controls.Add(Me.lblDanJia)
        Me.gbSelect.Controls.Add(Me.JinE)
        Me.gbSelect.Controls.Add(Me.BianHao)
        Me.gbSelect.Controls.Add(Me.lblShuLiang)
        Me.gbSelect.Controls.Add(Me.lblBianHao)
        Me.gbSelect.Controls.Add(Me.DanJia)
        Me.gbSelect.Controls.Add(Me.ShuLiang)
        Me.gbSelect.Controls.Add(Me.Zhaiyao)
        Me.gbSelect.Controls.Add(Me.DanWei)
        Me.gbSelect.Controls.Add(Me.lblZhaiYao)
        Me.gbSelect.Location = New System.Drawing.Point(79, 0)
        Me.gbSelect.Margin = New System.Windows.Forms.Padding(8, 0, 8, 3)
        Me.gbSelect.Name = "gbSelect"
        Me.gbSelect.Padding = New System.Windows.Forms.Padding(0, 0, 16, 0)
        Me.gbSelect.Size = New System.Drawing.Size(739, 314)
        Me.gbSelect.TabIndex = 1
        Me.gbSelect.TabStop = False
        '
        'lblBeiyong15
        '
        Me.lblBeiyong15.AutoSize = True
        Me.lblBeiyong15.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong15.Location = New System.Drawing.Point(589, 279)
        Me.lblBeiyong15.Name = "lblBeiyong15"
        Me.lblBeiyong15.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong15.TabIndex = 77
        Me.lblBeiyong15.Text = "备用数值"
        '
        'BeiYong15
        '
        Me.BeiYong15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BeiYong15.Location = New System.Drawing.Point(646, 276)
        Me.BeiYong15.Name = "BeiYong15"
        Me.BeiYong15.Size = New System.Drawing.Size(38, 21)
        Me.BeiYong15.TabIndex = 78
        Me.BeiYong15.Text = "0"
        Me.BeiYong15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiyong14
        '
        Me.lblBeiyong14.AutoSize = True
        Me.lblBeiyong14.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong14.Location = New System.Drawing.Point(442, 279)
        Me.lblBeiyong14.Name = "lblBeiyong14"
        Me.lblBeiyong14.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong14.TabIndex = 75
        Me.lblBeiyong14.Text = "备用数值"
        '
        'BeiYong14
        '
        Me.BeiYong14.AcceptsReturn = True
        Me.BeiYong14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BeiYong14.Location = New System.Drawing.Point(499, 276)
        Me.BeiYong14.Multiline = True
        Me.BeiYong14.Name = "BeiYong14"
        Me.BeiYong14.Size = New System.Drawing.Size(38, 21)
        Me.BeiYong14.TabIndex = 76
        Me.BeiYong14.Text = "0"
        Me.BeiYong14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiyong13
        '
        Me.lblBeiyong13.AutoSize = True
        Me.lblBeiyong13.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong13.Location = New System.Drawing.Point(310, 279)
        Me.lblBeiyong13.Name = "lblBeiyong13"
        Me.lblBeiyong13.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong13.TabIndex = 73
        Me.lblBeiyong13.Text = "备用数值"
        '
        'BeiYong13
        '
        Me.BeiYong13.AcceptsReturn = True
        Me.BeiYong13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BeiYong13.Location = New System.Drawing.Point(367, 276)
        Me.BeiYong13.Multiline = True
        Me.BeiYong13.Name = "BeiYong13"
        Me.BeiYong13.Size = New System.Drawing.Size(38, 21)
        Me.BeiYong13.TabIndex = 74
        Me.BeiYong13.Text = "0"
        Me.BeiYong13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiyong12
        '
        Me.lblBeiyong12.AutoSize = True
        Me.lblBeiyong12.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong12.Location = New System.Drawing.Point(163, 279)
        Me.lblBeiyong12.Name = "lblBeiyong12"
        Me.lblBeiyong12.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong12.TabIndex = 71
        Me.lblBeiyong12.Text = "备用数值"
        '
        'BeiYong12
        '
        Me.BeiYong12.AcceptsReturn = True
        Me.BeiYong12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BeiYong12.Location = New System.Drawing.Point(220, 276)
        Me.BeiYong12.Multiline = True
        Me.BeiYong12.Name = "BeiYong12"
        Me.BeiYong12.Size = New System.Drawing.Size(38, 21)
        Me.BeiYong12.TabIndex = 72
        Me.BeiYong12.Text = "0"
        Me.BeiYong12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiyong11
        '
        Me.lblBeiyong11.AutoSize = True
        Me.lblBeiyong11.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong11.Location = New System.Drawing.Point(17, 279)
        Me.lblBeiyong11.Name = "lblBeiyong11"
        Me.lblBeiyong11.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong11.TabIndex = 69
        Me.lblBeiyong11.Text = "备用数值"
        '
        'BeiYong11
        '
        Me.BeiYong11.AcceptsReturn = True
        Me.BeiYong11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BeiYong11.Location = New System.Drawing.Point(74, 276)
        Me.BeiYong11.Multiline = True
        Me.BeiYong11.Name = "BeiYong11"
        Me.BeiYong11.Size = New System.Drawing.Size(38, 21)
        Me.BeiYong11.TabIndex = 70
        Me.BeiYong11.Text = "0"
        Me.BeiYong11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiyong10
        '
        Me.lblBeiyong10.AutoSize = True
        Me.lblBeiyong10.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong10.Location = New System.Drawing.Point(589, 233)
        Me.lblBeiyong10.Name = "lblBeiyong10"
        Me.lblBeiyong10.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong10.TabIndex = 67
        Me.lblBeiyong10.Text = "备用数值"
        '
        'BeiYong10
        '
        Me.BeiYong10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BeiYong10.Location = New System.Drawing.Point(646, 230)
        Me.BeiYong10.Name = "BeiYong10"
        Me.BeiYong10.Size = New System.Drawing.Size(38, 21)
        Me.BeiYong10.TabIndex = 68
        Me.BeiYong10.Text = "0"
        Me.BeiYong10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiyong9
        '
        Me.lblBeiyong9.AutoSize = True
        Me.lblBeiyong9.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong9.Location = New System.Drawing.Point(442, 233)
        Me.lblBeiyong9.Name = "lblBeiyong9"
        Me.lblBeiyong9.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong9.TabIndex = 65
        Me.lblBeiyong9.Text = "备用数值"
        '
        'BeiYong9
        '
        Me.BeiYong9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BeiYong9.Location = New System.Drawing.Point(499, 230)
        Me.BeiYong9.Name = "BeiYong9"
        Me.BeiYong9.Size = New System.Drawing.Size(38, 21)
        Me.BeiYong9.TabIndex = 66
        Me.BeiYong9.Text = "0"
        Me.BeiYong9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiyong8
        '
        Me.lblBeiyong8.AutoSize = True
        Me.lblBeiyong8.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong8.Location = New System.Drawing.Point(310, 233)
        Me.lblBeiyong8.Name = "lblBeiyong8"
        Me.lblBeiyong8.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong8.TabIndex = 63
        Me.lblBeiyong8.Text = "备用数值"
        '
        'BeiYong8
        '
        Me.BeiYong8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BeiYong8.Location = New System.Drawing.Point(367, 230)
        Me.BeiYong8.Name = "BeiYong8"
        Me.BeiYong8.Size = New System.Drawing.Size(38, 21)
        Me.BeiYong8.TabIndex = 64
        Me.BeiYong8.Text = "0"
        Me.BeiYong8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiyong7
        '
        Me.lblBeiyong7.AutoSize = True
        Me.lblBeiyong7.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong7.Location = New System.Drawing.Point(163, 233)
        Me.lblBeiyong7.Name = "lblBeiyong7"
        Me.lblBeiyong7.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong7.TabIndex = 61
        Me.lblBeiyong7.Text = "备用数值"
        '
        'BeiYong7
        '
        Me.BeiYong7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BeiYong7.Location = New System.Drawing.Point(220, 230)
        Me.BeiYong7.Name = "BeiYong7"
        Me.BeiYong7.Size = New System.Drawing.Size(38, 21)
        Me.BeiYong7.TabIndex = 62
        Me.BeiYong7.Text = "0"
        Me.BeiYong7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiyong6
        '
        Me.lblBeiyong6.AutoSize = True
        Me.lblBeiyong6.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong6.Location = New System.Drawing.Point(17, 233)
        Me.lblBeiyong6.Name = "lblBeiyong6"
        Me.lblBeiyong6.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong6.TabIndex = 59
        Me.lblBeiyong6.Text = "备用数值"
        '
        'BeiYong6
        '
        Me.BeiYong6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BeiYong6.Location = New System.Drawing.Point(74, 230)
        Me.BeiYong6.Name = "BeiYong6"
        Me.BeiYong6.Size = New System.Drawing.Size(38, 21)
        Me.BeiYong6.TabIndex = 60
        Me.BeiYong6.Text = "0"
        Me.BeiYong6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pbDelete
        '
        Me.pbDelete.Image = My.Resources.Resources.delete_2
        Me.pbDelete.Location = New System.Drawing.Point(237, 88)
        Me.pbDelete.Name = "pbDelete"
        Me.pbDelete.Size = New System.Drawing.Size(264, 117)
        Me.pbDelete.TabIndex = 58
        Me.pbDelete.TabStop = False
        '
        'PingZhengHao
        '
        Me.PingZhengHao.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.PingZhengHao.Location = New System.Drawing.Point(248, 47)
        Me.PingZhengHao.MaxLength = 4
        Me.PingZhengHao.Name = "PingZhengHao"
        Me.PingZhengHao.Size = New System.Drawing.Size(46, 21)
        Me.PingZhengHao.TabIndex = 57
        Me.PingZhengHao.Text = "0"
        Me.PingZhengHao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PingZhengZi
        '
        Me.PingZhengZi.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.PingZhengZi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.PingZhengZi.Enabled = False
        Me.PingZhengZi.FormattingEnabled = True
        Me.PingZhengZi.Location = New System.Drawing.Point(198, 47)
        Me.PingZhengZi.Name = "PingZhengZi"
        Me.PingZhengZi.Size = New System.Drawing.Size(50, 20)
        Me.PingZhengZi.TabIndex = 56
        '
        'lblPzHao
        '
        Me.lblPzHao.AutoSize = True
        Me.lblPzHao.Cursor = System.Windows.Forms.Cursors.SizeAll
        Me.lblPzHao.Location = New System.Drawing.Point(159, 51)
        Me.lblPzHao.Name = "lblPzHao"
        Me.lblPzHao.Size = New System.Drawing.Size(41, 12)
        Me.lblPzHao.TabIndex = 55
        Me.lblPzHao.Text = "凭证号"
        '
        'DaiFangKeMu
        '
        Me.DaiFangKeMu.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DaiFangKeMu.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.DaiFangKeMu.Location = New System.Drawing.Point(633, 120)
        Me.DaiFangKeMu.Name = "DaiFangKeMu"
        Me.DaiFangKeMu.Size = New System.Drawing.Size(87, 21)
        Me.DaiFangKeMu.TabIndex = 52
        Me.DaiFangKeMu.Text = "0"
        Me.DaiFangKeMu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DaiFangZhuKeMu
        '
        Me.DaiFangZhuKeMu.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DaiFangZhuKeMu.Location = New System.Drawing.Point(453, 122)
        Me.DaiFangZhuKeMu.Name = "DaiFangZhuKeMu"
        Me.DaiFangZhuKeMu.Size = New System.Drawing.Size(84, 21)
        Me.DaiFangZhuKeMu.TabIndex = 51
        Me.DaiFangZhuKeMu.Text = "0"
        Me.DaiFangZhuKeMu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'JieFangKeMu
        '
        Me.JieFangKeMu.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.JieFangKeMu.Location = New System.Drawing.Point(256, 122)
        Me.JieFangKeMu.Name = "JieFangKeMu"
        Me.JieFangKeMu.Size = New System.Drawing.Size(84, 21)
        Me.JieFangKeMu.TabIndex = 54
        Me.JieFangKeMu.Text = "0"
        Me.JieFangKeMu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'JieFangZhuKemu
        '
        Me.JieFangZhuKemu.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.JieFangZhuKemu.Location = New System.Drawing.Point(85, 120)
        Me.JieFangZhuKemu.Name = "JieFangZhuKemu"
        Me.JieFangZhuKemu.Size = New System.Drawing.Size(84, 21)
        Me.JieFangZhuKemu.TabIndex = 53
        Me.JieFangZhuKemu.Text = "0"
        Me.JieFangZhuKemu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMXkemu1
        '
        Me.lblMXkemu1.AutoSize = True
        Me.lblMXkemu1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblMXkemu1.Location = New System.Drawing.Point(191, 127)
        Me.lblMXkemu1.Name = "lblMXkemu1"
        Me.lblMXkemu1.Size = New System.Drawing.Size(53, 12)
        Me.lblMXkemu1.TabIndex = 48
        Me.lblMXkemu1.Text = "借方科目"
        '
        'lblZhukemu1
        '
        Me.lblZhukemu1.AutoSize = True
        Me.lblZhukemu1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblZhukemu1.Location = New System.Drawing.Point(14, 125)
        Me.lblZhukemu1.Name = "lblZhukemu1"
        Me.lblZhukemu1.Size = New System.Drawing.Size(65, 12)
        Me.lblZhukemu1.TabIndex = 47
        Me.lblZhukemu1.Text = "借方主科目"
        '
        'lblMXkemu2
        '
        Me.lblMXkemu2.AutoSize = True
        Me.lblMXkemu2.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblMXkemu2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblMXkemu2.Location = New System.Drawing.Point(574, 125)
        Me.lblMXkemu2.Name = "lblMXkemu2"
        Me.lblMXkemu2.Size = New System.Drawing.Size(53, 12)
        Me.lblMXkemu2.TabIndex = 50
        Me.lblMXkemu2.Text = "贷方科目"
        '
        'lblZhuKemu2
        '
        Me.lblZhuKemu2.AutoSize = True
        Me.lblZhuKemu2.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblZhuKemu2.Location = New System.Drawing.Point(382, 125)
        Me.lblZhuKemu2.Name = "lblZhuKemu2"
        Me.lblZhuKemu2.Size = New System.Drawing.Size(65, 12)
        Me.lblZhuKemu2.TabIndex = 49
        Me.lblZhuKemu2.Text = "贷方主科目"
        '
        'lblBeiYong4
        '
        Me.lblBeiYong4.AutoSize = True
        Me.lblBeiYong4.BackColor = System.Drawing.SystemColors.Control
        Me.lblBeiYong4.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiYong4.Location = New System.Drawing.Point(5, 200)
        Me.lblBeiYong4.Name = "lblBeiYong4"
        Me.lblBeiYong4.Size = New System.Drawing.Size(65, 12)
        Me.lblBeiYong4.TabIndex = 44
        Me.lblBeiYong4.Text = "备用可选框"
        '
        'BeiYong4
        '
        Me.BeiYong4.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.BeiYong4.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.BeiYong4.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.BeiYong4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BeiYong4.FormattingEnabled = True
        Me.BeiYong4.Location = New System.Drawing.Point(76, 197)
        Me.BeiYong4.Name = "BeiYong4"
        Me.BeiYong4.Size = New System.Drawing.Size(99, 20)
        Me.BeiYong4.TabIndex = 46
        '
        'BeiYong5
        '
        Me.BeiYong5.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.BeiYong5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.BeiYong5.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.BeiYong5.Location = New System.Drawing.Point(248, 195)
        Me.BeiYong5.Name = "BeiYong5"
        Me.BeiYong5.Size = New System.Drawing.Size(91, 21)
        Me.BeiYong5.TabIndex = 45
        '
        'lblBeiYong5
        '
        Me.lblBeiYong5.AutoSize = True
        Me.lblBeiYong5.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiYong5.Location = New System.Drawing.Point(186, 196)
        Me.lblBeiYong5.Name = "lblBeiYong5"
        Me.lblBeiYong5.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiYong5.TabIndex = 43
        Me.lblBeiYong5.Text = "备用日期"
        '
        'RiQi
        '
        Me.RiQi.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.RiQi.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.RiQi.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.RiQi.Location = New System.Drawing.Point(345, 44)
        Me.RiQi.Name = "RiQi"
        Me.RiQi.Size = New System.Drawing.Size(91, 21)
        Me.RiQi.TabIndex = 42
        Me.ToolTip1.SetToolTip(Me.RiQi, "只能选择登录月份的日期")
        '
        'lblBeiyong3
        '
        Me.lblBeiyong3.AutoSize = True
        Me.lblBeiyong3.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong3.Location = New System.Drawing.Point(583, 199)
        Me.lblBeiyong3.Name = "lblBeiyong3"
        Me.lblBeiyong3.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong3.TabIndex = 18
        Me.lblBeiyong3.Text = "备用数值"
        '
        'BeiYong3
        '
        Me.BeiYong3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BeiYong3.Location = New System.Drawing.Point(646, 196)
        Me.BeiYong3.Name = "BeiYong3"
        Me.BeiYong3.Size = New System.Drawing.Size(38, 21)
        Me.BeiYong3.TabIndex = 33
        Me.BeiYong3.Text = "0"
        Me.BeiYong3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiYong2
        '
        Me.lblBeiYong2.AutoSize = True
        Me.lblBeiYong2.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiYong2.Location = New System.Drawing.Point(467, 200)
        Me.lblBeiYong2.Name = "lblBeiYong2"
        Me.lblBeiYong2.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiYong2.TabIndex = 23
        Me.lblBeiYong2.Text = "备用数值"
        '
        'BeiYong2
        '
        Me.BeiYong2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BeiYong2.Location = New System.Drawing.Point(526, 196)
        Me.BeiYong2.Name = "BeiYong2"
        Me.BeiYong2.Size = New System.Drawing.Size(38, 21)
        Me.BeiYong2.TabIndex = 32
        Me.BeiYong2.Text = "0"
        Me.BeiYong2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiyong1
        '
        Me.lblBeiyong1.AutoSize = True
        Me.lblBeiyong1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong1.Location = New System.Drawing.Point(351, 199)
        Me.lblBeiyong1.Name = "lblBeiyong1"
        Me.lblBeiyong1.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong1.TabIndex = 16
        Me.lblBeiyong1.Text = "备用数值"
        '
        'Beiyong1
        '
        Me.Beiyong1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Beiyong1.Location = New System.Drawing.Point(411, 194)
        Me.Beiyong1.Name = "Beiyong1"
        Me.Beiyong1.Size = New System.Drawing.Size(38, 21)
        Me.Beiyong1.TabIndex = 31
        Me.Beiyong1.Text = "0"
        Me.Beiyong1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CangKu
        '
        Me.CangKu.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.CangKu.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.CangKu.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.CangKu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CangKu.FormattingEnabled = True
        Me.CangKu.Location = New System.Drawing.Point(445, 87)
        Me.CangKu.Name = "CangKu"
        Me.CangKu.Size = New System.Drawing.Size(75, 20)
        Me.CangKu.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.CangKu, "lklk lkjl lkjklkj")
        '
        'lblCangku
        '
        Me.lblCangku.AutoSize = True
        Me.lblCangku.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblCangku.Location = New System.Drawing.Point(394, 88)
        Me.lblCangku.Name = "lblCangku"
        Me.lblCangku.Size = New System.Drawing.Size(29, 12)
        Me.lblCangku.TabIndex = 7
        Me.lblCangku.Text = "仓库"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblName.Location = New System.Drawing.Point(254, 15)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(137, 12)
        Me.lblName.TabIndex = 25
        Me.lblName.Text = "请为您的功能起一个名字"
        '
        'JingShouRen
        '
        Me.JingShouRen.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.JingShouRen.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.JingShouRen.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.JingShouRen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JingShouRen.FormattingEnabled = True
        Me.JingShouRen.Location = New System.Drawing.Point(489, 45)
        Me.JingShouRen.Name = "JingShouRen"
        Me.JingShouRen.Size = New System.Drawing.Size(75, 20)
        Me.JingShouRen.TabIndex = 24
        '
        'lblJinE
        '
        Me.lblJinE.AutoSize = True
        Me.lblJinE.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblJinE.Location = New System.Drawing.Point(375, 163)
        Me.lblJinE.Name = "lblJinE"
        Me.lblJinE.Size = New System.Drawing.Size(29, 12)
        Me.lblJinE.TabIndex = 14
        Me.lblJinE.Text = "金额"
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblDate.Location = New System.Drawing.Point(306, 48)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(29, 12)
        Me.lblDate.TabIndex = 15
        Me.lblDate.Text = "日期"
        '
        'lblJingShouRem
        '
        Me.lblJingShouRem.AutoSize = True
        Me.lblJingShouRem.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblJingShouRem.Location = New System.Drawing.Point(442, 48)
        Me.lblJingShouRem.Name = "lblJingShouRem"
        Me.lblJingShouRem.Size = New System.Drawing.Size(41, 12)
        Me.lblJingShouRem.TabIndex = 12
        Me.lblJingShouRem.Text = "经手人"
        '
        'lblDanJia
        '
        Me.lblDanJia.AutoSize = True
        Me.lblDanJia.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblDanJia.Location = New System.Drawing.Point(202, 163)
        Me.lblDanJia.Name = "lblDanJia"
        Me.lblDanJia.Size = New System.Drawing.Size(29, 12)
        Me.lblDanJia.TabIndex = 13
        Me.lblDanJia.Text = "单价"
        '
        'JinE
        '
        Me.JinE.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.JinE.Location = New System.Drawing.Point(411, 160)
        Me.JinE.Name = "JinE"
        Me.JinE.Size = New System.Drawing.Size(84, 21)
        Me.JinE.TabIndex = 34
        Me.JinE.Text = "0"
        Me.JinE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BianHao
        '
        Me.BianHao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.BianHao.Location = New System.Drawing.Point(55, 48)
        Me.BianHao.Name = "BianHao"
        Me.BianHao.Size = New System.Drawing.Size(84, 21)
        Me.BianHao.TabIndex = 27
        Me.BianHao.Text = "XSCP"
        Me.BianHao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblShuLiang
        '
        Me.lblShuLiang.AutoSize = True
        Me.lblShuLiang.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblShuLiang.Location = New System.Drawing.Point(14, 163)
        Me.lblShuLiang.Name = "lblShuLiang"
        Me.lblShuLiang.Size = New System.Drawing.Size(29, 12)
        Me.lblShuLiang.TabIndex = 11
        Me.lblShuLiang.Text = "数量"
        '
        'lblBianHao
        '
        Me.lblBianHao.AutoSize = True
        Me.lblBianHao.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBianHao.Location = New System.Drawing.Point(19, 48)
        Me.lblBianHao.Name = "lblBianHao"
        Me.lblBianHao.Size = New System.Drawing.Size(29, 12)
        Me.lblBianHao.TabIndex = 8
        Me.lblBianHao.Text = "编号"
        '
        'DanJia
        '
        Me.DanJia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DanJia.Location = New System.Drawing.Point(237, 158)
        Me.DanJia.Name = "DanJia"
        Me.DanJia.Size = New System.Drawing.Size(84, 21)
        Me.DanJia.TabIndex = 28
        Me.DanJia.Text = "0"
        Me.DanJia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ShuLiang
        '
        Me.ShuLiang.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ShuLiang.Location = New System.Drawing.Point(52, 160)
        Me.ShuLiang.Name = "ShuLiang"
        Me.ShuLiang.Size = New System.Drawing.Size(91, 21)
        Me.ShuLiang.TabIndex = 29
        Me.ShuLiang.Text = "0"
        Me.ShuLiang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Zhaiyao
        '
        Me.Zhaiyao.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Zhaiyao.Location = New System.Drawing.Point(56, 89)
        Me.Zhaiyao.Name = "Zhaiyao"
        Me.Zhaiyao.Size = New System.Drawing.Size(255, 21)
        Me.Zhaiyao.TabIndex = 30
        Me.Zhaiyao.Text = "0"
        Me.Zhaiyao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'DanWei
        '
        Me.DanWei.AutoSize = True
        Me.DanWei.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.DanWei.Location = New System.Drawing.Point(146, 163)
        Me.DanWei.Name = "DanWei"
        Me.DanWei.Size = New System.Drawing.Size(29, 12)
        Me.DanWei.TabIndex = 37
        Me.DanWei.Text = "单位"
        '
        'lblZhaiYao
        '
        Me.lblZhaiYao.AutoSize = True
        Me.lblZhaiYao.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblZhaiYao.Location = New System.Drawing.Point(20, 87)
        Me.lblZhaiYao.Name = "lblZhaiYao"
        Me.lblZhaiYao.Size = New System.Drawing.Size(29, 12)
        Me.lblZhaiYao.TabIndex = 17
        Me.lblZhaiYao.Text = "摘要"
        '
        'GJ1
        '
        Me.GJ1.AllowItemReorder = True
        Me.GJ1.Dock = System.Windows.Forms.DockStyle.None
        Me.GJ1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新增单证, Me.新增记录, Me.修改记录, Me.删除记录, Me.保存, Me.预览, Me.打印, Me.ToolStripDropDownButton1, Me.第一工序, Me.第二工序, Me.第三工序, Me.第四工序})
        Me.GJ1.Location = New System.Drawing.Point(3, 0)
        Me.GJ1.Name = "GJ1"
        Me.GJ1.Size = New System.Drawing.Size(732, 35)
        Me.GJ1.TabIndex = 2
        Me.GJ1.Text = "GJ1"
        '
        '新增单证
        '
        Me.新增单证.Image = My.Resources.Resources.image018
        Me.新增单证.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.新增单证.Name = "新增单证"
        Me.新增单证.Size = New System.Drawing.Size(75, 32)
        Me.新增单证.Text = "新增单证(&N)"
        Me.新增单证.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        '新增记录
        '
        Me.新增记录.Image = My.Resources.Resources.image028
        Me.新增记录.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.新增记录.Name = "新增记录"
        Me.新增记录.Size = New System.Drawing.Size(75, 32)
        Me.新增记录.Text = "新增记录(&R)"
        Me.新增记录.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        '修改记录
        '
        Me.修改记录.Image = My.Resources.Resources.image066
        Me.修改记录.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.修改记录.Name = "修改记录"
        Me.修改记录.Size = New System.Drawing.Size(75, 32)
        Me.修改记录.Text = "修改记录(&M)"
        Me.修改记录.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.修改记录.ToolTipText = "修改记录"
        Me.修改记录.Visible = False
        '
        '删除记录
        '
        Me.删除记录.Image = My.Resources.Resources.image617
        Me.删除记录.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.删除记录.Name = "删除记录"
        Me.删除记录.Size = New System.Drawing.Size(75, 32)
        Me.删除记录.Text = "删除记录(&D)"
        Me.删除记录.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        '保存
        '
        Me.保存.Image = My.Resources.Resources.image003
        Me.保存.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.保存.Name = "保存"
        Me.保存.Size = New System.Drawing.Size(51, 32)
        Me.保存.Text = "保存(&S)"
        Me.保存.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        '预览
        '
        Me.预览.Image = My.Resources.Resources.image109
        Me.预览.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.预览.Name = "预览"
        Me.预览.Size = New System.Drawing.Size(51, 32)
        Me.预览.Text = "预览(&L)"
        Me.预览.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        '打印
        '
        Me.打印.Image = My.Resources.Resources.image004
        Me.打印.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.打印.Name = "打印"
        Me.打印.Size = New System.Drawing.Size(51, 32)
        Me.打印.Text = "打印(&P)"
        Me.打印.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.复制摘要, Me.ToolStripSeparator2, Me.打印库存单证, Me.打印工资单证, Me.打印凭证, Me.ToolStripSeparator1, Me.ToolStripMenuItem1, Me.工具栏显示文字})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.image218
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(42, 32)
        Me.ToolStripDropDownButton1.Text = "设置"
        Me.ToolStripDropDownButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        '复制摘要
        '
        Me.复制摘要.Checked = True
        Me.复制摘要.CheckOnClick = True
        Me.复制摘要.CheckState = System.Windows.Forms.CheckState.Checked
        Me.复制摘要.Name = "复制摘要"
        Me.复制摘要.Size = New System.Drawing.Size(154, 22)
        Me.复制摘要.Text = "复制摘要"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(151, 6)
        '
        '打印库存单证
        '
        Me.打印库存单证.Checked = True
        Me.打印库存单证.CheckOnClick = True
        Me.打印库存单证.CheckState = System.Windows.Forms.CheckState.Checked
        Me.打印库存单证.Name = "打印库存单证"
        Me.打印库存单证.Size = New System.Drawing.Size(154, 22)
        Me.打印库存单证.Text = "打印库存单证"
        '
        '打印工资单证
        '
        Me.打印工资单证.CheckOnClick = True
        Me.打印工资单证.Name = "打印工资单证"
        Me.打印工资单证.Size = New System.Drawing.Size(154, 22)
        Me.打印工资单证.Text = "打印工资单证"
        '
        '打印凭证
        '
        Me.打印凭证.CheckOnClick = True
        Me.打印凭证.Name = "打印凭证"
        Me.打印凭证.Size = New System.Drawing.Size(154, 22)
        Me.打印凭证.Text = "打印凭证"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(151, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.不包括外存库, Me.不包括废品库})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(154, 22)
        Me.ToolStripMenuItem1.Text = "余额提示"
        '
        '不包括外存库
        '
        Me.不包括外存库.Checked = True
        Me.不包括外存库.CheckState = System.Windows.Forms.CheckState.Checked
        Me.不包括外存库.Name = "不包括外存库"
        Me.不包括外存库.Size = New System.Drawing.Size(142, 22)
        Me.不包括外存库.Text = "不包括外存库"
        '
        '不包括废品库
        '
        Me.不包括废品库.Checked = True
        Me.不包括废品库.CheckState = System.Windows.Forms.CheckState.Checked
        Me.不包括废品库.Name = "不包括废品库"
        Me.不包括废品库.Size = New System.Drawing.Size(142, 22)
        Me.不包括废品库.Text = "不包括废品库"
        '
        '工具栏显示文字
        '
        Me.工具栏显示文字.Checked = True
        Me.工具栏显示文字.CheckState = System.Windows.Forms.CheckState.Checked
        Me.工具栏显示文字.Name = "工具栏显示文字"
        Me.工具栏显示文字.Size = New System.Drawing.Size(154, 22)
        Me.工具栏显示文字.Text = "工具栏显示文字"
        '
        '第一工序
        '
        Me.第一工序.Image = My.Resources.Resources.image266
        Me.第一工序.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.第一工序.Name = "第一工序"
        Me.第一工序.Size = New System.Drawing.Size(75, 32)
        Me.第一工序.Text = "第一工序(&G)"
        Me.第一工序.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        '第二工序
        '
        Me.第二工序.Image = My.Resources.Resources.image266
        Me.第二工序.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.第二工序.Name = "第二工序"
        Me.第二工序.Size = New System.Drawing.Size(75, 32)
        Me.第二工序.Text = "第二工序(&H)"
        Me.第二工序.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        '第三工序
        '
        Me.第三工序.Image = My.Resources.Resources.image266
        Me.第三工序.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.第三工序.Name = "第三工序"
        Me.第三工序.Size = New System.Drawing.Size(75, 32)
        Me.第三工序.Text = "第三工序(&J)"
        Me.第三工序.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        '第四工序
        '
        Me.第四工序.Image = My.Resources.Resources.image266
        Me.第四工序.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.第四工序.Name = "第四工序"
        Me.第四工序.Size = New System.Drawing.Size(75, 32)
        Me.第四工序.Text = "第四工序(&K)"
        Me.第四工序.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'tsc
        '
        Me.tsc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'tsc.BottomToolStripPanel
        '
        Me.tsc.BottomToolStripPanel.Controls.Add(Me.GJ3)
        Me.tsc.BottomToolStripPanel.Controls.Add(Me.GJ4)
        '
        'tsc.ContentPanel
        '
        Me.tsc.ContentPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tsc.ContentPanel.Controls.Add(Me.tlp)
        Me.tsc.ContentPanel.Size = New System.Drawing.Size(881, 603)
        Me.tsc.Location = New System.Drawing.Point(0, 0)
        Me.tsc.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.tsc.Name = "tsc"
        '
        'tsc.RightToolStripPanel
        '
        Me.tsc.RightToolStripPanel.Controls.Add(Me.GJ2)
        Me.tsc.RightToolStripPanel.Margin = New System.Windows.Forms.Padding(3)
        Me.tsc.Size = New System.Drawing.Size(921, 673)
        Me.tsc.TabIndex = 4
        Me.tsc.Text = "ToolStripContainer1"
        '
        'tsc.TopToolStripPanel
        '
        Me.tsc.TopToolStripPanel.Controls.Add(Me.GJ1)
        '
        'GJ3
        '
        Me.GJ3.AllowItemReorder = True
        Me.GJ3.Dock = System.Windows.Forms.DockStyle.None
        Me.GJ3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cbFBianHao, Me.显示})
        Me.GJ3.Location = New System.Drawing.Point(273, 0)
        Me.GJ3.Name = "GJ3"
        Me.GJ3.Size = New System.Drawing.Size(168, 35)
        Me.GJ3.TabIndex = 4
        '
        'cbFBianHao
        '
        Me.cbFBianHao.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cbFBianHao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFBianHao.Name = "cbFBianHao"
        Me.cbFBianHao.Size = New System.Drawing.Size(121, 35)
        '
        '显示
        '
        Me.显示.Image = My.Resources.Resources.image025
        Me.显示.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.显示.Name = "显示"
        Me.显示.Size = New System.Drawing.Size(33, 32)
        Me.显示.Text = "显示"
        Me.显示.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'GJ4
        '
        Me.GJ4.AllowItemReorder = True
        Me.GJ4.Dock = System.Windows.Forms.DockStyle.None
        Me.GJ4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cbFPZHao, Me.显示凭证})
        Me.GJ4.Location = New System.Drawing.Point(441, 0)
        Me.GJ4.Name = "GJ4"
        Me.GJ4.Size = New System.Drawing.Size(125, 35)
        Me.GJ4.TabIndex = 6
        Me.GJ4.Visible = False
        '
        'cbFPZHao
        '
        Me.cbFPZHao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFPZHao.Name = "cbFPZHao"
        Me.cbFPZHao.Size = New System.Drawing.Size(78, 20)
        Me.cbFPZHao.Visible = False
        '
        '显示凭证
        '
        Me.显示凭证.Image = My.Resources.Resources.image025
        Me.显示凭证.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.显示凭证.Name = "显示凭证"
        Me.显示凭证.Size = New System.Drawing.Size(33, 32)
        Me.显示凭证.Text = "显示"
        Me.显示凭证.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.显示凭证.Visible = False
        '
        'tlp
        '
        Me.tlp.ColumnCount = 2
        Me.tlp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 2.47093!))
        Me.tlp.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 97.52907!))
        Me.tlp.Controls.Add(Me.gbSelect, 1, 0)
        Me.tlp.Controls.Add(Me.dgvPZ, 1, 3)
        Me.tlp.Controls.Add(Me.lblPZ, 0, 3)
        Me.tlp.Controls.Add(Me.lblGongZi, 0, 2)
        Me.tlp.Controls.Add(Me.lblKuCun, 0, 1)
        Me.tlp.Controls.Add(Me.dgvGongZi, 1, 2)
        Me.tlp.Controls.Add(Me.dgvKuCun, 1, 1)
        Me.tlp.Controls.Add(Me.CangKuID, 0, 0)
        Me.tlp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlp.Location = New System.Drawing.Point(0, 0)
        Me.tlp.Margin = New System.Windows.Forms.Padding(8, 3, 3, 3)
        Me.tlp.Name = "tlp"
        Me.tlp.RowCount = 4
        Me.tlp.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlp.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlp.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlp.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tlp.Size = New System.Drawing.Size(877, 599)
        Me.tlp.TabIndex = 7
        '
        'dgvPZ
        '
        Me.dgvPZ.AllowUserToAddRows = False
        Me.dgvPZ.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvPZ.BackgroundColor = System.Drawing.Color.Lavender
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPZ.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvPZ.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.NullValue = Nothing
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPZ.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvPZ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPZ.Location = New System.Drawing.Point(21, 519)
        Me.dgvPZ.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvPZ.Name = "dgvPZ"
        Me.dgvPZ.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPZ.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvPZ.RowHeadersVisible = False
        Me.dgvPZ.RowTemplate.Height = 23
        Me.dgvPZ.Size = New System.Drawing.Size(856, 144)
        Me.dgvPZ.TabIndex = 5
        '
        'lblPZ
        '
        Me.lblPZ.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.lblPZ.Location = New System.Drawing.Point(5, 519)
        Me.lblPZ.Name = "lblPZ"
        Me.lblPZ.Size = New System.Drawing.Size(11, 144)
        Me.lblPZ.TabIndex = 6
        Me.lblPZ.Text = "凭证表"
        Me.lblPZ.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGongZi
        '
        Me.lblGongZi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.lblGongZi.Location = New System.Drawing.Point(5, 418)
        Me.lblGongZi.Name = "lblGongZi"
        Me.lblGongZi.Size = New System.Drawing.Size(11, 101)
        Me.lblGongZi.TabIndex = 6
        Me.lblGongZi.Text = "工资表"
        Me.lblGongZi.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKuCun
        '
        Me.lblKuCun.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.lblKuCun.Location = New System.Drawing.Point(5, 317)
        Me.lblKuCun.Name = "lblKuCun"
        Me.lblKuCun.Size = New System.Drawing.Size(11, 101)
        Me.lblKuCun.TabIndex = 6
        Me.lblKuCun.Text = "库存表"
        Me.lblKuCun.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dgvGongZi
        '
        Me.dgvGongZi.AllowUserToAddRows = False
        Me.dgvGongZi.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvGongZi.BackgroundColor = System.Drawing.Color.Lavender
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGongZi.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvGongZi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.NullValue = Nothing
        DataGridViewCellStyle5.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvGongZi.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvGongZi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvGongZi.Location = New System.Drawing.Point(21, 418)
        Me.dgvGongZi.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvGongZi.Name = "dgvGongZi"
        Me.dgvGongZi.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGongZi.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvGongZi.RowHeadersVisible = False
        Me.dgvGongZi.RowTemplate.Height = 23
        Me.dgvGongZi.Size = New System.Drawing.Size(856, 101)
        Me.dgvGongZi.TabIndex = 6
        '
        'dgvKuCun
        '
        Me.dgvKuCun.AllowUserToAddRows = False
        Me.dgvKuCun.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgvKuCun.BackgroundColor = System.Drawing.Color.Lavender
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvKuCun.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dgvKuCun.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.NullValue = Nothing
        DataGridViewCellStyle8.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvKuCun.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgvKuCun.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvKuCun.Location = New System.Drawing.Point(21, 317)
        Me.dgvKuCun.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvKuCun.Name = "dgvKuCun"
        Me.dgvKuCun.ReadOnly = True
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvKuCun.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dgvKuCun.RowHeadersVisible = False
        Me.dgvKuCun.RowTemplate.Height = 23
        Me.dgvKuCun.Size = New System.Drawing.Size(856, 101)
        Me.dgvKuCun.TabIndex = 7
        '
        'CangKuID
        '
        Me.CangKuID.FormattingEnabled = True
        Me.CangKuID.Location = New System.Drawing.Point(3, 3)
        Me.CangKuID.Name = "CangKuID"
        Me.CangKuID.Size = New System.Drawing.Size(13, 20)
        Me.CangKuID.TabIndex = 8
        Me.CangKuID.Visible = False
        '
        'GJ2
        '
        Me.GJ2.AllowItemReorder = True
        Me.GJ2.Dock = System.Windows.Forms.DockStyle.None
        Me.GJ2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.首单, Me.上单, Me.下单, Me.尾单})
        Me.GJ2.Location = New System.Drawing.Point(0, 42)
        Me.GJ2.Name = "GJ2"
        Me.GJ2.Size = New System.Drawing.Size(40, 151)
        Me.GJ2.TabIndex = 3
        '
        '首单
        '
        Me.首单.Image = My.Resources.Resources.image151
        Me.首单.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.首单.Name = "首单"
        Me.首单.Size = New System.Drawing.Size(38, 32)
        Me.首单.Text = "首单&Z"
        Me.首单.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        '上单
        '
        Me.上单.Image = My.Resources.Resources.image152
        Me.上单.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.上单.Name = "上单"
        Me.上单.Size = New System.Drawing.Size(38, 32)
        Me.上单.Text = "上单&X"
        Me.上单.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        '下单
        '
        Me.下单.Image = My.Resources.Resources.image153
        Me.下单.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.下单.Name = "下单"
        Me.下单.Size = New System.Drawing.Size(38, 32)
        Me.下单.Text = "下单&C"
        Me.下单.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        '尾单
        '
        Me.尾单.Image = My.Resources.Resources.image154
        Me.尾单.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.尾单.Name = "尾单"
        Me.尾单.Size = New System.Drawing.Size(38, 32)
        Me.尾单.Text = "尾单&V"
        Me.尾单.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ssZhuangtai
        '
        Me.ssZhuangtai.AutoSize = False
        Me.ssZhuangtai.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ssZhuangtai.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.zbmc})
        Me.ssZhuangtai.Location = New System.Drawing.Point(0, 0)
        Me.ssZhuangtai.Name = "ssZhuangtai"
        Me.ssZhuangtai.Size = New System.Drawing.Size(230, 22)
        Me.ssZhuangtai.SizingGrip = False
        Me.ssZhuangtai.Stretch = False
        Me.ssZhuangtai.TabIndex = 5
        Me.ssZhuangtai.Text = "StatusStrip1"
        '
        'zbmc
        '
        Me.zbmc.Name = "zbmc"
        Me.zbmc.Size = New System.Drawing.Size(29, 17)
        Me.zbmc.Text = "ZBMC"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ContextMenuStrip = Me.cmsJFYE
        Me.StatusStrip1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel3, Me.JFYE})
        Me.StatusStrip1.Location = New System.Drawing.Point(230, 0)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(294, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 6
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'cmsJFYE
        '
        Me.cmsJFYE.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JYE, Me.JFSL})
        Me.cmsJFYE.Name = "cmsJFYE"
        Me.cmsJFYE.Size = New System.Drawing.Size(119, 48)
        '
        'JYE
        '
        Me.JYE.Checked = True
        Me.JYE.CheckState = System.Windows.Forms.CheckState.Checked
        Me.JYE.Name = "JYE"
        Me.JYE.Size = New System.Drawing.Size(118, 22)
        Me.JYE.Text = "结余余额"
        '
        'JFSL
        '
        Me.JFSL.Name = "JFSL"
        Me.JFSL.Size = New System.Drawing.Size(118, 22)
        Me.JFSL.Text = "库存数量"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(65, 17)
        Me.ToolStripStatusLabel3.Text = "余额提示："
        Me.ToolStripStatusLabel3.Visible = False
        '
        'JFYE
        '
        Me.JFYE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.JFYE.Name = "JFYE"
        Me.JFYE.Size = New System.Drawing.Size(53, 17)
        Me.JFYE.Text = "借方余额"
        Me.JFYE.Visible = False
        '
        'tlpStatus
        '
        Me.tlpStatus.ColumnCount = 4
        Me.tlpStatus.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpStatus.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 32.0!))
        Me.tlpStatus.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 32.0!))
        Me.tlpStatus.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 11.0!))
        Me.tlpStatus.Controls.Add(Me.ssZhuangtai, 0, 0)
        Me.tlpStatus.Controls.Add(Me.StatusStrip1, 1, 0)
        Me.tlpStatus.Controls.Add(Me.StatusStrip2, 2, 0)
        Me.tlpStatus.Controls.Add(Me.StatusStrip3, 3, 0)
        Me.tlpStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tlpStatus.Location = New System.Drawing.Point(0, 676)
        Me.tlpStatus.Name = "tlpStatus"
        Me.tlpStatus.RowCount = 1
        Me.tlpStatus.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpStatus.Size = New System.Drawing.Size(921, 22)
        Me.tlpStatus.TabIndex = 7
        '
        'StatusStrip2
        '
        Me.StatusStrip2.ContextMenuStrip = Me.cmdDFYE
        Me.StatusStrip2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StatusStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DFYE})
        Me.StatusStrip2.Location = New System.Drawing.Point(524, 0)
        Me.StatusStrip2.Name = "StatusStrip2"
        Me.StatusStrip2.Size = New System.Drawing.Size(294, 22)
        Me.StatusStrip2.SizingGrip = False
        Me.StatusStrip2.TabIndex = 6
        Me.StatusStrip2.Text = "StatusStrip1"
        '
        'cmdDFYE
        '
        Me.cmdDFYE.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DYE, Me.DFSL})
        Me.cmdDFYE.Name = "cmsJFYE"
        Me.cmdDFYE.Size = New System.Drawing.Size(119, 48)
        '
        'DYE
        '
        Me.DYE.Checked = True
        Me.DYE.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DYE.Name = "DYE"
        Me.DYE.Size = New System.Drawing.Size(118, 22)
        Me.DYE.Text = "结余余额"
        '
        'DFSL
        '
        Me.DFSL.Name = "DFSL"
        Me.DFSL.Size = New System.Drawing.Size(118, 22)
        Me.DFSL.Text = "库存数量"
        '
        'DFYE
        '
        Me.DFYE.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DFYE.Name = "DFYE"
        Me.DFYE.Size = New System.Drawing.Size(53, 17)
        Me.DFYE.Text = "贷方余额"
        Me.DFYE.Visible = False
        '
        'StatusStrip3
        '
        Me.StatusStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssZhuangtai})
        Me.StatusStrip3.Location = New System.Drawing.Point(818, 0)
        Me.StatusStrip3.Name = "StatusStrip3"
        Me.StatusStrip3.Size = New System.Drawing.Size(103, 22)
        Me.StatusStrip3.TabIndex = 7
        Me.StatusStrip3.Text = "StatusStrip3"
        '
        'tssZhuangtai
        '
        Me.tssZhuangtai.ForeColor = System.Drawing.Color.RoyalBlue
        Me.tssZhuangtai.Name = "tssZhuangtai"
        Me.tssZhuangtai.Size = New System.Drawing.Size(77, 17)
        Me.tssZhuangtai.Text = "当前单证状态"
        '
        'lblBeiyong30
        '
        Me.lblBeiyong30.AutoSize = True
        Me.lblBeiyong30.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong30.Location = New System.Drawing.Point(608, 180)
        Me.lblBeiyong30.Name = "lblBeiyong30"
        Me.lblBeiyong30.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong30.TabIndex = 135
        Me.lblBeiyong30.Text = "备用数值"
        '
        'lblBeiyong25
        '
        Me.lblBeiyong25.AutoSize = True
        Me.lblBeiyong25.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong25.Location = New System.Drawing.Point(608, 157)
        Me.lblBeiyong25.Name = "lblBeiyong25"
        Me.lblBeiyong25.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong25.TabIndex = 134
        Me.lblBeiyong25.Text = "备用数值"
        '
        'lblBeiyong20
        '
        Me.lblBeiyong20.AutoSize = True
        Me.lblBeiyong20.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong20.Location = New System.Drawing.Point(608, 134)
        Me.lblBeiyong20.Name = "lblBeiyong20"
        Me.lblBeiyong20.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong20.TabIndex = 133
        Me.lblBeiyong20.Text = "备用数值"
        '
        'Beiyong30
        '
        Me.Beiyong30.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Beiyong30.Location = New System.Drawing.Point(665, 177)
        Me.Beiyong30.Name = "Beiyong30"
        Me.Beiyong30.Size = New System.Drawing.Size(38, 21)
        Me.Beiyong30.TabIndex = 137
        Me.Beiyong30.TabStop = False
        Me.Beiyong30.Text = "0"
        Me.Beiyong30.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Beiyong25
        '
        Me.Beiyong25.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Beiyong25.Location = New System.Drawing.Point(665, 154)
        Me.Beiyong25.Name = "Beiyong25"
        Me.Beiyong25.Size = New System.Drawing.Size(38, 21)
        Me.Beiyong25.TabIndex = 138
        Me.Beiyong25.TabStop = False
        Me.Beiyong25.Text = "0"
        Me.Beiyong25.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Beiyong20
        '
        Me.Beiyong20.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Beiyong20.Location = New System.Drawing.Point(665, 131)
        Me.Beiyong20.Name = "Beiyong20"
        Me.Beiyong20.Size = New System.Drawing.Size(38, 21)
        Me.Beiyong20.TabIndex = 136
        Me.Beiyong20.TabStop = False
        Me.Beiyong20.Text = "0"
        Me.Beiyong20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiyong29
        '
        Me.lblBeiyong29.AutoSize = True
        Me.lblBeiyong29.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong29.Location = New System.Drawing.Point(461, 180)
        Me.lblBeiyong29.Name = "lblBeiyong29"
        Me.lblBeiyong29.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong29.TabIndex = 128
        Me.lblBeiyong29.Text = "备用数值"
        '
        'lblBeiyong24
        '
        Me.lblBeiyong24.AutoSize = True
        Me.lblBeiyong24.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong24.Location = New System.Drawing.Point(461, 157)
        Me.lblBeiyong24.Name = "lblBeiyong24"
        Me.lblBeiyong24.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong24.TabIndex = 127
        Me.lblBeiyong24.Text = "备用数值"
        '
        'Beiyong29
        '
        Me.Beiyong29.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Beiyong29.Location = New System.Drawing.Point(518, 177)
        Me.Beiyong29.Name = "Beiyong29"
        Me.Beiyong29.Size = New System.Drawing.Size(38, 21)
        Me.Beiyong29.TabIndex = 132
        Me.Beiyong29.TabStop = False
        Me.Beiyong29.Text = "0"
        Me.Beiyong29.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Beiyong24
        '
        Me.Beiyong24.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Beiyong24.Location = New System.Drawing.Point(518, 154)
        Me.Beiyong24.Name = "Beiyong24"
        Me.Beiyong24.Size = New System.Drawing.Size(38, 21)
        Me.Beiyong24.TabIndex = 131
        Me.Beiyong24.TabStop = False
        Me.Beiyong24.Text = "0"
        Me.Beiyong24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiyong19
        '
        Me.lblBeiyong19.AutoSize = True
        Me.lblBeiyong19.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong19.Location = New System.Drawing.Point(461, 134)
        Me.lblBeiyong19.Name = "lblBeiyong19"
        Me.lblBeiyong19.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong19.TabIndex = 129
        Me.lblBeiyong19.Text = "备用数值"
        '
        'lblBeiyong28
        '
        Me.lblBeiyong28.AutoSize = True
        Me.lblBeiyong28.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong28.Location = New System.Drawing.Point(329, 180)
        Me.lblBeiyong28.Name = "lblBeiyong28"
        Me.lblBeiyong28.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong28.TabIndex = 122
        Me.lblBeiyong28.Text = "备用数值"
        '
        'Beiyong19
        '
        Me.Beiyong19.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Beiyong19.Location = New System.Drawing.Point(518, 131)
        Me.Beiyong19.Name = "Beiyong19"
        Me.Beiyong19.Size = New System.Drawing.Size(38, 21)
        Me.Beiyong19.TabIndex = 130
        Me.Beiyong19.TabStop = False
        Me.Beiyong19.Text = "0"
        Me.Beiyong19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiyong23
        '
        Me.lblBeiyong23.AutoSize = True
        Me.lblBeiyong23.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong23.Location = New System.Drawing.Point(329, 157)
        Me.lblBeiyong23.Name = "lblBeiyong23"
        Me.lblBeiyong23.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong23.TabIndex = 121
        Me.lblBeiyong23.Text = "备用数值"
        '
        'Beiyong28
        '
        Me.Beiyong28.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Beiyong28.Location = New System.Drawing.Point(386, 177)
        Me.Beiyong28.Name = "Beiyong28"
        Me.Beiyong28.Size = New System.Drawing.Size(38, 21)
        Me.Beiyong28.TabIndex = 126
        Me.Beiyong28.TabStop = False
        Me.Beiyong28.Text = "0"
        Me.Beiyong28.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiyong18
        '
        Me.lblBeiyong18.AutoSize = True
        Me.lblBeiyong18.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong18.Location = New System.Drawing.Point(329, 134)
        Me.lblBeiyong18.Name = "lblBeiyong18"
        Me.lblBeiyong18.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong18.TabIndex = 123
        Me.lblBeiyong18.Text = "备用数值"
        '
        'Beiyong23
        '
        Me.Beiyong23.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Beiyong23.Location = New System.Drawing.Point(386, 154)
        Me.Beiyong23.Name = "Beiyong23"
        Me.Beiyong23.Size = New System.Drawing.Size(38, 21)
        Me.Beiyong23.TabIndex = 125
        Me.Beiyong23.TabStop = False
        Me.Beiyong23.Text = "0"
        Me.Beiyong23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiyong27
        '
        Me.lblBeiyong27.AutoSize = True
        Me.lblBeiyong27.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong27.Location = New System.Drawing.Point(182, 180)
        Me.lblBeiyong27.Name = "lblBeiyong27"
        Me.lblBeiyong27.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong27.TabIndex = 117
        Me.lblBeiyong27.Text = "备用数值"
        '
        'Beiyong18
        '
        Me.Beiyong18.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Beiyong18.Location = New System.Drawing.Point(386, 131)
        Me.Beiyong18.Name = "Beiyong18"
        Me.Beiyong18.Size = New System.Drawing.Size(38, 21)
        Me.Beiyong18.TabIndex = 124
        Me.Beiyong18.TabStop = False
        Me.Beiyong18.Text = "0"
        Me.Beiyong18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiyong22
        '
        Me.lblBeiyong22.AutoSize = True
        Me.lblBeiyong22.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong22.Location = New System.Drawing.Point(182, 157)
        Me.lblBeiyong22.Name = "lblBeiyong22"
        Me.lblBeiyong22.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong22.TabIndex = 116
        Me.lblBeiyong22.Text = "备用数值"
        '
        'Beiyong27
        '
        Me.Beiyong27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Beiyong27.Location = New System.Drawing.Point(239, 177)
        Me.Beiyong27.Name = "Beiyong27"
        Me.Beiyong27.Size = New System.Drawing.Size(38, 21)
        Me.Beiyong27.TabIndex = 118
        Me.Beiyong27.TabStop = False
        Me.Beiyong27.Text = "0"
        Me.Beiyong27.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiyong17
        '
        Me.lblBeiyong17.AutoSize = True
        Me.lblBeiyong17.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong17.Location = New System.Drawing.Point(182, 134)
        Me.lblBeiyong17.Name = "lblBeiyong17"
        Me.lblBeiyong17.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong17.TabIndex = 115
        Me.lblBeiyong17.Text = "备用数值"
        '
        'Beiyong22
        '
        Me.Beiyong22.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Beiyong22.Location = New System.Drawing.Point(239, 154)
        Me.Beiyong22.Name = "Beiyong22"
        Me.Beiyong22.Size = New System.Drawing.Size(38, 21)
        Me.Beiyong22.TabIndex = 120
        Me.Beiyong22.TabStop = False
        Me.Beiyong22.Text = "0"
        Me.Beiyong22.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiyong26
        '
        Me.lblBeiyong26.AutoSize = True
        Me.lblBeiyong26.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong26.Location = New System.Drawing.Point(36, 180)
        Me.lblBeiyong26.Name = "lblBeiyong26"
        Me.lblBeiyong26.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong26.TabIndex = 110
        Me.lblBeiyong26.Text = "备用数值"
        '
        'Beiyong17
        '
        Me.Beiyong17.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Beiyong17.Location = New System.Drawing.Point(239, 131)
        Me.Beiyong17.Name = "Beiyong17"
        Me.Beiyong17.Size = New System.Drawing.Size(38, 21)
        Me.Beiyong17.TabIndex = 119
        Me.Beiyong17.TabStop = False
        Me.Beiyong17.Text = "0"
        Me.Beiyong17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiyong21
        '
        Me.lblBeiyong21.AutoSize = True
        Me.lblBeiyong21.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong21.Location = New System.Drawing.Point(36, 157)
        Me.lblBeiyong21.Name = "lblBeiyong21"
        Me.lblBeiyong21.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong21.TabIndex = 111
        Me.lblBeiyong21.Text = "备用数值"
        '
        'Beiyong26
        '
        Me.Beiyong26.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Beiyong26.Location = New System.Drawing.Point(93, 177)
        Me.Beiyong26.Name = "Beiyong26"
        Me.Beiyong26.Size = New System.Drawing.Size(38, 21)
        Me.Beiyong26.TabIndex = 114
        Me.Beiyong26.TabStop = False
        Me.Beiyong26.Text = "0"
        Me.Beiyong26.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBeiyong16
        '
        Me.lblBeiyong16.AutoSize = True
        Me.lblBeiyong16.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.lblBeiyong16.Location = New System.Drawing.Point(36, 134)
        Me.lblBeiyong16.Name = "lblBeiyong16"
        Me.lblBeiyong16.Size = New System.Drawing.Size(53, 12)
        Me.lblBeiyong16.TabIndex = 109
        Me.lblBeiyong16.Text = "备用数值"
        '
        'Beiyong21
        '
        Me.Beiyong21.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Beiyong21.Location = New System.Drawing.Point(93, 154)
        Me.Beiyong21.Name = "Beiyong21"
        Me.Beiyong21.Size = New System.Drawing.Size(38, 21)
        Me.Beiyong21.TabIndex = 113
        Me.Beiyong21.TabStop = False
        Me.Beiyong21.Text = "0"
        Me.Beiyong21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Beiyong16
        '
        Me.Beiyong16.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Beiyong16.Location = New System.Drawing.Point(93, 131)
        Me.Beiyong16.Name = "Beiyong16"
        Me.Beiyong16.Size = New System.Drawing.Size(38, 21)
        Me.Beiyong16.TabIndex = 112
        Me.Beiyong16.TabStop = False
        Me.Beiyong16.Text = "0"
        Me.Beiyong16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LANNEREN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(921, 698)
        Me.Controls.Add(Me.tlpStatus)
        Me.Controls.Add(Me.tsc)
        Me.KeyPreview = True
        Me.Name = "LANNEREN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "机工工资专用"
        Me.gbSelect.ResumeLayout(False)
        Me.gbSelect.PerformLayout()
        CType(Me.pbDelete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GJ1.ResumeLayout(False)
        Me.GJ1.PerformLayout()
        Me.tsc.BottomToolStripPanel.ResumeLayout(False)
        Me.tsc.BottomToolStripPanel.PerformLayout()
        Me.tsc.ContentPanel.ResumeLayout(False)
        Me.tsc.RightToolStripPanel.ResumeLayout(False)
        Me.tsc.RightToolStripPanel.PerformLayout()
        Me.tsc.TopToolStripPanel.ResumeLayout(False)
        Me.tsc.TopToolStripPanel.PerformLayout()
        Me.tsc.ResumeLayout(False)
        Me.tsc.PerformLayout()
        Me.GJ3.ResumeLayout(False)
        Me.GJ3.PerformLayout()
        Me.GJ4.ResumeLayout(False)
        Me.GJ4.PerformLayout()
        Me.tlp.ResumeLayout(False)
        Me.tlp.PerformLayout()
        CType(Me.dgvPZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvGongZi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvKuCun, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GJ2.ResumeLayout(False)
        Me.GJ2.PerformLayout()
        Me.ssZhuangtai.ResumeLayout(False)
        Me.ssZhuangtai.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.cmsJFYE.ResumeLayout(False)
        Me.tlpStatus.ResumeLayout(False)
        Me.tlpStatus.PerformLayout()
        Me.StatusStrip2.ResumeLayout(False)
        Me.StatusStrip2.PerformLayout()
        Me.cmdDFYE.ResumeLayout(False)
        Me.StatusStrip3.ResumeLayout(False)
        Me.StatusStrip3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
