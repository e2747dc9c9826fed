' Declares the main window's layout containers, a status strip, a menu item, a timer, a login
' dialog reference and two string fields; the constructor builds the controls through
' InitializeComponent, and Dispose releases owned components before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TelriLioMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripContainer As System.Windows.Forms.ToolStripContainer
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents 系统基础配置 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents myTimer As System.Windows.Forms.Timer

    Public dlgLogin As Login
    Private sTag As String = "", sFilePath As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit dispose and only when a component
        ' container exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
