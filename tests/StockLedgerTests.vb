Imports System.Reflection
Imports Xunit

''' <summary>
''' The stock ledgers (ELNOTIX) as the menu opens them, through their condition dialogs: 库存余额表
''' KCYE, 库存明细帐 KCMXZ, 库存日记帐 KCRJZ with the document viewer FKCKDZ, and 库存余额装入
''' iniKCYEB, and 库存报表 FKGNCX saved as a custom report. Year 2012, 主仓库: 1403001 钢材 (under 1403 原材料) opens with 10 吨 for 1000, receives
''' 4 for 400 in February (document sRK) and issues 3 for 300 in March (sCK, reviewed by admin),
''' both through the function 钢材收发.
''' </summary>
Public Class StockLedgerTests

    ''' <summary>
    ''' Every row the constructor writes carries this year, and the constructor first deletes that
    ''' year's rows from each table it fills, so each test starts from the same data.
    ''' </summary>
    Private Const NIAN As Integer = 2012
    ''' <summary>
    ''' Document numbers built in the constructor from the logged-in settings for year digits and
    ''' number width, so the assertions match whatever format those settings give.
    ''' </summary>
    Private ReadOnly sRK As String, sCK As String

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this setup runs before every test. Logging in
    ''' on 15 March makes March the current month, which the balance table and the stock report read
    ''' as their period.
    ''' </summary>
    Public Sub New()
        UI.Reset()
        DbTest.LogIn(New Date(NIAN, 3, 15))
        FKG.myselfG.dQiYongRiQi = New Date(NIAN, 1, 1)
        For Each s As String In {"KMDM where Nian=", "KCYE where Nian=", "KuCun where 年份=", "JiBenCaoZuo where Nian=", "GongNengShu where Nian="}
            DbTest.Exec("delete from " & s & NIAN)
        Next
        ' Only January is left as a period of the year, and it is inserted as not closed (JIEZHANG
        ' false), with NY such as "201201".
        DbTest.Exec("delete from FKZQ where NY like '" & NIAN & "%'")
        DbTest.Exec("insert into FKZQ (NY,KSRQ,ZZRQ,JIEZHANG) values (?,?,?,false)", NIAN & "01", New Date(NIAN, 1, 1), New Date(NIAN, 1, 31))
        ' a warehouse kept for outsourcing partners, left out of 所有仓库 by default
        If DbTest.Rows("select ID from CangKuInfo where ShuoMing='外存库'").Rows.Count = 0 Then DbTest.Exec("insert into CangKuInfo (Name,ShuoMing) values ('外存仓','外存库')")
        ' Each array holds code, name, leaf flag and unit. The flag becomes SFMJ, so 1403 is a
        ' parent and its two children are leaves, and KMQM simply repeats the name.
        For Each a As String() In {New String() {"1403", "原材料", "0", ""}, New String() {"1403001", "钢材", "1", "吨"}, New String() {"1403002", "木材", "1", "方"}}
            DbTest.Exec("insert into KMDM (KMDM,KMMC,KMQM,SLDW,Nian,HSLBKC,SFMJ) values (?,?,?,?,?,true,?)", a(0), a(1), a(1), a(3), NIAN, a(2) = "1")
        Next
        ' Only 1403001 gets an opening row. 1403 and 1403002 have none, so the 1403 figures the
        ' forms show are not seeded here.
        DbTest.Exec("insert into KCYE (KMDM,Nian,CangKuID,NCJFSL,NCJFYE) values ('1403001',?,?,10,1000)", NIAN, CK())
        DbTest.Exec("insert into GongNengShu (Nian,ConText,isGongNeng,KuCun,KuCunSQL,KuCunHeJi) values (?,'钢材收发',true,true,'摘要,科目DM,借方数量,贷方数量,贷方金额','31222')", NIAN)
        ' The function inserted just above is the only GongNengShu row of the year, so Rows(0) is
        ' its ID.
        Dim iGN As Integer = DbTest.Rows("select ID from GongNengShu where Nian=" & NIAN).Rows(0)(0)
        ' The year part has four digits or the last two. With two-digit years and iBianHaoWeiShu
        ' 4, sRK = "RK" & "12" & "02" & "0001" = "RK12020001".
        Dim sNF As String = If(FKG.myselfG.iNianFenWeiShu = 4, NIAN.ToString, (NIAN Mod 100).ToString("00"))
        sRK = "RK" & sNF & "02" & "1".PadLeft(FKG.myselfG.iBianHaoWeiShu, "0"c)
        sCK = "CK" & sNF & "03" & "2".PadLeft(FKG.myselfG.iBianHaoWeiShu, "0"c)
        ' KuCun takes the warehouse ID as text, while KCYE takes it as an integer. The receipt
        ' fills debit columns and the issue fills credit columns.
        DbTest.Exec("insert into KuCun (年份,月份,行数,编号,日期,摘要,科目,仓库,借方数量,借方金额,A_GNSID) values (?,2,1,?,?,'采购入库','1403001',?,4,400,?)", NIAN, sRK, New Date(NIAN, 2, 3), CK().ToString, iGN)
        DbTest.Exec("insert into KuCun (年份,月份,行数,编号,日期,摘要,科目,仓库,贷方数量,贷方金额,A_GNSID) values (?,3,1,?,?,'领用出库','1403001',?,3,300,?)", NIAN, sCK, New Date(NIAN, 3, 5), CK().ToString, iGN)
        ' The February receipt is left unreviewed (empty 审核) and the March issue is reviewed by
        ' admin, which the journal test reads back from the viewer's status label.
        DbTest.Exec("insert into JiBenCaoZuo (A_GNSID,Nian,Yue,BianHao,删除,审核) values (?,?,2,?,false,''),(?,?,3,?,false,'admin')", iGN, NIAN, sRK, iGN, NIAN, sCK)
    End Sub

    Private Shared Function CK() As Integer
        ' Looks the warehouse up on each call and fails when no warehouse of that name exists.
        Return DbTest.Rows("select ID from CangKuInfo where Name='主仓库'").Rows(0)(0)
    End Function

    ''' <summary>The grid row whose column iCol reads sText.</summary>
    Private Shared Function Row(ByVal dg As DataGridView, ByVal iCol As Integer, ByVal sText As String) As DataGridViewRow
        ' First throws when no row matches. Empty cells, such as the grid's new-row placeholder,
        ' are skipped. Values are compared as text.
        Return dg.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(iCol).Value IsNot Nothing AndAlso r.Cells(iCol).Value.ToString = sText)
    End Function

    Private Shared Function Num(ByVal r As DataGridViewRow, ByVal sCol As String) As Decimal
        Dim v As Object = r.Cells(sCol).Value
        ' Empty and DBNull cells read as 0, so a blank March 入库数量 compares equal to 0D.
        Return If(v Is Nothing OrElse IsDBNull(v), 0D, CDec(v))
    End Function

    ''' <summary>
    ''' OK on the condition dialog takes its defaults. 期初 14 is the opening 10 plus the February
    ''' receipt 4. The balance is 14 − 3 = 11, and the amount is 1000 + 400 − 300 = 1100.
    ''' </summary>
    <Fact>
    Public Sub BalanceTableShowsOpeningMonthAndBalancePerAccountWithTotalsLast()
        UI.OnShow(Of ELNOTIX.ZZTJ)(Sub(d) P(Of Button)(d, "OK_Button").PerformClick())
        Dim f As New ELNOTIX.KCYE
        f.Show()
        Dim dg As DataGridView = P(Of DataGridView)(f, "dgYE")
        Dim r As DataGridViewRow = Row(dg, 0, "1403001")
        Assert.Equal({14D, 0D, 3D, 11D, 1100D, 4D, 3D}, {Num(r, "期初数量"), Num(r, "入库数量"), Num(r, "出库数量"), Num(r, "结余数量"), Num(r, "结余金额"), Num(r, "累计入库数量"), Num(r, "累计出库数量")})
        Assert.Equal(11D, Num(Row(dg, 0, "1403"), "结余数量"))
        ' The totals row is expected last, with its label in the second cell.
        Dim h As DataGridViewRow = dg.Rows(dg.Rows.Count - 1)
        Assert.Equal("合计", h.Cells(1).Value.ToString)
        Assert.Equal(11D, Num(h, "结余数量"))
        f.Close()
    End Sub

    ''' <summary>
    ''' Expected run for 1403001: the month-opening row shows 10, the receipt raises it to 14/1400,
    ''' and the issue lowers it to 11/1100. The side stays 借 while the balance is positive.
    ''' </summary>
    <Fact>
    Public Sub DetailLedgerRunsTheBalanceFromTheOpeningThroughEachDocument()
        UI.OnShow(Of ELNOTIX.MXTJ)(Sub(d)
                                       P(Of TextBox)(d, "myKMDM").Text = "1403001"
                                       P(Of Button)(d, "OK_Button").PerformClick()
                                   End Sub)
        Dim f As New ELNOTIX.KCMXZ(False)
        f.Show()
        Dim dg As DataGridView = P(Of DataGridView)(f, "dgMX")
        Assert.Equal(10D, Num(Row(dg, 3, "月初余额"), "结余数量"))
        Assert.Equal({14D, 1400D}, {Num(Row(dg, 2, sRK), "结余数量"), Num(Row(dg, 2, sRK), "结余金额")})
        Dim r As DataGridViewRow = Row(dg, 2, sCK)
        Assert.Equal({3D, 11D, 1100D}, {Num(r, "贷方数量"), Num(r, "结余数量"), Num(r, "结余金额")})
        Assert.Equal("借", r.Cells("借/贷").Value)
        f.Close()
    End Sub

    <Fact>
    Public Sub JournalOpensTheDocumentOfAnEntry()
        ' A March journal opens at 14, the January balance plus the February receipt.
        UI.OnShow(Of ELNOTIX.RJTJ)(Sub(d)
                                       P(Of TextBox)(d, "myKMDM").Text = "1403001"
                                       P(Of NumericUpDown)(d, "myYue").Value = 3
                                       P(Of Button)(d, "OK_Button").PerformClick()
                                   End Sub)
        Dim f As New ELNOTIX.KCRJZ(False)
        f.Show()
        Dim dg As DataGridView = P(Of DataGridView)(f, "dgMX")
        Assert.Equal(14D, Num(Row(dg, 3, "月初余额"), "结余数量"))
        Assert.Equal(11D, Num(Row(dg, 2, sCK), "结余数量"))
        Dim lines As New List(Of String), sSHR As String = ""
        ' Registered before the click because 查看单证 shows the viewer modally. The handler copies
        ' each row except its first cell, reads the reviewer label, then closes the viewer.
        UI.OnShow(Of FKCKDZ.FKCKDZ)(Sub(v)
                                        For Each l As DataGridViewRow In P(Of DataGridView)(v, "dgvPZ").Rows
                                            lines.Add(String.Join("|", l.Cells.Cast(Of DataGridViewCell).Skip(1).Select(Function(c) c.FormattedValue)))
                                        Next
                                        sSHR = P(Of ToolStripStatusLabel)(v, "tssSHR").Text
                                        v.Close()
                                    End Sub)
        ' The current cell picks which entry's document 查看单证 opens.
        dg.CurrentCell = Row(dg, 2, sCK).Cells(2)
        P(Of ToolStripButton)(f, "查看单证").PerformClick()
        ' ".0000" must be stripped before ".00": the other order turns "3.0000" into "300".
        Assert.Equal({"领用出库|1403001||3|300", "合计：|||3|300"}, lines.Select(Function(s) s.Replace(".0000", "").Replace(".00", "")))
        Assert.Equal("admin", sSHR)
        f.Close()
    End Sub

    <Fact>
    Public Sub OpeningBalancesAreSavedWithTheirParentAccounts()
        Dim f As New ELNOTIX.iniKCYEB
        f.Show()
        ' The warehouse is chosen before the grid is read, so the edited rows belong to 主仓库.
        P(Of ComboBox)(f, "cbCangKu").SelectedItem = "主仓库"
        Dim dg As DataGridView = P(Of DataGridView)(f, "dgKMYE")
        Dim r As DataGridViewRow = Row(dg, 1, "1403002")
        r.Cells(3).Value = 5
        r.Cells(4).Value = 250
        P(Of Button)(f, "btnSave").PerformClick()
        Assert.Contains("库存余额初始化成功！", UI.Messages)
        Dim t As DataTable = DbTest.Rows("select KMDM,NCJFSL,NCJFYE from KCYE where Nian=" & NIAN & " and CangKuID=" & CK() & " order by KMDM")
        ' The parent is expected to be saved as the sum of its children: 10 + 5 = 15 and 1000 +
        ' 250 = 1250. Sorting by KMDM puts it first, and "0.##" drops trailing zeros.
        Assert.Equal({"1403|15|1250", "1403001|10|1000", "1403002|5|250"}, t.Rows.Cast(Of DataRow).Select(Function(x) x(0) & "|" & CDec(x(1)).ToString("0.##") & "|" & CDec(x(2)).ToString("0.##")))
        f.Close()
    End Sub

    <Fact>
    Public Sub StockReportTotalsAFunctionPerAccountAndIsSavedAsACustomReport()
        ' The link between the function and the stock report is made here only, not in the
        ' constructor.
        DbTest.Exec("insert into GN_KuCun (GNSID) select ID from GongNengShu where Nian=?", NIAN)
        ' Removing a report saved by an earlier run leaves exactly one row for the final query.
        DbTest.Exec("delete from ZDYBB where ConText='钢材收发报表'")
        Dim f As New FKGNCX.FKGNCX
        f.Show()
        P(Of ListBox)(f, "lbGongNeng").SelectedItem = "钢材收发"
        P(Of Button)(f, "btnAddSelected").PerformClick()
        P(Of DateTimePicker)(f, "myMaxDate").Value = New Date(NIAN, 3, 31)
        P(Of Button)(f, "btnOK").PerformClick()
        ' March (from the first of the current month on): the issue, not the February receipt
        Dim r As DataGridViewRow = Row(P(Of DataGridView)(f, "dgv"), 0, "1403001")
        Assert.Equal({0D, 3D, 300D}, {Num(r, "钢材收发借方数量"), Num(r, "钢材收发贷方数量"), Num(r, "钢材收发贷方金额")})
        ' Both handlers are queued before btnSave. The naming dialog receives the report name, and
        ' the FKBBCS form's title is captured before it is closed.
        UI.OnShow(Of FKZHCX.FKMXBName)(Sub(d)
                                           P(Of TextBox)(d, "txtMXBiao").Text = "钢材收发报表"
                                           P(Of Button)(d, "OK_Button").PerformClick()
                                       End Sub)
        Dim sBB As String = ""
        UI.OnShow(Of FKBBCS.FKBBCS)(Sub(b)
                                        sBB = b.Text
                                        b.Close()
                                    End Sub)
        P(Of Button)(f, "btnSave").PerformClick()
        Dim t As DataTable = DbTest.Rows("select Biao, Lie from ZDYBB where ConText='钢材收发报表'")
        Assert.Equal("库存表", t.Rows(0)(0))
        Assert.Contains("FK_YHDYCASE", t.Rows(0)(1).ToString)
        Assert.NotEqual("", sBB)
        f.Close()
    End Sub

End Class
