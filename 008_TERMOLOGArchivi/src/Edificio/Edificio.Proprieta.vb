' Holds the stored data of a building and the figures derived from it: transport equipment, plant
' and pipe collections, levels, people records, project flags and print settings. Most members are
' plain field-backed properties. The XML attributes give persisted members short element and
' attribute names, and XmlIgnore marks members to be left out. Because the class implements
' IXmlSerializable, XmlSerializer hands this type's XML to its own ReadXml and WriteXml rather
' than reading these member attributes itself. The read-only members recompute totals and checks
' on every call, from UnitàImmobiliari or Livelli. Anagrafica fills the pAnagrafiche cache on
' demand, and RicaricaAnagrafiche refreshes that cache.
Imports System.Xml
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.clTermologDB
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Archivi.DIAGNOSI


Namespace Edificio
Partial Public Class Edificio
    Implements IXmlSerializable, ICloneable

#Region "Trasporto"


    ''' <summary>
    ''' Goods-lift collection, one of the four collections that the Trasporto_Elemento lookup
    ''' searches.
    ''' </summary>
    Private _Trasporto_MontaCarichi As MontaCarichi
    ''' <summary>
    ''' Persisted as an array element named t3 with one t element per item, the same pattern as the
    ''' t4 collection below.
    ''' </summary>
    <XmlArray("t3")>
    <XmlArrayItem("t")>
    Public Property Trasporto_MontaCarichi() As MontaCarichi
        Get
            Return _Trasporto_MontaCarichi
        End Get
        Set(value As MontaCarichi)
            _Trasporto_MontaCarichi = value
        End Set
    End Property

    ''' <summary>
    ''' Escalator collection, searched last by Trasporto_Elemento, so an ID shared with another
    ''' transport collection is never returned from here.
    ''' </summary>
    Private _Trasporto_ScaleMobili As ScaleMobili
    <XmlArray("t4")>
    <XmlArrayItem("t")>
    Public Property Trasporto_ScaleMobili() As ScaleMobili
        Get
            Return _Trasporto_ScaleMobili
        End Get
        Set(value As ScaleMobili)
            _Trasporto_ScaleMobili = value
        End Set
    End Property

    ''' <summary>
    ''' Default property, so indexing the building with a string calls it. It looks up a transport
    ''' element by ID_CENED across four collections and returns the match typed as Object.
    ''' </summary>
    Default Public ReadOnly Property Trasporto_Elemento(ID_Cened As String) As Object
        Get
            ' Stays Nothing when no collection holds a match, and that Nothing is what the last
            ' line returns.
            Dim elemento As Object = Nothing

            ' Collections are searched in a fixed order: MontaScale, Ascensori, MontaCarichi,
            ' ScaleMobili. The first match wins, so on a duplicate ID the element in the earlier
            ' collection is returned. Count is read before searching, so each collection must be
            ' non-Nothing; an empty one is simply skipped.
            If Trasporto_MontaScale.Count > 0 Then
                ' FirstOrDefault keeps only the first element with an equal ID when one collection
                ' holds the same ID more than once.
                elemento = Trasporto_MontaScale.Where(Function(x) x.ID_CENED = ID_Cened).FirstOrDefault
                If elemento IsNot Nothing Then Return elemento
            End If
            If Trasporto_Ascensori.Count > 0 Then
                elemento = Trasporto_Ascensori.Where(Function(x) x.ID_CENED = ID_Cened).FirstOrDefault
                If elemento IsNot Nothing Then Return elemento
            End If
            If Trasporto_MontaCarichi.Count > 0 Then
                elemento = Trasporto_MontaCarichi.Where(Function(x) x.ID_CENED = ID_Cened).FirstOrDefault
                If elemento IsNot Nothing Then Return elemento
            End If
            If Trasporto_ScaleMobili.Count > 0 Then
                elemento = Trasporto_ScaleMobili.Where(Function(x) x.ID_CENED = ID_Cened).FirstOrDefault
                If elemento IsNot Nothing Then Return elemento
            End If

            ' Reached only when no collection matched, so the result is Nothing and callers must
            ' check for it before casting.
            Return elemento
        End Get
    End Property



#End Region

