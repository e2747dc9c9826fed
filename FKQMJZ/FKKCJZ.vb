Option Explicit On
''' <summary>
''' 期末结帐: closes the periods of the year one by one (FKZQ.JieZhang), the earliest open one first
''' and none after the login month, as its siblings 库存结账 (FKKCJZ.FKKCJZ), 工资结账 (FKGZJZ) and
''' 期间记账 (VALNENIX.FKKCJZ) do for their own flags. A period is closed once the earlier periods are
''' closed and its own stock, wage and voucher closes are done. Within the year the balance tables
''' hold each month's movements beside the year's opening, so the next month opens where the closed
''' one ends; closing December carries every balance of the year into the next year's opening
''' (NC columns of KMYE, KCYE, GZYE, WWYE, WeiWaiYE), on the side its sign gives. 期末反结帐 reopens
''' the latest closed period of the year; reopening December takes the carried openings back.
''' </summary>
Public Class FKKCJZ

    ''' <summary>The balance tables carried into the next year, with the columns that key a row.</summary>
    Private Shared ReadOnly YETables As String()() = {
        New String() {"KMYE", "KMDM"},
        New String() {"KCYE", "KMDM", "CangKuID"},
        New String() {"GZYE", "KMDM"},
        New String() {"WWYE", "KMDM"},
        New String() {"WeiWaiYE", "KMDM", "WWKHDM", "CangKuID"}}

    Private Sub FKKCJZ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = FKG.myselfG.FKIcon
        Me.FillDG()
    End Sub

    Private Sub FillDG()
        Dim MDBConnect As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        MDBConnect.DataBind(Me.dgKCJZQJ, "select NY as 年月,ksrq as 起始日期,zzrq as 截止日期,JieZhang AS 结帐 from FKZQ " &
                            "WHERE NY LIKE '" & FKG.myselfG.NianFen & "%'")
    End Sub

    ''' <summary>The command object is reused, so old parameters are cleared; values go in placeholder order.</summary>
    Private Sub SetCommand(ByVal cmd As System.Data.IDbCommand, ByVal sql As String, ByVal ParamArray values() As Object)
        cmd.Parameters.Clear()
        cmd.CommandText = sql
        For Each v As Object In values
            Dim p As System.Data.IDbDataParameter = cmd.CreateParameter()
            p.Value = v
            cmd.Parameters.Add(p)
        Next
    End Sub

    Private Sub btnKCJZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKCJZ.Click
        Dim MDBConnect As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        Dim bBiaoJi As Boolean = False
        Dim i As Integer = 0
        ' bCanBackup is the lock shared with the backup and the other closes: wait up to 7.5 s.
        While Not FKG.myselfG.bCanBackup
            System.Threading.Thread.Sleep(50)
            i = i + 1
            If i >= 150 Then
                MsgBox("数据库正在使用当中，没有完成结帐！")
                Exit Sub
            End If
        End While
        FKG.myselfG.bCanBackup = False
        Try
            MDBConnect.oleConnect.Open()
            Dim dsZQ As New DataSet
            SetCommand(MDBConnect.oleCommand, "select NY,KCJZ,GZJZ,JiZhang from FKZQ where JieZhang='false' and NY like ? order by NY", FKG.myselfG.NianFen & "%")
            MDBConnect.oleDataAdapter.Fill(dsZQ)
            If dsZQ.Tables(0).Rows.Count = 0 Then
                MsgBox("本年度所有月份均已结帐！", MsgBoxStyle.Information, "信息")
                Exit Sub
            End If
            Dim rZQ As DataRow = dsZQ.Tables(0).Rows(0)
            Dim sNY As String = rZQ.Item("NY")
            Dim iYF As Integer = CInt(sNY.Substring(4, 2))
            ' Only periods up to the login month, in order.
            If iYF > FKG.myselfG.YueFen Then Exit Sub
            Dim dsQian As New DataSet
            SetCommand(MDBConnect.oleCommand, "select NY from FKZQ where NY<? and JieZhang='false'", sNY)
            MDBConnect.oleDataAdapter.Fill(dsQian)
            If dsQian.Tables(0).Rows.Count > 0 Then
                MsgBox("以前还有没有结帐的月份(" & dsQian.Tables(0).Rows(0).Item(0) & ")，请先将以前月份结帐！", MsgBoxStyle.Information, "提示")
                Exit Sub
            End If
            If Not (rZQ.Item("KCJZ") = True AndAlso rZQ.Item("GZJZ") = True AndAlso rZQ.Item("JiZhang") = True) Then
                MsgBox(sNY & " 还没有完成库存结账、工资结账和期间记账，不能结帐！", MsgBoxStyle.Information, "提示")
                Exit Sub
            End If
            SetCommand(MDBConnect.oleCommand, "update FKZQ SET JieZhang='true' WHERE NY=?", sNY)
            MDBConnect.oleCommand.ExecuteNonQuery()
            bBiaoJi = True
            If iYF = 12 Then
                For Each sYE As String() In YETables
                    JieZhuan(MDBConnect, sYE, FKG.myselfG.NianFen)
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information, "异常提示")
            MsgBox("因出现异常,本次结帐未成功,请重新结帐!", MsgBoxStyle.Information, "提示")
            MDBConnect.oleConnect.Close()
            ' Only a period this close has flagged is reopened.
            If bBiaoJi Then btnKCFJZ_Click(sender, e)
        Finally
            MDBConnect.oleConnect.Close()
            FKG.myselfG.bCanBackup = True
        End Try
        Me.FillDG()
    End Sub

    ''' <summary>
    ''' Carries one balance table's year-end balances of iNian into the openings of iNian + 1: per
    ''' key, the opening plus the twelve months' debits less credits, amount and quantity.
    ''' </summary>
    Private Sub JieZhuan(ByVal MDBConnect As MDBReadWrite.MDBReadWrite, ByVal sYE As String(), ByVal iNian As Integer)
        Dim sJian As String = String.Join(",", sYE, 1, sYE.Length - 1)
        Dim sJE As String = "isnull(NCJFYE,0)-isnull(NCDFYE,0)"
        Dim sSL As String = "isnull(NCJFSL,0)-isnull(NCDFSL,0)"
        For m As Integer = 1 To 12
            sJE &= "+isnull(JFJE" & m & ",0)-isnull(DFJE" & m & ",0)"
            sSL &= "+isnull(JFSL" & m & ",0)-isnull(DFSL" & m & ",0)"
        Next
        Dim ds As New DataSet
        SetCommand(MDBConnect.oleCommand, "select " & sJian & ",sum(" & sJE & ") as JE,sum(" & sSL & ") as SL from " & sYE(0) & " where Nian=? group by " & sJian, iNian)
        MDBConnect.oleDataAdapter.Fill(ds)
        Dim sWhere As String = " where Nian=?"
        For k As Integer = 1 To sYE.Length - 1
            sWhere &= " and isnull(" & sYE(k) & "," & If(sYE(k) = "CangKuID", "-1", "''") & ")=?"
        Next
        For Each r As DataRow In ds.Tables(0).Rows
            Dim dJE As Decimal = r.Item("JE")
            Dim dSL As Decimal = r.Item("SL")
            ' A debit balance opens on the debit side, a credit balance on the credit side.
            Dim bJie As Boolean = dJE > 0 OrElse (dJE = 0 AndAlso dSL >= 0)
            Dim oNC As Object() = If(bJie, New Object() {dJE, 0D, dSL, 0D}, New Object() {0D, -dJE, 0D, -dSL})
            Dim oJian As New List(Of Object) From {iNian + 1}
            For k As Integer = 1 To sYE.Length - 1
                oJian.Add(If(IsDBNull(r.Item(k - 1)), If(sYE(k) = "CangKuID", CObj(-1), CObj("")), r.Item(k - 1)))
            Next
            Dim df As New DataSet
            SetCommand(MDBConnect.oleCommand, "select KMDM from " & sYE(0) & sWhere, oJian.ToArray)
            MDBConnect.oleDataAdapter.Fill(df)
            If df.Tables(0).Rows.Count > 0 Then
                SetCommand(MDBConnect.oleCommand, "update " & sYE(0) & " set NCJFYE=?,NCDFYE=?,NCJFSL=?,NCDFSL=?" & sWhere, oNC.Concat(oJian).ToArray)
            Else
                Dim oZhi As New List(Of Object) From {iNian + 1}
                For k As Integer = 1 To sYE.Length - 1
                    oZhi.Add(r.Item(k - 1))
                Next
                SetCommand(MDBConnect.oleCommand, "insert into " & sYE(0) & " (Nian," & sJian & ",NCJFYE,NCDFYE,NCJFSL,NCDFSL) values (?" &
                           String.Concat(Enumerable.Repeat(",?", sYE.Length - 1)) & ",?,?,?,?)", oZhi.Concat(oNC).ToArray)
            End If
            MDBConnect.oleCommand.ExecuteNonQuery()
        Next
    End Sub

    '--------------------------
    '期末反结帐
    '----------------------
    Private Sub btnKCFJZ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKCFJZ.Click
        Dim MDBConnect As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        ' The latest closed period of the year that is not before the start month.
        Dim ds As DataSet = MDBConnect.Reader("select NY from FKZQ where JieZhang='true' and NY >= ? and NY like ? order by NY desc",
                                              FKG.myselfG.dQiYongRiQi.Year.ToString & FKG.myselfG.dQiYongRiQi.Month.ToString.PadLeft(2, "0"), FKG.myselfG.NianFen & "%")
        If ds.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If
        Dim sNY As String = ds.Tables(0).Rows(0).Item(0)
        If CInt(sNY.Substring(4, 2)) = 12 Then
            For Each sYE As String() In YETables
                MDBConnect.Write("update " & sYE(0) & " set NCJFYE=0,NCDFYE=0,NCJFSL=0,NCDFSL=0 where Nian=?", FKG.myselfG.NianFen + 1)
            Next
        End If
        MDBConnect.Write("update FKZQ SET JieZhang='false' WHERE NY=?", sNY)
        Me.FillDG()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
