''' <summary>
''' A dialog for editing row heights and column widths in two grids, dgvRow and dgvCol. The
''' constructor stores the row and column counts and an encoded size string. Load fills the grids
''' either from that string or with an even default split. OK rebuilds sGaoKuan as space-separated
''' row values, a comma, then space-separated column values. The caller reads sGaoKuan after the
''' dialog returns OK.
''' </summary>
Public Class SetCellSize
    Public sGaoKuan As String = ""
    Dim iRow As Integer
    Dim iCol As Integer

    '确定
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        '确定高宽
        sGaoKuan = ""

        '行
        For i = 0 To dgvRow.RowCount - 1
            sGaoKuan = sGaoKuan & " " & dgvRow.Rows(i).Cells(1).Value
        Next
        ' This drops the leading space and adds the separator, so row values 30 and 70 become "30
        ' 70, ".
        sGaoKuan = sGaoKuan.TrimStart(" "c) & ", "

        '列
        For j = 0 To dgvCol.RowCount - 1
            sGaoKuan = sGaoKuan & " " & dgvCol.Rows(j).Cells(1).Value
        Next
        ' Each column value adds another space after ", ", leaving two spaces before the first
        ' column value. Removing double spaces turns "30 70,  40 60" into "30 70,40 60".
        sGaoKuan = sGaoKuan.Replace("  ", "")

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    '取消
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '装载事件
    Private Sub SetCellSize_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        For i = 0 To iRow - 1
            '添加行
            dgvRow.Rows.Add()
            '设置行号
            dgvRow.Rows(i).Cells(0).Value = i + 1
            ' With no saved string, the rows share 100 evenly: for three rows, CInt(100 / 3) gives
            ' 33 each.
            If IsNothing(sGaoKuan) OrElse sGaoKuan = "" Then
                '设置默认高度
                dgvRow.Rows(i).Cells(1).Value = CInt(100 / iRow)
            Else
                ' This takes the i-th space-separated value before the comma, so the string needs
                ' at least iRow values there.
                dgvRow.Rows(i).Cells(1).Value = Split(Split(sGaoKuan, ",").GetValue(0), " ").GetValue(i)
            End If
        Next

        For i = 0 To iCol - 1
            '添加列
            dgvCol.Rows.Add()
            '设置列号
            dgvCol.Rows(i).Cells(0).Value = i + 1
            If IsNothing(sGaoKuan) OrElse sGaoKuan = "" Then
                '设置默认宽度
                dgvCol.Rows(i).Cells(1).Value = CInt(100 / iCol)
            Else
                ' For "30 70,40 60" the part after the comma is "40 60", and column i takes the
                ' i-th value.
                dgvCol.Rows(i).Cells(1).Value = Split(Split(sGaoKuan, ",").GetValue(1), " ").GetValue(i)
            End If
        Next
    End Sub

    '构造
    Public Sub New(ByVal iRowCount As Integer, ByVal iColCount As Integer, ByVal sGK As String)
        '此为设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化。
        iRow = iRowCount
        iCol = iColCount
        ' Load reads these fields, so they must be set here before the form is shown.
        sGaoKuan = sGK
    End Sub

    ''' <summary>
    ''' Only the size column is checked. A non-numeric value, or one outside 1 to 99, is replaced
    ''' with 15.
    ''' </summary>
    Private Sub dgvRow_CellValidated(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvRow.CellValidated
        If e.ColumnIndex = 1 Then
            If Not IsNumeric(dgvRow.CurrentCell.Value) Then
                MsgBox("请输入1 - 99之间的数值！", vbInformation, "输入错误")
                dgvRow.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 15
                Exit Sub
            End If
            If dgvRow.CurrentCell.Value < 1 OrElse dgvRow.CurrentCell.Value > 99 Then
                MsgBox("请输入1 - 99之间的数值！", vbInformation, "输入错误")
                dgvRow.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 15
                Exit Sub
            End If
        End If
    End Sub

    Private Sub dgvCol_CellValidated(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvCol.CellValidated
        If e.ColumnIndex = 1 Then
            If Not IsNumeric(dgvCol.CurrentCell.Value) Then
                MsgBox("请输入1 - 99之间的数值！", vbInformation, "输入错误")
                dgvCol.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 15
                Exit Sub
            End If
            If dgvCol.CurrentCell.Value < 1 OrElse dgvCol.CurrentCell.Value > 99 Then
                MsgBox("请输入1 - 99之间的数值！", vbInformation, "输入错误")
                dgvCol.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 15
                Exit Sub
            End If
        End If
    End Sub
End Class
