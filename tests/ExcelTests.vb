Imports System.IO
Imports NPOI.SS.UserModel
Imports NPOI.HSSF.UserModel
Imports NPOI.XSSF.UserModel
Imports Xunit

''' <summary>The Excel jobs, through the Excel stand-in (stubs/Excel): find and replace across files
''' (XlsWriter), grid export and sheet import (FKPrn.ImportOut). Each reads back with NPOI the file
''' the job wrote.</summary>
Public Class ExcelTests

    Friend Shared Function Book(ByVal sFile As String) As IWorkbook
        Using fs As New FileStream(sFile, FileMode.Open, FileAccess.Read)
            Return WorkbookFactory.Create(fs)
        End Using
    End Function

    ''' <summary>The text of a cell, row and column from 1; "" when empty.</summary>
    Friend Shared Function Cell(ByVal sh As ISheet, ByVal r As Integer, ByVal c As Integer) As String
        Dim row As IRow = sh.GetRow(r - 1)
        If row Is Nothing OrElse row.GetCell(c - 1) Is Nothing Then Return ""
        Return row.GetCell(c - 1).ToString()
    End Function

    ''' <summary>The files a job writes to one of the stand-in's devices (Print, Print/Preview,
    ''' Print/Shown beside the program), oldest first.</summary>
    Friend Shared Function NewFiles(ByVal sDevice As String, ByVal job As Action) As String()
        Dim sDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, sDevice)
        Directory.CreateDirectory(sDir)
        Dim before As String() = Directory.GetFiles(sDir)
        job()
        Return Directory.GetFiles(sDir).Except(before).OrderBy(Function(f) File.GetLastWriteTimeUtc(f)).ThenBy(Function(f) f.Length).ThenBy(Function(f) f).ToArray()
    End Function

    <Fact>
    Public Sub BatchReplaceRewritesTheFirstSheetOfEachListedFile()
        UI.Reset()
        Dim sDir As String = Path.Combine(Path.GetTempPath(), "xlsw_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(sDir)
        Dim files As New List(Of String)
        For Each wb As IWorkbook In New IWorkbook() {New HSSFWorkbook(), New XSSFWorkbook()}
            Dim s1 As ISheet = wb.CreateSheet("一")
            s1.CreateRow(0).CreateCell(0).SetCellValue("北京分公司")
            s1.CreateRow(3).CreateCell(2).SetCellValue("北京仓库 北京门市")
            s1.GetRow(3).CreateCell(3).SetCellValue(2024)
            wb.CreateSheet("二").CreateRow(0).CreateCell(0).SetCellValue("北京分公司")
            files.Add(Path.Combine(sDir, "book" & files.Count & If(TypeOf wb Is HSSFWorkbook, ".xls", ".xlsx")))
            Using fs As New FileStream(files.Last, FileMode.Create)
                wb.Write(fs)
            End Using
        Next
        Using f As New XlsWriter.XLSW
            f.Show()
            CType(f.Controls.Find("TextBox1", True)(0), TextBox).Text = "北京"
            CType(f.Controls.Find("TextBox2", True)(0), TextBox).Text = "天津"
            Dim lb As ListBox = CType(f.Controls.Find("ListBox1", True)(0), ListBox)
            ' a file that cannot be opened is passed over and the others are still done
            lb.Items.Add(Path.Combine(sDir, "gone.xls"))
            lb.Items.AddRange(files.ToArray())
            CType(f.Controls.Find("Button2", True)(0), Button).PerformClick()
        End Using
        For Each sFile As String In files
            Dim wb As IWorkbook = Book(sFile)
            Assert.Equal("天津分公司", Cell(wb.GetSheetAt(0), 1, 1))
            Assert.Equal("天津仓库 天津门市", Cell(wb.GetSheetAt(0), 4, 3))
            Assert.Equal(2024.0, wb.GetSheetAt(0).GetRow(3).GetCell(3).NumericCellValue)
            Assert.Equal("北京分公司", Cell(wb.GetSheetAt(1), 1, 1))
        Next
        Directory.Delete(sDir, True)
    End Sub

    <Fact>
    Public Sub GridGoesToExcelAndTheSheetReadsBack()
        UI.Reset()
        Using f As New Form
            f.Show()
            Dim dgv As New DataGridView With {.AllowUserToAddRows = False}
            f.Controls.Add(dgv)
            dgv.Columns.Add("KMDM", "科目代码")
            dgv.Columns.Add("ID", "ID")
            dgv.Columns.Add("JE", "金额")
            dgv.Columns(1).Visible = False
            dgv.Rows.Add("1001", 7, 12.5D)
            dgv.Rows.Add("1002", 8, "现金")
            ' the export leaves the workbook open before the user, which the stand-in shows as a file
            Dim shown As String() = NewFiles(Path.Combine("Print", "Shown"), Sub() Call New FKPrn.ImportOut().Importout(dgv, "", True, 1, 1))
            Assert.Single(shown)
            Dim sh As ISheet = Book(shown(0)).GetSheetAt(0)
            Assert.Equal({"科目代码", "金额"}, {Cell(sh, 1, 1), Cell(sh, 1, 2)})
            Assert.Equal(1001.0, sh.GetRow(1).GetCell(0).NumericCellValue)
            Assert.Equal({"12.5", "1002", "现金", ""}, {Cell(sh, 2, 2), Cell(sh, 3, 1), Cell(sh, 3, 2), Cell(sh, 1, 3)})
            ' reading the sheet back, as 科目 import does: heads name the columns and stay as row 0
            Dim dt As DataTable = New FKPrn.ImportOut().ReadFromExcel(shown(0))
            Assert.Equal({"科目代码", "金额"}, dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
            Assert.Equal(3, dt.Rows.Count)
            Assert.Equal({"科目代码", "1001", "12.5", "现金"}, {dt.Rows(0)(0), dt.Rows(1)(0), dt.Rows(1)(1), dt.Rows(2)(1)})
        End Using
    End Sub

End Class
