Imports Xunit

''' <summary>
''' Administration (VALRADOR): 用户管理 (YongHu) with 菜单权限 (CaiDanQuanXian), 特殊用户设置
''' (ZGInfo), 企业资料设置 (ZTInfo) and 仓库定义 (CangKuInfo), as the main window's menus open them.
''' </summary>
Public Class AdminTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with the UI record cleared
    ''' and the session logged in as the seeded administrator. LogIn reads ZT and the
    ''' administrator's YongHuID, so those seeded rows must exist.
    ''' </summary>
    Public Sub New()
        UI.Reset()
        DbTest.LogIn()
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row, or Nothing when the query gives no rows. The
    ''' tests use Nothing to prove a row is gone. A NULL in the column comes back as DBNull, not
    ''' Nothing.
    ''' </summary>
    Private Shared Function Val1(ByVal sSQL As String) As Object
        Dim t As DataTable = DbTest.Rows(sSQL)
        Return If(t.Rows.Count = 0, Nothing, t.Rows(0)(0))
    End Function

    ''' <summary>Makes the grid row whose column iCol shows sText the current one, as a click does.</summary>
    Private Shared Sub Pick(ByVal dg As DataGridView, ByVal iCol As Integer, ByVal sText As String)
        ' The first matching row wins, so with duplicate texts the earliest row is picked.
        ' Prefixing "" turns an empty cell into "" before the comparison.
        For Each r As DataGridViewRow In dg.Rows
            If ("" & r.Cells(iCol).Value) = sText Then dg.CurrentCell = r.Cells(iCol) : Return
        Next
        ' A missing row fails the test with the text it looked for and the grid's name.
        Throw New InvalidOperationException(sText & " not in " & dg.Name)
    End Sub

    ''' <summary>
    ''' Deletes a user by name together with its rows in the five dependent tables. DTZT and MCBtn
    ''' key on UserID, the others on YongHuID. The dependent rows go before the YongHu row, and an
    ''' unknown name does nothing.
    ''' </summary>
    Private Shared Sub DropUser(ByVal sName As String)
        Dim o As Object = Val1("select YongHuID from YongHu where YongHuName='" & sName & "'")
        If o Is Nothing Then Return
        For Each t As String In {"YongHuQuanXian", "BaoBiaoQuanXian", "YongHuCDQX", "DTZT", "MCBtn"}
            DbTest.Exec("delete from " & t & " where " & If(t = "DTZT" OrElse t = "MCBtn", "UserID", "YongHuID") & "=?", CInt(o))
        Next
        DbTest.Exec("delete from YongHu where YongHuID=?", CInt(o))
    End Sub

    ''' <summary>
    ''' The logged-in administrator is given one function right (A). The test then expects the new
    ''' user to inherit A and start with the 综合查询 menu right. Function rights are added and cleared
    ''' from the user form, and menu rights are replaced through the CaiDanQuanXian dialog.
    ''' </summary>
    <Fact>
    Public Sub NewUserTakesTheCreatorsRightsAndGetsFunctionAndMenuRights()
        ' Leftovers from an earlier failed run are removed first, so the inserts and name lookups
        ' find exactly one row each.
        DropUser("测试用户甲")
        DbTest.Exec("delete from GongNengShu where ConText like '测试功能%'")
        ' Both entries hang under parent 1 and are flagged as functions, so they show in the
        ' form's function grid.
        DbTest.Exec("insert into GongNengShu (ConText,ParentID,isGongNeng) values ('测试功能A',1,true),('测试功能B',1,true)")
        Dim idA As Integer = Val1("select ID from GongNengShu where ConText='测试功能A'")
        Dim idB As Integer = Val1("select ID from GongNengShu where ConText='测试功能B'")
        ' Only the creator holds A, which lets the test check that creation copies the creator's
        ' rights.
        DbTest.Exec("insert into YongHuQuanXian (YongHuID,YongHuQuanXian) values (?,?)", FKG.myselfG.YongHuID, idA)
        ' The Finally block takes A away from the administrator and drops the test user even when
        ' an assertion fails.
        Try
            Using f As New VALRADOR.YongHu
                f.Show()
                Ctl(Of TextBox)(f, "txtYongHuName").Text = "测试用户甲"
                Ctl(Of NumericUpDown)(f, "nudJiBie").Value = 2
                Ctl(Of Button)(f, "btnAddYongHu").PerformClick()
                ' The message must match character for character, including its padding spaces.
                Assert.Contains("   用户增加成功，默认密码为 888888 ", UI.Messages)
                Dim id As Integer = Val1("select YongHuID from YongHu where YongHuName='测试用户甲'")
                Assert.Equal(2, CInt(Val1("select YongHuJiBie from YongHu where YongHuID=" & id)))
                ' pwdcompare gives 1 only when the plain text matches the stored hash, so this
                ' checks that 888888 was stored encrypted.
                Assert.Equal(1, CInt(Val1("select pwdcompare('888888',YongHuMiMa) from YongHu where YongHuID=" & id)))
                Assert.Equal(CLng(idA), CLng(Val1("select YongHuQuanXian from YongHuQuanXian where YongHuID=" & id)))
                ' At least one default menu row for 综合查询 is required; the exact count is not
                ' checked here.
                Assert.True(CInt(Val1("select count(*) from YongHuCDQX where YongHuID=" & id & " and CDQuanXian='综合查询'")) > 0)

                ' the new user's function rights: one more, then none
                Pick(Ctl(Of DataGridView)(f, "dgvYongHu"), 1, "测试用户甲")
                ' The user is selected first because the function buttons act on the current user
                ' row.
                Pick(Ctl(Of DataGridView)(f, "dgvGongNeng"), 1, "测试功能B")
                Ctl(Of Button)(f, "btnAddGongNeng").PerformClick()
                ' Two rows are expected: the inherited A plus the B just added.
                Assert.Equal(2, Ctl(Of DataGridView)(f, "dgvQuanXian").Rows.Count)
                Assert.Equal(1, CInt(Val1("select count(*) from YongHuQuanXian where YongHuID=" & id & " and YongHuQuanXian=" & idB)))
                ' btnDelAll clears every function right of the selected user, which leaves zero
                ' rows.
                Ctl(Of Button)(f, "btnDelAll").PerformClick()
                Assert.Equal(0, CInt(Val1("select count(*) from YongHuQuanXian where YongHuID=" & id)))

                ' its menu rights: none, then 综合查询 alone
                UI.OnShow(Of VALRADOR.CaiDanQuanXian)(
                    Sub(d)
                        ' The handler is registered before btnCDQX is clicked, so it runs when the
                        ' click opens the dialog. Clearing first and then adding one entry leaves
                        ' 综合查询 as the only menu right.
                        Pick(Ctl(Of DataGridView)(d, "dgvYongHu"), 1, "测试用户甲")
                        Ctl(Of Button)(d, "btnDelAll").PerformClick()
                        Pick(Ctl(Of DataGridView)(d, "dgvGongNeng"), 1, "综合查询")
                        Ctl(Of Button)(d, "btnAddGongNeng").PerformClick()
                        ' Closing the dialog ends it before the table is read back.
                        d.Close()
                    End Sub)
                Ctl(Of Button)(f, "btnCDQX").PerformClick()
                Dim t As DataTable = DbTest.Rows("select CDQuanXian from YongHuCDQX where YongHuID=" & id)
                Assert.Equal(1, t.Rows.Count)
                Assert.Equal("综合查询", t.Rows(0)(0))
            End Using
        Finally
            ' The test's GongNengShu entries are not removed here; the next run deletes them at
            ' its start.
            DbTest.Exec("delete from YongHuQuanXian where YongHuID=? and YongHuQuanXian=?", FKG.myselfG.YongHuID, idA)
            DropUser("测试用户甲")
        End Try
    End Sub

    ''' <summary>
    ''' A level-1 user inserted directly is put through password reset, level change, rename, an
    ''' out-of-reach lookup and a two-step delete.
    ''' </summary>
    <Fact>
    Public Sub UserIsResetRaisedRenamedAndDeletedWithinTheAdministratorsReach()
        ' Both names are dropped because the test renames 乙 to 丙, and a failed run could leave
        ' either.
        DropUser("测试用户乙")
        DropUser("测试用户丙")
        DbTest.Exec("insert into YongHu (YongHuName,YongHuMiMa,YongHuJiBie) values ('测试用户乙',pwdencrypt('1'),1)")
        Dim id As Integer = Val1("select YongHuID from YongHu where YongHuName='测试用户乙'")
        Using f As New VALRADOR.YongHu
            f.Show()
            Pick(Ctl(Of DataGridView)(f, "dgvYongHu"), 1, "测试用户乙")
            ' Picking the row copies its name into txtYongHuName, which the buttons below act on.
            Assert.Equal("测试用户乙", Ctl(Of TextBox)(f, "txtYongHuName").Text)

            Ctl(Of Button)(f, "btnPSW").PerformClick()
            ' The new password is read from the digits after "初始化为 " in the last message, for
            ' example 10000.
            Dim sPSW As String = Text.RegularExpressions.Regex.Match(UI.Messages.Last, "初始化为 (\d+)").Groups(1).Value
            Assert.InRange(CInt(sPSW), 9999, 10998)
            ' The stored hash must match the announced password.
            Assert.Equal(1, CInt(Val1("select pwdcompare('" & sPSW & "',YongHuMiMa) from YongHu where YongHuID=" & id)))

            Ctl(Of NumericUpDown)(f, "nudJiBie").Value = 3
            Ctl(Of Button)(f, "btnXiuGaiJiBie").PerformClick()
            Assert.Equal(3, CInt(Val1("select YongHuJiBie from YongHu where YongHuID=" & id)))

            Ctl(Of TextBox)(f, "txtNewName").Text = "测试 用户丙"
            ' The typed name holds a space, and the stored one is expected without it.
            Ctl(Of Button)(f, "bntRename").PerformClick()
            Assert.Equal("测试用户丙", Val1("select YongHuName from YongHu where YongHuID=" & id))

            ' a user above the administrator's level is out of reach
            Ctl(Of TextBox)(f, "txtYongHuName").Text = "测试用户丙"
            ' Raising the user to level 5 in the database puts it above the administrator's reach.
            ' Reset then answers 用户不存在 even though the row exists. Level 3 is restored afterwards
            ' so the delete can find the user.
            DbTest.Exec("update YongHu set YongHuJiBie=5 where YongHuID=?", id)
            Ctl(Of Button)(f, "btnPSW").PerformClick()
            Assert.Equal("用户不存在", UI.Messages.Last)
            DbTest.Exec("update YongHu set YongHuJiBie=3 where YongHuID=?", id)

            ' delete: No keeps the user, Yes deletes it
            Pick(Ctl(Of DataGridView)(f, "dgvYongHu"), 1, "测试用户丙")
            ' UI.Answer queues the reply to the next confirmation. No must leave the row in place.
            UI.Answer(DialogResult.No)
            Ctl(Of Button)(f, "btnDelYongHu").PerformClick()
            Assert.NotNull(Val1("select YongHuID from YongHu where YongHuID=" & id))
            UI.Answer(DialogResult.Yes)
            Ctl(Of Button)(f, "btnDelYongHu").PerformClick()
            Assert.Null(Val1("select YongHuID from YongHu where YongHuID=" & id))
        End Using
    End Sub

    <Fact>
    Public Sub SpecialUserIsMadeAsTheOneLoginAcceptsByTypedName()
        ' ID 5 is cleared first because the form's save and the login check both tie the special
        ' user to that ID.
        DbTest.Exec("delete from YongHu where YongHuID=5")
        ' The login check needs name, level 5 and ID 5 together. Its two positional parameters are
        ' bound password first, then name.
        Dim sLogin As String = "select pwdcompare(?,YongHuMiMa) from YongHu where YongHuName=? and YongHuJiBie=5 and YongHuID=5"
        Using f As New VALRADOR.ZGInfo
            f.Show()
            ' The administrator's name is refused as already taken.
            Ctl(Of TextBox)(f, "txtName").Text = DbTest.AdminName
            Ctl(Of TextBox)(f, "txtMiMa").Text = "k1"
            Ctl(Of TextBox)(f, "txtQueRen").Text = "k1"
            Ctl(Of Button)(f, "btnSave").PerformClick()
            Assert.Equal("当前用户已存在，请使用其他名称！", UI.Messages.Last)
            ' The space in the name and the mismatched confirmation together check that nothing is
            ' written before both passwords agree.
            Ctl(Of TextBox)(f, "txtName").Text = "主管 甲"
            Ctl(Of TextBox)(f, "txtQueRen").Text = "k2"
            Ctl(Of Button)(f, "btnSave").PerformClick()
            Assert.Equal("两次输入的密码不一致", UI.Messages.Last)
            Assert.Null(Val1("select YongHuID from YongHu where YongHuID=5"))
            Ctl(Of TextBox)(f, "txtQueRen").Text = "k1"
            Ctl(Of Button)(f, "btnSave").PerformClick()
            Assert.Equal("特殊用户设置成功", UI.Messages.Last)
        End Using
        ' The name is queried without its space, as a login would type it. A result of 1 means the
        ' saved name and password are accepted.
        Dim rw As New MDBReadWrite.MDBReadWrite(DbTest.ConStr)
        rw.oleCommand.Parameters.AddWithValue("?", "k1")
        rw.oleCommand.Parameters.AddWithValue("?", "主管甲")
        Assert.Equal(1, CInt(rw.Reader(sLogin).Tables(0).Rows(0)(0)))
        ' it is not listed at login, and a second save changes it
        Assert.Equal(0, DbTest.Rows("select YongHuName from Yonghu where yonghujibie <>5 and YongHuName='主管甲'").Rows.Count)
        ' Reopening the form shows the saved name. A second save must update that one row, not add
        ' another, so one level-5 user remains, holding k3.
        Using f As New VALRADOR.ZGInfo
            f.Show()
            Assert.Equal("主管甲", Ctl(Of TextBox)(f, "txtName").Text)
            Ctl(Of TextBox)(f, "txtMiMa").Text = "k3"
            Ctl(Of TextBox)(f, "txtQueRen").Text = "k3"
            Ctl(Of Button)(f, "btnSave").PerformClick()
        End Using
        Assert.Equal(1, CInt(Val1("select count(*) from YongHu where YongHuJiBie=5")))
        Assert.Equal(1, CInt(Val1("select pwdcompare('k3',YongHuMiMa) from YongHu where YongHuID=5")))
        ' This cleanup runs only when every assertion passed; otherwise the next run's opening
        ' delete clears ID 5.
        DbTest.Exec("delete from YongHu where YongHuID=5")
    End Sub

    <Fact>
    Public Sub CompanyDataIsSavedAndItsAttributesRewrittenOnlyWhenEdited()
        ' Snapshots of ZT and the attribute rows let the Finally block put the company data back.
        Dim zt As DataTable = DbTest.Rows("select * from ZT")
        Dim ztsx As DataTable = DbTest.Rows("select ShuXing,Zhi from ZTSX")
        Try
            Using f As New VALRADOR.ZTInfo
                f.Show()
                ' The form loads Qiyeming into the name box, and the typed "5" is saved as the
                ' integer 5.
                Assert.Equal(zt.Rows(0)("Qiyeming").ToString, Ctl(Of TextBox)(f, "zhangtaomingcheng").Text)
                Ctl(Of TextBox)(f, "zhangtaomingcheng").Text = "测试公司"
                Ctl(Of TextBox)(f, "bianhaoweishu").Text = "5"
                Ctl(Of Button)(f, "btnSave").PerformClick()
                Assert.Equal("测试公司", Val1("select Qiyeming from ZT"))
                Assert.Equal(5, CInt(Val1("select BianHaoWeiShu from ZT")))
                ' A save with the attribute grid untouched must leave the same number of ZTSX
                ' rows.
                Assert.Equal(ztsx.Rows.Count, DbTest.Rows("select * from ZTSX").Rows.Count)

                Dim dg As DataGridView = Ctl(Of DataGridView)(f, "dgQY")
                ' Editing the first attribute's value and saving writes it under the attribute
                ' name shown in column 0.
                dg.Rows(0).Cells(1).Value = "测试公司"
                Ctl(Of Button)(f, "btnSave").PerformClick()
                Assert.Equal("测试公司", Val1("select Zhi from ZTSX where ShuXing='" & dg.Rows(0).Cells(0).Value.ToString & "'"))
                ' the attributes still without a value are kept too
                Assert.Equal(ztsx.Rows.Count, DbTest.Rows("select * from ZTSX").Rows.Count)
                Assert.Equal("企业资料修改完成", UI.Messages.Last)
            End Using
        Finally
            ' ZT is updated without a WHERE clause, which relies on it having a single row. ZTSX
            ' is emptied and refilled from the snapshot.
            DbTest.Exec("update ZT set Qiyeming=?,BianHaoWeiShu=?", zt.Rows(0)("Qiyeming"), zt.Rows(0)("BianHaoWeiShu"))
            DbTest.Exec("delete from ZTSX")
            For Each r As DataRow In ztsx.Rows
                DbTest.Exec("insert into ZTSX (ShuXing,Zhi) values (?,?)", r(0), r(1))
            Next
        End Try
    End Sub

    <Fact>
    Public Sub WarehouseIsAddedRenamedEverywhereAndDeletedOnlyWhenUnused()
        ' Rows from an earlier run are cleared so the name and code lookups below are unique.
        DbTest.Exec("delete from CangKuInfo where Name like '测试仓%'")
        DbTest.Exec("delete from KuCun where 编号 like 'CKTEST%'")
        DbTest.Exec("delete from JiBenCaoZuo where BianHao='CKTEST'")
        Using f As New VALRADOR.CangKuInfo
            f.Show()
            ' Checking cbADD switches the form to add mode before the save.
            Ctl(Of CheckBox)(f, "cbADD").Checked = True
            Ctl(Of TextBox)(f, "txtName").Text = "测试仓A"
            Ctl(Of Button)(f, "btnSave").PerformClick()
            Dim id As Integer = Val1("select ID from CangKuInfo where Name='测试仓A'")
            ' CKTEST holds the exact name and CKTEST2 a longer name starting with it. The rename
            ' must change only the exact match.
            DbTest.Exec("insert into KuCun (编号,备用15) values ('CKTEST','测试仓A'),('CKTEST2','测试仓A1')")
            ' An undeleted JiBenCaoZuo row naming the warehouse ID as text marks the warehouse as
            ' used.
            DbTest.Exec("insert into JiBenCaoZuo (BianHao,cangku,删除) values ('CKTEST',?,false)", CStr(id))

            Dim dg As DataGridView = Ctl(Of DataGridView)(f, "dgQY")
            Pick(dg, 0, "测试仓A")
            Ctl(Of CheckBox)(f, "cbEdit").Checked = True
            Ctl(Of TextBox)(f, "txtName").Text = "测试仓B"
            ' OK is queued for the form's confirmation before the rename is saved.
            UI.Answer(DialogResult.OK)
            Ctl(Of Button)(f, "btnSave").PerformClick()
            Assert.Equal("测试仓B", Val1("select Name from CangKuInfo where ID=" & id))
            Assert.Equal("测试仓B", Val1("select 备用15 from KuCun where 编号='CKTEST'"))
            Assert.Equal("测试仓A1", Val1("select 备用15 from KuCun where 编号='CKTEST2'"))

            Pick(dg, 0, "测试仓B")
            ' The delete is refused while the JiBenCaoZuo row exists with 删除 false. Setting 删除
            ' true frees the warehouse, and Yes then confirms its deletion.
            Ctl(Of Button)(f, "btnDelete").PerformClick()
            Assert.Equal("你选中的仓库已经使用，无法删除！", UI.Messages.Last)
            DbTest.Exec("update JiBenCaoZuo set 删除=true where BianHao='CKTEST'")
            UI.Answer(DialogResult.Yes)
            Ctl(Of Button)(f, "btnDelete").PerformClick()
            Assert.Null(Val1("select ID from CangKuInfo where ID=" & id))
        End Using
        ' The warehouse row itself is already deleted by the test; only its helper rows remain to
        ' remove.
        DbTest.Exec("delete from KuCun where 编号 like 'CKTEST%'")
        DbTest.Exec("delete from JiBenCaoZuo where BianHao='CKTEST'")
    End Sub

End Class
