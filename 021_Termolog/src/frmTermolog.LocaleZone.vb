' Handles the ribbon commands for the zones page: it duplicates and deletes rooms, heated zones
' and bordering zones, and it shows or hides the edit buttons to match the kind of element
' selected in the tree. It also refreshes the plant grids when those controls raise their update
' events. Every routine works on shared form state: progettoCorrente, FolderTemp, the selection
' held by CtrHOME_Zone1.CtrLeZone1 and the dispersion table in CtrDispersioni1. The duplicate and
' delete routines follow the same order. They check isLocked, ask the user, save the dispersion
' table, change the records, then call clDati.AggiornaDati_Comune_Zone_Strutture before reloading
' the grid and reselecting, because the grid and later lookups read the refreshed project data.
#Region "Imports"
Imports System.Data.SqlServerCe

Imports System.Windows.Forms

Imports System.Drawing
Imports System.XML.XPath
Imports DevComponents.DotNetBar
Imports DevComponents.Editors
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Form_IG.frmIG
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Archivi.clArchivioProdotti
Imports TERMOLOG.Archivi.Computi
Imports TERMOLOG.Archivi.Edificio
Imports System.Linq
Imports TERMOLOG.Computi.ClCalcoli
Imports System.Security.Cryptography


#End Region


Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Generali"
    ''' <summary>
    ''' Copies the selected room into the same zone under a new name. It asks for the name, clones
    ''' the room with new identities and registers it through ctrZona_Locale_Nuovo. It can also copy
    ''' the room's dispersion rows, and it ends with the new room shown and selected.
    ''' </summary>
    Private Sub LOCALE_Duplica()

        ' Any runtime error in this method is skipped and execution continues at the next
        ' statement, so a failing step does not stop the later refresh and selection calls.
        On Error Resume Next

        If CtrHOME_Zone1.CtrLeZone1.isLocked Then Exit Sub

        Dim id_ElementoSelezionato As Integer = CtrHOME_Zone1.CtrLeZone1.Id_ElementoSelezionato
        ' The zone id is read here, before anything is reloaded, and serves both as the key for
        ' the dispersion lookup and to find the zone name further down.
        Dim ZRTosto As Integer = CtrHOME_Zone1.CtrLeZone1.Id_Last_ZR_2013
        Dim ID_Locale As Integer
        Dim nome_nuovo As String = ""
        Dim L = New clLocale_11300(progettoCorrente, FolderTemp)

        L.readFromDB(Nothing, id_ElementoSelezionato)

        ' InputBox returns an empty string on Cancel; with Trim, a name made only of spaces is
        ' treated the same way. The proposed default is the copy prefix plus the original
        ' description.
        nome_nuovo = InputBox(My.Resources.Digita_il_nome_del_nuovo_local, My.Resources.Duplica_il_locale & L.Descrizione & "]", My.Resources.Copia_di & L.Descrizione).Trim

        If nome_nuovo = "" Then
            ' On cancel the original room is shown again and nothing has been saved or changed.
            CtrHOME_Zone1.CtrLeZone1.ctrZona_MostraLocale_Per_Duplicare_2013(L.Id)
            L = Nothing
            Exit Sub
        End If

        '''salvo la TabellaDispersioni
        CtrDispersioni1.TabellaDispersioni_Salva(True)

        Dim L_nuovo As clLocale_11300
        L_nuovo = L.Clone

        ' The clone must not share identities with its source, so the room GUID is replaced.
        ' Below, the PortataDiretta GUID of ventilation slots 0, 1 and 2 is replaced too, each
        ' slot only when it is not Nothing.
        L_nuovo.GUID = Guid.NewGuid.ToString

        'ora che l' ho clonato l' ho clonato devo rigenerare i GUID della venutilazione!
        If L_nuovo.collVentilazione_Servizi IsNot Nothing AndAlso L_nuovo.collVentilazione_Servizi(0) IsNot Nothing Then
            L_nuovo.collVentilazione_Servizi(0).PortataDiretta.GUID = Guid.NewGuid.ToString
        End If
        If L_nuovo.collVentilazione_Servizi IsNot Nothing AndAlso L_nuovo.collVentilazione_Servizi(1) IsNot Nothing Then
            L_nuovo.collVentilazione_Servizi(1).PortataDiretta.GUID = Guid.NewGuid.ToString
        End If
        If L_nuovo.collVentilazione_Servizi IsNot Nothing AndAlso L_nuovo.collVentilazione_Servizi(2) IsNot Nothing Then
            L_nuovo.collVentilazione_Servizi(2).PortataDiretta.GUID = Guid.NewGuid.ToString
        End If
        Dim AVVENUTO_SUCCESSO As Boolean
        ' Stores the clone under the typed name; the Boolean result decides whether the rest of
        ' the duplication runs.
        AVVENUTO_SUCCESSO = CtrHOME_Zone1.CtrLeZone1.ctrZona_Locale_Nuovo(L_nuovo, nome_nuovo, True, True, True)

        'forse gia qui potrei caricare la griglia
        If Not AVVENUTO_SUCCESSO Then
            ' On failure the display goes back to the original room, as on cancel, and neither
            ' object is kept.
            CtrHOME_Zone1.CtrLeZone1.ctrZona_MostraLocale_Per_Duplicare_2013(L.Id)
            L = Nothing
            L_nuovo = Nothing
            Exit Sub
        End If

        ' Read after ctrZona_Locale_Nuovo has run, so it is the id of the stored copy, used as the
        ' target when dispersion rows are copied.
        ID_Locale = L_nuovo.Id
        'vado ad aggiornare progettoCorrente che mi serve successivamente nel codice di cui all'IF
        clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente)


        ' True when the original room already has rows in the dispersion table for zone ZRTosto;
        ' only then is the user offered to copy them.
        Dim esiste As Boolean = DISPERSIONI_Locale_GiaPresente(ZRTosto, id_ElementoSelezionato)

        If esiste Then

            If MsgBox(My.Resources.Vuoi_duplicare_anche_le_disper, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Duplicazione_locale) = MsgBoxResult.Yes Then
                Dim NomeTOsto As String = ""

                ' gb_Zone is indexed from 1 to gb_numZone and searched by id; if no zone matches,
                ' NomeTOsto stays empty.
                For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                    If ZRTosto = progettoCorrente.IstanzaProprieta.gb_Zone(i).id Then
                        NomeTOsto = progettoCorrente.IstanzaProprieta.gb_Zone(i).Nome
                        Exit For
                    End If
                Next

                ' Copies the source room's dispersion rows onto the new room id and name, inside
                ' the zone found above.
                DISPERSIONI_Duplica_LocaleSingolo(ZRTosto, NomeTOsto, ID_Locale, id_ElementoSelezionato, nome_nuovo)
            End If

        End If

        ' The grid is reloaded first so the new room exists in it; the state is then set to room
        ' mode, and the copy is displayed and selected.
        CtrHOME_Zone1.CtrLeZone1.Carica_Griglia(False)
        CtrHOME_Zone1.CtrLeZone1.pStatoNuovo = ctrLeZone.E_COSA_STO_FACENDO.E_LOCALE_2013
        CtrHOME_Zone1.CtrLeZone1.ctrZona_MostraLocale_Per_Duplicare_2013(L_nuovo.Id)
        CtrHOME_Zone1.CtrLeZone1.Seleziona_ElementoAppenaCreato()


    End Sub
    ''' <summary>
    ''' Deletes the selected room. The warning text depends on whether the room appears in the
    ''' dispersion table; after confirmation it removes the room's traces and any dispersion rows,
    ''' recalculates, reloads and selects the first room.
    ''' </summary>
    Public Sub LOCALE_Elimina()

        On Error Resume Next

        If CtrHOME_Zone1.CtrLeZone1.isLocked Then Exit Sub

        Dim ZRTosto As Integer = CtrHOME_Zone1.CtrLeZone1.Id_Last_ZR_2013
        Dim id_ElementoSelezionato As Integer = CtrHOME_Zone1.CtrLeZone1.Id_ElementoSelezionato

        Dim txt01 = My.Resources.A_seguito_dell_eliminazione_i_2 & vbCr & My.Resources.Confermi_l_operazione
        Dim txt02 = My.Resources.Il_locale_che_vuoi_eliminare_è & vbCr & My.Resources.Eliminandolo_cancelli_anche_tu

        Dim esiste As Boolean = DISPERSIONI_Locale_GiaPresente(ZRTosto, id_ElementoSelezionato)


        ' IIf picks the stronger warning when dispersion rows exist; answering No leaves before
        ' the table is saved or any data is touched.
        If MsgBox(IIf(esiste = True, txt02, txt01), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) = vbNo Then Exit Sub

        '''salvo la TabellaDispersioni
        CtrDispersioni1.TabellaDispersioni_Salva(True)
        '''elimino le Tracce da DB_Relazione

        clLocale_11300.EliminaTracce_SingoloLOCALE(ZRTosto, id_ElementoSelezionato, FolderTemp)

        ' Table rows are removed only when the earlier check found them.
        If esiste = True Then
            DISPERSIONI_EliminaLocaleDaTabella(ZRTosto, id_ElementoSelezionato)
        End If
        ' ricalcolaSUVN runs after the removals and before the project data refresh.
        CtrHOME_Zone1.CtrLeZone1.ricalcolaSUVN()
        'ora che ho salvato ciò che mi serve, devo  ricalcolare ciò che mi serve:
        clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente)
        CtrHOME_Zone1.CtrLeZone1.Carica_Griglia(False)
        ' The deleted room no longer exists, so the first room is selected instead.
        CtrHOME_Zone1.CtrLeZone1.Seleziona_Primo(ctrLeZone.E_COSA_STO_FACENDO.E_LOCALE_2013)


    End Sub
    ''' <summary>
    ''' A room can only be created inside a heated zone, so the button is enabled only when
    ''' gb_numZone is above zero. The context menu item copies the ribbon state when the zone
    ''' control exists. Example: with 0 zones both are disabled.
    ''' </summary>
    Public Sub Abilita_Bottone_NuovoLocale()
        btnLocale_Nuovo.Enabled = progettoCorrente.IstanzaProprieta.gb_numZone > 0
        If Me.CtrHOME_Zone1 IsNot Nothing Then
            Me.CtrHOME_Zone1.CtrLeZone1.NuovoLocaleToolStripMenuItem.Enabled = btnLocale_Nuovo.Enabled
        End If

    End Sub
