''' <summary>
''' 期末审核: approves at once every document of a month that 凭证审核 (FKSHPZ) approves one voucher,
''' one function or one prefix at a time — the documents (JiBenCaoZuo), their vouchers (PZ), stock
''' lines (kucun) and wage lines (gongzi) — so that the month can be posted (期间记账 refuses a
''' month with unapproved vouchers). 全部销审 takes back the current user's approvals as 全销 does,
''' and like it refuses a posted month. The grid shows each function's documents and how many of
''' them are still unapproved.
''' </summary>
Public Class FKQMSH

    Private Sub FKQMSH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = FKG.myselfG.FKIcon()
        txtNian.Text = FKG.myselfG.NianFen
        nudYue.Value = FKG.myselfG.YueFen
        FillDG()
    End Sub

    Private Sub nudYue_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudYue.ValueChanged
        If txtNian.Text <> "" Then FillDG()
    End Sub

    Private Sub FillDG()
        Dim rw As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        dgvGN.DataSource = rw.Reader("select GongNengShu.ConText as 功能名称,count(*) as 单据数," &
            "sum(case when isnull(JiBenCaoZuo.审核,'')='' then 1 else 0 end) as 未审核 " &
            "from JiBenCaoZuo,GongNengShu where JiBenCaoZuo.A_GNSID=GongNengShu.ID and JiBenCaoZuo.Nian=? and JiBenCaoZuo.Yue=? " &
            "and JiBenCaoZuo.删除='false' group by GongNengShu.ConText order by GongNengShu.ConText", CInt(txtNian.Text), CInt(nudYue.Value)).Tables(0)
    End Sub

    Private Sub btnShenHe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShenHe.Click
        Dim sYongHu As String = If(FKG.myselfG.YongHu, "")
        Dim iNian As Integer = CInt(txtNian.Text)
        Dim iYue As Integer = CInt(nudYue.Value)
        XieRu("update JiBenCaoZuo set 审核=? where Nian=? and Yue=? and 删除='false' and (审核='' or 审核 is null)", sYongHu, iNian, iYue)
        For Each sBiao As String In {"PZ", "kucun", "gongzi"}
            XieRu("update " & sBiao & " set 审核=? where 年份=? and 月份=? and (审核='' or 审核 is null)", sYongHu, iNian, iYue)
        Next
        FillDG()
    End Sub

    Private Sub btnXiaoShen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXiaoShen.Click
        Dim sYongHu As String = If(FKG.myselfG.YongHu, "")
        Dim iNian As Integer = CInt(txtNian.Text)
        Dim iYue As Integer = CInt(nudYue.Value)
        If New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR).bExsit("select NY from FKZQ where NY=? and JiZhang='true'", iNian & iYue.ToString.PadLeft(2, "0"c)) Then
            MsgBox("当月已经记帐,请先反记帐,然后再反取消审核!", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        XieRu("update JiBenCaoZuo set 审核='' where Nian=? and Yue=? and 删除='false' and 审核<>'对账' and 审核=?", iNian, iYue, sYongHu)
        For Each sBiao As String In {"PZ", "kucun", "gongzi"}
            XieRu("update " & sBiao & " set 审核='' where 年份=? and 月份=? and 审核<>'对账' and 审核=?", iNian, iYue, sYongHu)
        Next
        FillDG()
    End Sub

    Private Sub XieRu(ByVal sSQL As String, ByVal ParamArray oZhi() As Object)
        Call New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW).Write(sSQL, oZhi)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
