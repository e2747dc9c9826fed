' Exports a DataGridView to a new Excel workbook through reflection-based late binding, with no
' compile-time Excel types. Export2Excel first maps the visible columns, in display order, to
' packed slots that hold a caption, a column letter and a column name. It then writes the captions
' to row 1 and each grid row i to sheet row i+2, and hands the visible Excel window to the user.
' ExcelColumnLetters turns a slot index into the letter part of each cell address.
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Microsoft.Office.Interop


Public Class cOutExce
    Private Sub Export2Excel(ByVal datagridview As DataGridView, ByVal captions As Boolean)


        'variable for control flow and temps
        Dim iCol As Integer
        Dim i As Integer = 0
        iCol = 0

        'arrays for captions and grid cell values
        Dim captionArray(datagridview.Columns.GetColumnCount(DataGridViewElementStates.Visible) - 1) As String
        Dim excelLettersArray(datagridview.Columns.GetColumnCount(DataGridViewElementStates.Visible) - 1) As String
        Dim dbFieldNames(datagridview.Columns.GetColumnCount(DataGridViewElementStates.Visible) - 1) As String

        'get captions and cell values
        Dim colCount As Integer
        Dim iTemp As Integer = 0
        Dim colTemp As Integer = 0
        ' The outer loop walks display positions and the inner loop finds the column at each
        ' position, so the sheet follows the order the user sees rather than the order of the
        ' Columns collection.
        For iCol = iTemp To datagridview.Columns.Count - 1
            For colCount = 0 To datagridview.Columns.Count - 1
                Dim iGridColumn As DataGridViewColumn = datagridview.Columns(colCount)
                If iGridColumn.DisplayIndex = iCol Then
                    If iGridColumn.Visible Then
                        captionArray(iCol - colTemp) = iGridColumn.HeaderText
                        ' Slot 0 gets "A", slot 25 "Z" and slot 26 "AA". With the display order visible,
                        ' hidden, visible, the third column gets slot 1 and letter "B".
                        excelLettersArray(iCol - colTemp) = ExcelColumnLetters(iCol - colTemp)
                        dbFieldNames(iCol - colTemp) = iGridColumn.Name
                        Exit For
                    Else
                        ' colTemp counts the hidden columns passed so far; subtracting it from
                        ' iCol packs the visible columns into consecutive slots.
                        colTemp += 1
                        Exit For
                    End If
                End If
            Next
        Next

        'error trap, and export to excel
        Dim excelBooks As Object = Nothing
        Try
            Dim excelType As Type = Type.GetTypeFromProgID("Excel.Application")
            Dim excelBook As Object
            Dim excelBook1 As Object
            Dim excelCells As Object
            Dim excelCellsParams() As Object
            Dim excelSheets As Object
            Dim excelSheet1 As Object

            'create new workbook and worksheet
            excelBooks = Activator.CreateInstance(excelType)
            excelBook = excelBooks.GetType.InvokeMember("Workbooks", BindingFlags.GetProperty, Nothing, excelBooks, Nothing)
            excelBook1 = excelBook.GetType.InvokeMember("Add", BindingFlags.InvokeMethod, Nothing, excelBook, Nothing)
            excelSheets = excelBook1.GetType.InvokeMember("Worksheets", BindingFlags.GetProperty, Nothing, excelBook1, Nothing)
            ' Worksheets.Item takes a one-based index, so this selects the first sheet.
            excelCellsParams = New Object(0) {}
            excelCellsParams(0) = 1
            excelSheet1 = excelSheets.GetType.InvokeMember("Item", BindingFlags.GetProperty, Nothing, excelSheets, excelCellsParams)

            'export captions
            If captions Then
                For iCol = 0 To captionArray.Length - 1
                    excelCellsParams = New Object(1) {}
                    excelCellsParams(0) = excelLettersArray(iCol) & "1"
                    ' Range receives two arguments; Type.Missing leaves the second one unset, so
                    ' the first address names a single cell such as "A1".
                    excelCellsParams(1) = Type.Missing
                    excelCells = excelSheet1.GetType.InvokeMember("Range", BindingFlags.GetProperty, Nothing, excelSheet1, excelCellsParams)
                    excelCellsParams = New Object(0) {}
                    excelCellsParams(0) = captionArray(iCol)
                    excelCells.GetType.InvokeMember("Value", BindingFlags.SetProperty, Nothing, excelCells, excelCellsParams)
                Next
            End If

            'export cell values
            For i = 0 To datagridview.RowCount - 1
                iCol = 0
                For Each dbfield As String In dbFieldNames
                    ' The stored Name finds the column again, so each value comes from the same
                    ' grid column whose caption and letter share slot iCol.
                    Dim currCol As DataGridViewColumn = datagridview.Columns(dbfield)
                    If currCol.Visible Then
                        excelCellsParams = New Object(1) {}
                        excelCellsParams(0) = excelLettersArray(iCol) & Convert.ToString(i + 2)
                        excelCellsParams(1) = Type.Missing
                        excelCells = excelSheet1.GetType.InvokeMember("Range", BindingFlags.GetProperty, Nothing, excelSheet1, excelCellsParams)
                        excelCellsParams = New Object(0) {}
                        excelCellsParams(0) = Convert.ToString(datagridview.Rows(i).Cells(currCol.Name).Value)
                        excelCells.GetType.InvokeMember("Value", BindingFlags.SetProperty, Nothing, excelCells, excelCellsParams)
                        iCol += 1
                    End If
                Next
            Next

            'turn control of excel application over to user
            excelCellsParams = New Object(0) {}
            excelCellsParams(0) = True
            ' The same True array sets Visible and then UserControl, leaving the workbook open for
            ' the user.
            excelBooks.GetType.InvokeMember("Visible", BindingFlags.SetProperty, Nothing, excelBooks, excelCellsParams)
            excelBooks.GetType.InvokeMember("UserControl", BindingFlags.SetProperty, Nothing, excelBooks, excelCellsParams)

            'trap and display errors in string
        Catch ex As Exception
            If excelBooks IsNot Nothing Then
                ' Turning alerts off lets Quit close the unsaved workbook without a prompt before
                ' the COM object is released.
                excelBooks.GetType.InvokeMember("DisplayAlerts", BindingFlags.SetProperty, Nothing, excelBooks, New Object() {False})
                excelBooks.GetType.InvokeMember("Quit", BindingFlags.InvokeMethod, Nothing, excelBooks, Nothing)
                Marshal.ReleaseComObject(excelBooks)
                excelBooks = Nothing
            End If
            ' The message shows the exception text followed by its Source.
            Dim iError As String = "Error: "
            iError = iError & ex.Message
            iError = iError & " Line: " & ex.Source
            MsgBox(iError, , "Error")
        End Try

    End Sub 'Export data from datagridview to excel

    ''' <summary>
    ''' Converts a zero-based slot to bijective base-26 letters: each pass takes one off n, prepends
    ''' the letter for n Mod 26 and divides by 26. For index 27, n starts at 28; the first pass
    ''' gives 27, so "B", and leaves 1; the next gives 0, so "A"; the result is "AB".
    ''' </summary>
    Private Function ExcelColumnLetters(ByVal index As Integer) As String
        Dim letters As String = ""
        Dim n As Integer = index + 1
        While n > 0
            n -= 1
            letters = ChrW(65 + (n Mod 26)) & letters
            n \= 26
        End While
        Return letters
    End Function

End Class
