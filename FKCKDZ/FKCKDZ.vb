' Shows one document, chosen by the number passed to the constructor, in the single grid dgvPZ. On
' load, FillDG finds the document's function record and takes the first enabled kind in the order
' stock, payroll, voucher. It queries that kind's table with the column list stored on the record
' and keeps that list in dgvPZ.Tag. JiSuanHeJiZhi then appends a totals row and numbers the rows,
' HideZero blanks zero cells, and SetHJColor shades the last row. DispSize(True) applies widths
' and decimal formats from the same record through SetLK, and each resize reapplies them.
' iGongNengID is set inside FillDG, so FillDG must run before JiSuanHeJiZhi and DispSize(True)
' read it.
Imports MDBReadWrite
Imports FKG
Public Class FKCKDZ
    
    ''' <summary>
    ''' Each LK field holds space-separated column widths as percentages of the grid width, and each
    ''' Dot field holds decimal places per column. SetLK picks the pair that matches the grid's
    ''' name, and DispSize only ever fills the dvPZ pair with real values.
    ''' </summary>
    Dim dvKCLK As String
    Dim dvKCDot As String
    Dim dvGZLK As String
    Dim dvGZDot As String
    Dim dvPZLK As String
    Dim dvPZDot As String
    ''' <summary>
    ''' Set by getGNID and later read by JiSuanHeJiZhi and DispSize(True), so those two depend on
    ''' getGNID having run first.
    ''' </summary>
    Dim iGongNengID As Integer
    ''' <summary>
    ''' Document number given to the constructor; nothing is loaded until the Load event.
    ''' </summary>
    Dim sBianhao As String

    ''' <summary>
    ''' Stores the function ID of the non-deleted JIBENCAOZUO row with this number in iGongNengID as
    ''' a side effect, then returns it. Rows(0) raises an exception if no row matches.
    ''' </summary>
    Private Function getGNID(ByVal BianHao As String) As Integer
        Dim dbraw As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        iGongNengID = dbraw.Reader("select distinct A_GNSID FROM JIBENCAOZUO WHERE BIANHAO='" & BianHao.Replace("'", "''") & "' AND 删除='false'").Tables(0).Rows(0).Item(0)
        Return iGongNengID
    End Function

    ''' <summary>
    ''' Loads exactly one table into dgvPZ: the GoTo Line0 jumps stop after the first enabled kind.
    ''' Whatever happens, the audit status is read at Line0. Nothing is returned explicitly, so the
    ''' result is always False.
    ''' </summary>
    Private Function FillDG(ByVal Bianhao As String) As Boolean
        Dim myD01 As DataSet
        Dim myD02 As DataSet
        Dim myDv As DataView
        Dim dbraw As MDBReadWrite.MDBReadWrite
        Dim myITM() As String
        Dim myITMJ As String
        Dim myITMC As String
        Dim itm As String
        Dim bXSHS As Boolean
        Dim iHang As Integer

        lblPZH.Text = "单证编号：  " & Bianhao
        ' Reads the layout from the end of the number: year digits, then two month digits, then
        ' iBianHaoWeiShu serial digits. For example, with year width 4 and serial width 3,
        ' "AB202405001" (length 11) gives the year at index 11-4-2-3=2, "2024", and the month at
        ' index 11-3-2=6, "05".
        lblRiQi.Text = "日期：  " & Bianhao.Substring(Bianhao.Length - myselfG.iNianFenWeiShu - 2 - myselfG.iBianHaoWeiShu, myselfG.iNianFenWeiShu) & " 年" & Bianhao.Substring(Bianhao.Length - myselfG.iBianHaoWeiShu - 2, 2) & " 月"
        bXSHS = False
        iHang = -1
        dbraw = New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        ' getGNID runs here, so iGongNengID is ready before JiSuanHeJiZhi needs it.
        myD01 = dbraw.Reader("select * from GongNengShu where ID=" & getGNID(Bianhao))
        tssNianYue.Text = "功能名称：" & myD01.Tables(0).Rows(0)("Context").ToString
        If myD01.Tables(0).Rows(0)("KuCun") = True Then
            If myD01.Tables(0).Rows(0)("KuCunSQL") = "" Then
                ' An empty setting selects every column. Tag keeps the list so it can be split
                ' later to find 行数.
                dgvPZ.Tag = "*"
            Else
                dgvPZ.Tag = myD01.Tables(0).Rows(0)("KuCunSQL")
            End If
            ' A_JBID is always the first column so that Columns(0) can be hidden. Only rows with
            ' 显示 true are shown, ordered by 行数.
            myDv = dbraw.Reader("select A_JBID, " & dgvPZ.Tag & " from 库存表 where 编号 ='" & Bianhao.Replace("'", "''") & "' and 功能名称='" & myD01.Tables(0).Rows(0)("Context").ToString.Replace("'", "''") & "' and 显示='true' order by 行数").Tables(0).DefaultView
            ' The stock and payroll column lists are both split on commas. iHang is
            ' the position in that split, and +1 is added later to skip A_JBID. A "*" list has no
            ' 行数 item, so no line numbers are written.
            myITM = Split(dgvPZ.Tag.ToString, ",")
            For Each itm In myITM
                ' Unlike the payroll branch, items are not trimmed here, so an item only matches
                ' when 行数 is its very first text.
                If itm.StartsWith("行数") Then
                    bXSHS = True
                    iHang = Array.IndexOf(myITM, itm)
                    Exit For
                End If
            Next
            Call JiSuanHeJiZhi(myDv, "KuCunHeJi", bXSHS, iHang)

            dgvPZ.DataSource = myDv
            ' Hides A_JBID, or the constant -1 column in grouped voucher mode.
            dgvPZ.Columns(0).Visible = False
            SetHJColor(dgvPZ)
            GoTo Line0
        End If
        If myD01.Tables(0).Rows(0)("GongZi") = True Then
            bXSHS = False
            If myD01.Tables(0).Rows(0)("GongZiSQL") = "" Then
                dgvPZ.Tag = "*"
            Else
                dgvPZ.Tag = myD01.Tables(0).Rows(0)("GongZiSQL")
            End If

            myDv = dbraw.Reader("select  A_JBID, " & dgvPZ.Tag & " from 工资表 where 编号 ='" & Bianhao.Replace("'", "''") & "'  and 功能名称='" & myD01.Tables(0).Rows(0)("Context").ToString.Replace("'", "''") & "' and 显示='true'  order by 行数").Tables(0).DefaultView
            myITM = Split(dgvPZ.Tag.ToString, ",")
            bXSHS = False
            For Each myITMJ In myITM
                If myITMJ.Trim.StartsWith("行数") Then
                    bXSHS = True
                    iHang = Array.IndexOf(myITM, myITMJ)
                    Exit For
                End If
            Next
            Call JiSuanHeJiZhi(myDv, "GongZiHeJi", bXSHS, iHang)
            dgvPZ.DataSource = myDv
            dgvPZ.Columns(0).Visible = False
            SetHJColor(dgvPZ)
            GoTo Line0
        End If
        If myD01.Tables(0).Rows(0)("PZ") = True Then
            bXSHS = False
            If myD01.Tables(0).Rows(0)("PZSQL").ToString = "" Then
                dgvPZ.Tag = "*"
            Else
                dgvPZ.Tag = myD01.Tables(0).Rows(0)("PZSQL")
            End If
            ' PZSCFS chooses the query: 1 groups and sums the rows, 0 lists them in detail, and
            ' any other value leaves myDv as Nothing.
            Select Case myD01.Tables(0).Rows(0)("PZSCFS")
                Case 1
                    Dim JieCunFangVal As String
                    'JieCunFangVal通过对PZ表的select语句分析，获得判断依据
                    JieCunFangVal = ""
                    'myITM数组循环获得借方、贷方名称的
                    myITM = Split(dgvPZ.Tag.ToString, ",")
                    myITMC = ""
                    For Each myITMJ In myITM
                        If myITMJ.StartsWith("行数") Then
                            bXSHS = True
                            iHang = Array.IndexOf(myITM, myITMJ)
                            ' The "as" search ignores case and looks anywhere in the item, so any
                            ' item containing those two letters is treated as already aliased.
                            If myITMJ.IndexOf("as", StringComparison.CurrentCultureIgnoreCase) = -1 Then  '没有找到返回-1
                                ' In grouped rows the row-number column becomes the literal text
                                ' '行数'. JiSuanHeJiZhi later overwrites it with 1..n through iHang.
                                myITMJ = "'行数' as n0000"
                            Else
                                myITMJ = myITMJ.Replace("行数", "'行数'")
                            End If
                            '如果在语句中没有找到“as”，在查询列表中加上“as n0000“，把该列的标题改成n0000
                        End If


                        ' Each amount or quantity column is wrapped in sum(), and if it has no
                        ' alias it gets a fixed n000x alias that is renamed in the header further
                        ' down. For example, "借方金额" becomes "sum(借方金额) as n0003", while "借方金额 as
                        ' 金额" becomes "sum(借方金额) as 金额".
                        If myITMJ.StartsWith("借方数量") Then
                            If myITMJ.IndexOf("as", StringComparison.CurrentCultureIgnoreCase) = -1 Then  '没有找到返回-1

                                myITMJ = myITMJ.Replace("借方数量", "sum(借方数量) as n0001")
                            Else
                                myITMJ = myITMJ.Replace("借方数量", "sum(借方数量)")
                            End If
                        End If

                        If myITMJ.StartsWith("借方金额") Then
                            If myITMJ.IndexOf("as", StringComparison.CurrentCultureIgnoreCase) = -1 Then  '没有找到返回-1
                                myITMJ = myITMJ.Replace("借方金额", "sum(借方金额) as n0003")
                            Else
                                myITMJ = myITMJ.Replace("借方金额", "sum(借方金额)")
                            End If
                        End If

                        If myITMJ.StartsWith("贷方数量") Then
                            If myITMJ.IndexOf("as", StringComparison.CurrentCultureIgnoreCase) = -1 Then  '没有找到返回-1
                                myITMJ = myITMJ.Replace("贷方数量", "sum(贷方数量) as n0004")
                            Else
                                myITMJ = myITMJ.Replace("贷方数量", "sum(贷方数量)")
                            End If
                        End If


                        If myITMJ.StartsWith("贷方金额") Then
                            If myITMJ.IndexOf("as", StringComparison.CurrentCultureIgnoreCase) = -1 Then  '没有找到返回-1
                                myITMJ = myITMJ.Replace("贷方金额", "sum(贷方金额) as n0006")
                            Else
                                myITMJ = myITMJ.Replace("贷方金额", "sum(贷方金额)")
                            End If
                        End If
                        myITMC = myITMC & myITMJ & ","
                    Next
                    ' Drops the trailing comma added by the loop above.
                    myITMC = myITMC.Remove(myITMC.Length - 1, 1)

                    '假设：数组是“现金”，“借方金额”，“库存商品_甲”，“借方金额”，“贷方(3数量)”，“贷方(3数量)”
                    '按照现在的SELLECT语句；SELLECT(的意思是所有贷方属性相同的分录对合并，即使是现金与现金也合并了，贷方数量作为一个属性计算在内，总共合并为3类（条）记录）
                    '下面要求SELLECT同时 GROUP BY量表用于：借方现金、借方库存商品_甲、贷方，合并贷方数量（再次控制只合并“现金”，“库存商品_甲”）
                    myITM = Split(dgvPZ.Tag.ToString, ",")
                    myITMJ = ""
                    For Each itm In myITM
                        ' Takes the first space-separated word, which drops any alias, and skips
                        ' the five summed or numbering columns; the rest form the GROUP BY list.
                        ' For example, Tag "科目 as 名称,借方金额" gives "group by 科目".
                        JieCunFangVal = Split(itm, " ")(0)
                        If JieCunFangVal = "行数" Then
                            GoTo Continue1
                        ElseIf JieCunFangVal = "借方数量" Then
                            GoTo Continue1
                        ElseIf JieCunFangVal = "借方金额" Then
                            GoTo Continue1
                        ElseIf JieCunFangVal = "贷方数量" Then
                            GoTo Continue1
                        ElseIf JieCunFangVal = "贷方金额" Then
                            GoTo Continue1
                        End If

                        myITMJ = myITMJ & JieCunFangVal & ","
Continue1:
                    Next
                    myITMJ = myITMJ.Remove(myITMJ.Length - 1, 1)
                    ' The constant -1 takes the place of A_JBID, so hiding Columns(0) and the
                    ' iHang+1 offset keep working in grouped mode. No ORDER BY is given, so the
                    ' row order is whatever the grouping yields.
                    myDv = dbraw.Reader("select  -1, " & myITMC & "  from 凭证表 where 编号 ='" & Bianhao.Replace("'", "''") & "' and  功能名称='" & myD01.Tables(0).Rows(0)("Context").ToString.Replace("'", "''") & "' and 显示='true' group by " & myITMJ & " ").Tables(0).DefaultView
                Case 0
                    ' Detail mode has the same shape as the stock and payroll queries.
                    myDv = dbraw.Reader("select  A_JBID, " & dgvPZ.Tag & "  from 凭证表 where 编号 ='" & Bianhao.Replace("'", "''") & "' and  功能名称='" & myD01.Tables(0).Rows(0)("Context").ToString.Replace("'", "''") & "' and 显示='true'  order by 行数").Tables(0).DefaultView
                Case Else
                    myDv = Nothing
            End Select
            Call JiSuanHeJiZhi(myDv, "PZHeJi", bXSHS, iHang)
            dgvPZ.DataSource = myDv
            dgvPZ.Columns(0).Visible = False
            SetHJColor(dgvPZ)
            ' Puts readable headers back on the fixed aliases. Columns(name) yields Nothing for an
            ' absent column, and IndexOf then returns -1, so only aliases that are present get
            ' renamed.
            If myD01.Tables(0).Rows(0)("PZSCFS") = 1 Then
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
Line0:
        ' Runs for every kind, and also when no kind is enabled. A non-deleted row with a
        ' non-empty 审核 marks the document as audited and shows that value; otherwise the status
        ' labels keep their designer text.
        myD02 = dbraw.Reader("select isnull(审核,'') from JiBenCaoZuo where BianHao='" & Bianhao.Replace("'", "''") & "' and 删除='false' and 审核<>''")
        If myD02.Tables(0).Rows.Count > 0 Then
            tssState.Text = "已审"
            tssSHR.Text = myD02.Tables(0).Rows(0)(0).ToString
        End If

    End Function


    ''' <summary>
    ''' sBiaoHeJi names a column of gongnengshu that holds one code character per column after
    ''' column 0: "1" leaves the total blank, "2" sums the column, and anything else writes "合计：".
    ''' For example, with columns (A_JBID, 名称, 行, 金额) and code "312", the totals row gets "合计：", a
    ''' blank, and the sum. The code must have at least as many characters as there are columns
    ''' after the first.
    ''' </summary>
    Private Function JiSuanHeJiZhi(ByVal dv As DataView, ByVal sBiaoHeJi As String, ByVal bXSHS As Boolean, Optional ByVal iHang As Integer = -1) As Boolean
        Dim dbrw As MDBReadWrite.MDBReadWrite
        Dim i As Integer
        Dim j As Integer
        Dim myRC As Integer
        Dim f1 As Double
        Dim sHJGS As String

        ' An empty view gets no totals row and returns True. HideZero then has no rows to scan.
        ' Every other path returns False.
        If dv.Count = 0 Then
            Call HideZero(dv)
            Return True
        End If
        ' AddNew appends the totals row at the end of the view, and myRC is its index.
        dv.AddNew()
        myRC = dv.Count - 1

        dbrw = New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        ' Depends on iGongNengID having been set by getGNID.
        sHJGS = dbrw.Reader("select " & sBiaoHeJi & "  from gongnengshu where id=" & iGongNengID).Tables(0).Rows(0)(0).ToString
        For i = 1 To dv.Table.Columns.Count - 1
            If sHJGS = "" Then
                dv.Item(myRC)(i) = DBNull.Value
            ElseIf sHJGS.Substring(i - 1, 1).ToString = "1" Then
                dv.Item(myRC)(i) = DBNull.Value
            ElseIf sHJGS.Substring(i - 1, 1).ToString = "2" Then
                f1 = 0
                ' Count - 2 leaves out the new totals row. The sum skips null cells, stops at the
                ' first non-numeric cell and keeps what it has so far. For example, values 3, 5 and then a
                ' null give a total of 8.
                For j = 0 To dv.Count - 2
                    If IsDBNull(dv.Item(j)(i)) Then Continue For
                    Try
                        f1 = f1 + dv.Item(j)(i)
                    Catch ex As Exception
                        Exit For
                    End Try
                Next
                ' A total of zero is blanked, just as HideZero blanks zero cells.
                If f1 = 0 Then
                    dv.Item(myRC)(i) = DBNull.Value
                Else
                    dv.Item(myRC)(i) = f1
                End If
            Else
                dv.Item(myRC)(i) = "合计："
            End If
        Next
        ' Numbers every row except the totals row from 1. For example, Tag "名称,行数,金额" gives iHang
        ' 1, so the numbers go into view column 2.
        If bXSHS = True Then
            For j = 0 To dv.Count - 2
                dv.Item(j).Item(iHang + 1) = j + 1
            Next
        End If
        Call HideZero(dv)
    End Function


    ''' <summary>
    ''' Replaces 0 with null in every column except column 0, skipping the last row, which is
    ''' assumed to be the totals row. When comparing a cell with 0 throws, the scan of that column
    ''' stops and the next column begins.
    ''' </summary>
    Private Sub HideZero(ByVal dv As DataView)
        Dim i As Integer
        Dim j As Integer

        For i = 1 To dv.Table.Columns.Count - 1
            For j = 0 To dv.Count - 2  '多了一行，合计行，在init已经放好了
                Try
                    If dv.Item(j).Item(i) = 0 Then
                        dv.Item(j).Item(i) = DBNull.Value
                    End If
                Catch ex As Exception
                    Exit For
                End Try
            Next
        Next
    End Sub

    ''' <summary>
    ''' Shades the last grid row, which is the totals row appended by JiSuanHeJiZhi. An empty grid
    ''' is left unchanged.
    ''' </summary>
    Private Sub SetHJColor(ByVal obj As DataGridView)
        If obj.RowCount = 0 Then Exit Sub
        obj.Rows(obj.RowCount - 1).DefaultCellStyle.BackColor = myselfG.HJColor(Color.LightGray, False)

    End Sub

    ''' <summary>
    ''' Width entry i-1 applies to column i, because column 0 is the hidden ID. For example, on a
    ''' 500-pixel grid "30 20" gives column 1 150 pixels and column 2 100. Sorting is turned off,
    ''' which keeps the totals row last. An empty or Nothing list splits into a single element, so
    ''' it leaves the grid unchanged.
    ''' </summary>
    Private Sub SetLK(ByVal obj As DataGridView)
        Dim i As Integer
        Dim lItemDK() As String
        Dim lItemDot() As String
        Select Case obj.Name
            Case "dgvKuCun"
                lItemDK = Split(dvKCLK, " ")
                lItemDot = Split(dvKCDot, " ")
            Case "dgvGongZi"
                lItemDK = Split(dvGZLK, " ")
                lItemDot = Split(dvGZDot, " ")
            Case "dgvPZ"
                lItemDK = Split(dvPZLK, " ")
                lItemDot = Split(dvPZDot, " ")
            Case Else
                Exit Sub
        End Select
        If lItemDK.Length = 1 Then Exit Sub
        For i = 1 To obj.ColumnCount - 1
            obj.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            obj.Columns(i).Width = lItemDK.GetValue(i - 1) * obj.Width / 100
            If lItemDot.Length = 1 Then Continue For
            ' A decimal entry of -1 leaves that column's format alone. Any other value n becomes
            ' the format "Nn", for example "N2".
            If lItemDot.GetValue(i - 1) = -1 Then Continue For
            obj.Columns(i).DefaultCellStyle.Format = ("N" & lItemDot(i - 1))
        Next
    End Sub

    ''' <summary>
    ''' With bLoad, it reads the function record, copies the matching widths and formats into the
    ''' dvPZ fields and applies them. Without bLoad, it only reapplies the stored lists to the
    ''' current width, so columns scale when the form is resized.
    ''' </summary>
    Private Sub DispSize(Optional ByVal bLoad As Boolean = False)
        Dim lIgnoreLines As Integer
        Dim myDS1 As DataSet
        Dim dbraw As MDBReadWrite.MDBReadWrite

        lIgnoreLines = 0
        If bLoad = True Then
            dbraw = New MDBReadWrite.MDBReadWrite(myselfG.asasR)
            myDS1 = dbraw.Reader("select * from GongNengShu where ID=" & iGongNengID)
            ' When stock is enabled but its SQL setting is empty, the lists are cleared and it
            ' exits without SetLK, leaving the default widths. Payroll and voucher are not checked
            ' in that case.
            If myDS1.Tables(0).Rows(0)("kucun") = False Then
            Else
                lIgnoreLines = lIgnoreLines + 1
                If myDS1.Tables(0).Rows(0)("KuCunSQL").ToString = "" Then
                    dvKCLK = ""
                    dvKCDot = ""
                    dvPZLK = ""
                    dvPZDot = ""
                    Exit Sub
                Else
                    ' The grid is always dgvPZ, so stock and payroll widths are copied into the
                    ' dvPZ fields. Enabled stock always wins; otherwise the first enabled kind with
                    ' a non-empty SQL setting wins, matching FillDG's priority.
                    dvPZLK = myDS1.Tables(0).Rows(0)("KuCunLK").ToString
                    dvPZDot = myDS1.Tables(0).Rows(0)("KuCunDot").ToString
                    SetLK(dgvPZ)
                    Exit Sub
                End If
            End If

            If myDS1.Tables(0).Rows(0)("GongZi") = False Then
            Else
                lIgnoreLines = lIgnoreLines + 1
                If myDS1.Tables(0).Rows(0)("GongZiSQL").ToString = "" Then
                    dvGZLK = ""
                    dvGZDot = ""
                    dvPZLK = ""
                    dvPZDot = ""
                    Exit Sub
                Else
                    dvPZLK = myDS1.Tables(0).Rows(0)("GongZiLK").ToString
                    dvPZDot = myDS1.Tables(0).Rows(0)("GongZiDot").ToString
                    SetLK(dgvPZ)
                    Exit Sub
                End If
            End If
            If myDS1.Tables(0).Rows(0)("pz") = False Then
                Exit Sub
            Else
                lIgnoreLines = lIgnoreLines + 1
                If myDS1.Tables(0).Rows(0)("pzSQL").ToString = "" Then
                    dvPZLK = ""
                    dvPZDot = ""
                Else
                    dvPZLK = myDS1.Tables(0).Rows(0)("PZLK").ToString
                    dvPZDot = myDS1.Tables(0).Rows(0)("PZDot").ToString
                    SetLK(dgvPZ)
                    Exit Sub
                End If
            End If
        Else
            SetLK(dgvPZ)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' FillDG must come first: it sets iGongNengID and binds the columns that DispSize(True) then
    ''' sizes.
    ''' </summary>
    Private Sub FKSHDZ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = myselfG.FKIcon
        FillDG(sBianhao)
        DispSize(True)
    End Sub

    ''' <summary>
    ''' A resize before Load finds dvPZLK still Nothing, which splits into one element, so SetLK
    ''' returns without doing anything.
    ''' </summary>
    Private Sub FKGN_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged

        DispSize()
    End Sub

    ''' <summary>
    ''' Only stores the document number; all data loading waits for the Load event.
    ''' </summary>
    Sub New(ByVal BianHao As String)
        ' 此调用是 Windows 窗体设计器所必需的。
        InitializeComponent()
        sBianhao = BianHao
    End Sub
End Class
