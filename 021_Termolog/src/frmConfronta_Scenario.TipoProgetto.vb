' Turns scenario and sub-scenario choices, from the two selection controls or from the menu, into
' new substitution entries on the current Scenario. The top-level handler records whether the
' choice came from the interactive map, syncs cmbREN, then fires the matching menu item so the
' same Click handler runs as for a manual menu choice. The sub-scenario handler instead passes the
' data carried in tag to a specific selection routine. Add handlers append a Sostituzione, write
' the scenario note only when it is the first one, redisplay via Mostra, select the last list row
' and set AggiungiElemento. getCombo and setCombo map cmbREN to and from item Ids.
Option Strict On

Imports RensaTra

Partial Public Class frmConfronta_Scenario
    Inherits LogicalForm

    ''' <summary>
    ''' Both selection controls raise this event. The pair (scenario, sostituzione) picks one menu
    ''' item, whose Click handler then builds the entry. Pairs with no case fall through and do
    ''' nothing beyond storing the flag and syncing the combo.
    ''' </summary>
    Private Sub ctrSelezione_ScenarioSelezionato(scenario As Archivi.Certificazione.Scenario.E_TIPO_REN, sostituzione As Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES, Optional daMappaInterattiva As Boolean = False) Handles ctrSelezione.ScenarioSelezionato, ctrSelezioneSB.ScenarioSelezionato
        ' Any failing step, including inside a handler reached through PerformClick, is skipped
        ' and execution continues with the next statement.
        On Error Resume Next
        ' Stored before PerformClick so the Click handlers can read it, as ColonninaDiRicarica
        ' does when copying it to CtrConfrontaIntervento1.
        Me.pDaMappaInterattiva = daMappaInterattiva
        ' The enum widens to Integer and is matched against the combo item Ids, so cmbREN shows
        ' the chosen scenario.
        setCombo(scenario)
        Select Case scenario
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN1
                Select Case sostituzione
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                        SostituzioneDiStrutturaToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                        SostituzioneDiCoperturaToolStripMenuItem.PerformClick()
                End Select
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN2
                Select Case sostituzione
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                        SostituzioneDiFinestraToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE
                        PellicoleSolariToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                        SchermatureMobiliToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE
                        ChiusureOscurantiToolStripMenuItem.PerformClick()
                End Select
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN3
                Select Case sostituzione
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                        SostituzioneDiGeneratoreHToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VALVOLE
                        RegolatoreDiZonaToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                        SostituzionePompeCircolazioneHToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                        SostituzioneUTAHToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CONTABILIZZAZIONE
                        ContabilizzazioneToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_PELLICOLE
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                End Select
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN4
                Select Case sostituzione
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                        SostituzioneDiGeneratoreCToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                        SostituzionePompeCircolazioneCToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                        SostituzioneUTACToolStripMenuItem.PerformClick()
                End Select
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN5
                Select Case sostituzione
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VENTILAZIONE_MECCANICA
                        InstallazioneDiImpiantoDiVentilazioneMeccanicaControllataToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.RELAMPING
                        RelampingDelSistemaDiIlluminazioneToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
                        BACSToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA
                        ColonninaDiRicaricaToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
                        BarriereArchitettonicheToolStripMenuItem.PerformClick()
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VARIANTE
                End Select
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN6
                ' Any positive sostituzione value selects the solar panel item; zero or a negative
                ' value selects the photovoltaic panel item.
                If sostituzione > 0 Then
                    PannelloSolareToolStripMenuItem.PerformClick()
                Else
                    PannelloFotovoltaicoToolStripMenuItem.PerformClick()
                End If

            Case Archivi.Certificazione.Scenario.E_TIPO_REN.DINAMICO
                ProfiloDusoOrarioToolStripMenuItem.PerformClick()
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.PROGETTO

        End Select
    End Sub

    ''' <summary>
    ''' Unlike the handler above, no menu item is clicked; tag carries the payload for the chosen
    ''' sub-item. It is a String for generators, UTA, schedules and project types, and a Tuple(Of
    ''' String, Integer, Double) for circulation pumps.
    ''' </summary>
    Private Sub ctrSelezione_SottoScenarioSelezionato(scenario As Archivi.Certificazione.Scenario.E_TIPO_REN, sostituzione As Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES, text As String, tag As Object, Optional daMappaInterattiva As Boolean = False) Handles ctrSelezione.SottoScenarioSelezionato, ctrSelezioneSB.SottoScenarioSelezionato
        On Error Resume Next
        Me.pDaMappaInterattiva = daMappaInterattiva
        setCombo(scenario)
        Select Case scenario
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN3
                Select Case sostituzione
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                        Selezionato_Sostituzione_Generazione_2014(CStr(tag))
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                        ' The final True marks the REN3 branch. The REN4 branch below passes False
                        ' for the same pump selection.
                        Selezionato_Sostituzione_Pompe(CType(tag, Tuple(Of String, Integer, Double)), text, True)
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                        Selezionato_Sostituzione_UTA(CStr(tag), text)

                End Select
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.REN4
                Select Case sostituzione
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
                        Selezionato_Sostituzione_Generazione_2014(CStr(tag))
                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_POMPE_CIRCOLAZIONE
                        Selezionato_Sostituzione_Pompe(CType(tag, Tuple(Of String, Integer, Double)), text, False)

                    Case Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_UTA
                        Selezionato_Sostituzione_UTA(CStr(tag), text)

                End Select

            Case Archivi.Certificazione.Scenario.E_TIPO_REN.DINAMICO
                ' The tag string names the zone schedule. A tag that is not a String makes CStr
                ' fail, and that error is skipped.
                Selezionato_Zona_Schedule(CStr(tag))
            Case Archivi.Certificazione.Scenario.E_TIPO_REN.PROGETTO
                ' Reuses the same routine the project-type menu items reach, with the tag text in
                ' place of the menu text.
                Selezionato_TIPO_PROGETTO(CStr(tag))
        End Select
    End Sub

    ''' <summary>
    ''' Adds a charging-station entry; pDaMappaInterattiva must already be set by the selection
    ''' handler when this is reached through PerformClick.
    ''' </summary>
    Private Sub ColonninaDiRicaricaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ColonninaDiRicaricaToolStripMenuItem.Click
        ' The interactive-map flag is copied to the comparison control only when it already holds
        ' a Sostituzione.
        If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then
            CtrConfrontaIntervento1.daMappaInterattiva = pDaMappaInterattiva
        End If
        Dim ss As New Archivi.Certificazione.Sostituzione
        ss.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_COLONNINA
        ' The note is written only for the first entry, so it describes the intervention that
        ' opened the scenario; later additions leave it unchanged.
        If Scenario.Sostituzioni.Count = 0 Then
            ' The program-wide flag chooses which legal wording the note gets.
            If Archivi.ClGlobal.prog.DataDIA_Legge178_2020 Then
                Me.Scenario.Note = "Intervento trainato di installazione di infrastrutture per la ricarica dei veicoli elettrici, " &
                    "comma 8 Legge 77/2020 come modificato da Legge 178/2020"
            Else
                Me.Scenario.Note = "Installazione di infrastrutture per la ricarica di veicoli elettrici negli edifici " &
                "se eseguita congiuntamente ad almeno uno degli interventi di cui al comma 1 dell'Art. 119 - Legge 77/2020"
            End If
        End If
        Me.Scenario.Sostituzioni.Add(ss)


        Mostra()
        ' Relies on Mostra listing the new substitution as the last row, so the just-added entry
        ' becomes selected.
        ListView1.Items(ListView1.Items.Count - 1).Selected = True
        Me.AggiungiElemento = True
    End Sub


    ''' <summary>
    ''' Same add sequence as the charging-station handler, with the architectural-barriers type and
    ''' its own first-entry note.
    ''' </summary>
    Private Sub BarriereArchitettonicheToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BarriereArchitettonicheToolStripMenuItem.Click
        If CtrConfrontaIntervento1.Sostituzione IsNot Nothing Then
            CtrConfrontaIntervento1.daMappaInterattiva = pDaMappaInterattiva
        End If
        Dim ss As New Archivi.Certificazione.Sostituzione
        ss.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
        If Scenario.Sostituzioni.Count = 0 Then
            Me.Scenario.Note = "Intervento di eliminazione delle barriere architettoniche ai sensi dell’Art 16-bis, " &
                               "comma 1, lettera e) del TU 917/1986. La detrazione è fruibile senza limiti di " &
                               "spesa da ultra 65 enni e portatori di handicap."
        End If
        Me.Scenario.Sostituzioni.Add(ss)


        Mostra()
        ListView1.Items(ListView1.Items.Count - 1).Selected = True
        Me.AggiungiElemento = True
    End Sub


    ''' <summary>
    ''' The five project-type menu items share this handler, and the item's visible Text becomes the
    ''' type string. Renaming a menu caption therefore changes which branch
    ''' Selezionato_TIPO_PROGETTO takes and what is stored in DescDopo.
    ''' </summary>
    Private Sub Cliccata_TIPO_PROGETTO(sender As Object, e As EventArgs) Handles CentralizzatoToolStripMenuItem.Click, DemolizioneToolStripMenuItem.Click, RistrutturazioneToolStripMenuItem.Click, RistrutturazioneImpiantoToolStripMenuItem.Click, AltroProgettoToolStripMenuItem.Click
        On Error Resume Next
        Dim ss As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        Selezionato_TIPO_PROGETTO(ss.Text)
    End Sub

    ''' <summary>
    ''' Sets up the help buttons and a first-entry note for the project type, then adds at most one
    ''' E_VARIANTE substitution per scenario.
    ''' </summary>
    Private Sub Selezionato_TIPO_PROGETTO(tipo As String)
        On Error Resume Next
        ' The button state is reset first, so each call starts from ButtonX1 shown with an empty
        ' tag and ButtonX2 hidden.
        ButtonX1.Tag = ""
        ButtonX1.Visible = True
        ButtonX2.Visible = False
        If tipo = "Demolizione e Ricostruzione" Then

            ' Without the module, the routine returns here. The buttons keep their reset state and
            ' no substitution is added; On Error Resume Next does not prevent this Return.
            If Not Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.BonusFiscali, True) Then Return

            ' For demolition, the two buttons swap roles and ButtonX2 carries the help target in
            ' its Tag.
            ButtonX1.Visible = False
            ButtonX2.Visible = True
            ButtonX2.Tag = "https://youtu.be/hFOGm2QJg4w"
            If Scenario.Sostituzioni.Count = 0 Then
                Me.Scenario.Note = "Intervento trainante di demolizione e ricostruzione previsto dal comma " &
                    "1-septies dell'art. 16 del DL 63/2013 citato dal comma 4 dell'art. 119 della Legge 77/2020"
            End If

        Else
            ' Matching is by lowercase substring and the branches are tested in order. For
            ' example, "Impianto centralizzato" becomes "impianto centralizzato", which contains
            ' "centralizz", so it takes this branch rather than the "impianto" one.
            If tipo.ToLower().Contains("centralizz") Then
                ButtonX1.Tag = "Intervento_autonomo_centralizzato.pdf"
                If Scenario.Sostituzioni.Count = 0 Then
                    Me.Scenario.Note = "Intervento trainante sulle parti comuni degli edifici per la " &
                        "sostituzione degli impianti di climatizzazione invernale esistenti con impianti centralizzati " &
                        "per il riscaldamento, il raffrescamento o la fornitura di acqua calda sanitaria (Art 119 comma 1b) " &
                        "- Legge 77/2020)"
                End If

            ElseIf tipo.ToLower().Contains("primo livello") OrElse
                tipo.ToLower().Contains("1° livello") Then
                ButtonX1.Tag = "Intervento_primo_livello.pdf"

                If Scenario.Sostituzioni.Count = 0 Then
                    Me.Scenario.Note = "Intervento trainante che prevede contemporaneamente un intervento che " &
                                       "interessa l’involucro edilizio con un’incidenza superiore al 50 % della " &
                                       "superficie disperdente lorda complessiva dell’edificio (Art 119 comma 1a) " &
                                       "- Legge 77/2020) e la ristrutturazione dell’impianto termico per il servizio " &
                                       "di climatizzazione invernale e/o estiva asservito all’intero edificio " &
                                       "(Art 119 comma 1b) - Legge 77/2020)"
                End If

            ElseIf tipo.ToLower().Contains("impianto") Then
                ButtonX1.Tag = "Intervento_altro.pdf"
                If (Scenario.Sostituzioni.Count = 0) Then
                    Me.Scenario.Note = "Ristrutturazione completa dell'impianto"
                End If
            Else
                ' Any text matching none of the substrings gets the generic document and leaves
                ' the note untouched.
                ButtonX1.Tag = "Intervento_altro.pdf"
            End If

        End If

        ' Only one project-type variant may exist per scenario. A second choice just shows a
        ' message and changes nothing, although the button tags above have already been updated.
        If ((Scenario.HaSostituzioneDi(Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VARIANTE))) Then
            MsgBox(My.Resources.Intervento_non_permesso_hai_gi0, MsgBoxStyle.Information, My.Resources.Attenzione)
        Else
            Dim ss As New Archivi.Certificazione.Sostituzione
            ss.Tipo = Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_VARIANTE
            ' The chosen text is kept in DescDopo, so the entry records exactly which project type
            ' was picked.
            ss.DescDopo = tipo
            Scenario.Sostituzioni.Add(ss)

            Mostra()
            ListView1.Items(ListView1.Items.Count - 1).Selected = True
            Me.AggiungiElemento = True
        End If
    End Sub

    ''' <summary>
    ''' Returns the Id of the selected clElementoCombo in cmbREN.
    ''' </summary>
    Public Function getCombo() As Integer
        If Me.cmbREN.SelectedItem Is Nothing Then
            ' With no selection, 1 is returned as the default scenario value.
            Return 1
        Else
            Return CType(CType(Me.cmbREN.SelectedItem, TERMOLOG.Strumenti.clElementoCombo).Id, Integer)
        End If
    End Function

    ''' <summary>
    ''' Linear search for the first item whose Id equals valore. If none matches, the current
    ''' selection stays as it was.
    ''' </summary>
    Public Sub setCombo(ByVal valore As Integer)
        For i As Integer = 0 To Me.cmbREN.Items.Count - 1
            If DirectCast(Me.cmbREN.Items(i), TERMOLOG.Strumenti.clElementoCombo).Id = valore Then
                Me.cmbREN.SelectedIndex = i
                Exit For
            End If
        Next
    End Sub
End Class
