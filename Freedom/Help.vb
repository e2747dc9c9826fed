''' <summary>
''' 设计帮助 → 基本规则 (FreedomCore 基本规则_Click): the basic rules of designing a function,
''' as FreedomCore applies them.
''' </summary>
Public Class Help
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtHelp As New TextBox
    Friend WithEvents btnClose As New Button

    ''' <summary>
    ''' Builds the whole dialog in code: a read-only, scrolling text box holding the rules, above a
    ''' close button.
    ''' </summary>
    Public Sub New()
        Me.Text = "功能设计基本规则"
        Me.ClientSize = New Size(520, 400)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Icon = FKG.myselfG.FKIcon()
        txtHelp.Multiline = True
        txtHelp.ReadOnly = True
        txtHelp.ScrollBars = ScrollBars.Vertical
        ' The box leaves an 8-pixel margin and a 44-pixel strip for the button (400 - 8 - 348).
        ' Anchoring all four sides makes it grow with the form.
        txtHelp.SetBounds(8, 8, 504, 348)
        txtHelp.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        ' The rules are joined with CR LF because a multiline TextBox starts a new line only on
        ' that pair.
        txtHelp.Text = String.Join(vbCrLf, New String() {
            "1. 功能名称不能为空，也不能与已有功能重名；名称中的空格保存时被去掉。",
            "2. 在设计区中单击一个项目即选中它，按住左键拖动可移动它；也可在「项目ID」中选择项目。",
            "3. 右边的属性栏设置选中项目的属性：启用、值、格式（数字、文本、公式）、位置X/Y、宽W/高H、只读、锁定、必填、Tab顺序、字体、颜色和绑定；离开输入框后生效。",
            "4. 格式为「公式」时，「值」填写公式，公式中的项目以其ID引用；「绑定」为项目提供可选值。",
            "5. 库存表、工资表、凭证表三张表格的每一行生成一条对应的帐目；每个单元格填写设计区中一个项目的ID，第一列选择该行是否显示。",
            "6. 凭证生成方式：逐条凭证每条记录一张凭证；逐单凭证按张数合并。",
            "7. 保存后才能设置显示列和打印格式；已经使用的功能建议用「另存为」生成新功能再修改。",
            "8. 功能导出把功能写成文件，在其他帐套中用「导入功能」读入。"})
        btnClose.Text = "关闭"
        ' The button sits 8 pixels from the right edge (437 + 75 = 512) and is anchored
        ' bottom-right so it follows the corner.
        btnClose.SetBounds(437, 366, 75, 25)
        btnClose.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        ' Under ShowDialog, this result closes the form. AcceptButton lets Enter do the same.
        btnClose.DialogResult = DialogResult.OK
        Me.AcceptButton = btnClose
        Me.Controls.Add(txtHelp)
        Me.Controls.Add(btnClose)
    End Sub

End Class
