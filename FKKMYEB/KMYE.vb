Imports FKG
Imports FKPrn

''' <summary>
''' 总账及科目余额表 (menu 总帐余额表): for each account of the range chosen in ZZTJ, the balance at the
''' start of the month, the month's debits and credits, those of the year so far and the balance at
''' its end. It reads the year-opening figures in KMYE (with the months before the start month of
''' the start year, as iniKMYEB enters them) and the vouchers in PZ; a parent account adds up its
''' sub-accounts. The totals row adds up the leaf accounts.
''' </summary>
Public Class KMYE
    ''' <summary>A condition added to the account lists, e.g. " and HSLBWL='true'" for the 往来 ledgers.</summary>
    Protected Friend sKMTJ As String = ""
    Dim bLoad As Boolean = False
    Dim iMXNian, iMXYue As Integer
    Dim bMXAll, bMXSL As Boolean
    Dim th As Threading.Thread

    Private Shared ReadOnly sLie() As String = {"期初借方数量", "期初借方金额", "期初贷方数量", "期初贷方金额",
        "本期借方数量", "本期借方金额", "本期贷方数量", "本期贷方金额", "累计借方数量", "累计借方金额",
        "累计贷方数量", "累计贷方金额", "期末借方数量", "期末借方金额", "期末贷方数量", "期末贷方金额"}

    Private Sub KMYE_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Icon = myselfG.FKIcon()
        Label2.Text = Label2.Text & "  " & myselfG.QiYeMingCheng
        Label4.Text = Label4.Text & "  " & myselfG.YongHu
        Label5.Text = Label5.Text & "  " & Today.ToShortDateString()
        SetCase()
        bLoad = True
    End Sub

    Private Sub SetCase()
        Dim frm As New ZZTJ
        frm.sKMTJ = sKMTJ
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            FillDG(frm.myNian.Value, frm.myYue.Value, frm.myMinKM.Text, frm.myMaxKM.Text, frm.myXJKM.Checked, frm.myFSKM.Checked, frm.myXSSL.Checked, frm.myWJZ.Checked)
            Label3.Text = Label3.Text & "  " & frm.myNian.Value & "年" & frm.myYue.Value & "月"
            LieXSsetup()
        Else
            Me.Close()
        End If
    End Sub

    Private Shared Function DuQu(ByVal sSQL As String, ByVal ParamArray oZhi() As Object) As DataTable
        Return New MDBReadWrite.MDBReadWrite(myselfG.asasR).Reader(sSQL, oZhi).Tables(0)
    End Function

    Private Sub FillDG(ByVal iNian As Integer, ByVal iYue As Integer, ByVal sMinKM As String, ByVal sMaxKM As String, ByVal bXSXJ As Boolean, ByVal bFaSheng As Boolean, ByVal bSL As Boolean, ByVal bAll As Boolean)
        iMXNian = iNian
        iMXYue = iYue
        bMXAll = bAll
        bMXSL = bSL
        ' In the start year the months before the start month come from KMYE, the others from PZ.
        Dim iQiYue As Integer = If(iNian = myselfG.dQiYongRiQi.Year, myselfG.dQiYongRiQi.Month, 1)
        Dim dtKM As DataTable = DuQu("select KMDM, KMMC, SFMJ from KMDM where sfjy='n' and Nian=?" & sKMTJ & " order by KMDM", iNian)
        Dim dtYE As DataTable = DuQu("select KMYE.* from KMYE, KMDM where KMYE.nian=? and KMDM.Nian=KMYE.nian and KMDM.KMDM=KMYE.kmdm and KMDM.SFMJ='true'", iNian)
        Dim dtPZ As DataTable = DuQu("select 科目, 月份, sum(借方数量), sum(借方金额), sum(贷方数量), sum(贷方金额) from pz where 年份=? and 月份>=? and 月份<=?" _
                                     & If(bAll, "", " and 记帐 <> ''") & " group by 科目, 月份", iNian, iQiYue, iYue)

        Dim dt As New DataTable
        dt.Columns.Add("科目代码", GetType(String))
        dt.Columns.Add("科目名称", GetType(String))
        For Each s As String In sLie
            dt.Columns.Add(s, GetType(Decimal))
        Next
        Dim dHJ(sLie.Length - 1) As Decimal
        For Each km As DataRow In dtKM.Rows
            Dim sKMDM As String = km("KMDM").ToString
            If sMinKM <> "" AndAlso String.CompareOrdinal(sKMDM, sMinKM) < 0 Then Continue For
            If sMaxKM <> "" AndAlso String.CompareOrdinal(sKMDM, sMaxKM) > 0 AndAlso Not sKMDM.StartsWith(sMaxKM) Then Continue For
            ' Net figures, debit positive: 0 quantity, 1 amount; at the start, in the month, and the
            ' year's debits and credits.
            Dim dQC(1), dBQJ(1), dBQD(1), dLJJ(1), dLJD(1) As Decimal
            For Each r As DataRow In dtYE.Rows
                If Not r("kmdm").ToString.StartsWith(sKMDM) Then Continue For
                dQC(0) += Shu(r("ncjfsl")) - Shu(r("ncdfsl"))
                dQC(1) += Shu(r("ncjfye")) - Shu(r("ncdfye"))
                For m As Integer = 1 To iQiYue - 1
                    dLJJ(0) += Shu(r("jfsl" & m))
                    dLJJ(1) += Shu(r("jfje" & m))
                    dLJD(0) += Shu(r("dfsl" & m))
                    dLJD(1) += Shu(r("dfje" & m))
                Next
            Next
            For Each r As DataRow In dtPZ.Rows
                If Not r(0).ToString.StartsWith(sKMDM) Then Continue For
                If CInt(r(1)) = iYue Then
                    dBQJ(0) += Shu(r(2)) : dBQJ(1) += Shu(r(3))
                    dBQD(0) += Shu(r(4)) : dBQD(1) += Shu(r(5))
                End If
                dLJJ(0) += Shu(r(2)) : dLJJ(1) += Shu(r(3))
                dLJD(0) += Shu(r(4)) : dLJD(1) += Shu(r(5))
            Next
            For k As Integer = 0 To 1
                dQC(k) += dLJJ(k) - dBQJ(k) - dLJD(k) + dBQD(k)
            Next
            Dim o() As Decimal = New Decimal(sLie.Length - 1) {}
            FenFang(dQC, o, 0)
            o(4) = dBQJ(0) : o(5) = dBQJ(1) : o(6) = dBQD(0) : o(7) = dBQD(1)
            o(8) = dLJJ(0) : o(9) = dLJJ(1) : o(10) = dLJD(0) : o(11) = dLJD(1)
            FenFang({dQC(0) + dBQJ(0) - dBQD(0), dQC(1) + dBQJ(1) - dBQD(1)}, o, 12)
            ' The totals add up every leaf account of the range, shown or not.
            If CBool(km("SFMJ")) Then
                For j As Integer = 0 To o.Length - 1
                    dHJ(j) += o(j)
                Next
            End If
            ' Without 显示下级科目 the accounts are shown down to the level of the range's codes.
            If Not bXSXJ AndAlso sKMDM.Length > Math.Max(sMinKM.Length, sMaxKM.Length) Then Continue For
            If bFaSheng AndAlso Array.TrueForAll(o, Function(d) d = 0) Then Continue For
            Dim row As DataRow = dt.NewRow
            row(0) = sKMDM
            row(1) = km("KMMC")
            For j As Integer = 0 To o.Length - 1
                If o(j) <> 0 Then row(j + 2) = o(j)
            Next
            dt.Rows.Add(row)
        Next
        Dim hj As DataRow = dt.NewRow
        hj(1) = "合计"
        For j As Integer = 0 To dHJ.Length - 1
            If dHJ(j) <> 0 Then hj(j + 2) = dHJ(j)
        Next
        dt.Rows.Add(hj)

        dgYE.DataSource = dt.DefaultView
        For Each c As DataGridViewColumn In dgYE.Columns
            c.SortMode = DataGridViewColumnSortMode.NotSortable
            If c.Name.EndsWith("数量") Then c.Visible = bSL
        Next
        dgYE.Rows(dgYE.Rows.Count - 1).DefaultCellStyle.BackColor = myselfG.HJColor(Color.AliceBlue, False)
    End Sub

    ''' <summary>A net balance (debit positive) into the debit or credit quantity and amount at o(i)..o(i+3).</summary>
    Private Shared Sub FenFang(ByVal d() As Decimal, ByVal o() As Decimal, ByVal i As Integer)
        If d(1) < 0 Then
            o(i + 2) = -d(0) : o(i + 3) = -d(1)
        Else
            o(i) = d(0) : o(i + 1) = d(1)
        End If
    End Sub

    Private Shared Function Shu(ByVal o As Object) As Decimal
        If IsDBNull(o) Then Return 0
        Return CDec(o)
    End Function

    ''' <summary>The account of the current row, Nothing on the totals row.</summary>
    Private Function DangQianKM() As String
        If dgYE.CurrentRow Is Nothing OrElse IsDBNull(dgYE.CurrentRow.Cells(0).Value) Then Return Nothing
        Return dgYE.CurrentRow.Cells(0).Value
    End Function

    ''' <summary>The ledgers run from January, or from the start month in the start year, to the report's month.</summary>
    Private Function QiYue() As Integer
        Return If(iMXNian = myselfG.dQiYongRiQi.Year, myselfG.dQiYongRiQi.Month, 1)
    End Function

    Private Sub 明细账_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 明细账.Click, dgYE.CellDoubleClick
        Dim sKMDM As String = DangQianKM()
        If sKMDM Is Nothing Then Return
        Dim f As New KMMXZ(True)
        f.sKMTJ = sKMTJ
        f.FillDG(sKMDM, iMXNian, QiYue(), iMXYue, bMXAll, bMXSL)
        f.ShowDialog()
    End Sub

    Private Sub 日记帐_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 日记帐.Click
        Dim sKMDM As String = DangQianKM()
        If sKMDM Is Nothing Then Return
        Dim f As New KMRJZ(True)
        f.sKMTJ = sKMTJ
        f.FillDG(sKMDM, iMXNian, QiYue(), iMXYue, bMXAll, bMXSL)
        f.ShowDialog()
    End Sub

    Private Sub 导出_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 导出.Click
        th = New Threading.Thread(AddressOf FKPOUT)
        th.Start()
    End Sub

    Private Sub FKPOUT()
        Dim imp As New ImportOut
        imp.Importout(dgYE, "", True, 1, 1)
    End Sub

    Private Sub KMYE_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If th IsNot Nothing AndAlso th.IsAlive Then
            MsgBox("正在向Excel导出数据，请稍候...", MsgBoxStyle.Information, My.Application.Info.Title)
            e.Cancel = True
        End If
    End Sub

    Private Sub 列设置_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 列设置.Click
        Dim s As New FKXSLie.LieSetup(dgYE, True, True, "")
        If s.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim xml As New FKSetting.XMLRWer(My.Application.Info.DirectoryPath & "\FKLIESET.XML", True, "LieSetup ", False)
            xml.SaveInnerText("iniKMYELie", s.sSave, "Biao", "BiaoSetup")
        End If
    End Sub

    Private Sub LieXSsetup()
        Dim xml As New FKSetting.XMLRWer(My.Application.Info.DirectoryPath & "\FKLIESET.XML", True, "LieSetup ", False)
        Dim s As New FKXSLie.LieSetup(dgYE, True, True, xml.Read("iniKMYELie", "Biao", "BiaoSetup"))
        s.SetLie(bMXSL)
    End Sub

    Private Sub KMYE_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        If bLoad Then LieXSsetup()
    End Sub

    Private Sub 关闭_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关闭.Click
        Me.Close()
    End Sub

End Class
