Namespace My.Resources

    ''' <summary>The toolbar pictures 外存型号余额 reads (blank placeholders in Resources.resx).</summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("FKWWYEB.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property image009() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image009"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image139() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image139"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image137() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image137"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image172() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image172"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property image712() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("image712"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
