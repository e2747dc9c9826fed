' Saves the account entered on the KMDM form, either inserting a new KMDM row when iWorkState is 1
' or updating the existing row for the same code and year when it is 2. A click first checks the
' code field, the row count for some sBanBen values, the user's rights through sXSCase and, when
' adding, a duplicate name. When the new code sits under a parent that already has data this year,
' the parent's entries, stock, wage and voucher rows are repointed and its balance rows copied to
' the new code once the insert succeeds. Every query is filtered by FKG.myselfG.NianFen, and after
' a successful write FillKM reloads the grid and GetRowIndex finds the saved code's row so it can
' be selected again.
Imports MDBReadWrite
Partial Public Class KMDM
    Inherits System.Windows.Forms.Form
    ' 1xinzeng,2xiuggai,3

    Private Sub SaveKM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveKM.Click
        ' Only an empty code is refused here, whatever the message says about format; the code's
        ' shape is not checked on this path.
        If Me.txtKMDM.Text = "" Then
            MsgBox("您输入的科目代码格式不正确，请检查！", MsgBoxStyle.Information, "科目代码格式不正确")
            Exit Sub
        End If
        ' The button stays disabled while the save runs; the permission, duplicate-name and
        ' transfer refusals below turn it back on before returning.
        Me.SaveKM.Enabled = False
        Dim myData As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        Dim KMXX() As String = New String(10) {}
        Dim sSJKMDM As String
        Dim sql As String
        ' The two listed sBanBen values skip the check entirely, and any other value limits how
        ' many KMDM rows may exist before saving stops.
        Select Case FKG.myselfG.sBanBen
            Case "开发版"
            Case "正式版"
            Case Else
                Dim lKMSL As Integer
                ' Rnd() is in [0, 1), so Int(Rnd() * 10) is 0 to 9 and the limit is 200 to 209;
                ' with Rnd() = 0.37 it is Int(3.7) + 200 = 203, and a table of 204 rows ends the
                ' click silently.
                lKMSL = Int(Rnd() * 10) + 200
                If myData.Reader("select count(*) from KMDM ").Tables(0).Rows(0).Item(0) > lKMSL Then
                    Exit Sub
                End If

        End Select

        ' An empty sXSCase places no restriction on which codes this user may add or change.
        If Me.sXSCase <> "" Then
            ' A YongHuJiBie of 4 or more skips the prefix test, so those users may save any code.
            If myData.Reader("select YongHuJiBie from YongHu where YongHuID=" & FKG.myselfG.YongHuID).Tables(0).Rows(0).Item(0) >= 4 Then
            Else
                ' The prefix length is the first character of sKMJS, converted to a number. With
                ' "4", code 100201 is checked as 1002. A code shorter than that length is
                ' refused.
                If Me.txtKMDM.Text.Length >= CInt(FKG.myselfG.sKMJS.Substring(0, 1)) AndAlso Me.sXSCase.Contains(Me.txtKMDM.Text.Substring(0, FKG.myselfG.sKMJS.Substring(0, 1))) Then
                Else
                    ' Reached when the code is shorter than the prefix length or its prefix is not
                    ' in sXSCase.
                    MsgBox("你无权增加该科目！", MsgBoxStyle.Information, "提示")
                    Me.SaveKM.Enabled = True
                    Exit Sub
                End If
            End If
        End If
        ' When adding, the name check covers every code in the current year; names may repeat
        ' across years.
        If iWorkState = 1 Then '增加
            Dim lKM As DataTable
            lKM = myData.Reader("select KMDM from KMDM where KMMC='" & Replace(Me.txtKMMC.Text, "'", "''") & "' and Nian=" & FKG.myselfG.NianFen).Tables(0)

            ' Anything but Yes, including Cancel, stops the save; Yes keeps the duplicate. The
            ' dialog title shows the first existing code with that name.
            If lKM.Rows.Count > 0 Then
                If MsgBox("当前科目名称已经存在，是否要加入相同的科目名称！", MsgBoxStyle.YesNoCancel, lKM.Rows(0).Item(0)) <> MsgBoxResult.Yes Then
                    Me.SaveKM.Enabled = True
                    Exit Sub
                End If
            End If

        End If

        ' Only indices 1 to 9 of KMXX are filled, and the insert and update statements read them
        ' by these positions; index 0 and 10 stay Nothing.
        KMXX(1) = Me.txtKMDM.Text       '科目代码
        KMXX(2) = Me.txtKMMC.Text
        KMXX(3) = Me.txtKMQM.Text       '科目全名
        KMXX(4) = Me.txtZJF.Text        '助记符
        KMXX(5) = Me.txtDanWei.Text     '计量单位
        ' If none of the five category buttons is checked, KMXX(6) stays Nothing and FKString
        ' receives Nothing for KMLB; when several are checked, the later test wins.
        If Me.RadioButton1.Checked = True Then
            KMXX(6) = "1" '科目类别
        End If
        If Me.RadioButton2.Checked = True Then
            KMXX(6) = "2" '科目类别
        End If
        If Me.RadioButton3.Checked = True Then
            KMXX(6) = "3" '科目类别
        End If
        If Me.RadioButton4.Checked = True Then
            KMXX(6) = "4" '科目类别
        End If
        If Me.RadioButton5.Checked = True Then
            KMXX(6) = "5" '科目类别
        End If
        ' The direction value goes to ZYGS through KMXX(7), and stays Nothing if neither button is
        ' checked.
        If Me.RadioButton6.Checked = True Then
            KMXX(7) = "6" '方向
        End If
        If Me.RadioButton7.Checked = True Then
            KMXX(7) = "7" '方向
        End If

        ' SFJY holds the text y or n, not a Boolean.
        If Me.cbJinYong.Checked = True Then
            KMXX(8) = "y"       'SFJY 是否禁用
        Else
            KMXX(8) = "n"       'SFJY 是否禁用
        End If
        ' This value is written to the wbdw column by both the insert and the updates.
        KMXX(9) = Me.txtKMBM.Text   '科目编号

        Select Case iWorkState
            Case 1
                ' The parent code from getSJKM is needed twice: to decide whether the parent has
                ' data this year, and as the source of every transfer below.
                sSJKMDM = FKF.FKF.getSJKM(Me.txtKMDM.Text)
                ' Both codes are written into literal SQL, so single quotes are doubled here once
                ' and reused in all later statements.
                Dim sSJKMDMSql As String = Replace(sSJKMDM, "'", "''")
                Dim sKMDMSql As String = Replace(KMXX(1), "'", "''")
                Dim bZhuanRu As Boolean = False
                ' Only a parent for which isMJKM is true is examined; otherwise the insert runs
                ' without any prompt.
                If FKF.FKF.isMJKM(sSJKMDM) Then
                    ' Undeleted entries in jibencaozuo go straight to the prompt. With none, the
                    ' five balance tables are tried in turn, and the first match also leads to the
                    ' prompt. Only when no table has a row for the parent does GoTo skip the
                    ' prompt.
                    If myData.bExsit("select * from jibencaozuo where (JieFangKeMu='" & sSJKMDMSql & "' or DaiFangKeMu='" & sSJKMDMSql & "') and 删除='false' and Nian=" & FKG.myselfG.NianFen) = False Then
                        If myData.bExsit("Select top 1 KMDM from KMYE where KMDM ='" & sSJKMDMSql & "' and Nian=" & FKG.myselfG.NianFen) Then
                        ElseIf myData.bExsit("Select top 1 KMDM from KCYE where KMDM ='" & sSJKMDMSql & "' and Nian=" & FKG.myselfG.NianFen) Then
                        ElseIf myData.bExsit("Select top 1 KMDM from GZYE where KMDM ='" & sSJKMDMSql & "' and Nian=" & FKG.myselfG.NianFen) Then
                        ElseIf myData.bExsit("Select top 1 KMDM from WWYE where KMDM ='" & sSJKMDMSql & "' and Nian=" & FKG.myselfG.NianFen) Then
                        ElseIf myData.bExsit("Select top 1 KMDM from WEIWAIYE where KMDM ='" & sSJKMDMSql & "' and Nian=" & FKG.myselfG.NianFen) Then
                        Else : GoTo TianJiaLiuShui
                        End If
                    End If
                    ' Yes moves the parent's data to the new code once the new KMDM row is
                    ' written, and No returns without adding the sub-account. The updates
                    ' repoint this year's entries, stock, wage and voucher rows in place, so the
                    ' parent keeps none of them.
                    If MsgBox("该科目在当前会计年度已使用，如果增加下级科目将自动将数据转入下级科目！", MsgBoxStyle.YesNo, "提示") = MsgBoxResult.Yes Then
                        ' The flag is acted on only after the KMDM insert succeeds, so a failed
                        ' insert moves no data.
                        bZhuanRu = True
                    Else
                        Me.SaveKM.Enabled = True
                        Exit Sub
                    End If
                End If
