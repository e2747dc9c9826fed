' Shows a daily stock ledger for one account over a range of months in one year. Each movement row
' from the movements table sMXB carries a running balance, and opening-balance, month-total and
' year-to-date rows are added around them. FillDG does all querying and balance arithmetic into
' one DataTable, shown in dgMX through a filtered DataView. It stores the account, period and
' warehouse in fields so the account combo, the detail-ledger button and the column setup can
' reuse them. Either the creator calls FillDG before showing the form (constructor flag true), or
' Load opens the RJTJ condition dialog and calls it. Summary rows are recognised by an empty day
' cell, which drives row colouring and blocks voucher lookup.
Imports FKG.myselfG
Imports FKF.FKF
Imports FKXSLie
Imports FKSetting
Imports System.Threading
Imports FKPrn

Public Class KCRJZ

    ''' <summary>
    ''' Year, first and last month and warehouse ID of the current view, written by FillDG and
    ''' reused when another account is picked in tscKMDM.
    ''' </summary>
    Dim iCNian As Integer, iCYue As Integer, iCYue2 As Integer, iCCangKuID As Integer
    ''' <summary>
    ''' True when the creator has already filled the grid, so Load only builds the combo, columns
    ''' and colours instead of asking for conditions.
    ''' </summary>
    Dim bKM As Boolean
    ''' <summary>
    ''' Set at the end of Load; keeps SizeChanged from applying the column layout before Load has
    ''' run.
    ''' </summary>
    Dim bLoad As Boolean = False
    ''' <summary>The ledger's movements, balances and accounts: the stock ones here; the wage and outsourcing
    ''' ledgers (MIBETRO, FKWWYEB) set theirs.</summary>
    Protected Friend sMXB As String = "库存表", sYEB As String = "KCYE", sKMTJ As String = "HSLBKC='true'"
    ''' <summary>
    ''' Row indexes of the opening, month-total and year-to-date rows in the order they are added,
    ''' with iHJ as the next free slot; 26 slots hold the opening row plus two rows for each of
    ''' twelve months.
    ''' </summary>
    Dim HJRowIndex(25) As Integer, iHJ As Integer = 0
    ''' <summary>
    ''' Account code, warehouse ID and warehouse name of the last FillDG call, handed on to the
    ''' detail ledger.
    ''' </summary>
    Dim sKMDMMX As String, iCangKuMX As Integer, sCangKuMX As String
    ''' <summary>
    ''' Whether warehouses marked 外存库 and 废品库 are left out when all warehouses are shown.
    ''' </summary>
    Dim bWCK As Boolean = True, bFPK As Boolean = True
    ''' <summary>
    ''' Background export thread; while it runs, closing the form and switching account are refused.
    ''' </summary>
    Dim th As Thread

    Private Sub KMRJZ_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Order matters: FilltscKM reads iCNian, which only FillDG sets, so the grid is filled first
    ''' on either path.
    ''' </summary>
    Private Sub KMMXZ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bKM Then
            FilltscKM()
            LieXSsetup()
            setColor()
        Else
            setCase()
        End If
        Me.Icon = FKIcon()
        bLoad = True
    End Sub

    Private bValided As Boolean = False

    ''' <summary>
    ''' Asks for account, year, month range and warehouse; cancelling the dialog closes the form,
    ''' since there is nothing to show.
    ''' </summary>
    Private Sub setCase()
        Dim SetupCase As New RJTJ
        SetupCase.sKMTJ = sKMTJ
        If SetupCase.ShowDialog = Windows.Forms.DialogResult.OK Then
            FillDG(SetupCase.myKMDM.Text.ToString, CInt(SetupCase.myNian.Value), CInt(SetupCase.myYue.Value), CInt(SetupCase.myYue2.Value), CInt(SetupCase.cbCangKuID.Text), True, True, SetupCase.cbCangKu.Text, SetupCase.myWCK.Checked, SetupCase.myFPK.Checked)
            FilltscKM()
            LieXSsetup()
            setColor()
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch. For each month from the first booked month to iEYue, it adds
    ''' that month's movements in date order, then a 本月合计 row and a 本年累计 row. An opening row built
    ''' from the year-opening figures in sYEB goes at index 0. A second pass over the view computes
    ''' running balances, and months before iBYue are then hidden. bSL false hides quantity and
    ''' price columns; bFromTscKMDM skips column changes because the grid is already laid out.
    ''' </summary>
    Public Sub FillDG(ByVal sKMDM As String, ByVal iNian As Integer, ByVal iBYue As Integer, ByVal iEYue As Integer, ByVal iCangKuID As Integer, Optional ByVal bAll As Boolean = True, Optional ByVal bSL As Boolean = True, Optional ByVal sCangKu As String = "所有仓库", Optional ByVal bBKWCK As Boolean = True, Optional ByVal bBKFPK As Boolean = True, Optional ByVal bFromTscKMDM As Boolean = False)
        sKMDMMX = sKMDM : iCangKuMX = iCangKuID : sCangKuMX = sCangKu
        iCNian = iNian : iCYue = iBYue : iCYue2 = iEYue : iCCangKuID = iCangKuID : bWCK = bBKWCK : bFPK = bBKFPK
        Dim iMonth As Int16, iJ As Integer, iM As Integer
        Dim dR As DataRow
        Dim sSql As String

        Dim oleOutTS As New MDBReadWrite.MDBReadWrite(asasR)
        ' Quotes are doubled so the code can sit inside SQL string literals.
        Dim sKMDMSql As String = Replace(sKMDM, "'", "''")
        ' Requires a KMDM row for this code in that year; Rows(0) is read directly.
        Dim sKMQM As String = oleOutTS.Reader("select KMQM from KMDM where KMDM = '" & sKMDMSql & "' and Nian=" & CStr(iNian)).Tables(0).Rows(0).Item(0)
        Dim oleOutDS As DataSet
        Label2.Text = "公司: " & QiYeMingCheng
        lblKM.Text = "科目: " & sKMDM & "  " & sKMQM
        Label7.Text = "仓库: " & sCangKu
        Label3.Text = "日期: " & CStr(iNian) & "年" & CStr(iBYue) & "月" & " -- " & CStr(iEYue) & "月"
        Label4.Text = "操作员: " & YongHu
        Label5.Text = "时间:" & ChrW(12288) & Today.ToShortDateString
        ' iCNian was already set above, and FillDanWei needs it for its year filter.
        FillDanWei(sKMDM)
        Dim sDefaultCKSQL As String
        Dim sDefaultCKSQLKC As String
        Dim oleTS As DataSet
        ' ID 0 means all warehouses. In that case, each warehouse marked 外存库 or 废品库 is excluded
        ' when its flag is set. The movements table names the column 仓库 and the balance table
        ' names it Cangkuid, so the two filters are built in step. With no marked warehouses, both
        ' filters stay empty.
        If iCangKuID = 0 Then
            sDefaultCKSQL = ""
            sDefaultCKSQLKC = ""
            If bBKWCK Then
                oleTS = oleOutTS.Reader("select ID from CangKuInfo where shuoming='外存库' ")
                For iM = 0 To oleTS.Tables(0).Rows.Count - 1
                    sDefaultCKSQL &= " and 仓库<>" & oleTS.Tables(0).Rows(iM).Item(0)
                    sDefaultCKSQLKC &= " and Cangkuid<>" & oleTS.Tables(0).Rows(iM).Item(0)
                Next
            End If
            If bBKFPK Then
                oleTS = oleOutTS.Reader("select ID from CangKuInfo where shuoming='废品库' ")
                For iM = 0 To oleTS.Tables(0).Rows.Count - 1
                    sDefaultCKSQL &= " and 仓库<>" & oleTS.Tables(0).Rows(iM).Item(0)
                    sDefaultCKSQLKC &= " and Cangkuid<>" & oleTS.Tables(0).Rows(iM).Item(0)
                Next
            End If
        Else
            sDefaultCKSQL = "  AND 仓库=" & iCangKuID
            sDefaultCKSQLKC = "  AND Cangkuid=" & iCangKuID
        End If

        Dim dt As New DataTable, ds As New DataSet()
        ' iHeji sums the month totals for the year-to-date rows, and curHeji holds the current
        ' month's totals; only the first four slots are used.
        Dim iHeji(9), curHeji(9) As Double
        For iM = 0 To 9
            iHeji(iM) = 0
            curHeji(iM) = 0
        Next
        Try
            oleOutTS.oleConnect.Open()
        Catch ex As Exception
            MsgBox(ex.ToString)
            oleOutTS.oleConnect.Close()
            Exit Sub
        End Try

        Dim iBX As Integer = 1
        ' In the year the books started (dQiYongRiQi), earlier months are not read. For a start in
        ' month 4, the loop runs from 4 to iEYue and the opening row belongs to month 4.
        If iNian = dQiYongRiQi.Year Then
            iBX = dQiYongRiQi.Month
        End If

        For iMonth = iBX To iEYue
            oleOutDS = New DataSet()
            ' The literal '' and 1.11 columns only reserve 借/贷 and the three balance columns, with
            ' text and non-integer types, in the merged table; the balance pass overwrites their
            ' values. 科目DM like code% also picks up sub-accounts whose codes start with the code.
            ' Unit prices are amount over quantity, or 0 when quantity is 0.
            sSql = "SELECT 月份 AS 月, day(日期) AS 日, 编号, 摘要, " _
            & "对应科目全名,借方数量, case when  借方数量=0 then 0 else 借方金额/借方数量 end  AS 借方单价, 借方金额, " _
            & "贷方数量,  case when  贷方数量=0 then 0 else 贷方金额/贷方数量 end  AS 贷方单价," _
            & "贷方金额,'' as [借/贷],1.11 as 结余数量,1.11 as 结余单价,1.11 as 结余金额 " _
            & "FROM " & sMXB & " where  年份=" & iNian.ToString & " and 科目DM like '" & sKMDMSql & "%' and 月份=" & iMonth.ToString & sDefaultCKSQL & " order by 日期"
            Try
                oleOutTS.oleCommand.CommandText = sSql
                oleOutTS.oleDataAdapter.Fill(oleOutDS)
            Catch ex As Exception
                MsgBox(ex.ToString)
                oleOutTS.oleConnect.Close()
                Exit Sub
            End Try
            ' The first Merge gives the empty dt its schema. Later months append after the earlier
            ' summary rows, so table order runs month by month.
            dt.Merge(oleOutDS.Tables(0))
            '-------------------------查月初余额
            If iMonth = iBX Then
                If iMonth = 1 Then
                    sSql = "select isNull( sum(ncjfsl) , 0 ) as 借方数量, case when  isNull( sum(ncjfsl) , 0 )=0 then 0 else sum(ncjfye) /sum(ncjfsl) end  AS 借方单价, isNull( sum(ncjfye), 0 ) as 借方金额, isNull( sum(ncdfsl), 0 ) as 贷方数量, case when  isNull( sum(ncdfsl), 0 )=0 then 0 else isNull( sum(ncdfye), 0 )/isNull( sum(ncdfsl), 0 ) end  AS 贷方单价, isNull( sum(ncdfye), 0 ) as 贷方金额 from " & sYEB & "  where NIAN=" & iNian & " and KMDM='" & sKMDMSql & "'" & sDefaultCKSQLKC
                Else
                    sSql = "select isNull( sum(ncjfsl) , 0 ) as 借方数量, case when  isNull( sum(ncjfsl) , 0 )=0 then 0 else sum(ncjfye) /sum(ncjfsl) end  AS 借方单价, isNull( sum(ncjfye), 0 ) as 借方金额, isNull( sum(ncdfsl), 0 ) as 贷方数量, case when  isNull( sum(ncdfsl), 0 )=0 then 0 else isNull( sum(ncdfye), 0 )/isNull( sum(ncdfsl), 0 ) end  AS 贷方单价, isNull( sum(ncdfye), 0 ) as 贷方金额 from " & sYEB & "  where NIAN=" & iNian & " and KMDM='" & sKMDMSql & "'" & sDefaultCKSQLKC
                End If

                Try
                    oleOutTS.oleCommand.CommandText = sSql
                    oleOutTS.oleDataAdapter.Fill(ds)
                Catch ex As Exception
                    MsgBox(ex.ToString)
                    oleOutTS.oleConnect.Close()
                    Exit Sub
                End Try
                ' tmp1 holds debit quantity, debit price, debit amount, credit quantity, credit
                ' price and credit amount, in query order.
                Dim tmp1(5) As Double     '插入月初余额
                If IsNothing(ds) OrElse ds.Tables(0).Rows.Count = 0 Then
                    tmp1(0) = 0
                    tmp1(1) = 0
                    tmp1(2) = 0
                    tmp1(3) = 0
                    tmp1(4) = 0
                    tmp1(5) = 0
                Else
                    tmp1(0) = CDbl(ds.Tables(0).Rows(0).Item(0))
                    tmp1(1) = CDbl(ds.Tables(0).Rows(0).Item(1))
                    tmp1(2) = CDbl(ds.Tables(0).Rows(0).Item(2))
                    tmp1(3) = CDbl(ds.Tables(0).Rows(0).Item(3))
                    tmp1(4) = CDbl(ds.Tables(0).Rows(0).Item(4))
                    tmp1(5) = CDbl(ds.Tables(0).Rows(0).Item(5))
                End If

                dR = dt.NewRow
                dR.Item(0) = iMonth
                dR.Item(1) = System.DBNull.Value
                dR.Item(2) = System.DBNull.Value
                dR.Item(3) = "月初余额"
                dR.Item(4) = System.DBNull.Value
                dR.Item(5) = System.DBNull.Value
                dR.Item(6) = System.DBNull.Value
                dR.Item(7) = System.DBNull.Value
                dR.Item(8) = System.DBNull.Value
                dR.Item(9) = System.DBNull.Value
                dR.Item(10) = System.DBNull.Value

                ' Direction comes from comparing amounts, and quantity follows that direction. For
                ' example, a debit of 10 units for 1000 and a credit of 4 units for 400 give 借,
                ' quantity 6, amount 600 and unit price 100.
                If tmp1(2) > tmp1(5) Then
                    dR.Item(11) = "借"
                    dR.Item(12) = tmp1(0) - tmp1(3)
                ElseIf tmp1(2) < tmp1(5) Then
                    dR.Item(11) = "贷"
                    dR.Item(12) = tmp1(3) - tmp1(0)
                Else
                    dR.Item(11) = "平"
                    dR.Item(12) = tmp1(0) - tmp1(3)
                End If
                dR.Item(14) = System.Math.Abs(tmp1(2) - tmp1(5))
                If dR.Item(12) = 0 Then
                    dR.Item(13) = 0
                Else
                    dR.Item(13) = System.Math.Abs(dR.Item(14) / dR.Item(12))
                End If

                ' Inserted at the head so the balance pass starts from it; index 0 is recorded as
                ' the first summary row.
                dt.Rows.InsertAt(dR, 0)
                HJRowIndex(iHJ) = 0
                iHJ = 1

            End If  '---------------------------------------查月合计
            ' Month totals use the same account prefix and warehouse filter as the movements.
            sSql = "SELECT isNull( sum(借方数量) , 0 ) ,isNull( sum(借方金额) , 0 ) , " _
            & "isNull( sum(贷方数量) , 0 ) ,isNull( sum(贷方金额) , 0 ) " _
            & "FROM " & sMXB & " where 年份=" & iNian.ToString & " and 科目DM like '" & sKMDMSql & "%' and 月份=" & iMonth.ToString & sDefaultCKSQL
            ' ds may still hold the opening query or the previous month's totals, so a fresh
            ' DataSet is used.
            ds.Clear()
            ds = New DataSet
            Try
                oleOutTS.oleCommand.CommandText = sSql
                oleOutTS.oleDataAdapter.Fill(ds)
            Catch ex As Exception
                MsgBox(ex.ToString)
                oleOutTS.oleConnect.Close()
                Exit Sub
            End Try
            ' An aggregate query returns one row even for a month with no movements, and isNull
            ' turns its sums into 0; the year-to-date sums are only advanced in the else branch.
            If IsNothing(ds) OrElse ds.Tables(0).Rows.Count = 0 Then
                curHeji(0) = 0
                curHeji(1) = 0
                curHeji(2) = 0
                curHeji(3) = 0
            Else
                curHeji(0) = CDbl(ds.Tables(0).Rows(0).Item(0))
                iHeji(0) = iHeji(0) + curHeji(0)
                curHeji(1) = CDbl(ds.Tables(0).Rows(0).Item(1))
                iHeji(1) = iHeji(1) + curHeji(1)
                curHeji(2) = CDbl(ds.Tables(0).Rows(0).Item(2))
                iHeji(2) = iHeji(2) + curHeji(2)
                curHeji(3) = CDbl(ds.Tables(0).Rows(0).Item(3))
                iHeji(3) = iHeji(3) + curHeji(3)
            End If
            dR = dt.NewRow
            dR.Item(0) = iMonth
            dR.Item(1) = System.DBNull.Value
            dR.Item(2) = System.DBNull.Value
            dR.Item(3) = "本月合计"
            dR.Item(4) = System.DBNull.Value
            dR.Item(5) = curHeji(0)
            dR.Item(6) = System.DBNull.Value
            dR.Item(7) = curHeji(1)
            dR.Item(8) = curHeji(2)
            dR.Item(9) = System.DBNull.Value
            dR.Item(10) = curHeji(3)
            dt.Rows.Add(dR)
            ' Add appends, so the summary row just added is the last row.
            HJRowIndex(iHJ) = dt.Rows.Count - 1
            iHJ += 1

            '-------------------------------------------查累计

            dR = dt.NewRow
            ' The year-to-date row repeats iHeji, the sums from the first month read through this
            ' one; the balance pass skips it.
            dR.Item(0) = iMonth
            dR.Item(1) = System.DBNull.Value
            dR.Item(2) = System.DBNull.Value
            dR.Item(3) = "本年累计"
            dR.Item(4) = System.DBNull.Value
            dR.Item(5) = iHeji(0)
            dR.Item(6) = System.DBNull.Value
            dR.Item(7) = iHeji(1)
            dR.Item(8) = iHeji(2)
            dR.Item(9) = System.DBNull.Value
            dR.Item(10) = iHeji(3)
            dt.Rows.Add(dR)
            HJRowIndex(iHJ) = dt.Rows.Count - 1
            iHJ += 1
        Next

        ' All queries are done; everything after this works on dt in memory.
        oleOutTS.oleConnect.Close()

        Dim i As Int16
        Dim jqc, dang As Double
        Dim dv As DataView
        dv = dt.DefaultView

        ' Year-to-date rows are hidden during the balance pass, so each row's predecessor in the
        ' view is a movement, month-total or opening row.
        dv.RowFilter = "摘要<>'本年累计'"

        ' Starts at 1 because row 0 is the opening row, whose balance is already set. A
        ' month-total row copies the balance of the row before it, which is the month's closing
        ' balance. Every other row applies its debit and credit to the signed previous balance,
        ' and the side is chosen by the sign of the new amount.
        For i = 1 To dv.Count - 1
            If dv(i).Item("摘要") = "本月合计" Then
                dv(i).Item(14) = dv(i - 1).Item(14)
                dv(i).Item(13) = dv(i - 1).Item(13)
                dv(i).Item(12) = dv(i - 1).Item(12)
                dv(i).Item(11) = dv(i - 1).Item(11)
            Else
                ' Example on the 借 side: a previous amount of 600 with quantity 6, then a credit
                ' of 8 units for 800, gives jqc = -200. The row turns 贷 with amount 200 and
                ' quantity -(6-8) = 2.
                If dv(i - 1)(11) = "借" Then
                    jqc = (dv(i - 1)(14) + dv(i)(7) - dv(i)(10))
                    dang = (dv(i - 1)(12) + dv(i)(5) - dv(i)(8))
                    If jqc > 0 Then
                        dv(i).Item(14) = jqc
                        dv(i).Item(12) = dang
                        dv(i).Item(11) = "借"

                    ElseIf jqc < 0 Then
                        dv(i).Item(11) = "贷"
                        dv(i).Item(14) = System.Math.Abs(jqc)
                        dv(i).Item(12) = -dang
                    Else
                        dv(i).Item(11) = "平"
                        dv(i).Item(14) = 0
                        dv(i).Item(12) = dang
                    End If

                ElseIf dv(i - 1)(11) = "贷" Then
                    ' On the 贷 side the signs are reversed: debits reduce the balance and credits
                    ' raise it.
                    jqc = (dv(i - 1)(14) - dv(i)(7) + dv(i)(10))
                    dang = (dv(i - 1)(12) - dv(i)(5) + dv(i)(8))
                    If jqc > 0 Then
                        dv(i).Item(14) = jqc
                        dv(i).Item(12) = dang
                        dv(i).Item(11) = "贷"

                    ElseIf jqc < 0 Then
                        dv(i).Item(11) = "借"
                        dv(i).Item(14) = System.Math.Abs(jqc)
                        dv(i).Item(12) = -dang
                    Else
                        dv(i).Item(11) = "平"
                        dv(i).Item(14) = 0
                        dv(i).Item(12) = dang
                    End If

                ElseIf dv(i - 1)(11) = "平" Then
                    ' From a zero balance, the new side is taken from the sign of the movement
                    ' alone.
                    jqc = (dv(i - 1)(14) + dv(i)(7) - dv(i)(10))
                    dang = (dv(i - 1)(12) + dv(i)(5) - dv(i)(8))
                    If jqc > 0 Then
                        dv(i).Item(11) = "借"

                        dv(i).Item(14) = jqc
                        dv(i).Item(12) = dang
                    ElseIf jqc < 0 Then
                        dv(i).Item(11) = "贷"

                        dv(i).Item(14) = -jqc
                        dv(i).Item(12) = -dang
                    Else
                        dv(i).Item(11) = "平"

                        dv(i).Item(14) = jqc
                        dv(i).Item(12) = dang
                    End If
                Else
                    MsgBox("wrong")
                End If
                ' Unit price is the absolute amount over quantity, or 0 when quantity is 0, so a
                ' balance of 600 for 6 units shows 100.
                If dv(i).Item(12) = 0 Then
                    dv(i).Item(13) = 0
                Else
                    dv(i).Item(13) = System.Math.Abs(dv(i).Item(14) / dv(i).Item(12))
                End If
            End If
        Next

        dv.RowFilter = Nothing
        ' When starting after month 1, months before iBYue are hidden, but the previous month's
        ' 本月合计 row is kept. Being earliest in table order, it becomes view row 0. Since it already
        ' holds that month's closing balance, it is relabelled as this period's opening row and
        ' its movement columns are cleared.
        If iBYue > 1 Then
            dv.RowFilter = "月>=" & iBYue & " or (月=" & iBYue - 1 & " and 摘要='本月合计')"
            dv(0).Item("月") = iBYue
            dv(0).Item("摘要") = "月初余额"
            dv(0).Item("借方数量") = System.DBNull.Value
            dv(0).Item("借方单价") = System.DBNull.Value
            dv(0).Item("借方金额") = System.DBNull.Value
            dv(0).Item("贷方数量") = System.DBNull.Value
            dv(0).Item("贷方单价") = System.DBNull.Value
            dv(0).Item("贷方金额") = System.DBNull.Value
        End If

        ' Zero numbers from column 5 onward become DBNull so the grid shows blanks. Column 11 is
        ' text, and cells that are already empty are skipped. This must come after the balance
        ' pass, which does arithmetic on these cells.
        For iJ = 0 To dv.Count - 1
            For iM = 5 To dv.Table.Columns.Count - 1
                If iM = 11 OrElse dv(iJ)(iM).ToString = "" Then
                Else
                    If dv(iJ)(iM) = 0 Then dv(iJ)(iM) = System.DBNull.Value
                End If

            Next
        Next

        ' The grid binds to the filtered view, so hidden months stay out of both display and
        ' export.
        dgMX.DataSource = dv
        ' When called from the account combo, column visibility and sort settings are left as they
        ' are.
        If bFromTscKMDM Then Exit Sub
        If bSL = True Then
        Else
            ' Hides debit and credit quantity and price, and balance quantity and price, leaving
            ' only the amounts.
            dgMX.Columns(5).Visible = False
            dgMX.Columns(6).Visible = False
            dgMX.Columns(8).Visible = False
            dgMX.Columns(9).Visible = False
            dgMX.Columns(12).Visible = False
            dgMX.Columns(13).Visible = False
        End If
        TiaoZhengLie()
    End Sub

    ''' <summary>
    ''' Colours every row with an empty day cell, which means the opening, month-total and
    ''' year-to-date rows.
    ''' </summary>
    Private Sub setColor()
        Dim iI As Integer
        For iI = 0 To dgMX.RowCount - 1
            If IsDBNull(dgMX.Rows(iI).Cells(1).Value) Then
                dgMX.Rows(iI).DefaultCellStyle.BackColor = FKG.myselfG.HJColor(System.Drawing.Color.AliceBlue, False)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Columns are made non-sortable so rows keep the order their running balances were computed
    ''' in.
    ''' </summary>
    Private Sub TiaoZhengLie()
        Dim iL As Integer
        With dgMX
            For iL = 0 To .Columns.Count - 1
                .Columns(iL).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End With
    End Sub


    ''' <summary>
    ''' bKMDM true tells Load that the creator has already called FillDG.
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
        ' Export runs on its own thread; FormClosing and the account combo check th.IsAlive before
        ' going on.
        th = New Thread(New ThreadStart(AddressOf FKPOUT))
        th.Start()

    End Sub
    Private Sub FKPOUT()
        Dim im As New ImportOut
        im.Importout(dgMX, "", True, 1, 1)
    End Sub
    ''' <summary>
    ''' Cancels closing while the export thread is still running.
    ''' </summary>
    Private Sub KMYE_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If IsNothing(th) Then Exit Sub
        If th.IsAlive = True Then
            MsgBox("正在向Excel导出数据，请稍候...", MsgBoxStyle.Information, My.Application.Info.Title)
            e.Cancel = True
        End If
    End Sub

    Private Sub 列设置_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 列设置.Click
        SetupLie(dgMX, "")
    End Sub

    Private Sub LieXSsetup()
        ' Reads the saved column layout under iniKCRJLie in FKLIESET.XML in the program folder and
        ' applies it to dgMX; SetupLie writes the same key.
        Dim myLieSetupXML As New XMLRWer(My.Application.Info.DirectoryPath & "\FKLIESET.XML", True, "LieSetup ", False)
        Dim sMorenlie As String = myLieSetupXML.Read("iniKCRJLie", "Biao", "BiaoSetup")

        Dim LieSetupU As New LieSetup(dgMX, True, True, sMorenlie)
        LieSetupU.SetLie(False)
    End Sub

    ''' <summary>
    ''' Opens the column-setup dialog and, on OK, stores its result under iniKCRJLie for LieXSsetup
    ''' to apply later.
    ''' </summary>
    Private Sub SetupLie(ByRef dgv As DataGridView, ByVal sMorenlie As String)
        Dim LieSetupU As New LieSetup(dgv, True, True, sMorenlie)
        If LieSetupU.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim myLieSetupXML As New XMLRWer(My.Application.Info.DirectoryPath & "\FKLIESET.XML", True, "LieSetup ", False)
            myLieSetupXML.SaveInnerText("iniKCRJLie", LieSetupU.sSave, "Biao", "BiaoSetup")
        End If
    End Sub

    ''' <summary>
    ''' Reapplies the saved layout on resize, but only once Load has finished.
    ''' </summary>
    Private Sub GZMXZ_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If bLoad Then
            LieXSsetup()
        End If
    End Sub

    ''' <summary>
    ''' bValided is raised while getKMDM edits the text, so a reload happens only through the
    ''' explicit call that follows. Year, months, warehouse and exclusion flags stay as they were;
    ''' only the account changes.
    ''' </summary>
    Private Sub tscKMDM_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tscKMDM.SelectedIndexChanged
        If bValided Then Exit Sub
        If Not IsNothing(th) AndAlso th.IsAlive Then
            MsgBox("正在向Excel导出数据，请稍候...", MsgBoxStyle.Information, My.Application.Info.Title)
            Exit Sub
        End If
        lblKM.Text = tscKMDM.Text
        ' Label7 holds "仓库: " plus the name, so removing the first four characters gives back the
        ' warehouse name.
        FillDG(getKMDMfromQM(tscKMDM.Text, " "), iCNian, iCYue, iCYue2, iCCangKuID, , , Label7.Text.Remove(0, 4), bWCK, bFPK, True)
        setColor()
    End Sub
    Private Sub FilltscKM()
        Dim oleTSKM As New MDBReadWrite.MDBReadWrite(asasR)
        ' Lists the accounts matching sKMTJ for the current year as code, three spaces, then name,
        ' which is the same form getKMDM writes back.
        Dim oleTSDS As DataSet = oleTSKM.Reader("select KMDM + '   ' + KMMC from KMDM where " & sKMTJ & " AND Nian=" & iCNian & " order by KMDM")
        Dim iI As Integer
        For iI = 0 To oleTSDS.Tables(0).Rows.Count - 1
            tscKMDM.Items.Add(oleTSDS.Tables(0).Rows(iI).Item(0).ToString)
        Next
    End Sub

    Private Sub FillDanWei(ByVal sKMDM As String)
        Dim oleTSKM As New MDBReadWrite.MDBReadWrite(asasR)
        ' Reads the quantity unit of the account for the current year.
        Dim sDanWei As String = oleTSKM.Reader("select SLDW from KMDM where KMDM='" & Replace(sKMDM, "'", "''") & "' and Nian=" & iCNian).Tables(0).Rows(0).Item(0).ToString
        lblSLDW.Text = "单位: " & sDanWei
    End Sub

    Private Sub 查看单证_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 查看单证.Click
        ' Summary rows have no day and no voucher, so nothing opens for them; column 2 carries the
        ' voucher number from 编号.
        If IsDBNull(dgMX.CurrentRow.Cells(1).Value) Then Exit Sub
        Dim ckdzz As New FKCKDZ.FKCKDZ(dgMX.CurrentRow.Cells(2).Value)
        ckdzz.ShowDialog()
    End Sub

    Private Sub 明细账_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 明细账.Click
        ' Opens the detail ledger on the same tables, account filter, period, warehouse and
        ' exclusion flags, and fills it before showing it.
        Dim kmmxzz As New KCMXZ(True)
        kmmxzz.sMXB = sMXB : kmmxzz.sYEB = sYEB : kmmxzz.sKMTJ = sKMTJ
        kmmxzz.FillDG(sKMDMMX, iCNian, iCYue, iCYue2, iCangKuMX, True, True, sCangKuMX, bWCK, bFPK)
        kmmxzz.ShowDialog()
    End Sub

    ''' <summary>
    ''' Double-clicking any cell acts like the voucher button, including the skip on summary rows.
    ''' </summary>
    Private Sub dgMX_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgMX.CellDoubleClick
        查看单证_Click(sender, e)
    End Sub

    Private Sub tscKMDM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tscKMDM.KeyDown
        ' Enter drops the list open. If the typed text matches no item, the account picker opens
        ' with that text as its search key.
        If e.KeyCode = Keys.Enter Then

            tscKMDM.DroppedDown = True
            If tscKMDM.SelectedIndex = -1 Then
                bValided = True
                getKMDM()
                bValided = False
                ' Reloads unless the text is only the three-space separator that getKMDM writes
                ' between code and name.
                If tscKMDM.Text <> "   " OrElse IsNothing(tscKMDM.Text) Then
                    tscKMDM_SelectedIndexChanged(sender, e)
                End If

            Else
                tscKMDM_SelectedIndexChanged(sender, e)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Shows the account picker restricted by sKMTJ and writes its choice back as code, three
    ''' spaces, then name, matching the combo items.
    ''' </summary>
    Private Sub getKMDM()
        Dim GetKM As New WELVIREN.FKXKM(sKMTJ, False, True)
        GetKM.sKey = tscKMDM.Text
        GetKM.ShowDialog()
        tscKMDM.Text = GetKM.myKM.sKMDM & "   " & GetKM.myKM.sKMMC
    End Sub

End Class
