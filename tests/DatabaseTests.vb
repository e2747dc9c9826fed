Imports Xunit

''' <summary>
''' MDBReadWrite (002) against the seeded PostgreSQL database through the SQL Server stand-in
''' (stubs/SqlServer): its jobs as the parts call them, and the T-SQL forms the program writes, each
''' run unchanged as the program's files spell it.
''' </summary>
Public Class DatabaseTests

    ''' <summary>
    ''' Every row these tests write is keyed to this year, which the constructor clears so each test
    ''' starts from the same three accounts.
    ''' </summary>
    Private Const NIAN As Integer = 2097

    Public Sub New()
        UI.Reset()
        DbTest.LogIn()
        DbTest.Exec("delete from KMDM where Nian=?", NIAN)
        DbTest.Exec("delete from PZ where 年份=?", NIAN)
        DbTest.Exec("delete from JiBenCaoZuo where Nian=?", NIAN)
        ' 1001 and 112201 are leaves (SFMJ true) and 1122 is their parent. KMQM joins code and
        ' name, for example "1001 库存现金". HSLBWL is passed as the text "true".
        For Each a In {New Object() {"1001", "库存现金", True}, New Object() {"1122", "应收账款", False}, New Object() {"112201", "甲公司", True}}
            DbTest.Exec("insert into KMDM (KMDM,Nian,KMMC,KMQM,SFMJ,HSLBWL) values (?,?,?,?,?,?)", a(0), NIAN, a(1), a(0) & " " & a(1), a(2), "true")
        Next
    End Sub

    ''' <summary>
    ''' Each call gives a fresh object, so parameters and myExceptionInformation never carry over
    ''' from one job to the next.
    ''' </summary>
    Private Shared Function Db() As MDBReadWrite.MDBReadWrite
        Return New MDBReadWrite.MDBReadWrite(DbTest.ConStr)
    End Function

    <Fact>
    Public Sub WriteThenReadAndExists()
        Dim w = Db()
        ' 显示 is written as the text 'false' and must read back as a Boolean False.
        Assert.True(w.Write("insert into PZ (年份,月份,凭证号,编号,日期,科目,借方金额,显示) values (" & NIAN & ",1,'记 0001','PZ-1','" & New Date(NIAN, 1, 5) & "','1001',12.5,'false')"))
        Dim t As DataTable = Db().Reader("select 凭证号,借方金额,日期,显示 from PZ where 年份=" & NIAN).Tables(0)
        Assert.Equal(1, t.Rows.Count)
        Assert.Equal(12.5D, CDec(t.Rows(0)("借方金额")))
        Assert.Equal(New Date(NIAN, 1, 5), t.Rows(0)("日期"))
        Assert.IsType(Of Boolean)(t.Rows(0)("显示"))
        Assert.False(t.Rows(0)("显示"))
        Assert.True(Db().bExsit("select * from PZ where 年份=" & NIAN & " and 科目='1001'"))
        Assert.False(Db().bExsit("select * from PZ where 年份=" & NIAN & " and 科目='9999'"))
        ' A statement the database refuses: Write answers False and keeps the reason.
        UI.Answer(DialogResult.OK)
        Dim bad = Db()
        Assert.False(bad.Write("update PZ set NoSuchColumn=1 where 年份=" & NIAN))
        ' The kept reason names the column in lower case, as the database reports it.
        Assert.Contains("nosuchcolumn", bad.myExceptionInformation)
    End Sub

    <Fact>
    Public Sub DataBindFillsGridAndComboBox()
        Dim dg As New DataGridView
        Dim f As New Form
        ' The grid is placed on a form before binding.
        f.Controls.Add(dg)
        Db().DataBind(dg, "select KMDM,KMMC as 科目名称 from KMDM where Nian=" & NIAN & " order by KMDM")
        ' The new-row placeholder is excluded from the count, leaving the three accounts. The
        ' first column keeps the name KMDM from the query.
        Assert.Equal(3, dg.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
        Assert.Equal("KMDM", dg.Columns(0).Name)
        Dim cb As New ComboBox
        ' DataBind answers True once items are filled. With ORDER BY KMDM the names come in the
        ' order 1001, 1122, 112201.
        Assert.True(Db().DataBind(cb, "select KMMC from KMDM where Nian=" & NIAN & " order by KMDM"))
        Assert.Equal({"库存现金", "应收账款", "甲公司"}, cb.Items.Cast(Of Object).Select(Function(o) o.ToString).ToArray)
        ' The condition 1<1 makes the result empty, so DataBind answers False.
        Assert.False(Db().DataBind(New ComboBox, "select KMMC from KMDM where Nian=" & NIAN & " and 1<1"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub PositionalParametersThroughOleCommand()
        ' As 015/019/023 do: the public command, its parameters in "?" order, then ExecuteNonQuery.
        Dim m = Db()
        ' The connection is opened by hand because ExecuteNonQuery is called directly on the
        ' public command.
        m.oleConnect.Open()
        m.oleCommand.CommandText = "update KMDM set KMMC=?, SFJY=? where KMDM=? and Nian=?"
        m.oleCommand.Parameters.Clear()
        ' OLE DB binds parameters by position, so the @ names are ignored and only the order
        ' matching the ? marks counts. One row, 1001 of the year, is updated.
        m.oleCommand.Parameters.AddWithValue("@KMMC", "现金")
        m.oleCommand.Parameters.AddWithValue("@SFJY", True)
        m.oleCommand.Parameters.AddWithValue("@KMDM", "1001")
        m.oleCommand.Parameters.AddWithValue("@Nian", NIAN)
        Assert.Equal(1, m.oleCommand.ExecuteNonQuery())
        ' As 035 does, through IDbCommand.
        Dim cmd As IDbCommand = m.oleCommand
        cmd.Parameters.Clear()
        cmd.CommandText = "select KMMC, SFJY from KMDM where Nian=? and KMDM like ?"
        ' Unnamed parameters added in ? order, year first and then "100%", match only 1001 among
        ' the three codes.
        For Each v In New Object() {NIAN, "100%"}
            Dim p = cmd.CreateParameter()
            p.Value = v
            cmd.Parameters.Add(p)
        Next
        Dim ds As New DataSet
        ' The adapter is expected to fill from the command just prepared, so the results show the
        ' update above.
        m.oleDataAdapter.Fill(ds)
        m.oleConnect.Close()
        Assert.Equal("现金", ds.Tables(0).Rows(0)("KMMC"))
        Assert.Equal(True, ds.Tables(0).Rows(0)("SFJY"))
    End Sub

    <Fact>
    Public Sub StoredProceduresRunAsFunctions()
        ' Dropping the functions first lets the test run again after an earlier run left them
        ' behind.
        DbTest.Exec("drop function if exists test_kmlist(integer, text)")
        DbTest.Exec("drop function if exists test_kmtwo(integer)")
        DbTest.Exec("create function test_kmlist(iNian integer, sMinKM text) returns table(科目代码 varchar, 科目名称 varchar) language sql as $$ select kmdm, kmmc from kmdm where nian = iNian and kmdm >= sMinKM order by kmdm $$")
        DbTest.Exec("create function test_kmtwo(iNian integer) returns setof refcursor language plpgsql as $$ declare a refcursor := 'a'; b refcursor := 'b'; begin open a for select kmdm from kmdm where nian = iNian; return next a; open b for select count(*) as n from kmdm where nian = iNian; return next b; end $$")
        Dim m = Db()
        ' Parameters are passed as "@name,value" pairs separated by ";". Codes are compared as
        ' text, so ">= 1122" keeps 1122 and 112201 and drops 1001.
        Dim ds As DataSet = m.ReadStoredProcedure(DbTest.ConStr, "test_kmlist", "@iNian," & NIAN & ";@sMinKM,1122")
        Assert.Equal({"1122", "112201"}, ds.Tables(0).Rows.Cast(Of DataRow).Select(Function(r) r("科目代码").ToString).ToArray)
        ' A procedure with two result sets gives two tables.
        ds = m.ReadStoredProcedure(DbTest.ConStr, "test_kmtwo", "@iNian," & NIAN)
        Assert.Equal(2, ds.Tables.Count)
        ' The second cursor counts the year's three accounts.
        Assert.Equal(3, ds.Tables(1).Rows(0)("n"))
        ' An execution that succeeds must show no message.
        m.ExecStoredProcedure(DbTest.ConStr, "test_kmlist", "@iNian," & NIAN & ";@sMinKM,1")
        Assert.Empty(UI.Messages)
    End Sub

    <Fact>
    Public Sub AnUnansweringDatabaseRaisesOleDbException()
        ' ReaderOpen's OleDbException branch hands back an empty DataSet without a message; any
        ' other exception would show a message and give Nothing.
        Dim m As New MDBReadWrite.MDBReadWrite(DbTest.ConStr.Replace("Data Source=127.0.0.1", "Data Source=127.0.0.1,1"))
        Dim ds As DataSet = m.ReaderOpen("select * from ZT")
        Assert.NotNull(ds)
        Assert.Equal(0, ds.Tables.Count)
        Assert.Empty(UI.Messages)
    End Sub

    <Fact>
    Public Sub LoginStatementsRunAsWritten()
        ' Login.vb: the user list (select top), the last period (top … order by), the password
        ' check (pwdcompare) against a password set with pwdencrypt as JALVILIX does.
        Dim cb As New ComboBox
        ' The row count is joined into the TOP clause, and the result must hold one user.
        Assert.True(Db().DataBind(cb, "select top " & 1 & " YongHuName from Yonghu where yonghujibie <>5"))
        Assert.Equal(1, cb.Items.Count)
        Dim last As DataTable = Db().Reader("select top 1 zzrq from FKZQ order by ny desc").Tables(0)
        Assert.Equal(1, last.Rows.Count)
        ' TOP 1 with ORDER BY ny DESC must give the same zzrq as the row holding the largest ny.
        Assert.Equal(DbTest.Rows("select zzrq from FKZQ where ny=(select max(ny) from FKZQ)").Rows(0)(0), last.Rows(0)(0))
        ' The check returns 1 for the seeded password, together with the same ID that LogIn put in
        ' the session.
        Dim ok As DataTable = Db().Reader("select pwdcompare('" & DbTest.AdminPassword & "',YongHuMiMa),YongHuID from YongHu where YongHuName='" & DbTest.AdminName & "'").Tables(0)
        Assert.Equal(1, ok.Rows(0)(0))
        Assert.Equal(FKG.myselfG.YongHuID, ok.Rows(0)(1))
        DbTest.Exec("delete from YongHu where YongHuName='测试口令'")
        Assert.True(Db().Write("insert into YongHu (YongHuName,YongHuMiMa,YongHuJiBie) values ('测试口令',pwdencrypt('888888'),1)"))
        ' A wrong password gives 0, and the stored value must differ from the plain text.
        Assert.Equal(0, Db().Reader("select pwdcompare('888889',YongHuMiMa) from YongHu where YongHuName='测试口令'").Tables(0).Rows(0)(0))
        Assert.NotEqual("888888", Db().Reader("select YongHuMiMa from YongHu where YongHuName='测试口令'").Tables(0).Rows(0)(0))
        DbTest.Exec("delete from YongHu where YongHuName='测试口令'")
    End Sub

    <Fact>
    Public Sub TopLimitsTheSelectItStandsIn()
        ' In a derived table (FKGN.16), after distinct (FKGN.3), and beside a union.
        Dim t As DataTable = Db().Reader("SELECT DISTINCT * FROM (select top 2 KMDM,KMMC from KMDM where Nian=" & NIAN & " order by KMDM desc) a order by KMDM").Tables(0)
        Assert.Equal({"1122", "112201"}, t.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray)
        Assert.Equal("1001", Db().Reader("SELECT DISTINCT top 1 KMDM from KMDM where Nian=" & NIAN & " order by KMDM").Tables(0).Rows(0)(0))
        ' TOP applies only to the first SELECT, so 1001 plus the union's '9' gives two rows.
        t = Db().Reader("select top 1 KMDM from KMDM where Nian=" & NIAN & " order by KMDM union select '9' order by 1").Tables(0)
        Assert.Equal(2, t.Rows.Count)
    End Sub

    <Fact>
    Public Sub NamesComeBackSpelledAsQueryAndSchema()
        Dim t As DataTable = Db().Reader("select * from ZT").Tables(0)
        ' Column names come back in the schema's mixed case.
        Assert.Contains("BianHaoWeiShu", t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
        t = Db().Reader("select kmdm, count(*) as Cnt, '' as [借/贷], sum(1) from KMDM where Nian=" & NIAN & " group by kmdm").Tables(0)
        ' Aliases and the bare kmdm keep the query's spelling, the bracketed alias loses its
        ' brackets, and the unnamed sum(1) is named "sum". count(*) comes back as Integer.
        Assert.Equal({"kmdm", "Cnt", "借/贷", "sum"}, t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray)
        Assert.Equal(GetType(Integer), t.Columns("Cnt").DataType)
        ' Bracketed names ([Index]) and the table check FKXKM makes (sys.objects, OBJECT_ID(N'…')).
        Assert.True(Db().bExsit("SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[ProductPic]') AND type in (N'U')"))
        Assert.False(Db().bExsit("SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[NoSuchTable]') AND type in (N'U')"))
        Assert.NotNull(Db().Reader("select ID,[ConText],[Index] from ZDYBB order by [Index]"))
    End Sub

    <Fact>
    Public Sub StringFunctionsAndConcatenation()
        ' FKPZZL.vb:71 renumbers vouchers with Convert, len, space, LTrim/Right and string arithmetic.
        DbTest.Exec("insert into PZ (年份,月份,凭证号,编号) values (?,3,'记   0012','PZ2097030012')", NIAN)
        ' Right(…,4) gives "0012", and minus 1 gives 11. len of that gives 2, so space(7-2) adds
        ' five spaces, making "记     11". For 编号 the width is 4+4=8: left(12-8) gives "PZ20", and
        ' right 8 "97030012" minus 1 gives "PZ2097030011".
        Assert.True(Db().Write("update pz set 凭证号=Convert(nvarchar,Left(凭证号,len('记'))) + Convert(nvarchar,space(7-len(LTrim(Right(凭证号,4))-1))) + Convert(nvarchar,LTrim(Right(凭证号,4))-1),编号=Convert(nvarchar,left(编号,len(编号)-(" & 4 + 4 & "))) + Convert(nvarchar,right(编号," & 4 + 4 & ")-1)  where 年份=" & NIAN & " and 月份=3"))
        ' The renumbered voucher no longer contains '0', so charindex gives 0. KMDM is joined to
        ' KMMC with three spaces.
        Dim r As DataRow = Db().Reader("select 凭证号, 编号, KMDM + '   ' + KMMC as 全名, charindex('0',凭证号) as i from pz, KMDM where KMDM.Nian=pz.年份 and KMDM='1001' and 年份=" & NIAN & " and 月份=3").Tables(0).Rows(0)
        Assert.Equal("记     11", r("凭证号"))
        Assert.Equal("PZ2097030011", r("编号"))
        Assert.Equal("1001   库存现金", r("全名"))
        Assert.Equal(0, r("i"))
        ' SLDW is never set, so isnull makes it '' for every account. The longest code starting
        ' with 1 is 112201, six characters.
        Assert.Equal(6, Db().Reader("select isnull(max(len(KMDM)), 0) from KMDM where Nian=" & NIAN & " and charindex('1',KMDM)=1 and isnull(SLDW,'')=''").Tables(0).Rows(0)(0))
    End Sub

    <Fact>
    Public Sub DatesBitsAndNumbersCompareAsSqlServerDoes()
        ' 对账时间 is stored as the text form of the date and time.
        DbTest.Exec("insert into PZ (年份,月份,日期,科目,借方金额,对账时间) values (?,5,?,'1001',3,?)", NIAN, New Date(NIAN, 5, 20), New Date(NIAN, 5, 20, 10, 0, 0).ToString)
        ' day(), year(), isnull of a sum; bit columns against 1/0 and 'true'; a text code against a number.
        Dim r As DataRow = Db().Reader("select day(日期) AS 日, year(日期) as 年, isnull(sum(借方金额),0) as 金额 from pz where 年份=" & NIAN & " and 月份=5 group by 日期").Tables(0).Rows(0)
        Assert.Equal(20, r("日"))
        Assert.Equal(NIAN, r("年"))
        Assert.Equal(3D, CDec(r("金额")))
        ' SFMJ=1 together with HSLBWL='true' matches the two leaves, 1001 and 112201.
        Assert.Equal(2, Db().Reader("select KMDM from KMDM where Nian=" & NIAN & " and SFMJ=1 and HSLBWL='true'").Tables(0).Rows.Count)
        ' The text code compared with numbers keeps only 1122, the one value in (1121, 1122].
        Assert.Equal(1, Db().Reader("select KMDM from KMDM where Nian=" & NIAN & " and SFMJ=0 and kmdm <= 1122 and kmdm > 1121").Tables(0).Rows.Count)
        ' HSLBKC set to 1 must read back as True.
        Assert.True(Db().Write("update KMDM set HSLBKC=1 where Nian=" & NIAN & "and KMDM='1001'"))
        Assert.Equal(True, DbTest.Rows("select HSLBKC from KMDM where Nian=" & NIAN & " and KMDM='1001'").Rows(0)(0))
        ' wldzhjl.vb:28: stamps cleared by a datediff in seconds on a text column holding a date.
        Assert.True(Db().Write("update PZ set 对账时间='' where DATEDIFF(second,对账时间,'" & New Date(NIAN, 5, 20, 10, 0, 0) & "')=0"))
        Assert.Equal("", Db().Reader("select 对账时间 from PZ where 年份=" & NIAN & " and 月份=5").Tables(0).Rows(0)(0))
    End Sub

End Class
