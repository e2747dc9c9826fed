' Builds a TreeView from an Access database file. TvShows points the configured connection at that
' file and loads gongnengshu rows into the ds field. ShowTV then adds nodes recursively, starting
' from PARENTID 0, so TvShows must run first. Each node's Tag holds isGongNeng.
Imports MDBReadWrite
Imports System.Data.OleDb
Public Class myGNS
    Inherits TreeView
    Private ds As DataSet
    Public Sub TvShows(ByVal sDFile As String, Optional ByVal bGL As Boolean = False)
        Dim myReadAccess As New MDBReadWrite.MDBReadWrite(FKG.myselfG.getSetupStr("ConStrAccess"))
        myReadAccess.oleConnect.ConnectionString = myReadAccess.oleConnect.ConnectionString.Replace(myReadAccess.oleConnect.DataSource, sDFile)
        If bGL Then
            ds = myReadAccess.Reader("select gongnengshu.* from gongnengshu order by index")
        Else
            ' Without bGL, keeps rows granted to the current user in yonghuquanxian, plus rows
            ' whose isGongNeng is 'false'.
            ds = myReadAccess.Reader("select gongnengshu.* from gongnengshu left join yonghuquanxian on gongnengshu.id=yonghuquanxian.yonghuquanxian where  yonghuquanxian.yonghuid=" & FKG.myselfG.YongHuID & " or isGongNeng='false' order by index")
        End If
        ShowTV(0, Nothing)
    End Sub
    Public Sub AddNode(ByVal ParentID As Integer, ByVal sConText As String)
        ' ParentID is used as the insert position among root nodes, not as a parent lookup.
        Me.Nodes.Insert(ParentID, sConText)
    End Sub
    Private Sub ShowTV(ByVal ParentID As Integer, ByVal pNode As TreeNode)
        Dim myDrv As New DataView
        Dim MyNode As TreeNode
        Dim ddr As DataRowView
        myDrv = New DataView(ds.Tables(0))
        ' Each call takes the children of ParentID and recurses on each child's ID. A row with ID
        ' 5 and PARENTID 0 becomes a root, and rows with PARENTID 5 go under it.
        myDrv.RowFilter = "PARENTID = " & ParentID.ToString
        For Each ddr In myDrv
            If pNode Is Nothing Then
                MyNode = Nodes.Add(ddr.Item("ID"), ddr.Item("context").ToString)
                MyNode.Tag = ddr.Item("isGongNeng")
                ShowTV(Integer.Parse(ddr.Item("ID").ToString), MyNode)
            Else
                MyNode = pNode.Nodes.Add(ddr.Item("ID"), ddr.Item("context").ToString)
                MyNode.Tag = ddr.Item("isGongNeng")
                MyNode.ToolTipText = ddr.Item("TiShi").ToString
                ShowTV(Integer.Parse(ddr.Item("ID").ToString), MyNode)
            End If
            MyNode.EnsureVisible()
        Next
    End Sub
End Class
