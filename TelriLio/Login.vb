Imports TORNETIA.TORNETIA
Imports FKG
Imports MDBReadWrite.MDBReadWrite
Imports System.Security.Cryptography
Imports System.IO
Imports System.Text
Imports System.Management
Imports System.Xml
Imports System.Data.OleDb
Imports SelriZo.Freg

''' <summary>
''' Handles login for an accounting database. On load, it checks the database connection, runs a
''' machine registration check, and fills the user list. On OK, it verifies the password, loads
''' account-set settings, checks the login date against the fiscal periods and opens either the
''' admin or the main window. Load puts the read and write connection strings in the shared myselfG
''' state, and every other method builds its database object from them, so Load must finish before
''' OK is used. Registration builds a machine name from CPU and disk IDs, decrypts a stored key
''' record with RSA and verifies a signature over the MD5 hash of that name; on failure it shows the
''' Freg dialog and reloads.
''' </summary>
Public Class Login

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ' An empty password is rejected before any query runs.
        If (Me.txtPS.Text = "") Then
            MsgBox("密码不能为空！", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' Vpass checks the password and also writes this login into YHZhuangTai; on failure only
        ' the password box is reset.
        If Vpass() Then
            Dim test As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
            ' For editions other than the two named ones, login stops silently when JiBenCaoZuo
            ' has more rows than a random limit: Int(Rnd()*10) gives 0 to 9, so the limit is 101
            ' to 110.
            Select Case myselfG.sBanBen
                Case "开发版"
                Case "正式版"
                Case Else
                    Dim iNum As Integer
                    iNum = Int(Rnd() * 10) + 101
                    If test.Reader("select count(*) from JiBenCaoZuo ").Tables(0).Rows(0)(0) > iNum Then
                        Exit Sub
                    End If
            End Select
            Dim zztds As DataSet = test.Reader("select * from ZT")
            ' Only the first ZT row is read; the boolean NianFenWeiShu selects a four-digit or
            ' two-digit year width.
            With zztds.Tables(0).Rows(0)
                myselfG.iBianHaoWeiShu = .Item("BianHaoWeiShu")
                If .Item("NianFenWeiShu") = True Then
                    myselfG.iNianFenWeiShu = 4
                Else
                    myselfG.iNianFenWeiShu = 2
                End If
                myselfG.sKMJS = .Item("KeMuWeiShu")
                myselfG.dQiYongRiQi = .Item("QiYongRiQi")
            End With
            Dim dLogin As Date = dtpLogin.Value
            If dLogin < myselfG.dQiYongRiQi Then
                MsgBox("登录日期不能早于系统启用日期!", MsgBoxStyle.Information, "提示")
                Exit Sub
            End If

            ' The login date is compared with the end date of the latest period in FKZQ. If the
            ' last period ends in year Y, a login in year Y+1 offers to open that year, and a
            ' login in Y+2 or later is rejected.
            If dLogin.Date > test.Reader("select top 1 zzrq from FKZQ order by ny desc").Tables(0).Rows(0)(0) Then
                If dLogin.Year - CDate(test.Reader("select top 1 zzrq from FKZQ order by ny desc").Tables(0).Rows(0)(0)).Year = 1 Then
                    Dim result As MsgBoxResult
                    result = MsgBox(dLogin.Year & "年度　帐套还没有启用!您是否想要现在就启用" & dLogin.Year & "年度帐套？", MsgBoxStyle.YesNoCancel, "年度帐套未启用")
                    If result = MsgBoxResult.Yes Then
                        ' CopyKMDM creates the new year's account codes and periods; No or Cancel
                        ' aborts the login.
                        CopyKMDM()
                    Else
                        Exit Sub
                    End If
                Else

                    MsgBox("您选择的登录年份错误，请重新选择！", MsgBoxStyle.Information, "提示")
                    Exit Sub
                End If

            End If


            ' Session globals are set only after every check above has passed.
            myselfG.NianFen = dLogin.Year
            myselfG.YueFen = dLogin.Month
            myselfG.RiQi = dLogin
            myselfG.YongHu = txtYongHu.Text
            ' While FirstRun.txt exists, the admin dialog is shown instead of the main window; the
            ' file is deleted only when that dialog returns OK, so setup repeats until confirmed.
            If File.Exists(My.Application.Info.DirectoryPath & "\FirstRun.txt") Then
                Dim oAdmin As New FKAdmin.FKAdmin
                Me.Hide()
                If oAdmin.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    File.Delete(My.Application.Info.DirectoryPath & "\FirstRun.txt")
                End If
                Me.Show()
            Else
                Dim oMain As New TelriLioMain
                ' The main window keeps a reference back to this hidden form.
                oMain.dlgLogin = Me
                Me.Hide()
                oMain.ShowDialog()
            End If


        Else
            ' After a failed check, the password is cleared and focus returns to it for another
            ' try.
            txtPS.Clear()
            Me.ActiveControl = txtPS
        End If


    End Sub
    ''' <summary>
    ''' Copies the previous year's account codes and their auxiliary attributes into the login year,
    ''' then rebuilds the twelve monthly periods of that year. All of this goes through the write
    ''' connection.
    ''' </summary>
    Private Sub CopyKMDM()


        Dim db As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        ' The NOT IN subquery skips codes that already exist in the new year, so running this
        ' again adds no duplicates.
        db.Write("insert into KMDM (KMDM,Nian,ZJF,KMMC,KMQM,KMLB,YEFX,ZYLX,ZYGS,SLDW,WBDW,KMJB,SFMJ,FJDM,SFTH,SFXJ,SFYH,SFJY,SFXJDJW,HSLBKC,HSLBGZ,HSLBWL,HSLBWW,SFZF,HangYe) select KMDM," & dtpLogin.Value.Year & ",ZJF,KMMC,KMQM,KMLB,YEFX,ZYLX,ZYGS,SLDW,WBDW,KMJB,SFMJ,FJDM,SFTH,SFXJ,SFYH,SFJY,SFXJDJW,HSLBKC,HSLBGZ,HSLBWL,HSLBWW,SFZF,HangYe from KMDM where Nian=" & dtpLogin.Value.Year - 1 & "  and KMDM not in (select KMDM from KMDM where Nian=" & dtpLogin.Value.Year & ")")
        db.Write("insert into KMFZSX (科目代码,Nian,辅助属性名称,辅助属性值) select 科目代码," & dtpLogin.Value.Year & ",辅助属性名称,辅助属性值 from KMFZSX where Nian=" & dtpLogin.Value.Year - 1 & " and 科目代码 not in (select 科目代码 from KMFZSX WHERE NIAN=" & dtpLogin.Value.Year & ")")
        ' The string is implicitly converted to a Date, giving January 1 of the login year.
        Dim dtmp As Date = "#" & dtpLogin.Value.Year & "-1-1#"


        ' Removes any existing periods for the year, so the loop leaves exactly twelve.
        db.Write("delete from FKZQ where NY like '" & dtmp.Year & "%'")
        For iTable As Integer = 1 To 12
            ' NY is the year followed by a two-digit month, for example month 3 gives "03" after
            ' the year. The end date is the next month's first day minus one day, and every
            ' closing flag starts as false.
            db.Write("insert into FKZQ (NY,KSRQ,ZZRQ,KCJZ,GZJZ,JIZHANG,JIEZHANG) VALUES ('" & dtpLogin.Value.Year.ToString & dtmp.Month.ToString.PadLeft(2, "0"c) & "','" & dtmp & "','" & dtmp.AddMonths(1).AddDays(-1) & "','false','false','false','false')")
            dtmp = dtmp.AddMonths(1)
        Next


    End Sub

    ''' <summary>
    ''' Cancel ends the whole application, not just this form.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        End
    End Sub

    ''' <summary>
    ''' Sets seven random bits. If any of them is 1 (a 127 in 128 chance), it starts a new copy of
    ''' the executable and ends this process. Any runtime error also ends the process.
    ''' </summary>
    Private Sub JinChan()
        On Error GoTo L0
        Dim b(7) As Byte
        Dim strFilePath As String = Application.ExecutablePath
        b(0) = 0
        For i As Long = 1 To 7
            Randomize()
            b(i) = Int(Rnd() * 2)
            b(0) += b(i)
        Next
        If b(0) > 0 Then
            Shell(strFilePath, AppWinStyle.NormalFocus)

            End
        End If
        Exit Sub
L0:
        End
    End Sub

    Private Sub Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sConfig, sCopy, sPro As String
        Try
            '读取注册信息
            sConfig = File.ReadAllText(My.Application.Info.DirectoryPath & "\Config.txt")
            ' Config.txt is comma-separated, and fields 9 and 10 feed the two labels. A missing
            ' file or fewer than eleven fields throws, and the catch falls back to the application
            ' title and an empty text.
            sPro = Split(sConfig, ",").GetValue(9)
            sCopy = Split(sConfig, ",").GetValue(10)
        Catch ex As Exception
            sCopy = ""
            sConfig = ""
            sPro = My.Application.Info.Title
        End Try
        Label2.Text = sPro
        Label3.Text = sCopy

        Try


            ' The read and write strings come from the same getConStr call; a test connection is
            ' opened and closed only to capture an error message.
            myselfG.asasR = myselfG.getConStr()
            myselfG.asasW = myselfG.getConStr()

            Dim cn As New OleDb.OleDbConnection()
            Dim sDBConerror As String
            sDBConerror = ""
            Try
                cn.ConnectionString = myselfG.asasR
                cn.Open()
            Catch ex As Exception
                sDBConerror = ex.Message.ToString
            Finally
                cn.Close()
            End Try
            If sDBConerror = "" Then
            Else
                ' The DBConfig dialog gets the connection error. OK reruns the whole load with the
                ' new settings, and anything else ends the application.
                Dim odlg As New DBConfig(sDBConerror)
                If odlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Login_Load(sender, e)
                Else
                    End
                End If

            End If
            Dim dRead, dWrite As String
            dRead = myselfG.asasR
            dWrite = myselfG.asasW
            ' The connection strings are held locally and blanked in myselfG. They are put back
            ' only inside the Catch below, so nothing before that point can read them from shared
            ' state.
            myselfG.asasR = ""
            myselfG.asasW = ""

            Dim b(7) As Byte
            Dim str1 As Double
            ' Each pass adds six random bits into str1. Now.Second / str1 is Double division, so
            ' when all six bits are 0 the result is infinite or NaN, and storing it in a Byte
            ' raises OverflowException, which enters the Catch. Each pass has a 1 in 64 chance of
            ' doing so; otherwise str1 is reset and the loop repeats.
            While 1
                For i As Long = 1 To 6
                    Randomize()
                    b(i) = Int(Rnd() * 2)
                    str1 += b(i)
                Next
                Try
                    b(0) = Now.Second / str1
                    str1 = 0
                Catch ex As Exception

                    myselfG.asasR = dRead
                    myselfG.asasW = dWrite
                    Dim db As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
                    ' MCO also sets the version, edition and client globals as a side effect. The
                    ' edition and client values chosen later depend on this call.
                    Dim strComputerName As String = MCO(CPUID(), HID())
                    Dim sPubKey As String = ""
                    Dim ds As DataSet = db.Reader("select sPubKey from systemp where sComputerName='" & strComputerName & "'")
                    If ds.Tables(0).Rows.Count > 0 Then
                        sPubKey = ds.Tables(0).Rows(0)(0).ToString
                    End If
                    Dim ws As New dradara.Service
                    Dim sToken As String = ""

                    ' The token is built from the machine name with the edition and client text
                    ' appended by MCO removed.
                    sToken = getToken(strComputerName.Replace("开发版服务器端", ""))


                    ' The registration dialog appears only when the web service returns nothing
                    ' for the token and no key is stored. After OK the key is read again, and a
                    ' missing row then throws into the outer Catch.
                    If ws.HelloWorld(sToken) = "" AndAlso sPubKey = "" Then
                        MCO(CPUID(), HID())
                        Dim freg As New SelriZo.Freg
                        freg.TopLevel = True
                        If freg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            sPubKey = db.Reader("select sPubKey from systemp where sComputerName='" & strComputerName & "'").Tables(0).Rows(0)(0).ToString
                        Else
                            End
                            Login_Load(sender, e)
                        End If

                    End If
                    If sPubKey <> "" Then
                        ' The decrypted record begins with a <BitStrength> element, which is cut
                        ' off here; IndexOf plus 14 skips the whole 14-character closing tag.
                        sPubKey = Decrypt(sPubKey, Application.StartupPath & "\pra.key")


                        sPubKey = sPubKey.Remove(0, sPubKey.IndexOf("</BitStrength>") + 14)

                        myselfG.sMC = strComputerName
                        Select Case myselfG.sBanBen

                            Case "开发版"
                            Case "正式版"
                            Case Else
                                Dim iNum As Integer
                                iNum = Int(Rnd() * 10) + 101
                                If db.Reader("select count(*) from JiBenCaoZuo ").Tables(0).Rows(0)(0) > iNum Then
                                    Exit Sub
                                End If

                        End Select
                        ' The first 755 characters are taken as the public key XML. Adding 9 then
                        ' skips the 9-character <RedCode> tag, and the text up to </RedCode> is
                        ' the signature.
                        myselfG.sPubKey = sPubKey.Substring(0, 755)
                        sPubKey = sPubKey.Remove(0, myselfG.sPubKey.Length + 9)
                        myselfG.sRC = sPubKey.Substring(0, sPubKey.IndexOf("</RedCode>"))

                    End If

                    ' Login continues when the web service returns a non-empty answer or when the
                    ' signature over the MD5 hash of the machine name verifies. Otherwise the Freg
                    ' dialog is shown below.
                    If ws.HelloWorld(sToken) = "" AndAlso SignatureDeformatter(myselfG.sPubKey, GetHash(myselfG.sMC), myselfG.sRC) = False Then
                    Else
                        ' Only the server client type sets the data file path setting. The client
                        ' type leaves it unchanged, and any other value ends the application.
                        Select Case myselfG.sClient
                            Case "服务器端"
                                My.Settings.Item("sClientFile") = My.Application.Info.DirectoryPath & "\FKData\Telriliodata.mdb"
                            Case "客户端"
                            Case Else
                                End
                        End Select
                        Select Case myselfG.sClient
                            Case "服务器端"
                            Case "客户端"
                            Case Else
                                End
                        End Select
                        FillYonghu()

                        ' Leaving here is the only normal way out of the While loop.
                        Exit Sub
                    End If
                    Dim freg1 As New SelriZo.Freg
                    freg1.TopLevel = True
                    If freg1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Login_Load(sender, e)
                    Else
                        End
                    End If

                    Exit Sub
                End Try
            End While

        Catch ex As Xml.XmlException
            ' XML parsing errors show a message and blank the read string, leaving the form
            ' without a working connection.
            MsgBox("Record文件异常，请检查相关文件", MsgBoxStyle.Information, "提示")
            myselfG.asasR = ""
            Exit Sub
        Catch ex As Exception
            ' Any other failure in loading or registration shows the registration dialog; OK
            ' reruns the load.
            Dim freg As New SelriZo.Freg
            freg.TopLevel = True
            If freg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Login_Load(sender, e)
            Else
                End
            End If
        End Try


    End Sub


    ''' <summary>
    ''' Shows the company name from the first zt row; if that read fails, the application ends. The
    ''' shared LoginNumber value caps how many users appear, through TOP, and level-5 users are
    ''' never listed. Returns the DataBind result and selects the first entry when there is one.
    ''' </summary>
    Private Function FillYonghu() As Boolean
        Dim db As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Try
            lblQiyeming.Text = db.Reader("select Qiyeming from zt").Tables(0).Rows(0)(0).ToString

        Catch ex As Exception
            MsgBox("出现关键性错误，系统无法运行！", MsgBoxStyle.Information, "提示")
            End
        End Try
        myselfG.QiYeMingCheng = lblQiyeming.Text
        Dim iLoginSum As Integer = myselfG.YunUserInfo.Item("LoginNumber")
        If db.DataBind(txtYongHu, "select top " & iLoginSum & " YongHuName from Yonghu where yonghujibie <>5") Then
            If txtYongHu.Items.Count > 0 Then txtYongHu.SelectedIndex = 0


            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Checks the password with SQL Server's pwdcompare, which returns 1 on a match. A name typed
    ''' rather than picked from the list (SelectedIndex below 0) is only accepted for the level-5
    ''' user with ID 5. Single quotes are doubled in all user text.
    ''' </summary>
    Private Function Vpass() As Boolean

        Dim db As New MDBReadWrite.MDBReadWrite(myselfG.asasW)

        Dim dsPass As DataSet
        If txtYongHu.SelectedIndex < 0 Then
            dsPass = db.Reader("select pwdcompare('" & txtPS.Text.Replace("'", "''") & "',YongHuMiMa),YongHuID from YongHu where YongHuName='" & txtYongHu.Text.Replace("'", "''") & "' and YongHuJiBie=5 and YongHuID=5")
        Else
            dsPass = db.Reader("select pwdcompare('" & txtPS.Text.Replace("'", "''") & "',YongHuMiMa),YongHuID from YongHu where YongHuName='" & txtYongHu.Text.Replace("'", "''") & "'")
        End If

        ' No matching row is reported as an unknown user, not as a wrong password.
        If dsPass.Tables(0).Rows.Count = 0 Then
            MsgBox("登录用户不存在,请重新输入！", MsgBoxStyle.Information, "提示")
            Return False
        End If
        If dsPass.Tables(0).Rows(0)(0) = 1 Then
            ' On a match, the user ID is stored and that user's status row is fetched.
            myselfG.YongHuID = dsPass.Tables(0).Rows(0)(1)
            dsPass.Clear()
            dsPass = db.Reader("select * from YHZhuangTai where YongHuName='" & txtYongHu.Text.Replace("'", "''") & "'")

            Dim dtnow As String
            ' dLogin ends up holding the formatted string converted back to a date, which drops
            ' fractions of a second.
            myselfG.dLogin = Now
            dtnow = Format(Now, "yyyy-MM-dd HH:mm:ss")
            myselfG.dLogin = dtnow
            If dsPass.Tables(0).Rows.Count = 0 Then
                ' The first login creates the status row with A_JBID set to -1, meaning no unsaved
                ' operation is pending.
                db.Write("insert into YHZhuangTai (YongHuName,YHMAC,A_JBID,Logintime) values ('" & txtYongHu.Text.Replace("'", "''") & "','" & My.Computer.Name & "','-1', '" & dtnow & "')")

                Return True
            Else
                '这段代码意思是，有用户名
                '接下来有两种情况，第一种同个用户名下用同台计算机登录，那么，这台计算机就不该有不属于自己的pz操作号

                If My.Computer.Name = dsPass.Tables(0).Rows(0)("YHMAC") Then
                    '如果该用户的数据库中的计算机名跟这台计算机相等。也就是说，该用户是用这台计算机在登陆，那么该用户不可能有不属于自己的凭证操作号
                    '应该是该用户上次用这台面登陆没有过账，数据库当中保留的上次的登陆操作号，这时候如果发生了异常，就有可能留下未删除的上次的登陆操作号
                    '所以这个时候我只需要删除上次的登陆操作号即可
                    If dsPass.Tables(0).Rows(0)("A_JBID") <> "-1" Then
                        '如果A_JBID不等于-1，则把数据库中与本次登陆用户相关的退出操作全部删除,为了保证数据的严谨性,需要在删除之前再查一次A_JBID与刚才查询的A_JBID是否相等，如果相等才能删除，不相等，说明他上次用这台电脑登陆的时候，没有保存上一次的数据，
                        '与这次登陆的时候不是同一个工作单
                        Threading.Thread.Sleep(500)
                        Dim sPerJiBenID As String
                        sPerJiBenID = dsPass.Tables(0).Rows(0)("A_JBID")
                        dsPass = db.Reader("select * from YHZhuangTai where YongHuName='" & txtYongHu.Text.Replace("'", "''") & "'")


                        If sPerJiBenID = dsPass.Tables(0).Rows(0)("A_JBID") Then
                            '如果再次查询的A_JBID跟第一次查询到的A_JBID相等，那么，再此执行删除操作，不相等，说明他这次登陆的时候，正常保存了上一次的登陆工作单，那么我就不需要删除操作了

                            CancelSave(sPerJiBenID)
                        End If
                    End If

                    ' The login time is updated and A_JBID is reset to -1 whether or not a
                    ' rollback happened.
                    db.Write("update  YHZhuangTai set Logintime='" & dtnow & "',A_JBID='-1' where YongHuName='" & txtYongHu.Text.Replace("'", "''") & "'")

                    Return True
                Else
                    ' Login from a different computer follows the same wait, re-read and compare
                    ' before rolling back.
                    If dsPass.Tables(0).Rows(0)("A_JBID") <> "-1" Then
                        Threading.Thread.Sleep(500)
                        Dim sPerJiBenID As String
                        sPerJiBenID = dsPass.Tables(0).Rows(0)("A_JBID")
                        dsPass = db.Reader("select * from YHZhuangTai where YongHuName='" & txtYongHu.Text.Replace("'", "''") & "'")

                        If sPerJiBenID = dsPass.Tables(0).Rows(0)("A_JBID") Then
                            CancelSave(sPerJiBenID)
                        End If
                    End If
                    ' This computer's name replaces the stored one, so the next login here takes
                    ' the same-computer branch.
                    db.Write("update YHZhuangTai set YHMAC='" & My.Computer.Name & "',Logintime='" & dtnow & "',A_JBID='-1' where YongHuName='" & txtYongHu.Text.Replace("'", "''") & "'")

                    Return True
                End If

            End If
        Else

            ' A pwdcompare result other than 1 is reported as a wrong password.
            MsgBox("登录密码错误,请重新输入！", MsgBoxStyle.Information, "提示")
            Return False
        End If


    End Function


    ''' <summary>
    ''' Deletes the rows tagged with the operation ID from KuCun, GongZi and PZ, then the
    ''' JiBenCaoZuo header keyed by A_ID. It stops at the first failed delete, so the header is
    ''' removed only after all detail deletes have succeeded. Deletes that already ran are not
    ''' undone.
    ''' </summary>
    Private Sub CancelSave(ByVal iJiBenCaoZuoid As String)

        Dim db As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        If db.Write("delete from KuCun where A_JBID='" & iJiBenCaoZuoid & "'") = False Then
            MsgBox("出现严重异常，并且未能成功撤销保存操作，请手工删除当前操作以保证数据的正确性！", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        If db.Write("delete from GongZi where A_JBID='" & iJiBenCaoZuoid & "'") = False Then
            MsgBox("出现严重异常，并且未能成功撤销保存操作，请手工删除当前操作以保证数据的正确性！", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        If db.Write("delete from PZ where A_JBID='" & iJiBenCaoZuoid & "'") = False Then
            MsgBox("出现严重异常，并且未能成功撤销保存操作，请手工删除当前操作以保证数据的正确性！", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        If db.Write("delete from JiBenCaoZuo where  A_ID='" & iJiBenCaoZuoid & "'") = False Then
            MsgBox("出现严重异常，并且未能成功撤销保存操作，请手工删除当前操作以保证数据的正确性！", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Reads the key record stored under the name TelriLio. It returns an empty string if that
    ''' record contains no "0" character, and a failed read also leads to an empty result. The
    ''' record is a &lt;BitStrength&gt;n&lt;/BitStrength&gt; prefix followed by the RSA key XML; the
    ''' prefix is removed and n is parsed as the key size. Decryption errors are swallowed and give
    ''' an empty string.
    ''' </summary>
    Private Function Decrypt(ByVal p_inputString As String, ByVal p_strKeyPath As String) As String
        Dim strKeyPublic As String = ""
        Dim strOutput As String = ""
        Try
            Dim db As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
            strKeyPublic = db.Reader("select sPraKey from systemp where sComputerName='TelriLio'").Tables(0).Rows(0)(0).ToString
            If Not strKeyPublic.Contains("0") Then
                Return ""
            End If
        Catch ex As Exception
            strKeyPublic = ""
        End Try
        If strKeyPublic <> "" Then
            Dim strbitlength As String
            strbitlength = strKeyPublic.Substring(0, strKeyPublic.IndexOf("</BitStrength>") + 14)
            strKeyPublic = strKeyPublic.Replace(strbitlength, "")
            Dim iBitlength As Integer
            iBitlength = Convert.ToInt32(strbitlength.Replace("<BitStrength>", "").Replace("</BitStrength>", ""))
            Try
                strOutput = DecryptString(p_inputString, iBitlength, strKeyPublic)
            Catch ex As Exception
            End Try
        End If


        Return strOutput
    End Function

    ''' <summary>
    ''' Splits the Base64 text into one chunk per RSA block and joins the decrypted bytes.
    ''' </summary>
    Private Function DecryptString(ByVal inputString As String, ByVal dwKeySize As Integer, ByVal xmlString As String) As String
        'Declare 
        Dim rsa As New RSACryptoServiceProvider(dwKeySize)
        Dim ibuffer As Integer
        Dim blockSize As Integer
        Dim FullBlock As Integer
        'Set the key parameters
        rsa.FromXmlString(xmlString)
        'Determine the maximum block length of the cipher string
        If ((dwKeySize / 8) Mod 3) <> 0 Then
            blockSize = Int(dwKeySize / 8 / 3 * 4) + 4
        Else
            blockSize = Int(dwKeySize / 8 / 3) * 4
        End If
        'base64 need more bytes for decryption (4 bytes each 3 bytes, a 215 chars cipher string
        'has 288 bytes (for the a 128 bit key))
        'Determine the maximum block length
        FullBlock = Int(inputString.Length / blockSize) 'Determine amount of (full) blocks

        Dim decryptByte As Byte()
        Dim strOUTPUThelp As String
        strOUTPUThelp = ""

        Dim arrayList As New ArrayList()

        For ibuffer = 0 To FullBlock
            Dim bytes As Integer
            If inputString.Length >= blockSize Then
                bytes = blockSize - 2
            Else
                bytes = inputString.Length 'rest of cipher string
            End If
            decryptByte = Convert.FromBase64String(inputString.Substring(bytes * ibuffer, bytes))
            ' Each block's bytes are reversed before decryption. Decrypt uses OAEP padding, and
            ' the joined bytes are decoded as UTF-32.
            Array.Reverse(decryptByte)
            arrayList.AddRange(rsa.Decrypt(decryptByte, True))

        Next ibuffer
        Return Encoding.UTF32.GetString(TryCast(arrayList.ToArray(Type.GetType("System.Byte")), Byte()))
    End Function


    ''' <summary>
    ''' Concatenates the ProcessorId of every processor returned by WMI; any error gives an empty
    ''' string.
    ''' </summary>
    Private Function CPUID() As String
        Dim oMC As Object
        Dim oMo As Object
        Dim sID As String = ""
        Try
            oMC = GetObject("winmgmts:{impersonationLevel=impersonate}").InstancesOf("Win32_Processor")
            For Each oMo In oMC
                sID &= oMo.ProcessorId
            Next
        Catch ex As Exception
            sID = ""
        End Try
        Return sID
    End Function

    ''' <summary>
    ''' Uses only the first disk drive. It takes the PNPDeviceID, removes underscores and drops as
    ''' many leading characters as the drive's Caption has. Any error gives an empty string.
    ''' </summary>
    Private Function HID() As String
        Dim strHID As String = ""
        Try
            Dim WmiObjs As New ManagementClass("win32_diskdrive")
            Dim hdObj As ManagementObject
            For Each hdObj In WmiObjs.GetInstances()
                strHID &= hdObj.Properties("PNPDeviceID").Value.ToString
                strHID = strHID.Replace("_", "")
                strHID = strHID.Remove(0, hdObj.Properties("Caption").Value.ToString.Length)
                Exit For
            Next
        Catch ex As Exception
            strHID = ""
        End Try
        Return strHID
    End Function

    ''' <summary>
    ''' Joins the CPU and disk IDs and doubles the result until it has at least 36 characters. If
    ''' both are empty, a fixed 36-character alphabet is used. Each of the first 36 characters
    ''' becomes (code + position) mod 26 + 65, so 'A' at position 0 gives 65 mod 26 = 13, that is 78
    ''' or 'N'. Version, edition and client text are then appended, and those three globals are set
    ''' here.
    ''' </summary>
    Private Function MCO(ByVal sCDO As String, ByVal sHDO As String) As String
        Dim s As String = ""
        sCDO &= sHDO
        While sCDO <> "" AndAlso sCDO.Length < 36
            sCDO &= sCDO
        End While
        If sCDO = "" Then
            sCDO = "ABCDEFGHIJKLMNOPQRSTUVWXYZ1234567890"

        End If
        If sCDO = "" Then
            Return ""

        End If
        Dim sTC As String
        Dim iTC As Integer
        For iTemp As Integer = 0 To 35
            sTC = sCDO.Substring(iTemp, 1)
            iTC = Asc(sTC)
            Dim sOD As String
            Dim iOD As Integer
            iOD = (iTC + iTemp) Mod 26 + 65
            sOD = Chr(iOD)
            s &= sOD
        Next

        myselfG.sVersion = My.Application.Info.Version.ToString
        myselfG.sBanBen = "开发版"
        myselfG.sClient = "服务器端"

        s &= myselfG.sVersion & myselfG.sBanBen & myselfG.sClient


        Return s
    End Function


    ''' <summary>
    ''' Verifies a PKCS#1 signature made with MD5; both the hash and the signature arrive as Base64.
    ''' Any exception, such as bad Base64 or bad key XML, gives False.
    ''' </summary>
    Private Function SignatureDeformatter(ByVal p_strKeyPublic As String, ByVal p_strHashbyteDeformatter As String, ByVal p_strDeformatterData As String) As Boolean
        Try
            Dim RSA As RSACryptoServiceProvider
            Dim RSADeformatter As RSAPKCS1SignatureDeformatter
            Dim hashbyteDeformatter() As Byte
            Dim DeformatterData() As Byte

            hashbyteDeformatter = System.Convert.FromBase64String(p_strHashbyteDeformatter)

            RSA = New RSACryptoServiceProvider
            RSA.FromXmlString(p_strKeyPublic)

            RSADeformatter = New RSAPKCS1SignatureDeformatter(RSA)
            RSADeformatter.SetHashAlgorithm("MD5")

            DeformatterData = System.Convert.FromBase64String(p_strDeformatterData)

            If RSADeformatter.VerifySignature(hashbyteDeformatter, DeformatterData) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' MD5 over the GB2312 bytes of the text, returned as Base64; any failure returns an empty
    ''' string.
    ''' </summary>
    Private Function GetHash(ByVal m_strSource As String) As String
        Try
            Dim Hash As HashAlgorithm
            Dim bytHashData As Byte() '定义一个Byte类型的变量，用来存储哈希值
            Dim bytSource As Byte()
            Hash = HashAlgorithm.Create("MD5") '通过Create生成HashAlgorithm的派生类，采用MD5算法
            bytSource = Encoding.GetEncoding("GB2312").GetBytes(m_strSource) ' GetBytes为字符串的方法，将字符串转化为数字
            bytHashData = Hash.ComputeHash(bytSource) '计算哈希值
            Dim strResult As String = Convert.ToBase64String(bytHashData)    '将字节数值转化为字符串
            Return strResult

        Catch ex As Exception
            Return ""
        End Try

    End Function


    ''' <summary>
    ''' For each character with a code of 122 or less, appends code times position as decimal
    ''' digits, then keeps every seventh digit starting at the first, after a leading "A". For
    ''' example, "AB" gives "0" then "66", so the digits are "066", the token is "A0" and the result
    ''' is "AB,A0".
    ''' </summary>
    Public Function getToken(ByVal sName As String) As String
        Dim i As Integer
        Dim sToken1, sToken2, sResult As String
        sResult = ""
        sToken2 = ""
        For i = 0 To sName.Length - 1
            If Asc(sName.Substring(i, 1)) <= 122 Then
                sToken2 &= (Asc(sName.Substring(i, 1)) * i).ToString
            End If
        Next i
        sToken1 = "A"
        For i = 0 To sToken2.Length.ToString - 1
            If i Mod 7 = 0 Then
                sToken1 &= sToken2.Substring(i, 1)
            End If
        Next i
        sResult = sName & "," & sToken1

        Return sResult
    End Function


End Class
