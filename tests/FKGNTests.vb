Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' A function designed in the database (GongNengShu, GongNeng, GN_KuCun, GN_PZ) opened as the
''' function tree opens it (FKGN.FKGN), in year 2089, May: 材料入库 — a document RK… of lines that
''' receive steel 1403001 into 主仓库 against supplier 2202001; 金额 is the formula 数量×单价. Each line
''' posts one stock line and a voucher of two lines (记 n).
''' </summary>
Public Class FKGNTests

    Private Const BF As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private Const NIAN As Integer = 2089
    Private ReadOnly iGN As Integer

    Public Sub New()
        UI.Reset()
        DbTest.LogIn(New Date(NIAN, 5, 10))
        ' as the cloud sign-in and Login leave it: the company's VIP term and this login's session row
        Dim t As New DataTable
        t.Columns.Add("VIPMaturitydate", GetType(Date))
        FKG.myselfG.YunUserInfo = t.Rows.Add(Today.AddYears(1))
        FKG.myselfG.isOpendedGN = False
        DbTest.Exec("delete from YHZhuangTai where YongHuName='admin'")
        DbTest.Exec("insert into YHZhuangTai (YongHuName,YHMAC,A_JBID,LoginTime) values ('admin',?,'-1',?)", My.Computer.Name, FKG.myselfG.dLogin)
        For Each s As String In {"KuCun where 年份=", "GongZi where 年份=", "PZ where 年份=", "JiBenCaoZuo where Nian=", "KMDM where Nian=", "KMYE where Nian=", "KCYE where Nian=", "KMFZSX where Nian=", "GongNeng where Nian="}
            DbTest.Exec("delete from " & s & NIAN)
        Next
        For Each s As String In {"GN_KuCun", "GN_GongZi", "GN_PZ", "zdycmd"}
            DbTest.Exec("delete from " & s & " where GNSID in (select ID from GongNengShu where Nian=" & NIAN & ")")
        Next
        DbTest.Exec("delete from GongNengShu where Nian=" & NIAN)
        For Each a As String() In {New String() {"1403", "原材料", "0"}, New String() {"1403001", "钢材", "1"}, New String() {"2202", "应付账款", "0"}, New String() {"2202001", "甲公司", "1"}}
            DbTest.Exec("insert into KMDM (KMDM,KMMC,KMQM,SLDW,Nian,SFMJ) values (?,?,?,'吨',?,?)", a(0), a(1), a(1), NIAN, a(2) = "1")
        Next
        DbTest.Exec("insert into GongNengShu (Nian,ConText,isGongNeng,KuCun,GongZi,PZ,KuCunSQL,KuCunHeJi,PZSQL,PZHeJi,PZSCFS,DJZhangShu) " &
                    "values (?,'材料入库',true,true,false,true,'摘要,科目,借方数量,借方金额','3122','凭证号,科目,借方金额,贷方金额','3122',0,0)", NIAN)
        iGN = DbTest.Rows("select ID from GongNengShu where Nian=" & NIAN).Rows(0)(0)
        ' the fields: name, default or formula, format, tab order, required, read-only
        For Each g As Object() In {New Object() {"lblBianHao", "编号", "", 0, False, False}, New Object() {"BianHao", "RK", "文本", 1, False, True},
                                   New Object() {"PingZhengZi", "记", "", 2, False, True}, New Object() {"PingZhengHao", "0", "数字", 3, False, True},
                                   New Object() {"RiQi", "", "", 4, False, False}, New Object() {"Zhaiyao", "", "文本", 5, True, False},
                                   New Object() {"JieFangZhuKemu", "1403", "文本", 6, False, True}, New Object() {"JieFangKeMu", "", "文本", 7, False, False},
                                   New Object() {"DaiFangKeMu", "", "文本", 8, False, False}, New Object() {"ShuLiang", "0", "数字", 9, False, False},
                                   New Object() {"DanJia", "0", "数字", 10, False, False}, New Object() {"JinE", "V_Cheng(ShuLiang,DanJia)", "公式", 11, False, True},
                                   New Object() {"CangKu", "", "", 12, False, False}, New Object() {"Beiyong1", "", "文本", 13, False, False}}
            DbTest.Exec("insert into GongNeng (KJID,GNSID,Nian,Zhi,QiYong,GeShi,X,Y,W,H,ZhiDu,TabIndex,ZiTi,YanSe,BiTian,BangDing,SuoDing) " &
                        "values (?,?,?,?,true,?,?,?,90,21,?,?,'','-16777216',?,'',false)", g(0), iGN, NIAN, g(1), g(2), 10 + 100 * (CInt(g(3)) Mod 6), 20 + 30 * (CInt(g(3)) \ 6), g(5), g(3), g(4))
        Next
        DbTest.Exec("insert into GN_KuCun (GNSID,Hang,显示,编号,日期,摘要,科目,对应科目,借方数量,借方单价,借方金额,仓库,备用1) values " &
                    "(?,0,'True','BianHao','RiQi','ZhaiYao','JieFangKeMu','DaiFangKeMu','ShuLiang','DanJia','JinE','CangKu','BeiYong1')", iGN)
        DbTest.Exec("insert into GN_PZ (GNSID,Hang,显示,编号,日期,摘要,科目,借方金额,贷方金额) values " &
                    "(?,0,'True','BianHao','RiQi','ZhaiYao','JieFangKeMu','JinE',''),(?,1,'True','BianHao','RiQi','ZhaiYao','DaiFangKeMu','','JinE')", iGN, iGN)
    End Sub

    ''' <summary>The function window as the function tree opens it.</summary>
    Private Function Open(Optional ByVal iPZSCFS As Integer = 0, Optional ByVal iZhangShu As Integer = 0) As FKGN.FKGN
        Dim f As New FKGN.FKGN("")
        f.myGongneng = iGN
        f.myGongNengName = "材料入库"
        f.myPZSCFS = iPZSCFS
        f.myPZZhangShu = iZhangShu
        f.Show()
        UI.Pump()
        Return f
    End Function

    ''' <summary>Types a line into the fields, leaving each field as the user does (Tab).</summary>
    Private Shared Sub Enter(ByVal f As Form, ByVal ParamArray fields() As String)
        For i As Integer = 0 To fields.Length - 1 Step 2
            Dim c As Control = P(Of Control)(f, fields(i))
            f.ActiveControl = c
            c.Text = fields(i + 1)
            f.ActiveControl = P(Of Control)(f, "BianHao")
        Next
    End Sub

    ''' <summary>A line saved earlier, as 保存 leaves it: its entry, its stock line (行数 iHang of the
    ''' document) and its two voucher lines of voucher 记 iPZH. Returns the entry's {A_ID}.</summary>
    Private Function Saved(ByVal sBH As String, ByVal iHang As Integer, ByVal iPZH As Integer, ByVal dSL As Decimal) As String
        Dim sID As String = "{" & Guid.NewGuid.ToString & "}"
        Dim d As New Date(NIAN, 5, 10)
        Dim sCK As String = DbTest.Rows("select ID from CangKuInfo where Name='主仓库'").Rows(0)(0).ToString
        DbTest.Exec("insert into JiBenCaoZuo (A_ID,A_GNSID,Nian,Yue,BianHao,PingZhengZi,PingZhengHao,RiQi,ZhaiYao,JieFangZhuKemu,JieFangKeMu,DaiFangKeMu,ShuLiang,DanJia,JinE,CangKu,删除,建立人) " &
                    "values (?,?,?,5,?,'记',?,?,'购入钢材','1403','1403001','2202001',?,'20',?,?,false,'admin')", sID, iGN, NIAN, sBH, iPZH, d, dSL.ToString, (dSL * 20).ToString, sCK)
        DbTest.Exec("insert into KuCun (年份,月份,行数,编号,日期,摘要,科目,对应科目,借方数量,借方单价,借方金额,仓库,显示,A_GNSID,A_JBID) values (?,5,?,?,?,'购入钢材','1403001','2202001',?,20,?,?,true,?,?)",
                    NIAN, iHang, sBH, d, dSL, dSL * 20, sCK, iGN, sID)
        Dim sPZ As String = "记   " & iPZH.ToString.PadLeft(4)
        DbTest.Exec("insert into PZ (年份,月份,行数,凭证号,编号,日期,摘要,科目,借方金额,显示,A_GNSID,A_JBID) values (?,5,?,?,?,?,'购入钢材','1403001',?,true,?,?)", NIAN, 2 * iHang - 1, sPZ, sBH, d, dSL * 20, iGN, sID)
        DbTest.Exec("insert into PZ (年份,月份,行数,凭证号,编号,日期,摘要,科目,贷方金额,显示,A_GNSID,A_JBID) values (?,5,?,?,?,?,'购入钢材','2202001',?,true,?,?)", NIAN, 2 * iHang, sPZ, sBH, d, dSL * 20, iGN, sID)
        Return sID
    End Function

    Private Function BH(ByVal i As Integer) As String
        Return "RK" & NIAN & "05" & i.ToString.PadLeft(FKG.myselfG.iBianHaoWeiShu, "0"c)
    End Function

    <Fact>
    Public Sub SavedLinePostsTheDocumentItsStockLineAndItsVoucher()
        FKG.myselfG.isOpendedGN = True
        Dim f As FKGN.FKGN = Open()
        Dim sBH As String = BH(1)
        Assert.Equal(sBH, P(Of Control)(f, "BianHao").Text)
        Enter(f, "Zhaiyao", "甲's 钢材", "JieFangKeMu", "1403001", "DaiFangKeMu", "2202001", "ShuLiang", "5", "DanJia", "20", "Beiyong1", "批号A")
        Assert.Equal("100", P(Of Control)(f, "JinE").Text)
        P(Of ToolStripButton)(f, "保存").PerformClick()

        Dim jb As DataRow = DbTest.Rows("select * from JiBenCaoZuo where Nian=" & NIAN).Rows(0)
        Assert.Equal({sBH, "甲's 钢材", "1403001", "5", "100"}, {jb("BianHao"), jb("ZhaiYao"), jb("JieFangKeMu"), jb("ShuLiang"), jb("JinE")})
        Dim kc As DataRow = DbTest.Rows("select * from KuCun where 年份=" & NIAN).Rows(0)
        Assert.Equal({sBH, "1403001", "2202001", "批号A"}, {kc("编号"), kc("科目"), kc("对应科目"), kc("备用1")})
        Assert.Equal({5D, 100D}, {CDec(kc("借方数量")), CDec(kc("借方金额"))})
        Assert.Equal("{" & jb("A_ID").ToString & "}", kc("A_JBID"))
        Dim pz As DataTable = DbTest.Rows("select 凭证号,科目,借方金额,贷方金额,摘要 from PZ where 年份=" & NIAN & " order by 行数")
        Assert.Equal({"1403001", "2202001"}, {pz.Rows(0)("科目"), pz.Rows(1)("科目")})
        Assert.Equal({100D, 100D}, {CDec(pz.Rows(0)("借方金额")), CDec(pz.Rows(1)("贷方金额"))})
        Assert.Equal({"记      1", "甲's 钢材"}, {pz.Rows(0)("凭证号"), pz.Rows(1)("摘要")})
        ' the grid shows the line and the totals row
        Dim dg As DataGridView = P(Of DataGridView)(f, "dgvKuCun")
        Assert.Equal(2, dg.RowCount)
        Assert.Equal("合计：", dg.Rows(1).Cells("摘要").Value.ToString)
        f.Close()
        ' the function tree may open the next function
        Assert.False(FKG.myselfG.isOpendedGN)
    End Sub

    <Fact>
    Public Sub SaveIsRefusedOnceTheVIPTermOfTheCloudSignInHasEnded()
        ' the company row the cloud sign-in (stubs/dradara) hands out for its unpaid account, as yunLogin keeps it
        FKG.myselfG.YunUserInfo = New Freedom.dradara.Service().NewLogin("", "13800000000", "", "123456", 1, "").Tables(0).Rows(0)
        Dim f As FKGN.FKGN = Open()
        Enter(f, "Zhaiyao", "购入钢材", "JieFangKeMu", "1403001", "DaiFangKeMu", "2202001", "ShuLiang", "5", "DanJia", "20")
        Click(f, "保存")
        f.Close()
        Assert.Equal({"您的软件已到期，请联系销售人员续费。"}, UI.Messages)
        Assert.Equal(0, DbTest.Rows("select * from JiBenCaoZuo where Nian=" & NIAN).Rows.Count)
    End Sub

    <Fact>
    Public Sub NextLineJoinsTheDocumentAndANewDocumentTakesTheNextNumbers()
        Dim f As FKGN.FKGN = Open()
        Enter(f, "Zhaiyao", "购入钢材", "JieFangKeMu", "1403001", "DaiFangKeMu", "2202001", "ShuLiang", "5", "DanJia", "20")
        Click(f, "保存")
        Threading.Thread.Sleep(1100)
        Click(f, "新增记录")
        Assert.Equal(BH(1), P(Of Control)(f, "BianHao").Text)
        Enter(f, "Zhaiyao", "购入钢材", "JieFangKeMu", "1403001", "DaiFangKeMu", "2202001", "ShuLiang", "2", "DanJia", "30")
        Click(f, "保存")
        Dim kc As DataTable = DbTest.Rows("select 编号,行数,借方金额 from KuCun where 年份=" & NIAN & " order by 行数")
        Assert.Equal({BH(1), BH(1)}, {kc.Rows(0)(0), kc.Rows(1)(0)})
        Assert.Equal({1, 2}, {CInt(kc.Rows(0)(1)), CInt(kc.Rows(1)(1))})
        Assert.Equal(60D, CDec(kc.Rows(1)(2)))
        Assert.Equal(4, DbTest.Rows("select * from PZ where 年份=" & NIAN & " and 凭证号='记      1'").Rows.Count)
        Assert.Equal(3, P(Of DataGridView)(f, "dgvKuCun").RowCount)
        Click(f, "新增单证")
        Assert.Equal({BH(2), "2"}, {P(Of Control)(f, "BianHao").Text, P(Of Control)(f, "PingZhengHao").Text})
        Assert.Equal(0, P(Of DataGridView)(f, "dgvKuCun").RowCount)
        f.Close()
    End Sub

    <Fact>
    Public Sub EditedLineRewritesItsEntryStockLineAndVoucher()
        Dim sID As String = Saved(BH(1), 1, 1, 5)
        Dim f As FKGN.FKGN = Open()
        Click(f, "首单")
        Assert.Equal({BH(1), "1403001   钢材", "5"}, {P(Of Control)(f, "BianHao").Text, P(Of Control)(f, "JieFangKeMu").Text, P(Of Control)(f, "ShuLiang").Text})
        Click(f, "修改记录")
        Enter(f, "ShuLiang", "6", "Zhaiyao", "改'单")
        Click(f, "保存")
        Dim jb As DataRow = DbTest.Rows("select * from JiBenCaoZuo where A_ID='" & sID & "'").Rows(0)
        Assert.Equal({"6", "120", "改'单", "admin"}, {jb("ShuLiang"), jb("JinE"), jb("ZhaiYao"), jb("修改人")})
        Dim kc As DataRow = DbTest.Rows("select * from KuCun where A_JBID='" & sID & "'").Rows(0)
        Assert.Equal({6D, 120D}, {CDec(kc("借方数量")), CDec(kc("借方金额"))})
        Assert.Equal("改'单", kc("摘要"))
        Dim pz As DataTable = DbTest.Rows("select 借方金额,贷方金额,摘要 from PZ where A_JBID='" & sID & "' order by 行数")
        Assert.Equal({120D, 120D}, {CDec(pz.Rows(0)(0)), CDec(pz.Rows(1)(1))})
        Assert.Equal("改'单", pz.Rows(1)(2))
        f.Close()
    End Sub

    <Fact>
    Public Sub DeletedLineLeavesTheLedgersAndMarksItsEntry()
        Saved(BH(1), 1, 1, 5)
        Dim sID As String = Saved(BH(1), 2, 1, 3)
        Dim f As FKGN.FKGN = Open()
        Click(f, "首单")
        Dim dg As DataGridView = P(Of DataGridView)(f, "dgvKuCun")
        dg.CurrentCell = dg.Rows(1).Cells(1)
        UI.Answer(DialogResult.Yes)
        Click(f, "删除记录")
        Assert.Contains("请确认删除选定记录!", UI.Messages)
        Assert.Equal(0, DbTest.Rows("select * from KuCun where A_JBID='" & sID & "'").Rows.Count + DbTest.Rows("select * from PZ where A_JBID='" & sID & "'").Rows.Count)
        Dim jb As DataRow = DbTest.Rows("select 删除,删除人,功能名称 from JiBenCaoZuo where A_ID='" & sID & "'").Rows(0)
        Assert.Equal({True, "admin", "材料入库"}, {jb(0), jb(1), jb(2)})
        Assert.Equal(2, dg.RowCount)
        f.Close()
    End Sub

    <Fact>
    Public Sub BrowsingStepsThroughTheMonthsDocuments()
        Saved(BH(1), 1, 1, 5)
        Saved(BH(2), 1, 2, 7)
        Dim f As FKGN.FKGN = Open()
        Dim txtBH As Control = P(Of Control)(f, "BianHao")
        Assert.Equal(BH(3), txtBH.Text)
        Click(f, "首单")
        Assert.Equal({BH(1), "5"}, {txtBH.Text, P(Of Control)(f, "ShuLiang").Text})
        Click(f, "下单")
        Assert.Equal({BH(2), "7"}, {txtBH.Text, P(Of Control)(f, "ShuLiang").Text})
        Assert.False(P(Of ToolStripItem)(f, "下单").Enabled)
        Click(f, "上单")
        Assert.Equal(BH(1), txtBH.Text)
        Click(f, "尾单")
        Assert.Equal(BH(2), txtBH.Text)
        ' 显示: the month's documents listed when the box is entered
        Dim cb As ToolStripComboBox = P(Of ToolStripComboBox)(f, "cbFBianHao")
        cb.Focus()
        UI.Pump()
        Assert.Equal(2, cb.Items.Count)
        cb.SelectedIndex = 0
        Click(f, "显示")
        Assert.Equal(BH(1), txtBH.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub VoucherNumberFindsItsDocument()
        Saved(BH(1), 1, 1, 5)
        Saved(BH(2), 1, 2, 7)
        Dim f As FKGN.FKGN = Open()
        Dim cb As ToolStripComboBox = P(Of ToolStripComboBox)(f, "cbFPZHao")
        cb.Focus()
        UI.Pump()
        Assert.Equal(2, cb.Items.Count)
        cb.SelectedIndex = cb.ComboBox.FindStringExact("记    2")
        Click(f, "显示凭证")
        Assert.Equal({BH(2), "7"}, {P(Of Control)(f, "BianHao").Text, P(Of Control)(f, "ShuLiang").Text})
        f.Close()
    End Sub

    <Fact>
    Public Sub BindingFillsAFieldFromTheAccountAndItsFormulasFollow()
        DbTest.Exec("insert into KMFZSX (科目代码,辅助属性名称,辅助属性值,Nian) values ('1403001','规格','Φ20',?)", NIAN)
        DbTest.Exec("update GongNeng set Zhi='-1',BangDing='V_FZSX(JieFangKeMu,规格)' where KJID='Beiyong1' and GNSID=?", iGN)
        DbTest.Exec("insert into GongNeng (KJID,GNSID,Nian,Zhi,QiYong,GeShi,X,Y,W,H,ZhiDu,TabIndex,ZiTi,YanSe,BiTian,BangDing,SuoDing) " &
                    "values ('BeiYong2',?,?,'V_LianJie(Beiyong1,Zhaiyao)',true,'公式',300,80,90,21,true,14,'','-16777216',false,'',false)", iGN, NIAN)
        Dim f As FKGN.FKGN = Open()
        Enter(f, "Zhaiyao", "钢", "JieFangKeMu", "1403001")
        Assert.Equal({"1403001   钢材", "Φ20", "Φ20钢"}, {P(Of Control)(f, "JieFangKeMu").Text, P(Of Control)(f, "Beiyong1").Text, P(Of Control)(f, "BeiYong2").Text})
        f.Close()
    End Sub

    <Fact>
    Public Sub BalanceHintShowsTheAmountThenTheStockOfTheAccount()
        DbTest.Exec("insert into KMYE (KMDM,Nian,NCJFYE) values ('1403001',?,1000)", NIAN)
        DbTest.Exec("insert into KCYE (KMDM,Nian,CangKuID,NCJFSL) values ('1403001',?,1,10)", NIAN)
        Saved(BH(1), 1, 1, 5)
        Dim f As FKGN.FKGN = Open()
        Enter(f, "JieFangKeMu", "1403001")
        Assert.Equal("1403001余额为:借方 1100.00", P(Of ToolStripItem)(f, "JFYE").Text)
        Click(f, "包括所有仓库")
        Assert.Equal("1403001结余数为:借方 15.00", P(Of ToolStripItem)(f, "JFYE").Text)
        Assert.Equal("2", DbTest.Rows("select JFYETS from GongNengShu where ID=" & iGN).Rows(0)(0))
        Assert.True(P(Of ToolStripMenuItem)(f, "JFSL").Checked)
        f.Close()
    End Sub

    <Fact>
    Public Sub PreviewAndPrintFillTheStockDocumentTemplate()
        ' the function's template: body from row 3, column 1, five rows a page
        WriteTemplate("入库单_FKGNT.xls", "入库单")
        DbTest.Exec("update GongNengShu set KuCunPath='入库单_FKGNT.xls',KuCunPrint='摘要,借方数量' where ID=?", iGN)
        Saved(BH(1), 1, 1, 5)
        Dim f As FKGN.FKGN = Open()
        Click(f, "首单")
        For Each dev As String() In {New String() {"预览", Path.Combine("Print", "Preview")}, New String() {"打印", "Print"}}
            Dim sDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, dev(1))
            Directory.CreateDirectory(sDir)
            Dim before As String() = Directory.GetFiles(sDir, "入库单_FKGNT*")
            Click(f, dev(0))
            Dim made As String() = {}
            For i As Integer = 1 To 200
                made = Directory.GetFiles(sDir, "入库单_FKGNT*").Except(before).ToArray()
                If made.Length > 0 Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Threading.Thread.Sleep(300)
            Assert.Single(made)
            Using fs As FileStream = File.OpenRead(made(0))
                Dim row As NPOI.SS.UserModel.IRow = New NPOI.HSSF.UserModel.HSSFWorkbook(fs).GetSheetAt(0).GetRow(2)
                Assert.Equal({"购入钢材", "5"}, {row.GetCell(0).ToString, row.GetCell(1).ToString})
            End Using
        Next
        f.Close()
    End Sub

    <Fact>
    Public Sub SpecialOpensTheSubFunctionSetInFKConfig()
        DbTest.Exec("insert into GongNengShu (Nian,ConText,isGongNeng,KuCun,PZSCFS,DJZhangShu) values (?,'退料',true,true,0,0)", NIAN)
        Dim iSub As Integer = DbTest.Rows("select ID from GongNengShu where ConText='退料' and Nian=" & NIAN).Rows(0)(0)
        Dim x As New FKSetting.XMLRWer(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FKConfig.xml"), True, "config", False)
        x.SaveInnerText("特殊功能ID_" & iGN, iSub.ToString, "name", "config")
        x.SaveInnerText("特殊功能名称_" & iGN, "退料", "name", "config")
        FKG.myselfG.isOpendedGN = True
        Dim f As FKGN.FKGN = Open()
        Saved(BH(1), 1, 1, 5)
        Click(f, "首单")
        Click(f, "特殊")
        Dim sf As FKGN.FKGN = Application.OpenForms.OfType(Of FKGN.FKGN).Single(Function(o) o IsNot f)
        Assert.StartsWith("退料 - ", sf.Text)
        Assert.Same(f, sf.Owner)
        Assert.Equal(BH(1), sf.GetType().GetField("sFuKuanBianHao", BF).GetValue(sf))
        sf.Close()
        ' the function window is still open: the tree still may not open another
        Assert.True(FKG.myselfG.isOpendedGN)
        f.Close()
    End Sub

    <Fact>
    Public Sub CommandButtonRunsItsStatementOnTheShownDocument()
        DbTest.Exec("insert into zdycmd (GNSID,USERID,CMDID,Name,Enable,RunMode,CommandText) values (?,?,1,'审核单证',true,'',?)", iGN, FKG.myselfG.YongHuID,
                    "update JiBenCaoZuo set 审核='admin' where A_GNSID=$1 and BianHao=$2")
        Saved(BH(1), 1, 1, 5)
        Dim f As FKGN.FKGN = Open()
        Dim b As ToolStripItem = P(Of ToolStripItem)(f, "tsbCmd1")
        Assert.True(b.Available)
        Assert.Equal("审核单证", b.Text)
        Assert.False(P(Of ToolStripItem)(f, "tsbCmd2").Available)
        Click(f, "首单")
        b.PerformClick()
        Assert.Equal("admin", DbTest.Rows("select 审核 from JiBenCaoZuo where BianHao='" & BH(1) & "'").Rows(0)(0))
        ' the reloaded document is reviewed: it can no longer be changed
        Assert.Equal("审核", P(Of ToolStripItem)(f, "tssZhuangtai").Text)
        Assert.False(P(Of ToolStripItem)(f, "修改记录").Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub AutoCommandRunsAfterEachSaveOnTheSavedEntry()
        DbTest.Exec("insert into zdycmd (GNSID,USERID,CMDID,Name,Enable,RunMode,CommandText) values (?,?,9,'登记',true,'Auto',?)", iGN, FKG.myselfG.YongHuID,
                    "update JiBenCaoZuo set BeiYong30='已登记' where A_ID=$4::uuid")
        Dim f As FKGN.FKGN = Open()
        Enter(f, "Zhaiyao", "购入钢材", "JieFangKeMu", "1403001", "DaiFangKeMu", "2202001", "ShuLiang", "5", "DanJia", "20")
        Click(f, "保存")
        Assert.Equal("已登记", DbTest.Rows("select BeiYong30 from JiBenCaoZuo where Nian=" & NIAN).Rows(0)(0))
        f.Close()
    End Sub

    <Fact>
    Public Sub EntryRulesRefuseANonNumberAndAnEmptyRequiredField()
        Dim f As FKGN.FKGN = Open()
        Enter(f, "ShuLiang", "五")
        Assert.Contains("输入格式错误，应该为数字！", UI.Messages)
        Assert.Equal("0", P(Of Control)(f, "ShuLiang").Text)
        Enter(f, "JieFangKeMu", "1403001", "ShuLiang", "5")
        Click(f, "保存")
        Assert.Contains("有必填项为空，不能保存，请检查！", UI.Messages)
        Assert.Equal(0, DbTest.Rows("select * from JiBenCaoZuo where Nian=" & NIAN).Rows.Count)
        Assert.True(P(Of ToolStripItem)(f, "保存").Enabled)
        f.Close()
    End Sub

    <Fact>
    Public Sub LedgerLineThatCannotBeWrittenUndoesTheSave()
        ' the template puts the summary into the quantity column
        DbTest.Exec("update GN_KuCun set 借方数量='ZhaiYao' where GNSID=?", iGN)
        Dim f As FKGN.FKGN = Open()
        Enter(f, "Zhaiyao", "购入钢材", "JieFangKeMu", "1403001", "DaiFangKeMu", "2202001", "ShuLiang", "5", "DanJia", "20")
        Click(f, "保存")
        Assert.Contains("出现异常，未能成功保存,将自动撤销保存操作！", UI.Messages)
        Assert.True(CBool(DbTest.Rows("select 删除 from JiBenCaoZuo where Nian=" & NIAN).Rows(0)(0)))
        Assert.Equal(0, DbTest.Rows("select * from KuCun where 年份=" & NIAN).Rows.Count + DbTest.Rows("select * from PZ where 年份=" & NIAN).Rows.Count)
        Assert.Equal("-1", DbTest.Rows("select A_JBID from YHZhuangTai where YongHuName='admin'").Rows(0)(0))
        f.Close()
    End Sub

    <Fact>
    Public Sub SavingIsRefusedOnceTheTermHasEnded()
        FKG.myselfG.YunUserInfo(0) = Today.AddDays(-1)
        Dim f As FKGN.FKGN = Open()
        Enter(f, "Zhaiyao", "购入钢材", "JieFangKeMu", "1403001", "DaiFangKeMu", "2202001", "ShuLiang", "5", "DanJia", "20")
        Click(f, "保存")
        Assert.Single(UI.Messages)
        Assert.Equal(0, DbTest.Rows("select * from JiBenCaoZuo where Nian=" & NIAN).Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub DocumentsShareAVoucherWhenTheFunctionNumbersByDocumentCount()
        ' PZSCFS 1: every three documents (DJZhangShu) make one voucher, so the third still joins 记 1
        Saved(BH(1), 1, 1, 5)
        Saved(BH(2), 1, 1, 7)
        Dim f As FKGN.FKGN = Open(1, 3)
        Assert.Equal({BH(3), "1"}, {P(Of Control)(f, "BianHao").Text, P(Of Control)(f, "PingZhengHao").Text})
        f.Close()
    End Sub

End Class
