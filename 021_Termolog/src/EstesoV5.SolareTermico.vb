' Copies the program's solar thermal and heat generator data into the APEV5 certificate types.
' SolareTermico builds the solar section of slot i in a plant array. It takes tilt, area and
' orientation from the first panel, then circulation, storage volume and collector type, then
' twelve monthly energy results and their annual sums. TipoXMLAPE turns a generator's category,
' calculation method and subtype into an integer plant code. APE2016_RicavaTabellaImpianti puts
' that code into a typeImpianto with description, installation year, cadastral code, energy
' carrier and rated power. Each method runs under On Error Resume Next, so a failing statement is
' skipped and the later fields are still written.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Solare

Partial Public Class EstesoV5


    'Interfaccia classe file 

    Private Sub SolareTermico(ByVal SOL As Archivi.Solare.clSolare,
                              ByVal i As Integer,
                              ByRef impianti() As APEV5.documentoDatiCalcoloImpianto)

        'Gestione Errore
        On Error Resume Next

        ' A Nothing source returns at once and leaves impianti(i) as it was. An i outside the
        ' array makes each later assignment fail and be skipped, not abort the call.
        If SOL Is Nothing Then Exit Sub

        'Crea oggetto
        impianti(i).solareTermico = New APEV5.typeSolareTermico

        'Inclinazione Collettori 
        impianti(i).solareTermico.inclinazioneCollettori = SOL.Pannelli(0).Inclinazione

        'Superficie Collettori
        impianti(i).solareTermico.superficieCollettori = SOL.AreaTotaleCaptazione

        'Orientamento Collettori 
        Select Case SOL.Pannelli(0).Azimut
            ' Only the first panel decides the orientation. Azimuth 0 is split on tilt: a flat
            ' panel with tilt 0 gets 8, and a tilted one gets 4.
            Case 0
                If SOL.Pannelli(0).Inclinazione = 0 Then
                    impianti(i).solareTermico.orientamentoCollettori = 8 'Orizzonatale 
                Else
                    impianti(i).solareTermico.orientamentoCollettori = 4 'SUD
                End If
            Case 45
                impianti(i).solareTermico.orientamentoCollettori = 5 'Sud/Ovest
            Case 90
                impianti(i).solareTermico.orientamentoCollettori = 6 'Ovest
            Case 135
                impianti(i).solareTermico.orientamentoCollettori = 7 'Nord/Ovest
            Case 180
                impianti(i).solareTermico.orientamentoCollettori = 0 'Nord
            Case -135
                impianti(i).solareTermico.orientamentoCollettori = 1 'Nord/Est
            Case -90
                impianti(i).solareTermico.orientamentoCollettori = 2 'Est
            Case -45
                impianti(i).solareTermico.orientamentoCollettori = 3 'Sud/Est
            ' Any azimuth other than the eight listed values, e.g. 30 or -180, is converted by the
            ' panel's own GetOrientamentoAPE instead of this table.
            Case Else
                impianti(i).solareTermico.orientamentoCollettori = SOL.Pannelli(0).GetOrientamentoAPE()
        End Select

        'Tipo Circolazione:
        If SOL.Aus_RadioNaturale Then
            ' Circulation is a two-way choice: Aus_RadioNaturale set gives 0, and anything else
            ' gives 1.
            impianti(i).solareTermico.circolazione = 0 'Naturale
        Else
            impianti(i).solareTermico.circolazione = 1  'Forzata
        End If

        'Volume Accumulo:
        impianti(i).solareTermico.volumeAccumulo = SOL.Acc_Vnom

        'Tipo Collettori: 
        Select Case SOL.NomeCollettore
            ' NomeCollettore is compared with these four names only. Any other text falls to code
            ' 4.
            Case "Collettore a tubi sottovuoto con assorbitore piano"
                impianti(i).solareTermico.tipoCollettori = 0
            Case "Collettore a tubi sottovuoto con assorbitore circolare"
                impianti(i).solareTermico.tipoCollettori = 1
            Case "Collettore piano vetrato"
                impianti(i).solareTermico.tipoCollettori = 2
            Case "Collettore piano non vetrato"
                impianti(i).solareTermico.tipoCollettori = 3
            Case Else
                impianti(i).solareTermico.tipoCollettori = 4
        End Select

        'Risultati: 
        impianti(i).solareTermico.risultati = New APEV5.typeSolareTermicoRisultati
        ' The annual fields start at 0 so the monthly loop below can add into them.
        impianti(i).solareTermico.risultati.valoriAnnuali = New APEV5.typeSolareTermicoRisultatiValoriAnnuali
        impianti(i).solareTermico.risultati.valoriAnnuali.energiaExtra = 0
        impianti(i).solareTermico.risultati.valoriAnnuali.energiaProdotta = 0
        impianti(i).solareTermico.risultati.valoriAnnuali.energiaUtileH = 0
        impianti(i).solareTermico.risultati.valoriAnnuali.energiaUtileW = 0
        ' There are twelve result slots, indexed 0 to 11, one per month.
        impianti(i).solareTermico.risultati.valoriMensili = New APEV5.typeSolareTermicoRisultatiMese(11) {}
        For j As Integer = 0 To 11
            impianti(i).solareTermico.risultati.valoriMensili(j) = New APEV5.typeSolareTermicoRisultatiMese
            ' The source arrays are read at j + 1, so slot 0 takes index 1 and slot 11 takes index
            ' 12. Each value is divided by 3.6. For example, H = 36 and W = 18 give 10 + 5 = 15
            ' for energiaProdotta.
            impianti(i).solareTermico.risultati.valoriMensili(j).energiaProdotta = SOL.Q_sol_out_H(j + 1) / 3.6 + SOL.Q_sol_out_W(j + 1) / 3.6
            impianti(i).solareTermico.risultati.valoriMensili(j).energiaExtra = 0
            ' The H and W shares are stored apart, and energiaProdotta above is their sum. So each
            ' month's energiaProdotta equals energiaUtileH plus energiaUtileW.
            impianti(i).solareTermico.risultati.valoriMensili(j).energiaUtileH = SOL.Q_sol_out_H(j + 1) / 3.6
            impianti(i).solareTermico.risultati.valoriMensili(j).energiaUtileW = SOL.Q_sol_out_W(j + 1) / 3.6

            'Calcolo valori annuali
            impianti(i).solareTermico.risultati.valoriAnnuali.energiaExtraSpecified = True
            ' The annual values are running sums of the twelve monthly slots. energiaExtra stays 0
            ' because every month writes 0. Twelve months of 10 give an annual energiaUtileH of
            ' 120.
            impianti(i).solareTermico.risultati.valoriAnnuali.energiaExtra += impianti(i).solareTermico.risultati.valoriMensili(j).energiaExtra

            impianti(i).solareTermico.risultati.valoriAnnuali.energiaProdottaSpecified += True
            impianti(i).solareTermico.risultati.valoriAnnuali.energiaProdotta += impianti(i).solareTermico.risultati.valoriMensili(j).energiaProdotta

            impianti(i).solareTermico.risultati.valoriAnnuali.energiaUtileHSpecified += True
            impianti(i).solareTermico.risultati.valoriAnnuali.energiaUtileH += impianti(i).solareTermico.risultati.valoriMensili(j).energiaUtileH

            impianti(i).solareTermico.risultati.valoriAnnuali.energiaUtileWSpecified += True
            impianti(i).solareTermico.risultati.valoriAnnuali.energiaUtileW += impianti(i).solareTermico.risultati.valoriMensili(j).energiaUtileW
        Next

    End Sub

    ''' <summary>
    ''' Returns an integer plant code chosen first by generator category, then by calculation method
    ''' or by pump fluid and energy source. A path that reaches no Return yields 0, the Integer
    ''' default.
    ''' </summary>
    Private Function TipoXMLAPE(ByVal gen As Archivi.clGeneratoreBase_XML) As Integer

        'Gestione Errore
        On Error Resume Next
        ''Selezione Tipo Impianto
        Select Case gen.categoria
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                ' The category decides the cast, so the category value and the concrete generator
                ' class are expected to agree.
                Dim gen_Caldaia As clGeneratore_Biomassa = CType(gen, Archivi.clGeneratore_Biomassa)
                Select Case gen_Caldaia.MetodoCalcolo_GeneratoreDiRelazione
                    Case clProgetto.METODO_DI_CALCOLO.Semplificato
                        ' Simplified method: subtype 0 or 4 gives 2, and subtype 3 gives 1. Every
                        ' other subtype, e.g. 1, 2 or 5, gives 0.
                        If gen_Caldaia.cmbTipoGeneratore = 0 Or gen_Caldaia.cmbTipoGeneratore = 4 Then
                            Return 2 'Caldaie Stufe a Pellet
                        Else
                            If gen_Caldaia.cmbTipoGeneratore = 3 Then
                                Return 1 'A Focolare Aperto a Condensazione
                            Else
                                Return 0 'A focolare Aperto a Tiraggio Naturale
                            End If
                        End If

                    ' Analytic method: subtypes 0 and 1 give 0, and subtype 2 or higher gives 1.
                    Case clProgetto.METODO_DI_CALCOLO.Analitico_B2,
                         clProgetto.METODO_DI_CALCOLO.Analitico_B2
                        'Abbiamo necessita di conoscere il tipo di generatore in base al numero di Classi        
                        If gen_Caldaia.cmbTipoGeneratore < 2 Then
                            Return 0 'Tradievlarix e Bassa Temperatura 
                        Else
                            Return 1 'Condensazione 
                        End If
                End Select

            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                ' District heating returns 36 for service W and 3 for any other service. IIf
                ' yields an Object, which is converted to Integer on return.
                Return IIf(gen.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W, 36, 3) 'Allacciamento ad una rete di TLR

            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                Dim gen_Caldaia As clGeneratore_Gas_CombustibileFossile = CType(gen, Archivi.clGeneratore_Gas_CombustibileFossile)
                Select Case gen_Caldaia.MetodoCalcolo_GeneratoreDiRelazione
                    Case clProgetto.METODO_DI_CALCOLO.Semplificato
                        ' For service W, the code looks up the entry for GUID_appartenenza in
                        ' ed.CentraliTermiche. If its bool31 is set and CENTRALIZZATO_ACS is not,
                        ' subtype 0 returns 32 and any other subtype returns 33. Otherwise control
                        ' falls through to the subtype test below.
                        If gen.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                            'Solo se la centrale è centralizzata
                            If ed.CentraliTermiche.Find(gen.GUID_appartenenza).bool31 AndAlso Not ed.CENTRALIZZATO_ACS Then
                                If gen_Caldaia.cmbTipoGeneratore = 0 Then
                                    'segnalo che il vettore è gas metano per acs 'sarà implementato in seguito quando il ministero ci farà sapere dove metterlo
                                    Return 32    'gas metano acs
                                Else
                                    'segnalo che il vettore è gpl per acs 
                                    Return 33    'gpl acs
                                End If
                            End If
                        End If

                        'No centralizzata
                        If gen_Caldaia.cmbTipoGeneratore < 3 Then '0, 1,2 = TRUE SE DIVERSO DA STUFA PELLET
                            ' This test is reached for services other than W, or when the W check
                            ' did not return. Subtypes 0, 1 and 2 give 0, subtype 3 gives 1, and
                            ' any higher subtype gives 31; e.g. subtype 5 gives 31.
                            Return 0 'Tradievlarix o bt o "solaACS"
                        Else
                            'ASSUMO CHE LE CALDAIE A GAS/O GPL SIANO SEMPRE C/C, DOPO IL 2006, QUALCHE VOLTA CI SARA LO STESSO ANCHE PER
                            If gen_Caldaia.cmbTipoGeneratore = 3 Then
                                Return 1    'biomassa pellet
                            Else
                                Return 31   'gas 
                            End If

                        End If

                    ' The analytic method splits as in the biomass branch: a subtype below 2 gives
                    ' 0, otherwise 1.
                    Case clProgetto.METODO_DI_CALCOLO.Analitico_B2,
                         clProgetto.METODO_DI_CALCOLO.Analitico_B2
                        'Abbiamo necessita di conoscere il tipo di generatore in base al numero di Classi        
                        If gen_Caldaia.cmbTipoGeneratore < 2 Then
                            Return 0 'Tradievlarix e Bassa Temperatura 
                        Else
                            Return 1 'Condensazione 
                        End If

                End Select

            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE

                Dim gen_PDC As clPompaDiCalore = CType(gen, clPompaDiCalore)

                ' The pump code depends only on fluid and energy source. x_aria gives 9 for the
                ' gas-electric range and 11 for the electric range. x_acqua gives 8 and 10.
                Select Case gen_PDC.FluidoPompa
                    Case clPompaDiCalore.E_FluidoPompa.x_aria
                        Select Case gen_PDC.FonteEnergia
                            ' The To ranges follow the enum's underlying values. A source outside
                            ' both ranges, or a fluid other than the two handled, reaches no
                            ' Return and yields 0.
                            Case clPompaDiCalore.E_FonteEnergia.GPL_Elettrica To clPompaDiCalore.E_FonteEnergia.Gas_Metano_Elettrica
                                Return 9    'gas 
                            Case clPompaDiCalore.E_FonteEnergia.ELETTRICA To clPompaDiCalore.E_FonteEnergia.Elettrica
                                Return 11   '"elettricità"  
                        End Select
                    Case clPompaDiCalore.E_FluidoPompa.x_acqua
                        Select Case gen_PDC.FonteEnergia
                            Case clPompaDiCalore.E_FonteEnergia.GPL_Elettrica To clPompaDiCalore.E_FonteEnergia.Gas_Metano_Elettrica
                                Return 8
                            Case clPompaDiCalore.E_FonteEnergia.ELETTRICA To clPompaDiCalore.E_FonteEnergia.Elettrica
                                Return 10   '"elettricità" 
                        End Select
                End Select

            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE

                Dim gen_PDC As clPompaDiCalore = CType(gen, clPompaDiCalore)

                If gen_PDC.boolEndotermico Then
                    'POMPE Endotermiche
                    Select Case gen_PDC.FluidoPompa
                        Case clPompaDiCalore.E_FluidoPompa.x_aria
                            Select Case gen_PDC.FonteEnergia
                                Case clPompaDiCalore.E_FonteEnergia.GPL_Elettrica To clPompaDiCalore.E_FonteEnergia.Gas_Metano_Elettrica
                                    Return 13    'Gpl
                                Case clPompaDiCalore.E_FonteEnergia.ELETTRICA To clPompaDiCalore.E_FonteEnergia.Elettrica
                                    Return 15   '"elettricità" 
                            End Select
                        Case clPompaDiCalore.E_FluidoPompa.x_acqua
                            Select Case gen_PDC.FonteEnergia
                                Case clPompaDiCalore.E_FonteEnergia.GPL_Elettrica To clPompaDiCalore.E_FonteEnergia.Gas_Metano_Elettrica
                                    Return 12     'Gas 
                                Case clPompaDiCalore.E_FonteEnergia.ELETTRICA To clPompaDiCalore.E_FonteEnergia.Elettrica
                                    Return 14    '"elettricità" 
                            End Select

                    End Select


                Else
                    'POMPE Esotermiche
                    Select Case gen_PDC.FluidoPompa
                        Case clPompaDiCalore.E_FluidoPompa.x_aria
                            Select Case gen_PDC.FonteEnergia
                                Case clPompaDiCalore.E_FonteEnergia.GPL_Elettrica To clPompaDiCalore.E_FonteEnergia.Gas_Metano_Elettrica
                                    Return 5    'gas 
                                Case clPompaDiCalore.E_FonteEnergia.ELETTRICA To clPompaDiCalore.E_FonteEnergia.Elettrica
                                    Return 7   '"elettricità"  
                            End Select
                        Case clPompaDiCalore.E_FluidoPompa.x_acqua
                            Select Case gen_PDC.FonteEnergia
                                Case clPompaDiCalore.E_FonteEnergia.GPL_Elettrica To clPompaDiCalore.E_FonteEnergia.Gas_Metano_Elettrica
                                    Return 4
                                Case clPompaDiCalore.E_FonteEnergia.ELETTRICA To clPompaDiCalore.E_FonteEnergia.Elettrica
                                    Return 6   '"elettricità" 
                            End Select
                    End Select
                End If

            ' Cogeneration returns the fixed code 18 without looking further at the generator.
            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE 'caclolo mancante
                Return 18

            Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                Return 19

        End Select

    End Function

    ''' <summary>
    ''' Fills one typeImpianto from a generator, taking its plant code from TipoXMLAPE.
    ''' Priorita_ProduzioneIstantaneaW is passed unchanged as the second argument of gen.Pn and
    ''' defaults to False. The energy carrier field is a one-element array holding the converted
    ''' fuel, and the rated power goes through GetCampoRound with 2.
    ''' </summary>
    Public Sub APE2016_RicavaTabellaImpianti(ByVal gen As Archivi.clGeneratoreBase_XML,
                                             ByRef impianto As APEV5.typeImpianto,
                                             Optional ByVal Priorita_ProduzioneIstantaneaW As Boolean = False)

        'Gestione Errore
        On Error Resume Next

        'Selezione Impianto
        impianto.tipoImpianto = TipoXMLAPE(gen)

        ' The description is built by GetDescrizioneImpianto from both the generator name and its
        ' free description.
        impianto.descrizioneImpianto = GetDescrizioneImpianto(gen.NomeGeneratore, gen.Descrizione)

        'Anno Installazione 
        If gen.AnnoInstallazione < 1870 Then
            ' Years below 1870 are treated as unset and take the project construction year. So 0
            ' becomes prg.AnnoCostruzione, while 1995 is kept as given.
            impianto.annoInstallazione = prg.AnnoCostruzione
        Else
            impianto.annoInstallazione = gen.AnnoInstallazione
        End If

        'Codice Catasto 
        impianto.codiceCatastoRegionaleImpiantiTermici = gen.CodiceCatastoRegionaleImpiantiTermici

        'Vettori Energetici:
        impianto.vettoriEnergeticiUtilizzati = {APE2016_ConvertiVettore(gen.Combustibile)}


        'Potenza Nominale
        impianto.potenzaNominale = GetCampoRound(gen.Pn(False, Priorita_ProduzioneIstantaneaW), 2)


    End Sub

End Class
