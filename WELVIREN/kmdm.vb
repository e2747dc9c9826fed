' Designer half of the KMDM form, which declares the form's controls and releases its component
' container when the form is disposed. The controls cover five picture slots, each with its own
' select, upload and clear buttons, plus six picture boxes, an image open-file dialog, a save
' button and a search combo box with its button. Every control field is WithEvents, so handlers in
' the class can attach to it with Handles clauses.
Imports MDBReadWrite
Imports FKG.ComFunc
Imports WELVIREN.MyAccess
Imports System.Drawing.Imaging

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class KMDM
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only on an explicit dispose is the container released; components stays Nothing when the
        ' designer created no components, hence the check.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call must still run in both cases, so the form frees its own window handle and
        ' child controls.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnSavePic As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents openFileImage As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnUploadPic4 As System.Windows.Forms.Button
    Friend WithEvents btnUploadPic5 As System.Windows.Forms.Button
    Friend WithEvents btnSelectpic4 As System.Windows.Forms.Button
    Friend WithEvents btnSelectpic5 As System.Windows.Forms.Button
    Friend WithEvents btnUploadPic3 As System.Windows.Forms.Button
    Friend WithEvents btnSelectpic3 As System.Windows.Forms.Button
    Friend WithEvents btnUploadPic2 As System.Windows.Forms.Button
    Friend WithEvents btnSelectpic2 As System.Windows.Forms.Button
    Friend WithEvents btnUploadPic1 As System.Windows.Forms.Button
    Friend WithEvents btnSelectpic1 As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents btnClearPic5 As System.Windows.Forms.Button
    Friend WithEvents btnClearPic4 As System.Windows.Forms.Button
    Friend WithEvents btnClearPic3 As System.Windows.Forms.Button
    Friend WithEvents btnClearPic2 As System.Windows.Forms.Button
    Friend WithEvents btnClearPic1 As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cbSearch As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnSearch As System.Windows.Forms.Button

    ''' <summary>
    ''' As an Integer field this starts at 0, so a new form begins in the idle state.
    ''' </summary>
    Private iWorkState As Integer '工作状态，0空闲，1新增或编辑过程
    Private sXSCase As String

End Class
