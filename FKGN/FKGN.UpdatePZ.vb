Imports System.Data.OleDb
Imports System.Drawing.Printing 'The printing namespace
Imports System.Math
Imports Microsoft.Win32
Imports System.Management
Imports System.Drawing.Drawing2D

Imports FKPrn.FKPrn
Imports Freedom
Imports FKF.FKF
Imports FKSetting.FKSetting
Imports FKG.FKG
Imports WELVIREN.WELVIREN
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Data.Odbc
Imports System.Drawing.Text

Partial Public Class FKGN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one UPDATE per dsPZ mapping row and runs it against the PZ rows of one operation.
    ''' Each mapping cell names a column of the Jibencaozuo record, and the value found there is
    ''' written to the PZ column of the same name. The function returns False at the first statement
    ''' that throws, and True once the loop ends.
    ''' </summary>
    Private Function UpdatePZ(ByVal iJiBenCaoZuoID As String) As Boolean
        Dim aSQL, bSQL As String
        Dim iPZ_j As Integer
        UpdatePZ = False
        Dim tIsNULL As Boolean
        Dim dsPZList, dsJiBenCaoZuoItem As DataSet
        Dim tPZrs As DataRow
        Dim tIndex As Integer = 0
        dsPZList = New DataSet
        ' dsPZList is read only for its row count. That count is the modulus that picks which PZ
        ' row each statement hits.
        mdbOpen.oleCommand.CommandText = "select * from PZ where A_JBID ='" & iJiBenCaoZuoID & "'"
        mdbOpen.oleDataAdapter.Fill(dsPZList)
        dsJiBenCaoZuoItem = New DataSet
        ' Only row 0 of this result is ever read. If the id matches no operation row, Rows(0)
        ' throws before any statement is run.
        mdbOpen.oleCommand.CommandText = "select * from Jibencaozuo where A_ID ='" & iJiBenCaoZuoID & "'"
        mdbOpen.oleDataAdapter.Fill(dsJiBenCaoZuoItem)
        ' dsPZ is the mapping table, and each of its rows yields exactly one statement, run or
        ' skipped.
        For iPZ_j = 0 To dsPZ.Tables(0).Rows.Count - 1
            tPZrs = dsPZ.Tables(0).Rows(iPZ_j)
            ' An empty cell means the field is not linked, so a default is written instead: the
            ' current time here, blank text or 0 below.
            If tPZrs("日期") = "" Then
                aSQL = "日期= '" & tNow & "'"
            Else
                ' The mapping cell holds a column name, and the value is read from that column of
                ' the first operation row.
                aSQL = "日期= '" & dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("日期")) & "'"
            End If
            If tPZrs("摘要") = "" Then
                aSQL = aSQL & ",摘要=''"
            Else
                aSQL = aSQL & ",摘要='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("摘要"))) & "'"
            End If
            If tPZrs("科目") = "" Then
                aSQL = aSQL & ",科目=''"
            Else
                ' The account value goes through getKMDMfromQM with a " " argument before being
                ' quoted.
                aSQL = aSQL & ",科目='" & getKMDMfromQM(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("科目")), " ") & "'"
            End If
            If tPZrs("对应科目") = "" Then
                aSQL = aSQL & ",对应科目=''"
            Else
                aSQL = aSQL & ",对应科目='" & getKMDMfromQM(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("对应科目")), " ") & "'"
            End If
            If tPZrs("借方数量") = "" Then
                aSQL = aSQL & ",借方数量=0"
            Else
                aSQL = aSQL & ",借方数量='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("借方数量"))) & "'"
            End If
            If tPZrs("借方单位") = "" Then
                aSQL = aSQL & ",借方单位=''"
            Else
                aSQL = aSQL & ",借方单位='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("借方单位"))) & "'"
            End If
            If tPZrs("借方单价") = "" Then
                aSQL = aSQL & ",借方单价=0"
            Else
                aSQL = aSQL & ",借方单价='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("借方单价"))) & "'"
            End If
            If tPZrs("借方金额") = "" Then
                aSQL = aSQL & ",借方金额=0.00"
            Else
                ' Amounts are rounded to two places with banker's rounding, so 12.345 gives 12.34
                ' and 12.355 gives 12.36. CDec throws on a non-numeric value, and because this
                ' line sits outside the Try, the exception leaves the function instead of
                ' returning False. CStr formats with the current culture.
                aSQL = aSQL & ",借方金额='" & CStr(Round(CDec(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("借方金额"))), 2)) & "'"
            End If

            If tPZrs("贷方数量") = "" Then
                aSQL = aSQL & ",贷方数量=0"
            Else
                aSQL = aSQL & ",贷方数量='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("贷方数量"))) & "'"
            End If
            If tPZrs("贷方单位") = "" Then
                aSQL = aSQL & ",贷方单位=''"
            Else
                aSQL = aSQL & ",贷方单位='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("贷方单位"))) & "'"
            End If
            If tPZrs("贷方单价") = "" Then
                aSQL = aSQL & ",贷方单价=0"
            Else
                aSQL = aSQL & ",贷方单价='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("贷方单价"))) & "'"
            End If
            If tPZrs("贷方金额") = "" Then
                aSQL = aSQL & ",贷方金额=0"
            Else
                aSQL = aSQL & ",贷方金额='" & CStr(Round(CDec(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("贷方金额"))), 2)) & "'"
            End If
            ' tIsNULL is reset for each mapping row and set only by a warehouse value of "-1".
            tIsNULL = False
            '如果忘记输入仓库，把缺省的那个仓库设置 。
            If tPZrs("仓库") = "" Then
                ' An unlinked warehouse becomes 0, and the row is never skipped.
                aSQL = aSQL & ",仓库=0"
            Else
                ' When the mapping cell names the A_ID column, the value is wrapped in braces
                ' inside quotes, so a value X gives 仓库='{X}'.
                If dsPZ.Tables(0).Rows(iPZ_j).Item("仓库") = "A_ID" Then
                    aSQL = aSQL & ",仓库='{" & dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("仓库")).ToString & "}'"
                Else
                    ' Any other linked warehouse value is appended unquoted, as the raw text of
                    ' the cell.
                    aSQL = aSQL & ",仓库=" & dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("仓库"))
                    ' A warehouse value of "-1" leaves this row unwritten. The statement is still
                    ' built but not run.
                    If dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("仓库")) = "-1" Then
                        tIsNULL = True
                    End If
                End If
            End If
            If tPZrs("经手人") = "" Then
                aSQL = aSQL & ",经手人=''"
            Else
                ' Text fields go through SqlText, which turns Nothing or DBNull into "" and
                ' doubles each quote.
                aSQL = aSQL & ",经手人='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("经手人"))) & "'"
            End If
            If tPZrs("备用1") = "" Then
                aSQL = aSQL & ",备用1=''"
            Else
                aSQL = aSQL & ",备用1='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("备用1"))) & "'"
            End If
            If tPZrs("备用2") = "" Then
                aSQL = aSQL & ",备用2=''"
            Else
                aSQL = aSQL & ",备用2='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("备用2"))) & "'"
            End If
            If tPZrs("备用3") = "" Then
                aSQL = aSQL & ",备用3=''"
            Else
                aSQL = aSQL & ",备用3='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("备用3"))) & "'"
            End If
            If tPZrs("备用4") = "" Then
                aSQL = aSQL & ",备用4=''"
            Else
                aSQL = aSQL & ",备用4='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("备用4"))) & "'"
            End If
            If tPZrs("备用5") = "" Then
                aSQL = aSQL & ",备用5=''"
            Else
                aSQL = aSQL & ",备用5='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("备用5"))) & "'"
            End If
            If tPZrs("备用6") = "" Then
                aSQL = aSQL & ",备用6=''"
            Else
                aSQL = aSQL & ",备用6='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("备用6"))) & "'"
            End If
            If tPZrs("备用7") = "" Then
                aSQL = aSQL & ",备用7=''"
            Else
                aSQL = aSQL & ",备用7='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("备用7"))) & "'"
            End If
            If tPZrs("备用8") = "" Then
                aSQL = aSQL & ",备用8=''"
            Else
                aSQL = aSQL & ",备用8='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("备用8"))) & "'"
            End If
            If tPZrs("备用9") = "" Then
                aSQL = aSQL & ",备用9=''"
            Else
                aSQL = aSQL & ",备用9='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("备用9"))) & "'"
            End If
            If tPZrs("备用10") = "" Then
                aSQL = aSQL & ",备用10=''"
            Else
                aSQL = aSQL & ",备用10='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("备用10"))) & "'"
            End If
            If tPZrs("备用11") = "" Then
                aSQL = aSQL & ",备用11=''"
            Else
                aSQL = aSQL & ",备用11='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("备用11"))) & "'"
            End If
            If tPZrs("备用12") = "" Then
                aSQL = aSQL & ",备用12=''"
            Else
                aSQL = aSQL & ",备用12='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("备用12"))) & "'"
            End If
            If tPZrs("备用13") = "" Then
                aSQL = aSQL & ",备用13=''"
            Else
                aSQL = aSQL & ",备用13='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("备用13"))) & "'"
            End If
            If tPZrs("备用14") = "" Then
                aSQL = aSQL & ",备用14=''"
            Else
                aSQL = aSQL & ",备用14='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("备用14"))) & "'"
            End If
            If tPZrs("备用15") = "" Then
                aSQL = aSQL & ",备用15=''"
            Else
                aSQL = aSQL & ",备用15='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("备用15"))) & "'"
            End If
            If tPZrs("备用16") = "" Then
                aSQL = aSQL & ",备用16=''"
            Else
                aSQL = aSQL & ",备用16='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("备用16"))) & "'"
            End If
            If tPZrs("备用17") = "" Then
                aSQL = aSQL & ",备用17=''"
            Else
                aSQL = aSQL & ",备用17='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("备用17"))) & "'"
            End If
            If tPZrs("备用18") = "" Then
                aSQL = aSQL & ",备用18=''"
            Else
                aSQL = aSQL & ",备用18='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("备用18"))) & "'"
            End If
            If tPZrs("备用19") = "" Then
                aSQL = aSQL & ",备用19=''"
            Else
                aSQL = aSQL & ",备用19='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("备用19"))) & "'"
            End If
            If tPZrs("备用20") = "" Then
                aSQL = aSQL & ",备用20=''"
            Else
                aSQL = aSQL & ",备用20='" & SqlText(dsJiBenCaoZuoItem.Tables(0).Rows(0).Item(dsPZ.Tables(0).Rows(iPZ_j).Item("备用20"))) & "'"
            End If

            ' Every write is stamped with the current time and user, whatever the mapping says.
            aSQL = aSQL & ",修改时间='" & tNow & "'"
            aSQL = aSQL & ",修改人='" & FKG.myselfG.YongHu & "'"

            tPZrs = Nothing
            ' Only rows of this operation are touched.
            bSQL = "A_JBID = '" & iJiBenCaoZuoID & "'"
            ' tIndex counts only the statements actually run. The target is the PZ row whose 行数
            ' leaves remainder tIndex+1 when divided by the PZ row count. With 3 rows, the
            ' statements hit remainders 1, 2, then 0.
            Dim tTiaojianS As String = " (行数 % " & dsPZList.Tables(0).Rows.Count & "= " & tIndex + 1 & ")"  '求余法来定位要更新的行
            Dim tTiaojianJishu As String = " (行数 % " & dsPZList.Tables(0).Rows.Count & "= 0 )"  '终结语句
            ' The last slot uses remainder 0, because the row count divided by itself leaves no
            ' remainder.
            If tIndex = dsPZList.Tables(0).Rows.Count - 1 Then
                aSQL = "Update PZ set " & aSQL & " where  " & bSQL & " and " & tTiaojianJishu
            Else
                aSQL = "Update PZ set " & aSQL & " where  " & bSQL & " and " & tTiaojianS
            End If
            mdbOpen.oleCommand.CommandText = aSQL
            Try
                ' A skipped row jumps to the next mapping row without advancing tIndex, so the
                ' next statement that runs takes the same slot.
                If tIsNULL Then Continue For
                ' tIndex is advanced before the call, so a failed statement still counts its slot.
                ' The function returns right after anyway.
                tIndex = tIndex + 1
                mdbOpen.oleCommand.ExecuteNonQuery()
            Catch ex As Exception
                ' No transaction is opened in this function, so statements already run stay
                ' applied when False is returned.
                Return False
            End Try
        Next
        ' True is also returned when dsPZ has no rows or every row was skipped, since then no
        ' statement ran.
        Return True

    End Function

End Class
