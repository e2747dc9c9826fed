' Edits the report tree stored in table ZDYBB. Each handler reads the selected node's Name as the
' row ID and writes SQL through MDBReadWrite, then either rebuilds the whole tree with
' TvShows(True) or changes the shown tree directly. AfterSelect enables buttons by node kind: the
' root (Name "1"), a folder (Tag False) or a report (Tag True). btnUp and btnDown form a
' cut-and-paste pair that shares iNodeID and objNode, and New and Delete reload the tree and drop
' any pending cut.
Imports FKG
Imports System.Windows.Forms
Imports System.Drawing
Imports MDBReadWrite
Public Class BBSGL
    ''' <summary>
    ''' iNodeID holds the row ID of a cut node waiting to be pasted. 0 means nothing is cut, and a
    ''' second cut is refused until a paste or a reload resets it.
    ''' </summary>
    Private iNodeID As Integer = 0
    Private objNode As TreeNode
    ''' <summary>
    ''' TvShows(True) loads every ZDYBB row without the per-user filter. Selecting the first
    ''' top-level node raises AfterSelect, which sets the starting button state.
    ''' </summary>
    Private Sub GNSGL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = myselfG.FKIcon()
        Fkgns1.TvShows(True)
        Fkgns1.SelectedNode = Fkgns1.Nodes(0)
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
        Me.Dispose()
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        If IsNothing(Fkgns1.SelectedNode) Then Exit Sub
        Dim r As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        ' The new row goes under the selected node's ID as a folder (isBaoBiao 0) with Index 9, so
        ' the reload, which sorts by [index], places it after siblings with a lower index.
        r.Write("insert into ZDYBB ([ConText],ParentID,[Index],[isBaoBiao] ,[isMingXi],[Biao],[Lie],[MRTiaoJian],[LieSetup],[YHKJTJ],[GeShiFile],[HideLie]) values ('新建节点'," & Fkgns1.SelectedNode.Name & ",9,0,0,'','','','','','','')")
        ' Clearing is needed because ShowTV appends to the existing nodes. The rebuild shows a cut
        ' node back in its old place, so the cut state is reset with it.
        Fkgns1.Nodes.Clear()
        Fkgns1.TvShows(True)
        iNodeID = 0
        objNode = Nothing
        Fkgns1.SelectedNode = Fkgns1.Nodes(0)
    End Sub

    Private Sub Fkgns1_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles Fkgns1.AfterLabelEdit
        ' A cancelled edit gives a Nothing label, which VB treats as equal to "", so nothing is
        ' written.
        If e.Label = "" Then Exit Sub
        Dim r As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        ' Single quotes are doubled so the label stays inside the SQL string literal.
        r.Write("update ZDYBB set ConText='" & e.Label.Replace("'", "''") & "' where ID =" & Fkgns1.SelectedNode.Name)
    End Sub

    Private Sub Fkgns1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Fkgns1.AfterSelect
        ' Tag holds the row's isBaoBiao value. A report may not get children, so New and paste
        ' (Down) are disabled for it.
        If Fkgns1.SelectedNode.Name = "1" Then
            stsText.Text = "您选择了根节点!"
            btnNew.Enabled = True
            btnDel.Enabled = False
            btnUp.Enabled = False
            btnDown.Enabled = True
        ElseIf Fkgns1.SelectedNode.Tag = False Then
            stsText.Text = "您选择了一个节点"
            btnNew.Enabled = True
            btnDel.Enabled = True
            btnUp.Enabled = True
            btnDown.Enabled = True
        Else
            stsText.Text = "您选择了一个功能,不能给它建立下级节点!"
            btnNew.Enabled = False
            btnDel.Enabled = True
            btnUp.Enabled = True
            btnDown.Enabled = False
        End If
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        If IsNothing(Fkgns1.SelectedNode) Then Exit Sub
        ' GetNodeCount(True) counts all descendants, so only leaf nodes can be deleted.
        If Fkgns1.SelectedNode.GetNodeCount(True) = 0 Then
            Dim r As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
            ' Both branches run the same two deletes, permission rows first and then the ZDYBB
            ' row. Only reports ask for confirmation.
            If Fkgns1.SelectedNode.Tag = True Then
                If MsgBox("你确定要删除选中的报表吗?", MsgBoxStyle.YesNoCancel, "提示") <> MsgBoxResult.Yes Then Exit Sub
                r.Write("delete from BaoBiaoQuanXian where YongHuQuanXian =" & Fkgns1.SelectedNode.Name)
                r.Write("delete from ZDYBB where ID=" & Fkgns1.SelectedNode.Name)
            Else
                r.Write("delete from BaoBiaoQuanXian where YongHuQuanXian=" & Fkgns1.SelectedNode.Name)
                r.Write("delete from ZDYBB where ID=" & Fkgns1.SelectedNode.Name)
            End If
            Fkgns1.Nodes.Clear()
            Fkgns1.TvShows(True)
            iNodeID = 0
            objNode = Nothing
            Fkgns1.SelectedNode = Fkgns1.Nodes(0)
        Else
            MsgBox("你选择的节点还有下级节点,无法删除!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "提示")
        End If
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        If IsNothing(Fkgns1.SelectedNode) Then Exit Sub
        ' Cut removes the node from the view only and leaves the database unchanged until paste.
        ' The node object is kept in objNode so paste can reattach it.
        If iNodeID = 0 Then
            iNodeID = Fkgns1.SelectedNode.Name
            objNode = Fkgns1.SelectedNode
            Fkgns1.SelectedNode.Remove()
        Else
            MsgBox("您还没有将上次剪切的节点进行粘贴,无法再次剪切", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "提示")
        End If
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        If iNodeID = 0 OrElse IsNothing(Fkgns1.SelectedNode) Then Exit Sub
        ' Paste attaches the kept node under the selection and stores the selection's ID as the
        ' new ParentID. Resetting iNodeID to 0 then allows the next cut.
        Fkgns1.SelectedNode.Nodes.Add(objNode)
        Dim r As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        r.Write("update ZDYBB set ParentID=" & Fkgns1.SelectedNode.Name & " where ID=" & iNodeID)
        iNodeID = 0
        objNode = Nothing
    End Sub
End Class
