' Lets the user choose which columns of one of three fixed tables are printed, and in what order,
' and which template file goes with them; both are stored in one GongNengShu row. On load, every
' column but the last is listed in dgvKX, the saved comma-separated list is read into dgvXD, and
' each chosen name is hidden from dgvKX. Moving a row between the grids hides or shows its dgvKX
' row, with the dgvKX index kept in dgvXD's first cell so it can be shown again. Save writes the
' template name and the joined list back to the same row.
Imports System.IO
Imports FKG

Public Class FKPRT
    ''' <summary>
    ''' Both fields are filled only through the write-only properties below, so they must be set
    ''' before the form loads; Load and Save read them.
    ''' </summary>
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

    ''' <summary>
    ''' FillDGKX must run before FillDGXD, because HideYXLie matches saved names against the rows of
    ''' dgvKX.
    ''' </summary>
    Private Sub DRALETRA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        lblTiShi.Text &= sTableName + "打印设置"

        Me.Icon = myselfG.FKIcon()

        FillDGKX(sTableName)
        FillDGXD(sTableName, iGongNengID)

        TextBox2.Text = My.Application.Info.DirectoryPath & "\Templates\"
    End Sub

    Private Sub FillDGKX(ByVal TableName As String)
        Dim ds As DataSet
        Dim i As Integer

        Dim [myClass] As New MDBReadWrite.MDBReadWrite(myselfG.asasR)

        ' The condition is never true, so the query returns the table's columns and no rows.
        ds = [myClass].Reader("select * from " & TableName & " where 1<1")

        ' The upper bound Count - 2 leaves out the last column, so it is never offered.
        For i = 0 To ds.Tables(0).Columns.Count - 2
            dgvKX.Rows.Add(ds.Tables(0).Columns(i).ColumnName)
        Next
        dgvKX.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
    End Sub

    Private Sub FillDGXD(ByVal TableName As String, ByVal GongNengID As Integer)
        Dim ds As DataSet
        Dim [myClass] As MDBReadWrite.MDBReadWrite
        Dim sColumeName, sOne As String

        ' Only these three table names map to a setting column; any other name leaves dgvXD empty.
        Select Case TableName
            Case "库存表"
                sColumeName = "KuCunPrint"
            Case "工资表"
                sColumeName = "GongZiPrint"
            Case "凭证表"
                sColumeName = "PZPrint"
            Case Else
                Exit Sub
        End Select

        [myClass] = New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        ' The second column name is made from the first, for example KuCunPrint becomes KuCunPath,
        ' which holds the template file name.
        ds = [myClass].Reader("select " & sColumeName & "," & sColumeName.Replace("Print", "Path") & "  from GongNengShu where ID=" & GongNengID)

        sColumeName = ds.Tables(0).Rows(0)(0).ToString
        TextBox1.Text = ds.Tables(0).Rows(0)(1).ToString

        If sColumeName = "" Then
            Exit Sub
        End If
        ' Splits the stored list one name at a time; for "A,B,C" the names are A, then B, then C.
        ' The last name has no comma after it, so only its own length is removed, and the string
        ' becomes empty.
        Do
            If sColumeName.IndexOf(",") = -1 Then
                sOne = sColumeName
            Else
                sOne = sColumeName.Substring(0, sColumeName.IndexOf(","))
            End If

            ' The first cell is only a placeholder; HideYXLie replaces it with the index of the
            ' matching dgvKX row.
            dgvXD.Rows.Add(dgvKX.CurrentRow.Index, sOne)

            If sColumeName.IndexOf(",") = -1 Then
                sColumeName = sColumeName.Remove(0, sOne.Length)
            Else
                sColumeName = sColumeName.Remove(0, sOne.Length + 1)
            End If
        Loop While sColumeName <> ""

        HideYXLie()
    End Sub

    ''' <summary>
    ''' Each name in dgvXD that matches a dgvKX row gets that row's index, and the dgvKX row is
    ''' hidden; btnDel later uses the stored index to show it again.
    ''' </summary>
    Private Sub HideYXLie()
        Dim i, u As Integer
        For i = 0 To dgvXD.RowCount - 1
            For u = 0 To dgvKX.RowCount - 1
                If dgvKX.Rows(u).Cells(0).Value = dgvXD.Rows(i).Cells(1).Value Then
                    dgvXD.Rows(i).Cells(0).Value = u
                    dgvKX.Rows(u).Visible = False
                End If
            Next
        Next
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If IsNothing(dgvKX.CurrentRow) Then Exit Sub

        dgvXD.Rows.Add(dgvKX.CurrentRow.Index, dgvKX.CurrentCell.Value)
        dgvKX.CurrentRow.Visible = False
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        If IsNothing(dgvXD.CurrentRow) Then Exit Sub

        dgvKX.Rows(CInt(dgvXD.CurrentRow.Cells(0).Value)).Visible = True
        dgvXD.Rows.Remove(dgvXD.CurrentRow)
    End Sub

    Private Sub btnTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTop.Click
        If IsNothing(dgvXD.CurrentRow) Then Exit Sub
        If dgvXD.CurrentRow.Index = 0 Then Exit Sub

        ' InsertCopy adds a blank row at k-1 and pushes the current row to k+1. The values are
        ' copied into the new row, the selection moves to it, and the old row, now at k+1, is
        ' removed, so the row moves from k to k-1.
        dgvXD.Rows.InsertCopy(dgvXD.CurrentRow.Index, dgvXD.CurrentRow.Index - 1)
        dgvXD.Rows(dgvXD.CurrentRow.Index - 2).Cells(0).Value = dgvXD.CurrentRow.Cells(0).Value
        dgvXD.Rows(dgvXD.CurrentRow.Index - 2).Cells(1).Value = dgvXD.CurrentRow.Cells(1).Value
        dgvXD.CurrentCell = dgvXD.Rows(dgvXD.CurrentRow.Index - 2).Cells(1)
        dgvXD.Rows.RemoveAt(dgvXD.CurrentRow.Index + 2)
    End Sub

    Private Sub btnBotton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBotton.Click
        If IsNothing(dgvXD.CurrentRow) Then Exit Sub
        If dgvXD.CurrentRow.Index = dgvXD.Rows.GetLastRow(DataGridViewElementStates.None) Then Exit Sub

        ' The blank row goes in at k+2. After the values are copied and the selection moves, the
        ' old row at k is removed, and the copy moves back to k+1.
        dgvXD.Rows.InsertCopy(dgvXD.CurrentRow.Index, dgvXD.CurrentRow.Index + 2)
        dgvXD.Rows(dgvXD.CurrentRow.Index + 2).Cells(0).Value = dgvXD.CurrentRow.Cells(0).Value
        dgvXD.Rows(dgvXD.CurrentRow.Index + 2).Cells(1).Value = dgvXD.CurrentRow.Cells(1).Value
        dgvXD.CurrentCell = dgvXD.Rows(dgvXD.CurrentRow.Index + 2).Cells(1)
        dgvXD.Rows.RemoveAt(dgvXD.CurrentRow.Index - 2)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim [myClass] As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        Dim sColumeName As String
        Dim sD As String
        Dim i As Integer

        Select Case sTableName
            Case "库存表"
                sColumeName = "KuCunPrint"
            Case "工资表"
                sColumeName = "GongZiPrint"
            Case "凭证表"
                sColumeName = "PZPrint"
            Case Else
                Exit Sub
        End Select

        sD = ""

        ' The template name is saved before the column list, so it is written even when no columns
        ' are chosen.
        [myClass].Write("update gongnengshu set " & sColumeName.Replace("Print", "Path") & " = '" & TextBox1.Text.Replace("'", "''") & "' where ID=" & iGongNengID)
        If dgvXD.RowCount = 0 Then
            [myClass].Write("update gongnengshu  set " & sColumeName & " ='" & sD & "'  where ID=" & iGongNengID)
            Exit Sub
        End If

        ' Spaces are removed from each name and the names are joined with commas; single quotes
        ' are doubled for the SQL literal.
        For i = 0 To dgvXD.RowCount - 1
            sD &= dgvXD.Rows(i).Cells(1).Value.ToString.Replace(" ", "") & ","
        Next
        sD = sD.TrimEnd(","c)

        [myClass].Write("update gongnengshu  set " & sColumeName & " ='" & sD.Replace("'", "''") & "'  where ID=" & iGongNengID)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenFileDialog1.InitialDirectory = My.Application.Info.DirectoryPath & "\Templates"
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextBox1.Text = OpenFileDialog1.FileName
            ' Only the file name is kept, so the template is taken to be in the Templates folder.
            TextBox1.Text = Path.GetFileName(TextBox1.Text)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ' The help text file is opened through the shell; if it is missing, the error message
            ' is shown.
            System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & "\单证打印设置说明.txt")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub dgvKX_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvKX.CellContentDoubleClick
        Call btnAdd_Click(sender, e)
    End Sub

    Private Sub dgvXD_CellContentDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvXD.CellContentDoubleClick
        Call btnDel_Click(sender, e)
    End Sub
End Class
