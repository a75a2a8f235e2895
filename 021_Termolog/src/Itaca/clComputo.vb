Imports System.Windows.Forms
Imports Termolog.Archivi
Imports Termolog.Archivi.Elementi.Materiale

Namespace Itaca
<Serializable>
Partial Public Class clComputo
    Inherits List(Of clVoce)
    Implements Xml.Serialization.IXmlSerializable
    Private nomeDB As String
    Private cnn As Data.SqlServerCe.SqlCeConnection
    Private p_Cc As Archivi.Glaser.CondizioniAlContorno


    Public Event ProcessataUnaStruttura() 'evento che notifica che è stata processata l'ulltima struttura ---> l'applicazione principale invoca l'evento che riprende tutti i dati processati e con elaborazioni successive crea gli oggetti grafici

#Region "PROPRIETA'"
#Region "PROPRIETA' PUBBLICHE"

#Region "SEMIBASE DI DISPERSIONE"
    Public Property SSEnzaCondensa() As Double
    Public Property SRiuso() As Double
    Public Property VolumeRinnovabile() As Double
    Public Property VolumeRiciclato() As Double
    Public Property SuperficieSoloEsterno() As Double
    Public Property Superficie() As Double
    Public Property VolumeOPacheTrasparenti() As Double
#End Region

    Public ReadOnly Property VociComputo() As Dictionary(Of String, clVoceComputo)
    Public ReadOnly Property VociTipologia() As Dictionary(Of String, Object)

#Region "AREE PER REGOLA SEMIBASE"
    Public Property Area_ParetiPerimetraliVerticali() As Double
    Public Property Area_ParetiInterneVerticali() As Double
    Public Property Area_RivestimentiFacciateEsterne() As Double
    Public Property Area_Solai() As Double
    Public Property Area_CopertureEsterne() As Double
    Public Property Area_StruttureElevazione() As Double
    Public Property Area_PavimentazioneInterna() As Double
