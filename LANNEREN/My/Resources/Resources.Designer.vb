' The toolbar pictures the designer names (blank placeholders in Resources.resx).
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("LANNEREN.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property delete_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete-2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image003() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image003"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image004() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image004"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image018() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image018"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image025() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image025"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image028() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image028"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image066() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image066"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image109() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image109"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image151() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image151"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image152() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image152"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image153() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image153"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image154() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image154"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image218() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image218"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image266() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image266"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image617() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image617"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
