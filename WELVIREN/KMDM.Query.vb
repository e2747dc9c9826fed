Imports MDBReadWrite
Imports FKG
Imports FKF.FKF
Imports System.Security.Cryptography
Imports System.Management

Partial Public Class KMDM
    Inherits System.Windows.Forms.Form

#Region "查询科目"

    ''' <summary>
    ''' Clicking any cell selects its whole row, so the highlight follows the clicked cell and not
    ''' only the current row.
    ''' </summary>
    Private Sub dgKM_CellClick(ByVal sender As System.Object, e As DataGridViewCellEventArgs) Handles dgKM.CellClick
        dgKM.Rows(dgKM.CurrentCell.RowIndex).Selected = True
    End Sub

    ''' <summary>
    ''' Leaves when the grid is not yet bound or has no current row. Otherwise it switches to edit
    ''' state 2, which SaveKM_Click treats as an edit, enables delete, and lets FillTB load the
    ''' row's values into the text boxes.
    ''' </summary>
    Private Sub dgKM_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgKM.CurrentCellChanged
        If dgKM.DataMember = "" Then Exit Sub
        If IsNothing(dgKM.CurrentRow) Then Exit Sub
        iWorkState = 2
        tsS.Text = "当前为修改状态，可以保存对科目的修改。"
        DelKM.Enabled = True
        FillTB(dgKM.CurrentRow.Index)
        dgKM.Rows(dgKM.CurrentCell.RowIndex).Selected = True
    End Sub

    ''' <summary>
    ''' Scans column 1 (the code) row by row and returns the first match, or -1 when no row matches.
    ''' Callers that index Rows with the result directly need the code to be present.
    ''' </summary>
    Private Function GetRowIndex(ByVal sKM As String) As Integer

        For i As Integer = 0 To dgKM.Rows.Count - 1
            If dgKM.Rows(i).Cells(1).Value = sKM Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Works the same way as GetRowIndex, but matches column 2 (the name).
    ''' </summary>
    Private Function GetRowKMMCIndex(ByVal sKM As String) As Integer

        For i As Integer = 0 To dgKM.Rows.Count - 1
            If dgKM.Rows(i).Cells(2).Value = sKM Then
                Return i
            End If
        Next
        Return -1
    End Function


    ''' <summary>
    ''' An existing code selects its grid row. A new code that YanZhengKMDM accepts starts an add
    ''' (state 1) prefilled from the parent row when the grid has one, or from AddNew_Click when it
    ''' does not. A code that YanZhengKMDM rejects keeps focus in the code box.
    ''' </summary>
    Private Sub txtKMDM_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKMDM.Validated
        If txtKMDM.Text = "" Then Return
        Dim iSelectRowIndex As Integer = GetRowIndex(txtKMDM.Text)
        If iSelectRowIndex = -1 Then
            If YanZhengKMDM(txtKMDM.Text) Then
                ' The typed code is kept here because FillTB and AddNew_Click overwrite txtKMDM,
                ' and it is written back further down.
                Dim sKM As String = txtKMDM.Text
                Dim sSJKM As String = getSJKM(txtKMDM.Text)
                Dim sKMQM = ""
                iSelectRowIndex = GetRowIndex(sSJKM)
                If iSelectRowIndex = -1 Then
                    sKMQM = ""
                    AddNew_Click(sender, e)
                Else
                    ' Loading the parent row copies its category, direction and other fields into
                    ' the new entry. Name and mnemonic are then cleared so that only those two
                    ' start empty.
                    FillTB(iSelectRowIndex)
                    sKMQM = txtKMQM.Text
                    txtKMMC.Clear()
                    txtZJF.Clear()
                End If
                iWorkState = 1
                tsS.Text = "当前为新增状态，可以保存新增加的科目。"
                txtKMDM.Text = sKM
                ' With no parent row sKMQM stays empty and the full name is left as AddNew_Click
                ' set it. Otherwise the parent's full name plus "_" becomes the prefix.
                If sKMQM = "" Then Return
                txtKMQM.Text = sKMQM & "_"
            Else
                ActiveControl = txtKMDM
            End If
        Else
            '只有当当前单元格与点一次刷新的时候才能刷新显示内容
            dgKM.CurrentCell = dgKM.Rows(dgKM.Rows.Count - 1).Cells(1)
            ' Setting the last row first and then the target forces CurrentCellChanged to fire for
            ' the target. That fills the boxes and sets edit state 2.
            dgKM.CurrentCell = dgKM.Rows(iSelectRowIndex).Cells(1)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the full name each time the name changes. A top-level code gets just the name. A
    ''' sub-account gets the parent's full name from getKMQM, with every occurrence of the parent
    ''' code and all spaces removed, then "_" and the new name. It also mirrors code and name into
    ''' the attribute and picture tabs.
    ''' </summary>
    Private Sub txtKMMC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKMMC.TextChanged
        Dim sSJKM As String = getSJKM(txtKMDM.Text)
        If sSJKM = "" Then
            txtKMQM.Text = txtKMMC.Text
        Else
            Dim sKMQM As String = getKMQM(" KMDM='" & sSJKM.Replace("'", "''") & "'", True)
            sKMQM = sKMQM.Replace(sSJKM, "").Replace(" ", "")
            txtKMQM.Text = sKMQM & "_" & txtKMMC.Text
        End If
        txtZJF.Text = getZJF(txtKMMC.Text)

        ' Writing this box fires txtFZSXKMDM_TextChanged, which reloads the attribute grid for the
        ' code.
        txtFZSXKMDM.Text = txtKMDM.Text
        txtFZSXKMMC.Text = txtKMMC.Text

        txtKMDMPic.Text = txtKMDM.Text
        txtKMMCPic.Text = txtKMMC.Text

        SaveKM.Enabled = True
    End Sub

    ''' <summary>
    ''' Joins getpy for each character, so "ab1" gives "AB1". An empty name gives an empty string
    ''' and getpy is never called.
    ''' </summary>
    Private Function getZJF(ByVal sKMMC As String) As String
        Dim sZJF As String = ""
        Dim i As Integer
        For i = 0 To sKMMC.Length - 1
            sZJF &= getpy(sKMMC.Substring(i, 1))
        Next
        Return sZJF
    End Function
    ''' <summary>
    ''' Maps one character to one uppercase letter. Asc is negative only for double-byte characters
    ''' in the system ANSI code page, and those are placed by comparing their code with the boundary
    ''' characters below. The argument must be non-empty, because Asc and Substring read its first
    ''' character.
    ''' </summary>
    Public Function getpy(ByVal a1 As String) As String
        getpy = ""
        If Asc(a1) < 0 Then
            Dim i As String = a1.Substring(0, 1)
            ' Double-byte characters that sort before 啊 are returned as they are, since UCase
            ' leaves them unchanged.
            If Asc(i) < Asc("啊") Then getpy = UCase(a1.Substring(0, 1)) : Return getpy
            If Asc(i) >= Asc("啊") And Asc(i) < Asc("芭") Then getpy = "A" : Return getpy
            If Asc(i) >= Asc("芭") And Asc(i) < Asc("擦") Then getpy = "B" : Return getpy
            If Asc(i) >= Asc("擦") And Asc(i) < Asc("搭") Then getpy = "C" : Return getpy
            If Asc(i) >= Asc("搭") And Asc(i) < Asc("蛾") Then getpy = "D" : Return getpy
            If Asc(i) >= Asc("蛾") And Asc(i) < Asc("发") Then getpy = "E" : Return getpy
            If Asc(i) >= Asc("发") And Asc(i) < Asc("噶") Then getpy = "F" : Return getpy
            If Asc(i) >= Asc("噶") And Asc(i) < Asc("哈") Then getpy = "G" : Return getpy
            If Asc(i) >= Asc("哈") And Asc(i) < Asc("击") Then getpy = "H" : Return getpy
            If Asc(i) >= Asc("击") And Asc(i) < Asc("喀") Then getpy = "J" : Return getpy
            If Asc(i) >= Asc("喀") And Asc(i) < Asc("垃") Then getpy = "K" : Return getpy
            If Asc(i) >= Asc("垃") And Asc(i) < Asc("妈") Then getpy = "L" : Return getpy
            If Asc(i) >= Asc("妈") And Asc(i) < Asc("拿") Then getpy = "M" : Return getpy
            If Asc(i) >= Asc("拿") And Asc(i) < Asc("哦") Then getpy = "N" : Return getpy
            If Asc(i) >= Asc("哦") And Asc(i) < Asc("啪") Then getpy = "O" : Return getpy
            If Asc(i) >= Asc("啪") And Asc(i) < Asc("期") Then getpy = "P" : Return getpy
            If Asc(i) >= Asc("期") And Asc(i) < Asc("然") Then getpy = "Q" : Return getpy
            If Asc(i) >= Asc("然") And Asc(i) < Asc("撒") Then getpy = "R" : Return getpy
            If Asc(i) >= Asc("撒") And Asc(i) < Asc("塌") Then getpy = "S" : Return getpy
            If Asc(i) >= Asc("塌") And Asc(i) < Asc("挖") Then getpy = "T" : Return getpy
            If Asc(i) >= Asc("挖") And Asc(i) < Asc("昔") Then getpy = "W" : Return getpy
            If Asc(i) >= Asc("昔") And Asc(i) < Asc("压") Then getpy = "X" : Return getpy
            If Asc(i) >= Asc("压") And Asc(i) < Asc("匝") Then getpy = "Y" : Return getpy
            ' Every code at or above 匝 yields "Z". No range yields I, U or V.
            If Asc(i) >= Asc("匝") Then getpy = "Z" : Return getpy
        Else
            ' Single-byte characters are only upper-cased, so "a" gives "A" and "1" stays "1".
            getpy = UCase(a1.Substring(0, 1))
        End If
    End Function
#End Region

    ''' <summary>
    ''' The unit box is editable only while RadioButton7 is checked. Any other state clears it, so
    ''' the saved unit (KMXX(5)) is empty.
    ''' </summary>
    Private Sub RadioButton7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton7.CheckedChanged
        If RadioButton7.Checked Then
            txtDanWei.ReadOnly = False
        Else
            txtDanWei.ReadOnly = True
            txtDanWei.Clear()
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Close()
        Dispose()
    End Sub


    ''' <summary>
    ''' Acts on whichever of two controls has focus. From the code box it moves focus to the name
    ''' box, which runs txtKMDM_Validated. From the search box it runs the search.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If txtKMDM.Focused Then
            txtKMMC.Focus()
        End If
        If cbSearch.Focused Then
            btnSearch_Click_1(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Reloads this code's attribute names and values for the current year through the read
    ''' connection. It runs whenever the code box's text changes.
    ''' </summary>
    Private Sub txtFZSXKMDM_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFZSXKMDM.TextChanged
        Dim brw As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        brw.DataBind(dgvFZSX, "select 辅助属性名称,辅助属性值 from KMFZSX where 科目代码='" & txtFZSXKMDM.Text.Replace("'", "''") & "' and Nian=" & myselfG.NianFen)
    End Sub

    ''' <summary>
    ''' Replaces all of the code's attribute rows for the year. It deletes them first, then inserts
    ''' one row per grid line that has a non-blank name.
    ''' </summary>
    Private Sub btnAddFZSX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFZSX.Click

        Dim brw As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        brw.Write("delete from KMFZSX where  科目代码='" & txtFZSXKMDM.Text.Replace("'", "''") & "' and Nian=" & myselfG.NianFen)
        ' The bound RowCount - 2 skips the grid's last row, the empty new-row line of an editable
        ' DataGridView.
        For i As Integer = 0 To dgvFZSX.RowCount - 2
            If Not IsDBNull(dgvFZSX.Rows(i).Cells(0).Value) Then
                If dgvFZSX.Rows(i).Cells(0).Value.ToString.Replace(" ", "") = "" Then Continue For
                ' Names are stored with every space removed. A null value becomes an empty string
                ' through & "".
                brw.Write("insert into KMFZSX (科目代码,Nian,辅助属性名称,辅助属性值) values ('" & txtFZSXKMDM.Text.Replace("'", "''") & "'," & myselfG.NianFen & ",'" & dgvFZSX.Rows(i).Cells(0).Value.ToString.Replace(" ", "").Replace("'", "''") & "','" & (dgvFZSX.Rows(i).Cells(1).Value & "").Replace("'", "''") & "')")
            End If
        Next

        ' The reload shows the rows as stored, including the names with spaces removed.
        txtFZSXKMDM_TextChanged(sender, e)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Close()
        Dispose()
    End Sub

#Region "软件注册"

    ''' <summary>
    ''' Stores sCase for the rights check in SaveKM_Click. It then sends the machine token from
    ''' getToken(MCO(CPUID, HID)) to the service. Only an empty reply leads to the signature check
    ''' on sHash.
    ''' </summary>
    Public Sub New(ByVal sHash As String, Optional sCase As String = "")
        ' 允许此调用。
        InitializeComponent()
        ' 在 InitializeComponent() 调用之后添加任何初始化。
        sXSCase = sCase
        Dim swb As New Freedom.dradara.Service
        Dim Result As String = swb.HelloWorld(getToken(MCO(CPUID, HID)))
        If Result = "" Then
            Try
                ' Frame 1 is the method that called this constructor, so the signed value is the
                ' MD5 hash of that caller's name.
                Dim st As New StackTrace
                '返回True为验证通过,False为失败
                Dim bOK As Boolean = SignatureDeformatter(myselfG.sPubKey, GetHash(st.GetFrame(1).GetMethod.Name.ToString), sHash)
                If bOK = False Then
                    Me.DialogResult = Windows.Forms.DialogResult.No '测试版本返回No,正式版本返回Cancel,屏蔽窗体Show的Catch
                    Me.Close()
                    Return
                ElseIf bOK = True Then
                    Return
                End If
            Catch ex As Exception
                ' Any exception during the check also yields No, but the form is disposed instead
                ' of closed.
                Me.DialogResult = Windows.Forms.DialogResult.No
                Me.Dispose()
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Decodes both Base64 arguments, loads the public key from XML, and checks a PKCS#1 v1.5
    ''' signature made over an MD5 hash. Malformed Base64 or key XML throws inside the Try, and the
    ''' function returns False.
    ''' </summary>
    Private Function SignatureDeformatter(ByVal p_strKeyPublic As String, ByVal p_strHashbyteDeformatter As String, ByVal p_strDeformatterData As String) As Boolean
        Try
            Dim bvHashbyteDeformatter As Byte() = System.Convert.FromBase64String(p_strHashbyteDeformatter)
            Dim bvDeformatterData As Byte()
            'Create a new RSACryptoServiceProvider object.
            Dim Key As New System.Security.Cryptography.RSACryptoServiceProvider()

            'Import the key information.
            Key.FromXmlString(p_strKeyPublic)


            'Create an RSAPKCS1SignatureDeformatter object and pass it
            'the RSACryptoServiceProvider to transfer the key information.
            Dim Deformatter As New RSAPKCS1SignatureDeformatter(Key)

            'Set the hash algorithm to MD5 to match the formatter.

            Deformatter.SetHashAlgorithm("MD5")

            'Verify the signature and display the result.
            bvDeformatterData = System.Convert.FromBase64String(p_strDeformatterData)
            If Deformatter.VerifySignature(bvHashbyteDeformatter, bvDeformatterData) Then
                '"The signature was verified."
                Return True
            Else
                ' "The signature was not verified."
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Encodes the text as GB2312, hashes it with MD5, and returns the 16-byte digest as Base64 (24
    ''' characters). Any exception returns an empty string.
    ''' </summary>
    Private Function GetHash(ByVal m_strSource As String) As String
        Try
            '从字符串中取得Hash描述 
            Dim StrHashData As Byte()
            '哈希算法根据名称创建 
            Dim Hash As HashAlgorithm = HashAlgorithm.Create("MD5")
            '输入指定的字符串并将它转换成流 
            StrHashData = System.Text.Encoding.GetEncoding("GB2312").GetBytes(m_strSource)
            Dim result As Byte() = Hash.ComputeHash(StrHashData)
            Dim strHashResult As String = System.Convert.ToBase64String(result)
            Return strHashResult
        Catch ex As Exception
            Return ""
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Only OK from the range dialog starts the export. It passes the lowest code, the highest code
    ''' and one attribute name to FKPOUT.
    ''' </summary>
    Private Sub btnDaoChu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDaoChu.Click

        Dim myKMRnage As New KMRange

        If myKMRnage.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim sMinKM As String = myKMRnage.txtMinKM.Text
            Dim sMaxKM As String = myKMRnage.txtMaxKM.Text
            Dim sFZSX As String = myKMRnage.cbFZSX.Text
            FKPOUT(sMinKM, sMaxKM, sFZSX)
        End If
    End Sub

    ''' <summary>
    ''' Reads a spreadsheet and writes its values into existing attribute rows. Column 0 holds the
    ''' code, and each column from index 2 on is an attribute name. If the file dialog is cancelled
    ''' the table has no columns, so nothing is written but the message still appears.
    ''' </summary>
    Private Sub btnDaoRu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDaoRu.Click
        Dim ofd As New OpenFileDialog
        Dim dt As New DataTable
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim imp As New FKPrn.ImportOut
            dt = imp.ReadFromExcel(ofd.FileName)
        End If
        Dim brw As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        Dim dv As DataView = dt.DefaultView
        ' For each attribute column only rows with a non-empty value are visited. y starts at 1,
        ' so the first row of each filtered view is not written.
        For i As Integer = 2 To dt.Columns.Count - 1
            dv.RowFilter = dt.Columns(i).ColumnName & "<>''"
            For y As Integer = 1 To dv.Count - 1
                Try
                    ' Only UPDATE is issued, so an attribute the code does not already have stays
                    ' missing. Failures on single rows are ignored.
                    brw.Write("update KMFZSX set 辅助属性值='" & (dv(y).Item(i) & "").Replace("'", "''") & "' where 科目代码='" & (dv(y).Item(0) & "").Replace("'", "''") & "' and 辅助属性名称='" & dt.Columns(i).ColumnName.Replace("'", "''") & "' and Nian=" & myselfG.NianFen)
                Catch ex As Exception

                End Try
            Next
        Next
        MsgBox("导入完成", MsgBoxStyle.Information, "提示")
    End Sub
    ''' <summary>
    ''' Lists codes with SFMJ=1 in an inclusive code range that carry the chosen attribute this
    ''' year, showing its value in a column named after the attribute. The range compares strings,
    ''' so "1002" ≤ "100201" ≤ "1003" holds.
    ''' </summary>
    Private Sub FKPOUT(ByVal sMinKM As String, ByVal sMaxKM As String, ByVal sFZSX As String)
        Dim rw As New MDBReadWrite.MDBReadWrite(myselfG.asasR)
        Dim sSQL As String = "select KMDM as 科目代码,KMMC as 科目名称,辅助属性值 as [" & sFZSX.Replace("]", "]]") & "] from KMDM join KMFZSX on (KMDM.KMDM=KMFZSX.科目代码 AND kmdm.Nian =KMFZSX.NIAN) where KMDM.SFMJ=1 AND 辅助属性名称='" & sFZSX.Replace("'", "''") & "' and 科目代码>='" & sMinKM.Replace("'", "''") & "' and 科目代码<='" & sMaxKM.Replace("'", "''") & "' and kmfzsx.nian=" & myselfG.NianFen
        rw.DataBind(dgv, sSQL)
        ' The export runs on a new thread, so this method returns before the spreadsheet is
        ' written.
        Dim iTD As Object = New System.Threading.Thread(AddressOf ImportToExcel)
        iTD.Start()

    End Sub
    Private Sub ImportToExcel()
        Dim imp As New FKPrn.ImportOut
        imp.Importout(dgv, "", True, 1, 1)
    End Sub

    ''' <summary>
    ''' Builds a token from a name. Each character with code 122 or less adds its code times its
    ''' position as decimal digits, and index 0 always adds "0". Then "A" is followed by every 7th
    ''' digit. Example "AB": 65×0="0" and 66×1="66" give "066", so sT is "A0" and the result is
    ''' "AB,A0".
    ''' </summary>
    Private Function getToken(ByVal sName As String) As String
        Dim ii As Integer
        Dim sToken As String
        getToken = ""
        sToken = ""
        For ii = 0 To sName.Length - 1
            If Asc(sName.Substring(ii, 1)) <= 122 Then
                sToken &= (Asc(sName.Substring(ii, 1)) * ii).ToString
            End If
        Next
        Dim sT As String = "A"
        For ii = 0 To (sToken.Length.ToString - 1)
            If (ii Mod 7 = 0) Then
                sT &= sToken.Substring(ii, 1)
            End If
        Next
        getToken = sName & "," & sT
    End Function

    ''' <summary>
    ''' Joins the ProcessorId of every processor that WMI reports. Any failure returns an empty
    ''' string.
    ''' </summary>
    Private Function CPUID() As String
        CPUID = ""
        Try
            Dim mc = GetObject("winmgmts:{impersonationLevel=impersonate}")
            Dim moc = mc.InstancesOf("Win32_Processor")
            For Each mo In moc
                CPUID = CPUID & (mo.ProcessorId)
            Next
        Catch ex As Exception
            CPUID = ""
        End Try
    End Function
    ''' <summary>
    ''' Uses only the first disk drive. Underscores are stripped from its PNPDeviceID, then as many
    ''' leading characters are removed as the drive's Caption is long. A failure, including an ID
    ''' shorter than the Caption, returns an empty string.
    ''' </summary>
    Private Function HID() As String
        HID = ""
        Try
            Dim mc As New ManagementClass("win32_diskdrive")
            Dim moc As ManagementObjectCollection = mc.GetInstances()
            Dim mo As ManagementObject
            For Each mo In moc
                HID &= mo.Properties("PNPDeviceID").Value.ToString()
                HID = HID.Replace("_", "")
                HID = HID.Remove(0, mo.Properties("Caption").Value.ToString.Length)
                Exit For
            Next
        Catch ex As Exception
            HID = ""
        End Try
    End Function

    ''' <summary>
    ''' Joins the CPU and disk IDs and doubles the text until it has at least 36 characters, so 10
    ''' characters become 20 and then 40. If both IDs are empty, a fixed alphabet string is used
    ''' instead.
    ''' </summary>
    Private Function MCO(ByVal sCDO As String, ByVal sHDO As String) As String
        Dim s0 As String
        MCO = ""
        sCDO &= sHDO
        Do While (sCDO.Length < 36 AndAlso sCDO <> "")
            sCDO &= sCDO
        Loop
        If sCDO = "" Then
            sCDO = "ABCDEFGHIJKLMNOPQRSTUVWXYZ1234567890"
        End If
        If sCDO = "" Then Return ""
        Dim i As Integer = 0
        Do
            Dim s1 As String = sCDO.Substring(i, 1)
            Dim i1 As Integer = Asc(s1)
            ' Each of the first 36 characters becomes a letter through (code + position) mod 26 +
            ' 65. Example: "A" (65) at position 0 gives 65 mod 26 = 13, then 78, which is "N".
            Dim i2 As Integer = ((i1 + i) Mod 26) + Asc("A")
            s0 = Chr(i2)
            MCO &= s0
            i = i + 1
        Loop While (i <= 35)
        ' As a side effect this sets the shared version, edition and client values. SaveKM_Click
        ' reads sBanBen, and "开发版" is one of the editions it exempts from the account-count limit.
        myselfG.sVersion = My.Application.Info.Version.ToString
        myselfG.sBanBen = "开发版"
        myselfG.sClient = "服务器端"
        Return MCO & myselfG.sVersion & myselfG.sBanBen & myselfG.sClient
    End Function




    ''' <summary>
    ''' Saves the five image paths held in the Tag values of the upload buttons. An existing
    ''' ProductPic row gets all five columns updated, with an empty Tag stored as ''. A new row is
    ''' inserted only when at least one image is set, and only the set columns are given. Exceptions
    ''' are swallowed without a message.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSavePic.Click
        Dim brw As New MDBReadWrite.MDBReadWrite(myselfG.asasW)
        Dim KMDM As String = txtKMDM.Text
        Dim sDir As String = My.Application.Info.DirectoryPath & "\ProductPic"
        sDir = sDir & "\" & KMDM & "_" & txtKMMC.Text
        Try
            Dim sFields As String = ""
            Dim sValues As String = ""
            Dim sSets As String = ""
            Dim bPic As Boolean = False
            If btnUploadPic1.Tag Is Nothing OrElse btnUploadPic1.Tag.ToString = "" Then
                sSets = "[ZT1]=''"
            Else
                sSets = "[ZT1]='" & btnUploadPic1.Tag.ToString.Replace("'", "''") & "'"
                sFields = "[ZT1]"
                sValues = "'" & btnUploadPic1.Tag.ToString.Replace("'", "''") & "'"
                bPic = True
            End If
            If btnUploadPic2.Tag Is Nothing OrElse btnUploadPic2.Tag.ToString = "" Then
                sSets &= ",[ZT2]=''"
            Else
                sSets &= ",[ZT2]='" & btnUploadPic2.Tag.ToString.Replace("'", "''") & "'"
                sFields &= ",[ZT2]"
                sValues &= ",'" & btnUploadPic2.Tag.ToString.Replace("'", "''") & "'"
                bPic = True
            End If
            If btnUploadPic3.Tag Is Nothing OrElse btnUploadPic3.Tag.ToString = "" Then
                sSets &= ",[ZT3]=''"
            Else
                sSets &= ",[ZT3]='" & btnUploadPic3.Tag.ToString.Replace("'", "''") & "'"
                sFields &= ",[ZT3]"
                sValues &= ",'" & btnUploadPic3.Tag.ToString.Replace("'", "''") & "'"
                bPic = True
            End If
            If btnUploadPic4.Tag Is Nothing OrElse btnUploadPic4.Tag.ToString = "" Then
                sSets &= ",[ZT4]=''"
            Else
                sSets &= ",[ZT4]='" & btnUploadPic4.Tag.ToString.Replace("'", "''") & "'"
                sFields &= ",[ZT4]"
                sValues &= ",'" & btnUploadPic4.Tag.ToString.Replace("'", "''") & "'"
                bPic = True
            End If
            If btnUploadPic5.Tag Is Nothing OrElse btnUploadPic5.Tag.ToString = "" Then
                sSets &= ",[ZT5]=''"
            Else
                sSets &= ",[ZT5]='" & btnUploadPic5.Tag.ToString.Replace("'", "''") & "'"
                sFields &= ",[ZT5]"
                sValues &= ",'" & btnUploadPic5.Tag.ToString.Replace("'", "''") & "'"
                bPic = True
            End If
            ' The existence check uses the mirrored picture code box, while the insert uses
            ' txtKMDM. txtKMMC_TextChanged keeps the two in step.
            If brw.bExsit("SELECT * FROM [ProductPic] where [kmdm]='" & txtKMDMPic.Text.Replace("'", "''") & "'") Then
                brw.Write("update  [ProductPic] set " & sSets & " where [kmdm]='" & txtKMDMPic.Text.Replace("'", "''") & "'")
                MsgBox("图片修改成功", MsgBoxStyle.Information, "提示")
            Else
                If bPic Then
                    ' TrimStart drops the leading comma left when earlier slots are empty. With
                    ' only image 2 set, ",[ZT2]" becomes "[ZT2]".
                    brw.Write("insert into [ProductPic] ([KMDM]," & sFields.TrimStart(","c) & ") values ('" & KMDM.Replace("'", "''") & "'," & sValues.TrimStart(","c) & ")")
                    MsgBox("图片保存成功", MsgBoxStyle.Information, "提示")
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub


End Class
