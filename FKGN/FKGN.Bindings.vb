' Reads per-function settings and control layout rows from the database and applies them to this
' form's controls, then binds text boxes and combo boxes to data sets built from binding
' expressions. setYETS decodes two stored codes into check-box states, and FillBHList loads the
' Bianhao values for the current year and month. FillControlsFKXS copies each Gongneng row into
' the FKShuXing of the gbSelect control it names. FillControlsText and BangdingOBJ read those
' FKShuXing values, so they reflect the stored layout only after FillControlsFKXS has run.
' BangdingOBJ sends each binding string through JiSuanBangding, which picks a helper such as
' V_BDCCGC by its prefix.
Imports Freedom
Imports FKG
Partial Public Class FKGN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each code picks one of three modes per side: "1" checks the YE box, "9" the Close box, and
    ''' any other value the FSL box. For "2" to "5" exactly one of the four warehouse boxes is also
    ''' checked, so "4" leaves only 不包括外存库 checked. Another value such as "6" checks FSL but leaves
    ''' the four warehouse boxes as they were.
    ''' </summary>
    Private Sub setYETS()
        Dim ds As DataSet

        ' isnull turns a NULL column into '1', so a missing setting behaves like the "1" case;
        ' Rows(0) is read directly, so a gongnengshu row with this id is expected.
        ds = mdb.ReaderOpen("select isnull(JFYETS,'1'),isnull(DFYETS,'1') from gongnengshu where id=" & iGongnengID)

        ' The codes are kept in My.Settings, and the branches below compare those settings as
        ' strings.
        My.Settings.YETSJ = ds.Tables(0).Rows(0).Item(0)
        My.Settings.YETSD = ds.Tables(0).Rows(0).Item(1)

        If My.Settings.YETSJ = "1" Then
            JYE.Checked = True
            JFSL.Checked = False
            JClose.Checked = False
        ElseIf My.Settings.YETSJ = "9" Then
            JYE.Checked = False
            JFSL.Checked = False
            JClose.Checked = True
        Else
            JYE.Checked = False
            JFSL.Checked = True
            JClose.Checked = False
            Select Case My.Settings.YETSJ
                Case "2"
                    包括所有仓库.Checked = True
                    不包括废品库.Checked = False
                    不包括外存库.Checked = False
                    不包括废品库和外存库.Checked = False
                Case "3"
                    包括所有仓库.Checked = False
                    不包括废品库.Checked = True
                    不包括外存库.Checked = False
                    不包括废品库和外存库.Checked = False
                Case "4"
                    包括所有仓库.Checked = False
                    不包括废品库.Checked = False
                    不包括外存库.Checked = True
                    不包括废品库和外存库.Checked = False
                Case "5"
                    包括所有仓库.Checked = False
                    不包括废品库.Checked = False
                    不包括外存库.Checked = False
                    不包括废品库和外存库.Checked = True
            End Select
        End If

        ' The credit side repeats the debit decoding, using the 贷方 variants of the warehouse
        ' boxes.
        If My.Settings.YETSD = "1" Then
            DYE.Checked = True
            DFSL.Checked = False
            DClose.Checked = False
        ElseIf My.Settings.YETSD = "9" Then
            DYE.Checked = False
            DFSL.Checked = False
            DClose.Checked = True
        Else
            DFSL.Checked = True
            DYE.Checked = False
            DClose.Checked = False
            Select Case My.Settings.YETSD
                Case "2"
                    包括所有仓库贷方.Checked = True
                    不包括废品库贷方.Checked = False
                    不包括外存库贷方.Checked = False
                    不包括废品库和外存库贷方.Checked = False
                Case "3"
                    包括所有仓库贷方.Checked = False
                    不包括废品库贷方.Checked = True
                    不包括外存库贷方.Checked = False
                    不包括废品库和外存库贷方.Checked = False
                Case "4"
                    包括所有仓库贷方.Checked = False
                    不包括废品库贷方.Checked = False
                    不包括外存库贷方.Checked = True
                    不包括废品库和外存库贷方.Checked = False
                Case "5"
                    包括所有仓库贷方.Checked = False
                    不包括废品库贷方.Checked = False
                    不包括外存库贷方.Checked = False
                    不包括废品库和外存库贷方.Checked = True
            End Select
        End If
    End Sub
    Private Sub FillBHList()
        Dim ds As DataSet
        Dim i As Integer

        ' DISTINCT plus order by gives each Bianhao once, in ascending order, for this function,
        ' the current NianFen/YueFen and rows whose 删除 is 'false'; items are appended, so anything
        ' already in BHList stays.
        ds = mdb.ReaderOpen("select DISTINCT  Bianhao from jibencaozuo where A_GNSID=" & iGongnengID _
            & " and nian=" & myselfG.NianFen & " and Yue=" & myselfG.YueFen & " and 删除='false' order by bianhao")
        For i = 0 To ds.Tables(0).Rows.Count - 1
            BHList.Items.Add(ds.Tables(0).Rows(i).Item(0))
        Next
        ' After the loop i equals the row count, so i = 0 means no rows and the four navigation
        ' buttons are disabled; with 3 rows i ends at 3 and the buttons keep their current state.
        If i = 0 Then
            首单.Enabled = False
            上单.Enabled = False
            下单.Enabled = False
            尾单.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Returns at once when bSuoDing is True and acts only on controls whose type name is exactly
    ''' "FKTextBox". A GeShi of "公式" first replaces the text with YunSuan of Zhi, then the control
    ''' name can override that text with a name looked up from Zhi.
    ''' </summary>
    Private Sub JiSuanTextBoxGongShi(ByVal obj As System.Windows.Forms.Control, Optional ByVal bSuoDing As Boolean = False)
        '计算textbox中的公式内容

        If bSuoDing = True Then Exit Sub

        If obj.GetType.Name = "FKTextBox" Then
            Dim txt As FKTextBox
            txt = obj

            If txt.FKShuXing.GeShi = "公式" Then
                txt.Text = YunSuan(txt.FKShuXing.Zhi)
            End If
            Select Case txt.Name
                Case "JieFangZhuKemu", "DaiFangZhuKeMu"
                    ' Single quotes in Zhi are doubled so the code stays inside the KMDM literal
                    ' of the condition string.
                    txt.Text = FKF.FKF.getKMQM(" KMDM='" & txt.FKShuXing.Zhi.Replace("'", "''") & "'", True)
                Case "JieFangKeMu", "DaiFangKeMu"
                    ' The two KeMu fields are cleared when their text is empty or isMJKM rejects
                    ' the code; otherwise they show getKMMC for that code.
                    If txt.Text = "" OrElse FKF.FKF.isMJKM(txt.FKShuXing.Zhi) = False Then
                        txt.Text = ""
                    Else
                        txt.Text = FKF.FKF.getKMMC(" KMDM='" & txt.FKShuXing.Zhi.Replace("'", "''") & "'", True)
                    End If
                Case Else
                    '不是科目余额控件
            End Select
            txt = Nothing
        End If
    End Sub
    Private Sub FillControlsFKXS()
        '用控件的分库分组属性填充控件
        Dim ds As DataSet
        Dim i As Integer

        ds = mdb.ReaderOpen("select gongneng.* from Gongneng,Gongnengshu where " _
            & "gongneng.gnsID=gongnengshu.ID and gongnengshu.id=" & iGongnengID)
        For i = 0 To ds.Tables(0).Rows.Count - 1
            ' Column 0 of each Gongneng row holds the control name, used as the key into
            ' gbSelect.Controls; sObjName is a form-level field, so it keeps the last name after
            ' the loop.
            sObjName = ds.Tables(0).Rows(i).Item(0)
            Dim sTname As String
            sTname = gbSelect.Controls(sObjName).GetType.Name
            ' Labels and date pickers get GeShi "无效" and a fixed Tab of 20. Combo boxes get GeShi
            ' "无效" but their TabIndex from the row, and only text boxes take both GeShi and
            ' TabIndex from the row.
            If sTname = "FKLable" Then
                With CType(gbSelect.Controls(sObjName), FKLable).FKShuXing
                    .ID = ds.Tables(0).Rows(i).Item("KJID")
                    .QiYong = ds.Tables(0).Rows(i).Item("QiYong")
                    .Zhi = ds.Tables(0).Rows(i).Item("zhi")
                    .GeShi = "无效"
                    .X = ds.Tables(0).Rows(i).Item("X")
                    .Y = ds.Tables(0).Rows(i).Item("Y")
                    .W = ds.Tables(0).Rows(i).Item("W")
                    .H = ds.Tables(0).Rows(i).Item("H")
                    .ZhiDu = ds.Tables(0).Rows(i).Item("ZhiDu")
                    .Tab = 20
                    .ZiTi = ds.Tables(0).Rows(i).Item("ZITI")
                    ' Yanse is stored as a packed ARGB integer and rebuilt with Color.FromArgb.
                    .YanSe = Color.FromArgb(ds.Tables(0).Rows(i).Item("Yanse"))
                    .BiTian = ds.Tables(0).Rows(i).Item("BiTian")
                    .BangDing = ds.Tables(0).Rows(i).Item("BangDing")
                    .SuoDing = ds.Tables(0).Rows(i).Item("Suoding")
                End With

            ElseIf sTname = "FKTextBox" Then
                With CType(gbSelect.Controls(sObjName), FKTextBox).FKShuXing
                    .ID = ds.Tables(0).Rows(i).Item("KJID")
                    .QiYong = ds.Tables(0).Rows(i).Item("QiYong")
                    .Zhi = ds.Tables(0).Rows(i).Item("zhi")
                    .GeShi = ds.Tables(0).Rows(i).Item("GeShi")
                    .X = ds.Tables(0).Rows(i).Item("X")
                    .Y = ds.Tables(0).Rows(i).Item("Y")
                    .W = ds.Tables(0).Rows(i).Item("W")
                    .H = ds.Tables(0).Rows(i).Item("H")
                    .ZhiDu = ds.Tables(0).Rows(i).Item("ZhiDu")
                    .Tab = ds.Tables(0).Rows(i).Item("TabIndex")
                    .ZiTi = ds.Tables(0).Rows(i).Item("ZITI")
                    .YanSe = Color.FromArgb(ds.Tables(0).Rows(i).Item("Yanse"))
                    .BiTian = ds.Tables(0).Rows(i).Item("BiTian")
                    .BangDing = ds.Tables(0).Rows(i).Item("BangDing")
                    .SuoDing = ds.Tables(0).Rows(i).Item("Suoding")
                End With
            ElseIf sTname = "FKComboBox" Then
                With CType(gbSelect.Controls(sObjName), FKComboBox).FKShuXing
                    .ID = ds.Tables(0).Rows(i).Item("KJID")
                    .QiYong = ds.Tables(0).Rows(i).Item("QiYong")
                    .Zhi = ds.Tables(0).Rows(i).Item("zhi")
                    .GeShi = "无效"
                    .X = ds.Tables(0).Rows(i).Item("X")
                    .Y = ds.Tables(0).Rows(i).Item("Y")
                    .W = ds.Tables(0).Rows(i).Item("W")
                    .H = ds.Tables(0).Rows(i).Item("H")
                    .ZhiDu = ds.Tables(0).Rows(i).Item("ZhiDu")
                    .Tab = ds.Tables(0).Rows(i).Item("TabIndex")
                    .ZiTi = ds.Tables(0).Rows(i).Item("ZITI")
                    .YanSe = Color.FromArgb(ds.Tables(0).Rows(i).Item("Yanse"))
                    .BiTian = ds.Tables(0).Rows(i).Item("BiTian")
                    .BangDing = ds.Tables(0).Rows(i).Item("BangDing")
                    .SuoDing = ds.Tables(0).Rows(i).Item("Suoding")
                End With
            ElseIf sTname = "FKDateTimePicker" Then
                With CType(gbSelect.Controls(sObjName), FKDateTimePicker).FKShuXing
                    .ID = ds.Tables(0).Rows(i).Item("KJID")
                    .QiYong = ds.Tables(0).Rows(i).Item("QiYong")
                    .Zhi = ds.Tables(0).Rows(i).Item("zhi")
                    .GeShi = "无效"
                    .X = ds.Tables(0).Rows(i).Item("X")
                    .Y = ds.Tables(0).Rows(i).Item("Y")
                    .W = ds.Tables(0).Rows(i).Item("W")
                    .H = ds.Tables(0).Rows(i).Item("H")
                    .ZhiDu = ds.Tables(0).Rows(i).Item("ZhiDu")
                    .Tab = 20
                    .ZiTi = ds.Tables(0).Rows(i).Item("ZITI")
                    .YanSe = Color.FromArgb(ds.Tables(0).Rows(i).Item("Yanse"))
                    .BiTian = ds.Tables(0).Rows(i).Item("BiTian")
                    .BangDing = ds.Tables(0).Rows(i).Item("BangDing")
                    .SuoDing = ds.Tables(0).Rows(i).Item("Suoding")
                End With
            ElseIf sTname = "PictureBox" Then
                '图片就不处理
            End If
        Next
        ' Runs after the loop, so these two fields end up locked whatever Suoding their rows held.
        BianHao.FKShuXing.SuoDing = True
        PingZhengHao.FKShuXing.SuoDing = True
    End Sub
    ''' <summary>
    ''' The shared ctrlP point is used twice per control, first for X/Y as the location and then for
    ''' W/H as the size, so each pair must be assigned just before its own Location or Size line.
    ''' </summary>
    Private Sub FillControlsText(ByVal obj As Object)
        '根据控件自身携带的属性设置控件

        Select Case obj.GetType.Name
            Case "FKLable"
                Dim lab As FKLable = obj
                lab.Visible = lab.FKShuXing.QiYong
                ctrlP.X = lab.FKShuXing.X
                ctrlP.Y = lab.FKShuXing.Y
                lab.Location = ctrlP
                ctrlP.X = lab.FKShuXing.W
                ctrlP.Y = lab.FKShuXing.H
                lab.Size = ctrlP
                lab.TabIndex = lab.FKShuXing.Tab
                lab.ForeColor = lab.FKShuXing.YanSe
                lab.Text = lab.FKShuXing.Zhi
                lab.Font = StringToFont(lab.FKShuXing.ZiTi)
                lab = Nothing
            Case "FKTextBox"
                Dim txt As FKTextBox = obj
                txt.Visible = txt.FKShuXing.QiYong
                ctrlP.X = txt.FKShuXing.X
                ctrlP.Y = txt.FKShuXing.Y
                txt.Location = ctrlP
                ctrlP.X = txt.FKShuXing.W
                ctrlP.Y = txt.FKShuXing.H
                txt.Size = ctrlP
                txt.TabIndex = txt.FKShuXing.Tab
                txt.ForeColor = txt.FKShuXing.YanSe
                ' Text boxes map ZhiDu to ReadOnly and stay enabled, while combo boxes and date
                ' pickers below map it to Enabled = Not ZhiDu.
                txt.ReadOnly = txt.FKShuXing.ZhiDu
                txt.Text = txt.FKShuXing.Zhi
                txt.Font = StringToFont(txt.FKShuXing.ZiTi)
                txt = Nothing
            Case "FKComboBox"
                Dim cob As FKComboBox = obj
                cob.Visible = cob.FKShuXing.QiYong
                ctrlP.X = cob.FKShuXing.X
                ctrlP.Y = cob.FKShuXing.Y
                cob.Location = ctrlP
                ctrlP.X = cob.FKShuXing.W
                ctrlP.Y = cob.FKShuXing.H
                cob.Size = ctrlP
                cob.TabIndex = cob.FKShuXing.Tab
                cob.ForeColor = cob.FKShuXing.YanSe
                cob.Enabled = Not cob.FKShuXing.ZhiDu
                cob.Font = StringToFont(cob.FKShuXing.ZiTi)
                cob.Text = cob.FKShuXing.Zhi
                cob = Nothing
            Case "FKDateTimePicker"
                Dim dat As FKDateTimePicker = obj
                dat.Visible = dat.FKShuXing.QiYong
                ctrlP.X = dat.FKShuXing.X
                ctrlP.Y = dat.FKShuXing.Y
                dat.Location = ctrlP
                ctrlP.X = dat.FKShuXing.W
                ctrlP.Y = dat.FKShuXing.H
                dat.Size = ctrlP
                dat.TabIndex = dat.FKShuXing.Tab
                dat.ForeColor = dat.FKShuXing.YanSe
                dat.Enabled = Not dat.FKShuXing.ZhiDu
                dat.Font = StringToFont(dat.FKShuXing.ZiTi)
                dat.Text = dat.FKShuXing.Zhi
                dat = Nothing
            Case "PictureBox"
                '图片就不处理
        End Select
    End Sub
    ''' <summary>
    ''' Only text boxes and combo boxes with a non-empty BangDing are bound; the other listed types
    ''' fall through with no action.
    ''' </summary>
    Private Sub BangdingOBJ(ByVal obj As System.Windows.Forms.Control)
        '将控件与数据绑定

        Select Case obj.GetType.Name
            Case "FKLable"
            Case "FKTextBox"
                Dim fkt As FKTextBox = obj
                If fkt.FKShuXing.BangDing = "" Then
                    Exit Sub
                End If
                fkt.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                fkt.AutoCompleteSource = AutoCompleteSource.CustomSource
                Dim ACSC As New System.Windows.Forms.AutoCompleteStringCollection
                Dim ds As DataSet = JiSuanBangding(fkt.FKShuXing.BangDing)

                ' A null result or one with no tables removes the suggestion list and clears the
                ' text.
                If IsNothing(ds) = True OrElse ds.Tables.Count = 0 Then
                    fkt.AutoCompleteCustomSource = Nothing
                    fkt.Text = ""
                    Exit Sub
                End If
                For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    ' Only the first column of each row is used, converted with ToString.
                    ACSC.Add(ds.Tables(0).Rows(i).Item(0).ToString)
                Next
                fkt.AutoCompleteCustomSource = ACSC
                If ACSC.Count > 0 Then
                    ' A Zhi of "-1" means pre-fill with the first suggestion; any other Zhi keeps
                    ' the text the control already has.
                    If fkt.FKShuXing.Zhi = "-1" Then
                        fkt.Text = ACSC.Item(0)
                    End If
                Else
                    ' An empty result clears the text even when Zhi was set.
                    fkt.Text = ""
                End If
                fkt = Nothing
            Case "FKComboBox"
                Dim fkc As FKComboBox = obj
                If fkc.FKShuXing.BangDing = "" Then
                    Exit Sub
                End If
                ' A failed or unknown binding, or one with no tables, clears the list and the text.
                Dim ds As DataSet = JiSuanBangding(fkc.FKShuXing.BangDing)
                If IsNothing(ds) = True OrElse ds.Tables.Count = 0 Then
                    fkc.DataSource = Nothing
                    fkc.Text = ""
                    Exit Sub
                End If
                ' The first table becomes the data source, and its first column is shown whatever
                ' it is named.
                fkc.DataSource = ds.Tables(0)
                fkc.DisplayMember = ds.Tables(0).Columns(0).ColumnName
                If fkc.Items.Count > 0 Then
                    ' "-1" selects the first row; any other Zhi is written as text, and with no
                    ' rows the text is still set to Zhi.
                    If fkc.FKShuXing.Zhi = "-1" Then
                        fkc.SelectedIndex = 0
                    Else
                        fkc.Text = fkc.FKShuXing.Zhi
                    End If
                Else
                    fkc.Text = fkc.FKShuXing.Zhi
                End If
                fkc = Nothing
            Case "FKDateTimePicker"
            Case "PictureBox"
        End Select
    End Sub
    ''' <summary>
    ''' Prefixes are tested in order without regard to case, V_KM through ToUpper and the others
    ''' through CurrentCultureIgnoreCase. An unknown prefix shows a message and returns Nothing, and
    ''' any exception also returns Nothing, which BangdingOBJ treats as a cleared binding.
    ''' </summary>
    Private Function JiSuanBangding(ByVal sBangDing As String) As DataSet
        Try
            If sBangDing.StartsWith("V_FZSX", StringComparison.CurrentCultureIgnoreCase) = True Then
                Return V_FZSX(sBangDing)
            ElseIf sBangDing.ToUpper.StartsWith("V_KM") Then
                Return V_KM(sBangDing)
            ElseIf sBangDing.StartsWith("V_TMCKM", StringComparison.CurrentCultureIgnoreCase) = True Then
                Return V_TMCKM(sBangDing)
            ElseIf sBangDing.StartsWith("V_Price", StringComparison.CurrentCultureIgnoreCase) = True Then
                Return V_Price(sBangDing)
            ElseIf sBangDing.StartsWith("V_BDCCGC", StringComparison.CurrentCultureIgnoreCase) = True Then
                Return V_BDCCGC(sBangDing)
            Else
                MsgBox("目前没有此公式", MsgBoxStyle.Information, "提示")
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    Private Function V_BDCCGC(ByVal sR As String) As DataSet
        ' The whole string is upper-cased and every ")" is removed, so "v_bdccgc(P1,A,x+1;B,2)"
        ' becomes "P1,A,X+1;B,2" and the first comma field, "P1", is the procedure name.
        sR = sR.ToUpper.Replace("V_BDCCGC(", "").Replace(")", "")
        Dim sCanShuS() As String
        sCanShuS = Split(sR, ",")
        Dim mmdb As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Try
            Dim sallCanSu As String = sCanShuS(0)
            If sCanShuS.Length > 1 Then
                Dim sCanSu() As String
                Dim S As String
                Dim str As String
                Dim sTemp As String = ""

                ' Dropping the name and its comma leaves "A,X+1;B,2", which splits on ";" into one
                ' "name,value" pair per parameter.
                str = sR.Remove(0, sCanShuS(0).Length + 1)
                sCanSu = Split(str, ";")
                For Each S In sCanSu
                    ' Each pair keeps its name and passes its second field through YunSuan, so the
                    ' example becomes "A,<YunSuan(X+1)>;B,<YunSuan(2)>;". The upper-casing above
                    ' also reaches these values.
                    sTemp = sTemp & Split(S, ",")(0).ToString & "," & YunSuan(Split(S, ",")(1).ToString) & ";"
                Next
                ' Removes the trailing ";" added after the last pair.
                sTemp = sTemp.Remove(sTemp.Length - 1, 1)
                Return mmdb.ReadStoredProcedure(myselfG.asasR, sCanShuS(0), sTemp)
            Else
                ' With no comma after the name, the procedure is called with an empty parameter
                ' string.
                Return mmdb.ReadStoredProcedure(myselfG.asasR, sallCanSu, "")
            End If
        Catch ex As Exception
            ' Any failure, such as a pair with no comma indexing past its split, returns Nothing
            ' to JiSuanBangding.
            Return Nothing
        End Try
    End Function
End Class