#End Region

    ''' <summary>
    ''' Sorted by id, so every loop over the opaque items runs in ascending id order.
    ''' </summary>
    Public ReadOnly Property Dizionario_Opache() As SortedDictionary(Of Integer, clVoce)
    Public ReadOnly Property Dizionario_Finestre() As Dictionary(Of Integer, clVoce)
    Public ReadOnly Property Dizionario_Precalcolate() As Dictionary(Of Integer, clVoce)
    Public ReadOnly Property Dizionario_Telai() As Dictionary(Of Integer, clVoce)

    Public ReadOnly Property Dizionario_Categorie() As SortedDictionary(Of CATEGORIA_CAM, clVoce)
    ''' <summary>
    ''' This is a cache of elements read from the database, keyed by id, so that each structure is
    ''' read only once per instance.
    ''' </summary>
    Private DizionarioDB_Opache As SortedDictionary(Of Integer, Archivi.Elementi.Opaca)
    Private DizionarioDB_Finestre As Dictionary(Of Integer, Archivi.Elementi.Finestra)
    Private DizionarioDB_Pavimento As Dictionary(Of Integer, Archivi.Elementi.Pavimento)
    Private DizionarioDB_Precalcolate As Dictionary(Of Integer, Archivi.Elementi.Precalcolata)
    Public ReadOnly Property Dizionario_Strutture() As Dictionary(Of String, clNumQta)

    Public Property CollezioneDispersioni As Edificio.clCollezioneDispersioni_11300


#End Region

#Region "PROPRIETA` DERIVATE"
    ''' <summary>
    ''' <para>Ritorna il peso delle strutture Opache, se non esiste è 0</para>
    ''' </summary>
    Public ReadOnly Property PesoOpache() As Double
        Get
            ' Returns 0 only when both the opaque and the frame dictionaries are missing or empty.
            If (Dizionario_Opache Is Nothing OrElse Dizionario_Opache.Count = 0) AndAlso
                (Dizionario_Telai Is Nothing OrElse Dizionario_Telai.Count = 0) Then
                Return 0
            End If
            Dim retVal As Double = 0
            For Each v As clVoce In Dizionario_Opache.Values
                retVal += v.PesoRound
            Next
            For Each v As clVoce In Dizionario_Telai.Values
                retVal += v.PesoRound
            Next
            Return retVal
        End Get
    End Property
    ''' <summary>
    ''' <para>Ritorna il peso delle strutture Opache Riciclate, se non esiste è 0</para>
    ''' </summary>
    ''' <param name="soloNonStrutturali">True: aggiunge soltanto le strutture che NON sono strutturali</param>
    Default Public ReadOnly Property PesoRiciclatoOpache(soloNonStrutturali As Boolean) As Double
        Get
            ' Returns 0 only when both the opaque and the frame dictionaries are missing or empty.
            If (Dizionario_Opache Is Nothing OrElse Dizionario_Opache.Count = 0) AndAlso
               (Dizionario_Telai Is Nothing OrElse Dizionario_Telai.Count = 0) Then
                Return 0
            End If
            Dim retVal As Double = 0
            For Each v As clVoce In Dizionario_Opache.Values
                'se soloNonStrutturali allora salta quelle strutturali 
                If soloNonStrutturali AndAlso v.Strutturale Then Continue For
                'v.PesoRiciclatoRound conta per ogni voce il peso riciclato riclabile e il peso riciclato non riciclabile solo se è NON strutturale=>se Strutturale allora è 0
                retVal += v.PesoRiciclatoRound
            Next
            For Each v As clVoce In Dizionario_Telai.Values
                'se soloNonStrutturali allora salta quelle strutturali 
                If soloNonStrutturali AndAlso v.Strutturale Then Continue For
                'v.PesoRiciclatoRound conta per ogni voce il peso riciclato riclabile e il peso riciclato non riciclabile solo se è NON strutturale=>se Strutturale allora è 0
                retVal += v.PesoRiciclatoRound
            Next
            Return retVal
        End Get
    End Property
    ''' <summary>
    ''' <para>Ritorna il peso delle strutture Opache Riciclabili, se non esiste è 0</para>
    ''' </summary>
    ''' <param name="soloNonStrutturali">True: aggiunge soltanto le strutture che NON sono strutturali</param>
    Public ReadOnly Property PesoOpacheSeRiciclabile(soloNonStrutturali As Boolean) As Double
        Get
            ' Returns 0 only when both the opaque and the frame dictionaries are missing or empty.
            If (Dizionario_Opache Is Nothing OrElse Dizionario_Opache.Count = 0) AndAlso
              (Dizionario_Telai Is Nothing OrElse Dizionario_Telai.Count = 0) Then
                Return 0
            End If
            Dim retVal As Double = 0
            For Each v As clVoce In Dizionario_Opache.Values
                'se soloNonStrutturali allora salta quelle strutturali
                If soloNonStrutturali AndAlso v.Strutturale Then Continue For
                'v.PesoRiciclabileRound conta per ogni voce anche quella non riciclabile=> per tota questo se c'è una voce non strutturale NON riciclabile compte nel suo peso totale serve in tabula per calcolare il peso delle strutture riciclabile
                retVal += v.PesoRiciclabileRound
            Next
            For Each v As clVoce In Dizionario_Telai.Values
                'se soloNonStrutturali allora salta quelle strutturali
                If soloNonStrutturali AndAlso v.Strutturale Then Continue For
                'v.PesoRiciclabileRound conta per ogni voce anche quella non riciclabile=> per tota questo se c'è una voce non strutturale NON riciclabile compte nel suo peso totale serve in tabula per calcolare il peso delle strutture riciclabile
                retVal += v.PesoRiciclabileRound
            Next
            Return retVal
        End Get
    End Property
    ''' <summary>
    ''' Always returns a new list, empty when nothing matches. Opaque items come first in ascending
    ''' id order, because that dictionary is sorted, and frame items follow.
    ''' </summary>
    Public ReadOnly Property OpachePerCategoria(categoria As CATEGORIA_CAM) As List(Of clVoce)
        Get
            Dim retVal As New List(Of clVoce)
            If Dizionario_Opache IsNot Nothing AndAlso Dizionario_Opache.Count > 0 Then
                retVal.AddRange(Dizionario_Opache.Values.Where(Function(v) v.Categoria = categoria))
            End If
            If Dizionario_Telai IsNot Nothing AndAlso Dizionario_Telai.Count > 0 Then
                retVal.AddRange(Dizionario_Telai.Values.Where(Function(v) v.Categoria = categoria))
            End If
            Return retVal
        End Get
    End Property
