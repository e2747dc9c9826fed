Imports FKF.FKF

Partial Public Class LANNEREN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one PZ row per GN_PZ mapping line of the current function, filling it from the
    ''' Jibencaozuo record whose A_ID is iJiBenCaoZuoID. A line whose rounded debit and credit
    ''' amounts add up to 0 is skipped. The function returns False at the first failed line-number
    ''' lookup or insert, and True otherwise, including when there are no mapping lines.
    ''' </summary>
    Private Function SavePZ(ByVal iJiBenCaoZuoID As String) As Boolean
        Dim PZDS As New DataSet
        Dim oleDSs As New DataSet
        Dim bolTemp As Boolean

        'oleDSs
        mdbOpen.oleCommand.CommandText = "select GN_PZ.* from GN_PZ,GongnengShu where GN_PZ.GNSID=GongNengShu.ID and GongNengShu.ID=" & iGongnengID
        ' The mapping lines are selected by iGongnengID, which goes into the SQL text directly.
        ' Each of their columns holds the name of a field in the operation record, or is empty.
        mdbOpen.oleDataAdapter.Fill(oleDSs)

        'PZDS
        mdbOpen.oleCommand.CommandText = "select * from Jibencaozuo where A_ID =?"
        mdbOpen.oleCommand.Parameters.Clear()
        ' The id is sent unchanged as the only parameter of the record query.
        mdbOpen.oleCommand.Parameters.AddWithValue("@A_ID", iJiBenCaoZuoID)
        mdbOpen.oleDataAdapter.Fill(PZDS)
        ' The command object is shared with the lookups and inserts below, so its parameters are
        ' cleared before it is reused.
        mdbOpen.oleCommand.Parameters.Clear()

        Dim i As Integer
        Dim strInsert As String
        Dim strValues As String

        ' The insert fills these 47 columns by position. Unlike the KuCun insert, this list has
        ' 凭证号 after 行数, and every value appended to strValues must keep this exact order.
        strInsert = "年份,月份,行数,凭证号,编号,日期,摘要,科目,对应科目,借方数量,借方单位,借方单价,借方金额,贷方数量,贷方单位,贷方单价,贷方金额,仓库,经手人,备用1,备用2,备用3,备用4,备用5,备用6,备用7,备用8,备用9,备用10,备用11,备用12,备用13,备用14,备用15,备用16,备用17,备用18,备用19,备用20,制单,审核,记帐,显示,建立时间,建立人,A_GNSID,A_JBID"
        For i = 0 To oleDSs.Tables(0).Rows.Count - 1
            ' dbJinE is reset for each line and collects the rounded debit and credit amounts that
            ' decide whether the line is written.
            Dim dbJinE As Double = 0
            strValues = FKG.myselfG.NianFen
            strValues = strValues & "," & FKG.myselfG.YueFen

            Dim strPingZhenghao As String
            ' The voucher number is the PingZhengZi text, three spaces, then the PingZhengHao text
            ' padded on the left to width 4. For example, "12" becomes "  12". A text of 4 or more
            ' characters is kept as it is. The same value is used for every line in this call.
            strPingZhenghao = PingZhengZi.Text & "   " & PingZhengHao.Text.PadLeft(4)
            '行数
            Dim rs As DataSet
            rs = New DataSet
            Dim RowPZ As Integer
            Try
                mdbOpen.oleCommand.CommandText = "select isNull(Max(行数),0) from PZ where 年份=" & FKG.myselfG.NianFen & " and " _
                  & "月份=" & FKG.myselfG.YueFen & " and " _
                  & "    凭证号=?"
                mdbOpen.oleCommand.Parameters.Clear()
                mdbOpen.oleCommand.Parameters.AddWithValue("@凭证号", strPingZhenghao)
                mdbOpen.oleDataAdapter.Fill(rs)
                If rs.Tables(0).Rows.Count = 0 Then
                    RowPZ = 1
                Else
                    RowPZ = rs.Tables(0).Rows(0).Item(0) + 1
                End If
            Catch eR2 As Exception
                ' A failed lookup stops the loop. Rows inserted in earlier passes stay in PZ.
                SavePZ = False
                Return SavePZ
            Finally
                ' Clearing here removes the lookup's parameter, so the voucher number added next
                ' becomes the insert's first positional parameter.
                mdbOpen.oleCommand.Parameters.Clear()
            End Try
            strValues = strValues & "," & RowPZ

            ' OleDb binds ? markers by position, not by name. Each ",?" appended must therefore be
            ' matched by an AddWithValue call in the same order, and the names only have to be
            ' unique.
            strValues = strValues & ",?"
            mdbOpen.oleCommand.Parameters.AddWithValue("@凭证号", strPingZhenghao)

            With oleDSs.Tables(0).Rows(i)
                If .Item("编号") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    ' Only the first row of the operation record is read. Unlike the lookup, this
                    ' code is outside any Try, so a missing record or field raises an exception to
                    ' the caller instead of returning False.
                    mdbOpen.oleCommand.Parameters.AddWithValue("@编号", "" & PZDS.Tables(0).Rows(0).Item(.Item("编号")))
                End If
                If .Item("日期") = "" Then
                    ' An empty date mapping writes tNow as a quoted literal in the SQL text, using
                    ' its default string form. A mapped date is sent as a string parameter.
                    strValues = strValues & ",'" & tNow & "'"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@日期", "" & PZDS.Tables(0).Rows(0).Item(.Item("日期")))
                End If
                If .Item("摘要") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@摘要", "" & PZDS.Tables(0).Rows(0).Item(.Item("摘要")))
                End If
                If .Item("科目") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    ' Account values are converted by getKMDMfromQM, imported from FKF.FKF, before
                    ' they are stored. The converted result is sent as a string.
                    mdbOpen.oleCommand.Parameters.AddWithValue("@科目", "" & getKMDMfromQM(PZDS.Tables(0).Rows(0).Item(.Item("科目")), " "))
                End If
                If .Item("对应科目") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@对应科目", "" & getKMDMfromQM(PZDS.Tables(0).Rows(0).Item(.Item("对应科目")), " "))
                End If
                If .Item("借方数量") = "" Then
                    strValues = strValues & ",0"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@借方数量", "" & PZDS.Tables(0).Rows(0).Item(.Item("借方数量")))
                End If
                If .Item("借方单位") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@借方单位", "" & PZDS.Tables(0).Rows(0).Item(.Item("借方单位")))
                End If
                If .Item("借方单价") = "" Then
                    strValues = strValues & ",0"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@借方单价", "" & PZDS.Tables(0).Rows(0).Item(.Item("借方单价")))
                End If
                If .Item("借方金额") = "" Then
                    strValues = strValues & ",0"
                Else
                    ' Amounts are converted with CDbl, rounded to 2 places and written as a quoted
                    ' literal rather than a parameter. For example, 12.3456 becomes '12.35'. A
                    ' value that is not numeric throws here.
                    strValues = strValues & ",'" & Math.Round(CDbl(PZDS.Tables(0).Rows(0).Item(.Item("借方金额"))), 2) & "'"
                    ' The debit amount is rounded again the same way, so the value that is tested
                    ' matches the value that is written.
                    dbJinE = Math.Round(CDbl(PZDS.Tables(0).Rows(0).Item(.Item("借方金额"))), 2)
                End If
                If .Item("贷方数量") = "" Then
                    strValues = strValues & ",0"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@贷方数量", "" & PZDS.Tables(0).Rows(0).Item(.Item("贷方数量")))
                End If
                If .Item("贷方单位") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@贷方单位", "" & PZDS.Tables(0).Rows(0).Item(.Item("贷方单位")))
                End If
                If .Item("贷方单价") = "" Then
                    strValues = strValues & ",0"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@贷方单价", "" & PZDS.Tables(0).Rows(0).Item(.Item("贷方单价")))
                End If
                If .Item("贷方金额") = "" Then
                    strValues = strValues & ",0"
                Else
                    strValues = strValues & ",'" & Math.Round(CDbl(PZDS.Tables(0).Rows(0).Item(.Item("贷方金额"))), 2) & "'"
                    ' The credit amount is added to the debit. For example, a debit of 0 and a
                    ' credit of 80 give 80, so the line is written.
                    dbJinE = dbJinE + Math.Round(CDbl(PZDS.Tables(0).Rows(0).Item(.Item("贷方金额"))), 2)
                End If
                ' A line with a total of 0 is not inserted. This covers both amounts being
                ' unmapped, amounts that round to 0 such as 0.004, and amounts that cancel out
                ' such as 5 and -5. The parameters already added stay on the command until the
                ' next pass clears them before its lookup.
                If dbJinE = 0 Then Continue For

                If .Item("仓库") = "" Then
                    strValues = strValues & ",0"
                Else
                    strValues = strValues & ",?"
                    ' The warehouse value is turned into a string before it is sent, and it
                    ' defaults to the literal 0 when unmapped.
                    mdbOpen.oleCommand.Parameters.AddWithValue("@仓库", "" & PZDS.Tables(0).Rows(0).Item(.Item("仓库")))
                End If
                If .Item("经手人") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@经手人", "" & PZDS.Tables(0).Rows(0).Item(.Item("经手人")))
                End If

                If .Item("备用1") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@备用1", "" & PZDS.Tables(0).Rows(0).Item(.Item("备用1")))
                End If
                If .Item("备用2") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@备用2", "" & PZDS.Tables(0).Rows(0).Item(.Item("备用2")))
                End If
                If .Item("备用3") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@备用3", "" & PZDS.Tables(0).Rows(0).Item(.Item("备用3")))
                End If
                If .Item("备用4") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@备用4", "" & PZDS.Tables(0).Rows(0).Item(.Item("备用4")))
                End If
                If .Item("备用5") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@备用5", "" & PZDS.Tables(0).Rows(0).Item(.Item("备用5")))
                End If
                If .Item("备用6") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@备用6", "" & PZDS.Tables(0).Rows(0).Item(.Item("备用6")))
                End If
                If .Item("备用7") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@备用7", "" & PZDS.Tables(0).Rows(0).Item(.Item("备用7")))
                End If
                If .Item("备用8") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@备用8", "" & PZDS.Tables(0).Rows(0).Item(.Item("备用8")))
                End If
                If .Item("备用9") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@备用9", "" & PZDS.Tables(0).Rows(0).Item(.Item("备用9")))
                End If
                If .Item("备用10") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@备用10", "" & PZDS.Tables(0).Rows(0).Item(.Item("备用10")))
                End If
                If .Item("备用11") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@备用11", "" & PZDS.Tables(0).Rows(0).Item(.Item("备用11")))
                End If
                If .Item("备用12") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@备用12", "" & PZDS.Tables(0).Rows(0).Item(.Item("备用12")))
                End If
                If .Item("备用13") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@备用13", "" & PZDS.Tables(0).Rows(0).Item(.Item("备用13")))
                End If
                If .Item("备用14") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@备用14", "" & PZDS.Tables(0).Rows(0).Item(.Item("备用14")))
                End If
                If .Item("备用15") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@备用15", "" & PZDS.Tables(0).Rows(0).Item(.Item("备用15")))
                End If
                If .Item("备用16") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@备用16", "" & PZDS.Tables(0).Rows(0).Item(.Item("备用16")))
                End If
                If .Item("备用17") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@备用17", "" & PZDS.Tables(0).Rows(0).Item(.Item("备用17")))
                End If
                If .Item("备用18") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@备用18", "" & PZDS.Tables(0).Rows(0).Item(.Item("备用18")))
                End If
                If .Item("备用19") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@备用19", "" & PZDS.Tables(0).Rows(0).Item(.Item("备用19")))
                End If
                If .Item("备用20") = "" Then
                    strValues = strValues & ",''"
                Else
                    strValues = strValues & ",?"
                    mdbOpen.oleCommand.Parameters.AddWithValue("@备用20", "" & PZDS.Tables(0).Rows(0).Item(.Item("备用20")))
                End If

                ' 制单 and 建立人 take the current user, 审核 and 记帐 start empty, 显示 comes from the
                ' mapping line, and 建立时间 is tNow. All of these are written as quoted literals in
                ' the SQL text, not as parameters.
                strValues = strValues & ",'" & FKG.myselfG.YongHu & "'"
                strValues = strValues & ",''"
                strValues = strValues & ",''"
                strValues = strValues & ",'" & .Item("显示") & "'"
                strValues = strValues & ",'" & tNow & "'"
                strValues = strValues & ",'" & FKG.myselfG.YongHu & "'"
                ' The function id goes into the text, while the operation id becomes the final ?
                ' marker.
                strValues = strValues & "," & iGongnengID
                strValues = strValues & ",?"
            End With
            mdbOpen.oleCommand.CommandText = "insert into PZ (" & strInsert & ") values (" & strValues & ")"
            ' This parameter is added after the command text is set, but binding happens only at
            ' execution, so it still fills the last ?, which is A_JBID.
            mdbOpen.oleCommand.Parameters.AddWithValue("@A_JBID", iJiBenCaoZuoID)
            Try
                ' Each insert runs on its own. A failure returns False and leaves the rows from
                ' earlier passes in place.
                mdbOpen.oleCommand.ExecuteNonQuery()
            Catch eR As Exception
                SavePZ = False
                Return SavePZ
            Finally
                ' Clearing here also runs after a failed insert, so the command is left with no
                ' parameters for the next call.
                mdbOpen.oleCommand.Parameters.Clear()
            End Try
        Next

        ' This point is reached only after every non-skipped mapping line has been inserted.
        Return True

    End Function

End Class
