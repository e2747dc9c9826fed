''' <summary>
''' SQL语句工具 (管理员工具, and 其他功能's SQLExecute): runs the statement typed in the box on the
''' company database (the write connection) and shows what it returns in the grid; a statement that
''' returns no rows is reported as done. A failing statement shows the database's message.
''' </summary>
Public Class FKExec
    Inherits System.Windows.Forms.Form

    Private txtSQL As New TextBox
    Private WithEvents btnExec As New Button
    Private WithEvents btnClose As New Button
    Private dgvResult As New DataGridView
    Private lblInfo As New Label

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Text = "SQL语句工具"
        Icon = FKG.myselfG.FKIcon()
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(760, 540)
        KeyPreview = True

        txtSQL.Name = "txtSQL"
        txtSQL.Multiline = True
        txtSQL.ScrollBars = ScrollBars.Vertical
        txtSQL.AcceptsReturn = True
        txtSQL.SetBounds(12, 12, 640, 150)
        txtSQL.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right

        btnExec.Name = "btnExec"
        btnExec.Text = "执行(F5)"
        btnExec.SetBounds(664, 12, 84, 26)
        btnClose.Name = "btnClose"
        btnClose.Text = "关闭"
        btnClose.SetBounds(664, 46, 84, 26)
        For Each b As Button In {btnExec, btnClose}
            b.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Next

        lblInfo.Name = "lblInfo"
        lblInfo.SetBounds(12, 170, 736, 20)
        lblInfo.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right

        dgvResult.Name = "dgvResult"
        dgvResult.ReadOnly = True
        dgvResult.AllowUserToAddRows = False
        dgvResult.AllowUserToDeleteRows = False
        dgvResult.SetBounds(12, 196, 736, 332)
        dgvResult.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right

        Controls.AddRange(New Control() {txtSQL, btnExec, btnClose, lblInfo, dgvResult})
        CancelButton = btnClose
    End Sub

    ''' <summary>
    ''' KeyPreview, set in InitializeComponent, lets the form see F5 even while the focus is in the
    ''' statement box.
    ''' </summary>
    Private Sub FKExec_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 Then btnExec.PerformClick()
    End Sub

    Private Sub btnExec_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExec.Click
        ' A blank or whitespace-only statement does nothing and leaves the previous result
        ' showing.
        If txtSQL.Text.Trim = "" Then Exit Sub
        Dim mdb As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        Dim ds As New DataSet
        Try
            mdb.oleConnect.Open()
            mdb.oleCommand.CommandText = txtSQL.Text
            mdb.oleDataAdapter.Fill(ds)
        Catch ex As Exception
            ' Clears the earlier result so a failed run shows no stale rows.
            dgvResult.DataSource = Nothing
            lblInfo.Text = "执行失败"
            MsgBox(ex.Message, MsgBoxStyle.Information, "异常提示")
            Exit Sub
        Finally
            ' Runs also after the Exit Sub in Catch, so the connection is closed on failure too.
            mdb.oleConnect.Close()
        End Try
        ' A statement with no result set, such as an update, fills no table and is reported only
        ' as executed.
        If ds.Tables.Count > 0 Then
            dgvResult.DataSource = ds.Tables(0)
            lblInfo.Text = "共 " & ds.Tables(0).Rows.Count & " 行"
        Else
            dgvResult.DataSource = Nothing
            lblInfo.Text = "语句已执行"
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

End Class
