' Defines the common base for plant and archive objects such as pipes, radiators, valves and
' manifolds. Each object carries a kind code, drawing and calculation sub-objects, a GUID and its
' pressure-loss coefficients. ReadXml and WriteXml turn that state into a flat run of XML elements
' in one fixed order, so the two methods must change together. Clone makes a deep copy by running
' the object through a BinaryFormatter, and the is* properties answer kind tests from TipoOggetto.
Imports System.Xml.Serialization

<Serializable()> Public Class clClasseBase
    Implements ICloneable, IXmlSerializable

#Region "Enumeratori"



    ''' <summary>
    ''' METODO_DIRETTO is 0 and METODO_PORTATE_NOMINALI is 1. The aliases below hold the same
    ''' numbers, so comparing against either name gives the same result.
    ''' </summary>
    Public Enum E_METODO_CALCOLO_PERDITE
        METODO_DIRETTO
        METODO_PORTATE_NOMINALI
        ' the plant archives' names (both read the Csi coefficients)
        Csi = METODO_DIRETTO
        CRAMER = METODO_DIRETTO
    End Enum

    ''' <summary>
    ''' Members without a value number on from COLLETTORE = 0, which makes DIMENSIONI 24. Every
    ''' alias has the number of the kind it names, so TipoOggetto = tubi is true for any TUBO
    ''' object. The alias name cannot be recovered after saving, because WriteXml stores only the
    ''' number.
    ''' </summary>
    Public Enum E_TIPO_OGGETTO
        COLLETTORE

        GENERATORE

        PANNELLO

        RADIATORE

        TUBO

        VALVOLADETENTORE

        ADDUZIONE

        CURVA

        MONTANTE

        T

        COLLEGA

        PROVIENE

        RUBINETTO

        VALVOLA

        PAVIMENTO

        VENTILCONVETTORI

        RIPARTITORI

        VALVOLETERMOSTATICHE

        PANNELLO_NEW
        POMPA
        VASO_ESPANSIONE
        TUBO_GENERATORE
        SCARICO_LIQUIDO
        SCARICO_ARIA
        DIMENSIONI
        ' the plant program's names for the kinds above
        TuboImpianto = TUBO
        tubi = TUBO
        collettori = COLLETTORE
        curve = CURVA
        tee = T
        rubinetti = RUBINETTO
        valvole = VALVOLA
        radiatori = RADIATORE
        Rad = RADIATORE
        control_radiatore = RADIATORE
        pannelli = PANNELLO
        PannelloRadiante = PANNELLO
        control_Pannello = PANNELLO
        VENTILCONVETTORE = VENTILCONVETTORI
        control_ventilconvettore = VENTILCONVETTORI
        ripartitoreCalore = RIPARTITORI
        termostatica = VALVOLETERMOSTATICHE
        detentore = VALVOLADETENTORE
    ' named by part 016 (IG)
    caldaia = 25
    centrale = 26
    CIRCUITO = 27
    COLLEGA_VERTICALE = 28
    COMPONENTE_TERMICO = 29
    CORPO_CURVA = 30
    CORPO_SCALDANTE = 31
    enuPannello = 36
    ESPANSIONE = 37
    Finestra = 38
    GIUNTO = 39
    Gruppo = 40
    illuminazione = 41
    INT_ALIS = 42
    OGG_COLLEGA = 43
    OGG_COLLETTORE = 44
    OGG_GENERATORE = 45
    OGG_PANNELLO = 46
    OGG_PROVIENE = 47
    OGG_RADIATORE = 48
    OGG_TUBO = 49
    OGG_VENTILCONVETTORE = 50
    ''' <summary>
    ''' This alias has GENERATORE's value, 1, so an object tagged with it also reports isGeneratore
    ''' as True.
    ''' </summary>
    OGGETTO_TIPO_GENERATORE = GENERATORE
    pannello_fv = 52
    PANNELLO_RADIANTE = 53
    PANNELLO_SOPRAFINESTRA = 54
    piede = 55
    PONTE = 56
    Porta = 57
    Provienedaaltrocircuito = 58
    Punto = 59
    RADIANTE = 60
    Radiator = RADIATORE
    RADIATORE_TERMOVALVOLA = 62
    serbatoio = 63
    SONDA_TERMICA = 64
    TERMINALE = 65
    TERMINALE_TUBO = 66
    Terna = 67
    TO_COLLEGA = 68
    TO_CURVA = 69
    TO_PROVIENE = 70
    TO_RUBINETTO = 71
    TO_T = 72
    TO_VALVOLA = 73
    TO_VENTILCONVETTORE_DINAMICO = 74
    TUBAZIONI_ADDUZIONE = 75
    Tubo_sanitario_ricircolo = 76
    UTA_VentilConvettore = 77
    VALVOLA_3_VIE_MAN = 78
    VALVOLA_4_VIE = 79
    VALVOLA_4_VIE_MAN = 80
    VALVOLA_4_VIE_ZONA1 = 81
    VALVOLA_4_VIE_ZONA1_MAN = 82
    VALVOLA_4_VIE_ZONA2 = 83
    VALVOLA_4_ZONE = 84
    VALVOLA_INTERCETTAZIONE_LINEA_ADDUZIONE = 85
    VALVOLA_MISCELATRICE = 86
    VALVOLA_SHUNT = 87
    VALVOLA_TERMOSTATICA_YLOR = 88
    ValvoleDetentori = 89
    VENTILCONV = 90
    VUOTO = 91
    VUOTO_STRUMENTALE = 92
    End Enum
    ''' <summary>
    ''' E_NULLO is 0, which is also the default of a new Bollino. E_ROSSO through E_ERROR take 1 to
    ''' 5 implicitly.
    ''' </summary>
    Public Enum E_BOLLINO
        E_NULLO = 0
        E_ROSSO
        E_BLU
        E_VERDE
        E_WARN
        E_ERROR
        ' named by part 016 (IG)
        Bollino_Contatore = 6
        Bollino_Mandata = 7
        Bollino_Ritorno = 8
        No_Bollino = 9
    End Enum