' Both the unused-parent jump and the normal flow meet here to build the insert.
TianJiaLiuShui:
                ' The fourteen columns take their values in order. FKString is given a separator
                ' of "," for each field except the last. The four check boxes are concatenated as
                ' Boolean text, so they store 'True' or 'False'.
                sql = "insert into kmdm (KMDM,KMMC,KMQM,ZJF,SLDW,KMLB,ZYGS,SFJY,Nian,HSLBKC,HSLBGZ,HSLBWL,HSLBWW,wbdw) values (" & FKG.myselfG.FKString(KMXX(1), ",") & _
                     FKG.myselfG.FKString(KMXX(2), ",") & _
                     FKG.myselfG.FKString(KMXX(3), ",") & _
                     FKG.myselfG.FKString(KMXX(4), ",") & _
                     FKG.myselfG.FKString(KMXX(5), ",") & _
                     FKG.myselfG.FKString(KMXX(6), ",") & _
                     FKG.myselfG.FKString(KMXX(7), ",") & _
                     FKG.myselfG.FKString(KMXX(8), ",") & _
                     FKG.myselfG.NianFen & ",'" & _
                     Me.CBkc.Checked & "','" & _
                     Me.CBgz.Checked & "','" & _
                     Me.CBwl.Checked & "','" & _
                     Me.CBww.Checked & "'," & _
                     FKG.myselfG.FKString(KMXX(9), "") & _
                     ")"
                ' Every step after this depends on the new row existing; on failure only the error
                ' text from myData is shown.
                If myData.Write(sql) Then
                    If bZhuanRu Then
                        ' Debit and credit sides are updated in two statements, so an entry with
                        ' the parent on both sides has both moved.
                        myData.Write("update JiBenCaoZuo set JieFangKeMu='" & sKMDMSql & "' where JieFangKeMu='" & sSJKMDMSql & "' and Nian=" & FKG.myselfG.NianFen)
                        myData.Write("update JiBenCaoZuo set DaiFangKeMu='" & sKMDMSql & "' where DaiFangKeMu='" & sSJKMDMSql & "' and Nian=" & FKG.myselfG.NianFen)
                        myData.Write("update KuCun set 科目='" & sKMDMSql & "' where 科目='" & sSJKMDMSql & "' and 年份=" & FKG.myselfG.NianFen)
                        myData.Write("update KuCun set 对应科目='" & sKMDMSql & "' where 对应科目='" & sSJKMDMSql & "' and 年份=" & FKG.myselfG.NianFen)
                        myData.Write("update GongZi set 科目='" & sKMDMSql & "' where 科目='" & sSJKMDMSql & "' and 年份=" & FKG.myselfG.NianFen)
                        myData.Write("update GongZi set 对应科目='" & sKMDMSql & "' where 对应科目='" & sSJKMDMSql & "' and 年份=" & FKG.myselfG.NianFen)
                        myData.Write("update PZ set 科目='" & sKMDMSql & "' where 科目='" & sSJKMDMSql & "' and 年份=" & FKG.myselfG.NianFen)
                        myData.Write("update PZ set 对应科目='" & sKMDMSql & "' where 对应科目='" & sSJKMDMSql & "' and 年份=" & FKG.myselfG.NianFen)
                        ' This runs before the copy into KMFZSX below, so copied rows already
                        ' carry the new code wherever the value was the parent code.
                        myData.Write("update KMFZSX set 辅助属性值='" & sKMDMSql & "' where 辅助属性值='" & sSJKMDMSql & "' and Nian=" & FKG.myselfG.NianFen)


                        ' Balance rows are copied, not moved. The parent keeps its KMYE rows for
                        ' the year and the new code gets identical amounts and quantities for all
                        ' thirteen periods on each side.
                        myData.Write("insert into KMYE (KMDM,nian,wbdm,ncjfye,ncjfsl,ncdfye,ncdfsl,jfje1,jfsl1,jfje2,jfsl2,jfje3,jfsl3,jfje4,jfsl4,jfje5,jfsl5,jfje6,jfsl6,jfje7,jfsl7,jfje8,jfsl8,jfje9,jfsl9,jfje10,jfsl10,jfje11,jfsl11,jfje12,jfsl12,jfje13,jfsl13,dfje1,dfsl1,dfje2,dfsl2,dfje3,dfsl3,dfje4,dfsl4,dfje5,dfsl5,dfje6,dfsl6,dfje7,dfsl7,dfje8,dfsl8,dfje9,dfsl9,dfje10,dfsl10,dfje11,dfsl11,dfje12,dfsl12,dfje13,dfsl13) " & _
                                      "select '" & sKMDMSql & "',nian,wbdm,ncjfye,ncjfsl,ncdfye,ncdfsl,jfje1,jfsl1,jfje2,jfsl2,jfje3,jfsl3,jfje4,jfsl4,jfje5,jfsl5,jfje6,jfsl6,jfje7,jfsl7,jfje8,jfsl8,jfje9,jfsl9,jfje10,jfsl10,jfje11,jfsl11,jfje12,jfsl12,jfje13,jfsl13,dfje1,dfsl1,dfje2,dfsl2,dfje3,dfsl3,dfje4,dfsl4,dfje5,dfsl5,dfje6,dfsl6,dfje7,dfsl7,dfje8,dfsl8,dfje9,dfsl9,dfje10,dfsl10,dfje11,dfsl11,dfje12,dfsl12,dfje13,dfsl13 from KMYE where KMDM='" & sSJKMDMSql & "' and Nian=" & FKG.myselfG.NianFen)
                        ' KCYE rows keep CangKuID, so each warehouse row of the parent yields one
                        ' matching row for the new code.
                        myData.Write("insert into KCYE (KMDM,nian,CangKuID,wbdm,ncjfye,ncjfsl,ncdfye,ncdfsl,jfje1,jfsl1,jfje2,jfsl2,jfje3,jfsl3,jfje4,jfsl4,jfje5,jfsl5,jfje6,jfsl6,jfje7,jfsl7,jfje8,jfsl8,jfje9,jfsl9,jfje10,jfsl10,jfje11,jfsl11,jfje12,jfsl12,jfje13,jfsl13,dfje1,dfsl1,dfje2,dfsl2,dfje3,dfsl3,dfje4,dfsl4,dfje5,dfsl5,dfje6,dfsl6,dfje7,dfsl7,dfje8,dfsl8,dfje9,dfsl9,dfje10,dfsl10,dfje11,dfsl11,dfje12,dfsl12,dfje13,dfsl13) " & _
                               "select '" & sKMDMSql & "',nian,CangKuID,wbdm,ncjfye,ncjfsl,ncdfye,ncdfsl,jfje1,jfsl1,jfje2,jfsl2,jfje3,jfsl3,jfje4,jfsl4,jfje5,jfsl5,jfje6,jfsl6,jfje7,jfsl7,jfje8,jfsl8,jfje9,jfsl9,jfje10,jfsl10,jfje11,jfsl11,jfje12,jfsl12,jfje13,jfsl13,dfje1,dfsl1,dfje2,dfsl2,dfje3,dfsl3,dfje4,dfsl4,dfje5,dfsl5,dfje6,dfsl6,dfje7,dfsl7,dfje8,dfsl8,dfje9,dfsl9,dfje10,dfsl10,dfje11,dfsl11,dfje12,dfsl12,dfje13,dfsl13 from KCYE where KMDM='" & sSJKMDMSql & "' and Nian=" & FKG.myselfG.NianFen)
                        myData.Write("insert into GZYE (KMDM,nian,wbdm,ncjfye,ncjfsl,ncdfye,ncdfsl,jfje1,jfsl1,jfje2,jfsl2,jfje3,jfsl3,jfje4,jfsl4,jfje5,jfsl5,jfje6,jfsl6,jfje7,jfsl7,jfje8,jfsl8,jfje9,jfsl9,jfje10,jfsl10,jfje11,jfsl11,jfje12,jfsl12,jfje13,jfsl13,dfje1,dfsl1,dfje2,dfsl2,dfje3,dfsl3,dfje4,dfsl4,dfje5,dfsl5,dfje6,dfsl6,dfje7,dfsl7,dfje8,dfsl8,dfje9,dfsl9,dfje10,dfsl10,dfje11,dfsl11,dfje12,dfsl12,dfje13,dfsl13) " & _
                               "select '" & sKMDMSql & "',nian,wbdm,ncjfye,ncjfsl,ncdfye,ncdfsl,jfje1,jfsl1,jfje2,jfsl2,jfje3,jfsl3,jfje4,jfsl4,jfje5,jfsl5,jfje6,jfsl6,jfje7,jfsl7,jfje8,jfsl8,jfje9,jfsl9,jfje10,jfsl10,jfje11,jfsl11,jfje12,jfsl12,jfje13,jfsl13,dfje1,dfsl1,dfje2,dfsl2,dfje3,dfsl3,dfje4,dfsl4,dfje5,dfsl5,dfje6,dfsl6,dfje7,dfsl7,dfje8,dfsl8,dfje9,dfsl9,dfje10,dfsl10,dfje11,dfsl11,dfje12,dfsl12,dfje13,dfsl13 from GZYE where KMDM='" & sSJKMDMSql & "' and Nian=" & FKG.myselfG.NianFen)
                        myData.Write("insert into WWYE (KMDM,nian,wbdm,ncjfye,ncjfsl,ncdfye,ncdfsl,jfje1,jfsl1,jfje2,jfsl2,jfje3,jfsl3,jfje4,jfsl4,jfje5,jfsl5,jfje6,jfsl6,jfje7,jfsl7,jfje8,jfsl8,jfje9,jfsl9,jfje10,jfsl10,jfje11,jfsl11,jfje12,jfsl12,jfje13,jfsl13,dfje1,dfsl1,dfje2,dfsl2,dfje3,dfsl3,dfje4,dfsl4,dfje5,dfsl5,dfje6,dfsl6,dfje7,dfsl7,dfje8,dfsl8,dfje9,dfsl9,dfje10,dfsl10,dfje11,dfsl11,dfje12,dfsl12,dfje13,dfsl13) " & _
                               "select '" & sKMDMSql & "',nian,wbdm,ncjfye,ncjfsl,ncdfye,ncdfsl,jfje1,jfsl1,jfje2,jfsl2,jfje3,jfsl3,jfje4,jfsl4,jfje5,jfsl5,jfje6,jfsl6,jfje7,jfsl7,jfje8,jfsl8,jfje9,jfsl9,jfje10,jfsl10,jfje11,jfsl11,jfje12,jfsl12,jfje13,jfsl13,dfje1,dfsl1,dfje2,dfsl2,dfje3,dfsl3,dfje4,dfsl4,dfje5,dfsl5,dfje6,dfsl6,dfje7,dfsl7,dfje8,dfsl8,dfje9,dfsl9,dfje10,dfsl10,dfje11,dfsl11,dfje12,dfsl12,dfje13,dfsl13 from WWYE where KMDM='" & sSJKMDMSql & "' and Nian=" & FKG.myselfG.NianFen)
                        ' WeiWaiYE also keeps CangKuID and WWKHDM, copying one row per parent row
                        ' for the year.
                        myData.Write("insert into WeiWaiYE (KMDM,nian,CangKuID,WWKHDM,ncjfye,ncjfsl,ncdfye,ncdfsl,jfje1,jfsl1,jfje2,jfsl2,jfje3,jfsl3,jfje4,jfsl4,jfje5,jfsl5,jfje6,jfsl6,jfje7,jfsl7,jfje8,jfsl8,jfje9,jfsl9,jfje10,jfsl10,jfje11,jfsl11,jfje12,jfsl12,jfje13,jfsl13,dfje1,dfsl1,dfje2,dfsl2,dfje3,dfsl3,dfje4,dfsl4,dfje5,dfsl5,dfje6,dfsl6,dfje7,dfsl7,dfje8,dfsl8,dfje9,dfsl9,dfje10,dfsl10,dfje11,dfsl11,dfje12,dfsl12,dfje13,dfsl13) " & _
                               "select '" & sKMDMSql & "',nian,CangKuID,WWKHDM,ncjfye,ncjfsl,ncdfye,ncdfsl,jfje1,jfsl1,jfje2,jfsl2,jfje3,jfsl3,jfje4,jfsl4,jfje5,jfsl5,jfje6,jfsl6,jfje7,jfsl7,jfje8,jfsl8,jfje9,jfsl9,jfje10,jfsl10,jfje11,jfsl11,jfje12,jfsl12,jfje13,jfsl13,dfje1,dfsl1,dfje2,dfsl2,dfje3,dfsl3,dfje4,dfsl4,dfje5,dfsl5,dfje6,dfsl6,dfje7,dfsl7,dfje8,dfsl8,dfje9,dfsl9,dfje10,dfsl10,dfje11,dfsl11,dfje12,dfsl12,dfje13,dfsl13 from WeiWaiYE where KMDM='" & sSJKMDMSql & "' and Nian=" & FKG.myselfG.NianFen)
                    End If
                    ' This runs after every successful insert, transfer or not, marking the parent
                    ' as having a sub-account for the current year.
                    myData.Write("update KMDM set SFMJ='false' where Nian=" & FKG.myselfG.NianFen & " and KMDM='" & sSJKMDMSql & "'")

                    Dim sNewKMDM As String
                    ' The text is saved now because the auto-add branch overwrites the field
                    ' before the grid is reselected.
                    sNewKMDM = Me.txtKMDM.Text
                    ' The new code inherits every auxiliary attribute name and value the parent
                    ' has in the current year.
                    sql = "Insert into KMFZSX (科目代码,nian,辅助属性名称,辅助属性值) select '" & Replace(sNewKMDM, "'", "''") & "' ,nian,辅助属性名称,辅助属性值 from KMFZSX WHERE 科目代码='" & sSJKMDMSql & "' and nian = " & FKG.myselfG.NianFen
                    myData.Write(sql)
                    ' The grid must be reloaded before GetRowIndex can find the row just inserted.
                    FillKM()
                    If Me.cbAutoADD.Checked Then
                        Me.dgKM.CurrentCell = Me.dgKM.Rows(GetRowIndex(sNewKMDM)).Cells(1)


                        ' CDbl needs numeric text. "100201" becomes 100202 and is stored back as
                        ' "100202"; leading zeros are lost, so "0101" gives "102".
                        Me.txtKMDM.Text = CDbl(sNewKMDM) + 1
                        ' The text box's own validated handler is run for the suggested code, with
                        ' this click's sender and event arguments.
                        txtKMDM_Validated(sender, e)
                        Me.txtKMMC.Clear()

                        ' Focus moves to the name box so the next sub-account can be typed
                        ' straight away.
                        Me.ActiveControl = Me.txtKMMC
                    Else
                        ' Without auto-add the saved code stays in the box with the caret at its
                        ' end.
                        Me.ActiveControl = txtKMDM
                        Me.dgKM.CurrentCell = Me.dgKM.Rows(GetRowIndex(sNewKMDM)).Cells(1)
                        txtKMDM.SelectionStart = txtKMDM.Text.Length
                        txtKMDM.SelectionLength = 0
                    End If

                Else : MsgBox(myData.myExceptionInformation)
                End If
            ' When modifying, the row is found by the typed code and year; the code itself is
            ' never changed.
            Case 2  '修改
                ' Only undeleted entries count as use here; balance tables are not consulted for
                ' modification.
                If myData.bExsit("select * from jibencaozuo where (JieFangKeMu='" & Replace(Me.txtKMDM.Text, "'", "''") & "' or DaiFangKeMu='" & Replace(Me.txtKMDM.Text, "'", "''") & "') and 删除='false' and Nian=" & FKG.myselfG.NianFen) Then
                    ' No skips the update entirely and returns without any message.
                    If MsgBox("该科目在当前会计年度已使用，你是否确定要修改科目！并且不可修改核算类别，否则将会导致数据出错！！！", MsgBoxStyle.YesNo, "提示") = MsgBoxResult.Yes Then
                        ' Yes rewrites the name fields too; No or Cancel builds the second
                        ' statement, which leaves KMMC and KMQM unchanged.
                        If MsgBox("为保证证帐一致性，建议不要修改已使用科目的科目名称，您确定要修改科目名称吗?", MsgBoxStyle.YesNoCancel, "提示") = MsgBoxResult.Yes Then
                            sql = "update kmdm  set KMMC=" + FKG.myselfG.FKString(KMXX(2), ",") + _
                                                   "KMQM=" + FKG.myselfG.FKString(KMXX(3), ",") + _
                                                   "ZJF=" + FKG.myselfG.FKString(KMXX(4), ",") + _
                                                   "SLDW=" + FKG.myselfG.FKString(KMXX(5), ",") + _
                                                   "KMLB=" + FKG.myselfG.FKString(KMXX(6), ",") + _
                                                   "ZYGS=" + FKG.myselfG.FKString(KMXX(7), ",") + _
                                                   "SFJY=" + FKG.myselfG.FKString(KMXX(8), ",") + _
                                                   " HSLBKC='" & _
                                                   Me.CBkc.Checked & "', " & _
                                                   "HSLBGZ='" & _
                                                   Me.CBgz.Checked & "', " & _
                                                   "HSLBWL='" & _
                                                   Me.CBwl.Checked & "', " & _
                                                   "HSLBWW='" & _
                                                   Me.CBww.Checked & _
                                                   "',wbdw=" + FKG.myselfG.FKString(KMXX(9), "")

                            ' The trailing empty separator ends the value list before the WHERE
                            ' clause is appended.
                            sql = sql + " where Nian=" & FKG.myselfG.NianFen & "  and KMDM=" + FKG.myselfG.FKString(KMXX(1), "")
                        Else
                            sql = "update kmdm  set ZJF=" + FKG.myselfG.FKString(KMXX(4), ",") + _
                                                   "SLDW=" + FKG.myselfG.FKString(KMXX(5), ",") + _
                                                   "KMLB=" + FKG.myselfG.FKString(KMXX(6), ",") + _
                                                   "ZYGS=" + FKG.myselfG.FKString(KMXX(7), ",") + _
                                                   "SFJY=" + FKG.myselfG.FKString(KMXX(8), ",") + _
                                                   " HSLBKC='" & _
                                                   Me.CBkc.Checked & "', " & _
                                                   "HSLBGZ='" & _
                                                   Me.CBgz.Checked & "', " & _
                                                   "HSLBWL='" & _
                                                   Me.CBwl.Checked & "', " & _
                                                   "HSLBWW='" & _
                                                   Me.CBww.Checked & _
                                                   "',wbdw=" + FKG.myselfG.FKString(KMXX(9), "")

                            sql = sql + " where Nian=" & FKG.myselfG.NianFen & "  and KMDM=" + FKG.myselfG.FKString(KMXX(1), "")

                        End If
                        ' On success the grid is reloaded and the same code is reselected; on
                        ' failure only the error text is shown.
                        If myData.Write(sql) Then
                            Dim sOldKMDM As String
                            sOldKMDM = Me.txtKMDM.Text
                            FillKM()
                            Me.ActiveControl = txtKMDM

                            Me.dgKM.CurrentCell = Me.dgKM.Rows(GetRowIndex(sOldKMDM)).Cells(1)

                            txtKMDM.SelectionStart = txtKMDM.Text.Length
                            txtKMDM.SelectionLength = 0
                        Else : MsgBox(myData.myExceptionInformation)
                        End If
                    End If
                Else
                    ' An unused account gets every field rewritten with no confirmation.
                    sql = "update kmdm  set KMMC=" + FKG.myselfG.FKString(KMXX(2), ",") + _
                                                   "KMQM=" + FKG.myselfG.FKString(KMXX(3), ",") + _
                                                   "ZJF=" + FKG.myselfG.FKString(KMXX(4), ",") + _
                                                   "SLDW=" + FKG.myselfG.FKString(KMXX(5), ",") + _
                                                   "KMLB=" + FKG.myselfG.FKString(KMXX(6), ",") + _
                                                   "ZYGS=" + FKG.myselfG.FKString(KMXX(7), ",") + _
                                                   "SFJY=" + FKG.myselfG.FKString(KMXX(8), ",") + _
                                                   " HSLBKC='" & _
                                                   Me.CBkc.Checked & "', " & _
                                                   "HSLBGZ='" & _
                                                   Me.CBgz.Checked & "', " & _
                                                   "HSLBWL='" & _
                                                   Me.CBwl.Checked & "', " & _
                                                   "HSLBWW='" & _
                                                   Me.CBww.Checked & _
                                                   "',wbdw=" + FKG.myselfG.FKString(KMXX(9), "")

                    sql = sql + " where Nian=" & FKG.myselfG.NianFen & "  and KMDM=" + FKG.myselfG.FKString(KMXX(1), "")
                    ' The saved code is read back from the text box so the reloaded grid can
                    ' reselect it.
                    If myData.Write(sql) Then
                        Dim newKMDM As String
                        newKMDM = Me.txtKMDM.Text
                        FillKM()
                        Me.ActiveControl = txtKMDM


                        Me.dgKM.CurrentCell = Me.dgKM.Rows(GetRowIndex(newKMDM)).Cells(1)


                        txtKMDM.SelectionStart = txtKMDM.Text.Length
                        txtKMDM.SelectionLength = 0
                    Else : MsgBox(myData.myExceptionInformation)
                    End If
                End If
        End Select
        ' Every path that reaches this line, whether it saved or failed, leaves the button
        ' disabled.
        Me.SaveKM.Enabled = False


    End Sub
    Private Sub CopyFZSX()

    End Sub

End Class
