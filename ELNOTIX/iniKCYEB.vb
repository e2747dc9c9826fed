''' <summary>
''' Form for entering the inventory balances of one warehouse for the year of dQiYongRiQi, stored in
''' kcye, or in WeiWaiYE for one client account when the warehouse description is "外存库". Choosing a
''' warehouse or client reloads the grid through FillDG. FillDG lists each KMDM row with sfmj and
''' HSLBKC 'true', showing ncjfsl, ncjfye and jfsl1 to jfje11, and appends a total row that the
''' cell-edit handlers keep up to date. Saving works only while the FKZQ period containing
''' dQiYongRiQi has jiezhang 0. It replaces the stored rows with the grid rows and adds summary rows
''' for codes with SFMJ '0'. The WWKHDM it writes is the code FillDG last stored in iWeiWaiKeHu.
''' </summary>
Public Class iniKCYEB
    ''' <summary>
    ''' KMDM code of the client account named in cbWeiWaiKeHu, set only by FillDG; btnSave_Click
    ''' writes it as WWKHDM, so it reflects the last grid load.
    ''' </summary>
    Private iWeiWaiKeHu As String
    ''' <summary>
    ''' Cell value captured by CellBeginEdit so that CellEndEdit can shift the total row by the
    ''' difference; DBNull is stored as 0.
    ''' </summary>
    Private iZhiBeforChange As Decimal
    Private Sub iniKMYEB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Order matters: FillCangKu selects index 0, which raises cbCangKu_SelectedIndexChanged
        ' and loads the grid, and FillWeiWaiKeHu then selects its index 0, which raises another
        ' grid reload.
        Call fillLable()
        Call FillCangKu()
        Call FillWeiWaiKeHu()
        Me.Icon = FKG.myselfG.FKIcon()
    End Sub
    Private Sub FillWeiWaiKeHu()
        Dim odbr As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Dim i As Integer
        Dim dst As DataSet = New DataSet
        ' Only names are loaded; FillDG later resolves the selected name back to its KMDM code
        ' with a second query on KMMC and the same year.
        dst = odbr.Reader("select KMMC from KMDM where HSLBWW='true' AND SFMJ='true' AND NIAN=" & FKG.myselfG.NianFen)
        For i = 0 To dst.Tables(0).Rows.Count - 1
            cbWeiWaiKeHu.Items.Add(dst.Tables(0).Rows(i).Item(0).ToString)
        Next
        If cbWeiWaiKeHu.Items.Count > 0 Then
            cbWeiWaiKeHu.SelectedIndex = 0
        End If
    End Sub
    Private Sub FillCangKu()
        Dim odbr As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Dim i As Integer
        Dim dst As DataSet = New DataSet
        ' The three combos are filled in step from the same rows, so one index addresses a
        ' warehouse's name, ID and description; cbCangKuID and cbCKShuoMing are only lookups kept
        ' aligned with cbCangKu.
        dst = odbr.Reader("select ID,Name,ShuoMing from CangkuInfo order by Name desc")
        For i = 0 To dst.Tables(0).Rows.Count - 1
            cbCangKu.Items.Add(dst.Tables(0).Rows(i).Item(1).ToString)
            cbCangKuID.Items.Add(dst.Tables(0).Rows(i).Item(0))
            cbCKShuoMing.Items.Add(dst.Tables(0).Rows(i).Item(2).ToString)
        Next
        If cbCangKu.Items.Count > 0 Then
            cbCangKu.SelectedIndex = 0
        End If
    End Sub
    Private Sub cbCangKu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCangKu.SelectedIndexChanged
        If IsNothing(cbCangKu.SelectedIndex) = False Then
            ' Copying the index pulls the matching ID and description out of the parallel combos
            ' filled by FillCangKu.
            cbCangKuID.SelectedIndex = cbCangKu.SelectedIndex
            cbCKShuoMing.SelectedIndex = cbCangKu.SelectedIndex
            lblShuoming.Text = "仓库说明：" & cbCKShuoMing.Text
            ' Only an exact description match shows the client combo, and that visibility is what
            ' sends FillDG and btnSave_Click down the WeiWaiYE path instead of kcye.
            If cbCKShuoMing.Text = "外存库" Then
                cbWeiWaiKeHu.Visible = True

            Else
                cbWeiWaiKeHu.Visible = False
            End If
            ' The ID text is converted implicitly to the Integer parameter.
            FillDG(cbCangKuID.Text)
        End If
    End Sub
    Private Sub fillLable()
        ' Appends to the designer text, so it relies on being called once, from Load.
        lblDanWei.Text = lblDanWei.Text + FKG.myselfG.QiYeMingCheng
        lblShijian.Text = "启用时间为：" + FKG.myselfG.dQiYongRiQi.ToShortDateString
    End Sub
    Private Sub FillDG(ByVal iCKID As Integer)
        Dim myrow As DataRow
        Dim m As Integer, i As Integer, j As Integer, iKMQiYongNia As Integer, iKMQiYongYue As Integer
        Dim mystring As String = ""
        Dim ds As DataSet

        Dim odbr As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        iKMQiYongNia = FKG.myselfG.dQiYongRiQi.Year
        iKMQiYongYue = FKG.myselfG.dQiYongRiQi.Month
        If cbWeiWaiKeHu.Visible = True Then
            ' The month of a DateTime is 1 to 12, so these branches always build the query.
            If iKMQiYongYue = 0 Then
                MsgBox("wrong")
            Else
                ' Builds 22 columns, a quantity and an amount for each of months 1 to 11. They
                ' land at grid indices 5 to 26, after name, code, account name and the two 年初
                ' columns, and before the unit column at 27.
                For m = 1 To 11
                    mystring &= ", isNull( WWYE.jfsl" & m & " , 0 ) as [" & m & "月发生数量]," & _
                               "isNull( WWYE.jfje" & m & " , 0 ) as [" & m & "月发生金额]"
                Next m
                If cbWeiWaiKeHu.SelectedIndex >= 0 Then
                    ' Doubling apostrophes lets names containing one match in the literal. Rows(0)
                    ' takes the first code with that name for the year NianFen.
                    iWeiWaiKeHu = odbr.Reader("select KMDM from KMDM where KMMC='" & Replace(cbWeiWaiKeHu.Text, "'", "''") & "' and Nian=" & FKG.myselfG.NianFen).Tables(0).Rows(0).Item(0)
                Else
                    MsgBox("必须指定委外核实的科目", MsgBoxStyle.Information, "提示")
                    dgKMYE.DataSource = Nothing
                    Return
                End If
                ' The inner select pairs every KMDM row with HSLBKC 'true' with the one warehouse,
                ' so the left join keeps every qualifying code even without a stored balance.
                ' isNull turns missing balances into 0 for the total row and later edits.
                mystring = "select KCKMDM.Name as 仓库名称,KCKMDM.kmdm as 科目代码,KCKMDM.kmmc as 科目名称,isNull( WWYE.ncjfsl , 0 ) as 年初数量,isNull( WWYE.ncjfye , 0 ) as 年初余额 " & _
                    mystring & ",KCKMDM.SLDW as 单位 from " & _
                    "(select CangKuInfo.ID as CangKuID,CangKuInfo.Name,KMDM.* from KMDM,CangKuInfo where KMDM.HSLBKC='true' and CangKuInfo.ID=" & iCKID & ") " & _
                    "AS KCKMDM left join (SELECT * FROM WeiWaiYE where WWKHDM='" & iWeiWaiKeHu & "' AND NIAN=" & iKMQiYongNia & ") " & _
                    "AS WWYE on KCKMDM.kmdm=WWYE.kmdm and KCKMDM.CangKuID= WWYE.CangKuID where KCKMDM.sfmj='true' AND KCKMDM.nian=" & iKMQiYongNia & " order by KCkmdm.kmdm"
            End If
        Else
            If iKMQiYongYue = 0 Then
                MsgBox("wrong")
            Else
                For m = 1 To 11
                    mystring &= ", isNull( kcye.jfsl" & m & " , 0 ) as [" & m & "月发生数量]," & _
                               "isNull( kcye.jfje" & m & " , 0 ) as [" & m & "月发生金额]"
                Next m
                ' Same shape as the WeiWaiYE query, but joined to kcye on code, warehouse and
                ' year, with no client filter.
                mystring = "select KCKMDM.Name as 仓库名称,KCKMDM.kmdm as 科目代码,KCKMDM.kmmc as 科目名称,isNull( kcye.ncjfsl , 0 ) as 年初数量,isNull( kcye.ncjfye , 0 ) as 年初余额 " & _
                    mystring & ",KCKMDM.SLDW as 单位 from " & _
                    "(select CangKuInfo.ID as CangKuID,CangKuInfo.Name,KMDM.* from KMDM,CangKuInfo where KMDM.HSLBKC='true' and CangKuInfo.ID=" & iCKID & ") " & _
                    "AS KCKMDM left join kcye on KCKMDM.kmdm=kcye.kmdm and KCKMDM.CangKuID= KCYE.CangKuID and KCKMDM.NIAN=KCYE.NIAN where KCKMDM.sfmj='true' and KCKMDM.nian=" & iKMQiYongNia & " order by KCkmdm.kmdm"
            End If
        End If
        ds = odbr.Reader(mystring)
        ' The total row puts 合计 in the account-name column and sums columns 3 to Count-2, i.e. 3
        ' to 26, leaving the unit column at Count-1 out. CDec is safe here because isNull already
        ' removed nulls.
        myrow = ds.Tables(0).NewRow
        myrow.Item(2) = "合计"
        For i = 3 To ds.Tables(0).Columns.Count - 2
            myrow.Item(i) = 0
            For j = 0 To ds.Tables(0).Rows.Count - 1
                myrow.Item(i) = CDec(myrow.Item(i)) + CDec(ds.Tables(0).Rows(j).Item(i))
            Next
        Next
        ' The total row is always last; the save loops stop at Rows.Count-2 and the edit handlers
        ' skip the last row for that reason.
        ds.Tables(0).Rows.Add(myrow)
        dgKMYE.DataSource = ds.Tables(0).DefaultView
        ' Hides the months from dQiYongRiQi's month onward. Example: month 4 starts at 11, hiding
        ' 11 to 26 and leaving 5 to 10 for months 1 to 3. Month 1 hides every monthly column, and
        ' month 12 hides none.
        For m = iKMQiYongYue * 2 + 3 To 26
            dgKMYE.Columns(m).Visible = False
        Next m
        ' Set separately because the loop below runs from index 0 to the visible-column count
        ' minus one, which stops short of index 27 once month columns are hidden.
        dgKMYE.Columns(27).SortMode = DataGridViewColumnSortMode.NotSortable
        dgKMYE.Columns(27).ReadOnly = True
        For m = 0 To dgKMYE.Columns.GetColumnCount(DataGridViewElementStates.Visible) - 1
            dgKMYE.Columns(m).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        ' The name, code and account-name columns stay read-only; the edit handlers also ignore
        ' indices 0 to 2.
        dgKMYE.Columns(0).ReadOnly = True
        dgKMYE.Columns(1).ReadOnly = True
        dgKMYE.Columns(2).ReadOnly = True
        dgKMYE.Rows(dgKMYE.RowCount - 1).DefaultCellStyle.BackColor = FKG.myselfG.HJColor(Color.AliceBlue, False)
        ' Applies the saved or default column layout to the freshly bound grid.
        Call LieXSsetup()
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim izhi As Integer
        Dim iQiYongNia As Integer = FKG.myselfG.dQiYongRiQi.Year            '这里指的是库存余额初始化的年度（启用年份）
        Dim iQiYongYue As Integer = FKG.myselfG.dQiYongRiQi.Month           '这里只是一个库存初始化的日期，也可以初始化平时开始计算库存的任意一年的任意一个月的库存金额
        Dim odbw As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        Dim odbr As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Dim mystring As String
        Try
            ' If the write connection cannot open, the error is shown and nothing is deleted or
            ' inserted.
            odbw.oleConnect.Open()
        Catch ex As Exception
            odbw.oleConnect.Close()
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Exit Sub
        End Try
        Try
        Dim ds As DataSet = New DataSet
        ' Looks up the FKZQ period whose ksrq to ZZRQ range contains dQiYongRiQi. The date is
        ' concatenated as text, so the comparison follows the date-to-string conversion in effect.
        mystring = "select jiezhang from FKZQ where ksrq<='" & FKG.myselfG.dQiYongRiQi & "' and ZZRQ >='" & FKG.myselfG.dQiYongRiQi & "'"
        odbw.oleCommand.CommandText = mystring
        odbw.oleDataAdapter.Fill(ds)
        ' Only jiezhang 0 permits rewriting the balances; otherwise the message below is shown and
        ' the Exit Sub still runs the Finally that closes the connection.
        If ds.Tables(0).Rows(0).Item(0) = 0 Then
            ' kcye for this warehouse and year is cleared on both paths, because the WeiWaiYE path
            ' rebuilds kcye from WeiWaiYE further down.
            mystring = "delete from kcye where nian=" & iQiYongNia & " and CangKuID=" & cbCangKuID.Text
            odbw.oleCommand.CommandText = mystring
            odbw.oleCommand.ExecuteNonQuery()
            Dim myipart As String = "", m As Integer = 0
            ' Yields ",jfsl1,jfje1,...,jfsl11,jfje11", listed in the same order as grid cells 5 to
            ' 26 in the inserts.
            For m = 1 To 11
                myipart &= ",jfsl" & m & ",jfje" & m
            Next m
            If cbWeiWaiKeHu.Visible = True AndAlso cbWeiWaiKeHu.SelectedIndex >= 0 Then
                ' Only the selected client's WeiWaiYE rows for this warehouse and year are
                ' replaced; other clients' rows stay and are counted in the kcye rebuild.
                mystring = "delete from WeiWaiYE where nian=" & iQiYongNia & " and CangKuID=" & cbCangKuID.Text & " and wwkhdm='" & iWeiWaiKeHu & "'"
                odbw.oleCommand.CommandText = mystring
                odbw.oleCommand.ExecuteNonQuery()
                ' Rows.Count-2 skips the total row. Cell 1 is the code, cells 3 and 4 go to ncjfsl
                ' and ncjfye, and cells 5 to 26 follow myipart. Values are inserted as unquoted
                ' text.
                For izhi = 0 To dgKMYE.Rows.Count - 2
                    mystring = "insert into WeiWaiYE (CangKuID,kmdm,nian,wwkhdm,ncjfsl,ncjfye" & myipart & ") " & _
                                    "values (" & _
                                    cbCangKuID.Text & "," & _
                                    "'" & dgKMYE.Rows(izhi).Cells(1).Value & "'," & _
                                    iQiYongNia & "," & _
                                    "'" & iWeiWaiKeHu & "'," & _
                                    dgKMYE.Rows(izhi).Cells(3).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(4).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(5).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(6).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(7).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(8).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(9).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(10).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(11).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(12).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(13).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(14).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(15).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(16).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(17).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(18).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(19).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(20).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(21).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(22).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(23).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(24).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(25).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(26).Value & ")"
                    odbw.oleCommand.CommandText = mystring
                    odbw.oleCommand.ExecuteNonQuery()
                Next izhi
            Else
                ' Same row mapping as the WeiWaiYE insert, without the client column.
                For izhi = 0 To dgKMYE.Rows.Count - 2
                    mystring = "insert into kcye (CangKuID,kmdm,nian,ncjfsl,ncjfye" & myipart & ") " & _
                                    "values (" & _
                                    cbCangKuID.Text & "," & _
                                    "'" & dgKMYE.Rows(izhi).Cells(1).Value & "'," & _
                                    iQiYongNia & "," & _
                                    dgKMYE.Rows(izhi).Cells(3).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(4).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(5).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(6).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(7).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(8).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(9).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(10).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(11).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(12).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(13).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(14).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(15).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(16).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(17).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(18).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(19).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(20).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(21).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(22).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(23).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(24).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(25).Value & "," & _
                                    dgKMYE.Rows(izhi).Cells(26).Value & ")"
                    odbw.oleCommand.CommandText = mystring
                    odbw.oleCommand.ExecuteNonQuery()
                Next izhi
            End If
            Dim mysp As String = ""
            ' Sum expressions in the same order as myipart, so each sum lines up with its target
            ' column.
            For m = 1 To 11
                mysp &= ",sum(jfsl" & m & "),SUM(jfje" & m & ")"
            Next m
            Dim dsKM As DataSet = New DataSet
            ' The codes with SFMJ '0' are the ones that get summary rows, each summing the rows
            ' whose code starts with it.
            mystring = "select KMDM from KMDM where SFMJ='0' and HSLBKC='true' and nian=" & FKG.myselfG.NianFen
            odbw.oleCommand.CommandText = mystring
            odbw.oleDataAdapter.SelectCommand = odbw.oleCommand
            odbw.oleDataAdapter.Fill(dsKM)
            Dim mym As String
            If cbWeiWaiKeHu.Visible = True AndAlso cbWeiWaiKeHu.SelectedIndex >= 0 Then
                For m = 0 To dsKM.Tables(0).Rows.Count - 1
                    mym = dsKM.Tables(0).Rows(m).Item(0).ToString
                    ' Example: code 1403 sums every WeiWaiYE row for this warehouse, year and
                    ' client whose KMDM begins with 1403, and stores the result as a row with KMDM
                    ' 1403.
                    mystring = "insert into WeiWaiYE (CangKuID,kmdm,nian,wwkhdm,ncjfsl,ncjfye" & myipart & ")  select " & _
                                cbCangKuID.Text & "," & _
                               "'" & mym & "'," & _
                                iQiYongNia & "," & _
                                     "'" & iWeiWaiKeHu & "',sum(ncjfsl),sum(ncjfye)" & mysp & " from WeiWaiYE where  CangKuID = " & cbCangKuID.Text & "  and  WeiWaiYE.nian=" & iQiYongNia & " and WeiWaiYE.WWKHDM='" & iWeiWaiKeHu & "' and WeiWaiYE.KMDM like '" & mym & "%'"
                    odbw.oleCommand.CommandText = mystring
                    odbw.oleCommand.ExecuteNonQuery()
                Next m
                ' kcye for the warehouse is rebuilt as one row per code, summing WeiWaiYE across
                ' all clients for the year, including the summary rows just added.
                mystring = "insert into kcye (CangKuID,kmdm,nian,ncjfsl,ncjfye" & myipart & ")  select " & _
                                cbCangKuID.Text & "," & _
                                "KMDM," & _
                                iQiYongNia & "," & _
                                     "sum(ncjfsl),sum(ncjfye)" & mysp & " from WeiWaiYE where   WeiWaiYE.nian=" & iQiYongNia & " and   CangKuID = " & cbCangKuID.Text & "  group by  kmdm"
                odbw.oleCommand.CommandText = mystring
                odbw.oleCommand.ExecuteNonQuery()
            Else
                For m = 0 To dsKM.Tables(0).Rows.Count - 1
                    mym = dsKM.Tables(0).Rows(m).Item(0).ToString
                    ' Same prefix roll-up applied to kcye, over the rows just inserted from the
                    ' grid for this warehouse and year.
                    mystring = "insert into kcye (CangKuID,kmdm,nian,ncjfsl,ncjfye" & myipart & ")  select " & _
                                    cbCangKuID.Text & "," & _
                                   "'" & mym & "'," & _
                                    iQiYongNia & "," & _
                                         "sum(ncjfsl),sum(ncjfye)" & mysp & " from KcYE where  CangKuID = " & cbCangKuID.Text & "  and  KcYE.nian=" & iQiYongNia & " and KcYE.KMDM like '" & mym & "%'"
                    odbw.oleCommand.CommandText = mystring
                    odbw.oleCommand.ExecuteNonQuery()
                Next m
            End If
            MsgBox("库存余额初始化成功！", MsgBoxStyle.Information)
        Else
            MsgBox("系统已经开始使用，不能再修改初始余额！", MsgBoxStyle.Information)
            Exit Sub
        End If
        Finally
        ' Runs on every exit after the connection opened, including the early Exit Sub and any
        ' failed statement.
        odbw.oleConnect.Close()
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub dgKMYE_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgKMYE.CellBeginEdit
        ' The total row and columns 0 to 2 are skipped, and CellEndEdit uses the same test, so
        ' iZhiBeforChange is only read after being set here for the same cell.
        If e.RowIndex = dgKMYE.Rows.Count - 1 Or e.ColumnIndex <= 2 Then Exit Sub '合计列
        If IsDBNull((dgKMYE.CurrentCell.Value)) = True Then
            iZhiBeforChange = 0
        Else
            iZhiBeforChange = (dgKMYE.CurrentCell.Value)
        End If
    End Sub

    Private Sub dgKMYE_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgKMYE.CellEndEdit
        If e.RowIndex = dgKMYE.Rows.Count - 1 Or e.ColumnIndex <= 2 Then Exit Sub '合计列
        Dim izhi As Decimal
        If IsDBNull((dgKMYE.CurrentCell.Value)) = True Then
            izhi = 0
        Else
            izhi = (dgKMYE.CurrentCell.Value)
        End If
        ' Keeps the total current without re-summing. Example: total 100, cell changed from 30 to
        ' 45, so the total becomes 100 - 30 + 45 = 115.
        dgKMYE.Rows(dgKMYE.Rows.Count - 1).Cells(e.ColumnIndex).Value = dgKMYE.Rows(dgKMYE.Rows.Count - 1).Cells(e.ColumnIndex).Value - iZhiBeforChange + izhi
        ' A cleared cell becomes 0, so the save inserts a number.
        If IsDBNull((dgKMYE.CurrentCell.Value)) = True Then dgKMYE.CurrentCell.Value = 0
    End Sub

    Private Sub dgKMYE_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgKMYE.DataError
        ' Invalid input is replaced by 0; with Cancel False the grid does not keep the cell in
        ' edit mode.
        dgKMYE.CurrentCell.Value = 0
        e.Cancel = False
    End Sub

    Private Sub LieXSsetup()

        Dim sMorenlie As String = ""
        Dim strConfigFile As String = My.Application.Info.DirectoryPath & "\FKLIESET.XML"
        Dim xmlF As FKSetting.XMLRWer
        Dim bexist As Boolean = False

        xmlF = New FKSetting.XMLRWer(strConfigFile, True, "LieSetup ", bexist)
        ' Reads the stored layout string for the iniKCLie key; an empty result means none has been
        ' saved yet.
        sMorenlie = xmlF.Read("iniKCLie", "Biao", "BiaoSetup")
        If sMorenlie = "" Then
            Dim ixx As Integer
            Dim qyyf As Integer = FKG.myselfG.dQiYongRiQi.Month

            ' Default layout has 28 comma-separated entries, one per grid column: three for
            ' columns 0 to 2, two per loop pass below, and one for the unit column.
            sMorenlie = "1,,,,1,,,,1,,,,"
            ' Pass 0 covers the 年初 columns 3 and 4, and pass k covers month k. Passes below the
            ' month of dQiYongRiQi get 1 and later passes get 2, matching the columns FillDG
            ' hides. Example: month 4 gives 1 for passes 0 to 3.
            For ixx = 0 To 11
                If ixx < qyyf Then
                    sMorenlie &= "1,,,,1,,,,"
                Else
                    sMorenlie &= "2,,,,2,,,,"
                End If
            Next

            sMorenlie &= "1,,,"
            ' Saved once, so later calls reuse the stored string even if dQiYongRiQi changes.
            xmlF.SaveInnerText("iniKCLie", sMorenlie, "Biao", "BiaoSetup")
        End If
        Dim LS As New FKXSLie.LieSetup(dgKMYE, True, True, sMorenlie)
        ' Called after binding and on every resize, so the layout is reapplied each time.
        LS.SetLie(False)

    End Sub

    Private Sub SetupLie(ByRef dgv As DataGridView, ByVal sMorenlie As String)
        Dim LS As FKXSLie.LieSetup
        Dim strConfigFile As String

        LS = New FKXSLie.LieSetup(dgv, True, True, sMorenlie)

        ' Only a confirmed dialog overwrites the stored layout under the same key LieXSsetup
        ' reads, so the next load or resize applies it.
        If LS.ShowDialog = Windows.Forms.DialogResult.OK Then
            strConfigFile = My.Application.Info.DirectoryPath & "\FKLIESET.XML"
            Dim xmlF As New FKSetting.XMLRWer(strConfigFile, True, "LieSetup ", False)
            xmlF.SaveInnerText("iniKCLie", LS.sSave, "Biao", "BiaoSetup")
        End If

    End Sub
    Private Sub GZMXZ_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Reapplies the stored column layout after every resize of the form.
        Call LieXSsetup()
    End Sub

    Private Sub btnLieSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLieSetup.Click
        Dim sMorenlie As String = ""
        Dim strConfigFile As String = My.Application.Info.DirectoryPath & "\FKLIESET.XML"
        Dim xmlF As FKSetting.XMLRWer

        xmlF = New FKSetting.XMLRWer(strConfigFile, True, "LieSetup ", False)
        ' The current stored layout is passed as the dialog's starting value.
        sMorenlie = xmlF.Read("iniKCLie", "Biao", "BiaoSetup")
        Call SetupLie(dgKMYE, sMorenlie)
    End Sub

    Private Sub cbWeiWaiKeHu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbWeiWaiKeHu.SelectedIndexChanged
        ' A different client changes the WeiWaiYE filter and iWeiWaiKeHu, so the grid is reloaded
        ' for the current warehouse.
        Call FillDG(cbCangKuID.Text)
    End Sub
End Class
