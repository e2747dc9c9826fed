Imports System.Reflection
Imports Xunit

''' <summary>
''' The account and trading-partner ledgers (FKKMYEB, FKWLYEB) and 往来客户对账 (WLKHDZH),
''' opened as the menus open them and run through their condition dialogs on vouchers (PZ) and
''' opening balances (KMYE) written here.
''' </summary>
Partial Public Class LedgerTests

    Private Const NIAN As Integer = 2095

    Public Sub New()
        UI.Reset()
        DbTest.LogIn()
        FKG.myselfG.NianFen = NIAN
        FKG.myselfG.YueFen = 3
        FKG.myselfG.dQiYongRiQi = New Date(NIAN, 1, 1)
        FKG.myselfG.sKMJS = "4222"
        DbTest.Exec("delete from KMDM where Nian=?", NIAN)
        DbTest.Exec("delete from KMYE where Nian=?", NIAN)
        DbTest.Exec("delete from PZ where 年份=?", NIAN)
        DbTest.Exec("delete from WLKHDZH where WLKHDM like ?", "1122%")
        ' 1122 应收账款 and its two customers are kept per trading partner (HSLBWL).
        For Each a As String() In {New String() {"1001", "库存现金", "1", "0"}, New String() {"1122", "应收账款", "0", "1"},
                                   New String() {"112201", "客户甲", "1", "1"}, New String() {"112202", "客户乙", "1", "1"},
                                   New String() {"6001", "主营业务收入", "1", "0"}}
            DbTest.Exec("insert into KMDM (KMDM,KMMC,KMQM,Nian,ZYGS,KMLB,SFJY,SFMJ,HSLBWL) values (?,?,?,?,0,1,false,?,?)",
                        a(0), a(1), a(1), NIAN, a(2) = "1", a(3) = "1")
        Next
        DbTest.Exec("insert into KMYE (KMDM,Nian,NCJFYE) values ('1001',?,1000)", NIAN)
        DbTest.Exec("insert into KMYE (KMDM,Nian,NCJFYE) values ('112201',?,500)", NIAN)
        DbTest.Exec("insert into KMYE (KMDM,Nian,NCJFYE) values ('1122',?,500)", NIAN)
        DbTest.Exec("insert into KMYE (KMDM,Nian,NCDFYE) values ('6001',?,1500)", NIAN)
        ' January: 客户甲 buys for 300; February: 客户甲 pays 200 in cash; March: 客户乙 buys for 100,
        ' not yet posted (记帐 empty).
        Pz(1, 5, "1", "销售", "112201", "6001", 300, 0, True)
        Pz(1, 5, "1", "销售", "6001", "112201", 0, 300, True)
        Pz(2, 8, "2", "收款", "1001", "112201", 200, 0, True)
        Pz(2, 8, "2", "收款", "112201", "1001", 0, 200, True)
        Pz(3, 2, "3", "销售", "112202", "6001", 100, 0, False)
        Pz(3, 2, "3", "销售", "6001", "112202", 0, 100, False)
    End Sub

    Private Shared Sub Pz(ByVal m As Integer, ByVal d As Integer, ByVal sPZH As String, ByVal sZY As String, ByVal sKM As String,
                          ByVal sDYKM As String, ByVal jf As Decimal, ByVal df As Decimal, ByVal bJZ As Boolean)
        DbTest.Exec("insert into PZ (年份,月份,日期,凭证号,编号,摘要,科目,对应科目,借方金额,贷方金额,记帐,行数) values (?,?,?,?,?,?,?,?,?,?,?,1)",
                    NIAN, m, New Date(NIAN, m, d), sPZH, "WL-" & sPZH, sZY, sKM, sDYKM, jf, df, If(bJZ, "admin", ""))
    End Sub

    ''' <summary>The grid's rows as "col=value" texts of the named columns, blank cells left out.</summary>
    Private Shared Function Grid(ByVal dg As DataGridView, ByVal ParamArray sCols() As String) As List(Of String)
        Dim l As New List(Of String)
        For Each r As DataGridViewRow In dg.Rows
            l.Add(String.Join(" ", sCols.Where(Function(c) r.Cells(c).Value IsNot Nothing AndAlso Not IsDBNull(r.Cells(c).Value)) _
                                     .Select(Function(c) c & "=" & Fmt(r.Cells(c).Value))))
        Next
        Return l
    End Function

    Private Shared Function Fmt(ByVal o As Object) As String
        If TypeOf o Is Decimal OrElse TypeOf o Is Double Then Return CDec(o).ToString("0.##")
        Return o.ToString
    End Function

    ''' <summary>往来客户对账: 客户甲 from the start date to the end of February, reconciled and saved.</summary>
    Private Shared Function DuiZhang() As WLKHDZH.FKWLKHDZH
        Dim f As New WLKHDZH.FKWLKHDZH
        f.Show()
        P(Of ComboBox)(f, "cbWLKH").SelectedItem = "112201      客户甲"
        P(Of DateTimePicker)(f, "dtJZDate").Value = New Date(NIAN, 2, 28)
        P(Of Button)(f, "btnOK").PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub WLKHDZH_ReconcilesAPartnerAndSavesTheRecord()
        Dim f = DuiZhang()
        Assert.Equal(New Date(NIAN, 1, 1), P(Of DateTimePicker)(f, "dtQSDate").Value.Date)
        Assert.Equal({"编号=期初余额 借/贷=借 结余金额=500", "编号=WL-1 借/贷=借 结余金额=800", "编号=WL-2 借/贷=借 结余金额=600"},
                     Grid(P(Of DataGridView)(f, "dgvMXZH"), "编号", "借/贷", "结余金额"))
        Assert.Equal("应收", P(Of Control)(f, "bcYEFX").Text)
        Assert.Equal("600", P(Of Control)(f, "bcYE").Text)
        ' the details: 300 sold on credit against 200 received gives 100 more receivable
        Assert.Equal({"上次对账余额=0 借方金额=300 贷方金额=200 当前应收=100"},
                     Grid(P(Of DataGridView)(f, "dgvYE"), "上次对账余额", "借方金额", "贷方金额", "当前应收"))

        P(Of Button)(f, "btnSave").PerformClick()
        Assert.Equal("往来客户对账信息已保存！", UI.Messages.Last)
        Dim r As DataRow = DbTest.Rows("select * from WLKHDZH where WLKHDM='112201'").Rows.Cast(Of DataRow).Single
        Assert.Equal(New Date(NIAN, 2, 28), CDate(r("DZHDATE")))
        Assert.Equal("应收", r("YEFX"))
        Assert.Equal(600D, CDec(r("YEJINE")))
        Assert.Equal(0, DbTest.Rows("select * from PZ where 年份=" & NIAN & " and 科目='112201' and 对账时间=''").Rows.Count)
        f.Close()
    End Sub

    ''' <summary>Runs act and waits for the one file it writes into &lt;program&gt;\Print\sDevice (the Excel stand-in's devices).</summary>
    Private Shared Function NewFile(ByVal sDevice As String, ByVal act As Action) As String
        Dim sDir As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Print", sDevice)
        IO.Directory.CreateDirectory(sDir)
        Dim before As String() = IO.Directory.GetFiles(sDir)
        act()
        Dim t As Date = Now.AddSeconds(60)
        While IO.Directory.GetFiles(sDir).Length = before.Length AndAlso Now < t
            UI.Pump()
            Threading.Thread.Sleep(50)
        End While
        Threading.Thread.Sleep(500)
        Return IO.Directory.GetFiles(sDir).Except(before).Single
    End Function

    ''' <summary>Every filled cell of a workbook's first sheet.</summary>
    Private Shared Function Cells(ByVal sFile As String) As List(Of String)
        Using fs As New IO.FileStream(sFile, IO.FileMode.Open, IO.FileAccess.Read)
            Dim sh = New NPOI.HSSF.UserModel.HSSFWorkbook(fs).GetSheetAt(0)
            Dim l As New List(Of String)
            For r As Integer = sh.FirstRowNum To sh.LastRowNum
                If sh.GetRow(r) Is Nothing Then Continue For
                For Each c In sh.GetRow(r).Cells
                    If c.ToString <> "" Then l.Add(c.ToString)
                Next
            Next
            Return l
        End Using
    End Function

    ''' <summary>预览/打印 fills the template 往来客户对账表 with the reconciled ledger and previews it.</summary>
    <Fact>
    Public Sub WLKHDZH_PrintsTheReconciliationOnItsTemplate()
        Dim f = DuiZhang()
        Dim c As List(Of String) = Cells(NewFile("Preview", Sub() P(Of Button)(f, "btnPrint").PerformClick()))
        Assert.Contains("客户甲", c)
        Assert.Contains("WL-2", c)
        Assert.Contains("600", c)
        f.Close()
    End Sub

    ''' <summary>选择 picks the partner in the account picker.</summary>
    <Fact>
    Public Sub WLKHDZH_PicksThePartnerInThePicker()
        Dim f As New WLKHDZH.FKWLKHDZH
        f.Show()
        UI.OnShow(Of WELVIREN.FKXKM)(Sub(k)
                                          P(Of TextBox)(k, "txtKey").Text = "客户乙"
                                          P(Of Button)(k, "btnOK").PerformClick()
                                      End Sub)
        P(Of Button)(f, "btnSelect").PerformClick()
        Assert.Equal("112202      客户乙", P(Of ComboBox)(f, "cbWLKH").SelectedItem)
        f.Close()
    End Sub

    ''' <summary>导出 writes the reconciled ledger to Excel.</summary>
    <Fact>
    Public Sub WLKHDZH_ExportsTheReconciliation()
        Dim f = DuiZhang()
        Dim c As List(Of String) = Cells(NewFile("Shown", Sub() P(Of Button)(f, "btnDaoChu").PerformClick()))
        Assert.Contains("WL-2", c)
        Assert.Contains("600", c)
        f.Close()
    End Sub

    ''' <summary>
    ''' A voucher entered later on or before the last reconciled date blocks 对账 and opens 对账记录,
    ''' whose 删除最近对账记录 removes the record and the stamps it set.
    ''' </summary>
    <Fact>
    Public Sub WLKHDZH_LateVoucherBlocksUntilTheLastRecordIsDeleted()
        Dim f = DuiZhang()
        P(Of Button)(f, "btnSave").PerformClick()
        f.Close()
        Pz(2, 20, "4", "退货", "112201", "6001", 0, 50, True)
        ' 客户乙's voucher reconciled in the same second stays reconciled
        DbTest.Exec("update PZ set 对账时间=(select DZHTIME from WLKHDZH where WLKHDM='112201') where 编号='WL-3'")

        UI.OnShow(Of WLKHDZH.WLDZHJL)(Sub(j)
                                           Assert.Equal(1, P(Of DataGridView)(j, "dgvJL").Rows.Count)
                                           P(Of Button)(j, "btnDelete").PerformClick()
                                           Assert.Equal(0, P(Of DataGridView)(j, "dgvJL").Rows.Count)
                                           j.Close()
                                       End Sub)
        f = New WLKHDZH.FKWLKHDZH
        f.Show()
        P(Of ComboBox)(f, "cbWLKH").SelectedItem = "112201      客户甲"
        Assert.StartsWith("警告！该客户在上次所保存的对账日期当日或之前有增加业务", UI.Messages.Last)
        Assert.False(P(Of Button)(f, "btnOK").Enabled)
        Assert.Equal(0, DbTest.Rows("select * from WLKHDZH where WLKHDM='112201'").Rows.Count)
        Assert.Equal({"WL-3", "WL-3"}, DbTest.Rows("select 编号 from PZ where 年份=" & NIAN & " and 对账时间<>''").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray())
        f.Close()
    End Sub

End Class
