' Shows a ledger for one account over a range of months, with quantities, unit prices and a
' running debit/credit balance, built from the pz voucher table and the KMYE opening balances.
' FillDG does the work: it loads grouped voucher lines month by month, inserts an opening row for
' the first month processed, and appends 本月合计 and 本年累计 rows after each month. It then walks the
' rows to carry the balance forward and binds the result to dgMX. With bKM True the caller fills
' the grid before the form shows; otherwise Load asks for the account and range through RJTJ.
' FillDG keeps the account, year, months and 记帐 filter in fields, and the account combo, voucher
' view and detail-ledger button reuse them.
Imports FKG

Public Class KMRJZ
    ''' <summary>A condition added to the accounts offered, e.g. " and HSLBWL='true'" for the 往来 ledgers.</summary>
    Protected Friend sKMTJ As String = ""
    ''' <summary>
    ''' Year and month range of the last FillDG call, reused when the account combo refills the grid
    ''' and when the voucher view or detail ledger opens.
    ''' </summary>
    Private iCNian As Integer
    Private iCYue As Integer
    Private iCYue2 As Integer
    Private bKM As Boolean
    ''' <summary>
    ''' Set at the end of Load so SizeChanged does not reapply the column layout before the grid is
    ''' first set up.
    ''' </summary>
    Private bLoad As Boolean = False
    ''' <summary>
    ''' Quantity-column choice from RJTJ, reapplied to the column layout on each resize.
    ''' </summary>
    Private bXSSLLie As Boolean = False
    ''' <summary>
    ''' Grid positions of the opening and summary rows recorded by FillDG, with iHJ as the next free
    ''' slot.
    ''' </summary>
    Private HJRowIndex(24) As Integer
    Private iHJ As Integer = 0
    ''' <summary>
    ''' Account code of the last FillDG call, handed to the detail ledger.
    ''' </summary>
    Private sKMDMRJ As String
    ''' <summary>
    ''' False when only voucher lines with a non-empty 记帐 were requested.
    ''' </summary>
    Private bCAll As Boolean = True
    ''' <summary>
    ''' Export thread; while it is alive, closing the form and switching account are refused.
    ''' </summary>
    Private th As System.Threading.Thread
    Private Sub KMRJZ_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Call GC.Collect()
    End Sub
    Private Sub KMMXZ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With bKM True the grid is already filled, so only the combo, layout and colours remain;
        ' otherwise setCase asks for the range and fills it.
        If bKM = True Then
            Call FilltscKM()
            Call LieXSsetup(False)
            Call setColor()
        Else
            Call setCase()
        End If
        Me.Icon = myselfG.FKIcon()
        bLoad = True
    End Sub
    Private Sub setCase()
        ' Cancelling the RJTJ dialog closes the form straight from Load, leaving the grid empty.
        Dim TS As New RJTJ
        TS.sKMTJ = sKMTJ
        If TS.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.bXSSLLie = TS.myXSSL.Checked
            ' FillDG runs before FilltscKM because the combo query uses the year that FillDG
            ' stores in iCNian.
            Call FillDG(TS.myKMDM.Text.ToString, CType(TS.myNian.Value, Integer), CType(TS.myYue.Value, Integer), CType(TS.myYue2.Value, Integer), TS.myWJZ.Checked, TS.myXSSL.Checked)
            Me.lblKM.Text = "科目: " & TS.myKMDM.Text & "  " & TS.myKMQM.Text
            Me.Label2.Text = "公司: " & myselfG.QiYeMingCheng
            Me.Label3.Text = "日期: " & TS.myNian.Value & "年" & TS.myYue.Value & "月 -- " & TS.myYue2.Value & "月"
            Me.Label4.Text = "操作员: " & myselfG.YongHu
            Me.Label5.Text = "时间:　" & Today.ToShortDateString
            Call FilltscKM()
            Call LieXSsetup(Me.bXSSLLie)
            Call setColor()
        Else
            Me.Close()
        End If
    End Sub
    '刷新数据表--------------------------------------------------------------------
    Public Sub FillDG(ByVal sKMDM As String, _
                      ByVal iNian As Integer, ByVal iBYue As Integer, ByVal iEYue As Integer, Optional ByVal bAll As Boolean = True, Optional ByVal bSL As Boolean = False, Optional ByVal bFromTscKMDM As Boolean = False)
        ' Builds the ledger for months iBYue to iEYue of iNian. bAll False keeps only lines with a
        ' non-empty 记帐, and bSL True keeps the quantity and price columns visible. bFromTscKMDM
        ' True stops after binding, so column visibility and sort modes stay as they are.
        sKMDMRJ = sKMDM
        bCAll = bAll
        iCNian = iNian
        iCYue = iBYue
        iCYue2 = iEYue
        ' Single quotes are doubled so the code can sit inside the SQL string literals below.
        Dim sKMDMSQL As String = Replace(sKMDM, "'", "''")
        Dim myRW As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim sCMD As String
        If Me.bKM = True Then
            ' Looks up the account's full name for the header; the code must exist in KMDM for
            ' that year or Rows(0) fails.
            Dim sKMQM As String = myRW.Reader("select KMQM from KMDM where KMDM = '" & sKMDMSQL & "' and Nian=" & iNian).Tables(0).Rows(0).Item(0)
            Me.lblKM.Text = "科目: " & sKMDM & "  " & sKMQM
            Me.Label2.Text = "公司: " & myselfG.QiYeMingCheng
            Me.Label3.Text = "日期: " & iNian & "年" & iBYue & "月 -- " & iEYue & "月"
            Me.Label4.Text = "操作员: " & myselfG.YongHu
            Me.Label5.Text = "时间:　" & Today.ToShortDateString
        End If
        Dim sTiaoJian As String
        If bAll = True Then
            sTiaoJian = ""
        Else
            sTiaoJian = " and 记帐 <> ''"
        End If
        Dim dt As New DataTable
        Dim YYEds As New DataSet
        ' dDJFSH accumulates year-to-date debit/credit quantity and amount across months, and
        ' dDYEM holds the current month's totals; only indices 0 to 3 are used.
        Dim dDJFSH(9), dDYEM(9) As Double
        Dim d As DataRow
        Dim i As Integer = 0
        Dim j, k, n As Integer
        Dim s As Short
        Dim JFSH As Short
        Do
            dDJFSH(i) = 0
            dDYEM(i) = 0
            i = i + 1
        Loop Until i = 10
        Try
            myRW.oleConnect.Open()
        Catch ex As Exception
            MsgBox(ex.ToString)
            myRW.oleConnect.Close()
            Exit Sub
        End Try
        ' In the year of the start-use date, months before that date's month are skipped; other
        ' years start in January.
        If iNian = myselfG.dQiYongRiQi.Year Then
            n = myselfG.dQiYongRiQi.Month
        Else
            n = 1
        End If
        ' Months before iBYue are still processed because their movements feed the running
        ' balance; they are filtered out after the balance walk.
        For JFSH = n To iEYue
            Dim dsYYE As New DataSet
            ' Groups voucher lines of every account whose code starts with sKMDM by month, date,
            ' voucher, summary, counter-account and 仓库. The balance columns 11 to 14 get
            ' placeholder values here, which the walk below overwrites.
            sCMD = "SELECT 月份 AS 月, day(日期) AS 日, 凭证号, 摘要, KMDM.KMQM as 对应科目名称,sum(借方数量) as 借方数量, case when  sum(借方数量)=0 then 0 else sum(借方金额)/sum(借方数量) end  AS 借方单价, sum(借方金额) as 借方金额, sum(贷方数量) as 贷方数量,  case when  sum(贷方数量)=0 then 0 else sum(贷方金额)/sum(贷方数量) end  AS 贷方单价,sum(贷方金额) as 贷方金额,'' as [借/贷],1.111 as 结余数量,1.11 as 结余单价,1.11 as 结余金额 FROM pz,KMDM where (pz.年份=KMDM.Nian and PZ.对应科目=KMDM.KMDM) and 年份=" & iNian & " and 科目 like '" & sKMDMSQL & "%' and 月份=" & JFSH & sTiaoJian & " and (借方金额<>0 or 贷方金额<>0) group by 月份,日期,凭证号,摘要,KMDM.KMQM,仓库 order by 日期,凭证号"
            Try
                myRW.oleCommand.CommandText = sCMD
                myRW.oleDataAdapter.Fill(dsYYE)
            Catch ex As Exception
                MsgBox(ex.ToString)
                myRW.oleConnect.Close()
                Exit Sub
            End Try
            ' The first Merge into the empty dt also gives it its columns, and the positional
            ' indexes 0 to 14 used below depend on that order.
            dt.Merge(dsYYE.Tables(0))
            ' Only the first month processed gets an opening row, and it is inserted at position
            ' 0.
            If JFSH = n Then
                If JFSH = 1 Then
                    ' In January the opening is just KMYE's year-opening columns.
                    sCMD = "select isNull( ncjfsl , 0 ) as 借方数量, case when  isNull( ncjfsl , 0 )=0 then 0 else ncjfye /ncjfsl end  AS 借方单价, isNull( ncjfye, 0 ) as 借方金额, isNull( ncdfsl, 0 ) as 贷方数量, case when  isNull( ncdfsl, 0 )=0 then 0 else isNull( ncdfye, 0 )/isNull( ncdfsl, 0 ) end  AS 贷方单价, isNull( ncdfye, 0 ) as 贷方金额 from KMYE  where NIAN=" & iNian & " and KMDM='" & sKMDMSQL & "'"
                Else
                    ' After January the opening adds the months before the start month, which iniKMYEB keeps in KMYE.
                    Dim sQC() As String = {"isNull( ncjfsl , 0 )", "isNull( ncjfye, 0 )", "isNull( ncdfsl, 0 )", "isNull( ncdfye, 0 )"}
                    For m As Integer = 1 To JFSH - 1
                        sQC(0) &= "+isNull( jfsl" & m & ", 0 )" : sQC(1) &= "+isNull( jfje" & m & ", 0 )"
                        sQC(2) &= "+isNull( dfsl" & m & ", 0 )" : sQC(3) &= "+isNull( dfje" & m & ", 0 )"
                    Next
                    sCMD = "select " & sQC(0) & " as 借方数量, 0 AS 借方单价, " & sQC(1) & " as 借方金额, " & sQC(2) & " as 贷方数量, 0 AS 贷方单价, " & sQC(3) & " as 贷方金额 " _
                        & "from KMYE  where NIAN=" & iNian & " and KMDM='" & sKMDMSQL & "'"
                End If

                Try
                    myRW.oleCommand.CommandText = sCMD
                    myRW.oleDataAdapter.Fill(YYEds)
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    myRW.oleConnect.Close()
                    Exit Sub
                End Try
                ' dYE follows the query's column order: 0 debit quantity, 2 debit amount, 3 credit
                ' quantity, 5 credit amount; 1 and 4 are read but not used.
                Dim dYE(5) As Double

                If IsNothing(YYEds) OrElse YYEds.Tables(0).Rows.Count = 0 Then
                    dYE(0) = 0
                    dYE(1) = 0
                    dYE(2) = 0
                    dYE(3) = 0
                    dYE(4) = 0
                    dYE(5) = 0
                Else
                    dYE(0) = CDbl(YYEds.Tables(0).Rows(0).Item(0))
                    dYE(1) = CDbl(YYEds.Tables(0).Rows(0).Item(1))
                    dYE(2) = CDbl(YYEds.Tables(0).Rows(0).Item(2))
                    dYE(3) = CDbl(YYEds.Tables(0).Rows(0).Item(3))
                    dYE(4) = CDbl(YYEds.Tables(0).Rows(0).Item(4))
                    dYE(5) = CDbl(YYEds.Tables(0).Rows(0).Item(5))
                End If

                d = dt.NewRow
                d(0) = JFSH
                d(1) = DBNull.Value
                d(2) = DBNull.Value
                d(3) = "月初余额"
                d(4) = DBNull.Value
                d(5) = DBNull.Value
                d(6) = DBNull.Value
                d(7) = DBNull.Value
                d(8) = DBNull.Value
                d(9) = DBNull.Value
                d(10) = DBNull.Value
                ' The direction follows the amounts, and the quantity is taken in the same
                ' direction. Example: a debit of 1000 on 10 units and a credit of 400 on 4 units
                ' give 借, quantity 6, amount 600 and unit price 100.
                If dYE(2) > dYE(5) Then
                    d(11) = "借"
                    d(12) = dYE(0) - dYE(3)
                ElseIf dYE(2) < dYE(5) Then
                    d(11) = "贷"
                    d(12) = dYE(3) - dYE(0)
                Else
                    d(11) = "平"
                    d(12) = dYE(0) - dYE(3)
                End If
                d(14) = Math.Abs(dYE(2) - dYE(5))
                ' Unit price stays 0 when the quantity is 0, so there is no division by zero.
                If d(12) = 0 Then
                    d(13) = 0
                Else
                    d(13) = Math.Abs(d(14) / d(12))
                End If
                dt.Rows.InsertAt(d, 0)
                HJRowIndex(iHJ) = 0
                iHJ = 1
            End If
            sCMD = "SELECT isNull( sum(借方数量) , 0 ) ,isNull( sum(借方金额) , 0 ) , isNull( sum(贷方数量) , 0 ) ,isNull( sum(贷方金额) , 0 ) FROM pz where 年份=" & iNian & " and 科目 like '" & sKMDMSQL & "%' and 月份=" & JFSH & sTiaoJian
            ' The DataSet is emptied and replaced so that Rows(0) below is this month's sum and
            ' not the opening query's row.
            YYEds.Clear()
            YYEds = New DataSet
            Try
                myRW.oleCommand.CommandText = sCMD
                myRW.oleDataAdapter.Fill(YYEds)
            Catch ex As Exception
                MsgBox(ex.ToString)
                myRW.oleConnect.Close()
                Exit Sub
            End Try
            If IsNothing(YYEds) OrElse YYEds.Tables(0).Rows.Count = 0 Then
                dDYEM(0) = 0
                dDYEM(1) = 0
                dDYEM(2) = 0
                dDYEM(3) = 0
            Else
                dDYEM(0) = CDbl(YYEds.Tables(0).Rows(0).Item(0))
                ' dDJFSH adds up from month n onward, so 本年累计 for month m sums months n to m.
                dDJFSH(0) = dDJFSH(0) + dDYEM(0)
                dDYEM(1) = CDbl(YYEds.Tables(0).Rows(0).Item(1))
                dDJFSH(1) = dDJFSH(1) + dDYEM(1)
                dDYEM(2) = CDbl(YYEds.Tables(0).Rows(0).Item(2))
                dDJFSH(2) = dDJFSH(2) + dDYEM(2)
                dDYEM(3) = CDbl(YYEds.Tables(0).Rows(0).Item(3))
                dDJFSH(3) = dDJFSH(3) + dDYEM(3)
            End If
            ' 本月合计 and 本年累计 rows leave 日 empty, and setColor and 查看凭证 use that to tell them from
            ' voucher lines.
            d = dt.NewRow
            d(0) = JFSH
            d(1) = DBNull.Value
            d(2) = DBNull.Value
            d(3) = "本月合计"
            d(4) = DBNull.Value
            d(5) = dDYEM(0)
            d(6) = DBNull.Value
            d(7) = dDYEM(1)
            d(8) = dDYEM(2)
            d(9) = DBNull.Value
            d(10) = dDYEM(3)
            dt.Rows.Add(d)
            HJRowIndex(iHJ) = dt.Rows.Count - 1
            iHJ = iHJ + 1
            d = dt.NewRow
            d(0) = JFSH
            d(1) = DBNull.Value
            d(2) = DBNull.Value
            d(3) = "本年累计"
            d(4) = DBNull.Value
            d(5) = dDJFSH(0)
            d(6) = DBNull.Value
            d(7) = dDJFSH(1)
            d(8) = dDJFSH(2)
            d(9) = DBNull.Value
            d(10) = dDJFSH(3)
            dt.Rows.Add(d)
            HJRowIndex(iHJ) = dt.Rows.Count - 1
            iHJ = iHJ + 1
        Next
        myRW.oleConnect.Close()



        Dim dv As DataView = dt.DefaultView
        ' 本年累计 rows are hidden during the walk so each row's predecessor is a voucher line, the
        ' opening row or a 本月合计 row; they keep no balance of their own.
        dv.RowFilter = "摘要<>'本年累计'"
        Dim dje, dpc As Double
        ' Starts at 1 because row 0 is the opening row, whose balance is already set.
        For s = 1 To dv.Count - 1
            ' A 本月合计 row repeats the balance of the row before it, so it shows the month-end
            ' balance.
            If dv.Item(s).Item("摘要") = "本月合计" Then
                dv.Item(s).Item(14) = dv.Item(s - 1).Item(14)
                dv.Item(s).Item(13) = dv.Item(s - 1).Item(13)
                dv.Item(s).Item(12) = dv.Item(s - 1).Item(12)
                dv.Item(s).Item(11) = dv.Item(s - 1).Item(11)
            Else
                ' The previous balance is signed by its direction, and this row's debit minus
                ' credit is added; the sign of the result picks the new direction. Example: a
                ' previous 借 600 on 6 units, then a credit of 900 on 9 units, gives dje -300 and
                ' dpc -3, so the row shows 贷 300 with quantity 3.
                If dv.Item(s - 1).Item(11) = "借" Then
                    dje = dv.Item(s - 1).Item(14) + dv.Item(s).Item(7) - dv.Item(s).Item(10)
                    dpc = dv.Item(s - 1).Item(12) + dv.Item(s).Item(5) - dv.Item(s).Item(8)
                    If dje > 0 Then
                        dv.Item(s).Item(14) = dje
                        dv.Item(s).Item(12) = dpc
                        dv.Item(s).Item(11) = "借"
                    ElseIf dje < 0 Then
                        dv.Item(s).Item(11) = "贷"
                        dv.Item(s).Item(14) = Math.Abs(dje)
                        dv.Item(s).Item(12) = -dpc
                    Else
                        dv.Item(s).Item(11) = "平"
                        dv.Item(s).Item(14) = 0
                        dv.Item(s).Item(12) = dpc
                    End If
                ElseIf dv.Item(s - 1).Item(11) = "贷" Then
                    ' For a 贷 balance, credits raise it and debits lower it.
                    dje = dv.Item(s - 1).Item(14) - dv.Item(s).Item(7) + dv.Item(s).Item(10)
                    dpc = dv.Item(s - 1).Item(12) - dv.Item(s).Item(5) + dv.Item(s).Item(8)
                    If dje > 0 Then
                        dv.Item(s).Item(14) = dje
                        dv.Item(s).Item(12) = dpc
                        dv.Item(s).Item(11) = "贷"
                    ElseIf dje < 0 Then
                        dv.Item(s).Item(11) = "借"
                        dv.Item(s).Item(14) = Math.Abs(dje)
                        dv.Item(s).Item(12) = -dpc
                    Else
                        dv.Item(s).Item(11) = "平"
                        dv.Item(s).Item(14) = 0
                        dv.Item(s).Item(12) = dpc
                    End If
                ElseIf dv.Item(s - 1).Item(11) = "平" Then
                    ' A 平 balance is handled like a debit balance; its stored amount is 0.
                    dje = dv.Item(s - 1).Item(14) + dv.Item(s).Item(7) - dv.Item(s).Item(10)
                    dpc = dv.Item(s - 1).Item(12) + dv.Item(s).Item(5) - dv.Item(s).Item(8)
                    If dje > 0 Then
                        dv.Item(s).Item(11) = "借"
                        dv.Item(s).Item(14) = dje
                        dv.Item(s).Item(12) = dpc
                    ElseIf dje < 0 Then
                        dv.Item(s).Item(11) = "贷"
                        dv.Item(s).Item(14) = -dje
                        dv.Item(s).Item(12) = -dpc
                    Else
                        dv.Item(s).Item(11) = "平"
                        dv.Item(s).Item(14) = dje
                        dv.Item(s).Item(12) = dpc
                    End If
                Else
                    MsgBox("wrong")
                End If
                ' Unit price is amount over quantity, or 0 when the quantity is 0.
                If dv.Item(s).Item(12) = 0 Then
                    dv.Item(s).Item(13) = 0
                Else
                    dv.Item(s).Item(13) = Math.Abs(dv.Item(s).Item(14) / dv.Item(s).Item(12))
                End If
            End If
        Next
        ' Clearing the filter lets the next filter see every row, including 本年累计.
        dv.RowFilter = Nothing
        If iBYue > 1 Then
            ' The previous month's 本月合计 row already holds the balance at that month's end, so it
            ' is kept and relabelled as the opening row of iBYue. For example, iBYue 4 keeps month
            ' 3's 本月合计. Setting 月 to iBYue keeps the row inside the filter, and the code takes it
            ' to be dv(0) because the view follows insertion order.
            dv.RowFilter = "月>=" & iBYue & " or (月=" & iBYue - 1 & " and 摘要='本月合计')"
            dv(0).Item("月") = iBYue
            dv(0).Item("摘要") = "月初余额"
            dv(0).Item("借方数量") = DBNull.Value
            dv(0).Item("借方单价") = DBNull.Value
            dv(0).Item("借方金额") = DBNull.Value
            dv(0).Item("贷方数量") = DBNull.Value
            dv(0).Item("贷方单价") = DBNull.Value
            dv(0).Item("贷方金额") = DBNull.Value
        End If
        ' Zero numbers from column 5 on, except the 借/贷 text column 11, are blanked so the grid
        ' shows empty cells. This runs after the walk, so no arithmetic sees the nulls, and DBNull
        ' cells are skipped because their ToString is empty.
        For j = 0 To dv.Count - 1
            For k = 5 To dv.Table.Columns.Count - 1
                If k <> 11 Then
                    If dv.Item(j).Item(k).ToString <> "" Then
                        If dv.Item(j).Item(k) = 0 Then
                            dv.Item(j).Item(k) = DBNull.Value
                        End If
                    End If
                End If
            Next
        Next

        dgMX.DataSource = dv
        If bFromTscKMDM = True Then
            Exit Sub
        End If
        If bSL = True Then

        Else
            ' Without quantities, the quantity and unit-price columns for debit, credit and
            ' balance are hidden, leaving the amounts.
            dgMX.Columns(5).Visible = False
            dgMX.Columns(6).Visible = False
            dgMX.Columns(8).Visible = False
            dgMX.Columns(9).Visible = False
            dgMX.Columns(12).Visible = False
            dgMX.Columns(13).Visible = False
        End If
        Call TiaoZhengLie()
    End Sub
    Private Sub setColor()
        Dim i As Integer
        For i = 0 To dgMX.RowCount - 1
            ' Rows without a 日 value are the opening and summary rows.
            If IsDBNull(dgMX.Rows(i).Cells(1).Value) Then
                dgMX.Rows(i).DefaultCellStyle.BackColor = myselfG.HJColor(System.Drawing.Color.AliceBlue, False)
            End If
        Next
    End Sub
    Private Sub TiaoZhengLie()
        Dim i As Integer
        With dgMX
            For i = 0 To .Columns.Count - 1
                ' Sorting is switched off on every column because the balances depend on row
                ' order.
                .Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End With
    End Sub
    ''' <summary>
    ''' bKMDM True means the caller fills the grid through FillDG before showing the form; False
    ''' makes Load ask for the account and range.
    ''' </summary>
    Public Sub New(Optional ByVal bKMDM As Boolean = False)
        MyBase.New()
        '设置此调用是Windows窗体设计器所必需的。
        InitializeComponent()
        Me.bKM = bKMDM
        '在 InitializeComponent() 调用之后添加任何初始化。

    End Sub
    Private Sub 关闭_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关闭.Click
        Me.Close()
    End Sub
    Private Sub 导出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 导出.Click
        ' The export runs on its own thread; FormClosing and the account combo check th until it
        ' ends.
        th = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf FKPOUT))
        th.Start()
    End Sub
    Private Sub FKPOUT()
        Dim io As New FKPrn.ImportOut
        io.Importout(Me.dgMX, "", True, 1, 1)
    End Sub
    Private Sub KMYE_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If IsNothing(th) Then
            Exit Sub
        Else
            If th.IsAlive Then
                MsgBox("正在向Excel导出数据，请稍候...", MsgBoxStyle.Information, My.Application.Info.Title)
                ' Closing is cancelled while the export thread is alive.
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub 列设置_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 列设置.Click
        Me.SetupLie(Me.dgMX, "")
    End Sub
    Private Sub LieXSsetup(ByVal bXSSL As Boolean)
        ' The saved column layout lives under the key iniKMRJlie in FKLIESET.XML in the program
        ' folder; SetupLie writes to the same key.
        Dim xtmp As New FKSetting.XMLRWer(My.Application.Info.DirectoryPath & "\FKLIESET.XML", True, "LieSetup ", False)
        Dim sMoren As String = xtmp.Read("iniKMRJlie", "Biao", "BiaoSetup")
        Dim sMorenLie As New FKXSLie.LieSetup(Me.dgMX, True, True, sMoren)
        sMorenLie.SetLie(bXSSL)
    End Sub
    Private Sub SetupLie(ByRef dgv As DataGridView, ByVal sMorenlie As String)
        Dim sMoren As New FKXSLie.LieSetup(dgv, True, True, sMorenlie)
        If sMoren.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim xtmp As New FKSetting.XMLRWer(My.Application.Info.DirectoryPath & "\FKLIESET.XML", True, "LieSetup ", False)
            ' Only a confirmed dialog saves its layout string.
            Call xtmp.SaveInnerText("iniKMRJlie", sMoren.sSave, "Biao", "BiaoSetup")
        End If
    End Sub

    Private Sub GZMXZ_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Resizes before Load finishes are ignored.
        If bLoad = True Then
            Call LieXSsetup(Me.bXSSLLie)
        End If
    End Sub

    Private Sub tscKMDM_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tscKMDM.SelectedIndexChanged
        ' bValided is raised while getKMDM writes the combo text, so that write does not start a
        ' refill on its own.
        If bValided Then
            Exit Sub
        End If
        If Not IsNothing(th) AndAlso th.IsAlive Then
            MsgBox("正在向Excel导出数据，请稍候...", MsgBoxStyle.Information, My.Application.Info.Title)
            Exit Sub
        End If
        lblKM.Text = tscKMDM.Text
        ' Reuses the stored year, months and 记帐 filter; bFromTscKMDM True skips column hiding, so
        ' the columns keep their current visibility.
        Call Me.FillDG(FKF.FKF.getKMDMfromQM(tscKMDM.Text, " "), iCNian, iCYue, iCYue2, bCAll, False, True)
        setColor()
    End Sub
    Private Sub FilltscKM()
        Dim myRW As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim ds As DataSet
        ' Users at level 4 or above see all accounts, and the rest only codes up to '1121';
        ' getKMDM uses the same rule. Items are code, three spaces, then name.
        If myRW.Reader("select YongHuJiBie from YongHu where YongHuID=" & myselfG.YongHuID).Tables(0).Rows(0).Item(0) >= 4 Then
            ds = myRW.Reader("select KMDM + '   ' + KMMC from KMDM where  sfjy='n'" & sKMTJ & " and Nian=" & iCNian & " order by KMDM")
        Else
            ds = myRW.Reader("select KMDM + '   ' + KMMC from KMDM where  sfjy='n'" & sKMTJ & " and kmdm <='1121' and Nian=" & iCNian & " order by KMDM")
        End If
        Dim i As Integer
        For i = 0 To ds.Tables(0).Rows.Count - 1

            tscKMDM.Items.Add(ds.Tables(0).Rows(i).Item(0).ToString)
        Next
    End Sub
    Private Sub 查看凭证_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 查看凭证.Click
        ' Only voucher lines have a 日 value, so opening and summary rows do nothing here.
        If dgMX.CurrentRow Is Nothing OrElse IsDBNull(dgMX.CurrentRow.Cells(1).Value) Then
            Exit Sub
        End If
        Dim SHPZ As New FKSHPZ.FKSHPZ(True, Me.iCNian)


        ' The month from column 0 and the voucher number from column 2 select the voucher to show.
        SHPZ.dYEBYue = CType(dgMX.CurrentRow.Cells(0).Value, Integer)
        SHPZ.sYEBPZH = CType(dgMX.CurrentRow.Cells(2).Value, String)
        Call SHPZ.ShowDialog()
    End Sub
    Private Sub 明细账_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 明细账.Click
        ' The detail ledger gets the same account, range, 记帐 filter and extra account condition as
        ' this form.
        Dim rj As New KMMXZ(True)
        rj.sKMTJ = sKMTJ
        Call rj.FillDG(Me.sKMDMRJ, iCNian, iCYue, iCYue2, bCAll)
        rj.ShowDialog()
    End Sub

 
    Private Sub dgMX_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgMX.CellDoubleClick
        Call 查看凭证_Click(sender, e)
    End Sub
    ''' <summary>
    ''' True only while getKMDM writes the combo text.
    ''' </summary>
    Private bValided As Boolean = False


    Private Sub tscKMDM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tscKMDM.KeyDown

        ' Enter with no list item selected opens the account picker seeded with the typed text;
        ' with an item selected, the grid refills directly.
        If e.KeyCode = Keys.Enter Then
            Me.tscKMDM.DroppedDown = True
            If tscKMDM.SelectedIndex = -1 Then
                bValided = True
                Call getKMDM()
                bValided = False
                ' Three spaces alone is what getKMDM writes when the picker returns an empty code
                ' and name, and then no refill happens.
                If tscKMDM.Text <> "   " OrElse IsNothing(tscKMDM.Text) Then
                    Call tscKMDM_SelectedIndexChanged(sender, e)
                End If
            Else
                Call tscKMDM_SelectedIndexChanged(sender, e)
            End If
        End If
    End Sub
    Private Sub getKMDM()
        Dim myRW As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim sTempSQL As String
        If myRW.Reader("select YongHuJiBie from YongHu where YongHuID=" & myselfG.YongHuID).Tables(0).Rows(0).Item(0) >= 4 Then
            sTempSQL = " sfjy='n'"
        Else
            sTempSQL = " sfjy='n' and kmdm <='1121' "
        End If
        ' The picker offers only accounts that meet the same level rule as FilltscKM plus sKMTJ.
        Dim KM As New WELVIREN.FKXKM(sTempSQL & sKMTJ, False, True)
        KM.sKey = tscKMDM.Text
        KM.ShowDialog()
        tscKMDM.Text = KM.myKM.sKMDM & "   " & KM.myKM.sKMMC
    End Sub

 
End Class
