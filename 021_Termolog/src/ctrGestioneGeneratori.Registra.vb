' Validates the edits made in this control to a thermal plant (pCentrale) of the building and, if
' they pass, writes them to the plant. Registra first rejects a name already used by another
' active plant. It then checks the system combos required by the selected service index, writes
' the chosen system GUIDs onto the plant and warns when another active plant already uses one of
' those systems. After any confirmations it copies the UTA, distribution and cost fields. It then
' adds a new plant to the building or, for an existing plant, creates, updates or removes the
' companion hybrid plant linked through GuidIbrida.
Imports System.Data.SqlServerCe
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.SuperGrid
Imports devDept.Eyeshot.Structural
Imports LibreriaTestoRTF
Imports TERMOLOG.Archivi.CalcoloGUID_VersioneMultiComponente
Imports TERMOLOG.Archivi.Svincolo_v20160
Imports TERMOLOG.Controlli_NumericiSplit
Imports TERMOLOG.Strumenti

Partial Public Class ctrGestioneGeneratori
    Inherits UserControl

    ''' <summary>
    ''' Returns False whenever a check fails or the user answers No, leaving pModificato unchanged;
    ''' True is set only on the last line, after every step of the save has run.
    ''' </summary>
    Public Function Registra() As Boolean
        ' With On Error Resume Next, a runtime error on any statement skips that statement and
        ' continues, so an exception never leaves the function; the result stays False until the
        ' final assignment is reached.
        On Error Resume Next
        Registra = False
        Dim EsisteCentraleConLoStessoNome As Boolean

        EsisteCentraleConLoStessoNome = False
        For Each cent As cl_CentraleTermica In pEdificio.Get_CentraliTermiche_Attive(prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)
            If pNuovoInserimentoCentrale Then
                If cent.Nome = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNomeCentrale.Text), False) Then
                    EsisteCentraleConLoStessoNome = True
                    Exit For
                End If
            Else
                If cent.Nome = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNomeCentrale.Text), False) And cent.GUID <> pCentrale.GUID Then
                    If cent.GuidIbrida = pCentrale.GUID Or pCentrale.GuidIbrida = cent.GUID Then
                        'esistono centrali con lo stesso nome collegati attraverso la stessa proprietà GuidIbrida
                    Else
                        EsisteCentraleConLoStessoNome = True
                        Exit For
                    End If
                End If
            End If

        Next
        ' On a clash the user is told, focus goes back to the name box and the function exits with
        ' False before anything is written to pCentrale.
        If EsisteCentraleConLoStessoNome Then
            MsgBox(My.Resources.La_centrale_termica_con_il_nom, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            txtNomeCentrale.Focus()
            Exit Function
        End If

        ' Each service index requires the combo of every system it uses: 0 heating, 1 hot water, 2
        ' heating and hot water, 3 cooling, 4 heating and cooling, 5 all three. The checks run in
        ' a fixed order, H then C then W for case 5, so the first empty combo is the one that
        ' receives focus.
        Select Case ServizioCentrale
            Case 0
                If cmb2014_SIH.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_si, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    cmb2014_SIH.Focus()
                    Exit Function
                End If
            Case 1
                If cmb2014_SIW.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_si0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    cmb2014_SIW.Focus()
                    Exit Function
                End If
            Case 2
                If cmb2014_SIH.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_si, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    cmb2014_SIH.Focus()
                    Exit Function
                End If
                If cmb2014_SIW.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_si0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    cmb2014_SIW.Focus()
                    Exit Function
                End If
            Case 3
                If cmb2014_SIC.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_si1, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    cmb2014_SIC.Focus()
                    Exit Function
                End If
            Case 4
                If cmb2014_SIH.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_si, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    cmb2014_SIH.Focus()
                    Exit Function
                End If
                If cmb2014_SIC.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_si1, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    cmb2014_SIC.Focus()
                    Exit Function
                End If
            Case 5
                If cmb2014_SIH.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_si, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    cmb2014_SIH.Focus()
                    Exit Function
                End If
                If cmb2014_SIC.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_si1, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    cmb2014_SIC.Focus()
                    Exit Function
                End If
                If cmb2014_SIW.SelectedIndex = -1 Then
                    MsgBox(My.Resources.E_necessario_selezionare_il_si0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    cmb2014_SIW.Focus()
                    Exit Function
                End If
        End Select
        ' From here on pCentrale is modified, so any exit below leaves these changes on the object
        ' even though Registra returns False.
        pCentrale.Nome = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNomeCentrale.Text), False)
        ' True only when the first entry (index 0) of the hot-water priority combo is selected.
        pCentrale.CombinataHW_ConPrioritaW = (cmb2014_PrioritaAcs.SelectedIndex = 0)
        ' Generators run without priority when the second entry (index 1) is selected; for an
        ' improvement intervention the value from cmbPriorità replaces the one from cmbPrioritàCT.
        pCentrale.MultiGenerazione_SenzaPrioritaGeneratori = cmbPrioritàCT.SelectedIndex = 1
        If pBoolInterventoMigliorativo Then
            pCentrale.MultiGenerazione_SenzaPrioritaGeneratori = cmbPriorità.SelectedIndex = 1
        End If
        '11/01/2017 
        'questa info è registrata direttamente nel bottone Cerca e Collega per la conservazione del ibrida di riferimento

        pCentrale.GUID_SI_H = String.Empty
        ' Together with the line above, every system GUID is emptied so that only those of the
        ' selected service are filled below; a GUID left from an earlier service would otherwise
        ' be matched in the conflict loops.
        pCentrale.GUID_SI_W = String.Empty
        pCentrale.GUID_SI_C = String.Empty

        ' stringaDestinazione receives the conflict message and stringaOrigine the GUID of the
        ' conflicting plant; inside each loop a later match overwrites an earlier one, so the last
        ' conflicting plant in collection order is the one reported.
        Dim stringaDestinazione As String = ""
        Dim stringaOrigine As String = ""


        Dim Espandi_Caldo_A_CombinataSenzaCald_ACS As Boolean = False
        Dim Espandi_Freddo_A_CombinataSenzaCald_ACS As Boolean = False
        Dim Gestisci_Ibrida_Compagna As Boolean

        Dim CentraliAttive As cl_CollezioneCentraleTermica
        CentraliAttive = pEdificio.Get_CentraliTermiche_Attive(prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)

        Select Case ServizioCentrale
            Case 0


                Centrale.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                ' The combo's SelectedIndex is used directly as the list index, so combo items
                ' must be in the same order as SistemiImpiantistici_H; the same holds for the W
                ' and C combos and lists.
                Centrale.GUID_SI_H = SistemiImpiantistici_H(cmb2014_SIH.SelectedIndex).GUID

                ' When editing, the plant's own entry is skipped; another active plant conflicts
                ' when it has the same heating system and the same service.
                For Each cent As cl_CentraleTermica In CentraliAttive
                    If Not pNuovoInserimentoCentrale Then
                        If cent.GUID = pCentrale.GUID Then Continue For
                    End If

                    If cent.GUID_SI_H = pCentrale.GUID_SI_H And cent.Servizio = pCentrale.Servizio Then
                        stringaDestinazione = My.Resources.Esiste_già_una_centrale_colleg + cmb2014_SIH.Text + "]."
                        stringaOrigine = cent.GUID
                    End If
                Next

            Case 1
                Centrale.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                Centrale.GUID_SI_W = SistemiImpiantistici_W(cmb2014_SIW.SelectedIndex).GUID

                For Each cent As cl_CentraleTermica In CentraliAttive
                    If Not pNuovoInserimentoCentrale Then
                        If cent.GUID = pCentrale.GUID Then Continue For
                    End If

                    If cent.GUID_SI_W = pCentrale.GUID_SI_W And cent.Servizio = pCentrale.Servizio Then
                        stringaDestinazione = My.Resources.Esiste_già_una_centrale_colleg + cmb2014_SIW.Text + "]."
                        stringaOrigine = cent.GUID
                    End If
                Next
            Case 2
                Centrale.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW

                Centrale.GUID_SI_H = SistemiImpiantistici_H(cmb2014_SIH.SelectedIndex).GUID
                Centrale.GUID_SI_W = SistemiImpiantistici_W(cmb2014_SIW.SelectedIndex).GUID

                ' A heating system of Misto type makes the save ask, through
                ' MostraMessaggioDirettoConACS, before continuing.
                If SistemiImpiantistici_H(cmb2014_SIH.SelectedIndex).Tipologia = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto Then
                    Espandi_Caldo_A_CombinataSenzaCald_ACS = True
                End If

                For Each cent As cl_CentraleTermica In CentraliAttive
                    If Not pNuovoInserimentoCentrale Then
                        If cent.GUID = pCentrale.GUID Then Continue For
                    End If

                    ' When both systems match, the generic message is used; otherwise the H match
                    ' is reported before the W one. Example: a plant with the same H system but a
                    ' different W system yields the message ending with cmb2014_SIH.Text.
                    If (cent.GUID_SI_H = pCentrale.GUID_SI_H Or cent.GUID_SI_W = pCentrale.GUID_SI_W) And cent.Servizio = pCentrale.Servizio Then

                        If cent.GUID_SI_H = pCentrale.GUID_SI_H And cent.GUID_SI_W = pCentrale.GUID_SI_W Then
                            stringaDestinazione = My.Resources.Esiste_già_una_centrale_colleg0
                            stringaOrigine = cent.GUID
                        Else
                            If cent.GUID_SI_H = pCentrale.GUID_SI_H Then
                                stringaDestinazione = My.Resources.Esiste_già_una_centrale_colleg + cmb2014_SIH.Text + "]."
                                stringaOrigine = cent.GUID
                            Else
                                If cent.GUID_SI_W = pCentrale.GUID_SI_W Then
                                    stringaDestinazione = My.Resources.Esiste_già_una_centrale_colleg + cmb2014_SIW.Text + "]."
                                    stringaOrigine = cent.GUID
                                End If
                            End If
                        End If


                    End If
                Next

            Case 3
                Centrale.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                Centrale.GUID_SI_C = SistemiImpiantistici_C(cmb2014_SIC.SelectedIndex).GUID

                For Each cent As cl_CentraleTermica In CentraliAttive
                    If Not pNuovoInserimentoCentrale Then
                        If cent.GUID = pCentrale.GUID Then Continue For
                    End If

                    If cent.GUID_SI_C = pCentrale.GUID_SI_C And cent.Servizio = pCentrale.Servizio Then
                        stringaDestinazione = My.Resources.Esiste_già_una_centrale_colleg + cmb2014_SIC.Text + "]."
                        stringaOrigine = cent.GUID
                    End If
                Next

            Case 4

                ' The service is set only for a new plant; an existing plant keeps its Servizio,
                ' so Serve_H and Serve_C below follow what it already serves and only those GUIDs
                ' are filled.
                If pNuovoInserimentoCentrale Then
                    Centrale.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                End If

                If Centrale.Serve_H Then
                    Centrale.GUID_SI_H = SistemiImpiantistici_H(cmb2014_SIH.SelectedIndex).GUID
                End If

                If Centrale.Serve_C Then
                    Centrale.GUID_SI_C = SistemiImpiantistici_C(cmb2014_SIC.SelectedIndex).GUID
                End If
                ' Heating and cooling systems of different typology make the save ask, through
                ' MostraMessaggioTipologieDiverseHC, before continuing.
                If SistemiImpiantistici_H(cmb2014_SIH.SelectedIndex).Tipologia <> SistemiImpiantistici_C(cmb2014_SIC.SelectedIndex).Tipologia Then
                    Espandi_Freddo_A_CombinataSenzaCald_ACS = True
                End If

                For Each cent As cl_CentraleTermica In CentraliAttive
                    If Not pNuovoInserimentoCentrale Then
                        If cent.GUID = pCentrale.GUID Then Continue For
                    End If
                    ' Unlike cases 0 to 3, Servizio is not compared here, so any active plant
                    ' sharing the H or C system is checked; only the services this plant serves
                    ' are reported, H before C.
                    If cent.GUID_SI_H = pCentrale.GUID_SI_H Or cent.GUID_SI_C = pCentrale.GUID_SI_C Then
                        If Centrale.Serve_H AndAlso cent.GUID_SI_H = pCentrale.GUID_SI_H Then
                            stringaDestinazione = My.Resources.Esiste_già_una_centrale_colleg + cmb2014_SIH.Text + "]."
                            stringaOrigine = cent.GUID
                        Else
                            If Centrale.Serve_C AndAlso cent.GUID_SI_C = pCentrale.GUID_SI_C Then
                                stringaDestinazione = My.Resources.Esiste_già_una_centrale_colleg + cmb2014_SIC.Text + "]."
                                stringaOrigine = cent.GUID
                            End If
                        End If
                    End If
                Next
                ' Services 4 and 5 mark the plant for companion-hybrid handling in the final
                ' block.
                Gestisci_Ibrida_Compagna = True

            Case 5

                If pNuovoInserimentoCentrale Then
                    Centrale.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
                End If

                If Centrale.Serve_H Then
                    Centrale.GUID_SI_H = SistemiImpiantistici_H(cmb2014_SIH.SelectedIndex).GUID
                End If

                If Centrale.Serve_C Then
                    Centrale.GUID_SI_C = SistemiImpiantistici_C(cmb2014_SIC.SelectedIndex).GUID
                End If

                If Centrale.Serve_W Then
                    Centrale.GUID_SI_W = SistemiImpiantistici_W(cmb2014_SIW.SelectedIndex).GUID
                End If

                If SistemiImpiantistici_H(cmb2014_SIH.SelectedIndex).Tipologia <> SistemiImpiantistici_C(cmb2014_SIC.SelectedIndex).Tipologia Then
                    Espandi_Freddo_A_CombinataSenzaCald_ACS = True
                End If

                If SistemiImpiantistici_H(cmb2014_SIH.SelectedIndex).Tipologia = cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Misto Then
                    Espandi_Caldo_A_CombinataSenzaCald_ACS = True
                End If

                For Each cent As cl_CentraleTermica In CentraliAttive
                    If Not pNuovoInserimentoCentrale Then
                        If cent.GUID = pCentrale.GUID Then Continue For
                    End If

                    ' Same scheme as case 4 with three systems, reported in the order H, W, C.
                    If (cent.GUID_SI_H = pCentrale.GUID_SI_H Or cent.GUID_SI_C = pCentrale.GUID_SI_C) Or cent.GUID_SI_W = pCentrale.GUID_SI_W Then
                        If Centrale.Serve_H AndAlso cent.GUID_SI_H = pCentrale.GUID_SI_H Then
                            stringaDestinazione = My.Resources.Esiste_già_una_centrale_colleg + cmb2014_SIH.Text + "]."
                            stringaOrigine = cent.GUID
                        Else
                            If Centrale.Serve_W AndAlso cent.GUID_SI_W = pCentrale.GUID_SI_W Then
                                stringaDestinazione = My.Resources.Esiste_già_una_centrale_colleg + cmb2014_SIW.Text + "]."
                                stringaOrigine = cent.GUID
                            Else
                                If Centrale.Serve_C AndAlso cent.GUID_SI_C = pCentrale.GUID_SI_C Then
                                    stringaDestinazione = My.Resources.Esiste_già_una_centrale_colleg + cmb2014_SIC.Text + "]."
                                    stringaOrigine = cent.GUID
                                End If
                            End If
                        End If
                    End If
                Next
                Gestisci_Ibrida_Compagna = True

        End Select
        ' For a new plant a conflict is blocking: the message is shown and the function exits. For
        ' an existing plant the user may confirm and continue.
        If stringaDestinazione <> "" Then
            If pNuovoInserimentoCentrale Then
                MsgBox(stringaDestinazione, MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit Function
            Else

                If pCentrale.Serve_SoloC AndAlso pCentrale.Ibrida AndAlso Not Gestisci_Ibrida_Compagna Then
                    ' La centrale pCentrale è solo freddo e abbiamo indicato di aggiungere le stesse caratteristiche della 
                    ' ibrida, sto per cancellare la centrale di solo freddo, ma devo prima verificare che non sia collegata ad 
                    ' un'altra centrale non compagna.
                    ' In questa prima verifica controllo se la centrale toppizzata di stringaOrigine è quella Compagna.

                    Dim centrale_toppizzata As cl_CentraleTermica = pEdificio.CentraliTermiche.Find(pCentrale.GuidIbrida)

                    ' The question is asked only when the conflicting plant is not the one reached
                    ' through GuidIbrida; answering No exits with False.
                    If centrale_toppizzata.GUID <> stringaOrigine Then
                        If MsgBox(stringaDestinazione + My.Resources._Vuoi_proseguire, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Function
                    End If
                Else
                    ' Asked unless the recorded conflicting GUID is the plant's own; answering No
                    ' exits with False.
                    If pCentrale.GUID <> stringaOrigine Then
                        If MsgBox(stringaDestinazione + My.Resources._Vuoi_proseguire, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Function
                    End If
                End If

            End If
        End If

        ' Each helper returns False when the user declines, and that ends the save; the argument
        ' tells it whether an existing plant is being edited.
        If Espandi_Caldo_A_CombinataSenzaCald_ACS Then
            If MostraMessaggioDirettoConACS(Not pNuovoInserimentoCentrale) = False Then Exit Function
        End If

        If Espandi_Freddo_A_CombinataSenzaCald_ACS Then
            If MostraMessaggioTipologieDiverseHC(SistemiImpiantistici_H(cmb2014_SIH.SelectedIndex).Tipologia, SistemiImpiantistici_C(cmb2014_SIC.SelectedIndex).Tipologia, Not pNuovoInserimentoCentrale) = False Then Exit Function
        End If

        ' Emptied first, so the UTA GUID stays empty unless the checkbox is ticked and an item is
        ' selected.
        pCentrale.GUID_UTA = ""
        ' The combo text is compared with the string form of service W: a hot-water-only plant is
        ' always saved without UTA.
        If cmb2014_Servizio.Text = cl_CentraleTermica.Servizio_DaEnum_aString(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W) Then
            pCentrale.boolUTA = False
        Else
            pCentrale.boolUTA = chkUTA.Checked
            If chkUTA.Checked = True And cmbUTA.SelectedIndex <> -1 Then
                ' The UTA GUID is read from the InfoAggiuntiva of the selected combo item.
                pCentrale.GUID_UTA = CType(cmbUTA.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
            End If
        End If
        pCentrale.RipartisciImpianto = chkRipartisciImpianto.Checked
        pCentrale.TipoRipartizioneImpianto = cmbRipartizionePotenze.SelectedIndex
        pCentrale.ValoreRipartizioneImpianto = CType(txtValoreRipartizionePotenze.Value, Double)
        pCentrale.CategoriaMiTE = CategoriaMiTESelezionata
        ' When the selected category converts to -1, the MiTE cost, the non-MiTE cost and IVA are
        ' set to zero instead of being read from the fields.
        If CInt(pCentrale.CategoriaMiTE) = -1 Then
            pCentrale.CostoMiTE = 0
            pCentrale.CostoNonMiTE = 0
            pCentrale.IVA = 0
        Else
            pCentrale.CostoMiTE = CType(txtCostoMite.Value, Single)
            pCentrale.CostoNonMiTE = CType(txtCostoNonMite.Value, Single)
            pCentrale.IVA = CType(txtCostoIVA.Value, Single)
        End If
        Dim EdificioNonDotato As Boolean
        EdificioNonDotato = False
        ' The flags are OR-ed only over the services the plant serves. Example: a plant serving H
        ' and W, with the project marking hot water as absent, gives True and the question below.
        If pCentrale.Serve_H Then EdificioNonDotato = EdificioNonDotato Or pProgettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013
        If pCentrale.Serve_W Then EdificioNonDotato = EdificioNonDotato Or pProgettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013
        If pCentrale.Serve_C Then EdificioNonDotato = EdificioNonDotato Or pProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013
        If EdificioNonDotato Then
            stringaDestinazione = "Nel menu relazione uno dei servizi della centrale è indicato come assente." + vbCrLf +
                                  "Correggi i servizi della centrale lasciando solo quelli attivi, altrimenti la centrale verrà esclusa dal calcolo per tutti i servizi svolti."

            If MsgBox(stringaDestinazione + vbCrLf + My.Resources._Vuoi_proseguire, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Function
        End If

        ' The plant is added only when no plant with its GUID is already in the collection, so a
        ' repeated save does not insert it twice.
        If pNuovoInserimentoCentrale Then
            If pEdificio.CentraliTermiche.Find(pCentrale.GUID) Is Nothing Then
                pEdificio.CentraliTermiche.Add(pCentrale)
            End If
            If Gestisci_Ibrida_Compagna Then
                ' The new plant keeps heating and hot water while the companion takes cooling: the
                ' plant's C GUID is emptied and the companion's H and W GUIDs are emptied. UTA and
                ' distribution settings are copied onto the companion.
                Dim ibrida As cl_CentraleTermica = Registra_CreaIbridaCompagna()

                pCentrale.GUID_SI_C = ""
                ibrida.GUID_SI_H = ""
                ibrida.GUID_SI_W = ""
                ibrida.boolUTA = pCentrale.boolUTA
                ibrida.GUID_UTA = pCentrale.GUID_UTA
                ibrida.RipartisciImpianto = chkRipartisciImpianto.Checked
                ibrida.TipoRipartizioneImpianto = cmbRipartizionePotenze.SelectedIndex
                ibrida.ValoreRipartizioneImpianto = CType(txtValoreRipartizionePotenze.Value, Double)
            End If
        Else

            Dim ibrida As cl_CentraleTermica
            If Gestisci_Ibrida_Compagna Then
                If Not pCentrale.Ibrida Then
                    '------------------------------------------------------------------------------------------------
                    '  Promuovo a Combinata senza ACS
                    '------------------------------------------------------------------------------------------------
                    pCentrale.Ibrida = True
                End If
                ' The companion is looked up through GuidIbrida. If it is found it is renamed to
                ' match the plant, which is why the name check excuses linked plants; if it is not
                ' found, a new one is created.
                ibrida = pEdificio.CentraliTermiche.Find(pCentrale.GuidIbrida)
                If ibrida IsNot Nothing Then
                    ibrida.Nome = pCentrale.Nome

                Else

                    ibrida = Registra_CreaIbridaCompagna()
                End If
                ' Services are split between the pair. If the edited plant serves cooling, the
                ' companion receives the H and W systems from the combos; otherwise the companion
                ' receives the C system.
                If pCentrale.Serve_C Then
                    ibrida.GUID_SI_C = ""
                    ibrida.GUID_SI_H = SistemiImpiantistici_H(cmb2014_SIH.SelectedIndex).GUID
                    ibrida.GUID_SI_W = SistemiImpiantistici_W(cmb2014_SIW.SelectedIndex).GUID
                Else
                    ibrida.GUID_SI_H = ""
                    ibrida.GUID_SI_W = ""
                    ibrida.GUID_SI_C = SistemiImpiantistici_C(cmb2014_SIC.SelectedIndex).GUID
                End If
                ibrida.boolUTA = pCentrale.boolUTA
                ibrida.GUID_UTA = pCentrale.GUID_UTA
                ibrida.RipartisciImpianto = chkRipartisciImpianto.Checked
                ibrida.TipoRipartizioneImpianto = cmbRipartizionePotenze.SelectedIndex
                ibrida.ValoreRipartizioneImpianto = CType(txtValoreRipartizionePotenze.Value, Double)

            Else
                ' Reached when the plant is no longer of a combined service: the hybrid flag is
                ' dropped and the companion is dismantled.
                If pCentrale.Ibrida And Not Gestisci_Ibrida_Compagna Then
                    '------------------------------------------------------------------------------------------------
                    '  Degrado da Combinata senza ACS
                    '------------------------------------------------------------------------------------------------
                    pCentrale.Ibrida = False
                    ibrida = pEdificio.CentraliTermiche.Find(pCentrale.GuidIbrida)

                    If pCentrale.Serve_SoloC Then
                        'se la centrale ha solo freddo
                        ' occorre cancellare i generatori di
                        clCollezioneGeneratore_DB.CancellaTuttiIGeneratori_RecordDB_FileXML(pCentrale.GUID, True, pFolderTemp, False, "STATODIFATTO")
                        ' e duplicare i generatori di ibrida
                        pCentrale.GUID = ibrida.GUID
                        ' At this point the plant carries the companion's GUID, so the generator
                        ' load runs against the companion's generators instead of the ones just
                        ' deleted.
                        pCentrale.Carica_INPUT_Generatori(pEdificio, pProgettoCorrente, pFolderTemp)
                    Else
                        ' se la centrale aveva anche acs. possiamo cancellare i generatori
                        clCollezioneGeneratore_DB.CancellaTuttiIGeneratori_RecordDB_FileXML(ibrida.GUID, True, pFolderTemp, False, "STATODIFATTO")
                    End If

                    ' The companion is removed from the building and the link is emptied, so later
                    ' name checks no longer excuse it.
                    pEdificio.CentraliTermiche.Remove(ibrida)
                    pCentrale.GuidIbrida = String.Empty
                End If
            End If
        End If

        ' Reached only after every check and confirmation has passed; resetting the listener and
        ' clearing pModificato mark the control as saved.
        dataListener.ResetListener()
        pModificato = False
        Registra = True
    End Function

End Class
