' Rewrites the voucher rows of a business record from the current function's voucher templates,
' and handles the form's toolbar actions for finding, adding, changing, deleting and browsing
' documents. UpdatePZ reads the GN_PZ template rows and the Jibencaozuo record, builds one UPDATE
' per template and runs it on mdbOpen's shared command. The handlers share form state (sBianHao,
' iWorkState, iGongnengID, NianFen, YueFen). Lookups fill the combo boxes, a chosen number is
' loaded with FillDG, the visible grid is refreshed through dgvKuCun_CellEnter, and the toolbar
' mode is set by WorkStateChange.
Imports MDBReadWrite
Imports FKG.myselfG
Imports FKF.FKF

Partial Public Class LANNEREN
    Inherits System.Windows.Forms.Form

#Region "自定义函数和程序"
    ''' <summary>
    ''' Turns the value into text and doubles every single quote so it can sit inside a '...' SQL
    ''' literal; for example a'b becomes a''b.
    ''' </summary>
    Private Shared Function SqlLiteral(ByVal value As Object) As String
        Return Replace(Convert.ToString(value), "'", "''")
    End Function
    ''' <summary>
    ''' Returns True when every template's UPDATE ran, and also when there are no templates. Returns
    ''' False at the first UPDATE that throws, and updates already run are not undone here.
    ''' </summary>
    Private Function UpdatePZ(ByVal iJiBenCaoZuoID As String) As Boolean
        Dim PZset As DataSet
        '开始更新凭证操作
        Dim PZset1 As New DataSet
        ' GN_PZ rows for the current function are the templates: each field cell holds either ""
        ' or the name of a Jibencaozuo column to copy from.
        mdbOpen.oleCommand.CommandText = "select GN_PZ.* from GN_PZ,GongnengShu where GN_PZ.GNSID=GongNengShu.ID and GongNengShu.ID=" & iGongnengID
        mdbOpen.oleDataAdapter.Fill(PZset1)

        PZset = New DataSet
        ' Only row 0 of this result is read, so the id must match at least one record; the lookups
        ' that index it sit outside the Try and throw instead of returning False.
        mdbOpen.oleCommand.CommandText = "select * from Jibencaozuo where " & _
                                          "A_ID ='" & Replace(iJiBenCaoZuoID, "'", "''") & "'"
        mdbOpen.oleDataAdapter.Fill(PZset)

        Dim Update_Str As String
        '更新该笔经济业务中的所有凭证记录的信息
        For i = 0 To PZset1.Tables(0).Rows.Count - 1
            Dim PZRow As DataRow = PZset1.Tables(0).Rows(i)
            '写凭证主要部分

            '写日期
            If PZRow("日期") = "" Then
                Update_Str = "日期= '" & tNow & "'"
            Else
                Update_Str = "日期= '" & SqlLiteral(PZset.Tables(0).Rows(0).Item(PZset1.Tables(0).Rows(i).Item("日期"))) & "'"
            End If

            '写摘要
            If PZRow("摘要") = "" Then
                Update_Str = Update_Str & ",摘要=''"
            Else
                Update_Str = Update_Str & ",摘要='" & SqlLiteral(PZset.Tables(0).Rows(0).Item(PZset1.Tables(0).Rows(i).Item("摘要"))) & "'"
            End If

            '写科目
            If PZRow("科目") = "" Then
                Update_Str = Update_Str & ",科目=''"
            Else
                ' Account fields are not copied raw: the record's value goes through getKMDMfromQM
                ' with a space argument before being quoted.
                Update_Str = Update_Str & ",科目='" & SqlLiteral(getKMDMfromQM(PZset.Tables(0).Rows(0).Item(PZset1.Tables(0).Rows(i).Item("科目")), " ")) & "'"
            End If

            '写对应科目'
            If PZRow("对应科目") = "" Then
                Update_Str = Update_Str & ",对应科目=''"
            Else
                Update_Str = Update_Str & ",对应科目='" & SqlLiteral(getKMDMfromQM(PZset.Tables(0).Rows(0).Item(PZset1.Tables(0).Rows(i).Item("对应科目")), " ")) & "'"
            End If
            '写借方数量
            If PZRow("借方数量") = "" Then
                Update_Str = Update_Str & ",借方数量=0"
            Else
                Update_Str = Update_Str & ",借方数量='" & SqlLiteral(PZset.Tables(0).Rows(0).Item(PZset1.Tables(0).Rows(i).Item("借方数量"))) & "'"
            End If
            '写借方单位
            If PZRow("借方单位") = "" Then
                Update_Str = Update_Str & ",借方单位=''"
            Else
                Update_Str = Update_Str & ",借方单位='" & SqlLiteral(PZset.Tables(0).Rows(0).Item(PZset1.Tables(0).Rows(i).Item("借方单位"))) & "'"
            End If

            '写借方单价
            If PZRow("借方单价") = "" Then
                Update_Str = Update_Str & ",借方单价=0"
            Else
                Update_Str = Update_Str & ",借方单价='" & SqlLiteral(PZset.Tables(0).Rows(0).Item(PZset1.Tables(0).Rows(i).Item("借方单价"))) & "'"
            End If

            '写借方金额
            If PZRow("借方金额") = "" Then
                Update_Str = Update_Str & ",借方金额=0.00"
            Else
                ' Amounts are converted to Decimal and rounded to two places with Math.Round's
                ' default to-even rule, so 12.345 becomes 12.34 and 12.355 becomes 12.36; a
                ' non-numeric value makes CDec throw here.
                Update_Str = Update_Str & ",借方金额='" & Math.Round(CDec(PZset.Tables(0).Rows(0).Item(PZset1.Tables(0).Rows(i).Item("借方金额"))), 2) & "'"
            End If

            '写贷方数量
            If PZRow("贷方数量") = "" Then
                Update_Str = Update_Str & ",贷方数量=0"
            Else
                Update_Str = Update_Str & ",贷方数量='" & SqlLiteral(PZset.Tables(0).Rows(0).Item(PZset1.Tables(0).Rows(i).Item("贷方数量"))) & "'"
            End If
            '写贷方单位
            If PZRow("贷方单位") = "" Then
                Update_Str = Update_Str & ",贷方单位=''"
            Else
                Update_Str = Update_Str & ",贷方单位='" & SqlLiteral(PZset.Tables(0).Rows(0).Item(PZset1.Tables(0).Rows(i).Item("贷方单位"))) & "'"
            End If


            '写贷方单价
            If PZRow("贷方单价") = "" Then
                Update_Str = Update_Str & ",贷方单价=0"
            Else
                Update_Str = Update_Str & ",贷方单价='" & SqlLiteral(PZset.Tables(0).Rows(0).Item(PZset1.Tables(0).Rows(i).Item("贷方单价"))) & "'"
            End If
            '写贷方金额
            If PZRow("贷方金额") = "" Then
                Update_Str = Update_Str & ",贷方金额=0"
            Else
                Update_Str = Update_Str & ",贷方金额='" & Math.Round(CDec(PZset.Tables(0).Rows(0).Item(PZset1.Tables(0).Rows(i).Item("贷方金额"))), 2) & "'"
            End If

            '***********************************************
            '写仓库
            '***********************************************
            If PZRow("仓库") = "" Then
                Update_Str = Update_Str & ",仓库=0"
            Else
                Update_Str = Update_Str & ",仓库='" & SqlLiteral(PZset.Tables(0).Rows(0).Item(PZset1.Tables(0).Rows(i).Item("仓库"))) & "'"
            End If

            '写经手人
            If PZRow("经手人") = "" Then
                Update_Str = Update_Str & ",经手人=''"
            Else
                Update_Str = Update_Str & ",经手人='" & SqlLiteral(PZset.Tables(0).Rows(0).Item(PZset1.Tables(0).Rows(i).Item("经手人"))) & "'"
            End If


            '写备用1
            If PZRow("备用1") = "" Then
                Update_Str = Update_Str & ",备用1=''"
            Else
                Update_Str = Update_Str & ",备用1='" & SqlLiteral(PZset.Tables(0).Rows(0).Item(PZset1.Tables(0).Rows(i).Item("备用1"))) & "'"
            End If

            '写备用2
            If PZRow("备用2") = "" Then
                Update_Str = Update_Str & ",备用2=''"
            Else
                Update_Str = Update_Str & ",备用2='" & SqlLiteral(PZset.Tables(0).Rows(0).Item(PZset1.Tables(0).Rows(i).Item("备用2"))) & "'"
            End If
            '写备用3
            If PZRow("备用3") = "" Then
                Update_Str = Update_Str & ",备用3=''"
            Else
                Update_Str = Update_Str & ",备用3='" & SqlLiteral(PZset.Tables(0).Rows(0).Item(PZset1.Tables(0).Rows(i).Item("备用3"))) & "'"
            End If
            '写备用4
            If PZRow("备用4") = "" Then
                Update_Str = Update_Str & ",备用4=''"
            Else
                Update_Str = Update_Str & ",备用4='" & SqlLiteral(PZset.Tables(0).Rows(0).Item(PZset1.Tables(0).Rows(i).Item("备用4"))) & "'"
            End If

            '写备用5
            If PZRow("备用5") = "" Then
                Update_Str = Update_Str & ",备用5=''"
            Else
                Update_Str = Update_Str & ",备用5='" & SqlLiteral(PZset.Tables(0).Rows(0).Item(PZset1.Tables(0).Rows(i).Item("备用5"))) & "'"
            End If
            '写修改时间
            Update_Str = Update_Str & ",修改时间='" & tNow & "'"

            '写修改人
            Update_Str = Update_Str & ",修改人='" & SqlLiteral(YongHu) & "'"

            Dim tStrPZ As String
            Dim tStrGongshi As String
            tStrPZ = Update_Str
            PZRow = Nothing
            ' The WHERE part limits the update to voucher rows of this record (A_JBID).
            Update_Str = "A_JBID = '" & Replace(iJiBenCaoZuoID, "'", "''") & "'"
            ' Rows are matched by 行数 modulo the template count N: template i takes rows whose 行数 %
            ' N equals i+1.
            tStrGongshi = " (行数 % " & PZset1.Tables(0).Rows.Count & "= " & i + 1 & ")"
            ' Every pass also hits rows with 行数 % N = 0, so those end with the last pass's values.
            ' Trace N = 3: pass 0 updates 行数 1, 4 and 3, 6; pass 1 updates 2, 5 and 3, 6; pass 2
            ' has no remainder 3, so only 3, 6.
            Dim strGongshiJCZ As String = " (行数 % " & PZset1.Tables(0).Rows.Count & "= 0 )"
            Update_Str = "Update PZ set " & tStrPZ & " where  " & Update_Str & " and (" & tStrGongshi & " or " & strGongshiJCZ & ")"


            ' The command object is shared, so this text replaces the SELECT text used above.
            mdbOpen.oleCommand.CommandText = Update_Str
            ' Only execution is guarded; returning inside the loop skips the remaining templates.
            Try
                mdbOpen.oleCommand.ExecuteNonQuery()
            Catch ex As Exception
                Return False
            End Try
        Next

        '更新凭证完毕。

        Return True
    End Function
#End Region

#Region "窗体控件事件程序"

    ''' <summary>
    ''' Loads the document whose number is typed or chosen in cbFBianHao.
    ''' </summary>
    Private Sub 显示_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 显示.Click
        If cbFBianHao.Text = "" Then Exit Sub
        FillDG(cbFBianHao.Text)
        ' The index is copied rather than the text, so BHList must hold the same numbers in the
        ' same order as cbFBianHao for the selection to match.
        BHList.SelectedIndex = cbFBianHao.SelectedIndex
        ' Previous/first are turned off only at index 0, and next/last only at the last index; a
        ' typed number not in the list has index -1, which enables previous/first.
        If cbFBianHao.SelectedIndex = 0 Then
            上单.Enabled = False
            首单.Enabled = False
        Else
            上单.Enabled = True
            首单.Enabled = True
        End If

        If cbFBianHao.SelectedIndex = cbFBianHao.Items.Count - 1 Then
            下单.Enabled = False
            尾单.Enabled = False
        Else
            下单.Enabled = True
            尾单.Enabled = True
        End If

        sBianHao = cbFBianHao.Text
        ' Only the first visible grid, checked in the order dgvKuCun, dgvGongZi, dgvPZ, is
        ' refreshed; each goes to dgvKuCun_CellEnter as sender with no event args.
        If dgvKuCun.Visible Then
            dgvKuCun_CellEnter(dgvKuCun, Nothing)
        ElseIf dgvGongZi.Visible Then
            dgvKuCun_CellEnter(dgvGongZi, Nothing)
        ElseIf dgvPZ.Visible Then
            dgvKuCun_CellEnter(dgvPZ, Nothing)
        End If

        ' State 9 is passed to WorkStateChange after loading, as in the other browse actions.
        iWorkState = 9
        WorkStateChange(iWorkState)


    End Sub


    ''' <summary>
    ''' Refills the list each time the box gets focus: distinct numbers for this function, year and
    ''' month, excluding rows marked 删除, sorted by number.
    ''' </summary>
    Private Sub cbFBianHao_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles cbFBianHao.Enter
        cbFBianHao.Text = ""
        Dim Bianhaoset As DataSet
        Dim strSQL As String
        Dim asasRObj As MDBReadWrite.MDBReadWrite
        ' Reads through a separate MDBReadWrite on asasR, not through mdbOpen.
        asasRObj = New MDBReadWrite.MDBReadWrite(asasR)
        strSQL = "select DISTINCT  Bianhao from jibencaozuo where A_GNSID=" & iGongnengID & _
                  " and nian=" & NianFen & " and Yue=" & YueFen & " and 删除='false' order by bianhao"
        Bianhaoset = asasRObj.Reader(strSQL)
        cbFBianHao.ComboBox.DataSource = Bianhaoset.Tables(0)
        cbFBianHao.ComboBox.ValueMember = Bianhaoset.Tables(0).Columns(0).ColumnName
        cbFBianHao.ComboBox.DisplayMember = Bianhaoset.Tables(0).Columns(0).ColumnName
    End Sub

    ''' <summary>
    ''' 根据提供的凭证号显示该凭证的业务
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub 显示凭证_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 显示凭证.Click
        Dim strPingZhengZi As String
        Dim strPingZhengH As String
        If cbFPZHao.Text = "" Then Exit Sub
        Dim asasRObj As MDBReadWrite.MDBReadWrite
        asasRObj = New MDBReadWrite.MDBReadWrite(asasR)
        ' The text is expected as word, four spaces, number, as built by cbFPZHao_Enter; the
        ' spaces are collapsed to one before splitting, e.g. "记    12" gives "记" and "12". Text
        ' without a space has no element 1, and indexing it throws.
        Dim strarray As String() = Split(cbFPZHao.Text.Replace("    ", " "), " ")
        strPingZhengZi = strarray(0)
        strPingZhengH = strarray(1)

        ' Val turns the number text into a number (Val("12") = 12; non-numeric text gives 0); top
        ' 1 takes one matching record, and Rows(0) throws if none is found in this year and month.
        sBianHao = asasRObj.Reader("select top 1 Bianhao from jibencaozuo where pingzhengzi='" & Replace(strPingZhengZi, "'", "''") & _
                                    "' and Pingzhenghao=" & Val(strPingZhengH) & " and  nian=" & NianFen & _
                                    " and Yue=" & YueFen).Tables(0).Rows(0).Item(0).ToString
        FillDG(sBianHao)
        If dgvKuCun.Visible Then
            dgvKuCun_CellEnter(dgvKuCun, Nothing)
        ElseIf dgvGongZi.Visible Then
            dgvKuCun_CellEnter(dgvGongZi, Nothing)
        ElseIf dgvPZ.Visible Then
            dgvKuCun_CellEnter(dgvPZ, Nothing)
        End If
        iWorkState = 9
        WorkStateChange(iWorkState)
    End Sub

    Private Sub cbFPZHao_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles cbFPZHao.Enter
        cbFPZHao.Text = ""
        Dim PZHset As DataSet
        Dim strSQL As String
        Dim asasRObj As MDBReadWrite.MDBReadWrite
        asasRObj = New MDBReadWrite.MDBReadWrite(asasR)
        ' & is the database's string join, producing "word    number" items that 显示凭证_Click splits
        ' again; only records with PingZhengHao above 0 are listed, unsorted.
        strSQL = "select DISTINCT   pingzhengzi & ""    "" & pingzhenghao  from jibencaozuo where A_GNSID=" & _
                               iGongnengID & " and nian=" & NianFen & " and   Yue=" & _
                               YueFen & " and PingZhengHao>0 and 删除='false'"
        PZHset = asasRObj.Reader(strSQL)
        cbFPZHao.ComboBox.DataSource = PZHset.Tables(0)
        cbFPZHao.ComboBox.ValueMember = PZHset.Tables(0).Columns(0).ColumnName
        cbFPZHao.ComboBox.DisplayMember = PZHset.Tables(0).Columns(0).ColumnName
    End Sub

    ''' <summary>
    ''' Starts a new document: clears inputs via HuanYuan(True), takes a new number from AutoBianHao
    ''' and locks it, then recomputes the formulas tied to the number field.
    ''' </summary>
    Private Sub 新增单证_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 新增单证.Click
        Call HuanYuan(True)
        BianHao.Text = AutoBianHao(BianHao.FKShuXing.Zhi)
        sBianHao = BianHao.Text
        BianHao.ReadOnly = True
        RefreshGongShi(BianHao.Name)
        ' getMaxPzHao sets IMaxPZHao for the voucher word in PingZhengZi, and the new voucher
        ' number is one above it, e.g. max 17 gives 18.
        Call getMaxPzHao(PingZhengZi.Text)
        PingZhengHao.Text = IMaxPZHao + 1
        PingZhengHao.ReadOnly = True
        iWorkState = 0
        WorkStateChange(iWorkState)
        FillDG("-1")
        ' The new document is not in BHList yet, so next/last are off, previous/first depend on
        ' whether any saved number is listed, and the list selection is cleared.
        If BHList.Items.Count > 0 Then
            上单.Enabled = True
            首单.Enabled = True
        Else
            上单.Enabled = False
            首单.Enabled = False
        End If
        下单.Enabled = False
        尾单.Enabled = False
        tssZhuangtai.Text = "就绪"
        BHList.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Adds a row to the current document: HuanYuan gets False instead of True, and the number is
    ''' restored from sBianHao rather than generated.
    ''' </summary>
    Private Sub 新增记录_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 新增记录.Click
        Call HuanYuan(False)
        BianHao.Text = sBianHao
        BianHao.ReadOnly = True
        PingZhengHao.ReadOnly = True
        iWorkState = 1
        WorkStateChange(iWorkState)
    End Sub

    ''' <summary>
    ''' Only switches the mode; WorkStateChange decides what becomes editable.
    ''' </summary>
    Private Sub 修改记录_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 修改记录.Click
        iWorkState = 2
        WorkStateChange(iWorkState)
    End Sub

    Private Sub 删除记录_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 删除记录.Click
        ' Before deleting, the YHZhuangTai session row must still match this user, machine name
        ' and login time; if it is gone, the connection is closed and the form closes with
        ' DialogResult Abort.
        If MsgBox("请确认删除选定记录!", MsgBoxStyle.YesNo, "提示") = MsgBoxResult.Yes Then
            Dim mdbYHZTCompObj As MDBReadWrite.MDBReadWrite
            mdbYHZTCompObj = New MDBReadWrite.MDBReadWrite(asasR)
            Dim yhztcompset As DataSet
            yhztcompset = New DataSet
            yhztcompset = mdbYHZTCompObj.Reader("select * from YHZhuangTai where YongHuName='" & Replace(YongHu, "'", "''") & _
                                                "' and YHMAC='" & Replace(My.Computer.Name, "'", "''") & "' and LoginTime='" & Replace(dLogin, "'", "''") & "'")
            If yhztcompset.Tables(0).Rows.Count = 0 Then
                MsgBox("该用户已经在其他地方登录，你已被迫注销，若要继续进行操作，请重新登录！", MsgBoxStyle.Information, "提示")
                Me.mdbOpen.oleConnect.Close()
                Me.DialogResult = System.Windows.Forms.DialogResult.Abort
                Me.Close()
                Exit Sub
            End If
            ' iWorkState is set to 3 before CancelSave(iJiBenID) runs but is not passed to
            ' WorkStateChange; after the reload the mode goes back to 9.
            iWorkState = 3
            CancelSave(iJiBenID)
            FillDG(sBianHao)
            iWorkState = 9
            WorkStateChange(iWorkState)
            If dgvKuCun.Visible Then
                dgvKuCun_CellEnter(dgvKuCun, Nothing)
            ElseIf dgvGongZi.Visible Then
                dgvKuCun_CellEnter(dgvGongZi, Nothing)
            ElseIf dgvPZ.Visible Then
                dgvKuCun_CellEnter(dgvPZ, Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Goes to the first document in BHList; next/last need at least two entries. Buttons are set
    ''' before the empty check, so with no entries all four stay off and nothing loads.
    ''' </summary>
    Private Sub 首单_Click(ByVal sender As Object, ByVal e As EventArgs) Handles 首单.Click
        iWorkState = 9
        WorkStateChange(iWorkState)
        If BHList.Items.Count > 1 Then
            下单.Enabled = True
            尾单.Enabled = True
        Else
            下单.Enabled = False
            尾单.Enabled = False
        End If
        上单.Enabled = False
        首单.Enabled = False
        If BHList.Items.Count = 0 Then Exit Sub
        BHList.SelectedIndex = 0
        ' sBianHao is taken from the selected item's text, so later saves and reloads use this
        ' number.
        sBianHao = BHList.SelectedItem.ToString
        FillDG(sBianHao)
        If dgvKuCun.Visible Then
            dgvKuCun_CellEnter(dgvKuCun, Nothing)
        ElseIf dgvGongZi.Visible Then
            dgvKuCun_CellEnter(dgvGongZi, Nothing)
        ElseIf dgvPZ.Visible Then
            dgvKuCun_CellEnter(dgvPZ, Nothing)
        End If
    End Sub

#End Region

End Class
