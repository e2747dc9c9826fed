''' <summary>
''' 恢复数据: brings the company database back to a backup file that 备份数据 or the automatic backup
''' wrote (stored procedure restoreDatabase). The list shows the backups in the backup folder
''' (setting BackupPath), newest first; 浏览 picks another file. After a restore the dialog returns
''' OK, and the main window signs in again (重新登录). The restore takes bCanBackup, the lock that
''' the backups and the period closes share.
''' </summary>
Public Class Restore
    Inherits System.Windows.Forms.Form

    Private WithEvents lbFiles As New ListBox
    Private txtFile As New TextBox
    Private WithEvents btnBrowse As New Button
    Private WithEvents btnOK As New Button
    Private WithEvents btnCancel As New Button
    Private sFolder As String

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Text = "恢复数据"
        Icon = FKG.myselfG.FKIcon()
        StartPosition = FormStartPosition.CenterParent
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(520, 330)

        Dim lblList As New Label With {.Text = "备份文件夹中的备份", .AutoSize = True, .Location = New Point(12, 12)}
        lbFiles.Name = "lbFiles"
        lbFiles.SetBounds(12, 32, 496, 210)
        Dim lblFile As New Label With {.Text = "备份文件", .AutoSize = True, .Location = New Point(12, 257)}
        txtFile.Name = "txtFile"
        txtFile.SetBounds(80, 253, 340, 22)
        btnBrowse.Name = "btnBrowse"
        btnBrowse.Text = "浏览..."
        btnBrowse.SetBounds(428, 252, 80, 24)
        btnOK.Name = "btnOK"
        btnOK.Text = "恢复"
        btnOK.SetBounds(340, 292, 80, 26)
        btnCancel.Name = "btnCancel"
        btnCancel.Text = "取消"
        btnCancel.DialogResult = DialogResult.Cancel
        btnCancel.SetBounds(428, 292, 80, 26)

        Controls.AddRange(New Control() {lblList, lbFiles, lblFile, txtFile, btnBrowse, btnOK, btnCancel})
        CancelButton = btnCancel
    End Sub

    Private Sub Restore_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        sFolder = FKG.myselfG.getSetupStr("BackupPath")
        lbFiles.Items.Clear()
        If sFolder <> "" AndAlso IO.Directory.Exists(sFolder) Then
            For Each f As IO.FileInfo In New IO.DirectoryInfo(sFolder).GetFiles("*.bak").OrderByDescending(Function(x) x.LastWriteTime)
                lbFiles.Items.Add(f.Name)
            Next
        End If
    End Sub

    Private Sub lbFiles_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lbFiles.SelectedIndexChanged
        If lbFiles.SelectedIndex <> -1 Then txtFile.Text = IO.Path.Combine(sFolder, lbFiles.SelectedItem.ToString)
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowse.Click
        Dim ofd As New OpenFileDialog With {.Filter = "备份文件 (*.bak)|*.bak|所有文件 (*.*)|*.*"}
        If sFolder <> "" AndAlso IO.Directory.Exists(sFolder) Then ofd.InitialDirectory = sFolder
        If ofd.ShowDialog(Me) = DialogResult.OK Then txtFile.Text = ofd.FileName
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If txtFile.Text.Trim = "" Then
            MsgBox("请选择要恢复的备份文件！", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        If MsgBox("恢复将用备份文件中的数据替换当前账套的全部数据，确定要恢复吗？", MsgBoxStyle.YesNo, "警告") <> MsgBoxResult.Yes Then Exit Sub
        ' The same lock as the period closes: wait up to 150 × 50 ms for it.
        Dim i As Integer = 0
        While Not FKG.myselfG.bCanBackup
            System.Threading.Thread.Sleep(50)
            i = i + 1
            If i >= 150 Then
                MsgBox("数据库正在使用当中，没有完成恢复！", MsgBoxStyle.Information, "提示")
                Exit Sub
            End If
        End While
        FKG.myselfG.bCanBackup = False
        Dim ds As DataSet
        Try
            Dim mdb As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
            ds = mdb.ReadStoredProcedure(FKG.myselfG.asasW, "restoreDatabase", "@sFileName," & txtFile.Text.Trim)
        Finally
            FKG.myselfG.bCanBackup = True
        End Try
        ' ReadStoredProcedure has shown the error when the restore failed (no result).
        If ds.Tables.Count = 0 Then Exit Sub
        MsgBox("数据恢复成功，请重新登录！", MsgBoxStyle.Information, "提示")
        DialogResult = DialogResult.OK
    End Sub

End Class
