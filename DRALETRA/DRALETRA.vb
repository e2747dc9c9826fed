''' <summary>
''' Lets the user pick and order columns of one table and stores that choice, with per-column
''' settings, in a GongNengShu row. Load fills dgvKX with the table's column names and dgvXD with
''' the saved list parsed from that row. HideYXLie then hides each available column already chosen
''' and writes its dgvKX index into column 0 of the matching dgvXD row, which is how Delete restores
''' it. Add, delete, move and cell validation edit dgvXD in place, and Save turns its rows back into
''' the stored fields. myTableName and myGongNengID must be set before the form loads, because Load
''' reads both.
''' </summary>
Public Class DRALETRA
    Private sTableName As String
    Private iGongNengID As Integer
    Public WriteOnly Property myTableName() As String
        Set(ByVal value As String)
            sTableName = value
        End Set
    End Property
    Public WriteOnly Property myGongNengID() As Integer
        Set(ByVal value As Integer)
            iGongNengID = value
        End Set
    End Property


    Private Sub DRALETRA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' FillDGKX must run first: FillDGXD reads dgvKX.CurrentRow, and HideYXLie matches names
        ' against dgvKX rows.
        FillDGKX(sTableName)
        FillDGXD(sTableName, iGongNengID)


        Me.Icon = FKG.myselfG.FKIcon

    End Sub
    Private Sub FillDGKX(ByVal TableName As String)
        Dim i As Integer
        Dim myreader As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Dim ds As DataSet
        ' The condition 1<1 is never true, so the query returns the table's columns with no rows;
        ' only the column names are used.
        ds = myreader.Reader("select * from " & TableName & " where 1<1")
        ' The loop stops at Count - 2, so the table's last column is never offered; with 5
        ' columns, indices 0 to 3 are added.
        For i = 0 To ds.Tables(0).Columns.Count - 2
            dgvKX.Rows.Add(ds.Tables(0).Columns(i).ColumnName)
        Next
        dgvKX.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
    End Sub
    Private Sub FillDGXD(ByVal TableName As String, ByVal GongNengID As Integer)
        Dim sSQL As String
        ' Only these three table names have stored settings; any other name leaves dgvXD empty.
        ' The field names come from the prefix, so "KuCunSQL" also gives KuCunHeJi, KuCunLK and
        ' KuCunDot.
        Select Case TableName
            Case "库存表"
                sSQL = "KuCunSQL"
            Case "工资表"
                sSQL = "GongZiSQL"
            Case "凭证表"
                sSQL = "PZSQL"
            Case Else
                Exit Sub
        End Select
        Dim myreader As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Dim ds As DataSet
        ds = myreader.Reader("select " & sSQL & "," & sSQL.Replace("SQL", "HeJi") & "," & sSQL.Replace("SQL", "LK") & ", " & sSQL.Replace("SQL", "Dot") & "  from GongNengShu where ID=" & GongNengID)
        ' Row 0 must exist for this ID. An empty list field means nothing has been saved yet.
        sSQL = ds.Tables(0).Rows(0).Item(0).ToString
        If sSQL = "" Then Exit Sub

        ' HeJi holds one character per column, while LK and Dot hold space-separated values in the
        ' same column order.
        Dim sHeJi As String = ds.Tables(0).Rows(0).Item(1).ToString
        Dim sLK As String = ds.Tables(0).Rows(0).Item(2).ToString
        Dim aWidth() As String = Split(sLK, " ")
        Dim sDot As String = ds.Tables(0).Rows(0).Item(3).ToString
        Dim aDot() As String = Split(sDot, " ")
        Dim i As Integer = 0
        Dim sLeft As String
        Dim sXLS As String
        Dim sAS As String
        Dim sHC As String
        Dim sLK2 As String
        ' Each pass takes the text up to the next comma, splits it at the first space into name
        ' and alias, takes the i-th HeJi character, width and Dot value, adds a row, and then cuts
        ' off what it consumed. For example, "Name as N,Qty" with HeJi "12" and LK "8 5 " gives
        ' the rows (Name, N, 1, 8) and (Qty, "", 2, 5).
        Do
            If sSQL.IndexOf(",") = -1 Then
                sLeft = sSQL
            Else
                sLeft = sSQL.Substring(0, sSQL.IndexOf(","))
            End If

            If sLeft.IndexOf(" ") = -1 Then
                sXLS = sLeft
                sAS = ""
            Else
                sXLS = sLeft.Substring(0, sLeft.IndexOf(" "))
                ' The text after the name has " as " removed, so " as N" becomes the alias "N".
                sAS = sLeft.Substring(sXLS.Length).Replace(" as ", "")
            End If
            If sHeJi.ToString = "" Then
                sHC = "1"
            Else
                sHC = sHeJi.Substring(i, 1).ToString
            End If
            ' A one-element array, which an empty field produces, falls back to the same defaults
            ' that btnAdd uses.
            If aWidth.Length = 1 Then
                sLK2 = "5"
            Else
                sLK2 = aWidth.GetValue(i).ToString
            End If
            If aDot.Length = 1 Then
                sDot = "-1"
            Else
                sDot = aDot.GetValue(i).ToString
            End If
            ' Column 0 gets a provisional index here; HideYXLie overwrites it when the name
            ' matches a dgvKX row.
            dgvXD.Rows.Add(dgvKX.CurrentRow.Index, sXLS, sAS, sHC, sLK2, sDot)

            If sSQL.IndexOf(",") = -1 Then
                ' The last item has no trailing comma, so only its own length is removed. That
                ' leaves "" and ends the loop.
                sSQL = sSQL.Remove(0, sLeft.Length)
            Else
                sSQL = sSQL.Remove(0, sLeft.Length + 1)
            End If
            i = i + 1
        Loop Until sSQL = ""
        HideYXLie()
    End Sub
    ''' <summary>
    ''' Compares every chosen name with every available name. On a match it records the dgvKX index
    ''' and hides that row, so a column cannot be chosen twice.
    ''' </summary>
    Private Sub HideYXLie()
        Dim i As Integer
        Dim j As Integer
        For i = 0 To dgvXD.RowCount - 1
            For j = 0 To dgvKX.RowCount - 1
                If dgvKX.Rows(j).Cells(0).Value = dgvXD.Rows(i).Cells(1).Value Then
                    dgvXD.Rows(i).Cells(0).Value = j
                    dgvKX.Rows(j).Visible = False
                End If
            Next
        Next
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If IsNothing(dgvKX.CurrentRow) Then Exit Sub
        dgvXD.Rows.Add(dgvKX.CurrentRow.Index, dgvKX.CurrentCell.Value, "", "1", "5", "-1") '第一个加上此行号，用以恢复可选列数列！
        dgvKX.CurrentRow.Visible = False
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        If IsNothing(dgvXD.CurrentRow) Then Exit Sub
        ' Cells(0) holds the dgvKX index, so the removed column becomes selectable again.
        dgvKX.Rows(dgvXD.CurrentRow.Cells(0).Value).Visible = True
        dgvXD.Rows.Remove(dgvXD.CurrentRow)
    End Sub

    Private Sub btnTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTop.Click
        If IsNothing(dgvXD.CurrentRow) Then Exit Sub
        If dgvXD.CurrentRow.Index = 0 Then Exit Sub
        ' InsertCopy inserts a row using the current row only as a template, so the values are
        ' copied by hand. Inserting at Index - 1 pushes the current row down one place. Trace for
        ' row 3: the blank row lands at 2, the current row moves to 4 (Index - 2 = 2), the current
        ' cell moves to 2, and the old row at 2 + 2 = 4 is removed.
        dgvXD.Rows.InsertCopy(dgvXD.CurrentRow.Index, dgvXD.CurrentRow.Index - 1)
        dgvXD.Rows(dgvXD.CurrentRow.Index - 2).Cells(0).Value = dgvXD.CurrentRow.Cells(0).Value
        dgvXD.Rows(dgvXD.CurrentRow.Index - 2).Cells(1).Value = dgvXD.CurrentRow.Cells(1).Value
        dgvXD.Rows(dgvXD.CurrentRow.Index - 2).Cells(2).Value = dgvXD.CurrentRow.Cells(2).Value
        dgvXD.Rows(dgvXD.CurrentRow.Index - 2).Cells(3).Value = dgvXD.CurrentRow.Cells(3).Value
        dgvXD.Rows(dgvXD.CurrentRow.Index - 2).Cells(4).Value = dgvXD.CurrentRow.Cells(4).Value
        dgvXD.Rows(dgvXD.CurrentRow.Index - 2).Cells(5).Value = dgvXD.CurrentRow.Cells(5).Value
        dgvXD.CurrentCell = dgvXD.Rows(dgvXD.CurrentRow.Index - 2).Cells(1)
        dgvXD.Rows.RemoveAt(dgvXD.CurrentRow.Index + 2)
    End Sub

    Private Sub btnBotton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBotton.Click
        If IsNothing(dgvXD.CurrentRow) Then Exit Sub
        ' GetLastRow with no state filter gives the last row's index, so the last row cannot move
        ' down.
        If dgvXD.CurrentRow.Index = dgvXD.Rows.GetLastRow(DataGridViewElementStates.None) Then Exit Sub
        ' The new row goes below the next row, and the current index stays the same. Trace for row
        ' 3: the copy lands at 5, the current cell moves to 5, and removing 5 - 2 = 3 slides the
        ' copy to 4.
        dgvXD.Rows.InsertCopy(dgvXD.CurrentRow.Index, dgvXD.CurrentRow.Index + 2)
        dgvXD.Rows(dgvXD.CurrentRow.Index + 2).Cells(0).Value = dgvXD.CurrentRow.Cells(0).Value
        dgvXD.Rows(dgvXD.CurrentRow.Index + 2).Cells(1).Value = dgvXD.CurrentRow.Cells(1).Value
        dgvXD.Rows(dgvXD.CurrentRow.Index + 2).Cells(2).Value = dgvXD.CurrentRow.Cells(2).Value
        dgvXD.Rows(dgvXD.CurrentRow.Index + 2).Cells(3).Value = dgvXD.CurrentRow.Cells(3).Value
        dgvXD.Rows(dgvXD.CurrentRow.Index + 2).Cells(4).Value = dgvXD.CurrentRow.Cells(4).Value
        dgvXD.Rows(dgvXD.CurrentRow.Index + 2).Cells(5).Value = dgvXD.CurrentRow.Cells(5).Value
        dgvXD.CurrentCell = dgvXD.Rows(dgvXD.CurrentRow.Index + 2).Cells(1)
        dgvXD.Rows.RemoveAt(dgvXD.CurrentRow.Index - 2)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim myWrite As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        Dim i As Integer
        Dim sSQL, sLie, sSQLHeJi, sSQLLK, sSQLDot As String
        Select Case sTableName
            Case "库存表"
                sSQL = "KuCunSQL"
            Case "工资表"
                sSQL = "GongZiSQL"
            Case "凭证表"
                sSQL = "PZSQL"
            Case Else
                Exit Sub
        End Select
        sLie = ""
        sSQLHeJi = ""
        sSQLLK = ""
        sSQLDot = ""
        ' With no rows, empty values are written to the list, HeJi and LK fields and the method
        ' stops; the Dot field is left as it was.
        If dgvXD.RowCount = 0 Then
            myWrite.Write("update gongnengshu  set " & sSQL & " ='" & sLie & "'," &
                          sSQL.Replace("SQL", "HeJi") & "='' ," &
                          sSQL.Replace("SQL", "LK") & "=''  where ID=" & iGongNengID)
            Exit Sub
        End If
        ' Spaces are stripped from names and aliases so FillDGXD's split at the first space still
        ' works after reload. Rows (Name, N, 1, 8, -1) and (Qty, "", 2, "", 2) give "Name as
        ' N,Qty", "12", "8 5 " and "-1 2 ".
        For i = 0 To dgvXD.RowCount - 1
            If IsNothing(dgvXD.Rows(i).Cells(2).Value) OrElse dgvXD.Rows(i).Cells(2).Value.ToString.Replace(" ", "") = "" Then
                sLie = sLie & dgvXD.Rows(i).Cells(1).Value.ToString.Replace(" ", "") & ","
            Else
                sLie = sLie & dgvXD.Rows(i).Cells(1).Value.ToString.Replace(" ", "") & " as " & dgvXD.Rows(i).Cells(2).Value.ToString.Replace(" ", "") & ","
            End If
            If IsNothing(dgvXD.Rows(i).Cells(3).Value) OrElse dgvXD.Rows(i).Cells(3).Value.ToString = "" Then
                sSQLHeJi = sSQLHeJi & "1"
            Else
                sSQLHeJi = sSQLHeJi & dgvXD.Rows(i).Cells(3).Value.ToString
            End If

            If IsNothing(dgvXD.Rows(i).Cells(4).Value) OrElse dgvXD.Rows(i).Cells(4).Value.ToString = "" Then
                sSQLLK = sSQLLK & "5 "
            Else
                sSQLLK = sSQLLK & dgvXD.Rows(i).Cells(4).Value.ToString & " "
            End If

            If IsNothing(dgvXD.Rows(i).Cells(5).Value) OrElse dgvXD.Rows(i).Cells(5).Value.ToString = "" Then
                sSQLDot = sSQLDot & "-1 "
            Else
                sSQLDot = sSQLDot & dgvXD.Rows(i).Cells(5).Value.ToString & " "
            End If
        Next
        ' The trailing comma is removed. Single quotes are doubled so each value fits inside its
        ' quoted SQL literal.
        sLie = sLie.TrimEnd(","c)
        myWrite.Write("update gongnengshu  set " & sSQL & " ='" & sLie.Replace("'", "''") & "'," &
                      sSQL.Replace("SQL", "HeJi") & "='" & sSQLHeJi.Replace("'", "''") & "'," &
                      sSQL.Replace("SQL", "LK") & "='" & sSQLLK.Replace("'", "''") & "'," &
                      sSQL.Replace("SQL", "Dot") & "= '" & sSQLDot.Replace("'", "''") & "'  where ID=" & iGongNengID)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub dgvXD_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvXD.CellContentDoubleClick
        ' Double-clicking a chosen column removes it, just as double-clicking in dgvKX adds one.
        btnDel_Click(sender, e)
    End Sub

    ' Also on CellEndEdit: Mono raises CellValidated before it commits the edited value, and then only.
    Private Sub dgvXD_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvXD.CellValidated, dgvXD.CellEndEdit
        ' Only "1", "2", "3" or empty are accepted; anything else resets to "1". Keeping it to one
        ' character keeps the HeJi positions aligned with the columns when FillDGXD reads them
        ' back.
        If e.ColumnIndex = 3 Then
            If dgvXD.CurrentCell.Value.ToString = "1" Or dgvXD.CurrentCell.Value.ToString = "2" Or dgvXD.CurrentCell.Value.ToString = "3" Or dgvXD.CurrentCell.Value.ToString = "" Then
            Else
                MsgBox("合计设置列只可以输入""1，2，3""中的一个数字！", MsgBoxStyle.Information, "提示")
                dgvXD.CurrentCell.Value = "1"
            End If
        End If
        If e.ColumnIndex = 4 Then
            ' The width must be a number greater than 0, or empty; anything else resets to "5".
            If (IsNumeric(dgvXD.CurrentCell.Value) AndAlso dgvXD.CurrentCell.Value > 0) Or dgvXD.CurrentCell.Value = "" = True Then

            Else
                MsgBox("列宽设置列只可以输入大于0的数字！", MsgBoxStyle.Information, "提示")
                dgvXD.CurrentCell.Value = "5"
            End If
        End If
        If e.ColumnIndex = 5 Then
            ' Only the whole numbers -1 to 6 are accepted. Anything else, including an empty cell,
            ' shows the message and resets to "-1".
            If IsNumeric(dgvXD.CurrentCell.Value) Then
            If dgvXD.CurrentCell.Value = -1 Then Exit Sub
            If dgvXD.CurrentCell.Value = 0 Then Exit Sub
            If dgvXD.CurrentCell.Value = 1 Then Exit Sub
            If dgvXD.CurrentCell.Value = 2 Then Exit Sub
            If dgvXD.CurrentCell.Value = 3 Then Exit Sub
            If dgvXD.CurrentCell.Value = 4 Then Exit Sub
            If dgvXD.CurrentCell.Value = 5 Then Exit Sub
            If dgvXD.CurrentCell.Value = 6 Then Exit Sub
            End If

            MsgBox("小数位数最多可以设置6位小数，或者设置为 －1 不进行处理！", MsgBoxStyle.Information, "提示")
            dgvXD.CurrentCell.Value = "-1"
        End If
    End Sub

    Private Sub dgvKX_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvKX.CellContentDoubleClick
        btnAdd_Click(sender, e)
    End Sub
End Class
