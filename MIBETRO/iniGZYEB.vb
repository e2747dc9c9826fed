''' <summary>
''' Lets the user enter and save the opening balances, and the monthly debit and credit movements
''' before the start date, for leaf accounts selected by sKMTJ, held in the table named by sYEB. On
''' load, FillDG reads the start year's leaf accounts joined to their balance rows, appends a total
''' row, hides the columns from the start month on and applies the saved column layout. The
''' CellBeginEdit/CellEndEdit pair keeps the total row in step, sharing iZhiBeforChange. Saving is
''' refused once the period holding the start date has a nonzero jizhang. Otherwise it rewrites the
''' year's rows and rolls leaf figures up into parent accounts.
''' </summary>
Public Class iniGZYEB
    ''' <summary>The balances and the accounts: the wage ones here, the outsourcing ones in FKWWYEB.iniWWYEB.</summary>
    Protected Friend sYEB As String = "gzye", sKMTJ As String = "HSLBGZ='true'", sLei As String = "工资"

    Private Sub iniKMYEB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = FKG.myselfG.FKIcon
        ' Labels are filled first, then FillDG loads the grid, which also applies the column
        ' layout.
        fillLable()
        FillDG()

    End Sub
    Private Sub fillLable()
        Label1.Text = "初始化" & sLei & "余额装入"
        lblDanWei.Text = lblDanWei.Text & FKG.myselfG.QiYeMingCheng
        lblShijian.Text = "启用时间为：" + FKG.myselfG.dQiYongRiQi.ToShortDateString
    End Sub
    Private Sub FillDG()
        ' Reads go through the asasR connection; the start year limits both the account list and
        ' the joined balance rows.
        Dim ma1 As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Dim S1 As String = ""
        Dim i As Integer
        Dim iRow As Integer
        Dim dtsum As DataRow
        Dim ds As DataSet

        '查询总帐数据
        Dim nian As Integer = FKG.myselfG.dQiYongRiQi.Year
        Dim yue As Integer = FKG.myselfG.dQiYongRiQi.Month
        '查所有末级科目
        If yue = 0 Then
            S1 = "select kmdm.kmdm as 科目代码,kmdm.kmmc as 科目名称,isNull( gzye.ncjfsl , 0 ) as 年初借方数量,isNull( gzye.ncjfye , 0 ) as 年初借方余额,isNull( gzye.ncdfsl , 0 ) as 年初贷方数量,isNull( gzye.ncdfye , 0 ) as 年初贷方余额 from kmdm left join " & sYEB & " gzye on kmdm.kmdm=gzye.kmdm and kmdm.nian=gzye.nian where kmdm.sfmj='true' and " & sKMTJ & " and kmdm.nian=" & nian & " order by kmdm.kmdm"
        Else
            ' Builds 44 columns, four per month for months 1 to 11, so with code, name and four
            ' opening columns the grid spans indices 0 to 49; the Else branch adds the separating
            ' comma before each later month.
            For i = 1 To 11
                If S1 = "" Then
                    S1 = S1 & "isNull( gzye.jfsl" & i & " , 0 ) as [" & i & "月借方发生数量]," & _
                              "isNull( gzye.jfje" & i & " , 0 ) as [" & i & "月借方发生金额]," & _
                              "isNull( gzye.dfsl" & i & " , 0 ) as [" & i & "月贷方发生数量]," & _
                              "isNull( gzye.dfje" & i & " , 0 ) as [" & i & "月贷方发生金额]"
                Else
                    S1 = S1 & ", isNull( gzye.jfsl" & i & " , 0 ) as [" & i & "月借方发生数量]," & _
                              "isNull( gzye.jfje" & i & " , 0 ) as [" & i & "月借方发生金额]," & _
                              "isNull( gzye.dfsl" & i & " , 0 ) as [" & i & "月贷方发生数量]," & _
                              "isNull( gzye.dfje" & i & " , 0 ) as [" & i & "月贷方发生金额]"
                End If
            Next
            S1 = "select kmdm.kmdm as 科目代码,kmdm.kmmc as 科目名称,isNull( gzye.ncjfsl , 0 ) as 年初借方数量,isNull( gzye.ncjfye , 0 ) as 年初借方余额,isNull( gzye.ncdfsl , 0 ) as 年初贷方数量,isNull( gzye.ncdfye , 0 ) as 年初贷方余额, " & S1 & " from kmdm left join " & sYEB & " gzye on kmdm.kmdm=gzye.kmdm and kmdm.nian=gzye.nian where kmdm.sfmj='true' and " & sKMTJ & " and kmdm.nian=" & nian & " order by kmdm.kmdm"
        End If

        ds = ma1.Reader(S1)
        '合计
        dtsum = ds.Tables(0).NewRow
        ' The total row leaves column 0 empty, labels column 1 and sums every numeric column over
        ' the rows read. It must stay the last row, because the edit handlers and the save loop
        ' treat the last index as the total.
        dtsum(1) = "合计"
        For i = 2 To ds.Tables(0).Columns.Count - 1
            dtsum(i) = 0
            For iRow = 0 To ds.Tables(0).Rows.Count - 1
                dtsum(i) = CDec(dtsum(i)) + CDec(ds.Tables(0).Rows(iRow).Item(i))
            Next
        Next
        ds.Tables(0).Rows.Add(dtsum)
        dgKMYE.DataSource = ds.Tables(0).DefaultView
        '隐藏无数据的月份，以月份计算
        For i = yue * 4 + 2 To 49
            ' Month m occupies columns 4m+2 to 4m+5, so starting at yue*4+2 hides the start month
            ' and every later one. For example, start month 3 hides 14 to 49 and leaves months 1
            ' and 2, and start month 12 hides nothing.
            dgKMYE.Columns(i).Visible = False
        Next
        ' Hidden columns form the tail, so the visible count covers exactly the leading visible
        ' block.
        For i = 0 To dgKMYE.Columns.GetColumnCount(DataGridViewElementStates.Visible) - 1
            dgKMYE.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        dgKMYE.Columns(0).ReadOnly = True
        dgKMYE.Columns(1).ReadOnly = True

        ' Colours the total row so it stands apart from the account rows.
        dgKMYE.Rows(dgKMYE.RowCount - 1).DefaultCellStyle.BackColor = FKG.myselfG.HJColor(Color.AliceBlue, False)

        LieXSsetup()

    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim nian As Integer
        Dim yue As Integer
        nian = FKG.myselfG.dQiYongRiQi.Year
        yue = FKG.myselfG.dQiYongRiQi.Month
        ' Writes go through the asasW connection, which is opened here and closed before each
        ' normal exit below.
        Dim MDW As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        Dim MD As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Dim S As String
        Try
            MDW.oleConnect.Open()
        Catch ex As Exception
            MDW.oleConnect.Close()
            MsgBox(ex.Message, MsgBoxStyle.Information)
            Exit Sub
        End Try


        Dim ds As New DataSet

        '看是否已经在使用，如果使用了，就提示不能初始余额
        S = "select jizhang from FKZQ where ksrq<='" & FKG.myselfG.dQiYongRiQi & "' and ZZRQ >='" & FKG.myselfG.dQiYongRiQi & "'"
        ' Finds the accounting period whose start and end dates enclose the start date; a jizhang
        ' of 0 allows re-initialising. One matching row is expected, since Rows(0) is read without
        ' a check.
        MDW.oleCommand.CommandText = S
        MDW.oleDataAdapter.Fill(ds)
        If ds.Tables(0).Rows(0).Item(0) = 0 Then
            ' Removes the year's rows for every account passing sKMTJ, leaf or parent, so the
            ' inserts below rebuild them from scratch.
            S = "delete from " & sYEB & " where nian=" & nian & _
                "  and kmdm in (select kmdm from KMDM where kmdm.Nian=" & nian & _
                "   and " & sKMTJ & ")"

            MDW.oleCommand.CommandText = S
            MDW.oleCommand.ExecuteNonQuery()
            Dim sfld As String = ""
            Dim i As Integer = 0
            ' The field list runs jfsl1, jfje1, dfsl1, dfje1 up to month 11, the same order as
            ' grid columns 6 to 49.
            For i = 1 To 11
                sfld = sfld & ",jfsl" & i & ",jfje" & i & ",dfsl" & i & ",dfje" & i
            Next
            ' Rows.Count - 2 stops before the total row. Cell values are concatenated straight
            ' into the SQL text, so each must render as a number.
            For i = 0 To dgKMYE.Rows.Count - 2
                S = "insert into " & sYEB & " (kmdm,nian,ncjfsl,ncjfye,ncdfsl,ncdfye" & sfld & _
                    ") values ('" & dgKMYE.Rows(i).Cells(0).Value & "'," & nian & "," & dgKMYE.Rows(i).Cells(2).Value & "," & dgKMYE.Rows(i).Cells(3).Value & "," & dgKMYE.Rows(i).Cells(4).Value & "," & dgKMYE.Rows(i).Cells(5).Value & "," & dgKMYE.Rows(i).Cells(6).Value & "," & dgKMYE.Rows(i).Cells(7).Value & "," & dgKMYE.Rows(i).Cells(8).Value & "," & dgKMYE.Rows(i).Cells(9).Value & "," & dgKMYE.Rows(i).Cells(10).Value & "," & dgKMYE.Rows(i).Cells(11).Value & "," & dgKMYE.Rows(i).Cells(12).Value & "," & dgKMYE.Rows(i).Cells(13).Value & "," & dgKMYE.Rows(i).Cells(14).Value & "," & dgKMYE.Rows(i).Cells(15).Value & "," & dgKMYE.Rows(i).Cells(16).Value & "," & dgKMYE.Rows(i).Cells(17).Value & "," & dgKMYE.Rows(i).Cells(18).Value & "," & dgKMYE.Rows(i).Cells(19).Value & "," & dgKMYE.Rows(i).Cells(20).Value & "," & dgKMYE.Rows(i).Cells(21).Value & "," & dgKMYE.Rows(i).Cells(22).Value & "," & dgKMYE.Rows(i).Cells(23).Value & "," & dgKMYE.Rows(i).Cells(24).Value & "," & dgKMYE.Rows(i).Cells(25).Value & "," & dgKMYE.Rows(i).Cells(26).Value & "," & dgKMYE.Rows(i).Cells(27).Value & "," & dgKMYE.Rows(i).Cells(28).Value & "," & dgKMYE.Rows(i).Cells(29).Value & "," & dgKMYE.Rows(i).Cells(30).Value & "," & dgKMYE.Rows(i).Cells(31).Value & "," & dgKMYE.Rows(i).Cells(32).Value & "," & dgKMYE.Rows(i).Cells(33).Value & "," & dgKMYE.Rows(i).Cells(34).Value & "," & dgKMYE.Rows(i).Cells(35).Value & "," & dgKMYE.Rows(i).Cells(36).Value & "," & dgKMYE.Rows(i).Cells(37).Value & "," & dgKMYE.Rows(i).Cells(38).Value & "," & dgKMYE.Rows(i).Cells(39).Value & "," & dgKMYE.Rows(i).Cells(40).Value & "," & dgKMYE.Rows(i).Cells(41).Value & "," & dgKMYE.Rows(i).Cells(42).Value & "," & dgKMYE.Rows(i).Cells(43).Value & "," & dgKMYE.Rows(i).Cells(44).Value & "," & dgKMYE.Rows(i).Cells(45).Value & "," & dgKMYE.Rows(i).Cells(46).Value & "," & dgKMYE.Rows(i).Cells(47).Value & "," & dgKMYE.Rows(i).Cells(48).Value & "," & dgKMYE.Rows(i).Cells(49).Value & ")"

                MDW.oleCommand.CommandText = S
                MDW.oleCommand.ExecuteNonQuery()
            Next

            Dim sfldHZ As String = ""
            For i = 1 To 11
                sfldHZ = sfldHZ & ",SUM(jfsl" & i & "),SUM(jfje" & i & "),SUM(dfsl" & i & "),SUM(dfje" & i & ")"
            Next
            Dim dsyfx As DataSet
            Dim sKmdm As String
            dsyfx = New DataSet
            ' Parent accounts are those with SFMJ='0', taken for the year FKG.myselfG.NianFen.
            S = "select KMDM,YEFX from KMDM where SFMJ='0' and " & sKMTJ & " and nian=" & FKG.myselfG.NianFen
            MDW.oleCommand.CommandText = S
            MDW.oleDataAdapter.SelectCommand = MDW.oleCommand
            MDW.oleDataAdapter.Fill(dsyfx)
            For i = 0 To dsyfx.Tables(0).Rows.Count - 1
                sKmdm = dsyfx.Tables(0).Rows(i).Item(0).ToString
                ' Each parent sums every row whose code begins with its own code. Opening figures
                ' are netted: children with ncjfye 500 and ncdfye 200 give the parent ncjfye 300
                ' and ncdfye 0, with quantities netted the same way. A zero net leaves all four at
                ' 0, and monthly movements are summed unchanged through sfldHZ.
                S = "insert into " & sYEB & " (kmdm,nian,ncjfsl,ncjfye,ncdfsl,ncdfye" & sfld & _
                   ")  select '" & sKmdm & "'," & nian & ",case when  sum(ncjfye)-sum(ncdfye)>0 then sum(ncjfsl)-sum(ncdfsl) else 0 end ,case when  sum(ncjfye)-sum(ncdfye)>0 then sum(ncjfye)-sum(ncdfye) else 0 end ,case when  sum(ncjfye)-sum(ncdfye)<0 then sum(ncdfsl)-sum(ncjfsl) else 0 end ,case when  sum(ncjfye)-sum(ncdfye)<0 then sum(ncdfye)-sum(ncjfye) else 0 end " & sfldHZ & " from " & sYEB & " gzye where  gzye.nian=" & nian & " and gzye.KMDM like '" & sKmdm & "%'"
                MDW.oleCommand.CommandText = S
                MDW.oleCommand.ExecuteNonQuery()
            Next

            MsgBox(sLei & "余额初始化成功！", MsgBoxStyle.Information, "提示")
        Else
            ' The connection is closed here because this branch exits before the final close.
            MsgBox("系统已经开始使用，不能再修改初始余额！", MsgBoxStyle.Information, "提示")
            MDW.oleConnect.Close()
            Exit Sub
        End If

        MDW.oleConnect.Close()


    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The edited cell's value before editing, with DBNull read as 0. It is set by CellBeginEdit
    ''' and used by CellEndEdit.
    ''' </summary>
    Private iZhiBeforChange As Decimal
    Private Sub dgKMYE_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgKMYE.CellBeginEdit
        '预先存放起来修改前的值
        If e.RowIndex = dgKMYE.Rows.Count - 1 Or e.ColumnIndex <= 1 Then
            ' The total row and the code and name columns are skipped with the same test as in
            ' CellEndEdit, so old and new values are always taken in pairs.
            Exit Sub
        End If
        If IsDBNull(dgKMYE.CurrentCell.Value) Then
            iZhiBeforChange = CDec(0)
        Else
            iZhiBeforChange = CDec(dgKMYE.CurrentCell.Value)
        End If
    End Sub

    Private Sub dgKMYE_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgKMYE.CellEndEdit
        If e.RowIndex = dgKMYE.Rows.Count - 1 Or e.ColumnIndex <= 1 Then
            Exit Sub
        End If
        ' The total cell moves by the difference; a cell changed from 100 to 150 takes a total of
        ' 1000 to 1050.
        Dim iZhiAfterChange As Decimal
        If IsDBNull(dgKMYE.CurrentCell.Value) Then
            iZhiAfterChange = 0
        Else
            iZhiAfterChange = CDec(dgKMYE.CurrentCell.Value)
        End If
        '减去修改前的值，再加上修改后的值
        dgKMYE.Rows(dgKMYE.Rows.Count - 1).Cells(e.ColumnIndex).Value = dgKMYE.Rows(dgKMYE.Rows.Count - 1).Cells(e.ColumnIndex).Value - iZhiBeforChange + iZhiAfterChange
        '表格数据错误时的处理
        If IsDBNull(dgKMYE.CurrentCell.Value) Then
            ' A cell left as DBNull is set to 0, matching the 0 already counted in the total.
            dgKMYE.CurrentCell.Value = 0
        End If
    End Sub

    Private Sub dgKMYE_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgKMYE.DataError
        ' The value that failed to convert is replaced with 0.
        dgKMYE.CurrentCell.Value = 0
        e.Cancel = False
    End Sub

    Private Sub LieXSsetup()
        'xml路径
        Dim sXmlPath As String = My.Application.Info.DirectoryPath & "\FKLIESET.XML"
        ' Reads the layout string stored under iniGZLie. When none is stored, a default is built
        ' and saved first, then the string is handed to FKXSLie.LieSetup for the grid.
        Dim xmller As New FKSetting.XMLRWer(sXmlPath, True, "LieSetup ", False)
        Dim sMorenlie As String = xmller.Read("iniGZLie", "Biao", "BiaoSetup")

        If sMorenlie = "" Then
            Dim k As Integer
            Dim iYue As Integer
            '月份
            iYue = FKG.myselfG.dQiYongRiQi.Month
            ' The default has one entry per grid column, 50 in all: two for code and name, then
            ' four per month for 12 months. The first iYue month groups, iYue being the start
            ' month, get the pattern 1,1,2,2, and the rest get 2,2,2,2.
            sMorenlie = "1,,,,1,,,,"
            For k = 0 To 11
                If k < iYue Then
                    sMorenlie = sMorenlie & "1,,,,1,,,,2,,,,2,,,,"
                Else
                    sMorenlie = sMorenlie & "2,,,,2,,,,2,,,,2,,,,"
                End If
            Next
            ' Drops the comma left after the last entry.
            sMorenlie = sMorenlie.Remove(sMorenlie.Length - 1, 1)
            xmller.SaveInnerText("iniGZLie", sMorenlie, "Biao", "BiaoSetup")
        End If

        Dim setupLie As New FKXSLie.LieSetup(dgKMYE, True, True, sMorenlie)
        setupLie.SetLie(False)

    End Sub

    Private Sub SetupLie(ByRef dgv As DataGridView, ByVal sMorenlie As String)
        Dim setupLie As New FKXSLie.LieSetup(dgv, True, True, sMorenlie)

        ' Only on OK is the edited layout sSave written back, under the same key that LieXSsetup
        ' reads on the next load or resize.
        If setupLie.ShowDialog = DialogResult.OK Then
            Dim sXmlPath As String = My.Application.Info.DirectoryPath & "\FKLIESET.XML"
            Dim xmller As New FKSetting.XMLRWer(sXmlPath, True, "LieSetup ", False)

            xmller.SaveInnerText("iniGZLie", setupLie.sSave, "Biao", "BiaoSetup")

        End If
    End Sub

    Private Sub GZMXZ_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Re-applies the stored column layout whenever the form is resized.
        LieXSsetup()
    End Sub

    Private Sub btnLieSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLieSetup.Click
        Dim sXmlPath As String = My.Application.Info.DirectoryPath & "\FKLIESET.XML"
        Dim xmller As New FKSetting.XMLRWer(sXmlPath, True, "LieSetup ", False)

        ' Opens the layout dialog seeded with the currently stored layout string.
        SetupLie(dgKMYE, xmller.Read("iniGZLie", "Biao", "BiaoSetup"))
    End Sub
End Class
