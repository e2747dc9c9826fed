' A dialog that collects a start year and month and a range of account codes (KMDM), and returns
' OK to its caller. On load, the range is filled from the first and last matching codes. Each box
' is checked on Validating against the user's YongHuJiBie level and YanZhengKMDM. getKMDM opens
' FKXKM to pick a code. The shared bValided flag lets a picked code pass the next validation,
' until the user types in a box again.
Imports MDBReadWrite
Imports FKG.myselfG
Imports FKF.FKF
Imports WELVIREN

Public Class ZZTJ
    ''' <summary>A condition added to the accounts offered, e.g. " and HSLBWL='true'" for the 往来 ledgers.</summary>
    Friend sKMTJ As String = ""

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Rejects a start before dQiYongRiQi. With that date in 2020-03, the inputs 2019 and
        ' 2020-02 are refused, while 2020-03 and any month of 2021 pass.
        If myNian.Value <= dQiYongRiQi.Year Then
            If myNian.Value = dQiYongRiQi.Year And myYue.Value >= dQiYongRiQi.Month Then
            Else
                MsgBox("开始时间不能早于启用日期", MsgBoxStyle.Information, "提示")
                Exit Sub
            End If
        End If


        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ZZTJ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        myNian.Value = NianFen
        myYue.Value = YueFen
        Dim myKMMRow As DataSet
        Dim mdbR As New MDBReadWrite.MDBReadWrite(asasR)
        ' The codes come back in ascending order, so row 0 holds the lowest code and the last row
        ' the highest.
        myKMMRow = mdbR.Reader("select KMDM from KMDM where sfjy='n'" & sKMTJ & " and nian=" & NianFen & " order by KMDM")
        ' If the query returns no rows, the row index throws and both boxes keep their previous
        ' text.
        Try
            myMinKM.Text = myKMMRow.Tables(0).Rows(0).Item(0)
            If mdbR.Reader("select YongHuJiBie from YongHu where YongHuID=" & YongHuID).Tables(0).Rows(0).Item(0) > 3 Then
                myMaxKM.Text = myKMMRow.Tables(0).Rows(myKMMRow.Tables(0).Rows.Count - 1).Item(0)
            Else
                ' Users at level 3 or below are capped at 1121, the same limit the Validating
                ' handlers and getKMDM enforce.
                myMaxKM.Text = "1121"
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Set by getKMDM right after it fills a box, so Validating accepts the picked code without
    ''' rechecking it. Any key-up in either box clears it.
    ''' </summary>
    Private bValided As Boolean

    Private Sub myKMDM_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles myMaxKM.KeyUp, myMinKM.KeyUp
        If e.KeyCode = Keys.Enter Then
            Me.ActiveControl = OK_Button
        End If
        bValided = False
    End Sub
    Private Sub myKMDM_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles myMaxKM.MouseDown, myMinKM.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            getKMDM(sender)
        End If
    End Sub
    Private Sub myKMDMMin_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles myMinKM.Validating
        If bValided Then Exit Sub
        If CType(sender, TextBox).Text = "" Then Exit Sub
        Dim mdbR As New MDBReadWrite.MDBReadWrite(asasR)
        If mdbR.Reader("select YongHuJiBie from YongHu where YongHuID=" & YongHuID).Tables(0).Rows(0).Item(0) >= 4 Then
        Else
            ' The comparison is ordinal, not numeric. "1122" and "2" both sort above "1121" and
            ' are rejected, while "11" passes. Setting Cancel keeps focus in the emptied box.
            If String.CompareOrdinal(myMinKM.Text, "1121") > 0 Then
                myMinKM.Clear()
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' A code that YanZhengKMDM rejects sends the user to the picker, seeded with the typed
        ' text.
        If YanZhengKMDM(CType(sender, TextBox).Text) Then
        Else
            getKMDM(sender)
        End If
    End Sub
    ''' <summary>
    ''' Applies the same level and 1121 rules as the lower bound, but to myMaxKM.
    ''' </summary>
    Private Sub myKMDMMax_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles myMaxKM.Validating
        If bValided Then Exit Sub
        If CType(sender, TextBox).Text = "" Then Exit Sub
        Dim mdbR As New MDBReadWrite.MDBReadWrite(asasR)
        If mdbR.Reader("select YongHuJiBie from YongHu where YongHuID=" & YongHuID).Tables(0).Rows(0).Item(0) >= 4 Then
        Else
            If String.CompareOrdinal(myMaxKM.Text, "1121") > 0 Then
                myMaxKM.Clear()
                e.Cancel = True
                Exit Sub
            End If
        End If
        If YanZhengKMDM(CType(sender, TextBox).Text) Then
        Else
            getKMDM(sender)
        End If
    End Sub
    ''' <summary>
    ''' Opens FKXKM limited to codes with sfjy='n' plus sKMTJ, and for users below level 4 also to
    ''' codes up to 1121. The choice is written back through getKMDMfromQM, and bValided is set so
    ''' the following Validating exits early.
    ''' </summary>
    Private Sub getKMDM(ByVal sender As Object)
        Dim myform As FKXKM
        Dim mdbR As New MDBReadWrite.MDBReadWrite(asasR)
        If mdbR.Reader("select YongHuJiBie from YongHu where YongHuID=" & YongHuID).Tables(0).Rows(0).Item(0) >= 4 Then
            myform = New FKXKM(" sfjy='n'" & sKMTJ, False, True)
            myform.sKey = CType(sender, TextBox).Text
            myform.ShowDialog()
        Else
            myform = New FKXKM(" sfjy='n' and KMDM<='1121'" & sKMTJ, False, True)
            myform.sKey = CType(sender, TextBox).Text
            myform.ShowDialog()
        End If
        CType(sender, TextBox).Text = getKMDMfromQM(myform.myKM.sKMDM, " ")
        bValided = True
    End Sub
End Class
