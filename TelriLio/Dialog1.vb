''' <summary>
''' 简介 (menu 帮助): a short introduction, the program's title from config.txt (field 2, as the
''' splash screen and the main window show it) and its description.
''' </summary>
Public Class Dialog1

    Private Sub Dialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = FKG.myselfG.FKIcon()
        Dim sTitle As String = My.Application.Info.Title
        Try
            sTitle = Split(IO.File.ReadAllText(My.Application.Info.DirectoryPath & "\config.txt"), ",").GetValue(2)
        Catch ex As Exception
        End Try
        Me.Text = "简介"
        Me.txtJianJie.Text = sTitle & vbCrLf & vbCrLf & My.Application.Info.Description
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
