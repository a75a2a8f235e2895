' Runs the context menu of this zones control and the paste of copied items into the project
' database, and forwards events raised by the child editors. When the menu opens,
' Refresh_cosa_ho_selezionato classifies the current selection, and the result is stored in
' ContextMenuStrip1.Tag; the delete and duplicate handlers read that Tag back and raise events
' carrying it. Pasting works on the shared lists ListaUICopiate, ListaZoneCopiate and
' ListaZoneNonCopiate. Incolla_NuoveUI must set GUID_UISelezionata before each call to
' Incolla_Zone, because that is where the pasted zones are attached. The pEsci flag stops the grid
' from reloading while several filter checkboxes are changed in a row.
Imports System.Data.SqlServerCe
Imports Syncfusion
Imports Syncfusion.Pdf
Imports Termolog.Archivi
Partial Public Class ctrLeZone
    Inherits System.Windows.Forms.UserControl

#Region "dichiarazioni"
#Region "clipboard"
#End Region
#Region "variabili selezionate"
#End Region
#End Region

#Region "controlli"
#End Region

#Region "Enum"
    ''' <summary>
    ''' Grid column indexes. They start at 1 and count up by one, so ui is 2, nome is 4 and piani is
    ''' 21.
    ''' </summary>
    Private Enum E_COL
        edificio = 1
        ui
        luc
        nome
        cognome
        millesimi
        piano
        interno
        scala
        locale
        su
        hn
        sl
        hl
        foglio
        particella
        subalt
        sezAmm
        sezUrb
        categoria
        piani
    End Enum
    ''' <summary>
    ''' Kind of the current tree or grid selection. The explicit values match the implicit sequence:
    ''' EI is 0, UI 1, singoloLOCALE 2, singolaZR 3, singolaZNR 4, collZR 5, collZNR_ZoneNon 6,
    ''' collZNR_Serre 7, collZNR_EdConf 8 and Altro 9. EDIFICIO is set apart at 10.
    ''' </summary>
    Public Enum E_COSA_HO_SELEZIONATO
        EI
        UI

        singoloLOCALE = 2
        singolaZR
        singolaZNR

        collZR = 5
        collZNR_ZoneNon
        collZNR_Serre
        collZNR_EdConf
        Altro

        EDIFICIO = 10
    End Enum
    ''' <summary>
    ''' Zero-based: E_LOCALE_2013 is 0 and E_EDIFICIO is 6.
    ''' </summary>
    Public Enum E_COSA_STO_FACENDO
        E_LOCALE_2013
        E_ZONA
        E_IMPIANTO
        E_UNITA_IMMOBILIARE
        E_ZONANON
        E_EDIFICIO_IMPIANTO
        E_EDIFICIO
    End Enum

#End Region

#Region "eventi"
    ''' <summary>
    ''' Signatures of the events this control raises. Selections of buildings and units carry a GUID
    ''' string, while selections of zones, bordering zones and rooms carry an integer database id.
    ''' </summary>
    Public Delegate Sub AggiornaEventHandler()
    Public Delegate Sub AnnullaEventHandler()
    Public Delegate Sub DuplicaSelezioneEventHandler(ByVal cosa As E_COSA_HO_SELEZIONATO)
    Public Delegate Sub EliminaSelezioneEventHandler(ByVal cosa As E_COSA_HO_SELEZIONATO)
    Public Delegate Sub NuovoEventHandler(ByVal cosa As E_COSA_HO_SELEZIONATO)
    Public Delegate Sub RegistraEventHandler()
    Public Delegate Sub Selezionata_CollezioneZoneNREventHandler(ByVal GUID_UISelezionata As String)
    Public Delegate Sub Selezionata_CollezioneZoneREventHandler(ByVal GUID_UISelezionata As String)
    Public Delegate Sub Selezionata_EdificioEventHandler(ByVal GUID_Edificio As String)
    Public Delegate Sub Selezionata_UIEventHandler(ByVal GUID_UI As String)
    Public Delegate Sub Selezionata_ZonaEventHandler(ByVal idDB As Integer)
    Public Delegate Sub Selezionata_ZonaNONEventHandler(ByVal idDB As Integer)
    Public Delegate Sub Selezionato_LocaleEventHandler(ByVal idDB As Integer)
    Public Delegate Sub vaiAIGEventHandler()

