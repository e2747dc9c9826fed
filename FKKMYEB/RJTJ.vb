' Collects a year, a start and end month and an account code for a report, and closes with OK only
' once these pass its checks. A code can be typed and is checked when the field is left, or picked
' from a chooser opened by right-click or when a typed code is not found. Both paths fill the full
' name and set myXSSL from the account's zygs value. Users whose YongHuJiBie is below 4 are
' limited to codes up to "1121".
Imports System.ComponentModel
Imports FKG

Public Class RJTJ
    ''' <summary>A condition added to the accounts offered, e.g. " and HSLBWL='true'" for the 往来 ledgers.</summary>
    Friend sKMTJ As String = ""
    ''' <summary>
    ''' Set True after the chooser fills the field, so the Validating that follows does not look the
    ''' code up again; every key release clears it.
    ''' </summary>
    Dim bValided As Boolean
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With an enabling date in 2023-03: 2023/2 is rejected, 2023/3 passes, and any month of
        ' 2024 passes. Only the start is checked against that date.
        If (myNian.Value = myselfG.dQiYongRiQi.Year And myYue.Value >= myselfG.dQiYongRiQi.Month) OrElse (myNian.Value > myselfG.dQiYongRiQi.Year) Then
            '检测年月问题如果用户选择的时间在启用日期后面 则允许打印
        Else
            MsgBox("开始时间不能早于启用日期", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If

        ' Only months are compared, since both months belong to the single year in myNian.
        If myYue.Value > myYue2.Value Then
            MsgBox("截止月份不能小于开始月份", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If

        ' Validating lets an empty code through, so it is required here instead.
        If myKMDM.Text = "" Then
            MsgBox("请选择一个科目", MsgBoxStyle.Information)
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub MXTJ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        myNian.Value = myselfG.NianFen
        ' The start month is moved to the enabling month only in the enabling year; otherwise it
        ' keeps its current value.
        If myNian.Value = myselfG.dQiYongRiQi.Year Then
            myYue.Value = myselfG.dQiYongRiQi.Month
        End If
        myYue2.Value = myselfG.YueFen
        Me.ActiveControl = myKMDM
    End Sub

    Private Sub myKMDM_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles myKMDM.KeyUp
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = OK_Button
        End If
        ' Any key, Enter included, marks the code as edited so it is checked again.
        bValided = False
    End Sub

    Private Sub myKMDM_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles myKMDM.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Call getKMDM()
        End If
    End Sub

    Private Sub myKMDM_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles myKMDM.Validating
        If bValided = True Then
            Exit Sub
        End If

        If myKMDM.Text = "" Then
            '允许空
            Exit Sub
        Else

            Dim myReader2 As MDBReadWrite.MDBReadWrite
            myReader2 = New MDBReadWrite.MDBReadWrite(myselfG.asasR)

            If myReader2.Reader("select YongHuJiBie from YongHu " & _
                                            "where YongHuID=" & myselfG.YongHuID).Tables(0).Rows(0)(0) >= 4 Then
            Else
                ' The comparison is ordinal: "11" passes, while "113" and "2" sort after "1121",
                ' so the field is cleared and focus stays.
                If String.CompareOrdinal(myKMDM.Text, "1121") > 0 Then
                    myKMDM.Clear()
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            ' An empty result means no account matches the code, sfjy='n' and sKMTJ, so the
            ' chooser is offered instead.
            Dim sKMQM As String = FKF.FKF.getKMQM(" sfjy='n' and KMDM='" & myKMDM.Text.Replace("'", "''") & "'" & sKMTJ, False)
            If sKMQM = "" Then
                Call getKMDM()
            Else
                '输入时控制不能输入删除的科目
                myKMQM.Text = sKMQM

                Dim myReader As MDBReadWrite.MDBReadWrite
                myReader = New MDBReadWrite.MDBReadWrite(myselfG.asasR)
                ' This applies the same zygs rule as getKMDM: 6 disables and unchecks myXSSL, and
                ' any other value enables and checks it.
                If myReader.Reader("select zygs from kmdm where nian=" & myselfG.NianFen _
                                & " and kmdm='" & myKMDM.Text.Replace("'", "''") & "'").Tables(0).Rows(0)(0) = 6 Then
                    myXSSL.Enabled = False
                    myXSSL.Checked = False
                Else
                    myXSSL.Enabled = True
                    myXSSL.Checked = True
                End If

            End If
        End If
    End Sub

    Private Sub getKMDM()
        Dim myKMDMChange As WELVIREN.FKXKM

        Dim myReader2 As MDBReadWrite.MDBReadWrite
        myReader2 = New MDBReadWrite.MDBReadWrite(myselfG.asasR)

        If myReader2.Reader("select YongHuJiBie from YongHu " & _
                                        "where YongHuID=" & myselfG.YongHuID).Tables(0).Rows(0)(0) >= 4 Then
            ' The chooser's filter mirrors the Validating limit, and the typed text is passed in
            ' as its starting key.
            myKMDMChange = New WELVIREN.FKXKM(" sfjy='n'" & sKMTJ, False, True)
            myKMDMChange.sKey = myKMDM.Text
            myKMDMChange.ShowDialog()
        Else
            myKMDMChange = New WELVIREN.FKXKM(" sfjy='n' and KMDM<='1121'" & sKMTJ, False, True)
            myKMDMChange.sKey = myKMDM.Text
            myKMDMChange.ShowDialog()
        End If

        myKMDM.Text = myKMDMChange.myKM.sKMDM
        myKMQM.Text = myKMDMChange.myKM.sKMQM
        If myKMDMChange.myKM.iZYGS = 6 Then
            myXSSL.Enabled = False
            myXSSL.Checked = False
        Else
            myXSSL.Enabled = True
            myXSSL.Checked = True
        End If

        bValided = True

    End Sub
End Class
