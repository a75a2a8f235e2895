' Handles plant-system (S.I.) deletion and editing for the H, W and C services, the central-plant
' ribbon buttons, and the results, diagnosis and lighting commands of the main ribbon form. The
' S.I. routines read and change the pEdificio collections and the zone branches stored through
' progettoCorrente, then refresh the matching home control. Central-plant buttons pass their
' action on to CtrHOME_Centrali1.CtrLeZone1. Zone-tree events from CtrHOME_Zone1 become
' code-raised clicks on ribbon buttons, so a tree action runs the same handler as a ribbon click.
' The calculation dialogs turn autosave off before ShowDialog and back on after it.
#Region "Imports"

Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti.Abilitazione

#End Region

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Eventi Calcolo"


    ''' <summary>
    ''' Elimina un S.I.
    ''' </summary>
    ''' <param name="GUID_SI">GUID del sistema impiantistico da eliminare</param>
    Private Sub SI_Elimina2(ByVal GUID_SI As String, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO)
        ' Any runtime error in a statement is ignored and execution continues at the next
        ' statement, so the checks and removals that follow still run one after another.
        On Error Resume Next

        ' n starts at 0 and is used twice: first as the index in the S.I. removal scan, then as
        ' the countdown index over each zone's branches.
        Dim n As Integer
        Dim Impossibile As Boolean = False

        ' Each service must keep at least one S.I. A count of 1 means the target is the last one,
        ' so deletion is refused. Only the count is checked here, not whether GUID_SI is actually
        ' in the collection.
        Select Case singoloServizio

            Case clDati.E_SINGOLO_SERVIZIO.H
                If pEdificio.SistemiImpiantistici_H.Count = 1 Then Impossibile = True

            Case clDati.E_SINGOLO_SERVIZIO.W
                If pEdificio.SistemiImpiantistici_W.Count = 1 Then Impossibile = True

            Case clDati.E_SINGOLO_SERVIZIO.C
                If pEdificio.SistemiImpiantistici_C.Count = 1 Then Impossibile = True

        End Select


        If Impossibile = True Then
            MsgBox(My.Resources.Non_posso_eliminare_l_unico_si, vbInformation + vbOKOnly, My.Resources.Attenzione)
            Exit Sub
        End If

        ' PRIMA!!! non possibile eliminare il S.I. se qualche CT lo utilizza
        Select Case singoloServizio
            ' Deletion is refused while any CT of the building still uses the S.I. This runs
            ' before the confirmation, so the user is never asked about a deletion that cannot
            ' happen.
            Case clDati.E_SINGOLO_SERVIZIO.H
                Impossibile = pEdificio.SistemiImpiantistici_H.Find(GUID_SI).Utilizzato_Da_Qualche_CT(pEdificio, "")
            Case clDati.E_SINGOLO_SERVIZIO.W
                Impossibile = pEdificio.SistemiImpiantistici_W.Find(GUID_SI).Utilizzato_Da_Qualche_CT(pEdificio, "")
            Case clDati.E_SINGOLO_SERVIZIO.C
                Impossibile = pEdificio.SistemiImpiantistici_C.Find(GUID_SI).Utilizzato_Da_Qualche_CT(pEdificio, "")
        End Select

        If Impossibile = True Then
            MsgBox(My.Resources.Non_posso_eliminare_il_sistema, vbInformation + vbOKOnly, My.Resources.Attenzione)
            Exit Sub
        End If

        ' PRIMA!!! non possibile eliminare il S.I. se qualche UTA lo utilizza
        Select Case singoloServizio
            ' Only H and C are checked against UTA. For W, Impossibile still holds the False left
            ' by the CT check, because a True there already exited.
            Case clDati.E_SINGOLO_SERVIZIO.H
                Impossibile = pEdificio.SistemiImpiantistici_H.Find(GUID_SI).Utilizzato_Da_Qualche_UTA(pEdificio, "")
            Case clDati.E_SINGOLO_SERVIZIO.C
                Impossibile = pEdificio.SistemiImpiantistici_C.Find(GUID_SI).Utilizzato_Da_Qualche_UTA(pEdificio, "")
        End Select

        If Impossibile = True Then
            MsgBox(My.Resources.Non_posso_eliminare_il_sistema0, vbInformation + vbOKOnly, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim s As String = ""
        '---MODIFICO IL MESSAGGIO
        Select Case singoloServizio
            ' Builds the "Codice - Nome" label shown in the confirmation question.
            Case clDati.E_SINGOLO_SERVIZIO.H
                s = pEdificio.SistemiImpiantistici_H.Find(GUID_SI).Codice & " - " & pEdificio.SistemiImpiantistici_H.Find(GUID_SI).Nome
            Case clDati.E_SINGOLO_SERVIZIO.W
                s = pEdificio.SistemiImpiantistici_W.Find(GUID_SI).Codice & " - " & pEdificio.SistemiImpiantistici_W.Find(GUID_SI).Nome
            Case clDati.E_SINGOLO_SERVIZIO.C
                s = pEdificio.SistemiImpiantistici_C.Find(GUID_SI).Codice & " - " & pEdificio.SistemiImpiantistici_C.Find(GUID_SI).Nome
        End Select


        ' The closing "]?" is added after the label. Answering No leaves everything as it was,
        ' because nothing has been removed yet.
        If MsgBox(My.Resources.Elimino_il_sistema_impiantisti & s & "]?", vbQuestion + vbYesNo, My.Resources.Attenzione) = vbNo Then
            Exit Sub
        End If

        '--- ELIMINO IL S.I. DALL'EDIFICIO

        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                ' Scans by index and restarts from 0 after each removal, so every entry with this
                ' GUID is removed. Example: for [A, X, B] with target X, n=0 skips A, n=1 removes
                ' X, n resets to 0, then A and B are skipped, and n=2 reaches Count 2 and exits.
                While pEdificio.SistemiImpiantistici_H.Count > 0
                    If n >= pEdificio.SistemiImpiantistici_H.Count Then Exit While
                    If pEdificio.SistemiImpiantistici_H.Item(n).GUID = GUID_SI Then
                        pEdificio.SistemiImpiantistici_H.RemoveAt(n)
                        n = 0
                    Else
                        n = n + 1
                    End If
                End While

            Case clDati.E_SINGOLO_SERVIZIO.W
                While pEdificio.SistemiImpiantistici_W.Count > 0
                    If n >= pEdificio.SistemiImpiantistici_W.Count Then Exit While
                    If pEdificio.SistemiImpiantistici_W.Item(n).GUID = GUID_SI Then
                        pEdificio.SistemiImpiantistici_W.RemoveAt(n)
                        n = 0
                    Else
                        n = n + 1
                    End If
                End While

            Case clDati.E_SINGOLO_SERVIZIO.C
                While pEdificio.SistemiImpiantistici_C.Count > 0
                    If n >= pEdificio.SistemiImpiantistici_C.Count Then Exit While
                    If pEdificio.SistemiImpiantistici_C.Item(n).GUID = GUID_SI Then
                        pEdificio.SistemiImpiantistici_C.RemoveAt(n)
                        n = 0
                    Else
                        n = n + 1
                    End If
                End While

        End Select


        ' ZONE
        Dim z As Integer
        Dim Zona As Edificio.clZonaRiscaldata_11300
        Dim Id As Integer
        Dim Ramificazione As Integer

        ' Zones are 1-based up to gb_numZone. Each iteration builds a temporary zone object from
        ' the stored Id and GUID, loads its branches, drops those tied to the deleted S.I. and
        ' saves them back.
        For z = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
            Id = progettoCorrente.IstanzaProprieta.gb_Zone(z).id
            Zona = New Edificio.clZonaRiscaldata_11300(progettoCorrente, FolderTemp)
            Zona.Id = Id
            Zona.GUID = progettoCorrente.IstanzaProprieta.gb_Zone(z).GUIDZona

            ' The branches must be loaded before filtering; the new object starts with whatever
            ' the constructor gives it.
            Zona.Recupera_Ramificazioni_2013()

            '--- CICLO SULLE RAMIFICAZIONI
            Ramificazione = 0
            Select Case singoloServizio

                Case clDati.E_SINGOLO_SERVIZIO.H
                    ' The loop runs backwards so that RemoveAt does not shift entries not yet
                    ' visited. Example: Count 3 with matches at 0 and 2: n=2 removed, n=1 kept,
                    ' n=0 removed.
                    For n = Zona.Ramificazioni_H.Count - 1 To 0 Step -1
                        If Zona.Ramificazioni_H.Item(n).GUID_SI = GUID_SI Then Zona.Ramificazioni_H.RemoveAt(n)
                    Next

                Case clDati.E_SINGOLO_SERVIZIO.W
                    For n = Zona.Ramificazioni_W.Count - 1 To 0 Step -1
                        If Zona.Ramificazioni_W.Item(n).GUID_SI = GUID_SI Then Zona.Ramificazioni_W.RemoveAt(n)
                    Next

                    ' se non c'è una ramificazione STATO DI FATTO attiva, la attivo
                    If Zona.Get_Ramificazione_W_Attiva("STATODIFATTO") Is Nothing Then
                        ' Only the first branch whose Stato is "STATODIFATTO" is activated. If the
                        ' zone has no such branch, none is activated.
                        For Each r As cl_Ramificazione_W In Zona.Ramificazioni_W
                            If r.Stato = "STATODIFATTO" Then
                                r.boolAttiva_2013 = True
                                Exit For
                            End If
                        Next
                    End If

                Case clDati.E_SINGOLO_SERVIZIO.C
                    For n = Zona.Ramificazioni_C.Count - 1 To 0 Step -1
                        If Zona.Ramificazioni_C.Item(n).GUID_SI = GUID_SI Then Zona.Ramificazioni_C.RemoveAt(n)
                    Next

            End Select
            ' The removals exist only on this temporary object until they are saved. Zona is then
            ' released and rebuilt on the next iteration.
            Zona.Salva_Ramificazioni_2013()

            Zona = Nothing
        Next


        ' AGGIORNA
        ' riattivo il cambiamento combo: lo devo fare prima dell'aggiornamento
        Select Case singoloServizio
            ' After a deletion the refresh is called with (False, True). SI_Modifica calls the
            ' same method with (True, True) after an edit.
            Case clDati.E_SINGOLO_SERVIZIO.H
                CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.Aggiorna_Per_modifiche_SI(False, True)

            Case clDati.E_SINGOLO_SERVIZIO.W
                CtrHOME_ACS1.CtrLeZone_Servizio_W1.Aggiorna_Per_modifiche_SI(False, True)

            Case clDati.E_SINGOLO_SERVIZIO.C
                CtrHOME_ImpiantoC1.CtrLeZone1.Aggiorna_Per_modifiche_SI(False, True)
        End Select

    End Sub

    ''' <summary>
    ''' An empty GUID means nothing is selected, so the dialog is not opened. Otherwise frmSI_Nuovo
    ''' receives the S.I. found in the collection for the given service.
    ''' </summary>
    Private Sub SI_Modifica(ByVal GUID_SI As String, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO)
        On Error Resume Next

        If GUID_SI = "" Then
            MsgBox(My.Resources.Seleziona_il_sistema_impiantis, vbInformation + vbOKOnly, My.Resources.Attenzione)
            Exit Sub
        End If

        '---
        ' SI modifica
        Using sb As New frmSI_Nuovo(pEdificio, progettoCorrente, singoloServizio)
            '- solo se modifico
            Select Case singoloServizio
                Case clDati.E_SINGOLO_SERVIZIO.H
                    sb.SistemaImpiantistico = pEdificio.SistemiImpiantistici_H.Find(GUID_SI)
                Case clDati.E_SINGOLO_SERVIZIO.W
                    sb.SistemaImpiantistico = pEdificio.SistemiImpiantistici_W.Find(GUID_SI)
                Case clDati.E_SINGOLO_SERVIZIO.C
                    sb.SistemaImpiantistico = pEdificio.SistemiImpiantistici_C.Find(GUID_SI)
            End Select

            ' Only an OK result refreshes the home control; closing the dialog any other way
            ' leaves the controls untouched.
            If sb.ShowDialog() = DialogResult.OK Then

                ' riattivo il cambiamento combo: lo devo fare prima dell'aggiornamento

                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.Aggiorna_Per_modifiche_SI(True, True)

                    Case clDati.E_SINGOLO_SERVIZIO.W
                        CtrHOME_ACS1.CtrLeZone_Servizio_W1.Aggiorna_Per_modifiche_SI(True, True)

                    Case clDati.E_SINGOLO_SERVIZIO.C
                        CtrHOME_ImpiantoC1.CtrLeZone1.Aggiorna_Per_modifiche_SI(True, True)
                End Select
            End If
        End Using

    End Sub

#End Region


#Region "Eventi Centrali"

    '---Accumulo nuovo e duplica---------------------------------------------------------------------------------
    Private Sub btnCentrali_Accumulo_Nuovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCentrali_Accumulo_Nuovo.Click
        ' inserisci nuovo accumulo
        If CtrHOME_Centrali1.CtrLeZone1.isLocked Then Exit Sub

        ' Unlike delete and duplicate, the new-item handlers do nothing while CtrLeZone1 is
        ' locked. They show the Registra/Annulla panel before creating the item.
        CtrHOME_Centrali1.CtrLeZone1.Visualizza_Panel_Registra_Annulla()
        CtrHOME_Centrali1.CtrLeZone1.AccumuloNuovo()

    End Sub

    '---Accumulo elimina-----------------------------------------------------------------------------------------
    Private Sub btnCentrali_Accumulo_Elimina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCentrali_Accumulo_Elimina.Click
        ' elimina accumulo
        CtrHOME_Centrali1.CtrLeZone1.AccumuloElimina()
    End Sub

    ''' <summary>
    ''' Duplicate and delete go straight to CtrLeZone1 without the isLocked check used by the
    ''' new-item handlers.
    ''' </summary>
    Private Sub btnCentrali_Accumulo_Duplica_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCentrali_Accumulo_Duplica.Click
        ' Duplica accumulo

        CtrHOME_Centrali1.CtrLeZone1.AccumuloDuplica()
    End Sub

    '---UTA nuova e duplica---------------------------------------------------------------------------------
    Private Sub btnCentrali_UTA_Nuovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCentrali_UTA_Nuovo.Click
        ' inserisci nuova UTA
        If CtrHOME_Centrali1.CtrLeZone1.isLocked Then Exit Sub

        CtrHOME_Centrali1.CtrLeZone1.Visualizza_Panel_Registra_Annulla()
        CtrHOME_Centrali1.CtrLeZone1.UTANuova()

    End Sub

    '---UTA elimina-----------------------------------------------------------------------------------------
    Private Sub btnCentrali_UTA_Elimina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCentrali_UTA_Elimina.Click
        ' elimina UTA
        CtrHOME_Centrali1.CtrLeZone1.UTAElimina()
    End Sub

    Private Sub btnCentrali_UTA_Duplica_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCentrali_UTA_Duplica.Click
        ' Duplica UTA

        CtrHOME_Centrali1.CtrLeZone1.UTADuplica()
    End Sub

    '---Pannelli elimina-----------------------------------------------------------------------------------------
    Private Sub btnCentrali_Pannelli_Elimina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCentrali_Pannelli_Elimina.Click
        ' Panel deletion is passed on directly, with no lock check or prior save.
        CtrHOME_Centrali1.CtrLeZone1.PannelloElimina()
    End Sub

    ''' <summary>
    ''' Panel duplication first calls Registra. If it returns False, no duplicate is made.
    ''' </summary>
    Private Sub btnCentrali_Pannelli_Duplica_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCentrali_Pannelli_Duplica.Click

        '---chiama ctrHOME_Centrali1.Registra()
        If CtrHOME_Centrali1.Registra() = False Then
            Exit Sub
        End If

        CtrHOME_Centrali1.CtrLeZone1.PannelloDuplica()
    End Sub

    '---Centrali nuova---------------------------------------------------------------------------------
    Private Sub btnCentrali_Centrali_Nuovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCentrali_Centrale_Nuova.Click
        ' inserisci nuova CENTRALE
        If CtrHOME_Centrali1.CtrLeZone1.isLocked Then Exit Sub

        ' Same order as the other new-item handlers: lock check, show the panel, then create the
        ' central.
        CtrHOME_Centrali1.CtrLeZone1.Visualizza_Panel_Registra_Annulla()
        CtrHOME_Centrali1.CtrLeZone1.CentraleTermicaNuova()

    End Sub

    '---Centrali elimina-----------------------------------------------------------------------------------------
    Private Sub btnCentrali_Centrali_Elimina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCentrali_Centrale_Elimina.Click
        ' elimina CENTRALE
        CtrHOME_Centrali1.CtrLeZone1.CentraleElimina()
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to btnCentrali_Centrale_Duplica and duplicates the
    ''' central.
    ''' </summary>
    Private Sub btnCentrali_Centrali_Modifica_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCentrali_Centrale_Duplica.Click

        CtrHOME_Centrali1.CtrLeZone1.CentraleDuplica()
    End Sub
#End Region


    '- RISULTATI
    Private Sub VisualizzaRisultati_frmFabbisogno(ByVal cosa As frmFabbisogni.E_TAB)
        ' Errors are ignored. A failure in an earlier step does not stop autosave from being
        ' re-enabled at the end.
        On Error Resume Next


        ' For a SuperBonus project without SuperBonus enablement, the GOPRO message result decides
        ' whether to continue. In every other case, including an enabled SuperBonus project, the
        ' DEMO version stops here after MessaggioDEMO.
        If progettoCorrente.SuperBonus AndAlso Not AbilitatoSuperBonus(True) Then
            If Not AbilitazioneCache.Cache.SuperbonusAbilitato_MessaggioGOPRO(False) Then
                Exit Sub
            End If
        Else
            If VersioneDEMO Then
                MessaggioDEMO("")
                Exit Sub
            End If
        End If
        '---------------------------------------------------------------------------------------

        AggiornaDispersioni(True)
        ' Autosave is held off only while the modal frmFabbisogni is open.
        ' AggiornaDispersioni(True) runs before it opens.
        IO_AutoSave_InibisciTemporaneo(True)
        Using x As New frmFabbisogni
            ' cosa picks the tab the dialog opens on; for example, the lighting button passes
            ' E_TAB.ILLUMINAZIONE.
            x.SelectedTab = cosa
            x.ShowDialog()
        End Using
        IO_AutoSave_InibisciTemporaneo(False)
    End Sub

    Private Sub btnCalcolo_Esporta_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCalcolo_Esporta.Click, btnCalcolo_Stampa.Click
        ' One handler serves both buttons and tells them apart by sender; any sender other than
        ' btnCalcolo_Esporta prints.
        If sender Is btnCalcolo_Esporta Then
            CtrHOME_Risultati1.Esporta_Grid()
        Else
            CtrHOME_Risultati1.Stampa_Grid()
        End If
    End Sub


    Private Sub btnCalcolo_Diagnosi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCalcolo_Diagnosi.Click
        '- DIAGNOSI

        On Error Resume Next

        ' True is passed only when the clicked ButtonItem's Tag equals "15459"; any other Tag
        ' gives False.
        AvviaDiagnosi(CType(sender, DevComponents.DotNetBar.ButtonItem).Tag = "15459")
    End Sub

    Private Sub AvviaDiagnosi(ByVal VaiAScenari As Boolean)
        Try
            ' The DEMO version always stops. When IsProva() is true the enablement check is
            ' skipped; otherwise either AbilitatoDiagnosi or the GOPRO message for the DIAGNOSI
            ' module must return True.
            If VersioneDEMO Then
                MessaggioDEMO("")
                Exit Sub
            End If
            If Not IsProva() Then
                If Not AbilitatoDiagnosi(True) Then
                    If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.DIAGNOSI, False) Then
                        Exit Sub
                    End If
                End If
            End If

            '---------------------------------------------------------------------------------------
            If FunzioneBloccataPerDiagnosiDinamica(True) Then Exit Sub

            ' Autosave is held off for the whole diagnosis dialog and re-enabled after the Using
            ' block ends.
            IO_AutoSave_InibisciTemporaneo(True)

            Using frm As New frmDiagnosi(progettoCorrente, pEdificio, FolderTemp)

                ' The dialog's print, compensation and IFC-export events are wired to this form's
                ' handlers before ShowDialog.
                frm.Owner = Me
                AddHandler frm.richiediStampa, AddressOf stampaDaDiagnosi
                AddHandler frm.avviaCompensi, AddressOf apriPreformCompensi
                ' forzaDiagnosiCompensi stays True only while the diagnosis dialog is open. It is
                ' reset both after the dialog and in Catch, so an exception does not leave it set.
                forzaDiagnosiCompensi = True

                If Not CtrDispersioni1 Is Nothing Then
                    ' The 3D entity list is compiled only when it is missing or empty, then handed
                    ' to the dialog. This step is skipped when CtrDispersioni1 is Nothing.
                    If Not CtrDispersioni1.Ig1.Get3dìDEntities Is Nothing AndAlso CtrDispersioni1.Ig1.Get3dìDEntities.Count > 0 Then

                    Else
                        CtrDispersioni1.Ig1.TRED_CompilaLista()
                    End If
                    frm.Disegno3D = CtrDispersioni1.Ig1.Get3dìDEntities()

                End If
                frm.VaiA15459 = VaiAScenari
                AddHandler frm.esportaIFC, AddressOf esportaIFC

                frm.ShowDialog()
                ' The handlers are detached after the dialog closes, before Using disposes it.
                RemoveHandler frm.esportaIFC, AddressOf esportaIFC

                RemoveHandler frm.avviaCompensi, AddressOf apriPreformCompensi
                RemoveHandler frm.richiediStampa, AddressOf stampaDaDiagnosi
                forzaDiagnosiCompensi = False
            End Using

            IO_AutoSave_InibisciTemporaneo(False)
        Catch ex As Exception
            ' The exception message goes only to the console; the user sees no message.
            Console.WriteLine("Errore: " & ex.Message)
            forzaDiagnosiCompensi = False

        End Try
    End Sub

    Private Sub btnCalcolo_Illuminazione_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCalcolo_Illuminazione.Click
        '- Fabbisogno ILLUMINAZIONE

        On Error Resume Next

        ' Uses the same enablement checks, loss update and autosave handling as the other results
        ' views, opening on the lighting tab.
        VisualizzaRisultati_frmFabbisogno(frmFabbisogni.E_TAB.ILLUMINAZIONE)
    End Sub

    Private Sub btnOpzioni_Illuminazione_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpzioni_Illuminazione.Click

        On Error Resume Next

        ' The options form is disposed explicitly after its modal use.
        Dim frm As New frm_Illuminazione(progettoCorrente)
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing

    End Sub

    Private Sub butStampe_Illuminazione_Click(ByVal sender As Object, ByVal e As EventArgs) Handles butStampe_Illuminazione.Click

        On Error Resume Next

        ' mostraStato is set before Stampa so the export runs with it on.
        Dim st As New clXLS_Illuminazione(pEdificio, progettoCorrente, FolderTemp)
        st.mostraStato = True
        st.Stampa()
        st = Nothing

    End Sub

    ''' <summary>
    ''' Turns a tree selection into a click on the matching duplicate button. Under ApeSmart,
    ''' building and UI duplication show a notice and then go ahead; zone duplication stops when
    ''' ContaZoneRiscaldate returns exactly 1. A single room (singoloLOCALE) does nothing.
    ''' </summary>
    Private Sub CtrHOME_Zone1_DuplicaSelezione(ByVal cosa As ctrLeZone.E_COSA_HO_SELEZIONATO) Handles CtrHOME_Zone1.DuplicaSelezione
        Select Case cosa
            Case ctrLeZone.E_COSA_HO_SELEZIONATO.EDIFICIO
                If ApeSmart Then
                    MsgBox(My.Resources.APESMART_permette_l_inseriment0, vbInformation + vbOKOnly, "APESMART")
                End If

                btnEdificio_Duplica.RaiseClick(eEventSource.Code)
            Case ctrLeZone.E_COSA_HO_SELEZIONATO.UI
                If ApeSmart Then
                    MsgBox(My.Resources.APESMART_permette_l_inseriment1, vbInformation + vbOKOnly, "APESMART")
                End If

                btnUI_Duplica.RaiseClick(eEventSource.Code)
            Case ctrLeZone.E_COSA_HO_SELEZIONATO.singolaZR
                If ApeSmart Then
                    ' Any count other than 1 lets the zone duplication go ahead, even under
                    ' ApeSmart.
                    Dim c As Integer = Edificio.clCollezione_ZoneRiscaldate.ContaZoneRiscaldate("", False)

                    If c = 1 Then
                        MsgBox(My.Resources.APESMART_permette_l_inseriment, vbInformation + vbOKOnly, "APESMART")
                        Exit Sub
                    End If

                End If
                btnZone_Duplica.RaiseClick(eEventSource.Code)
            Case ctrLeZone.E_COSA_HO_SELEZIONATO.singolaZNR
                btnZonaConf_Duplica.RaiseClick(eEventSource.Code)
            Case ctrLeZone.E_COSA_HO_SELEZIONATO.singoloLOCALE

        End Select
    End Sub

    ''' <summary>
    ''' Same mapping as duplication but to the delete buttons, with no ApeSmart checks.
    ''' singoloLOCALE does nothing.
    ''' </summary>
    Private Sub CtrHOME_Zone1_EliminaSelezione(ByVal cosa As ctrLeZone.E_COSA_HO_SELEZIONATO) Handles CtrHOME_Zone1.EliminaSelezione

        Select Case cosa
            Case ctrLeZone.E_COSA_HO_SELEZIONATO.EDIFICIO
                btnEdificio_Elimina.RaiseClick(eEventSource.Code)
            Case ctrLeZone.E_COSA_HO_SELEZIONATO.UI
                btnUI_Elimina.RaiseClick(eEventSource.Code)
            Case ctrLeZone.E_COSA_HO_SELEZIONATO.singolaZR
                btnZone_Elimina.RaiseClick(eEventSource.Code)
            Case ctrLeZone.E_COSA_HO_SELEZIONATO.singolaZNR
                btnZonaConf_Elimina.RaiseClick(eEventSource.Code)
            Case ctrLeZone.E_COSA_HO_SELEZIONATO.singoloLOCALE

        End Select

    End Sub

    Private Sub CtrHOME_Zone1_Nuovo_UI() Handles CtrHOME_Zone1.Nuovo_UI
        ' Each tree "new" event raises the ribbon button's click with eEventSource.Code, so the
        ' button's own handler does the work.
        btnUI_Nuova.RaiseClick(eEventSource.Code)
    End Sub


    Private Sub CtrHOME_Zone1_Nuovo_Zona() Handles CtrHOME_Zone1.Nuovo_Zona
        btnZone_Nuova.RaiseClick(eEventSource.Code)
    End Sub

    Private Sub CtrHOME_Zone1_Nuovo_Locale() Handles CtrHOME_Zone1.Nuovo_Locale
        btnLocale_Nuovo.RaiseClick(eEventSource.Code)
    End Sub

    Private Sub CtrHOME_Zone1_Nuovo_ZonaNON() Handles CtrHOME_Zone1.Nuovo_ZonaNON
        ' A new non-heated zone from the tree always creates the cellar type through
        ' btnZonaConf_Nuova_Cantina.
        btnZonaConf_Nuova_Cantina.RaiseClick(eEventSource.Code)
    End Sub

    Private Sub CtrHOME_Zone1_Nuovo_Edificio() Handles CtrHOME_Zone1.Nuovo_Edificio
        btnEdificio_Nuovo.RaiseClick(eEventSource.Code)
    End Sub


    ''' <summary>
    ''' When storage is selected, the H generator commands and the central, UTA and panel
    ''' duplicate/delete buttons are disabled; only storage duplicate and delete are enabled. Errors
    ''' are ignored, so a failed assignment does not stop the rest.
    ''' </summary>
    Private Sub CtrHOME_Centrali1_Selezionato_ACCUMULO(ByVal GUID_Accumulo As String) Handles CtrHOME_Centrali1.Selezionato_ACCUMULO
        On Error Resume Next
        '---3) accumulo
        btnImpianto_DuplicaGeneratoreH.Enabled = False
        btnImpianto_CopiaGeneratoreH.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Dopo.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Elimina.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Modifica.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Prima.Enabled = False


        btnCentrali_Centrale_Duplica.Enabled = False
        btnCentrali_Centrale_Elimina.Enabled = False

        btnCentrali_Accumulo_Duplica.Enabled = True
        btnCentrali_Accumulo_Elimina.Enabled = True

        btnCentrali_UTA_Duplica.Enabled = False
        btnCentrali_UTA_Elimina.Enabled = False

        btnCentrali_Pannelli_Duplica.Enabled = False
        btnCentrali_Pannelli_Elimina.Enabled = False

    End Sub

End Class
