' Stand-in for the cloud sign-in web service the program calls (fks.asmx), served on 127.0.0.1 by
' xsp4. HelloWorld is the licence check and always answers "". The sign-in operations keep their own
' accounts in App_Data/accounts.xml; the connection they hand out is the one web.config names (the
' local PostgreSQL).
Imports System.Configuration
Imports System.IO
Imports System.Web.Services

<WebService(Namespace:="http://service.example/")>
<WebServiceBinding(Name:="ServiceSoap")>
Public Class Service
    Inherits WebService

    Private Shared ReadOnly oLock As New Object

    Private Shared Function Setting(ByVal sKey As String) As String
        Return ConfigurationManager.AppSettings(sKey)
    End Function

    Private Shared ReadOnly Property AccountsFile() As String
        Get
            Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App_Data", "accounts.xml")
        End Get
    End Property

    ''' <summary>The accounts: one row per company an account may sign in to.</summary>
    Private Shared Function Accounts() As DataTable
        Dim t As New DataTable("Accounts")
        For Each c As String In {"regPhone", "regPWS", "loginName", "subUserID", "comName", "eMail", "VIPType"}
            t.Columns.Add(c, GetType(String))
        Next
        t.Columns.Add("LoginNumber", GetType(Integer))
        t.Columns.Add("freeEndDate", GetType(Date))
        If File.Exists(AccountsFile) Then
            t.ReadXml(AccountsFile)
        Else
            t.Rows.Add(Setting("Phone"), Setting("Password"), "100001", "1", Setting("Company"), "", "TMP_", 5, Today.AddYears(1))
        End If
        Return t
    End Function

    Private Shared Sub Save(ByVal t As DataTable)
        Directory.CreateDirectory(Path.GetDirectoryName(AccountsFile))
        t.WriteXml(AccountsFile, XmlWriteMode.WriteSchema)
    End Sub

    <WebMethod()>
    Public Function HelloWorld(ByVal sToken As String) As String
        Return ""
    End Function

    <WebMethod()>
    Public Function HelloVersion(ByVal sToken As String) As String
        Return Setting("Version")
    End Function

    ''' <summary>The connection string of the company database, or with bBackup the backup folder.</summary>
    <WebMethod()>
    Public Function Hello(ByVal sToken As String, ByVal bBackup As Boolean) As String
        Return If(bBackup, Setting("BackupPath"), ConnectionString())
    End Function

    Private Shared Function ConnectionString() As String
        Return "Provider=SQLOLEDB.1;User ID=" & Setting("DBUser") & ";Password=" & Setting("DBPassword") &
            ";Initial Catalog=" & Setting("DBName") & ";Data Source=" & Setting("DBHost")
    End Function

    <WebMethod()>
    Public Function CheckPhone(ByVal sToken As String, ByVal regPhone As String) As Boolean
        SyncLock oLock
            Return Accounts.Select("regPhone='" & regPhone.Replace("'", "''") & "'").Length > 0
        End SyncLock
    End Function

    <WebMethod()>
    Public Function CreateNewUser(ByVal sToken As String, ByVal regPhone As String, ByVal regPWS As String, ByVal comName As String, ByVal eMail As String, ByVal sVIP As String, ByVal iUserNumber As Integer) As DataSet
        SyncLock oLock
            Dim t As DataTable = Accounts()
            Dim result As DataTable = t.Clone()
            If t.Select("regPhone='" & regPhone.Replace("'", "''") & "'").Length = 0 Then
                Dim iLogin As Integer = 100001
                For Each r As DataRow In t.Rows
                    iLogin = Math.Max(iLogin, CInt(r("loginName")) + 1)
                Next
                t.Rows.Add(regPhone, regPWS, iLogin.ToString, "1", comName, eMail, sVIP, iUserNumber, Today.AddMonths(1))
                Save(t)
                result.ImportRow(t.Rows(t.Rows.Count - 1))
            End If
            Dim ds As New DataSet
            ds.Tables.Add(result)
            Return ds
        End SyncLock
    End Function

    ''' <summary>The companies of an account whose phone (or company number) and password match.</summary>
    <WebMethod()>
    Public Function NewLogin(ByVal sToken As String, ByVal sName As String, ByVal sSubName As String, ByVal sPWS As String, ByVal bPhone As Integer, ByVal sVersion As String) As DataSet
        Return Login(sToken, sName, sSubName, sPWS, bPhone)
    End Function

    <WebMethod()>
    Public Function Login(ByVal sToken As String, ByVal sName As String, ByVal sSubName As String, ByVal sPWS As String, ByVal bPhone As Integer) As DataSet
        Dim list As New DataTable("ComList")
        For Each c As String In {"comName", "userLogin", "userPWS", "userDatabase", "DataSource", "userLoginID", "VIPMaturitydate"}
            list.Columns.Add(c, GetType(String))
        Next
        list.Columns.Add("changepws", GetType(Short))
        list.Columns.Add("VIP", GetType(Boolean))
        list.Columns.Add("LoginNumber", GetType(Integer))
        list.Columns.Add("freeEndDate", GetType(Date))
        SyncLock oLock
            Dim sField As String = If(bPhone = 1, "regPhone", "loginName")
            For Each r As DataRow In Accounts.Select(sField & "='" & sName.Replace("'", "''") & "'")
                If CStr(r("regPWS")) = sPWS Then
                    ' every account here is unpaid (VIP False): its VIP term is a date already past
                    list.Rows.Add(r("comName"), Setting("DBUser"), Setting("DBPassword"), Setting("DBName"), Setting("DBHost"),
                                  r("loginName"), Today.AddDays(-1).ToString("yyyy-MM-dd"), 1, False, r("LoginNumber"), r("freeEndDate"))
                End If
            Next
        End SyncLock
        Dim ds As New DataSet
        ds.Tables.Add(list)
        Return ds
    End Function

End Class