#End Region
#End Region
    ''' <summary>
    ''' XmlSerializer needs a public parameterless constructor; this one falls back to the default
    ''' database file and no dispersions.
    ''' </summary>
    Public Sub New()
        Me.New(String.Empty, Nothing)
    End Sub

    ''' <summary>
    ''' An empty or missing nomeDB falls back to ClGlobal.File_DB. The constructor does not call
    ''' Init, so the dictionaries stay Nothing until Init runs.
    ''' </summary>
    Public Sub New(Optional ByVal nomeDB As String = "", Optional ByVal dispersioni As Edificio.clCollezioneDispersioni_11300 = Nothing)
        Me.nomeDB = nomeDB
        If String.IsNullOrEmpty(nomeDB) Then Me.nomeDB = Archivi.ClGlobal.File_DB
        CollezioneDispersioni = dispersioni
    End Sub

    ''' <summary>
    ''' Totals and areas are reset to zero, but dictionaries are created only when Nothing, so
    ''' entries already loaded stay and are not cleared.
    ''' </summary>
    Private Sub Init()
        SSEnzaCondensa = 0
        SRiuso = 0
        VolumeRinnovabile = 0
        VolumeRiciclato = 0
        SuperficieSoloEsterno = 0
        Superficie = 0
        VolumeOPacheTrasparenti = 0
        If VociComputo Is Nothing Then _VociComputo = New Dictionary(Of String, clVoceComputo)
        If VociTipologia Is Nothing Then _VociTipologia = New Dictionary(Of String, Object)

        Area_ParetiPerimetraliVerticali = 0
        Area_ParetiInterneVerticali = 0
        Area_RivestimentiFacciateEsterne = 0
        Area_Solai = 0
        Area_CopertureEsterne = 0
        Area_StruttureElevazione = 0
        Area_PavimentazioneInterna = 0

        If Dizionario_Opache Is Nothing Then _Dizionario_Opache = New SortedDictionary(Of Integer, clVoce)
        If Dizionario_Finestre Is Nothing Then _Dizionario_Finestre = New Dictionary(Of Integer, clVoce)
        If Dizionario_Precalcolate Is Nothing Then _Dizionario_Precalcolate = New Dictionary(Of Integer, clVoce)
        If Dizionario_Telai Is Nothing Then _Dizionario_Telai = New Dictionary(Of Integer, clVoce)

        If Dizionario_Categorie Is Nothing Then _Dizionario_Categorie = New SortedDictionary(Of CATEGORIA_CAM, clVoce)
        If DizionarioDB_Opache Is Nothing Then DizionarioDB_Opache = New SortedDictionary(Of Integer, Archivi.Elementi.Opaca)
        If DizionarioDB_Finestre Is Nothing Then DizionarioDB_Finestre = New Dictionary(Of Integer, Archivi.Elementi.Finestra)
        If DizionarioDB_Pavimento Is Nothing Then DizionarioDB_Pavimento = New Dictionary(Of Integer, Archivi.Elementi.Pavimento)
        If DizionarioDB_Precalcolate Is Nothing Then DizionarioDB_Precalcolate = New Dictionary(Of Integer, Archivi.Elementi.Precalcolata)
        If Dizionario_Strutture Is Nothing Then _Dizionario_Strutture = New Dictionary(Of String, clNumQta)
        ' The connection is opened only here, when no dispersion collection was given to the
        ' constructor; otherwise cnn is left as it is.
        If CollezioneDispersioni Is Nothing Then
            clHelperDBSqlCE.ApriConnessione(cnn, nomeDB, False)
            CollezioneDispersioni = New Edificio.clCollezioneDispersioni_11300(ClGlobal.prog, ClGlobal.folderTemp)
            CollezioneDispersioni.RetrieveFromDB_TutteLeDispersioniDiZonaRiscaldata(0, cnn)
        End If
        ' The boundary conditions of the municipality are loaded once per instance; later calls to
        ' Init reuse them.
        If p_Cc Is Nothing Then
            p_Cc = New Archivi.Glaser.CondizioniAlContorno
            p_Cc.CaricaDatiComune(ClGlobal.prog.istanzaComune)
        End If
    End Sub
