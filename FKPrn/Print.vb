' Fills an Excel template with the rows of a document or report, then prints it, previews it, or
' leaves it open in Excel for export. The constructor records which document and data type to
' print and caches template titles in myselfG. FillData finds the template, opens it through
' openExcel and loads the rows from getPrintDS, dsHuiZong or a copy of dvBaoBiao. It then reads
' the page layout from row 1 of the first sheet, writes header cells and pages of rows through
' fillDatasetTOExcel, and ends with closeExcel. The Excel application, workbook and sheet live in
' fields these methods share, so openExcel must run before any cell write.
Imports MDBReadWrite
Imports System.Windows.Forms
Imports FKSetting
Imports FKG
Imports System.IO
Imports System.Data
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Excel

Public Class Print
    ''' <summary>
    ''' iNian and iYue only filter the voucher query in getPrintDS, when iPZSCFS is 0 and
    ''' DanZhengType is 3.
    ''' </summary>
    Public iNian As Integer
    Public iYue As Integer
    ''' <summary>
    ''' When iPZSCFS is 0, the template name and column list come from the GongNengShu table and the
    ''' rows from getPrintDS. Any other value takes the template name from FKConfig.xml and the rows
    ''' from dsHuiZong, which the caller must set.
    ''' </summary>
    Public iPZSCFS As Integer
    Dim Bianhao As String
    Dim GongNengID As Integer
    Dim DanZhengType As Integer
    ''' <summary>
    ''' Holds either an empty string or a complete " order by ..." clause, which getPrintDS appends
    ''' verbatim to the stock and wage queries.
    ''' </summary>
    Dim SortCollumn As String
    ''' <summary>
    ''' The Excel application is started when the Print object is created, and eApp is Object, so
    ''' its calls are late-bound. Once closeExcel or a failure path in FillData sets eApp to
    ''' Nothing, this instance can no longer open a template.
    ''' </summary>
    Dim eApptype As Type = CreateObject("Excel.Application").GetType
    Dim eApp As Object = Activator.CreateInstance(eApptype)

    Dim eBook As Workbook
    Dim eSheet As Worksheet
    ''' <summary>
    ''' Column list read by GetFileName from GongNengShu; getPrintDS puts it directly into the
    ''' SELECT list, or uses "*" when it is empty.
    ''' </summary>
    Dim sLie As String
    ''' <summary>
    ''' dvBaoBiao and sGeShiFile are used only when Bianhao is "报表". sGeShiFile is a file name under
    ''' the Templates folder next to the executable.
    ''' </summary>
    Public dvBaoBiao As DataView
    Public dsHuiZong As DataSet
    Public sGeShiFile As String
    ''' <summary>
    ''' sKMDMBB and sZQ are written unchanged to row 1, columns 13 and 14, on every page.
    ''' </summary>
    Public sKMDMBB As String = ""
    Public sZQ As String = ""
    ''' <summary>
    ''' In report mode, True removes the last row of the copied report view before printing.
    ''' </summary>
    Public bDeleteLast As Boolean = True
    Public Sub New(ByVal sBianHao As String, ByVal iGongnengID As Integer, ByVal idanzhengtype As Integer, Optional ByVal sSort As String = "")
        Bianhao = sBianHao
        GongNengID = iGongnengID
        DanZhengType = idanzhengtype
        ' An empty sort leaves SortCollumn empty, so no ORDER BY is appended.
        If sSort = "" Then
            SortCollumn = ""
        Else
            SortCollumn = " order by " & sSort
        End If
        ' The titles are loaded once into the shared myselfG.TemplateTitle array and reused by
        ' later instances. If the query returns no rows, ReDim to -1 leaves an empty array, so the
        ' next instance queries again.
        If myselfG.TemplateTitle.Length = 0 Then
            Dim dsTemp As DataSet
            With New MDBReadWrite.MDBReadWrite(myselfG.asasR)
                dsTemp = .Reader("select zhi from ZTSX where ShuXing like '%模板%'")
            End With
            ReDim Preserve myselfG.TemplateTitle(dsTemp.Tables(0).Rows.Count - 1)
            For i As Integer = 0 To dsTemp.Tables(0).Rows.Count - 1
                myselfG.TemplateTitle(i) = dsTemp.Tables(0).Rows(i)(0).ToString
            Next
        End If
    End Sub
    '读出模板文件名称和打印的列名称
    Private Function GetFileName() As String
        Dim MbFileName As String
        ' Besides returning the template name, the database branch also sets sLie. getPrintDS
        ' relies on that, so GetFileName must run first.
        If iPZSCFS = 0 Then
            Dim dstemp As DataSet
            With New MDBReadWrite.MDBReadWrite(myselfG.asasR)
                ' DanZhengType picks the pair of GongNengShu columns holding the template path and
                ' the print column list: 1 for stock, 2 for wages, 3 for vouchers.
                Select Case DanZhengType
                    Case 1
                        dstemp = .Reader("select isnull(KuCunPath,''),isnull(KuCunPrint,'') from GongNengShu where ID=" & GongNengID)
                    Case 2
                        dstemp = .Reader("select isnull(GongZiPath,''),isnull(GongZiPrint,'') from GongNengShu where ID=" & GongNengID)
                    Case 3
                        dstemp = .Reader("select isnull(PZPath,''),isnull(PZPrint,'') from GongNengShu where ID=" & GongNengID)
                End Select
            End With
            ' Expects a GongNengShu row for GongNengID. isnull turns database nulls into empty
            ' strings, which FillData then reports as "no template given".
            MbFileName = dstemp.Tables(0).Rows(0)(0)
            sLie = dstemp.Tables(0).Rows(0)(1)
        Else
            ' Only the template name is read here; sLie stays as it was.
            With New FKSetting.XMLRWer("FKConfig.xml", True, "LieSetup ", False)
                MbFileName = .Read("凭证打印模板文件", "name", "config")
            End With
        End If
        Return MbFileName

    End Function
    ''' <summary>
    ''' The third argument opens the workbook read-only, so the template file on disk is never
    ''' changed. Only the first sheet is filled.
    ''' </summary>
    Private Sub openExcel(ByVal myExcelFileName As String)
        eApp.Workbooks.Open(myExcelFileName, , True)
        eBook = eApp.ActiveWorkbook
        eSheet = eBook.Sheets(1)
    End Sub
    ''' <summary>
    ''' The workbook is closed without saving, Excel quits, and the COM references are released
    ''' before the fields are cleared and a collection is forced.
    ''' </summary>
    Private Sub closeExcel()
        eBook.Close(False)
        eApp.Quit()
        Marshal.ReleaseComObject(eSheet)
        Marshal.ReleaseComObject(eBook)
        System.Runtime.InteropServices.Marshal.ReleaseComObject(eApp)
        eSheet = Nothing
        eBook = Nothing
        eApp = Nothing
        GC.Collect()
    End Sub
    ''' <summary>
    ''' Writes rows iStartHang up to iStartHang+iHangShu-1 of the first table into consecutive sheet
    ''' rows from iExcelRow, one column per data column, starting at iExcelColumn. For pages after
    ''' the first (iStartHang &gt; 0), it first blanks iHangShu rows of the body so the previous
    ''' page's values do not remain.
    ''' </summary>
    Private Sub fillDatasetTOExcel(ByVal myDataset As DataSet, ByVal iExcelRow As Integer, ByVal iExcelColumn As Integer, ByVal iStartHang As Integer, ByVal iHangShu As Integer)
        Dim i, j, iExcelI As Integer
        If iStartHang > 0 Then
            For i = 0 To iHangShu - 1 Step 1
                For j = 0 To myDataset.Tables(0).Columns.Count - 1 Step 1
                    eSheet.Cells(iExcelRow + i, iExcelColumn + j) = ""
                Next
            Next
        End If
        ' The end is clipped to the row count. With 23 rows, start 20 and 10 rows per page, the
        ' end is min(30, 23) = 23, so only rows 20 to 22 are written and the last 7 body rows stay
        ' blank.
        iHangShu = Math.Min(iStartHang + iHangShu, myDataset.Tables(0).Rows.Count)
        iExcelI = 0
        For i = iStartHang To iHangShu - 1 Step 1
            For j = 0 To myDataset.Tables(0).Columns.Count - 1 Step 1
                ' Numeric zeros are skipped, so they show as blank: cleared on later pages, or
                ' whatever the template holds on the first page.
                If IsNumeric(myDataset.Tables(0).Rows(i)(j)) Then
                    If myDataset.Tables(0).Rows(i)(j) = 0 Then
                        Continue For
                    End If
                End If
                eSheet.Cells(iExcelRow + iExcelI, iExcelColumn + j) = myDataset.Tables(0).Rows(i)(j)
            Next
            iExcelI = iExcelI + 1
        Next
    End Sub
    ''' <summary>
    ''' Same paging, clearing and zero-skipping as the DataSet overload, but it reads rows and the
    ''' row count from the DataView and takes the column count from ToTable.
    ''' </summary>
    Private Sub fillDatasetTOExcel(ByVal myDataset As DataView, ByVal iExcelRow As Integer, ByVal iExcelColumn As Integer, ByVal iStartHang As Integer, ByVal iHangShu As Integer)
        Dim i, j, iExcelI As Integer
        If iStartHang > 0 Then
            For i = 0 To iHangShu - 1 Step 1
                For j = 0 To myDataset.ToTable.Columns.Count - 1 Step 1
                    eSheet.Cells(iExcelRow + i, iExcelColumn + j) = ""
                Next
            Next
        End If
        iHangShu = Math.Min(iStartHang + iHangShu, myDataset.Count)
        iExcelI = 0
        For i = iStartHang To iHangShu - 1 Step 1
            For j = 0 To myDataset.ToTable.Columns.Count - 1 Step 1
                If IsNumeric(myDataset.Item(i)(j)) Then
                    If myDataset.Item(i)(j) = 0 Then
                        Continue For
                    End If
                End If
                eSheet.Cells(iExcelRow + iExcelI, iExcelColumn + j) = myDataset.Item(i)(j)
            Next
            iExcelI = iExcelI + 1
        Next
    End Sub
    ''' <summary>
    ''' Writes one value into one cell.
    ''' </summary>
    Private Sub fillStringTOExcel(ByVal s As Object, ByVal iExcelRow As Integer, ByVal iExcelColumn As Integer)

        eSheet.Cells(iExcelRow, iExcelColumn) = s

    End Sub
    ''' <summary>
    ''' bImportToFile True leaves the filled workbook visible in Excel instead of showing a print
    ''' preview.
    ''' </summary>
    Public Sub PrintPreview(ByVal Optional bImportToFile As Boolean = False)
        FillData(False, bImportToFile)


    End Sub
    Public Sub printOUT()
        FillData(True)
    End Sub
    ''' <summary>Prints, as printOUT does: the callers print under this name.</summary>
    Public Sub Print()
        printOUT()
    End Sub
    ''' <summary>
    ''' Each pass copies row iIndex and inserts the copy at that row, pushing the rows below down.
    ''' Every new row therefore repeats the template row's contents and formatting, and the rows
    ''' after the body move down by iNumberRow.
    ''' </summary>
    Private Sub insertRow(ByVal iIndex As Integer, ByVal iNumberRow As Integer)
        Dim insertRange As Microsoft.Office.Interop.Excel.Range
        insertRange = eSheet.Rows(iIndex.ToString & ":" & iIndex.ToString)
        For i As Integer = 0 To iNumberRow - 1
            insertRange.Copy()
            insertRange.Insert(Microsoft.Office.Interop.Excel.XlDirection.xlDown)
        Next

    End Sub
    ''' <summary>
    ''' Returns the raw Value of one cell of the current sheet.
    ''' </summary>
    Private Function getCell(ByVal iRowIndex As Integer, ByVal iColumnIndex As Integer)
        Dim o As Object
        With eSheet
            o = .Cells(iRowIndex, iColumnIndex).value
        End With
        Return o
    End Function
    ''' <summary>
    ''' Clears the values of a whole row and keeps its formatting.
    ''' </summary>
    Private Sub clearRows(ByVal iRowIndex As Integer)
        Dim r As Microsoft.Office.Interop.Excel.Range
        r = eSheet.Rows(iRowIndex)
        r.ClearContents()

    End Sub
    ''' <summary>
    ''' Returns False when no template is set, the file is missing, or there is no data. Otherwise
    ''' it fills the template and returns True, after printing or previewing, or with Excel left
    ''' visible when bImportOutToFile is True.
    ''' </summary>
    Private Function FillData(ByVal bPrint As Boolean, Optional ByVal bImportOutToFile As Boolean = False) As Boolean
        Dim myDataset As DataSet
        Dim myDataView As New DataView
        Dim iCenterColumn As Integer
        Dim iCenteRow As Integer
        Dim iLeftColumn As Integer
        Dim iRightColumn As Integer
        Dim sFilename As String
        If Bianhao = "报表" Then
            sFilename = sGeShiFile
            ' ToTable builds a separate table, so deleting its last row leaves dvBaoBiao's data
            ' unchanged.
            myDataView = dvBaoBiao.ToTable.DefaultView
            If bDeleteLast Then myDataView.Item(myDataView.Count - 1).Delete()
        Else
            sFilename = GetFileName()
        End If
        If sFilename = "" Then
            MsgBox("未指定模板文件,不能完成打印", MsgBoxStyle.Information, My.Application.Info.Title)
            eApp.Quit()
            Marshal.ReleaseComObject(eApp)
            eApp = Nothing
            Return False
        End If
        ' Template names are always resolved under the Templates folder of the application
        ' directory.
        sFilename = My.Application.Info.DirectoryPath & "\Templates\" & sFilename
        If Not File.Exists(sFilename) Then
            MsgBox("没有找到指定文件,不能完成打印", MsgBoxStyle.Information, My.Application.Info.Title)
            eApp.Quit()
            Marshal.ReleaseComObject(eApp)
            eApp = Nothing
            Return False
        End If
        ' The template opens before the rows are loaded, so a missing dataset must close Excel
        ' again.
        openExcel(sFilename)
        If iPZSCFS = 0 Then
            myDataset = getPrintDS()
        Else
            myDataset = dsHuiZong
        End If
        If Bianhao = "报表" Then
            If IsNothing(myDataView) Then
                Return False
            End If
        ElseIf IsNothing(myDataset) Then
            closeExcel()
            Return False
        End If
        Try
            ' Row 1, cells 1 to 4, of the template hold the layout: the first body row, the first
            ' body column, the body rows the template already has, and the rows per page. Any read
            ' that cannot become an Integer falls back to all four defaults.
            iCenteRow = eSheet.Cells(1, 1).Value
            iCenterColumn = eSheet.Cells(1, 2).value
            iLeftColumn = eSheet.Cells(1, 3).value
            iRightColumn = eSheet.Cells(1, 4).value
        Catch ex As Exception
            iCenteRow = 6
            iCenterColumn = 2
            iLeftColumn = 5
            iRightColumn = 5
        End Try
        ' Empty layout cells read as 0 and get the same defaults one by one.
        If iCenteRow = 0 Then
            iCenteRow = 6
        End If
        If iCenterColumn = 0 Then
            iCenterColumn = 2
        End If
        If iLeftColumn = 0 Then
            iLeftColumn = 5
        End If
        ' Rows per page can never be below the template's body rows. An empty or too-small value
        ' makes the two equal, which selects the fixed-body branch.
        If iRightColumn = 0 Or iRightColumn < iLeftColumn Then
            iRightColumn = iLeftColumn
        End If
        ' Fixed body: the template already has exactly one page of rows, so rows are never
        ' inserted and larger data is split into pages.
        If iRightColumn = iLeftColumn Then
            Dim iMyrecourdcount As Integer
            Dim iModRecourd As Decimal
            If Bianhao = "报表" Then
                iMyrecourdcount = myDataView.Count
            Else
                iMyrecourdcount = myDataset.Tables(0).Rows.Count
            End If

            ' Everything fits on one page, so Excel is closed right after printing or previewing.
            If iMyrecourdcount <= iRightColumn Then
                Dim iCurrentYeMa As Integer
                Dim iYemaCount As Integer
                iCurrentYeMa = 1
                iYemaCount = 1
                ' Header cells in row 1: column 9 is the current page, 10 the page count, 11 and
                ' 12 the company and user from myselfG, then sKMDMBB and sZQ.
                eSheet.Cells(1, 9) = iCurrentYeMa
                eSheet.Cells(1, 10) = iYemaCount
                eSheet.Cells(1, 11) = myselfG.QiYeMingCheng
                eSheet.Cells(1, 12) = myselfG.YongHu
                eSheet.Cells(1, 13) = sKMDMBB
                eSheet.Cells(1, 14) = sZQ
                ' Template titles go into row 1 from column 16 on, one per column, in the order
                ' they were loaded.
                For j As Integer = 16 To myselfG.TemplateTitle.Length - 1 + 16
                    eSheet.Cells(1, j) = myselfG.TemplateTitle(j - 16)
                Next
                If Bianhao = "报表" Then
                    fillDatasetTOExcel(myDataView, iCenteRow, iCenterColumn, 0, iMyrecourdcount)
                Else
                    fillDatasetTOExcel(myDataset, iCenteRow, iCenterColumn, 0, iMyrecourdcount)
                End If
                ' In export mode Excel stays open and visible, and closeExcel is not called.
                If bImportOutToFile Then
                    eApp.Visible = True
                Else

                    If bPrint Then
                        Try
                            eSheet.PrintOut()
                        Catch ex As Exception
                            MsgBox("请检查是否未安装打印机", MsgBoxStyle.Exclamation, "提示")
                        Finally
                            closeExcel()
                        End Try
                    Else
                        eApp.Visible = True
                        Try
                            eSheet.PrintPreview()
                        Catch ex As Exception
                            MsgBox("请检查是否未安装打印机", MsgBoxStyle.Exclamation, "提示")
                        Finally
                            closeExcel()
                        End Try
                    End If
                End If
            Else
                Dim iYemaCount As Integer
                ' The page count is rounded up. 23 rows at 10 per page gives a remainder of 3, so
                ' Truncate(2.3) + 1 = 3 pages; 20 rows gives exactly 2.
                iModRecourd = iMyrecourdcount Mod iRightColumn
                If iModRecourd = 0 Then
                    iYemaCount = iMyrecourdcount / iRightColumn
                Else
                    iYemaCount = Math.Truncate(iMyrecourdcount / iRightColumn) + 1
                End If
                Dim iAddCollumn(4) As Decimal
                ' Every page reuses the same body rows. The data is written over the previous
                ' page, and the sheet is printed, previewed or, when exporting, copied to a new
                ' sheet before the next page overwrites it.
                For iCurrentYeMa As Integer = 1 To iYemaCount Step 1
                    eSheet.Cells(1, 9) = iCurrentYeMa
                    eSheet.Cells(1, 10) = iYemaCount
                    eSheet.Cells(1, 11) = myselfG.QiYeMingCheng
                    eSheet.Cells(1, 12) = myselfG.YongHu
                    eSheet.Cells(1, 13) = sKMDMBB
                    eSheet.Cells(1, 14) = sZQ
                    For j As Integer = 16 To myselfG.TemplateTitle.Length - 1 + 16
                        eSheet.Cells(1, j) = myselfG.TemplateTitle(j - 16)
                    Next
                    If Bianhao = "报表" Then
                        fillDatasetTOExcel(myDataView, iCenteRow, iCenterColumn, (iCurrentYeMa - 1) * iRightColumn, iRightColumn)
                    Else
                        fillDatasetTOExcel(myDataset, iCenteRow, iCenterColumn, (iCurrentYeMa - 1) * iRightColumn, iRightColumn)
                    End If
                    Try
                        ' Whatever row 1, columns 5 to 8, hold after each page is filled is added
                        ' to a running sum. On the last page those cells are overwritten with the
                        ' sums, so the last page shows totals over all pages. A value that cannot
                        ' be added skips the rest of that page's accumulation silently.
                        iAddCollumn(0) += eSheet.Cells(1, 5).value
                        iAddCollumn(1) += eSheet.Cells(1, 6).value
                        iAddCollumn(2) += eSheet.Cells(1, 7).value
                        iAddCollumn(3) += eSheet.Cells(1, 8).value
                        If iCurrentYeMa = iYemaCount Then
                            eSheet.Cells(1, 5) = iAddCollumn(0)
                            eSheet.Cells(1, 6) = iAddCollumn(1)
                            eSheet.Cells(1, 7) = iAddCollumn(2)
                            eSheet.Cells(1, 8) = iAddCollumn(3)
                        End If
                    Catch ex As Exception

                    End Try
                    If bImportOutToFile Then
                        eApp.Visible = True
                        ' Copy with the sheet as its Before argument puts a copy of the filled
                        ' page in front of the working sheet. The pages pile up in order, and the
                        ' last page stays on the original sheet.
                        If iCurrentYeMa < iYemaCount Then eSheet.Copy(eSheet)
                    Else
                        If bPrint Then
                            Try
                                eSheet.PrintOut()
                            Catch ex As Exception
                                MsgBox("请检查是否未安装打印机", MsgBoxStyle.Exclamation, "提示")
                            Finally
                            End Try
                        Else
                            eApp.Visible = True
                            Try
                                eSheet.PrintPreview()
                            Catch ex As Exception
                                MsgBox("请检查是否未安装打印机", MsgBoxStyle.Exclamation, "提示")
                            Finally
                            End Try
                        End If
                    End If
                Next
                ' Excel is closed only after every page has been printed or previewed; in export
                ' mode the workbook stays open.
                If Not bImportOutToFile Then closeExcel()
            End If
        Else
            Dim iMyrecourdcount As Integer
            Dim iModRecourd As Decimal
            If Bianhao = "报表" Then
                iMyrecourdcount = myDataView.Count
            Else
                iMyrecourdcount = myDataset.Tables(0).Rows.Count
            End If
            ' Growable body: when the data fits in the template's own body rows, the page is
            ' filled as is.
            If iMyrecourdcount <= iLeftColumn Then
                Dim iCurrentYeMa As Integer
                Dim iYemaCount As Integer
                iCurrentYeMa = 1
                iYemaCount = 1
                eSheet.Cells(1, 9) = iCurrentYeMa
                eSheet.Cells(1, 10) = iYemaCount
                eSheet.Cells(1, 11) = myselfG.QiYeMingCheng
                eSheet.Cells(1, 12) = myselfG.YongHu
                eSheet.Cells(1, 13) = sKMDMBB
                eSheet.Cells(1, 14) = sZQ
                For j As Integer = 16 To myselfG.TemplateTitle.Length - 1 + 16
                    eSheet.Cells(1, j) = myselfG.TemplateTitle(j - 16)
                Next
                If Bianhao = "报表" Then
                    fillDatasetTOExcel(myDataView, iCenteRow, iCenterColumn, 0, iMyrecourdcount)
                Else
                    fillDatasetTOExcel(myDataset, iCenteRow, iCenterColumn, 0, iMyrecourdcount)
                End If
                If bImportOutToFile Then
                    eApp.Visible = True
                Else
                    If bPrint Then
                        Try
                            eSheet.PrintOut()
                        Catch ex As Exception
                            MsgBox("请检查是否未安装打印机", MsgBoxStyle.Exclamation, "提示")
                        Finally
                            closeExcel()
                        End Try
                    Else
                        eApp.Visible = True
                        Try
                            eSheet.PrintPreview()
                        Catch ex As Exception
                            MsgBox("请检查是否未安装打印机", MsgBoxStyle.Exclamation, "提示")
                        Finally
                            closeExcel()
                        End Try
                    End If
                End If
            ElseIf iMyrecourdcount <= iRightColumn Then
                ' Just enough rows are inserted below the first body row for all the data. With 5
                ' template rows, 20 per page and 12 records, 7 rows are inserted and a single page
                ' is printed.
                insertRow(iCenteRow + 1, iMyrecourdcount - iLeftColumn)
                Dim iCurrentYeMa As Integer
                Dim iYemaCount As Integer
                iCurrentYeMa = 1
                iYemaCount = 1
                eSheet.Cells(1, 9) = iCurrentYeMa
                eSheet.Cells(1, 10) = iYemaCount
                eSheet.Cells(1, 11) = myselfG.QiYeMingCheng
                eSheet.Cells(1, 12) = myselfG.YongHu
                eSheet.Cells(1, 13) = sKMDMBB
                eSheet.Cells(1, 14) = sZQ
                For j As Integer = 16 To myselfG.TemplateTitle.Length - 1 + 16
                    eSheet.Cells(1, j) = myselfG.TemplateTitle(j - 16)
                Next
                If Bianhao = "报表" Then
                    fillDatasetTOExcel(myDataView, iCenteRow, iCenterColumn, 0, iMyrecourdcount)
                Else
                    fillDatasetTOExcel(myDataset, iCenteRow, iCenterColumn, 0, iMyrecourdcount)
                End If
                If bImportOutToFile Then
                    eApp.Visible = True
                Else
                    If bPrint Then
                        Try
                            eSheet.PrintOut()
                        Catch ex As Exception
                            MsgBox("请检查是否未安装打印机", MsgBoxStyle.Exclamation, "提示")
                        Finally
                            closeExcel()
                        End Try
                    Else
                        eApp.Visible = True
                        Try
                            eSheet.PrintPreview()
                        Catch ex As Exception
                            MsgBox("请检查是否未安装打印机", MsgBoxStyle.Exclamation, "提示")
                        Finally
                            closeExcel()
                        End Try
                    End If
                End If
            Else

                ' The body grows to a full page of iRightColumn rows once, for example from 5 to
                ' 20 rows. Every page then reuses these rows, as in the fixed-body loop.
                insertRow(iCenteRow + 1, iRightColumn - iLeftColumn)
                Dim iYemaCount As Integer
                iModRecourd = iMyrecourdcount Mod iRightColumn
                If iModRecourd = 0 Then
                    iYemaCount = iMyrecourdcount / iRightColumn
                Else
                    iYemaCount = Math.Truncate(iMyrecourdcount / iRightColumn) + 1
                End If
                Dim iAddCollumn(4) As Decimal
                ' Page count, per-page refill, totals in columns 5 to 8 and export copies work as
                ' in the fixed-body loop above.
                For iCurrentYeMa As Integer = 1 To iYemaCount Step 1
                    eSheet.Cells(1, 9) = iCurrentYeMa
                    eSheet.Cells(1, 10) = iYemaCount
                    eSheet.Cells(1, 11) = myselfG.QiYeMingCheng
                    eSheet.Cells(1, 12) = myselfG.YongHu
                    eSheet.Cells(1, 13) = sKMDMBB
                    eSheet.Cells(1, 14) = sZQ
                    For j As Integer = 16 To myselfG.TemplateTitle.Length - 1 + 16
                        eSheet.Cells(1, j) = myselfG.TemplateTitle(j - 16)
                    Next
                    If Bianhao = "报表" Then
                        fillDatasetTOExcel(myDataView, iCenteRow, iCenterColumn, (iCurrentYeMa - 1) * iRightColumn, iRightColumn)
                    Else
                        fillDatasetTOExcel(myDataset, iCenteRow, iCenterColumn, (iCurrentYeMa - 1) * iRightColumn, iRightColumn)
                    End If
                    Try
                        iAddCollumn(0) += eSheet.Cells(1, 5).value
                        iAddCollumn(1) += eSheet.Cells(1, 6).value
                        iAddCollumn(2) += eSheet.Cells(1, 7).value
                        iAddCollumn(3) += eSheet.Cells(1, 8).value
                        If iCurrentYeMa = iYemaCount Then
                            eSheet.Cells(1, 5) = iAddCollumn(0)
                            eSheet.Cells(1, 6) = iAddCollumn(1)
                            eSheet.Cells(1, 7) = iAddCollumn(2)
                            eSheet.Cells(1, 8) = iAddCollumn(3)

                        End If
                    Catch ex As Exception

                    End Try
                    If bImportOutToFile Then
                        eApp.Visible = True
                        If iCurrentYeMa < iYemaCount Then eSheet.Copy(eSheet)
                    Else
                        If bPrint Then
                            Try
                                eSheet.PrintOut()
                            Catch ex As Exception
                                MsgBox("请检查是否未安装打印机", MsgBoxStyle.Exclamation, "提示")
                            Finally

                            End Try
                        Else
                            eApp.Visible = True
                            Try
                                eSheet.PrintPreview()
                            Catch ex As Exception
                                MsgBox("请检查是否未安装打印机", MsgBoxStyle.Exclamation, "提示")
                            Finally

                            End Try
                        End If
                    End If
                Next
                If Not bImportOutToFile Then closeExcel()
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Builds the print query from sLie, the escaped Bianhao and DanZhengType. Rows marked
    ''' 显示='true' are always the only ones selected. A DanZhengType or iPZSCFS without a matching
    ''' case leaves dsTemp Nothing, which FillData treats as no data.
    ''' </summary>
    Private Function getPrintDS() As DataSet
        Dim dsTemp As DataSet
        With New MDBReadWrite.MDBReadWrite(myselfG.asasR)
            If sLie = "" Then
                sLie = "*"
            End If
            ' Single quotes are doubled so Bianhao can sit inside the SQL string literals below.
            Dim sBianhao As String = Replace(Bianhao, "'", "''")
            Select Case DanZhengType
                Case 1
                    dsTemp = .Reader("select  " & sLie & "  from 库存表 where 编号='" & sBianhao & "' and 显示='true' " & SortCollumn)
                Case 2
                    dsTemp = .Reader("select  " & sLie & "  from 工资表 where 编号='" & sBianhao & "' and 显示='true'  " & SortCollumn)
                Case 3
                    Select Case iPZSCFS
                        Case 1
                            Dim iFirstCollumn As String
                            iFirstCollumn = ""
                            Dim sColumns() As String
                            ' Summary mode. Each debit or credit quantity or amount item in the
                            ' column list is wrapped in sum(). For example "摘要,借方金额,科目 as km"
                            ' becomes "摘要,sum(借方金额) as n0003,科目 as km".
                            sColumns = Split(sLie, ",")
                            Dim sSelectLie As String
                            sSelectLie = ""
                            For Each s As String In sColumns
                                If s.StartsWith("借方数量") Then
                                    ' An item without "as" anywhere in it, matched
                                    ' case-insensitively, gets a fixed alias so the summed column
                                    ' still has a name. An item that already has one keeps its own
                                    ' alias.
                                    If s.IndexOf("as", StringComparison.CurrentCultureIgnoreCase) = -1 Then
                                        s = s.Replace("借方数量", "sum(借方数量) as n0001")
                                    Else
                                        s = s.Replace("借方数量", "sum(借方数量)")
                                    End If
                                End If
                                If s.StartsWith("借方金额") Then
                                    If s.IndexOf("as", StringComparison.CurrentCultureIgnoreCase) = -1 Then
                                        s = s.Replace("借方金额", "sum(借方金额) as n0003")
                                    Else
                                        s = s.Replace("借方金额", "sum(借方金额)")
                                    End If
                                End If
                                If s.StartsWith("贷方数量") Then
                                    If s.IndexOf("as", StringComparison.CurrentCultureIgnoreCase) = -1 Then
                                        s = s.Replace("贷方数量", "sum(贷方数量) as n0004")
                                    Else
                                        s = s.Replace("贷方数量", "sum(贷方数量)")
                                    End If
                                End If
                                If s.StartsWith("贷方金额") Then
                                    If s.IndexOf("as", StringComparison.CurrentCultureIgnoreCase) = -1 Then
                                        s = s.Replace("贷方金额", "sum(贷方金额) as n0006")
                                    Else
                                        s = s.Replace("贷方金额", "sum(贷方金额)")
                                    End If
                                End If

                                sSelectLie = sSelectLie & s & ","
                            Next
                            sSelectLie = sSelectLie.Remove(sSelectLie.Length - 1, 1)
                            ' The GROUP BY list is rebuilt from the original items, keeping only
                            ' the first word of each so aliases drop out. Line number and the four
                            ' summed columns are left out; the example above groups by "摘要,科目".
                            sColumns = Split(sLie, ",")
                            Dim sGroupLie As String = ""
                            For Each s As String In sColumns
                                iFirstCollumn = Split(s, " ").GetValue(0)
                                If iFirstCollumn = "行数" Then Continue For
                                If iFirstCollumn = "借方数量" Then Continue For
                                If iFirstCollumn = "借方金额" Then Continue For
                                If iFirstCollumn = "贷方数量" Then Continue For
                                If iFirstCollumn = "贷方金额" Then Continue For
                                sGroupLie = sGroupLie & iFirstCollumn & ","
                            Next
                            sGroupLie = sGroupLie.Remove(sGroupLie.Length - 1, 1)
                            dsTemp = .Reader("select  " & sSelectLie & "  from 凭证表 where (编号 ='" & sBianhao & "' or 凭证号 ='" & sBianhao & "') and 显示='true' group by " & sGroupLie & " ")
                        Case 0
                            ' Detail mode adds a year and month filter and sorts by line number.
                            ' SortCollumn is not used here.
                            dsTemp = .Reader("select " & sLie & "  from 凭证表 where 年份=" & iNian & " and (编号 ='" & sBianhao & "' or 凭证号 ='" & sBianhao & "') and 显示='true' and 月份=" & iYue & " order by 行数")
                    End Select


            End Select
        End With
        Return dsTemp
    End Function
    Private Sub DingYiZhi(ByVal iRowHeight As Integer)
    End Sub
End Class
