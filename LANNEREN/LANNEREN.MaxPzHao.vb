' Sets IMaxPZHao, the highest existing voucher number for a voucher category, in one of two ways
' chosen by iPZSCFS. Mode 0 reads the top matching 凭证号 from table PZ for NianFen and YueFen, and
' mode 1 derives it from the trailing digits of sBianHao.
Imports FKG.myselfG

Partial Public Class LANNEREN
    Inherits Form

    Private Sub getMaxPzHao(ByVal sPzLeiBie As String)
        ' An empty category gives -2 and skips the lookup.
        If sPzLeiBie = "" Then
            IMaxPZHao = -2
            Exit Sub
        End If
        Dim aData As DataSet
        Dim mySql As New MDBReadWrite.MDBReadWrite(asasR)
        aData = New DataSet
        Dim sPingZhengHao As String
        Dim ibh As Integer
        Dim sRes As String
        Select Case iPZSCFS
            Case 0 '不连续生成
                ' Quotes are doubled, and numbers containing "-1" are excluded. A descending text
                ' sort puts the highest number first.
                aData = mySql.Reader("select top 1 凭证号 from PZ" &
                                                 " where 年份=" & NianFen & _
                                               " and 月份=" & YueFen & _
                                               " and 凭证号 like '" & sPzLeiBie.Replace("'", "''") & "%'" & _
                                               " and (not 凭证号 like '%-1%') order by 凭证号 DESC")
                If aData.Tables(0).Rows.Count = 0 Then
                    IMaxPZHao = 0
                Else
                    sPingZhengHao = aData.Tables(0).Rows(0)(0)
                    ' For example, category "A" and "A 12" give 12.
                    IMaxPZHao = CType(sPingZhengHao.Replace(sPzLeiBie, "").Replace(" ", ""), Integer)
                End If
            Case 1 '按单据生成
                Dim iYuShu As Integer
                sRes = BianHao.FKShuXing.Zhi
                ibh = CType(sBianHao.Substring(sBianHao.Length - iBianHaoWeiShu, iBianHaoWeiShu), Integer)
                iYuShu = iPZZhangShu
                ' Integer division, for example ibh 7 and iPZZhangShu 3 give (7-1)\3 = 2.
                ibh = (ibh - 1) \ iYuShu
                IMaxPZHao = ibh
        End Select
    End Sub

End Class
