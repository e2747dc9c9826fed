' Fills the form's custom controls from their FKShuXing settings, binds text boxes and combo boxes
' to query results chosen by a formula string, and loads the inventory, wage and voucher grids for
' one number. FillDG queries each visible grid, then JiSuanHeJiZhi appends a total row driven by a
' per-column pattern from gongnengshu, HideZero blanks zero cells, and SetHJColor colours the last
' visible row. Binding formulas go through JiSuanBangding to V_FZSX or V_KM, which may replace the
' subject with the text of a control inside gbSelect. The methods share form fields such as ctrlP,
' dvKuCun, dvGongZi, dvPZ, sGongnengName, iPZSCFS and iWorkState.
Imports Freedom

Partial Public Class LANNEREN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The match is on the exact runtime type name, so a class derived from one of these controls
    ''' falls to Case Else. The shared field ctrlP is reused first for the location and then for the
    ''' size, so after the call it holds the W and H of the last control handled.
    ''' </summary>
    Private Sub FillControlsText(ByVal obj As Object)
        Select Case obj.GetType.Name
            Case "FKLable"
                With DirectCast(obj, FKLable)
                    .Visible = .FKShuXing.QiYong
                    ctrlP.X = .FKShuXing.X
                    ctrlP.Y = .FKShuXing.Y
                    .Location = ctrlP
                    ctrlP.X = .FKShuXing.W
                    ctrlP.Y = .FKShuXing.H
                    .Size = ctrlP
                    .TabIndex = .FKShuXing.Tab
                    .ForeColor = .FKShuXing.YanSe
                    .Text = .FKShuXing.Zhi
                    .Font = StringToFont(.FKShuXing.ZiTi)
                End With
            Case "FKTextBox"
                With DirectCast(obj, FKTextBox)
                    .Visible = .FKShuXing.QiYong
                    ctrlP.X = .FKShuXing.X
                    ctrlP.Y = .FKShuXing.Y
                    .Location = ctrlP
                    ctrlP.X = .FKShuXing.W
                    ctrlP.Y = .FKShuXing.H
                    .Size = ctrlP
                    .TabIndex = .FKShuXing.Tab
                    .ForeColor = .FKShuXing.YanSe
                    ' A text box stays enabled and only becomes read-only, while the combo box and
                    ' date picker below are disabled outright when ZhiDu is set.
                    .ReadOnly = .FKShuXing.ZhiDu
                    .Text = .FKShuXing.Zhi
                    .Font = StringToFont(.FKShuXing.ZiTi)
                End With
            Case "FKComboBox"
                With DirectCast(obj, FKComboBox)
                    .Visible = .FKShuXing.QiYong
                    ctrlP.X = .FKShuXing.X
                    ctrlP.Y = .FKShuXing.Y
                    .Location = ctrlP
                    ctrlP.X = .FKShuXing.W
                    ctrlP.Y = .FKShuXing.H
                    .Size = ctrlP
                    .TabIndex = .FKShuXing.Tab
                    .ForeColor = .FKShuXing.YanSe
                    .Enabled = Not .FKShuXing.ZhiDu
                    .Font = StringToFont(.FKShuXing.ZiTi)
                    .Text = .FKShuXing.Zhi
                End With
            Case "FKDateTimePicker"
                With DirectCast(obj, FKDateTimePicker)
                    .Visible = .FKShuXing.QiYong
                    ctrlP.X = .FKShuXing.X
                    ctrlP.Y = .FKShuXing.Y
                    .Location = ctrlP
                    ctrlP.X = .FKShuXing.W
                    ctrlP.Y = .FKShuXing.H
                    .Size = ctrlP
                    .TabIndex = .FKShuXing.Tab
                    .ForeColor = .FKShuXing.YanSe
                    .Enabled = Not .FKShuXing.ZhiDu
                    .Font = StringToFont(.FKShuXing.ZiTi)
                    .Text = .FKShuXing.Zhi
                End With
            ' A PictureBox is accepted and left unchanged; any other type only shows the message
            ' box and sets nothing.
            Case "PictureBox"
            Case Else
                MsgBox("意外的控件类型")
        End Select
    End Sub
    ''' <summary>
    ''' Only text boxes and combo boxes get bound. An empty BangDing leaves the control as it is,
    ''' and Exit Select inside the With block leaves the whole Select.
    ''' </summary>
    Private Sub BangdingOBJ(ByVal obj As Control)
        Select Case obj.GetType.Name
            Case "FKLable"
            Case "FKTextBox"
                With DirectCast(obj, FKTextBox)
                    If .FKShuXing.BangDing = "" Then Exit Select
                    .AutoCompleteMode = AutoCompleteMode.SuggestAppend
                    .AutoCompleteSource = AutoCompleteSource.CustomSource
                    Dim V_Source As New AutoCompleteStringCollection
                    ' For an unknown formula JiSuanBangding shows its own message and returns
                    ' Nothing. The autocomplete mode has already been switched on by then, but the
                    ' custom source is not replaced.
                    Dim dsSource = JiSuanBangding(.FKShuXing.BangDing)
                    If dsSource Is Nothing Then Exit Select
                    Dim i As Integer
                    ' Each row's first column of the first table becomes one suggestion, converted
                    ' with ToString.
                    For i = 0 To dsSource.Tables(0).Rows.Count - 1
                        V_Source.Add(dsSource.Tables(0).Rows(i).Item(0).ToString)
                    Next
                    .AutoCompleteCustomSource = V_Source
                    ' The first suggestion replaces whatever text the box already had.
                    If V_Source.Count > 0 Then
                        .Text = V_Source(0)
                    End If

                End With
            Case "FKComboBox"
                With DirectCast(obj, FKComboBox)
                    If .FKShuXing.BangDing = "" Then Exit Select
                    Dim dsBD = JiSuanBangding(.FKShuXing.BangDing)
                    If dsBD Is Nothing Then Exit Select
                    ' Setting DataSource selects the first list item, so Text is set again from
                    ' Zhi afterwards to restore the configured value.
                    .DataSource = dsBD.Tables(0)
                    .DisplayMember = dsBD.Tables(0).Columns(0).ColumnName
                    .Text = .FKShuXing.Zhi
                End With

            Case "FKDateTimePicker"
            Case "PictureBox"
            Case Else
                MsgBox("意外的控件类型")
        End Select
    End Sub
    ''' <summary>
    ''' The prefix test is case-insensitive in both branches, so "v_km(...)" reaches V_KM. Anything
    ''' else returns Nothing after the message.
    ''' </summary>
    Private Function JiSuanBangding(ByVal sBangDing As String) As DataSet
        '是公式的就进行运算
        If sBangDing.StartsWith("V_FZSX", StringComparison.CurrentCultureIgnoreCase) Then
            Return V_FZSX(sBangDing)
        End If
        If sBangDing.ToUpper.StartsWith("V_KM") Then Return V_KM(sBangDing)
        MsgBox("目前没有此公式", MsgBoxStyle.Information, "提示")
        Return Nothing
    End Function
    Private Function V_FZSX(ByVal sText As String) As DataSet
        ' The whole formula is upper-cased and every ")" is removed, so the attribute name is
        ' compared in upper case as well.
        sText = sText.ToUpper.Replace("V_FZSX(", "").Replace(")", "")
        '取得科目
        Dim sKMMC As String = FKF.FKF.getKMDMfromQM(sText, ",")
        '去掉科目
        sText = sText.Replace(sKMMC + ",", "")
        '取得属性
        Dim sSX As String = sText
        ' When isKongJian accepts the subject, it is read as a control name in gbSelect and
        ' replaced by that control's text. The ControlCollection string indexer ignores case, so
        ' the upper-cased name still finds the control. For a name containing kemu whose text
        ' holds a space, the text is split again on the space.
        If isKongJian(sKMMC) Then
            If sKMMC.ToLower.IndexOf("kemu") <> -1 AndAlso gbSelect.Controls(sKMMC).Text.IndexOf(" ") <> -1 Then
                sKMMC = gbSelect.Controls(sKMMC).Text
                sKMMC = FKF.FKF.getKMDMfromQM(sKMMC, " ")
            Else
                sKMMC = gbSelect.Controls(sKMMC).Text
            End If
        End If
        Dim mR As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        ' Single quotes in the values are doubled, and Nian is compared with NianFen as a number
        ' without quotes. A null attribute value comes back as an empty string in the column 辅助属性.
        Return mR.Reader("select isNull(辅助属性值,'')" + _
                     " as 辅助属性 " + _
                      " from KMFZSX" + _
                      " where 科目代码='" + Replace(sKMMC, "'", "''") + "'" + _
                      " and 辅助属性名称='" + Replace(sSX, "'", "''") + "'" + _
                      " and Nian=" & FKG.myselfG.NianFen)
    End Function
    ''' <summary>
    ''' Reads three comma-separated fields: the subject, the column expression to select from KMDM,
    ''' and a numeric mode.
    ''' </summary>
    Private Function V_KM(ByVal sText As String) As DataSet
        sText = sText.ToUpper.Replace("V_KM(", "").Replace(")", "")
        '科目名称
        Dim sKMMC As String = FKF.FKF.getKMDMfromQM(sText, ",")
        sText = sText.Replace(sKMMC + ",", "")
        '算科目代码 长度 如果是科目名称 才算成代码
        Dim iDM As String = FKF.FKF.getKMDMfromQM(sText, ",")
        sText = sText.Replace(iDM + ",", "")

        Dim sKeMu As String = sText
        If isKongJian(sKMMC) Then
            If sKMMC.ToLower.IndexOf("kemu") <> -1 AndAlso gbSelect.Controls(sKMMC).Text.IndexOf(" ") <> -1 Then
                sKMMC = gbSelect.Controls(sKMMC).Text
                sKMMC = FKF.FKF.getKMDMfromQM(sKMMC, " ")
            Else
                sKMMC = gbSelect.Controls(sKMMC).Text
            End If
        End If
        ' An empty or zero subject becomes "-1". CDbl throws an InvalidCastException when the
        ' subject is text that is not a number.
        If sKMMC = "" OrElse CDbl(sKMMC) = 0 Then sKMMC = "-1"

        Dim mR As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        ' Mode 0 returns the subject and every code that starts with it. Mode 1 returns the
        ' subject alone. Any other number returns only the longer codes below it. For subject 1001
        ' in mode 2, 100101 is returned but 1001 is not.
        If CDbl(sKeMu) = 0 Then
            ' iDM is placed in the select list as written, so it can be any column name or
            ' expression that KMDM accepts.
            Return mR.Reader("select isNull(" + iDM + ",'')  from KMDM" _
                          + " where KMDM like '" + Replace(sKMMC, "'", "''") + "%'" + _
                          " and Nian=" & FKG.myselfG.NianFen)
        ElseIf CDbl(sKeMu) = 1 Then
            Return mR.Reader("select  isNull(" + iDM + ",'')   " + _
                        "from KMDM where KMDM = '" + Replace(sKMMC, "'", "''") + "'" + _
                        " and Nian=" & FKG.myselfG.NianFen)
        Else
            Return mR.Reader("select  isNull(" + iDM + ",'')   " + _
                        "from KMDM where  KMDM like '" + Replace(sKMMC, "'", "''") + "%'" + _
                        " and  KMDM <> '" + Replace(sKMMC, "'", "''") + "'" + _
                         " and Nian=" & FKG.myselfG.NianFen)
        End If
    End Function
    Private Function FillDG(ByVal sBH As String) As Boolean
        FillDG = False
        Dim bJieCun As Boolean = False

        Dim FKkcmx As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        ' bJieCun is reset for each grid, but iHeJiHang is not. It is only read when bJieCun is
        ' True, and in that case the grid's own loop has just set it.
        Dim iHeJiHang As Integer = -1
        If dgvKuCun.Visible Then
            ' Tag holds the column list. A_JBID is put first so that column 0 can be hidden below.
            ' Only rows with 显示='true' for this number and the current function name are read, in
            ' 行数 order.
            dvKuCun = FKkcmx.Reader("select A_JBID, " & dgvKuCun.Tag & " from 库存表" & _
                              " where 编号 ='" & Replace(sBH, "'", "''") & "'" & _
                             " and 功能名称='" & Replace(sGongnengName, "'", "''") & "'" & _
                             " and 显示='true'" & _
                               " order by 行数").Tables(0).DefaultView

            ' The inventory Tag and the wage Tag are both split on commas. iHeJiHang is the
            ' index of the first entry that starts with 行数.
            Dim arr As String() = Split(dgvKuCun.Tag.ToString, ",")
            Dim s As String
            For Each s In arr
                If s.StartsWith("行数") Then
                    bJieCun = True
                    ' The index is a position in the Tag list. JiSuanHeJiZhi adds 1 to it for the
                    ' leading A_JBID column. With Tag "名称,行数 as 行,数量", the index is 1 and the view
                    ' column rewritten is 2.
                    iHeJiHang = Array.IndexOf(arr, s)
                    Exit For
                End If
            Next


            ' The total row is appended before binding, so it shows as the last grid row that
            ' SetHJColor then colours.
            JiSuanHeJiZhi(dvKuCun, "KuCunHeJi", bJieCun, iHeJiHang)
            dgvKuCun.DataSource = dvKuCun
            dgvKuCun.Columns(0).Visible = False
            SetHJColor(dgvKuCun)
        End If
        If dgvGongZi.Visible Then
            dvGongZi = FKkcmx.Reader("select  A_JBID, " & dgvGongZi.Tag & " from 工资表" & _
                              " where 编号 ='" & Replace(sBH, "'", "''") & "' " & _
                             " and 功能名称='" & Replace(sGongnengName, "'", "''") & "' and 显示='true' " & _
                               " order by 行数").Tables(0).DefaultView

            Dim arr As String() = Split(dgvGongZi.Tag.ToString, ",")
            Dim s As String
            bJieCun = False
            For Each s In arr
                If s.StartsWith("行数") Then
                    bJieCun = True
                    iHeJiHang = Array.IndexOf(arr, s)
                    Exit For
                End If
            Next

            JiSuanHeJiZhi(dvGongZi, "GongZiHeJi", bJieCun, iHeJiHang)
            dgvGongZi.DataSource = dvGongZi
            dgvGongZi.Columns(0).Visible = False
            SetHJColor(dgvGongZi)
        End If
        If dgvPZ.Visible Then
            bJieCun = False
            ' Mode 1 groups and sums the voucher lines and mode 0 lists them one by one. Any other
            ' value leaves dvPZ as it was from an earlier call.
            Select Case iPZSCFS
                Case 1
                    Dim sName As String = ""
                    Dim arrTagS = Split(dgvPZ.Tag.ToString, ",")
                    Dim sStrS As String = ""
                    Dim s As String
                    ' Builds the select list. 行数 becomes the literal text '行数', and the four
                    ' amount columns are wrapped in sum(). Entries without an alias get the fixed
                    ' n000x aliases that the headers are renamed from further down. The "as" test
                    ' looks for the letters anywhere in the entry, case-insensitively.
                    For Each s In arrTagS
                        If s.StartsWith("行数") Then
                            bJieCun = True
                            iHeJiHang = Array.IndexOf(arrTagS, s)
                            If s.IndexOf("as", StringComparison.CurrentCultureIgnoreCase) = -1 Then
                                s = "'行数' as n0000"
                            Else
                                s = s.Replace("行数", "'行数'")
                            End If
                        End If
                        If s.StartsWith("借方数量") Then
                            If s.IndexOf("as", StringComparison.CurrentCultureIgnoreCase) = -1 Then
                                s = s.Replace("借方数量", "sum(借方数量) as n0001")
                            Else
                                s = s.Replace("借方数量", "sum(借方数量)")
                            End If
                        End If
                        If s.StartsWith("借方金额") Then
                            If s.IndexOf("as", StringComparison.CurrentCultureIgnoreCase) = -1 Then
                                s = s.Replace("借方金额", "sum(借方金额) as n0003")
                            Else
                                s = s.Replace("借方金额", "sum(借方金额)")
                            End If
                        End If
                        If s.StartsWith("贷方数量") Then
                            If s.IndexOf("as", StringComparison.CurrentCultureIgnoreCase) = -1 Then
                                s = s.Replace("贷方数量", "sum(贷方数量) as n0004")
                            Else
                                s = s.Replace("贷方数量", "sum(贷方数量)")
                            End If
                        End If
                        If s.StartsWith("贷方金额") Then
                            If s.IndexOf("as", StringComparison.CurrentCultureIgnoreCase) = -1 Then
                                s = s.Replace("贷方金额", "sum(贷方金额) as n0006")
                            Else
                                s = s.Replace("贷方金额", "sum(贷方金额)")
                            End If
                        End If
                        sStrS += s + ","
                    Next
                    sStrS = sStrS.Remove(sStrS.Length - 1, 1)

                    ' The group-by list is the first space-separated word of each Tag entry other
                    ' than the five summed or constant ones. For example, "名称 as 品名" contributes
                    ' 名称.
                    Dim arr As String() = Split(dgvPZ.Tag.ToString, ",")
                    Dim sStr As String = ""
                    For Each s In arr
                        sName = Split(s, " ")(0)
                        If sName = "行数" Then Continue For
                        If sName = "借方数量" Then Continue For
                        If sName = "借方金额" Then Continue For
                        If sName = "贷方数量" Then Continue For
                        If sName = "贷方金额" Then Continue For
                        sStr += sName + ","
                    Next
                    sStr = sStr.Remove(sStr.Length - 1, 1)

                    ' A constant -1 stands in for A_JBID, so column 0 is still the one hidden
                    ' below. This query has no order by clause.
                    dvPZ = FKkcmx.Reader("select  -1, " & sStrS & "  from 凭证表" & _
                                  " where 编号 ='" & Replace(sBH, "'", "''") & "'" & _
                                  " and  功能名称='" & Replace(sGongnengName, "'", "''") & "'" & _
                                  " and 显示='true'" & _
                                  " group by " & sStr & " " _
                                  ).Tables(0).DefaultView


                Case 0
                    dvPZ = FKkcmx.Reader("select  A_JBID, " & dgvPZ.Tag & "  from 凭证表" & _
                                          " where 编号 ='" & Replace(sBH, "'", "''") & "'" & _
                                          " and  功能名称='" & Replace(sGongnengName, "'", "''") & "'" & _
                                          " and 显示='true' " & _
                                           " order by 行数").Tables(0).DefaultView
            End Select


            JiSuanHeJiZhi(dvPZ, "PZHeJi", bJieCun, iHeJiHang)
            dgvPZ.DataSource = dvPZ
            dgvPZ.Columns(0).Visible = False
            SetHJColor(dgvPZ)
            If iPZSCFS = 1 Then
                ' Columns("n0000") gives Nothing when the alias is not present, and IndexOf then
                ' returns -1, so only the headers that exist are renamed.
                If Not dgvPZ.Columns.IndexOf(dgvPZ.Columns("n0000")) = -1 Then
                    dgvPZ.Columns("n0000").HeaderText = "行"
                End If
                If Not dgvPZ.Columns.IndexOf(dgvPZ.Columns("n0001")) = -1 Then
                    dgvPZ.Columns("n0001").HeaderText = "借方数量"
                End If
                If Not dgvPZ.Columns.IndexOf(dgvPZ.Columns("n0003")) = -1 Then
                    dgvPZ.Columns("n0003").HeaderText = "借方金额"
                End If
                If Not dgvPZ.Columns.IndexOf(dgvPZ.Columns("n0004")) = -1 Then
                    dgvPZ.Columns("n0004").HeaderText = "贷方数量"
                End If
                If Not dgvPZ.Columns.IndexOf(dgvPZ.Columns("n0006")) = -1 Then
                    dgvPZ.Columns("n0006").HeaderText = "贷方金额"
                End If
            End If
        End If
        ' When every grid is empty in a working state, the number is treated as having no lines.
        ' It is removed from BHList, the form is reset, and BianHao is then given sBH back while
        ' Save is hidden.
        If dgvKuCun.RowCount = 0 AndAlso dgvGongZi.RowCount = 0 AndAlso dgvPZ.RowCount = 0 AndAlso iWorkState > 0 Then
            pbDelete.Visible = True
            BHList.Items.Remove(sBianHao)

            '清空所有的值不让保存时更新或添加上去
            HuanYuan(True)

            '这样就不用清了，省得保存时出异常
            BianHao.Text = sBH
            保存.Visible = False
        Else
            保存.Visible = True
            pbDelete.Visible = False
            ' This looks for a record with this number that is not deleted and has a non-empty 审核
            ' value.
            Dim ds As DataSet = FKkcmx.Reader("select isnull(审核,'') " & _
                             " from JiBenCaoZuo" & _
                             " where BianHao='" + Replace(sBianHao, "'", "''") + "'" & _
                             " and 删除='false'" & _
                             " and 审核<>''")

            ' The buttons are only touched while the status reads 就绪. Once it has been set to
            ' 该单已审核 here, later calls leave the buttons as they are.
            If tssZhuangtai.Text = "就绪" Then
                If ds.Tables(0).Rows.Count = 0 Then
                    新增记录.Enabled = True
                    修改记录.Enabled = True
                    删除记录.Enabled = True
                    保存.Enabled = True
                    tssZhuangtai.Text = "就绪"
                Else
                    新增记录.Enabled = False
                    修改记录.Enabled = False
                    删除记录.Enabled = False
                    保存.Enabled = False
                    tssZhuangtai.Text = "该单已审核"
                End If
            End If
        End If

    End Function
    ''' <summary>
    ''' An empty view gets no total row. Otherwise a row is added at the end. The gongnengshu column
    ''' named by sBiaoHeJi, read for iGongnengID, gives one character per view column after the
    ''' first. A 1 or an empty pattern leaves the cell blank, a 2 sums the column, and any other
    ''' character writes the label. With columns A_JBID,名称,数量,单价 and pattern "021", the result is 名称
    ''' = 合计：, 数量 = sum, and 单价 blank. A pattern shorter than the column count makes Substring
    ''' throw.
    ''' </summary>
    Private Function JiSuanHeJiZhi(ByVal dv As DataView, _
                                   ByVal sBiaoHeJi As String, _
                                   ByVal bXSHS As Boolean, _
                                   Optional ByVal iHang As Integer = -1) As Boolean
        If dv.Count = 0 Then
            HideZero(dv)
            Return True
        End If
        dv.AddNew()
        Dim j As Integer = dv.Count - 1
        Dim iNF As Integer
        '取这个功能编号对应的合计值
        Dim mR As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Dim StrHeJi As String = mR.Reader("select " + sBiaoHeJi + "  from gongnengshu where id=" & iGongnengID).Tables(0).Rows(0).Item(0).ToString

        For iNF = 1 To dv.Table.Columns.Count - 1
            If StrHeJi = "" OrElse StrHeJi.Substring(iNF - 1, 1).ToString = "1" Then
                dv(j).Item(iNF) = DBNull.Value

            ElseIf StrHeJi.Substring(iNF - 1, 1).ToString = "2" Then
                Dim dbJiaZhi As Double = 0
                Dim i As Integer
                ' The range stops at Count-2, so the new total row is not added into its own sum.
                For i = 0 To dv.Count - 2
                    Try
                        ' An empty cell is skipped. The first other cell that cannot be added ends
                        ' the loop, and the total keeps only the rows before it.
                        If IsDBNull(dv(i).Item(iNF)) Then Continue For
                        dbJiaZhi += dv(i).Item(iNF)
                    Catch ex As Exception
                        '如果对于的列不是数值型的话，这步就不能做 所以加上异常处理
                        Exit For
                    End Try
                Next i
                ' A total of zero is shown as an empty cell rather than 0.
                If dbJiaZhi = 0 Then
                    dv(j).Item(iNF) = DBNull.Value
                Else
                    dv(j).Item(iNF) = dbJiaZhi
                End If
                '再设置每行行数
            Else
                dv(j).Item(iNF) = "合计："
            End If
        Next iNF
        ' The row-number column is renumbered 1 to n over the data rows only. The total row keeps
        ' what the pattern gave it.
        If bXSHS Then
            Dim i As Integer
            For i = 0 To dv.Count - 2
                dv(i).Item(iHang + 1) = i + 1
            Next i
        End If
        ' Zero cells are blanked after the totals are computed, so the sums are unaffected.
        HideZero(dv)
    End Function
    Private Sub HideZero(ByVal dv As DataView)
        Dim iNF As Integer
        For iNF = 1 To dv.Table.Columns.Count - 1
            Dim i As Integer
            ' The last row is skipped as the total row. Comparing text that is not numeric with 0
            ' throws, and that ends the scan of that column at its first such cell.
            For i = 0 To dv.Count - 2
                Try
                    If IsDBNull(dv(i).Item(iNF)) Then Continue For
                    If dv(i).Item(iNF) = 0 Then
                        dv(i).Item(iNF) = DBNull.Value
                    End If
                Catch ex As Exception
                    Exit For
                End Try
            Next i
        Next iNF
    End Sub
    Private Sub SetHJColor(ByVal obj As DataGridView)
        ' The colour goes on the last visible row, which FillDG made the total row.
        If obj.RowCount = 0 Then Exit Sub
        ' (Visible rather than None: under Mono, GetLastRow(None) finds no row.)
        obj.Rows(obj.Rows.GetLastRow(DataGridViewElementStates.Visible)).DefaultCellStyle.BackColor = FKG.myselfG.HJColor(Color.LightGray, False)

    End Sub
    ''' <summary>
    ''' The column widths and decimal places come from space-separated strings chosen by grid name.
    ''' Grids with other names are left unchanged.
    ''' </summary>
    Private Sub SetLK(ByVal obj As DataGridView)
        Dim arrLK As String()
        Dim arrDOT As String()
        Select Case obj.Name
            Case "dgvKuCun"
                arrLK = Split(dvKCLK, " ")
                arrDOT = Split(dvKCDot, " ")
            Case "dgvGongZi"
                arrLK = Split(dvGZLK, " ")
                arrDOT = Split(dvGZDot, " ")
            Case "dgvPZ"
                arrLK = Split(dvPZLK, " ")
                arrDOT = Split(dvPZDot, " ")
            Case Else
                Exit Sub
        End Select

        ' A single entry, such as an empty string, means no layout is set, so nothing is changed.
        If arrLK.Length = 1 Then Exit Sub
        Dim i As Integer
        ' Column 0 is the hidden id, so column i takes entry i-1. Sorting is turned off because
        ' sorting a bound grid reorders the view and would move the appended total row.
        For i = 1 To obj.ColumnCount - 1
            obj.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            ' Entries are percentages of the grid width. For "20 30 50" on a 400-pixel grid, the
            ' widths are 80, 120 and 200.
            obj.Columns(i).Width = arrLK.GetValue(i - 1) * obj.Width / 100
            If Not arrDOT.Length = 1 Then
                ' -1 keeps the column's existing format. Any other number gives N format with that
                ' many decimals, so 2 gives N2.
                If arrDOT.GetValue(i - 1) = -1 Then Continue For
                obj.Columns(i).DefaultCellStyle.Format = "N" & arrDOT(i - 1)
            End If
        Next

    End Sub


End Class
