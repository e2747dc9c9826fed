' Fills this tree control from ZDYBB rows. TvShows loads either all rows or the current user's
' permitted rows into ds, then ShowTV builds nodes recursively from ParentID 0. Each node's Name
' is the row ID and its Tag is isBaoBiao.
Imports FKG
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports MDBReadWrite
Public Class myBBS
    Private ds As DataSet
    Public Sub TvShows(Optional ByVal bGL As Boolean = False)
        Dim r As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        If bGL Then
            ' With bGL False, the left join keeps reports granted to YongHuID and every row whose
            ' isBaoBiao is 'false'.
            ds = r.Reader("select ZDYBB.* from ZDYBB order by [index]")
        Else
            ds = r.Reader("select ZDYBB.* from ZDYBB left join BaoBiaoQuanXian on ZDYBB.id=BaoBiaoQuanXian.yonghuquanxian where  BaoBiaoQuanXian.yonghuid=" & myselfG.YongHuID & " or isBaoBiao='false' order by [index]")
        End If
        ShowTV(0, Nothing)
    End Sub
    Private Sub ClearNullNode(ByVal objNode As TreeNode)
        ' The loop runs backwards so removals do not shift indexes not yet visited. Report nodes
        ' are kept, empty non-report nodes are removed, and the rest are descended.
        For i As Integer = objNode.Nodes.Count - 1 To 0 Step -1
            Dim onode As TreeNode
            onode = objNode.Nodes(i)
            If onode.Tag = True Then Continue For
            If onode.Nodes.Count = 0 Then
                Me.Nodes.Remove(onode)
            Else
                ClearNullNode(onode)
            End If
        Next
    End Sub
    Public Sub AddNode(ByVal ParentID As Integer, ByVal sConText As String)
        ' ParentID is used as the insert position in the top-level collection.
        Me.Nodes.Insert(ParentID, sConText)
    End Sub
    Private Sub ShowTV(ByVal ParentID As Integer, ByVal pNode As TreeNode)
        Dim DVw As New System.Data.DataView
        DVw = New DataView(ds.Tables(0))
        Dim node As TreeNode
        ' Each call adds the direct children of ParentID and then recurses with each child's ID.
        ' For example, row 7 with ParentID 5 is added during ShowTV(5, node of row 5).
        DVw.RowFilter = "PARENTID = " + ParentID.ToString()
        For Each DVr As DataRowView In DVw
            If pNode Is Nothing Then
                node = Me.Nodes.Add(DVr.Item("ID"), DVr.Item("context").ToString)
                node.Tag = DVr.Item("isBaoBiao")
                ShowTV(Integer.Parse(DVr.Item("ID").ToString), node)
            Else
                node = pNode.Nodes.Add(DVr.Item("ID"), DVr.Item("context").ToString)
                node.Tag = DVr.Item("isBaoBiao")
                ' Only nested nodes get a tooltip: the TiShi text before the first ",,,", so
                ' "abc,,,def" gives "abc".
                node.ToolTipText = Split(DVr.Item("TiShi").ToString, ",,,").GetValue(0)
                ShowTV(Integer.Parse(DVr.Item("ID").ToString), node)
            End If
            ' EnsureVisible expands the parents, so the whole tree is shown expanded.
            node.EnsureVisible()
        Next
    End Sub

End Class
