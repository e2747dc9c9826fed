' Lists one partner's reconciliation records and lets the user undo the most recent one. FillJL
' stores the partner code in sKHDM and fills the grid, and the delete handler reuses that code and
' the grid's last row, so FillJL must run first. Undoing removes the record and clears the
' matching stamps on JiBenCaoZuo and PZ, then reloads the grid.
Imports FKG
Public Class WLDZHJL
    ''' <summary>
    ''' Partner code set by FillJL and read by the delete handler; it is Nothing until FillJL runs.
    ''' </summary>
    Dim sKHDM As String
    Private Sub WLDZHJL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = myselfG.FKIcon()
    End Sub
    Public Sub FillJL(ByVal sWLKHDM As String)
        sKHDM = sWLKHDM
        Dim MDBR As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        ' Single quotes are doubled so the code stays inside the SQL literal, and ordering by
        ' DZHDATE puts the latest reconciliation in the last grid row.
        MDBR.DataBind(dgvJL, "select Dzhdate as 截至对账日期,YEFX AS 余额方向,YEJINE AS 对账余额,SHUOMING AS 说明,JZYWBH AS 截至购销编号,JZWLBH AS 截至往来编号,DZHTIME AS 执行对账时间,备用 from WLKHDZH WHERE WLKHDM ='" & Replace(sWLKHDM, "'", "''") & "' order by DZHDATE")
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If dgvJL.Rows.Count = 0 Then Exit Sub
        ' Only the last row, the latest reconciliation, is ever removed; records tagged as created
        ' by a database split are refused.
        If dgvJL.Rows(dgvJL.Rows.Count - 1).Cells("备用").Value = "系统拆分对账" Then
            MsgBox("最近对账记录为系统拆分数据库时自动生成,不允许删除!", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        Dim dbs As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        ' Both branches send the same three statements.
        If dgvJL.RowCount = 1 Then
            ' The record row is matched on its run time as exact text.
            dbs.Write("delete from WLKHDZH where  WLKHDM ='" & Replace(sKHDM, "'", "''") & "' and dzhtime='" & dgvJL.Rows(dgvJL.Rows.Count - 1).Cells("执行对账时间").Value & "'")
            ' Marks are matched to the record by its run time to the second, on the records that
            ' have a line on this partner, which the reconciliation stamped.
            dbs.Write("update JiBenCaoZuo set dzhtime='' where  DATEDIFF(second,dzhtime,'" & dgvJL.Rows(dgvJL.Rows.Count - 1).Cells("执行对账时间").Value & "')=0 and BianHao in (select 编号 from PZ where 科目='" & Replace(sKHDM, "'", "''") & "')")
            dbs.Write("update PZ set 对账时间='' where DATEDIFF(second,对账时间,'" & dgvJL.Rows(dgvJL.Rows.Count - 1).Cells("执行对账时间").Value & "')=0 and 编号 in (select 编号 from PZ where 科目='" & Replace(sKHDM, "'", "''") & "')")
        Else
            dbs.Write("delete from WLKHDZH where  WLKHDM ='" & Replace(sKHDM, "'", "''") & "' and dzhtime='" & dgvJL.Rows(dgvJL.Rows.Count - 1).Cells("执行对账时间").Value & "'")
            dbs.Write("update JiBenCaoZuo set dzhtime='' where  DATEDIFF(second,dzhtime,'" & dgvJL.Rows(dgvJL.Rows.Count - 1).Cells("执行对账时间").Value & "')=0 and BianHao in (select 编号 from PZ where 科目='" & Replace(sKHDM, "'", "''") & "')")
            dbs.Write("update PZ set 对账时间='' where DATEDIFF(second,对账时间,'" & dgvJL.Rows(dgvJL.Rows.Count - 1).Cells("执行对账时间").Value & "')=0 and 编号 in (select 编号 from PZ where 科目='" & Replace(sKHDM, "'", "''") & "')")
        End If
        ' Reloading makes the next-latest record the new last row, ready for another undo.
        dbs.DataBind(dgvJL, "select Dzhdate as 截至对账日期,YEFX AS 余额方向,YEJINE AS 对账余额,SHUOMING AS 说明,JZYWBH AS 截至购销编号,JZWLBH AS 截至往来编号,DZHTIME AS 执行对账时间,备用 from WLKHDZH WHERE WLKHDM ='" & Replace(sKHDM, "'", "''") & "' order by DZHDATE")
    End Sub

End Class
