' Drives the toolbar and the account fields of the FKGN form: browsing documents by Bianhao or by
' voucher word and number, starting new documents or records, switching to edit or delete, and
' picking account codes for the debit and credit fields. Navigation shares three pieces of state:
' sBianHao holds the current document number, BHList holds the number list whose SelectedIndex
' drives the first, previous, next and last buttons, and iWorkState is set and then passed to
' WorkStateChange. After each FillDG reload, the first visible grid of dgvKuCun, dgvGongZi and
' dgvPZ is passed to dgvKuCun_CellEnter with a Nothing event argument. Account fields open a
' WELVIREN.FKXKM picker on right-click, check typed codes through FKF.FKF.getKMQM, and after
' validation may show up to five product pictures from a ProductPic table and folder.
Imports Freedom
Imports FKG
Imports System.Data.OleDb
Imports System.IO
Imports System.management

Partial Public Class FKGN
    Inherits System.Windows.Forms.Form

    Private Sub 显示_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 显示.Click
        ' Empty text means no document was chosen, so the handler returns without changing
        ' sBianHao, the grids or the buttons.
        If Me.cbFBianHao.Text = "" Then Exit Sub
        Me.sBianHao = Me.cbFBianHao.Text
        Me.FillDG(Me.cbFBianHao.Text)
        ' The combo's index is copied to BHList so that later previous and next steps continue
        ' from the shown document; this relies on both lists holding the same numbers in the same
        ' order.
        Me.BHList.SelectedIndex = Me.cbFBianHao.SelectedIndex
        ' Index 0 is the first document, so there is nothing before it and the first and previous
        ' buttons are turned off.
        If cbFBianHao.SelectedIndex = 0 Then
            上单.Enabled = False
            首单.Enabled = False
        Else
            上单.Enabled = True
            首单.Enabled = True
        End If
        ' The last item has index Count - 1; for example, with 5 numbers, index 4 turns off the
        ' next and last buttons.
        If Me.cbFBianHao.SelectedIndex = Me.cbFBianHao.Items.Count - 1 Then
            下单.Enabled = False
            尾单.Enabled = False
        Else
            下单.Enabled = True
            尾单.Enabled = True
        End If
        ' The grids are checked in the order KuCun, GongZi, PZ and only the first visible one is
        ' passed on; if none is visible, no call is made.
        If Me.dgvKuCun.Visible = True Then
            dgvKuCun_CellEnter(Me.dgvKuCun, Nothing)
        Else
            If Me.dgvGongZi.Visible = True Then
                dgvKuCun_CellEnter(dgvGongZi, Nothing)
            Else
                If Me.dgvPZ.Visible = True Then
                    dgvKuCun_CellEnter(dgvPZ, Nothing)
                End If
            End If
        End If
        ' Every browse handler ends in state 9 after loading, and WorkStateChange receives the
        ' same value that is stored in iWorkState.
        iWorkState = 9
        Me.WorkStateChange(iWorkState)
    End Sub

    ''' <summary>
    ''' The list is rebuilt every time the combo gains focus, so numbers saved since the last visit
    ''' appear. Clearing the text first means a stale number cannot be shown against the new list.
    ''' </summary>
    Private Sub cbFBianHao_Enter(sender As Object, e As System.EventArgs) Handles cbFBianHao.Enter
        Me.cbFBianHao.Text = ""
        Dim ds As DataSet
        ' Only numbers for this form's iGongnengID and the current year and month in myselfG are
        ' listed, only where 删除 is 'false', and they are sorted by bianhao.
        ds = mdb.ReaderOpen("select DISTINCT  Bianhao from jibencaozuo where A_GNSID=" + Me.iGongnengID.ToString + " and nian=" + myselfG.NianFen.ToString + " and Yue=" + myselfG.YueFen.ToString + " and 删除='false' order by bianhao")
        Me.cbFBianHao.ComboBox.DataSource = ds.Tables(0)
        ' Value and display both use the single query column, so the combo's Text is the document
        ' number itself.
        Me.cbFBianHao.ComboBox.ValueMember = ds.Tables(0).Columns(0).ColumnName
        Me.cbFBianHao.ComboBox.DisplayMember = ds.Tables(0).Columns(0).ColumnName
    End Sub

    Private Sub 显示凭证_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 显示凭证.Click
        ' Empty text means no voucher was chosen, so the handler returns at once.
        If Me.cbFPZHao.Text = "" Then Exit Sub
        Dim pzh As String
        Dim pzz As String
        Dim sArray() As String

        ' cbFPZHao_Enter builds each entry as word, four spaces, number. Collapsing the four
        ' spaces to one gives a single separator, so "X    12" becomes "X 12" and splits into "X"
        ' and "12".
        sArray = Split(Me.cbFPZHao.Text.Replace("    ", " "), " ")
        pzz = sArray(0)
        pzh = sArray(1)

        ' Val turns the number part into a numeric value for the query, and quotes in the voucher
        ' word are doubled. The first matching Bianhao for the current year and month becomes the
        ' current document; Rows(0) needs at least one matching row.
        Me.sBianHao = mdb.ReaderOpen("select top 1 Bianhao from jibencaozuo where pingzhengzi='" + pzz.Replace("'", "''") + "' and Pingzhenghao=" + Val(pzh).ToString + " and  nian=" + myselfG.NianFen.ToString + " and Yue=" + myselfG.YueFen.ToString).Tables(0).Rows(0).Item(0).ToString
        ' BHList's selection and the navigation buttons are left as they were; only the grid and
        ' the work state change.
        Me.FillDG(Me.sBianHao)
        If Me.dgvKuCun.Visible = True Then
            dgvKuCun_CellEnter(Me.dgvKuCun, Nothing)
        Else
            If Me.dgvGongZi.Visible = True Then
                dgvKuCun_CellEnter(dgvGongZi, Nothing)
            Else
                If Me.dgvPZ.Visible = True Then
                    dgvKuCun_CellEnter(dgvPZ, Nothing)
                End If
            End If
        End If

        iWorkState = 9
        Me.WorkStateChange(iWorkState)

    End Sub

    ''' <summary>
    ''' Same refresh-on-enter pattern as cbFPZHao's counterpart for Bianhao, but each entry joins
    ''' the voucher word and number with four spaces. Only positive voucher numbers are listed, only
    ''' where 删除 is 'false'.
    ''' </summary>
    Private Sub cbFPZHao_Enter(sender As Object, e As System.EventArgs) Handles cbFPZHao.Enter
        Me.cbFPZHao.Text = ""
        Dim ds As DataSet
        ' The cast to varchar lets SQL join the numeric voucher number to the text word.
        ds = mdb.ReaderOpen("select DISTINCT   pingzhengzi + '    ' + cast(pingzhenghao as varchar)  from jibencaozuo where A_GNSID=" + Me.iGongnengID.ToString + " and nian=" + myselfG.NianFen.ToString + " and   Yue=" + myselfG.YueFen.ToString + " and PingZhengHao>0 and 删除='false'")
        Me.cbFPZHao.ComboBox.DataSource = ds.Tables(0)
        Me.cbFPZHao.ComboBox.ValueMember = ds.Tables(0).Columns(0).ColumnName
        Me.cbFPZHao.ComboBox.DisplayMember = ds.Tables(0).Columns(0).ColumnName
    End Sub

    ''' <summary>
    ''' Starts a new document. HuanYuan(True) runs first so the fields are reset before the
    ''' generated values are written into them.
    ''' </summary>
    Private Sub 新增单证_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 新增单证.Click
        HuanYuan(True)
        ' The new number comes from FKF.FKF.AutoBianHao and is locked against editing, and
        ' sBianHao follows it so later record additions use the same number.
        Me.BianHao.Text = FKF.FKF.AutoBianHao(Me.BianHao.FKShuXing.Zhi)
        Me.sBianHao = Me.BianHao.Text
        Me.BianHao.ReadOnly = True
        Me.RefreshGongShi(Me.BianHao.Name)
        getMaxPzHao(Me.PingZhengZi.Text)
        ' The voucher number is IMaxPZHao plus one, read straight after getMaxPzHao for the
        ' current PingZhengZi; for example, a maximum of 7 gives 8.
        Me.PingZhengHao.Text = (Me.IMaxPZHao + 1).ToString
        Me.PingZhengHao.ReadOnly = True
        ' State 0 is set before the grid reload, and FillDG is called with "-1" instead of the new
        ' number.
        iWorkState = 0
        Me.WorkStateChange(iWorkState)
        Me.FillDG("-1")
        ' A new document is treated as lying after the saved list: previous and first work only if
        ' the list has items, while next and last are always off.
        If Me.BHList.Items.Count > 0 Then
            上单.Enabled = True
            首单.Enabled = True
        Else
            上单.Enabled = False
            首单.Enabled = False
        End If
        下单.Enabled = False
        尾单.Enabled = False
        tssZhuangtai.Text = "就绪"
        ' Index -1 marks "not in the list"; 上单_Click reads it as a jump to the last item, and
        ' 尾单_Click returns on it.
        Me.BHList.SelectedIndex = -1

    End Sub

    ''' <summary>
    ''' Adds a record to the current document: HuanYuan(False) resets the fields, then BianHao is
    ''' refilled from sBianHao and locked, and state 1 is set.
    ''' </summary>
    Private Sub 新增记录_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 新增记录.Click
        HuanYuan(False)
        Me.BianHao.Text = Me.sBianHao
        Me.BianHao.ReadOnly = True

        Me.PingZhengHao.ReadOnly = True

        iWorkState = 1
        Me.WorkStateChange(iWorkState)
    End Sub

    Private Sub 修改记录_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 修改记录.Click
        ' State 2 is the edit state; all control changes are left to WorkStateChange.
        iWorkState = 2
        Me.WorkStateChange(iWorkState)
    End Sub

    Private Sub 删除记录_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 删除记录.Click
        Dim j As Integer
        ' The shared connection is closed before the confirmation dialog appears.
        mdb.oleConnect.Close()
        j = MsgBox("请确认删除选定记录!", vbYesNo, "提示")
        If j = MsgBoxResult.Yes Then
            ' LoginState signals refusal through the form's own DialogResult; Abort ends the
            ' delete before any state change.
            Me.LoginState()
            If Me.DialogResult = Windows.Forms.DialogResult.Abort Then Exit Sub
            ' State 3 is set before CancelSave runs on iJiBenID. The same document is then
            ' reloaded and state 9 is restored.
            iWorkState = 3
            Me.CancelSave(Me.iJiBenID)

            Me.FillDG(Me.sBianHao)
            iWorkState = 9
            Me.WorkStateChange(iWorkState)


            If Me.dgvKuCun.Visible = True Then
                dgvKuCun_CellEnter(Me.dgvKuCun, Nothing)
            Else
                If Me.dgvGongZi.Visible = True Then
                    dgvKuCun_CellEnter(dgvGongZi, Nothing)
                Else
                    If Me.dgvPZ.Visible = True Then
                        dgvKuCun_CellEnter(dgvPZ, Nothing)
                    End If
                End If
            End If

        End If
    End Sub

    Private Sub 首单_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 首单.Click
        iWorkState = 9
        Me.WorkStateChange(iWorkState)

        ' The buttons are set before the empty check, so with no items all four are left off. With
        ' one item, next and last are off as well, because the first item is also the last.
        If Me.BHList.Items.Count > 1 Then
            下单.Enabled = True
            尾单.Enabled = True
        Else
            下单.Enabled = False
            尾单.Enabled = False
        End If
        上单.Enabled = False
        首单.Enabled = False
        ' With an empty list there is nothing to load, so the handler stops after the button and
        ' state changes.
        If Me.BHList.Items.Count = 0 Then Exit Sub
        Me.BHList.SelectedIndex = 0
        Me.sBianHao = Me.BHList.SelectedItem.ToString
        Me.FillDG(Me.sBianHao)
        If Me.dgvKuCun.Visible = True Then
            dgvKuCun_CellEnter(Me.dgvKuCun, Nothing)
        Else
            If Me.dgvGongZi.Visible = True Then
                dgvKuCun_CellEnter(dgvGongZi, Nothing)
            Else
                If Me.dgvPZ.Visible = True Then
                    dgvKuCun_CellEnter(dgvPZ, Nothing)
                End If
            End If
        End If
    End Sub

    Private Sub 上单_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 上单.Click
        ' Next and last are turned on whenever the list has more than one item, because stepping
        ' back always leaves something ahead.
        If Me.BHList.Items.Count > 1 Then
            下单.Enabled = True
            尾单.Enabled = True
        Else
            下单.Enabled = False
            尾单.Enabled = False
        End If

        iWorkState = 9
        Me.WorkStateChange(iWorkState)
        ' The handler returns when the list is empty or already on the first item; state 9 has
        ' already been applied. Or evaluates both tests, which is harmless here.
        If Me.BHList.Items.Count = 0 Or Me.BHList.SelectedIndex = 0 Then Exit Sub
        ' Coming from a new document (index -1) jumps to the last saved one. For example, with 5
        ' items index 4 is selected, and next and last are turned off because nothing follows.
        If Me.BHList.SelectedIndex = -1 Then
            Me.BHList.SelectedIndex = Me.BHList.Items.Count - 1
            下单.Enabled = False
            尾单.Enabled = False
        Else
            Me.BHList.SelectedIndex = Me.BHList.SelectedIndex - 1
        End If
        Me.sBianHao = Me.BHList.SelectedItem.ToString
        Me.FillDG(Me.sBianHao)
        ' The <= 0 test catches both a step that reaches the first item and a one-item list.
        If Me.BHList.SelectedIndex <= 0 Then
            上单.Enabled = False
            首单.Enabled = False
        End If
        If Me.dgvKuCun.Visible = True Then
            dgvKuCun_CellEnter(Me.dgvKuCun, Nothing)
        Else
            If Me.dgvGongZi.Visible = True Then
                dgvKuCun_CellEnter(dgvGongZi, Nothing)
            Else
                If Me.dgvPZ.Visible = True Then
                    dgvKuCun_CellEnter(dgvPZ, Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' No bounds check is made; the handler relies on 下单 being off at the last item. From index -1
    ''' the step lands on index 0.
    ''' </summary>
    Private Sub 下单_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 下单.Click
        上单.Enabled = True
        首单.Enabled = True
        iWorkState = 9
        Me.WorkStateChange(iWorkState)
        Me.BHList.SelectedIndex = Me.BHList.SelectedIndex + 1
        Me.sBianHao = Me.BHList.SelectedItem.ToString

        Me.FillDG(Me.sBianHao)
        ' Reaching Count - 1 turns next and last off; for example, with 3 items, moving from 1 to
        ' 2 ends there.
        If Me.BHList.SelectedIndex = Me.BHList.Items.Count - 1 Then
            下单.Enabled = False
            尾单.Enabled = False
        End If
        If Me.dgvKuCun.Visible = True Then
            dgvKuCun_CellEnter(Me.dgvKuCun, Nothing)
        Else
            If Me.dgvGongZi.Visible = True Then
                dgvKuCun_CellEnter(dgvGongZi, Nothing)
            Else
                If Me.dgvPZ.Visible = True Then
                    dgvKuCun_CellEnter(dgvPZ, Nothing)
                End If
            End If
        End If


    End Sub

    Private Sub 尾单_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 尾单.Click
        上单.Enabled = True
        首单.Enabled = True

        下单.Enabled = False
        尾单.Enabled = False
        iWorkState = 9
        Me.WorkStateChange(iWorkState)
        ' Returns when the list is empty, when the last item is already shown, or when a new
        ' document (index -1) is being entered, so the new document is not replaced.
        If Me.BHList.Items.Count = 0 Then Exit Sub
        If Me.BHList.SelectedIndex = Me.BHList.Items.Count - 1 Then Exit Sub
        If Me.BHList.SelectedIndex = -1 Then Exit Sub
        ' For example, with 5 items at index 2, index 4 is selected and that number is loaded.
        Me.BHList.SelectedIndex = Me.BHList.Items.Count - 1
        Me.sBianHao = Me.BHList.SelectedItem.ToString

        Me.FillDG(Me.sBianHao)
        If Me.dgvKuCun.Visible = True Then
            dgvKuCun_CellEnter(Me.dgvKuCun, Nothing)
        Else
            If Me.dgvGongZi.Visible = True Then
                dgvKuCun_CellEnter(dgvGongZi, Nothing)
            Else
                If Me.dgvPZ.Visible = True Then
                    dgvKuCun_CellEnter(dgvPZ, Nothing)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles both debit and credit account fields. Read-only fields ignore the mouse. Any button
    ''' focuses the field, and only a right click opens the picker.
    ''' </summary>
    Private Sub JieFangKeMu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DaiFangKeMu.MouseDown, JieFangKeMu.MouseDown
        If CType(sender, Freedom.FKTextBox).ReadOnly = True Then Exit Sub

        Me.ActiveControl = CType(sender, Control)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim sKm As WELVIREN.FKXKM
            Dim strTemp1 As String

            ' The sender's name decides which side's filter getKMTJ builds: True for the debit
            ' field, False for the credit field.
            If CType(sender, Freedom.FKTextBox).Name.ToLower = "jiefangkemu" Then
                strTemp1 = "(" + Me.getKMTJ(True) + ")"
            Else
                strTemp1 = "(" + Me.getKMTJ(False) + ")"
            End If
            ' A filter of "*" means no restriction, so it is replaced by the always-true condition
            ' "1=1".
            If strTemp1 = "(*)" Then
                sKm = New WELVIREN.FKXKM("1=1", True, False)
            Else
                sKm = New WELVIREN.FKXKM(strTemp1, True, False)
            End If
            ' The picker's sKey is seeded with the code taken from the field's current text.
            sKm.sKey = FKF.FKF.getKMDMfromQM(CType(sender, Freedom.FKTextBox).Text, " ")
            sKm.ShowDialog()
            Me.Refresh()
            Dim k As FKG.myselfG.KM = sKm.myKM
            ' An empty code from the picker clears the field. Otherwise the field gets "code
            ' name" with three spaces, and Tab moves focus on so the field's validation handlers
            ' run.
            If k.sKMDM = "" Then
                CType(sender, Freedom.FKTextBox).Text = ""
            Else
                CType(sender, Freedom.FKTextBox).Text = sKm.myKM.sKMDM + "   " + sKm.myKM.sKMMC
                My.Computer.Keyboard.SendKeys("{Tab}")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles both main-account fields. The picker is never filtered and uses the flags False,
    ''' True. A chosen account is written with its sKMQM rather than its sKMMC.
    ''' </summary>
    Private Sub JieFangZhuKemu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DaiFangZhuKeMu.MouseDown, JieFangZhuKemu.MouseDown
        If CType(sender, Freedom.FKTextBox).ReadOnly = True Then Exit Sub

        Me.ActiveControl = CType(sender, Control)
        If e.Button = Windows.Forms.MouseButtons.Right Then

            Dim sKm As WELVIREN.FKXKM


            sKm = New WELVIREN.FKXKM("1=1", False, True)

            sKm.ShowDialog()
            Me.Refresh()
            Dim k As FKG.myselfG.KM = sKm.myKM
            If k.sKMDM = "" Then
                CType(sender, Freedom.FKTextBox).Text = ""
            Else
                CType(sender, Freedom.FKTextBox).Text = sKm.myKM.sKMDM + "   " + sKm.myKM.sKMQM
                My.Computer.Keyboard.SendKeys("{Tab}")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Checks a typed debit main account. Empty text is accepted as it is.
    ''' </summary>
    Private Sub JieFangZhuKemu_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles JieFangZhuKemu.Validating
        Dim i As Integer
        Dim s As String
        Dim sKm As WELVIREN.FKXKM
        Dim SO As Freedom.FKTextBox
        SO = CType(sender, Freedom.FKTextBox)
        If SO.Text = "" Then Exit Sub
        i = SO.Text.IndexOf(" ")
        ' The code is the text before the first space; i <= 0 covers both no space (-1) and a
        ' leading space (0), in which case the whole text is used. For example, "1001   Cash"
        ' gives "1001".
        If i <= 0 Then s = SO.Text Else s = SO.Text.Substring(0, i)

        ' The field is overwritten with what getKMQM returns for that code, so a known code is
        ' shown in the lookup's format.
        SO.Text = FKF.FKF.getKMQM(" KMDM='" + s.Replace("'", "''") + "'", True)

        ' An empty result cancels validation, so focus stays, and opens the picker. If the picker
        ' is closed without a choice, the field stays empty and the next Validating passes at
        ' once.
        If SO.Text = "" Then
            e.Cancel = True
            sKm = New WELVIREN.FKXKM("1=1", False, True)

            sKm.ShowDialog()
            Me.Refresh()
            Dim k As FKG.myselfG.KM = sKm.myKM
            If k.sKMDM = "" Then
            Else
                SO.Text = sKm.myKM.sKMDM + "   " + sKm.myKM.sKMQM
                My.Computer.Keyboard.SendKeys("{Tab}")
            End If
        End If
        SO = Nothing
    End Sub


    ''' <summary>
    ''' Same check as JieFangZhuKemu_Validating, applied to the credit main account.
    ''' </summary>
    Private Sub DaiFangZhuKeMu_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles DaiFangZhuKeMu.Validating
        Dim i As Integer
        Dim s As String
        Dim sKm As WELVIREN.FKXKM
        Dim SO As Freedom.FKTextBox
        SO = CType(sender, Freedom.FKTextBox)
        If SO.Text = "" Then Exit Sub
        i = SO.Text.IndexOf(" ")
        If i <= 0 Then s = SO.Text Else s = SO.Text.Substring(0, i)

        SO.Text = FKF.FKF.getKMQM(" KMDM='" + s.Replace("'", "''") + "'", True)

        If SO.Text = "" Then
            e.Cancel = True
            sKm = New WELVIREN.FKXKM("1=1", False, True)

            sKm.ShowDialog()
            Me.Refresh()
            Dim k As FKG.myselfG.KM = sKm.myKM
            If k.sKMDM = "" Then
            Else
                SO.Text = sKm.myKM.sKMDM + "   " + sKm.myKM.sKMQM
                My.Computer.Keyboard.SendKeys("{Tab}")
            End If
        End If
        SO = Nothing
    End Sub

    Private Sub JieFangKeMu_TextChanged(sender As Object, e As System.EventArgs) Handles JieFangKeMu.TextChanged

    End Sub

    Private Sub JieFangKeMu_Validated(sender As Object, e As System.EventArgs) Handles JieFangKeMu.Validated

        ' YETS and RefreshGongShi run before the early exits, so they also run when the field is
        ' cleared. True with YETSJ selects the debit side.
        YETS(Me.JieFangKeMu.Text, True, My.Settings.YETSJ)
        Me.RefreshGongShi(CType(sender, Control).Name)
        If Me.JieFangKeMu.Text = "" Then Exit Sub
        ' Text without a space after at least one character is not in "code name" form, so no
        ' picture lookup is made.
        If Me.JieFangKeMu.Text.IndexOf(" ") <= 0 Then Exit Sub
        If Me.JieFangKeMu.ReadOnly Then
        End If
        ' Pictures are looked up only when the ProductPic table exists in the database reached
        ' through myselfG.asasR.
        If Me.bShowProductPic Then
            Dim ksl As DataSet
            Dim kscl As MDBReadWrite.MDBReadWrite
            Dim kmdm As String
            kmdm = FKF.FKF.getKMDMfromQM(Me.JieFangKeMu.Text, " ")
            kscl = New MDBReadWrite.MDBReadWrite(myselfG.asasR)
            If kscl.bExsit("SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[ProductPic]') AND type in (N'U')") Then
                ksl = kscl.Reader("select * from ProductPic where kmdm='" + kmdm.Replace("'", "''") + "' and (zt1<>'')")
                Dim sNewDm As String
                ' When no row matches, the code is replaced by FKF.FKF.getSJKM's result and the
                ' query is repeated without the zt1 filter. This continues until a row is found or
                ' the code is 7 characters or shorter.
                Do While ksl.Tables(0).Rows.Count = 0 And kmdm.Length > 7
                    ksl.Clear()
                    sNewDm = FKF.FKF.getSJKM(kmdm)
                    ksl = kscl.Reader("select * from ProductPic where kmdm='" + sNewDm.Replace("'", "''") + "'")
                    kmdm = sNewDm
                Loop
                If ksl.Tables(0).Rows.Count > 0 Then
                    Dim bExsit As Boolean = False
                    ' File names in ZT1 to ZT5 are relative to the ProductPic folder beside the
                    ' executable. Each empty name hides its box, and each filled one loads and
                    ' shows it.
                    If System.IO.Directory.Exists(My.Application.Info.DirectoryPath + "\ProductPic") Then
                        ' Any failure, such as a missing file, silently ends the remaining loads,
                        ' and boxes already set keep their state.
                        Try
                            Dim j As Integer
                            If ksl.Tables(0).Rows(0).Item("ZT1").ToString = "" Then
                                j = 0
                                Me.picZT1.Image = Nothing
                                picZT1.Hide()
                            Else
                                j = 1
                                Me.picZT1.Image = Image.FromFile(My.Application.Info.DirectoryPath + "\ProductPic\" + ksl.Tables(0).Rows(0).Item("ZT1").ToString)
                                picZT1.Show()

                                bExsit = True
                            End If

                            If ksl.Tables(0).Rows(0).Item("ZT2").ToString = "" Then

                                Me.picZT2.Image = Nothing
                                picZT2.Hide()

                            Else
                                j = 2
                                Me.picZT2.Image = Image.FromFile(My.Application.Info.DirectoryPath + "\ProductPic\" + ksl.Tables(0).Rows(0).Item("ZT2").ToString)
                                picZT2.Show()

                                bExsit = True
                            End If


                            If ksl.Tables(0).Rows(0).Item("ZT3").ToString = "" Then
                                Me.picZT3.Image = Nothing
                                picZT3.Hide()
                            Else
                                j = 3
                                Me.picZT3.Image = Image.FromFile(My.Application.Info.DirectoryPath + "\ProductPic\" + ksl.Tables(0).Rows(0).Item("ZT3").ToString)
                                picZT3.Show()

                                bExsit = True
                            End If


                            If ksl.Tables(0).Rows(0).Item("ZT4").ToString = "" Then
                                Me.picZT4.Image = Nothing
                                picZT4.Hide()
                            Else
                                j = 4
                                Me.picZT4.Image = Image.FromFile(My.Application.Info.DirectoryPath + "\ProductPic\" + ksl.Tables(0).Rows(0).Item("ZT4").ToString)
                                picZT4.Show()

                                bExsit = True
                            End If

                            If ksl.Tables(0).Rows(0).Item("ZT5").ToString = "" Then
                                Me.picZT5.Image = Nothing
                                picZT5.Hide()
                            Else
                                j = 5
                                Me.picZT5.Image = Image.FromFile(My.Application.Info.DirectoryPath + "\ProductPic\" + ksl.Tables(0).Rows(0).Item("ZT5").ToString)
                                picZT5.Show()

                                bExsit = True
                            End If


                        Catch ex As Exception

                        End Try
                    Else
                        ' A missing folder is created, and nothing is shown this time.
                        System.IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath + "\ProductPic")

                    End If
                End If
            End If
        End If
    End Sub

    Private Sub DaiFangKeMu_TextChanged(sender As Object, e As System.EventArgs) Handles DaiFangKeMu.TextChanged

    End Sub

    Private Sub DaiFangKeMu_Validated(sender As Object, e As System.EventArgs) Handles DaiFangKeMu.Validated
        ' Credit-side twin of JieFangKeMu_Validated: False and YETSD select the credit side.
        ' Unlike the debit handler, it also resizes the picture column.
        YETS(Me.DaiFangKeMu.Text, False, My.Settings.YETSD)
        Me.RefreshGongShi(CType(sender, Control).Name)
        If Me.DaiFangKeMu.Text = "" Then Exit Sub
        If Me.DaiFangKeMu.Text.IndexOf(" ") <= 0 Then Exit Sub
        If Me.DaiFangKeMu.ReadOnly Then
        End If
        If Me.bShowProductPic Then
            Dim ksl As DataSet
            Dim kscl As MDBReadWrite.MDBReadWrite
            Dim kmdm As String
            kmdm = FKF.FKF.getKMDMfromQM(Me.DaiFangKeMu.Text, " ")
            kscl = New MDBReadWrite.MDBReadWrite(myselfG.asasR)
            If kscl.bExsit("SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[ProductPic]') AND type in (N'U')") Then
                ksl = kscl.Reader("select * from ProductPic where kmdm='" + kmdm.Replace("'", "''") + "' and (zt1<>'')")
                Dim sNewDm As String
                ' Walks up to FKF.FKF.getSJKM's result in the same way as the debit handler until
                ' a row is found or the code is 7 characters or shorter.
                Do While ksl.Tables(0).Rows.Count = 0 And kmdm.Length > 7
                    ksl.Clear()
                    sNewDm = FKF.FKF.getSJKM(kmdm)
                    ksl = kscl.Reader("select * from ProductPic where kmdm='" + sNewDm.Replace("'", "''") + "'")
                    kmdm = sNewDm
                Loop
                If ksl.Tables(0).Rows.Count > 0 Then
                    Dim bExsit As Boolean = False
                    If System.IO.Directory.Exists(My.Application.Info.DirectoryPath + "\ProductPic") Then
                        Try
                            Dim j As Integer
                            If ksl.Tables(0).Rows(0).Item("ZT1").ToString = "" Then
                                j = 0
                                Me.picZT1.Image = Nothing
                                picZT1.Hide()
                            Else
                                j = 1
                                Me.picZT1.Image = Image.FromFile(My.Application.Info.DirectoryPath + "\ProductPic\" + ksl.Tables(0).Rows(0).Item("ZT1").ToString)
                                picZT1.Show()

                                bExsit = True
                            End If

                            If ksl.Tables(0).Rows(0).Item("ZT2").ToString = "" Then

                                Me.picZT2.Image = Nothing
                                picZT2.Hide()

                            Else
                                j = 2
                                Me.picZT2.Image = Image.FromFile(My.Application.Info.DirectoryPath + "\ProductPic\" + ksl.Tables(0).Rows(0).Item("ZT2").ToString)
                                picZT2.Show()

                                bExsit = True
                            End If


                            If ksl.Tables(0).Rows(0).Item("ZT3").ToString = "" Then
                                Me.picZT3.Image = Nothing
                                picZT3.Hide()
                            Else
                                j = 3
                                Me.picZT3.Image = Image.FromFile(My.Application.Info.DirectoryPath + "\ProductPic\" + ksl.Tables(0).Rows(0).Item("ZT3").ToString)
                                picZT3.Show()

                                bExsit = True
                            End If


                            If ksl.Tables(0).Rows(0).Item("ZT4").ToString = "" Then
                                Me.picZT4.Image = Nothing
                                picZT4.Hide()
                            Else
                                j = 4
                                Me.picZT4.Image = Image.FromFile(My.Application.Info.DirectoryPath + "\ProductPic\" + ksl.Tables(0).Rows(0).Item("ZT4").ToString)
                                picZT4.Show()

                                bExsit = True
                            End If

                            If ksl.Tables(0).Rows(0).Item("ZT5").ToString = "" Then
                                Me.picZT5.Image = Nothing
                                picZT5.Hide()
                            Else
                                j = 5
                                Me.picZT5.Image = Image.FromFile(My.Application.Info.DirectoryPath + "\ProductPic\" + ksl.Tables(0).Rows(0).Item("ZT5").ToString)
                                picZT5.Show()

                                bExsit = True
                            End If


                        Catch ex As Exception

                        End Try
                        ' bExsit is true if at least one of ZT1 to ZT5 loaded before any
                        ' exception; only then is column 0 of tlp widened to 180 and flpPic shown.
                        If bExsit Then
                            Me.tlp.ColumnStyles(0).Width = 180
                            Me.DispSize(False)
                            flpPic.Show()
                        End If
                    Else
                        System.IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath + "\ProductPic")

                    End If
                Else
                    ' With no picture row, the picture column is collapsed to width 0 and
                    ' DispSize(False) re-lays the form.
                    Me.tlp.ColumnStyles(0).Width = 0
                    Me.DispSize(False)

                End If
            Else
                ' Without the ProductPic table, the picture column is collapsed in the same way.
                Me.tlp.ColumnStyles(0).Width = 0
                Me.DispSize(False)

            End If
        End If
    End Sub
End Class
