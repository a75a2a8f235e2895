' Copies one boiler record from the program's archive onto a gas or fossil-fuel generator object
' used in a project calculation. The shared method first loads the archive entry into a fresh
' Generatore. It then writes the identity and design-temperature fields, followed by exactly one
' block chosen by the calculation method (simplified, analytic B2 or analytic B3). Fields common
' to every method are written last. The Caso argument picks which of the archive's three rated
' data columns supplies the power, flow and efficiency figures.
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Elementi

Namespace Elementi
Partial Class Generatore
    Inherits Base
    Implements IXmlSerializable, ICloneable


    ''' <summary>
    ''' Fills istanzaGeneratore in place and returns nothing. Trit is read only by the simplified
    ''' block. A Caso outside 1–3 matches no Case, so the per-column power, flow and efficiency
    ''' fields keep their previous values. A metodoCalcolo matching none of the three blocks still
    ''' gets the identity fields and the common fields at the end.
    ''' </summary>
    Public Shared Sub ImportaDaArchivio_Caldaia(ByVal istanzaGeneratore As clGeneratore_Gas_CombustibileFossile, ByVal IDGeneratore As String,
                                                ByVal metodoCalcolo As clProgetto.METODO_DI_CALCOLO, ByVal Tmand As Single, ByVal Trit As Single,
                                                Optional ByVal Caso As Integer = 1)

        ' An error thrown by RetrieveFromId reaches the caller before anything is written.
        ' Any later runtime error skips only the failing statement and the rest still runs,
        ' so the target can end up partly updated with old values kept; the last such error
        ' is then raised to the caller.
        Dim mygenera As New Generatore
        ' Every value read below comes from this loaded instance, read from the database named by
        ' Strumenti.Programma.Nome_db(); target fields that no branch touches keep what they
        ' already held.
        mygenera.RetrieveFromId(Strumenti.Programma.Nome_db(), IDGeneratore)

        On Error Resume Next
        With mygenera

            ' The display name joins brand and model with one space, so brand "A" and model "B"
            ' give "A B".
            istanzaGeneratore.NomeGeneratore = .Marca & " " & .Nome
            istanzaGeneratore.Marca = .Marca
            istanzaGeneratore.Modello = .Nome
            istanzaGeneratore.Peso = .Peso
            istanzaGeneratore.Materiale = .Materiale
            istanzaGeneratore.Descrizione = .Descrizione

            ' The archive fuel code goes through Testo_Combustibile rather than being copied
            ' directly.
            istanzaGeneratore.Combustibile = Testo_Combustibile(.Combustibile)
            ' The design temperatures fall back through reference sets 1, 2 and 3, taking the
            ' first non-zero value. For example, supply 1 = 0 and supply 2 = 70 gives 70. Supply
            ' and return fall back independently, so they can come from different sets.
            istanzaGeneratore.TemperaturaMandataProgetto = .Tmandatariferimento1
            istanzaGeneratore.TemperaturaRitornoProgetto = .TritornoRiferimento1
            If istanzaGeneratore.TemperaturaMandataProgetto = 0 Then istanzaGeneratore.TemperaturaMandataProgetto = .Tmandatariferimento2
            If istanzaGeneratore.TemperaturaMandataProgetto = 0 Then istanzaGeneratore.TemperaturaMandataProgetto = .Tmandatariferimento3
            If istanzaGeneratore.TemperaturaRitornoProgetto = 0 Then istanzaGeneratore.TemperaturaRitornoProgetto = .TritornoRiferimento2
            If istanzaGeneratore.TemperaturaRitornoProgetto = 0 Then istanzaGeneratore.TemperaturaRitornoProgetto = .TritornoRiferimento3

            'SEMPLIFICATO
            'SEMPLIFICATO
            'SEMPLIFICATO
            If metodoCalcolo = clProgetto.METODO_DI_CALCOLO.Semplificato Then
                ' The modulating flag is True only for MULTISTADIO_MODULANTE; every other
                ' operating mode gives False.
                istanzaGeneratore.boolGeneratoreModulante = (.Funzionamento = E_FUNZIONAMENTO.MULTISTADIO_MODULANTE)
                ' Air-fluid units get types 4–6 from condensing type and staging, ignoring star
                ' classification. Condensing gives 6, single-stage gives 4, and anything else
                ' gives 5.
                If .Fluido = E_FLUIDO.ARIA Then
                    If .Tipo = E_TIPO_STD_COND.CONDENSAZIONE Then
                        istanzaGeneratore.cmbTipoGeneratore = 6
                    Else
                        If .Funzionamento = E_FUNZIONAMENTO.MONOSTADIO Then
                            istanzaGeneratore.cmbTipoGeneratore = 4
                        Else
                            istanzaGeneratore.cmbTipoGeneratore = 5
                        End If
                    End If
                Else
                    ' Water units are typed by star classification. Only one and two stars look at
                    ' the burner and set Bruciatore_Semp and chkGenUnaStella; three stars give
                    ' type 1 and four give type 3. An unlisted classification leaves all of these
                    ' unchanged.
                    Select Case .Classificazione
                        Case E_CLASSIFICAZIONE_GEN.STELLA_1
                            If .Bruciatore = E_BRUCIATORE.ATMOSFERICO Then
                                istanzaGeneratore.cmbTipoGeneratore = 0
                                istanzaGeneratore.Bruciatore_Semp = E_BRUCIATORE_CENED.ATMOSFERICO
                            Else
                                ' For one star, any burner that is not atmospheric is recorded as
                                ' PREMISCELATO.
                                istanzaGeneratore.cmbTipoGeneratore = 2
                                istanzaGeneratore.Bruciatore_Semp = E_BRUCIATORE_CENED.PREMISCELATO
                            End If
                            istanzaGeneratore.chkGenUnaStella = True
                        Case E_CLASSIFICAZIONE_GEN.STELLE_2
                            If .Bruciatore = E_BRUCIATORE.ATMOSFERICO Then
                                istanzaGeneratore.cmbTipoGeneratore = 0
                                istanzaGeneratore.Bruciatore_Semp = E_BRUCIATORE_CENED.ATMOSFERICO
                            Else
                                ' For two stars, the same non-atmospheric case is recorded as
                                ' ARIASOFFIATA instead.
                                istanzaGeneratore.cmbTipoGeneratore = 2
                                istanzaGeneratore.Bruciatore_Semp = E_BRUCIATORE_CENED.ARIASOFFIATA
                            End If
                            istanzaGeneratore.chkGenUnaStella = False
                        Case E_CLASSIFICAZIONE_GEN.STELLE_3
                            istanzaGeneratore.cmbTipoGeneratore = 1
                        Case E_CLASSIFICAZIONE_GEN.STELLE_4
                            istanzaGeneratore.cmbTipoGeneratore = 3
                    End Select
                End If
                ' Nominal power comes from Dati100 and minimum power from Dati30 for the chosen
                ' column; the W-suffixed fields get identical copies. Efficiencies are stored as
                ' percentages and divided by 100, so EtaMin_1 = 88 becomes 0.88.
                Select Case Caso
                    Case 1
                        istanzaGeneratore.Fi_gn_Pn_Semp = .Dati100.Potenza1
                        istanzaGeneratore.Fi_gn_Pn_SempMIN = .Dati30.PotenzaMinima1
                        istanzaGeneratore.Fi_gn_Pn_SempW = .Dati100.Potenza1
                        istanzaGeneratore.Fi_gn_Pn_SempMINW = .Dati30.PotenzaMinima1
                        istanzaGeneratore.Eta30_Semp = .Dati30.EtaMin_1 / 100
                        istanzaGeneratore.Eta100_Semp = .Dati100.Eta_1 / 100
                    Case 2
                        istanzaGeneratore.Fi_gn_Pn_Semp = .Dati100.Potenza2
                        istanzaGeneratore.Fi_gn_Pn_SempMIN = .Dati30.PotenzaMinima2
                        istanzaGeneratore.Fi_gn_Pn_SempW = .Dati100.Potenza2
                        istanzaGeneratore.Fi_gn_Pn_SempMINW = .Dati30.PotenzaMinima2
                        istanzaGeneratore.Eta30_Semp = .Dati30.EtaMin_2 / 100
                        istanzaGeneratore.Eta100_Semp = .Dati100.Eta_2 / 100
                    Case 3
                        istanzaGeneratore.Fi_gn_Pn_Semp = .Dati100.Potenza3
                        istanzaGeneratore.Fi_gn_Pn_SempMIN = .Dati30.PotenzaMinima3
                        istanzaGeneratore.Fi_gn_Pn_SempW = .Dati100.Potenza3
                        istanzaGeneratore.Fi_gn_Pn_SempMINW = .Dati30.PotenzaMinima3
                        istanzaGeneratore.Eta30_Semp = .Dati30.EtaMin_3 / 100
                        istanzaGeneratore.Eta100_Semp = .Dati100.Eta_3 / 100

                End Select


                ' With separate contributions, pump power goes to Wgn_Po_Semp and burner power to
                ' Waux_Pn_Semp. Otherwise the single total goes to Wgn_Po_Semp and the burner
                ' field is set to zero.
                If .Dati100.ContributiSeparati = True Then
                    istanzaGeneratore.Wgn_Po_Semp = .Dati100.WPompa
                    istanzaGeneratore.Waux_Pn_Semp = .Dati100.WBruciatore
                Else
                    istanzaGeneratore.Wgn_Po_Semp = .Dati100.WTot
                    istanzaGeneratore.Waux_Pn_Semp = 0
                End If

                ' Only INTERNO yields 0. Any other installation sets 1 and jumps past the
                ' assignment of 0 so it is not overwritten.
                Select Case .Installazione
                    Case = E_INSTALLAZIONE_GEN.INTERNO
                    Case Else
                        istanzaGeneratore.cmbInstallazioneGeneratore = 1
                        GoTo uscita
                End Select
                istanzaGeneratore.cmbInstallazioneGeneratore = 0