#End Region
    ''' <summary>
    ''' Utilizzato per piccolo pulsantino nella risorsa
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Virtuale As Boolean
    ''' <summary>
    ''' Utilizzato dalle risorse per associare una descrizione
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Descrizione As String = ""
    ''' <summary>
    ''' Aggiunge o meno un piccolo segnalino accanto all'oggetto    
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Bollino As E_BOLLINO

    ''' <summary>
    ''' Classe in cui si hanno informazioni su posizione nel disegno dell'elemento, lunghezza etc
    ''' </summary>
    ''' <remarks></remarks>
    Public Property istanzaDisegno As New clClasseBaseDisegno

    ''' <summary>
    ''' Classe in cui si hanno informazioni su posizione nel disegno dell'elemento, lunghezza etc
    ''' </summary>
    ''' <remarks></remarks>
    Public Property istanzaDisegnoTesto As New clClasseBaseDisegno
    ''' <summary>
    ''' Classe contenente le informazioni sui parametri per il calcolo della perdita di carico
    ''' </summary>
    ''' <remarks></remarks>
    Public Property istanzaCalcolo As New clClasseBasecalcolo

    ''' <summary>
    ''' ReadXml and WriteXml never read or write this instance, so it survives Clone but not an XML
    ''' round trip.
    ''' </summary>
    Public Property istanzaComputo As New clClasseBasecomputo


    Public Property Capitolato As String = ""

    Public Property DataModifica As Date
    Public Property Note As String = ""
    Public Property Autore As String = ""
    Public Property Protetto As Boolean
    Public Property Cloud As Boolean


    ''' <summary>
    ''' Mostra da dove è stata ricavata questa risorsa
    ''' </summary>
    ''' <remarks></remarks>
    Public Property RicavatoDa As String = ""

    ''' <summary>
    ''' Mostra il programma che l'impianto 
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Programma As String = ""

    Public Property Immagine As String = ""
    ''' <summary>
    ''' Csi, kv001 and CsiRitorno are saved with Str and read back with Val. Both use a period as
    ''' the decimal sign whatever the machine's culture, so 0.5 reads back as 0.5.
    ''' </summary>
    Public Property Csi() As Double
    Public Property kv001 As Double
    Public Property CsiRitorno As Double
    Public Property MetodoDiCalcolo() As E_METODO_CALCOLO_PERDITE
    Public Property codice As String = ""
    Public Property Selezionato As Boolean
    ''' <summary>
    ''' Every is* property below compares only this value, so changing it changes the kind the
    ''' object reports.
    ''' </summary>
    Public Property TipoOggetto As E_TIPO_OGGETTO
    Public Property pathDB As String
    Public Property idDB As Long
    Public Property Materiale As String = ""
    Public Property Visibile As Boolean
    Public Property Bloccato As Boolean
    Public Property Preferito As Boolean

    ''' <summary>
    ''' The constructor gives each new object a fresh value. ReadXml replaces it with the saved one,
    ''' and Clone copies it unchanged.
    ''' </summary>
    Public Property GUID As String = ""
    Public Property Percorso As String = ""

    Public Property Costo As Single

