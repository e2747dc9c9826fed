' Renumbers one month's accounting vouchers. On load and when the picker's month changes,
' ComboBox1 is filled with that month's voucher prefixes. Button1 lists the matching voucher lines
' with a new-number column set to -1, and editing that column copies the value to every row
' sharing the edited row's 编号. Button2 validates the new numbers, rewrites 编号 and 凭证号 in pz and
' JIBENCAOZUO, then reloads the grid. iNian and iYue hold the month that every query uses, and
' Button2 works only on rows Button1 has loaded.
Imports FKG
Public Class Form1
    ''' <summary>
    ''' Year and month last read from DateTimePicker1; every query filters on them.
    ''' </summary>
    Dim iNian As Integer, iYue As Integer
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        myselfG.asasR = myselfG.getConStr
        myselfG.asasW = myselfG.getConStr
        iNian = DateTimePicker1.Value.Year
        iYue = DateTimePicker1.Value.Month
        With New MDBReadWrite.MDBReadWrite(myselfG.asasR)
            .DataBind(ComboBox1, "select distinct pingzhengzi from jibencaozuo where nian=" & iNian & "and yue=" & iYue)
        End With

    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        ' Changing only the day leaves the month the same, so the prefix list is not reloaded.
        If iYue = DateTimePicker1.Value.Month AndAlso iNian = DateTimePicker1.Value.Year Then Return
        iNian = DateTimePicker1.Value.Year
        iYue = DateTimePicker1.Value.Month
        With New MDBReadWrite.MDBReadWrite(myselfG.asasR)
            ComboBox1.Items.Clear()
            .DataBind(ComboBox1, "select distinct pingzhengzi from jibencaozuo where nian=" & iNian & "and yue=" & iYue)
        End With

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        With New MDBReadWrite.MDBReadWrite(myselfG.asasR)
            ' -1 as 新凭证号 marks each line as not yet renumbered; ordering by 凭证号 then 行数 keeps a
            ' voucher's lines adjacent, which Button2's duplicate check relies on.
            .DataBind(DataGridView1, "select A_JBID,凭证号,日期,编号,科目,对应科目,借方金额,'' as blank,-1 as 新凭证号 from 凭证表 where 年份=" & iNian & "  and 月份=" & iYue & " and 显示='true' and 凭证号 like '" & ComboBox1.Text.Replace("'", "''") & "%' ORDER BY 凭证号,行数")
        End With
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim BIANHAO, PZH, T_pzh, T_BH As String
        Dim ipzh As Integer
        Dim ilen As Integer = DataGridView1.RowCount - 1
        If DataGridView1.RowCount = 0 Then Exit Sub
        ' Holds each accepted new number by row index; rows skipped as continuation lines stay
        ' Nothing.
        Dim NewPZH(ilen) As Object
        For i = 0 To DataGridView1.RowCount - 1
            If DataGridView1.Rows.Item(i).Cells("新凭证号").Value.ToString = "-1" Then
                MsgBox("必须将全部凭证号一次性更正，否则无法修改凭证号！", vbOKOnly + vbInformation, "提示")
                Exit Sub
            End If
            If Not Integer.TryParse(DataGridView1.Rows.Item(i).Cells("新凭证号").Value.ToString, ipzh) Then
                MsgBox("新凭证号必须为数字，否则无法修改凭证号！", vbOKOnly + vbInformation, "提示")
                Exit Sub
            End If
            If i = 0 Then
                NewPZH(i) = DataGridView1.Rows.Item(i).Cells("新凭证号").Value.ToString
            Else
                ' A row with the same old and new voucher number as the row above is another line
                ' of the same voucher, so it is not checked again.
                If DataGridView1.Rows.Item(i).Cells("新凭证号").Value.ToString = DataGridView1.Rows.Item(i - 1).Cells("新凭证号").Value.ToString AndAlso DataGridView1.Rows.Item(i).Cells("凭证号").Value.ToString = DataGridView1.Rows.Item(i - 1).Cells("凭证号").Value.ToString Then
                    Continue For
                Else
                    ' Otherwise the new number must not already belong to an earlier voucher; for
                    ' example, old vouchers 1 and 2 both set to 5 are rejected.
                    If Array.IndexOf(NewPZH, DataGridView1.Rows.Item(i).Cells("新凭证号").Value.ToString) <> -1 Then
                        MsgBox("发现了重复的凭证号，需要检查，否则无法修改凭证号！", vbOKOnly + vbInformation, "提示")
                        Exit Sub
                    End If
                    NewPZH(i) = DataGridView1.Rows.Item(i).Cells("新凭证号").Value.ToString
                End If
            End If
        Next


        ' Prefixing every matched pz row with 'temp' first means a new number never clashes with
        ' an old one still present during the row-by-row updates.
        With New MDBReadWrite.MDBReadWrite(myselfG.asasW)
            '一步步转换
            .Write("UPDATE pz SET 编号='temp'+编号,凭证号='temp'+凭证号 where  年份=" & iNian & " and 月份=" & iYue & " and 凭证号 like '" & ComboBox1.Text.Replace("'", "''") & "%'")
            For i = 0 To DataGridView1.RowCount - 1
                BIANHAO = DataGridView1.Rows.Item(i).Cells("编号").Value.ToString()
                PZH = DataGridView1.Rows.Item(i).Cells("凭证号").Value.ToString()
                ' The last three characters of 编号 are replaced by the new number zero-padded, so
                ' an 编号 ending 005 with new number 12 ends 012; an 编号 shorter than three
                ' characters throws.
                T_BH = BIANHAO.Substring(0, BIANHAO.Length - 3) & DataGridView1.Rows.Item(i).Cells("新凭证号").Value.ToString.PadLeft(3, "0")
                ' New numbers were checked to be numeric before the temp prefix was
                ' written.
                ipzh = CType(DataGridView1.Rows.Item(i).Cells("新凭证号").Value.ToString, Integer)
                ' 凭证号 takes the new number space-padded instead, so new number 7 gives two spaces
                ' then 7; PZH is the grid's original value, not the temp-prefixed one.
                T_pzh = PZH.Substring(0, PZH.Length - 3) & DataGridView1.Rows.Item(i).Cells("新凭证号").Value.ToString.PadLeft(3, " ")
                .Write("UPDATE JIBENCAOZUO SET BIANHAO='" & T_BH.Replace("'", "''") & "',pingzhenghao=" & ipzh & " where  a_id='" & DataGridView1.Rows.Item(i).Cells("a_jbid").Value.ToString().Replace("'", "''") & "'")
                .Write("UPDATE pz SET 编号='" & T_BH.Replace("'", "''") & "',凭证号='" & T_pzh.Replace("'", "''") & "' where  a_JBid='" & DataGridView1.Rows.Item(i).Cells("a_jbid").Value.ToString().Replace("'", "''") & "'")
            Next

            ' Reloading shows the renumbered vouchers and resets every new number to -1.
            .DataBind(DataGridView1, "select A_JBID,凭证号,日期,编号,科目,对应科目,借方金额,'' as blank,-1 as 新凭证号 from 凭证表 where 年份=" & iNian & "  and 月份=" & iYue & " and 显示='true' and 凭证号 like '" & ComboBox1.Text.Replace("'", "''") & "%' ORDER BY 凭证号,行数")
        End With
    End Sub

    ' Also on CellEndEdit: Mono raises CellValidated before it commits the edited value, and then only.
    Private Sub DataGridView1_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValidated, DataGridView1.CellEndEdit
        If DataGridView1.Columns(e.ColumnIndex).Name = "新凭证号" Then
            For i = 0 To DataGridView1.RowCount - 1
                ' Rows sharing 编号 are lines of one voucher, so they all receive the same new
                ' number.
                If DataGridView1.Rows.Item(i).Cells("编号").Value = DataGridView1.Rows.Item(e.RowIndex).Cells("编号").Value Then
                    DataGridView1.Rows.Item(i).Cells("新凭证号").Value = DataGridView1.Rows.Item(e.RowIndex).Cells("新凭证号").Value
                End If
            Next i
        End If
    End Sub
End Class
