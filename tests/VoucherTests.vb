Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' The voucher jobs as the main window opens them: 凭证审核 (025 FKSHPZ with its condition dialog
''' FKSHTJ, 连打 through SelectPage), 期末审核 (FKQMSH), 凭证整理 (026 FKPZZL), 列表式凭证查询
''' (FKPZLBSCX), 插入凭证 (FKPZInsert) and 手工编号 (003 ZPHXG.Form1), on vouchers of May of a year of
''' their own, written as the function window writes them (a JiBenCaoZuo entry and two PZ lines).
''' </summary>
Public Class VoucherTests

    ''' <summary>
    ''' Every delete, insert and query in the class is scoped by this year, so the constructor's
    ''' clearing touches only this year's rows and the tests' own data.
    ''' </summary>
    Private Const NIAN As Integer = 2044
    Private Const GN As String = "审核测试单"
    ''' <summary>
    ''' The function the constructor creates; V books vouchers under it whenever no other function
    ''' ID is passed.
    ''' </summary>
    Private ReadOnly iGN As Integer
    ''' <summary>
    ''' Holds the failure from an Arm callback, or from the choose step in Approve; Modal and
    ''' Approve rethrow it after ShowDialog returns, because an exception inside a posted callback
    ''' would not reach the test otherwise.
    ''' </summary>
    Private err As Exception

    ''' <summary>The administrator in May; accounts 1001 and 6001; the function 审核测试单 (vouchers by
    ''' function, grid 摘要/科目/借方金额/贷方金额, printed on 凭证VT.xls); the period open.</summary>
    Public Sub New()
        UI.Reset()
        DbTest.LogIn(New Date(NIAN, 5, 20))
        ' Each string ends with its table's year column, so appending NIAN completes the clause,
        ' e.g. "delete from PZ where 年份=2044".
        For Each s As String In {"KuCun where 年份=", "GongZi where 年份=", "PZ where 年份=", "JiBenCaoZuo where Nian=", "KMDM where Nian="}
            DbTest.Exec("delete from " & s & NIAN)
        Next
        ' GN_PZ rows are removed before GongNengShu because the subquery finds them through this
        ' year's GongNengShu IDs.
        DbTest.Exec("delete from GN_PZ where GNSID in (select ID from GongNengShu where Nian=" & NIAN & ")")
        DbTest.Exec("delete from GongNengShu where Nian=" & NIAN)
        ' The period key is the year followed by "05" ("204405"); deleting before inserting leaves
        ' exactly one May row, with no 记帐 flag set, so the month is open until a test sets
        ' JiZhang.
        DbTest.Exec("delete from FKZQ where NY=?", NIAN & "05")
        DbTest.Exec("insert into FKZQ (NY,KSRQ,ZZRQ) values (?,?,?)", NIAN & "05", New Date(NIAN, 5, 1), New Date(NIAN, 5, 31))
        ' Both accounts are leaves (SFMJ true) and are the two accounts every voucher from V books
        ' against.
        DbTest.Exec("insert into KMDM (KMDM,KMMC,KMQM,Nian,SFMJ) values ('1001','库存现金','库存现金',?,true),('6001','主营业务收入','主营业务收入',?,true)", NIAN, NIAN)
        ' Tests in this class use only this function's vouchers unless they create another through
        ' NewGN.
        iGN = NewGN(GN, 0)
    End Sub

    ''' <summary>
    ''' Creates a voucher-producing function for the year with the given PZSCFS (the tests pass 0
    ''' for the default function and 1 for the prefix test), reads its ID back by year and name, and
    ''' adds one GN_PZ row at Hang 0.
    ''' </summary>
    Private Shared Function NewGN(ByVal sName As String, ByVal iPZSCFS As Integer) As Integer
        DbTest.Exec("insert into GongNengShu (Nian,ConText,isGongNeng,PZ,PZSCFS,PZSQL,PZHeJi,PZLK,PZDot,PZPath,PZPrint) " &
                    "values (?,?,true,true,?,'摘要,科目,借方金额,贷方金额','3122','40 20 20 20','-1 -1 2 2','凭证VT.xls','凭证号,摘要,借方金额')", NIAN, sName, iPZSCFS)
        ' The name is concatenated into the SQL and Rows(0) takes the first match, so each
        ' function name must be unique within the year.
        Dim id As Integer = DbTest.Rows("select ID from GongNengShu where Nian=" & NIAN & " and ConText='" & sName & "'").Rows(0)(0)
        DbTest.Exec("insert into GN_PZ (GNSID,Hang,显示) values (?,0,'True')", id)
        Return id
    End Function

    ''' <summary>
    ''' Builds the 编号 of voucher i as "XS", the year, "05" and i zero-padded to
    ''' FKG.myselfG.iBianHaoWeiShu digits; with a width of 4, BH(3) is "XS2044050003".
    ''' </summary>
    Private Shared Function BH(ByVal i As Integer) As String
        Return "XS" & NIAN & "05" & i.ToString.PadLeft(FKG.myselfG.iBianHaoWeiShu, "0"c)
    End Function

    ''' <summary>
    ''' Right-aligns the number in seven characters after the prefix, so PZH(1) is "记" plus six
    ''' spaces and "1", the text the approval window shows after "凭证号： ".
    ''' </summary>
    Private Shared Function PZH(ByVal i As Integer, Optional ByVal sZi As String = "记") As String
        Return sZi & i.ToString.PadLeft(7)
    End Function

    ''' <summary>Voucher 记 iHao of the function on May iHao: its entry and its two lines (1001 debit,
    ''' 6001 credit) of dJinE, approved by sSH.</summary>
    Private Sub V(ByVal iHao As Integer, ByVal dJinE As Decimal, Optional ByVal sSH As String = "", Optional ByVal iGNS As Integer = 0, Optional ByVal sZi As String = "记")
        ' Zero selects the class's default function.
        If iGNS = 0 Then iGNS = iGN
        ' The same braced GUID goes into the entry's A_ID and into both PZ lines' A_JBID, which
        ' ties the lines to their entry.
        Dim sID As String = "{" & Guid.NewGuid.ToString & "}"
        ' The voucher number is also the day of May, so iHao must be 1 to 31 or New Date throws.
        Dim d As New Date(NIAN, 5, iHao)
        ' 审核 is written as sSH, so the default empty string leaves the voucher unapproved; tests
        ' that need a null approver update it afterwards.
        DbTest.Exec("insert into JiBenCaoZuo (A_ID,A_GNSID,Nian,Yue,BianHao,PingZhengZi,PingZhengHao,RiQi,ZhaiYao,删除,审核,建立人) values (?,?,?,5,?,?,?,?,?,false,?,'admin')",
                    sID, iGNS, NIAN, BH(iHao), sZi, iHao, d, "销售" & iHao, sSH)
        For i As Integer = 1 To 2
            DbTest.Exec("insert into PZ (年份,月份,行数,凭证号,编号,日期,摘要,科目,对应科目,借方金额,贷方金额,审核,记帐,显示,A_GNSID,A_JBID) values (?,5,?,?,?,?,?,?,?,?,?,?,'',true,?,?)",
                        NIAN, i, PZH(iHao, sZi), BH(iHao), d, "销售" & iHao, If(i = 1, "1001", "6001"), If(i = 1, "6001", "1001"), If(i = 1, dJinE, 0D), If(i = 1, 0D, dJinE), sSH, iGNS, sID)
        Next
    End Sub

    ''' <summary>Each voucher as "凭证号|编号|借方金额" in 凭证号 order, and each entry as "PingZhengHao|BianHao".</summary>
    Private Shared Function Numbers() As String
        ' Taking only 行数=1 gives one row per voucher, and its 借方金额 is the voucher's amount;
        ' because PZH pads to one width, ordering by 凭证号 text matches numeric order.
        Dim pz = DbTest.Rows("select 凭证号,编号,借方金额 from PZ where 年份=" & NIAN & " and 行数=1 order by 凭证号").Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & r(1) & "|" & CDec(r(2)).ToString("0"))
        Dim jb = DbTest.Rows("select PingZhengHao,BianHao from JiBenCaoZuo where Nian=" & NIAN & " order by PingZhengHao").Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & r(1))
        ' Vouchers are joined by ";" and the entries follow after " / ", so one string compares
        ' both tables at once.
        Return String.Join(";", pz) & " / " & String.Join(";", jb)
    End Function

    ''' <summary>
    ''' Returns the distinct approvers with null read as "", sorted and comma-joined: "" means no
    ''' line or entry is approved, ",张三" means some are blank and the rest are 张三's; the year column
    ''' name differs between PZ and JiBenCaoZuo.
    ''' </summary>
    Private Shared Function Approver(ByVal sTable As String, ByVal sWhere As String) As String
        Return String.Join(",", DbTest.Rows("select distinct coalesce(审核,'') from " & sTable & " where " & If(sTable = "PZ", "年份=", "Nian=") & NIAN & " and " & sWhere & " order by 1").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
    End Function

    ''' <summary>Acts on the next form of type T once it shows, then closes it; a failure is kept in err.</summary>
    Private Sub Arm(Of T As Form)(ByVal act As Action(Of T))
        ' BeginInvoke posts act to the form's message loop, so it runs after the form has finished
        ' showing rather than inside the show itself.
        UI.OnShow(Of T)(Sub(x) x.BeginInvoke(New MethodInvoker(
                            Sub()
                                Try
                                    act(x)
                                Catch ex As Exception
                                    ' Only the first failure is kept, so a later failing callback
                                    ' cannot hide the one that caused it.
                                    If err Is Nothing Then err = ex
                                Finally
                                    ' Closing in Finally ends the modal loop even when act throws;
                                    ' otherwise ShowDialog would never return and the test would
                                    ' hang.
                                    x.Close()
                                End Try
                            End Sub)))
    End Sub

    ''' <summary>Opens a form modally, as the menu does, and acts on it once it shows.</summary>
    Private Sub Modal(Of T As Form)(ByVal f As T, ByVal act As Action(Of T))
        ' Arm must come before ShowDialog, which blocks until the form closes.
        Arm(act)
        f.ShowDialog()
        If err IsNot Nothing Then Throw New Exception("in " & GetType(T).Name, err)
    End Sub

    ''' <summary>单证审核 as the main window opens it: the condition dialog is answered by choose and
    ''' 确定, then act runs on the approval window.</summary>
    Private Sub Approve(ByVal choose As Action(Of FKSHPZ.FKSHTJ), ByVal act As Action(Of FKSHPZ.FKSHPZ))
        ' The condition dialog's handler fills it through choose, then arms act for the approval
        ' window before pressing OK, so act is in place before that window shows.
        UI.OnShow(Of FKSHPZ.FKSHTJ)(
            Sub(d)
                Try
                    choose(d)
                Catch ex As Exception
                    err = ex
                End Try
                Arm(act)
                Click(d, "OK_Button")
                ' If OK left the dialog without an OK result, setting Cancel closes it anyway, so
                ' the test ends instead of waiting on an open dialog.
                If d.DialogResult <> DialogResult.OK Then d.DialogResult = DialogResult.Cancel
            End Sub)
        ' The test expects the condition dialog to appear during this ShowDialog, followed by the
        ' approval window itself.
        Using f As New FKSHPZ.FKSHPZ(False, FKG.myselfG.NianFen)
            f.ShowDialog()
        End Using
        If err IsNot Nothing Then Throw New Exception("in FKSHPZ", err)
    End Sub

    ''' <summary>
    ''' Chooses approval by function and selects the class's function by name.
    ''' </summary>
    Private Shared Sub ByFunction(ByVal d As FKSHPZ.FKSHTJ)
        P(Of RadioButton)(d, "rbGongneng").Checked = True
        P(Of ComboBox)(d, "cgGongNengName").SelectedItem = GN
    End Sub

    ''' <summary>
    ''' Joins the voucher-number label and the status text with a space, e.g. "凭证号： 记      1 未审核".
    ''' </summary>
    Private Shared Function Shown(ByVal f As Form) As String
        Return P(Of Label)(f, "lblPZH").Text & " " & P(Of ToolStripStatusLabel)(f, "tssState").Text
    End Function

    ''' <summary>The A3 cell (first body row: 凭证号) of each new print of 凭证VT.xls, once n files are there.</summary>
    Private Shared Function Printed(ByVal before As String(), ByVal n As Integer) As String()
        ' Prints are looked for in a Print folder under the application's base directory.
        Dim sDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Print")
        Dim made As String() = {}
        ' Polls up to 300 times, 50 ms apart with pumping in between (about 15 seconds), until n
        ' new files exist; on a timeout it returns fewer, and the caller's assertion fails.
        For i As Integer = 1 To 300
            made = Directory.GetFiles(sDir, "凭证VT*").Except(before).ToArray()
            If made.Length >= n Then Exit For
            UI.Pump()
            Threading.Thread.Sleep(50)
        Next
        ' A final wait and pump before reading, so the last file is complete when it is opened.
        Threading.Thread.Sleep(300)
        UI.Pump()
        ' Reads row 3, column 1 of each new file's first sheet and sorts the values, so the result
        ' does not depend on the order the files were written.
        Return made.Select(Function(s) ExcelTests.Cell(ExcelTests.Book(s).GetSheetAt(0), 3, 1)).OrderBy(Function(s) s).ToArray()
    End Function

    ''' <summary>
    ''' Makes sure the folder and template exist and returns the files already there, which Printed
    ''' then excludes.
    ''' </summary>
    Private Shared Function PrintedBefore() As String()
        Dim sDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Print")
        Directory.CreateDirectory(sDir)
        WriteTemplate("凭证VT.xls", "凭证")
        Return Directory.GetFiles(sDir, "凭证VT*")
    End Function

    <Fact>
    Public Sub ApprovalShowsTheFunctionsVouchersStampsTheShownOneAndPrintsIt()
        ' Three vouchers of the function, dated May 1 to 3.
        V(1, 100) : V(2, 200) : V(3, 300)
        Dim before As String() = PrintedBefore()
        Approve(AddressOf ByFunction,
            Sub(f)
                Assert.Equal("凭证号： 记      1 未审核", Shown(f))
                Dim g As DataGridView = P(Of DataGridView)(f, "dgvPZ")
                ' Three rows: the voucher's two lines plus the total row, whose 合计 equals the 100
                ' on each side.
                Assert.Equal(3, g.RowCount)
                Assert.Equal({"合计：", "100"}, {g.Rows(2).Cells(0).Value.ToString, CDec(g.Rows(2).Cells(2).Value).ToString("0")})
                Click(f, "审核")
                Assert.Equal("凭证号： 记      1 已审核", Shown(f))
                Click(f, "下单")
                Assert.Equal("凭证号： 记      2 未审核", Shown(f))
                Click(f, "打印")
                ' Printing after 下单 prints voucher 2, the one now shown.
                Assert.Equal({PZH(2)}, Printed(before, 1))
            End Sub)
        ' Only voucher 1 is stamped, on both its lines and its entry; printing voucher 2 did not
        ' approve it.
        Assert.Equal("admin", Approver("PZ", "凭证号='" & PZH(1) & "'"))
        Assert.Equal("admin", Approver("JiBenCaoZuo", "PingZhengHao=1"))
        Assert.Equal("", Approver("PZ", "凭证号<>'" & PZH(1) & "'"))
    End Sub

    <Fact>
    Public Sub BatchPrintPrintsEveryVoucherOfTheListOrOfTheChosenRange()
        V(1, 100) : V(2, 200) : V(3, 300)
        Dim before As String() = PrintedBefore()
        Approve(AddressOf ByFunction,
            Sub(f)
                ' SelectPage is confirmed with its defaults, which the test expects to print all
                ' three vouchers.
                Arm(Of FKSHPZ.SelectPage)(Sub(sp) Click(sp, "OK_Button"))
                Click(f, "连打")
                Assert.Equal({PZH(1), PZH(2), PZH(3)}, Printed(before, 3))
                ' Taking a new file list here means the second batch is counted on its own.
                before = PrintedBefore()
                Arm(Of FKSHPZ.SelectPage)(
                    Sub(sp)
                        ' A range starting at 2 is expected to print vouchers 2 and 3 only.
                        P(Of RadioButton)(sp, "rbFanWei").Checked = True
                        P(Of NumericUpDown)(sp, "nuMin").Value = 2
                        Click(sp, "OK_Button")
                    End Sub)
                Click(f, "连打")
                Assert.Equal({PZH(2), PZH(3)}, Printed(before, 2))
                ' the batch leaves the voucher shown to 审核
                Click(f, "审核")
            End Sub)
        ' The stamp landing on voucher 1 shows the window was still on the first voucher after
        ' both batches.
        Assert.Equal("admin", Approver("PZ", "凭证号='" & PZH(1) & "'"))
        Assert.Equal("", Approver("PZ", "凭证号<>'" & PZH(1) & "'"))
    End Sub

    <Fact>
    Public Sub ApprovalStampsAVoucherWithoutApproverAndAPeriodWithoutVouchersHasNothingToApprove()
        V(1, 100)
        ' Null approvers, not empty strings, check that 审核 also stamps a voucher whose approver is
        ' null.
        DbTest.Exec("update PZ set 审核=null where 年份=" & NIAN)
        DbTest.Exec("update JiBenCaoZuo set 审核=null where Nian=" & NIAN)
        Approve(AddressOf ByFunction, Sub(f) Click(f, "审核"))
        ' "1=1" selects every row of the year.
        Assert.Equal("admin", Approver("PZ", "1=1"))
        Assert.Equal("admin", Approver("JiBenCaoZuo", "1=1"))
        ' A second function with no vouchers, so its approval window opens on an empty list.
        NewGN("空审核单", 0)
        Approve(Sub(d)
                    P(Of RadioButton)(d, "rbGongneng").Checked = True
                    P(Of ComboBox)(d, "cgGongNengName").SelectedItem = "空审核单"
                End Sub,
            Sub(f)
                Click(f, "审核")
                Click(f, "销审")
                ' With nothing listed the number reads "无"; 审核 and 销审 must not throw, or err fails
                ' the test.
                Assert.Equal("凭证号： 无 未审核", Shown(f))
            End Sub)
    End Sub

    <Fact>
    Public Sub OnlyUnapprovedBoxListsTheVouchersStillToApprove()
        ' Voucher 1 is already approved by admin; vouchers 2 and 3 are not.
        V(1, 100, "admin") : V(2, 200) : V(3, 300)
        Approve(Sub(d)
                    ByFunction(d)
                    ' With cbWeiShen checked, the list holds only vouchers 2 and 3, so 首单 returns
                    ' to 2, not 1.
                    P(Of CheckBox)(d, "cbWeiShen").Checked = True
                End Sub,
            Sub(f)
                Assert.Equal("凭证号： 记      2 未审核", Shown(f))
                Click(f, "尾单")
                Assert.Equal("凭证号： 记      3 未审核", Shown(f))
                Click(f, "首单")
                Assert.Equal("凭证号： 记      2 未审核", Shown(f))
            End Sub)
    End Sub

    <Fact>
    Public Sub UndoingApprovalsSparesPostedVouchersPostedMonthsAndOtherUsersApprovals()
        ' Voucher 3 is approved by another user, so undoing admin's approvals must leave it alone.
        V(1, 100, "admin") : V(2, 200, "admin") : V(3, 300, "张三")
        ' Voucher 1 is marked posted and the whole month is marked posted, to hit both refusals
        ' below.
        DbTest.Exec("update PZ set 记帐='admin' where 凭证号=?", PZH(1))
        DbTest.Exec("update FKZQ set JiZhang=true where NY=?", NIAN & "05")
        Approve(AddressOf ByFunction,
            Sub(f)
                Click(f, "销审")
                Assert.Equal("该凭证已经记帐,请先反记帐,然后再反取消审核!", UI.Messages.Last)
                ' With the month posted, 全销 is refused and admin's approvals on vouchers 1 and 2
                ' remain.
                Click(f, "全销")
                Assert.Equal("当月已经记帐,请先反记帐,然后再反取消审核!", UI.Messages.Last)
                Assert.Equal("admin", Approver("PZ", "凭证号<>'" & PZH(3) & "'"))
                ' The month is reopened while the window is still open; the next click reads the
                ' new state.
                DbTest.Exec("update FKZQ set JiZhang=false where NY=?", NIAN & "05")
                Click(f, "全销")
            End Sub)
        ' After 全销, no admin stamp remains in either table and 张三's stays.
        Assert.Equal(",张三", Approver("PZ", "1=1"))
        Assert.Equal(",张三", Approver("JiBenCaoZuo", "1=1"))
    End Sub

    <Fact>
    Public Sub ApprovalByPrefixApprovesEveryVoucherOfThePrefix()
        ' A function with PZSCFS 1 carries 收 vouchers 1 and 2; a 记 voucher 1 of the default
        ' function shares their date and 编号 but must not be approved.
        Dim iZi As Integer = NewGN("按字审核单", 1)
        V(1, 100, , iZi, "收") : V(2, 200, , iZi, "收") : V(1, 300)
        Approve(Sub(d)
                    P(Of RadioButton)(d, "rbPingZhengZi").Checked = True
                    P(Of ComboBox)(d, "cbPZZ").SelectedItem = "收"
                End Sub,
            Sub(f)
                ' PZH(1, "收") is "收" plus six spaces and "1".
                Assert.Equal("凭证号： " & PZH(1, "收") & " 未审核", Shown(f))
                Assert.Equal(2, P(Of DataGridView)(f, "dgvPZ").RowCount)
                Click(f, "全审")
            End Sub)
        Assert.Equal("admin", Approver("PZ", "凭证号 like '收%'"))
        Assert.Equal("admin", Approver("JiBenCaoZuo", "PingZhengZi='收'"))
        ' The 记 voucher of the other function keeps no approver.
        Assert.Equal("", Approver("PZ", "凭证号 like '记%'"))
    End Sub

    <Fact>
    Public Sub PeriodApprovalApprovesTheMonthAndItsUndoRefusesAPostedMonth()
        ' Three vouchers, of which the second is already approved by 张三.
        V(1, 100) : V(2, 200, "张三") : V(3, 300)
        Using f As New FKSHPZ.FKQMSH
            f.Show()
            ' The window is shown modelessly and pumped so it has loaded before its grid is read.
            UI.Pump()
            Dim g As DataGridView = P(Of DataGridView)(f, "dgvGN")
            Dim row As DataGridViewRow = g.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value.ToString = GN)
            ' The function's row is expected to read 3 and 2, matching three vouchers of which two
            ' have no approver.
            Assert.Equal({"3", "2"}, {row.Cells(1).Value.ToString, row.Cells(2).Value.ToString})
            Click(f, "btnShenHe")
            ' Period approval stamps the two unapproved vouchers as admin and leaves 张三's.
            Assert.Equal("admin,张三", Approver("PZ", "1=1"))
            DbTest.Exec("update FKZQ set JiZhang=true where NY=?", NIAN & "05")
            ' The undo is tried with the month posted and must be refused, leaving the stamps.
            Click(f, "btnXiaoShen")
            Assert.Equal("当月已经记帐,请先反记帐,然后再反取消审核!", UI.Messages.Last)
            Assert.Equal("admin,张三", Approver("JiBenCaoZuo", "1=1"))
            DbTest.Exec("update FKZQ set JiZhang=false where NY=?", NIAN & "05")
            Click(f, "btnXiaoShen")
            ' With the month open again, the undo clears admin's stamps and keeps 张三's.
            Assert.Equal(",张三", Approver("JiBenCaoZuo", "1=1"))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TidyingClosesTheGapsInOrder()
        ' Numbers 1, 3, 5 and 6 leave gaps at 2 and 4.
        V(1, 100) : V(3, 300) : V(5, 500) : V(6, 600)
        Modal(New FKPZCL.FKPZZL,
            Sub(f)
                P(Of ComboBox)(f, "cbPZZ").SelectedItem = "记"
                Assert.Equal({"1", "6"}, {P(Of TextBox)(f, "txtMinHao").Text, P(Of TextBox)(f, "txtMaxHao").Text})
                Assert.Equal({PZH(2), PZH(4)}, P(Of ListBox)(f, "lbSpace").Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray())
                ' Tidying renumbers in order: old 3, 5 and 6 become 2, 3 and 4, keep their
                ' amounts, and take the 编号 of their new number (old 5 becomes 3 with BH(3)).
                Click(f, "Button2")
                Assert.Empty(P(Of ListBox)(f, "lbSpace").Items)
            End Sub)
        Assert.Equal(String.Join(";", {1, 2, 3, 4}.Select(Function(i) PZH(i) & "|" & BH(i) & "|" & {100, 300, 500, 600}(i - 1))) & " / " &
                     String.Join(";", {1, 2, 3, 4}.Select(Function(i) i & "|" & BH(i))), Numbers())
    End Sub

    <Fact>
    Public Sub ListQueryShowsTheLinesOfTheDatesAndAccounts()
        ' Voucher 9 is dated May 9, outside the 1 to 5 range queried below.
        V(1, 100) : V(2, 200) : V(9, 900)
        Modal(New FKPZCL.FKPZLBSCX,
            Sub(f)
                P(Of DateTimePicker)(f, "mmStart").Value = New Date(NIAN, 5, 1)
                P(Of DateTimePicker)(f, "mmEnd").Value = New Date(NIAN, 5, 5)
                P(Of TextBox)(f, "txtKMStart").Text = "1001"
                P(Of TextBox)(f, "txtKMEnd").Text = "1001"
                Click(f, "btnChaXun")
                Dim g As DataGridView = P(Of DataGridView)(f, "dgvPZ")
                ' Only the 1001 (debit) lines of vouchers 1 and 2 match; the new row is skipped
                ' and the values are sorted before comparing.
                Assert.Equal({PZH(1) & " 100", PZH(2) & " 200"}, g.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) r.Cells("凭证号").Value & " " & CDec(r.Cells("借方金额").Value).ToString("0")).OrderBy(Function(s) s).ToArray())
                Assert.False(g.Columns("借方数量").Visible)
            End Sub)
    End Sub

    <Fact>
    Public Sub InsertingAVoucherShiftsTheNumbersBetween()
        ' Four consecutive vouchers with amounts 100 to 400.
        V(1, 100) : V(2, 200) : V(3, 300) : V(4, 400)
        Modal(New FKPZCL.FKPZInsert,
            Sub(f)
                P(Of ComboBox)(f, "cbPZZ").SelectedItem = "记"
                ' The combo starts on 4, the highest number of the prefix.
                Assert.Equal(4, CInt(P(Of ComboBox)(f, "cbPZH").SelectedItem))
                ' Inserting voucher 4 at position 2 moves it to 2 and shifts 2 and 3 to 3 and 4,
                ' so the amounts read 100, 400, 200, 300 and each 编号 follows its new number.
                P(Of NumericUpDown)(f, "nudWeiZhi").Value = 2
                Click(f, "btnInsert")
            End Sub)
        Assert.Equal(String.Join(";", {1, 2, 3, 4}.Select(Function(i) PZH(i) & "|" & BH(i) & "|" & {100, 400, 200, 300}(i - 1))) & " / " &
                     String.Join(";", {1, 2, 3, 4}.Select(Function(i) i & "|" & BH(i))), Numbers())
    End Sub

    ''' <summary>手工编号 on May's 记 vouchers: types the new number into one line of each voucher, as
    ''' the user does, checks that it reached the voucher's other line, and renumbers.</summary>
    Private Shared Sub TypeNewNumbersAndRenumber(ByVal f As ZPHXG.Form1)
        ' The default swaps the two vouchers: the first gets 2 and the second gets 1.
        TypeNewNumbersAndRenumber(f, "2", "1")
    End Sub

    Private Shared Sub TypeNewNumbersAndRenumber(ByVal f As ZPHXG.Form1, ByVal sFirst As String, ByVal sSecond As String)
        P(Of DateTimePicker)(f, "DateTimePicker1").Value = New Date(NIAN, 5, 10)
        P(Of ComboBox)(f, "ComboBox1").Text = "记"
        ' Loading 记 vouchers up to May 10 is expected to list four rows, two lines for each of the
        ' two vouchers.
        Click(f, "Button1")
        Dim g As DataGridView = P(Of DataGridView)(f, "DataGridView1")
        Assert.Equal(4, g.RowCount)
        ' Row 0 is the first voucher's first line and row 3 the second voucher's second line;
        ' moving the current cell to 编号 commits each typed value.
        For Each i As Integer In {0, 3}
            g.CurrentCell = g.Rows(i).Cells("新凭证号")
            g.BeginEdit(True)
            g.EditingControl.Text = If(i = 0, sFirst, sSecond)
            g.CurrentCell = g.Rows(i).Cells("编号")
        Next
        ' Each typed number must have spread to the voucher's other line, giving rows reading
        ' first, first, second, second.
        Assert.Equal(String.Join(" ", {sFirst, sFirst, sSecond, sSecond}), String.Join(" ", g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("新凭证号").Value.ToString)))
        Click(f, "Button2")
    End Sub

    ''' <summary>Runs act with the saved connection (Record.xml's, which ZPHXG reads) set to the test
    ''' database, and puts the old one back.</summary>
    Private Shared Sub WithSavedConnection(ByVal act As Action)
        ' The old connection is put back in Finally, so later tests see it even when act fails.
        Dim sOld As String = FKG.myselfG.getConStr()
        FKG.myselfG.setConStr(DbTest.ConStr)
        Try
            act()
        Finally
            FKG.myselfG.setConStr(sOld)
        End Try
    End Sub

    <Fact>
    Public Sub ManualNumberingGivesEachVoucherItsTypedNumber()
        ' After the swap, the 200 voucher is number 1 and the 100 voucher is number 2, each with
        ' the 编号 of its new number.
        V(1, 100) : V(2, 200)
        ' 凭证整理's 手工编号
        WithSavedConnection(Sub() Modal(New FKPZCL.FKPZZL,
                                        Sub(z)
                                            ' Armed before Button3 is clicked, which the test
                                            ' expects to open ZPHXG.Form1 from 凭证整理.
                                            Arm(Of ZPHXG.Form1)(AddressOf TypeNewNumbersAndRenumber)
                                            Click(z, "Button3")
                                        End Sub))
        Assert.Equal(PZH(1) & "|" & BH(1) & "|200;" & PZH(2) & "|" & BH(2) & "|100 / 1|" & BH(1) & ";2|" & BH(2), Numbers())
    End Sub

    <Fact>
    Public Sub ManualNumberingRefusesOneNumberForTwoVouchers()
        V(1, 100) : V(2, 200)
        Dim sBefore As String = Numbers()
        WithSavedConnection(Sub()
                                Using z As New ZPHXG.Form1
                                    ' Typing 2 for both vouchers must be refused with the
                                    ' duplicate message.
                                    Modal(z, Sub(f) TypeNewNumbersAndRenumber(f, "2", "2"))
                                End Using
                            End Sub)
        Assert.Contains("发现了重复的凭证号，需要检查，否则无法修改凭证号！", UI.Messages)
        ' The refused renumbering leaves both tables exactly as they were.
        Assert.Equal(sBefore, Numbers())
    End Sub

    ''' <summary>ZPHXG.exe started alone, with Record.xml's connection: it runs in a process of its own
    ''' (a failed write would wait there for a key file), whose session holds no connection.</summary>
    <Fact>
    Public Sub ManualNumberingAloneRenumbersWithTheSavedConnection()
        ' The same test runs twice: the outer run starts it in its own process with the variable
        ' set to "alone", and that run takes this branch, books vouchers, renumbers and writes a
        ' marker line.
        If Environment.GetEnvironmentVariable("VOUCHERTESTS_JOB") = "alone" Then
            ' (this class's constructor there clears the year first)
            V(1, 100) : V(2, 200)
            FKG.myselfG.asasR = "" : FKG.myselfG.asasW = ""
            Modal(New ZPHXG.Form1, AddressOf TypeNewNumbersAndRenumber)
            ' The marker is only written when Modal returned without throwing, so its presence in
            ' the child's output shows the renumbering ran.
            Console.WriteLine("ZPHXG: renumbered")
            Return
        End If
        ' The outer run sets the saved connection to the test database for the child to read, then
        ' checks the marker in the output.
        WithSavedConnection(Sub() Assert.Contains("ZPHXG: renumbered", UI.RunInOwnProcess("Tests.VoucherTests.ManualNumberingAloneRenumbersWithTheSavedConnection", "VOUCHERTESTS_JOB", "alone")))
        ' The child's writes are checked through the shared database: the same swap as in the 凭证整理
        ' test.
        Assert.Equal(PZH(1) & "|" & BH(1) & "|200;" & PZH(2) & "|" & BH(2) & "|100 / 1|" & BH(1) & ";2|" & BH(2), Numbers())
    End Sub

End Class