#Region "Proprietà Varie"
    ''' <summary>
    ''' Attributo che serve a dire se la pianta è mostrata come piante con tutti 
    ''' i livelli sovrapposti per vederne meglio lo spessore e dove sono presenti i pavimenti
    ''' </summary>
    Private _PavimentiAutomatici As Boolean
    ''' <summary>
    ''' Written as XML attribute g1, unlike the collections, which are written as arrays.
    ''' </summary>
    <XmlAttribute("g1")>
    Public Property PavimentiAutomatici() As Boolean
        Get
            Return _PavimentiAutomatici
        End Get
        Set(value As Boolean)
            _PavimentiAutomatici = value
        End Set
    End Property

    ''' <summary>
    ''' This and the other default_ members are marked XmlIgnore, so XmlSerializer never maps them.
    ''' Any value they hold for new windows and walls exists only in memory unless other code stores
    ''' it.
    ''' </summary>
    Private _default_finestra_HSoglia As Single
    <XmlIgnore()>
    Public Property default_finestra_HSoglia As Single
        Get
            Return _default_finestra_HSoglia
        End Get
        Set(value As Single)
            _default_finestra_HSoglia = value
        End Set
    End Property

    ''' <summary>
    ''' Integer code for glass alignment. The Single user value below is kept separately from it.
    ''' </summary>
    Private _default_finestra_AllineaVetro As Integer
    <XmlIgnore()>
    Public Property default_finestra_AllineaVetro As Integer
        Get
            Return _default_finestra_AllineaVetro
        End Get
        Set(value As Integer)
            _default_finestra_AllineaVetro = value
        End Set
    End Property

    Private _default_finestra_AllineaVetro_valoreUtente As Single
    <XmlIgnore()>
    Public Property default_finestra_AllineaVetro_valoreUtente As Single
        Get
            Return _default_finestra_AllineaVetro_valoreUtente
        End Get
        Set(value As Single)
            _default_finestra_AllineaVetro_valoreUtente = value
        End Set
    End Property

    Private _default_finestra_PuntoInserimento As Integer
    <XmlIgnore()>
    Public Property default_finestra_PuntoInserimento As Integer
        Get
            Return _default_finestra_PuntoInserimento
        End Get
        Set(value As Integer)
            _default_finestra_PuntoInserimento = value
        End Set
    End Property

    ''' <summary>
    ''' Wall colours are held as plain Integers, with no conversion or range check in this class.
    ''' </summary>
    Private _default_parete_coloreEsterno As Integer
    <XmlIgnore()>
    Public Property default_parete_coloreEsterno As Integer
        Get
            Return _default_parete_coloreEsterno
        End Get
        Set(value As Integer)
            _default_parete_coloreEsterno = value
        End Set
    End Property

    Private _default_parete_coloreInterno As Integer
    <XmlIgnore()>
    Public Property default_parete_coloreInterno As Integer
        Get
            Return _default_parete_coloreInterno
        End Get
        Set(value As Integer)
            _default_parete_coloreInterno = value
        End Set
    End Property

    ''' <summary>
    ''' Versione del progetto che serve per vedere se devo inditarizzare tutti gli elementi
    ''' </summary>
    Private _Versione As String
    ''' <summary>
    ''' Stored as XML attribute g2 as a plain string; any comparison between versions is done by the
    ''' code that reads it.
    ''' </summary>
    <XmlAttribute("g2")>
    Public Property Versione() As String
        Get
            Return _Versione
        End Get
        Set(value As String)
            _Versione = value
        End Set
    End Property

#End Region

#Region "Contabilizzazione"
    ''' <summary>
    ''' Written with the full namespace path so that it resolves to the Contabilizzazione collection
    ''' type.
    ''' </summary>
    Private _Edifici As TERMOLOG.Archivi.Contabilizzazione.Edifici
    <XmlArray("g3")>
    <XmlArrayItem("g")>
    Public Property Edifici() As TERMOLOG.Archivi.Contabilizzazione.Edifici
        Get
            Return _Edifici
        End Get
        Set(value As TERMOLOG.Archivi.Contabilizzazione.Edifici)
            _Edifici = value
        End Set
    End Property
#End Region

#Region "Impianti"
    ''' <summary>
    ''' Units of the building; several read-only totals below loop over it, and For Each on a
    ''' Nothing collection throws.
    ''' </summary>
    Private _UnitàImmobiliari As clCollezioneUnitàImmobiliari
    <XmlArray("g5")>
    <XmlArrayItem("g")>
    Public Property UnitàImmobiliari() As clCollezioneUnitàImmobiliari
        Get
            Return _UnitàImmobiliari
        End Get
        Set(value As clCollezioneUnitàImmobiliari)
            _UnitàImmobiliari = value
        End Set
    End Property

    ''' <summary>
    ''' Returns a new empty list when there are no units, otherwise a new list of the units whose
    ''' Dati_Aggiuntivi flag InterventoSuperBonus is True. The list is rebuilt on each call, so
    ''' adding to or removing from it leaves UnitàImmobiliari unchanged, though the items are the
    ''' same unit objects.
    ''' </summary>
    Public ReadOnly Property UnitàImmobiliariSuperbonus As List(Of UnitàImmobiliare)
        Get
            ' The Nothing test comes first so that OrElse never reads Count on a missing
            ' collection.
            If UnitàImmobiliari Is Nothing OrElse UnitàImmobiliari.Count = 0 Then Return New List(Of UnitàImmobiliare)
            ' Every unit must have a non-Nothing Dati_Aggiuntivi here, because the filter reads it
            ' without checking.
            Return UnitàImmobiliari.Where(Function(x) x.Dati_Aggiuntivi.InterventoSuperBonus).ToList
        End Get
    End Property

    ''' <summary>
    ''' Counts the pertinences of Superbonus units by subtracting the number of those units from the
    ''' combined total. Example: two Superbonus units with Pertinenze 1 and 2 give a total of
    ''' (1+1)+(1+2)=5, minus 2 units, so the result is 3. The Superbonus filter runs twice per call.
    ''' </summary>
    Public ReadOnly Property NrPertinenze As Integer
        Get
            Return NrUnitàImmobiliariPerSuperbonus - UnitàImmobiliariSuperbonus.Count
        End Get
    End Property

    ''' <summary>
    ''' Each Superbonus unit counts once for itself plus its Pertinenze. With no Superbonus units
    ''' the loop does not run and the result is 0.
    ''' </summary>
    Public ReadOnly Property NrUnitàImmobiliariPerSuperbonus As Integer
        Get
            Dim totUnità As Integer = 0
            For Each unità In UnitàImmobiliariSuperbonus
                totUnità += (1 + unità.Dati_Aggiuntivi.Pertinenze)
            Next
            Return totUnità
        End Get
    End Property



    ''' <summary>
    ''' Plant-system collections, stored as arrays g6, g7 and g8, each holding g items.
    ''' </summary>
    Private _SistemiImpiantistici_H As cl_Collezione_SistemaImpiantistico_H
    <XmlArray("g6")>
    <XmlArrayItem("g")>
    Public Property SistemiImpiantistici_H() As cl_Collezione_SistemaImpiantistico_H
        Get
            Return _SistemiImpiantistici_H
        End Get
        Set(value As cl_Collezione_SistemaImpiantistico_H)
            _SistemiImpiantistici_H = value
        End Set
    End Property
    Private _SistemiImpiantistici_W As cl_Collezione_SistemaImpiantistico_W
    <XmlArray("g7")>
    <XmlArrayItem("g")>
    Public Property SistemiImpiantistici_W() As cl_Collezione_SistemaImpiantistico_W
        Get
            Return _SistemiImpiantistici_W
        End Get
        Set(value As cl_Collezione_SistemaImpiantistico_W)
            _SistemiImpiantistici_W = value
        End Set
    End Property
    Private _SistemiImpiantistici_C As cl_Collezione_SistemaImpiantistico_C
    <XmlArray("g8")>
    <XmlArrayItem("g")>
    Public Property SistemiImpiantistici_C() As cl_Collezione_SistemaImpiantistico_C
        Get
            Return _SistemiImpiantistici_C
        End Get
        Set(value As cl_Collezione_SistemaImpiantistico_C)
            _SistemiImpiantistici_C = value
        End Set
    End Property

    ''' <summary>
    ''' The plant-element collections from here to AmbientiIlluminazione follow one pattern: a
    ''' field-backed property stored as array gN with g items, numbered g9 to g15 in order.
    ''' </summary>
    Private _CentraliTermiche As cl_CollezioneCentraleTermica
    <XmlArray("g9")>
    <XmlArrayItem("g")>
    Public Property CentraliTermiche As cl_CollezioneCentraleTermica
        Get
            Return _CentraliTermiche
        End Get
        Set(value As cl_CollezioneCentraleTermica)
            _CentraliTermiche = value
        End Set
    End Property
    Private _SolariTermici As cl_CollezioneSolareTermico
    <XmlArray("g10")>
    <XmlArrayItem("g")>
    Public Property SolariTermici As cl_CollezioneSolareTermico
        Get
            Return _SolariTermici
        End Get
        Set(value As cl_CollezioneSolareTermico)
            _SolariTermici = value
        End Set
    End Property
    Private _MiniEolici As cl_CollezioneMiniEolico
    <XmlArray("g11")>
    <XmlArrayItem("g")>
    Public Property MiniEolici As cl_CollezioneMiniEolico
        Get
            Return _MiniEolici
        End Get
        Set(value As cl_CollezioneMiniEolico)
            _MiniEolici = value
        End Set
    End Property
    Private _SolariFotovoltaici As cl_CollezioneSolareFotovoltaico
    <XmlArray("g12")>
    <XmlArrayItem("g")>
    Public Property SolariFotovoltaici As cl_CollezioneSolareFotovoltaico
        Get
            Return _SolariFotovoltaici
        End Get
        Set(value As cl_CollezioneSolareFotovoltaico)
            _SolariFotovoltaici = value
        End Set
    End Property

    Private _Accumuli As cl_CollezioneAccumulo
    <XmlArray("g13")>
    <XmlArrayItem("g")>
    Public Property Accumuli As cl_CollezioneAccumulo

        Get
            Return _Accumuli
        End Get
        Set(value As cl_CollezioneAccumulo)
            _Accumuli = value
        End Set
    End Property
    Private _UTA As cl_CollezioneUTA
    <XmlArray("g14")>
    <XmlArrayItem("g")>
    Public Property UTA As cl_CollezioneUTA
        Get
            Return _UTA
        End Get
        Set(value As cl_CollezioneUTA)
            _UTA = value
        End Set
    End Property

    Private _AmbientiIlluminazione As cl_CollezioneAmbienteIlluminazione
    <XmlArray("g15")>
    <XmlArrayItem("g")>
    Public Property AmbientiIlluminazione As cl_CollezioneAmbienteIlluminazione

        Get
            Return _AmbientiIlluminazione
        End Get
        Set(value As cl_CollezioneAmbienteIlluminazione)
            _AmbientiIlluminazione = value
        End Set
    End Property

    ''' <summary>
    ''' Collezione delle tubazioni per 
    ''' l'acqua calda e il riscaldamento
    ''' </summary>
    Private _Tubazioni_ACQUA_Terziario_H As clCollezioneTubazioni

    ''' <summary>
    ''' Both tertiary water pipe collections share the clCollezioneTubazioni type and differ only in
    ''' their field and XML name, g16 or g17.
    ''' </summary>
    <XmlArray("g16")>
    <XmlArrayItem("g")>
    Public Property Tubazioni_ACQUA_Terziario_H() As clCollezioneTubazioni
        Get
            Return _Tubazioni_ACQUA_Terziario_H
        End Get
        Set(value As clCollezioneTubazioni)
            _Tubazioni_ACQUA_Terziario_H = value
        End Set
    End Property

    Private _Tubazioni_ACQUA_Terziario_C As clCollezioneTubazioni

    <XmlArray("g17")>
    <XmlArrayItem("g")>
    Public Property Tubazioni_ACQUA_Terziario_C() As clCollezioneTubazioni
        Get
            Return _Tubazioni_ACQUA_Terziario_C
        End Get
        Set(value As clCollezioneTubazioni)
            _Tubazioni_ACQUA_Terziario_C = value
        End Set
    End Property


    ''' <summary>
    ''' The secondary user-side pipes run from g18 to g22. The water ones use clCollezioneTubazioni
    ''' and the air ones use clCollezioneTubazioni_Aria, so the two kinds cannot be swapped without
    ''' a type change.
    ''' </summary>
    Private _Tubazioni_ACQUA_Utenza_Secondario_H As clCollezioneTubazioni

    <XmlArray("g18")>
    <XmlArrayItem("g")>
    Public Property Tubazioni_ACQUA_Utenza_Secondario_H() As clCollezioneTubazioni
        Get
            Return _Tubazioni_ACQUA_Utenza_Secondario_H
        End Get
        Set(value As clCollezioneTubazioni)
            _Tubazioni_ACQUA_Utenza_Secondario_H = value
        End Set
    End Property


    Private _Tubazioni_ARIA_Utenza_Secondario_H As clCollezioneTubazioni_Aria

    <XmlArray("g19")>
    <XmlArrayItem("g")>
    Public Property Tubazioni_ARIA_Utenza_Secondario_H() As clCollezioneTubazioni_Aria
        Get
            Return _Tubazioni_ARIA_Utenza_Secondario_H
        End Get
        Set(value As clCollezioneTubazioni_Aria)
            _Tubazioni_ARIA_Utenza_Secondario_H = value
        End Set
    End Property


    Private _Tubazioni_ACQUA_Utenza_Secondario_W As clCollezioneTubazioni

    <XmlArray("g20")>
    <XmlArrayItem("g")>
    Public Property Tubazioni_ACQUA_Utenza_Secondario_W() As clCollezioneTubazioni
        Get
            Return _Tubazioni_ACQUA_Utenza_Secondario_W
        End Get
        Set(value As clCollezioneTubazioni)
            _Tubazioni_ACQUA_Utenza_Secondario_W = value
        End Set
    End Property


    Private _Tubazioni_ACQUA_Utenza_Secondario_C As clCollezioneTubazioni

    <XmlArray("g21")>
    <XmlArrayItem("g")>
    Public Property Tubazioni_ACQUA_Utenza_Secondario_C() As clCollezioneTubazioni
        Get
            Return _Tubazioni_ACQUA_Utenza_Secondario_C
        End Get
        Set(value As clCollezioneTubazioni)
            _Tubazioni_ACQUA_Utenza_Secondario_C = value
        End Set
    End Property


    Private _Tubazioni_ARIA_Utenza_Secondario_C As clCollezioneTubazioni_Aria

    <XmlArray("g22")>
    <XmlArrayItem("g")>
    Public Property Tubazioni_ARIA_Utenza_Secondario_C() As clCollezioneTubazioni_Aria
        Get
            Return _Tubazioni_ARIA_Utenza_Secondario_C
        End Get
        Set(value As clCollezioneTubazioni_Aria)
            _Tubazioni_ARIA_Utenza_Secondario_C = value
        End Set
    End Property