#Region "Proprietà di guida in Runtime sul Tipo oggetto"
    Public ReadOnly Property isGeneratore As Boolean
        Get
            isGeneratore = Me.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.GENERATORE
        End Get
    End Property
    Public ReadOnly Property isCollega As Boolean
        Get
            isCollega = Me.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.COLLEGA
        End Get
    End Property
    Public ReadOnly Property isProviene As Boolean
        Get
            isProviene = Me.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.PROVIENE
        End Get
    End Property
    Public ReadOnly Property isCollettore As Boolean
        Get
            isCollettore = Me.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.COLLETTORE
        End Get
    End Property
    Public ReadOnly Property isRadiatore As Boolean
        Get
            isRadiatore = Me.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.RADIATORE
        End Get
    End Property

    Public ReadOnly Property isVentilConvettore As Boolean
        Get
            isVentilConvettore = Me.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORI
        End Get
    End Property


    Public ReadOnly Property isPannello As Boolean
        Get
            isPannello = Me.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.PANNELLO
        End Get
    End Property
    Public ReadOnly Property isAdduzione As Boolean
        Get
            isAdduzione = Me.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.ADDUZIONE
        End Get
    End Property
    ''' <summary>
    ''' Only RADIATORE, PANNELLO and VENTILCONVETTORI count as terminals, along with their aliases
    ''' because those have the same numbers. PANNELLO_NEW is not a terminal here.
    ''' </summary>
    Public ReadOnly Property isTerminale As Boolean
        Get
            isTerminale = Me.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.RADIATORE OrElse Me.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.PANNELLO OrElse Me.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.VENTILCONVETTORI
        End Get
    End Property
    Public ReadOnly Property isTubo As Boolean
        Get
            isTubo = Me.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.TUBO
        End Get
    End Property
    Public ReadOnly Property isCurva As Boolean
        Get
            isCurva = Me.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.CURVA
        End Get
    End Property
    Public ReadOnly Property isUnaValvola As Boolean
        Get
            isUnaValvola = Me.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.VALVOLA
        End Get
    End Property
    Public ReadOnly Property isRubinetto As Boolean
        Get
            isRubinetto = Me.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.RUBINETTO
        End Get
    End Property
    Public ReadOnly Property isT As Boolean
        Get
            isT = Me.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.T
        End Get
    End Property
#End Region

#Region "Ereditarietà"

    ''' <summary>
    ''' BinaryFormatter does not run this constructor, so a clone keeps the source object's GUID
    ''' instead of getting a new one.
    ''' </summary>
    Public Sub New()
        Me.GUID = System.Guid.NewGuid.ToString
        Me.Capitolato = ""
        Me.Csi = 0
        Me.CsiRitorno = 0
        Me.MetodoDiCalcolo = clClasseBase.E_METODO_CALCOLO_PERDITE.METODO_DIRETTO

    End Sub

    Public Overrides Function ToString() As String
        On Error Resume Next

        ' A Link of -1 means the drawing is not connected. For example, codice "R1" with nomeLink
        ' "C2" and Link 5 gives "R1 connesso a C2 (5)". IIf evaluates both branches, so the
        ' String.Format call always runs.
        ToString = Me.codice & IIf(Me.istanzaDisegno.Link = -1, " (non connesso)", String.Format(" connesso a {0} ({1})", Me.istanzaDisegno.nomeLink, Me.istanzaDisegno.Link.ToString))
    End Function


#End Region

