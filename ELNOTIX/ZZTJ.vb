' A dialog that collects a year and month, an account code range and a warehouse before a balance
' query. On load it sets the period from FKG.myselfG, fills the range from the account table, and
' fills two parallel warehouse lists: one with names and one with IDs, kept in step by index. The
' account boxes are checked when focus leaves them, unless a code was just chosen in the picker.
' OK accepts the dialog only when the chosen period is not before the start date.
Imports System.ComponentModel

Public Class ZZTJ
    ''' <summary>The accounts offered; the ledgers kept without warehouses (wages, outsourcing) set theirs.</summary>
    Friend sKMTJ As String = "HSLBKC='true'"

    ''' <summary>
    ''' Set to true after the picker fills a box and reset by any key press, so a picked code skips
    ''' the Validating check.
    ''' </summary>
    Private bValided As Boolean

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        '先检查仓库
        If cbCangKuID.Items.Count = 0 Then
            MsgBox("当前你还没有设定仓库，所以无法使用仓库余额查询！", MsgBoxStyle.Information, "无法查询")
            Me.DialogResult = System.Windows.Forms.DialogResult.No
            Me.Close()
        End If
        '1、检查日期
        If myNian.Value = FKG.myselfG.dQiYongRiQi.Year And myYue.Value >= FKG.myselfG.dQiYongRiQi.Month Then

        ElseIf myNian.Value > FKG.myselfG.dQiYongRiQi.Year Then

        Else
            MsgBox("开始时间不能早于启用日期", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ZZTJ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        myNian.Value = FKG.myselfG.NianFen
        myYue.Value = FKG.myselfG.YueFen

        Dim oRead As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Dim myDS As DataSet = oRead.Reader("select KMDM from KMDM where " & sKMTJ & " AND nian=" & FKG.myselfG.NianFen & " order by KMDM")
        Try
            ' The query sorts by account code, so the first row is the lowest code and the last
            ' row is the highest. If no rows come back, Rows(0) throws and both boxes are left
            ' unchanged.
            myMinKM.Text = myDS.Tables(0).Rows(0).Item(0)
            myMaxKM.Text = myDS.Tables(0).Rows(myDS.Tables(0).Rows.Count - 1).Item(0)
        Catch myEx As Exception

        End Try
        '
        FillCangKu()
        ' Ledgers kept without warehouses (wages, outsourcing) take every line, none left out.
        If sKMTJ <> "HSLBKC='true'" Then cbCangKu.Enabled = False : myWCK.Checked = False : myFPK.Checked = False

    End Sub

    Private Sub FillCangKu()
        '填充仓库下拉列表
        Dim oRead As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Dim myDS As New DataSet
        myDS = oRead.Reader("select ID,Name,ShuoMing from CangkuInfo order by Name")

        ' Index 0 pairs "all warehouses" with ID 0, and each later name sits at the same index as
        ' its ID, which the selection handler relies on.
        cbCangKu.Items.Add("所有仓库")
        cbCangKuID.Items.Add(0)
        For mm As Integer = 0 To myDS.Tables(0).Rows.Count - 1
            cbCangKu.Items.Add(myDS.Tables(0).Rows(mm).Item(1).ToString)
            cbCangKuID.Items.Add(myDS.Tables(0).Rows(mm).Item(0))
        Next

        '加载时选中
        If cbCangKu.Items.Count > 0 Then
            cbCangKu.SelectedIndex = 0
        End If
    End Sub

    Private Sub cbCangKu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCangKu.SelectedIndexChanged
        If IsNothing(cbCangKu.SelectedIndex) Then
            Exit Sub
        End If

        cbCangKuID.SelectedIndex = cbCangKu.SelectedIndex

        ' The two options are shown only when all warehouses are selected.
        If cbCangKu.Text = "所有仓库" Then
            myWCK.Visible = True
            myFPK.Visible = True
            '只包括指定仓库，则只能选到具体某一个仓库
        Else
            myFPK.Visible = False
            myWCK.Visible = False
        End If

    End Sub

    Private Sub myKMDM_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles myMinKM.KeyUp, myMaxKM.KeyUp
        If e.KeyCode = Keys.Enter Then
            ' Moving focus to OK also raises Validating on the box being left.
            Me.ActiveControl = OK_Button
        End If
        '更改后重新验证
        bValided = False
    End Sub

    Private Sub myKMDM_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles myMinKM.MouseDown, myMaxKM.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            getKMDM(sender)
        End If
    End Sub

    Private Sub getKMDM(ByVal sender As Object)
        '选择科目
        Dim fb As New WELVIREN.FKXKM(sKMTJ, False, True)
        fb.ShowDialog()
        ' The code returned by the picker replaces whatever text the box held.
        CType(sender, TextBox).Text = FKF.FKF.getKMDMfromQM(fb.myKM.sKMDM, " ")
        fb.Dispose()
        '
        bValided = True
    End Sub

    Private Sub myKMDM_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles myMinKM.Validating, myMaxKM.Validating
        If bValided Then
            Return
        End If

        ' An empty box is accepted. An unrecognised code opens the picker instead of cancelling
        ' the focus change.
        If CType(sender, TextBox).Text = "" Then
        Else
            If FKF.FKF.YanZhengKMDM(CType(sender, TextBox).Text) Then
            Else
                getKMDM(sender)
            End If
        End If
    End Sub

End Class
