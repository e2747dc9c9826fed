' STAND-IN for Excel's Worksheet and PageSetup (see Application.vb). PrintOut and PrintPreview are a
' device: the sheet, as it stands at the call, is written as a workbook of its own to
' <program folder>\Print\ (PrintOut) or <program folder>\Print\Preview\ (PrintPreview), named
' <workbook>_<sheet>_<n>.xls with the first free n, and the call returns.
Imports System.IO
Imports NPOI.SS.UserModel

Public Class Worksheet
    Friend ReadOnly Book As Workbook
    Friend ReadOnly Sheet As ISheet

    Friend Sub New(ByVal oBook As Workbook, ByVal oSheet As ISheet)
        Book = oBook
        Sheet = oSheet
    End Sub

    Friend ReadOnly Property Index As Integer
        Get
            Return Book.Book.GetSheetIndex(Sheet)
        End Get
    End Property

    Public Property Name As String
        Get
            Return Sheet.SheetName
        End Get
        Set(ByVal value As String)
            Book.Book.SetSheetName(Index, value)
        End Set
    End Property

    ''' <summary>Every cell of the sheet.</summary>
    Public ReadOnly Property Cells As Range
        Get
            Return New Range(Me, 1, 1, Global.Microsoft.Office.Interop.Excel.Range.MaxRow, Global.Microsoft.Office.Interop.Excel.Range.MaxCol, False)
        End Get
    End Property

    ''' <summary>Every row of the sheet: Rows(5) and Rows("5:7") pick whole rows.</summary>
    Public ReadOnly Property Rows As Range
        Get
            Return New Range(Me, 1, 1, Global.Microsoft.Office.Interop.Excel.Range.MaxRow, Global.Microsoft.Office.Interop.Excel.Range.MaxCol, True)
        End Get
    End Property

    ''' <summary>Range("B3") or Range("A1:C4"); Cell2, when given, is the other corner.</summary>
    Public ReadOnly Property Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Range
        Get
            Dim r As Range = Cells.Address(CStr(Cell1))
            If Workbooks.Given(Cell2) Then
                Dim r2 As Range = Cells.Address(CStr(Cell2))
                r = New Range(Me, Math.Min(r.Row1, r2.Row1), Math.Min(r.Col1, r2.Col1), Math.Max(r.Row2, r2.Row2), Math.Max(r.Col2, r2.Col2), False)
            End If
            Return r
        End Get
    End Property

    Public ReadOnly Property PageSetup As PageSetup
        Get
            Return New PageSetup(Sheet)
        End Get
    End Property

    Public Sub Activate()
        Book.Book.SetActiveSheet(Index)
    End Sub

    ''' <summary>Removes the sheet; like Excel, the last sheet of a workbook cannot go.</summary>
    Public Sub Delete()
        If Book.Book.NumberOfSheets = 1 Then Throw New InvalidOperationException("A workbook must contain at least one visible worksheet.")
        Book.Book.RemoveSheetAt(Index)
    End Sub

    ''' <summary>Puts a copy of the sheet before (or after) another sheet of the same workbook; the
    ''' copy is named "Name (2)" and this object still stands for the original.</summary>
    Public Sub Copy(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing)
        Dim iPos As Integer
        If Workbooks.Given(Before) Then
            iPos = CType(Before, Worksheet).Index
        ElseIf Workbooks.Given(After) Then
            iPos = CType(After, Worksheet).Index + 1
        Else
            Throw New NotImplementedException("Copy to a new workbook is not part of the stand-in.")
        End If
        Dim copy As ISheet = Book.Book.CloneSheet(Index)
        Book.Book.SetSheetOrder(copy.SheetName, iPos)
    End Sub

    Public Sub PrintOut()
        ToDevice("Print")
    End Sub

    Public Sub PrintPreview()
        ToDevice(Path.Combine("Print", "Preview"))
    End Sub

    Private Sub ToDevice(ByVal sFolder As String)
        Dim page As IWorkbook = WorkbookFactory.Create(New MemoryStream(Book.Bytes()))
        Dim iKeep As Integer = Index
        For i As Integer = page.NumberOfSheets - 1 To 0 Step -1
            If i <> iKeep Then page.RemoveSheetAt(i)
        Next
        Workbook.ToDevice(sFolder, Path.GetFileNameWithoutExtension(Book.Name) & "_" & Sheet.SheetName, page)
    End Sub
End Class

''' <summary>The page footers.</summary>
Public Class PageSetup
    Private ReadOnly oSheet As ISheet

    Friend Sub New(ByVal sheet As ISheet)
        oSheet = sheet
    End Sub

    Public Property LeftFooter As String
        Get
            Return oSheet.Footer.Left
        End Get
        Set(ByVal value As String)
            oSheet.Footer.Left = value
        End Set
    End Property

    Public Property RightFooter As String
        Get
            Return oSheet.Footer.Right
        End Get
        Set(ByVal value As String)
            oSheet.Footer.Right = value
        End Set
    End Property
End Class
