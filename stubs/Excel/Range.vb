' STAND-IN for Excel's Range and the enum XlDirection (see Application.vb): a block of cells of a
' sheet (rows and columns from 1), read and written through NPOI.
Imports System.Globalization
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util

Public Class Range
    Friend Const MaxRow As Integer = 1048576
    Friend Const MaxCol As Integer = 16384
    Friend ReadOnly Owner As Worksheet
    Friend ReadOnly Row1, Col1, Row2, Col2 As Integer
    ''' <summary>The range is Worksheet.Rows, whose items are whole rows.</summary>
    Private ReadOnly bRows As Boolean

    Friend Sub New(ByVal oSheet As Worksheet, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, ByVal bWholeRows As Boolean)
        Owner = oSheet
        Row1 = r1
        Col1 = c1
        Row2 = r2
        Col2 = c2
        bRows = bWholeRows
    End Sub

    ''' <summary>Cells(row, column) counts from the range's top-left cell; Rows(n) and Rows("n:m") are
    ''' whole rows; a text index is an address ("B3", "A1:C4", "5:7"). Setting it sets the value.</summary>
    Default Public Property Item(ByVal RowIndex As Object, Optional ByVal ColumnIndex As Object = Nothing) As Object
        Get
            If Workbooks.Given(ColumnIndex) Then
                Return New Range(Owner, Row1 + CInt(RowIndex) - 1, Col1 + CInt(ColumnIndex) - 1, Row1 + CInt(RowIndex) - 1, Col1 + CInt(ColumnIndex) - 1, False)
            End If
            If TypeOf RowIndex Is String Then Return Address(CStr(RowIndex))
            Dim n As Integer = CInt(RowIndex)
            If bRows Then Return New Range(Owner, Row1 + n - 1, 1, Row1 + n - 1, MaxCol, False)
            Dim iWidth As Integer = Col2 - Col1 + 1
            Dim r As Integer = Row1 + (n - 1) \ iWidth, c As Integer = Col1 + (n - 1) Mod iWidth
            Return New Range(Owner, r, c, r, c, False)
        End Get
        Set(ByVal value As Object)
            CType(Item(RowIndex, ColumnIndex), Range).Value = value
        End Set
    End Property

    Friend Function Address(ByVal s As String) As Range
        Dim parts As String() = s.Replace("$", "").Split(":"c)
        Dim a As Integer, b As Integer
        If Integer.TryParse(parts(0), a) Then
            b = If(parts.Length > 1, Integer.Parse(parts(1)), a)
            Return New Range(Owner, Row1 + a - 1, 1, Row1 + b - 1, MaxCol, False)
        End If
        Dim c1 As New CellReference(parts(0))
        Dim c2 As CellReference = If(parts.Length > 1, New CellReference(parts(1)), c1)
        Return New Range(Owner, Row1 + c1.Row, Col1 + c1.Col, Row1 + c2.Row, Col1 + c2.Col, False)
    End Function

    ''' <summary>The value of the top-left cell: Nothing when empty, a Double for a number, Date for a
    ''' date-formatted number, String, Boolean; a formula gives its result. Setting "", Nothing or
    ''' DBNull empties the cell; text that reads as a number is stored as a number, as Excel does with
    ''' what is typed in.</summary>
    Public Property Value As Object
        Get
            Dim cell As ICell = GetCell(False)
            If cell Is Nothing Then Return Nothing
            Select Case cell.CellType
                Case CellType.Numeric
                    If DateUtil.IsCellDateFormatted(cell) Then Return cell.DateCellValue
                    Return cell.NumericCellValue
                Case CellType.String
                    Return cell.StringCellValue
                Case CellType.Boolean
                    Return cell.BooleanCellValue
                Case CellType.Formula
                    Dim cv As CellValue = Owner.Book.Book.GetCreationHelper().CreateFormulaEvaluator().Evaluate(cell)
                    Select Case cv.CellType
                        Case CellType.Numeric : Return cv.NumberValue
                        Case CellType.String : Return cv.StringValue
                        Case CellType.Boolean : Return cv.BooleanValue
                    End Select
            End Select
            Return Nothing
        End Get
        Set(ByVal v As Object)
            If v Is Nothing OrElse TypeOf v Is DBNull OrElse (TypeOf v Is String AndAlso CStr(v) = "") Then
                Dim old As ICell = GetCell(False)
                If old IsNot Nothing Then old.SetCellType(CellType.Blank)
                Return
            End If
            Dim cell As ICell = GetCell(True)
            Dim tc As TypeCode = Type.GetTypeCode(v.GetType())
            Dim d As Double
            If tc = TypeCode.Boolean Then
                cell.SetCellValue(CBool(v))
            ElseIf tc = TypeCode.DateTime Then
                cell.SetCellValue(CDate(v))
                If Not DateUtil.IsCellDateFormatted(cell) Then cell.CellStyle = Owner.Book.DateStyle(cell.CellStyle)
            ElseIf tc >= TypeCode.SByte AndAlso tc <= TypeCode.Decimal Then
                cell.SetCellValue(Convert.ToDouble(v))
            ElseIf Double.TryParse(v.ToString(), NumberStyles.Float, CultureInfo.CurrentCulture, d) Then
                cell.SetCellValue(d)
            Else
                cell.SetCellValue(v.ToString())
            End If
        End Set
    End Property

    Private Function GetCell(ByVal bCreate As Boolean) As ICell
        Dim sh As ISheet = Owner.Sheet
        Dim row As IRow = sh.GetRow(Row1 - 1)
        If row Is Nothing Then
            If Not bCreate Then Return Nothing
            row = sh.CreateRow(Row1 - 1)
        End If
        Dim cell As ICell = row.GetCell(Col1 - 1)
        If cell Is Nothing AndAlso bCreate Then cell = row.CreateCell(Col1 - 1)
        Return cell
    End Function

    ''' <summary>The cells of the range that exist in the file.</summary>
    Private Function UsedCells() As List(Of ICell)
        Dim list As New List(Of ICell)
        Dim sh As ISheet = Owner.Sheet
        For r As Integer = Math.Max(Row1 - 1, sh.FirstRowNum) To Math.Min(Row2 - 1, sh.LastRowNum)
            Dim row As IRow = sh.GetRow(r)
            If row Is Nothing Then Continue For
            For Each cell As ICell In row.Cells.ToArray()
                If cell.ColumnIndex >= Col1 - 1 AndAlso cell.ColumnIndex <= Col2 - 1 Then list.Add(cell)
            Next
        Next
        Return list
    End Function

    ''' <summary>Empties the cells and drops their formats.</summary>
    Public Sub Clear()
        For Each cell As ICell In UsedCells()
            cell.Row.RemoveCell(cell)
        Next
    End Sub

    ''' <summary>Empties the cells and keeps their formats.</summary>
    Public Sub ClearContents()
        For Each cell As ICell In UsedCells()
            cell.SetCellType(CellType.Blank)
        Next
    End Sub

    ''' <summary>Puts the range on the clipboard, for Insert.</summary>
    Public Sub Copy()
        Owner.Book.App.Clipboard = Me
    End Sub

    ''' <summary>Inserts rows at the range's rows, moving the rows below down. With whole rows on the
    ''' clipboard (Copy), as many copies of them (values, formats, heights) are inserted, as Excel's
    ''' "insert copied cells" does; else as many empty rows as the range has. Shift is always down.</summary>
    Public Sub Insert(Optional ByVal Shift As Object = Nothing, Optional ByVal CopyOrigin As Object = Nothing)
        Dim sh As ISheet = Owner.Sheet
        Dim src As Range = Owner.Book.App.Clipboard
        If src IsNot Nothing AndAlso src.Owner.Sheet IsNot sh Then src = Nothing
        Dim n As Integer = If(src Is Nothing, Row2 - Row1 + 1, src.Row2 - src.Row1 + 1)
        If sh.LastRowNum >= Row1 - 1 AndAlso sh.PhysicalNumberOfRows > 0 Then sh.ShiftRows(Row1 - 1, sh.LastRowNum, n, True, False)
        If src Is Nothing Then Return
        Dim iFrom As Integer = src.Row1 + If(src.Row1 >= Row1, n, 0)
        For i As Integer = 0 To n - 1
            CopyRow(sh, sh.GetRow(iFrom + i - 1), Row1 + i - 1)
        Next
        ' The copied rows moved down with the others, and the clipboard follows them.
        Owner.Book.App.Clipboard = New Range(src.Owner, iFrom, src.Col1, iFrom + n - 1, src.Col2, src.bRows)
    End Sub

    Private Shared Sub CopyRow(ByVal sh As ISheet, ByVal source As IRow, ByVal iTarget As Integer)
        Dim target As IRow = If(sh.GetRow(iTarget), sh.CreateRow(iTarget))
        If source Is Nothing Then Return
        target.Height = source.Height
        For Each c As ICell In source.Cells
            Dim t As ICell = target.CreateCell(c.ColumnIndex)
            t.CellStyle = c.CellStyle
            Select Case c.CellType
                Case CellType.Numeric : t.SetCellValue(c.NumericCellValue)
                Case CellType.String : t.SetCellValue(c.StringCellValue)
                Case CellType.Boolean : t.SetCellValue(c.BooleanCellValue)
                Case CellType.Formula : t.SetCellFormula(c.CellFormula)
            End Select
        Next
    End Sub

    ''' <summary>Replaces What with Replacement inside every text or number of the range (case-blind
    ''' unless MatchCase is True; the whole cell only when LookAt is xlWhole, 1). Returns True.</summary>
    Public Function Replace(ByVal What As Object, ByVal Replacement As Object, Optional ByVal LookAt As Object = Nothing, Optional ByVal SearchOrder As Object = Nothing, Optional ByVal MatchCase As Object = Nothing, Optional ByVal MatchByte As Object = Nothing, Optional ByVal SearchFormat As Object = Nothing, Optional ByVal ReplaceFormat As Object = Nothing) As Boolean
        Dim sWhat As String = CStr(What), sNew As String = CStr(Replacement)
        Dim bCase As Boolean = Workbooks.Given(MatchCase) AndAlso CBool(MatchCase)
        Dim bWhole As Boolean = Workbooks.Given(LookAt) AndAlso CInt(LookAt) = 1
        Dim cmp As StringComparison = If(bCase, StringComparison.CurrentCulture, StringComparison.CurrentCultureIgnoreCase)
        For Each cell As ICell In UsedCells()
            Dim sOld As String
            If cell.CellType = CellType.String Then
                sOld = cell.StringCellValue
            ElseIf cell.CellType = CellType.Numeric AndAlso Not DateUtil.IsCellDateFormatted(cell) Then
                sOld = cell.NumericCellValue.ToString(CultureInfo.CurrentCulture)
            Else
                Continue For
            End If
            Dim sOut As String
            If bWhole Then
                If Not String.Equals(sOld, sWhat, cmp) Then Continue For
                sOut = sNew
            Else
                If sWhat = "" OrElse sOld.IndexOf(sWhat, cmp) < 0 Then Continue For
                Dim sb As New Text.StringBuilder
                Dim p As Integer = 0, q As Integer = sOld.IndexOf(sWhat, cmp)
                While q >= 0
                    sb.Append(sOld, p, q - p).Append(sNew)
                    p = q + sWhat.Length
                    q = sOld.IndexOf(sWhat, p, cmp)
                End While
                sOut = sb.Append(sOld.Substring(p)).ToString()
            End If
            Dim rg As New Range(Owner, cell.RowIndex + 1, cell.ColumnIndex + 1, cell.RowIndex + 1, cell.ColumnIndex + 1, False)
            rg.Value = sOut
        Next
        Return True
    End Function
End Class

Public Enum XlDirection
    xlDown = -4121
End Enum
