' My.Resources of the fire-safety program: the images its windows show (blank placeholders in Resources.resx).
Namespace My.Resources
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("Antincendio.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property AUTORIMESSA() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AUTORIMESSA", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property AUTORIMESSA_over() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AUTORIMESSA_over", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CENTRALE_TERMICA() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CENTRALE_TERMICA", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CENTRALE_TERMICA_over() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CENTRALE_TERMICA_over", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PrintHS() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PrintHS", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RefreshArrow_Green_16x16_72() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RefreshArrow_Green_16x16_72", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apri_16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("apri_16", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apri_allegati_24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("apri_allegati_24", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apri_immagini_24() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("apri_immagini_24", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apri_piccola() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("apri_piccola", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bar_apri_16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bar_apri_16", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bar_nuovo_16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bar_nuovo_16", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bar_salva_16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bar_salva_16", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property chiudi_piccola() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("chiudi_piccola", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property elimina_16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("elimina_16", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property help_16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("help_16", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property modifica_16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("modifica_16", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sposta_giu_16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sposta_giu_16", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sposta_su_16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sposta_su_16", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_interfaccia_TRM() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("top_interfaccia_TRM", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
