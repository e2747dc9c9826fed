' Holds the designer-declared half of the FKGN form: the controls it hosts, the private state
' fields its other code works with, and its disposal. The controls are text boxes, labels, toolbar
' buttons, and picture boxes grouped in two flow layout panels. Dispose releases the designer's
' component container before the base form tears down its own resources.
Imports FKG.myselfG
Imports WELVIREN.KM
Imports System.Math
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FKGN
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call, and components stays Nothing when no
        ' component needed a container, so this check skips both the finalizer path and the empty
        ' case.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in both cases, after the container is freed, so the base form still releases its
        ' handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses, and Friend
    ''' opens them to any code in the same assembly.
    ''' </summary>
    Friend WithEvents Beiyong27 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong17 As Freedom.FKLable
    Friend WithEvents Beiyong22 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong26 As Freedom.FKLable
    Friend WithEvents Beiyong17 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong21 As Freedom.FKLable
    Friend WithEvents Beiyong26 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong16 As Freedom.FKLable
    Friend WithEvents Beiyong21 As Freedom.FKTextBox
    Friend WithEvents Beiyong16 As Freedom.FKTextBox
    Friend WithEvents 特殊 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbCmd1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbCmd2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbCmd3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbCmd4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbCmd5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents flpPic As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents picZT1 As System.Windows.Forms.PictureBox
    Friend WithEvents picZT2 As System.Windows.Forms.PictureBox
    Friend WithEvents picZT3 As System.Windows.Forms.PictureBox
    Friend WithEvents picZT4 As System.Windows.Forms.PictureBox
    Friend WithEvents picZT5 As System.Windows.Forms.PictureBox
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pbMax As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' sZBMC is the only Public field here; the Dim fields below are private to the class.
    ''' </summary>
    Public sZBMC As String
    Dim sObjName As String
    Dim mouseP As Point
    Dim ctrlP As Point
    Dim dvKuCun As DataView
    Dim dvGongZi As DataView
    Dim dvPZ As DataView
    Dim dvKCLK As String
    Dim dvKCDot As String
    Dim dvGZLK As String
    Dim dvGZDot As String
    Dim dvPZLK As String
    Dim dvPZDot As String
    Dim iPZSCFS As Integer
    Dim iPZZhangShu As Integer

    ''' <summary>
    ''' Full qualification makes KM resolve to FKG.myselfG.KM whatever the Imports of FKG.myselfG
    ''' and WELVIREN.KM bring into scope. Keep it if either import changes.
    ''' </summary>
    Dim KM1 As FKG.myselfG.KM
    Dim KM2 As FKG.myselfG.KM

    Dim iGongnengID As Integer
    Dim sGongnengName As String
    Dim sBianHao As String
    Dim iWorkState As Integer

    ''' <summary>
    ''' Declared As String despite its prefix, so values are stored and compared as text.
    ''' </summary>
    Dim iJiBenID As String

    ''' <summary>
    ''' Handlers must match the ValitedEventHandler delegate signature to subscribe.
    ''' </summary>
    Public Event Valited As ValitedEventHandler

    Dim tNow As String
    Dim bAutoRun As Boolean
    Dim IMaxPZHao As Integer
    Dim iDanZhengType As Integer

End Class
