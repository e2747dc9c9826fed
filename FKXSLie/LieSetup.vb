''' <summary>
''' 列设置: which columns of a DataGridView show, their caption, width and format. The layout text
''' (sSave, stored by the callers in FKLIESET.XML or ZDYBB.LieSetup) holds four fields a column,
''' all separated by commas: "show,caption,width,format". show is 0 (hidden), 2 (shown only when
''' SetLie is asked for the optional columns, e.g. the quantity columns) or anything else (shown,
''' CInt(True) = -1 included); width is a percentage of the grid's width; an empty field leaves
''' the grid's own value.
''' </summary>
Public Class LieSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>The layout: the one given, and after OK the one chosen in the dialog.</summary>
    Public sSave As String

    Private ReadOnly dgv As DataGridView
    Private ReadOnly bBianJi As Boolean
    Private ReadOnly bKeXuan As Boolean

    Private WithEvents dgvLie As New DataGridView
    Private WithEvents btnOK As New Button
    Private WithEvents btnCancel As New Button

    ''' <summary>The dialog for a grid whose layout is not kept.</summary>
    Public Sub New(ByVal dgv As DataGridView)
        Me.New(dgv, True, False, "")
    End Sub

    ''' <param name="bEditText">captions and formats may be changed in the dialog (else only showing and widths)</param>
    ''' <param name="bOptional">the dialog offers the third state, "optional column" (2)</param>
    ''' <param name="sSaved">the stored layout, "" for none</param>
    Public Sub New(ByVal dgv As DataGridView, ByVal bEditText As Boolean, ByVal bOptional As Boolean, ByVal sSaved As String)
        Me.dgv = dgv
        bBianJi = bEditText
        bKeXuan = bOptional
        sSave = If(sSaved, "")
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Text = "列设置"
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(520, 400)
        MinimizeBox = False
        MaximizeBox = False
        ShowInTaskbar = False

        dgvLie.Name = "dgvLie"
        dgvLie.SetBounds(8, 8, 504, 346)
        dgvLie.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dgvLie.AllowUserToAddRows = False
        dgvLie.AllowUserToDeleteRows = False
        dgvLie.RowHeadersVisible = False
        dgvLie.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "Lie", .HeaderText = "列", .ReadOnly = True})
        dgvLie.Columns.Add(New DataGridViewCheckBoxColumn With {.Name = "XianShi", .HeaderText = "显示", .ThreeState = bKeXuan, .Width = 50})
        dgvLie.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "BiaoTi", .HeaderText = "列标题", .ReadOnly = Not bBianJi})
        dgvLie.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "KuanDu", .HeaderText = "宽度(%)", .Width = 70})
        dgvLie.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "GeShi", .HeaderText = "格式", .ReadOnly = Not bBianJi})

        btnOK.Name = "btnOK"
        btnOK.Text = "确定"
        btnOK.SetBounds(344, 364, 80, 26)
        btnOK.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnCancel.Name = "btnCancel"
        btnCancel.Text = "取消"
        btnCancel.SetBounds(432, 364, 80, 26)
        btnCancel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnCancel.DialogResult = DialogResult.Cancel
        AcceptButton = btnOK
        CancelButton = btnCancel

        Controls.Add(dgvLie)
        Controls.Add(btnOK)
        Controls.Add(btnCancel)
    End Sub

    ''' <summary>Applies the layout sSave to the grid without showing the dialog; bOptional shows the optional columns.</summary>
    Public Sub SetLie(ByVal bOptional As Boolean)
        Apply(sSave, bOptional)
    End Sub

    ''' <param name="bOptional">what an optional column (2) gets; Nothing leaves it as it is</param>
    Private Sub Apply(ByVal sLayout As String, ByVal bOptional As Boolean?)
        If sLayout = "" Then Return
        Dim s() As String = sLayout.Split(","c)
        For i As Integer = 0 To Math.Min(dgv.Columns.Count, (s.Length + 3) \ 4) - 1
            Dim col As DataGridViewColumn = dgv.Columns(i)
            Select Case s(4 * i)
                Case ""
                Case "0"
                    col.Visible = False
                Case "2"
                    If bOptional.HasValue Then col.Visible = bOptional.Value
                Case Else
                    col.Visible = True
            End Select
            If ZiDuan(s, 4 * i + 1) <> "" Then col.HeaderText = ZiDuan(s, 4 * i + 1)
            Dim dKuanDu As Double
            If Double.TryParse(ZiDuan(s, 4 * i + 2), dKuanDu) AndAlso dgv.Width > 0 Then
                col.Width = Math.Max(col.MinimumWidth, CInt(dKuanDu * dgv.Width / 100))
            End If
            If ZiDuan(s, 4 * i + 3) <> "" Then col.DefaultCellStyle.Format = ZiDuan(s, 4 * i + 3)
        Next
    End Sub

    Private Shared Function ZiDuan(ByVal s() As String, ByVal i As Integer) As String
        If i < s.Length Then Return s(i)
        Return ""
    End Function

    Private Sub LieSetup_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim s() As String = sSave.Split(","c)
        dgvLie.Rows.Clear()
        For i As Integer = 0 To dgv.Columns.Count - 1
            Dim col As DataGridViewColumn = dgv.Columns(i)
            Dim oXianShi As Object
            Select Case ZiDuan(s, 4 * i)
                Case ""
                    oXianShi = col.Visible
                Case "0"
                    oXianShi = False
                Case "2"
                    oXianShi = If(bKeXuan, CObj(CheckState.Indeterminate), col.Visible)
                Case Else
                    oXianShi = True
            End Select
            If bKeXuan AndAlso TypeOf oXianShi Is Boolean Then oXianShi = If(CBool(oXianShi), CheckState.Checked, CheckState.Unchecked)
            Dim sKuanDu As String = ZiDuan(s, 4 * i + 2)
            If sKuanDu = "" AndAlso dgv.Width > 0 Then sKuanDu = Int(col.Width * 100 / dgv.Width).ToString
            dgvLie.Rows.Add(col.Name, oXianShi, If(ZiDuan(s, 4 * i + 1) <> "", ZiDuan(s, 4 * i + 1), col.HeaderText),
                            sKuanDu, If(ZiDuan(s, 4 * i + 3) <> "", ZiDuan(s, 4 * i + 3), col.DefaultCellStyle.Format))
        Next
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        dgvLie.EndEdit()
        Dim sb As New System.Text.StringBuilder
        For Each r As DataGridViewRow In dgvLie.Rows
            Dim sXianShi As String
            Dim o As Object = r.Cells("XianShi").Value
            If TypeOf o Is CheckState Then
                sXianShi = CInt(CType(o, CheckState)).ToString
            Else
                sXianShi = If(o IsNot Nothing AndAlso CBool(o), "1", "0")
            End If
            If sb.Length > 0 Then sb.Append(","c)
            sb.Append(sXianShi).Append(","c).Append(r.Cells("BiaoTi").Value).Append(","c).Append(r.Cells("KuanDu").Value).Append(","c).Append(r.Cells("GeShi").Value)
        Next
        sSave = sb.ToString
        Apply(sSave, Nothing)
        DialogResult = DialogResult.OK
        Close()
    End Sub

End Class
