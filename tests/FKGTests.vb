Imports Xunit

Public Class FKGTests

    <Fact>
    Public Sub SettingsLastFromOneStartToTheNext()
        FKG.myselfG.setSetupStr(7, "BackupTianShu")
        FKG.myselfG.setSetupStr("/tmp/backup", "BackupPath")
        Assert.Equal("7", FKG.myselfG.getSetupStr("BackupTianShu"))
        Assert.Equal("/tmp/backup", FKG.myselfG.getSetupStr("BackupPath"))
        Assert.Equal("", FKG.myselfG.getSetupStr("NoSuchKey"))
    End Sub

    <Fact>
    Public Sub FKStringQuotesAValueForSql()
        Assert.Equal("'O''Brien',", FKG.myselfG.FKString("O'Brien", ","))
    End Sub

End Class
