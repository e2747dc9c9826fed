''' <summary>
''' The account helpers every part calls (Imports FKF.FKF, or FKF.FKF.X): they read table KMDM for
''' the current year (myselfG.NianFen), cut account codes by the level lengths in myselfG.sKMJS
''' ("4222" = level 1 has 4 digits, every further level 2 more), and number new documents.
''' An account is shown in the boxes as "code   name" (three spaces), as the account picker writes it.
''' </summary>
Public Class FKF

    Private Const sJianGe As String = "   "

    ''' <summary>The code in front of sFenGe in "code name" (or "a,b"); the whole text when sFenGe is not in it.</summary>
    Public Shared Function getKMDMfromQM(ByVal sQM As String, ByVal sFenGe As String) As String
        If sQM Is Nothing Then Return ""
        Dim i As Integer = sQM.IndexOf(sFenGe)
        If i < 0 Then Return sQM
        Return sQM.Substring(0, i)
    End Function

    ''' <summary>The full name (KMQM) of the first account of the year matching sWhere; with bDM "code   full name". "" when none matches.</summary>
    Public Shared Function getKMQM(ByVal sWhere As String, ByVal bDM As Boolean) As String
        Return KMText("KMQM", sWhere, bDM)
    End Function

    ''' <summary>The name (KMMC) of the first account of the year matching sWhere; with bDM "code   name". "" when none matches.</summary>
    Public Shared Function getKMMC(ByVal sWhere As String, ByVal bDM As Boolean) As String
        Return KMText("KMMC", sWhere, bDM)
    End Function

    Private Shared Function KMText(ByVal sLie As String, ByVal sWhere As String, ByVal bDM As Boolean) As String
        Dim dt As DataTable = DuQu("select KMDM," & sLie & " from KMDM where (" & sWhere & ") and Nian=? order by KMDM", FKG.myselfG.NianFen)
        If dt.Rows.Count = 0 Then Return ""
        Dim sText As String = dt.Rows(0).Item(1).ToString
        If bDM Then Return dt.Rows(0).Item(0).ToString & sJianGe & sText
        Return sText
    End Function

    ''' <summary>True for an account of the year that has no sub-account (末级科目).</summary>
    Public Shared Function isMJKM(ByVal sKMDM As String) As Boolean
        If sKMDM Is Nothing OrElse sKMDM = "" Then Return False
        If DuQu("select KMDM from KMDM where KMDM=? and Nian=?", sKMDM, FKG.myselfG.NianFen).Rows.Count = 0 Then Return False
        Return DuQu("select KMDM from KMDM where KMDM like ? and KMDM<>? and Nian=?", sKMDM & "%", sKMDM, FKG.myselfG.NianFen).Rows.Count = 0
    End Function

    ''' <summary>The parent code: the code cut to the level above its own; "" for a first-level code.</summary>
    Public Shared Function getSJKM(ByVal sKMDM As String) As String
        If sKMDM Is Nothing Then Return ""
        Dim iSJ As Integer = 0
        For Each iLen As Integer In JiBieChangDu()
            If iLen < sKMDM.Length Then iSJ = iLen
        Next
        Return sKMDM.Substring(0, iSJ)
    End Function

    ''' <summary>True when the text is a well-formed account code: digits only, as long as one of the levels.</summary>
    Public Shared Function YanZhengKMDM(ByVal sKMDM As String) As Boolean
        If sKMDM Is Nothing OrElse sKMDM = "" Then Return False
        For Each c As Char In sKMDM
            If Not Char.IsDigit(c) Then Return False
        Next
        Return JiBieChangDu().Contains(sKMDM.Length)
    End Function

    ''' <summary>
    ''' The next document number for the prefix sZhi in the current period: prefix, year
    ''' (myselfG.iNianFenWeiShu digits), two-digit month, serial (myselfG.iBianHaoWeiShu digits),
    ''' one above the highest serial of the live documents (JiBenCaoZuo) of that period.
    ''' </summary>
    Public Shared Function AutoBianHao(ByVal sZhi As String) As String
        If sZhi Is Nothing Then sZhi = ""
        Dim sNian As String = FKG.myselfG.NianFen.ToString("0000")
        sNian = sNian.Substring(sNian.Length - FKG.myselfG.iNianFenWeiShu)
        Dim sQian As String = sZhi & sNian & FKG.myselfG.YueFen.ToString("00")
        Dim iWei As Integer = FKG.myselfG.iBianHaoWeiShu
        Dim iMax As Integer = 0
        For Each r As DataRow In DuQu("select BianHao from JiBenCaoZuo where BianHao like ? and 删除='false'", sQian & "%").Rows
            Dim s As String = r.Item(0).ToString
            Dim i As Integer
            If s.Length = sQian.Length + iWei AndAlso Integer.TryParse(s.Substring(sQian.Length), i) AndAlso i > iMax Then iMax = i
        Next
        Return sQian & (iMax + 1).ToString.PadLeft(iWei, "0"c)
    End Function

    ''' <summary>The code length at each level, from myselfG.sKMJS: "4222" gives 4, 6, 8, 10.</summary>
    Private Shared Function JiBieChangDu() As List(Of Integer)
        Dim l As New List(Of Integer)
        Dim iLen As Integer = 0
        For Each c As Char In FKG.myselfG.sKMJS
            If Char.IsDigit(c) AndAlso c <> "0"c Then
                iLen += CInt(CStr(c))
                l.Add(iLen)
            End If
        Next
        Return l
    End Function

    Private Shared Function DuQu(ByVal sSQL As String, ByVal ParamArray oZhi() As Object) As DataTable
        Dim ds As DataSet = New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR).Reader(sSQL, oZhi)
        If ds Is Nothing OrElse ds.Tables.Count = 0 Then Return New DataTable
        Return ds.Tables(0)
    End Function

End Class
