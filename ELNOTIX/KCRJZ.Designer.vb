<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class KCRJZ
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(KCRJZ))
        Me.dgMX = New System.Windows.Forms.DataGridView
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.导出 = New System.Windows.Forms.ToolStripButton
        Me.查看单证 = New System.Windows.Forms.ToolStripButton
        Me.明细账 = New System.Windows.Forms.ToolStripButton
        Me.预览 = New System.Windows.Forms.ToolStripButton
        Me.打印 = New System.Windows.Forms.ToolStripButton
        Me.列设置 = New System.Windows.Forms.ToolStripButton
        Me.关闭 = New System.Windows.Forms.ToolStripButton
        Me.tscKMDM = New System.Windows.Forms.ToolStripComboBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblKM = New System.Windows.Forms.Label
        Me.lblSLDW = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        CType(Me.dgMX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgMX
        '
        Me.dgMX.AllowUserToAddRows = False
        Me.dgMX.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.dgMX.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgMX.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgMX.ColumnHeadersHeight = 25
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.Format = "N2"
        DataGridViewCellStyle7.NullValue = Nothing
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgMX.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgMX.Location = New System.Drawing.Point(1, 112)
        Me.dgMX.Name = "dgMX"
        Me.dgMX.ReadOnly = True
        Me.dgMX.RowHeadersVisible = False
        Me.dgMX.RowHeadersWidth = 15
        Me.dgMX.RowTemplate.Height = 23
        Me.dgMX.Size = New System.Drawing.Size(705, 490)
        Me.dgMX.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.导出, Me.查看单证, Me.明细账, Me.预览, Me.打印, Me.列设置, Me.关闭, Me.tscKMDM})
        Me.ToolStrip1.Location = New System.Drawing.Point(1, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(3, 0, 1, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(705, 37)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        '导出
        '
        Me.导出.Image = CType(resources.GetObject("导出.Image"), System.Drawing.Image)
        Me.导出.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.导出.Margin = New System.Windows.Forms.Padding(5, 1, 0, 2)
        Me.导出.Name = "导出"
        Me.导出.Size = New System.Drawing.Size(49, 34)
        Me.导出.Text = "导出"
        '
        '查看单证
        '
        Me.查看单证.Image = My.Resources.Resources.image028
        Me.查看单证.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.查看单证.Margin = New System.Windows.Forms.Padding(5, 1, 0, 2)
        Me.查看单证.Name = "查看单证"
        Me.查看单证.Size = New System.Drawing.Size(73, 34)
        Me.查看单证.Text = "查看单证"
        '
        '明细账
        '
        Me.明细账.Image = My.Resources.Resources.image009
        Me.明细账.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.明细账.Margin = New System.Windows.Forms.Padding(12, 1, 0, 2)
        Me.明细账.Name = "明细账"
        Me.明细账.Size = New System.Drawing.Size(61, 34)
        Me.明细账.Text = "明细账"
        '
        '预览
        '
        Me.预览.Image = CType(resources.GetObject("预览.Image"), System.Drawing.Image)
        Me.预览.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.预览.Margin = New System.Windows.Forms.Padding(12, 1, 0, 2)
        Me.预览.Name = "预览"
        Me.预览.Size = New System.Drawing.Size(49, 34)
        Me.预览.Text = "预览"
        '
        '打印
        '
        Me.打印.Image = CType(resources.GetObject("打印.Image"), System.Drawing.Image)
        Me.打印.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.打印.Margin = New System.Windows.Forms.Padding(12, 1, 0, 2)
        Me.打印.Name = "打印"
        Me.打印.Size = New System.Drawing.Size(49, 34)
        Me.打印.Text = "打印"
        '
        '列设置
        '
        Me.列设置.Image = My.Resources.Resources.image172
        Me.列设置.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.列设置.Margin = New System.Windows.Forms.Padding(12, 1, 0, 2)
        Me.列设置.Name = "列设置"
        Me.列设置.Size = New System.Drawing.Size(61, 34)
        Me.列设置.Text = "列设置"
        '
        '关闭
        '
        Me.关闭.Image = My.Resources.Resources.image712
        Me.关闭.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.关闭.Margin = New System.Windows.Forms.Padding(12, 1, 0, 2)
        Me.关闭.Name = "关闭"
        Me.关闭.Size = New System.Drawing.Size(67, 34)
        Me.关闭.Text = "关闭(&X)"
        '
        'tscKMDM
        '
        Me.tscKMDM.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.tscKMDM.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.tscKMDM.DropDownWidth = 265
        Me.tscKMDM.MaxDropDownItems = 12
        Me.tscKMDM.Name = "tscKMDM"
        Me.tscKMDM.Size = New System.Drawing.Size(165, 37)
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 48.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 18.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblKM, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSLDW, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(1, 40)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(705, 66)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label1, 4)
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(203, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(298, 26)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "库　　存　　日　　记　　帐"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label7.Location = New System.Drawing.Point(446, 45)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(120, 14)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "仓库:"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label3.Location = New System.Drawing.Point(660, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 14)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "日期:"
        '
        'lblKM
        '
        Me.lblKM.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblKM.AutoSize = True
        Me.lblKM.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblKM.Location = New System.Drawing.Point(3, 45)
        Me.lblKM.Name = "lblKM"
        Me.lblKM.Size = New System.Drawing.Size(42, 14)
        Me.lblKM.TabIndex = 3
        Me.lblKM.Text = "科目:"
        '
        'lblSLDW
        '
        Me.lblSLDW.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblSLDW.AutoSize = True
        Me.lblSLDW.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblSLDW.Location = New System.Drawing.Point(341, 45)
        Me.lblSLDW.Name = "lblSLDW"
        Me.lblSLDW.Size = New System.Drawing.Size(42, 14)
        Me.lblSLDW.TabIndex = 3
        Me.lblSLDW.Text = "单位:"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 609)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 14)
        Me.Label2.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label5.Location = New System.Drawing.Point(511, 609)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 14)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "打印时间:"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("宋体", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label4.Location = New System.Drawing.Point(290, 609)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 14)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "打印:"
        '
        'KCRJZ
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(707, 632)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.dgMX)
        Me.Name = "KCRJZ"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "库存日记帐"
        CType(Me.dgMX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgMX As System.Windows.Forms.DataGridView
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents 导出 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 明细账 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 预览 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 打印 As System.Windows.Forms.ToolStripButton
    Friend WithEvents 关闭 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblKM As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents 查看单证 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents 列设置 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tscKMDM As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents lblSLDW As System.Windows.Forms.Label
End Class
