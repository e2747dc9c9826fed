' A settings form for the database connection, the picture folder, the backup folder and the
' number of backup days. On load it parses myselfG.asasR and reads setup values to fill its boxes.
' Button1 builds an OLE DB connection string from the four connection boxes and saves it, along
' with the folder and day settings, through myselfG. btnSaveas and btnRead export and import six
' of the fields as one comma-separated line in config.txt beside the executable, so both handlers
' must keep the same field order.
Imports FKG

Public Class DBConfig
    Dim sMsg As String
    Private Sub DBConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = myselfG.FKIcon
        lblMSG.Text = sMsg
        Dim myList(8, 1) As String
        ' With no "=" nothing is configured yet, so all four connection boxes are blanked.
        If myselfG.asasR.IndexOf("=") < 0 Then
            '没有设置
            txtDataSource.Text = ""
            txtDababase.Text = ""
            txtYonghu.Text = ""
            txtPS.Text = ""
        Else
            Dim i, j As Integer
            ' Each semicolon-separated "key=value" piece is split at "=". Only the four keys
            ' matched below fill a box; for example, "Data Source=srv;User ID=sa" sets
            ' txtDataSource to "srv" and txtYonghu to "sa". Provider and Persist Security Info
            ' fall through unmatched.
            For Each sMyInfo In myselfG.asasR.Split(";")
                myList(i, 0) = sMyInfo.Split("=").GetValue(0)
                myList(i, 1) = sMyInfo.Split("=").GetValue(1)
                Select Case myList(i, 0)
                    Case "Data Source"
                        txtDataSource.Text = myList(i, 1)
                    Case "Initial Catalog"
                        txtDababase.Text = myList(i, 1)
                    Case "User ID"
                        txtYonghu.Text = myList(i, 1)
                    Case "Password"
                        txtPS.Text = myList(i, 1)
                End Select
            Next
        End If
        txtTuPian.Text = Application.StartupPath & "\FKData"
        txtBackupPath.Text = myselfG.getSetupStr("BackupPath")
        nudBackup.Value = myselfG.getSetupStr("BackupTianShu")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        '保存配置文件
        Dim mc As String = "Provider=SQLOLEDB.1;User ID=" & txtYonghu.Text & ";Password=" & txtPS.Text & ";Persist Security Info=True;Initial Catalog=" _
        & txtDababase.Text & ";Data Source=" & txtDataSource.Text
        myselfG.setConStr(mc)
        myselfG.setSetupStr(txtTuPian.Text, "PicturePath")
        myselfG.setSetupStr(txtBackupPath.Text, "BackupPath")
        myselfG.setSetupStr(nudBackup.Value, "BackupTianShu")

    End Sub

    ''' <summary>
    ''' The message is kept in sMsg until Load shows it in lblMSG.
    ''' </summary>
    Sub New(ByVal myMSG As String)

        ' 此调用是为 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        sMsg = myMSG
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub btnPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPic.Click
        '选择图片存放位置
        If PicPath.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtTuPian.Text = PicPath.SelectedPath
        End If
    End Sub

    Private Sub btnBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackup.Click
        '选择备份文件位置
        If BackupPath.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtBackupPath.Text = BackupPath.SelectedPath
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        '清除 ---
        myselfG.setConStr("")
        txtYonghu.ReadOnly = False
        txtPS.ReadOnly = False
    End Sub

    Private Sub btnSaveas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveas.Click
        '配置转置配置文件
        Dim ConfigContent As String = Me.txtDataSource.Text & ","
        ConfigContent = ConfigContent & Me.txtDababase.Text & ","
        ConfigContent = ConfigContent & Me.txtYonghu.Text & ","
        ConfigContent = ConfigContent & Me.txtPS.Text & ","
        ConfigContent = ConfigContent & Me.txtBackupPath.Text & ","
        ConfigContent = ConfigContent & Me.txtTuPian.Text

        IO.File.WriteAllText(Application.StartupPath & "\config.txt", ConfigContent)
        MsgBox("配置已保存")

    End Sub

    Private Sub btnRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRead.Click

        ' A missing file or fewer than six fields raises an exception that is silently caught.
        ' Boxes assigned before the failure keep their new text.
        Try
            Dim ConfigContent As String = IO.File.ReadAllText(Application.StartupPath & "\config.txt")
            Me.txtDataSource.Text = (ConfigContent.Split(","))(0).ToString
            Me.txtDababase.Text = (ConfigContent.Split(","))(1).ToString
            Me.txtYonghu.Text = (ConfigContent.Split(","))(2).ToString
            Me.txtPS.Text = (ConfigContent.Split(","))(3).ToString
            Me.txtBackupPath.Text = (ConfigContent.Split(","))(4).ToString
            Me.txtTuPian.Text = (ConfigContent.Split(","))(5).ToString
        Catch ex As Exception

        End Try
    End Sub
End Class
