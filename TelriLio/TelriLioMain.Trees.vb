' Sets up the main window and opens function and report windows from its two tree views and from
' the tiles built on the right-hand panel. At load it builds the title from config.txt and the
' user's account data, lays out or collapses the tree panel from FKConfig.xml, fills the status
' bar from the login dialog and starts a backup thread. Tree double-clicks and tile clicks both
' create FKGN or TORNETIA dialogs, and the tile path first checks the user's rights in the
' database. The shared flag FKG.myselfG.isOpendedGN is set before each function window is shown,
' and while it is True later requests to open a function return early. A tile's font is stored as
' text, and StringToFont turns it back into a Font.
Partial Public Class TelriLioMain
    Inherits System.Windows.Forms.Form

#Region "备份"
    ''' <summary>
    ''' Runs on the thread started at the end of TelriLioMain_Load, so the backup work does not hold
    ''' up the form.
    ''' </summary>
    Private Sub AutoBackup() '自动备份线程
        Dim autobk As New AutoBackup
        autobk.Backup()
    End Sub

#End Region

    ''' <summary>
    ''' End stops the whole process when this form closes, including the backup thread if it is
    ''' still running.
    ''' </summary>
    Private Sub TelriLioMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        End

    End Sub

#Region "变量1.3"

    ' sFilePath is declared with the form's other fields (TelriLioMain.vb).

#End Region '解决问题：多窗体间传值问题：在登陆窗体前面增加public，本窗体最外开始院长些declarations字样

    Private Sub TelriLioMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The container stays hidden while the title, trees, permissions and status bar are set
        ' up, and is shown again at the end of loading.
        ToolStripContainer.Visible = False
        Me.Icon = FKG.myselfG.FKIcon()

        '过渡窗口读取config.txt文件,获取标题。
        Dim strpath As String
        Dim a As Boolean
        Try
            ' If config.txt cannot be read, strpath is set to an empty string, and the next step
            ' then falls back to the designer title.
            strpath = IO.File.ReadAllText(My.Application.Info.DirectoryPath & "\config.txt") '获取读取过渡窗口的地址
        Catch ex As Exception
            strpath = ""
        End Try

        Try
            Dim strOld As String
            ' The window title is the third comma-separated field, so "a,b,Ledger" gives "Ledger".
            ' With fewer than three fields GetValue throws, and the Catch keeps the current title.
            strOld = Split(strpath, ",").GetValue(2)
            a = True
            Me.Text = strOld
        Catch ex As Exception
            Me.Text = Me.Text
        End Try

        ' The padding separates the title from the account details that follow.
        Me.Text = Me.Text & "         "

        ' Paying users see their VIP expiry date and free users see the end of their free period,
        ' both next to the merchant login ID.
        If FKG.myselfG.YunUserInfo("VIP") Then
            Me.Text = Me.Text & "付费用户     商户ID:" & FKG.myselfG.YunUserInfo("userLoginID").ToString & "    到期日: " & FKG.myselfG.YunUserInfo("VIPMaturitydate").ToString
        Else
            Me.Text = Me.Text & "免费用户     商户ID:" & FKG.myselfG.YunUserInfo("userLoginID").ToString & "    到期日: " & FKG.myselfG.YunUserInfo("freeEndDate").ToString
        End If

        '--- 添加基础配置修改
        If FKG.myselfG.YongHu = "" Then
            End
            Exit Sub
        End If

        '修改功能可配置
        Dim xmlRW As New FKSetting.XMLRWer(My.Application.Info.DirectoryPath & "\FKConfig.xml", True, "config", False)
        ' Only the exact string "True" collapses the tree panel. Any other value, or no value,
        ' gives the normal layout.
        If xmlRW.Read("HideTree", "name", "config") = "True" Then
            Call HideTree(True)
        Else
            Call HideTree()
        End If
        Call LoadTree() '反复修改功能,加载树菜单

        Call setQX() '权限设置

        '更改状态栏
        Me.tslZHT.Text = "帐套:" & Me.dlgLogin.lblQiyeming.Text
        ' Each of the three status labels gets 28% of the form width, so a 1000-pixel form gives
        ' 280 pixels each.
        tslZHT.Width = Me.Width * 0.28
        tslYH.Text = "用户:" & Me.dlgLogin.txtYongHu.Text
        tslYH.Width = Me.Width * 0.28
        tslZHQ.Text = "登录日期:" & Me.dlgLogin.dtpLogin.Text
        tslZHQ.Width = Me.Width * 0.28
        '结束--把登陆窗体带过来的值，放到主窗体状态栏控件中
        '------基础配置end

        ToolStripContainer.Visible = True
        ' The thread is started only after the window is visible again.
        Dim t1 As New System.Threading.Thread(AddressOf AutoBackup)
        t1.Start()


    End Sub