#End Region

#Region "Livelli"
    ''' <summary>
    ''' Se scelto questo pulsante, viene disegnato il piano superiore, in modo 
    ''' da poter disegnare o disegnare assi in corrispondenza dello stesso.
    ''' </summary>
    Private _DisegnaLivelloSuperiore As Boolean
    ''' <summary>
    ''' Stored as XML attribute g23; the Livelli region carries drawing switches next to the levels
    ''' data.
    ''' </summary>
    <XmlAttribute("g23")>
    Public Property DisegnaLivelloSuperiore() As Boolean
        Get
            Return _DisegnaLivelloSuperiore
        End Get
        Set(value As Boolean)
            _DisegnaLivelloSuperiore = value
        End Set
    End Property

    ''' <summary>
    ''' Companion switch to DisegnaLivelloSuperiore, stored as attribute g24; the two flags are
    ''' independent.
    ''' </summary>
    Private _DisegnaLivelloPrecedente As Boolean
    <XmlAttribute("g24")>
    Public Property DisegnaLivelloPrecedente() As Boolean
        Get
            Return _DisegnaLivelloPrecedente
        End Get
        Set(value As Boolean)
            _DisegnaLivelloPrecedente = value
        End Set
    End Property


    ''' <summary>
    ''' Levels of the building. HaStrutture and HaLocali index into it by position and read Count
    ''' first, so it must be non-Nothing when they run.
    ''' </summary>
    Private _Livelli As Livelli
    <XmlArray("g25")>
    <XmlArrayItem("g")>
    Public Property Livelli() As Livelli
        Get
            Return _Livelli
        End Get
        Set(value As Livelli)
            _Livelli = value
        End Set
    End Property

    ''' <summary>
    ''' Has no XML mapping attribute, unlike the collections above.
    ''' </summary>
    Private _GruppiLocali As List(Of gruppoLocali)
    Public Property GruppiLocali As List(Of gruppoLocali)
        Get
            Return _GruppiLocali
        End Get
        Set(value As List(Of gruppoLocali))
            _GruppiLocali = value
        End Set
    End Property
#End Region

#Region "Proprietà Varie3"

    Private _QuoteLibere As Boolean
    <XmlAttribute("g26")>
    Public Property QuoteLibere As Boolean
        Get
            Return _QuoteLibere
        End Get
        Set(value As Boolean)
            _QuoteLibere = value
        End Set
    End Property


#End Region

#Region "Categoria Ambienti"
    ''' <summary>
    ''' Rendimenti Consip
    ''' </summary>
    Private _RendimentiConsip As clRendimentiConsip
    ''' <summary>
    ''' Rendimenti Consip
    ''' </summary>
    <XmlElement("g27")>
    Public Property RendimentiConsip() As clRendimentiConsip
        Get
            Return _RendimentiConsip
        End Get
        Set(value As clRendimentiConsip)
            _RendimentiConsip = value
        End Set
    End Property

    ''' <summary>
    ''' List of Locale objects held directly on the building, with no XML mapping attribute.
    ''' </summary>
    Private _Locali As List(Of Locale)
    Public Property Locali() As List(Of Locale)
        Get
            Return _Locali
        End Get
        Set(value As List(Of Locale))
            _Locali = value
        End Set
    End Property
    ''' <summary>
    ''' Plain integer code for the category of spaces; no range is enforced here.
    ''' </summary>
    Private _CatAmbienti As Integer
    Public Property CatAmbienti() As Integer
        Get
            Return _CatAmbienti
        End Get
        Set(value As Integer)
            _CatAmbienti = value
        End Set
    End Property
#End Region

#Region "Proprietà Varie2"

    Private _Note As String
    Public Property Note() As String
        Get
            Return _Note
        End Get
        Set(value As String)
            _Note = value
        End Set
    End Property

    ''' <summary>
    ''' The five Anagrafica-typed properties below (client, owner, studio, designer, works director)
    ''' are separate fields, so setting one does not change the others.
    ''' </summary>
    Private _Committente As Anagrafica
    Public Property Committente() As Anagrafica
        Get
            Return _Committente
        End Get
        Set(value As Anagrafica)
            _Committente = value
        End Set
    End Property

    Private _Proprietà As Anagrafica
    Public Property Proprietà() As Anagrafica
        Get
            Return _Proprietà
        End Get
        Set(value As Anagrafica)
            _Proprietà = value
        End Set
    End Property

    Private _Studio As Anagrafica
    Public Property Studio() As Anagrafica
        Get
            Return _Studio
        End Get
        Set(value As Anagrafica)
            _Studio = value
        End Set
    End Property

    Private _Progettista As Anagrafica
    Public Property Progettista() As Anagrafica
        Get
            Return _Progettista
        End Get
        Set(value As Anagrafica)
            _Progettista = value
        End Set
    End Property

    Private _DirettoreLavori As Anagrafica
    Public Property DirettoreLavori() As Anagrafica
        Get
            Return _DirettoreLavori
        End Get
        Set(value As Anagrafica)
            _DirettoreLavori = value
        End Set
    End Property

    Private _NomeProgetto As String
    Public Property NomeProgetto() As String
        Get
            Return _NomeProgetto
        End Get
        Set(value As String)
            _NomeProgetto = value
        End Set
    End Property

    Private _TipoEdificio As String
    Public Property TipoEdificio() As String
        Get
            Return _TipoEdificio
        End Get
        Set(value As String)
            _TipoEdificio = value
        End Set
    End Property

    Private _TipoIntervento As String
    Public Property TipoIntervento() As String
        Get
            Return _TipoIntervento
        End Get
        Set(value As String)
            _TipoIntervento = value
        End Set
    End Property
#End Region

#Region "Immagine, Anagrafiche Immagini"
    ''' <summary>
    ''' Returns the people record for an id, loading it on first use. On a cache miss it creates a
    ''' clAnagrafica, fills it through RetrieveFromDbSqlce, and stores it in pAnagrafiche, so later
    ''' calls for the same id return the same instance without another load. Example: reading
    ''' Anagrafica(5) twice loads once and gives one shared object.
    ''' </summary>
    Public ReadOnly Property Anagrafica(id As Integer) As clAnagrafica
        Get
            If Not Me.pAnagrafiche.ContainsKey(id) Then
                Dim cliente As New clAnagrafica()
                ' The second argument is True only for id 0, so that id is loaded with the
                ' opposite flag from every other id.
                cliente.RetrieveFromDbSqlce(id, (id = 0))
                Me.pAnagrafiche.Add(id, cliente)
            End If

            ' Reads through the dictionary after the add, so a fresh load and a cache hit return
            ' the object the same way.
            Return Me.pAnagrafiche(id)
        End Get
    End Property

    ''' <summary>
    ''' Reloads every cached record on its existing instance, with the same id = 0 flag rule used by
    ''' Anagrafica. Ids that were never requested are not loaded, and no entries are added or
    ''' removed.
    ''' </summary>
    Public Sub RicaricaAnagrafiche()
        For Each valore As clAnagrafica In Me.pAnagrafiche.Values
            valore.RetrieveFromDbSqlce(valore.ID, (valore.ID = 0))
        Next
    End Sub

    ''' <summary>
    ''' Image reference kept as a plain string; this class does not check it.
    ''' </summary>
    Private _Immagine As String
    Public Property Immagine() As String
        Get
            Return _Immagine
        End Get
        Set(value As String)
            _Immagine = value
        End Set
    End Property
#End Region

#Region "Verifiche che ci siano strutture o locali"

    ''' <summary>
    ''' True as soon as any level holds at least one structure, so the scan stops at the first
    ''' non-empty level. With zero levels the loop does not run and the result is False.
    ''' </summary>
    Public ReadOnly Property HaStrutture As Boolean
        Get
            For i As Integer = 0 To Livelli.Count - 1
                If Livelli(i).Strutture.Count > 0 Then
                    Return True
                End If
            Next

            Return False
        End Get

    End Property

    ''' <summary>
    ''' True when any level holds a structure whose IsLocale or IsLocaleNon reports True. Levels
    ''' with no structures are skipped before the Any scan. Structures of other kinds alone, or no
    ''' levels at all, give False.
    ''' </summary>
    Public ReadOnly Property HaLocali As Boolean
        Get
            For i As Integer = 0 To Livelli.Count - 1
                If Livelli(i).Strutture.Count > 0 Then
                    'controllo che ci siano locali 
                    If Livelli(i).Strutture.Any(Function(p) p.IsLocale OrElse p.IsLocaleNon()) Then
                        Return True
                    End If
                End If
            Next

            Return False

        End Get
    End Property
