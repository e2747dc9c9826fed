''' <summary>
''' Dialog that collects a year, a start and end month, and an account code, accepting OK only when
''' the range starts on or after the enable date and a code is present. The code can be typed and
''' checked when focus leaves the box. It can also be picked from a chooser, opened by right-click
''' or by a failed lookup. Users whose YongHuJiBie is below 4 are limited to codes that sort
''' ordinally at or below "1121". Picking sets bValided so the next Validating skips its recheck,
''' and a key press clears it again.
''' </summary>
Public Class MXTJ
    ''' <summary>A condition added to the accounts offered, e.g. " and HSLBWL='true'" for the 往来 ledgers.</summary>
    Friend sKMTJ As String = ""

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With an enable date of 2020-05, year 2020 with month 4 is rejected, while year 2021 with
        ' month 1 passes; only the two month values are compared with each other, not the years.
        If (myNian.Value = FKG.myselfG.dQiYongRiQi.Year And myYue.Value >= FKG.myselfG.dQiYongRiQi.Month) OrElse myNian.Value > FKG.myselfG.dQiYongRiQi.Year Then
            If myYue.Value > myYue2.Value Then
                MsgBox("截止月份不能小于开始月份", MsgBoxStyle.Information, "提示")
                Exit Sub
            End If
        Else
            MsgBox("开始时间不能早于启用日期", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        If myKMDM.Text = "" Then
            MsgBox("请选择一个科目", MsgBoxStyle.Information)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub

    Private Sub MXTJ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The start month is moved up to the enable month only when the current year is the enable
        ' year; otherwise the designer value stays.
        myNian.Value = FKG.myselfG.NianFen
        If myNian.Value = FKG.myselfG.dQiYongRiQi.Year Then
            myYue.Value = FKG.myselfG.dQiYongRiQi.Month
        End If
        myYue2.Value = FKG.myselfG.YueFen
        Me.ActiveControl = myKMDM
    End Sub
    ''' <summary>
    ''' Set by getKMDM after a pick and cleared by any key released in myKMDM, so a database check
    ''' runs only for typed text.
    ''' </summary>
    Dim bValided As Boolean
    Private Sub myKMDM_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles myKMDM.KeyUp
        If e.KeyCode = 13 Then Me.ActiveControl = OK_Button
        bValided = False
    End Sub

    Private Sub myKMDM_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles myKMDM.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            getKMDM()
        End If
    End Sub

    Private Sub myKMDM_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles myKMDM.Validating
        If bValided Then Exit Sub
        If myKMDM.Text = "" Then Exit Sub
        Dim myReader As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        ' Below level 4, codes sorting after "1121" (e.g. "2001") are cleared and focus stays in
        ' the box.
        If Not (myReader.Reader("select YongHuJiBie from YongHu where YongHuID=" & FKG.myselfG.YongHuID).Tables(0).Rows(0).Item(0) >= 4) Then
            If String.CompareOrdinal(myKMDM.Text, "1121") > 0 Then
                myKMDM.Clear()
                e.Cancel = True
                Exit Sub
            End If

        End If
        ' Lookup adds SFJY='n' and sKMTJ, with quotes doubled; an empty full name means no match,
        ' so the chooser opens with the typed text as its search key.
        Dim sKMQM As String = FKF.FKF.getKMQM(" KMDM.SFJY='n' and KMDM='" & Replace(myKMDM.Text, "'", "''") & "'" & sKMTJ, False)

        If sKMQM = "" Then
            Call getKMDM()
            Exit Sub
        End If
        myKMQM.Text = sKMQM
        myReader = New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        ' An account whose zygs is 6 disables and unchecks myXSSL; any other value enables and
        ' checks it.
        If myReader.Reader("select zygs from kmdm where nian=" & FKG.myselfG.NianFen & " and kmdm='" & Replace(myKMDM.Text, "'", "''") & "'").Tables(0).Rows(0).Item(0) = 6 Then
            myXSSL.Enabled = False
            myXSSL.Checked = False
        Else
            myXSSL.Enabled = True
            myXSSL.Checked = True
        End If
    End Sub
    Private Sub getKMDM()

        Dim myl As WELVIREN.FKXKM
        Dim myReader As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        ' Applies the same level rule as Validating, but as a filter on the chooser's list.
        If myReader.Reader("select YongHuJiBie from YongHu where YongHuID=" & FKG.myselfG.YongHuID).Tables(0).Rows(0).Item(0) >= 4 Then
            myl = New WELVIREN.FKXKM(" sfjy='n'" & sKMTJ, False, True)
            myl.sKey = myKMDM.Text
            myl.ShowDialog()
        Else
            myl = New WELVIREN.FKXKM(" sfjy='n' and KMDM<='1121'" & sKMTJ, False, True)
            myl.sKey = myKMDM.Text
            myl.ShowDialog()
        End If
        ' Code, full name and the myXSSL state are all taken from myl.myKM after the chooser
        ' closes.
        myKMDM.Text = myl.myKM.sKMDM
        myKMQM.Text = myl.myKM.sKMQM
        If myl.myKM.iZYGS = 6 Then
            myXSSL.Enabled = False
            myXSSL.Checked = False
        Else
            myXSSL.Enabled = True
            myXSSL.Checked = True
        End If
        bValided = True
    End Sub
End Class
