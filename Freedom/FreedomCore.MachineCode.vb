' Builds a 36-letter uppercase code from two input strings and appends suffix fields from
' FKG.myselfG. It also reads processor IDs through WMI. A write-only property stores a number for
' the rest of the class.
Imports System
Imports Microsoft.Win32.RegistryKey
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Web.Mail
Imports System.Math
Imports MDBReadWrite

Partial Public Class FreedomCore
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Write-only: the setter only stores the value in iGongnengID, for other members of the class
    ''' to read.
    ''' </summary>
    Public WriteOnly Property myGongneng() As Integer
        Set(ByVal Value As Integer)

            iGongnengID = Value

        End Set
    End Property

#Region " 窗体设计器生成的代码 "

#End Region

#Region "产生注册代码"
    Private Function MCO(ByVal sCDO As String, ByVal sHDO As String) As String
        Dim iTempValue As Integer
        Dim MyString As String = ""

        sCDO = sCDO & sHDO
        ' Doubling the text until it has at least 36 characters keeps Substring in range for
        ' indices 0 to 35; for example, lengths grow 10, 20, 40.
        While sCDO.Length < 36 AndAlso sCDO <> ""
            sCDO = sCDO & sCDO
        End While
        If sCDO = "" Then
            sCDO = "ABCDEFGHIJKLMNOPQRSTUVWXYZ1234567890"
        End If
        If sCDO = "" Then
            Return ""
        End If
        iTempValue = 0
        Do
            Dim iTempCurrent As Integer
            Dim iTempADCII As Integer
            Dim sTempChar As String
            Dim CurrChar As String = sCDO.Substring(iTempValue, 1)

            iTempADCII = Asc(CurrChar)
            ' Each character maps to an uppercase letter shifted by its position: "A" (65) at
            ' index 0 gives 65 Mod 26 + 65 = 78, which is "N".
            iTempCurrent = (iTempADCII + iTempValue) Mod 26 + 65
            sTempChar = Chr(iTempCurrent)
            MyString = MyString & sTempChar
            iTempValue = iTempValue + 1
        Loop While iTempValue <= 35
        Return MyString & FKG.myselfG.sVersion & FKG.myselfG.sBanBen & FKG.myselfG.sClient
    End Function

    Private Function CPUID() As String
        '获取CPUID
        Dim mo As Object
        Dim cpuCollection As Object
        Dim sCpuID As String = ""

        Try
            ' Late-bound WMI query; each processor's ProcessorId is appended in enumeration order.
            cpuCollection = GetObject("winmgmts:{impersonationLevel=impersonate}").InstancesOf("Win32_Processor")
            For Each mo In cpuCollection
                sCpuID = sCpuID & mo.ProcessorId
            Next
        Catch ex As Exception
            ' Any failure returns an empty string instead of throwing.
            sCpuID = ""
        End Try

        Return sCpuID
    End Function

#End Region
End Class
