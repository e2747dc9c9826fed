''' <summary>
''' Maintenance form whose buttons each run a separate job against the current account set's
''' database or open another tool window. Button1 empties ten data tables after a Yes/No
''' confirmation. Button2 checks stored flags against computed ones. Button3 resets the YEFX column
''' by code prefix. The remaining buttons open other forms; Button8 and Button10 do nothing. Reads
''' open the database through asasR and writes through asasW, with no state shared between handlers.
''' </summary>
Public Class OtherMain

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Nothing is deleted unless the user answers Yes. The warning says base data survives, and
        ' KMDM is indeed not among the emptied tables.
        If MsgBox("警告,该操作将彻底删除该账套中所有的数据,但不包括科目代码及仓库设置等基础信息!", vbYesNo, "警告") = MsgBoxResult.Yes Then
            Dim mdb As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
            mdb.Write("delete from jibencaozuo")
            mdb.Write("delete from KuCun")
            mdb.Write("delete from GongZi")
            mdb.Write("delete from PZ")
            mdb.Write("delete from KMYE")
            mdb.Write("delete from KCYE")
            mdb.Write("delete from GZYE")
            mdb.Write("delete from WWYE")
            mdb.Write("delete from WeiWaiYE")
            mdb.Write("delete from WLKHDZH")
        End If
    End Sub

    Private Sub OtherMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim mdb As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        ' Only rows for the current NianFen year are checked.
        Dim ds As DataSet = mdb.Reader("select KMDM,SFMJ from KMDM where Nian=" & FKG.myselfG.NianFen)
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            ' An empty Then branch means only mismatches act: each code whose stored SFMJ differs
            ' from isMJKM's result is shown in its own message box.
            If FKF.FKF.isMJKM((ds.Tables(0).Rows(i).Item(0).ToString)) = CBool(ds.Tables(0).Rows(i).Item(1)) Then
            Else
                MsgBox(ds.Tables(0).Rows(i).Item(0).ToString)
            End If
        Next
        MsgBox("done")
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim mdb As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        ' The first digit of KMDM decides YEFX, so "2201" gets 0 and "5001" gets 1. Codes starting
        ' with any other character are left unchanged.
        mdb.Write("update KMDM set YEFX =1 where KMDM like '1%'")
        mdb.Write("update KMDM set YEFX =0 where KMDM like '2%'")
        mdb.Write("update KMDM set YEFX =0 where KMDM like '3%'")
        mdb.Write("update KMDM set YEFX =1 where KMDM like '4%'")
        mdb.Write("update KMDM set YEFX =1 where KMDM like '5%'")
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Using disposes the dialog once ShowDialog returns.
        Using f As New delKMDM
            f.ShowDialog()
        End Using
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Show(Me) opens the form modelessly, owned by this form, so it is not disposed here.
        Dim f As New FKExec.FKExec
        f.Show(Me)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim f As New FKBBCS.FKBBCS("毛坯库存报表", "库存表")
        f.Show()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim f As New XlsWriter.XLSW
        f.Show()
    End Sub
End Class
