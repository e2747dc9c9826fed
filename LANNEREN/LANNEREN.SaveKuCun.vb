' Copies one operation record into the KuCun table as a set of rows, one per mapping line set up
' for the current function. SaveKuCun loads the mapping lines and the operation record, then for
' each line works out the next row number and builds an insert whose values come from the record
' columns that the line names. KuCunWert is how most values enter that insert: it adds a
' positional parameter to the shared mdbOpen.oleCommand and returns the matching placeholder. The
' row-number query and the insert both use that one command, so its parameter list is cleared
' between them.
Partial Public Class LANNEREN
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Writes one KuCun row per mapping line of the current function, taking values from the
    ''' operation record with A_ID = iJiBenCaoZuoID. Returns False at the first failed lookup or insert and
    ''' True otherwise, including when there are no mapping lines.
    ''' </summary>
    Private Function SaveKuCun(ByVal iJiBenCaoZuoID As String) As Boolean
        Dim ods As DataSet
        Dim iDR As DataSet
        Dim sTemp As String
        Dim i As Integer
        Dim dsj As DataSet
        Dim irow As Integer

        iDR = New DataSet
        ' Each returned row is a mapping line: its fields hold the names of Jibencaozuo columns to
        ' read, or an empty string where a fixed default is used instead.
        mdbOpen.oleCommand.CommandText = "select GN_KuCun.* from GN_KuCun,GongnengShu where GN_KuCun.GNSID=GongNengShu.ID and GongNengShu.ID=" & iGongnengID
        mdbOpen.oleDataAdapter.Fill(iDR)


        ods = New DataSet
        mdbOpen.oleCommand.CommandText = "select * from Jibencaozuo where A_ID =?"
        mdbOpen.oleCommand.Parameters.Clear()
        mdbOpen.oleCommand.Parameters.AddWithValue("@A_ID", If(iJiBenCaoZuoID, ""))
        mdbOpen.oleDataAdapter.Fill(ods)
        ' Cleared so that the A_ID value does not remain as the first positional parameter of the
        ' next command.
        mdbOpen.oleCommand.Parameters.Clear()

        ' The 46 target columns, in the exact order the values are appended to sTemp below; adding
        ' or moving a column means changing both places together.
        Dim ZiDuan As String = "年份,月份,行数,编号,日期,摘要,科目,对应科目,借方数量,借方单位,借方单价,借方金额,贷方数量,贷方单位,贷方单价,贷方金额,仓库,经手人,备用1,备用2,备用3,备用4,备用5,备用6,备用7,备用8,备用9,备用10,备用11,备用12,备用13,备用14,备用15,备用16,备用17,备用18,备用19,备用20,制单,审核,记帐,显示,建立时间,建立人,A_GNSID,A_JBID"

        For i = 0 To iDR.Tables(0).Rows.Count - 1
            ' Year and month are written straight into the SQL text rather than as parameters, so
            ' they use no placeholder.
            sTemp = FKG.myselfG.NianFen
            sTemp = sTemp & "," & FKG.myselfG.YueFen

            dsj = New DataSet
            Try
                ' Row numbers run per year, month and 编号. With existing rows numbered up to 3 the
                ' query gives 3 and the new row gets 4; with none, isNull turns the missing
                ' maximum into 0, so the row gets 1.
                mdbOpen.oleCommand.CommandText = "select isNull(max(行数),0) from KuCun where 年份=" & FKG.myselfG.NianFen & " and 月份=" & FKG.myselfG.YueFen & " and 编号=?"
                mdbOpen.oleCommand.Parameters.Clear()
                ' An empty 编号 mapping compares against the empty string, so such lines are
                ' numbered among the rows that have no 编号. Reading ods row 0 here also throws if
                ' the operation record was not found, which the Catch turns into False.
                mdbOpen.oleCommand.Parameters.AddWithValue("@编号", If(iDR.Tables(0).Rows(i).Item("编号") = "", "", "" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("编号"))))
                mdbOpen.oleDataAdapter.Fill(dsj)
                If dsj.Tables(0).Rows.Count = 0 Then
                    irow = 1
                    GoTo Label101
                End If
                irow = dsj.Tables(0).Rows(0).Item(0) + 1

            Catch EX As Exception
                mdbOpen.oleCommand.Parameters.Clear()
                Return False
            End Try
Label101:
            ' Clears the @编号 parameter before any KuCunWert call. Otherwise it would bind to the
            ' insert's first placeholder and shift every value by one column.
            mdbOpen.oleCommand.Parameters.Clear()
            sTemp = sTemp & "," & irow

            ' Each field follows one pattern: an empty mapping writes a literal default with no
            ' placeholder, and a column name sends that column's value from the operation record
            ' through KuCunWert. Only the placeholders have to line up with the parameters.
            With iDR.Tables(0).Rows(i)

                If .Item("编号") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("编号")))
                End If

                ' With no mapped date column, the date falls back to tNow, the same value used for
                ' 建立时间 below.
                If .Item("日期") = "" Then
                    sTemp = sTemp & KuCunWert("" & tNow)
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("日期")))
                End If

                If .Item("摘要") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("摘要")))
                End If

                If .Item("科目") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    ' The account column's value goes through FKF.FKF.getKMDMfromQM with a single
                    ' space as the second argument before it is stored. 对应科目 below is handled the
                    ' same way.
                    sTemp = sTemp & KuCunWert("" & FKF.FKF.getKMDMfromQM(ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("科目")), " "))
                End If

                If .Item("对应科目") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & FKF.FKF.getKMDMfromQM(ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("对应科目")), " "))
                End If

                If .Item("借方数量") = "" Then
                    sTemp = sTemp & ",0"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("借方数量")))
                End If

                If .Item("借方单位") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("借方单位")))
                End If

                If .Item("借方单价") = "" Then
                    sTemp = sTemp & ",0"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("借方单价")))
                End If

                If .Item("借方金额") = "" Then
                    sTemp = sTemp & ",0.00"
                Else
                    ' Amounts are converted to Decimal and rounded to 2 places. Math.Round on
                    ' Decimal rounds halves to even by default, so 12.345 becomes 12.34 and 12.355
                    ' becomes 12.36.
                    sTemp = sTemp & KuCunWert("" & Math.Round(CType(ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("借方金额")), Decimal), 2))
                End If

                If .Item("贷方数量") = "" Then
                    sTemp = sTemp & ",0"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("贷方数量")))
                End If

                If .Item("贷方单位") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("贷方单位")))
                End If

                If .Item("贷方单价") = "" Then
                    sTemp = sTemp & ",0"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("贷方单价")))
                End If

                If .Item("贷方金额") = "" Then
                    sTemp = sTemp & ",0"
                Else
                    sTemp = sTemp & KuCunWert("" & Math.Round(CType(ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("贷方金额")), Decimal), 2))
                End If

                If .Item("仓库") = "" Then
                    sTemp = sTemp & ",0"
                Else
                    ' Unlike the other fields, the record value is passed as the raw field object,
                    ' not first joined to an empty string, so it keeps its own type.
                    sTemp = sTemp & KuCunWert(ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("仓库")))
                End If

                If .Item("经手人") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("经手人")))
                End If

                ' 备用1 to 备用20 all map the same way: empty becomes '', otherwise the named record
                ' column is passed as text.
                If .Item("备用1") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("备用1")))
                End If

                If .Item("备用2") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("备用2")))
                End If

                If .Item("备用3") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("备用3")))
                End If

                If .Item("备用4") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("备用4")))
                End If

                If .Item("备用5") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("备用5")))
                End If

                If .Item("备用6") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("备用6")))
                End If

                If .Item("备用7") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("备用7")))
                End If

                If .Item("备用8") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("备用8")))
                End If

                If .Item("备用9") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("备用9")))
                End If

                If .Item("备用10") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("备用10")))
                End If

                If .Item("备用11") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("备用11")))
                End If

                If .Item("备用12") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("备用12")))
                End If

                If .Item("备用13") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("备用13")))
                End If

                If .Item("备用14") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("备用14")))
                End If

                If .Item("备用15") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("备用15")))
                End If

                If .Item("备用16") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("备用16")))
                End If

                If .Item("备用17") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("备用17")))
                End If

                If .Item("备用18") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("备用18")))
                End If

                If .Item("备用19") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("备用19")))
                End If

                If .Item("备用20") = "" Then
                    sTemp = sTemp & ",''"
                Else
                    sTemp = sTemp & KuCunWert("" & ods.Tables(0).Rows(0).Item(iDR.Tables(0).Rows(i).Item("备用20")))
                End If

                ' The fixed tail fills 制单, 审核, 记帐, 显示, 建立时间, 建立人, A_GNSID and A_JBID in that
                ' order. 制单 and 建立人 both take the current user, and 审核 and 记帐 start empty.
                sTemp = sTemp & KuCunWert("" & FKG.myselfG.YongHu)
                sTemp = sTemp & ",''"
                sTemp = sTemp & ",''"
                ' 显示 comes from the mapping line itself, not from the operation record.
                sTemp = sTemp & KuCunWert("" & iDR.Tables(0).Rows(i).Item("显示"))
                sTemp = sTemp & KuCunWert("" & tNow)
                sTemp = sTemp & KuCunWert("" & FKG.myselfG.YongHu)
                ' The function id is placed in the SQL text directly, while the operation id below
                ' becomes a parameter.
                sTemp = sTemp & "," & iGongnengID
                sTemp = sTemp & KuCunWert(If(iJiBenCaoZuoID, ""))

            End With


            ' The text now holds 46 values, placeholders and literals mixed, matching ZiDuan one
            ' to one. Each insert runs before the next line's row-number query, so two lines with
            ' the same 编号 get consecutive numbers.
            mdbOpen.oleCommand.CommandText = "insert into KuCun (" & ZiDuan & ") values (" & sTemp & ")"

            Try
                mdbOpen.oleCommand.ExecuteNonQuery()
            Catch ex As Exception
                ' Returning here stops the loop. Rows already inserted for earlier mapping lines
                ' are not removed by this method.
                Return False
            Finally
                ' Runs on success and failure alike, so the next line's row-number query starts
                ' with no leftover insert parameters.
                mdbOpen.oleCommand.Parameters.Clear()
            End Try

        Next i
        Return True
    End Function

    ''' <summary>
    ''' Adds value as the next parameter on the shared command and returns the ",?" that must sit at
    ''' the same position in the SQL text.
    ''' </summary>
    Private Function KuCunWert(ByVal value As Object) As String
        ' Parameter names are only made unique, as @p0, @p1 and so on; the provider binds ?
        ' placeholders by position, so the order of calls is what decides which column gets each
        ' value.
        mdbOpen.oleCommand.Parameters.AddWithValue("@p" & mdbOpen.oleCommand.Parameters.Count, value)
        Return ",?"
    End Function


End Class
