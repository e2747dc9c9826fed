' A dialog gathers a query period (one year, a start month and an end month), an account code and
' a warehouse choice, and closes with OK only once these pass its checks. On load it sets the
' period from NianFen and YueFen and fills the warehouse combo and its parallel ID list. It turns
' the warehouse options off when sKMTJ is not the default filter. The account code is either typed
' and looked up on Validating, or chosen in the picker opened by a right-click or by a failed
' lookup.
Imports FKG.myselfG
Imports MDBReadWrite
Imports System.ComponentModel
Imports WELVIREN
Imports FKF.FKF
Public Class MXTJ
    ''' <summary>The accounts offered; the ledgers kept without warehouses (wages, outsourcing) set theirs.</summary>
    Friend sKMTJ As String = "HSLBKC='true'"
    ''' <summary>
    ''' True once the picker has filled the code; any key release in the code box sets it back to
    ''' False, so the next Validating looks the typed code up again.
    ''' </summary>
    Dim bValided As Boolean

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Me.cbCangKuID.Items.Count = 0 Then
            MsgBox("当前你还没有设定仓库，所以无法使用仓库余额查询！", MsgBoxStyle.Information, "无法查询")
            Me.DialogResult = DialogResult.No
            Me.Close()
        End If
        ' The start month may not fall before the start-of-use date. For a start-of-use date in
        ' April 2023, year 2023 with month 3 is refused, while 2024 with any month passes. The end
        ' month is then compared with the start month within the one chosen year.
        If (Me.myNian.Value = FKG.myselfG.dQiYongRiQi.Year And Me.myYue.Value >= FKG.myselfG.dQiYongRiQi.Month) OrElse Me.myNian.Value > FKG.myselfG.dQiYongRiQi.Year Then
            If Me.myYue.Value > Me.myYue2.Value Then
                MsgBox("截止月份不能小于开始月份", MsgBoxStyle.Information, "提示")
                Return
            End If
        Else
            MsgBox("开始时间不能早于启用日期", MsgBoxStyle.Information, "提示")
            Return
        End If

        If Me.myKMDM.Text = "" Then
            MsgBox("请选择一个科目", MsgBoxStyle.Information)
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub MXTJ_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.myNian.Value = NianFen
        ' Only in the start-of-use year is the start month moved forward to the first month of
        ' use.
        If Me.myNian.Value = FKG.myselfG.dQiYongRiQi.Year Then
            Me.myYue.Value = FKG.myselfG.dQiYongRiQi.Month
        End If

        Me.myYue2.Value = YueFen
        Me.ActiveControl = Me.myKMDM
        FillCangKu()
        ' Ledgers kept without warehouses (wages, outsourcing) take every line, none left out.
        If sKMTJ <> "HSLBKC='true'" Then cbCangKu.Enabled = False : myWCK.Checked = False : myFPK.Checked = False



    End Sub
    Private Sub myKMDM_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles myKMDM.KeyUp
        If e.KeyCode = Keys.Enter Then Me.ActiveControl = Me.OK_Button
        bValided = False
    End Sub

    Private Sub myKMDM_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles myKMDM.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            getKMDM()
        End If

    End Sub

    Private Sub myKMDM_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles myKMDM.Validating
        If bValided Then Return
        If Me.myKMDM.Text = "" Then Return

        ' Quotes in the typed code are doubled so it stays inside the SQL literal, and the lookup
        ' is limited by sKMTJ. An empty result opens the picker instead.
        Dim s As String = getKMQM(" KMDM='" & Replace(myKMDM.Text, "'", "''") & "' and " & sKMTJ, False)
        If s = "" Then
            getKMDM()
        Else
            Me.myKMQM.Text = s

        End If

    End Sub

    Private Sub getKMDM()
        ' The picker uses the same sKMTJ filter, and its choice fills both the code and full-name
        ' boxes. Setting bValided afterwards stops Validating from checking the picked code again.
        Dim mydlg As New FKXKM(sKMTJ, False, True)
        mydlg.ShowDialog()
        Me.myKMDM.Text = mydlg.myKM.sKMDM
        Me.myKMQM.Text = mydlg.myKM.sKMQM
        mydlg.Dispose()
        bValided = True
    End Sub

    Private Sub FillCangKu()
        Dim mdb As New MDBReadWrite.MDBReadWrite(asasR)
        Dim dsLL As New DataSet
        dsLL = mdb.Reader("select ID,Name,ShuoMing from CangkuInfo order by Name")
        ' Index 0 in both combos is the all-warehouses entry with ID 0. After it, each name and
        ' its ID sit at the same index, which cbCangKu_SelectedIndexChanged relies on when it
        ' copies the index.
        Me.cbCangKu.Items.Add("所有仓库")
        Me.cbCangKuID.Items.Add(0)
        For i As Integer = 0 To dsLL.Tables(0).Rows.Count - 1
            Me.cbCangKu.Items.Add(dsLL.Tables(0).Rows(i).Item(1).ToString)
            Me.cbCangKuID.Items.Add(dsLL.Tables(0).Rows(i).Item(0))
        Next
        If Me.cbCangKu.Items.Count > 0 Then Me.cbCangKu.SelectedIndex = 0


    End Sub

    Private Sub cbCangKu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCangKu.SelectedIndexChanged
        If Not IsNothing(Me.cbCangKu.SelectedIndex) Then
            Me.cbCangKuID.SelectedIndex = Me.cbCangKu.SelectedIndex
            ' myWCK and myFPK are shown only while the all-warehouses entry is selected.
            If Me.cbCangKu.Text = "所有仓库" Then
                Me.myWCK.Visible = True
                Me.myFPK.Visible = True
            Else
                Me.myFPK.Visible = False
                Me.myWCK.Visible = False
            End If
        End If
    End Sub
End Class