#End Region

#Region "Dati di Progetto"

    ''' <summary>
    ''' Project-data flag stored as a plain Boolean, with no link to the other flags in this region.
    ''' </summary>
    Private _Legge10_chkCasoComma1Punto5_3Allegato1 As Boolean
    Public Property Legge10_chkCasoComma1Punto5_3Allegato1() As Boolean
        Get
            Return _Legge10_chkCasoComma1Punto5_3Allegato1
        End Get
        Set(value As Boolean)
            _Legge10_chkCasoComma1Punto5_3Allegato1 = value
        End Set
    End Property

#Region "DIAGNOSI"


    ''' <summary>
    ''' The diagnosis flag and the string below are independent fields, so setting the flag does not
    ''' fill or clear the text.
    ''' </summary>
    Private _Legge10_chkEseguitaDiagnosiEnergeticaRichiesta As Boolean
    Public Property Legge10_chkEseguitaDiagnosiEnergeticaRichiesta() As Boolean
        Get
            Return _Legge10_chkEseguitaDiagnosiEnergeticaRichiesta
        End Get
        Set(value As Boolean)
            _Legge10_chkEseguitaDiagnosiEnergeticaRichiesta = value
        End Set
    End Property

    Private _Legge90_DiagnosiEnergeticaRichiesta As String
    Public Property Legge90_DiagnosiEnergeticaRichiesta() As String
        Get
            Return _Legge90_DiagnosiEnergeticaRichiesta
        End Get
        Set(value As String)
            _Legge90_DiagnosiEnergeticaRichiesta = value
        End Set
    End Property

#End Region

#End Region


#Region "Prescrizioni"


    ''' <summary>
    ''' Prescrizioni del progetto da inserire eventualmente nella relazione
    ''' </summary>
    Private _Prescrizioni As Prescrizioni
    ''' <summary>
    ''' Project prescriptions object, held by reference with no XML mapping attribute.
    ''' </summary>
    Public Property Prescrizioni() As Prescrizioni
        Get
            Return _Prescrizioni
        End Get
        Set(value As Prescrizioni)
            _Prescrizioni = value
        End Set
    End Property

#End Region

#Region "vedi solo questo edificio"
    ''' <summary>
    ''' Declared with Dim, which at class level is Private, so it is reached only through the GUID
    ''' property.
    ''' </summary>
    Dim _GUID As String
    Public Property GUID() As String
        Get
            Return Me._GUID
        End Get
        Set(value As String)
            Me._GUID = value
        End Set
    End Property

#End Region


#Region "GQ"

    ''' <summary>
    ''' Plain integer with no range check, so zero or negative values are stored as given.
    ''' </summary>
    Private _NumeroPersone As Integer
    Public Property NumeroPersone() As Integer
        Get
            Return _NumeroPersone
        End Get
        Set(value As Integer)
            _NumeroPersone = value
        End Set
    End Property


