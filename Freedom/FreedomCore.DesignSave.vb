' These handlers copy edits made in the property panel into the FKShuXing record of the control in
' gbSelect whose name is held in sObjName, and btnSave writes the whole design to the database.
' Each handler finds its control by that name and branches on the runtime type name to one of four
' control classes, so sObjName must name a control in gbSelect before any panel event fires.
' btnSave first inserts or updates the GongNengShu row, because its ID becomes the GNSID of every
' child row. It then clears the child tables, rewrites one gongneng row per control and hands the
' same ID to the remaining save steps. iGongnengID set to -1 marks a design that has not been
' stored yet.
Imports MDBReadWrite
Partial Public Class FreedomCore
    Inherits System.Windows.Forms.Form

    '属性控件的调整
    Private Sub txtSXH_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSXH.LostFocus
        ' Width and Height are converted implicitly from text; an empty or non-numeric box leaves
        ' the size as it was. A new width only takes effect when the height box loses focus.
        If Not IsNumeric(txtSXW.Text) OrElse Not IsNumeric(txtSXH.Text) Then Exit Sub
        ' Only the Width and Height typed in the boxes are used. The record's W and H mirror the
        ' values given to the control.
        Dim mySize As New Size
        mySize.Width = txtSXW.Text
        mySize.Height = txtSXH.Text
        ' The control is resized before the type switch, so a control that falls to Case Else
        ' still changes size on screen while its record keeps the old W and H.
        gbSelect.Controls.Item(sObjName).Size = mySize
        ' The match is on the exact runtime type name. A class derived from one of these four
        ' would fall to Case Else.
        Select Case gbSelect.Controls.Item(sObjName).GetType.Name
            Case "FKLable"
                CType(gbSelect.Controls.Item(sObjName), FKLable).FKShuXing.W = mySize.Width
                CType(gbSelect.Controls.Item(sObjName), FKLable).FKShuXing.H = mySize.Height
            Case "FKTextBox"
                CType(gbSelect.Controls.Item(sObjName), FKTextBox).FKShuXing.W = mySize.Width
                CType(gbSelect.Controls.Item(sObjName), FKTextBox).FKShuXing.H = mySize.Height
            Case "FKComboBox"
                CType(gbSelect.Controls.Item(sObjName), FKComboBox).FKShuXing.W = mySize.Width
                CType(gbSelect.Controls.Item(sObjName), FKComboBox).FKShuXing.H = mySize.Height
            Case "FKDateTimePicker"
                CType(gbSelect.Controls.Item(sObjName), FKDateTimePicker).FKShuXing.W = mySize.Width
                CType(gbSelect.Controls.Item(sObjName), FKDateTimePicker).FKShuXing.H = mySize.Height
            Case Else
                MsgBox("意外的控件类型")
        End Select
    End Sub

    ''' <summary>
    ''' BangDing is stored exactly as typed. Single quotes are doubled only when btnSave builds its
    ''' SQL.
    ''' </summary>
    Private Sub txtSXBangDing_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSXBangDing.LostFocus
        Select Case gbSelect.Controls.Item(sObjName).GetType.Name
            Case "FKLable"
                CType(gbSelect.Controls.Item(sObjName), FKLable).FKShuXing.BangDing = txtSXBangDing.Text
            Case "FKTextBox"
                CType(gbSelect.Controls.Item(sObjName), FKTextBox).FKShuXing.BangDing = txtSXBangDing.Text
            Case "FKComboBox"
                CType(gbSelect.Controls.Item(sObjName), FKComboBox).FKShuXing.BangDing = txtSXBangDing.Text
            Case "FKDateTimePicker"
                CType(gbSelect.Controls.Item(sObjName), FKDateTimePicker).FKShuXing.BangDing = txtSXBangDing.Text
            Case Else
                MsgBox("意外的控件类型")
        End Select
    End Sub

    ''' <summary>
    ''' SelectedItem is an Object and is converted implicitly, so every item in cbSXzhidu must
    ''' convert to the type of ZhiDu. For a text box it must also convert to Boolean for ReadOnly.
    ''' Only the text box shows the change at once; the other types only update their record.
    ''' </summary>
    Private Sub cbSXzhidu_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSXzhidu.SelectedIndexChanged
        Select Case gbSelect.Controls.Item(sObjName).GetType.Name
            Case "FKLable"
                CType(gbSelect.Controls.Item(sObjName), FKLable).FKShuXing.ZhiDu = cbSXzhidu.SelectedItem
            Case "FKTextBox"
                CType(gbSelect.Controls.Item(sObjName), FKTextBox).ReadOnly = cbSXzhidu.SelectedItem
                CType(gbSelect.Controls.Item(sObjName), FKTextBox).FKShuXing.ZhiDu = cbSXzhidu.SelectedItem
            Case "FKComboBox"
                CType(gbSelect.Controls.Item(sObjName), FKComboBox).FKShuXing.ZhiDu = cbSXzhidu.SelectedItem
            Case "FKDateTimePicker"
                CType(gbSelect.Controls.Item(sObjName), FKDateTimePicker).FKShuXing.ZhiDu = cbSXzhidu.SelectedItem
            Case Else
                MsgBox("意外的控件类型")
        End Select
    End Sub

    ''' <summary>
    ''' The chosen item goes into SuoDing unchanged. btnSave writes it as a quoted string into the
    ''' suoding column.
    ''' </summary>
    Private Sub cbSXSuoDing_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSXSuoDing.SelectedIndexChanged
        Select Case gbSelect.Controls.Item(sObjName).GetType.Name
            Case "FKLable"
                CType(gbSelect.Controls.Item(sObjName), FKLable).FKShuXing.SuoDing = cbSXSuoDing.SelectedItem
            Case "FKTextBox"
                CType(gbSelect.Controls.Item(sObjName), FKTextBox).FKShuXing.SuoDing = cbSXSuoDing.SelectedItem
            Case "FKComboBox"
                CType(gbSelect.Controls.Item(sObjName), FKComboBox).FKShuXing.SuoDing = cbSXSuoDing.SelectedItem
            Case "FKDateTimePicker"
                CType(gbSelect.Controls.Item(sObjName), FKDateTimePicker).FKShuXing.SuoDing = cbSXSuoDing.SelectedItem
            Case Else
                MsgBox("意外的控件类型")
        End Select
    End Sub

    ''' <summary>
    ''' BiTian is stored the same way and saved quoted into the bitian column.
    ''' </summary>
    Private Sub cbSXBiTian_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSXBiTian.SelectedIndexChanged
        Select Case gbSelect.Controls.Item(sObjName).GetType.Name
            Case "FKLable"
                CType(gbSelect.Controls.Item(sObjName), FKLable).FKShuXing.BiTian = cbSXBiTian.SelectedItem
            Case "FKTextBox"
                CType(gbSelect.Controls.Item(sObjName), FKTextBox).FKShuXing.BiTian = cbSXBiTian.SelectedItem
            Case "FKComboBox"
                CType(gbSelect.Controls.Item(sObjName), FKComboBox).FKShuXing.BiTian = cbSXBiTian.SelectedItem
            Case "FKDateTimePicker"
                CType(gbSelect.Controls.Item(sObjName), FKDateTimePicker).FKShuXing.BiTian = cbSXBiTian.SelectedItem
            Case Else
                MsgBox("意外的控件类型")
        End Select
    End Sub


    ''' <summary>
    ''' Tab keeps the raw text. At save time Val reads its leading number, so "3a" is written as 3
    ''' and "abc" as 0.
    ''' </summary>
    Private Sub txtSXTabindex_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSXTabindex.LostFocus
        Select Case gbSelect.Controls.Item(sObjName).GetType.Name
            Case "FKLable"
                CType(gbSelect.Controls.Item(sObjName), FKLable).FKShuXing.Tab = txtSXTabindex.Text
            Case "FKTextBox"
                CType(gbSelect.Controls.Item(sObjName), FKTextBox).FKShuXing.Tab = txtSXTabindex.Text
            Case "FKComboBox"
                CType(gbSelect.Controls.Item(sObjName), FKComboBox).FKShuXing.Tab = txtSXTabindex.Text
            Case "FKDateTimePicker"
                CType(gbSelect.Controls.Item(sObjName), FKDateTimePicker).FKShuXing.Tab = txtSXTabindex.Text
            Case Else
                MsgBox("意外的控件类型")
        End Select

    End Sub

    ''' <summary>
    ''' The save runs in a fixed order: validate the name, store the function row and get its ID,
    ''' clear the child tables, write the control rows, then call the remaining save steps. Each
    ''' statement goes through one MDBReadWrite instance.
    ''' </summary>
    Private Sub btnSave()
        Dim mdbCaozuo As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        Dim shuxing As FKShuXing
        Dim todb As String
        Dim color As Integer
        shuxing = Nothing
        Dim ctrl As Control
        '先保存功能数据

        Dim gongnengmingcheng As String
        ' All spaces are removed, not only the outer ones, so "my fn" is stored as "myfn".
        gongnengmingcheng = txtName.Text.Replace(" ", "")
        ' A name made only of spaces becomes empty here and stops the save before anything is
        ' written.
        If gongnengmingcheng = "" Then
            MsgBox("提示！功能名称不能为空。", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        Dim vzn As Integer
        ' ParentID, Index and isGongNeng are written as fixed values. Val turns a non-numeric
        ' sheet count into 0. cbPZSCFS.SelectedIndex is -1 when nothing is selected.
        If Me.iGongnengID = -1 Then
            mdbCaozuo.Write("insert into GongNengShu (nian,context,ParentID,[Index],Tishi,isGongNeng,PZSCFS,DJZhangShu) values (" & FKG.myselfG.NianFen & ",'" & gongnengmingcheng.Replace("'", "''") & "',1,9,'" & txtTiShi.Text.Replace("'", "''") & "','true'," & cbPZSCFS.SelectedIndex & "," & Val(txtZhangShu.Text) & ")")
            ' The new ID is read back by name, taking the highest matching ID: the row just
            ' inserted, even where an older function has the same name.
            vzn = mdbCaozuo.Reader("select max(ID) from GongNengShu where Context='" & gongnengmingcheng.Replace("'", "''") & "'").Tables(0).Rows(0).Item(0)
            ' Storing the ID makes the next save take the update branch instead of inserting a
            ' second row.
            Me.iGongnengID = vzn
        Else
            ' The update path writes txtName.Text with its spaces kept. The stripped name is used
            ' only by the insert and the ID lookup.
            mdbCaozuo.Write("update Gongnengshu set Context='" & txtName.Text.Replace("'", "''") & "',Tishi='" & txtTiShi.Text.Replace("'", "''") & "',PZSCFS=" & cbPZSCFS.SelectedIndex & ", DJZhangShu=" & Val(txtZhangShu.Text) & "   where ID=" & Me.iGongnengID)
            vzn = Me.iGongnengID
            ' Every child row for this function is deleted here and then written again below. A
            ' control removed from the designer therefore leaves no row behind.
            mdbCaozuo.Write("delete from GN_KuCun where GNSID=" & vzn)
            mdbCaozuo.Write("delete from GN_GongZi where GNSID=" & vzn)
            mdbCaozuo.Write("delete from GN_PZ where GNSID=" & vzn)
            mdbCaozuo.Write("delete from GongNeng where GNSID=" & vzn)
        End If

        ' Each control becomes one gongneng row with GNSID set to vzn. The four branches build the
        ' same statement. Values passed through FKString are appended as it returns them; QiYong,
        ' ZhiDu, BiTian, SuoDing and BangDing are quoted here, and X, Y, W, H and the colour are
        ' written as bare numbers.
        For Each ctrl In gbSelect.Controls
            Select Case ctrl.GetType.Name
                Case "FKLable"
                    Dim mytextbox As New FKLable
                    mytextbox = ctrl
                    shuxing = mytextbox.FKShuXing
                    ' ToArgb packs alpha and RGB into a signed Integer. Opaque red, &HFFFF0000, is
                    ' stored as -65536.
                    color = shuxing.YanSe.ToArgb
                    todb = "insert into gongneng (KJID,GNSID,Nian,Zhi,Qiyong,GeShi,X,Y,W,H,ZhiDu,Tabindex,ziti,yanse,bitian,bangding,suoding) values (" & FKG.myselfG.FKString(shuxing.ID, ",") & vzn & "," & FKG.myselfG.NianFen & "," & FKG.myselfG.FKString(shuxing.Zhi, ",") & "'" & shuxing.QiYong & "'," & FKG.myselfG.FKString(shuxing.GeShi, ",") & shuxing.X & "," & shuxing.Y & "," & shuxing.W & "," & shuxing.H & ",'" & shuxing.ZhiDu & "'," & Val(shuxing.Tab) & "," & FKG.myselfG.FKString(shuxing.ZiTi, ",") & color & ",'" & shuxing.BiTian & "','" & shuxing.BangDing.Replace("'", "''") & "','" & shuxing.SuoDing & "') "
                    mdbCaozuo.Write(todb)
                Case "FKTextBox"
                    Dim mytextbox As New FKTextBox
                    mytextbox = ctrl
                    shuxing = mytextbox.FKShuXing
                    color = shuxing.YanSe.ToArgb
                    todb = "insert into gongneng (KJID,GNSID,Nian,Zhi,Qiyong,GeShi,X,Y,W,H,ZhiDu,Tabindex,ziti,yanse,bitian,bangding,suoding) values (" & FKG.myselfG.FKString(shuxing.ID, ",") & vzn & "," & FKG.myselfG.NianFen & "," & FKG.myselfG.FKString(shuxing.Zhi, ",") & "'" & shuxing.QiYong & "'," & FKG.myselfG.FKString(shuxing.GeShi, ",") & shuxing.X & "," & shuxing.Y & "," & shuxing.W & "," & shuxing.H & ",'" & shuxing.ZhiDu & "'," & Val(shuxing.Tab) & "," & FKG.myselfG.FKString(shuxing.ZiTi, ",") & color & ",'" & shuxing.BiTian & "','" & shuxing.BangDing.Replace("'", "''") & "','" & shuxing.SuoDing & "') "
                    mdbCaozuo.Write(todb)
                Case "FKComboBox"
                    Dim mytextbox As New FKComboBox
                    mytextbox = ctrl
                    shuxing = mytextbox.FKShuXing
                    color = shuxing.YanSe.ToArgb
                    todb = "insert into gongneng (KJID,GNSID,Nian,Zhi,Qiyong,GeShi,X,Y,W,H,ZhiDu,Tabindex,ziti,yanse,bitian,bangding,suoding) values (" & FKG.myselfG.FKString(shuxing.ID, ",") & vzn & "," & FKG.myselfG.NianFen & "," & FKG.myselfG.FKString(shuxing.Zhi, ",") & "'" & shuxing.QiYong & "'," & FKG.myselfG.FKString(shuxing.GeShi, ",") & shuxing.X & "," & shuxing.Y & "," & shuxing.W & "," & shuxing.H & ",'" & shuxing.ZhiDu & "'," & Val(shuxing.Tab) & "," & FKG.myselfG.FKString(shuxing.ZiTi, ",") & color & ",'" & shuxing.BiTian & "','" & shuxing.BangDing.Replace("'", "''") & "','" & shuxing.SuoDing & "') "
                    mdbCaozuo.Write(todb)
                Case "FKDateTimePicker"
                    Dim mytextbox As New FKDateTimePicker
                    mytextbox = ctrl
                    shuxing = mytextbox.FKShuXing
                    color = shuxing.YanSe.ToArgb
                    todb = "insert into gongneng (KJID,GNSID,Nian,Zhi,Qiyong,GeShi,X,Y,W,H,ZhiDu,Tabindex,ziti,yanse,bitian,bangding,suoding) values (" & FKG.myselfG.FKString(shuxing.ID, ",") & vzn & "," & FKG.myselfG.NianFen & "," & FKG.myselfG.FKString(shuxing.Zhi, ",") & "'" & shuxing.QiYong & "'," & FKG.myselfG.FKString(shuxing.GeShi, ",") & shuxing.X & "," & shuxing.Y & "," & shuxing.W & "," & shuxing.H & ",'" & shuxing.ZhiDu & "'," & Val(shuxing.Tab) & "," & FKG.myselfG.FKString(shuxing.ZiTi, ",") & color & ",'" & shuxing.BiTian & "','" & shuxing.BangDing.Replace("'", "''") & "','" & shuxing.SuoDing & "') "
                    mdbCaozuo.Write(todb)
                ' A control of any other type gets a warning and no row, and the loop goes on to
                ' the next control.
                Case Else
                    MsgBox("意外的控件类型")
            End Select
        Next
        ' These steps run only after all control rows exist. Each receives vzn, the same ID whose
        ' GN_KuCun, GN_GongZi and GN_PZ rows were deleted above.
        SaveKuCun(vzn)
        SaveGongZi(vzn)
        SavePZ(vzn)


    End Sub



End Class
