' Declares the shared vocabulary of the IG user control: delegate types that fix the parameter
' lists of its callbacks, the E_MODO interaction modes, a private set of 3D modes, window
' placement options, a private per-window record and the private DXF parameter kinds. None of it
' is executable; the compiler merges it with the other declarations of the partial class IG, so
' every member here is visible anywhere in IG, while the Private ones cannot be reached from
' outside it. E_MODO also appears in a delegate signature, because Cambiato_ModoEventHandler
' carries an E_MODO value. System.Windows.Interop is imported only when DEBUG is not defined, so
' names from that namespace resolve unqualified only in non-DEBUG builds.
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports devDept.Geometry.nurbs
Imports devDept.Eyeshot.Translators
Imports TERMOLOG.Strumenti
Imports devDept.Geometry
Imports System.Windows.Forms
Imports System.Data.SqlServerCe
Imports System.Drawing.Imaging
Imports devDept.Eyeshot.Control
Imports devDept.Eyeshot
Imports TERMOLOG.Archivi
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms.Grid
Imports devDept.Eyeshot.Labels
Imports Syncfusion.Windows.Shared
Imports System.Windows.Forms.DataVisualization.Charting
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports BRALEREX.ConversioniPNG
Imports Newtonsoft.Json
Imports Kaliko.ImageLibrary
Imports RensaTra
Imports DevComponents.DotNetBar

#If DEBUG Then
#Else
Imports System.Windows.Interop
#End If

