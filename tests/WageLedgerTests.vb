Imports System.Reflection
Imports Xunit

''' <summary>
''' The wage ledgers (MIBETRO) and the outsourcing ones (FKWWYEB) as the menu opens them,
''' through their condition dialogs. Year 2013: wages 2211001 工资 (under 2211 应付职工薪酬) open
''' with 5000 on the credit side, accrue 3000 in February and pay 2000 in March; the outsourcing
''' partner 1123001 甲厂 (under 1123) holds 5 of the model 1403001 钢材 for 500 at the year's start,
''' is sent 2 for 200 and returns 3 for 300 in March (GongZi lines on the partner, 对应科目 the model).
''' </summary>
Public Class WageLedgerTests

    ''' <summary>
    ''' Every clear and insert here is scoped by this year.
    ''' </summary>
    Private Const NIAN As Integer = 2013

    Public Sub New()
        UI.Reset()
        DbTest.LogIn(New Date(NIAN, 3, 15))
        ' Logged in on March 15 with the start date at January 1, so the ledgers run from the
        ' year's opening through March.
        FKG.myselfG.dQiYongRiQi = New Date(NIAN, 1, 1)
        For Each s As String In {"KMDM where Nian=", "GZYE where Nian=", "WWYE where Nian=", "WeiWaiYE where Nian=", "GongZi where 年份="}
            DbTest.Exec("delete from " & s & NIAN)
        Next
        ' Every period of the year is removed and only January is recreated, neither closed nor
        ' posted.
        DbTest.Exec("delete from FKZQ where NY like '" & NIAN & "%'")
        DbTest.Exec("insert into FKZQ (NY,KSRQ,ZZRQ,JIEZHANG,JIZHANG) values (?,?,?,false,false)", NIAN & "01", New Date(NIAN, 1, 1), New Date(NIAN, 1, 31))
        ' the warehouse the outsourced models are kept in
        If DbTest.Rows("select ID from CangKuInfo where ShuoMing='外存库'").Rows.Count = 0 Then DbTest.Exec("insert into CangKuInfo (Name,ShuoMing) values ('外存仓','外存库')")
        ' Each array holds code, name, leaf flag and category; the category sets exactly one of
        ' HSLBGZ, HSLBWW and HSLBKC, e.g. "1123001" becomes a leaf with HSLBWW true.
        For Each a As String() In {New String() {"2211", "应付职工薪酬", "0", "GZ"}, New String() {"2211001", "工资", "1", "GZ"}, New String() {"1123", "委外单位", "0", "WW"},
                                   New String() {"1123001", "甲厂", "1", "WW"}, New String() {"1403001", "钢材", "1", "KC"}}
            DbTest.Exec("insert into KMDM (KMDM,KMMC,KMQM,SLDW,Nian,SFMJ,HSLBGZ,HSLBWW,HSLBKC) values (?,?,?,'',?,?,?,?,?)", a(0), a(1), a(1), NIAN, a(2) = "1", a(3) = "GZ", a(3) = "WW", a(3) = "KC")
        Next
        DbTest.Exec("insert into GZYE (KMDM,Nian,NCDFYE) values ('2211001',?,5000)", NIAN)
        DbTest.Exec("insert into WWYE (KMDM,Nian,NCJFSL,NCJFYE) values ('1123001',?,5,500)", NIAN)
        DbTest.Exec("insert into WeiWaiYE (KMDM,Nian,WWKHDM,NCJFSL,NCJFYE) values ('1403001',?,'1123001',5,500)", NIAN)
        ' Each array holds month, 编号, 摘要, 科目, 对应科目 and the debit and credit quantity and amount;
        ' GZ1 is a 3000 credit to 2211001 dated February 5.
        For Each l As Object() In {New Object() {2, "GZ1", "计提工资", "2211001", "", 0, 0, 0, 3000}, New Object() {3, "GZ2", "发放工资", "2211001", "", 0, 2000, 0, 0},
                                   New Object() {3, "WW1", "发出加工", "1123001", "1403001", 2, 200, 0, 0}, New Object() {3, "WW2", "加工收回", "1123001", "1403001", 0, 0, 3, 300}}
            DbTest.Exec("insert into GongZi (年份,月份,行数,编号,日期,摘要,科目,对应科目,借方数量,借方金额,贷方数量,贷方金额) values (?,?,1,?,?,?,?,?,?,?,?,?)",
                        NIAN, l(0), l(1), New Date(NIAN, CInt(l(0)), 5), l(2), l(3), l(4), l(5), l(6), l(7), l(8))
        Next
    End Sub

    ''' <summary>
    ''' Returns the first row whose column iCol has text equal to sText, skipping empty cells; First
    ''' throws when no row matches.
    ''' </summary>
    Private Shared Function Row(ByVal dg As DataGridView, ByVal iCol As Integer, ByVal sText As String) As DataGridViewRow
        Return dg.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(iCol).Value IsNot Nothing AndAlso r.Cells(iCol).Value.ToString = sText)
    End Function

    ''' <summary>
    ''' An empty or DBNull cell counts as 0.
    ''' </summary>
    Private Shared Function Num(ByVal r As DataGridViewRow, ByVal sCol As String) As Decimal
        Dim v As Object = r.Cells(sCol).Value
        Return If(v Is Nothing OrElse IsDBNull(v), 0D, CDec(v))
    End Function

    ''' <summary>Balance side and amount of the ledger row whose column iCol reads sText.</summary>
    Private Shared Function YuE(ByVal dg As DataGridView, ByVal iCol As Integer, ByVal sText As String) As String
        ' The side text followed by the amount without trailing zeros, e.g. "贷" and 6000 give
        ' "贷6000".
        Dim r As DataGridViewRow = Row(dg, iCol, sText)
        Return r.Cells("借/贷").Value.ToString & Num(r, "结余金额").ToString("0.##")
    End Function

    ''' <summary>
    ''' Sets up the answer for the next condition dialog of type T: an optional account code and
    ''' then OK; it must be called before the window that opens the dialog.
    ''' </summary>
    Private Shared Sub ConditionOK(Of T As Form)(Optional ByVal sKMDM As String = Nothing)
        UI.OnShow(Of T)(Sub(d)
                            If sKMDM IsNot Nothing Then P(Of TextBox)(d, "myKMDM").Text = sKMDM
                            P(Of Button)(d, "OK_Button").PerformClick()
                        End Sub)
    End Sub

    <Fact>
    Public Sub WageBalanceTableShowsTheMonthAndOpensTheLedger()
        ConditionOK(Of ELNOTIX.ZZTJ)()
        Dim f As New MIBETRO.GZYE
        f.Show()
        Dim dg As DataGridView = P(Of DataGridView)(f, "dgYE")
        Dim r As DataGridViewRow = Row(dg, 0, "2211001")
        ' For March, the opening credit is 5000 plus February's 3000 accrual, or 8000; paying 2000
        ' leaves 6000, and the year's credits total 3000.
        Assert.Equal({8000D, 2000D, 0D, 6000D, 3000D}, {Num(r, "期初贷方金额"), Num(r, "本期借方金额"), Num(r, "本期贷方金额"), Num(r, "期末贷方金额"), Num(r, "累计贷方金额")})
        Assert.Equal(6000D, Num(Row(dg, 0, "2211"), "期末贷方金额"))
        ' The parent 2211 and the 合计 row both read 6000 because 2211001 is the only wage account.
        Assert.Equal(6000D, Num(Row(dg, 1, "合计"), "期末贷方金额"))
        Dim sYuE As String = ""
        ' The ledger handler is in place before 明细账 is clicked; it reads GZ2's balance and closes
        ' the ledger.
        UI.OnShow(Of MIBETRO.GZMXZ)(Sub(m)
                                        sYuE = YuE(P(Of DataGridView)(m, "dgMX"), 2, "GZ2")
                                        m.Close()
                                    End Sub)
        ' The selected row decides which account's ledger opens.
        dg.CurrentCell = r.Cells(0)
        P(Of ToolStripButton)(f, "明细账").PerformClick()
        Assert.Equal("贷6000", sYuE)
        f.Close()
    End Sub

    <Fact>
    Public Sub WageLedgerAndJournalRunFromTheOpeningThroughEachDocument()
        ConditionOK(Of ELNOTIX.MXTJ)("2211001")
        Dim mx As New MIBETRO.GZMXZ(False)
        mx.Show()
        Dim dg As DataGridView = P(Of DataGridView)(mx, "dgMX")
        ' The detailed ledger runs from 5000 at the year's opening, to 8000 after GZ1 and to 6000
        ' after GZ2.
        Assert.Equal({"贷5000", "贷8000", "贷6000"}, {YuE(dg, 3, "月初余额"), YuE(dg, 2, "GZ1"), YuE(dg, 2, "GZ2")})
        mx.Close()
        ConditionOK(Of ELNOTIX.RJTJ)("2211001")
        Dim rj As New MIBETRO.GZRJZ(False)
        rj.Show()
        Assert.Equal("贷6000", YuE(P(Of DataGridView)(rj, "dgMX"), 2, "GZ2"))
        rj.Close()
    End Sub

    <Fact>
    Public Sub OutsourcedModelBalancesOpenThePartnersLedger()
        UI.OnShow(Of FKWWYEB.WWXHTJ)(Sub(d)
                                         P(Of TextBox)(d, "myKMDM").Text = "1123001"
                                         P(Of Button)(d, "OK_Button").PerformClick()
                                     End Sub)
        Dim f As New FKWWYEB.WWXHYE
        f.Show()
        Dim dg As DataGridView = P(Of DataGridView)(f, "dgYE")
        Dim r As DataGridViewRow = Row(dg, 0, "1403001")
        ' Quantity 5 + 2 sent − 3 returned gives 4, and 500 + 200 − 300 gives 400.
        Assert.Equal({5D, 500D, 2D, 3D, 4D, 400D}, {Num(r, "借方期初数量"), Num(r, "借方期初余额"), Num(r, "借方发生数量"), Num(r, "贷方发生数量"), Num(r, "借方期末数量"), Num(r, "借方期末余额")})
        Dim sYuE As String = ""
        UI.OnShow(Of FKWWYEB.WWMXZ)(Sub(m)
                                        sYuE = YuE(P(Of DataGridView)(m, "dgMX"), 2, "WW2")
                                        m.Close()
                                    End Sub)
        dg.CurrentCell = r.Cells(0)
        P(Of ToolStripButton)(f, "明细账").PerformClick()
        Assert.Equal("借400", sYuE)
        f.Close()
    End Sub

    <Fact>
    Public Sub OutsourcingBalanceTableAndJournalKeepToThePartners()
        ConditionOK(Of ELNOTIX.ZZTJ)()
        Dim f As New FKWWYEB.WWYE
        f.Show()
        Dim dg As DataGridView = P(Of DataGridView)(f, "dgYE")
        ' Only accounts flagged as outsourcing are listed, the parent and the partner, followed by
        ' a row with an empty first cell; the model 1403001 is not listed.
        Assert.Equal({"1123", "1123001", ""}, dg.Rows.Cast(Of DataGridViewRow).Select(Function(x) x.Cells(0).Value.ToString))
        Assert.Equal(400D, Num(Row(dg, 0, "1123001"), "期末借方金额"))
        f.Close()
        ConditionOK(Of ELNOTIX.RJTJ)("1123001")
        Dim rj As New FKWWYEB.WWRJZ(False)
        rj.Show()
        Assert.Equal("借400", YuE(P(Of DataGridView)(rj, "dgMX"), 2, "WW2"))
        rj.Close()
    End Sub

    <Fact>
    Public Sub WageOpeningBalancesTotalEveryAccount()
        ' A second wage account with a 2000 opening credit, so 合计 must add 5000 and 2000.
        DbTest.Exec("insert into KMDM (KMDM,KMMC,KMQM,SLDW,Nian,SFMJ,HSLBGZ) values ('2211002','奖金','奖金','',?,true,true)", NIAN)
        DbTest.Exec("insert into GZYE (KMDM,Nian,NCDFYE) values ('2211002',?,2000)", NIAN)
        Dim f As New MIBETRO.iniGZYEB
        f.Show()
        Dim dg As DataGridView = P(Of DataGridView)(f, "dgKMYE")
        Assert.Equal({"合计", "7000"}, {dg.Rows(2).Cells(1).Value.ToString, CDec(dg.Rows(2).Cells(5).Value).ToString("0")})
        Assert.Equal("初始化工资余额装入", P(Of Label)(f, "Label1").Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub OutsourcingOpeningBalancesAreSavedWithTheirParents()
        ' A second partner with a 300 opening, which is not edited below.
        DbTest.Exec("insert into KMDM (KMDM,KMMC,KMQM,SLDW,Nian,SFMJ,HSLBWW) values ('1123002','乙厂','乙厂','',?,true,true)", NIAN)
        DbTest.Exec("insert into WWYE (KMDM,Nian,NCJFYE) values ('1123002',?,300)", NIAN)
        Dim f As New FKWWYEB.iniWWYEB
        f.Show()
        Assert.Equal({"初始委外余额装入", "初始化委外余额装入"}, {f.Text, P(Of Label)(f, "Label1").Text})
        Dim dg As DataGridView = P(Of DataGridView)(f, "dgKMYE")
        Assert.Equal("1123001", dg.Rows(0).Cells(0).Value)
        ' The first partner's opening is changed from 500 to 800 before saving.
        dg.Rows(0).Cells(3).Value = 800
        P(Of Button)(f, "btnSave").PerformClick()
        Assert.Contains("委外余额初始化成功！", UI.Messages)
        Dim t As DataTable = DbTest.Rows("select KMDM,NCJFYE from WWYE where Nian=" & NIAN & " order by KMDM")
        ' Saving writes the parent 1123 as the sum of its partners, 800 + 300 = 1100.
        Assert.Equal({"1123|1100", "1123001|800", "1123002|300"}, t.Rows.Cast(Of DataRow).Select(Function(x) x(0) & "|" & CDec(x(1)).ToString("0.##")))
        f.Close()
        ' opened again, 合计 is the sum of every account
        f = New FKWWYEB.iniWWYEB
        f.Show()
        Assert.Equal(1100D, CDec(P(Of DataGridView)(f, "dgKMYE").Rows(2).Cells(3).Value))
        f.Close()
    End Sub

End Class
