Partial Public Class LANNEREN
    Inherits System.Windows.Forms.Form

#Region "更新"
    ''' <summary>
    ''' Writes one 基本操作 record's values into its GongZi lines. Each GN_GongZi row of the current
    ''' function maps GongZi columns to names of Jibencaozuo columns, and each mapping row becomes
    ''' one UPDATE. Returns False as soon as an amount fails to convert or an UPDATE throws, but the
    ''' statements from earlier mapping rows have already run by then.
    ''' </summary>
    Private Function UpdateGongZi(ByVal iJiBenCaoZuoID As String) As Boolean
        Dim dsGongNeng As New DataSet
        Dim tGongNengSQL As String
        ' The mapping rows come in whatever order this query returns them. That order decides,
        ' through the index i below, which GongZi lines each row updates.
        tGongNengSQL = "select GN_GongZi.* from GN_GongZi,GongnengShu where GN_GongZi.GNSID=GongNengShu.ID and GongNengShu.ID=" & iGongnengID
        mdbOpen.oleCommand.CommandText = tGongNengSQL
        mdbOpen.oleDataAdapter.Fill(dsGongNeng)

        Dim dsInput As New DataSet
        Dim tInputSQL As String
        Dim tWriteSQL As String
        ' Only Rows(0) of this result is read. If no record has this A_ID, the first mapped column
        ' other than an amount throws from Rows(0); a mapped amount returns False instead, through
        ' its Try.
        tInputSQL = "select * from Jibencaozuo where A_ID =" & "'" & iJiBenCaoZuoID & "'"
        mdbOpen.oleCommand.CommandText = tInputSQL
        mdbOpen.oleDataAdapter.Fill(dsInput)

        For i = 0 To dsGongNeng.Tables(0).Rows.Count - 1
            Dim dr As DataRow = dsGongNeng.Tables(0).Rows(i)
            ' Each cell of the mapping row names the input column to read. An empty cell writes a
            ' default instead: tNow for 日期, an empty string for text columns, and zero for
            ' quantities, prices, amounts and 仓库.
            If dr("日期") = "" Then
                tWriteSQL = "日期= " & "'" & tNow & "'"
            Else
                tWriteSQL = "日期= " & "'" & SqlText(dsInput.Tables(0).Rows(0).Item(dsGongNeng.Tables(0).Rows(i).Item("日期"))) & "'"
            End If
            If dr("摘要") = "" Then
                tWriteSQL = tWriteSQL & ",摘要=''"
            Else
                tWriteSQL = tWriteSQL & ",摘要=" & "'" & SqlText(dsInput.Tables(0).Rows(0).Item(dsGongNeng.Tables(0).Rows(i).Item("摘要"))) & "'"
            End If
            If dr("科目") = "" Then
                tWriteSQL = tWriteSQL & ",科目=''"
            Else
                ' 科目 and 对应科目 pass the input value through FKF.FKF.getKMDMfromQM before it is
                ' quoted, unlike the other columns.
                tWriteSQL = tWriteSQL & ",科目=" & "'" & SqlText(FKF.FKF.getKMDMfromQM(dsInput.Tables(0).Rows(0).Item(dsGongNeng.Tables(0).Rows(i).Item("科目")), " ")) & "'"
            End If
            If dr("对应科目") = "" Then
                tWriteSQL = tWriteSQL & ",对应科目=''"
            Else
                tWriteSQL = tWriteSQL & ",对应科目=" & "'" & SqlText(FKF.FKF.getKMDMfromQM(dsInput.Tables(0).Rows(0).Item(dsGongNeng.Tables(0).Rows(i).Item("对应科目")), " ")) & "'"
            End If
            If dr("借方数量") = "" Then
                tWriteSQL = tWriteSQL & ",借方数量=" & 0
            Else
                tWriteSQL = tWriteSQL & ",借方数量=" & "'" & SqlText(dsInput.Tables(0).Rows(0).Item(dsGongNeng.Tables(0).Rows(i).Item("借方数量"))) & "'"
            End If
            If dr("借方单位") = "" Then
                tWriteSQL = tWriteSQL & ",借方单位=''"
            Else
                tWriteSQL = tWriteSQL & ",借方单位=" & "'" & SqlText(dsInput.Tables(0).Rows(0).Item(dsGongNeng.Tables(0).Rows(i).Item("借方单位"))) & "'"
            End If
            If dr("借方单价") = "" Then
                tWriteSQL = tWriteSQL & ",借方单价=" & 0
            Else
                tWriteSQL = tWriteSQL & ",借方单价=" & "'" & SqlText(dsInput.Tables(0).Rows(0).Item(dsGongNeng.Tables(0).Rows(i).Item("借方单价"))) & "'"
            End If
            If dr("借方金额") = "" Then
                tWriteSQL = tWriteSQL & ",借方金额=" & "0.00"
            Else
                Try
                    ' CDec fails on text that is not a number, and that ends the whole update with
                    ' False. A good value is rounded to two places with banker's rounding, so
                    ' 12.345 is written as 12.34.
                    tWriteSQL = tWriteSQL & ",借方金额=" & "'" & Math.Round(CDec(dsInput.Tables(0).Rows(0).Item(dsGongNeng.Tables(0).Rows(i).Item("借方金额"))), 2) & "'"
                Catch ex As Exception
                    Return False
                End Try
            End If
            If dr("贷方数量") = "" Then
                tWriteSQL = tWriteSQL & ",贷方数量=" & 0
            Else
                tWriteSQL = tWriteSQL & ",贷方数量=" & "'" & SqlText(dsInput.Tables(0).Rows(0).Item(dsGongNeng.Tables(0).Rows(i).Item("贷方数量"))) & "'"
            End If
            If dr("贷方单位") = "" Then
                tWriteSQL = tWriteSQL & ",贷方单位=''"
            Else
                tWriteSQL = tWriteSQL & ",贷方单位=" & "'" & SqlText(dsInput.Tables(0).Rows(0).Item(dsGongNeng.Tables(0).Rows(i).Item("贷方单位"))) & "'"
            End If
            If dr("贷方单价") = "" Then
                tWriteSQL = tWriteSQL & ",贷方单价=" & 0
            Else
                tWriteSQL = tWriteSQL & ",贷方单价=" & "'" & SqlText(dsInput.Tables(0).Rows(0).Item(dsGongNeng.Tables(0).Rows(i).Item("贷方单价"))) & "'"
            End If
            If dr("贷方金额") = "" Then
                tWriteSQL = tWriteSQL & ",贷方金额=" & 0
            Else
                Try
                    tWriteSQL = tWriteSQL & ",贷方金额=" & "'" & Math.Round(CDec(dsInput.Tables(0).Rows(0).Item(dsGongNeng.Tables(0).Rows(i).Item("贷方金额"))), 2) & "'"
                Catch ex As Exception
                    Return False
                End Try
            End If
            If dr("仓库") = "" Then
                tWriteSQL = tWriteSQL & ",仓库=" & 0
            Else
                tWriteSQL = tWriteSQL & ",仓库=" & "'" & SqlText(dsInput.Tables(0).Rows(0).Item(dsGongNeng.Tables(0).Rows(i).Item("仓库"))) & "'"
            End If
            If dr("经手人") = "" Then
                tWriteSQL = tWriteSQL & ",经手人=''"
            Else
                tWriteSQL = tWriteSQL & ",经手人=" & "'" & SqlText(dsInput.Tables(0).Rows(0).Item(dsGongNeng.Tables(0).Rows(i).Item("经手人"))) & "'"
            End If
            If dr("备用1") = "" Then
                tWriteSQL = tWriteSQL & ",备用1=''"
            Else
                tWriteSQL = tWriteSQL & ",备用1=" & "'" & SqlText(dsInput.Tables(0).Rows(0).Item(dsGongNeng.Tables(0).Rows(i).Item("备用1"))) & "'"
            End If
            If dr("备用2") = "" Then
                tWriteSQL = tWriteSQL & ",备用2=''"
            Else
                tWriteSQL = tWriteSQL & ",备用2=" & "'" & SqlText(dsInput.Tables(0).Rows(0).Item(dsGongNeng.Tables(0).Rows(i).Item("备用2"))) & "'"
            End If
            If dr("备用3") = "" Then
                tWriteSQL = tWriteSQL & ",备用3=''"
            Else
                tWriteSQL = tWriteSQL & ",备用3=" & "'" & SqlText(dsInput.Tables(0).Rows(0).Item(dsGongNeng.Tables(0).Rows(i).Item("备用3"))) & "'"
            End If
            If dr("备用4") = "" Then
                tWriteSQL = tWriteSQL & ",备用4=''"
            Else
                tWriteSQL = tWriteSQL & ",备用4=" & "'" & SqlText(dsInput.Tables(0).Rows(0).Item(dsGongNeng.Tables(0).Rows(i).Item("备用4"))) & "'"
            End If
            If dr("备用5") = "" Then
                tWriteSQL = tWriteSQL & ",备用5=''"
            Else
                tWriteSQL = tWriteSQL & ",备用5=" & "'" & SqlText(dsInput.Tables(0).Rows(0).Item(dsGongNeng.Tables(0).Rows(i).Item("备用5"))) & "'"
            End If
            ' Every UPDATE stamps the modification time with tNow and the user with
            ' FKG.myselfG.YongHu, even when all mappings were empty.
            tWriteSQL = tWriteSQL & ",修改时间='" & tNow & "'"
            tWriteSQL = tWriteSQL & ",修改人='" & FKG.myselfG.YongHu & "'"

            Dim tWriteSearchSQL As String
            Dim tMod1Condition As String
            Dim tMod50Condition As String
            tWriteSearchSQL = "A_JBID = " & "'" & iJiBenCaoZuoID & "'"
            ' With n mapping rows, row i updates the lines whose 行数 leaves remainder i+1 mod n,
            ' plus every line whose remainder is 0. For n = 3, i=0 hits 1,4 and 3,6; i=1 hits 2,5
            ' and 3,6; i=2 hits only 3,6, since no remainder equals 3. So the multiples of 3 keep
            ' the last mapping row's values. With n = 1 only the remainder-0 condition can match,
            ' and it updates every line.
            tMod1Condition = " (行数 % " & dsGongNeng.Tables(0).Rows.Count & "= " & i + 1 & ")"
            tMod50Condition = " (行数% " & dsGongNeng.Tables(0).Rows.Count & "= 0)"
            Dim tupdateSQL As String
            tupdateSQL = "Update GongZi set " & tWriteSQL & " where  " & tWriteSearchSQL & " and (" & tMod1Condition & " or " & tMod50Condition & ")"

            mdbOpen.oleCommand.CommandText = tupdateSQL
            Try
                ' A failing statement returns False at once, so the later mapping rows are never
                ' applied.
                mdbOpen.oleCommand.ExecuteNonQuery()
            Catch ex As Exception
                Return False
            End Try
        Next
        ' Reached only after every mapping row's UPDATE ran without an exception. With zero
        ' mapping rows it also returns True, having written nothing.
        Return True
    End Function
#End Region

End Class
