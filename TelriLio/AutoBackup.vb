Imports System.IO

''' <summary>
''' The automatic backup: the stored procedure backupDatabase writes the company database to the
''' backup folder (setting BackupPath) as an automatic backup (…_自动备份.bak). Backup, on its own
''' thread when the main window loads, makes the day's backup when the folder holds none of today;
''' BackupFile, when the program ends, makes one in any case. Each then removes the automatic backups
''' older than BackupTianShu days (manual backups of 备份数据 stay). A backup waits for bCanBackup,
''' the lock the period closes and postings take, and holds it while it runs. No folder, no backup.
''' </summary>
Public Class AutoBackup

    Private Const sAuto As String = "_自动备份.bak"

    ''' <summary>The day's backup, at start.</summary>
    Public Sub Backup()
        Dim sPath As String = FKG.myselfG.getSetupStr("BackupPath")
        If sPath = "" Then Exit Sub
        If Directory.Exists(sPath) AndAlso Directory.GetFiles(sPath, "*_" & Format(Today, "yyyyMMdd") & "_*" & sAuto).Length > 0 Then Exit Sub
        BackupFile()
    End Sub

    ''' <summary>A backup now, at exit.</summary>
    Public Sub BackupFile()
        Dim sPath As String = FKG.myselfG.getSetupStr("BackupPath")
        If sPath = "" Then Exit Sub
        ' Wait up to 150 × 50 ms for the lock, as the period closes do.
        Dim i As Integer = 0
        While Not FKG.myselfG.bCanBackup
            System.Threading.Thread.Sleep(50)
            i = i + 1
            If i >= 150 Then Exit Sub
        End While
        FKG.myselfG.bCanBackup = False
        Try
            Dim MyMdb As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
            MyMdb.ExecStoredProcedure(FKG.myselfG.asasR, "backupDatabase", "@sFileName," & sPath & ";@bShouGongBeiFen,0")
        Finally
            FKG.myselfG.bCanBackup = True
        End Try
        RemoveOld(sPath)
    End Sub

    ''' <summary>Removes the automatic backups older than BackupTianShu days (0 or none: all stay).</summary>
    Private Sub RemoveOld(ByVal sPath As String)
        Dim iDays As Integer
        If Not Integer.TryParse(FKG.myselfG.getSetupStr("BackupTianShu"), iDays) OrElse iDays <= 0 Then Exit Sub
        If Not Directory.Exists(sPath) Then Exit Sub
        For Each f As String In Directory.GetFiles(sPath, "*" & sAuto)
            If File.GetLastWriteTime(f) < Now.AddDays(-iDays) Then File.Delete(f)
        Next
    End Sub

End Class
