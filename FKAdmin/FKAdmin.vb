''' <summary>
''' Creates a new account-set database from the form's input. Loading fills the selection list with
''' the distinct HangYe values in KMDM. On OK, the input is validated before anything else happens.
''' TelriLiodata.mdb is then copied from the FKData folder to a path the user picks. A writer
''' connection is pointed at that copy, and the copy's settings, subject codes, monthly periods and,
''' optionally, administrator login are rewritten through it.
''' </summary>
Public Class FKAdmin

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Validation runs first, so input that fails its checks never causes a file to be copied.
        If Not yanZhengshuru() Then
            Exit Sub
        End If

        Dim Rstemp As MDBReadWrite.MDBReadWrite
        Dim Rs As MDBReadWrite.MDBReadWrite
        Dim sFilePath As String
        Dim sFilePath2 As String
        Dim i As Integer
        Dim T As Date
        Dim myOFD As SaveFileDialog

        sFilePath = My.Application.Info.DirectoryPath & "\FKData\" & "TelriLiodata.mdb"
        myOFD = New SaveFileDialog
        myOFD.FileName = "TelriLioData.mdb"
        If myOFD.ShowDialog = Windows.Forms.DialogResult.OK Then
            sFilePath2 = myOFD.FileName
            ' Overwrites any existing file at the chosen path; all writes below go to this copy,
            ' not to the file under FKData.
            System.IO.File.Copy(sFilePath, sFilePath2, True)
            Rstemp = New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
            Rs = New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
            ' Replacing the DataSource text inside the connection string redirects the writer to
            ' the copy; this relies on that text appearing verbatim in the string.
            Rs.oleConnect.ConnectionString = Rs.oleConnect.ConnectionString.Replace(Rs.oleConnect.DataSource, sFilePath2)

            ' Text values have single quotes doubled; BianHaoWeiShu goes in unquoted, relying on
            ' validation to limit it to 2–6.
            Rs.Write("update ZT set QiYeMing='" & zhangtaomingcheng.Text.Replace("'", "''") & "',QiYongRiQi='" & qiyongriqi.Value & _
                        "',BianHaoWeiShu=" & bianhaoweishu.Text & ",KeMuWeiShu='" & kemujishu.Text & _
                        "',NianFenWeiShu=" & nianfen.Checked)
            ' Keeps only the latest year's subject codes, then relabels them with the start year.
            Rs.Write("delete from KMDM where nian <> (select max(nian) from kmdm)")
            Rs.Write("update KMDM set Nian=" & qiyongriqi.Value.Year)
            ' T starts at 1 January of the start year and advances one month per iteration.
            T = "#" & qiyongriqi.Value.Year & "-1-1#"
            Rs.Write("delete from FKZQ")
            ' Writes twelve periods. For a start date in April 2024, rows 202401–202403 get all
            ' four flags true and 202404–202412 get false; each period ends the day before the
            ' next month begins.
            For i = 1 To 12
                If i < qiyongriqi.Value.Month Then
                    Rs.Write("insert into FKZQ (NY,KSRQ,ZZRQ,KCJZ,GZJZ,JIZHANG,JIEZHANG) " & _
                                    "VALUES ('" & qiyongriqi.Value.Year.ToString & T.Month.ToString.PadLeft(2, "0"c) & "','" & T & "','" & T.AddMonths(1).AddDays(-1) & _
                                    "',true,true,true,true)")
                    T = T.AddMonths(1)
                Else
                    Rs.Write("insert into FKZQ (NY,KSRQ,ZZRQ,KCJZ,GZJZ,JIZHANG,JIEZHANG) " & _
                                   "VALUES ('" & qiyongriqi.Value.Year.ToString & T.Month.ToString.PadLeft(2, "0"c) & "','" & T & "','" & T.AddMonths(1).AddDays(-1) & _
                                   "',false,false,false,false)")
                    T = T.AddMonths(1)
                End If
            Next

            If cbGuanLiyuan.Checked Then
                ' Only users with YongHuJiBie=2 are updated, and the password is passed through
                ' pwdencrypt in the SQL.
                Rs.Write("update YongHu set Yonghuname='" & guanliyuan.Text.Replace("'", "''") & "',YongHuMiMa=pwdencrypt('" & mima.Text.Replace("'", "''") & "')" & _
                            " where YongHuJiBie=2")
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Function yanZhengshuru() As Boolean
        Dim i As Integer
        '判断相应合法性
        If zhangtaomingcheng.Text = "" Then
            MsgBox("账套名称为必填!", MsgBoxStyle.Information, "提示")
            Return False
        End If
        '编号位数
        Select Case bianhaoweishu.Text
            Case "2", "3", "4", "5", "6"
            Case Else
                MsgBox("编号位数输入错误!", MsgBoxStyle.Information, "提示")
                Return False
        End Select
        'end 编号位数
        '各级科目位数
        If kemujishu.Text.Length <> 9 Then
            MsgBox("各级科目级数输入错误!", MsgBoxStyle.Information, "提示")
            Return False
        End If
        ' Each of the nine characters must have character code 50–53, the digits 2 to 5; for
        ' example, "444222222" passes, while "414222222" fails on the 1.
        For i = 0 To 8
            If Asc(kemujishu.Text.Substring(i, 1)) < 50 Or Asc(kemujishu.Text.Substring(i, 1)) > 53 Then
                MsgBox("各级科目级数输入错误!", MsgBoxStyle.Information, "提示")
                Return False
            End If
        Next
        '各级科目位数
        '系统管理员
        If cbGuanLiyuan.Checked Then
            ' The administrator fields are only checked when the checkbox is on, which matches the
            ' condition for the update in btnOK.
            If guanliyuan.Text = "" Then
                MsgBox("管理员不能为空!", MsgBoxStyle.Information, "提示")
                Return False
            End If
            If mima.Text = "" Then
                MsgBox("密码不能为空!", MsgBoxStyle.Information, "提示")
                Return False
            End If
            If mima.Text <> querenmima.Text Then
                MsgBox("两次输入密码不一致!", MsgBoxStyle.Information, "提示")
                Return False
            End If
        End If
        Return True
    End Function

    Private Sub FKAdmin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = FKG.myselfG.FKIcon()
        ' Uses the read connection string, which btnOK's redirection does not alter; the first
        ' item is preselected only when the query returns rows.
        Dim Rs As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Rs.DataBind(xuanzekemu, "select distinct HangYe from KMDM ")
        If xuanzekemu.Items.Count > 0 Then
            xuanzekemu.SelectedIndex = 0
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Each click flips the panel between shown and hidden.
        Panel2.Visible = Not Panel2.Visible
    End Sub

End Class
