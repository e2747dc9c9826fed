Imports System.IO
Imports Xunit

''' <summary>The shared libraries: column layouts (FKXSLie + FKSetting), the painted tree (NewControls).</summary>
Public Class SharedLibTests

    Private Shared Function Grid(ByVal f As Form) As DataGridView
        ' Three columns on a 400×200 grid; the widths asserted later fit a width entry read as a
        ' percentage of this 400: 50 gives 200 and 25 gives 100.
        Dim dgv As New DataGridView With {.Width = 400, .Height = 200}
        For Each s As String In {"KMDM", "KMMC", "ShuLiang"}
            dgv.Columns.Add(s, s)
        Next
        f.Controls.Add(dgv)
        Return dgv
    End Function

    <Fact>
    Public Sub ColumnLayoutChosenInTheDialogIsSavedAndReapplied()
        UI.Reset()
        ' A fresh name per run, so no earlier layout file is read back.
        Dim sFile As String = Path.Combine(Path.GetTempPath(), "FKLIESET_" & Guid.NewGuid.ToString("N") & ".XML")
        Using f As New Form
            f.Show()
            Dim dgv As DataGridView = Grid(f)
            Dim ls As New FKXSLie.LieSetup(dgv, True, True, "")
            UI.OnShow(Of FKXSLie.LieSetup)(
                Sub(d)
                    Dim g As DataGridView = CType(d.Controls.Find("dgvLie", True)(0), DataGridView)
                    ' Row i of dgvLie describes grid column i: a new title and width for column 0,
                    ' column 1 unchecked (hidden), and column 2 indeterminate, which the later
                    ' SetLie calls treat as an optional column.
                    g.Rows(0).Cells("BiaoTi").Value = "科目代码"
                    g.Rows(0).Cells("KuanDu").Value = "50"
                    g.Rows(1).Cells("XianShi").Value = CheckState.Unchecked
                    g.Rows(2).Cells("XianShi").Value = CheckState.Indeterminate
                    CType(d.Controls.Find("btnOK", True)(0), Button).PerformClick()
                End Sub)
            ' ShowDialog blocks; the OnShow handler edits the rows and clicks OK while it is open.
            Assert.Equal(DialogResult.OK, ls.ShowDialog())
            Assert.Equal("科目代码", dgv.Columns(0).HeaderText)
            Assert.False(dgv.Columns(1).Visible)
            ' the caller keeps the layout as iniKMYEB does; a new file is created, a missing key reads ""
            Dim x As New FKSetting.XMLRWer(sFile, True, "LieSetup ", False)
            Assert.True(File.Exists(sFile))
            Assert.Equal("", x.Read("iniKMlie", "Biao", "BiaoSetup"))
            ' sSave holds the layout chosen in the dialog; the same file, node and key are used to
            ' read it back in the second form.
            x.SaveInnerText("iniKMlie", ls.sSave, "Biao", "BiaoSetup")
        End Using
        Using f As New Form
            f.Show()
            Dim dgv As DataGridView = Grid(f)
            Dim sLie As String = New FKSetting.XMLRWer(sFile, True, "LieSetup ", False).Read("iniKMlie", "Biao", "BiaoSetup")
            ' With SetLie(False) the optional column stays hidden along with the unchecked one.
            Call New FKXSLie.LieSetup(dgv, True, True, sLie).SetLie(False)
            Assert.Equal("科目代码", dgv.Columns(0).HeaderText)
            Assert.Equal(200, dgv.Columns(0).Width)
            Assert.False(dgv.Columns(1).Visible)
            Assert.False(dgv.Columns(2).Visible)
            ' an optional column (2) shows when the quantities are asked for
            Call New FKXSLie.LieSetup(dgv, False, True, sLie).SetLie(True)
            Assert.True(dgv.Columns(2).Visible)
            Assert.False(dgv.Columns(1).Visible)
        End Using
        File.Delete(sFile)
    End Sub

    <Fact>
    Public Sub LayoutWrittenByTheQueryWindowApplies()
        ' 综合查询 writes CInt(Visible) (-1/0) itself, and short layouts leave the other columns alone
        Using f As New Form
            f.Show()
            Dim dgv As DataGridView = Grid(f)
            ' Each column takes four fields: visibility, title, width and format. Column 0 gets 0,
            ' so it is hidden and its empty fields change nothing; column 1 gets -1, 名称, 25 → 100
            ' and N2; column 2 has no fields and keeps its visibility.
            Call New FKXSLie.LieSetup(dgv, True, True, "0,,,,-1,名称,25,N2").SetLie(False)
            Assert.False(dgv.Columns(0).Visible)
            Assert.Equal("名称", dgv.Columns(1).HeaderText)
            Assert.Equal(100, dgv.Columns(1).Width)
            Assert.Equal("N2", dgv.Columns(1).DefaultCellStyle.Format)
            Assert.True(dgv.Columns(2).Visible)
        End Using
    End Sub

    <Fact>
    Public Sub TreePaintsItsPictureBehindTheNodes()
        Using f As New Form, bmp As New Bitmap(10, 10)
            Using g As Graphics = Graphics.FromImage(bmp)
                ' A plain red picture, so any pixel that is not red shows that something was drawn
                ' over it.
                g.Clear(Color.Red)
            End Using
            Dim tv As New NewControls.TreeViewWithPaint With {.Width = 200, .Height = 200}
            tv.Nodes.Add("功能")
            f.Controls.Add(tv)
            f.Show()
            ' Set after Show, so the change must reach a tree that is already on screen.
            tv.BackGroundImage = bmp
            Using shot As New Bitmap(200, 200)
                tv.DrawToBitmap(shot, New Rectangle(0, 0, 200, 200))
                ' The point (150,150) lies below the single node and far outside the 10×10
                ' picture's own size, yet it shows red.
                Assert.Equal(Color.Red.ToArgb, shot.GetPixel(150, 150).ToArgb)
                Dim bText As Boolean = False
                ' Scans the top 21 pixel rows for any non-red pixel: the node's text drawn over
                ' the picture.
                For x As Integer = 0 To 199
                    For y As Integer = 0 To 20
                        If shot.GetPixel(x, y).ToArgb <> Color.Red.ToArgb Then bText = True
                    Next
                Next
                Assert.True(bText)
            End Using
            tv.BackGroundImage = Nothing
            Using shot As New Bitmap(200, 200)
                tv.DrawToBitmap(shot, New Rectangle(0, 0, 200, 200))
                ' Without the picture, the same point is no longer red.
                Assert.NotEqual(Color.Red.ToArgb, shot.GetPixel(150, 150).ToArgb)
            End Using
        End Using
    End Sub

End Class

''' <summary>The shared libraries on the database: the account helpers (FKF) and the report conditions (FKBBCS).</summary>
Public Class SharedLibDbTests

    Private Shared Sub LogIn2031()
        ' The account-code asserts below depend on sKMJS "4222" (1002 and 100201 are valid, 10020
        ' is not); the year and number widths of 4 give numbers such as CK + 2031 + 03 + 0008.
        DbTest.LogIn(New Date(2031, 3, 15))
        FKG.myselfG.sKMJS = "4222"
        FKG.myselfG.iNianFenWeiShu = 4
        FKG.myselfG.iBianHaoWeiShu = 4
    End Sub

    <Fact>
    Public Sub AccountsAreFoundInTheChartOfTheCurrentYear()
        LogIn2031()
        ' Only the three rows inserted next exist for 1002 in 2030 and later.
        DbTest.Exec("delete from KMDM where KMDM like '1002%' and Nian>=2030")
        ' 100202 is in the 2030 chart only, so in 2031 it is not found: the full-name lookup gives
        ' "" and isMJKM is false.
        DbTest.Exec("insert into KMDM (KMDM,Nian,KMMC,KMQM) values ('1002',2031,'银行存款','银行存款'),('100201',2031,'工行','银行存款_工行'),('100202',2030,'农行','银行存款_农行')")
        Dim sQM As String = FKF.FKF.getKMQM(" KMDM='100201'", True)
        ' With True, the code and the full name are joined by three spaces, and getKMDMfromQM cuts
        ' the code back out at the first space.
        Assert.Equal("100201   银行存款_工行", sQM)
        Assert.Equal("100201", FKF.FKF.getKMDMfromQM(sQM, " "))
        Assert.Equal("银行存款_工行", FKF.FKF.getKMQM(" KMDM='100201'", False))
        Assert.Equal("100201   工行", FKF.FKF.getKMMC(" KMDM='100201'", True))
        Assert.Equal("", FKF.FKF.getKMQM(" KMDM='100202'", True))
        ' 100201 has no sub-account in 2031, so isMJKM is true; 1002 has 100201 under it, so
        ' isMJKM is false.
        Assert.True(FKF.FKF.isMJKM("100201"))
        Assert.False(FKF.FKF.isMJKM("1002"))
        Assert.False(FKF.FKF.isMJKM("100202"))
        ' The parent of 100201 is 1002; a top-level code has no parent and gives "".
        Assert.Equal("1002", FKF.FKF.getSJKM("100201"))
        Assert.Equal("", FKF.FKF.getSJKM("1002"))
        Assert.True(FKF.FKF.YanZhengKMDM("100201"))
        Assert.False(FKF.FKF.YanZhengKMDM("10020"))
        Assert.False(FKF.FKF.YanZhengKMDM("10a201"))
    End Sub

    <Fact>
    Public Sub NextDocumentNumberFollowsTheLiveDocumentsOfThePeriod()
        LogIn2031()
        DbTest.Exec("delete from JiBenCaoZuo where Nian=2031")
        ' Every row has Yue 3: 0009 is deleted and CK2031040011 carries month 04 in its number, so
        ' neither is counted; the highest live number is 0007, giving 0008. RK has no rows and
        ' starts at 0001.
        For Each o As Object() In {New Object() {"CK2031030007", False}, New Object() {"CK2031030009", True}, New Object() {"CK2031040011", False}, New Object() {"XS2031030020", False}}
            DbTest.Exec("insert into JiBenCaoZuo (A_GNSID,Nian,Yue,BianHao,删除) values (1,2031,3,?,?)", o(0), o(1))
        Next
        Assert.Equal("CK2031030008", FKF.FKF.AutoBianHao("CK"))
        Assert.Equal("RK2031030001", FKF.FKF.AutoBianHao("RK"))
    End Sub

    Private Shared Sub Stock()
        DbTest.Exec("delete from KuCun where 年份=2031")
        For Each o As Object() In {New Object() {"1403", New Date(2031, 3, 5), 5}, New Object() {"1403", New Date(2031, 4, 2), 7}, New Object() {"1405", New Date(2031, 3, 10), 9}}
            ' 1403: 5 in March and 7 in April; 1405: 9 in March.
            DbTest.Exec("insert into KuCun (年份,月份,编号,日期,科目,借方数量) values (2031,?,'T1',?,?,?)", CDate(o(1)).Month, o(1), o(0), o(2))
        Next
    End Sub

    <Fact>
    Public Sub ReportConditionsAreKeptAndFilterTheRun()
        UI.Reset()
        LogIn2031()
        Stock()
        DbTest.Exec("delete from ZDYBB where ConText='测试明细报表'")
        ' The layout titles the second column 数量.
        DbTest.Exec("insert into ZDYBB (ConText,ParentID,isBaoBiao,isMingXi,Biao,Lie,MRTiaoJian,LieSetup) values ('测试明细报表',1,true,true,'库存表','科目DM,借方数量',' 借方数量 大于 0 ','-1,科目,,,-1,数量,,')")
        Using f As New FKBBCS.FKBBCS("测试明细报表", "库存表")
            f.Show()
            Ctl(Of DataGridView)(f, "dgvTJ").Rows.Add("科目DM", "等于", "1403")
            Ctl(Of Button)(f, "btnSave").PerformClick()
            Assert.Contains("筛选条件已保存！", UI.Messages)
        End Using
        ' The saved condition row is kept as its three cells joined by tabs.
        Assert.Equal("科目DM" & vbTab & "等于" & vbTab & "1403", DbTest.Rows("select YHKJTJ from ZDYBB where ConText='测试明细报表'").Rows(0)(0))
        Using f As New FKBBCS.FKBBCS("测试明细报表", "库存表")
            f.Show()
            ' A new window runs with the condition saved above: 1405 is filtered out, and the
            ' April line of 1403 does not appear either, leaving 1403 with 5.
            Ctl(Of Button)(f, "btnRun").PerformClick()
            Dim dgv As DataGridView = Ctl(Of DataGridView)(f, "dgv")
            Assert.Equal(1, dgv.Rows.Count)
            Assert.Equal("1403", dgv.Rows(0).Cells(0).Value.ToString)
            Assert.Equal(5D, CDec(dgv.Rows(0).Cells(1).Value))
            Assert.Equal("数量", dgv.Columns(1).HeaderText)
        End Using
    End Sub

    <Fact>
    Public Sub QueryReportTakesTheRangeAtItsMarks()
        ' a report saved by 功能查询: a whole query, quotes stored as ", FK_… marks for the range and the year
        UI.Reset()
        LogIn2031()
        Stock()
        DbTest.Exec("delete from ZDYBB where ConText='测试期初报表'")
        ' The VB "" is a literal double quote in the stored query; FK_QCQM_YHDYKMDMNFCASE stands
        ' where the year goes and FK_QCQM_QC_YHDYCASE where the range condition goes.
        DbTest.Exec("insert into ZDYBB (ConText,ParentID,isBaoBiao,isMingXi,Biao,Lie,MRTiaoJian) values ('测试期初报表',1,true,false,'库存表',?,'')",
                    "select '1' as isMJKM,科目DM,sum(借方数量) as 期初数量 from 库存表 where 年份=FK_QCQM_YHDYKMDMNFCASE and 科目DM<>""1401"" FK_QCQM_QC_YHDYCASE group by 科目DM order by 科目DM")
        Using f As New FKBBCS.FKBBCS("测试期初报表", "库存表")
            f.Show()
            Ctl(Of DateTimePicker)(f, "dtpMin").Value = New Date(2031, 4, 1)
            Ctl(Of DateTimePicker)(f, "dtpMax").Value = New Date(2031, 4, 30)
            Ctl(Of DataGridView)(f, "dgvTJ").Rows.Add("借方数量", "小于", "8")
            Ctl(Of Button)(f, "btnRun").PerformClick()
            Dim dgv As DataGridView = Ctl(Of DataGridView)(f, "dgv")
            ' With an April range, the one row is 1403 with 5. April's own 7 would also pass 小于 8,
            ' so the 5 shows the rows taken are those before the range; 1405's 9 fails 小于 8.
            Assert.Equal(1, dgv.Rows.Count)
            Assert.Equal("科目DM", dgv.Columns(0).Name)
            Assert.Equal(5D, CDec(dgv.Rows(0).Cells(1).Value))
        End Using
    End Sub

End Class