#End Region

#Region "3D"
#Region "Funzioni per sapere se ci sono strutture a cui manca il sistema impiantistico"

    ''' <summary>
    ''' True only when every unit reports ACS as absent. The first unit that returns False ends the
    ''' loop with False. An empty unit collection gives True, and a Nothing collection throws in For
    ''' Each.
    ''' </summary>
    ReadOnly Property ACSassente(progettoCorrente As clProgetto) As Boolean
        Get
            For Each unità As UnitàImmobiliare In UnitàImmobiliari
                If unità.ACSassente(progettoCorrente) = False Then Return False
            Next
            Return True
        End Get
    End Property
    ''' <summary>
    ''' Same all-units rule as ACSassente, applied through each unit's ILLAssente.
    ''' </summary>
    ReadOnly Property ILLassente(progettoCorrente As clProgetto) As Boolean
        Get
            For Each unità As UnitàImmobiliare In UnitàImmobiliari
                If unità.ILLAssente(progettoCorrente) = False Then Return False
            Next
            Return True
        End Get
    End Property
    ''' <summary>
    ''' Same all-units rule, but the building passed in is handed on to each unit's TRAAssente along
    ''' with the project.
    ''' </summary>
    ReadOnly Property TRAassente(edifico As Edificio, progettoCorrente As clProgetto) As Boolean
        Get
            For Each unità As UnitàImmobiliare In UnitàImmobiliari
                If unità.TRAAssente(edifico, progettoCorrente) = False Then Return False
            Next
            Return True
        End Get
    End Property

