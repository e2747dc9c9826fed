' Saves the form's basic record into JiBenCaoZuo and rolls a save back when it fails. saveJiBen
' inserts a new row from the form controls and reads its A_ID back. updateSave rewrites an
' existing row through UpdateJiBen and the KuCun, GongZi and PZ updates, and calls CancelSave on
' any failure. CancelSave deletes the record's KuCun, GongZi and PZ rows and flags the JiBenCaoZuo
' row as deleted rather than removing it. While an update or rollback runs, the user's YHZhuangTai
' row holds the record's ID in A_JBID, and it is set back to '-1' afterwards.
Partial Public Class LANNEREN
    Inherits System.Windows.Forms.Form

    '转义SQL字符串中的单引号
    Private Shared Function SqlStr(ByVal s As String) As String
        ' Nothing passes through unchanged. Otherwise each single quote is doubled, so "it's"
        ' becomes "it''s" inside a quoted SQL literal.
        If s Is Nothing Then Return s
        Return s.Replace("'", "''")
    End Function

    '将数值文本转换为SQL数字，空值为0
    Private Shared Function SqlNum(ByVal s As String) As String
        ' Null or empty text gives "0". Otherwise the text is parsed with invariant rules, so
        ' "1,234.50" becomes "1234.50". Text that is not a number throws a FormatException to the
        ' caller.
        If String.IsNullOrEmpty(s) Then Return "0"
        Return Decimal.Parse(s, System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    '取消该次保存
    Private Sub CancelSave(ByVal iJiBenCaoZuoid As String)
        ' Uses its own MDBReadWrite instance rather than mdbOpen. The checks below treat any Write
        ' result other than True as a failure.
        Dim mdb As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
        ' Marks the user's status row with this record while the rollback runs. Each early Exit
        ' Sub below leaves the mark in place, because only the last line resets it.
        mdb.Write("update YHZhuangTai set A_JBID='" & SqlStr(iJiBenCaoZuoid) & "'  where YongHuName='" & SqlStr(FKG.myselfG.YongHu) & "'")
        '删除库存数据
        If mdb.Write("delete from KuCun where A_JBID='" & SqlStr(iJiBenCaoZuoid) & "'") <> True Then
            ' Deletions run in the order KuCun, GongZi, PZ and stop at the first failure, so rows
            ' in the later tables remain for manual removal.
            MsgBox("出现严重异常，并且未能成功撤销保存操作，请手工删除当前操作以保证数据的正确性！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            Exit Sub
        End If
        '删除工资数据
        If mdb.Write("delete from GongZi where A_JBID='" & SqlStr(iJiBenCaoZuoid) & "'") <> True Then
            MsgBox("出现严重异常，并且未能成功撤销保存操作，请手工删除当前操作以保证数据的正确性！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            Exit Sub
        End If
        If mdb.Write("delete from PZ where A_JBID='" & SqlStr(iJiBenCaoZuoid) & "'") <> True Then
            MsgBox("出现严重异常，并且未能成功撤销保存操作，请手工删除当前操作以保证数据的正确性！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
            Exit Sub
        End If
        '对基本操作表记录进行记录
        Dim sGongnengName As String = mdb.Reader("select ConText from GongNengShu where ID=" & iGongnengID).Tables(0).Rows(0).Item(0)

        ' The function name comes from GongNengShu by iGongnengID just above, and Rows(0) throws
        ' if no row matches. The JiBenCaoZuo row is kept and only flagged as deleted, with Now()
        ' written in the current culture's date format.
        If mdb.Write("update JiBenCaoZuo set 删除='true',删除时间='" & Now() & "', 删除人='" & SqlStr(FKG.myselfG.YongHu) & "',功能名称='" & SqlStr(sGongnengName) & "' where A_ID='" & SqlStr(iJiBenCaoZuoid) & "'") <> True Then
            MsgBox("出现严重异常，并且未能成功撤销保存操作，请手工删除当前操作以保证数据的正确性！", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "警告")
        End If
        ' Clears the status mark. This runs even when the flagging update above failed.
        mdb.Write("update YHZhuangTai set A_JBID='-1'  where YongHuName='" & SqlStr(FKG.myselfG.YongHu) & "'")
    End Sub
    '新建，保存基本信息，并返回ID
    Private Function saveJiBen() As String
        ' Fifty-one columns. The values built below must follow exactly this order, and both 制单
        ' and 建立人 receive the current user.
        Dim sZiduanMing As String = "A_GNSID,Nian,Yue,BianHao,PingZhengZi,PingZhengHao,RiQi,JingShouRen,ZhaiYao,CangKu,JieFangZhuKemu,JieFangKeMu,DaiFangZhuKeMu," & _
                    "DaiFangKeMu,ShuLiang,DanWei,DanJia,JinE,BeiYong1,BeiYong2,BeiYong3,BeiYong4,BeiYong5,BeiYong6,BeiYong7,BeiYong8,BeiYong9," & _
                    "BeiYong10,BeiYong11,BeiYong12,BeiYong13,BeiYong14,BeiYong15,BeiYong16,BeiYong17,BeiYong18,BeiYong19,BeiYong20,BeiYong21," & _
                    "BeiYong22,BeiYong23,BeiYong24,BeiYong25,BeiYong26,BeiYong27,BeiYong28,BeiYong29,BeiYong30," & _
                    "制单,建立时间,建立人"
        ' iGongnengID, NianFen and YueFen go in unquoted as numbers, while every text field is
        ' quoted after SqlStr.
        Dim sNeirong As String = iGongnengID
        sNeirong &= "," & FKG.myselfG.NianFen
        sNeirong &= "," & FKG.myselfG.YueFen
        sNeirong &= ",'" & SqlStr(Me.BianHao.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.PingZhengZi.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.PingZhengHao.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.RiQi.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.JingShouRen.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.Zhaiyao.Text) & "'"
        ' An empty warehouse ID stores 0. Any other text goes through SqlNum and throws if it is
        ' not numeric.
        If CangKuID.Text = "" Then
            sNeirong &= ",0"
        Else
            sNeirong &= "," & SqlNum(CangKuID.Text)
        End If
        ' Each account column stores the result of FKF.FKF.getKMDMfromQM on the control text with
        ' a space argument, not the raw text.
        sNeirong &= ",'" & SqlStr(FKF.FKF.getKMDMfromQM(Me.JieFangZhuKemu.Text, " ")) & "'"
        sNeirong &= ",'" & SqlStr(FKF.FKF.getKMDMfromQM(Me.JieFangKeMu.Text, " ")) & "'"    '科目代码
        sNeirong &= ",'" & SqlStr(FKF.FKF.getKMDMfromQM(Me.DaiFangZhuKeMu.Text, " ")) & "'"
        sNeirong &= ",'" & SqlStr(FKF.FKF.getKMDMfromQM(Me.DaiFangKeMu.Text, " ")) & "'"  '科目代码
        sNeirong &= ",'" & SqlStr(Me.ShuLiang.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.DanWei.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.DanJia.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.JinE.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.Beiyong1.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.BeiYong2.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.BeiYong3.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.BeiYong4.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.BeiYong5.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.BeiYong6.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.BeiYong7.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.BeiYong8.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.BeiYong9.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.BeiYong10.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.BeiYong11.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.BeiYong12.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.BeiYong13.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.BeiYong14.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.BeiYong15.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.Beiyong16.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.Beiyong17.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.Beiyong18.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.Beiyong19.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.Beiyong20.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.Beiyong21.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.Beiyong22.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.Beiyong23.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.Beiyong24.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.Beiyong25.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.Beiyong26.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.Beiyong27.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.Beiyong28.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.Beiyong29.Text) & "'"
        sNeirong &= ",'" & SqlStr(Me.Beiyong30.Text) & "'"
        sNeirong &= ",'" & SqlStr(FKG.myselfG.YongHu) & "'"
        ' sNow is captured once so that the insert and the lookup below use the identical value.
        Dim sNow = tNow
        sNeirong &= ",'" & SqlStr(sNow) & "'"
        sNeirong &= ",'" & SqlStr(FKG.myselfG.YongHu) & "'"


        Dim sAllsql As String = "insert into JiBenCaoZuo (" & sZiduanMing & ") values (" & sNeirong & ")"
        Me.mdbOpen.oleCommand.CommandText = sAllsql
        ' The insert runs outside the Try, so a failing insert raises to the caller instead of
        ' returning "-1".
        Me.mdbOpen.oleCommand.ExecuteNonQuery()
        '得到刚写入的记录编号
        Dim dsTemp As DataSet
        Try
            dsTemp = New DataSet
            ' The new row is found by creation time plus user. If several rows match, Rows(0)
            ' takes the first one returned.
            Me.mdbOpen.oleCommand.CommandText = "Select A_ID from JiBenCaoZuo where 建立时间='" & SqlStr(sNow) & "' and 建立人='" & SqlStr(FKG.myselfG.YongHu) & "'"
            Me.mdbOpen.oleDataAdapter.Fill(dsTemp)
            ' An A_ID whose text is X is returned as "{X}". Any failure here, including no
            ' matching row, yields "-1".
            Return "{" & dsTemp.Tables(0).Rows(0).Item(0).ToString & "}"
        Catch ex As Exception
            Return "-1"
        End Try
    End Function
    '确定修改保存
    Private Function updateSave(ByVal iJibencaozuoid As String) As Boolean
        ' Marks the user's status row with the record being updated. The last two lines reset it
        ' to '-1' whatever the outcome.
        mdbOpen.oleCommand.CommandText = "update YHZhuangTai set A_JBID='" & SqlStr(iJibencaozuoid) & "'  where YongHuName='" & SqlStr(FKG.myselfG.YongHu) & "'"
        Me.mdbOpen.oleCommand.ExecuteNonQuery()
        ' AndAlso stops at the first update that returns False, so later tables are not touched
        ' once one fails.
        If UpdateJiBen(iJibencaozuoid) AndAlso UpdateKuCun(iJibencaozuoid) AndAlso UpdateGongZi(iJibencaozuoid) AndAlso UpdatePZ(iJibencaozuoid) Then
            ' State 1 is passed to WorkStateChange only when all four updates succeed.
            iWorkState = 1
            WorkStateChange(iWorkState)
        Else
            MsgBox("操作失败,该记录被删除,请重新输入!", MsgBoxStyle.Information, My.Application.Info.Title)
            ' On failure the whole record is rolled back through CancelSave, and the grid is
            ' refilled from sBianHao.
            CancelSave(iJibencaozuoid)
            FillDG(sBianHao)
        End If

        Me.mdbOpen.oleCommand.CommandText = "update YHZhuangTai set A_JBID='-1'  where YongHuName='" & SqlStr(FKG.myselfG.YongHu) & "'"
        Me.mdbOpen.oleCommand.ExecuteNonQuery()
    End Function

    '更新基本信息表
    Private Function UpdateJiBen(ByVal iJibenCaozuoID As String) As Boolean
        ' The local tNow shadows the form's field. It is concatenated back into the SQL, so the
        ' date appears in the current culture's format. A CDate failure here happens before the
        ' Try and is not caught by this function.
        Dim tNow As Date = CDate(Me.tNow)
        Dim sSQL As String
        Try
            ' Only the editable fields are rewritten. BianHao, PingZhengZi, PingZhengHao, the
            ' period and the creator columns keep their inserted values. CangKu uses SqlNum, so an
            ' empty warehouse ID becomes 0.
            sSQL = "update jibencaozuo set riqi= '" & SqlStr(Me.RiQi.Text) & "',JingShouRen='" & SqlStr(Me.JingShouRen.Text) & _
                    "',ZhaiYao='" & SqlStr(Me.Zhaiyao.Text) & _
                    "' ,CangKu=" & SqlNum(CangKuID.Text) & ",JieFangZhuKeMu= '" & SqlStr(FKF.FKF.getKMDMfromQM(Me.JieFangZhuKemu.Text, " ")) & _
                    "',JieFangKeMu= '" & SqlStr(FKF.FKF.getKMDMfromQM(Me.JieFangKeMu.Text, " ")) & _
                    "',DaiFangZhuKeMu='" & SqlStr(FKF.FKF.getKMDMfromQM(Me.DaiFangZhuKeMu.Text, " ")) & "',DaiFangKeMu='" & SqlStr(FKF.FKF.getKMDMfromQM(Me.DaiFangKeMu.Text, " ")) & _
                    "',ShuLiang='" & SqlStr(Me.ShuLiang.Text) & "',DanWei='" & SqlStr(Me.DanWei.Text) & "',DanJia= '" & SqlStr(Me.DanJia.Text) & "',JinE='" & SqlStr(Me.JinE.Text) & _
                    "',BeiYong1='" & SqlStr(Me.Beiyong1.Text) & "',BeiYong2='" & SqlStr(Me.BeiYong2.Text) & "',BeiYong3='" & SqlStr(Me.BeiYong3.Text) & "',BeiYong4='" & SqlStr(Me.BeiYong4.Text) & _
                    "',BeiYong5='" & SqlStr(Me.BeiYong5.Text) & "',BeiYong6='" & SqlStr(Me.BeiYong6.Text) & "',BeiYong7='" & SqlStr(Me.BeiYong7.Text) & _
                    "',BeiYong8='" & SqlStr(Me.BeiYong8.Text) & "',BeiYong9='" & SqlStr(Me.BeiYong9.Text) & "',BeiYong10='" & SqlStr(Me.BeiYong10.Text) & _
                    "',BeiYong11='" & SqlStr(Me.BeiYong11.Text) & "',BeiYong12='" & SqlStr(Me.BeiYong12.Text) & "',BeiYong13='" & SqlStr(Me.BeiYong13.Text) & "',BeiYong14='" & SqlStr(Me.BeiYong14.Text) & _
                    "',BeiYong15='" & SqlStr(Me.BeiYong15.Text) & "',BeiYong16='" & SqlStr(Me.Beiyong16.Text) & "',BeiYong17='" & SqlStr(Me.Beiyong17.Text) & "',BeiYong18='" & SqlStr(Me.Beiyong18.Text) & _
                    "',BeiYong19='" & SqlStr(Me.Beiyong19.Text) & "',BeiYong20='" & SqlStr(Me.Beiyong20.Text) & "',BeiYong21='" & SqlStr(Me.Beiyong21.Text) & "',BeiYong22='" & SqlStr(Me.Beiyong22.Text) & _
                    "',BeiYong23='" & SqlStr(Me.Beiyong23.Text) & "',BeiYong24='" & SqlStr(Me.Beiyong24.Text) & "',BeiYong25='" & SqlStr(Me.Beiyong25.Text) & "',BeiYong26='" & SqlStr(Me.Beiyong26.Text) & _
                    "',BeiYong27='" & SqlStr(Me.Beiyong27.Text) & "',BeiYong28='" & SqlStr(Me.Beiyong28.Text) & "',BeiYong29='" & SqlStr(Me.Beiyong29.Text) & "',BeiYong30='" & SqlStr(Me.Beiyong30.Text) & _
                    "',修改时间='" & tNow & "',修改人='" & SqlStr(FKG.myselfG.YongHu) & "'  where A_ID='" & SqlStr(iJibenCaozuoID) & "'"
            Me.mdbOpen.oleCommand.CommandText = sSQL
            Me.mdbOpen.oleCommand.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            ' Errors in building or running the update, such as a non-numeric warehouse ID, are
            ' shown in full and reported as False, which makes updateSave roll the record back.
            MsgBox(ex.ToString)
            Return False
        End Try
    End Function
End Class
