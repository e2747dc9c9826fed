''' <summary>
''' A TreeView that paints BackGroundImage (stretched over the control) behind its nodes, as the
''' function and report trees of the main screen show the picture chosen in 自定义主界面.
''' While a picture is set the control's back colour is transparent, so that the tree draws its
''' nodes over the picture painted as its background.
''' </summary>
Public Class TreeViewWithPaint
    Inherits System.Windows.Forms.TreeView

    Private imgBack As Image
    Private cBack As Color = Color.Empty

    Public Sub New()
        SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw, True)
    End Sub

    Public Property BackGroundImage() As Image
        Get
            Return imgBack
        End Get
        Set(ByVal value As Image)
            imgBack = value
            If value IsNot Nothing Then
                If BackColor <> Color.Transparent Then cBack = BackColor
                BackColor = Color.Transparent
            ElseIf Not cBack.IsEmpty Then
                BackColor = cBack
                cBack = Color.Empty
            End If
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        If imgBack Is Nothing Then
            MyBase.OnPaintBackground(e)
            Return
        End If
        Using b As New SolidBrush(If(cBack.IsEmpty, SystemColors.Window, cBack))
            e.Graphics.FillRectangle(b, ClientRectangle)
        End Using
        e.Graphics.DrawImage(imgBack, ClientRectangle)
    End Sub

End Class
