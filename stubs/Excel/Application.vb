' STAND-IN for Microsoft Excel's automation assembly (Microsoft.Office.Interop.Excel), which cannot
' be had here. It holds only the types and members the program calls, and does the real work on
' .xls/.xlsx files with NPOI: workbooks are opened, filled, read, searched and saved. Printing is a
' device: PrintOut and PrintPreview write the sheet to a file under Print\ beside the program.
' CreateObject("Excel.Application") finds Application through its ProgId.
Imports System.Runtime.InteropServices

''' <summary>The Excel application: its open workbooks and the copied range (the clipboard).</summary>
<ProgId("Excel.Application")>
Public Class Application
    Private ReadOnly oBooks As Workbooks
    Friend Clipboard As Range

    Public Sub New()
        oBooks = New Workbooks(Me)
    End Sub

    ''' <summary>There is no window; the flag is only kept.</summary>
    Public Property Visible As Boolean
    Public Property DisplayAlerts As Boolean = True
    Public Property UserControl As Boolean

    Public ReadOnly Property Workbooks As Workbooks
        Get
            Return oBooks
        End Get
    End Property

    ''' <summary>The workbook opened or added last that is still open.</summary>
    Public ReadOnly Property ActiveWorkbook As Workbook
        Get
            If oBooks.List.Count = 0 Then Return Nothing
            Return oBooks.List(oBooks.List.Count - 1)
        End Get
    End Property

    ''' <summary>Closes every workbook without saving.</summary>
    Public Sub Quit()
        For Each b As Workbook In oBooks.List.ToArray()
            b.Close(False)
        Next
        Clipboard = Nothing
    End Sub
End Class
