' Sets up an entry form for one function's documents in the period given by NianFen and YueFen.
' The write-only properties must be set before the form loads, because Load reads iGongnengID and
' iPZSCFS. Load works in a fixed order. It reads each control's layout settings from the Gongneng
' table into its FKShuXing, then fills the document-number list, the warehouse and the grid. It
' then locks editing if the period is closed and starts a new document. Last, it sets the print
' options, the balance display options and which process steps are visible.
Imports MDBReadWrite
Imports FKF.FKF
Imports FKPrn.FKPrn
Imports Freedom
Imports WELVIREN
Imports FKG.myselfG

Partial Public Class LANNEREN
    Inherits System.Windows.Forms.Form

#Region "窗体控件"

#End Region

#Region "窗体变量"

#End Region

#Region "窗体属性"

    ''' <summary>
    ''' Stored in iPZSCFS. A value of 1 keeps 打印凭证 hidden, both in Load and in setDaYinSheZhi.
    ''' </summary>
    Public WriteOnly Property myPZSCFS() As Integer
        Set(ByVal value As Integer)
            iPZSCFS = value
        End Set
    End Property

    Public WriteOnly Property myPZZhangShu() As Integer
        Set(ByVal value As Integer)
            iPZZhangShu = value
        End Set
    End Property

    ''' <summary>
    ''' iGongnengID keys every query in this file: the Gongneng layout rows, the jibencaozuo
    ''' document numbers and the GN_KuCun and GN_GongZi lock checks.
    ''' </summary>
    Public WriteOnly Property myGongneng() As Integer
        Set(ByVal value As Integer)
            iGongnengID = value
        End Set
    End Property

    Public WriteOnly Property myGongNengName() As String
        Set(ByVal value As String)
            sGongnengName = value
        End Set
    End Property

#End Region

#Region "窗体销毁"


    Private Sub FKGN_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Forces a garbage collection after the form closes; it disposes nothing itself.
        GC.Collect()
    End Sub

#End Region

#Region "辅助子、函数"
    ''' <summary>
    ''' 验证业务表的状态是否有不可用的状态事件存在于数据库中
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function YanZhengZhuangTai() As Boolean
        '20090720 要求库存不能建账 可是工资可以，所以需要一个新的字段KCJZ，和标志GZJZ
        If mdb.Reader("select KCJZ from FKZQ where NY='" & NianFen.ToString & YueFen.ToString.PadLeft(2, "0") & "'").Tables(0).Rows(0).Item(0) = True Then
            '关闭库存操作
            If mdb.Reader("select * from GN_KuCun where GNSID=" & iGongnengID).Tables(0).Rows.Count > 0 Then
                新增单证.Enabled = False
                新增记录.Enabled = False
                修改记录.Enabled = False
                删除记录.Enabled = False
                保存.Enabled = False
                ' A closed stock period only matters if this function appears in GN_KuCun.
                ' Returning here skips the later checks, so the status text keeps this reason.
                tssZhuangtai.Text = "库存已结账"
                Return True
            End If
        End If
        ' Uses the same period key as the KCJZ check: NianFen 2009 and YueFen 7 give NY='200907'.
        ' Rows(0) assumes FKZQ has a row for that period; a missing row throws instead of
        ' returning False.
        If mdb.Reader("select GZJZ from FKZQ where NY='" & NianFen.ToString & YueFen.ToString.PadLeft(2, "0") & "'").Tables(0).Rows(0).Item(0) = True Then
            '关闭工资操作
            If mdb.Reader("select * from GN_GongZi where GNSID=" & iGongnengID).Tables(0).Rows.Count > 0 Then
                新增单证.Enabled = False
                新增记录.Enabled = False
                修改记录.Enabled = False
                删除记录.Enabled = False
                保存.Enabled = False
                tssZhuangtai.Text = "工资已结账"
                Return True
            End If
        End If


        '判断是否当月已经结账了。
        If mdb.Reader("select JieZhang from FKZQ where NY='" & NianFen.ToString & YueFen.ToString.PadLeft(2, "0") & "'").Tables(0).Rows(0).Item(0) = True Then
            新增单证.Enabled = False
            新增记录.Enabled = False
            修改记录.Enabled = False
            删除记录.Enabled = False
            保存.Enabled = False
            ' The month-end JieZhang flag locks the form for every function, whether or not it
            ' appears in GN_KuCun or GN_GongZi.
            tssZhuangtai.Text = "当月已结账"
            Return True
        Else
            ' This is reached only when none of the three flags applied. The method only ever
            ' disables the buttons and never re-enables them.
            tssZhuangtai.Text = "就绪"
            Return False
        End If
    End Function

#End Region

#Region "窗体加载之填充数据"

    '生成窗体，初始化窗体各控件值
    Private Sub FKGN_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The title shows the period being edited, for example "2009 年7 月".
        Text = My.Application.Info.Title & " - 录入修改 " & NianFen & " 年" & YueFen & " 月的单据"
        Icon = FKIcon()
        zbmc.Text = sZBMC


        '这里一定要先把所有的内容都加载到控件里面，否则在下面的遍历控件中扣前提操作。
        SetGJLocation()

        ' Loads the database layout into every gbSelect control before the loop below walks the
        ' same controls.
        FillControlsFKXS()

        '遍历窗体控件，与COLOR列表 进行成对访遇，以控件名称作为主键，将表里对应的值填充状态
        Dim obj As Control
        For Each obj In gbSelect.Controls
            FillControlsText(obj)
        Next
        FillBHList()

        '填充项目列表
        FillCangKu()
        '调整表格大小

        DispSize(True)

        '填充库存
        FillDG("-1")
        ' FillDG("-1") runs between DispSize(True) and DispSize(False).
        DispSize(False)

        ' The return value is ignored; only the disabled buttons and the status text matter. The
        ' direct call to 新增单证_Click below runs even when that button has just been disabled.
        YanZhengZhuangTai()

        新增单证_Click(sender, e)

        ' Voucher output mode 1 hides voucher printing.
        If iPZSCFS = 1 Then
            打印凭证.Visible = False
        End If

        setYETS()

        ' This runs after the iPZSCFS check and sets 打印凭证.Visible again from dgvPZ.Visible, but
        ' keeps it hidden while iPZSCFS is 1.
        setDaYinSheZhi()

        ' Hides process-step controls according to iGXNumber.
        ReadGXNumber()


    End Sub

    ''' <summary>
    ''' Each lower count hides steps from the fourth downward: 3 hides 第四工序, and 2 hides 第四工序 and
    ''' 第三工序. A value of 4, or any value outside 1 to 4, leaves all four as designed.
    ''' </summary>
    Private Sub ReadGXNumber()
        Select Case iGXNumber
            Case 4

            Case 3
                第四工序.Visible = False

            Case 2
                第四工序.Visible = False
                第三工序.Visible = False

            Case 1
                第四工序.Visible = False
                第三工序.Visible = False
                第二工序.Visible = False

        End Select


    End Sub

    ''' <summary>
    ''' Each print option is visible only while its grid is visible. Checked is set True only for
    ''' the first visible grid, in the order stock, wages, voucher; lower options keep their current
    ''' Checked value. For example, with only dgvGongZi and dgvPZ visible, 打印工资单证 is checked and
    ''' 打印凭证 is left as it was.
    ''' </summary>
    Private Sub setDaYinSheZhi()
        If dgvKuCun.Visible = True Then

            打印库存单证.Visible = True
            打印库存单证.Checked = True

        Else
            打印库存单证.Visible = False
            打印库存单证.Checked = False

        End If

        If dgvGongZi.Visible = True Then
            打印工资单证.Visible = True
            If dgvKuCun.Visible = False Then
                打印工资单证.Checked = True
            End If

        Else
            打印工资单证.Visible = False
            打印工资单证.Checked = False

        End If

        If dgvPZ.Visible = True Then

            打印凭证.Visible = (iPZSCFS <> 1)
            If dgvKuCun.Visible = False Then
                If dgvGongZi.Visible = False Then
                    打印凭证.Checked = True
                End If
            End If
        Else
            打印凭证.Visible = False
            打印凭证.Checked = False

        End If

    End Sub


    ''' <summary>
    ''' Any setting value other than "JE" checks JFSL and unchecks JYE (YETSD does the same for DFSL
    ''' and DYE). "JE" leaves the designer state unchanged.
    ''' </summary>
    Private Sub setYETS()
        If My.Settings.YETSJ = "JE" Then


        Else
            JFSL.Checked = True
            JYE.Checked = False

        End If

        If My.Settings.YETSD = "JE" Then


        Else
            DFSL.Checked = True
            DYE.Checked = False

        End If
    End Sub

    ''' <summary>
    ''' Adds each distinct, non-deleted Bianhao for this function and period to BHList in ascending
    ''' order. The list is never cleared, so a second call would add every number again.
    ''' </summary>
    Private Sub FillBHList()

        ' Opens its own reader on asasR instead of using the class-level mdb.
        Dim mdbas As New MDBReadWrite.MDBReadWrite(asasR)
        Dim Rt As DataSet
        '获取到当前期间内，当前功能下的所有单据编号
        Rt = mdbas.Reader("select DISTINCT  Bianhao from jibencaozuo where A_GNSID=" & iGongnengID & " and nian=" & NianFen & " and Yue=" & YueFen & " and 删除='false' order by bianhao")
        Dim i As Integer
        For i = 0 To Rt.Tables(0).Rows.Count - 1
            BHList.Items.Add(Rt.Tables(0).Rows(i).Item(0))
        Next
        ' A For loop leaves i at the row count, so three rows end with i=3. Only an empty result
        ' leaves i=0, which disables first, previous, next and last navigation.
        If i = 0 Then
            首单.Enabled = False
            上单.Enabled = False
            下单.Enabled = False
            尾单.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Passing bSuoDing True skips all evaluation. Otherwise a formula box shows the result of
    ''' YunSuan on its Zhi. A subject box then shows the name found for the code in Zhi, overwriting
    ''' any formula result.
    ''' </summary>
    Private Sub JiSuanTextBoxGongShi(ByVal obj As Control, Optional ByVal bSuoDing As Boolean = False)
        If bSuoDing = True Then
            Exit Sub
        End If

        ' This compares the exact runtime type name, so a control derived from FKTextBox is not
        ' handled.
        If obj.GetType.Name = "FKTextBox" Then
            Dim myobj As FKTextBox
            myobj = DirectCast(obj, FKTextBox)
            If myobj.FKShuXing.GeShi = "公式" Then
                myobj.Text = YunSuan(myobj.FKShuXing.Zhi)
            End If
            Select Case myobj.Name
                Case "JieFangZhuKemu", "DaiFangZhuKeMu"
                    myobj.Text = getKMQM(" KMDM='" & myobj.FKShuXing.Zhi & "'", True) '这里必须保证所有的都有子目了
                Case "JieFangKeMu", "DaiFangKeMu", "BeiYong1", "BeiYong3", "BeiYong8"
                    ' The empty check uses the displayed text, but the code looked up comes from
                    ' Zhi. A Zhi that fails isMJKM clears the box.
                    If myobj.Text = "" Then Exit Sub
                    If isMJKM(myobj.FKShuXing.Zhi) = False Then
                        myobj.Text = ""
                        Exit Sub
                    End If
                    myobj.Text = getKMMC(" KMDM='" & myobj.FKShuXing.Zhi & "'", True)
                Case Else
            End Select
            ' Clears only the local reference; the control stays on the form.
            myobj = Nothing
        End If

    End Sub



    ''' <summary>
    ''' Each Gongneng row for this function names a control in gbSelect in its first column. The
    ''' row's values are copied into that control's FKShuXing, with fields chosen by control type.
    ''' </summary>
    Private Sub FillControlsFKXS()
        ' This local mdb, opened on asasR, hides any class-level mdb inside this method.
        Dim mdb As New MDBReadWrite.MDBReadWrite(asasR) '实际上要根据数据字典取得表


        Dim Rt As DataSet


        Rt = mdb.Reader("select gongneng.* from Gongneng,Gongnengshu where gongneng.gnsID=gongnengshu.ID and gongnengshu.id=" & iGongnengID)


        Dim i As Integer
        For i = 0 To Rt.Tables(0).Rows.Count - 1
            ' A name with no matching control in gbSelect makes Controls(sObjName) return Nothing,
            ' and the GetType call below then throws.
            sObjName = Rt.Tables(0).Rows(i).Item(0)

            Select Case gbSelect.Controls(sObjName).GetType.Name
                Case "FKLable"
                    With DirectCast(gbSelect.Controls(sObjName), FKLable).FKShuXing
                        .ID = Rt.Tables(0).Rows(i).Item("KJID")
                        .QiYong = Rt.Tables(0).Rows(i).Item("QiYong")
                        .Zhi = Rt.Tables(0).Rows(i).Item("zhi")
                        ' Labels, combo boxes and date pickers get GeShi "无效". Only FKTextBox
                        ' takes GeShi from the row, and that is the value JiSuanTextBoxGongShi
                        ' tests for "公式".
                        .GeShi = "无效"
                        .X = Rt.Tables(0).Rows(i).Item("X")
                        .Y = Rt.Tables(0).Rows(i).Item("Y")
                        .W = Rt.Tables(0).Rows(i).Item("W")
                        .H = Rt.Tables(0).Rows(i).Item("H")
                        .ZhiDu = Rt.Tables(0).Rows(i).Item("ZhiDu")
                        ' Labels and date pickers ignore the TabIndex column and always get Tab
                        ' 20.
                        .Tab = 20
                        .ZiTi = Rt.Tables(0).Rows(i).Item("ZITI")
                        ' Yanse is stored as an ARGB integer and turned back into a Color.
                        .YanSe = Color.FromArgb(Rt.Tables(0).Rows(i).Item("Yanse"))
                        .BiTian = Rt.Tables(0).Rows(i).Item("BiTian")

                        .BangDing = Rt.Tables(0).Rows(i).Item("BangDing")
                        .SuoDing = Rt.Tables(0).Rows(i).Item("Suoding")
                    End With

                Case "FKTextBox"
                    With DirectCast(gbSelect.Controls(sObjName), FKTextBox).FKShuXing
                        .ID = Rt.Tables(0).Rows(i).Item("KJID")
                        .QiYong = Rt.Tables(0).Rows(i).Item("QiYong")
                        .Zhi = Rt.Tables(0).Rows(i).Item("zhi")
                        .GeShi = Rt.Tables(0).Rows(i).Item("GeShi")
                        .X = Rt.Tables(0).Rows(i).Item("X")
                        .Y = Rt.Tables(0).Rows(i).Item("Y")
                        .W = Rt.Tables(0).Rows(i).Item("W")
                        .H = Rt.Tables(0).Rows(i).Item("H")
                        .ZhiDu = Rt.Tables(0).Rows(i).Item("ZhiDu")
                        .Tab = Rt.Tables(0).Rows(i).Item("TabIndex")
                        .ZiTi = Rt.Tables(0).Rows(i).Item("ZITI")
                        .YanSe = Color.FromArgb(Rt.Tables(0).Rows(i).Item("Yanse"))
                        .BiTian = Rt.Tables(0).Rows(i).Item("BiTian")
                        .BangDing = Rt.Tables(0).Rows(i).Item("BangDing")
                        .SuoDing = Rt.Tables(0).Rows(i).Item("Suoding")
                    End With

                Case "FKComboBox"
                    With DirectCast(gbSelect.Controls(sObjName), FKComboBox).FKShuXing
                        .ID = Rt.Tables(0).Rows(i).Item("KJID")
                        .QiYong = Rt.Tables(0).Rows(i).Item("QiYong")
                        .Zhi = Rt.Tables(0).Rows(i).Item("zhi")
                        .GeShi = "无效"
                        .X = Rt.Tables(0).Rows(i).Item("X")
                        .Y = Rt.Tables(0).Rows(i).Item("Y")
                        .W = Rt.Tables(0).Rows(i).Item("W")
                        .H = Rt.Tables(0).Rows(i).Item("H")
                        .ZhiDu = Rt.Tables(0).Rows(i).Item("ZhiDu")
                        .Tab = Rt.Tables(0).Rows(i).Item("TabIndex")
                        .ZiTi = Rt.Tables(0).Rows(i).Item("ZITI")
                        .YanSe = Color.FromArgb(Rt.Tables(0).Rows(i).Item("Yanse"))
                        .BiTian = Rt.Tables(0).Rows(i).Item("BiTian")
                        .BangDing = Rt.Tables(0).Rows(i).Item("BangDing")
                        .SuoDing = Rt.Tables(0).Rows(i).Item("Suoding")
                    End With
                Case "FKDateTimePicker"
                    With DirectCast(gbSelect.Controls(sObjName), FKDateTimePicker).FKShuXing
                        .ID = Rt.Tables(0).Rows(i).Item("KJID")
                        .QiYong = Rt.Tables(0).Rows(i).Item("QiYong")
                        .Zhi = Rt.Tables(0).Rows(i).Item("zhi")
                        .GeShi = "无效"
                        .X = Rt.Tables(0).Rows(i).Item("X")
                        .Y = Rt.Tables(0).Rows(i).Item("Y")
                        .W = Rt.Tables(0).Rows(i).Item("W")
                        .H = Rt.Tables(0).Rows(i).Item("H")
                        .ZhiDu = Rt.Tables(0).Rows(i).Item("ZhiDu")
                        .Tab = 20
                        .ZiTi = Rt.Tables(0).Rows(i).Item("ZITI")
                        .YanSe = Color.FromArgb(Rt.Tables(0).Rows(i).Item("Yanse"))
                        .BiTian = Rt.Tables(0).Rows(i).Item("BiTian")
                        .BangDing = Rt.Tables(0).Rows(i).Item("BangDing")
                        .SuoDing = Rt.Tables(0).Rows(i).Item("Suoding")
                    End With
                ' PictureBox rows are skipped with no properties copied.
                Case "PictureBox"


                Case Else
                    ' Any other control type shows a message and the loop moves on to the next
                    ' row.
                    MsgBox("意外的控件类型")
            End Select
        Next


        ' Locks the document number and voucher number whatever their Suoding column held,
        ' overriding values set in the loop.
        BianHao.FKShuXing.SuoDing = True
        PingZhengHao.FKShuXing.SuoDing = True

    End Sub
#End Region

End Class
