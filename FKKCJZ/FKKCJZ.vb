Option Explicit On
''' <summary>
''' The form closes stock (库存结账) one month at a time for the current year, FKG.myselfG.NianFen.
''' Closing takes the earliest period in FKZQ whose KCJZ is 'false', marks it closed, and writes
''' that month's totals from kucun into KCYE and from GongZi into WeiWaiYE. Reversing takes the
''' latest closed period and clears that month again, so the two buttons move one month forward or
''' back.
''' </summary>
Public Class FKKCJZ

    Private Sub FKKCJZ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = FKG.myselfG.FKIcon
        ' The grid is filled on load, and again after each close or reversal, so the KCJZ column
        ' always shows the current state of every period of the year.
        Me.FillDG()
    End Sub
    Private Function FillDG() As Boolean
        Dim MDBConnect As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        ' NY starts with the year, so LIKE 'year%' keeps only this year's periods. The aliases
        ' become the grid's column headers.
        MDBConnect.DataBind(Me.dgKCJZQJ, "select NY as 年月,ksrq as 起始日期,zzrq as 截止日期,KCJZ AS 库存结账 from FKZQ " & _
                            "WHERE NY LIKE '" & FKG.myselfG.NianFen & "%'")
    End Function
    ''' <summary>
    ''' This is the target of the thread t built in btnKCJZ_Click. ShowDialog blocks whichever
    ''' thread runs it until the dialog closes.
    ''' </summary>
    Private Sub JinDu()
        Dim myJD As New FKG.JinDu("正在结账，请稍候......", 1)
        myJD.ShowDialog()
    End Sub
    ''' <summary>
    ''' The command object is reused for every statement, so old parameters are cleared first.
    ''' Placeholders are positional '?', so values must be passed in placeholder order.
    ''' </summary>
    Private Sub SetCommand(ByVal cmd As System.Data.IDbCommand, ByVal sql As String, ByVal ParamArray values() As Object)
        cmd.Parameters.Clear()
        cmd.CommandText = sql
        For Each v As Object In values
            Dim p As System.Data.IDbDataParameter = cmd.CreateParameter()
            p.Value = v
            cmd.Parameters.Add(p)
        Next
    End Sub
    ''' <summary>
    ''' The order is: take the backup flag, open the connection, find the earliest open period,
    ''' check it is not past the current month, flag it closed, then run three posting passes. If
    ''' anything fails after the flag has changed, the catch reverses the close.
    ''' </summary>
    Private Sub btnKCJZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKCJZ.Click
        Dim MDBConnect As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        Dim dsZQ As DataSet
        Dim sNY As String
        Dim iYF As Integer
        ' Set only once FKZQ has been updated. The catch uses it to decide whether there is a
        ' close to reverse.
        Dim bJZ As Boolean = False
        Try
            Dim i As Integer = 0
            ' bCanBackup acts as a lock shared with backup: wait up to 150 × 50 ms = 7.5 s for it,
            ' then give up. Every exit path after it is taken must set it back to True.
            While Not FKG.myselfG.bCanBackup
                System.Threading.Thread.Sleep(50)
                i = i + 1
                If i >= 150 Then
                    MsgBox("数据库正在使用当中，没有完成结帐！")
                    Exit Sub
                End If
            End While
            ' Claimed here and released on every return below, so a backup cannot run while the
            ' balance tables are being rewritten.
            FKG.myselfG.bCanBackup = False
            Try
                ' The connection is opened once and shared by every command below. The Finally
                ' block closes it, including on the early Exit Sub paths.
                MDBConnect.oleConnect.Open()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Information, "异常提示")
                MDBConnect.oleConnect.Close()
                FKG.myselfG.bCanBackup = True
                Exit Sub
            End Try

            '---------------
            '先查找数据库中库存未结帐
            '---------------
            dsZQ = New DataSet
            ' Sorting by NY ascending makes row 0 the earliest open period of the year.
            MDBConnect.oleCommand.CommandText = "select NY from FKZQ where KCJZ='false' and NY like '" & FKG.myselfG.NianFen & "%' order by NY"
            MDBConnect.oleDataAdapter.Fill(dsZQ)
            ' Every period of the year is already closed. Release the flag and stop.
            If dsZQ.Tables(0).Rows.Count = 0 Then
                FKG.myselfG.bCanBackup = True
                Exit Sub
            End If
            ' NY holds the year and then a two-digit month, so characters 5–6 give the month, e.g.
            ' "07" gives 7.
            sNY = dsZQ.Tables(0).Rows(0).Item(0) : iYF = CInt(sNY.Substring(4, 2))

            '判断是否进行到此月份了
            If iYF > FKG.myselfG.YueFen Then
                '只能按顺序来
                FKG.myselfG.bCanBackup = True
                ' Example: if the current month is 5 and the earliest open period is month 6,
                ' nothing is written. Periods close strictly in order and never ahead of the
                ' calendar month.
                Exit Sub
            End If
            Dim t As New System.Threading.Thread(AddressOf JinDu)
            '--------------------
            '更改期间的库存结账标记为True
            '--------------------
            MDBConnect.oleCommand.CommandText = "update FKZQ SET KCJZ='true' WHERE NY='" & FKG.myselfG.NianFen & iYF.ToString().PadLeft(2, "0") & "'"
            ' The flag is written before the balances. If a later step throws, bJZ makes the catch
            ' call btnKCFJZ_Click, which sets it back to 'false'.
            MDBConnect.oleCommand.ExecuteNonQuery()
            bJZ = True
            Dim ds As DataSet = New DataSet
            '--------------更改科目余额表中的库存科目--------------------------
            '-----------首先更改库存表------------------------------------
            MDBConnect.oleCommand.CommandText = "select 科目,仓库,sum(借方数量) as 借数,sum(借方金额) as 借金,sum(贷方数量) as 贷数,sum(贷方金额) as 贷金 " & _
                        "from kucun where 年份=" & FKG.myselfG.NianFen & _
                        " and 月份=" & iYF & " group by 科目,仓库"

            ' Gives one row per account and warehouse. Columns 0 to 5 are 科目, 仓库, 借数, 借金, 贷数 and
            ' 贷金, and SetCommand below passes r.Item indexes in that order.
            MDBConnect.oleDataAdapter.Fill(ds)
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Dim df As New DataSet
                Dim r As DataRow = ds.Tables(0).Rows(i)
                ' If a row exists for this account, warehouse and year, it is updated; otherwise
                ' one is inserted.
                SetCommand(MDBConnect.oleCommand, "select KMDM from KCYE where KMDM=? and cangkuID =? and Nian=" & FKG.myselfG.NianFen, r.Item(0), r.Item(1))
                MDBConnect.oleDataAdapter.Fill(df)
                If df.Tables(0).Rows.Count > 0 Then
                    '存在记录,更改
                    SetCommand(MDBConnect.oleCommand, "update KCYE set jfsl" & iYF & "=?,jfje" & iYF & "=?" & _
                             ",dfsl" & iYF & "=?,dfje" & iYF & "=?" & _
                            " where  KMDM=? and cangkuID =? and Nian=" & FKG.myselfG.NianFen, _
                            r.Item(2), r.Item(3), r.Item(4), r.Item(5), r.Item(0), r.Item(1))
                    ' Placeholder order is the four amounts first, then KMDM and warehouse for the
                    ' WHERE clause, which is why items 0 and 1 come last.
                    MDBConnect.oleCommand.ExecuteNonQuery()
                Else
                    '插入记录
                    SetCommand(MDBConnect.oleCommand, "insert into KCYE (kmdm,nian,CangKuID,jfsl" & iYF & ",jfje" & iYF & ",dfsl" & iYF & ",dfje" & iYF & ") values (?," & _
                              FKG.myselfG.NianFen & ",?,?,?,?,?)", _
                              r.Item(0), r.Item(1), r.Item(2), r.Item(3), r.Item(4), r.Item(5))
                    MDBConnect.oleCommand.ExecuteNonQuery()
                End If
            Next
            ds.Clear()
            '------------------------------------------------------------------
            ds = New DataSet
            ' Each movement group is also summed into every non-leaf accounting-stock code of the year
            ' that the movement's account begins with, e.g. 140301 feeds 1403. Rows written by
            ' the first loop for the same code and warehouse are overwritten here.
            SetCommand(MDBConnect.oleCommand, "select TA.KMDM AS 代码,TA.仓库 as CK,sum(TA.借数) as JS,sum(TA.借金) AS JJ,sum(TA.贷数) AS DS,sum(TA.贷金) AS DJ from (select KMDM, TYE.* from KMDM," & _
"(select 科目,仓库,sum(借方数量) as 借数,sum(借方金额) as 借金,sum(贷方数量) as 贷数,sum(贷方金额) as 贷金 from kucun where 年份=" & FKG.myselfG.NianFen & _
" and 月份=" & iYF & " group by 科目,仓库) as TYE where KMDM.HSLBKC='true' AND KMDM.NIAN= " & FKG.myselfG.NianFen & " AND KMDM.SFMJ='false'" & _
" AND (charindex(kmdm.kmdm,TYE.科目)=1 )) AS TA group by KMDM,仓库")
            ' charindex(kmdm.kmdm, TYE.科目)=1 is a prefix test: it matches when the account code
            ' begins with the KMDM code. SFMJ='false' keeps only non-leaf codes, and HSLBKC='true'
            ' keeps only stock-tracked ones.
            MDBConnect.oleDataAdapter.Fill(ds)
            For i = 0 To ds.Tables(0).Rows.Count - 1
                Dim df As New DataSet
                Dim r As DataRow = ds.Tables(0).Rows(i)
                SetCommand(MDBConnect.oleCommand, "select KMDM from KCYE where KMDM=? and cangkuID =? and Nian=" & FKG.myselfG.NianFen, r.Item(0), r.Item(1))
                MDBConnect.oleDataAdapter.Fill(df)
                If df.Tables(0).Rows.Count > 0 Then
                    '存在记录,更改
                    SetCommand(MDBConnect.oleCommand, "update KCYE set jfsl" & iYF & "=?,jfje" & iYF & "=?" & _
                             ",dfsl" & iYF & "=?,dfje" & iYF & "=?" & _
                            " where  KMDM=? and cangkuID =? and Nian=" & FKG.myselfG.NianFen, _
                            r.Item(2), r.Item(3), r.Item(4), r.Item(5), r.Item(0), r.Item(1))
                    MDBConnect.oleCommand.ExecuteNonQuery()
                Else
                    '插入记录
                    SetCommand(MDBConnect.oleCommand, "insert into KCYE (kmdm,nian,CangKuID,jfsl" & iYF & ",jfje" & iYF & ",dfsl" & iYF & ",dfje" & iYF & ") values (?," & _
                              FKG.myselfG.NianFen & ",?,?,?,?,?)", _
                              r.Item(0), r.Item(1), r.Item(2), r.Item(3), r.Item(4), r.Item(5))
                    MDBConnect.oleCommand.ExecuteNonQuery()
                End If
            Next
            ds.Clear()
            '------------------------------------------------------------------
            ds = New DataSet
            '---------------------
            '再更新往来科目
            '-----------------
            SetCommand(MDBConnect.oleCommand, "select 科目,kmdm.kmdm,sum(借方数量) as 借数,sum(借方金额) as 借金,sum(贷方数量) as 贷数,sum(贷方金额) as 贷金 " & _
                        "from  kmdm left join GongZi on KMDM.Nian=GongZi.年份 and CHARINDEX(kmdm.kmdm,GongZi.对应科目)=1  where 年份=" & FKG.myselfG.NianFen & _
                        " and 月份=" & iYF & " group by 科目,kmdm.kmdm")
            ' The left join links each KMDM code to the GongZi rows whose 对应科目 begins with it. The
            ' result is grouped by 科目 (column 0) and the KMDM code (column 1).
            MDBConnect.oleDataAdapter.Fill(ds)

            For i = 0 To ds.Tables(0).Rows.Count - 1
                Dim df As New DataSet
                Dim r As DataRow = ds.Tables(0).Rows(i)
                ' Parameters are KMDM = column 1, then WWKHDM = column 0, the reverse of the
                ' select order.
                SetCommand(MDBConnect.oleCommand, "select KMDM from WeiWaiYE where KMDM=? and WWKHDM =? and Nian=" & FKG.myselfG.NianFen, r.Item(1), r.Item(0))
                ' Column 0, the 科目 from GongZi, is stored as WWKHDM. A row is matched by code,
                ' WWKHDM and year.
                MDBConnect.oleDataAdapter.Fill(df)
                If df.Tables(0).Rows.Count > 0 Then
                    '存在记录,更改
                    SetCommand(MDBConnect.oleCommand, "update WeiWaiYE set jfsl" & iYF & "=?,jfje" & iYF & "=?" & _
                             ",dfsl" & iYF & "=?,dfje" & iYF & "=?" & _
                            " where  KMDM=? and WWKHDM =? and Nian=" & FKG.myselfG.NianFen, _
                            r.Item(2), r.Item(3), r.Item(4), r.Item(5), r.Item(1), r.Item(0))
                Else
                    '插入记录
                    SetCommand(MDBConnect.oleCommand, "insert into WeiWaiYE (kmdm,nian,WWKHDM,jfsl" & iYF & ",jfje" & iYF & ",dfsl" & iYF & ",dfje" & iYF & ") values (?," & _
                              FKG.myselfG.NianFen & ",?,?,?,?,?)", _
                              r.Item(1), r.Item(0), r.Item(2), r.Item(3), r.Item(4), r.Item(5))
                End If
                ' Runs whichever of the update or insert was prepared above.
                MDBConnect.oleCommand.ExecuteNonQuery()
            Next

            ' This is the normal end. The connection is closed, the grid is refreshed to show the
            ' new flag, and the backup flag is released.
            MDBConnect.oleConnect.Close()
            Me.FillDG()
            t.Abort()
            FKG.myselfG.bCanBackup = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "异常提示")
            MsgBox("因出现异常,本次结帐未成功,请重新记账!", MsgBoxStyle.Information, "提示")
            '必须进行恢复
            If bJZ Then btnKCFJZ_Click(sender, e)
            FKG.myselfG.bCanBackup = True
            Exit Sub
        Finally
            ' This runs after both the normal path and the catch. Closing an already closed
            ' connection here is harmless.
            MDBConnect.oleConnect.Close()
        End Try
        ' This line is reached only when the Try block finished without Exit Sub.
        FKG.myselfG.bCanBackup = True
    End Sub
    '--------------------------
    '库存反结账
    '----------------------
    Private Sub btnKCFJZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKCFJZ.Click
        ' Reversal does not take the backup flag. Each Write call handles its own connection.
        Dim MDBConnect As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        '首先查找数据库中最后已结库存结账的帐
        Dim ds As DataSet = MDBConnect.Reader("select NY from FKZQ where KCJZ='true' and NY >= '" & _
           FKG.myselfG.dQiYongRiQi.Year.ToString & FKG.myselfG.dQiYongRiQi.Month.ToString.PadLeft(2, "0") & "' and NY like '" & _
            FKG.myselfG.NianFen & "%' order by NY desc")
        ' Only periods from the start date (dQiYongRiQi) onward count, so months before the system
        ' started can never be reopened.
        If ds.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        ' Sorting descending puts the latest closed period in row 0. Characters 5 and 6 of NY give
        ' its month.
        Dim sNY As String = ds.Tables(0).Rows(0).Item(0)
        Dim iYF As Integer = CInt(sNY.Substring(4, 2))
        '恢复上月计
        MDBConnect.Write("update KCYE set jfsl" & iYF & "=0,jfje" & iYF & "=0,dfsl" & iYF & "=0,dfje" & iYF & "=0 where  Nian=" & FKG.myselfG.NianFen)
        MDBConnect.Write("update WeiWaiYE set jfsl" & iYF & "=0,jfje" & iYF & "=0,dfsl" & iYF & "=0,dfje" & iYF & "=0 where  Nian=" & FKG.myselfG.NianFen)
        '更改期间的库存结账标记为False
        MDBConnect.Write("update FKZQ SET KCJZ='false' WHERE NY='" & FKG.myselfG.NianFen & iYF.ToString().PadLeft(2, "0") & "'")
        Me.FillDG()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
