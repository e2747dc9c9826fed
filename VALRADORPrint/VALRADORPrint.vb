' Lets the user move accounts for a chosen year from an available grid (dgvKM) into a selected
' grid (dgvYXKM), then builds a ledger for each selected account and previews it, prints it or
' exports it to Excel templates. FillKM fills the available list and the move buttons shuffle rows
' between the two grids. FillDG turns voucher and opening-balance data into a DataView of detail,
' opening, monthly-total and year-to-date rows with a running balance. Print, preview and export
' work runs on new threads that set bPrint, which blocks closing the form. Exports must call
' openExcel before writing and closeExcel in Finally, since both share eApp, eBook and eSheet.
Imports FKG
Imports FKG.myselfG
Imports MDBReadWrite
Imports System.Threading
Imports Excel = Microsoft.Office.Interop.Excel
''' <summary>
''' A Windows form whose worker routines read its grids, radio buttons and spinners directly from
''' background threads.
''' </summary>
Public Class VALRADORPrint
    ''' <summary>
    ''' Set to True at the start of each worker routine and back to False at its end; while True,
    ''' FormClosing cancels and the Close button does nothing.
    ''' </summary>
    Dim bPrint As Boolean = False
    ''' <summary>
    ''' Holds the dt row positions of the opening, monthly-total and year-to-date rows added by
    ''' FillDG, and serves as FillDG's lock object. With iEndSL = 1 and iEYue = 12, FillDG writes 1
    ''' + 2 × 12 = 25 entries, which exactly fills indexes 0 to 24.
    ''' </summary>
    Dim indexHJ(24) As Integer '存放横线的地方
    ''' <summary>
    ''' Next free slot in indexHJ; FillDG resets it to 0 on each call.
    ''' </summary>
    Dim iHj As Integer = 0 '横线数量
    ''' <summary>
    ''' Keeps the form and its controls alive while a background print or export thread is still
    ''' reading them.
    ''' </summary>
    Private Sub VALRADORPrint_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If bPrint Then
            e.Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' The year spinner runs from the year of dQiYongRiQi to NianFen and starts at NianFen. The
    ''' first list uses filter 2 (ZYGS='6').
    ''' </summary>
    Private Sub VALRADORPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = myselfG.FKIcon()
        nuYear.Minimum = CType(myselfG.dQiYongRiQi.Year, Decimal)
        nuYear.Maximum = CType(myselfG.NianFen, Decimal)
        nuYear.Value = CType(myselfG.NianFen, Decimal)
        FillKM(myselfG.NianFen, 2, True)
    End Sub
    ''' <summary>
    ''' Clears both grids, so changing the year or list type discards the current selection, and
    ''' then refills dgvKM. iSL chooses the filter: 1 or any unknown value means no extra condition,
    ''' 2 means ZYGS='6', 3 means ZYGS='7', and 4 runs its own query for top-level codes.
    ''' </summary>
    Private Sub FillKM(ByVal iYear As Integer, ByVal iSL As Short, Optional ByVal bLoad As Boolean = False)
        dgvKM.Rows.Clear()
        dgvYXKM.Rows.Clear()
        Dim i As Integer
        Dim ds As DataSet
        Dim MR As New MDBReadWrite.MDBReadWrite(asasR)
        Dim sskm As String
        Dim dsYJ As DataSet
        Dim j As Integer
        Select Case iSL
            Case 1 '全部科目
                sskm = " "
            Case 2 '三栏式科目
                sskm = " and KMDM.ZYGS='6'"
            Case 3 '数量金额式科目
                sskm = " and KMDM.ZYGS='7'"
            ' Keeps only codes whose length equals the first digit of sKMJS, and joins PZ by
            ' prefix (charindex = 1). For example, if that digit is 4, code "1001" matches voucher
            ' accounts "1001" and "100101".
            Case 4
                dsYJ = MR.Reader("select distinct KMDM.KMDM,KMDM.KMMC,KMDM.KMQM from KMDM " & _
                " join PZ on charindex(kmdm.KMDM,PZ.科目)=1 and KMDM.Nian=PZ.年份 and len(KMDM.KMDM)=" & _
                CInt(sKMJS.Substring(0, 1)) & _
                " and kmdm.nian=" & iYear & _
                " union select distinct KMDM.KMDM,KMDM.KMMC,KMDM.KMQM from KMDM " & _
                " join kmye on kmdm.KMDM=kmye.kmdm and KMDM.Nian=KMYE.nian and kmdm.SFMJ='true' " & _
                " and len(KMDM.KMDM)=" & _
                CInt(sKMJS.Substring(0, 1)) & _
                " and kmdm.nian=" & iYear & _
                " where KMYE.ncjfye<>0" & _
                " union select distinct KMDM.KMDM,KMDM.KMMC,KMDM.KMQM from KMDM " & _
                " join kmye on kmdm.KMDM=kmye.kmdm and KMDM.Nian=KMYE.nian and kmdm.SFMJ='true' " & _
                " and len(KMDM.KMDM)=" & _
                CInt(sKMJS.Substring(0, 1)) & _
                " and kmdm.nian=" & iYear & _
                " where KMYE.ncdfye<>0 ")
                '填入
                For j = 0 To dsYJ.Tables(0).Rows.Count - 1
                    dgvKM.Rows.Add(dsYJ.Tables(0).Rows(j)(0), dsYJ.Tables(0).Rows(j)(1), dsYJ.Tables(0).Rows(j)(2))
                Next
                ' Returning here stops the general query below from appending a second list to
                ' dgvKM.
                Exit Sub

            Case Else
                sskm = " "
        End Select
        ' A UNION of three sets: accounts with vouchers in PZ for the year (exact code match), and
        ' SFMJ='true' accounts whose KMYE row has a non-zero ncjfye or a non-zero ncdfye. UNION
        ' removes duplicates, so an account found in more than one set is listed once. sskm is
        ' appended inside each join condition.
        ds = MR.Reader("select distinct KMDM.KMDM,KMDM.KMMC,KMDM.KMQM from KMDM " & _
                                " join PZ on kmdm.KMDM=PZ.科目 and KMDM.Nian=PZ.年份 and kmdm.nian=" & iYear & _
                                sskm & _
                                " union select distinct KMDM.KMDM,KMDM.KMMC,KMDM.KMQM from KMDM " & _
                                " join kmye on kmdm.KMDM=kmye.kmdm and KMDM.Nian=KMYE.nian and kmdm.SFMJ='true' " & _
                                " and kmdm.nian=" & iYear & _
                                sskm & _
                                " where KMYE.ncjfye<>0" & _
                                " union select distinct KMDM.KMDM,KMDM.KMMC,KMDM.KMQM from KMDM " & _
                                " join kmye on kmdm.KMDM=kmye.kmdm and KMDM.Nian=KMYE.nian and kmdm.SFMJ='true' " & _
                                " and kmdm.nian=" & iYear & _
                                sskm & _
                                " where KMYE.ncdfye<>0 ")
        ' Grid cells 0, 1 and 2 receive KMDM, KMMC and KMQM. Later code uses cell 0 as the account
        ' code for FillDG and cell 2 as the report caption.
        For i = 0 To ds.Tables(0).Rows.Count - 1
            dgvKM.Rows.Add(ds.Tables(0).Rows(i)(0), ds.Tables(0).Rows(i)(1), ds.Tables(0).Rows(i)(2))
        Next
    End Sub
    ''' <summary>
    ''' Ignored while a worker thread is running (bPrint True).
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If bPrint Then
        Else
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Copies every available row into the selection, empties the source grid, and re-sorts the
    ''' selection by code (cell 0).
    ''' </summary>
    Private Sub btnAddAllKM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAllKM.Click
        Dim I As Integer
        For I = 0 To dgvKM.Rows.Count - 1
            dgvYXKM.Rows.Add(dgvKM.Rows(I).Cells(0).Value, dgvKM.Rows(I).Cells(1).Value, dgvKM.Rows(I).Cells(2).Value)
        Next
        dgvKM.Rows.Clear()

        dgvYXKM.Sort(dgvYXKM.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
    End Sub
    ''' <summary>
    ''' Moves only the current row; nothing happens when no row is current.
    ''' </summary>
    Private Sub btnAddKM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddKM.Click
        If IsNothing(dgvKM.CurrentRow) Then Exit Sub
        dgvYXKM.Rows.Add(dgvKM.CurrentRow.Cells(0).Value, dgvKM.CurrentRow.Cells(1).Value, dgvKM.CurrentRow.Cells(2).Value)
        dgvKM.Rows.Remove(dgvKM.CurrentRow)

        dgvYXKM.Sort(dgvYXKM.Columns(0), System.ComponentModel.ListSortDirection.Ascending)

    End Sub
    ''' <summary>
    ''' The reverse of btnAddKM: returns the current selected row to the available list, kept sorted
    ''' by code.
    ''' </summary>
    Private Sub btnDelKM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelKM.Click
        If IsNothing(dgvYXKM.CurrentRow) Then Exit Sub
        dgvKM.Rows.Add(dgvYXKM.CurrentRow.Cells(0).Value, dgvYXKM.CurrentRow.Cells(1).Value, dgvYXKM.CurrentRow.Cells(2).Value)
        dgvYXKM.Rows.Remove(dgvYXKM.CurrentRow)

        dgvKM.Sort(dgvKM.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
    End Sub
    ''' <summary>
    ''' Returns every selected row to the available list, then re-sorts it by code.
    ''' </summary>
    Private Sub btnDelAllKM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelAllKM.Click
        Dim I As Integer
        For I = 0 To dgvYXKM.Rows.Count - 1
            dgvKM.Rows.Add(dgvYXKM.Rows(I).Cells(0).Value, dgvYXKM.Rows(I).Cells(1).Value, dgvYXKM.Rows(I).Cells(2).Value)
        Next
        dgvYXKM.Rows.Clear()

        dgvKM.Sort(dgvKM.Columns(0), System.ComponentModel.ListSortDirection.Ascending)

    End Sub
    ''' <summary>
    ''' Printing requires at least one selected account and a closed period for the last month of
    ''' the range.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Dim ds As DataSet
        Dim myT As Thread

        If dgvYXKM.Rows.Count = 0 Then
            Exit Sub
        End If
        Dim MR As New MDBReadWrite.MDBReadWrite(asasR)

        ' The period key is the year followed by the two-digit end month; month 3 becomes "03" and
        ' month 12 stays "12". Only this single month's JieZhang flag is read.
        ds = MR.Reader("select JieZhang from FKZQ where ny='" & _
                       nuYear.Value.ToString & _
                       nuMaxMonth.Value.ToString.PadLeft(2, "0"c) & "'")
        ' Continues only when JieZhang is True; otherwise the user is told to close the period
        ' first.
        If ds.Tables(0).Rows(0).Item(0) = True Then
        Else
            MsgBox("您要打印的账期中，还有月份没有结账，请先结账再打印！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "结账提示")
            Exit Sub
        End If

        ' The thread is started and not awaited, so the UI stays responsive; bPrint guards the
        ' form until Print finishes.
        myT = New Thread(AddressOf Print)
        myT.Start()

    End Sub

    ''' <summary>
    ''' Unlike printing, the preview does not check whether the period is closed.
    ''' </summary>
    Private Sub btnPrintview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintview.Click
        Dim myT As Thread
        If dgvYXKM.Rows.Count = 0 Then
            Exit Sub
        End If

        myT = New Thread(AddressOf PrintView)
        myT.Start()
    End Sub
    ''' <summary>
    ''' For each selected account, builds an FKPrn.Print job with a template chosen by the radio
    ''' buttons: rbJia and rbAll both use the 甲式 file, rbYi uses 乙式, and anything else uses 总分类帐. It
    ''' then fills the job from FillDG and previews it. Accounts are handled one after another in
    ''' grid order.
    ''' </summary>
    Private Sub PrintView()
        bPrint = True
        Dim i As Integer
        For i = 0 To dgvYXKM.Rows.Count - 1
            Dim printFz As FKPrn.Print
            printFz = New FKPrn.Print("报表", 0, 1, "")
            If rbJia.Checked Then
                printFz.sGeShiFile = "甲式明细分类帐_FKSYS.xls"
            ElseIf rbAll.Checked Then
                printFz.sGeShiFile = "甲式明细分类帐_FKSYS.xls"
            ElseIf rbYi.Checked Then
                printFz.sGeShiFile = "乙式明细分类帐_FKSYS.xls"
            Else
                printFz.sGeShiFile = "总分类帐_FKSYS.xls"
            End If
            printFz.bDeleteLast = False
            ' The caption comes from cell 2 (KMQM), and the period text is built from the year and
            ' month spinners.
            printFz.sKMDMBB = dgvYXKM.Rows(i).Cells(2).Value
            printFz.sZQ = nuYear.Value & " 年　" & nuMinMonth.Value & " 月至 " & nuMaxMonth.Value & " 月"
            ' bAll = False limits the data to voucher rows whose 记帐 column is non-empty.
            printFz.dvBaoBiao = FillDG(dgvYXKM.Rows(i).Cells(0).Value, nuYear.Value, nuMinMonth.Value, nuMaxMonth.Value, False, True, False)
            ' FillDG returns Nothing after a database error, and this stops processing the
            ' remaining accounts.
            If IsNothing(printFz.dvBaoBiao) Then Exit For
            printFz.PrintPreview(False)
        Next
        bPrint = False
    End Sub
    ''' <summary>
    ''' Identical to PrintView except that each job is sent to the printer through Print() instead
    ''' of being previewed.
    ''' </summary>
    Private Sub Print()
        bPrint = True
        Dim i As Integer
        For i = 0 To dgvYXKM.Rows.Count - 1
            Dim printFz As FKPrn.Print
            printFz = New FKPrn.Print("报表", 0, 1, "")
            If rbJia.Checked Then
                printFz.sGeShiFile = "甲式明细分类帐_FKSYS.xls"
            ElseIf rbAll.Checked Then
                printFz.sGeShiFile = "甲式明细分类帐_FKSYS.xls"
            ElseIf rbYi.Checked Then
                printFz.sGeShiFile = "乙式明细分类帐_FKSYS.xls"
            Else
                printFz.sGeShiFile = "总分类帐_FKSYS.xls"
            End If
            printFz.bDeleteLast = False
            printFz.sKMDMBB = dgvYXKM.Rows(i).Cells(2).Value
            printFz.sZQ = nuYear.Value & " 年　" & nuMinMonth.Value & " 月至 " & nuMaxMonth.Value & " 月"
            printFz.dvBaoBiao = FillDG(dgvYXKM.Rows(i).Cells(0).Value, nuYear.Value, nuMinMonth.Value, nuMaxMonth.Value, False, True, False)
            If IsNothing(printFz.dvBaoBiao) Then Exit For
            printFz.Print()
        Next
        bPrint = False
    End Sub
    ''' <summary>
    ''' Builds the ledger for one account code (including sub-accounts, through a LIKE prefix) for
    ''' months iEndSL to iEYue. It then computes a running balance row by row and trims the view to
    ''' start at iBYue. Column positions used throughout: 0 月, 3 摘要, 4–6 debit qty/price/amount, 7–9
    ''' credit qty/price/amount, 10 借/贷/平, 11 balance qty, 12 balance price, 13 balance amount.
    ''' Returns Nothing after any database error.
    ''' </summary>
    Public Function FillDG(ByVal sKMDM As String, ByVal iNian As Integer, ByVal iBYue As Integer, ByVal iEYue As Integer, Optional ByVal bAll As Boolean = True, Optional ByVal bSL As Boolean = False, Optional ByVal bFromTscKMDM As Boolean = False) As DataView
        ' Worker threads can call FillDG at the same time, and iHj and indexHJ are shared fields,
        ' so each call runs alone under this lock.
        SyncLock indexHJ
        iHj = 0
        Dim drHeJi As DataRow
        Dim MR As New MDBReadWrite.MDBReadWrite(asasR)
        Dim sSQL, sPZ As String
        Dim dt As New DataTable
        Dim ddDFY, ddDFZ As Double
        Dim ds As New DataSet
        Dim ddZHY, ddZHZ As Double
        Dim ddHLJF(9), ddHLDF(9) As Double
        Dim i, j, k, ile, iEndSL As Integer
        Dim iQS As Short
        ' With bAll False, every PZ query gets the extra condition that 记帐 is not blank.
        If bAll = True Then sPZ = "" Else sPZ = " and 记帐 <> ''"

        ' ddHLJF holds the current month's four sums; ddHLDF adds them up month by month into
        ' year-to-date totals. Only slots 0 to 3 are used.
        For i = 0 To 9
            ddHLJF(i) = 0
            ddHLDF(i) = 0
        Next
        '打开数据库
        Try
            ' The connection is opened once, so every adapter Fill below reuses it; it is closed
            ' before each early return.
            MR.oleConnect.Open()
        Catch ex As Exception
            MsgBox(ex.ToString)
            MR.oleConnect.Close()
            Return Nothing
        End Try

        ' Months are always computed from the first month of the year, or from the start month
        ' when iNian is the start year, no matter what iBYue is. This keeps year-to-date totals
        ' and the running balance correct; earlier months are hidden afterwards by the RowFilter.
        If iNian = myselfG.dQiYongRiQi.Year Then
            iEndSL = myselfG.dQiYongRiQi.Month
        Else
            iEndSL = 1
        End If
        '前期余额
        For iQS = iEndSL To iEYue
            Dim dsQQYe As New DataSet
            ' Sums each voucher (month, date, number, summary) and derives unit prices, using 0
            ' when the quantity is 0. The '' and 1.11 literals only create the direction and
            ' balance columns with string and numeric types; their values are overwritten later.
            sSQL = "SELECT 月份 AS 月, day(日期) AS 日, 凭证号, 摘要, sum(借方数量) as 借方数量,  " & _
                   "case when  sum(借方数量)=0 then 0 else sum(借方金额)/sum(借方数量) end  AS 借方单价, sum(借方金额) as 借方金额, " & _
                   "sum(贷方数量) as 贷方数量,  case when  sum(贷方数量)=0 then 0 else sum(贷方金额)/sum(贷方数量) end  AS 贷方单价," & _
                   "sum(贷方金额) as 贷方金额,'' as [借/贷],1.11 as 结余数量,1.11 as 结余单价,1.11 as 结余金额 " & _
                   "FROM pz where 年份=" & iNian & _
                   " and 科目 like '" & Replace(sKMDM, "'", "''") & _
                   "%' and 月份=" & iQS & sPZ & _
                   " group by 月份,日期,凭证号,摘要"

            Try
                MR.oleCommand.CommandText = sSQL
                MR.oleDataAdapter.Fill(dsQQYe)
            Catch ex As Exception
                MsgBox(ex.ToString)
                MR.oleConnect.Close()
                Return Nothing
            End Try

            ' The first Merge defines dt's schema, and later months' rows are appended after
            ' whatever rows dt already holds.
            dt.Merge(dsQQYe.Tables(0))
            ' Only the first computed month gets an opening-balance row, read from KMYE for the
            ' exact code.
            If iQS = iEndSL Then
                ' Both branches build the same KMYE query.
                If iQS = 1 Then '启用月份如果是1月，而且如果不是年中启账，则要到年初初始中去找……
                    sSQL = "select isNull( ncjfsl , 0 ) as 借方数量," & _
                           "case when  isNull( ncjfsl , 0 )=0 then 0 else ncjfye /ncjfsl end  AS 借方单价, " & _
                           "isNull( ncjfye, 0 ) as 借方金额," & _
                           "isNull( ncdfsl, 0 ) as 贷方数量," & _
                           "case when  isNull( ncdfsl, 0 )=0 then 0 else isNull( ncdfye, 0 )/isNull( ncdfsl, 0 ) end  AS 贷方单价," & _
                           "isNull( ncdfye, 0 ) as 贷方金额 " & _
                           "from KMYE  where NIAN=" & iNian & " and KMDM='" & Replace(sKMDM, "'", "''") & "'"
                Else
                    sSQL = "select isNull( ncjfsl , 0 ) as 借方数量," & _
                           "case when  isNull( ncjfsl , 0 )=0 then 0 else ncjfye /ncjfsl end  AS 借方单价, " & _
                           "isNull( ncjfye, 0 ) as 借方金额," & _
                           "isNull( ncdfsl, 0 ) as 贷方数量," & _
                           "case when  isNull( ncdfsl, 0 )=0 then 0 else isNull( ncdfye, 0 )/isNull( ncdfsl, 0 ) end  AS 贷方单价," & _
                           "isNull( ncdfye, 0 ) as 贷方金额 " & _
                           "from KMYE  where NIAN=" & iNian & " and KMDM='" & Replace(sKMDM, "'", "''") & "'"
                End If

                Try
                    MR.oleCommand.CommandText = sSQL
                    MR.oleDataAdapter.Fill(ds)
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    MR.oleConnect.Close()
                    Return Nothing
                End Try
                ' dYue holds 0 debit qty, 1 debit price, 2 debit amount, 3 credit qty, 4 credit
                ' price and 5 credit amount. All are zero when KMYE has no row.
                Dim dYue(5) As Double
                If IsNothing(ds) OrElse ds.Tables(0).Rows.Count = 0 Then
                    dYue(0) = 0
                    dYue(1) = 0
                    dYue(2) = 0
                    dYue(3) = 0
                    dYue(4) = 0
                    dYue(5) = 0
                Else
                    dYue(0) = CDbl(ds.Tables(0).Rows(0).Item(0))
                    dYue(1) = CDbl(ds.Tables(0).Rows(0).Item(1))
                    dYue(2) = CDbl(ds.Tables(0).Rows(0).Item(2))
                    dYue(3) = CDbl(ds.Tables(0).Rows(0).Item(3))
                    dYue(4) = CDbl(ds.Tables(0).Rows(0).Item(4))
                    dYue(5) = CDbl(ds.Tables(0).Rows(0).Item(5))
                End If

                drHeJi = dt.NewRow
                drHeJi.Item(0) = iQS
                drHeJi.Item(1) = System.DBNull.Value
                drHeJi.Item(2) = System.DBNull.Value
                drHeJi.Item(3) = "月初余额"
                drHeJi.Item(4) = System.DBNull.Value
                drHeJi.Item(5) = System.DBNull.Value
                drHeJi.Item(6) = System.DBNull.Value
                drHeJi.Item(7) = System.DBNull.Value
                drHeJi.Item(8) = System.DBNull.Value
                drHeJi.Item(9) = System.DBNull.Value
                ' The side is decided by the amounts. Example: debit amount 500, credit amount
                ' 200, debit qty 10, credit qty 4 gives 借, quantity 6, amount 300 and unit price
                ' 50.
                If dYue(2) > dYue(5) Then
                    drHeJi.Item(10) = "借"
                    drHeJi.Item(11) = CDbl(dYue(0) - dYue(3))
                ElseIf dYue(2) < dYue(5) Then
                    drHeJi.Item(10) = "贷"
                    drHeJi.Item(11) = CDbl(dYue(3) - dYue(0))
                Else
                    drHeJi.Item(10) = "平"
                    drHeJi.Item(11) = CDbl(dYue(0) - dYue(3))
                End If

                drHeJi.Item(13) = Math.Abs(dYue(2) - dYue(5))
                If drHeJi.Item(11) = 0 Then
                    drHeJi.Item(12) = 0
                Else
                    drHeJi.Item(12) = Math.Abs(drHeJi.Item(13) / drHeJi.Item(11))
                End If
                ' Inserted at position 0, so it comes before that month's detail rows; its
                ' recorded index is 0.
                dt.Rows.InsertAt(drHeJi, 0)
                indexHJ(iHj) = 0
                iHj = iHj + 1
            End If
            ' isnull makes every sum 0 when the month has no vouchers, so one row always comes
            ' back.
            sSQL = "SELECT  isnull(sum(借方数量),0) ," & _
                   " isnull(sum(借方金额),0) , " & _
                   " isnull(sum(贷方数量),0) ," & _
                   " isnull(sum(贷方金额),0) " & _
                   " FROM pz where 年份=" & iNian & _
                   " and 科目 like '" & Replace(sKMDM, "'", "''") & _
                   "%' and 月份=" & iQS & sPZ
            ' A new DataSet makes Fill put this result in Tables(0) instead of reusing the KMYE
            ' table.
            ds.Clear()
            ds = New DataSet
            Try
                MR.oleCommand.CommandText = sSQL
                MR.oleDataAdapter.Fill(ds)
            Catch ex As Exception
                MsgBox(ex.ToString)
                MR.oleConnect.Close()
                Return Nothing
            End Try
            ' The else branch also updates the totals. Example: debit amount 100 in month 1 and 80
            ' in month 2 gives 本月合计 80 and 本年累计 180 for month 2.
            If IsNothing(ds) OrElse ds.Tables(0).Rows.Count = 0 Then
                ddHLJF(0) = 0
                ddHLJF(1) = 0
                ddHLJF(2) = 0
                ddHLJF(3) = 0
            Else
                ddHLJF(0) = CDbl(ds.Tables(0).Rows(0).Item(0))
                ddHLDF(0) = ddHLDF(0) + ddHLJF(0)
                ddHLJF(1) = CDbl(ds.Tables(0).Rows(0).Item(1))
                ddHLDF(1) = ddHLDF(1) + ddHLJF(1)
                ddHLJF(2) = CDbl(ds.Tables(0).Rows(0).Item(2))
                ddHLDF(2) = ddHLDF(2) + ddHLJF(2)
                ddHLJF(3) = CDbl(ds.Tables(0).Rows(0).Item(3))
                ddHLDF(3) = ddHLDF(3) + ddHLJF(3)
            End If
            ' The monthly total is appended after the month's detail rows. Unit prices are left
            ' empty and the balance columns are copied from the previous row in the pass below.
            drHeJi = dt.NewRow
            drHeJi.Item(0) = iQS
            drHeJi.Item(1) = System.DBNull.Value
            drHeJi.Item(2) = System.DBNull.Value
            drHeJi.Item(3) = "本月合计"
            drHeJi.Item(4) = ddHLJF(0)
            drHeJi.Item(5) = System.DBNull.Value
            drHeJi.Item(6) = ddHLJF(1)
            drHeJi.Item(7) = ddHLJF(2)
            drHeJi.Item(8) = System.DBNull.Value
            drHeJi.Item(9) = ddHLJF(3)
            dt.Rows.Add(drHeJi)
            indexHJ(iHj) = dt.Rows.Count - 1
            iHj = iHj + 1

            ' The year-to-date row follows the monthly total. Its balance columns stay DBNull
            ' because the balance pass filters these rows out.
            drHeJi = dt.NewRow
            drHeJi.Item(0) = iQS
            drHeJi.Item(1) = System.DBNull.Value
            drHeJi.Item(2) = System.DBNull.Value
            drHeJi.Item(3) = "本年累计"
            drHeJi.Item(4) = ddHLDF(0)
            drHeJi.Item(5) = System.DBNull.Value
            drHeJi.Item(6) = ddHLDF(1)
            drHeJi.Item(7) = ddHLDF(2)
            drHeJi.Item(8) = System.DBNull.Value
            drHeJi.Item(9) = ddHLDF(3)
            dt.Rows.Add(drHeJi)
            indexHJ(iHj) = dt.Rows.Count - 1
            iHj = iHj + 1
        Next
        MR.oleConnect.Close()
        Dim dv As DataView
        ' Without a Sort, the view keeps dt's row order, which is chronological. Hiding 本年累计 rows
        ' makes each row's predecessor the last detail or monthly-total row. Row 0 is the opening
        ' balance, so the pass starts at 1.
        dv = dt.DefaultView
        dv.RowFilter = "摘要<>'本年累计'"
        For k = 1 To dv.Count - 1
            ' A monthly total does not move the balance; it carries forward the balance of the row
            ' before it.
            If dv(k)("摘要") = "本月合计" Then
                dv(k)(13) = dv(k - 1)(13)
                dv(k)(12) = dv(k - 1)(12)
                dv(k)(11) = dv(k - 1)(11)
                dv(k)(10) = dv(k - 1)(10)
            Else
                ' From a debit balance, the signed amount is previous + debit − credit. A negative
                ' result flips to 贷 and the quantity is negated. Example: 借 300, then debit 50 and
                ' credit 400, gives −50, so 贷 50.
                If dv(k - 1)(10) = "借" Then
                    ddZHY = dv(k - 1)(13) + CDbl(dv(k)(6)) - CDbl(dv(k)(9))
                    ddZHZ = dv(k - 1)(11) + CDbl(dv(k)(4)) - CDbl(dv(k)(7))
                    If ddZHY > 0 Then
                        dv(k)(13) = ddZHY
                        dv(k)(11) = ddZHZ
                        dv(k)(10) = "借"
                    ElseIf ddZHY < 0 Then
                        dv(k)(10) = "贷"
                        dv(k)(13) = Math.Abs(ddZHY)
                        dv(k)(11) = CDbl(-1 * (ddZHZ))
                    Else
                        dv(k)(10) = "平"
                        dv(k)(13) = 0
                        dv(k)(11) = CDbl(ddZHZ)
                    End If
                ElseIf dv(k - 1)(10) = "贷" Then
                    ' From a credit balance, credits increase it and debits reduce it. Example: 贷
                    ' 100, then debit 30, gives 贷 70; a debit of 130 would give 借 30.
                    ddZHY = dv(k - 1)(13) - CDbl(dv(k)(6)) + CDbl(dv(k)(9))
                    ddZHZ = dv(k - 1)(11) - CDbl(dv(k)(4)) + CDbl(dv(k)(7))
                    If ddZHY > 0 Then
                        dv(k)(13) = ddZHY
                        dv(k)(11) = ddZHZ
                        dv(k)(10) = "贷"
                    ElseIf ddZHY < 0 Then
                        dv(k)(10) = "借"
                        dv(k)(13) = Math.Abs(ddZHY)
                        dv(k)(11) = CDbl(-1 * (ddZHZ))
                    Else
                        dv(k)(10) = "平"
                        dv(k)(13) = 0
                        dv(k)(11) = CDbl(ddZHZ)
                    End If
                ElseIf dv(k - 1)(10) = "平" Then
                    ' A zero (平) balance is treated like a debit balance, so the sign of the
                    ' result alone picks the new side.
                    ddZHY = CDbl(dv(k - 1)(13) + CDbl(dv(k)(6)) - CDbl(dv(k)(9)))
                    ddZHZ = CDbl(dv(k - 1)(11) + CDbl(dv(k)(4)) - CDbl(dv(k)(7)))
                    If ddZHY > 0 Then
                        dv(k)(10) = "借"
                        dv(k)(13) = ddZHY
                        dv(k)(11) = (ddZHZ)
                    ElseIf ddZHY < 0 Then
                        dv(k)(10) = "贷"
                        dv(k)(13) = -1 * ddZHY
                        dv(k)(11) = -1 * ddZHZ
                    Else
                        dv(k)(10) = "平"
                        dv(k)(13) = ddZHY
                        dv(k)(11) = CDbl(ddZHZ)
                    End If
                Else
                    MsgBox("wrong")
                End If
                ' The unit price is |amount ÷ quantity|, or 0 when the quantity is 0.
                If dv(k)(11) = 0 Then
                    dv(k)(12) = 0
                Else
                    dv(k)(12) = Math.Abs(dv(k)(13) / dv(k)(11))
                End If
            End If
        Next
        ' Clears the filter so the year-to-date rows are visible again.
        dv.RowFilter = Nothing  '解除过滤
        If iBYue > 1 Then
            ' Keeps months from iBYue on, plus the previous month's 本月合计 row, which carries the
            ' closing balance. That row is first in order, so it is relabeled as the opening row
            ' for iBYue and its movement columns are cleared. This changes the table row itself.
            ' Example: iBYue 4 turns month 3's total into month 4's 月初余额. If iBYue equals a start
            ' month iEndSL, row 0 is the real opening row.
            dv.RowFilter = "月>=" & iBYue & " or (月=" & iBYue - 1 & " and 摘要='本月合计')"
            dv(0)("月") = iBYue
            dv(0)("摘要") = "月初余额"
            dv(0)("借方数量") = System.DBNull.Value
            dv(0)("借方单价") = System.DBNull.Value
            dv(0)("借方金额") = System.DBNull.Value
            dv(0)("贷方数量") = System.DBNull.Value
            dv(0)("贷方单价") = System.DBNull.Value
            dv(0)("贷方金额") = System.DBNull.Value
        End If
        ' Replaces numeric zeros in columns 4 and above with DBNull so they show as blank cells.
        ' Column 10 holds text and is skipped, and DBNull cells are skipped by the ToString check.
        For ile = 0 To dv.Count - 1
            For j = 4 To dv.Table.Columns.Count - 1
                If j = 10 Then
                Else
                    If dv(ile)(j).ToString <> "" AndAlso dv(ile)(j) = 0 Then
                        dv(ile)(j) = System.DBNull.Value
                    End If
                End If
            Next
        Next
        ' Callers may replace this RowFilter to show only the summary rows.
        Return dv
        End SyncLock
    End Function
    ''' <summary>
    ''' Reloads the available list with the same type mapping the radio handlers use: rbAll 1, rbJia
    ''' 2, rbYi 3, otherwise 4.
    ''' </summary>
    Private Sub nuYear_ValueChanged ( ByVal sender As System.Object,  ByVal e As System.EventArgs)  Handles nuYear.ValueChanged
        If rbJia.Checked Then
            FillKM (nuYear.Value ,2,False )
        ElseIf rbAll.Checked Then
            FillKM (nuYear.Value ,1,False )
        ElseIf rbYi.Checked Then
            FillKM (nuYear.Value ,3,False )
        Else
            FillKM(nuYear.Value, 4, False)
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the unchecked and the checked button, so only the newly checked
    ''' one reloads the list.
    ''' </summary>
    Private Sub rbAll_CheckedChanged ( ByVal sender As System.Object,  ByVal e As System.EventArgs)  Handles rbAll.CheckedChanged
        If rbAll.Checked Then FillKM(nuYear.Value, 1, False)
    End Sub

    Private Sub rbJia_CheckedChanged ( ByVal sender As System.Object,  ByVal e As System.EventArgs)  Handles rbJia.CheckedChanged
        If rbJia.Checked Then FillKM(nuYear.Value, 2, False)
    End Sub

    Private Sub rbYi_CheckedChanged ( ByVal sender As System.Object,  ByVal e As System.EventArgs)  Handles rbYi.CheckedChanged
        If rbYi.Checked Then FillKM(nuYear.Value, 3, False)
    End Sub

    Private Sub rbYJKM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbYJKM.CheckedChanged
        If rbYJKM.Checked Then FillKM(nuYear.Value, 4, False)
    End Sub
    ''' <summary>
    ''' Summary preview: uses the same template choice and FillDG call as PrintView. It then swaps
    ''' the view's filter to show only months from nuMinMonth on, and only opening, monthly-total
    ''' and year-to-date rows.
    ''' </summary>
    Private Sub PVZFLZ()
        bPrint = True
        Dim i As Integer
        For i = 0 To dgvYXKM.Rows.Count - 1
            Dim printFz As FKPrn.Print
            Dim dv As DataView
            printFz = New FKPrn.Print("报表", 0, 1, "")
            If rbJia.Checked Then
                printFz.sGeShiFile = "甲式明细分类帐_FKSYS.xls"
            ElseIf rbAll.Checked Then
                printFz.sGeShiFile = "甲式明细分类帐_FKSYS.xls"
            ElseIf rbYi.Checked Then
                printFz.sGeShiFile = "乙式明细分类帐_FKSYS.xls"
            Else
                printFz.sGeShiFile = "总分类帐_FKSYS.xls"
            End If
            printFz.bDeleteLast = False
            printFz.sKMDMBB = dgvYXKM.Rows(i).Cells(2).Value
            printFz.sZQ = nuYear.Value & " 年　" & nuMinMonth.Value & " 月至 " & nuMaxMonth.Value & " 月"
            dv = New DataView
            dv = FillDG(dgvYXKM.Rows(i).Cells(0).Value, nuYear.Value, nuMinMonth.Value, nuMaxMonth.Value, False, True, False)
            If IsNothing(dv) Then Exit For
            ' A relabeled opening row has month iBYue and summary 月初余额, so it passes this filter.
            dv.RowFilter = "月>=" & nuMinMonth.Value() & " and  " & _
                            "(摘要='本月合计' or 摘要='本年累计' or 摘要='月初余额')"
            printFz.dvBaoBiao = dv
            printFz.PrintPreview(False)
        Next
        bPrint = False
    End Sub

    ''' <summary>
    ''' Starts the summary preview on a background thread; the period-closed check is not applied
    ''' here.
    ''' </summary>
    Private Sub btnPVZFLZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPVZFLZ.Click
        Dim myT As Thread
        If dgvYXKM.Rows.Count = 0 Then
            Exit Sub
        End If
        myT = New Thread(AddressOf PVZFLZ)
        myT.Start()
    End Sub
    ''' <summary>
    ''' Prints the same summary rows as PVZFLZ instead of previewing them.
    ''' </summary>
    Private Sub PZFLZ()
        bPrint = True
        Dim i As Integer
        For i = 0 To dgvYXKM.Rows.Count - 1
            Dim dv As DataView
            Dim printFz As FKPrn.Print
            printFz = New FKPrn.Print("报表", 0, 1, "")
            If rbJia.Checked Then
                printFz.sGeShiFile = "甲式明细分类帐_FKSYS.xls"
            ElseIf rbAll.Checked Then
                printFz.sGeShiFile = "甲式明细分类帐_FKSYS.xls"
            ElseIf rbYi.Checked Then
                printFz.sGeShiFile = "乙式明细分类帐_FKSYS.xls"
            Else
                printFz.sGeShiFile = "总分类帐_FKSYS.xls"
            End If
            printFz.bDeleteLast = False
            printFz.sKMDMBB = dgvYXKM.Rows(i).Cells(2).Value
            printFz.sZQ = nuYear.Value & " 年　" & nuMinMonth.Value & " 月至 " & nuMaxMonth.Value & " 月"
            dv = New DataView
            dv = FillDG(dgvYXKM.Rows(i).Cells(0).Value, nuYear.Value, nuMinMonth.Value, nuMaxMonth.Value, False, True, False)
            dv.RowFilter = "月>=" & nuMinMonth.Value() & " and  " & _
                            "(摘要='本月合计' or 摘要='本年累计' or 摘要='月初余额')"
            printFz.dvBaoBiao = dv
            printFz.Print()
        Next
        bPrint = False
    End Sub

    ''' <summary>
    ''' Applies the same closed-period check as btnPrint before starting the summary print thread.
    ''' </summary>
    Private Sub btnPZFLZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPZFLZ.Click
        Dim ds As DataSet
        Dim myT As Thread
        If dgvYXKM.Rows.Count = 0 Then
            Exit Sub
        End If
        Dim MR As New MDBReadWrite.MDBReadWrite(asasR)

        ds = MR.Reader("select JieZhang from FKZQ where ny='" & _
                       nuYear.Value.ToString & _
                       nuMaxMonth.Value.ToString.PadLeft(2, "0"c) & "'")
        If ds.Tables(0).Rows(0).Item(0) = True Then
        Else
            MsgBox("您要打印的账期中，还有月份没有结账，请先结账再打印！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "结账提示")
            Exit Sub
        End If
        myT = New Thread(AddressOf PZFLZ)
        myT.Start()
    End Sub

    ''' <summary>
    ''' Keeps the end month at or after the start month; NumericUpDown raises its value when the new
    ''' Minimum exceeds it.
    ''' </summary>
    Private Sub nuMinMonth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nuMinMonth.ValueChanged
        nuMaxMonth.Minimum = nuMinMonth.Value
    End Sub
    ''' <summary>
    ''' Exports each selected account's detail ledger to Excel, one sheet per account, splitting the
    ''' output into numbered workbooks. The first sheet of the opened template is the pattern sheet.
    ''' Each account copies it to the front and then fills the original, so a clean copy stays first
    ''' for the next account.
    ''' </summary>
    Private Sub DaoChuMX()
        bPrint = True
        Dim i As Integer
        Dim dv As DataView
        Dim i7, j5, j As Integer
        Dim iXH As Integer
        Dim iRow As Integer
        Dim sFile As String
        If rbJia.Checked Then
            sFile = "甲式明细分类帐_FKSYS.xls"
        ElseIf rbAll.Checked Then
            sFile = "甲式明细分类帐_FKSYS.xls"
        ElseIf rbYi.Checked Then
            sFile = "乙式明细分类帐_FKSYS.xls"
        Else
            sFile = "总分类帐_FKSYS.xls"
        End If
        iXH = 1
        openExcel(sFile)
        Try
        Try
            ' The template can set the first data row in cell A1 and the first data column in B1.
            ' Missing, invalid or below-1 values fall back to row 5 and column 2.
            i7 = CInt(eSheet.Cells(1, 1).value)
            j5 = CInt(eSheet.Cells(1, 2).value)
            If Not IsNumeric(i7) OrElse i7 < 1 Then
                i7 = 5
            End If
            If Not IsNumeric(j5) OrElse j5 < 1 Then
                j5 = 2
            End If
        Catch ex As Exception
            i7 = 5
            j5 = 2
        End Try
        For i = 0 To dgvYXKM.Rows.Count - 1
            If eBook.Sheets.Count > 250 Then
                eSheet = CType(eBook.Sheets.Item(1), Excel.Worksheet)
                eSheet.Activate()
                eSheet.Cells.Clear()
                ' Turning alerts off stops Excel from showing its delete confirmation prompt.
                eApp.displayalerts = False
                eSheet.Delete()
                eApp.displayalerts = True
                eBook.SaveAs(sSaveFile & "_" & iXH.ToString)
                iXH = iXH + 1
                openExcel(sFile)
            End If
            eSheet = CType(eBook.Sheets.Item(1), Excel.Worksheet)
            eSheet.Activate()

            ' The copy goes in front of the original, so eSheet now refers to the second sheet,
            ' which is filled below.
            eSheet.Copy(eBook.Sheets.Item(1))
            ' Excel sheet names are limited to 31 characters, so "code_caption" is cut to that
            ' length.
            eSheet.Name = Microsoft.VisualBasic.Left(dgvYXKM.Rows(i).Cells(0).Value & "_" & _
                          dgvYXKM.Rows(i).Cells(2).Value, 31)
            ' Row 1, columns 13 and 14 receive the account caption and the period text.
            eSheet.Cells(1, 13) = dgvYXKM.Rows(i).Cells(2).Value
            eSheet.Cells(1, 14) = nuYear.Value & " 年　" & nuMinMonth.Value & " 月至 " & nuMaxMonth.Value & " 月"
            dv = FillDG(dgvYXKM.Rows(i).Cells(0).Value, nuYear.Value, nuMinMonth.Value, nuMaxMonth.Value, False, True, False)
            For iRow = 0 To dv.Count - 1
                For j = 0 To dv.Table.Columns.Count - 1
                    ' Each view cell is written with offsets i7/j5. With the defaults 5 and 2,
                    ' view row 0 column 0 lands in row 5, column 2 (B5).
                    eSheet.Cells(iRow + i7, j + j5) = dv(iRow)(j)
                Next
            Next

            eSheet.PageSetup.RightFooter = dgvYXKM.Rows(i).Cells(0).Value & "_" & _
                          dgvYXKM.Rows(i).Cells(2).Value

            eSheet.PageSetup.LeftFooter = "单位： " & QiYeMingCheng
        Next

        i = eBook.Sheets.Count

        ' The leftover pattern copy at the front is cleared and deleted before the last part is
        ' saved.
        eSheet = CType(eBook.Sheets.Item(1), Excel.Worksheet)
        eSheet.Activate()
        eSheet.Cells.Clear()
        eApp.displayalerts = False
        eSheet.Delete()
        eApp.displayalerts = True

        i = eBook.Sheets.Count

        eBook.SaveAs(sSaveFile & "_" & iXH.ToString)
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            closeExcel()
            bPrint = False
        End Try
        MsgBox("导出成功！", MsgBoxStyle.Information, Title:="自由王")
    End Sub

    ''' <summary>
    ''' The file dialog runs on the UI thread and its path is handed to the worker through
    ''' sSaveFile. The notice box is shown after the thread starts, so the export runs while it is
    ''' open.
    ''' </summary>
    Private Sub btnDaoChu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDaoChu.Click
        Dim myT As Thread
        Dim dvResult As System.Windows.Forms.DialogResult
        If dgvYXKM.Rows.Count = 0 Then
            Exit Sub
        End If
        Dim svflDialog As New System.Windows.Forms.SaveFileDialog
        dvResult = svflDialog.ShowDialog
        If dvResult = DialogResult.OK Then
            sSaveFile = svflDialog.FileName
            myT = New Thread(AddressOf DaoChuMX)
            myT.Start()
            System.Windows.Forms.MessageBox.Show("导出过程可能需要较长时间，请耐心等待。直到出现导出成功提示", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Base output path; each saved workbook gets "_N" added to it.
    ''' </summary>
    Dim sSaveFile As String = ""
    ''' <summary>
    ''' Evaluated when the form is constructed, which creates an Excel.Application object just to
    ''' take its type for openExcel.
    ''' </summary>
    Dim eApptype As Type = CreateObject("Excel.Application").GetType
    ''' <summary>
    ''' Excel is started late-bound from its ProgID by openExcel whenever eApp is Nothing, including
    ''' after closeExcel has set eApp to Nothing.
    ''' </summary>
    Dim eApp As Object = Nothing
    ''' <summary>
    ''' The current workbook and sheet, shared by openExcel, the export routines and closeExcel;
    ''' eSheet is reassigned for each account.
    ''' </summary>
    Dim eBook As Excel.Workbook
    Dim eSheet As Excel.Worksheet
    ''' <summary>
    ''' Opens the template from the Templates folder beside the application, read-only (third
    ''' argument), so output must go through SaveAs and the template file stays unchanged. Calling
    ''' it again reuses the running eApp.
    ''' </summary>
    Public Sub openExcel(ByVal myExcelFileName As String)

        If IsNothing(eApp) Then
            eApp = Activator.CreateInstance(eApptype)
        End If

        eApp.Workbooks.Open(My.Application.Info.DirectoryPath & "\Templates\" & myExcelFileName, , True)
        eBook = eApp.ActiveWorkbook()
        eSheet = CType(eBook.Sheets.Item(1), Excel.Worksheet)
        eApp.Visible = False
    End Sub
    ''' <summary>
    ''' Closes the workbook without saving, since results were already written with SaveAs, and
    ''' quits Excel. It then releases the sheet, book and application COM references and clears
    ''' them, so a later openExcel starts a new instance. It needs a prior openExcel, because every
    ''' field is used.
    ''' </summary>
    Public Sub closeExcel() '关闭EXCEL，关闭前确认表格可能已关闭事件

        eBook.Close(False)
        eApp.Quit()
        System.Runtime.InteropServices.Marshal.ReleaseComObject(eSheet)
        System.Runtime.InteropServices.Marshal.ReleaseComObject(eBook)
        System.Runtime.InteropServices.Marshal.ReleaseComObject(eApp)

        eSheet = Nothing
        eBook = Nothing
        eApp = Nothing
        GC.Collect()
    End Sub


    ''' <summary>
    ''' Same flow as btnDaoChu, but starts the summary export.
    ''' </summary>
    Private Sub btnDaoChuZFLZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDaoChuZFLZ.Click
        Dim myT As Thread
        Dim dvResult As System.Windows.Forms.DialogResult
        If dgvYXKM.Rows.Count = 0 Then
            Exit Sub
        End If
        Dim svflDialog As New System.Windows.Forms.SaveFileDialog
        dvResult = svflDialog.ShowDialog
        If dvResult = DialogResult.OK Then
            sSaveFile = svflDialog.FileName
            myT = New Thread(AddressOf DaoChuZFLZ)
            myT.Start()
            System.Windows.Forms.MessageBox.Show("导出过程可能需要较长时间，请耐心等待。直到出现导出成功提示", "提示", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End If
    End Sub

    ''' <summary>
    ''' Exports only the summary rows (opening balance, monthly total, year-to-date) of each
    ''' selected account, using the same sheet-copy pattern as DaoChuMX. If the template holds one
    ''' sheet, the split below happens at the fourth account, so each workbook gets three accounts.
    ''' </summary>
    Private Sub DaoChuZFLZ() ' 导出总分类帐，其实生成文件名一样，只是格式不同而已，
        bPrint = True
        Dim i As Integer
        Dim dv As DataView
        Dim i7, j5, j As Integer
        Dim iXH As Integer
        Dim iRow As Integer
        Dim sFile As String
        If rbJia.Checked Then
            sFile = "甲式明细分类帐_FKSYS.xls"
        ElseIf rbAll.Checked Then
            sFile = "甲式明细分类帐_FKSYS.xls"
        ElseIf rbYi.Checked Then
            sFile = "乙式明细分类帐_FKSYS.xls"
        Else
            sFile = "总分类帐_FKSYS.xls"
        End If
        iXH = 1

        openExcel(sFile)
        Try
        Try
            i7 = CInt(eSheet.Cells(1, 1).value)
            j5 = CInt(eSheet.Cells(1, 2).value)
            If Not IsNumeric(i7) OrElse i7 < 1 Then
                i7 = 5
            End If
            If Not IsNumeric(j5) OrElse j5 < 1 Then
                j5 = 2
            End If
        Catch ex As Exception
            i7 = 5
            j5 = 2
        End Try
        For i = 0 To dgvYXKM.Rows.Count - 1
            If eBook.Sheets.Count > 3 Then '科目太多，超出文件能力，需要另起一个EXCEL
                eSheet = CType(eBook.Sheets.Item(1), Excel.Worksheet)
                eSheet.Activate()
                eSheet.Cells.Clear()
                eSheet.Delete()

                eBook.SaveAs(sSaveFile & "_" & iXH.ToString)
                iXH = iXH + 1

                openExcel(sFile)

            End If

            eSheet = CType(eBook.Sheets.Item(1), Excel.Worksheet)
            eSheet.Activate()

            eSheet.Copy(eBook.Sheets.Item(1))
            eSheet.Name = Microsoft.VisualBasic.Left(dgvYXKM.Rows(i).Cells(0).Value & "_" & _
                          dgvYXKM.Rows(i).Cells(2).Value, 31)
            eSheet.Cells(1, 13) = dgvYXKM.Rows(i).Cells(2).Value
            eSheet.Cells(1, 14) = nuYear.Value & " 年　" & nuMinMonth.Value & " 月至 " & nuMaxMonth.Value & " 月"
            dv = FillDG(dgvYXKM.Rows(i).Cells(0).Value, nuYear.Value, nuMinMonth.Value, nuMaxMonth.Value, False, True, False)
            ' When FillDG fails, no more accounts are added, but the sheets already filled are
            ' still saved below.
            If IsNothing(dv) Then Exit For
            ' Applies the same summary-row filter as PVZFLZ before the rows are copied into the
            ' sheet.
            dv.RowFilter = "月>=" & nuMinMonth.Value() & " and  " & _
                            "(摘要='本月合计' or 摘要='本年累计' or 摘要='月初余额')"
            For iRow = 0 To dv.Count - 1
                For j = 0 To dv.Table.Columns.Count - 1
                    eSheet.Cells(iRow + i7, j + j5) = dv(iRow)(j)
                Next
            Next

            eSheet.PageSetup.RightFooter = dgvYXKM.Rows(i).Cells(0).Value & "_" & _
                          dgvYXKM.Rows(i).Cells(2).Value

            eSheet.PageSetup.LeftFooter = "单位： " & QiYeMingCheng
        Next

        ' Removes the unused pattern copy at the front so the saved workbook holds only account
        ' sheets.
        eSheet = CType(eBook.Sheets.Item(1), Excel.Worksheet)
        eSheet.Activate()
        eSheet.Cells.Clear()
        eSheet.Delete()

        eBook.SaveAs(sSaveFile & "_" & iXH.ToString)
        Catch ex As Exception
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            closeExcel()
            bPrint = False
        End Try
        MsgBox("导出成功！", MsgBoxStyle.Information, Title:="自由王")
    End Sub

End Class
