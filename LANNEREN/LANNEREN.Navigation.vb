' Handles record navigation and account-code entry on the LANNEREN form. The 上单, 下单 and 尾单 buttons
' move the BHList selection, reset the work state to 9 through WorkStateChange, reload the grids
' with FillDG for the new sBianHao and then refresh whichever grid is visible. The account text
' boxes open a WELVIREN.FKXKM picker on right-click, filtered by a WHERE fragment from getKMTJ.
' Their Validating handlers turn typed text into "code   name" and reopen the picker, setting
' e.Cancel, whenever the lookup, isMJKM or prefix check fails; the chosen values land in the class
' fields KM1 and KM2. FillGB and SetGJLocation load saved control values and the window and
' toolstrip layout.
Imports Freedom
Imports FKF.FKF
Imports FKG.myselfG

Partial Public Class LANNEREN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enables 下单 and 尾单 only when the list has more than one item. iWorkState and WorkStateChange
    ''' run before the early exits, so the work state changes even when the selection cannot move.
    ''' </summary>
    Private Sub 上单_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 上单.Click
        If BHList.Items.Count > 1 Then
            下单.Enabled = True
            尾单.Enabled = True
        Else
            下单.Enabled = False
            尾单.Enabled = False
        End If
        iWorkState = 9

        WorkStateChange(iWorkState)

        ' Stops on an empty list or at the first item. With no selection (-1) and five items, the
        ' code jumps to index 4, the last item, instead of stepping back.
        If BHList.Items.Count = 0 Or BHList.SelectedIndex = 0 Then Exit Sub
        If BHList.SelectedIndex = -1 Then
            BHList.SelectedIndex = BHList.Items.Count - 1
        Else
            BHList.SelectedIndex = BHList.SelectedIndex - 1
        End If
        ' sBianHao is class state that FillDG reloads from; FillGB also sets it.
        sBianHao = BHList.SelectedItem.ToString()
        FillDG(sBianHao)
        If BHList.SelectedIndex <= 0 Then
            上单.Enabled = False
            首单.Enabled = False
        End If
        ' Only the first visible grid of the three is refreshed. It is passed as sender to the
        ' shared dgvKuCun_CellEnter handler with Nothing for the event args.
        If dgvKuCun.Visible = True Then
            dgvKuCun_CellEnter(dgvKuCun, Nothing)
        ElseIf dgvGongZi.Visible = True Then
            dgvKuCun_CellEnter(dgvGongZi, Nothing)
        ElseIf dgvPZ.Visible = True Then
            dgvKuCun_CellEnter(dgvPZ, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Unlike 上单, this does nothing when no item is selected; it needs an existing selection to
    ''' step forward from.
    ''' </summary>
    Private Sub 下单_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 下单.Click
        上单.Enabled = True
        首单.Enabled = True
        iWorkState = 9

        WorkStateChange(iWorkState)

        If BHList.Items.Count = 0 Then Exit Sub
        If BHList.SelectedIndex = BHList.Items.Count - 1 Then Exit Sub
        If BHList.SelectedIndex = -1 Then Exit Sub
        BHList.SelectedIndex = BHList.SelectedIndex + 1
        sBianHao = BHList.SelectedItem.ToString()
        FillDG(sBianHao)
        ' Example: with 3 items at index 1, the selection moves to 2, which equals Count - 1, so
        ' 下单 and 尾单 are disabled.
        If BHList.SelectedIndex = BHList.Items.Count - 1 Then
            下单.Enabled = False
            尾单.Enabled = False
        End If
        If dgvKuCun.Visible = True Then
            dgvKuCun_CellEnter(dgvKuCun, Nothing)
        ElseIf dgvGongZi.Visible = True Then
            dgvKuCun_CellEnter(dgvGongZi, Nothing)
        ElseIf dgvPZ.Visible = True Then
            dgvKuCun_CellEnter(dgvPZ, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Its own buttons are disabled before the checks, so they stay disabled even when the early
    ''' exits below are taken.
    ''' </summary>
    Private Sub 尾单_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 尾单.Click
        上单.Enabled = True
        首单.Enabled = True
        下单.Enabled = False
        尾单.Enabled = False
        iWorkState = 9

        WorkStateChange(iWorkState)
        If BHList.Items.Count = 0 Then Exit Sub
        If BHList.SelectedIndex = BHList.Items.Count - 1 Then Exit Sub
        If BHList.SelectedIndex = -1 Then Exit Sub
        BHList.SelectedIndex = BHList.Items.Count - 1
        sBianHao = BHList.SelectedItem.ToString()
        FillDG(sBianHao)
        If dgvKuCun.Visible = True Then
            dgvKuCun_CellEnter(dgvKuCun, Nothing)
        ElseIf dgvGongZi.Visible = True Then
            dgvKuCun_CellEnter(dgvGongZi, Nothing)
        ElseIf dgvPZ.Visible = True Then
            dgvKuCun_CellEnter(dgvPZ, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' One right-click picker shared by five boxes. Read-only boxes are ignored, and any mouse
    ''' button moves focus to the clicked box.
    ''' </summary>
    Private Sub JieFangKeMu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BeiYong3.MouseDown, Beiyong1.MouseDown, DaiFangKeMu.MouseDown, JieFangKeMu.MouseDown, BeiYong8.MouseDown
        If CType(sender, FKTextBox).ReadOnly = True Then Exit Sub


        Me.ActiveControl = sender

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim sTJ As String
            ' Only JieFangKeMu takes the JieFangZhuKemu-based filter; every other box here, the
            ' BeiYong ones included, takes the DaiFangZhuKeMu-based one.
            If (CType(sender, Control)).Name.ToLower = "JieFangKeMu".ToLower Then
                sTJ = "(" & getKMTJ(True) & ")"
            Else
                sTJ = "(" & getKMTJ(False) & ")"
            End If
            Dim fkxkm As WELVIREN.FKXKM
            ' getKMTJ returns "*" when nothing restricts the choice, so the wrapped "(*)" is
            ' replaced by "1=1", which matches every row.
            If sTJ = "(*)" Then
                fkxkm = New WELVIREN.FKXKM("1=1", True, True)
            Else
                fkxkm = New WELVIREN.FKXKM(sTJ, True, True)
            End If
            ' The picker's sKey is seeded with the code part of the current text.
            fkxkm.sKey = getKMDMfromQM(CType(sender, TextBox).Text, " ")
            fkxkm.ShowDialog()
            Me.Refresh()
            Dim myKM As FKG.myselfG.KM

            myKM = fkxkm.myKM

            ' An empty sKMDM after the dialog means nothing was chosen. Otherwise the text is
            ' written as code, three spaces and name, which is the format the Validating handlers
            ' split at the first space. The Tab then moves focus on and fires those handlers.
            If myKM.sKMDM = "" Then
                CType(sender, TextBox).Text = ""
            Else
                CType(sender, TextBox).Text = fkxkm.myKM.sKMDM & "   " & fkxkm.myKM.sKMMC
                My.Computer.Keyboard.SendKeys("{Tab}")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the handler above, the filter is KMDM like the raw FKShuXing.Zhi value with no "%"
    ''' appended. The result shows sKMQM rather than sKMMC.
    ''' </summary>
    Private Sub JieFangZhuKemu_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DaiFangZhuKeMu.MouseDown, JieFangZhuKemu.MouseDown
        If CType(sender, FKTextBox).ReadOnly = True Then Exit Sub
        Me.ActiveControl = sender

        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Doubling single quotes keeps the value inside the SQL string literal; the same
            ' pattern is used throughout this file.
            Dim fkxkm As New WELVIREN.FKXKM(" KMDM like '" & Replace(CType(sender, FKTextBox).FKShuXing.Zhi, "'", "''") & "'", False, True)
            fkxkm.ShowDialog()
            Me.Refresh()
            Dim myKM As FKG.myselfG.KM
            myKM = fkxkm.myKM

            If myKM.sKMDM = "" Then
                CType(sender, TextBox).Text = ""
            Else
                CType(sender, TextBox).Text = fkxkm.myKM.sKMDM & "   " & fkxkm.myKM.sKMQM
                My.Computer.Keyboard.SendKeys("{Tab}")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Takes the text before the first space, or the whole text when there is no space or it starts
    ''' with one. Example: "1002   name" gives j = 4 and km = "1002".
    ''' </summary>
    Private Sub JieFangZhuKemu_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles JieFangZhuKemu.Validating
        Dim I As FKTextBox = CType(sender, FKTextBox)
        If CType(I, TextBox).Text = "" Then Exit Sub
        Dim j As Integer = CType(I, TextBox).Text.IndexOf(" ")
        Dim km As String
        If j <= 0 Then
            km = CType(I, TextBox).Text
        Else
            km = CType(I, TextBox).Text.Substring(0, j)
        End If
        ' getKMQM's result replaces the text. An empty result means no match, so focus is held and
        ' an unfiltered picker opens.
        CType(I, TextBox).Text = getKMQM(" KMDM='" & Replace(km, "'", "''") & "'", True)
        If CType(I, TextBox).Text = "" Then
            e.Cancel = True
            Dim fkxkm As New WELVIREN.FKXKM("1=1", False, True)
            fkxkm.ShowDialog()
            Me.Refresh()
            Dim myKM As FKG.myselfG.KM
            myKM = fkxkm.myKM
            ' On cancel the box is left empty with e.Cancel set. The next attempt to leave finds
            ' empty text and exits at the top, so focus can then move.
            If myKM.sKMDM = "" Then
            Else
                CType(I, TextBox).Text = fkxkm.myKM.sKMDM & "   " & fkxkm.myKM.sKMQM
                My.Computer.Keyboard.SendKeys("{Tab}")
            End If
        End If
        I = Nothing
    End Sub

    ''' <summary>
    ''' Same flow as JieFangZhuKemu_Validating, except the fallback picker is filtered by
    ''' DaiFangZhuKeMu's FKShuXing.Zhi pattern instead of "1=1".
    ''' </summary>
    Private Sub DaiFangZhuKeMu_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles DaiFangZhuKeMu.Validating
        Dim I As FKTextBox = CType(sender, FKTextBox)
        If CType(I, TextBox).Text = "" Then Exit Sub
        Dim j As Integer = CType(I, TextBox).Text.IndexOf(" ")
        Dim km As String
        If j <= 0 Then
            km = CType(I, TextBox).Text
        Else
            km = CType(I, TextBox).Text.Substring(0, j)
        End If
        CType(I, TextBox).Text = getKMQM(" KMDM='" & Replace(km, "'", "''") & "'", True)
        If CType(I, TextBox).Text = "" Then
            e.Cancel = True
            Dim fkxkm As New WELVIREN.FKXKM(" KMDM like '" & Replace(DaiFangZhuKeMu.FKShuXing.Zhi, "'", "''") & "'", False, True)
            fkxkm.ShowDialog()
            Me.Refresh()
            Dim myKM As FKG.myselfG.KM
            myKM = fkxkm.myKM
            If myKM.sKMDM = "" Then
            Else
                CType(I, TextBox).Text = fkxkm.myKM.sKMDM & "   " & fkxkm.myKM.sKMQM
                My.Computer.Keyboard.SendKeys("{Tab}")
            End If
        End If
        I = Nothing
    End Sub


    ''' <summary>
    ''' Runs only after validation has let focus go; RefreshGongShi is keyed by the control name.
    ''' </summary>
    Private Sub JieFangKeMu_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles JieFangKeMu.Validated
        RefreshGongShi(CType(sender, Control).Name)
    End Sub

    Private Sub DaiFangKeMu_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles DaiFangKeMu.Validated
        RefreshGongShi(CType(sender, Control).Name)
    End Sub


    ''' <summary>
    ''' Builds the picker's WHERE fragment for the JieFangZhuKemu side (True) or the DaiFangZhuKeMu
    ''' side (False). Each comma-separated item of FKShuXing.Zhi becomes an OR-joined prefix match.
    ''' Example: Zhi "10, 12" loses its spaces and yields " KMDM like '10%'  or KMDM like '12%' ".
    ''' </summary>
    Private Function getKMTJ(ByVal JorD As Boolean) As String
        Dim i As Integer
        Dim km As String
        Dim sTJ As String = ""
        Dim sTJArr() As String
        If JorD = True Then
            If JieFangZhuKemu.FKShuXing.Zhi = "" Then
                ' An empty Zhi skips the list and goes straight to the text check.
                GoTo 1
            End If
            sTJArr = CType(Split(CType(JieFangZhuKemu, FKTextBox).FKShuXing.Zhi.Replace(" ", ""), ","), String())
            For i = 0 To sTJArr.Length - 1
                km = sTJArr(i)
                If sTJ = "" Then
                    sTJ = sTJ & " KMDM like '" & Replace(km, "'", "''") & "%'"
                Else
                    sTJ = sTJ & "  or KMDM like '" & Replace(km, "'", "''") & "%' "
                End If
            Next
1:
            ' Text in the box overrides the list when it contains a space after position 0; the
            ' whole condition then becomes a prefix match on its code. Empty text with no list
            ' gives "*". Text without such a space keeps the list condition, which may be empty.
            If CType(JieFangZhuKemu, TextBox).Text = "" Then
                If sTJ = "" Then
                    sTJ = "*"
                End If
            Else
                If CType(JieFangZhuKemu, TextBox).Text.IndexOf(" ") > 0 Then
                    sTJ = " KMDM like '" & Replace(getKMDMfromQM(CType(JieFangZhuKemu, TextBox).Text, " "), "'", "''") & "%'"
                End If
            End If
        Else
            ' Mirror of the branch above, driven by DaiFangZhuKeMu.
            If DaiFangZhuKeMu.FKShuXing.Zhi = "" Then
                GoTo 2
            End If
            sTJArr = CType(Split(CType(DaiFangZhuKeMu, FKTextBox).FKShuXing.Zhi.Replace(" ", ""), ","), String())
            For i = 0 To sTJArr.Length - 1
                km = sTJArr(i)
                If sTJ = "" Then
                    sTJ = sTJ & " KMDM like '" & Replace(km, "'", "''") & "%'"
                Else
                    sTJ = sTJ & "  or KMDM like '" & Replace(km, "'", "''") & "%' "
                End If
            Next
2:
            If CType(DaiFangZhuKeMu, TextBox).Text = "" Then
                If sTJ = "" Then
                    sTJ = "*"
                End If
            Else
                If CType(DaiFangZhuKeMu, TextBox).Text.IndexOf(" ") > 0 Then
                    sTJ = " KMDM like '" & Replace(getKMDMfromQM(CType(DaiFangZhuKeMu, TextBox).Text, " "), "'", "''") & "%'"
                End If
            End If
        End If
        Return sTJ
    End Function

    ''' <summary>
    ''' Up to three checks can each reopen the same picker with e.Cancel set: an empty getKMMC
    ''' lookup, isMJKM returning False, and a code that does not start with JieFangZhuKemu's code.
    ''' The picker is built before the empty-text exit, so every re-prompt shares one filter and
    ''' sKey.
    ''' </summary>
    Private Sub JieFangKeMu_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles JieFangKeMu.Validating
        Dim KMTJ As String = ""
        KMTJ = "(" & getKMTJ(True) & ")"
        Dim fkxkm As WELVIREN.FKXKM
        If KMTJ = "(*)" Then
            fkxkm = New WELVIREN.FKXKM("1=1", True, True)
        Else
            fkxkm = New WELVIREN.FKXKM(KMTJ, True, True)
        End If

        Dim I As FKTextBox = CType(sender, FKTextBox)
        If CType(I, TextBox).Text = "" Then Exit Sub
        Dim km2 As String
        ' getKMMC receives an exact KMDM match on the code part of the text.
        km2 = getKMDMFromKMQC(CType(I, TextBox).Text)
        fkxkm.sKey = getKMDMfromQM(CType(I, TextBox).Text, " ")
        CType(I, TextBox).Text = getKMMC(" KMDM='" & Replace(km2, "'", "''") & "'", True)
        If CType(I, TextBox).Text = "" Then
            e.Cancel = True
            fkxkm.ShowDialog()
            Me.Refresh()
            ' KM1 takes the dialog result. An empty code clears the box and exits with e.Cancel
            ' still set.
            KM1 = fkxkm.myKM
            If KM1.sKMDM = "" Then
                CType(I, TextBox).Text = ""
                Exit Sub
            Else
                CType(I, TextBox).Text = KM1.sKMDM & "   " & KM1.sKMMC
                My.Computer.Keyboard.SendKeys("{Tab}")
            End If
        End If
        ' KM1.sKMDM is re-derived from the box text, so the later checks use the code whether or
        ' not the dialog ran.
        KM1.sKMDM = getKMDMFromKMQC(CType(I, TextBox).Text)

        If isMJKM(KM1.sKMDM) = True Then
        Else
            e.Cancel = True
            fkxkm.ShowDialog()
            Me.Refresh()
            KM1 = fkxkm.myKM
            If KM1.sKMDM = "" Then
                CType(I, TextBox).Text = ""
                Exit Sub
            Else
                CType(I, TextBox).Text = KM1.sKMDM & "   " & KM1.sKMMC
                My.Computer.Keyboard.SendKeys("{Tab}")
            End If
        End If
        ' The prefix check runs only when JieFangZhuKemu has text. Example: with "1002   name"
        ' there, the prefix is "1002"; code "100201" passes and "1122" reopens the picker.
        If JieFangZhuKemu.Text = "" Then
            GoTo 3
        End If
        If KM1.sKMDM.StartsWith(getKMDMfromQM(JieFangZhuKemu.Text, " ")) Then
        Else
            e.Cancel = True
            fkxkm.ShowDialog()
            Me.Refresh()
            KM1 = fkxkm.myKM
            If KM1.sKMDM = "" Then
                CType(I, TextBox).Text = ""
                Exit Sub
            Else
                CType(I, TextBox).Text = KM1.sKMDM & "   " & KM1.sKMMC
                My.Computer.Keyboard.SendKeys("{Tab}")
            End If
        End If
3:
        ' When DanWei's Zhi is "借方单位", the label shows the first cell of V_KM(code & ",SLDW,0")
        ' and is cleared for an empty box. "贷方单位" leaves the label to DaiFangKeMu_Validating, and
        ' any other Zhi value is shown as it is.
        If DanWei.FKShuXing.Zhi = "借方单位" Then
            If CType(I, TextBox).Text = "" Then
                CType(DanWei, Label).Text = ""
            Else
                Dim dtR As DataSet = V_KM(KM1.sKMDM & ",SLDW,0")
                CType(DanWei, Label).Text = CType(dtR.Tables(0).Rows(0)(0), String)
            End If
        ElseIf DanWei.FKShuXing.Zhi = "贷方单位" Then
        Else
            CType(DanWei, Label).Text = DanWei.FKShuXing.Zhi
        End If
        I = Nothing
    End Sub

    ''' <summary>
    ''' Returns the text before the first space, or the whole string when there is no space or it
    ''' starts with one.
    ''' </summary>
    Private Function getKMDMFromKMQC(ByVal sKMQM As String) As String
        Dim km As String = ""
        Dim i As Integer

        i = sKMQM.IndexOf(" ")
        If i <= 0 Then
            km = sKMQM
        Else
            km = sKMQM.Substring(0, i)
        End If
        Return km
    End Function

    ''' <summary>
    ''' Mirror of JieFangKeMu_Validating for DaiFangKeMu and three BeiYong boxes. It fills KM2,
    ''' checks the prefix against DaiFangZhuKeMu and sets DanWei only for "贷方单位".
    ''' </summary>
    Private Sub DaiFangKeMu_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles BeiYong3.Validating, Beiyong1.Validating, DaiFangKeMu.Validating, BeiYong8.Validating
        Dim KMTJ As String = ""
        KMTJ = "(" & getKMTJ(False) & ")"
        Dim fkxkm As WELVIREN.FKXKM
        If KMTJ = "(*)" Then
            fkxkm = New WELVIREN.FKXKM("1=1", True, True)
        Else
            fkxkm = New WELVIREN.FKXKM(KMTJ, True, True)
        End If

        Dim I As FKTextBox = CType(sender, FKTextBox)
        If CType(I, TextBox).Text = "" Then Exit Sub
        Dim km1 As String
        km1 = getKMDMFromKMQC(CType(I, TextBox).Text)
        fkxkm.sKey = getKMDMfromQM(CType(I, TextBox).Text, " ")
        CType(I, TextBox).Text = getKMMC(" KMDM='" & Replace(km1, "'", "''") & "'", True)
        If CType(I, TextBox).Text = "" Then
            e.Cancel = True
            fkxkm.ShowDialog()
            Me.Refresh()
            KM2 = fkxkm.myKM
            If KM2.sKMDM = "" Then
                CType(I, TextBox).Text = ""
                Exit Sub
            Else
                CType(I, TextBox).Text = KM2.sKMDM & "   " & KM2.sKMMC
                My.Computer.Keyboard.SendKeys("{Tab}")
            End If
        End If
        KM2.sKMDM = getKMDMFromKMQC(CType(I, TextBox).Text)

        If isMJKM(KM2.sKMDM) = True Then
        Else
            e.Cancel = True
            fkxkm.ShowDialog()
            Me.Refresh()
            KM2 = fkxkm.myKM
            If KM2.sKMDM = "" Then
                CType(I, TextBox).Text = ""
                Exit Sub
            Else
                CType(I, TextBox).Text = KM2.sKMDM & "   " & KM2.sKMMC
                My.Computer.Keyboard.SendKeys("{Tab}")
            End If
        End If
        ' Guards the StartsWith call below against a Nothing code.
        If IsNothing(KM2.sKMDM) Then Exit Sub
        If DaiFangZhuKeMu.Text = "" Then
            GoTo 4
        End If
        If KM2.sKMDM.StartsWith(getKMDMfromQM(DaiFangZhuKeMu.Text, " ")) Then
        Else
            e.Cancel = True
            fkxkm.ShowDialog()
            Me.Refresh()
            KM2 = fkxkm.myKM
            If KM2.sKMDM = "" Then
                CType(I, TextBox).Text = ""
                Exit Sub
            Else
                CType(I, TextBox).Text = KM2.sKMDM & "   " & KM2.sKMMC
                My.Computer.Keyboard.SendKeys("{Tab}")
            End If
        End If
4:
        If DanWei.FKShuXing.Zhi = "借方单位" Then
        ElseIf DanWei.FKShuXing.Zhi = "贷方单位" Then
            If CType(I, TextBox).Text = "" Then
                CType(DanWei, Label).Text = ""
            Else
                Dim dtR As DataSet = V_KM(KM2.sKMDM & ",SLDW,0")
                CType(DanWei, Label).Text = CType(dtR.Tables(0).Rows(0)(0), String)
            End If
        Else
            CType(DanWei, Label).Text = DanWei.FKShuXing.Zhi
        End If
        I = Nothing
    End Sub

    ''' <summary>
    ''' Limits RiQi to the month in NianFen and YueFen: MinDate is its first day, and MaxDate is
    ''' that date plus one month minus one day, the month's last day.
    ''' </summary>
    Private Sub RiQi_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles RiQi.Enter
        RiQi.MinDate = CDate(" " & NianFen & "-" & YueFen & "-1")
        RiQi.MaxDate = RiQi.MinDate.AddMonths(1).AddDays(-1)
    End Sub

    ''' <summary>
    ''' Reads the JiBenCaoZuo row whose A_ID equals iJiBenID and copies into each control in
    ''' gbSelect the column with the same name. The control's type name picks how the value is
    ''' assigned.
    ''' </summary>
    Private Sub FillGB()
        Dim oMDB As New MDBReadWrite.MDBReadWrite(asasR)
        Dim DS As DataSet = oMDB.Reader("select * from JiBenCaoZuo where A_ID ='" & Replace(iJiBenID, "'", "''") & "'")
        If IsNothing(DS) = True Then Exit Sub
        Dim oObj As Control
        Dim fkB As FKTextBox
        For Each oObj In gbSelect.Controls
            Select Case oObj.GetType.Name
                ' Among labels only DanWei is filled.
                Case "FKLable"
                    If oObj.Name = "DanWei" Then
                        CType(oObj, FKLable).Text = CType(DS.Tables(0).Rows(0)(oObj.Name), String)
                    End If

                Case "FKTextBox"
                    fkB = CType(oObj, Global.Freedom.FKTextBox)
                    ' Only text boxes catch a failed read (a missing column or a value that cannot
                    ' convert) and fall back to empty text.
                    Try
                        fkB.Text = CType(DS.Tables(0).Rows(0)(oObj.Name), String)

                    Catch ex As Exception
                        fkB.Text = ""
                    End Try
                    fkB = Nothing
                Case "FKComboBox"
                    Dim fkCB As FKComboBox = CType(oObj, FKComboBox)
                    fkCB.Text = DS.Tables(0).Rows(0)(oObj.Name)
                    fkCB = Nothing
                Case "FKDateTimePicker"
                    Dim fkdtp As FKDateTimePicker = CType(oObj, FKDateTimePicker)
                    fkdtp.Text = CType(DS.Tables(0).Rows(0)(oObj.Name), String)
                    fkdtp = Nothing
                ' PictureBox controls are skipped; any other type not listed raises a message box.
                Case "PictureBox"
                Case Else
                    MsgBox("意外的控件类型")
            End Select
        Next
        ' Takes sBianHao from the loaded BianHao box so later FillDG calls use this record.
        sBianHao = BianHao.Text
    End Sub

    ''' <summary>
    ''' Restores the saved window position and size. Each of GJ1–GJ4 is then joined to the toolstrip
    ''' panel named by its GJnP setting, at the row number held in its GJn setting. A value other
    ''' than Top, Right, Left or Bottom leaves that strip where it is.
    ''' </summary>
    Private Sub SetGJLocation()
        Me.Location = My.MySettings.Default.FormLocation
        Me.Size = My.MySettings.Default.FormSize
        Dim i As String
        i = My.MySettings.Default.GJ1P
        If i = "Top" Then
            tsc.TopToolStripPanel.Join(Me.GJ1, My.MySettings.Default.GJ1)
        ElseIf i = "Right" Then
            tsc.RightToolStripPanel.Join(Me.GJ1, My.MySettings.Default.GJ1)
        ElseIf i = "Left" Then
            tsc.LeftToolStripPanel.Join(Me.GJ1, My.MySettings.Default.GJ1)
        ElseIf i = "Bottom" Then
            tsc.BottomToolStripPanel.Join(Me.GJ1, My.MySettings.Default.GJ1)
        End If
        i = My.MySettings.Default.GJ2P
        If i = "Top" Then
            tsc.TopToolStripPanel.Join(Me.GJ2, My.MySettings.Default.GJ2)
        ElseIf i = "Right" Then
            tsc.RightToolStripPanel.Join(Me.GJ2, My.MySettings.Default.GJ2)
        ElseIf i = "Left" Then
            tsc.LeftToolStripPanel.Join(Me.GJ2, My.MySettings.Default.GJ2)
        ElseIf i = "Bottom" Then
            tsc.BottomToolStripPanel.Join(Me.GJ2, My.MySettings.Default.GJ2)
        End If
        i = My.MySettings.Default.GJ3P
        If i = "Top" Then
            tsc.TopToolStripPanel.Join(Me.GJ3, My.MySettings.Default.GJ3)
        ElseIf i = "Right" Then
            tsc.RightToolStripPanel.Join(Me.GJ3, My.MySettings.Default.GJ3)
        ElseIf i = "Left" Then
            tsc.LeftToolStripPanel.Join(Me.GJ3, My.MySettings.Default.GJ3)
        ElseIf i = "Bottom" Then
            tsc.BottomToolStripPanel.Join(Me.GJ3, My.MySettings.Default.GJ3)
        End If
        i = My.MySettings.Default.GJ4P
        If i = "Top" Then
            tsc.TopToolStripPanel.Join(Me.GJ4, My.MySettings.Default.GJ4)
        ElseIf i = "Right" Then
            tsc.RightToolStripPanel.Join(Me.GJ4, My.MySettings.Default.GJ4)
        ElseIf i = "Left" Then
            tsc.LeftToolStripPanel.Join(Me.GJ4, My.MySettings.Default.GJ4)
        ElseIf i = "Bottom" Then
            tsc.BottomToolStripPanel.Join(Me.GJ4, My.MySettings.Default.GJ4)
        End If

    End Sub


End Class
