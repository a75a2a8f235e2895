Namespace My.Resources
    ''' <summary>The part's own resources (texts and images) from My\Resources\Resources.resx.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then resourceMan = New Global.System.Resources.ResourceManager("TERMOLOG.DXFViewer.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property Aggiorna_l_anteprima_dei_diseg() As String
            Get
                Return ResourceManager.GetString("Aggiorna_l_anteprima_dei_diseg", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Aggiunge_una_cartella_di_antep() As String
            Get
                Return ResourceManager.GetString("Aggiunge_una_cartella_di_antep", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione() As String
            Get
                Return ResourceManager.GetString("Attenzione", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Attenzione_non_riesco_ad_esegu() As String
            Get
                Return ResourceManager.GetString("Attenzione_non_riesco_ad_esegu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Cambia_la_cartella_corrente() As String
            Get
                Return ResourceManager.GetString("Cambia_la_cartella_corrente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Chiudi_l_anteprima_dei_DXF_DWG() As String
            Get
                Return ResourceManager.GetString("Chiudi_l_anteprima_dei_DXF_DWG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Chiudi_l_anteprima_dei_layers_() As String
            Get
                Return ResourceManager.GetString("Chiudi_l_anteprima_dei_layers_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Crea_un_nuovo_DXF_DWG() As String
            Get
                Return ResourceManager.GetString("Crea_un_nuovo_DXF_DWG", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DOPPIO_CLIC_per_aprire_la_cart() As String
            Get
                Return ResourceManager.GetString("DOPPIO_CLIC_per_aprire_la_cart", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DWG() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DWG", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DWG_MINI() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DWG_MINI", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Importa_il_disegno_come_sfondo() As String
            Get
                Return ResourceManager.GetString("Importa_il_disegno_come_sfondo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property La_cartella_non_esiste_oppure_() As String
            Get
                Return ResourceManager.GetString("La_cartella_non_esiste_oppure_", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Modifica_il_disegno_selezionat() As String
            Get
                Return ResourceManager.GetString("Modifica_il_disegno_selezionat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Non_posso_chiudere_l_unica_car() As String
            Get
                Return ResourceManager.GetString("Non_posso_chiudere_l_unica_car", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PropertiesHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PropertiesHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RefreshArrow_Green_16x16_72() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RefreshArrow_Green_16x16_72", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_disegno_da_import() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_disegno_da_import", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_il_disegno_da_modifi() As String
            Get
                Return ResourceManager.GetString("Seleziona_il_disegno_da_modifi", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_le_estensioni_che_vu() As String
            Get
                Return ResourceManager.GetString("Seleziona_le_estensioni_che_vu", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Seleziona_una_cartella() As String
            Get
                Return ResourceManager.GetString("Seleziona_una_cartella", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property String1() As String
            Get
                Return ResourceManager.GetString("String1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property aggiungi_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("aggiungi_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apri_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("apri_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property duplica() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("duplica", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property elimina_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("elimina_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_bimviewer_64() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("ico_bimviewer_64", resourceCulture), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property ico_pdf() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ico_pdf", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ico_xml() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ico_xml", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ifc_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ifc_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property importa_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("importa_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lampadina() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lampadina", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property nuovo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("nuovo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property opzioni_TV() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("opzioni_TV", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
