' The part's My.Resources: the images of Resources.resx (blank placeholders), read through one ResourceManager.
Namespace My.Resources
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("WebServiceRalvaLin.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property assistenza2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("assistenza2"), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property corsi() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("corsi"), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property opzioni_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("opzioni_16"), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property tipa() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("tipa"), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property user() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("user"), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property video() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("video"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
