''' <summary>
''' Shows and edits company settings: on load it fills text fields from the first row of ZT and
''' binds ZTSX name/value pairs to the grid, reading through asasR. Grid edits set a dirty flag that
''' guards closing and decides whether a save rewrites ZTSX, while the ZT row is updated, through
''' asasW, on every save.
''' </summary>
Public Class ZTInfo
    ''' <summary>
    ''' Set only by grid cell edits; text field edits do not set it.
    ''' </summary>
    Private bChanged As Boolean
    Private sName As String
    Private Sub ZTInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillDG()
        Me.Icon = FKG.myselfG.FKIcon
    End Sub
    Private Sub FillDG()
        Dim dsBase As DataSet
        Dim mdbRBase As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
      
        mdbRBase.DataBind(dgQY, "select shuxing as 企业信息名称,zhi as 企业信息值 from ZTSX")

        dsBase = mdbRBase.Reader("select qiyeming,qiyongriqi,bianhaoweishu,kemuweishu,nianfenweishu,KeMuWeiShu from ZT ")

        ' Only row 0 is read, so an empty ZT table makes this line throw.
        Me.qiyongriqi.Text = dsBase.Tables(0).Rows(0).Item("qiyongriqi")
        Me.zhangtaomingcheng.Text = dsBase.Tables(0).Rows(0).Item("qiyeming")
        Me.bianhaoweishu.Text = dsBase.Tables(0).Rows(0).Item("bianhaoweishu")
        Me.nianfen.Checked = dsBase.Tables(0).Rows(0).Item("nianfenweishu")
        Me.kemujishu.Text = dsBase.Tables(0).Rows(0).Item("KeMuWeiShu")
        dgQY.Columns(0).Width = 120
        dgQY.Columns(1).Width = 270


        Me.ActiveControl = Nothing
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        If bChanged Then
            ' Only Yes closes; No and Cancel both keep the form open.
            If MsgBox("当前数据已经被修改，确定要放弃修改吗？", MsgBoxStyle.YesNoCancel) = MsgBoxResult.Yes Then
                Me.Close()
            End If
        Else
            Me.Close()
        End If

    End Sub

    Private Sub dgQY_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgQY.CellValueChanged
        bChanged = True
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim mdbB As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        Dim i As Integer

        ' Val turns non-numeric text into 0, and Checked is written as the text True or False.
        mdbB.Write("update zt set qiyeming='" & Me.zhangtaomingcheng.Text.Replace("'", "''") & "',qiyongriqi='" & Me.qiyongriqi.Text.Replace("'", "''") & _
                   "',bianhaoweishu=" & Val(Me.bianhaoweishu.Text) & ",nianfenweishu='" & Me.nianfen.Checked & "',KeMuWeiShu=" & Val(Me.kemujishu.Text))
        If Not bChanged Then

        Else
            mdbB.Write("delete from ZTSX")
            ' The last grid row is left out; with 4 rows, i runs 0 to 2.
            For i = 0 To dgQY.Rows.Count - 2
                ' A row with a blank name is skipped, and the copy goes on with later rows,
                ' because ZTSX is already emptied.
                If dgQY.Rows(i).Cells(0).Value.ToString.Replace(" ", "") = "" Then Continue For
                mdbB.Write("insert into ZTSX (shuxing,zhi) values ('" & dgQY.Rows(i).Cells(0).Value.ToString.Replace("'", "''") & "','" & dgQY.Rows(i).Cells(1).Value.ToString.Replace("'", "''") & "')")
            Next
            ' Clearing the flag lets the exit button close without asking.
            bChanged = False
        End If
        MsgBox("企业资料修改完成", MsgBoxStyle.Information, "提示")
    End Sub

End Class
