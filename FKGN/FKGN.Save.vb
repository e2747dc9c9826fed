' Restores the input controls in gbSelect to their configured defaults, recomputes formula and
' bound fields when a field changes, checks required fields and saves the record. iniSetupData
' must run first, because HuanYuan, VerifyBiTian and saving all read the control-id lists it loads
' (dsKJID, dsBiTianKJID) for the current iGongnengID. Each Validated handler calls RefreshGongShi,
' which updates dependent controls and raises Valited for each one it changes, so the refresh
' cascades through chains of formulas. 保存_Click checks the licence date, required fields, the
' connection and the login session, then chooses SaveNew or updateSave by iWorkState. Form-level
' state such as bAutoSave, tNow, sBianHao and sJiBenCaoZuoID is shared between these steps.
Imports System.IO
Imports System.Management
Imports MDBReadWrite
Imports FKG
Imports WELVIREN.KeMu
Imports Freedom
Imports Freedom.FKCommon
Imports Freedom.FKDataGridView
Imports Freedom.FKExcel
Imports Freedom.FKTextBox
Imports Freedom.FKTreeView
Partial Public Class FKGN
    Inherits System.Windows.Forms.Form

#Region "变量定义"

#End Region

#Region "值"
    ''' <summary>
    ''' With isNewDanZheng True, every FKTextBox, FKComboBox and FKDateTimePicker gets its default
    ''' value and read-only state. With False, fields locked by SuoDing keep their current value,
    ''' the cangku combo keeps its text, and zhaiyao keeps its text when 复制摘要 is checked.
    ''' </summary>
    Private Sub HuanYuan(ByVal isNewDanZheng As Boolean)
        If isNewDanZheng Then

            '设置默认值
            For Each ctl As Control In gbSelect.Controls
                ' Dispatch compares the runtime type name as a string, so a control of any other
                ' or derived type falls through untouched.
                Select Case ctl.GetType.Name
                    Case "FKLable"

                    Case "FKTextBox"
                        Dim cc As FKTextBox = ctl
                        ' Zhi holds the default text and ZhiDu makes the field read-only.
                        cc.Text = cc.FKShuXing.Zhi
                        cc.ReadOnly = cc.FKShuXing.ZhiDu
                        cc = Nothing
                    Case "FKComboBox"
                        Dim cc As FKComboBox = ctl
                        cc.Enabled = Not cc.FKShuXing.ZhiDu
                        cc.Text = cc.FKShuXing.Zhi
                        cc = Nothing
                    Case "FKDateTimePicker"
                        Dim cc As FKDateTimePicker = ctl
                        cc.Enabled = Not cc.FKShuXing.ZhiDu
                        ' Date pickers take the date part of myselfG.RiQi instead of Zhi.
                        cc.Text = CStr(myselfG.RiQi.Date)
                        cc = Nothing
                    Case "PictureBox"

                End Select
            Next

            ' dsKJID is ordered by Tabindex, so formulas and bindings are recomputed in tab order.
            For i As Integer = 0 To dsKJID.Tables(0).Rows.Count - 1
                ' Each KJID must name a control in gbSelect; a missing name gives Nothing and the
                ' GetType call throws.
                Dim ctlname As Control = gbSelect.Controls.Item(dsKJID.Tables(0).Rows(i).Item(0).ToString)
                If ctlname.GetType.Name <> "FKTextBox" AndAlso ctlname.GetType.Name <> "FKComboBox" Then '因为只有公式才有解锁之说
                    Continue For
                End If
                ' Passes False as the lock flag here, while the branch below passes each control's
                ' own SuoDing.
                JiSuanTextBoxGongShi(ctlname, False)
                BangdingOBJ(ctlname)
            Next
        Else

            '设置默认值   “暂时不知道什么用没有注释掉”
            For Each ctl As Control In gbSelect.Controls
                Select Case ctl.GetType.Name
                    Case "FKLable"

                    Case "FKTextBox"
                        Dim cc As FKTextBox = ctl
                        ' A locked field keeps whatever it already shows and is only made
                        ' read-only.
                        If cc.FKShuXing.SuoDing Then
                            cc.ReadOnly = True
                        Else

                            If ctl.Name.ToLower = "zhaiyao" Then    '如果是摘要字段
                                If 复制摘要.Checked Then
                                    ' Jumping to nextCtl skips both the default text and the
                                    ' ReadOnly reset, so a copied summary keeps its text and its
                                    ' current editability.
                                    GoTo nextCtl
                                End If
                            End If
                            cc.Text = cc.FKShuXing.Zhi
                            cc.ReadOnly = cc.FKShuXing.ZhiDu
                        End If
nextCtl:
                        cc = Nothing

                    Case "FKComboBox"
                        Dim cc As FKComboBox = ctl
                        If cc.FKShuXing.SuoDing Then
                            cc.Enabled = False
                        Else

                            '对于仓库
                            If ctl.Name.ToLower = "cangku" Then

                            Else
                                ' Every combo except the warehouse one is reset to its default
                                ' text.
                                cc.Text = cc.FKShuXing.Zhi
                            End If

                            cc.Enabled = Not cc.FKShuXing.ZhiDu

                        End If
                        cc = Nothing

                    Case "FKDateTimePicker"
                        Dim cc As FKDateTimePicker = ctl
                        If cc.FKShuXing.SuoDing Then
                            cc.Enabled = False
                        Else
                            cc.Enabled = Not cc.FKShuXing.ZhiDu
                            cc.Text = CStr(myselfG.RiQi.Date)
                        End If

                        cc = Nothing

                    Case "PictureBox"

                End Select
            Next

            For i As Integer = 0 To dsKJID.Tables(0).Rows.Count - 1
                Dim ctlname As Control = gbSelect.Controls.Item(dsKJID.Tables(0).Rows(i).Item(0).ToString)
                If ctlname.GetType.Name <> "FKTextBox" AndAlso ctlname.GetType.Name <> "FKComboBox" Then '因为只有公式才有解锁之说
                    Continue For
                End If
                Select Case ctlname.GetType.Name
                    Case "FKTextBox"
                        ' Locked fields still get their formula evaluated with SuoDing passed in,
                        ' but skip the binding refresh below.
                        JiSuanTextBoxGongShi(ctlname, DirectCast(ctlname, FKTextBox).FKShuXing.SuoDing)
                        If DirectCast(ctlname, FKTextBox).FKShuXing.SuoDing = True Then Continue For

                        BangdingOBJ(ctlname)

                    Case "FKComboBox"
                        JiSuanTextBoxGongShi(ctlname, DirectCast(ctlname, FKComboBox).FKShuXing.SuoDing)
                        If DirectCast(ctlname, FKComboBox).FKShuXing.SuoDing = True Then Continue For

                        BangdingOBJ(ctlname)
                End Select
            Next

        End If

        ' Cleared so that a later Validated event does not start an automatic save.
        bAutoSave = False
    End Sub

#End Region

#Region " 事件"

    ''' <summary>
    ''' Only the 数字 format is enforced. Non-numeric text, including an empty box, shows a message,
    ''' becomes "0", and e.Cancel keeps focus in the box. For example, "12a" becomes "0".
    ''' </summary>
    Private Sub KFtextbox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles BeiYong3.Validating, BeiYong2.Validating, Beiyong1.Validating, JinE.Validating, BianHao.Validating, DanJia.Validating, ShuLiang.Validating, Zhaiyao.Validating, BeiYong15.Validating, BeiYong14.Validating, BeiYong13.Validating, BeiYong12.Validating, BeiYong11.Validating, BeiYong10.Validating, BeiYong9.Validating, BeiYong8.Validating, BeiYong7.Validating, BeiYong6.Validating, Beiyong30.Validating, Beiyong25.Validating, Beiyong20.Validating, Beiyong29.Validating, Beiyong24.Validating, Beiyong19.Validating, Beiyong28.Validating, Beiyong23.Validating, Beiyong18.Validating, Beiyong27.Validating, Beiyong22.Validating, Beiyong17.Validating, Beiyong26.Validating, Beiyong21.Validating, Beiyong16.Validating
        Dim txt As FKTextBox
        txt = CType(sender, FKTextBox)
        Select Case txt.FKShuXing.GeShi
            Case "数字"
                If Not IsNumeric(txt.Text) Then
                    MsgBox("输入格式错误，应该为数字！", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "格式错误")
                    txt.Text = 0
                    e.Cancel = True
                End If
            Case "公式"

            Case "文本"

        End Select
    End Sub

#Region "值发生改变,重新刷新公式"

    ''' <summary>
    ''' BeiYong4 refreshes dependents both on selection change and on validation, so picking an item
    ''' updates formulas without leaving the combo.
    ''' </summary>
    Private Sub BeiYong4_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles BeiYong4.Validated, BeiYong4.SelectedIndexChanged
        RefreshGongShi(CType(sender, Control).Name) '典型的例子
    End Sub

    ''' <summary>
    ''' After dependents are refreshed, a pending bAutoSave triggers an immediate save and the flag
    ''' is cleared so it fires only once.
    ''' </summary>
    Private Sub BianHao_Validated(sender As Object, e As System.EventArgs) Handles RiQi.Validated, BeiYong3.Validated, BeiYong2.Validated, Beiyong1.Validated, CangKu.Validated, JingShouRen.Validated, JinE.Validated, BianHao.Validated, DanJia.Validated, ShuLiang.Validated, Zhaiyao.Validated, DanWei.Validated, DaiFangZhuKeMu.Validated, JieFangZhuKemu.Validated, PingZhengHao.Validated, PingZhengZi.Validated, BeiYong15.Validated, BeiYong14.Validated, BeiYong13.Validated, BeiYong12.Validated, BeiYong11.Validated, BeiYong10.Validated, BeiYong9.Validated, BeiYong8.Validated, BeiYong7.Validated, BeiYong6.Validated, Beiyong30.Validated, Beiyong25.Validated, Beiyong20.Validated, Beiyong29.Validated, Beiyong24.Validated, Beiyong19.Validated, Beiyong28.Validated, Beiyong23.Validated, Beiyong18.Validated, Beiyong27.Validated, Beiyong22.Validated, Beiyong17.Validated, Beiyong26.Validated, Beiyong21.Validated, Beiyong16.Validated
        RefreshGongShi(CType(sender, Control).Name) '典型的例子
        If bAutoSave Then
            保存_Click(sender, e)
            bAutoSave = False
        End If

    End Sub

    ''' <summary>
    ''' Has the same signature as the handlers of Valited.
    ''' </summary>
    Public Delegate Sub ValitedEventHandler(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' Valited is raised for each control RefreshGongShi changes, so this re-runs the refresh using
    ''' that control's name and propagates changes down formula chains.
    ''' </summary>
    Private Sub RefreshValited(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Valited
        '这里的公式因为不能简单进行汇总合计，所有要特殊处理
        RefreshGongShi(CType(sender, Control).Name)
    End Sub

    Private Sub RefreshGongShi(ByVal sobjName As String)

        ' The refresh runs only while bStopRefrashGongshi is True.
        If bStopRefrashGongshi = False Then Exit Sub

        For Each ctl As Control In gbSelect.Controls
            ' Skips the control that triggered the refresh; names are compared case-insensitively.
            If String.Compare(ctl.Name, sobjName, True) = 0 Then Continue For
            Select Case ctl.GetType.Name
                Case "FKTextBox"
                    Dim cc As FKTextBox = ctl

                    If cc.FKShuXing.BangDing <> "" Then
                        ' Dependency is a case-insensitive substring test, so a change to
                        ' "BeiYong1" also matches a binding text that contains "BeiYong10".
                        If cc.FKShuXing.BangDing.ToUpper.IndexOf(sobjName.ToUpper) <> -1 Then

                            BangdingOBJ(ctl)
                            RaiseEvent Valited(ctl, Nothing)
                        End If
                    End If

                    If cc.FKShuXing.GeShi = "公式" Then
                        If cc.FKShuXing.Zhi.ToUpper.IndexOf(sobjName.ToUpper) > -1 Then
                            Dim sv
                            ' The formula text stored in Zhi is evaluated by YunSuan, and its
                            ' result replaces the box text.
                            sv = YunSuan(cc.FKShuXing.Zhi)
                            If IsNumeric(sv) Then
                                If sv.ToString.Contains(".") Then
                                    ' Trailing zeros and a bare point are removed from decimal
                                    ' results: "12.500" becomes "12.5" and "3.00" becomes "3".
                                    sv = sv.ToString.TrimEnd("0"c).TrimEnd("."c)
                                    cc.Text = sv
                                Else
                                    cc.Text = sv

                                End If

                            Else
                                ' A non-numeric result is shown as returned.
                                cc.Text = sv
                            End If
                            RaiseEvent Valited(ctl, Nothing)

                        End If
                    End If

                    cc = Nothing

                Case "FKComboBox"
                    Dim cc As FKComboBox = ctl
                    If cc.FKShuXing.BangDing <> "" Then
                        If cc.FKShuXing.BangDing.ToUpper.IndexOf(sobjName.ToUpper) <> -1 Then

                            BangdingOBJ(ctl)
                            RaiseEvent Valited(ctl, Nothing)

                        End If
                    End If

                    cc = Nothing
            End Select
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Checks every required control listed in dsBiTianKJID. The first empty FKTextBox or
    ''' FKComboBox stops the check, shows a message and takes focus. Other control types are never
    ''' checked, and an empty list returns True.
    ''' </summary>
    Private Function VerifyBiTian() As Boolean
        For i As Integer = 0 To dsBiTianKJID.Tables(0).Rows.Count - 1

            Select Case gbSelect.Controls.Item(dsBiTianKJID.Tables(0).Rows(i).Item(0)).GetType.Name
                Case "FKTextBox"
                    If DirectCast(gbSelect.Controls.Item(dsBiTianKJID.Tables(0).Rows(i).Item(0)), FKTextBox).Text = "" Then

                        MsgBox("有必填项为空，不能保存，请检查！", MsgBoxStyle.Information, "必填项为空")
                        Me.ActiveControl = gbSelect.Controls.Item(dsBiTianKJID.Tables(0).Rows(i).Item(0))
                        Return False
                    End If

                Case "FKComboBox"
                    If DirectCast(gbSelect.Controls.Item(dsBiTianKJID.Tables(0).Rows(i).Item(0)), FKComboBox).Text = "" Then

                        MsgBox("有必填项为空，不能保存，请检查！", MsgBoxStyle.Information, "必填项为空")
                        Me.ActiveControl = gbSelect.Controls.Item(dsBiTianKJID.Tables(0).Rows(i).Item(0))
                        Return False

                    End If
            End Select

        Next
        Return True

    End Function

#End Region


#Region "保存"


    Private Sub iniSetupData()
        ' Required controls are the KJID rows with BiTian='true' for the current function id.
        dsBiTianKJID = mdb.ReaderOpen("select KJID from gongneng where BiTian='true' and GNSID=" & iGongnengID)

        dsKJID = mdb.ReaderOpen("select KJID from GongNeng where GNSID=" & iGongnengID & " order by Tabindex")

        ' Stock, wage and voucher settings for this function are loaded here for the later save
        ' steps.
        dsKuCun = mdb.ReaderOpen("select GN_KuCun.* from GN_KuCun,GongnengShu where GN_KuCun.GNSID=GongNengShu.ID and GongNengShu.ID=" & iGongnengID)
        dsGongZi = mdb.ReaderOpen("select GN_GongZi.* from GN_GongZi,GongnengShu where GN_GongZi.GNSID=GongNengShu.ID and GongNengShu.ID=" & iGongnengID)
        dsPZ = mdb.ReaderOpen("select GN_PZ.* from GN_PZ,GongnengShu where GN_PZ.GNSID=GongNengShu.ID and GongNengShu.ID=" & iGongnengID)
        ' bAutoRun is True when at least one zdycmd row with RunMode 'Auto' exists for this
        ' function; SaveNew then calls AutoRunAfterSave.
        bAutoRun = mdbOpen.bExsit("select * from zdycmd where RunMode='Auto' and GNSID=" & iGongnengID)

    End Sub


    Private Sub 保存_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 保存.Click
        ' After the VIP maturity date, saving is refused. The message is the second
        ' comma-separated field of config.txt. If the file is missing or has no comma, as in
        ' "abc", then GetValue(1) throws and the built-in text is used.
        If Now.Date > myselfG.YunUserInfo("VIPMaturitydate") Then
            Dim txt As String
            Dim ini As String
            Try
                ini = File.ReadAllText(My.Application.Info.DirectoryPath & "\config.txt")

                txt = Split(ini, ",").GetValue(1)
            Catch ex As Exception
                txt = "您的软件已到期请联系销售人员进行续费"

            End Try
            MsgBox(txt, MsgBoxStyle.Information, "软件已到期")
            Exit Sub
        End If

        保存.Enabled = False
        ' Backups are held off during the save, and each return path in this method sets
        ' bCanBackup back to True.
        myselfG.bCanBackup = False


        ' One timestamp string is shared by all rows written in this save.
        tNow = Format(Now, "yyyy-MM-dd HH:mm:ss") '设置为统一时间

        If Not VerifyBiTian() Then
            保存.Enabled = True
            myselfG.bCanBackup = True
            Exit Sub
        End If
        Try
            ' The connection is opened once here and closed after the save, so SaveNew and
            ' updateSave run their commands on it.
            mdbOpen.oleConnect.Open()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "异常提示")
            mdbOpen.oleConnect.Close()
            保存.Enabled = True
            myselfG.bCanBackup = True
            Exit Sub
        End Try


        ' Moving focus to the first field in tab order makes the field being edited run its
        ' Validating and Validated handlers, so its value and formulas are current before saving.
        Me.ActiveControl = gbSelect.Controls.Item(dsKJID.Tables(0).Rows(0).Item(0).ToString)

        '检查登录状态
        LoginState()
        ' LoginState sets Abort and closes the form when the session is no longer valid.
        If Me.DialogResult = Windows.Forms.DialogResult.Abort Then
            myselfG.bCanBackup = True
            Exit Sub
        End If

        ' States 0 and 1 both insert a new record and state 2 updates iJiBenID. Any other state
        ' writes nothing, but the connection is still closed and the grid refilled.
        Select Case iWorkState
            Case 0 '新建记录模式下
                SaveNew()
            Case 1 '选中模式下 即增加了录用表项然后
                SaveNew()
            Case 2 '修改模式下
                updateSave(iJiBenID)
        End Select
        mdbOpen.oleConnect.Close()
        FillDG(sBianHao)
        myselfG.bCanBackup = True
        ' In states 2 and 9 the save button stays disabled after saving.
        If iWorkState = 2 Or iWorkState = 9 Then

        Else
            保存.Enabled = True
        End If

    End Sub

    Private Sub LoginState()
        Dim bLogin As Boolean = False
        ' Accounts whose company name contains 体验账套 skip the session check.
        If myselfG.QiYeMingCheng.Contains("体验账套") Then
            bLogin = True
        Else
            With New MDBReadWrite.MDBReadWrite(myselfG.asasR)
                ' The session is valid only if a YHZhuangTai row matches this user, this computer
                ' name and the recorded login time. Single quotes are doubled before being put
                ' into the SQL.
                If .bExsit("select * from YHZhuangTai where YongHuName='" & Replace(myselfG.YongHu, "'", "''") & "' and YHMAC='" & Replace(My.Computer.Name, "'", "''") & "' and LoginTime='" & Replace(myselfG.dLogin, "'", "''") & "'") Then
                    bLogin = True
                End If
            End With
        End If

        If bLogin = False Then
            MsgBox("该用户已经在其他地方登录，你已被迫注销，若要继续进行操作，请重新登录！", MsgBoxStyle.Information, "提示")
            mdbOpen.oleConnect.Close()
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' saveJiBen writes the header row and returns its id, or "-1" on failure. While detail rows
    ''' are written, the id is stored in YHZhuangTai.A_JBID, and it is reset to '-1' once every step
    ''' succeeds.
    ''' </summary>
    Private Sub SaveNew()
        Dim sJBID As String = saveJiBen()
        sJiBenCaoZuoID = sJBID
        If sJBID = "-1" Then
            Exit Sub
        Else
            Try
                mdbOpen.oleCommand.CommandText = "update YHZhuangTai set A_JBID='" & Replace(sJBID, "'", "''") & "' " & _
                                   " where YongHuName='" & Replace(myselfG.YongHu, "'", "''") & "'"
                mdbOpen.oleCommand.ExecuteNonQuery()
                '保存
                If SaveKuCun(sJBID) Then
                    If SaveGongZi(sJBID) Then
                        If SavePZ(sJBID) Then

                            GoTo ok
                        End If

                    End If
                End If

                MsgBox("出现异常，未能成功保存,将自动撤销保存操作！", MsgBoxStyle.Exclamation, "警告")
                mdbOpen.oleConnect.Close()
                ' The connection is closed before CancelSave, which is given the header id to
                ' undo.
                CancelSave(sJBID)
                Exit Sub
ok:

                mdbOpen.oleCommand.CommandText = "update YHZhuangTai set A_JBID='-1' " & _
                                   " where YongHuName='" & Replace(myselfG.YongHu, "'", "''") & "'"
                mdbOpen.oleCommand.ExecuteNonQuery()

                ' The saved number is kept in sBianHao, which 保存_Click passes to FillDG.
                sBianHao = CType(BianHao, TextBox).Text
                ' Only a brand-new record is appended to the number list and selected; state 1
                ' leaves the list as it is.
                If iWorkState = 0 Then
                    BHList.Items.Add(sBianHao)
                    BHList.SelectedIndex = BHList.Items.Count - 1
                End If

                ' Clears the form for the next entry once the save succeeded.
                Call 新增记录_Click(Me, EventArgs.Empty)
                '是否需要执行自动运行模板
            Catch ex As Exception

                MsgBox("出现异常，未能成功保存,将自动撤销保存操作！", MsgBoxStyle.Exclamation, "警告")
                mdbOpen.oleConnect.Close()
                CancelSave(sJBID)

            End Try
            ' Reached after the success path and after the Catch path; the non-exception failure
            ' path has already exited above.
            If bAutoRun Then
                AutoRunAfterSave()
            End If
        End If

    End Sub

#End Region


End Class
