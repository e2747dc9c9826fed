' Shows a stock balance report in the dgYE grid for one year and month, filtered by an account
' code range and a warehouse. On load, SetCase shows the ZZTJ dialog; if it is confirmed, fillDG
' reads two stored procedures, appends a totals row, filters and sorts the view, and LieXSsetup
' applies the saved column layout. fillDG stores the year, month and warehouse exclusion flags in
' fields. The double-click, 明细账 and 日记帐 handlers pass these on for the selected row. Export runs
' on a background thread, and closing is refused while it runs.
Imports FKG
Imports MDBReadWrite
Imports FKPrn

Public Class KCYE
    Dim bLoad As Boolean = False
    Dim bWCK As Boolean = True    '外存库标识
    Dim bFPK As Boolean = True    '废品库标识
    ''' <summary>
    ''' iMXNian and iMXYue are set only by fillDG and reused by the drill-down handlers, so those
    ''' handlers need fillDG to have run first.
    ''' </summary>
    Dim iMXNian As Integer
    Dim iMXYue As Integer
    Dim th As Threading.Thread

Private Sub KMYE_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Icon = myselfG.FKIcon()  '窗体的图标
    Label2.Text = Label2.Text & "  " & myselfG.QiYeMingCheng
    Label4.Text = Label4.Text & "  " & myselfG.YongHu
    Label5.Text = Label5.Text & "  " & Today.ToShortDateString()
    SetCase()
End Sub

Private Sub SetCase()
    Dim frm As New ZZTJ
    ' If the dialog is cancelled, the form closes from inside its own Load handler, so no grid is
    ' ever filled.
    If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
        fillDG(frm.myNian.Value, frm.myYue.Value, frm.myMinKM.Text, frm.myMaxKM.Text, frm.myXJKM.Checked, frm.myFSKM.Checked, frm.cbCangKuID.Text, frm.myWCK.Checked, frm.myFPK.Checked)
        Label3.Text = Label3.Text & "  " & frm.myNian.Value & "年" & frm.myYue.Value & "月"
        Label6.Text = frm.cbCangKu.Text
        ' The Tag keeps the warehouse ID next to its display name, because the drill-down handlers
        ' pass both on.
        Label6.Tag = frm.cbCangKuID.Text
        LieXSsetup()
    Else
        Me.Close()
    End If
