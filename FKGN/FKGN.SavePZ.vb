Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Web
Imports System.Windows.Forms
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports MDBReadWrite.MswAccess
Imports MDBReadWrite.ODBCAccess

Imports FKSetting.DialogMod
Imports WELVIREN.CheckStringMod
Imports WELVIREN.CheckStringCopyMod
Imports Freedom.Module8
Imports FKF.FKF
Imports FKF.Module31
Imports FKPrn.AutoPrnMod
Imports FKPrn.PrintModule
Imports FKG.myselfG
Imports FKG.PubGouxi
Imports FKG.PubPrimaryData
Imports FKG.PubSaveData
Imports FKG.PubKeys
Imports FKG.PubUserID
Imports FKG.PubQx
Imports FKG.PubDateCheck
Imports FKG.Module13
Imports FKG.Module28

Partial Public Class FKGN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns the Jibencaozuo record whose A_ID is iJiBenCaoZuoID into PZ rows, with one insert per
    ''' row of dsPZ. Each dsPZ cell names the Jibencaozuo column to copy into the PZ column of the
    ''' same name, and an empty cell gives a default. Returns True once every row is inserted or
    ''' skipped, and straight away when dsPZ has no rows. A database error returns False, and rows
    ''' inserted by earlier passes are not removed here.
    ''' </summary>
    Private Function SavePZ(ByVal iJiBenCaoZuoID As String) As Boolean
        SavePZ = False
        Dim dsjbczr As New DataSet '凭证主表
        Dim i As Integer, bZH As Boolean
        ' Parameters are cleared before and after each query because mdbOpen.oleCommand is one
        ' shared command reused for every statement in this method. A null id is sent as an empty
        ' string.
        mdbOpen.oleCommand.Parameters.Clear()
        mdbOpen.oleCommand.CommandText = "select * from Jibencaozuo where A_ID =?"
        mdbOpen.oleCommand.Parameters.AddWithValue("@A_ID", If(iJiBenCaoZuoID, ""))
        mdbOpen.oleDataAdapter.Fill(dsjbczr)
        mdbOpen.oleCommand.Parameters.Clear()
        Dim SQL1, SQL2 As String
        ' The column list is fixed. SQL1 must append exactly one value per column in this order
        ' (47 values), or the insert fails or stores values under the wrong columns.
        SQL2 = "年份,月份,行数,凭证号,编号,日期,摘要,科目,对应科目,借方数量,借方单位,借方单价,借方金额,贷方数量,贷方单位,贷方单价,贷方金额,仓库,经手人,备用1,备用2,备用3,备用4,备用5,备用6,备用7,备用8,备用9,备用10,备用11,备用12,备用13,备用14,备用15,备用16,备用17,备用18,备用19,备用20,制单,审核,记帐,显示,建立时间,建立人,A_GNSID,A_JBID"

        For i = 0 To dsPZ.Tables(0).Rows.Count - 1
            SQL1 = NianFen
            SQL1 = SQL1 & "," & YueFen
            Dim strPZ As String '顺序凭证号
            Dim iHangShu As Integer '按月份排列的凭证行数
            ' The voucher number is the word, three spaces, then the number padded to width 4, so
            ' word "记" with number "7" gives "记" plus six spaces plus "7". It must match the 凭证号
            ' already stored for the same voucher so that the line-count lookup finds those rows.
            strPZ = CType(PingZhengZi.Text & "   " & PingZhengHao.Text.PadLeft(4), String)
            Dim myDS As New DataSet
            Try
                mdbOpen.oleCommand.Parameters.Clear()
                ' isNull(Max,0) makes the query return 0 when the voucher has no lines yet, so the
                ' first line becomes 1. The query runs again on each pass, so lines stored by
                ' earlier passes count: an existing maximum of 3 gives 4, then 5. A skipped row
                ' uses up no number.
                mdbOpen.oleCommand.CommandText = "select isNull(Max(行数),0) from PZ where 年份=" & NianFen & " and 月份=" & YueFen & " and     凭证号=?"
                mdbOpen.oleCommand.Parameters.AddWithValue("@PZH", strPZ)
                mdbOpen.oleDataAdapter.Fill(myDS)
                mdbOpen.oleCommand.Parameters.Clear()
                If myDS.Tables(0).Rows.Count = 0 Then
                    iHangShu = 1
                Else
                    iHangShu = myDS.Tables(0).Rows(0).Item(0) + 1
                End If
            Catch ex As Exception
                ' A failed lookup is shown to the user and stops the save before anything is
                ' inserted for this row.
                MsgBox(ex.ToString)
                SavePZ = False
                Exit Function
            End Try
            SQL1 = SQL1 & "," & iHangShu
            SQL1 = SQL1 & ",'" & strPZ & "'"

            Dim drPZ As DataRow = dsPZ.Tables(0).Rows(i)
            ' Every field below follows the same pattern. An empty mapping writes a default (''
            ' for text, 0 for quantities, prices and amounts). Otherwise the value is read from
            ' the single loaded Jibencaozuo row, which must exist. Text passes through SqlText
            ' before it is quoted.
            If drPZ.Item("编号") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("编号"))) & "'"
            End If
            If drPZ.Item("日期") = "" Then
                ' An unmapped date takes tNow.
                SQL1 = SQL1 & ",'" & tNow & "'"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("日期"))) & "'"
            End If
            If drPZ.Item("摘要") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("摘要"))) & "'"
            End If
            If drPZ.Item("科目") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                ' Accounts are stored as code only; getKMDMfromQM cuts the stored text down to the
                ' code, splitting on a space.
                SQL1 = SQL1 & ",'" & getKMDMfromQM(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("科目")), " ") & "'"
            End If
            If drPZ.Item("对应科目") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & getKMDMfromQM(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("对应科目")), " ") & "'"
            End If
            If drPZ.Item("借方数量") = "" Then
                SQL1 = SQL1 & ",0"
            Else
                ' Mapped quantities and prices are written quoted, while their defaults are a bare
                ' 0.
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("借方数量"))) & "'"
            End If
            If drPZ.Item("借方单位") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("借方单位"))) & "'"
            End If
            If drPZ.Item("借方单价") = "" Then
                SQL1 = SQL1 & ",0"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("借方单价"))) & "'"
            End If
            If drPZ.Item("借方金额") = "" Then
                SQL1 = SQL1 & ",0"
            Else
                ' Amounts are rounded to two decimals, so 3.456 becomes 3.46. CDbl throws on
                ' non-numeric text, and that exception is outside any Try here, so it leaves the
                ' method.
                SQL1 = SQL1 & ",'" & Math.Round(CDbl(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("借方金额"))), 2) & "'"
            End If
            If drPZ.Item("贷方数量") = "" Then
                SQL1 = SQL1 & ",0"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("贷方数量"))) & "'"
            End If
            If drPZ.Item("贷方单位") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("贷方单位"))) & "'"
            End If
            If drPZ.Item("贷方单价") = "" Then
                SQL1 = SQL1 & ",0"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("贷方单价"))) & "'"
            End If
            If drPZ.Item("贷方金额") = "" Then
                SQL1 = SQL1 & ",0"
            Else
                SQL1 = SQL1 & ",'" & Math.Round(CDbl(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("贷方金额"))), 2) & "'"
            End If
            ' bZH is reset on each row, so only this row's own warehouse value of "-1" can
            ' suppress its insert.
            bZH = False
            If drPZ.Item("仓库") = "" Then
                SQL1 = SQL1 & ",0"
            ElseIf dsPZ.Tables(0).Rows(i).Item("仓库") = "A_ID" Then '不在更改操作中
                ' When the mapping names the A_ID column, the value is wrapped in braces and
                ' quoted; any other mapped column is written bare.
                SQL1 = SQL1 & ",'{" & dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("仓库")).ToString & "}'"
            Else '在更改操作中
                SQL1 = SQL1 & "," & dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("仓库"))
                ' A value of "-1" still goes into SQL1 but sets bZH, which skips the insert below.
                If dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("仓库")) = "-1" Then
                    bZH = True
                End If
            End If
            If drPZ.Item("经手人") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("经手人"))) & "'"
            End If
            If drPZ.Item("备用1") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("备用1"))) & "'"
            End If
            If drPZ.Item("备用2") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("备用2"))) & "'"
            End If
            If drPZ.Item("备用3") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("备用3"))) & "'"
            End If
            If drPZ.Item("备用4") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("备用4"))) & "'"
            End If
            If drPZ.Item("备用5") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("备用5"))) & "'"
            End If
            If drPZ.Item("备用6") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("备用6"))) & "'"
            End If
            If drPZ.Item("备用7") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("备用7"))) & "'"
            End If
            If drPZ.Item("备用8") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("备用8"))) & "'"
            End If
            If drPZ.Item("备用9") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("备用9"))) & "'"
            End If
            If drPZ.Item("备用10") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("备用10"))) & "'"
            End If
            If drPZ.Item("备用11") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("备用11"))) & "'"
            End If
            If drPZ.Item("备用12") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("备用12"))) & "'"
            End If
            If drPZ.Item("备用13") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("备用13"))) & "'"
            End If
            If drPZ.Item("备用14") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("备用14"))) & "'"
            End If
            If drPZ.Item("备用15") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("备用15"))) & "'"
            End If
            If drPZ.Item("备用16") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("备用16"))) & "'"
            End If
            If drPZ.Item("备用17") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("备用17"))) & "'"
            End If
            If drPZ.Item("备用18") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("备用18"))) & "'"
            End If
            If drPZ.Item("备用19") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("备用19"))) & "'"
            End If
            If drPZ.Item("备用20") = "" Then
                SQL1 = SQL1 & ",''"
            Else
                SQL1 = SQL1 & ",'" & SqlText(dsjbczr.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(i).Item("备用20"))) & "'"
            End If
            ' The preparer is the current user; the reviewer and posting fields start empty.
            SQL1 = SQL1 & ",'" & YongHu & "'" '制单
            SQL1 = SQL1 & ",''" '审核
            SQL1 = SQL1 & ",''" '记帐
            ' The display value is written unquoted and comes from the template row itself rather
            ' than from Jibencaozuo.
            SQL1 = SQL1 & "," & FKString(dsPZ.Tables(0).Rows(i).Item("显示").ToString, "")  '显示
            SQL1 = SQL1 & ",'" & tNow & "'"
            SQL1 = SQL1 & ",'" & YongHu & "'"

            ' Links the PZ row to this function through iGongnengID and to the source record
            ' through iJiBenCaoZuoID.
            SQL1 = SQL1 & "," & iGongnengID
            SQL1 = SQL1 & ",'" & iJiBenCaoZuoID & "'"
            drPZ = Nothing

            mdbOpen.oleCommand.Parameters.Clear()
            mdbOpen.oleCommand.CommandText = "insert into PZ (" & SQL2 & ") values (" & SQL1 & ")"
            Try
                ' Continue For inside the Try moves to the next template row without executing. A
                ' row flagged by its warehouse value is dropped silently, and the method can still
                ' return True.
                If bZH = True Then Continue For
                mdbOpen.oleCommand.ExecuteNonQuery()
            Catch ex As Exception
                ' An insert failure returns False without any message, unlike the lookup failure
                ' above.
                SavePZ = False
                Exit Function
            End Try
        Next

        ' Reached only when no pass exited early.
        SavePZ = True
    End Function

End Class
