' Handles what the form does when it closes, when a grid row is entered, when an account balance
' is worked out, and when printing starts. On close it saves the dock side and position of the
' four toolbars and the window geometry. Entering a grid row sets iJiBenID, reloads the detail
' fields through FillGB and moves the edit buttons into the browsing state. Preview and print read
' the selected document type into iDanZhengType before a worker thread runs PrintView or PrintOut.
' Those two methods rely on that field being set first.
Imports FKG
Imports FKG.myselfG
Imports FKF.FKF
Imports System.Data.OleDb
Imports WELVIREN.WELVIREN
Imports FKPrn.Print

Partial Public Class LANNEREN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loops over the four dock panels of tsc and records in settings which side each of GJ1 to GJ4
    ''' sits on, then each toolbar's location, then saves. A toolbar found in none of the panels
    ''' keeps its previously saved side value.
    ''' </summary>
    Private Sub FKGN_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.FormLocation = Me.Location
        My.Settings.FormSize = Me.Size
        Dim ts As Windows.Forms.ToolStrip
        For Each ts In tsc.TopToolStripPanel.Controls
            Select Case ts.Name
                Case "GJ1"
                    My.Settings.GJ1P = "Top"
                Case "GJ2"
                    My.Settings.GJ2P = "Top"
                Case "GJ3"
                    My.Settings.GJ3P = "Top"
                Case "GJ4"
                    My.Settings.GJ4P = "Top"
            End Select
        Next
        For Each ts In tsc.RightToolStripPanel.Controls
            Select Case ts.Name
                Case "GJ1"
                    My.Settings.GJ1P = "Right"
                Case "GJ2"
                    My.Settings.GJ2P = "Right"
                Case "GJ3"
                    My.Settings.GJ3P = "Right"
                Case "GJ4"
                    My.Settings.GJ4P = "Right"
            End Select
        Next
        For Each ts In tsc.LeftToolStripPanel.Controls
            Select Case ts.Name
                Case "GJ1"
                    My.Settings.GJ1P = "Left"
                Case "GJ2"
                    My.Settings.GJ2P = "Left"
                Case "GJ3"
                    My.Settings.GJ3P = "Left"
                Case "GJ4"
                    My.Settings.GJ4P = "Left"
            End Select
        Next
        For Each ts In tsc.BottomToolStripPanel.Controls
            Select Case ts.Name
                Case "GJ1"
                    My.Settings.GJ1P = "Bottom"
                Case "GJ2"
                    My.Settings.GJ2P = "Bottom"
                Case "GJ3"
                    My.Settings.GJ3P = "Bottom"
                Case "GJ4"
                    My.Settings.GJ4P = "Bottom"
            End Select
        Next
        My.Settings.GJ1 = GJ1.Location
        My.Settings.GJ2 = GJ2.Location
        My.Settings.GJ3 = GJ3.Location
        My.Settings.GJ4 = GJ4.Location
        My.Settings.Save()
        ' An Abort result set before closing is kept, and any other result becomes OK, so the code
        ' that opened the form can tell an aborted close from a normal one.
        If Not Me.DialogResult = Windows.Forms.DialogResult.Abort Then Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    ''' <summary>
    ''' One handler serves three grids. For dgvPZ, entering a cell does nothing while iPZSCFS is 1.
    ''' </summary>
    Private Sub dgvKuCun_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPZ.CellEnter, dgvGongZi.CellEnter, dgvKuCun.CellEnter
        If CType(sender, DataGridView).Name = "dgvPZ" Then
            If iPZSCFS = 1 Then Exit Sub
        End If
        ' An empty grid sets iJiBenID to "-1" and switches to adding a new record instead of
        ' loading a row.
        If CType(sender, DataGridView).RowCount = 0 Then
            iJiBenID = "-1"
            新增记录_Click(sender, Nothing)
            Exit Sub
        End If
        ' Entering the last row loads nothing.
        ' (Visible rather than None: under Mono, GetLastRow(None) finds no row.)
        If CType(sender, DataGridView).CurrentRow.Index = CType(sender, DataGridView).Rows.GetLastRow(DataGridViewElementStates.Visible) Then Exit Sub
        ' The first cell of the current row becomes iJiBenID, which FillGB then uses. Assigning
        ' only when the value differs ends the same way as always assigning.
        If iJiBenID = CType(sender, DataGridView).CurrentRow.Cells(0).Value Then
        Else
            iJiBenID = CType(sender, DataGridView).CurrentRow.Cells(0).Value
        End If
        FillGB()
        ' FillGB leaves bare account codes in the four account boxes. The two main-account boxes
        ' are rewritten with getKMQM and the other two with getKMMC. Single quotes are doubled so
        ' a code can sit inside the SQL string literal.
        If JieFangZhuKemu.Text = "" Then
        Else
            JieFangZhuKemu.Text = getKMQM(" KMDM='" & JieFangZhuKemu.Text.Replace("'", "''") & "'", True)
        End If
        If DaiFangZhuKeMu.Text = "" Then
        Else
            DaiFangZhuKeMu.Text = getKMQM(" KMDM='" & DaiFangZhuKeMu.Text.Replace("'", "''") & "'", True)
        End If
        If JieFangKeMu.Text = "" Then
        Else
            JieFangKeMu.Text = getKMMC(" KMDM='" & JieFangKeMu.Text.Replace("'", "''") & "'", True)
        End If
        If DaiFangKeMu.Text = "" Then
        Else
            DaiFangKeMu.Text = getKMMC(" KMDM='" & DaiFangKeMu.Text.Replace("'", "''") & "'", True)
        End If
        ' State 9 is browsing: Save is off, and add, delete and modify are on.
        iWorkState = 9
        WorkStateChange(9)
    End Sub
    ''' <summary>
    ''' Sets the enabled flags of the four edit buttons for a work state. Nothing changes unless the
    ''' status strip reads 就绪. State 3, or any value not listed, leaves the buttons as they are.
    ''' States 1 and 2 set the same flags, and state 0 differs from them only by disabling 新增记录.
    ''' </summary>
    Private Sub WorkStateChange(ByVal workstate As Integer)
        If Not tssZhuangtai.Text = "就绪" Then Exit Sub
        Select Case workstate
            Case 0
                保存.Enabled = True
                新增记录.Enabled = False
                删除记录.Enabled = False
                修改记录.Enabled = False
            Case 1
                保存.Enabled = True
                新增记录.Enabled = True
                删除记录.Enabled = False
                修改记录.Enabled = False
            Case 2
                保存.Enabled = True
                新增记录.Enabled = True
                删除记录.Enabled = False
                修改记录.Enabled = False
            Case 3
            Case 9
                保存.Enabled = False
                新增记录.Enabled = True
                删除记录.Enabled = True
                修改记录.Enabled = True
        End Select
    End Sub
    '余额试算-标记
    Private Function YETS(ByVal sKMDM As String, ByVal bJorD As Boolean, ByVal iType As Integer) As Boolean
        ' The text is expected as "code name". With no space, or with nothing before the first
        ' space, the function returns without touching either label. The result is never assigned,
        ' so the function returns False.
        If Not sKMDM.IndexOf(" ") >= 0 Then
            Exit Function
            '标签，选法待方--------------------begin
        Else
            ' The iType argument is replaced here. For the debit side JYE decides, and for the
            ' credit side DYE decides: checked means amount (1), unchecked means quantity (2).
            If bJorD Then
                If JYE.Checked Then
                    iType = 1
                Else
                    iType = 2
                End If
            Else
                If DYE.Checked Then
                    iType = 1
                Else
                    iType = 2
                End If
            End If
            '标签，选法待方--------------------end
            '代码
            If sKMDM.Substring(0, sKMDM.IndexOf(" ")) = "" Then
                Exit Function
            Else
                sKMDM = sKMDM.Substring(0, sKMDM.IndexOf(" "))
                Dim dcjf As Decimal, dNcye As Decimal
                Dim asaR As MDBReadWrite.MDBReadWrite = New MDBReadWrite.MDBReadWrite(myselfG.asasR)
                Dim sStr, sNcye As String, ds As DataSet
                ' Amount mode takes the year's opening balance (ncjfye minus ncdfye from KMYE) and
                ' adds the year's posted movement (借方金额 minus 贷方金额 from pz). All three branches
                ' issue the same opening-balance query. A missing row counts as 0.
                If iType = 1 Then
                    If myselfG.dQiYongRiQi.Year < myselfG.NianFen Then
                        ds = asaR.Reader("select isNUll(ncjfye-ncdfye,0) as ncye from KMYE where Nian=" & myselfG.NianFen & " and KMDM ='" & sKMDM.Replace("'", "''") & "'")
                    Else
                        Select Case myselfG.dQiYongRiQi.Month
                            Case 1
                                ds = asaR.Reader("select isNUll(ncjfye-ncdfye,0) as ncye from KMYE where Nian=" & myselfG.NianFen & " and KMDM ='" & sKMDM.Replace("'", "''") & "'")
                            Case Else
                                ds = asaR.Reader("select isNUll(ncjfye-ncdfye,0) as ncye from KMYE where Nian=" & myselfG.NianFen & " and KMDM ='" & sKMDM.Replace("'", "''") & "'")
                        End Select
                    End If
                    If ds.Tables(0).Rows.Count = 0 Then
                        dNcye = 0
                    Else
                        dNcye = ds.Tables(0).Rows(0)(0)
                    End If
                    ' The same DataSet variable is cleared and reused for the movement query.
                    ds.Clear()
                    ds = asaR.Reader("select isnull(sum(借方金额)-sum(贷方金额),0) as FSE from pz where 年份=" & myselfG.NianFen & " and 科目='" & sKMDM.Replace("'", "''") & "'")
                    If ds.Tables(0).Rows.Count = 0 Then
                        dcjf = 0
                    Else
                        dcjf = ds.Tables(0).Rows(0)(0)
                    End If
                    ' The sign picks the side label. For example, an opening balance of 100 and a
                    ' movement of -250 give -150, shown as "贷方 150". A total of zero is shown as
                    ' 借方 0.
                    If dNcye + dcjf >= 0 Then
                        sNcye = "借方 " & (dNcye + dcjf).ToString
                    Else
                        sNcye = "贷方 " & (-(dNcye + dcjf)).ToString
                    End If
                    ' bJorD decides whether the result goes to the debit label JFYE or the credit
                    ' label DFYE.
                    If bJorD Then
                        JFYE.Text = sKMDM & "余额为:" & sNcye
                    Else
                        DFYE.Text = sKMDM & "余额为:" & sNcye
                    End If
                ElseIf iType = 2 Then
                    If myselfG.dQiYongRiQi.Year < myselfG.NianFen Then
                        ds = asaR.Reader("select isNull(ncjfsl-ncdfsl,0)  as ncye from KcYE where Nian=" & myselfG.NianFen & " and KMDM ='" & sKMDM.Replace("'", "''") & "'")
                    Else
                        Select Case myselfG.dQiYongRiQi.Month
                            Case 1
                                ds = asaR.Reader("select  isNull(ncjfsl-ncdfsl,0)  as ncye from KcYE where Nian=" & myselfG.NianFen & " and KMDM ='" & sKMDM.Replace("'", "''") & "'")
                            Case Else
                                ds = asaR.Reader("select  isNull(ncjfsl-ncdfsl,0)  as ncye from KcYE where Nian=" & myselfG.NianFen & " and KMDM ='" & sKMDM.Replace("'", "''") & "'")
                        End Select
                    End If
                    If ds.Tables(0).Rows.Count = 0 Then
                        dNcye = 0
                    Else
                        dNcye = ds.Tables(0).Rows(0)(0)
                    End If
                    ds.Clear()
                    ds = asaR.Reader("select  isnull(sum(借方数量)-sum(贷方数量),0)  as FSE from Kucun where 年份=" & myselfG.NianFen & " and 科目='" & sKMDM.Replace("'", "''") & "'")
                    If ds.Tables(0).Rows.Count = 0 Then
                        dcjf = 0
                    Else
                        dcjf = ds.Tables(0).Rows(0)(0)
                    End If
                    If dNcye + dcjf >= 0 Then
                        sNcye = "借方 " & Math.Round((dNcye + dcjf), 2).ToString
                    Else
                        sNcye = "贷方 " & Math.Round((-(dNcye + dcjf)), 2).ToString
                    End If
                    If bJorD Then
                        JFYE.Text = sKMDM & "结余数为:" & sNcye
                    Else
                        DFYE.Text = sKMDM & "结余数为:" & sNcye
                    End If
                End If
            End If
        End If
    End Function
    '余额试算-借方金额
    Private Sub JYE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JYE.Click
        ' Clicking JYE when it is already checked does nothing. Otherwise JYE becomes checked and
        ' JFSL unchecked, the debit-side balance is worked out again, and "JE" is saved as the
        ' preference.
        If JYE.Checked Then Exit Sub
        JYE.Checked = Not JYE.Checked
        JFSL.Checked = Not JYE.Checked
        YETS(JieFangKeMu.Text, True, 1)
        My.Settings.YETSJ = "JE"
        My.Settings.Save()
    End Sub
    '预览
    Private Sub 预览_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 预览.Click
        ' The type is read on the UI thread and stored in iDanZhengType before the thread starts,
        ' because PrintView reads that field. A result of 0 means no type menu item is checked.
        iDanZhengType = getDanZhengType()
        If iDanZhengType = 0 Then
            MsgBox("请在设置中设定需要打印的单证类型！", MsgBoxStyle.Information, My.Application.Info.Title)
        Else
            Dim myThread As System.Threading.Thread
            ' The preview runs on a separate thread, so this handler returns as soon as the thread
            ' has started.
            myThread = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf PrintView))
            myThread.Start()
        End If
    End Sub
    '打印预览
    Private Sub PrintView()
        ' Types 1 and 2 pass only the bill number, function ID and type. Type 3 also sets the
        ' year, month and iPZSCFS on the print object before previewing. After the preview
        ' returns, the reference is dropped and a collection is forced.
        Select Case iDanZhengType
            Case 1, 2
                Dim ptr As New FKPrn.Print(Me.sBianHao, Me.iGongnengID, iDanZhengType, "科目")
                ptr.PrintPreview(False)
                ptr = Nothing
                GC.Collect()
            Case 3
                Dim ptr As New FKPrn.Print(Me.sBianHao, Me.iGongnengID, iDanZhengType, "科目")
                ptr.iNian = myselfG.NianFen
                ptr.iYue = myselfG.YueFen
                ptr.iPZSCFS = iPZSCFS
                ptr.PrintPreview(False)
                ptr = Nothing
                GC.Collect()
        End Select
    End Sub
    '获取默认的打印单证的类型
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
    '打印
    Private Sub PrintOut()
        ' Matches PrintView case for case, but sends the job straight to the printer instead of
        ' previewing it.
        Select Case iDanZhengType
            Case 1, 2
                Dim ptr As New FKPrn.Print(Me.sBianHao, Me.iGongnengID, iDanZhengType, "科目")
                ptr.Print()
                ptr = Nothing
                GC.Collect()
            Case 3
                Dim ptr As New FKPrn.Print(Me.sBianHao, Me.iGongnengID, iDanZhengType, "科目")
                ptr.iNian = myselfG.NianFen
                ptr.iYue = myselfG.YueFen
                ptr.iPZSCFS = iPZSCFS
                ptr.Print()
                ptr = Nothing
                GC.Collect()
        End Select
    End Sub
    Private Sub 打印_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 打印.Click
        ' This handler follows the same steps as 预览_Click, with PrintOut run on the new thread.
        iDanZhengType = getDanZhengType()
        If iDanZhengType = 0 Then
            MsgBox("请在设置中设定需要打印的单证类型！", MsgBoxStyle.Information, My.Application.Info.Title)
        Else
            Dim myThread As System.Threading.Thread
            myThread = New System.Threading.Thread(New System.Threading.ThreadStart(AddressOf PrintOut))
            myThread.Start()
        End If
    End Sub
    Private Sub 打印库存单证_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 打印库存单证.Click
        ' The three print-type handlers keep the items mutually exclusive. A handler exits if its
        ' item is unchecked at this point. Otherwise the item stays checked and the other two are
        ' cleared.
        If Not 打印库存单证.Checked Then Exit Sub
        打印库存单证.Checked = True
        打印工资单证.Checked = False
        打印凭证.Checked = False
    End Sub
    Private Sub 打印工资单证_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 打印工资单证.Click
        If Not 打印工资单证.Checked Then Exit Sub
        打印工资单证.Checked = True
        打印库存单证.Checked = False
        打印凭证.Checked = False
    End Sub
    Private Sub 打印凭证_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 打印凭证.Click
        ' This handler follows the same pattern for 打印凭证.
        If Not 打印凭证.Checked Then Exit Sub
        打印凭证.Checked = True
        打印库存单证.Checked = False
        打印工资单证.Checked = False
    End Sub
    '显示文字
    Private Sub 工具栏显示文字_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 工具栏显示文字.Click
        Dim i As Integer
        ' The menu item's own check mark serves as the toggle. When it is checked, every item on
        ' GJ1 to GJ4 becomes image-only and the mark is cleared. When it is unchecked, the items
        ' show image and text and the mark is set.
        If 工具栏显示文字.Checked Then
            For i = 0 To GJ1.Items.Count - 1
                GJ1.Items(i).DisplayStyle = ToolStripItemDisplayStyle.Image
            Next i
            For i = 0 To GJ2.Items.Count - 1
                GJ2.Items(i).DisplayStyle = ToolStripItemDisplayStyle.Image
            Next i
            For i = 0 To GJ3.Items.Count - 1
                GJ3.Items(i).DisplayStyle = ToolStripItemDisplayStyle.Image
            Next i
            For i = 0 To GJ4.Items.Count - 1
                GJ4.Items(i).DisplayStyle = ToolStripItemDisplayStyle.Image
            Next i
            工具栏显示文字.Checked = False
        Else
            For i = 0 To GJ1.Items.Count - 1
                GJ1.Items(i).DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            Next i
            For i = 0 To GJ2.Items.Count - 1
                GJ2.Items(i).DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            Next i
            For i = 0 To GJ3.Items.Count - 1
                GJ3.Items(i).DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            Next i
            For i = 0 To GJ4.Items.Count - 1
                GJ4.Items(i).DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
            Next i
            工具栏显示文字.Checked = True
        End If
    End Sub
    '置字符串为字体
    Private Function StringToFont(ByVal sFont As String)
        Dim f As Font
        ' sFont is expected as "name,size,style". An empty name gives 宋体 9 pt regular. Otherwise,
        ' for example, "宋体,10.5,1" gives size 10.5 and the style value 1 converted with CInt.
        Dim sinfo() As String = Split(sFont, ",")
        If sinfo(0) = "" Then
            f = New Font("宋体", 9, FontStyle.Regular, GraphicsUnit.Point)
        Else
            f = New Font(sinfo(0), CSng(sinfo(1)), CInt(sinfo(2)), GraphicsUnit.Point)
        End If
        Return f
    End Function
    Private Sub FillCangKu()
        '仓库填充 
        If CangKu.FKShuXing.QiYong Then
            ' When the warehouse control is enabled, names go to CangKu and IDs go to CangKuID in
            ' the same order (sorted by name), so index i in one list matches index i in the
            ' other. When it is disabled, CangKuID gets a single 0 and shows it.
            Dim i As Integer
            Dim asaR As MDBReadWrite.MDBReadWrite = New MDBReadWrite.MDBReadWrite(myselfG.asasR)
            Dim ds As DataSet
            ds = asaR.Reader("select ID,Name from cangkuinfo order by Name")
            For i = 0 To ds.Tables(0).Rows.Count - 1
                CangKu.Items.Add(ds.Tables(0).Rows(i)(1).ToString)
                CangKuID.Items.Add(ds.Tables(0).Rows(i)(0))
            Next
        Else
            CangKuID.Items.Add(0)
            CangKuID.Text = 0
        End If
    End Sub
    Private Sub CangKu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CangKu.SelectedIndexChanged
        ' Keeps the ID list on the same index as the visible name list.
        CangKuID.SelectedIndex = CangKu.SelectedIndex
    End Sub
    '贷方单价
    Private Sub lblBeiYong4_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblBeiYong4.MouseDown
        ' The four label handlers pass the mouse event on to the line helpers.
        DYGX(e)
    End Sub
    '贷方金额
    Private Sub lblBeiyong7_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblBeiyong7.MouseDown
        DEGX(e)
    End Sub
    '备用货款单价
    Private Sub lblBeiYong2_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblBeiYong2.MouseDown
        DSGX(e)
    End Sub
    '备用货款金额
    Private Sub lblBeiyong9_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblBeiyong9.MouseDown
        DSiGX(e)
    End Sub
    ''' <summary>
    ''' Adds one credit line. It needs a non-empty account, numeric quantity BeiYong6 and numeric
    ''' price DanJia, and it skips the line when both are zero. The quantity is added to dHeJi(0)
    ''' and the running total is shown in lblPzHao.
    ''' </summary>
    Private Sub DYGX()
        If DaiFangKeMu.Text = "" Then Exit Sub
        If Not IsNumeric(BeiYong6.Text) OrElse Not IsNumeric(DanJia.Text) Then Exit Sub
        If BeiYong6.Text = 0 AndAlso DanJia.Text = 0 Then Exit Sub
        dHeJi(0) = dHeJi(0) + CType(BeiYong6.Text, Double)
        lblPzHao.Text = "合计数量：" & dHeJi(0)
        ' Each line is "code quantity price product". For example, quantity 3 and price 2.5 append
        ' "code  3  2.5  7.5". getKMDMfromQM takes the code part of the full account text.
        BeiYong11.Text = BeiYong11.Text & getKMDMfromQM(DaiFangKeMu.Text, " ") & "  " & BeiYong6.Text & "  " & DanJia.Text & "  " & _
                         CType(BeiYong6.Text, Double) * CType(DanJia.Text, Double) & Environment.NewLine
        ' The quantity is reset to 0 and focus returns to the account box, ready for the next
        ' line.
        BeiYong6.Text = 0
        Me.ActiveControl = DaiFangKeMu
    End Sub
    ''' <summary>
    ''' Follows the same pattern as DYGX. It uses account Beiyong1, quantity BeiYong7 and JinE,
    ''' keeps the total in dHeJi(1), shows it in lblBeiyong11, and appends lines to BeiYong12.
    ''' </summary>
    Private Sub DEGX()
        If Beiyong1.Text = "" Then Exit Sub
        If Not IsNumeric(BeiYong7.Text) OrElse Not IsNumeric(JinE.Text) Then Exit Sub
        If BeiYong7.Text = 0 AndAlso JinE.Text = 0 Then Exit Sub
        dHeJi(1) = dHeJi(1) + CType(BeiYong7.Text, Double)
        lblBeiyong11.Text = "合计数量：" & dHeJi(1)
        BeiYong12.Text = BeiYong12.Text & getKMDMfromQM(Beiyong1.Text, " ") & "  " & BeiYong7.Text & "  " & JinE.Text & "  " & _
                         CType(BeiYong7.Text, Double) * CType(JinE.Text, Double) & Environment.NewLine
        BeiYong7.Text = 0
        ' The quantity is reset and focus goes back to Beiyong1 for the next entry.
        Me.ActiveControl = Beiyong1
    End Sub
End Class