#End Region

#Region "Volumi lordi e superfici lorde 2013"

    ''' <summary>
    ''' Ratio of Superficie_2013 to VolumeLordo_H_2013, the heating volume and not the cooling one.
    ''' Example: 300 of surface over 1000 of volume gives 0.3. This is Double division, so a zero
    ''' volume gives Infinity, or NaN when the surface is also zero, instead of an exception.
    ''' </summary>
    ReadOnly Property SsuV_2013() As Double
        Get
            Return Superficie_2013 / VolumeLordo_H_2013
        End Get
    End Property

    ''' <summary>
    ''' Sums each unit's heating gross volume on every call. With no units the result is 0, which
    ''' SsuV_2013 then divides by.
    ''' </summary>
    ReadOnly Property VolumeLordo_H_2013() As Double
        Get
            Dim volume As Double = 0
            For Each unitàImm In UnitàImmobiliari
                volume += unitàImm.VolumeLordo_H_2013
            Next
            Return volume

        End Get
    End Property

    ''' <summary>
    ''' Cooling counterpart of VolumeLordo_H_2013, built the same way; SsuV_2013 does not use it.
    ''' </summary>
    ReadOnly Property VolumeLordo_C_2013() As Double
        Get
            Dim volume As Double = 0
            For Each unitàImm In UnitàImmobiliari
                volume += unitàImm.VolumeLordo_C_2013
            Next
            Return volume

        End Get
    End Property
    ''' <summary>
    ''' Sum over all units, unlike Superficie_2013Superbonus, which counts only Superbonus units.
    ''' </summary>
    ReadOnly Property Superficie_2013() As Double
        Get
            Dim Superficie As Double = 0
            For Each unitàImm In UnitàImmobiliari
                Superficie += unitàImm.Superficie_2013
            Next
            Return Superficie
        End Get
    End Property
    ''' <summary>
    ''' Counts only the units returned by UnitàImmobiliariSuperbonus. Their pertinences add no
    ''' surface here, so this can be less than Superficie_2013 and is 0 when no unit is flagged.
    ''' </summary>
    ReadOnly Property Superficie_2013Superbonus() As Double
        Get
            Dim Superficie As Double = 0
            For Each unitàImm In UnitàImmobiliariSuperbonus
                Superficie += unitàImm.Superficie_2013
            Next
            Return Superficie

        End Get
    End Property


#End Region

#Region "Proprietà delle strutture"

    ''' <summary>
    ''' Flag stored on its own; the SsuV_2013 calculation above does not read it.
    ''' </summary>
    Private _SVAuto_2013 As Boolean

    Public Property SVAuto_2013() As Boolean
        Get
            Return _SVAuto_2013
        End Get
        Set(value As Boolean)
            _SVAuto_2013 = value
        End Set
    End Property
    ''' <summary>
    ''' Squadratura object held by reference, with no XML mapping attribute.
    ''' </summary>
    Private _Squadratura As Squadratura
    Public Property Squadratura() As Squadratura
        Get
            Return _Squadratura
        End Get
        Set(value As Squadratura)
            _Squadratura = value
        End Set
    End Property


    Private _AggettiAutomatici As Boolean
    ''' <summary>
    ''' Le strutture vengono render su disegnate in modo tale da evidenziare se hanno un aggetto in pianta
    ''' </summary>
    Public Property AggettiAutomatici() As Boolean
        Get
            Return _AggettiAutomatici
        End Get
        Set(value As Boolean)
            _AggettiAutomatici = value
        End Set
    End Property
    ''' <summary>
    ''' Separate switch from AggettiAutomatici; neither property reads or changes the other.
    ''' </summary>
    Private _AggettiAutomatici_CopertureAggettanti As Boolean
    ''' <summary>
    ''' Le strutture vengono render-dis-egnate in modo tale da evidenziare se hanno un aggetto in pianta
    ''' </summary>
    Public Property AggettiAutomatici_CopertureAggettanti() As Boolean
        Get
            Return _AggettiAutomatici_CopertureAggettanti
        End Get
        Set(value As Boolean)
            _AggettiAutomatici_CopertureAggettanti = value
        End Set
    End Property

