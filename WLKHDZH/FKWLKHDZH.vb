' Builds a reconciliation ledger for one account chosen in a combo box, and saves the closing
' balance as a new reconciliation record. Picking an account calls FillSCDZH, which loads the
' latest saved record into the SC fields and moves the start date to the day after that record.
' btnOK then checks the period and rebuilds the running-balance grid through FillMXZH and FillDG.
' FillMXZH copies the final balance into the bc fields, and fillXiangXi fills five detail grids
' from a stored procedure. btnSave writes the bc fields to WLKHDZH and stamps the listed vouchers.
' Saving is allowed only when there is no earlier record or the start date is exactly the day
' after it.
Imports WELVIREN
Imports FKG
Public Class FKWLKHDZH
    ''' <summary>
    ''' Holds the part of the combo text after the six-space separator, set on each selection change
    ''' and passed to Print as sKMDMBB.
    ''' </summary>
    Dim sWLKH As String = ""
    Private Sub FKWLKHDZH_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = myselfG.FKIcon()
        ' Export, print and save stay disabled until btnOK has built a ledger for the current
        ' account.
        btnDaoChu.Enabled = False
        btnPrint.Enabled = False
        btnSave.Enabled = False
        FillWLKHDM()
    End Sub
    ''' <summary>
    ''' Fills the combo with items of the form code + six spaces + name, for the current year in
    ''' myselfG.NianFen, ordered by code; the six-space separator is what
    ''' cbWLKH_SelectedIndexChanged splits on.
    ''' </summary>
    Private Sub FillWLKHDM()
        Dim ds As DataSet
        Dim i As Integer
        Dim mdbrw As New MDBReadWrite.MDBReadWrite(myselfG.asasR)


        ds = mdbrw.Reader("select KMDM + '      ' + KMMC from KMDM where  HSLBWL='true' AND SFJY='n' AND Nian=" & myselfG.NianFen & " and SFMJ=" & "'" & "true" & "'" & " order by KMDM")

        ' Each result row becomes one combo item; an empty result leaves the list empty.
        For i = 0 To ds.Tables(0).Rows.Count - 1
            cbWLKH.Items.Add(ds.Tables(0).Rows(i)(0).ToString)
        Next

    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' Opens the picker with the same row filter as FillWLKHDM, seeded with the current text,
        ' and writes the chosen code and name back in the same six-space format.
        Dim fKxkm As New FKXKM(" HSLBWL='true' AND SFJY='n'", True, False)
        fKxkm.sKey = cbWLKH.Text
        fKxkm.ShowDialog()

        cbWLKH.Text = fKxkm.myKM.sKMDM & "      " & fKxkm.myKM.sKMMC


    End Sub

    Private Sub cbWLKH_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbWLKH.SelectedIndexChanged
        ' FillSCDZH runs first, so the SC fields and start date match the new account before the
        ' grid is cleared. The split expects the text to contain the six-space separator, as items
        ' from FillWLKHDM and btnSelect do.
        FillSCDZH()
        sWLKH = Split(cbWLKH.Text, "      ").GetValue(1).ToString

        ' Clears the old ledger and disables its buttons, so a result from the previous account
        ' cannot be printed or saved.
        btnDaoChu.Enabled = False
        btnPrint.Enabled = False
        btnSave.Enabled = False
        dgvMXZH.DataSource = Nothing
        dgvMXZH.Refresh()
    End Sub

    Private Sub FillSCDZH()
        Dim ds As DataSet
        Dim mdbrw As New MDBReadWrite.MDBReadWrite(myselfG.asasR)

        ' Reads at most the two newest records for the account code; only row 0, the newest, is
        ' used. Single quotes in the code are doubled before it is placed in the SQL.
        ds = mdbrw.Reader("select top 2 * from WLKHDZH where WLKHDM='" & Replace(FKF.FKF.getKMDMfromQM(cbWLKH.Text, " "), "'", "''") & "' order by DZHDate Desc ")
        ' With no earlier record the SC fields show zero with direction "清", the bc fields are
        ' reset, and the period starts at myselfG.dQiYongRiQi.
        If ds.Tables(0).Rows.Count = 0 Then
            SCRQ.Text = ""
            SCGXBH.Text = ""
            SCSFBH.Text = ""
            SCYEFX.Text = "清"
            SCYE.Text = "0"
            SCSM.Text = ""

            bcGXBH.Clear()
            bcWLBH.Clear()
            bcYEFX.Text = "清"
            bcYE.Text = 0
            bcSM.Clear()
            btnOK.Enabled = True
            dtQSDate.Value = myselfG.dQiYongRiQi
        Else
            Dim vdate As Date = ds.Tables(0).Rows(0)("DZHDATE")
            Dim sdate = vdate.Date
            ' Looks for pz rows of this account dated on or before the last saved date with an
            ' empty 对账时间, which are vouchers entered after that save. If any exist, btnOK is
            ' disabled, the records dialog opens, and Exit Sub leaves the SC fields and start date
            ' unchanged.
            If mdbrw.bExsit("select * from pz where 科目='" & Replace(FKF.FKF.getKMDMfromQM(cbWLKH.Text, " "), "'", "''") & "' and 日期 <= '" & sdate & "' and (对账时间='' or isNull(对账时间,'')='')") Then
                MsgBox("警告！该客户在上次所保存的对账日期当日或之前有增加业务，造成对账数据与明细账数据不一致，请删除最近一次对账纪录，重新对账以保证数据的正确性。建议在将对账日期或之前的所有业务录入到系统之后再进行保存对账记录操作。", MsgBoxStyle.Information, "请删除最近一次对账纪录")
                btnOK.Enabled = False
                btnJiLu_Click(Nothing, Nothing)
                Exit Sub
            Else
                btnOK.Enabled = True
            End If
            SCRQ.Text = CDate(ds.Tables(0).Rows(0)("DZHDATE")).Date
            SCGXBH.Text = ds.Tables(0).Rows(0)("JZYWBH").ToString
            SCSFBH.Text = ds.Tables(0).Rows(0)("JZWLBH").ToString
            SCYEFX.Text = ds.Tables(0).Rows(0)("YEFX").ToString
            SCYE.Text = ds.Tables(0).Rows(0)("YEJINE")
            SCSM.Text = ds.Tables(0).Rows(0)("SHUOMING").ToString

            ' The new period starts the day after the last saved date. For example, a record saved
            ' on day D gives start D+1, which is the condition btnSave needs.
            dtQSDate.Text = CDate(ds.Tables(0).Rows(0)("DZHDATE")).AddDays(1)


        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Start date must not be after end date; an empty account also stops here.
        If dtJZDate.Value < dtQSDate.Value Then
            MsgBox("对账期间设定错误，截止日期必须在起始日期之后，请重新设定！", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If

        If cbWLKH.Text = "" Then Exit Sub
        FillMXZH()
        fillXiangXi()
        ' Save is enabled under the same rule as dtQSDate_ValueChanged: either no earlier record,
        ' or start equals the last saved date plus one day.
        btnSave.Enabled = (SCRQ.Text = "" OrElse CDate(dtQSDate.Value) = CDate(SCRQ.Text).AddDays(1))
        btnPrint.Enabled = True
        btnDaoChu.Enabled = True
    End Sub

    Private Sub fillXiangXi()
        Dim mdbrw As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim ds As New DataSet
        Dim sProName As String
        Dim sParams As String
        sProName = "KHZZ_JINXIAOMINGXI"
        ' Parameters are passed as "name,value;" pairs; the final pair has no trailing semicolon.
        sParams = "KHDM," & FKF.FKF.getKMDMfromQM(cbWLKH.Text, " ") & ";"
        sParams = sParams & "sMinDate," & dtQSDate.Value & ";"
        sParams = sParams & "sMaxDate," & dtJZDate.Value & ";"
        Dim dSCYEID As Decimal = 0
        ' The previous balance is signed by direction. For example, SCYE 500 with "应付" is passed
        ' as -500, and any other direction is passed as +500.
        If SCYEFX.Text = "应付" Then
            dSCYEID = -CDbl(SCYE.Text)
        Else
            dSCYEID = SCYE.Text
        End If
        sParams = sParams & "ShangCiYuE," & dSCYEID & ""

        ds = mdbrw.ReadStoredProcedure(myselfG.asasR, sProName, sParams)
        ' Grids are bound only when exactly five tables come back, otherwise they keep their old
        ' data. Table 4 feeds both dgvYE and dgvCGye.
        If ds.Tables.Count = 5 Then
            dgvXiangxi.DataSource = ds.Tables(0).DefaultView
            dgvWL.DataSource = ds.Tables(1).DefaultView
            dgvCGxx.DataSource = ds.Tables(2).DefaultView
            dgvFKxx.DataSource = ds.Tables(3).DefaultView
            dgvYE.DataSource = ds.Tables(4).DefaultView
            dgvCGye.DataSource = ds.Tables(4).DefaultView
        End If
    End Sub

    Private Sub FillMXZH()
        ' Builds the ledger for the account; the direction and balance for the bc fields are then
        ' read from its last visible row.
        FillDG(FKF.FKF.getKMDMfromQM(cbWLKH.Text, " "), dtQSDate.Value.Year, 1, 12, True, False)
        If dgvMXZH.RowCount > 0 Then
            ' "借" maps to "应收" and "贷" maps to "应付". Any other value, including "平", maps to "清".
            If dgvMXZH.Rows(dgvMXZH.RowCount - 1).Cells("借/贷").Value = "借" Then
                bcYEFX.Text = "应收"
            ElseIf dgvMXZH.Rows(dgvMXZH.RowCount - 1).Cells("借/贷").Value = "贷" Then
                bcYEFX.Text = "应付"
            Else
                bcYEFX.Text = "清"
            End If
            bcYE.Text = dgvMXZH.Rows(dgvMXZH.RowCount - 1).Cells("结余金额").Value.ToString
        Else
            ' With no rows in range, the previous record's direction and balance carry over
            ' unchanged.
            bcYEFX.Text = SCYEFX.Text
            bcYE.Text = SCYE.Text
        End If
        ' An empty or zero balance is shown as 0 with direction "清".
        If bcYE.Text = "" OrElse bcYE.Text = 0 Then
            bcYE.Text = 0
            bcYEFX.Text = "清"
        End If

    End Sub

    ''' <summary>
    ''' Opens the connection once and merges each year's grouped pz rows into one table. For the
    ''' start year only, it puts an opening row built from KMYE at the top. It then runs a running
    ''' balance down the rows, blanks zeros, and filters the view to the period with a labelled
    ''' starting-balance row.
    ''' </summary>
    Public Sub FillDG(ByVal sKMDM As String, ByVal iNian As Integer, ByVal iBYue As Integer, ByVal iEYue As Integer, Optional ByVal bAll As Boolean = True, Optional ByVal bSL As Boolean = False)
        Dim mdbrw As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim dr As DataRow
        Dim ds As DataSet
        Dim ds1 As DataSet
        Dim dt As New DataTable
        Dim dv As DataView
        Dim i As Short
        Dim sFilteStr As String
        Dim sNowSQL As String
        Dim bqc As Double
        Dim bqd As Double
        Dim ii As Integer

        ' When bAll is False, only rows with a non-empty 记帐 are read.
        If bAll Then
            sFilteStr = ""
        Else
            sFilteStr = " and 记帐 <> ''"
        End If

        ds = New DataSet
        Try
            mdbrw.oleConnect.Open()
        Catch ex As Exception
            MsgBox(ex.ToString)
            mdbrw.oleConnect.Close()
            Exit Sub
        End Try
        If iNian = myselfG.dQiYongRiQi.Year Then
            ii = myselfG.dQiYongRiQi.Month
        Else
            ii = 1
        End If
        ' The loop reuses iNian as its counter, so the parameter value only matters for ii above.
        ' Years run from the start date's year to the end date's year.
        For iNian = dtQSDate.Value.Year To dtJZDate.Value.Year
            ds1 = New DataSet
            ' Column positions are fixed and the balance loop below uses them: 0 月, 1 日期, 2 编号, 3
            ' 摘要, 4–6 debit quantity, price and amount, 7–9 credit quantity, price and amount, 10
            ' 借/贷, 11–13 balance quantity, price and amount. The 1.11 values only give the balance
            ' columns a numeric type and are overwritten. A unit price is 0 when its quantity sums
            ' to 0.
            sNowSQL = "SELECT 月份 AS 月, 日期, 编号, '' as 摘要, sum(借方数量) as 借方数量, case when  sum(借方数量)=0 then 0 else sum(借方金额)/sum(借方数量) end  AS 借方单价, sum(借方金额) as 借方金额, sum(贷方数量) as 贷方数量, " & _
                      " case when  sum(贷方数量)=0 then 0 else sum(贷方金额)/sum(贷方数量) end  AS 贷方单价,sum(贷方金额) as 贷方金额,'' as [借/贷],1.11 as 结余数量,1.11 as 结余单价,1.11 as 结余金额" & _
                      " FROM pz where 年份=" & iNian & " and 科目 like '" & Replace(sKMDM, "'", "''") & "%' " & sFilteStr & " group by 月份,日期,编号"
            Try
                mdbrw.oleCommand.CommandText = sNowSQL
                mdbrw.oleDataAdapter.Fill(ds1)
            Catch ex As Exception
                MsgBox(ex.ToString)
                mdbrw.oleConnect.Close()
                Exit Sub
            End Try
            ' Merge appends this year's rows, and the first merge defines dt's schema.
            dt.Merge(ds1.Tables(0))
            If (iNian = dtQSDate.Value.Year) Then
                If ii = 1 Then
                    sNowSQL = "select isNull( ncjfsl , 0 ) as 借方数量, case when  isNull( ncjfsl , 0 )=0 then 0 else ncjfye /ncjfsl end  AS 借方单价, isNull( ncjfye, 0 ) as 借方金额, isNull( ncdfsl, 0 ) as 贷方数量, case when  isNull( ncdfsl, 0 )=0 then 0 else isNull( ncdfye, 0 )/isNull( ncdfsl, 0 ) end  AS 贷方单价, isNull( ncdfye, 0 ) as 贷方金额 from KMYE  where NIAN=" & iNian & " and KMDM='" & Replace(sKMDM, "'", "''") & "'"

                Else
                    sNowSQL = "select isNull( ncjfsl , 0 ) as 借方数量, case when  isNull( ncjfsl , 0 )=0 then 0 else ncjfye /ncjfsl end  AS 借方单价, isNull( ncjfye, 0 ) as 借方金额, isNull( ncdfsl, 0 ) as 贷方数量, case when  isNull( ncdfsl, 0 )=0 then 0 else isNull( ncdfye, 0 )/isNull( ncdfsl, 0 ) end  AS 贷方单价, isNull( ncdfye, 0 ) as 贷方金额 from KMYE  where NIAN=" & iNian & " and KMDM='" & Replace(sKMDM, "'", "''") & "'"
                End If
                Try
                    mdbrw.oleCommand.CommandText = sNowSQL
                    mdbrw.oleDataAdapter.Fill(ds)
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    mdbrw.oleConnect.Close()
                    Exit Sub
                End Try
                ' Holds the six KMYE values in query order: debit quantity, price and amount, then
                ' credit quantity, price and amount. When KMYE has no row for the account, all six
                ' are zero.
                Dim bnc(5) As Double '本年初数
                If IsNothing(ds) OrElse ds.Tables(0).Rows.Count = 0 Then
                    bnc(0) = 0
                    bnc(1) = 0
                    bnc(2) = 0
                    bnc(3) = 0
                    bnc(4) = 0
                    bnc(5) = 0
                Else
                    bnc(0) = ds.Tables(0).Rows(0)(0)
                    bnc(1) = ds.Tables(0).Rows(0)(1)
                    bnc(2) = ds.Tables(0).Rows(0)(2)
                    bnc(3) = ds.Tables(0).Rows(0)(3)
                    bnc(4) = ds.Tables(0).Rows(0)(4)
                    bnc(5) = ds.Tables(0).Rows(0)(5)
                End If
                dr = dt.NewRow

                dr(0) = DBNull.Value
                dr(1) = DBNull.Value
                dr(2) = DBNull.Value
                dr(3) = "月初余额"
                dr(4) = DBNull.Value
                dr(5) = DBNull.Value
                dr(6) = DBNull.Value
                dr(7) = DBNull.Value
                dr(8) = DBNull.Value
                dr(9) = DBNull.Value
                ' Direction comes from the amounts. For example, debit 800 and credit 300 give "借"
                ' with balance amount |800−300| = 500, and balance quantity is debit quantity
                ' minus credit quantity.
                If bnc(2) > bnc(5) Then
                    dr(10) = "借"
                    dr(11) = bnc(0) - bnc(3)
                ElseIf bnc(2) < bnc(5) Then
                    dr(10) = "贷"
                    dr(11) = bnc(3) - bnc(0)
                Else
                    dr(10) = "平"
                    dr(11) = bnc(0) - bnc(3)
                End If
                dr(13) = Math.Abs(bnc(2) - bnc(5))
                If dr(11) = 0 Then
                    dr(12) = 0
                Else
                    dr(12) = Math.Abs(dr(13) / dr(11))
                End If

                ' Inserted at index 0 so the opening row comes before every merged transaction and
                ' seeds the running balance.
                dt.Rows.InsertAt(dr, 0)
            End If
        Next
        mdbrw.oleConnect.Close()

        dv = dt.DefaultView
        dv.RowFilter = "摘要<>'本年累计'"

        ' Each row's balance starts from the previous row's columns 13, 11 and 10. For example, a
        ' previous "借" 500 followed by a row with debit 200 and credit 900 gives bqc = 500+200−900
        ' = −200, so the row becomes "贷" 200 with its quantity negated. Under "贷" the signs flip.
        ' Rows marked "本月合计" copy the previous balance. The Short counter limits this to 32767
        ' rows.
        For i = 1 To dv.Count - 1
            If dv.Item(i).Item("摘要") = "本月合计" Then
                dv.Item(i).Item(13) = dv.Item(i - 1).Item(13)
                dv.Item(i).Item(12) = dv.Item(i - 1).Item(12)
                dv.Item(i).Item(11) = dv.Item(i - 1).Item(11)
                dv.Item(i).Item(10) = dv.Item(i - 1).Item(10)

            ElseIf dv.Item(i - 1).Item(10) = "借" Then
                bqc = dv.Item(i - 1).Item(13) + dv.Item(i).Item(6) - dv.Item(i).Item(9)
                bqd = dv.Item(i - 1).Item(11) + dv.Item(i).Item(4) - dv.Item(i).Item(7)
                If bqc > 0 Then
                    dv.Item(i).Item(13) = bqc
                    dv.Item(i).Item(11) = bqd
                    dv.Item(i).Item(10) = "借"
                ElseIf bqc < 0 Then
                    dv.Item(i).Item(10) = "贷"
                    dv.Item(i).Item(13) = Math.Abs(bqc)
                    dv.Item(i).Item(11) = -bqd
                Else
                    dv.Item(i).Item(10) = "平"
                    dv.Item(i).Item(13) = 0
                    dv.Item(i).Item(11) = bqd
                End If

            ElseIf dv.Item(i - 1).Item(10) = "贷" Then
                bqc = dv.Item(i - 1).Item(13) - dv.Item(i).Item(6) + dv.Item(i).Item(9)
                bqd = dv.Item(i - 1).Item(11) - dv.Item(i).Item(4) + dv.Item(i).Item(7)
                If bqc > 0 Then
                    dv.Item(i).Item(13) = bqc
                    dv.Item(i).Item(11) = bqd
                    dv.Item(i).Item(10) = "贷"
                ElseIf bqc < 0 Then
                    dv.Item(i).Item(10) = "借"
                    dv.Item(i).Item(13) = Math.Abs(bqc)
                    dv.Item(i).Item(11) = -bqd
                Else
                    dv.Item(i).Item(10) = "平"
                    dv.Item(i).Item(13) = 0
                    dv.Item(i).Item(11) = bqd
                End If
            ElseIf dv.Item(i - 1).Item(10) = "平" Then
                bqc = dv.Item(i - 1).Item(13) + dv.Item(i).Item(6) - dv.Item(i).Item(9)
                bqd = dv.Item(i - 1).Item(11) + dv.Item(i).Item(4) - dv.Item(i).Item(7)
                If bqc > 0 Then
                    dv.Item(i).Item(10) = "借"
                    dv.Item(i).Item(13) = bqc
                    dv.Item(i).Item(11) = bqd
                ElseIf bqc < 0 Then
                    dv.Item(i).Item(10) = "贷"
                    dv.Item(i).Item(13) = -bqc
                    dv.Item(i).Item(11) = -bqd
                Else
                    dv.Item(i).Item(10) = "平"
                    dv.Item(i).Item(13) = bqc
                    dv.Item(i).Item(11) = bqd
                End If
            Else
                ' A previous direction outside "借", "贷" and "平" only shows a message, and the row
                ' keeps its placeholder balance.
                MsgBox("wrong")
            End If
            If dv.Item(i).Item(11) = 0 Then
                dv.Item(i).Item(12) = 0
            Else
                dv.Item(i).Item(12) = Math.Abs(dv.Item(i).Item(13) / dv.Item(i).Item(11))
            End If
        Next
        dv.RowFilter = Nothing
        For j = 0 To dv.Count - 1
            ' Columns.Count − 2 is 12 for the 14 columns, so zeros in columns 4–12 become blank,
            ' while column 13 (balance amount) and column 10 keep their values. Null cells are
            ' skipped by the ToString check.
            For i = 4 To dv.Table.Columns.Count - 2
                If i <> 10 AndAlso dv.Item(j).Item(i).ToString <> "" AndAlso dv.Item(j).Item(i) = 0 Then
                    dv.Item(j).Item(i) = DBNull.Value
                End If
            Next
        Next
        If SCRQ.Text = "" Then
            ' When the period starts on the usage date, the opening row is kept beside the
            ' in-range rows and its 编号 is labelled "期初余额".
            If dtQSDate.Value = myselfG.dQiYongRiQi Then
                dv.RowFilter = "(日期>='" & (dtQSDate.Value) & "' and 日期<='" & dtJZDate.Value & "') or  (摘要='月初余额')"
                dv.Item(0).Item(2) = "期初余额"
            Else
                ' Otherwise the last row dated before the start holds the running balance up to
                ' that point. It is relabelled "起始余额" and kept above the period, with its movement
                ' columns cleared so only the balance shows. If no such row exists, nothing is
                ' labelled.
                dv.RowFilter = "(日期<'" & (dtQSDate.Value) & "' ) or  (摘要='月初余额')"

                If dv.Count <> 0 Then
                    dv.Item(dv.Count - 1).Item(2) = "起始余额"
                    dv.Item(dv.Count - 1).Item(3) = "起始余额"
                    dv.RowFilter = "(日期>='" & (dtQSDate.Value) & "' and 日期<='" & dtJZDate.Value & "') or  (摘要='起始余额')"
                    Try
                        dv.Item(0).Item(4) = DBNull.Value
                        dv.Item(0).Item(5) = DBNull.Value
                        dv.Item(0).Item(6) = DBNull.Value
                        dv.Item(0).Item(7) = DBNull.Value
                        dv.Item(0).Item(8) = DBNull.Value
                        dv.Item(0).Item(9) = DBNull.Value
                    Catch ex As Exception

                    End Try
                End If

            End If
        Else
            ' When the period continues straight on from the last saved record, row 0 is
            ' relabelled with that record's date, direction and amount. The later rows keep the
            ' balances computed from the KMYE opening and are not recomputed here.
            If dtQSDate.Value = CDate(SCRQ.Text).AddDays(1) Then
                dv.RowFilter = "(日期>='" & (dtQSDate.Value) & "' and 日期<='" & dtJZDate.Value & "') or  (摘要='月初余额')"
                Try
                    dv.Item(0).Item(0) = CDate(SCRQ.Text).Month
                    dv.Item(0).Item(1) = CDate(SCRQ.Text).Date
                    dv.Item(0).Item(2) = "上次对账余额"
                    dv.Item(0).Item(4) = DBNull.Value
                    dv.Item(0).Item(5) = DBNull.Value
                    dv.Item(0).Item(6) = DBNull.Value
                    dv.Item(0).Item(7) = DBNull.Value
                    dv.Item(0).Item(8) = DBNull.Value
                    dv.Item(0).Item(9) = DBNull.Value
                    If SCYEFX.Text = "应收" Then
                        dv.Item(0).Item(10) = "借"
                        dv.Item(0).Item(13) = SCYE.Text
                    ElseIf SCYEFX.Text = "应付" Then
                        dv.Item(0).Item(10) = "贷"
                        dv.Item(0).Item(13) = SCYE.Text
                    Else
                        dv.Item(0).Item(10) = "平"
                        dv.Item(0).Item(13) = SCYE.Text
                    End If
                Catch ex As Exception

                End Try

            Else
                dv.RowFilter = "(日期<'" & (dtQSDate.Value) & "' ) or  (摘要='月初余额')"

                If dv.Count <> 0 Then
                    dv.Item(dv.Count - 1).Item(2) = "起始余额"
                    dv.Item(dv.Count - 1).Item(3) = "起始余额"
                    dv.RowFilter = "(日期>='" & (dtQSDate.Value) & "' and 日期<='" & dtJZDate.Value & "') or  (摘要='起始余额')"
                    Try
                        dv.Item(0).Item(4) = DBNull.Value
                        dv.Item(0).Item(5) = DBNull.Value
                        dv.Item(0).Item(6) = DBNull.Value
                        dv.Item(0).Item(7) = DBNull.Value
                        dv.Item(0).Item(8) = DBNull.Value
                        dv.Item(0).Item(9) = DBNull.Value
                    Catch ex As Exception

                    End Try
                End If
            End If
        End If

        dgvMXZH.DataSource = dv

        ' When bSL is False, the quantity and unit-price columns 4, 5, 7, 8, 11 and 12 are hidden.
        ' 摘要 is always hidden.
        If bSL Then

        Else
            dgvMXZH.Columns(4).Visible = False
            dgvMXZH.Columns(5).Visible = False
            dgvMXZH.Columns(7).Visible = False
            dgvMXZH.Columns(8).Visible = False
            dgvMXZH.Columns(11).Visible = False
            dgvMXZH.Columns(12).Visible = False
        End If
        dgvMXZH.Columns("摘要").Visible = False
        TiaoZhengLie()
    End Sub

    ''' <summary>
    ''' Gives rows with a null 日期 (column 1) the background colour returned by myselfG.HJColor.
    ''' </summary>
    Private Sub setColor()
        Dim i As Integer
        For i = 0 To dgvMXZH.RowCount - 1
            If IsDBNull(dgvMXZH.Rows(i).Cells(1).Value) Then
                dgvMXZH.Rows(i).DefaultCellStyle.BackColor = myselfG.HJColor(Color.AliceBlue, False)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Turns off sorting on every column so the grid keeps the row order in which balances were
    ''' accumulated, and narrows the month column.
    ''' </summary>
    Private Sub TiaoZhengLie()
        Dim i As Integer
        With dgvMXZH
            For i = 0 To .Columns.Count - 1
                .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            .Columns(0).Width = 35
        End With
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If (cbWLKH.Text = "") Then Exit Sub
        If IsNothing(dgvMXZH) Then Exit Sub
        If dgvMXZH.RowCount = 0 Then Exit Sub

        ' A single timestamp is shared by the record and every voucher stamp, so they can be
        ' matched later.
        Dim dNow As Date = Now
        Dim mdbrw As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        Dim i As Integer
        Dim k As Integer


        Try
            ' With no earlier record, Rows(0) throws, and the Catch path below does the first
            ' save. Any other exception in this block also leads there.
            Dim vDate As Date = mdbrw.Reader("select dzhdate from wlkhdzh where wlkhdm='" & Replace(FKF.FKF.getKMDMfromQM(cbWLKH.Text, " "), "'", "''") & "' order by dzhdate desc").Tables(0).Rows(0)(0)
            ' A record already saved for the same end date is updated in place, and vouchers are
            ' not stamped again.
            If vDate.Date = bcRQ.Value.Date Then
                mdbrw.Write("UPDATE WLKHDZH SET YEFX='" & Replace(bcYEFX.Text, "'", "''") & "',YEJINE=" & bcYE.Text & ",SHUOMING='" & Replace(bcSM.Text, "'", "''") & "',JZYWBH='" & Replace(bcGXBH.Text, "'", "''") & "',JZWLBH='" & Replace(bcWLBH.Text, "'", "''") & "',DZHTIME='" & dNow & "',备用='' WHERE WLKHDM='" & Replace(FKF.FKF.getKMDMfromQM(cbWLKH.Text, " "), "'", "''") & "' AND DZHDATE = '" & bcRQ.Value.Date & "'")
            Else
                mdbrw.Write("insert into WLKHDZH (WLKHDM,DZHDATE,YEFX,YEJINE,SHUOMING,JZYWBH,JZWLBH,DZHTIME,备用) VALUES ('" & Replace(FKF.FKF.getKMDMfromQM(cbWLKH.Text, " "), "'", "''") & "','" & bcRQ.Value.Date & "','" & Replace(bcYEFX.Text, "'", "''") & "'," & bcYE.Text & ",'" & Replace(bcSM.Text, "'", "''") & "','" & Replace(bcGXBH.Text, "'", "''") & "','" & Replace(bcWLBH.Text, "'", "''") & "','" & dNow & "','')")
                ' Starts at row 1 so the balance row at the top of the grid is not stamped. Each
                ' 编号 is stamped in both JiBenCaoZuo and PZ.
                For i = 1 To dgvMXZH.Rows.Count - 1
                    mdbrw.Write("update JiBenCaoZuo set dzhtime='" & dNow & "' where Bianhao='" & Replace(Convert.ToString(dgvMXZH.Rows(i).Cells("编号").Value), "'", "''") & "'")
                    mdbrw.Write("update PZ set 对账时间='" & dNow & "' where 编号='" & Replace(Convert.ToString(dgvMXZH.Rows(i).Cells("编号").Value), "'", "''") & "'")
                Next
            End If
        Catch ex As Exception
            ' A first save inserts the record, then also stamps every unstamped pz row of the
            ' account dated before the start, so FillSCDZH will not report them as entries added
            ' after the save.
            mdbrw.Write("insert into WLKHDZH (WLKHDM,DZHDATE,YEFX,YEJINE,SHUOMING,JZYWBH,JZWLBH,DZHTIME,备用) VALUES ('" & Replace(FKF.FKF.getKMDMfromQM(cbWLKH.Text, " "), "'", "''") & "','" & bcRQ.Value.Date & "','" & Replace(bcYEFX.Text, "'", "''") & "'," & bcYE.Text & ",'" & Replace(bcSM.Text, "'", "''") & "','" & Replace(bcGXBH.Text, "'", "''") & "','" & Replace(bcWLBH.Text, "'", "''") & "','" & dNow & "','')")
            mdbrw.Write("update PZ set 对账时间='" & dNow & "' where 科目='" & Replace(FKF.FKF.getKMDMfromQM(cbWLKH.Text, " "), "'", "''") & "' and 日期 < '" & dtQSDate.Value.Date & "' and isNull(对账时间,'')=''")
            For k = 1 To dgvMXZH.Rows.Count - 1
                mdbrw.Write("update JiBenCaoZuo set dzhtime='" & dNow & "' where Bianhao='" & Replace(Convert.ToString(dgvMXZH.Rows(k).Cells("编号").Value), "'", "''") & "'")
                mdbrw.Write("update PZ set 对账时间='" & dNow & "' where 编号='" & Replace(Convert.ToString(dgvMXZH.Rows(k).Cells("编号").Value), "'", "''") & "'")
            Next
        End Try


        MsgBox("往来客户对账信息已保存！", MsgBoxStyle.Information, "提示")


    End Sub

    Private Sub PrintView()
        ' Exports the current grid, and runs on the thread started by btnDaoChu_Click.
        Dim oImort As New FKPrn.ImportOut
        oImort.Importout(Me.dgvMXZH, "", True, 1, 1)
    End Sub

    ''' <summary>
    ''' Shows the saved records for the selected account. FillSCDZH also calls it with Nothing
    ''' arguments when it finds vouchers entered after the last save.
    ''' </summary>
    Private Sub btnJiLu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJiLu.Click
        Dim oForm As New WLDZHJL
        oForm.Label1.Text = "往来客户：" & Me.cbWLKH.Text
        oForm.FillJL(FKF.FKF.getKMDMfromQM(Me.cbWLKH.Text, " "))
        oForm.ShowDialog()
    End Sub

    Private Sub Print()
        Dim prn As New FKPrn.Print("报表", 0, 1, "")
        ' Passes the grid's DataView, the template file name and sWLKH to the preview, then drops
        ' the object and forces a collection.
        prn.dvBaoBiao = dgvMXZH.DataSource
        prn.sGeShiFile = "往来客户对账表_FKSYS.xls"
        prn.sKMDMBB = Me.sWLKH
        prn.bDeleteLast = False
        prn.PrintPreview(False)
        prn = Nothing
        GC.Collect()
    End Sub
    ''' <summary>
    ''' Printing runs on a new thread so the form stays responsive; an empty grid prints nothing.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If IsNothing(dgvMXZH) Then Exit Sub
        If dgvMXZH.RowCount = 0 Then Exit Sub
        Dim oThreadPrint As New Threading.Thread(AddressOf Print)
        oThreadPrint.Start()
    End Sub

    Private Sub btnDaoChu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDaoChu.Click
        If IsNothing(dgvMXZH) Then Exit Sub
        If dgvMXZH.RowCount = 0 Then Exit Sub
        Dim othread As New Threading.Thread(AddressOf PrintView)
        othread.Start()
    End Sub


    Private Sub dtJZDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtJZDate.ValueChanged
        ' The end date is the date the record is saved under. Changing it disables save until
        ' btnOK rebuilds the ledger.
        bcRQ.Value = dtJZDate.Value
        btnSave.Enabled = False
    End Sub

    Private Sub dtQSDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtQSDate.ValueChanged
        '时间判断，当新的起始日期不等于上次对账日期的第二天时，无法直接保存
        If SCRQ.Text = "" Then Exit Sub
        ' Without an earlier record this handler leaves btnSave unchanged, and it does not rebuild
        ' the ledger.
        If CDate(dtQSDate.Value) = CDate(SCRQ.Text).AddDays(1) Then
            btnSave.Enabled = True
        Else
            btnSave.Enabled = False
        End If
    End Sub
End Class
