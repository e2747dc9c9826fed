' A Windows Forms form whose constructor builds its controls and whose Dispose frees the
' designer's component container before the base form. It holds text box and label controls, three
' data views with string pairs, two database helpers, counters and a five-element decimal total
' array.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class LANNEREN
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field initializers, including both database helpers, run before InitializeComponent builds
    ''' the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when no container-held components exist, so this check avoids a
        ' null call.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so the base form still releases its window and controls.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Beiyong22 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong26 As Freedom.FKLable
    Friend WithEvents Beiyong17 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong21 As Freedom.FKLable
    Friend WithEvents Beiyong26 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong16 As Freedom.FKLable
    Friend WithEvents Beiyong21 As Freedom.FKTextBox
    Friend WithEvents Beiyong16 As Freedom.FKTextBox

    Public sZBMC As String

    Dim sObjName As String
    Dim mouseP, ctrlP As Point
    Dim dvKuCun As DataView
    Dim dvGongZi As DataView
    Dim dvPZ As DataView
    Dim dvKCLK, dvKCDot As String
    Dim dvGZLK, dvGZDot As String
    Dim dvPZLK, dvPZDot As String
    Dim BHList As System.Windows.Forms.ComboBox = New ComboBox

    Dim iPZSCFS As Integer
    Dim iPZZhangShu As Integer
    Dim KM1 As New FKG.myselfG.KM
    Dim KM2 As New FKG.myselfG.KM
    Dim iGongnengID As Integer
    Dim sGongnengName As String
    Dim sBianHao As String
    Dim iWorkState As Integer
    Dim iJiBenID As String
    Dim mdb As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasR)
    Public Event Valited As FKGN.FKGN.ValitedEventHandler
    Dim mdbOpen As New MDBReadWrite.MDBReadWrite(FKG.myselfG.asasW)
    Dim tNow As String
    Dim sSaveLie() As String
    Dim iiii As Integer
    Public iGXNumber As Integer
    Private IMaxPZHao As Integer
    Private iDanZhengType As Integer
    ''' <summary>
    ''' Upper bound 4 gives five elements, indices 0 through 4.
    ''' </summary>
    Dim dHeJi(4) As Decimal

    Private bAutoSave As Boolean = False

End Class
