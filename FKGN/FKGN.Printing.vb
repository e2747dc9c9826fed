' Handles printing and previewing for this form, shows balance hints beside the debit and credit
' account fields, and fills the warehouse lists. The print and preview buttons store the checked
' document type in iDanZhengType, then start a worker thread that builds an FKPrn.Print for
' sBianHao and iGongnengID. The balance hint menus call UpdateYETS to save the chosen mode and set
' the check marks, then call YETS to query and show the balance in JFYE or DFYE. Mode codes pass
' between them as strings: 1 is money balance, 2 to 5 are quantity with warehouse exclusions, and
' 9 turns hints off.
Imports System.Windows.Forms
Imports FKG

Partial Public Class FKGN
    Inherits System.Windows.Forms.Form

#Region "变量声明部分"
    Private BHList As New ComboBox
    Private sFuKuanBianHao As String = ""   '付款单证中，一张领料单中的所有材料需要打印到一个付款发票上
    ''' <summary>
    ''' Connection built from myselfG.asasR. YETS and FillCangKu query through it, while UpdateYETS
    ''' opens its own connection on asasW.
    ''' </summary>
    Private mdb As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
    Private bShowProductPic As Boolean = False
    Private mdbOpen As MDBReadWrite.MDBReadWrite = New MDBReadWrite.MDBReadWrite(myselfG.asasW)
#End Region

#Region "变量定义部分"
    Private dsBiTianKJID As New DataSet
    Private dsKuCun As New DataSet
    Private dsGongZi As New DataSet
    Private dsPZ As New DataSet
    Private dsKJID As New DataSet
    Private sJiBenCaoZuoID As String = ""
    Private bStopRefrashGongshi As Boolean = True
    Private bAutoSave As Boolean = False
#End Region

    Public Sub New(ByVal sHash As String)
        InitializeComponent()
    End Sub

