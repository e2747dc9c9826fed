Imports Xunit

''' <summary>The account ledgers (FKKMYEB) and the 往来 ledgers (FKWLYEB).</summary>
Partial Public Class LedgerTests

    ''' <summary>Shows a ledger as the menu does; its condition dialog is filled by fill and confirmed.</summary>
    Private Shared Function Open(Of TDlg As Form)(ByVal f As Form, ByVal fill As Action(Of TDlg)) As Form
        UI.OnShow(Of TDlg)(Sub(d)
                               fill(d)
                               P(Of Button)(d, "OK_Button").PerformClick()
                           End Sub)
        ' The form is returned right after Show. Callers read its grids at once, so the condition
        ' dialog must already have been answered by then.
        f.Show()
        Return f
    End Function

    ''' <summary>MXTJ / RJTJ: the year, months iYue..iYue2 and the account.</summary>
    Private Shared Function TiaoJian(ByVal iYue As Integer, ByVal iYue2 As Integer, ByVal sKMDM As String) As Action(Of Form)
        ' The lambda keeps its arguments. Because Action is contravariant, this Action(Of Form)
        ' can be passed where Open expects Action(Of MXTJ) or Action(Of RJTJ).
        Return Sub(d)
                   P(Of NumericUpDown)(d, "myNian").Value = NIAN
                   P(Of NumericUpDown)(d, "myYue").Value = iYue
                   P(Of NumericUpDown)(d, "myYue2").Value = iYue2
                   P(Of TextBox)(d, "myKMDM").Text = sKMDM
               End Sub
    End Function

    ''' <summary>
    ''' Column order used when joining a ledger row. The expected lines name only the columns that
    ''' have a value in that row.
    ''' </summary>
    Private Shared ReadOnly sMX() As String = {"摘要", "借方金额", "贷方金额", "借/贷", "结余金额"}
    Private Shared ReadOnly sYE() As String = {"科目代码", "科目名称", "期初借方金额", "期初贷方金额", "本期借方金额", "本期贷方金额",
                                               "累计借方金额", "累计贷方金额", "期末借方金额", "期末贷方金额"}

    <Fact>
    Public Sub KMYE_BalancesOfTheMonthDrillIntoTheLedgerAndExport()
        ' Month 2. 112201 opens February at 800, which is the year's opening 500 plus January's
        ' sale of 300. Less the receipt of 200 it ends at 600. The total row counts 1001 and 1122
        ' once each: 1000 + 800 = 1800 on the debit side, matched by 6001's 1800 on the credit
        ' side.
        Dim f = Open(Of FKKMYEB.ZZTJ)(New FKKMYEB.KMYE, Sub(d) P(Of NumericUpDown)(d, "myYue").Value = 2)
        Dim dg = P(Of DataGridView)(f, "dgYE")
        Assert.Equal({"科目代码=1001 科目名称=库存现金 期初借方金额=1000 本期借方金额=200 累计借方金额=200 期末借方金额=1200",
                      "科目代码=1122 科目名称=应收账款 期初借方金额=800 本期贷方金额=200 累计借方金额=300 累计贷方金额=200 期末借方金额=600",
                      "科目代码=112201 科目名称=客户甲 期初借方金额=800 本期贷方金额=200 累计借方金额=300 累计贷方金额=200 期末借方金额=600",
                      "科目代码=6001 科目名称=主营业务收入 期初贷方金额=1800 累计贷方金额=300 期末贷方金额=1800",
                      "科目名称=合计 期初借方金额=1800 期初贷方金额=1800 本期借方金额=200 本期贷方金额=200 累计借方金额=500 累计贷方金额=500 期末借方金额=1800 期末贷方金额=1800"},
                     Grid(dg, sYE))

        Dim mx As List(Of String) = Nothing
        UI.OnShow(Of FKKMYEB.KMMXZ)(Sub(m)
                                        mx = Grid(P(Of DataGridView)(m, "dgMX"), sMX)
                                        m.Close()
                                    End Sub)
        ' Row index 2 is 112201, after 1001 and 1122.
        dg.CurrentCell = dg.Rows(2).Cells(0)
        P(Of ToolStripButton)(f, "明细账").PerformClick()
        ' The drill covers January and February even though the table was for month 2. It runs
        ' 500, +300 to 800, then −200 to 600.
        Assert.Equal({"摘要=月初余额 借/贷=借 结余金额=500", "摘要=销售 借方金额=300 借/贷=借 结余金额=800", "摘要=本月合计 借方金额=300 借/贷=借 结余金额=800",
                      "摘要=本年累计 借方金额=300", "摘要=收款 贷方金额=200 借/贷=借 结余金额=600", "摘要=本月合计 贷方金额=200 借/贷=借 结余金额=600",
                      "摘要=本年累计 借方金额=300 贷方金额=200"}, mx)

        Dim xt As DataTable = New FKPrn.ImportOut().ReadFromExcel(NewFile("Shown", Sub() P(Of ToolStripButton)(f, "导出").PerformClick()))
        ' The exported table holds 112201 in its fourth row, although 112201 is third in the grid.
        Assert.Equal("112201", xt.Rows(3)(0).ToString)
        f.Close()
    End Sub

    ''' <summary>Without 含未记账凭证 the unposted March sale is left out; without 显示下级科目 only the
    ''' accounts at the level of the range's codes show, while the totals still add up every leaf.</summary>
    <Fact>
    Public Sub KMYE_LeavesOutUnpostedVouchersAndLowerLevels()
        ' Without 含未记账凭证, March's unposted sale of 100 is left out, so 1122 still ends at 600 (the
        ' 往来 table, which includes it, shows 700). Without 显示下级科目 the 112201/112202 rows
        ' disappear, yet the totals stay at 1800/1800.
        Dim f = Open(Of FKKMYEB.ZZTJ)(New FKKMYEB.KMYE, Sub(d)
                                                            P(Of NumericUpDown)(d, "myYue").Value = 3
                                                            P(Of CheckBox)(d, "myWJZ").Checked = False
                                                            P(Of CheckBox)(d, "myXJKM").Checked = False
                                                        End Sub)
        Assert.Equal({"科目代码=1001 期末借方金额=1200", "科目代码=1122 期末借方金额=600", "科目代码=6001 期末贷方金额=1800", "期末借方金额=1800 期末贷方金额=1800"},
                     Grid(P(Of DataGridView)(f, "dgYE"), "科目代码", "期末借方金额", "期末贷方金额"))
        f.Close()
    End Sub

    ''' <summary>Clicks a drill button and returns the named columns of the ledger (dgMX) that it opens as a dialog.</summary>
    Private Shared Function Drill(Of T As Form)(ByVal b As ToolStripButton, ByVal ParamArray sCols() As String) As List(Of String)
        Dim l As List(Of String) = Nothing
        ' The dialog's grid is read and the dialog closed inside the handler, so PerformClick
        ' returns. If no dialog of type T appears, the result stays Nothing.
        UI.OnShow(Of T)(Sub(m)
                            l = Grid(P(Of DataGridView)(m, "dgMX"), sCols)
                            m.Close()
                        End Sub)
        b.PerformClick()
        Return l
    End Function

    <Fact>
    Public Sub KMYE_JournalOfTheCurrentAccount()
        Dim f = Open(Of FKKMYEB.ZZTJ)(New FKKMYEB.KMYE, Sub(d) P(Of NumericUpDown)(d, "myYue").Value = 2)
        Dim dg = P(Of DataGridView)(f, "dgYE")
        dg.CurrentCell = dg.Rows(2).Cells(0)
        Assert.Equal({"摘要=月初余额", "摘要=销售 对应科目名称=主营业务收入", "摘要=本月合计", "摘要=本年累计", "摘要=收款 对应科目名称=库存现金", "摘要=本月合计", "摘要=本年累计"},
                     Drill(Of FKKMYEB.KMRJZ)(P(Of ToolStripButton)(f, "日记帐"), "摘要", "对应科目名称"))
        f.Close()
    End Sub

    <Fact>
    Public Sub KMYE_ColumnSetupIsKeptForTheNextTable()
        LieSheZhi(Function() Open(Of FKKMYEB.ZZTJ)(New FKKMYEB.KMYE, Sub(d) P(Of NumericUpDown)(d, "myYue").Value = 2), "dgYE", "科目名称", "iniKMYELie")
    End Sub

    <Fact>
    Public Sub KMMXZ_LedgerOfAnAccountForAMonthRange()
        ' 1122 over months 2–3 opens at 800. It drops to 600 after the receipt and rises to 700
        ' with March's sale of 100. The year-to-date totals in March are 300 + 100 = 400 debit and
        ' 200 credit.
        Dim f = Open(Of FKKMYEB.MXTJ)(New FKKMYEB.KMMXZ(False), TiaoJian(2, 3, "1122"))
        Assert.Equal({"摘要=月初余额 借/贷=借 结余金额=800", "摘要=收款 贷方金额=200 借/贷=借 结余金额=600", "摘要=本月合计 贷方金额=200 借/贷=借 结余金额=600",
                      "摘要=本年累计 借方金额=300 贷方金额=200", "摘要=销售 借方金额=100 借/贷=借 结余金额=700", "摘要=本月合计 借方金额=100 借/贷=借 结余金额=700",
                      "摘要=本年累计 借方金额=400 贷方金额=200"}, Grid(P(Of DataGridView)(f, "dgMX"), sMX))
        Assert.Equal("科目: 1122  应收账款", P(Of Label)(f, "lblKM").Text)
        f.Close()
    End Sub

    ''' <summary>
    ''' 列设置: the column hidden in the dialog is hidden at once, kept under sKey in FKLIESET.XML and
    ''' hidden again in the next window that open gives.
    ''' </summary>
    Private Shared Sub LieSheZhi(ByVal open As Func(Of Form), ByVal sGrid As String, ByVal sLie As String, ByVal sKey As String, Optional ByVal sButton As String = "列设置")
        ' The setting file is opened first, so the Finally block can clear sKey even when the test
        ' fails. This keeps a hidden column from reaching later tests.
        Dim xml As New FKSetting.XMLRWer(My.Application.Info.DirectoryPath & "\FKLIESET.XML", True, "LieSetup ", False)
        Try
            Dim f = open()
            UI.OnShow(Of FKXSLie.LieSetup)(Sub(d)
                                                Dim dgv = P(Of DataGridView)(d, "dgvLie")
                                                ' Single throws unless exactly one row names sLie.
                                                dgv.Rows.Cast(Of DataGridViewRow).Single(Function(r) r.Cells("Lie").Value = sLie).Cells("XianShi").Value = CheckState.Unchecked
                                                P(Of Button)(d, "btnOK").PerformClick()
                                            End Sub)
            ' P(Of Object) leaves PerformClick late-bound, so the same call works for a
            ' ToolStripButton (列设置) and a Button (btnLieSetup).
            P(Of Object)(f, sButton).PerformClick()
            Assert.False(P(Of DataGridView)(f, sGrid).Columns(sLie).Visible)
            Assert.Contains(",0," & sLie & ",", xml.Read(sKey, "Biao", "BiaoSetup"))
            f.Close()
            ' A new window of the same kind must read the stored setting back and hide the column
            ' again.
            f = open()
            Assert.False(P(Of DataGridView)(f, sGrid).Columns(sLie).Visible)
            f.Close()
        Finally
            xml.SaveInnerText(sKey, "", "Biao", "BiaoSetup")
        End Try
    End Sub

    <Fact>
    Public Sub KMMXZ_PostedOnlyLedgerStaysSoWhenTheAccountIsSwitched()
        Dim f = Open(Of FKKMYEB.MXTJ)(New FKKMYEB.KMMXZ(False), Sub(d)
                                                                  ' The shared condition is applied first, then 含未记账凭证
                                                                  ' is unticked on top of it.
                                                                  TiaoJian(1, 3, "112201")(d)
                                                                  P(Of CheckBox)(d, "myWJZ").Checked = False
                                                              End Sub)
        Dim cb = P(Of ToolStripComboBox)(f, "tscKMDM")
        ' Items read "code   name", so this prefix matches 112202 only. 112202's one movement is
        ' the unposted sale, which must stay hidden after the switch.
        cb.SelectedItem = cb.Items.Cast(Of String).First(Function(s) s.StartsWith("112202 "))
        Assert.DoesNotContain(Grid(P(Of DataGridView)(f, "dgMX"), sMX), Function(s) s.StartsWith("摘要=销售"))
        f.Close()
    End Sub

    <Fact>
    Public Sub KMMXZ_ColumnSetupIsKeptForTheNextLedger()
        LieSheZhi(Function() Open(Of FKKMYEB.MXTJ)(New FKKMYEB.KMMXZ(False), TiaoJian(1, 2, "112201")), "dgMX", "凭证号", "iniKMMXlie")
    End Sub

    <Fact>
    Public Sub KMMXZ_ExportsTheLedger()
        Dim f = Open(Of FKKMYEB.MXTJ)(New FKKMYEB.KMMXZ(False), TiaoJian(1, 2, "112201"))
        Dim xt As DataTable = New FKPrn.ImportOut().ReadFromExcel(NewFile("Shown", Sub() P(Of ToolStripButton)(f, "导出").PerformClick()))
        Dim r As DataRow = xt.Rows.Cast(Of DataRow).Single(Function(x) x("摘要").ToString = "收款")
        Assert.Equal({200D, 600D}, {CDec(r("贷方金额")), CDec(r("结余金额"))})
        f.Close()
    End Sub

    <Fact>
    Public Sub KMMXZ_JournalOfTheSameAccountAndMonths()
        Dim f = Open(Of FKKMYEB.MXTJ)(New FKKMYEB.KMMXZ(False), TiaoJian(2, 2, "112201"))
        Assert.Equal({"摘要=月初余额", "摘要=收款 对应科目名称=库存现金", "摘要=本月合计", "摘要=本年累计"},
                     Drill(Of FKKMYEB.KMRJZ)(P(Of ToolStripButton)(f, "日记帐"), "摘要", "对应科目名称"))
        f.Close()
    End Sub

    <Fact>
    Public Sub KMRJZ_JournalNamesTheContraAccounts()
        ' Row 5 is February's 本月合计, ending at 500 + 300 − 200 = 600.
        Dim f = Open(Of FKKMYEB.RJTJ)(New FKKMYEB.KMRJZ(False), TiaoJian(1, 2, "112201"))
        Assert.Equal({"摘要=月初余额", "摘要=销售 对应科目名称=主营业务收入", "摘要=本月合计", "摘要=本年累计", "摘要=收款 对应科目名称=库存现金", "摘要=本月合计", "摘要=本年累计"},
                     Grid(P(Of DataGridView)(f, "dgMX"), "摘要", "对应科目名称"))
        Assert.Equal("600", Fmt(P(Of DataGridView)(f, "dgMX").Rows(5).Cells("结余金额").Value))
        f.Close()
    End Sub

    <Fact>
    Public Sub KMRJZ_ColumnSetupIsKeptForTheNextJournal()
        LieSheZhi(Function() Open(Of FKKMYEB.RJTJ)(New FKKMYEB.KMRJZ(False), TiaoJian(1, 2, "112201")), "dgMX", "对应科目名称", "iniKMRJlie")
    End Sub

    <Fact>
    Public Sub KMRJZ_ExportsTheJournal()
        Dim f = Open(Of FKKMYEB.RJTJ)(New FKKMYEB.KMRJZ(False), TiaoJian(1, 2, "112201"))
        Dim xt As DataTable = New FKPrn.ImportOut().ReadFromExcel(NewFile("Shown", Sub() P(Of ToolStripButton)(f, "导出").PerformClick()))
        Dim r As DataRow = xt.Rows.Cast(Of DataRow).Single(Function(x) x("摘要").ToString = "收款")
        Assert.Equal({"库存现金", "600"}, {r("对应科目名称").ToString, CDec(r("结余金额")).ToString("0.##")})
        f.Close()
    End Sub

    <Fact>
    Public Sub KMRJZ_LedgerOfTheSameAccountAndMonths()
        Dim f = Open(Of FKKMYEB.RJTJ)(New FKKMYEB.KMRJZ(False), TiaoJian(1, 1, "112201"))
        Assert.Equal({"摘要=月初余额 借/贷=借 结余金额=500", "摘要=销售 借方金额=300 借/贷=借 结余金额=800", "摘要=本月合计 借方金额=300 借/贷=借 结余金额=800", "摘要=本年累计 借方金额=300"},
                     Drill(Of FKKMYEB.KMMXZ)(P(Of ToolStripButton)(f, "明细账"), sMX))
        f.Close()
    End Sub

    ''' <summary>
    ''' With books started in February, the balance at the start is the year's opening plus January's
    ''' movements entered with it (KMYE.jfje1), in the ledger as in the balance table.
    ''' </summary>
    <Fact>
    Public Sub Ledgers_StartAfterJanuaryAddTheMonthsBeforeTheStart()
        ' With books starting in February and January's vouchers gone, January's 300 is supplied
        ' through JFJE1 on 1122 and on every code below it (like '1122%').
        FKG.myselfG.dQiYongRiQi = New Date(NIAN, 2, 1)
        DbTest.Exec("delete from PZ where 年份=? and 月份=1", NIAN)
        DbTest.Exec("update KMYE set JFJE1=300 where KMDM like '1122%' and Nian=?", NIAN)
        Dim f = Open(Of FKKMYEB.MXTJ)(New FKKMYEB.KMMXZ(False), TiaoJian(2, 2, "112201"))
        ' The ledger opens at 500 + 300 = 800, but its 本年累计 holds only February's credit of 200.
        ' The balance table below shows the 300 as 累计借方.
        Assert.Equal({"摘要=月初余额 借/贷=借 结余金额=800", "摘要=收款 贷方金额=200 借/贷=借 结余金额=600", "摘要=本月合计 贷方金额=200 借/贷=借 结余金额=600",
                      "摘要=本年累计 贷方金额=200"}, Grid(P(Of DataGridView)(f, "dgMX"), sMX))
        f.Close()
        f = Open(Of FKKMYEB.ZZTJ)(New FKKMYEB.KMYE, Sub(d) P(Of NumericUpDown)(d, "myYue").Value = 2)
        Assert.Contains("科目代码=112201 期初借方金额=800 累计借方金额=300 期末借方金额=600", Grid(P(Of DataGridView)(f, "dgYE"), "科目代码", "期初借方金额", "累计借方金额", "期末借方金额"))
        f.Close()
    End Sub

    ''' <summary>
    ''' 科目余额装入 as the menu opens it: year-opening balances typed into the leaf accounts are checked
    ''' for balance and saved into KMYE, with the parent accounts' sums; another year's balances stay out.
    ''' </summary>
    <Fact>
    Public Sub IniKMYEB_SavesOpeningBalancesWithTheirParents()
        ' Only a prior-year balance of 77 on 1001 exists. The entry grid must not show it, and the
        ' save must not carry it into this year.
        DbTest.Exec("delete from KMYE where Nian=?", NIAN)
        DbTest.Exec("delete from KMYE where Nian=?", NIAN - 1)
        DbTest.Exec("insert into KMYE (KMDM,Nian,NCJFYE) values ('1001',?,77)", NIAN - 1)
        DbTest.Exec("delete from FKZQ where NY like ?", NIAN & "%")
        DbTest.Exec("insert into FKZQ (NY,KSRQ,ZZRQ,JIZHANG) values (?,?,?,false)", NIAN & "01", New Date(NIAN, 1, 1), New Date(NIAN, 1, 31))
        ' modal, as the menu opens it
        Dim l As List(Of String) = Nothing
        ' The grid is captured before editing, so every balance reads 0. The edits are 1000 and
        ' 500 in column 3 of rows 0 (1001) and 1 (112201), and 1500 in column 5 of row 3 (6001).
        ' Debit 1500 equals credit 1500, which gives 余额借贷平！.
        UI.OnShow(Of FKKMYEB.iniKMYEB)(Sub(f)
                                            Dim dg = P(Of DataGridView)(f, "dgKMYE")
                                            l = Grid(dg, "科目代码", "年初借方余额")
                                            For Each e As Integer() In {New Integer() {0, 3, 1000}, New Integer() {1, 3, 500}, New Integer() {3, 5, 1500}}
                                                dg.CurrentCell = dg.Rows(e(0)).Cells(e(1))
                                                dg.BeginEdit(True)
                                                dg.EditingControl.Text = e(2).ToString
                                                dg.EndEdit()
                                            Next
                                            ' clicked once this timer tick is over, so that their MsgBox is answered
                                            f.BeginInvoke(New MethodInvoker(Sub()
                                                                                P(Of Button)(f, "Button1").PerformClick()
                                                                                P(Of Button)(f, "btnSave").PerformClick()
                                                                                P(Of Button)(f, "Button3").PerformClick()
                                                                            End Sub))
                                        End Sub)
        ' ShowDialog returns only once the form closes, so the asserts below see the results of
        ' the deferred clicks.
        Call New FKKMYEB.iniKMYEB().ShowDialog()
        Assert.Equal({"科目代码=1001 年初借方余额=0", "科目代码=112201 年初借方余额=0", "科目代码=112202 年初借方余额=0", "科目代码=6001 年初借方余额=0", "年初借方余额=0"}, l)
        Assert.Equal({"余额借贷平！", "科目余额初始化成功！"}, UI.Messages)
        ' 1122 is saved with 500, the sum of 112201's 500 and 112202's 0. The prior year's 77 does
        ' not appear.
        Assert.Equal({"1001 1000 0", "1122 500 0", "112201 500 0", "112202 0 0", "6001 0 1500"},
                     DbTest.Rows("select KMDM, NCJFYE, NCDFYE from KMYE where Nian=" & NIAN & " order by KMDM").Rows.Cast(Of DataRow) _
                         .Select(Function(r) r(0) & " " & Fmt(r(1)) & " " & Fmt(r(2))))
    End Sub

    <Fact>
    Public Sub IniKMYEB_ColumnSetupIsKeptForTheNextEntry()
        LieSheZhi(Function()
                      Dim f As New FKKMYEB.iniKMYEB
                      f.Show()
                      Return f
                  End Function, "dgKMYE", "年初借方数量", "iniKMlie", "btnLieSetup")
    End Sub

    ''' <summary>往来余额表: the balance table of the accounts kept per trading partner only.</summary>
    <Fact>
    Public Sub WLYE_BalancesOfThePartnerAccounts()
        Dim sFanWei As String = Nothing
        ' The dialog is not filled, only read, to check that it comes pre-set to the partner
        ' range.
        Dim f = Open(Of FKKMYEB.ZZTJ)(New FKWLYEB.WLYE, Sub(d) sFanWei = P(Of TextBox)(d, "myMinKM").Text & "-" & P(Of TextBox)(d, "myMaxKM").Text)
        Assert.Equal("1122-112202", sFanWei)
        ' 1122 ends at 700, which is 112201's 600 plus 112202's 100 from the March sale.
        Assert.Equal({"科目代码=1122 期末借方金额=700", "科目代码=112201 期末借方金额=600", "科目代码=112202 期末借方金额=100", "期末借方金额=700"},
                     Grid(P(Of DataGridView)(f, "dgYE"), "科目代码", "期末借方金额"))
        f.Close()
    End Sub

    ''' <summary>往来明细账: the account list offers the partner accounts only, and picking one reloads the ledger.</summary>
    <Fact>
    Public Sub WLMXZ_LedgerOfAPartnerSwitchesAmongPartners()
        Dim f = Open(Of FKKMYEB.MXTJ)(New FKWLYEB.WLMXZ(False), TiaoJian(1, 3, "112202"))
        Dim cb = P(Of ToolStripComboBox)(f, "tscKMDM")
        Assert.Equal({"1122   应收账款", "112201   客户甲", "112202   客户乙"}, cb.Items.Cast(Of String))
        ' 112202 has no movement until March, so January and February show only balanced 平 rows
        ' before the sale of 100.
        Assert.Equal({"摘要=月初余额 借/贷=平", "摘要=本月合计 借/贷=平", "摘要=本年累计", "摘要=本月合计 借/贷=平", "摘要=本年累计",
                      "摘要=销售 借方金额=100 借/贷=借 结余金额=100", "摘要=本月合计 借方金额=100 借/贷=借 结余金额=100", "摘要=本年累计 借方金额=100"},
                     Grid(P(Of DataGridView)(f, "dgMX"), sMX))
        ' Index 1 is 112201. Its fifth line is February's receipt, which leaves 600.
        cb.SelectedIndex = 1
        Assert.Equal("摘要=收款 贷方金额=200 借/贷=借 结余金额=600", Grid(P(Of DataGridView)(f, "dgMX"), sMX)(4))
        f.Close()
    End Sub

    ''' <summary>往来日记账: the journal of a partner account, its list limited to the partner accounts.</summary>
    <Fact>
    Public Sub WLRJZ_JournalOfAPartner()
        Dim f = Open(Of FKKMYEB.RJTJ)(New FKWLYEB.WLRJZ(False), TiaoJian(1, 1, "112201"))
        Assert.Equal(3, P(Of ToolStripComboBox)(f, "tscKMDM").Items.Count)
        Assert.Equal({"摘要=月初余额", "摘要=销售 对应科目名称=主营业务收入", "摘要=本月合计", "摘要=本年累计"},
                     Grid(P(Of DataGridView)(f, "dgMX"), "摘要", "对应科目名称"))
        f.Close()
    End Sub

End Class
