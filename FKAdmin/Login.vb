Imports MDBReadWrite
Imports FKG
Imports System.Security
Imports System.Management
''' <summary>
''' Login window that checks a machine-bound registration record when it loads, fills the user list,
''' then verifies a password and a working date before it opens the main form. Connection strings,
''' the session user, the date and the machine code are kept in the shared myselfG globals that
''' later forms read.
''' </summary>
Public Class Login
    ''' <summary>
    ''' Vpass shows its own message on failure, so this handler only clears the password box and
    ''' puts focus back on it in that case.
    ''' </summary>
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        If Me.txtPS.Text = "" Then
            MsgBox("密码不能为空！", MsgBoxStyle.Information, Nothing)
            Exit Sub
        End If

        If Vpass() Then
            Dim dt As Date = Me.dtpLogin.Value
            ' The chosen date must fall on or after the system start date and on or before the end
            ' date of the latest period.
            If dt < myselfG.dQiYongRiQi Then
                MsgBox("登录日期不能早于系统启用日期!", MsgBoxStyle.Information, "提示")
                Exit Sub
            End If

            Dim m As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
            ' The query orders FKZQ by ny descending, so zzrq comes from the newest period row;
            ' Rows(0) needs at least one row in that table.
            If dt > m.Reader("select top 1 zzrq from FKZQ order by ny desc").Tables(0).Rows(0).Item(0) Then
                MsgBox(dt.Year & "年度　帐套还没有启用!", MsgBoxStyle.Information, "提示")
                Exit Sub
            End If
            ' Year, month and full date all come from one picker value, so the main form gets a
            ' matching period.
            myselfG.NianFen = dt.Year
            myselfG.YueFen = dt.Month
            myselfG.RiQi = dt


            myselfG.YongHu = Me.txtYongHu.Text
            ' These two values are fixed here and are not read from the database.
            myselfG.iBianHaoWeiShu = 4
            myselfG.sKMJS = "333332222"
            Dim frmmain As New FKAdmin
            ' Hiding comes before ShowDialog so the login window stays out of sight while the main
            ' form runs modally; control comes back here when that form closes.
            Me.Hide()
            frmmain.ShowDialog()



        Else
            Me.txtPS.Clear()
            Me.ActiveControl = txtPS
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
    End Sub

    Private Sub Login_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sZhuCe As Boolean = True
        Try
            ' When the data file is in FKData next to the executable, the stored connection string
            ' is pointed at it, and the write string differs only by its Mode setting.
            If IO.File.Exists(My.Application.Info.DirectoryPath & "\FKData\TelriLioData.mdb") Then
                myselfG.asasR = myselfG.getConStr()
                myselfG.asasR = myselfG.asasR.Replace("E:\TelriLio\TelriLioData.mdb", My.Application.Info.DirectoryPath & "\FKData\TelriLioData.mdb")
                myselfG.asasW = myselfG.asasR.Replace("Mode=Read;", "Mode=ReadWrite;")
            Else
                MsgBox(Decrypt("iVG4I2BEAIKl8VucXoDQIPqcKlNze92yj5idkdcX+wRWmHMXC0XaCoF0rtPEZHbtzncRk9PFbCCJ+2A+pbT6hQcvca6ze9cMun+c2uKneKO7ju0seFBoaxnWT9BgFVIExF4fWNeLRMviB+7o9W89zh+TA4E7BVUF1IUH3+paBVE=", My.Application.Info.DirectoryPath & "\pra.key"), MsgBoxStyle.Information, "提示")
                myselfG.asasR = ""
                myselfG.asasW = ""
            End If
            Dim m As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
            ' The machine code built from the processor and disk IDs is the lookup key in systemp,
            ' and the stored value is encrypted.
            Dim sRegistData As String = m.Reader("select sPubKey from systemp  where sComputerName='" & MCO(CPUID(), HID()) & "'").Tables(0).Rows(0).Item(0).ToString
            sRegistData = Decrypt(sRegistData, My.Application.Info.DirectoryPath & "\pra.key")
            ' The decrypted record is cut by position: everything through the 14-character closing
            ' BitStrength tag is dropped, the next 770 characters are the public key XML, 9 more
            ' characters are skipped, and the text up to the closing RedCode tag is the signature.
            sRegistData = sRegistData.Remove(0, sRegistData.IndexOf("</BitStrength>") + 14)
            myselfG.sMC = MCO(CPUID(), HID())

            myselfG.sPubKey = sRegistData.Substring(0, 770)

            sRegistData = sRegistData.Remove(0, myselfG.sPubKey.Length + 9)

            myselfG.sRC = sRegistData.Substring(0, sRegistData.IndexOf("</RedCode>"))
            ' The signature must match the Base64 MD5 hash of this machine's code under the
            ' embedded public key.
            Dim b As Boolean = SignatureDeformatter(myselfG.sPubKey, GetHash(myselfG.sMC), myselfG.sRC)
            If b = False Then
                Login_Load(sender, e)
                Exit Sub
            ElseIf b = sZhuCe Then
                Dim s As String = myselfG.getConStr()
                myselfG.asasR = s
                Dim m1 As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
                ' m1 reports the data source actually held in the string, so the replace works
                ' whatever path getConStr returns; here the read and write strings are the same.
                myselfG.asasR = myselfG.asasR.Replace((m1).oleConnect.DataSource, My.Application.Info.DirectoryPath & "\FKData\TelriLioData.mdb")
                myselfG.asasW = myselfG.asasR
                If IO.File.Exists(My.Application.Info.DirectoryPath & "\FKData\TelriLioData.mdb") Then
                Else
                    MsgBox(Decrypt("iVG4I2BEAIKl8VucXoDQIPqcKlNze92yj5idkdcX+wRWmHMXC0XaCoF0rtPEZHbtzncRk9PFbCCJ+2A+pbT6hQcvca6ze9cMun+c2uKneKO7ju0seFBoaxnWT9BgFVIExF4fWNeLRMviB+7o9W89zh+TA4E7BVUF1IUH3+paBVE=", My.Application.Info.DirectoryPath & "\pra.key"), MsgBoxStyle.Information, "提示")
                End If
                ' The user list is filled only after the signature check passes.
                Me.FillYonghu()
            Else
                Exit Sub
            End If
        Catch ex As System.Exception
        End Try
    End Sub

