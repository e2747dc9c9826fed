''' <summary>
''' The test database (database/create.sh makes it; tests/run calls that first) and the session as
''' Login leaves it after a good login of the seeded administrator: tests set it and may write
''' their own rows before a job runs.
''' </summary>
Public Module DbTest

    ''' <summary>The program's own connection string for the test database.</summary>
    Public ReadOnly ConStr As String =
        "Provider=SQLOLEDB.1;Persist Security Info=True;User ID=sa;Password=telrilio;Initial Catalog=telrilio;Data Source=127.0.0.1"

    ''' <summary>The seeded administrator (database/seed.sql).</summary>
    Public Const AdminName As String = "admin"
    Public Const AdminPassword As String = "888888"

    ''' <summary>myselfG as Login.OK_Click and Vpass leave it for the seeded administrator, on the
    ''' given day (default today) of the seeded year.</summary>
    Public Sub LogIn(Optional ByVal dLogin As Date = Nothing)
        If dLogin = Nothing Then dLogin = Now
        FKG.myselfG.asasR = ConStr
        FKG.myselfG.asasW = ConStr
        Dim zt As DataRow = Rows("select * from ZT").Rows(0)
        FKG.myselfG.iBianHaoWeiShu = zt("BianHaoWeiShu")
        FKG.myselfG.iNianFenWeiShu = If(zt("NianFenWeiShu") = True, 4, 2)
        FKG.myselfG.sKMJS = zt("KeMuWeiShu")
        FKG.myselfG.dQiYongRiQi = zt("QiYongRiQi")
        FKG.myselfG.QiYeMingCheng = zt("Qiyeming").ToString
        FKG.myselfG.YongHuID = Rows("select YongHuID from YongHu where YongHuName='" & AdminName & "'").Rows(0)(0)
        FKG.myselfG.YongHu = AdminName
        FKG.myselfG.NianFen = dLogin.Year
        FKG.myselfG.YueFen = dLogin.Month
        FKG.myselfG.RiQi = dLogin
        FKG.myselfG.dLogin = Format(Now, "yyyy-MM-dd hh:mm:ss")
        FKG.myselfG.sVersion = "1.0.0.0"
        FKG.myselfG.sBanBen = "正式版"
        FKG.myselfG.sClient = "服务器端"
    End Sub

    ''' <summary>Runs one statement with positional ? parameters; fails the test if it fails.</summary>
    Public Sub Exec(ByVal sSQL As String, ByVal ParamArray values() As Object)
        Dim rw As New MDBReadWrite.MDBReadWrite(ConStr)
        If Not rw.Write(sSQL, values) Then Throw New InvalidOperationException(sSQL & ": " & rw.myExceptionInformation)
    End Sub

    ''' <summary>The first result table of a query.</summary>
    Public Function Rows(ByVal sSQL As String) As DataTable
        Dim rw As New MDBReadWrite.MDBReadWrite(ConStr)
        Dim ds As DataSet = rw.Reader(sSQL)
        If ds Is Nothing Then Throw New InvalidOperationException(sSQL & ": " & rw.myExceptionInformation)
        Return ds.Tables(0)
    End Function

End Module
