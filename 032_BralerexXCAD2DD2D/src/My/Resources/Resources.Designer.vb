Namespace My.Resources
    ''' <summary>The part's own resources (texts and images) from My\Resources\Resources.resx.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("Bralerex.XCAD2D.D2D.Resources", GetType(Resources).Assembly)
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Attenzione() As String
            Get
                Return ResourceManager.GetString("Attenzione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BUSSOLA() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BUSSOLA", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Clicca_il_punto_base_dello_sfo() As String
            Get
                Return ResourceManager.GetString("Clicca_il_punto_base_dello_sfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Clicca_il_punto_finale() As String
            Get
                Return ResourceManager.GetString("Clicca_il_punto_finale", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_riesco_a_salvare_il_file_V() As String
            Get
                Return ResourceManager.GetString("Non_riesco_a_salvare_il_file_V", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property POINTERMOVE() As Byte()
            Get
                Return CType(ResourceManager.GetObject("POINTERMOVE", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property Per_una_visualizzazione_comple() As String
            Get
                Return ResourceManager.GetString("Per_una_visualizzazione_comple", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Primo_punto_linea_di_gronda() As String
            Get
                Return ResourceManager.GetString("Primo_punto_linea_di_gronda", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Secondo_punto_linea_di_gronda() As String
            Get
                Return ResourceManager.GetString("Secondo_punto_linea_di_gronda", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Ti_ricordiamo_che_il_DXF_appen() As String
            Get
                Return ResourceManager.GetString("Ti_ricordiamo_che_il_DXF_appen", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property _layers_spenti() As String
            Get
                Return ResourceManager.GetString("_layers_spenti", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property copia1() As String
            Get
                Return ResourceManager.GetString("copia1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property copia2() As String
            Get
                Return ResourceManager.GetString("copia2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property elimina_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("elimina_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property elimina_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("elimina_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property guida1() As String
            Get
                Return ResourceManager.GetString("guida1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property guida2() As String
            Get
                Return ResourceManager.GetString("guida2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property losanga1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("losanga1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property luna() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("luna", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property modifica_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("modifica_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property modifica_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("modifica_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ruota1() As String
            Get
                Return ResourceManager.GetString("ruota1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property sole() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sole", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sole_nuvola() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sole_nuvola", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property specchia1() As String
            Get
                Return ResourceManager.GetString("specchia1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property specchia2() As String
            Get
                Return ResourceManager.GetString("specchia2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property lock_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lock_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property unlock_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("unlock_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
