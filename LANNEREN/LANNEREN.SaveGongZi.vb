' Builds rows for the GongZi table from one Jibencaozuo record. Template rows in GN_GongZi, chosen
' by the function ID iGongnengID, steer the build. Each template row names the Jibencaozuo column
' that supplies each target field, and an empty cell means a fixed default. The subject and debit
' figures come instead from the split entries of sSaveLie. One row is inserted for every pair of
' template row and sSaveLie index below iiii, and each row is numbered after the highest 行数
' already stored for its year, month and 编号. SqlText and SqlNumber turn source values into SQL
' literals, and a failed lookup, a non-numeric value or a failed insert ends the save with False.
Imports System.Data.OleDb
Imports System.Math
Imports FKG.SYSABOUTME
Imports FKF.FKF
Partial Public Class LANNEREN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 保存工资
    ''' </summary>
    Private Function SaveGongZi(ByVal iJiBenCaoZuoID As String) As Boolean


        '保存到工资单
        Dim dsGongZi As New DataSet
        ' Template rows: each GN_GongZi row attached to the function-tree node iGongnengID becomes
        ' one group of inserts.
        With mdbOpen
            .oleCommand.CommandText = "select GN_GongZi.* from GN_GongZi,GongnengShu " _
                                      & "where GN_GongZi.GNSID=GongNengShu.ID and GongNengShu.ID=" & iGongnengID
            .oleDataAdapter.Fill(dsGongZi)
        End With
        Dim dsjibencaozuo As New DataSet
        ' Only Rows(0) of this result is read below, and every non-empty template cell is used as
        ' a column name into that row.
        mdbOpen.oleCommand.CommandText = "select * from Jibencaozuo where A_ID ='" & SqlText(iJiBenCaoZuoID) & "'"
        mdbOpen.oleDataAdapter.Fill(dsjibencaozuo)
        Dim i, j As Integer
        Dim ok As Boolean
        Dim sZiDuan As String
        Dim sValues As String
        Dim sShuZhi As String

        ' Column order must match the order in which sValues is assembled below, 46 names against
        ' 46 values, so a new field has to be added at the same position in both.
        sZiDuan = "年份,月份,行数,编号,日期,摘要,科目,对应科目," _
                  & "借方数量,借方单位,借方单价,借方金额," _
                  & "贷方数量,贷方单位,贷方单价,贷方金额,仓库,经手人," _
                  & "备用1,备用2,备用3,备用4,备用5,备用6,备用7," _
                  & "备用8,备用9,备用10,备用11,备用12,备用13," _
                  & "备用14,备用15,备用16,备用17,备用18,备用19,备用20," _
                  & "制单,审核,记帐,显示,建立时间,建立人,A_GNSID,A_JBID"

        ' Outer loop over template rows, inner loop over sSaveLie entries, so the insert count is
        ' template rows times iiii; for example, 2 template rows and iiii = 3 give 6 inserted
        ' rows.
        For i = 0 To dsGongZi.Tables(0).Rows.Count - 1 '单据数据集行数

            For j = 0 To iiii - 1
                ' Year and month are appended unquoted, as numeric literals.
                sValues = FKG.myselfG.NianFen
                sValues += "," & FKG.myselfG.YueFen

                Dim dsHangshu As New DataSet
                Dim Hangshu As Integer
                ' If the lookup throws, the whole save stops with False, as the other failures do.
                Try
                    With mdbOpen
                        ' The next 行数 is counted per year, month and resolved 编号 value, and isNull
                        ' turns an empty group into 0 so the first row gets 1. Each insert runs
                        ' before the next lookup, so rows written in one save count upward: a
                        ' stored maximum of 5 gives 6, then 7.
                        .oleCommand.CommandText = "select isNull(Max(行数),0)  from GongZi where 年份=" _
                                                  & FKG.myselfG.NianFen & " and 月份=" & FKG.myselfG.YueFen & " and 编号='" & If(dsGongZi.Tables(0).Rows(i).Item("编号") = "", "", SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("编号")))) & "'"
                        .oleDataAdapter.Fill(dsHangshu)
                    End With
                    If dsHangshu.Tables(0).Rows.Count = 0 Then
                        Hangshu = 1
                    Else
                        Hangshu = dsHangshu.Tables(0).Rows(0).Item(0) + 1
                    End If
                Catch ex As Exception
                    Return False
                End Try
                sValues += "," & Hangshu
                ' Each field below follows one rule. An empty template cell writes a default, ''
                ' for text or 0 for numbers; otherwise the cell holds the name of the Jibencaozuo
                ' column whose value is written.
                With dsGongZi.Tables(0).Rows(i)
                    If .Item("编号") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("编号"))) & "'"
                    End If
                    If .Item("日期") = "" Then
                        ' An unmapped date falls back to tNow rather than to an empty string.
                        sValues += ",'" & tNow & "'"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("日期"))) & "'"

                    End If
                    If .Item("摘要") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("摘要"))) & "'"
                    End If
                    If .Item("科目") = "" Then
                        sValues += ",''"
                    Else
                        ' sSaveLie(j) holds fields separated by two spaces: part 0 is the subject,
                        ' and parts 1 to 3 are the debit quantity, unit price and amount. For
                        ' example, "1001  2  3.5  7" gives subject 1001, quantity 2, price 3.5 and
                        ' amount 7. For these four fields only the fact that the template cell is
                        ' non-empty matters; its content is not used as a column name.
                        sValues += ",'" & SqlText(Split(sSaveLie(j), "  ").GetValue(0)) & "'"
                    End If
                    If .Item("对应科目") = "" Then
                        sValues += ",''"
                    Else
                        ' The mapped value goes through getKMDMfromQM with a space separator, so
                        ' the stored text is that helper's result, not the raw column value.
                        sValues += "," & "'" & SqlText(getKMDMfromQM(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("对应科目")), " ")) & "'" '保存对应科目代码
                    End If
                    If .Item("借方数量") = "" Then
                        sValues += ",0"
                    Else
                        ' A part that does not parse as a number, such as "1,234", makes SqlNumber
                        ' return Nothing, and the method then returns False before this row is
                        ' inserted.
                        sShuZhi = SqlNumber(Split(sSaveLie(j), "  ").GetValue(1))
                        If sShuZhi Is Nothing Then Return False
                        sValues += "," & sShuZhi
                    End If
                    If .Item("借方单位") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("借方单位"))) & "'"
                    End If
                    If .Item("借方单价") = "" Then
                        sValues += ",0"
                    Else
                        sShuZhi = SqlNumber(Split(sSaveLie(j), "  ").GetValue(2))
                        If sShuZhi Is Nothing Then Return False
                        sValues += "," & sShuZhi
                    End If
                    If .Item("借方金额") = "" Then
                        sValues += ",0"
                    Else
                        sShuZhi = SqlNumber(Split(sSaveLie(j), "  ").GetValue(3))
                        If sShuZhi Is Nothing Then Return False
                        sValues += "," & sShuZhi
                    End If

                    If .Item("贷方数量") = "" Then
                        sValues += ",0"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("贷方数量"))) & "'"
                    End If
                    If .Item("贷方单位") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("贷方单位"))) & "'"
                    End If
                    If .Item("贷方单价") = "" Then
                        sValues += ",0"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("贷方单价"))) & "'"
                    End If
                    If .Item("贷方金额") = "" Then
                        sValues += ",0"
                    Else
                        ' The mapped credit amount is converted with CDec and rounded to two
                        ' decimals; Math.Round on a Decimal rounds halves to even, so 12.345
                        ' becomes 12.34.
                        sValues += ",'" & Math.Round(CDec(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("贷方金额"))), 2) & "'"
                    End If

                    If .Item("仓库") = "" Then
                        sValues += ",0"
                    Else
                        ' The warehouse value must be numeric; a non-numeric mapped value makes
                        ' the whole save return False.
                        sShuZhi = SqlNumber(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("仓库")))
                        If sShuZhi Is Nothing Then Return False
                        sValues += "," & sShuZhi
                    End If

                    If .Item("经手人") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("经手人"))) & "'"
                    End If
                    If .Item("备用1") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用1"))) & "'"
                    End If
                    If .Item("备用2") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用2"))) & "'"
                    End If
                    If .Item("备用3") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用3"))) & "'"

                    End If
                    If .Item("备用4") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用4"))) & "'"
                    End If
                    If .Item("备用5") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用5"))) & "'"
                    End If
                    If .Item("备用6") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用6"))) & "'"
                    End If
                    If .Item("备用7") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用7"))) & "'"
                    End If
                    If .Item("备用8") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用8"))) & "'"
                    End If
                    If .Item("备用9") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用9"))) & "'"
                    End If
                    If .Item("备用10") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用10"))) & "'"
                    End If
                    If .Item("备用11") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用11"))) & "'"
                    End If
                    If .Item("备用12") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用12"))) & "'"
                    End If
                    If .Item("备用13") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用13"))) & "'"
                    End If
                    If .Item("备用14") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用14"))) & "'"
                    End If
                    If .Item("备用15") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用15"))) & "'"
                    End If
                    If .Item("备用16") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用16"))) & "'"
                    End If
                    If .Item("备用17") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用17"))) & "'"
                    End If
                    If .Item("备用18") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用18"))) & "'"
                    End If
                    If .Item("备用19") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用19"))) & "'"
                    End If
                    If .Item("备用20") = "" Then
                        sValues += ",''"
                    Else
                        sValues += ",'" & SqlText(dsjibencaozuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用20"))) & "'"
                    End If

                End With

                ' The trailing fields are filled the same way for every row. The exception is 显示,
                ' which is copied literally from the template row instead of being looked up in
                ' Jibencaozuo.
                sValues += ",'" & SqlText(FKG.myselfG.YongHu) & "'" '制单
                sValues += ",''" '审核
                sValues += ",''" '记帐
                sValues += ",'" & SqlText(dsGongZi.Tables(0).Rows(i).Item("显示")) & "'" '显示
                ' Same tNow value that an unmapped 日期 receives above.
                sValues += ",'" & tNow & "'" '建立时间
                sValues += ",'" & SqlText(FKG.myselfG.YongHu) & "'" '建立人
                ' Links each inserted row back to its function node and source record, the same
                ' keys used by the two queries at the start.
                sValues += "," & iGongnengID '功能ID
                sValues += ",'" & SqlText(iJiBenCaoZuoID) & "'" '基本操作数据库ID
                '保存数据到单据数据库
                With mdbOpen
                    .oleCommand.CommandText = "insert into GongZi (" & sZiDuan & ") values (" _
                                               & sValues & ")"
                    Try
                        ' A failed insert returns False at once, and rows already written by this
                        ' save are not removed.
                        .oleCommand.ExecuteNonQuery()
                    Catch ex As Exception
                        ok = False
                        Return ok
                    End Try

                End With

            Next
        Next

        ' Reached only after every template row and sSaveLie index pair has been inserted.
        Return True

    End Function

    ''' <summary>
    ''' 转义SQL文本中的单引号
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        ' Nothing and DBNull both become an empty string, so a missing value is stored as '' once
        ' wrapped in quotes.
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        ' Doubling each single quote keeps the value inside its quoted SQL literal; for example,
        ' it's becomes it''s.
        Return CStr(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' 将数值转换为SQL数值文本，非数值时返回Nothing
    ''' </summary>
    Private Function SqlNumber(ByVal value As Object) As String
        ' Returns Nothing rather than "0" for missing input, so callers can tell a bad value from
        ' zero.
        If value Is Nothing OrElse IsDBNull(value) Then Return Nothing
        Dim d As Decimal
        ' Parsing uses the invariant culture and Float style, which accept surrounding spaces, a
        ' sign, a '.' decimal point and an exponent but not thousands separators. So "1,5" fails,
        ' while "1.5e2" parses as 150.
        If Decimal.TryParse(CStr(value).Trim(), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, d) Then
            ' Formatting back with the invariant culture keeps '.' as the decimal separator in the
            ' SQL text, whatever the machine's regional settings.
            Return d.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return Nothing
    End Function

End Class
