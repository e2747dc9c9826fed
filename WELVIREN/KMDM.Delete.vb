' Deletes the ledger account code typed in txtKMDM for the current year (FKG.myselfG.NianFen). It
' runs a chain of guard queries first, and the first one that matches shows a message and exits.
' Only after the user confirms does it delete the KMDM row. It then cleans up the dependent tables
' and removes the row from the dgKM grid.
Imports MDBReadWrite
Partial Public Class KMDM
    Inherits System.Windows.Forms.Form

    Private Sub DelKM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelKM.Click
        ' Only work state 2 allows deletion; in any other state the click does nothing.
        If iWorkState <> 2 Then Exit Sub
        ' Only leaf accounts, as judged by isMJKM, may be deleted.
        If Not FKF.FKF.isMJKM(Me.txtKMDM.Text) Then MsgBox("该科目不是末级科目，无法删除！", MsgBoxStyle.Information, "提示") : Exit Sub
        ' Doubles single quotes so the code can sit inside the SQL string literals below.
        Dim sqlKMDM As String = Replace(Me.txtKMDM.Text, "'", "''")
        Dim mymdb As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        If mymdb.bExsit("select * from GongNeng where zhi ='" & sqlKMDM & "'") Then MsgBox("该科目在某功能中使用，为防止造成功能破坏，系统已禁止删除此科目！", MsgBoxStyle.Information, "提示") : Exit Sub
        ' This check and the four after it block deletion if the account is posted this year with
        ' 删除='false', or has any nonzero opening amount or quantity in a balance table.
        If mymdb.bExsit("select * from jibencaozuo where (JieFangKeMu='" & sqlKMDM & "' or DaiFangKeMu='" & sqlKMDM & "') and 删除='false' and Nian=" & FKG.myselfG.NianFen) Then MsgBox("该科目在当前会计年度已使用，无法删除！", MsgBoxStyle.Information, "提示") : Exit Sub
        If mymdb.bExsit("select * from kmye where (kmdm='" & sqlKMDM & "' and (ncjfye<>0 or ncdfye<>0 or ncjfsl<>0 or ncdfsl<>0)) and nian=" & FKG.myselfG.NianFen) Then MsgBox("该科目在当前会计年度已使用，无法删除！", MsgBoxStyle.Information, "提示") : Exit Sub
        If mymdb.bExsit("select * from 库存余额表 where (科目代码='" & sqlKMDM & "' and (年初借方数量<>0 or 年初贷方数量<>0)) and 年份=" & FKG.myselfG.NianFen) Then MsgBox("该科目在当前会计年度已使用，无法删除！", MsgBoxStyle.Information, "提示") : Exit Sub
        If mymdb.bExsit("select * from gzye where kmdm='" & sqlKMDM & "' and (ncjfye<>0 or ncdfye<>0) and nian=" & FKG.myselfG.NianFen) Then MsgBox("该科目在当前会计年度已使用，无法删除！", MsgBoxStyle.Information, "提示") : Exit Sub
        If mymdb.bExsit("select * from weiwaiye where (kmdm='" & sqlKMDM & "' and (ncjfye<>0 or ncdfye<>0 or ncjfsl<>0 or ncdfsl<>0))and nian=" & FKG.myselfG.NianFen) Then MsgBox("该科目在当前会计年度已使用，无法删除！", MsgBoxStyle.Information, "提示") : Exit Sub
        ' The second button (No) is the default, so pressing Enter does not delete; No and Cancel
        ' both abort.
        If MessageBox.Show("请确认要删除科目 " & Me.txtKMDM.Text, "提示", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            If mymdb.Write("delete from KMDM where kmdm='" & sqlKMDM & "' and Nian=" & FKG.myselfG.NianFen) Then
                ' This runs after the delete, so the parent account is checked without this code's
                ' row; if it is now a leaf, it is flagged SFMJ='1'.
                If FKF.FKF.isMJKM(FKF.FKF.getSJKM(Me.txtKMDM.Text)) Then mymdb.Write("Update KMDM set SFMJ='1' where KMDM='" & Replace(FKF.FKF.getSJKM(Me.txtKMDM.Text), "'", "''") & "'  and Nian=" & FKG.myselfG.NianFen)
                ' The cleanup deletes run only when the KMDM delete reported success.
                mymdb.Write("delete from KMFZSX where 科目代码='" & sqlKMDM & "' and Nian=" & FKG.myselfG.NianFen)
                mymdb.Write("delete from KMYE where KMDM='" & sqlKMDM & "' and Nian =" & FKG.myselfG.NianFen)
                mymdb.Write("delete from KCYE where KMDM='" & sqlKMDM & "' and Nian =" & FKG.myselfG.NianFen)
                mymdb.Write("delete from GZYE where KMDM='" & sqlKMDM & "' and Nian =" & FKG.myselfG.NianFen)
                mymdb.Write("delete from WWYE where KMDM='" & sqlKMDM & "' and Nian =" & FKG.myselfG.NianFen)
                mymdb.Write("delete from WEiwaiye where KMDM='" & sqlKMDM & "' and Nian =" & FKG.myselfG.NianFen)

                MsgBox("科目 " & Me.txtKMDM.Text & " 删除成功", MsgBoxStyle.Information, "提示")
                ' Removes the grid's current row, which is assumed to be the account just deleted.
                Me.dgKM.Rows.Remove(Me.dgKM.CurrentRow)
                ' When no rows remain, the form clears and switches to new-entry state 1.
                If Me.dgKM.RowCount = 0 Then ClearGB() : iWorkState = 1 : Me.tsS.Text = "当前为新增状态，可以保存新增加的科目。"
            End If
        End If
    End Sub

End Class
