' Copies field values from a single basic-operation record into rows of the stock table, driven by
' a per-function mapping table whose cells name which source column feeds each stock column.
' UpdateKuCun first reads the mapping rows for the current function node, then the source record
' by its ID, then issues one UPDATE per mapping row. Every value goes into the shared OLE DB
' command as a positional parameter through AddKuCunParam, so the order of helper calls must match
' the order of placeholders in the SQL text, and the parameter list is cleared between statements.
Imports FKG
Imports FKF.FKF
Imports Freedom
Imports WELVIREN
Imports FKPrn.MethodClass

Partial Public Class LANNEREN
    Inherits System.Windows.Forms.Form

#Region "变量"
#End Region


#Region "管理"

    ''' <summary>
    ''' Adds the value, converted to a string, as the next positional parameter and returns the
    ''' placeholder so callers can splice it straight into the SQL text. OLE DB binds "?" by
    ''' position, not by name, so each call must happen in the same order its placeholder appears in
    ''' the final statement.
    ''' </summary>
    Private Function AddKuCunParam(ByVal iValue As Object) As String
        mdbOpen.oleCommand.Parameters.AddWithValue("?", "" & iValue)
        Return "?"
    End Function

    ''' <summary>
    ''' Returns False as soon as one UPDATE throws, and True once every mapping row has been
    ''' applied.
    ''' </summary>
    Private Function UpdateKuCun(ByVal iJiBenCaoZuoID As String) As Boolean
        Dim tDs As New System.Data.DataSet
        ' Each row returned here is one mapping: every column holds the name of a Jibencaozuo
        ' column, or an empty value to fall back to a literal default.
        mdbOpen.oleCommand.CommandText = "select GN_KuCun.* from GN_KuCun" & "," & "GongnengShu where GN_KuCun.GNSID=GongNengShu.ID and GongNengShu.ID=" & iGongnengID
        mdbOpen.oleDataAdapter.Fill(tDs)

        Dim tDs2 As New System.Data.DataSet
        mdbOpen.oleCommand.Parameters.Clear()
        ' Only the first returned row is read below, so the lookup is assumed to return at least
        ' one row.
        mdbOpen.oleCommand.CommandText = "select * from Jibencaozuo where A_ID =" & AddKuCunParam(iJiBenCaoZuoID)   '功能联动 凭证ID
        mdbOpen.oleDataAdapter.Fill(tDs2)
        ' Cleared so the SET-clause parameters of the first UPDATE start at position one.
        mdbOpen.oleCommand.Parameters.Clear()

        Dim iTiaoJinStr As String, iUpdateStr As String, iZhiXingTiaoJianStr As String
        Dim iTmp2 As String, iTmp3 As String
        Dim i As Integer
        For i = 0 To tDs.Tables(0).Rows.Count - 1
            Dim tmpRow As DataRow = tDs.Tables(0).Rows(i)
            ' Empty mapping cells write fixed literals such as 0 or '' directly into the SQL,
            ' which add no parameter and so keep the placeholder positions aligned.
            If tmpRow.Item("日期") = "" Then
                iTiaoJinStr = "日期= " & AddKuCunParam(tNow)
            Else
                ' Indirect lookup: the mapping cell supplies a column name, and that column of the
                ' source record supplies the value.
                iTiaoJinStr = "日期= " & AddKuCunParam(tDs2.Tables(0).Rows(0).Item(tDs.Tables(0).Rows(i).Item("日期")))
            End If

            If tmpRow.Item("摘要") = "" Then
                iTiaoJinStr = iTiaoJinStr & "," & "摘要=''"
            Else
                iTiaoJinStr = iTiaoJinStr & "," & "摘要=" & AddKuCunParam(tDs2.Tables(0).Rows(0).Item(tDs.Tables(0).Rows(i).Item("摘要")))
            End If

            If tmpRow.Item("科目") = "" Then
                iTiaoJinStr = iTiaoJinStr & "," & "科目=''"
            Else
                ' Account values are passed through getKMDMfromQM with a space argument before
                ' binding, unlike the other columns.
                iTiaoJinStr = iTiaoJinStr & "," & "科目=" & AddKuCunParam(getKMDMfromQM(tDs2.Tables(0).Rows(0).Item(tDs.Tables(0).Rows(i).Item("科目")), " "))
            End If

            If tmpRow.Item("对应科目") = "" Then
                iTiaoJinStr = iTiaoJinStr & "," & "对应科目=''"
            Else
                iTiaoJinStr = iTiaoJinStr & "," & "对应科目=" & AddKuCunParam(getKMDMfromQM(tDs2.Tables(0).Rows(0).Item(tDs.Tables(0).Rows(i).Item("对应科目")), " "))
            End If

            If tmpRow.Item("借方数量") = "" Then
                iTiaoJinStr = iTiaoJinStr & "," & "借方数量=0"
            Else
                iTiaoJinStr = iTiaoJinStr & "," & "借方数量=" & AddKuCunParam(tDs2.Tables(0).Rows(0).Item(tDs.Tables(0).Rows(i).Item("借方数量")))
            End If

            If tmpRow.Item("借方单位") = "" Then
                iTiaoJinStr = iTiaoJinStr & "," & "借方单位=''"
            Else
                iTiaoJinStr = iTiaoJinStr & "," & "借方单位=" & AddKuCunParam(tDs2.Tables(0).Rows(0).Item(tDs.Tables(0).Rows(i).Item("借方单位")))
            End If

            If tmpRow.Item("借方单价") = "" Then
                iTiaoJinStr = iTiaoJinStr & "," & "借方单价=0"
            Else
                iTiaoJinStr = iTiaoJinStr & "," & "借方单价=" & AddKuCunParam(tDs2.Tables(0).Rows(0).Item(tDs.Tables(0).Rows(i).Item("借方单价")))
            End If

            If tmpRow.Item("借方金额") = "" Then
                iTiaoJinStr = iTiaoJinStr & "," & "借方金额=0.00"
            Else
                ' Amounts are converted to Decimal and rounded to two places, which rounds halves
                ' to even, so 12.345 is bound as 12.34.
                iTiaoJinStr = iTiaoJinStr & "," & "借方金额=" & AddKuCunParam(Math.Round(CDec(tDs2.Tables(0).Rows(0).Item(tDs.Tables(0).Rows(i).Item("借方金额"))), 2))
            End If

            If tmpRow.Item("贷方数量") = "" Then
                iTiaoJinStr = iTiaoJinStr & "," & "贷方数量=0"
            Else
                iTiaoJinStr = iTiaoJinStr & "," & "贷方数量=" & AddKuCunParam(tDs2.Tables(0).Rows(0).Item(tDs.Tables(0).Rows(i).Item("贷方数量")))
            End If

            If tmpRow.Item("贷方单位") = "" Then
                iTiaoJinStr = iTiaoJinStr & "," & "贷方单位=''"
            Else
                iTiaoJinStr = iTiaoJinStr & "," & "贷方单位=" & AddKuCunParam(tDs2.Tables(0).Rows(0).Item(tDs.Tables(0).Rows(i).Item("贷方单位")))
            End If

            If tmpRow.Item("贷方单价") = "" Then
                iTiaoJinStr = iTiaoJinStr & "," & "贷方单价=0"
            Else
                iTiaoJinStr = iTiaoJinStr & "," & "贷方单价=" & AddKuCunParam(tDs2.Tables(0).Rows(0).Item(tDs.Tables(0).Rows(i).Item("贷方单价")))
            End If

            If tmpRow.Item("贷方金额") = "" Then
                iTiaoJinStr = iTiaoJinStr & "," & "贷方金额=0"
            Else
                iTiaoJinStr = iTiaoJinStr & "," & "贷方金额=" & AddKuCunParam(Math.Round(CDec(tDs2.Tables(0).Rows(0).Item(tDs.Tables(0).Rows(i).Item("贷方金额"))), 2))
            End If

            If tmpRow.Item("仓库") = "" Then
                iTiaoJinStr = iTiaoJinStr & "," & "仓库=0"
            Else
                iTiaoJinStr = iTiaoJinStr & "," & "仓库=" & AddKuCunParam(tDs2.Tables(0).Rows(0).Item(tDs.Tables(0).Rows(i).Item("仓库")))
            End If

            If tmpRow.Item("经手人") = "" Then
                iTiaoJinStr = iTiaoJinStr & "," & "经手人=''"
            Else
                iTiaoJinStr = iTiaoJinStr & "," & "经手人=" & AddKuCunParam(tDs2.Tables(0).Rows(0).Item(tDs.Tables(0).Rows(i).Item("经手人")))
            End If

            If tmpRow.Item("备用1") = "" Then
                iTiaoJinStr = iTiaoJinStr & "," & "备用1=''"
            Else
                iTiaoJinStr = iTiaoJinStr & "," & "备用1=" & AddKuCunParam(tDs2.Tables(0).Rows(0).Item(tDs.Tables(0).Rows(i).Item("备用1")))
            End If

            If tmpRow.Item("备用2") = "" Then
                iTiaoJinStr = iTiaoJinStr & "," & "备用2=''"
            Else
                iTiaoJinStr = iTiaoJinStr & "," & "备用2=" & AddKuCunParam(tDs2.Tables(0).Rows(0).Item(tDs.Tables(0).Rows(i).Item("备用2")))
            End If

            If tmpRow.Item("备用3") = "" Then
                iTiaoJinStr = iTiaoJinStr & "," & "备用3=''"
            Else
                iTiaoJinStr = iTiaoJinStr & "," & "备用3=" & AddKuCunParam(tDs2.Tables(0).Rows(0).Item(tDs.Tables(0).Rows(i).Item("备用3")))
            End If

            If tmpRow.Item("备用4") = "" Then
                iTiaoJinStr = iTiaoJinStr & "," & "备用4=''"
            Else
                iTiaoJinStr = iTiaoJinStr & "," & "备用4=" & AddKuCunParam(tDs2.Tables(0).Rows(0).Item(tDs.Tables(0).Rows(i).Item("备用4")))
            End If

            If tmpRow.Item("备用5") = "" Then
                iTiaoJinStr = iTiaoJinStr & "," & "备用5=''"
            Else
                iTiaoJinStr = iTiaoJinStr & "," & "备用5=" & AddKuCunParam(tDs2.Tables(0).Rows(0).Item(tDs.Tables(0).Rows(i).Item("备用5")))
            End If

            ' These two are always set, whatever the mapping says, and they come after the mapped
            ' columns in placeholder order.
            iTiaoJinStr = iTiaoJinStr & "," & "修改时间=" & AddKuCunParam(tNow)
            iTiaoJinStr = iTiaoJinStr & "," & "修改人=" & AddKuCunParam(myselfG.YongHu)
            tmpRow = Nothing

            ' This placeholder follows every SET placeholder, matching its position in the
            ' statement assembled below.
            iUpdateStr = "A_JBID = " & AddKuCunParam(iJiBenCaoZuoID)
            ' Target rows are chosen by 行数 modulo the mapping count. With three mappings, the
            ' first matches 行数 1, 4, 7, the second matches 2, 5, and the third's own condition of
            ' 3 never matches, because the remainder is at most 2.
            iTmp2 = " (行数 %" & tDs.Tables(0).Rows.Count & "= " & i + 1 & ")"
            ' Every iteration also matches rows whose remainder is 0, such as 3 and 6 when there
            ' are three mappings, so those rows end up holding the values from the last mapping
            ' processed.
            iTmp3 = " (行数 %" & tDs.Tables(0).Rows.Count & "= 0)"

            iZhiXingTiaoJianStr = "Update KuCun set " & iTiaoJinStr & " where " & " " & iUpdateStr & " and " & "(" & iTmp2 & " or " & iTmp3 & ")"
            mdbOpen.oleCommand.CommandText = iZhiXingTiaoJianStr
            Try
                mdbOpen.oleCommand.ExecuteNonQuery()
            Catch ex As Exception
                ' Leaving here skips all remaining mapping rows; the Finally block still clears
                ' the parameters.
                Return False
            Finally
                ' Clearing runs on both success and failure, so the next statement's placeholders
                ' start again at position one.
                mdbOpen.oleCommand.Parameters.Clear()
            End Try

        Next

        ' Also reached when no mapping rows exist, in which case no UPDATE is executed.
        Return True
    End Function
#End Region


End Class