#End Region

#Region "gestione clipboard"
    ''' <summary>
    ''' Pastes each copied unit as a new unit of the selected building, then pastes the zones that
    ''' belonged to that source unit under the new copy. When no units were copied, it pastes every
    ''' copied zone under the currently selected unit instead.
    ''' </summary>
    Private Sub Incolla_NuoveUI()
        ' Errors are suppressed, so a statement that fails is skipped and execution continues with
        ' the next one, both here and in Incolla_Zone.
        On Error Resume Next
        Dim UIsorgente As Archivi.Edificio.UnitàImmobiliare
        If (ListaUICopiate.Count > 0) Then
            For i = 0 To ListaUICopiate.Count - 1
                UIsorgente = ClGlobal.edificio.GetUnitàImmobiliare(ListaUICopiate(i))
                Dim newUI As New Archivi.Edificio.UnitàImmobiliare
                ' The name, GUID and color are generated fresh rather than copied, so the copy can
                ' be told apart from its source. The building is the selected one, not the
                ' source's building.
                newUI.Nome = ClGlobal.edificio.UnitàImmobiliari.GetNomeNuovo("")
                newUI.GUID = Guid.NewGuid.ToString
                newUI.Note = UIsorgente.Note
                newUI.Edificio = Me.GUID_EdificioSelezionato
                newUI.TipoContabilizzazioneC = UIsorgente.TipoContabilizzazioneC
                newUI.TipoContabilizzazioneW = UIsorgente.TipoContabilizzazioneW
                newUI.TipoContabilizzazioneH = UIsorgente.TipoContabilizzazioneH
                newUI.TutteUICOntabilizzateUguale = UIsorgente.TutteUICOntabilizzateUguale
                newUI.Dati_Aggiuntivi.Telaio_APE_Legge90 = UIsorgente.Dati_Aggiuntivi.Telaio_APE_Legge90
                newUI.Dati_Aggiuntivi.Telaio_ALTRO_APE_Legge90 = UIsorgente.Dati_Aggiuntivi.Telaio_ALTRO_APE_Legge90
                newUI.Dati_Aggiuntivi.Vetro_APE_Legge90 = UIsorgente.Dati_Aggiuntivi.Vetro_APE_Legge90
                newUI.Dati_Aggiuntivi.Vetro_ALTRO_APE_Legge90 = UIsorgente.Dati_Aggiuntivi.Vetro_ALTRO_APE_Legge90
                newUI.Dati_Aggiuntivi.Ombreggiatura_APE_Legge90 = UIsorgente.Dati_Aggiuntivi.Ombreggiatura_APE_Legge90
                newUI.Dati_Aggiuntivi.Ombreggiatura_ALTRO_APE_Legge90 = UIsorgente.Dati_Aggiuntivi.Ombreggiatura_ALTRO_APE_Legge90
                newUI.Dati_Aggiuntivi.InfoMiglioramentoPrestazioneEnergetica_APE_Legge90 = UIsorgente.Dati_Aggiuntivi.InfoMiglioramentoPrestazioneEnergetica_APE_Legge90
                newUI.Dati_Aggiuntivi.idAmministratore = UIsorgente.Dati_Aggiuntivi.idAmministratore
                newUI.Dati_Aggiuntivi.IdProprietario = UIsorgente.Dati_Aggiuntivi.IdProprietario
                newUI.Dati_Aggiuntivi.IdResponsabile = UIsorgente.Dati_Aggiuntivi.IdResponsabile
                newUI.Dati_Aggiuntivi.UsoDatiProgetto = UIsorgente.Dati_Aggiuntivi.UsoDatiProgetto
                newUI.Dati_Aggiuntivi.Subalterno = UIsorgente.Dati_Aggiuntivi.Subalterno
                newUI.Colore = ClGlobal.edificio.UnitàImmobiliari.GetColore

                ' Each inspection record is rebuilt as a new clSopralluogo, so the new unit's list
                ' does not hold the source's objects. ID_DB is carried over unchanged.
                For j = 0 To UIsorgente.Dati_Aggiuntivi.Sopralluoghi.Count - 1
                    Dim DEstno As New Archivi.clSopralluogo
                    DEstno.cmbDatiIngresso = UIsorgente.Dati_Aggiuntivi.Sopralluoghi(j).cmbDatiIngresso
                    DEstno.Data = UIsorgente.Dati_Aggiuntivi.Sopralluoghi(j).Data
                    DEstno.ID_DB = UIsorgente.Dati_Aggiuntivi.Sopralluoghi(j).ID_DB
                    DEstno.Nome = UIsorgente.Dati_Aggiuntivi.Sopralluoghi(j).Nome
                    DEstno.Note = UIsorgente.Dati_Aggiuntivi.Sopralluoghi(j).Note
                    DEstno.Presenza = UIsorgente.Dati_Aggiuntivi.Sopralluoghi(j).Presenza
                    DEstno.ID_Presenza = UIsorgente.Dati_Aggiuntivi.Sopralluoghi(j).ID_Presenza
                    newUI.Dati_Aggiuntivi.Sopralluoghi.Add(DEstno)
                Next

                ' Interventions are copied into new clIntervento objects in the same way.
                For j = 0 To UIsorgente.Interventi.Count - 1
                    Dim DEstno As New Archivi.clIntervento
                    DEstno.Anno = UIsorgente.Interventi(j).Anno
                    DEstno.Data = UIsorgente.Interventi(j).Data
                    DEstno.Descrizione = UIsorgente.Interventi(j).Descrizione
                    DEstno.InterventoFER = UIsorgente.Interventi(j).InterventoFER
                    DEstno.InterventoImpianto = UIsorgente.Interventi(j).InterventoImpianto
                    DEstno.InterventoInvolucro = UIsorgente.Interventi(j).InterventoInvolucro
                    DEstno.Tipo = UIsorgente.Interventi(j).Tipo
                    DEstno.TuttiSub = UIsorgente.Interventi(j).TuttiSub
                    newUI.Interventi.Add(DEstno)
                Next

                ' Copies the cadastral data, installation years, system GUIDs and IDs, owner and
                ' manager ids, thousandths, floor data and notes from the source unit.
                newUI.Dati_Aggiuntivi.CategoriaCatastale = UIsorgente.Dati_Aggiuntivi.CategoriaCatastale
                newUI.Dati_Aggiuntivi.AnnoInstallazioneGeneratore_H_Legge192 = UIsorgente.Dati_Aggiuntivi.AnnoInstallazioneGeneratore_H_Legge192
                newUI.Dati_Aggiuntivi.AnnoInstallazioneGeneratore_W_Legge192 = UIsorgente.Dati_Aggiuntivi.AnnoInstallazioneGeneratore_W_Legge192
                newUI.Dati_Aggiuntivi.AnnoInstallazioneImpiantoEnEl_Legge192 = UIsorgente.Dati_Aggiuntivi.AnnoInstallazioneImpiantoEnEl_Legge192
                newUI.Dati_Aggiuntivi.AnnoInstallazioneImpiantoEnTer_Legge192 = UIsorgente.Dati_Aggiuntivi.AnnoInstallazioneImpiantoEnTer_Legge192
                newUI.Dati_Aggiuntivi.Foglio = UIsorgente.Dati_Aggiuntivi.Foglio
                newUI.Dati_Aggiuntivi.GUID_C = UIsorgente.Dati_Aggiuntivi.GUID_C
                newUI.Dati_Aggiuntivi.GUID_C2 = UIsorgente.Dati_Aggiuntivi.GUID_C2
                newUI.Dati_Aggiuntivi.GUID_H = UIsorgente.Dati_Aggiuntivi.GUID_H
                newUI.Dati_Aggiuntivi.GUID_H2 = UIsorgente.Dati_Aggiuntivi.GUID_H2
                newUI.Dati_Aggiuntivi.GUID_W = UIsorgente.Dati_Aggiuntivi.GUID_W
                newUI.Dati_Aggiuntivi.GUID_W2 = UIsorgente.Dati_Aggiuntivi.GUID_W2
                newUI.Dati_Aggiuntivi.idAmministratore = UIsorgente.Dati_Aggiuntivi.idAmministratore
                newUI.Dati_Aggiuntivi.IdProprietario = UIsorgente.Dati_Aggiuntivi.IdProprietario
                newUI.Dati_Aggiuntivi.IdProprietario2 = UIsorgente.Dati_Aggiuntivi.IdProprietario2
                newUI.Dati_Aggiuntivi.IdProprietario3 = UIsorgente.Dati_Aggiuntivi.IdProprietario3
                newUI.Dati_Aggiuntivi.IdProprietario4 = UIsorgente.Dati_Aggiuntivi.IdProprietario4
                newUI.Dati_Aggiuntivi.IdResponsabile = UIsorgente.Dati_Aggiuntivi.IdResponsabile
                newUI.Dati_Aggiuntivi.ID_C_1 = UIsorgente.Dati_Aggiuntivi.ID_C_1
                newUI.Dati_Aggiuntivi.ID_C_2 = UIsorgente.Dati_Aggiuntivi.ID_C_2
                newUI.Dati_Aggiuntivi.ID_C_3 = UIsorgente.Dati_Aggiuntivi.ID_C_3
                newUI.Dati_Aggiuntivi.ID_C_4 = UIsorgente.Dati_Aggiuntivi.ID_C_4
                newUI.Dati_Aggiuntivi.ID_H_1 = UIsorgente.Dati_Aggiuntivi.ID_H_1
                newUI.Dati_Aggiuntivi.ID_H_2 = UIsorgente.Dati_Aggiuntivi.ID_H_2
                newUI.Dati_Aggiuntivi.ID_H_3 = UIsorgente.Dati_Aggiuntivi.ID_H_3
                newUI.Dati_Aggiuntivi.ID_H_4 = UIsorgente.Dati_Aggiuntivi.ID_H_4
                newUI.Dati_Aggiuntivi.ID_W_1 = UIsorgente.Dati_Aggiuntivi.ID_W_1
                newUI.Dati_Aggiuntivi.ID_W_2 = UIsorgente.Dati_Aggiuntivi.ID_W_2
                newUI.Dati_Aggiuntivi.ID_W_3 = UIsorgente.Dati_Aggiuntivi.ID_W_3
                newUI.Dati_Aggiuntivi.ID_W_4 = UIsorgente.Dati_Aggiuntivi.ID_W_4
                newUI.Dati_Aggiuntivi.Interno = UIsorgente.Dati_Aggiuntivi.Interno
                newUI.Dati_Aggiuntivi.Millesimi = UIsorgente.Dati_Aggiuntivi.Millesimi
                newUI.Dati_Aggiuntivi.MillesimiAscensore = UIsorgente.Dati_Aggiuntivi.MillesimiAscensore
                newUI.Dati_Aggiuntivi.NoteAPE = UIsorgente.Dati_Aggiuntivi.NoteAPE
                newUI.Dati_Aggiuntivi.NoteFER = UIsorgente.Dati_Aggiuntivi.NoteFER
                newUI.Dati_Aggiuntivi.NoteImpianto = UIsorgente.Dati_Aggiuntivi.NoteImpianto
                newUI.Dati_Aggiuntivi.NoteInvolucro = UIsorgente.Dati_Aggiuntivi.NoteInvolucro
                newUI.Dati_Aggiuntivi.NPiani = UIsorgente.Dati_Aggiuntivi.NPiani
                newUI.Dati_Aggiuntivi.NPiano = UIsorgente.Dati_Aggiuntivi.NPiano
                newUI.Dati_Aggiuntivi.Ombreggiatura_ALTRO_APE_Legge90 = UIsorgente.Dati_Aggiuntivi.Ombreggiatura_ALTRO_APE_Legge90
                newUI.Dati_Aggiuntivi.Ombreggiatura_APE_Legge90 = UIsorgente.Dati_Aggiuntivi.Ombreggiatura_APE_Legge90
                newUI.Dati_Aggiuntivi.Particella = UIsorgente.Dati_Aggiuntivi.Particella
                newUI.Dati_Aggiuntivi.Scala = UIsorgente.Dati_Aggiuntivi.Scala
                newUI.Dati_Aggiuntivi.SezAmministrativa = UIsorgente.Dati_Aggiuntivi.SezAmministrativa
                newUI.Dati_Aggiuntivi.SezUrbana = UIsorgente.Dati_Aggiuntivi.SezUrbana
                ' GUID_UISelezionata must point at the new unit before Incolla_Zone runs, because
                ' that routine attaches every zone it pastes to GUID_UISelezionata. Example: units
                ' A and B are copied with zones a1 and b1. The first pass creates A2 and pastes a1
                ' under it, and the second pass creates B2 and pastes b1.
                ClGlobal.edificio.UnitàImmobiliari.Add(newUI)
                GUID_UISelezionata = newUI.GUID
                Incolla_Zone(UIsorgente.GUID)
            Next
        Else
            Incolla_Zone()
        End If
    End Sub

    ''' <summary>
    ''' Turns each copied heated zone into a new record. It moves the zone to the selected unit,
    ''' clears its Id, gives it a new GUID and a unique name, drops rooms whose GUIDGrafica is "-1",
    ''' writes the zone to the database and records its name. An empty GUIDUI pastes all copied
    ''' zones; otherwise only zones whose GUID_UI equals it are pasted.
    ''' </summary>
    Private Sub Incolla_Zone(Optional ByVal GUIDUI As String = "")
        On Error Resume Next
        ' Names assigned during this call, passed to GetNomeNuovaZona so that zones pasted
        ' together do not receive the same name.
        Dim lista As New List(Of String)

        For k = 0 To ListaZoneCopiate.Count - 1
            If GUIDUI <> "" Then
                If ListaZoneCopiate(k).GUID_UI <> GUIDUI Then
                    Continue For
                End If
            End If
            ' The entries of ListaZoneCopiate are changed in place. A zone already pasted
            ' therefore carries the new unit's GUID and no longer matches a later source-GUID
            ' filter.
            ListaZoneCopiate(k).GUID_UI = Me.GUID_UISelezionata
            ListaZoneCopiate(k).Id = 0
            ListaZoneCopiate(k).GUID = Guid.NewGuid.ToString

            ListaZoneCopiate(k).Descrizione = ClGlobal.prog.IstanzaProprieta.GetNomeNuovaZona("Zona", lista)

            ' Rooms with GUIDGrafica "-1" are gathered first and removed in a second loop.
            ' Removing them inside the indexed loop would shift the later items and skip some of
            ' them. The remaining rooms get Id 0.
            Dim collLocali As New List(Of TERMOLOG.Archivi.Edificio.clLocale_11300)
            For l = 0 To ListaZoneCopiate(k).collLocali.Count - 1
                If ListaZoneCopiate(k).collLocali(l).GUIDGrafica = "-1" Then
                    collLocali.Add(ListaZoneCopiate(k).collLocali(l))
                Else
                    ListaZoneCopiate(k).collLocali(l).Id = 0
                End If
            Next
            For l = 0 To collLocali.Count - 1
                ListaZoneCopiate(k).collLocali.Remove(collLocali(l))
            Next
            ListaZoneCopiate(k).writeOnDB(Nothing, ClGlobal.File_DB)
            ' Dictionary.Add throws when the key is already present; under On Error Resume Next
            ' that line is simply skipped.
            Me.dizionarionomiZR.Add(ListaZoneCopiate(k).Descrizione, ListaZoneCopiate(k).Descrizione)
            lista.Add(ListaZoneCopiate(k).Descrizione)
        Next
    End Sub

    ''' <summary>
    ''' Pastes copied bordering (non-heated) zones. Each keeps its own prefix, gets a new GUID, Id 0
    ''' and a name that is unique against the names given in this call, and is then written to the
    ''' database and added to dizionarionomiZNR.
    ''' </summary>
    Private Sub Incolla_AmbientiConfinanti()
        On Error Resume Next
        Dim lista As New List(Of String)
        For k = 0 To ListaZoneNonCopiate.Count - 1
            Dim prefisso = ListaZoneNonCopiate(k).Prefisso
            ListaZoneNonCopiate(k).GUID = Guid.NewGuid.ToString
            ListaZoneNonCopiate(k).Id = 0
            ListaZoneNonCopiate(k).Descrizione = ClGlobal.prog.IstanzaProprieta.GetNomeNuovaZonaNon(prefisso, lista)

            ListaZoneNonCopiate(k).WriteOnDB(Nothing, ClGlobal.File_DB)
            Me.dizionarionomiZNR.Add(ListaZoneNonCopiate(k).Descrizione, ListaZoneNonCopiate(k).Descrizione)

            lista.Add(ListaZoneNonCopiate(k).Descrizione)

        Next
    End Sub
    ''' <summary>
    ''' After copying, the paste item mirrors the copy item's caption, so "Copia Edificio" becomes
    ''' "Incolla Edificio".
    ''' </summary>
    Private Sub CopiaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopiaToolStripMenuItem.Click
        Me.Copia()
        Me.IncollaToolStripMenuItem.Text = CopiaToolStripMenuItem.Text.Replace("Copia", "Incolla")
    End Sub

    Private Sub EliminaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EliminaToolStripMenuItem.Click
        ' The Tag was set when the menu opened, so the event reports the selection as it was at
        ' that moment.
        Dim cosa As E_COSA_HO_SELEZIONATO = ContextMenuStrip1.Tag
        RaiseEvent EliminaSelezione(cosa)
    End Sub

    Private Sub DuplicaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicaToolStripMenuItem.Click
        Dim cosa As E_COSA_HO_SELEZIONATO = ContextMenuStrip1.Tag
        RaiseEvent DuplicaSelezione(cosa)
    End Sub

    Private Sub IncollaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IncollaToolStripMenuItem.Click
        Me.Incolla()
    End Sub

    ''' <summary>
    ''' Rebuilds the menu state every time it opens. Copy is enabled only for single zones, units,
    ''' zone collections and the building. For EI, singoloLOCALE and Altro, Case Else also disables
    ''' duplicate and delete. When Owner.ApeSmart is set, copy, paste and new building are turned
    ''' off, and so are duplicate and delete for buildings and units.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        On Error Resume Next
        Dim cosa As E_COSA_HO_SELEZIONATO
        ' If cosa is not filled, it keeps its default of 0, which is EI.
        Me.Refresh_cosa_ho_selezionato(cosa)
        Me.ContextMenuStrip1.Tag = cosa
        Me.CopiaToolStripMenuItem.Enabled = (cosa = E_COSA_HO_SELEZIONATO.singolaZR _
                                             OrElse cosa = E_COSA_HO_SELEZIONATO.singolaZNR _
                                             OrElse cosa = E_COSA_HO_SELEZIONATO.UI _
                                             OrElse cosa = E_COSA_HO_SELEZIONATO.collZR _
                                             OrElse cosa = E_COSA_HO_SELEZIONATO.collZNR_EdConf _
                                             OrElse cosa = E_COSA_HO_SELEZIONATO.collZNR_Serre _
                                             OrElse cosa = E_COSA_HO_SELEZIONATO.collZNR_ZoneNon _
                                             OrElse cosa = E_COSA_HO_SELEZIONATO.EDIFICIO)

        Me.DuplicaToolStripMenuItem.Enabled = True
        Me.EliminaToolStripMenuItem.Enabled = True
        Select Case cosa
            Case E_COSA_HO_SELEZIONATO.EDIFICIO
                Me.CopiaToolStripMenuItem.Text = "Copia Edificio"
                Me.DuplicaToolStripMenuItem.Enabled = Not Owner.ApeSmart
                Me.EliminaToolStripMenuItem.Enabled = Not Owner.ApeSmart
            Case E_COSA_HO_SELEZIONATO.singolaZR
                Me.CopiaToolStripMenuItem.Text = My.Resources.Copia_Zona_climatizzata
            Case E_COSA_HO_SELEZIONATO.singolaZNR
                Me.CopiaToolStripMenuItem.Text = My.Resources.Copia_Zona_confinante
            Case E_COSA_HO_SELEZIONATO.UI
                Me.CopiaToolStripMenuItem.Text = My.Resources.Copia_Unità_immobiliare
                Me.DuplicaToolStripMenuItem.Enabled = Not Owner.ApeSmart
                Me.EliminaToolStripMenuItem.Enabled = Not Owner.ApeSmart
                NuovaUnitàToolStripMenuItem.Enabled = Not Owner.ApeSmart
            Case E_COSA_HO_SELEZIONATO.collZR
                Me.CopiaToolStripMenuItem.Text = My.Resources.Copia_Zone_riscaldate
                Me.DuplicaToolStripMenuItem.Enabled = False
                Me.EliminaToolStripMenuItem.Enabled = False
            Case E_COSA_HO_SELEZIONATO.collZNR_EdConf
                Me.CopiaToolStripMenuItem.Text = My.Resources.Copia_Zone_confinanti_riscalda
                Me.DuplicaToolStripMenuItem.Enabled = False
                Me.EliminaToolStripMenuItem.Enabled = False
            Case E_COSA_HO_SELEZIONATO.collZNR_Serre
                Me.CopiaToolStripMenuItem.Text = My.Resources.Copia_Serre_solari
                Me.DuplicaToolStripMenuItem.Enabled = False
                Me.EliminaToolStripMenuItem.Enabled = False
            Case E_COSA_HO_SELEZIONATO.collZNR_ZoneNon
                Me.CopiaToolStripMenuItem.Text = My.Resources.Copia_Zone_confinanti_non_risc
                Me.DuplicaToolStripMenuItem.Enabled = False
                Me.EliminaToolStripMenuItem.Enabled = False
            Case Else
                Me.DuplicaToolStripMenuItem.Enabled = False
                Me.EliminaToolStripMenuItem.Enabled = False
        End Select

        ' Paste is disabled only when all four lists exist and are empty. If any list is Nothing
        ' the test fails, and paste follows ApeSmart instead.
        If ListaEDCopiate IsNot Nothing AndAlso ListaEDCopiate.Count = 0 AndAlso ListaUICopiate IsNot Nothing AndAlso ListaUICopiate.Count = 0 AndAlso ListaZoneCopiate IsNot Nothing AndAlso ListaZoneCopiate.Count = 0 AndAlso ListaZoneNonCopiate IsNot Nothing AndAlso ListaZoneNonCopiate.Count = 0 Then
            Me.IncollaToolStripMenuItem.Enabled = False
        Else
            Me.IncollaToolStripMenuItem.Enabled = Not Owner.ApeSmart
        End If

        If Owner.ApeSmart Then
            Me.CopiaToolStripMenuItem.Enabled = False
        End If

        Me.NuovoEdificioToolStripMenuItem.Enabled = Not Owner.ApeSmart
    End Sub

    ''' <summary>
    ''' One handler serves five menu items, and the sender's identity picks the kind to create. For
    ''' example, the new-room item raises singoloLOCALE (2).
    ''' </summary>
    Private Sub NuovoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovaUnitàToolStripMenuItem.Click,
                                                                                       NuovoEdificioToolStripMenuItem.Click,
                                                                                       NuovoLocaleToolStripMenuItem.Click,
                                                                                       NuovaConfinanteToolStripMenuItem.Click,
                                                                                       NuovaZonaToolStripMenuItem.Click
        On Error Resume Next
        Select Case True
            Case sender Is NuovaUnitàToolStripMenuItem
                RaiseEvent Nuovo(E_COSA_HO_SELEZIONATO.UI)
            Case sender Is NuovaZonaToolStripMenuItem
                RaiseEvent Nuovo(E_COSA_HO_SELEZIONATO.singolaZR)
            Case sender Is NuovoLocaleToolStripMenuItem
                RaiseEvent Nuovo(E_COSA_HO_SELEZIONATO.singoloLOCALE)
            Case sender Is (NuovaConfinanteToolStripMenuItem)
                RaiseEvent Nuovo(E_COSA_HO_SELEZIONATO.singolaZNR)
            Case sender Is NuovoEdificioToolStripMenuItem
                RaiseEvent Nuovo(E_COSA_HO_SELEZIONATO.EDIFICIO)
        End Select
    End Sub

#End Region

    Private Sub CtrEdificio1_Aggiorna() Handles CtrEdificio1.Aggiorna
        RaiseEvent Aggiorna()
    End Sub

    ''' <summary>
    ''' Edits made in the unit editor reload the grid here, while the building and zone editors pass
    ''' Aggiorna on to the owner instead.
    ''' </summary>
    Private Sub CtrUI1_Aggiorna() Handles CtrUI1.Aggiorna
        Me.Carica_Griglia(True, False)
    End Sub

    ''' <summary>
    ''' Centers both buttons vertically. For a panel 40 high and a button 24 high, Top is 20 - 12 =
    ''' 8. The Double result of / is converted to the Integer Top property.
    ''' </summary>
    Private Sub Panel_Registra_Annulla_Resize(sender As Object, e As EventArgs) Handles Panel_Registra_Annulla.Resize
        On Error Resume Next
        butREGISTRA.Top = Panel_Registra_Annulla.Height / 2 - butREGISTRA.Height / 2
        butANNULLA.Top = Panel_Registra_Annulla.Height / 2 - butANNULLA.Height / 2
    End Sub

    ''' <summary>
    ''' Shared by the four filter items. The rooms filter stays usable only while heated zones are
    ''' shown, and every change reloads the grid unless pEsci is set.
    ''' </summary>
    Private Sub LocaliToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles LocaliToolStripMenuItem.CheckedChanged,
                                                                                                EdificiToolStripMenuItem.CheckedChanged,
                                                                                                UnitàImmobiliariToolStripMenuItem.CheckedChanged,
                                                                                                ZoneClimatizzateToolStripMenuItem.CheckedChanged
        If pEsci Then Exit Sub
        LocaliToolStripMenuItem.Enabled = ZoneClimatizzateToolStripMenuItem.Checked()
        Me.Carica_Griglia(False, False)
    End Sub

    ''' <summary>
    ''' Turns every filter back on. pEsci blocks the reload that each Checked change would otherwise
    ''' start, so the grid loads once at the end instead of up to four times.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        pEsci = True

        LocaliToolStripMenuItem.Checked = True
        ZoneClimatizzateToolStripMenuItem.Checked = True
        UnitàImmobiliariToolStripMenuItem.Checked = True
        EdificiToolStripMenuItem.Checked = True
        LocaliToolStripMenuItem.Enabled = True

        pEsci = False
        Me.Carica_Griglia(False, False)
    End Sub

    ''' <summary>
    ''' Opens the filter list when the button face itself is clicked, not only when its arrow is
    ''' clicked.
    ''' </summary>
    Private Sub btnFiltro_Click(sender As Object, e As EventArgs) Handles btnFiltro.Click
        btnFiltro.DropDown.Show()
    End Sub

    ''' <summary>
    ''' The child editor's sender string is used as the key that CtrDispersioni1 navigates to before
    ''' the owner is asked to switch views. The zone and room handlers below work the same way.
    ''' </summary>
    Private Sub CtrUI1_VisualizzaInIG(sender As Object, e As EventArgs) Handles CtrUI1.VisualizzaInIG
        Me.CtrDispersioni1.goto_UI(sender.ToString)

        RaiseEvent vaiAIG()
    End Sub

    Private Sub CtrZONA1_VisualizzaInIG(sender As Object, e As EventArgs) Handles CtrZONA1.VisualizzaInIG
        Me.CtrDispersioni1.goto_Zona(sender.ToString)
        RaiseEvent vaiAIG()
    End Sub

    Private Sub CtrZONA1_VisualizzaInIGLocale(sender As Object, e As EventArgs) Handles CtrZONA1.VisualizzaInIGLocale
        Me.CtrDispersioni1.goto_Locale(sender.ToString)
        RaiseEvent vaiAIG()
    End Sub

    Private Sub CtrZONA1_AggiornaAlbero() Handles CtrZONA1.AggiornaAlbero
        RaiseEvent Aggiorna()
    End Sub

    Private Sub Panel_Registra_Annulla_Paint(sender As Object, e As PaintEventArgs) Handles Panel_Registra_Annulla.Paint
        ' Draws a silver separator along the top edge of the save/cancel panel.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, Panel_Registra_Annulla.Width, 0) ' RIDISEGNO
    End Sub

    ''' <summary>
    ''' Any of the four editors entering edit mode brings up the save/cancel panel.
    ''' </summary>
    Private Sub CtrUI1_inModifica(sender As Object, e As EventArgs) Handles CtrUI1.inModifica,
                                                                            CtrZONA1.inModifica,
                                                                            CtrEdificio1.inModifica,
                                                                            CtrZONENON1.inModifica
        Visualizza_Panel_Registra_Annulla()
    End Sub

End Class
