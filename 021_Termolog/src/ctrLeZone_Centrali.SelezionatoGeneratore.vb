' Drives the right-hand editing panel of the central heating plant view. SelezionatoGeneratore
' builds the generator object for the chosen category, loads it from XML, and aligns its service
' with the owning central. It then hands the object to the matching editor control and records
' that control in controlloDelgeneratore. PannelloNuovo opens an empty solar-thermal, photovoltaic
' or mini-wind editor, picked from the caller's flags or from the selected tree node, and records
' the state in pStato and pStatoNuovo. PannelloElimina removes the selected panel or mini-wind
' entry from the building lists, then moves the AdvTree1 selection to a surviving node.
Partial Public Class ctrLeZone_Centrali
    Inherits UserControl

    Private Sub SelezionatoGeneratore(NUOVO As Boolean, Guid_xml As String, Guid_Appartenenza As String, categoria As Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE)

        ' With Resume Next, any failing statement is skipped and the method goes on with the next
        ' one. For example, if Find returns Nothing on the next lookup, tipo keeps its default
        ' value and the method does not stop.
        On Error Resume Next

        ' Every generator editor that already exists is re-enabled before one is chosen. The
        ' Nothing checks let this run when some editors have not been created yet.
        If CtrGEN_Combustione1 IsNot Nothing Then CtrGEN_Combustione1.Enabled = True
        If CtrGEN_PompaCalore_ImpiantoCorrente1 IsNot Nothing Then CtrGEN_PompaCalore_ImpiantoCorrente1.Enabled = True
        If CtrGEN_PompaCalore_Raffrescamento IsNot Nothing Then CtrGEN_PompaCalore_Raffrescamento.Enabled = True
        If CtrGEN_Cogeneratori1 IsNot Nothing Then CtrGEN_Cogeneratori1.Enabled = True
        If CtrGEN_Elettrico1 IsNot Nothing Then CtrGEN_Elettrico1.Enabled = True
        If CtrGEN_MiniEolico1 IsNot Nothing Then CtrGEN_MiniEolico1.Enabled = True
        If CtrGEN_Teleriscaldamento1 IsNot Nothing Then CtrGEN_Teleriscaldamento1.Enabled = True
        If CtrGEN_Biomassa1 IsNot Nothing Then CtrGEN_Biomassa1.Enabled = True

        ' DoEvents processes pending window messages, so the enabled state is painted before the
        ' slower XML loading starts.
        Application.DoEvents()


        ' The service (heating, cooling, hot water) of the active central that owns the generator
        ' drives every branch below. It sets which constructor argument is used, whether Servizio
        ' is overridden, and which heat-pump editor is shown.
        Dim tipo As Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = pEdificio.Get_CentraliTermiche_Attive(ProgettoCorrente, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing).Find(Guid_Appartenenza).Servizio

        Dim gen As Archivi.clGeneratoreBase_XML
        Select Case categoria
            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA

                VerificaEsistenza("CtrGEN_Biomassa1")
                ' Each category follows the same steps: build the typed object with folderTemp,
                ' the owner GUID and the service, load its saved state with CaricaDaXML, reconcile
                ' Servizio, then pass it to the editor.
                gen = New Archivi.clGeneratore_Biomassa(folderTemp, Guid_Appartenenza, tipo)
                gen.CaricaDaXML(Guid_xml, Guid_Appartenenza)

                ' A generator loaded into a heating central keeps its own service when it already
                ' serves H or W. In every other case it takes the central's service. Example:
                ' central C with a generator loaded as H ends up with Servizio = C.
                If tipo = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H AndAlso (gen.Serve_H OrElse gen.Serve_W) Then
                    'nessuna variante richiesta
                Else
                    gen.Servizio = tipo
                End If

                ' This runs only for a new biomass generator. If the calculation-method value is
                ' nonzero, the type combo is preset to 4; an existing generator keeps its loaded
                ' choice.
                If NUOVO Then
                    If CType(gen, Archivi.clGeneratore_Biomassa).MetodoCalcolo_GeneratoreDiRelazione <> 0 Then
                        CType(gen, Archivi.clGeneratore_Biomassa).cmbTipoGeneratore = 4
                    End If
                End If

                CtrGEN_Biomassa1.Visible = True
                CtrGEN_Biomassa1.BringToFront()
                Application.DoEvents()

                ' The control is made visible and brought to front before New_Load, with a
                ' DoEvents in between. The cogeneration branch below calls init before making its
                ' control visible.
                CtrGEN_Biomassa1.New_Load(gen)
                controlloDelgeneratore = CtrGEN_Biomassa1


            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                VerificaEsistenza("CtrGEN_Cogeneratori1")
                gen = New Archivi.clCogeneratori(folderTemp, Guid_Appartenenza, tipo)


                gen.CaricaDaXML(Guid_xml, Guid_Appartenenza)

                If tipo = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H AndAlso (gen.Serve_H OrElse gen.Serve_W) Then
                    'nessuna variante richiesta
                Else
                    gen.Servizio = tipo
                End If

                ' The cogeneration editor receives the building, temp folder and project along
                ' with the generator, unlike the editors that only get the object through
                ' New_Load.
                CtrGEN_Cogeneratori1.init(pEdificio, folderTemp, ProgettoCorrente, gen)
                CtrGEN_Cogeneratori1.Visible = True
                CtrGEN_Cogeneratori1.BringToFront()
                controlloDelgeneratore = CtrGEN_Cogeneratori1

            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                VerificaEsistenza("CtrGEN_Combustione1")
                ' The extra constructor argument 2000 is passed as is.
                gen = New Archivi.clGeneratore_Gas_CombustibileFossile(folderTemp, Guid_Appartenenza, tipo, 2000)

                ' This applies only when hot water is not centralized and the owning central
                ' serves W. The central's bool31 flag is copied into the generator before
                ' CaricaDaXML runs. The condition uses And, so the central lookup is evaluated
                ' even when CENTRALIZZATO_ACS is True.
                If Not pEdificio.CENTRALIZZATO_ACS And pEdificio.Get_CentraliTermiche_Attive(ProgettoCorrente, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing).Find(Guid_Appartenenza).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                    CType(gen, Archivi.clGeneratore_Gas_CombustibileFossile).prospetto31_GeneratoreDiRelazione = pEdificio.Get_CentraliTermiche_Attive(ProgettoCorrente, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing).Find(Guid_Appartenenza).bool31
                End If
                gen.CaricaDaXML(Guid_xml, Guid_Appartenenza)

                If tipo = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H AndAlso (gen.Serve_H OrElse gen.Serve_W) Then
                    'nessuna variante richiesta
                Else
                    gen.Servizio = tipo
                End If


                CtrGEN_Combustione1.New_Load(gen)
                CtrGEN_Combustione1.Visible = True
                CtrGEN_Combustione1.BringToFront()
                controlloDelgeneratore = CtrGEN_Combustione1
            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE

                ' Guid_xml may carry two GUIDs joined by "|". The first is always the main heat
                ' pump, loaded under Guid_Appartenenza. Example: "a|b" loads "a" here and "b" into
                ' genIbrido below.
                gen = New Archivi.clPompaDiCalore(folderTemp, Guid_Appartenenza, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, tipo)
                gen.CaricaDaXML(Guid_xml.Split("|")(0), Guid_Appartenenza)

                Dim genIbrido As Archivi.clPompaDiCalore = Nothing
                ' Without a "|", genIbrido stays Nothing and the heating editor gets a single
                ' generator. The hybrid partner is loaded under the central's GuidIbrida, looked
                ' up in ClGlobal.edificio.CentraliTermiche rather than in pEdificio's active list.
                If Guid_xml.Contains("|") Then
                    Dim GuidAppartenenzaIbrida As String = Archivi.ClGlobal.edificio.CentraliTermiche.Find(Guid_Appartenenza).GuidIbrida


                    genIbrido = New Archivi.clPompaDiCalore(folderTemp, GuidAppartenenzaIbrida, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, tipo)
                    genIbrido.CaricaDaXML(Guid_xml.Split("|")(1), GuidAppartenenzaIbrida)
                End If

                If tipo = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H AndAlso (gen.Serve_H OrElse gen.Serve_W) Then
                    'nessuna variante richiesta
                Else
                    gen.Servizio = tipo
                End If

                ' CT is looked up again here, separately from tipo, because its system GUIDs are
                ' needed to choose the fluid.
                Dim CT As Archivi.cl_CentraleTermica = pEdificio.Get_CentraliTermiche_Attive(ProgettoCorrente, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing).Find(Guid_Appartenenza)

                'gestione della pompa di calore orizzontale/ verticale
                If tipo = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Then
                    'pompa di calore in raffrescamento

                    If NUOVO AndAlso CT IsNot Nothing Then
                        ' For a new cooling pump, the fluid comes from the linked cooling system:
                        ' hydronic gives x_acqua, otherwise x_aria. CreaTabellaTemperature is
                        ' called after the fluid is set, so the table matches it. If no system is
                        ' linked, the loaded values stay.
                        If pEdificio.SistemiImpiantistici_C.Find(CT.GUID_SI_C) IsNot Nothing Then
                            CType(gen, Archivi.clPompaDiCalore).FluidoPompa = IIf(CType(pEdificio.SistemiImpiantistici_C.Find(CT.GUID_SI_C), Archivi.cl_SistemaImpiantistico).IsIdronico, Archivi.clPompaDiCalore.E_FluidoPompa.x_acqua, Archivi.clPompaDiCalore.E_FluidoPompa.x_aria)
                            CType(gen, Archivi.clPompaDiCalore).CreaTabellaTemperature()
                        End If
                    End If

                    ' Only the cooling editor is used for service C. It takes just the main
                    ' generator, so any genIbrido loaded above is not passed on.
                    VerificaEsistenza("CtrGEN_PompaCalore_Raffrescamento")
                    CtrGEN_PompaCalore_Raffrescamento.Init(gen)
                    CtrGEN_PompaCalore_Raffrescamento.Visible = True
                    CtrGEN_PompaCalore_Raffrescamento.BringToFront()
                    controlloDelgeneratore = CtrGEN_PompaCalore_Raffrescamento
                Else

                    If NUOVO AndAlso CT IsNot Nothing Then
                        If pEdificio.SistemiImpiantistici_H.Find(CT.GUID_SI_H) IsNot Nothing Then
                            ' For a new heating pump, the fluid is chosen from the heating system
                            ' in the same way. A water-side pump also gets a hot sink with storage
                            ' (Con_Accumulo) before the temperature table is built.
                            CType(gen, Archivi.clPompaDiCalore).FluidoPompa = IIf(CType(pEdificio.SistemiImpiantistici_H.Find(CT.GUID_SI_H), Archivi.cl_SistemaImpiantistico).IsIdronico, Archivi.clPompaDiCalore.E_FluidoPompa.x_acqua, Archivi.clPompaDiCalore.E_FluidoPompa.x_aria)
                            If CType(gen, Archivi.clPompaDiCalore).FluidoPompa = Archivi.clPompaDiCalore.E_FluidoPompa.x_acqua Then CType(gen, Archivi.clPompaDiCalore).TipoPozzoCaldo_RISC = Archivi.clPompaDiCalore.e_Tipo_PozzoCaldo.Con_Accumulo

                            CType(gen, Archivi.clPompaDiCalore).CreaTabellaTemperature()
                        End If
                    End If


                    VerificaEsistenza("CtrGEN_PompaCalore_ImpiantoCorrente1")
                    ' The heating editor receives both the main generator and the optional hybrid
                    ' partner, which may be Nothing.
                    CtrGEN_PompaCalore_ImpiantoCorrente1.Init(gen, genIbrido)

                    CtrGEN_PompaCalore_ImpiantoCorrente1.Visible = True
                    CtrGEN_PompaCalore_ImpiantoCorrente1.BringToFront()
                    controlloDelgeneratore = CtrGEN_PompaCalore_ImpiantoCorrente1
                End If
                CT = Nothing


            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO

                ' This is the absorption, direct-fired variant. Its steps match the compression
                ' branch above except for the category passed to the main object.
                gen = New Archivi.clPompaDiCalore(folderTemp, Guid_Appartenenza, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO, tipo)
                gen.CaricaDaXML(Guid_xml.Split("|")(0), Guid_Appartenenza)


                Dim genIbrido As Archivi.clPompaDiCalore = Nothing
                If Guid_xml.Contains("|") Then
                    Dim GuidAppartenenzaIbrida As String = Archivi.ClGlobal.edificio.CentraliTermiche.Find(Guid_Appartenenza).GuidIbrida
                    ' The hybrid partner is always created as a compression heat pump, whatever
                    ' the main pump's category.
                    genIbrido = New Archivi.clPompaDiCalore(folderTemp, GuidAppartenenzaIbrida, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, tipo)
                    genIbrido.CaricaDaXML(Guid_xml.Split("|")(1), GuidAppartenenzaIbrida)
                End If

                If tipo = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H AndAlso (gen.Serve_H OrElse gen.Serve_W) Then
                    'nessuna variante richiesta
                Else
                    gen.Servizio = tipo
                End If

                Dim CT As Archivi.cl_CentraleTermica = pEdificio.Get_CentraliTermiche_Attive(ProgettoCorrente, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing).Find(Guid_Appartenenza)

                'gestione della pompa di calore orizzontale/ verticale
                If tipo = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Then
                    'pompa di calore in raffrescamento

                    If NUOVO AndAlso CT IsNot Nothing Then
                        If pEdificio.SistemiImpiantistici_C.Find(CT.GUID_SI_C) IsNot Nothing Then
                            ' This is the same fluid and temperature-table setup as in the
                            ' compression cooling branch, applied here to an absorption pump.
                            CType(gen, Archivi.clPompaDiCalore).FluidoPompa = IIf(CType(pEdificio.SistemiImpiantistici_C.Find(CT.GUID_SI_C), Archivi.cl_SistemaImpiantistico).IsIdronico, Archivi.clPompaDiCalore.E_FluidoPompa.x_acqua, Archivi.clPompaDiCalore.E_FluidoPompa.x_aria)
                            CType(gen, Archivi.clPompaDiCalore).CreaTabellaTemperature()
                        End If
                    End If

                    VerificaEsistenza("CtrGEN_PompaCalore_Raffrescamento")
                    CtrGEN_PompaCalore_Raffrescamento.Init(gen)
                    CtrGEN_PompaCalore_Raffrescamento.Visible = True
                    CtrGEN_PompaCalore_Raffrescamento.BringToFront()

                    controlloDelgeneratore = CtrGEN_PompaCalore_Raffrescamento
                Else

                    If NUOVO AndAlso CT IsNot Nothing Then
                        If pEdificio.SistemiImpiantistici_H.Find(CT.GUID_SI_H) IsNot Nothing Then
                            ' A water-side absorption pump also gets storage on the hot sink
                            ' before its temperature table is built.
                            CType(gen, Archivi.clPompaDiCalore).FluidoPompa = IIf(CType(pEdificio.SistemiImpiantistici_H.Find(CT.GUID_SI_H), Archivi.cl_SistemaImpiantistico).IsIdronico, Archivi.clPompaDiCalore.E_FluidoPompa.x_acqua, Archivi.clPompaDiCalore.E_FluidoPompa.x_aria)
                            If CType(gen, Archivi.clPompaDiCalore).FluidoPompa = Archivi.clPompaDiCalore.E_FluidoPompa.x_acqua Then CType(gen, Archivi.clPompaDiCalore).TipoPozzoCaldo_RISC = Archivi.clPompaDiCalore.e_Tipo_PozzoCaldo.Con_Accumulo

                            CType(gen, Archivi.clPompaDiCalore).CreaTabellaTemperature()
                        End If
                    End If

                    VerificaEsistenza("CtrGEN_PompaCalore_ImpiantoCorrente1")
                    CtrGEN_PompaCalore_ImpiantoCorrente1.Init(gen, genIbrido)

                    CtrGEN_PompaCalore_ImpiantoCorrente1.Visible = True
                    CtrGEN_PompaCalore_ImpiantoCorrente1.BringToFront()
                    controlloDelgeneratore = CtrGEN_PompaCalore_ImpiantoCorrente1
                End If
                CT = Nothing


            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                VerificaEsistenza("CtrGEN_Teleriscaldamento1")

                ' District heating follows the plain sequence: construct, load, reconcile the
                ' service, then New_Load.
                gen = New Archivi.clTeleriscaldamento(folderTemp, Guid_Appartenenza, tipo)
                gen.CaricaDaXML(Guid_xml, Guid_Appartenenza)

                If tipo = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H AndAlso (gen.Serve_H OrElse gen.Serve_W) Then
                    'nessuna variante richiesta
                Else
                    gen.Servizio = tipo
                End If


                CtrGEN_Teleriscaldamento1.New_Load(gen)
                CtrGEN_Teleriscaldamento1.Visible = True
                CtrGEN_Teleriscaldamento1.BringToFront()
                controlloDelgeneratore = CtrGEN_Teleriscaldamento1
            Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                VerificaEsistenza("CtrGEN_Elettrico1")
                gen = New Archivi.clGeneratore_EnergiaElettrica(folderTemp, Guid_Appartenenza, tipo)
                gen.CaricaDaXML(Guid_xml, Guid_Appartenenza)
                If tipo = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H AndAlso (gen.Serve_H OrElse gen.Serve_W) Then
                    'nessuna variante richiesta
                Else
                    gen.Servizio = tipo
                End If
                ' Combustibile is forced to "Energia elettrica" after loading, so it overrides
                ' whatever the XML held. The editor therefore always shows this fuel.
                CType(gen, Archivi.clGeneratore_EnergiaElettrica).Combustibile = "Energia elettrica"
                CtrGEN_Elettrico1.New_Load(gen)
                CtrGEN_Elettrico1.Visible = True
                CtrGEN_Elettrico1.BringToFront()
                ' SettaFocus is called only for the electric editor.
                CtrGEN_Elettrico1.SettaFocus()
                controlloDelgeneratore = CtrGEN_Elettrico1
        End Select


        ' A new generator is flagged as modified so that it counts as unsaved. This uses the
        ' control stored by the chosen branch; a category with no Case would leave the control
        ' from an earlier call.
        If NUOVO Then
            controlloDelgeneratore.flipmodificato(True)
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The flags let a caller force a panel type. With no flags, the name prefix of the selected
    ''' tree node decides: T, F or E.
    ''' </summary>
    Public Sub PannelloNuovo(solare As Boolean, Optional foto As Boolean = False, Optional eolico As Boolean = False)

        On Error Resume Next

        ' This happens only when nothing is selected: the root node matching the flag is selected.
        ' The checks run in order, so when several flags are True the later one wins; solare and
        ' foto both True selects "F".
        If AdvTree1.SelectedNode Is Nothing Then
            If solare Then AdvTree1.SelectedNode = AdvTree1.FindNodeByName("T")
            If foto Then AdvTree1.SelectedNode = AdvTree1.FindNodeByName("F")
            If eolico Then AdvTree1.SelectedNode = AdvTree1.FindNodeByName("E")
            Application.DoEvents()
        End If

        SpegniTutto()

        ' The thermal editor opens when solare is set or a T node is selected, but never when foto
        ' is True. Example: solare=True, foto=True falls through to the photovoltaic branch.
        If (solare OrElse (Not IsNothing(AdvTree1.SelectedNode) AndAlso AdvTree1.SelectedNode.Name.StartsWith("T"))) And Not foto Then
            VerificaEsistenza("pSolareTermo20141")
            ' Clearing GUIDImpianto and loading with an empty GUID makes the editor start a fresh
            ' entry instead of editing an existing one.
            ctrSolareTermico1.GUIDImpianto = ""
            ctrSolareTermico1.New_Load("", "STATODIFATTO", False)
            ctrSolareTermico1.BringToFront()
            ctrSolareTermico1.Dock = DockStyle.Fill
            ctrSolareTermico1.Visible = True
            ctrSolareTermico1.Focus()
            pStato = E_COSA_STO_FACENDO.E_NUOVO_PANNELLO_SOLARE_2014
            ' The thermal editor is marked modified through its Modificato property, and the
            ' photovoltaic one through FlipModificato(True).
            ctrSolareTermico1.Modificato = True
        ElseIf (foto OrElse (Not IsNothing(AdvTree1.SelectedNode) AndAlso AdvTree1.SelectedNode.Name.StartsWith("F"))) Then
            VerificaEsistenza("pSolareFoto20141")
            ctrSolareFoto1.GUIDImpianto = ""
            ctrSolareFoto1.New_Load("", "STATODIFATTO", False)
            ctrSolareFoto1.BringToFront()
            ctrSolareFoto1.Dock = DockStyle.Fill
            ctrSolareFoto1.Visible = True
            ctrSolareFoto1.Focus()
            ctrSolareFoto1.FlipModificato(True)
            pStato = E_COSA_STO_FACENDO.E_NUOVO_PANNELLO_FOTOVOLTAICO_2014
        ElseIf eolico OrElse (Not IsNothing(AdvTree1.SelectedNode) AndAlso AdvTree1.SelectedNode.Name.StartsWith("E")) Then
            'nuovo mini eolico
            VerificaEsistenza("CtrGEN_MiniEolico1")
            ' The previous generator instance is dropped before New_Load, so the mini-wind editor
            ' starts empty.
            CtrGEN_MiniEolico1.istanzaGeneratore = Nothing
            CtrGEN_MiniEolico1.New_Load(pEdificio, folderTemp, ProgettoCorrente)
            CtrGEN_MiniEolico1.BringToFront()
            CtrGEN_MiniEolico1.Dock = DockStyle.Fill
            CtrGEN_MiniEolico1.Visible = True
            pStato = E_COSA_STO_FACENDO.E_NUOVO_MINIEOLICO
        Else
            ' With no flag and no matching node, the user is told to select a central and the
            ' control is locked. The method returns before PanelRight is shown and before
            ' pStatoNuovo is updated.
            MsgBox(My.Resources.Resources.Devi_selezionare_la_centrale, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            VaiInLock(True, False)
            Exit Sub
        End If


        PanelRight.Visible = True
        Application.DoEvents()
        ' pStatoNuovo keeps the kind of item being created, copied from pStato only after an
        ' editor was actually opened.
        pStatoNuovo = pStato
    End Sub
    Public Sub PannelloElimina()

        On Error Resume Next

        ' A value of -1 means no row is selected, so nothing is deleted.
        If pIdSelezionato = -1 Then

            MsgBox(My.Resources.Resources.Seleziona_il_pannello_che_vuoi, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        ' GetSelezione receives cosa, and the Select below uses it. Any value other than the three
        ' listed cases leaves through Case Else without touching the tree.
        Dim cosa As E_COSA_HO_SELEZIONATO
        GetSelezione(cosa)
        Select Case cosa
            Case E_COSA_HO_SELEZIONATO.TERMICO
                If MsgBox(My.Resources.Resources.Elimino_il_pannello_selezionat, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

                'pIdSelezionato è sicuramente riferito all'elenco degli attivi

                Dim File As String = pEdificio.Get_SolariTermici_Attivi("STATODIFATTO")(pIdSelezionato).nomeFileSlrX(folderTemp)
                ' The panel's file is deleted only when the active entry is not graphic. Graphic
                ' entries are refused with a message in the loop below.
                If IO.File.Exists(File) AndAlso Not pEdificio.Get_SolariTermici_Attivi("STATODIFATTO")(pIdSelezionato).Grafico Then
                    IO.File.Delete(File)
                End If

                ' pIdSelezionato indexes the filtered active list, so the GUID is read there and
                ' then matched against the full SolariTermici list.
                Dim GUID = pEdificio.Get_SolariTermici_Attivi("STATODIFATTO")(pIdSelezionato).GUID


                ' The loop walks backwards so that RemoveAt does not shift entries that are still
                ' to be checked. It has no Exit For, so every entry with this GUID is removed.
                For i As Integer = pEdificio.SolariTermici.Count - 1 To 0 Step -1

                    If pEdificio.SolariTermici(i).GUID = GUID Then
                        If pEdificio.SolariTermici(i).Grafico Then
                            MsgBox("Devi eliminare il pannello dall'input grafico", MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                            Exit Sub
                        End If

                        'l'accumulo viene eliminato
                        If pEdificio.SolariTermici(i).GUID_ACCUMULO <> "" Then
                            For k = 0 To pEdificio.Accumuli.Count - 1
                                If pEdificio.Accumuli(k).GUID = pEdificio.SolariTermici(i).GUID_ACCUMULO Then
                                    ' The linked storage's tree node is removed before
                                    ' RemoveAt(k), while index k still points at that storage.
                                    ' Exit For follows because the list has just shrunk.
                                    AdvTree1.FindNodeByName("A-" & pEdificio.Accumuli(k).GUID).Remove()

                                    pEdificio.Accumuli.RemoveAt(k)

                                    Exit For
                                End If
                            Next
                        End If

                        pEdificio.SolariTermici.RemoveAt(i)
                    End If
                Next

            Case E_COSA_HO_SELEZIONATO.FOTOVOLTAICO
                If MsgBox(My.Resources.Resources.Elimino_il_pannello_selezionat, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

                'pIdSelezionato è sicuramente riferito all'elenco degli attivi
                Dim File As String = pEdificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).Item(pIdSelezionato).nomeFileSlrY(folderTemp)
                If IO.File.Exists(File) AndAlso Not pEdificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).Item(pIdSelezionato).Grafico Then
                    IO.File.Delete(File)
                End If
                ' Like the thermal case, the index is resolved to a GUID in the active list first.
                ' The loop below stops at the first full-list match.
                Dim GUID = pEdificio.Get_SolariFotovoltaici_Attivi("STATODIFATTO", False).Item(pIdSelezionato).GUID


                For i As Integer = pEdificio.SolariFotovoltaici.Count - 1 To 0 Step -1
                    If pEdificio.SolariFotovoltaici(i).GUID = GUID Then

                        If pEdificio.SolariFotovoltaici(i).Grafico Then
                            MsgBox("Devi eliminare il pannello dall'input grafico", MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
                            Exit Sub
                        End If

                        pEdificio.SolariFotovoltaici.RemoveAt(i)

                        Exit For
                    End If
                Next

            Case E_COSA_HO_SELEZIONATO.MINIEOLICO
                If MsgBox(My.Resources.Resources.Elimino_il_generatore_minieoli, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

                ' The active mini-wind list is taken with the argument -1, converted to E_TIPO as
                ' is, and the index resolves to a GUID. Only the first matching entry is removed.
                Dim GUID = pEdificio.Get_MiniEolici_Attivi(False, "STATODIFATTO", CType(-1, Archivi.cl_MiniEolico.E_TIPO))(pIdSelezionato).GUID

                For i As Integer = pEdificio.MiniEolici.Count - 1 To 0 Step -1

                    If pEdificio.MiniEolici(i).GUID = GUID Then

                        pEdificio.MiniEolici.RemoveAt(i)

                        Exit For
                    End If
                Next
            Case Else
                Exit Sub
        End Select


        ' The node that takes the selection is captured before the selected node is removed: the
        ' previous sibling, or the parent when there is none.
        Dim mioPadre As DevComponents.AdvTree.Node = AdvTree1.SelectedNode.PrevNode

        If mioPadre Is Nothing Then mioPadre = AdvTree1.SelectedNode.Parent

        ' SincronizzaTag runs while the deleted node is still in the tree.
        SincronizzaTag()
        AdvTree1.SelectedNode.Remove()

        ' The condition holds when the fallback node is one of the root nodes T, F or E. If that
        ' root has no children left, it is removed and the selection climbs to its parent. If that
        ' parent is empty too, it is removed as well and mioPadre becomes Nothing. Otherwise the
        ' first grandchild or first child is selected.
        If Not (mioPadre.Name <> "T" AndAlso mioPadre.Name <> "F") OrElse mioPadre.Name = "E" Then
            AdvTree1.SelectedNode = mioPadre
            If AdvTree1.SelectedNode.Nodes.Count = 0 Then
                mioPadre = AdvTree1.SelectedNode.Parent
                AdvTree1.SelectedNode.Remove()
                AdvTree1.SelectedNode = mioPadre
                If AdvTree1.SelectedNode.Nodes.Count = 0 Then
                    mioPadre = Nothing
                    AdvTree1.SelectedNode.Remove()
                Else
                    mioPadre = AdvTree1.SelectedNode.Nodes(0).Nodes(0)
                End If
            Else
                mioPadre = AdvTree1.SelectedNode.Nodes(0)
            End If
        End If

        AdvTree1.SelectedNode = mioPadre

        ' If nothing ends up selected, for example after every empty ancestor was removed,
        ' selection falls back to the first central.
        If AdvTree1.SelectedNode Is Nothing Then
            Seleziona_Primo(E_COSA_STO_FACENDO.E_CENTRALE_2014)
        End If


    End Sub


End Class
