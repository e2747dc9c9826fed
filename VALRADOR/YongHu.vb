' Lets an administrator manage user accounts and their rights over function entries
' (YongHuQuanXian) and report entries (BaoBiaoQuanXian). Loading fills the user list and the
' grantable entries. Selecting a user in dgvYongHu loads that user's current grants, and every
' grant and revoke handler reads the selected user's ID from column 0 of dgvYongHu.CurrentRow.
' Each handler writes to the database first and then updates the matching grid by hand, so the
' grids track the tables without being reloaded. Reads go through the asasR connection string and
' changes through asasW.
Imports FKG
Imports MDBReadWrite
Imports System.Data
Public Class YongHu

    ''' <summary>
    ''' Both lists must be filled before a user row can be entered, because CellEnter enables the
    ''' grant buttons whose handlers copy rows out of dgvGongNeng and dgvBaoBiao.
    ''' </summary>
    Private Sub YongHu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FilldgvYongHu()
        FilldgvGongNeng()
        Me.Icon = myselfG.FKIcon
        ' Setting this to False raises CheckedChanged only when the box was checked, and that
        ' handler empties the name box.
        ckbAdd.Checked = False
    End Sub

    Private Sub FilldgvYongHu()
        Dim mydset As DataSet
        Dim myMDB As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        ' The subquery reads the signed-in user's level, so the list holds every user ranked
        ' strictly lower plus the signed-in user, sorted by name. JiBieFanWei builds the same
        ' filter for the update handlers.
        mydset = myMDB.Reader("select Yonghuid,yonghuname from yonghu where yonghujibie<(select YongHuJiBie from yongHu where YongHuID=" & myselfG.YongHuID & " ) or yonghuid=" & myselfG.YongHuID & "  order by yonghuname")
        For i As Integer = 0 To mydset.Tables(0).Rows.Count - 1
            ' The row holds its values before it is added: Mono's Rows.Add(values) makes the first row
            ' current (CellEnter, which reads them) before it fills it.
            Dim r As DataGridViewRow = dgvYongHu.RowTemplate.Clone()
            ' Column 0 gets the user ID and column 1 the name. Every handler in this form reads
            ' those two columns back from CurrentRow.
            r.CreateCells(dgvYongHu, mydset.Tables(0).Rows(i).Item(0), mydset.Tables(0).Rows(i).Item(1))
            dgvYongHu.Rows.Add(r)
        Next
    End Sub
    Private Sub FilldgvQuanXian()

    End Sub
    ''' <summary>
    ''' Fills the two grids of grantable entries. Each grid has an ID in column 0 and display text
    ''' in column 1.
    ''' </summary>
    Private Sub FilldgvGongNeng()
        Dim mydset As DataSet
        Dim myMDB As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim YongHuJiBie As Integer
        YongHuJiBie = myMDB.Reader("select YongHuJiBie from Yonghu where yonghuid=" & myselfG.YongHuID).Tables(0).Rows(0).Item(0)
        ' At level 4 or above every flagged function and report is listed. Below that, only the
        ' entries granted to the signed-in user are listed, so a user can hand out only rights
        ' they already hold.
        If YongHuJiBie >= 4 Then
            mydset = myMDB.Reader("select ID,Context from GongNengShu where isGongneng='true' order by ConText")
            For i As Integer = 0 To mydset.Tables(0).Rows.Count - 1
                dgvGongNeng.Rows.Add(mydset.Tables(0).Rows(i).Item(0), mydset.Tables(0).Rows(i).Item(1))
            Next
            mydset.Clear()
            mydset = myMDB.Reader("select ID,Context from ZDYBB where (isBaoBiao='true' or isMingXi='true')  order by ConText")
            For i As Integer = 0 To mydset.Tables(0).Rows.Count - 1
                dgvBaoBiao.Rows.Add(mydset.Tables(0).Rows(i).Item(0), mydset.Tables(0).Rows(i).Item(1))
            Next
        Else
            mydset = myMDB.Reader("select ID,Context from GongNengShu where isGongneng='true' and (ID in (select YongHuQuanXian from YongHuQuanXian where YongHuID=" & myselfG.YongHuID & ") ) order by ConText")
            For i As Integer = 0 To mydset.Tables(0).Rows.Count - 1
                dgvGongNeng.Rows.Add(mydset.Tables(0).Rows(i).Item(0), mydset.Tables(0).Rows(i).Item(1))
            Next
            mydset.Clear()
            mydset = myMDB.Reader("select ID,Context from ZDYBB where (isBaoBiao='true' or isMingXi='true') and (ID in (select YongHuQuanXian from BaoBiaoQuanXian where YongHuID=" & myselfG.YongHuID & ")) order by ConText")
            For i As Integer = 0 To mydset.Tables(0).Rows.Count - 1
                dgvBaoBiao.Rows.Add(mydset.Tables(0).Rows(i).Item(0), mydset.Tables(0).Rows(i).Item(1))
            Next
        End If
    End Sub

    ''' <summary>
    ''' Fires on every cell entered, including during Rows.Add in the fill, so it reloads both grant
    ''' grids for the row that is now current.
    ''' </summary>
    Private Sub dgvYongHu_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvYongHu.CellEnter
        If dgvYongHu.CurrentRow.Index = -1 Then Exit Sub
        dgvQuanXian.Rows.Clear()
        Dim mydset As DataSet
        Dim myMDB As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        ' The join adds the entry name. dgvQuanXian keeps the user ID in column 0, the function ID
        ' in column 1 and the name in column 2. The add and delete handlers compare and delete by
        ' column 1.
        mydset = myMDB.Reader("select YongHuID,YongHuQuanXian,Context from YongHuQuanxian,Gongnengshu where YongHuQuanXian.YonghuQuanXian=GongnengShu.ID and YongHuID=" & dgvYongHu.CurrentRow.Cells.Item(0).Value & " order by ConText")
        For i As Integer = 0 To mydset.Tables(0).Rows.Count - 1
            dgvQuanXian.Rows.Add(mydset.Tables(0).Rows(i).Item(0), mydset.Tables(0).Rows(i).Item(1), mydset.Tables(0).Rows(i).Item(2))
        Next
        dgvBBQuanXian.Rows.Clear()
        mydset.Clear()
        mydset = myMDB.Reader("select YongHuID,YongHuQuanXian,Context from BaoBiaoQuanxian,ZDYBB where BaoBiaoQuanxian.YonghuQuanXian=ZDYBB.ID and YongHuID=" & dgvYongHu.CurrentRow.Cells.Item(0).Value & " order by ConText")
        For i As Integer = 0 To mydset.Tables(0).Rows.Count - 1
            dgvBBQuanXian.Rows.Add(mydset.Tables(0).Rows(i).Item(0), mydset.Tables(0).Rows(i).Item(1), mydset.Tables(0).Rows(i).Item(2))
        Next
        ' The grant buttons stay usable only once a user is selected. btnDelYongHu_Click turns
        ' them off again when the user list becomes empty.
        btnAddAll.Enabled = True
        btnAddGongNeng.Enabled = True
        btnDelAll.Enabled = True
        btnDelGongNeng.Enabled = True
        btnAddAllBB.Enabled = True
        btnAddBaoBiao.Enabled = True
        btnDelBaoBiao.Enabled = True
        btnDelAllBB.Enabled = True
        ' The selected name goes into txtYongHuName, which the password, level and rename handlers
        ' use to find the user.
        txtYongHuName.Text = dgvYongHu.CurrentRow.Cells.Item(1).Value
    End Sub
    Private Sub btnAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAll.Click
        Dim myMDB As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        ' With no existing grants, every listed function is inserted. Otherwise all of the user's
        ' function rows are deleted first so the inserts cannot create duplicates. Either way the
        ' user ends up with exactly the entries in dgvGongNeng.
        If dgvQuanXian.RowCount = 0 Then
            For i As Integer = 0 To dgvGongNeng.RowCount - 1
                myMDB.Write("insert into YongHuQuanXian (YongHuID,YongHuQuanXian) values (" & dgvYongHu.CurrentRow.Cells.Item(0).Value & "," & dgvGongNeng.Rows(i).Cells(0).Value & ")")
                dgvQuanXian.Rows.Add(dgvYongHu.CurrentRow.Cells.Item(0).Value, dgvGongNeng.Rows(i).Cells(0).Value, dgvGongNeng.Rows(i).Cells(1).Value)
            Next
        Else
            myMDB.Write("delete from YongHuQuanXian where YongHuID=" & dgvYongHu.CurrentRow.Cells.Item(0).Value)
            dgvQuanXian.Rows.Clear()
            For i As Integer = 0 To dgvGongNeng.RowCount - 1
                myMDB.Write("insert into YongHuQuanXian (YongHuID,YongHuQuanXian) values (" & dgvYongHu.CurrentRow.Cells.Item(0).Value & "," & dgvGongNeng.Rows(i).Cells(0).Value & ")")
                dgvQuanXian.Rows.Add(dgvYongHu.CurrentRow.Cells.Item(0).Value, dgvGongNeng.Rows(i).Cells(0).Value, dgvGongNeng.Rows(i).Cells(1).Value)

            Next
        End If
    End Sub
    Private Sub btnAddGongNeng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddGongNeng.Click
        If dgvGongNeng.CurrentRow Is Nothing Then Exit Sub
        Dim i As Integer
        Dim myMDB As MDBReadWrite.MDBReadWrite
        For i = 0 To dgvQuanXian.RowCount - 1
            If dgvQuanXian.Rows(i).Cells(1).Value = dgvGongNeng.CurrentRow.Cells(0).Value Then
                Exit For
            End If
        Next
        If i = dgvQuanXian.RowCount Then
            myMDB = New MDBReadWrite.MDBReadWrite(myselfG.asasW)
            ' Only a new pair is inserted, so repeated clicks on the same function add one row at
            ' most.
            myMDB.Write("insert into YongHuQuanXian (YongHuID,YongHuQuanXian) values (" & dgvYongHu.CurrentRow.Cells(0).Value & "," & dgvGongNeng.CurrentRow.Cells(0).Value & ")")
            dgvQuanXian.Rows.Add(dgvYongHu.CurrentRow.Cells(0).Value, dgvGongNeng.CurrentRow.Cells(0).Value, dgvGongNeng.CurrentRow.Cells(1).Value)
        End If

    End Sub
    Private Sub btnDelGongNeng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelGongNeng.Click
        Dim myMDB As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        If dgvQuanXian.CurrentRow Is Nothing Then Exit Sub
        ' Deletes by the function ID in column 1 of the selected grant row, then removes that row
        ' from the grid to match.
        myMDB.Write("delete from YongHuQuanXian where YongHuID=" & dgvYongHu.CurrentRow.Cells(0).Value & " and YongHuQuanXian=" & dgvQuanXian.CurrentRow.Cells(1).Value)
        dgvQuanXian.Rows.Remove(dgvQuanXian.CurrentRow)
    End Sub

    Private Sub btnDelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelAll.Click
        Dim myMDB As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        ' Removes every function grant of the selected user. Report grants are left alone.
        myMDB.Write("delete from YongHuQuanXian where YongHuID=" & dgvYongHu.CurrentRow.Cells(0).Value)
        dgvQuanXian.Rows.Clear()
    End Sub

    Private Sub ckbAdd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbAdd.CheckedChanged
        txtYongHuName.Clear()
    End Sub

    Private Sub btnAddYongHu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddYongHu.Click
        ' Removing spaces first means a name made only of spaces counts as empty.
        If txtYongHuName.Text.Replace(" ", "") = "" Then
            MsgBox("用户名不能为空", vbInformation, "提示")
            Exit Sub
        End If
        Dim i As Integer
        For i = 0 To dgvYongHu.RowCount - 1
            If dgvYongHu.Rows(i).Cells(1).Value.ToString.ToUpper = txtYongHuName.Text.ToUpper Then
                Exit For
            End If
        Next
        Dim myMDB As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        If i = dgvYongHu.RowCount Then
            If myMDB.Reader("select * from yonghu where yonghuname='" & txtYongHuName.Text.Replace("'", "''") & "'").Tables(0).Rows.Count > 0 Then
                MsgBox("当前用户已存在，请使用其他名称！", vbInformation, "提示")
                Exit Sub
            End If
            ' The new account gets the password 888888, hashed by the database's pwdencrypt, and
            ' the level chosen in nudJiBie.
            myMDB.Write("insert into YongHu (YongHuName,YongHuMiMa,YongHuJiBie) values ('" & txtYongHuName.Text.Replace("'", "''") & "',pwdencrypt('888888')," & nudJiBie.Value & ")")
            '在这要加入新增用户的ID
            Dim YongHuID As Integer = myMDB.Reader("Select YongHuID from YongHu where YongHuName='" & txtYongHuName.Text.Replace("'", "''") & "'").Tables(0).Rows(0).Item(0)
            ' The new user inherits the signed-in user's DTZT settings and MCBTN buttons, with
            ' only the user ID swapped for the new one.
            myMDB.Write("insert into DTZT (USERID,GNDT,BBDT,MCDT,GNZT,BBZT,MCZT,MMZT,MCLIE,MCHANG) select " & YongHuID & " as  USERID,GNDT,BBDT,MCDT,GNZT,BBZT,MCZT,MMZT,MCLIE,MCHANG from DTZT where UserID=" & myselfG.YongHuID)
            myMDB.Write("insert into MCBTN (UserID,btnName,btnText,iColumn,iRow,btnDT,btnZT,[btnAlign],[btnSize],[BtnType],[GNBBID],[GNBBName],[tab]) select  " & YongHuID & " as  UserID,btnName,btnText,iColumn,iRow,btnDT,btnZT,[btnAlign],[btnSize],[BtnType],[GNBBID],[GNBBName],[tab] from MCBTN where UserID=" & myselfG.YongHuID)
            ' The function and report grants are copied from the signed-in user, so the new
            ' account starts with the creator's rights rather than with none.
            myMDB.Write("INSERT INTO [YongHuQuanXian] ([YongHuID],[YongHuQuanXian]) select " & YongHuID & ",[YongHuQuanXian] from [YongHuQuanXian] where  [YongHuID]=" & myselfG.YongHuID)
            myMDB.Write("INSERT INTO [BaoBiaoQuanXian] ([YongHuID],[YongHuQuanXian]) select " & YongHuID & ",[YongHuQuanXian] from [BaoBiaoQuanXian] where  [YongHuID]=" & myselfG.YongHuID)
            ' The cross join of the signed-in user's yonghu row with cd produces one YongHuCDQX
            ' row for each cd row matched.
            myMDB.Write("insert into YongHuCDQX(yonghuid,CDQuanXian) select  " & YongHuID & ",cdname from yonghu,cd where yonghuid=" & myselfG.YongHuID)
            MsgBox("   用户增加成功，默认密码为 888888 ", vbInformation, "用户增加成功")
            ' The grid is cleared before refilling, because FilldgvYongHu only appends. The refill
            ' brings the new user into its sorted place.
            dgvYongHu.Rows.Clear()
            FilldgvYongHu()
        Else
            If MsgBox("当前用户已经存在,请检查用户名。", vbYesNo, "提示") = 6 Then
            End If
        End If
    End Sub

    Private Sub btnDelYongHu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelYongHu.Click
        ' The user's ID and name are read from the grid row for every delete, so the row is
        ' removed from the grid only after all the deletes have run.
        If dgvYongHu.CurrentRow.Index <> -1 Then
            If MsgBox("您确定要删除 " & dgvYongHu.CurrentRow.Cells(1).Value & " 这个用户吗，请确认？", vbYesNoCancel, "提示") = vbYes Then
                Dim myMDB As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
                myMDB.Write("delete from YongHuQuanXian where YongHuID=" & dgvYongHu.CurrentRow.Cells(0).Value)
                myMDB.Write("delete from BaoBiaoQuanXian where YongHuID=" & dgvYongHu.CurrentRow.Cells(0).Value)
                ' The account row is deleted by name, with quotes doubled. The dependent tables
                ' are deleted by ID.
                myMDB.Write("delete from YongHu where YongHuName='" & Replace(CStr(dgvYongHu.CurrentRow.Cells(1).Value), "'", "''") & "'")
                myMDB.Write("delete from DTZT where UserID=" & dgvYongHu.CurrentRow.Cells(0).Value)
                myMDB.Write("delete from mcbtn where UserID=" & dgvYongHu.CurrentRow.Cells(0).Value)
                myMDB.Write("delete from yonghucdqx where yonghuid=" & dgvYongHu.CurrentRow.Cells(0).Value)
                dgvYongHu.Rows.Remove(dgvYongHu.CurrentRow)
            End If

        End If
        ' This runs whether or not a deletion happened. It disables the grant buttons once no user
        ' is left, since their handlers read dgvYongHu.CurrentRow.
        If dgvYongHu.RowCount = 0 Then
            btnAddAll.Enabled = False
            btnAddGongNeng.Enabled = False
            btnDelAll.Enabled = False
            btnDelGongNeng.Enabled = False
            btnAddAllBB.Enabled = False
            btnAddBaoBiao.Enabled = False
            btnDelBaoBiao.Enabled = False
            btnDelAllBB.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same replace-all logic as btnAddAll_Click, applied to report grants. The user ends up with
    ''' exactly the entries in dgvBaoBiao.
    ''' </summary>
    Private Sub btnAddAllBB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAllBB.Click
        Dim myMDB As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        If dgvBBQuanXian.RowCount = 0 Then
            For i As Integer = 0 To dgvBaoBiao.RowCount - 1
                myMDB.Write("insert into BaoBiaoQuanXian (YongHuID,YongHuQuanXian) values (" & dgvYongHu.CurrentRow.Cells.Item(0).Value & "," & dgvBaoBiao.Rows(i).Cells(0).Value & ")")
                dgvBBQuanXian.Rows.Add(dgvYongHu.CurrentRow.Cells.Item(0).Value, dgvBaoBiao.Rows(i).Cells(0).Value, dgvBaoBiao.Rows(i).Cells(1).Value)
            Next
        Else
            myMDB.Write("delete from baobiaoQuanXian where YongHuID=" & dgvYongHu.CurrentRow.Cells.Item(0).Value)
            dgvBBQuanXian.Rows.Clear()
            For i As Integer = 0 To dgvBaoBiao.RowCount - 1
                myMDB.Write("insert into BaoBiaoQuanXian (YongHuID,YongHuQuanXian) values (" & dgvYongHu.CurrentRow.Cells.Item(0).Value & "," & dgvBaoBiao.Rows(i).Cells(0).Value & ")")
                dgvBBQuanXian.Rows.Add(dgvYongHu.CurrentRow.Cells.Item(0).Value, dgvBaoBiao.Rows(i).Cells(0).Value, dgvBaoBiao.Rows(i).Cells(1).Value)
            Next
        End If
    End Sub


    Private Sub btnAddBaobiao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddBaoBiao.Click
        If dgvBaoBiao.CurrentRow Is Nothing Then Exit Sub
        Dim i As Integer
        ' Same search idiom as in btnAddGongNeng_Click: i equals RowCount only when no grant row
        ' holds the selected report ID.
        For i = 0 To dgvBBQuanXian.RowCount - 1
            If dgvBBQuanXian.Rows(i).Cells(1).Value = dgvBaoBiao.CurrentRow.Cells(0).Value Then
                Exit For
            End If
        Next
        If i = dgvBBQuanXian.RowCount Then
            Dim myMDB As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
            myMDB.Write("insert into BaoBiaoQuanXian (YongHuID,YongHuQuanXian) values (" & dgvYongHu.CurrentRow.Cells(0).Value & "," & dgvBaoBiao.CurrentRow.Cells(0).Value & ")")
            dgvBBQuanXian.Rows.Add(dgvYongHu.CurrentRow.Cells(0).Value, dgvBaoBiao.CurrentRow.Cells(0).Value, dgvBaoBiao.CurrentRow.Cells(1).Value)
        End If
    End Sub

    Private Sub btnDelBaoBiao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelBaoBiao.Click
        Dim myMDB As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        If dgvBBQuanXian.CurrentRow Is Nothing Then Exit Sub
        ' Deletes the single report grant identified by the ID in column 1, then drops its grid
        ' row.
        myMDB.Write("delete from BaoBiaoQuanXian where YongHuID=" & dgvYongHu.CurrentRow.Cells(0).Value & " and YongHuQuanXian=" & dgvBBQuanXian.CurrentRow.Cells(1).Value)
        dgvBBQuanXian.Rows.Remove(dgvBBQuanXian.CurrentRow)
    End Sub

    Private Sub btnDelAllBB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelAllBB.Click
        Dim myMDB As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        ' Clears only the report grants. Function grants are kept.
        myMDB.Write("delete from BaoBiaoQuanXian where YongHuID=" & dgvYongHu.CurrentRow.Cells(0).Value)
        dgvBBQuanXian.Rows.Clear()
    End Sub

    Private Sub btnCDQX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCDQX.Click
        ' Opens the menu-rights form as a modal dialog, so this form waits until it closes.
        Dim CDQX As New CaiDanQuanXian
        CDQX.ShowDialog()
    End Sub

    ''' <summary>
    ''' Returns an AND clause to append to a WHERE clause. It limits a statement to users ranked
    ''' below the signed-in user or to the signed-in user, the same set FilldgvYongHu lists.
    ''' </summary>
    Private Function JiBieFanWei() As String
        Return " and (yonghujibie<(select YongHuJiBie from yongHu where YongHuID=" & myselfG.YongHuID & ") or yonghuid=" & myselfG.YongHuID & ")"
    End Function

    Private Sub btnPSW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPSW.Click
        Dim myMDB As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        ' When bExsit returns False, the name does not exist or is outside the caller's range, and
        ' the handler stops before writing.
        If myMDB.bExsit("select YonghuName from yonghu where YongHuName='" & txtYongHuName.Text.Replace("'", "''") & "'" & JiBieFanWei()) = False Then
            MsgBox("用户不存在", vbInformation, "提示")
            Exit Sub
        End If
        Dim PSW As String
        ' Four bytes are needed because BitConverter.ToUInt32 reads four bytes from index 0.
        Dim rngBytes(3) As Byte
        Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
            rng.GetBytes(rngBytes)
        End Using
        ' Mod 1000 gives 0 to 999, and adding 9999 gives 9999 to 10998. For example, 123456 gives
        ' 456 and then 10455.
        PSW = (BitConverter.ToUInt32(rngBytes, 0) Mod 1000UI + 9999UI).ToString
        ' The same range filter is repeated in the update, so only a user the caller may manage is
        ' changed.
        myMDB.Write("update  YongHu set YongHuMiMa=pwdencrypt('" & PSW & "') where YongHuName='" & txtYongHuName.Text.Replace("'", "''") & "'" & JiBieFanWei())
        MsgBox("用户 " & txtYongHuName.Text & " 的密码初始化为 " & PSW & "，请登录系统后更改！")
    End Sub


    Private Sub btnXiuGaiJiBie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXiuGaiJiBie.Click
        Dim myMDB As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        ' The control's value is turned into text and placed directly into the update statement.
        Dim value As String = nudJiBie.Value
        If myMDB.bExsit("select YonghuName from yonghu where YongHuName='" & txtYongHuName.Text.Replace("'", "''") & "'" & JiBieFanWei()) = False Then
            MsgBox("用户不存在", vbInformation, "提示")
            Exit Sub
        End If
        ' Changes the level of the user named in txtYongHuName, limited by JiBieFanWei to users
        ' the caller may manage.
        myMDB.Write("update  YongHu set YongHuJiBie=" & value & " where YongHuName='" & txtYongHuName.Text.Replace("'", "''") & "'" & JiBieFanWei())
        MsgBox("用户级别修改成功，重新登录系统后生效！")
    End Sub

    Private Sub bntRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bntRename.Click
        ' The new name is also rejected when, after removing spaces, it equals the literal 新用户名
        ' text.
        If txtYongHuName.Text.Replace(" ", "") = "" Or txtNewName.Text.Replace(" ", "") = "" Or txtNewName.Text.Replace(" ", "") = "新用户名" Then
            MsgBox("新旧用户名不能为空", vbInformation, "提示")
            Exit Sub
        Else
            Dim myMDB As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
            ' Spaces are stripped from the new name in both the existence check and the update,
            ' including inner ones, so "a b" is checked and saved as "ab".
            If myMDB.bExsit("select YonghuName from yonghu where yonghuname='" & txtNewName.Text.Replace(" ", "").Replace("'", "''") & "'") = True Then
                MsgBox("新用户名已经存在，请重新输入新用户名", vbInformation, "提示")
                Exit Sub
            Else
                ' The grids are refreshed only when Write returns True, which leaves the screen
                ' unchanged otherwise.
                If myMDB.Write("update YongHu set YongHuName='" & txtNewName.Text.Replace(" ", "").Replace("'", "''") & "' where YongHuName='" & txtYongHuName.Text.Replace("'", "''") & "'" & JiBieFanWei()) = True Then
                    MsgBox("用户名修改成功", vbInformation, "提示")
                    dgvYongHu.Rows.Clear()
                    dgvGongNeng.Rows.Clear()
                    dgvBaoBiao.Rows.Clear()
                    ' All three grids are cleared first, because the fill methods called by
                    ' YongHu_Load only append rows.
                    YongHu_Load(sender, e)
                End If
            End If
        End If
    End Sub

End Class
