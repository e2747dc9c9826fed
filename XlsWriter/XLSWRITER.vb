' Uses Excel automation to replace text in the first worksheet of a workbook, save it and shut
' Excel down. The constructor starts Excel, then xlsReplace calls openExcel, which sets the shared
' workbook and sheet fields, and calls closeExcel in its Finally block, so each instance serves
' one file.
Imports Microsoft.Office.Interop
Imports System.Reflection

Public Class XLSWRITER
    Private eApptype As Type
    Private eApp As Object
    Private eBook As Excel.Workbook
    Private eSheet As Excel.Worksheet


    Public Sub New()
        eApptype = CreateObject("Excel.Application").GetType
        eApp = Activator.CreateInstance(eApptype)

    End Sub
    Private Sub openExcel(ByVal myExcelFileName As String)

        ' An empty name adds a new blank workbook instead of opening a file.
        If myExcelFileName = "" Then

            eApp.Workbooks.Add()

        Else
            ' The False argument opens the file writable, so the later Save can write back.
            eApp.Workbooks.Open(myExcelFileName, Missing.Value, False)
        End If

        eBook = CType(eApp.ActiveWorkbook, Excel.Workbook)
        eSheet = CType(eBook.Sheets(1), Excel.Worksheet)  '预设Excel的第一张sheet作为我们工作的表单
    End Sub
    Public Sub closeExcel()

        If eBook IsNot Nothing Then
            eBook.Close(False)
        End If
        eApp.Quit()


        '释放资源
        If eSheet IsNot Nothing Then
            System.Runtime.InteropServices.Marshal.ReleaseComObject(eSheet)
        End If
        If eBook IsNot Nothing Then
            System.Runtime.InteropServices.Marshal.ReleaseComObject(eBook)
        End If
        ' Sheet and book are released before the application, and then the fields are cleared and
        ' a collection is forced so the Excel process can exit.
        System.Runtime.InteropServices.Marshal.ReleaseComObject(eApp)
        eSheet = Nothing
        eBook = Nothing
        eApp = Nothing
        GC.Collect()
    End Sub
    Public Sub xlsReplace(ByVal sFileName As String, ByVal sOldString As String, ByVal sNewString As String)
        '打开某个Excel文件，

        Try
            openExcel(sFileName)
            eApp.Visible = True
            '替换字符。替换文件当中第一个WORKSHEE当中所有的字符。
            eSheet.Cells.Replace(sOldString, sNewString, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value)
            eBook.Save()
        Catch ex As Exception
            MsgBox(sFileName & vbCrLf & ex.Message, MsgBoxStyle.Information, "异常提示")
        Finally
            ' Runs even when opening or replacing throws, so Excel is shut down for every file.
            closeExcel()
        End Try
    End Sub
End Class