End Sub
''' <summary>
''' Builds the report from the dialog's choices; its result is the sorted DataView bound to dgYE,
''' with a totals row.
''' </summary>
Private Sub fillDG(ByVal iNian As Integer, ByVal iYue As Integer, ByVal sMinKM As String, ByVal sMaxKM As String, ByVal bXSXJ As Boolean, ByVal bFaSheng As Boolean, ByVal iCangKuID As Object, ByVal bBKWCK As Boolean, ByVal bBKFPK As Boolean)
    Dim ds As DataSet
    Dim view As DataView
    Dim rowH As DataRow
    Dim viewCol As DataView
    Dim i As Short, j As Short
    Dim ii As Integer, jj As Integer
    Dim sWhere As String = ""
    Dim sCangKuWhere As String = ""
    Dim xx As Integer
    Dim Mdb As MDBReadWrite.MDBReadWrite
    bWCK = bBKWCK
    bFPK = bBKFPK
    iMXNian = iNian
    iMXYue = iYue

    Mdb = New MDBReadWrite.MDBReadWrite(myselfG.asasR)
    '处理仓库查询
    If iCangKuID = 0 Then
        If bBKWCK Then
            Dim dsa As DataSet
            Dim ia As Integer
            dsa = Mdb.Reader("select ID from CangKuInfo where shuoming='外存库' ")
            For ia = 0 To dsa.Tables(0).Rows.Count - 1
                sWhere = sWhere & " and 仓库<>" & dsa.Tables(0).Rows(ia).Item(0)
                sCangKuWhere = sCangKuWhere & " and CangKuID<>" & dsa.Tables(0).Rows(ia).Item(0)
            Next
        End If
        If bBKFPK Then
            Dim dsa As DataSet
            Dim ia As Integer
            dsa = Mdb.Reader("select ID from CangKuInfo where shuoming='废品库' ")
            For ia = 0 To dsa.Tables(0).Rows.Count - 1
                sWhere = sWhere & " and 仓库<>" & dsa.Tables(0).Rows(ia).Item(0)
                sCangKuWhere = sCangKuWhere & " and CangKuID<>" & dsa.Tables(0).Rows(ia).Item(0)
            Next
        End If
    Else
        sWhere = " and  仓库=" & iCangKuID
        sCangKuWhere = " and CangKuID=" & iCangKuID
    End If
    ' Parameters are passed as one string of name,value pairs joined by semicolons, and the where
    ' fragments go in as values.
    ds = Mdb.ReadStoredProcedure(myselfG.asasR, "KCYEB", "@iNian," & iNian & ";@iYue," & iYue & ";@sMinKM," & sMinKM & ";@sMaxKM," & sMaxKM & ";@sCangku," & sWhere & ";@sCangkuID," & sCangKuWhere & "")
    '获取明晰科目数据
    ds.Merge(Mdb.ReadStoredProcedure(myselfG.asasR, "KCYEB_FMJ", "@iNian," & iNian & ";@iYue," & iYue & ";@sMinKM," & sMinKM & ";@sMaxKM," & sMaxKM & ";@sCangku," & sWhere & ";@sCangkuID," & sCangKuWhere & ""))
    ' The blank totals row is added before summing; its isMJKM is DBNull, so the 'true' filter
    ' leaves it out of its own sum.
    rowH = ds.Tables(0).NewRow
    ds.Tables(0).Rows.Add(rowH)
    viewCol = New DataView
    viewCol = ds.Tables(0).DefaultView
    Dim liS As Decimal
    viewCol.RowFilter = " isMJKM='true'"
    ' Sums each column from index 4 over rows flagged isMJKM, skipping DBNull cells. Two flagged
    ' rows holding 5 and 7 give 12 in the totals row.
    For jj = 4 To ds.Tables(0).Columns.Count - 1
        liS = 0
        For ii = 0 To viewCol.Count - 1
            If IsDBNull(viewCol(ii)(jj)) Then Continue For
            liS = liS + viewCol(ii)(jj)
        Next
        ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1)(jj) = liS
    Next
    ' Column 1 must be 科目名称, or the level filter below would hide this totals row; the code
    ' reads 合计 as well, so that the sort by 科目代码 keeps the row after the accounts.
    ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1)(0) = "合计"
    ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1)(1) = "合计"
    ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1)(2) = " "
    ' The flag column is dropped once the totals exist, so it is neither shown nor touched by the
    ' zero-blanking loop.
    ds.Tables(0).Columns.Remove("isMJKM")

    view = ds.Tables(0).DefaultView
    Dim strOF As String = ""    'OF 运算符(and/or)
    If bXSXJ Then
        strOF = ""
    Else
        ' xx is the longer code length. With "101" and "10105", xx is 5, so only codes of up to
        ' five characters stay visible, plus the totals row.
        If sMinKM.Length > sMaxKM.Length Then
            xx = sMinKM.Length
        Else
            xx = sMaxKM.Length
        End If
        strOF = " (len(科目代码) <= " & xx & " or 科目名称='合计')"
    End If

    If bFaSheng Then
        If strOF = "" Then
            strOF = "期初数量<>0 or 入库数量<>0 or 出库数量<>0 or 结余数量<>0 or 累计入库数量<>0 or 累计出库数量<>0"
        Else
            strOF = strOF & " and  (期初数量<>0 or 入库数量<>0 or 出库数量<>0 or 结余数量<>0 or 累计入库数量<>0 or 累计出库数量<>0)"
        End If
    End If

    view.RowFilter = strOF
    ' From column 3 on, zeros are turned into DBNull so they show as empty cells instead of 0.
    For i = 0 To view.Count - 1
        For j = 3 To ds.Tables(0).Columns.Count - 1
            If IsDBNull(view(i)(j)) Then Continue For
            If view(i)(j) = 0 Then
                view(i)(j) = DBNull.Value
            End If
        Next
    Next
    view.Sort = "科目代码"
    dgYE.DataSource = view
    ' The last grid row is taken to be the totals row, and the handlers below skip it for the same
    ' reason.
    If dgYE.RowCount > 0 Then
        dgYE.Rows(dgYE.Rows.Count - 1).DefaultCellStyle.BackColor = myselfG.HJColor(Color.AliceBlue, False)
    End If
End Sub

