Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Restituisce l'istanza di ResourceManager nella cache utilizzata da questa classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TERMOLOG.INAIL.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Esegue l'override della proprietà CurrentUICulture del thread corrente per tutte le
        '''  ricerche di risorse eseguite utilizzando questa classe di risorse fortemente tipizzata.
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
        '''  Cerca una stringa localizzata simile a Aggiorna l&apos;elenco degli ultimi progetti aperti.
        '''</summary>
        Friend ReadOnly Property Aggiorna_l_elenco_degli_ultimi() As String
            Get
                Return ResourceManager.GetString("Aggiorna_l_elenco_degli_ultimi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Apri la cartella dei progetti.
        '''</summary>
        Friend ReadOnly Property Apri_la_cartella_dei_progetti() As String
            Get
                Return ResourceManager.GetString("Apri_la_cartella_dei_progetti", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Attenzione.
        '''</summary>
        Friend ReadOnly Property Attenzione() As String
            Get
                Return ResourceManager.GetString("Attenzione", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property calcolo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calcolo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Icon simile all&apos;icona (Icona).
        '''</summary>
        Friend ReadOnly Property calendario16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("calendario16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property calendario24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("calendario24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Cambia la cartella di Programma.
        '''</summary>
        Friend ReadOnly Property Cambia_la_cartella_dei_progett() As String
            Get
                Return ResourceManager.GetString("Cambia_la_cartella_dei_progett", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dati_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dati_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Devi prima salvare il lavoro corrente. Procedi ugualmente?.
        '''</summary>
        Friend ReadOnly Property Devi_prima_salvare_il_lavoro_c() As String
            Get
                Return ResourceManager.GetString("Devi_prima_salvare_il_lavoro_c", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Elimina l&apos;elenco degli ultimi progetti aperti.
        '''</summary>
        Friend ReadOnly Property Elimina_l_elenco_degli_ultimi_() As String
            Get
                Return ResourceManager.GetString("Elimina_l_elenco_degli_ultimi_", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property generatori_plus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("generatori_plus", resourceCulture)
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
        Friend ReadOnly Property inail_archivio_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("inail_archivio_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property nuova_centrale_termica_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nuova_centrale_termica_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property raccolta_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("raccolta_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property relazione_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("relazione_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property risultati_16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("risultati_16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property valvole_sicurezza_archivio_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("valvole_sicurezza_archivio_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property vasi_archivio_24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vasi_archivio_24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property vaso1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vaso1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property vaso1_plus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vaso1_plus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una risorsa localizzata di tipo System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property vaso2_plus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("vaso2_plus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
