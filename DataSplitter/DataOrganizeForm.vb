' Moves fully closed accounting years out of the main Access database into a backup copy beside
' it, and moves them back again. On load the form creates the backup once, by copying the main
' file and emptying its five year-based tables. It then lists the distinct fkzq years in each
' database. Double-clicking a year in either list puts it in TextBox1 and enables only the
' matching button, and both handlers read the year from that box. Rows are copied with Jet's
' bracketed external-database syntax, and the source rows are deleted only after the copies report
' success.
Imports System.IO
Public Class DataOrganizeForm

    Private Sub DataOrganizeForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = FKG.myselfG.FKIcon()
        ' Both action buttons stay disabled until a year is double-clicked in one of the lists.
        btnHebing.Enabled = False
        btnChai.Enabled = False
        CreatBak()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub CreatBak()
        Dim lujing As String = My.Application.Info.DirectoryPath
        ' An existing backup file is reused as it is, so years split off earlier survive a
        ' reopening of the form.
        If System.IO.File.Exists(lujing + "\FKData\TelriLioData_Bak.mdb") Then
            fillLB()
            Exit Sub
        End If
        ' The backup starts as a full copy of the main file. Only the five tables below are
        ' emptied, so other tables such as zt keep their copied contents.
        System.IO.File.Copy(lujing + "\FKData\TelriLioData.mdb", lujing + "\FKData\TelriLioData_Bak.mdb") '备份数据库
        Dim dd As MDBReadWrite.MDBReadWrite
        dd = New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW.Replace("TelriLioData.mdb", "TelriLioData_Bak.mdb"))
        dd.Write("delete from jibencaozuo")
        dd.Write("delete from pz")
        dd.Write("delete from kucun")
        dd.Write("delete from gongzi")
        dd.Write("delete from fkzq")
        fillLB()
    End Sub
    Private Sub fillLB()
        lbMain.Items.Clear()
        BackupYearList.Items.Clear()
        Dim dd As MDBReadWrite.MDBReadWrite
        ' The main list is read through asasR, and the backup list through asasW with the file
        ' name swapped. The Replace only works while the connection string names TelriLioData.mdb
        ' exactly.
        dd = New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Dim test As DataSet = dd.Reader("select distinct year(ksrq) from fkzq")
        For i As Integer = 0 To test.Tables(0).Rows.Count - 1
            lbMain.Items.Add(test.Tables(0).Rows(i)(0))
        Next
        Dim ddBak As MDBReadWrite.MDBReadWrite
        ddBak = New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW.Replace("TelriLioData.mdb", "TelriLioData_Bak.mdb"))
        Dim test1 = ddBak.Reader("select distinct year(ksrq) from fkzq")
        For i As Integer = 0 To test1.Tables(0).Rows.Count - 1
            BackupYearList.Items.Add(test1.Tables(0).Rows(i)(0))
        Next
        ' Shows the value from the first row of zt in the main database.
        ActiveYearLabel.Text = "系统启用日期为" & dd.Reader("select qiyongriqi from zt").Tables(0).Rows(0)(0)
    End Sub

    Private Sub lbMain_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbMain.MouseDoubleClick
        ' SelectedIndex is -1 when the double-click hits no item, and that case is ignored.
        If lbMain.SelectedIndex <> -1 Then
            TextBox1.Text = lbMain.SelectedItem.ToString
            btnChai.Enabled = True
            btnHebing.Enabled = False
            ActionHintLabel.Text = "将拆分" + TextBox1.Text + "年及之前的数据到备份数据库!"
        End If
    End Sub

    Private Sub BackupYearList_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles BackupYearList.MouseDoubleClick
        If BackupYearList.SelectedIndex <> -1 Then
            TextBox1.Text = BackupYearList.SelectedItem.ToString
            btnChai.Enabled = False
            btnHebing.Enabled = True
            ActionHintLabel.Text = "将合并" + TextBox1.Text + "年及之前的数据到主数据库!"
        End If
    End Sub

    Private Sub btnChai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChai.Click
        Dim nianFen As Integer
        ' Non-numeric text stops the handler before any database work. The parsed value is not
        ' used afterwards, because every query concatenates TextBox1.Text itself.
        If Not Integer.TryParse(TextBox1.Text, nianFen) Then Exit Sub
        '先检验被拆分的年份是不是都结转完了!
        Dim ss As MDBReadWrite.MDBReadWrite
        ss = New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        Dim test = ss.Reader("select * from fkzq where KCJZ='true' and GZJZ='true' and Jiezhang='true' and year(ksrq)=" & TextBox1.Text)
        ' A year counts as closed only if exactly 12 fkzq rows starting in it have KCJZ, GZJZ and
        ' Jiezhang all 'true'. For 2020 this means twelve such rows with year(ksrq)=2020;
        ' otherwise nothing is copied.
        If test.Tables(0).Rows.Count <> 12 Then
            MsgBox("你选择的年份没有完成结帐操作,不能进行拆分!", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        ' Every year up to and including the chosen one is copied. AndAlso stops at the first
        ' Write that returns False, which leaves any tables already copied sitting in the backup;
        ' that is why the message asks for a manual restore. On success the empty Then branch just
        ' falls through.
        If ss.Write("INSERT INTO [';database=" + My.Application.Info.DirectoryPath + "\FKdata\Telriliodata_Bak.mdb;pwd=PASSWORD_PLACEHOLDER'].pz select * from pz where 年份<=" & TextBox1.Text) _
        AndAlso ss.Write("INSERT INTO [';database=" + My.Application.Info.DirectoryPath + "\FKdata\Telriliodata_Bak.mdb;pwd=PASSWORD_PLACEHOLDER'].GongZi select * from GongZi where 年份<=" & TextBox1.Text) _
        AndAlso ss.Write("INSERT INTO [';database=" + My.Application.Info.DirectoryPath + "\FKdata\Telriliodata_Bak.mdb;pwd=PASSWORD_PLACEHOLDER'].KuCun select * from KuCun where 年份<=" & TextBox1.Text) _
        AndAlso ss.Write("INSERT INTO [';database=" + My.Application.Info.DirectoryPath + "\FKdata\Telriliodata_Bak.mdb;pwd=PASSWORD_PLACEHOLDER'].JiBenCaoZuo select * from JiBenCaoZuo where nian <=" & TextBox1.Text) _
        AndAlso ss.Write("INSERT INTO [';database=" + My.Application.Info.DirectoryPath + "\FKdata\Telriliodata_Bak.mdb;pwd=PASSWORD_PLACEHOLDER'].FKZQ select * from FKZQ where year(ksrq) <=" & TextBox1.Text) Then
        Else
            MsgBox("数据拆分没有成功!主数据库中的数据没有删除,请手动对备份数据库进行恢复!", MsgBoxStyle.Information, "严重警告!")
            Exit Sub
        End If
        ' For receivables, adds a wlkhdzh row dated 31 Dec of the chosen year for each account
        ' with hslbwl and sfmj 'true' whose next-year opening debit balance is positive.
        ' TextBox1.Text + 1 adds numerically, so "2020" gives kmye.nian=2021. Accounts that
        ' already have a row on or after that date are skipped, so repeated splits add no
        ' duplicates.
        Dim vv As Boolean = ss.Write("insert into wlkhdzh (WLKHDM,DZHDATE,YEFX,YEJINE,SHUOMING,JZYWBH,JZWLBH,DZHTIME,备用) " & _
                    "select kmye.kmdm,#" & TextBox1.Text & "-12-31#,'应收',ncjfye,'拆分自动对账','','',now,'系统拆分对账' from kmye,kmdm where kmye.nian=" & TextBox1.Text + 1 _
                & " and kmye.kmdm=kmdm.kmdm and kmdm.hslbwl='true' and kmdm.nian=" & TextBox1.Text & "  and ncjfye>0 and kmdm.sfmj='true' and kmye.kmdm not in " & _
                "(select wlkhdm from wlkhdzh where DZhDate >=#" & TextBox1.Text & "-12-31#)")
        ' Same as above for payables, using the positive opening credit balance ncdfye.
        Dim mm As Boolean = ss.Write("insert into wlkhdzh (WLKHDM,DZHDATE,YEFX,YEJINE,SHUOMING,JZYWBH,JZWLBH,DZHTIME,备用) select " & _
                    "kmye.kmdm,#" & TextBox1.Text & "-12-31#,'应付',ncdfye,'拆分自动对账','','',now,'系统拆分对账' from kmye,kmdm where kmye.nian=" & TextBox1.Text + 1 _
                & " and kmye.kmdm=kmdm.kmdm and kmdm.hslbwl='true' and kmdm.nian=" & TextBox1.Text & "  and ncdfye>0 and kmdm.sfmj='true'  and kmye.kmdm not in " & _
                "(select wlkhdm from wlkhdzh where DZhDate >=#" & TextBox1.Text & "-12-31#)")
        ' Main-database rows are deleted only when both inserts succeed. If either fails, the
        ' copied years exist in both databases and the lists are not refreshed.
        If vv And mm Then
            ss.Write("delete from pz where 年份<=" & TextBox1.Text)
            ss.Write("delete from GongZi where 年份<=" & TextBox1.Text)
            ss.Write("delete from KuCun where 年份<=" & TextBox1.Text)
            ss.Write("delete from JiBenCaoZuo where nian<=" & TextBox1.Text)
            ss.Write("delete from FKZQ  where year(ksrq) <=" & TextBox1.Text)
            fillLB()
            TextBox1.Clear()
            btnChai.Enabled = False
        End If
    End Sub

    Private Sub btnHebing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHebing.Click
        Dim nianFen As Integer
        ' Merging reverses the split, taking the year chosen from the backup list.
        If Not Integer.TryParse(TextBox1.Text, nianFen) Then Exit Sub
        Dim ss As MDBReadWrite.MDBReadWrite
        ss = New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        ' Copies every backup year up to the chosen one into the main tables, short-circuiting on
        ' the first failed Write as the split does.
        If ss.Write("INSERT INTO pz select * from [';database=" + My.Application.Info.DirectoryPath + "\FKdata\Telriliodata_Bak.mdb;pwd=PASSWORD_PLACEHOLDER'].pz where 年份<=" & TextBox1.Text) _
            AndAlso ss.Write("INSERT INTO GongZi select * from [';database=" + My.Application.Info.DirectoryPath + "\FKdata\Telriliodata_Bak.mdb;pwd=PASSWORD_PLACEHOLDER'].GongZi where 年份<=" & TextBox1.Text) _
            AndAlso ss.Write("INSERT INTO KuCun select * from [';database=" + My.Application.Info.DirectoryPath + "\FKdata\Telriliodata_Bak.mdb;pwd=PASSWORD_PLACEHOLDER'].KuCun where 年份<=" & TextBox1.Text) _
            AndAlso ss.Write("INSERT INTO JiBenCaoZuo select * from [';database=" + My.Application.Info.DirectoryPath + "\FKdata\Telriliodata_Bak.mdb;pwd=PASSWORD_PLACEHOLDER'].JiBenCaoZuo where nian <=" & TextBox1.Text) _
            AndAlso ss.Write("INSERT INTO FKZQ select * from [';database=" + My.Application.Info.DirectoryPath + "\FKdata\Telriliodata_Bak.mdb;pwd=PASSWORD_PLACEHOLDER'].FKZQ where year(ksrq) <=" & TextBox1.Text) Then
        Else
            MsgBox("数据合并没有成功!备份数据库中的数据没有删除,请手动对主数据库进行恢复!", MsgBoxStyle.Information, "严重警告!")
            Exit Sub
        End If
        ' Removes only the automatic rows the split added, matched by the 备用 tag and the exact 31
        ' Dec date of the chosen year. Rows dated for earlier split years stay.
        ss.Write("delete from wlkhdzh where 备用='系统拆分对账' and DZHDATE=#" & TextBox1.Text & "-12-31#")
        ' Backup rows are deleted only after all five copies succeeded, so a failed merge never
        ' loses data from the backup.
        ss.Write("delete from [';database=" + My.Application.Info.DirectoryPath + "\FKdata\Telriliodata_Bak.mdb;pwd=PASSWORD_PLACEHOLDER'].pz where 年份<=" & TextBox1.Text)
        ss.Write("delete from [';database=" + My.Application.Info.DirectoryPath + "\FKdata\Telriliodata_Bak.mdb;pwd=PASSWORD_PLACEHOLDER'].GongZi where 年份<=" & TextBox1.Text)
        ss.Write("delete from [';database=" + My.Application.Info.DirectoryPath + "\FKdata\Telriliodata_Bak.mdb;pwd=PASSWORD_PLACEHOLDER'].KuCun where 年份<=" & TextBox1.Text)
        ss.Write("delete from [';database=" + My.Application.Info.DirectoryPath + "\FKdata\Telriliodata_Bak.mdb;pwd=PASSWORD_PLACEHOLDER'].JiBenCaoZuo where nian<=" & TextBox1.Text)
        ss.Write("delete from [';database=" + My.Application.Info.DirectoryPath + "\FKdata\Telriliodata_Bak.mdb;pwd=PASSWORD_PLACEHOLDER'].FKZQ  where year(ksrq) <=" & TextBox1.Text)
        ' Refreshing moves the merged years from the backup list back into the main list.
        fillLB()
        TextBox1.Clear()
        btnHebing.Enabled = False
    End Sub
End Class