#End Region

#Region "Proprietà del Sistema impiantistico"

    ''' <summary>
    ''' Three independent centralisation flags for heating, hot water and cooling; setting one does
    ''' not affect the others.
    ''' </summary>
    Private _CENTRALIZZATO_Riscaldamento As Boolean
    Public Property CENTRALIZZATO_Riscaldamento() As Boolean
        Get
            Return _CENTRALIZZATO_Riscaldamento
        End Get
        Set(value As Boolean)
            _CENTRALIZZATO_Riscaldamento = value
        End Set
    End Property

    Private _CENTRALIZZATO_ACS As Boolean
    Public Property CENTRALIZZATO_ACS() As Boolean
        Get
            Return _CENTRALIZZATO_ACS
        End Get
        Set(value As Boolean)
            _CENTRALIZZATO_ACS = value
        End Set
    End Property

    Private _CENTRALIZZATO_Raffrescamento As Boolean
    Public Property CENTRALIZZATO_Raffrescamento() As Boolean
        Get
            Return _CENTRALIZZATO_Raffrescamento
        End Get
        Set(value As Boolean)
            _CENTRALIZZATO_Raffrescamento = value
        End Set
    End Property
#End Region
#End Region

#Region "Proprietà generali"
    ''' <summary>
    ''' Auto-implemented, unlike its neighbours, so it has no explicit backing field declared in
    ''' this class.
    ''' </summary>
    Public Property Descrizione() As String

    ''' <summary>
    ''' City object held by reference with no XML mapping attribute.
    ''' </summary>
    Private _Città As Città
    Public Property Città() As Città
        Get
            Return _Città
        End Get
        Set(value As Città)
            _Città = value
        End Set
    End Property
    Private _Layers As Layers
    Public Property Layers() As Layers
        Get
            Return _Layers
        End Get
        Set(value As Layers)
            _Layers = value
        End Set
    End Property

    ''' <summary>
    ''' Consumption data held by reference; nothing in this class reads it.
    ''' </summary>
    Private _Consumi As clConsumi
    Public Property Consumi() As clConsumi
        Get
            Return _Consumi
        End Get
        Set(value As clConsumi)
            _Consumi = value
        End Set
    End Property

