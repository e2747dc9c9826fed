' Declares the designer-managed part of the FreedomCore form: the controls it holds as fields and
' a Dispose override that releases them. Components in the components container are torn down
' first when disposing is True, and the base form then frees its own handle and child controls.
Imports System.Data.SqlClient
Imports System.DBNull
Imports DRALETRA
Imports FKImport.FKExcelImport
Imports System.CodeDom.Compiler
Imports System.ComponentModel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FreedomCore
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only an explicit Dispose passes True; during finalization managed objects may already be
        ' gone, so the container is left alone. components stays Nothing when no component was
        ' ever added to it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in both cases, and after the container cleanup, so the base form always frees its
        ' own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtZhangShu As System.Windows.Forms.TextBox
    Friend WithEvents lblZhangShu As System.Windows.Forms.Label
    ''' <summary>
    ''' The fifteen text boxes and fifteen labels pair by number, 16 through 30: each Beiyong box
    ''' has an lblBeiyong label with the same number. WithEvents lets handlers declared with Handles
    ''' bind to these fields.
    ''' </summary>
    Friend WithEvents lblBeiyong30 As Freedom.FKLable
    Friend WithEvents lblBeiyong25 As Freedom.FKLable
    Friend WithEvents lblBeiyong20 As Freedom.FKLable
    Friend WithEvents Beiyong30 As Freedom.FKTextBox
    Friend WithEvents Beiyong25 As Freedom.FKTextBox
    Friend WithEvents Beiyong20 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong29 As Freedom.FKLable
    Friend WithEvents lblBeiyong24 As Freedom.FKLable
    Friend WithEvents Beiyong29 As Freedom.FKTextBox
    Friend WithEvents Beiyong24 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong19 As Freedom.FKLable
    Friend WithEvents lblBeiyong28 As Freedom.FKLable
    Friend WithEvents Beiyong19 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong23 As Freedom.FKLable
    Friend WithEvents Beiyong28 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong18 As Freedom.FKLable
    Friend WithEvents Beiyong23 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong27 As Freedom.FKLable
    Friend WithEvents Beiyong18 As Freedom.FKTextBox
    Friend WithEvents lblBeiyong22 As Freedom.FKLable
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

    Private sObjName As String      '修改功能时用于判断鼠标在那个控件上
    Private mouseP As Point 'The current mouse location
    Private ctrlP As Point '控件位置
    Private iGongnengID As Integer  '系统需要的ID可能是项目ID可能是功能ID

End Class
