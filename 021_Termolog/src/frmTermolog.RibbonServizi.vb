' Handles the ribbon commands for the building's services and plant. Selection events from the
' centrals tree decide which duplicate, copy and delete buttons are enabled. The per-service
' checkboxes (RISC, RAFF, ACS, VENT, ILL, TRA, BACS) copy their checked state into
' progettoCorrente and pEdificio, then end in Selezionato_SI_NO_impianto, which saves through
' ctrHOME_datiGenerali1.Registra. The shared ctrHOME_datiGenerali1.Modificato flag decides whether
' that save runs, and a successful save clears it. Other handlers run the CENED, extended XML,
' gbXML and IFC imports and open the print style, notes and plant wizard dialogs.
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.ClGlobal.cl
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Computi
Imports TERMOLOG.Computi.ClGlobal
Imports TERMOLOG.IG.Helper_gbXML
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Abilitazione
Imports TERMOLOG.Strumenti.ClMacros
Imports TERMOLOG.Strumenti.ControlliStringhe
Imports TERMOLOG.Strumenti.Programma

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Runs when a centrale is selected in the tree. Of the button pairs it touches, only the
    ''' centrale duplicate/delete pair is enabled, so the other commands cannot act on a node of the
    ''' wrong kind. Because of On Error Resume Next, a failure on one assignment does not stop the
    ''' remaining ones.
    ''' </summary>
    Private Sub CtrHOME_Centrali1_Selezionata_Centrale(ByVal GUID_Centrale As String) Handles CtrHOME_Centrali1.Selezionata_Centrale
        On Error Resume Next
        btnImpianto_DuplicaGeneratoreH.Enabled = False
        btnImpianto_CopiaGeneratoreH.Enabled = False

        btnImpianto_PrimarioGeneratoreRiscaldamento_Dopo.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Elimina.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Modifica.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Prima.Enabled = False

        btnCentrali_Centrale_Duplica.Enabled = True
        btnCentrali_Centrale_Elimina.Enabled = True

        btnCentrali_Accumulo_Duplica.Enabled = False
        btnCentrali_Accumulo_Elimina.Enabled = False

        btnCentrali_UTA_Duplica.Enabled = False
        btnCentrali_UTA_Elimina.Enabled = False

        btnCentrali_Pannelli_Duplica.Enabled = False
        btnCentrali_Pannelli_Elimina.Enabled = False
    End Sub

    ''' <summary>
    ''' Runs when a UTA is selected. It follows the same pattern as the centrale handler, but only
    ''' the UTA duplicate/delete pair is enabled.
    ''' </summary>
    Private Sub CtrHOME_Centrali1_Selezionata_UTA(ByVal GUID_UTA As String) Handles CtrHOME_Centrali1.Selezionata_UTA
        On Error Resume Next

        btnImpianto_DuplicaGeneratoreH.Enabled = False
        btnImpianto_CopiaGeneratoreH.Enabled = False

        btnImpianto_PrimarioGeneratoreRiscaldamento_Dopo.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Elimina.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Modifica.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Prima.Enabled = False

        btnCentrali_Centrale_Duplica.Enabled = False
        btnCentrali_Centrale_Elimina.Enabled = False

        btnCentrali_Accumulo_Duplica.Enabled = False
        btnCentrali_Accumulo_Elimina.Enabled = False

        btnCentrali_UTA_Duplica.Enabled = True
        btnCentrali_UTA_Elimina.Enabled = True

        btnCentrali_Pannelli_Duplica.Enabled = False
        btnCentrali_Pannelli_Elimina.Enabled = False
    End Sub

    ''' <summary>
    ''' Runs when a generator is selected. It enables the generator duplicate and copy buttons and
    ''' the four primary-generator buttons, and disables every centrali pair.
    ''' </summary>
    Private Sub CtrHOME_Centrali1_Selezionato_Generatore(ByVal id As Integer, ByVal singolo As Boolean) Handles CtrHOME_Centrali1.Selezionato_Generatore
        On Error Resume Next


        btnImpianto_DuplicaGeneratoreH.Enabled = True
        btnImpianto_CopiaGeneratoreH.Enabled = True

        btnImpianto_PrimarioGeneratoreRiscaldamento_Dopo.Enabled = True
        btnImpianto_PrimarioGeneratoreRiscaldamento_Elimina.Enabled = True
        btnImpianto_PrimarioGeneratoreRiscaldamento_Modifica.Enabled = True
        btnImpianto_PrimarioGeneratoreRiscaldamento_Prima.Enabled = True


        btnCentrali_Centrale_Duplica.Enabled = False
        btnCentrali_Centrale_Elimina.Enabled = False

        btnCentrali_Accumulo_Duplica.Enabled = False
        btnCentrali_Accumulo_Elimina.Enabled = False

        btnCentrali_UTA_Duplica.Enabled = False
        btnCentrali_UTA_Elimina.Enabled = False

        btnCentrali_Pannelli_Duplica.Enabled = False
        btnCentrali_Pannelli_Elimina.Enabled = False

    End Sub

    Private Sub CtrHome1_ApriFile(ByVal nomeFile As String)
        homeApriFile(nomeFile, True)
    End Sub

    ''' <summary>
    ''' Runs when the RAFF Centralizzato checkbox changes. Events raised by code are ignored, so
    ''' setting the box from code never starts the save path below.
    ''' </summary>
    Private Sub btnRelazione_RAFF_Centralizzato_Click(sender As Object, e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles btnRelazione_RAFF_Centralizzato.CheckedChanged
        On Error Resume Next
        If e.EventSource = DevComponents.DotNetBar.eEventSource.Code Then Exit Sub 'Deve essere selezionato dall'utente, non tramite riga di codice

        ' When general data have unsaved edits, the current checkbox states are copied into the
        ' project and building first, so Registra stores the new choice with the edits. If
        ' Registra returns False, the handler stops and the ribbon is not refreshed.
        If ctrHOME_datiGenerali1.Modificato Then
            progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = btnRelazione_RAFF_NOimpianto.Checked
            pEdificio.CENTRALIZZATO_Raffrescamento = btnRelazione_RAFF_Centralizzato.Checked
            If ctrHOME_datiGenerali1.Registra(False) Then
            Else
                Exit Sub
            End If
        End If

        RibbonRAFF_SelezionaPulsante(btnRelazione_RAFF_Centralizzato)
    End Sub

    ''' <summary>
    ''' Same flow as the Centralizzato handler. CENTRALIZZATO_Raffrescamento is always read from the
    ''' Centralizzato box, so selecting this one stores whatever that box shows at the time.
    ''' </summary>
    Private Sub btnRelazione_RAFF_Termoautonomo_Click(sender As Object, e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles btnRelazione_RAFF_Termoautonomo.CheckedChanged
        On Error Resume Next
        If e.EventSource = DevComponents.DotNetBar.eEventSource.Code Then Exit Sub 'Deve essere selezionato dall'utente, non tramite riga di codice

        If ctrHOME_datiGenerali1.Modificato Then
            progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = btnRelazione_RAFF_NOimpianto.Checked
            pEdificio.CENTRALIZZATO_Raffrescamento = btnRelazione_RAFF_Centralizzato.Checked
            If ctrHOME_datiGenerali1.Registra(False) Then
            Else
                Exit Sub
            End If
        End If


        RibbonRAFF_SelezionaPulsante(btnRelazione_RAFF_Termoautonomo)
    End Sub

    Private Sub btnSuperTAB_ImportaCENED1_2_Click(sender As Object, e As EventArgs) Handles btnSuperTAB_ImportaCENED1_2.Click
        IO_ImportaXML_CENED1_2("")
    End Sub

    ''' <summary>
    ''' Imports a gbXML file chosen from the projects folder. An empty answer from ChiediFile skips
    ''' the import.
    ''' </summary>
    Private Sub btnSuperTAB_ImportaDagbXML_Click(sender As Object, e As EventArgs) Handles btnSuperTAB_ImportaDagbXML.Click
        On Error Resume Next
        Dim nomeFile As String
        nomeFile = ChiediFile(Folder_Progetti(), "gbXML (*.xml)|*.xml", "")
        If nomeFile <> "" Then

            ' The data go into the current relazione database in the temp folder. If the import
            ' fails, the geometry steps below are skipped.
            If gbXML_Importa(nomeFile, Nome_dbRelazioneCorrente(FolderTemp), False) Then
                Importazione_ConcludiEdEsponi()

                ' Wall intersections are computed level by level, from index 0 to Count-1.
                ' Dispersioni_Calcola runs only after every level is done, so it works on the
                ' finished geometry.
                For i = 0 To Archivi.ClGlobal.edificio.Livelli.Count - 1
                    CtrDispersioni1.Ig1.helper_CalcolaIntersezioniFraMuri(False, i)
                Next
                CtrDispersioni1.Ig1.Dispersioni_Calcola()
            End If
        End If

        ' The application menu is closed whether or not a file was imported.
        ApplicationButton1.Expanded = False
    End Sub

    ''' <summary>
    ''' The chosen path is passed straight to the IFC import of the dispersions control, and then
    ''' the application menu is closed.
    ''' </summary>
    Private Sub btnSuperTAB_ImportaIFC_Click(sender As Object, e As EventArgs) Handles btnSuperTAB_ImportaIFC.Click
        On Error Resume Next
        Dim nomeFile As String
        nomeFile = ChiediFile(Folder_Progetti(), "IFC (*.ifc)|*.ifc", "")
        CtrDispersioni1.Ig1.IFC_ImportaIFC(nomeFile)
        ApplicationButton1.Expanded = False
    End Sub


    Private Sub butStampa_Stile_Click(sender As Object, e As EventArgs) Handles butStampa_Stile.Click
        Dim f As New frmStileStampa
        f.ShowDialog()
    End Sub

    Private Sub btnSuperTAB_ImportaCENED2_0_Click(sender As Object, e As EventArgs) Handles btnSuperTAB_ImportaCENED2_0.Click
        IO_ImportaXML_CENED2_0("")
    End Sub

    Private Sub btnSuperTAB_ImportaXMLEsteso_Click(sender As Object, e As EventArgs) Handles btnSuperTAB_ImportaXMLEsteso.Click
        IO_ImportaXMLEsteso("")
    End Sub

    ''' <summary>
    ''' Runs when the ACS Centralizzato checkbox changes. It mirrors the RAFF Centralizzato flow,
    ''' using the ACS flags and RibbonACS_SelezionaPulsante.
    ''' </summary>
    Private Sub btnRelazione_ACS_Centralizzato_Click(sender As Object, e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles btnRelazione_ACS_Centralizzato.CheckedChanged
        On Error Resume Next
        If e.EventSource = DevComponents.DotNetBar.eEventSource.Code Then Exit Sub 'Deve essere selezionato dall'utente, non tramite riga di codice

        If ctrHOME_datiGenerali1.Modificato Then
            progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 = btnRelazione_ACS_NOimpianto.Checked
            pEdificio.CENTRALIZZATO_ACS = btnRelazione_ACS_Centralizzato.Checked
            If ctrHOME_datiGenerali1.Registra(False) Then
            Else
                Exit Sub
            End If
        End If

        RibbonACS_SelezionaPulsante(btnRelazione_ACS_Centralizzato)
    End Sub

    ''' <summary>
    ''' Works like the ACS Centralizzato handler. CENTRALIZZATO_ACS again comes from the
    ''' Centralizzato box, not from this one.
    ''' </summary>
    Private Sub btnRelazione_ACS_Termoautonomo_Click(sender As Object, e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles btnRelazione_ACS_Termoautonomo.CheckedChanged
        On Error Resume Next
        If e.EventSource = DevComponents.DotNetBar.eEventSource.Code Then Exit Sub 'Deve essere selezionato dall'utente, non tramite riga di codice

        If ctrHOME_datiGenerali1.Modificato Then
            progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 = btnRelazione_ACS_NOimpianto.Checked
            pEdificio.CENTRALIZZATO_ACS = btnRelazione_ACS_Centralizzato.Checked
            If ctrHOME_datiGenerali1.Registra(False) Then
            Else
                Exit Sub
            End If
        End If

        RibbonACS_SelezionaPulsante(btnRelazione_ACS_Termoautonomo)
    End Sub

    ''' <summary>
    ''' Copies the RISC checkbox states into the project and building, then refreshes the ribbon and
    ''' saves. The pulsanteATTIVO argument is not read, so the stored values depend only on the
    ''' checkboxes.
    ''' </summary>
    Private Sub RibbonRISC_SelezionaPulsante_2014(ByVal pulsanteATTIVO As DevComponents.DotNetBar.CheckBoxItem)
        On Error Resume Next

        progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 = btnRelazione_RISC_NOimpianto.Checked
        pEdificio.CENTRALIZZATO_Riscaldamento = btnRelazione_RISC_Centralizzato.Checked


        ' Lets pending UI messages, such as the checkbox repaint, be processed before the ribbon
        ' bar is measured and resized.
        Application.DoEvents()

        Resize_RibbonBar_Servizi()

        ' Saves only when Modificato is set. A failed save leaves the flag set, so the next call
        ' tries again.
        Selezionato_SI_NO_impianto()

    End Sub

    ''' <summary>
    ''' Same steps as the RISC routine, applied to the RAFF flags.
    ''' </summary>
    Private Sub RibbonRAFF_SelezionaPulsante(ByVal pulsanteATTIVO As DevComponents.DotNetBar.CheckBoxItem)
        On Error Resume Next

        progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = btnRelazione_RAFF_NOimpianto.Checked
        pEdificio.CENTRALIZZATO_Raffrescamento = btnRelazione_RAFF_Centralizzato.Checked


        Application.DoEvents()

        Resize_RibbonBar_Servizi()

        Selezionato_SI_NO_impianto()

    End Sub
    ''' <summary>
    ''' Same steps as the RISC routine, applied to the ACS flags.
    ''' </summary>
    Private Sub RibbonACS_SelezionaPulsante(ByVal pulsanteATTIVO As DevComponents.DotNetBar.CheckBoxItem)
        On Error Resume Next

        progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 = btnRelazione_ACS_NOimpianto.Checked
        pEdificio.CENTRALIZZATO_ACS = btnRelazione_ACS_Centralizzato.Checked


        Application.DoEvents()

        Resize_RibbonBar_Servizi()

        Selezionato_SI_NO_impianto()

    End Sub

    ''' <summary>
    ''' Does nothing while the zone control is locked or when the Solare module is not enabled. The
    ''' Registra/Annulla panel is shown before the new panel is created, so the user can confirm or
    ''' cancel it.
    ''' </summary>
    Private Sub btnCentrali_Pannelli_Nuovo_Foto_Click(sender As Object, e As EventArgs) Handles btnCentrali_Pannelli_Nuovo_Foto.Click
        If CtrHOME_Centrali1.CtrLeZone1.isLocked Then Exit Sub
        If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.Solare, False) Then Exit Sub
        CtrHOME_Centrali1.CtrLeZone1.Visualizza_Panel_Registra_Annulla()
        CtrHOME_Centrali1.CtrLeZone1.PannelloNuovo(False, True, False)
    End Sub

    ''' <summary>
    ''' Same as the handler above but with no module check, and it passes True as the first
    ''' PannelloNuovo flag instead of the second.
    ''' </summary>
    Private Sub btnCentrali_Pannelli_Nuovo_Solare_Click(sender As Object, e As EventArgs) Handles btnCentrali_Pannelli_Nuovo_Solare.Click
        If CtrHOME_Centrali1.CtrLeZone1.isLocked Then Exit Sub
        CtrHOME_Centrali1.CtrLeZone1.Visualizza_Panel_Registra_Annulla()
        CtrHOME_Centrali1.CtrLeZone1.PannelloNuovo(True, False, False)
    End Sub

    ''' <summary>
    ''' Runs when the RISC no-plant checkbox changes. Unlike the RAFF and ACS handlers, it does not
    ''' call Registra first; the selection routine stores the flags and saves. The existing-centrals
    ''' check runs after the save, so the warning reflects the stored state.
    ''' </summary>
    Private Sub btnRelazione_RISC_NOimpianto_Click(sender As Object, e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles btnRelazione_RISC_NOimpianto.CheckedChanged
        On Error Resume Next
        If e.EventSource = DevComponents.DotNetBar.eEventSource.Code Then Exit Sub 'Deve essere selezionato dall'utente, non tramite riga di codice


        RibbonRISC_SelezionaPulsante_2014(btnRelazione_RISC_Centralizzato)

        ' RISC looks for centrals of type HW, HC or HCW. The warning appears on every user toggle,
        ' whether the service is being switched on or off.
        Dim esisteCentraleCombinata As Boolean = pEdificio.CentraliTermiche.EsisteCentrale(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW) OrElse pEdificio.CentraliTermiche.EsisteCentrale(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC)
        esisteCentraleCombinata = esisteCentraleCombinata OrElse pEdificio.CentraliTermiche.EsisteCentrale(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW)
        If (esisteCentraleCombinata) Then 'Sia che l'utente sta disattivando o attivando
            MsgBox("Nell'edificio sono presenti una o più centrali combinate che coprono il servizio di Riscaldamento." & vbCrLf & "Disattivando il servizio queste centrali verrano escluse dal calcolo per tutti i servizi svolti.", vbInformation, My.Resources.Resources.Attenzione)
        End If

    End Sub

    ''' <summary>
    ''' Exits when no project is loaded. Otherwise it follows the RAFF/ACS pattern: pending edits
    ''' are saved with the new flags, and a failed save stops the handler.
    ''' </summary>
    Private Sub btnRelazione_ACS_NOimpianto_Click(sender As Object, e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles btnRelazione_ACS_NOimpianto.CheckedChanged
        On Error Resume Next
        If Me.progettoCorrente Is Nothing Then Exit Sub
        If e.EventSource = DevComponents.DotNetBar.eEventSource.Code Then Exit Sub 'Deve essere selezionato dall'utente, non tramite riga di codice

        If ctrHOME_datiGenerali1.Modificato Then
            progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 = btnRelazione_ACS_NOimpianto.Checked
            pEdificio.CENTRALIZZATO_ACS = btnRelazione_ACS_Centralizzato.Checked
            If ctrHOME_datiGenerali1.Registra(False) Then
            Else

                Exit Sub
            End If
        End If

        RibbonACS_SelezionaPulsante(btnRelazione_ACS_NOimpianto)

        ' For ACS, only HW and HCW centrals trigger the warning.
        Dim esisteCentraleCombinata As Boolean = pEdificio.CentraliTermiche.EsisteCentrale(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW) OrElse pEdificio.CentraliTermiche.EsisteCentrale(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW)
        If (esisteCentraleCombinata) Then 'Sia che l'utente sta disattivando o attivando
            MsgBox("Nell'edificio sono presenti una o più centrali combinate che coprono il servizio di ACS." & vbCrLf & "Disattivando il servizio queste centrali verrano escluse dal calcolo per tutti i servizi svolti.", vbInformation, My.Resources.Resources.Attenzione)
        End If
    End Sub

    ''' <summary>
    ''' Works like the ACS no-plant handler, using the RAFF flags.
    ''' </summary>
    Private Sub btnRelazione_RAFF_NOimpianto_Click(sender As Object, e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles btnRelazione_RAFF_NOimpianto.CheckedChanged
        On Error Resume Next
        If Me.progettoCorrente Is Nothing Then Exit Sub
        If e.EventSource = DevComponents.DotNetBar.eEventSource.Code Then Exit Sub 'Deve essere selezionato dall'utente, non tramite riga di codice

        If ctrHOME_datiGenerali1.Modificato Then
            progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = btnRelazione_RAFF_NOimpianto.Checked
            pEdificio.CENTRALIZZATO_Raffrescamento = btnRelazione_RAFF_Centralizzato.Checked
            If ctrHOME_datiGenerali1.Registra(False) Then
            Else

                Exit Sub
            End If
        End If

        RibbonRAFF_SelezionaPulsante(btnRelazione_RAFF_NOimpianto)

        ' For RAFF, only HC and HCW centrals trigger the warning.
        Dim esisteCentraleCombinata As Boolean = pEdificio.CentraliTermiche.EsisteCentrale(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC) OrElse pEdificio.CentraliTermiche.EsisteCentrale(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW)
        If (esisteCentraleCombinata) Then 'Sia che l'utente sta disattivando o attivando
            MsgBox("Nell'edificio sono presenti una o più centrali combinate che coprono il servizio di Raffrescamento." & vbCrLf & "Disattivando il servizio queste centrali verrano escluse dal calcolo per tutti i servizi svolti.", vbInformation, My.Resources.Resources.Attenzione)
        End If
    End Sub

    ''' <summary>
    ''' Shared by the NO and SI checkboxes. Whichever box raised the event, the stored flag is read
    ''' from the NO box.
    ''' </summary>
    Private Sub btnRelazione_VENT_NOimpianto_Click(sender As Object, e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles btnRelazione_VENT_NOimpianto.CheckedChanged, btnRelazione_VENT_SIimpianto.CheckedChanged
        On Error Resume Next
        If e.EventSource = DevComponents.DotNetBar.eEventSource.Code Then Exit Sub 'Deve essere selezionato dall'utente, non tramite riga di codice
        If Me.progettoCorrente Is Nothing Then Exit Sub

        'Setto prima la variabile dei dati generali e poi l'oggetto cliccato in modo che
        'registri il file di progetto e non il db dei dati generali
        progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 = btnRelazione_VENT_NOimpianto.Checked
        ' Setting Modificato forces Selezionato_SI_NO_impianto to call Registra, so the new flag
        ' is saved even when no other general data changed.
        ctrHOME_datiGenerali1.Modificato = True

        ' The tutorial offer comes after the save and only when VENT is active.
        Selezionato_SI_NO_impianto()
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then _
            frmHelpFast.GetHelp("Vuoi consultare un breve tutorial sulle funzioni per la definizione della ventilazione meccanica? Clicca il link qui sotto per visualizzare il documento.", frmHelpFast.E_HELP.Impostazione_ventilazione_meccanica_CLICCA_QUI, "Impostare_ventilazione_meccanica.pdf")
    End Sub

    ''' <summary>
    ''' Shared by the ILL NO and SI checkboxes, with the flag taken from the NO box. For a
    ''' residential project, switching the service on shows an informational message first.
    ''' </summary>
    Private Sub btnRelazione_ILL_NOimpianto_Click(sender As Object, e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles btnRelazione_ILL_NOimpianto.CheckedChanged, btnRelazione_ILL_SIimpianto.CheckedChanged
        On Error Resume Next
        If e.EventSource = DevComponents.DotNetBar.eEventSource.Code Then Exit Sub 'Deve essere selezionato dall'utente, non tramite riga di codice
        If Me.progettoCorrente Is Nothing Then Exit Sub

        'Setto prima la variabile dei dati generali e poi l'oggetto cliccato in modo che
        'registri il file di progetto e non il db dei dati generali
        progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 = btnRelazione_ILL_NOimpianto.Checked

        If progettoCorrente.E_Residenziale And Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then MsgBox(My.Resources.La_destinazione_d_uso_prevalen, vbInformation, My.Resources.Attenzione)

        ' When the service is switched on, the installation year is set to the construction year
        ' as a string. For example, an AnnoCostruzione of 1985 stores "1985".
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then _
            progettoCorrente.Ill_AnnoInstallazione = CStr(progettoCorrente.AnnoCostruzione)


        ctrHOME_datiGenerali1.Modificato = True
        Selezionato_SI_NO_impianto()

        If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
            ' Lighting is switched on in the heated zones of the current database only after the
            ' project has been saved above.
            clCollezione_ZoneRiscaldate.AttivaServizioIlluminazione(Programma.Nome_dbRelazioneCorrente(FolderTemp), True, 0)
        End If

    End Sub

    ''' <summary>
    ''' Shared by the TRA NO and SI checkboxes. It follows the ILL flow without the year and zone
    ''' steps.
    ''' </summary>
    Private Sub btnRelazione_TRA_NOimpianto_Click(sender As Object, e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles btnRelazione_TRA_NOimpianto.CheckedChanged, btnRelazione_TRA_SIimpianto.CheckedChanged
        On Error Resume Next
        If e.EventSource = DevComponents.DotNetBar.eEventSource.Code Then Exit Sub 'Deve essere selezionato dall'utente, non tramite riga di codice
        If Me.progettoCorrente Is Nothing Then Exit Sub

        'Setto prima la variabile dei dati generali e poi l'oggetto cliccato in modo che
        'registri il file di progetto e non il db dei dati generali
        progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 = btnRelazione_TRA_NOimpianto.Checked

        If progettoCorrente.E_Residenziale And Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then MsgBox(My.Resources.La_destinazione_d_uso_prevalen0, vbInformation, My.Resources.Attenzione)

        ctrHOME_datiGenerali1.Modificato = True
        Selezionato_SI_NO_impianto()

    End Sub

    ''' <summary>
    ''' Shared by the BACS SI and NO checkboxes, with the flag taken from the NO box. Activating
    ''' BACS shows an explanatory dialog built from lines joined with HTML_BreakLine.
    ''' </summary>
    Private Sub btnRelazione_BACS_NO_Click(sender As Object, e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles btnRelazione_BACS_SI.CheckedChanged, btnRelazione_BACS_NO.CheckedChanged
        On Error Resume Next
        If e.EventSource = DevComponents.DotNetBar.eEventSource.Code Then Exit Sub 'Deve essere selezionato dall'utente, non tramite riga di codice
        If Me.progettoCorrente Is Nothing Then Exit Sub

        'Setto prima la variabile dei dati generali e poi l'oggetto cliccato in modo che
        'registri il file di progetto e non il db dei dati generali
        progettoCorrente.EdificioNonDotatoDiSistemi_BACS = btnRelazione_BACS_NO.Checked
        If Not progettoCorrente.EdificioNonDotatoDiSistemi_BACS Then

            Dim msgMessaggio As New System.Text.StringBuilder
            msgMessaggio.AppendLine("L'asseverazione del livello minimo di automazione BACS di classe B è richiesto:" & HTML_BreakLine)
            msgMessaggio.AppendLine(HTML_Spaces(2) + "• dal DM Requisiti Minimi per edifici non residenziali di nuova" & HTML_BreakLine)
            msgMessaggio.AppendLine(HTML_Spaces(2) + "  costruzione o soggetti a ristrutturazioni importanti di primo" & HTML_BreakLine)
            msgMessaggio.AppendLine(HTML_Spaces(2) + "  livello e nel caso di ristrutturazione o nuova installazione di" & HTML_BreakLine)
            msgMessaggio.AppendLine(HTML_Spaces(2) + "  impianti termici di potenza maggiore o uguale a 100kW in " & HTML_BreakLine)
            msgMessaggio.AppendLine(HTML_Spaces(2) + "  edificio non residenziali;" & HTML_BreakLine)
            msgMessaggio.AppendLine(HTML_Spaces(2) + "• dal Decreto requisiti tecnici ecobonus per tutti gli interventi" & HTML_BreakLine)
            msgMessaggio.AppendLine(HTML_Spaces(2) + "  che prevedono l'installazione di sistemi di building automation;" & HTML_BreakLine)
            msgMessaggio.AppendLine(HTML_Spaces(2) + "• dal decreto CAM 4/12/2022 per edifici pubblici." & HTML_BreakLine)
            msgMessaggio.AppendLine(HTML_Spaces(2) + "  L'asseverazione di una classe di efficienza A consente di" & HTML_BreakLine)
            msgMessaggio.AppendLine(HTML_Spaces(2) + "  ottenere inoltre un criterio premiante." & HTML_BreakLine)
            msgMessaggio.AppendLine(HTML_BreakLine)
            msgMessaggio.AppendLine("Ricordarti di escludere il contributo dei BACS quando esegui il calcolo della prestazione energetica ai fini dell'ottenimento dell'Attestato di prestazione energetica." & HTML_BreakLine & HTML_BreakLine)

            ' The dialog is disposed when the Using block ends. Only an OK result starts the BACS
            ' setup.
            Using msgbox As New RensaTra.Controlli.LogicalMsgBox(msgMessaggio.ToString, "Configura ora i BACS", "Attiva il servizio BACS", 370)
                Dim r = msgbox.ShowDialog(Me)
                If r = DialogResult.OK Then
                    'Avvio la procedura di creazione del servizio BACS
                    NewTABImpianti.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
                    TabControlImpianti.SelectedTab = TabLT
                    CtrHOME_Servizio_T1.CtrLeZone_Servizio_T1.selezionaNodoBACS()
                End If
            End Using


        End If

        ' Runs whatever the dialog result was, so the BACS flag is saved even if setup is
        ' declined.
        ctrHOME_datiGenerali1.Modificato = True
        Selezionato_SI_NO_impianto()

    End Sub

    ''' <summary>
    ''' Common end point of the service toggles. It refreshes which environments are enabled and
    ''' saves pending general data with the wait cursor shown.
    ''' </summary>
    Private Sub Selezionato_SI_NO_impianto()
        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor

        ' The cover image is captured before Generale_AbilitaDisabilitaAmbiente and Registra run,
        ' and put back after a successful save, so those steps do not leave a different image
        ' shown.
        Dim immagineCopertinaIniziale = ctrHOME_datiGenerali1.ImmagineCopertinaCorrente
        Generale_AbilitaDisabilitaAmbiente()
        If ctrHOME_datiGenerali1.Modificato Then
            If ctrHOME_datiGenerali1.Registra(False) Then

                ctrHOME_datiGenerali1.ImmagineCopertinaCorrente = immagineCopertinaIniziale
                ctrHOME_datiGenerali1.Immagine_Aggiorna()

                ' Modificato is cleared only after a successful save.
                ctrHOME_datiGenerali1.Modificato = False
            End If
        End If

        ' Because of On Error Resume Next, the cursor is reset even when an earlier step raised an
        ' error.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the notes dialog on the temp folder with the project's revisions, modally, and
    ''' disposes it on close.
    ''' </summary>
    Private Sub btnSuperTAB_Note_Click(sender As Object, e As EventArgs) Handles btnSuperTAB_Note.Click
        On Error Resume Next
        Dim f As New frmNote(FolderTemp)
        f.LeRevisioni = progettoCorrente.Revisioni
        f.ShowDialog()
        f.Dispose()
    End Sub


    ''' <summary>
    ''' The wizard needs at least one zone. With gb_numZone equal to 0, the user gets a message and
    ''' nothing else runs.
    ''' </summary>
    Private Sub btnImpianto_Wizard_Click(sender As Object, e As EventArgs) Handles btnImpianto_Wizard.Click
        On Error Resume Next

        'Non lancio il Wizard se non sono presenti ambienti nell'edificio
        If progettoCorrente.IstanzaProprieta.gb_numZone = 0 Then
            MsgBox(My.Resources.La_creazione_assistita_dell_im, vbInformation, My.Resources.Attenzione)
            Exit Sub
        End If
        ' pScattaWizard is True only while Wizard_NuoveTS runs. Under On Error Resume Next, an
        ' error raised by the wizard still lets the reset on the next line execute.
        pScattaWizard = True
        Wizard_NuoveTS(False)
        pScattaWizard = False

    End Sub
    ''' <summary>
    ''' Runs when a mini-eolico item is selected. It enables the same panel duplicate/delete pair
    ''' used for panels and disables everything else.
    ''' </summary>
    Private Sub CtrHOME_Centrali1_Selezionato_MiniEolico(ByVal id As String) Handles CtrHOME_Centrali1.Selezionato_MiniEolico
        On Error Resume Next

        btnImpianto_DuplicaGeneratoreH.Enabled = False
        btnImpianto_CopiaGeneratoreH.Enabled = False

        btnImpianto_PrimarioGeneratoreRiscaldamento_Dopo.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Elimina.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Modifica.Enabled = False
        btnImpianto_PrimarioGeneratoreRiscaldamento_Prima.Enabled = False

        btnCentrali_Centrale_Duplica.Enabled = False
        btnCentrali_Centrale_Elimina.Enabled = False

        btnCentrali_Accumulo_Duplica.Enabled = False
        btnCentrali_Accumulo_Elimina.Enabled = False

        btnCentrali_UTA_Duplica.Enabled = False
        btnCentrali_UTA_Elimina.Enabled = False

        btnCentrali_Pannelli_Duplica.Enabled = True
        btnCentrali_Pannelli_Elimina.Enabled = True

    End Sub

End Class
