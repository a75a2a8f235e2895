' My.Resources members the files read and Resources.Designer.vb lacks (blank placeholders in Resources.resx)
Namespace My.Resources
    Partial Friend Module Resources
        Friend ReadOnly Property cerca_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cerca_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property Folder_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Folder_16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FolderOpen_16x16_72() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FolderOpen_16x16_72", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property generica_TV_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("generica_TV_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
