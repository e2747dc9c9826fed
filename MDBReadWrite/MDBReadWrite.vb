Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient

Imports System
Imports System.IO
Imports System.Text

'引用加密解密命名空间 
Imports System.Security.Cryptography

'引用 System.Windows.Forms.DLL 
Imports System.Windows.Forms
'引入CPUID和HDID所需命名空间 
Imports System.Management

Public Class MDBReadWrite

    ''' <summary>
    ''' The three OLE DB objects are shared by every query method. The constructor makes oleCommand
    ''' both the adapter's SelectCommand and the command Write executes, so the CommandText and
    ''' Parameters set last apply to the next Fill or ExecuteNonQuery alike.
    ''' </summary>
    Public oleConnect As New OleDbConnection
    Public oleDataAdapter As New OleDbDataAdapter
    Public oleCommand As New OleDbCommand

    Private ConnectString As String         '用户传过来的数据库连接字符串

    '数据库异常的描述
    Private sEx As String

    '返回记录的个数
    Private iDatasetRowsCount As Integer

    Public WriteOnly Property myConnectString() As String
        Set(ByVal value As String)
            ConnectString = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the full exception text stored by the query methods. DataBind empties it before
    ''' calling Reader and treats any text left afterwards as failure.
    ''' </summary>
    Public ReadOnly Property myExceptionInformation() As String
        Get
            Dim sReturn As String = sEx
            Return sReturn
        End Get
    End Property

    ''' <summary>
    ''' Row count of the first table from the most recent successful Fill in Reader or ReaderOpen. A
    ''' call that fails before filling leaves the previous value unchanged.
    ''' </summary>
    Public ReadOnly Property myDatasetRowsCount() As Integer
        Get
            Dim iReturn As Integer = iDatasetRowsCount
            Return iReturn
        End Get
    End Property

    ''' <summary>
    ''' Wires the shared objects once: the connection gets the given string, the command uses that
    ''' connection, and the adapter fills through that command. The connection is opened only later,
    ''' by the query methods.
    ''' </summary>
    Public Sub New(ByVal sConnectionString As String)
        oleConnect.ConnectionString = sConnectionString
        oleCommand.Connection = oleConnect
        oleDataAdapter.SelectCommand = oleCommand
    End Sub

    ''' <summary>
    ''' Runs a stored procedure through SqlClient on its own connection rather than the shared OLE
    ''' DB one, and returns whatever result sets it produces. Any error is shown in a message box,
    ''' and the DataSet comes back empty or partly filled.
    ''' </summary>
    Public Function ReadStoredProcedure(ByVal ConnectString As String, ByVal spName As String, ByVal sPara As String) As DataSet
        ' SqlConnection does not accept an OLE DB Provider keyword, so this exact fragment is
        ' removed. A string written in any other form is passed on unchanged.
        ConnectString = ConnectString.Replace("Provider=SQLOLEDB.1;", "")
        Dim aSet = New DataSet()
        Dim cnn As SqlConnection = Nothing
        Try
            cnn = New SqlConnection(ConnectString)
            cnn.Open()
            Dim custCMD = New SqlDataAdapter(spName, cnn)
            custCMD.SelectCommand.CommandType = CommandType.StoredProcedure
            custCMD.SelectCommand.CommandTimeout = 300
            Dim s As String
            ' Parameters arrive as "name,value" pairs joined by semicolons. For example,
            ' "@id,5;@kind,A" adds @id = "5" and @kind = "A" as strings. A value is cut at its
            ' first comma, and an empty segment such as one after a trailing semicolon raises an
            ' index error that the Catch reports.
            If sPara = "" Then
            Else
                For Each s In sPara.Split(";")
                    custCMD.SelectCommand.Parameters.AddWithValue(s.Split(",")(0), s.Split(",")(1))
                Next
            End If

            custCMD.Fill(aSet)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            ' Runs on success and failure alike. It closes the SQL connection if it was created,
            ' and it also closes the shared OLE DB connection.
            If cnn IsNot Nothing Then cnn.Close()
            Me.oleConnect.Close()
        End Try
        Return aSet
    End Function

    ''' <summary>
    ''' Same parameter format and connection handling as ReadStoredProcedure, but executes without
    ''' reading rows. The DataSet it returns is always the empty one created at the start.
    ''' </summary>
    Public Function ExecStoredProcedure(ByVal ConnectString As String, ByVal spName As String, ByVal sPara As String) As DataSet
        ConnectString = ConnectString.Replace("Provider=SQLOLEDB.1;", "")
        Dim aSet = New DataSet()
        Dim cnn As SqlConnection = Nothing
        Try
            cnn = New SqlConnection(ConnectString)
            cnn.Open()
            Dim sqlComm As SqlCommand = New SqlCommand(spName, cnn)
            sqlComm.CommandType = CommandType.StoredProcedure
            sqlComm.CommandTimeout = 300
            Dim s As String
            If sPara = "" Then
            Else
                For Each s In sPara.Split(";")
                    sqlComm.Parameters.AddWithValue(s.Split(",")(0), s.Split(",")(1))
                Next
            End If
            sqlComm.ExecuteNonQuery()

        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            If cnn IsNot Nothing Then cnn.Close()
            Me.oleConnect.Close()
        End Try
        Return aSet
    End Function
    '检查查询语句，防止恶意注入
    Private Function CheckSqlSelectString(ByVal sSqlString As String) As String

        ' Any of these keywords found at index 1 or later replaces the whole statement with the
        ' marker text, which then fails when run. A match at index 0 gives IndexOf 0 and is not
        ' counted, so a statement that starts with one of the words passes through.
        If sSqlString.IndexOf("update", StringComparison.CurrentCultureIgnoreCase) > 0 Then
            sSqlString = "sql语句异常"
        End If
        If sSqlString.IndexOf("delete", StringComparison.CurrentCultureIgnoreCase) > 0 Then
            sSqlString = "sql语句异常"
        End If
        If sSqlString.IndexOf("insert", StringComparison.CurrentCultureIgnoreCase) > 0 Then
            sSqlString = "sql语句异常"
        End If
        If sSqlString.IndexOf("drop", StringComparison.CurrentCultureIgnoreCase) > 0 Then
            sSqlString = "sql语句异常"
        End If
        If sSqlString.IndexOf("create", StringComparison.CurrentCultureIgnoreCase) > 0 Then
            sSqlString = "sql语句异常"
        End If

        Return sSqlString

    End Function
    '检查非查询语句，防止恶意注入
    Private Function CheckSqlWriteString(ByVal sSqlString As String) As String

        ' The search starts at index 4 and a hit must lie beyond index 5, so the statement's own
        ' leading verb is ignored. For example, "update t set a=1" passes, while "insert into t
        ' select * from u where c='drop'" becomes the marker text.
        If sSqlString.IndexOf("update", 4, StringComparison.CurrentCultureIgnoreCase) > 5 Then
            sSqlString = "sql语句异常"
        End If
        If sSqlString.IndexOf("delete", 4, StringComparison.CurrentCultureIgnoreCase) > 5 Then
            sSqlString = "sql语句异常"
        End If
        If sSqlString.IndexOf("insert", 4, StringComparison.CurrentCultureIgnoreCase) > 5 Then
            sSqlString = "sql语句异常"
        End If
        If sSqlString.IndexOf("drop", 4, StringComparison.CurrentCultureIgnoreCase) > 5 Then
            sSqlString = "sql语句异常"
        End If
        If sSqlString.IndexOf("create", 4, StringComparison.CurrentCultureIgnoreCase) > 5 Then
            sSqlString = "sql语句异常"
        End If

        Return sSqlString

    End Function

    ''' <summary>
    ''' Same filtering and fill as Reader, but with no license recovery and no closing afterwards.
    ''' The connection stays open after a successful fill, and the next ReaderOpen reuses it.
    ''' </summary>
    Public Function ReaderOpen(ByVal sSQLSelectString As String) As DataSet

        sSQLSelectString = CheckSqlSelectString(sSQLSelectString)

        Dim aSet As New DataSet		'取得数据库

        Me.oleCommand.CommandText = sSQLSelectString

        Try
            ' An already open connection is reused, so consecutive ReaderOpen calls do not reopen
            ' it.
            If oleConnect.State = ConnectionState.Open Then
            Else
                oleConnect.Open()
            End If
        Catch ex1 As OleDbException
            ' Matching this message does nothing here, and the code then falls through to the fill
            ' check below.
            If ex1.Message = "不能使用 ''；文件已在使用中。" Then
            End If
            Try
            Catch ex As Exception
                FKG.myselfG.setConStr("")

                aSet = Reader(sSQLSelectString)
            End Try

        Catch ex2 As Exception
            sEx = ex2.ToString
            MsgBox(ex2.Message, MsgBoxStyle.Information, "数据读取异常")
            Return Nothing
        Finally
        End Try

        ' The fill happens only if the connection is now open. Otherwise the empty DataSet created
        ' above is returned.
        If oleConnect.State = ConnectionState.Open Then
            Try
                oleDataAdapter.Fill(aSet)
                iDatasetRowsCount = aSet.Tables(0).Rows.Count
                Return aSet
            Catch ex2 As Exception
                sEx = ex2.ToString
                MsgBox(ex2.Message, MsgBoxStyle.Information, "异常提示")
                Return Nothing
            Finally
            End Try
        End If

        Return aSet

    End Function
    ''' <summary>
    ''' Runs a filtered query on the shared connection and returns the filled DataSet, or Nothing
    ''' after showing an error. If opening fails with an OLE DB error, it first checks the stored
    ''' license signature and then calls itself again to retry the same query.
    ''' </summary>
    Public Function Reader(ByVal sSQLSelectString As String) As DataSet

        Dim bState As Boolean = True

        sSQLSelectString = CheckSqlSelectString(sSQLSelectString)

        Dim aSet As New DataSet		'取得数据库

        Me.oleCommand.CommandText = sSQLSelectString

        Try
            If oleConnect.State = ConnectionState.Open Then
            Else
                oleConnect.Open()
            End If
        Catch ex1 As OleDbException
            ' The OLE DB error code and message are shown for every failure except the one whose
            ' message equals this text.
            If ex1.Message = "不能使用 ''；文件已在使用中。" Then
            Else
                MsgBox(ex1.ErrorCode.ToString)
                MsgBox(ex1.Message)
            End If
            Try
                ' Builds the machine code from the CPU and disk identifiers and looks up that
                ' machine's encrypted key row. The lookup goes through Reader itself, so if
                ' opening fails again it passes back into this same block.
                Dim sPubKey As String = Me.Reader("select sPubKey from systemp  where sComputerName='" + MCO(CPUID(), HID()) + "'").Tables(0).Rows(0).Item(0).ToString
                sPubKey = Decrypt(sPubKey, My.Application.Info.DirectoryPath + "\pra.key")
                ' The decrypted text is sliced by fixed positions: everything up to the end of the
                ' closing BitStrength tag is dropped, and the next 755 characters are kept as the
                ' public key XML. Then those characters plus 9 more are removed, and the text up
                ' to the closing RedCode tag becomes the signature.
                sPubKey = sPubKey.Remove(0, sPubKey.IndexOf("</BitStrength>") + 14)

                FKG.myselfG.sMC = MCO(CPUID(), HID())
                FKG.myselfG.sPubKey = sPubKey.Substring(0, 755)
                sPubKey = sPubKey.Remove(0, FKG.myselfG.sPubKey.Length + 9)
                FKG.myselfG.sRC = sPubKey.Substring(0, sPubKey.IndexOf("</RedCode>"))

                Dim bCheck As Boolean = SignatureDeformatter(FKG.myselfG.sPubKey, GetHash(FKG.myselfG.sMC), FKG.myselfG.sRC)

                ' Comparing a Boolean with 0 tests for False. A failed check clears the connection
                ' string through setConStr before retrying. A passing check waits 50 ms and
                ' retries unchanged, so either way the result is whatever the recursive Reader
                ' returns.
                If bCheck = 0 Then
                    System.Threading.Thread.Sleep(50)
                    FKG.myselfG.setConStr("")
                    aSet = Reader(sSQLSelectString)
                ElseIf bCheck = bState Then
                    System.Threading.Thread.Sleep(50)
                    aSet = Reader(sSQLSelectString)
                End If
            Catch ex As Exception
                ' Any error while reading or parsing the key, such as a missing row or a shorter
                ' text, takes the same path as a failed check.
                FKG.myselfG.setConStr("")

                aSet = Reader(sSQLSelectString)
            End Try
        Catch ex2 As Exception
            sEx = ex2.ToString
            MsgBox(ex2.Message, MsgBoxStyle.Information, "异常提示")
            Return Nothing
        Finally
        End Try

        If oleConnect.State = ConnectionState.Open Then
            Try
                ' Only the first table is counted, and a query that returns no table throws here
                ' and is reported as an error.
                oleDataAdapter.Fill(aSet)
                iDatasetRowsCount = aSet.Tables(0).Rows.Count
                Return aSet
            Catch ex2 As Exception
                sEx = ex2.ToString
                MsgBox(ex2.Message, MsgBoxStyle.Information, "异常提示")
                Return Nothing
            Finally
                ' Unlike ReaderOpen, the connection is closed after every fill attempt.
                oleConnect.Close()
            End Try
        End If

        Return aSet

    End Function
    '////////////////////////////////////////////////////////////////////////////////////////
    '读取一个指定的数据集，前提是设置了数据库连接信息
    '此时应该用的是select,该语句不会改变数据库的信息
    '//////////////////////////////////////////////////////////////////////////////////////
    Public Sub DataBind(ByVal dg As DataGridView, ByVal sSelectCMD As String)

        ' Reader signals failure by setting sEx, so clearing it first lets the test below tell
        ' whether this call failed. The grid is bound only on success.
        sEx = ""
        Dim aSet As New DataSet
        aSet = Reader(sSelectCMD)
        If sEx = "" Then

            dg.DataSource = aSet
            dg.DataMember = aSet.Tables(0).TableName

        End If


    End Sub

    ''' <summary>
    ''' Appends the first column of each row to the combo box without clearing its existing items.
    ''' Returns False on an error or on zero rows.
    ''' </summary>
    Public Function DataBind(ByVal cb As ComboBox, ByVal sSelectCMD As String) As Boolean

        sEx = ""
        Dim aSet As New DataSet
        aSet = Reader(sSelectCMD)
        If sEx = "" Then

            Dim l As Integer = 0
            If iDatasetRowsCount = 0 Then
                Return False
            End If
            For l = 0 To iDatasetRowsCount - 1
                cb.Items.Add(aSet.Tables(0).Rows(l).Item(0))
            Next
            Return True
        Else

            Return False
        End If
    End Function

    '////////////////////////////////////////////////////////////////////////////////////////
    '写操作定义
    '此时应该用的是update\insert\delete操作，该语句会改变数据库的信息
    '////////////////////////////////////////////////////////////////////////////////////////
    Public Function Write(ByVal sCMD As String) As Boolean


        Dim bState As Boolean = True
        ' Write opens the connection unconditionally, so the connection must be closed beforehand.
        ' If ReaderOpen left it open, Open throws, and the general Catch reports the error and
        ' returns False.
        sCMD = CheckSqlWriteString(sCMD)
        Me.oleCommand.CommandText = sCMD
        Try
            oleConnect.Open()
        Catch ex1 As OleDbException
            Try
                Dim sPubKey As String
                ' This loop waits with no delay until pra.key exists in the application folder,
                ' and blocks the calling thread until it appears.
                Do While Not IO.File.Exists(My.Application.Info.DirectoryPath + "\pra.key")
                Loop

                If IO.File.Exists(My.Application.Info.DirectoryPath + "\pub.key") Then

                Else

                End If

                ' The public key text is read from pub.key, with byte order marks used to detect
                ' its encoding. It is then decrypted and sliced exactly as in Reader.
                Dim _IsR As New System.IO.StreamReader(My.Application.Info.DirectoryPath + "\pub.key", True)
                sPubKey = _IsR.ReadToEnd()
                _IsR.Close()

                sPubKey = Decrypt(sPubKey, My.Application.Info.DirectoryPath + "\pra.key")
                sPubKey = sPubKey.Remove(0, sPubKey.IndexOf("</BitStrength>") + 14)

                FKG.myselfG.sMC = MCO(CPUID(), HID())
                FKG.myselfG.sPubKey = sPubKey.Substring(0, 755)
                sPubKey = sPubKey.Remove(0, FKG.myselfG.sPubKey.Length + 9)
                FKG.myselfG.sRC = sPubKey.Substring(0, sPubKey.IndexOf("</RedCode>"))

                Dim bCheck As Boolean = SignatureDeformatter(FKG.myselfG.sPubKey, GetHash(FKG.myselfG.sMC), FKG.myselfG.sRC)

                ' Unlike Reader, there is no retry here. Both outcomes record the open error and
                ' return False, and only a failed check clears the connection string.
                If bCheck = 0 Then
                    System.Threading.Thread.Sleep(50)
                    FKG.myselfG.setConStr("")
                    sEx = ex1.ToString
                    Write = False
                    Return Write
                ElseIf bCheck = bState Then
                    System.Threading.Thread.Sleep(50)
                    sEx = ex1.ToString
                    Write = False
                    Return Write
                End If
            Catch ex As Exception
                System.Threading.Thread.Sleep(50)
                FKG.myselfG.setConStr("")
                sEx = ex1.ToString
                Write = False
                Return Write
            End Try


        Catch ex2 As Exception
            sEx = ex2.ToString
            MsgBox(ex2.Message, MsgBoxStyle.Information, "异常提示")
            Write = False
            Return Write
        Finally
        End Try

        ' After a successful open the statement runs once, and True means ExecuteNonQuery did not
        ' throw, whatever number of rows it affected.
        If oleConnect.State = ConnectionState.Open Then
            Try
                oleCommand.ExecuteNonQuery()
                Write = True
                Return Write
            Catch ex2 As Exception
                sEx = ex2.ToString
                MsgBox(ex2.Message, MsgBoxStyle.Information, "异常提示")
                Write = False
                Return Write
            Finally
                oleConnect.Close()
            End Try
        End If

    End Function


    ''' <summary>
    ''' True only when Reader returns a DataSet whose first table has at least one row. Nothing from
    ''' Reader counts as not found.
    ''' </summary>
    Public Function bExsit(ByVal sSQLSelectString As String) As Boolean
        If Reader(sSQLSelectString) Is Nothing Then
            Return False
        End If
        If iDatasetRowsCount = 0 Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>Reader, Write and bExsit with the statement's ? placeholders taken by the values, in order.
    ''' The values are cleared once the statement has run, so the object can run the next one.</summary>
    Public Function Reader(ByVal sSQLSelectString As String, ByVal ParamArray values() As Object) As DataSet
        ' The lambda passes only the SQL text, so it resolves to the plain Reader overload rather
        ' than calling back into this one. The same holds for Write and bExsit.
        Return WithValues(values, Function() Reader(sSQLSelectString))
    End Function

    Public Function Write(ByVal sCMD As String, ByVal ParamArray values() As Object) As Boolean
        Return WithValues(values, Function() Write(sCMD))
    End Function

    Public Function bExsit(ByVal sSQLSelectString As String, ByVal ParamArray values() As Object) As Boolean
        Return WithValues(values, Function() bExsit(sSQLSelectString))
    End Function

    Private Function WithValues(Of T)(ByVal values() As Object, ByVal run As Func(Of T)) As T
        For Each v As Object In values
            ' OLE DB binds parameters by position, so each value fills the next ? marker in order
            ' and the name given is not used for matching.
            oleCommand.Parameters.AddWithValue("?", v)
        Next
        Dim result As T = run()
        ' Clearing the parameters stops these values from attaching to the next statement run on
        ' the shared command.
        oleCommand.Parameters.Clear()
        Return result
    End Function


    '数据库解密函数
    Private Function Decrypt(ByVal p_inputString As String, ByVal p_strKeyPath As String) As String
        Dim sPraKey As String = ""
        Dim sR As String = ""
        Try
            ' The private key is read from the systemp row stored under a fixed computer name. If
            ' the lookup throws, the method returns an empty string without trying to decrypt.
            sPraKey = Me.Reader("select sPraKey from systemp  where sComputerName='TelriLio'").Tables(0).Rows(0).Item(0).ToString
        Catch ex As Exception
            sPraKey = ""
        End Try

        If sPraKey <> "" Then
            ' The stored key begins with its size in a BitStrength tag. For
            ' "<BitStrength>1024</BitStrength><RSAKeyValue>…", sKeySize is the whole tag pair,
            ' iKeySize becomes 1024, and the rest is loaded as RSA XML. A decryption error also
            ' yields an empty string.
            Dim sKeySize As String = sPraKey.Substring(0, sPraKey.IndexOf("</BitStrength>") + 14)
            sPraKey = sPraKey.Replace(sKeySize, "")
            Dim iKeySize As Integer = Convert.ToInt32(sKeySize.Replace("<BitStrength>", "").Replace("</BitStrength>", ""))
            Try
                sR = DecryptString(p_inputString, iKeySize, sPraKey)
            Catch ex As Exception
            End Try
        End If
        Return sR
    End Function
    '*******************************************************************
    '函数名称：DecryptString()
    '功能描述：解密给定的加密字符串
    '参数说明：inputString   待解密的字符串
    '          dwKeySize     密钥长度
    '          xmlString     密钥
    '返 回 值：解密过的字符串
    '*******************************************************************
    Private Function DecryptString(ByVal inputString As String, ByVal dwKeySize As Int32, ByVal xmlString As String) As String

        ' 密钥容器
        Dim rsaKey As RSACryptoServiceProvider = New RSACryptoServiceProvider(dwKeySize)
        ' 用指定的密钥解密
        rsaKey.FromXmlString(xmlString)

        '加密块的大小
        Dim iInputSize As Integer
        ' The block length is derived from the key size in bytes. For a 1024-bit key, 128 Mod 3 is
        ' 2, so iInputSize is Int(128 / 3 * 4) + 4 = 170 + 4 = 174, and each full block takes 172
        ' characters, the Base64 length of 128 bytes.
        If ((dwKeySize / 8) Mod 3 <> 0) Then
            iInputSize = CInt(Int(dwKeySize / 8 / 3 * 4) + 4)
        Else
            iInputSize = CInt(Int(dwKeySize / 8 / 3) * 4)
        End If

        ' The loop runs from 0 through iTotal inclusive. For example, 344 characters with
        ' 174-character blocks give iTotal 1 and two slices of 172 characters, at offsets 0 and
        ' 172.
        Dim iTotal As Integer = CInt(Int(inputString.Length / iInputSize))
        Dim alResult As ArrayList = New ArrayList()

        For i As Integer = 0 To iTotal
            Dim iSize As Integer
            If (inputString.Length >= iInputSize) Then
                iSize = iInputSize - 2
            Else
                iSize = inputString.Length
            End If
            ' Each slice is decoded from Base64 and its byte order reversed. It is then decrypted
            ' with OAEP padding, and the pieces are joined and read as UTF-32, four bytes per
            ' character.
            Dim tempBytes As Byte() = Convert.FromBase64String(inputString.Substring(iSize * i, iSize))
            Array.Reverse(tempBytes)
            '分段解密
            alResult.AddRange(rsaKey.Decrypt(tempBytes, True))
        Next

        '转换成字符串，Unicode 编码
        Return System.Text.Encoding.UTF32.GetString(TryCast(alResult.ToArray(Type.GetType("System.Byte")), Byte()))
    End Function

    '获得CPUID的函数，用于生成用户密码
    Private Function CPUID() As String
        Dim sn As String = ""
        Try
            Dim Mymc, mo
            ' This call is late-bound through WMI and joins the ProcessorId of every processor.
            ' Any failure yields an empty string.
            Mymc = GetObject("winmgmts:{impersonationLevel=impersonate}").InstancesOf("Win32_Processor")
            For Each mo In Mymc
                sn &= mo.ProcessorId
            Next
            '返回CPU值
            Return sn
        Catch ex As Exception
            sn = ""
            Return sn
        End Try
    End Function

    Private Function HID() As String

        Dim sID As String = ""

        Try
            Dim wmiClass As ManagementClass = New ManagementClass("win32_diskdrive")
            Dim wmiObj As ManagementObject
            ' Only the first disk drive is read. Its PNPDeviceID has underscores removed and then
            ' loses as many leading characters as the drive's Caption is long, and any error
            ' yields an empty string.
            For Each wmiObj In wmiClass.GetInstances
                '读取磁盘序列号
                sID = sID + wmiObj.Properties.Item("PNPDeviceID").Value.ToString
                sID = sID.Replace("_", "")
                sID = sID.Remove(0, wmiObj.Properties.Item("Caption").Value.ToString.Length)
                Exit For
            Next
        Catch ex As Exception
            sID = ""
        End Try


        Return sID
    End Function
    '生成基于CPU和硬盘的产品序列号
    Private Function MCO(ByVal sCDO As String, ByVal sHDO As String) As String
        MCO = ""
        sCDO = sCDO + sHDO
        ' The combined identifier is doubled until it reaches 36 characters. For example, "AB"
        ' becomes 64 characters long, and if both parts are empty the fixed 36-character fallback
        ' is used.
        While sCDO <> "" AndAlso sCDO.Length < 36
            sCDO = sCDO + sCDO
        End While
        If sCDO = "" Then
            sCDO = "ABCDEFGHIJKLMNOPQRSTUVWXYZ1234567890"
        End If
        If sCDO = "" Then
            MCO = ""
            Exit Function
        End If

        For i As Integer = 0 To 35
            Dim sMCO As String = sCDO.Substring(i, 1)
            Dim asii As Integer = Asc(sMCO)
            ' Each of the first 36 characters is shifted by its position and folded into A–Z. 'A'
            ' (65) at i=0 gives (65+0) Mod 26 + 65 = 78, 'N', and 'B' (66) at i=1 gives 67 Mod 26
            ' + 65 = 80, 'P'.
            Dim asii1 As Integer = (asii + i) Mod 26 + 65
            Dim newchar As String = Chr(asii1)
            MCO = MCO + newchar
        Next

        ' The application version and two fixed labels are stored in FKG.myselfG and appended to
        ' the code, so a different version yields a different machine code and hash.
        FKG.myselfG.sVersion = My.Application.Info.Version.ToString
        FKG.myselfG.sBanBen = "开发版"
        FKG.myselfG.sClient = "服务器端"
        MCO = MCO + FKG.myselfG.sVersion + FKG.myselfG.sBanBen + FKG.myselfG.sClient


    End Function

    Private Function SignatureDeformatter(ByVal p_strKeyPublic As String, ByVal p_strHashbyteDeformatter As String, ByVal p_strDeformatterData As String) As Boolean
        Dim rsaKey As RSACryptoServiceProvider
        Dim DeformatterData() As Byte
        Dim Hashbyte() As Byte
        Try

            ' The hash and signature both arrive as Base64. The signature is checked as an RSA
            ' PKCS#1 signature over an MD5 hash, and any decoding or key error returns False.
            Hashbyte = System.Convert.FromBase64String(p_strHashbyteDeformatter)

            rsaKey = New RSACryptoServiceProvider
            rsaKey.FromXmlString(p_strKeyPublic)

            Dim RSADeformatter As New RSAPKCS1SignatureDeformatter(rsaKey)
            RSADeformatter.SetHashAlgorithm("MD5")
            DeformatterData = System.Convert.FromBase64String(p_strDeformatterData)
            If RSADeformatter.VerifySignature(Hashbyte, DeformatterData) Then
                SignatureDeformatter = True
            Else
                SignatureDeformatter = False
            End If

        Catch ex As Exception
            SignatureDeformatter = False
        Finally

        End Try

    End Function
    '//////////////////////////////////////////////////////////////////////
    '功能：将字符串转化为 Hash字符串
    '返回: String
    '///////////////////////////////////////////////////////////////////////
    Private Function GetHash(ByVal m_strSource As String) As String
        '创建Hash值算法对象
        Dim result As String
        Try
            Dim hash As HashAlgorithm
            Dim reHash() As Byte
            hash = HashAlgorithm.Create("MD5")
            ' The source is encoded as GB2312 before MD5 hashing, and the digest is returned as
            ' Base64, or as an empty string if anything throws.
            Dim strByte = Text.Encoding.GetEncoding("GB2312").GetBytes(m_strSource)
            reHash = hash.ComputeHash(strByte)
            Dim sReHash As String = System.Convert.ToBase64String(reHash)
            result = sReHash
        Catch ex As Exception
            result = ""
        End Try

        Return result
    End Function

    End Class
