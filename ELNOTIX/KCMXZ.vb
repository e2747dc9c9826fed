''' <summary>
''' Shows a stock ledger for one account over a span of months in a grid: each voucher's debit and
''' credit movements, then a running balance, with a monthly total row and a year-to-date row after
''' each month. The table names and account filter come from the three fields below, so other
''' ledgers can reuse the form. The form gets its data in one of two ways. It can be built with True
''' and filled through FillDG before it is shown, or its Load asks for the criteria through a
''' dialog. FillDG keeps the year, months and warehouse in fields, so the account picker, the
''' journal button and the lookups can rerun the query later. Excel export runs on a separate
''' thread, and closing the form or switching account is refused while that thread is alive.
''' </summary>
Public Class KCMXZ
    ''' <summary>
    ''' True when the caller fills the grid with FillDG before showing the form, so Load skips the
    ''' criteria dialog.
    ''' </summary>
    Dim bKM As Boolean
    ''' <summary>
    ''' Set at the end of Load so that SizeChanged does not reapply the column layout while the form
    ''' is still being built.
    ''' </summary>
    Dim bLoad As Boolean = False
    ''' <summary>The ledger's movements, balances and accounts: the stock ones here; the wage and outsourcing
    ''' ledgers (MIBETRO, FKWWYEB) set theirs.</summary>
    Protected Friend sMXB As String = "库存表", sYEB As String = "KCYE", sKMTJ As String = "HSLBKC='true'"

    ''' <summary>
    ''' On the caller-filled path, FillDG has already set iCNian, so FilltscKM can list accounts for
    ''' that year.
    ''' </summary>
    Private Sub KMMXZ_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If bKM Then
            FilltscKM()
            LieXSsetup()
            setColor()
        Else
            setCase()
        End If
        Icon = FKG.myselfG.FKIcon()
        bLoad = True
    End Sub
    ''' <summary>
    ''' Cancelling the criteria dialog disposes the form without filling it. On OK, the labels are
    ''' appended to their current text rather than replaced, as FillDG does only on the bKM path.
    ''' </summary>
    Private Sub setCase()
        Dim MXTJdlg As New MXTJ
        MXTJdlg.sKMTJ = sKMTJ
        If MXTJdlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            FillDG(MXTJdlg.myKMDM.Text, MXTJdlg.myNian.Value, MXTJdlg.myYue.Value, MXTJdlg.myYue2.Value, MXTJdlg.cbCangKuID.Text, , , , MXTJdlg.myWCK.Checked, MXTJdlg.myFPK.Checked)
            Label2.Text += FKG.myselfG.QiYeMingCheng
            lblKM.Text += MXTJdlg.myKMDM.Text + "  " + MXTJdlg.myKMQM.Text
            Label7.Text += MXTJdlg.cbCangKu.Text
            Label3.Text += MXTJdlg.myNian.Value.ToString + "年" + MXTJdlg.myYue.Value.ToString + "月 -- " + MXTJdlg.myYue2.Value.ToString + "月"
            Label4.Text += FKG.myselfG.YongHu
            Label5.Text += Today.ToShortDateString
            ' Must come after FillDG, because FilltscKM reads the year that FillDG stored in
            ' iCNian.
            FilltscKM()
            LieXSsetup()
            setColor()
        Else
            Me.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Year, start month, end month and warehouse of the last FillDG call, reused when another
    ''' account is picked from tscKMDM.
    ''' </summary>
    Private iCNian, iCYue, iCYue2, iCCangKuID As Integer
    ''' <summary>
    ''' Grid positions of the summary rows, filled in the order they are added: the opening row at
    ''' 0, then each month's total and year-to-date rows.
    ''' </summary>
    Private HJRowIndex(25) As Integer
    Private iHJ As Integer = 0
    ''' <summary>
    ''' Builds every row for months from the first available month to iEYue, even before iBYue, so
    ''' that totals and balances carry forward. It then computes the running balance, hides the
    ''' months before iBYue and blanks zero cells. bFromTscKMDM skips the column hiding and the sort
    ''' settings, which the first fill has already applied.
    ''' </summary>
    Public Sub FillDG(ByVal sKMDM As String, ByVal iNian As Integer, ByVal iBYue As Integer, ByVal iEYue As Integer, ByVal iCangkuID As Integer, Optional ByVal bAll As Boolean = True, Optional ByVal bSL As Boolean = True, Optional ByVal sCangKu As String = "", Optional ByVal bBKWCK As Boolean = True, Optional ByVal bBKFPK As Boolean = True, Optional ByVal bFromTscKMDM As Boolean = False)
        Dim i As Integer, j As Integer, iCNian2 As Integer
        ' Kept for the 日记帐 button and for refills, so they use the same account, warehouse and
        ' exclusions.
        sKMDMRJ = sKMDM
        iCangKuRJ = iCangkuID
        sCangKuRJ = sCangKu
        bWCK = bBKWCK
        bFPK = bBKFPK
        iCNian = iNian
        iCYue = iBYue
        iCYue2 = iEYue
        iCCangKuID = iCangkuID
        Dim sKMDMSql As String = Replace(sKMDM, "'", "''")
        Dim oleMDBrw As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        If bKM Then
            Dim sKMQM As String = oleMDBrw.Reader("select KMQM from KMDM where KMDM = '" + sKMDMSql + "' and Nian=" + iNian.ToString).Tables(0).Rows(0).Item(0)
            Label2.Text = ("公司: " + FKG.myselfG.QiYeMingCheng)
            lblKM.Text = ("科目: " + sKMDM + "  " + sKMQM)
            Label7.Text = ("仓库: " + sCangKu)
            Label3.Text = "日期: " + iNian.ToString + "年" + iBYue.ToString + "月" + " -- " + iEYue.ToString + "月"
            Label4.Text = ("操作员: " + FKG.myselfG.YongHu)
            Label5.Text = "时间:　" + Today.ToShortDateString
        End If
        ' Uses iCNian, which must already be set above.
        FillDanWei(sKMDM)
        Dim sCKSql As String, sCKSql2 As String
        ' Warehouse 0 means all warehouses, optionally less those described as 外存库 or 废品库. Two
        ' fragments are built because the movement table names the column 仓库 and the balance table
        ' names it Cangkuid.
        If iCangkuID = 0 Then
            sCKSql = ""
            sCKSql2 = ""
            Dim rsCK As DataSet
            If bBKWCK Then
                rsCK = oleMDBrw.Reader("select ID from CangKuInfo where shuoming='外存库' ")
                For iCNian2 = 0 To rsCK.Tables(0).Rows.Count - 1
                    sCKSql &= " and 仓库<>" & rsCK.Tables(0).Rows(iCNian2).Item(0)
                    sCKSql2 &= " and Cangkuid<>" & rsCK.Tables(0).Rows(iCNian2).Item(0)
                Next
            End If
            If bBKFPK Then
                rsCK = oleMDBrw.Reader("select ID from CangKuInfo where shuoming='废品库' ")
                For iCNian2 = 0 To rsCK.Tables(0).Rows.Count - 1
                    sCKSql &= " and 仓库<>" & rsCK.Tables(0).Rows(iCNian2).Item(0)
                    sCKSql2 &= " and Cangkuid<>" & rsCK.Tables(0).Rows(iCNian2).Item(0)
                Next
            End If
        Else
            sCKSql = "  AND 仓库=" + iCangkuID.ToString
            sCKSql2 = "  AND Cangkuid=" + iCangkuID.ToString
        End If
        Dim sSql As String
        Dim rsMX As New DataTable
        Dim rsHJ As New DataSet
        Dim dgvDataView As DataView
        Dim ncjfsl As Double, jynclj As Double
        Dim dlj(9) As Double, dby(9) As Double
        For i = 0 To 9
            dlj(i) = 0 : dby(i) = 0
        Next
        Try
            oleMDBrw.oleConnect.Open()
        Catch ex As Exception
            MsgBox(ex.ToString)
            oleMDBrw.oleConnect.Close()
            Exit Sub
        End Try
        Dim iMinNian As Integer
        ' Months start at the enable month when the requested year is the enable year, and at
        ' January otherwise.
        If iNian = FKG.myselfG.dQiYongRiQi.Year Then
            iMinNian = FKG.myselfG.dQiYongRiQi.Month
        Else
            iMinNian = 1
        End If
        Dim iNian3 As Short
        For iNian3 = iMinNian To iEYue
            Dim rsYUE As New DataSet
            ' Grouping by date, number and summary merges the lines of one voucher into one row.
            ' Each unit price is amount over quantity, with 0 when the quantity is 0. The 1.11
            ' literals only give the balance columns a numeric type; the running-balance pass
            ' below fills them in.
            sSql = "SELECT 月份 AS 月, day(日期) AS 日, 编号, 摘要, " _
                 & "SUM(借方数量) as 借方数量, " _
                 & "case when  SUM(借方数量)=0 then 0 else SUM(借方金额)/SUM(借方数量) end  AS 借方单价, " _
                 & "SUM(借方金额) as 借方金额, " _
                 & "SUM(贷方数量) as 贷方数量, " _
                 & " case when  SUM(贷方数量)=0 then 0 else SUM(贷方金额)/SUM(贷方数量) end  AS 贷方单价," _
                 & "SUM(贷方金额) as 贷方金额," _
                 & "'' as [借/贷],1.11 as 结余数量,1.11 as 结余单价,1.11 as 结余金额 " _
                 & "FROM " & sMXB & " where 年份=" + iNian.ToString + " and 科目DM like '" + sKMDMSql + "%' and 月份=" + iNian3.ToString + sCKSql + " group by 月份,日期,编号,摘要 order by 日期,编号"
            Try
                oleMDBrw.oleCommand.CommandText = sSql
                oleMDBrw.oleDataAdapter.Fill(rsYUE)
            Catch ex As Exception
                MsgBox(ex.ToString)
                oleMDBrw.oleConnect.Close()
                Exit Sub
            End Try
            ' Appends this month's detail rows to rsMX. The first merge also gives rsMX its
            ' columns, which NewRow relies on below.
            rsMX.Merge(rsYUE.Tables(0))

            ' Only in the first month: the year-opening debit and credit totals from the balance
            ' table become a 月初余额 row, inserted at position 0.
            If iNian3 = iMinNian Then
                If iNian3 = 1 Then

                    sSql = "select isNull( sum(ncjfsl) , 0 ) as 借方数量, " _
                          & "case when  isNull( sum(ncjfsl) , 0 )=0 then 0 else sum(ncjfye) /sum(ncjfsl) end  AS 借方单价, " _
                          & "isNull( sum(ncjfye), 0 ) as 借方金额, " _
                          & "isNull( sum(ncdfsl), 0 ) as 贷方数量, " _
                          & "case when  isNull( sum(ncdfsl), 0 )=0 then 0 else isNull( sum(ncdfye), 0 )/isNull( sum(ncdfsl), 0 ) end  AS 贷方单价, " _
                          & "isNull( sum(ncdfye), 0 ) as 贷方金额" _
                          & " from " & sYEB & "  where NIAN=" & iNian.ToString & " and KMDM='" & sKMDMSql & "'" & sCKSql2
                Else
                    sSql = "select isNull( sum(ncjfsl) , 0 ) as 借方数量, " _
                          & "case when  isNull( sum(ncjfsl) , 0 )=0 then 0 else sum(ncjfye) /sum(ncjfsl) end  AS 借方单价, " _
                          & "isNull( sum(ncjfye), 0 ) as 借方金额, " _
                          & "isNull( sum(ncdfsl), 0 ) as 贷方数量, " _
                          & "case when  isNull( sum(ncdfsl), 0 )=0 then 0 else isNull( sum(ncdfye), 0 )/isNull( sum(ncdfsl), 0 ) end  AS 贷方单价, " _
                          & "isNull( sum(ncdfye), 0 ) as 贷方金额" _
                          & " from " & sYEB & "  where NIAN=" & iNian.ToString & " and KMDM='" & sKMDMSql & "'" & sCKSql2
                End If

                Try
                    oleMDBrw.oleCommand.CommandText = sSql
                    oleMDBrw.oleDataAdapter.Fill(rsHJ)
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    oleMDBrw.oleConnect.Close()
                    Exit Sub
                End Try
                Dim dxncye(5) As Double
                If IsNothing(rsHJ) OrElse rsHJ.Tables(0).Rows.Count = 0 Then
                    dxncye(0) = 0 : dxncye(1) = 0 : dxncye(2) = 0 : dxncye(3) = 0 : dxncye(4) = 0 : dxncye(5) = 0
                Else
                    dxncye(0) = rsHJ.Tables(0).Rows(0).Item(0) '借
                    dxncye(1) = rsHJ.Tables(0).Rows(0).Item(1)
                    dxncye(2) = rsHJ.Tables(0).Rows(0).Item(2)
                    dxncye(3) = rsHJ.Tables(0).Rows(0).Item(3) '贷
                    dxncye(4) = rsHJ.Tables(0).Rows(0).Item(4)
                    dxncye(5) = rsHJ.Tables(0).Rows(0).Item(5)
                End If

                Dim dgRow As DataRow
                dgRow = rsMX.NewRow
                dgRow.Item(0) = iNian3
                dgRow.Item(1) = DBNull.Value
                dgRow.Item(2) = DBNull.Value
                dgRow.Item(3) = "月初余额"
                dgRow.Item(4) = DBNull.Value
                dgRow.Item(5) = DBNull.Value
                dgRow.Item(6) = DBNull.Value
                dgRow.Item(7) = DBNull.Value
                dgRow.Item(8) = DBNull.Value
                dgRow.Item(9) = DBNull.Value
                ' The side comes from comparing amounts (index 2 against 5). The balance quantity
                ' is the debit quantity minus the credit quantity, negated on the credit side. For
                ' example, amounts 1000 and 200 with quantities 10 and 2 give 借, quantity 8,
                ' amount 800 and unit price 100.
                If dxncye(2) > dxncye(5) Then
                    dgRow.Item(10) = "借"
                    dgRow.Item(11) = dxncye(0) - dxncye(3)
                ElseIf dxncye(2) < dxncye(5) Then
                    dgRow.Item(10) = "贷"
                    dgRow.Item(11) = dxncye(3) - dxncye(0)
                Else
                    dgRow.Item(10) = "平"
                    dgRow.Item(11) = dxncye(0) - dxncye(3)
                End If
                dgRow.Item(13) = Math.Abs(dxncye(2) - dxncye(5))
                If dgRow.Item(11) = 0 Then
                    dgRow.Item(12) = 0
                Else
                    dgRow.Item(12) = Math.Abs(dgRow.Item(13) / dgRow.Item(11))
                End If
                rsMX.Rows.InsertAt(dgRow, 0)
                HJRowIndex(iHJ) = 0
                iHJ = 1
            End If

            '-----------算本月合计---------
            sSql = "SELECT isNull( sum(借方数量) , 0 ) ,isNull( sum(借方金额) , 0 ) , isNull( sum(贷方数量) , 0 ) ,isNull( sum(贷方金额) , 0 ) FROM " & sMXB & " where 年份=" + iNian.ToString + " and 科目DM like '" + sKMDMSql + "%' and 月份=" + iNian3.ToString + sCKSql
            ' A fresh DataSet keeps these totals in Tables(0) instead of adding to the rows of the
            ' earlier query.
            rsHJ.Clear()
            rsHJ = New DataSet
            Try
                oleMDBrw.oleCommand.CommandText = sSql
                oleMDBrw.oleDataAdapter.Fill(rsHJ)
            Catch ex As Exception
                MsgBox(ex.ToString)
                oleMDBrw.oleConnect.Close()
                Exit Sub
            End Try

            If IsNothing(rsHJ) OrElse rsHJ.Tables(0).Rows.Count = 0 Then
                dby(0) = 0 : dby(1) = 0 : dby(2) = 0 : dby(3) = 0
            Else
                dby(0) = rsHJ.Tables(0).Rows(0).Item(0)
                ' dlj keeps a running sum over the looped months, which becomes the 本年累计 row
                ' below.
                dlj(0) += dby(0)
                dby(1) = rsHJ.Tables(0).Rows(0).Item(1)
                dlj(1) += dby(1)
                dby(2) = rsHJ.Tables(0).Rows(0).Item(2)
                dlj(2) += dby(2)
                dby(3) = rsHJ.Tables(0).Rows(0).Item(3)
                dlj(3) += dby(3)
            End If

            ' The monthly total carries movement sums only; its balance is copied from the row
            ' above it in the pass below.
            Dim dgRow2 As DataRow
            dgRow2 = rsMX.NewRow
            dgRow2.Item(0) = iNian3
            dgRow2.Item(1) = DBNull.Value
            dgRow2.Item(2) = DBNull.Value
            dgRow2.Item(3) = "本月合计"
            dgRow2.Item(4) = dby(0)
            dgRow2.Item(5) = DBNull.Value
            dgRow2.Item(6) = dby(1)
            dgRow2.Item(7) = dby(2)
            dgRow2.Item(8) = DBNull.Value
            dgRow2.Item(9) = dby(3)
            rsMX.Rows.Add(dgRow2)
            HJRowIndex(iHJ) = rsMX.Rows.Count - 1
            iHJ += 1
            '-----------算本年累计----------
            Dim dgRow0 As DataRow
            dgRow0 = rsMX.NewRow
            dgRow0.Item(0) = iNian3
            dgRow0.Item(1) = DBNull.Value
            dgRow0.Item(2) = DBNull.Value
            dgRow0.Item(3) = "本年累计"
            dgRow0.Item(4) = dlj(0)
            dgRow0.Item(5) = DBNull.Value
            dgRow0.Item(6) = dlj(1)
            dgRow0.Item(7) = dlj(2)
            dgRow0.Item(8) = DBNull.Value
            dgRow0.Item(9) = dlj(3)
            rsMX.Rows.Add(dgRow0)
            HJRowIndex(iHJ) = rsMX.Rows.Count - 1
            iHJ += 1
            '-----------end of 本年累计---------
        Next
        oleMDBrw.oleConnect.Close()

        ' Hiding the 本年累计 rows lets each row take its balance from the detail row or monthly total
        ' directly before it.
        dgvDataView = rsMX.DefaultView
        dgvDataView.RowFilter = "摘要<>'本年累计'"
        Dim iIndex As Short
        ' Starts at 1 because row 0 is the opening row, whose balance is already set. On a row
        ' from the previous side, 借 or 平 adds the debit and subtracts the credit, while 贷 does the
        ' reverse. The sign of the new amount picks the side, and a negative result flips the side
        ' and the sign of the quantity. For example, prior 借 1000 for 10, then debit 500 for 5 and
        ' credit 300 for 3, gives 借 1200 for 12 at 100.
        For iIndex = 1 To dgvDataView.Count - 1
            If dgvDataView.Item(iIndex).Item("摘要") = "本月合计" Then
                dgvDataView.Item(iIndex).Item(13) = dgvDataView.Item(iIndex - 1).Item(13)
                dgvDataView.Item(iIndex).Item(12) = dgvDataView.Item(iIndex - 1).Item(12)
                dgvDataView.Item(iIndex).Item(11) = dgvDataView.Item(iIndex - 1).Item(11)
                dgvDataView.Item(iIndex).Item(10) = dgvDataView.Item(iIndex - 1).Item(10)
            Else
                If dgvDataView.Item(iIndex - 1).Item(10) = "借" Then
                    ncjfsl = dgvDataView.Item(iIndex - 1).Item(13) + dgvDataView.Item(iIndex).Item(6) - dgvDataView.Item(iIndex).Item(9)
                    jynclj = dgvDataView.Item(iIndex - 1).Item(11) + dgvDataView.Item(iIndex).Item(4) - dgvDataView.Item(iIndex).Item(7)
                    If ncjfsl > 0 Then
                        dgvDataView.Item(iIndex).Item(13) = ncjfsl
                        dgvDataView.Item(iIndex).Item(11) = jynclj
                        dgvDataView.Item(iIndex).Item(10) = "借"
                    ElseIf ncjfsl < 0 Then
                        dgvDataView.Item(iIndex).Item(10) = "贷"
                        dgvDataView.Item(iIndex).Item(13) = Math.Abs(ncjfsl)
                        dgvDataView.Item(iIndex).Item(11) = -jynclj
                    Else
                        dgvDataView.Item(iIndex).Item(10) = "平"
                        dgvDataView.Item(iIndex).Item(13) = 0
                        dgvDataView.Item(iIndex).Item(11) = jynclj
                    End If

                ElseIf dgvDataView.Item(iIndex - 1).Item(10) = "贷" Then
                    ncjfsl = dgvDataView.Item(iIndex - 1).Item(13) - dgvDataView.Item(iIndex).Item(6) + dgvDataView.Item(iIndex).Item(9)
                    jynclj = dgvDataView.Item(iIndex - 1).Item(11) - dgvDataView.Item(iIndex).Item(4) + dgvDataView.Item(iIndex).Item(7)
                    If ncjfsl > 0 Then
                        dgvDataView.Item(iIndex).Item(13) = ncjfsl
                        dgvDataView.Item(iIndex).Item(11) = jynclj
                        dgvDataView.Item(iIndex).Item(10) = "贷"
                    ElseIf ncjfsl < 0 Then
                        dgvDataView.Item(iIndex).Item(10) = "借"
                        dgvDataView.Item(iIndex).Item(13) = Math.Abs(ncjfsl)
                        dgvDataView.Item(iIndex).Item(11) = -jynclj
                    Else
                        dgvDataView.Item(iIndex).Item(10) = "平"
                        dgvDataView.Item(iIndex).Item(13) = 0
                        dgvDataView.Item(iIndex).Item(11) = jynclj
                    End If
                ElseIf dgvDataView.Item(iIndex - 1).Item(10) = "平" Then
                    ncjfsl = dgvDataView.Item(iIndex - 1).Item(13) + dgvDataView.Item(iIndex).Item(6) - dgvDataView.Item(iIndex).Item(9)

                    jynclj = dgvDataView.Item(iIndex - 1).Item(11) + dgvDataView.Item(iIndex).Item(4) - dgvDataView.Item(iIndex).Item(7)
                    If ncjfsl > 0 Then
                        dgvDataView.Item(iIndex).Item(10) = "借"
                        dgvDataView.Item(iIndex).Item(13) = ncjfsl
                        dgvDataView.Item(iIndex).Item(11) = jynclj
                    ElseIf ncjfsl < 0 Then
                        dgvDataView.Item(iIndex).Item(10) = "贷"
                        dgvDataView.Item(iIndex).Item(13) = -ncjfsl
                        dgvDataView.Item(iIndex).Item(11) = -jynclj
                    Else
                        dgvDataView.Item(iIndex).Item(10) = "平"
                        dgvDataView.Item(iIndex).Item(13) = ncjfsl
                        dgvDataView.Item(iIndex).Item(11) = jynclj
                    End If
                Else
                    MsgBox("wrong")
                End If
                ' A zero quantity gives a unit price of 0 instead of dividing by zero.
                If dgvDataView.Item(iIndex).Item(11) = 0 Then
                    dgvDataView.Item(iIndex).Item(12) = 0
                Else
                    dgvDataView.Item(iIndex).Item(12) = Math.Abs(dgvDataView.Item(iIndex).Item(13) / dgvDataView.Item(iIndex).Item(11))
                End If
            End If
        Next
        dgvDataView.RowFilter = Nothing

        ' Shows only the months from iBYue on, plus the previous month's total row. That row sorts
        ' first and is relabelled 月初余额 with its movement cleared, so its closing balance becomes
        ' the opening balance. The change is written to the underlying row.
        If iBYue > 1 Then
            dgvDataView.RowFilter = "月>=" + iBYue.ToString + " or (月=" + (iBYue - 1).ToString + " and 摘要='本月合计')"
            dgvDataView.Item(0).Item("月") = iBYue
            dgvDataView.Item(0).Item("摘要") = "月初余额"
            dgvDataView.Item(0).Item("借方数量") = DBNull.Value
            dgvDataView.Item(0).Item("借方单价") = DBNull.Value
            dgvDataView.Item(0).Item("借方金额") = DBNull.Value
            dgvDataView.Item(0).Item("贷方数量") = DBNull.Value
            dgvDataView.Item(0).Item("贷方单价") = DBNull.Value
            dgvDataView.Item(0).Item("贷方金额") = DBNull.Value
        End If
        ' From column 4 on, zero values become DBNull so the cells show blank. Column 10, the side
        ' text, is left as is, and the empty-string test keeps DBNull cells from being compared
        ' with 0.
        For i = 0 To dgvDataView.Count - 1
            For j = 4 To dgvDataView.Table.Columns.Count - 1
                If j <> 10 AndAlso dgvDataView.Item(i).Item(j).ToString <> "" AndAlso dgvDataView.Item(i).Item(j) = 0 Then dgvDataView.Item(i).Item(j) = DBNull.Value
            Next
        Next
        dgMX.DataSource = dgvDataView
        If bFromTscKMDM Then Exit Sub
        ' Without quantities, the quantity and unit-price columns for debit, credit and balance
        ' are hidden.
        If bSL Then
        Else
            dgMX.Columns(4).Visible = False
            dgMX.Columns(5).Visible = False
            dgMX.Columns(7).Visible = False
            dgMX.Columns(8).Visible = False
            dgMX.Columns(11).Visible = False
            dgMX.Columns(12).Visible = False
        End If
        TiaoZhengLie()
    End Sub
    ''' <summary>
    ''' Rows without a day are the opening, monthly total and year-to-date rows, which are all built
    ''' with a null day; they get the highlight color.
    ''' </summary>
    Private Sub setColor()
        Dim i As Integer
        For i = 0 To dgMX.RowCount - 1
            If IsDBNull(dgMX.Rows(i).Cells(1).Value) Then dgMX.Rows(i).DefaultCellStyle.BackColor = FKG.myselfG.HJColor(Color.AliceBlue, False)
        Next
    End Sub
    ''' <summary>
    ''' Sorting is turned off because the balances depend on the row order.
    ''' </summary>
    Private Sub TiaoZhengLie()
        Dim i As Integer
        With dgMX
            For i = 0 To .Columns.Count - 1
                .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End With
    End Sub

    ''' <summary>
    ''' Pass True when FillDG will be called before the form is shown.
    ''' </summary>
    Public Sub New(Optional ByVal bKMDM As Boolean = False)
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        bKM = bKMDM

    End Sub
    Private Sub 关闭_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关闭.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Export thread; the closing and account-change handlers check whether it is still running.
    ''' </summary>
    Dim th As System.Threading.Thread

    ''' <summary>
    ''' The export runs off the UI thread while it reads dgMX.
    ''' </summary>
    Private Sub 导出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 导出.Click
        th = New Threading.Thread(New Threading.ThreadStart(AddressOf FKPOUT))
        th.Start()
    End Sub
    Private Sub FKPOUT()
        Dim FKPout As New FKPrn.ImportOut
        FKPout.Importout(dgMX, "", True, 1, 1)
    End Sub

    ''' <summary>
    ''' Refuses to close while the export thread is alive.
    ''' </summary>
    Private Sub KMYE_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If IsNothing(th) Then

        ElseIf th.IsAlive Then
            MsgBox("正在向Excel导出数据，请稍候...", MsgBoxStyle.Information, My.Application.Info.Title)
            e.Cancel = True
        End If
    End Sub
    Private Sub KMMXZ_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        System.GC.Collect()
    End Sub
    Private Sub 列设置_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 列设置.Click
        SetupLie(dgMX, "")
    End Sub
    ''' <summary>
    ''' Applies the column layout saved under iniKCMXLie in FKLIESET.XML; SetupLie writes that same
    ''' key.
    ''' </summary>
    Private Sub LieXSsetup()
        Dim mysetup As New FKXSLie.LieSetup(dgMX, True, True, New FKSetting.XMLRWer(My.Application.Info.DirectoryPath + "\FKLIESET.XML", True, "LieSetup ", False).Read("iniKCMXLie", "Biao", "BiaoSetup"))
        mysetup.SetLie(False)
    End Sub
    Private Sub SetupLie(ByRef dgv As DataGridView, ByVal sMorenlie As String)
        Dim mysetup As New FKXSLie.LieSetup(dgv, True, True, sMorenlie)
        If mysetup.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim myXMLRWer As New FKSetting.XMLRWer(My.Application.Info.DirectoryPath + "\FKLIESET.XML", True, "LieSetup ", False)
            myXMLRWer.SaveInnerText("iniKCMXLie", mysetup.sSave, "Biao", "BiaoSetup")
        End If
    End Sub

    ''' <summary>
    ''' The layout is reapplied on resize once Load has finished.
    ''' </summary>
    Private Sub GZMXZ_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If bLoad Then LieXSsetup()
    End Sub
    ''' <summary>
    ''' Inputs of the last FillDG call, passed on to the 日记帐 window and used when refilling for
    ''' another account.
    ''' </summary>
    Dim sKMDMRJ As String, iCangKuRJ As Integer, sCangKuRJ As String, bWCK As Boolean = True, bFPK As Boolean = True

    ''' <summary>
    ''' Rebuilds the grid for the chosen account with the stored year, months, warehouse and
    ''' exclusions. Remove(0, 4) strips the "仓库: " prefix that FillDG writes to Label7, leaving the
    ''' warehouse name.
    ''' </summary>
    Private Sub tscKMDM_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tscKMDM.SelectedIndexChanged
        If bValided Then Exit Sub
        If Not IsNothing(th) AndAlso th.IsAlive Then
            MsgBox("正在向Excel导出数据，请稍候...", MsgBoxStyle.Information, My.Application.Info.Title)
            Exit Sub
        End If
        lblKM.Text = tscKMDM.Text
        FillDG(FKF.FKF.getKMDMfromQM(tscKMDM.Text, " "), iCNian, iCYue, iCYue2, iCCangKuID, , , Label7.Text.Remove(0, 4), bWCK, bFPK, True)
        setColor()
    End Sub
    ''' <summary>
    ''' Lists the accounts that match sKMTJ for the stored year as code, three spaces and name, the
    ''' same form getKMDM writes back.
    ''' </summary>
    Private Sub FilltscKM()
        Dim rsKMDM As DataSet
        Dim iI As Integer
        Dim oleMDBrw As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        rsKMDM = oleMDBrw.Reader("select KMDM + '   ' + KMMC from KMDM where " & sKMTJ & " AND Nian=" + iCNian.ToString + " order by KMDM")
        For iI = 0 To rsKMDM.Tables(0).Rows.Count - 1
            tscKMDM.Items.Add(rsKMDM.Tables(0).Rows(iI).Item(0).ToString)
        Next
    End Sub
    Private Sub FillDanWei(ByVal sKMDM As String)
        Dim oleMDBrw As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        lblSLDW.Text = "单位: " + oleMDBrw.Reader("select SLDW from KMDM where KMDM='" + Replace(sKMDM, "'", "''") + "' and Nian=" + iCNian.ToString).Tables(0).Rows(0).Item(0).ToString
    End Sub

    ''' <summary>
    ''' Only detail rows have a day, so summary rows open no voucher; column 2 holds the voucher
    ''' number.
    ''' </summary>
    Private Sub 查看单证_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 查看单证.Click
        If IsDBNull(dgMX.CurrentRow.Cells(1).Value) Then Exit Sub
        Dim myCKDZ As New FKCKDZ.FKCKDZ(dgMX.CurrentRow.Cells(2).Value)
        myCKDZ.ShowDialog()
    End Sub

    ''' <summary>
    ''' The journal gets this ledger's tables and account filter, plus the account, period and
    ''' warehouse of the last fill.
    ''' </summary>
    Private Sub 日记帐_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 日记帐.Click
        Dim myKCRJZ As New KCRJZ(True)
        myKCRJZ.sMXB = sMXB : myKCRJZ.sYEB = sYEB : myKCRJZ.sKMTJ = sKMTJ
        myKCRJZ.FillDG(sKMDMRJ, iCNian, iCYue, iCYue2, iCangKuRJ, True, True, sCangKuRJ, bWCK, bFPK, False)
        myKCRJZ.ShowDialog()
    End Sub

    Private Sub dgMX_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgMX.CellDoubleClick
        查看单证_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Enter with no list item selected opens the account picker. bValided stops the text change
    ''' from refilling the grid early, and the refill is then called once directly.
    ''' </summary>
    Private Sub tscKMDM_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tscKMDM.KeyDown
        If e.KeyCode = Keys.Enter Then
            tscKMDM.DroppedDown = True
            If tscKMDM.SelectedIndex = -1 Then
                bValided = True
                getKMDM()
                bValided = False
                If tscKMDM.Text <> "   " OrElse IsNothing(tscKMDM.Text) Then
                    tscKMDM_SelectedIndexChanged(sender, e)
                End If
            Else
                tscKMDM_SelectedIndexChanged(sender, e)
            End If
        End If
    End Sub
    ''' <summary>
    ''' While True, the SelectedIndexChanged handler returns at once.
    ''' </summary>
    Dim bValided As Boolean = False
    ''' <summary>
    ''' Writes the picked account's code and name to the combo text, separated by three spaces.
    ''' </summary>
    Private Sub getKMDM()
        Dim myFKXKM As New WELVIREN.FKXKM(sKMTJ, False, True)
        myFKXKM.sKey = tscKMDM.Text
        myFKXKM.ShowDialog()
        tscKMDM.Text = myFKXKM.myKM.sKMDM + "   " + myFKXKM.myKM.sKMMC
    End Sub
End Class