#Region "自定义函数"
    ''' <summary>
    ''' Puts the company name from zt into the label and the global, binds user names to the combo
    ''' box, and selects the first entry if there is one; it returns whether the binding succeeded.
    ''' </summary>
    Private Function FillYonghu() As Boolean
        Dim m As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Try
            Me.lblQiyeming.Text = m.Reader("select Qiyeming from zt").Tables(0).Rows(0).Item(0).ToString
        Catch ex As Exception
            MsgBox("出现关键性错误，系统无法运行！", MsgBoxStyle.Information, "提示")
        End Try
        ' If the query failed, the label keeps its earlier text, and that text is what gets
        ' copied.
        myselfG.QiYeMingCheng = Me.lblQiyeming.Text
        If m.DataBind(Me.txtYongHu, "select YongHuName from Yonghu where yonghujibie <>2") Then
            If Me.txtYongHu.Items.Count > 0 Then
                Me.txtYongHu.SelectedIndex = 0
            End If
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' The password is checked on the server with pwdcompare against the stored YongHuMiMa, after
    ''' single quotes in both inputs are doubled; only the first matching row is read.
    ''' </summary>
    Private Function Vpass() As Boolean
        Dim m As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim ds As DataSet = m.Reader("select pwdcompare('" & Me.txtPS.Text.Replace("'", "''") & "',YongHuMiMa),YongHuID from YongHu where YongHuName='" & Me.txtYongHu.Text.Replace("'", "''") & "' and YongHuJiBie=2")
        If ds.Tables(0).Rows.Count = 0 Then
            MsgBox("登录用户不存在,请重新输入！", MsgBoxStyle.Information, "提示")
            Return False
        End If
        ' pwdcompare returns 1 on a match, and only then is the user's ID stored for the session.
        If ds.Tables(0).Rows(0).Item(0) = 1 Then
            myselfG.YongHuID = ds.Tables(0).Rows(0).Item(1)
            Return True
        Else
            MsgBox("登录密码错误,请重新输入！", MsgBoxStyle.Information, "提示")
            Return False
        End If

    End Function
    ''' <summary>
    ''' The private key XML comes from the systemp row with a fixed computer name and starts with a
    ''' BitStrength element that gives the key size. For example,
    ''' "&lt;BitStrength&gt;1024&lt;/BitStrength&gt;&lt;RSAKeyValue&gt;…" gives 1024 and leaves only
    ''' the RSAKeyValue XML. A key that cannot be read, or a failed decryption, returns an empty
    ''' string.
    ''' </summary>
    Private Function Decrypt(ByVal p_inputString As String, ByVal p_strKeyPath As String) As String
        Dim xmlString As String
        Dim sKeyBitDetail As String
        Dim lDecryptString As String = ""
        Dim dwKeySize As Integer
        Try
            Dim m As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
            xmlString = m.Reader("select sPraKey from systemp  where sComputerName='TelriLio'").Tables(0).Rows(0).Item(0).ToString
        Catch ex As Exception
            xmlString = ""
        End Try

        If xmlString = "" Then
            Return (lDecryptString)
        End If
        ' 14 is the length of the closing BitStrength tag, so the cut includes it.
        sKeyBitDetail = xmlString.Substring(0, xmlString.IndexOf("</BitStrength>") + 14)
        xmlString = xmlString.Replace(sKeyBitDetail, "")
        dwKeySize = Convert.ToInt32(sKeyBitDetail.Replace("<BitStrength>", "").Replace("</BitStrength>", ""))
        Try
            lDecryptString = DecryptString(p_inputString, dwKeySize, xmlString)
        Catch ex As Exception

        End Try
        Return (lDecryptString)
    End Function
    ''' <summary>
    ''' The input is Base64 text made of fixed-size blocks. Each block is decoded, its bytes are
    ''' reversed, and it is RSA-decrypted with OAEP padding (the True argument); the bytes are
    ''' joined and read as UTF-32.
    ''' </summary>
    Private Function DecryptString(ByVal inputString As String, ByVal dwKeySize As Integer, ByVal xmlString As String) As String

        ' Create RSA object from System.Security.Cryptography

        Dim rsaCryptoServiceProvider As System.Security.Cryptography.RSACryptoServiceProvider = New System.Security.Cryptography.RSACryptoServiceProvider(dwKeySize)

        ' Import key XML

        rsaCryptoServiceProvider.FromXmlString(xmlString)

        ' Output text

        Dim arrayList As System.Collections.ArrayList

        ' Calculate the length of one base64 block in the inputString

        Dim base64BlockSize As Integer

        ' For a 1024-bit key, 128 Mod 3 is 2, so the size is Int(128/3*4)+4 = 174, and each slice
        ' below is 174-2 = 172 characters, which is the Base64 length of one 128-byte block.
        If dwKeySize / 8 Mod 3 <> 0 Then

            base64BlockSize = Int(dwKeySize / 8 / 3 * 4) + 4

        Else

            base64BlockSize = Int(dwKeySize / 8 / 3) * 4

        End If

        Dim iterations As Integer
        iterations = Int(inputString.Length / base64BlockSize)

        arrayList = New System.Collections.ArrayList

        Dim i As Integer


        For i = 0 To iterations

            Dim blockLength As Integer

            ' Input shorter than one block is taken whole as a single slice.
            If inputString.Length >= base64BlockSize Then

                blockLength = base64BlockSize - 2

            Else

                blockLength = inputString.Length


            End If

            ' Base 64 decoding

            Dim base64Decoded As Byte() = System.Convert.FromBase64String(inputString.Substring(blockLength * i, blockLength))

            ' Reverse byte order

            System.Array.Reverse(base64Decoded)

            ' Add to array list and do RSA decryption on the fly

            arrayList.AddRange(rsaCryptoServiceProvider.Decrypt(base64Decoded, True))

        Next i

        ' Convert decrypted data to string

        Return System.Text.Encoding.UTF32.GetString(TryCast(arrayList.ToArray(System.Type.GetType("System.Byte")), Byte()))


    End Function

    ''' <summary>
    ''' Joins the ProcessorId of every Win32_Processor instance from WMI; any error gives an empty
    ''' string.
    ''' </summary>
    Private Function CPUID() As String
        Dim x86 As String = ""
        Try
            Dim ObjSWbemLocator As Object = GetObject("winmgmts:{impersonationLevel=impersonate}")
            Dim objWMIService As Object = ObjSWbemLocator.InstancesOf("Win32_Processor")
            Dim objItem As Object
            For Each objItem In objWMIService
                x86 &= objItem.ProcessorId
            Next
        Catch ex As Exception
            x86 = ""
        End Try
        Return x86
    End Function
    ''' <summary>
    ''' Uses only the first disk drive: underscores are removed from its PNPDeviceID, then as many
    ''' leading characters as its Caption has are dropped; any error gives an empty string.
    ''' </summary>
    Private Function HID() As String
        Dim sHID As String = ""
        Try
            Dim hd As New ManagementClass("win32_diskdrive")
            Dim hdC As ManagementObjectCollection = hd.GetInstances
            Dim hdv As ManagementObject

            For Each hdv In hdC
                sHID += hdv.Properties("PNPDeviceID").Value.ToString()
                sHID = sHID.Replace("_", "")
                sHID = sHID.Remove(0, hdv.Properties("Caption").Value.ToString.Length)
                Exit For
            Next
        Catch ex As Exception
            sHID = ""
        End Try

        Return sHID
    End Function
    ''' <summary>
    ''' Builds a 36-letter machine code and then adds the app version and two fixed labels, which
    ''' are also stored in globals.
    ''' </summary>
    Private Function MCO(ByVal sCDO As String, ByVal sHDO As String) As String
        Dim sCH As String = ""
        Dim i As Integer
        sCDO += sHDO
        ' The combined ID is doubled until it has at least 36 characters, for example 10 to 20 to
        ' 40, so the loop can read positions 0 to 35.
        While sCDO <> "" AndAlso sCDO.Length < 36
            sCDO += sCDO
        End While
        ' When both hardware IDs are empty, a fixed 36-character string is used instead.
        If sCDO = "" Then
            sCDO = "ABCDEFGHIJKLMNOPQRSTUVWXYZ1234567890"
        End If
        If sCDO = "" Then
            Return ("")
        End If
        For i = 0 To 35
            Dim sC As String = sCDO.Substring(i, 1)

            Dim iAsc As Integer = Asc(sC)

            ' Each character becomes a letter from A to Z: "B" (66) at position 0 gives 66 Mod 26
            ' + 65 = 79, which is "O".
            Dim iC As Integer = (iAsc + i) Mod 26 + 65
            Dim sH As String = Chr(iC)
            sCH += sH
        Next
        myselfG.sVersion = My.Application.Info.Version.ToString
        myselfG.sBanBen = "开发版"
        myselfG.sClient = "服务器端"
        Return (sCH + myselfG.sVersion + myselfG.sBanBen + myselfG.sClient)
    End Function
    ''' <summary>
    ''' The second argument is the Base64 hash and the third is the Base64 signature; it checks a
    ''' PKCS#1 v1.5 signature over an MD5 hash, and any exception, such as bad Base64 or bad key
    ''' XML, returns False.
    ''' </summary>
    Private Function SignatureDeformatter(ByVal p_strKeyPublic As String, ByVal p_strHashbyteDeformatter As String, ByVal p_strDeformatterData As String) As Boolean
        Try
            Dim HashbyteDeformatter() As Byte

            HashbyteDeformatter = System.Convert.FromBase64String(p_strHashbyteDeformatter)
            Dim rsa As New Security.Cryptography.RSACryptoServiceProvider
            rsa.FromXmlString(p_strKeyPublic)

            Dim rsaDeformatter As New System.Security.Cryptography.RSAPKCS1SignatureDeformatter(rsa)
            rsaDeformatter.SetHashAlgorithm("MD5")
            Dim rgbHash() As Byte = System.Convert.FromBase64String(p_strDeformatterData)
            If rsaDeformatter.VerifySignature(HashbyteDeformatter, rgbHash) Then
                Return (True)
            Else
                Return (False)
            End If
        Catch ex As Exception
            Return (False)

        End Try

    End Function
    ''' <summary>
    ''' MD5 of the GB2312 bytes of the text, returned as Base64, or an empty string on error.
    ''' </summary>
    Private Function GetHash(ByVal m_strSource As String) As String
        Try
            Dim m_SourceHash() As Byte
            Dim sDetermine As System.Security.Cryptography.HashAlgorithm = System.Security.Cryptography.HashAlgorithm.Create("MD5")
            Dim m_ByteSource() As Byte = System.Text.Encoding.GetEncoding("GB2312").GetBytes(m_strSource)
            m_SourceHash = sDetermine.ComputeHash(m_ByteSource)
            Return (System.Convert.ToBase64String(m_SourceHash))
        Catch ex As Exception
            Return ("")
        End Try

    End Function
#End Region
End Class
