' Lets the logged-in user grant and revoke menu functions for users, stored as rows in the
' yonghucdqx table. On load the form lists the users and functions on offer. Entering a user row
' loads that user's stored functions into dgvQuanXian and enables the four buttons. Every button
' handler reads dgvYongHu's current row, so it relies on that entry having happened. Each button
' writes to the database and makes the same change in dgvQuanXian, keeping the grid in step with
' the stored rows for that user.
Imports MDBReadWrite
Imports FKG
Public Class CaiDanQuanXian
    Private Sub CaiDanQuanXian_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '装入用户,菜单功能
        Call FilldgvYongHu()
        Call FilldgvGongNeng()
        Me.Icon = myselfG.FKIcon()
    End Sub
    Private Sub FilldgvYongHu()
        Dim mdw As MDBReadWrite.MDBReadWrite = New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        ' Lists users whose level is strictly below the current user's, plus the current user,
        ' sorted by name; with a current level of 3, a level-3 colleague is left out and a level-2
        ' user is shown.
        Dim ds As DataSet = mdw.Reader("select Yonghuid,yonghuname from yonghu where yonghujibie<(select YongHuJiBie from yongHu where YongHuID=" & myselfG.YongHuID & " ) or yonghuid=" & myselfG.YongHuID & "  order by yonghuname")
        Dim i As Integer
        For i = 0 To ds.Tables(0).Rows.Count - 1
            ' The row holds its values before it is added: Mono's Rows.Add(values) makes the first row
            ' current (CellEnter, which reads them) before it fills it.
            Dim r As DataGridViewRow = dgvYongHu.RowTemplate.Clone()
            r.CreateCells(dgvYongHu, ds.Tables(0).Rows(i).Item(0), ds.Tables(0).Rows(i).Item(1))
            dgvYongHu.Rows.Add(r)
        Next
    End Sub
    Private Sub FilldgvGongNeng()
        Dim mdw As MDBReadWrite.MDBReadWrite = New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        ' Offers only entries flagged ismain='false' whose jibie does not exceed the current
        ' user's level, so nobody can grant a function above their own level; column 0 holds main
        ' and column 1 holds cdname.
        Dim ds As DataSet = mdw.Reader("select main,cdname from cd where ismain='false' and jibie <=(select YongHuJiBie from Yonghu where yonghuid=" & myselfG.YongHuID & ")")
        Dim i As Integer
        For i = 0 To ds.Tables(0).Rows.Count - 1
            Me.dgvGongNeng.Rows.Add(ds.Tables(0).Rows(i).Item(0), ds.Tables(0).Rows(i).Item(1))
        Next
    End Sub
    ''' <summary>
    ''' Doubles single quotes so the text can sit inside a quoted SQL literal, so O'Neil becomes
    ''' O''Neil.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(Convert.ToString(value), "'", "''")
    End Function
    Private Sub dgvYongHu_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvYongHu.CellContentClick

    End Sub
    Private Sub dgvYongHu_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvYongHu.CellEnter
        ' Loads the selected user's stored functions; the grid is cleared first so that moving
        ' between users does not pile up rows.
        If dgvYongHu.CurrentRow.Index = -1 Then Exit Sub
        Dim mdw As MDBReadWrite.MDBReadWrite = New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim ds As DataSet = mdw.Reader("Select * from yonghucdqx where Yonghuid=" & dgvYongHu.CurrentRow.Cells(0).Value)
        Me.dgvQuanXian.Rows.Clear()

        Dim i As Integer
        For i = 0 To ds.Tables(0).Rows.Count - 1
            Me.dgvQuanXian.Rows.Add(dgvYongHu.CurrentRow.Cells(0).Value, dgvYongHu.CurrentRow.Cells(0).Value, ds.Tables(0).Rows(i).Item("CDQuanXian"))
        Next
        ' The buttons are enabled only from here, once a user row has been entered.
        Me.btnAddAll.Enabled = True
        Me.btnAddGongNeng.Enabled = True
        Me.btnDelAll.Enabled = True
        Me.btnDelGongNeng.Enabled = True
    End Sub
    Private Sub btnAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAll.Click
        If dgvGongNeng.Rows.Count > 0 Then
            Me.dgvQuanXian.Rows.Clear()
            Dim mdw As MDBReadWrite.MDBReadWrite = New MDBReadWrite.MDBReadWrite(myselfG.asasW)
            ' Removes all of the user's existing grants before re-inserting the full list, so
            ' pressing the button twice leaves one row per function and no duplicates.
            mdw.Write("delete from yonghucdqx where  yonghuid=" & dgvYongHu.CurrentRow.Cells(0).Value)
            Dim i As Integer
            For i = 0 To dgvGongNeng.Rows.Count - 1
                Me.dgvQuanXian.Rows.Add(dgvYongHu.CurrentRow.Cells(0).Value, dgvGongNeng.Rows(i).Cells(0).Value, dgvGongNeng.Rows(i).Cells(1).Value)
                ' CDQuanXian stores the function's cdname text, which is column 1 of dgvGongNeng
                ' and column 2 of dgvQuanXian.
                mdw.Write("insert into yonghucdqx (YongHuID,CDQuanXian) values (" & dgvYongHu.CurrentRow.Cells(0).Value & ",'" & SqlText(dgvGongNeng.Rows(i).Cells(1).Value) & "')")
            Next
        End If
    End Sub
    Private Sub btnAddGongNeng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddGongNeng.Click
        If dgvGongNeng.CurrentRow Is Nothing OrElse dgvGongNeng.CurrentRow.Index = -1 Then Exit Sub
        Dim str As String = dgvGongNeng.CurrentRow.Cells(1).Value
        Dim mdw As MDBReadWrite.MDBReadWrite = New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        ' Skips a function the user already holds, so a repeated click adds no second row to the
        ' table or the grid.
        If mdw.bExsit("select * from yonghucdqx where yonghuid=" & dgvYongHu.CurrentRow.Cells(0).Value & " and CDQuanXian='" & SqlText(dgvGongNeng.CurrentRow.Cells(1).Value) & "'") = True Then
            Exit Sub
        End If
        Me.dgvQuanXian.Rows.Add(dgvYongHu.CurrentRow.Cells(0).Value, dgvGongNeng.CurrentRow.Cells(0).Value, dgvGongNeng.CurrentRow.Cells(1).Value)
        mdw.Write("insert into yonghucdqx (YongHuID,CDQuanXian) values (" & dgvYongHu.CurrentRow.Cells(0).Value & ",'" & SqlText(dgvGongNeng.CurrentRow.Cells(1).Value) & "')")
    End Sub
    Private Sub btnDelGongNeng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelGongNeng.Click
        If dgvQuanXian.CurrentRow Is Nothing OrElse dgvQuanXian.CurrentRow.Index = -1 Then Exit Sub
        Dim mdw As MDBReadWrite.MDBReadWrite = New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        ' Matches the stored row by user id and the cdname held in column 2, then drops the grid
        ' row after the delete.
        mdw.Write("delete from yonghucdqx where  yonghuid=" & dgvYongHu.CurrentRow.Cells(0).Value & " and CDQuanXian='" & SqlText(dgvQuanXian.CurrentRow.Cells(2).Value) & "'")
        Me.dgvQuanXian.Rows.Remove(dgvQuanXian.CurrentRow)
    End Sub
    Private Sub btnDelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelAll.Click
        ' An empty grid sends no delete; the grid was loaded from the table when the user row was
        ' entered, so the table has nothing stored for that user.
        If dgvQuanXian.Rows.Count = 0 Then Exit Sub

        Dim mdw As MDBReadWrite.MDBReadWrite = New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        mdw.Write("delete from yonghucdqx where  yonghuid=" & dgvYongHu.CurrentRow.Cells(0).Value)
        Me.dgvQuanXian.Rows.Clear()
    End Sub
End Class
