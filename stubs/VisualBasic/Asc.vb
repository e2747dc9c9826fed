' STAND-IN for one member of Visual Basic's run-time: Asc, which on a Chinese system gives a
' character's code in the GB2312 code page (a two-byte code read as a signed 16-bit number, so
' negative for a Chinese character). Mono's Asc reads the character in UTF-8 and gives 63 ('?').
' Compiled as source into WELVIREN, whose getpy orders characters by these codes: Visual Basic
' finds this module of the part's own namespace before the imported Microsoft.VisualBasic.
Friend Module GB2312Asc
    Private ReadOnly GB2312 As Text.Encoding = Text.Encoding.GetEncoding(936)

    Public Function Asc(ByVal s As String) As Integer
        Dim b As Byte() = GB2312.GetBytes(s.Substring(0, 1))
        If b.Length = 1 Then Return b(0)
        Return BitConverter.ToInt16({b(1), b(0)}, 0)
    End Function
End Module
