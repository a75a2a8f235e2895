' Supplies two kinds of project data for the partial class clProgetto. Shared lookup properties
' map each E_TIPO_TERRENO member to three numeric soil values, and five dictionaries are created
' lazily on first read. Serialized settings are stored as XML attributes with short "dbN" names,
' headed by Decreto, DecretoUltimoCalcolo and DecretoUltimaVerifica. Read-only flags compare those
' settings against fixed enum members, and date flags compare DataDIA against fixed dates.
' TipoDocumento builds a label from TipoIntervento_Legge90 and the superbonus flags.
Imports TERMOLOG.Archivi.Archivio
Imports System.Xml.Serialization
Imports TERMOLOG.Servizi


Partial Public Class clProgetto

    ''' <summary>
    ''' Shared, so it needs no project instance. It returns a fixed value per soil type, and any
    ''' E_TIPO_TERRENO member without a row falls to Case Else and yields 0. An enum member added
    ''' without a matching row here therefore returns 0 rather than raising an error.
    ''' </summary>
    Public Shared ReadOnly Property ConduttivitàTerreno(ByVal TipoTerreno As E_TIPO_TERRENO) As Single
        Get
            Select Case TipoTerreno
                ' Each literal is a Double narrowed to Single on return. For example, basalt
                ' returns 1.7 stored as the nearest Single, so exact equality tests against 1.7 as
                ' a Double can fail.
                Case E_TIPO_TERRENO.Rocce_magmatiche_o_basalto : Return 1.7
                Case E_TIPO_TERRENO.Rocce_magmatiche_o_diorite : Return 2.5
                Case E_TIPO_TERRENO.Rocce_magmatiche_o_gabbro : Return 2
                Case E_TIPO_TERRENO.Rocce_magmatiche_o_granito : Return 3.2
                Case E_TIPO_TERRENO.Rocce_magmatiche_o_riolite : Return 3.3
                Case E_TIPO_TERRENO.Rocce_metamorfiche_o_gneiss : Return 2.9
                Case E_TIPO_TERRENO.Rocce_metamorfiche_o_marmo : Return 2.5
                Case E_TIPO_TERRENO.Rocce_metamorfiche_o_quarzite : Return 5.5
                Case E_TIPO_TERRENO.Rocce_metamorfiche_o_micascisti : Return 2.2
                Case E_TIPO_TERRENO.Rocce_metamorfiche_o_anfibolite : Return 2.9
                Case E_TIPO_TERRENO.Rocce_sedimentarie_o_arenaria : Return 2.8
                Case E_TIPO_TERRENO.Rocce_sedimentarie_o_calcare : Return 2.7
                Case E_TIPO_TERRENO.Rocce_sedimentarie_o_marna : Return 2.3
                Case E_TIPO_TERRENO.Rocce_sedimentarie_o_argillose_limose : Return 2.2
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_argilla_o_limo_secchi : Return 0.5
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_argilla_o_limo_umidi : Return 1.8
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_ghiaia_secca : Return 0.4
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_ghiaia_umida : Return 1.8
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_depositi_morenici : Return 2.4
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_sabbia_secca : Return 0.4
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_sabbia_umida : Return 2.4
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_torba : Return 0.4
                Case Else
                    Return 0
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Uses the same 22 soil members as ConduttivitàTerreno, so a new soil type must be added to
    ''' all three tables. Peat (torba) at 0.8 is the only entry below 1.9, and unmapped types return
    ''' 0.
    ''' </summary>
    Public Shared ReadOnly Property MassaTerreno(ByVal TipoTerreno As E_TIPO_TERRENO) As Single
        Get
            Select Case TipoTerreno
                Case E_TIPO_TERRENO.Rocce_magmatiche_o_basalto : Return 2.9
                Case E_TIPO_TERRENO.Rocce_magmatiche_o_diorite : Return 2.95
                Case E_TIPO_TERRENO.Rocce_magmatiche_o_gabbro : Return 2.95
                Case E_TIPO_TERRENO.Rocce_magmatiche_o_granito : Return 2.7
                Case E_TIPO_TERRENO.Rocce_magmatiche_o_riolite : Return 2.6
                Case E_TIPO_TERRENO.Rocce_metamorfiche_o_gneiss : Return 2.55
                Case E_TIPO_TERRENO.Rocce_metamorfiche_o_marmo : Return 2.65
                Case E_TIPO_TERRENO.Rocce_metamorfiche_o_quarzite : Return 2.6
                Case E_TIPO_TERRENO.Rocce_metamorfiche_o_micascisti : Return 2.55
                Case E_TIPO_TERRENO.Rocce_metamorfiche_o_anfibolite : Return 2.75
                Case E_TIPO_TERRENO.Rocce_sedimentarie_o_arenaria : Return 2.45
                Case E_TIPO_TERRENO.Rocce_sedimentarie_o_calcare : Return 2.55
                Case E_TIPO_TERRENO.Rocce_sedimentarie_o_marna : Return 2.45
                Case E_TIPO_TERRENO.Rocce_sedimentarie_o_argillose_limose : Return 2.5
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_argilla_o_limo_secchi : Return 1.9
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_argilla_o_limo_umidi : Return 2.1
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_ghiaia_secca : Return 2
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_ghiaia_umida : Return 2.1
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_depositi_morenici : Return 2.05
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_sabbia_secca : Return 2
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_sabbia_umida : Return 2.1
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_torba : Return 0.8
                Case Else
                    Return 0
            End Select
        End Get
    End Property

    ''' <summary>
    ''' These values are whole numbers in the millions, all below 2^24 (16,777,216), so Single
    ''' stores them exactly. For example, 2450000 for basalt comes back unchanged. As in the other
    ''' two tables, unmapped types return 0.
    ''' </summary>
    Public Shared ReadOnly Property CapacitàTerreno(ByVal TipoTerreno As E_TIPO_TERRENO) As Single
        Get
            Select Case TipoTerreno
                Case E_TIPO_TERRENO.Rocce_magmatiche_o_basalto : Return 2450000
                Case E_TIPO_TERRENO.Rocce_magmatiche_o_diorite : Return 2900000
                Case E_TIPO_TERRENO.Rocce_magmatiche_o_gabbro : Return 2600000
                Case E_TIPO_TERRENO.Rocce_magmatiche_o_granito : Return 2550000
                Case E_TIPO_TERRENO.Rocce_magmatiche_o_riolite : Return 2100000
                Case E_TIPO_TERRENO.Rocce_metamorfiche_o_gneiss : Return 2100000
                Case E_TIPO_TERRENO.Rocce_metamorfiche_o_marmo : Return 2000000
                Case E_TIPO_TERRENO.Rocce_metamorfiche_o_quarzite : Return 2100000
                Case E_TIPO_TERRENO.Rocce_metamorfiche_o_micascisti : Return 2300000
                Case E_TIPO_TERRENO.Rocce_metamorfiche_o_anfibolite : Return 2150000
                Case E_TIPO_TERRENO.Rocce_sedimentarie_o_arenaria : Return 2200000
                Case E_TIPO_TERRENO.Rocce_sedimentarie_o_calcare : Return 2250000
                Case E_TIPO_TERRENO.Rocce_sedimentarie_o_marna : Return 2250000
                Case E_TIPO_TERRENO.Rocce_sedimentarie_o_argillose_limose : Return 2250000
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_argilla_o_limo_secchi : Return 1550000
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_argilla_o_limo_umidi : Return 2400000
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_ghiaia_secca : Return 1450000
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_ghiaia_umida : Return 2400000
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_depositi_morenici : Return 2000000
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_sabbia_secca : Return 1450000
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_sabbia_umida : Return 2500000
                Case E_TIPO_TERRENO.Materiale_non_consolidato_o_torba : Return 2150000
                Case Else
                    Return 0
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Creates the backing dictionary on the first read and returns that same instance afterwards.
    ''' Callers can therefore add entries directly without a null check, and those entries stay in
    ''' place across later reads.
    ''' </summary>
    Public ReadOnly Property Dizio_Uso_Opaca As Dictionary(Of Integer, Single)
        Get
            If Dizio_Opaca Is Nothing Then
                Dizio_Opaca = New Dictionary(Of Integer, Single)
            End If
            Return Dizio_Opaca
        End Get
    End Property

    ''' <summary>
    ''' Same lazy-creation pattern as Dizio_Uso_Opaca, applied to its own separate backing
    ''' dictionary.
    ''' </summary>
    Public ReadOnly Property Dizio_Uso_Precal As Dictionary(Of Integer, Single)
        Get
            If Dizio_Precal Is Nothing Then
                Dizio_Precal = New Dictionary(Of Integer, Single)
            End If
            Return Dizio_Precal
        End Get
    End Property

    ''' <summary>
    ''' Same lazy-creation pattern, so the dictionary is never Nothing when read through this
    ''' property.
    ''' </summary>
    Public ReadOnly Property Dizio_Uso_Fin As Dictionary(Of Integer, Single)
        Get
            If Dizio_Fin Is Nothing Then
                Dizio_Fin = New Dictionary(Of Integer, Single)
            End If
            Return Dizio_Fin
        End Get
    End Property

    ''' <summary>
    ''' Same lazy-creation pattern, and each read after the first returns the same instance.
    ''' </summary>
    Public ReadOnly Property Dizio_Uso_Ponte As Dictionary(Of Integer, Single)
        Get
            If Dizio_Ponte Is Nothing Then
                Dizio_Ponte = New Dictionary(Of Integer, Single)
            End If
            Return Dizio_Ponte
        End Get
    End Property


    ''' <summary>
    ''' Same lazy-creation pattern as the four dictionaries above.
    ''' </summary>
    Public ReadOnly Property Dizio_Uso_Terra As Dictionary(Of Integer, Single)
        Get
            If Dizio_Terra Is Nothing Then
                Dizio_Terra = New Dictionary(Of Integer, Single)
            End If
            Return Dizio_Terra
        End Get
    End Property

