' Rebuilds the drop-down menus of the ribbon's envelope drawing buttons so that each one lists the
' project's structures that can be drawn with it. IG_AggiornaPulsantiEdificio refreshes the
' project's structure list and calls IG_AggiungiStruttureStandard. It then walks
' progettoCorrente.IstanzaProprieta.gb_Strutture once, turning each entry into a ButtonItem whose
' Name packs the structure's data and whose Tag holds the drawing mode, and files it into a list
' for its menu section. Depending on the list option and the per-category counts, entries are
' grouped into alphabetical folders through IG_AggiornaPulsantiEdificio_CreaCartelle, and
' structures marked as improved by scenarios can be left out. At the end the lists are attached
' under bold labels to the ribbon buttons, MouseDown handlers for the structure browser are wired,
' and IG_EliminaStruttureStandard is called.
Imports System.IO.Compression
Imports TERMOLOG.Misure
Imports TERMOLOG.clProprietaProgetto
Imports TERMOLOG.IG
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Archivi.clThermo
Imports TERMOLOG.Archivi.ClassiGeometria3D
Imports TERMOLOG.DatiClimaticiML
Imports TERMOLOG.Computi
Imports TERMOLOG.Archivi.clHelperDBSqlCE
Imports TERMOLOG.Archivi.Elementi

