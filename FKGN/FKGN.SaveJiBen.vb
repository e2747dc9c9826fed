' Saves one bookkeeping operation entered on the FKGN form and undoes it if the follow-up updates
' fail. The new row is inserted with saveJiBen, which returns its A_ID in braces. updateSave then
' runs UpdateJiBen, UpdateKuCun, UpdateGongZi and UpdatePZ against that id on the shared mdbOpen
' connection. If any of them fails, CancelSave removes the dependent rows and soft-deletes the
' header through a separate MDBReadWrite connection. While this runs, the user's
' YHZhuangTai.A_JBID holds the operation id, and it is reset to '-1' when the work completes.
Imports MDBReadWrite
Imports FKG
Imports FKF.FKF
Imports WELVIREN.WELVIREN
Imports FKPrn
Imports System.Data.OleDb
Imports System.Data
Partial Public Class FKGN
    Inherits System.Windows.Forms.Form

#Region "常规变量"
#End Region

#Region "事件"

    ''' <summary>
    ''' 保存失败后，撤销已经添加的数据
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CancelSave(ByVal iJiBenCaoZuoid As String)
        ' Opens its own MDBReadWrite connection on myselfG.asasW instead of using mdbOpen, because
        ' updateSave closes mdbOpen just before calling this.
        Dim mdb As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        mdb.Write("update YHZhuangTai set A_JBID='" & iJiBenCaoZuoid & "'  where YongHuName='" & SqlText(myselfG.YongHu) & "'")
        ' Each cleanup step ends the sub when it fails, so the tables after it are left untouched
        ' and the status row keeps this operation's id.
        If Not mdb.Write("delete from KuCun where A_JBID='" & iJiBenCaoZuoid & "'") Then
            MsgBox("出现严重异常，并且未能成功撤销保存操作，请手工删除当前操作以保证数据的正确性！", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        If Not mdb.Write("delete from GongZi where A_JBID='" & iJiBenCaoZuoid & "'") Then
            MsgBox("出现严重异常，并且未能成功撤销保存操作，请手工删除当前操作以保证数据的正确性！", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        Dim sPZH, sGongNeng, sTime As String
        sPZH = ""
        Dim sDSTMP As DataSet
        ' Looks up a voucher number by the form's sBianHao rather than by the operation id; sPZH
        ' becomes "-1" when no voucher row matches.
        sDSTMP = mdb.Reader("select distinct 凭证号 from pz where 编号='" & SqlText(sBianHao) & "'")
        If sDSTMP.Tables(0).Rows.Count > 0 Then
            sPZH = sDSTMP.Tables(0).Rows(0).Item(0).ToString
        Else
            sPZH = "-1"
        End If
        If Not mdb.Write("delete from PZ where A_JBID='" & iJiBenCaoZuoid & "'") Then
            MsgBox("出现严重异常，并且未能成功撤销保存操作，请手工删除当前操作以保证数据的正确性！", MsgBoxStyle.Exclamation, "警告")
            Exit Sub
        End If
        ' Reads Rows(0) directly, so there must be a GongNengShu row for iGongnengID; an empty
        ' result throws here, before the header is flagged.
        sGongNeng = mdb.Reader("select ConText from GongNengShu where ID=" & iGongnengID).Tables(0).Rows(0).Item(0)
        sTime = Format(Now(), "yyyy-MM-dd HH:mm:ss")
        ' Soft delete: the JiBenCaoZuo row is kept and flagged 删除='true', with the deleting user,
        ' the function name and a time such as "yyyy-MM-dd HH:mm:ss" in 24-hour form.
        If Not mdb.Write("update JiBenCaoZuo set 删除='true',删除时间='" & sTime & "', 删除人='" & SqlText(myselfG.YongHu) & "',功能名称='" & SqlText(sGongNeng) & "' where A_ID='" & iJiBenCaoZuoid & "'") Then
            MsgBox("出现严重异常，并且未能成功撤销保存操作，请手工删除当前操作以保证数据的正确性！", MsgBoxStyle.Exclamation, "警告")
        End If
        mdb.Write("update YHZhuangTai set A_JBID='-1'  where YongHuName='" & SqlText(myselfG.YongHu) & "'")
    End Sub
    ''' <summary>
    ''' Inserts the header row for a new operation and returns its A_ID wrapped in braces, or "-1"
    ''' if the row cannot be read back.
    ''' </summary>
    Private Function saveJiBen() As String
        Dim sSQLSTR1, sSQLSTR2, sOTemp, sCmdText, sTempA_ID As String
        ' The column list and the value list are matched by position (51 entries each: 9 header
        ' fields, CangKu, 4 subjects, 4 quantity fields, 30 BeiYong, 制单, 建立时间, 建立人), so adding a
        ' column means adding its value at the same position.
        sSQLSTR1 = "A_GNSID,Nian,Yue,BianHao,PingZhengZi,PingZhengHao,RiQi,JingShouRen,ZhaiYao," & _
                   "CangKu,JieFangZhuKemu,JieFangKeMu,DaiFangZhuKeMu,DaiFangKeMu,ShuLiang," & _
                   "DanWei,DanJia,JinE,BeiYong1,BeiYong2,BeiYong3,BeiYong4,BeiYong5,BeiYong6," & _
                   "BeiYong7,BeiYong8,BeiYong9,BeiYong10,BeiYong11,BeiYong12,BeiYong13," & _
                   "BeiYong14,BeiYong15,BeiYong16,BeiYong17,BeiYong18,BeiYong19,BeiYong20,BeiYong21," & _
                   "BeiYong22,BeiYong23,BeiYong24,BeiYong25,BeiYong26,BeiYong27,BeiYong28,BeiYong29," & _
                   "BeiYong30,制单,建立时间,建立人"
        ' A_GNSID, Nian, Yue and CangKu are written unquoted as numbers; every other value is
        ' quoted text escaped by SqlText.
        sSQLSTR2 = iGongnengID
        sSQLSTR2 = sSQLSTR2 & "," & myselfG.NianFen
        sSQLSTR2 = sSQLSTR2 & "," & myselfG.YueFen
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(BianHao.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(Me.PingZhengZi.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(PingZhengHao.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(Me.RiQi.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(JingShouRen.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(Zhaiyao.Text) & "'"
        ' CangKuSqlValue can throw on non-integer warehouse text; here that exception is not
        ' caught and goes to the caller before anything is inserted.
        sSQLSTR2 = sSQLSTR2 & "," & CangKuSqlValue()

        ' Subject fields go through getKMDMfromQM with a space separator, not SqlText, so they are
        ' written in whatever form that function returns.
        sSQLSTR2 = sSQLSTR2 & ",'" & getKMDMfromQM(JieFangZhuKemu.Text, " ") & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & getKMDMfromQM(JieFangKeMu.Text, " ") & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & getKMDMfromQM(DaiFangZhuKeMu.Text, " ") & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & getKMDMfromQM(DaiFangKeMu.Text, " ") & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(ShuLiang.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(DanWei.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(DanJia.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(JinE.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(Beiyong1.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(BeiYong2.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(BeiYong3.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(BeiYong4.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(BeiYong5.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(BeiYong6.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(BeiYong7.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(BeiYong8.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(BeiYong9.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(BeiYong10.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(BeiYong11.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(BeiYong12.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(BeiYong13.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(BeiYong14.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(BeiYong15.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(Beiyong16.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(Beiyong17.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(Beiyong18.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(Beiyong19.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(Beiyong20.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(Beiyong21.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(Beiyong22.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(Beiyong23.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(Beiyong24.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(Beiyong25.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(Beiyong26.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(Beiyong27.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(Beiyong28.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(Beiyong29.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(Beiyong30.Text) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(myselfG.YongHu) & "'"
        ' The timestamp is kept in sOTemp because the same text is used as 建立时间 and then as the
        ' key for reading the new row back.
        sOTemp = tNow
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(sOTemp) & "'"
        sSQLSTR2 = sSQLSTR2 & ",'" & SqlText(myselfG.YongHu) & "'"
        sCmdText = "insert into JiBenCaoZuo (" & sSQLSTR1 & ") values (" & sSQLSTR2 & ")"

        mdbOpen.oleCommand.CommandText = sCmdText
        ' The insert runs outside the Try, so a failed insert throws to the caller instead of
        ' returning "-1".
        mdbOpen.oleCommand.ExecuteNonQuery()
        Try
            Dim tempDS As New DataSet
            ' Finds the new row by creation time and creator; if two rows share both values,
            ' Rows(0) returns whichever the database gives first.
            mdbOpen.oleCommand.CommandText = "Select A_ID from JiBenCaoZuo where 建立时间='" & SqlText(sOTemp) & "' and 建立人='" & SqlText(myselfG.YongHu) & "'"
            mdbOpen.oleDataAdapter.Fill(tempDS)
            sTempA_ID = "{" & tempDS.Tables(0).Rows(0).Item(0).ToString & "}"
        Catch ex As Exception
            ' Covers both a failed query and an empty result (Rows(0) throws when no row matches).
            Return "-1"
        End Try
        Return sTempA_ID

    End Function
    ''' <summary>
    ''' Returns True only when all four updates succeed; the failure branch exits without setting a
    ''' value, so it returns False.
    ''' </summary>
    Private Function updateSave(ByVal iJibencaozuoid As String) As Boolean
        ' Records the operation id in the user's status row before any update runs, so an
        ' interrupted save can be traced to its operation.
        mdbOpen.oleCommand.CommandText = "update YHZhuangTai set A_JBID='" & iJibencaozuoid & "'  where YongHuName='" & SqlText(myselfG.YongHu) & "'"
        mdbOpen.oleCommand.ExecuteNonQuery()
        ' AndAlso stops at the first update that returns False, so later tables are not touched
        ' once one fails.
        If Me.UpdateJiBen(iJibencaozuoid) AndAlso Me.UpdateKuCun(iJibencaozuoid) AndAlso Me.UpdateGongZi(iJibencaozuoid) AndAlso Me.UpdatePZ(iJibencaozuoid) Then
            iWorkState = 9
            WorkStateChange(iWorkState)
            mdbOpen.oleCommand.CommandText = "update YHZhuangTai set A_JBID='-1'  where YongHuName='" & SqlText(myselfG.YongHu) & "'"
            mdbOpen.oleCommand.ExecuteNonQuery()
            Return True
        Else
            MsgBox("操作失败,该记录被删除,请重新输入!", MsgBoxStyle.Information, My.Application.Info.Title)
            ' Closes the shared connection and does not reopen it here. CancelSave then works over
            ' its own connection, and FillDG reloads the grid for sBianHao.
            mdbOpen.oleConnect.Close()
            CancelSave(iJibencaozuoid)
            FillDG(sBianHao)
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Rewrites the editable fields of an existing header row and returns False, after showing the
    ''' error, if the warehouse text cannot be parsed or the update fails.
    ''' </summary>
    Private Function UpdateJiBen(ByVal iJibenCaozuoID As String) As Boolean
        Dim sCmdText, sOTemp, sCangKu As String
        sOTemp = tNow
        Try
            ' Parsing the warehouse is done first and separately, so bad warehouse text fails
            ' before any SQL is sent.
            sCangKu = CangKuSqlValue()
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
        ' Nian, Yue, BianHao, PingZhengZi, PingZhengHao, A_GNSID, 制单 and the creation fields are
        ' not in this SET list, so they keep their inserted values; 修改时间 and 修改人 record this edit.
        sCmdText = "update jibencaozuo set riqi= '" & SqlText(RiQi.Text) & "',JingShouRen='" & SqlText(JingShouRen.Text) & "',ZhaiYao='" & SqlText(Zhaiyao.Text) & "'" & _
                   " ,CangKu=" & sCangKu & ",JieFangZhuKeMu= '" & getKMDMfromQM(JieFangZhuKemu.Text, " ") & "',JieFangKeMu= '" & getKMDMfromQM(JieFangKeMu.Text, " ") & "'," & _
                   "DaiFangZhuKeMu='" & getKMDMfromQM(DaiFangZhuKeMu.Text, " ") & "',DaiFangKeMu='" & getKMDMfromQM(DaiFangKeMu.Text, " ") & "',ShuLiang='" & SqlText(ShuLiang.Text) & "',DanWei='" & SqlText(DanWei.Text) & "',DanJia= '" & SqlText(DanJia.Text) & "',JinE='" & SqlText(JinE.Text) & "'," & _
                   "BeiYong1='" & SqlText(Beiyong1.Text) & "',BeiYong2='" & SqlText(BeiYong2.Text) & "',BeiYong3='" & SqlText(BeiYong3.Text) & "',BeiYong4='" & SqlText(BeiYong4.Text) & "',BeiYong5='" & SqlText(BeiYong5.Text) & "'," & _
                   "BeiYong6='" & SqlText(BeiYong6.Text) & "',BeiYong7='" & SqlText(BeiYong7.Text) & "',BeiYong8='" & SqlText(BeiYong8.Text) & "',BeiYong9='" & SqlText(BeiYong9.Text) & "',BeiYong10='" & SqlText(BeiYong10.Text) & "'," & _
                   "BeiYong11='" & SqlText(BeiYong11.Text) & "',BeiYong12='" & SqlText(BeiYong12.Text) & "',BeiYong13='" & SqlText(BeiYong13.Text) & "',BeiYong14='" & SqlText(BeiYong14.Text) & "',BeiYong15='" & SqlText(BeiYong15.Text) & "'," & _
                   "BeiYong16='" & SqlText(Beiyong16.Text) & "',BeiYong17='" & SqlText(Beiyong17.Text) & "',BeiYong18='" & SqlText(Beiyong18.Text) & "',BeiYong19='" & SqlText(Beiyong19.Text) & "',BeiYong20='" & SqlText(Beiyong20.Text) & "'," & _
                   "BeiYong21='" & SqlText(Beiyong21.Text) & "',BeiYong22='" & SqlText(Beiyong22.Text) & "',BeiYong23='" & SqlText(Beiyong23.Text) & "',BeiYong24='" & SqlText(Beiyong24.Text) & "',BeiYong25='" & SqlText(Beiyong25.Text) & "'," & _
                   "BeiYong26='" & SqlText(Beiyong26.Text) & "',BeiYong27='" & SqlText(Beiyong27.Text) & "',BeiYong28='" & SqlText(Beiyong28.Text) & "',BeiYong29='" & SqlText(Beiyong29.Text) & "',BeiYong30='" & SqlText(Beiyong30.Text) & "'," & _
                   "修改时间='" & SqlText(sOTemp) & "',修改人='" & SqlText(myselfG.YongHu) & "'  where A_ID='" & iJibenCaozuoID & "'"

        mdbOpen.oleCommand.CommandText = sCmdText
        Try
            mdbOpen.oleCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function
#End Region

    ''' <summary>
    ''' 将文本中的单引号转义，以便放入SQL字符串
    ''' </summary>
    Private Function SqlText(ByVal sText As String) As String
        ' Nothing becomes an empty string, so callers can pass unset text directly.
        If sText Is Nothing Then
            Return ""
        End If
        ' Doubles each single quote so the text stays inside a quoted SQL literal, for example a'b
        ' becomes a''b.
        Return Replace(sText, "'", "''")
    End Function

    ''' <summary>
    ''' 取得仓库编号的SQL数值文本，未选择时为0
    ''' </summary>
    Private Function CangKuSqlValue() As String
        ' Only an exactly empty box maps to "0"; whitespace-only text goes on to the parse and
        ' throws a FormatException.
        If CangKuID.Text = "" Then
            Return "0"
        End If
        ' Parses and re-formats in the invariant culture, so " 12 " becomes "12" and "+7" becomes
        ' "7". Text such as "1.5" throws a FormatException, and values beyond the Long range throw
        ' an OverflowException.
        Return Long.Parse(CangKuID.Text, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