#End Region

#Region "STAMPA"
    ''' <summary>
    ''' Each chapter's flag is found by its position, so inserting an entry in the middle shifts
    ''' every later flag onto the wrong chapter.
    ''' </summary>
    Private _Stampa_Capitoli As List(Of Boolean)
    ''' <remarks>indica se devo stampare lo 0.Frontespizio,1.PianoCasa,2.1_IT,3.2_CE,4.3_S,5. il 6.Pacchetto 
    ''' 7.Ponti termici 8..Sistemi Impiantistici.  8.bis Raccomandazione - 9. 6_LC, 10. 7_C_LL - 11. ClimaInEstate- 12.Stazione meteo</remarks>
    Public Property Stampa_Capitoli() As List(Of Boolean)
        Get
            Return _Stampa_Capitoli
        End Get
        Set(value As List(Of Boolean))
            _Stampa_Capitoli = value
        End Set
    End Property
    ''' <summary>
    ''' List of file names held by reference; this class places no rule on its length or order.
    ''' </summary>
    Private _Stampa_NomiFile As List(Of String)
    ''' <summary>
    ''' M Modello  di word
    ''' E Elementi inseriti
    ''' P Progetto import
    ''' PEb Progetto elementi inseriti
    ''' </summary>
    Public Property Stampa_NomiFile() As List(Of String)
        Get
            Return _Stampa_NomiFile
        End Get
        Set(value As List(Of String))
            _Stampa_NomiFile = value
        End Set
    End Property
#End Region

#Region "Sottotitolo della Relazione"
    ''' <summary>
    ''' Subtitle text kept as a plain string with no XML mapping attribute.
    ''' </summary>
    Private _SottoTitolo As String
    Public Property SottoTitolo As String
        Get
            Return _SottoTitolo
        End Get
        Set(value As String)
            _SottoTitolo = value
        End Set
    End Property
#End Region
End Class
End Namespace
