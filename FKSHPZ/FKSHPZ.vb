' Lets a user page through the vouchers of one year and month, see each voucher's lines in a grid
' with a totals row, approve or unapprove them one at a time or all at once, and preview or print
' them. iPZSCFS picks one of two modes. In mode 0 the grid columns, widths, decimals and totals
' mask come from the gongnengshu row iGongnengID. In mode 1 a fixed grouped query over 凭证表 and a
' fixed mask are used. Load runs iniHuanJing, which fills the hidden pzhList, shows the first
' voucher through FillDG and sizes columns with SetLK. The navigation, approval and print handlers
' then share sPZH as the current voucher, and dsPrint as the data for printing.
Imports System.Windows.Forms
Imports MDBReadWrite
Imports FKPrn
Public Class FKSHPZ

    ''' <summary>
    ''' Grid source. FillDG replaces it for each voucher, and JiSuanHeJiZhi appends the totals row
    ''' to it.
    ''' </summary>
    Private dvPZ As DataView
    ''' <summary>
    ''' Space-separated column width percentages read by ReadSql; SetLK uses entry i for grid column
    ''' i.
    ''' </summary>
    Private dvPZLK As String
    ''' <summary>
    ''' Space-separated decimal counts per column, read by ReadSql; in SetLK an entry of -1 leaves
    ''' that column's format untouched.
    ''' </summary>
    Private dvPZDot As String
    ''' <summary>
    ''' Never shown. It holds the voucher numbers in list order, and its SelectedIndex is the cursor
    ''' that the first, previous, next and last buttons move.
    ''' </summary>
    Private pzhList As New ComboBox '连续显示的时候使用
    ''' <summary>
    ''' FillDG returns False and shows nothing for any value other than 0 or 1.
    ''' </summary>
    Private iPZSCFS As Integer '凭证生成方式 0：按功能审核 1：按凭证字审核
    Private iGongnengID As Integer
    Private sGongnengName As String
    Private sPingZhengZi As String
    ''' <summary>
    ''' Current voucher number, read by approval, unapproval and printing; "-1" means the period has
    ''' no voucher. In mode 1 it is the prefix followed by the number padded to 7 characters, e.g.
    ''' prefix X and number 12 give "X     12".
    ''' </summary>
    Private sPZH As String
    ''' <summary>
    ''' True lists every voucher. False, the negation of the dialog checkbox, adds the
    ''' unapproved-only filter to the list queries.
    ''' </summary>
    Private bALL As Boolean
    Private iYue As Integer
    Private iNian As Integer

    ''' <summary>
    ''' Set by the constructor. When True, iniHuanJing skips the condition dialog and uses dYEBYue
    ''' and sYEBPZH, which the caller must set before the form loads.
    ''' </summary>
    Public bFromYEB As Boolean
    Public dYEBYue As Integer
    ''' <summary>
    ''' iniHuanJing takes its first space-separated part as the prefix and its last part as the
    ''' number.
    ''' </summary>
    Public sYEBPZH As String

    ''' <summary>
    ''' Grouped voucher data from FillDG in mode 1, passed to the printer as dsHuiZong; it keeps the
    ''' last value FillDG stored.
    ''' </summary>
    Private dsPrint As DataSet

    ''' <summary>
    ''' Fixed at 3, so the print methods always take their Case 3 branch.
    ''' </summary>
    Private iDanZhengType As Integer = 3
#Region "窗体细节"
    Private Sub FKGN_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        System.GC.Collect()
    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, e.g. O'B becomes
    ''' O''B.
    ''' </summary>
    Private Function SqlStr(ByVal s As String) As String
        Return Replace(s, "'", "''")
    End Function

#Region "初始化"
    ''' <summary>
    ''' Sets up the period, mode and voucher list from one of two sources, then shows the first
    ''' voucher. From YEB it reads the given voucher; otherwise it reads the choices in the FKSHTJ
    ''' dialog. If the dialog is cancelled, the form is disposed.
    ''' </summary>
    Private Sub iniHuanJing()
        If bFromYEB Then
            Text = My.Application.Info.Title
            Dim asC As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
            iYue = dYEBYue
            Try
                ' The function id comes from the first JiBenCaoZuo row with that prefix and
                ' number. For "X     12" the split gives "X", several empty parts and "12", so
                ' index 0 and the last index pick out the prefix and the number. iNian was set by
                ' the constructor.
                iGongnengID = asC.Reader("select top 1 A_GNSID from Jibencaozuo " _
                                     & "where Nian=" & iNian & " and yue=" & iYue _
                                     & " and pingzhengzi='" & SqlStr(CStr(Split(sYEBPZH, " ").GetValue(0))) & "'" _
                                     & " and pingzhenghao=" & Split(sYEBPZH, " ").GetValue(Split(sYEBPZH, " ").Length - 1)).Tables(0).Rows(0).Item(0)
                ' The same gongnengshu row gives the mode (pzscfs) and the function name that
                ' FillDG matches in mode 0.
                Dim ds As DataSet = asC.Reader("select pzscfs,Context from gongnengshu where ID=" & iGongnengID)
                iPZSCFS = ds.Tables(0).Rows(0).Item(0)
                sGongnengName = ds.Tables(0).Rows(0).Item(1)
            Catch ex As Exception
                ' If any step fails, for example when no row matches, mode 1 is used, and
                ' iGongnengID and sGongnengName keep any values they already had.
                iPZSCFS = 1
            End Try
            ReadSql()
            FillpzhList()
            ' The voucher from YEB is loaded directly and pzhList is left unselected, so the
            ' previous button starts from the last item.
            FillDG(sYEBPZH)
            SetLK(dgvPZ)
            GJ1.Enabled = False
            GJ2.Enabled = False
            GJ4.Enabled = False
            lblPZH.Text = "凭证号： " & sYEBPZH
            tssNianYue.Text = "就绪"
        Else
            Dim fkShtj As New FKSHTJ()
            If fkShtj.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Me.Text = My.Application.Info.Title
                ' Function mode. ReadSql is needed here because FillDG and SetLK take the columns,
                ' widths and decimals from the gongnengshu row.
                If fkShtj.rbGongneng.Checked = True Then
                    iGongnengID = CType(fkShtj.cbGongNengID.SelectedItem, Integer)
                    sGongnengName = CType(fkShtj.cgGongNengName.SelectedItem, String)
                    bALL = Not fkShtj.cbWeiShen.Checked
                    iPZSCFS = 0
                    iYue = CType(fkShtj.nudYue.Value, Integer)
                    iNian = CType(fkShtj.txtNian.Text, Integer)

                    ReadSql()
                    FillpzhList()
                    ' With no voucher, sPZH becomes "-1". setStatus then shows none, and 审核 and 销审
                    ' exit at once.
                    If pzhList.Items.Count = 0 Then
                        sPZH = "-1"
                        FillDG(sPZH)
                    Else
                        pzhList.SelectedIndex = 0
                        sPZH = CType(pzhList.SelectedItem, String)
                        FillDG(sPZH)
                    End If

                    SetLK(dgvPZ)
                    tssNianYue.Text = "就绪"
                Else
                    ' Prefix mode does not call ReadSql. FillDG and SetLK in mode 1 use fixed
                    ' columns, so dgvPZ.Tag, dvPZLK and dvPZDot are not needed.
                    bALL = Not fkShtj.cbWeiShen.Checked
                    iPZSCFS = 1
                    sPingZhengZi = fkShtj.cbPZZ.SelectedItem.ToString
                    iYue = CType(fkShtj.nudYue.Value, Integer)
                    iNian = CType(fkShtj.txtNian.Text, Integer)

                    FillpzhList()
                    If pzhList.Items.Count = 0 Then
                        sPZH = "-1"
                        FillDG(sPZH)
                    Else
                        pzhList.SelectedIndex = 0
                        sPZH = CType(pzhList.SelectedItem, String)
                        FillDG(sPZH)
                    End If

                    SetLK(dgvPZ)
                    tssNianYue.Text = "就绪"
                End If

            Else
                Me.Dispose()
            End If
        End If
        ' Adds the year and month to the label text set in the designer.
        lblRiQi.Text = lblRiQi.Text & " " & iNian & " 年 " & iYue & " 月"
    End Sub
    Private Sub FKGN_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        iniHuanJing()
        Me.Icon = FKG.myselfG.FKIcon()
    End Sub
    ''' <summary>
    ''' Loads the gongnengshu row for iGongnengID; Rows(0) requires that row to exist. An empty
    ''' pzSQL selects all columns and clears the width and decimal lists, so SetLK returns early
    ''' because Split of an empty string gives one element.
    ''' </summary>
    Private Sub ReadSql()
        Dim asR As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Dim sGNMC As DataSet
        sGNMC = asR.Reader("select * from GongNengShu where Id=" & iGongnengID)
        If sGNMC.Tables(0).Rows(0).Item("pzSQL").ToString = "" Then
            dgvPZ.Tag = " * "
            dvPZLK = ""
            dvPZDot = ""
        Else
            dgvPZ.Tag = sGNMC.Tables(0).Rows(0).Item("pzSQL").ToString()
            dvPZLK = sGNMC.Tables(0).Rows(0).Item("PZLK").ToString
            dvPZDot = sGNMC.Tables(0).Rows(0).Item("PZDot").ToString
        End If
    End Sub
    ''' <summary>
    ''' Appends vouchers to pzhList without clearing it; iniHuanJing is its only caller. It then
    ''' sets the navigation buttons for a cursor at the first item.
    ''' </summary>
    Private Sub FillpzhList()
        '0: 按功能
        '1: 按凭证字

        Dim asR As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Dim ds As DataSet
        Dim sWEISHEN As String
        If bALL Then
            sWEISHEN = ""
        Else
            ' With the checkbox (只显示未审凭证) on, only unapproved rows (审核 empty or NULL) are listed.
            sWEISHEN = " and (审核='' or 审核 is null) "
        End If

        Dim i As Integer
        ' Mode 0 lists the distinct 凭证号 in PZ for the function and period. Mode 1 takes the
        ' distinct numbers of undeleted JiBenCaoZuo rows and rebuilds each voucher string as
        ' prefix plus the number padded to 7, e.g. 12 becomes "X     12". 审核_Click later splits
        ' this form at its first space.
        If iPZSCFS = 0 Then
            ds = asR.Reader("select DISTINCT  凭证号  from PZ where A_GNSID=" & iGongnengID & " and 年份=" & iNian & " and 月份=" & iYue & sWEISHEN)
            For i = 0 To ds.Tables(0).Rows.Count - 1
                pzhList.Items.Add(ds.Tables(0).Rows(i).Item(0))
            Next
        Else
            ds = asR.Reader("select DISTINCT   pingzhenghao  from jibencaozuo where pingzhengzi='" & SqlStr(sPingZhengZi) & "' and Nian=" & iNian & " and 删除='false' and Yue=" & iYue & sWEISHEN)
            For i = 0 To ds.Tables(0).Rows.Count - 1
                pzhList.Items.Add(sPingZhengZi & ds.Tables(0).Rows(i).Item(0).ToString.PadLeft(7, " "c))
            Next
        End If
        上单.Enabled = False
        首单.Enabled = False
        ' With at most one voucher there is nothing after the first, so next and last are
        ' disabled; previous and first are always off at the start.
        If pzhList.Items.Count <= 1 Then
            下单.Enabled = False
            尾单.Enabled = False
        End If
    End Sub

#End Region

    '凭证查询
    Private Function FillDG(ByVal PZH As String) As Boolean
        ' Loads one voucher into dvPZ, appends the totals row, binds the grid and refreshes the
        ' approval status; it returns True once a mode has run. Mode 0 selects the columns in
        ' dgvPZ.Tag, keeps only rows with 显示 true and a non-zero debit or credit, and sorts them
        ' by 行数.
        Dim asR As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Select Case iPZSCFS
            Case 0
                dvPZ = asR.Reader("select   " & dgvPZ.Tag & _
                                        "  from 凭证表 where 凭证号 ='" & SqlStr(PZH) & "' and  功能名称='" & SqlStr(sGongnengName) & _
                                        "' and 显示='true'  and (借方金额<>0 or 贷方金额<>0) and 年份 = " & iNian & " and 月份=" & iYue & _
                                         "  order by 行数").Tables(0).DefaultView
            Case 1
                ' Mode 1 groups the debit lines by summary and accounts and sums amounts and
                ' quantities. The full account names are shown as 借方科目 and 贷方科目. The result is
                ' kept in dsPrint for printing.
                dsPrint = asR.Reader("select  年份,月份,日期,凭证号,摘要,科目,科目全名 as 借方科目,对应科目,对应科目全名 as 贷方科目,SUM(借方金额) AS 金额,SUM(借方数量) as 借方数量,SUM(贷方数量) AS 贷方数量,SUM(贷方金额) AS 贷方金额 FROM 凭证表 WHERE  凭证号 ='" _
                                                    & SqlStr(PZH) & "' and 年份 = " & iNian & " and 月份=" & iYue & " and 借方金额<>0  group by 摘要,年份,月份,日期,凭证号,科目,科目全名,对应科目,对应科目全名")
                dvPZ = dsPrint.Tables(0).DefaultView()
            Case Else
                Return False
        End Select
        ' The totals row is added before the view is bound, so it becomes the grid's last row,
        ' which SetHJColor then greys.
        JiSuanHeJiZhi(dvPZ, "PZHeJi", False)
        dgvPZ.DataSource = dvPZ
        ' After hiding these, the grid shows 摘要, 借方科目, 贷方科目, 金额, 借方数量 and 贷方数量.
        If iPZSCFS = 1 Then
            dgvPZ.Columns("年份").Visible = False
            dgvPZ.Columns("月份").Visible = False
            dgvPZ.Columns("日期").Visible = False
            dgvPZ.Columns("凭证号").Visible = False
            dgvPZ.Columns("科目").Visible = False
            dgvPZ.Columns("对应科目").Visible = False
            dgvPZ.Columns("贷方金额").Visible = False

        End If
        SetHJColor(dgvPZ)
        ' "-1" makes setStatus read the approver from the database instead of taking a name.
        setStatus("-1")
        Return True
    End Function
    ''' <summary>
    ''' Shows approved or unapproved, the approver and the voucher label. "-1" reads the first
    ''' distinct 审核 value of the voucher's PZ rows, and any other argument is taken as the approver
    ''' name, where "" means unapproved. The label always uses sPZH.
    ''' </summary>
    Private Sub setStatus(ByVal sSHR As String)
        If sSHR = "-1" Then
            Dim ds As DataSet
            Dim asR As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
            If bFromYEB Then
                ' Opened from YEB, it uses the YEB month and voucher number instead of iYue and
                ' sPZH.
                ds = asR.Reader("select DISTINCT  审核 from pz where 年份=" & iNian & " and 月份=" & dYEBYue & " and 凭证号='" & SqlStr(sYEBPZH) & "'")
            Else
                ds = asR.Reader("select DISTINCT  审核 from pz where 年份=" & iNian & " and 月份=" & iYue & " and 凭证号='" & SqlStr(sPZH) & "'")

            End If
            If ds.Tables(0).Rows.Count = 0 Then
                sSHR = ""
            Else
                sSHR = ds.Tables(0).Rows(0).Item(0).ToString
            End If
        End If
        If sSHR = "" Then
            tssState.Text = "未审核"
            tssSHR.Text = ""
        Else
            tssState.Text = "已审核"
            tssSHR.Text = sSHR
        End If
        If sPZH = "-1" Then
            lblPZH.Text = "凭证号： 无"
        Else
            lblPZH.Text = "凭证号： " & sPZH
        End If

    End Sub


    '计算合计
    Private Function JiSuanHeJiZhi(ByVal dv As DataView, ByVal sBiaoHeJi As String, ByVal bXSHS As Boolean, Optional ByVal iHang As Integer = -1) As Boolean
        ' Adds a totals row to dv using a mask with one character per column. "1" leaves the cell
        ' blank, "2" puts the column sum there, and any other character writes the label 合计：. An
        ' empty mask leaves every cell blank. A non-empty mask needs at least as many characters
        ' as dv has columns. An empty view gets no totals row.
        If dv.Count = 0 Then
            HideZero(dv)
            Return True
        End If

        ' AddNew appends the row at the end of the view, so every write below targets index
        ' dv.Count - 1.
        dv.AddNew()

        Dim bJiZhang As Boolean
        Dim iHzhong As Double
        Dim i As Integer
        Dim ii As Integer
        Dim sBHJ As String
        If iPZSCFS = 0 Then
            ' Mode 0 reads the mask from the gongnengshu column named by sBiaoHeJi; FillDG passes
            ' PZHeJi.
            sBHJ = New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR).Reader("select " & sBiaoHeJi & "  from gongnengshu where id=" & iGongnengID).Tables(0).Rows(0).Item(0).ToString
        Else
            ' Fits the 13 columns of the mode 1 query. The four period and number columns stay
            ' blank, 摘要 gets the label, the four account columns stay blank, and the four amount
            ' and quantity columns are summed.
            sBHJ = "1111311112222"
        End If
        For i = 0 To dv.Table.Columns.Count - 1
            If sBHJ = "" Then
                dv.Item(dv.Count - 1).Item(i) = DBNull.Value
            ElseIf sBHJ.Substring(i, 1).ToString = "1" Then
                dv.Item(dv.Count() - 1).Item(i) = System.DBNull.Value
            ElseIf sBHJ.Substring(i, 1).ToString = "2" Then
                iHzhong = 0.0
                ' The sum covers data rows only, since the new totals row is last. It skips each
                ' value that does not convert to Double, such as DBNull: for 2, 3, DBNull, 4
                ' the total is 9.
                For ii = 0 To dv.Count - 2
                    Try
                        iHzhong += CType(dv(ii)(i), Double)
                    Catch ex As Exception
                        Continue For
                    End Try
                Next ii
                ' A sum of zero is left blank, matching HideZero on the data rows.
                If iHzhong = 0.0 Then
                    dv.Item(dv.Count() - 1).Item(i) = System.DBNull.Value
                Else
                    dv.Item(dv.Count() - 1).Item(i) = iHzhong
                End If
            Else
                dv.Item(dv.Count() - 1).Item(i) = "合计："
            End If
        Next i
        ' When requested, writes row numbers 1, 2, … into column iHang + 1 of the data rows;
        ' FillDG passes False.
        If bXSHS = True Then
            For ii = 0 To dv.Count - 2
                dv.Item(ii).Item(iHang + 1) = ii + 1
            Next
        End If
        HideZero(dv)
        Return bJiZhang
    End Function
    ''' <summary>
    ''' Blanks zero cells in the data rows, skipping column 0 and the totals row at the end. A cell
    ''' that cannot be compared with 0 throws, and Exit For then skips the rest of that column. An
    ''' empty view runs no iterations.
    ''' </summary>
    Private Sub HideZero(ByVal dv As DataView)
        '自动隐藏零值
        Dim i As Integer
        Dim ii As Integer
        For i = 1 To dv.Table.Columns.Count - 1
            For ii = 0 To dv.Count - 2
                Try
                    If dv.Item(ii).Item(i) = 0 Then
                        dv.Item(ii).Item(i) = System.DBNull.Value
                    End If
                Catch ex As Exception
                    Exit For
                End Try
            Next
        Next
    End Sub
    ''' <summary>
    ''' Greys the last visible row, which FillDG arranges to be the totals row.
    ''' </summary>
    Private Sub SetHJColor(ByVal obj As DataGridView)
        If obj.RowCount = 0 Then
            Exit Sub
        End If
        ' (Visible rather than None: under Mono, GetLastRow(None) finds no row.)
        obj.Rows.Item(obj.Rows.GetLastRow(DataGridViewElementStates.Visible)).DefaultCellStyle.BackColor = Color.LightGray
    End Sub

    ''' <summary>
    ''' Mode 0 sets each column from 1 onward to entry i of dvPZLK as a percentage of the grid
    ''' width, e.g. 25 on an 800-wide grid gives 200. It also stops sorting, because the totals row
    ''' has to stay last. Decimal entry 2 gives format N2. A list with a single entry is skipped.
    ''' Runs at load and on every resize.
    ''' </summary>
    Private Sub SetLK(ByVal obj As DataGridView)
        If iPZSCFS = 0 Then
            Dim i As Integer
            Dim sPZDot() As String
            Dim sPZLK() As String


            Select Case obj.Name
                Case "dgvPZ"
                    sPZLK = Split(dvPZLK, " ")
                    sPZDot = Split(dvPZDot, " ")
                    If sPZLK.Length = 1 Then
                        Return
                    End If
                    For i = 1 To obj.ColumnCount - 1
                        obj.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
                        obj.Columns(i).Width = sPZLK.GetValue(i) * obj.Width() / 100



                        If sPZDot.Length = 1 Then
                        Else
                            If sPZDot.GetValue(i) = -1 Then
                            Else
                                obj.Columns(i).DefaultCellStyle.Format = "N" & sPZDot(i)
                            End If
                        End If

                    Next
            End Select
        Else
            '按凭证字生成的
            obj.Columns("摘要").Width = CInt(16 * obj.Width / 100)
            ' Fixed percentages of the grid width, e.g. a 1000-wide grid gives 160 for 摘要, 220 for
            ' each account column and 130 for 金额.
            obj.Columns("借方科目").Width = CInt(22 * obj.Width / 100)
            obj.Columns("贷方科目").Width = CInt(22 * obj.Width / 100)
            obj.Columns("金额").Width = CInt(13 * obj.Width / 100)

            obj.Columns("摘要").DefaultCellStyle.Format = "N2"
            obj.Columns("借方科目").DefaultCellStyle.Format = "N2"
            obj.Columns("贷方科目").DefaultCellStyle.Format = "N2"
            obj.Columns("金额").DefaultCellStyle.Format = "N2"

        End If
    End Sub

