' Shows and saves the heating-service plant data for the node selected in AdvTree1.
' MostraSelezione works out what kind of node is selected, shows the matching panels and child
' editors, and records the editing state in pStato. Modificato then uses pStato to ask those same
' editors whether they hold unsaved edits. Registra_Emissione and Registra_Regolazione reload the
' zone from the database and write the editors' values into it. The second-branch data
' (pSecondaRamificazione, chkAttivaRamificazione2, cmbPrioritaRamificazioni) is loaded by
' MostraSelezione and read back when saving, so a save depends on the last display.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.cls_NET_FRAMEWORK
Imports TERMOLOG.Archivi.ClGlobal.InizializzaNodo
Imports TERMOLOG.Servizi.ClFunzioni
Imports TERMOLOG.Servizi.TERMOLOG_PROTECTION

Partial Public Class ctrLeZone_Servizio_C
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Rebuilds the right-hand area for the current tree node and ends by raising
    ''' Selezionata_Cambiata. That event is skipped when the method exits early at one of the
    ''' guards.
    ''' </summary>
    Public Sub MostraSelezione()

        Dim _cosa_ho_selezionato As E_COSA_HO_SELEZIONATO

        On Error Resume Next

        ' While pAntiLoop is True the whole refresh is skipped, including the final event.
        If pAntiLoop = True Then Exit Sub

        If AdvTree1.SelectedNode Is Nothing Then Exit Sub

        ' All four branch flags are cleared so that at most one is set again below: case "1", "2",
        ' "3" or "4" (both use the water flag), or "5". Any other selection leaves all four False.
        pEmissioneRAM_Selezionata = False
        pRegolazioneRAM_Selezionata = False
        pDistribuzioneAcquaRAM_Selezionata = False
        pDistribuzioneAriaRAM_Selezionata = False

        ' The selection kind is passed to Refresh_cosa_ho_selezionato before the Select Case below
        ' reads it. The local starts at the enum's default value.
        Refresh_cosa_ho_selezionato(_cosa_ho_selezionato)

        ' Paired with the ResumeLayout near the end. Because errors are resumed, that call is
        ' still reached after a failing statement.
        TabControlAdv1.SuspendLayout()

        'inizializzo la seconda ramificazione e 'nascondo mggiori dettagli
        TabPageAdv2.TabVisible = False

        ' The first tab caption is reset on every call. Only the distribution cases for the whole
        ' system overwrite it with the distribution caption.
        TabControlAdv1.TabPages.Item(0).Text = My.Resources.Terminale_10

        ' True when the system's first branch is active. With a zone selected, it comes from that
        ' zone's branch. Otherwise it is True if any zone has an active first branch. For example,
        ' with zones flagged False, True, False, the loop stops at the second zone and Attiva_C is
        ' True.
        Dim Attiva_C As Boolean = False

        If IdZonaSelezionata > 0 Then
            Dim vr As clZonaRiscaldata_11300 = DizioZone.Item(IdZonaSelezionata)

            Attiva_C = GetRam_di_SI_C_corrente(GetGUIDSI(), vr, True, False).boolAttiva_2013

            ' The Tag is "A" only while Checked is being set here and is cleared right after,
            ' which marks this change as coming from this method.
            chkSIAttivo.Tag = "A"

            chkSIAttivo.Checked = Attiva_C
            chkSIAttivo.Tag = ""
        Else
            For Each vr As clZonaRiscaldata_11300 In DizioZone.Values
                Dim rdc As cl_Ramificazione_C = GetRam_di_SI_C_corrente(GetGUIDSI(), vr, True, False)
                ' Zones that have no first branch for the current system are skipped.
                If rdc IsNot Nothing Then
                    If rdc.boolAttiva_2013 = True Then
                        Attiva_C = True
                        Exit For
                    End If

                End If
            Next

            chkSIAttivo.Tag = "A"
            chkSIAttivo.Checked = Attiva_C
            chkSIAttivo.Tag = ""
        End If

        ' Both panels start hidden. Only the system case shows PanelSI, and only the fallback of a
        ' single zone shows PanelZona.
        PanelSI.Visible = False

        PanelZona.Visible = False

        Select Case _cosa_ho_selezionato

            ' Whole system selected: the system editor is shown through SI_Visualizza, and the
            ' branch and zone-summary panels are hidden.
            Case E_COSA_HO_SELEZIONATO.SI
                pStato = E_COSA_STO_FACENDO.E_SISTEMAIMPIANTISTICO
                PanelRamificazioni.Visible = False
                PanelRight.Visible = True
                PanelSI.Visible = True
                PanelRiassuntoZone.Visible = False

                SI_Visualizza(GetGUIDSI())

            ' Primary hydronic distribution of the system. VerificaEsistenza is called with the
            ' control's name before the control is used. An empty string is passed as the branch
            ' key because no zone branch is involved.
            Case E_COSA_HO_SELEZIONATO.DIS_SI_C_IDRO
                VerificaEsistenza("CtrIMPIANTO_Distribuzione_C_Acqua1")

                CtrIMPIANTO_Distribuzione_C_Acqua1.New_Load(GetGUIDSI(), ClGlobal.edificio, folderTemp, ctrIMPIANTO_Distribuzione_C_Acqua.E_COME.E_DISTRIBUZIONE_PRIMARIO_SI_C, IdZonaSelezionata, "")

                CtrIMPIANTO_Distribuzione_C_Acqua1.Visible = True
                CtrIMPIANTO_Distribuzione_C_Acqua1.BringToFront()
                TabControlAdv1.TabPages.Item(0).Text = My.Resources.Distribuzione
                pStato = E_COSA_STO_FACENDO.E_DISTRIBUZIONE_SI_C_IDRONICA

                PanelRiassuntoZone.Visible = False

            Case E_COSA_HO_SELEZIONATO.DIS_SI_C_ARIA
                VerificaEsistenza("CtrIMPIANTO_Distribuzione_Aria1")

                CtrIMPIANTO_Distribuzione_Aria1.New_Load(GetGUIDSI(), ClGlobal.edificio, folderTemp, ctrIMPIANTO_Distribuzione_Aria.E_COME.E_DISTRIBUZIONE_SI, IdZonaSelezionata, "", E_SERVIZIO.C)

                CtrIMPIANTO_Distribuzione_Aria1.Visible = True
                CtrIMPIANTO_Distribuzione_Aria1.BringToFront()
                TabControlAdv1.TabPages.Item(0).Text = My.Resources.Distribuzione
                pStato = E_COSA_STO_FACENDO.E_DISTRIBUZIONE_SI_C_AERAULICA

                PanelRiassuntoZone.Visible = False

            ' Unit selected: there is no editor for it, so the right panel is hidden.
            Case E_COSA_HO_SELEZIONATO.UI
                pStato = E_COSA_STO_FACENDO.E_UNITA_IMMOBILIARE
                PanelRight.Visible = False

            ' Building/plant selected: ctrCollSI is created and docked into PanelRiassuntoZone
            ' once, then reused on later selections. Its zone, building, unit and system keys are
            ' set before New_Load_C so the load sees the current selection.
            Case E_COSA_HO_SELEZIONATO.EI


                pStato = E_COSA_STO_FACENDO.E_EDIFICIO_IMPIANTO
                PanelRamificazioni.Visible = False
                PanelRight.Visible = True
                PanelRiassuntoZone.Visible = True
                PanelRiassuntoZone.Refresh()

                If ctrCollSI Is Nothing Then
                    ctrCollSI = New ctrSI_Connessioni


                    ctrCollSI.CreateControl()
                    ctrCollSI.Dock = DockStyle.Fill
                    PanelRiassuntoZone.Controls.Add(ctrCollSI)


                End If

                Application.DoEvents()
                ctrCollSI.idZona = IdZonaSelezionata
                ctrCollSI.GUID_Edificio = guid_edificioSelezionato
                ctrCollSI.GUID_UI = GUID_UISelezionata
                ctrCollSI.GUID_SI = GetGUIDSI()
                ctrCollSI.New_Load_C()


            Case E_COSA_HO_SELEZIONATO.collZR
                PanelRight.Visible = False

            ' Single zone: the zone is reloaded from the database into a new object on every call,
            ' so the editors show stored values, not unsaved ones.
            Case E_COSA_HO_SELEZIONATO.singolaZR
                PanelRamificazioni.Visible = False
                PanelRiassuntoZone.Visible = False

                ' When IdZonaSelezionata is 0 or less, nothing is shown beyond the panels already
                ' hidden.
                If IdZonaSelezionata > 0 Then

                    Dim vr As New clZonaRiscaldata_11300(prog, folderTemp)

                    RecuperaZonaDaDB(IdZonaSelezionata, vr, Nothing)

                    pStato = E_COSA_STO_FACENDO.E_ZONA


                    ' The part of the node name before the first "|" picks the detail. For
                    ' example, "3|..." gives "3", which is secondary water distribution. A name
                    ' without "|" is used whole as the key and falls to Case Else unless it equals
                    ' one of the keys.
                    Select Case Split(AdvTree1.SelectedNode.Name, "|")(0)

                        Case "1"

                            pEmissioneRAM_Selezionata = True

                            TabControlAdv1.Dock = DockStyle.Fill
                            TabControlAdv1.Visible = True
                            TabControlAdv1.BringToFront()


                            VerificaEsistenza("CtrZONA_Emissione1")

                            CtrZONA_Emissione1.Visible() = True

                            ' True asks for the zone's first branch. The hydronic block below asks
                            ' for the second branch with False.
                            CtrZONA_Emissione1.Mostra(vr, GetRam_di_SI_C_corrente(GetGUIDSI(), vr, True, False))

                            CtrZONA_Emissione1.BringToFront()


                            ' The second-branch tab is shown only for hydronic systems. For other
                            ' systems TabPageAdv2 stays hidden, as set at the start of the method.
                            If CType(ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI()), cl_SistemaImpiantistico).IsIdronico = True Then


                                'aggiorno i contorlli della seconda ramifcazione
                                TabPageAdv2.TabVisible = True

                                VerificaEsistenza("CtrZONA_Emissione2")

                                ' Kept in a field because Registra_Emissione adds this same object
                                ' to the reloaded zone when the second-branch check box is on and
                                ' the zone has no second branch.
                                pSecondaRamificazione = GetRam_di_SI_C_corrente(GetGUIDSI(), vr, False, False)

                                CtrZONA_Emissione2.Visible = True
                                CtrZONA_Emissione2.Mostra(vr, pSecondaRamificazione)
                                CtrZONA_Emissione2.BringToFront()

                                ' The check box mirrors whether a second branch exists, and the
                                ' second editor is enabled only then. Modificato counts the second
                                ' editor only while it is Enabled.
                                chkAttivaRamificazione2.Checked = Not pSecondaRamificazione Is Nothing

                                CtrZONA_Emissione2.Enabled = chkAttivaRamificazione2.Checked

                                ' Index 1 means the branches have priority and index 0 means they
                                ' do not. The save methods write it back as SelectedIndex = 1.
                                cmbPrioritaRamificazioni.SelectedIndex = IIf(vr.boolRamificazioni_C_ConPriorita = True, 1, 0)

                                If pSecondaRamificazione Is Nothing Then
                                    TabPageAdv2.Text = My.Resources.Terminale_2_non_presente
                                Else
                                    TabPageAdv2.Text = My.Resources.Terminale_2_attivo
                                End If

                            End If


                            ' Overwrites the E_ZONA state set above. Modificato chooses which
                            ' editors to query from this value.
                            pStato = E_COSA_STO_FACENDO.E_EMISSIONE_SECONDARIO

                            PanelRamificazioni.Visible = True

                            PanelRight.Visible = True
                            Application.DoEvents()

                        ' Regulation follows the emission pattern, but its editors take only the
                        ' branch, and the second tab caption is not changed here.
                        Case "2"
                            pRegolazioneRAM_Selezionata = True

                            TabControlAdv1.Dock = DockStyle.Fill
                            TabControlAdv1.Visible = True
                            TabControlAdv1.BringToFront()

                            VerificaEsistenza("CtrZONA_Regolazione1")

                            CtrZONA_Regolazione1.Visible() = True

                            CtrZONA_Regolazione1.Mostra(GetRam_di_SI_C_corrente(GetGUIDSI(), vr, True, False))

                            CtrZONA_Regolazione1.BringToFront()

                            If CType(ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI()), cl_SistemaImpiantistico).IsIdronico = True Then


                                'aggiorno i contorlli della seconda ramifcazione
                                TabPageAdv2.TabVisible = True


                                VerificaEsistenza("CtrZONA_Regolazione2")
                                pSecondaRamificazione = GetRam_di_SI_C_corrente(GetGUIDSI(), vr, False, False)

                                CtrZONA_Regolazione2.Visible = True
                                CtrZONA_Regolazione2.Mostra(pSecondaRamificazione)
                                CtrZONA_Regolazione2.BringToFront()

                                chkAttivaRamificazione2.Checked = Not pSecondaRamificazione Is Nothing


                                CtrZONA_Regolazione2.Enabled = chkAttivaRamificazione2.Checked

                                cmbPrioritaRamificazioni.SelectedIndex = IIf(vr.boolRamificazioni_C_ConPriorita = True, 1, 0)

                            End If

                            pStato = E_COSA_STO_FACENDO.E_REGOLAZIONE_SECONDARIO

                            PanelRamificazioni.Visible = True

                            PanelRight.Visible = True
                            Application.DoEvents()


                        Case "3"

                            pDistribuzioneAcquaRAM_Selezionata = True

                            TabControlAdv1.Dock = DockStyle.Fill
                            TabControlAdv1.Visible = True
                            TabControlAdv1.BringToFront()

                            VerificaEsistenza("CtrIMPIANTO_Distribuzione_C_Acqua1")

                            ' The first branch's GUID is read inside the argument list. If there
                            ' is no first branch, that read fails and, under Resume Next, the
                            ' whole New_Load statement is skipped.
                            CtrIMPIANTO_Distribuzione_C_Acqua1.New_Load(GetGUIDSI(), ClGlobal.edificio, folderTemp, ctrIMPIANTO_Distribuzione_C_Acqua.E_COME.E_DISTRIBUZIONE_SECONDARIO, IdZonaSelezionata, GetRam_di_SI_C_corrente(GetGUIDSI(), vr, True, False).GUID)

                            CtrIMPIANTO_Distribuzione_C_Acqua1.Visible = True

                            CtrIMPIANTO_Distribuzione_C_Acqua1.BringToFront()

                            'da qui ho solo la ramificazione 2 da aggiornare
                            If CType(ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI()), cl_SistemaImpiantistico).IsIdronico = True Then

                                TabPageAdv2.TabVisible = True

                                VerificaEsistenza("CtrIMPIANTO_Distribuzione_C_Acqua2")

                                pSecondaRamificazione = GetRam_di_SI_C_corrente(GetGUIDSI(), vr, False, False)

                                ' Stays empty when the zone has no second branch, so the second
                                ' editor is loaded with an empty key.
                                Dim GuidKey_alternativo As String = ""
                                If Not pSecondaRamificazione Is Nothing Then GuidKey_alternativo = pSecondaRamificazione.GUID

                                CtrIMPIANTO_Distribuzione_C_Acqua2.New_Load(GetGUIDSI(), ClGlobal.edificio, folderTemp, ctrIMPIANTO_Distribuzione_C_Acqua.E_COME.E_DISTRIBUZIONE_SECONDARIO, IdZonaSelezionata, GuidKey_alternativo)

                                CtrIMPIANTO_Distribuzione_C_Acqua2.Visible = True
                                CtrIMPIANTO_Distribuzione_C_Acqua2.BringToFront()

                                chkAttivaRamificazione2.Checked = Not pSecondaRamificazione Is Nothing

                                CtrIMPIANTO_Distribuzione_C_Acqua2.Enabled = chkAttivaRamificazione2.Checked

                                cmbPrioritaRamificazioni.SelectedIndex = IIf(vr.boolRamificazioni_C_ConPriorita = True, 1, 0)

                            End If


                            pStato = E_COSA_STO_FACENDO.E_DISTRIBUZIONE_SECONDARIO_IDRONICA

                            PanelRamificazioni.Visible = True

                            PanelRight.Visible = True
                            Application.DoEvents()


                        ' Same as case "3" but in tertiary mode. It sets the same
                        ' water-distribution flag.
                        Case "4"
                            pDistribuzioneAcquaRAM_Selezionata = True

                            TabControlAdv1.Dock = DockStyle.Fill
                            TabControlAdv1.Visible = True
                            TabControlAdv1.BringToFront()


                            VerificaEsistenza("CtrIMPIANTO_Distribuzione_C_Acqua1")

                            CtrIMPIANTO_Distribuzione_C_Acqua1.New_Load(GetGUIDSI(), ClGlobal.edificio, folderTemp, ctrIMPIANTO_Distribuzione_C_Acqua.E_COME.E_DISTRIBUZIONE_TERZIARIO, IdZonaSelezionata, GetRam_di_SI_C_corrente(GetGUIDSI(), vr, True, False).GUID)

                            CtrIMPIANTO_Distribuzione_C_Acqua1.Visible = True

                            CtrIMPIANTO_Distribuzione_C_Acqua1.BringToFront()

                            'da qui ho solo la ramificazione 2 da aggiornare
                            If CType(ClGlobal.edificio.SistemiImpiantistici_C.Find(GetGUIDSI()), cl_SistemaImpiantistico).IsIdronico = True Then

                                TabPageAdv2.TabVisible = True

                                VerificaEsistenza("CtrIMPIANTO_Distribuzione_C_Acqua2")

                                pSecondaRamificazione = GetRam_di_SI_C_corrente(GetGUIDSI(), vr, False, False)

                                Dim GuidKey_alternativo As String = ""

                                If Not pSecondaRamificazione Is Nothing Then GuidKey_alternativo = pSecondaRamificazione.GUID

                                CtrIMPIANTO_Distribuzione_C_Acqua2.New_Load(GetGUIDSI(), ClGlobal.edificio, folderTemp, ctrIMPIANTO_Distribuzione_C_Acqua.E_COME.E_DISTRIBUZIONE_TERZIARIO, IdZonaSelezionata, GuidKey_alternativo)

                                CtrIMPIANTO_Distribuzione_C_Acqua2.Visible = True
                                CtrIMPIANTO_Distribuzione_C_Acqua2.BringToFront()

                                chkAttivaRamificazione2.Checked = Not pSecondaRamificazione Is Nothing

                                CtrIMPIANTO_Distribuzione_C_Acqua2.Enabled = chkAttivaRamificazione2.Checked

                                cmbPrioritaRamificazioni.SelectedIndex = IIf(vr.boolRamificazioni_C_ConPriorita = True, 1, 0)

                            End If

                            pStato = E_COSA_STO_FACENDO.E_DISTRIBUZIONE_TERZIARIO_IDRONICA

                            PanelRamificazioni.Visible = True

                            PanelRight.Visible = True
                            Application.DoEvents()


                        ' Air distribution has no second-branch handling here and passes the
                        ' heating service E_SERVIZIO.C to the editor.
                        Case "5"

                            pDistribuzioneAriaRAM_Selezionata = True

                            TabControlAdv1.Dock = DockStyle.Fill
                            TabControlAdv1.Visible = True
                            TabControlAdv1.BringToFront()

                            VerificaEsistenza("CtrIMPIANTO_Distribuzione_Aria1")

                            CtrIMPIANTO_Distribuzione_Aria1.New_Load(GetGUIDSI(), ClGlobal.edificio, folderTemp, ctrIMPIANTO_Distribuzione_Aria.E_COME.E_DISTRIBUZIONE_SECONDARIO, IdZonaSelezionata, GetRam_di_SI_C_corrente(GetGUIDSI(), vr, True, False).GUID, E_SERVIZIO.C)

                            CtrIMPIANTO_Distribuzione_Aria1.Visible = True
                            CtrIMPIANTO_Distribuzione_Aria1.BringToFront()

                            pStato = E_COSA_STO_FACENDO.E_DISTRIBUZIONE_SECONDARIO_AERAULICA

                            PanelRamificazioni.Visible = True

                            PanelRight.Visible = True
                            Application.DoEvents()

                        ' Net effect: PanelRight and PanelZona are visible, and PanelRamificazioni
                        ' and PanelRiassuntoZone are hidden. The later assignment to
                        ' PanelRiassuntoZone overrides the earlier one.
                        Case Else

                            PanelRight.Visible = True
                            PanelRiassuntoZone.Visible = True
                            PanelRamificazioni.Visible = False

                            PanelRiassuntoZone.Visible = False
                            PanelRight.Visible = True
                            PanelZona.Visible = True


                    End Select


                End If


            ' Only nodes whose name begins with "_PANNELLI" change pStato. Other nodes keep the
            ' previous state.
            Case E_COSA_HO_SELEZIONATO.Altro
                If AdvTree1.SelectedNode.Name.StartsWith("_PANNELLI") Then
                    pStato = E_COSA_STO_FACENDO.E_PANNELLI
                End If

        End Select

        TabControlAdv1.ResumeLayout()

        ' The whole tab control is editable only when the system-active check box, set above, is
        ' checked.
        TabControlAdv1.Enabled = Me.chkSIAttivo.Checked


        RaiseEvent Selezionata_Cambiata()

    End Sub


    ''' <summary>
    ''' A node name starting with "_" clears the selected zone. Names containing "|" re-run the
    ''' selection classification.
    ''' </summary>
    Private Sub ModificaImpianto()

        On Error Resume Next

        If AdvTree1.SelectedNode Is Nothing Then Exit Sub

        Dim _cosa_ho_selezionato As E_COSA_HO_SELEZIONATO

        If AdvTree1.SelectedNode.Name.StartsWith("_") Then
            IdZonaSelezionata = 0
        Else

            If InStr(AdvTree1.SelectedNode.Name, "|") > 0 Then

                Refresh_cosa_ho_selezionato(_cosa_ho_selezionato)

            End If

        End If


    End Sub

    ''' <summary>
    ''' The grid is reloaded only when CaricaGriglia is True, so MantieniSelezione has an effect
    ''' only in that case. The selection is redisplayed either way.
    ''' </summary>
    Public Sub Aggiorna_Per_modifiche_SI(Optional MantieniSelezione As Boolean = False, Optional CaricaGriglia As Boolean = False)
        On Error Resume Next

        'refresh delle ubicazioni e dei componenti dell'impiantooo
        If CaricaGriglia = True Then
            Carica_Griglia_2014(MantieniSelezione)
        End If

        MostraSelezione()

    End Sub

    ''' <summary>
    ''' Hides the emission, regulation and water-distribution editors. Editors not yet created are
    ''' skipped. The air and system editors are not touched.
    ''' </summary>
    Public Sub SpegniTutto()
        On Error Resume Next
        If CtrZONA_Emissione1 IsNot Nothing Then CtrZONA_Emissione1.Visible = False
        If CtrZONA_Emissione2 IsNot Nothing Then CtrZONA_Emissione2.Visible = False

        If CtrZONA_Regolazione1 IsNot Nothing Then CtrZONA_Regolazione1.Visible = False
        If CtrZONA_Regolazione2 IsNot Nothing Then CtrZONA_Regolazione2.Visible = False

        If CtrIMPIANTO_Distribuzione_C_Acqua1 IsNot Nothing Then CtrIMPIANTO_Distribuzione_C_Acqua1.Visible = False
        If CtrIMPIANTO_Distribuzione_C_Acqua2 IsNot Nothing Then CtrIMPIANTO_Distribuzione_C_Acqua2.Visible = False

    End Sub

    ''' <summary>
    ''' Reports unsaved edits of the editors that belong to pStato. States not listed, such as a
    ''' zone, unit, building or panels, fall through and return False.
    ''' </summary>
    Public Function Modificato() As Boolean

        On Error Resume Next

        Select Case pStato

            Case E_COSA_STO_FACENDO.E_SISTEMAIMPIANTISTICO
                Return CtrIMPIANTO_SI1.Modificato

            Case E_COSA_STO_FACENDO.E_DISTRIBUZIONE_SI_C_IDRONICA
                Return CtrIMPIANTO_Distribuzione_C_Acqua1.Modificato

            Case E_COSA_STO_FACENDO.E_DISTRIBUZIONE_SI_C_AERAULICA

                Return CtrIMPIANTO_Distribuzione_Aria1.Modificato


            Case E_COSA_STO_FACENDO.E_DISTRIBUZIONE_SECONDARIO_AERAULICA

                Return CtrIMPIANTO_Distribuzione_Aria1.Modificato

            Case E_COSA_STO_FACENDO.E_DISTRIBUZIONE_SECONDARIO_IDRONICA

                If Not CtrIMPIANTO_Distribuzione_C_Acqua2 Is Nothing Then
                    ' And binds tighter than Or, so this is first.Modificato Or (second.Modificato
                    ' And second.Enabled). For example, with the first editor False and the second
                    ' True but disabled, the result is False.
                    Return (CtrIMPIANTO_Distribuzione_C_Acqua1.Modificato Or CtrIMPIANTO_Distribuzione_C_Acqua2.Modificato And CtrIMPIANTO_Distribuzione_C_Acqua2.Enabled)
                Else
                    Return CtrIMPIANTO_Distribuzione_C_Acqua1.Modificato
                End If

            Case E_COSA_STO_FACENDO.E_DISTRIBUZIONE_TERZIARIO_IDRONICA


                If Not CtrIMPIANTO_Distribuzione_C_Acqua2 Is Nothing Then
                    Return (CtrIMPIANTO_Distribuzione_C_Acqua1.Modificato Or CtrIMPIANTO_Distribuzione_C_Acqua2.Modificato And CtrIMPIANTO_Distribuzione_C_Acqua2.Enabled)
                Else
                    Return CtrIMPIANTO_Distribuzione_C_Acqua1.Modificato
                End If


            Case E_COSA_STO_FACENDO.E_EMISSIONE_SECONDARIO
                If Not CtrZONA_Emissione2 Is Nothing Then
                    Return (CtrZONA_Emissione1.Modificato Or CtrZONA_Emissione2.Modificato And CtrZONA_Emissione2.Enabled)
                Else
                    Return CtrZONA_Emissione1.Modificato
                End If


            Case E_COSA_STO_FACENDO.E_REGOLAZIONE_SECONDARIO
                If Not CtrZONA_Regolazione2 Is Nothing Then
                    Return (CtrZONA_Regolazione1.Modificato Or CtrZONA_Regolazione2.Modificato And CtrZONA_Regolazione2.Enabled)
                Else
                    Return CtrZONA_Regolazione1.Modificato
                End If


        End Select

    End Function

    ''' <summary>
    ''' Saves in order: the first branch, then the second branch, then the zone through
    ''' Registra_Zona. A failure at a branch step returns False, and the zone is not written.
    ''' </summary>
    Public Function Registra_Emissione(idZona As Integer) As Boolean

        On Error Resume Next

        ' A zone id of 0 or less returns False without loading anything.
        If Not idZona > 0 Then Exit Function

        ' The zone is reloaded from the database, so the editors write into stored data rather
        ' than into the object used for display.
        Dim vr As New clZonaRiscaldata_11300(prog, folderTemp)

        RecuperaZonaDaDB(idZona, vr, Nothing)


        ' When the editor's save succeeds, the branch takes its active flag from chkSIAttivo. The
        ' "all zones" check also sends the emission data through ApplicaATutteLeZone.
        If CtrZONA_Emissione1.Registra(vr, GetRam_di_SI_C_corrente(GetGUIDSI(), vr, True, False), ctrZONA_Emissione_RAFF.ESEZIONE.Tutto) Then

            CType(GetRam_di_SI_C_corrente(GetGUIDSI(), vr, True, False), cl_Ramificazione).boolAttiva_2013 = chkSIAttivo.Checked
            If CtrZONA_Emissione1.chkEmissione_Tutte.Checked Then
                ApplicaATutteLeZone(E_STATO_ZONA.RAFF_EMISSIONE, folderTemp, vr)
            End If

        Else
            Exit Function

        End If

        ' With the second branch on, the priority comes from the combo. If the reloaded zone has
        ' no second branch, the one kept by MostraSelezione is added. The branch is then looked up
        ' again so later writes hit the instance held by the zone.
        If chkAttivaRamificazione2.Checked Then
            vr.boolRamificazioni_C_ConPriorita = (cmbPrioritaRamificazioni.SelectedIndex = 1)

            If GetRam_di_SI_C_corrente(GetGUIDSI(), vr, False, False) Is Nothing Then
                vr.Ramificazioni_C.Add(pSecondaRamificazione)
            End If

            pSecondaRamificazione = GetRam_di_SI_C_corrente(GetGUIDSI(), vr, False, False)

            CType(pSecondaRamificazione, cl_Ramificazione).boolAttiva_2013 = chkSIAttivo.Checked

            ' The second editor is saved only when it reports changes, yet its active flag above
            ' is always updated.
            If CtrZONA_Emissione2.Modificato Then

                If CtrZONA_Emissione2.Registra(vr, pSecondaRamificazione, ctrZONA_Emissione_RAFF.ESEZIONE.Tutto) Then
                    If CtrZONA_Emissione2.chkEmissione_Tutte.Checked Then
                        ApplicaATutteLeZone(E_STATO_ZONA.RAFF_EMISSIONE, folderTemp, vr)
                    End If
                Else
                    Exit Function
                End If
            End If

        Else
            'setto la seconda ramiificz
            If Not GetRam_di_SI_C_corrente(GetGUIDSI(), vr, False, False) Is Nothing Then
                ' With the check box off, any existing second branch is removed from the zone's
                ' collection before the zone is saved.
                vr.Ramificazioni_C.Remove(GetRam_di_SI_C_corrente(GetGUIDSI(), vr, False, False))
                CType(GetRam_di_SI_C_corrente(GetGUIDSI(), vr, False, False), cl_Ramificazione).boolAttiva_2013 = chkAttivaRamificazione2.Checked
            End If
        End If

        ' The function's result is the result of persisting the zone.
        Return Registra_Zona(vr)


    End Function

    ''' <summary>
    ''' Same flow as Registra_Emissione, using the regulation editors, which receive only the branch
    ''' and not the zone.
    ''' </summary>
    Public Function Registra_Regolazione(idZona As Integer) As Boolean

        On Error Resume Next

        If Not idZona > 0 Then Exit Function

        Dim vr As New clZonaRiscaldata_11300(prog, folderTemp)

        RecuperaZonaDaDB(idZona, vr, Nothing)


        'aggiorno la ramificaizone in oggetto
        If CtrZONA_Regolazione1.Registra(GetRam_di_SI_C_corrente(GetGUIDSI(), vr, True, False)) Then

            CType(GetRam_di_SI_C_corrente(GetGUIDSI(), vr, True, False), cl_Ramificazione).boolAttiva_2013 = chkSIAttivo.Checked
            If CtrZONA_Regolazione1.chkRegolazione_Tutte.Checked Then
                ApplicaATutteLeZone(E_STATO_ZONA.RAFF_REGOLAZIONE, folderTemp, vr)
            End If
        Else
            Exit Function

        End If

        ' Second branch: the priority is taken from the combo, and the branch from the last
        ' display is added if missing and then re-read from the zone.
        If chkAttivaRamificazione2.Checked Then
            vr.boolRamificazioni_C_ConPriorita = (cmbPrioritaRamificazioni.SelectedIndex = 1)

            If GetRam_di_SI_C_corrente(GetGUIDSI(), vr, False, False) Is Nothing Then
                vr.Ramificazioni_C.Add(pSecondaRamificazione)
            End If



            pSecondaRamificazione = GetRam_di_SI_C_corrente(GetGUIDSI(), vr, False, False)
            CType(pSecondaRamificazione, cl_Ramificazione).boolAttiva_2013 = chkSIAttivo.Checked

            ' The second regulation editor is written only when it has changes. A failed save
            ' stops before Registra_Zona.
            If CtrZONA_Regolazione2.Modificato Then
                If CtrZONA_Regolazione2.Registra(pSecondaRamificazione) Then
                    If CtrZONA_Regolazione2.chkRegolazione_Tutte.Checked Then
                        ApplicaATutteLeZone(E_STATO_ZONA.RAFF_REGOLAZIONE, folderTemp, vr)
                    End If
                Else
                    Exit Function
                End If

            End If

        Else
            'setto la seconda ramiificz
            If Not GetRam_di_SI_C_corrente(GetGUIDSI(), vr, False, False) Is Nothing Then
                ' Unchecking the second branch removes it from the reloaded zone before that zone
                ' is saved.
                vr.Ramificazioni_C.Remove(GetRam_di_SI_C_corrente(GetGUIDSI(), vr, False, False))
                CType(GetRam_di_SI_C_corrente(GetGUIDSI(), vr, False, False), cl_Ramificazione).boolAttiva_2013 = chkAttivaRamificazione2.Checked
            End If
        End If

        Return Registra_Zona(vr)

    End Function

    ''' <summary>
    ''' Delegates to the system editor, and its result is returned unchanged.
    ''' </summary>
    Public Function Registra_SI() As Boolean
        Return CtrIMPIANTO_SI1.Registra
    End Function


End Class
