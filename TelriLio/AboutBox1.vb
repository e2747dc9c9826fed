''' <summary>
''' 关于 (menu 帮助): the program's name, version, copyright and description. Name and copyright come
''' from config.txt fields 9 and 10 as the login window shows them, else from the assembly.
''' </summary>
Public NotInheritable Class AboutBox1

    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = FKG.myselfG.FKIcon()
        Dim sProduct As String = My.Application.Info.ProductName
        Dim sCopy As String = My.Application.Info.Copyright
        Try
            Dim sConfig() As String = Split(IO.File.ReadAllText(My.Application.Info.DirectoryPath & "\config.txt"), ",")
            sProduct = sConfig(9)
            sCopy = sConfig(10)
        Catch ex As Exception
        End Try
        Me.Text = String.Format("关于 {0}", sProduct)
        Me.LabelProductName.Text = sProduct
        Me.LabelVersion.Text = String.Format("版本 {0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = sCopy
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        Me.TextBoxDescription.Text = My.Application.Info.Description
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

End Class
