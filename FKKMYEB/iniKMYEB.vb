''' <summary>
''' Shows the opening balances of the ledger accounts (kmdm) for the start year, lets the user edit
''' them in a grid, and writes them back to kmye. FillDG builds one query with 50 columns: code,
''' name, four opening-balance columns, then four columns for each of months 1 to 11. It adds a
''' total row as the last grid row, and the edit handlers keep that row current as cells change.
''' PingHeng checks that total row for debit/credit balance, and btnSave runs that check before it
''' rewrites the year's kmye rows and rolls totals up into the parent accounts. Column layout
''' strings are kept in FKLIESET.XML and applied by LieXSsetup.
''' </summary>
Public Class iniKMYEB

    ''' <summary>
    ''' Labels are filled first, then the grid is loaded, because FillDG also applies the column
    ''' settings and colours the total row.
    ''' </summary>
    Private Sub iniKMYEB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call fillLable()
        Call FillDG()
        Me.Icon = FKG.myselfG.FKIcon()
    End Sub

    ''' <summary>
    ''' Appends the company name to the label's existing text, and shows the start date in short
    ''' date format.
    ''' </summary>
    Private Sub fillLable()
        Me.lblDanWei.Text = Me.lblDanWei.Text & FKG.myselfG.QiYeMingCheng
        Me.lblShijian.Text = "启用时间为：" & FKG.myselfG.dQiYongRiQi.ToShortDateString
    End Sub

    ''' <summary>
    ''' Both the grid contents and the total row are built from the year and month of the start date
    ''' (dQiYongRiQi).
    ''' </summary>
    Private Sub FillDG()

        Dim fMDBW As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Dim SQL As String = ""
        Dim i, j, k, data1, data2 As Integer
        Dim ds As DataSet
        Dim dr As DataRow
        ' data1 filters both kmdm and the joined kmye rows to the start year. data2 decides which
        ' month columns stay visible.
        data1 = FKG.myselfG.dQiYongRiQi.Year
        data2 = FKG.myselfG.dQiYongRiQi.Month

        If data2 = 0 Then '不用录入月份，就创建这种格式的查询语句，导入所有内容
            SQL = "select kmdm.kmdm as 科目代码,kmdm.kmmc as 科目名称,isNull( kmye.ncjfsl , 0 ) as 年初借方数量,isNull( kmye.ncjfye , 0 ) as 年初借方余额," _
                    & "isNull( kmye.ncdfsl , 0 ) as 年初贷方数量,isNull( kmye.ncdfye , 0 ) as 年初贷方余额 " _
                    & "from kmdm left join kmye on kmdm.kmdm=kmye.kmdm and kmye.nian=" & data1 & " where kmdm.sfmj='true' and sfjy='n' and kmdm.nian=" _
                    & data1 & " order by kmdm.kmdm"
        Else
            ' Builds the select list for months 1 to 11, four columns per month, in the order
            ' debit qty, debit amount, credit qty, credit amount. The comma is only added before
            ' the second and later groups.
            For i = 1 To 11
                If SQL = "" Then
                    SQL = SQL & "isNull( kmye.jfsl" & i & " , 0 ) as " & i & "月借方发生数量," _
                    & "isNull( kmye.jfje" & i & " , 0 ) as " & i & "月借方发生金额," _
                    & "isNull( kmye.dfsl" & i & " , 0 ) as " & i & "月贷方发生数量," _
                    & "isNull( kmye.dfje" & i & " , 0 ) as " & i & "月贷方发生金额"
                Else
                    SQL = SQL & ", isNull( kmye.jfsl" & i & " , 0 ) as " & i & "月借方发生数量," _
                    & "isNull( kmye.jfje" & i & " , 0 ) as " & i & "月借方发生金额," _
                    & "isNull( kmye.dfsl" & i & " , 0 ) as " & i & "月贷方发生数量," _
                    & "isNull( kmye.dfje" & i & " , 0 ) as " & i & "月贷方发生金额"
                End If
            Next
            ' The left join keeps every account that matches the kmdm filters even if it has no
            ' kmye row that year, and isNull turns the missing values into 0. The resulting column
            ' order (0 code, 1 name, 2–5 opening, 6–49 months) is the index layout that save,
            ' PingHeng and the edit handlers all depend on.
            SQL = "select kmdm.kmdm as 科目代码,kmdm.kmmc as 科目名称,isNull( kmye.ncjfsl , 0 ) as 年初借方数量,isNull( kmye.ncjfye , 0 ) as 年初借方余额," _
                    & "isNull( kmye.ncdfsl , 0 ) as 年初贷方数量,isNull( kmye.ncdfye , 0 ) as 年初贷方余额, " _
                    & SQL _
                    & " from kmdm left join kmye on kmdm.kmdm=kmye.kmdm and kmye.nian=" & data1 & " where kmdm.sfmj='true' and sfjy='n' and kmdm.nian=" _
                    & data1 & " order by kmdm.kmdm"
        End If
        ds = fMDBW.Reader(SQL)

        ' The total row is built before it is added, so the inner loop sums only the real account
        ' rows. Column 1 holds the caption and column 0 stays empty.
        dr = ds.Tables(0).NewRow
        dr(1) = "合计"
        ' Each numeric column is summed as Decimal across all rows. With no account rows, every
        ' total stays 0.
        For j = 2 To ds.Tables(0).Columns.Count - 1
            dr(j) = 0
            For k = 0 To ds.Tables(0).Rows.Count - 1
                dr(j) = CDec(dr(j)) + CDec(ds.Tables(0).Rows(k).Item(j))
            Next
        Next
        ' From here on, the last row of the grid is treated as the total row: save skips it,
        ' PingHeng reads it, and the edit handlers update it.
        ds.Tables(0).Rows.Add(dr)

        Me.dgKMYE.DataSource = ds.Tables(0).DefaultView

        ' Hides every month column from the start month on. For a start month of 3 this hides
        ' columns 14–49, leaving opening (2–5), month 1 (6–9) and month 2 (10–13). For month 12
        ' the range 50 To 49 is empty, so nothing is hidden.
        For i = data2 * 4 + 2 To 49
            dgKMYE.Columns(i).Visible = False
        Next

        ' The visible columns are indexes 0 up to the visible count, so this turns off sorting
        ' only for those columns. This keeps the total row at the bottom when a header is clicked.
        For i = 0 To dgKMYE.Columns.GetColumnCount(DataGridViewElementStates.Visible) - 1    '清除排序方式
            dgKMYE.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        Me.dgKMYE.Columns(0).ReadOnly = True
        Me.dgKMYE.Columns(1).ReadOnly = True

        ' The stored layout is applied after the default hiding, so it can override which columns
        ' show.
        Call LieXSsetup()

        ' The total row gets its own background colour so it stands apart from editable rows.
        Me.dgKMYE.Rows(dgKMYE.RowCount - 1).DefaultCellStyle.BackColor = FKG.myselfG.HJColor(System.Drawing.Color.AliceBlue, False)

    End Sub

    ''' <summary>
    ''' Saving needs the totals to balance first. If PingHeng fails it has already shown its
    ''' message, so the handler simply exits.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim data1, data2 As Integer
        data1 = FKG.myselfG.dQiYongRiQi.Year
        data2 = FKG.myselfG.dQiYongRiQi.Month
        If data2 = 1 Then
            If Me.PingHeng(True) = False Then Exit Sub
        Else
            If Me.PingHeng(False) = False Then Exit Sub
        End If

        Dim fMDBW As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        Dim fMDBR As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Dim SQL As String
        Dim ex As Exception
        Dim i As Integer
        Dim insql, upsql, selectsql As String

        ' If the write connection cannot open, the error is shown and nothing is written.
        Try
            fMDBW.oleConnect.Open()
        Catch ex
            fMDBW.oleConnect.Close()
            MsgBox(ex.Message, MsgBoxStyle.Information)
            Exit Sub
        End Try

        Try
        Dim ds As New DataSet
        ' Reads the posting flag (jizhang) of the FKZQ period that contains the start date. The
        ' dates are placed directly into the SQL text as strings.
        SQL = "select jizhang from FKZQ where ksrq<='" & FKG.myselfG.dQiYongRiQi & "' and ZZRQ >='" & FKG.myselfG.dQiYongRiQi & "'"
        fMDBW.oleCommand.CommandText = SQL
        fMDBW.oleDataAdapter.Fill(ds)

        ' Balances can only be rewritten while that period's flag is 0. Any other value shows the
        ' "already in use" message, and the Finally still closes the connection.
        If ds.Tables(0).Rows(0)(0) = 0 Then

            ' Every kmye row for the year is deleted, then rebuilt from the grid and the parent
            ' roll-ups.
            SQL = "delete from kmye where nian=" & data1
            fMDBW.oleCommand.CommandText = SQL
            fMDBW.oleCommand.ExecuteNonQuery()

            ' The column list is built in the same order as grid columns 6–49, so each value lines
            ' up with its field by position.
            insql = ""
            For i = 1 To 11
                insql = insql & ",jfsl" & i & ",jfje" & i _
                        & ",dfsl" & i & ",dfje" & i
            Next i

            ' Rows.Count - 2 stops before the last row, so the total row is never inserted.
            For i = 0 To dgKMYE.Rows.Count - 2

                ' Cells 2 to 49 are concatenated in order: four opening values, then 44 monthly
                ' values. The account code is quoted and every other value is written as it
                ' appears in the grid.
                SQL = "insert into kmye (kmdm,nian,ncjfsl,ncjfye,ncdfsl,ncdfye" & insql & ") " _
                        & "values ('" & dgKMYE.Rows(i).Cells(0).Value & "'," & data1 & "," _
                        & dgKMYE.Rows(i).Cells(2).Value _
                        & "," & dgKMYE.Rows(i).Cells(3).Value _
                        & "," & dgKMYE.Rows(i).Cells(4).Value _
                        & "," & dgKMYE.Rows(i).Cells(5).Value _
                        & "," & dgKMYE.Rows(i).Cells(6).Value _
                        & "," & dgKMYE.Rows(i).Cells(7).Value _
                        & "," & dgKMYE.Rows(i).Cells(8).Value _
                        & "," & dgKMYE.Rows(i).Cells(9).Value _
                        & "," & dgKMYE.Rows(i).Cells(10).Value _
                        & "," & dgKMYE.Rows(i).Cells(11).Value _
                        & "," & dgKMYE.Rows(i).Cells(12).Value _
                        & "," & dgKMYE.Rows(i).Cells(13).Value _
                        & "," & dgKMYE.Rows(i).Cells(14).Value _
                        & "," & dgKMYE.Rows(i).Cells(15).Value _
                        & "," & dgKMYE.Rows(i).Cells(16).Value _
                        & "," & dgKMYE.Rows(i).Cells(17).Value _
                        & "," & dgKMYE.Rows(i).Cells(18).Value _
                        & "," & dgKMYE.Rows(i).Cells(19).Value _
                        & "," & dgKMYE.Rows(i).Cells(20).Value _
                        & "," & dgKMYE.Rows(i).Cells(21).Value _
                        & "," & dgKMYE.Rows(i).Cells(22).Value _
                        & "," & dgKMYE.Rows(i).Cells(23).Value _
                        & "," & dgKMYE.Rows(i).Cells(24).Value _
                        & "," & dgKMYE.Rows(i).Cells(25).Value _
                        & "," & dgKMYE.Rows(i).Cells(26).Value _
                        & "," & dgKMYE.Rows(i).Cells(27).Value _
                        & "," & dgKMYE.Rows(i).Cells(28).Value _
                        & "," & dgKMYE.Rows(i).Cells(29).Value _
                        & "," & dgKMYE.Rows(i).Cells(30).Value _
                        & "," & dgKMYE.Rows(i).Cells(31).Value _
                        & "," & dgKMYE.Rows(i).Cells(32).Value _
                        & "," & dgKMYE.Rows(i).Cells(33).Value _
                        & "," & dgKMYE.Rows(i).Cells(34).Value _
                        & "," & dgKMYE.Rows(i).Cells(35).Value _
                        & "," & dgKMYE.Rows(i).Cells(36).Value _
                        & "," & dgKMYE.Rows(i).Cells(37).Value _
                        & "," & dgKMYE.Rows(i).Cells(38).Value _
                        & "," & dgKMYE.Rows(i).Cells(39).Value _
                        & "," & dgKMYE.Rows(i).Cells(40).Value _
                        & "," & dgKMYE.Rows(i).Cells(41).Value _
                        & "," & dgKMYE.Rows(i).Cells(42).Value _
                        & "," & dgKMYE.Rows(i).Cells(43).Value _
                        & "," & dgKMYE.Rows(i).Cells(44).Value _
                        & "," & dgKMYE.Rows(i).Cells(45).Value _
                        & "," & dgKMYE.Rows(i).Cells(46).Value _
                        & "," & dgKMYE.Rows(i).Cells(47).Value _
                        & "," & dgKMYE.Rows(i).Cells(48).Value _
                        & "," & dgKMYE.Rows(i).Cells(49).Value _
                        & ")"
                fMDBW.oleCommand.CommandText = SQL
                fMDBW.oleCommand.ExecuteNonQuery()
            Next i

            upsql = ""

            ' Builds one SUM for each monthly field, in the same order as insql, so the
            ' insert-select fills the monthly columns position by position.
            For i = 1 To 11
                upsql = upsql & ",SUM(jfsl" & i & ")" & _
                        ",SUM(jfje" & i & ")" & _
                        ",SUM(dfsl" & i & ")" & _
                        ",SUM(dfje" & i & ")"
            Next i
            Dim ds1 As New DataSet
            ' Selects the non-leaf accounts for the year NianFen. Each one gets a row summed from
            ' the kmye rows whose code starts with its own code.
            SQL = "select KMDM,YEFX from KMDM where SFMJ='0' and nian=" & FKG.myselfG.NianFen
            fMDBW.oleCommand.CommandText = SQL
            fMDBW.oleDataAdapter.SelectCommand = fMDBW.oleCommand
            fMDBW.oleDataAdapter.Fill(ds1)

            For i = 0 To ds1.Tables(0).Rows.Count - 1
                selectsql = ds1.Tables(0).Rows(i).Item(0).ToString

                ' Opening balances are netted to one side. For example, if the matched rows total
                ' 500 on the debit side and 200 on the credit side, the parent gets ncjfye 300 and
                ' ncdfye 0, and its quantity is the debit quantity minus the credit quantity. If
                ' the two sides are equal, all four opening fields are 0.
                SQL = "insert into kmye (kmdm,nian,ncjfsl,ncjfye,ncdfsl,ncdfye" & insql & ")  " & _
                    "select '" & selectsql & "'," & data1 & _
                    ",case when  sum(ncjfye)-sum(ncdfye)>0 then sum(ncjfsl)-sum(ncdfsl) else 0 end " & _
                    ",case when  sum(ncjfye)-sum(ncdfye)>0 then sum(ncjfye)-sum(ncdfye) else 0 end " & _
                    ",case when  sum(ncjfye)-sum(ncdfye)<0 then sum(ncdfsl)-sum(ncjfsl) else 0 end " & _
                    ",case when  sum(ncjfye)-sum(ncdfye)<0 then sum(ncdfye)-sum(ncjfye) else 0 end " & upsql & _
                    " from KMYE where  KMYE.nian=" & data1 & " and KMYE.KMDM like '" & selectsql & "%'"
                fMDBW.oleCommand.CommandText = SQL
                fMDBW.oleCommand.ExecuteNonQuery()
            Next i

            MsgBox("科目余额初始化成功！", MsgBoxStyle.Information)
        Else
            MsgBox("系统已经开始使用，不能再修改初始余额！", MsgBoxStyle.Information)
            Exit Sub
        End If
        Finally
            fMDBW.oleConnect.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Works only on the last grid row, and only on columns up to the first hidden column, where it
    ''' returns True. In each group of four, debit is compared with credit: offset 0 with offset 2
    ''' (quantities) and offset 1 with offset 3 (amounts). For example, columns 3 and 5 are compared
    ''' for the opening amounts.
    ''' </summary>
    Private Function PingHeng(ByVal bNianChu As Boolean) As Boolean
        Dim i As Integer
        For i = 2 To dgKMYE.Columns.Count - 1
            If dgKMYE.Columns(i).Visible = True Then
                ' Offsets 2 and 3 repeat the same comparisons as offsets 0 and 1, in the other
                ' direction. So any one mismatch in a group is reported the first time it is
                ' reached.
                Select Case (i - 2) Mod 4
                    Case 0
                        If dgKMYE.Rows(dgKMYE.Rows.Count - 1).Cells(i).Value <> dgKMYE.Rows(dgKMYE.Rows.Count - 1).Cells(i + 2).Value Then
                            MsgBox("借方和贷方初始余额不平,请检查合计值", MsgBoxStyle.Information, "提示")
                            Return False
                        End If
                    Case 1
                        If dgKMYE.Rows(dgKMYE.Rows.Count - 1).Cells(i).Value <> dgKMYE.Rows(dgKMYE.Rows.Count - 1).Cells(i + 2).Value Then
                            MsgBox("借方和贷方初始余额不平,请检查合计值", MsgBoxStyle.Information, "提示")
                            Return False
                        End If
                    Case 2
                        If dgKMYE.Rows(dgKMYE.Rows.Count - 1).Cells(i).Value <> dgKMYE.Rows(dgKMYE.Rows.Count - 1).Cells(i - 2).Value Then
                            MsgBox("借方和贷方初始余额不平,请检查合计值", MsgBoxStyle.Information, "提示")
                            Return False
                        End If
                    Case 3
                        If dgKMYE.Rows(dgKMYE.Rows.Count - 1).Cells(i).Value <> dgKMYE.Rows(dgKMYE.Rows.Count - 1).Cells(i - 2).Value Then
                            MsgBox("借方和贷方初始余额不平,请检查合计值", MsgBoxStyle.Information, "提示")
                            Return False
                        End If
                End Select
            Else
                ' Because hiding starts at data2*4+2, the first hidden column marks the end of the
                ' columns that need checking.
                Return True
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Runs the same balance check as save without writing anything, and confirms only when the
    ''' totals match.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If FKG.myselfG.dQiYongRiQi.Month = 1 Then
            If Me.PingHeng(True) = True Then MsgBox("余额借贷平！", MsgBoxStyle.Information)
        Else
            If Me.PingHeng(False) = True Then MsgBox("余额借贷平！", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Holds the value a cell had when editing began, so CellEndEdit can apply just the change to
    ''' the total row.
    ''' </summary>
    Private iZhiBeforChange As Decimal
    ''' <summary>
    ''' The total row and the code/name columns are skipped. An empty (DBNull) cell counts as 0.
    ''' </summary>
    Private Sub dgKMYE_CellBeginEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgKMYE.CellBeginEdit

        If e.RowIndex = dgKMYE.Rows.Count - 1 Or e.ColumnIndex <= 1 Then Exit Sub
        If IsDBNull(dgKMYE.CurrentCell.Value) Then
            iZhiBeforChange = 0
        Else
            iZhiBeforChange = dgKMYE.CurrentCell.Value
        End If

    End Sub

    ''' <summary>
    ''' The same row and column filter as CellBeginEdit is used, so a stored old value is only used
    ''' for cells that recorded one.
    ''' </summary>
    Private Sub dgKMYE_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgKMYE.CellEndEdit

        If e.RowIndex = dgKMYE.Rows.Count - 1 Or e.ColumnIndex <= 1 Then Exit Sub
        Dim dCurrentValue As Decimal
        If IsDBNull(dgKMYE.CurrentCell.Value) Then
            dCurrentValue = 0
        Else
            dCurrentValue = dgKMYE.CurrentCell.Value
        End If
        ' Adjusts the total by the change rather than summing again. For example, if the total is
        ' 1000, the old value 200 and the new value 350, the total becomes 1000 - 200 + 350 =
        ' 1150.
        dgKMYE.Rows(dgKMYE.Rows.Count - 1).Cells(e.ColumnIndex).Value = dgKMYE.Rows(dgKMYE.Rows.Count - 1).Cells(e.ColumnIndex).Value - iZhiBeforChange + dCurrentValue

        ' A cell cleared to DBNull is counted as 0 in the total above and is then set to 0 itself,
        ' so the grid and its total agree.
        If IsDBNull(dgKMYE.CurrentCell.Value) = True Then
            dgKMYE.CurrentCell.Value = 0
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Input that cannot be converted is replaced by 0. Setting Cancel to False lets the grid leave
    ''' the cell instead of keeping the user in it.
    ''' </summary>
    Private Sub dgKMYE_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgKMYE.DataError

        dgKMYE.CurrentCell.Value = 0
        e.Cancel = False

    End Sub

    ''' <summary>
    ''' Loads the stored column layout for this grid, creating and saving a default the first time.
    ''' Because SizeChanged calls this too, the layout is applied again whenever the form is
    ''' resized.
    ''' </summary>
    Private Sub LieXSsetup()

        Dim sXMLFileName As String '保存列设置文件名
        sXMLFileName = My.Application.Info.DirectoryPath & "\FKLIESET.XML"
        Dim fXML As New FKSetting.XMLRWer(sXMLFileName, True, "LieSetup ", False)
        Dim sMorenlie As String '保存该表格的默认列设置
        sMorenlie = fXML.Read("iniKMlie", "Biao", "BiaoSetup") '从XML文件中读取默认设置
        Dim iYueshu, j As Integer
        If sMorenlie = "" Then
            iYueshu = FKG.myselfG.dQiYongRiQi.Month
            ' The default has one comma-separated entry per grid column: first the two entries for
            ' code and name, then twelve blocks of four. Block 0 covers the opening columns, and
            ' blocks 1–11 cover months 1–11.
            sMorenlie = "1,,,,1,,,,"
            For j = 0 To 11
                ' Blocks before the start month get 1 and the rest get 2. For a start month of 3,
                ' blocks 0–2 (opening, month 1, month 2) get 1, which matches the columns FillDG
                ' leaves visible.
                If j < iYueshu Then
                    sMorenlie = sMorenlie & "1,,,,1,,,,1,,,,1,,,,"
                Else
                    sMorenlie = sMorenlie & "2,,,,2,,,,2,,,,2,,,,"
                End If
            Next
            ' Removes the trailing comma left by the last appended block.
            sMorenlie = sMorenlie.Remove(sMorenlie.Length - 1, 1)
            ' Once a default has been saved, later loads read it back, so it is not rebuilt even
            ' if the start month changes.
            fXML.SaveInnerText("iniKMlie", sMorenlie, "Biao", "BiaoSetup")
        End If
        Call New FKXSLie.LieSetup(Me.dgKMYE, True, True, sMorenlie).SetLie(False)

    End Sub

    ''' <summary>
    ''' Opens the column settings dialog for the grid. The layout is written back to FKLIESET.XML
    ''' only when the user confirms with OK.
    ''' </summary>
    Private Sub SetupLie(ByRef dgv As DataGridView, ByVal sMorenlie As String)
        Dim fLieSetup As New FKXSLie.LieSetup(dgv, True, True, sMorenlie)

        If fLieSetup.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim sXMLFileName As String '保存列设置文件名
            sXMLFileName = My.Application.Info.DirectoryPath & "\FKLIESET.XML"
            Dim fXML As New FKSetting.XMLRWer(sXMLFileName, True, "LieSetup ", False)
            fXML.SaveInnerText("iniKMlie", fLieSetup.sSave, "Biao", "BiaoSetup")
        End If

    End Sub

    Private Sub GZMXZ_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Call LieXSsetup()
    End Sub

    ''' <summary>
    ''' Passes the layout as currently stored to the dialog, so the dialog starts from the saved
    ''' settings.
    ''' </summary>
    Private Sub btnLieSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLieSetup.Click
        Dim sXMLFileName As String '保存列设置文件名
        sXMLFileName = My.Application.Info.DirectoryPath & "\FKLIESET.XML"
        Dim fXML As New FKSetting.XMLRWer(sXMLFileName, True, "LieSetup ", False)
        SetupLie(Me.dgKMYE, fXML.Read("iniKMlie", "Biao", "BiaoSetup")) '从XML文件中读取默认设置
    End Sub
End Class