#Region "地区不包括在内的函数方法"
    ''' <summary>
    ''' Writes a balance hint for the account code at the start of sKMDM into JFYE when bJorD is
    ''' True, otherwise into DFYE. Code 1 adds the year-opening balance from KMYE to the net
    ''' postings in pz. Codes 2 to 5 do the same for quantities from KcYE and Kucun, with warehouse
    ''' exclusions. Code 9 only writes the off message. The result is True only for 9; every other
    ''' path returns the default False.
    ''' </summary>
    Private Function YETS(ByVal sKMDM As String, ByVal bJorD As Boolean, ByVal iType As String) As Boolean
        If iType = "9" Then
            If bJorD Then
                JFYE.Text = "余额提示已关闭"
            Else
                DFYE.Text = "余额提示已关闭"
            End If
            Return True
        End If
        Dim dsQMYE As DataSet
        Dim dsPZFS As DataSet
        Dim decQMYE As Decimal
        Dim decPZFS As Decimal
        Dim sYETS As String
        '余额提示

        If sKMDM.IndexOf(" ") < 0 Then
            Exit Function
        End If
        If sKMDM.Substring(0, sKMDM.IndexOf(" ")) = "" Then
            Exit Function
        End If
        sKMDM = sKMDM.Substring(0, sKMDM.IndexOf(" "))
        ' Single quotes are doubled because the code is spliced into SQL string literals.
        Dim sKMDMSql As String = sKMDM.Replace("'", "''")
        If iType = "1" Then

            If myselfG.dQiYongRiQi.Year < myselfG.NianFen Then
                dsQMYE = mdb.ReaderOpen("select isNUll(ncjfye-ncdfye,0) as ncye from KMYE where Nian=" & myselfG.NianFen & " and KMDM ='" & sKMDMSql & "'")
            Else
                Select Case myselfG.dQiYongRiQi.Month
                    Case 1
                        dsQMYE = mdb.ReaderOpen("select isNUll(ncjfye-ncdfye,0) as ncye from KMYE where Nian=" & myselfG.NianFen & " and KMDM ='" & sKMDMSql & "'")
                    Case Else
                        dsQMYE = mdb.ReaderOpen("select isNUll(ncjfye-ncdfye,0) as ncye from KMYE where Nian=" & myselfG.NianFen & " and KMDM ='" & sKMDMSql & "'")
                End Select
            End If
            ' An empty result counts as a zero opening balance.
            If dsQMYE.Tables(0).Rows.Count = 0 Then
                decQMYE = 0
            Else
                decQMYE = dsQMYE.Tables(0).Rows(0).Item(0)
            End If
            ' Postings for the year are summed as debit minus credit for the same code, then added
            ' to the opening balance.
            dsQMYE.Clear()
            dsPZFS = mdb.ReaderOpen("select isnull(sum(借方金额)-sum(贷方金额),0) as FSE from pz where 年份=" & myselfG.NianFen & " and 科目='" & sKMDMSql & "'")
            If dsPZFS.Tables(0).Rows.Count = 0 Then
                decPZFS = 0
            Else
                decPZFS = dsPZFS.Tables(0).Rows(0).Item(0)
            End If
            ' A net of zero or more is shown as debit, and a negative net as credit with the sign
            ' dropped. For example, an opening balance of 500 plus postings of -800 gives -300,
            ' which is shown as 贷方 300.
            If decQMYE + decPZFS >= 0 Then
                sYETS = "借方 " & (decQMYE + decPZFS).ToString
            Else
                sYETS = "贷方 " & (-(decQMYE + decPZFS)).ToString
            End If
            If bJorD Then
                JFYE.Text = sKMDM & "余额为:" & sYETS
            Else
                DFYE.Text = sKMDM & "余额为:" & sYETS
            End If
        Else
            Dim sWhere As String
            Dim sWhere1 As String
            Dim sWhere2 As String
            Dim dsTemp As DataSet
            sWhere = ""
            sWhere1 = ""
            sWhere2 = ""
            ' Each excluded warehouse ID adds a "<>" condition in three column spellings:
            ' CangKuID, 仓库编号 and 仓库. sWhere goes into the KcYE query and sWhere2 into the Kucun
            ' query. Code 2 adds no conditions, so every warehouse counts.
            Select Case iType
                Case "2"
                Case "3"
                    dsTemp = mdb.ReaderOpen("select ID from CangKuInfo where ShuoMing='废品库'")
                    For i As Integer = 0 To dsTemp.Tables(0).Rows.Count - 1
                        sWhere = sWhere & " and CangKuID<>" & dsTemp.Tables(0).Rows(i).Item(0)
                        sWhere1 = sWhere1 & " and 仓库编号<>" & dsTemp.Tables(0).Rows(i).Item(0)
                        sWhere2 = sWhere2 & " and 仓库<>" & dsTemp.Tables(0).Rows(i).Item(0)
                    Next
                Case "4"
                    dsTemp = mdb.ReaderOpen("select ID from CangKuInfo where ShuoMing='外存库'")
                    For i As Integer = 0 To dsTemp.Tables(0).Rows.Count - 1
                        sWhere = sWhere & " and CangKuID<>" & dsTemp.Tables(0).Rows(i).Item(0)
                        sWhere1 = sWhere1 & " and 仓库编号<>" & dsTemp.Tables(0).Rows(i).Item(0)
                        sWhere2 = sWhere2 & " and 仓库<>" & dsTemp.Tables(0).Rows(i).Item(0)
                    Next
                Case "5"
                    dsTemp = mdb.ReaderOpen("select ID from CangKuInfo where ShuoMing='废品库' or ShuoMing='外存库'")
                    For i As Integer = 0 To dsTemp.Tables(0).Rows.Count - 1
                        sWhere = sWhere & " and CangKuID<>" & dsTemp.Tables(0).Rows(i).Item(0)
                        sWhere1 = sWhere1 & " and 仓库编号<>" & dsTemp.Tables(0).Rows(i).Item(0)
                        sWhere2 = sWhere2 & " and 仓库<>" & dsTemp.Tables(0).Rows(i).Item(0)
                    Next
            End Select
            If myselfG.dQiYongRiQi.Year < myselfG.NianFen Then
                dsQMYE = mdb.ReaderOpen("select isNull(sum(ncjfsl)-sum(ncdfsl),0) as ncye from KcYE where Nian=" & myselfG.NianFen & " and KMDM ='" & sKMDMSql & "'" & sWhere)
            Else
                Select Case myselfG.dQiYongRiQi.Month
                    Case 1
                        dsQMYE = mdb.ReaderOpen("select isNull(sum(ncjfsl)-sum(ncdfsl),0) as ncye from KcYE where Nian=" & myselfG.NianFen & " and KMDM ='" & sKMDMSql & "'" & sWhere)
                    Case Else
                        dsQMYE = mdb.ReaderOpen("select isNull(sum(ncjfsl)-sum(ncdfsl),0) as ncye from KcYE where Nian=" & myselfG.NianFen & " and KMDM ='" & sKMDMSql & "'" & sWhere)
                End Select
            End If
            If dsQMYE.Tables(0).Rows.Count = 0 Then
                decQMYE = 0
            Else
                decQMYE = dsQMYE.Tables(0).Rows(0).Item(0)
            End If
            dsQMYE.Clear()
            dsPZFS = mdb.ReaderOpen("select isnull(sum(借方数量)-sum(贷方数量),0) as FSE from Kucun where 年份=" & myselfG.NianFen & " and 科目='" & sKMDMSql & "'" & sWhere2)
            If dsPZFS.Tables(0).Rows.Count = 0 Then
                decPZFS = 0
            Else
                decPZFS = dsPZFS.Tables(0).Rows(0).Item(0)
            End If
            If decQMYE + decPZFS >= 0 Then
                ' Quantities are rounded to two places with Math.Round's default banker's
                ' rounding, so 12.345 is shown as 12.34.
                sYETS = "借方 " & Math.Round(decQMYE + decPZFS, 2).ToString
            Else
                sYETS = "贷方 " & Math.Round(-(decQMYE + decPZFS), 2).ToString
            End If
            If bJorD Then
                JFYE.Text = sKMDM & "结余数为:" & sYETS
            Else
                DFYE.Text = sKMDM & "结余数为:" & sYETS
            End If

        End If

    End Function


    ''' <summary>
    ''' A value of 0 means none of the three document menu items is checked, so no thread is
    ''' started. The field is set here, before the thread starts, because PrintView reads the field
    ''' rather than taking a parameter.
    ''' </summary>
    Private Sub 预览_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 预览.Click
        iDanZhengType = getDanZhengType()
        If iDanZhengType = 0 Then
            MsgBox("请在设置中设定需要打印的单证类型！", MsgBoxStyle.Information, My.Application.Info.Title)
            Exit Sub
        End If
        Dim t As New Threading.Thread(AddressOf PrintView)
        t.Start()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread started by 预览_Click. Types 1 and 2 need only the number, the
    ''' function ID and the type. Type 3 also gets the current year and month from myselfG, and
    ''' iPZSCFS set to 0. Any exception is shown in two message boxes: a hint first, then the full
    ''' exception text.
    ''' </summary>
    Private Sub PrintView()
        Try
            Select Case iDanZhengType
                Case 1, 2
                    Dim pPrint As New FKPrn.Print(sBianHao, iGongnengID, iDanZhengType, "")
                    pPrint.PrintPreview(False)
                    pPrint = Nothing
                    GC.Collect()
                Case 3
                    Dim pPrint As New FKPrn.Print(sBianHao, iGongnengID, iDanZhengType, "")
                    pPrint.iNian = myselfG.NianFen
                    pPrint.iYue = myselfG.YueFen
                    pPrint.iPZSCFS = 0
                    pPrint.PrintPreview(False)
                    pPrint = Nothing
                    GC.Collect()
                Case Else
            End Select
        Catch ex As Exception
            MsgBox("预览过程出现错误，请检查是否按照EXCEL或者WPS，请不要使用精简版EXCEL")
            MsgBox(ex.ToString)
        Finally
            GC.Collect()
        End Try


    End Sub

    ''' <summary>
    ''' The items are tested in order, so if more than one is checked, stock wins, then wages, then
    ''' voucher.
    ''' </summary>
    Private Function getDanZhengType() As Integer
        If 打印库存单证.Checked Then
            Return 1
        ElseIf 打印工资单证.Checked Then
            Return 2
        ElseIf 打印凭证.Checked Then
            Return 3
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Same branching as PrintView, but the document is sent to the printer instead of being
    ''' previewed. It is started on a worker thread by 打印_Click.
    ''' </summary>
    Private Sub PrintOut()
        Try
            Select Case iDanZhengType
                Case 1, 2
                    Dim pPrint As New FKPrn.Print(sBianHao, iGongnengID, iDanZhengType, "")
                    pPrint.Print()
                    pPrint = Nothing
                    GC.Collect()
                Case 3
                    Dim pPrint As New FKPrn.Print(sBianHao, iGongnengID, iDanZhengType, "")
                    pPrint.iNian = myselfG.NianFen
                    pPrint.iYue = myselfG.YueFen
                    pPrint.iPZSCFS = 0
                    pPrint.Print()
                    pPrint = Nothing
                    GC.Collect()
                Case Else
            End Select
        Catch ex As Exception
            MsgBox("打印过程出现错误，原因一，未安装正确版本的EXCEL或者WPS。原因二，没有连接打印机或打印机驱动有问题。")
            MsgBox(ex.ToString)
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub 打印_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 打印.Click

        iDanZhengType = getDanZhengType()
        If iDanZhengType = 0 Then
            MsgBox("请在设置中设定需要打印的单证类型！", MsgBoxStyle.Information, My.Application.Info.Title)
            Exit Sub
        End If
        Dim t As New Threading.Thread(AddressOf PrintOut)
        t.Start()
    End Sub

    ''' <summary>
    ''' Checking one document type clears the other two, so getDanZhengType sees a single choice.
    ''' Unchecking an item changes nothing else.
    ''' </summary>
    Private Sub 打印库存单证_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 打印库存单证.Click
        If Not 打印库存单证.Checked Then

        Else
            打印库存单证.Checked = True
            打印工资单证.Checked = False
            打印凭证.Checked = False
        End If
    End Sub

    Private Sub 打印工资单证_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 打印工资单证.Click
        If Not 打印工资单证.Checked Then

        Else
            打印工资单证.Checked = True
            打印库存单证.Checked = False
            打印凭证.Checked = False
        End If
    End Sub

    Private Sub 打印凭证_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 打印凭证.Click

        If Not 打印凭证.Checked Then

        Else
            打印凭证.Checked = True
            打印库存单证.Checked = False
            打印工资单证.Checked = False
        End If
    End Sub


    ''' <summary>
    ''' The item's check mark is flipped here by hand. Checked means text is currently shown, so a
    ''' click switches every item on all four tool strips to image only; an unchecked item switches
    ''' them all to image and text.
    ''' </summary>
    Private Sub 工具栏显示文字_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 工具栏显示文字.Click
        Dim i As Integer
        If 工具栏显示文字.Checked Then
            For i = 0 To GJ1.Items.Count - 1
                GJ1.Items(i).DisplayStyle = ToolStripItemDisplayStyle.Image
            Next
            For i = 0 To GJ2.Items.Count - 1
                GJ2.Items(i).DisplayStyle = ToolStripItemDisplayStyle.Image
            Next
            For i = 0 To GJ3.Items.Count - 1
                GJ3.Items(i).DisplayStyle = ToolStripItemDisplayStyle.Image
            Next
            For i = 0 To GJ4.Items.Count - 1
                GJ4.Items(i).DisplayStyle = ToolStripItemDisplayStyle.Image
            Next
            工具栏显示文字.Checked = False
        Else
            For i = 0 To GJ1.Items.Count - 1
                GJ1.Items(i).DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            Next
            For i = 0 To GJ2.Items.Count - 1
                GJ2.Items(i).DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            Next
            For i = 0 To GJ3.Items.Count - 1
                GJ3.Items(i).DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            Next
            For i = 0 To GJ4.Items.Count - 1
                GJ4.Items(i).DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            Next
            工具栏显示文字.Checked = True
        End If

    End Sub


    ''' <summary>
    ''' Parses "name,size,style". For example, "Arial,10.5,1" gives Arial at 10.5 point with
    ''' FontStyle value 1, which is bold. A blank first field falls back to 宋体 at 9 point.
    ''' </summary>
    Private Function StringToFont(ByVal sFont As String)
        Dim dd As Font
        Dim sFTs As String()
        sFTs = Split(sFont, ",")
        If sFTs(0) = "" Then
            dd = New Font("宋体", 9, FontStyle.Regular, GraphicsUnit.Point)
        Else
            dd = New Font(sFTs(0), CSng(sFTs(1)), CInt(sFTs(2)), GraphicsUnit.Point)
        End If
        Return dd
    End Function

    ''' <summary>
    ''' Fills CangKu with warehouse names and CangKuID with the matching IDs at the same indexes.
    ''' This lets the index sync in CangKu_SelectedIndexChanged map a name to its ID. With a blank
    ''' filter in Zhi, all warehouses are listed by name. When the warehouse field is disabled,
    ''' CangKuID holds the single ID 0.
    ''' </summary>
    Private Sub FillCangKu()
        If CangKu.FKShuXing.QiYong Then
            Dim dsKuCun As DataSet
            Dim i, j As Integer
            If CangKu.FKShuXing.Zhi.Replace(" ", "") = "" Then
                dsKuCun = mdb.ReaderOpen("select ID,Name from cangkuinfo order by Name")
            Else
                Dim sKuCuns As String()
                sKuCuns = Split(CangKu.FKShuXing.Zhi, ",")
                Dim sWhere As String = ""
                ' For "A,B" the loop builds " or  Name='A' or  Name='B'". Removing the first four
                ' characters then drops the leading " or ".
                For j = 0 To sKuCuns.Length - 1
                    sWhere = sWhere & " or  Name='" & sKuCuns(j).Replace("'", "''") & "'"
                Next
                sWhere = sWhere.Remove(0, 4)
                dsKuCun = mdb.ReaderOpen("select ID,Name from CangKuInfo where " & sWhere & " order by name")
                ' After the query, the comma-separated filter is replaced by its first name.
                CangKu.FKShuXing.Zhi = sKuCuns(0)
            End If
            For i = 0 To dsKuCun.Tables(0).Rows.Count - 1
                CangKu.Items.Add(dsKuCun.Tables(0).Rows(i).Item(1).ToString)
                CangKuID.Items.Add(dsKuCun.Tables(0).Rows(i).Item(0))
            Next
        Else
            CangKuID.Items.Add(0)
            CangKuID.Text = 0
        End If

    End Sub
    ''' <summary>
    ''' This relies on both lists being filled in the same order by FillCangKu.
    ''' </summary>
    Private Sub CangKu_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CangKu.SelectedIndexChanged
        CangKuID.SelectedIndex = CangKu.SelectedIndex
    End Sub


    ''' <summary>
    ''' Acts only when the item was not already checked. UpdateYETS saves code 2 for the credit side
    ''' and sets the check marks, then YETS refreshes the credit hint. The next three handlers
    ''' differ only in the code, 3 to 5.
    ''' </summary>
    Private Sub 包括所有仓库贷方_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 包括所有仓库贷方.Click
        If 包括所有仓库贷方.Checked Then

        Else
            Call UpdateYETS(False, "2")
            Call YETS(DaiFangKeMu.Text, False, "2")
        End If
    End Sub

    Private Sub 不包括废品库贷方_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 不包括废品库贷方.Click
        If 不包括废品库贷方.Checked Then

        Else
            Call UpdateYETS(False, "3")
            Call YETS(DaiFangKeMu.Text, False, "3")
        End If
    End Sub

    Private Sub 不包括外存库贷方_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 不包括外存库贷方.Click
        If 不包括外存库贷方.Checked Then

        Else
            Call UpdateYETS(False, "4")
            Call YETS(DaiFangKeMu.Text, False, "4")
        End If
    End Sub

    Private Sub 不包括废品库和外存库贷方_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 不包括废品库和外存库贷方.Click
        If 不包括废品库和外存库贷方.Checked Then

        Else
            Call UpdateYETS(False, "5")
            Call YETS(DaiFangKeMu.Text, False, "5")
        End If
    End Sub

    ''' <summary>
    ''' Debit-side counterparts of the credit handlers above. They pass True and read JieFangKeMu
    ''' instead of DaiFangKeMu.
    ''' </summary>
    Private Sub 包括所有仓库_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 包括所有仓库.Click
        If 包括所有仓库.Checked Then

        Else
            Call UpdateYETS(True, "2")
            Call YETS(JieFangKeMu.Text, True, "2")

        End If
    End Sub

    Private Sub 不包括废品库_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 不包括废品库.Click
        If 不包括废品库.Checked Then

        Else
            Call UpdateYETS(True, "3")
            Call YETS(JieFangKeMu.Text, True, "3")

        End If
    End Sub

    Private Sub 不包括外存库_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 不包括外存库.Click
        If 不包括外存库.Checked Then

        Else
            Call UpdateYETS(True, "4")
            Call YETS(JieFangKeMu.Text, True, "4")
        End If

    End Sub

    Private Sub 不包括废品库和外存库_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 不包括废品库和外存库.Click
        If 不包括废品库和外存库.Checked Then

        Else
            Call UpdateYETS(True, "5")
            Call YETS(JieFangKeMu.Text, True, "5")
        End If
    End Sub

    ''' <summary>
    ''' Code 1 switches the debit hint to money balance. DYE does the same for the credit side.
    ''' </summary>
    Private Sub JYE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JYE.Click
        If JYE.Checked Then

        Else
            Call UpdateYETS(True, "1")
            Call YETS(JieFangKeMu.Text, True, "1")
        End If
    End Sub

    Private Sub DYE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DYE.Click
        If DYE.Checked Then

        Else
            Call UpdateYETS(False, "1")
            Call YETS(DaiFangKeMu.Text, False, "1")
        End If
    End Sub

    ''' <summary>
    ''' Code 9 saves the off state, and YETS then writes only the off message.
    ''' </summary>
    Private Sub JClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JClose.Click
        If JClose.Checked Then

        Else
            Call UpdateYETS(True, "9")
            Call YETS(JieFangKeMu.Text, True, "9")
        End If
    End Sub

    Private Sub DClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DClose.Click
        If DClose.Checked Then

        Else
            Call UpdateYETS(False, "9")
            Call YETS(DaiFangKeMu.Text, False, "9")
        End If
    End Sub

    ''' <summary>
    ''' Saves a hint mode for one side. It writes the mode to the JFYETS or DFYETS column of the
    ''' GongNengShu row for iGongnengID and to My.Settings, then redraws the check marks from the
    ''' saved setting. Code 1 checks the balance item and 9 checks the off item. Any other code
    ''' checks the quantity item, and codes 2 to 5 also check exactly one of the four warehouse
    ''' options.
    ''' </summary>
    Private Sub UpdateYETS(ByVal bJorD As Boolean, ByVal sYETSType As Integer)
        ' A connection separate from mdb, built from asasW, used only for the update below.
        Dim dmdb As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        If bJorD Then
            dmdb.Write("update GongNengShu set JFYETS='" & sYETSType & "' WHERE id =" & iGongnengID)
            My.Settings.YETSJ = sYETSType
            My.Settings.Save()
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


        Else
            ' Credit-side mirror of the branch above, using DFYETS, YETSD and the 贷方 warehouse
            ' items.
            dmdb.Write("update GongNengShu set DFYETS='" & sYETSType & "' WHERE id =" & iGongnengID)
            My.Settings.YETSD = sYETSType
            My.Settings.Save()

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
        End If
    End Sub
#End Region
End Class
