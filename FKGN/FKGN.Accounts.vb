' Drives a bookkeeping entry form. The debit and credit account boxes are checked on Validating
' against a KMDM filter that getKMTJ builds from the matching parent account box. When a code is
' unknown, fails isMJKM, or lies outside the parent prefix, the FKXKM picker opens and its choice
' goes into the shared KM1 or KM2. Entering a grid row sets iJiBenID, and FillGB then loads that
' JiBenCaoZuo record into gbSelect. The form location and the positions of toolbars GJ1–GJ4 are
' saved to My.Settings on closing and restored by SetGJLocation.
Imports System.Data.OleDb
Imports mdb = MDBReadWrite.MDBReadWrite
Imports WELVIREN
Imports Freedom
Imports FKF.FKF
Imports FKG
Imports System.Runtime.InteropServices

Partial Public Class FKGN
    Inherits System.Windows.Forms.Form

#Region "JIEFANGKEMU"


    ''' <summary>
    ''' Builds a SQL condition for the debit (True) or credit (False) side. Zhi "101, 102" loses its
    ''' spaces and splits to give " KMDM like '101%'  or KMDM like '102%' ". Parent text with a
    ''' space after its first character replaces this with one prefix test. Empty text with no Zhi
    ''' entries gives "*", which callers read as no restriction. Non-empty text without such a space
    ''' keeps the Zhi result, even an empty one.
    ''' </summary>
    Private Function getKMTJ(ByVal JorD As Boolean) As String
        Dim sKMTJJiFang() As String
        Dim sKMTJDaiFang() As String
        Dim sKMTJ As String = ""
        If JorD = True Then
            If JieFangZhuKemu.FKShuXing.Zhi = "" Then

            Else
                ' Spaces are stripped before splitting so each entry is a bare prefix. Single
                ' quotes are doubled to keep each value inside its SQL literal.
                sKMTJJiFang = Split(JieFangZhuKemu.FKShuXing.Zhi.Replace(" ", ""), ",")
                Dim i As Integer
                For i = 0 To sKMTJJiFang.Length - 1
                    If sKMTJ = "" Then
                        sKMTJ = sKMTJ & " KMDM like '" & Replace(sKMTJJiFang(i), "'", "''") & "%'"
                    Else
                        sKMTJ = sKMTJ & "  or KMDM like '" & Replace(sKMTJJiFang(i), "'", "''") & "%' "
                    End If
                Next
            End If
            If JieFangZhuKemu.Text = "" Then
                If sKMTJ = "" Then sKMTJ = "*"
            Else
                ' IndexOf > 0 requires at least one character before the space. Text with no
                ' space, or one that begins with a space, leaves the Zhi-based filter unchanged.
                If JieFangZhuKemu.Text.IndexOf(" ") > 0 Then
                    sKMTJ = " KMDM like '" & Replace(getKMDMfromQM(JieFangZhuKemu.Text, " "), "'", "''") & "%'"
                End If
            End If

        Else

            If DaiFangZhuKeMu.FKShuXing.Zhi = "" Then

            Else
                sKMTJDaiFang = Split(DaiFangZhuKeMu.FKShuXing.Zhi.Replace(" ", ""), ",")
                Dim i As Integer
                For i = 0 To sKMTJDaiFang.Length - 1
                    If sKMTJ = "" Then
                        sKMTJ = sKMTJ & " KMDM like '" & Replace(sKMTJDaiFang(i), "'", "''") & "%'"
                    Else
                        sKMTJ = sKMTJ & "  or KMDM like '" & Replace(sKMTJDaiFang(i), "'", "''") & "%' "
                    End If
                Next
            End If

            If DaiFangZhuKeMu.Text = "" Then
                If sKMTJ = "" Then sKMTJ = "*"
            Else
                If DaiFangZhuKeMu.Text.IndexOf(" ") > 0 Then
                    sKMTJ = " KMDM like '" & Replace(getKMDMfromQM(DaiFangZhuKeMu.Text, " "), "'", "''") & "%'"
                End If
            End If
        End If
        Return sKMTJ
    End Function

    Private Sub JieFangKeMu_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles JieFangKeMu.Validating
        Dim sKMTJ As String = ""
        ' The condition is wrapped in parentheses so its OR terms stay grouped. "(*)" is the
        ' no-restriction case and becomes "1=1" for the picker.
        sKMTJ = "(" & getKMTJ(True) & ")"

        Dim welviren As FKXKM
        If sKMTJ = "(*)" Then
            welviren = New FKXKM("1=1", True, False)
        Else
            welviren = New FKXKM(sKMTJ, True, False)
        End If
        ' The picker is created before the Try so the Finally disposes it on every exit, including
        ' the early Exit Sub statements.
        Try
        Dim sKMDM As String
        With CType(sender, Freedom.FKTextBox)
            If .Text = "" Then Exit Sub
            sKMDM = getKMDMFromKMQC(.Text)
            ' The code typed before the first space is handed to the picker as its sKey before any
            ' check can open it.
            welviren.sKey = getKMDMfromQM(.Text, " ")
            ' The text becomes the name getKMMC finds for the exact code. An empty result means no
            ' such account, so the picker is shown.
            .Text = getKMMC(" KMDM='" & Replace(sKMDM, "'", "''") & "'", True)
            ' Cancelling keeps focus in the box while the picker is open. An empty picker code
            ' clears the box. Otherwise the box shows code plus name, and Tab is sent to move on.
            If .Text = "" Then
                e.Cancel = True
                welviren.ShowDialog()
                Me.Refresh()
                KM1 = welviren.myKM
                If KM1.sKMDM = "" Then
                    .Text = ""
                    Exit Sub
                End If
                .Text = KM1.sKMDM & "   " & KM1.sKMMC
                My.Computer.Keyboard.SendKeys("{Tab}")
            End If

            ' After existence, two more checks run in order, each able to reopen the picker:
            ' isMJKM must accept the code, then the code must fall under the debit parent account.
            KM1.sKMDM = getKMDMFromKMQC(.Text)
            If isMJKM(KM1.sKMDM) = True Then

            Else
                e.Cancel = True
                welviren.ShowDialog()
                Me.Refresh()
                KM1 = welviren.myKM
                If KM1.sKMDM = "" Then
                    .Text = ""
                    Exit Sub
                End If
                .Text = KM1.sKMDM & "   " & KM1.sKMMC
                My.Computer.Keyboard.SendKeys("{Tab}")
            End If

            If JieFangZhuKemu.Text = "" Then

            Else
                ' The chosen code must start with the code getKMDMfromQM takes from the parent
                ' text. An empty parent text skips this check.
                If KM1.sKMDM.StartsWith(getKMDMfromQM(JieFangZhuKemu.Text, " ")) Then

                Else
                    e.Cancel = True
                    welviren.ShowDialog()
                    Me.Refresh()
                    KM1 = welviren.myKM

                    If KM1.sKMDM = "" Then
                        .Text = ""
                        Exit Sub
                    End If

                    .Text = KM1.sKMDM & "   " & KM1.sKMMC
                    My.Computer.Keyboard.SendKeys("{Tab}")
                End If
            End If

        End With
        ' DanWei depends on its Zhi. With "借方单位", DanWei takes the first cell V_KM returns for
        ' "code,SLDW,0", or is cleared when the box is empty. With "贷方单位", the credit handler sets
        ' it instead. Any other Zhi is copied as the text.
        If DanWei.FKShuXing.Zhi = "借方单位" Then
            If CType(sender, Freedom.FKTextBox).Text = "" Then
                DanWei.Text = ""
            Else
                DanWei.Text = V_KM(KM1.sKMDM & ",SLDW,0").Tables(0).Rows(0).Item(0)

            End If
        Else
            If DanWei.FKShuXing.Zhi = "贷方单位" Then

            Else
                DanWei.Text = DanWei.FKShuXing.Zhi
            End If

        End If

        Finally
            welviren.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Returns the text before the first space: "1001   X" gives "1001". With no space, or a space
    ''' at index 0, the whole string comes back.
    ''' </summary>
    Private Function getKMDMFromKMQC(ByVal sKMQM As String) As String
        Dim sKMDM As String = ""
        Dim iblank As Integer
        iblank = sKMQM.IndexOf(" ")
        If iblank <= 0 Then
            sKMDM = sKMQM
        Else
            sKMDM = sKMQM.Substring(0, iblank)
        End If
        Return sKMDM
    End Function
#End Region
#Region "DAIFANGKEMU"
    ''' <summary>
    ''' Mirrors the debit handler, but uses KM2, DaiFangZhuKeMu and getKMTJ(False), and fills DanWei
    ''' only when its Zhi is "贷方单位".
    ''' </summary>
    Private Sub DaiFangKeMu_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles DaiFangKeMu.Validating
        Dim sKMTJ As String = ""
        sKMTJ = "(" & getKMTJ(False) & ")"

        Dim welviren As FKXKM
        If sKMTJ = "(*)" Then
            welviren = New FKXKM("1=1", True, False)
        Else
            welviren = New FKXKM(sKMTJ, True, False)
        End If
        Try
        Dim sKMDM As String
        With CType(sender, Freedom.FKTextBox)
            If .Text = "" Then Exit Sub
            sKMDM = getKMDMFromKMQC(.Text)
            welviren.sKey = getKMDMfromQM(.Text, " ")
            .Text = getKMMC(" KMDM='" & Replace(sKMDM, "'", "''") & "'", True)
            If .Text = "" Then
                e.Cancel = True
                welviren.ShowDialog()
                Me.Refresh()
                KM2 = welviren.myKM
                If KM2.sKMDM = "" Then
                    .Text = ""
                    Exit Sub
                End If
                .Text = KM2.sKMDM & "   " & KM2.sKMMC
                My.Computer.Keyboard.SendKeys("{Tab}")
            End If
            KM2.sKMDM = getKMDMFromKMQC(.Text)
            If isMJKM(KM2.sKMDM) = True Then

            Else
                e.Cancel = True
                welviren.ShowDialog()
                Me.Refresh()
                KM2 = welviren.myKM
                If KM2.sKMDM = "" Then
                    .Text = ""
                    Exit Sub
                End If
                .Text = KM2.sKMDM & "   " & KM2.sKMMC
                My.Computer.Keyboard.SendKeys("{Tab}")
            End If
            ' Guards the StartsWith call below against a picker result whose code is Nothing.
            If IsNothing(KM2.sKMDM) Then
                Exit Sub
            End If

            If DaiFangZhuKeMu.Text = "" Then

            Else
                If KM2.sKMDM.StartsWith(getKMDMfromQM(DaiFangZhuKeMu.Text, " ")) Then

                Else
                    e.Cancel = True
                    welviren.ShowDialog()
                    Me.Refresh()
                    KM2 = welviren.myKM

                    If KM2.sKMDM = "" Then
                        .Text = ""
                        Exit Sub
                    End If

                    .Text = KM2.sKMDM & "   " & KM2.sKMMC
                    My.Computer.Keyboard.SendKeys("{Tab}")
                End If
            End If
        End With

        ' "借方单位" leaves DanWei to the debit handler, so this branch is empty.
        If DanWei.FKShuXing.Zhi = "借方单位" Then

        Else
            If DanWei.FKShuXing.Zhi = "贷方单位" Then
                If CType(sender, Freedom.FKTextBox).Text = "" Then
                    DanWei.Text = ""
                Else
                    DanWei.Text = V_KM(KM2.sKMDM & ",SLDW,0").Tables(0).Rows(0).Item(0)

                End If
            Else
                DanWei.Text = DanWei.FKShuXing.Zhi
            End If

        End If

        Finally
            welviren.Dispose()
        End Try
    End Sub

#End Region
#Region "RIQI"

    ''' <summary>
    ''' Limits RiQi to the working month in myselfG. MinDate is day 1, built from a "#year-month-1#"
    ''' string converted implicitly to Date. MaxDate is one day before the same day of the next
    ''' month, so month 2 of a leap year ends on day 29.
    ''' </summary>
    Private Sub RiQi_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles RiQi.Enter
        With RiQi
            .MinDate = "#" & myselfG.NianFen & "-" & myselfG.YueFen & "-1#"
            RiQi.MaxDate = RiQi.MinDate.AddMonths(1).AddDays(-1)
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Loads the JiBenCaoZuo row whose A_ID equals iJiBenID. Each column is copied into the
    ''' gbSelect control with the same name, chosen by control type name. A Nothing dataset exits,
    ''' but Rows(0) still needs at least one row.
    ''' </summary>
    Private Sub FillGB()
        Dim dsPz As DataSet
        dsPz = mdb.ReaderOpen("select * from JiBenCaoZuo where A_ID ='" & iJiBenID & "'")
        If IsNothing(dsPz) Then Exit Sub
        Dim c As Control

        For Each c In gbSelect.Controls
            Select Case c.GetType.Name
                ' Of the labels, only DanWei is filled from the record.
                Case "FKLable"
                    If c.Name = "DanWei" Then
                        CType(c, FKLable).Text = dsPz.Tables(0).Rows(0).Item(c.Name)
                    End If
                Case "FKTextBox"
                    With CType(c, FKTextBox)
                        .Text = dsPz.Tables(0).Rows(0).Item(c.Name)
                        ' Numeric text is rounded to three decimals: "12.34567" becomes "12.346".
                        If IsNumeric(.Text) Then .Text = Math.Round(CDbl(.Text), 3)
                    End With
                Case "FKComboBox"
                    If c.Name = "CangKu" Then



                        Try
                            With CType(c, FKComboBox)
                                ' The warehouse is matched through CangKuID and its index is
                                ' copied to CangKu. Any failure is swallowed, leaving no
                                ' warehouse selected.
                                CangKu.SelectedIndex = -1
                                CangKuID.SelectedIndex = -1
                                ' Selecting by text in CangKuID sets its index, and copying that
                                ' index to CangKu keeps the two lists aligned.
                                CangKuID.Text = dsPz.Tables(0).Rows(0).Item(c.Name)
                                CangKu.SelectedIndex = CangKuID.SelectedIndex
                            End With
                        Catch ex As Exception

                        End Try
                    Else
                        With CType(c, FKComboBox)
                            .Text = dsPz.Tables(0).Rows(0).Item(c.Name)
                        End With
                    End If
                Case "FKDateTimePicker"
                    With CType(c, FKDateTimePicker)
                        .Text = dsPz.Tables(0).Rows(0).Item(c.Name)
                    End With
                Case "PictureBox"

                Case Else

            End Select

        Next
        ' Keeps the BianHao value as loaded, in sBianHao.
        sBianHao = BianHao.Text
    End Sub
    ''' <summary>
    ''' Restores what FKGN_FormClosing saved. A saved X below 5 or past the screen's right edge
    ''' minus 15 resets to 5: with a right edge of 1920, X 1910 exceeds 1905 and becomes 5. Y uses a
    ''' margin of 35. Each toolbar joins the panel named by its GJnP setting at its saved point. An
    ''' unmatched value leaves the toolbar where the designer put it.
    ''' </summary>
    Private Sub SetGJLocation()
        Dim p As Point = My.Settings.FormLocation
        If p.X < 5 Or p.X > My.Computer.Screen.Bounds.Right - 15 Then
            p.X = 5
        End If
        If p.Y < 5 Or p.Y > My.Computer.Screen.Bounds.Bottom - 35 Then
            p.Y = 5
        End If
        Me.Location = p
        Me.Size = My.Settings.FormSize
        Select Case My.Settings.GJ1P
            Case "Top"
                tsc.TopToolStripPanel.Join(GJ1, My.Settings.GJ1)
            Case "Right"
                tsc.RightToolStripPanel.Join(GJ1, My.Settings.GJ1)
            Case "Left"
                tsc.LeftToolStripPanel.Join(GJ1, My.Settings.GJ1)
            Case "Bottom"
                tsc.BottomToolStripPanel.Join(GJ1, My.Settings.GJ1)
        End Select
        Select Case My.Settings.GJ2P
            Case "Top"
                tsc.TopToolStripPanel.Join(GJ2, My.Settings.GJ2)
            Case "Right"
                tsc.RightToolStripPanel.Join(GJ2, My.Settings.GJ2)
            Case "Left"
                tsc.LeftToolStripPanel.Join(GJ2, My.Settings.GJ2)
            Case "Bottom"
                tsc.BottomToolStripPanel.Join(GJ2, My.Settings.GJ2)
        End Select
        Select Case My.Settings.GJ3P
            Case "Top"
                tsc.TopToolStripPanel.Join(GJ3, My.Settings.GJ3)
            Case "Right"
                tsc.RightToolStripPanel.Join(GJ3, My.Settings.GJ3)
            Case "Left"
                tsc.LeftToolStripPanel.Join(GJ3, My.Settings.GJ3)
            Case "Bottom"
                tsc.BottomToolStripPanel.Join(GJ3, My.Settings.GJ3)
        End Select
        Select Case My.Settings.GJ4P
            Case "Top"
                tsc.TopToolStripPanel.Join(GJ4, My.Settings.GJ4)
            Case "Right"
                tsc.RightToolStripPanel.Join(GJ4, My.Settings.GJ4)
            Case "Left"
                tsc.LeftToolStripPanel.Join(GJ4, My.Settings.GJ4)
            Case "Bottom"
                tsc.BottomToolStripPanel.Join(GJ4, My.Settings.GJ4)
        End Select
    End Sub

    ''' <summary>
    ''' Saves the form's location and size. Each of the four panels is scanned to record which side
    ''' each toolbar sits in. A toolbar found in no panel keeps its previous side.
    ''' </summary>
    Private Sub FKGN_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        My.Settings.FormLocation = Me.Location
        My.Settings.FormSize = Me.Size
        Dim ts As ToolStrip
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


        ' Saving here persists what SetGJLocation reads at the next start.
        My.Settings.Save()
        ' A normal close reports OK to the caller, while an Abort already set is kept.
        If Me.DialogResult <> Windows.Forms.DialogResult.Abort Then Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub
    ''' <summary>
    ''' Shared by three grids. Entering a row loads its record, whose ID is in the first cell, into
    ''' the edit controls.
    ''' </summary>
    Private Sub dgvKuCun_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPZ.CellEnter, dgvGongZi.CellEnter, dgvKuCun.CellEnter

        If CType(sender, DataGridView).Name = "dgvPZ" Then
            If iPZSCFS = 1 Then
            End If
        End If

        ' An empty grid has no current row. iJiBenID is set to -1 and a new record is started
        ' instead.
        If CType(sender, DataGridView).RowCount = 0 Then

            iJiBenID = -1
            新增记录_Click(sender, Nothing)
            Exit Sub
        End If
        ' Entering the row equal to GetLastRow loads nothing.
        ' (Visible rather than None: under Mono, GetLastRow(None) finds no row.)
        If CType(sender, DataGridView).CurrentRow.Index = CType(sender, DataGridView).Rows.GetLastRow(DataGridViewElementStates.Visible) Then
            Exit Sub
        End If
        ' bStopRefrashGongshi is False only while the record is being loaded, and is set back to
        ' True at the end.
        bStopRefrashGongshi = False
        CType(sender, DataGridView).CurrentRow.Selected = True


        ' Both branches end with iJiBenID equal to the row's ID, the key FillGB queries.
        If iJiBenID = CType(sender, DataGridView).CurrentRow.Cells(0).Value Then

        Else
            iJiBenID = CType(sender, DataGridView).CurrentRow.Cells(0).Value
        End If
        ' FillGB leaves the stored codes in the account boxes. Parent boxes are turned into
        ' getKMQM text and child boxes into getKMMC names, each looked up by exact KMDM.
        FillGB()
        If JieFangZhuKemu.Text = "" Then
        Else
            JieFangZhuKemu.Text = getKMQM(" KMDM='" & Replace(JieFangZhuKemu.Text, "'", "''") & "'", True)
        End If
        If DaiFangZhuKeMu.Text = "" Then
        Else
            DaiFangZhuKeMu.Text = getKMQM(" KMDM='" & Replace(DaiFangZhuKeMu.Text, "'", "''") & "'", True)
        End If

        If JieFangKeMu.Text = "" Then
        Else
            JieFangKeMu.Text = getKMMC(" KMDM='" & Replace(JieFangKeMu.Text, "'", "''") & "'", True)
        End If
        If DaiFangKeMu.Text = "" Then
        Else
            DaiFangKeMu.Text = getKMMC(" KMDM='" & Replace(DaiFangKeMu.Text, "'", "''") & "'", True)
        End If
        ' State 9 means a loaded existing record: new, delete and modify are enabled, save is
        ' disabled.
        iWorkState = 9
        WorkStateChange(9)

        bStopRefrashGongshi = True
    End Sub

    ''' <summary>
    ''' Enables the toolbar buttons for a work state, but only while tssZhuangtai reads "就绪". States
    ''' 0, 1 and 2 enable save. States 1 and 2 also enable new. State 9 enables new, delete and
    ''' modify. State 3 and any other value change nothing.
    ''' </summary>
    Private Sub WorkStateChange(ByVal workstate As Integer)
        If tssZhuangtai.Text <> "就绪" Then Exit Sub
        Select Case workstate
            Case 0 '新增修改
                保存.Enabled = True
                新增记录.Enabled = False
                删除记录.Enabled = False
                修改记录.Enabled = False
            Case 1 '刚打开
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


End Class
