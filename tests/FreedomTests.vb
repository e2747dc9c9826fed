Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' Function design (Freedom FreedomCore), its display-column and print settings (DRALETRA),
''' and export / import of a function (FKImport, FKImportInFun).
''' </summary>
Public Class FreedomTests
    Implements IDisposable

    Private Const BF As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    Public Sub New()
        UI.Reset()
        DbTest.LogIn()
    End Sub

    ''' <summary>Closes a designer that a failed test left open.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.OfType(Of Freedom.FreedomCore).ToList()
            f.Close()
        Next
    End Sub

    ''' <summary>Raises a control's LostFocus as leaving it does.</summary>
    Private Shared Sub Leave(ByVal c As Control)
        GetType(Control).GetMethod("OnLostFocus", BF).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' FreedomCore as 新建功能 (-1) / 修改功能 (ID) open it, behind the licence check: the form is made
    ''' without its checking constructor, then given what that constructor gives it besides the check
    ''' (its components and its Handles MyBase.Load / Me.SizeChanged).
    ''' </summary>
    Private Shared Function OpenDesigner(ByVal iID As Integer) As Freedom.FreedomCore
        Dim t As Type = GetType(Freedom.FreedomCore)
        Dim f = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(t), Freedom.FreedomCore)
        GetType(Form).GetConstructor(Type.EmptyTypes).Invoke(f, Nothing)
        t.GetMethod("InitializeComponent", BF).Invoke(f, Nothing)
        AddHandler f.Load, CType([Delegate].CreateDelegate(GetType(EventHandler), f, t.GetMethod("FreedomCore_Load", BF)), EventHandler)
        AddHandler f.SizeChanged, CType([Delegate].CreateDelegate(GetType(EventHandler), f, t.GetMethod("FreedomCore_SizeChanged", BF)), EventHandler)
        f.myGongneng = iID
        f.Show()
        Return f
    End Function

    ''' <summary>Presses the left button at (x, y) on a control, or lets it go there.</summary>
    Private Shared Sub Mouse(ByVal c As Control, ByVal sEvent As String, ByVal x As Integer, ByVal y As Integer)
        GetType(Control).GetMethod(sEvent, BF).Invoke(c, New Object() {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    Private Shared Function Rows(ByVal sSQL As String) As DataTable
        Return DbTest.Rows(sSQL)
    End Function

    ''' <summary>
    ''' 新建功能: names the function, drags lblBeiyong1 12 right and 5 down, sets Beiyong1's value,
    ''' format, binding and 启用 in the attribute panel, shows the stock and voucher grids only, and
    ''' saves. Returns the new function's ID.
    ''' </summary>
    Private Shared Function DesignAndSave(ByVal sName As String, Optional ByRef ptLabel As Point = Nothing) As Integer
        Dim f = OpenDesigner(-1)
        P(Of TextBox)(f, "txtName").Text = sName
        P(Of TextBox)(f, "txtTiShi").Text = "入库单"
        Dim lbl = f.Controls.Find("lblBeiyong1", True)(0)
        Dim at As Point = lbl.Location
        Mouse(lbl, "OnMouseDown", 3, 3)
        Mouse(lbl, "OnMouseUp", 15, 8)
        ptLabel = lbl.Location
        Assert.Equal(at + New Size(12, 5), ptLabel)
        P(Of ComboBox)(f, "cbSXID").SelectedItem = "Beiyong1"
        Dim txtZhi = P(Of TextBox)(f, "txtSXzhi")
        txtZhi.Text = "V_Sum(JinE,DanJia)"
        Leave(txtZhi)
        P(Of ComboBox)(f, "cbSXgeshi").SelectedItem = "公式"
        Dim txtBD = P(Of TextBox)(f, "txtSXBangDing")
        txtBD.Text = "V_KM"
        Leave(txtBD)
        P(Of ComboBox)(f, "cbSXqiyong").SelectedItem = "False"
        P(Of CheckBox)(f, "ckbGongZi").Checked = False
        Click(f, "保存")
        f.Close()
        Return CInt(Rows("select ID from GongNengShu where Context='" & sName & "'").Rows(0)(0))
    End Function

    ''' <summary>A line of each of the function's templates (库存表, 工资表, 凭证表), as 修改功能 finds them.</summary>
    Private Shared Sub AddLines(ByVal iID As Integer)
        For Each sTable As String In {"GN_KuCun", "GN_GongZi", "GN_PZ"}
            DbTest.Exec("insert into " & sTable & " (GNSID,Hang,显示,编号,日期,摘要,科目,借方数量,借方金额,备用1) values (?,0,'True','BianHao','RiQi','Zhaiyao','JieFangKeMu','ShuLiang','JinE','Beiyong1')", iID)
        Next
    End Sub

    <Fact>
    Public Sub DesignedFunctionIsSavedToGongNengShuAndGongNeng()
        Dim sName As String = "设计" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim ptLabel As Point
        Dim iID As Integer = DesignAndSave(sName, ptLabel)

        Dim gns As DataRow = Rows("select * from GongNengShu where ID=" & iID).Rows(0)
        Assert.Equal("入库单", gns("TiShi"))
        Assert.True(CBool(gns("isGongNeng")))
        Assert.True(CBool(gns("KuCun")))
        Assert.False(CBool(gns("GongZi")))
        ' one GongNeng row per field of the design area, Beiyong1 as set in the attribute panel
        Dim gn As DataTable = Rows("select * from GongNeng where GNSID=" & iID)
        Assert.Equal(89, gn.Rows.Count)
        Dim b1 As DataRow = gn.Select("KJID='Beiyong1'")(0)
        Assert.Equal("V_Sum(JinE,DanJia)", b1("Zhi"))
        Assert.Equal("公式", b1("GeShi"))
        Assert.Equal("V_KM", b1("BangDing"))
        Assert.False(CBool(b1("QiYong")))
        Assert.Equal(FKG.myselfG.NianFen, CInt(b1("Nian")))
        Dim lbl As DataRow = gn.Select("KJID='lblBeiyong1'")(0)
        Assert.Equal(ptLabel, New Point(lbl("X"), lbl("Y")))
        Assert.Equal(0, Rows("select * from GN_KuCun where GNSID=" & iID).Rows.Count)
    End Sub

    <Fact>
    Public Sub SaveAsOfANewDesignUnderANameInUseKeepsItsOwnFieldsAndABlankSizeChangesNothing()
        Dim sName As String = "另存" & Guid.NewGuid.ToString("N").Substring(0, 8)
        DesignAndSave(sName)
        Dim f = OpenDesigner(-1)
        P(Of ComboBox)(f, "cbSXID").SelectedItem = "Beiyong1"
        Dim c = f.Controls.Find("Beiyong1", True)(0)
        Dim sz As Size = c.Size
        P(Of TextBox)(f, "txtSXW").Text = ""
        Leave(P(Of TextBox)(f, "txtSXH"))
        Assert.Equal(sz, c.Size)
        P(Of TextBox)(f, "txtName").Text = sName
        Click(f, "另存为")
        f.Close()
        Dim ids As DataTable = Rows("select ID from GongNengShu where Context='" & sName & "'")
        Assert.Equal(2, ids.Rows.Count)
        For Each r As DataRow In ids.Rows
            Assert.Equal(89, Rows("select * from GongNeng where GNSID=" & r(0)).Rows.Count)
        Next
    End Sub

    ''' <summary>Types field names into a template grid's line from its 日期 column on, as the user
    ''' does: each cell is edited and then left for the next.</summary>
    Private Shared Sub TypeLine(ByVal dgv As DataGridView, ByVal iRow As Integer, ByVal ParamArray fields() As String)
        For i As Integer = 0 To fields.Length - 1
            dgv.CurrentCell = dgv.Rows(iRow).Cells(2 + i)
            dgv.BeginEdit(True)
            dgv.EditingControl.Text = fields(i)
            dgv.CurrentCell = dgv.Rows(iRow).Cells(3 + i)
        Next
    End Sub

    <Fact>
    Public Sub LinesTypedIntoTheEmptyTemplatesAreSavedAndShownAgain()
        Dim sName As String = "录入" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim f = OpenDesigner(-1)
        P(Of TextBox)(f, "txtName").Text = sName
        For Each sGrid As String In {"dgvKuCun", "dgvPingZheng"}
            Dim dgv = P(Of DataGridView)(f, sGrid)
            TypeLine(dgv, 0, "RiQi", "Zhaiyao")
            TypeLine(dgv, 1, "RiQi", "JieFangKeMu")
        Next
        Click(f, "保存")
        f.Close()
        Assert.Empty(UI.Messages)
        Dim iID As Integer = CInt(Rows("select ID from GongNengShu where Context='" & sName & "'").Rows(0)(0))
        For Each sTable As String In {"GN_KuCun", "GN_PZ"}
            Assert.Equal({"RiQi Zhaiyao", "RiQi JieFangKeMu"}, Rows("select 日期,摘要 from " & sTable & " where GNSID=" & iID & " order by Hang").Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1)).ToArray())
        Next
        ' 修改功能 shows them again, the empty line to type into below
        f = OpenDesigner(iID)
        For Each sGrid As String In {"dgvKuCun", "dgvPingZheng"}
            Assert.Equal({"RiQi Zhaiyao", "RiQi JieFangKeMu", " "}, P(Of DataGridView)(f, sGrid).Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(2).Value.ToString & " " & r.Cells(3).Value.ToString).ToArray())
        Next
        f.Close()
    End Sub

    <Fact>
    Public Sub OpenedFunctionShowsItsDesignSavesItsTemplateAndSaveAsMakesACopy()
        Dim sName As String = "修改" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim iID As Integer = DesignAndSave(sName)
        AddLines(iID)
        Call New MDBReadWrite.MDBReadWrite(DbTest.ConStr).Write("update GongNengShu set KuCunSQL='日期,摘要 as 说明',KuCunPrint='日期,摘要' where ID=" & iID)

        Dim f = OpenDesigner(iID)
        Assert.Equal(sName, P(Of TextBox)(f, "txtName").Text)
        Dim b1 = CType(f.Controls.Find("Beiyong1", True)(0), Freedom.FKTextBox)
        Assert.Equal("V_Sum(JinE,DanJia)", b1.Text)
        Assert.False(b1.Visible)
        Assert.Equal("公式", b1.FKShuXing.GeShi)
        Assert.True(P(Of CheckBox)(f, "ckbKucun").Checked)
        Assert.Equal("RiQi", P(Of DataGridView)(f, "dgvKuCun").Rows(0).Cells(2).Value)
        ' each template's line now takes its amount from DanJia; 保存 writes the templates again
        For Each sGrid As String In {"dgvKuCun", "dgvGongzi", "dgvPingZheng"}
            P(Of DataGridView)(f, sGrid).Rows(0).Cells(9).Value = "DanJia"
        Next
        Click(f, "保存")
        For Each sTable As String In {"GN_KuCun", "GN_GongZi", "GN_PZ"}
            Dim kc As DataTable = Rows("select * from " & sTable & " where GNSID=" & iID)
            Assert.Equal(1, kc.Rows.Count)
            Assert.Equal({"DanJia", "RiQi", "Beiyong1"}, {CStr(kc.Rows(0)("借方金额")), CStr(kc.Rows(0)("日期")), CStr(kc.Rows(0)("备用1"))})
            Assert.True(CBool(kc.Rows(0)("显示")))
        Next
        Assert.Equal(89, Rows("select * from GongNeng where GNSID=" & iID).Rows.Count)

        P(Of TextBox)(f, "txtName").Text = sName & "副本"
        Click(f, "另存为")
        f.Close()
        Dim copy As DataRow = Rows("select * from GongNengShu where Context='" & sName & "副本'").Rows(0)
        Assert.NotEqual(iID, CInt(copy("ID")))
        Assert.Equal("日期,摘要 as 说明", copy("KuCunSQL"))
        Assert.Equal("日期,摘要", copy("KuCunPrint"))
        Assert.Equal(89, Rows("select * from GongNeng where GNSID=" & copy("ID")).Rows.Count)
        Assert.Equal(1, Rows("select * from GN_KuCun where GNSID=" & copy("ID")).Rows.Count)
        ' the original stays
        Assert.Equal(sName, Rows("select Context from GongNengShu where ID=" & iID).Rows(0)(0))
    End Sub

    <Fact>
    Public Sub NameInUseIsRefusedAndAMappingToNoFieldIsCleared()
        Dim sName As String = "重名" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim iID As Integer = DesignAndSave(sName)
        Dim f = OpenDesigner(-1)
        P(Of TextBox)(f, "txtName").Text = sName
        Click(f, "保存")
        f.Close()
        Assert.Contains("您输入的功能名称已经使用，请重新输入！", UI.Messages)
        Assert.Equal(1, Rows("select ID from GongNengShu where Context='" & sName & "'").Rows.Count)
        ' a grid cell must name a field of the design area
        AddLines(iID)
        f = OpenDesigner(iID)
        Dim dgv = P(Of DataGridView)(f, "dgvKuCun")
        dgv.CurrentCell = dgv.Rows(0).Cells(2)
        dgv.BeginEdit(True)
        dgv.EditingControl.Text = "NoSuchField"
        dgv.CurrentCell = dgv.Rows(0).Cells(3)
        Assert.Contains("您输入的不是正确的参数ID，请重新输入", UI.Messages)
        Assert.Equal("", dgv.Rows(0).Cells(2).Value.ToString)
        f.Close()
    End Sub

    <Fact>
    Public Sub ExportedFunctionImportsAgainAsTheSameFunction()
        Dim sName As String = "导出" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim iID As Integer = DesignAndSave(sName)
        AddLines(iID)
        Call New MDBReadWrite.MDBReadWrite(DbTest.ConStr).Write("update GongNengShu set KuCunSQL='日期,摘要',KuCunLK='10 20 ',KuCunPath='入库单.xls' where ID=" & iID)
        Dim sFile As String = Path.Combine(Path.GetTempPath(), sName & ".xml")

        Dim f = OpenDesigner(iID)
        AnswerFileDialog(sFile)
        Click(f, "功能导出")
        f.Close()
        Assert.True(File.Exists(sFile))

        ' 导入功能 as the main window opens it; its Load asks for the file before the form shows the function
        Dim s As New FKImportInFun.SelectGNS
        Dim sShown As String = ""
        Dim import As Action(Of FKImportInFun.SelectGNS) = Nothing
        import = Sub(d)
                     If d.Controls.Find("TextBox1", True)(0).Text = "" Then UI.OnShow(import) : Return
                     sShown = d.Controls.Find("TextBox1", True)(0).Text
                     d.BeginInvoke(New Action(
                         Sub()
                             Try
                                 CType(d.Controls.Find("btnImportin", True)(0), Button).PerformClick()
                             Finally
                                 CType(d.Controls.Find("btnExit", True)(0), Button).PerformClick()
                             End Try
                         End Sub))
                 End Sub
        UI.OnShow(import)
        AnswerFileDialog(sFile)
        s.ShowDialog()
        File.Delete(sFile)
        Assert.Equal(sName, sShown)

        Dim ids As DataTable = Rows("select ID from GongNengShu where Context='" & sName & "' order by ID")
        Assert.Equal(2, ids.Rows.Count)
        Dim iNew As Integer = CInt(ids.Rows(1)(0))
        Dim gOld As DataRow = Rows("select * from GongNengShu where ID=" & iID).Rows(0)
        Dim gNew As DataRow = Rows("select * from GongNengShu where ID=" & iNew).Rows(0)
        Assert.Equal(0, CInt(gNew("ParentID")))
        For Each c As DataColumn In gOld.Table.Columns
            If c.ColumnName.ToUpper <> "ID" AndAlso c.ColumnName.ToUpper <> "PARENTID" Then Assert.Equal(gOld(c.ColumnName), gNew(c.ColumnName))
        Next
        For Each sTable As String In {"GongNeng", "GN_KuCun", "GN_GongZi", "GN_PZ"}
            Dim tOld As DataTable = Rows("select * from " & sTable & " where GNSID=" & iID)
            Dim tNew As DataTable = Rows("select * from " & sTable & " where GNSID=" & iNew)
            Assert.Equal(tOld.Rows.Count, tNew.Rows.Count)
            Assert.NotEqual(0, tOld.Rows.Count)
            For i As Integer = 0 To tOld.Rows.Count - 1
                For Each c As DataColumn In tOld.Columns
                    If c.ColumnName.ToUpper <> "ID" AndAlso c.ColumnName.ToUpper <> "GNSID" Then Assert.Equal(tOld.Rows(i)(c.ColumnName), tNew.Rows(i)(c.ColumnName))
                Next
            Next
        Next
    End Sub

    <Fact>
    Public Sub DesignHelpShowsTheBasicRules()
        Dim f = OpenDesigner(-1)
        Dim sRules As String = ""
        UI.OnShow(Of Freedom.Help)(
            Sub(h)
                sRules = h.Controls.OfType(Of TextBox).First().Text
                h.Close()
            End Sub)
        Try
            Click(f, "基本规则")
        Finally
            f.Close()
        End Try
        Assert.Contains("功能名称不能为空", sRules)
    End Sub

    <Fact>
    Public Sub DisplayColumnsOfEachGridAreSavedAndReadBack()
        Dim iID As Integer = DesignAndSave("显示列" & Guid.NewGuid.ToString("N").Substring(0, 8))
        Dim f = OpenDesigner(iID)
        UI.OnShow(Of DRALETRA.DRALETRA)(
            Sub(d)
                Dim kx = CType(d.Controls.Find("dgvKX", True)(0), DataGridView)
                Dim xd = CType(d.Controls.Find("dgvXD", True)(0), DataGridView)
                For Each sLie As String In {"日期", "摘要"}
                    kx.CurrentCell = kx.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = sLie).Cells(0)
                    CType(d.Controls.Find("btnAdd", True)(0), Button).PerformClick()
                Next
                xd.Rows(1).Cells(2).Value = "说明"
                xd.Rows(1).Cells(3).Value = "2"
                xd.Rows(1).Cells(4).Value = "30"
                xd.Rows(1).Cells(5).Value = "2"
                ' 上移 keeps the column's width and decimals
                xd.CurrentCell = xd.Rows(1).Cells(1)
                CType(d.Controls.Find("btnTop", True)(0), Button).PerformClick()
                CType(d.Controls.Find("btnSave", True)(0), Button).PerformClick()
                CType(d.Controls.Find("btnClose", True)(0), Button).PerformClick()
            End Sub)
        Click(f, "库存显示列设置")
        Dim g As DataRow = Rows("select KuCunSQL,KuCunHeJi,KuCunLK,KuCunDot from GongNengShu where ID=" & iID).Rows(0)
        Assert.Equal("摘要 as 说明,日期", g("KuCunSQL"))
        Assert.Equal("21", g("KuCunHeJi"))
        Assert.Equal("30 5 ", g("KuCunLK"))
        Assert.Equal("2 -1 ", g("KuCunDot"))

        Dim sShown As String = ""
        Dim bHidden As Boolean
        UI.OnShow(Of DRALETRA.DRALETRA)(
            Sub(d)
                Dim xd = CType(d.Controls.Find("dgvXD", True)(0), DataGridView)
                sShown = String.Join("|", xd.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(",", Enumerable.Range(1, 5).Select(Function(i) CStr(r.Cells(i).Value)))))
                Dim kx = CType(d.Controls.Find("dgvKX", True)(0), DataGridView)
                bHidden = Not kx.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = "摘要").Visible
                d.Close()
            End Sub)
        Click(f, "库存显示列设置")
        ' 工资表 and 凭证表 keep lists of their own: each gets its first column
        For Each sGrid As String In {"工资", "凭证"}
            UI.OnShow(Of DRALETRA.DRALETRA)(
                Sub(d)
                    CType(d.Controls.Find("btnAdd", True)(0), Button).PerformClick()
                    CType(d.Controls.Find("btnSave", True)(0), Button).PerformClick()
                    d.Close()
                End Sub)
            Click(f, sGrid & "显示列设置")
        Next
        f.Close()
        Assert.Equal("摘要,说明,2,30,2|日期,,1,5,-1", sShown)
        Assert.True(bHidden)
        g = Rows("select GongZiSQL,PZSQL from GongNengShu where ID=" & iID).Rows(0)
        Assert.Equal(Rows("select * from 工资表 where 1<1").Columns(0).ColumnName, g("GongZiSQL"))
        Assert.Equal(Rows("select * from 凭证表 where 1<1").Columns(0).ColumnName, g("PZSQL"))
    End Sub

    <Fact>
    Public Sub DisplayColumnTotalsTakeOnly1To3()
        Dim sName As String = "合计" & Guid.NewGuid.ToString("N").Substring(0, 8)
        DbTest.Exec("insert into GongNengShu (Context,isGongNeng) values (?,'true')", sName)
        Dim d As New DRALETRA.DRALETRA With {.myTableName = "库存表", .myGongNengID = Rows("select ID from GongNengShu where Context='" & sName & "'").Rows(0)(0)}
        Dim sTotal As String = ""
        UI.OnShow(Of DRALETRA.DRALETRA)(
            Sub(x)
                ' after the tick, so that the message box it raises is answered
                x.BeginInvoke(New Action(
                    Sub()
                        Try
                            Dim xd = CType(x.Controls.Find("dgvXD", True)(0), DataGridView)
                            CType(x.Controls.Find("btnAdd", True)(0), Button).PerformClick()
                            xd.CurrentCell = xd.Rows(0).Cells(3)
                            xd.BeginEdit(True)
                            xd.EditingControl.Text = "9"
                            xd.CurrentCell = xd.Rows(0).Cells(4)
                            sTotal = CStr(xd.Rows(0).Cells(3).Value)
                        Finally
                            x.Close()
                        End Try
                    End Sub))
            End Sub)
        d.ShowDialog()
        Assert.Contains("合计设置列只可以输入""1，2，3""中的一个数字！", UI.Messages)
        Assert.Equal("1", sTotal)
    End Sub

    <Fact>
    Public Sub PrintSettingsOfEachGridAreSavedAndReadBack()
        Dim iID As Integer = DesignAndSave("打印" & Guid.NewGuid.ToString("N").Substring(0, 8))
        Dim f = OpenDesigner(iID)
        UI.OnShow(Of DRALETRA.FKPRT)(
            Sub(d)
                Dim kx = CType(d.Controls.Find("dgvKX", True)(0), DataGridView)
                For Each sLie As String In {"摘要", "科目"}
                    kx.CurrentCell = kx.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = sLie).Cells(0)
                    CType(d.Controls.Find("btnAdd", True)(0), Button).PerformClick()
                Next
                CType(d.Controls.Find("TextBox1", True)(0), TextBox).Text = "凭证.xls"
                CType(d.Controls.Find("btnSave", True)(0), Button).PerformClick()
                d.Close()
            End Sub)
        Click(f, "凭证打印设置")
        Dim g As DataRow = Rows("select PZPrint,PZPath from GongNengShu where ID=" & iID).Rows(0)
        Assert.Equal("摘要,科目", g("PZPrint"))
        Assert.Equal("凭证.xls", g("PZPath"))

        Dim sShown As String = ""
        UI.OnShow(Of DRALETRA.FKPRT)(
            Sub(d)
                Dim xd = CType(d.Controls.Find("dgvXD", True)(0), DataGridView)
                sShown = String.Join(",", xd.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value))) & "|" & CType(d.Controls.Find("TextBox1", True)(0), TextBox).Text
                d.Close()
            End Sub)
        Click(f, "凭证打印设置")
        ' 库存表 and 工资表 keep lists of their own: each gets its first column
        For Each sGrid As String In {"库存", "工资"}
            UI.OnShow(Of DRALETRA.FKPRT)(
                Sub(d)
                    CType(d.Controls.Find("btnAdd", True)(0), Button).PerformClick()
                    CType(d.Controls.Find("btnSave", True)(0), Button).PerformClick()
                    d.Close()
                End Sub)
            Click(f, sGrid & "打印设置")
        Next
        f.Close()
        Assert.Equal("摘要,科目|凭证.xls", sShown)
        g = Rows("select KuCunPrint,GongZiPrint from GongNengShu where ID=" & iID).Rows(0)
        Assert.Equal(Rows("select * from 库存表 where 1<1").Columns(0).ColumnName, g("KuCunPrint"))
        Assert.Equal(Rows("select * from 工资表 where 1<1").Columns(0).ColumnName, g("GongZiPrint"))
    End Sub

End Class
