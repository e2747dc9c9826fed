Imports System.IO
Imports FKG

Partial Public Class FreedomCore
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Saves dgvGongzi into GN_GongZi in the same way SaveKuCun saves the stock grid: one INSERT
    ''' per grid row except the trailing empty one, with Hang holding the row index. The 编号 value is
    ''' the literal "BianHao", and the remaining cells 2 to 35 are read by position.
    ''' </summary>
    Private Sub SaveGongZi(ByVal iGNSID As Integer)
        Dim j As Integer
        Dim sSQL As String
        Dim bXS As Boolean
        Dim mdbGN As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        ' RowCount - 2 skips the trailing empty row; with only that row the loop does not run.
        For j = 0 To dgvGongzi.RowCount - 2
            ' DBNull is checked in its own branch first, so the comparison with False below only
            ' ever sees a real value.
            If IsDBNull(dgvGongzi.Rows(j).Cells(0).Value) Then
                bXS = False
            ElseIf dgvGongzi.Rows(j).Cells(0).Value = False Then
                bXS = False
            Else
                bXS = True
            End If
            ' bXS is Boolean, so concatenation writes 'True' or 'False' as quoted text, matching
            ' the text form used by SaveKuCun.
            sSQL = "insert into GN_GongZi (GNSID,Hang,显示,编号,日期,摘要,科目,对应科目,借方数量,借方单位,借方单价,借方金额,贷方数量,贷方单位,贷方单价,贷方金额,仓库,经手人,备用1,备用2,备用3,备用4,备用5,备用6,备用7,备用8,备用9,备用10,备用11,备用12,备用13,备用14,备用15,备用16,备用17,备用18,备用19,备用20) values (" & iGNSID & "," & j & ",'" & bXS & "'," & myselfG.FKString("BianHao", ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(2).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(3).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(4).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(5).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(6).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(7).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(8).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(9).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(10).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(11).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(12).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(13).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(14).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(15).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(16).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(17).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(18).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(19).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(20).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(21).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(22).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(23).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(24).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(25).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(26).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(27).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(28).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(29).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(30).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(31).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(32).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(33).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(34).Value.ToString, ",")
            ' The last cell gets "" instead of "," so the value list ends directly before " )".
            sSQL = sSQL & myselfG.FKString(dgvGongzi.Rows(j).Cells(35).Value.ToString, "") & " )"
            mdbGN.Write(sSQL)


        Next

    End Sub


    ''' <summary>
    ''' Saves dgvPingZheng into GN_PZ with the same row skipping, Hang numbering and cell layout as
    ''' SaveGongZi.
    ''' </summary>
    Private Sub SavePZ(ByVal iGNSID As Integer)
        Dim j As Integer
        Dim sSQL As String
        Dim bXS As Boolean

        Dim mdbGN As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        For j = 0 To dgvPingZheng.RowCount - 2
            If IsDBNull(dgvPingZheng.Rows(j).Cells(0).Value) Then
                bXS = False
            ElseIf dgvPingZheng.Rows(j).Cells(0).Value = False Then
                bXS = False
            Else
                bXS = True
            End If
            sSQL = "insert into GN_PZ (GNSID,Hang,显示,编号,日期,摘要,科目,对应科目,借方数量,借方单位,借方单价,借方金额,贷方数量,贷方单位,贷方单价,贷方金额,仓库,经手人,备用1,备用2,备用3,备用4,备用5,备用6,备用7,备用8,备用9,备用10,备用11,备用12,备用13,备用14,备用15,备用16,备用17,备用18,备用19,备用20) values (" & iGNSID & "," & j & ",'" & bXS & "'," & myselfG.FKString("BianHao", ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(2).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(3).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(4).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(5).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(6).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(7).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(8).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(9).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(10).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(11).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(12).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(13).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(14).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(15).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(16).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(17).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(18).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(19).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(20).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(21).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(22).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(23).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(24).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(25).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(26).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(27).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(28).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(29).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(30).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(31).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(32).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(33).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(34).Value.ToString, ",")
            sSQL = sSQL & myselfG.FKString(dgvPingZheng.Rows(j).Cells(35).Value.ToString, "") & " )"
            mdbGN.Write(sSQL)


        Next

    End Sub

    ' Also on CellEndEdit: Mono raises CellValidated before it commits the edited value, and then only.
    Private Sub dgvKuCun_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvKuCun.CellValidated, dgvKuCun.CellEndEdit
        ' Column 0 is the 显示 check box; every other column must hold the name of a control in
        ' gbSelect. An unknown name is reported and the cell is cleared. The handler is wired to
        ' both CellValidated and CellEndEdit, so it can run twice for one edit; the second run
        ' finds "" and exits at the empty check.
        If dgvKuCun.CurrentCell.ColumnIndex = 0 Then Exit Sub

        ' A DBNull cell gives "" from ToString, so empty cells, including the placeholder row,
        ' pass without a message.
        If dgvKuCun.CurrentCell.Value.ToString = "" Then Exit Sub
        ' Controls(name) returns Nothing when no control has that name, and IndexOf(Nothing)
        ' returns -1, so -1 here means the name is unknown.
        If gbSelect.Controls.IndexOf(gbSelect.Controls(dgvKuCun.CurrentCell.Value.ToString)) = -1 Then
            MsgBox("您输入的不是正确的参数ID，请重新输入")
            dgvKuCun.CurrentCell.Value = ""
        End If


    End Sub
    ''' <summary>
    ''' Same check for the wage grid: column 0 is skipped, empty cells pass, and unknown control
    ''' names are reported and cleared.
    ''' </summary>
    Private Sub dgvGongzi_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvGongzi.CellValidated, dgvGongzi.CellEndEdit
        If dgvGongzi.CurrentCell.ColumnIndex = 0 Then Exit Sub

        If dgvGongzi.CurrentCell.Value.ToString = "" Then Exit Sub
        If gbSelect.Controls.IndexOf(gbSelect.Controls(dgvGongzi.CurrentCell.Value.ToString)) = -1 Then
            MsgBox("您输入的不是正确的参数ID，请重新输入")
            dgvGongzi.CurrentCell.Value = ""
        End If
    End Sub

    Private Sub dgvPZ_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPingZheng.CellValidated, dgvPingZheng.CellEndEdit
        If dgvPingZheng.CurrentCell.ColumnIndex = 0 Then Exit Sub
        ' The voucher grid additionally accepts A_ID in any letter case (ToUpper), which is not a
        ' control name in gbSelect.
        If dgvPingZheng.CurrentCell.Value.ToString.ToUpper = "A_ID" Then Exit Sub
        If dgvPingZheng.CurrentCell.Value.ToString = "" Then Exit Sub

        If gbSelect.Controls.IndexOf(gbSelect.Controls(dgvPingZheng.CurrentCell.Value.ToString)) = -1 Then
            MsgBox("您输入的不是正确的参数ID，请重新输入")
            dgvPingZheng.CurrentCell.Value = ""
        End If
    End Sub

    ''' <summary>
    ''' Keeps the trailing empty row that FillKuCun sets up and the Save methods skip. When the
    ''' edited cell is on the last row and now holds text, a fresh DBNull row is appended to the
    ''' bound DataSet. For example, typing into row 2 of a 3-row grid adds row 3, so the typed row
    ''' moves inside the RowCount - 2 range that gets saved.
    ''' </summary>
    Private Sub dgv_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvKuCun.CellEndEdit, dgvGongzi.CellEndEdit, dgvPingZheng.CellEndEdit
        Dim dgv As DataGridView = sender
        If e.RowIndex = dgv.RowCount - 1 AndAlso dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString <> "" Then CType(dgv.DataSource, DataSet).Tables(0).Rows.Add()
    End Sub
    ''' <summary>
    ''' Stores the three check-box states as 'True'/'False' text into GongNengShu for whatever
    ''' iGongnengID holds when called; both save buttons call it after btnSave.
    ''' </summary>
    Private Sub SaveXSBiao()
        Dim mdbGongN As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        mdbGongN.Write("update GongNengShu set KuCun='" & ckbKucun.Checked & "',Gongzi='" & ckbGongZi.Checked & "',PZ='" & ckbPingZheng.Checked & "' where ID =" & iGongnengID)
    End Sub

    Private Sub txtName_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Validated
        Dim mdbRead As MDBReadWrite.MDBReadWrite

        ' The duplicate-name check applies only to a new function (-1); an existing function may
        ' keep its own name.
        If iGongnengID = -1 Then
            mdbRead = New MDBReadWrite.MDBReadWrite(myselfG.asasR)

            ' Single quotes are doubled for the SQL literal, so O'Neil is searched as 'O''Neil'.
            If mdbRead.Reader("select ID from GongNengshu where Context='" & txtName.Text.Replace("'", "''") & "'").Tables(0).Rows.Count <> 0 Then
                MsgBox("您输入的功能名称已经使用，请重新输入！", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "提示")
                txtName.Text = ""
                ActiveControl = txtName
                Exit Sub

            End If
        End If

    End Sub

    ''' <summary>
    ''' Before saving, checks one of two conditions. A new function (-1) must have a name not
    ''' already in GongNengshu. An existing function that still has non-deleted JiBenCaoZuo rows
    ''' needs the user to confirm with Yes. Anything else clears the name and stops. Otherwise
    ''' btnSave runs, then SaveXSBiao.
    ''' </summary>
    Private Sub 保存_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 保存.Click
        Dim iReturn As Integer

        Dim mdbRead As MDBReadWrite.MDBReadWrite

        If iGongnengID = -1 Then
            mdbRead = New MDBReadWrite.MDBReadWrite(myselfG.asasR)

            ' Unlike txtName_Validated, spaces are removed before the lookup, so "a b" is checked
            ' as "ab".
            If mdbRead.Reader("select ID from GongNengshu where Context='" & txtName.Text.Replace(" ", "").Replace("'", "''") & "'").Tables(0).Rows.Count <> 0 Then
                MsgBox("您输入的功能名称已经使用，请重新输入！", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "提示")
                txtName.Text = ""
                ActiveControl = txtName
                Exit Sub

            End If
        Else
            mdbRead = New MDBReadWrite.MDBReadWrite(myselfG.asasR)
            ' 删除 is compared as the text 'false', the same text form in which the Boolean flags
            ' are written elsewhere in this code.
            If mdbRead.Reader("select A_ID from JiBenCaoZuo where A_GNSID=" & iGongnengID & " and 删除='false'").Tables(0).Rows.Count <> 0 Then
                iReturn = MsgBox("您想要修改的功能已经使用，强行修改将有可能产生意外错误，建议不修改原有功能而用另存为新建其他功能！如果确定要修改，请点击Yes", MsgBoxStyle.YesNoCancel, "警告")

                ' The Yes branch is empty and falls through to the save; No and Cancel both take
                ' the Else path and abort.
                If iReturn = MsgBoxResult.Yes Then
                Else
                    txtName.Text = ""
                    ActiveControl = txtName
                    Exit Sub

                End If

            End If

        End If
        btnSave()

        SaveXSBiao()


    End Sub

    ''' <summary>
    ''' Saves the current function as a new record, then copies the old record's query, total,
    ''' layout, path and print settings onto it. The name check runs only when editing an existing
    ''' function, since a new one will be checked anyway. The old ID is kept in iID and iGongnengID
    ''' is set to -1 so that btnSave treats the form as new.
    ''' </summary>
    Private Sub 另存为_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 另存为.Click
        Dim iID As Integer
        Dim mdbRead As MDBReadWrite.MDBReadWrite
        If iGongnengID <> -1 Then
            mdbRead = New MDBReadWrite.MDBReadWrite(myselfG.asasR)
            If mdbRead.Reader("select ID from GongNengshu where Context='" & txtName.Text.Replace("'", "''") & "'").Tables(0).Rows.Count <> 0 Then
                MsgBox("您输入的功能名称已经使用，请重新输入！", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "提示")
                txtName.Text = ""
                ActiveControl = txtName

                Exit Sub
            End If
        End If
        ' If the form was already new, iID is -1; the lookup below then finds only a record with
        ' ID -1, and usually stops at the Count = 0 check.
        iID = iGongnengID
        iGongnengID = -1

        btnSave()
        SaveXSBiao()
        Dim mdbGN As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        ' s(20) gives 21 slots; only indices 0 to 17 are filled and written.
        Dim s(20) As String
        Dim dsData As DataSet = mdbGN.Reader("select * from Gongnengshu where ID=" & iID)
        If dsData.Tables(0).Rows.Count = 0 Then Exit Sub
        s(0) = dsData.Tables(0).Rows(0).Item("KuCunSQL").ToString
        s(1) = dsData.Tables(0).Rows(0).Item("KuCunHeji").ToString
        s(2) = dsData.Tables(0).Rows(0).Item("KuCunLK").ToString
        s(3) = dsData.Tables(0).Rows(0).Item("KuCunDot").ToString
        s(4) = dsData.Tables(0).Rows(0).Item("GongZiSQL").ToString
        s(5) = dsData.Tables(0).Rows(0).Item("GongZiHeJi").ToString
        s(6) = dsData.Tables(0).Rows(0).Item("GongZiLK").ToString
        s(7) = dsData.Tables(0).Rows(0).Item("GongZiDot").ToString
        s(8) = dsData.Tables(0).Rows(0).Item("PZSQL").ToString
        s(9) = dsData.Tables(0).Rows(0).Item("PZHeJi").ToString
        s(10) = dsData.Tables(0).Rows(0).Item("PZLK").ToString
        s(11) = dsData.Tables(0).Rows(0).Item("PZDot").ToString
        s(12) = dsData.Tables(0).Rows(0).Item("KuCunPath").ToString
        s(13) = dsData.Tables(0).Rows(0).Item("GongZiPath").ToString
        s(14) = dsData.Tables(0).Rows(0).Item("PZPath").ToString
        s(15) = dsData.Tables(0).Rows(0).Item("KuCunPrint").ToString
        s(16) = dsData.Tables(0).Rows(0).Item("GongZiPrint").ToString
        s(17) = dsData.Tables(0).Rows(0).Item("PZPrint").ToString
        ' Quotes are doubled in each of the 18 values, so stored SQL text such as where a='x'
        ' survives being placed inside a quoted literal.
        For k As Integer = 0 To 17
            s(k) = s(k).Replace("'", "''")
        Next
        ' The target ID is iGongnengID as it stands after btnSave and SaveXSBiao, not the -1 set
        ' above.
        mdbGN.Write("update Gongnengshu set KuCunSQL ='" & s(0) & "',KuCunHeJi='" & s(1) & "' , KucunLK='" & s(2) & "', KucunDot='" & s(3) & "' , GongziSQL='" & s(4) & "', GongZiHeJi='" & s(5) & "', GongZiLK='" & s(6) & "',GongZiDot='" & s(7) & "', PZsql='" & s(8) & "', PZheji='" & s(9) & "',pzlk='" & s(10) & "',pzDot='" & s(11) & "',KucunPath='" & s(12) & "', GongZiPath ='" & s(13) & "',PZPath='" & s(14) & "',KuCunPrint='" & s(15) & "',GongZiPrint='" & s(16) & "',PZPrint='" & s(17) & "'  where ID =" & iGongnengID)

    End Sub

    Private Sub 退出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 退出.Click
        ' Only Yes closes the form; No and Cancel leave it open.
        If MsgBox("是否确定要退出功能设置？", MsgBoxStyle.YesNoCancel, "提示") = MsgBoxResult.Yes Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' The check box is the source of truth: it sets grid visibility and the matching menu check,
    ''' then DispSize re-divides the heights among the visible grids.
    ''' </summary>
    Private Sub ckbKucun_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbKucun.CheckedChanged
        dgvKuCun.Visible = ckbKucun.Checked
        显示库存表.Checked = ckbKucun.Checked
        DispSize()
    End Sub

    Private Sub ckbGongZi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbGongZi.CheckedChanged
        dgvGongzi.Visible = ckbGongZi.Checked
        显示工资表.Checked = ckbGongZi.Checked
        DispSize()
    End Sub

    Private Sub ckbPingZheng_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbPingZheng.CheckedChanged
        dgvPingZheng.Visible = ckbPingZheng.Checked
        显示凭证表.Checked = ckbPingZheng.Checked
        DispSize()
    End Sub

    ''' <summary>
    ''' The menu item toggles its own check and pushes it into the check box. The check box's
    ''' handler then sets the menu check to the same value, and a CheckBox raises CheckedChanged
    ''' only on an actual change, so this does not loop.
    ''' </summary>
    Private Sub 显示库存表_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 显示库存表.Click
        显示库存表.Checked = Not 显示库存表.Checked
        ckbKucun.Checked = 显示库存表.Checked

    End Sub

    Private Sub 显示工资表_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 显示工资表.Click
        显示工资表.Checked = Not 显示工资表.Checked
        ckbGongZi.Checked = 显示工资表.Checked
    End Sub

    Private Sub 显示凭证表_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 显示凭证表.Click
        显示凭证表.Checked = Not 显示凭证表.Checked
        ckbPingZheng.Checked = 显示凭证表.Checked
    End Sub

    ''' <summary>
    ''' Opens the DRALETRA column-settings dialog for the stock table under the current function ID,
    ''' which is -1 for an unsaved function.
    ''' </summary>
    Private Sub 库存显示列设置_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 库存显示列设置.Click
        Dim fdCLRzd As New DRALETRA.DRALETRA
        fdCLRzd.myTableName = "库存表"
        fdCLRzd.myGongNengID = iGongnengID

        fdCLRzd.ShowDialog()
    End Sub

    Private Sub 工资显示列设置_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 工资显示列设置.Click
        Dim fdCLRzd As New DRALETRA.DRALETRA

        fdCLRzd.myTableName = "工资表"
        fdCLRzd.myGongNengID = iGongnengID
        fdCLRzd.ShowDialog()
    End Sub

    Private Sub 凭证显示列设置_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 凭证显示列设置.Click
        Dim fdCLRzd As New DRALETRA.DRALETRA
        fdCLRzd.myTableName = "凭证表"
        fdCLRzd.myGongNengID = iGongnengID
        fdCLRzd.ShowDialog()
    End Sub

    Private Sub 基本规则_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 基本规则.Click
        Dim fdgz As New Help

        fdgz.ShowDialog()
    End Sub
    ''' <summary>
    ''' Splits TableLayoutPanel1's height minus 80 evenly among the visible grids. For example, a
    ''' height of 680 with two grids visible gives (680 - 80) / 2 = 300 each. With none visible the
    ''' count is 0, but no height line runs, so the division result is never converted.
    ''' </summary>
    Private Sub DispSize()
        Dim iTableCount As Integer = 0
        If dgvKuCun.Visible Then iTableCount += 1
        If dgvGongzi.Visible Then iTableCount += 1
        If dgvPingZheng.Visible Then iTableCount += 1
        If dgvKuCun.Visible Then
            dgvKuCun.Height = CInt((TableLayoutPanel1.Height - 80) / iTableCount)
        End If
        If dgvGongzi.Visible Then
            dgvGongzi.Height = CInt((TableLayoutPanel1.Height - 80) / iTableCount)
        End If
        If dgvPingZheng.Visible Then
            dgvPingZheng.Height = CInt((TableLayoutPanel1.Height - 80) / iTableCount)
        End If

    End Sub
    ''' <summary>
    ''' Every resize of the form recomputes the grid heights.
    ''' </summary>
    Private Sub FreedomCore_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        DispSize()
    End Sub


    ''' <summary>
    ''' Opens the FKPRT print-settings dialog for the stock table under the current function ID.
    ''' </summary>
    Private Sub 库存打印设置_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 库存打印设置.Click
        Dim fdCLRzd As New DRALETRA.FKPRT
        fdCLRzd.myTableName = "库存表"
        fdCLRzd.myGongNengID = iGongnengID
        fdCLRzd.ShowDialog()
    End Sub

    Private Sub 工资打印设置_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 工资打印设置.Click
        Dim fdCLRzd As New DRALETRA.FKPRT
        fdCLRzd.myTableName = "工资表"
        fdCLRzd.myGongNengID = iGongnengID
        fdCLRzd.ShowDialog()
    End Sub



    Private Sub 凭证打印设置_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 凭证打印设置.Click
        Dim fdCLRzd As New DRALETRA.FKPRT
        fdCLRzd.myTableName = "凭证表"
        fdCLRzd.myGongNengID = iGongnengID
        fdCLRzd.ShowDialog()
    End Sub


    ''' <summary>
    ''' Runs InitializeComponent, then performs a run check. The web service's HelloWorld is called
    ''' with a token built by getToken from CPUID and HID. Only when it returns "" is sHash checked,
    ''' as an RSA signature over the MD5 hash (GetHash) of the calling method's name, taken from
    ''' stack frame 1. A failed check sets DialogResult to No and closes the form; an exception sets
    ''' No and disposes it.
    ''' </summary>
    Public Sub New(ByVal sHash As String)
        Dim canRun As Boolean = True
        InitializeComponent()


        Dim klcner As New dradara.Service
        If klcner.HelloWorld(getToken(MCO(CPUID(), HID()))) = "" Then
            Try
                Dim myStackTrace As StackTrace = New StackTrace()
                Dim bVerified As Boolean = SignatureDeformatter(myselfG.sPubKey, GetHash(myStackTrace.GetFrame(1).GetMethod.Name.ToString), sHash)
                If bVerified = False Then
                    Me.DialogResult = Windows.Forms.DialogResult.No
                    Me.Close()
                    Exit Sub
                ElseIf bVerified = canRun Then
                    Exit Sub
                Else
                    Exit Sub
                End If
            Catch err As Exception
                Me.DialogResult = Windows.Forms.DialogResult.No
                Me.Dispose()
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Returns True only when p_strDeformatterData, a Base64 signature, is a valid PKCS#1 v1.5 MD5
    ''' signature over p_strHashbyteDeformatter, a Base64 hash, under the XML public key. Any
    ''' exception, such as bad Base64 or bad key XML, gives False.
    ''' </summary>
    Private Function SignatureDeformatter(ByVal p_strKeyPublic As String, ByVal p_strHashbyteDeformatter As String, ByVal p_strDeformatterData As String) As Boolean

        Try


            Dim HashbyteDeformatter() As Byte = Convert.FromBase64String(p_strHashbyteDeformatter)


            Dim objRSA As New System.Security.Cryptography.RSACryptoServiceProvider
            objRSA.FromXmlString(p_strKeyPublic)

            Dim objRSADeformatter As New System.Security.Cryptography.RSAPKCS1SignatureDeformatter(objRSA)
            objRSADeformatter.SetHashAlgorithm("MD5")
            Dim DeformatterData() As Byte = Convert.FromBase64String(p_strDeformatterData)
            If objRSADeformatter.VerifySignature(HashbyteDeformatter, DeformatterData) Then
                Return True
            Else
                Return False
            End If

        Catch err As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Encodes the text as GB2312, hashes it with MD5 and returns the 16-byte result as a
    ''' 24-character Base64 string, which is the hash format SignatureDeformatter expects. Any
    ''' exception, for example GB2312 being unavailable, returns "".
    ''' </summary>
    Private Function GetHash(ByVal m_strSource As String) As String

        Try
            Dim HashAlg As System.Security.Cryptography.HashAlgorithm
            HashAlg = System.Security.Cryptography.HashAlgorithm.Create("MD5")


            Dim SourceData() As Byte = System.Text.Encoding.GetEncoding("GB2312").GetBytes(m_strSource)


            Dim ResultHash() As Byte = HashAlg.ComputeHash(SourceData)


            Dim strResult As String = Convert.ToBase64String(ResultHash)

            Return strResult
        Catch err As Exception
            Return ""

        End Try


    End Function
    Private Sub 功能导出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 功能导出.Click
        Dim FKI As FKImport.FKImportFun
        FKI = New FKImport.FKImportFun
        ' Export runs only for a function that already has an ID; an unsaved one (-1) is ignored.
        If iGongnengID <> -1 Then FKI.ImportOut(iGongnengID)
    End Sub


    Private Sub gbSelect_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles gbSelect.MouseMove
        ' The coordinates are relative to gbSelect, the same space as the X and Y columns that
        ' ShowGongNeng uses to place controls.
        Label7.Text = "X=" & e.Location.X & ",Y=" & e.Location.Y
    End Sub

    Private Sub cbPZSCFS_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPZSCFS.SelectedIndexChanged
        ' Index 0 hides the sheet-count box and its label; any other index shows them.
        If cbPZSCFS.SelectedIndex = 0 Then
            txtZhangShu.Visible = False
            lblZhangShu.Visible = False
        Else
            txtZhangShu.Visible = True
            lblZhangShu.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Builds "name,A" followed by selected digits. Each character with a code below 123 adds code
    ''' × position in decimal to m; skipped characters still advance the position. Then every 7th
    ''' digit of m (positions 0, 7, 14…) is appended after "A". For example, "ab" gives m = "0" +
    ''' "98" = "098", h = "A0", result "ab,A0". An empty name gives ",A".
    ''' </summary>
    Private Function getToken(ByVal sName As String) As String
        Dim i As Integer
        Dim s, m As String
        s = ""
        m = ""
        For i = 0 To sName.Length - 1
            If Asc(sName.Substring(i, 1)) < 123 Then
                m = m & (Asc(sName.Substring(i, 1)) * i).ToString
            End If
        Next i
        Dim h As String
        h = "A"
        ' m.Length.ToString - 1 is converted back to a number, so the loop runs over indices 0 to
        ' m.Length - 1.
        For i = 0 To m.Length.ToString - 1
            If i Mod 7 = 0 Then
                h = h & m.Substring(i, 1)
            End If

        Next

        s = sName & "," & h
        getToken = s
    End Function
End Class
