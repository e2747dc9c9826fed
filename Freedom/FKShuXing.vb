''' <summary>
''' The attributes of one field of a designed function: one row of table GongNeng
''' (KJID, QiYong, Zhi, GeShi, X, Y, W, H, ZhiDu, TabIndex, ZiTi, YanSe, BiTian, BangDing, SuoDing).
''' A class, because callers change it in place through the control's FKShuXing.
''' </summary>
Public Class FKShuXing
    Public ID As String = ""
    Public QiYong As Boolean
    Public Zhi As String = ""
    Public GeShi As String = ""
    Public X As Integer
    Public Y As Integer
    Public W As Integer
    Public H As Integer
    Public ZhiDu As Boolean
    Public Tab As Integer
    Public ZiTi As String = ""
    Public YanSe As Color
    Public BiTian As Boolean
    Public BangDing As String = ""
    Public SuoDing As Boolean
End Class
