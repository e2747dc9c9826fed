' Pushes the values of one basic-operation record from Jibencaozuo into its matching rows of the
' gongzi table. UpdateGongZi walks the form's dsGongZi mapping rows in order, builds one UPDATE
' SET clause per mapping row from the source record, and sends each one through the shared mdbOpen
' command. EscapeQuote doubles single quotes so that every copied value can sit inside a quoted
' SQL literal. The order of the mapping rows decides which gongzi row each update reaches, through
' the modulo test on 行数.
Imports System.Data.OleDb
Imports System.String
Imports FKSetting.CLS_FKSetting
Imports System.Data.SqlClient

Imports System.Management
Imports FKPrn.LabelDefine
Imports Freedom.GoodsSelector


Partial Public Class FKGN
    Inherits System.Windows.Forms.Form

#Region "更新中的函数"

    ''' <summary>
    ''' Each cell of a dsGongZi mapping row holds the name of a Jibencaozuo column, and an empty
    ''' cell means the target column gets a fixed default. Returns False as soon as one UPDATE
    ''' throws. Updates already sent stay in place because no transaction is used here. Errors
    ''' raised while building a clause are not caught here and reach the caller.
    ''' </summary>
    Private Function UpdateGongZi(ByVal iJiBenCaoZuoID As String) As Boolean

        Dim dsJBDetail As DataSet
        Dim dsJiBenCaoZuo As DataSet
        Dim i As Integer
        Dim iCount As Integer = 0

        ' dsJBDetail is read only for its row count N. N is the modulo base that spreads the
        ' mapping rows over the existing gongzi rows of this operation.
        dsJBDetail = New DataSet()
        mdbOpen.oleCommand.CommandText = "select * from gongzi where A_JBID ='" & Strings.Replace(iJiBenCaoZuoID, "'", "''") & "'"
        mdbOpen.oleDataAdapter.Fill(dsJBDetail)
        dsJiBenCaoZuo = New DataSet()
        ' The source record is always read as Rows(0). If no Jibencaozuo row has this A_ID, the
        ' first lookup throws outside the Try.
        mdbOpen.oleCommand.CommandText = "select * from Jibencaozuo where A_ID ='" & Strings.Replace(iJiBenCaoZuoID, "'", "''") & "'" '定位的依据
        mdbOpen.oleDataAdapter.Fill(dsJiBenCaoZuo)
        Dim s As String
        Dim sWhereString As String
        Dim sWhereString1 As String
        Dim sWhereString2 As String
        Dim sCommand As String
        Dim bBuYingYeBiao As Boolean = False

        ' s is rebuilt from scratch for every mapping row, so each UPDATE carries the full column
        ' list.
        For i = 0 To dsGongZi.Tables(0).Rows.Count - 1

            s = ""
            ' An empty mapping for 日期 stamps the current tNow value instead of copying a source
            ' column.
            If dsGongZi.Tables(0).Rows(i).Item("日期") = "" Then
                s = "日期= '" & tNow & "'"
            Else
                ' The mapping cell is used as a column name on the source row, so the value copied
                ' comes from whichever Jibencaozuo column it names.
                s = "日期= '" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("日期"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("摘要") = "" Then
                s = s & ",摘要=''"
            Else
                s = s & ",摘要='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("摘要"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("科目") = "" Then
                s = s & ",科目=''"
            Else
                ' Subject columns are not copied as is: the source value first passes through
                ' FKF.FKF.getKMDMfromQM with a space argument, and the result is quoted.
                s = s & ",科目='" & EscapeQuote(FKF.FKF.getKMDMfromQM(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("科目")), " ")) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("对应科目") = "" Then
                s = s & ",对应科目=''"
            Else
                s = s & ",对应科目='" & EscapeQuote(FKF.FKF.getKMDMfromQM(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("对应科目")), " ")) & "'"
            End If
            ' Numeric columns get an unquoted 0 when unmapped but a quoted string when mapped, so
            ' the database must convert the text.
            If dsGongZi.Tables(0).Rows(i).Item("借方数量") = "" Then
                s = s & ",借方数量=0"
            Else
                s = s & ",借方数量='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("借方数量"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("借方单位") = "" Then
                s = s & ",借方单位=''"
            Else
                s = s & ",借方单位='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("借方单位"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("借方单价") = "" Then
                s = s & ",借方单价=0"
            Else
                s = s & ",借方单价='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("借方单价"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("借方金额") = "" Then
                s = s & ",借方金额=0.00"
            Else
                ' Amounts go through CDec and Math.Round to 2 places, which rounds halves to even:
                ' 12.345 becomes 12.34 and 12.355 becomes 12.36. A non-numeric source value makes
                ' CDec throw outside the Try.
                s = s & ",借方金额='" & System.Math.Round(CDec(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("借方金额"))), 2) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("贷方数量") = "" Then
                s = s & ",贷方数量=0"
            Else
                s = s & ",贷方数量='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("贷方数量"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("贷方单位") = "" Then
                s = s & ",贷方单位=''"
            Else
                s = s & ",贷方单位='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("贷方单位"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("贷方单价") = "" Then
                s = s & ",贷方单价=0"
            Else
                s = s & ",贷方单价='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("贷方单价"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("贷方金额") = "" Then
                s = s & ",贷方金额=0"
            Else
                s = s & ",贷方金额='" & System.Math.Round(CDec(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("贷方金额"))), 2) & "'"
            End If

            ' Reset per mapping row so that one skipped row does not make later rows skip too.
            bBuYingYeBiao = False
            If dsGongZi.Tables(0).Rows(i).Item("仓库") = "" Then
                s = s & ",仓库=0"
            Else
                s = s & ",仓库='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("仓库"))) & "'"


                ' A mapped 仓库 whose source value equals "-1" marks this mapping row to be skipped.
                ' The clause is still built but never executed.
                If dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("仓库")) = "-1" Then
                    bBuYingYeBiao = True
                End If
            End If
            If dsGongZi.Tables(0).Rows(i).Item("经手人") = "" Then
                s = s & ",经手人=''"
            Else
                s = s & ",经手人='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("经手人"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("备用1") = "" Then
                s = s & ",备用1=''"
            Else
                s = s & ",备用1='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用1"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("备用2") = "" Then
                s = s & ",备用2=''"
            Else
                s = s & ",备用2='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用2"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("备用3") = "" Then
                s = s & ",备用3=''"
            Else
                s = s & ",备用3='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用3"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("备用4") = "" Then
                s = s & ",备用4=''"
            Else
                s = s & ",备用4='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用4"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("备用5") = "" Then
                s = s & ",备用5=''"
            Else
                s = s & ",备用5='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用5"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("备用6") = "" Then
                s = s & ",备用6=''"
            Else
                s = s & ",备用6='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用6"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("备用7") = "" Then
                s = s & ",备用7=''"
            Else
                s = s & ",备用7='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用7"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("备用8") = "" Then
                s = s & ",备用8=''"
            Else
                s = s & ",备用8='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用8"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("备用9") = "" Then
                s = s & ",备用9=''"
            Else
                s = s & ",备用9='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用9"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("备用10") = "" Then
                s = s & ",备用10=''"
            Else
                s = s & ",备用10='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用10"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("备用11") = "" Then
                s = s & ",备用11=''"
            Else
                s = s & ",备用11='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用11"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("备用12") = "" Then
                s = s & ",备用12=''"
            Else
                s = s & ",备用12='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用12"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("备用13") = "" Then
                s = s & ",备用13=''"
            Else
                s = s & ",备用13='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用13"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("备用14") = "" Then
                s = s & ",备用14=''"
            Else
                s = s & ",备用14='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用14"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("备用15") = "" Then
                s = s & ",备用15=''"
            Else
                s = s & ",备用15='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用15"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("备用16") = "" Then
                s = s & ",备用16=''"
            Else
                s = s & ",备用16='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用16"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("备用17") = "" Then
                s = s & ",备用17=''"
            Else
                s = s & ",备用17='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用17"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("备用18") = "" Then
                s = s & ",备用18=''"
            Else
                s = s & ",备用18='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用18"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("备用19") = "" Then
                s = s & ",备用19=''"
            Else
                s = s & ",备用19='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用19"))) & "'"
            End If
            If dsGongZi.Tables(0).Rows(i).Item("备用20") = "" Then
                s = s & ",备用20=''"
            Else
                s = s & ",备用20='" & EscapeQuote(dsJiBenCaoZuo.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(i).Item("备用20"))) & "'"
            End If

            ' Every executed update also records the modification time and the current user from
            ' FKG.myselfG.YongHu.
            s = s & ",修改时间='" & tNow & "'"
            s = s & ",修改人='" & EscapeQuote(FKG.myselfG.YongHu) & "'"

            sWhereString = "A_JBID = '" & Strings.Replace(iJiBenCaoZuoID, "'", "''") & "'"
            ' Selects the gongzi row whose 行数 leaves remainder iCount+1 modulo N. With N = 3, the
            ' first executed mapping row matches 行数 1, 4, 7, and the second matches 2, 5, 8.
            sWhereString1 = " (行数 % " & dsJBDetail.Tables(0).Rows.Count & "= " & iCount + 1 & ")"
            sWhereString2 = " (行数 % " & dsJBDetail.Tables(0).Rows.Count & "= 0)"

            ' The last slot needs remainder 0 rather than N. With N = 3 and iCount = 2, the test
            ' becomes 行数 % 3 = 0, matching rows 3, 6, 9.
            If iCount = dsJBDetail.Tables(0).Rows.Count - 1 Then
                sCommand = "Update gongzi set " & s & " where  " & _
                    sWhereString & " and " & sWhereString2
            Else
                sCommand = "Update gongzi set " & s & " where  " & _
                    sWhereString & " and " & sWhereString1
            End If

            mdbOpen.oleCommand.CommandText = sCommand
            Try
                ' Continue For runs before iCount is increased. The next mapping row therefore
                ' reuses the same 行数 slot, so the slot is taken by the next row that is not
                ' skipped.
                If bBuYingYeBiao = True Then
                    Continue For
                End If
                ' iCount advances only for updates that are actually sent, keeping the slot
                ' numbering tied to executed statements.
                iCount = iCount + 1
                mdbOpen.oleCommand.ExecuteNonQuery()
            Catch ex As Exception
                ' A failed ExecuteNonQuery ends the whole loop. Later mapping rows are not
                ' attempted.
                Return False
            End Try
        Next

        ' Reached when every mapping row was either executed or skipped.
        Return True

    End Function

    ''' <summary>
    ''' Concatenating with "" turns the value into a String before each single quote is doubled. For
    ''' example, O'Neil becomes O''Neil, which stays a single value inside the surrounding quotes.
    ''' </summary>
    Private Function EscapeQuote(ByVal oValue As Object) As String
        Return Strings.Replace(oValue & "", "'", "''")
    End Function

#End Region

End Class