Namespace TERMOLOG.IG
Partial Public Class IG 'USERCONTROL
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The Add_ delegates use a few signatures: a GUID string alone, or GUID with an Integer idDB
    ''' and a mostraform Boolean, sometimes extended with a locale or wall GUID or a tramezzo flag.
    ''' Any method attached must match the chosen parameter list exactly, in type and order.
    ''' </summary>
    Public Delegate Sub Add_AdduzioneEventHandler(GUID As String, idDB As Integer, mostraform As Boolean)
    ''' <summary>
    ''' Callout and, further down, Immagine take a file name string instead of a GUID.
    ''' </summary>
    Public Delegate Sub Add_CalloutEventHandler(nomefile As String)
    Public Delegate Sub Add_CampoGeotermicoEventHandler(GUID As String)
    Public Delegate Sub Add_CentraleGenerazioneEventHandler(GUID As String)
    Public Delegate Sub Add_CollegaEventHandler(GUID As String, idDB As Integer, mostraform As Boolean)
    Public Delegate Sub Add_CollettoreEventHandler(GUID As String, idDB As Integer, mostraform As Boolean)
    Public Delegate Sub Add_ColonninaEventHandler(GUID As String)
    Public Delegate Sub Add_CopetruraEventHandler(GUID As String, idDB As Integer, mostraform As Boolean)
    Public Delegate Sub Add_CopetruraVetrataEventHandler(GUID As String, idDB As Integer, mostraform As Boolean)
    Public Delegate Sub Add_CurvaEventHandler(GUID As String, idDB As Integer, mostraform As Boolean)
    Public Delegate Sub Add_FinestraEventHandler(GUID As String, idDB As Integer, mostraform As Boolean)
    Public Delegate Sub Add_GeneratoreEventHandler(GUID As String, idDB As Integer, mostraform As Boolean)
    Public Delegate Sub Add_IlluminazioneEventHandler(GUID As String)
    Public Delegate Sub Add_ImmagineEventHandler(nomefile As String)
    Public Delegate Sub Add_LineeEventHandler(GUID As String)
    ''' <summary>
    ''' Locale and ZoneNonRiscaldate pass Area and Altezza as Single values alongside the GUID, with
    ''' no idDB.
    ''' </summary>
    Public Delegate Sub Add_LocaleEventHandler(GUID As String, Area As Single, Altezza As Single)
    ''' <summary>
    ''' Muro and MuroVetrato add a tramezzo Boolean after mostraform, so these handlers take four
    ''' arguments in the order GUID, idDB, mostraform, tramezzo.
    ''' </summary>
    Public Delegate Sub Add_MuroEventHandler(GUID As String, idDB As Integer, mostraform As Boolean, tramezzo As Boolean)
    Public Delegate Sub Add_MuroVetratoEventHandler(GUID As String, idDB As Integer, mostraform As Boolean, tramezzo As Boolean)
    Public Delegate Sub Add_OstacoloEventHandler(GUID As String)
    ''' <summary>
    ''' The argument order differs between families. Pannello, Pannello2, Radiatore and
    ''' VentilConvettore put guidlocale before mostraform, while the photovoltaic, thermal,
    ''' thermal-bridge and Terminale delegates put guidMuro last, after mostraform.
    ''' </summary>
    Public Delegate Sub Add_Pannello2EventHandler(GUID As String, idDB As Integer, guidlocale As String, mostraform As Boolean)
    Public Delegate Sub Add_PannelloEventHandler(GUID As String, idDB As Integer, guidlocale As String, mostraform As Boolean)
    Public Delegate Sub Add_PannelloFotovoltaicoEventHandler(GUID As String, idDB As Integer, mostraform As Boolean, guidMuro As String)
    Public Delegate Sub Add_PannelloTermicoEventHandler(GUID As String, idDB As Integer, mostraform As Boolean, guidMuro As String)
    Public Delegate Sub Add_ParapettoEventHandler(GUID As String)
    Public Delegate Sub Add_PavimentoEventHandler(GUID As String, idDB As Integer, mostraform As Boolean)
    Public Delegate Sub Add_PilastroEventHandler(GUID As String)
    Public Delegate Sub Add_PonteHEventHandler(GUID As String, idDB As Integer, mostraform As Boolean, guidMuro As String)
    Public Delegate Sub Add_PonteVEventHandler(GUID As String, idDB As Integer, mostraform As Boolean, guidMuro As String)
    Public Delegate Sub Add_PortaEventHandler(GUID As String, idDB As Integer, mostraform As Boolean)
    Public Delegate Sub Add_ProvieneEventHandler(GUID As String, idDB As Integer, mostraform As Boolean)
    Public Delegate Sub Add_RadiatoreEventHandler(GUID As String, idDB As Integer, guidlocale As String, mostraform As Boolean)
    Public Delegate Sub Add_RubinettoEventHandler(GUID As String, idDB As Integer, mostraform As Boolean)
    Public Delegate Sub Add_SoffittoEventHandler(GUID As String, idDB As Integer, mostraform As Boolean)
    Public Delegate Sub Add_TEventHandler(GUID As String, idDB As Integer, mostraform As Boolean)
    Public Delegate Sub Add_TerminaleEventHandler(GUID As String, idDB As Integer, mostraform As Boolean, guidMuro As String)
    Public Delegate Sub Add_TuboEventHandler(GUID As String, idDB As Integer, mostraform As Boolean)
    Public Delegate Sub Add_ValvolaEventHandler(GUID As String, idDB As Integer, mostraform As Boolean)
    Public Delegate Sub Add_VentilConvettoreEventHandler(GUID As String, idDB As Integer, guidlocale As String, mostraform As Boolean)
    Public Delegate Sub Add_ZoneNonRiscaldateEventHandler(GUID As String, Area As Single, Altezza As Single)
    ''' <summary>
    ''' This delegate and the other (sender As Object, e As EventArgs) delegates below share the
    ''' shape of the standard .NET EventHandler, but they are distinct delegate types and cannot be
    ''' assigned to one another.
    ''' </summary>
    Public Delegate Sub AggiornaElencoGenericoEventHandler(sender As Object, e As EventArgs)
    ''' <summary>
    ''' The parameterless delegates carry no data, so a handler must read any state it needs from
    ''' elsewhere.
    ''' </summary>
    Public Delegate Sub AggiornaStrutture2EventHandler()
    Public Delegate Sub AggiornaStruttureEventHandler()
    Public Delegate Sub AggiornaStruttureSenzaRidisegnareEventHandler()
    ''' <summary>
    ''' Each Aggiorna_ delegate passes the ComboBox to be refilled. Aggiorna_PavimentiEventHandler
    ''' alone adds the terreno flag.
    ''' </summary>
    Public Delegate Sub Aggiorna_FinestreEventHandler(Combo As ComboBox)
    Public Delegate Sub Aggiorna_LocaliEventHandler(Combo As ComboBox)
    Public Delegate Sub Aggiorna_MuriEventHandler(Combo As ComboBox)
    Public Delegate Sub Aggiorna_MuriVetratiEventHandler(Combo As ComboBox)
    Public Delegate Sub Aggiorna_PavimentiEventHandler(Combo As ComboBox, terreno As Boolean)
    Public Delegate Sub Aggiorna_PontiEventHandler(Combo As ComboBox)
    Public Delegate Sub Aggiorna_PorteEventHandler(Combo As ComboBox)
    Public Delegate Sub Aggiorna_SoffittiEventHandler(Combo As ComboBox)
    Public Delegate Sub Aggiorna_TramezziEventHandler(Combo As ComboBox)
    ''' <summary>
    ''' The Anteprima delegates pass an Integer id together with the PictureBox that is meant to
    ''' show the preview.
    ''' </summary>
    Public Delegate Sub AnteprimaFinestraEventHandler(id As Integer, picture As PictureBox)
    Public Delegate Sub AnteprimaOpacaEventHandler(id As Integer, picture As PictureBox)
    Public Delegate Sub AnteprimaPavimentoTerrenoEventHandler(id As Integer, picture As PictureBox)
    Public Delegate Sub AnteprimaPonteTermicoEventHandler(id As Integer, picture As PictureBox)
    Public Delegate Sub AnteprimaPrecalcolataEventHandler(id As Integer, picture As PictureBox)
    ''' <summary>
    ''' Unlike the Integer ids of the Anteprima delegates, the ArchivioIG delegates pass id as a
    ''' String, together with an E_TIPO kind from SingoloElementoImpianto.
    ''' </summary>
    Public Delegate Sub ArchivioIG_DropEventHandler(id As String, cosa As TERMOLOG.Archivi.SingoloElementoImpianto.E_TIPO)
    Public Delegate Sub ArchivioIG_EliminaEventHandler(id As String, cosa As TERMOLOG.Archivi.SingoloElementoImpianto.E_TIPO)
    Public Delegate Sub ArchivioIG_ModificaEventHandler(id As String, cosa As TERMOLOG.Archivi.SingoloElementoImpianto.E_TIPO)
    Public Delegate Sub ArchivioIG_NuovoEventHandler()
    Public Delegate Sub ArmonizzaArchivioEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub BMP_ChiediScalaEventHandler()
    ''' <summary>
    ''' Carries two flags besides sender, bidimensionale and hoSelezione, so a single callback
    ''' reports both conditions at once.
    ''' </summary>
    Public Delegate Sub Cambiata_SelezioneEventHandler(sender As Object, bidimensionale As Boolean, hoSelezione As Boolean)
    Public Delegate Sub CambiatoCalcoloAggettiEventHandler(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Because several E_MODO names share one value, NuovoModo cannot tell them apart. For example,
    ''' passing IG_PT_DISEGNA_RADIATORE delivers 5, exactly as E_INSERT_RADIATORE does, and
    ''' NuovoModo.ToString() may return either name.
    ''' </summary>
    Public Delegate Sub Cambiato_ModoEventHandler(NuovoModo As E_MODO)
    Public Delegate Sub Cambiato_Testo_StatusBarEventHandler(stringa As String)
    Public Delegate Sub CreaZonaClimatizzataEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub CreaZoneNonRiscaldateEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub DisegnoModificatoEventHandler()

    ''' <summary>
    ''' Every member has an explicit Integer value. Values 0 to 130 each appear once under an E_
    ''' name or another primary name, then aliases reuse earlier values, and 131 to 133 are new.
    ''' Explicit values keep each name's number fixed when members are reordered.
    ''' </summary>
    Public Enum E_MODO As Integer
        ''' <summary>
        ''' Zero is the default of any enum variable, so an E_MODO field that was never assigned
        ''' reads as E_SELEZIONA.
        ''' </summary>
        E_SELEZIONA = 0
        E_INSERT_GENERATORE = 1
        E_INSERT_TUBO = 2
        E_INSERT_TUBORITORNO = 3
        E_INSERT_COLLETTORE = 4
        E_INSERT_RADIATORE = 5
        E_INSERT_PANNELLO = 6
        E_INSERT_CURVA = 7
        E_INSERT_T = 8
        E_INSERT_VALVOLA = 9
        E_INSERT_RUBINETTO = 10
        E_INSERT_ADDUZIONE = 11
        E_INSERT_COLLEGA = 12
        E_INSERT_PROVIENE = 13
        E_INSERT_BATTISCOPA = 14
        E_INSERT_VENTILCONVETTORE = 15
        E_INSERT_GUIDA_V = 16
        E_INSERT_GUIDA_H = 17
        E_ZOOM_FINESTRA = 18
        E_ZOOM_ROTELLA = 19
        E_PAN = 20
        E_RUOTA_SFONDODXF = 21
        E_MISURA_AREA = 22
        E_MISURA_L = 23
        E_LOCALE = 24
        E_GUIDA_V = 25
        E_GUIDA_H = 26
        E_COLMO = 27
        E_RICONOSCIPOLILINEA_LOCALE = 28
        E_RICONOSCI_LOCALE_DAPUNTO = 29
        E_INSERT_LOCALE = 30
        E_INSERT_ZONANON = 31
        E_INSERT_MURO = 32
        E_INSERT_FINESTRA = 33
        E_INSERT_PORTA = 34
        E_INSERT_PONTEH = 35
        E_INSERT_PONTEV = 36
        E_INSERT_SOFFITTO = 37
        E_INSERT_COPERTURA = 38
        E_INSERT_PAVIMENTIO = 39
        E_INSERT_TRAMEZZO = 40
        E_INSERT_COLMO = 41
        E_INSERT_FINESTRASUP = 42
        E_INSERT_OPACASUP_DETRAZIONE = 43
        E_RICONOSCI_LOCALE_DADXF = 44
        E_INSERT_OSTACOLO = 45
        E_INSERT_AGGETTOH = 46
        E_INSERT_AGGETTOV = 47
        E_INSERT_MURO_VETRATO = 48
        E_INSERT_SOFFITTO_VETRATO = 49
        E_INSERT_COPERTURA_VETRATA = 50
        E_INSERT_OSTACOLO_POLIGONALE = 51
        E_SPEZZA_MURO = 52
        E_POLIGONO_INSERT_PUNTO = 53
        E_POLIGONO_ERASE_PUNTO = 54
        E_POLIGONO_ERASE_AREA = 55
        E_INSERT_COPERTURA_ANGOLO = 56
        E_INSERT_TERMINALE_EMISSIONE_h = 57
        E_INSERT_CENTRALE = 58
        E_ALLINEA_STRUTTURE_SFONDO = 59
        E_SPEZZA_TUBO = 60
        E_TUBO_ERASE_PUNTO = 61
        E_COPIA = 62
        E_SPECCHIA = 63
        E_RUOTA = 64
        E_TAGLIA = 65
        E_INSERISCI_SONDA = 66
        E_DIVIDI_AREA = 67
        E_INSERT_POLILINEA = 68
        E_TESTO = 69
        E_CALLOUT = 70
        E_ABACO = 71
        E_CARTIGLIO = 72
        E_INSERT_PANNELLO2 = 73
        E_ESTENDI = 74
        E_INSERT_PANNELLO3 = 75
        E_INSERT_PANNELLO4 = 76
        E_INSERT_SPIRALE = 77
        E_INSERT_SERPENTINA = 78
        E_ALLUNGA_PANNELLO = 79
        E_INSERT_PANNELLO_AREA = 80
        E_DRAW_GRID_LOCALE = 81
        E_ALLUNGA_PANNELLO2 = 82
        E_ALLUNGA_REGOLA = 83
        E_INFITTISCI_PANNELLO = 84
        E_RICONOSCI_LOCALE_DAPUNTI = 85
        E_SPECCHIA_SFONDODXF = 86
        E_TRASLA_SFONDODXF = 87
        E_COPIA_SFONDODXF = 88
        E_COPIA_RUOTA_SFONDODXF = 89
        E_COPIA_SPECCHIA_SFONDODXF = 90
        E_COPIA_TRASLA_SFONDODXF = 91
        E_INSERT_SEZIONE = 92
        E_INSERT_GUIDA_G = 93
        E_INSERT_GUIDA_F = 94
        E_INSERT_PANNELLO_FOTOVOLTAICO = 95
        E_INSERT_PANNELLO_TERMICO = 96
        E_ALLINEA_STRUTTURE_SFONDO2 = 97
        E_INSERT_ALBERO = 98
        E_INSERT_PILASTRO = 99
        E_INSERT_PARAPETTO = 100
        E_RUOTA_SFONDODXFVETT = 101
        E_RUOTA_SFONDODXFIMG = 102
        E_SPECCHIA_SFONDODXFVETT = 103
        E_SPECCHIA_SFONDODXFIMG = 104
        E_TRASLA_SFONDODXFVETT = 105
        E_TRASLA_SFONDODXFIMG = 106
        E_RICONOSCI_ZNR_DAPUNTO = 107
        E_RICONOSCI_ZNR_DAPUNTI = 108
        E_RICONOSCI_ZNR_DADXF = 109
        E_INSERT_CAMPO_GEOTERMICO = 110
        E_IMMAGINE = 111
        E_COLONNINA = 112
        E_RACCOLTA_ACQUE = 113
        E_INSERT_TETTOVERDE = 114
        E_ILLUMINAZIONE = 115
        E_INSERT_TUBOSEC = 116
        E_INSERT_AGGETTOINCLINATO = 117
        ' named by part 016 (IG)
        E_DIVIDI_LOCALE_A_2 = 118
        ''' <summary>
        ''' These are plain new values that continue the sequence up to 130, not aliases.
        ''' </summary>
        E_INSERT_IMMAGINE = 119
        E_INSERT_TERMINALE_EMISSIONE_v = 120
        ''' <summary>
        ''' E_NO_INSERIMENTO, E_NULL and E_NULLA are 121, 122 and 123, and NONE further down is 129.
        ''' These four are distinct values, so comparing any two of them gives False.
        ''' </summary>
        E_NO_INSERIMENTO = 121
        E_NULL = 122
        E_NULLA = 123
        E_SELECT = 124
        E_TRASLA = 125
        E_ZOOM_IN = 126
        E_ZOOM_WINDOW = 127
        Edit_interattivo = 128
        ''' <summary>
        ''' NONE is 129, not 0, so it differs from the default value E_SELEZIONA.
        ''' </summary>
        NONE = 129
        STAMPA = 130
        ' named by part 017 (the plant window): its buttons' names for the IG's plant and editing modes
        IG_SELEZIONA = E_SELEZIONA
        ''' <summary>
        ''' From here down to IG_TRANSLATE, each member is an alias whose value is copied from an
        ''' earlier member. In a Select Case that lists both an alias and its target as separate
        ''' Case arms, only the first arm can ever run.
        ''' </summary>
        IG_PT_DISEGNA_GENERATORE = E_INSERT_GENERATORE
        ''' <summary>
        ''' Go by the values, not the names: MONTANTE equals E_INSERT_COLLEGA (12), and
        ''' COLLEGA_A_MONTANTE on the next line equals E_INSERT_PROVIENE (13).
        ''' </summary>
        IG_PT_DISEGNA_MONTANTE = E_INSERT_COLLEGA
        IG_PT_DISEGNA_COLLEGA_A_MONTANTE = E_INSERT_PROVIENE
        IG_PT_DISEGNA_COLLETTORE = E_INSERT_COLLETTORE
        IG_PT_DISEGNA_CURVA = E_INSERT_CURVA
        IG_PT_DISEGNA_T = E_INSERT_T
        IG_PT_DISEGNA_RADIATORE = E_INSERT_RADIATORE
        IG_PT_DISEGNA_VENTILCONVETTORE = E_INSERT_VENTILCONVETTORE
        IG_PT_DISEGNA_RUBINETTO = E_INSERT_RUBINETTO
        IG_PT_DISEGNA_VALVOLA = E_INSERT_VALVOLA
        ''' <summary>
        ''' TuboAdduzione equals E_INSERT_ADDUZIONE, 11.
        ''' </summary>
        TuboAdduzione = E_INSERT_ADDUZIONE
        ''' <summary>
        ''' ADDUZIONE_ESTENDI equals E_ESTENDI, 74.
        ''' </summary>
        ADDUZIONE_ESTENDI = E_ESTENDI
        TAGLIA = E_TAGLIA
        COPIA = E_COPIA
        SPECCHIA = E_SPECCHIA
        RUOTA = E_RUOTA
        ''' <summary>
        ''' PANNELLO_SEMPLICE equals E_INSERT_PANNELLO (6). Among the numbered pannello modes, only
        ''' E_INSERT_PANNELLO3 also has an alias here; E_INSERT_PANNELLO2 (73) and
        ''' E_INSERT_PANNELLO4 (76) have none.
        ''' </summary>
        PANNELLO_SEMPLICE = E_INSERT_PANNELLO
        PANNELLO_MANUALE_SPIRALE = E_INSERT_SPIRALE
        PANNELLO_MANUALE_SERPENTINA = E_INSERT_SERPENTINA
        ''' <summary>
        ''' PANNELLO_CORRENTE equals E_INSERT_PANNELLO3, 75.
        ''' </summary>
        PANNELLO_CORRENTE = E_INSERT_PANNELLO3
        ''' <summary>
        ''' PANNELLO_REGOLA equals E_ALLUNGA_REGOLA (83), not E_ALLUNGA_PANNELLO (79).
        ''' </summary>
        PANNELLO_REGOLA = E_ALLUNGA_REGOLA
        PANNELLO_INFITTISCI = E_INFITTISCI_PANNELLO
        PANNELLO_AREA = E_INSERT_PANNELLO_AREA
        ''' <summary>
        ''' GrigliaGen equals E_DRAW_GRID_LOCALE, 81.
        ''' </summary>
        GrigliaGen = E_DRAW_GRID_LOCALE
        ''' <summary>
        ''' DISEGNO_EMETTITORI equals E_INSERT_TUBO (2). E_INSERT_TUBORITORNO (3) has no alias, and
        ''' the secondary variant on the next line maps to E_INSERT_TUBOSEC (116).
        ''' </summary>
        DISEGNO_EMETTITORI = E_INSERT_TUBO
        DISEGNO_EMETTITORI_SECONDARIA = E_INSERT_TUBOSEC
        DISEGNO_LOCALE = E_LOCALE
        DISEGNO_LOCALE_PER_PUNTO_INTERNO = E_RICONOSCI_LOCALE_DAPUNTO
        ''' <summary>
        ''' Impianto_Misura equals the length measurement E_MISURA_L (23), not the area measurement
        ''' E_MISURA_AREA (22).
        ''' </summary>
        Impianto_Misura = E_MISURA_L
        Impianto_TogliPunto = E_TUBO_ERASE_PUNTO
        ''' <summary>
        ''' IG_TRANSLATE equals E_TRASLA (125). If a member were added right after it without an
        ''' explicit value, Visual Basic would give it 126, silently equal to E_ZOOM_IN.
        ''' </summary>
        IG_TRANSLATE = E_TRASLA
        ''' <summary>
        ''' Potenze_ImpostaTuba is a new value, 131, one above STAMPA (130), and matches no earlier
        ''' member.
        ''' </summary>
        Potenze_ImpostaTuba = 131
        ' named by 021's envelope ribbon (frmTermolog): the renderer's photo view and thermographic view
        DISEGNA_VISTA_SALVA = 132
        ''' <summary>
        ''' At 133 this is the highest value in E_MODO. A further mode needs a value of 134 or more
        ''' to avoid sharing a number with an existing name.
        ''' </summary>
        DISEGNA_VISTA_TERMOGRAFICA = 133
    End Enum

    ''' <summary>
    ''' E_MODO_3D is Private and separate from E_MODO. Numbers overlap without meaning the same
    ''' thing: DRAG_PUNTO_FALDA and E_INSERT_GENERATORE are both 1. SELEZIONE, at 0, is the default.
    ''' </summary>
    Private Enum E_MODO_3D As Integer
        SELEZIONE = 0
        DRAG_PUNTO_FALDA = 1
        DRAG_FALDA = 2
        TRASLA_FALDA = 3
        INCLINA_FALDA = 4
        TAGLIA_PARETE = 5
        PUNTO = 6
    End Enum

    ''' <summary>
    ''' MEZZERIA is 0, so an unassigned variable of this type means MEZZERIA. USER_INPUT (3) is the
    ''' only member that is not a fixed position.
    ''' </summary>
    Public Enum E_PUNTO_ALLINEA_FINESTRA As Integer
        MEZZERIA = 0
        ESTERNO = 1
        INTERNO = 2
        USER_INPUT = 3
    End Enum

    ''' <summary>
    ''' BARICENTRO is 0 and therefore the default. SINISTRA and DESTRA are 1 and 2.
    ''' </summary>
    Public Enum E_PUNTO_INSERIMENTO_FINESTRA As Integer
        BARICENTRO = 0
        SINISTRA = 1
        DESTRA = 2
    End Enum

    ''' <summary>
    ''' A value type: assigning it copies all seven fields. In Visual Basic, setting a field through
    ''' a List(Of E_STRUCT_ASS_FIN) indexer is a compile error, because the indexer returns a copy;
    ''' the element must be read, changed and stored back. Array elements can be changed in place.
    ''' </summary>
    Private Structure E_STRUCT_ASS_FIN
        ''' <summary>
        ''' Both Integer ids default to 0 in a new instance.
        ''' </summary>
        Public idf As Integer
        Public ids As Integer
        ''' <summary>
        ''' The four Single fields hold about seven significant digits, so values such as heights
        ''' keep only that much precision.
        ''' </summary>
        Public deltaH As Single
        Public h As Single
        Public deltaHBar As Single
        Public dimensione As Single
        ''' <summary>
        ''' Typed by clProprietaProgetto.E_TIPO_STRUTTURA; a fresh instance holds whichever member
        ''' of that enum has value 0.
        ''' </summary>
        Public tipo As TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA
    End Structure

    ''' <summary>
    ''' Private kinds numbered 0 to 9 without gaps. S was appended last as 9, so the earlier members
    ''' keep their numbers.
    ''' </summary>
    Private Enum E_TIPO_PARAMETRO_DXF As Integer
        SPESSORE = 0
        RW = 1
        LN = 2
        LAMBDA = 3
        U = 4
        H = 5
        L = 6
        HT = 7
        C = 8
        ' named by part 016 (IG)
        S = 9
    End Enum

    Public Delegate Sub Edificio_VerificaZoneNonEventHandler(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Each ElencoGenerico delegate passes sender and a String oggetto, and no typed object.
    ''' </summary>
    Public Delegate Sub ElencoGenerico_CollapsedEventHandler(sender As Object, oggetto As String)
    Public Delegate Sub ElencoGenerico_ElementoSelezionatoEventHandler(sender As Object, oggetto As String)
    Public Delegate Sub ElencoGenerico_EliminaEventHandler(sender As Object, oggetto As String)
    Public Delegate Sub ElencoGenerico_ExpandedEventHandler(sender As Object, oggetto As String)
    Public Delegate Sub ElencoGenerico_ModificaEventHandler(sender As Object, oggetto As String)
    Public Delegate Sub ElencoGenerico_NuovoEventHandler(sender As Object, oggetto As String)
    ''' <summary>
    ''' Passes only a guid string.
    ''' </summary>
    Public Delegate Sub Impianti_MostraLocaliEventHandler(guid As String)
    Public Delegate Sub ImpostaCentraleEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub ImpostaComuneEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub ImpostaInputGraficoEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub ImpostaInputTabellareEventHandler(sender As Object, e As EventArgs)
    ''' <summary>
    ''' MenuContestuale and Mouse_Up take MouseEventArgs, so their handlers get the button, the
    ''' click count and the position.
    ''' </summary>
    Public Delegate Sub MenuContestualeEventHandler(sender As Object, e As MouseEventArgs)
    ''' <summary>
    ''' The Modifica_ delegates come in two forms. Adduzione, Collega, Collettore, Curva,
    ''' Generatore, Pannello, Proviene, Radiatore, Rubinetto, T, Tubo, Valvola, ValvolaDetentore and
    ''' VentilConvettore receive a clClasseBase object. The others receive GUID, most of them with
    ''' an Integer idDB as well.
    ''' </summary>
    Public Delegate Sub Modifica_AdduzioneEventHandler(oggetto As TERMOLOG.Archivi.clClasseBase)
    Public Delegate Sub Modifica_AggettoHEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_AggettoIEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_AggettoVEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_CentraleEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_CollegaEventHandler(oggetto As TERMOLOG.Archivi.clClasseBase)
    Public Delegate Sub Modifica_CollettoreEventHandler(oggetto As TERMOLOG.Archivi.clClasseBase)
    Public Delegate Sub Modifica_ColonninaEventHandler(GUID As String, idDB As Integer)
    ''' <summary>
    ''' Commento, like Immagine below, passes only a GUID, without idDB.
    ''' </summary>
    Public Delegate Sub Modifica_CommentoEventHandler(GUID As String)
    Public Delegate Sub Modifica_CoperturaEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_CoperturaVetrataEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_CurvaEventHandler(oggetto As TERMOLOG.Archivi.clClasseBase)
    Public Delegate Sub Modifica_FinestraEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_GeneratoreEventHandler(oggetto As TERMOLOG.Archivi.clClasseBase)
    Public Delegate Sub Modifica_IlluminazioneEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_ImmagineEventHandler(GUID As String)
    Public Delegate Sub Modifica_LocaleEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_MuroEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_MuroVetratoEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_OstacoloEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_PannelloEventHandler(oggetto As TERMOLOG.Archivi.clClasseBase)
    Public Delegate Sub Modifica_PannelloFotoEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_PannelloTermoEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_PavimentoEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_PavimentoSuTerrenoEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_PonteHEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_PonteVEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_PortaEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_ProvieneEventHandler(oggetto As TERMOLOG.Archivi.clClasseBase)
    Public Delegate Sub Modifica_RadiatoreEventHandler(oggetto As TERMOLOG.Archivi.clClasseBase)
    Public Delegate Sub Modifica_RubinettoEventHandler(oggetto As TERMOLOG.Archivi.clClasseBase)
    Public Delegate Sub Modifica_SoffittoEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_TEventHandler(oggetto As TERMOLOG.Archivi.clClasseBase)
    Public Delegate Sub Modifica_TerminaleEmissioneHEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Modifica_TuboEventHandler(oggetto As TERMOLOG.Archivi.clClasseBase)
    Public Delegate Sub Modifica_ValvolaDetentoreEventHandler(oggetto As TERMOLOG.Archivi.clClasseBase)
    Public Delegate Sub Modifica_ValvolaEventHandler(oggetto As TERMOLOG.Archivi.clClasseBase)
    Public Delegate Sub Modifica_VentilConvettoreEventHandler(oggetto As TERMOLOG.Archivi.clClasseBase)
    Public Delegate Sub Modifica_ZonaNONEventHandler(GUID As String, idDB As Integer)
    Public Delegate Sub Mouse_UpEventHandler(sender As Object, e As MouseEventArgs)
    Public Delegate Sub SalvaSuTabellaEventHandler()
    ''' <summary>
    ''' Passes only an E_TIPO kind from SingoloElementoImpianto, with no sender or id.
    ''' </summary>
    Public Delegate Sub Selezione_StruttureEventHandler(Cosa As TERMOLOG.Archivi.SingoloElementoImpianto.E_TIPO)
    Public Delegate Sub SfondoImportatoEventHandler()
    ''' <summary>
    ''' The Termopad ClicSu delegates pair a guid string with a ComboBox, in that order.
    ''' </summary>
    Public Delegate Sub Termopad_ClicSuFinestraEventHandler(guid As String, combo As ComboBox)
    Public Delegate Sub Termopad_ClicSuMuroEventHandler(guid As String, combo As ComboBox)
    Public Delegate Sub Termopad_ClicSuPonteEventHandler(guid As String, combo As ComboBox)
    Public Delegate Sub Torna2DEventHandler()
    ''' <summary>
    ''' The View delegates take a TERMOLOG.Strumenti.EventArgsImpianti as their second argument
    ''' instead of EventArgs.
    ''' </summary>
    Public Delegate Sub ViewElementoArchivioEventHandler(sender As Object, e As TERMOLOG.Strumenti.EventArgsImpianti)
    Public Delegate Sub ViewGeneratoriEventHandler(sender As Object, e As TERMOLOG.Strumenti.EventArgsImpianti)
    Public Delegate Sub ViewLocaliEventHandler(sender As Object, e As TERMOLOG.Strumenti.EventArgsImpianti)
    Public Delegate Sub ViewStruttureEventHandler(sender As Object, e As TERMOLOG.Strumenti.EventArgsImpianti)
    Public Delegate Sub ViewTubiInSezioneEventHandler(sender As Object, e As TERMOLOG.Strumenti.EventArgsImpianti)
    ''' <summary>
    ''' drawArea, importa_gbxml and vaiA3D keep their lower-case names. vaiA3D is parameterless,
    ''' like Torna2D above it.
    ''' </summary>
    Public Delegate Sub drawAreaEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub importa_gbxmlEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub vaiA3DEventHandler()

End Class

End Namespace
