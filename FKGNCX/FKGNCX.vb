' Builds an inventory account summary from a date range, an account-code range, a warehouse
' choice, a counter-account, an ordered list of movement types (opening, closing or named
' functions) and account attributes, and shows the result in a grid. The OK button runs gnCX,
' which assembles one SQL query for leaf accounts and one for parent accounts, then passes both to
' FillGNdgv to merge them, add a totals row, filter and format the grid. The save button rebuilds
' the leaf query with literal tokens in place of years and dates and stores it, with the grid's
' column layout, as a named report in ZDYBB. Changing the selected items or attributes disables
' saving until the next successful query. The bValided flag links the account-code boxes' key,
' mouse and validation handlers.
Imports FKBBCS
Imports FKG
Imports WELVIREN
Imports FKF
Imports FKXSLie
Public Class FKGNCX
    ''' <summary>
    ''' Set after an account code comes from the picker so the next Validating pass does not reopen
    ''' it; cleared by any key release in either code box.
    ''' </summary>
    Private bValided As Boolean
    ''' <summary>
    ''' Fills the pickers and lists in place. The date bounds are set before any query runs because
    ''' gnCX reads both pickers' values directly.
    ''' </summary>
    Private Sub FKGNCX_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillLBGongNeng()
        Me.Icon = myselfG.FKIcon()

        ' The range starts on the first day of the month given by myselfG.NianFen and
        ' myselfG.YueFen and ends today.
        myMinDate.Value = "#" & myselfG.NianFen & "-" & myselfG.YueFen & "-1#"
        myMaxDate.Value = Today
        ' Both pickers are held between myselfG.dQiYongRiQi and today, so a range can never start
        ' before that date or end in the future.
        myMinDate.MinDate = myselfG.dQiYongRiQi
        myMinDate.MaxDate = Today
        myMaxDate.MinDate = myselfG.dQiYongRiQi
        myMaxDate.MaxDate = Today
        Dim mRead As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        ' Codes come back sorted, so the first row is the smallest and the last row the largest
        ' code with HSLBKC='true' in the current year; these become the default range.
        Dim ds As DataSet = mRead.Reader("select KMDM from KMDM where HSLBKC='true' AND nian=" & myselfG.NianFen & "  order by KMDM")
        ' With no matching accounts, Rows(0) throws and the handler leaves both code boxes empty;
        ' gnCX then refuses to run because myMaxKM is empty.
        Try
            myMinKM.Text = ds.Tables(0).Rows(0)(0)
            myMaxKM.Text = ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1)(0)
        Catch ex As Exception

        End Try
        ' FillCangKu selects index 0, which fires cbCangKu_SelectedIndexChanged and so syncs
        ' cbCangKuID and enables the exclusion checkboxes.
        FillCangKu()
        FillFZSX()
        FillDYKM()

    End Sub
    ''' <summary>
    ''' Lists each distinct counter-account of visible stock rows, then puts a "no restriction"
    ''' entry at index 0; gnCX and btnSave add a 对应科目 condition only when the index is above 0.
    ''' </summary>
    Private Sub FillDYKM()
        Dim mRead As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim ds As DataSet = mRead.Reader("select distinct 对应科目 from 库存表 where 显示='true'")
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            cbDYKM.Items.Add(ds.Tables(0).Rows(i)(0).ToString)
        Next
        cbDYKM.Items.Insert(0, "不限定对应科目")
        cbDYKM.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Lists attribute names attached to inventory-type accounts of the current year; the join also
    ''' requires KMFZSX.Nian to match the account's year, so attributes from other years are
    ''' excluded.
    ''' </summary>
    Private Sub FillFZSX()
        Dim mRead As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim ds As DataSet = mRead.Reader("select DISTINCT 辅助属性名称 from KMFZSX,KMDM where KMDM.KMDM=KMFZSX.科目代码 and KMDM.Nian=KMFZSX.Nian and KMDM.Nian=" & myselfG.NianFen & " and KMDM.HSLBKC='true'")
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            lbFZSX.Items.Add(ds.Tables(0).Rows(i)(0).ToString)
        Next
    End Sub
    ''' <summary>
    ''' Offers every distinct function name linked to inventory through GN_KuCun, plus the two
    ''' computed balances.
    ''' </summary>
    Private Sub FillLBGongNeng()
        Dim mRead As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim ds As DataSet = mRead.Reader("select distinct Context from GongnengShu,GN_KuCun where  GongNengshu.ID=GN_KuCun.GNSID")
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            lbGongNeng.Items.Add(ds.Tables(0).Rows(i)(0).ToString)
        Next
        ' 期末 is inserted first and 期初 then goes ahead of it, so the list opens with 期初, 期末, then
        ' the function names.
        lbGongNeng.Items.Insert(0, "期末")
        lbGongNeng.Items.Insert(0, "期初")
    End Sub
    ''' <summary>
    ''' Runs the query for the current selections; the grid is emptied first so a failed or refused
    ''' query leaves nothing stale on screen.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim thrJD As New Threading.Thread(AddressOf JinDu)
        dgv.DataSource = Nothing
        ' Saving is allowed only after gnCX returns True, so the saved report always matches a
        ' query that just ran with the current selections.
        btnSave.Enabled = gnCX()
        thrJD.Abort()

    End Sub
    ''' <summary>
    ''' Shows a modal "counting, please wait" dialog; ShowDialog blocks the thread it runs on until
    ''' the dialog closes.
    ''' </summary>
    Private Sub JinDu()
        Dim fj As New FKG.JinDu("正在统计,请稍候...", 0)
        fj.ShowDialog()
    End Sub
    ''' <summary>
    ''' Builds the SQL for the chosen items and attributes, then fills the grid. Returns False when
    ''' no item is selected or the end account is empty, leaving the grid as the caller cleared it.
    ''' </summary>
    Private Function gnCX() As Boolean
        ' An empty item list would leave sSqlGN empty, and Remove(Length - 1) at the end would
        ' then throw, so the method stops here.
        If lbSelectedGN.Items.Count = 0 OrElse myMaxKM.Text = "" Then
            Return False
        End If
        Dim mRead As New MDBReadWrite.MDBReadWrite(myselfG.asasR)

        Dim sSqlGN As String = ""
        Dim sSqlKM As String = ""
        Dim sSqlCase As String
        Dim sSqlFMJKM As String
        Dim sSqlOn As String
        Dim sSqlFileds As String
        sSqlOn = ""
        sSqlFileds = ""
        Dim k As Integer
        Dim dsCK As DataSet
        Dim sTempFilter As String
        ' Every movement subquery starts from this date window; the opening, closing and balance
        ' subqueries later rewrite or strip this exact text with Replace, so its wording must stay
        ' identical to the strings searched for there.
        sTempFilter = " and 日期>='" & myMinDate.Value.ToShortDateString & "' and 日期<='" & myMaxDate.Value.ToShortDateString & "'"
        ' Index 0 in the parallel ID combo is the "all warehouses" entry (ID 0), the only case
        ' where whole warehouse classes can be excluded.
        If cbCangKuID.SelectedIndex = 0 Then
            If myWCK.Checked = True Then
                ' Each warehouse marked 外存库 adds its own "仓库<>id" condition; if none exist,
                ' nothing is added.
                dsCK = mRead.Reader("select ID from CangKuInfo where shuoming='外存库' ")
                For k = 0 To dsCK.Tables(0).Rows.Count - 1
                    sTempFilter = sTempFilter & " and 仓库<>" & dsCK.Tables(0).Rows(k)(0)
                Next
            End If
            If myFPK.Checked = True Then
                dsCK = mRead.Reader("select ID from CangKuInfo where shuoming='废品库' ")
                For k = 0 To dsCK.Tables(0).Rows.Count - 1
                    sTempFilter = sTempFilter & " and 仓库<>" & dsCK.Tables(0).Rows(k)(0)
                Next

            End If
        Else
            ' A single chosen warehouse is matched by its numeric ID, taken from the ID combo at
            ' the same index as the name combo.
            sTempFilter = sTempFilter & " and  仓库=" & cbCangKuID.SelectedItem.ToString
        End If
        ' Single quotes in the counter-account are doubled so the value stays inside its SQL
        ' literal.
        If cbDYKM.SelectedIndex > 0 Then
            sTempFilter = sTempFilter & " and 对应科目='" & cbDYKM.SelectedItem.ToString.Replace("'", "''") & "'"
        End If

        Dim sKMFilter As String
        ' The end code is added to 1 as a number, and the range is compared as text: with "1403"
        ' to "1405" the condition is KMDM >= '1403' and KMDM < '1406', so sub-accounts such as
        ' '140599' fall inside the range. The year is the end date's year.
        sKMFilter = " and KMDM.Nian=" & myMaxDate.Value.Year & " and KMDM.KMDM >= '" & myMinKM.Text.Replace("'", "''") & "' and KMDM.KMDM < '" & myMaxKM.Text + 1 & "' "
        Dim sTempKMFilter As String
        ' The same code range is applied to stock rows through 科目DM; CInt requires myMaxKM to hold
        ' a whole number, otherwise it throws.
        sTempKMFilter = sTempFilter & " and 科目DM >= '" & myMinKM.Text.Replace("'", "''") & "' and  科目DM < '" & CInt(myMaxKM.Text) + 1 & "' "
        Dim i As Integer
        ' Each selected item becomes one derived table of the FROM list, named TTT plus the item,
        ' and contributes four columns: debit quantity, debit amount, credit quantity, credit
        ' amount.
        For i = 0 To lbSelectedGN.Items.Count - 1
            ' The first item also supplies the account code and name columns and the isMJKM
            ' marker, and its code column becomes sSqlFileds, the column every later table is
            ' joined to.
            If i = 0 Then
                If lbSelectedGN.Items(i) = "期初" Then
                    ' The marker '1' tags these rows as leaf accounts; FillGNdgv totals only rows
                    ' carrying it.
                    sSqlGN = " '1' as isMJKM, TTT" & lbSelectedGN.Items(i).ToString() & ".科目代码,TTT" & lbSelectedGN.Items(i).ToString() & ".科目名称," & lbSelectedGN.Items(i).ToString() & "借方数量," & lbSelectedGN.Items(i).ToString() & "借方金额," & lbSelectedGN.Items(i).ToString() & "贷方数量," & lbSelectedGN.Items(i).ToString() & "贷方金额,"

                    ' The opening balance adds the year-open balance from 库存余额表 to movements dated
                    ' before the start date in the start year. Example: year-open debit 100,
                    ' year-open credit 20, earlier debits 50, earlier credits 30 give 50+100-30-20
                    ' = 100 as 期初借方数量. The credit columns are always 0, so a net credit balance
                    ' appears as a negative debit. For the balance table the date window is
                    ' removed and the warehouse and account columns are renamed to match it.
                    sSqlKM = " (SELECT TNCYE.科目代码,TNCYE.科目名称,QCJFSL+ncjfsl-QCDFSL-ncdfsl AS 期初借方数量,QCJFJE+ncjfye-QCDFJE-ncdfye as 期初借方金额,0 as 期初贷方数量,0 as 期初贷方金额 from (SELECT KMDM as 科目代码,KMMC as 科目名称,isnull(QCJFSL,0) as QCJFSL,isnull(QCJFJE,0) as QCJFJE,isnull(QCDFSL,0) as QCDFSL,isnull(QCDFJE,0) as QCDFJE from KMDM LEFT JOIN (SELECT 科目DM, isNull(SUM(借方数量),0) AS QCJFSL, isNull(sum(借方金额),0) as QCJFJE, isNull(sum(贷方数量),0) as QCDFSL, isnull(sum(贷方金额),0) as QCDFJE FROM 库存表 where 年份=" & myMinDate.Value.Year & sTempKMFilter.Replace(" and 日期>='" & myMinDate.Value.ToShortDateString & "' and 日期<='" & myMaxDate.Value.ToShortDateString & "'", " and 日期<'" & myMinDate.Value.ToShortDateString & "'") & " group by 科目DM) as T期初 on kmdm.kmdm=t期初.科目DM WHERE HSLBKC='true' AND SFMJ='true' " & sKMFilter & "  ) as T期初发生,(SELECT KMDM as 科目代码,KMMC as 科目名称,NCJFSL,NCJFYE,NCDFSL,NCDFYE from KMDM LEFT JOIN (SELECT 科目代码,isNull( SUM(年初借方数量) , 0 ) AS NCJFSL,isNull( sum(年初借方余额) , 0 ) as NCJFYE,isNull( sum(年初贷方数量) , 0 ) as NCDFSL,isNull( sum(年初贷方余额) , 0 ) as NCDFYE FROM 库存余额表 where 年份=" & myMinDate.Value.Year & " " & sTempKMFilter.Replace(" and 日期>='" & myMinDate.Value.ToShortDateString & "' and 日期<='" & myMaxDate.Value.ToShortDateString & "'", "").Replace("仓库", "仓库编号").Replace("科目DM", "科目代码") & " group by 科目代码) as T期初 on kmdm.kmdm=t期初.科目代码 WHERE SFMJ='true' " & sKMFilter & "  ) AS TNCYE where T期初发生.科目代码=TNCYE.科目代码) as TTT" & lbSelectedGN.Items(i).ToString() & ","

                    ' Later tables are joined by equating their 科目代码 to this one.
                    sSqlFileds = "TTT" & lbSelectedGN.Items(i).ToString() & ".科目代码"
                ElseIf lbSelectedGN.Items(0) = "期末" Then
                    sSqlGN = " '1' as isMJKM, TTT" & lbSelectedGN.Items(i).ToString() & ".科目代码,TTT" & lbSelectedGN.Items(i).ToString() & ".科目名称," & lbSelectedGN.Items(i).ToString() & "借方数量," & lbSelectedGN.Items(i).ToString() & "借方金额," & lbSelectedGN.Items(i).ToString() & "贷方数量," & lbSelectedGN.Items(i).ToString() & "贷方金额,"

                    ' The closing balance uses the same formula, but it takes movements from the
                    ' start year onward dated up to and including the end date, still added to the
                    ' start year's opening balances.
                    sSqlKM = " (SELECT TNCYE.科目代码,TNCYE.科目名称,QCJFSL+ncjfsl-QCDFSL-ncdfsl AS 期末借方数量,QCJFJE+ncjfye-QCDFJE-ncdfye as 期末借方金额,0 as 期末贷方数量,0 as 期末贷方金额 from (SELECT KMDM as 科目代码,KMMC as 科目名称,isnull(QCJFSL,0) as QCJFSL,isnull(QCJFJE,0) as QCJFJE,isnull(QCDFSL,0) as QCDFSL,isnull(QCDFJE,0) as QCDFJE from KMDM LEFT JOIN (SELECT 科目DM,isNull( SUM(借方数量) , 0 ) AS QCJFSL,isNull( sum(借方金额) , 0 ) as QCJFJE,isNull( sum(贷方数量) , 0 ) as QCDFSL,isNull( sum(贷方金额) , 0 ) as QCDFJE FROM 库存表 where 年份>=" & myMinDate.Value.Year & sTempKMFilter.Replace(" and 日期>='" & myMinDate.Value.ToShortDateString & "' and 日期<='" & myMaxDate.Value.ToShortDateString & "'", " and 日期<='" & myMaxDate.Value.ToShortDateString & "'") & " group by 科目DM) as T期末 on kmdm.kmdm=t期末.科目DM WHERE HSLBKC='true' AND SFMJ='true' " & sKMFilter & "  ) as T期末发生,(SELECT KMDM as 科目代码,KMMC as 科目名称,NCJFSL,NCJFYE,NCDFSL,NCDFYE from KMDM LEFT JOIN (SELECT 科目代码,isNull( SUM(年初借方数量) , 0 ) AS NCJFSL,isNull( sum(年初借方余额) , 0 ) as NCJFYE,isNull( sum(年初贷方数量) , 0 ) as NCDFSL,isNull( sum(年初贷方余额) , 0 ) as NCDFYE FROM 库存余额表 where 年份=" & myMinDate.Value.Year & sTempKMFilter.Replace(" and 日期>='" & myMinDate.Value.ToShortDateString & "' and 日期<='" & myMaxDate.Value.ToShortDateString & "'", "").Replace("仓库", "仓库编号").Replace("科目DM", "科目代码") & " group by 科目代码) as T期末 on kmdm.kmdm=t期末.科目代码 WHERE SFMJ='true' " & sKMFilter & "  ) AS TNCYE where T期末发生.科目代码=TNCYE.科目代码) as TTT" & lbSelectedGN.Items(i).ToString() & ","

                    sSqlFileds = "TTT" & lbSelectedGN.Items(i).ToString() & ".科目代码"
                Else
                    ' sGN doubles ] for use inside bracketed identifiers, and sGNV doubles ' for
                    ' use inside the 功能名称 literal, so an item name containing either character
                    ' still produces valid SQL.
                    Dim sGN As String = lbSelectedGN.Items(i).ToString().Replace("]", "]]")
                    Dim sGNV As String = lbSelectedGN.Items(i).ToString().Replace("'", "''")
                    sSqlGN = " '1' as isMJKM, [TTT" & sGN & "].科目代码,[TTT" & sGN & "].科目名称,[" & sGN & "借方数量],[" & sGN & "借方金额],[" & sGN & "贷方数量],[" & sGN & "贷方金额],"
                    ' Sums the movements of one function per leaf account within the window. The
                    ' LEFT JOIN from KMDM keeps accounts with no movement, and their four columns
                    ' stay null.
                    sSqlKM = " (SELECT KMDM as 科目代码,KMMC as 科目名称,[" & sGN & "借方数量],[" & sGN & "借方金额],[" & sGN & "贷方数量],[" & sGN & "贷方金额] from KMDM  LEFT JOIN (SELECT 科目DM,SUM(借方数量) AS [" & sGN & "借方数量],sum(借方金额) as [" & sGN & "借方金额],sum(贷方数量) as [" & sGN & "贷方数量],sum(贷方金额) as [" & sGN & "贷方金额]  FROM 库存表 where 功能名称='" & sGNV & "' " & sTempKMFilter & "  group by 科目DM) as [T" & sGN & "] on kmdm.kmdm=[t" & sGN & "].科目DM WHERE HSLBKC='true' AND SFMJ='true'" & sKMFilter & "  ) as [TTT" & sGN & "],"
                    sSqlFileds = "[TTT" & sGN & "].科目代码"
                End If
            Else
                ' Items after the first add only their four value columns, because the code and
                ' name already come from the first table.
                If lbSelectedGN.Items(i) = "期初" Then
                    sSqlGN = sSqlGN & lbSelectedGN.Items(i).ToString() & "借方数量," & lbSelectedGN.Items(i).ToString() & "借方金额," & lbSelectedGN.Items(i).ToString() & "贷方数量," & lbSelectedGN.Items(i).ToString() & "贷方金额,"
                    sSqlKM = sSqlKM & " (SELECT TNCYE.科目代码,TNCYE.科目名称,QCJFSL+ncjfsl-QCDFSL-ncdfsl AS 期初借方数量,QCJFJE+ncjfye-QCDFJE-ncdfye as 期初借方金额,0 as 期初贷方数量,0 as 期初贷方金额 from (SELECT KMDM as 科目代码,KMMC as 科目名称,isnull(QCJFSL,0) as QCJFSL,isnull(QCJFJE,0) as QCJFJE,isnull(QCDFSL,0) as QCDFSL,isnull(QCDFJE,0) as QCDFJE from KMDM LEFT JOIN (SELECT 科目DM,isNull( SUM(借方数量) , 0 ) AS QCJFSL,isNull( sum(借方金额) , 0 ) as QCJFJE,isNull( sum(贷方数量) , 0 ) as QCDFSL,isNull( sum(贷方金额) , 0 ) as QCDFJE FROM 库存表 where 年份=" & myMinDate.Value.Year & sTempKMFilter.Replace(" and 日期>='" & myMinDate.Value.ToShortDateString & "' and 日期<='" & myMaxDate.Value.ToShortDateString & "'", " and 日期<'" & myMinDate.Value.ToShortDateString & "'") & " group by 科目DM) as T期初 on kmdm.kmdm=t期初.科目DM WHERE HSLBKC='true' AND SFMJ='true' " & sKMFilter & "  ) as T期初发生,(SELECT KMDM as 科目代码,KMMC as 科目名称,NCJFSL,NCJFYE,NCDFSL,NCDFYE from KMDM LEFT JOIN (SELECT 科目代码,isNull( SUM(年初借方数量) , 0 ) AS NCJFSL,isNull( sum(年初借方余额) , 0 ) as NCJFYE,isNull( sum(年初贷方数量) , 0 ) as NCDFSL,isNull( sum(年初贷方余额) , 0 ) as NCDFYE FROM 库存余额表 where 年份=" & myMinDate.Value.Year & " " & sTempKMFilter.Replace(" and 日期>='" & myMinDate.Value.ToShortDateString & "' and 日期<='" & myMaxDate.Value.ToShortDateString & "'", "").Replace("仓库", "仓库编号").Replace("科目DM", "科目代码") & " group by 科目代码) as T期初 on kmdm.kmdm=t期初.科目代码 WHERE SFMJ='true' " & sKMFilter & "  ) AS TNCYE where T期初发生.科目代码=TNCYE.科目代码) as TTT" & lbSelectedGN.Items(i).ToString() & ","

                    ' Each condition ends in " and "; the trailing one is removed when the
                    ' statement is assembled.
                    sSqlOn = sSqlOn & sSqlFileds & "= TTT" & lbSelectedGN.Items(i).ToString() & ".科目代码 and "
                ElseIf lbSelectedGN.Items(i) = "期末" Then
                    sSqlGN = sSqlGN & lbSelectedGN.Items(i).ToString() & "借方数量," & lbSelectedGN.Items(i).ToString() & "借方金额," & lbSelectedGN.Items(i).ToString() & "贷方数量," & lbSelectedGN.Items(i).ToString() & "贷方金额,"
                    sSqlKM = sSqlKM & " (SELECT TNCYE.科目代码,TNCYE.科目名称,QCJFSL+ncjfsl-QCDFSL-ncdfsl AS 期末借方数量,QCJFJE+ncjfye-QCDFJE-ncdfye as 期末借方金额,0 as 期末贷方数量,0 as 期末贷方金额 from (SELECT KMDM as 科目代码,KMMC as 科目名称,isnull(QCJFSL,0) as QCJFSL,isnull(QCJFJE,0) as QCJFJE,isnull(QCDFSL,0) as QCDFSL,isnull(QCDFJE,0) as QCDFJE from KMDM LEFT JOIN (SELECT 科目DM,isNull( SUM(借方数量) , 0 ) AS QCJFSL,isNull( sum(借方金额) , 0 ) as QCJFJE,isNull( sum(贷方数量) , 0 ) as QCDFSL,isNull( sum(贷方金额) , 0 ) as QCDFJE FROM 库存表 where 年份>=" & myMinDate.Value.Year & sTempKMFilter.Replace(" and 日期>='" & myMinDate.Value.ToShortDateString & "' and 日期<='" & myMaxDate.Value.ToShortDateString & "'", " and 日期<='" & myMaxDate.Value.ToShortDateString & "'") & " group by 科目DM) as T期末 on kmdm.kmdm=t期末.科目DM WHERE HSLBKC='true' AND SFMJ='true' " & sKMFilter & "  ) as T期末发生,(SELECT KMDM as 科目代码,KMMC as 科目名称,NCJFSL,NCJFYE,NCDFSL,NCDFYE from KMDM LEFT JOIN (SELECT 科目代码,isNull( SUM(年初借方数量) , 0 ) AS NCJFSL,isNull( sum(年初借方余额) , 0 ) as NCJFYE,isNull( sum(年初贷方数量) , 0 ) as NCDFSL,isNull( sum(年初贷方余额) , 0 ) as NCDFYE FROM 库存余额表 where 年份=" & myMinDate.Value.Year & sTempKMFilter.Replace(" and 日期>='" & myMinDate.Value.ToShortDateString & "' and 日期<='" & myMaxDate.Value.ToShortDateString & "'", "").Replace("仓库", "仓库编号").Replace("科目DM", "科目代码") & " group by 科目代码) as T期末 on kmdm.kmdm=t期末.科目代码 WHERE SFMJ='true' " & sKMFilter & "  ) AS TNCYE where T期末发生.科目代码=TNCYE.科目代码) as TTT" & lbSelectedGN.Items(i).ToString() & ","

                    sSqlOn = sSqlOn & sSqlFileds & "= TTT" & lbSelectedGN.Items(i).ToString() & ".科目代码 and "
                Else
                    Dim sGN As String = lbSelectedGN.Items(i).ToString().Replace("]", "]]")
                    Dim sGNV As String = lbSelectedGN.Items(i).ToString().Replace("'", "''")
                    sSqlGN = sSqlGN & "[" & sGN & "借方数量],[" & sGN & "借方金额],[" & sGN & "贷方数量],[" & sGN & "贷方金额],"
                    sSqlKM = sSqlKM & " (SELECT KMDM as 科目代码,KMMC as 科目名称,[" & sGN & "借方数量],[" & sGN & "借方金额],[" & sGN & "贷方数量],[" & sGN & "贷方金额] from KMDM  LEFT JOIN (SELECT 科目DM,SUM(借方数量) AS [" & sGN & "借方数量],sum(借方金额) as [" & sGN & "借方金额],sum(贷方数量) as [" & sGN & "贷方数量],sum(贷方金额) as [" & sGN & "贷方金额]  FROM 库存表 where 功能名称='" & sGNV & "' " & sTempKMFilter & "   group by 科目DM) as [T" & sGN & "] on kmdm.kmdm=[t" & sGN & "].科目DM WHERE HSLBKC='true' AND SFMJ='true'" & sKMFilter & "  ) as [TTT" & sGN & "],"
                    sSqlOn = sSqlOn & sSqlFileds & "= [TTT" & sGN & "].科目代码 and "
                End If

            End If
        Next i
        ' Each attribute becomes a single column holding that account's 辅助属性值 for the matching
        ' year, joined on account code like the items.
        For i = 0 To lbSelectedFZSX.Items.Count - 1
            Dim sSX As String = lbSelectedFZSX.Items(i).ToString().Replace("]", "]]")
            Dim sSXV As String = lbSelectedFZSX.Items(i).ToString().Replace("'", "''")
            sSqlGN = sSqlGN & "[" & sSX & "],"
            sSqlKM = sSqlKM & " (select KMDM as 科目代码,[" & sSX & "] from KMDM left join (select 科目代码,kmfzsx.NIAN,辅助属性值 as [" & sSX & "] from KMFZSX where KMFZSX.辅助属性名称='" & sSXV & "' ) as [T" & sSX & "] on KMDM.KMDM=[T" & sSX & "].科目代码 AND KMDM.NIAN=[T" & sSX & "].NIAN where  KMDM.HSLBKC='true' AND KMDM.SFMJ='true' " & sKMFilter & " ) AS [TTT" & sSX & "],"
            sSqlOn = sSqlOn & sSqlFileds & "=[TTT" & sSX & "].科目代码 and "
        Next i

        ' With a single derived table there is nothing to join, and sSqlOn is still empty, so the
        ' WHERE clause is left out. Otherwise the last comma and the last five characters (" and
        ' ") are removed.
        If lbSelectedGN.Items.Count + lbSelectedFZSX.Items.Count > 1 Then

            sSqlCase = " select " & sSqlGN.Remove(sSqlGN.Length - 1, 1) & " from " & sSqlKM.Remove(sSqlKM.Length - 1, 1) & " where " & sSqlOn.Remove(sSqlOn.Length - 5, 5)
        Else
            sSqlCase = " select " & sSqlGN.Remove(sSqlGN.Length - 1, 1) & " from " & sSqlKM.Remove(sSqlKM.Length - 1, 1)
        End If
        ' The parent-account query is built the same way from scratch; only the joins and grouping
        ' differ.
        sSqlOn = ""
        For i = 0 To lbSelectedGN.Items.Count - 1
            If i = 0 Then
                ' Parent rows carry isMJKM '0' and use accounts with sfmj='false'.
                If lbSelectedGN.Items(i) = "期初" Then
                    sSqlGN = " '0' as isMJKM,TTT" & lbSelectedGN.Items(i).ToString() & ".科目代码,TTT" & lbSelectedGN.Items(i).ToString() & ".科目名称, " & lbSelectedGN.Items(i).ToString() & "借方数量, " & lbSelectedGN.Items(i).ToString() & "借方金额,  " & lbSelectedGN.Items(i).ToString() & "贷方数量, " & lbSelectedGN.Items(i).ToString() & "贷方金额,"
                    ' charindex(parent, 科目DM)=1 matches stock rows whose code starts with the
                    ' parent code, and the outer GROUP BY sums them. Example: parent 1403 collects
                    ' rows posted to 140301 and 140302. The year-open part is joined on exact
                    ' equality, so it uses only balance rows stored under the parent code itself.
                    sSqlKM = " (SELECT TNCYE.科目代码,TNCYE.科目名称,QCJFSL+ncjfsl-QCDFSL-ncdfsl AS 期初借方数量,QCJFJE+ncjfye-QCDFJE-ncdfye as 期初借方金额,0 as 期初贷方数量,0 as 期初贷方金额 from (select 科目代码,科目名称,sum(qcjfsl) as QCJFSL,SUM(QCJFJE) AS QCJFJE,SUM(QCDFSL) AS QCDFSL,SUM(QCDFJE) AS QCDFJE from (SELECT KMDM as 科目代码,KMMC as 科目名称,QCJFSL,QCJFJE,QCDFSL,QCDFJE from KMDM LEFT JOIN (SELECT 科目DM,isNull( SUM(借方数量) , 0 ) AS QCJFSL,isNull( sum(借方金额) , 0 ) as QCJFJE,isNull( sum(贷方数量) , 0 ) as QCDFSL,isNull( sum(贷方金额) , 0 ) as QCDFJE FROM 库存表 where 年份=" & myMinDate.Value.Year & sTempKMFilter.Replace(" and 日期>='" & myMinDate.Value.ToShortDateString & "' and 日期<='" & myMaxDate.Value.ToShortDateString & "'", " and 日期<'" & myMinDate.Value.ToShortDateString & "'") & " group by 科目DM) as T期初 on (charindex(kmdm.kmdm,T期初.科目DM)=1) WHERE HSLBKC='true' AND sfmj='false' " & sKMFilter & "  ) as tempT1 group by 科目代码,科目名称) as T期初发生,(select 科目代码,科目名称,sum(NCJFSL) AS NCJFSL ,SUM(NCJFYE) AS NCJFYE,SUM(NCDFSL) AS NCDFSL,SUM(NCDFYE) AS NCDFYE from (SELECT KMDM as 科目代码,KMMC as 科目名称,NCJFSL,NCJFYE,NCDFSL,NCDFYE from KMDM LEFT JOIN (SELECT 科目代码,isNull( SUM(年初借方数量) , 0 ) AS NCJFSL,isNull( sum(年初借方余额) , 0 ) as NCJFYE,isNull( sum(年初贷方数量) , 0 ) as NCDFSL,isNull( sum(年初贷方余额) , 0 ) as NCDFYE FROM 库存余额表 where 年份=" & myMinDate.Value.Year & sTempKMFilter.Replace(" and 日期>='" & myMinDate.Value.ToShortDateString & "' and 日期<='" & myMaxDate.Value.ToShortDateString & "'", "").Replace("仓库", "仓库编号").Replace("科目DM", "科目代码") & " group by 科目代码) as T期初 on (T期初.科目代码=kmdm.kmdm) WHERE sfmj='false' " & sKMFilter & "  )  as tempT2 group by 科目代码,科目名称) AS TNCYE where T期初发生.科目代码=TNCYE.科目代码) as TTT" & lbSelectedGN.Items(i).ToString() & ","
                    sSqlFileds = "TTT" & lbSelectedGN.Items(i).ToString() & ".科目代码"
                ElseIf lbSelectedGN.Items(i) = "期末" Then
                    sSqlGN = " '0' as isMJKM,TTT" & lbSelectedGN.Items(i).ToString() & ".科目代码,TTT" & lbSelectedGN.Items(i).ToString() & ".科目名称, " & lbSelectedGN.Items(i).ToString() & "借方数量, " & lbSelectedGN.Items(i).ToString() & "借方金额,  " & lbSelectedGN.Items(i).ToString() & "贷方数量, " & lbSelectedGN.Items(i).ToString() & "贷方金额,"
                    sSqlKM = " (SELECT TNCYE.科目代码,TNCYE.科目名称,QCJFSL+ncjfsl-QCDFSL-ncdfsl AS 期末借方数量,QCJFJE+ncjfye-QCDFJE-ncdfye as 期末借方金额,0 as 期末贷方数量,0 as 期末贷方金额 from (select 科目代码,科目名称,sum(qcjfsl) as QCJFSL,SUM(QCJFJE) AS QCJFJE,SUM(QCDFSL) AS QCDFSL,SUM(QCDFJE) AS QCDFJE from (SELECT KMDM as 科目代码,KMMC as 科目名称,QCJFSL,QCJFJE,QCDFSL,QCDFJE from KMDM LEFT JOIN (SELECT 科目DM,isNull( SUM(借方数量) , 0 ) AS QCJFSL,isNull( sum(借方金额) , 0 ) as QCJFJE,isNull( sum(贷方数量) , 0 ) as QCDFSL,isNull( sum(贷方金额) , 0 ) as QCDFJE FROM 库存表 where 年份>=" & myMinDate.Value.Year & sTempKMFilter.Replace(" and 日期>='" & myMinDate.Value.ToShortDateString & "' and 日期<='" & myMaxDate.Value.ToShortDateString & "'", " and 日期<='" & myMaxDate.Value.ToShortDateString & "'") & " group by 科目DM) as T期末 on (charindex(kmdm.kmdm,t期末.科目DM)=1) WHERE HSLBKC='true' AND sfmj='false' " & sKMFilter & "  )  as tempT3 group by 科目代码,科目名称) as T期末发生,(select 科目代码,科目名称,sum(NCJFSL) AS NCJFSL ,SUM(NCJFYE) AS NCJFYE,SUM(NCDFSL) AS NCDFSL,SUM(NCDFYE) AS NCDFYE from (SELECT KMDM as 科目代码,KMMC as 科目名称,NCJFSL,NCJFYE,NCDFSL,NCDFYE from KMDM LEFT JOIN (SELECT 科目代码,isNull( SUM(年初借方数量) , 0 ) AS NCJFSL,isNull( sum(年初借方余额) , 0 ) as NCJFYE,isNull( sum(年初贷方数量) , 0 ) as NCDFSL,isNull( sum(年初贷方余额) , 0 ) as NCDFYE FROM 库存余额表 where 年份=" & myMinDate.Value.Year & sTempKMFilter.Replace(" and 日期>='" & myMinDate.Value.ToShortDateString & "' and 日期<='" & myMaxDate.Value.ToShortDateString & "'", "").Replace("仓库", "仓库编号").Replace("科目DM", "科目代码") & " group by 科目代码) as T期末 on (t期末.科目代码=kmdm.kmdm) WHERE sfmj='false' " & sKMFilter & "  )  as tempT4  group by 科目代码,科目名称) AS TNCYE where T期末发生.科目代码=TNCYE.科目代码) as TTT" & lbSelectedGN.Items(i).ToString() & ","
                    sSqlFileds = "TTT" & lbSelectedGN.Items(i).ToString() & ".科目代码"
                Else
                    Dim sGN As String = lbSelectedGN.Items(i).ToString().Replace("]", "]]")
                    Dim sGNV As String = lbSelectedGN.Items(i).ToString().Replace("'", "''")
                    sSqlGN = " '0' as isMJKM,[TTT" & sGN & "].科目代码,[TTT" & sGN & "].科目名称, [" & sGN & "借方数量], [" & sGN & "借方金额],  [" & sGN & "贷方数量], [" & sGN & "贷方金额],"
                    ' Function movements are rolled up by code prefix in the same way and summed
                    ' per parent code and name.
                    sSqlKM = " (SELECT KMDM as 科目代码,KMMC as 科目名称,sum([" & sGN & "借方数量]) as [" & sGN & "借方数量],sum([" & sGN & "借方金额]) as [" & sGN & "借方金额],sum([" & sGN & "贷方数量]) as [" & sGN & "贷方数量],sum([" & sGN & "贷方金额]) as [" & sGN & "贷方金额] from KMDM  LEFT JOIN (SELECT 科目DM,SUM(借方数量) AS [" & sGN & "借方数量],sum(借方金额) as [" & sGN & "借方金额],sum(贷方数量) as [" & sGN & "贷方数量],sum(贷方金额) as [" & sGN & "贷方金额]  FROM 库存表 where 功能名称='" & sGNV & "' " & sTempKMFilter & "   group by 科目DM) as [T" & sGN & "] on (charindex(kmdm.kmdm,[t" & sGN & "].科目DM)=1)  WHERE HSLBKC='true' AND sfmj='false'" & sKMFilter & " group by kmdm,kmmc) as [TTT" & sGN & "],"
                    sSqlFileds = "[TTT" & sGN & "].科目代码"
                End If

            Else
                If lbSelectedGN.Items(i) = "期初" Then
                    sSqlGN = sSqlGN & lbSelectedGN.Items(i).ToString() & "借方数量, " & lbSelectedGN.Items(i).ToString() & "借方金额,  " & lbSelectedGN.Items(i).ToString() & "贷方数量, " & lbSelectedGN.Items(i).ToString() & "贷方金额,"
                    sSqlKM = sSqlKM & " (SELECT TNCYE.科目代码,TNCYE.科目名称,QCJFSL+ncjfsl-QCDFSL-ncdfsl AS 期初借方数量,QCJFJE+ncjfye-QCDFJE-ncdfye as 期初借方金额,0 as 期初贷方数量,0 as 期初贷方金额 from (select 科目代码,科目名称,sum(qcjfsl) as QCJFSL,SUM(QCJFJE) AS QCJFJE,SUM(QCDFSL) AS QCDFSL,SUM(QCDFJE) AS QCDFJE from (SELECT KMDM as 科目代码,KMMC as 科目名称,QCJFSL,QCJFJE,QCDFSL,QCDFJE from KMDM LEFT JOIN (SELECT 科目DM,isNull( SUM(借方数量) , 0 ) AS QCJFSL,isNull( sum(借方金额) , 0 ) as QCJFJE,isNull( sum(贷方数量) , 0 ) as QCDFSL,isNull( sum(贷方金额) , 0 ) as QCDFJE FROM 库存表 where 年份=" & myMinDate.Value.Year & sTempKMFilter.Replace(" and 日期>='" & myMinDate.Value.ToShortDateString & "' and 日期<='" & myMaxDate.Value.ToShortDateString & "'", " and 日期<'" & myMinDate.Value.ToShortDateString & "'") & " group by 科目DM) as T期初 on (charindex(kmdm.kmdm,t" & lbSelectedGN.Items(i).ToString() & ".科目DM)=1) WHERE HSLBKC='true' AND sfmj='false' " & sKMFilter & "  )  as tempT5 group by 科目代码,科目名称) as T期初发生,(select 科目代码,科目名称,sum(NCJFSL) AS NCJFSL ,SUM(NCJFYE) AS NCJFYE,SUM(NCDFSL) AS NCDFSL,SUM(NCDFYE) AS NCDFYE from (SELECT KMDM as 科目代码,KMMC as 科目名称,NCJFSL,NCJFYE,NCDFSL,NCDFYE from KMDM LEFT JOIN (SELECT 科目代码,isNull( SUM(年初借方数量) , 0 ) AS NCJFSL,isNull( sum(年初借方余额) , 0 ) as NCJFYE,isNull( sum(年初贷方数量) , 0 ) as NCDFSL,isNull( sum(年初贷方余额) , 0 ) as NCDFYE FROM 库存余额表 where 年份=" & myMinDate.Value.Year & sTempKMFilter.Replace(" and 日期>='" & myMinDate.Value.ToShortDateString & "' and 日期<='" & myMaxDate.Value.ToShortDateString & "'", "").Replace("仓库", "仓库编号").Replace("科目DM", "科目代码") & " group by 科目代码) as T期初 on (t" & lbSelectedGN.Items(i).ToString() & ".科目代码=kmdm.kmdm) WHERE sfmj='false' " & sKMFilter & "  )  as tempT6 group by 科目代码,科目名称) AS TNCYE where T期初发生.科目代码=TNCYE.科目代码) as TTT" & lbSelectedGN.Items(i).ToString() & ","
                    sSqlOn = sSqlOn & sSqlFileds & "= TTT" & lbSelectedGN.Items(i).ToString() & ".科目代码 and "
                ElseIf lbSelectedGN.Items(i) = "期末" Then
                    sSqlGN = sSqlGN & lbSelectedGN.Items(i).ToString() & "借方数量, " & lbSelectedGN.Items(i).ToString() & "借方金额,  " & lbSelectedGN.Items(i).ToString() & "贷方数量, " & lbSelectedGN.Items(i).ToString() & "贷方金额,"
                    sSqlKM = sSqlKM & " (SELECT TNCYE.科目代码,TNCYE.科目名称,QCJFSL+ncjfsl-QCDFSL-ncdfsl AS 期末借方数量,QCJFJE+ncjfye-QCDFJE-ncdfye as 期末借方金额,0 as 期末贷方数量,0 as 期末贷方金额 from (select 科目代码,科目名称,sum(qcjfsl) as QCJFSL,SUM(QCJFJE) AS QCJFJE,SUM(QCDFSL) AS QCDFSL,SUM(QCDFJE) AS QCDFJE from (SELECT KMDM as 科目代码,KMMC as 科目名称,QCJFSL,QCJFJE,QCDFSL,QCDFJE from KMDM LEFT JOIN (SELECT 科目DM,isNull( SUM(借方数量) , 0 ) AS QCJFSL,isNull( sum(借方金额) , 0 ) as QCJFJE,isNull( sum(贷方数量) , 0 ) as QCDFSL,isNull( sum(贷方金额) , 0 ) as QCDFJE FROM 库存表 where 年份>=" & myMinDate.Value.Year & sTempKMFilter.Replace(" and 日期>='" & myMinDate.Value.ToShortDateString & "' and 日期<='" & myMaxDate.Value.ToShortDateString & "'", " and 日期<='" & myMaxDate.Value.ToShortDateString & "'") & " group by 科目DM) as T期末 on (charindex(kmdm.kmdm,t" & lbSelectedGN.Items(i).ToString() & ".科目DM)=1) WHERE HSLBKC='true' AND sfmj='false' " & sKMFilter & "  )  as tempT7 group by 科目代码,科目名称) as T期末发生,(select 科目代码,科目名称,sum(NCJFSL) AS NCJFSL ,SUM(NCJFYE) AS NCJFYE,SUM(NCDFSL) AS NCDFSL,SUM(NCDFYE) AS NCDFYE from (SELECT KMDM as 科目代码,KMMC as 科目名称,NCJFSL,NCJFYE,NCDFSL,NCDFYE from KMDM LEFT JOIN (SELECT 科目代码,isNull( SUM(年初借方数量) , 0 ) AS NCJFSL,isNull( sum(年初借方余额) , 0 ) as NCJFYE,isNull( sum(年初贷方数量) , 0 ) as NCDFSL,isNull( sum(年初贷方余额) , 0 ) as NCDFYE FROM 库存余额表 where 年份=" & myMinDate.Value.Year & sTempKMFilter.Replace(" and 日期>='" & myMinDate.Value.ToShortDateString & "' and 日期<='" & myMaxDate.Value.ToShortDateString & "'", "").Replace("仓库", "仓库编号").Replace("科目DM", "科目代码") & " group by 科目代码) as T期末 on (t" & lbSelectedGN.Items(i).ToString() & ".科目代码=kmdm.kmdm) WHERE sfmj='false' " & sKMFilter & "  )  as tempT8 group by 科目代码,科目名称) AS TNCYE where T期末发生.科目代码=TNCYE.科目代码) as TTT" & lbSelectedGN.Items(i).ToString() & ","
                    sSqlOn = sSqlOn & sSqlFileds & "= TTT" & lbSelectedGN.Items(i).ToString() & ".科目代码 and "
                Else
                    Dim sGN As String = lbSelectedGN.Items(i).ToString().Replace("]", "]]")
                    Dim sGNV As String = lbSelectedGN.Items(i).ToString().Replace("'", "''")
                    sSqlGN = sSqlGN & "[" & sGN & "借方数量], [" & sGN & "借方金额],  [" & sGN & "贷方数量], [" & sGN & "贷方金额],"
                    sSqlKM = sSqlKM & " (SELECT KMDM as 科目代码,KMMC as 科目名称,sum([" & sGN & "借方数量]) as [" & sGN & "借方数量],sum([" & sGN & "借方金额]) as [" & sGN & "借方金额],sum([" & sGN & "贷方数量]) as [" & sGN & "贷方数量],sum([" & sGN & "贷方金额]) as [" & sGN & "贷方金额] from KMDM  LEFT JOIN (SELECT 科目DM,SUM(借方数量) AS [" & sGN & "借方数量],sum(借方金额) as [" & sGN & "借方金额],sum(贷方数量) as [" & sGN & "贷方数量],sum(贷方金额) as [" & sGN & "贷方金额]  FROM 库存表 where 功能名称='" & sGNV & "' " & sTempKMFilter & "   group by 科目DM) as [T" & sGN & "] on (charindex(kmdm.kmdm,[t" & sGN & "].科目DM)=1)  WHERE HSLBKC='true' AND sfmj='false'" & sKMFilter & " group by kmdm,kmmc) as [TTT" & sGN & "],"
                    sSqlOn = sSqlOn & sSqlFileds & "= [TTT" & sGN & "].科目代码 and "
                End If

            End If
        Next i
        ' Attribute values are looked up for parent accounts directly, without any roll-up.
        For i = 0 To lbSelectedFZSX.Items.Count - 1
            Dim sSX As String = lbSelectedFZSX.Items(i).ToString().Replace("]", "]]")
            Dim sSXV As String = lbSelectedFZSX.Items(i).ToString().Replace("'", "''")
            sSqlGN = sSqlGN & "[" & sSX & "],"
            sSqlKM = sSqlKM & " (select KMDM as 科目代码,[" & sSX & "] from KMDM left join (select 科目代码,kmfzsx.NIAN,辅助属性值 as [" & sSX & "] from KMFZSX where KMFZSX.辅助属性名称='" & sSXV & "' ) as [T" & sSX & "] on KMDM.KMDM=[T" & sSX & "].科目代码 AND KMDM.NIAN=[T" & sSX & "].NIAN where  KMDM.HSLBKC='true' AND KMDM.sfmj='false' " & sKMFilter & " ) AS [TTT" & sSX & "],"
            sSqlOn = sSqlOn & sSqlFileds & "=[TTT" & sSX & "].科目代码 and "
        Next i

        If lbSelectedGN.Items.Count + lbSelectedFZSX.Items.Count > 1 Then

            sSqlFMJKM = " select " & sSqlGN.Remove(sSqlGN.Length - 1, 1) & " from " & sSqlKM.Remove(sSqlKM.Length - 1, 1) & " where " & sSqlOn.Remove(sSqlOn.Length - 5, 5)
        Else
            sSqlFMJKM = " select " & sSqlGN.Remove(sSqlGN.Length - 1, 1) & " from " & sSqlKM.Remove(sSqlKM.Length - 1, 1)
        End If

        ' Both statements go to FillGNdgv; the subtotal and amount checkboxes are read here, at
        ' query time.
        FillGNdgv(sSqlCase, sSqlFMJKM, sTempKMFilter, sKMFilter, myXJKM.Checked, cbJinE.Checked)

        Return True

    End Function
    ''' <summary>
    ''' Runs the leaf-account and parent-account queries and appends a totals row. It then applies the sub-account
    ''' filter, blanks zeros and optionally hides amount columns.
    ''' </summary>
    Private Sub FillGNdgv(ByVal sSqlMJKM As String, ByVal sSqlFMJKM As String, ByVal sCaseFSE As String, ByVal sCaseKM As String, ByVal bXSXJKM As Boolean, ByVal bXSJE As Boolean)
        Dim mRead As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim ds As DataSet

        ' Merge matches columns by name, so parent rows are appended beneath the leaf rows in the
        ' same columns.
        ds = mRead.Reader(sSqlMJKM)
        ds.Tables(0).Merge(mRead.Reader(sSqlFMJKM).Tables(0))
        Dim dr As DataRow
        ' The totals row is added empty; its isMJKM is null, so the leaf-only filter below also
        ' keeps it out of its own sums.
        dr = ds.Tables(0).NewRow
        ds.Tables(0).Rows.Add(dr)

        Dim dv As New DataView

        dv = ds.Tables(0).DefaultView
        ' Only leaf rows are summed, because parent rows already contain their children's amounts
        ' and would count them twice.
        dv.RowFilter = " isMJKM='1'"
        Dim i, j As Integer
        Dim iRow, iCol As Int16
        Dim dPrice As Decimal
        ' Columns 0 to 2 are isMJKM, code and name, and each item adds four. With two items, j
        ' runs from 3 to 10. Attribute columns come after these and are not totalled.
        For j = 3 To lbSelectedGN.Items.Count * 4 + 2
            dPrice = 0
            For i = 0 To dv.Count - 1
                If IsDBNull(dv(i)(j)) Then
                    Continue For
                Else
                    dPrice = dPrice + dv(i)(j)
                End If

            Next i
            ' Null cells are skipped, so accounts with no movement add nothing to the total.
            ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1)(j) = dPrice
        Next j
        ' Labels the totals row in the code column and blanks the name column.
        ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1)(1) = "合计"
        ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1)(2) = ""
        ' Removing the marker column shifts every later column left by one; the amount-hiding loop
        ' below counts on the new positions.
        ds.Tables(0).Columns.Remove("isMJKM")
        dv = ds.Tables(0).DefaultView
        Dim sFilter = ""
        Dim nameLen As Integer
        ' When sub-accounts are not wanted, only codes no longer than the longer range bound are
        ' kept. Example: bounds "1403" and "140599" give length 6, so a 6-character code stays and
        ' an 8-character code is hidden. The totals row is kept by its short code or its label.
        If bXSXJKM <> True Then
            If myMinKM.Text.Length > myMaxKM.Text.Length Then
                nameLen = myMinKM.Text.Length
            Else
                nameLen = myMaxKM.Text.Length
            End If
            sFilter = " (len(科目代码) <= " & nameLen & " or 科目名称='合计')"

        End If
        dv.RowFilter = sFilter
        ' Sorting by code as text places each parent directly before its sub-accounts.
        dv.Sort = "科目代码"

        Me.dgv.DataSource = dv
        ' Zeros are shown as blank cells. Column 2 is now the first value column, text columns are
        ' skipped, and edits made through the view change the underlying table.
        For iRow = 0 To dv.Count - 1
            For iCol = 2 To ds.Tables(0).Columns.Count - 1
                If ds.Tables(0).Columns(iCol).DataType.Name = "String" Then
                    Continue For
                End If
                If IsDBNull(dv(iRow)(iCol)) = True Then
                    Continue For
                End If
                If dv(iRow)(iCol).ToString = "" OrElse dv(iRow)(iCol) = 0 Then
                    dv(iRow)(iCol) = DBNull.Value
                End If
            Next iCol
        Next iRow
        ' After the marker column is removed, item amounts sit at odd positions. With two items,
        ' columns 3, 5, 7 and 9 (the debit and credit amounts) are hidden, leaving only quantities
        ' on view.
        If bXSJE = True Then
            For j = 3 To lbSelectedGN.Items.Count * 4 + 1 Step 2
                dgv.Columns(j).Visible = False
            Next

        End If
    End Sub
    ''' <summary>
    ''' Moving an item takes it out of the source list, so the same item cannot be selected twice.
    ''' Order of selection decides column order and which item is the join anchor.
    ''' </summary>
    Private Sub lbGongNeng_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbGongNeng.DoubleClick, btnAddSelected.Click

        If lbGongNeng.SelectedIndex < 0 Then Exit Sub
        lbSelectedGN.Items.Add(lbGongNeng.SelectedItem)
        lbGongNeng.Items.Remove(lbGongNeng.SelectedItem)
        ' The selection no longer matches the grid, so saving waits for the next query.
        btnSave.Enabled = False
    End Sub
    ''' <summary>
    ''' Returns an item to the source list at its end, not to its former position.
    ''' </summary>
    Private Sub lbSelectedGN_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbSelectedGN.DoubleClick, btnRemoveSelect.Click

        If lbSelectedGN.SelectedIndex < 0 Then Exit Sub
        lbGongNeng.Items.Add(lbSelectedGN.SelectedItem)
        lbSelectedGN.Items.Remove(lbSelectedGN.SelectedItem)
        btnSave.Enabled = False
    End Sub
    ''' <summary>
    ''' Appends every remaining item in list order, then empties the source.
    ''' </summary>
    Private Sub btnAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAll.Click

        Dim i As Integer
        For i = 0 To lbGongNeng.Items.Count - 1

            lbSelectedGN.Items.Add(lbGongNeng.Items(i))
        Next
        lbGongNeng.Items.Clear()
        btnSave.Enabled = False

    End Sub


    ''' <summary>
    ''' Moves every selected item back in selected order, then empties the selection.
    ''' </summary>
    Private Sub btnRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveAll.Click

        Dim i As Integer
        For i = 0 To lbSelectedGN.Items.Count - 1

            lbGongNeng.Items.Add(lbSelectedGN.Items(i))
        Next
        lbSelectedGN.Items.Clear()
    End Sub
    ''' <summary>
    ''' cbCangKu holds names and cbCangKuID holds IDs at matching indexes. Index 0 is "all
    ''' warehouses" with ID 0, followed by warehouses ordered by name.
    ''' </summary>
    Private Sub FillCangKu()
        Dim mRead As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim ds As New DataSet
        ds = mRead.Reader("select ID,Name,ShuoMing from CangkuInfo order by Name")
        Me.cbCangKu.Items.Add("所有仓库")
        cbCangKuID.Items.Add(0)
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            cbCangKu.Items.Add(ds.Tables(0).Rows(i)(1).ToString)
            cbCangKuID.Items.Add(ds.Tables(0).Rows(i)(0))
        Next
        If cbCangKu.Items.Count > 0 Then
            cbCangKu.SelectedIndex = 0
        End If

    End Sub
    ''' <summary>
    ''' Mirrors the name combo's index onto the ID combo, which gnCX and btnSave read.
    ''' </summary>
    Private Sub cbCangKu_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbCangKu.SelectedIndexChanged, cbDYKM.SelectedIndexChanged

        If IsNothing(cbCangKu.SelectedIndex) = False Then cbCangKuID.SelectedIndex = cbCangKu.SelectedIndex


        ' The exclusion checkboxes only matter when all warehouses are chosen, so they are
        ' disabled for a single warehouse.
        If cbCangKu.SelectedIndex = 0 Then
            myWCK.Enabled = True
            myFPK.Enabled = True
        Else
            myWCK.Enabled = False
            myFPK.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Any typing makes the box's content unchecked again, so the next Validating pass checks it.
    ''' </summary>
    Private Sub myKMDM_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles myMinKM.KeyUp, myMaxKM.KeyUp
        bValided = False
    End Sub
    ''' <summary>
    ''' A right click opens the account picker directly, whatever the box holds.
    ''' </summary>
    Private Sub myKMDM_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles myMinKM.MouseDown, myMaxKM.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            getKMDM(sender)
        End If
    End Sub

    ''' <summary>
    ''' An empty box is accepted as is. A code that FKF.YanZhengKMDM rejects opens the picker,
    ''' prefilled with the typed text.
    ''' </summary>
    Private Sub myKMDM_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles myMinKM.Validating, myMaxKM.Validating
        If bValided = True Then Exit Sub
        If CType(sender, TextBox).Text = "" Then

        ElseIf FKF.FKF.YanZhengKMDM(CType(sender, TextBox).Text) = False Then
            getKMDM(sender)
        End If
    End Sub
    ''' <summary>
    ''' Opens the inventory-account picker with the box's text as search key, writes the result back
    ''' into that box, and sets bValided so the value is not checked again.
    ''' </summary>
    Private Sub getKMDM(ByVal sender As Object)
        Dim FrmKMDM As New WELVIREN.FKXKM("HSLBKC='true'", False, True)
        FrmKMDM.sKey = CType(sender, TextBox).Text
        FrmKMDM.ShowDialog()
        CType(sender, TextBox).Text = FKF.FKF.getKMDMfromQM(FrmKMDM.myKM.sKMDM, " ")
        bValided = True
    End Sub

    ''' <summary>
    ''' Moves an attribute into the query selection; its position there sets its column order.
    ''' </summary>
    Private Sub lbFZSX_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbFZSX.DoubleClick
        If lbFZSX.SelectedIndex < 0 Then Exit Sub
        lbSelectedFZSX.Items.Add(lbFZSX.SelectedItem.ToString)
        lbFZSX.Items.Remove(lbFZSX.SelectedItem)
        btnSave.Enabled = False
    End Sub

    ''' <summary>
    ''' Returns an attribute to the available list and disables saving until the query runs again.
    ''' </summary>
    Private Sub lbSelectedFZSX_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbSelectedFZSX.DoubleClick
        If lbSelectedFZSX.SelectedIndex < 0 Then Exit Sub
        lbFZSX.Items.Add(lbSelectedFZSX.SelectedItem.ToString)
        lbSelectedFZSX.Items.Remove(lbSelectedFZSX.SelectedItem)
        btnSave.Enabled = False
    End Sub


    ''' <summary>
    ''' Saves the leaf-account query as a named report. The date, year and period conditions are
    ''' written as literal tokens, so the stored text carries no fixed dates.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If lbSelectedGN.Items.Count = 0 Then Exit Sub
        ' Uses the write connection, since this handler inserts and deletes ZDYBB rows.
        Dim mRead As New MDBReadWrite.MDBReadWrite(myselfG.asasW)

        Dim sSqlKM As String = ""
        Dim sSqlGN As String = ""
        Dim sSqlCase As String
        Dim sSqlFMJKM As String
        Dim sSqlOn As String
        Dim sSqlFileds As String
        Dim sBBName As String
        Dim sBBShuoMin As String
        Dim sLieSetup As String
        sSqlOn = ""
        sSqlFileds = ""
        Dim i, k As Integer
        Dim dsCK As DataSet
        Dim sTempFilter As String
        ' No date clause is built here, unlike gnCX; the subqueries instead carry tokens such as
        ' FK_QCQM_QC_YHDYCASE where date conditions go.
        sTempFilter = ""
        If cbCangKuID.SelectedIndex = 0 Then
            If myWCK.Checked = True Then
                dsCK = mRead.Reader("select ID from CangKuInfo where shuoming='外存库' ")
                For k = 0 To dsCK.Tables(0).Rows.Count - 1
                    sTempFilter = sTempFilter & " and 仓库<>" & dsCK.Tables(0).Rows(k)(0)
                Next
            End If
            If myFPK.Checked = True Then
                dsCK = mRead.Reader("select ID from CangKuInfo where shuoming='废品库' ")
                For k = 0 To dsCK.Tables(0).Rows.Count - 1
                    sTempFilter = sTempFilter & " and 仓库<>" & dsCK.Tables(0).Rows(k)(0)
                Next

            End If
        Else
            sTempFilter = " and  仓库=" & cbCangKuID.SelectedItem.ToString
        End If
        If cbDYKM.SelectedIndex > 0 Then
            sTempFilter = sTempFilter & " and 对应科目='" & cbDYKM.SelectedItem.ToString.Replace("'", "''") & "'"
        End If
        Dim sKMFilter As String
        ' The year in the account filter is the literal token FK_QCQM_YHDYKMDMNFCASE instead of a
        ' number; the code range is the same as in gnCX.
        sKMFilter = " and KMDM.Nian= FK_QCQM_YHDYKMDMNFCASE  and KMDM.KMDM >= '" & myMinKM.Text.Replace("'", "''") & "' and KMDM.KMDM < '" & CInt(myMaxKM.Text) + 1 & "' "
        Dim sTempKMFilter As String
        sTempKMFilter = sTempFilter & " and 科目DM >= '" & myMinKM.Text.Replace("'", "''") & "' and  科目DM < '" & CInt(myMaxKM.Text) + 1 & "' "

        For i = 0 To lbSelectedGN.Items.Count - 1
            If i = 0 Then
                If lbSelectedGN.Items(i) = "期初" Then
                    sSqlGN = " '1' as isMJKM,TTT" & lbSelectedGN.Items(i).ToString() & ".科目代码,TTT" & lbSelectedGN.Items(i).ToString() & ".科目名称," & lbSelectedGN.Items(i).ToString() & "借方数量," & lbSelectedGN.Items(i).ToString() & "借方金额," & lbSelectedGN.Items(i).ToString() & "贷方数量," & lbSelectedGN.Items(i).ToString() & "贷方金额,"
                    ' Opening and closing subqueries both use FK_QCQM_QC_YHDYNFCASE for the
                    ' balance table; the movement table gets FK_QCQM_QC_YHDYCASE for opening and
                    ' FK_QCQM_QM_YHDYCASE for closing.
                    sSqlKM = " (SELECT TNCYE.科目代码,TNCYE.科目名称,QCJFSL+ncjfsl-QCDFSL-ncdfsl AS 期初借方数量,QCJFJE+ncjfye-QCDFJE-ncdfye as 期初借方金额,0 as 期初贷方数量,0 as 期初贷方金额 from (SELECT KMDM as 科目代码,KMMC as 科目名称,isnull(QCJFSL,0) as QCJFSL,isnull(QCJFJE,0) as QCJFJE,isnull(QCDFSL,0) as QCDFSL,isnull(QCDFJE,0) as QCDFJE from KMDM LEFT JOIN (SELECT 科目DM,isNull( SUM(借方数量) , 0 ) AS QCJFSL,isNull( sum(借方金额) , 0 ) as QCJFJE,isNull( sum(贷方数量) , 0 ) as QCDFSL,isNull( sum(贷方金额) , 0 ) as QCDFJE FROM 库存表 where 1=1 " & sTempKMFilter & " FK_QCQM_QC_YHDYCASE group by 科目DM) as T期初 on kmdm.kmdm=t期初.科目DM WHERE HSLBKC='true' AND SFMJ='true' " & sKMFilter & "  ) as T期初发生,(SELECT KMDM as 科目代码,KMMC as 科目名称,NCJFSL,NCJFYE,NCDFSL,NCDFYE from KMDM LEFT JOIN (SELECT 科目代码,isNull( SUM(年初借方数量) , 0 ) AS NCJFSL,isNull( sum(年初借方余额) , 0 ) as NCJFYE,isNull( sum(年初贷方数量) , 0 ) as NCDFSL,isNull( sum(年初贷方余额) , 0 ) as NCDFYE FROM 库存余额表 where 1=1 " & sTempKMFilter.Replace("仓库", "仓库编号").Replace("科目DM", "科目代码") & " FK_QCQM_QC_YHDYNFCASE group by 科目代码) as T期初 on kmdm.kmdm=t期初.科目代码 WHERE SFMJ='true' " & sKMFilter & "  ) AS TNCYE where T期初发生.科目代码=TNCYE.科目代码) as TTT" & lbSelectedGN.Items(i).ToString() & ","
                    sSqlFileds = "TTT" & lbSelectedGN.Items(i).ToString() & ".科目代码"
                ElseIf lbSelectedGN.Items(i) = "期末" Then
                    sSqlGN = " '1' as isMJKM,TTT" & lbSelectedGN.Items(i).ToString() & ".科目代码,TTT" & lbSelectedGN.Items(i).ToString() & ".科目名称," & lbSelectedGN.Items(i).ToString() & "借方数量," & lbSelectedGN.Items(i).ToString() & "借方金额," & lbSelectedGN.Items(i).ToString() & "贷方数量," & lbSelectedGN.Items(i).ToString() & "贷方金额,"
                    sSqlKM = " (SELECT TNCYE.科目代码,TNCYE.科目名称,QCJFSL+ncjfsl-QCDFSL-ncdfsl AS 期末借方数量,QCJFJE+ncjfye-QCDFJE-ncdfye as 期末借方金额,0 as 期末贷方数量,0 as 期末贷方金额 from (SELECT KMDM as 科目代码,KMMC as 科目名称,isnull(QCJFSL,0) as QCJFSL,isnull(QCJFJE,0) as QCJFJE,isnull(QCDFSL,0) as QCDFSL,isnull(QCDFJE,0) as QCDFJE from KMDM LEFT JOIN (SELECT 科目DM,isNull( SUM(借方数量) , 0 ) AS QCJFSL,isNull( sum(借方金额) , 0 ) as QCJFJE,isNull( sum(贷方数量) , 0 ) as QCDFSL,isNull( sum(贷方金额) , 0 ) as QCDFJE FROM 库存表 where 1=1 " & sTempKMFilter & " FK_QCQM_QM_YHDYCASE group by 科目DM) as T期末 on kmdm.kmdm=t期末.科目DM WHERE HSLBKC='true' AND SFMJ='true' " & sKMFilter & "  ) as T期末发生,(SELECT KMDM as 科目代码,KMMC as 科目名称,NCJFSL,NCJFYE,NCDFSL,NCDFYE from KMDM LEFT JOIN (SELECT 科目代码,isNull( SUM(年初借方数量) , 0 ) AS NCJFSL,isNull( sum(年初借方余额) , 0 ) as NCJFYE,isNull( sum(年初贷方数量) , 0 ) as NCDFSL,isNull( sum(年初贷方余额) , 0 ) as NCDFYE FROM 库存余额表 where 1=1 " & sTempKMFilter.Replace("仓库", "仓库编号").Replace("科目DM", "科目代码") & " FK_QCQM_QC_YHDYNFCASE group by 科目代码) as T期末 on kmdm.kmdm=t期末.科目代码 WHERE SFMJ='true' " & sKMFilter & "  ) AS TNCYE where T期末发生.科目代码=TNCYE.科目代码) as TTT" & lbSelectedGN.Items(i).ToString() & ","
                    sSqlFileds = "TTT" & lbSelectedGN.Items(i).ToString() & ".科目代码"
                Else
                    Dim sGN As String = lbSelectedGN.Items(i).ToString().Replace("]", "]]")
                    Dim sGNV As String = lbSelectedGN.Items(i).ToString().Replace("'", "''")
                    sSqlGN = " '1' as isMJKM,[TTT" & sGN & "].科目代码,[TTT" & sGN & "].科目名称,[" & sGN & "借方数量],[" & sGN & "借方金额],[" & sGN & "贷方数量],[" & sGN & "贷方金额],"
                    sSqlKM = " (SELECT KMDM as 科目代码,KMMC as 科目名称,[" & sGN & "借方数量],[" & sGN & "借方金额],[" & sGN & "贷方数量],[" & sGN & "贷方金额] from KMDM  LEFT JOIN (SELECT 科目DM,SUM(借方数量) AS [" & sGN & "借方数量],sum(借方金额) as [" & sGN & "借方金额],sum(贷方数量) as [" & sGN & "贷方数量],sum(贷方金额) as [" & sGN & "贷方金额]  FROM 库存表 where 功能名称='" & sGNV & "' " & sTempKMFilter & " FK_YHDYCASE  group by 科目DM) as [T" & sGN & "] on kmdm.kmdm=[t" & sGN & "].科目DM WHERE HSLBKC='true' AND SFMJ='true'" & sKMFilter & "  ) as [TTT" & sGN & "],"
                    sSqlFileds = "[TTT" & sGN & "].科目代码"
                End If
            Else
                If lbSelectedGN.Items(i) = "期初" Then
                    sSqlGN = sSqlGN & lbSelectedGN.Items(i).ToString() & "借方数量," & lbSelectedGN.Items(i).ToString() & "借方金额," & lbSelectedGN.Items(i).ToString() & "贷方数量," & lbSelectedGN.Items(i).ToString() & "贷方金额,"
                    sSqlKM = sSqlKM & " (SELECT TNCYE.科目代码,TNCYE.科目名称,QCJFSL+ncjfsl-QCDFSL-ncdfsl AS 期初借方数量,QCJFJE+ncjfye-QCDFJE-ncdfye as 期初借方金额,0 as 期初贷方数量,0 as 期初贷方金额 from (SELECT KMDM as 科目代码,KMMC as 科目名称,isnull(QCJFSL,0) as QCJFSL,isnull(QCJFJE,0) as QCJFJE,isnull(QCDFSL,0) as QCDFSL,isnull(QCDFJE,0) as QCDFJE from KMDM LEFT JOIN (SELECT 科目DM,isNull( SUM(借方数量) , 0 ) AS QCJFSL,isNull( sum(借方金额) , 0 ) as QCJFJE,isNull( sum(贷方数量) , 0 ) as QCDFSL,isNull( sum(贷方金额) , 0 ) as QCDFJE FROM 库存表 where 1=1 " & sTempKMFilter & " FK_QCQM_QC_YHDYCASE group by 科目DM) as T期初 on kmdm.kmdm=t期初.科目DM WHERE HSLBKC='true' AND SFMJ='true' " & sKMFilter & "  ) as T期初发生,(SELECT KMDM as 科目代码,KMMC as 科目名称,NCJFSL,NCJFYE,NCDFSL,NCDFYE from KMDM LEFT JOIN (SELECT 科目代码,isNull( SUM(年初借方数量) , 0 ) AS NCJFSL,isNull( sum(年初借方余额) , 0 ) as NCJFYE,isNull( sum(年初贷方数量) , 0 ) as NCDFSL,isNull( sum(年初贷方余额) , 0 ) as NCDFYE FROM 库存余额表 where 1=1 " & sTempKMFilter.Replace("仓库", "仓库编号").Replace("科目DM", "科目代码") & " FK_QCQM_QC_YHDYNFCASE group by 科目代码) as T期初 on kmdm.kmdm=t期初.科目代码 WHERE SFMJ='true' " & sKMFilter & "  ) AS TNCYE where T期初发生.科目代码=TNCYE.科目代码) as TTT" & lbSelectedGN.Items(i).ToString() & ","

                    sSqlOn = sSqlOn & sSqlFileds & "= TTT" & lbSelectedGN.Items(i).ToString() & ".科目代码 and "
                ElseIf lbSelectedGN.Items(i) = "期末" Then
                    sSqlGN = sSqlGN & lbSelectedGN.Items(i).ToString() & "借方数量," & lbSelectedGN.Items(i).ToString() & "借方金额," & lbSelectedGN.Items(i).ToString() & "贷方数量," & lbSelectedGN.Items(i).ToString() & "贷方金额,"
                    sSqlKM = sSqlKM & " (SELECT TNCYE.科目代码,TNCYE.科目名称,QCJFSL+ncjfsl-QCDFSL-ncdfsl AS 期末借方数量,QCJFJE+ncjfye-QCDFJE-ncdfye as 期末借方金额,0 as 期末贷方数量,0 as 期末贷方金额 from (SELECT KMDM as 科目代码,KMMC as 科目名称,isnull(QCJFSL,0) as QCJFSL,isnull(QCJFJE,0) as QCJFJE,isnull(QCDFSL,0) as QCDFSL,isnull(QCDFJE,0) as QCDFJE from KMDM LEFT JOIN (SELECT 科目DM,isNull( SUM(借方数量) , 0 ) AS QCJFSL,isNull( sum(借方金额) , 0 ) as QCJFJE,isNull( sum(贷方数量) , 0 ) as QCDFSL,isNull( sum(贷方金额) , 0 ) as QCDFJE FROM 库存表 where 1=1 " & sTempKMFilter & " FK_QCQM_QM_YHDYCASE group by 科目DM) as T期末 on kmdm.kmdm=t期末.科目DM WHERE HSLBKC='true' AND SFMJ='true' " & sKMFilter & "  ) as T期末发生,(SELECT KMDM as 科目代码,KMMC as 科目名称,NCJFSL,NCJFYE,NCDFSL,NCDFYE from KMDM LEFT JOIN (SELECT 科目代码,isNull( SUM(年初借方数量) , 0 ) AS NCJFSL,isNull( sum(年初借方余额) , 0 ) as NCJFYE,isNull( sum(年初贷方数量) , 0 ) as NCDFSL,isNull( sum(年初贷方余额) , 0 ) as NCDFYE FROM 库存余额表 where 1=1 " & sTempKMFilter.Replace("仓库", "仓库编号").Replace("科目DM", "科目代码") & " FK_QCQM_QC_YHDYNFCASE group by 科目代码) as T期末 on kmdm.kmdm=t期末.科目代码 WHERE SFMJ='true' " & sKMFilter & "  ) AS TNCYE where T期末发生.科目代码=TNCYE.科目代码) as TTT" & lbSelectedGN.Items(i).ToString() & ","

                    sSqlOn = sSqlOn & sSqlFileds & "= TTT" & lbSelectedGN.Items(i).ToString() & ".科目代码 and "
                Else
                    Dim sGN As String = lbSelectedGN.Items(i).ToString().Replace("]", "]]")
                    Dim sGNV As String = lbSelectedGN.Items(i).ToString().Replace("'", "''")
                    sSqlGN = sSqlGN & "[" & sGN & "借方数量],[" & sGN & "借方金额],[" & sGN & "贷方数量],[" & sGN & "贷方金额],"
                    sSqlKM = sSqlKM & " (SELECT KMDM as 科目代码,KMMC as 科目名称,[" & sGN & "借方数量],[" & sGN & "借方金额],[" & sGN & "贷方数量],[" & sGN & "贷方金额] from KMDM  LEFT JOIN (SELECT 科目DM,SUM(借方数量) AS [" & sGN & "借方数量],sum(借方金额) as [" & sGN & "借方金额],sum(贷方数量) as [" & sGN & "贷方数量],sum(贷方金额) as [" & sGN & "贷方金额]  FROM 库存表 where 功能名称='" & sGNV & "' " & sTempKMFilter & " FK_YHDYCASE   group by 科目DM) as [T" & sGN & "] on kmdm.kmdm=[t" & sGN & "].科目DM WHERE HSLBKC='true' AND SFMJ='true'" & sKMFilter & "  ) as [TTT" & sGN & "],"
                    sSqlOn = sSqlOn & sSqlFileds & "= [TTT" & sGN & "].科目代码 and "
                End If

            End If
        Next i
        For i = 0 To lbSelectedFZSX.Items.Count - 1
            Dim sSX As String = lbSelectedFZSX.Items(i).ToString().Replace("]", "]]")
            Dim sSXV As String = lbSelectedFZSX.Items(i).ToString().Replace("'", "''")
            sSqlGN = sSqlGN & "[" & sSX & "],"
            sSqlKM = sSqlKM & " (select KMDM as 科目代码,[" & sSX & "] from KMDM left join (select 科目代码,NIAN,辅助属性值 as [" & sSX & "] from KMFZSX where KMFZSX.辅助属性名称='" & sSXV & "' ) as [T" & sSX & "] on KMDM.KMDM=[T" & sSX & "].科目代码 AND KMDM.NIAN=[T" & sSX & "].NIAN where  KMDM.HSLBKC='true' AND KMDM.SFMJ='true' " & sKMFilter & " ) AS [TTT" & sSX & "],"
            sSqlOn = sSqlOn & sSqlFileds & "=[TTT" & sSX & "].科目代码 and "
        Next i

        ' Because at least one item is guaranteed, this test is true exactly when more than one
        ' derived table exists.
        If lbSelectedGN.Items.Count > 1 OrElse lbSelectedFZSX.Items.Count > 0 Then

            sSqlCase = " select " & sSqlGN.Remove(sSqlGN.Length - 1, 1) & " from " & sSqlKM.Remove(sSqlKM.Length - 1, 1) & " where " & sSqlOn.Remove(sSqlOn.Length - 5, 5)
        Else
            sSqlCase = " select " & sSqlGN.Remove(sSqlGN.Length - 1, 1) & " from " & sSqlKM.Remove(sSqlKM.Length - 1, 1)
        End If
        ' No parent-account query is saved; the MRTiaoJian column receives this empty string.
        sSqlFMJKM = ""

        ' Asks for the report name and description; anything other than OK ends the handler
        ' without writing.
        Dim fName As New FKMXBName


        If fName.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sBBName = fName.txtMXBiao.Text
            ' A report must have a name, since ZDYBB rows are found by CONTEXT.
            If sBBName = "" Then
                MsgBox("报表名称不能为空!", MsgBoxStyle.Information, "提示")
                Exit Sub
            End If
            sBBShuoMin = fName.txtShuoMing.Text
            sLieSetup = ""
            For i = 0 To dgv.Columns.Count - 1
                ' Each column adds visible, header, width as a percentage of the grid and format.
                ' CInt turns True into -1 and False into 0. Example: a visible column 150 wide in
                ' a 600-wide grid with format N2 gives "-1,期初借方数量,25,N2,".
                sLieSetup = sLieSetup & CInt(dgv.Columns(i).Visible) & "," & dgv.Columns(i).HeaderText & "," & Int(dgv.Columns(i).Width * 100 / (dgv.Width)) & "," & dgv.Columns(i).DefaultCellStyle.Format & ","
            Next i
            sLieSetup = sLieSetup.Remove(sLieSetup.Length - 1, 1)
            ' Single quotes in the SQL become double quotes so the text can sit inside the
            ' single-quoted literal of the INSERT.
            sSqlCase = sSqlCase.Replace("'", """")
            sSqlFMJKM = sSqlFMJKM.Replace("'", """")

            ' Report names are unique in practice: an existing name must be replaced or the save
            ' is dropped.
            If mRead.bExsit("select * from ZDYBB WHERE CONTEXT='" & sBBName.Replace("'", "''") & "'") Then
                ' Only Yes overwrites, by deleting the old row and inserting the new one; No and
                ' Cancel leave the stored report untouched.
                If MsgBox("同名报表已经存在,是否覆盖?", MsgBoxStyle.YesNoCancel, "提示") = MsgBoxResult.Yes Then
                    mRead.Write("delete from ZDYBB WHERE CONTEXT='" & sBBName.Replace("'", "''") & "'")
                    mRead.Write("Insert into ZDYBB (ConText,ParentID,[Index],TiShi,isBaoBiao,isMingXi,Biao,Lie,MRTiaoJian,LieSetup) VALUES ('" & sBBName.Replace("'", "''") & "',1,1,'" & sBBShuoMin.Replace("'", "''") & "','true','False','库存表','" & sSqlCase & "','" & sSqlFMJKM & "','" & sLieSetup.Replace("'", "''") & "')")


                Else
                    Exit Sub
                End If
            Else
                mRead.Write("Insert into ZDYBB (ConText,ParentID,[Index],TiShi,isBaoBiao,isMingXi,Biao,Lie,MRTiaoJian,LieSetup) VALUES ('" & sBBName.Replace("'", "''") & "',1,1,'" & sBBShuoMin.Replace("'", "''") & "','true','False','库存表','" & sSqlCase & "','" & sSqlFMJKM & "','" & sLieSetup.Replace("'", "''") & "')")

            End If
            ' Opens the report viewer on the newly stored report against 库存表.
            Dim FrmBB As New FKBBCS.FKBBCS(sBBName, "库存表")
            FrmBB.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Opens the column setup dialog on this grid; the visibility, headers, widths and formats it
    ''' can change are what btnSave records in LieSetup.
    ''' </summary>
    Private Sub btnLie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLie.Click
        Dim frm As New FKXSLie.LieSetup(dgv, True, False, "")
        frm.ShowDialog()
    End Sub
End Class
