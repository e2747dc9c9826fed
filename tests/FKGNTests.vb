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
        For Each s As String In {"KuCun where 年份=", "GongZi where 年份=", "PZ where 年份=", "JiBenCaoZuo where Nian=", "KMDM where Nian=", "KMYE where Nian=", "GongNeng where Nian="}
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

    ''' <summary>A Friend WithEvents member of a form (control, button, grid).</summary>
    Private Shared Function P(Of T)(ByVal f As Object, ByVal sName As String) As T
        Return CType(f.GetType().GetProperty(sName, BF).GetValue(f, Nothing), T)
    End Function

    ''' <summary>The function window as the function tree opens it.</summary>
    Private Function Open() As FKGN.FKGN
        Dim f As New FKGN.FKGN("")
        f.myGongneng = iGN
        f.myGongNengName = "材料入库"
        f.myPZSCFS = 0
        f.myPZZhangShu = 0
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

    <Fact>
    Public Sub SavedLinePostsTheDocumentItsStockLineAndItsVoucher()
        Dim f As FKGN.FKGN = Open()
        Dim sBH As String = "RK" & NIAN & "05" & "1".PadLeft(FKG.myselfG.iBianHaoWeiShu, "0"c)
        Assert.Equal(sBH, P(Of Control)(f, "BianHao").Text)
        Enter(f, "Zhaiyao", "购入钢材", "JieFangKeMu", "1403001", "DaiFangKeMu", "2202001", "ShuLiang", "5", "DanJia", "20", "Beiyong1", "批号A")
        Assert.Equal("100", P(Of Control)(f, "JinE").Text)
        P(Of ToolStripButton)(f, "保存").PerformClick()

        Dim jb As DataRow = DbTest.Rows("select * from JiBenCaoZuo where Nian=" & NIAN).Rows(0)
        Assert.Equal({sBH, "购入钢材", "1403001", "5", "100"}, {jb("BianHao"), jb("ZhaiYao"), jb("JieFangKeMu"), jb("ShuLiang"), jb("JinE")})
        Dim kc As DataRow = DbTest.Rows("select * from KuCun where 年份=" & NIAN).Rows(0)
        Assert.Equal({sBH, "1403001", "2202001", "批号A"}, {kc("编号"), kc("科目"), kc("对应科目"), kc("备用1")})
        Assert.Equal({5D, 100D}, {CDec(kc("借方数量")), CDec(kc("借方金额"))})
        Assert.Equal("{" & jb("A_ID").ToString & "}", kc("A_JBID"))
        Dim pz As DataTable = DbTest.Rows("select 凭证号,科目,借方金额,贷方金额 from PZ where 年份=" & NIAN & " order by 行数")
        Assert.Equal({"1403001", "2202001"}, {pz.Rows(0)("科目"), pz.Rows(1)("科目")})
        Assert.Equal({100D, 100D}, {CDec(pz.Rows(0)("借方金额")), CDec(pz.Rows(1)("贷方金额"))})
        Assert.Equal("记      1", pz.Rows(0)("凭证号"))
        ' the grid shows the line and the totals row
        Dim dg As DataGridView = P(Of DataGridView)(f, "dgvKuCun")
        Assert.Equal(2, dg.RowCount)
        Assert.Equal("合计：", dg.Rows(1).Cells("摘要").Value.ToString)
        f.Close()
    End Sub

End Class
