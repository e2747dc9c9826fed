Public Class JALVILIX
    ''' <summary>
    ''' Root folder read from the "PicturePath" setting. Every stored picture path is appended to
    ''' it, and backslashes in the joined path are swapped for the platform separator before the
    ''' image is loaded.
    ''' </summary>
    Private sFilePath As String = ""
    ''' <summary>
    ''' Labels that Button1_Click places into tlpMain. The array is resized with ReDim Preserve to
    ''' one entry per grid row, leaving out the grid's last row.
    ''' </summary>
    Private btn() As Label
    ''' <summary>
    ''' Cell-size string of the form "row percents,column percents", with each part separated by
    ''' spaces. It comes from DTZT.MCZT in FillSet or from SetCellSize in Button2_Click. It is
    ''' cleared whenever the row or column count changes.
    ''' </summary>
    Private sGaoKuan As String = ""
    Private Sub JALVILIX_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The DTZT row for the current user must exist before FillSet reads it, and before
        ' btnGNSSave_Click and Button3_Click run their update-only writes.
        Dim Rwer As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)

        If Not Rwer.bExsit("select * from DTZT where userid=" & FKG.myselfG.YongHuID) Then
            ' The default row has empty picture and font strings and zero row and column counts.
            ' StringToFont turns these empty fonts into its default font.
            Rwer.Write("insert into DTZT (USERID,GNDT,BBDT,MCDT,GNZT,BBZT,MCZT,MMZT,MCLIE,MCHANG) values (" & FKG.myselfG.YongHuID & ",'','','','','','','',0,0)")
        End If

        ' FillSet loads images relative to this folder, so it has to be set first.
        sFilePath = FKG.myselfG.getSetupStr("PicturePath")
        FillSet()
        Icon = FKG.myselfG.FKIcon
        '读本地XML,判断是否隐藏左上树状图,
        Dim HideCheck As New FKSetting.XMLRWer(My.Application.Info.DirectoryPath & "\FKConfig.xml", True, "config", False)

        ' Any value other than the exact string "True" leaves the box unchecked.
        If HideCheck.Read("HideTree", "name", "config") = "True" Then
            cbHide.Checked = True
        Else
            cbHide.Checked = False
        End If
    End Sub

    '填充配置信息
    Private Sub FillSet()
        Dim Reader As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Dim DS As DataSet = Reader.Reader("select * from DTZT where userid=" & FKG.myselfG.YongHuID)
        Try
            ' Assigning a different value raises ValueChanged, which resizes tlpMain and clears
            ' sGaoKuan. This is why sGaoKuan is read only after both counts are set.
            NumericUpDown1.Value = DS.Tables(0).Rows(0).Item("MCHANG")
            NumericUpDown2.Value = DS.Tables(0).Rows(0).Item("MCLIE")
            cbMCDT.Text = DS.Tables(0).Rows(0).Item("MCDT")
            cbGNSDT.Text = DS.Tables(0).Rows(0).Item("GNDT")
            cbGNSZT.Text = DS.Tables(0).Rows(0).Item("GNZT")
            cbBBSDT.Text = DS.Tables(0).Rows(0).Item("bbDT")
            cbBBSZT.Text = DS.Tables(0).Rows(0).Item("bbZT")
            cbCDZT.Text = DS.Tables(0).Rows(0).Item("MMZT")
            ' The MCZT column stores the cell-size string described at Button1_Click. It is read
            ' before the pictures, which throw when none is set.
            sGaoKuan = DS.Tables(0).Rows(0).Item("MCZT")
            tlpMain.Refresh()
            ' For example, sFilePath "C:\P" and text "\Pictrue\a.jpg" load "C:\P\Pictrue\a.jpg".
            tlpMain.BackgroundImage = Image.FromFile((sFilePath & cbMCDT.Text).Replace("\", IO.Path.DirectorySeparatorChar))
            tvGNS.BackGroundImage = Image.FromFile((sFilePath & DS.Tables(0).Rows(0).Item("GNDT")).Replace("\", IO.Path.DirectorySeparatorChar))
            ' An empty font string gives the default font. Otherwise at least three
            ' comma-separated parts are needed, or the Try block ends here.
            tvGNS.Font = StringToFont(DS.Tables(0).Rows(0).Item("GNZT"))
            tvBBS.BackGroundImage = Image.FromFile((sFilePath & DS.Tables(0).Rows(0).Item("bbDT")).Replace("\", IO.Path.DirectorySeparatorChar))
            tvBBS.Font = StringToFont(DS.Tables(0).Rows(0).Item("bbZT"))
            MenuStrip1.Font = StringToFont(DS.Tables(0).Rows(0).Item("MMZT"))
            ToolStripStatusLabel1.Font = StringToFont(DS.Tables(0).Rows(0).Item("MMZT"))
        Catch ex As Exception
        End Try
        DS.Clear()
        ' The DataSet variable is reused for the button list. The selected columns map one-to-one
        ' onto the grid columns below.
        DS = Reader.Reader("select btntype,btnname,gnbbid,btntext,btndt,btnzt,irow,icolumn,btnsize,btnalign,tab from MCBTN WHERE userid=" & FKG.myselfG.YongHuID)
        ' With no saved buttons, the grid is left as it is and no refresh is done.
        If DS.Tables(0).Rows.Count = 0 Then Exit Sub
        ' Rows.Add(n) appends n blank rows in one call, and they are then filled by index from 0.
        ' This assumes the grid has no rows before these.
        DataGridView1.Rows.Add(DS.Tables(0).Rows.Count)
        For i As Integer = 0 To DS.Tables(0).Rows.Count - 1
            DataGridView1.Rows(i).Cells("命令来源").Value = DS.Tables(0).Rows(i).Item("btntype")
            DataGridView1.Rows(i).Cells("命令名称").Value = DS.Tables(0).Rows(i).Item("btnname")
            DataGridView1.Rows(i).Cells("GNID").Value = DS.Tables(0).Rows(i).Item("gnbbid")
            DataGridView1.Rows(i).Cells("显示文本").Value = DS.Tables(0).Rows(i).Item("btntext")
            DataGridView1.Rows(i).Cells("按钮底图").Value = DS.Tables(0).Rows(i).Item("btndt")
            DataGridView1.Rows(i).Cells("字体").Value = DS.Tables(0).Rows(i).Item("btnzt")
            DataGridView1.Rows(i).Cells("所在行").Value = DS.Tables(0).Rows(i).Item("irow")
            DataGridView1.Rows(i).Cells("所在列").Value = DS.Tables(0).Rows(i).Item("icolumn")
            DataGridView1.Rows(i).Cells("按钮大小").Value = DS.Tables(0).Rows(i).Item("btnsize")
            DataGridView1.Rows(i).Cells("文字位置").Value = DS.Tables(0).Rows(i).Item("btnalign")
            DataGridView1.Rows(i).Cells("附加信息").Value = DS.Tables(0).Rows(i).Item("tab")
        Next
        Refresh()
    End Sub
    Private Sub NumericUpDown1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        ' Changing the row count clears sGaoKuan, so Button1_Click skips the custom sizes until
        ' SetCellSize is used again. The old size list no longer matches the new count.
        tlpMain.RowCount = Convert.ToInt32(NumericUpDown1.Value)
        tlpMain.Refresh()
        sGaoKuan = ""
    End Sub

    Private Sub NumericUpDown2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDown2.ValueChanged
        tlpMain.ColumnCount = Convert.ToInt32(NumericUpDown2.Value)
        tlpMain.Refresh()
        sGaoKuan = ""
    End Sub

    ''' <summary>
    ''' The drop-down opens a file dialog instead of a list. The chosen picture is copied into the
    ''' Pictrue folder under sFilePath, replacing any file of the same name. A failed copy is
    ''' ignored and the relative path is stored anyway. Cancelling clears the text, so the next save
    ''' writes an empty MCDT.
    ''' </summary>
    Private Sub ComboBox1_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbMCDT.DropDown
        Dim dlg As New OpenFileDialog
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                IO.File.Copy(dlg.FileName, sFilePath & "\Pictrue\" & IO.Path.GetFileName(dlg.FileName), True)

            Catch ex As Exception

            End Try
            cbMCDT.Text = "\Pictrue\" & IO.Path.GetFileName(dlg.FileName)
            tlpMain.BackgroundImageLayout = ImageLayout.Stretch
            tlpMain.BackgroundImage = Image.FromFile((sFilePath & cbMCDT.Text).Replace("\", IO.Path.DirectorySeparatorChar))
        Else
            cbMCDT.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Shared by Button1 and BtnSave. Both rebuild the label layout in tlpMain. Only BtnSave also
    ''' replaces the user's MCBTN rows and writes the DTZT grid settings.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click, BtnSave.Click
        If Not IsNothing(sGaoKuan) AndAlso sGaoKuan <> "" Then
            ' Example: "30 70,50 50" with 2 rows, 2 columns and a 400 by 600 panel gives row
            ' values 120 and 280 and column values 300 and 300. Each part needs at least as many
            ' numbers as there are rows or columns.
            Dim sHangGao As String = Split(sGaoKuan, ",")(0)
            Dim sLieKuan As String = Split(sGaoKuan, ",")(1)
            For i As Integer = 0 To tlpMain.RowCount - 1
                tlpMain.RowStyles(i).Height = (CInt(Split(sHangGao, " ")(i)) * tlpMain.Height) / 100
            Next
            For i As Integer = 0 To tlpMain.ColumnCount - 1
                tlpMain.ColumnStyles(i).Width = (CInt(Split(sLieKuan, " ")(i)) * tlpMain.Width) / 100
            Next
        End If
        Dim Writer As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        ' Removing the old labels first keeps repeated previews from stacking controls.
        tlpMain.Controls.Clear()
        If CType(sender, Button).Name = "Button1" Then

        Else
            ' Saving deletes every stored button for the user, then reinserts one row per grid row
            ' in the loop below.
            Writer.Write("delete from MCBTN where UserID=" & FKG.myselfG.YongHuID)
        End If
        ' The upper bound RowCount - 2 leaves out the grid's last row. With one grid row the array
        ' is empty and the loop does not run.
        ReDim Preserve btn(DataGridView1.RowCount - 2)
        For i As Integer = 0 To DataGridView1.RowCount - 2
            btn(i) = New Label
            btn(i).AutoSize = False

            btn(i).Name = DataGridView1.Rows(i).Cells("命令名称").Value
            btn(i).Text = DataGridView1.Rows(i).Cells("显示文本").Value
            btn(i).Anchor = AnchorStyles.None
            ' Size is a percentage of an even cell split, not of the custom widths. Example: width
            ' 600, 3 columns and size 80 give 600/3*80/100 = 160 pixels.
            btn(i).Width = ((tlpMain.Width / tlpMain.ColumnCount) * DataGridView1.Rows(i).Cells("按钮大小").Value) / 100
            btn(i).Height = ((tlpMain.Height / tlpMain.RowCount) * DataGridView1.Rows(i).Cells("按钮大小").Value) / 100
            Try
                ' Column index 4 is the one whose double-click picks a picture. A missing or empty
                ' path leaves the label without a background.
                btn(i).BackgroundImage = Image.FromFile((sFilePath & DataGridView1.Rows(i).Cells(4).Value).Replace("\", IO.Path.DirectorySeparatorChar))
                btn(i).BackgroundImageLayout = ImageLayout.Zoom
            Catch ex As Exception

            End Try

            btn(i).Font = StringToFont(DataGridView1.Rows(i).Cells("字体").Value)
            ' Each code has a horizontal character first and a vertical character second. Any
            ' other value keeps the label's default alignment.
            Select Case DataGridView1.Rows(i).Cells("文字位置").Value
                Case "左上"
                    btn(i).TextAlign = ContentAlignment.TopLeft
                Case "中上"
                    btn(i).TextAlign = ContentAlignment.TopCenter
                Case "右上"
                    btn(i).TextAlign = ContentAlignment.TopRight

                Case "左中"
                    btn(i).TextAlign = ContentAlignment.MiddleLeft
                Case "中中"
                    btn(i).TextAlign = ContentAlignment.MiddleCenter
                Case "右中"
                    btn(i).TextAlign = ContentAlignment.MiddleRight

                Case "左下"
                    btn(i).TextAlign = ContentAlignment.BottomLeft
                Case "中下"
                    btn(i).TextAlign = ContentAlignment.BottomCenter
                Case "右下"
                    btn(i).TextAlign = ContentAlignment.BottomRight
            End Select
            ' Controls.Add takes the column before the row.
            tlpMain.Controls.Add(btn(i), DataGridView1.Rows(i).Cells("所在列").Value, DataGridView1.Rows(i).Cells("所在行").Value)
            If CType(sender, Button).Name = "Button1" Then

            Else
                ' GNBBName repeats the command name, and the numbers are formatted with the
                ' invariant culture. GNBBID comes from getGNBBID, which runs one query per
                ' function-tree or report-tree row.
                Writer.Write("insert into MCBTN (UserID,btnName,btnText,iColumn,iRow,btnDT,btnZT,btnAlign,btnSize,BtnType,GNBBID,GNBBName,tab) values (" & FKG.myselfG.YongHuID & ",'" & SqlText(DataGridView1.Rows(i).Cells("命令名称").Value) & "','" & SqlText(DataGridView1.Rows(i).Cells("显示文本").Value) & "'," & CInt(DataGridView1.Rows(i).Cells("所在列").Value).ToString(Globalization.CultureInfo.InvariantCulture) & "," & CInt(DataGridView1.Rows(i).Cells("所在行").Value).ToString(Globalization.CultureInfo.InvariantCulture) & ",'" & SqlText(DataGridView1.Rows(i).Cells(4).Value) & "','" & SqlText(DataGridView1.Rows(i).Cells("字体").Value) & "','" & SqlText(DataGridView1.Rows(i).Cells("文字位置").Value) & "'," & CDbl(DataGridView1.Rows(i).Cells("按钮大小").Value).ToString(Globalization.CultureInfo.InvariantCulture) & ",'" & SqlText(DataGridView1.Rows(i).Cells("命令来源").Value) & "'," & getGNBBID(DataGridView1.Rows(i).Cells("命令来源").Value, DataGridView1.Rows(i).Cells("命令名称").Value) & ",'" & SqlText(DataGridView1.Rows(i).Cells("命令名称").Value) & "','" & SqlText(DataGridView1.Rows(i).Cells("附加信息").Value) & "')")
            End If
        Next
        If CType(sender, Button).Name = "Button1" Then

        Else
            ' If the user's DTZT row exists, only the grid fields are updated. Otherwise a row is
            ' created with blank tree and menu settings.
            If Writer.bExsit("select * from DTZT where  userid=" & FKG.myselfG.YongHuID) Then
                Writer.Write("update DTZT set MCDT='" & SqlText(cbMCDT.Text) & "',MCLIE=" & NumericUpDown2.Value & ",MCHANG=" & NumericUpDown1.Value & ",MCZT='" & SqlText(sGaoKuan) & "' where UserID=" & FKG.myselfG.YongHuID)
            Else
                Writer.Write("insert into DTZT (USERID,GNDT,BBDT,MCDT,GNZT,BBZT,MCZT,MMZT,MCLIE,MCHANG) values (" & FKG.myselfG.YongHuID & ",'','','" & SqlText(cbMCDT.Text) & "','','','" & SqlText(sGaoKuan) & "',''," & NumericUpDown2.Value & "," & NumericUpDown1.Value & ")")
            End If
        End If
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' CurrentCell is the double-clicked cell, so the chosen picture path or font string lands
        ' in that cell. Other columns are edited normally.
        Select Case e.ColumnIndex
            Case 4
                Dim dlg As New OpenFileDialog
                If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Try
                        IO.File.Copy(dlg.FileName, sFilePath & "\Pictrue\" & IO.Path.GetFileName(dlg.FileName), True)

                    Catch ex As Exception

                    End Try
                    DataGridView1.CurrentCell.Value = "\Pictrue\" & IO.Path.GetFileName(dlg.FileName)
                End If
            Case 5
                Dim fdlg As New FontDialog
                If fdlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    DataGridView1.CurrentCell.Value = FontToString(fdlg.Font)
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Maps a command source and name to an ID. Menu commands and unknown sources give 0. Tree
    ''' sources give the first column of a permission join filtered by user and node text, or 0 when
    ''' nothing matches.
    ''' </summary>
    Private Function getGNBBID(ByVal sType As String, ByVal sName As String) As Integer
        Select Case sType
            Case "菜单命令"
                Return 0
            Case "功能树"
                Dim Reader As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
                Dim DS As DataSet = Reader.Reader("select isnull(yonghuquanxian,0) from  yonghuquanxian,gongnengshu where  yonghuquanxian.yonghuquanxian=gongnengshu.id and yonghuquanxian.yonghuid=" & FKG.myselfG.YongHuID & " and gongnengshu.context='" & Replace(sName, "'", "''") & "'")
                If DS.Tables(0).Rows.Count = 0 Then Return 0
                Return DS.Tables(0).Rows(0)(0)
            Case "报表树"
                Dim Reader As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
                Dim DS As DataSet = Reader.Reader("select isnull(yonghuquanxian,0) from  BaoBiaoQuanXian,zdybb where  BaoBiaoQuanXian.yonghuquanxian=zdybb.id and BaoBiaoQuanXian.yonghuid=" & FKG.myselfG.YongHuID & " and zdybb.context='" & Replace(sName, "'", "''") & "'")
                If DS.Tables(0).Rows.Count = 0 Then Return 0
                Return DS.Tables(0).Rows(0)(0)
        End Select
        Return 0
    End Function
    Private Function SqlText(ByVal value As Object) As String
        ' Convert.ToString turns Nothing and DBNull into an empty string. Doubling single quotes
        ' keeps the value inside a SQL string literal.
        Return Replace(Convert.ToString(value), "'", "''")
    End Function
    ''' <summary>
    ''' Builds "Name,Size,Style,Strikeout,Underline", where the style is written as its integer
    ''' flags. For example, a bold 10.5-point font gives "Name,10.5,1,False,False".
    ''' </summary>
    Private Function FontToString(ByVal fFont As Font) As String
        Dim sTemp As String = ""
        sTemp = fFont.Name & ","
        sTemp = sTemp & fFont.SizeInPoints.ToString & ","
        sTemp = sTemp & fFont.Style & ","
        sTemp = sTemp & fFont.Strikeout.ToString & ","
        sTemp = sTemp & fFont.Underline.ToString
        Return sTemp
    End Function
    ''' <summary>
    ''' Has no declared return type, so it returns Object. Only the first three parts are read;
    ''' strikeout and underline come back through the style flags. The size is parsed with the
    ''' current culture, matching how FontToString wrote it.
    ''' </summary>
    Private Function StringToFont(ByVal sFont As String)
        Dim sTemp() As String = Split(sFont, ",")
        Dim fTemp As Font
        If sTemp(0) = "" Then
            fTemp = New Font("宋体", 9, FontStyle.Regular, GraphicsUnit.Point)
        Else
            fTemp = New Font(sTemp(0), CSng(sTemp(1)), CInt(sTemp(2)), GraphicsUnit.Point)
        End If
        Return fTemp
    End Function

    ''' <summary>
    ''' Picks the function-tree font through a dialog and applies it to the preview at once. It is
    ''' stored only by btnGNSSave_Click.
    ''' </summary>
    Private Sub cbGNSZT_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbGNSZT.DropDown
        Dim dlg As New FontDialog
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            cbGNSZT.Text = FontToString(dlg.Font)
            tvGNS.Font = dlg.Font
        End If
    End Sub

    ''' <summary>
    ''' Same copy and relative-path scheme as the main background picker, applied to the function
    ''' tree. Cancelling leaves the text unchanged here.
    ''' </summary>
    Private Sub cbGNSDT_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbGNSDT.DropDown
        Dim dlg As New OpenFileDialog
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                IO.File.Copy(dlg.FileName, sFilePath & "\Pictrue\" & IO.Path.GetFileName(dlg.FileName), True)

            Catch ex As Exception

            End Try
            cbGNSDT.Text = "\Pictrue\" & IO.Path.GetFileName(dlg.FileName)
            tvGNS.BackGroundImage = Image.FromFile((sFilePath & "\Pictrue\" & IO.Path.GetFileName(dlg.FileName)).Replace("\", IO.Path.DirectorySeparatorChar))
            tvGNS.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Report-tree counterpart of cbGNSZT_DropDown, also saved by btnGNSSave_Click.
    ''' </summary>
    Private Sub cbBBSZT_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbBBSZT.DropDown
        Dim dlg As New FontDialog
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            cbBBSZT.Text = FontToString(dlg.Font)
            tvBBS.Font = dlg.Font
        End If
    End Sub

    Private Sub cbBBSDT_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbBBSDT.DropDown
        Dim dlg As New OpenFileDialog
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                IO.File.Copy(dlg.FileName, sFilePath & "\Pictrue\" & IO.Path.GetFileName(dlg.FileName), True)

            Catch ex As Exception

            End Try
            cbBBSDT.Text = "\Pictrue\" & IO.Path.GetFileName(dlg.FileName)
            tvBBS.BackGroundImage = Image.FromFile((sFilePath & "\Pictrue\" & IO.Path.GetFileName(dlg.FileName)).Replace("\", IO.Path.DirectorySeparatorChar))
            tvBBS.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Saves the pictures and fonts of both trees in one statement.
    ''' </summary>
    Private Sub btnGNSSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGNSSave.Click
        Dim Writer As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        ' Update only; it relies on the row created in JALVILIX_Load.
        Writer.Write("update DTZT set GNDT='" & SqlText(cbGNSDT.Text) & "',BBDT='" & SqlText(cbBBSDT.Text) & "',GNZT='" & SqlText(cbGNSZT.Text) & "',BBZT='" & SqlText(cbBBSZT.Text) & "' where Userid=" & FKG.myselfG.YongHuID)

    End Sub

    ''' <summary>
    ''' The menu font is applied to both the menu strip and the status label. Button3_Click stores
    ''' it.
    ''' </summary>
    Private Sub cbCDZT_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbCDZT.DropDown
        Dim dlg As New FontDialog
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            cbCDZT.Text = FontToString(dlg.Font)
            MenuStrip1.Font = dlg.Font
            ToolStripStatusLabel1.Font = dlg.Font
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim Writer As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        Writer.Write("update DTZT set MMZT='" & SqlText(cbCDZT.Text) & "' where UserID=" & FKG.myselfG.YongHuID)
    End Sub

    Private Sub tvBBS_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvBBS.AfterCollapse, tvBBS.AfterExpand
        ' Forces a full repaint after nodes are shown or hidden.
        tvBBS.Refresh()
    End Sub

    Private Sub tvGNS_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvGNS.AfterCollapse, tvGNS.AfterExpand
        tvGNS.Refresh()
    End Sub

    ''' <summary>
    ''' Changes the current user's password. It needs a non-empty old password, a non-empty new
    ''' password, and a confirmation equal to the new one. The SQL Server pwdcompare returns 1 only
    ''' when the old password matches, and a wrong old password shows the no-permission message.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim Writer As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        If TextBox1.Text <> "" AndAlso TextBox2.Text <> "" AndAlso TextBox2.Text = TextBox3.Text Then
            ' Reads row 0 of the result, so a YongHu row for the current user has to exist.
            If Writer.Reader("select pwdcompare('" & Replace(TextBox1.Text, "'", "''") & "',yonghumima)  from YongHu where YongHuID=" & FKG.myselfG.YongHuID).Tables(0).Rows(0)(0) = 1 Then
                ' The new password is stored through pwdencrypt rather than as plain text.
                Writer.Write("update YongHu set YongHuMiMa=pwdencrypt('" & Replace(TextBox2.Text, "'", "''") & "') where YongHuID=" & FKG.myselfG.YongHuID)
                MsgBox("密码修改成功，请牢记新密码!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "提示")
            Else
                MsgBox("没有权限修改密码!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "提示")
            End If
        Else
            MsgBox("密码设置不正确!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "提示")
        End If
    End Sub

    ''' <summary>
    ''' CheckBox toggles Checked before raising Click, so Checked is already the new state here.
    ''' Setting Checked in code raises no Click, so JALVILIX_Load does not write back.
    ''' </summary>
    Private Sub cbHide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbHide.Click
        '写入本地XML
        Dim HideCheck As New FKSetting.XMLRWer(My.Application.Info.DirectoryPath & "\FKConfig.xml", True, "config", False)
        If cbHide.Checked Then
            HideCheck.SaveInnerText("HideTree", "True", "name", "config")
        Else
            HideCheck.SaveInnerText("HideTree", "False", "name", "config")
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The dialog gets the current counts and size string. Only OK replaces sGaoKuan, and the
        ' new sizes take effect on the next Button1 or BtnSave click.
        Dim f As New SetCellSize(tlpMain.RowCount, tlpMain.ColumnCount, sGaoKuan)
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            sGaoKuan = f.sGaoKuan
            f.Dispose()
        End If
    End Sub
End Class
