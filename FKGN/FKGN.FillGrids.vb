' Loads and lays out the form's three data grids (stock, wage and voucher), and answers several V_
' formula lookups by building SQL text and returning the reader's DataSet. DispSize(True) reads
' this function's GongNengShu row and stores each grid's column list in its Tag, and its width and
' decimal strings in form fields. FillDG later selects those Tag columns for one record number, so
' the load call has to come first. FillDG passes each view to JiSuanHeJiZhi, which appends a
' totals row laid out by a digit string and blanks zeros through HideZero; SetHJColor then tints
' that last row. On resize, DispSize runs without loading: it splits the free height among the
' visible grids and reapplies widths and number formats through SetLK.
Imports FKF
Imports FKG

Partial Public Class FKGN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes text like V_PRICE(item,counter,table,prefix,column,count). The first five arguments
    ''' are cut off one at a time at the index getDouHaoIndex returns, and what is left becomes the
    ''' TOP count. Returns Nothing when a given account argument evaluates to empty or the query
    ''' throws.
    ''' </summary>
    Private Function V_Price(ByVal sR As String) As DataSet
        Dim sFuZhu As String, sWL As String, iBH As Integer
        Dim sCangKu As String, sBiao As String, sR_1 As String, sDate As String
        Dim sSQL As String, sBianHao As String

        ' Uppercasing applies to the arguments too, and every closing parenthesis is removed, not
        ' only the last one.
        sR = sR.ToUpper.Replace("V_PRICE(", "").Replace(")", "")
        sR = sR.Replace(" ", "")
        sWL = sR.Substring(0, getDouHaoIndex(sR))
        sR = sR.Remove(0, sWL.Length + 1)
        sCangKu = sR.Substring(0, getDouHaoIndex(sR))
        sR = sR.Remove(0, sCangKu.Length + 1)
        sBiao = sR.Substring(0, getDouHaoIndex(sR))
        sR = sR.Remove(0, sBiao.Length + 1)
        sR_1 = sR.Substring(0, getDouHaoIndex(sR))
        sR = sR.Remove(0, sR_1.Length + 1)
        sDate = sR.Substring(0, getDouHaoIndex(sR))
        sR = sR.Remove(0, sDate.Length + 1)
        ' The remaining text is converted implicitly to Integer, so the sixth argument must be
        ' numeric text.
        iBH = sR

        sBianHao = ""

        sFuZhu = YunSuan(sWL)
        ' The raw argument, not its YunSuan result, decides whether to filter. An empty argument
        ' matches every row, while a non-empty one whose evaluation is empty aborts with Nothing.
        If sWL = "" Then
            sBianHao = " 1=1 "
        Else
            If sFuZhu = "" Then Return Nothing

            sBianHao = " 科目 ='" & Replace(getKMDMfromQM(sFuZhu, " "), "'", "''") & "' "
        End If

        sFuZhu = YunSuan(sCangKu)
        If sCangKu = "" Then
        Else
            If sFuZhu = "" Then Return Nothing

            ' Adds the counter-account filter only when the second argument is given; the code
            ' compared is what getKMDMfromQM takes from the evaluated text with a space delimiter.
            sBianHao += " and 对应科目 ='" & Replace(getKMDMfromQM(sFuZhu, " "), "'", "''") & "' "
        End If

        If sR_1 = "" Then
        Else
            sR_1 = YunSuan(sR_1)

            '2008.11.18   将所要查询的编号的位数读出，查询出这几位数的编号就行。
            Dim iBianHaoWeiShu As Integer
            ' Keeps only record numbers that start with the prefix and have one exact length:
            ' number digits + year digits + prefix length + 2. With 4 number digits, 4 year digits
            ' and prefix AB, the length must be 12.
            iBianHaoWeiShu = myselfG.iBianHaoWeiShu + myselfG.iNianFenWeiShu + sR_1.Length + 2

            sBianHao += " and CHARINDEX('" & Replace(sR_1, "'", "''") & "',编号)=1 and len(编号)=" & iBianHaoWeiShu
        End If
        ' The inner query gets distinct (column, 日期) pairs for the filtered rows. The outer one
        ' keeps the first iBH distinct values of the chosen column, ordered by that column
        ' descending.
        sSQL = "SELECT DISTINCT top " & _
            YunSuan(iBH) & " " & YunSuan(sDate) & " FROM (select DISTINCT  " & _
            YunSuan(sDate) & ",日期 from " & YunSuan(sBiao) & " where " & sBianHao & " ) as ttt ORDER BY " & _
            YunSuan(sDate) & " DESC"

        Try
            Dim ds As DataSet = mdb.ReaderOpen(sSQL)
            Return ds
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Splits V_TMCKM(value,field) at the first comma only, so the field part may itself contain
    ''' commas. A value naming a gbSelect control is replaced by that control's text. Returns the
    ''' field from current-year KMDM rows whose WBDW contains the value, or Nothing when the value
    ''' is empty.
    ''' </summary>
    Private Function V_TMCKM(ByVal sText As String) As DataSet
        'fun.V_TMCKM(采明科目,字段名称)

        Dim sPG As String
        Dim sM As String, sZD_Name As String

        sPG = sText.ToUpper.Replace("V_TMCKM(", "").Replace(")", "")
        sM = Split(sPG, ",", 2, CompareMethod.Text).GetValue(0).ToString
        sZD_Name = sPG.Remove(0, sM.Length + 1)
        If isKongJian(sM) Then sM = gbSelect.Controls(sM).Text

        If sM = "" Then Return Nothing
        Dim ds As New DataSet
        ds = mdb.ReaderOpen("select " & sZD_Name & "  from KMDM where WBDW like '%" & Replace(sM, "'", "''") & "%'  and Nian=" & myselfG.NianFen)
        Return ds

    End Function

    ''' <summary>
    ''' Looks up an auxiliary attribute value in KMFZSX for the account code and attribute name
    ''' given as V_FZSX(code,name), limited to the current year; a NULL value comes back as empty
    ''' text.
    ''' </summary>
    Private Function V_FZSX(ByVal sText As String) As DataSet
        Dim sPG As String, sM As String
        Dim sKe As String
        Dim sSQL As String

        sPG = sText.ToUpper.Replace("V_FZSX(", "").Replace(")", "")
        sM = getKMDMfromQM(sPG, ",")
        ' Replace drops each occurrence of the code followed by a comma, leaving the attribute
        ' name.
        sPG = sPG.Replace(sM + ",", "")
        sKe = sPG

        If isKongJian(sM) Then
            ' The argument text was uppercased, so the control name is lowered before searching
            ' for kemu. For such controls whose text contains a space, only what getKMDMfromQM
            ' takes before the space is used as the code; other controls give their full text.
            If sM.ToLower.IndexOf("kemu") <> -1 AndAlso gbSelect.Controls(sM).Text.IndexOf(" ") <> -1 Then
                sM = gbSelect.Controls(sM).Text
                sM = getKMDMfromQM(sM, " ")
            Else
                sM = gbSelect.Controls(sM).Text
            End If
        End If

        sSQL = "select isNull(辅助属性值,'') as 辅助属性  from KMFZSX where 科目代码='" & Replace(sM, "'", "''") & "' and 辅助属性名称='" & Replace(sKe, "'", "''") & "' and Nian=" & myselfG.NianFen
        Return mdb.ReaderOpen(sSQL)
    End Function

    ''' <summary>
    ''' Parses V_KM(code,column,mode) and returns the named KMDM column, with NULL as empty text,
    ''' for current-year accounts matched by mode. Modes 0 and 3 match the code as a prefix, with 3
    ''' adding SFMJ='true'; mode 1 matches it exactly; 2 and any other value match codes beginning
    ''' with it but not the code itself.
    ''' </summary>
    Private Function V_KM(ByVal sText As String) As DataSet
        Dim sKemu As String, sM_Price As String, sLX As String
        Dim sPG As String, sSQL As String

        sPG = sText.ToUpper.Replace("V_KM(", "").Replace(")", "")
        sM_Price = getKMDMfromQM(sPG, ",")
        sPG = sPG.Replace(sM_Price + ",", "")
        sKemu = getKMDMfromQM(sPG, ",")
        sPG = sPG.Replace(sKemu + ",", "")
        sLX = sPG

        If isKongJian(sM_Price) Then
            If sM_Price.ToLower.IndexOf("kemu") <> -1 AndAlso gbSelect.Controls(sM_Price).Text.IndexOf(" ") <> -1 Then
                sM_Price = gbSelect.Controls(sM_Price).Text
                sM_Price = getKMDMfromQM(sM_Price, " ")
            Else
                sM_Price = gbSelect.Controls(sM_Price).Text
            End If
        End If

        ' An empty or zero code becomes -1 before the query. The code must be numeric text here,
        ' since CDbl raises on anything else; the mode is likewise compared as a number.
        If sM_Price = "" OrElse CDbl(sM_Price) = 0 Then sM_Price = "-1"
        sM_Price = Replace(sM_Price, "'", "''")

        If CDbl(sLX) = 0 Then
            sSQL = "select isNull(" & sKemu & ",'')  from KMDM where KMDM like '" & sM_Price & "%' and Nian=" & myselfG.NianFen
        ElseIf CDbl(sLX) = 1 Then
            sSQL = "select isNull(" & sKemu & ",'')  from KMDM where KMDM = '" & sM_Price & "' and Nian=" & myselfG.NianFen
        ElseIf CDbl(sLX) = 2 Then
            ' Example: code 1001 with mode 2 gives KMDM like '1001%' and KMDM <> '1001'.
            sSQL = "select isNull(" & sKemu & ",'')  from KMDM where KMDM like '" & sM_Price & "%' and Nian=" & myselfG.NianFen & " and KMDM <>'" & sM_Price & "'"


        ElseIf CDbl(sLX) = 3 Then
            sSQL = "select isNull(" & sKemu & ",'')  from KMDM where KMDM Like '" & sM_Price & "%' and Nian=" & myselfG.NianFen & " and SFMJ='true'"
        Else
            sSQL = "select isNull(" & sKemu & ",'')  from KMDM where  KMDM like '" & sM_Price & "%' and  KMDM <> '" & sM_Price & "' and Nian=" & myselfG.NianFen
        End If

        Return mdb.ReaderOpen(sSQL)
    End Function

    ''' <summary>
    ''' 填充DGV
    ''' </summary>
    Private Function FillDG(ByVal sBH As String) As Boolean
        ' Reloads each visible grid for record sBH and function sGongnengName, keeping only rows
        ' marked 显示, then appends totals and tints them. Afterwards it sets the delete picture,
        ' buttons and status from whether any grid has rows and from the record's audit and
        ' reconciliation entries. The return value stays False on every path.
        FillDG = False
        Dim bIsXianShiHangShu As Boolean = False, iIndex As Integer = -1
        If dgvKuCun.Visible Then
            dvKuCun = mdb.ReaderOpen("select A_JBID, " & dgvKuCun.Tag & " from 库存表 where 编号 ='" & Replace(sBH, "'", "''") & "' and 功能名称='" & Replace(sGongnengName, "'", "''") & "' and 显示='true' order by 行数").Tables(0).DefaultView
            ''第十二步：计算合计值（库存）
            ''关键点
            '' 1. 计算横向求和
            '' 2. 计算单价数量
            '' 3. 不求和也不计算单价数量 
            ''判断合计行对应要求取值的列
            Dim sTemp As String
            ' Finds the first Tag item beginning with 行数. Its position in the list plus one
            ' (A_JBID is column 0) is where JiSuanHeJiZhi writes row numbers. Example: Tag
            ' 名称,行数,数量 gives iIndex 1, so grid column 2 is numbered.
            For Each sTemp In Split(dgvKuCun.Tag.ToString, ",")
                If sTemp.StartsWith("行数") Then
                    bIsXianShiHangShu = True
                    iIndex = Array.IndexOf(Split(dgvKuCun.Tag.ToString, ","), sTemp)
                    Exit For
                End If
            Next
            JiSuanHeJiZhi(dvKuCun, "KuCunHeJi", bIsXianShiHangShu, iIndex)

            dgvKuCun.DataSource = dvKuCun
            ' Column 0 carries A_JBID and is kept in the view but hidden.
            dgvKuCun.Columns(0).Visible = False
            SetHJColor(dgvKuCun)
        End If

        If dgvGongZi.Visible Then
            dvGongZi = mdb.ReaderOpen("select  A_JBID, " & dgvGongZi.Tag & " from 工资表 where 编号 ='" & Replace(sBH, "'", "''") & "'  and 功能名称='" & Replace(sGongnengName, "'", "''") & "' and 显示='true'  order by 行数").Tables(0).DefaultView
            ''第十二步：计算合计值（工资）
            ''判断合计行对应要求取值的列
            bIsXianShiHangShu = False
            Dim sTemp As String
            ' This tag is split on commas, like the stock and voucher tags.
            ' iIndex keeps the value from an earlier grid when 行数 is not found here.
            For Each sTemp In Split(dgvGongZi.Tag.ToString, ",")
                If sTemp.StartsWith("行数") Then
                    bIsXianShiHangShu = True
                    iIndex = Array.IndexOf(Split(dgvGongZi.Tag.ToString, ","), sTemp)
                    Exit For
                End If
            Next
            JiSuanHeJiZhi(dvGongZi, "GongZiHeJi", bIsXianShiHangShu, iIndex)

            dgvGongZi.DataSource = dvGongZi
            dgvGongZi.Columns(0).Visible = False
            SetHJColor(dgvGongZi)
        End If

        If dgvPZ.Visible Then
            bIsXianShiHangShu = False
            ' Values of iPZSCFS other than 111, 0 and 1 do not reload dvPZ.
            Select Case iPZSCFS
                Case 111    '一般生成取值方式
                    Dim sPgt As String = ""
                    Dim sZDMC As String, sSource As String, sTemp As String
                    sSource = ""
                    ' Mode 111 shows one summed line per group. 行数 becomes the constant text '行数'
                    ' (alias n0000 unless the item has its own), and debit and credit quantities
                    ' and amounts become SUMs aliased n0001, n0003, n0004 and n0006. Other items
                    ' are copied unchanged. The alias test looks for "as" anywhere in the item,
                    ' ignoring case.
                    For Each sTemp In Split(dgvPZ.Tag.ToString, ",")
                        If sTemp.StartsWith("行数") Then
                            bIsXianShiHangShu = True
                            iIndex = Array.IndexOf(Split(dgvPZ.Tag.ToString, ","), sTemp)
                            If sTemp.IndexOf("as", StringComparison.CurrentCultureIgnoreCase) = -1 Then
                                sTemp = "'行数' as n0000"
                            Else
                                sTemp = sTemp.Replace("行数", "'行数'")
                            End If
                        End If
                        If sTemp.StartsWith("借方数量") Then
                            If sTemp.IndexOf("as", StringComparison.CurrentCultureIgnoreCase) = -1 Then
                                sTemp = sTemp.Replace("借方数量", "sum(借方数量) as n0001")
                            Else
                                sTemp = sTemp.Replace("借方数量", "sum(借方数量)")
                            End If
                        End If
                        If sTemp.StartsWith("借方金额") Then
                            If sTemp.IndexOf("as", StringComparison.CurrentCultureIgnoreCase) = -1 Then
                                sTemp = sTemp.Replace("借方金额", "sum(借方金额) as n0003")
                            Else
                                sTemp = sTemp.Replace("借方金额", "sum(借方金额)")
                            End If
                        End If
                        If sTemp.StartsWith("贷方数量") Then
                            If sTemp.IndexOf("as", StringComparison.CurrentCultureIgnoreCase) = -1 Then
                                sTemp = sTemp.Replace("贷方数量", "sum(贷方数量) as n0004")
                            Else
                                sTemp = sTemp.Replace("贷方数量", "sum(贷方数量)")
                            End If
                        End If
                        If sTemp.StartsWith("贷方金额") Then
                            If sTemp.IndexOf("as", StringComparison.CurrentCultureIgnoreCase) = -1 Then
                                sTemp = sTemp.Replace("贷方金额", "sum(贷方金额) as n0006")
                            Else
                                sTemp = sTemp.Replace("贷方金额", "sum(贷方金额)")
                            End If
                        End If
                        sSource += sTemp & ","
                    Next
                    ' Drops the trailing comma; the Tag must hold at least one item.
                    sSource = sSource.Remove(sSource.Length - 1, 1)

                    sZDMC = ""
                    ' The GROUP BY list is the first space-separated word of every item that is
                    ' not summed or numbered, so aliases are stripped. Example: Tag 摘要,借方金额 gives
                    ' select -1, 摘要,sum(借方金额) as n0003 ... group by 摘要.
                    For Each sTemp In Split(dgvPZ.Tag.ToString, ",")
                        sPgt = Split(sTemp, " ").GetValue(0)
                        If sPgt = "行数" Then

                        ElseIf sPgt = "借方数量" Then

                        ElseIf sPgt = "借方金额" Then

                        ElseIf sPgt = "贷方数量" Then

                        ElseIf sPgt = "贷方金额" Then

                        Else
                            sZDMC += sPgt & ","
                        End If
                    Next
                    sZDMC = sZDMC.Remove(sZDMC.Length - 1, 1)
                    ' The leading -1 takes the place of A_JBID, since a grouped row has no single
                    ' id, and it keeps the columns in the same places for hiding and row
                    ' numbering.
                    dvPZ = mdb.ReaderOpen("select  -1, " & _
                                          sSource & _
                                          "  from 凭证表 where 编号 ='" & Replace(sBH, "'", "''") & _
                                          "' and  功能名称='" & Replace(sGongnengName, "'", "''") & _
                                          "' and 显示='true' group by " & sZDMC & " ").Tables(0).DefaultView
                Case 0, 1   '1零星收付
                    dvPZ = mdb.ReaderOpen("select  A_JBID, " & dgvPZ.Tag & "  from 凭证表 where 编号 ='" & Replace(sBH, "'", "''") & "' and  功能名称='" & Replace(sGongnengName, "'", "''") & "' and 显示='true'  order by 行数").Tables(0).DefaultView
            End Select
            ''第十二步：计算合计值（凭证）
            JiSuanHeJiZhi(dvPZ, "PZHeJi", bIsXianShiHangShu, iIndex)
            dgvPZ.DataSource = dvPZ
            dgvPZ.Columns(0).Visible = False
            SetHJColor(dgvPZ)
            ' The n000x aliases exist only when the summed query made them or the Tag spelled
            ' them, so each rename first checks that the column is present.
            If iPZSCFS = 111 OrElse iPZSCFS = 1 Then
                If dgvPZ.Columns.IndexOf(dgvPZ.Columns("n0000")) <> -1 Then
                    dgvPZ.Columns("n0000").HeaderText = "行"
                End If
                If dgvPZ.Columns.IndexOf(dgvPZ.Columns("n0001")) <> -1 Then
                    dgvPZ.Columns("n0001").HeaderText = "借方数量"
                End If
                If dgvPZ.Columns.IndexOf(dgvPZ.Columns("n0003")) <> -1 Then
                    dgvPZ.Columns("n0003").HeaderText = "借方金额"
                End If
                If dgvPZ.Columns.IndexOf(dgvPZ.Columns("n0004")) <> -1 Then
                    dgvPZ.Columns("n0004").HeaderText = "贷方数量"
                End If
                If dgvPZ.Columns.IndexOf(dgvPZ.Columns("n0006")) <> -1 Then
                    dgvPZ.Columns("n0006").HeaderText = "贷方金额"
                End If
            End If
        End If
        ' With no rows in any grid while iWorkState is positive, the form switches to an empty
        ' entry: the delete picture is shown, the number box shows sBH and saving is disabled.
        If dgvKuCun.RowCount = 0 AndAlso dgvGongZi.RowCount = 0 AndAlso dgvPZ.RowCount = 0 _
            AndAlso iWorkState > 0 Then
            pbDelete.Visible = True
            HuanYuan(True)
            BianHao.Text = sBH
            保存.Enabled = False
        Else
            pbDelete.Visible = False
            ' Audit and reconciliation checks run only when the status text lacks 已, and they
            ' query JiBenCaoZuo by the form's sBianHao field, not the sBH argument. An audit entry
            ' locks the edit buttons with status 审核. Otherwise a dzhtime entry locks them with
            ' status 对账. With neither, adding is enabled and the status reads 就绪.
            If tssZhuangtai.Text.IndexOf("已") = -1 Then
                With mdb.ReaderOpen("select isnull(审核,'') from JiBenCaoZuo where BianHao='" & Replace(sBianHao, "'", "''") & "' and 删除='false' and 审核<>''")

                    If .Tables(0).Rows.Count = 0 Then
                        新增记录.Enabled = True
                        tssZhuangtai.Text = "就绪"

                        With mdb.ReaderOpen("select isnull(dzhtime,'') from JiBenCaoZuo where BianHao='" & Replace(sBianHao, "'", "''") & "' and 删除='false' and dzhtime<>''")
                            If .Tables(0).Rows.Count = 0 Then
                                新增记录.Enabled = True
                                tssZhuangtai.Text = "就绪"
                            Else
                                新增记录.Enabled = False
                                修改记录.Enabled = False
                                删除记录.Enabled = False
                                保存.Enabled = False
                                tssZhuangtai.Text = "对账"
                            End If
                        End With

                    Else
                        新增记录.Enabled = False
                        修改记录.Enabled = False
                        删除记录.Enabled = False
                        保存.Enabled = False
                        tssZhuangtai.Text = "审核"
                    End If
                End With
            End If
        End If
    End Function

    ''' <summary>
    ''' 计算合计值
    ''' </summary>
    ''' <param name="bXSHS">是否显示行数</param>
    Private Function JiSuanHeJiZhi(ByVal dv As DataView, ByVal sBiaoHeJi As String, ByVal bXSHS As Boolean, Optional ByVal iHang As Integer = -1) As Boolean
        ' Returns True only for an empty view, where no totals row is added. Otherwise a blank row
        ' is appended and filled column by column, and the result stays False.
        JiSuanHeJiZhi = False
        ''第十二步：计算合计值（库存）
        ''关键点
        '' 1. 计算横向求和
        '' 2. 计算单价数量
        '' 3. 不求和也不计算单价数量 
        If dv.Count = 0 Then
            HideZero(dv)
            Return True
        End If
        dv.AddNew()
        Dim i As Integer, rows As Integer = dv.Count - 1, iHeJi As Double, j As Integer


        ' The totals layout is a digit string from the gongnengshu column named by sBiaoHeJi;
        ' character i-1 controls grid column i. 1 blanks the cell, 2 sums the data rows above it,
        ' and any other character writes the label 合计：. An empty string blanks the row; otherwise
        ' it needs a character for each column after the first. Example: 312 labels column 1,
        ' blanks column 2 and totals column 3.
        Dim s As String = mdb.ReaderOpen("select " & sBiaoHeJi & "  from gongnengshu where id=" & iGongnengID).Tables(0).Rows(0).Item(0).ToString

        For i = 1 To dv.Table.Columns.Count - 1
            If s = "" OrElse s.Substring(i - 1, 1).ToString = "1" Then
                dv.Item(rows).Item(i) = DBNull.Value
            ElseIf s.Substring(i - 1, 1).ToString = "2" Then
                iHeJi = 0
                ' A cell that cannot be added, such as DBNull or text, is skipped.
                ' The total then covers all the other rows.
                For j = 0 To dv.Count - 2
                    Try
                        iHeJi += dv.Item(j).Item(i)
                    Catch ex As Exception
                        Continue For
                    End Try
                Next
                ' A total of zero is shown as an empty cell, matching what HideZero does to data
                ' rows.
                If iHeJi = 0 Then
                    dv.Item(rows).Item(i) = DBNull.Value
                Else
                    dv.Item(rows).Item(i) = iHeJi
                End If

            Else
                dv.Item(rows).Item(i) = "合计："
            End If
        Next

        ' Row numbers 1..n go into column iHang+1 of the data rows only, skipping the totals row.
        ' iHang counts Tag items, and the view has one id column ahead of them.
        If bXSHS Then
            For j = 0 To dv.Count - 2
                dv.Item(j).Item(iHang + 1) = j + 1
            Next
        End If

        HideZero(dv)
    End Function

    ''' <summary>
    ''' 除序号外水平方向为0的都使之为d.n
    ''' </summary>
    Private Sub HideZero(ByVal dv As DataView)
        ' Blanks each cell equal to 0 in every column but the first, over all rows except the
        ' last, which is the totals row when one was added. The first cell in a column that cannot
        ' be compared with 0, such as text, ends that column's scan, so later zeros in it stay.
        Dim i As Integer, j As Integer
        For i = 1 To dv.Table.Columns.Count - 1
            For j = 0 To dv.Count - 2
                Try
                    If dv(j).Item(i) = 0 Then
                        dv(j).Item(i) = DBNull.Value
                    End If
                Catch ex As Exception
                    Exit For
                End Try

            Next
        Next
    End Sub

    ''' <summary>
    ''' 设置DGV的行的合计颜色
    ''' </summary>
    Private Sub SetHJColor(ByVal obj As DataGridView)
        ' GetLastRow returns -1 when there are no rows, so empty grids return before indexing.
        If obj.RowCount = 0 Then Exit Sub
        ' The last grid row is the totals row added in JiSuanHeJiZhi, or the last data row when
        ' there were no rows to total.
        ' (Visible rather than None: under Mono, GetLastRow(None) finds no row.)
        obj.Rows(obj.Rows.GetLastRow(DataGridViewElementStates.Visible)).DefaultCellStyle.BackColor = myselfG.HJColor(Color.LightGray, False)
    End Sub

    ''' <summary>
    ''' 设置列宽和小数点保留位数
    ''' </summary>
    Private Sub SetLK(ByVal obj As DataGridView)
        ' Picks the space-separated width and decimal strings by grid name. Both apply to columns
        ' after the hidden first one, value i-1 for column i. Widths are percentages of the grid
        ' width, so 25 on a 400-pixel grid gives 100 pixels. Decimals give an N format (N2 shows
        ' two places with group separators), while -1 keeps the existing format.
        Dim s() As String, ss() As String, i As Integer
        Select Case obj.Name
            Case "dgvKuCun"
                s = Split(dvKCLK, " ")
                ss = Split(dvKCDot, " ")
            Case "dgvGongZi"
                s = Split(dvGZLK, " ")
                ss = Split(dvGZDot, " ")
            Case "dgvPZ"
                s = Split(dvPZLK, " ")
                ss = Split(dvPZDot, " ")
            Case Else
                Exit Sub
        End Select
        ' A single value, which is what an empty string splits into, means no widths are
        ' configured.
        If s.Length = 1 Then Exit Sub
        For i = 1 To obj.ColumnCount - 1
            ' Sorting is turned off, which keeps the appended totals row at the bottom where
            ' SetHJColor colors it.
            obj.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            obj.Columns(i).Width = s.GetValue(i - 1) * obj.Width / 100
            If ss.Length <> 1 Then
                If ss.GetValue(i - 1) = -1 Then Continue For
                obj.Columns(i).DefaultCellStyle.Format = "N" & ss(i - 1)
            End If
        Next

    End Sub

    ''' <summary>
    ''' With bLoad it only reads the GongNengShu row. A false kucun, GongZi or pz flag hides that
    ''' grid; an enabled grid gets its SQL column list as Tag, or " * " with empty layout strings
    ''' when none is set. Without bLoad it sizes the visible grids.
    ''' </summary>
    Private Sub DispSize(Optional ByVal bLoad As Boolean = False)
        Dim i As Integer
        tlp.RowStyles(0).Height = gbSelect.Height + 6

        i = 0
        If bLoad Then
            Dim ds As DataSet
            ds = mdb.ReaderOpen("select * from GongNengShu where ID=" & iGongnengID)
            If ds.Tables(0).Rows(0).Item("kucun") = False Then
                dgvKuCun.Visible = False
            Else
                i += 1
                If ds.Tables(0).Rows(0).Item("KuCunSQL").ToString = "" Then
                    dgvKuCun.Tag = " * "
                    dvKCLK = ""
                    dvKCDot = ""
                Else
                    dgvKuCun.Tag = ds.Tables(0).Rows(0).Item("KuCunSQL").ToString
                    dvKCLK = ds.Tables(0).Rows(0).Item("KuCunLK").ToString
                    dvKCDot = ds.Tables(0).Rows(0).Item("KuCunDot").ToString
                End If
            End If
            If ds.Tables(0).Rows(0).Item("GongZi") = False Then
                dgvGongZi.Visible = False
            Else
                i += 1
                If ds.Tables(0).Rows(0).Item("GongZiSQL").ToString = "" Then
                    dgvGongZi.Tag = " * "
                    dvGZLK = ""
                    dvGZDot = ""
                Else
                    dgvGongZi.Tag = ds.Tables(0).Rows(0).Item("GongZiSQL").ToString
                    dvGZLK = ds.Tables(0).Rows(0).Item("GongZiLK").ToString
                    dvGZDot = ds.Tables(0).Rows(0).Item("GongZiDot").ToString
                End If
            End If
            If ds.Tables(0).Rows(0).Item("pz") = False Then
                dgvPZ.Visible = False
            Else
                i += 1
                If ds.Tables(0).Rows(0).Item("pzSQL").ToString = "" Then
                    dgvPZ.Tag = " * "
                    dvPZLK = ""
                    dvPZDot = ""
                Else
                    dgvPZ.Tag = ds.Tables(0).Rows(0).Item("pzSQL").ToString
                    dvPZLK = ds.Tables(0).Rows(0).Item("PZLK").ToString
                    dvPZDot = ds.Tables(0).Rows(0).Item("PZDot").ToString
                End If
            End If
        Else
            If dgvKuCun.Visible Then i += 1
            If dgvGongZi.Visible Then i += 1
            If dgvPZ.Visible Then i += 1
            ' The height left below gbSelect, less 16 pixels, is shared equally. With tlp 616
            ' high, gbSelect 100 and two visible grids, each gets 500 \ 2 = 250. The divisor is
            ' used only inside blocks for a visible grid, so zero visible grids never divides.
            Dim iEach As Integer = (tlp.Height - gbSelect.Height - 16)

            If dgvKuCun.Visible Then
                dgvKuCun.Height = iEach \ i
                dgvKuCun.Width = FlowLayoutPanel1.Width
                SetLK(dgvKuCun)
            End If
            If dgvGongZi.Visible Then
                dgvGongZi.Height = iEach \ i
                dgvGongZi.Width = FlowLayoutPanel1.Width
                SetLK(dgvGongZi)
            End If
            If dgvPZ.Visible Then
                dgvPZ.Height = iEach \ i
                dgvPZ.Width = FlowLayoutPanel1.Width
                SetLK(dgvPZ)
            End If
        End If
    End Sub

    Private Sub FKGN_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Every resize reruns the sizing branch, reusing the layout strings loaded earlier.
        DispSize()
    End Sub

End Class
