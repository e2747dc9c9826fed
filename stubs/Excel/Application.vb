' STAND-IN for Microsoft Excel's automation assembly (Microsoft.Office.Interop.Excel), which cannot
' be had here. It holds only the types and members the program calls, and does the real work on
' .xls/.xlsx files with NPOI: workbooks are opened, filled, read, searched and saved. Printing is a
' device: PrintOut and PrintPreview write the sheet to a file under Print\ beside the program, and
' so does showing the workbooks (Visible = True), under Print\Shown\.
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

    ''' <summary>Excel's window is a device too: setting Visible to True, which hands the workbooks to
    ''' the user, writes each open workbook as it stands to &lt;program folder&gt;\Print\Shown\
    ''' (&lt;workbook&gt;_&lt;n&gt;.xls).</summary>
    Public Property Visible As Boolean
        Get
            Return bVisible
        End Get
        Set(ByVal value As Boolean)
            bVisible = value
            If value Then
                For Each b As Workbook In oBooks.List
                    Workbook.ToDevice(IO.Path.Combine("Print", "Shown"), IO.Path.GetFileNameWithoutExtension(b.Name), b.Book)
                Next
            End If
        End Set
    End Property
    Private bVisible As Boolean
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
