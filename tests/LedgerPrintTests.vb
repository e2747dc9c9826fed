Imports System.IO
Imports System.Reflection
Imports NPOI.SS.UserModel
Imports Xunit

''' <summary>Printing through Excel templates (FKPrn.Print) and 帐套打印 (VALRADORPrint):
''' ledgers of chosen accounts and months are printed, previewed and exported through the Excel
''' stand-in, whose printer and preview write the sheet to files under bin/Print.</summary>
Public Class LedgerPrintTests

    Private Const NIAN As Integer = 2093
    Private Const BF As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub New()
        UI.Reset()
        DbTest.LogIn()
        FKG.myselfG.NianFen = NIAN
        FKG.myselfG.dQiYongRiQi = New Date(NIAN, 1, 1)
        For Each t As String In {"KMDM", "KMYE"}
            DbTest.Exec("delete from " & t & " where Nian=?", NIAN)
        Next
        DbTest.Exec("delete from PZ where 年份=?", NIAN)
        DbTest.Exec("delete from FKZQ where NY like ?", NIAN & "%")
        For Each a As String() In {New String() {"1001", "库存现金", "1000"}, New String() {"1002", "银行存款", "5000"}}
            DbTest.Exec("insert into KMDM (KMDM,KMMC,KMQM,Nian,ZYGS,SFMJ,KMLB) values (?,?,?,?,6,true,1)", a(0), a(1), a(1), NIAN)
            DbTest.Exec("insert into KMYE (KMDM,Nian,NCJFYE) values (?,?,?)", a(0), NIAN, CDec(a(2)))
        Next
        ' 1001: a posted debit of 200 in January, a posted credit of 50 in February and an unposted
        ' debit that the ledgers leave out; 1002: a credit of 200 in January
        Pz(1, 5, "记-0001", "提现", "1001", 200, 0, True)
        Pz(2, 3, "记-0003", "付运费", "1001", 0, 50, True)
        Pz(2, 9, "记-0004", "未记帐", "1001", 999, 0, False)
        Pz(1, 5, "记-0001", "提现", "1002", 0, 200, True)
        For m As Integer = 1 To 2
            DbTest.Exec("insert into FKZQ (NY,JIEZHANG) values (?,?)", NIAN & "0" & m, m = 1)
        Next
    End Sub

    Private Shared Sub Pz(ByVal m As Integer, ByVal d As Integer, ByVal sPZH As String, ByVal sZY As String, ByVal sKM As String, ByVal jf As Decimal, ByVal df As Decimal, ByVal bJZ As Boolean)
        DbTest.Exec("insert into PZ (年份,月份,日期,凭证号,编号,摘要,科目,借方金额,贷方金额,记帐,显示,行数) values (?,?,?,?,?,?,?,?,?,?,true,1)",
                    NIAN, m, New Date(NIAN, m, d), sPZH, sPZH, sZY, sKM, jf, df, If(bJZ, "admin", ""))
    End Sub

    Private Shared Function C(Of T)(ByVal f As Form, ByVal sName As String) As T
        Return CType(CObj(f.Controls.Find(sName, True)(0)), T)
    End Function

    ''' <summary>Pumps the UI until the condition holds (at most 60 s).</summary>
    Private Shared Sub Wait(ByVal bDone As Func(Of Boolean))
        Dim t As Date = Now.AddSeconds(60)
        While Not bDone() AndAlso Now < t
            UI.Pump()
            Threading.Thread.Sleep(20)
        End While
        Assert.True(bDone(), "timed out")
    End Sub

    ''' <summary>帐套打印 opened as the menu opens it, with both accounts chosen for the given months.</summary>
    Private Shared Function Form(ByVal iMin As Integer, ByVal iMax As Integer) As VALRADORPrint.VALRADORPrint
        Dim f As New VALRADORPrint.VALRADORPrint
        f.Show()
        UI.Pump()
        Assert.Equal(2, C(Of DataGridView)(f, "dgvKM").Rows.Count)
        C(Of Button)(f, "btnAddAllKM").PerformClick()
        C(Of NumericUpDown)(f, "nuMaxMonth").Value = iMax
        C(Of NumericUpDown)(f, "nuMinMonth").Value = iMin
        Return f
    End Function

    Private Shared Function Busy(ByVal f As Form) As Boolean
        Return CBool(f.GetType().GetField("bPrint", BF).GetValue(f))
    End Function

    ''' <summary>Clicks a button whose job runs on its own thread and waits for the n files it writes
    ''' to a device of the Excel stand-in.</summary>
    Private Shared Function Run(ByVal f As Form, ByVal sButton As String, ByVal sDevice As String, ByVal n As Integer) As String()
        Dim sDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, sDevice)
        Return ExcelTests.NewFiles(sDevice,
            Sub()
                Dim before As Integer = Directory.GetFiles(sDir).Length
                C(Of Button)(f, sButton).PerformClick()
                Wait(Function() Directory.GetFiles(sDir).Length >= before + n AndAlso Not Busy(f))
            End Sub)
    End Function

    ''' <summary>Rows from the 4th (the templates' first body row), columns A..N, as text.</summary>
    Private Shared Function Body(ByVal sh As ISheet) As List(Of String)
        Dim list As New List(Of String)
        For r As Integer = 4 To sh.LastRowNum + 1
            list.Add(String.Join("|", Enumerable.Range(1, 14).Select(Function(c) ExcelTests.Cell(sh, r, c))))
        Next
        Return list.Where(Function(s) s.Trim("|"c) <> "").ToList()
    End Function

    <Fact>
    Public Sub DetailLedgerPrintsOnceTheEndMonthIsClosed()
        Using f As VALRADORPrint.VALRADORPrint = Form(1, 2)
            ' February is not closed: nothing is printed
            Dim none As String() = ExcelTests.NewFiles("Print", Sub() C(Of Button)(f, "btnPrint").PerformClick())
            Assert.Empty(none)
            Assert.Contains("还有月份没有结账", String.Join("/", UI.Messages))
            DbTest.Exec("update FKZQ set JIEZHANG=true where NY=?", NIAN & "02")
            Dim pages As String() = Run(f, "btnPrint", "Print", 2)
            Assert.Equal(2, pages.Length)
            Dim sh As ISheet = ExcelTests.Book(pages(0)).GetSheetAt(0)
            Assert.Equal({"库存现金", NIAN & " 年　1 月至 2 月", "演示公司", "1", "1"},
                         {ExcelTests.Cell(sh, 1, 13), ExcelTests.Cell(sh, 1, 14), ExcelTests.Cell(sh, 1, 11), ExcelTests.Cell(sh, 1, 9), ExcelTests.Cell(sh, 1, 10)})
            Assert.Equal({"1|||月初余额|||||||借|||1000",
                          "1|5|记-0001|提现|||200||||借|||1200",
                          "1|||本月合计|||200||||借|||1200",
                          "1|||本年累计|||200|||||||",
                          "2|3|记-0003|付运费||||||50|借|||1150",
                          "2|||本月合计||||||50|借|||1150",
                          "2|||本年累计|||200|||50||||"}, Body(sh))
            Assert.Equal("银行存款", ExcelTests.Cell(ExcelTests.Book(pages(1)).GetSheetAt(0), 1, 13))
            Assert.Contains("1|5|记-0001|提现||||||200|借|||4800", Body(ExcelTests.Book(pages(1)).GetSheetAt(0)))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub GeneralLedgerFromALaterMonthOpensWithThatMonthsBalance()
        Using f As VALRADORPrint.VALRADORPrint = Form(2, 2)
            Dim pages As String() = Run(f, "btnPVZFLZ", Path.Combine("Print", "Preview"), 2)
            Assert.Equal(2, pages.Length)
            Assert.Equal({"2|||月初余额|||||||借|||1200",
                          "2|||本月合计||||||50|借|||1150",
                          "2|||本年累计|||200|||50||||"}, Body(ExcelTests.Book(pages(0)).GetSheetAt(0)))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DetailLedgerExportsOneSheetPerAccount()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "mxz_" & Guid.NewGuid.ToString("N"))
        Using f As VALRADORPrint.VALRADORPrint = Form(1, 2)
            AnswerFileDialog(sFile)
            C(Of Button)(f, "btnDaoChu").PerformClick()
            Wait(Function() UI.Messages.Contains("导出成功！"))
            f.Close()
        End Using
        Dim wb As IWorkbook = ExcelTests.Book(sFile & "_1.xls")
        ' each account's sheet goes in front of the ones before it
        Assert.Equal({"1002_银行存款", "1001_库存现金"}, Enumerable.Range(0, wb.NumberOfSheets).Select(Function(i) wb.GetSheetName(i)).ToArray())
        Dim sh As ISheet = wb.GetSheet("1001_库存现金")
        Assert.Equal({"库存现金", "1001_库存现金", "单位： 演示公司"}, {ExcelTests.Cell(sh, 1, 13), sh.Footer.Right, sh.Footer.Left})
        Assert.Equal(7, Body(sh).Count)
        Assert.Equal("2|3|记-0003|付运费||||||50|借|||1150", Body(sh)(4))
        File.Delete(sFile & "_1.xls")
    End Sub

    <Fact>
    Public Sub VoucherPrintsOnTheTemplateItsFunctionNames()
        DbTest.Exec("delete from GongNengShu where ID=9093")
        DbTest.Exec("insert into GongNengShu (ID,ConText,isGongNeng,PZ,PZPath,PZPrint) values (9093,'打印测试',true,true,'','摘要,借方金额')")
        ' the row is removed again: the tree managers take the newest ID for their new node
        Try
            Pz(3, 8, "记-0009", "第二行", "1001", 30, 0, False)
            Pz(3, 8, "记-0009", "第一行", "1002", 20, 0, False)
            DbTest.Exec("update PZ set 行数=2 where 年份=? and 摘要='第二行'", NIAN)
            Dim p As New FKPrn.Print("记-0009", 9093, 3, "") With {.iNian = NIAN, .iYue = 3}
            ' the function names no template yet
            Assert.Empty(ExcelTests.NewFiles("Print", Sub() p.Print()))
            Assert.Contains("未指定模板文件,不能完成打印", UI.Messages)
            DbTest.Exec("update GongNengShu set PZPath='总分类帐_FKSYS.xls' where ID=9093")
            p = New FKPrn.Print("记-0009", 9093, 3, "") With {.iNian = NIAN, .iYue = 3}
            Dim pages As String() = ExcelTests.NewFiles("Print", Sub() p.Print())
            Assert.Single(pages)
            Dim sh As ISheet = ExcelTests.Book(pages(0)).GetSheetAt(0)
            Assert.Equal({"第一行", "20", "第二行", "30", ""}, {ExcelTests.Cell(sh, 4, 1), ExcelTests.Cell(sh, 4, 2), ExcelTests.Cell(sh, 5, 1), ExcelTests.Cell(sh, 5, 2), ExcelTests.Cell(sh, 6, 1)})
        Finally
            DbTest.Exec("delete from GongNengShu where ID=9093")
        End Try
    End Sub

    <Fact>
    Public Sub ReportLongerThanAPagePrintsPageByPage()
        ' 40 rows of a report grid whose last row (its total) is not printed; the 总分类帐 template
        ' holds 37 rows a page (C1 = D1)
        Dim dt As New DataTable
        dt.Columns.Add("月", GetType(Integer))
        dt.Columns.Add("摘要")
        dt.Columns.Add("金额", GetType(Decimal))
        For i As Integer = 1 To 40
            dt.Rows.Add(i, "行" & i, If(i = 2, 0D, i * 10D))
        Next
        Dim p As New FKPrn.Print("报表", 0, 1, "")
        p.sGeShiFile = "总分类帐_FKSYS.xls"
        p.dvBaoBiao = dt.DefaultView
        p.sKMDMBB = "库存现金"
        Dim pages As String() = ExcelTests.NewFiles("Print", Sub() p.Print())
        Assert.Equal(2, pages.Length)
        Dim s1 As ISheet = ExcelTests.Book(pages(0)).GetSheetAt(0), s2 As ISheet = ExcelTests.Book(pages(1)).GetSheetAt(0)
        Assert.Equal({"1", "2", "2", "库存现金", "admin"}, {ExcelTests.Cell(s1, 1, 9), ExcelTests.Cell(s2, 1, 9), ExcelTests.Cell(s1, 1, 10), ExcelTests.Cell(s1, 1, 13), ExcelTests.Cell(s1, 1, 12)})
        ' a zero prints blank; page 2 holds rows 38 and 39, and the rest of its body is emptied
        Assert.Equal({"1", "行1", "10"}, {ExcelTests.Cell(s1, 4, 1), ExcelTests.Cell(s1, 4, 2), ExcelTests.Cell(s1, 4, 3)})
        Assert.Equal("", ExcelTests.Cell(s1, 5, 3))
        Assert.Equal("37", ExcelTests.Cell(s1, 40, 1))
        Assert.Equal({"38", "39", "", ""}, {ExcelTests.Cell(s2, 4, 1), ExcelTests.Cell(s2, 5, 1), ExcelTests.Cell(s2, 6, 1), ExcelTests.Cell(s2, 6, 2)})
    End Sub

End Class
