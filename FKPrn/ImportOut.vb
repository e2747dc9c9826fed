' Moves grid data to and from a late-bound Excel instance. Importout writes a DataGridView's
' visible columns into the first sheet and leaves Excel showing, while ReadFromExcel loads a sheet
' into a DataTable and then closes Excel. Both call openExcel first, because it sets the shared
' eBook and eSheet fields that every cell access uses.
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.Windows.Forms
Imports FKG
Public Class ImportOut

    Dim eApptype As Type, eApp As Object, eBook As Excel.Workbook, eSheet As Excel.Worksheet
#Region "Excel操作函数"

    Public Sub New()
        '打开Excel
        eApptype = CreateObject("Excel.Application").GetType
        eApp = Activator.CreateInstance(eApptype)

    End Sub

    ''' <summary>
    ''' An empty name adds a blank workbook. Any other name is opened read-only, since True is
    ''' Open's third argument.
    ''' </summary>
    Private Sub openExcel(ByVal myExcelFileName As String)
        If myExcelFileName = "" Then
            '新工作簿
            eApp.Workbooks.Add()
        Else

            '打开指定的工作簿
            eApp.Workbooks.Open(myExcelFileName, , True)
        End If
        eBook = eApp.ActiveWorkbook '工作簿
        eSheet = eBook.Sheets(1) '工作表 

    End Sub
    Public Sub closeExcel()
        '关闭工作簿
        eBook.Close(False)
        eApp.Quit()
        '释放COM对象
        Marshal.ReleaseComObject(eSheet)
        Marshal.ReleaseComObject(eBook)
        Marshal.ReleaseComObject(eApp)
        eSheet = Nothing
        eBook = Nothing
        eApp = Nothing
        GC.Collect() '垃圾回收
    End Sub


    '将datagridview中的数据导入到Excel工作簿中，datagridview中隐藏的列不导出
    Public Sub Importout(ByVal dgv As DataGridView, Optional ByVal myExcelFileName As String = "", Optional ByVal bXSRowHeader As Boolean = True, Optional ByVal iStartRow As Integer = 1, Optional ByVal sStartCol As Integer = 1)


        openExcel(myExcelFileName)


        Dim j, k As Integer
        ' k advances only for visible columns, so hidden ones leave no gap. With iStartRow 1,
        ' sStartCol 1 and columns visible, hidden, visible, the third grid column lands in sheet
        ' column 2, with its first value in row 2 under a header in row 1.
        If bXSRowHeader = False Then
            k = sStartCol
            For i = 0 To dgv.ColumnCount - 1 '列
                If dgv.Columns(i).Visible = True Then
                    For j = 0 To dgv.RowCount - 1 '行
                        eSheet.Cells(j + iStartRow, k) = Convert.ToString(dgv.Rows(j).Cells(i).Value)
                    Next
                    k = k + 1
                End If
            Next
        Else
            k = sStartCol '第一列头
            For i = 0 To dgv.ColumnCount - 1
                If dgv.Columns(i).Visible = True Then
                    eSheet.Cells(iStartRow, k) = dgv.Columns(i).HeaderText
                    k = k + 1
                End If
            Next
            k = sStartCol
            For i = 0 To dgv.ColumnCount - 1 '列
                If dgv.Columns(i).Visible = True Then
                    For j = 0 To dgv.RowCount - 1 '行
                        eSheet.Cells(j + iStartRow + 1, k) = Convert.ToString(dgv.Rows(j).Cells(i).Value)
                    Next
                    k = k + 1
                End If
            Next
        End If

        ' Excel stays open for the user; this path never calls closeExcel.
        eApp.visible = True '显示Excel 


    End Sub

    'Excel to Datatable
    Public Function ReadFromExcel(ByVal sFileName As String) As DataTable

        Dim iTable As New DataTable
        Dim ColCont, RowCount As Integer

        openExcel(sFileName)
        Try
        'Excel  likes this
        ' a b c 
        '1
        '2
        '....

        'Get first row, if is available
        '列的查询：
        Dim j As Integer = 1
        ' Header cells are read left to right until the first empty one. For headers a, b, c, j
        ' ends at 4, so each row below copies table columns 0 to 2.
        While Not IsNothing(eSheet.Cells(1, j).value) './Get column name
            iTable.Columns.Add(eSheet.Cells(1, j).value)
            j = j + 1
        End While

        RowCount = 0 '一共多少行
        ColCont = 0 '一共多少列'要比iTable.Columns.Count 大

        '行的查询
        While Not IsNothing(eSheet.Cells(RowCount + 1, 1).value)  'Get data.
            iTable.Rows.Add()
            For ColCont = 0 To j - 2
                iTable.Rows(RowCount)(ColCont) = eSheet.Cells(RowCount + 1, ColCont + 1).value
            Next
            RowCount = RowCount + 1
        End While

        Finally
            ' Running in Finally makes Excel quit even when reading throws.
            closeExcel()
        End Try
        Return iTable
        'Excel  likes this
        ' a b c 
        '1
        '2
        '....
    End Function

#End Region


End Class