#Region "Xml Schema Generator"

    Public Overridable Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Elements are consumed strictly in the order WriteXml emits them. Optional ones are checked
    ''' by reader.Name so that shorter, older documents still load. On Error Resume Next skips a
    ''' statement whose conversion fails and leaves that property unchanged.
    ''' </summary>
    Public Overridable Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        ' The element holds the enum's number, and the implicit string-to-enum conversion turns it
        ' back into a kind.
        Me.TipoOggetto = reader.ReadElementString("TipoOggetto")
        Me.idDB = reader.ReadElementString("Id")
        ' When a Text element is present, its content is read only to move past it and is then
        ' dropped.
        If reader.Name = "Text" Then
            Dim T = reader.ReadElementString("Text")
        End If
        Me.GUID = reader.ReadElementString("GUID")
        Me.Bloccato = reader.ReadElementString("Bloccato")
        Me.Visibile = reader.ReadElementString("Visibile")
        Me.Materiale = reader.ReadElementString("Materiale")
        ' When Selezionato, Costo or Codice is absent, the property keeps whatever it already
        ' held. Csi, kv001, CsiRitorno, Metodo and des are reset to defaults instead.
        If reader.Name = "Selezionato" Then
            Me.Selezionato = reader.ReadElementString("Selezionato")
        End If
        If reader.Name = "Costo" Then
            Me.Costo = reader.ReadElementString("Costo")
        End If
        If reader.Name = "Codice" Then
            Me.codice = reader.ReadElementString("Codice")
        End If
        If reader.Name = "Csi" Then
            Me.Csi = Val(reader.ReadElementString("Csi"))
        Else
            Me.Csi = 0
        End If
        If reader.Name = "kv001" Then
            Me.kv001 = Val(reader.ReadElementString("kv001"))
        Else
            Me.kv001 = 0
        End If
        If reader.Name = "CsiRitorno" Then
            Me.CsiRitorno = Val(reader.ReadElementString("CsiRitorno"))
        Else
            Me.CsiRitorno = 0
        End If
        ' A missing Metodo falls back to METODO_DIRETTO, the same default the constructor sets.
        If reader.Name = "Metodo" Then
            Me.MetodoDiCalcolo = reader.ReadElementString("Metodo")
        Else
            Me.MetodoDiCalcolo = clClasseBase.E_METODO_CALCOLO_PERDITE.METODO_DIRETTO
        End If
        ' Calcolo is expected to follow Disegno directly and is read only inside this branch. A
        ' Calcolo element without a preceding Disegno is not consumed here.
        If reader.Name = "Disegno" Then


            reader.ReadStartElement("Disegno")
            Me.istanzaDisegno.ReadXml(reader)
            reader.ReadEndElement()
            reader.ReadStartElement("Calcolo")
            Me.istanzaCalcolo.ReadXml(reader)
            reader.ReadEndElement()


        End If
        If reader.Name = "Preferito" Then
            Me.Preferito = reader.ReadElementString("Preferito")
        End If
        If reader.Name = "Percorso" Then
            Me.Percorso = reader.ReadElementString("Percorso")
        End If
        ' The description is stored under the short name des. If that element is missing,
        ' Descrizione becomes an empty string rather than keeping its old value.
        If reader.Name = "des" Then
            Me.Descrizione = reader.ReadElementString("des")
        Else
            Me.Descrizione = ""
        End If
    End Sub

    ''' <summary>
    ''' Every element is written unconditionally, so ReadXml's optional checks always find the
    ''' element when the output comes from this method.
    ''' </summary>
    Public Overridable Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        ' VB converts the enum to its number as a string, for example "4" for TUBO.
        writer.WriteElementString("TipoOggetto", Me.TipoOggetto)
        writer.WriteElementString("Id", Me.idDB)
        writer.WriteElementString("GUID", Me.GUID)
            writer.WriteElementString("Bloccato", Me.Bloccato)
            writer.WriteElementString("Visibile", Me.Visibile)
            writer.WriteElementString("Materiale", Me.Materiale)
            writer.WriteElementString("Selezionato", Me.Selezionato)
            writer.WriteElementString("Costo", Me.Costo)
            writer.WriteElementString("Codice", Me.codice)
            ' Str puts a leading space before non-negative numbers. Val ignores it when ReadXml
            ' reads the value back.
            writer.WriteElementString("Csi", Str(Me.Csi))
            writer.WriteElementString("kv001", Str(Me.kv001))
            writer.WriteElementString("CsiRitorno", Str(Me.CsiRitorno))
            writer.WriteElementString("Metodo", Me.MetodoDiCalcolo)
            ' The drawing and calculation objects write their own child elements inside these
            ' wrappers. ReadXml unwraps them in the same order.
            writer.WriteStartElement("Disegno")
            Me.istanzaDisegno.WriteXml(writer)
            writer.WriteEndElement()
            writer.WriteStartElement("Calcolo")
            Me.istanzaCalcolo.WriteXml(writer)
            writer.WriteEndElement()
            writer.WriteElementString("Preferito", Me.Preferito)
            writer.WriteElementString("Percorso", Me.Percorso)
            writer.WriteElementString("des", Me.Descrizione)
    End Sub

    ''' <summary>
    ''' Serializing and then deserializing copies every serializable field, including the nested
    ''' istanza objects, so the copy shares no references with the source. If serialization fails,
    ''' the skipped assignment leaves Clone as Nothing.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim ms As New IO.MemoryStream
        Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
        bf.Serialize(ms, Me)
        ' The stream must be rewound to the start, because Serialize leaves the position at the
        ' end and Deserialize would otherwise find no data.
        ms.Seek(0, IO.SeekOrigin.Begin)
        Clone = bf.Deserialize(ms)
        ms.Close()
    End Function


#End Region

End Class