#Region " DECRETO "


    ''' <summary>
    ''' Attenzione: questa proprietà stabilisce la normativa di calcolo del progetto.
    ''' </summary>
    <XmlAttribute("db1")>
    Public Property Decreto() As clProgetto.eDECRETO

    ''' <summary>
    ''' Stored separately from Decreto so the decree used by the last calculation is remembered even
    ''' after Decreto changes. IsCalcolatoMotoreNaevlarix and IsCalcolatoMotoreCENED2 read only this
    ''' value. Changing any "dbN" attribute name stops existing XML from mapping onto the property.
    ''' </summary>
    <XmlAttribute("db87")>
    Public Property DecretoUltimoCalcolo() As clProgetto.eDECRETO


    ''' <summary>
    ''' Read only by the two IsVerificatoMotore properties, so it can differ from
    ''' DecretoUltimoCalcolo when verification ran under another decree.
    ''' </summary>
    <XmlAttribute("db88")>
    Public Property DecretoUltimaVerifica() As clProgetto.eDECRETO

    ''' <summary>
    ''' No property in this region reads this flag, and IsLombardia depends only on Decreto.
    ''' </summary>
    <XmlAttribute("db89")>
    Public Property DecretoNaevlarixLombardia() As Boolean

    ''' <summary>
    ''' This flag and the four below it test the current Decreto against a single member each. They
    ''' follow Decreto at once, unlike the Calcolato and Verificato flags, which follow the stored
    ''' last-run decrees.
    ''' </summary>
    Public ReadOnly Property IsNaevlarix As Boolean
        Get
            Return Decreto = clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX
        End Get
    End Property

    Public ReadOnly Property IsLombardia As Boolean
        Get
            Return Decreto = clProgetto.eDECRETO.Legge90_LOMBARDIA
        End Get
    End Property

    Public ReadOnly Property IsEmiliaRomagna As Boolean
        Get
            Return Decreto = clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
        End Get
    End Property

    Public ReadOnly Property IsAosta As Boolean
        Get
            Return Decreto = clProgetto.eDECRETO.legge90_VALLE_AOSTA
        End Get
    End Property
    Public ReadOnly Property IsTrento As Boolean
        Get
            Return Decreto = clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
        End Get
    End Property

    ''' <summary>
    ''' True only for Iso52016. None of the engine flags below include Iso52016, so a project last
    ''' calculated under it reports False for both calculation engines.
    ''' </summary>
    Public ReadOnly Property IsDinamicoOrario As Boolean
        Get
            Return Decreto = clProgetto.eDECRETO.Iso52016
        End Get
    End Property

    ''' <summary>
    ''' Groups four decrees as one engine. Legge90_LOMBARDIA is handled separately by
    ''' IsCalcolatoMotoreCENED2, and any other value, such as Iso52016, makes both flags False.
    ''' Adding a decree served by this engine means adding it here and in
    ''' IsVerificatoMotoreNaevlarix.
    ''' </summary>
    Public ReadOnly Property IsCalcolatoMotoreNaevlarix As Boolean
        Get
            Select Case DecretoUltimoCalcolo
                Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                    clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA,
                    clProgetto.eDECRETO.legge90_VALLE_AOSTA,
                    clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' True only for the Lombardia decree, so it never overlaps with IsCalcolatoMotoreNaevlarix.
    ''' </summary>
    Public ReadOnly Property IsCalcolatoMotoreCENED2 As Boolean
        Get
            Return DecretoUltimoCalcolo = clProgetto.eDECRETO.Legge90_LOMBARDIA
        End Get
    End Property

    Public ReadOnly Property IsVerificatoMotoreNaevlarix As Boolean
        Get
            ' This follows the same grouping as IsCalcolatoMotoreNaevlarix but reads
            ' DecretoUltimaVerifica, so calculation and verification can report different
            ' engines.
            Select Case DecretoUltimaVerifica
                Case clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX,
                    clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA,
                    clProgetto.eDECRETO.legge90_VALLE_AOSTA,
                    clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                    Return True
                Case Else
                    Return False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Mirrors IsCalcolatoMotoreCENED2 but reads DecretoUltimaVerifica.
    ''' </summary>
    Public ReadOnly Property IsVerificatoMotoreCENED2 As Boolean
        Get
            Return DecretoUltimaVerifica = clProgetto.eDECRETO.Legge90_LOMBARDIA
        End Get
    End Property

    ''' <summary>
    ''' Marked XmlIgnore, so it is not written to the project file and is False after loading until
    ''' code sets it.
    ''' </summary>
    <XmlIgnore>
    Public Property RegistrateInfoBase_Impianto As Boolean

    <XmlAttribute("db2")>
    Private Property GUIDultimoEIcalcolato As String

    ''' <summary>
    ''' Chooses which superbonus flag TipoDocumento consults: SuperBonus when True,
    ''' SuperBonusProgettista when False.
    ''' </summary>
    <XmlAttribute("db4")>
    Public Property SoloCERTIFICAZIONE() As Boolean

    <XmlAttribute("db5")>
    Private Property MetodoDiCalcolo As clProgetto.METODO_DI_CALCOLO

    <XmlAttribute("db6")>
    Public Property Comune() As String


    <XmlAttribute("db7")>
    Public Property ConcEdil() As String

    <XmlAttribute("db8")>
    Public Property VarianteEdil() As String


    <XmlAttribute("db9")>
    Public Property DIA() As String 'QUESTA PROPRIETA' FA RIFERIMENTO a PROGETTO EDILIZIO

    <XmlAttribute("db10")>
    Public Property DataDIA As Date

    ''' <summary>
    ''' The comparison is strict and includes the time of day. DataDIA on 30 Dec 2020 at midnight
    ''' gives False, but the same day at 10:00 gives True. An unset Date (year 1) gives False.
    ''' </summary>
    Public ReadOnly Property DataDIA_Legge178_2020 As Boolean
        Get
            Return DataDIA > New Date(2020, 12, 30)
        End Get
    End Property

    ''' <summary>
    ''' The comparison is inclusive, so a DataDIA of exactly 15 Apr 2022 at midnight gives True.
    ''' </summary>
    Public ReadOnly Property DataDIA_MiTE As Boolean
        Get
            Return DataDIA >= DataMiTE
        End Get
    End Property
    ''' <summary>
    ''' Returns a new fixed date on each read. It is exposed as a property so other code can show or
    ''' compare the same threshold that DataDIA_MiTE uses.
    ''' </summary>
    Public ReadOnly Property DataMiTE As Date
        Get
            Return New Date(2022, 4, 15)
        End Get
    End Property

    ''' <summary>
    ''' Inclusive comparison against DataCAM2022, so DataDIA on 4 Dec 2022 gives True and 3 Dec 2022
    ''' gives False.
    ''' </summary>
    Public ReadOnly Property DataDIA_CAM2022 As Boolean
        Get
            Return DataDIA >= DataCAM2022
        End Get
    End Property
    Public ReadOnly Property DataCAM2022 As Date
        Get
            Return New Date(2022, 12, 4)
        End Get
    End Property

    ''' <summary>
    ''' Starts from the text clDati gives for TipoIntervento_Legge90 and adds the "Superbonus: "
    ''' prefix only when the flag chosen by SoloCERTIFICAZIONE is True. For example,
    ''' SoloCERTIFICAZIONE False with SuperBonusProgettista True gives "Superbonus: " followed by
    ''' that text, and SuperBonus is ignored in that case.
    ''' </summary>
    Public ReadOnly Property TipoDocumento As String
        Get
            Dim a As String = clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(Me.TipoIntervento_Legge90)
            If Me.SoloCERTIFICAZIONE Then
                If Me.SuperBonus Then
                    a = "Superbonus: " & a
                End If
            Else
                If Me.SuperBonusProgettista Then
                    a = "Superbonus: " & a
                End If
            End If
            Return a
        End Get
    End Property

    ''' <summary>
    ''' The threshold depends on the current Decreto through DataDLgs199. Switching a project to or
    ''' from the Trento decree can therefore flip this flag without any change to DataDIA.
    ''' </summary>
    Public ReadOnly Property DataDIA_DLgs199 As Boolean
        Get
            Return DataDIA >= DataDLgs199
        End Get
    End Property


    ''' <summary>
    ''' Trento uses 1 Oct 2022 and every other decree uses 13 Jun 2022. For example, a DataDIA of 1
    ''' Aug 2022 makes DataDIA_DLgs199 True for a Lombardia project and False for a Trento one.
    ''' </summary>
    Public ReadOnly Property DataDLgs199 As Date
        Get
            Dim a As Date
            If Me.IsTrento Then
                a = New Date(2022, 10, 1)
            Else
                a = New Date(2022, 6, 13)
            End If
            Return a
        End Get
    End Property

    <XmlAttribute("db11")>
    Public Property DataConcEdil As Date

    <XmlAttribute("db12")>
    Public Property DataVarianteEdil As Date

    ''' <summary>
    ''' Anno di costruzione dell'edificio
    ''' </summary>
    <XmlAttribute("db13")>
    Public Property AnnoCostruzione() As Integer


    ''' <summary>
    ''' Intervallo temporale di costruzione dell'edificio
    ''' </summary>
    ' 0=nessun intervallo usa proprietà AnnoCostruzione INT; 1=prima del 1930; 2= 1930-1945; 3= 1946-1960; 4=1961-1976; 5=1977-1992; 6=1993-2006; 7= dopo il 2006
    <XmlAttribute("db14")>
    Public Property AnnoCostruzione_Intervallo() As Integer

    ''' <summary>
    ''' Value 0 falls back to the numeric AnnoCostruzione, so interval 0 with year 1985 gives
    ''' "1985". Any value outside 0 to 7, such as 8 or -1, gives an empty string rather than an
    ''' error.
    ''' </summary>
    Public ReadOnly Property AnnoCostruzione_IntervalloToString As String
        Get
            Select Case AnnoCostruzione_Intervallo
                Case 0
                    Return AnnoCostruzione.ToString
                Case 1
                    Return "Prima del 1930"
                Case 2
                    Return "1930-1945"
                Case 3
                    Return "1946-1960"
                Case 4
                    Return "1961-1976"
                Case 5
                    Return "1977-1992"
                Case 6
                    Return "1993-2006"
                Case 7
                    Return "Dopo il 2006"
                Case Else
                    Return String.Empty
            End Select
        End Get
    End Property

    <XmlAttribute("db15")>
    Public Property DataCreazione() As Date

    <XmlAttribute("db16")>
    Public Property DataUltimaModifica() As Date


    <XmlAttribute("db17")>
    Public Property NCertificato() As String

    <XmlAttribute("db18")>
    Public Property DataRilascioCertificato() As Date

    <XmlAttribute("db19")>
    Public Property DataScadenzaCertificato() As Date


    <XmlAttribute("db20")>
    Public Property Descrizione As String

    <XmlAttribute("db21")>
    Public Property TipologiaCostruttiva() As String


    <XmlAttribute("db22")>
    Public Property Indirizzo() As String

    <XmlAttribute("db23")>
    Public Property NCivico() As String

    ''' <summary>
    ''' Serve a differenziare più progetti che hanno lo stesso indirizzo
    ''' </summary>
    <XmlIgnore()>
    Private Property IdRelazione As Long

    ''' <summary>
    ''' Sono i 6 enum delle tipologie ( solo info / ristrutturaz. importante / demolizione - ricostruzione /ampliamento ristrutt / impianti termici /mista
    ''' </summary>
    <XmlAttribute("db24")>
    Public Property TipoIntervento_Legge192() As Integer


    <XmlAttribute("db25")>
    Public Property MotivoRilascio() As clProgetto.E_MOTIVAZIONE_RILASCIO


    <XmlAttribute("db26")>
    Public Property MotivoRilascio_ALTRO() As String


    <XmlAttribute("db27")>
    Public Property TipoIntervento_Legge90() As clProgetto.E_INTERVENTI_LEGGE90

    <XmlAttribute("db28")>
    Public Property TipoCertificatore() As clProgetto.E_TIPOLOGIA_CERTIFICAZIONE

    ''' <summary>
    ''' Stored independently of DataDIA. Nothing in this region derives it from DataDIA or keeps the
    ''' two in agreement.
    ''' </summary>
    <XmlAttribute("db30")>
    Public Property annoDataDIA() As Integer

    <XmlAttribute("db32")>
    Public Property PrimoLivello_Piemonte As Boolean

    <XmlAttribute("db84")>
    Public Property Manutenzione_Piemonte As Boolean

    <XmlAttribute("db33")>
    Public Property Classificazione As clProgetto.E_CLASSIFICAZIONE

    ''' <summary>
    ''' Paired with permettoSoloAnalitico_CapacitaTermica. The same bool/permettoSolo pairing is
    ''' repeated for zone confinanti, ponti termici and strutture verso terreno.
    ''' </summary>
    <XmlAttribute("db34")>
    Public Property boolAnalitico_CapacitaTermica() As Boolean

    <XmlAttribute("db35")>
    Public Property permettoSoloAnalitico_CapacitaTermica() As Boolean

    'True se analitico false se per legge90
    <XmlAttribute("db36")>
    Public Property boolAnalitico_ZoneConfinanti() As Boolean

    <XmlAttribute("db37")>
    Public Property permettoSoloAnalitico_ZoneConfinanti() As Boolean

    ''' <summary>
    ''' The getter always returns True and the setter discards its value. Assigning False, or
    ''' loading db38 as false, leaves the property True, and saving always writes true.
    ''' </summary>
    <XmlAttribute("db38")>
    Public Property boolAnalitico_PontiTermici() As Boolean
        Get
            Return True
        End Get
        Set(value As Boolean)
        End Set
    End Property

    <XmlAttribute("db39")>
    Public Property permettoSoloAnalitico_PontiTermici() As Boolean

    'True se analitico false se per legge90
    <XmlAttribute("db40")>
    Public Property boolAnalitico_StruttureVersoTerreno() As Boolean

    <XmlAttribute("db41")>
    Public Property permettoSoloAnalitico_StruttureVersoTerreno() As Boolean

    ''' <summary>
    ''' These four building flags are plain stored values. Nothing in this region reads them or
    ''' enforces combinations between them.
    ''' </summary>
    <XmlAttribute("db42")>
    Public Property EdificioPubblico() As Boolean

    <XmlAttribute("db43")>
    Public Property EdificioUsoPubblico() As Boolean

    <XmlAttribute("db44")>
    Public Property EdificioInCentroStorico() As Boolean

    <XmlAttribute("db45")>
    Public Property EdificioEnergiaQuasiZero() As Boolean

    <XmlAttribute("db47")>
    Public Property Immagine() As String

    ''' <summary>
    ''' The four L10 print flags are independent Booleans, each saved under its own attribute. All
    ''' four default to False in a new or loaded project that omits them.
    ''' </summary>
    <XmlAttribute("db48")>
    Public Property L10_stampa_FattTipo2 As Boolean

    <XmlAttribute("db49")>
    Public Property L10_stampa_FattTipo3 As Boolean

    <XmlAttribute("db50")>
    Public Property L10_stampa_FattTipo1 As Boolean

    <XmlAttribute("db51")>
    Public Property L10_stampa_Isolamento As Boolean

#End Region

End Class
