Imports System.Reflection
Imports Xunit

''' <summary>
''' Custom queries and reports: 综合查询 (FKZHCX) queries 库存表 and saves the query as a report;
''' the report window (TORNETIA) that the report tree and tiles open runs a saved report and
''' groups it with 分类汇总 (FLHZ).
''' </summary>
Public Class ReportTests
    Implements IDisposable

    ''' <summary>
    ''' Read once per test, so the seeded rows and the date range in OpenQuery share one year, month
    ''' and day even if the clock passes midnight during the test.
    ''' </summary>
    Private ReadOnly dRi As Date = Today

    ''' <summary>The administrator logged in today, three stock lines of today (编号 ZHCX1, ZHCX1, ZHCX2).</summary>
    Public Sub New()
        UI.Reset()
        DbTest.LogIn()
        ' Rows left by an earlier run are removed first, so each test starts from exactly these
        ' three lines: ZHCX1 totals 5+7=12, all three total 21, and by 科目 1403 totals 5+9=14 and
        ' 1405 totals 7.
        DbTest.Exec("delete from KuCun where 编号 like 'ZHCX%'")
        For Each o As Object() In {New Object() {"ZHCX1", "1403", 5}, New Object() {"ZHCX1", "1405", 7}, New Object() {"ZHCX2", "1403", 9}}
            DbTest.Exec("insert into KuCun (年份,月份,日期,编号,科目,借方数量) values (?,?,?,?,?,?)", dRi.Year, dRi.Month, dRi, o(0), o(1), o(2))
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Removes the seeded stock and the reports that the tests save or insert; 测试已删报表 is never
        ' created, so it is not listed.
        DbTest.Exec("delete from KuCun where 编号 like 'ZHCX%'")
        DbTest.Exec("delete from ZDYBB where ConText in ('测试综合查询','测试过程报表','测试报表窗')")
    End Sub

    ''' <summary>
    ''' OnDoubleClick is protected, so it is reached by reflection; the item is selected first so
    ''' that the form's handler reads the chosen entry as the user's pick.
    ''' </summary>
    Private Shared Sub DoubleClickItem(ByVal lb As ListBox, ByVal sItem As String)
        lb.SelectedItem = sItem
        lb.GetType().GetMethod("OnDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(lb, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>综合查询 on 库存表 with the columns 编号, 科目, 借方数量, this month, and the condition 编号 sYSF sZhi.</summary>
    Private Function OpenQuery(ByVal sYSF As String, ByVal sZhi As String) As FKZHCX.FKZHCX
        Dim f As New FKZHCX.FKZHCX
        f.Show()
        For Each s As String In {"编号", "科目", "借方数量"}
            DoubleClickItem(Ctl(Of ListBox)(f, "lbLie"), s)
        Next
        Ctl(Of DateTimePicker)(f, "myMinDate").Value = New Date(dRi.Year, dRi.Month, 1)
        Ctl(Of DateTimePicker)(f, "myMaxDate").Value = dRi
        Ctl(Of ComboBox)(f, "cbXiang").SelectedItem = "编号"
        ' Choosing 编号 must fill the value list from the table's own 编号 values; ZHCX2 comes from
        ' the seeded rows.
        Assert.Contains("ZHCX2", Ctl(Of ComboBox)(f, "cbTiaoJian").Items.Cast(Of Object).Select(Function(o) o.ToString))
        Ctl(Of ComboBox)(f, "cbYSF").SelectedItem = sYSF
        ' Text is set rather than SelectedItem, so a prefix such as ZHCX, which is not itself a
        ' listed value, can be given.
        Ctl(Of ComboBox)(f, "cbTiaoJian").Text = sZhi
        Ctl(Of Button)(f, "btnAddCase").PerformClick()
        Return f
    End Function

    Private Shared Sub SaveAs(ByVal f As Form, ByVal sName As String, ByVal sProcedure As String)
        ' Both handlers are registered before btnSave is clicked because the name dialog and then
        ' the conditions window open during that click; the procedure box is ticked only when a
        ' procedure name is given.
        UI.OnShow(Of FKZHCX.FKMXBName)(
            Sub(d)
                Ctl(Of TextBox)(d, "txtMXBiao").Text = sName
                If sProcedure <> "" Then
                    Ctl(Of CheckBox)(d, "cbCCGC").Checked = True
                    Ctl(Of TextBox)(d, "txtCCGCName").Text = sProcedure
                End If
                Ctl(Of Button)(d, "OK_Button").PerformClick()
            End Sub)
        Dim sTJ As String = Nothing
        UI.OnShow(Of FKBBCS.FKBBCS)(
            Sub(d)
                ' The title is captured and the window closed at once, so the save returns without
                ' running the report.
                sTJ = d.Text
                d.Close()
            End Sub)
        Ctl(Of Button)(f, "btnSave").PerformClick()
        ' the report's conditions are asked for at once
        Assert.Equal("报表条件设置 - " & sName, sTJ)
    End Sub

    <Fact>
    Public Sub QueryWithConditionsIsTotalledAndSavedAsAReport()
        ' Clears any earlier copy so that Rows(0) below is the report saved here.
        DbTest.Exec("delete from ZDYBB where ConText='测试综合查询'")
        Using f As FKZHCX.FKZHCX = OpenQuery("等于", "ZHCX1")
            Assert.Equal("编号 等于 'ZHCX1'", Ctl(Of TextBox)(f, "txtCase").Text)
            Ctl(Of Button)(f, "btnOK").PerformClick()
            Dim dgv As DataGridView = Ctl(Of DataGridView)(f, "dgv")
            ' The grid's blank new-row line is counted by Rows.Count when adding rows is allowed,
            ' so it is taken off; the three remaining rows are the two ZHCX1 lines and a total
            ' line holding 5+7=12.
            Assert.Equal(3, dgv.Rows.Count - If(dgv.AllowUserToAddRows, 1, 0))
            Assert.Equal(12D, CDec(dgv.Rows(2).Cells("借方数量").Value))

            SaveAs(f, "测试综合查询", "")
        End Using
        Dim r As DataRow = DbTest.Rows("select * from ZDYBB where ConText='测试综合查询'").Rows(0)
        Assert.Equal("库存表", r("Biao"))
        Assert.Equal("编号,科目,借方数量", r("Lie"))
        ' The condition is stored with double quotes where the query box showed single ones.
        Assert.Equal("编号 等于 ""ZHCX1""", r("MRTiaoJian"))
        Assert.True(CBool(r("isMingXi")))
        ' Each column's entry in the layout begins with its visibility as CInt(True), which is -1,
        ' followed by the column name.
        Assert.StartsWith("-1,编号,", r("LieSetup").ToString)
    End Sub

    <Fact>
    Public Sub QueryStillReadsItsTableAfterSavingAProcedureReport()
        DbTest.Exec("delete from ZDYBB where ConText='测试过程报表'")
        ' 开始于 ZHCX matches all three lines, so after them row 3 holds the total 5+7+9=21.
        Using f As FKZHCX.FKZHCX = OpenQuery("开始于", "ZHCX")
            Ctl(Of Button)(f, "btnOK").PerformClick()
            SaveAs(f, "测试过程报表", "KCYEB")
            Dim r As DataRow = DbTest.Rows("select * from ZDYBB where ConText='测试过程报表'").Rows(0)
            ' A procedure report stores 存储过程 as its table and the procedure's name in place of a
            ' condition; the second run must still query 库存表 and show 编号 first.
            Assert.Equal("存储过程", r("Biao"))
            Assert.Equal("KCYEB", r("MRTiaoJian"))
            Ctl(Of Button)(f, "btnOK").PerformClick()
            Dim dgv As DataGridView = Ctl(Of DataGridView)(f, "dgv")
            Assert.Equal("编号", dgv.Columns(0).Name)
            Assert.Equal(21D, CDec(dgv.Rows(3).Cells("借方数量").Value))
        End Using
    End Sub

    ''' <summary>
    ''' The report window as the report tree opens it, behind the licence check: made without its
    ''' checking constructor, then given what that constructor gives besides the check (its base,
    ''' 报表条件设置, and its own button).
    ''' </summary>
    Private Shared Function OpenReport(ByVal sName As String) As TORNETIA.TORNETIA
        Dim t As Type = GetType(TORNETIA.TORNETIA)
        ' GetUninitializedObject runs no constructor, so the base FKBBCS(String, String)
        ' constructor is invoked on the object with empty strings, then only TORNETIA's own
        ' InitializeComponent (DeclaredOnly keeps the base's out).
        Dim f = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(t), TORNETIA.TORNETIA)
        GetType(FKBBCS.FKBBCS).GetConstructor(New Type() {GetType(String), GetType(String)}).Invoke(f, New Object() {"", ""})
        t.GetMethod("InitializeComponent", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly).Invoke(f, Nothing)
        ' Set before Show so the window's load finds the report by this name.
        f.sCXName = sName
        f.Show()
        Return f
    End Function

    <Fact>
    Public Sub ReportWindowRunsTheSavedReportAndGroupsIt()
        DbTest.Exec("delete from ZDYBB where ConText='测试报表窗'")
        ' This row has the shape that SaveAs stores, with the condition 编号 开始于 "ZHCX%".
        DbTest.Exec("insert into ZDYBB (ConText,ParentID,isBaoBiao,isMingXi,Biao,Lie,MRTiaoJian) values ('测试报表窗',1,true,true,'库存表','编号,科目,借方数量','编号 开始于 ""ZHCX%""')")
        Using f As TORNETIA.TORNETIA = OpenReport("测试报表窗")
            Assert.Equal("测试报表窗", f.Text)
            Dim dgv As DataGridView = Ctl(Of DataGridView)(f, "dgv")
            Assert.Equal(3, dgv.Rows.Count)

            ' 分类汇总: by 科目, the sum of 借方数量
            UI.OnShow(Of TORNETIA.FLHZ)(
                Sub(d)
                    ' Index 1 of the column list 编号,科目,借方数量 is 科目 (grouped) and index 2 is 借方数量
                    ' (summed), giving 1403 → 5+9=14 and 1405 → 7.
                    Ctl(Of CheckedListBox)(d, "clbFLZD").SetItemChecked(1, True)
                    Ctl(Of CheckedListBox)(d, "clbHZZD").SetItemChecked(2, True)
                    Ctl(Of Button)(d, "OK_Button").PerformClick()
                End Sub)
            Ctl(Of Button)(f, "btnFLHZ").PerformClick()
            Assert.Equal({"科目", "借方数量"}, dgv.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText).ToArray)
            ' ToDictionary throws on a repeated key, so this also checks that each 科目 appears in
            ' one row only.
            Dim dHZ As Dictionary(Of String, Decimal) = dgv.Rows.Cast(Of DataGridViewRow).ToDictionary(Function(r) r.Cells(0).Value.ToString, Function(r) CDec(r.Cells(1).Value))
            Assert.Equal(2, dHZ.Count)
            Assert.Equal(14D, dHZ("1403"))
            Assert.Equal(7D, dHZ("1405"))
        End Using
    End Sub

    <Fact>
    Public Sub ReportWindowSaysSoWhenTheReportIsGone()
        ' Makes sure the named report does not exist before the window asks for it.
        DbTest.Exec("delete from ZDYBB where ConText='测试已删报表'")
        Using f As TORNETIA.TORNETIA = OpenReport("测试已删报表")
            Assert.Contains("报表《测试已删报表》不存在！", UI.Messages)
        End Using
    End Sub

End Class
