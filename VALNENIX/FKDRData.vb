''' <summary>
''' Copies one month of records from another database file into the current one. The user picks a
''' file; the path is checked and then used to fill the function list from that file. The import
''' button runs four INSERT…SELECT statements through the write connection, for every function or
''' for one chosen function, over the month set in dtpMonth. TextBox1 holds the chosen path and is
''' the state the handlers share: when it is empty, both filling and import stop. A successful
''' import jumps to a label that reports it; a failed write or an exception shows a message instead.
''' </summary>
Public Class FKDRData

    Private Sub FKDRData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only "开发版" and "正式版" go on without the notice; any other edition value shows it and
        ' closes the form.
        Select Case FKG.myselfG.sBanBen
            Case "开发版"
            Case "正式版"
            Case Else
                MsgBox("试用版不提供此功能！", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "提示")
                Me.Close()
        End Select
        Me.Icon = FKG.myselfG.FKIcon

        '初始化控件
        dtpMonth.MinDate = FKG.myselfG.dQiYongRiQi
        dtpMonth.MaxDate = Today
    End Sub

    '填充功能选择框
    Private Sub fillCBGongNeng()
        Dim woziR As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        ' Reuses the main connection string with only its data source swapped for the chosen file,
        ' so the same provider and options apply to the other database.
        Dim woziF As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR.Replace(woziR.oleConnect.DataSource, TextBox1.Text))

        ' The list comes from the chosen file, and only functions that have non-deleted operations
        ' in that file are listed.
        woziF.DataBind(cbGongNeng, "select distinct context from gongnengshu,jibencaozuo where gongnengshu.id=jibencaozuo.A_gnsid and jibencaozuo.删除='false'")
        ' Index 0 is the "all functions" choice that btnDaoRu_Click checks by its text.
        cbGongNeng.Items.Insert(0, "所有功能")
        cbGongNeng.SelectedIndex = 0
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        '获取选定的路径
        TextBox1.Text = OpenFileDialog1.FileName
        Dim myW As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)

        ' Choosing the current database itself clears the path, because it can't be imported into
        ' itself.
        If TextBox1.Text = myW.oleConnect.DataSource Then
            TextBox1.Text = ""
        End If
        ' These characters would end the quoted, bracketed source path or the statement it is
        ' placed in, so paths that contain them are rejected.
        If TextBox1.Text.IndexOf("'"c) >= 0 OrElse TextBox1.Text.IndexOf("]"c) >= 0 OrElse TextBox1.Text.IndexOf(";"c) >= 0 Then
            TextBox1.Text = ""
        End If
        If TextBox1.Text = "" Then Exit Sub

        '选定未曾选定的其他数据库
        fillCBGongNeng()
    End Sub

    Private Sub btnDaoRu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDaoRu.Click
        If TextBox1.Text = "" Then Exit Sub

        '数据导入操作
        Dim myW As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)

        ' Statements are chained with AndAlso: if one Write returns False, the later ones don't
        ' run, and the tables already written keep their new rows.
        If cbGongNeng.SelectedItem.ToString = "所有功能" Then
            Try
                ' Each statement copies the source rows for the picked year and month, for example
                ' 月份=3 for March, and skips rows whose A_JBID already exists for that month, so
                ' running the import again adds no duplicates.
                If myW.Write("INSERT INTO pz select * from [';database=" & TextBox1.Text & ";pwd=DB_PASSWORD_PLACEHOLDER'].pz where 年份=" & CStr(dtpMonth.Value.Year) & " and 月份=" & CStr(dtpMonth.Value.Month) & " and A_JBID not in (select A_JBID from pz  where 年份=" & CStr(dtpMonth.Value.Year) & " and 月份=" & CStr(dtpMonth.Value.Month) & ")") _
                    AndAlso myW.Write("INSERT INTO GongZi select * from [';database=" & TextBox1.Text & ";pwd=DB_PASSWORD_PLACEHOLDER'].GongZi where 年份=" & CStr(dtpMonth.Value.Year) & " and 月份=" & CStr(dtpMonth.Value.Month) & " and A_JBID not in (select A_JBID from GongZi  where 年份=" & CStr(dtpMonth.Value.Year) & " and 月份=" & CStr(dtpMonth.Value.Month) & ")") _
                    AndAlso myW.Write("INSERT INTO KuCun select * from [';database=" & TextBox1.Text & ";pwd=DB_PASSWORD_PLACEHOLDER'].KuCun where 年份=" & CStr(dtpMonth.Value.Year) & " and 月份=" & CStr(dtpMonth.Value.Month) & " and A_JBID not in (select A_JBID from KuCun  where 年份=" & CStr(dtpMonth.Value.Year) & " and 月份=" & CStr(dtpMonth.Value.Month) & ")") _
                    AndAlso myW.Write("INSERT INTO JiBenCaoZuo select * from [';database=" & TextBox1.Text & ";pwd=DB_PASSWORD_PLACEHOLDER'].JiBenCaoZuo where nian=" & CStr(dtpMonth.Value.Year) & " and yue=" & CStr(dtpMonth.Value.Month) & " and A_ID not in (select A_ID from JiBenCaoZuo  where nian=" & CStr(dtpMonth.Value.Year) & " and yue=" & CStr(dtpMonth.Value.Month) & ")") _
                    Then GoTo OK
                MsgBox("数据导入没有成功!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "严重警告!")
            Catch ex As Exception
                MsgBox(ex.ToString)
            End Try
        Else
            Try
                ' The function ID is looked up in the current database by its text, with quotes
                ' doubled. If no row matches, Rows(0) throws, and the Catch below shows the error.
                Dim gnsid As Integer = CType(myW.Reader("select ID from gongnengshu where Context='" & cbGongNeng.SelectedItem.ToString.Replace("'", "''") & "'").Tables(0).Rows(0).Item(0), Integer)
                If myW.Write("INSERT INTO pz select * from [';database=" & TextBox1.Text & ";pwd=DB_PASSWORD_PLACEHOLDER'].pz where 年份=" & CStr(dtpMonth.Value.Year) & " and 月份=" & CStr(dtpMonth.Value.Month) & " and A_GNSID=" & CStr(gnsid) & " and A_JBID not in (select A_JBID from pz  where 年份=" & CStr(dtpMonth.Value.Year) & " and 月份=" & CStr(dtpMonth.Value.Month) & " and A_GNSID=" & CStr(gnsid) & ")") _
                    AndAlso myW.Write("INSERT INTO GongZi select * from [';database=" & TextBox1.Text & ";pwd=DB_PASSWORD_PLACEHOLDER'].GongZi where 年份=" & CStr(dtpMonth.Value.Year) & " and 月份=" & CStr(dtpMonth.Value.Month) & " and A_GNSID=" & CStr(gnsid) & " and A_JBID not in (select A_JBID from GongZi  where 年份=" & CStr(dtpMonth.Value.Year) & " and 月份=" & CStr(dtpMonth.Value.Month) & " and A_GNSID=" & CStr(gnsid) & ")") _
                    AndAlso myW.Write("INSERT INTO KuCun select * from [';database=" & TextBox1.Text & ";pwd=DB_PASSWORD_PLACEHOLDER'].KuCun where 年份=" & CStr(dtpMonth.Value.Year) & " and 月份=" & CStr(dtpMonth.Value.Month) & " and A_GNSID=" & CStr(gnsid) & " and A_JBID not in (select A_JBID from KuCun  where 年份=" & CStr(dtpMonth.Value.Year) & " and 月份=" & CStr(dtpMonth.Value.Month) & " and A_GNSID=" & CStr(gnsid) & ")") _
                    AndAlso myW.Write("INSERT INTO JiBenCaoZuo select * from [';database=" & TextBox1.Text & ";pwd=DB_PASSWORD_PLACEHOLDER'].JiBenCaoZuo where nian=" & CStr(dtpMonth.Value.Year) & " and yue=" & CStr(dtpMonth.Value.Month) & " and A_GNSID=" & CStr(gnsid) & " and A_ID not in (select A_ID from JiBenCaoZuo  where nian=" & CStr(dtpMonth.Value.Year) & " and yue=" & CStr(dtpMonth.Value.Month) & " and A_GNSID=" & CStr(gnsid) & ")") _
                    Then GoTo L1
                MsgBox("数据导入没有成功!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "严重警告!")
            Catch ew As Exception
                MsgBox(ew.ToString)
            End Try
        End If
        ' Keeps the failure and exception paths from running on into the success labels.
        Exit Sub

        '代码段
OK:     MsgBox("数据导入成功，请检查是否需要进项重新记账等操作！", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "导入成功，重新记账")
        ' Stops the all-functions success path here so the message isn't shown twice.
        Exit Sub
L1:     MsgBox("数据导入成功，请检查是否需要进项重新记账等操作！", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "导入成功，重新记账")
    End Sub
End Class
