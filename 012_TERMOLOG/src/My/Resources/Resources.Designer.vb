Namespace Global.TERMOLOG.My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TERMOLOG.Contabilizzazione.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property anello_monotubo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("anello_monotubo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property appartamento_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("appartamento_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property appartamento_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("appartamento_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property combustibile_100() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("combustibile_100", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property condominio_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("condominio_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property condominio_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("condominio_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property contabilizzatore_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("contabilizzatore_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property contabilizzatore_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("contabilizzatore_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property contatore_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("contatore_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property contatori01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("contatori01", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property contatori02() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("contatori02", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property contatori03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("contatori03", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DISPERSIONI() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DISPERSIONI", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property distribuzione_orizzontale_1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("distribuzione_orizzontale_1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property distribuzione_orizzontale_2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("distribuzione_orizzontale_2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property distribuzione_verticale() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("distribuzione_verticale", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property edificio_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("edificio_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property edificio_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("edificio_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property F_wizard() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("F_wizard", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property flat_ripartizione() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flat_ripartizione", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property flat_ripartizione2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flat_ripartizione2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property flat_ripartizione3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flat_ripartizione3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property generatore_100() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generatore_100", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property head_epix7_scuro() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("head_epix7_scuro", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property locale_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("locale_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property locale_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("locale_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property millesimi_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("millesimi_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property millesimi_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("millesimi_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property misure1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("misure1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property misure2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("misure2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property misure2_dx() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("misure2_dx", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property misure3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("misure3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property misure4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("misure4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nuovoColonna_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuovoColonna_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nuovoDistribuzione_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuovoDistribuzione_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nuovoTerminale_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuovoTerminale_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property radiatore_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("radiatore_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property radiatori24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("radiatori24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ripartitore2_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ripartitore2_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ripartizione_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ripartizione_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ripartizione_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ripartizione_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property search_glyph() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("search_glyph", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property sel_img() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sel_img", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property stagione_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stagione_16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property stagione_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stagione_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property stampa_bollette_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stampa_bollette_24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property ABCD() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ABCD", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FolderOpen_16x16_72() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FolderOpen_16x16_72", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RADIATORE_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RADIATORE_", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RefreshArrow_Green_16x16_72() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RefreshArrow_Green_16x16_72", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Team_Viewer_icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Team_Viewer_icon", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property acs_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("acs_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property aeraulico_ventilazione() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("aeraulico_ventilazione", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property aggiorna_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("aggiorna_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property apri_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("apri_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property archivi() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("archivi", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bar_apri_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bar_apri_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bar_nuovo_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bar_nuovo_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bar_salva_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bar_salva_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property calcola_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("calcola_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property centrale_termica_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("centrale_termica_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property chiudi_ricerca() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("chiudi_ricerca", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property combustibili() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("combustibili", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property combustibili_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("combustibili_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property comprimi_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("comprimi_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property condividi_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("condividi_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dopo_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("dopo_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property duplica_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("duplica_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property duplica_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("duplica_24", resourceCulture), System.Drawing.Bitmap)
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

        Friend ReadOnly Property espandi_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("espandi_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property espandi_selezione_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("espandi_selezione_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property generatori_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("generatori_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property generica_TV_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("generica_TV_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property generica_TV_disattivo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("generica_TV_disattivo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property idronico_caldo_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("idronico_caldo_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property importa_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("importa_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property info_pdf_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("info_pdf_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property modifica_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("modifica_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property nuova_unita_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("nuova_unita_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property nuovo_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("nuovo_", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property nuovo_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("nuovo_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property nuovo_locale_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("nuovo_locale_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property prima_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("prima_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property raffrescamento16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("raffrescamento16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property risultati_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("risultati_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property stampa_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("stampa_", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_interfaccia_TRM() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("top_interfaccia_TRM", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property warning_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("warning_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wizard_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("wizard_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property xls_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("xls_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Attenzione() As String
            Get
                Return ResourceManager.GetString("Attenzione", resourceCulture)
            End Get
        End Property

    End Module
End Namespace