Imports TERMOLOG.UI
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar.SuperGrid
Imports TERMOLOG.Oggetti
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.LogicalTool.clsUtility
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Archivi.Certificazione

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm
    ''' <summary>
    ''' Every popup is cleared first, so each call rebuilds the menus from the current project
    ''' rather than adding to them. The body runs under On Error Resume Next, so a statement that
    ''' raises an error is skipped and execution goes on with the next one. The remaining menus are
    ''' still built, but nothing reports the error to the caller.
    ''' </summary>
    Private Sub IG_AggiornaPulsantiEdificio()
        On Error Resume Next
        ' Set every popup to the program's default font first. When grouping is active, some of
        ' these are later replaced by a 9-point standard font, so this line only decides the font
        ' for popups that stay in flat layout.
        btnInvolucro_Disegna_Muro.PopupFont = Strumenti.Programma.fontNuovo
        btnInvolucro_Disegna_Finestra.PopupFont = Strumenti.Programma.fontNuovo
        btnInvolucro_Disegna_FinestraSUP.PopupFont = Strumenti.Programma.fontNuovo
        btnInvolucro_Disegna_Porta.PopupFont = Strumenti.Programma.fontNuovo
        btnInvolucro_Disegna_Copertura.PopupFont = Strumenti.Programma.fontNuovo
        btnInvolucro_Disegna_CoperturaVetrata.PopupFont = Strumenti.Programma.fontNuovo
        btnInvolucro_Disegna_MuroVetrato.PopupFont = Strumenti.Programma.fontNuovo
        btnInvolucro_Disegna_PonteH.PopupFont = Strumenti.Programma.fontNuovo
        btnInvolucro_Disegna_PonteV.PopupFont = Strumenti.Programma.fontNuovo
        btnInvolucro_Disegna_Pavimento.PopupFont = Strumenti.Programma.fontNuovo
        btnInvolucro_Disegna_Soffitto.PopupFont = Strumenti.Programma.fontNuovo
        btnInvolucro_Disegna__Tramezzo.PopupFont = Strumenti.Programma.fontNuovo

        ' Empty each popup before refilling it. Without this, a second call would append a second
        ' copy of every label and structure entry after the first.
        btnInvolucro_Disegna_Muro.SubItems.Clear()
        btnInvolucro_Disegna_Finestra.SubItems.Clear()
        btnInvolucro_Disegna_FinestraSUP.SubItems.Clear()
        btnInvolucro_Disegna_Porta.SubItems.Clear()
        btnInvolucro_Disegna_Copertura.SubItems.Clear()
        btnInvolucro_Disegna_CoperturaVetrata.SubItems.Clear()
        btnInvolucro_Disegna_MuroVetrato.SubItems.Clear()
        btnInvolucro_Disegna_PonteH.SubItems.Clear()
        btnInvolucro_Disegna_PonteV.SubItems.Clear()
        btnInvolucro_Disegna_Pavimento.SubItems.Clear()
        btnInvolucro_Disegna_Soffitto.SubItems.Clear()
        btnInvolucro_Disegna__Tramezzo.SubItems.Clear()

        ' bpi is reused for each "new element" button and lim for each section label. Every New
        ' replaces the variable's instance only after the previous one has already been added to
        ' its list or popup, so nothing is lost.
        Dim bpi As DevComponents.DotNetBar.ButtonItem
        Dim lim As DevComponents.DotNetBar.LabelItem

        ' One list per menu section. Each is filled during the loop and attached to a ribbon
        ' button at the end. Some sections are fed by several structure kinds that share one list:
        ' walls with cassonetti, and doors from three different sources. Their entries therefore
        ' appear mixed within a single section.
        Dim bpiFinestre As New List(Of DevComponents.DotNetBar.ButtonItem)
        Dim bpiFinestreLucenario As New List(Of DevComponents.DotNetBar.ButtonItem)
        Dim bpiPontiORIZZ As New List(Of DevComponents.DotNetBar.ButtonItem)
        Dim bpiPontiVERT As New List(Of DevComponents.DotNetBar.ButtonItem)
        Dim bpiAziendaMuro As New List(Of DevComponents.DotNetBar.ButtonItem)
        Dim bpiFinestreMuroVetrato As New List(Of DevComponents.DotNetBar.ButtonItem)
        Dim bpiTramezzo As New List(Of DevComponents.DotNetBar.ButtonItem)
        Dim bpiCoperture As New List(Of DevComponents.DotNetBar.ButtonItem)
        Dim bpiFinestreSOPRA As New List(Of DevComponents.DotNetBar.ButtonItem)
        Dim bpiAziendaPavimento As New List(Of DevComponents.DotNetBar.ButtonItem)
        Dim bpiAziendaSoffitto As New List(Of DevComponents.DotNetBar.ButtonItem)
        Dim bpiAziendaPorta As New List(Of DevComponents.DotNetBar.ButtonItem)
        Dim bpiPonti As New List(Of DevComponents.DotNetBar.ButtonItem)
        'Gestione opzioni privacy per opzione "strutture non analitiche"
        Dim imposta_opzioni_privacy As Boolean
        ' Read once before the loop. The rules that hide terrain-facing walls, floors and ceilings
        ' apply only when the building does not generate its floors automatically.
        imposta_opzioni_privacy = Not pEdificio().PavimentiAutomatici
        ' Every section list starts with a "new" entry wired to IG_CreaNuovaStruttura, so it shows
        ' first under its section label. The negative Tag separates the lists: -1 walls, -2 the
        ' four glazed lists, -3 both bridge lists, -9 partitions, -4 roofs, -5 floors, -6 doors,
        ' -7 terrain structures, -8 ceilings.
        bpi = New DevComponents.DotNetBar.ButtonItem("nuovo", My.Resources.Nuovo_elemento)
        bpi.Tag = -1
        bpi.Image = Archivi.My.Resources.nuovo_
        AddHandler bpi.Click, AddressOf IG_CreaNuovaStruttura
        bpiAziendaMuro.Add(bpi)
        ' Windows, skylights, glazed walls and upper glazing share Tag -2, so their "new" entries
        ' reach IG_CreaNuovaStruttura with the same value whichever of the four lists they sit in.
        bpi = New DevComponents.DotNetBar.ButtonItem("nuovo", My.Resources.Nuovo_elemento)
        bpi.Tag = -2
        bpi.Image = Archivi.My.Resources.nuovo_
        AddHandler bpi.Click, AddressOf IG_CreaNuovaStruttura
        bpiFinestre.Add(bpi)
        bpi = New DevComponents.DotNetBar.ButtonItem("nuovo", My.Resources.Nuovo_elemento)
        bpi.Tag = -2
        bpi.Image = Archivi.My.Resources.nuovo_
        AddHandler bpi.Click, AddressOf IG_CreaNuovaStruttura
        bpiFinestreLucenario.Add(bpi)
        ' The horizontal and vertical bridge lists share Tag -3.
        bpi = New DevComponents.DotNetBar.ButtonItem("nuovo", My.Resources.Nuovo_elemento)
        bpi.Tag = -3
        bpi.Image = Archivi.My.Resources.nuovo_
        AddHandler bpi.Click, AddressOf IG_CreaNuovaStruttura
        bpiPontiORIZZ.Add(bpi)
        bpi = New DevComponents.DotNetBar.ButtonItem("nuovo", My.Resources.Nuovo_elemento)
        bpi.Tag = -3
        bpi.Image = Archivi.My.Resources.nuovo_
        AddHandler bpi.Click, AddressOf IG_CreaNuovaStruttura
        bpiPontiVERT.Add(bpi)
        bpi = New DevComponents.DotNetBar.ButtonItem("nuovo", My.Resources.Nuovo_elemento)
        bpi.Tag = -2
        bpi.Image = Archivi.My.Resources.nuovo_
        AddHandler bpi.Click, AddressOf IG_CreaNuovaStruttura
        bpiFinestreMuroVetrato.Add(bpi)
        bpi = New DevComponents.DotNetBar.ButtonItem("nuovo", My.Resources.Nuovo_elemento)
        bpi.Tag = -2
        bpi.Image = Archivi.My.Resources.nuovo_
        AddHandler bpi.Click, AddressOf IG_CreaNuovaStruttura
        bpiFinestreSOPRA.Add(bpi)
        ' Partitions get their own Tag, -9, although their entries come from the same wall
        ' structures as the wall section.
        bpi = New DevComponents.DotNetBar.ButtonItem("nuovo", My.Resources.Nuovo_elemento)
        bpi.Tag = -9
        bpi.Image = Archivi.My.Resources.nuovo_
        AddHandler bpi.Click, AddressOf IG_CreaNuovaStruttura
        bpiTramezzo.Add(bpi)
        bpi = New DevComponents.DotNetBar.ButtonItem("nuovo", My.Resources.Nuovo_elemento)
        bpi.Tag = -4
        bpi.Image = Archivi.My.Resources.nuovo_
        AddHandler bpi.Click, AddressOf IG_CreaNuovaStruttura
        bpiCoperture.Add(bpi)

        bpi = New DevComponents.DotNetBar.ButtonItem("nuovo", My.Resources.Nuovo_elemento)
        bpi.Tag = -5
        bpi.Image = Archivi.My.Resources.nuovo_
        AddHandler bpi.Click, AddressOf IG_CreaNuovaStruttura
        bpiAziendaPavimento.Add(bpi)

        bpi = New DevComponents.DotNetBar.ButtonItem("nuovo", My.Resources.Nuovo_elemento)
        bpi.Tag = -6
        bpi.Image = Archivi.My.Resources.nuovo_
        AddHandler bpi.Click, AddressOf IG_CreaNuovaStruttura
        bpiAziendaPorta.Add(bpi)

        bpi = New DevComponents.DotNetBar.ButtonItem("nuovo", My.Resources.Nuovo_elemento)
        bpi.Tag = -7
        bpi.Image = Archivi.My.Resources.nuovo_
        AddHandler bpi.Click, AddressOf IG_CreaNuovaStruttura
        bpiPonti.Add(bpi)

        bpi = New DevComponents.DotNetBar.ButtonItem("nuovo", My.Resources.Nuovo_elemento)
        bpi.Tag = -8
        bpi.Image = Archivi.My.Resources.nuovo_
        AddHandler bpi.Click, AddressOf IG_CreaNuovaStruttura
        bpiAziendaSoffitto.Add(bpi)

        'Generazione lista completa dalle liste definite in clUTenze e viene aggiornata la lista 
        clDati.AggiornaStrutture(FolderTemp, progettoCorrente, Nothing)

        'Generazione lista standard
        IG_AggiungiStruttureStandard()

        Dim bpiFinestre0 As New DevComponents.DotNetBar.ButtonItem
        Dim bpiFinestreLucenario0 As New DevComponents.DotNetBar.ButtonItem
        Dim bpiFinestreSOPRA0 As New DevComponents.DotNetBar.ButtonItem
        '====================================================================================
        'generi sottomenu'
        Dim bpiStruttureInGruppiFINE As New Dictionary(Of String, DevComponents.DotNetBar.ButtonItem)
        ' Folder caches, one per section. Each one is passed to
        ' IG_AggiornaPulsantiEdificio_CreaCartelle together with its section list and a folder
        ' name, which serves as the String key. Sections that share a list also share a cache:
        ' walls and cassonetti both use bpiStruttureInGruppi, and all door sources use
        ' bpiStruttureInGruppiporta_finestra_fuorivista.
        Dim bpiStruttureInGruppiLUC As New Dictionary(Of String, DevComponents.DotNetBar.ButtonItem)
        Dim bpiStruttureInGruppiSOPRA As New Dictionary(Of String, DevComponents.DotNetBar.ButtonItem)
        Dim bpiStruttureInGruppiSpaziata As New Dictionary(Of String, DevComponents.DotNetBar.ButtonItem)
        Dim bpiStruttureInGruppiTetto As New Dictionary(Of String, DevComponents.DotNetBar.ButtonItem)
        Dim bpiStruttureInGruppiPontiORIZZ As New Dictionary(Of String, DevComponents.DotNetBar.ButtonItem)
        Dim bpiStruttureInGruppicopert As New Dictionary(Of String, DevComponents.DotNetBar.ButtonItem)
        Dim bpiStruttureInGruppi As New Dictionary(Of String, DevComponents.DotNetBar.ButtonItem)
        Dim bpiStruttureInGruppiporta_finestra_fuorivista As New Dictionary(Of String, DevComponents.DotNetBar.ButtonItem)
        Dim bpiStruttureInGruppiTerreno As New Dictionary(Of String, DevComponents.DotNetBar.ButtonItem)
        Dim bpiStruttureInGruppiTramezzo As New Dictionary(Of String, DevComponents.DotNetBar.ButtonItem)
        Dim bpiStruttureInGruppisoffitti As New Dictionary(Of String, DevComponents.DotNetBar.ButtonItem)
        Dim bpiStruttureInGruppipavimenti As New Dictionary(Of String, DevComponents.DotNetBar.ButtonItem)

        ' Connection string of the working database in FolderTemp. The connection opened next
        ' stays open for the whole loop and is passed, together with the string, to
        ' PonteTermico.isFromFEM for each entry that reaches that call. It is closed only after
        ' the loop has finished.
        Dim strCnTemp As String = Nome_dbRelazioneCorrente(FolderTemp)
        Dim fem_id As Integer
        Dim flag_find As Boolean
        Dim connectionDb As New SqlCeConnection
        ApriConnessione(connectionDb, strCnTemp, False)
        Dim flag_conta_strutture As Boolean
        Dim flagSupera_numStruture As Boolean
        ' Per-category counts, filled only in list mode 0. The indexes are: 0 walls, 1 floors, 2
        ' ceilings, 3 doors, 4 cassonetti, 5 roofs, 6 windows, 7 terrain structures. The remaining
        ' slots of the 11-element array stay 0.
        Dim nrStrutture(10) As Integer
        ' Programma.opzioniGenerali.IG.ElencoStrutture sets the menu layout. Mode 0 counts each
        ' category and groups only when a count exceeds nrUIRisultati. Mode 1 always groups. Mode
        ' 2, or any other value, leaves flagSupera_numStruture False, so nothing is grouped and
        ' every entry is listed flat.
        Select Case Programma.opzioniGenerali.IG.ElencoStrutture

            Case 0
                ' Marks that real counts exist. Each category can then decide for itself whether
                ' to group, instead of following the global flag.
                flag_conta_strutture = True
                nrStrutture(0) = progettoCorrente.IstanzaProprieta.ContaPareti(False) ' pareti
                nrStrutture(1) = progettoCorrente.IstanzaProprieta.ContaPavimenti(False) ' pavimenti
                nrStrutture(2) = progettoCorrente.IstanzaProprieta.ContaSoffitti(False) ' soffitti
                nrStrutture(3) = progettoCorrente.IstanzaProprieta.Conta_Porte(False) ' porte
                nrStrutture(4) = progettoCorrente.IstanzaProprieta.Conta_Cassonetti(False) ' cassonetti
                nrStrutture(5) = progettoCorrente.IstanzaProprieta.ContaCoperture(False) ' coperture
                nrStrutture(6) = progettoCorrente.IstanzaProprieta.ContaFinestre() ' finestre
                nrStrutture(7) = progettoCorrente.IstanzaProprieta.ContaStruttureVersoTerreno() ' strutture verso terreno
                ' Any one category over the limit turns the global flag on. Floors and ceilings
                ' are tested on their sum, and terrain structures (index 7) are not tested here.
                ' Example with nrUIRisultati = 40: 25 floors plus 20 ceilings gives 45 > 40, so
                ' the flag is set even though each count alone is under 40.
                flagSupera_numStruture = (nrStrutture(6) > nrUIRisultati)
                flagSupera_numStruture = (flagSupera_numStruture Or nrStrutture(5) > nrUIRisultati)
                flagSupera_numStruture = (flagSupera_numStruture Or nrStrutture(0) > nrUIRisultati)
                flagSupera_numStruture = (flagSupera_numStruture Or (nrStrutture(1) + nrStrutture(2)) > nrUIRisultati)
                flagSupera_numStruture = (flagSupera_numStruture Or nrStrutture(3) > nrUIRisultati)
                flagSupera_numStruture = (flagSupera_numStruture Or nrStrutture(4) > nrUIRisultati)

            Case 1 ' solo tasto nuovo
                ' Forces grouping everywhere. flag_conta_strutture stays False, so every category
                ' later takes this global flag as its own.
                flagSupera_numStruture = True
            Case 2 'tutto
        End Select


        Dim elencoStruttureConsigliate As Dictionary(Of TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS, List(Of Integer)) = Nothing
        ' The improved-structure map is built only when menus are grouped and the option to leave
        ' out improved structures is on. Otherwise it stays Nothing, and each exclusion check
        ' below tests for Nothing before looking anything up.
        If flagSupera_numStruture AndAlso Programma.opzioniGenerali.IG.ElencoStruttureNonMettereMigliorate Then
            elencoStruttureConsigliate = TERMOLOG.Archivi.Certificazione.Scenari.EstraiStruttureMigliorate(ClGlobal.folderTemp)
        End If


        ' gb_Strutture is walked from 1 to gb_numStrutture, so index 0 is never read and a count
        ' of 0 runs no pass. Each pass builds one button, or four for the glazed kind, and then
        ' either drops it with Continue For or files it into a section list.
        For ct As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture

            ' str is the project's entry for this structure. Its percorso is overwritten below
            ' with an alphabetic bucket when grouping is on, and the restore step after the type
            ' Select puts the saved path back.
            Dim str As TERMOLOG.Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.gb_Strutture(ct)

            Dim bp As New DevComponents.DotNetBar.ButtonItem
            ' Display text: the name, the U value with three decimals in the current culture, and
            ' the abbreviated orientation. Example: U = 0.2857 gives "[U = 0.286]", or "[U =
            ' 0,286]" under a comma-decimal culture.
            bp.Text = String.Format("{0} [U = {1}] - [{2}]", str.Nome, str.U.ToString("N3"), ClGlobal.VERSO_DaStringaAStringaAbbreviata(str.verso))
            ' Name packs the structure's data for the click handler as pipe-separated fields: a
            ' kind code, id, GUID, spessore, altezza, base, U, GUIDStruttura, two extra fields,
            ' and verso. The {0}, {1} and {2} placeholders are filled by String.Format in the type
            ' branch. {0} receives a two-letter code (KF, KT, KS, KA, KZ or KP); {1} and {2} carry
            ' the area and the non-rectangular flag for the glazed kind, and are empty otherwise.
            bp.Name = "{0}|" & str.id & "|" & str.GUID & "|" & str.spessore & "|" & str.altezza & "|" & str.base & "|" & str.U & "|" & str.GUIDStruttura & "|{1}|{2}|" & str.verso
            bp.Tooltip = My.Resources.Clicca_per_disegnare_questo_el
            ' Provisional Tag. Each branch that files the button replaces it with the IG.IG.E_MODO
            ' drawing mode that IG_DisegnaUnaStruttura will use.
            bp.Tag = str.Tipo
            ' Whether this structure's own section is grouped. It starts False and is recomputed
            ' in each branch from that category's count.
            Dim flagPiuDiUIRisultati As Boolean = False
            ' Saved before bucketing, so the alphabetic folder name written into str.percorso can
            ' be undone once the button is filed.
            Dim percorsoTemp As String = str.percorso
            If flagSupera_numStruture Then
                ' Buckets the structure by the ASCII code of the first letter of its trimmed,
                ' uppercased name: 65–69 A–E, 70–74 F–J, 75–79 K–O, 80–84 P–T, 85–90 U–Z. Example:
                ' " muro" becomes "MURO", 'M' = 77, bucket "K → O". A name starting with "2" (code
                ' 50), or with any letter whose code falls outside 65–90, goes to "Altro".
                Dim codice As Integer = Asc(str.Nome.Trim().Substring(0, 1).ToUpper())
                Select Case True
                    Case codice >= 65 AndAlso codice <= 69
                        str.percorso = "A → E"
                    Case codice >= 70 AndAlso codice <= 74
                        str.percorso = "F → J"
                    Case codice >= 75 AndAlso codice <= 79
                        str.percorso = "K → O"
                    Case codice >= 80 AndAlso codice <= 84
                        str.percorso = "P → T"
                    Case codice >= 85 AndAlso codice <= 90
                        str.percorso = "U → Z"
                    Case Else
                        str.percorso = "Altro"
                End Select
            End If
            ' The structure type picks the section, icon, drawing mode and kind code. The Select
            ' has no Case Else, so a type matched by no branch produces no button at all.
            Select Case str.Tipo
                Case E_TIPO_STRUTTURA.PONTE
                    '===================================================================
                    If elencoStruttureConsigliate IsNot Nothing Then
                        ' Exclusion check, repeated in every branch with that branch's category.
                        ' When the map exists and lists this id under the category, Continue For
                        ' drops the structure from every menu before its button is formatted or
                        ' filed.
                        If elencoStruttureConsigliate.ContainsKey(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA) Then
                            If elencoStruttureConsigliate(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA).Contains(str.id) Then
                                Continue For
                            End If
                        End If
                    End If
                    '===================================================================
                    bp.Name = String.Format(bp.Name, "KF", str.Area.ToString, IIf(str.FinestraNonRettangolare, "1", "0"))

                    ' This branch yields four buttons from one structure: window, skylight, upper
                    ' glazing and glazed wall. Each is a copy with its own icon and drawing mode,
                    ' and each goes into its own section list.
                    bp.Image = Archivi.My.Resources.finestr_16
                    bp.Tag = IG.IG.E_MODO.E_INSERT_FINESTRA
                    AddHandler bp.Click, AddressOf IG_DisegnaUnaStruttura
                    ' Per-category decision, used by every branch. With real counts (mode 0), only
                    ' a category whose own count exceeds nrUIRisultati is grouped, so a project
                    ' over the limit on walls alone still lists its windows flat. In mode 1, every
                    ' category follows the global flag.
                    If flagSupera_numStruture AndAlso flag_conta_strutture Then
                        flagPiuDiUIRisultati = nrStrutture(6) > nrUIRisultati
                    Else
                        flagPiuDiUIRisultati = flagSupera_numStruture
                    End If
                    ' Grouped entries go into the folder named by str.percorso inside their
                    ' section. An empty path falls back to a flat entry at the section's top
                    ' level.
                    If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                        IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiFinestre, str.percorso, bpiStruttureInGruppiFINE)
                    Else
                        bpiFinestre.Add(bp)
                    End If

                    ' The copy starts from the fully configured window button, so it keeps the
                    ' same text and the already formatted Name. Only the icon and the drawing mode
                    ' change, which lets the same structure be drawn as a skylight.
                    Dim bpTEMP As DevComponents.DotNetBar.ButtonItem = bp.Clone
                    bpTEMP.Image = Archivi.My.Resources._16_lucernaio
                    bpTEMP.Tag = IG.IG.E_MODO.E_INSERT_COPERTURA_VETRATA
                    If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                        IG_AggiornaPulsantiEdificio_CreaCartelle(bpTEMP, bpiFinestreLucenario, str.percorso, bpiStruttureInGruppiLUC)
                    Else
                        bpiFinestreLucenario.Add(bpTEMP)
                    End If
                    ' Each copy gets its own Click handler, attached right after it is filed.
                    AddHandler bpTEMP.Click, AddressOf IG_DisegnaUnaStruttura

                    ' Copied from the skylight copy, not from bp, and then set up as upper glazing
                    ' with the serra_superiore icon.
                    bpTEMP = bpTEMP.Clone
                    bpTEMP.Image = Archivi.My.Resources.serra_superiore
                    bpTEMP.Tag = IG.IG.E_MODO.E_INSERT_FINESTRASUP
                    If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                        IG_AggiornaPulsantiEdificio_CreaCartelle(bpTEMP, bpiFinestreSOPRA, str.percorso, bpiStruttureInGruppiSOPRA)
                    Else
                        bpiFinestreSOPRA.Add(bpTEMP)
                    End If
                    AddHandler bpTEMP.Click, AddressOf IG_DisegnaUnaStruttura

                    ' Last copy: the glazed-wall entry. All four buttons share text and data but
                    ' carry four different drawing modes, and they land in four different section
                    ' lists with four different folder caches.
                    bpTEMP = bpTEMP.Clone
                    bpTEMP.Image = Archivi.My.Resources.serra_inferiore
                    bpTEMP.Tag = IG.IG.E_MODO.E_INSERT_MURO_VETRATO
                    If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                        IG_AggiornaPulsantiEdificio_CreaCartelle(bpTEMP, bpiFinestreMuroVetrato, str.percorso, bpiStruttureInGruppiSpaziata)
                    Else
                        bpiFinestreMuroVetrato.Add(bpTEMP)
                    End If
                    AddHandler bpTEMP.Click, AddressOf IG_DisegnaUnaStruttura
                Case E_TIPO_STRUTTURA.PONTE

                    '===================================================================
                    If elencoStruttureConsigliate IsNot Nothing Then
                        If elencoStruttureConsigliate.ContainsKey(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE) Then
                            If elencoStruttureConsigliate(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE).Contains(str.id) Then
                                Continue For
                            End If
                        End If
                    End If
                    '===================================================================

                    bp.Name = String.Format(bp.Name, "KT", "", "")

                    fem_id = str.id
                    flag_find = PonteTermico.isFromFEM(fem_id, strCnTemp, "", "", connectionDb)
                    If flag_find Then

                        bp.Image = Archivi.My.Resources.ponte_fem_16
                    Else

                        bp.Image = Archivi.My.Resources.ponte_termico_16
                    End If

                    If str.PonteVerticale Then
                        bp.Tag = IG.IG.E_MODO.E_INSERT_PONTEV
                        If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                            IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiPontiVERT, str.percorso, bpiStruttureInGruppiTetto)
                        Else
                            IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiPontiVERT, str.CategoriaPonte, bpiStruttureInGruppiTetto)
                        End If
                    Else
                        bp.Tag = IG.IG.E_MODO.E_INSERT_PONTEH
                        If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                            IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiPontiORIZZ, str.percorso, bpiStruttureInGruppiPontiORIZZ)
                        Else
                            IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiPontiORIZZ, str.CategoriaPonte, bpiStruttureInGruppiPontiORIZZ)
                        End If
                    End If
                    AddHandler bp.Click, AddressOf IG_DisegnaUnaStruttura
                ' Opaque structures, kind code KS. The inner Select on TipoOpaca chooses the
                ' section and icon, and a single Click handler is attached after it for every
                ' sub-kind.
                Case E_TIPO_STRUTTURA.Struttura_opaca

                    bp.Name = String.Format(bp.Name, "KS", "", "")

                    Select Case str.TipoOpaca
                        ' Cassonetti are drawn in wall mode and filed in the wall section. Their
                        ' grouping is decided by the cassonetto count (index 4), not the wall
                        ' count, although they share folders with walls.
                        Case E_TIPO_OPACA.Cassonetto
                            '===================================================================
                            If elencoStruttureConsigliate IsNot Nothing Then
                                If elencoStruttureConsigliate.ContainsKey(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO) Then
                                    If elencoStruttureConsigliate(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO).Contains(str.id) Then
                                        Continue For
                                    End If
                                End If
                            End If
                            '===================================================================
                            bp.Tag = IG.IG.E_MODO.E_INSERT_MURO
                            bp.Image = Archivi.My.Resources.cassonetto_16
                            If flagSupera_numStruture AndAlso flag_conta_strutture Then
                                flagPiuDiUIRisultati = nrStrutture(4) > nrUIRisultati
                            Else
                                flagPiuDiUIRisultati = flagSupera_numStruture
                            End If
                            If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                                IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiAziendaMuro, str.percorso, bpiStruttureInGruppi)
                            Else
                                bpiAziendaMuro.Add(bp)
                            End If


                        ' Roofs use count index 5 and have their own section and folder cache.
                        Case E_TIPO_OPACA.copertura
                            '===================================================================
                            If elencoStruttureConsigliate IsNot Nothing Then
                                If elencoStruttureConsigliate.ContainsKey(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA) Then
                                    If elencoStruttureConsigliate(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA).Contains(str.id) Then
                                        Continue For
                                    End If
                                End If
                            End If
                            '===================================================================
                            bp.Image = Archivi.My.Resources.copertura_16
                            bp.Tag = IG.IG.E_MODO.E_INSERT_COPERTURA
                            If flagSupera_numStruture AndAlso flag_conta_strutture Then
                                flagPiuDiUIRisultati = nrStrutture(5) > nrUIRisultati
                            Else
                                flagPiuDiUIRisultati = flagSupera_numStruture
                            End If
                            If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                                IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiCoperture, str.percorso, bpiStruttureInGruppicopert)
                            Else
                                bpiCoperture.Add(bp)
                            End If
                        ' Opaque doors produce no button from this branch, and the pass moves to
                        ' the next structure. Door entries come from the transparent-element,
                        ' opening and precalculated branches.
                        Case E_TIPO_OPACA.E_PORTE
                            Continue For

                        ' Walls use count index 0 to decide grouping. A wall whose verso exactly
                        ' equals "Locale interno alla zona" (a case-sensitive match) gets the
                        ' partition icon and goes to the partition section; any other wall goes to
                        ' the wall section. Both are drawn in wall mode.
                        Case E_TIPO_OPACA.E_PARETE
                            'non considera come struttura le pareti verso terreno se buttato flag analitico su terreno
                            If ClGlobal.prog.boolAnalitico_StruttureVersoTerreno And imposta_opzioni_privacy And str.verso.ToUpper = "TERRENO" Then
                                Exit Select
                            End If
                            '===================================================================
                            If elencoStruttureConsigliate IsNot Nothing Then
                                If elencoStruttureConsigliate.ContainsKey(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE) Then
                                    If elencoStruttureConsigliate(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE).Contains(str.id) Then
                                        Continue For
                                    End If
                                End If
                            End If
                            '===================================================================
                            bp.Image = Archivi.My.Resources.parete_16
                            If flagSupera_numStruture AndAlso flag_conta_strutture Then
                                flagPiuDiUIRisultati = nrStrutture(0) > nrUIRisultati
                            Else
                                flagPiuDiUIRisultati = flagSupera_numStruture
                            End If
                            ' The partition test does not change the Tag. Partitions and ordinary
                            ' walls both get E_INSERT_MURO once the test is done.
                            If str.verso = "Locale interno alla zona" Then
                                bp.Image = Archivi.My.Resources.tramezzo_16
                                If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                                    IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiTramezzo, str.percorso, bpiStruttureInGruppiTramezzo)
                                Else
                                    bpiTramezzo.Add(bp)
                                End If
                            Else
                                If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                                    IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiAziendaMuro, str.percorso, bpiStruttureInGruppi)
                                Else
                                    bpiAziendaMuro.Add(bp)
                                End If
                            End If
                            bp.Tag = IG.IG.E_MODO.E_INSERT_MURO

                        ' Floors use E_INSERT_PAVIMENTIO and count index 1 alone, while the global
                        ' flag used floors plus ceilings. With 25 floors, 20 ceilings and a limit
                        ' of 40, the global flag is on but floors are listed flat. In mode 1 they
                        ' would be grouped.
                        Case E_TIPO_OPACA.pavimento
                            'non considera come struttura le pareti verso terreno se buttato flag analitico su terreno
                            If ClGlobal.prog.boolAnalitico_StruttureVersoTerreno And imposta_opzioni_privacy And str.verso.ToUpper = "TERRENO" Then
                                Exit Select
                            End If
                            '===================================================================
                            If elencoStruttureConsigliate IsNot Nothing Then
                                If elencoStruttureConsigliate.ContainsKey(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO) Then
                                    If elencoStruttureConsigliate(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO).Contains(str.id) Then
                                        Continue For
                                    End If
                                End If
                            End If
                            '===================================================================
                            bp.Image = Archivi.My.Resources.solaio_16
                            bp.Tag = IG.IG.E_MODO.E_INSERT_PAVIMENTIO
                            If flagSupera_numStruture AndAlso flag_conta_strutture Then
                                flagPiuDiUIRisultati = nrStrutture(1) > nrUIRisultati
                            Else
                                flagPiuDiUIRisultati = flagSupera_numStruture
                            End If
                            If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                                IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiAziendaPavimento, str.percorso, bpiStruttureInGruppipavimenti)
                            Else
                                bpiAziendaPavimento.Add(bp)
                            End If

                        ' Ceilings use count index 2. Their section list is later placed in the
                        ' floor button's popup, under its own label.
                        Case E_TIPO_OPACA.soffitto
                            'non considera come struttura le pareti verso terreno se buttato flag analitico su terreno
                            If ClGlobal.prog.boolAnalitico_StruttureVersoTerreno And imposta_opzioni_privacy And str.verso.ToUpper = "TERRENO" Then
                                Exit Select
                            End If
                            '===================================================================
                            If elencoStruttureConsigliate IsNot Nothing Then
                                If elencoStruttureConsigliate.ContainsKey(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO) Then
                                    If elencoStruttureConsigliate(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO).Contains(str.id) Then
                                        Continue For
                                    End If
                                End If
                            End If
                            '===================================================================
                            bp.Image = Archivi.My.Resources.soffitto_16
                            bp.Tag = IG.IG.E_MODO.E_INSERT_SOFFITTO
                            If flagSupera_numStruture AndAlso flag_conta_strutture Then
                                flagPiuDiUIRisultati = nrStrutture(2) > nrUIRisultati
                            Else
                                flagPiuDiUIRisultati = flagSupera_numStruture
                            End If
                            If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                                IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiAziendaSoffitto, str.percorso, bpiStruttureInGruppisoffitti)
                            Else
                                bpiAziendaSoffitto.Add(bp)
                            End If
                        ' Transparent elements within opaque structures become door entries: door
                        ' icon and door mode, count index 3, and the shared door section. They are
                        ' excluded through the E_PORTA category of the improved-structure map.
                        Case E_TIPO_OPACA.E_ELEMENTOTRASPARENTE
                            '===================================================================
                            If elencoStruttureConsigliate IsNot Nothing Then
                                If elencoStruttureConsigliate.ContainsKey(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA) Then
                                    If elencoStruttureConsigliate(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA).Contains(str.id) Then
                                        Continue For
                                    End If
                                End If
                            End If
                            '===================================================================
                            bp.Image = Archivi.My.Resources.porta_16
                            bp.Tag = IG.IG.E_MODO.E_INSERT_PORTA
                            If flagSupera_numStruture AndAlso flag_conta_strutture Then
                                flagPiuDiUIRisultati = nrStrutture(3) > nrUIRisultati
                            Else
                                flagPiuDiUIRisultati = flagSupera_numStruture
                            End If
                            If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                                IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiAziendaPorta, str.percorso, bpiStruttureInGruppiporta_finestra_fuorivista)
                            Else
                                bpiAziendaPorta.Add(bp)
                            End If
                    End Select

                    ' One handler serves every opaque sub-kind, attached after the inner Select.
                    ' Buttons left unfiled by the terrain skip also receive it, but since they sit
                    ' in no list they never show.
                    AddHandler bp.Click, AddressOf IG_DisegnaUnaStruttura
                ' Opaque openings, kind code KA, are also doors. They go into the same door
                ' section and folder cache as the other door sources and are excluded through
                ' E_PORTA.
                Case E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                    '===================================================================
                    If elencoStruttureConsigliate IsNot Nothing Then
                        If elencoStruttureConsigliate.ContainsKey(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA) Then
                            If elencoStruttureConsigliate(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA).Contains(str.id) Then
                                Continue For
                            End If
                        End If
                    End If
                    '===================================================================
                    bp.Name = String.Format(bp.Name, "KA", "", "")
                    bp.Image = Archivi.My.Resources.porta_16
                    bp.Tag = IG.IG.E_MODO.E_INSERT_PORTA
                    If flagSupera_numStruture AndAlso flag_conta_strutture Then
                        flagPiuDiUIRisultati = nrStrutture(3) > nrUIRisultati
                    Else
                        flagPiuDiUIRisultati = flagSupera_numStruture
                    End If
                    If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                        IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiAziendaPorta, str.percorso, bpiStruttureInGruppiporta_finestra_fuorivista)
                    Else
                        bpiAziendaPorta.Add(bp)
                    End If

                    AddHandler bp.Click, AddressOf IG_DisegnaUnaStruttura
                ' Precalculated structures, kind code KZ. They follow the same sub-kinds and
                ' routing as the opaque branch, except that E_PORTE here produces door entries
                ' instead of being skipped.
                Case E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA

                    bp.Name = String.Format(bp.Name, "KZ", "", "")
                    Select Case str.TipoPrecalcolata
                        ' Precalculated cassonetti, like opaque ones, are drawn in wall mode,
                        ' filed with walls and grouped by count index 4.
                        Case E_TIPO_PRECALCOLATA.Cassonetto
                            '===================================================================
                            If elencoStruttureConsigliate IsNot Nothing Then
                                If elencoStruttureConsigliate.ContainsKey(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO) Then
                                    If elencoStruttureConsigliate(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO).Contains(str.id) Then
                                        Continue For
                                    End If
                                End If
                            End If
                            '===================================================================
                            bp.Image = Archivi.My.Resources.cassonetto_16
                            bp.Tag = IG.IG.E_MODO.E_INSERT_MURO
                            If flagSupera_numStruture AndAlso flag_conta_strutture Then
                                flagPiuDiUIRisultati = nrStrutture(4) > nrUIRisultati
                            Else
                                flagPiuDiUIRisultati = flagSupera_numStruture
                            End If
                            If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                                IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiAziendaMuro, str.percorso, bpiStruttureInGruppi)
                            Else
                                bpiAziendaMuro.Add(bp)
                            End If
                        ' Precalculated roofs share the roof section and its folder cache with
                        ' opaque roofs.
                        Case E_TIPO_PRECALCOLATA.copertura
                            '===================================================================
                            If elencoStruttureConsigliate IsNot Nothing Then
                                If elencoStruttureConsigliate.ContainsKey(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA) Then
                                    If elencoStruttureConsigliate(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA).Contains(str.id) Then
                                        Continue For
                                    End If
                                End If
                            End If
                            '===================================================================
                            bp.Image = Archivi.My.Resources.copertura_16
                            bp.Tag = IG.IG.E_MODO.E_INSERT_COPERTURA
                            If flagSupera_numStruture AndAlso flag_conta_strutture Then
                                flagPiuDiUIRisultati = nrStrutture(5) > nrUIRisultati
                            Else
                                flagPiuDiUIRisultati = flagSupera_numStruture
                            End If
                            If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                                IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiCoperture, str.percorso, bpiStruttureInGruppicopert)
                            Else
                                bpiCoperture.Add(bp)
                            End If
                        ' Precalculated walls apply the same terrain-facing skip and the same
                        ' partition test as opaque walls, and share their lists and caches.
                        Case E_TIPO_PRECALCOLATA.E_PARETE

                            'non considera come struttura le pareti verso terreno se buttato flag analitico su terreno
                            If ClGlobal.prog.boolAnalitico_StruttureVersoTerreno And imposta_opzioni_privacy And str.verso.ToUpper = "TERRENO" Then
                                Exit Select
                            End If
                            '===================================================================
                            If elencoStruttureConsigliate IsNot Nothing Then
                                If elencoStruttureConsigliate.ContainsKey(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE) Then
                                    If elencoStruttureConsigliate(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE).Contains(str.id) Then
                                        Continue For
                                    End If
                                End If
                            End If
                            '===================================================================
                            bp.Image = Archivi.My.Resources.parete_16
                            If flagSupera_numStruture AndAlso flag_conta_strutture Then
                                flagPiuDiUIRisultati = nrStrutture(0) > nrUIRisultati
                            Else
                                flagPiuDiUIRisultati = flagSupera_numStruture
                            End If
                            ' Partition test on verso by exact text, as in the opaque branch.
                            If str.verso = "Locale interno alla zona" Then
                                bp.Image = Archivi.My.Resources.tramezzo_16
                                If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                                    IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiTramezzo, str.percorso, bpiStruttureInGruppiTramezzo)
                                Else
                                    bpiTramezzo.Add(bp)
                                End If
                            Else
                                If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                                    IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiAziendaMuro, str.percorso, bpiStruttureInGruppi)
                                Else
                                    bpiAziendaMuro.Add(bp)
                                End If
                            End If
                            bp.Tag = IG.IG.E_MODO.E_INSERT_MURO

                        ' Precalculated floors share the floor section and are grouped by count
                        ' index 1 alone.
                        Case E_TIPO_PRECALCOLATA.pavimento

                            'non considera come struttura le pareti verso terreno se buttato flag analitico su terreno
                            If ClGlobal.prog.boolAnalitico_StruttureVersoTerreno And imposta_opzioni_privacy And str.verso.ToUpper = "TERRENO" Then
                                Exit Select
                            End If
                            '===================================================================
                            If elencoStruttureConsigliate IsNot Nothing Then
                                If elencoStruttureConsigliate.ContainsKey(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO) Then
                                    If elencoStruttureConsigliate(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO).Contains(str.id) Then
                                        Continue For
                                    End If
                                End If
                            End If
                            '===================================================================
                            bp.Image = Archivi.My.Resources.solaio_16
                            bp.Tag = IG.IG.E_MODO.E_INSERT_PAVIMENTIO
                            If flagSupera_numStruture AndAlso flag_conta_strutture Then
                                flagPiuDiUIRisultati = nrStrutture(1) > nrUIRisultati
                            Else
                                flagPiuDiUIRisultati = flagSupera_numStruture
                            End If
                            If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                                IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiAziendaPavimento, str.percorso, bpiStruttureInGruppipavimenti)
                            Else
                                bpiAziendaPavimento.Add(bp)
                            End If

                        ' Precalculated ceilings share the ceiling section and count index 2.
                        Case E_TIPO_PRECALCOLATA.soffitto

                            'non considera come struttura le pareti verso terreno se buttato flag analitico su terreno
                            If ClGlobal.prog.boolAnalitico_StruttureVersoTerreno And imposta_opzioni_privacy And str.verso.ToUpper = "TERRENO" Then
                                Exit Select
                            End If
                            '===================================================================
                            If elencoStruttureConsigliate IsNot Nothing Then
                                If elencoStruttureConsigliate.ContainsKey(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO) Then
                                    If elencoStruttureConsigliate(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO).Contains(str.id) Then
                                        Continue For
                                    End If
                                End If
                            End If
                            '===================================================================
                            bp.Image = Archivi.My.Resources.soffitto_16
                            bp.Tag = IG.IG.E_MODO.E_INSERT_SOFFITTO
                            If flagSupera_numStruture AndAlso flag_conta_strutture Then
                                flagPiuDiUIRisultati = nrStrutture(2) > nrUIRisultati
                            Else
                                flagPiuDiUIRisultati = flagSupera_numStruture
                            End If
                            If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                                IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiAziendaSoffitto, str.percorso, bpiStruttureInGruppisoffitti)
                            Else
                                bpiAziendaSoffitto.Add(bp)
                            End If
                        ' Precalculated doors join the shared door section, grouped by the door
                        ' count (index 3).
                        Case E_TIPO_PRECALCOLATA.E_PORTE
                            '===================================================================
                            If elencoStruttureConsigliate IsNot Nothing Then
                                If elencoStruttureConsigliate.ContainsKey(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA) Then
                                    If elencoStruttureConsigliate(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA).Contains(str.id) Then
                                        Continue For
                                    End If
                                End If
                            End If
                            '===================================================================
                            bp.Image = Archivi.My.Resources.porta_16
                            bp.Tag = IG.IG.E_MODO.E_INSERT_PORTA
                            If flagSupera_numStruture AndAlso flag_conta_strutture Then
                                flagPiuDiUIRisultati = nrStrutture(3) > nrUIRisultati
                            Else
                                flagPiuDiUIRisultati = flagSupera_numStruture
                            End If
                            If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                                IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiAziendaPorta, str.percorso, bpiStruttureInGruppiporta_finestra_fuorivista)
                            Else
                                bpiAziendaPorta.Add(bp)
                            End If
                    End Select
                    ' One Click handler for every precalculated sub-kind, attached after the inner
                    ' Select.
                    AddHandler bp.Click, AddressOf IG_DisegnaUnaStruttura
                ' Terrain structures, kind code KP, use the floor icon and floor mode and count
                ' index 7. They are filed in bpiPonti, the list later shown under the
                ' terrain-structure label. Because index 7 plays no part in the global flag, in
                ' mode 0 they are grouped only if another category has already set it.
                Case E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    '===================================================================
                    If elencoStruttureConsigliate IsNot Nothing Then
                        If elencoStruttureConsigliate.ContainsKey(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO) Then
                            If elencoStruttureConsigliate(Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO).Contains(str.id) Then
                                Continue For
                            End If
                        End If
                    End If
                    '===================================================================
                    bp.Name = String.Format(bp.Name, "KP", "", "")
                    bp.Tag = IG.IG.E_MODO.E_INSERT_PAVIMENTIO
                    bp.Image = Archivi.My.Resources.solaio_16
                    If flagSupera_numStruture AndAlso flag_conta_strutture Then
                        flagPiuDiUIRisultati = nrStrutture(7) > nrUIRisultati
                    Else
                        flagPiuDiUIRisultati = flagSupera_numStruture
                    End If
                    If flagPiuDiUIRisultati AndAlso str.percorso <> "" Then
                        IG_AggiornaPulsantiEdificio_CreaCartelle(bp, bpiPonti, str.percorso, bpiStruttureInGruppiTerreno)
                    Else
                        bpiPonti.Add(bp)
                    End If

                    AddHandler bp.Click, AddressOf IG_DisegnaUnaStruttura
            End Select
            ' Restore the path saved before bucketing, so the alphabetic folder name does not take
            ' the place of the structure's own percorso after this pass.
            str.percorso = percorsoTemp
            ' Only clears the local variable str.
            str = Nothing
        Next
        ' Close connection

        ChiudiDB(connectionDb)

        ' Tags read by IG_MostraBrowserStrutture as two pipe-separated numbers. Integer.ToString
        ' gives "1|0" for the wall button and "1|1" for the door button. Windows and glazed walls
        ' share "2|0".
        btnInvolucro_Disegna_Muro.Tag = 1.ToString & "|" & 0.ToString ' muro verticale
        btnInvolucro_Disegna_Porta.Tag = 1.ToString & "|" & 1.ToString ' porta 
        btnInvolucro_Disegna_Finestra.Tag = 2.ToString & "|" & 0.ToString 'porta finestra senza serramento
        btnInvolucro_Disegna_Copertura.Tag = 1.ToString & "|" & 2.ToString ' coperture da riconvertire
        btnInvolucro_Disegna_Pavimento.Tag = 1.ToString & "|" & 3.ToString
        btnInvolucro_Disegna_Soffitto.Tag = 1.ToString & "|" & 6.ToString
        btnInvolucro_Disegna_MuroVetrato.Tag = 2.ToString & "|" & 0.ToString
        ' MouseDown, not Click, on the ribbon buttons opens the structure browser. The popup
        ' entries keep their own Click handlers for drawing or creating structures.
        AddHandler btnInvolucro_Disegna_Muro.MouseDown, AddressOf IG_MostraBrowserStrutture
        AddHandler btnInvolucro_Disegna_Porta.MouseDown, AddressOf IG_MostraBrowserStrutture
        AddHandler btnInvolucro_Disegna_Finestra.MouseDown, AddressOf IG_MostraBrowserStrutture
        AddHandler btnInvolucro_Disegna_Copertura.MouseDown, AddressOf IG_MostraBrowserStrutture
        AddHandler btnInvolucro_Disegna_Pavimento.MouseDown, AddressOf IG_MostraBrowserStrutture
        AddHandler btnInvolucro_Disegna_MuroVetrato.MouseDown, AddressOf IG_MostraBrowserStrutture


        ' Each section consists of a bold label with extra top padding, followed by its list.
        ' Every list holds at least its "new" entry, so each Count test passes and every section
        ' shows at least one item.
        lim = New DevComponents.DotNetBar.LabelItem("Pareti", My.Resources.Pareti)
        lim.PaddingBottom = 2
        lim.PaddingTop = 5
        lim.FontBold = True
        btnInvolucro_Disegna_Muro.SubItems.Add(lim)
        If bpiAziendaMuro.Count > 0 Then btnInvolucro_Disegna_Muro.SubItems.AddRange(bpiAziendaMuro.ToArray)

        ' Partitions appear in the wall popup as a second section, below the walls and cassonetti.
        lim = New DevComponents.DotNetBar.LabelItem("Tramezzi interni", My.Resources.Tramezzi_interni)
        lim.PaddingBottom = 2
        lim.PaddingTop = 5
        lim.FontBold = True
        btnInvolucro_Disegna_Muro.SubItems.Add(lim)
        If bpiTramezzo.Count > 0 Then btnInvolucro_Disegna_Muro.SubItems.AddRange(bpiTramezzo.ToArray)
        ' When grouping is on, the popup font drops to the 9-point standard font, replacing the
        ' fontNuovo set at the top. Otherwise the top setting stays.
        If flagSupera_numStruture Then btnInvolucro_Disegna_Muro.PopupFont = clFont.FontStandard(9, False)

        lim = New DevComponents.DotNetBar.LabelItem("Porte", My.Resources.Porte)
        lim.PaddingBottom = 2
        lim.PaddingTop = 5
        lim.FontBold = True
        btnInvolucro_Disegna_Porta.SubItems.Add(lim)
        If bpiAziendaPorta.Count > 0 Then btnInvolucro_Disegna_Porta.SubItems.AddRange(bpiAziendaPorta.ToArray)
        If flagSupera_numStruture Then btnInvolucro_Disegna_Porta.PopupFont = clFont.FontStandard(9, False)

        ' The window popup holds two sections: windows, then skylights.
        lim = New DevComponents.DotNetBar.LabelItem("Finestre", My.Resources.Finestre0)
        lim.PaddingBottom = 2
        lim.PaddingTop = 5
        lim.FontBold = True
        btnInvolucro_Disegna_Finestra.SubItems.Add(lim)
        If bpiFinestre.Count > 0 Then btnInvolucro_Disegna_Finestra.SubItems.AddRange(bpiFinestre.ToArray)
        lim = New DevComponents.DotNetBar.LabelItem("Lucernari", My.Resources.Lucernari)
        lim.PaddingBottom = 2
        lim.PaddingTop = 5
        lim.FontBold = True
        btnInvolucro_Disegna_Finestra.SubItems.Add(lim)
        If bpiFinestreLucenario.Count > 0 Then btnInvolucro_Disegna_Finestra.SubItems.AddRange(bpiFinestreLucenario.ToArray)
        If flagSupera_numStruture Then btnInvolucro_Disegna_Finestra.PopupFont = clFont.FontStandard(9, False)


        ' Roofs have their own popup with a single section.
        lim = New DevComponents.DotNetBar.LabelItem("coperture", My.Resources.Coperture)
        lim.PaddingBottom = 2
        lim.PaddingTop = 5
        lim.FontBold = True
        btnInvolucro_Disegna_Copertura.SubItems.Add(lim)
        If bpiCoperture.Count > 0 Then btnInvolucro_Disegna_Copertura.SubItems.AddRange(bpiCoperture.ToArray)
        If flagSupera_numStruture Then btnInvolucro_Disegna_Copertura.PopupFont = clFont.FontStandard(9, False)

        ' The floor popup collects floors and ceilings, plus terrain structures when the analytic
        ' option is on. The 9-point font switch is made before the later sections are added, and
        ' it applies to the popup as a whole.
        lim = New DevComponents.DotNetBar.LabelItem("pavimenti", My.Resources.Pavimenti)
        lim.PaddingBottom = 2
        lim.PaddingTop = 5
        lim.FontBold = True
        btnInvolucro_Disegna_Pavimento.SubItems.Add(lim)
        If bpiAziendaPavimento.Count > 0 Then btnInvolucro_Disegna_Pavimento.SubItems.AddRange(bpiAziendaPavimento.ToArray)
        If flagSupera_numStruture Then btnInvolucro_Disegna_Pavimento.PopupFont = clFont.FontStandard(9, False)

        lim = New DevComponents.DotNetBar.LabelItem("soffitti", My.Resources.Soffitti)
        lim.PaddingBottom = 2
        lim.PaddingTop = 5
        lim.FontBold = True
        btnInvolucro_Disegna_Pavimento.SubItems.Add(lim)
        If bpiAziendaSoffitto.Count > 0 Then btnInvolucro_Disegna_Pavimento.SubItems.AddRange(bpiAziendaSoffitto.ToArray)

        ' Without the analytic option, the terrain list is built in the loop but never shown.
        If ClGlobal.prog.boolAnalitico_StruttureVersoTerreno Then
            lim = New DevComponents.DotNetBar.LabelItem("pavimenti", My.Resources.Strutture_verso_terreno)
            lim.PaddingBottom = 2
            lim.PaddingTop = 5
            lim.FontBold = True
            btnInvolucro_Disegna_Pavimento.SubItems.Add(lim)
            If bpiPonti.Count > 0 Then btnInvolucro_Disegna_Pavimento.SubItems.AddRange(bpiPonti.ToArray)
        End If


        '===========================================================================
        btnInvolucro_Disegna_Wizard_Ponti.Visible = True
        ' The bridge wizard button is made visible and placed first in the horizontal-bridge
        ' popup, followed by the entry added by aggiungiPulsanteEliminaPonti, and then the bridge
        ' sections.
        btnInvolucro_Disegna_PonteH.SubItems.Add(btnInvolucro_Disegna_Wizard_Ponti)

        aggiungiPulsanteEliminaPonti(btnInvolucro_Disegna_PonteH)
        '===========================================================================
        lim = New DevComponents.DotNetBar.LabelItem("pontih", My.Resources.Ponti_orizzontali)
        lim.PaddingBottom = 2
        lim.PaddingTop = 5
        lim.FontBold = True
        ' Horizontal and vertical bridges both go into the PonteH popup, each under its own label.
        btnInvolucro_Disegna_PonteH.SubItems.Add(lim)
        If bpiPontiORIZZ.Count > 0 Then btnInvolucro_Disegna_PonteH.SubItems.AddRange(bpiPontiORIZZ.ToArray)
        lim = New DevComponents.DotNetBar.LabelItem("pontiv", My.Resources.Ponti_verticali)
        lim.PaddingBottom = 2
        lim.PaddingTop = 5
        lim.FontBold = True
        btnInvolucro_Disegna_PonteH.SubItems.Add(lim)
        If bpiPontiORIZZ.Count > 0 Then btnInvolucro_Disegna_PonteH.SubItems.AddRange(bpiPontiVERT.ToArray)
        If flagSupera_numStruture Then btnInvolucro_Disegna_PonteH.PopupFont = clFont.FontStandard(9, False)

        ' The glazed-wall popup holds the glazed walls and, under the glazed-roof label, the
        ' upper-glazing entries.
        lim = New DevComponents.DotNetBar.LabelItem("ParetiV", My.Resources.Pareti_vetrate)
        lim.PaddingBottom = 2
        lim.PaddingTop = 5
        lim.FontBold = True
        btnInvolucro_Disegna_MuroVetrato.SubItems.Add(lim)
        If bpiFinestreMuroVetrato.Count > 0 Then btnInvolucro_Disegna_MuroVetrato.SubItems.AddRange(bpiFinestreMuroVetrato.ToArray)

        lim = New DevComponents.DotNetBar.LabelItem("CopertureV", My.Resources.Coperture_vetrate)
        lim.PaddingBottom = 2
        lim.PaddingTop = 5
        lim.FontBold = True
        btnInvolucro_Disegna_MuroVetrato.SubItems.Add(lim)
        If bpiFinestreSOPRA.Count > 0 Then btnInvolucro_Disegna_MuroVetrato.SubItems.AddRange(bpiFinestreSOPRA.ToArray)
        If flagSupera_numStruture Then btnInvolucro_Disegna_MuroVetrato.PopupFont = clFont.FontStandard(9, False)

        ' Called once all buttons are built, pairing with the IG_AggiungiStruttureStandard call
        ' made before the loop.
        IG_EliminaStruttureStandard()
    End Sub

End Class
