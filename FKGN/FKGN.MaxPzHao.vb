Partial Public Class FKGN
    Inherits System.Windows.Forms.Form

    Private Sub getMaxPzHao(ByVal sPzLeiBie As String)
        ' An empty category yields -2 rather than running a query.
        If sPzLeiBie = "" Then
            IMaxPZHao = -2
            Exit Sub
        End If
        Dim ds As New DataSet
        Select Case iPZSCFS
            Case 0
                ' Newest voucher of the current year and month for this category, with exactly
                ' seven characters after the prefix and no "-1"; descending text order puts the
                ' largest first.
                ds = mdb.ReaderOpen("select top 1 凭证号 from PZ where 年份=" & FKG.myselfG.NianFen & " and 月份=" & FKG.myselfG.YueFen & " and 凭证号 like '" & sPzLeiBie.Replace("'", "''") & "%' and (not 凭证号 like '%-1%') and len(凭证号)=" & sPzLeiBie.Length + 7 & " order by 凭证号 DESC")
                If ds.Tables(0).Rows.Count = 0 Then
                    IMaxPZHao = 0
                Else
                    Dim str2 As String
                    str2 = ds.Tables(0).Rows(0).Item(0)
                    ' The prefix and spaces are removed, and the remaining digits become the
                    ' maximum number.
                    IMaxPZHao = str2.Replace(sPzLeiBie, "").Replace(" ", "")
                End If
            Case 1
                Dim i As Integer
                Dim str3 As String
                str3 = BianHao.FKShuXing.Zhi
                i = sBianHao.Substring(sBianHao.Length - FKG.myselfG.iBianHaoWeiShu, FKG.myselfG.iBianHaoWeiShu)                              '当前编号
                ' Integer division counts completed groups, e.g. number 7 with 3 per group gives
                ' 6\3 = 2.
                i = ((i - 1) \ iPZZhangShu)
                IMaxPZHao = i
        End Select
    End Sub

End Class
