' Handles the main window's menu and control events, each of which opens another module's form.
' Forms open either modally with ShowDialog or modelessly with Show(Me), which makes them owned by
' this window. Several period-closing handlers first read the shared myselfG state: they stop
' silently when sBanBen equals a trial-edition literal, and stop with a message unless sClient
' marks this machine as the server side. Settings such as tree hiding and wage function numbers
' are read from FKConfig.xml beside the executable on every call. A timer repeatedly checks the
' YHZhuangTai table and ends the process when this user's login record is no longer present.
Imports FKG

Partial Public Class TelriLioMain

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the import selection dialog modally; nothing is read back from it after it closes.
    ''' </summary>
    Public Sub 导入_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 导入.Click
        Dim FromOrder As New FKImportInFun.SelectGNS
        FromOrder.ShowDialog()
    End Sub

    ''' <summary>
    ''' Stock closing runs three steps in order: the trial edition exits with no message, any client
    ''' other than the server side gets a prompt, and only then does the closing dialog open
    ''' modally.
    ''' </summary>
    Public Sub 库存结账_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 库存结账.Click
        Dim sVersion As String = myselfG.sBanBen
        If sVersion = "试用版" Then '如果为试用版本，则不允许操作
            Exit Sub
        End If
        Dim sClient As String = myselfG.sClient
        ' The empty Then branch means only the server-side value continues, and every other value
        ' falls into Else and stops.
        If sClient = "服务器端" Then
        Else
            MsgBox("请在服务器端进行此操作！", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        Dim FromOrder As New FKKCJZ.FKKCJZ
        FromOrder.ShowDialog()
    End Sub
    ''' <summary>
    ''' Wage closing opens only on the server side, and other clients get no message, unlike stock
    ''' closing.
    ''' </summary>
    Public Sub 工资结账_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 工资结账.Click
        Dim sClient As String = myselfG.sClient
        If sClient = "服务器端" Then
            Dim FromOrder As New FKGZJZ.FKGZJZ
            FromOrder.ShowDialog()
        End If
    End Sub

    Public Sub 单证审核_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 单证审核.Click
        ' The False flag and the current year from myselfG.NianFen are handed straight to the
        ' audit form's constructor.
        Dim FromOrder As New FKSHPZ.FKSHPZ(False, myselfG.NianFen)
        FromOrder.ShowDialog()
    End Sub

    ''' <summary>
    ''' Period posting passes through the same trial and server-side gates as stock closing,
    ''' comparing sBanBen against its own literal.
    ''' </summary>
    Public Sub 期间记账_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 期间记账.Click
        Dim sVersion As String = myselfG.sBanBen
        If sVersion = " 试用版" Then '如果为试用版本，则不允许操作
            Exit Sub
        End If
        Dim sClient As String = myselfG.sClient
        If sClient = "服务器端" Then
        Else
            MsgBox("请在服务器端进行此操作！", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        Dim FromOrder As New VALNENIX.FKKCJZ
        FromOrder.ShowDialog()
    End Sub

    Public Sub 帐库对账_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 帐库对账.Click
        Dim sClient As String = myselfG.sClient
        If sClient = "服务器端" Then
        End If
    End Sub

    Public Sub 生成转账凭证_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 生成转账凭证.Click
        Dim sClient As String = myselfG.sClient
        If sClient = "服务器端" Then
        End If
    End Sub

    ''' <summary>
    ''' Period-end closing is gated like period posting and then opens its closing form modally.
    ''' </summary>
    Public Sub 期末结帐_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 期末结帐.Click
        Dim sVersion As String = myselfG.sBanBen
        If sVersion = " 试用版" Then '如果为试用版本，则不允许操作
            Exit Sub
        End If
        Dim sClient As String = myselfG.sClient
        If sClient = "服务器端" Then
        Else
            MsgBox("请在服务器端进行此操作！", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        Dim FromOrder As New FKQMJZ.FKKCJZ
        FromOrder.ShowDialog()
    End Sub

    Public Sub 帐套打印_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 帐套打印.Click
        ' Show(Me) makes this window the owner, so the print form stays in front of it and closes
        ' along with it.
        Dim FromOrder As New VALRADORPrint.VALRADORPrint
        FromOrder.Show(Me)

    End Sub
    '///////////////////////////////////////////////////////////////////////////////////////////
    Public Sub 往来余额表_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 往来余额表.Click
        ' The balance and ledger reports from here down open modelessly, so several can be open
        ' beside the main window at once.
        Dim FromOrder As New FKWLYEB.WLYE
        FromOrder.Show(Me)
    End Sub

    Public Sub 往来明细账_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 往来明细账.Click
        ' The False passed to this and the following ledger constructors is forwarded unchanged.
        Dim FromOrder As New FKWLYEB.WLMXZ(False)
        FromOrder.Show(Me)
    End Sub

    Public Sub 往来日记账_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 往来日记账.Click
        Dim FromOrder As New FKWLYEB.WLRJZ(False)
        FromOrder.Show(Me)
    End Sub

    Public Sub 委外余额表_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 委外余额表.Click
        Dim FromOrder As New FKWWYEB.WWYE
        FromOrder.Show(Me)
    End Sub


    Public Sub 委外明细账_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 委外明细账.Click
        Dim FromOrder As New FKWWYEB.WWMXZ(False)
        FromOrder.Show(Me)
    End Sub

    Public Sub 委外日记账_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 委外日记账.Click
        Dim FromOrder As New FKWWYEB.WWRJZ(False)
        FromOrder.Show(Me)
    End Sub

    Public Sub 库存报表_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 库存报表.Click
        Dim FromOrder As New FKGNCX.FKGNCX
        FromOrder.Show(Me)
    End Sub

    Public Sub 综合查询_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 综合查询.Click
        Dim FromOrder As New FKZHCX.FKZHCX
        FromOrder.Show(Me)
    End Sub

    Public Sub 报表树管理_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 报表树管理.Click
        Dim FromOrder As New FKBBSGL.BBSGL
        ' ShowDialog blocks until the tree manager closes, so LoadTree then rebuilds the report
        ' tree with any edits made there.
        FromOrder.ShowDialog()
        LoadTree()
    End Sub

    Public Sub 外存型号余额_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 外存型号余额.Click
        Dim FromOrder As New FKWWYEB.WWXHYE
        FromOrder.Show(Me)
    End Sub

    Public Sub 四工序机工工资_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 四工序机工工资.Click
        ' Reads FKConfig.xml from the executable's directory, where the function number and its
        ' display name are stored under the four-process keys; CInt throws if the stored number is
        ' not numeric.
        Dim XMLR As New FKSetting.XMLRWer(My.Application.Info.DirectoryPath & "\" & "FKConfig.xml", True, "config", False)
        Dim JGGZ As New LANNEREN.LANNEREN
        JGGZ.myGongneng = CInt(XMLR.Read("机工工资专用", "name", "config"))
        JGGZ.myGongNengName = XMLR.Read("机工工资专用功能名称", "name", "config")
        ' iGXNumber carries the process count, and myPZSCFS is fixed at 0 in both wage variants.
        JGGZ.iGXNumber = 4
        JGGZ.myPZSCFS = 0
        JGGZ.Show(Me)
    End Sub

    Private Sub 三工序机工工资_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 三工序机工工资.Click
        Dim XMLR As New FKSetting.XMLRWer(My.Application.Info.DirectoryPath & "\" & "FKConfig.xml", True, "config", False)
        Dim JGGZ As New LANNEREN.LANNEREN
        ' Same steps as the four-process handler but with the three-process config keys and a
        ' process count of 3.
        JGGZ.myGongneng = CInt(XMLR.Read("机工工资专用三工序", "name", "config"))
        JGGZ.myGongNengName = XMLR.Read("机工工资专用功能名称三工序", "name", "config")
        JGGZ.iGXNumber = 3
        JGGZ.myPZSCFS = 0
        JGGZ.Show(Me)
    End Sub

    Public Sub 打造主界面_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 打造主界面.Click

        Dim FromOrder As New JALVILIX.JALVILIX
        FromOrder.Show(Me)
    End Sub

    Public Sub 凭证类型设置_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 凭证类型设置.Click
    End Sub

    Public Sub 常用摘要定义_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 常用摘要定义.Click
    End Sub

    Public Sub 导出功能_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 导出功能.Click
        Dim ImportOut As New FKImport.FKImportFun
        ' The selected node's Name holds a numeric id, and -1 ends the handler without exporting.
        ' With no node selected, SelectedNode is Nothing and reading its Name throws.
        If CDbl(Fkgns1.SelectedNode.Name) = -1 Then
            Exit Sub
        End If
        ImportOut.ImportOut(CInt(Fkgns1.SelectedNode.Name))
    End Sub

    Public Sub 往来报表_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 往来报表.Click

    End Sub

    Private Sub 其他功能_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 其他功能.Click
        Dim FromOrder As New Other.OtherMain
        FromOrder.Show(Me)
    End Sub

    Private Sub 系统管理_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 系统管理.Click
        Dim FromOrder As New FKAdmin.FKAdmin
        FromOrder.Show(Me)
    End Sub

    Private Sub SQL语句工具_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SQL语句工具.Click
        Dim FromOrder As New FKExec.FKExec
        FromOrder.Show(Me)
    End Sub

    Private Sub FKBBS_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FKBBS.KeyDown
        ' Pressing Enter in the report list reuses the double-click handler, passing the key event
        ' args along as plain EventArgs.
        If e.KeyCode = Keys.Enter Then
            FKBBS_DoubleClick(sender, e)
        End If
    End Sub

    Public Sub 往来客户对账_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 往来客户对账.Click
        ' Shown without an owner, unlike the other report forms, so it is not tied to the main
        ' window.
        Dim myWLKHDZH As New WLKHDZH.FKWLKHDZH
        myWLKHDZH.Show()
    End Sub

    Private Sub SplitContainer_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SplitContainer.MouseMove
        ' Moving the mouse within 3 pixels of the split container's left edge calls
        ' HideTree(False); tlpDi_MouseEnter is the counterpart that passes True.
        If e.Location.X <= 3 Then
            HideTree(False)
        End If
    End Sub

    Private Sub tlpDi_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tlpDi.MouseEnter
        ' The config file is reread on each mouse entry, so changes to the HideTree setting apply
        ' without a restart. Only the exact text "True" triggers the call.
        Dim XMLR As New FKSetting.XMLRWer(My.Application.Info.DirectoryPath & "\" & "FKConfig.xml", True, "config", False)
        If XMLR.Read("HideTree", "name", "config") = "True" Then
            HideTree(True)
        End If
    End Sub

    Private Sub 备份数据_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 备份数据.Click
        Dim sFileDialog As New FolderBrowserDialog
        ' Cancelling the folder dialog skips the backup entirely.
        If sFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim MyMdb As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
            ' The chosen folder and a manual-backup flag of 1 go to the backupDatabase stored
            ' procedure as semicolon-separated name,value pairs.
            MyMdb.ExecStoredProcedure(myselfG.asasR, "backupDatabase", "@sFileName," & sFileDialog.SelectedPath & ";@bShouGongBeiFen,1")
        End If

    End Sub

    Private Sub 恢复数据_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 恢复数据.Click

        Dim ValraDor As New FKRestore.Restore
        ' An OK result from the restore dialog triggers the relogin handler with the same sender
        ' and args.
        If ValraDor.ShowDialog() = Windows.Forms.DialogResult.OK Then
            重新登录_Click(sender, e)
        End If
    End Sub

    Private Sub 期末审核_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 期末审核.Click
        Dim MyFrom As FKSHPZ.FKQMSH

        Dim sVersion As String = myselfG.sBanBen
        ' Period-end audit applies only the trial check, not the server-side check.
        If sVersion = "试用版" Then '如果为试用版本，则不允许操作
            Exit Sub
        End If
        MyFrom = New FKSHPZ.FKQMSH
        MyFrom.Show()

    End Sub

    Private Sub 关于_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关于.Click
        Dim ABOUTFROM As New AboutBox1
        ABOUTFROM.ShowDialog()
    End Sub

    Private Sub 简介_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 简介.Click
        Dim ABOUTFROM As New Dialog1
        ABOUTFROM.ShowDialog()
    End Sub

    Private Sub 插入凭证_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 插入凭证.Click

        Dim FromOrder As New FKPZCL.FKPZInsert()

        FromOrder.ShowDialog()
    End Sub

    Private Sub 凭证整理_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 凭证整理.Click
        Dim FromOrder As New FKPZCL.FKPZZL
        FromOrder.ShowDialog()
    End Sub

    Private Sub 列表式凭证查询_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 列表式凭证查询.Click
        Dim FromOrder As New FKPZCL.FKPZLBSCX
        FromOrder.ShowDialog()
    End Sub

    Private Sub 系统基础配置_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 系统基础配置.Click
        Dim MyMdb As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        ' Reads the current user's level from YongHu. A level below 5 disables this menu item for
        ' the rest of the session, and the config dialog does not open. Rows(0) throws if the user
        ' id has no row.
        If MyMdb.Reader("select YongHuJiBie from YongHu where YongHuID=" & myselfG.YongHuID).Tables(0).Rows(0).Item(0) < 5 Then
            系统基础配置.Enabled = False
            Exit Sub
        End If
        Dim FromOrder As New DBConfig("")
        FromOrder.ShowDialog()
    End Sub
    Private Sub LoginState()
        Dim Flag As Boolean = False
        ' Sessions whose company name contains the trial account set text skip the login check
        ' entirely.
        If myselfG.QiYeMingCheng.Contains("体验账套") Then
            Flag = True
        Else
            Dim MyMdb = New MDBReadWrite.MDBReadWrite(myselfG.asasR)
            ' Quotes in the user name, machine name and login time are doubled before going into
            ' the query. When no row matches all three, the message is shown and End stops the
            ' process at once, skipping normal form closing.
            If MyMdb.bExsit("select * from YHZhuangTai where YongHuName='" & Replace(myselfG.YongHu, "'", "''") & "' and YHMAC='" & Replace(My.Computer.Name, "'", "''") & "' and LoginTime='" & Replace(myselfG.dLogin, "'", "''") & "'") = False Then
                MsgBox("该用户已经在其他地方登录，你已被迫注销，系统将自动关闭，请重新登录！", MsgBoxStyle.Information, "提示")
                End
            End If
        End If
    End Sub

    Private Sub myTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myTimer.Tick

        ' Each tick reruns the login check, so a forced logout is noticed within one timer
        ' interval.
        LoginState()

    End Sub
End Class
