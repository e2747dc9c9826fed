Imports MDBReadWrite
Imports FKG

Partial Public Class FreedomCore
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the designer panel from one function record. The function's name and tishi text come
    ''' from gongnengshu. Then each joined gongneng row names a control in gbSelect in column 0, and
    ''' that control is updated according to its runtime type. The ID must exist, because Rows(0) is
    ''' read without a check. Each named control must also be in gbSelect: the string indexer
    ''' returns Nothing for an unknown name, and GetType on Nothing throws.
    ''' </summary>
    Private Sub ShowGongNeng(ByVal iGongnengID As Integer)
        Dim xsdstr As MDBReadWrite.MDBReadWrite
        xsdstr = New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        ' The integer ID is concatenated into the SQL text; the two text boxes are filled from the
        ' first matching row only.
        Dim ds As DataSet = xsdstr.Reader("select * from gongnengshu where ID=" & iGongnengID)
        txtName.Text = ds.Tables(0).Rows(0).Item("Context") '控件名称
        txtTiShi.Text = ds.Tables(0).Rows(0).Item("tishi")
        ' Clears the first result before the variable is pointed at the second query's DataSet.
        ds.Clear()

        ds = xsdstr.Reader("select gongneng.* from Gongneng,Gongnengshu where gongneng.gnsID=gongnengshu.ID and gongnengshu.id=" & iGongnengID)
        Dim i As Integer
        For i = 0 To ds.Tables(0).Rows.Count - 1
            ' sObjName is a form-level field, not a local, so after the loop it still holds the
            ' name of the last control processed.
            sObjName = ds.Tables(0).Rows(i).Item(0)
            ' Dispatch is by the type's short name as a string, so a control whose class has any
            ' other name falls through to Case Else.
            Select Case gbSelect.Controls(sObjName).GetType.Name
                Case "FKLable"
                    With CType(gbSelect.Controls.Item(sObjName), FKLable)
                        .Text = ds.Tables(0).Rows(i).Item("zhi")
                        .Visible = ds.Tables(0).Rows(i).Item("QiYong")
                        ' The same ctrlP variable first carries X/Y for Location and is then
                        ' reloaded with W/H for Size, so the two assignments to ctrlP must stay
                        ' before their respective property sets.
                        ctrlP.X = ds.Tables(0).Rows(i).Item("X")
                        ctrlP.Y = ds.Tables(0).Rows(i).Item("Y")
                        .Location = ctrlP
                        ctrlP.X = ds.Tables(0).Rows(i).Item("W")
                        ctrlP.Y = ds.Tables(0).Rows(i).Item("H")
                        .Size = ctrlP
                        ' Yanse is stored as one ARGB integer; Color.FromArgb(Int32) takes alpha
                        ' from the high byte, so -16777216 (0xFF000000) gives opaque black.
                        .ForeColor = Color.FromArgb(ds.Tables(0).Rows(i).Item("Yanse"))
                        ' The ZiTi text is turned into a Font by StringToFont here, while the raw
                        ' string itself is kept unchanged in FKShuXing.ZiTi below.
                        .Font = StringToFont(ds.Tables(0).Rows(i).Item("ZiTi"))
                    End With

                    ' FKShuXing keeps the row's stored values (ID, flags, geometry, font string,
                    ' colour) next to the displayed control, including fields like BiTian and
                    ' BangDing that have no visible effect.
                    With CType(gbSelect.Controls.Item(sObjName), FKLable).FKShuXing
                        .ID = ds.Tables(0).Rows(i).Item("KJID")
                        .QiYong = ds.Tables(0).Rows(i).Item("QiYong")
                        .Zhi = ds.Tables(0).Rows(i).Item("zhi")
                        ' For labels GeShi is fixed to "无效" and Tab to 20 rather than read from
                        ' the GeShi and TabIndex columns; only the text-box branch reads GeShi
                        ' from the row.
                        .GeShi = "无效"
                        .X = ds.Tables(0).Rows(i).Item("X")
                        .Y = ds.Tables(0).Rows(i).Item("Y")
                        .W = ds.Tables(0).Rows(i).Item("W")
                        .H = ds.Tables(0).Rows(i).Item("H")
                        .ZhiDu = ds.Tables(0).Rows(i).Item("ZhiDu")
                        .Tab = 20
                        .ZiTi = ds.Tables(0).Rows(i).Item("ZITI")
                        .YanSe = Color.FromArgb(ds.Tables(0).Rows(i).Item("Yanse"))
                        .BiTian = ds.Tables(0).Rows(i).Item("BiTian")
                        .BangDing = ds.Tables(0).Rows(i).Item("BangDing")
                        .SuoDing = ds.Tables(0).Rows(i).Item("Suoding")
                    End With

                Case "FKTextBox"
                    With CType(gbSelect.Controls.Item(sObjName), FKTextBox)
                        .Text = ds.Tables(0).Rows(i).Item("zhi")
                        .Visible = ds.Tables(0).Rows(i).Item("QiYong")

                        ctrlP.X = ds.Tables(0).Rows(i).Item("X")
                        ctrlP.Y = ds.Tables(0).Rows(i).Item("Y")
                        .Location = ctrlP
                        ctrlP.X = ds.Tables(0).Rows(i).Item("W")
                        ctrlP.Y = ds.Tables(0).Rows(i).Item("H")
                        ' Only text boxes turn ZhiDu into ReadOnly; the combo box and date picker
                        ' branches store ZhiDu in FKShuXing without applying it.
                        .ReadOnly = ds.Tables(0).Rows(i).Item("ZhiDu")
                        .Size = ctrlP
                        .ForeColor = Color.FromArgb(ds.Tables(0).Rows(i).Item("Yanse"))
                        .Font = StringToFont(ds.Tables(0).Rows(i).Item("ZiTi"))

                    End With

                    With CType(gbSelect.Controls.Item(sObjName), FKTextBox).FKShuXing
                        .ID = ds.Tables(0).Rows(i).Item("KJID")
                        .QiYong = ds.Tables(0).Rows(i).Item("QiYong")
                        .Zhi = ds.Tables(0).Rows(i).Item("zhi")
                        .GeShi = ds.Tables(0).Rows(i).Item("GeShi")
                        .X = ds.Tables(0).Rows(i).Item("X")
                        .Y = ds.Tables(0).Rows(i).Item("Y")
                        .W = ds.Tables(0).Rows(i).Item("W")
                        .H = ds.Tables(0).Rows(i).Item("H")
                        .ZhiDu = ds.Tables(0).Rows(i).Item("ZhiDu")
                        ' Text boxes, combo boxes and date pickers all take Tab from the TabIndex
                        ' column; only labels use the fixed 20.
                        .Tab = ds.Tables(0).Rows(i).Item("TabIndex")
                        .ZiTi = ds.Tables(0).Rows(i).Item("ZITI")
                        .YanSe = Color.FromArgb(ds.Tables(0).Rows(i).Item("Yanse"))
                        .BiTian = ds.Tables(0).Rows(i).Item("BiTian")
                        .BangDing = ds.Tables(0).Rows(i).Item("BangDing")
                        .SuoDing = ds.Tables(0).Rows(i).Item("Suoding")
                    End With

                Case "FKComboBox"
                    With CType(gbSelect.Controls.Item(sObjName), FKComboBox)
                        .Text = ds.Tables(0).Rows(i).Item("zhi")
                        .Visible = ds.Tables(0).Rows(i).Item("QiYong")
                        ctrlP.X = ds.Tables(0).Rows(i).Item("X")
                        ctrlP.Y = ds.Tables(0).Rows(i).Item("Y")
                        .Location = ctrlP
                        ctrlP.X = ds.Tables(0).Rows(i).Item("W")
                        ctrlP.Y = ds.Tables(0).Rows(i).Item("H")
                        .Size = ctrlP
                        .ForeColor = Color.FromArgb(ds.Tables(0).Rows(i).Item("Yanse"))
                        .Font = StringToFont(ds.Tables(0).Rows(i).Item("ZiTi"))
                    End With

                    With CType(gbSelect.Controls.Item(sObjName), FKComboBox).FKShuXing
                        .ID = ds.Tables(0).Rows(i).Item("KJID")
                        .QiYong = ds.Tables(0).Rows(i).Item("QiYong")
                        .Zhi = ds.Tables(0).Rows(i).Item("zhi")
                        .GeShi = "无效"
                        .X = ds.Tables(0).Rows(i).Item("X")
                        .Y = ds.Tables(0).Rows(i).Item("Y")
                        .W = ds.Tables(0).Rows(i).Item("W")
                        .H = ds.Tables(0).Rows(i).Item("H")
                        .ZhiDu = ds.Tables(0).Rows(i).Item("ZhiDu")
                        .Tab = ds.Tables(0).Rows(i).Item("TabIndex")
                        .ZiTi = ds.Tables(0).Rows(i).Item("ZITI")
                        .YanSe = Color.FromArgb(ds.Tables(0).Rows(i).Item("Yanse"))
                        .BiTian = ds.Tables(0).Rows(i).Item("BiTian")
                        .BangDing = ds.Tables(0).Rows(i).Item("BangDing")
                        .SuoDing = ds.Tables(0).Rows(i).Item("Suoding")
                    End With

                Case "FKDateTimePicker"
                    With CType(gbSelect.Controls.Item(sObjName), FKDateTimePicker)
                        .Text = ds.Tables(0).Rows(i).Item("zhi")
                        .Visible = ds.Tables(0).Rows(i).Item("QiYong")
                        ctrlP.X = ds.Tables(0).Rows(i).Item("X")
                        ctrlP.Y = ds.Tables(0).Rows(i).Item("Y")
                        .Location = ctrlP
                        ctrlP.X = ds.Tables(0).Rows(i).Item("W")
                        ctrlP.Y = ds.Tables(0).Rows(i).Item("H")
                        .Size = ctrlP
                        .ForeColor = Color.FromArgb(ds.Tables(0).Rows(i).Item("Yanse"))
                        .Font = StringToFont(ds.Tables(0).Rows(i).Item("ZiTi"))
                    End With

                    With CType(gbSelect.Controls.Item(sObjName), FKDateTimePicker).FKShuXing
                        .ID = ds.Tables(0).Rows(i).Item("KJID")
                        .QiYong = ds.Tables(0).Rows(i).Item("QiYong")
                        .Zhi = ds.Tables(0).Rows(i).Item("zhi")
                        .GeShi = "无效"
                        .X = ds.Tables(0).Rows(i).Item("X")
                        .Y = ds.Tables(0).Rows(i).Item("Y")
                        .W = ds.Tables(0).Rows(i).Item("W")
                        .H = ds.Tables(0).Rows(i).Item("H")
                        .ZhiDu = ds.Tables(0).Rows(i).Item("ZhiDu")
                        .Tab = ds.Tables(0).Rows(i).Item("TabIndex")
                        .ZiTi = ds.Tables(0).Rows(i).Item("ZITI")
                        .YanSe = Color.FromArgb(ds.Tables(0).Rows(i).Item("Yanse"))
                        .BiTian = ds.Tables(0).Rows(i).Item("BiTian")
                        .BangDing = ds.Tables(0).Rows(i).Item("BangDing")
                        .SuoDing = ds.Tables(0).Rows(i).Item("Suoding")
                    End With

                Case Else
                    ' An unexpected type only shows a message; the loop then continues with the
                    ' next row.
                    MsgBox("意外的控件类型")
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Loads a function's grid settings. When iGongnengID is not -1 it reads the KuCun, GongZi and
    ''' PZ flags from GongNengShu to show or hide each grid with its check box, plus the PZSCFS
    ''' index and DJZhangShu text. The three grids are then bound whatever the ID, so a new function
    ''' (-1) still gets its columns, with only rows whose GNSID is -1.
    ''' </summary>
    Private Sub FillKuCun()
        Dim fillmdb As MDBReadWrite.MDBReadWrite
        fillmdb = New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        If iGongnengID <> -1 Then
            Dim dstemp As DataSet = fillmdb.Reader("select * from GongNengShu where ID=" & Me.iGongnengID)
            ' Setting ckbKucun.Checked raises ckbKucun_CheckedChanged when the value changes,
            ' which also syncs the menu item and calls DispSize; the same holds for the other two
            ' check boxes.
            If dstemp.Tables(0).Rows(0).Item("KuCun") = True Then
                dgvKuCun.Visible = True
                ckbKucun.Checked = True
            Else
                dgvKuCun.Visible = False
                ckbKucun.Checked = False
            End If

            If dstemp.Tables(0).Rows(0).Item("GongZi") = True Then
                dgvGongzi.Visible = True
                ckbGongZi.Checked = True
            Else
                dgvGongzi.Visible = False
                ckbGongZi.Checked = False
            End If

            If dstemp.Tables(0).Rows(0).Item("PZ") = True Then
                dgvPingZheng.Visible = True
                ckbPingZheng.Checked = True
            Else
                dgvPingZheng.Visible = False
                ckbPingZheng.Checked = False
            End If
            ' PZSCFS is used directly as a list index; the combo's SelectedIndexChanged handler
            ' then hides the sheet-count box for index 0 and shows it otherwise.
            Me.cbPZSCFS.SelectedIndex = dstemp.Tables(0).Rows(0).Item("PZSCFS")
            Me.txtZhangShu.Text = dstemp.Tables(0).Rows(0).Item("DJZhangShu")
        End If


        ' Column order is significant: 显示 becomes cell 0, 编号 cell 1, 日期 cell 2 and so on up to
        ' 备用20 at cell 35, and the Save methods read the cells by exactly these positions.
        fillmdb.DataBind(dgvKuCun, "select 显示,编号,日期,摘要,科目,对应科目,借方数量,借方单位,借方单价,借方金额,贷方数量,贷方单位,贷方单价,贷方金额,仓库,经手人,备用1,备用2,备用3,备用4,备用5,备用6,备用7,备用8,备用9,备用10,备用11,备用12,备用13,备用14,备用15,备用16,备用17,备用18,备用19,备用20 from GN_KuCun,GongnengShu where GN_KuCun.GNSID=GongNengShu.ID and GongNengShu.ID=" & Me.iGongnengID)
        ' AllCells is set once the grid is bound: Mono's DataGridView fails to size columns that binding
        ' is still adding to a grid that has its new-row line.
        dgvKuCun.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        fillmdb.DataBind(dgvGongzi, "select  显示,编号,日期,摘要,科目,对应科目,借方数量,借方单位,借方单价,借方金额,贷方数量,贷方单位,贷方单价,贷方金额,仓库,经手人,备用1,备用2,备用3,备用4,备用5,备用6,备用7,备用8,备用9,备用10,备用11,备用12,备用13,备用14,备用15,备用16,备用17,备用18,备用19,备用20  from GN_GongZi,GongnengShu where GN_GongZi.GNSID=GongNengShu.ID and GongNengShu.ID=" & Me.iGongnengID)
        fillmdb.DataBind(dgvPingZheng, "select  显示,编号,日期,摘要,科目,对应科目,借方数量,借方单位,借方单价,借方金额,贷方数量,贷方单位,贷方单价,贷方金额,仓库,经手人,备用1,备用2,备用3,备用4,备用5,备用6,备用7,备用8,备用9,备用10,备用11,备用12,备用13,备用14,备用15,备用16,备用17,备用18,备用19,备用20  from GN_PZ,GongnengShu where GN_PZ.GNSID=GongNengShu.ID and GongNengShu.ID=" & Me.iGongnengID)
        ' Mono's grid loses what is typed into the add-row line of a bound table (it adds two table
        ' rows for it and writes to neither): each table keeps an empty last row instead, which the
        ' saves pass over as they pass over the add-row line, and gets another once it is typed into.
        For Each dgv As DataGridView In {dgvKuCun, dgvGongzi, dgvPingZheng}
            dgv.AllowUserToAddRows = False
            ' The cast assumes DataBind made a DataSet the grid's DataSource; the added row holds
            ' DBNull in every column.
            CType(dgv.DataSource, DataSet).Tables(0).Rows.Add()
        Next

    End Sub

    ''' <summary>
    ''' Writes every grid row except the last into GN_KuCun under iGNSID, one INSERT per row,
    ''' through the asasW connection. The last row is the empty trailing row kept by FillKuCun and
    ''' dgv_CellEndEdit. Hang gets the grid index, so the stored rows keep their on-screen order.
    ''' </summary>
    Private Sub SaveKuCun(ByVal iGNSID As Integer)
        Dim sWS As MDBReadWrite.MDBReadWrite
        sWS = New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        Dim sXian, sSQL As String

        ' RowCount - 2 leaves out the trailing empty row. With three grid rows, i runs 0 to 1;
        ' with only the trailing row, 0 to -1 runs nothing.
        For i As Integer = 0 To Me.dgvKuCun.RowCount - 2
            ' OrElse short-circuits, so a DBNull cell is never compared with False. sXian is a
            ' String, so the Boolean becomes "True" or "False" and is written quoted, e.g.
            ' 'False'.
            If IsDBNull(Me.dgvKuCun.Rows(i).Cells(0).Value) OrElse Me.dgvKuCun.Rows(i).Cells(0).Value = False Then
                sXian = False
            Else
                sXian = True
            End If
            ' The 编号 value is the literal "BianHao", not cell 1. Cells 2 to 35 follow in SELECT
            ' order, each converted with ToString, which gives "" for DBNull. Every cell is passed
            ' to FKString with "," except cell 35, which gets "" just before the closing " )".
            sSQL = "insert into GN_KuCun (GNSID,Hang,显示,编号,日期,摘要,科目,对应科目,借方数量,借方单位,借方单价,借方金额,贷方数量,贷方单位,贷方单价,贷方金额,仓库,经手人,备用1,备用2,备用3,备用4,备用5,备用6,备用7,备用8,备用9,备用10,备用11,备用12,备用13,备用14,备用15,备用16,备用17,备用18,备用19,备用20)" & _
                " values (" & iGNSID & "," & i & ",'" & sXian & "'," & myselfG.FKString("BianHao", ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(2).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(3).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(4).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(5).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(6).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(7).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(8).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(9).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(10).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(11).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(12).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(13).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(14).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(15).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(16).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(17).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(18).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(19).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(20).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(21).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(22).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(23).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(24).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(25).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(26).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(27).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(28).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(29).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(30).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(31).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(32).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(33).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(34).Value.ToString, ",") & _
                myselfG.FKString(Me.dgvKuCun.Rows(i).Cells(35).Value.ToString, "") & " )"

            sWS.Write(sSQL)

        Next
    End Sub

End Class
