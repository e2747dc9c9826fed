Imports MDBReadWrite
Imports FKG.myselfG
Imports FKXSLie
Imports FKBBCS
Imports FKPrn
Public Class FKZHCX
    ''' <summary>
    ''' Pairs a column name with its .NET type name (for example "String", "DateTime", "Double") so
    ''' that getXiangType can tell btnAddCase whether a value needs quotes.
    ''' </summary>
    Structure XiangType
        Dim XiangName As String
        Dim LeiXing As String
    End Structure

    ''' <summary>
    ''' Name of the table the form is querying, set whenever a table radio button becomes checked,
    ''' and used by ChaXun and btnSave.
    ''' </summary>
    Dim sBiao As String
    ''' <summary>
    ''' Comma-joined list of the columns chosen in lbSelected, rebuilt on each ChaXun and saved by
    ''' btnSave as the report's Lie value.
    ''' </summary>
    Dim sXSLie As String = ""

    ''' <summary>
    ''' Condition text from the last ChaXun, kept with its operator words and with single quotes
    ''' swapped for double quotes, so btnSave can store it inside a single-quoted SQL literal.
    ''' </summary>
    Dim sMRCase As String
    ''' <summary>
    ''' Column-type table for the current source table, resized and refilled by the three table
    ''' radio handlers.
    ''' </summary>
    Dim sXiangType() As XiangType
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SplitContainer1.Panel1Collapsed = Not SplitContainer1.Panel1Collapsed
    End Sub

    Private Sub FKZHCX_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both pickers are limited to the year NianFen, and the start date defaults to the first
        ' day of month YueFen.
        myMinDate.Value = CDate("#" & NianFen & "-" & YueFen & "-1#")
        myMaxDate.Value = Today.ToShortDateString()

        myMinDate.MinDate = CDate("#" & NianFen & "-1-1#")
        myMaxDate.MinDate = CDate("#" & NianFen & "-1-1#")

        ' The first day of the next year minus one day gives the last day of year NianFen,
        ' whatever the year's length.
        myMinDate.MaxDate = CDate("#" & NianFen + 1 & "-1-1#").AddDays(-1)
        myMaxDate.MaxDate = CDate("#" & NianFen + 1 & "-1-1#").AddDays(-1)

        ' Checking this button runs rbKC_CheckedChanged, which loads the first table's columns
        ' before the form is shown.
        rbKC.Checked = True
        ' The And/Or choice stays disabled until txtCase has text, because the first condition
        ' needs no connector.
        rbAnd.Enabled = False
        rbOr.Enabled = False

        Me.Icon = FKIcon()
        Me.Text = "综合查询"
    End Sub

    Private Sub rbKC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbKC.CheckedChanged
        If rbKC.Checked Then
            Dim Write As New MDBReadWrite.MDBReadWrite(asasR)
            ' The condition 1<1 matches no rows, so only the schema comes back, which is all that
            ' is needed to list the columns.
            Dim ds As DataSet = Write.Reader("select * from 库存表 where 1<1")
            sBiao = "库存表"

            ' Preserve keeps the entries already in the array; slots that the loop below does not
            ' reach keep whatever values they had.
            ReDim Preserve sXiangType(ds.Tables(0).Columns.Count - 1)
            lbLie.Items.Clear()
            lbSelected.Items.Clear()
            cbXiang.Items.Clear()
            ' The loop stops at Count - 2, so the table's last column is not listed in lbLie or
            ' cbXiang.
            For i = 0 To ds.Tables(0).Columns.Count - 2
                lbLie.Items.Add(ds.Tables(0).Columns(i).ColumnName)
                cbXiang.Items.Add(ds.Tables(0).Columns(i).ColumnName)
                sXiangType(i).XiangName = ds.Tables(0).Columns(i).ColumnName
                sXiangType(i).LeiXing = ds.Tables(0).Columns(i).DataType.Name
            Next
            ' The blank entry at index 0 is the "no column chosen" state that
            ' cbXiang_SelectedIndexChanged and btnAddCase test with SelectedIndex <= 0.
            cbXiang.Items.Insert(0, "")

        End If
        ' Conditions written for the previous table may name columns this table lacks, so they are
        ' cleared.
        txtCase.Clear()

    End Sub

    Private Sub rbGZ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGZ.CheckedChanged
        If rbGZ.Checked Then
            Dim Write As New MDBReadWrite.MDBReadWrite(asasR)
            Dim ds As DataSet = Write.Reader("select * from 工资表 where 1<1")
            sBiao = "工资表"
            ReDim Preserve sXiangType(ds.Tables(0).Columns.Count - 1)
            lbLie.Items.Clear()
            lbSelected.Items.Clear()
            cbXiang.Items.Clear()
            For i = 0 To ds.Tables(0).Columns.Count - 2
                lbLie.Items.Add(ds.Tables(0).Columns(i).ColumnName)
                cbXiang.Items.Add(ds.Tables(0).Columns(i).ColumnName)

                sXiangType(i).XiangName = ds.Tables(0).Columns(i).ColumnName
                sXiangType(i).LeiXing = ds.Tables(0).Columns(i).DataType.Name
            Next
            cbXiang.Items.Insert(0, "")

        End If
        txtCase.Clear()

    End Sub

    Private Sub rbPZ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPZ.CheckedChanged
        If rbPZ.Checked Then
            Dim Write As New MDBReadWrite.MDBReadWrite(asasR)
            Dim ds As DataSet = Write.Reader("select * from 凭证表 where 1<1")
            sBiao = "凭证表"

            ReDim Preserve sXiangType(ds.Tables(0).Columns.Count - 1)
            lbLie.Items.Clear()
            lbSelected.Items.Clear()
            cbXiang.Items.Clear()
            For i = 0 To ds.Tables(0).Columns.Count - 2
                lbLie.Items.Add(ds.Tables(0).Columns(i).ColumnName)
                cbXiang.Items.Add(ds.Tables(0).Columns(i).ColumnName)

                sXiangType(i).XiangName = ds.Tables(0).Columns(i).ColumnName
                sXiangType(i).LeiXing = ds.Tables(0).Columns(i).DataType.Name
            Next
            cbXiang.Items.Insert(0, "")

        End If

    End Sub

    Private Sub cbXiang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbXiang.SelectedIndexChanged
        ' Index 0 is the blank entry, and -1 means nothing is selected; neither gives a column to
        ' list values for.
        If cbXiang.SelectedIndex <= 0 Then
            cbTiaoJian.Items.Clear()
            Return
        End If

        Dim Write As New MDBReadWrite.MDBReadWrite(asasR)

        Dim ds As DataSet
        If rbKC.Checked Then
            ' Offers only values that occur inside the chosen date range, as candidates for the
            ' condition value in cbTiaoJian.
            ds = Write.Reader("select Distinct " & cbXiang.SelectedItem.ToString & " from 库存表 where 日期>='" & myMinDate.Value & "' and 日期<='" & myMaxDate.Value & "'")
        ElseIf rbGZ.Checked Then
            ds = Write.Reader("select Distinct " & cbXiang.SelectedItem.ToString & " from 工资表 where 日期>='" & myMinDate.Value & "' and 日期<='" & myMaxDate.Value & "'")
        Else
            ds = Write.Reader("select Distinct " & cbXiang.SelectedItem.ToString & " from 凭证表 where 日期>='" & myMinDate.Value & "' and 日期<='" & myMaxDate.Value & "'")
        End If

        cbTiaoJian.Items.Clear()
        cbTiaoJian.Text = ""
        For i = 0 To ds.Tables(0).Rows.Count - 1
            cbTiaoJian.Items.Add(ds.Tables(0).Rows(i).Item(0))
        Next

    End Sub

    Private Sub lbLie_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbLie.DoubleClick
        ' Double-clicking moves one column between the two lists, so each column is in one list at
        ' a time.
        If lbLie.SelectedIndex >= 0 Then
            lbSelected.Items.Add(lbLie.SelectedItem.ToString)
            lbLie.Items.Remove(lbLie.SelectedItem)
            ' Save is disabled until the query is rerun, so that the stored column list matches
            ' the grid shown.
            btnSave.Enabled = False
        End If
    End Sub

    Private Sub lbSelected_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lbSelected.DoubleClick
        If lbSelected.SelectedIndex >= 0 Then
            lbLie.Items.Add(lbSelected.SelectedItem.ToString)
            lbSelected.Items.Remove(lbSelected.SelectedItem)
            btnSave.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Columns not found in sXiangType are treated as text and get quoted.
    ''' </summary>
    Private Function getXiangType(ByVal sName As String) As String
        For i As Integer = 0 To sXiangType.Length - 1
            If sXiangType(i).XiangName = sName Then
                Return (sXiangType(i).LeiXing)
            End If
        Next
        Return "String"

    End Function
    Private Sub btnAddCase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCase.Click
        If cbYSF.SelectedIndex < 0 Then Return
        If cbTiaoJian.Text = "" Then Return
        If cbXiang.SelectedIndex <= 0 Then Return
        Dim bd As String

        ' Text and date values are wrapped in single quotes; any other type goes in bare.
        Select Case getXiangType(cbXiang.SelectedItem.ToString)
            Case "String"
                bd = "'"
            Case "DateTime"
                bd = "'"
            Case Else
                bd = ""
        End Select

        Dim sZhi As String = cbTiaoJian.Text
        If bd = "" Then
            Dim d As Double
            Dim b As Boolean
            ' A bare value must parse as a number or as True/False; otherwise no condition is
            ' added.
            If Not Double.TryParse(sZhi, d) AndAlso Not Boolean.TryParse(sZhi, b) Then Return
        Else
            ' Quoted values have their single quotes doubled so they cannot end the literal early.
            sZhi = SqlText(sZhi)
        End If

        ' For a value ab, 开始于 gives 'ab%', 包括 gives '%ab%', and every other operator gives 'ab'.
        ' ChaXun later turns these operators into Like or comparison operators.
        Select Case cbYSF.SelectedItem
            Case "开始于", "不开始于"
                ' A disabled rbAnd means txtCase is empty, so the condition replaces the text
                ' rather than being appended.
                If rbAnd.Enabled = False Then
                    txtCase.Text = cbXiang.SelectedItem.ToString & " " & cbYSF.SelectedItem.ToString & " " & bd & sZhi & "%" & bd
                ElseIf rbAnd.Checked = True Then
                    ' Dropping the first two characters of the control name "rbAnd" yields "And",
                    ' so for a column X this appends " And X 包括 '%ab%'".
                    txtCase.Text = txtCase.Text & " " & rbAnd.Name.Remove(0, 2).ToString & " " & cbXiang.SelectedItem.ToString & " " & cbYSF.SelectedItem.ToString & " " & bd & sZhi & "%" & bd

                Else
                    ' In the same way, "rbOr" yields "Or" as the connector.
                    txtCase.Text = txtCase.Text & " " & rbOr.Name.Remove(0, 2).ToString & " " & cbXiang.SelectedItem.ToString & " " & cbYSF.SelectedItem.ToString & " " & bd & sZhi & "%" & bd
                End If

            Case "包括", "不包括"
                If rbAnd.Enabled = False Then
                    txtCase.Text = cbXiang.SelectedItem.ToString & " " & cbYSF.SelectedItem.ToString & " " & bd & "%" & sZhi & "%" & bd
                ElseIf rbAnd.Checked = True Then
                    txtCase.Text = txtCase.Text & " " & rbAnd.Name.Remove(0, 2).ToString & " " & cbXiang.SelectedItem.ToString & " " & cbYSF.SelectedItem.ToString & " " & bd & "%" & sZhi & "%" & bd
                Else
                    txtCase.Text = txtCase.Text & " " & rbOr.Name.Remove(0, 2).ToString & " " & cbXiang.SelectedItem.ToString & " " & cbYSF.SelectedItem.ToString & " " & bd & "%" & sZhi & "%" & bd
                End If

            Case Else
                If rbAnd.Enabled = False Then
                    txtCase.Text = cbXiang.SelectedItem.ToString & " " & cbYSF.SelectedItem.ToString & " " & bd & sZhi & bd
                ElseIf rbAnd.Checked = True Then
                    txtCase.Text = txtCase.Text & " " & rbAnd.Name.Remove(0, 2).ToString & " " & cbXiang.SelectedItem.ToString & " " & cbYSF.SelectedItem.ToString & " " & bd & sZhi & bd
                Else
                    txtCase.Text = txtCase.Text & " " & rbOr.Name.Remove(0, 2).ToString & " " & cbXiang.SelectedItem.ToString & " " & cbYSF.SelectedItem.ToString & " " & bd & sZhi & bd

                End If

        End Select

    End Sub

    Private Sub txtCase_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCase.TextChanged
        ' The connector choice is enabled only while conditions exist, which is how btnAddCase
        ' tells a first condition from a later one.
        If txtCase.Text <> "" Then
            rbAnd.Enabled = True
            rbOr.Enabled = True
        Else
            rbAnd.Enabled = False
            rbOr.Enabled = False
        End If

    End Sub

    Private Sub btnIsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIsert.Click
        ' The button caption records which bracket comes next, so clicks alternate "(" and ")" at
        ' the caret position in txtCase.
        If btnIsert.Text = "插入""(""" Then
            Dim qiu1 As Integer = txtCase.SelectionStart
            txtCase.Text = txtCase.Text.Insert(qiu1, "(")
            btnIsert.Text = "插入"")"""
        Else
            Dim qiu1 As Integer = txtCase.SelectionStart
            txtCase.Text = txtCase.Text.Insert(qiu1, ")")
            btnIsert.Text = "插入""("""
        End If
        txtCase.Refresh()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The date range is always added to the query, on top of any conditions the user built.
        ChaXun("日期>='" & myMinDate.Value & "' and 日期<='" & myMaxDate.Value & "' ")
        ' Save becomes available only after a query that had columns selected, because btnSave
        ' stores sXSLie and sMRCase from this run.
        btnSave.Enabled = (lbSelected.Items.Count > 0)
    End Sub

    Private Sub ChaXun(ByVal sCase As String)
        Dim ds As DataSet
        Dim dt As DataTable
        Dim i As Integer
        Dim Write As MDBReadWrite.MDBReadWrite

        Dim sTempCase As String
        sTempCase = txtCase.Text

        ' With no conditions, 1=1 keeps the "where … and …" shape valid.
        If sTempCase = "" Then
            sTempCase = " 1=1 "
            sMRCase = " 1=1 "
        Else
            sMRCase = sTempCase
            sMRCase = sMRCase.Replace("'", """")
            ' The operator words are matched with spaces on both sides, so " 等于 " does not match
            ' inside " 不等于 ", and " 大于 " does not match inside " 不大于 ".
            sTempCase = sTempCase.Replace(" 等于 ", " = ").Replace(" 不等于 ", " <> ").Replace(" 大于 ", " > ").Replace(" 不大于 ", " <= ").Replace(" 小于 ", " < ").Replace(" 不小于 ", " >= ").Replace(" 开始于 ", " Like ").Replace(" 不开始于 ", " not Like ").Replace(" 包括 ", " Like ").Replace(" 不包括 ", " Not Like ")
        End If

        Dim Command1 As String
        Command1 = ""
        sXSLie = ""
        For i = 0 To lbSelected.Items.Count - 1
            sXSLie = sXSLie & "," & lbSelected.Items(i).ToString
        Next
        ' With no selected columns there is nothing to select, so the grid keeps its previous
        ' contents.
        If sXSLie = "" Then Return
        ' Removes the leading comma, so ",A,B" becomes "A,B".
        sXSLie = sXSLie.Remove(0, 1).ToString

        Command1 = "select " & sXSLie & " from " & sBiao & "  where " & sTempCase & " and " & sCase
        Write = New MDBReadWrite.MDBReadWrite(asasR)

        ds = Write.Reader(Command1)
        dt = ds.Tables(0)
        ' An empty row is appended to hold column totals.
        dt.Rows.Add()
        ' A count of 1 means the query returned no rows and only the totals row exists, so no
        ' totals are worked out.
        If dt.Rows.Count <> 1 Then
            For j As Integer = 0 To dt.Columns.Count - 1
                Dim ZHD As Double = 0
                Try

                    ' Sums every row except the totals row and skips nulls; values 3, null and 4.5
                    ' give 7.5.
                    For i = 0 To dt.Rows.Count - 2
                        If IsDBNull(dt.Rows(i).Item(j)) Then
                        Else
                            ZHD = ZHD + dt.Rows(i).Item(j)
                        End If
                    Next
                Catch ex As Exception
                    ' If any value cannot be added as a number, the column is skipped and its
                    ' totals cell stays empty.
                    Continue For
                End Try

                Try

                    ' Storing the total can fail when the column's type cannot hold a Double; the
                    ' cell is then left empty.
                    dt.Rows(dt.Rows.Count - 1).Item(j) = ZHD
                Catch ex As Exception

                End Try

            Next
        End If

        dgv.DataSource = dt.DefaultView
    End Sub

    Private Sub PNLYC_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles PNLYC.MouseHover
        ' When cbYC is checked, the panel keeps its state; otherwise hovering this panel opens it
        ' and hovering the grid collapses it.
        If cbYC.Checked Then
        Else
            SplitContainer1.Panel1Collapsed = False
        End If

    End Sub

    Private Sub dgv_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv.MouseHover
        If cbYC.Checked Then
        Else
            SplitContainer1.Panel1Collapsed = True
        End If

    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtCase.Clear()
        rbAnd.Enabled = False
        rbOr.Enabled = False
        ' Resets the bracket caption so that the next insert starts with "(".
        btnIsert.Text = "插入""("""
    End Sub

    Private Sub btnLieSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLieSetup.Click
        Dim LS As New LieSetup(dgv)
        LS.ShowDialog()

    End Sub
    Private Function GetSaveLieSetup() As String
        Dim sR As String = ""
        For i As Integer = 0 To dgv.Columns.Count - 1
            ' Each column adds four fields: visibility as CInt of a Boolean (-1 or 0), header,
            ' width as a whole percent of the grid width, and format. A visible column 150 wide in
            ' a 600-wide grid with format N2 gives "-1,H,25,N2,".
            sR = sR & CInt(dgv.Columns(i).Visible) & "," & dgv.Columns(i).HeaderText & "," & Int((dgv.Columns(i).Width * 100) / (dgv.Width)) & "," & dgv.Columns(i).DefaultCellStyle.Format & ","
        Next
        ' Drops the trailing comma; a grid with no columns returns an empty string.
        If sR.Length > 0 Then sR = sR.Remove(sR.Length - 1, 1)
        Return sR
    End Function

    Private Shared Function SqlText(ByVal s As String) As String
        ' Doubles each single quote, so a'b becomes a''b inside a SQL literal.
        Return Replace(s, "'", "''")
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The saved report's table ("存储过程" for a procedure report); the form's own stays for the next 查询.
        Dim sBiao As String = Me.sBiao
        Dim ls As String
        ls = GetSaveLieSetup()

        Dim cf As FKMXBName
        cf = New FKMXBName

        If cf.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Dim sBaoBiaoMing As String
            sBaoBiaoMing = cf.txtMXBiao.Text
            If sBaoBiaoMing = "" Then
                MsgBox("报表名称不能为空!", MsgBoxStyle.Information, "提示")
                Return
            End If

            Dim liTiShi As String
            ' The fields from the naming dialog are joined by commas, with two empty fields after
            ' the first one.
            liTiShi = cf.txtShuoMing.Text & ",,," & cf.txtBianhao.Text & "," & cf.txtKehu.Text & "," & cf.txtXingHao.Text
            Dim liGeShiFile As String
            liGeShiFile = cf.TextBox1.Text
            Dim write As New MDBReadWrite.MDBReadWrite(asasW)

            ' Report names are matched on the CONTEXT column; a match asks whether to overwrite,
            ' and anything other than Yes saves nothing.
            If write.bExsit("select * from ZDYBB WHERE CONTEXT='" & SqlText(sBaoBiaoMing) & "'") Then
                If MsgBox("同名报表已经存在,是否覆盖?", MsgBoxStyle.YesNoCancel, "提示") = MsgBoxResult.Yes Then
                    '保存新版本
                    If cf.cbCCGC.Checked Then
                        ' For a stored-procedure report, Lie and LieSetup are left empty, and
                        ' MRTiaoJian holds the name typed in txtCCGCName.
                        sBiao = "存储过程"
                        write.Write("update ZDYBB set TiShi='" & SqlText(liTiShi) & "',Biao='" & sBiao & "',Lie='',MRTiaoJian='" & SqlText(cf.txtCCGCName.Text) & "',liesetup='',GeShiFile='" & SqlText(liGeShiFile) & "' where Context='" & SqlText(sBaoBiaoMing) & "'")
                    Else
                        ' sMRCase goes in without SqlText because ChaXun has already replaced its
                        ' single quotes with double quotes.
                        write.Write("update ZDYBB set TiShi='" & SqlText(liTiShi) & "',Biao='" & sBiao & "',Lie='" & sXSLie & "',MRTiaoJian='" & sMRCase & "',liesetup='" & SqlText(ls) & "',GeShiFile='" & SqlText(liGeShiFile) & "' where Context='" & SqlText(sBaoBiaoMing) & "'")
                    End If
                Else
                    Exit Sub
                End If
            Else
                If cf.cbCCGC.Checked Then
                    sBiao = "存储过程"
                    write.Write("insert into ZDYBB (ConText,ParentID,[Index],TiShi,isBaoBiao,isMingXi,Biao,Lie,MRTiaoJian,LieSetup,GeShiFile) VALUES ('" & SqlText(sBaoBiaoMing) & "',1,1,'" & SqlText(liTiShi) & "','TRUE','TRUE','" & sBiao & "','','" & SqlText(cf.txtCCGCName.Text) & "','','" & SqlText(liGeShiFile) & "')")
                Else
                    write.Write("insert into ZDYBB (ConText,ParentID,[Index],TiShi,isBaoBiao,isMingXi,Biao,Lie,MRTiaoJian,LieSetup,GeShiFile) VALUES ('" & SqlText(sBaoBiaoMing) & "',1,1,'" & SqlText(liTiShi) & "','TRUE','TRUE','" & sBiao & "','" & sXSLie & "','" & sMRCase & "','" & SqlText(ls) & "','" & SqlText(liGeShiFile) & "')")
                End If
            End If

            '保存时请求设置筛选头条件
            Dim bb As New FKBBCS.FKBBCS(sBaoBiaoMing, sBiao)
            ' Once the row is written, the FKBBCS dialog opens for the same report name and table.
            bb.ShowDialog()

        End If


    End Sub

    Private Sub btnImortOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImortOut.Click
        Dim io As New ImportOut
        ' Passes the current grid, with the rows and totals shown, to ImportOut.
        io.Importout(dgv, "", True, 1, 1)
    End Sub

End Class
