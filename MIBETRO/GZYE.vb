Imports FKG

''' <summary>
''' 工资余额表: for each account kept for wages (KMDM.HSLBGZ) in the range chosen in the stock balance
''' table's conditions (ELNOTIX.ZZTJ, without warehouses), the balance at the start of the month, the
''' month's debits and credits, those of the year so far and the balance at the month's end, as
''' quantity and amount on their side. The openings come from GZYE, the movements from 工资表; a
''' parent account adds up its sub-accounts, the totals row the leaf accounts. 明细账 and 日记帐 open
''' the ledgers of the selected account.
''' </summary>
Public Class GZYE
    Inherits Form

    ''' <summary>The balances and the accounts: the wage ones here, the outsourcing ones in FKWWYEB.WWYE.</summary>
    Protected Friend sYEB As String = "GZYE", sKMTJ As String = "HSLBGZ='true'"
    Friend WithEvents dgYE As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False}
    Friend WithEvents 导出 As New ToolStripButton("导出"), 明细账 As New ToolStripButton("明细账"), 日记帐 As New ToolStripButton("日记帐"), 关闭 As New ToolStripButton("关闭")
    Friend lblTou As New Label With {.Dock = DockStyle.Top, .Height = 24, .TextAlign = ContentAlignment.MiddleLeft}
    Dim iNian, iYue As Integer
    Dim th As Threading.Thread

    Private Shared ReadOnly sLie() As String = {"期初借方数量", "期初借方金额", "期初贷方数量", "期初贷方金额",
        "本期借方数量", "本期借方金额", "本期贷方数量", "本期贷方金额", "累计借方数量", "累计借方金额",
        "累计贷方数量", "累计贷方金额", "期末借方数量", "期末借方金额", "期末贷方数量", "期末贷方金额"}

    Public Sub New()
        Text = "工资余额表"
        Size = New Size(1000, 600)
        Controls.Add(dgYE)
        Controls.Add(lblTou)
        Controls.Add(New ToolStrip(New ToolStripItem() {导出, 明细账, 日记帐, 关闭}))
    End Sub

    Private Sub GZYE_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Icon = myselfG.FKIcon()
        Dim frm As New ELNOTIX.ZZTJ
        frm.sKMTJ = sKMTJ
        If frm.ShowDialog() <> DialogResult.OK Then
            Close()
            Return
        End If
        iNian = frm.myNian.Value
        iYue = frm.myYue.Value
        lblTou.Text = "公司: " & myselfG.QiYeMingCheng & "    日期: " & iNian & "年" & iYue & "月    操作员: " & myselfG.YongHu
        FillDG(frm.myMinKM.Text, frm.myMaxKM.Text, frm.myXJKM.Checked, frm.myFSKM.Checked)
    End Sub

    Private Shared Function DuQu(ByVal sSQL As String, ByVal ParamArray oZhi() As Object) As DataTable
        Return New MDBReadWrite.MDBReadWrite(myselfG.asasR).Reader(sSQL, oZhi).Tables(0)
    End Function

    Private Sub FillDG(ByVal sMinKM As String, ByVal sMaxKM As String, ByVal bXSXJ As Boolean, ByVal bFaSheng As Boolean)
        Dim dtKM As DataTable = DuQu("select KMDM, KMMC, SFMJ from KMDM where Nian=? and " & sKMTJ & " order by KMDM", iNian)
        Dim dtYE As DataTable = DuQu("select y.KMDM, y.NCJFSL-y.NCDFSL, y.NCJFYE-y.NCDFYE from " & sYEB & " y, KMDM where y.Nian=? and KMDM.Nian=y.Nian and KMDM.KMDM=y.KMDM and KMDM.SFMJ='true'", iNian)
        Dim dtMX As DataTable = DuQu("select 科目, 月份, sum(借方数量), sum(借方金额), sum(贷方数量), sum(贷方金额) from 工资表 where 年份=? and 月份<=? group by 科目, 月份", iNian, iYue)
        Dim dt As New DataTable
        dt.Columns.Add("科目代码", GetType(String))
        dt.Columns.Add("科目名称", GetType(String))
        For Each s As String In sLie
            dt.Columns.Add(s, GetType(Decimal))
        Next
        Dim dHJ(sLie.Length - 1) As Decimal
        For Each km As DataRow In dtKM.Rows
            Dim sKMDM As String = km(0).ToString
            If String.CompareOrdinal(sKMDM, sMinKM) < 0 OrElse (String.CompareOrdinal(sKMDM, sMaxKM) > 0 AndAlso Not sKMDM.StartsWith(sMaxKM)) Then Continue For
            ' Net, debit positive, quantity then amount: at the start, the month's and the year's debits and credits.
            Dim dQC(1), dBJ(1), dBD(1), dLJ(1), dLD(1) As Decimal
            For Each r As DataRow In dtYE.Rows
                If r(0).ToString.StartsWith(sKMDM) Then dQC(0) += CDec(r(1)) : dQC(1) += CDec(r(2))
            Next
            For Each r As DataRow In dtMX.Rows
                If Not r(0).ToString.StartsWith(sKMDM) Then Continue For
                For k As Integer = 0 To 1
                    If CInt(r(1)) = iYue Then dBJ(k) += CDec(r(2 + k)) : dBD(k) += CDec(r(4 + k)) Else dQC(k) += CDec(r(2 + k)) - CDec(r(4 + k))
                    dLJ(k) += CDec(r(2 + k)) : dLD(k) += CDec(r(4 + k))
                Next
            Next
            Dim o() As Decimal = {Math.Max(dQC(0), 0), Math.Max(dQC(1), 0), Math.Max(-dQC(0), 0), Math.Max(-dQC(1), 0), dBJ(0), dBJ(1), dBD(0), dBD(1), dLJ(0), dLJ(1), dLD(0), dLD(1),
                Math.Max(dQC(0) + dBJ(0) - dBD(0), 0), Math.Max(dQC(1) + dBJ(1) - dBD(1), 0), Math.Max(dBD(0) - dBJ(0) - dQC(0), 0), Math.Max(dBD(1) - dBJ(1) - dQC(1), 0)}
            If CBool(km(2)) Then
                For j As Integer = 0 To o.Length - 1
                    dHJ(j) += o(j)
                Next
            End If
            ' Without 显示下级科目 the accounts are shown down to the level of the range's codes.
            If Not bXSXJ AndAlso sKMDM.Length > Math.Max(sMinKM.Length, sMaxKM.Length) Then Continue For
            If bFaSheng AndAlso Array.TrueForAll(o, Function(d) d = 0) Then Continue For
            Dim row As DataRow = dt.Rows.Add(sKMDM, km(1))
            For j As Integer = 0 To o.Length - 1
                If o(j) <> 0 Then row(j + 2) = o(j)
            Next
        Next
        Dim hj As DataRow = dt.Rows.Add(Nothing, "合计")
        For j As Integer = 0 To dHJ.Length - 1
            If dHJ(j) <> 0 Then hj(j + 2) = dHJ(j)
        Next
        dgYE.DataSource = dt
        For Each c As DataGridViewColumn In dgYE.Columns
            c.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        dgYE.Rows(dgYE.Rows.Count - 1).DefaultCellStyle.BackColor = myselfG.HJColor(Color.AliceBlue, False)
    End Sub

    ''' <summary>明细账 (bRJ False) or 日记帐 of the selected account, from the first month of the year's books.</summary>
    Private Sub ZhangBu(ByVal bRJ As Boolean)
        If dgYE.CurrentRow Is Nothing OrElse dgYE.CurrentRow.Index = dgYE.Rows.Count - 1 Then Return
        Dim iBYue As Integer = If(iNian = myselfG.dQiYongRiQi.Year, myselfG.dQiYongRiQi.Month, 1)
        Dim f As Object
        If bRJ Then f = New GZRJZ(True, sYEB, sKMTJ) Else f = New GZMXZ(True, sYEB, sKMTJ)
        f.FillDG(dgYE.CurrentRow.Cells(0).Value.ToString, iNian, iBYue, iYue, True, True, False)
        f.ShowDialog()
    End Sub

    Private Sub 明细账_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 明细账.Click, dgYE.CellDoubleClick
        ZhangBu(False)
    End Sub

    Private Sub 日记帐_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 日记帐.Click
        ZhangBu(True)
    End Sub

    Private Sub 导出_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 导出.Click
        th = New Threading.Thread(Sub() Call New FKPrn.ImportOut().Importout(dgYE, "", True, 1, 1))
        th.Start()
    End Sub

    Private Sub GZYE_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If th IsNot Nothing AndAlso th.IsAlive Then
            MsgBox("正在向Excel导出数据，请稍候...", MsgBoxStyle.Information, My.Application.Info.Title)
            e.Cancel = True
        End If
    End Sub

    Private Sub 关闭_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 关闭.Click
        Close()
    End Sub

End Class
