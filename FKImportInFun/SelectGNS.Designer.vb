<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectGNS
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnImportin = New System.Windows.Forms.Button
        Me.Fkgns1 = New myGNS
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(261, 197)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(87, 32)
        Me.btnExit.TabIndex = 2
        Me.btnExit.Text = "完　　成"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'btnImportin
        '
        Me.btnImportin.Location = New System.Drawing.Point(261, 120)
        Me.btnImportin.Name = "btnImportin"
        Me.btnImportin.Size = New System.Drawing.Size(87, 38)
        Me.btnImportin.TabIndex = 4
        Me.btnImportin.Text = "导入该功能"
        Me.btnImportin.UseVisualStyleBackColor = True
        '
        'Fkgns1
        '
        Me.Fkgns1.Location = New System.Drawing.Point(12, 190)
        Me.Fkgns1.Name = "Fkgns1"
        Me.Fkgns1.Size = New System.Drawing.Size(229, 57)
        Me.Fkgns1.TabIndex = 6
        Me.Fkgns1.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(341, 12)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "你选择的文件中有如下功能，请单击导入该功能按钮进行下一步"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(14, 111)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(227, 136)
        Me.TextBox1.TabIndex = 8
        '
        'SelectGNS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(370, 280)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Fkgns1)
        Me.Controls.Add(Me.btnImportin)
        Me.Controls.Add(Me.btnExit)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SelectGNS"
        Me.Text = "导入功能"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents Fkgns1 As FKImportInFun.myGNS
    Friend WithEvents btnImportin As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
End Class
