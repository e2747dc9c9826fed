' Keeps four running lists of process-step entries and evaluates a small formula language over the
' controls in gbSelect. For the third and fourth steps, a click appends a line with item,
' quantity, price and amount to a text box and adds the quantity to a dHeJi slot. For all four
' steps, a right mouse press removes the last line and subtracts its quantity again, so each dHeJi
' slot and its label follow their box. YunSuan strips spaces, recognises a V_ function prefix
' through YunSuanFu, cuts out the parenthesised arguments and dispatches to helpers. Those helpers
' split the arguments with getDouHaoIndex and call YunSuan on each part, so formulas nest. A bare
' name becomes the Text of the gbSelect control with that key; otherwise it stays literal text.
Partial Public Class LANNEREN
    Inherits System.Windows.Forms.Form

    Private Sub DSGX()
        ' Nothing is added until BeiYong8 holds an item; its text, passed through getKMDMfromQM,
        ' becomes the line's leading field.
        If BeiYong8.Text = "" Then Exit Sub
        ' Skips when either box is not numeric, or when both quantity and price are 0. A zero
        ' quantity with a price still adds a line.
        If IsNumeric(BeiYong2.Text) = False OrElse IsNumeric(BeiYong10.Text) = False Then Exit Sub
        If BeiYong2.Text = 0 AndAlso BeiYong10.Text = 0 Then Exit Sub
        ' The text is converted implicitly to a number; only the quantity feeds the running total,
        ' not the amount.
        dHeJi(2) += BeiYong2.Text
        Me.lblCangku.Text = "合计数量：" & dHeJi(2)
        ' Fields are joined with two spaces and the line ends with NewLine, giving for example "A
        ' 5  3  15" for quantity 5 and price 3. The right-press removal in DSGX(e) relies on this
        ' layout to find the quantity.
        BeiYong13.Text = BeiYong13.Text & FKF.FKF.getKMDMfromQM(BeiYong8.Text, " ") & "  " & BeiYong2.Text & "  " & BeiYong10.Text & "  " & BeiYong2.Text * BeiYong10.Text & Environment.NewLine
        ' Only the quantity is reset, so the next entry can reuse the item and price; focus goes
        ' back to the item box.
        BeiYong2.Text = 0
        Me.ActiveControl = BeiYong8
    End Sub
    ''' <summary>
    ''' Works like DSGX but for the fourth step: item BeiYong3, quantity BeiYong9, price BeiYong15,
    ''' list BeiYong14 and total dHeJi(3).
    ''' </summary>
    Private Sub DSiGX()
        If BeiYong3.Text = "" Then Exit Sub
        If IsNumeric(BeiYong9.Text) = False OrElse IsNumeric(BeiYong15.Text) = False Then Exit Sub
        If BeiYong9.Text = 0 AndAlso BeiYong15.Text = 0 Then Exit Sub
        dHeJi(3) += BeiYong9.Text
        Me.lblMXkemu2.Text = "合计数量：" & dHeJi(3)
        BeiYong14.Text = BeiYong14.Text & FKF.FKF.getKMDMfromQM(BeiYong3.Text, " ") & "  " & BeiYong9.Text & "  " & BeiYong15.Text & "  " & BeiYong9.Text * BeiYong15.Text & Environment.NewLine
        BeiYong9.Text = 0
        Me.ActiveControl = BeiYong3
    End Sub
    ''' <summary>
    ''' On a right press, removes the latest entry of the first step list BeiYong11 and keeps
    ''' dHeJi(0) and lblPzHao in step with the box.
    ''' </summary>
    Private Sub DYGX(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Left presses are ignored because the Click handler does the adding; only a right press
        ' undoes.
        If e.Button = Windows.Forms.MouseButtons.Left Then Exit Sub
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If BeiYong11.Text = "" Then Exit Sub
            ' Every appended line ends with NewLine, so the last element of Lines is empty and
            ' Length - 2 is the last real entry.
            Dim sText As String = BeiYong11.Lines.GetValue(BeiYong11.Lines.Length - 2)
            Dim dJinE As Decimal
            ' Splitting on single spaces into at most four parts turns "A  5  3  15" into "A", "",
            ' "5" and the rest. Index 2 is therefore the quantity, as long as the first field
            ' contains no spaces.
            dJinE = Split(sText, " ", 4, CompareMethod.Text).GetValue(2)
            ' Removes only the last occurrence of that line with its line break, so earlier
            ' identical lines stay.
            BeiYong11.Text = BeiYong11.Text.Remove(BeiYong11.Text.LastIndexOf(sText & Environment.NewLine, StringComparison.Ordinal), sText.Length + Environment.NewLine.Length)
            ' Subtracts the same quantity the add step put into this slot, e.g. a total of 12
            ' minus 5 gives 7.
            dHeJi(0) -= dJinE
            Me.lblPzHao.Text = "合计数量：" & dHeJi(0)
        End If
    End Sub

    ''' <summary>
    ''' Right-press undo for the second step list BeiYong12 and total dHeJi(1), parsed the same way
    ''' as in DYGX(e).
    ''' </summary>
    Private Sub DEGX(ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then Exit Sub
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If BeiYong12.Text = "" Then Exit Sub
            Dim sText As String = BeiYong12.Lines.GetValue(BeiYong12.Lines.Length - 2)
            Dim dJinE As Decimal
            dJinE = Split(sText, " ", 4, CompareMethod.Text).GetValue(2)
            BeiYong12.Text = BeiYong12.Text.Remove(BeiYong12.Text.LastIndexOf(sText & Environment.NewLine, StringComparison.Ordinal), sText.Length + Environment.NewLine.Length)
            dHeJi(1) -= dJinE
            Me.lblBeiyong11.Text = "合计数量：" & dHeJi(1)
        End If
    End Sub

    ''' <summary>
    ''' Right-press undo for the third step; it reverses what DSGX() appended to BeiYong13 and added
    ''' to dHeJi(2).
    ''' </summary>
    Private Sub DSGX(ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then Exit Sub
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If BeiYong13.Text = "" Then Exit Sub
            Dim sText As String = BeiYong13.Lines.GetValue(BeiYong13.Lines.Length - 2)
            Dim dJinE As Decimal
            dJinE = Split(sText, " ", 4, CompareMethod.Text).GetValue(2)
            BeiYong13.Text = BeiYong13.Text.Remove(BeiYong13.Text.LastIndexOf(sText & Environment.NewLine, StringComparison.Ordinal), sText.Length + Environment.NewLine.Length)
            dHeJi(2) -= dJinE
            Me.lblCangku.Text = "合计数量：" & dHeJi(2)
        End If
    End Sub
    ''' <summary>
    ''' Right-press undo for the fourth step; it reverses what DSiGX() appended to BeiYong14 and
    ''' added to dHeJi(3).
    ''' </summary>
    Private Sub DSiGX(ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then Exit Sub
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If BeiYong14.Text = "" Then Exit Sub
            Dim sText As String = BeiYong14.Lines.GetValue(BeiYong14.Lines.Length - 2)
            Dim dJinE As Decimal
            dJinE = Split(sText, " ", 4, CompareMethod.Text).GetValue(2)
            BeiYong14.Text = BeiYong14.Text.Remove(BeiYong14.Text.LastIndexOf(sText & Environment.NewLine, StringComparison.Ordinal), sText.Length + Environment.NewLine.Length)
            dHeJi(3) -= dJinE
            Me.lblMXkemu2.Text = "合计数量：" & dHeJi(3)
        End If
    End Sub
    ''' <summary>
    ''' Click adds an entry. The MouseDown handlers below are overloads with the same names and
    ''' remove an entry on a right press.
    ''' </summary>
    Private Sub 第一工序_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 第一工序.Click
        Call DYGX()
    End Sub
    Private Sub 第二工序_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 第二工序.Click
        Call DEGX()
    End Sub
    Private Sub 第三工序_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 第三工序.Click
        Call DSGX()
    End Sub
    Private Sub 第四工序_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 第四工序.Click
        Call DSiGX()
    End Sub
    ''' <summary>
    ''' Despite its name, this handles MouseDown, so a right press reaches the undo path.
    ''' </summary>
    Private Sub 第一工序_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles 第一工序.MouseDown
        DYGX(e)
    End Sub
    Private Sub 第二工序_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles 第二工序.MouseDown
        DEGX(e)
    End Sub
    Private Sub 第三工序_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles 第三工序.MouseDown
        DSGX(e)
    End Sub
    Private Sub 第四工序_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles 第四工序.MouseDown
        DSiGX(e)
    End Sub
#Region "运算符"
    ''' <summary>
    ''' Maps a formula to a function name by case-insensitive prefix. It returns the canonical
    ''' spelling, whose length YunSuan uses to find the opening parenthesis; "" means a plain name
    ''' or a literal.
    ''' </summary>
    Private Function YunSuanFu(ByVal sText As String) As String
        Dim sYunSuanFu As String = ""
        ' V_AutoSave only sets the flag and returns no name, so its text falls through and YunSuan
        ' treats it as a literal.
        If sText.StartsWith("V_AutoSave", StringComparison.CurrentCultureIgnoreCase) Then
            V_autosave(sText)
        End If

        If (sText.StartsWith("V_YETS", StringComparison.CurrentCultureIgnoreCase)) Then
            Return "V_YETS"
        End If

        If (sText.StartsWith("V_FKGSHS", StringComparison.CurrentCultureIgnoreCase)) Then
            Return "V_FKGSHS"
        End If
        If (sText.StartsWith("V_PRICE", StringComparison.CurrentCultureIgnoreCase)) Then
            Return "V_PRICE"
        End If
        If (sText.StartsWith("V_SubString", StringComparison.CurrentCultureIgnoreCase)) Then
            Return "V_SubString"
        End If
        If (sText.StartsWith("V_QZS", StringComparison.CurrentCultureIgnoreCase)) Then
            Return "V_QZS"
        End If
        If (sText.StartsWith("V_SSWR", StringComparison.CurrentCultureIgnoreCase)) Then
            Return "V_SSWR"
        End If
        If (sText.StartsWith("V_LianJie", StringComparison.CurrentCultureIgnoreCase)) Then
            Return "V_LianJie"
        End If
        If (sText.StartsWith("V_Sum", StringComparison.CurrentCultureIgnoreCase)) Then
            Return "V_Sum"
        End If
        If (sText.StartsWith("V_Jian", StringComparison.CurrentCultureIgnoreCase)) Then
            Return "V_Jian"
        End If
        If (sText.StartsWith("V_Cheng", StringComparison.CurrentCultureIgnoreCase)) Then
            Return "V_Cheng"
        End If
        If (sText.StartsWith("V_Chu", StringComparison.CurrentCultureIgnoreCase)) Then
            Return "V_Chu"
        End If
        If (sText.StartsWith("V_FKIF", StringComparison.CurrentCultureIgnoreCase)) Then
            Return "V_FKIF"
        End If
        Return sYunSuanFu
    End Function
    ''' <summary>
    ''' 自动保存标识
    ''' </summary>
    Private Sub V_autosave(ByVal sOBJKongJian As String)
        ' The argument is ignored; the call only raises the flag.
        bAutoSave = True
    End Sub
    ''' <summary>
    ''' 判断是否存在有控件属性
    ''' </summary>
    Private Function isKongJian(ByVal sText As String) As Boolean
        ' Looks up a gbSelect control by key; a name that is not found makes YunSuan keep the text
        ' as a literal.
        If Me.gbSelect.Controls.IndexOfKey(sText) = -1 Then
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' 开始运算
    ''' </summary>
    ''' <returns>运算后的结果</returns>
    Private Function YunSuan(ByVal sText As String)
        ' Removing every space means literals and control keys lose their spaces too; nested calls
        ' strip again without effect.
        sText = sText.Replace(" ", "")
        If sText = "" Then Return ""
        Dim sYunSuanFu As String = YunSuanFu(sText)
        Dim YunSuanText As String
        If sYunSuanFu = "" Then
            YunSuanText = sText
        ElseIf sText.Length < sYunSuanFu.Length + 2 OrElse sText.Chars(sYunSuanFu.Length) <> "("c OrElse Not sText.EndsWith(")") Then
            Return ""
        Else
            ' Takes the text between the outer parentheses. For "V_Sum(a,b)" the name has 5
            ' characters, so Substring(6, 10 - 7) gives "a,b".
            YunSuanText = sText.Substring(sYunSuanFu.Length + 1, sText.Length - (sYunSuanFu.Length + 2))
        End If
        Try
            ' No return type is declared, so results come back as Object, which can be a Decimal,
            ' Double or String depending on the helper.
            Select Case sYunSuanFu
                Case "V_FKIF"
                    Return V_FKIF(YunSuanText)
                Case "V_FKGSHS"
                    Return FKGN.FKGN.FKHanShu(gbSelect, YunSuanText)
                Case "V_PRICE"
                    Return FKGN.FKGN.getPrice(gbSelect, YunSuanText)
                Case "V_SubString"
                    Return V_SubString(YunSuanText)
                Case "V_QZS"
                    Return V_QZS(YunSuanText)
                Case "V_SSWR"
                    Return V_SSWR(YunSuanText)
                Case "V_YETS"
                    Return FKGN.FKGN.V_YETS(gbSelect, YunSuanText)
                Case "V_LianJie"
                    Return V_LianJie(YunSuanText)
                Case "V_Sum"
                    Return V_Sum(YunSuanText)
                Case "V_Jian"
                    Return V_Jian(YunSuanText)
                Case "V_Cheng"
                    Return V_Cheng(YunSuanText)
                Case "V_Chu"
                    Return V_Chu(YunSuanText)
                Case ""
                    If (Me.isKongJian(sText)) Then
                        Return gbSelect.Controls(sText).Text
                    Else
                        Return sText
                    End If
                Case Else
                    Return sText
            End Select
        Catch ex As Exception
            ' A failure in a helper or an external call yields an empty string instead of
            ' propagating.
            Return ""
        End Try

    End Function
#Region "预置函数"
    ''' <summary>
    ''' Returns the index of the first comma at parenthesis depth 0, so commas inside nested calls
    ''' are skipped. With no such comma the loop completes and i equals the length. Example:
    ''' "V_Sum(1,2),3" gives 10.
    ''' </summary>
    Private Function getDouHaoIndex(ByVal stext As String) As Integer
        Dim i As Integer = 0
        Dim iZuoNum As Integer = 0
        For i = 0 To stext.Length - 1
            Select Case stext.Substring(i, 1)
                Case "("
                    iZuoNum = iZuoNum + 1
                Case ")"
                    iZuoNum = iZuoNum - 1
                Case ","
                    If iZuoNum = 0 Then
                        Exit For
                    End If
            End Select
        Next
        Return i
    End Function

    ''' <summary>
    ''' 条件判断返回不同结果
    ''' </summary>
    Private Function V_FKIF(ByVal sCanShu As String)
        Try
            Dim SFANHUI As Object
            Dim sFuHao As String
            Dim sVALUE1 As String
            Dim sVALUE2 As String
            Dim sJIEGUO1 As String
            Dim sJIEGUO2 As String

            ' Arguments are value1, operator, value2, result if true and result if false. Each
            ' Remove drops an argument plus its comma; with fewer than five arguments Remove
            ' throws and the result is "".
            sVALUE1 = sCanShu.Substring(0, Me.getDouHaoIndex(sCanShu))
            sCanShu = sCanShu.Remove(0, sVALUE1.Length + 1)
            sFuHao = sCanShu.Substring(0, Me.getDouHaoIndex(sCanShu))
            sCanShu = sCanShu.Remove(0, sFuHao.Length + 1)
            sVALUE2 = sCanShu.Substring(0, Me.getDouHaoIndex(sCanShu))
            sCanShu = sCanShu.Remove(0, sVALUE2.Length + 1)
            sJIEGUO1 = sCanShu.Substring(0, Me.getDouHaoIndex(sCanShu))
            sCanShu = sCanShu.Remove(0, sJIEGUO1.Length + 1)
            ' The last argument takes all remaining text, commas included.
            sJIEGUO2 = sCanShu
            ' The operator is upper-cased, so startwith and contains match in any letter case.
            Select Case sFuHao.ToUpper
                Case "="
                    ' Only the chosen branch is evaluated. The operands are Object values, and two
                    ' Strings, such as control texts, compare as text, so "10" < "9" holds.
                    If Me.YunSuan(sVALUE1) = Me.YunSuan(sVALUE2) Then
                        SFANHUI = Me.YunSuan(sJIEGUO1)
                    Else
                        SFANHUI = Me.YunSuan(sJIEGUO2)
                    End If
                Case "<>"
                    If Me.YunSuan(sVALUE1) <> Me.YunSuan(sVALUE2) Then
                        SFANHUI = Me.YunSuan(sJIEGUO1)
                    Else
                        SFANHUI = Me.YunSuan(sJIEGUO2)
                    End If
                Case "<"
                    If Me.YunSuan(sVALUE1) < Me.YunSuan(sVALUE2) Then
                        SFANHUI = Me.YunSuan(sJIEGUO1)
                    Else
                        SFANHUI = Me.YunSuan(sJIEGUO2)
                    End If
                Case ">"
                    If Me.YunSuan(sVALUE1) > Me.YunSuan(sVALUE2) Then
                        SFANHUI = Me.YunSuan(sJIEGUO1)
                    Else
                        SFANHUI = Me.YunSuan(sJIEGUO2)
                    End If
                Case "<="
                    If Me.YunSuan(sVALUE1) <= Me.YunSuan(sVALUE2) Then
                        SFANHUI = Me.YunSuan(sJIEGUO1)
                    Else
                        SFANHUI = Me.YunSuan(sJIEGUO2)
                    End If
                Case ">="
                    If Me.YunSuan(sVALUE1) >= Me.YunSuan(sVALUE2) Then
                        SFANHUI = Me.YunSuan(sJIEGUO1)
                    Else
                        SFANHUI = Me.YunSuan(sJIEGUO2)
                    End If
                ' STARTWITH and CONTAINS convert both sides to strings before testing.
                Case "STARTWITH"
                    If CStr(Me.YunSuan(sVALUE1)).StartsWith(CStr(Me.YunSuan(sVALUE2))) Then
                        SFANHUI = Me.YunSuan(sJIEGUO1)
                    Else
                        SFANHUI = Me.YunSuan(sJIEGUO2)
                    End If
                Case "CONTAINS"
                    If CStr(Me.YunSuan(sVALUE1)).Contains(CStr(Me.YunSuan(sVALUE2))) Then
                        SFANHUI = Me.YunSuan(sJIEGUO1)
                    Else
                        SFANHUI = Me.YunSuan(sJIEGUO2)
                    End If
                Case Else
                    ' An unrecognised operator gives "".
                    SFANHUI = ""
            End Select
            Return SFANHUI
        Catch ex As Exception
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Adds two evaluated arguments as Decimal. Everything after the first top-level comma is the
    ''' second argument. A missing comma or a failed conversion yields 0.
    ''' </summary>
    Private Function V_Sum(ByVal sCanShu As String)
        Dim dJieGuo As Decimal = 0
        Try
            Dim value1 As String = sCanShu.Substring(0, Me.getDouHaoIndex(sCanShu))
            Dim value2 As String = sCanShu.Remove(0, value1.Length + 1)
            dJieGuo = CDec(Me.YunSuan(value1)) + CDec(Me.YunSuan(value2))
        Catch ex As Exception
            dJieGuo = 0
        End Try
        Return dJieGuo
    End Function
    Private Function V_Jian(ByVal sCanShu As String)
        Dim dJieGuo As Decimal = 0
        Try
            Dim value1 As String = sCanShu.Substring(0, Me.getDouHaoIndex(sCanShu))
            Dim value2 As String = sCanShu.Remove(0, value1.Length + 1)
            ' The difference is taken on the Object results first and then converted to Decimal.
            dJieGuo = CDec(Me.YunSuan(value1) - Me.YunSuan(value2))

        Catch ex As Exception
            dJieGuo = 0
        End Try
        Return dJieGuo
    End Function
    Private Function V_Cheng(ByVal sCanShu As String)
        Dim dJieGuo As Decimal = 0
        Try
            Dim value1 As String = sCanShu.Substring(0, Me.getDouHaoIndex(sCanShu))
            Dim value2 As String = sCanShu.Remove(0, value1.Length + 1)
            dJieGuo = CDec(Me.YunSuan(value1) * Me.YunSuan(value2))
        Catch ex As Exception
            dJieGuo = 0
        End Try
        Return dJieGuo
    End Function
    Private Function V_Chu(ByVal sCanShu As String)
        Dim dJieGuo As Double = 0
        Try
            Dim value1 As String = sCanShu.Substring(0, Me.getDouHaoIndex(sCanShu))
            Dim value2 As String = sCanShu.Remove(0, value1.Length + 1)
            Dim dROW As Double = CDbl(Me.YunSuan(value2))
            ' A divisor that evaluates to zero returns 0 instead of raising; the divisor is
            ' evaluated again for the division itself.
            If dROW = 0 Then
                Return 0
            End If
            ' The quotient is a Double, e.g. V_Chu(7,2) gives 3.5.
            dJieGuo = Me.YunSuan(value1) / Me.YunSuan(value2)
        Catch ex As Exception
            dJieGuo = 0
        End Try
        Return dJieGuo
    End Function
    ''' <summary>
    ''' 将函数返回的结果用连接符起来
    ''' </summary>
    Private Function V_LianJie(ByVal sCanShu As String)
        Dim sJieGuo As String = ""
        Try
            Dim value1 As String = sCanShu.Substring(0, Me.getDouHaoIndex(sCanShu))
            Dim value2 As String = sCanShu.Remove(0, value1.Length + 1)
            ' Joins the two results as text: with control A holding 12, V_LianJie(A,-1) gives
            ' "12-1".
            sJieGuo = Me.YunSuan(value1).ToString + Me.YunSuan(value2).ToString
        Catch ex As Exception
            sJieGuo = ""
        End Try
        Return sJieGuo
    End Function
    ''' <summary>
    ''' 控件求四舍五入
    ''' </summary>
    Private Function V_SSWR(ByVal sCanShu As String)
        Dim dJieGuo As Double = 0
        Try
            Dim value1 As String = sCanShu.Substring(0, Me.getDouHaoIndex(sCanShu))
            Dim value2 As String = sCanShu.Remove(0, value1.Length + 1)
            ' Math.Round on a Decimal rounds midpoints to even, so 2.345 to 2 places gives 2.34
            ' and 2.355 gives 2.36. The result is held as a Double, and a place count outside 0 to
            ' 28 yields 0.
            dJieGuo = Math.Round(CDec(Me.YunSuan(value1)), CInt(Me.YunSuan(value2)))
        Catch ex As Exception
            dJieGuo = 0
        End Try
        Return dJieGuo
    End Function
    ''' <summary>
    ''' 控件求取整数
    ''' </summary>
    Private Function V_QZS(ByVal sCanShu As String)
        Dim dJieGuo As Double = 0
        Try
            Dim value1 As String = sCanShu.Substring(0, Me.getDouHaoIndex(sCanShu))
            ' Only the first argument is used; truncation goes toward zero, so -3.7 gives -3.
            dJieGuo = Math.Truncate(CDbl(Me.YunSuan(value1)))
        Catch ex As Exception
            dJieGuo = 0
        End Try
        Return dJieGuo
    End Function
    ''' <summary>
    ''' 从第几位获取几位
    ''' </summary>
    Private Function V_SubString(ByVal sCanShu As String)
        Dim sFanHuiHuiHe As String = ""
        Try
            Dim value1 As String = sCanShu.Substring(0, Me.getDouHaoIndex(sCanShu))
            Dim value2 As String = sCanShu.Remove(0, value1.Length + 1)
            ' value2 is cut down to the second argument; value3 is the rest after both arguments
            ' and their two commas.
            value2 = value2.Substring(0, getDouHaoIndex(value2))
            Dim value3 As String = sCanShu.Remove(0, value1.Length + value2.Length + 2)
            ' The start is zero-based. If start plus length runs past the text, the result is ""
            ' instead of an exception, e.g. V_SubString(ABCDEF,1,3) gives "BCD".
            If CStr(Me.YunSuan(value1)).Length < CInt(Me.YunSuan(value2)) + CInt(Me.YunSuan(value3)) Then
                Return ""
            End If
            sFanHuiHuiHe = CStr(Me.YunSuan(value1)).Substring(CInt(Me.YunSuan(value2)), CInt(Me.YunSuan(value3)))
        Catch ex As Exception
            sFanHuiHuiHe = ""
        End Try
        Return sFanHuiHuiHe
    End Function

#End Region
#End Region
End Class
