''' <summary>
''' The report window that the report tree and the main window's report tiles open: it runs the
''' saved report sCXName (ZDYBB) as 报表条件设置 (FKBBCS) runs it, with its conditions (YHKJTJ) and
''' the date range, and shows it; 分类汇总 (FLHZ) groups the grid by the chosen columns and sums the
''' chosen ones. The constructor checks the licence as its siblings (FreedomCore, KMDM) do and, when
''' the check fails, sets DialogResult No, which the callers test before they show the window.
''' </summary>
Public Class TORNETIA
    Inherits FKBBCS.FKBBCS

    ''' <summary>The report (ZDYBB.ConText) to run; the callers set it before Show.</summary>
    Public sCXName As String

    Private WithEvents btnFLHZ As Button

    Public Sub New(ByVal sHash As String)
        MyBase.New("", "")
        InitializeComponent()
        Dim swb As New Freedom.dradara.Service
        Dim Result As String = swb.HelloWorld(getToken(MCO(CPUID, HID)))
        If Result = "" Then
            Try
                Dim st As New StackTrace
                Dim bOK As Boolean = SignatureDeformatter(FKG.myselfG.sPubKey, GetHash(st.GetFrame(1).GetMethod.Name.ToString), sHash)
                If bOK = False Then
                    Me.DialogResult = Windows.Forms.DialogResult.No
                    Me.Close()
                    Return
                End If
            Catch ex As Exception
                Me.DialogResult = Windows.Forms.DialogResult.No
                Me.Dispose()
            End Try
        End If
    End Sub

    Private Sub InitializeComponent()
        btnFLHZ = New Button
        btnFLHZ.Name = "btnFLHZ"
        btnFLHZ.Text = "分类汇总"
        btnFLHZ.SetBounds(664, 142, 84, 26)
        btnFLHZ.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        Controls.Add(btnFLHZ)
    End Sub

    ''' <summary>Takes the report and its table before 报表条件设置 loads them, then runs it.</summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        sBBName = sCXName
        Dim ds As DataSet = New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR).Reader("select Biao from ZDYBB where ConText=?", If(sCXName, ""))
        Dim bYou As Boolean = ds IsNot Nothing AndAlso ds.Tables(0).Rows.Count > 0
        If bYou Then sBiao = ds.Tables(0).Rows(0)(0).ToString
        MyBase.OnLoad(e)
        If bYou Then
            Text = sCXName
            btnRun_Click(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub btnFLHZ_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFLHZ.Click
        Dim f As New FLHZ
        f.myDG = dgv
        If f.ShowDialog(Me) <> DialogResult.OK Then Return
        Dim lFL As New List(Of DataGridViewColumn)
        Dim lHZ As New List(Of DataGridViewColumn)
        For Each i As Integer In f.clbFLZD.CheckedIndices
            lFL.Add(dgv.Columns(i))
        Next
        For Each i As Integer In f.clbHZZD.CheckedIndices
            lHZ.Add(dgv.Columns(i))
        Next
        Dim dt As New DataTable
        For Each c As DataGridViewColumn In lFL
            dt.Columns.Add("L" & dt.Columns.Count, If(c.ValueType, GetType(String)))
        Next
        For Each c As DataGridViewColumn In lHZ
            dt.Columns.Add("L" & dt.Columns.Count, GetType(Decimal))
        Next
        Dim dHang As New Dictionary(Of String, DataRow)
        For Each r As DataGridViewRow In dgv.Rows
            If r.IsNewRow Then Continue For
            Dim sKey As String = String.Join(vbTab, lFL.Select(Function(c) "" & r.Cells(c.Index).Value))
            Dim dr As DataRow = Nothing
            If Not dHang.TryGetValue(sKey, dr) Then
                dr = dt.NewRow
                For i As Integer = 0 To lFL.Count - 1
                    dr(i) = If(r.Cells(lFL(i).Index).Value, DBNull.Value)
                Next
                For i As Integer = 0 To lHZ.Count - 1
                    dr(lFL.Count + i) = 0D
                Next
                dt.Rows.Add(dr)
                dHang(sKey) = dr
            End If
            For i As Integer = 0 To lHZ.Count - 1
                Dim v As Object = r.Cells(lHZ(i).Index).Value
                If IsNumeric(v) Then dr(lFL.Count + i) += CDec(v)
            Next
        Next
        dgv.DataSource = dt
        For i As Integer = 0 To dt.Columns.Count - 1
            dgv.Columns(i).HeaderText = If(i < lFL.Count, lFL(i), lHZ(i - lFL.Count)).HeaderText
        Next
    End Sub

#Region "软件注册"

    Private Function SignatureDeformatter(ByVal p_strKeyPublic As String, ByVal p_strHashbyteDeformatter As String, ByVal p_strDeformatterData As String) As Boolean
        Try
            Dim Key As New System.Security.Cryptography.RSACryptoServiceProvider()
            Key.FromXmlString(p_strKeyPublic)
            Dim Deformatter As New System.Security.Cryptography.RSAPKCS1SignatureDeformatter(Key)
            Deformatter.SetHashAlgorithm("MD5")
            Return Deformatter.VerifySignature(System.Convert.FromBase64String(p_strHashbyteDeformatter), System.Convert.FromBase64String(p_strDeformatterData))
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Function GetHash(ByVal m_strSource As String) As String
        Try
            Dim Hash As System.Security.Cryptography.HashAlgorithm = System.Security.Cryptography.HashAlgorithm.Create("MD5")
            Return System.Convert.ToBase64String(Hash.ComputeHash(System.Text.Encoding.GetEncoding("GB2312").GetBytes(m_strSource)))
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Function getToken(ByVal sName As String) As String
        Dim sToken As String = ""
        For ii As Integer = 0 To sName.Length - 1
            If Asc(sName.Substring(ii, 1)) <= 122 Then
                sToken &= (Asc(sName.Substring(ii, 1)) * ii).ToString
            End If
        Next
        Dim sT As String = "A"
        For ii As Integer = 0 To (sToken.Length.ToString - 1)
            If (ii Mod 7 = 0) Then
                sT &= sToken.Substring(ii, 1)
            End If
        Next
        Return sName & "," & sT
    End Function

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

    Private Function HID() As String
        HID = ""
        Try
            Dim mc As New System.Management.ManagementClass("win32_diskdrive")
            For Each mo As System.Management.ManagementObject In mc.GetInstances()
                HID &= mo.Properties("PNPDeviceID").Value.ToString()
                HID = HID.Replace("_", "")
                HID = HID.Remove(0, mo.Properties("Caption").Value.ToString.Length)
                Exit For
            Next
        Catch ex As Exception
            HID = ""
        End Try
    End Function

    Private Function MCO(ByVal sCDO As String, ByVal sHDO As String) As String
        MCO = ""
        sCDO &= sHDO
        Do While (sCDO.Length < 36 AndAlso sCDO <> "")
            sCDO &= sCDO
        Loop
        If sCDO = "" Then
            sCDO = "ABCDEFGHIJKLMNOPQRSTUVWXYZ1234567890"
        End If
        For i As Integer = 0 To 35
            MCO &= Chr(((Asc(sCDO.Substring(i, 1)) + i) Mod 26) + Asc("A"))
        Next
        FKG.myselfG.sVersion = My.Application.Info.Version.ToString
        FKG.myselfG.sBanBen = "开发版"
        FKG.myselfG.sClient = "服务器端"
        Return MCO & FKG.myselfG.sVersion & FKG.myselfG.sBanBen & FKG.myselfG.sClient
    End Function

#End Region

End Class