#End Region

#Region "Barra Zona NUOVOTASTI"
    'SEZIONE NUOVI BOTTONI DEL RIBBON

#Region "EDIFICIO"

#End Region

#Region "UNITA IMMOBILIARE"
#End Region

#Region "ZONA RISCALDATA"
    ''' <summary>
    ''' Creates a heated zone. A project flagged SuperBonusProgettista first needs a Yes to the
    ''' warning. With the ZONE_FAST option the register button is clicked at once, so the zone is
    ''' saved without waiting for the user.
    ''' </summary>
    Private Sub btnZone_Nuova_Click(sender As Object, e As EventArgs) Handles btnZone_Nuova.Click
        On Error Resume Next

        If CtrHOME_Zone1.CtrLeZone1.isLocked Then Exit Sub


        If ClGlobal.prog.SuperBonusProgettista Then
            If MsgBox(My.Resources.Attenzione__questo_è_un_file_di_progetto_legato_, MsgBoxStyle.Information + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

        End If


        CtrHOME_Zone1.CtrLeZone1.Visualizza_Panel_Registra_Annulla()
        CtrHOME_Zone1.CtrLeZone1.Nuova_Zona()
        If Strumenti.Programma.GetOpzioniZone(Strumenti.Programma.E_OPZIONI_TERMOLOG.ZONE_FAST) Then
            CtrHOME_Zone1.CtrLeZone1.butREGISTRA.PerformClick()
        End If
    End Sub
    Private Sub btnZone_Modifica_Click(sender As Object, e As EventArgs) Handles btnZone_Modifica.Click

        CtrHOME_Zone1.CtrLeZone1.Visualizza_Panel_Registra_Annulla()

    End Sub
    Private Sub btnZone_Elimina_Click(sender As Object, e As EventArgs) Handles btnZone_Elimina.Click
        On Error Resume Next
        ZR_Elimina()


    End Sub
    Private Sub btnZone_Duplica_Click(sender As Object, e As EventArgs) Handles btnZone_Duplica.Click
        On Error Resume Next
        ZR_Duplica()

    End Sub
    ''' <summary>
    ''' Copies the selected heated zone together with its rooms. It registers the copy through
    ''' ctrZona_ZR_Nuova and can copy the zone's dispersion rows, then it shows and selects the new
    ''' zone.
    ''' </summary>
    Public Sub ZR_Duplica()
        On Error Resume Next

        If CtrHOME_Zone1.CtrLeZone1.isLocked Then Exit Sub

        Dim ID_Zr As Integer = CtrHOME_Zone1.CtrLeZone1.Id_ElementoSelezionato

        Dim ZR = New clZonaRiscaldata_11300(progettoCorrente, FolderTemp)
        ZR.readFromDB(Nothing, ID_Zr, True, False)


        ' The proposed name comes from GetNomeNuovaZona; an empty or blank answer cancels as in
        ' the room duplication.
        Dim nome_nuova_zona As String = InputBox(My.Resources.Digita_il_nome_della_nuova_zon, My.Resources.Duplica_la_zona & ZR.Descrizione & "]", ClGlobal.prog.IstanzaProprieta.GetNomeNuovaZona("Zona"), -1, -1).Trim

        If nome_nuova_zona = "" Then
            CtrHOME_Zone1.CtrLeZone1.ctrZona_MostraZR_Per_Duplicare(ZR.Id)
            ZR = Nothing
            Exit Sub
        End If

        '''salvo la TabellaDispersioni
        CtrDispersioni1.TabellaDispersioni_Salva(True)

        Dim ZR_nuova As clZonaRiscaldata_11300
        ZR_nuova = ZR.Clone

        ' The clone gets a fresh, empty room collection and is refilled below, so it holds its own
        ' room objects rather than the original's.
        ZR_nuova.collLocali = New clCollezioneLocali_11300(progettoCorrente, FolderTemp)
        'rigenero i GUID dei locali
        For Each l In ZR.collLocali
            ' Rooms whose GUIDGrafica is "-1" are left out of the copy. Example: a zone with three
            ' rooms, one of them marked "-1", yields a copy with two rooms.
            If l.GUIDGrafica <> "-1" Then
                ZR_nuova.collLocali.Add(l.Clone)
                ' The room just added is at index Count - 1, and it receives a new GUID so it is
                ' distinct from its source.
                ZR_nuova.collLocali(ZR_nuova.collLocali.Count - 1).GUID = Guid.NewGuid.ToString
            End If
        Next


        Dim AVVENUTO_SUCCESSO As Boolean
        ' Stores the zone copy under the typed name; on False the original zone is shown again and
        ' the method leaves.
        AVVENUTO_SUCCESSO = CtrHOME_Zone1.CtrLeZone1.ctrZona_ZR_Nuova(ZR_nuova, nome_nuova_zona, True, True, True)

        'forse gia qui potrei caricare la griglia
        If Not AVVENUTO_SUCCESSO Then
            CtrHOME_Zone1.CtrLeZone1.ctrZona_MostraZR_Per_Duplicare(ZR.Id)
            ZR = Nothing
            ZR_nuova = Nothing
            Exit Sub
        End If


        'forse gia qui potrei caricare la griglia
        'ho inserito l' AggiornaDati qui perchè ho bisogno che la 'CtrHOME_Zone1.CtrLeZone1.ctrZona_ZR_Nuova(ZR_nuova, nome_nuova_zona, True, True, True)'  abbia aggiornato 
        clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente)


        ' The check runs on the original zone id, after the data refresh that ctrZona_ZR_Nuova
        ' required.
        Dim esiste As Boolean = DISPERSIONI_ZonaRisc_GiaPresente(ID_Zr)


        If esiste Then

            If MsgBox(My.Resources.Vuoi_duplicare_anche_le_disper1, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Duplicazione_zona) = MsgBoxResult.Yes Then


                'eseguo la duplicazione
                DISPERSIONI_Duplica_ZR(CtrDispersioni1, ZR, ZR_nuova)

                ' The table is saved again after the rows are copied, so the copied rows are
                ' stored too.
                CtrDispersioni1.TabellaDispersioni_Salva(True)

            End If

        End If



        ' The grid is reloaded before the new zone is displayed and selected, so the zone is
        ' present in the grid.
        CtrHOME_Zone1.CtrLeZone1.Carica_Griglia(False)
        CtrHOME_Zone1.CtrLeZone1.pStatoNuovo = ctrLeZone.E_COSA_STO_FACENDO.E_ZONA
        CtrHOME_Zone1.CtrLeZone1.ctrZona_MostraZR_Per_Duplicare(ZR_nuova.Id)
        CtrHOME_Zone1.CtrLeZone1.Seleziona_ElementoAppenaCreato()

    End Sub
    ''' <summary>
    ''' Deletes the selected heated zone and its rooms. It carries the same project warning as zone
    ''' creation and a confirmation that depends on dispersion usage, then it clears traces and
    ''' table rows and refreshes.
    ''' </summary>
    Private Sub ZR_Elimina()

        On Error Resume Next

        If CtrHOME_Zone1.CtrLeZone1.isLocked Then Exit Sub

        If ClGlobal.prog.SuperBonusProgettista Then

            If MsgBox(My.Resources.Attenzione__questo_è_un_file_di_progetto_legato_, MsgBoxStyle.Information + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

        End If


        Dim ID_Zr As Integer = CtrHOME_Zone1.CtrLeZone1.Id_ElementoSelezionato

        Dim txt01 = My.Resources.A_seguito_dell_eliminazione_i_3 & vbCr & My.Resources.Confermi_l_operazione
        Dim txt02 = My.Resources.La_zona_che_vuoi_eliminare_è_p & vbCr & My.Resources.Eliminandola_cancelli_anche_tu0

        Dim esiste As Boolean = DISPERSIONI_ZonaRisc_GiaPresente(ID_Zr)

        If MsgBox(IIf(esiste = True, txt02, txt01), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) = vbNo Then Exit Sub


        '''salvo la TabellaDispersioni
        CtrDispersioni1.TabellaDispersioni_Salva(True)
        ' Removes the records tied to the zone and its rooms, using the relation database name
        ' derived from FolderTemp.
        clZonaRiscaldata_11300.EliminaTracce_ZR_LOCALI(pEdificio, progettoCorrente, ID_Zr, FolderTemp, Nome_dbRelazioneCorrente(FolderTemp))
        If esiste = True Then
            DISPERSIONI_EliminaZonaDaTabella(CtrDispersioni1, ID_Zr)
        End If

        'ora che ho salvato ciò che mi serve, devo  ricalcolare ciò che mi serve:
        clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente)
        CtrHOME_Zone1.CtrLeZone1.Carica_Griglia(False)
        CtrHOME_Zone1.CtrLeZone1.Seleziona_Primo(ctrLeZone.E_COSA_STO_FACENDO.E_ZONA)
        ' Deleting the last zone leaves gb_numZone at zero after the refresh, which disables the
        ' new-room button here.
        Abilita_Bottone_NuovoLocale()

    End Sub

#End Region

#Region "ZONARISCNONRISCALDATA"
    Private Sub btnZonaConf_Modifica_Click(sender As Object, e As EventArgs) Handles btnZonaConf_Modifica.Click
        CtrHOME_Zone1.CtrLeZone1.Visualizza_Panel_Registra_Annulla()

    End Sub
    Private Sub btnZonaConf_Elimina_Click(sender As Object, e As EventArgs) Handles btnZonaConf_Elimina.Click
        ZNR_Elimina()
    End Sub
    Private Sub btnZoneConf_Duplica_Click(sender As Object, e As EventArgs) Handles btnZonaConf_Duplica.Click
        ZNR_Duplica()

    End Sub
#End Region
#End Region

#Region "Barra H NUOVOTASTI"


#Region "CtrHOME_ImpiantoH"

    ''' <summary>
    ''' Each plant-control event is passed on to the matching ribbon button through RaiseClick, so
    ''' the menu and the ribbon run the same handler.
    ''' </summary>
    Private Sub CtrHOME_ImpiantoH_EliminaSI(sender As Object, e As EventArgs) Handles CtrHOME_ImpiantoH.EliminaSI
        btnSI_Elimina_SI.RaiseClick()


    End Sub

    Private Sub CtrHOME_ImpiantoH_NuovoSI(sender As Object, e As EventArgs) Handles CtrHOME_ImpiantoH.NuovoSI
        btnSI_Nuovo_SI.RaiseClick()

    End Sub
    Private Sub CtrHOME_ImpiantoH_NuovoSITutto(sender As Object, e As EventArgs) Handles CtrHOME_ImpiantoH.NuovoSITutto
        btnSI_Nuovo_SICompleto.RaiseClick()

    End Sub
    Private Sub CtrHOME_ImpiantoH_OpzioniCalcoloSI(sender As Object, e As EventArgs) Handles CtrHOME_ImpiantoH.OpzioniCalcoloSI
        btnSI_Opzioni.RaiseClick()

    End Sub
    Private Sub CtrHOME_ImpiantoH_ModificaSI(sender As Object, e As EventArgs) Handles CtrHOME_ImpiantoH.ModificaSI
        btnSI_Modifica.RaiseClick()
    End Sub
    ''' <summary>
    ''' Switches to TabG and selects the thermal plant whose key is the sender's text from its
    ''' second character onward.
    ''' </summary>
    Private Sub CtrHOME_ImpiantoH_ModificsaSI(sender As Object, e As EventArgs)
        On Error Resume Next

        Me.TabControlImpianti.SelectedTab = TabG
        CtrHOME_Centrali1.CtrLeZone1.Seleziona_Elemento(pEdificio.CentraliTermiche.Find(sender.ToString.Substring(1)))
    End Sub
#End Region
#End Region

#Region "Sutti Impianti --> Carica_Griglia"

    ''' <summary>
    ''' Each plant update handler follows the same order: it refreshes the project data with the
    ''' extra True argument, reloads its own grid, then updates the wizard checks.
    ''' </summary>
    Private Sub CtrHOME_Impianto1_Aggiorna()
        On Error Resume Next
        clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente, True)
        CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.Carica_Griglia(True)
        Wizard_AggiornaCheck()
    End Sub
    Private Sub CtrHOME_ImpiantoC1_Aggiorna() Handles CtrHOME_ImpiantoC1.Aggiorna
        On Error Resume Next
        clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente, True)
        CtrHOME_ImpiantoC1.CtrLeZone1.Carica_Griglia(True)
        Wizard_AggiornaCheck()

    End Sub
    Private Sub CtrHOME_ACS1_Aggiorna()
        On Error Resume Next
        clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente, True)
        CtrHOME_ACS1.CtrLeZone_Servizio_W1.Carica_Griglia(True)
        Wizard_AggiornaCheck()

    End Sub
    Private Sub CtrHOME_Servizio_T1_Aggiorna()
        On Error Resume Next
        clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente, True)
        CtrHOME_Servizio_T1.CtrLeZone_Servizio_T1.Carica_Griglia(True)
        Wizard_AggiornaCheck()
    End Sub

    Private Sub CtrHOME_Centrali1_Aggiorna()
        On Error Resume Next
        clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente, True)
        CtrHOME_Centrali1.CtrLeZone1.Carica_Griglia(True)
        Wizard_AggiornaCheck()

    End Sub
    ''' <summary>
    ''' After a new plant is created, the grid is reloaded first so that the element found by GUID
    ''' can be selected in it.
    ''' </summary>
    Private Sub CtrHOME_Centrali1_NuovaCentrale(GUID As String) Handles CtrHOME_Centrali1.NuovaCentrale
        On Error Resume Next
        clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente, True)
        CtrHOME_Centrali1.CtrLeZone1.Carica_Griglia(True)
        CtrHOME_Centrali1.CtrLeZone1.Seleziona_Elemento(pEdificio.CentraliTermiche.Find(GUID))
        Wizard_AggiornaCheck()


    End Sub

#End Region

#Region "-----Controlli delle Zone: Edificio, Zone..."

    ''' <summary>
    ''' Runs after the zone control saves: it refreshes the data, re-evaluates the new-room button,
    ''' reloads the grid and selects the element just created.
    ''' </summary>
    Private Sub CtrHOME_Zone1_Aggiorna() Handles CtrHOME_Zone1.Aggiorna
        On Error Resume Next

        clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente)
        Abilita_Bottone_NuovoLocale()
        CtrHOME_Zone1.CtrLeZone1.Carica_Griglia(False, True)
        CtrHOME_Zone1.Seleziona_ElementoAppenaCreato()
        Wizard_AggiornaCheck()

    End Sub
    ''' <summary>
    ''' On cancel the data is refreshed and the grid reloaded, discarding any unsaved display state.
    ''' </summary>
    Private Sub CtrHOME_Zone1_Annulla() Handles CtrHOME_Zone1.Annulla
        clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente)
        CtrHOME_Zone1.CtrLeZone1.Carica_Griglia(True)
        Wizard_AggiornaCheck()

    End Sub

    Private Sub CtrHOME_Zone1_Selezionata_UI(GUID_UI As String) Handles CtrHOME_Zone1.Selezionata_UI
        On Error Resume Next

        Abilita_Bottoni_ModificaDuplicaElimina_Zone(E_SOGGETTO_ZONE.UI, GUID_UI)

        ' A building unit can be deleted only when more than one exists, so at least one always
        ' remains.
        btnUI_Elimina.Enabled = pEdificio.UnitàImmobiliari.Count > 1

    End Sub
    Private Sub CtrHOME_Zone1_Selezionata_edificio(GUID_Edificio As String) Handles CtrHOME_Zone1.Selezionata_Edificio
        On Error Resume Next
        Abilita_Bottoni_ModificaDuplicaElimina_Zone(E_SOGGETTO_ZONE.EDIFICIO, GUID_Edificio)

    End Sub

    Private Sub CtrHOME_Zone1_VaiAIG() Handles CtrHOME_Zone1.vaiAIG
        GotoIG()

    End Sub
    ''' <summary>
    ''' Selecting a collection node passes NIENTE, which matches no case below, so all edit buttons
    ''' stay hidden.
    ''' </summary>
    Private Sub CtrHOME_Zone1_Selezionata_CollezioneZR(GUID_UI As String) Handles CtrHOME_Zone1.Selezionata_CollezioneZR
        On Error Resume Next

        Abilita_Bottoni_ModificaDuplicaElimina_Zone(E_SOGGETTO_ZONE.NIENTE, GUID_UI)


    End Sub
    Private Sub CtrHOME_Zone1_Selezionata_CollezioneZNR(GUID_UI As String) Handles CtrHOME_Zone1.Selezionata_CollezioneZNR
        On Error Resume Next

        Abilita_Bottoni_ModificaDuplicaElimina_Zone(E_SOGGETTO_ZONE.NIENTE, GUID_UI)

    End Sub

    Private Sub CtrHOME_Zone1_Selezionata_Zona(idDB As Integer) Handles CtrHOME_Zone1.Selezionata_Zona
        On Error Resume Next

        Abilita_Bottoni_ModificaDuplicaElimina_Zone(E_SOGGETTO_ZONE.ZR, idDB)


    End Sub
    Private Sub CtrHOME_Zone1_Selezionato_Locale(idDB As Integer) Handles CtrHOME_Zone1.Selezionato_Locale

        On Error Resume Next

        Abilita_Bottoni_ModificaDuplicaElimina_Zone(E_SOGGETTO_ZONE.LOCALI, idDB)


    End Sub
    Private Sub CtrHOME_Zone1_Selezionata_ZonaNON(idDB As Integer) Handles CtrHOME_Zone1.Selezionata_ZonaNON
        On Error Resume Next
        Abilita_Bottoni_ModificaDuplicaElimina_Zone(E_SOGGETTO_ZONE.ZNR, idDB)

    End Sub
    ''' <summary>
    ''' Hides every edit button, then shows only the group for the selected kind. The ID arrives as
    ''' a String; integer ids from the selection handlers are converted implicitly, and the room
    ''' case converts back with CInt.
    ''' </summary>
    Private Sub Abilita_Bottoni_ModificaDuplicaElimina_Zone(cosa As E_SOGGETTO_ZONE, ID As String)
        On Error Resume Next

        btnUI_Elimina.Visible = False
        btnUI_Modifica.Visible = False
        btnUI_Duplica.Visible = False

        btnZone_Duplica.Visible = False
        btnZone_Elimina.Visible = False
        btnZone_Modifica.Visible = False

        btnLocale_Duplica.Visible = False
        btnLocale_Elimina.Visible = False
        btnLocale_Modifica.Visible = False

        btnZonaConf_Elimina.Visible = False
        btnZonaConf_Modifica.Visible = False
        btnZonaConf_Duplica.Visible = False

        btnEdificio_Duplica.Visible = False
        btnEdificio_Elimina.Visible = False

        Select Case cosa
            Case E_SOGGETTO_ZONE.EDIFICIO
                btnEdificio_Duplica.Visible = True
                btnEdificio_Elimina.Visible = True


            Case E_SOGGETTO_ZONE.UI
                btnUI_Elimina.Visible = True
                btnUI_Modifica.Visible = True
                btnUI_Duplica.Visible = True

            Case E_SOGGETTO_ZONE.ZR
                btnZone_Duplica.Visible = True
                btnZone_Elimina.Visible = True
                btnZone_Modifica.Visible = True

            Case E_SOGGETTO_ZONE.LOCALI

                ' Looks for the room in every zone. Rooms with Locali_Grafico set keep Duplicate
                ' and Delete hidden, while Modify is shown in all cases. If the id is not found,
                ' both stay hidden.
                Dim ID_ElementoSelezionato As Integer = CInt(ID)
                For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                    Dim TmpZR = progettoCorrente.IstanzaProprieta.gb_Zone(i)
                    For I1 As Integer = 1 To TmpZR.numLoc
                        If ID_ElementoSelezionato = TmpZR.idLocale(I1) Then
                            If TmpZR.Locali_Grafico(I1) Then
                                'lo nascondo
                                btnLocale_Duplica.Visible = False
                                btnLocale_Elimina.Visible = False

                            Else
                                'lo visualizzo
                                btnLocale_Duplica.Visible = True
                                btnLocale_Elimina.Visible = True

                            End If

                            ' This leaves only the inner room loop; the remaining zones are still
                            ' scanned.
                            Exit For

                        End If

                    Next

                Next
                btnLocale_Modifica.Visible = True


            Case E_SOGGETTO_ZONE.ZNR
                btnZonaConf_Elimina.Visible = True
                btnZonaConf_Modifica.Visible = True
                btnZonaConf_Duplica.Visible = True

        End Select
        ' Changing button visibility does not reflow the ribbon bar, so the layout is recalculated
        ' and then redrawn.
        RibbonBarZone_Tasti.RecalcLayout()


        RibbonBarZone_Tasti.Refresh()
    End Sub
    ''' <summary>
    ''' Deletes the selected bordering zone. It resolves the zone's name, warns according to whether
    ''' the zone is referenced in the dispersion table, and after confirmation removes traces and
    ''' table rows, then refreshes and selects the first bordering zone.
    ''' </summary>
    Public Sub ZNR_Elimina()
        On Error Resume Next

        If CtrHOME_Zone1.CtrLeZone1.isLocked Then Exit Sub

        Dim nomezNR As String = ""
        ' The name is looked up by id in gb_ZoneNon from 1 to gb_numZoneNon; it stays empty when
        ' nothing matches.
        For i As Short = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
            With progettoCorrente.IstanzaProprieta.gb_ZoneNon(i)
                If .id = CtrHOME_Zone1.CtrLeZone1.Id_ElementoSelezionato Then
                    nomezNR = .Nome
                    Exit For
                End If
            End With
        Next

        'devo capire se la zona che voglio eliminare potrebbe essere presente nella TabellaDispersioni
        Dim MsgBox_Strutture As MsgBoxResult

        Dim txt01 = My.Resources.A_seguito_dell_eliminazione_i_3 & vbCr & My.Resources.Confermi_l_operazione
        Dim txt02 = My.Resources.La_zona_che_vuoi_eliminare_è_p & vbCr & My.Resources.Eliminandola_cancelli_anche_tu0

        ' The lookup uses the absolute value of the selected id together with the zone name, so
        ' the sign of the id does not affect this check.
        Dim esisteVERSO As Boolean = DISPERSIONI_ZonaNON_GiaPresente_ContemplaVERSO(CtrDispersioni1, Math.Abs(CtrHOME_Zone1.CtrLeZone1.Id_ElementoSelezionato), nomezNR)


        If esisteVERSO Then
            MsgBox_Strutture = MsgBox(txt02, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione)

        Else
            MsgBox_Strutture = MsgBox(txt01, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione)

        End If

        ' Answering No exits before the table is saved or anything is deleted.
        If MsgBox_Strutture = vbNo Then Exit Sub


        '''salvo la TabellaDispersioni
        CtrDispersioni1.TabellaDispersioni_Salva(True)

        ' Traces and table rows are removed only when a name was found; otherwise only the refresh
        ' and reselection below run.
        If nomezNR <> "" Then
            clZonaConfinante.EliminaTracceZonaConfinante(pEdificio, progettoCorrente, CtrHOME_Zone1.CtrLeZone1.Id_ElementoSelezionato, nomezNR, Nome_dbRelazioneCorrente(FolderTemp))
            ' The table removal receives the selected id with its sign flipped, together with the
            ' zone name.
            DISPERSIONI_EliminaZonaNONDaTabella(-1 * CtrHOME_Zone1.CtrLeZone1.Id_ElementoSelezionato, nomezNR)
        End If

        'ora che ho salvato ciò che mi serve, devo  ricalcolare ciò che mi serve:

        clDati.AggiornaDati_Comune_Zone_Strutture(FolderTemp, progettoCorrente)
        CtrHOME_Zone1.CtrLeZone1.Carica_Griglia(False)
        ' The deleted zone is gone, so the first bordering zone is selected.
        CtrHOME_Zone1.CtrLeZone1.Seleziona_Primo(ctrLeZone.E_COSA_STO_FACENDO.E_ZONANON)

    End Sub


#End Region

End Class
