' Shows the year's pay periods in a grid and closes or reopens them one month at a time. Closing
' takes the earliest open period of the year and flags it closed in FKZQ. It then copies that
' month's debit and credit quantity and amount totals from GONGZI into the month-numbered columns
' of GZYE and WWYE, first for directly marked accounts and then rolled up into non-leaf accounts
' by code prefix. Reopening undoes the latest closed period by zeroing those columns and clearing
' its flag. A close waits for the shared bCanBackup flag and holds it false while it writes.
Imports FKG
Imports MDBReadWrite

Public Class FKGZJZ


    Private Sub FKKCJZ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = myselfG.FKIcon()
        Call FillDG()
    End Sub

    ''' <summary>
    ''' Rebinds dgGZJZQJ to each FKZQ period whose NY starts with the year, so year 2024 matches
    ''' 202401 through 202412, with the closed flag as the last column.
    ''' </summary>
    Private Function FillDG() As Boolean
        Dim hMDB As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        hMDB.DataBind(dgGZJZQJ, "select NY as 年月,ksrq as 起始日期,zzrq as 截止日期,GZJZ AS 工资结账 from FKZQ WHERE NY LIKE '" & EscapeSqlText(myselfG.NianFen) & "%'")

    End Function

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal, so ab'c becomes
    ''' ab''c; a Nothing value converts to an empty string.
    ''' </summary>
    Private Shared Function EscapeSqlText(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Shows the closing progress dialog modally, so it blocks whichever thread runs it until the
    ''' dialog is closed.
    ''' </summary>
    Private Sub JinDu()
        Dim JD As New FKG.JinDu("正在结账，请稍候......", 1)
        JD.ShowDialog()
    End Sub

    ''' <summary>
    ''' Closes at most one period per click, always the earliest open month of the year.
    ''' </summary>
    Private Sub btnKCJZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKCJZ.Click
        Dim hMDB As New MDBReadWrite.MDBReadWrite(asasW)
        Dim bPeriodFlagged As Boolean = False
        Try
            Dim ds As DataSet
            Dim sNY As String
            ' Polls the shared flag every 50 ms and gives up after 150 polls, about 7.5 seconds,
            ' so a close does not start while bCanBackup is false; the early Exit Sub still runs
            ' the Finally block.
            Dim iWaitTime As Integer = 0
            While bCanBackup = False
                System.Threading.Thread.Sleep(50)
                iWaitTime = iWaitTime + 1
                If iWaitTime >= 150 Then
                    MsgBox("数据库正在使用当中，没有完成结帐！", MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
            End While
            Dim hMDB2 As New MDBReadWrite.MDBReadWrite(asasW)
            ' Ascending order makes row 0 the earliest open period, so months are closed in
            ' sequence.
            ds = hMDB2.Reader("select NY from FKZQ where GZJZ='false' and NY like '" & EscapeSqlText(myselfG.NianFen) & "%' order by NY")
            If ds.Tables(0).Rows.Count = 0 Then
                Exit Sub
            End If
            sNY = ds.Tables(0).Rows(0)(0)
            ' NY is the year followed by a two-digit month, so 202403 gives iYue 3; the balance
            ' columns below use the unpadded number (jfsl3), while the FKZQ key is rebuilt with
            ' the padded one (03).
            Dim iYue As Integer = CInt(sNY.Substring(4, 2))
            ' Only months up to the working month YueFen may be closed; with YueFen 5 and earliest
            ' open period 202406, nothing is written.
            If iYue <= myselfG.YueFen Then
                bCanBackup = False
                Dim thrJindu As New System.Threading.Thread(AddressOf JinDu)
                ' If the connection cannot open, nothing has been written yet, so the flag is
                ' restored and the close ends.
                Try
                    hMDB.oleConnect.Open()
                Catch exp As Exception
                    MsgBox(exp.Message, MsgBoxStyle.Information, "异常提示")
                    hMDB.oleConnect.Close()
                    bCanBackup = True
                    Exit Sub
                End Try

                ' The period is flagged before any balances are written; bPeriodFlagged tells the
                ' outer handler whether there is a flag to undo if a later step throws.
                hMDB.oleCommand.CommandText = "update FKZQ SET GZJZ='true' WHERE NY='" & EscapeSqlText(myselfG.NianFen) & iYue.ToString.PadLeft(2, "0") & "'"
                hMDB.oleCommand.ExecuteNonQuery()
                bPeriodFlagged = True
                Dim ds1 As New DataSet
                ' First pass: one row per account with this month's summed quantities and amounts,
                ' limited to accounts marked hslbgz in this year's chart.
                hMDB.oleCommand.CommandText = "select 科目,sum(借方数量) as 借数,sum(借方金额) as 借金,sum(贷方数量) as 贷数,sum(贷方金额) as 贷金 from GONGZI where 年份=" & myselfG.NianFen & " and 月份=" & iYue & " and 科目 in (select kmdm from kmdm where nian=" & myselfG.NianFen & " and hslbgz='true') group by 科目"
                hMDB.oleDataAdapter.Fill(ds1)
                Dim i As Integer
                ' Upsert per account: an existing GZYE row for the account and year has its month
                ' columns overwritten, not added to, so closing the same month again replaces the
                ' figures rather than doubling them; otherwise a row is inserted with only this
                ' month's four columns set.
                For i = 0 To ds1.Tables(0).Rows.Count - 1
                    Dim ds4 As New DataSet()
                    hMDB.oleCommand.CommandText = "select KMDM from GZYE where KMDM='" & EscapeSqlText(ds1.Tables(0).Rows(i)(0)) & "'  and Nian=" & myselfG.NianFen
                    hMDB.oleDataAdapter.Fill(ds4)
                    If ds4.Tables(0).Rows.Count > 0 Then
                        hMDB.oleCommand.CommandText = "update GZYE set jfsl" & iYue & "=" & ds1.Tables(0).Rows(i)(1) & ",jfje" & iYue & "=" & ds1.Tables(0).Rows(i)(2) & ",dfsl" & iYue & "=" & ds1.Tables(0).Rows(i)(3) & ",dfje" & iYue & "=" & ds1.Tables(0).Rows(i)(4) & " where  KMDM='" & EscapeSqlText(ds1.Tables(0).Rows(i)(0)) & "'  and Nian=" & myselfG.NianFen
                        hMDB.oleCommand.ExecuteNonQuery()
                    Else
                        hMDB.oleCommand.CommandText = "insert into GZYE (kmdm,nian,jfsl" & iYue & ",jfje" & iYue & ",dfsl" & iYue & ",dfje" & iYue & ") values ('" & EscapeSqlText(ds1.Tables(0).Rows(i)(0)) & "'," & myselfG.NianFen & "," & ds1.Tables(0).Rows(i)(1) & "," & ds1.Tables(0).Rows(i)(2) & "," & ds1.Tables(0).Rows(i)(3) & "," & ds1.Tables(0).Rows(i)(4) & ")"
                        hMDB.oleCommand.ExecuteNonQuery()
                    End If
                Next
                ds1.Clear()
                ds1 = New DataSet()
                ' Parent pass: each KMDM row with SFMJ='false' and hslbgz='true' is paired with
                ' the month's per-account totals where charindex(kmdm, 科目)=1, and the matched
                ' totals are summed per KMDM.
                hMDB.oleCommand.CommandText = "select KMDM,sum(借数),sum(借金),sum(贷数),sum(贷金) from (select KMDM, TYE.* from KMDM,(select 科目,sum(借方数量) as 借数,sum(借方金额) as 借金,sum(贷方数量) as 贷数,sum(贷方金额) as 贷金 from GONGZI where 年份=" & myselfG.NianFen & " and 月份=" & iYue & " group by 科目) as TYE where (KMDM.HSLBGZ='true') AND KMDM.NIAN= " & myselfG.NianFen & " AND KMDM.SFMJ='false' AND (charindex(kmdm.kmdm,TYE.科目)=1 )) as ttt group by KMDM"
                hMDB.oleDataAdapter.Fill(ds1)

                ' For parent 5001 the prefix rule matches both 5001 and 500101, so amounts 100 and
                ' 40 give 140, and this later write replaces any first-pass value stored for 5001.
                For i = 0 To ds1.Tables(0).Rows.Count - 1
                    Dim ds4 As New DataSet()
                    hMDB.oleCommand.CommandText = "select KMDM from GZYE where KMDM='" & EscapeSqlText(ds1.Tables(0).Rows(i)(0)) & "'  and Nian=" & myselfG.NianFen
                    hMDB.oleDataAdapter.Fill(ds4)
                    If ds4.Tables(0).Rows.Count > 0 Then
                        hMDB.oleCommand.CommandText = "update GZYE set jfsl" & iYue & "=" & ds1.Tables(0).Rows(i)(1) & ",jfje" & iYue & "=" & ds1.Tables(0).Rows(i)(2) & ",dfsl" & iYue & "=" & ds1.Tables(0).Rows(i)(3) & ",dfje" & iYue & "=" & ds1.Tables(0).Rows(i)(4) & " where  KMDM='" & EscapeSqlText(ds1.Tables(0).Rows(i)(0)) & "'  and Nian=" & myselfG.NianFen
                        hMDB.oleCommand.ExecuteNonQuery()
                    Else
                        hMDB.oleCommand.CommandText = "insert into GZYE (kmdm,nian,jfsl" & iYue & ",jfje" & iYue & ",dfsl" & iYue & ",dfje" & iYue & ") values ('" & EscapeSqlText(ds1.Tables(0).Rows(i)(0)) & "'," & myselfG.NianFen & "," & ds1.Tables(0).Rows(i)(1) & "," & ds1.Tables(0).Rows(i)(2) & "," & ds1.Tables(0).Rows(i)(3) & "," & ds1.Tables(0).Rows(i)(4) & ")"
                        hMDB.oleCommand.ExecuteNonQuery()
                    End If
                Next
                ds1.Clear()

                ds1 = New DataSet()
                ' Third and fourth passes repeat the same two steps for accounts marked hslbww,
                ' writing into WWYE instead of GZYE.
                hMDB.oleCommand.CommandText = "select 科目,sum(借方数量) as 借数,sum(借方金额) as 借金,sum(贷方数量) as 贷数,sum(贷方金额) as 贷金 from GONGZI where 年份=" & myselfG.NianFen & " and 月份=" & iYue & " and 科目 in (select kmdm from kmdm where nian=" & myselfG.NianFen & " and hslbww='true')group by 科目"
                hMDB.oleDataAdapter.Fill(ds1)
                For i = 0 To ds1.Tables(0).Rows.Count - 1
                    Dim ds4 As New DataSet()
                    hMDB.oleCommand.CommandText = "select KMDM from WWYE where KMDM='" & EscapeSqlText(ds1.Tables(0).Rows(i)(0)) & "'  and Nian=" & myselfG.NianFen
                    hMDB.oleDataAdapter.Fill(ds4)
                    If ds4.Tables(0).Rows.Count > 0 Then
                        hMDB.oleCommand.CommandText = "update WWYE set jfsl" & iYue & "=" & ds1.Tables(0).Rows(i)(1) & ",jfje" & iYue & "=" & ds1.Tables(0).Rows(i)(2) & ",dfsl" & iYue & "=" & ds1.Tables(0).Rows(i)(3) & ",dfje" & iYue & "=" & ds1.Tables(0).Rows(i)(4) & " where  KMDM='" & EscapeSqlText(ds1.Tables(0).Rows(i)(0)) & "'  and Nian=" & myselfG.NianFen
                        hMDB.oleCommand.ExecuteNonQuery()
                    Else
                        hMDB.oleCommand.CommandText = "insert into WWYE (kmdm,nian,jfsl" & iYue & ",jfje" & iYue & ",dfsl" & iYue & ",dfje" & iYue & ") values ('" & EscapeSqlText(ds1.Tables(0).Rows(i)(0)) & "'," & myselfG.NianFen & "," & ds1.Tables(0).Rows(i)(1) & "," & ds1.Tables(0).Rows(i)(2) & "," & ds1.Tables(0).Rows(i)(3) & "," & ds1.Tables(0).Rows(i)(4) & ")"
                        hMDB.oleCommand.ExecuteNonQuery()
                    End If
                Next
                ds1.Clear()
                ds1 = New DataSet()
                hMDB.oleCommand.CommandText = "select KMDM,sum(借数),sum(借金),sum(贷数),sum(贷金) from (select KMDM, TYE.* from KMDM,(select 科目,sum(借方数量) as 借数,sum(借方金额) as 借金,sum(贷方数量) as 贷数,sum(贷方金额) as 贷金 from GONGZI where 年份=" & myselfG.NianFen & " and 月份=" & iYue & " group by 科目) as TYE where (KMDM.HSLBWW='true') AND KMDM.NIAN= " & myselfG.NianFen & " AND KMDM.SFMJ='false' AND (charindex(kmdm.kmdm,TYE.科目)=1 )) as ttt group by KMDM"
                hMDB.oleDataAdapter.Fill(ds1)

                For i = 0 To ds1.Tables(0).Rows.Count - 1
                    Dim ds4 As New DataSet()
                    hMDB.oleCommand.CommandText = "select KMDM from WWYE where KMDM='" & EscapeSqlText(ds1.Tables(0).Rows(i)(0)) & "'  and Nian=" & myselfG.NianFen
                    hMDB.oleDataAdapter.Fill(ds4)
                    If ds4.Tables(0).Rows.Count > 0 Then
                        hMDB.oleCommand.CommandText = "update WWYE set jfsl" & iYue & "=" & ds1.Tables(0).Rows(i)(1) & ",jfje" & iYue & "=" & ds1.Tables(0).Rows(i)(2) & ",dfsl" & iYue & "=" & ds1.Tables(0).Rows(i)(3) & ",dfje" & iYue & "=" & ds1.Tables(0).Rows(i)(4) & " where  KMDM='" & EscapeSqlText(ds1.Tables(0).Rows(i)(0)) & "'  and Nian=" & myselfG.NianFen
                        hMDB.oleCommand.ExecuteNonQuery()
                    Else
                        hMDB.oleCommand.CommandText = "insert into WWYE (kmdm,nian,jfsl" & iYue & ",jfje" & iYue & ",dfsl" & iYue & ",dfje" & iYue & ") values ('" & EscapeSqlText(ds1.Tables(0).Rows(i)(0)) & "'," & myselfG.NianFen & "," & ds1.Tables(0).Rows(i)(1) & "," & ds1.Tables(0).Rows(i)(2) & "," & ds1.Tables(0).Rows(i)(3) & "," & ds1.Tables(0).Rows(i)(4) & ")"
                        hMDB.oleCommand.ExecuteNonQuery()
                    End If
                Next
                ' The connection is closed before FillDG, which reads through its own MDBReadWrite
                ' on asasR, so the grid shows the period as closed.
                hMDB.oleConnect.Close()
                Call FillDG()
                thrJindu.Abort()
                bCanBackup = True
            Else
                ' Month beyond YueFen: the flag is released and nothing is changed.
                bCanBackup = True
                Exit Sub
            End If
            bCanBackup = True
        Catch ex As Exception
            ' Any exception after the wait loop lands here; the user is told the close failed, and
            ' the flag is released whatever happened before.
            MsgBox(ex.Message, MsgBoxStyle.Information, "异常提示")
            MsgBox("因出现异常,本次结帐未成功,请重新记账!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "提示")
            ' An exception after the period was flagged runs the reopen handler, which reverts the
            ' latest closed period from the start month onward.
            If bPeriodFlagged Then
                Call btnKCFJZ_Click(sender, e)
            End If
            bCanBackup = True
            Exit Sub
        Finally
            ' Runs on every path, including the early Exit Sub returns, so the write connection is
            ' not left open.
            hMDB.oleConnect.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Reopens one period per click, the most recently closed first, so repeated clicks step back
    ''' month by month.
    ''' </summary>
    Private Sub btnKCFJZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKCFJZ.Click
        Dim hMDB As New MDBReadWrite.MDBReadWrite(asasW)
        Dim ds As DataSet
        ' The lower bound is the start date as yyyymm, so a start of February 2024 gives 202402;
        ' with 202402 and 202403 closed, descending order picks 202403 and iYue becomes 3.
        ds = hMDB.Reader("select NY from FKZQ where GZJZ='true' and NY >= '" & myselfG.dQiYongRiQi.Year.ToString & myselfG.dQiYongRiQi.Month.ToString.PadLeft(2, "0") & "' and NY like '" & EscapeSqlText(myselfG.NianFen) & "%' order by NY desc")

        If ds.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        Dim sNY As String = ds.Tables(0).Rows(0)(0)
        Dim iYue As Integer = CInt(sNY.Substring(4, 2))
        ' Zeroes this month's four columns on every row of the year instead of deleting rows, so a
        ' later close of the month finds the rows and updates them.
        hMDB.Write("update GZYE set jfsl" & iYue & "=0,jfje" & iYue & "=0,dfsl" & iYue & "=0,dfje" & iYue & "=0 where  Nian=" & myselfG.NianFen)
        hMDB.Write("update WWYE set jfsl" & iYue & "=0,jfje" & iYue & "=0,dfsl" & iYue & "=0,dfje" & iYue & "=0 where  Nian=" & myselfG.NianFen)
        ' The flag is cleared after both balance tables are zeroed, which makes this month the
        ' earliest open one again if every earlier month stays closed.
        hMDB.Write("update FKZQ SET GZJZ='false' WHERE NY='" & EscapeSqlText(myselfG.NianFen) & iYue.ToString.PadLeft(2, "0") & "'")
        Call FillDG()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


End Class
