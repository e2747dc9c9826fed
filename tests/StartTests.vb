Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' The program's start (TelriLio): the cloud sign-in yunLogin against the stand-in
''' stubs/dradara (注册, 登录 and the company choice), the database login Login, whose licence check
''' refuses and opens the registration wizard SelriZo.Freg, the database settings DBConfig and the
''' first run (FirstRun.txt → FKAdmin). Login's jobs behind the licence run on a Login whose Load
''' (the licence check) is taken off, with myselfG as a good check leaves it. Record.xml, the
''' stand-in's accounts and config.txt are put back after each test.
''' </summary>
Public Class StartTests
    Implements IDisposable

    Private Const BF As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic
    Private Const PHONE As String = "13800000000"
    Private Const PWS As String = "123456"
    Private Shared ReadOnly sBin As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c)
    Private Shared ReadOnly sAccounts As String = Path.Combine(Path.GetDirectoryName(sBin), "stubs", "dradara", "App_Data", "accounts.xml")
    Private Shared ReadOnly sRecord As String = Path.Combine(sBin, "Record.xml")
    ' the program reads config.txt beside the program it runs in (Application.StartupPath)
    Private Shared ReadOnly sConfig As String = Path.Combine(Application.StartupPath, "config.txt")
    Private ReadOnly saved As New Dictionary(Of String, Byte())
    Private ReadOnly lOpen As New List(Of Form)

    Public Sub New()
        UI.Reset()
        DbTest.LogIn()
        For Each s As String In {sAccounts, sRecord, sConfig}
            saved(s) = If(File.Exists(s), File.ReadAllBytes(s), Nothing)
        Next
        If Not File.Exists(sConfig) Then File.Copy(Path.Combine(sBin, "config.txt"), sConfig)
        ' no automatic backup from the main window
        FKG.myselfG.setSetupStr("", "BackupPath")
        FKG.myselfG.setSetupStr(7, "BackupTianShu")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In lOpen
            If Not f.IsDisposed Then f.Close() : f.Dispose()
        Next
        UI.Pump()
        For Each kv In saved
            If kv.Value Is Nothing Then File.Delete(kv.Key) Else File.WriteAllBytes(kv.Key, kv.Value)
        Next
    End Sub

    ''' <summary>Raises a control's event as the user does (OnValidated …).</summary>
    Private Shared Sub Raise(ByVal c As Control, ByVal sOn As String)
        c.GetType().GetMethod(sOn, BF, Nothing, {GetType(EventArgs)}, Nothing).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>The stand-in's accounts: the given companies for the one phone and password.</summary>
    Private Shared Sub Accounts(ByVal ParamArray companies() As String)
        Dim t As New DataTable("Accounts")
        For Each c As String In {"regPhone", "regPWS", "loginName", "subUserID", "comName", "eMail", "VIPType"}
            t.Columns.Add(c, GetType(String))
        Next
        t.Columns.Add("LoginNumber", GetType(Integer))
        t.Columns.Add("freeEndDate", GetType(Date))
        For i As Integer = 0 To companies.Length - 1
            t.Rows.Add(PHONE, PWS, (100001 + i).ToString, "1", companies(i), "", "TMP_", 5, Today.AddYears(1))
        Next
        Directory.CreateDirectory(Path.GetDirectoryName(sAccounts))
        t.WriteXml(sAccounts, XmlWriteMode.WriteSchema)
    End Sub

    ''' <summary>The cloud sign-in as the program starts it (its main form).</summary>
    Private Function ShowYunLogin() As TelriLio.yunLogin
        Dim f As New TelriLio.yunLogin
        lOpen.Add(f)
        f.Show()
        UI.Pump()
        Return f
    End Function

    ''' <summary>Answers (OK) and records the message boxes that open inside an OnShow action, where
    ''' UI's own timer does not tick; stop it when the action ends.</summary>
    Private Shared Function AnswerBoxesMeanwhile() As Timer
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick,
            Sub()
                For Each fm As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If fm.GetType().Name = "MessageBoxForm" Then
                        Dim fld = fm.GetType().GetField("msgbox_text", BF)
                        UI.Messages.Add(If(fld Is Nothing, fm.Text, CStr(fld.GetValue(fm))))
                        fm.DialogResult = DialogResult.OK
                        Return
                    End If
                Next
            End Sub
        tm.Start()
        Return tm
    End Function

    ''' <summary>
    ''' Login as a good licence check leaves it: its Load (the check, then the user list) taken
    ''' off, myselfG set (DbTest.LogIn, the company's row of the cloud sign-in), and the user list
    ''' filled as Load does once the check passes.
    ''' </summary>
    Private Function LoginBehindTheLicence(Optional ByVal iLoginNumber As Integer = 5) As TelriLio.Login
        Dim lg As New TelriLio.Login
        lOpen.Add(lg)
        GetType(Form).GetEvent("Load").RemoveEventHandler(lg, [Delegate].CreateDelegate(GetType(EventHandler), lg, GetType(TelriLio.Login).GetMethod("Login_Load", BF)))
        Dim t As New DataTable
        For Each c As String In {"comName", "VIP", "userLoginID", "VIPMaturitydate", "freeEndDate", "LoginNumber"}
            t.Columns.Add(c)
        Next
        FKG.myselfG.YunUserInfo = t.Rows.Add("演示公司", False, "100001", "", Today.AddYears(1), iLoginNumber)
        GetType(TelriLio.Login).GetMethod("FillYonghu", BF).Invoke(lg, Nothing)
        lg.Show()
        Return lg
    End Function

    ''' <summary>Closes the main window Login opens once it shows, without its exit question and End.</summary>
    Private Shared Sub CloseMainWindow(ByVal shown As List(Of String))
        UI.OnShow(Of TelriLio.TelriLioMain)(
            Sub(m)
                shown.Add(m.Text)
                For Each sEvent In {"FormClosing", "FormClosed"}
                    Dim ev As EventInfo = GetType(Form).GetEvent(sEvent)
                    ev.RemoveEventHandler(m, [Delegate].CreateDelegate(ev.EventHandlerType, m, m.GetType().GetMethod("TelriLioMain_" & sEvent, BF)))
                Next
                m.Close()
            End Sub)
    End Sub

    Private Shared Sub SignIn(ByVal f As Form, ByVal sPhone As String, ByVal sPWS As String, Optional ByVal bCode As Boolean = True)
        Ctl(Of TextBox)(f, "in_Phone").Text = sPhone
        Ctl(Of TextBox)(f, "in_PWS").Text = sPWS
        Ctl(Of TextBox)(f, "in_VM").Text = If(bCode, Ctl(Of Label)(f, "lbl_In_vm").Text, "0000x")
        Ctl(Of Button)(f, "btnLogin").PerformClick()
    End Sub

    <Fact>
    Public Sub RegistrationChecksThePhoneAndCreatesTheAccount()
        Accounts("演示公司")
        Dim sNew As String = "139" & (Now.Ticks Mod 100000000).ToString("00000000")
        Dim f As TelriLio.yunLogin = ShowYunLogin()
        Ctl(Of TabControl)(f, "tcLogin").SelectedIndex = 1
        Dim tbPhone As TextBox = Ctl(Of TextBox)(f, "reg_phone")
        tbPhone.Text = PHONE
        Raise(tbPhone, "OnValidated")
        Assert.Equal("您输入的手机号已被注册！", Ctl(Of Label)(f, "lbl_InfoPhone").Text)
        tbPhone.Text = sNew
        Raise(tbPhone, "OnValidated")
        Assert.Equal("", Ctl(Of Label)(f, "lbl_InfoPhone").Text)
        Ctl(Of TextBox)(f, "reg_pws").Text = "p1"
        Ctl(Of TextBox)(f, "reg_pws2").Text = "p2"
        Raise(Ctl(Of TextBox)(f, "reg_pws2"), "OnValidated")
        Assert.Equal("您两次输入的密码不一致！", Ctl(Of Label)(f, "lbl_InfoPWS").Text)
        Ctl(Of TextBox)(f, "reg_pws2").Text = "p1"
        Raise(Ctl(Of TextBox)(f, "reg_pws2"), "OnValidated")
        Ctl(Of TextBox)(f, "reg_vm").Text = Ctl(Of Label)(f, "lbl_vm").Text
        Raise(Ctl(Of TextBox)(f, "reg_vm"), "OnValidated")
        Ctl(Of TextBox)(f, "reg_comname").Text = "测试注册公司"
        ' 马上注册 is disabled in the designer (the box beside it sends new users to customer
        ' service); enabled, it creates the account through CreateNewUser
        Dim reg As Button = Ctl(Of Button)(f, "btnReg")
        Assert.False(reg.Enabled)
        reg.Enabled = True
        reg.PerformClick()
        Assert.Contains("注册成功", Ctl(Of RichTextBox)(f, "rtxtResult").Text)
        Assert.Contains(sNew, Ctl(Of RichTextBox)(f, "rtxtResult").Text)
        Raise(tbPhone, "OnValidated")
        Assert.Equal("您输入的手机号已被注册！", Ctl(Of Label)(f, "lbl_InfoPhone").Text)
    End Sub

    <Fact>
    Public Sub SignInRefusesMissingFieldsAWrongCodeAndAWrongPasswordOrPhone()
        Accounts("演示公司")
        Dim f As TelriLio.yunLogin = ShowYunLogin()
        Dim info As Label = Ctl(Of Label)(f, "lbl_in_Info")
        SignIn(f, PHONE, "")
        Assert.Equal("手机号，密码和验证码均不可用为空", info.Text)
        SignIn(f, PHONE, PWS, False)
        Assert.Equal("验证码错误，请重新输入", info.Text)
        SignIn(f, PHONE, "654321")
        Assert.Equal("登录失败，用户名或密码错误", info.Text)
        SignIn(f, "13900000001", PWS)
        Assert.Equal("登录失败，用户名或密码错误", info.Text)
        Assert.True(Ctl(Of Button)(f, "btnLogin").Visible)
        Assert.Empty(UI.Messages)
    End Sub

    ''' <summary>
    ''' The start from the cloud sign-in to the licence, in a process of its own, since the wizard's
    ''' cancel ends the program: an account with two companies, the second chosen; Login's licence
    ''' check refuses and opens the registration wizard, which shows the machine code and saves it to
    ''' a file and imports a key file; the check refuses that key, and the wizard's cancel ends.
    ''' </summary>
    <Fact>
    Public Sub SignInWithTheChosenCompanyEndsAtTheRegistrationWizard()
        Accounts("演示公司", "测试第二公司")
        Dim sCode As String = Path.Combine(Path.GetTempPath(), "starttests_machinecode.txt")
        Dim sKey As String = Path.Combine(Path.GetTempPath(), "starttests_key.txt")
        File.Delete(sCode)
        File.WriteAllText(sKey, "测试许可文件")
        DbTest.Exec("delete from systemp")
        Dim s As String = RunInOwnProcess("signin")
        Assert.DoesNotContain("START: not ended", s)
        Assert.DoesNotContain("Total:", s)
        Assert.Contains("START: companies 演示公司,测试第二公司", s)
        Assert.Contains("START: company 测试第二公司", s)
        ' the machine code shown is saved with the version and edition, and the key file lands in
        ' systemp under this machine's code
        Dim sShown As String = Text.RegularExpressions.Regex.Match(s, "START: machine code (\S+)").Groups(1).Value
        Assert.Equal(36, sShown.Replace("_", "").Length)
        Assert.StartsWith(sShown & "_", File.ReadAllText(sCode))
        Assert.EndsWith("_开发版_服务器端", File.ReadAllText(sCode))
        Dim t As DataTable = DbTest.Rows("select sComputerName,sPubKey from systemp")
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal("测试许可文件", t.Rows(0)(1).ToString.Trim)
        Assert.StartsWith(sShown.Replace("_", ""), t.Rows(0)(0).ToString)
        Assert.Contains("START: refused again", s)
        ' the chosen company's database is the saved connection, the phone saved for next time
        Assert.Contains("Initial Catalog=telrilio;Data Source=127.0.0.1", FKG.myselfG.getConStr())
        Assert.Equal(PHONE, FKG.myselfG.getSetupStr("in_phone"))
        File.Delete(sCode)
        File.Delete(sKey)
        DbTest.Exec("delete from systemp")
    End Sub

    ''' <summary>Runs StartInItsOwnProcess for the job in a process of its own; returns its output.</summary>
    Private Shared Function RunInOwnProcess(ByVal sJob As String) As String
        Return UI.RunInOwnProcess("Tests.StartTests.StartInItsOwnProcess", "STARTTESTS_JOB", sJob)
    End Function

    ''' <summary>The start's jobs that end the program (End): does its work only in the process
    ''' RunInOwnProcess starts (STARTTESTS_JOB names the job), nothing in the suite.</summary>
    <Fact>
    Public Sub StartInItsOwnProcess()
        If Environment.GetEnvironmentVariable("STARTTESTS_JOB") Is Nothing Then Return
        Dim sCode As String = Path.Combine(Path.GetTempPath(), "starttests_machinecode.txt")
        Dim sKey As String = Path.Combine(Path.GetTempPath(), "starttests_key.txt")
        Dim f As TelriLio.yunLogin = ShowYunLogin()
        Ctl(Of CheckBox)(f, "cbSave").Checked = True
        UI.OnShow(Of SelriZo.Freg)(
            Sub(reg)
                Dim tm As Timer = AnswerBoxesMeanwhile()
                Console.WriteLine("START: company " & FKG.myselfG.YunUserInfo("comName").ToString)
                Ctl(Of Button)(reg, "btnNext").PerformClick()
                Ctl(Of Button)(reg, "btnAgree").PerformClick()
                Console.WriteLine("START: machine code " & String.Join("_", Enumerable.Range(1, 6).Select(Function(i) Ctl(Of TextBox)(reg, "TextBox" & i).Text)))
                AnswerFileDialog(sCode)
                Ctl(Of Button)(reg, "btnGenFile").PerformClick()
                Ctl(Of Button)(reg, "btnNext3").PerformClick()
                AnswerFileDialog(sKey)
                Ctl(Of Button)(reg, "btnDaoRu").PerformClick()
                ' the key is checked when the wizard is done: it is refused, and the wizard opens again
                UI.OnShow(Of SelriZo.Freg)(
                    Sub(again)
                        Console.WriteLine("START: refused again")
                        Ctl(Of Button)(again, "btnCancel").PerformClick()
                    End Sub)
                tm.Stop()
                Ctl(Of Button)(reg, "btnDone").PerformClick()
            End Sub)
        SignIn(f, PHONE, PWS)
        Dim list As ComboBox = Ctl(Of ComboBox)(f, "cbComList")
        Console.WriteLine("START: companies " & String.Join(",", list.Items.Cast(Of Object)))
        list.SelectedIndex = 1
        Ctl(Of Button)(f, "btnLoginCom").PerformClick()
        Console.WriteLine("START: not ended")
    End Sub

    <Fact>
    Public Sub DatabaseSettingsAreSavedClearedWrittenToAndReadFromConfigTxt()
        ' as the menu 系统基础配置 opens it (there modal)
        Dim d As New TelriLio.DBConfig("")
        lOpen.Add(d)
        d.Show()
        Assert.Equal("127.0.0.1,telrilio,sa,telrilio", String.Join(",", {"txtDataSource", "txtDababase", "txtYonghu", "txtPS"}.Select(Function(n) Ctl(Of TextBox)(d, n).Text)))
        Ctl(Of Button)(d, "btnSaveas").PerformClick()
        Assert.Equal("配置已保存", UI.Messages.Last)
        Assert.StartsWith("127.0.0.1,telrilio,sa,telrilio,", File.ReadAllText(sConfig))
        Ctl(Of TextBox)(d, "txtDataSource").Text = "elsewhere"
        Ctl(Of Button)(d, "btnRead").PerformClick()
        Assert.Equal("127.0.0.1", Ctl(Of TextBox)(d, "txtDataSource").Text)
        Ctl(Of Button)(d, "Button3").PerformClick()
        Assert.Equal("", FKG.myselfG.getConStr())
        Assert.False(Ctl(Of TextBox)(d, "txtYonghu").ReadOnly)
        Ctl(Of TextBox)(d, "txtDababase").Text = "telrilio2"
        Ctl(Of NumericUpDown)(d, "nudBackup").Value = 10
        Ctl(Of Button)(d, "Button1").PerformClick()
        Assert.Equal("Provider=SQLOLEDB.1;User ID=sa;Password=telrilio;Persist Security Info=True;Initial Catalog=telrilio2;Data Source=127.0.0.1", FKG.myselfG.getConStr())
        Assert.Equal("10", FKG.myselfG.getSetupStr("BackupTianShu"))
    End Sub

    <Fact>
    Public Sub LoginListsTheUsersChecksThePasswordAndOpensTheMainWindow()
        DbTest.Exec("delete from YongHu where YongHuName like '测试登录%'")
        DbTest.Exec("delete from YHZhuangTai where YongHuName='admin'")
        DbTest.Exec("insert into YongHu (YongHuName,YongHuMiMa,YongHuJiBie) values ('测试登录主管',pwdencrypt('1'),5)")
        Try
            ' the list leaves out level 5 and holds no more users than the company's LoginNumber
            Dim lg As TelriLio.Login = LoginBehindTheLicence(1)
            Assert.True(Ctl(Of ComboBox)(lg, "txtYongHu").Items.Count = 1, "user list: " & String.Join("|", UI.Messages))
            lg = LoginBehindTheLicence()
            Dim users As ComboBox = Ctl(Of ComboBox)(lg, "txtYongHu")
            Assert.Contains("admin", users.Items.Cast(Of Object).Select(Function(o) o.ToString))
            Assert.DoesNotContain("测试登录主管", users.Items.Cast(Of Object).Select(Function(o) o.ToString))
            Assert.Equal("演示公司", Ctl(Of Label)(lg, "lblQiyeming").Text)

            users.SelectedItem = "admin"
            Ctl(Of TextBox)(lg, "txtPS").Text = "888889"
            Ctl(Of Button)(lg, "OK").PerformClick()
            Assert.Equal("登录密码错误,请重新输入！", UI.Messages.Last)
            Assert.Equal("", Ctl(Of TextBox)(lg, "txtPS").Text)
            users.Text = "无此用户"
            Ctl(Of TextBox)(lg, "txtPS").Text = "1"
            Ctl(Of Button)(lg, "OK").PerformClick()
            Assert.Equal("登录用户不存在,请重新输入！", UI.Messages.Last)
            Assert.Equal(0, DbTest.Rows("select * from YHZhuangTai where YongHuName='admin'").Rows.Count)

            FKG.myselfG.YongHu = ""
            users.SelectedIndex = -1
            users.SelectedItem = "admin"
            Ctl(Of TextBox)(lg, "txtPS").Text = DbTest.AdminPassword
            Dim shown As New List(Of String)
            CloseMainWindow(shown)
            Ctl(Of Button)(lg, "OK").PerformClick()
            Assert.True(shown.Count = 1, "main window not shown: " & String.Join("|", UI.Messages))
            Assert.Equal("admin", FKG.myselfG.YongHu)
            Assert.Equal(Today.Year, FKG.myselfG.NianFen)
            Dim t As DataTable = DbTest.Rows("select YHMAC,A_JBID from YHZhuangTai where YongHuName='admin'")
            Assert.Equal(My.Computer.Name, t.Rows(0)(0))
            Assert.Equal("-1", t.Rows(0)(1).ToString)
        Finally
            DbTest.Exec("delete from YongHu where YongHuName like '测试登录%'")
        End Try
    End Sub

    <Fact>
    Public Sub LoginDateMustLieFromTheStartToTheNextYearWhoseAccountsItCopies()
        Dim dStart As Date = DbTest.Rows("select QiYongRiQi from ZT").Rows(0)(0)
        Dim iYear As Integer = CDate(DbTest.Rows("select max(zzrq) from FKZQ").Rows(0)(0)).Year
        Dim iNext As Integer = iYear + 1
        Try
            Dim lg As TelriLio.Login = LoginBehindTheLicence()
            Ctl(Of ComboBox)(lg, "txtYongHu").SelectedItem = "admin"
            Dim dtp As DateTimePicker = Ctl(Of DateTimePicker)(lg, "dtpLogin")
            Dim ok As Button = Ctl(Of Button)(lg, "OK")
            Dim ps As TextBox = Ctl(Of TextBox)(lg, "txtPS")
            ps.Text = DbTest.AdminPassword
            dtp.Value = dStart.AddDays(-1)
            ok.PerformClick()
            Assert.Equal("登录日期不能早于系统启用日期!", UI.Messages.Last)
            dtp.Value = New Date(iYear + 2, 3, 1)
            ok.PerformClick()
            Assert.Equal("您选择的登录年份错误，请重新选择！", UI.Messages.Last)

            ' the next year: not yet opened; No leaves it so, Yes copies the accounts and makes its periods
            dtp.Value = New Date(iNext, 2, 10)
            UI.Answer(DialogResult.No)
            ok.PerformClick()
            Assert.StartsWith(iNext & "年度　帐套还没有启用", UI.Messages.Last)
            Assert.Equal(0, CInt(DbTest.Rows("select count(*) from KMDM where Nian=" & iNext).Rows(0)(0)))
            Dim shown As New List(Of String)
            CloseMainWindow(shown)
            UI.Answer(DialogResult.Yes)
            ok.PerformClick()
            Assert.True(shown.Count = 1, "main window not shown: " & String.Join("|", UI.Messages))
            Assert.Equal(CInt(DbTest.Rows("select count(*) from KMDM where Nian=" & iYear).Rows(0)(0)),
                         CInt(DbTest.Rows("select count(*) from KMDM where Nian=" & iNext).Rows(0)(0)))
            Dim t As DataTable = DbTest.Rows("select NY,KSRQ,ZZRQ from FKZQ where NY like '" & iNext & "%' order by NY")
            Assert.Equal(12, t.Rows.Count)
            Assert.Equal(iNext & "02", t.Rows(1)(0))
            Assert.Equal(New Date(iNext, 2, 1), CDate(t.Rows(1)(1)).Date)
            Assert.Equal(New Date(iNext, 12, 31), CDate(t.Rows(11)(2)).Date)
            Assert.Equal(iNext, FKG.myselfG.NianFen)
            Assert.Equal(2, FKG.myselfG.YueFen)
        Finally
            DbTest.Exec("delete from KMDM where Nian=" & iNext)
            DbTest.Exec("delete from KMFZSX where Nian=" & iNext)
            DbTest.Exec("delete from FKZQ where NY like '" & iNext & "%'")
        End Try
    End Sub

    <Fact>
    Public Sub FirstRunCreatesTheAccountSetInACopyOfTheTemplate()
        Dim sFirst As String = Path.Combine(Path.GetDirectoryName(GetType(TelriLio.Login).Assembly.Location), "FirstRun.txt")
        Dim sSet As String = Path.Combine(Path.GetTempPath(), "starttests_" & Now.Ticks & ".mdb")
        Dim iYear As Integer = Today.Year - 1
        File.WriteAllText(sFirst, "")
        ' the template's chart of accounts, of two years: the account set keeps the latest
        DbTest.Exec("delete from KMDM where KMDM='9901'")
        DbTest.Exec("insert into KMDM (KMDM,Nian,KMMC) values ('9901',?,'模板科目'),('9901',?,'模板科目')", 2085, 2086)
        Dim refused As DialogResult = DialogResult.OK
        Try
            Dim lg As TelriLio.Login = LoginBehindTheLicence()
            Ctl(Of ComboBox)(lg, "txtYongHu").SelectedItem = "admin"
            Ctl(Of TextBox)(lg, "txtPS").Text = DbTest.AdminPassword
            UI.OnShow(Of FKAdmin.FKAdmin)(
                Sub(a)
                    Dim tm As Timer = AnswerBoxesMeanwhile()
                    ' without a name it refuses, and the first run waits for the account set
                    Ctl(Of TextBox)(a, "zhangtaomingcheng").Text = ""
                    Ctl(Of Button)(a, "btnOK").PerformClick()
                    refused = a.DialogResult
                    Ctl(Of TextBox)(a, "zhangtaomingcheng").Text = "测试账套"
                    Ctl(Of DateTimePicker)(a, "qiyongriqi").Value = New Date(iYear, 4, 6)
                    Ctl(Of TextBox)(a, "bianhaoweishu").Text = "5"
                    Ctl(Of TextBox)(a, "kemujishu").Text = "433222222"
                    AnswerFileDialog(sSet)
                    Ctl(Of Button)(a, "btnOK").PerformClick()
                    tm.Stop()
                End Sub)
            Ctl(Of Button)(lg, "OK").PerformClick()
            Assert.Equal("账套名称为必填!", UI.Messages.First)
            Assert.Equal(DialogResult.None, refused)
            Assert.False(File.Exists(sFirst))
            Assert.True(lg.Visible)
            ' the account set is the copy: its company, start, periods and accounts; the template stays
            Dim rw As New MDBReadWrite.MDBReadWrite("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sSet)
            Dim zt As DataRow = rw.Reader("select * from ZT").Tables(0).Rows(0)
            Assert.Equal("测试账套", zt("QiYeMing"))
            Assert.Equal(New Date(iYear, 4, 6), CDate(zt("QiYongRiQi")).Date)
            Assert.Equal(5, CInt(zt("BianHaoWeiShu")))
            Dim t As DataTable = rw.Reader("select NY,JIZHANG from FKZQ order by NY").Tables(0)
            Assert.Equal(12, t.Rows.Count)
            Assert.Equal(iYear & "01", t.Rows(0)(0))
            Assert.True(CBool(t.Rows(2)(1)))
            Assert.False(CBool(t.Rows(3)(1)))
            Assert.Equal({iYear, iYear}, {CInt(rw.Reader("select min(Nian) from KMDM").Tables(0).Rows(0)(0)), CInt(rw.Reader("select max(Nian) from KMDM").Tables(0).Rows(0)(0))})
            Assert.Equal("演示公司", DbTest.Rows("select QiYeMing from ZT").Rows(0)(0))
        Finally
            DbTest.Exec("delete from KMDM where KMDM='9901'")
            File.Delete(sFirst)
            File.Delete(sSet)
        End Try
    End Sub

End Class
