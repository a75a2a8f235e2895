' Loads a heating or cooling plant ("centrale") into this editor and shows its data in the
' controls. New_Load picks the plant object held in pCentrale: an existing plant, a duplicate, a
' clone of the plant being replaced, or a new one. It then fills the service and system combos,
' calls Mostra to copy the plant's fields into the controls, and calls MostraUI to show the
' generator nodes. While this runs, dataListener is suspended and pStoCaricando is raised. At the
' end the listener is reactivated and reset and pModificato is cleared, so loading does not count
' as an edit. The selected service decides which UTA and MiTE entries the combos offer.
Imports Syncfusion.Windows.Forms.Tools
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Certificazione.Sostituzione

Partial Public Class ctrGestioneGeneratori
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Double-clicking a node opens the matching edit command. Outside compare mode, nodes whose
    ''' Tag is Nothing or numeric 0 are ignored.
    ''' </summary>
    Private Sub AdvTree1_DoubleClick1(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdvTree1.DoubleClick
        On Error Resume Next

        ' In compare mode (ToolStrip_Confronta visible) the Tag check is skipped, so every node
        ' reaches the dispatch below.
        If ToolStrip_Confronta.Visible = False Then
            If AdvTree1.SelectedNode.Tag Is Nothing OrElse (IsNumeric(AdvTree1.SelectedNode.Tag) AndAlso AdvTree1.SelectedNode.Tag = 0) Then
                Exit Sub
            End If
        End If

        ' A numeric Tag marks a generator node and goes to butModifica. Any other Tag goes to the
        ' storage edit button.
        If IsNumeric(AdvTree1.SelectedNode.Tag) Then
            butModifica.PerformClick()
        Else
            butAccumuloModifica.PerformClick()
        End If

    End Sub
    Private Sub AdvTree1_ColumnHeaderMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles AdvTree1.ColumnHeaderMouseDown
        ' Only clicks to the right of the first two columns show the tip. For example, with column
        ' widths of 150 and 80, a click at X = 231 shows it and a click at X = 200 does not.
        If e.X > AdvTree1.Columns(0).Width.Absolute + AdvTree1.Columns(1).Width.Absolute Then
            tipGeneratori.ShowMsgTip()
        End If
    End Sub


#Region "GESTIONE GENERATORI - CARICAMENTO"


    ''' <summary>
    ''' Builds the editing state for one plant. An empty _GUID_Appartenenza means a new plant.
    ''' GUIDCentraleDaSostituire names the plant being replaced, and duplica copies the plant named
    ''' by _GUID_Appartenenza.
    ''' </summary>
    Public Sub New_Load(ByVal _boolInterventoMigliorativo As Boolean, _GUID_Appartenenza As String, _statoGeneratori As String, _statoImpianto_2012 As String, Optional ByVal GUIDCentraleDaSostituire As String = "", Optional ByVal duplica As Boolean = False)

        On Error Resume Next

        ' FlipModificato returns immediately while the listener is suspended, so the control
        ' updates below are not recorded as user changes.
        dataListener.SospendiListener()

        pGUIDCentraleDaSostituire = GUIDCentraleDaSostituire
        pBoolInterventoMigliorativo = _boolInterventoMigliorativo

        pEdificio = ClGlobal.edificio
        pFolderTemp = ClGlobal.folderTemp
        pProgettoCorrente = ClGlobal.prog

        ' These lists are loaded once, in state STATODIFATTO. RiempiComboSistemi builds the combos
        ' from them, and Mostra relies on combo index z matching list index z.
        SistemiImpiantistici_H = pEdificio.Get_SistemiImpiantistici_H_Attivi("STATODIFATTO")
        SistemiImpiantistici_W = pEdificio.Get_SistemiImpiantistici_W_Attivi("STATODIFATTO")
        SistemiImpiantistici_C = pEdificio.Get_SistemiImpiantistici_C_Attivi("STATODIFATTO")

        pGUIDCentraleTermica = _GUID_Appartenenza
        pStatoGeneratori = _statoGeneratori

        ' Improvement mode shows the generator operation panel and the compare toolbar and hides
        ' the service/system and UI panels. The normal mode does the opposite.
        ExpandablePanelServizioSI.Visible = Not _boolInterventoMigliorativo
        PanelFunzionamentoGen.Visible = _boolInterventoMigliorativo
        ToolStrip_Confronta.Visible = _boolInterventoMigliorativo
        ExpandablePanelUI.Visible = Not _boolInterventoMigliorativo

        pCentrale = Nothing

        If pGUIDCentraleTermica <> "" Then
            If duplica Then
                ' The duplicate is a clone with a fresh GUID. Clearing pGUIDCentraleTermica makes
                ' the copy behave as a new plant rather than the source.
                pCentrale = pEdificio.CentraliTermiche.Find(pGUIDCentraleTermica).Clone

                pGUIDCentraleTermica = ""
                pCentrale.Nome = "Copia di " & pCentrale.Nome
                pCentrale.GUID = System.Guid.NewGuid.ToString

                ' A hybrid plant is one half of a pair linked by GuidIbrida. The half serving H is
                ' located, and the copy gets HCW when that half also serves W, otherwise HC. The
                ' system GUIDs are taken from the W half.
                If pCentrale.Ibrida Then
                    Dim CentraleH As cl_CentraleTermica
                    Dim CentraleW As cl_CentraleTermica
                    If pCentrale.Serve_H Then
                        CentraleH = pCentrale
                        CentraleW = pEdificio.CentraliTermiche.Find(pCentrale.GuidIbrida)
                    Else
                        CentraleW = pCentrale
                        CentraleH = pEdificio.CentraliTermiche.Find(pCentrale.GuidIbrida)
                    End If

                    If CentraleH.Serve_W Then
                        pCentrale.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
                    Else
                        pCentrale.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                    End If

                    pCentrale.GUID_SI_C = CentraleW.GUID_SI_C
                    pCentrale.GUID_SI_H = CentraleW.GUID_SI_H
                    pCentrale.GUID_SI_W = CentraleW.GUID_SI_W
                End If

                pNuovoInserimentoCentrale = True
            Else


                If pBoolInterventoMigliorativo Then
                    ' In improvement mode the GUID may not yet exist among the plants. In that
                    ' case the replaced plant is cloned, given the supplied GUID, a "NEW " prefix
                    ' and the generator state.
                    If pEdificio.CentraliTermiche.Find(_GUID_Appartenenza) Is Nothing Then
                        'se è nullo si trova nella coda delle AZIONI
                        'ricopio la centrale esistente modificando il GUID
                        pCentrale = pEdificio.CentraliTermiche.Find(GUIDCentraleDaSostituire).Clone
                        pCentrale.GUID = pGUIDCentraleTermica
                        pCentrale.Nome = "NEW " & pCentrale.Nome

                        If pCentrale.Stato = "STATODIFATTO" Then
                            ' A hybrid clone still in STATODIFATTO gets a new GuidIbrida, so it no
                            ' longer carries the same pairing value as the plant it was cloned
                            ' from.
                            If pCentrale.Ibrida Then
                                pCentrale.GuidIbrida = System.Guid.NewGuid.ToString
                            End If
                        End If

                        pCentrale.Stato = pStatoGeneratori

                    Else
                        pCentrale = pEdificio.CentraliTermiche.Find(_GUID_Appartenenza)
                    End If
                Else
                    pCentrale = pEdificio.CentraliTermiche.Find(pGUIDCentraleTermica)
                    ' Only this ordinary edit path sets pNuovoInserimentoCentrale to False.
                    pNuovoInserimentoCentrale = False

                End If

                ' When replacing a plant, the service of the replaced plant overrides the one
                ' loaded above.
                If GUIDCentraleDaSostituire <> "" Then
                    'siamo partiti da un generatore esistente
                    pCentrale.Servizio = pEdificio.CentraliTermiche.Find(GUIDCentraleDaSostituire).Servizio
                End If

            End If

        Else
            ' An empty GUID always means a new insertion. Improvement mode starts from a clone of
            ' the replaced plant; otherwise a blank plant gets a generated name.
            pNuovoInserimentoCentrale = True
            If pBoolInterventoMigliorativo Then
                pCentrale = pEdificio.CentraliTermiche.Find(GUIDCentraleDaSostituire).Clone
                pCentrale.GUID = pGUIDCentraleTermica
                pCentrale.Nome = "NEW " & pCentrale.Nome
                pCentrale.Stato = pStatoGeneratori
            Else
                pCentrale = New cl_CentraleTermica
                pCentrale.Nome = pEdificio.CentraliTermiche.getNomeNuovo("", "STATODIFATTO")
            End If
        End If

        'Caricamento della combo servizio
        cmb2014_Servizio.BeginUpdate()
        ' The items are added in the order H, W, HW, and then C, HC, HCW only when the building
        ' has a cooling system. Index 0 is therefore always H, which Mostra uses as its fallback.
        cmb2014_Servizio.Items.Clear()
        cmb2014_Servizio.Items.Add(cl_CentraleTermica.Servizio_DaEnum_aString(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H))
        cmb2014_Servizio.Items.Add(cl_CentraleTermica.Servizio_DaEnum_aString(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W))
        cmb2014_Servizio.Items.Add(cl_CentraleTermica.Servizio_DaEnum_aString(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW))
        If pProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 = False Then
            'DM 192/23
            cmb2014_Servizio.Items.Add(cl_CentraleTermica.Servizio_DaEnum_aString(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C))
            cmb2014_Servizio.Items.Add(cl_CentraleTermica.Servizio_DaEnum_aString(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC))
            cmb2014_Servizio.Items.Add(cl_CentraleTermica.Servizio_DaEnum_aString(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW))
        End If
        cmb2014_Servizio.EndUpdate()

        RiempiComboSistemi()

        ' Default priority index. Mostra later sets it from the plant's CombinataHW_ConPrioritaW
        ' flag.
        cmb2014_PrioritaAcs.SelectedIndex = 0

        ' The cost panel appears only when both the SuperBonus designer flag and the MiTE costs
        ' flag are set on the project.
        ExpandablePanelComputo.Visible = ClGlobal.prog.SuperBonusProgettista AndAlso ClGlobal.prog.CostiMiTE
        CaricaComboMite_RispettoAServizio()

        ' All generator and storage commands start disabled.
        butModifica.Enabled = False
        butElimina.Enabled = False
        btnDuplica.Enabled = False
        butAccumuloModifica.Enabled = False
        butAccumuloElimina.Enabled = False
        butAccumuloNuovo.Enabled = False

        lblDescrizione.Text = ""
        If pBoolInterventoMigliorativo Then
            lblDescrizione.Text &= My.Resources.Intervento_migliorativo_centra
        End If

        ' pStoCaricando is kept True while the existing generators are loaded, then cleared before
        ' Mostra, which raises and clears it again itself.
        pStoCaricando = True

        CaricaeMostra_GeneratoriEsistenti(0)

        pStoCaricando = False

        Mostra()

        ExpandablePanelGeneratori.Visible = True

        'Visualizzazione nodi generatori nell'editor
        MostraUI()

        ' Resetting the listener and clearing pModificato come last, after every control has been
        ' filled.
        dataListener.AttivaListener()
        dataListener.ResetListener()
        pModificato = False

    End Sub

    ''' <summary>
    ''' Ignored while the listener is suspended. Passing False also resets the listener, so tracking
    ''' starts again from the current values.
    ''' </summary>
    Public Sub FlipModificato(ByVal Valore As Boolean)
        If dataListener.IsSospeso Then Exit Sub
        pModificato = Valore
        If Valore = False Then
            dataListener.ResetListener()
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the three system combos. A tipo value of -1 means no filter; any other value keeps
    ''' only systems of that type, and then combo indexes no longer match list indexes.
    ''' </summary>
    Private Sub RiempiComboSistemi(Optional ByVal tipo As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico = -1)

        On Error Resume Next
        ' The current texts are saved before clearing, so the previous choices can be restored
        ' after the rebuild.
        Dim sistemaH As String = cmb2014_SIH.Text
        Dim sistemaW As String = cmb2014_SIW.Text
        Dim sistemaC As String = cmb2014_SIC.Text

        cmb2014_SIH.BeginUpdate()
        cmb2014_SIH.Items.Clear()
        For j As Integer = 0 To SistemiImpiantistici_H.Count - 1
            If tipo <> -1 Then
                If SistemiImpiantistici_H(j).Tipologia <> tipo Then Continue For
            End If
            cmb2014_SIH.Items.Add(SistemiImpiantistici_H(j).Codice & " - " & SistemiImpiantistici_H(j).Nome)
        Next
        ' Each non-empty combo first selects its first item. A saved text, when present, then
        ' replaces that selection.
        If cmb2014_SIH.Items.Count > 0 Then
            cmb2014_SIH.SelectedIndex = 0
        End If
        cmb2014_SIH.EndUpdate()

        cmb2014_SIW.BeginUpdate()
        cmb2014_SIW.Items.Clear()
        For j As Integer = 0 To SistemiImpiantistici_W.Count - 1
            If tipo <> -1 Then
                If SistemiImpiantistici_W(j).Tipologia <> tipo Then Continue For
            End If
            cmb2014_SIW.Items.Add(SistemiImpiantistici_W(j).Codice & " - " & SistemiImpiantistici_W(j).Nome)
        Next
        If cmb2014_SIW.Items.Count > 0 Then
            cmb2014_SIW.SelectedIndex = 0
        End If
        cmb2014_SIW.EndUpdate()

        cmb2014_SIC.BeginUpdate()
        cmb2014_SIC.Items.Clear()
        For j As Integer = 0 To SistemiImpiantistici_C.Count - 1
            If tipo <> -1 Then
                If SistemiImpiantistici_C(j).Tipologia <> tipo Then Continue For
            End If
            cmb2014_SIC.Items.Add(SistemiImpiantistici_C(j).Codice & " - " & SistemiImpiantistici_C(j).Nome)
        Next
        If cmb2014_SIC.Items.Count > 0 Then
            cmb2014_SIC.SelectedIndex = 0
        End If
        cmb2014_SIC.EndUpdate()


        If sistemaH <> "" Then
            cmb2014_SIH.Text = sistemaH
        End If

        If sistemaW <> "" Then
            cmb2014_SIW.Text = sistemaW
        End If

        If sistemaC <> "" Then
            cmb2014_SIC.Text = sistemaC
        End If

    End Sub

    ''' <summary>
    ''' Copies pCentrale into the controls with pStoCaricando raised. It then runs the service
    ''' handler and the final refresh of typology, priority and node operation.
    ''' </summary>
    Private Sub Mostra()

        On Error Resume Next

        pStoCaricando = True

        txtNomeCentrale.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(pCentrale.Nome)
        ' For a hybrid plant the service comes from the pair and can only be HCW or HC.
        If pCentrale.Ibrida Then
            If pEdificio.CentraliTermiche.GetServiziCentraleIbrida(pCentrale) = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW Then
                cmb2014_Servizio.Text = cl_CentraleTermica.Servizio_DaEnum_aString(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW)
            Else
                cmb2014_Servizio.Text = cl_CentraleTermica.Servizio_DaEnum_aString(cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC)
            End If
        Else
            cmb2014_Servizio.Text = cl_CentraleTermica.Servizio_DaEnum_aString(pCentrale.Servizio)
        End If
        ' If the service text matched no item, for example C when the cooling items were not
        ' added, the combo falls back to index 0 (H).
        If cmb2014_Servizio.SelectedIndex = -1 Then
            cmb2014_Servizio.SelectedIndex = 0
        End If


        ' Index 0 means domestic hot water has priority; index 1 means it does not.
        If pCentrale.CombinataHW_ConPrioritaW Then
            cmb2014_PrioritaAcs.SelectedIndex = 0
        Else
            cmb2014_PrioritaAcs.SelectedIndex = 1
        End If

        ' Index 1 means several generators working without priority among them.
        If pCentrale.MultiGenerazione_SenzaPrioritaGeneratori Then
            cmbPrioritàCT.SelectedIndex = 1
        Else
            cmbPrioritàCT.SelectedIndex = 0
        End If

        If pBoolInterventoMigliorativo Then
            If pCentrale.MultiGenerazione_SenzaPrioritaGeneratori Then
                cmbPriorità.SelectedIndex = 1
            Else
                cmbPriorità.SelectedIndex = 0
            End If

            ' In improvement mode, if ControlloCategorieVietate rejects a priority change,
            ' cmbPrioritàCT is switched to the other index. cmbPriorità keeps the stored value.
            If ControlloCategorieVietate(E_CONTROLLO_CATEGORIE_VIETATE.CAMBIAMENTO_PRIORITA, True) = False Then
                If cmbPrioritàCT.SelectedIndex = 0 Then
                    cmbPrioritàCT.SelectedIndex = 1
                ElseIf cmbPrioritàCT.SelectedIndex = 1 Then
                    cmbPrioritàCT.SelectedIndex = 0
                End If
            End If
        End If

        Dim trovato As Boolean

        Dim guidSIH As String = Centrale.GUID_SI_H
        Dim guidSIW As String = Centrale.GUID_SI_W
        Dim guidSIC As String = Centrale.GUID_SI_C
        ' For hybrid plants the three GUIDs are passed to GetSistemiCentraleIbrida to be resolved
        ' from the pair.
        If pCentrale.Ibrida Then
            pEdificio.CentraliTermiche.GetSistemiCentraleIbrida(pCentrale, guidSIH, guidSIW, guidSIC)
        End If

        'Cerco ACS
        trovato = False
        ' The combo is selected by position, which matches the list only because New_Load filled
        ' it unfiltered. When no GUID matches, the combo is left empty (-1).
        For z As Integer = 0 To SistemiImpiantistici_W.Count - 1
            If guidSIW = SistemiImpiantistici_W(z).GUID Then
                cmb2014_SIW.SelectedIndex = z
                trovato = True
                Exit For
            End If
        Next
        If Not trovato Then cmb2014_SIW.SelectedIndex = -1

        'Cerco H
        trovato = False
        For z As Integer = 0 To SistemiImpiantistici_H.Count - 1
            If guidSIH = SistemiImpiantistici_H(z).GUID Then
                cmb2014_SIH.SelectedIndex = z
                trovato = True
                Exit For
            End If
        Next
        If Not trovato Then cmb2014_SIH.SelectedIndex = -1

        'Cerco C
        trovato = False
        For z As Integer = 0 To SistemiImpiantistici_C.Count - 1
            If guidSIC = SistemiImpiantistici_C(z).GUID Then
                cmb2014_SIC.SelectedIndex = z
                trovato = True
                Exit For
            End If
        Next
        If Not trovato Then cmb2014_SIC.SelectedIndex = -1

        ' The service handler is called directly, so the controls that depend on the service
        ' update while pStoCaricando is still True.
        cmb2014_Servizio_SelectionChangeCommitted(cmb2014_Servizio, Nothing)

        chkUTA.Checked = pCentrale.boolUTA

        'Seleziona UTA
        trovato = False
        ' UTA entries are matched by the GUID stored in InfoAggiuntiva. When none matches, the
        ' selection is cleared.
        For Each e As clElementoComboInfoAggiuntiva In cmbUTA.Items
            If e.InfoAggiuntiva = pCentrale.GUID_UTA Then
                cmbUTA.SelectedItem = e
                trovato = True
                Exit For
            End If
        Next
        If trovato = False Then cmbUTA.SelectedIndex = -1

        chkRipartisciImpianto.Checked = pCentrale.RipartisciImpianto
        ' The stored partition type is used directly as the combo index.
        cmbRipartizionePotenze.SelectedIndex = pCentrale.TipoRipartizioneImpianto
        txtValoreRipartizionePotenze.Value = pCentrale.ValoreRipartizioneImpianto

        ' A MiTE category of -1 means none is selected. Otherwise the category is found by item
        ' Id; if none matches, the selection left by CaricaComboMite_RispettoAServizio stays.
        If pCentrale.CategoriaMiTE = -1 Then
            cmbMite.SelectedIndex = -1
        Else
            For i As Integer = 0 To cmbMite.Items.Count - 1
                If CInt(CType(cmbMite.Items(i), clElementoCombo).Id) = pCentrale.CategoriaMiTE Then
                    cmbMite.SelectedIndex = i
                    Exit For
                End If
            Next

        End If
        txtCostoMite.Value = pCentrale.CostoMiTE
        txtCostoNonMite.Value = pCentrale.CostoNonMiTE
        txtCostoIVA.Value = pCentrale.IVA
        ' The total is formatted with two decimals in the current culture; for example 1234.5
        ' becomes "1.234,50" under Italian settings.
        txtCostoTotale.Text = pCentrale.Costo.ToString("N2")


        ' The flag is cleared before the final refresh, which therefore runs with pStoCaricando
        ' False.
        pStoCaricando = False

        AggiornaTipologiaGenerazione_VisualizzaComboPriorita_AggiornaFunzionamentoNodi()

    End Sub

    ''' <summary>
    ''' Lists the active STATODIFATTO UTAs that serve a service needed by the current plant. UTA
    ''' controls are hidden for W-only plants and whenever no UTA qualifies.
    ''' </summary>
    Private Sub CaricaComboUTA_RispettoAServizio()
        On Error Resume Next
        Dim mostraUTA, servonoH, servonoC As Boolean

        mostraUTA = False
        servonoH = False
        servonoC = False


        ' Only W needs no UTA. The other services set servonoH and/or servonoC according to their
        ' letters.
        Select Case ServizioCentrale

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                servonoH = True
                mostraUTA = True

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                mostraUTA = False

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                servonoH = True
                mostraUTA = True

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                servonoC = True
                mostraUTA = True

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                servonoC = True
                servonoH = True
                mostraUTA = True

            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
                servonoC = True
                servonoH = True
                mostraUTA = True

        End Select

        chkUTA.Visible = mostraUTA
        cmbUTA.Visible = mostraUTA


        If mostraUTA = False Then
            chkUTA.Checked = False
            Exit Sub
        End If

        cmbUTA.BeginUpdate()
        cmbUTA.Items.Clear()

        For Each u As cl_UTA In pEdificio.Get_UTA_Attive("STATODIFATTO")
            Dim C As clElementoComboInfoAggiuntiva
            ' The first branch covers a UTA matching both H and C. Its condition is exactly the
            ' case where both inner checks would pass, so each UTA is added at most once.
            If u.Serve_H And servonoH And (u.Serve_C And servonoC) Then
                C = New clElementoComboInfoAggiuntiva
                C.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(u.Nome)
                C.InfoAggiuntiva = u.GUID
                cmbUTA.Items.Add(C)
            Else
                If u.Serve_H And servonoH Then
                    C = New clElementoComboInfoAggiuntiva
                    C.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(u.Nome)
                    C.InfoAggiuntiva = u.GUID
                    cmbUTA.Items.Add(C)
                End If

                If u.Serve_C And servonoC Then

                    C = New clElementoComboInfoAggiuntiva
                    C.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(u.Nome)
                    C.InfoAggiuntiva = u.GUID
                    cmbUTA.Items.Add(C)

                End If
            End If
            C = Nothing
        Next

        cmbUTA.EndUpdate()

        ' With no qualifying UTA both controls are hidden and the checkbox is cleared, so an
        ' unusable UTA link cannot stay checked.
        chkUTA.Visible = IIf(cmbUTA.Items.Count > 0, True, False)
        cmbUTA.Visible = IIf(cmbUTA.Items.Count > 0, True, False)
        If cmbUTA.Items.Count = 0 Then
            chkUTA.Checked = False
        End If
    End Sub


    ''' <summary>
    ''' Rebuilds the MiTE category combo for generator replacement and the current service, and
    ''' keeps the previous category when it is still offered.
    ''' </summary>
    Private Sub CaricaComboMite_RispettoAServizio()
        On Error Resume Next

        ' The current category is read before Clear, because clearing the items loses the
        ' selection.
        Dim currentMite As Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE = CategoriaMiTESelezionata

        cmbMite.BeginUpdate()
        cmbMite.Items.Clear()

        Dim idx As Integer = -1

        ' The last argument is the negation of the project's SuperBonus designer flag.
        For Each c As Archivi.BonusFiscali.clCategoriaMiTE In ClGlobal.prog.CategorieDecretoMiTE.CategoriePerIntervento(E_TIPO_SOSTITUZIONES.E_GENERATORE, E_TIPO_STRUTTURAS.Tutte, E_SOTTOTIPO.NonAssegnato, ServizioCentrale, Not ClGlobal.prog.SuperBonusProgettista)
            cmbMite.Items.Add(New clElementoCombo(c.Nome, c.Categoria, String.Empty))
            If c.Categoria = currentMite Then idx = cmbMite.Items.Count - 1
        Next

        cmbMite.EndUpdate()

        If cmbMite.Items.Count > 0 Then
            ' A single category is always selected. With several, the previous one is restored,
            ' and idx stays -1 (nothing selected) when it is no longer in the list.
            If cmbMite.Items.Count = 1 Then
                cmbMite.SelectedIndex = 0
            Else
                cmbMite.SelectedIndex = idx
            End If
        End If

        ' For a cooling-only plant, one total cost field is shown and the non-MiTE cost controls
        ' are hidden. Every other service shows both cost fields.
        If ServizioCentrale = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Then
            lblCostoMite.Text = "Totale costo"
            lblCostoNonMite.Visible = False
            txtCostoNonMite.Visible = False
            lblUMCostoNonMite.Visible = False
        Else
            lblCostoMite.Text = "Totale costo materiali (Decreto MiTE)"
            lblCostoNonMite.Visible = True
            txtCostoNonMite.Visible = True
            lblUMCostoNonMite.Visible = True
        End If

    End Sub


#End Region


End Class
