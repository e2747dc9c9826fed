' Runs month-end posting for one year's accounting periods. The form lists that year's periods
' from FKZQ, and the posting handler picks the earliest unposted month. It checks that earlier
' months are posted and the month's vouchers are audited, then writes the month's voucher totals
' into KMYE balance columns and stamps the period and its vouchers as posted. The reverse handler
' undoes the latest posted month unless that month is closed. Both handlers choose their month
' from the grid's fourth column, so FillDG has to run after every change. The shared
' myselfG.bCanBackup flag is held false while posting writes, and set back to true on each exit
' after that.
Imports MDBReadWrite
Imports System.Data.OleDb
Imports System.Threading
Imports FKG

Public Class FKKCJZ
    Private Sub FKKCJZ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the development ("开发版") and official ("正式版") editions may use this form; any other
        ' edition is told that the trial does not offer period-end posting, and the form is
        ' closed.
        Select Case myselfG.sBanBen
            Case "开发版"

            Case "正式版"

            Case Else
                MsgBox("试用版不提供期末记账功能！", MsgBoxStyle.Information, "提示")
                Me.Close()
        End Select
        Me.Icon = myselfG.FKIcon
        FillDG()
    End Sub
    Private Function FillDG() As Boolean
        ' Lists the periods whose NY starts with myselfG.NianFen; column index 3 is the JiZhang
        ' (posted) flag that both posting buttons scan.
        Dim bc As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        bc.DataBind(dgKCJZQJ, "select NY as 年月,ksrq as 起始日期,zzrq as 截止日期,JiZhang AS 记账 from FKZQ WHERE NY LIKE '" & myselfG.NianFen & "%'")
    End Function

    Private Sub btnKCJZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKCJZ.Click
        Dim oleRW As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        Dim bJiZhang As Boolean = False
        Try
            Dim i, zf As Integer
            Dim sQj As String
            ' Waits for another user of the database to set bCanBackup back to true, polling every
            ' 50 ms for at most about 151 tries (roughly 7.5 seconds), then gives up without
            ' posting.
            For zf = 0 To 150
                If myselfG.bCanBackup = False Then
                    System.Threading.Thread.Sleep(50)
                    If zf >= 150 Then
                        MsgBox("数据库正在使用当中，没有完成记账！")
                        Exit Sub
                    End If
                Else
                    Exit For
                End If
            Next
            ' Finds the first grid row whose posted flag is false; if months 1 to 3 are posted, i
            ' ends at 4. This relies on the grid holding one row per month, twelve in all, and i
            ' becomes 13 when all are posted.
            For i = 1 To 12 Step 1
                If dgKCJZQJ.Rows(i - 1).Cells(3).Value = False Then
                    Exit For
                End If
            Next
            If i = 13 Then
                MsgBox("本年度所有月份均已记账！", MsgBoxStyle.Information, "信息")
                Exit Sub
            End If
            myselfG.bCanBackup = False
            Dim bc As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
            ' NY is compared as text, so NianFen followed by the two-digit month orders periods
            ' correctly; any earlier period still unposted blocks posting.
            If bc.bExsit("select * from FKZQ where NY<'" & myselfG.NianFen & i.ToString.PadLeft(2, "0") & "' and JiZhang='false'") = True Then
                MsgBox("你选定的月份以前还有没有记帐挡月份，无法记账，请先将以前月份记帐！", MsgBoxStyle.Information, "提示")
                myselfG.bCanBackup = True
                Exit Sub
            End If
            ' A voucher with an empty 审核 field is unaudited; the first such voucher number is
            ' shown as the message box title.
            Dim yrs As DataSet = bc.Reader("select 凭证号 from PZ WHERE 审核='' and 年份=" & myselfG.NianFen & " and 月份=" & i)
            If yrs.Tables(0).Rows.Count > 0 Then
                MsgBox("你选定的月份还有凭证没有审核，无法记账，请先审核所有凭证！", MsgBoxStyle.Information, yrs.Tables(0).Rows(0)(0).ToString)
                myselfG.bCanBackup = True
                Exit Sub
            End If
            Dim newThread As New Thread(AddressOf JinDu)
            sQj = myselfG.NianFen.ToString & i.ToString.PadLeft(2, "0")
            ' With a four-character year, characters 4 and 5 are the padded month, so ii equals i
            ' (for example "04" gives 4).
            Dim ii As Integer = sQj.Substring(4, 2)
            ' Months after myselfG.YueFen are not posted; that branch only releases the flag and
            ' exits without a message.
            If ii <= myselfG.YueFen Then
                Try
                    oleRW.oleConnect.Open()
                Catch vd As Exception
                    MsgBox(vd.Message, MsgBoxStyle.Information, "异常提示")
                    oleRW.oleConnect.Close()
                    myselfG.bCanBackup = True
                    Exit Sub
                End Try
                ' The period flag is set before the balances are written, and bJiZhang records
                ' this so the Catch block knows a rollback is needed.
                oleRW.oleCommand.CommandText = "update FKZQ SET JIZHANG='true' WHERE NY='" & sQj & "'"
                oleRW.oleCommand.ExecuteNonQuery()
                bJiZhang = True

                Dim ds As New DataSet
                ' Totals this month's vouchers per account: debit quantity, debit amount, credit
                ' quantity and credit amount, in columns 1 to 4.
                oleRW.oleCommand.CommandText = "select 科目,sum(借方数量) as 借数,sum(借方金额) as 借金,sum(贷方数量) as 贷数,sum(贷方金额) as 贷金 from PZ where 年份=" & myselfG.NianFen & " and 月份=" & ii & " group by 科目"
                oleRW.oleDataAdapter.Fill(ds)
                ' Each account row is upserted into KMYE; the month number picks the columns, so
                ' month 4 writes jfsl4, jfje4, dfsl4 and dfje4. Values overwrite rather than add,
                ' so posting the same month again gives the same balances.
                For x As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    Dim dsq As New DataSet
                    oleRW.oleCommand.CommandText = "select KMDM from KMYE where KMDM=? and  Nian=" & myselfG.NianFen
                    oleRW.oleCommand.Parameters.AddWithValue("@KMDM", ds.Tables(0).Rows(x)(0))
                    oleRW.oleDataAdapter.Fill(dsq)
                    ' The command object is shared and its ? placeholders are positional, so
                    ' parameters must be cleared after each statement or the next one would
                    ' receive stale values.
                    oleRW.oleCommand.Parameters.Clear()
                    If dsq.Tables(0).Rows.Count > 0 Then
                        oleRW.oleCommand.CommandText = "update KMYE set jfsl" & ii & "=" & ds.Tables(0).Rows(x)(1) & ",jfje" & ii & "=" & ds.Tables(0).Rows(x)(2) & ",dfsl" & ii & "=" & ds.Tables(0).Rows(x)(3) & ",dfje" & ii & "=" & ds.Tables(0).Rows(x)(4) & " where  KMDM=? and  Nian=" & myselfG.NianFen
                        oleRW.oleCommand.Parameters.AddWithValue("@KMDM", ds.Tables(0).Rows(x)(0))
                        oleRW.oleCommand.ExecuteNonQuery()
                        oleRW.oleCommand.Parameters.Clear()
                    Else
                        oleRW.oleCommand.CommandText = "insert into KMYE (kmdm,nian,jfsl" & ii & ",jfje" & ii & ",dfsl" & ii & ",dfje" & ii & ") values (?," & myselfG.NianFen & "," & ds.Tables(0).Rows(x)(1) & "," & ds.Tables(0).Rows(x)(2) & "," & ds.Tables(0).Rows(x)(3) & "," & ds.Tables(0).Rows(x)(4) & ")"
                        oleRW.oleCommand.Parameters.AddWithValue("@KMDM", ds.Tables(0).Rows(x)(0))
                        oleRW.oleCommand.ExecuteNonQuery()
                        oleRW.oleCommand.Parameters.Clear()
                    End If
                Next
                ds.Clear()
                ds = New DataSet
                ' Second pass: adds the month's totals into every non-leaf account (SFMJ='false')
                ' whose code is the start of the voucher account code (charindex = 1). These totals
                ' overwrite that account's month columns.
                oleRW.oleCommand.CommandText = "select KMDM,sum(借数),sum(借金),sum(贷数),sum(贷金) from (select KMDM, TYE.* from KMDM,(select 科目,sum(借方数量) as 借数,sum(借方金额) as 借金,sum(贷方数量) as 贷数,sum(贷方金额) as 贷金 from PZ where 年份=" & myselfG.NianFen & " and 月份=" & ii & " group by 科目) as TYE where  KMDM.NIAN= " & myselfG.NianFen & " AND KMDM.SFMJ='false' AND (charindex(kmdm.kmdm,TYE.科目)=1 )) as tttt group by KMDM"
                oleRW.oleDataAdapter.Fill(ds)
                For x As Integer = 0 To ds.Tables(0).Rows.Count - 1
                    Dim dsq As New DataSet
                    oleRW.oleCommand.CommandText = "select KMDM from KMYE where KMDM=? and  Nian=" & myselfG.NianFen
                    oleRW.oleCommand.Parameters.AddWithValue("@KMDM", ds.Tables(0).Rows(x)(0))
                    oleRW.oleDataAdapter.Fill(dsq)
                    oleRW.oleCommand.Parameters.Clear()
                    If dsq.Tables(0).Rows.Count > 0 Then
                        oleRW.oleCommand.CommandText = "update KMYE set jfsl" & ii & "=" & ds.Tables(0).Rows(x)(1) & ",jfje" & ii & "=" & ds.Tables(0).Rows(x)(2) & ",dfsl" & ii & "=" & ds.Tables(0).Rows(x)(3) & ",dfje" & ii & "=" & ds.Tables(0).Rows(x)(4) & " where  KMDM=? and  Nian=" & myselfG.NianFen
                        oleRW.oleCommand.Parameters.AddWithValue("@KMDM", ds.Tables(0).Rows(x)(0))
                        oleRW.oleCommand.ExecuteNonQuery()
                        oleRW.oleCommand.Parameters.Clear()
                    Else
                        oleRW.oleCommand.CommandText = "insert into KMYE (kmdm,nian,jfsl" & ii & ",jfje" & ii & ",dfsl" & ii & ",dfje" & ii & ") values (?," & myselfG.NianFen & "," & ds.Tables(0).Rows(x)(1) & "," & ds.Tables(0).Rows(x)(2) & "," & ds.Tables(0).Rows(x)(3) & "," & ds.Tables(0).Rows(x)(4) & ")"
                        oleRW.oleCommand.Parameters.AddWithValue("@KMDM", ds.Tables(0).Rows(x)(0))
                        oleRW.oleCommand.ExecuteNonQuery()
                        oleRW.oleCommand.Parameters.Clear()
                    End If
                Next
                oleRW.oleCommand.CommandText = "update JiBenCaozuo set 记帐=? where nian=" & myselfG.NianFen & " and yue=" & ii
                ' Stamps the current user as the poster; a Nothing user is stored as an empty
                ' string, which is the same value the reverse handler writes to mean "not posted".
                oleRW.oleCommand.Parameters.AddWithValue("@YongHu", If(myselfG.YongHu, ""))
                oleRW.oleCommand.ExecuteNonQuery()
                oleRW.oleCommand.Parameters.Clear()
                oleRW.oleCommand.CommandText = "update PZ set 记帐=? where 年份=" & myselfG.NianFen & " and 月份=" & ii
                oleRW.oleCommand.Parameters.AddWithValue("@YongHu", If(myselfG.YongHu, ""))
                oleRW.oleCommand.ExecuteNonQuery()
                oleRW.oleCommand.Parameters.Clear()
                oleRW.oleConnect.Close()

                FillDG()
                myselfG.bCanBackup = True
            Else
                myselfG.bCanBackup = True
                newThread.Abort()
                Exit Sub
            End If
            newThread.Abort()
            myselfG.bCanBackup = True
        Catch vd As Exception
            MsgBox(vd.Message, MsgBoxStyle.Information, "异常提示")
            MsgBox("因出现异常,本次记账未成功,请重新记账!", MsgBoxStyle.Information, "提示")
            ' If the period flag was already set, the grid is refreshed first so the reverse
            ' handler sees this month as the latest posted one, then it zeroes the month's columns
            ' and clears the flags.
            If bJiZhang Then
                FillDG()
                btnKCFJZ_Click(sender, e)
            End If
            myselfG.bCanBackup = True
        Finally
            ' Closes the connection on every path, including the early Exit Sub returns inside the
            ' Try.
            oleRW.oleConnect.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Shows a modal progress dialog with a "posting, please wait" message; ShowDialog blocks
    ''' whichever thread runs it until the dialog closes.
    ''' </summary>
    Private Sub JinDu()
        Dim jd As New FKG.JinDu("正在记账，请稍候......", 1)
        jd.ShowDialog()
    End Sub

    Private Sub btnKCFJZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKCFJZ.Click
        Dim bc As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        Dim i As Integer
        ' Scans from December backwards for the latest posted month; i ends at 0 when none is
        ' posted.
        For i = 12 To 1 Step -1
            If dgKCJZQJ.Rows(i - 1).Cells(3).Value = True Then
                Exit For
            End If
        Next
        If i = 0 Then
            MsgBox("未发现已记账月份，无需进行反记账！", MsgBoxStyle.Information, "信息")
            Exit Sub
        End If
        Dim sQj As String = myselfG.NianFen.ToString & i.ToString.PadLeft(2, "0")
        Dim ii As Integer = sQj.Substring(4, 2)
        ' A closed (JieZhang) month has to be reopened before its posting can be reversed.
        If bc.Reader("select JieZhang from FKZQ where  NY='" & sQj & "'").Tables(0).Rows(0)(0) = True Then
            MsgBox("你选定的月份已经结账,请先反结账,然后再进行反记帐！", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        ' Zeroes this month's four columns for every account of the year. Both leaf and parent
        ' totals are cleared, because posting writes both.
        bc.Write("update KMYE set jfsl" & ii & "=0,jfje" & ii & "=0,dfsl" & ii & "=0,dfje" & ii & "=0 where  Nian=" & myselfG.NianFen)
        bc.Write("update FKZQ SET JIZHANG='false' WHERE NY='" & sQj & "'")
        bc.Write("update JiBenCaozuo set 记帐='' where nian=" & myselfG.NianFen & " and yue=" & ii)
        bc.Write("update PZ set 记帐='' where 年份=" & myselfG.NianFen & " and 月份=" & ii)
        FillDG()
    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens FKDRData as a modal dialog; nothing on this form is refreshed when it closes.
    ''' </summary>
    Private Sub btnHeBing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHeBing.Click
        Dim zz As New FKDRData
        zz.ShowDialog()
    End Sub
End Class
