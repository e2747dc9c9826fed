' Builds a balance report for outsourced stock as a read-only grid with a totals row, after a
' criteria dialog. On load, SetCase opens the criteria dialog and passes its values to fillDG.
' fillDG calls the stored procedure, appends a totals row, filters and blanks out zeros, then
' binds the grid. LieXSsetup then applies the saved column layout, which is read from and written
' to FKLIESET.XML. The customer code is kept in sWWKHMX so the detail and journal buttons can open
' their forms for that customer.
Imports System.Threading
Imports MDBReadWrite
Imports FKSetting
Imports FKXSLie
Imports FKG
Public Class WWXHYE
    ''' <summary>
    ''' Set only at the end of the Load handler, so the SizeChanged handler does not apply the
    ''' column layout before the grid has been filled.
    ''' </summary>
    Dim bLoad As Boolean = False
    ''' <summary>
    ''' Customer code taken from the criteria dialog; it stays empty when no customer was chosen.
    ''' </summary>
    Dim sWWKHMX As String
    Dim th As Thread

    Private Sub KMYE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Label2.Text = Label2.Text & "  " & myselfG.QiYeMingCheng
        Label4.Text = Label4.Text & "  " & myselfG.YongHu
        Label5.Text = Label5.Text & "  " & Today().ToShortDateString

        ' The query runs before the icon is set and before bLoad becomes True, so any resize
        ' during loading skips the layout step.
        SetCase()

        Me.Icon = myselfG.FKIcon()
        bLoad = True
    End Sub

    '设置查询条件
    Private Sub SetCase()
        Dim formSet As New WWXHTJ
        ' Cancelling the dialog, or leaving either account-code bound empty, closes the form
        ' instead of showing an empty report.
        If formSet.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If formSet.myMinKM.Text = "" OrElse formSet.myMaxKM.Text = "" Then
                MsgBox("选择科目代码错误!", MsgBoxStyle.Information, "提示")
                Me.Close()
                Exit Sub
            End If

            fillDG(formSet.myNian.Value, formSet.myYue.Value, formSet.myMinKM.Text, formSet.myMaxKM.Text, formSet.myKMDM.Text, _
                    formSet.myWJZ.Checked, formSet.myXSSL.Checked, formSet.myXJKM.Checked, formSet.myFSKM.Checked)
            LieXSsetup()

            Label3.Text = Label3.Text & "  " & formSet.myNian.Value & "年" & formSet.myYue.Value & "月"
            ' With no customer code, both detail buttons are disabled, because sWWKHMX would be
            ' empty. fillDG has already returned early with a message in this case.
            If formSet.myKMDM.Text = "" Then
                lblWWKH.Text = "委外客户：  所有委外客户"
                明细账.Enabled = False
                日记帐.Enabled = False
            Else
                lblWWKH.Text = "委外客户：" & formSet.myKMDM.Text & "  " & formSet.myKMQM.Text
                sWWKHMX = formSet.myKMDM.Text
            End If
        Else
            Me.Close()
        End If
    End Sub

    '统计数据
    '借方为余额借方，贷方为余额贷方
    Private Sub fillDG(ByVal iNian As Integer, ByVal iYue As Integer, ByVal sMinKM As String, ByVal sMaxKM As String, _
                       ByVal sWWKHDM As String, ByVal bJiZhang As Boolean, ByVal bShuZi As Boolean, ByVal bXSXJ As Boolean, ByVal bFaSheng As Boolean)
        Dim a As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim ds, dsWWKH As DataSet
        Dim dv As DataView
        Dim dr As DataRow
        Dim i, j As Int16
        Dim m, n As Integer
        Dim k As Int16
        Dim sFilter As String

        Dim arr(4) As String

        ' The report needs at least one warehouse whose ShuoMing is '外存库'; if none exists, the
        ' form closes.
        dsWWKH = a.Reader("select ID from CangKuInfo where ShuoMing='外存库'")
        If dsWWKH.Tables(0).Rows.Count = 0 Then
            MsgBox("目前没有设置外存库，无法统计外存产品！", MsgBoxStyle.Information, "提示")
            Me.Close()
            Exit Sub
        End If

        If sWWKHDM = "" Then
            MsgBox("请选择一个委外客户进行统计，或者选择一类委外客户！", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If

        Dim ssf As String
        ' The trailing % makes the customer code act as a prefix, so a code such as "01" also
        ' matches "0101" and "0102".
        ssf = "" & sWWKHDM & "%"

        ' Parameters are passed as "name,value" pairs separated by semicolons.
        ds = a.ReadStoredProcedure(myselfG.asasR, "WWXHYEB", "@iNian," & iNian & ";@iYue," & iYue & ";@sMinKM," & sMinKM & ";@sMaxKM," & sMaxKM & ";@sWWKHDM," & ssf)

        ' Adds an empty row before the sums are taken. Its cells are DBNull, so the loop skips
        ' them, and the row then receives the totals.
        dr = ds.Tables(0).NewRow
        ds.Tables(0).Rows.Add(dr)

        '计算合计
        dv = New DataView
        dv = ds.Tables(0).DefaultView

        Dim Sum As Decimal
        Dim iLen As Integer
        ' Sums every column from index 2 over all rows. If any value fails to add, the sum for
        ' that column becomes 0.
        For m = 2 To ds.Tables(0).Columns.Count - 1
            Sum = 0
            Try
                For n = 0 To dv.Count - 1
                    If IsDBNull(dv.Item(n)(m)) Then
                        Continue For
                    End If
                    Sum = Sum + dv.Item(n)(m)
                Next
            Catch ex As Exception
                Sum = 0
            End Try
            ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1)(m) = Sum
        Next m
        ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1)(0) = "合计"
        ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1)(1) = " "

        '由于合计的计算统计空数据时候是0，为了显示的需要，把0变为空数据
        '要在计算合计后才可以改变0为空
        '把0变为空
        dv = ds.Tables(0).DefaultView
        sFilter = ""
        If bXSXJ = True Then
            sFilter = ""
        Else
            ' Without the subtotal option, only codes no longer than the longer bound are kept.
            ' For example, with bounds "1403" and "140305", iLen is 6, so a 6-character code is
            ' shown and an 8-character code is hidden. The row named 合计 is always kept.
            If sMinKM.Length > sMaxKM.Length Then
                iLen = sMinKM.Length
            Else
                iLen = sMaxKM.Length
            End If

            sFilter = " (len(科目代码) <= " & iLen & " or 科目名称='合计')"
        End If
        ' The activity filter keeps a row when any of the twelve opening, period or cumulative
        ' amounts or quantities is nonzero. It is joined with "and" when the length filter is
        ' present.
        If bFaSheng = True Then
            If sFilter = "" Then
                sFilter = "借方期初数量<>0 or 贷方期初数量<>0 or 借方发生数量<>0 or 贷方发生数量<>0 or 借方期初余额<>0 or 贷方期初余额<>0 or 借方发生金额<>0 or 贷方发生金额<>0 or 借方累计数量<>0 or 贷方累计数量<>0 or 借方累计金额<>0 or 贷方累计金额<>0"
            Else
                sFilter = sFilter & " and  (借方期初数量<>0 or 贷方期初数量<>0 or 借方发生数量<>0 or 贷方发生数量<>0 or 借方期初余额<>0 or 贷方期初余额<>0 or 借方发生金额<>0 or 贷方发生金额<>0 or 借方累计数量<>0 or 贷方累计数量<>0 or 借方累计金额<>0 or 贷方累计金额<>0)"
            End If
        End If

        dv.RowFilter = sFilter

        ' Replaces zeros with DBNull only in the filtered rows, so they show as blank cells. This
        ' runs after the sums are taken, so it cannot change the totals. Conversion errors are
        ' ignored per cell.
        For i = 0 To dv.Count - 1
            For k = 2 To ds.Tables(0).Columns.Count - 1
                Try
                    If IsDBNull(dv.Item(i)(k)) Then
                        Continue For
                    End If
                    If dv.Item(i)(k) = 0 Then
                        dv.Item(i)(k) = DBNull.Value
                    End If
                Catch ex As Exception
                End Try
            Next k
        Next i

        dv.Sort = "科目代码"

        dgYE.DataSource = dv

        If bShuZi = True Then

        Else
            ' When the quantity option is off, every second column from index 2 to 16 is hidden.
            dgYE.Columns(2).Visible = False
            dgYE.Columns(4).Visible = False
            dgYE.Columns(6).Visible = False
            dgYE.Columns(8).Visible = False
            dgYE.Columns(10).Visible = False
            dgYE.Columns(12).Visible = False
            dgYE.Columns(14).Visible = False
            dgYE.Columns(16).Visible = False
        End If

        For j = 0 To dgYE.Columns.Count - 1
            dgYE.Columns(j).SortMode = DataGridViewColumnSortMode.NotSortable
        Next j

        ' The last grid row is treated as the totals row and gets the highlight colour.
        If dgYE.RowCount > 0 Then
            dgYE.Rows(dgYE.Rows.Count - 1).DefaultCellStyle.BackColor = myselfG.HJColor(Color.AliceBlue, False)
        End If

    End Sub

    Private Sub 导出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 导出.Click
        ' The export runs on its own thread so the form stays responsive. The field th lets
        ' FormClosing check whether the export is still running.
        th = New Thread(AddressOf FKPOUT)
        th.Start()
    End Sub

    Private Sub FKPOUT()
        Dim mdbRW = New FKPrn.ImportOut()
        mdbRW.Importout(dgYE, "", True, 1, 1)
    End Sub

    Private Sub KMYE_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        GC.Collect()
    End Sub

    Private Sub KMYE_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If IsNothing(th) Then
        Else
            ' Closing is refused while the export thread is alive.
            If th.IsAlive Then
                MsgBox("正在向Excel导出数据，请稍候...", MsgBoxStyle.Information, My.Application.Info.Title)
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub 列设置_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 列设置.Click
        SetupLie(dgYE, "")
    End Sub

    '列显示设置
    Private Sub LieXSsetup()
        Dim ss As String
        Dim objLS As LieSetup
        Dim objXML As XMLRWer
        ss = My.Application.Info.DirectoryPath & "\FKLIESET.XML"
        ' The stored layout string is read from the key iniWWXHLie, and SetupLie writes to the
        ' same key.
        objXML = New XMLRWer(ss, True, "LieSetup ", False)
        Dim sValue As String = objXML.Read("iniWWXHLie", "Biao", "BiaoSetup")

        objLS = New LieSetup(dgYE, True, True, sValue)
        objLS.SetLie(False)
    End Sub

    '列设置的目录列表窗口
    Private Sub SetupLie(ByRef dgv As System.Windows.Forms.DataGridView, ByVal sMorenlie As String)
        Dim formSet As New LieSetup(dgv, True, True, sMorenlie)
        ' The layout is saved only when the column dialog returns OK.
        If formSet.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim ss As String
            Dim objXML As XMLRWer
            ss = My.Application.Info.DirectoryPath & "\FKLIESET.XML"
            objXML = New XMLRWer(ss, True, "LieSetup ", False)
            objXML.SaveInnerText("iniWWXHLie", formSet.sSave, "Biao", "BiaoSetup")
        End If
    End Sub

    ''' <summary>
    ''' The saved column layout is applied again on every resize after loading has finished.
    ''' </summary>
    Private Sub GZMXZ_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If bLoad = True Then
            LieXSsetup()
        End If
    End Sub

    Private Sub 关闭_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关闭.Click
        Close()
    End Sub

    Private Sub 明细账_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 明细账.Click
        If dgYE.RowCount = 0 Then
            Exit Sub
        End If

        If dgYE.CurrentRow.Index = -1 Then
            Exit Sub
        End If

        ' Selecting the last row does nothing, because it is treated as the totals row. For any
        ' other row, the form opens for sWWKHMX regardless of which row is selected, with
        ' myselfG.NianFen, 1 and myselfG.YueFen as the period arguments.
        If dgYE.CurrentRow.Index = dgYE.Rows.Count - 1 Then
            Exit Sub
        End If

        Dim frm As New WWMXZ(True)
        frm.FillDG(sWWKHMX, myselfG.NianFen, 1, myselfG.YueFen, True, False, False)

        frm.ShowDialog()
    End Sub

    Private Sub 日记帐_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 日记帐.Click
        If dgYE.RowCount = 0 Then
            Exit Sub
        End If

        If dgYE.CurrentRow.Index = -1 Then
            Exit Sub
        End If

        ' The journal form uses the same guards and the same arguments as the detail-ledger
        ' button.
        If dgYE.CurrentRow.Index = dgYE.Rows.Count - 1 Then
            Exit Sub
        End If

        Dim frm As New WWRJZ(True)
        frm.FillDG(sWWKHMX, myselfG.NianFen, 1, myselfG.YueFen, True, False, False)

        frm.ShowDialog()
    End Sub

End Class
