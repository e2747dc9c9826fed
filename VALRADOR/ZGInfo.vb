''' <summary>
''' 特殊用户设置 (高级功能 menu): the name and password of the special user, the one user that Login
''' does not list (YongHuJiBie 5) and accepts only as YongHuID 5 with its name typed in. Saving
''' changes that user, or makes it when the account set has none.
''' </summary>
Public Class ZGInfo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both reads of the special user put their selected column in front of this shared tail, so
    ''' they always match the same row.
    ''' </summary>
    Private Const sTSYH As String = " from YongHu where YongHuID=5 and YongHuJiBie=5"

    Friend WithEvents txtName As New TextBox
    Friend WithEvents txtMiMa As New TextBox
    Friend WithEvents txtQueRen As New TextBox
    Friend WithEvents btnSave As New Button
    Friend WithEvents btnExit As New Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Text = "特殊用户设置"
        StartPosition = FormStartPosition.CenterScreen
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(300, 150)
        Dim y As Integer = 14
        For Each c As KeyValuePair(Of String, TextBox) In {New KeyValuePair(Of String, TextBox)("用户名", txtName),
                                                           New KeyValuePair(Of String, TextBox)("密码", txtMiMa),
                                                           New KeyValuePair(Of String, TextBox)("确认密码", txtQueRen)}
            Controls.Add(New Label With {.Text = c.Key, .AutoSize = True, .Location = New Point(20, y + 3)})
            c.Value.SetBounds(90, y, 190, 21)
            Controls.Add(c.Value)
            y += 30
        Next
        txtName.Name = "txtName"
        txtMiMa.Name = "txtMiMa"
        txtMiMa.PasswordChar = "*"c
        txtQueRen.Name = "txtQueRen"
        txtQueRen.PasswordChar = "*"c
        btnSave.Name = "btnSave"
        btnSave.Text = "保存"
        btnSave.SetBounds(120, 108, 75, 28)
        btnExit.Name = "btnExit"
        btnExit.Text = "退出"
        btnExit.SetBounds(205, 108, 75, 28)
        Controls.AddRange(New Control() {btnSave, btnExit})
        AcceptButton = btnSave
        CancelButton = btnExit
    End Sub

    Private Sub ZGInfo_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Icon = FKG.myselfG.FKIcon()
        Dim ds As DataSet = New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR).Reader("select YongHuName" & sTSYH)
        ' If no special user exists yet, the name box stays empty, and the password boxes are
        ' never filled from the database.
        If ds IsNot Nothing AndAlso ds.Tables(0).Rows.Count > 0 Then txtName.Text = ds.Tables(0).Rows(0)(0).ToString
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        ' Every space is removed, not only the ends, so " a b " is saved as "ab", and a name made
        ' only of spaces counts as empty.
        Dim sName As String = txtName.Text.Replace(" ", "")
        If sName = "" Then
            MsgBox("用户名不能为空", MsgBoxStyle.Information, "提示")
            Return
        End If
        ' Two empty password boxes pass this check.
        If txtMiMa.Text <> txtQueRen.Text Then
            MsgBox("两次输入的密码不一致", MsgBoxStyle.Information, "提示")
            Return
        End If
        Dim rw As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        rw.oleCommand.Parameters.AddWithValue("?", sName)
        ' The special user's own row (ID 5) is left out, so saving under its current name is
        ' allowed.
        If rw.bExsit("select YongHuID from YongHu where YongHuName=? and YongHuID<>5") Then
            MsgBox("当前用户已存在，请使用其他名称！", MsgBoxStyle.Information, "提示")
            Return
        End If
        Dim bYou As Boolean = New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR).bExsit("select YongHuID" & sTSYH)
        rw = New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        ' The values are added in the order of the ? marks in both statements: the name first,
        ' then the password.
        rw.oleCommand.Parameters.AddWithValue("?", sName)
        rw.oleCommand.Parameters.AddWithValue("?", txtMiMa.Text)
        ' bYou picks update or insert, and both keep the ID and the level at 5.
        If rw.Write(If(bYou, "update YongHu set YongHuName=?,YongHuMiMa=pwdencrypt(?) where YongHuID=5 and YongHuJiBie=5",
                             "insert into YongHu (YongHuID,YongHuName,YongHuMiMa,YongHuJiBie) values (5,?,pwdencrypt(?),5)")) Then
            ' Shows the name as it was saved, without spaces.
            txtName.Text = sName
            MsgBox("特殊用户设置成功", MsgBoxStyle.Information, "提示")
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExit.Click
        Close()
    End Sub

End Class
