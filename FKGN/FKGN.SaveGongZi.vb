' Copies one Jibencaozuo record into the GongZi table, producing one inserted row for each row of
' the mapping table dsGongZi. SaveGongZi loads the record by its A_ID. Each mapping row names, per
' GongZi column, the record column whose value to copy; a blank cell falls back to a fixed
' default. Every value goes through GongZiParam, which adds a positional OleDb parameter to the
' shared mdbOpen.oleCommand and returns a "?" placeholder. So the order of GongZiParam calls must
' match the order of the placeholders, and the parameters are cleared around each statement.
Imports MDBReadWrite
Imports System.Data.OleDb
Imports Freedom

Partial Public Class FKGN
    Inherits System.Windows.Forms.Form


    '更新员工工资出勤记录
    Private Function SaveGongZi(ByVal iJiBenCaoZuoID As String) As Boolean
        ' Set for a mapping row whose 仓库 value is "-1"; that row's insert is then skipped.
        Dim iActivityForCK As Boolean = False
        Dim dataSetGZ As New DataSet()
        ' Single quotes are doubled so the id can sit inside a SQL string literal. Later steps
        ' only ever read Rows(0) of the result, so a matching record is assumed to exist.
        mdbOpen.oleCommand.CommandText = "select * from Jibencaozuo where A_ID ='" & Replace(iJiBenCaoZuoID, "'", "''") & "'"

        mdbOpen.oleDataAdapter.Fill(dataSetGZ)


        ' The column list below has 46 names. The value string built for each mapping row must
        ' supply exactly 46 values, in the same order.
        Dim j As Integer
        '*****************定义 GongZi 表 里的字符串
        Dim tString As String = "年份,月份,行数,编号,日期,摘要,科目,对应科目,借方数量,借方单位,借方单价,借方金额,贷方数量,贷方单位,贷方单价,贷方金额,仓库,经手人,备用1,备用2,备用3,备用4,备用5,备用6,备用7,备用8,备用9,备用10,备用11,备用12,备用13,备用14,备用15,备用16,备用17,备用18,备用19,备用20,制单,审核,记帐,显示,建立时间,建立人,A_GNSID,A_JBID"

        ' Each mapping row produces at most one GongZi row. Rows written in earlier passes stay in
        ' place if a later pass returns False.
        For j = 0 To dsGongZi.Tables(0).Rows.Count - 1

            Dim tString1 As String
            tString1 = FKG.myselfG.NianFen
            tString1 &= "," & FKG.myselfG.YueFen


            '*****************求行数的最大值
            Dim dsLines As New DataSet
            Dim tLines As Integer
            Try
                ' Leftover parameters from an earlier statement would take the place of this
                ' query's only placeholder, so they are cleared first.
                mdbOpen.oleCommand.Parameters.Clear()
                ' Line numbers count separately for each year, month and 编号. isNull turns an empty
                ' set into 0, so the first entry gets 1 and a maximum of 7 gives 8. A filled
                ' 编号 cell must name a column of the record; if that cell is empty, lines with an
                ' empty 编号 are counted, matching the value written below.
                mdbOpen.oleCommand.CommandText = "select isNull(Max(行数),0) from GongZi where 年份=" & FKG.myselfG.NianFen & " and 月份=" & FKG.myselfG.YueFen & " and 编号=" & If(dsGongZi.Tables(0).Rows(j).Item("编号").ToString() = "", "''", GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("编号")).ToString()))

                mdbOpen.oleDataAdapter.Fill(dsLines)
                ' The empty-result branch is a fallback. With isNull the query normally yields one
                ' row, and its value plus one becomes the line number.
                If dsLines.Tables(0).Rows.Count = 0 Then
                    tLines = 1
                Else
                    tLines = dsLines.Tables(0).Rows(0).Item(0) + 1
                End If
            Catch myerror As Exception
                ' A failure here is shown to the user and ends the whole save. No insert is
                ' attempted for this row or the rows after it.
                MsgBox(myerror.ToString)
                Return False
            Finally
                ' The parameter bound for the 编号 lookup must not stay on the command, or it would
                ' be taken as the insert's first placeholder.
                mdbOpen.oleCommand.Parameters.Clear()
            End Try
            ' The line number is inlined as a literal. Binding starts with 编号 just below, so 编号
            ' becomes the insert's first parameter.
            tString1 &= "," & tLines

            ' A mapping cell holds the name of a record column. An empty cell means no source, and
            ' the field then gets a default.
            Dim aRow As DataRow = dsGongZi.Tables(0).Rows(j)


            '******************************一改名后要改的地方
            If aRow("编号") = "" Then
                ' An empty 编号 is stored as '', the same value the line-number query counts in that
                ' case.
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("编号")).ToString())
            End If


            ' With no date column mapped, tNow is written as a quoted literal instead of a bound
            ' parameter.
            If aRow("日期") = "" Then
                tString1 &= ",'" & tNow & "'"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("日期")).ToString())
            End If

            If aRow("摘要") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("摘要")).ToString())
            End If

            If aRow("科目") = "" Then
                tString1 &= ",''"
            Else
                ' The account value is passed as the raw object, without ToString, and is
                ' converted through FKF.FKF.getKMDMfromQM with a space argument before it is
                ' bound.
                tString1 &= "," & GongZiParam(FKF.FKF.getKMDMfromQM(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("科目")), " "))
            End If

            If aRow("对应科目") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(FKF.FKF.getKMDMfromQM(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("对应科目")), " "))
            End If


            ' Numeric columns default to 0 and text columns to '', so every one of the 46
            ' positions always receives a value.
            If aRow("借方数量") = "" Then
                tString1 &= ",0"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("借方数量")).ToString())
            End If


            If aRow("借方单位") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("借方单位")).ToString())
            End If


            If aRow("借方单价") = "" Then
                tString1 &= ",0"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("借方单价")).ToString())
            End If

            If aRow("借方金额") = "" Then
                tString1 &= ",0"
            Else
                ' CDec raises an error for a non-numeric amount, and this line is outside any Try.
                ' Math.Round on a Decimal rounds half to even, so 12.345 becomes 12.34 and 12.355
                ' becomes 12.36.
                tString1 &= "," & GongZiParam(Math.Round(CDec(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("借方金额"))), 2).ToString())
            End If


            If aRow("贷方数量") = "" Then
                tString1 &= ",0"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("贷方数量")).ToString())
            End If


            If aRow("贷方单位") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("贷方单位")).ToString())
            End If


            If aRow("贷方单价") = "" Then
                tString1 &= ",0"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("贷方单价")).ToString())
            End If

            If aRow("贷方金额") = "" Then
                tString1 &= ",0"
            Else
                tString1 &= "," & GongZiParam(Math.Round(CDec(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("贷方金额"))), 2).ToString())
            End If

            ' Reset for every row so a "-1" from the previous row does not skip this one.
            iActivityForCK = False
            If aRow("仓库") = "" Then
                tString1 &= ",0"
            Else
                ' The 仓库 value is bound even when the row is later skipped. The Finally block
                ' after the insert clears it.
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("仓库")).ToString())
                '判断货品是否行销
                If dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("仓库")) = "-1" Then
                    iActivityForCK = True
                End If
            End If


            If aRow("经手人") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("经手人")).ToString())
            End If

            If aRow("备用1") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("备用1")).ToString())
            End If

            If aRow("备用2") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("备用2")).ToString())
            End If

            If aRow("备用3") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("备用3")).ToString())
            End If

            If aRow("备用4") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("备用4")).ToString())
            End If

            If aRow("备用5") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("备用5")).ToString())
            End If


            If aRow("备用6") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("备用6")).ToString())
            End If


            If aRow("备用7") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("备用7")).ToString())
            End If


            If aRow("备用8") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("备用8")).ToString())
            End If


            If aRow("备用9") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("备用9")).ToString())
            End If


            If aRow("备用10") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("备用10")).ToString())
            End If

            If aRow("备用11") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("备用11")).ToString())
            End If


            If aRow("备用12") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("备用12")).ToString())
            End If

            If aRow("备用13") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("备用13")).ToString())
            End If


            If aRow("备用14") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("备用14")).ToString())
            End If

            If aRow("备用15") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("备用15")).ToString())
            End If

            If aRow("备用16") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("备用16")).ToString())
            End If


            If aRow("备用17") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("备用17")).ToString())
            End If

            If aRow("备用18") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("备用18")).ToString())
            End If


            If aRow("备用19") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("备用19")).ToString())
            End If


            If aRow("备用20") = "" Then
                tString1 &= ",''"
            Else
                tString1 &= "," & GongZiParam(dataSetGZ.Tables(0).Rows(0).Item(dsGongZi.Tables(0).Rows(j).Item("备用20")).ToString())
            End If


            ' The three bookkeeping columns come from the current user and empty literals, not
            ' from the record.
            tString1 &= ",'" & FKG.myselfG.YongHu & "'" '制单
            tString1 &= ",''" '审核
            tString1 &= ",''" '记帐

            ' 显示 is read from the mapping row itself, not through a record column, and is inlined
            ' rather than bound.
            tString1 &= "," & FKG.myselfG.FKString(dsGongZi.Tables(0).Rows(j).Item("显示").ToString(), "")  '显示

            ' tNow also fills the creation time, the same value used for an unmapped 日期.
            tString1 &= ",'" & tNow & "'"
            tString1 &= ",'" & FKG.myselfG.YongHu & "'" '建立人
            ' The function id is inlined as a bare value, while the operation id just below is
            ' bound as the last parameter.
            tString1 &= "," & iGongnengID
            tString1 &= "," & GongZiParam(iJiBenCaoZuoID)



            With aRow
                mdbOpen.oleCommand.CommandText = "insert into GongZi (" & tString & ") values (" & tString1 & ")"

                Try
                    ' A flagged row is built and bound but never inserted. It writes nothing and
                    ' uses up no line number.
                    If iActivityForCK Then
                    Else
                        mdbOpen.oleCommand.ExecuteNonQuery()
                    End If
                Catch myerror As Exception
                    ' An insert failure returns False without a message. Rows from earlier passes
                    ' are not removed here.
                    Return False
                Finally
                    ' Clearing after each insert keeps this row's parameters out of the next row's
                    ' line-number query.
                    mdbOpen.oleCommand.Parameters.Clear()
                End Try
            End With

        Next 'j


        ' True is returned once every mapping row has been handled, including skipped ones and
        ' when dsGongZi is empty.
        Return True
    End Function

    ''' <summary>
    ''' OleDb binds parameters by position and ignores the "?" name. Each call therefore appends the
    ''' next value and returns the placeholder that must appear at the matching spot in the SQL
    ''' text.
    ''' </summary>
    Private Function GongZiParam(ByVal value As Object) As String
        mdbOpen.oleCommand.Parameters.AddWithValue("?", value)
        Return "?"
    End Function




End Class
