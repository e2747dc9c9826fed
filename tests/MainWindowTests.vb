Imports System.Reflection
Imports Xunit

''' <summary>
''' The main window TelriLioMain as Login opens it after a good check (myselfG and the session row
''' in YHZhuangTai as Login leaves them, dlgLogin the login form): its function and report trees,
''' the menu the user's rights build, the tiles of the main screen, 打造主界面 and the session.
''' Functions and reports of the tests are of the year 2091 (GongNengShu.Nian, ZDYBB.Biao).
''' </summary>
Public Class MainWindowTests
    Implements IDisposable

    ''' <summary>
    ''' Lets Fld, Raise, the OnTick calls and the FormClosed handler lookup reach private and
    ''' protected instance members of the forms as well as public ones.
    ''' </summary>
    Private Const BF As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    ''' <summary>
    ''' The constructor deletes every function, report and right filed under this year before each
    ''' test, so each test sees only the rows it writes itself.
    ''' </summary>
    Private Const NIAN As Integer = 2091
    ''' <summary>
    ''' The BackupPath setting as it was found; the constructor blanks it and Dispose writes it
    ''' back.
    ''' </summary>
    Private ReadOnly sBackupPath As String
    ''' <summary>
    ''' Every main window Open made, so Dispose can close each one with its program-ending handler
    ''' removed first.
    ''' </summary>
    Private ReadOnly lOpen As New List(Of Form)

    ''' <summary>
    ''' Runs before each test: it resets the UI recorder, logs in, and sets up the account-info row
    ''' and the session row. It then clears the trees, rights, tiles and layout, so tests do not
    ''' depend on one another.
    ''' </summary>
    Public Sub New()
        UI.Reset()
        DbTest.LogIn()
        ' The columns are added without a type, so they are String columns and each value below is
        ' stored as its text.
        Dim t As New DataTable
        For Each c As String In {"VIP", "userLoginID", "VIPMaturitydate", "freeEndDate", "LoginNumber"}
            t.Columns.Add(c)
        Next
        ' Values go in column order: VIP False, login ID, no VIP maturity date, a free end date a
        ' year ahead, and a login count of 5.
        FKG.myselfG.YunUserInfo = t.Rows.Add(False, "10001", "", Today.AddYears(1), 5)
        ' The function tree opens one function at a time, guarded by this flag, so each test
        ' starts with it cleared.
        FKG.myselfG.isOpendedGN = False
        DbTest.Exec("delete from YHZhuangTai where YongHuName='admin'")
        ' The session row carries this machine's name and LoginTime = myselfG.dLogin; the timer
        ' job moves LoginTime away from this value to stand for another sign-in.
        DbTest.Exec("insert into YHZhuangTai (YongHuName,YHMAC,A_JBID,LoginTime) values ('admin',?,'-1',?)", My.Computer.Name, FKG.myselfG.dLogin)
        ' no automatic backup from these windows
        sBackupPath = FKG.myselfG.getSetupStr("BackupPath")
        FKG.myselfG.setSetupStr("", "BackupPath")
        ' Rights go before the rows they point to, because the subquery finds their IDs through
        ' those rows; reversing the order would leave the rights behind.
        DbTest.Exec("delete from YongHuQuanXian where YongHuQuanXian in (select ID from GongNengShu where Nian=" & NIAN & ")")
        DbTest.Exec("delete from GongNengShu where Nian=" & NIAN)
        DbTest.Exec("delete from BaoBiaoQuanXian where YongHuQuanXian in (select ID from ZDYBB where Biao='" & NIAN & "')")
        DbTest.Exec("delete from ZDYBB where Biao='" & NIAN & "'")
        ' Tiles and main-screen layouts are cleared for every user, so the main screen starts
        ' empty unless a test writes DTZT and MCBtn rows.
        DbTest.Exec("delete from MCBtn")
        DbTest.Exec("delete from DTZT")
    End Sub

    ''' <summary>
    ''' Closes dialogs first, then the main windows. Each main window has its FormClosed handler
    ''' removed so that closing it cannot end the test process.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList takes a copy, because closing a form changes OpenForms while it is being
        ' enumerated.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not TypeOf f Is TelriLio.TelriLioMain AndAlso f.Visible Then f.Close()
        Next
        For Each f As Form In lOpen
            ' A window a test already closed and disposed is skipped.
            If f.IsDisposed Then Continue For
            ' the main window ends the program when it closes (FormClosed: End)
            Dim ev As EventInfo = GetType(Form).GetEvent("FormClosed")
            ' A delegate bound to the same form and the same method compares equal to the one the
            ' form attached, so RemoveEventHandler detaches it.
            ev.RemoveEventHandler(f, [Delegate].CreateDelegate(GetType(FormClosedEventHandler), f, f.GetType().GetMethod("TelriLioMain_FormClosed", BF)))
            ' Closing the main window asks first; Yes lets it close, whereas No keeps it open, as
            ' the session test shows.
            UI.Answer(DialogResult.Yes)
            f.Close()
            f.Dispose()
        Next
        ' Lets the messages queued by the closes run before the backup setting is restored.
        UI.Pump()
        FKG.myselfG.setSetupStr(sBackupPath, "BackupPath")
    End Sub

    Private Shared Function Fld(ByVal o As Object, ByVal sName As String) As Object
        ' GetField gives Nothing for an unknown name, so a misspelt name fails here with a
        ' NullReferenceException.
        Return o.GetType().GetField(sName, BF).GetValue(o)
    End Function

    ''' <summary>Raises a control's event as the user does (OnDoubleClick, OnKeyDown …).</summary>
    Private Shared Sub Raise(ByVal c As Control, ByVal sOn As String, ByVal e As EventArgs)
        ' Looks up the On method whose single parameter is exactly e's type. OnDoubleClick is
        ' found with EventArgs and OnKeyDown with KeyEventArgs. Calling it fires the event's
        ' handlers without the control needing focus or a real input message.
        c.GetType().GetMethod(sOn, BF, Nothing, {e.GetType()}, Nothing).Invoke(c, {e})
    End Sub

    ''' <summary>The main window as Login.OK_Click opens it.</summary>
    Private Function Open() As TelriLio.TelriLioMain
        ' The login form is made but never shown; only its company label and user box are filled,
        ' from myselfG.
        Dim lg As New TelriLio.Login
        P(Of Label)(lg, "lblQiyeming").Text = FKG.myselfG.QiYeMingCheng
        P(Of ComboBox)(lg, "txtYongHu").Text = FKG.myselfG.YongHu
        Dim f As New TelriLio.TelriLioMain
        f.dlgLogin = lg
        ' Added before Show, so a window whose loading throws is still cleaned up in Dispose.
        lOpen.Add(f)
        f.Show()
        ' Lets messages posted while the window loads run before the test looks at it.
        UI.Pump()
        Return f
    End Function

    ''' <summary>A GongNengShu row of the tests' year; returns its ID.</summary>
    Private Function GN(ByVal sText As String, ByVal iParent As Integer, ByVal bGongNeng As Boolean, Optional ByVal bRight As Boolean = False) As Integer
        ' Index and the counters are fixed at 0; ParentID 1 is the root the tests hang their nodes
        ' under.
        DbTest.Exec("insert into GongNengShu (Nian,ConText,ParentID,[Index],isGongNeng,PZSCFS,DJZhangShu) values (?,?,?,0,?,0,0)", NIAN, sText, iParent, bGongNeng)
        ' The new row's ID is taken as the year's largest ID, which relies on IDs increasing with
        ' each insert.
        Dim id As Integer = DbTest.Rows("select max(ID) from GongNengShu where Nian=" & NIAN).Rows(0)(0)
        ' bRight grants the logged-in user the right to the new node, which is what lets it show
        ' in the tree.
        If bRight Then DbTest.Exec("insert into YongHuQuanXian (YongHuID,YongHuQuanXian) values (?,?)", FKG.myselfG.YongHuID, id)
        Return id
    End Function

    ''' <summary>A ZDYBB row (folder or report) of the tests' year; returns its ID.</summary>
    Private Function BB(ByVal sText As String, ByVal iParent As Integer, ByVal bBaoBiao As Boolean, Optional ByVal bRight As Boolean = False) As Integer
        ' Biao is text here, so the year is written as its string.
        DbTest.Exec("insert into ZDYBB (ConText,ParentID,[Index],isBaoBiao,Biao) values (?,?,0,?,?)", sText, iParent, bBaoBiao, NIAN.ToString)
        ' Unlike GN, the largest ID is taken over the whole table, not only the tests' year.
        Dim id As Integer = DbTest.Rows("select max(ID) from ZDYBB").Rows(0)(0)
        If bRight Then DbTest.Exec("insert into BaoBiaoQuanXian (YongHuID,YongHuQuanXian) values (?,?)", FKG.myselfG.YongHuID, id)
        Return id
    End Function

    Private Shared Function Node(ByVal tv As TreeView, ByVal id As Integer) As TreeNode
        ' Nodes are keyed by their ID's text; searchAllChildren True looks through every level of
        ' the tree.
        Dim a() As TreeNode = tv.Nodes.Find(id.ToString, True)
        ' Gives Nothing when the node is absent, so tests can assert that a node was left out.
        Return If(a.Length = 0, Nothing, a(0))
    End Function

    Private Shared Function Owned(Of T As Form)(ByVal f As Form) As T
        ' Searches every open form for the first visible one of type T, or gives Nothing if there
        ' is none.
        Return Application.OpenForms.OfType(Of T).FirstOrDefault(Function(x) x.Visible)
    End Function

    <Fact>
    Public Sub MenuIsDrawnAtTheTopAndItsDropDownsShowTheirItems()
        Dim f As TelriLio.TelriLioMain = Open()
        Dim ms As MenuStrip = P(Of MenuStrip)(f, "msZDY")
        ' The menu must sit at the window's top and end within its client height.
        Assert.Equal(0, ms.Top)
        Assert.True(ms.Bottom <= ms.Parent.Height)
        ' As admin, all nine top menus show, including 管理员工具.
        Assert.Equal({"系统设置", "功能管理", "报表输出", "期末处理", "年度处理", "高级功能", "定制开发", "帮助", "管理员工具"}, ms.Items.Cast(Of ToolStripItem).Select(Function(x) x.Text).ToArray())
        ' Index 7 is 帮助.
        Dim hb As ToolStripMenuItem = CType(ms.Items(7), ToolStripMenuItem)
        hb.ShowDropDown()
        UI.Pump()
        Assert.True(hb.DropDown.Visible)
        ' The empty text is the separator; only visible items are listed.
        Assert.Equal({"简介", "使用流程", "功能设计", "", "注册", "关于"}, hb.DropDownItems.Cast(Of ToolStripItem).Where(Function(x) x.Visible).Select(Function(x) x.Text).ToArray())
        hb.HideDropDown()
    End Sub

    <Fact>
    Public Sub FunctionTreeShowsTheUsersFunctionsAndOpensOneAtATime()
        ' 材料 is a folder holding one function the user may use and one the user may not; 工资 holds
        ' only a function without a right.
        Dim iA As Integer = GN("材料", 1, False)
        Dim iF1 As Integer = GN("材料入库", iA, True, True)
        Dim iF2 As Integer = GN("材料出库", iA, True)
        Dim iB As Integer = GN("工资", 1, False)
        GN("工资录入", iB, True)
        Dim f As TelriLio.TelriLioMain = Open()
        Dim tv As TreeView = P(Of TreeView)(f, "Fkgns1")
        ' the function the user holds a right to, in its folder; a folder left empty goes
        Assert.Equal(iA.ToString, Node(tv, iF1).Parent.Name)
        Assert.Null(Node(tv, iF2))
        Assert.Null(Node(tv, iB))
        ' a folder opens nothing; Enter on the function opens its window
        tv.SelectedNode = Node(tv, iA)
        ' A double click on a folder must open no function window.
        Raise(tv, "OnDoubleClick", EventArgs.Empty)
        Assert.Null(Owned(Of FKGN.FKGN)(f))
        tv.SelectedNode = Node(tv, iF1)
        Raise(tv, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        UI.Pump()
        Dim g As FKGN.FKGN = Owned(Of FKGN.FKGN)(f)
        ' CObj makes both arrays Object arrays, so the ID and the name compare element by element.
        Assert.Equal({CObj(iF1), "材料入库"}, {Fld(g, "iGongnengID"), Fld(g, "sGongnengName")})
        Assert.True(FKG.myselfG.isOpendedGN)
        ' one function at a time, until its window closes
        Raise(tv, "OnDoubleClick", EventArgs.Empty)
        Assert.Equal(1, Application.OpenForms.OfType(Of FKGN.FKGN).Count)
        g.Close()
        Assert.False(FKG.myselfG.isOpendedGN)
        Raise(tv, "OnDoubleClick", EventArgs.Empty)
        UI.Pump()
        Assert.NotNull(Owned(Of FKGN.FKGN)(f))
        ' None of these steps may show a message.
        Assert.Empty(UI.Messages)
    End Sub

    <Fact>
    Public Sub TreesHiddenByTheDesignerShowAtTheLeftEdgeAndHideOverTheScreen()
        Dim f As TelriLio.TelriLioMain = Open()
        Dim sc As SplitContainer = P(Of SplitContainer)(f, "SplitContainer")
        ' The left tree takes a quarter of the window's width.
        Assert.Equal(CInt(f.Width * 0.25), sc.SplitterDistance)
        ' 隐藏左侧树状图 in 打造主界面
        P(Of ToolStripMenuItem)(f, "打造主界面").PerformClick()
        Dim cb As CheckBox = P(Of CheckBox)(Owned(Of JALVILIX.JALVILIX)(f), "cbHide")
        ' Clicks the designer's hide-tree box, so the next main window opens with its tree hidden.
        Raise(cb, "OnClick", EventArgs.Empty)
        Try
            Dim g As TelriLio.TelriLioMain = Open()
            sc = P(Of SplitContainer)(g, "SplitContainer")
            Assert.Equal(0, sc.SplitterDistance)
            ' A mouse move at x = 2, y = 200 near the left edge brings the tree back to a quarter
            ' of the width.
            Raise(sc, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 2, 200, 0))
            Assert.Equal(CInt(g.Width * 0.25), sc.SplitterDistance)
            ' Moving onto the main screen's panel hides the tree again.
            Raise(P(Of TableLayoutPanel)(g, "tlpDi"), "OnMouseEnter", EventArgs.Empty)
            Assert.Equal(0, sc.SplitterDistance)
        Finally
            ' The second click restores the setting; the assertion after it checks that HideTree
            ' in FKConfig.xml reads False again, leaving the suite as it found it.
            Raise(cb, "OnClick", EventArgs.Empty)
        End Try
        Assert.Equal("False", New FKSetting.XMLRWer(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(TelriLio.TelriLioMain).Assembly.Location), "FKConfig.xml"), True, "config", False).Read("HideTree", "name", "config"))
    End Sub

    <Fact>
    Public Sub ReportTreeShowsTheUsersReportsBehindTheLicence()
        Dim iA As Integer = BB("月报", 1, False)
        Dim iR1 As Integer = BB("材料月报", iA, True, True)
        Dim iR2 As Integer = BB("工资月报", iA, True)
        Dim f As TelriLio.TelriLioMain = Open()
        Dim tv As TreeView = P(Of TreeView)(f, "FKBBS")
        ' The report the user holds a right to sits in its folder, and the other report is left
        ' out.
        Assert.Equal(iA.ToString, Node(tv, iR1).Parent.Name)
        Assert.Null(Node(tv, iR2))
        ' the report window checks the licence when it is made, and refuses here: nothing opens
        tv.SelectedNode = Node(tv, iR1)
        ' Both Enter and a double click are tried on the report.
        Raise(tv, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Raise(tv, "OnDoubleClick", EventArgs.Empty)
        UI.Pump()
        Assert.Null(Owned(Of TORNETIA.TORNETIA)(f))
        ' The refusal is silent: no message is shown.
        Assert.Empty(UI.Messages)
    End Sub

    <Fact>
    Public Sub MenuHoldsTheItemsOfTheUsersLevelAndRights()
        ' Rights first, then the user, so no rights row is left pointing at a removed user.
        DbTest.Exec("delete from YongHuCDQX where YongHuID in (select YongHuID from YongHu where YongHuName='mwuser')")
        DbTest.Exec("delete from YongHu where YongHuName='mwuser'")
        ' A level-0 user whose password is stored with pwdencrypt.
        DbTest.Exec("insert into YongHu (YongHuName,YongHuMiMa,YongHuJiBie) values ('mwuser',pwdencrypt('1'),0)")
        Dim id As Integer = DbTest.Rows("select YongHuID from YongHu where YongHuName='mwuser'").Rows(0)(0)
        ' Menu rights are named by item text; 分割线 stands for a separator.
        For Each s As String In {"重新登录", "分割线", "退出系统", "关于", "单证审核", "其他功能"}
            DbTest.Exec("insert into YongHuCDQX (YongHuID,CDQuanXian) values (?,?)", id, s)
        Next
        ' The window builds its menu for the user in myselfG, so myselfG is switched to the new
        ' user before Open.
        FKG.myselfG.YongHuID = id
        FKG.myselfG.YongHu = "mwuser"
        Dim f As TelriLio.TelriLioMain = Open()
        Dim ms As MenuStrip = P(Of MenuStrip)(f, "msZDY")
        ' Joins the texts of a top menu's items with "|", writing each separator as "-".
        Dim Items = Function(i As Integer) String.Join("|", CType(ms.Items(i), ToolStripMenuItem).DropDownItems.Cast(Of ToolStripItem).Select(Function(x) If(TypeOf x Is ToolStripSeparator, "-", x.Text)))
        ' the top menus of level 0 in their order (管理员工具 is for level 4), with the items the user may use
        Assert.Equal({"系统设置", "功能管理", "报表输出", "期末处理", "年度处理", "高级功能", "定制开发", "帮助"}, ms.Items.Cast(Of ToolStripItem).Select(Function(x) x.Text).ToArray())
        Assert.Equal("重新登录|-|-|退出系统", Items(0))
        Assert.Equal("-|凭证审核", Items(3))
        Assert.Equal("-|关于", Items(7))
        ' 功能管理 keeps only its separators, because the user holds no right to any of its items.
        Assert.Equal("-|-|-", Items(1))
        ' the menu items are the window's own: 关于 shows the about box
        Dim sName As String = Nothing
        UI.OnShow(Of TelriLio.AboutBox1)(Sub(a)
                                              sName = P(Of Label)(a, "LabelProductName").Text
                                              P(Of Button)(a, "OKButton").PerformClick()
                                          End Sub)
        ' Item 1 of 帮助, after its separator, is 关于.
        CType(ms.Items(7), ToolStripMenuItem).DropDownItems(1).PerformClick()
        Assert.Equal("TelriLio", sName)
    End Sub

    <Fact>
    Public Sub AboutAndIntroductionShowTheProgramFromItsConfig()
        Dim f As TelriLio.TelriLioMain = Open()
        ' An array, so the handlers can store what each dialog showed.
        Dim s() As String = {Nothing, Nothing}
        UI.OnShow(Of TelriLio.AboutBox1)(Sub(a)
                                              s(0) = a.Text & "|" & P(Of Label)(a, "LabelCopyright").Text
                                              P(Of Button)(a, "OKButton").PerformClick()
                                          End Sub)
        UI.OnShow(Of TelriLio.Dialog1)(Sub(d)
                                            s(1) = d.Text & "|" & P(Of TextBox)(d, "txtJianJie").Lines(0)
                                            P(Of Button)(d, "OK_Button").PerformClick()
                                        End Sub)
        P(Of ToolStripMenuItem)(f, "关于").PerformClick()
        P(Of ToolStripMenuItem)(f, "简介").PerformClick()
        ' config.txt: field 2 the title, fields 9 and 10 the product and its copyright
        Assert.Equal({"关于 TelriLio|TelriLio", "简介|TelriLio"}, s)
    End Sub

    <Fact>
    Public Sub FunctionTreeManagerAddsRenamesMovesAndDeletesNodes()
        Dim iA As Integer = GN("材料", 1, False)
        Dim iFn As Integer = GN("材料入库", iA, True, True)
        Dim iE As Integer = GN("空节点", 1, False)
        ' A JiBenCaoZuo row of the function marks it as in use, which is what makes its deletion
        ' fail later.
        DbTest.Exec("insert into JiBenCaoZuo (A_ID,A_GNSID,Nian,删除) values (?,?,?,false)", Guid.NewGuid.ToString, iFn, NIAN)
        Dim f As TelriLio.TelriLioMain = Open()
        ' Set after Open, so the tree manager works on the tests' year.
        FKG.myselfG.NianFen = NIAN
        Dim r As New List(Of String)
        ' the dialog's own messages are answered while it runs: its work is posted to its window
        UI.OnShow(Of FKGNS.GNSGL)(Sub(g) g.BeginInvoke(New MethodInvoker(
            Sub()
                Dim tv As TreeView = P(Of TreeView)(g, "Fkgns1")
                Dim Click = Sub(b As String) P(Of Button)(g, b).PerformClick()
                tv.SelectedNode = Node(tv, iA)
                Click("btnNew")
                ' A new node is added under the selected folder with the text 新建节点.
                Dim nNew As TreeNode = Node(tv, iA).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "新建节点")
                Dim iNew As Integer = CInt(nNew.Name)
                tv.SelectedNode = nNew
                ' Raising the label edit renames the node to 半成品, as an edit in the tree would.
                Raise(tv, "OnAfterLabelEdit", New NodeLabelEditEventArgs(nNew, "半成品"))
                ' cut the function and paste it under the new node
                tv.SelectedNode = Node(tv, iFn)
                Click("btnUp")
                ' Records whether cutting removed the function from the tree.
                r.Add(If(Node(tv, iFn) Is Nothing, "cut", "kept"))
                tv.SelectedNode = Node(tv, iNew)
                Click("btnDown")
                r.Add(Node(tv, iFn).Parent.Name = iNew.ToString)
                ' a function in use stays; an empty node goes
                tv.SelectedNode = Node(tv, iFn)
                ' Each answer is queued before its click, since the delete asks a Yes/No question
                ' first.
                UI.Answer(DialogResult.Yes)
                Click("btnDel")
                tv.SelectedNode = Node(tv, iE)
                UI.Answer(DialogResult.Yes)
                Click("btnDel")
                Click("btnExit")
            End Sub)))
        ' Opens the manager; the call returns once btnExit has closed the dialog.
        P(Of ToolStripMenuItem)(f, "功能树管理").PerformClick()
        ' Removes the in-use mark so the tests' rows can be deleted next time.
        DbTest.Exec("delete from JiBenCaoZuo where Nian=" & NIAN)
        Assert.Equal({"cut", "True"}, r)
        ' Messages(1), the second message, is the refusal to delete the function in use.
        Assert.Equal("你选择的功能节点已经使用,无法删除!", UI.Messages(1))
        Dim t As DataTable = DbTest.Rows("select ID,ConText,ParentID from GongNengShu where Nian=" & NIAN & " order by ID")
        ' Ordered by ID, the rows are the folder, the function and the new node, since the empty
        ' node was deleted; the third row is therefore the new node.
        Dim iNew2 As String = t.Rows(2)(0).ToString
        ' The function now hangs under the new node, and the new node under 材料. For example, with
        ' IDs 10, 11 and 13 this reads 10:材料:1, 11:材料入库:13, 13:半成品:10.
        Assert.Equal({iA & ":材料:1", iFn & ":材料入库:" & iNew2, iNew2 & ":半成品:" & iA},
                     t.Rows.Cast(Of DataRow).Select(Function(x) x(0) & ":" & x(1) & ":" & x(2)).ToArray())
        ' the main window's tree is loaded again
        Assert.Equal("半成品", Node(P(Of TreeView)(f, "Fkgns1"), iFn).Parent.Text)
    End Sub

    <Fact>
    Public Sub ReportTreeManagerAddsRenamesMovesAndDeletesNodes()
        Dim iA As Integer = BB("月报", 1, False)
        Dim iR As Integer = BB("材料月报", iA, True, True)
        Dim f As TelriLio.TelriLioMain = Open()
        Dim r As New List(Of String)
        UI.OnShow(Of FKBBSGL.BBSGL)(Sub(g) g.BeginInvoke(New MethodInvoker(
            Sub()
                Dim tv As TreeView = P(Of TreeView)(g, "Fkgns1")
                Dim Click = Sub(b As String) P(Of Button)(g, b).PerformClick()
                tv.SelectedNode = Node(tv, iA)
                Click("btnNew")
                Dim nNew As TreeNode = Node(tv, iA).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "新建节点")
                Dim iNew As Integer = CInt(nNew.Name)
                tv.SelectedNode = nNew
                Raise(tv, "OnAfterLabelEdit", New NodeLabelEditEventArgs(nNew, "季报"))
                tv.SelectedNode = Node(tv, iR)
                Click("btnUp")
                tv.SelectedNode = Node(tv, iNew)
                Click("btnDown")
                ' Records the new node's text and the report's ParentID minus the new node's ID,
                ' which is 0 once the report has been pasted under it.
                r.Add(DbTest.Rows("select ConText from ZDYBB where ID=" & iNew).Rows(0)(0) & ":" & (DbTest.Rows("select ParentID from ZDYBB where ID=" & iR).Rows(0)(0) - iNew))
                ' the report (asked first), then its emptied folder
                tv.SelectedNode = Node(tv, iR)
                UI.Answer(DialogResult.Yes)
                Click("btnDel")
                tv.SelectedNode = Node(tv, iNew)
                ' No answer is queued, because deleting the emptied folder asks nothing.
                Click("btnDel")
                ' Both nodes must be gone, and with the report its rights rows.
                r.Add(DbTest.Rows("select count(*) from ZDYBB where ID in (" & iR & "," & iNew & ")").Rows(0)(0) & ":" & DbTest.Rows("select count(*) from BaoBiaoQuanXian where YongHuQuanXian=" & iR).Rows(0)(0))
                Click("btnExit")
            End Sub)))
        P(Of ToolStripMenuItem)(f, "报表树管理").PerformClick()
        Assert.Equal({"季报:0", "0:0"}, r)
        ' Only the report's delete asked a question.
        Assert.Equal({"你确定要删除选中的报表吗?"}, UI.Messages)
        ' The main window's report tree was loaded again, so 月报 is left empty.
        Assert.Equal(0, Node(P(Of TreeView)(f, "FKBBS"), iA).Nodes.Count)
    End Sub

    <Fact>
    Public Sub TilesLaidOutFromDTZTRunTheirCommandFunctionOrReport()
        ' A function the user may use, and a report the user may not use.
        Dim iFn As Integer = GN("材料入库", 1, True, True)
        Dim iR As Integer = BB("材料月报", 1, True)
        ' Picture paths in the rows are relative, such as \Pictrue\mwtile.png, and resolve under
        ' FKData beside the program.
        Dim sPic As String = IO.Path.Combine(Application.StartupPath, "FKData", "Pictrue")
        IO.Directory.CreateDirectory(sPic)
        Using b As New Bitmap(4, 4)
            b.Save(IO.Path.Combine(sPic, "mwtile.png"), Imaging.ImageFormat.Png)
        End Using
        ' Two rows and three columns. MCZT gives row sizes and column sizes, split by a comma, so
        ' the third column is 50.
        DbTest.Exec("insert into DTZT (UserID,MCHANG,MCLIE,MCZT,GNDT,GNZT,BBDT,BBZT,MMZT,MCDT) values (?,2,3,'40 60,20 30 50','\Pictrue\mwtile.png','','\Pictrue\mwtile.png','','','\Pictrue\mwtile.png')", FKG.myselfG.YongHuID)
        For Each t As Object() In {New Object() {"关于", "菜单命令", 0, 0, "\Pictrue\mwtile.png"}, New Object() {"其他功能", "菜单命令", 0, 1, "\Pictrue\mwtile.png"},
                                   New Object() {"材料入库", "功能树", iFn, 2, "\Pictrue\mwtile.png"}, New Object() {"材料月报", "报表树", iR, 0, "\Pictrue\mwtile.png"}}
            ' Arguments map t(3) to ICOLUMN and t(4) to btnDT. IROW is 1 for the report and 0
            ' otherwise, so 材料入库 lands in column 2, row 0.
            DbTest.Exec("insert into MCBtn (UserID,BTNNAME,BTNTEXT,Tab,btnSize,btnDT,btnZT,btnAlign,ICOLUMN,IROW,BtnType,GNBBID,GNBBName) values (?,?,?,'','80',?,'','中中',?,?,?,?,?)",
                        FKG.myselfG.YongHuID, t(0), t(0), t(4), t(3), If(t(0) = "材料月报", 1, 0), t(1), t(2), t(0))
        Next
        Dim f As TelriLio.TelriLioMain
        Try
            ' The picture is deleted even if Open throws. The assertions below that the images are
            ' set show they were loaded while the window opened.
            f = Open()
        Finally
            IO.File.Delete(IO.Path.Combine(sPic, "mwtile.png"))
        End Try
        Dim tlp As TableLayoutPanel = P(Of TableLayoutPanel)(f, "tlpMainControl")
        Assert.Equal({2, 3}, {tlp.RowCount, tlp.ColumnCount})
        ' A column size of 50 becomes half the panel's width; for example, a width of 800 gives
        ' 400.
        Assert.Equal(CSng(tlp.Width * 50 / 100), tlp.ColumnStyles(2).Width)
        Dim Tile = Function(s As String) CType(tlp.Controls(s), Label)
        Assert.Equal({"关于", "MiddleCenter"}, {Tile("关于").Text, Tile("关于").TextAlign.ToString})
        Assert.Equal(New TableLayoutPanelCellPosition(2, 0), tlp.GetPositionFromControl(Tile("材料入库")))
        ' the pictures of the tile, the trees and the main screen
        Assert.NotNull(Tile("关于").BackgroundImage)
        Assert.NotNull(P(Of NewControls.TreeViewWithPaint)(f, "Fkgns1").BackGroundImage)
        Assert.NotNull(P(Of NewControls.TreeViewWithPaint)(f, "FKBBS").BackGroundImage)
        Assert.NotNull(P(Of TableLayoutPanel)(f, "tlpDi").BackgroundImage)
        ' The tile's width before the click, which the click must not change.
        Dim w As Integer = Tile("关于").Width
        ' a Private menu handler and 其他功能_Click_1
        Dim bAbout As Boolean = False
        UI.OnShow(Of TelriLio.AboutBox1)(Sub(a)
                                              bAbout = True
                                              a.Close()
                                          End Sub)
        Raise(Tile("关于"), "OnClick", EventArgs.Empty)
        Assert.True(bAbout)
        Assert.Equal(w, Tile("关于").Width)
        Raise(Tile("其他功能"), "OnClick", EventArgs.Empty)
        ' The 其他功能 tile opens the OtherMain window.
        Assert.NotNull(Owned(Of Other.OtherMain)(f))
        ' the function the user holds a right to
        Raise(Tile("材料入库"), "OnClick", EventArgs.Empty)
        UI.Pump()
        Assert.Equal(CObj(iFn), Fld(Owned(Of FKGN.FKGN)(f), "iGongnengID"))
        ' a report the user holds no right to
        Raise(Tile("材料月报"), "OnClick", EventArgs.Empty)
        ' The report tile checks the user's right and refuses with this message.
        Assert.Equal({"您无权使用该报表!"}, UI.Messages)
    End Sub

    <Fact>
    Public Sub MainScreenDesignerSavesTilesCellSizesPicturesAndFonts()
        ' A temp folder holding main.png both at its top and under Pictrue; PicturePath points to
        ' it during the test.
        Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "mwpic")
        IO.Directory.CreateDirectory(IO.Path.Combine(sDir, "Pictrue"))
        Using b As New Bitmap(4, 4)
            b.Save(IO.Path.Combine(sDir, "Pictrue", "main.png"), Imaging.ImageFormat.Png)
            b.Save(IO.Path.Combine(sDir, "main.png"), Imaging.ImageFormat.Png)
        End Using
        Dim sOld As String = FKG.myselfG.getSetupStr("PicturePath")
        FKG.myselfG.setSetupStr(sDir, "PicturePath")
        Try
            Dim f As TelriLio.TelriLioMain = Open()
            P(Of ToolStripMenuItem)(f, "打造主界面").PerformClick()
            Dim j As JALVILIX.JALVILIX = Owned(Of JALVILIX.JALVILIX)(f)
            ' A main screen of four rows and three columns.
            P(Of NumericUpDown)(j, "NumericUpDown1").Value = 4
            P(Of NumericUpDown)(j, "NumericUpDown2").Value = 3
            ' The cell-size dialog that Button2 opens gets one size per row and per column, saved
            ' as "10 20 30 40,20 30 50".
            UI.OnShow(Of JALVILIX.SetCellSize)(Sub(s)
                                                    Dim gr As DataGridView = P(Of DataGridView)(s, "dgvRow")
                                                    Dim gc As DataGridView = P(Of DataGridView)(s, "dgvCol")
                                                    For i As Integer = 0 To 3
                                                        gr.Rows(i).Cells(1).Value = {10, 20, 30, 40}(i)
                                                    Next
                                                    For i As Integer = 0 To 2
                                                        gc.Rows(i).Cells(1).Value = {20, 30, 50}(i)
                                                    Next
                                                    P(Of Button)(s, "OK_Button").PerformClick()
                                                End Sub)
            P(Of Button)(j, "Button2").PerformClick()
            ' each picture drop-down copies the chosen file to Pictrue and shows it
            For Each c As String() In {New String() {"cbMCDT", "tlpMain"}, New String() {"cbGNSDT", "tvGNS"}, New String() {"cbBBSDT", "tvBBS"}}
                ' Queues the file the next open-file dialog returns, before the drop-down opens
                ' it.
                AnswerFileDialog(IO.Path.Combine(sDir, "main.png"))
                Raise(P(Of ComboBox)(j, c(0)), "OnDropDown", EventArgs.Empty)
                ' The path is stored relative to PicturePath.
                Assert.Equal("\Pictrue\main.png", P(Of ComboBox)(j, c(0)).Text)
                Dim o As Object = P(Of Object)(j, c(1))
                Assert.NotNull(If(TypeOf o Is TableLayoutPanel, CType(o, Control).BackgroundImage, CType(o, NewControls.TreeViewWithPaint).BackGroundImage))
            Next
            ' the tree and menu fonts as the font dialogs write them, each saved on its own page
            P(Of ComboBox)(j, "cbGNSZT").Text = "DejaVu Sans,14,1,False,False"
            P(Of ComboBox)(j, "cbCDZT").Text = "DejaVu Sans,13,0,False,False"
            For Each sButton As String In {"btnGNSSave", "Button3"}
                Dim tp As Control = P(Of Button)(j, sButton)
                ' Climbs from the button to its TabPage; each save button acts on its own page, so
                ' that page is selected first.
                Do Until TypeOf tp Is TabPage
                    tp = tp.Parent
                Loop
                P(Of TabControl)(j, "TabControl1").SelectedTab = CType(tp, TabPage)
                P(Of Button)(j, sButton).PerformClick()
            Next
            P(Of TabControl)(j, "TabControl1").SelectedIndex = 0
            Dim dg As DataGridView = P(Of DataGridView)(j, "DataGridView1")
            ' The "1" and "2" in this row are saved as IROW 1 and ICOLUMN 2.
            dg.Rows.Add("菜单命令", "关于", Nothing, "关于", "\Pictrue\main.png", "", "1", "2", "80", "中中", "")
            P(Of Button)(j, "BtnSave").PerformClick()
            Dim tl As Label = CType(P(Of TableLayoutPanel)(j, "tlpMain").Controls("关于"), Label)
            Assert.NotNull(tl.BackgroundImage)
            Dim bt As DataRow = DbTest.Rows("select * from MCBtn where UserID=" & FKG.myselfG.YongHuID).Rows(0)
            Assert.Equal({"关于", "菜单命令", "2", "1", "\Pictrue\main.png"}, {bt("BTNNAME"), bt("BtnType"), bt("ICOLUMN").ToString, bt("IROW").ToString, bt("btnDT")})
            Dim dt As DataRow = DbTest.Rows("select * from DTZT where UserID=" & FKG.myselfG.YongHuID).Rows(0)
            Assert.Equal({"4", "3", "10 20 30 40,20 30 50", "\Pictrue\main.png"}, {dt("MCHANG").ToString, dt("MCLIE").ToString, dt("MCZT"), dt("MCDT")})
            ' opened again, the designer shows what was saved, the pictures loaded
            j.Close()
            P(Of ToolStripMenuItem)(f, "打造主界面").PerformClick()
            j = Owned(Of JALVILIX.JALVILIX)(f)
            Assert.NotNull(P(Of TableLayoutPanel)(j, "tlpMain").BackgroundImage)
            Assert.NotNull(P(Of NewControls.TreeViewWithPaint)(j, "tvGNS").BackGroundImage)
            Assert.NotNull(P(Of NewControls.TreeViewWithPaint)(j, "tvBBS").BackGroundImage)
            Assert.Equal({14.0F, 13.0F}, {P(Of NewControls.TreeViewWithPaint)(j, "tvGNS").Font.SizeInPoints, P(Of MenuStrip)(j, "MenuStrip1").Font.SizeInPoints})
            Assert.True(P(Of NewControls.TreeViewWithPaint)(j, "tvGNS").Font.Bold)
            Assert.Equal("关于", P(Of DataGridView)(j, "DataGridView1").Rows(0).Cells("命令名称").Value)
            Assert.Empty(UI.Messages)
        Finally
            FKG.myselfG.setSetupStr(sOld, "PicturePath")
            IO.Directory.Delete(sDir, True)
        End Try
    End Sub

    <Fact>
    Public Sub MainScreenDesignerChangesThePasswordOnTheOldOne()
        Dim f As TelriLio.TelriLioMain = Open()
        P(Of ToolStripMenuItem)(f, "打造主界面").PerformClick()
        Dim j As JALVILIX.JALVILIX = Owned(Of JALVILIX.JALVILIX)(f)
        ' Page 3 holds the password boxes: old password, new password, and the new password again.
        P(Of TabControl)(j, "TabControl1").SelectedIndex = 3
        Dim Change = Sub(a As String, b As String, c As String)
                         P(Of TextBox)(j, "TextBox1").Text = a
                         P(Of TextBox)(j, "TextBox2").Text = b
                         P(Of TextBox)(j, "TextBox3").Text = c
                         P(Of Button)(j, "Button4").PerformClick()
                     End Sub
        Try
            ' New passwords that differ are refused; a wrong old password is refused next; a
            ' correct one succeeds.
            Change(DbTest.AdminPassword, "abc", "abd")
            Change("123", "abc", "abc")
            Change(DbTest.AdminPassword, "abc", "abc")
            Assert.Equal({"密码设置不正确!", "没有权限修改密码!", "密码修改成功，请牢记新密码!"}, UI.Messages)
            ' pwdcompare gives 1 when 'abc' matches the stored password.
            Assert.Equal(1, CInt(DbTest.Rows("select pwdcompare('abc',YongHuMiMa) from YongHu where YongHuName='admin'").Rows(0)(0)))
        Finally
            ' The admin password is restored even if an assertion fails.
            DbTest.Exec("update YongHu set YongHuMiMa=pwdencrypt(?) where YongHuName='admin'", DbTest.AdminPassword)
        End Try
    End Sub

    <Fact>
    Public Sub SessionTimerKeepsTheWindowAndClosingEndsTheSession()
        Dim f As TelriLio.TelriLioMain = Open()
        Dim tm As Timer = P(Of Timer)(f, "myTimer")
        Assert.True(tm.Enabled)
        ' OnTick is called directly rather than waiting for the timer; with the session row
        ' unchanged it shows nothing.
        tm.GetType().GetMethod("OnTick", BF).Invoke(tm, {EventArgs.Empty})
        Assert.Empty(UI.Messages)
        ' closing the window asks, and ends the session (its row goes)
        UI.Answer(DialogResult.No)
        f.Close()
        ' Answering No keeps the window open and the session row in place.
        Assert.True(f.Visible)
        Assert.Equal(1, CInt(DbTest.Rows("select count(*) from YHZhuangTai where YongHuName='admin'").Rows(0)(0)))
        Dim ev As EventInfo = GetType(Form).GetEvent("FormClosed")
        ' Detached before the real close, so the window's FormClosed handler cannot end the test
        ' process.
        ev.RemoveEventHandler(f, [Delegate].CreateDelegate(GetType(FormClosedEventHandler), f, f.GetType().GetMethod("TelriLioMain_FormClosed", BF)))
        UI.Answer(DialogResult.Yes)
        f.Close()
        Assert.Equal(0, CInt(DbTest.Rows("select count(*) from YHZhuangTai where YongHuName='admin'").Rows(0)(0)))
    End Sub

    ''' <summary>
    ''' The jobs that end the program (End), each run in a process of its own: this test does its
    ''' work there only (MAINWINDOW_END names the job) and nothing in the suite.
    ''' </summary>
    <Fact>
    Public Sub EndsTheProgram()
        Dim sJob As String = Environment.GetEnvironmentVariable("MAINWINDOW_END")
        ' Without the variable this test does nothing, so it passes in the normal suite.
        If sJob Is Nothing Then Return
        Dim f As TelriLio.TelriLioMain = Open()
        Select Case sJob
            Case "timer"
                ' another sign-in of the user replaced this session's row
                DbTest.Exec("update YHZhuangTai set LoginTime=LoginTime+interval '1 minute' where YongHuName='admin'")
                Dim tm As Timer = P(Of Timer)(f, "myTimer")
                tm.GetType().GetMethod("OnTick", BF).Invoke(tm, {EventArgs.Empty})
            Case Else
                ' Confirms the question the menu item asks before ending.
                UI.Answer(DialogResult.Yes)
                P(Of ToolStripMenuItem)(f, sJob).PerformClick()
        End Select
        ' Printed only if the program did not end; the callers check that it is absent.
        Console.WriteLine("MAINWINDOW: not ended")
    End Sub

    ''' <summary>Runs EndsTheProgram for the job in a process of its own; returns its output.</summary>
    Private Function RunEnding(ByVal sJob As String) As String
        Return UI.RunInOwnProcess("Tests.MainWindowTests.EndsTheProgram", "MAINWINDOW_END", sJob)
    End Function

    <Fact>
    Public Sub ExitEndsTheSessionAndTheProgram()
        Dim s As String = RunEnding("退出系统")
        Assert.DoesNotContain("MAINWINDOW: not ended", s)
        ' The runner's summary never prints, because the process ended before the run finished.
        Assert.DoesNotContain("Total:", s)
        Assert.Equal(0, CInt(DbTest.Rows("select count(*) from YHZhuangTai where YongHuName='admin'").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub LoginAgainEndsTheSessionAndStartsTheProgramAgain()
        Dim s As String = RunEnding("重新登录")
        Assert.DoesNotContain("MAINWINDOW: not ended", s)
        Assert.Equal(0, CInt(DbTest.Rows("select count(*) from YHZhuangTai where YongHuName='admin'").Rows(0)(0)))
        ' the program started again: here the runner, whose banner shows once more
        Assert.Equal(2, s.Split({"Console Runner v"}, StringSplitOptions.None).Length - 1)
    End Sub

    <Fact>
    Public Sub SessionTimerEndsTheProgramWhenAnotherSignInTookTheSession()
        Dim s As String = RunEnding("timer")
        Assert.DoesNotContain("MAINWINDOW: not ended", s)
        ' As for the exit job, the absence of the summary shows the process ended mid-run.
        Assert.DoesNotContain("Total:", s)
    End Sub

End Class
