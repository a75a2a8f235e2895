' Handles the graphic-input control Ig1 for a building, turning its events into edits of
' bonus-fiscali interventions and into selection and zoom changes on the building's levels. Each
' intervention handler reads a row string, picks the building GUID or one unit's GUID, loads that
' GUID's Certificazione.Scenari from ClGlobal.folderTemp, changes it, saves it and asks Ig1 to
' refresh its list. The handlers share progettoCorrente, whose SuperBonus flag decides which
' scenarios count, so InitTabella must set it before any row is handled. The navigation methods
' select the room structures that match and move Ig1 to the first level that holds one. The enums,
' structures and delegates at the end belong to the dispersion table and the control's events.
Option Explicit On
Imports TERMOLOG.Archivi
Imports TERMOLOG.Computi
Imports TERMOLOG.IG
Imports TERMOLOG.Strumenti
Imports LibraryEvidenzia

Partial Public Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Row format: field 0 (split on ";") is an intervention GUID, and field 1 split on "|" gives
    ''' the unit index at position 1 (-1 for the whole building) and the intervention's index at
    ''' position 2. For example, "g;x|3|0" edits intervention 0 of unit 3. With On Error Resume
    ''' Next, a step that fails is skipped and the next line runs, so an integer whose parse fails
    ''' keeps its default of 0.
    ''' </summary>
    Private Sub Ig1_ElencoGenerico_Modifica(sender As Object, oggetto As String) Handles Ig1.ElencoGenerico_Modifica
        On Error Resume Next
        Dim riga As String = oggetto
        Dim Uniimmobiliari As Integer = riga.Split(";")(1).Split("|")(1)
        Dim indiceInterventoInCertificazione As Integer = riga.Split(";")(1).Split("|")(2)
        Dim GuidUI As String
        If Uniimmobiliari = -1 Then
            GuidUI = ClGlobal.edificio.GUID
        Else
            GuidUI = ClGlobal.edificio.UnitàImmobiliari(Uniimmobiliari).GUID
        End If
        Dim scenari As New Certificazione.Scenari(GuidUI, ClGlobal.folderTemp)
        scenari.Carica(True, "")
        If scenari.Count > 0 Then
            Dim ListaScenariCandidati As List(Of Certificazione.Scenario)
            ' With SuperBonus every loaded scenario is a candidate; otherwise only scenarios
            ' flagged ScenarioScelto192_IncludiAPE90 are.
            If (progettoCorrente.SuperBonus) Then
                ListaScenariCandidati = scenari
            Else
                ListaScenariCandidati = scenari.FindAll(Function(scenario) scenario.ScenarioScelto192_IncludiAPE90)
            End If
            If Not ListaScenariCandidati Is Nothing AndAlso ListaScenariCandidati.Count > 0 Then
                Dim nuovaSostituzione As New frmConfronta_InterventoBonusFiscali
                nuovaSostituzione.GUIDUI = GuidUI
                ' When a scenario holds a substitution whose guid equals field 0, the form
                ' receives that scenario's entry at the row's index, not the matched object. Exit
                ' For ends only the inner loop, so later scenarios are still scanned and the last
                ' one that matches wins.
                For Each scenario In ListaScenariCandidati
                    For Each sostituzione In scenario.Sostituzioni
                        If sostituzione.guid = riga.Split(";")(0) Then
                            nuovaSostituzione.Sostituzione = scenario.Sostituzioni(indiceInterventoInCertificazione)
                            Exit For
                        End If
                    Next
                Next
                ' The form edits the object held inside the loaded scenarios, so saving that same
                ' collection writes the change. The list is refreshed only when the dialog returns
                ' OK.
                If nuovaSostituzione.ShowDialog() = DialogResult.OK Then
                    scenari.Salva(True)
                    Ig1_AggiornaElencoGenerico(Nothing, Nothing)
                End If
            End If
        End If
    End Sub


    Private Sub Ig1_ElencoGenerico_Nuovo(sender As Object, oggetto As String) Handles Ig1.ElencoGenerico_Nuovo
        BonusFiscali_NuovoIntervento(oggetto)
    End Sub

    ''' <summary>
    ''' Uses the same row format, unit lookup and candidate filter as the edit handler. Nothing is
    ''' removed or saved unless the user answers Yes.
    ''' </summary>
    Private Sub Ig1_ElencoGenerico_Elimina(sender As Object, oggetto As String) Handles Ig1.ElencoGenerico_Elimina
        On Error Resume Next
        Dim riga As String = oggetto
        Dim Uniimmobiliari As Integer = riga.Split(";")(1).Split("|")(1)
        Dim indiceInterventoInCertificazione As Integer = riga.Split(";")(1).Split("|")(2)
        Dim GuidUI As String
        If Uniimmobiliari = -1 Then
            GuidUI = ClGlobal.edificio.GUID
        Else
            GuidUI = ClGlobal.edificio.UnitàImmobiliari(Uniimmobiliari).GUID
        End If
        Dim scenari As New Certificazione.Scenari(GuidUI, ClGlobal.folderTemp)
        scenari.Carica(True, "")
        If scenari.Count > 0 Then
            Dim ListaScenariCandidati As List(Of Certificazione.Scenario)
            If (progettoCorrente.SuperBonus) Then
                ListaScenariCandidati = scenari
            Else
                ListaScenariCandidati = scenari.FindAll(Function(scenario) scenario.ScenarioScelto192_IncludiAPE90)
            End If
            If Not ListaScenariCandidati Is Nothing AndAlso ListaScenariCandidati.Count > 0 Then
                If MsgBox("Elimino?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                    For Each scenario In ListaScenariCandidati
                        For Each sostituzione In scenario.Sostituzioni
                            If sostituzione.guid = riga.Split(";")(0) Then
                                ' The entry is removed by the row's index, not by the matched
                                ' object. Exit For leaves the inner loop right after the removal,
                                ' so that loop never goes on over the changed collection. Later
                                ' scenarios are still scanned.
                                scenario.Sostituzioni.RemoveAt(indiceInterventoInCertificazione)
                                Exit For
                            End If
                        Next
                    Next
                    scenari.Salva(True)
                    Ig1_AggiornaElencoGenerico(Nothing, Nothing)
                End If
            End If
        End If
    End Sub

    Private Sub Ig1_CreaZoneNonRiscaldate(sender As Object, e As EventArgs) Handles Ig1.CreaZoneNonRiscaldate
        CreaZoneNon()
    End Sub

    Private Sub Ig1_CreaZonaClimatizzata(sender As Object, e As EventArgs) Handles Ig1.CreaZonaClimatizzata
        CreaZona()
    End Sub


    ''' <summary>
    ''' The sender's text is passed as the first argument to the gbXML import, together with the
    ''' database name built from this control's foldertemp. The parent form finishes the import only
    ''' when the import returns True. If ParentForm is not an frmTermolog, the DirectCast fails and
    ''' On Error Resume Next skips that step.
    ''' </summary>
    Private Sub Ig1_importa_gbxml(sender As Object, e As EventArgs) Handles Ig1.importa_gbxml
        On Error Resume Next
        If Helper_gbXML.gbXML_Importa(sender.ToString, _
                                     Programma.Nome_dbRelazioneCorrente(foldertemp), False) Then
            DirectCast(ParentForm, frmTermolog).Importazione_ConcludiEdEsponi()
        End If
    End Sub


    ''' <summary>
    ''' Called with an empty string, it asks Ig1 for the row and saves the selection before that
    ''' call and restores it after, so the selection is the same once the row has been read. The row
    ''' is then parsed like the edit and delete rows, but field 0 is not used here.
    ''' </summary>
    Public Sub BonusFiscali_NuovoIntervento(oggetto As String)
        On Error Resume Next
        If oggetto = "" Then
            Ig1.Selezione_Salva()
            oggetto = Ig1.BonusFiscali_GetOggetto()
            Ig1.Selezione_Carica()
        End If
        Dim riga As String = oggetto
        Dim Uniimmobiliari As Integer = riga.Split(";")(1).Split("|")(1)
        Dim indiceInterventoInCertificazione As Integer = riga.Split(";")(1).Split("|")(2)
        Dim GuidUI As String
        If Uniimmobiliari = -1 Then
            GuidUI = ClGlobal.edificio.GUID
        Else
            GuidUI = ClGlobal.edificio.UnitàImmobiliari(Uniimmobiliari).GUID
        End If
        Dim ID As Integer
        Dim nuovaSostituzione As New frmConfronta_InterventoBonusFiscali
        nuovaSostituzione.GUIDUI = GuidUI
        nuovaSostituzione.Sostituzione = New Certificazione.Sostituzione
        ' ID is passed to Selezione_GetTipo and then stored as IdPrima. Several graphic kinds fold
        ' into one structure type: wall and glazed wall become E_PARETE, inter-floor becomes
        ' E_PAVIMENTO, and stair becomes E_PORTA. A kind not listed leaves TipoStruttura at its
        ' default.
        Select Case Ig1.Selezione_GetTipo(ID)
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTOSUTERRENO, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURO_CONTROTERRA
                nuovaSostituzione.Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE_VETRATA
                nuovaSostituzione.Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SOFFITTO
                nuovaSostituzione.Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA
                nuovaSostituzione.Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO
                nuovaSostituzione.Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SCALA
                nuovaSostituzione.Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.INTERPIANO
                nuovaSostituzione.Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA, Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.TETTO_INCLINATO
                nuovaSostituzione.Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
        End Select
        nuovaSostituzione.Sostituzione.Tipo = Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
        nuovaSostituzione.Sostituzione.IdPrima = ID
        ' The {0} placeholder becomes " intero edificio" for unit -1, or the unit's Nome
        ' otherwise.
        nuovaSostituzione.Text = "Intervento su {0}"
        If Uniimmobiliari = -1 Then
            nuovaSostituzione.Text = String.Format(nuovaSostituzione.Text, " intero edificio")
        Else
            nuovaSostituzione.Text = String.Format(nuovaSostituzione.Text, ClGlobal.edificio.UnitàImmobiliari(Uniimmobiliari).Nome)
        End If

        ' When something is selected in Ig1, the intervention covers that selection, and the list
        ' of selected items is copied into Estensione.
        If Ig1.Seleziona_QualcosaèSelezionato Then
            nuovaSostituzione.Sostituzione.EstensioneIntervento = Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Selezione
            nuovaSostituzione.Sostituzione.Estensione = New List(Of String)
            nuovaSostituzione.Sostituzione.Estensione.AddRange(Ig1.Selezione_GetLista().ToArray())
        End If
        ' The list starts empty so the dialog can add extra substitutions. On OK the main
        ' substitution is stored first and then each extra one in order, each through its own load
        ' and save of the scenarios.
        nuovaSostituzione.listaSostituzioni = New List(Of Certificazione.Sostituzione)
        If nuovaSostituzione.ShowDialog() = DialogResult.OK Then
            AggiungiSostituzione(GuidUI, nuovaSostituzione.Sostituzione)
            If nuovaSostituzione.listaSostituzioni.Count > 0 Then
                For i = 0 To nuovaSostituzione.listaSostituzioni.Count - 1
                    AggiungiSostituzione(GuidUI, nuovaSostituzione.listaSostituzioni(i))
                Next
            End If
            Ig1_AggiornaElencoGenerico(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Adds one substitution to the scenarios of the given GUID and saves them. An exception is
    ''' logged and the scenarios are not saved.
    ''' </summary>
    Private Sub AggiungiSostituzione(guid As String, _
                                     ByRef Sostituzione As Certificazione.Sostituzione)
        Try
            Dim scenari As New Certificazione.Scenari(guid, ClGlobal.folderTemp)
            scenari.Carica(True, "")
            ' A wall gives REN2 and every other structure type gives REN1. For example, E_FINESTRA
            ' yields REN1.
            Dim tiporen As Certificazione.Scenario.E_TIPO_REN = IIf(Sostituzione.TipoStruttura = Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, Certificazione.Scenario.E_TIPO_REN.REN2, Certificazione.Scenario.E_TIPO_REN.REN1)
            Dim ListaScenariCandidati As List(Of Certificazione.Scenario)
            If (progettoCorrente.SuperBonus) Then
                ' The candidate filter matches the intervention type and, without SuperBonus, also
                ' the IncludiAPE90 flag. This keeps the same filter as the edit and delete
                ' handlers, plus the type.
                ListaScenariCandidati = scenari.FindAll(Function(scenario) scenario.TipoDiIntervento = tiporen)
            Else
                ListaScenariCandidati = scenari.FindAll(Function(scenario) scenario.TipoDiIntervento = tiporen AndAlso scenario.ScenarioScelto192_IncludiAPE90)
            End If
            ' With no matching scenario, a new one is created with the resource description, the
            ' flag set to True and the derived type, so a later call with the same type finds it.
            ' Otherwise the substitution joins only the first match.
            If ListaScenariCandidati Is Nothing OrElse ListaScenariCandidati.Count = 0 Then
                Dim Scenario As New Certificazione.Scenario(guid, ClGlobal.folderTemp)
                Scenario.Descrizione = My.Resources.Intervento
                Scenario.ScenarioScelto192_IncludiAPE90 = True
                Scenario.TipoDiIntervento = tiporen
                Scenario.Sostituzioni.Add(Sostituzione)
                scenari.Add(Scenario)
            Else
                ListaScenariCandidati(0).Sostituzioni.Add(Sostituzione)
            End If
            scenari.Salva(True)
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Updates the toolbar keys from the 3D state, whether there is a selection and whether it is
    ''' two-dimensional. For example, with 3D off and a 2D selection, "B" gets False, "C" gets True
    ''' and "E" gets False. With 3D on, "B" and "C" get False and "E" gets True.
    ''' </summary>
    Private Sub Ig1_Cambiata_Selezione(sender As Object, bidimensionale As Boolean, hoSelezione As Boolean) Handles Ig1.Cambiata_Selezione
        On Error Resume Next
        If ctrToolbar1 Is Nothing Then Exit Sub

        Dim B3 As Boolean = Ig1.btnInvolucro_3D_Checked

        ctrToolbar1.Spegni("B", (Not B3 AndAlso hoSelezione AndAlso Not bidimensionale))
        ctrToolbar1.Spegni("C", (Not B3 AndAlso hoSelezione AndAlso bidimensionale))
        ctrToolbar1.Spegni("E", B3)

        ctrToolbar1.Refresh()
    End Sub

    ''' <summary>
    ''' Sets the folder this control uses for gbXML import. The scenario handlers read
    ''' ClGlobal.folderTemp instead.
    ''' </summary>
    Public Sub AggiornaFolderTemp(cartella As String)
        foldertemp = cartella
    End Sub

    ''' <summary>
    ''' Takes the open project and its temp folder (for the table and the graphic input), then
    ''' empties, formats and sizes the table. frmTermolog calls it before the graphic input is read.
    ''' </summary>
    Public Sub InitTabella(progetto As Archivi.clProgetto, cartella As String)
        progettoCorrente = progetto
        foldertemp = cartella
        ' Ig1 gets the same project object, so its SuperBonus and zone data match what this
        ' control's handlers read.
        Ig1.progettoCorrente = progetto
        TabellaDispersioni_PulisciEFormatta()
        TabellaDispersioni_ResizeColonne(GridDispersioni)
    End Sub

    ''' <summary>The zone and room the new gains are written under (0: none).</summary>
    Public Property idZonaCorrente As Integer
        Get
            Return pIdZona
        End Get
        Set(value As Integer)
            pIdZona = value
        End Set
    End Property

    ''' <summary>
    ''' Stored in pIdLocale as given, with no check against existing rooms.
    ''' </summary>
    Public Property idLocaleCorrente As Integer
        Get
            Return pIdLocale
        End Get
        Set(value As Integer)
            pIdLocale = value
        End Set
    End Property

    ''' <summary>
    ''' The sender's text names the structure. Everything is deselected first so that only the
    ''' zoomed structure stays selected.
    ''' </summary>
    Private Sub frmPerPonte_MostraStruttura(sender As Object, e As EventArgs) Handles frmPerPonte.MostraStruttura
        On Error Resume Next

        Dim Scen As String = sender.ToString
        Ig1.Selezione_SelezionaTutto(False)
        Ig1.Zoom_StrutturaSelezionata(Scen, True)
    End Sub

    ''' <summary>
    ''' Zone ids come from the project's zone table, read from 1 to gb_numZone, keeping those whose
    ''' GUIDUI_ZR equals the given GUID. All structures on all levels are then walked: rooms in
    ''' those zones are selected and every other structure is deselected. When nothing matches, the
    ''' view stays on its level but the selection is still cleared.
    ''' </summary>
    Public Sub goto_UI(guid As String)
        On Error Resume Next
        Dim struttura As Archivi.ElementiGrafici.Struttura
        Dim livello As Integer = -1
        Dim zone As New List(Of Integer)
        For i = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
            If progettoCorrente.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR = guid Then
                zone.Add(CInt(progettoCorrente.IstanzaProprieta.gb_Zone(i).id))
            End If
        Next
        For Each lv In ClGlobal.edificio.Livelli
            For Each struttura In lv.Strutture
                If struttura.IsLocale AndAlso zone.Contains(struttura.idZona) Then
                    ' Only the first level holding a match is kept. Matches on later levels are
                    ' selected but not shown.
                    If livello = -1 Then livello = ClGlobal.edificio.Livelli.IndexOf(lv)
                    struttura.Grafica.Selezionata = True
                Else
                    struttura.Grafica.Selezionata = False
                End If
            Next
        Next
        If livello <> -1 Then
            Ig1.Livelli_Goto(livello)
            Ig1.Zoom_Tutto()
        End If
    End Sub


    ''' <summary>
    ''' Works like goto_UI but matches rooms by a single zone id. Rooms in other zones on every
    ''' level are deselected.
    ''' </summary>
    Public Sub goto_Zona(id As Integer)
        On Error Resume Next
        Dim struttura As Archivi.ElementiGrafici.Struttura
        Dim livello As Integer = -1
        For Each lv In ClGlobal.edificio.Livelli
            For Each struttura In lv.Strutture
                If struttura.IsLocale AndAlso struttura.idZona = id Then
                    If livello = -1 Then livello = ClGlobal.edificio.Livelli.IndexOf(lv)
                    struttura.Grafica.Selezionata = True
                Else
                    struttura.Grafica.Selezionata = False
                End If
            Next
        Next
        If livello <> -1 Then
            Ig1.Livelli_Goto(livello)
            Ig1.Zoom_Tutto()
        End If
    End Sub


    ''' <summary>
    ''' Works like goto_Zona but matches rooms by their own id. The view moves to the first level
    ''' that holds such a room.
    ''' </summary>
    Public Sub goto_Locale(id As Integer)
        On Error Resume Next
        Dim struttura As Archivi.ElementiGrafici.Struttura
        Dim livello As Integer = -1
        For Each lv In ClGlobal.edificio.Livelli
            For Each struttura In lv.Strutture
                If struttura.IsLocale AndAlso struttura.idLocale = id Then
                    If livello = -1 Then livello = ClGlobal.edificio.Livelli.IndexOf(lv)
                    struttura.Grafica.Selezionata = True
                Else
                    struttura.Grafica.Selezionata = False
                End If
            Next
        Next
        If livello <> -1 Then
            Ig1.Livelli_Goto(livello)
            Ig1.Zoom_Tutto()
        End If
    End Sub


    Private Sub Ig1_ImpostaInputGrafico(sender As Object, e As EventArgs) Handles Ig1.ImpostaInputGrafico
        ' The event is raised again with this control as sender, so listeners see the control and
        ' not Ig1.
        RaiseEvent InputGrafico(Me, New EventArgs)
    End Sub

    Private Sub Ig1_ImpostaInputTabellare(sender As Object, e As EventArgs) Handles Ig1.ImpostaInputTabellare
        RaiseEvent InputTabellare(Me, New EventArgs)
    End Sub

    Public Sub MostraSelettore(tipoStruttura As clProprietaProgetto.E_TIPO_STRUTTURA, tipoOpaca As clProprietaProgetto.E_TIPO_OPACA, nome As String)
        Ig1.MostraSelettore(tipoStruttura, tipoOpaca, nome)
    End Sub

    Private Sub Ig1_Edificio_VerificaZoneNon(sender As Object, e As EventArgs) Handles Ig1.Edificio_VerificaZoneNon
        ' Passes Ig1's own sender and arguments through unchanged.
        RaiseEvent Edificio_VerificaZoneNon(sender, e)
    End Sub

    Public Delegate Sub AggiornareStruttureEventHandler()

    Public Delegate Sub AttivaModificaEventHandler()

    Public Delegate Sub CambiatoCalcoloAggettiEventHandler(sender As Object, e As EventArgs)

    Public Delegate Sub Cambiato_ModoEventHandler(Modo As TERMOLOG.IG.IG.E_MODO)

    Public Delegate Sub DisattivaModificaEventHandler()

    ''' <summary>
    ''' Each member's value is set by hand from 1 to 43 with no gap, so reordering the members keeps
    ''' their values. A new member needs its own unused number.
    ''' </summary>
    Public Enum E_COLONNA As Integer
        CODICE = 1
        ELEMENTO_DISPERDENTE = 2
        TIPOLOGIA = 3
        VERSO = 4
        ORIENTAMENTO = 5
        E = 6
        A_LORDA = 7
        A_DETRATTA = 8
        A_NETTA = 9
        U = 10
        GRUPPO = 11
        NOTE = 12
        bool_INCLUDI_APPORTOSOLARE = 13
        INDEX_CMB_SCHERMO = 14
        bool_E_UNA_DETRAZIONE = 15
        TIPOSTRU = 16
        IDSTRUTTURA = 17
        GUID_STRUTTURA_ASSOCIATA = 18
        ALTEZZA_1 = 19
        ALTEZZA_2 = 20
        BASE = 21
        AREA_SINGOLA = 22
        GUID_GRAFICA = 23
        LIVELLO = 24
        GUID_APPORTI = 25
        PERC_MAGG_PT = 26
        INDEX_CMB_MAGG_PT = 27
        N_ELEMENTI = 28
        BTRG = 29
        INDEX_CMB_BTRG = 30
        IDZONA = 31
        IDLOCALE = 32
        bool_NON_SOSTITUIBILE = 33
        GAMMA = 34
        BETA = 35
        bool_SPECIFICA_GAMMA = 36
        cmbTETTO = 37
        AREA_SINGOLA_NETTA = 38
        ALTEZZA_NETTA_1 = 39
        ALTEZZA_NETTA_2 = 40
        BASE_NETTA = 41
        bool_Sonda = 42
        guid_disp = 43
    End Enum

    ''' <summary>
    ''' Values are set by hand and E_INDEFINITO is 8, not the last member, so no code may treat it
    ''' as the highest value.
    ''' </summary>
    Private Enum E_TIPO_RIGA As Integer
        E_STRUTTURA_PRINCIPALE = 0
        E_STRUTTURA_PRINCIPALE_CON_STRUTTURE_IN_DETRAZIONE = 1
        E_STRUTTURA_IN_DETRAZIONE_PRIMA = 2
        E_STRUTTURA_IN_DETRAZIONE_ULTIMA = 3
        E_STRUTTURA_IN_DETRAZIONE_INMEZZO = 4
        E_STRUTTURA_TITOLOZONA = 5
        E_STRUTTURA_TOTALEZONA = 6
        E_STRUTTURA_LEGENDA = 7
        E_INDEFINITO = 8
        ' named by the table's range selection (ctrDispersioni.TabellaFormatta)
        E_STRUTTURA_PRINCIPALE_SCOMPOSTA_IN_A_B = 9
    End Enum

    Public Delegate Sub Edificio_VerificaZoneNonEventHandler(sender As Object, e As EventArgs)

    Public Delegate Sub InputGraficoEventHandler(sender As Object, e As EventArgs)

    Public Delegate Sub InputTabellareEventHandler(sender As Object, e As EventArgs)

    ''' <summary>
    ''' A value type: assigning or passing it copies all its fields, including the STR_ZONA_LOCALE
    ''' held in gruppo, so a change to a copy does not reach the original.
    ''' </summary>
    Private Structure STR_RIGADISP
        Public id As Integer
        Public tipo As E_TIPO_RIGA
        Public riga As Integer
        Public gruppo As STR_ZONA_LOCALE
        Public tipostru As Integer
    End Structure

    ''' <summary>
    ''' rigaStart and rigaEnd bound a run of rows for one zone and room pair, with the names and the
    ''' numeric ids kept side by side.
    ''' </summary>
    Private Structure STR_ZONA_LOCALE
        Public rigaStart As Integer
        Public rigaEnd As Integer
        Public Locale As String
        Public Zona As String
        Public idZona As Integer
        Public idLocale As Integer
    End Structure

    Public Delegate Sub SelezionaStruttureEventHandler(Cosa As SingoloElementoImpianto.E_TIPO)

    Public Delegate Sub SfondoImportatoEventHandler()

    Public Delegate Sub Struttura_ModificaEventHandler(id As Integer, cosa As frmTermolog.E_QUALE_STRUTTURA)

    Public Delegate Sub Toolbar_DetraiChangedEventHandler(Enabled As Boolean)

    Public Delegate Sub Toolbar_DuplicaChangedEventHandler(Enabled As Boolean)

    Public Delegate Sub Toolbar_EliminaChangedEventHandler(Enabled As Boolean)

    Public Delegate Sub Toolbar_GiuChangedEventHandler(Enabled As Boolean)

    Public Delegate Sub Toolbar_ModificaChangedEventHandler(Enabled As Boolean)

    Public Delegate Sub Toolbar_NonDetraiChangedEventHandler(Enabled As Boolean)

    Public Delegate Sub Toolbar_SostituisciChangedEventHandler(Enabled As Boolean)

    Public Delegate Sub Toolbar_SuChangedEventHandler(Enabled As Boolean)

    Public Delegate Sub Torna2DEventHandler()

    Public Delegate Sub vaiA3DEventHandler()
End Class
