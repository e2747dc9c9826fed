' Collects the conditions for an account query: a start year and month, an end month, an account
' code and a warehouse. On load, the date fields are defaulted from the shared year, month and
' start-of-use date, and the warehouse lists are filled. When the code box loses focus, its code
' is checked against the account filter sKMTJ, and the account picker opens when nothing matches.
' bValided stops that check from running again right after the picker fills the box. OK closes
' with OK only after the dates and code pass its checks.
Imports System.ComponentModel
Imports FKG.myselfG
Imports MDBReadWrite.MDBReadWrite
Imports FKF.FKF
Imports WELVIREN.FKXKM
Imports WELVIREN.FKXKM.KMLB
Public Class RJTJ
    ''' <summary>The accounts offered; the ledgers kept without warehouses (wages, outsourcing) set theirs.</summary>
    Friend sKMTJ As String = "HSLBKC='true'"
    ''' <summary>
    ''' Set once the picker fills the code so Validating skips the lookup. Any key press clears it
    ''' so typed text is looked up again.
    ''' </summary>
    Dim bValided As Boolean
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        If cbCangKuID.Items.Count = 0 Then
            MsgBox("当前你还没有设定仓库，所以无法使用仓库余额查询！", 64 + 0, "无法查询")
            Me.DialogResult = Windows.Forms.DialogResult.No
            Me.Close()
        End If

        ' For example, with a start-of-use month of 3, month 2 of that year is rejected, while
        ' month 1 of any later year passes.
        If myNian.Value = dQiYongRiQi.Year And myYue.Value >= dQiYongRiQi.Month OrElse myNian.Value > dQiYongRiQi.Year Then
        Else
            MsgBox("开始时间不能早于启用日期", 0 + 64, "提示")
            Exit Sub
        End If
        ' Only the two month values are compared here, not years.
        If myYue.Value > myYue2.Value Then
            MsgBox("截止月份不能小于开始月份", 0 + 64, "提示")
            Exit Sub
        End If
        If myKMDM.Text = "" Then
            MsgBox("请选择一个科目", MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub MXTJ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        myNian.Value = NianFen
        If myNian.Value = dQiYongRiQi.Year Then
            myYue.Value = dQiYongRiQi.Month
        End If
        myYue2.Value = YueFen
        Me.ActiveControl = myKMDM
        FillCangKu()
        ' Ledgers kept without warehouses (wages, outsourcing) take every line, none left out.
        If sKMTJ <> "HSLBKC='true'" Then cbCangKu.Enabled = False : myWCK.Checked = False : myFPK.Checked = False
    End Sub


    Private Sub myKMDM_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles myKMDM.KeyUp
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = OK_Button
        End If
        bValided = False
    End Sub

    Private Sub myKMDM_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles myKMDM.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            getKMDM()
        End If
    End Sub
    Private Sub myKMDM_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles myKMDM.Validating
        If bValided Then
            Exit Sub
        End If
        If myKMDM.Text = "" Then
            Exit Sub
        End If
        ' Apostrophes are doubled so the typed code stays inside its quoted literal. The account
        ' filter is ANDed on, so only offered accounts match.
        Dim sQM As String = getKMQM(" KMDM='" & myKMDM.Text.Replace("'", "''") & "' and " & sKMTJ, False)
        If sQM = "" Then
            getKMDM()
        Else
            myKMQM.Text = sQM
        End If
    End Sub
    Private Sub getKMDM()
        Dim myFKXKM As New WELVIREN.FKXKM(sKMTJ, False, True)
        myFKXKM.sKey = myKMDM.Text
        myFKXKM.ShowDialog()
        ' Whatever the picker holds when it closes overwrites both boxes.
        myKMDM.Text = myFKXKM.myKM.sKMDM
        myKMQM.Text = myFKXKM.myKM.sKMQM
        myFKXKM.Dispose()
        bValided = True
    End Sub

    Private Sub FillCangKu()
        '填充仓库
        Dim mydb As New MDBReadWrite.MDBReadWrite(asasR)
        Dim ds As New DataSet
        ds = mydb.Reader("select ID,Name,ShuoMing from CangkuInfo order by Name")
        ' cbCangKu and cbCangKuID are parallel lists. Index 0 is the all-warehouses entry with ID
        ' 0, followed by each warehouse by name, so one index selects both a name and its ID.
        cbCangKu.Items.Add("所有仓库")
        cbCangKuID.Items.Add(0)
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            cbCangKu.Items.Add(ds.Tables(0).Rows(i).Item(1).ToString)
            cbCangKuID.Items.Add(ds.Tables(0).Rows(i).Item(0))
        Next
        If cbCangKu.Items.Count > 0 Then cbCangKu.SelectedIndex = 0
    End Sub

    Private Sub cbCangKu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCangKu.SelectedIndexChanged
        If Not IsNothing(cbCangKu.SelectedIndex) Then
            cbCangKuID.SelectedIndex = cbCangKu.SelectedIndex

            ' The two check boxes are shown only for the all-warehouses entry.
            If cbCangKu.Text = "所有仓库" Then
                myWCK.Visible = True
                myFPK.Visible = True
            Else
                myFPK.Visible = False
                myWCK.Visible = False

            End If
        End If
    End Sub
End Class