#Region "RICOSTRUZIONE DEI SINGOLI ELEMTI DAL DB"
#Region "METODI ELEMENTO DAL DATABASE"
    ''' <summary>
    ''' { Configura le variabili predefinite}
    ''' <para><paramref name="Tipo">Dichiara la riferimento .Tipo della struttura HOMER</paramref>.</para>
    ''' </summary>
    Private Function IncorporaOpaca(id As Integer, ByRef Tipo As String, ByRef disposizione As String) As Archivi.Elementi.Opaca
        ' On Error Resume Next is active. A read that finds no row (Id left at 0) is neither cached
        ' nor returned, and if an error hits the ToLower lines, Tipo and disposizione keep
        ' whatever the caller passed in.
        On Error Resume Next
        Dim retVal As Archivi.Elementi.Opaca
        'se la strutturale opaca dovesse appartenere all'ANIDROIDE EQUIVALENTE tra tante allora si verifica che nel dizionario allDBopache sia già indidcizzata se no la legge dal DB se sì la prende dal dizionario
        If DizionarioDB_Opache.ContainsKey(id) Then
            retVal = DizionarioDB_Opache.Item(id)
        Else
            retVal = New Archivi.Elementi.Opaca(Nothing, Archivi.ClGlobal.folderTemp)
            retVal.RetrieveFromId(nomeDB, id, False, cnn)
            If retVal.Id = 0 Then Return Nothing
            DizionarioDB_Opache.Add(id, retVal)
        End If
        ' Tipo and disposizione come back lowercased, so callers must compare them against
        ' lowercase text.
        Tipo = retVal.Tipo.ToLower
        disposizione = retVal.Disposizione.ToLower
        Return retVal
    End Function
    ''' <summary>
    ''' { Configura le variabili predefinite}
    ''' <para><paramref name="Tipo">Dichiara la riferimento .Tipo della struttura HOMER</paramref>.</para>
    ''' </summary>
    Private Function IncorporaOpaca(nome As String, ByRef Tipo As String, ByRef disposizione As String) As Archivi.Elementi.Opaca
        On Error Resume Next
        Dim retVal As Archivi.Elementi.Opaca = Nothing
        ' This is a linear scan of the cache that stops at the first element with the same Nome,
        ' so if two cached elements share a name, the one met first in id order wins.
        For Each o As Archivi.Elementi.Opaca In DizionarioDB_Opache.Values
            If o.Nome = nome Then
                retVal = o
                Exit For
            End If
        Next
        'se la strutturale opaca dovesse appartenere all'ANIDROIDE EQUIVALENTE tra tante allora si verifica che nel dizionario allDBopache sia già indidcizzata se no la legge dal DB se sì la prende dal dizionario
        If retVal Is Nothing Then
            retVal = New Archivi.Elementi.Opaca(Nothing, Archivi.ClGlobal.folderTemp)
            retVal.RetrieveFromDescrizione(nomeDB, nome, False, cnn)
            If retVal.Id = 0 Then Return Nothing
            ' The key is the Id read from the database, not the name. If that Id is already
            ' cached, Add raises an error that On Error Resume Next swallows, and the new object
            ' is returned but not cached.
            DizionarioDB_Opache.Add(retVal.Id, retVal)
        End If
        Tipo = retVal.Tipo.ToLower
        disposizione = retVal.Disposizione.ToLower
        Return retVal
    End Function
    ''' <summary>
    ''' { Configura le variabili predefinite}
    ''' <para><paramref name="Tipo">Dichiara la riferimento .Tipo della struttura HOMER</paramref>.</para>
    ''' </summary>
    Private Function IncorporaPrecalcolata(id As Integer, ByRef Tipo As String, ByRef disposizione As String) As Archivi.Elementi.Precalcolata
        On Error Resume Next
        Dim retVal As Archivi.Elementi.Precalcolata
        'se l'opaca dovesse appartenere all'ANIDROIDE EQUIVALENTE tra tante allora si verifica che nel dizionario allDBprecalcolate sia già indidcizzata se no la legge dal DB se sì la prende dal dizionario
        If DizionarioDB_Precalcolate.ContainsKey(id) Then
            retVal = DizionarioDB_Precalcolate.Item(id)
        Else
            retVal = New Archivi.Elementi.Precalcolata(Nothing, Archivi.ClGlobal.folderTemp)
            retVal.RetrieveFromId(nomeDB, id, cnn)
            DizionarioDB_Precalcolate.Add(id, retVal)
        End If
        ' Unlike the opaque overload, Tipo here is the numeric value of the enum as text: a Tipo
        ' whose value is 3 gives "3", not a lowercase name.
        Tipo = CStr(CInt(retVal.Tipo))
        disposizione = CStr(retVal.Disposizione)
        Return retVal
    End Function
    ''' <summary>
    ''' { Configura le variabili predefinite}
    ''' </summary>
    Private Function IncorporaFinestra(id As Integer) As Archivi.Elementi.Finestra
        On Error Resume Next
        Dim retVal As Archivi.Elementi.Finestra
        'se la finestra dovesse appartenere all'ANIDROIDE EQUIVALENTE tra tante allora si verifica che nel dizionario allDBfinestre sia già indidcizzata se no la legge dal DB se sì la prende dal dizionario
        If DizionarioDB_Finestre.ContainsKey(id) Then
            retVal = DizionarioDB_Finestre.Item(id)
        Else
            ' Unlike the other element types, a window also receives nomeDB in its constructor.
            retVal = New Archivi.Elementi.Finestra(nomeDB, Nothing, ClGlobal.folderTemp)
            retVal.RetrieveFromId(nomeDB, id, cnn)
            DizionarioDB_Finestre.Add(id, retVal)
        End If
        Return retVal
    End Function
    ''' <summary>
    ''' { Configura le variabili predefinite}
    ''' </summary>
    Private Function IncorporaPavimento(id As Integer) As Archivi.Elementi.Pavimento
        On Error Resume Next
        Dim retVal As Archivi.Elementi.Pavimento
        If DizionarioDB_Pavimento.ContainsKey(id) Then
            retVal = DizionarioDB_Pavimento.Item(id)
        Else
            retVal = New Archivi.Elementi.Pavimento(Nothing, ClGlobal.folderTemp)
            ' A floor is read through the connection only, without nomeDB.
            retVal.RetrieveFromId(id, cnn)
            If retVal.Id = 0 Then Return Nothing
            DizionarioDB_Pavimento.Add(id, retVal)
        End If
        Return retVal
    End Function

#End Region
#End Region

End Class
End Namespace
