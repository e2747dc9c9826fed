''' <summary>
''' Maintains the warehouse list stored in CangKuInfo. It shows the warehouses in a grid, adds new
''' ones, renames or re-describes the selected one, and deletes warehouses that are not in use.
''' Reads go through the asasR connection and writes through asasW, with each handler building its
''' own MDBReadWrite. The Add and Edit check boxes act as a mode switch, each kept opposite to the
''' other. The grid's current row fills the text boxes that Save then uses, and every value put into
''' SQL text first passes through SqlText.
''' </summary>
Public Class CangKuInfo

    Private Sub CangKuInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = FKG.myselfG.FKIcon()
        Call FillDG()
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, so O'Neil
    ''' becomes O''Neil; concatenating with "" first turns Nothing into an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal value As Object) As String
        Return CStr("" & value).Replace("'", "''")
    End Function

    Private Sub FillDG()
        Dim a As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        a.DataBind(dgQY, "select Name as 仓库名称,Shuoming as 说明,ID as 仓库编号 from CangKuInfo")
        ' Columns are set by index, and the handlers below also rely on column 0 being the name
        ' and column 1 the description.
        dgQY.Columns(0).Width = 120
        dgQY.Columns(1).Width = 270
        Me.ActiveControl = Nothing
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim a As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        If cbADD.Checked = True Then
            ' Add refuses any name for which this lookup finds a row.
            If a.bExsit("select ID from cangkuinfo where name='" & SqlText(txtName.Text) & "'") = True Then
                MsgBox("该仓库已经存在，不能设置重名仓库！", MsgBoxStyle.Information, "添加未成功")
            Else
                a.Write("insert into CangKuInfo (Name,ShuoMing) values ('" & SqlText(txtName.Text) & "','" & SqlText(txtShuoming.Text) & "')")
                ' This rebinding query has no ID column, so after a save or delete the grid shows
                ' two columns instead of the three shown on load.
                a.DataBind(dgQY, "select Name as 仓库名称,Shuoming as 说明 from CangKuInfo")
                txtName.Clear()
                txtShuoming.Clear()
            End If
        End If
        If cbEdit.Checked = True AndAlso Not IsNothing(dgQY.CurrentRow) Then
            ' A name already held by a warehouse is refused unless it is the selected row's own
            ' name, compared case-insensitively. For example, with row "Main" selected, saving
            ' "MAIN" passes even though the lookup finds a row.
            If a.bExsit("select ID from cangkuinfo where name='" & SqlText(txtName.Text) & "'") = True And txtName.Text.ToUpper.ToString() <> dgQY.CurrentRow.Cells(0).Value.ToString.ToUpper Then
                MsgBox("该仓库已经存在，不能设置重名仓库！", MsgBoxStyle.Information, "修改未成功")
            Else
                If MsgBox("警告：修改仓库名称将会同步修改之前的数据，建议正式启用之后不要修改仓库名称。无修改后出现问题，请及时联系售后服务人员。", MsgBoxStyle.OkCancel, "警告") = MsgBoxResult.Ok Then
                    ' yname is the old name taken from the grid and tname the new one; both are
                    ' already escaped and are reused by every update below.
                    Dim yname As String = SqlText(CStr(dgQY.CurrentRow.Cells(0).Value))
                    Dim tname As String = SqlText(txtName.Text)
                    ' The row is matched by its old name rather than its ID, so each later update
                    ' also keys on that name text, and the updates run one after another.
                    a.Write("update CangkuInfo set name='" & tname & "' , Shuoming='" & SqlText(txtShuoming.Text) & "' where name='" & yname & "'")
                    ' A field that holds a warehouse name changes only where it is the old name
                    ' itself, so renaming "A1" to "B1" leaves "A10" alone. The names and hints of
                    ' reports and functions below are text, where REPLACE swaps every occurrence.
                    a.Write("update GongNeng  set zhi='" & tname & "' where KJID='cangku' and zhi='" & yname & "'")
                    a.Write("update KuCun set 备用15='" & tname & "' where 备用15='" & yname & "'")
                    ' Every row is written, but each CASE keeps a field unchanged unless it equals
                    ' the old name, so the two columns change independently.
                    a.Write("update gongzi set 备用6=case when 备用6='" & yname & "' then '" & tname & "' else 备用6 end,备用8=case when 备用8='" & yname & "' then '" & tname & "' else 备用8 end")
                    a.Write("update JiBenCaoZuo set beiyong13=case when beiyong13='" & yname & "' then '" & tname & "' else beiyong13 end,beiyong15=case when beiyong15='" & yname & "' then '" & tname & "' else beiyong15 end")
                    a.Write("update KMFZSX set 辅助属性值='" & tname & "' where 辅助属性值='" & yname & "'")
                    a.Write("update ZDYBB set ConText =REPLACE(conText,'" & yname & "','" & tname & "'),TiShi=REPLACE(TiShi,'" & yname & "','" & tname & "')")
                    a.Write("update zdyyunbb set ConText =REPLACE(conText,'" & yname & "','" & tname & "'),TiShi=REPLACE(TiShi,'" & yname & "','" & tname & "')")
                    a.Write("update GongNengShu set TiShi=REPLACE(tishi,'" & yname & "','" & tname & "')")
                    a.DataBind(dgQY, "select Name as 仓库名称,Shuoming as 说明 from CangKuInfo")
                End If
            End If
        End If
    End Sub

    Private Sub dgQY_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgQY.CurrentCellChanged
        If IsNothing(dgQY.CurrentRow) <> True Then
            ' Moving the selection overwrites whatever was typed, so Edit always starts from the
            ' selected row's values.
            txtName.Text = dgQY.CurrentRow.Cells(0).Value.ToString
            txtShuoming.Text = dgQY.CurrentRow.Cells(1).Value.ToString
        End If
    End Sub

    Private Sub cbADD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbADD.CheckedChanged
        ' Each box sets the other to its opposite. The other box's handler then writes back the
        ' value this one already has, so the chain stops there.
        cbEdit.Checked = Not cbADD.Checked
        txtName.Clear()
        txtShuoming.Clear()
    End Sub

    Private Sub cbEdit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbEdit.CheckedChanged
        cbADD.Checked = Not cbEdit.Checked
        If IsNothing(dgQY.CurrentRow) <> True Then
            txtName.Text = dgQY.CurrentRow.Cells(0).Value.ToString
            txtShuoming.Text = dgQY.CurrentRow.Cells(1).Value.ToString
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If IsNothing(dgQY.CurrentRow) = True Then Exit Sub
        Dim a As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        ' Deletion is blocked when any JiBenCaoZuo row with 删除 = 'false' refers to this warehouse
        ' by ID.
        If a.bExsit("select A_ID from JiBenCaoZuo,CangKuInfo where Jibencaozuo.cangku=cangkuinfo.ID and cangkuinfo.name='" & SqlText(dgQY.CurrentRow.Cells(0).Value) & "' AND 删除='false'") = True Then
            MsgBox("你选中的仓库已经使用，无法删除！", MsgBoxStyle.Information, "提示")
        Else
            If MsgBox("你确定要删除仓库：" & dgQY.CurrentRow.Cells(0).Value & "吗？如果有余额将一并删除！", MsgBoxStyle.YesNoCancel, "提示") = MsgBoxResult.Yes Then
                ' Balances go first because this subquery needs the name to still resolve to an
                ' ID.
                a.Write("delete from KCYE where CangKuID=(select ID from CangKuInfo where Name='" & SqlText(dgQY.CurrentRow.Cells(0).Value) & "')")
                a.Write("delete from CangKuInfo where Name='" & SqlText(dgQY.CurrentRow.Cells(0).Value) & "'")
                a.DataBind(dgQY, "select Name as 仓库名称,Shuoming as 说明 from CangKuInfo")
            End If
        End If
    End Sub
End Class
