' Lists voucher lines for a date range and an account-code range. On load, the dates default to
' the current month's first day through today, and the codes to the first and last KMDM rows for
' the year. The query button binds grouped sums to the grid and hides the quantity columns unless
' the checkbox is ticked.
Imports MDBReadWrite.MDBReadWrite
Imports System.Data.OleDb
Imports FKF.FKMODEL
Imports FKF.FKBLL
Imports FKG.myselfG

Public Class FKPZLBSCX
    Private Sub FKPZLBSCX_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = FKIcon()
        ' Subtracting Today.Day minus one days gives the month's first day; for example, the 17th
        ' minus 16 days is the 1st.
        mmStart.Value = Today.AddDays(0 - Today.Day + 1)
        mmEnd.Value = Today

        Dim da As New MDBReadWrite.MDBReadWrite(asasR)
        Dim rds As DataSet

        rds = da.Reader("select KMDM from KMDM where Nian=" & NianFen)
        If rds.Tables(0).Rows.Count <> 0 Then
            txtKMStart.Text = rds.Tables(0).Rows(0).Item(0)
            txtKMEnd.Text = rds.Tables(0).Rows(rds.Tables(0).Rows.Count - 1).Item(0)
        End If


    End Sub


    Private Sub btnChaXun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChaXun.Click


        If txtKMStart.Text = "" OrElse txtKMEnd.Text = "" Then
            MsgBox("请输入科目起至范围!", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If

        dgvPZ.DataSource = Nothing

        Dim strSQL As String


        Dim da As New MDBReadWrite.MDBReadWrite(asasR)
        ' Rows whose two amounts are both zero are dropped, and rows with the same date, voucher,
        ' accounts, summary and 仓库 merge into one summed row.
        strSQL = "select 日期,凭证号,摘要,科目全名,对应科目全名,sum(借方数量) as 借方数量,sum(借方金额) as 借方金额,sum(贷方数量) as 贷方数量,sum(贷方金额) as 贷方金额 from 凭证表 where 日期>='" & mmStart.Value & "' and 日期<='" & mmEnd.Value & "' and 科目DM>='" & txtKMStart.Text.Replace("'", "''") & "' and 科目DM <='" & txtKMEnd.Text.Replace("'", "''") & "' and (借方金额<>0 or 贷方金额<>0) group by  日期,凭证号,科目全名,对应科目全名,摘要,仓库"
        da.DataBind(dgvPZ, strSQL)


        If cbNumber.Checked = True Then

        Else
            ' These lookups use the column aliases from the query, so renaming an alias breaks
            ' them.
            dgvPZ.Columns("借方数量").Visible = False
            dgvPZ.Columns("贷方数量").Visible = False
        End If

    End Sub


End Class