#End Region

#Region "菜单部分"
    ''' <summary>
    ''' Jumps to the voucher chosen in cbFPZHao. This moves pzhList to the same index, so both lists
    ''' must be in the same order. The buttons are then enabled from that position: the first item
    ''' disables previous and first, and the last item disables next and last.
    ''' </summary>
    Private Sub 显示凭证_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 显示凭证.Click
        If cbFPZHao.Text = "" Then
            Return
        End If
        sPZH = cbFPZHao.Text
        FillDG(sPZH)
        pzhList.SelectedIndex = cbFPZHao.SelectedIndex
        If pzhList.SelectedIndex = 0 Then
            上单.Enabled = False
            首单.Enabled = False
        Else
            上单.Enabled = True
            首单.Enabled = True
        End If
        If pzhList.SelectedIndex = pzhList.Items.Count - 1 Then
            下单.Enabled = False
            尾单.Enabled = False
        Else
            下单.Enabled = True
            尾单.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Reloads the choices on every focus, with the same unapproved filter. Mode 1 matches the
    ''' prefix as the text before the first space of 凭证号, e.g. "X     12" gives X.
    ''' </summary>
    Private Sub cbFPZHao_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbFPZHao.Enter
        Dim ds As DataSet
        Dim sWEISHEN As String
        cbFPZHao.Text = ""
        If bALL Then
            sWEISHEN = ""
        Else
            sWEISHEN = " and (审核='' or 审核 is null) "
        End If
        If iPZSCFS = 0 Then
            ds = New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR).Reader("select DISTINCT  凭证号  from PZ where A_GNSID=" & iGongnengID & " and 年份=" & iNian & " and 月份=" & iYue & sWEISHEN)
        Else
            ds = New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR).Reader("select DISTINCT  凭证号  from PZ where  年份=" & iNian & " and 月份=" & iYue & "  and left(凭证号,charindex(' ',凭证号)-1) = '" & SqlStr(sPingZhengZi) & "'" & sWEISHEN)
        End If

        cbFPZHao.ComboBox.DataSource = ds.Tables(0)
        cbFPZHao.ComboBox.ValueMember = ds.Tables(0).Columns(0).ColumnName
        cbFPZHao.ComboBox.DisplayMember = ds.Tables(0).Columns(0).ColumnName
    End Sub
    ''' <summary>
    ''' The buttons are set before the empty check, so they change even when there is no voucher.
    ''' </summary>
    Private Sub 首单_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 首单.Click
        上单.Enabled = False
        首单.Enabled = False
        下单.Enabled = True
        尾单.Enabled = True
        If pzhList.Items.Count = 0 Then
            Return
        End If
        pzhList.SelectedIndex = 0
        sPZH = pzhList.SelectedItem.ToString
        FillDG(sPZH)
    End Sub
    Private Sub 上单_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 上单.Click
        下单.Enabled = True
        尾单.Enabled = True

        ' With nothing selected, as after opening from YEB, previous goes to the last voucher.
        If pzhList.SelectedIndex = -1 Then
            pzhList.SelectedIndex = pzhList.Items.Count - 1
        Else
            pzhList.SelectedIndex = pzhList.SelectedIndex - 1
        End If
        sPZH = pzhList.SelectedItem.ToString
        FillDG(sPZH)
        If pzhList.SelectedIndex = 0 Then
            上单.Enabled = False
            首单.Enabled = False
        End If
    End Sub
    Private Sub 下单_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 下单.Click
        上单.Enabled = True
        首单.Enabled = True
        ' Moves one step forward; the button is disabled at the end, so the index stays in range.
        pzhList.SelectedIndex = pzhList.SelectedIndex + 1
        sPZH = pzhList.SelectedItem.ToString
        FillDG(sPZH)
        If pzhList.SelectedIndex = pzhList.Items.Count - 1 Then
            下单.Enabled = False
            尾单.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Leaves the voucher unchanged when the list is empty, already at the end or unselected,
    ''' although the buttons are still switched.
    ''' </summary>
    Private Sub 尾单_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 尾单.Click
        上单.Enabled = True
        首单.Enabled = True
        下单.Enabled = False
        尾单.Enabled = False
        If pzhList.Items.Count = 0 Then
            Exit Sub
        End If
        If pzhList.SelectedIndex = pzhList.Items.Count - 1 Then
            Exit Sub
        End If
        If pzhList.SelectedIndex = -1 Then
            Exit Sub
        End If
        pzhList.SelectedIndex = pzhList.Items.Count - 1
        sPZH = pzhList.SelectedItem.ToString
        FillDG(sPZH)
    End Sub
    ''' <summary>
    ''' Previews the current voucher. Case 3 also passes the period, the mode and dsPrint, which
    ''' mode 0 never refreshes.
    ''' </summary>
    Private Sub PrintView()
        Select Case iDanZhengType
            Case 1, 2
                Dim p As New FKPrn.Print(sPZH, iGongnengID, iDanZhengType, "")
                p.PrintPreview(False)
            Case 3
                Dim p As New FKPrn.Print(sPZH, iGongnengID, iDanZhengType, "")
                p.iNian = iNian
                p.iYue = iYue
                p.iPZSCFS = iPZSCFS
                p.dsHuiZong = dsPrint
                p.PrintPreview(False)
        End Select
    End Sub
    ''' <summary>
    ''' Prints the current voucher the same way as PrintView, releasing the printer object after
    ''' each job.
    ''' </summary>
    Private Sub PrintOut()
        Select Case iDanZhengType
            Case 1, 2
                Dim p As New FKPrn.Print(sPZH, iGongnengID, iDanZhengType, "")
                p.Print()
                p = Nothing
                System.GC.Collect()
            Case 3
                Dim p As New FKPrn.Print(sPZH, iGongnengID, iDanZhengType, "")
                p.iNian = iNian
                p.iYue = iYue
                p.iPZSCFS = iPZSCFS
                p.dsHuiZong = dsPrint
                p.Print()
                p = Nothing
                System.GC.Collect()
        End Select
    End Sub
    ''' <summary>
    ''' In Case 3 it asks SelectPage for all vouchers or a 1-based range and prints each one. Every
    ''' voucher re-runs the grouped query of FillDG mode 1. For a range from 2 to 3, Items(1) and
    ''' Items(2) are printed.
    ''' </summary>
    Private Sub LianXuPrintOut()
        Select Case iDanZhengType
            Case 1, 2
                Dim p As New FKPrn.Print(sPZH, iGongnengID, iDanZhengType, "")
                p.Print()
                p = Nothing
                System.GC.Collect()
            Case 3
                Dim sp As New SelectPage()
                ' The batch has its own voucher number and data, so the voucher shown keeps
                ' sPZH and dsPrint for 审核, 销审 and the single print buttons.
                Dim sPZH As String, dsPrint As DataSet
                sp.iMinHao = 1
                sp.iMaxHao = pzhList.Items.Count
                Dim asR As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)

                If sp.ShowDialog = Windows.Forms.DialogResult.OK Then
                    If sp.rbAll.Checked Then
                        Dim i As Integer
                        Dim p As FKPrn.Print
                        For i = 0 To pzhList.Items.Count - 1
                            sPZH = pzhList.Items(i)
                            p = New FKPrn.Print(sPZH, iGongnengID, iDanZhengType, "")
                            dsPrint = asR.Reader("select  年份,月份,日期,凭证号,摘要,科目,科目全名 as 借方科目,对应科目,对应科目全名 as 贷方科目,SUM(借方金额) AS 金额,SUM(借方数量) as 借方数量,SUM(贷方数量) AS 贷方数量,SUM(贷方金额) AS 贷方金额 FROM 凭证表 WHERE  凭证号 ='" _
                                                    & SqlStr(sPZH) & "' and 年份 = " & iNian & " and 月份=" & iYue & " and 借方金额<>0  group by 年份,月份,日期,凭证号,摘要,科目,科目全名,对应科目,对应科目全名")
                            p.iNian = iNian
                            p.iYue = iYue
                            p.iPZSCFS = iPZSCFS
                            p.dsHuiZong = dsPrint
                            p.Print()
                            p = Nothing
                            System.GC.Collect()
                        Next
                    Else
                        Dim i As Integer
                        Dim p As FKPrn.Print
                        For i = sp.nuMin.Value To sp.nuMax.Value
                            sPZH = pzhList.Items(i - 1)
                            p = New FKPrn.Print(sPZH, iGongnengID, iDanZhengType, "")
                            dsPrint = asR.Reader("select  年份,月份,日期,凭证号,摘要,科目,科目全名 as 借方科目,对应科目,对应科目全名 as 贷方科目,SUM(借方金额) AS 金额,SUM(借方数量) as 借方数量,SUM(贷方数量) AS 贷方数量,SUM(贷方金额) AS 贷方金额 FROM 凭证表 WHERE  凭证号 ='" _
                                                    & SqlStr(sPZH) & "' and 年份 = " & iNian & " and 月份=" & iYue & " and 借方金额<>0  group by 年份,月份,日期,凭证号,摘要,科目,科目全名,对应科目,对应科目全名")
                            p.iNian = iNian
                            p.iYue = iYue
                            p.iPZSCFS = iPZSCFS
                            p.dsHuiZong = dsPrint
                            p.Print()
                            p = Nothing
                            System.GC.Collect()
                        Next
                    End If

                End If
        End Select
    End Sub

    ''' <summary>
    ''' Starts PrintView on a new thread and returns at once; 打印_Click does the same with PrintOut.
    ''' </summary>
    Private Sub 预览_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 预览.Click
        Dim th As New System.Threading.Thread(AddressOf PrintView)
        th.Start()
    End Sub
    Private Sub 打印_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 打印.Click
        Dim th As New System.Threading.Thread(AddressOf PrintOut)
        th.Start()
    End Sub

    '大小改变，重新适应列宽
    Private Sub FKSHPZ_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        SetLK(dgvPZ)
    End Sub

    ''' <summary>
    ''' Stores the YEB flag and the year; the other YEB fields must be set by the caller before Load
    ''' runs iniHuanJing.
    ''' </summary>
    Public Sub New(ByVal bYEB As Boolean, ByVal iYear As Integer)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        bFromYEB = bYEB
        iNian = iYear
    End Sub

    Private Sub 审核_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 审核.Click
        ' A non-empty approver label means this voucher is already approved, and "-1" that the
        ' period has no voucher, so nothing is written.
        If tssSHR.Text <> "" OrElse sPZH = "-1" Then Exit Sub
        ' Writes the current user into 审核 on the voucher's JiBenCaoZuo, PZ, kucun and gongzi rows,
        ' but only where 审核 is empty and not 对账. For JiBenCaoZuo, the prefix is the text before
        ' the first space and the number is the rest without spaces, e.g. "X     12" gives X and
        ' 12. kucun and gongzi rows are linked by 编号 through PZ.
        Dim aspW As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        aspW.Write("update JiBenCaoZuo set 审核='" & SqlStr(FKG.myselfG.YongHu) & "' where Nian=" & iNian & " and Yue=" & iYue & " and 删除='false' and PingZhengZi='" & SqlStr(sPZH.Substring(0, sPZH.IndexOf(" ")).ToString) & "' and PingZhengHao=" & sPZH.Replace(sPZH.Substring(0, sPZH.IndexOf(" ")), "").Replace(" ", "") & " and isnull(审核,'')<>'对账'  and (审核='' or 审核 is null)")

        aspW.Write("update PZ set 审核='" & SqlStr(FKG.myselfG.YongHu) & "' where 年份=" & iNian & " and 月份=" & iYue & "  and 凭证号='" & SqlStr(sPZH) & "'  and isnull(审核,'')<>'对账' and (审核='' or 审核 is null)")
        aspW.Write("update kucun set 审核='" & SqlStr(FKG.myselfG.YongHu) & "' where 年份=" & iNian & " and 月份=" & iYue & "  and 编号 in (select distinct 编号 from PZ where 凭证号='" & SqlStr(sPZH) & "')  and isnull(审核,'')<>'对账' and (审核='' or 审核 is null)")
        aspW.Write("update gongzi set 审核='" & SqlStr(FKG.myselfG.YongHu) & "' where 年份=" & iNian & " and 月份=" & iYue & "  and 编号 in (select distinct 编号 from PZ where 凭证号='" & SqlStr(sPZH) & "')  and isnull(审核,'')<>'对账' and (审核='' or 审核 is null)")

        ' Shows the user as approver without reading back what was written.
        setStatus(FKG.myselfG.YongHu)
    End Sub
    Private Sub 销审_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 销审.Click
        If sPZH = "-1" Then Exit Sub
        Dim ds As DataSet
        Dim aspW As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        ' Refuses when the first PZ row of the voucher has a non-empty 记帐; Rows(0) requires at
        ' least one row.
        ds = aspW.Reader("select 记帐 from PZ WHERE 年份=" & iNian & " and 月份=" & iYue & "  and 凭证号='" & SqlStr(sPZH) & "'")
        If ds.Tables(0).Rows(0).Item(0) <> "" Then
            MsgBox("该凭证已经记帐,请先反记帐,然后再反取消审核!", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        ' Clears 审核 only on rows approved by the current user, so other users' approvals stay.
        aspW.Write("update JiBenCaoZuo set 审核='' where Nian=" & iNian & " and Yue=" & iYue & " and 删除='false' and PingZhengZi='" & SqlStr(sPZH.Substring(0, sPZH.IndexOf(" ")).ToString) & "' and PingZhengHao=" & sPZH.Replace(sPZH.Substring(0, sPZH.IndexOf(" ")), "").Replace(" ", "") & " and 审核='" & SqlStr(FKG.myselfG.YongHu) & "'")

        aspW.Write("update PZ set 审核='' where 年份=" & iNian & " and 月份=" & iYue & "  and 凭证号='" & SqlStr(sPZH) & "'and 审核='" & SqlStr(FKG.myselfG.YongHu) & "'")
        aspW.Write("update Kucun set 审核='' where 年份=" & iNian & " and 月份=" & iYue & "  and  编号 in (select distinct 编号 from PZ where 凭证号='" & SqlStr(sPZH) & "')  and 审核='" & SqlStr(FKG.myselfG.YongHu) & "'")
        aspW.Write("update GongZi set 审核='' where 年份=" & iNian & " and 月份=" & iYue & "  and  编号 in (select distinct 编号 from PZ where 凭证号='" & SqlStr(sPZH) & "')  and 审核='" & SqlStr(FKG.myselfG.YongHu) & "'")
        setStatus("")
    End Sub
    Private Sub 全审_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 全审.Click
        ' Approves every still-empty row of the period. Mode 0 does this by function id in
        ' JiBenCaoZuo and PZ. Mode 1 does it by prefix, and also in kucun and gongzi.
        Dim aspW As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        If iPZSCFS = 0 Then
            aspW.Write("update JiBenCaoZuo set 审核='" & SqlStr(FKG.myselfG.YongHu) & "' where Nian=" & iNian & " and Yue=" & iYue & " and 删除='false' and A_GNSID=" & iGongnengID & " and (审核='' or 审核 is null)")
            aspW.Write("update PZ set 审核='" & SqlStr(FKG.myselfG.YongHu) & "' where 年份=" & iNian & " and 月份=" & iYue & "  and A_GNSID=" & iGongnengID & " and (审核='' or 审核 is null)")
        Else
            aspW.Write("update JiBenCaoZuo set 审核='" & SqlStr(FKG.myselfG.YongHu) & "' where Nian=" & iNian & " and Yue=" & iYue & " and 删除='false' and PingZhengZi='" & SqlStr(sPingZhengZi) & "' and (审核='' or 审核 is null)")
            aspW.Write("update PZ set 审核='" & SqlStr(FKG.myselfG.YongHu) & "' where 年份=" & iNian & " and 月份=" & iYue & "  and left(凭证号,charindex(' ',凭证号)-1) = '" & SqlStr(sPingZhengZi) & "' and (审核='' or 审核 is null)")
            aspW.Write("update kucun set 审核='" & SqlStr(FKG.myselfG.YongHu) & "' where 年份=" & iNian & " and 月份=" & iYue & "  and 编号 in (select distinct 编号 from pz where left(凭证号,charindex(' ',凭证号)-1) = '" & SqlStr(sPingZhengZi) & "') and (审核='' or 审核 is null)")
            aspW.Write("update gongzi set 审核='" & SqlStr(FKG.myselfG.YongHu) & "' where 年份=" & iNian & " and 月份=" & iYue & "  and 编号 in (select distinct 编号 from pz where left(凭证号,charindex(' ',凭证号)-1) = '" & SqlStr(sPingZhengZi) & "') and (审核='' or 审核 is null)")
        End If

        ' Shows the user as approver of the current voucher even when no row was updated.
        setStatus(FKG.myselfG.YongHu)
    End Sub
    Private Sub 全销_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 全销.Click
        Dim aspW As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        ' Looks up the period flag in FKZQ under the key year followed by the month padded to two
        ' digits, e.g. month 3 ends in 03 and month 11 in 11. Rows(0) requires that row.
        If aspW.Reader("select jiZhang from FKZQ WHERE NY='" & iNian & iYue.ToString.PadLeft(2, "0"c) & "'").Tables(0).Rows(0).Item(0) = True Then
            MsgBox("当月已经记帐,请先反记帐,然后再反取消审核!", MsgBoxStyle.Information, "提示")
            Exit Sub
        End If
        If iPZSCFS = 0 Then
            ' Clears only rows approved by the current user and not marked 对账, across the same
            ' tables and mode split as 全审.
            aspW.Write("update JiBenCaoZuo set 审核='' where Nian=" & iNian & " and Yue=" & iYue & " and 删除='false' and A_GNSID=" & iGongnengID & "  and 审核<>'对账' and 审核='" & SqlStr(FKG.myselfG.YongHu) & "' ")
            aspW.Write("update PZ set 审核='' where 年份=" & iNian & " and 月份=" & iYue & "  and A_GNSID=" & iGongnengID & "  and 审核<>'对账' and 审核='" & SqlStr(FKG.myselfG.YongHu) & "' ")
        Else
            aspW.Write("update JiBenCaoZuo set 审核='' where Nian=" & iNian & " and Yue=" & iYue & " and 删除='false' and PingZhengZi='" & SqlStr(sPingZhengZi) & "'  and 审核<>'对账' and 审核='" & SqlStr(FKG.myselfG.YongHu) & "' ")
            aspW.Write("update PZ set 审核='' where 年份=" & iNian & " and 月份=" & iYue & "  and left(凭证号,charindex(' ',凭证号)-1) = '" & SqlStr(sPingZhengZi) & "'  and 审核<>'对账' and 审核='" & SqlStr(FKG.myselfG.YongHu) & "' ")
            aspW.Write("update kucun set 审核='' where 年份=" & iNian & " and 月份=" & iYue & "  and  编号 in (select distinct 编号 from pz where left(凭证号,charindex(' ',凭证号)-1) = '" & SqlStr(sPingZhengZi) & "')  and 审核<>'对账' and 审核='" & SqlStr(FKG.myselfG.YongHu) & "' ")
            aspW.Write("update gongzi set 审核='' where 年份=" & iNian & " and 月份=" & iYue & "  and  编号 in (select distinct 编号 from pz where left(凭证号,charindex(' ',凭证号)-1) = '" & SqlStr(sPingZhengZi) & "')  and 审核<>'对账' and 审核='" & SqlStr(FKG.myselfG.YongHu) & "' ")
        End If
        setStatus("")
    End Sub

    Private Sub 关闭_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 关闭.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Starts LianXuPrintOut on a new thread, so the page dialog and printing run apart from the
    ''' form's event handling.
    ''' </summary>
    Private Sub 连打_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 连打.Click
        Dim th As New System.Threading.Thread(AddressOf LianXuPrintOut)
        th.Start()
    End Sub
#End Region

End Class