#Region "隐藏树"
    ''' <summary>
    ''' Hiding sets the left panel to zero width with a 5-pixel splitter. Otherwise the left panel
    ''' gets a quarter of the form width, so 1200 gives 300, with a 1-pixel splitter.
    ''' </summary>
    Private Sub HideTree(Optional ByVal bHide As Boolean = False)
        If bHide = True Then
            SplitContainer.SplitterDistance = 0
            SplitContainer.SplitterWidth = 5
        Else
            SplitContainer.SplitterDistance = Me.Size.Width * 0.25
            SplitContainer.SplitterWidth = 1
        End If
    End Sub
#End Region

#Region "加载树"
    ''' <summary>
    ''' The function tree is emptied and passed to TvShows(False) first, then the report tree is
    ''' treated the same way.
    ''' </summary>
    Private Sub LoadTree()

        '-----加载功能树
        Fkgns1.Nodes.Clear()

        Fkgns1.TvShows(False)

        '-----加载报表树
        FKBBS.Nodes.Clear()

        FKBBS.TvShows(False)

    End Sub
#End Region


#Region "双击展开功能菜单"

    ''' <summary>
    ''' Handles both expanding and collapsing, and repaints the tree right away after either one.
    ''' </summary>
    Private Sub Fkgns1_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Fkgns1.AfterExpand, Fkgns1.AfterCollapse
        Fkgns1.Refresh()
    End Sub


    ''' <summary>
    ''' Opens the function window for the selected leaf node. The node's Name holds its GongNengShu
    ''' id and its Text holds the display name.
    ''' </summary>
    Public Sub Fkgns1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Fkgns1.DoubleClick
        Try
            ' Or evaluates both sides. With no selected node, the Tag access throws and the Catch
            ' shows the error.
            If Fkgns1.SelectedNode.Tag = False Or FKG.myselfG.isOpendedGN Then '或者：标记为父节点和标记已打开功能菜单为真时退出。
                Exit Sub
            End If
            Dim dlgGongNng As New FKGN.FKGN("NMVsAQx4YC6PlShS/NfrGHLDkJDaJtzKGb0aTgYy/zbzz5Sifdxal4QzCbUEnP3f8aV9MuhRtpnfdKUkGcOBBfszFvvt60k8ANun5pmRLCI29hkPkxPZXw4WWh34UQflKEbfrqAoiWMMrVAg4yzmQBxK0Ap3fFkpBRDaH58dbwxgOVtJr715tNPD5KHchsnH0ackUkvK116or2BaNHnZs8gVTiDmMU/naY6awQ+akTimuK9nrzDmkW0diHBCvbiAhelrLZ3idIBh/6VM+5GW59Mw4pInsAsdxXIe7M8kutjCc4Djefanz8BICTsdPgQKFD/pR7dMR22iN96bssvYUT5VT68+4ZqQoHvVvmuhrJ8I9d74+i9i9IVPGMX+x0fY4jJrkboDzAZEIqhbLsf4xPfRdvgsKibUrgvaXKKrAKsTZMt2Rjm8e2+FVnB0XLawFF+hCvpE34TDm1WlHLaQ3SSuMuMRDL2C8qCA0LeTQDDer8weG147fIU1f/bZFoKy/GlYEzX8TUylCZOjMncEgndKkfLQniySYmeeYrqz0abkUpmuFqI5L80LHJev5148Z+VK/0HazhdYtbzbCZNHG2MeWOk5G3xQSiuwa9ymjSnS+0gPI1Py8eFg9yGsoYWxpJgsFzaXs9tS2ABXsUxpA5Ndb1SdYVdwFzOcAuQVmHQ=")
            ' The dialog is checked right after it is built. If its constructor leaves
            ' DialogResult at No, nothing is shown.
            If dlgGongNng.DialogResult = DialogResult.No Then
                Exit Sub
            End If

            dlgGongNng.myGongneng = Fkgns1.SelectedNode.Name
            dlgGongNng.myGongNengName = Fkgns1.SelectedNode.Text
            Dim uu As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
            Dim dss As DataSet
            ' A non-numeric node Name makes CInt throw, and a missing row makes Rows(0) throw.
            ' Both cases end in the message box.
            dss = uu.Reader("select PZSCFS,DJZhangShu from GongNengShu where id=" & CInt(Fkgns1.SelectedNode.Name))
            dlgGongNng.myPZSCFS = dss.Tables(0).Rows(0)(0)
            dlgGongNng.myPZZhangShu = dss.Tables(0).Rows(0)(1)

            dlgGongNng.sZBMC = tslZHT.Text
            ' The flag is set before Show, so further double-clicks and function tiles return
            ' early while it stays True.
            FKG.myselfG.isOpendedGN = True
            dlgGongNng.Show(Me)
        Catch ex As Exception
            MsgBox(ex.ToString)
            Me.Show()
        End Try
    End Sub
#End Region

#Region "双击展开报表菜单"
    Private Sub FKBBS_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles FKBBS.AfterExpand, FKBBS.AfterCollapse
        FKBBS.Refresh()
    End Sub

    ''' <summary>
    ''' Unlike the function tree, this tree has no open-window flag, so several report windows can
    ''' be open at once.
    ''' </summary>
    Public Sub FKBBS_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FKBBS.DoubleClick
        Try
            If FKBBS.SelectedNode.Tag = False Then

                Exit Sub
            End If
            Dim dlgTORNETIA As New TORNETIA.TORNETIA("J2EoXO+ZYR9QjQYfAmoNILZXefTnbO5V8LhbuWNb9rS/6P/toD+LqCCuhjOiKVivfhLo6nukVXyrkxhdYNq34i1bDPs1nWRhSnFlF+BORq7kvIsARYS5LO2k7NxEAxt0wRGIJzR4B8Pam3N4lgysEHENp6cr+eyxWS+Jd0BolwybO03ISp9Xh45REfLNkUL8p2dmJiiQByAR0QqzzS5+FpvE9Z44cBtlpy1D6otPg81z0DJp9Iv3qyLqONPiHPbbbcRhvLHE68PvERozycfBbNnLgdJk0XyLcAXbKhARLVPYPG3kigJPqvggXIW9HPHP8/Frrx45U+6BsWrgpUorlxYEpIZtMHJLEDn7yIxH6iCFKY5bX6/aT7z2dw/vk4udofuttP8uBJaUtaqfVDWfjMS5Q+dK+G2eKMd8Jw8L6R3D96JNRm+ARikFOdSWwP0at2s4z47IFfXungx1gNAaZ1Ug8pz/mSgCaK0t9kv6OOBPOPBXKRh60V5+johCkdkmP0ocDtL7xYIFrZhFBS8Ft9J7YB96IlGFl8Ad/vrWwVgC/z74RyFsp3eGnhAV64hwXuL+bsW/VxxFuf/ihefOnQkRsIfmhYA4NybpSJX8fuypQ4TljVJtRP0Tq32353uetVw7OAqNZOoGyYr92F74D7+5xePNllpunYwVwc+AARI=")
            ' The same DialogResult check as for function windows. When it passes, the report is
            ' named by the node's Text.
            If dlgTORNETIA.DialogResult = DialogResult.No Then
                Exit Sub
            Else
                dlgTORNETIA.sCXName = FKBBS.SelectedNode.Text
                dlgTORNETIA.Show(Me)

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "菜单权限"
    ''' <summary>
    ''' 参数为菜单名
    ''' </summary>
    Private Function isQX(ByVal sBtnName As String) As Boolean
        ' Walks msZDY two levels deep, checking each top-level item's drop-down children before
        ' the item itself. It returns True on the first non-Nothing result from GetCDFromName and
        ' False when the walk finds nothing.
        For xi = 0 To msZDY.Items.Count - 1
            For xcd = 0 To DirectCast(msZDY.Items(xi), ToolStripMenuItem).DropDownItems.Count - 1
                Try

                    If IsNothing(Me.GetCDFromName(sBtnName, DirectCast(msZDY.Items(xi), ToolStripMenuItem).DropDownItems(xcd))) = False Then
                        Return True
                    End If
                Catch
                End Try
            Next
            Try
                If IsNothing(Me.GetCDFromName(sBtnName, msZDY.Items(xi))) = False Then
                    Return True
                End If
            Catch
            End Try
        Next
        Return False
    End Function
