''' <summary>
''' A modal picker for account codes. The constructor takes a SQL condition and two flags, and Load
''' queries the matching kmdm rows for the current year into dgKM. The user narrows the list by
''' typing in txtKey or straight into the grid. Each change of current cell copies that row into km,
''' which callers read through myKM, and looks up ProductPic images that Timer1 cycles through in
''' pbSelect. FormClosing cancels every close until btnOK or btnCancel sets bClose, so OK can keep
''' the form open when no acceptable code is selected.
''' </summary>
Public Class FKXKM
    ''' <summary>
    ''' Set only by btnOK and btnCancel; while it is False, FormClosing cancels any close, including
    ''' the window's own close box.
    ''' </summary>
    Private bClose As Boolean
    ''' <summary>
    ''' SQL condition spliced unescaped after WHERE in FillKM, and passed to the KMDM form in
    ''' parentheses by btnNew.
    ''' </summary>
    Private scase As String
    ''' <summary>
    ''' When True, btnOK accepts a code only if FKF.FKF.isMJKM returns True for it.
    ''' </summary>
    Private bMJKM As Boolean
    ''' <summary>
    ''' True lists every matching row; False adds SFMJ='1' to the query.
    ''' </summary>
    Private bXSFMJKM As Boolean
    ''' <summary>
    ''' Initial search text, read into txtKey during Load, so it must be set before the form is
    ''' shown.
    ''' </summary>
    Public sKey As String
    Private km As FKG.myselfG.KM
    Public Property myKM() As FKG.myselfG.KM
        Get
            Return km
        End Get
        Set(ByVal value As FKG.myselfG.KM)
            km = value
        End Set
    End Property

    Private Sub FKXKM_FormClosing(ByVal sender As Object, _
             ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = Not bClose
    End Sub

    Private Sub FKXKM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If FillKM() = False Then
        Else
            BDtxtF()
            ' Setting CurrentCell in FillKM already filled km from row 0; clearing it here means
            ' OK on an untouched form keeps it open, unless setMRKey's search text then matches a
            ' row.
            km = Nothing
            setMRKey(sender, e)
        End If
        Me.Icon = FKG.myselfG.FKIcon
    End Sub
    Public Event LoadDone(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Private Sub setMRKey(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LoadDone
        Me.ActiveControl = txtKey
        ' Assigning the text raises txtKey_TextChanged, which filters the grid and selects the
        ' first match, as typing would.
        txtKey.Text = sKey
    End Sub
    Private Sub BDtxtF()
    End Sub
    Private Function FillKM() As Boolean
        Dim s As DataSet
        Dim sql As String

        Dim myRW As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        ' btnNew is disabled if the user's YongHuJiBie is below 2 or they have no '科目代码设置' row in
        ' yonghucdqx; either check alone is enough.
        If myRW.Reader("select YongHuJiBie from YongHu where YongHuID=" & FKG.myselfG.YongHuID).Tables(0).Rows(0).Item(0) < 2 Then
            btnNew.Enabled = False
        End If
        If myRW.Reader("select * from yonghucdqx where cdquanxian='科目代码设置' and yonghuid=" & FKG.myselfG.YongHuID).Tables(0).Rows.Count < 1 Then
            btnNew.Enabled = False
        End If
        ' Both queries alias the first four columns with the names FilterDGKM's RowFilter uses, so
        ' the aliases and that filter must change together.
        If bXSFMJKM Then
            sql = "select kmdm as 科目代码,kmmc as 科目名称,zjf as 助记符,kmqm as 科目全称,kmlb,zygs,sfjy,isNull(sldw,'') as dw,SFMJ from kmdm where " _
            & scase & " and Nian=" & FKG.myselfG.NianFen _
            & " order by kmdm"
        Else
            sql = "select kmdm as 科目代码,kmmc as 科目名称,zjf as 助记符,kmqm as 科目全称,kmlb,zygs,sfjy,isNull(sldw,'') as dw,SFMJ from kmdm where " _
         & scase & " and SFMJ='1'  and Nian=" & FKG.myselfG.NianFen _
         & " order by kmdm"
        End If

        s = myRW.Reader(sql)
        ' dvKM is kept so FilterDGKM can narrow the same table later without a new query.
        dvKM = s.Tables(0).DefaultView
        dvKM.RowFilter = ""
        dgKM.DataSource = dvKM
        If dgKM.RowCount = 0 Then
            Return False
        Else
            ' Cell indexes run one above the query's column order: FillKMJG reads code, name,
            ' mnemonic and full name from cells 1 to 4, so cells 5 to 9 hold the other fields and
            ' are hidden.
            With dgKM
                .Columns(5).Visible = False
                .Columns(6).Visible = False
                .Columns(7).Visible = False
                .Columns(8).Visible = False
                .Columns(9).Visible = False
            End With
            dgKM.Columns(1).Width = 120
            dgKM.Columns(2).Width = 160
            dgKM.Columns(3).Width = 80
            dgKM.Columns(4).Width = 200
            If dgKM.RowCount > 0 Then
                ' Setting CurrentCell raises dgKM_CurrentCellChanged, which fills km and loads
                ' pictures for row 0.
                dgKM.CurrentCell = dgKM.Rows(0).Cells(0)
            End If

            Return True
        End If

    End Function
    ''' <summary>
    ''' Searches visible rows from iStartRow in three passes and stops at the first hit: code prefix
    ''' ignoring case, then name containing the key (case-sensitive), then mnemonic prefix. For key
    ''' "10", a code "1001" wins over a name containing "10". An empty key returns False at once
    ''' without touching km.
    ''' </summary>
    Private Function SetCurrentRow(ByVal sKey As String, ByVal iStartRow As Integer) As Boolean

        Dim i As Integer
        Dim bFound As Boolean
        If sKey = "" Then Return False
        For i = iStartRow To dgKM.Rows.GetRowCount(DataGridViewElementStates.Visible) - 1
            Dim sName As String
            sName = Me.dgKM(1, i).Value.ToString

            If sName.StartsWith(sKey, StringComparison.CurrentCultureIgnoreCase) Then
                dgKM.CurrentCell = dgKM.Rows(i).Cells(1)
                FillKMJG()
                lblTS.Visible = False
                Return True
            End If
        Next
        For i = iStartRow To dgKM.Rows.GetRowCount(DataGridViewElementStates.Visible) - 1
            Dim sName As String
            sName = Me.dgKM(2, i).Value.ToString

            If sName.Contains(sKey) Then
                dgKM.CurrentCell = dgKM.Rows(i).Cells(2)
                FillKMJG()
                lblTS.Visible = False
                Return True
            End If
        Next
        For i = iStartRow To dgKM.Rows.GetRowCount(DataGridViewElementStates.Visible) - 1
            Dim sName As String
            sName = Me.dgKM(3, i).Value.ToString

            If sName.StartsWith(sKey, StringComparison.CurrentCultureIgnoreCase) Then
                dgKM.CurrentCell = dgKM.Rows(i).Cells(3)
                FillKMJG()
                lblTS.Visible = False
                Return True
            End If
        Next
        ' No pass matched: km is cleared and lblTS shown, and the function returns False.
        km = Nothing
        lblTS.Visible = True
        Return bFound
    End Function

    ''' <summary>
    ''' Copies the current row into km; it needs a current row, which each caller has just set or
    ''' checked.
    ''' </summary>
    Private Sub FillKMJG()
        Dim dr As DataGridViewRow
        dr = dgKM.CurrentRow
        km.sKMDM = dr.Cells(1).Value
        km.sKMMC = dr.Cells(2).Value
        km.sZJF = dr.Cells(3).Value
        km.sKMQM = dr.Cells(4).Value
        txtKMQM.Text = km.sKMQM
        km.iKMLB = CStr(dr.Cells(5).Value)
        km.iZYGS = CStr(dr.Cells(6).Value)
        km.bSFJY = CStr(dr.Cells(7).Value)
        km.sSLDW = dr.Cells(8).Value

        dr = Nothing
    End Sub

    Private Sub dgKM_CellDoubleClick(ByVal sender As Object, _
             ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
             Handles dgKM.CellDoubleClick
        ' A double-click goes through the same acceptance checks as the OK button.
        btnOK_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Picture rows for the current code, filled by dgKM_CurrentCellChanged and read at row 0 by
    ''' Timer1_Tick.
    ''' </summary>
    Private dsPic As New DataSet

    '****************************
    Private sKeyInput As String
    Private dvKM As New DataView

    Private Sub dgKM_CurrentCellChanged(ByVal sender As Object, _
                ByVal e As System.EventArgs) Handles dgKM.CurrentCellChanged
        ' Cleared first so the previous row's pictures are dropped even when the method returns
        ' early.
        dsPic.Clear()
        If IsNothing(dgKM.DataSource) Or IsNothing(Me.dgKM.CurrentRow) Then
            Return
        End If

        FillKMJG()
        Dim sKMDM As String


        sKMDM = dgKM.CurrentRow.Cells(1).Value
        Dim myRW As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
        Dim s As String
        s = "SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[ProductPic]') AND type in (N'U')"
        ' Pictures are looked up only when a ProductPic user table exists in sys.objects;
        ' otherwise the picture box is hidden.
        If myRW.bExsit(s) Then
            dsPic = myRW.Reader("select * from ProductPic where kmdm='" & sKMDM.Replace("'", "''") & "'")
            ' With no row for the code, it retries with FKF.FKF.getSJKM's result for as long as
            ' the code is longer than 7 characters, so a code of 7 or fewer characters is tried
            ' once.
            While ((dsPic.Tables(0).Rows.Count = 0) And (sKMDM.Length > 7))
                dsPic.Clear()
                sKMDM = FKF.FKF.getSJKM(sKMDM)
                dsPic = myRW.Reader("select * from ProductPic where kmdm='" & sKMDM.Replace("'", "''") & "'")
            End While
            If dsPic.Tables(0).Rows.Count > 0 Then
                ' Calling the tick handler directly shows a picture at once instead of after the
                ' first interval.
                Timer1_Tick(sender, e)
                Timer1.Start()
            Else
                pbSelect.Hide()
                Timer1.Stop()
            End If
        Else
            pbSelect.Hide()
            Timer1.Stop()
        End If


    End Sub

    Private Sub dgKM_KeyUp(ByVal sender As Object, _
             ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgKM.KeyUp
        If e.KeyCode = Keys.Enter Then
            btnOK_Click(sender, e)
            Return
        End If
        ' Only letters and digits extend the search; the last character of the key's enum name
        ' gives the character, e.g. Keys.D5 gives "5", Keys.NumPad7 "7", Keys.A "A".
        If (e.KeyCode >= Keys.A And e.KeyCode <= Keys.Z) _
            Or (e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) _
            Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9) Then
            sKeyInput = sKeyInput & e.KeyCode.ToString.Chars(e.KeyCode.ToString.Length - 1)
            ' This raises txtKey_TextChanged, which resets sKeyInput to the box text, filters the
            ' grid and searches once before the search below repeats it.
            txtKey.Text = sKeyInput
            If SetCurrentRow(sKeyInput, 0) = True Then
                lblTS.Visible = False
            Else
                km = Nothing
                lblTS.Visible = True
            End If
        End If

    End Sub

    Private Sub txtKey_KeyUp(ByVal sender As Object, _
             ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtKey.KeyUp
        ' Arrow keys move focus into the grid so the user can step through the filtered rows.
        If e.KeyData = Keys.Down Or e.KeyData = Keys.Up Then
            Me.ActiveControl = dgKM
        End If

    End Sub

    Private Sub txtKey_TextChanged(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles txtKey.TextChanged
        sKeyInput = txtKey.Text
        ' Filtering comes first so the search runs over the rows left visible.
        FilterDGKM(sKeyInput)
        SetCurrentRow(sKeyInput, 0)
    End Sub
    Private Sub FilterDGKM(ByVal sKey As String)
        If sKey = "" Then
            dvKM.RowFilter = ""
        Else
            ' Quotes are doubled for the RowFilter literal; the * on both sides matches the key
            ' anywhere in each field.
            Dim sF As String = sKey.Replace("'", "''")
            dvKM.RowFilter = _
                "科目代码 like '*" & sF & "*' or 科目名称 like '*" & sF & "*' " _
                & " or 助记符 like '*" & sF & "*'" _
                & " or 科目全称 like '*" & sF & "*'"
        End If
        dgKM.DataSource = dvKM

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' No code in km keeps the form open; with bMJKM set, the code must also pass
        ' FKF.FKF.isMJKM. Close is always called, and FormClosing cancels it when bClose is False.
        If IsNothing(km.sKMDM) Then
            bClose = False
        ElseIf bMJKM Then
            If FKF.FKF.isMJKM(km.sKMDM) Then
                bClose = True
            Else
                bClose = False
            End If
        Else
            bClose = True
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Clearing myKM tells the caller nothing was chosen; bClose lets the close through.
        myKM = Nothing
        bClose = True
        Me.Close()

    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' The new-account form gets this form's condition as an extra " and (...)" clause; if it
        ' has already set DialogResult to No while being constructed, it is not shown.
        Dim f As New KMDM("yfKTZwh2PdEl/TAigXkNkpcbd0SxqISxvel5H7WUEq4Cc1l9fG542o5u5lwzYdpn2zn3Noz0HsL/4KP0yGKCkvZbfaNdVRlZZcCWdcxOCdfAlN+AcaSmxxakPXHCvsnqOA/SilwQkas+GlwVeOCosCG8fgiQOOSnkXdCycMYoPq7bJCrd1SNt5aGdGSa+Enu5nOYNDvOSK9BQ17556yp6oijLEWC1aci/LCVJScSXdRNTICRr1qjNCjzroGwkHI82TxeUVSLe6ZUo4KaIwKyL2ST3Ra1AJ82S4Z5D1+FsVFgzEpgs/chLDrX68k8M0HsseKm9CxhzfwpOVrHzxynggfwTosMlZYHOniYVTpWkFnRVp/8ICohthbs/EATlfXxzoER3uavf4vck8n+17qto4c7OtuauYi7PpYpMKPsb5Kla4UybARwhFZGTRJbC53ecbQjLQxT41JFuOlWYSIX6KXZLTsB9pKp00HOK3jK0tzC70NALfjI1/E1/E8WqEWUOrBB4apsgGoueGnkRagLGd62urjeEVOmgnouXotyhYH0zFq7UEHeTa46qbnF6LvJ0id8Esqek/KOFoe4BIugOmhKOvg45sDr7F7BwBGBJqt4CjdJVapNIqAjTzI468XoyfzKPu2I88s9YEC4jU9HIHWcMVeAntpN8RkCClBf5ao=", " and (" & scase & ")")
        If f.DialogResult = Windows.Forms.DialogResult.No Then Return
        f.ShowDialog()
        ' The grid is queried again so an added account appears; FillKM resets RowFilter, so the
        ' txtKey filter no longer applies.
        FillKM()
        Me.ActiveControl = btnOK

    End Sub

    ''' <summary>
    ''' sTiaoJian must be a valid SQL condition, because FillKM places it straight after WHERE;
    ''' XSFMJKM defaults to listing every matching row.
    ''' </summary>
    Sub New(ByVal sTiaoJian As String, ByVal MJKM As Boolean, Optional ByVal XSFMJKM As Boolean = True)

        ' 此调用是设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        scase = sTiaoJian
        bMJKM = MJKM
        Me.bXSFMJKM = XSFMJKM
    End Sub

    Private Sub btnFindNext_Click(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles btnFindNext.Click
        ' A key that filters out every row leaves no current row, and nothing to search.
        If txtKey.Text = "" OrElse dgKM.CurrentRow Is Nothing Then Return
        ' The search resumes below the current row; on no match, Yes restarts it from row 0, while
        ' No or Cancel leave km cleared by SetCurrentRow.
        If SetCurrentRow(txtKey.Text, dgKM.CurrentRow.Index + 1) = False Then
            If MessageBox.Show("已搜索到最后，是否重新从头开始搜素？", My.Application.Info.Title, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then
                SetCurrentRow(txtKey.Text, 0)
            End If
        End If
        Me.ActiveControl = btnOK
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, _
             ByVal e As System.EventArgs) Handles btnClear.Click
        ' Clearing the box raises TextChanged, which removes the filter; the empty key makes
        ' SetCurrentRow return at once, so km is cleared explicitly next.
        txtKey.Clear()
        km = Nothing
        Me.ActiveControl = txtKey
        txtKey.Focus()
    End Sub

    '****************************
    Private iT As Integer = 0
    ''' <summary>
    ''' Each tick shows one picture named in columns ZT1 to ZT5 of the first ProductPic row, loaded
    ''' from the ProductPic folder under the application directory; any exception, such as a missing
    ''' file, stops the timer.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\ProductPic") Then
            Try
                ' Starting from 0, the formula yields 2, 4, 1, 3, 5 and then repeats, so the
                ' columns are visited in that order.
                iT = (iT + 1) Mod 5 + 1
                If dsPic.Tables(0).Rows(0).Item("ZT" & iT.ToString).ToString <> "" Then
                    ' The stored paths use ""; GDI+ under Mono opens a path as given, so they
                    ' become the system's separator (no change on Windows).
                    pbSelect.Image = _
                       System.Drawing.Image.FromFile((My.Application.Info.DirectoryPath & "\ProductPic\" & dsPic.Tables(0).Rows(0).Item("ZT" & iT.ToString).ToString).Replace("\", IO.Path.DirectorySeparatorChar))
                    pbSelect.Show()
                Else
                    ' When the chosen column is empty, ZT1 is shown if set, and iT returns to 0 so
                    ' the next tick starts again at ZT2.
                    iT = 1
                    If dsPic.Tables(0).Rows(0).Item("ZT" & iT.ToString).ToString <> "" Then
                        pbSelect.Image = _
                           System.Drawing.Image.FromFile((My.Application.Info.DirectoryPath & "\ProductPic\" & dsPic.Tables(0).Rows(0).Item("ZT" & iT.ToString).ToString).Replace("\", IO.Path.DirectorySeparatorChar))
                        pbSelect.Show()
                    End If

                    iT = 0
                End If

            Catch ex As Exception
                Timer1.Stop()
            End Try

        Else
            ' A missing folder is created and nothing is shown on this tick; later ticks look in
            ' the new folder.
            System.IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\ProductPic")
        End If

    End Sub

End Class
