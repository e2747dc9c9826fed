' Copies one Jibencaozuo record into the KuCun inventory table, writing one KuCun row for each row
' of dsKuCun. Each dsKuCun row acts as a mapping: each of its cells names the field of the loaded
' record that feeds the KuCun column of the same name, and an empty cell selects a fixed default.
' For each mapping row the code works out the next line number and builds an INSERT. Its values
' are either literals or OleDb "?" placeholders, and ChaRuCanShu collects the placeholder values
' in lZhi in the same order. Every query reuses the shared mdbOpen command, so its parameters are
' cleared around each use.
Imports FKF.FKF
Imports FKG.myselfG
Imports WELVIREN


Partial Public Class FKGN
    Inherits System.Windows.Forms.Form


#Region " 存储历史库存 "
    ''' <summary>
    ''' Returns True once every mapping row has been inserted or skipped, and False at the first
    ''' failing query. Rows(0) of the loaded record is read without a check, so the ID must match an
    ''' existing Jibencaozuo row.
    ''' </summary>
    Private Function SaveKuCun(ByVal iJiBenCaoZuoID As String) As Boolean
        Dim lCang As Boolean = False 'Boolean仓库标识
        Dim dsTemp As New DataSet
        Dim sOld As String
        Dim lZhi As New System.Collections.Generic.List(Of Object)
        mdbOpen.oleCommand.CommandText = "select * from Jibencaozuo where A_ID = ?"
        mdbOpen.oleCommand.Parameters.Clear()
        ' If(...) replaces Nothing with an empty string, so the bound parameter value is never
        ' Nothing.
        mdbOpen.oleCommand.Parameters.AddWithValue("?", If(iJiBenCaoZuoID, String.Empty))
        Try
            mdbOpen.oleDataAdapter.Fill(dsTemp)
        Finally
            ' The Finally block runs even when Fill throws, so this parameter is not carried into
            ' the next query on the shared command.
            mdbOpen.oleCommand.Parameters.Clear()
        End Try
        Dim i As Integer
        ' These 46 names must stay in exactly the order that values are appended to sOld below.
        ' Adding or moving a column means changing both places.
        Dim sZiDuan As String = "年份,月份,行数,编号,日期,摘要,科目,对应科目,借方数量,借方单位,借方单价,借方金额,贷方数量,贷方单位,贷方单价,贷方金额,仓库,经手人,备用1,备用2,备用3,备用4,备用5,备用6,备用7,备用8,备用9,备用10,备用11,备用12,备用13,备用14,备用15,备用16,备用17,备用18,备用19,备用20,制单,审核,记帐,显示,建立时间,建立人,A_GNSID,A_JBID"
        For i = 0 To dsKuCun.Tables(0).Rows.Count - 1
            ' lZhi holds the placeholder values for one INSERT only, so it is emptied at the start
            ' of each mapping row.
            lZhi.Clear()
            ' Year and month go into the SQL as plain text, not as parameters.
            sOld = NianFen
            sOld = sOld + "," + YueFen.ToString
            Dim dsMaxRecNo As New DataSet
            Dim iRecNO As Integer '当订单多时要循环行
            Try
                ' Gets the next line number within the same year, month and 编号. If existing rows
                ' go up to 3, the query returns 3 and iRecNO becomes 4. If there are none, isNull
                ' yields 0 and iRecNO becomes 1.
                mdbOpen.oleCommand.CommandText = "select isNull(max(行数),0) from KuCun where 年份=" + FKG.myselfG.NianFen.ToString + " and 月份=" + YueFen.ToString + " and 编号=?"
                mdbOpen.oleCommand.Parameters.Clear()
                ' This parameter is empty when 编号 has no source field, and otherwise is the
                ' record's 编号 value. It matches the 编号 written further down, so numbering counts
                ' within the same group.
                mdbOpen.oleCommand.Parameters.AddWithValue("?", If(dsKuCun.Tables(0).Rows(i).Item("编号") = "", "", dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("编号")) & ""))
                mdbOpen.oleDataAdapter.Fill(dsMaxRecNo)
                mdbOpen.oleCommand.Parameters.Clear()
                If dsMaxRecNo.Tables(0).Rows.Count = 0 Then
                    iRecNO = 1
                Else
                    iRecNO = dsMaxRecNo.Tables(0).Rows(0).Item(0) + 1
                End If
            Catch ex As Exception
                mdbOpen.oleCommand.Parameters.Clear()
                ' A failure while numbering is shown to the user and stops the whole save.
                MsgBox(ex.ToString)
                Return False
            End Try
            sOld = sOld + "," + iRecNO.ToString
            With dsKuCun.Tables(0).Rows(i)

                ' Every column below follows the same pattern. An empty mapping cell writes a
                ' literal default: '' for text, 0 or 0.00 for numbers. Otherwise the record field
                ' named in the cell is bound as a parameter.
                If .Item("编号") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("编号")) & "")
                End If
                If .Item("日期") = "" Then
                    ' When no date field is mapped, tNow is embedded as a quoted literal instead
                    ' of a parameter.
                    sOld = sOld + ",'" + tNow + "'"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("日期")) & "")
                End If
                If .Item("摘要") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("摘要")) & "")
                End If

                If .Item("科目") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    ' 科目 and 对应科目 pass the raw field through FKF.FKF.getKMDMfromQM, with a space
                    ' as second argument, before binding; the other columns do not.
                    sOld = sOld + "," + ChaRuCanShu(lZhi, FKF.FKF.getKMDMfromQM(dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("科目")), " "))
                End If
                If .Item("对应科目") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, FKF.FKF.getKMDMfromQM(dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("对应科目")), " "))
                End If
                If .Item("借方数量") = "" Then
                    sOld = sOld + "," + "0"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("借方数量")) & "")
                End If

                If .Item("借方单位") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("借方单位")) & "")
                End If
                If .Item("借方单价") = "" Then
                    sOld = sOld + "," + "0"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("借方单价")) & "")
                End If
                If .Item("借方金额") = "" Then
                    sOld = sOld + "," + "0.00"
                Else
                    ' Amounts are rounded to two decimals. Math.Round on a Decimal rounds
                    ' midpoints to even, so 12.345 becomes 12.34 and 12.355 becomes 12.36.
                    sOld = sOld + "," + ChaRuCanShu(lZhi, Math.Round(CDec(dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("借方金额"))), 2) & "")
                End If

                If .Item("贷方数量") = "" Then
                    sOld = sOld + "," + "0"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("贷方数量")) & "")
                End If

                If .Item("贷方单位") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("贷方单位")) & "")
                End If
                If .Item("贷方单价") = "" Then
                    sOld = sOld + "," + "0"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("贷方单价")) & "")
                End If
                If .Item("贷方金额") = "" Then
                    sOld = sOld + "," + "0"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, Math.Round(CDec(dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("贷方金额"))), 2) & "")
                End If

                ' The flag is reset for each row, so a skip set by an earlier row does not carry
                ' over.
                lCang = False
                If .Item("仓库") = "" Then
                    sOld = sOld + "," + "0"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("仓库")))
                    ' A warehouse value of "-1" marks this row to be skipped. Its values are still
                    ' gathered, but its INSERT is never executed.
                    If dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("仓库")) = "-1" Then lCang = True
                End If

                If .Item("经手人") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("经手人")) & "")
                End If

                If .Item("备用1") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("备用1")) & "")
                End If
                If .Item("备用2") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("备用2")) & "")
                End If
                If .Item("备用3") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("备用3")) & "")
                End If
                If .Item("备用4") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("备用4")) & "")
                End If

                If .Item("备用5") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("备用5")) & "")
                End If
                If .Item("备用6") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("备用6")) & "")
                End If
                If .Item("备用7") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("备用7")) & "")
                End If
                If .Item("备用8") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("备用8")) & "")
                End If
                If .Item("备用9") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("备用9")) & "")
                End If
                If .Item("备用10") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("备用10")) & "")
                End If
                If .Item("备用11") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("备用11")) & "")
                End If
                If .Item("备用12") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("备用12")) & "")
                End If
                If .Item("备用13") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("备用13")) & "")
                End If
                If .Item("备用14") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("备用14")) & "")
                End If
                If .Item("备用15") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("备用15")) & "")
                End If
                If .Item("备用16") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("备用16")) & "")
                End If
                If .Item("备用17") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("备用17")) & "")
                End If
                If .Item("备用18") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("备用18")) & "")
                End If
                If .Item("备用19") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("备用19")) & "")
                End If
                If .Item("备用20") = "" Then
                    sOld = sOld + "," + "''"
                Else
                    sOld = sOld + "," + ChaRuCanShu(lZhi, dsTemp.Tables(0).Rows(0).Item(dsKuCun.Tables(0).Rows(i).Item("备用20")) & "")
                End If
                ' 制单 is filled with the current user, and 审核 and 记帐 start empty.
                sOld = sOld + "," + ChaRuCanShu(lZhi, YongHu)
                sOld = sOld + "," + "''" '审核
                sOld = sOld + "," + "''" '记帐
                ' 显示 is taken from the mapping row itself through FKString, not from the record.
                ' It is appended directly as text, not as a placeholder.
                sOld = sOld + "," + FKString(dsKuCun.Tables(0).Rows(i).Item("显示").ToString, "")
                sOld = sOld + ",'" + tNow + "'" '建立时间
                sOld = sOld + "," + ChaRuCanShu(lZhi, YongHu) '建立人
                ' A_GNSID is written as the plain number iGongnengID.
                sOld = sOld + "," + iGongnengID.ToString
                ' The last placeholder stores the source record ID, linking the KuCun row back to
                ' its Jibencaozuo row.
                sOld = sOld + "," + ChaRuCanShu(lZhi, iJiBenCaoZuoID)

            End With
            mdbOpen.oleCommand.CommandText = "insert into KuCun (" + sZiDuan + ") values (" + sOld + ")"
            Try
                ' Jumping to nextCang skips binding and execution. The values gathered in lZhi are
                ' discarded by the Clear at the top of the next pass.
                If lCang Then
                    GoTo nextCang
                End If
                mdbOpen.oleCommand.Parameters.Clear()
                ' Values are bound in list order because OleDb matches "?" placeholders by
                ' position, not by name.
                For Each oZhi As Object In lZhi
                    mdbOpen.oleCommand.Parameters.AddWithValue("?", oZhi)
                Next
                mdbOpen.oleCommand.ExecuteNonQuery()
            Catch ex As Exception
                ' A failed insert returns False without a message. Inserts already run for earlier
                ' mapping rows are not undone by this method.
                Return False
            Finally
                mdbOpen.oleCommand.Parameters.Clear()
            End Try
nextCang:
        Next
        Return True
    End Function

    ''' <summary>
    ''' Appends the value to lZhi, with Nothing replaced by an empty string, and returns the "?"
    ''' placeholder. The order of calls must therefore match the order of placeholders in the SQL.
    ''' </summary>
    Private Shared Function ChaRuCanShu(ByVal lZhi As System.Collections.Generic.List(Of Object), ByVal oZhi As Object) As String
        lZhi.Add(If(oZhi, String.Empty))
        Return "?"
    End Function
#End Region

End Class
