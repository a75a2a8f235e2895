Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TERMOLOG.CanneFumarie.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property aria_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aria_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property aria_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("aria_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property caldaia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caldaia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property caldaia_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caldaia_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property caldaia_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("caldaia_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property camino_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("camino_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property camino_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("camino_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property camino_aria_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("camino_aria_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property camino_aria_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("camino_aria_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property camino_fumo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("camino_fumo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property camino_fumo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("camino_fumo_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property condotto_aria_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("condotto_aria_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property condotto_aria_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("condotto_aria_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property condotto_fumo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("condotto_fumo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property condotto_fumo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("condotto_fumo_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property fumo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fumo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property fumo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("fumo_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property gruppo_elettrogeno() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gruppo_elettrogeno", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property gruppo_elettrogeno_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gruppo_elettrogeno_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property gruppo_elettrogeno_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gruppo_elettrogeno_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property head_epix7_scuro() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("head_epix7_scuro", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property help_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("help_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property img_CAMINETTO_FLAT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_CAMINETTO_FLAT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property img_camini2FLAT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_camini2FLAT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property img_camini3FLAT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_camini3FLAT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property img_camini4FLAT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_camini4FLAT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property img_camini7FLAT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_camini7FLAT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property img_caminiFLAT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_caminiFLAT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property img_caminiFLAT1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("img_caminiFLAT1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property parametri_calcolo_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parametri_calcolo_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property parametri_calcolo_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("parametri_calcolo_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property progetto_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("progetto_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property progetto_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("progetto_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property stufa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stufa", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property stufa_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stufa_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property stufa_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stufa_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property stufa_pellet() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stufa_pellet", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property stufa_pellet_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stufa_pellet_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property stufa_pellet_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stufa_pellet_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property termocamino() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("termocamino", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property termocamino_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("termocamino_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property termocamino_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("termocamino_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        Friend ReadOnly Property FolderOpen_16x16_72() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FolderOpen_16x16_72", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Folder_16x16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Folder_16x16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property RefreshArrow_Green_16x16_72() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("RefreshArrow_Green_16x16_72", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property account_bar() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("account_bar", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property anagrafica() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("anagrafica", resourceCulture), System.Drawing.Bitmap)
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

        Friend ReadOnly Property chiudi_ricerca() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("chiudi_ricerca", resourceCulture), System.Drawing.Bitmap)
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

        Friend ReadOnly Property faq_aiuto() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("faq_aiuto", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property generatori_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("generatori_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property generatori_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("generatori_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property generica_TV() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("generica_TV", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property generica_TV_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("generica_TV_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property modifica_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("modifica_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property nuovo_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("nuovo_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property off_2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("off_2", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property opzioni_stampa_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("opzioni_stampa_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property salva() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("salva", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property stampa_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("stampa_", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property stampa_progetto() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("stampa_progetto", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property top_interfaccia_TRM() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("top_interfaccia_TRM", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property xls_24() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("xls_24", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
