' My.Resources of LogicalTool (the part ships Resources.resx's entries only as their callers' names): the icon and gAIa's pictures.
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("LogicalTool.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property TRM_epix_logo() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("TRM_epix_logo", resourceCulture), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property GAIA_LOW_OK() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GAIA_LOW_OK", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GAIA_LOW_1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GAIA_LOW_1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GAIA_LOW_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GAIA_LOW_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GAIA_LOW_3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GAIA_LOW_3", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GAIA_LOW_4() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GAIA_LOW_4", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GAIA_LOW_5() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GAIA_LOW_5", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GAIA_LOW_6() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GAIA_LOW_6", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GAIA_LOW_7() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GAIA_LOW_7", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GAIA_LOW_8() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GAIA_LOW_8", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property GAIA_LOW_9() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("GAIA_LOW_9", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
