' Lets the user edit a tree of nodes stored in the GongNengShu table, shown in Fkgns1. Each node's
' Name holds its database ID and its Tag holds a flag; a node whose Tag is True is treated as a
' function. Inserts and deletes write to the database and then rebuild the whole tree, which also
' drops any pending cut. Cut and paste go through btnUp and then btnDown, which share iNodeID and
' objNode; the database changes only when the node is pasted.
Imports MDBReadWrite
Imports FKG.myselfG
Public Class GNSGL
    ''' <summary>
    ''' Zero means no cut is pending. Otherwise this holds the database ID of the cut node until it
    ''' is pasted or the tree is reloaded.
    ''' </summary>
    Dim iNodeID As Integer = 0
    ''' <summary>
    ''' The removed TreeNode, kept so that paste can re-add it with its whole subtree. It is set and
    ''' cleared together with iNodeID.
    ''' </summary>
    Dim objNode As TreeNode
    Private Sub GNSGL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = FKIcon()
        ' Selecting the first root fires AfterSelect, which sets the initial button states.
        Fkgns1.TvShows(True)
        Fkgns1.SelectedNode = Fkgns1.Nodes(0)
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
        Me.Dispose()

        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim MDB As New MDBReadWrite.MDBReadWrite(asasW)
        ' Adds a child of the selected node, using its Name as ParentID. The new node gets Index 9
        ' and all four flags 'false', so it is not a function.
        MDB.Write("insert into GongNengShu (Nian,[ConText],ParentID,[Index],isGongNeng,Kucun,GongZi,PZ) values (" & NianFen & ",'新建节点'," & Fkgns1.SelectedNode.Name & ",9,'false','false','false','false')")
        ' A rebuild reads only the database, so a cut but unpasted node reappears in its old
        ' place. That is why the cut state is cleared here.
        Fkgns1.Nodes.Clear()
        Fkgns1.TvShows(True)
        iNodeID = 0
        objNode = Nothing
        Fkgns1.SelectedNode = Fkgns1.Nodes(0)
    End Sub

    Private Sub Fkgns1_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles Fkgns1.AfterLabelEdit
        ' A cancelled edit gives a Nothing label, and Visual Basic treats Nothing as equal to "",
        ' so nothing is written.
        If e.Label = "" Then
            Exit Sub
        End If
        Dim MDB As New MDBReadWrite.MDBReadWrite(asasW)
        MDB.Write("update GongNengShu set ConText='" & e.Label.Replace("'", "''") & "' where ID =" & Fkgns1.SelectedNode.Name)

    End Sub

    Private Sub Fkgns1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles Fkgns1.AfterSelect

        ' Name "1" is treated as the root, which can't be deleted or cut. A function node can't
        ' get children or serve as a paste target.
        If Fkgns1.SelectedNode.Name = "1" Then
            stsText.Text = "您选择了根节点!"
            btnNew.Enabled = True
            btnDel.Enabled = False
            btnUp.Enabled = False
            btnDown.Enabled = True
        Else
            If Fkgns1.SelectedNode.Tag = False Then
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
        End If


    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        If MessageBox.Show("您确定要删除选定的功能吗？删除之后将无法恢复，请谨慎操作！！！", "警告", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If

        Dim MDB As New MDBReadWrite.MDBReadWrite(asasW)
        ' Any child row in the database blocks deletion, including rows the tree does not show.
        If MDB.bExsit("Select * from GongnengShu where ParentID=" & Fkgns1.SelectedNode.Name) Then
            MsgBox("你选择的节点有你无权使用的下级节点,无法删除当前节点!", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        If Fkgns1.SelectedNode.GetNodeCount(True) = 0 Then
            If Fkgns1.SelectedNode.Tag = True Then
                ' A function node is refused while any Jibencaozuo row points to it with 删除
                ' 'false'. Otherwise its rows in the related tables are removed as well.
                If MDB.Reader("select * from Jibencaozuo where A_GNSID=" & Fkgns1.SelectedNode.Name & " and 删除='false'").Tables(0).Rows.Count > 0 Then
                    MsgBox("你选择的功能节点已经使用,无法删除!", MsgBoxStyle.Information, "提示")
                    Exit Sub
                Else

                    MDB.Write("delete from GongNeng where GNSID=" & Fkgns1.SelectedNode.Name)
                    MDB.Write("delete from GongNengShu where ID=" & Fkgns1.SelectedNode.Name)
                    MDB.Write("delete from GN_KuCun where GNSID=" & Fkgns1.SelectedNode.Name)
                    MDB.Write("delete from GN_GONGZI where GNSID=" & Fkgns1.SelectedNode.Name)
                    MDB.Write("delete from GN_pz where GNSID=" & Fkgns1.SelectedNode.Name)
                    MDB.Write("delete from yonghuquanxian where yonghuquanxian=" & Fkgns1.SelectedNode.Name)

                End If
            Else
                MDB.Write("delete from GongNengShu where ID=" & Fkgns1.SelectedNode.Name)
            End If

            Fkgns1.Nodes.Clear()
            Fkgns1.TvShows(True)
            iNodeID = 0
            objNode = Nothing
            Fkgns1.SelectedNode = Fkgns1.Nodes(0)
        Else
            MsgBox("你选择的节点还有下级节点,无法删除!", MsgBoxStyle.Information, "提示")
        End If

    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        If iNodeID = 0 Then
            ' Cutting removes the node from the view only. One cut may be pending at a time.
            iNodeID = CInt(Fkgns1.SelectedNode.Name)

            objNode = Fkgns1.SelectedNode
            Fkgns1.SelectedNode.Remove()

        Else
            MsgBox("您还没有将上次剪切的节点进行粘贴,无法再次剪切", MsgBoxStyle.Information, "提示")
        End If
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        ' Re-adds the node under the selection, then moves its row. For example, cutting node 15
        ' and pasting it onto node 7 runs "set ParentID=7 where ID=15".
        If iNodeID <> 0 AndAlso Not IsNothing(Fkgns1.SelectedNode) Then
            Fkgns1.SelectedNode.Nodes.Add(objNode)
            Dim MDB As New MDBReadWrite.MDBReadWrite(asasW)
            MDB.Write("update GongNengShu set ParentID=" & Fkgns1.SelectedNode.Name & " where ID=" & iNodeID)

            ' Clearing both fields lets btnUp start a new cut.
            iNodeID = 0
            objNode = Nothing
        End If
    End Sub
End Class
