' Shows a detail ledger for one account over a range of months in one year. It lists voucher lines
' from pz, with an opening balance, a monthly total and a year-to-date row for each month, plus a
' running balance and its direction. Load either asks for the account and period through MXTJ and
' then calls FillDG, or, when the form is constructed with True, expects a caller to have called
' FillDG already. FillDG stores its parameters in fields so the account switcher, the journal
' button and the voucher viewer reuse the same year, months and filter. Export runs on a
' background thread, and closing the form or switching account waits for it.
Imports System.Threading
Imports FKPrn
Imports System.Data.OleDb
Imports MDBReadWrite.MDBReadWrite
Imports FKSHPZ.FKSHPZ
Imports FKG
Imports FKG.myselfG
Imports FKSetting
Imports FKF.FKF
Imports FKXSLie
Imports WELVIREN

Public Class KMMXZ
    ''' <summary>A condition added to the accounts offered, e.g. " and HSLBWL='true'" for the 往来 ledgers.</summary>
    Protected Friend sKMTJ As String = ""
    ''' <summary>
    ''' Year, start month and end month of the last FillDG call. FilltscKM, the account switcher and
    ''' the journal button reuse them, so FillDG must run before FilltscKM or the account list is
    ''' queried for year 0.
    ''' </summary>
    Dim iCNian As Integer
    Dim iCYue As Integer
    Dim iCYue2 As Integer
    ''' <summary>
    ''' Set from the constructor. True means a caller fills the form before it is shown; False means
    ''' Load asks for the conditions itself.
    ''' </summary>
    Dim bKM As Boolean
    ''' <summary>
    ''' Stays False until Load finishes, so SizeChanged events raised while the form is built don't
    ''' apply the column layout early.
    ''' </summary>
    Dim bLoad As Boolean = False
    Dim bXSSLLie As Boolean = False
    ''' <summary>
    ''' Row positions of the opening row and of each month's two total rows, with iHj as the next
    ''' free slot. The 25 slots hold one opening row plus two rows for each of twelve months.
    ''' </summary>
    Dim indexHJ(24) As Integer
    Dim iHj As Integer = 0
    Dim sKMDMMX As String
    ''' <summary>
    ''' Export thread; FormClosing and the account switcher check IsAlive on it.
    ''' </summary>
    Dim th As Thread
    ''' <summary>
    ''' Set while getKMDM rewrites the combo text, so SelectedIndexChanged does not reload the grid
    ''' midway.
    ''' </summary>
    Dim bValided As Boolean = False
    ''' <summary>
    ''' The bAll value of the last FillDG call, reused when the account changes or the journal
    ''' opens.
    ''' </summary>
    Dim bCAll As Boolean = True
    Private Sub KMMXZ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load
        ' A form filled by a caller only needs the account list, column layout and row colours.
        ' Otherwise setCase runs the conditions dialog, which can close the form.
        If bKM Then
            FilltscKM()
            LieXSsetup(False)

            setColor()

        Else
            setCase()
        End If
        Icon = myselfG.FKIcon
        bLoad = True
    End Sub
    Private Sub setCase()

        Dim maform As New MXTJ()
        maform.sKMTJ = sKMTJ
        ' Cancelling closes the form without loading data. FillDG runs before FilltscKM so that
        ' iCNian already holds the chosen year.
        If maform.ShowDialog() = Windows.Forms.DialogResult.OK Then
            bXSSLLie = maform.myXSSL.Checked
            FillDG(maform.myKMDM.Text, maform.myNian.Value, maform.myYue.Value, maform.myYue2.Value, maform.myWJZ.Checked, bXSSLLie)
            lblKM.Text = "科目: " & maform.myKMDM.Text & "  " & maform.myKMQM.Text
            Label2.Text = "公司: " & myselfG.QiYeMingCheng
            Label3.Text = "日期: " & maform.myNian.Value & "年" & maform.myYue.Value & "月 -- " & maform.myYue2.Value & "月"
            Label4.Text = "操作员: " & myselfG.YongHu
            Label5.Text = "时间:　" & Today.ToShortDateString
            FilltscKM()
            LieXSsetup(bXSSLLie)
            setColor()
        Else
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Builds the ledger table month by month, from the first month read up to iEYue, computes
    ''' running balances over all of it, then hides months before iBYue, so the first shown balance
    ''' includes all earlier postings. bAll False keeps only pz rows whose 记帐 is not empty, bSL
    ''' shows the quantity and unit price columns, and bFromTscKMDM skips column setup when only the
    ''' account changes.
    ''' </summary>
    Public Sub FillDG(ByVal sKMDM As String, ByVal iNian As Integer, ByVal iBYue As Integer, ByVal iEYue As Integer, _
                    Optional ByVal bAll As Boolean = True, Optional ByVal bSL As Boolean = False, Optional ByVal bFromTscKMDM As Boolean = False)
        iHj = 0
        sKMDMMX = sKMDM
        iCNian = iNian
        iCYue = iBYue
        iCYue2 = iEYue
        bCAll = bAll
        ' Quotes are doubled so the code can sit inside SQL string literals. Because pz is matched
        ' with LIKE 'code%', postings to every account whose code starts with it are included;
        ' 1002 also takes 100201.
        Dim sKMDMSql As String = Replace(sKMDM, "'", "''")

        If bKM Then
            ' Only a caller-filled form sets the labels here. This lookup expects a KMDM row for
            ' the code and year to exist.
            Dim sKMQM As String = New MDBReadWrite.MDBReadWrite(asasR).Reader("select KMQM from KMDM where KMDM = '" & sKMDMSql & "' and Nian=" & iNian).Tables(0).Rows(0).Item(0)
            lblKM.Text = "科目: " & sKMDM & "  " & sKMQM
            Label2.Text = "公司: " & myselfG.QiYeMingCheng
            Label3.Text = "日期: " & iNian & "年" & iBYue & "月 -- " & iEYue & "月"
            Label4.Text = "操作员: " & myselfG.YongHu
            Label5.Text = "时间:　" & Today.ToShortDateString
        End If

        Dim sFiltter As String
        If bAll Then
            sFiltter = ""
        Else
            sFiltter = " and 记帐 <> ''"
        End If
        Dim sSQL, sSQLc As String
        Dim dtrNew As DataRow
        Dim dst, dstc As DataSet
        Dim dt As New DataTable
        Dim ds As New DataSet
        Dim dEcjfsl(9), dEcjfye(9) As Double
        Dim i, j, k As Integer
        Dim dSum, dSum2 As Double
        Dim j2 As Integer
        Dim myasar As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        For i = 0 To 9
            dEcjfsl(i) = 0
            dEcjfye(i) = 0
        Next
        Try
            myasar.oleConnect.Open()
        Catch ex As Exception
            MsgBox(ex.ToString)
            myasar.oleConnect.Close()
            Exit Sub
        End Try

        Dim k2 As Integer
        ' Reading starts at the month of myselfG.dQiYongRiQi when the year matches it, otherwise
        ' in January. Months before k enter only through the opening balance read from KMYE.
        If iNian = myselfG.dQiYongRiQi.Year Then
            k = myselfG.dQiYongRiQi.Month
        Else
            k = 1
        End If
        For j = k To iEYue
            dst = New DataSet
            ' Voucher lines are grouped by month, date, voucher number, summary and warehouse.
            ' Unit prices come from the sums and are zero when the quantity sums to zero. The
            ' constant 借/贷 and 结余 columns only give the table its balance columns; the
            ' running-balance pass replaces their values. Columns 0 to 13 are addressed by
            ' position throughout the method.
            sSQL = "SELECT 月份 AS 月, day(日期) AS 日, 凭证号, 摘要, sum(借方数量) as 借方数量, case when  sum(借方数量)=0 then 0 else sum(借方金额)/sum(借方数量) end  AS 借方单价, " _
                & "sum(借方金额) as 借方金额, sum(贷方数量) as 贷方数量,  case when  sum(贷方数量)=0 then 0 else sum(贷方金额)/sum(贷方数量) end  AS 贷方单价," _
                & "sum(贷方金额) as 贷方金额,'' as [借/贷],1.111 as 结余数量,1.11 as 结余单价,1.11 as 结余金额 FROM pz where 年份=" _
                & iNian & " and 科目 like '" & sKMDMSql & "%' and 月份=" _
                & j & sFiltter & "  and (借方金额<>0 or 贷方金额<>0)  group by 月份,日期,凭证号,摘要,仓库 order by 日期,凭证号"
            Try
                myasar.oleCommand.CommandText = sSQL
                myasar.oleDataAdapter.Fill(dst)
            Catch em As Exception
                MsgBox(em.ToString)
                myasar.oleConnect.Close()
                Exit Sub
            End Try
            ' Each month's lines land after the previous month's total rows, so the table stays in
            ' month order.
            dt.Merge(dst.Tables(0))

            ' The opening row is built once, on the first month read.
            If j = k Then
                ' In January the opening is just the year-start figures.
                If j = 1 Then
                    sSQLc = "select isNull( ncjfsl , 0 ) as 借方数量, case when  isNull( ncjfsl , 0 )=0 then 0 else ncjfye /ncjfsl end  AS 借方单价, isNull( ncjfye, 0 ) as 借方金额, " _
                     & "isNull( ncdfsl, 0 ) as 贷方数量, case when  isNull( ncdfsl, 0 )=0 then 0 else isNull( ncdfye, 0 )/isNull( ncdfsl, 0 ) end  AS 贷方单价, isNull( ncdfye, 0 ) as 贷方金额 " _
                     & "from KMYE  where NIAN=" & iNian & " and KMDM='" & sKMDMSql & "'"

                Else
                    ' After January the opening adds the months before the start month, which iniKMYEB keeps in KMYE.
                    Dim sQC() As String = {"isNull( ncjfsl , 0 )", "isNull( ncjfye, 0 )", "isNull( ncdfsl, 0 )", "isNull( ncdfye, 0 )"}
                    For m As Integer = 1 To j - 1
                        sQC(0) &= "+isNull( jfsl" & m & ", 0 )" : sQC(1) &= "+isNull( jfje" & m & ", 0 )"
                        sQC(2) &= "+isNull( dfsl" & m & ", 0 )" : sQC(3) &= "+isNull( dfje" & m & ", 0 )"
                    Next
                    sSQLc = "select " & sQC(0) & " as 借方数量, 0 AS 借方单价, " & sQC(1) & " as 借方金额, " & sQC(2) & " as 贷方数量, 0 AS 贷方单价, " & sQC(3) & " as 贷方金额 " _
                        & "from KMYE  where NIAN=" & iNian & " and KMDM='" & sKMDMSql & "'"
                End If

                Try
                    myasar.oleCommand.CommandText = sSQLc
                    myasar.oleDataAdapter.Fill(ds)
                Catch em As Exception
                    MsgBox(em.ToString)
                    myasar.oleConnect.Close()
                    Exit Sub
                End Try
                dstc = myasar.Reader(sSQLc)

                ' sort holds debit quantity, debit unit price, debit amount, credit quantity,
                ' credit unit price and credit amount, in the query's column order. A missing KMYE
                ' row gives a zero opening.
                Dim sort(5) As Double
                If IsNothing(dstc) OrElse dstc.Tables(0).Rows.Count = 0 Then
                    sort(0) = 0
                    sort(1) = 0
                    sort(2) = 0
                    sort(3) = 0
                    sort(4) = 0
                    sort(5) = 0
                Else
                    sort(0) = dstc.Tables(0).Rows(0).Item(0)
                    sort(1) = dstc.Tables(0).Rows(0).Item(1)
                    sort(2) = dstc.Tables(0).Rows(0).Item(2)
                    sort(3) = dstc.Tables(0).Rows(0).Item(3)
                    sort(4) = dstc.Tables(0).Rows(0).Item(4)
                    sort(5) = dstc.Tables(0).Rows(0).Item(5)
                End If

                dtrNew = dt.NewRow

                dtrNew(0) = j
                dtrNew(1) = DBNull.Value
                dtrNew(2) = DBNull.Value
                dtrNew(3) = "月初余额"
                dtrNew(4) = DBNull.Value
                dtrNew(5) = DBNull.Value
                dtrNew(6) = DBNull.Value
                dtrNew(7) = DBNull.Value
                dtrNew(8) = DBNull.Value
                dtrNew(9) = DBNull.Value
                ' Direction comes from the amounts, and the quantity is netted the same way. Debit
                ' 500 for 10 units against credit 200 for 4 units gives 借, quantity 6, amount 300
                ' and unit price 50.
                If sort(2) > sort(5) Then
                    dtrNew(10) = "借"
                    dtrNew(11) = sort(0) - sort(3)
                ElseIf sort(2) < sort(5) Then
                    dtrNew(10) = "贷"
                    dtrNew(11) = sort(3) - sort(0)
                Else
                    dtrNew(10) = "平"
                    dtrNew(11) = sort(0) - sort(3)
                End If
                dtrNew(13) = Math.Abs(sort(2) - sort(5))
                If dtrNew(11) = 0 Then
                    dtrNew(12) = 0
                Else
                    dtrNew(12) = Math.Abs(dtrNew(13) / dtrNew(11))
                End If
                ' Inserted at position 0 so it precedes the first month's lines, which were merged
                ' above.
                dt.Rows.InsertAt(dtrNew, 0)
                indexHJ(iHj) = 0
                iHj = 1
            End If
            ' Month totals are summed over all of the month's postings for the account. They also
            ' feed the year-to-date arrays.
            sSQLc = "SELECT isNull( sum(借方数量) , 0 ) ,isNull( sum(借方金额) , 0 ) ," _
                & " isNull( sum(贷方数量) , 0 ) ,isNull( sum(贷方金额) , 0 ) " _
                & "FROM pz where 年份=" & iNian & " and 科目 like '" & sKMDMSql & "%' and 月份=" & j & sFiltter
            ds.Clear()
            ds = New DataSet
            Try
                myasar.oleCommand.CommandText = sSQLc
                myasar.oleDataAdapter.Fill(ds)
            Catch em As Exception
                MsgBox(em.ToString)
                myasar.oleConnect.Close()
                Exit Sub
            End Try
            dstc = myasar.Reader(sSQLc)
            Dim sort2(3) As Double
            If IsNothing(dstc) OrElse dstc.Tables(0).Rows.Count = 0 Then
                sort2(0) = 0
                sort2(1) = 0
                sort2(2) = 0
                sort2(3) = 0
            Else
                sort2(0) = dstc.Tables(0).Rows(0).Item(0)
                ' Only slots 0 and 2 of dEcjfsl and slots 1 and 3 of dEcjfye are used. They
                ' accumulate debit quantity, debit amount, credit quantity and credit amount from
                ' month k on, so 本年累计 excludes the KMYE opening.
                dEcjfsl(0) += sort2(0)
                sort2(1) = dstc.Tables(0).Rows(0).Item(1)
                dEcjfye(1) += sort2(1)
                sort2(2) = dstc.Tables(0).Rows(0).Item(2)
                dEcjfsl(2) += sort2(2)
                sort2(3) = dstc.Tables(0).Rows(0).Item(3)
                dEcjfye(3) += sort2(3)
            End If

            ' Month total row: it carries movement figures only, and its balance columns are
            ' filled by the pass below.
            dtrNew = dt.NewRow
            dtrNew(0) = j
            dtrNew(1) = DBNull.Value
            dtrNew(2) = DBNull.Value
            dtrNew(3) = "本月合计"
            dtrNew(4) = sort2(0)
            dtrNew(5) = DBNull.Value
            dtrNew(6) = sort2(1)
            dtrNew(7) = sort2(2)
            dtrNew(8) = DBNull.Value
            dtrNew(9) = sort2(3)
            dt.Rows.Add(dtrNew)
            indexHJ(iHj) = dt.Rows.Count - 1
            iHj += 1
            ' Year-to-date row: it is filtered out of the balance pass, so its balance columns
            ' stay empty.
            dtrNew = dt.NewRow
            dtrNew(0) = j
            dtrNew(1) = DBNull.Value
            dtrNew(2) = DBNull.Value
            dtrNew(3) = "本年累计"
            dtrNew(4) = dEcjfsl(0)
            dtrNew(5) = DBNull.Value
            dtrNew(6) = dEcjfye(1)
            dtrNew(7) = dEcjfsl(2)
            dtrNew(8) = DBNull.Value
            dtrNew(9) = dEcjfye(3)
            dt.Rows.Add(dtrNew)
            indexHJ(iHj) = dt.Rows.Count - 1
            iHj += 1
        Next
        myasar.oleConnect.Close()

        Dim dv As DataView = dt.DefaultView
        ' With the 本年累计 rows hidden, each row's balance follows from the row before it. Row 0 is
        ' the opening row and keeps its own values.
        dv.RowFilter = "摘要<>'本年累计'"

        For i = 1 To dv.Count - 1
            If dv.Item(i)("摘要") = "本月合计" Then
                ' A 本月合计 row copies the balance of the line before it, so it shows the month-end
                ' balance.
                dv.Item(i)(13) = dv.Item(i - 1)(13)
                dv.Item(i)(12) = dv.Item(i - 1)(12)
                dv.Item(i)(11) = dv.Item(i - 1)(11)
                dv.Item(i)(10) = dv.Item(i - 1)(10)
            Else
                ' Debit and credit are applied with the sign of the previous direction, and the
                ' direction flips when the result crosses zero. A previous 借 300 followed by a
                ' credit of 500 gives dSum -200, so the row becomes 贷 200 and its quantity is
                ' negated.
                If dv.Item(i - 1)(10) = "借" Then
                    dSum = CDbl(dv.Item(i - 1)(13) + dv.Item(i)(6) - dv.Item(i)(9))
                    dSum2 = CDbl(dv.Item(i - 1)(11) + dv.Item(i)(4) - dv.Item(i)(7))

                    If dSum > 0 Then
                        dv.Item(i)(13) = dSum
                        dv.Item(i)(11) = dSum2
                        dv.Item(i)(10) = "借"

                    ElseIf dSum < 0 Then
                        dv.Item(i)(10) = "贷"
                        dv.Item(i)(13) = Math.Abs(dSum)
                        dv.Item(i)(11) = -dSum2
                    Else
                        dv.Item(i)(10) = "平"
                        dv.Item(i)(13) = 0
                        dv.Item(i)(11) = dSum2
                    End If
                ElseIf dv.Item(i - 1)(10) = "贷" Then
                    dSum = CDbl(dv.Item(i - 1)(13) - dv.Item(i)(6) + dv.Item(i)(9))
                    dSum2 = CDbl(dv.Item(i - 1)(11) - dv.Item(i)(4) + dv.Item(i)(7))
                    If dSum > 0 Then
                        dv.Item(i)(13) = dSum
                        dv.Item(i)(11) = dSum2
                        dv.Item(i)(10) = "贷"
                    ElseIf dSum < 0 Then
                        dv.Item(i)(10) = "借"
                        dv.Item(i)(13) = Math.Abs(dSum)
                        dv.Item(i)(11) = -dSum2
                    Else
                        dv.Item(i)(10) = "平"
                        dv.Item(i)(13) = 0
                        dv.Item(i)(11) = dSum2
                    End If
                ElseIf dv.Item(i - 1)(10) = "平" Then
                    dSum = CDbl(dv.Item(i - 1)(13) + dv.Item(i)(6) - dv.Item(i)(9))
                    dSum2 = CDbl(dv.Item(i - 1)(11) + dv.Item(i)(4) - dv.Item(i)(7))
                    If dSum > 0 Then
                        dv.Item(i)(10) = "借"
                        dv.Item(i)(13) = dSum
                        dv.Item(i)(11) = dSum2
                    ElseIf dSum < 0 Then
                        dv.Item(i)(10) = "贷"
                        dv.Item(i)(13) = -dSum
                        dv.Item(i)(11) = -dSum2
                    Else
                        dv.Item(i)(10) = "平"
                        dv.Item(i)(13) = dSum
                        dv.Item(i)(11) = dSum2
                    End If
                Else
                    MsgBox("wrong")
                End If
                ' Unit price is amount over quantity, and zero when the quantity is zero.
                If dv.Item(i)(11) = 0 Then
                    dv.Item(i)(12) = 0
                Else
                    dv.Item(i)(12) = Math.Abs(dv.Item(i)(13) / dv.Item(i)(11))
                End If
            End If
        Next

        dv.RowFilter = Nothing

        ' When the range starts after January, only months from iBYue stay visible, plus the
        ' previous month's 本月合计 row. As the first visible row, that row is relabelled 月初余额 and its
        ' movement columns are cleared, but its month-end balance stays. With iBYue 3, month 2's
        ' total becomes the March opening. These edits change the row in dt itself.
        If iBYue > 1 Then
            dv.RowFilter = "月>=" & iBYue & " or (月=" & iBYue - 1 & " and 摘要='本月合计')"
            dv.Item(0)("月") = iBYue
            dv.Item(0)("摘要") = "月初余额"
            dv.Item(0)("借方数量") = DBNull.Value
            dv.Item(0)("借方单价") = DBNull.Value
            dv.Item(0)("借方金额") = DBNull.Value
            dv.Item(0)("贷方数量") = DBNull.Value
            dv.Item(0)("贷方单价") = DBNull.Value
            dv.Item(0)("贷方金额") = DBNull.Value
        End If

        ' Zeros from column 4 on become DBNull so they show blank, which also blanks the zero
        ' balance of 平 rows. The direction column is skipped, and empty cells (DBNull gives "")
        ' are left alone.
        For j2 = 0 To dv.Count - 1
            For k2 = 4 To dv.Table.Columns.Count - 1
                If k2 = 10 Then

                ElseIf dv.Item(j2)(k2).ToString = "" Then

                ElseIf dv.Item(j2)(k2) = 0 Then
                    dv.Item(j2)(k2) = DBNull.Value
                End If
            Next
        Next

        dgMX.DataSource = dv

        ' Account switches keep the existing column visibility and sort settings.
        If bFromTscKMDM Then Exit Sub

        ' Without quantities, the quantity and unit price columns for debit, credit and balance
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
    Private Sub setColor()

        ' Opening, month total and year-to-date rows are the only ones built without a day value,
        ' so they get the HJColor background.
        For i As Integer = 0 To dgMX.RowCount - 1
            If IsDBNull(dgMX.Rows(i).Cells(1).Value) Then
                dgMX.Rows(i).DefaultCellStyle.BackColor = HJColor(Drawing.Color.AliceBlue, False)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sorting is turned off; the running balance only reads correctly in the order the rows were
    ''' built.
    ''' </summary>
    Private Sub TiaoZhengLie()
        For j As Integer = 0 To dgMX.Columns.Count - 1
            dgMX.Columns(j).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    ''' <summary>
    ''' bKMDM becomes bKM and decides which path Load takes.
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

    Private Sub 导出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 导出.Click
        ' The export reads dgMX on its own thread. FormClosing and the account switcher check this
        ' thread before acting.
        th = New Thread(AddressOf FKPOUT)
        th.Start()
    End Sub
    Private Sub FKPOUT()

        Dim im As New ImportOut

        im.Importout(dgMX, "", True, 1, 1)
    End Sub
    ''' <summary>
    ''' Closing is refused while the export thread is still running.
    ''' </summary>
    Private Sub KMYE_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If IsNothing(th) Then Exit Sub
        If th.IsAlive Then
            MsgBox("正在向Excel导出数据，请稍候...", MsgBoxStyle.Information, My.Application.Info.Title)
            e.Cancel = True
        End If
    End Sub
    Private Sub KMMXZ_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        GC.Collect()
    End Sub

    Private Sub 列设置_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 列设置.Click
        SetupLie(dgMX, "")
    End Sub

    ''' <summary>
    ''' Reads the layout string saved under iniKMMXlie in FKLIESET.XML, in the executable's folder,
    ''' and applies it to dgMX. bXSSL carries the quantity choice from the conditions dialog.
    ''' </summary>
    Private Sub LieXSsetup(ByVal bXSSL As Boolean)
        Dim xmlf As String = My.Application.Info.DirectoryPath & "\FKLIESET.XML"
        Dim sMoren As String = New XMLRWer(xmlf, True, "LieSetup ", False).Read("iniKMMXlie", "Biao", "BiaoSetup")
        Dim lso As New LieSetup(dgMX, False, True, sMoren)
        lso.SetLie(bXSSL)
    End Sub

    ''' <summary>
    ''' Saves only when the dialog returns OK, under the same key LieXSsetup reads, so the layout
    ''' returns on the next load or resize.
    ''' </summary>
    Private Sub SetupLie(ByRef dgv As DataGridView, ByVal sMorenlie As String)
        Dim lso As New LieSetup(dgv, True, True, sMorenlie)
        If lso.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim xmlf As String = My.Application.Info.DirectoryPath & "\FKLIESET.XML"
            Dim xmlrw As New XMLRWer(xmlf, True, "LieSetup ", False)
            xmlrw.SaveInnerText("iniKMMXlie", lso.sSave, "Biao", "BiaoSetup")
        End If
    End Sub

    ''' <summary>
    ''' Resizing reapplies the saved layout once loading is done.
    ''' </summary>
    Private Sub GZMXZ_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If bLoad Then LieXSsetup(bXSSLLie)
    End Sub

    ''' <summary>
    ''' A switch reuses the stored year, months and 记帐 filter, but always without quantities. The
    ''' value getKMDMfromQM returns for the combo text is used as the account code. bFromTscKMDM
    ''' True leaves the column settings as they are.
    ''' </summary>
    Private Sub tscKMDM_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tscKMDM.SelectedIndexChanged
        If bValided Then Exit Sub
        If Not IsNothing(th) AndAlso th.IsAlive Then
            MsgBox("正在向Excel导出数据，请稍候...", MsgBoxStyle.Information, My.Application.Info.Title)
            Exit Sub
        End If

        lblKM.Text = tscKMDM.Text
        FillDG(getKMDMfromQM(tscKMDM.Text, " "), iCNian, iCYue, iCYue2, bCAll, False, True)
        setColor()
    End Sub

    ''' <summary>
    ''' Entries read "code   name" for accounts of year iCNian with sfjy='n' and sKMTJ. Users whose
    ''' YongHuJiBie is below 4 only get codes up to '1121'. A YongHu row for the current user is
    ''' expected to exist.
    ''' </summary>
    Private Sub FilltscKM()
        Dim dstC As DataSet
        Dim myasar As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim dtYongHuJiBie As DataSet = myasar.Reader("select YongHuJiBie from YongHu where YongHuID=" & myselfG.YongHuID)
        If dtYongHuJiBie.Tables(0).Rows(0).Item(0) >= 4 Then
            dstC = myasar.Reader("select KMDM + '   ' + KMMC from KMDM where  sfjy='n'" & sKMTJ & " and Nian=" _
                    & iCNian & " order by KMDM")
        Else
            dstC = myasar.Reader("select KMDM + '   ' + KMMC from KMDM where  sfjy='n'" & sKMTJ & " and kmdm <='1121' and Nian=" _
                    & iCNian & " order by KMDM")
        End If
        For i As Integer = 0 To dstC.Tables(0).Rows.Count - 1
            tscKMDM.Items.Add(dstC.Tables(0).Rows(i).Item(0).ToString)
        Next

    End Sub

    Private Sub 查看凭证_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 查看凭证.Click

        ' Only voucher lines carry a day, so the built rows are skipped. The month and voucher
        ' number come from cells 0 and 2.
        If IsDBNull(dgMX.CurrentRow.Cells(1).Value) Then Exit Sub

        Dim sfrm As New FKSHPZ.FKSHPZ(True, iCNian)
        sfrm.dYEBYue = dgMX.CurrentRow.Cells(0).Value
        sfrm.sYEBPZH = dgMX.CurrentRow.Cells(2).Value
        sfrm.ShowDialog()
    End Sub

    Private Sub 日记帐_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 日记帐.Click
        ' The journal opens with the same account, year, months and 记帐 filter, without quantities.
        Dim kmrjz As New KMRJZ(True)
        kmrjz.sKMTJ = sKMTJ
        kmrjz.FillDG(sKMDMMX, iCNian, iCYue, iCYue2, bCAll, False, False)
        kmrjz.ShowDialog()
    End Sub

    Private Sub dgMX_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgMX.CellDoubleClick
        查看凭证_Click(sender, e)
    End Sub

    Private Sub tscKMDM_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tscKMDM.KeyDown
        ' Enter opens the list. Typed text that matches no item goes through the FKXKM picker
        ' before the reload.
        If e.KeyCode = Keys.Enter Then
            tscKMDM.DroppedDown = True

            If tscKMDM.SelectedIndex = -1 Then
                bValided = True
                getKMDM()
                bValided = False

                If Not tscKMDM.Text = "   " OrElse IsNothing(tscKMDM.Text) Then
                    tscKMDM_SelectedIndexChanged(sender, e)
                End If
            Else
                tscKMDM_SelectedIndexChanged(sender, e)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens FKXKM with the same account filter as FilltscKM, seeded with the typed text. It writes
    ''' the chosen code and name back in the combo's "code   name" form.
    ''' </summary>
    Private Sub getKMDM()
        Dim myasar As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim dtYongHu As DataSet = myasar.Reader("select YongHuJiBie from YongHu where YongHuID=" & myselfG.YongHuID)
        Dim sFlt As String
        If dtYongHu.Tables(0).Rows(0).Item(0) >= 4 Then
            sFlt = " sfjy='n'"
        Else
            sFlt = " sfjy='n' and kmdm <='1121' "
        End If
        Dim sFrm As New FKXKM(sFlt & sKMTJ, False, True)
        sFrm.sKey = tscKMDM.Text
        sFrm.ShowDialog()
        tscKMDM.Text = sFrm.myKM.sKMDM & "   " & sFrm.myKM.sKMMC
    End Sub

End Class
