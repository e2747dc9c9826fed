' Dialog for choosing how to audit: by a function from cgGongNengName or by an entry from cbPZZ,
' for the loaded year and the chosen month. Changing the month calls fillPZZ, which reloads both
' lists from the database. The three function combos are filled in step and kept aligned by index.
Imports FKG

Public Class FKSHTJ

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' OK only takes effect when the combo for the checked option has text. Otherwise the
        ' dialog stays open with no result set.
        If (rbPingZhengZi.Checked = True And cbPZZ.Text = "") Or (rbGongneng.Checked = True And cgGongNengName.Text = "") Then
            Exit Sub
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub FKSHTJ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtNian.Text = myselfG.NianFen
        nudYue.Value = myselfG.YueFen
    End Sub

    ''' <summary>
    ''' The cbPZZ selection also runs this handler, but it always copies cgGongNengName's index. For
    ''' example, picking the third name selects the third ID and third PZSCFS.
    ''' </summary>
    Private Sub cgGongNengName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cgGongNengName.SelectedIndexChanged, cbPZZ.SelectedIndexChanged
        cbGongNengID.SelectedIndex = cgGongNengName.SelectedIndex
        cbPzscfs.SelectedIndex = cgGongNengName.SelectedIndex
    End Sub

    Private Sub rbGongneng_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbGongneng.CheckedChanged
        If rbGongneng.Checked Then
            cgGongNengName.Visible = True
            cbPZZ.Visible = False
        Else
            cgGongNengName.Visible = False
            cbPZZ.Visible = True
        End If
    End Sub

    Private Sub nudYue_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudYue.ValueChanged
        fillPZZ()
    End Sub

    Private Sub fillPZZ()
        Dim tmpSql As String
        Dim tmpDS As DataSet
        Dim I As Integer

        Dim tmpMRW As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        '按功能审核是查询所有的记账、审核 、出纳 权限
        tmpSql = "select DISTINCT ID,ConText,PZSCFS from GongNengShu,GN_PZ where isGongNeng='true' and PZSCFS=0 and GongNengShu.ID=GN_PZ.GNSID"
        tmpDS = tmpMRW.Reader(tmpSql)
        cbGongNengID.Items.Clear()
        cgGongNengName.Items.Clear()
        cbPzscfs.Items.Clear()
        For I = 0 To tmpDS.Tables(0).Rows.Count - 1
            cbGongNengID.Items.Add(tmpDS.Tables(0).Rows(I).Item("ID"))
            cgGongNengName.Items.Add(tmpDS.Tables(0).Rows(I).Item("ConText"))
            cbPzscfs.Items.Add(tmpDS.Tables(0).Rows(I).Item("PZSCFS"))
        Next
        ' Setting the index raises the sync handler, so the ID and PZSCFS combos get a selection
        ' too.
        If cgGongNengName.Items.Count > 0 Then
            cgGongNengName.SelectedIndex = 0
        End If
        '按凭证字审核
        cbPZZ.Items.Clear()
        ' This is the only query filtered by year and month, which is why the month handler
        ' refreshes it.
        tmpMRW.DataBind(cbPZZ, "select  distinct pingzhengzi from jibencaozuo,GongNengShu where jibencaozuo.A_GNSID=GONGNENGSHU.ID AND  JIBENCAOZUO.nian=" & myselfG.NianFen & "  and  删除='false' AND GONGNENGSHU.PZSCFS=1 and jibencaozuo.yue=" & nudYue.Value)
        If cbPZZ.Items.Count > 0 Then
            cbPZZ.SelectedIndex = 0
        End If
    End Sub

End Class
