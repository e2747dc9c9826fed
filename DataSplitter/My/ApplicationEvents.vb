Namespace My

    ''' <summary>
    ''' DataSplitter works on the company's database file FKData\TelriLioData.mdb beside it, as Jet
    ''' opens it, and on the copy FKData\TelriLioData_Bak.mdb that it makes there.
    ''' </summary>
    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            FKG.myselfG.asasR = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & My.Application.Info.DirectoryPath & "\FKData\TelriLioData.mdb"
            FKG.myselfG.asasW = FKG.myselfG.asasR
        End Sub

    End Class

End Namespace
