' Reads a function's configuration to lay out up to three grids, and resets the voucher input
' controls in gbSelect between entries. When a control is validated, it recalculates the controls
' whose bindings or formulas refer to it, and it saves the voucher. DispSize(True) runs once to
' hide unused grids and store each grid's SQL in its Tag; later calls share the free height among
' the visible grids. 保存_Click checks quantity totals, collects lines from BeiYong11–14 into
' sSaveLie, checks the login session over mdbOpen and dispatches on iWorkState to SaveNew or
' updateSave. SaveNew marks the base record ID in YHZhuangTai until every detail save succeeds,
' and calls CancelSave otherwise.
Imports MDBReadWrite
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports Freedom
Partial Public Class LANNEREN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' With bLoad True the method only sets visibility, row heights and Tag/LK/Dot values and does
    ''' not size any grid; a later call without bLoad does the sizing. Row 0 is set to the height of
    ''' gbSelect plus 6 in both modes.
    ''' </summary>
    Private Sub DispSize(Optional ByVal bLoad As Boolean = False)
        tlp.RowStyles(0).Height = gbSelect.Height + 6
        Dim iDGVCount As Integer = 0
        If bLoad = True Then '首次加载时配置dgv的sql+库存借方科目共线
            Dim myselfGN As DataSet
            Dim mdbGongNeng As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
            ' The code reads only Rows(0), so the GongNengShu table needs a row whose ID matches
            ' iGongnengID.
            myselfGN = mdbGongNeng.Reader("select * from GongNengShu where ID=" & iGongnengID)
            ' A disabled grid's row is collapsed to height 0, so the sizing branch counts it out
            ' because it is no longer Visible.
            If myselfGN.Tables(0).Rows(0)("kucun") = False Then
                dgvKuCun.Visible = False
                lblKuCun.Visible = False
                tlp.RowStyles(1).Height = 0
            Else
                iDGVCount += 1
                If myselfGN.Tables(0).Rows(0)("KuCunSQL").ToString = "" Then
                    ' " * " is stored in the Tag when no SQL is configured, and both the LK and
                    ' Dot strings are blanked.
                    dgvKuCun.Tag = " * "
                    dvKCLK = ""
                    dvKCDot = ""
                Else
                    dgvKuCun.Tag = myselfGN.Tables(0).Rows(0)("KuCunSQL").ToString
                    dvKCLK = myselfGN.Tables(0).Rows(0)("KuCunLK").ToString
                    dvKCDot = myselfGN.Tables(0).Rows(0)("KuCunDot").ToString
                End If
            End If
            If myselfGN.Tables(0).Rows(0)("GongZi") = False Then
                dgvGongZi.Visible = False
                lblGongZi.Visible = False
                tlp.RowStyles(2).Height = 0
            Else
                iDGVCount += 1
                If myselfGN.Tables(0).Rows(0)("GongZiSQL").ToString = "" Then
                    dgvGongZi.Tag = " * "
                    dvGZLK = ""
                    dvGZDot = ""
                Else
                    dgvGongZi.Tag = myselfGN.Tables(0).Rows(0)("GongZiSQL").ToString
                    dvGZLK = myselfGN.Tables(0).Rows(0)("GongZiLK").ToString
                    dvGZDot = myselfGN.Tables(0).Rows(0)("GongZiDot").ToString
                End If
            End If
            If myselfGN.Tables(0).Rows(0)("pz") = False Then
                dgvPZ.Visible = False
                lblPZ.Visible = False
                tlp.RowStyles(3).Height = 0
            Else
                iDGVCount += 1
                If myselfGN.Tables(0).Rows(0)("pzSQL").ToString = "" Then
                    dgvPZ.Tag = " * "
                    dvPZLK = ""
                    dvPZDot = ""
                Else
                    dgvPZ.Tag = myselfGN.Tables(0).Rows(0)("pzSQL").ToString
                    dvPZLK = myselfGN.Tables(0).Rows(0)("PZLK").ToString
                    dvPZDot = myselfGN.Tables(0).Rows(0)("PZDot").ToString
                End If
            End If
        Else '普通调整带dgv的大小
            ' iDGVCount is recounted on every resize, so grids hidden at load time never take a
            ' share of the height.
            If dgvKuCun.Visible = True Then iDGVCount += 1
            If dgvGongZi.Visible = True Then iDGVCount += 1
            If dgvPZ.Visible = True Then iDGVCount += 1
            ' The free height is split evenly with integer division. For example, a tlp height of
            ' 616 and a gbSelect height of 200 give iheight 400, which is 200 each for two grids
            ' or 133 each for three, with the remainder dropped. When no grid is visible, no
            ' division runs.
            Dim iheight As Integer = tlp.Height - gbSelect.Height - 16
            If dgvKuCun.Visible = True Then
                dgvKuCun.Height = iheight \ iDGVCount
                lblKuCun.Height = dgvKuCun.Height
                ' SetLK runs after each visible grid is resized.
                SetLK(dgvKuCun)
            End If
            If dgvGongZi.Visible = True Then
                dgvGongZi.Height = iheight \ iDGVCount
                lblGongZi.Height = dgvGongZi.Height
                SetLK(dgvGongZi)
            End If
            If dgvPZ.Visible = True Then
                dgvPZ.Height = iheight \ iDGVCount
                lblPZ.Height = dgvPZ.Height
                SetLK(dgvPZ)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each resize of the form reruns only the sizing branch of DispSize.
    ''' </summary>
    Private Sub FKGN_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        DispSize()
    End Sub
    ''' <summary>
    ''' Clears the four quantity totals and their labels, then restores gbSelect controls from their
    ''' FKShuXing settings. Zhi supplies the default text and ZhiDu the read-only or disabled state.
    ''' With isNewDanZheng False, controls whose SuoDing is set keep their current value and are
    ''' only locked.
    ''' </summary>
    Private Sub HuanYuan(ByVal isNewDanZheng As Boolean)
        dHeJi(0) = 0
        dHeJi(1) = 0
        dHeJi(2) = 0
        dHeJi(3) = 0
        lblPzHao.Text = "合计数量：" & dHeJi(0)
        lblBeiyong11.Text = "合计数量：" & dHeJi(1)
        lblCangku.Text = "合计数量：" & dHeJi(2)
        lblMXkemu2.Text = "合计数量：" & dHeJi(3)
        '上次数据复原
        Dim crl As Control
        If isNewDanZheng = True Then '新增单证
            Dim KFds As DataSet
            ' Controls are matched by exact type name, so a control whose type name is not listed
            ' falls to Case Else, shows a message and the loop goes on.
            For Each crl In gbSelect.Controls
                Dim sLeibie As String = crl.GetType.Name
                Select Case sLeibie
                    Case "FKLable"
                        Continue For
                    Case "FKTextBox"
                        Dim tmptext As FKTextBox = CType(crl, FKTextBox)
                        tmptext.Text = tmptext.FKShuXing.Zhi
                        tmptext.ReadOnly = tmptext.FKShuXing.ZhiDu
                        tmptext = Nothing
                    Case "FKComboBox"
                        Dim tmpcom As FKComboBox = CType(crl, FKComboBox)
                        tmpcom.Enabled = Not tmpcom.FKShuXing.ZhiDu
                        tmpcom.Text = tmpcom.FKShuXing.Zhi
                        tmpcom = Nothing
                    Case "FKDateTimePicker"
                        Dim tmptime As FKDateTimePicker = CType(crl, FKDateTimePicker)
                        tmptime.Enabled = Not tmptime.FKShuXing.ZhiDu
                        ' Date pickers take the current working date from FKG.myselfG.RiQi, not a
                        ' value from FKShuXing.
                        tmptime.Text = FKG.myselfG.RiQi.Date
                        tmptime = Nothing
                    Case "PictureBox"
                        Continue For
                    Case Else
                        MsgBox("意外的控件类型")
                End Select
            Next

            Dim myPZ As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
            ' Control names come from GongNeng for this function and year, in Tabindex order, so
            ' JiSuanTextBoxGongShi and BangdingOBJ run on the controls in tab order.
            KFds = myPZ.Reader("select KJID from GongNeng where GNSID=" & iGongnengID & " and Nian=" & FKG.myselfG.NianFen & " order by Tabindex")
            Dim sKuaiJiName As String
            For i As Integer = 0 To KFds.Tables(0).Rows.Count - 1
                sKuaiJiName = KFds.Tables(0).Rows(i).Item(0).ToString
                ' The lookup is by control name, so each KJID is expected to name a control inside
                ' gbSelect.
                crl = gbSelect.Controls(sKuaiJiName)
                If Not crl.GetType.Name = "FKTextBox" AndAlso Not crl.GetType.Name = "FKComboBox" Then
                    Continue For
                End If
                ' On a new voucher False is passed for every control, while the edit branch passes
                ' each control's SuoDing flag.
                JiSuanTextBoxGongShi(crl, False)
                BangdingOBJ(crl)
            Next
        Else '选择修改加载单证
            For Each crl In gbSelect.Controls
                Dim sLeibie As String = crl.GetType.Name
                Select Case sLeibie
                    Case "FKLable"
                        Continue For
                    Case "FKTextBox"
                        Dim tmptext As FKTextBox = CType(crl, FKTextBox)
                        If tmptext.FKShuXing.SuoDing = True Then
                            tmptext.ReadOnly = True
                        Else
                            ' When 复制摘要 is checked, the summary box Zhaiyao keeps the text from
                            ' the previous voucher and its read-only state is left unchanged.
                            If crl.Name.ToLower = "zhaiyao" Then
                                If 复制摘要.Checked = False Then
                                    tmptext.Text = tmptext.FKShuXing.Zhi
                                    tmptext.ReadOnly = tmptext.FKShuXing.ZhiDu
                                End If
                            Else
                                tmptext.Text = tmptext.FKShuXing.Zhi
                                tmptext.ReadOnly = tmptext.FKShuXing.ZhiDu
                            End If

                        End If
                        tmptext = Nothing
                    Case "FKComboBox"
                        Dim tmpcom As FKComboBox = CType(crl, FKComboBox)
                        If tmpcom.FKShuXing.SuoDing = True Then
                            tmpcom.Enabled = False
                        Else
                            tmpcom.Enabled = Not tmpcom.FKShuXing.ZhiDu
                            tmpcom.Text = tmpcom.FKShuXing.Zhi
                        End If
                        tmpcom = Nothing
                    Case "FKDateTimePicker"
                        Dim tmptime As FKDateTimePicker = CType(crl, FKDateTimePicker)
                        If tmptime.FKShuXing.SuoDing = True Then
                            tmptime.Enabled = False
                        Else
                            tmptime.Enabled = Not tmptime.FKShuXing.ZhiDu
                            tmptime.Text = FKG.myselfG.RiQi.Date
                        End If
                        tmptime = Nothing
                    Case "PictureBox"
                        Continue For
                    Case Else
                        MsgBox("意外的控件类型")
                End Select
            Next
            Dim KFds As DataSet
            Dim myPZ As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
            KFds = myPZ.Reader("select KJID from GongNeng where GNSID=" & iGongnengID & " and Nian=" & FKG.myselfG.NianFen & " order by Tabindex")
            Dim sKuaiJiName As String
            For i As Integer = 0 To KFds.Tables(0).Rows.Count - 1
                sKuaiJiName = KFds.Tables(0).Rows(i).Item(0).ToString
                crl = gbSelect.Controls(sKuaiJiName)
                If Not crl.GetType.Name = "FKTextBox" AndAlso Not crl.GetType.Name = "FKComboBox" Then
                    Continue For
                End If
                Select Case crl.GetType.Name
                    Case "FKTextBox"

                        JiSuanTextBoxGongShi(crl, CType(crl, FKTextBox).FKShuXing.SuoDing)
                        BangdingOBJ(crl)
                    Case "FKComboBox"
                        JiSuanTextBoxGongShi(crl, CType(crl, FKComboBox).FKShuXing.SuoDing)
                        BangdingOBJ(crl)
                End Select
            Next
        End If

    End Sub

    Private Sub KFtextbox_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles BeiYong3.Validating, BeiYong2.Validating, Beiyong1.Validating, JinE.Validating, BianHao.Validating, DanJia.Validating, ShuLiang.Validating, Zhaiyao.Validating, BeiYong15.Validating, BeiYong14.Validating, BeiYong13.Validating, BeiYong12.Validating, BeiYong11.Validating, BeiYong10.Validating, BeiYong9.Validating, BeiYong8.Validating, BeiYong7.Validating, BeiYong6.Validating, Beiyong30.Validating, Beiyong25.Validating, Beiyong20.Validating, Beiyong29.Validating, Beiyong24.Validating, Beiyong19.Validating, Beiyong28.Validating, Beiyong23.Validating, Beiyong18.Validating, Beiyong27.Validating, Beiyong22.Validating, Beiyong17.Validating, Beiyong26.Validating, Beiyong21.Validating, Beiyong16.Validating
        ' The cast assumes every handled control is an FKTextBox.
        Dim tmptext As FKTextBox = CType(sender, FKTextBox)
        Select Case tmptext.FKShuXing.GeShi
            Case "数字"
                ' Only the 数字 format is checked. On non-numeric input the text becomes 0 and
                ' e.Cancel keeps focus in the box. Formula, text and any other GeShi value are
                ' accepted as typed.
                If IsNumeric(tmptext.Text) = False Then
                    MsgBox("输入格式错误，应该为数字！", MsgBoxStyle.Information, "格式错误")
                    tmptext.Text = 0
                    e.Cancel = True
                End If
            Case "公式"
            Case "文本"
                '输出的数据是纯文本，可以随意填入
        End Select
    End Sub
    Private Sub BeiYong4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BeiYong4.SelectedIndexChanged
        '选择科目时，带动公式控件重新计算
        RefreshGongShi(CType(sender, Control).Name)
    End Sub
    Private Sub BianHao_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles RiQi.Validated, BeiYong3.Validated, BeiYong2.Validated, Beiyong1.Validated, CangKu.Validated, JingShouRen.Validated, JinE.Validated, BianHao.Validated, DanJia.Validated, ShuLiang.Validated, Zhaiyao.Validated, DanWei.Validated, DaiFangZhuKeMu.Validated, JieFangZhuKemu.Validated, PingZhengHao.Validated, PingZhengZi.Validated, BeiYong15.Validated, BeiYong14.Validated, BeiYong13.Validated, BeiYong12.Validated, BeiYong11.Validated, BeiYong10.Validated, BeiYong9.Validated, BeiYong8.Validated, BeiYong7.Validated, BeiYong6.Validated, Beiyong30.Validated, Beiyong25.Validated, Beiyong20.Validated, Beiyong29.Validated, Beiyong24.Validated, Beiyong19.Validated, Beiyong28.Validated, Beiyong23.Validated, Beiyong18.Validated, Beiyong27.Validated, Beiyong22.Validated, Beiyong17.Validated, Beiyong26.Validated, Beiyong21.Validated, Beiyong16.Validated
        ' The sender's name is the key that RefreshGongShi searches for in the other controls'
        ' bindings and formulas.
        RefreshGongShi(CType(sender, Control).Name)
    End Sub
    ''' <summary>
    ''' Handles the form's own Valited event, which RefreshGongShi raises with the refreshed control
    ''' as sender. This makes each recalculated control refresh the controls that depend on it in
    ''' turn.
    ''' </summary>
    Private Sub RefreshValited(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Valited
        RefreshGongShi(CType(sender, Control).Name)
    End Sub
    ''' <summary>
    ''' Dependence is found by a case-insensitive substring search, so refreshing "BeiYong1" also
    ''' matches a binding or formula that mentions "BeiYong11". The control named sobjName is
    ''' skipped so it is not recalculated from itself.
    ''' </summary>
    Private Sub RefreshGongShi(ByVal sobjName As String)
        For Each crlobj As Control In gbSelect.Controls
            If String.Compare(crlobj.Name, sobjName, True) = 0 Then Continue For
            Select Case crlobj.GetType.Name
                Case "FKTextBox"
                    Dim myTBox As FKTextBox = CType(crlobj, FKTextBox)
                    ' A non-empty BangDing that mentions the changed control makes BangdingOBJ
                    ' rebuild this control's value.
                    If Not myTBox.FKShuXing.BangDing = "" Then '普通文字算术要素控件刷新算式 
                        If myTBox.FKShuXing.BangDing.ToUpper.IndexOf(sobjName.ToUpper) <> -1 Then
                            BangdingOBJ(crlobj)
                            RaiseEvent Valited(crlobj, Nothing)
                        End If
                    End If
                    ' A 公式 box stores its expression in Zhi and shows the YunSuan result as its
                    ' text.
                    If myTBox.FKShuXing.GeShi = "公式" Then '公式控件刷新算式         
                        If myTBox.FKShuXing.Zhi.ToUpper.IndexOf(sobjName.ToUpper) > -1 Then
                            myTBox.Text = YunSuan(myTBox.FKShuXing.Zhi)
                            RaiseEvent Valited(crlobj, Nothing)
                        End If
                    End If
                    myTBox = Nothing
                Case "FKComboBox"
                    Dim myCBox As FKComboBox = CType(crlobj, FKComboBox)
                    If Not myCBox.FKShuXing.BangDing = "" Then '普通文字算术要素控件刷新算式
                        If myCBox.FKShuXing.BangDing.ToUpper.IndexOf(sobjName.ToUpper) <> -1 Then
                            BangdingOBJ(crlobj)
                            RaiseEvent Valited(crlobj, Nothing)
                        End If
                    End If
                    myCBox = Nothing
            End Select
        Next
    End Sub
    Private Sub 保存_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 保存.Click
        ' iGXNumber gives the number of process steps whose totals in dHeJi must each equal
        ' ShuLiang. For example, with two steps, ShuLiang 100 and totals 100 and 90, the save
        ' stops with a message. A value of 1, or any value not listed, skips the check.
        Select Case iGXNumber
            Case 1
            Case 2
                If ShuLiang.Text <> dHeJi(0) OrElse ShuLiang.Text <> dHeJi(1) Then
                    MsgBox("各工序加工数量之和必须一致！", MsgBoxStyle.Information, "提示")
                    Exit Sub
                End If
            Case 3
                If ShuLiang.Text = dHeJi(0) AndAlso ShuLiang.Text = dHeJi(1) AndAlso ShuLiang.Text = dHeJi(2) Then
                Else
                    MsgBox("各工序加工数量之和必须一致！", MsgBoxStyle.Information, "提示")
                    Exit Sub
                End If
            Case 4
                If ShuLiang.Text = dHeJi(0) AndAlso ShuLiang.Text = dHeJi(1) AndAlso ShuLiang.Text = dHeJi(2) AndAlso ShuLiang.Text = dHeJi(3) Then
                Else
                    MsgBox("各工序加工数量之和必须一致！", MsgBoxStyle.Information, "提示")
                    Exit Sub
                End If
        End Select

        ' The upper bound equals the total line count, so the array has one more slot than there
        ' are lines. Each loop stops at Length - 2, so the last line of each box is not copied.
        ' For example, with 3 and 2 lines the array gets bounds 0–5, entries 0–2 are filled and
        ' iiii ends at 3.
        ReDim sSaveLie(BeiYong11.Lines.Length + BeiYong12.Lines.Length + BeiYong13.Lines.Length + BeiYong14.Lines.Length)
        ' If all four boxes are empty, the method returns before backup is blocked or the database
        ' is touched.
        If BeiYong11.Lines.Length + BeiYong12.Lines.Length + BeiYong13.Lines.Length + BeiYong14.Lines.Length = 0 Then
            Exit Sub
        End If
        iiii = 0
        For i As Integer = 0 To BeiYong11.Lines.Length - 2
            sSaveLie(iiii) = BeiYong11.Lines(i)
            iiii += 1
        Next
        For i As Integer = 0 To BeiYong12.Lines.Length - 2
            sSaveLie(iiii) = BeiYong12.Lines(i)
            iiii += 1
        Next
        For i As Integer = 0 To BeiYong13.Lines.Length - 2
            sSaveLie(iiii) = BeiYong13.Lines(i)
            iiii += 1
        Next
        For i As Integer = 0 To BeiYong14.Lines.Length - 2
            sSaveLie(iiii) = BeiYong14.Lines(i)
            iiii += 1
        Next
        ' Every Exit Sub after this line sets bCanBackup back to True, and so does the normal end
        ' of the method.
        FKG.myselfG.bCanBackup = False  '阻止在转账的过程中备份


        Dim fds As DataSet

        ' tNow holds one text timestamp taken before anything is saved.
        tNow = Format(Now(), "yyyy-MM-dd HH:mm:ss")
        '验证数据
        If JieFangKeMu.FKShuXing.BiTian = True AndAlso JieFangKeMu.Text = "" Then
            MsgBox("借方科目为必填项，不能为空！", MsgBoxStyle.Information, "提示")
            FKG.myselfG.bCanBackup = True
            Exit Sub
        End If
        '验证当前登录用户是否处于在线状态，是的话则开始操作
        Try
            ' If the open fails, the message is shown, the connection is closed and backup is
            ' allowed again before returning.
            mdbOpen.oleConnect.Open()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "异常提示")
            mdbOpen.oleConnect.Close()
            FKG.myselfG.bCanBackup = True
            Exit Sub
        End Try
        '检测是否用户非法登录，是的话则中断处理过程
        mdbOpen.oleCommand.CommandText = "select top 1 KJID from gongneng where GNSID=" & iGongnengID & " order by TabIndex"
        ' The first query gets the first control name in tab order and focuses that control.
        fds = New DataSet
        mdbOpen.oleDataAdapter.Fill(fds)
        ActiveControl = gbSelect.Controls.Item(fds.Tables(0).Rows(0)(0).ToString)
        ' OleDb binds ? placeholders by the order parameters are added, not by name, so the three
        ' AddWithValue calls must stay in this order. Appending "" turns a Nothing value into an
        ' empty string.
        mdbOpen.oleCommand.CommandText = "select * from YHZhuangTai where YongHuName=? and YHMAC=? and LoginTime=?"
        mdbOpen.oleCommand.Parameters.Clear()
        mdbOpen.oleCommand.Parameters.AddWithValue("@YongHuName", FKG.myselfG.YongHu & "")
        mdbOpen.oleCommand.Parameters.AddWithValue("@YHMAC", My.Computer.Name & "")
        mdbOpen.oleCommand.Parameters.AddWithValue("@LoginTime", FKG.myselfG.dLogin & "")
        fds.Clear()
        mdbOpen.oleDataAdapter.Fill(fds)
        mdbOpen.oleCommand.Parameters.Clear()
        ' No matching row for this user, machine and login time means the session no longer
        ' exists, so the form closes with DialogResult Abort and nothing is saved.
        If fds.Tables(0).Rows.Count = 0 Then
            MsgBox("该用户已经在其他地方登录，你已被迫注销，若要继续进行操作，请重新登录！", MsgBoxStyle.Information, "提示")
            mdbOpen.oleConnect.Close()
            DialogResult = Windows.Forms.DialogResult.Abort
            Close()
        Else
            ' In state 0 a new voucher is saved. If the state is 1 once SaveNew finishes, the new
            ' sBianHao is appended to BHList and selected. State 2 updates the record identified
            ' by iJiBenID.
            Select Case iWorkState
                Case 0
                    SaveNew()
                    If iWorkState = 1 Then
                        BHList.Items.Add(sBianHao)
                        BHList.SelectedIndex = BHList.Items.Count - 1
                    End If
                Case 1
                    SaveNew()
                Case 2
                    updateSave(iJiBenID)
            End Select
            ' The connection is closed here on every branch before FillDG reloads the grids for
            ' sBianHao.
            mdbOpen.oleConnect.Close()
            FillDG(sBianHao)
        End If
        FKG.myselfG.bCanBackup = True
    End Sub
    ''' <summary>
    ''' Saves the base record first, then the stock, wage and voucher detail rows under its ID. Any
    ''' failure triggers CancelSave on that ID.
    ''' </summary>
    Private Sub SaveNew()
        '保存基本记录，领用主表，领用分录表，再保存仓库、个人、共有、其他
        Dim JiBenID As String = saveJiBen()
        ' saveJiBen returns "-1" on failure, so no detail rows are written.
        If JiBenID = "-1" Then Exit Sub
        Try
            ' Storing the new base ID in A_JBID for this user marks a save in progress. It is
            ' reset to '-1' only after all three detail saves succeed.
            mdbOpen.oleCommand.CommandText = "update YHZhuangTai set A_JBID=?  where YongHuName=?"
            mdbOpen.oleCommand.Parameters.Clear()
            mdbOpen.oleCommand.Parameters.AddWithValue("@A_JBID", JiBenID & "")
            mdbOpen.oleCommand.Parameters.AddWithValue("@YongHuName", FKG.myselfG.YongHu & "")
            mdbOpen.oleCommand.ExecuteNonQuery()
            mdbOpen.oleCommand.Parameters.Clear()
            ' AndAlso short-circuits, so once one detail save returns False the later ones are not
            ' attempted.
            If Not (SaveKuCun(JiBenID) = True AndAlso SaveGongZi(JiBenID) = True AndAlso SavePZ(JiBenID) = True) Then
                MsgBox("出现异常，未能成功保存,将自动撤销保存操作！", MsgBoxStyle.Exclamation, "警告")
                mdbOpen.oleConnect.Close()
                ' The connection is closed before CancelSave, so the rollback runs without the
                ' connection this method opened.
                CancelSave(JiBenID)
                Exit Sub
            End If
            mdbOpen.oleCommand.CommandText = "update YHZhuangTai set A_JBID='-1'  where YongHuName=?"
            mdbOpen.oleCommand.Parameters.Clear()
            mdbOpen.oleCommand.Parameters.AddWithValue("@YongHuName", FKG.myselfG.YongHu & "")
            mdbOpen.oleCommand.ExecuteNonQuery()
            mdbOpen.oleCommand.Parameters.Clear()
            mdbOpen.oleConnect.Close()
            ' sBianHao is copied from BianHao before 新增记录_Click runs, so the caller adds and
            ' reloads the number of the voucher just saved.
            sBianHao = BianHao.Text
            新增记录_Click(Me, System.EventArgs.Empty)
        Catch ex As Exception
            ' Parameters are cleared first so that the next command on mdbOpen does not reuse
            ' leftover parameters from the failed statement.
            mdbOpen.oleCommand.Parameters.Clear()
            MsgBox("出现异常，未能成功保存,将自动撤销保存操作！", MsgBoxStyle.Exclamation, "警告")
            mdbOpen.oleConnect.Close()
            CancelSave(JiBenID)
            Exit Sub
        End Try
    End Sub


End Class
