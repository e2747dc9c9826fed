' Evaluates a small prefix-function expression language, plus two helpers for verifying RSA
' signatures over MD5 hashes. YunSuan is the entry point. It uses YunSuanFu to find the function
' name, strips the surrounding parentheses and hands the inner text to a V_ handler. Each handler
' splits its arguments at top-level commas with getDouHaoIndex and evaluates each argument by
' calling YunSuan again, so calls can nest. Plain operands become the Text of a same-named control
' in gbSelect, or stay as literal text. getPrice and V_YETS build SQL queries for mdb, and most
' failures come back as "" or 0 instead of being thrown.
Imports FKF.FKF
Imports FKG.myselfG
Imports System.Data
Imports MDBReadWrite
Imports System.Management
Imports Microsoft.Win32
Imports System.Math
Imports System.Double
Imports System.Convert
Imports FKG.myFile
Imports System.IO.FileStream
Imports System.Text
Imports System.Security.Cryptography
Imports System.IO
Imports WELVIREN.WELVIREN
Imports System.Web.Services.Protocols
Imports Microsoft.VisualBasic


Partial Public Class FKGN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the public key from its XML form and checks the base64 signature in the third argument
    ''' against the base64 MD5 hash bytes in the second. Bad base64, bad key XML or a failed check
    ''' all return False.
    ''' </summary>
    Private Function SignatureDeformatter(ByVal p_strKeyPublic As String, ByVal p_strHashbyteDeformatter As String, ByVal p_strDeformatterData As String) As Boolean
        Dim rsa As RSACryptoServiceProvider
        Dim DeHashData As Byte()
        Dim DeRsaFormatter As RSAPKCS1SignatureDeformatter
        Dim DeFormatterData As [Byte]()

        Try
            DeHashData = Convert.FromBase64String(p_strHashbyteDeformatter)
            rsa = New RSACryptoServiceProvider()
            rsa.FromXmlString(p_strKeyPublic)
            DeRsaFormatter = New RSAPKCS1SignatureDeformatter(rsa)
            ' The hash name must match the algorithm that produced the hash bytes; GetHash
            ' produces the same MD5 digest size.
            DeRsaFormatter.SetHashAlgorithm("MD5")
            DeFormatterData = Convert.FromBase64String(p_strDeformatterData)

            If DeRsaFormatter.VerifySignature(DeHashData, DeFormatterData) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns the base64 MD5 digest of the GB2312 bytes of the text, which is the form
    ''' SignatureDeformatter decodes from its second argument. Returns "" if encoding or hashing
    ''' throws.
    ''' </summary>
    Private Function GetHash(ByVal m_strSource As String) As String
        Dim objhash As HashAlgorithm
        Dim Bytesource As [Byte]()
        Dim Bythash As Byte()
        Dim Bythashbase64 As String
        Try
            objhash = HashAlgorithm.Create("MD5")
            Bytesource = System.Text.Encoding.GetEncoding("GB2312").GetBytes(m_strSource)
            Bythash = objhash.ComputeHash(Bytesource)
            Bythashbase64 = Convert.ToBase64String(Bythash)
            Return Bythashbase64
        Catch ex As Exception
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Returns the function name that the text starts with, ignoring case, or "" if none matches.
    ''' The match is by prefix only, so "V_SumX(1,2)" returns "V_Sum", and YunSuan then rejects it
    ''' because the character after the name is not "(".
    ''' </summary>
    Private Function YunSuanFu(ByVal sText As String) As String
        Dim stempText As String = ""
        ' A V_AutoSave prefix only sets the flag. No later test matches it, so the function
        ' returns "" and YunSuan treats the whole text as a plain operand.
        If sText.StartsWith("V_AutoSave", StringComparison.CurrentCultureIgnoreCase) Then
            V_autosave(sText)
        End If
        If sText.StartsWith("V_YETS", StringComparison.CurrentCultureIgnoreCase) Then
            Return "V_YETS"
        End If
        If sText.StartsWith("V_FKGSHS", StringComparison.CurrentCultureIgnoreCase) Then
            Return "V_FKGSHS"
        End If
        If sText.StartsWith("V_PRICE", StringComparison.CurrentCultureIgnoreCase) Then
            Return "V_PRICE"
        End If
        If sText.StartsWith("V_SubString", StringComparison.CurrentCultureIgnoreCase) Then
            Return "V_SubString"
        End If
        If sText.StartsWith("V_QZS", StringComparison.CurrentCultureIgnoreCase) Then
            Return "V_QZS"
        End If
        If sText.StartsWith("V_SSWR", StringComparison.CurrentCultureIgnoreCase) Then
            Return "V_SSWR"
        End If
        If sText.StartsWith("V_LianJie", StringComparison.CurrentCultureIgnoreCase) Then
            Return "V_LianJie"
        End If
        If sText.StartsWith("V_Sum", StringComparison.CurrentCultureIgnoreCase) Then
            Return "V_Sum"
        End If
        If sText.StartsWith("V_Jian", StringComparison.CurrentCultureIgnoreCase) Then
            Return "V_Jian"
        End If
        If sText.StartsWith("V_Cheng", StringComparison.CurrentCultureIgnoreCase) Then
            Return "V_Cheng"
        End If
        If sText.StartsWith("V_Chu", StringComparison.CurrentCultureIgnoreCase) Then
            Return "V_Chu"
        End If
        If sText.StartsWith("V_FKIF", StringComparison.CurrentCultureIgnoreCase) Then
            Return "V_FKIF"
        End If
        Return ""
    End Function
    ''' <summary>
    ''' The argument is ignored; any V_AutoSave text only switches bAutoSave on.
    ''' </summary>
    Private Sub V_autosave(ByVal sOBJKongJian As String)
        bAutoSave = True
    End Sub
    ''' <summary>
    ''' Brackets each dot-separated part as a SQL identifier, escaping "]" as "]]". A part that is
    ''' already bracketed is unwrapped and unescaped first, so quoting twice gives the same result.
    ''' Example: "dbo.[My]]T]" becomes "[dbo].[My]]T]". Dots always split, even inside brackets.
    ''' </summary>
    Private Function QuoteSqlName(ByVal sName As String) As String
        Dim parts As String() = sName.Split("."c)
        For i As Integer = 0 To parts.Length - 1
            Dim p As String = parts(i).Trim
            If p.Length >= 2 AndAlso p.StartsWith("[") AndAlso p.EndsWith("]") Then
                p = p.Substring(1, p.Length - 2).Replace("]]", "]")
            End If
            parts(i) = "[" & p.Replace("]", "]]") & "]"
        Next
        Return String.Join(".", parts)
    End Function
    ''' <summary>
    ''' True when gbSelect directly holds a control with this key. ControlCollection.IndexOfKey
    ''' matches keys without regard to case.
    ''' </summary>
    Private Function isKongJian(ByVal sText As String) As Boolean
        If Me.gbSelect.Controls.IndexOfKey(sText) = -1 Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Evaluates one expression. Text with a function prefix must look exactly like Name(args),
    ''' otherwise the result is "". Text without a prefix is resolved as a control name or kept as a
    ''' literal. Exceptions from handlers, including getPrice and V_YETS, become "" here.
    ''' </summary>
    Private Function YunSuan(ByVal sText As String) As Object
        Dim stempText As String
        sText = sText.Trim
        If sText = "" Then Return ""
        Dim sYunSuanFu As String = YunSuanFu(sText)
        If sYunSuanFu = "" Then
            stempText = sText
        ElseIf sText.Length < sYunSuanFu.Length + 2 OrElse sText.Chars(sYunSuanFu.Length) <> "("c OrElse Not sText.EndsWith(")") Then
            Return ""
        Else
            ' Takes the text between the outer parentheses. For "V_Sum(1,2)", the name length is
            ' 5, so this is Substring(6, 10-7) and gives "1,2".
            stempText = sText.Substring(sYunSuanFu.Length + 1, sText.Length - (sYunSuanFu.Length + 2)).Trim
        End If
        Try
            Select Case sYunSuanFu
                Case "V_FKIF"
                    Return V_FKIF(stempText)
                Case "V_FKGSHS"
                    Return FKHanShu(stempText)
                Case "V_PRICE"
                    Return getPrice(stempText)
                Case "V_SubString"
                    Return V_SubString(stempText)
                Case "V_QZS"
                    Return V_QZS(stempText)
                Case "V_SSWR"
                    Return V_SSWR(stempText)
                Case "V_YETS"
                    Return V_YETS(stempText)
                Case "V_LianJie"
                    Return V_LianJie(stempText)
                Case "V_Sum"
                    Return V_Sum(stempText)
                Case "V_Jian"
                    Return V_Jian(stempText)
                Case "V_Cheng"
                    Return V_Cheng(stempText)
                Case "V_Chu"
                    Return V_Chu(stempText)
                Case ""
                    ' A plain operand that names a control in gbSelect yields that control's
                    ' current Text. Any other operand yields the text itself, so "5" stays the
                    ' string "5".
                    If isKongJian(sText) Then
                        Return Me.gbSelect.Controls(sText).Text
                    Else
                        Return sText
                    End If
                Case Else
                    Return sText
            End Select

        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Returns the index of the first comma outside any parentheses, or the text length if there is
    ''' none. For "V_Sum(a,b),c" it returns 10. Quotes are not treated specially, so a comma inside
    ''' literal text still splits.
    ''' </summary>
    Private Function getDouHaoIndex(ByVal stext As String) As Integer
        Dim i As Integer = 0
        Dim inum As Integer = 0
        For i = 0 To stext.Length - 1
            Select Case stext.Substring(i, 1)
                Case "("
                    inum += 1
                Case ")"
                    inum -= 1
                Case ","
                    If inum = 0 Then
                        Exit For
                    End If
            End Select
        Next
        Return i
    End Function

    ''' <summary>
    ''' Takes five arguments: left, operator, right, value if true, value if false. Both sides are
    ''' evaluated as Objects with late-bound comparison. Two strings compare as text, so literal
    ''' "10" &lt; "9" is true, while numeric results from V_Sum and the like compare as numbers. An
    ''' unknown operator gives "".
    ''' </summary>
    Private Function V_FKIF(ByVal sCanShu As String) As Object
        Dim sText As String
        Dim sFS As String
        Dim sFWEI As String
        Dim sTR As String
        Dim sFR As String
        Try
            ' Each step cuts one argument and removes it along with its comma. With only four
            ' arguments, the last Remove runs past the end and throws, so the result is "".
            sFS = sCanShu.Substring(0, getDouHaoIndex(sCanShu))
            sCanShu = sCanShu.Remove(0, sFS.Length + 1)
            sFWEI = sCanShu.Substring(0, getDouHaoIndex(sCanShu))
            sCanShu = sCanShu.Remove(0, sFWEI.Length + 1)
            sTR = sCanShu.Substring(0, getDouHaoIndex(sCanShu))
            sCanShu = sCanShu.Remove(0, sTR.Length + 1)
            sFR = sCanShu.Substring(0, getDouHaoIndex(sCanShu))
            sCanShu = sCanShu.Remove(0, sFR.Length + 1)
            ' Whatever is left, including any further commas, becomes the false branch.
            sText = sCanShu
            Select Case sFWEI.ToUpper
                Case "="
                    If YunSuan(sFS) = YunSuan(sTR) Then
                        Return YunSuan(sFR)
                    Else
                        Return YunSuan(sText)
                    End If
                Case "<>"
                    If YunSuan(sFS) <> YunSuan(sTR) Then
                        Return YunSuan(sFR)
                    Else
                        Return YunSuan(sText)
                    End If
                Case "<"
                    If YunSuan(sFS) < YunSuan(sTR) Then
                        Return YunSuan(sFR)
                    Else
                        Return YunSuan(sText)
                    End If
                Case ">"
                    If YunSuan(sFS) > YunSuan(sTR) Then
                        Return YunSuan(sFR)
                    Else
                        Return YunSuan(sText)
                    End If
                Case "<="
                    If YunSuan(sFS) <= YunSuan(sTR) Then
                        Return YunSuan(sFR)
                    Else
                        Return YunSuan(sText)
                    End If
                Case ">="
                    If YunSuan(sFS) >= YunSuan(sTR) Then
                        Return YunSuan(sFR)
                    Else
                        Return YunSuan(sText)
                    End If
                ' STARTWITH and CONTAINS convert both sides to strings and compare them
                ' case-sensitively.
                Case "STARTWITH"
                    If CStr(YunSuan(sFS)).StartsWith(CStr(YunSuan(sTR))) Then
                        Return YunSuan(sFR)
                    Else
                        Return YunSuan(sText)
                    End If
                Case "CONTAINS"
                    If CStr(YunSuan(sFS)).Contains(CStr(YunSuan(sTR))) Then
                        Return YunSuan(sFR)
                    Else
                        Return YunSuan(sText)
                    End If
                Case Else
                    Return ""

            End Select

        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Adds two arguments, each converted to Decimal. Text such as "1.5" converts. A failed
    ''' conversion, or a call with one argument that makes Remove throw, gives 0.
    ''' </summary>
    Private Function V_Sum(ByVal sCanShu As String) As Object
        Dim a As Decimal = 0
        Try
            Dim sFS As String = sCanShu.Substring(0, getDouHaoIndex(sCanShu))
            Dim sTR As String = sCanShu.Remove(0, sFS.Length + 1)

            a = CDec(YunSuan(sFS)) + CDec(YunSuan(sTR))
        Catch ex As Exception
            a = 0
        End Try
        Return a
    End Function
    Private Function V_Jian(ByVal sCanShu As String) As Object
        Dim a As Decimal = 0
        Try
            Dim sFS As String = sCanShu.Substring(0, getDouHaoIndex(sCanShu))
            Dim sTR As String = sCanShu.Remove(0, sFS.Length + 1)

            ' Late-bound subtraction of the two evaluated Objects, then converted to Decimal. Any
            ' failure gives 0.
            a = CDec(YunSuan(sFS) - YunSuan(sTR))
        Catch ex As Exception
            a = 0
        End Try
        Return a
    End Function
    Private Function V_Cheng(ByVal sCanShu As String) As Object
        Dim a As Decimal = 0
        Try
            Dim sFS As String = sCanShu.Substring(0, getDouHaoIndex(sCanShu))
            Dim sTR As String = sCanShu.Remove(0, sFS.Length + 1)

            ' Late-bound multiplication of the two evaluated Objects, then converted to Decimal.
            ' Any failure gives 0.
            a = CDec(YunSuan(sFS) * YunSuan(sTR))
        Catch ex As Exception
            a = 0
        End Try
        Return a
    End Function
    ''' <summary>
    ''' Divides as Double. A divisor that evaluates to 0 returns 0 instead of infinity. A divisor
    ''' that cannot be converted to Double also falls to 0 through the catch.
    ''' </summary>
    Private Function V_Chu(ByVal sCanShu As String) As Object
        Dim a As Double = 0
        Dim sFS As String
        Dim sTR As String
        Try
            sFS = sCanShu.Substring(0, getDouHaoIndex(sCanShu))
            sTR = sCanShu.Remove(0, sFS.Length + 1)

            Dim b As Double = YunSuan(sTR)
            If b = 0 Then
                Return 0
            Else
                a = YunSuan(sFS) / YunSuan(sTR)
            End If
        Catch ex As Exception
            a = 0
        End Try
        Return a
    End Function
    ''' <summary>
    ''' Joins the string forms of the two evaluated arguments, for example V_LianJie(A,1) gives
    ''' "A1".
    ''' </summary>
    Private Function V_LianJie(ByVal sCanShu As String) As Object
        Dim x As String = ""
        Try
            Dim sFS As String = sCanShu.Substring(0, getDouHaoIndex(sCanShu))
            Dim sTR As String = sCanShu.Remove(0, sFS.Length + 1)
            x = YunSuan(sFS).ToString & YunSuan(sTR).ToString
            Return x
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Rounds the first argument to the number of decimals given by the second. Math.Round on a
    ''' Decimal rounds half to even, so 2.345 at 2 places gives 2.34. A decimal count outside 0 to
    ''' 28 throws, which gives 0.
    ''' </summary>
    Private Function V_SSWR(ByVal sCanShu As String) As Object
        Dim i As Double = 0


        Try
            Dim sFS As String = sCanShu.Substring(0, getDouHaoIndex(sCanShu))
            Dim sTR As String = sCanShu.Remove(0, sFS.Length + 1)
            i = Convert.ToDouble(Math.Round(CDec(YunSuan(sFS)), CInt(YunSuan(sTR))))
        Catch ex As Exception
            i = 0
        End Try
        Return i
    End Function
    ''' <summary>
    ''' Uses only the text before the first top-level comma, or all of it if there is none.
    ''' Truncates toward zero, so -2.7 gives -2.
    ''' </summary>
    Private Function V_QZS(ByVal sCanShu As String) As Object
        Dim i As Double = 0
        Try
            Dim sFS As String = sCanShu.Substring(0, getDouHaoIndex(sCanShu))
            i = Math.Truncate(CDbl(YunSuan(sFS)))
        Catch ex As Exception
            i = 0
        End Try
        Return i
    End Function
    ''' <summary>
    ''' Takes three arguments: source text, start index and length. The first cut at getDouHaoIndex
    ''' leaves the start argument in sTR.
    ''' </summary>
    Private Function V_SubString(ByVal sCanShu As String) As Object
        Dim x As String = ""
        Try
            Dim sFS As String = sCanShu.Substring(0, getDouHaoIndex(sCanShu))
            Dim sTR As String = sCanShu.Remove(0, sFS.Length + 1)
            sTR = sTR.Substring(0, getDouHaoIndex(sTR))

            ' Skips the source, the start and both commas, so the rest is the length argument.
            Dim sTR2 As String = sCanShu.Remove(0, sFS.Length + sTR.Length + 2)

            ' Returns "" when start plus length goes past the end. Example: "ABCDEF",2,3 passes
            ' the check (6 >= 5) and gives "CDE".
            If CStr(YunSuan(sFS)).Length < CInt(YunSuan(sTR)) + CInt(YunSuan(sTR2)) Then
                Return ""
            Else
                x = CStr(YunSuan(sFS)).Substring(CInt(YunSuan(sTR)), CInt(YunSuan(sTR2)))
                Return x
            End If

        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Takes six comma-separated arguments: the 科目 value, the 对应科目 value, the table, the 编号 prefix,
    ''' the field, and a row count. It returns the field from the first row of the newest matching
    ''' rows, or 0 if any query step fails.
    ''' </summary>
    Private Function getPrice(ByVal sR As String) As Object
        ' All spaces are removed before splitting, so no argument can keep a space.
        sR = sR.Replace(" ", "")
        Dim iItem, iYYE As Integer
        Dim sFS As String = sR.Substring(0, getDouHaoIndex(sR))
        sR = sR.Remove(0, sFS.Length + 1)
        Dim sTR As String = sR.Substring(0, getDouHaoIndex(sR))
        sR = sR.Remove(0, sTR.Length + 1)
        Dim sTable As String = sR.Substring(0, getDouHaoIndex(sR))
        sR = sR.Remove(0, sTable.Length + 1)
        Dim sWhere As String
        Dim sTR1, sYYE As String
        Dim sItem As String = sR.Substring(0, getDouHaoIndex(sR))
        sR = sR.Remove(0, sItem.Length + 1)
        Dim sFY As String = sR.Substring(0, getDouHaoIndex(sR))
        sR = sR.Remove(0, sFY.Length + 1)
        ' The row count is converted straight from the raw text rather than evaluated, so it must
        ' be an integer literal. A non-integer throws out to YunSuan, which returns "".
        iYYE = CInt(sR)
        sWhere = ""
        sTR1 = CStr(YunSuan(sFS))
        ' An empty first argument means no 科目 filter. A first argument that evaluates to empty
        ' returns 0 without querying. The same rule applies to the second argument.
        If sFS = "" Then
            sWhere = " 1=1 "
        Else
            If sTR1 = "" Then
                Return 0
            Else
                sWhere = " 科目 ='" & Replace(getKMDMfromQM(sTR1, " "), "'", "''") & "' "
            End If
        End If
        sYYE = CStr(YunSuan(sTR))
        If sTR = "" Then
        Else
            If sYYE = "" Then
                Return 0
            Else
                sWhere = sWhere & " and 对应科目 ='" & Replace(getKMDMfromQM(sYYE, " "), "'", "''") & "' "
            End If
        End If

        If sItem = "" Then
        Else
            sItem = CStr(YunSuan(sItem))
            ' 编号 must start with the prefix and have this exact length. For example, if the two
            ' widths add up to 6 and the prefix is "AB", the required length is 10.
            iItem = iBianHaoWeiShu + iNianFenWeiShu + sItem.Length + 2
            sWhere = sWhere & " and CHARINDEX('" & Replace(sItem, "'", "''") & "',编号)=1 and len(编号)=" & iItem
        End If

        Dim sSQL As String
        Try
            ' The inner query takes the top N rows by 日期 then 建立时间. The outer DISTINCT re-sorts
            ' them by 日期 then A_JBID, and the first row's first column is the result.
            sSQL = "SELECT DISTINCT * FROM (select top " & CInt(YunSuan(CStr(iYYE))).ToString(System.Globalization.CultureInfo.InvariantCulture) & " " & QuoteSqlName(CStr(YunSuan(sFY))) & ",日期,A_JBID from " & QuoteSqlName(CStr(YunSuan(sTable))) & " where 显示=1 and " & sWhere & " order by 日期 DESC,建立时间 desc) as ttt ORDER BY 日期 DESC,A_JBID desc"
        Catch ex As Exception
            Return 0
        End Try
        Try
            Dim y As Object
            ' Returns 0 when there are no rows, because Rows(0) throws.
            y = mdb.ReaderOpen(sSQL).Tables(0).Rows(0).Item(0)
            Return y
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Takes four arguments split on plain commas, so the first one cannot contain a nested call
    ''' with commas. They are: the subject expression, the ledger kind, the mode, and
    ''' colon-separated warehouse IDs. The result is the value from the year table plus the net
    ''' debit-minus-credit sum from the movement table.
    ''' </summary>
    Private Function V_YETS(ByVal sCanShu As String) As Object

        If sCanShu = "" Then
            Return ""
        End If
        Dim sTR As String
        Dim xTR As String
        Dim cTR As String
        Dim cTable As String
        Try
            ' Fewer than four parts, or a subject that getKMDMfromQM maps to "", returns "".
            sTR = getKMDMfromQM(CStr(YunSuan(Split(sCanShu, ",")(0))), " ")
            If sTR = "" Then
                Return ""
            Else
                cTable = Split(sCanShu, ",")(1)
                xTR = Split(sCanShu, ",")(2)
                cTR = Split(sCanShu, ",")(3)
            End If
        Catch ex As Exception
            Return ""
        End Try

        Dim ds As DataSet
        Dim dNCSL As Decimal
        Dim dSE As Decimal
        Dim cYueTable As String
        ' Maps the ledger kind to its year table and movement table. An unknown kind returns "".
        Select Case cTable
            Case "凭证"
                cTable = "KMYE"
                cYueTable = "PZ"
            Case "库存"
                cTable = "KCYE"
                cYueTable = "KuCun"
            Case "工资"
                cTable = "GZYE"
                cYueTable = "GongZi"
            Case "委外"
                cTable = "WWYE"
                cYueTable = "GongZi"
            Case Else
                Return ""
        End Select
        Dim sckid As String = ""
        ' Empty or "-1" means no warehouse filter.
        If cTR <> "" Then
            If cTR = "-1" Then GoTo 1
            Dim i As Integer
            For i = 0 To Split(cTR, ":").Length - 1
                ' Each ID must parse as a Long, otherwise the exception reaches YunSuan, which
                ' returns "". Example: "1:3" builds " and ( CangKuID=1 or  CangKuID=3)".
                sckid = sckid & " CangKuID=" & Long.Parse(CStr(Split(cTR, ":").GetValue(i)).Trim, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture) & " or "
            Next
            ' Removes the trailing " or " left by the loop.
            sckid = sckid.Remove(sckid.Length - 4, 4)
            sckid = " and (" & sckid & ")"
        End If
1:
        ' Mode "余额" sums the amount columns; any other mode sums the quantity columns. With no
        ' rows, either part counts as 0.
        If xTR = "余额" Then
            ds = mdb.ReaderOpen("select isNUll(NCJFYE-NCDFYE,0) as ncye from " & cTable & " where nian=" & NianFen & " and KMDM ='" & Replace(sTR, "'", "''") & "'" & sckid)
            If ds.Tables(0).Rows.Count = 0 Then
                dNCSL = 0
            Else
                dNCSL = CDec(ds.Tables(0).Rows(0).Item(0))
            End If

            ds.Clear()

            ' The movement tables name the warehouse column 仓库, so the filter is rewritten to use
            ' it.
            ds = mdb.ReaderOpen("select isnull(sum(借方金额)-sum(贷方金额),0) as FSE from " & cYueTable & " where 年份=" & NianFen & " and 科目='" & Replace(sTR, "'", "''") & "'" & sckid.Replace("CangKuID", "仓库"))
            If ds.Tables(0).Rows.Count = 0 Then
                dSE = 0
            Else
                dSE = CDec(ds.Tables(0).Rows(0).Item(0))
            End If
            Return dNCSL + dSE

        Else
            ds = mdb.ReaderOpen("select isNUll(NCJFSL-NCDFSL,0) as ncye from " & cTable & " where nian=" & NianFen & " and KMDM ='" & Replace(sTR, "'", "''") & "'" & sckid)
            If ds.Tables(0).Rows.Count = 0 Then
                dNCSL = 0
            Else
                dNCSL = CDec(ds.Tables(0).Rows(0).Item(0))
            End If

            ds.Clear()

            ds = mdb.ReaderOpen("select isnull(sum(借方数量)-sum(贷方数量),0) as FSE from " & cYueTable & " where 年份=" & NianFen & " and 科目='" & Replace(sTR, "'", "''") & "'" & sckid.Replace("CangKuID", "仓库"))
            If ds.Tables(0).Rows.Count = 0 Then
                dSE = 0
            Else
                dSE = CDec(ds.Tables(0).Rows(0).Item(0))
            End If
            Return dNCSL + dSE
        End If

    End Function

End Class
