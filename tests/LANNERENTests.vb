Imports System.Reflection
Imports Xunit

''' <summary>
''' 三工序机工工资 (LANNEREN) as the menu opens it, in year 2088, May: a document JG… of 10 gears
''' 1405001 machined in three processes by workers 2211001/2211002, each process a list of lines
''' "worker  quantity  price  amount"; the function posts one wage line per process line (GN_GongZi).
''' </summary>
Public Class LANNERENTests

    Private Const BF As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    ''' <summary>
    ''' The year every table is cleared and filled for in the constructor, so rows of other years
    ''' are left alone. May of this year, "2088" &amp; "05", is the one open period the tests work
    ''' in.
    ''' </summary>
    Private Const NIAN As Integer = 2088
    ''' <summary>
    ''' ID of the GongNengShu row the constructor inserts. It is read back from the table because
    ''' the database assigns it. The form gets it as myGongneng, and the field, wage-mapping and
    ''' voucher-mapping rows get it as GNSID.
    ''' </summary>
    Private ReadOnly iGN As Integer

    Public Sub New()
        UI.Reset()
        DbTest.LogIn(New Date(NIAN, 5, 10))
        ' The admin status row is deleted before it is inserted again, so there is never more than
        ' one. The login time is taken from FKG.myselfG.dLogin after DbTest.LogIn has run.
        DbTest.Exec("delete from YHZhuangTai where YongHuName='admin'")
        DbTest.Exec("insert into YHZhuangTai (YongHuName,YHMAC,A_JBID,LoginTime) values ('admin',?,'-1',?)", My.Computer.Name, FKG.myselfG.dLogin)
        ' The year column is 年份 in the first three tables and Nian in the others, so each string
        ' carries its own "where" and NIAN is appended to it.
        For Each s As String In {"KuCun where 年份=", "GongZi where 年份=", "PZ where 年份=", "JiBenCaoZuo where Nian=", "KMDM where Nian=", "GongNeng where Nian="}
            DbTest.Exec("delete from " & s & NIAN)
        Next
        ' This must run before the GongNengShu delete on the next line, because the subquery finds
        ' the GN_GongZi rows through the year's GongNengShu IDs. In the other order those rows
        ' would no longer be matched.
        DbTest.Exec("delete from GN_GongZi where GNSID in (select ID from GongNengShu where Nian=" & NIAN & ")")
        DbTest.Exec("delete from GongNengShu where Nian=" & NIAN)
        DbTest.Exec("delete from FKZQ where NY=?", NIAN & "05")
        ' Period "208805" runs from 1 to 31 May, with KCJZ, GZJZ and JIEZHANG all false. Its
        ' earlier row is deleted first, so the key is not doubled.
        DbTest.Exec("insert into FKZQ (NY,KSRQ,ZZRQ,KCJZ,GZJZ,JIEZHANG) values (?,?,?,false,false,false)", NIAN & "05", New Date(NIAN, 5, 1), New Date(NIAN, 5, 31))
        ' Each entry is {code, name, leaf flag}. 1405 and 2211 are parents (SFMJ false), and the
        ' gear and the two workers are leaves, so a(2) = "1" becomes True on insert.
        For Each a As String() In {New String() {"1405", "库存商品", "0"}, New String() {"1405001", "齿轮", "1"}, New String() {"2211", "应付职工薪酬", "0"},
                                   New String() {"2211001", "张三", "1"}, New String() {"2211002", "李四", "1"}}
            DbTest.Exec("insert into KMDM (KMDM,KMMC,KMQM,Nian,SFMJ) values (?,?,?,?,?)", a(0), a(1), a(1), NIAN, a(2) = "1")
        Next
        ' Only GongZi is switched on among KuCun, GongZi and PZ. GongZiSQL lists the four wage
        ' columns that each process line fills.
        DbTest.Exec("insert into GongNengShu (Nian,ConText,isGongNeng,KuCun,GongZi,PZ,GongZiSQL,GongZiHeJi,PZSCFS,DJZhangShu) " &
                    "values (?,'机工工资',true,false,true,false,'科目,借方数量,借方单价,借方金额','3122',0,0)", NIAN)
        ' The year's GongNengShu rows were deleted above, so the only row for NIAN is the one just
        ' inserted, and Rows(0) is that row.
        iGN = DbTest.Rows("select ID from GongNengShu where Nian=" & NIAN).Rows(0)(0)
        Dim tab As Integer = 0
        ' Each entry is {control name (KJID), default value (Zhi), format (GeShi)}, 19 fields in
        ' all.
        For Each g As String() In {New String() {"BianHao", "JG", "文本"}, New String() {"PingZhengZi", "记", ""}, New String() {"PingZhengHao", "0", "数字"},
                                   New String() {"RiQi", "", ""}, New String() {"Zhaiyao", "", "文本"}, New String() {"JieFangKeMu", "", "文本"},
                                   New String() {"ShuLiang", "0", "数字"}, New String() {"DaiFangKeMu", "", "文本"}, New String() {"BeiYong6", "0", "数字"},
                                   New String() {"DanJia", "0", "数字"}, New String() {"Beiyong1", "", "文本"}, New String() {"BeiYong7", "0", "数字"},
                                   New String() {"JinE", "0", "数字"}, New String() {"BeiYong8", "", "文本"}, New String() {"BeiYong2", "0", "数字"},
                                   New String() {"BeiYong10", "0", "数字"}, New String() {"BeiYong11", "", "文本"}, New String() {"BeiYong12", "", "文本"},
                                   New String() {"BeiYong13", "", "文本"}}
            ' tab is raised before the insert, so TabIndex runs from 1 to 19. The layout puts the
            ' control at X = 10 + 100*(tab Mod 6) and Y = 20 + 30*(tab \ 6). For example, tab 7
            ' gives X 110 and Y 50.
            tab += 1
            DbTest.Exec("insert into GongNeng (KJID,GNSID,Nian,Zhi,QiYong,GeShi,X,Y,W,H,ZhiDu,TabIndex,ZiTi,YanSe,BiTian,BangDing,SuoDing) " &
                        "values (?,?,?,?,true,?,?,?,90,21,false,?,'','-16777216',false,'',false)", g(0), iGN, NIAN, g(1), g(2), 10 + 100 * (tab Mod 6), 20 + 30 * (tab \ 6), tab)
        Next
        ' Row 0 maps the first process's fields onto wage columns. The worker in DaiFangKeMu
        ' becomes 科目, the gear in JieFangKeMu becomes 对应科目, and BeiYong6, DanJia and JinE become
        ' quantity, price and amount. This is why each posted line reads "worker|gear|…".
        DbTest.Exec("insert into GN_GongZi (GNSID,Hang,显示,编号,日期,摘要,科目,对应科目,借方数量,借方单价,借方金额) values " &
                    "(?,0,'True','BianHao','RiQi','ZhaiYao','DaiFangKeMu','JieFangKeMu','BeiYong6','DanJia','JinE')", iGN)
    End Sub

    ''' <summary>The form as the menu 三工序机工工资 opens it.</summary>
    Private Function Open() As LANNEREN.LANNEREN
        Dim f As New LANNEREN.LANNEREN
        f.myGongneng = iGN
        f.myGongNengName = "机工工资"
        ' Three processes, so 第四工序 must stay unavailable; the first test checks this.
        f.iGXNumber = 3
        f.myPZSCFS = 0
        f.Show()
        UI.Pump()
        Return f
    End Function

    ''' <summary>
    ''' fields comes in name/value pairs; an odd count throws on fields(i + 1). Each field is made
    ''' active before its text is set. Focus then moves to BianHao, so each field is left the way a
    ''' user would leave it before the next pair is entered.
    ''' </summary>
    Private Shared Sub Enter(ByVal f As Form, ByVal ParamArray fields() As String)
        For i As Integer = 0 To fields.Length - 1 Step 2
            Dim c As Control = P(Of Control)(f, fields(i))
            f.ActiveControl = c
            c.Text = fields(i + 1)
            f.ActiveControl = P(Of Control)(f, "BianHao")
        Next
    End Sub

    <Fact>
    Public Sub ProcessLinesPostOneWageLineEach()
        Dim f As LANNEREN.LANNEREN = Open()
        Assert.False(P(Of ToolStripItem)(f, "第四工序").Available)
        Enter(f, "Zhaiyao", "齿轮加工", "JieFangKeMu", "1405001", "ShuLiang", "10")
        Enter(f, "DaiFangKeMu", "2211001", "BeiYong6", "10", "DanJia", "2")
        Click(f, "第一工序")
        Enter(f, "Beiyong1", "2211002", "BeiYong7", "6", "JinE", "3")
        Click(f, "第二工序")
        ' A second click on 第二工序 adds another line to the same process. Quantities 6 and 4 give
        ' the process total of 10 that the save check requires.
        Enter(f, "BeiYong7", "4", "JinE", "3.5")
        Click(f, "第二工序")
        Enter(f, "BeiYong8", "2211001", "BeiYong2", "10", "BeiYong10", "1.5")
        Click(f, "第三工序")
        ' After the clicks, process 1's line list sits in BeiYong11 and its quantity total sits in
        ' lblBeiyong11.
        Assert.Equal("2211001  10  2  20" & Environment.NewLine, P(Of Control)(f, "BeiYong11").Text)
        Assert.Equal("合计数量：10", P(Of Control)(f, "lblBeiyong11").Text)
        Click(f, "保存")
        ' The document number is "JG" + year + month + the sequence 1 padded to iBianHaoWeiShu
        ' digits. With 4 digits this gives "JG2088050001".
        Dim sBH As String = "JG" & NIAN & "05" & "1".PadLeft(FKG.myselfG.iBianHaoWeiShu, "0"c)
        Dim gz As DataTable = DbTest.Rows("select 编号,科目,对应科目,借方数量,借方单价,借方金额 from GongZi where 年份=" & NIAN & " order by 行数")
        ' The format "0.##" drops trailing zeros, so 20.00 reads "20" and 3.50 reads "3.5".
        Assert.Equal({"2211001|1405001|10|2|20", "2211002|1405001|6|3|18", "2211002|1405001|4|3.5|14", "2211001|1405001|10|1.5|15"},
                     gz.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r(1), r(2), CDec(r(3)).ToString("0.##"), CDec(r(4)).ToString("0.##"), CDec(r(5)).ToString("0.##"))).ToArray())
        Assert.All(gz.Rows.Cast(Of DataRow), Sub(r) Assert.Equal(sBH, r(0)))
        ' Process 2's two lines are stored as one text, each line ended by a new line.
        Assert.Equal("2211002  6  3  18" & Environment.NewLine & "2211002  4  3.5  14" & Environment.NewLine,
                     DbTest.Rows("select BeiYong12 from JiBenCaoZuo where Nian=" & NIAN).Rows(0)(0))
        Assert.Equal(5, P(Of DataGridView)(f, "dgvGongZi").RowCount)
        f.Close()
    End Sub

    <Fact>
    Public Sub VoucherLineKeepsAQuotedSummaryAndACentAmount()
        ' Voucher mapping: 科目 from JieFangKeMu and 对应科目 from DaiFangKeMu, the reverse of the wage
        ' mapping, with the amount from JinE.
        DbTest.Exec("insert into GN_PZ (GNSID,Hang,显示,编号,日期,摘要,科目,对应科目,借方金额) values " &
                    "(?,0,'True','BianHao','RiQi','ZhaiYao','JieFangKeMu','DaiFangKeMu','JinE')", iGN)
        Dim f As LANNEREN.LANNEREN = Open()
        ' The apostrophe in the summary must reach PZ unchanged.
        Enter(f, "Zhaiyao", "齿轮'加工", "JieFangKeMu", "1405001", "ShuLiang", "10")
        Enter(f, "DaiFangKeMu", "2211001", "BeiYong6", "10", "DanJia", "2")
        Click(f, "第一工序")
        ' JinE is used here as process 2's price, 0.3. The voucher amount later comes from JinE's
        ' current text, so 0.3 must survive without being rounded to zero.
        Enter(f, "Beiyong1", "2211002", "BeiYong7", "10", "JinE", "0.3")
        Click(f, "第二工序")
        Enter(f, "BeiYong8", "2211001", "BeiYong2", "10", "BeiYong10", "1.5")
        Click(f, "第三工序")
        Click(f, "保存")
        Assert.Equal({"齿轮'加工|1405001|0.3"}, DbTest.Rows("select 摘要,科目,借方金额 from PZ where 年份=" & NIAN).Rows.Cast(Of DataRow) _
                     .Select(Function(r) String.Join("|", r(0), r(1), CDec(r(2)).ToString("0.##"))).ToArray())
        f.Close()
    End Sub

    <Fact>
    Public Sub ProcessTotalsMustMatchTheQuantityAndARightPressTakesBackALine()
        Dim f As LANNEREN.LANNEREN = Open()
        Enter(f, "JieFangKeMu", "1405001", "ShuLiang", "10")
        Enter(f, "DaiFangKeMu", "2211001", "BeiYong6", "10", "DanJia", "2")
        Click(f, "第一工序")
        Enter(f, "Beiyong1", "2211002", "BeiYong7", "10", "JinE", "3")
        Click(f, "第二工序")
        ' Process 3 totals 8 against 10 in the other two processes, so the save is refused and
        ' nothing reaches JiBenCaoZuo.
        Enter(f, "BeiYong8", "2211001", "BeiYong2", "8", "BeiYong10", "1.5")
        Click(f, "第三工序")
        Click(f, "保存")
        Assert.Equal({"各工序加工数量之和必须一致！"}, UI.Messages.ToArray())
        Assert.Equal(0, DbTest.Rows("select * from JiBenCaoZuo where Nian=" & NIAN).Rows.Count)
        ' a right press on the process takes back its last line and its quantity
        Dim b As ToolStripItem = P(Of ToolStripItem)(f, "第三工序")
        ' OnMouseDown is protected on ToolStripItem, so it is reached through reflection with BF
        ' to simulate a right press.
        b.GetType().GetMethod("OnMouseDown", BF).Invoke(b, {New MouseEventArgs(MouseButtons.Right, 1, 0, 0, 0)})
        Assert.Equal("", P(Of Control)(f, "BeiYong13").Text)
        ' lblCangku is the quantity label paired with process 3's list BeiYong13. Taking back its
        ' only line, with quantity 8, brings the total to 0.
        Assert.Equal("合计数量：0", P(Of Control)(f, "lblCangku").Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub StockFormulaOverTheFormsFieldsComesFromTheFunctionEngine()
        ' The year's KCYE rows are cleared first, so the stock formula sees only the opening
        ' quantity 7 of 1405001 inserted next.
        DbTest.Exec("delete from KCYE where Nian=?", NIAN)
        DbTest.Exec("insert into KCYE (KMDM,Nian,CangKuID,NCJFSL) values ('1405001',?,1,7)", NIAN)
        ' A 公式 field BeiYong15 at TabIndex 30. The test expects it to show the stock quantity once
        ' JieFangKeMu holds the gear code.
        DbTest.Exec("insert into GongNeng (KJID,GNSID,Nian,Zhi,QiYong,GeShi,X,Y,W,H,ZhiDu,TabIndex,ZiTi,YanSe,BiTian,BangDing,SuoDing) " &
                    "values ('BeiYong15',?,?,'V_YETS(JieFangKeMu,库存,数量,-1)',true,'公式',10,200,90,21,true,30,'','-16777216',false,'',false)", iGN, NIAN)
        Dim f As LANNEREN.LANNEREN = Open()
        Enter(f, "JieFangKeMu", "1405001")
        Assert.Equal(7D, CDec(P(Of Control)(f, "BeiYong15").Text))
        f.Close()
    End Sub

End Class
