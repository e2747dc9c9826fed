' Loads the menu rows the current user may see into a shared DataSet, then builds the tree from
' PARENTID links, starting from parent 0. Each node is keyed by its row ID and tagged with its
' isGongNeng value. Unless bGL is set, nodes that are not tagged True and have no children are
' pruned afterwards. ShowTV reads ds, so the query must run before it.
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms

Public Class myGNS

    Dim ds As DataSet
    ''' <param name="bGL">是否为纲领</param>
    Public Sub TvShows(Optional ByVal bGL As Boolean = False)
        Dim myRead As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        ' Keeps rows granted to the current user ID, plus rows whose isGongNeng is 'false'.
        ds = myRead.Reader("select gongnengshu.* from gongnengshu left join yonghuquanxian on gongnengshu.id=yonghuquanxian.yonghuquanxian where  yonghuquanxian.yonghuid=" & FKG.myselfG.YongHuID & " or isGongNeng='false' order by [index]")
        ShowTV(0, Nothing)
        If bGL Then
        Else
            Dim i As Integer
            ' Each pass removes only leaves, so a parent emptied in one pass is removed in a later
            ' one. Four passes collapse up to four such levels.
            For i = 0 To 3
                For Each rootNode As TreeNode In Me.Nodes
                    ClearNullNode(rootNode)
                Next
            Next

        End If
    End Sub
    Private Sub ClearNullNode(ByVal objNode As System.Windows.Forms.TreeNode)
        ' Looping backwards keeps the indexes still to be visited valid after a Remove.
        For ie As Integer = objNode.Nodes.Count - 1 To 0 Step -1
            Dim tmpt As TreeNode = objNode.Nodes.Item(ie)
            ' A node tagged True is kept, along with all of its descendants.
            If tmpt.Tag = True Then
            Else
                If tmpt.Nodes.Count Then
                    ClearNullNode(tmpt)

                Else
                    tmpt.Remove()
                End If
            End If
        Next
    End Sub
    Sub AddNode(ByVal ParentID As Integer, ByVal sConText As String)
        ' The search covers all levels by key, which ShowTV sets to the row ID. With no match, the
        ' node goes to the root.
        Dim found() As TreeNode = Me.Nodes.Find(ParentID.ToString(), True)
        If found.Length > 0 Then found(0).Nodes.Add(sConText) Else Me.Nodes.Add(sConText)
    End Sub
    Private Sub ShowTV(ByVal ParentID As Integer, ByVal pNode As Windows.Forms.TreeNode)
        Dim ShowNode As System.Windows.Forms.TreeNode
        Dim dt As New DataView
        dt = New DataView(ds.Tables(0))
        dt.RowFilter = "PARENTID = " & ParentID.ToString()
        For Each dv As DataRowView In dt
            If pNode Is Nothing Then
                ShowNode = Nodes.Add(dv("ID"), dv("context").ToString())
                ShowNode.Tag = dv("isGongNeng")
                ShowTV(Integer.Parse(dv("ID").ToString()), ShowNode)
            Else
                ShowNode = pNode.Nodes.Add(dv("ID"), dv("context").ToString())
                ShowNode.Tag = dv("isGongNeng")
                ' Only child nodes get a tooltip.
                ShowNode.ToolTipText = dv("TiShi").ToString()
                ShowTV(Integer.Parse(dv("ID").ToString()), ShowNode)
            End If
            ShowNode.EnsureVisible()
        Next
    End Sub

End Class
