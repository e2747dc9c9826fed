Imports System.IO
Imports Xunit

''' <summary>
''' Maintenance tools: 备份数据 and the automatic backup with 恢复数据 (FKRestore), 其他功能 with the
''' SQL语句工具 (FKExec) and 批量删除科目 (delKMDM), DataSplitter's split and merge of an old year,
''' and ComDB's compaction. What a test changes in the database it puts back.
''' </summary>
Public Class MaintenanceTests

    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test starts with UI reset before it logs
    ''' in again.
    ''' </summary>
    Public Sub New()
        UI.Reset()
        DbTest.LogIn()
    End Sub

    ''' <summary>Runs the clicks of a dialog in its own modal loop, after UI's answering tick has
    ''' returned (Mono's timer does not tick again inside its own tick, so a MsgBox the clicks open
    ''' would stay unanswered), and closes it if they leave it open.</summary>
    Private Shared Sub InDialog(Of T As Form)(ByVal clicks As Action(Of T))
        ' The clicks are posted with BeginInvoke, so they run later from the dialog's own modal
        ' loop and not inside the show handler. The Finally sets DialogResult only when it is
        ' still None, which ends ShowDialog even if the clicks throw. A dialog the clicks closed
        ' keeps the result they gave it, which the callers then assert.
        UI.OnShow(Of T)(Sub(f) f.BeginInvoke(New MethodInvoker(
            Sub()
                Try
                    clicks(f)
                Finally
                    If f.DialogResult = DialogResult.None Then f.DialogResult = DialogResult.Cancel
                End Try
            End Sub)))
    End Sub

    ''' <summary>
    ''' This returns the first column of the first row, or Nothing when the query returns no rows,
    ''' so Assert.Null can check that a row is gone. A row holding SQL NULL comes back as DBNull,
    ''' not Nothing.
    ''' </summary>
    Private Shared Function Val1(ByVal sSQL As String) As Object
        Dim t As DataTable = DbTest.Rows(sSQL)
        Return If(t.Rows.Count = 0, Nothing, t.Rows(0)(0))
    End Function

    ' ---- 备份数据, AutoBackup, 恢复数据 ----------------------------------------------------------

    ''' <summary>The backup folder of a test (the database server makes it) and the settings the
    ''' automatic backup reads, put back afterwards.</summary>
    Private Shared Sub WithBackupFolder(ByVal job As Action(Of String))
        ' A GUID in "N" form (32 hex digits, no hyphens) makes the folder unique, so runs cannot
        ' collide or see each other's backups.
        Dim sDir As String = Path.Combine(Path.GetTempPath, "telrilio_bak_" & Guid.NewGuid.ToString("N"))
        ' The old values are read before anything is overwritten, so the Finally can put back
        ' exactly what was there.
        Dim sOldPath As String = FKG.myselfG.getSetupStr("BackupPath")
        Dim sOldDays As String = FKG.myselfG.getSetupStr("BackupTianShu")
        FKG.myselfG.setSetupStr(sDir, "BackupPath")
        ' Seven days is less than the ten days the backup test ages its files by, so the aged
        ' automatic file falls outside the kept range.
        FKG.myselfG.setSetupStr(7, "BackupTianShu")
        Try
            job(sDir)
        Finally
            FKG.myselfG.setSetupStr(sOldPath, "BackupPath")
            FKG.myselfG.setSetupStr(sOldDays, "BackupTianShu")
            If Directory.Exists(sDir) Then Directory.Delete(sDir, True)
        End Try
    End Sub

    <Fact>
    Public Sub BackupsAreMadeAndARestoreBringsTheDataBack()
        WithBackupFolder(
            Sub(sDir)
                ' 备份数据: the menu's call, into the chosen folder
                Dim mdb As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
                ' The parameters go as one "name,value;name,value" string. A value of 1 for
                ' @bShouGongBeiFen gives the file its _手工备份 suffix, and Single then asserts that
                ' exactly one such file exists.
                mdb.ExecStoredProcedure(FKG.myselfG.asasR, "backupDatabase", "@sFileName," & sDir & ";@bShouGongBeiFen,1")
                Dim sManual As String = Directory.GetFiles(sDir, "*_手工备份.bak").Single
                ' ten days old: a manual backup stays, an automatic one goes
                Dim sOldAuto As String = Path.Combine(sDir, "telrilio_20000101_000000_自动备份.bak")
                File.WriteAllText(sOldAuto, "")
                File.SetLastWriteTime(sOldAuto, Now.AddDays(-10))
                File.SetLastWriteTime(sManual, Now.AddDays(-10))

                ' the automatic backup at start waits for the lock a period close holds
                FKG.myselfG.bCanBackup = False
                ' The timer fires once after 300 ms and is never repeated. Backup is called while
                ' the flag is False, and the assertion after it checks the flag is True again once
                ' Backup returns.
                Dim release As New Threading.Timer(Sub(o) FKG.myselfG.bCanBackup = True, Nothing, 300, Threading.Timeout.Infinite)
                Call New TelriLio.AutoBackup().Backup()
                ' The timer is disposed right after the call, so it cannot outlive the test.
                release.Dispose()
                Assert.True(FKG.myselfG.bCanBackup)
                ' The pattern carries today's date, and Single proves that this start made exactly
                ' one automatic backup.
                Dim sAuto As String = Directory.GetFiles(sDir, "*_" & Format(Today, "yyyyMMdd") & "_*_自动备份.bak").Single
                Assert.False(File.Exists(sOldAuto))
                Assert.True(File.Exists(sManual))
                ' one a day: a second start makes none
                Call New TelriLio.AutoBackup().Backup()
                ' Two files remain: the manual one and today's automatic one. The aged automatic
                ' file is gone and the second start added nothing.
                Assert.Equal(2, Directory.GetFiles(sDir).Length)

                ' The company name is read before the change, and the user is added after the
                ' backup. A restore that worked must therefore undo both.
                Dim sName As String = Val1("select Qiyeming from ZT").ToString
                DbTest.Exec("update ZT set Qiyeming='恢复前改过的名称'")
                DbTest.Exec("insert into YongHu (YongHuName,YongHuMiMa,YongHuJiBie) values ('备份后的用户','',1)")

                ' 恢复数据: the newest backup in the folder
                UI.Answer(DialogResult.Yes)
                ' The listed name is copied out inside the dialog, because the list box is gone
                ' once the dialog is disposed.
                Dim sListed As String = ""
                InDialog(Of FKRestore.Restore)(
                    Sub(f)
                        Dim lb As ListBox = Ctl(Of ListBox)(f, "lbFiles")
                        ' The first item must be the newest backup. The later assertion compares
                        ' it with today's automatic file, not the manual one.
                        sListed = lb.Items(0).ToString
                        lb.SelectedIndex = 0
                        Ctl(Of Button)(f, "btnOK").PerformClick()
                    End Sub)
                Using r As New FKRestore.Restore
                    ' OK comes only from the form itself; InDialog's fallback would have given
                    ' Cancel.
                    Assert.Equal(DialogResult.OK, r.ShowDialog())
                End Using
                Assert.Equal(Path.GetFileName(sAuto), sListed)
                Assert.Contains("数据恢复成功，请重新登录！", UI.Messages)
                ' The name is back and the user is gone, so the database really was replaced by
                ' the backup.
                Assert.Equal(sName, Val1("select Qiyeming from ZT").ToString)
                Assert.Null(Val1("select YongHuID from YongHu where YongHuName='备份后的用户'"))
            End Sub)
    End Sub

    <Fact>
    Public Sub ARestoreFromAFileThatIsNoBackupChangesNothing()
        WithBackupFolder(
            Sub(sDir)
                ' A temporary file with a line of plain text stands in for a file that is no
                ' backup.
                Dim sFile As String = Path.GetTempFileName
                File.WriteAllText(sFile, "不是备份" & vbLf)
                Dim iUsers As Integer = CInt(Val1("select count(*) from YongHu"))
                UI.Answer(DialogResult.Yes)
                InDialog(Of FKRestore.Restore)(
                    Sub(f)
                        Ctl(Of TextBox)(f, "txtFile").Text = sFile
                        ' After the failed restore the dialog is still open, so Cancel is clicked.
                        ' This is why ShowDialog returns Cancel and not OK.
                        Ctl(Of Button)(f, "btnOK").PerformClick()
                        Ctl(Of Button)(f, "btnCancel").PerformClick()
                    End Sub)
                Using r As New FKRestore.Restore
                    Assert.Equal(DialogResult.Cancel, r.ShowDialog())
                End Using
                File.Delete(sFile)
                ' Exactly two messages are recorded, and neither is the success text.
                Assert.Equal(2, UI.Messages.Count)
                Assert.DoesNotContain("数据恢复成功，请重新登录！", UI.Messages)
                ' The user count is unchanged and bCanBackup is True again, so the failed restore
                ' neither changed the data nor left the backup lock held.
                Assert.Equal(iUsers, CInt(Val1("select count(*) from YongHu")))
                Assert.True(FKG.myselfG.bCanBackup)
            End Sub)
    End Sub

    ' ---- 其他功能: SQL语句工具, 批量删除科目 -------------------------------------------------------

    <Fact>
    Public Sub SqlToolOpenedFromOtherFunctionsShowsTheRowsOfAStatement()
        ' OtherMain must be shown, because the SQL tool opens as a form it owns. OfType with
        ' Single finds that one instance.
        Using main As New Other.OtherMain
            main.Show()
            Ctl(Of Button)(main, "Button5").PerformClick()
            Dim f As FKExec.FKExec = main.OwnedForms.OfType(Of FKExec.FKExec).Single
            Ctl(Of TextBox)(f, "txtSQL").Text = "select YongHuName, YongHuJiBie from YongHu where YongHuName='admin'"
            Ctl(Of Button)(f, "btnExec").PerformClick()
            Dim dg As DataGridView = Ctl(Of DataGridView)(f, "dgvResult")
            ' The select matches only admin, so the grid has one row and the info label reports
            ' the count.
            Assert.Equal(1, dg.Rows.Count)
            Assert.Equal("admin", dg.Rows(0).Cells("YongHuName").Value)
            Assert.Equal("共 1 行", Ctl(Of Label)(f, "lblInfo").Text)
            ' an update fills no grid and changes its rows
            Ctl(Of TextBox)(f, "txtSQL").Text = "update YHZhuangTai set YHMAC='sqltool' where YongHuName='sqltool'"
            ' The row only has to exist before the click. Setting the text first and inserting
            ' afterwards does not change which row the update hits.
            DbTest.Exec("insert into YHZhuangTai (YongHuName,YHMAC) values ('sqltool','')")
            Ctl(Of Button)(f, "btnExec").PerformClick()
            Assert.Equal("语句已执行", Ctl(Of Label)(f, "lblInfo").Text)
            ' An update that works raises no message and only changes the label.
            Assert.Empty(UI.Messages)
            Assert.Equal("sqltool", Val1("select YHMAC from YHZhuangTai where YongHuName='sqltool'"))
            ' The helper row is deleted again, so other tests never see it.
            DbTest.Exec("delete from YHZhuangTai where YongHuName='sqltool'")
            ' a statement the database refuses: its message, and no grid
            Ctl(Of TextBox)(f, "txtSQL").Text = "select * from 没有这个表"
            Ctl(Of Button)(f, "btnExec").PerformClick()
            Assert.Single(UI.Messages)
            ' The refused statement clears the grid that the earlier select had filled.
            Assert.Null(dg.DataSource)
            ' The tool is closed before the Using disposes its owner.
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub BatchDeleteRemovesTheTickedAccountsThatAreNotInUse()
        ' This year is used by no other data, so the accounts inserted here cannot clash with
        ' seeded ones.
        Const NIAN As Integer = 2037
        DbTest.LogIn(New Date(NIAN, 3, 1))
        FKG.myselfG.sKMJS = "4222"
        ' cleanUp runs before and after the test. Leftovers from an interrupted run would
        ' otherwise break the inserts.
        Dim cleanUp = Sub()
                          DbTest.Exec("delete from KMDM where KMDM like '1012%' and Nian=?", NIAN)
                          DbTest.Exec("delete from KMYE where KMDM like '1012%' and Nian=?", NIAN)
                          DbTest.Exec("delete from JiBenCaoZuo where JieFangKeMu like '1012%' and Nian=?", NIAN)
                      End Sub
        cleanUp()
        Try
            ' 1012 is a parent (SFMJ false) with two leaf sub-accounts.
            DbTest.Exec("insert into KMDM (KMDM,Nian,KMMC,KMQM,SFMJ) values ('1012',?,'其他货币资金','其他货币资金',false),('101201',?,'外埠存款','其他货币资金_外埠存款',true),('101202',?,'银行汇票','其他货币资金_银行汇票',true)", NIAN, NIAN, NIAN)
            ' 101201 has a balance row and is still deleted later, so a balance row alone does not
            ' count as use.
            DbTest.Exec("insert into KMYE (KMDM,Nian) values ('101201',?)", NIAN)
            ' A voucher row for 101202 in this year marks it as used.
            DbTest.Exec("insert into JiBenCaoZuo (Nian,Yue,JieFangKeMu,删除) values (?,3,'101202',false)", NIAN)
            UI.Answer(DialogResult.Yes)
            Dim iListed As Integer
            InDialog(Of Other.delKMDM)(
                Sub(d)
                    Ctl(Of TextBox)(d, "txtKMDM").Text = "1012"
                    Ctl(Of Button)(d, "btnQuery").PerformClick()
                    iListed = Ctl(Of CheckedListBox)(d, "clbKM").Items.Count
                    Ctl(Of Button)(d, "btnAll").PerformClick()
                    Ctl(Of Button)(d, "btnDel").PerformClick()
                    Ctl(Of Button)(d, "btnClose").PerformClick()
                End Sub)
            ' Button4 on OtherMain opens delKMDM modally, and the clicks registered above then run
            ' inside it.
            Using main As New Other.OtherMain
                main.Show()
                Ctl(Of Button)(main, "Button4").PerformClick()
            End Using
            ' The query for 1012 lists the parent and both children, which makes three.
            Assert.Equal(3, iListed)
            ' 101202 is used this year, so 1012 keeps a sub-account and stays too
            Assert.Equal("已删除 1 个科目" & vbCrLf & "以下科目已使用或有下级科目，没有删除：" & vbCrLf & "101202、1012", UI.Messages(1))
            Assert.Equal({"1012", "101202"}, DbTest.Rows("select KMDM from KMDM where KMDM like '1012%' and Nian=" & NIAN & " order by KMDM").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString))
            ' The balance row of the deleted 101201 is removed with it.
            Assert.Null(Val1("select KMDM from KMYE where KMDM='101201' and Nian=" & NIAN))
        Finally
            cleanUp()
        End Try
    End Sub

    ' ---- DataSplitter ------------------------------------------------------------------------

    Private Const SPLIT As Integer = 1998

    ''' <summary>
    ''' The file lies in the FKData folder beside the test binaries. The splitter creates it when
    ''' its form is shown.
    ''' </summary>
    Private Shared ReadOnly sBakFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "FKData", "TelriLioData_Bak.mdb")

    ''' <summary>DataSplitter as its start leaves it: the company's database file beside it.</summary>
    Private Shared Sub SplitterLogIn()
        ' The Jet connection string points at the same FKData file. Read and write are both set to
        ' it, as the splitter's start leaves them.
        FKG.myselfG.asasR = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AppDomain.CurrentDomain.BaseDirectory & "\FKData\TelriLioData.mdb"
        FKG.myselfG.asasW = FKG.myselfG.asasR
    End Sub

    Private Shared Sub DoubleClick(ByVal lb As ListBox, ByVal sItem As String)
        ' IndexOf gives -1 for a year that is not listed, which leaves nothing selected.
        ' OnMouseDoubleClick is protected, so it is called through reflection with a two-click
        ' left-button event.
        lb.SelectedIndex = lb.Items.Cast(Of Object).Select(Function(o) o.ToString).ToList.IndexOf(sItem)
        GetType(Control).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(lb, New Object() {New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0)})
    End Sub

    Private Shared Function Years(ByVal lb As ListBox) As String()
        Return lb.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray
    End Function

    ''' <summary>Removes the test's old year and DataSplitter's backup database.</summary>
    Private Shared Sub CleanSplit()
        If File.Exists(sBakFile) Then
            ' The backup file holds a connection string whose Schema key names the schema of the
            ' split-off year. Dropping it with cascade removes all its tables at once.
            Dim sSchema As String = New Data.Common.DbConnectionStringBuilder With {.ConnectionString = File.ReadAllText(sBakFile)}("Schema").ToString
            DbTest.Exec("drop schema if exists """ & sSchema & """ cascade")
            File.Delete(sBakFile)
        End If
        ' Rows of the split year and earlier are deleted from the voucher, stock and wage tables,
        ' and from the periods whose yyyyMM code starts with the year.
        For Each t As String In {"PZ", "KuCun", "GongZi"}
            DbTest.Exec("delete from " & t & " where 年份<=?", SPLIT)
        Next
        DbTest.Exec("delete from JiBenCaoZuo where Nian<=?", SPLIT)
        DbTest.Exec("delete from FKZQ where NY like ?", SPLIT & "%")
        ' The two reconciliation accounts are removed from every table the split test writes them
        ' to.
        DbTest.Exec("delete from KMDM where KMDM in ('1122901','2202901')")
        DbTest.Exec("delete from KMYE where KMDM in ('1122901','2202901')")
        DbTest.Exec("delete from WLKHDZH where WLKHDM in ('1122901','2202901')")
    End Sub

    <Fact>
    Public Sub DataSplitterSplitsOffAClosedYearAndMergesItBack()
        ' Cleaning first removes what an interrupted earlier run may have left.
        CleanSplit()
        Try
            For m As Integer = 1 To 12
                Dim d As New Date(SPLIT, m, 1)
                ' All twelve periods are closed on every flag. The end date is the last day of the
                ' month, for example June 1 plus a month less a day gives June 30.
                DbTest.Exec("insert into FKZQ (NY,KSRQ,ZZRQ,KCJZ,GZJZ,JIZHANG,JIEZHANG) values (?,?,?,true,true,true,true)", Format(d, "yyyyMM"), d, d.AddMonths(1).AddDays(-1))
            Next
            For Each t As String In {"PZ", "KuCun", "GongZi"}
                ' One row in June per table lets both the split and the merge be checked in each
                ' table.
                DbTest.Exec("insert into " & t & " (年份,月份,摘要) values (?,6,'拆分测试')", SPLIT)
            Next
            DbTest.Exec("insert into JiBenCaoZuo (Nian,Yue,ZhaiYao) values (?,6,'拆分测试')", SPLIT)
            ' a customer whose next-year opening balance becomes the split's reconciliation
            DbTest.Exec("insert into KMDM (KMDM,Nian,KMMC,KMQM,HSLBWL,SFMJ) values ('1122901',?,'拆分客户','应收账款_拆分客户',true,true)", SPLIT)
            ' The opening debit of 500 in the year after the split is the amount the receivable
            ' reconciliation must carry.
            DbTest.Exec("insert into KMYE (KMDM,Nian,NCJFYE) values ('1122901',?,500)", SPLIT + 1)
            ' and a supplier, whose reconciliation carries its opening credit balance
            DbTest.Exec("insert into KMDM (KMDM,Nian,KMMC,KMQM,HSLBWL,SFMJ) values ('2202901',?,'拆分供应商','应付账款_拆分供应商',true,true)", SPLIT)
            DbTest.Exec("insert into KMYE (KMDM,Nian,NCDFYE) values ('2202901',?,300)", SPLIT + 1)
            SplitterLogIn()
            Using f As New DataSplitter.DataOrganizeForm
                f.Show()
                ' Showing the form is enough to create the backup database file.
                Assert.True(File.Exists(sBakFile))
                Dim lbMain As ListBox = Ctl(Of ListBox)(f, "lbMain")
                Dim lbBak As ListBox = Ctl(Of ListBox)(f, "BackupYearList")
                Assert.Contains(CStr(SPLIT), Years(lbMain))
                Assert.Empty(Years(lbBak))

                DoubleClick(lbMain, CStr(SPLIT))
                ' The double click selects the year, and btnChai splits it off into the backup
                ' database.
                Ctl(Of Button)(f, "btnChai").PerformClick()
                Assert.Empty(UI.Messages)
                Assert.DoesNotContain(CStr(SPLIT), Years(lbMain))
                Assert.Equal({CStr(SPLIT)}, Years(lbBak))
                Assert.Equal(0, CInt(Val1("select count(*) from PZ where 年份=" & SPLIT)))
                ' The bracketed form queries the backup file's KuCun table directly, which proves
                ' the row moved there rather than vanished.
                Assert.Equal(1, CInt(Val1("select count(*) from [';database=" & sBakFile & "'].KuCun where 年份=" & SPLIT)))
                Dim dz As DataRow = DbTest.Rows("select YEFX,YEJINE,DZHDATE from WLKHDZH where WLKHDM='1122901'").Rows(0)
                ' The receivable gets direction 应收, amount 500 and the date of December 31 of the
                ' split year.
                Assert.Equal({"应收", "500", CStr(New Date(SPLIT, 12, 31))}, {dz(0).ToString, CDec(dz(1)).ToString("0"), CStr(CDate(dz(2)))})
                dz = DbTest.Rows("select YEFX,YEJINE from WLKHDZH where WLKHDM='2202901'").Rows(0)
                Assert.Equal({"应付", "300"}, {dz(0).ToString, CDec(dz(1)).ToString("0")})

                DoubleClick(lbBak, CStr(SPLIT))
                ' Merging brings every table back, together with the twelve periods, and removes
                ' the reconciliation row again.
                Ctl(Of Button)(f, "btnHebing").PerformClick()
                Assert.Empty(UI.Messages)
                Assert.Contains(CStr(SPLIT), Years(lbMain))
                Assert.Empty(Years(lbBak))
                For Each t As String In {"PZ", "KuCun", "GongZi"}
                    Assert.Equal("拆分测试", Val1("select 摘要 from " & t & " where 年份=" & SPLIT))
                Next
                Assert.Equal(12, CInt(Val1("select count(*) from FKZQ where NY like '" & SPLIT & "%'")))
                Assert.Null(Val1("select WLKHDM from WLKHDZH where WLKHDM='1122901'"))
            End Using
        Finally
            CleanSplit()
        End Try
    End Sub

    <Fact>
    Public Sub DataSplitterRefusesAYearThatIsNotClosed()
        CleanSplit()
        Try
            SplitterLogIn()
            Dim iPZ As Integer = CInt(Val1("select count(*) from PZ"))
            Using f As New DataSplitter.DataOrganizeForm
                f.Show()
                ' the seeded year: its periods are open
                DoubleClick(Ctl(Of ListBox)(f, "lbMain"), CStr(Today.Year))
                Ctl(Of Button)(f, "btnChai").PerformClick()
                ' The refusal is the only message, and no year reaches the backup list.
                Assert.Equal({"你选择的年份没有完成结帐操作,不能进行拆分!"}, UI.Messages)
                Assert.Empty(Years(Ctl(Of ListBox)(f, "BackupYearList")))
            End Using
            ' The voucher count is unchanged, so nothing was moved.
            Assert.Equal(iPZ, CInt(Val1("select count(*) from PZ")))
        Finally
            CleanSplit()
        End Try
    End Sub

    ' ---- ComDB --------------------------------------------------------------------------------

    <Fact>
    Public Sub CompactingTheDatabaseFileRewritesItsTablesInPlace()
        ' README's example: the database file beside the program
        Dim sDir As String = AppDomain.CurrentDomain.BaseDirectory
        ' The file's text is read before compaction so it can be compared afterwards.
        Dim sFile As String = sDir & "\FKData\TelriLioData.mdb"
        Dim sLink As String = File.ReadAllText(sFile)
        ' PostgreSQL gives a table a new relfilenode when it rewrites it. A changed value shows
        ' that kmdm was rewritten.
        Dim oBefore As Object = Val1("select relfilenode from pg_class where oid = 'public.kmdm'::regclass")
        ComDB.COMDB.CompactAccessDB123("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sFile, sFile)
        Assert.NotEqual(oBefore, Val1("select relfilenode from pg_class where oid = 'public.kmdm'::regclass"))
        ' The temporary file used during compaction must not be left behind.
        Assert.False(File.Exists(Path.Combine(sDir, "FKData", "tempData.mdb")))
        ' The file keeps its contents, and the admin row survives the rewrite.
        Assert.Equal(sLink, File.ReadAllText(sFile))
        Assert.Equal("admin", Val1("select YongHuName from YongHu where YongHuName='admin'"))
    End Sub

End Class
