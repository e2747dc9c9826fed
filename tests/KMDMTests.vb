Imports System.IO
Imports System.Reflection
Imports NPOI.SS.UserModel
Imports Xunit

''' <summary>
''' The chart of accounts (WELVIREN): 科目代码设置 (KMDM) adds, edits and deletes accounts, keeps
''' their auxiliary attributes (exported and imported through Excel) and product pictures; the account
''' picker FKXKM filters by keyword and picks with the keyboard or a double-click.
''' </summary>
Public Class KMDMTests

    Private Const BF As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private Const NIAN As Integer = 2091

    ''' <summary>The administrator logged in to a year of its own, with this chart of accounts (4222):
    ''' 1001 库存现金, 1002 银行存款 (100201 工商银行, 100202 建设银行), 1403 原材料.</summary>
    Public Sub New()
        ' Each test starts from a reset UI and a fresh login, then pins the year and sKMJS so the
        ' form and the picker read only the rows seeded here.
        UI.Reset()
        DbTest.LogIn()
        FKG.myselfG.NianFen = NIAN
        FKG.myselfG.sKMJS = "4222"
        For Each t As String In {"KMDM", "KMFZSX", "JiBenCaoZuo"}
            ' All three tables are cleared for this year first, so every test starts from the same
            ' five accounts with no entries and no attributes, whatever an earlier test left
            ' behind.
            DbTest.Exec("delete from " & t & " where Nian=" & NIAN)
        Next
        For Each a As String() In {New String() {"1001", "库存现金", "XJ", "1"}, New String() {"1002", "银行存款", "YHCK", "0"},
                                   New String() {"100201", "工商银行", "GSYH", "1"}, New String() {"100202", "建设银行", "JSYH", "1"},
                                   New String() {"1403", "原材料", "YCL", "1"}}
            ' KMQM for a six-character code is the parent's name, an underscore and its own name
            ' (100201 gets 银行存款_工商银行). SFMJ is true except for 1002, which has children. KMLB 1,
            ' ZYGS 6, HSLBKC true and SFJY 'n' are the settings a new child is later expected to
            ' inherit.
            DbTest.Exec("insert into KMDM (KMDM,KMMC,KMQM,ZJF,SLDW,KMLB,ZYGS,SFJY,Nian,HSLBKC,HSLBGZ,HSLBWL,HSLBWW,wbdw,SFMJ) values (?,?,?,?,'',1,6,'n',?,true,false,false,false,'',?)",
                 a(0), a(1), If(a(0).Length > 4, "银行存款_" & a(1), a(1)), a(2), NIAN, a(3) = "1")
        Next
    End Sub

    Private Shared Function Rows(ByVal sSQL As String) As DataTable
        Return DbTest.Rows(sSQL)
    End Function

    Private Shared Function KM(ByVal sKMDM As String) As DataRow
        Dim t As DataTable = Rows("select * from KMDM where Nian=" & NIAN & " and KMDM='" & sKMDM & "'")
        ' Returns Nothing rather than throwing when no row matches, so deletions can be checked
        ' with Assert.Null.
        Return If(t.Rows.Count = 0, Nothing, t.Rows(0))
    End Function

    Private Shared Sub Raise(ByVal c As Control, ByVal sOn As String, ByVal e As EventArgs)
        ' Looks up the protected On* method whose one parameter has exactly e's runtime type, so
        ' passing a KeyEventArgs reaches OnKeyDown(KeyEventArgs) and raises the event as real
        ' input would.
        c.GetType().GetMethod(sOn, BF, Nothing, New Type() {e.GetType()}, Nothing).Invoke(c, New Object() {e})
    End Sub

    ''' <summary>
    ''' 科目代码设置 as the menu opens it, behind the licence check: made without its checking
    ''' constructor, then given what that constructor gives besides the check (components, sCase and
    ''' its Handles Me.Load).
    ''' </summary>
    Private Shared Function OpenKMDM(Optional ByVal sCase As String = "") As WELVIREN.KMDM
        Dim t As Type = GetType(WELVIREN.KMDM)
        ' Creating the object uninitialized skips every KMDM constructor. Form's own parameterless
        ' constructor then has to run on it before InitializeComponent, because the designer code
        ' adds controls to state that constructor sets up.
        Dim f = CType(Runtime.Serialization.FormatterServices.GetUninitializedObject(t), WELVIREN.KMDM)
        GetType(Form).GetConstructor(Type.EmptyTypes).Invoke(f, Nothing)
        t.GetMethod("InitializeComponent", BF).Invoke(f, Nothing)
        t.GetField("sXSCase", BF).SetValue(f, sCase)
        ' The Load handler is attached by hand because that wiring lives in the skipped
        ' constructor. It must be in place before Show, which raises Load.
        AddHandler f.Load, CType([Delegate].CreateDelegate(GetType(EventHandler), f, t.GetMethod("KMDM_Load", BF)), EventHandler)
        f.Show()
        Return f
    End Function

    ''' <summary>Makes grid row sKMDM (column 1) the current one, as a click on it does.</summary>
    Private Shared Sub Pick(ByVal dg As DataGridView, ByVal sKMDM As String)
        For Each r As DataGridViewRow In dg.Rows
            ' Column 1 holds the account code. Assigning CurrentCell moves the selection the way a
            ' mouse click does.
            If r.Cells(1).Value.ToString = sKMDM Then dg.CurrentCell = r.Cells(1) : Return
        Next
        ' A code that is not in the grid fails the test here instead of silently leaving the wrong
        ' row selected.
        Throw New Exception(sKMDM & " not in the grid")
    End Sub

    <Fact>
    Public Sub NewSubAccountTakesItsParentsSettingsAndSaves()
        Using f = OpenKMDM()
            Dim dg = P(Of DataGridView)(f, "dgKM")
            ' These are the five seeded accounts.
            Assert.Equal(5, dg.RowCount)
            P(Of Button)(f, "AddNew").PerformClick()
            Assert.Equal("", P(Of TextBox)(f, "txtKMMC").Text)
            Dim txtKMDM = P(Of TextBox)(f, "txtKMDM")
            txtKMDM.Text = "100203"
            ' Setting Text in code does not validate the box, so OnValidated is raised directly.
            ' The parent's name prefix appears only once 100203 has been validated.
            Raise(txtKMDM, "OnValidated", EventArgs.Empty)
            Assert.Equal("银行存款_", P(Of TextBox)(f, "txtKMQM").Text)
            P(Of TextBox)(f, "txtKMMC").Text = "农业银行"
            P(Of Button)(f, "SaveKM").PerformClick()
            Dim r As DataRow = KM("100203")
            ' Only the name was typed; KMQM is built from the parent prefix plus the name, ZJF is
            ' derived, and KMLB 1 and ZYGS 6 come from 1002's siblings' seeded values.
            Assert.Equal({"农业银行", "银行存款_农业银行", "NYYX", "1", "6"}, {r("KMMC"), r("KMQM"), r("ZJF"), r("KMLB").ToString, r("ZYGS").ToString})
            Assert.Equal({True, False}, {CBool(r("HSLBKC")), CBool(r("SFJY"))})
            ' After saving, the grid is reloaded with six rows and the new account is the current
            ' row.
            Assert.Equal("100203", dg.CurrentRow.Cells(1).Value)
            Assert.Equal(6, dg.RowCount)
        End Using
        ' the picker finds it by its mnemonic
        Using k As New WELVIREN.FKXKM(" sfjy='n'", True)
            k.Show()
            P(Of TextBox)(k, "txtKey").Text = "nyyx"
            ' Typing the lower-case mnemonic is enough for the picker to select the new account.
            Assert.Equal("100203", k.myKM.sKMDM)
        End Using
    End Sub

    <Fact>
    Public Sub SubAccountUnderAUsedLeafTakesOverItsEntriesAndTheParentStopsBeingALeaf()
        ' A posted entry that debits 1403 makes that leaf "used" this year, which triggers the
        ' transfer prompt when a child is saved.
        DbTest.Exec("insert into JiBenCaoZuo (JieFangKeMu,DaiFangKeMu,删除,Nian) values ('1403','1001','false',?)", NIAN)
        Using f = OpenKMDM()
            P(Of Button)(f, "AddNew").PerformClick()
            P(Of TextBox)(f, "txtKMDM").Text = "140301"
            P(Of TextBox)(f, "txtKMMC").Text = "钢材"
            P(Of RadioButton)(f, "RadioButton1").Checked = True
            P(Of RadioButton)(f, "RadioButton7").Checked = True
            P(Of TextBox)(f, "txtDanWei").Text = "吨"
            ' The Yes answer is queued before the click, so the confirmation raised during the
            ' save is answered without a dialog.
            UI.Answer(DialogResult.Yes)
            P(Of Button)(f, "SaveKM").PerformClick()
        End Using
        Assert.Contains("该科目在当前会计年度已使用，如果增加下级科目将自动将数据转入下级科目！", UI.Messages)
        ' With RadioButton7 checked, the saved ZYGS is expected to be 7, and the unit text lands
        ' in SLDW.
        Assert.Equal({"钢材", "7", "吨"}, {KM("140301")("KMMC"), KM("140301")("ZYGS").ToString, KM("140301")("SLDW")})
        Assert.False(CBool(KM("1403")("SFMJ")))
        ' The entry's debit account has moved from 1403 to its new child, and 1403 is no longer a
        ' leaf (SFMJ false).
        Assert.Equal("140301", Rows("select JieFangKeMu from JiBenCaoZuo where Nian=" & NIAN).Rows(0)(0))
    End Sub

    <Fact>
    Public Sub AccountFoundByNameIsEditedAndSaved()
        Using f = OpenKMDM()
            ' 快速检索: the names are offered as the user types; 检索 goes to the account
            Dim cbSearch = P(Of ComboBox)(f, "cbSearch")
            ' The search box's autocomplete list holds one name per account.
            Assert.Equal(5, cbSearch.AutoCompleteCustomSource.Count)
            cbSearch.Text = "工商银行"
            P(Of Button)(f, "btnSearch").PerformClick()
            Assert.Equal("100201", P(Of TextBox)(f, "txtKMDM").Text)
            ' The check box reflects the HSLBKC value seeded as true.
            Assert.True(P(Of CheckBox)(f, "CBkc").Checked)
            P(Of TextBox)(f, "txtKMMC").Text = "工行"
            P(Of CheckBox)(f, "CBwl").Checked = True
            P(Of Button)(f, "SaveKM").PerformClick()
        End Using
        Dim r As DataRow = KM("100201")
        ' Renaming rebuilds both KMQM and ZJF from the new name while keeping the parent prefix.
        Assert.Equal({"工行", "银行存款_工行", "GX"}, {r("KMMC"), r("KMQM"), r("ZJF")})
        Assert.True(CBool(r("HSLBWL")))
    End Sub

    <Fact>
    Public Sub DeleteRefusesAParentAndAUsedAccountAndMakesTheLastChildsParentALeaf()
        ' Using 1001 as a debit account makes it refuse deletion.
        DbTest.Exec("insert into JiBenCaoZuo (JieFangKeMu,DaiFangKeMu,删除,Nian) values ('1001','1403','false',?)", NIAN)
        Using f = OpenKMDM()
            Dim dg = P(Of DataGridView)(f, "dgKM")
            Dim del = P(Of Button)(f, "DelKM")
            Pick(dg, "1002")
            ' 1002 still has children, so this click only produces the first refusal message.
            del.PerformClick()
            Pick(dg, "1001")
            del.PerformClick()
            For Each s As String In {"100201", "100202"}
                Pick(dg, s)
                UI.Answer(DialogResult.Yes)
                ' Each child deletion is confirmed with a queued Yes. Removing the second one
                ' leaves 1002 with no children.
                del.PerformClick()
            Next
            ' Five rows minus the two deleted children leaves three.
            Assert.Equal(3, dg.RowCount)
        End Using
        ' Only the first two messages are compared, in order: the parent refusal and then the
        ' used-account refusal.
        Assert.Equal({"该科目不是末级科目，无法删除！", "该科目在当前会计年度已使用，无法删除！"}, UI.Messages.Take(2).ToArray())
        Assert.NotNull(KM("1001"))
        Assert.Null(KM("100201"))
        Assert.Null(KM("100202"))
        ' Deleting 1002's last child sets its SFMJ back to true.
        Assert.True(CBool(KM("1002")("SFMJ")))
    End Sub

    <Fact>
    Public Sub PickerFindsByKeywordAndInsistsOnALeaf()
        Using f As New WELVIREN.FKXKM(" sfjy='n'", True)
            f.Show()
            Dim txtKey = P(Of TextBox)(f, "txtKey")
            Dim dg = P(Of DataGridView)(f, "dgKM")
            txtKey.Text = "银行"
            ' The keyword matches 1002 and both of its children; the current row moves to the
            ' first match.
            Assert.Equal(3, dg.RowCount)
            Assert.Equal("1002", f.myKM.sKMDM)
            P(Of Button)(f, "btnOK").PerformClick()
            ' 1002 is not a leaf, so OK leaves the picker open instead of returning it.
            Assert.True(f.Visible)
            ' 查找下一个 goes down the matches and, when told to, starts again from the top
            Dim found As New List(Of String)
            ' One Yes is queued for the wrap-around question, which is asked once after the last
            ' match.
            UI.Answer(DialogResult.Yes)
            For i As Integer = 1 To 3
                P(Of Button)(f, "btnFindNext").PerformClick()
                found.Add(f.myKM.sKMDM)
            Next
            ' Two steps reach 100202, the last match. The third step asks the question, and after
            ' the Yes it goes back to the first match, 1002.
            Assert.Equal({"100201", "100202", "1002"}, found)
            Assert.Equal({"已搜索到最后，是否重新从头开始搜素？"}, UI.Messages)
            txtKey.Text = "jsy"
            Assert.Equal("100202", f.myKM.sKMDM)
            Assert.Equal("银行存款_建设银行", P(Of TextBox)(f, "txtKMQM").Text)
            txtKey.Text = "没有"
            ' A keyword that matches nothing shows lblTS. Find-next then clears the picked code to
            ' Nothing.
            Assert.True(P(Of Label)(f, "lblTS").Visible)
            P(Of Button)(f, "btnFindNext").PerformClick()
            Assert.Null(f.myKM.sKMDM)
            txtKey.Text = "工商"
            P(Of Button)(f, "btnOK").PerformClick()
            ' A leaf picked with OK hides the picker and fills code, name and full name in myKM.
            Assert.False(f.Visible)
            Assert.Equal({"100201", "工商银行", "银行存款_工商银行"}, {f.myKM.sKMDM, f.myKM.sKMMC, f.myKM.sKMQM})
        End Using
    End Sub

    <Fact>
    Public Sub PickerOffersNewAccountOnlyToALevel2UserWithTheRight()
        ' A leftover user from a failed earlier run is removed first, because the cleanup at the
        ' end is skipped when an assertion throws.
        DbTest.Exec("delete from YongHu where YongHuName='科目测试'")
        DbTest.Exec("insert into YongHu (YongHuName,YongHuMiMa,YongHuJiBie) values ('科目测试','',3)")
        FKG.myselfG.YongHuID = CInt(Rows("select YongHuID from YongHu where YongHuName='科目测试'").Rows(0)(0))
        Dim offered = Function()
                          Using f As New WELVIREN.FKXKM(" sfjy='n'", False)
                              f.Show()
                              Return P(Of Button)(f, "btnNew").Enabled
                          End Using
                      End Function
        ' At level 3, without the 科目代码设置 right, the new-account button is disabled.
        Assert.False(offered())
        DbTest.Exec("insert into YongHuCDQX (YongHuID,CDQuanXian) values (?,'科目代码设置')", FKG.myselfG.YongHuID)
        ' Granting that right enables the button for the level 3 user.
        Assert.True(offered())
        DbTest.Exec("update YongHu set YongHuJiBie=1 where YongHuID=?", FKG.myselfG.YongHuID)
        ' At level 1 the button is disabled again, even though the right is still granted.
        Assert.False(offered())
        DbTest.Exec("delete from YongHuCDQX where YongHuID=?", FKG.myselfG.YongHuID)
        DbTest.Exec("delete from YongHu where YongHuID=?", FKG.myselfG.YongHuID)
    End Sub

    <Fact>
    Public Sub PickerPicksTheRowChosenWithTheKeyboardOrADoubleClick()
        Using f As New WELVIREN.FKXKM(" sfjy='n'", False)
            f.Show()
            Dim dg = P(Of DataGridView)(f, "dgKM")
            Raise(dg, "OnKeyDown", New KeyEventArgs(Keys.Down))
            ' Two Down presses from the first row land on the third row, 100201.
            Raise(dg, "OnKeyDown", New KeyEventArgs(Keys.Down))
            ' Enter picks the row it is pressed on
            Raise(dg, "OnKeyDown", New KeyEventArgs(Keys.Enter))
            ' Both KeyDown and KeyUp for Enter are raised, as a real key press would do.
            Raise(dg, "OnKeyUp", New KeyEventArgs(Keys.Enter))
            Assert.False(f.Visible)
            Assert.Equal("100201", f.myKM.sKMDM)
        End Using
        Using f As New WELVIREN.FKXKM(" sfjy='n'", False)
            f.Show()
            Dim dg = P(Of DataGridView)(f, "dgKM")
            ' letters typed on the grid search the mnemonics
            Raise(dg, "OnKeyUp", New KeyEventArgs(Keys.Y))
            ' Y then C matches the mnemonic YCL, so 1403 becomes the picked account.
            Raise(dg, "OnKeyUp", New KeyEventArgs(Keys.C))
            Assert.Equal("1403", f.myKM.sKMDM)
            dg.CurrentCell = dg.Rows(0).Cells(1)
            ' A double-click on the first row closes the picker, and 1403 remains the picked
            ' account.
            Raise(dg, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, 0))
            Assert.False(f.Visible)
            Assert.Equal("1403", f.myKM.sKMDM)
        End Using
    End Sub

    <Fact>
    Public Sub ProductPictureIsCopiedSavedAndShownInThePicker()
        DbTest.Exec("delete from ProductPic where KMDM='100202'")
        ' A unique name with an upper-case JPG extension avoids clashes between runs. It matches
        ' the extension expected in the stored path.
        Dim sPic As String = Path.Combine(Path.GetTempPath(), "kmpic_" & Guid.NewGuid.ToString("N") & ".JPG")
        Using bmp As New Bitmap(8, 8)
            bmp.Save(sPic, Imaging.ImageFormat.Jpeg)
        End Using
        ' Saved pictures are expected in a folder named code_name beside the KMDM assembly.
        Dim sDir As String = Path.Combine(Path.GetDirectoryName(GetType(WELVIREN.KMDM).Assembly.Location), "ProductPic", "100202_建设银行")
        Using f = OpenKMDM()
            Pick(P(Of DataGridView)(f, "dgKM"), "100202")
            P(Of TabControl)(f, "tc").SelectedIndex = 2
            ' The file dialog's answer is queued before the button that opens it is clicked.
            AnswerFileDialog(sPic)
            P(Of Button)(f, "btnSelectpic1").PerformClick()
            Assert.NotNull(P(Of PictureBox)(f, "PictureBox1").Image)
            P(Of Button)(f, "btnSavePic").PerformClick()
            ' the pictures tab shows each account's saved pictures
            Pick(P(Of DataGridView)(f, "dgKM"), "100201")
            ' Moving to another account clears the picture box, and moving back reloads the saved
            ' picture.
            Assert.Null(P(Of PictureBox)(f, "PictureBox1").Image)
            Pick(P(Of DataGridView)(f, "dgKM"), "100202")
            Assert.NotNull(P(Of PictureBox)(f, "PictureBox1").Image)
        End Using
        File.Delete(sPic)
        Assert.Contains("图片保存成功", UI.Messages)
        ' ZT1 stores the path relative to the ProductPic folder, with the picture named
        ' code_index.
        Assert.Equal("100202_建设银行\100202_1.JPG", Rows("select ZT1 from ProductPic where KMDM='100202'").Rows(0)(0))
        Assert.True(File.Exists(Path.Combine(sDir, "100202_1.JPG")))
        Using f As New WELVIREN.FKXKM(" sfjy='n'", False)
            f.Show()
            P(Of TextBox)(f, "txtKey").Text = "建设"
            ' Selecting an account that has a picture makes the picker show it in pbSelect.
            Assert.True(P(Of PictureBox)(f, "pbSelect").Visible)
            Assert.NotNull(P(Of PictureBox)(f, "pbSelect").Image)
            P(Of Button)(f, "btnCancel").PerformClick()
        End Using
        DbTest.Exec("delete from ProductPic where KMDM='100202'")
        ' The test removes both the row and the copied folder so later runs start clean.
        Directory.Delete(sDir, True)
    End Sub

    ''' <summary>The text rows (code, name, attribute) of the sheet below its head row.</summary>
    Private Shared Function SheetRows(ByVal sh As ISheet) As String()
        ' Cell is 1-based and the head is row 1. With two data rows, LastRowNum (zero-based) is 2,
        ' so the range yields rows 2 and 3. Sorting makes the comparison independent of export
        ' order.
        Return Enumerable.Range(2, sh.LastRowNum).Select(Function(r) ExcelTests.Cell(sh, r, 1) & " " & ExcelTests.Cell(sh, r, 2) & " " & ExcelTests.Cell(sh, r, 3)).OrderBy(Function(x) x).ToArray()
    End Function

    <Fact>
    Public Sub AttributesAreSavedAndGoToExcelAndComeBack()
        ' (Mono's grid does not show a first row added to an empty bound table, so each account
        ' starts with one attribute.)
        DbTest.Exec("insert into KMFZSX (科目代码,Nian,辅助属性名称,辅助属性值) values ('100201',?,'开户行','城北'),('100202',?,'开户行','南门')", NIAN, NIAN)
        ' The export is detected as a file that appears in Print\Shown; the snapshot taken
        ' beforehand tells new files from old ones.
        Dim sShown As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Print", "Shown")
        Directory.CreateDirectory(sShown)
        Dim before As String() = Directory.GetFiles(sShown)
        Using f = OpenKMDM()
            Pick(P(Of DataGridView)(f, "dgKM"), "100201")
            P(Of TabControl)(f, "tc").SelectedIndex = 1
            Dim fz = P(Of DataGridView)(f, "dgvFZSX")
            fz.Rows(0).Cells(1).Value = "工行城北支行"
            ' The new row is added straight to the grid's bound table as name and value.
            CType(fz.DataSource, DataSet).Tables(0).Rows.Add("账号", "6222001")
            P(Of Button)(f, "btnAddFZSX").PerformClick()
            ' Two seeded attributes plus the added one make three rows.
            Assert.Equal(3, Rows("select * from KMFZSX where Nian=" & NIAN).Rows.Count)

            ' The handler picks 开户行 in the KMRange dialog that the export opens, so the sheet gets
            ' exactly one attribute column.
            UI.OnShow(Of WELVIREN.KMRange)(Sub(r)
                                               P(Of ComboBox)(r, "cbFZSX").SelectedItem = "开户行"
                                               P(Of Button)(r, "btnOK").PerformClick()
                                           End Sub)
            P(Of Button)(f, "btnDaoChu").PerformClick()
            Dim shown As String() = {}
            ' The loop waits up to about ten seconds for the export file, pumping messages between
            ' checks.
            For i As Integer = 1 To 100
                shown = Directory.GetFiles(sShown).Except(before).ToArray()
                If shown.Length > 0 Then Exit For
                UI.Pump() : Threading.Thread.Sleep(100)
            Next
            Assert.Single(shown)
            Dim wb As IWorkbook = ExcelTests.Book(shown(0))
            Dim sh As ISheet = wb.GetSheetAt(0)
            Assert.Equal("科目代码 科目名称 开户行", ExcelTests.Cell(sh, 1, 1) & " " & ExcelTests.Cell(sh, 1, 2) & " " & ExcelTests.Cell(sh, 1, 3))
            ' The edited value is exported. 账号 is absent because only 开户行 was chosen.
            Assert.Equal({"100201 工商银行 工行城北支行", "100202 建设银行 南门"}, SheetRows(sh))

            ' the user edits the sheet and imports it
            For r As Integer = 1 To 2
                ' Cell's row r+1 is the zero-based row r, and GetCell(2) is the third column, so
                ' this rewrites 100202's 开户行 value.
                If ExcelTests.Cell(sh, r + 1, 1) = "100202" Then sh.GetRow(r).GetCell(2).SetCellValue("建行南门支行")
            Next
            Dim sFile As String = Path.Combine(Path.GetTempPath(), "kmfzsx_" & Guid.NewGuid.ToString("N") & ".xls")
            Using fs As New FileStream(sFile, FileMode.Create)
                wb.Write(fs)
            End Using
            AnswerFileDialog(sFile)
            P(Of Button)(f, "btnDaoRu").PerformClick()
            File.Delete(sFile)
        End Using
        Assert.Contains("导入完成", UI.Messages)
        Dim t As DataTable = Rows("select 科目代码,辅助属性名称,辅助属性值 from KMFZSX where Nian=" & NIAN & " order by 科目代码,辅助属性名称")
        ' The import updated 100202's value and left 100201's two attributes as saved.
        Assert.Equal({"100201 开户行 工行城北支行", "100201 账号 6222001", "100202 开户行 建行南门支行"},
                     t.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1) & " " & r(2)).ToArray())
    End Sub

End Class
