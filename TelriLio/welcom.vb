Imports FKSetting.XMLRWer
Public NotInheritable Class welcom

    Private Sub welcom_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strTitle As String
        Dim strAll As String
        Dim strAuthor As String
        Dim strEmail As String
        Dim fkxqw As FKSetting.XMLRWer
        Try
            strAll = IO.File.ReadAllText(My.Application.Info.DirectoryPath + "\" + "config.txt")
            ' Fewer than three fields makes GetValue(2) throw, so the catch falls back to the
            ' assembly title.
            strTitle = Split(strAll, ",").GetValue(2)
        Catch ex As Exception
            strTitle = My.Application.Info.Title
        End Try

        ' Tests the assembly title, not strTitle, so a config title shows only when the assembly
        ' has a title.
        If My.Application.Info.Title <> "" Then
            ApplicationTitle.Text = strTitle
        Else
            ApplicationTitle.Text = IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        ' The label's own text is the format string for the four version parts.
        Version.Text = System.String.Format(Version.Text, My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)
        fkxqw = New FKSetting.XMLRWer(My.Application.Info.DirectoryPath + "\" + "FKConfig.xml", True, "config", False)
        strAuthor = fkxqw.Read("ContactPerson", "name", "config")
        strEmail = fkxqw.Read("Email", "name", "config")
        ' PadRight then Substring fixes each value at exactly 20 or 23 characters: a 5-character
        ' name gains 15 spaces, a 30-character one is cut to 20.
        Copyright.Text = My.Application.Info.Copyright + vbCrLf + "联系人:" + strAuthor.PadRight(20).Substring(0, 20) + vbCrLf + "邮箱:" + strEmail.PadRight(23).Substring(0, 23)
    End Sub

End Class
