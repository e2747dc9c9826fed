Imports FKG.myselfG, TelriLio.dradara

Public Class yunLogin

    ''' <summary>
    ''' Win32 locale-information type codes passed to SetLocaleInfo as LCType: 32 selects the long
    ''' date format and 31 the short date format.
    ''' </summary>
    Private Const LOCALE_SLONGDATE As Integer = 32 '长日期格式   
    Private Const LOCALE_SSHORTDATE As Integer = 31 '短日期格式     
    Private Const LOCALE_STIME As Integer = 30 '时间格式   
    ''' <summary>
    ''' The kernel32 declarations use the ANSI entry point SetLocaleInfoA, so the format strings are
    ''' marshalled as ANSI text, and the change applies to the system default locale ID returned by
    ''' GetSystemDefaultLCID.
    ''' </summary>
    Private Declare Function GetSystemDefaultLCID Lib "kernel32" () As Integer
    Private Declare Function SetLocaleInfo Lib "kernel32" Alias "SetLocaleInfoA" (ByVal Locale As Integer, ByVal LCType As Integer, ByVal lpLCData As String) As Boolean

    ''' <summary>
    ''' Client token built once by setIP and passed as the first argument to every dradara.Service
    ''' call in this form, so setIP must run before any registration, phone check or login handler.
    ''' </summary>
    Private sToken As String = ""
    ''' <summary>
    ''' Rows returned by NewLogin, one per company account; btnLogin_Click fills it and
    ''' btnLoginCom_Click reads it, so btnLoginCom_Click needs a successful btnLogin_Click first.
    ''' </summary>
    Private dsComList As DataSet

    ''' <summary>
    ''' Rewrites the long and short date patterns of the system default locale, so every program
    ''' using that locale sees the new formats; the short pattern gives a four-digit year, two-digit
    ''' month and two-digit day joined by hyphens.
    ''' </summary>
    Private Sub setCustomCulture()
        '设置中文时间   
        Dim lDate As Integer
        ' Any exception is swallowed, so a failed locale change leaves the old formats and still
        ' lets the form load.
        Try
            lDate = GetSystemDefaultLCID()
            ' 长日期格式  
            SetLocaleInfo(lDate, LOCALE_SLONGDATE, "yyyy'年'MM'月'dd'日'")
            ' 短日期格式  
            SetLocaleInfo(lDate, LOCALE_SSHORTDATE, "yyyy'-'MM'-'dd")
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Startup order matters: locale, layout, then setIP, which may end the process on failure,
    ''' then the captcha, then the home page load on a background thread, and finally the maximized
    ''' form.
    ''' </summary>
    Private Sub yunLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        setCustomCulture()

        Me.Hide()

        Me.Icon = FKIcon()
        ' The images load inside one Try, so if one file is missing the remaining image lines are
        ' skipped silently while the rest of Load still runs.
        Try
            SplitContainer1.IsSplitterFixed = True
            ' Keeps the right-hand panel about 290 pixels wide; btnShow_Click switches between
            ' this value and Width - 25.
            SplitContainer1.SplitterDistance = Me.Width - 290
            SplitContainer1.FixedPanel = FixedPanel.Panel2
            SplitContainer1.Panel2.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\FKData\Pictrue\left.jpg")
            tpLogin.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\FKData\Pictrue\left.jpg")
            tpReg.BackgroundImage = Image.FromFile(My.Application.Info.DirectoryPath & "\FKData\Pictrue\left.jpg")

            tcLogin.ImageList.Images.Add(Image.FromFile(My.Application.Info.DirectoryPath & "\FKData\Pictrue\left.jpg"))

        Catch ex As Exception

        End Try

        setIP()

        ChangeVM()

        btnLogin.Visible = True
        btnLoginCom.Visible = False

        ' Reading the configuration file and starting navigation happen off the UI thread so a
        ' slow file read does not block Load.
        Dim thread As New Threading.Thread(AddressOf setWeb)
        thread.Start()
        Me.Show()
        Me.WindowState = FormWindowState.Maximized

    End Sub

    ''' <summary>
    ''' Runs on the worker thread started in Load; it opens the first comma-separated field of
    ''' config.txt as the home page.
    ''' </summary>
    Private Sub setWeb()

        Dim streamer As String = System.IO.File.ReadAllText(Application.StartupPath & "\config.txt")
        ' If config.txt holds no comma, Split returns the whole text as element 0.
        Dim FKHome As String = Split(streamer, ",").GetValue(0)
        ' BeginInvoke marshals Navigate onto the thread that owns the form, because the WebBrowser
        ' control may only be touched from that thread.
        Me.BeginInvoke(New Action(Of String)(AddressOf wbMain.Navigate), FKHome)
    End Sub

    ''' <summary>
    ''' Builds sToken from machine and process details, obtains the connection and backup settings
    ''' from the service, and fills the version labels.
    ''' </summary>
    Private Sub setIP()

        Dim ic As New dradara.Service
        Dim sString, sStringNum, sTokenP, sTokenA As String

        sString = My.Computer.Info.OSPlatform & My.Computer.Info.OSVersion & My.Application.GetHashCode.ToString


        sStringNum = ""

        ' Each character with code 122 or less adds its code times its index; for "Wi", 'W' (87)
        ' at index 0 gives "0" and 'i' (105) at index 1 gives "105", so sStringNum is "0105".
        For i As Integer = 0 To sString.Length - 1
            If Asc(sString.Substring(i, 1)) <= 122 Then
                sStringNum += (Asc(sString.Substring(i, 1)) * i).ToString
            End If
        Next


        ' Keeps every seventh digit, starting at index 0, after a leading "A"; for "0105" only
        ' index 0 qualifies, giving "A0".
        sTokenA = "A"
        For i As Integer = 0 To CDbl(sStringNum.Length.ToString) - 1
            If i Mod 7 = 0 Then
                sTokenA &= sStringNum.Substring(i, 1)
            End If
        Next

        ' Format is the raw machine string, a comma, then the sampled digits.
        sToken = sString & "," & sTokenA

        ' If the first Hello call fails the user is told and the process ends at once, so the code
        ' below only runs once a connection string has been obtained.
        Try
            sTokenP = ic.Hello(sToken, False)
        Catch ex As Exception
            MsgBox("远程服务器连接错误，请检查网络是否可用。系统将自动退出")
            End
            sTokenP = ""
        End Try

        FKG.myselfG.setConStr(sTokenP)

        FKG.myselfG.setSetupStr(Application.StartupPath & "\FKData", "PicturePath")
        ' Hello with True supplies the backup path; the number of days kept is fixed at 7.
        FKG.myselfG.setSetupStr(ic.Hello(sToken, True), "BackupPath")
        FKG.myselfG.setSetupStr(7, "BackupTianShu")

        ' Major.Minor.Build is followed by Revision with no separator, so build 3 revision 4 reads
        ' as "...3" then "4", i.e. "x.y.34".
        lblCurrentVersion.Text = lblCurrentVersion.Text & My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.Minor.ToString & "." & My.Application.Info.Version.Build.ToString & My.Application.Info.Version.Revision.ToString

        lblNewVersion.Text = lblNewVersion.Text & ic.HelloVersion(sToken)


    End Sub

    ''' <summary>
    ''' CheckPhone returning True means the number is already registered; the label text is the
    ''' error flag that btnReg_Click inspects.
    ''' </summary>
    Private Sub reg_phone_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles reg_phone.Validated
        Dim ic As New dradara.Service
        If ic.CheckPhone(sToken, reg_phone.Text) Then
            lbl_InfoPhone.Text = "您输入的手机号已被注册！"
        Else
            lbl_InfoPhone.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Runs only when the confirmation box loses focus, so editing the first password afterwards
    ''' leaves the label unchanged until this box is validated again.
    ''' </summary>
    Private Sub reg_pws2_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles reg_pws2.Validated

        If reg_pws.Text <> reg_pws2.Text Then
            lbl_InfoPWS.Text = "您两次输入的密码不一致！"
        Else
            lbl_InfoPWS.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Both captchas use randString(4, 2), i.e. four decimal digits.
    ''' </summary>
    Private Sub ChangeVM()
        lbl_vm.Text = randString(4, 2)
        lbl_In_vm.Text = randString(4, 2)
    End Sub

    ''' <summary>
    ''' Draws codes 33 to 122 and keeps only those in the requested character class until the string
    ''' reaches iLength, so the loop length varies with how many draws are rejected.
    ''' </summary>
    Private Function randString(Optional ByVal iLength As Integer = 8, Optional ByVal bNumber As Integer = 0) As String
        ' ====================================
        '   生成随机字符串，有三种格式：     
        '   0、大小写字母混合。1、字母和数字。其他、只有数字
        ' ====================================  
        Dim s As String = ""

        Dim n As Integer

        Do

            Randomize()

            ' Rnd is in [0,1), so Rnd*90+33 truncated lies between 33 and 122.
            n = CInt(Int((Rnd() * 90 + 33)))
            If bNumber = 0 Then
                If (n >= 65 And n <= 90) Or (n >= 97 And n <= 122) Then
                    s = s & Chr(n)
                End If

            ElseIf bNumber = 1 Then
                If (n >= 48 And n <= 57) Or (n >= 65 And n <= 90) Or (n >= 97 And n <= 122) Then
                    s = s & Chr(n)
                End If
            Else

                If (n >= 48 And n <= 57) Then
                    s = s & Chr(n)
                End If

            End If
        Loop Until s.Length = iLength
        ' ----------------
        Return s
    End Function

    ''' <summary>
    ''' Clicking the registration captcha label draws new codes for both captchas.
    ''' </summary>
    Private Sub lbl_vm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbl_vm.Click
        ChangeVM()

    End Sub

    ''' <summary>
    ''' Sets lbl_Info, one of the three labels btnReg_Click treats as a pending validation error.
    ''' </summary>
    Private Sub reg_vm_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles reg_vm.Validated
        If reg_vm.Text <> lbl_vm.Text Then
            lbl_Info.Text = "您输入的验证码错误，点击可刷新验证码！"
        Else
            lbl_Info.Text = ""

        End If
    End Sub

    ''' <summary>
    ''' Registration proceeds only if all required boxes are filled and the three validation labels
    ''' are empty.
    ''' </summary>
    Private Sub btnReg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReg.Click
        If reg_phone.Text = "" Or reg_pws.Text = "" Or reg_pws2.Text = "" Or reg_vm.Text = "" Or reg_comname.Text = "" Then

            lbl_result.Text = "有必填项为空通过，请检查输入是否为空。"
            Exit Sub
        End If

        If lbl_Info.Text <> "" Or lbl_InfoPhone.Text <> "" Or lbl_InfoPWS.Text <> "" Then

            lbl_result.Text = "验证没有通过，请检查输入是否有提示。"


        Else

            Dim ir As DataSet
            Dim ic As New dradara.Service

            ' The "TMP_" prefix and the value 1 are passed unchanged to CreateNewUser.
            ir = ic.CreateNewUser(sToken, reg_phone.Text, reg_pws.Text, reg_comname.Text, reg_email.Text, "TMP_", 1)

            ' A result with no rows shows nothing, so a failed registration leaves rtxtResult
            ' unchanged.
            If ir.Tables(0).Rows.Count > 0 Then
                rtxtResult.Text = "注册成功，欢迎登录。您的公司号为：" & ir.Tables(0).Rows(0).Item("loginName").ToString _
                            & "，员工号为：" & ir.Tables(0).Rows(0).Item("subUserID").ToString _
                            & "，您可以使用您刚才注册的手机号 " & ir.Tables(0).Rows(0).Item("regPhone").ToString _
                            & " 或者员工号进行登录。"
            End If


        End If
    End Sub

    ''' <summary>
    ''' Checks input and the login captcha locally, asks NewLogin for the user's company accounts,
    ''' then either logs straight in or offers a company list.
    ''' </summary>
    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        If in_Phone.Text = "" Or in_PWS.Text = "" Or in_VM.Text = "" Then
            lbl_in_Info.Text = "手机号，密码和验证码均不可用为空"
            Exit Sub
        ElseIf in_VM.Text <> lbl_In_vm.Text Then
            lbl_in_Info.Text = "验证码错误，请重新输入"
            Exit Sub
        End If

        Dim ic As New dradara.Service

        ' Build and Revision are concatenated without a separator, e.g. build 3 revision 12 gives
        ' "312".
        Dim shortVer As String = My.Application.Info.Version.Build.ToString & My.Application.Info.Version.Revision.ToString
        Try
            dsComList = ic.NewLogin(sToken, Me.in_Phone.Text, "", Me.in_PWS.Text, 1, shortVer)

            '获取企业列表
            If dsComList.Tables(0).Rows.Count > 0 Then
                Dim changePWS As Short = dsComList.Tables(0).Rows(0).Item("changepws")
                Dim vip As Boolean = False

                vip = dsComList.Tables(0).Rows(0).Item("VIP")

                ' A password never changed on a VIP account blocks desktop login: the message is
                ' shown and the process ends.
                If changePWS = 0 And vip = True Then
                    MsgBox("您现在使用的密码为默认密码，为保护数据安全，请登录手机端修改密码。请使用注册手机号进入手机端，然后点击右下角 我的，进行密码修改。修改密码后方可登录。" & vbCrLf & "点击确定后系统将自动关闭", MsgBoxStyle.Information, "请修改默认密码")
                    End
                End If

                lbl_in_Info.Text = "登录成功"
                '保存或清除本地保存的密码
                If cbSave.Checked Then

                    savePWS()
                Else
                    clearPWS()
                End If



                ' With exactly one account the company handler is called directly, reusing this
                ' handler's sender and arguments.
                If dsComList.Tables(0).Rows.Count = 1 Then
                    '当只有一个账户时直接登录
                    btnLoginCom_Click(sender, e)
                Else
                    '当有多个账套时
                    For i As Integer = 0 To dsComList.Tables(0).Rows.Count - 1
                        ' Items are added in row order, so cbComList.SelectedIndex equals the row
                        ' index that btnLoginCom_Click reads.
                        cbComList.Items.Add(dsComList.Tables(0).Rows(i).Item("comName"))
                    Next
                    cbComList.Visible = True

                    btnLogin.Visible = False
                    btnLoginCom.Visible = True
                End If
            Else
                btnLogin.Visible = True
                btnLoginCom.Visible = False
                lbl_in_Info.Text = "登录失败，用户名或密码错误"
            End If
        Catch ex As Exception
            btnLogin.Visible = True
            btnLoginCom.Visible = False
            lbl_in_Info.Text = "登录失败"
            Me.Show()
        End Try

        ' The captcha is renewed after every attempt, successful or not.
        ChangeVM()

    End Sub

    ''' <summary>
    ''' Picks the account row, builds an OLE DB SQL Server connection string from it and opens Login
    ''' as a modal dialog.
    ''' </summary>
    Private Sub btnLoginCom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoginCom.Click

        Dim sParameter As String
        If dsComList.Tables(0).Rows.Count = 1 Then

            YunUserInfo = dsComList.Tables(0).Rows(0)
        Else
            ' With several accounts nothing happens until a company is chosen in the list.
            If cbComList.SelectedIndex < 0 Then Exit Sub

            YunUserInfo = dsComList.Tables(0).Rows(cbComList.SelectedIndex)
        End If


        ' The four row fields userLogin, userPWS, userDatabase and DataSource become User ID,
        ' Password, Initial Catalog and Data Source.
        sParameter = "Provider=SQLOLEDB.1;Persist Security Info=False;User ID=" & _
        YunUserInfo.Item("userLogin").ToString & ";Password=" & _
        YunUserInfo.Item("userPWS").ToString & ";Initial Catalog=" & _
        YunUserInfo.Item("userDatabase").ToString & ";Data Source=" & _
        YunUserInfo.Item("DataSource").ToString & ""

        FKG.myselfG.setConStr(sParameter)

        ' The form stays hidden while Login is open because ShowDialog blocks until that dialog
        ' closes.
        Me.Hide()

        Dim al As New Login

        al.ShowDialog()

    End Sub

    Private Sub in_VM_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles in_VM.TextChanged
        lbl_in_Info.Text = ""
    End Sub

    Private Sub lbl_In_vm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_In_vm.Click
        ChangeVM()
    End Sub

    ''' <summary>
    ''' Writes five input boxes to the setup store through setSetupStr(value, key); clearPWS writes
    ''' the same keys with empty strings.
    ''' </summary>
    Private Sub savePWS()
        setSetupStr(in_Phone.Text, "in_phone")
        setSetupStr(in_PWS.Text, "in_PWS")
        setSetupStr(in_COMID.Text, "in_COMID")
        setSetupStr(in_WORKID.Text, "in_WORKID")
        setSetupStr(in_COMPWS.Text, "in_COMPWS")
    End Sub

    Private Sub clearPWS()
        setSetupStr("", "in_phone")
        setSetupStr("", "in_PWS")
        setSetupStr("", "in_COMID")
        setSetupStr("", "in_WORKID")
        setSetupStr("", "in_COMPWS")
    End Sub

    ''' <summary>
    ''' Checking restores the saved phone and password into the boxes; unchecking fills the three
    ''' company-related boxes from the store.
    ''' </summary>
    Private Sub cbSave_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSave.CheckedChanged
        If cbSave.Checked = True Then
            in_Phone.Text = getSetupStr("in_phone")
            in_PWS.Text = getSetupStr("in_PWS")
        Else
            in_COMID.Text = getSetupStr("in_COMID")
            in_WORKID.Text = getSetupStr("in_WORKID")
            in_COMPWS.Text = getSetupStr("in_COMPWS")
        End If


    End Sub


    ''' <summary>
    ''' Launches AutoUpdate.exe from the program folder minimized, then ends this process with End
    ''' right away.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim AutoUpdateFileName As String = My.Application.Info.DirectoryPath & "\" & "AutoUpdate.exe"
        Shell(AutoUpdateFileName, AppWinStyle.MinimizedFocus)

        End
    End Sub

    ''' <summary>
    ''' Same home-page lookup as setWeb, but it runs on the UI thread, so Navigate is called
    ''' directly.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        Dim streamer As String = System.IO.File.ReadAllText(Application.StartupPath & "\config.txt")
        Dim FKHome As String = Split(streamer, ",").GetValue(0)
        wbMain.Navigate(FKHome)
    End Sub

    ''' <summary>
    ''' Toggles the login panel; the splitter moves so the right side shrinks to 25 pixels when
    ''' hidden and returns to 290 when shown.
    ''' </summary>
    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        If scRight.Panel2.Visible Then
            scRight.Panel2.Visible = False
            btnShow.Text = "显   示   登   录    窗    口"
            SplitContainer1.SplitterDistance = Me.Width - 25
        Else
            scRight.Panel2.Visible = True
            btnShow.Text = "隐   藏   登   录    窗    口"
            SplitContainer1.SplitterDistance = Me.Width - 290
        End If

    End Sub
End Class