uscita:
                ' Operating mode sets both cmbF5 and the flame mode. A mode other than the two
                ' listed leaves both unchanged.
                Select Case .Funzionamento
                    Case E_FUNZIONAMENTO.MONOSTADIO
                        istanzaGeneratore.cmbF5 = 0
                        istanzaGeneratore.FunzionamentoFiamma = clGeneratore_Gas_CombustibileFossile.E_FUNZIONAMENTO_FIAMMA.GENERATORE_MONOSTADIO
                    Case E_FUNZIONAMENTO.MULTISTADIO_MODULANTE
                        istanzaGeneratore.cmbF5 = 1
                        istanzaGeneratore.FunzionamentoFiamma = clGeneratore_Gas_CombustibileFossile.E_FUNZIONAMENTO_FIAMMA.GENERATORE_MODULANTE
                End Select

                ' Both selectors are reset to 0 first, so the bands below always start from a
                ' known value.
                istanzaGeneratore.cmbF7 = 0
                istanzaGeneratore.cmbSaltoTermicoF7 = 0
                ' This uses the project return temperature passed in, not the archive's. The bands
                ' are ≤40 → 0, 40–50 → 1, 50–60 → 2, and above 60 → 3, each upper bound inclusive.
                ' For example, Trit = 55 gives 2.
                If Trit <= 40 Then
                    istanzaGeneratore.cmbF7 = 0
                Else
                    If Trit > 40 And Trit <= 50 Then
                        istanzaGeneratore.cmbF7 = 1
                    Else
                        If Trit > 50 And Trit <= 60 Then
                            istanzaGeneratore.cmbF7 = 2
                        Else
                            istanzaGeneratore.cmbF7 = 3
                        End If
                    End If

                End If
                ' The temperature gap is the archive nominal value minus the project return
                ' temperature. A gap ≤12 gives 0, 12–24 gives 1, and larger gives 2. For example,
                ' 75 − 55 = 20 gives 1. A negative gap also lands in 0.
                Dim DeltaT As Double = .TMaxScaricoFiumi_Nom - Trit

                If DeltaT <= 12 Then
                    istanzaGeneratore.cmbSaltoTermicoF7 = 0
                Else
                    If DeltaT > 12 And DeltaT <= 24 Then
                        istanzaGeneratore.cmbSaltoTermicoF7 = 1
                    Else
                        istanzaGeneratore.cmbSaltoTermicoF7 = 2
                    End If

                End If

            End If
            'analitico B2
            'analitico B2
            'analitico B2
            'analitico B2
            If metodoCalcolo = clProgetto.METODO_DI_CALCOLO.Analitico_B2 Then
                ' Condensing units split on fuel: the target class's METANO value gives type 2,
                ' correction 0.002 and part-load test temperature 30. Any other fuel gives type 3,
                ' 0.001 and 70. Condensing units are always set to modulating flame.
                If .Tipo = E_TIPO_STD_COND.CONDENSAZIONE Then
                    Select Case .Combustibile
                        Case clGeneratore_Gas_CombustibileFossile.E_COMBUSTIBILE_GN_TXT.METANO
                            istanzaGeneratore.cmbTipoGeneratore = 2
                            istanzaGeneratore.f_cor_Pn = 0.002
                            istanzaGeneratore.f_cor_Pint = 0.002
                            istanzaGeneratore.Teta_gn_test_Pint = 30
                        Case Else
                            istanzaGeneratore.cmbTipoGeneratore = 3
                            istanzaGeneratore.f_cor_Pn = 0.001
                            istanzaGeneratore.f_cor_Pint = 0.001
                            istanzaGeneratore.Teta_gn_test_Pint = 70
                    End Select
                    istanzaGeneratore.FunzionamentoFiamma = clGeneratore_Gas_CombustibileFossile.E_FUNZIONAMENTO_FIAMMA.GENERATORE_MODULANTE
                Else
                    ' Standard units get type 0, single-stage flame, corrections 0.0004 and
                    ' 0.0005, and part-load test temperature 50. A Tipo that is neither condensing
                    ' nor standard leaves all of these untouched.
                    If .Tipo = E_TIPO_STD_COND.STANDARD Then
                        istanzaGeneratore.cmbTipoGeneratore = 0
                        istanzaGeneratore.f_cor_Pn = 0.0004
                        istanzaGeneratore.FunzionamentoFiamma = clGeneratore_Gas_CombustibileFossile.E_FUNZIONAMENTO_FIAMMA.GENERATORE_MONOSTADIO
                        istanzaGeneratore.f_cor_Pint = 0.0005
                        istanzaGeneratore.Teta_gn_test_Pint = 50
                    End If
                End If
                ' Values pass through Format before assignment: two decimals for power and
                ' part-load efficiency, three for full-load efficiency. For example, Eta_1 = 92.6
                ' becomes 0.926 at full load, while a part-load 92.6 becomes 0.93.
                Select Case Caso
                    Case 1
                        istanzaGeneratore.Fi_gn_Pn = Format(.Dati100.Potenza1, "0.00")
                        istanzaGeneratore.Eta_gn_Pn = Format(.Dati100.Eta_1 / 100, "0.000")
                        ' Part-load power here comes from Dati30's Potenza column, whereas the
                        ' simplified block reads PotenzaMinima.
                        istanzaGeneratore.Fi_gn_Pint = Format(.Dati30.Potenza1, "0.00")
                        istanzaGeneratore.Eta_gn_Pint = Format(.Dati30.Eta_1 / 100, "0.00")
                    Case 2
                        istanzaGeneratore.Fi_gn_Pn = Format(.Dati100.Potenza2, "0.00")
                        istanzaGeneratore.Eta_gn_Pn = Format(.Dati100.Eta_2 / 100, "0.000")
                        istanzaGeneratore.Fi_gn_Pint = Format(.Dati30.Potenza2, "0.00")
                        istanzaGeneratore.Eta_gn_Pint = Format(.Dati30.Eta_2 / 100, "0.00")
                    Case 3
                        istanzaGeneratore.Fi_gn_Pn = Format(.Dati100.Potenza3, "0.00")
                        istanzaGeneratore.Eta_gn_Pn = Format(.Dati100.Eta_3 / 100, "0.000")
                        istanzaGeneratore.Fi_gn_Pint = Format(.Dati30.Potenza3, "0.00")
                        istanzaGeneratore.Eta_gn_Pint = Format(.Dati30.Eta_3 / 100, "0.00")
                End Select

                ' The full-load test temperature is fixed at 70 for every B2 unit type.
                istanzaGeneratore.Teta_gn_test_Pn = 70
                ' Full-load auxiliary power is burner plus pump when these are recorded
                ' separately, otherwise the stored total. For example, 40 + 60 gives "100.00".
                If .Dati100.ContributiSeparati = True Then
                    istanzaGeneratore.W_aux_Pn = Format(.Dati100.WBruciatore + .Dati100.WPompa, "0.00")
                Else
                    istanzaGeneratore.W_aux_Pn = Format(.Dati100.WTot, "0.00")
                End If
                ' Part-load auxiliary power follows the same rule using the Dati30 figures.
                If .Dati30.ContributiSeparati = True Then
                    istanzaGeneratore.W_aux_Pint = Format(.Dati30.WBruciatore + .Dati30.WPompa, "0.00")
                Else
                    istanzaGeneratore.W_aux_Pint = Format(.Dati30.WTot, "0.00")
                End If
                ' Only a forced-air burner clears the atmospheric choice; every other burner
                ' value, including unlisted ones, sets it.
                If .Bruciatore = E_BRUCIATORE.ARIASOFFIATA Then
                    istanzaGeneratore.RadioBruciatoreAtmosferico = False
                Else
                    istanzaGeneratore.RadioBruciatoreAtmosferico = True
                End If
                ' Mixed indoor/outdoor installation is treated as outdoor. The same mapping runs
                ' again after the method blocks, so the final value does not depend on this block.
                Select Case .Installazione
                    Case E_INSTALLAZIONE_GEN.INTERNO
                        istanzaGeneratore.cmbUbicazioneGeneratore = clGeneratore_Gas_CombustibileFossile.E_UBICAZIONE_GENERATORE.INTERNO
                    Case E_INSTALLAZIONE_GEN.ESTERNO
                        istanzaGeneratore.cmbUbicazioneGeneratore = clGeneratore_Gas_CombustibileFossile.E_UBICAZIONE_GENERATORE.ESTERNO
                    Case E_INSTALLAZIONE_GEN.CENTRALE
                        istanzaGeneratore.cmbUbicazioneGeneratore = clGeneratore_Gas_CombustibileFossile.E_UBICAZIONE_GENERATORE.CENTRALE_TECNOLOGICA
                    Case E_INSTALLAZIONE_GEN.INTERNO_ESTERNO
                        istanzaGeneratore.cmbUbicazioneGeneratore = clGeneratore_Gas_CombustibileFossile.E_UBICAZIONE_GENERATORE.ESTERNO
                End Select
                ' Standby loss and standby auxiliary power both come from the zero-load data set
                ' Dati0.
                istanzaGeneratore.Fi_gn_l_P0 = Format(.Dati0.PotenzaPersaStandBy, "0.00")
                istanzaGeneratore.W_aux_P0 = Format(.Dati0.WTot, "0.00")
            End If
            'analitico B3
            'analitico B3
            'analitico B3
            'analitico B3
            If metodoCalcolo = clProgetto.METODO_DI_CALCOLO.Analitico_B3 Then
                ' The B3 type combines condensing or standard with single-stage or modulating into
                ' 2, 3, 0 or 1. Any other combination leaves the type unchanged.
                If .Tipo = E_TIPO_STD_COND.CONDENSAZIONE Then
                    If .Funzionamento = E_FUNZIONAMENTO.MONOSTADIO Then
                        istanzaGeneratore.cmbTipoGeneratore = 2
                    Else
                        If .Funzionamento = E_FUNZIONAMENTO.MULTISTADIO_MODULANTE Then
                            istanzaGeneratore.cmbTipoGeneratore = 3
                        End If
                    End If
                Else
                    If .Tipo = E_TIPO_STD_COND.STANDARD Then
                        If .Funzionamento = E_FUNZIONAMENTO.MONOSTADIO Then
                            istanzaGeneratore.cmbTipoGeneratore = 0
                        Else
                            If .Funzionamento = E_FUNZIONAMENTO.MULTISTADIO_MODULANTE Then
                                istanzaGeneratore.cmbTipoGeneratore = 1
                            End If
                        End If
                    End If
                End If

                ' B3 uses the Portata columns rather than Potenza. The nominal and reference
                ' fields both receive the same Dati100 value.
                Select Case Caso
                    Case 1
                        istanzaGeneratore.B3_FiCn = Format(.Dati100.Portata1, "0.00")
                        istanzaGeneratore.B3_FiRef = Format(.Dati100.Portata1, "0.00")
                        istanzaGeneratore.B3_FiCnMin = Format(.Dati30.Portata1, "0.00")
                        istanzaGeneratore.B3_Eta30 = Format(.Dati30.Eta_1 / 100, "0.000")
                        istanzaGeneratore.B3_Eta100 = Format(.Dati100.Eta_1 / 100, "0.000")
                    Case 2
                        istanzaGeneratore.B3_FiCn = Format(.Dati100.Portata2, "0.00")
                        istanzaGeneratore.B3_FiRef = Format(.Dati100.Portata2, "0.00")
                        istanzaGeneratore.B3_FiCnMin = Format(.Dati30.Portata2, "0.00")
                        istanzaGeneratore.B3_Eta30 = Format(.Dati30.Eta_2 / 100, "0.000")
                        istanzaGeneratore.B3_Eta100 = Format(.Dati100.Eta_2 / 100, "0.000")
                    Case 3
                        istanzaGeneratore.B3_FiCn = Format(.Dati100.Portata3, "0.00")
                        istanzaGeneratore.B3_FiRef = Format(.Dati100.Portata3, "0.00")
                        istanzaGeneratore.B3_FiCnMin = Format(.Dati30.Portata3, "0.00")
                        istanzaGeneratore.B3_Eta30 = Format(.Dati30.Eta_3 / 100, "0.000")
                        istanzaGeneratore.B3_Eta100 = Format(.Dati100.Eta_3 / 100, "0.000")
                End Select

                ' B18 is 0 for atmospheric and 1 for forced-air burners; other burner values leave
                ' it unchanged.
                If .Bruciatore = E_BRUCIATORE.ATMOSFERICO Then
                    istanzaGeneratore.B3_B18 = 0
                Else
                    If .Bruciatore = E_BRUCIATORE.ARIASOFFIATA Then
                        istanzaGeneratore.B3_B18 = 1
                    End If
                End If

                ' Without separate contributions both fields are set to zero; the stored total is
                ' not carried into B3.
                If .Dati100.ContributiSeparati = True Then
                    istanzaGeneratore.B3_Wbr = Format(.Dati100.WBruciatore, "0.00")
                    istanzaGeneratore.B3_Waf = Format(.Dati100.WPompa, "0.00")
                Else
                    istanzaGeneratore.B3_Wbr = Format(0, "0.00")
                    istanzaGeneratore.B3_Waf = Format(0, "0.00")
                End If
                ' B3_WbrMin set here survives only when the fan type matches none of the cases
                ' that follow.
                If .Dati30.ContributiSeparati = True Then
                    istanzaGeneratore.B3_WbrMin = Format(.Dati30.WBruciatore, "0.00")
                Else
                    istanzaGeneratore.B3_WbrMin = Format(0, "0.00")
                End If
                ' For each listed fan type, B3_WbrMin is recomputed from the minimum flow just
                ' written to the target, times 2, 3, 4 or 20. For example, FiCnMin = 10 with a gas
                ' fan gives "30.00".
                Select Case .TipoVentilatore
                    Case E_TIPOVENTILATORE.NESSUN_VENTILATORE
                        istanzaGeneratore.B3_WbrMin = Format(istanzaGeneratore.B3_FiCnMin * 2, "0.00")
                    Case E_TIPOVENTILATORE.VENTILATORE_GAS
                        istanzaGeneratore.B3_WbrMin = Format(istanzaGeneratore.B3_FiCnMin * 3, "0.00")
                    Case E_TIPOVENTILATORE.VENTILATORE_GASOLIO
                        istanzaGeneratore.B3_WbrMin = Format(istanzaGeneratore.B3_FiCnMin * 4, "0.00")
                    Case E_TIPOVENTILATORE.VENTILATORE_OLIO_COMBUSTIBILE_CON
                        istanzaGeneratore.B3_WbrMin = Format(istanzaGeneratore.B3_FiCnMin * 20, "0.00")
                End Select
                ' The nominal and minimum temperature values are copied straight from the archive,
                ' rounded to two decimals.
                istanzaGeneratore.B3_DeltaTwfl = Format(.TMaxScaricoFiumi_Nom, "0.00")
                istanzaGeneratore.B3_O2FlDry = Format(.CO2gas_Nom, "0.00")
                istanzaGeneratore.B3_DeltaTwflMin = Format(.TMaxScaricoFiumi_Min, "0.00")
                ' Minimum O2 is 6 for air-gas modulation and 15 for gas-only modulation; any other
                ' modulation type leaves it unchanged.
                If .TipoModulazione = E_TIPO_MODULAZIONE.ARIA_GAS Then
                    istanzaGeneratore.B3_O2FlDryMin = 6
                Else
                    If .TipoModulazione = E_TIPO_MODULAZIONE.GAS Then
                        istanzaGeneratore.B3_O2FlDryMin = 15
                    End If
                End If

                ' B12 depends on fuel, type and burner. For methane: A → 0, B → 0 if atmospheric
                ' or 2 if forced-air, C → 1. For diesel or fuel oil: A → 0, B → 0 or 3, C → 3. Any
                ' other fuel gives 0.
                If .Combustibile = E_COMBUSTIBILE_GEN.METANO Then
                    Select Case .Tipologia
                        Case E_TIPOLOGIA_GEN.TIPOA
                            istanzaGeneratore.B3_B12 = 0
                        Case E_TIPOLOGIA_GEN.TIPOB
                            If .Bruciatore = E_BRUCIATORE.ATMOSFERICO Then
                                istanzaGeneratore.B3_B12 = 0
                            Else
                                If .Bruciatore = E_BRUCIATORE.ARIASOFFIATA Then
                                    istanzaGeneratore.B3_B12 = 2
                                End If
                            End If
                        Case E_TIPOLOGIA_GEN.TIPOC
                            istanzaGeneratore.B3_B12 = 1
                    End Select

                Else
                    If .Combustibile = E_COMBUSTIBILE_GEN.GASOLIO Or .Combustibile = E_COMBUSTIBILE_GEN.OLIOCOMBUSTIBILE Then
                        Select Case .Tipologia
                            Case E_TIPOLOGIA_GEN.TIPOA
                                istanzaGeneratore.B3_B12 = 0
                            Case E_TIPOLOGIA_GEN.TIPOB
                                If .Bruciatore = E_BRUCIATORE.ATMOSFERICO Then
                                    istanzaGeneratore.B3_B12 = 0
                                Else
                                    If .Bruciatore = E_BRUCIATORE.ARIASOFFIATA Then
                                        istanzaGeneratore.B3_B12 = 3
                                    End If
                                End If
                            Case E_TIPOLOGIA_GEN.TIPOC
                                istanzaGeneratore.B3_B12 = 3
                        End Select
                    Else
                        istanzaGeneratore.B3_B12 = 0
                    End If
                End If

                ' Chimney losses with the burner on come from Dati100 for nominal load and Dati30
                ' for minimum load.
                istanzaGeneratore.B3_PchOn = Format(.Dati100.PerditeCaminoON, "0.00")
                istanzaGeneratore.B3_PchOnMin = Format(.Dati30.PerditeCaminoON, "0.00")
                ' Floor-standing units are coded by lowercased material: acciaio → 1, alluminio →
                ' 0, and ghisa or anything else → 2. Wall-hung units get 0, and other positions
                ' leave B13 unchanged.
                If .Posizione = E_POSIZIONE_GEN.BASAMENTO Then
                    Select Case .Materiale.ToLower
                        Case "acciaio"
                            istanzaGeneratore.B3_B13 = 1
                        Case "alluminio"
                            istanzaGeneratore.B3_B13 = 0
                        Case "ghisa"
                            istanzaGeneratore.B3_B13 = 2
                        Case Else
                            istanzaGeneratore.B3_B13 = 2
                    End Select
                Else
                    If .Posizione = E_POSIZIONE_GEN.MURALE Then
                        istanzaGeneratore.B3_B13 = 0

                    End If
                End If
                ' B17 is 5 for atmospheric and 3 for forced-air burners; other burner values leave
                ' it unchanged.
                If .Bruciatore = E_BRUCIATORE.ATMOSFERICO Then
                    istanzaGeneratore.B3_B17 = 5
                Else
                    If .Bruciatore = E_BRUCIATORE.ARIASOFFIATA Then
                        istanzaGeneratore.B3_B17 = 3
                    End If
                End If
                ' The burner-off chimney loss comes from Dati0 and the envelope loss from Dati100,
                ' while B16 is always 0.
                istanzaGeneratore.B3_PchOff = Format(.Dati0.PerditeCaminoOFF, "0.00")
                istanzaGeneratore.B3_B16 = 0
                istanzaGeneratore.B3_PgnEnv = Format(.Dati100.PerditeMantello, "0.00")
                ' Plant room gives 2, and outdoor or mixed gives 3. Indoor units depend on type: A
                ' and C give 0, B gives 1. An unlisted type leaves B15 unchanged.
                Select Case .Installazione
                    Case E_INSTALLAZIONE_GEN.CENTRALE
                        istanzaGeneratore.B3_B15 = 2
                    Case E_INSTALLAZIONE_GEN.ESTERNO
                        istanzaGeneratore.B3_B15 = 3
                    Case E_INSTALLAZIONE_GEN.INTERNO
                        Select Case .Tipologia
                            Case E_TIPOLOGIA_GEN.TIPOA
                                istanzaGeneratore.B3_B15 = 0
                            Case E_TIPOLOGIA_GEN.TIPOB
                                istanzaGeneratore.B3_B15 = 1
                            Case E_TIPOLOGIA_GEN.TIPOC
                                istanzaGeneratore.B3_B15 = 0
                        End Select
                    Case E_INSTALLAZIONE_GEN.INTERNO_ESTERNO
                        istanzaGeneratore.B3_B15 = 3
                End Select
            End If


            ' From here on the code runs for every calculation method. Domestic hot water power
            ' always comes from DatiACS column 1, whatever Caso is.
            istanzaGeneratore.Fi_gn_PnW = .DatiACS.Potenza1
            istanzaGeneratore.Fi_gn_PintW = .DatiACS.PotenzaMinima1
            ' This sets the location field for every method. For B2 it repeats the earlier
            ' mapping; for the simplified method it comes in addition to
            ' cmbInstallazioneGeneratore.
            Select Case .Installazione
                Case E_INSTALLAZIONE_GEN.INTERNO
                    istanzaGeneratore.cmbUbicazioneGeneratore = clGeneratore_Gas_CombustibileFossile.E_UBICAZIONE_GENERATORE.INTERNO
                Case E_INSTALLAZIONE_GEN.ESTERNO
                    istanzaGeneratore.cmbUbicazioneGeneratore = clGeneratore_Gas_CombustibileFossile.E_UBICAZIONE_GENERATORE.ESTERNO
                Case E_INSTALLAZIONE_GEN.CENTRALE
                    istanzaGeneratore.cmbUbicazioneGeneratore = clGeneratore_Gas_CombustibileFossile.E_UBICAZIONE_GENERATORE.CENTRALE_TECNOLOGICA
                Case E_INSTALLAZIONE_GEN.INTERNO_ESTERNO
                    istanzaGeneratore.cmbUbicazioneGeneratore = clGeneratore_Gas_CombustibileFossile.E_UBICAZIONE_GENERATORE.ESTERNO
            End Select
            ' The simplified seasonal efficiency is reset to 0 on every import, while etaS is
            ' copied from the archive.
            istanzaGeneratore.EtaSen_Semp = 0
            istanzaGeneratore.etaS = .EtaS
            ' The mean test temperature averages the target's resolved design temperatures, not
            ' Tmand and Trit. For example, 70 and 50 give 60.
            istanzaGeneratore.TemperaturaMediaProva = (istanzaGeneratore.TemperaturaMandataProgetto + istanzaGeneratore.TemperaturaRitornoProgetto) / 2

        End With
        ' Err is read into a local before On Error GoTo 0, because that statement clears the Err
        ' object and would lose the error.
        Dim erroreImport As Exception = Nothing
        If Err.Number <> 0 Then erroreImport = Err.GetException()
        On Error GoTo 0
        If erroreImport IsNot Nothing Then Throw erroreImport
    End Sub


End Class
End Namespace
