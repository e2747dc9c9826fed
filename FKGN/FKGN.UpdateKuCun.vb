' Rewrites the KuCun rows that belong to one Jibencaozuo record, copying field values from that
' record according to a column map held in dsKuCun. UpdateKuCun reads the matching KuCun rows and
' the single Jibencaozuo row, then walks the map rows in order. Each map row names, per KuCun
' column, which Jibencaozuo column supplies the value, and it becomes one UPDATE statement. All
' queries share the mdbOpen command object, whose CommandText is overwritten before each fill and
' each execute. SqlText doubles single quotes so values can be placed inside quoted SQL literals.
Imports FKF.FKF
Imports WELVIREN.WELVIREN
Imports FKG.myselfG
Imports FKF.FKF.XML
Imports System.Web.Services
Imports System.Data.OleDb
Imports System.Management
Imports Freedom.SC


Partial Public Class FKGN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True once every map row has been processed. It returns False, the default return
    ''' value, as soon as one UPDATE throws, and updates already executed stay applied. The ID is
    ''' expected to match a Jibencaozuo row, because every non-empty map entry reads Rows(0) of that
    ''' result outside the Try block.
    ''' </summary>
    Private Function UpdateKuCun(ByVal iJiBenCaoZuoID As String) As Boolean
        '功能：用于更新会计分录
        '输入：字符串，记录号码
        Dim bNotUpdate As Boolean = False, dsJiBen As DataSet, dsKC As DataSet
        ' irs counts the UPDATEs actually executed and picks which KuCun row the next one targets.
        ' Despite its name, sWhereFilterString collects the SET list of the statement, not a WHERE
        ' clause.
        Dim irs As Short = 0, sWhereFilterString As String, sJBCaoZXZStr As String = ""
        Dim sUpdateSQL As String
        ' Doubling single quotes lets the ID sit inside the '...' literals of the queries below;
        ' for example, ab'c becomes ab''c.
        Dim sIDSql As String = Replace(iJiBenCaoZuoID, "'", "''")

        dsKC = New DataSet
        ' The KuCun rows are only counted here. Their count N drives the modulo filter that
        ' spreads the updates across them.
        mdbOpen.oleCommand.CommandText = "select * from kucun where A_JBID ='" & sIDSql & "'"
        mdbOpen.oleDataAdapter.Fill(dsKC)
        dsJiBen = New DataSet
        ' The same ID selects the source record whose columns supply the new values.
        mdbOpen.oleCommand.CommandText = "select * from Jibencaozuo where A_ID ='" & sIDSql & "'"
        mdbOpen.oleDataAdapter.Fill(dsJiBen)
        Dim irs1 As Integer
        ' Each row of the column map dsKuCun yields one UPDATE, so the number of map rows decides
        ' how many KuCun rows are touched.
        For irs1 = 0 To dsKuCun.Tables(0).Rows.Count - 1
            Dim dsrow As DataRow
            '日期
            dsrow = dsKuCun.Tables(0).Rows(irs1)
            ' A map cell holds the name of a Jibencaozuo column. An empty cell gives the KuCun
            ' column a fixed default instead, which here is the current time tNow.
            If dsrow.Item("日期") = "" Then
                sWhereFilterString = "日期= '" & tNow & "'"
            Else
                ' The map value is used as a column name to index the source record, so it must
                ' name an existing Jibencaozuo column.
                sWhereFilterString = "日期= '" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("日期"))) & "'"
            End If
            '摘要
            If dsrow.Item("摘要") = "" Then
                sWhereFilterString = sWhereFilterString & ",摘要=''"
            Else
                sWhereFilterString = sWhereFilterString & ",摘要='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("摘要"))) & "'"
            End If
            '科目
            If dsrow.Item("科目") = "" Then
                sWhereFilterString = sWhereFilterString & ",科目=''"
            Else
                ' getKMDMfromQM converts the stored account value before it is quoted, and a
                ' single space is passed as its second argument.
                sWhereFilterString = sWhereFilterString & ",科目='" & SqlText(getKMDMfromQM(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("科目")), " ")) & "'"
            End If
            '对应科目
            If dsrow.Item("对应科目") = "" Then
                sWhereFilterString = sWhereFilterString & ",对应科目=''"
            Else
                sWhereFilterString = sWhereFilterString & ",对应科目='" & SqlText(getKMDMfromQM(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("对应科目")), " ")) & "'"
            End If
            '借方数量
            If dsrow.Item("借方数量") = "" Then
                ' Unmapped numeric columns default to 0 and unmapped text columns to an empty
                ' string.
                sWhereFilterString = sWhereFilterString & ",借方数量=0"
            Else
                sWhereFilterString = sWhereFilterString & ",借方数量='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("借方数量"))) & "'"
            End If
            '借方单位
            If dsrow.Item("借方单位") = "" Then
                sWhereFilterString = sWhereFilterString & ",借方单位=''"
            Else
                sWhereFilterString = sWhereFilterString & ",借方单位='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("借方单位"))) & "'"
            End If
            '借方单价
            If dsrow.Item("借方单价") = "" Then
                sWhereFilterString = sWhereFilterString & ",借方单价=0"
            Else
                sWhereFilterString = sWhereFilterString & ",借方单价='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("借方单价"))) & "'"
            End If
            '借方金额
            If dsrow.Item("借方金额") = "" Then
                sWhereFilterString = sWhereFilterString & ",借方金额=0.00"
            Else
                ' Amounts are rounded to two decimals with Math.Round's default to-even rule, so
                ' 12.345 becomes 12.34. CDec raises on non-numeric text, and that happens outside
                ' the Try.
                sWhereFilterString = sWhereFilterString & ",借方金额='" & Math.Round(CDec(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("借方金额"))), 2) & "'"
            End If
            '贷方数量
            If dsrow.Item("贷方数量") = "" Then
                sWhereFilterString = sWhereFilterString & ",贷方数量=0"
            Else
                sWhereFilterString = sWhereFilterString & ",贷方数量='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("贷方数量"))) & "'"
            End If
            '贷方单位
            If dsrow.Item("贷方单位") = "" Then
                sWhereFilterString = sWhereFilterString & ",贷方单位=''"
            Else
                sWhereFilterString = sWhereFilterString & ",贷方单位='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("贷方单位"))) & "'"
            End If
            '贷方单价
            If dsrow.Item("贷方单价") = "" Then
                sWhereFilterString = sWhereFilterString & ",贷方单价=0"
            Else
                sWhereFilterString = sWhereFilterString & ",贷方单价='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("贷方单价"))) & "'"
            End If
            '贷方金额
            If dsrow.Item("贷方金额") = "" Then
                sWhereFilterString = sWhereFilterString & ",贷方金额=0"
            Else
                sWhereFilterString = sWhereFilterString & ",贷方金额='" & Math.Round(CDec(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("贷方金额"))), 2) & "'"
            End If
            '仓库
            bNotUpdate = False
            ' bNotUpdate was just reset, so only this map row's warehouse value decides whether
            ' its UPDATE runs.
            If dsrow.Item("仓库") = "" Then
                sWhereFilterString = sWhereFilterString & ",仓库=0"
            Else
                Dim sCangKu As String = SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("仓库")))
                Dim dCangKu As Decimal
                ' Values that parse as invariant-culture numbers are written unquoted; for
                ' example, "3" becomes 3 and "1,200.5" becomes 1200.5. Anything else is written as
                ' a quoted string.
                If Decimal.TryParse(sCangKu, System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture, dCangKu) Then
                    sWhereFilterString = sWhereFilterString & ",仓库=" & dCangKu.ToString(System.Globalization.CultureInfo.InvariantCulture)
                Else
                    sWhereFilterString = sWhereFilterString & ",仓库='" & sCangKu & "'"
                End If
                ' A source value of exactly "-1" marks this map row to be skipped. The SET list is
                ' still built, but the UPDATE is not executed and irs does not advance, so the
                ' next map row targets the same KuCun row.
                If dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("仓库")) = "-1" Then
                    bNotUpdate = True
                End If
            End If
            '经手人
            If dsrow.Item("经手人") = "" Then
                sWhereFilterString = sWhereFilterString & ",经手人=''"
            Else
                sWhereFilterString = sWhereFilterString & ",经手人='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("经手人"))) & "'"
            End If
            '备用1
            If dsrow.Item("备用1") = "" Then
                sWhereFilterString = sWhereFilterString & ",备用1=''"
            Else
                sWhereFilterString = sWhereFilterString & ",备用1='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("备用1"))) & "'"
            End If
            '备用2
            If dsrow.Item("备用2") = "" Then
                sWhereFilterString = sWhereFilterString & ",备用2=''"
            Else
                sWhereFilterString = sWhereFilterString & ",备用2='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("备用2"))) & "'"
            End If
            '备用3
            If dsrow.Item("备用3") = "" Then
                sWhereFilterString = sWhereFilterString & ",备用3=''"
            Else
                sWhereFilterString = sWhereFilterString & ",备用3='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("备用3"))) & "'"
            End If
            '备用4
            If dsrow.Item("备用4") = "" Then
                sWhereFilterString = sWhereFilterString & ",备用4=''"
            Else
                sWhereFilterString = sWhereFilterString & ",备用4='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("备用4"))) & "'"
            End If
            '备用5
            If dsrow.Item("备用5") = "" Then
                sWhereFilterString = sWhereFilterString & ",备用5=''"
            Else
                sWhereFilterString = sWhereFilterString & ",备用5='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("备用5"))) & "'"
            End If
            '备用6
            If dsrow.Item("备用6") = "" Then
                sWhereFilterString = sWhereFilterString & ",备用6=''"
            Else
                sWhereFilterString = sWhereFilterString & ",备用6='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("备用6"))) & "'"
            End If
            '备用7
            If dsrow.Item("备用7") = "" Then
                sWhereFilterString = sWhereFilterString & ",备用7=''"
            Else
                sWhereFilterString = sWhereFilterString & ",备用7='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("备用7"))) & "'"
            End If
            '备用8
            If dsrow.Item("备用8") = "" Then
                sWhereFilterString = sWhereFilterString & ",备用8=''"
            Else
                sWhereFilterString = sWhereFilterString & ",备用8='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("备用8"))) & "'"
            End If
            '备用9
            If dsrow.Item("备用9") = "" Then
                sWhereFilterString = sWhereFilterString & ",备用9=''"
            Else
                sWhereFilterString = sWhereFilterString & ",备用9='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("备用9"))) & "'"
            End If
            '备用10
            If dsrow.Item("备用10") = "" Then
                sWhereFilterString = sWhereFilterString & ",备用10=''"
            Else
                sWhereFilterString = sWhereFilterString & ",备用10='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("备用10"))) & "'"
            End If
            '备用11
            If dsrow.Item("备用11") = "" Then
                sWhereFilterString = sWhereFilterString & ",备用11=''"
            Else
                sWhereFilterString = sWhereFilterString & ",备用11='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("备用11"))) & "'"
            End If
            '备用12
            If dsrow.Item("备用12") = "" Then
                sWhereFilterString = sWhereFilterString & ",备用12=''"
            Else
                sWhereFilterString = sWhereFilterString & ",备用12='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("备用12"))) & "'"
            End If
            '备用13
            If dsrow.Item("备用13") = "" Then
                sWhereFilterString = sWhereFilterString & ",备用13=''"
            Else
                sWhereFilterString = sWhereFilterString & ",备用13='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("备用13"))) & "'"
            End If
            '备用14
            If dsrow.Item("备用14") = "" Then
                sWhereFilterString = sWhereFilterString & ",备用14=''"
            Else
                sWhereFilterString = sWhereFilterString & ",备用14='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("备用14"))) & "'"
            End If
            '备用15
            If dsrow.Item("备用15") = "" Then
                sWhereFilterString = sWhereFilterString & ",备用15=''"
            Else
                sWhereFilterString = sWhereFilterString & ",备用15='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("备用15"))) & "'"
            End If
            '备用16
            If dsrow.Item("备用16") = "" Then
                sWhereFilterString = sWhereFilterString & ",备用16=''"
            Else
                sWhereFilterString = sWhereFilterString & ",备用16='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("备用16"))) & "'"
            End If
            '备用17
            If dsrow.Item("备用17") = "" Then
                sWhereFilterString = sWhereFilterString & ",备用17=''"
            Else
                sWhereFilterString = sWhereFilterString & ",备用17='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("备用17"))) & "'"
            End If
            '备用18
            If dsrow.Item("备用18") = "" Then
                sWhereFilterString = sWhereFilterString & ",备用18=''"
            Else
                sWhereFilterString = sWhereFilterString & ",备用18='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("备用18"))) & "'"
            End If
            '备用19
            If dsrow.Item("备用19") = "" Then
                sWhereFilterString = sWhereFilterString & ",备用19=''"
            Else
                sWhereFilterString = sWhereFilterString & ",备用19='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("备用19"))) & "'"
            End If
            '备用20
            If dsrow.Item("备用20") = "" Then
                sWhereFilterString = sWhereFilterString & ",备用20=''"
            Else
                sWhereFilterString = sWhereFilterString & ",备用20='" & SqlText(dsJiBen.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(irs1).Item("备用20"))) & "'"
            End If
            '修改时间
            sWhereFilterString = sWhereFilterString & ",修改时间='" & tNow & "'"
            ' Every update stamps the current time and the user from FKG.myselfG.YongHu, whatever
            ' the map says.
            sWhereFilterString = sWhereFilterString & ",修改人='" & SqlText(FKG.myselfG.YongHu) & "'"
            '定义筛选器
            dsrow = Nothing
            ' A target row is selected by the record ID plus the remainder of 行数 divided by N, the
            ' KuCun row count read above.
            sJBCaoZXZStr = "A_JBID = '" & sIDSql & "'"
            ' The k-th executed update (irs = k-1) matches 行数 % N = k, and the last one matches 行数
            ' % N = 0. With N = 3 the three updates hit remainders 1, 2 and 0, which is 行数 1, 2
            ' and 3 when those are the stored values.
            Dim sTemp As String = " (行数 % " & CStr(dsKC.Tables(0).Rows.Count) & "= " & CStr(irs + 1) & ")"
            Dim sTemp2 As String = " (行数 % " & CStr(dsKC.Tables(0).Rows.Count) & "= 0)"
            ' With N = 1 the first update already takes this branch, and remainder 0 then matches
            ' every row of the record.
            If irs = dsKC.Tables(0).Rows.Count - 1 Then
                sUpdateSQL = "Update KuCun set " & sWhereFilterString & " where  " & sJBCaoZXZStr & " and " & sTemp2
            Else
                sUpdateSQL = "Update KuCun set " & sWhereFilterString & " where  " & sJBCaoZXZStr & " and " & sTemp
            End If
            ' The command text is set even for skipped rows; only the check inside the Try decides
            ' whether it runs.
            mdbOpen.oleCommand.CommandText = sUpdateSQL
            Try
                If bNotUpdate = False Then
                    ' irs advances before execution, so a statement that throws still counts, but
                    ' the function leaves immediately in that case.
                    irs = irs + 1
                    mdbOpen.oleCommand.ExecuteNonQuery()
                End If
            Catch ex As Exception
                ' Exit Function leaves the Boolean result at False and abandons the remaining map
                ' rows.
                Exit Function
            End Try
        Next
        ' This line is reached only when no UPDATE threw; skipped rows do not affect the result.
        Return True
    End Function

    ''' <summary>
    ''' Turns a cell value into text for a quoted SQL literal. Nothing and DBNull both give an empty
    ''' string, and anything else is converted with CStr and has its single quotes doubled.
    ''' </summary>
    Private Function SqlText(ByVal oValue As Object) As String
        If oValue Is Nothing OrElse IsDBNull(oValue) Then
            Return ""
        End If
        Return Replace(CStr(oValue), "'", "''")
    End Function
End Class
