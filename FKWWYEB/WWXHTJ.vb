' A dialog that collects a year, month and day, a range of subject codes and one
' outsourced-customer code, then closes with OK or Cancel. On load it starts from NianFen and
' YueFen and fills the range boxes with the first and last KMDM flagged HSLBKC for that year. A
' right-click, or a typed code that fails its check, opens the FKXKM picker: range boxes are
' filtered on HSLBKC and the customer box on HSLBWW. After a pick, a flag makes the next
' Validating accept the text, and any key release clears that flag.
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.ComponentModel
Imports FKG.myselfG
Imports MDBReadWrite
Imports FKF.FKF
Public Class WWXHTJ

    ''' <summary>
    ''' Shared by both range boxes, so a key release in either box resets it for both.
    ''' </summary>
    Private bValided As Boolean
    Private bWWValided As Boolean
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        '文本框判断数据合法性等

        If myNian.Value <= FKG.myselfG.dQiYongRiQi.Year Then
            If myNian.Value = FKG.myselfG.dQiYongRiQi.Year And myYue.Value >= FKG.myselfG.dQiYongRiQi.Month Then
            Else
                MsgBox("开始时间不能早于启用日期", MsgBoxStyle.Information, "提示")
                Exit Sub
            End If
        End If

        ' The code box is only checked for being empty here, because the Validating handler
        ' already resolved its text.
        If myKMDM.Text = "" Then
            MsgBox("请选择一个委外客户进行统计，或者选择一类委外客户！", MsgBoxStyle.Information, "提示")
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
        Dim dset As DataSet
        Dim myCls As MDBReadWrite.MDBReadWrite

        myNian.Value = NianFen
        myYue.Value = YueFen
        myDate.Value = Today.Day
        ' The last day of the month is the first day plus one month minus one day, so 2024-02
        ' gives 29.
        myDate.Maximum = CDate("#" & NianFen & "-" & YueFen & "-1#").AddMonths(1).AddDays(-1).Day
        '设置科目的最大值与最小值

        myCls = New MDBReadWrite.MDBReadWrite(asasR)
        dset = myCls.Reader("select KMDM from KMDM where HSLBKC='true' AND " & _
                    " nian=" & NianFen & " order by KMDM")
        ' With no matching rows, Rows(0) throws, and the range boxes keep their existing text.
        Try
            myMinKM.Text = dset.Tables(0).Rows(0).Item(0)
            myMaxKM.Text = dset.Tables(0).Rows(dset.Tables(0).Rows.Count - 1).Item(0)
        Catch ex As Exception

        End Try
    End Sub
    '科目代码
    '单击右键调出选择科目
    Private Sub myXHKMDM_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles myMaxKM.KeyUp, myMinKM.KeyUp
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = OK_Button
        End If
        ' Any edit marks the text as unchecked, so Validating checks it again.
        bValided = False
    End Sub

    Private Sub myXHKMDM_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles myMaxKM.MouseDown, myMinKM.MouseDown
        '选择科目代码
        If e.Button = Windows.Forms.MouseButtons.Right Then
            getKMDM(sender)
        End If
    End Sub

    Private Sub myXHKMDM_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles myMaxKM.Validating, myMinKM.Validating
        If bValided Then Exit Sub
        Dim s As String = CType(sender, TextBox).Text
        If s = "" Then
            Exit Sub
        End If
        ' A failing code opens the picker, seeded with the typed text, instead of cancelling the
        ' focus change; e.Cancel is never set.
        If YanZhengKMDM(CType(sender, TextBox).Text) Then
        Else
            getKMDM(sender)
        End If

    End Sub
    Private Sub getKMDM(ByVal sender As Object)
        Dim myform As WELVIREN.FKXKM
        myform = New WELVIREN.FKXKM("HSLBKC='true'", False, True)
        myform.sKey = CType(sender, TextBox).Text
        myform.ShowDialog()
        Me.Refresh()
        CType(sender, TextBox).Text = getKMDMfromQM(myform.myKM.sKMDM, " ")
        myform.Dispose()
        ' Set after the picker closes so the Validating that follows accepts whatever text it
        ' left.
        bValided = True
    End Sub

    Private Sub myYue_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myYue.ValueChanged
        myDate.Maximum = CDate("#" & myNian.Value & "-" & myYue.Value & "-1#").AddMonths(1).AddDays(-1).Day
    End Sub

    Private Sub myNian_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles myNian.ValueChanged
        ' No valid date string can be built from a month below 1, so recalculation is skipped.
        If myYue.Value < 1 Then Exit Sub
        myDate.Maximum = CDate("#" & myNian.Value & "-" & myYue.Value & "-1#").AddMonths(1).AddDays(-1).Day
    End Sub
    '委外客户
    Private Sub myKMDM_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles myKMDM.KeyUp
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = OK_Button
        End If
        bWWValided = False
    End Sub

    Private Sub myKMDM_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles myKMDM.MouseDown
        '选择科目代码
        If e.Button = Windows.Forms.MouseButtons.Right Then
            getWWKMDM()
        End If
    End Sub

    Private Sub myKMDM_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles myKMDM.Validating
        If bWWValided Then Exit Sub
        If myKMDM.Text = "" Then Exit Sub
        ' Single quotes are doubled so the typed text stays inside the SQL literal; an empty
        ' result means no matching code, which opens the picker.
        Dim s As String = getKMQM(" KMDM='" & Replace(myKMDM.Text, "'", "''") & "'", False)
        If s = "" Then
            getWWKMDM()
        Else
            myKMQM.Text = s
        End If
    End Sub
    Private Sub getWWKMDM()
        Dim myform As WELVIREN.FKXKM
        myform = New WELVIREN.FKXKM("HSLBWW='true'", False, True)
        myform.sKey = myKMDM.Text
        myform.ShowDialog()
        ' The code and the full-name box are both overwritten from the picker's result, keeping
        ' them in step.
        myKMDM.Text = myform.myKM.sKMDM
        myKMQM.Text = myform.myKM.sKMQM
        bWWValided = True
    End Sub
End Class
