''' <summary>
''' 报表条件设置: the filter conditions of a saved custom report (ZDYBB, found by ConText) and a run
''' of the report with them. A condition is a column of the report's table (sBiao), an operator
''' (等于, 大于, 开始于, 包括 … as 综合查询 writes them) and a value; an empty value sets no filter.
''' The conditions are kept in ZDYBB.YHKJTJ, one a line, "column TAB operator TAB value".
''' A run takes the date range and the conditions:
''' - a report saved by 综合查询 (isMingXi): select Lie from Biao where MRTiaoJian, the range on 日期 and the conditions;
''' - a report saved by 功能查询 (Lie is a whole query): its FK_…CASE marks take the range (the opening
'''   figures before it, the closing ones up to its end) and the conditions, the year marks the year of its end;
''' - Biao "存储过程": the procedure MRTiaoJian, each condition a parameter (column = name).
''' The result shows in the grid with the report's column layout (ZDYBB.LieSetup).
''' </summary>
Public Class FKBBCS
    Inherits System.Windows.Forms.Form

    Private Const sCCGC As String = "存储过程"
    Private Shared ReadOnly sYunSuan() As String = {"等于", "不等于", "大于", "不大于", "小于", "不小于", "开始于", "不开始于", "包括", "不包括"}

    ''' <summary>The report and its table; the report window (TORNETIA) sets them before Load.</summary>
    Protected sBBName As String
    Protected sBiao As String
    Private drBB As DataRow
    Private ReadOnly dLieType As New Dictionary(Of String, Type)(StringComparer.OrdinalIgnoreCase)

    Private lblBB As New Label
    Private dtpMin As New DateTimePicker
    Private dtpMax As New DateTimePicker
    Private WithEvents dgvTJ As New DataGridView
    Private WithEvents btnSave As New Button
    Private WithEvents btnRun As New Button
    Private WithEvents btnClose As New Button
    Protected dgv As New DataGridView

    ''' <param name="sBaoBiao">the report (ZDYBB.ConText)</param>
    ''' <param name="sTable">the table whose columns the conditions name, or "存储过程"</param>
    Public Sub New(ByVal sBaoBiao As String, ByVal sTable As String)
        sBBName = sBaoBiao
        sBiao = sTable
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Text = "报表条件设置"
        Icon = FKG.myselfG.FKIcon()
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(760, 560)

        lblBB.SetBounds(12, 12, 300, 20)
        Dim lblMin As New Label With {.Text = "起始日期", .AutoSize = True, .Location = New Point(330, 14)}
        dtpMin.Name = "dtpMin"
        dtpMin.Format = DateTimePickerFormat.Short
        dtpMin.SetBounds(390, 10, 110, 22)
        Dim lblMax As New Label With {.Text = "截止日期", .AutoSize = True, .Location = New Point(520, 14)}
        dtpMax.Name = "dtpMax"
        dtpMax.Format = DateTimePickerFormat.Short
        dtpMax.SetBounds(580, 10, 110, 22)

        dgvTJ.Name = "dgvTJ"
        dgvTJ.SetBounds(12, 40, 640, 150)
        dgvTJ.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        dgvTJ.RowHeadersWidth = 24
        Dim colYS As New DataGridViewComboBoxColumn With {.Name = "YunSuan", .HeaderText = "运算符", .Width = 100}
        colYS.Items.AddRange(sYunSuan)
        dgvTJ.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "Xiang", .HeaderText = "条件项", .Width = 180})
        dgvTJ.Columns.Add(colYS)
        dgvTJ.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "Zhi", .HeaderText = "值", .Width = 300})

        btnSave.Name = "btnSave"
        btnSave.Text = "保存条件"
        btnSave.SetBounds(664, 40, 84, 26)
        btnRun.Name = "btnRun"
        btnRun.Text = "查询"
        btnRun.SetBounds(664, 74, 84, 26)
        btnClose.Name = "btnClose"
        btnClose.Text = "关闭"
        btnClose.SetBounds(664, 108, 84, 26)
        For Each b As Button In {btnSave, btnRun, btnClose}
            b.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Next

        dgv.Name = "dgv"
        dgv.SetBounds(12, 200, 736, 348)
        dgv.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        dgv.AllowUserToAddRows = False
        dgv.ReadOnly = True

        Controls.AddRange(New Control() {lblBB, lblMin, dtpMin, lblMax, dtpMax, dgvTJ, btnSave, btnRun, btnClose, dgv})
    End Sub

    Private Sub FKBBCS_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Dim dt As DataTable = DuQu("select Biao,Lie,MRTiaoJian,isMingXi,LieSetup,YHKJTJ from ZDYBB where ConText=?", sBBName)
        If dt.Rows.Count = 0 Then
            MsgBox("报表《" & sBBName & "》不存在！", MsgBoxStyle.Information, "提示")
            Close()
            Return
        End If
        drBB = dt.Rows(0)
        lblBB.Text = "报表：" & sBBName
        Text = "报表条件设置 - " & sBBName

        Dim dStart As New Date(FKG.myselfG.NianFen, FKG.myselfG.YueFen, 1)
        dtpMin.Value = dStart
        dtpMax.Value = dStart.AddMonths(1).AddDays(-1)

        If sBiao <> sCCGC Then
            Dim colXiang As New DataGridViewComboBoxColumn With {.Name = "Xiang", .HeaderText = "条件项", .Width = 180}
            For Each c As DataColumn In DuQu("select * from " & sBiao & " where 1<1").Columns
                dLieType(c.ColumnName) = c.DataType
                colXiang.Items.Add(c.ColumnName)
            Next
            dgvTJ.Columns.RemoveAt(0)
            dgvTJ.Columns.Insert(0, colXiang)
        End If

        For Each sHang As String In WenBen(drBB("YHKJTJ")).Split(New String() {vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim s() As String = sHang.Split(vbTab(0))
            If s.Length = 3 AndAlso (sBiao = sCCGC OrElse dLieType.ContainsKey(s(0))) Then dgvTJ.Rows.Add(s(0), s(1), s(2))
        Next
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        dgvTJ.EndEdit()
        Dim l As New List(Of String)
        For Each tj As String() In TiaoJianXiang()
            l.Add(String.Join(vbTab, tj))
        Next
        If New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW).Write("update ZDYBB set YHKJTJ=? where ConText=?", String.Join(vbCrLf, l), sBBName) Then
            drBB("YHKJTJ") = String.Join(vbCrLf, l)
            MsgBox("筛选条件已保存！", MsgBoxStyle.Information, "提示")
        End If
    End Sub

    Protected Sub btnRun_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRun.Click
        dgvTJ.EndEdit()
        Dim dt As DataTable
        If WenBen(drBB("Biao")) = sCCGC Then
            Dim l As New List(Of String)
            For Each tj As String() In TiaoJianXiang()
                If tj(2) <> "" Then l.Add(tj(0) & "," & tj(2))
            Next
            Dim ds As DataSet = New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR).ReadStoredProcedure(FKG.myselfG.asasR, WenBen(drBB("MRTiaoJian")), String.Join(";", l))
            dt = If(ds.Tables.Count > 0, ds.Tables(0), New DataTable)
        Else
            Dim lCS As New List(Of Object)
            Dim sSQL As String
            If Not IsDBNull(drBB("isMingXi")) AndAlso CBool(drBB("isMingXi")) Then
                Dim sMR As String = WenBen(drBB("MRTiaoJian")).Replace("""", "'")
                If sMR.Trim = "" Then sMR = " 1=1 "
                sMR = sMR.Replace(" 等于 ", " = ").Replace(" 不等于 ", " <> ").Replace(" 大于 ", " > ").Replace(" 不大于 ", " <= ").Replace(" 小于 ", " < ").Replace(" 不小于 ", " >= ").Replace(" 开始于 ", " Like ").Replace(" 不开始于 ", " not Like ").Replace(" 包括 ", " Like ").Replace(" 不包括 ", " Not Like ")
                sSQL = "select " & WenBen(drBB("Lie")) & " from " & WenBen(drBB("Biao")) & " where (" & sMR & ")" & TiHuan("FK_YHDYCASE", lCS)
            Else
                sSQL = WenBen(drBB("Lie")).Replace("""", "'")
                Dim sBiaoJi() As String = {"FK_QCQM_YHDYKMDMNFCASE", "FK_QCQM_QC_YHDYNFCASE", "FK_QCQM_QC_YHDYCASE", "FK_QCQM_QM_YHDYCASE", "FK_YHDYCASE"}
                Dim sb As New System.Text.StringBuilder
                Do
                    Dim iPos As Integer = -1
                    Dim sBJ As String = ""
                    For Each s As String In sBiaoJi
                        Dim i As Integer = sSQL.IndexOf(s, StringComparison.Ordinal)
                        If i >= 0 AndAlso (iPos < 0 OrElse i < iPos) Then iPos = i : sBJ = s
                    Next
                    If iPos < 0 Then Exit Do
                    sb.Append(sSQL.Substring(0, iPos)).Append(TiHuan(sBJ, lCS))
                    sSQL = sSQL.Substring(iPos + sBJ.Length)
                Loop
                sSQL = sb.Append(sSQL).ToString
            End If
            dt = DuQu(sSQL, lCS.ToArray)
        End If
        If dt.Columns.Contains("isMJKM") Then dt.Columns.Remove("isMJKM")
        dgv.DataSource = dt
        Call New FKXSLie.LieSetup(dgv, True, True, WenBen(drBB("LieSetup"))).SetLie(False)
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub dgvTJ_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dgvTJ.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>The conditions in the grid: {column, operator, value}, rows without column or operator left out.</summary>
    Private Function TiaoJianXiang() As List(Of String())
        Dim l As New List(Of String())
        For Each r As DataGridViewRow In dgvTJ.Rows
            If r.IsNewRow Then Continue For
            Dim s() As String = {WenBen(r.Cells(0).Value), WenBen(r.Cells(1).Value), WenBen(r.Cells(2).Value)}
            If s(0) <> "" AndAlso (s(1) <> "" OrElse sBiao = sCCGC) Then l.Add(s)
        Next
        Return l
    End Function

    ''' <summary>What stands for the mark sBJ of a saved query: the date range (or the year) and the conditions, their values added to lCS.</summary>
    Private Function TiHuan(ByVal sBJ As String, ByVal lCS As List(Of Object)) As String
        Dim sR As String
        Select Case sBJ
            Case "FK_QCQM_YHDYKMDMNFCASE"
                lCS.Add(dtpMax.Value.Year)
                Return "?"
            Case "FK_QCQM_QC_YHDYNFCASE"
                lCS.Add(dtpMax.Value.Year)
                Return " and 年份=?"
            Case "FK_QCQM_QC_YHDYCASE"
                sR = " and 日期<?"
                lCS.Add(LeiXingZhi("日期", dtpMin.Value.Date))
            Case "FK_QCQM_QM_YHDYCASE"
                sR = " and 日期<=?"
                lCS.Add(LeiXingZhi("日期", dtpMax.Value.Date))
            Case Else
                sR = " and 日期>=? and 日期<=?"
                lCS.Add(LeiXingZhi("日期", dtpMin.Value.Date))
                lCS.Add(LeiXingZhi("日期", dtpMax.Value.Date))
        End Select
        For Each tj As String() In TiaoJianXiang()
            If tj(2) = "" Then Continue For
            Dim sZhi As String = tj(2)
            Select Case tj(1)
                Case "等于" : sR &= " and " & tj(0) & "=?"
                Case "不等于" : sR &= " and " & tj(0) & "<>?"
                Case "大于" : sR &= " and " & tj(0) & ">?"
                Case "不大于" : sR &= " and " & tj(0) & "<=?"
                Case "小于" : sR &= " and " & tj(0) & "<?"
                Case "不小于" : sR &= " and " & tj(0) & ">=?"
                Case "开始于" : sR &= " and " & tj(0) & " like ?" : sZhi &= "%"
                Case "不开始于" : sR &= " and " & tj(0) & " not like ?" : sZhi &= "%"
                Case "包括" : sR &= " and " & tj(0) & " like ?" : sZhi = "%" & sZhi & "%"
                Case "不包括" : sR &= " and " & tj(0) & " not like ?" : sZhi = "%" & sZhi & "%"
                Case Else : Continue For
            End Select
            lCS.Add(If(sZhi <> tj(2), sZhi, LeiXingZhi(tj(0), sZhi)))
        Next
        Return sR
    End Function

    ''' <summary>A value typed as the table's column is (a number for a number column, a date for a date column).</summary>
    Private Function LeiXingZhi(ByVal sLie As String, ByVal oZhi As Object) As Object
        Dim t As Type = Nothing
        If Not dLieType.TryGetValue(sLie, t) Then Return oZhi
        Try
            If t Is GetType(String) Then Return CStr(oZhi)
            If t Is GetType(Date) Then Return CDate(oZhi)
            If t Is GetType(Boolean) Then Return CBool(oZhi)
            If t.IsPrimitive OrElse t Is GetType(Decimal) Then Return Convert.ChangeType(oZhi, t)
        Catch ex As Exception
        End Try
        Return oZhi
    End Function

    Private Shared Function WenBen(ByVal o As Object) As String
        If o Is Nothing OrElse IsDBNull(o) Then Return ""
        Return o.ToString
    End Function

    Private Shared Function DuQu(ByVal sSQL As String, ByVal ParamArray oZhi() As Object) As DataTable
        Dim ds As DataSet = New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR).Reader(sSQL, oZhi)
        If ds Is Nothing OrElse ds.Tables.Count = 0 Then Return New DataTable
        Return ds.Tables(0)
    End Function

End Class
