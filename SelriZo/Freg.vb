Imports System.Management
Imports FKG

Public Class Freg

    ''' <summary>
    ''' Reads the whole chosen license file and stores it as sPubKey on the sysTemp row keyed by
    ''' this machine's code, then moves the wizard to the finish page.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDaoRu.Click
        Dim CFD As New OpenFileDialog
        If CFD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim sLicFileName As String = CFD.FileName
            Dim sReader As System.IO.StreamReader
            ' The True argument lets the reader pick the encoding from a byte order mark at the
            ' start of the file.
            sReader = New System.IO.StreamReader(sLicFileName, True)
            Dim RStream As String
            RStream = sReader.ReadToEnd
            sReader.Close()
            Dim DBReader As New MDBReadWrite.MDBReadWrite(myselfG.asasW)

            ' MCO(CPUID(), HID()) is recomputed here and in the write below, so each call queries
            ' WMI again. An existing row is updated; otherwise a new row is inserted, which keeps
            ' one row per machine code.
            If (DBReader.Reader("select * from sysTemp where sComputerName='" & MCO(CPUID(), HID()) & "'").Tables(0).Rows.Count > 0) Then
                ' Doubling single quotes keeps apostrophes in the key text from ending the SQL
                ' string literal.
                DBReader.Write("Update systemp set sPubKey='" & RStream.Replace("'", "''") & "' where sComputerName='" & MCO(CPUID(), HID()) & "'")
            Else
                DBReader.Write("insert into systemp (sPubKey,sComputerName) values ('" & RStream.Replace("'", "''") & "','" & MCO(CPUID(), HID()) & "')")
            End If
            TabControl1.TabPages.Add(tpDone)
            TabControl1.SelectedTab = tpDone
            TabControl1.TabPages.Remove(tpRCode)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDone.Click
        Me.Close()
    End Sub
    Private Sub tpMCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tpMCode.Enter
        Dim s As String = MCO(CPUID(), HID())
        ' MCO returns 36 letters followed by the version fields, so these six 6-character slices
        ' show exactly the letter part.
        TextBox1.Text = s.Substring(0, 6)
        TextBox2.Text = s.Substring(6, 6)
        TextBox3.Text = s.Substring(12, 6)
        TextBox4.Text = s.Substring(18, 6)
        TextBox5.Text = s.Substring(24, 6)
        TextBox6.Text = s.Substring(30, 6)

    End Sub
    Private Function CPUID() As String
        ' Appends the ProcessorId of every processor WMI reports. Any failure yields an empty
        ' string, which MCO then treats as a missing part.
        Dim ID As String = ""
        Dim objManager As Object
        Dim sCol As Object
        Dim sobj As Object
        Try
            objManager = GetObject("winmgmts:{impersonationLevel=impersonate}")
            sCol = objManager.InstancesOf("Win32_Processor")
            For Each sobj In sCol
                ID = ID & sobj.ProcessorId
            Next
        Catch ex As Exception
            ID = ""
        Finally

        End Try
        Return ID
    End Function

    ''' <summary>
    ''' Uses only the first disk drive because of the Exit For. Any exception yields an empty
    ''' string.
    ''' </summary>
    Private Function HID() As String
        Dim strHid As String = ""
        Try
            Dim dsk As New ManagementClass("win32_diskdrive")
            Dim drive As ManagementObject
            Dim moc = dsk.GetInstances
            For Each drive In moc

                strHid &= drive.Properties("PNPDeviceID").Value.ToString


                ' Underscores are stripped before the trim below, so the trim counts against the
                ' shortened ID.
                strHid = strHid.Replace("_", "")
                ' Drops as many leading characters as the drive's caption has.
                strHid = strHid.Remove(0, drive.Properties("Caption").Value.ToString.Length)
                Exit For

            Next
        Catch ex As Exception
            strHid = ""
        Finally

        End Try
        Return strHid
    End Function

    ''' <summary>
    ''' Joins the CPU and disk parts and repeats the text until it reaches at least 36 characters.
    ''' For example, 10 characters become 20 and then 40. Each of the first 36 characters is then
    ''' mapped to a letter.
    ''' </summary>
    Private Function MCO(ByVal sCDO As String, ByVal sHDO As String) As String
        Dim bReturn As String = ""
        sCDO &= sHDO
        Do While sCDO.Length < 36 AndAlso sCDO <> ""
            sCDO &= sCDO
        Loop

        ' When both hardware parts are empty, a fixed alphabet string is used instead, so the
        ' result still has 36 letters.
        If (sCDO = "") Then sCDO = "ABCDEFGHIJKLMNOPQRSTUVWXYZ1234567890"
        If (sCDO = "") Then Return ""
        For i As Integer = 0 To 35
            Dim sCODE As String = sCDO.Substring(i, 1)
            Dim iCODE As Integer = Asc(sCODE)
            ' The position shifts each character. For example, 'A' (65) at i=0 gives 65 Mod 26 =
            ' 13, plus 65 = 'N'. 'B' (66) at i=1 gives 67 Mod 26 = 15, which is 'P'.
            Dim iCOD As Integer = ((iCODE + i) Mod 26) + Asc("A")
            Dim sCOD As String = Chr(iCOD)
            bReturn &= sCOD
        Next
        ' These globals are set as a side effect, and btnGenFile later writes them into the
        ' request file.
        myselfG.sVersion = My.Application.Info.Version.ToString
        myselfG.sBanBen = "开发版"
        myselfG.sClient = "服务器端"
        Return bReturn & myselfG.sVersion & myselfG.sBanBen & myselfG.sClient
    End Function

    Private Sub Freg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = myselfG.FKIcon
        ' The navigation buttons add pages back one at a time, so the wizard starts without these
        ' four.
        TabControl1.TabPages.Remove(tpDone)
        TabControl1.TabPages.Remove(tpMCode)
        TabControl1.TabPages.Remove(tpRCode)
        TabControl1.TabPages.Remove(tpXieYi)
    End Sub

    ' Each step adds and selects the next page before it removes the current one: Mono's TabControl
    ' fails when its last page goes while a button on it has the focus.
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        TabControl1.TabPages.Add(tpXieYi)
        TabControl1.SelectedTab = tpXieYi
        TabControl1.TabPages.Remove(tpWelCome)
    End Sub


    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPre2.Click
        TabControl1.TabPages.Add(tpWelCome)
        TabControl1.SelectedTab = tpWelCome
        TabControl1.TabPages.Remove(tpXieYi)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgree.Click
        TabControl1.TabPages.Add(tpMCode)
        TabControl1.SelectedTab = tpMCode
        TabControl1.TabPages.Remove(tpXieYi)
        ' Fills the code boxes at once, so the version globals are set before the file can be
        ' generated.
        Call tpMCode_Click(sender, e)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel2.Click
        Me.Close()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenFile.Click
        Dim CFD As New SaveFileDialog
        CFD.DefaultExt = ".txt"

        If CFD.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim sFileName As String = CFD.FileName
            ' Deleting first makes the append below overwrite the file rather than add to an old
            ' one.
            System.IO.File.Delete(sFileName)
            ' Writes the six code groups and the three version fields, all joined by underscores.
            System.IO.File.AppendAllText(sFileName, Me.TextBox1.Text & "_" & Me.TextBox2.Text & "_" & Me.TextBox3.Text & "_" & Me.TextBox4.Text & "_" & Me.TextBox5.Text & "_" & Me.TextBox6.Text & "_" & myselfG.sVersion & "_" & myselfG.sBanBen & "_" & myselfG.sClient)
        End If
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext3.Click
        TabControl1.TabPages.Add(tpRCode)
        TabControl1.SelectedTab = tpRCode
        TabControl1.TabPages.Remove(tpMCode)
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel3.Click
        Me.Close()
    End Sub
End Class
