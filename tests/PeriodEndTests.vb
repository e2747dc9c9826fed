Imports System.Reflection
Imports Xunit

''' <summary>
''' Period end, run on the server side as the menu opens each form (ShowDialog): 期间记账 posts the
''' approved vouchers of a month into KMYE and reverses the latest month (VALNENIX); 库存结账
''' (FKKCJZ) and 工资结账 (FKGZJZ) write a month's stock and wage movements into their balance
''' tables; 期末结帐 (FKQMJZ) closes a period once its closes are done and carries December into
''' the next year's opening balances.
''' </summary>
Public Class PeriodEndTests

    ''' <summary>
    ''' This year holds no other data, so each test can wipe it and the years after it.
    ''' </summary>
    Private Const NIAN As Integer = 2008

    ''' <summary>The administrator on the server in December of a year of its own with twelve open
    ''' periods, accounts 1001 库存现金, 2202 应付账款, 6001 主营业务收入, 1403/140301 原材料 (stock),
    ''' 2211/221101 应付职工薪酬 (wages), and no movements or balances.</summary>
    Public Sub New()
        UI.Reset()
        ' Logging in on December 20 makes December the login month of this year.
        DbTest.LogIn(New Date(NIAN, 12, 20))
        ' Setting the flag to True means no close waits for a backup unless a test clears it.
        FKG.myselfG.bCanBackup = True
        FKG.myselfG.dQiYongRiQi = New Date(NIAN, 1, 1)
        ' Rows of this year and later are wiped, because closing December writes opening balances
        ' into the next year.
        For Each t As String In {"KMDM", "KMYE", "KCYE", "GZYE", "WWYE", "WeiWaiYE", "JiBenCaoZuo"}
            DbTest.Exec("delete from " & t & " where Nian>=?", NIAN)
        Next
        For Each t As String In {"PZ", "KuCun", "GongZi"}
            DbTest.Exec("delete from " & t & " where 年份>=?", NIAN)
        Next
        ' NY is a fixed-width yyyyMM string, so comparing it with the year plus "01" takes every
        ' month from January of this year on.
        DbTest.Exec("delete from FKZQ where NY>=?", NIAN & "01")
        For m As Integer = 1 To 12
            DbTest.Exec("insert into FKZQ (NY,KSRQ,ZZRQ) values (?,?,?)", NIAN & m.ToString("00"), New Date(NIAN, m, 1), New Date(NIAN, m, 1).AddMonths(1).AddDays(-1))
        Next
        For Each a As String() In {New String() {"1001", "库存现金", "1", ""}, New String() {"2202", "应付账款", "1", ""}, New String() {"6001", "主营业务收入", "1", ""},
                                   New String() {"1403", "原材料", "0", "KC"}, New String() {"140301", "钢材", "1", "KC"},
                                   New String() {"2211", "应付职工薪酬", "0", "GZ"}, New String() {"221101", "工资", "1", "GZ"}}
            ' a(2) marks a leaf account, and a(3) marks a stock account (KC) or a wage account
            ' (GZ).
            DbTest.Exec("insert into KMDM (KMDM,KMMC,KMQM,Nian,SFMJ,HSLBKC,HSLBGZ,SFJY) values (?,?,?,?,?,?,?,false)", a(0), a(1), a(1), NIAN, a(2) = "1", a(3) = "KC", a(3) = "GZ")
        Next
    End Sub

    ''' <summary>Opens a form modally, as the menu does, and acts on it once it shows (from its own
    ''' message loop, so that UI answers the boxes the action raises); the form is closed after the
    ''' action, whose failure is handed on.</summary>
    Friend Shared Sub Modal(Of T As Form)(ByVal f As T, ByVal act As Action(Of T))
        ' The action runs from the form's message loop, so its exception would not reach this
        ' method. It is kept in err and thrown again after ShowDialog returns, wrapped with the
        ' form's type name.
        Dim err As Exception = Nothing
        UI.OnShow(Of T)(Sub(x) x.BeginInvoke(New MethodInvoker(
                            Sub()
                                Try
                                    act(x)
                                Catch ex As Exception
                                    err = ex
                                Finally
                                    ' Closing in Finally ends ShowDialog even when the action
                                    ' fails.
                                    x.Close()
                                End Try
                            End Sub)))
        f.ShowDialog()
        If err IsNot Nothing Then Throw New Exception("in " & GetType(T).Name, err)
    End Sub

    Private Shared Sub Pz(ByVal m As Integer, ByVal sKM As String, ByVal jf As Decimal, ByVal df As Decimal, ByVal sSH As String)
        ' Every voucher is dated the 5th with the same number and an empty 记帐 value. An empty sSH
        ' makes it unapproved.
        DbTest.Exec("insert into PZ (年份,月份,日期,凭证号,科目,借方金额,贷方金额,审核,记帐) values (?,?,?,'记      1',?,?,?,?,'')", NIAN, m, New Date(NIAN, m, 5), sKM, jf, df, sSH)
    End Sub

    Private Shared Function Flags(ByVal sLie As String) As String
        ' The result has one character per month in NY order, for example "110000000000" when
        ' January and February are set.
        Return String.Join("", DbTest.Rows("select " & sLie & " from FKZQ where NY like '" & NIAN & "%' order by NY").Rows.Cast(Of DataRow).Select(Function(r) If(CBool(r(0)), "1", "0")))
    End Function

    ''' <summary>A row of a balance table as "column=value" for the named columns.</summary>
    Private Shared Function YE(ByVal sBiao As String, ByVal sWhere As String, ByVal ParamArray sLie() As String) As String
        Dim t As DataTable = DbTest.Rows("select " & String.Join(",", sLie) & " from " & sBiao & " where " & sWhere)
        If t.Rows.Count = 0 Then Return "none"
        ' No row gives "none", and NULL is treated as 0. The format "0.##" turns 300 into "300"
        ' and 12.5 into "12.5".
        Return String.Join(" ", sLie.Select(Function(s, i) s & "=" & CDec(If(IsDBNull(t.Rows(0)(i)), 0, t.Rows(0)(i))).ToString("0.##")))
    End Function

    <Fact>
    Public Sub PostingWritesApprovedMonthsIntoKMYEInOrderAndReversesTheLatest()
        ' March is the login month, so postings can go up to it.
        FKG.myselfG.YueFen = 3
        DbTest.Exec("insert into KMYE (KMDM,Nian,NCJFYE) values ('1001',?,1000)", NIAN)
        Pz(1, "1001", 300, 0, "admin") : Pz(1, "6001", 0, 300, "admin")
        Pz(2, "1001", 0, 50, "admin") : Pz(2, "6001", 50, 0, "admin")
        Pz(3, "1001", 7, 0, "")
        ' The voucher on sub-account 140301 is later checked against its parent 1403.
        Pz(1, "140301", 20, 0, "admin") : Pz(1, "2202", 0, 20, "admin")
        Dim sAfter2 As String = ""
        Modal(New VALNENIX.FKKCJZ, Sub(f)
                                       For i As Integer = 1 To 3
                                           ' The first click posts January and the second posts
                                           ' February. The third reaches March and is refused
                                           ' because of its unapproved voucher.
                                           P(Of Button)(f, "btnKCJZ").PerformClick()
                                       Next
                                       sAfter2 = Flags("JiZhang")
                                       P(Of Button)(f, "btnKCFJZ").PerformClick()
                                   End Sub)
        ' January and February posted one after the other; March waits for its unapproved voucher
        Assert.Equal("110000000000", sAfter2)
        Assert.Contains("你选定的月份还有凭证没有审核，无法记账，请先审核所有凭证！", UI.Messages)
        ' the reversal took February back: its columns are zero and its vouchers unposted
        Assert.Equal("100000000000", Flags("JiZhang"))
        ' January's 300 stays in column 1. February's 50 credit is gone after the reversal.
        Assert.Equal("NCJFYE=1000 JFJE1=300 DFJE1=0 JFJE2=0 DFJE2=0", YE("KMYE", "KMDM='1001' and Nian=" & NIAN, "NCJFYE", "JFJE1", "DFJE1", "JFJE2", "DFJE2"))
        Assert.Equal("DFJE1=300", YE("KMYE", "KMDM='6001' and Nian=" & NIAN, "DFJE1"))
        ' the sub-account's posting is also summed into its parent
        Assert.Equal("JFJE1=20", YE("KMYE", "KMDM='1403' and Nian=" & NIAN, "JFJE1"))
        ' January's vouchers carry the poster's name, and February's are blank again.
        Assert.Equal({"1 admin", "2 "}, DbTest.Rows("select distinct 月份, 记帐 from PZ where 年份=" & NIAN & " and 月份<3 order by 月份").Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1)))
        Assert.True(FKG.myselfG.bCanBackup)
    End Sub

    <Fact>
    Public Sub PostingAfterTheReversalPostsTheMonthAgainAndTheNextMonthOpensOnItsMovements()
        ' With February as the login month, the last posting click would need March and does
        ' nothing.
        FKG.myselfG.YueFen = 2
        DbTest.Exec("insert into KMYE (KMDM,Nian,NCJFYE) values ('1001',?,1000)", NIAN)
        Pz(1, "1001", 300, 0, "admin")
        Pz(2, "1001", 0, 50, "admin")
        Modal(New VALNENIX.FKKCJZ, Sub(f)
                                       ' The clicks post January, post February, reverse February,
                                       ' post February again, and then try March.
                                       For Each s As String In {"btnKCJZ", "btnKCJZ", "btnKCFJZ", "btnKCJZ", "btnKCJZ"}
                                           P(Of Button)(f, s).PerformClick()
                                       Next
                                   End Sub)
        ' February posted again after its reversal; the last click leaves March, after the login month
        Assert.Equal("110000000000", Flags("JiZhang"))
        Assert.Empty(UI.Messages)
        ' March opens at the year's opening plus January and February
        Dim r As DataRow = DbTest.Rows("select NCJFYE-NCDFYE+JFJE1-DFJE1+JFJE2-DFJE2 from KMYE where KMDM='1001' and Nian=" & NIAN).Rows(0)
        ' 1000 opening + 300 January debit − 50 February credit = 1250.
        Assert.Equal(1250D, CDec(r(0)))
    End Sub

    <Fact>
    Public Sub StockAndWageClosesWriteTheMonthAndTheirReversalsTakeItBack()
        FKG.myselfG.YueFen = 1
        ' Warehouse 7 receives 10 units for 100 and issues 4 units for 40.
        DbTest.Exec("insert into KuCun (年份,月份,科目,仓库,借方数量,借方金额) values (?,1,'140301','7',10,100)", NIAN)
        DbTest.Exec("insert into KuCun (年份,月份,科目,仓库,贷方数量,贷方金额) values (?,1,'140301','7',4,40)", NIAN)
        ' The wage row credits 221101 against stock account 140301. The WeiWaiYE row keyed by both
        ' is checked next.
        DbTest.Exec("insert into GongZi (年份,月份,科目,对应科目,贷方金额) values (?,1,'221101','140301',500)", NIAN)
        Dim sKC As String = "", sWW As String = ""
        Modal(New FKKCJZ.FKKCJZ, Sub(f)
                                     P(Of Button)(f, "btnKCJZ").PerformClick()
                                     sKC = Flags("KCJZ") & " " & YE("KCYE", "KMDM='140301' and CangKuID=7 and Nian=" & NIAN, "JFSL1", "JFJE1", "DFSL1", "DFJE1")
                                     ' The parent 1403 gets the child's debit of 100.
                                     sWW = YE("WeiWaiYE", "KMDM='140301' and WWKHDM='221101' and Nian=" & NIAN, "DFJE1") & " " & YE("KCYE", "KMDM='1403' and CangKuID=7 and Nian=" & NIAN, "JFJE1")
                                     P(Of Button)(f, "btnKCFJZ").PerformClick()
                                 End Sub)
        Assert.Equal("100000000000 JFSL1=10 JFJE1=100 DFSL1=4 DFJE1=40", sKC)
        Assert.Equal("DFJE1=500 JFJE1=100", sWW)
        ' After the reversal the flag is cleared and the month's columns are zero.
        Assert.Equal("000000000000 JFSL1=0 JFJE1=0 DFSL1=0 DFJE1=0", Flags("KCJZ") & " " & YE("KCYE", "KMDM='140301' and CangKuID=7 and Nian=" & NIAN, "JFSL1", "JFJE1", "DFSL1", "DFJE1"))
        Assert.Equal("DFJE1=0", YE("WeiWaiYE", "KMDM='140301' and WWKHDM='221101' and Nian=" & NIAN, "DFJE1"))

        Dim sGZ As String = ""
        Modal(New FKGZJZ.FKGZJZ, Sub(f)
                                     P(Of Button)(f, "btnKCJZ").PerformClick()
                                     ' Closing the wages writes 500 to 221101 and to its parent
                                     ' 2211.
                                     sGZ = Flags("GZJZ") & " " & YE("GZYE", "KMDM='221101' and Nian=" & NIAN, "DFJE1") & " " & YE("GZYE", "KMDM='2211' and Nian=" & NIAN, "DFJE1")
                                     P(Of Button)(f, "btnKCFJZ").PerformClick()
                                 End Sub)
        Assert.Equal("100000000000 DFJE1=500 DFJE1=500", sGZ)
        Assert.Equal("000000000000 DFJE1=0", Flags("GZJZ") & " " & YE("GZYE", "KMDM='221101' and Nian=" & NIAN, "DFJE1"))
        Assert.Empty(UI.Messages)
        Assert.True(FKG.myselfG.bCanBackup)
    End Sub

    <Fact>
    Public Sub ClosingTakesThePeriodsInOrderOnceTheirClosesAreDoneAndCarriesDecemberIntoTheNextYear()
        ' January to October are closed, because NY<'200811' compares fixed-width strings.
        ' November and December have every other close done.
        DbTest.Exec("update FKZQ set KCJZ=true,GZJZ=true,JIZHANG=true,JIEZHANG=NY<? where NY like ?", NIAN & "11", NIAN & "%")
        ' November is left unposted, so the first close attempt stops there.
        DbTest.Exec("update FKZQ set JIZHANG=false where NY=?", NIAN & "11")
        ' 1001 ends the year on the debit side, 2202 on the credit side; January of the next year
        ' is already posted for 1001
        DbTest.Exec("insert into KMYE (KMDM,Nian,NCJFYE,JFJE11,DFJE12) values ('1001',?,1000,300,50)", NIAN)
        DbTest.Exec("insert into KMYE (KMDM,Nian,NCDFYE,JFJE3) values ('2202',?,800,100)", NIAN)
        ' The next year's January posting of 5 must survive both the carry and the reopening.
        DbTest.Exec("insert into KMYE (KMDM,Nian,JFJE1) values ('1001',?,5)", NIAN + 1)
        ' Stock carries 10 − 4 = 6 units and 100 − 40 = 60.
        DbTest.Exec("insert into KCYE (KMDM,Nian,CangKuID,NCJFSL,NCJFYE,DFSL5,DFJE5) values ('140301',?,7,10,100,4,40)", NIAN)
        Dim sRefused As String = ""
        Modal(New FKQMJZ.FKKCJZ, Sub(f)
                                     P(Of Button)(f, "btnKCJZ").PerformClick()
                                     sRefused = Flags("JieZhang")
                                     ' Once November is posted, the next two clicks close November
                                     ' and then December.
                                     DbTest.Exec("update FKZQ set JIZHANG=true where NY=?", NIAN & "11")
                                     P(Of Button)(f, "btnKCJZ").PerformClick()
                                     P(Of Button)(f, "btnKCJZ").PerformClick()
                                 End Sub)
        Assert.Equal("111111111100", sRefused)
        Assert.Equal({NIAN & "11 还没有完成库存结账、工资结账和期间记账，不能结帐！"}, UI.Messages)
        Assert.Equal("111111111111", Flags("JieZhang"))
        Dim sNext As String = "Nian=" & (NIAN + 1)
        Assert.Equal("NCJFYE=1250 NCDFYE=0 JFJE1=5", YE("KMYE", "KMDM='1001' and " & sNext, "NCJFYE", "NCDFYE", "JFJE1"))
        Assert.Equal("NCJFYE=0 NCDFYE=700", YE("KMYE", "KMDM='2202' and " & sNext, "NCJFYE", "NCDFYE"))
        Assert.Equal("NCJFSL=6 NCJFYE=60", YE("KCYE", "KMDM='140301' and CangKuID=7 and " & sNext, "NCJFSL", "NCJFYE"))
        Assert.True(FKG.myselfG.bCanBackup)

        ' reopening December takes the carried openings back
        Modal(New FKQMJZ.FKKCJZ, Sub(f) P(Of Button)(f, "btnKCFJZ").PerformClick())
        Assert.Equal("111111111110", Flags("JieZhang"))
        Assert.Equal("NCJFYE=0 NCDFYE=0 JFJE1=5", YE("KMYE", "KMDM='1001' and " & sNext, "NCJFYE", "NCDFYE", "JFJE1"))
        Assert.Equal("NCJFSL=0 NCJFYE=0", YE("KCYE", "KMDM='140301' and CangKuID=7 and " & sNext, "NCJFSL", "NCJFYE"))
    End Sub

    <Fact>
    Public Sub APostedMonthThatIsClosedIsReversedOnlyAfterTheCloseIsReopened()
        FKG.myselfG.YueFen = 1
        ' January's stock and wage closes are marked done, so the close can run once January is
        ' posted.
        DbTest.Exec("update FKZQ set KCJZ=true,GZJZ=true where NY=?", NIAN & "01")
        Pz(1, "1001", 300, 0, "admin")
        Modal(New VALNENIX.FKKCJZ, Sub(f) P(Of Button)(f, "btnKCJZ").PerformClick())
        Modal(New FKQMJZ.FKKCJZ, Sub(f) P(Of Button)(f, "btnKCJZ").PerformClick())
        ' A closed month cannot be reversed. The refusal leaves the posting and its 300 in place.
        Modal(New VALNENIX.FKKCJZ, Sub(f) P(Of Button)(f, "btnKCFJZ").PerformClick())
        Assert.Equal({"你选定的月份已经结账,请先反结账,然后再进行反记帐！"}, UI.Messages)
        Assert.Equal("100000000000 JFJE1=300", Flags("JiZhang") & " " & YE("KMYE", "KMDM='1001' and Nian=" & NIAN, "JFJE1"))
        ' After the close is reopened, the same reversal clears both flags and the balance.
        Modal(New FKQMJZ.FKKCJZ, Sub(f) P(Of Button)(f, "btnKCFJZ").PerformClick())
        Modal(New VALNENIX.FKKCJZ, Sub(f) P(Of Button)(f, "btnKCFJZ").PerformClick())
        Assert.Equal("000000000000 000000000000 JFJE1=0", Flags("JieZhang") & " " & Flags("JiZhang") & " " & YE("KMYE", "KMDM='1001' and Nian=" & NIAN, "JFJE1"))
    End Sub

    <Fact>
    Public Sub ACloseWaitsWhileTheBackupHoldsTheDatabase()
        FKG.myselfG.YueFen = 1
        DbTest.Exec("insert into GongZi (年份,月份,科目,贷方金额) values (?,1,'221101',500)", NIAN)
        Dim sDuring As String = Nothing
        ' The thread holds the lock for 500 ms. It records the wage-close flags while the close
        ' should still be waiting, and then releases the lock.
        Dim backup As New Threading.Thread(Sub()
                                               Threading.Thread.Sleep(500)
                                               sDuring = Flags("GZJZ")
                                               FKG.myselfG.bCanBackup = True
                                           End Sub)
        FKG.myselfG.bCanBackup = False
        Modal(New FKGZJZ.FKGZJZ, Sub(f)
                                     ' Starting the thread inside the action begins the wait only
                                     ' once the form is shown.
                                     backup.Start()
                                     P(Of Button)(f, "btnKCJZ").PerformClick()
                                 End Sub)
        ' Join ensures sDuring has been written before it is asserted.
        backup.Join()
        ' All zeros show that the close wrote nothing while the lock was held. Afterwards it
        ' completed and left the flag True.
        Assert.Equal("000000000000", sDuring)
        Assert.Equal("100000000000 DFJE1=500", Flags("GZJZ") & " " & YE("GZYE", "KMDM='221101' and Nian=" & NIAN, "DFJE1"))
        Assert.True(FKG.myselfG.bCanBackup)
    End Sub

End Class
