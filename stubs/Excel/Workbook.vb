' STAND-IN for Excel's Workbooks, Workbook and Sheets (see Application.vb): a workbook is an NPOI
' workbook held in memory, read from its file and written back by Save/SaveAs.
Imports System.IO
Imports System.Reflection
Imports NPOI.SS.UserModel
Imports NPOI.HSSF.UserModel

Public Class Workbooks
    Private ReadOnly oApp As Application
    Friend ReadOnly List As New List(Of Workbook)

    Friend Sub New(ByVal app As Application)
        oApp = app
    End Sub

    ''' <summary>A new workbook with one empty sheet, Sheet1.</summary>
    Public Function Add() As Workbook
        Dim wb As New HSSFWorkbook()
        wb.CreateSheet("Sheet1")
        Dim book As New Workbook(oApp, wb, "", "Book" & (List.Count + 1), False)
        List.Add(book)
        Return book
    End Function

    ''' <summary>Reads the file (.xls or .xlsx) into memory; the file itself stays closed.</summary>
    Public Function Open(ByVal Filename As Object, Optional ByVal UpdateLinks As Object = Nothing, Optional ByVal [ReadOnly] As Object = Nothing) As Workbook
        Dim sPath As String = Path.GetFullPath(CStr(Filename))
        Dim wb As IWorkbook
        Using fs As New FileStream(sPath, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            wb = WorkbookFactory.Create(fs)
        End Using
        Dim book As New Workbook(oApp, wb, sPath, Path.GetFileName(sPath), Given([ReadOnly]) AndAlso CBool([ReadOnly]))
        List.Add(book)
        Return book
    End Function

    ''' <summary>An optional argument the caller left out comes as Nothing or Missing.</summary>
    Friend Shared Function Given(ByVal o As Object) As Boolean
        Return o IsNot Nothing AndAlso Not TypeOf o Is Missing
    End Function
End Class

Public Class Workbook
    Friend ReadOnly App As Application
    Friend ReadOnly Book As IWorkbook
    Friend FullName As String
    Friend Name As String
    Private ReadOnly bReadOnly As Boolean
    Private ReadOnly dateStyles As New Dictionary(Of Short, ICellStyle)

    Friend Sub New(ByVal oApp As Application, ByVal wb As IWorkbook, ByVal sFullName As String, ByVal sName As String, ByVal bRO As Boolean)
        App = oApp
        Book = wb
        FullName = sFullName
        Name = sName
        bReadOnly = bRO
    End Sub

    Public ReadOnly Property Sheets As Sheets
        Get
            Return New Sheets(Me)
        End Get
    End Property

    Public ReadOnly Property Worksheets As Sheets
        Get
            Return New Sheets(Me)
        End Get
    End Property

    ''' <summary>Writes the workbook back to its file; a workbook opened read-only cannot be saved.</summary>
    Public Sub Save()
        If bReadOnly Then Throw New IOException("'" & Name & "' is read-only. Save it under another name with SaveAs.")
        If FullName = "" Then FullName = Path.Combine(Directory.GetCurrentDirectory(), Name & Extension())
        WriteTo(FullName)
    End Sub

    ''' <summary>Writes to a new file, which the workbook then stands for. A name without an extension
    ''' gets the extension of the workbook's format, as in Excel.</summary>
    Public Sub SaveAs(ByVal Filename As Object)
        Dim sPath As String = Path.GetFullPath(CStr(Filename))
        If Path.GetExtension(sPath) = "" Then sPath &= Extension()
        WriteTo(sPath)
        FullName = sPath
        Name = Path.GetFileName(sPath)
    End Sub

    ''' <summary>Close(True) saves first (to Filename when given); Close(False) or no argument drops
    ''' unsaved changes.</summary>
    Public Sub Close(Optional ByVal SaveChanges As Object = Nothing, Optional ByVal Filename As Object = Nothing)
        If Workbooks.Given(SaveChanges) AndAlso CBool(SaveChanges) Then
            If Workbooks.Given(Filename) Then SaveAs(Filename) Else Save()
        End If
        App.Workbooks.List.Remove(Me)
        If App.Clipboard IsNot Nothing AndAlso App.Clipboard.Owner.Book Is Me Then App.Clipboard = Nothing
    End Sub

    Friend Function Extension() As String
        Return If(TypeOf Book Is HSSFWorkbook, ".xls", ".xlsx")
    End Function

    Friend Sub WriteTo(ByVal sPath As String)
        File.WriteAllBytes(sPath, Bytes())
    End Sub

    Friend Function Bytes() As Byte()
        Using ms As New MemoryStream()
            Book.Write(ms)
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>The devices (printer, preview, screen): the workbook is written to
    ''' &lt;program folder&gt;\sFolder\sName_&lt;n&gt; with the first free n.</summary>
    Friend Shared Sub ToDevice(ByVal sFolder As String, ByVal sName As String, ByVal wb As IWorkbook)
        Dim sDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, sFolder)
        Directory.CreateDirectory(sDir)
        Dim sExt As String = If(TypeOf wb Is HSSFWorkbook, ".xls", ".xlsx")
        Dim n As Integer = 1
        While File.Exists(Path.Combine(sDir, sName & "_" & n & sExt))
            n += 1
        End While
        Using ms As New MemoryStream()
            wb.Write(ms)
            File.WriteAllBytes(Path.Combine(sDir, sName & "_" & n & sExt), ms.ToArray())
        End Using
    End Sub

    ''' <summary>A Date written to a cell gets a date format on top of the cell's own style, as Excel
    ''' gives it; one style per original style is kept.</summary>
    Friend Function DateStyle(ByVal original As ICellStyle) As ICellStyle
        Dim st As ICellStyle = Nothing
        If Not dateStyles.TryGetValue(original.Index, st) Then
            st = Book.CreateCellStyle()
            st.CloneStyleFrom(original)
            st.DataFormat = Book.CreateDataFormat().GetFormat("yyyy-m-d")
            dateStyles(original.Index) = st
        End If
        Return st
    End Function
End Class

''' <summary>The sheets of a workbook, numbered from 1 in their order.</summary>
Public Class Sheets
    Private ReadOnly oBook As Workbook

    Friend Sub New(ByVal book As Workbook)
        oBook = book
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return oBook.Book.NumberOfSheets
        End Get
    End Property

    ''' <summary>A sheet by its number (from 1) or its name.</summary>
    Default Public ReadOnly Property Item(ByVal Index As Object) As Object
        Get
            Dim sh As ISheet
            If TypeOf Index Is String Then
                sh = oBook.Book.GetSheet(CStr(Index))
            Else
                sh = oBook.Book.GetSheetAt(CInt(Index) - 1)
            End If
            If sh Is Nothing Then Throw New ArgumentException("No sheet " & CStr(Index))
            Return New Worksheet(oBook, sh)
        End Get
    End Property
End Class
