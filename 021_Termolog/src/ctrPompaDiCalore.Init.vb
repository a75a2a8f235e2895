' Sets up a user control for editing a heat pump generator and adjusts the control to that
' generator. Init must be called first: it stores the main instance and an optional reversible
' instance in fields that CaricaTipologia, CaricaSorgente and CaricaCombustibiliNellaCombo read
' later. Init picks the mode from the generator's service and fills the combo boxes by category.
' It points the three charts at files in the temp folder, then clears the modified flag.
' EER_Rispetto_Funzionamento can be called later to shrink or grow the EER panel when the cooling
' operating mode changes.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clPompaDiCalore


Partial Public Class ctrPompaDiCalore

    Inherits UserControl


    ''' <summary>
    ''' Entry point for the control. Passing a second instance switches to reversible mode, which
    ''' shows the reversible auxiliary-circuit button and label.
    ''' </summary>
    Public Sub Init(ByVal _istanzaGeneratore As TERMOLOG.Archivi.clPompaDiCalore, Optional _istanzaGeneratoreRev As TERMOLOG.Archivi.clPompaDiCalore = Nothing)
        ' With this handler, a statement that fails is skipped and the next one runs. A partial
        ' setup therefore still reaches AttivaListener and FlipModificato at the end.
        On Error Resume Next

        ' Everything up to AttivaListener near the end of this method runs with the listener
        ' suspended. The combos and text boxes are filled from code while it is off.
        dataListener.SospendiListener()

        ' These fields are shared with the other loaders in this class; CaricaSorgente and
        ' CaricaTipologia test istanzaGeneratoreRev for Nothing.
        istanzaGeneratore = _istanzaGeneratore
        istanzaGeneratoreRev = _istanzaGeneratoreRev


        ' Cached from the globals: the temp folder is used for the chart paths, and the project
        ' decides the button texts and the legal-note label further down.
        pEdificio = TERMOLOG.Archivi.ClGlobal.edificio
        pFolderTemp = TERMOLOG.Archivi.ClGlobal.folderTemp
        pProgettoCorrente = TERMOLOG.Archivi.ClGlobal.prog
        ' In reversible mode the third CambiaModo argument is True only when the generator serves
        ' both W and H. The fourth is True only when its service is exactly W.
        If Not IsNothing(istanzaGeneratoreRev) Then
            CambiaModo(True, True, CType(istanzaGeneratore, TERMOLOG.Archivi.clGeneratoreBase_XML).Serve_W AndAlso CType(istanzaGeneratore, TERMOLOG.Archivi.clGeneratoreBase_XML).Serve_H, CType(istanzaGeneratore, TERMOLOG.Archivi.clGeneratoreBase_XML).Servizio = TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W)
            btnCircuitoAusiliarioGeneratore_GeneratoreAccumuloRev.Visible = True
            lblAUxRev.Visible = True
        Else

            ' Mode by service: C gives (True, False, False, False), W sets only the fourth flag,
            ' and HC sets only the third. A service not listed here leaves CambiaModo uncalled.
            Select Case CType(istanzaGeneratore, TERMOLOG.Archivi.clGeneratoreBase_XML).Servizio
                Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                    CambiaModo(True, False, False, False)
                Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                    CambiaModo(True, False, False, True)
                Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                    CambiaModo(True, False, True, False)
                Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                    CambiaModo(False, True, False, False)
            End Select
            btnCircuitoAusiliarioGeneratore_GeneratoreAccumuloRev.Visible = False
            lblAUxRev.Visible = False
        End If


        ' Each chart gets a fixed HTML file name inside the temp folder, so the three charts never
        ' share a file.
        CtrChartCOPGUE.NomeFile = IO.Path.Combine(pFolderTemp, "CHART_PDC_COPGUE.html")
        CtrChartPU.NomeFile = IO.Path.Combine(pFolderTemp, "CHART_PDC_PU.html")
        CtrChartEER.NomeFile = IO.Path.Combine(pFolderTemp, "CHART_PDC_EER.html")



        ' Refilled by category: hybrid boilers get natural air and outdoor-air recovery, and
        ' vapour-compression heat pumps get glycol water and groundwater. Any other category
        ' leaves the list empty.
        cmbFunzionamentoPompa_RAFF.Items.Clear()

        If (CType(istanzaGeneratore, TERMOLOG.Archivi.clGeneratoreBase_XML).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.CALDAIA_IBRIDA) Then
            cmbFunzionamentoPompa_RAFF.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.RAFF_Funzionamento_DaEnumAString(clPompaDiCalore.E_RAFF_Funzionamento.ARIA_NATURALE))
            cmbFunzionamentoPompa_RAFF.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.RAFF_Funzionamento_DaEnumAString(clPompaDiCalore.E_RAFF_Funzionamento.RECUPERO_ARIA_ESTERNA))

        ElseIf (CType(istanzaGeneratore, TERMOLOG.Archivi.clGeneratoreBase_XML).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE) Then
            cmbFunzionamentoPompa_RAFF.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.RAFF_Funzionamento_DaEnumAString(clPompaDiCalore.E_RAFF_Funzionamento.ACQUA_GLICOLATA))
            cmbFunzionamentoPompa_RAFF.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.RAFF_Funzionamento_DaEnumAString(clPompaDiCalore.E_RAFF_Funzionamento.ACQUA_DI_FALDA))
        End If

        ' Runs after the instance fields are set, because it reads the service and tests
        ' istanzaGeneratoreRev.
        CaricaTipologia()

        ' True only when the service is exactly W; combined services such as HC give False.
        Serve_solo_W = CType(_istanzaGeneratore, TERMOLOG.Archivi.clGeneratoreBase_XML).Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W

        ScriviCOPoGUE()

        CaricaCombustibiliNellaCombo()


        ' With automatic evaluation the stored Cc is overwritten with 0, not just the displayed
        ' value.
        If istanzaGeneratore.ValutazioneAutomaticaCc = False Then
            txtCc.Value = istanzaGeneratore.Cc
        Else
            txtCc.Value = 0
            istanzaGeneratore.Cc = 0

        End If

        ' The texts of both auxiliary-circuit buttons are set only when a current project exists;
        ' otherwise they keep their previous text.
        If Not (pProgettoCorrente Is Nothing) Then


            btnCircuitoAusiliarioGeneratore_GeneratoreAccumulo.Text = My.Resources.Circuito_generatore_accumulo
            btnCircuitoAusiliarioGeneratore_GeneratoreAccumuloRev.Text = My.Resources.Circuito_generatore_accumulo

        End If

        ' A missing project takes the Else branch, so the longer text that also mentions the
        ' certificate printout is shown.
        If pProgettoCorrente IsNot Nothing AndAlso pProgettoCorrente.IsLombardia Then
            Label31.Text = "Questi dati sono utilizzati ai fini delle verifiche di legge"

        Else
            Label31.Text = "Questi dati sono utilizzati ai fini delle verifiche di legge e nella stampa dei dati del generatore nell’Attestato di Prestazione Energetica"
        End If
        Controlli_Visibili()

        dataListener.AttivaListener()

        ' Called after the listener is active again, so the control starts out unmodified.
        FlipModificato(False)

    End Sub

    ''' <summary>
    ''' Fills the type combo from the service and sets the cold-source tooltip to match.
    ''' </summary>
    Private Sub CaricaTipologia()
        On Error Resume Next

        cmbTipologia.Items.Clear()

        Select Case CType(istanzaGeneratore, TERMOLOG.Archivi.clGeneratoreBase_XML).Servizio

            Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C

                tipSorgenteFredda.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000092_Generatori_PDCsorgentefreddaRaff", Strumenti.Programma.Folder_ImmaginiHelp())

                ' Vapour-compression heat pumps get only the ground-water type; every other
                ' category gets the four air/ground/water types.
                If CType(istanzaGeneratore, TERMOLOG.Archivi.clGeneratoreBase_XML).categoria = TERMOLOG.Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                    cmbTipologia.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia_Fluido.Terreno_Acqua))
                Else
                    cmbTipologia.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia_Fluido.Aria_Aria))
                    cmbTipologia.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia_Fluido.Terreno_Acqua))
                    cmbTipologia.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia_Fluido.Acqua_Acqua))
                    cmbTipologia.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia_Fluido.Acqua_Aria))
                End If

            Case TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C

                tipSorgenteFredda.SetMsgTip(Strumenti.Programma.File_Tooltip(), "000087_Generatori_PDCsorgentefredda", Strumenti.Programma.Folder_ImmaginiHelp())
                cmbTipologia.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia_Fluido.Aria_Aria))
                cmbTipologia.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia_Fluido.Terreno_Acqua))
                cmbTipologia.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia_Fluido.Acqua_Acqua))
                cmbTipologia.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia_Fluido.Acqua_Aria))

                ' The two solar-thermal types are offered only when there is no reversible
                ' instance.
                If IsNothing(istanzaGeneratoreRev) Then

                    cmbTipologia.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia_Fluido.ACQUA_Solare_Termica))
                    cmbTipologia.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Fluido_Da_Enum_a_String(TERMOLOG.Archivi.clPompaDiCalore.E_FonteEnergia_Fluido.ACQUA_Solare_Termica_NoEsternaInstallazioneAltroEdificio))

                End If


        End Select
        ' Selects the first entry so that a type is chosen right after the list is refilled.
        cmbTipologia.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Fills the cold-source combo from the selected operating type TipoFunz, then titles its label
    ''' from the service.
    ''' </summary>
    Private Sub CaricaSorgente()
        On Error Resume Next
        cmbSorgenteFredda.Items.Clear()

        Select Case TipoFunz

            Case E_FonteEnergia_Fluido.Aria_Aria, E_FonteEnergia_Fluido.Aria_Aria
                cmbSorgenteFredda.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago))             ' Acqua_Acquedotto_o_Pozzo
                cmbSorgenteFredda.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago))             ' Acqua_Di_Falda
                cmbSorgenteFredda.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia.ARIA))             ' Aria esterna


            ' Undisturbed ground is offered only with no reversible instance and a service other
            ' than C. Surface water and disturbed ground are always added for these two types.
            Case E_FonteEnergia_Fluido.Terreno_Acqua, E_FonteEnergia_Fluido.Terreno_Aria

                cmbSorgenteFredda.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia.AcquaFaldaFiumeMareLago))            ' acqua superficiale
                If IsNothing(istanzaGeneratoreRev) AndAlso (CType(istanzaGeneratore, TERMOLOG.Archivi.clGeneratoreBase_XML).Servizio <> TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C) Then
                    cmbSorgenteFredda.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia.TerrenoNonPerturbato))                       'terra
                End If
                cmbSorgenteFredda.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia.TerrenoPerturbato)) 'SMS


            Case E_FonteEnergia_Fluido.Acqua_Acqua, E_FonteEnergia_Fluido.Acqua_Aria

                cmbSorgenteFredda.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia.AcquaRisulta))                              ' fluido 4 (FLUIDO Raffreddamento:)
                cmbSorgenteFredda.Items.Add(TERMOLOG.Archivi.clPompaDiCalore.FonteEnergia_Da_Enum_a_String(clPompaDiCalore.E_FonteEnergia.AcquaRisulta))
        End Select


        cmbSorgenteFredda.SelectedIndex = 0

        ' A W-only generator gets the outdoor-environment caption; every other service gets the
        ' cold-source caption.
        Select Case CType(istanzaGeneratore, TERMOLOG.Archivi.clGeneratoreBase_XML).Servizio
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                lblSorgenteFredda.Text = My.Resources.Ambiente_esterno
            Case Else
                lblSorgenteFredda.Text = My.Resources.Sorgente_fredda
        End Select

    End Sub
    ''' <summary>
    ''' Fuel list by category. A direct-fired absorption heat pump with chkEndotermico checked gets
    ''' electric energy. With it unchecked it gets fossil fuels with "Metano" preselected. Every
    ''' other category gets electric energy.
    ''' </summary>
    Sub CaricaCombustibiliNellaCombo()
        On Error Resume Next
        If (CType(istanzaGeneratore, TERMOLOG.Archivi.clGeneratoreBase_XML).categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO) Then
            If chkEndotermico.Checked Then
                clCombustibile.CaricaCombustibiliNellaCombo(Me.cmbTipoCombustibile, clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.ENERGIA_ELETTRICA)
                cmbTipoCombustibile.Text() = "Energia elettrica"
            Else
                clCombustibile.CaricaCombustibiliNellaCombo(Me.cmbTipoCombustibile, clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.COMBUSTIBILE_FOSSILE)
                cmbTipoCombustibile.Text() = "Metano"
            End If
        Else
            clCombustibile.CaricaCombustibiliNellaCombo(Me.cmbTipoCombustibile, clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.ENERGIA_ELETTRICA)
            cmbTipoCombustibile.Text() = "Energia elettrica"
        End If


    End Sub

    ''' <summary>
    ''' Call again whenever cmbFunzionamentoPompa_RAFF changes so that the EER grid and panel follow
    ''' the selection.
    ''' </summary>
    Public Sub EER_Rispetto_Funzionamento()
        On Error Resume Next

        ' The combo text is compared with the string made by the same conversion the combo was
        ' filled with, so the match depends on that function's output.
        Dim b As Boolean = (cmbFunzionamentoPompa_RAFF.Text = clPompaDiCalore.RAFF_Funzionamento_DaEnumAString(clPompaDiCalore.E_RAFF_Funzionamento.ARIA_NATURALE))

        ' With natural air, grid rows 2 to 4 are hidden and the EER chart is hidden too.
        gridEER.HideRows(2) = b
        gridEER.HideRows(3) = b
        gridEER.HideRows(4) = b
        CtrChartEER.Visible = Not b


        ' Example: natural air gives 75 + 50 = 125; any other mode gives 145 + 50 = 195, leaving
        ' room for the chart and the extra rows.
        PanelEER.Height = IIf(b, 75, 145) + 50

    End Sub

End Class
