' Holds helper logic for the FKGN form. FKHanShu evaluates named formula functions against
' database tables or a stored procedure. MCO, CPUID, HID and getToken derive text codes, and
' Decrypt reads a stored RSA key and hands it to DecryptString. The remaining handlers open a
' sub-function form, show and run up to five user-defined toolbar commands through the
' "RunCommand" stored procedure, and preview images on hover. The form fields iGongnengID,
' sBianHao and sJiBenCaoZuoID are shared across these members; sJiBenCaoZuoID is cleared after
' every RunCommand call.
Imports FKF.FKF
Imports FKF
Imports FKG
Imports System.Text
Imports System.Management
Imports System.Security.Cryptography
Imports MDBReadWrite


Partial Public Class FKGN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Evaluates one formula call written as "name,arg1,arg2,...". Unknown names and any exception
    ''' give 0.
    ''' </summary>
    Private Function FKHanShu(ByVal sGongShi As String)
        Dim sGSM As String = Split(sGongShi, ",").GetValue(0).ToString
        ' The remainder still starts with the comma after the name, so sFKRS(0) is empty and the
        ' arguments begin at index 1, e.g. "V_WCSL,a,b" gives {"", "a", "b"}.
        Dim sFKRS As String() = Split(sGongShi.Remove(0, sGSM.Length), ",")
        Try
            Select Case sGSM
                Case "V_WCSL"
                    ' Each argument is first evaluated by YunSuan, then mapped through
                    ' getKMDMfromQM, and its single quotes are doubled before it goes into the SQL
                    ' text.
                    Dim sSQL As String = "select ncjfsl-ncdfsl from WeiWaiYE where NIAN=" & myselfG.NianFen & _
                     " and WWKHDM='" & getKMDMfromQM(YunSuan(sFKRS(1)), " ").Replace("'", "''") & "' and KMDM ='" & getKMDMfromQM(YunSuan(sFKRS(2)), " ").Replace("'", "''") & "'"
                    Dim myData As DataSet = mdb.ReaderOpen(sSQL)
                    Dim dValue As Double
                    ' No matching balance row counts as 0 rather than failing on Rows(0).
                    If myData.Tables(0).Rows.Count = 0 Then
                        dValue = 0
                    Else
                        dValue = myData.Tables(0).Rows(0)(0)
                    End If
                    ' Argument 1 and argument 2 swap roles here: 对应科目 takes argument 2 and 科目
                    ' takes argument 1, the reverse of the WeiWaiYE query. The GONGZI quantity
                    ' difference is added to the balance.
                    sSQL = "SELECT isnull(SUM(借方数量),0)-isnull(SUM(贷方数量),0)  FROM GONGZI where 年份= " & myselfG.NianFen & _
                        " and (对应科目='" & getKMDMfromQM(YunSuan(sFKRS(2)), " ").Replace("'", "''") & "' and 科目='" & getKMDMfromQM(YunSuan(sFKRS(1)), " ").Replace("'", "''") & "') group  by 对应科目"
                    myData.Clear()
                    myData = mdb.ReaderOpen(sSQL)
                    If myData.Tables(0).Rows.Count = 0 Then
                        dValue = dValue + 0
                    Else
                        dValue = dValue + myData.Tables(0).Rows(0)(0)
                    End If

                    Return dValue
                Case "V_ZDYCCGC"
                    Dim mdb As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
                    Dim result As Object
                    Try              '执行存储过程。统计各科目的值
                        '第一个参数是要执行的存储过程名，参数为数组，依次为 参数名（需与存储过程中参数定义一致），参数值
                        '现定为：V_ZDYCCGC(存储过程名称，参数表) "参数表"格式为： 参数名,参数值;参数名,参数值
                        Dim sCCGC As String = sFKRS(1)
                        Dim sArgs As String = ""
                        ' Cuts off "V_ZDYCCGC," plus the procedure name and its comma. For
                        ' "V_ZDYCCGC,sp,@a,1+1;@b,x" it removes 9+1+2+1=13 characters, leaving
                        ' "@a,1+1;@b,x".
                        Dim sCCC As String() = Split(sGongShi.Remove(0, sGSM.Length + 1 + sFKRS(1).Length + 1), ";")
                        For Each cm In sCCC
                            ' Each pair keeps its name and evaluates only its value through
                            ' YunSuan, and text after a second comma inside a pair is dropped. A
                            ' pair with no comma throws, and the catch turns that into a result of
                            ' 0.
                            sArgs = sArgs & Split(cm, ",")(0).ToString & "," & YunSuan(Split(cm, ",")(1).ToString) & ";"
                        Next
                        ' Drops the trailing ";" so the argument list ends with the last value.
                        sArgs = sArgs.Remove(sArgs.Length - 1, 1)

                        ' Only the first cell of the first result table is returned.
                        result = mdb.ReadStoredProcedure(myselfG.asasR, sFKRS(1), sArgs).Tables(0).Rows(0).Item(0)
                    Catch ex As Exception
                        result = 0
                    End Try
                    Return result
                Case Else
                    Return 0
            End Select
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Builds a 36-letter code from the two inputs, followed by the version, build label and client
    ''' label.
    ''' </summary>
    Private Function MCO(ByVal sCDO As String, ByVal sHDO As String) As String '摘要：密钥产生器
        Dim sMMO As String = ""
        Dim i As Integer
        sCDO = sCDO & sHDO
        ' Doubling repeats the text until it reaches 36 characters, e.g. 10 characters become 20
        ' and then 40, so Substring(i, 1) stays in range for i up to 35.
        Do While sCDO.Length < 36 AndAlso sCDO <> ""
            sCDO = sCDO & sCDO
        Loop
        If sCDO = "" Then sCDO = "ABCDEFGHIJKLMNOPQRSTUVWXYZ1234567890"
        If sCDO = "" Then Return ""
        For i = 0 To 35
            Dim sTMP As String = sCDO.Substring(i, 1)
            Dim AscTMP As Integer = Asc(sTMP)
            ' Shifts each character code by its position and folds the result into A–Z. For
            ' example, "A" (65) at i=0 gives 65 mod 26 = 13, which becomes "N", and at i=1 it
            ' gives 66 mod 26 = 14, which becomes "O".
            Dim AscS As Integer = AscTMP + i
            Dim AscY As Integer = AscS Mod 26
            Dim iAsc As Integer = AscY + 65
            Dim newChar As String = Chr(iAsc)
            sMMO = sMMO + newChar
        Next
        ' Besides returning the text, this also writes these three values into the shared myselfG
        ' object.
        myselfG.sVersion = My.Application.Info.Version.ToString
        myselfG.sBanBen = "开发版"
        myselfG.sClient = "服务器端"
        Return sMMO & myselfG.sVersion & myselfG.sBanBen & myselfG.sClient
    End Function

    ''' <summary>
    ''' Joins the ProcessorId of every processor that WMI reports. Any failure gives an empty
    ''' string.
    ''' </summary>
    Private Function CPUID() As String   '获取CPU ID  作为用户密令 
        Dim objWMIService, objItems, objItem As Object
        Dim sCPUid As String = ""
        Try
            objWMIService = GetObject("winmgmts:{impersonationLevel=impersonate}")
            objItems = objWMIService.InstancesOf("Win32_Processor")
            For Each objItem In objItems
                sCPUid = sCPUid & objItem.ProcessorId
            Next
        Catch
            sCPUid = ""
        End Try
        Return sCPUid
    End Function

    ''' <summary>
    ''' Only the first disk drive is used because of the Exit For. The result is its PNPDeviceID
    ''' with underscores removed and then shortened by as many leading characters as its Caption
    ''' has. Any error, including a Remove past the end, gives "".
    ''' </summary>
    Private Function HID() As String
        Dim deviceID As String = ""
        Try
            Dim hardDisk As New ManagementClass("win32_diskdrive")
            Dim hardDiskC As ManagementObject
            Dim hardDiskInfo As ManagementObjectCollection = hardDisk.GetInstances
            For Each hardDiskC In hardDiskInfo
                deviceID = deviceID & hardDiskC.Properties("PNPDeviceID").Value.ToString
                deviceID = deviceID.Replace("_", "")
                deviceID = deviceID.Remove(0, hardDiskC.Properties("Caption").Value.ToString.Length)
                Exit For
            Next
        Catch ex As Exception
            deviceID = ""
        End Try
        Return deviceID
    End Function

    Private Function Decrypt(ByVal p_inputString As String, ByVal p_strKeyPath As String) As String
        Dim sKey As String = ""
        Dim sResult As String = ""
        Try
            ' The key comes from a fixed systemp row. A key without a "0" returns "" at once, and
            ' a read failure leaves the key empty, so nothing is decrypted.
            sKey = mdb.ReaderOpen("select sPraKey from systemp where sComputerName='TelriLio'").Tables(0).Rows(0)(0).ToString
            If Not sKey.Contains("0") Then
                Return ""
            End If
        Catch ex As Exception
            sKey = ""
        End Try
        If sKey <> "" Then
            ' The stored value is "<BitStrength>N</BitStrength>" followed by the RSA key XML. The
            ' 14 covers the length of the closing tag, so sTMP ends just after it.
            Dim sTMP As String = sKey.Substring(0, sKey.IndexOf("</BitStrength>") + 14)
            sKey = sKey.Replace(sTMP, "")
            Dim dwKeySize As Integer
            dwKeySize = Convert.ToInt32(sTMP.Replace("<BitStrength>", "").Replace("</BitStrength>", ""))
            Try
                ' Decryption errors are swallowed, so the caller gets "" on any failure.
                sResult = DecryptString(p_inputString, dwKeySize, sKey)
            Catch ex As Exception
            End Try
        End If
        Return sResult
    End Function

    Private Function DecryptString(ByVal inputString As String, ByVal dwKeySize As Integer, ByVal xmlString As String) As String
        Dim rsa As New RSACryptoServiceProvider(dwKeySize)
        rsa.FromXmlString(xmlString)
        Dim base64BlockSize As Integer
        ' Works out how many base64 characters one RSA block uses. For 1024 bits: 128 bytes, and
        ' 128 mod 3 = 2, so Int(170.67)+4 = 174.
        If ((dwKeySize / 8) Mod 3 <> 0) Then
            base64BlockSize = Int((dwKeySize / 8) / 3 * 4) + 4
        Else
            base64BlockSize = Int((dwKeySize / 8) / 3) * 4
        End If
        ' For 1024-bit input of 344 characters, iterations = Int(344/174) = 1, so the loop runs
        ' twice and reads chunks at offsets 0 and 172.
        Dim iterations As Integer = Int(inputString.Length / base64BlockSize)
        Dim arrayList As New ArrayList()
        For i As Integer = 0 To iterations
            Dim encryptedBytes As Byte()
            Dim SizeOfEachIteration As Integer
            If inputString.Length >= base64BlockSize Then
                ' Full chunks are read as base64BlockSize - 2 characters, which is 172 for 1024
                ' bits. Input shorter than one block is taken whole in a single pass.
                SizeOfEachIteration = base64BlockSize - 2
            Else
                SizeOfEachIteration = inputString.Length
            End If

            encryptedBytes = Convert.FromBase64String(inputString.Substring(SizeOfEachIteration * i, SizeOfEachIteration))
            ' The ciphertext bytes are reversed before decryption, and True selects OAEP padding.
            ' The encrypting side must match both.
            Array.Reverse(encryptedBytes)
            arrayList.AddRange(rsa.Decrypt(encryptedBytes, True))
        Next

        ' The joined plaintext bytes are decoded as UTF-32.
        Return System.Text.ASCIIEncoding.UTF32.GetString(TryCast(arrayList.ToArray(Type.GetType("System.Byte")), Byte()))
    End Function

    Private Sub FKGN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter moves focus to the next control by sending Tab, and the key itself is suppressed.
        If Asc(e.KeyChar) = 13 Then
            My.Computer.Keyboard.SendKeys("{Tab}")
            e.Handled = True
        End If
    End Sub

    Private Sub Fkgns1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles 特殊.Click
        Dim sFileName As String = My.Application.Info.DirectoryPath & "\FKConfig.xml"
        Dim myXMLRWer As New FKSetting.XMLRWer(sFileName, True, _
                                     "config", False)

        ' Both config keys are suffixed with the current function ID. The ID value must be
        ' non-empty and parse as an integer before a new form is opened.
        Dim sValue As Object = myXMLRWer.Read("特殊功能ID_" & iGongnengID, "name", "config")
        Dim sGongNengName As Object = myXMLRWer.Read("特殊功能名称_" & iGongnengID, "name", "config")
        If sValue = "" Then
            MsgBox("该功能未设置子功能，请修改配置文件！", MsgBoxStyle.Information, "修改配置文件")
            Exit Sub
        End If
        Dim iZiGongNengID As Integer
        If Not Integer.TryParse(Convert.ToString(sValue), iZiGongNengID) Then
            MsgBox("该功能未设置子功能，请修改配置文件！", MsgBoxStyle.Information, "修改配置文件")
            Exit Sub
        End If
        Dim mySFKGN As New FKGN("NMVsAQx4YC6PlShS/NfrGHLDkJDaJtzKGb0aTgYy/zbzz5Sifdxal4QzCbUEnP3f8aV9MuhRtpnfdKUkGcO" & _
                                "BBfszFvvt60k8ANun5pmRLCI29hkPkxPZXw4WWh34UQflKEbfrqAoiWMMrVAg4yzmQBxK0Ap3fFkpBRDaH58dbwxgOVtJr715tNPD5KH" & _
                                "chsnH0ackUkvK116or2BaNHnZs8gVTiDmMU/naY6awQ+akTimuK9nrzDmkW0diHBCvbiAhelrLZ3idIBh/6VM+5GW59Mw4pInsAsdxXIe" & _
                                "7M8kutjCc4Djefanz8BICTsdPgQKFD/pR7dMR22iN96bssvYUT5VT68+4ZqQoHvVvmuhrJ8I9d74+i9i9IVPGMX+x0fY4jJrkboDzAZE" & _
                                "IqhbLsf4xPfRdvgsKibUrgvaXKKrAKsTZMt2Rjm8e2+FVnB0XLawFF+hCvpE34TDm1WlHLaQ3SSuMuMRDL2C8qCA0LeTQDDer8weG147f" & _
                                "IU1f/bZFoKy/GlYEzX8TUylCZOjMncEgndKkfLQniySYmeeYrqz0abkUpmuFqI5L80LHJev5148Z+VK/0HazhdYtbzbCZNHG2MeWOk5G" & _
                                "3xQSiuwa9ymjSnS+0gPI1Py8eFg9yGsoYWxpJgsFzaXs9tS2ABXsUxpA5Ndb1SdYVdwFzOcAuQVmHQ=")
        ' The child form gets the raw config value, while the parsed integer is used only for the
        ' GongNengShu lookup below.
        mySFKGN.myGongneng = sValue
        mySFKGN.myGongNengName = sGongNengName  '传入名称--解决标题问题



        Dim mdb As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim myData As DataSet = mdb.Reader("select PZSCFS,DJZhangShu from GongNengShu where id=" & iZiGongNengID.ToString)
        ' Reading Rows(0) assumes GongNengShu has a row for that ID.
        mySFKGN.myPZSCFS = myData.Tables(0).Rows(0)(0)
        mySFKGN.myPZZhangShu = myData.Tables(0).Rows(0)(1)
        mySFKGN.sZBMC = sZBMC
        mySFKGN.sFuKuanBianHao = sBianHao
        ' The child form is shown non-modally with this form as owner, and it shares the same 特殊
        ' record number.
        mySFKGN.Show(Me)
    End Sub


    Private Sub AutoRunAfterSave()
        Dim mdb As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim myData As DataSet
        Dim sCMDID As Integer = 0
        Dim INPUT As String = ""
        ' Parameters use the "name,value;name,value" layout, the same layout V_ZDYCCGC builds.
        ' Command ID 0 marks the after-save run.
        INPUT = INPUT & "@GNSID," & iGongnengID.ToString & ";" 'GNSID
        INPUT = INPUT & "@BIANHAO," & sBianHao & ";"
        INPUT = INPUT & "@USERID," & myselfG.YongHuID & ";"
        INPUT = INPUT & "@sJBID," & sJiBenCaoZuoID & ";" '获取配置ID
        INPUT = INPUT & "@sCMDID," & sCMDID.ToString
        Try
            myData = mdb.ExecStoredProcedure(myselfG.asasR, "RunCommand", INPUT)

        Catch ex As Exception

        Finally
            ' The configuration ID is cleared whether or not the procedure succeeded, so it is
            ' sent once only.
            sJiBenCaoZuoID = ""
        End Try
    End Sub

    Private Sub tsbCmd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbCmd1.Click, tsbCmd2.Click, tsbCmd3.Click, tsbCmd4.Click, tsbCmd5.Click
        Dim tsb As ToolStripButton = sender
        Dim sBH As String = tsb.Name

        ' The last character of the button name is the command number, e.g. "tsbCmd3" gives "3".
        sBH = sBH.Substring(sBH.Length - 1, 1)

        Dim mdb As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim myData As DataSet
        Dim INPUT As String = ""
        INPUT = INPUT & "@GNSID," & iGongnengID.ToString & ";" 'GNSID
        INPUT = INPUT & "@BIANHAO," & sBianHao & ";"
        INPUT = INPUT & "@USERID," & myselfG.YongHuID & ";"
        INPUT = INPUT & "@sJBID," & sJiBenCaoZuoID & ";" '获取配置ID
        INPUT = INPUT & "@sCMDID," & sBH
        Try
            myData = mdb.ExecStoredProcedure(myselfG.asasR, "RunCommand", INPUT)

        Catch ex As Exception

        Finally
            sJiBenCaoZuoID = ""
        End Try
        ' The grid is reloaded even if the procedure failed, because its errors are swallowed.
        FillDG(sBianHao)
    End Sub

    Private Sub ShowTSBCMD()
        Dim mdb As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim myData As DataSet
        Try
            ' Only enabled commands for the current user and function are read. CMDID values 1 to
            ' 5 map onto the five buttons, and any other value is ignored.
            myData = mdb.Reader("select * from zdycmd where USERID=" & myselfG.YongHuID & " AND GNSID= " & iGongnengID & " and [Enable]=1")
            For i As Integer = 0 To myData.Tables(0).Rows.Count - 1
                Dim iTMP As Object = myData.Tables(0).Rows(i)("CMDID")
                ' This only makes buttons visible and never hides one, so a button already shown
                ' stays visible.
                If iTMP = 1 Then
                    tsbCmd1.Visible = True
                    tsbCmd1.Text = myData.Tables(0).Rows(i)("Name").ToString
                ElseIf iTMP = 2 Then
                    tsbCmd2.Visible = True
                    tsbCmd2.Text = myData.Tables(0).Rows(i)("Name").ToString
                ElseIf iTMP = 3 Then
                    tsbCmd3.Visible = True
                    tsbCmd3.Text = myData.Tables(0).Rows(i)("Name").ToString
                ElseIf iTMP = 4 Then
                    tsbCmd4.Visible = True
                    tsbCmd4.Text = myData.Tables(0).Rows(i)("Name").ToString
                ElseIf iTMP = 5 Then
                    tsbCmd5.Visible = True
                    tsbCmd5.Text = myData.Tables(0).Rows(i)("Name").ToString
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Returns the name, a comma, and a short digit code derived from it.
    ''' </summary>
    Private Function getToken(ByVal sName As String) As String
        Dim sToken As String = ""
        Dim sTMP As String = ""
        For i As Integer = 0 To sName.Length - 1
            ' Characters with codes above "z" are skipped, but their positions still count in the
            ' multiplier i.
            If Asc(sName.Substring(i, 1)) <= Asc("z") Then
                sTMP = sTMP + (Asc(sName.Substring(i, 1)) * i).ToString
            End If
        Next
        Dim sFKS As String = "A"
        ' Keeps every seventh digit after "A". For "ab" the digits are 97*0 = "0" and 98*1 = "98",
        ' giving "098", then sFKS "A0" and the token "ab,A0".
        For i As Integer = 0 To sTMP.Length.ToString - 1
            If i Mod 7 = 0 Then
                sFKS = sFKS + sTMP.Substring(i, 1)
            End If
        Next
        sToken = sName & "," & sFKS
        Return sToken
    End Function
    ''' <summary>
    ''' Hovering over any of the five thumbnails shows its image enlarged in pbMax, but only when it
    ''' has an image.
    ''' </summary>
    Private Sub picZT1_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picZT1.MouseHover
        If picZT1.Image IsNot Nothing Then
            pbMax.Image = picZT1.Image
            pbMax.Show()
        End If
    End Sub

    ''' <summary>
    ''' Leaving any thumbnail hides the shared preview.
    ''' </summary>
    Private Sub picZT1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picZT1.MouseLeave, picZT2.MouseLeave, picZT3.MouseLeave, picZT4.MouseLeave, picZT5.MouseLeave
        pbMax.Hide()
    End Sub
    Private Sub picZT2_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picZT2.MouseHover
        If picZT2.Image IsNot Nothing Then
            pbMax.Image = picZT2.Image
            pbMax.Show()
        End If
    End Sub
    Private Sub picZT3_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picZT3.MouseHover
        If picZT3.Image IsNot Nothing Then
            pbMax.Image = picZT3.Image
            pbMax.Show()
        End If
    End Sub
    Private Sub picZT4_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picZT4.MouseHover
        If picZT4.Image IsNot Nothing Then
            pbMax.Image = picZT4.Image
            pbMax.Show()
        End If
    End Sub
    Private Sub picZT5_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles picZT5.MouseHover
        If picZT5.Image IsNot Nothing Then
            pbMax.Image = picZT5.Image
            pbMax.Show()
        End If
    End Sub

End Class
