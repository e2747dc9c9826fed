' Turns FreedomCore into a layout editor for the FK controls inside gbSelect, each of which
' carries an FKShuXing record of its ID, visibility, value, format, position, size, tab, font and
' colour. A control is selected by clicking it or by picking its name in cbSXID. FillSX then
' copies its record into the property panel, and each panel handler writes an edit both to the
' live control and to its record. Dragging with the left button moves a control and stores the new
' X and Y. The shared field sObjName names the selected control and must be set before FillSX or
' any panel handler runs; mouseP and ctrlP hold the drag's starting point.
Imports FKG

Partial Public Class FreedomCore
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds an ID from the first disk drive that WMI reports: its PNPDeviceID with underscores
    ''' stripped, then with as many leading characters removed as that drive's Caption is long. For
    ''' example, a 12-character Caption drops the first 12 characters of the stripped ID. A machine
    ''' with no drive instances gives an empty string. So does any exception, including Remove
    ''' failing when the Caption is longer than the stripped ID.
    ''' </summary>
    Private Function HID() As String
        '获取硬盘序列号
        Dim HDID As String = ""
        Try
            Dim disks As New System.Management.ManagementClass("win32_diskdrive")
            Dim disksinfo As System.Management.ManagementObject
            For Each disksinfo In disks.GetInstances()
                HDID += disksinfo.Properties("PNPDeviceID").Value.ToString()
                '获取到的硬盘序列号带下划线，将下划线去掉
                HDID = HDID.Replace("_", "")
                HDID = HDID.Remove(0, disksinfo.Properties("Caption").Value.ToString().Length)
                Exit For  '只取第一个硬盘的序列号
            Next
        Catch ex As Exception
            HDID = ""  '获取硬件序列号出故障
        End Try
        Return HDID
    End Function

    ''' <summary>
    ''' The order matters here. sObjName and the cbSXID items must exist before FillSX fills the
    ''' panel, because filling the panel's combo boxes can raise their change handlers, which act on
    ''' the control named by sObjName.
    ''' </summary>
    Private Sub FreedomCore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = myselfG.FKIcon

        ' Makes lblName the first selected control, matching the FillSX(lblName) call below.
        sObjName = lblName.Name
        FillCBID()
        ' With -1 the records are built fresh from the controls' designer state. Otherwise
        ' ShowGongNeng receives the ID and the records are not rebuilt here.
        If iGongnengID = -1 Then
            FillFKSX()
            显示列设置.Enabled = False
            cbPZSCFS.SelectedIndex = 0
        Else
            ShowGongNeng(iGongnengID)
        End If

        Call FillKuCun()
        FillSX(lblName)
        DispSize()
    End Sub

    ''' <summary>
    ''' Lists the name of every control in gbSelect, so a later gbSelect.Controls(cbSXID.Text)
    ''' lookup finds a control. The list is alphabetical, not in z-order.
    ''' </summary>
    Private Sub FillCBID()
        Dim ctl As Control
        For Each ctl In gbSelect.Controls
            cbSXID.Items.Add(ctl.Name)
        Next
        Me.cbSXID.Sorted = True '设置排序
    End Sub

    ''' <summary>
    ''' Seeds each record from the control's current visibility, text, location, size, font and fore
    ''' colour. GeShi defaults by type: "无效" for labels and date pickers, "数字" for text boxes, "文本"
    ''' for combo boxes. ZhiDu is True only for labels, and Tab is a fixed 10 rather than the
    ''' control's TabIndex.
    ''' </summary>
    Private Sub FillFKSX()
        '填写所有控件的FK属性
        Dim ctl As Control
        For Each ctl In gbSelect.Controls
            ' The dispatch compares exact runtime type names, so a subclass of an FK control falls
            ' to Case Else. Each such control shows its own message box.
            Select Case ctl.GetType.Name
                Case "FKLable"
                    With CType(ctl, FKLable).FKShuXing
                        .ID = ctl.Name
                        .QiYong = ctl.Visible
                        .Zhi = ctl.Text
                        .GeShi = "无效"
                        .X = ctl.Location.X
                        .Y = ctl.Location.Y
                        .W = ctl.Size.Width
                        .H = ctl.Size.Height
                        .ZhiDu = True
                        .Tab = 10
                        ' Stored in FontToString's comma-separated form, the same form the font
                        ' button writes.
                        .ZiTi = FontToString(ctl.Font)
                        .YanSe = ctl.ForeColor
                    End With

                Case "FKTextBox"
                    With CType(ctl, FKTextBox).FKShuXing
                        .ID = ctl.Name
                        .QiYong = ctl.Visible
                        .Zhi = ctl.Text
                        .GeShi = "数字"
                        .X = ctl.Location.X
                        .Y = ctl.Location.Y
                        .W = ctl.Size.Width
                        .H = ctl.Size.Height
                        .ZhiDu = False
                        .Tab = 10
                        .ZiTi = FontToString(ctl.Font)
                        .YanSe = ctl.ForeColor
                    End With

                Case "FKComboBox"
                    With CType(ctl, FKComboBox).FKShuXing
                        .ID = ctl.Name
                        .QiYong = ctl.Visible
                        .Zhi = ctl.Text
                        .GeShi = "文本"
                        .X = ctl.Location.X
                        .Y = ctl.Location.Y
                        .W = ctl.Size.Width
                        .H = ctl.Size.Height
                        .ZhiDu = False
                        .Tab = 10
                        .ZiTi = FontToString(ctl.Font)
                        .YanSe = ctl.ForeColor
                    End With

                Case "FKDateTimePicker"
                    With CType(ctl, FKDateTimePicker).FKShuXing
                        .ID = ctl.Name
                        .QiYong = ctl.Visible
                        .Zhi = ctl.Text
                        .GeShi = "无效"
                        .X = ctl.Location.X
                        .Y = ctl.Location.Y
                        .W = ctl.Size.Width
                        .H = ctl.Size.Height
                        .ZhiDu = False
                        .Tab = 10
                        .ZiTi = FontToString(ctl.Font)
                        .YanSe = ctl.ForeColor
                    End With

                Case Else
                    MsgBox("意外的控件类型")
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Copies the record of obj into the panel. Booleans and numbers become their text here, such
    ''' as "True" or "100". Only a text box gets an editable GeShi; the other three types show "无效"
    ''' with the box disabled. The caller must already have set sObjName to obj's name, because
    ''' setting Text on a panel combo box can select a matching item and fire that box's
    ''' SelectedIndexChanged handler, which writes back into the control named by sObjName.
    ''' </summary>
    Private Sub FillSX(ByVal obj As Object)
        Select Case obj.GetType.Name
            Case "FKLable"
                With CType(obj, FKLable).FKShuXing
                    cbSXID.Text = .ID
                    cbSXqiyong.Text = .QiYong
                    txtSXzhi.Text = .Zhi
                    cbSXgeshi.Text = "无效"
                    cbSXgeshi.Enabled = False
                    txtSXX.Text = .X
                    txtSXY.Text = .Y
                    txtSXW.Text = .W
                    txtSXH.Text = .H
                    cbSXzhidu.Text = .ZhiDu
                    txtSXTabindex.Text = .Tab
                    txtSXYanse.Text = .YanSe.Name
                    cbSXBiTian.Text = .BiTian
                    cbSXSuoDing.Text = .SuoDing
                    txtSXBangDing.Text = .BangDing
                End With
            Case "FKTextBox"
                With CType(obj, FKTextBox).FKShuXing
                    cbSXID.Text = .ID
                    cbSXqiyong.Text = .QiYong
                    txtSXzhi.Text = .Zhi
                    cbSXgeshi.Enabled = True
                    cbSXgeshi.Text = .GeShi
                    txtSXX.Text = .X
                    txtSXY.Text = .Y
                    txtSXW.Text = .W
                    txtSXH.Text = .H
                    cbSXzhidu.Text = .ZhiDu
                    txtSXTabindex.Text = .Tab
                    txtSXYanse.Text = .YanSe.Name
                    cbSXBiTian.Text = .BiTian
                    cbSXSuoDing.Text = .SuoDing
                    txtSXBangDing.Text = .BangDing
                End With
            Case "FKComboBox"
                With CType(obj, FKComboBox).FKShuXing
                    cbSXID.Text = .ID
                    cbSXqiyong.Text = .QiYong
                    txtSXzhi.Text = .Zhi
                    cbSXgeshi.Enabled = False
                    cbSXgeshi.Text = "无效"
                    txtSXX.Text = .X
                    txtSXY.Text = .Y
                    txtSXW.Text = .W
                    txtSXH.Text = .H
                    cbSXzhidu.Text = .ZhiDu
                    txtSXTabindex.Text = .Tab
                    txtSXYanse.Text = .YanSe.Name
                    cbSXBiTian.Text = .BiTian
                    cbSXSuoDing.Text = .SuoDing
                    txtSXBangDing.Text = .BangDing
                End With
            Case "FKDateTimePicker"
                With CType(obj, FKDateTimePicker).FKShuXing
                    cbSXID.Text = .ID
                    cbSXqiyong.Text = .QiYong
                    txtSXzhi.Text = .Zhi
                    cbSXgeshi.Text = "无效"
                    cbSXgeshi.Enabled = False
                    txtSXX.Text = .X
                    txtSXY.Text = .Y
                    txtSXW.Text = .W
                    txtSXH.Text = .H
                    cbSXzhidu.Text = .ZhiDu
                    txtSXTabindex.Text = .Tab
                    txtSXYanse.Text = .YanSe.Name
                    cbSXBiTian.Text = .BiTian
                    cbSXSuoDing.Text = .SuoDing
                    txtSXBangDing.Text = .BangDing
                End With
            Case Else
                MsgBox("意外的控件类型")
        End Select
    End Sub

    ''' <summary>
    ''' One handler shared by every FK control on the form. It makes the pressed control the
    ''' selection, records where a drag starts, and refreshes the panel.
    ''' </summary>
    Private Sub mouse_down(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
        ShuLiang.MouseDown, lblShuLiang.MouseDown, BianHao.MouseDown, lblBianHao.MouseDown, lblJingShouRem.MouseDown, lblBeiyong1.MouseDown, Beiyong1.MouseDown, _
        lblZhaiYao.MouseDown, Zhaiyao.MouseDown, lblJinE.MouseDown, JinE.MouseDown, lblDate.MouseDown, lblDanJia.MouseDown, DanJia.MouseDown, _
        lblName.MouseDown, JingShouRen.MouseDown, lblZhukemu1.MouseDown, lblMXkemu1.MouseDown, lblZhuKemu2.MouseDown, lblMXkemu2.MouseDown, _
        CangKu.MouseDown, lblCangku.MouseDown, DanWei.MouseDown, DaiFangKeMu.MouseDown, DaiFangZhuKeMu.MouseDown, JieFangZhuKemu.MouseDown, JieFangKeMu.MouseDown, RiQi.MouseDown, _
        lblBeiyong3.MouseDown, BeiYong3.MouseDown, lblBeiYong2.MouseDown, BeiYong2.MouseDown, BeiYong4.MouseDown, BeiYong5.MouseDown, lblBeiYong5.MouseDown, lblBeiYong4.MouseDown, _
        PingZhengZi.MouseDown, lblPzHao.MouseDown, PingZhengHao.MouseDown, lblBeiyong14.MouseDown, BeiYong14.MouseDown, lblBeiyong13.MouseDown, BeiYong13.MouseDown, _
        lblBeiyong12.MouseDown, BeiYong12.MouseDown, lblBeiyong11.MouseDown, BeiYong11.MouseDown, lblBeiyong10.MouseDown, BeiYong10.MouseDown, _
        lblBeiyong9.MouseDown, BeiYong9.MouseDown, lblBeiyong8.MouseDown, BeiYong8.MouseDown, lblBeiyong7.MouseDown, BeiYong7.MouseDown, _
        lblBeiyong6.MouseDown, BeiYong6.MouseDown, lblBeiyong15.MouseDown, BeiYong15.MouseDown, lblBeiyong30.MouseDown, lblBeiyong25.MouseDown, lblBeiyong20.MouseDown, _
        Beiyong30.MouseDown, Beiyong25.MouseDown, Beiyong20.MouseDown, lblBeiyong29.MouseDown, lblBeiyong24.MouseDown, Beiyong29.MouseDown, Beiyong24.MouseDown, _
        lblBeiyong19.MouseDown, lblBeiyong28.MouseDown, Beiyong19.MouseDown, lblBeiyong23.MouseDown, Beiyong28.MouseDown, lblBeiyong18.MouseDown, Beiyong23.MouseDown, _
        lblBeiyong27.MouseDown, Beiyong18.MouseDown, lblBeiyong22.MouseDown, Beiyong27.MouseDown, lblBeiyong17.MouseDown, Beiyong22.MouseDown, _
        lblBeiyong26.MouseDown, Beiyong17.MouseDown, lblBeiyong21.MouseDown, Beiyong26.MouseDown, lblBeiyong16.MouseDown, Beiyong21.MouseDown, Beiyong16.MouseDown
        '通过判断控件类型给出相应的执行语句
        '鼠标按下事件时，命名鼠标点击位置，并记录控件的位置
        Dim sType As String = sender.GetType.Name
        ' When the type name is unknown, sObjName keeps the previous selection, so later panel
        ' edits go to that earlier control.
        Select Case sType
            Case "FKLable" : sObjName = CType(sender, Freedom.FKLable).Name
            Case "FKTextBox" : sObjName = CType(sender, Freedom.FKTextBox).Name
            Case "FKComboBox" : sObjName = CType(sender, Freedom.FKComboBox).Name
            Case "FKDateTimePicker" : sObjName = CType(sender, Freedom.FKDateTimePicker).Name
            Case Else
                MsgBox("意外的控件类型")
        End Select

        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Both values are kept so that mouse_up can move the control by the mouse offset.
            ' e.Location is relative to the pressed control.
            mouseP = e.Location - Me.Location
            ctrlP = gbSelect.Controls(sObjName).Location
        End If

        ' Runs for any mouse button, so a right click selects a control and shows its properties
        ' without moving it.
        FillSX(sender)
    End Sub

    ''' <summary>
    ''' Finishes a left-button drag: moves the selected control, shows the new X and Y in the panel
    ''' and saves them to its record.
    ''' </summary>
    Private Sub mouse_up(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
        ShuLiang.MouseUp, lblShuLiang.MouseUp, BianHao.MouseUp, lblBianHao.MouseUp, lblJingShouRem.MouseUp, lblBeiyong1.MouseUp, Beiyong1.MouseUp, _
        lblZhaiYao.MouseUp, Zhaiyao.MouseUp, lblJinE.MouseUp, JinE.MouseUp, lblDate.MouseUp, lblDanJia.MouseUp, DanJia.MouseUp, _
        lblName.MouseUp, JingShouRen.MouseUp, lblZhukemu1.MouseUp, lblMXkemu1.MouseUp, lblZhuKemu2.MouseUp, lblMXkemu2.MouseUp, _
        CangKu.MouseUp, lblCangku.MouseUp, DanWei.MouseUp, DaiFangKeMu.MouseUp, DaiFangZhuKeMu.MouseUp, JieFangZhuKemu.MouseUp, JieFangKeMu.MouseUp, RiQi.MouseUp, _
        lblBeiyong3.MouseUp, BeiYong3.MouseUp, lblBeiYong2.MouseUp, BeiYong2.MouseUp, BeiYong4.MouseUp, BeiYong5.MouseUp, lblBeiYong5.MouseUp, lblBeiYong4.MouseUp, _
        PingZhengZi.MouseUp, lblPzHao.MouseUp, PingZhengHao.MouseUp, lblBeiyong14.MouseUp, BeiYong14.MouseUp, lblBeiyong13.MouseUp, BeiYong13.MouseUp, _
        lblBeiyong12.MouseUp, BeiYong12.MouseUp, lblBeiyong11.MouseUp, BeiYong11.MouseUp, lblBeiyong10.MouseUp, BeiYong10.MouseUp, _
        lblBeiyong9.MouseUp, BeiYong9.MouseUp, lblBeiyong8.MouseUp, BeiYong8.MouseUp, lblBeiyong7.MouseUp, BeiYong7.MouseUp, _
        lblBeiyong6.MouseUp, BeiYong6.MouseUp, lblBeiyong15.MouseUp, BeiYong15.MouseUp, lblBeiyong30.MouseUp, lblBeiyong25.MouseUp, lblBeiyong20.MouseUp, _
        Beiyong30.MouseUp, Beiyong25.MouseUp, Beiyong20.MouseUp, lblBeiyong29.MouseUp, lblBeiyong24.MouseUp, Beiyong29.MouseUp, Beiyong24.MouseUp, _
        lblBeiyong19.MouseUp, lblBeiyong28.MouseUp, Beiyong19.MouseUp, lblBeiyong23.MouseUp, Beiyong28.MouseUp, lblBeiyong18.MouseUp, Beiyong23.MouseUp, _
        lblBeiyong27.MouseUp, Beiyong18.MouseUp, lblBeiyong22.MouseUp, Beiyong27.MouseUp, lblBeiyong17.MouseUp, Beiyong22.MouseUp, _
        lblBeiyong26.MouseUp, Beiyong17.MouseUp, lblBeiyong21.MouseUp, Beiyong26.MouseUp, lblBeiyong16.MouseUp, Beiyong21.MouseUp, Beiyong16.MouseUp
        '鼠标松开事件时，显示相应的控件位置
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' The Me.Location terms cancel, leaving ctrlP plus (release point minus press point).
            ' Example: a control at (100,50) pressed at (10,5) and released at (40,25) moves by
            ' (30,20) to (130,70).
            gbSelect.Controls(sObjName).Location = ctrlP + (e.Location - Me.Location - mouseP)

            '设置拉动控件后的X和Y
            txtSXX.Text = gbSelect.Controls(sObjName).Location.X
            txtSXY.Text = gbSelect.Controls(sObjName).Location.Y
            ' Writes through sender while the move used sObjName. These match because mouse
            ' capture delivers MouseUp to the control that received MouseDown.
            Select Case sender.GetType.Name
                Case "FKLable"
                    CType(sender, Freedom.FKLable).FKShuXing.X = gbSelect.Controls(sObjName).Location.X
                    CType(sender, Freedom.FKLable).FKShuXing.Y = gbSelect.Controls(sObjName).Location.Y
                Case "FKTextBox"
                    CType(sender, Freedom.FKTextBox).FKShuXing.X = gbSelect.Controls(sObjName).Location.X
                    CType(sender, Freedom.FKTextBox).FKShuXing.Y = gbSelect.Controls(sObjName).Location.Y
                Case "FKComboBox"
                    CType(sender, Freedom.FKComboBox).FKShuXing.X = gbSelect.Controls(sObjName).Location.X
                    CType(sender, Freedom.FKComboBox).FKShuXing.Y = gbSelect.Controls(sObjName).Location.Y
                Case "FKDateTimePicker"
                    CType(sender, Freedom.FKDateTimePicker).FKShuXing.X = gbSelect.Controls(sObjName).Location.X
                    CType(sender, Freedom.FKDateTimePicker).FKShuXing.Y = gbSelect.Controls(sObjName).Location.Y
                Case Else
                    MsgBox("意外的控件类型")
            End Select

            ' Repaints the form so no trace of the control's old position stays on screen.
            Me.Refresh()
        End If
    End Sub


    ''' <summary>
    ''' Reads both position boxes, so leaving either one applies X and Y together. Each box must
    ''' hold integer text for the implicit String to Integer conversion to succeed.
    ''' </summary>
    Private Sub txtSXX_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSXX.LostFocus
        ctrlP.X = txtSXX.Text
        ctrlP.Y = txtSXY.Text
        gbSelect.Controls(sObjName).Location = ctrlP
        Select Case gbSelect.Controls(sObjName).GetType.Name
            Case "FKLable"
                CType(gbSelect.Controls(sObjName), Freedom.FKLable).FKShuXing.X = ctrlP.X
                CType(gbSelect.Controls(sObjName), Freedom.FKLable).FKShuXing.Y = ctrlP.Y
            Case "FKTextBox"
                CType(gbSelect.Controls(sObjName), Freedom.FKTextBox).FKShuXing.X = ctrlP.X
                CType(gbSelect.Controls(sObjName), Freedom.FKTextBox).FKShuXing.Y = ctrlP.Y
            Case "FKComboBox"
                CType(gbSelect.Controls(sObjName), Freedom.FKComboBox).FKShuXing.X = ctrlP.X
                CType(gbSelect.Controls(sObjName), Freedom.FKComboBox).FKShuXing.Y = ctrlP.Y
            Case "FKDateTimePicker"
                CType(gbSelect.Controls(sObjName), Freedom.FKDateTimePicker).FKShuXing.X = ctrlP.X
                CType(gbSelect.Controls(sObjName), Freedom.FKDateTimePicker).FKShuXing.Y = ctrlP.Y
            Case Else
                MsgBox("意外的控件类型")
        End Select
    End Sub

    ''' <summary>
    ''' Same as the X handler, so the order in which the user edits the two boxes does not matter.
    ''' </summary>
    Private Sub txtSXY_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSXY.LostFocus
        ctrlP.X = txtSXX.Text
        ctrlP.Y = txtSXY.Text
        gbSelect.Controls(sObjName).Location = ctrlP
        Select Case gbSelect.Controls(sObjName).GetType.Name
            Case "FKLable"
                CType(gbSelect.Controls(sObjName), Freedom.FKLable).FKShuXing.X = ctrlP.X
                CType(gbSelect.Controls(sObjName), Freedom.FKLable).FKShuXing.Y = ctrlP.Y
            Case "FKTextBox"
                CType(gbSelect.Controls(sObjName), Freedom.FKTextBox).FKShuXing.X = ctrlP.X
                CType(gbSelect.Controls(sObjName), Freedom.FKTextBox).FKShuXing.Y = ctrlP.Y
            Case "FKComboBox"
                CType(gbSelect.Controls(sObjName), Freedom.FKComboBox).FKShuXing.X = ctrlP.X
                CType(gbSelect.Controls(sObjName), Freedom.FKComboBox).FKShuXing.Y = ctrlP.Y
            Case "FKDateTimePicker"
                CType(gbSelect.Controls(sObjName), Freedom.FKDateTimePicker).FKShuXing.X = ctrlP.X
                CType(gbSelect.Controls(sObjName), Freedom.FKDateTimePicker).FKShuXing.Y = ctrlP.Y
            Case Else
                MsgBox("意外的控件类型")
        End Select
    End Sub

    ''' <summary>
    ''' Applies the chosen font to the selected control and stores it in the record. Cancelling the
    ''' dialog changes nothing.
    ''' </summary>
    Private Sub btnSXFont_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSXFont.Click
        If FontDialog1.ShowDialog() = DialogResult.OK Then
            '设置对象字体属性
            Dim FKF As Font = FontDialog1.Font '注意：字体对象要决定性的设置
            ' The same string goes to the panel and to ZiTi, so both always show one format.
            txtSXFont.Text = Me.FontToString(FKF) '设置FK属性窗体的字体属性
            gbSelect.Controls(sObjName).Font = FKF
            Select Case gbSelect.Controls(sObjName).GetType.Name
                Case "FKLable"
                    CType(gbSelect.Controls(sObjName), Freedom.FKLable).FKShuXing.ZiTi = txtSXFont.Text
                Case "FKTextBox"
                    CType(gbSelect.Controls(sObjName), Freedom.FKTextBox).FKShuXing.ZiTi = txtSXFont.Text
                Case "FKComboBox"
                    CType(gbSelect.Controls(sObjName), Freedom.FKComboBox).FKShuXing.ZiTi = txtSXFont.Text
                Case "FKDateTimePicker"
                    CType(gbSelect.Controls(sObjName), Freedom.FKDateTimePicker).FKShuXing.ZiTi = txtSXFont.Text
                Case Else
                    MsgBox("意外的控件类型")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Writes name, size in points, style, strikeout and underline, separated by commas. For
    ''' example, 宋体 at 9 points, bold and underlined, gives "宋体,9,5,False,True", because Bold is 1
    ''' and Underline is 4. The round trip works only while no field contains a comma, including a
    ''' decimal comma in the size under some cultures.
    ''' </summary>
    Private Function FontToString(ByVal fFont As System.Drawing.Font) As String
        '将字体转换为字符串
        Dim sFont As String = ""
        sFont = fFont.Name & ","        'FontFamily
        sFont &= fFont.SizeInPoints.ToString & ","  'SizeInPoint
        ' Concatenating the FontStyle enum gives its integer value, which already holds the
        ' underline and strikeout bits.
        sFont &= fFont.Style & ","      'Style
        sFont &= fFont.Strikeout.ToString & ","    'Strikeout
        sFont &= fFont.Underline.ToString     'underline
        Return sFont
    End Function

    ''' <summary>
    ''' Reverses FontToString. An empty input splits into one empty field and so gives the default
    ''' font. Any text without at least three fields fails when sg(1) or sg(2) is read.
    ''' </summary>
    Private Function StringToFont(ByVal sFont As String) As Object
        '将字符串转换为字体
        Dim sg As String() = Split(sFont, ",")
        Dim nFont As System.Drawing.Font
        ' An empty font name stands for "not set" and picks the default.
        If sg(0) = "" Then
            '设置缺省字体：宋体 9号 常规
            nFont = New Font("宋体", 9, FontStyle.Regular, GraphicsUnit.Point)
        Else
            ' Only the first three fields are used; underline and strikeout come back through the
            ' style bits, so the last two fields are ignored.
            nFont = New Font(sg(0), CSng(sg(1)), CInt(sg(2)), GraphicsUnit.Point)
        End If
        Return nFont
    End Function

    ''' <summary>
    ''' Sets the selected control's fore colour and stores the Color in its record. Cancelling the
    ''' dialog leaves everything unchanged.
    ''' </summary>
    Private Sub btnSXColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSXColor.Click
        If ColorDialog1.ShowDialog() = DialogResult.OK Then
            gbSelect.Controls(sObjName).ForeColor = ColorDialog1.Color
            ' Name gives a known colour's name, such as "Red", and the hexadecimal ARGB value for
            ' any other colour.
            txtSXYanse.Text = ColorDialog1.Color.Name

            Select Case gbSelect.Controls(sObjName).GetType.Name
                Case "FKLable"
                    CType(gbSelect.Controls(sObjName), Freedom.FKLable).FKShuXing.YanSe = ColorDialog1.Color
                Case "FKTextBox"
                    CType(gbSelect.Controls(sObjName), Freedom.FKTextBox).FKShuXing.YanSe = ColorDialog1.Color
                Case "FKComboBox"
                    CType(gbSelect.Controls(sObjName), Freedom.FKComboBox).FKShuXing.YanSe = ColorDialog1.Color
                Case "FKDateTimePicker"
                    CType(gbSelect.Controls(sObjName), Freedom.FKDateTimePicker).FKShuXing.YanSe = ColorDialog1.Color
                Case Else
                    MsgBox("意外的控件类型")
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Selects a control by name from the list. FillSX runs after sObjName is updated, so handlers
    ''' it triggers act on the newly chosen control.
    ''' </summary>
    Private Sub cbSXID_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSXID.SelectedIndexChanged
        sObjName = cbSXID.Text
        FillSX(gbSelect.Controls(sObjName))
    End Sub

    Private Sub cbSXqiyong_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSXqiyong.SelectedIndexChanged
        ' SelectedItem is converted implicitly to Boolean, so the items must be values such as
        ' "True" and "False", the text that FillSX writes from QiYong.
        gbSelect.Controls(sObjName).Visible = cbSXqiyong.SelectedItem
        Select Case gbSelect.Controls(sObjName).GetType.Name
            Case "FKLable"
                CType(gbSelect.Controls(sObjName), Freedom.FKLable).FKShuXing.QiYong = cbSXqiyong.SelectedItem
            Case "FKTextBox"
                CType(gbSelect.Controls(sObjName), Freedom.FKTextBox).FKShuXing.QiYong = cbSXqiyong.SelectedItem
            Case "FKComboBox"
                CType(gbSelect.Controls(sObjName), Freedom.FKComboBox).FKShuXing.QiYong = cbSXqiyong.SelectedItem
            Case "FKDateTimePicker"
                CType(gbSelect.Controls(sObjName), Freedom.FKDateTimePicker).FKShuXing.QiYong = cbSXqiyong.SelectedItem
            Case Else
                MsgBox("意外的控件类型")
        End Select
    End Sub

    ''' <summary>
    ''' Commits the value on focus loss, so the control's Text and the record's Zhi stay equal.
    ''' </summary>
    Private Sub txtSXzhi_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSXzhi.LostFocus
        gbSelect.Controls(sObjName).Text = txtSXzhi.Text
        Select Case gbSelect.Controls(sObjName).GetType.Name
            Case "FKLable"
                CType(gbSelect.Controls(sObjName), Freedom.FKLable).FKShuXing.Zhi = txtSXzhi.Text
            Case "FKTextBox"
                CType(gbSelect.Controls(sObjName), Freedom.FKTextBox).FKShuXing.Zhi = txtSXzhi.Text
            Case "FKComboBox"
                CType(gbSelect.Controls(sObjName), Freedom.FKComboBox).FKShuXing.Zhi = txtSXzhi.Text
            Case "FKDateTimePicker"
                CType(gbSelect.Controls(sObjName), Freedom.FKDateTimePicker).FKShuXing.Zhi = txtSXzhi.Text
            Case Else
                MsgBox("意外的控件类型")
        End Select
    End Sub

    ''' <summary>
    ''' Changes only the record; the control itself shows no difference. FillSX also reaches this
    ''' handler when it sets the box to "无效", which stores "无效" as GeShi.
    ''' </summary>
    Private Sub cbSXgeshi_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSXgeshi.SelectedIndexChanged
        Select Case gbSelect.Controls(sObjName).GetType.Name
            Case "FKLable"
                CType(gbSelect.Controls(sObjName), Freedom.FKLable).FKShuXing.GeShi = cbSXgeshi.SelectedItem
            Case "FKTextBox"
                CType(gbSelect.Controls(sObjName), Freedom.FKTextBox).FKShuXing.GeShi = cbSXgeshi.SelectedItem
            Case "FKComboBox"
                CType(gbSelect.Controls(sObjName), Freedom.FKComboBox).FKShuXing.GeShi = cbSXgeshi.SelectedItem
            Case "FKDateTimePicker"
                CType(gbSelect.Controls(sObjName), Freedom.FKDateTimePicker).FKShuXing.GeShi = cbSXgeshi.SelectedItem
            Case Else
                MsgBox("意外的控件类型")
        End Select
    End Sub

    ''' <summary>
    ''' Reads both size boxes and applies width and height together. Both boxes must hold integer
    ''' text.
    ''' </summary>
    Private Sub txtSXW_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSXW.LostFocus
        Dim myS As Size
        myS.Width = txtSXW.Text
        myS.Height = txtSXH.Text
        ' The record stores the typed values rather than the Size read back, so the two can differ
        ' when a control adjusts its own size, for example a single-line text box keeping its
        ' height.
        gbSelect.Controls(sObjName).Size = myS
        Select Case gbSelect.Controls(sObjName).GetType.Name
            Case "FKLable"
                CType(gbSelect.Controls(sObjName), Freedom.FKLable).FKShuXing.W = myS.Width
                CType(gbSelect.Controls(sObjName), Freedom.FKLable).FKShuXing.H = myS.Height
            Case "FKTextBox"
                CType(gbSelect.Controls(sObjName), Freedom.FKTextBox).FKShuXing.W = myS.Width
                CType(gbSelect.Controls(sObjName), Freedom.FKTextBox).FKShuXing.H = myS.Height
            Case "FKComboBox"
                CType(gbSelect.Controls(sObjName), Freedom.FKComboBox).FKShuXing.W = myS.Width
                CType(gbSelect.Controls(sObjName), Freedom.FKComboBox).FKShuXing.H = myS.Height
            Case "FKDateTimePicker"
                CType(gbSelect.Controls(sObjName), Freedom.FKDateTimePicker).FKShuXing.W = myS.Width
                CType(gbSelect.Controls(sObjName), Freedom.FKDateTimePicker).FKShuXing.H = myS.Height
            Case Else
                MsgBox("意外的控件类型")
        End Select
    End Sub
End Class
