''' <summary>
''' Finds and closes gaps in the numbering for one PingZhengZi in a chosen year and month. Choosing
''' a value in cbPZZ runs PZZChange, which reads the lowest and highest PingZhengHao from
''' JiBenCaoZuo and then calls FillSpacePZH. FillSpacePZH lists in lbSpace each number from 1 to
''' that maximum that has no matching 凭证号 in pz. Button2 renumbers both tables to remove the gaps
''' one at a time. FillSpacePZH relies on PZZChange having set txtMaxHao first.
''' </summary>
Public Class FKPZZL

    Private Sub FKPZZL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = FKG.myselfG.FKIcon()
        txtNian.Text = FKG.myselfG.NianFen
        nudYue.Value = FKG.myselfG.YueFen
        FillPZZ()
    End Sub

    Private Sub FillPZZ()
        Dim mdbread As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        ' Only rows that are not marked deleted and whose GongNengShu row has PZSCFS=0 supply
        ' values, each listed once.
        Dim ds As DataSet = mdbread.Reader("select Distinct PingZhengZi from JiBenCaoZuo,GongNengShu where JiBenCaoZuo.A_GNSID=GongNengShu.ID and Gongnengshu.PZSCFS=0  and 删除='false' ")
        cbPZZ.Items.Clear()
        Dim i As Integer
        For i = 0 To ds.Tables(0).Rows.Count - 1
            cbPZZ.Items.Add(ds.Tables(0).Rows(i).Item("PingZhengZi"))
        Next
    End Sub

    Private Sub cbPZZ_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPZZ.SelectedIndexChanged
        PZZChange()
    End Sub

    Private Sub PZZChange()
        Dim mdbread As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Dim ds As DataSet = mdbread.Reader("select Min(PingZhengHao),Max(PingZhenghao),Min(A_GNSID) from Jibencaozuo where Nian=" & txtNian.Text & " and Yue=" & nudYue.Value & " and 删除='false'  and PingZhengZi='" & cbPZZ.Text.Replace("'", "''") & "'")
        ' Min over no matching rows still returns one row of nulls, so the DBNull check is what
        ' detects an empty month.
        If ds.Tables(0).Rows.Count = 0 OrElse IsDBNull(ds.Tables(0).Rows(0).Item(0)) Then
            txtMinHao.Text = 0
            txtMaxHao.Text = 0
            lbSpace.Items.Clear()
        Else
            txtMinHao.Text = ds.Tables(0).Rows(0).Item(0)
            txtMaxHao.Text = ds.Tables(0).Rows(0).Item(1)
            FillSpacePZH()
        End If
    End Sub

    Private Sub FillSpacePZH()
        Dim mdbread As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        ' Keeps 凭证号 values that start with the selected text and are exactly 7 characters longer,
        ' taking their last 4 characters as the number; the ordering lets the loop below walk them
        ' with one pointer.
        Dim ds As DataSet = mdbread.Reader("select Distinct right(凭证号,4) from pz where 年份=" & txtNian.Text & " and 月份=" & nudYue.Value & "  and Left(凭证号,len('" & cbPZZ.Text.Replace("'", "''") & "'))='" & cbPZZ.Text.Replace("'", "''") & "' and Len(凭证号)=" & cbPZZ.Text.Length + 7 & " order by right(凭证号,4)")
        lbSpace.Items.Clear()
        Dim I As Integer
        Dim asas(ds.Tables(0).Rows.Count) As Integer
        Dim Y As Integer = 0
        For I = 1 To txtMaxHao.Text
            If Y < ds.Tables(0).Rows.Count AndAlso I = ds.Tables(0).Rows(Y).Item(0) Then
                Y = Y + 1
            Else
                lbSpace.Items.Add(cbPZZ.Text & I.ToString.PadLeft(7))
            End If
        Next
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim mstr As String

        Dim mdbwrite As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)

        ' Each pass closes the first gap and PZZChange rebuilds lbSpace, so the loop ends once no
        ' gap remains.
        Do While lbSpace.Items.Count > 0
            mstr = lbSpace.Items(0).ToString
            ' Later rows lose one from their number and from the last iBianHaoWeiShu+4 characters
            ' of 编号. Comparing strings works because the rows share one prefix and length, and the
            ' number is re-padded to 7 characters.
            mdbwrite.Write("update pz set 凭证号=Convert(nvarchar,Left(凭证号,len('" & cbPZZ.Text.Replace("'", "''") & "'))) + Convert(nvarchar,space(7-len(LTrim(Right(凭证号,4))-1))) + Convert(nvarchar,LTrim(Right(凭证号,4))-1),编号=Convert(nvarchar,left(编号,len(编号)-(" & FKG.myselfG.iBianHaoWeiShu + 4 & "))) + Convert(nvarchar,right(编号," & FKG.myselfG.iBianHaoWeiShu + 4 & ")-1)  where 年份=" & txtNian.Text & " and 月份=" & nudYue.Value & "  and Len(凭证号)=" & cbPZZ.Text.Length + 7 & " and Left(凭证号,len('" & cbPZZ.Text.Replace("'", "''") & "'))='" & cbPZZ.Text.Replace("'", "''") & "' and 凭证号>'" & mstr.Replace("'", "''") & "'")
            ' The gap number comes from the last 4 characters of the list entry, and rows at or
            ' above it drop by one.
            mdbwrite.Write("update JiBenCaoZuo set PingZhengHao=PingZhengHao-1,BianHao=Convert(nvarchar,left(BianHao,len(BianHao)-(" & FKG.myselfG.iBianHaoWeiShu + 4 & "))) + Convert(nvarchar,right(BianHao," & FKG.myselfG.iBianHaoWeiShu + 4 & ")-1)  where Nian=" & txtNian.Text & " and Yue=" & nudYue.Value & " and 删除='false' and PingZhengZi='" & cbPZZ.Text.Replace("'", "''") & "' and PingZhengHao>=" & CInt(mstr.Substring(Len(mstr) - 4, 4)))
            PZZChange()
        Loop
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim frmSCPZH As New ZPHXG.Form1
        frmSCPZH.ShowDialog()
    End Sub
End Class