#End Region

#Region "右侧按钮(主界面)"
    ''' <summary>
    ''' 如果是菜单则调用菜单点击事件。否则打开相应的功能/报表
    ''' </summary>
    Private Sub objmyBtn_click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' All tiles from FillMainControl share this handler, and each tile tells which one it is
        ' by its label Name.
        Dim lb1 As Label = sender

        ' The label shrinks to 75% as click feedback. Every path must reach l1, where the size is
        ' divided back, for example 100 to 75 and back to 100. The Catch also falls through
        ' to l1.
        lb1.Height = lb1.Height * 0.75
        lb1.Width = lb1.Width * 0.75
        Dim sName As String = lb1.Name
        Dim dv As DataView
        ' Every tile's Tag holds the same button DataSet, so they all share one DefaultView, and
        ' the RowFilter below is reset on each click.
        dv = CType(lb1.Tag, DataSet).Tables(0).DefaultView
        ' AccessibleDescription carries the row's Tab column, which FillMainControl copied there.
        sTag = lb1.AccessibleDescription
        ' If no row matches, dv.Item(0) throws, and the handler shows the error and then restores
        ' the size.
        dv.RowFilter = "BTNNAME='" & sName & "'"
        Dim dlgTORNETIA As TORNETIA.TORNETIA
        Try
            ' BtnType picks one of three paths. Any other value matches no Case and goes straight
            ' to the size restore.
            Select Case dv.Item(0).Item("BtnType")
                Case "菜单命令"
                    ' A menu tile does nothing unless its name is found in the user's menu strip.
                    If Not isQX(sName) Then
                        GoTo l1
                    End If

                    ' The tile clicks the menu item of its name, which isQX has found in the
                    ' user's menu, so that its handler runs whatever its name or access.
                    CType(Me.GetType.GetProperty(sName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(Me, Nothing), ToolStripMenuItem).PerformClick()

                Case "功能树"
                    Dim uu As MDBReadWrite.MDBReadWrite

                    '判断是否已打开该功能
                    If FKG.myselfG.isOpendedGN Then
                        GoTo l1
                    End If

                    uu = New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
                    ' The user may open the function only if a yonghuquanxian row links their user
                    ' id to the tile's GNBBID.
                    If uu.bExsit("select * from yonghuquanxian where yonghuid=" & FKG.myselfG.YongHuID & " and yonghuquanxian= " & CInt(dv.Item(0).Item("GNBBID"))) Then 'Ok
                    Else
                        MsgBox("您无权使用该功能!", MsgBoxStyle.Information, "提示")
                        GoTo l1
                    End If

                    Dim dlgGongNng As New FKGN.FKGN("hviB98hpdKaF+7VkPb2wyAeL697KcUuuiqkRxW2RCvZ3LqImlGU0bjFWcCFHOOhb4tn0ucYYLCHv/sc2xpc5WyyaUQ4adjl6MCGDOVqNBStJMlKy/knRHyUASFR8zjgDNr6FrtXrIrqX+ncN8QNQfc+1re6YIYmxKfg6SLJ5NjYkjQfcL1l0mGf8a5uxgzMrzico0b0Dmrg3vdPN9el6o4mLYvZc3Ne84RyY+4YBghP5BXZM50ZtJH/OYuA7b1/DrT6wxDj+2s6PaEbM0UXHFxKamKfpRE4hn2MkE61mqLndlacv1MQyxflOKQLVvWyApGt0yu4x2qQO6cOUqutyZR9rdyMqkqrQWVLs+3iF+LgRfUoG5EuMBgC6h4XctMjE2sGTy8Kfy3axcrE3FQKhxXPuBLTL03JXbAYKYJ+vg6A2B6AIbSrOHB1mDzFeblojIEs85umk7Oj/6xfMMhzSNvydlvf53Sv3VLUj8eOoRFwS1BdPo0BB+BteS9RQyj8HOba40BkZr7T+6z1Y9oeYkAfCrWiFg8tSsUyqypIpvDy8Fu5N1V2Yh8RLYvBLWaifNhGAXkJJNWUolSUjsZBEaNU1CVuyYZ0H8GqUXK6HmiqvpZc3Uc8EydpOZG7ILfu8dMLLhpp9Lw4KIzcEtZ4MaAmVHWg6tIEXNMyKsioTQuo=")
                    ' The same DialogResult check as in the tree double-click.
                    If dlgGongNng.DialogResult = DialogResult.No Then
                        GoTo l1
                    End If

                    dlgGongNng.myGongneng = dv.Item(0).Item("GNBBID")
                    dlgGongNng.myGongNengName = dv.Item(0).Item("GNBBName")

                    Dim dss As DataSet
                    ' GNBBid and GNBBID name the same column, because DataRow column lookup falls
                    ' back to a case-insensitive match.
                    dss = uu.Reader("select PZSCFS,DJZhangShu from GongNengShu where id=" & CInt(dv.Item(0).Item("GNBBid")))
                    dlgGongNng.myPZSCFS = dss.Tables(0).Rows(0)(0)
                    dlgGongNng.myPZZhangShu = dss.Tables(0).Rows(0)(1)

                    dlgGongNng.sZBMC = Me.tslZHT.Text
                    FKG.myselfG.isOpendedGN = True
                    dlgGongNng.Show(Me)
                Case "报表树"
                    Dim uu As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
                    ' Single quotes in the report name are doubled before going into the SQL, so
                    ' O'Neil is sent as O''Neil. The join keeps only permission rows whose
                    ' YONGHUQUANXIAN matches a ZDYBB report with that ConText.
                    If uu.bExsit("select * from BAOBIAOQUANXIAN,ZDYBB where yonghuid=" & FKG.myselfG.YongHuID & " and ConText= '" & Replace(dv.Item(0).Item("GNBBName").ToString, "'", "''") & "' and YONGHUQUANXIAN=ID") Then 'Ok

                    Else
                        MsgBox("您无权使用该报表!", MsgBoxStyle.Information, "提示")
                        GoTo l1
                    End If

                    dlgTORNETIA = New TORNETIA.TORNETIA("hviB98hpdKaF+7VkPb2wyAeL697KcUuuiqkRxW2RCvZ3LqImlGU0bjFWcCFHOOhb4tn0ucYYLCHv/sc2xpc5WyyaUQ4adjl6MCGDOVqNBStJMlKy/knRHyUASFR8zjgDNr6FrtXrIrqX+ncN8QNQfc+1re6YIYmxKfg6SLJ5NjYkjQfcL1l0mGf8a5uxgzMrzico0b0Dmrg3vdPN9el6o4mLYvZc3Ne84RyY+4YBghP5BXZM50ZtJH/OYuA7b1/DrT6wxDj+2s6PaEbM0UXHFxKamKfpRE4hn2MkE61mqLndlacv1MQyxflOKQLVvWyApGt0yu4x2qQO6cOUqutyZR9rdyMqkqrQWVLs+3iF+LgRfUoG5EuMBgC6h4XctMjE2sGTy8Kfy3axcrE3FQKhxXPuBLTL03JXbAYKYJ+vg6A2B6AIbSrOHB1mDzFeblojIEs85umk7Oj/6xfMMhzSNvydlvf53Sv3VLUj8eOoRFwS1BdPo0BB+BteS9RQyj8HOba40BkZr7T+6z1Y9oeYkAfCrWiFg8tSsUyqypIpvDy8Fu5N1V2Yh8RLYvBLWaifNhGAXkJJNWUolSUjsZBEaNU1CVuyYZ0H8GqUXK6HmiqvpZc3Uc8EydpOZG7ILfu8dMLLhpp9Lw4KIzcEtZ4MaAmVHWg6tIEXNMyKsioTQuo=")
                    If dlgTORNETIA.DialogResult = DialogResult.No Then
                        GoTo l1
                    Else
                        ' The report is opened by its GNBBName, just as the tree opens it by node
                        ' Text.
                        dlgTORNETIA.sCXName = dv.Item(0).Item("GNBBName")
                        dlgTORNETIA.Show(Me)
                    End If
            End Select
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
l1:
        ' Integer rounding can move the size by a pixel. For example 99 becomes 74, and 74 / 0.75
        ' = 98.67 rounds back to 99.
        lb1.Height = lb1.Height / 0.75
        lb1.Width = lb1.Width / 0.75
    End Sub

    ''' <summary>
    ''' Gives the label a Fixed3D border, and objmyBtn_Leave sets it back to None.
    ''' </summary>
    Private Sub objmyBtn_Move(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim lbl11 As Label = sender
        lbl11.BorderStyle = BorderStyle.Fixed3D
    End Sub

    Private Sub objmyBtn_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim lbl11 As Label = sender
        lbl11.BorderStyle = BorderStyle.None
    End Sub

    ''' <summary>
    ''' 主界面填充
    ''' </summary>
    ''' <param name="dsbtn">数据集</param>
    Private Sub FillMainControl(ByVal dsbtn As DataSet) '生成通用按键功能开始 ===通用按键功能
        Dim i As Integer
        ' A VB array bound of Rows.Count gives Count + 1 slots, but both loops use only slots 0 to
        ' Count - 1. An empty table adds no tiles.
        Dim btnMyCanShu(dsbtn.Tables(0).Rows.Count) As Label
        For i = 0 To dsbtn.Tables(0).Rows.Count - 1
            btnMyCanShu(i) = New Label
            ' Each label stays hidden until all of them are placed, and the second loop then shows
            ' them together.
            btnMyCanShu(i).Visible = False
            ' DoubleBuffered is protected, so it is set through reflection to cut flicker when the
            ' labels repaint.
            btnMyCanShu(i).GetType.GetProperty("DoubleBuffered", System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Instance).SetValue(btnMyCanShu(i), True, Nothing)
            btnMyCanShu(i).Cursor = Cursors.Hand
            AddHandler btnMyCanShu(i).Click, AddressOf objmyBtn_click '全部同一事件，进侧按键内容进行调用哪个事件
            btnMyCanShu(i).AutoSize = False
            btnMyCanShu(i).Name = dsbtn.Tables(0).Rows(i).Item("BTNNAME")
            btnMyCanShu(i).Text = dsbtn.Tables(0).Rows(i).Item("BTNTEXT")

            ' The whole DataSet goes into every tile's Tag, and objmyBtn_click filters it by the
            ' tile's Name.
            btnMyCanShu(i).Tag = dsbtn
            Try
                btnMyCanShu(i).AccessibleDescription = dsbtn.Tables(0).Rows(i).Item("Tab")
                ' The size is the grid cell size times btnSize percent. An 800-pixel panel with 4
                ' columns and btnSize 80 gives 200 * 80 / 100 = 160. If Tab or btnSize is missing,
                ' the label keeps its default size.
                btnMyCanShu(i).Height = (tlpMainControl.Height / tlpMainControl.RowCount) * dsbtn.Tables(0).Rows(i).Item("btnSize") / 100
                btnMyCanShu(i).Width = (tlpMainControl.Width / tlpMainControl.ColumnCount) * dsbtn.Tables(0).Rows(i).Item("btnSize") / 100
            Catch ex As Exception

            End Try
            Try

                Dim sImagePath As String = sFilePath & dsbtn.Tables(0).Rows(i).Item("btnDT")

                ' Backslashes in the stored path become the platform separator, which leaves the
                ' path unchanged on Windows. A missing file shows one message for that tile, and
                ' the loop goes on.
                btnMyCanShu(i).BackgroundImage = Image.FromFile((sFilePath & dsbtn.Tables(0).Rows(i).Item("btnDT")).Replace("\", IO.Path.DirectorySeparatorChar)) '图标

                btnMyCanShu(i).BackgroundImageLayout = ImageLayout.Zoom '自适应大小.layout对齐方式



            Catch exA As Exception
                MsgBox("你设置的图片路径 " & exA.Message.ToString & "不存在")
            End Try

            Try
                ' An unreadable btnZT value leaves the label's default font.
                btnMyCanShu(i).Font = StringToFont(dsbtn.Tables(0).Rows(i).Item("btnZT")) '字体
            Catch ex As Exception
            End Try
            ' The nine stored names are the 3×3 grid of left, centre and right by top, middle and
            ' bottom. Any other value keeps the Label default, TopLeft.
            Select Case dsbtn.Tables(0).Rows(i).Item("btnAlign")
                Case "左上"
                    btnMyCanShu(i).TextAlign = ContentAlignment.TopLeft
                Case "中上"
                    btnMyCanShu(i).TextAlign = ContentAlignment.TopCenter
                Case "右上"
                    btnMyCanShu(i).TextAlign = ContentAlignment.TopRight
                Case "左中"
                    btnMyCanShu(i).TextAlign = ContentAlignment.MiddleLeft
                Case "中中"
                    btnMyCanShu(i).TextAlign = ContentAlignment.MiddleCenter  '对齐方式
                Case "右中"
                    btnMyCanShu(i).TextAlign = ContentAlignment.MiddleRight
                Case "左下"
                    btnMyCanShu(i).TextAlign = ContentAlignment.BottomLeft
                Case "中下"
                    btnMyCanShu(i).TextAlign = ContentAlignment.BottomCenter
                Case "右下"
                    btnMyCanShu(i).TextAlign = ContentAlignment.BottomRight
            End Select

            ' The label goes into the layout cell given by ICOLUMN and IROW.
            Me.tlpMainControl.Controls.Add(btnMyCanShu(i), CInt(dsbtn.Tables(0).Rows(i).Item("ICOLUMN")), CInt(dsbtn.Tables(0).Rows(i).Item("IROW")))
        Next
        For i = 0 To dsbtn.Tables(0).Rows.Count - 1
            btnMyCanShu(i).Visible = True
        Next

    End Sub
#End Region

#Region "字符串和字体的转换"

    ''' <summary>
    ''' Produces "name,size,style,strikeout,underline". For example, Arial 9pt Bold gives
    ''' "Arial,9,1,False,False", since Bold is 1. StringToFont reads back only the first three
    ''' fields.
    ''' </summary>
    Private Function FontToString(ByVal fFont As Font) As String
        Dim strzitifont As String = ""
        strzitifont = fFont.Name & ","
        strzitifont = strzitifont & fFont.SizeInPoints.ToString & ","
        strzitifont = strzitifont & CInt(fFont.Style) & ","
        strzitifont = strzitifont & CBool(fFont.Strikeout).ToString & ","
        strzitifont = strzitifont & CBool(fFont.Underline).ToString
        Return strzitifont
    End Function

    ''' <summary>
    ''' The string fields are converted implicitly to the size and FontStyle, so "Arial,9,1" gives
    ''' Arial 9pt Bold. With fewer than three fields the array index throws, which FillMainControl
    ''' catches.
    ''' </summary>
    Private Function StringToFont(ByVal sFont As String)
        Dim strzitifont As String() = Split(sFont, ",")
        If strzitifont(0) = "" Then

            ' An empty first field, as in ",9,1", gives a 9pt regular 宋体 font.
            Return New Font("宋体", 9, FontStyle.Regular, GraphicsUnit.Point)
        Else
            Return New Font(strzitifont(0), strzitifont(1), strzitifont(2), GraphicsUnit.Point)
        End If
    End Function
#End Region


End Class