Private Sub dgYE_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgYE.CellDoubleClick
    If e.RowIndex < 0 Then Return
    If dgYE.CurrentRow.Index = dgYE.Rows.Count - 1 Then Return   '合计行
    If dgYE.CurrentRow.Index = -1 Then Return
    Dim jj As Short
    Dim f As KCMXZ
    f = New KCMXZ(True)
    jj = 1
    ' The detail range starts in month 1. If the report year is the year of myselfG.dQiYongRiQi,
    ' it starts in that date's month instead and runs to iMXYue.
    If iMXNian = myselfG.dQiYongRiQi.Year Then
        jj = myselfG.dQiYongRiQi.Month
    End If
    f.FillDG(dgYE.Rows(e.RowIndex).Cells(0).Value, iMXNian, jj, iMXYue, Label6.Tag, True, True, Label6.Text, bWCK, bFPK, False)
    f.ShowDialog()
    f.Dispose()
End Sub

Private Sub 导出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 导出.Click
    ' Only one export thread may run at a time; a second click while it is alive does nothing.
    If th IsNot Nothing AndAlso th.IsAlive Then Return
    th = New Threading.Thread(AddressOf FKPOUT)
    th.Start()
End Sub
Private Sub FKPOUT()
    Dim imp As New ImportOut
    imp.Importout(dgYE, "", True, 1, 1)

End Sub

Private Sub 明细账_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 明细账.Click
    If dgYE.RowCount = 0 OrElse dgYE.CurrentRow.Index = -1 Then Return
    If dgYE.CurrentRow.Index = dgYE.Rows.Count - 1 Then Return
    Dim jj As Short
    Dim f As KCMXZ
    f = New KCMXZ(True)
    jj = 1
    If iMXNian = myselfG.dQiYongRiQi.Year Then
        jj = myselfG.dQiYongRiQi.Month
    End If
    f.FillDG(dgYE.CurrentRow.Cells(0).Value, iMXNian, jj, iMXYue, Label6.Tag, True, True, Label6.Text, bWCK, bFPK, False)
    f.ShowDialog()
    f.Dispose()
End Sub
Private Sub 日记帐_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 日记帐.Click
    If dgYE.RowCount = 0 OrElse dgYE.CurrentRow.Index = -1 Then Return
    If dgYE.CurrentRow.Index = dgYE.Rows.Count - 1 Then Return
    Dim jj As Short
    Dim f As KCRJZ
    f = New KCRJZ(True)
    jj = 1
    If iMXNian = myselfG.dQiYongRiQi.Year Then
        jj = myselfG.dQiYongRiQi.Month
    End If
    f.FillDG(dgYE.CurrentRow.Cells(0).Value, iMXNian, jj, iMXYue, Label6.Tag, True, True, Label6.Text, bWCK, bFPK, False)
    f.ShowDialog()
    f.Dispose()

End Sub

Private Sub KMYE_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    GC.Collect()
End Sub

Private Sub KMYE_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' Closing is cancelled while the export thread is alive.
    If IsNothing(th) Then
    Else
        If th.IsAlive Then
            MsgBox("正在向Excel导出数据，请稍候...", MsgBoxStyle.Information, My.Application.Info.Title)
            e.Cancel = True
        End If
    End If
End Sub

    Private Sub 列设置_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 列设置.Click
        SetupLie(dgYE, "")
    End Sub

    ''' <summary>
    ''' Reads the layout saved under iniKCYELie in FKLIESET.XML beside the executable, the same key
    ''' SetupLie writes, so a saved layout is reused on the next load.
    ''' </summary>
    Private Sub LieXSsetup()
        Dim xml As FKSetting.XMLRWer
        Dim sLie As String
        xml = New FKSetting.XMLRWer(My.Application.Info.DirectoryPath & "\FKLIESET.XML", True, "LieSetup ", False)
        sLie = xml.Read("iniKCYELie", "Biao", "BiaoSetup")
        Dim s As New FKXSLie.LieSetup(dgYE, True, True, sLie)
        s.SetLie(False)
    End Sub
    Private Sub SetupLie(ByRef dgv As DataGridView, Optional ByVal sMorenlie As String = "")
        Dim s As New FKXSLie.LieSetup(dgv, True, True, sMorenlie)
        ' The layout is written only when the column dialog returns OK.
        If s.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim xml As New FKSetting.XMLRWer(My.Application.Info.DirectoryPath & "\FKLIESET.XML", True, "LieSetup ", False)
            xml.SaveInnerText("iniKCYELie", s.sSave, "Biao", "BiaoSetup")
        End If
    End Sub
    Private Sub GZMXZ_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Re-applies the saved column layout on resize only when bLoad is True.
        If bLoad Then Me.LieXSsetup()
    End Sub

    Private Sub 关闭_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关闭.Click
        Me.Close()
    End Sub

End Class
