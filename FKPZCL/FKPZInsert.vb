''' <summary>
''' 插入凭证: puts a voucher of one prefix and month at another number. The vouchers between the two
''' numbers move up (or down) by one, so the numbers stay without gaps, as 凭证整理 (FKPZZL) leaves
''' them; like there, 凭证号 is the prefix and the number padded to seven, the document numbers
''' (JiBenCaoZuo.BianHao, PZ.编号) end in a serial that moves with the voucher number.
''' </summary>
Public Class FKPZInsert

    Private Sub FKPZInsert_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = FKG.myselfG.FKIcon()
        txtNian.Text = FKG.myselfG.NianFen
        nudYue.Value = FKG.myselfG.YueFen
        Dim mdbread As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Dim ds As DataSet = mdbread.Reader("select Distinct PingZhengZi from JiBenCaoZuo,GongNengShu where JiBenCaoZuo.A_GNSID=GongNengShu.ID and Gongnengshu.PZSCFS=0  and 删除='false' ")
        cbPZZ.Items.Clear()
        For Each r As DataRow In ds.Tables(0).Rows
            cbPZZ.Items.Add(r.Item("PingZhengZi"))
        Next
    End Sub

    Private Sub cbPZZ_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPZZ.SelectedIndexChanged, nudYue.ValueChanged
        FillPZH()
    End Sub

    ''' <summary>The voucher numbers of the prefix in the month; the last one is offered for insertion.</summary>
    Private Sub FillPZH()
        cbPZH.Items.Clear()
        If cbPZZ.Text = "" Then Exit Sub
        For Each r As DataRow In DuQu("select Distinct PingZhengHao from JiBenCaoZuo where Nian=? and Yue=? and 删除='false' and PingZhengZi=? and PingZhengHao>0 order by PingZhengHao", CInt(txtNian.Text), CInt(nudYue.Value), cbPZZ.Text).Rows
            cbPZH.Items.Add(r.Item(0))
        Next
        If cbPZH.Items.Count > 0 Then
            nudWeiZhi.Maximum = cbPZH.Items(cbPZH.Items.Count - 1)
            cbPZH.SelectedIndex = cbPZH.Items.Count - 1
        End If
    End Sub

    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        If cbPZH.SelectedIndex < 0 Then Exit Sub
        Dim iCong As Integer = CInt(cbPZH.SelectedItem)
        Dim iDao As Integer = CInt(nudWeiZhi.Value)
        If iCong = iDao Then Exit Sub
        Dim iNian As Integer = CInt(txtNian.Text)
        Dim iYue As Integer = CInt(nudYue.Value)
        ' The voucher to insert steps aside first: its documents are remembered, its lines get the
        ' 'temp' prefix that 手工编号 (ZPHXG) uses for the same purpose.
        Dim dtJB As DataTable = DuQu("select A_ID,BianHao from JiBenCaoZuo where Nian=? and Yue=? and 删除='false' and PingZhengZi=? and PingZhengHao=?", iNian, iYue, cbPZZ.Text, iCong)
        XieRu("update PZ set 凭证号=? where 年份=? and 月份=? and 凭证号=?", "temp" & PZH(iCong), iNian, iYue, PZH(iCong))
        ' The vouchers from the new place up to the old one move one number towards the old one,
        ' the one next to the old number first, so that no number is taken twice.
        Dim iBu As Integer = If(iDao < iCong, 1, -1)
        Dim k As Integer = iCong - iBu
        Do
            GaiHao(iNian, iYue, k, k + iBu)
            If k = iDao Then Exit Do
            k -= iBu
        Loop
        For Each r As DataRow In dtJB.Rows
            XieRu("update JiBenCaoZuo set PingZhengHao=?,BianHao=? where A_ID=?", iDao, XinBianHao(r.Item("BianHao"), iDao - iCong), r.Item("A_ID"))
        Next
        For Each r As DataRow In DuQu("select Distinct isnull(编号,'') from PZ where 年份=? and 月份=? and 凭证号=?", iNian, iYue, "temp" & PZH(iCong)).Rows
            XieRu("update PZ set 凭证号=?,编号=? where 年份=? and 月份=? and 凭证号=? and isnull(编号,'')=?", PZH(iDao), XinBianHao(r.Item(0), iDao - iCong), iNian, iYue, "temp" & PZH(iCong), r.Item(0))
        Next
        FillPZH()
    End Sub

    ''' <summary>Gives voucher iCong of the prefix the number iDao, in JiBenCaoZuo and in PZ.</summary>
    Private Sub GaiHao(ByVal iNian As Integer, ByVal iYue As Integer, ByVal iCong As Integer, ByVal iDao As Integer)
        For Each r As DataRow In DuQu("select A_ID,BianHao from JiBenCaoZuo where Nian=? and Yue=? and 删除='false' and PingZhengZi=? and PingZhengHao=?", iNian, iYue, cbPZZ.Text, iCong).Rows
            XieRu("update JiBenCaoZuo set PingZhengHao=?,BianHao=? where A_ID=?", iDao, XinBianHao(r.Item("BianHao"), iDao - iCong), r.Item("A_ID"))
        Next
        For Each r As DataRow In DuQu("select Distinct isnull(编号,'') from PZ where 年份=? and 月份=? and 凭证号=?", iNian, iYue, PZH(iCong)).Rows
            XieRu("update PZ set 凭证号=?,编号=? where 年份=? and 月份=? and 凭证号=? and isnull(编号,'')=?", PZH(iDao), XinBianHao(r.Item(0), iDao - iCong), iNian, iYue, PZH(iCong), r.Item(0))
        Next
    End Sub

    ''' <summary>The voucher number as PZ stores it: the prefix and the number padded to seven.</summary>
    Private Function PZH(ByVal iHao As Integer) As String
        Return cbPZZ.Text & iHao.ToString.PadLeft(7)
    End Function

    ''' <summary>A document number whose serial (the last iBianHaoWeiShu digits) moves by iCha.</summary>
    Private Function XinBianHao(ByVal oBianHao As Object, ByVal iCha As Integer) As String
        Dim s As String = If(IsDBNull(oBianHao), "", CStr(oBianHao))
        Dim w As Integer = FKG.myselfG.iBianHaoWeiShu
        Dim iXuHao As Integer
        If s.Length <= w OrElse Not Integer.TryParse(s.Substring(s.Length - w), iXuHao) Then Return s
        Return s.Substring(0, s.Length - w) & (iXuHao + iCha).ToString.PadLeft(w, "0"c)
    End Function

    Private Function DuQu(ByVal sSQL As String, ByVal ParamArray oZhi() As Object) As DataTable
        Return New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR).Reader(sSQL, oZhi).Tables(0)
    End Function

    Private Sub XieRu(ByVal sSQL As String, ByVal ParamArray oZhi() As Object)
        Call New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW).Write(sSQL, oZhi)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
