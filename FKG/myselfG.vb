Imports System.IO
Imports System.Xml

''' <summary>
''' The session state every part shares (connection strings, the login, the period, the edition),
''' and the record file beside the program that keeps the connection string and the settings.
''' </summary>
Public Module myselfG

    ''' <summary>
    ''' asasR is the connection string the account helpers and the bound-formula readers pass to
    ''' MDBReadWrite.
    ''' </summary>
    Public asasR As String = ""
    Public asasW As String = ""
    ''' <summary>
    ''' The period defaults to the current year and month; the account lookups filter KMDM by
    ''' NianFen, and AutoBianHao builds its number prefix from both.
    ''' </summary>
    Public NianFen As Integer = Now.Year
    Public YueFen As Integer = Now.Month
    Public RiQi As Date = Today
    Public dQiYongRiQi As Date = New Date(Now.Year, 1, 1)
    Public YongHu As String = ""
    Public YongHuID As Integer
    Public QiYeMingCheng As String = ""
    Public dLogin As String = ""
    ''' <summary>
    ''' Each nonzero digit adds that many characters to the next level's code length, so "333332222"
    ''' gives levels of 3, 6, 9, 12, 15, 17, 19, 21 and 23 digits.
    ''' </summary>
    Public sKMJS As String = "333332222"
    Public iBianHaoWeiShu As Integer = 4
    ''' <summary>
    ''' AutoBianHao keeps only the last iNianFenWeiShu digits of the four-digit year, so 2 keeps the
    ''' last two.
    ''' </summary>
    Public iNianFenWeiShu As Integer = 4
    Public bCanBackup As Boolean = True
    Public isOpendedGN As Boolean = False
    Public YunUserInfo As DataRow
    Public TemplateTitle As String() = New String() {}
    Public sVersion As String = ""
    Public sBanBen As String = ""
    Public sClient As String = ""
    Public sMC As String = ""
    Public sPubKey As String = ""
    Public sRC As String = ""

    ''' <summary>An account as the account picker hands it on.</summary>
    Public Structure KM
        Public sKMDM As String
        Public sKMMC As String
        Public sKMQM As String
        Public sZJF As String
        Public iKMLB As Integer
        Public iZYGS As Integer
        Public bSFJY As Boolean
        Public sSLDW As String
    End Structure

    Private ReadOnly sRecordFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Record.xml")

    ''' <summary>
    ''' The file is reloaded on every call, and each setter loads, changes and saves it whole.
    ''' Without a file, an empty ConStr skeleton stands in, so reads return "" until the first save.
    ''' </summary>
    Private Function RecordDoc() As XmlDocument
        Dim doc As New XmlDocument
        If File.Exists(sRecordFile) Then
            doc.Load(sRecordFile)
        Else
            doc.LoadXml("<Record><ConStr/></Record>")
        End If
        Return doc
    End Function

    Public Function getConStr() As String
        ' Expects a ConStr element directly under the root of an existing file.
        Return RecordDoc.DocumentElement.SelectSingleNode("ConStr").InnerText
    End Function

    Public Sub setConStr(ByVal sConStr As String)
        Dim doc As XmlDocument = RecordDoc()
        doc.DocumentElement.SelectSingleNode("ConStr").InnerText = sConStr
        doc.Save(sRecordFile)
    End Sub

    Public Function getSetupStr(ByVal sKey As String) As String
        Dim node As XmlElement = FindSetup(RecordDoc, sKey)
        If node Is Nothing Then Return ""
        Return node.InnerText
    End Function

    ''' <summary>
    ''' The value comes first and the key second. A missing key appends a new Setup element, and
    ''' CStr turns the value into its text.
    ''' </summary>
    Public Sub setSetupStr(ByVal sValue As Object, ByVal sKey As String)
        Dim doc As XmlDocument = RecordDoc()
        Dim node As XmlElement = FindSetup(doc, sKey)
        If node Is Nothing Then
            node = doc.CreateElement("Setup")
            node.SetAttribute("key", sKey)
            doc.DocumentElement.AppendChild(node)
        End If
        node.InnerText = CStr(sValue)
        doc.Save(sRecordFile)
    End Sub

    Private Function FindSetup(ByVal doc As XmlDocument, ByVal sKey As String) As XmlElement
        ' Descendants are searched in document order, so with duplicate keys the first one is read
        ' and written.
        For Each node As XmlElement In doc.DocumentElement.GetElementsByTagName("Setup")
            If node.GetAttribute("key") = sKey Then Return node
        Next
        Return Nothing
    End Function

    ''' <summary>A value as a quoted SQL literal, followed by sTail.</summary>
    Public Function FKString(ByVal sValue As String, ByVal sTail As String) As String
        ' Doubling quotes turns a'b into 'a''b', followed by sTail.
        Return "'" & Replace(sValue, "'", "''") & "'" & sTail
    End Function

    Public Function FKIcon() As Icon
        Return SystemIcons.Application
    End Function

    ''' <summary>The back colour of a totals row.</summary>
    Public Function HJColor(ByVal cDefault As Color, ByVal bCustom As Boolean) As Color
        ' Gives back cDefault whatever bCustom is.
        Return cDefault
    End Function

End Module
