' Fills a biomass-generator archive instance with the data of a stored generator record, which is
' loaded by its ID from the program database. The enum-coded traits of the record are turned into
' the combo indices, flags and formatted values that the instance expects. Exactly one of three
' branches runs, chosen by the calculation method: Semplificato, Analitico_B2 or Analitico_B3, and
' each branch writes its own group of fields. Inside a branch, Caso picks which of three test
' datasets (1, 2 or 3) is read. Some fields are then written after the branch for every method.
' The instance is changed in place and nothing is returned.
#Region "Imports"

Imports System
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti
Imports RensaTra
Imports devDept
Imports devDept.Graphics
Imports Microsoft.VisualBasic


#End Region 'Imports

Namespace Elementi

	Partial Public Class Generatore
		Inherits Base
		Implements IXmlSerializable, ICloneable

#Region "ImportaDaArchivio_Biomassa"
		''' <summary>
		''' Writes into istanzaGeneratore and never replaces it. A Caso outside 1 to 3 matches no
		''' Case, so the fields that depend on Caso keep the values the instance already had.
		''' </summary>
		Shared Sub ImportaDaArchivio_Biomassa(istanzaGeneratore As TERMOLOG.Archivi.clGeneratore_Biomassa, IDGeneratore As String, metodoCalcolo As clProgetto.METODO_DI_CALCOLO, Tmand As Single, Trit As Single, Optional Caso As Integer = 1)


			' Any statement that raises an error is skipped and execution goes on with the next
			' one. If the lookup fails, Gn keeps its default values and the instance is still
			' filled from them. A single failing assignment leaves only that one field unchanged.
			On Error Resume Next


			Dim Gn As New Generatore


			' Must run before the With block reads Gn, because every value copied below comes from
			' the record that this call loads.
			Gn.RetrieveFromId(Strumenti.Programma.Nome_db, IDGeneratore)


			With Gn


				' The display name is brand and model joined by one space, and Modello takes the
				' record's Nome.
				istanzaGeneratore.NomeGeneratore = .Marca & " " & .Nome
				istanzaGeneratore.Marca = .Marca
				istanzaGeneratore.Modello = .Nome
				istanzaGeneratore.Peso = .Peso
				istanzaGeneratore.Materiale = .Materiale
				istanzaGeneratore.Descrizione = .Descrizione
				istanzaGeneratore.Combustibile = Testo_Combustibile(.Combustibile)
				istanzaGeneratore.TemperaturaMandataProgetto = .Tmandatariferimento1
				istanzaGeneratore.TemperaturaRitornoProgetto = .TritornoRiferimento1

				' Each design temperature falls back to reference 2, then to reference 3, while it
				' is still zero. For example, Tmandata references 0, 70, 80 give 70. If all three
				' are zero, the result stays 0.
				If istanzaGeneratore.TemperaturaMandataProgetto = 0 Then
					istanzaGeneratore.TemperaturaMandataProgetto = .Tmandatariferimento2
				End If

				If istanzaGeneratore.TemperaturaMandataProgetto = 0 Then
					istanzaGeneratore.TemperaturaMandataProgetto = .Tmandatariferimento3
				End If

				If istanzaGeneratore.TemperaturaRitornoProgetto = 0 Then
					istanzaGeneratore.TemperaturaRitornoProgetto = .TritornoRiferimento2
				End If

				If istanzaGeneratore.TemperaturaRitornoProgetto = 0 Then
					istanzaGeneratore.TemperaturaRitornoProgetto = .TritornoRiferimento3
				End If


				' A method that matches none of the three cases skips this whole block and gets
				' only the common assignments after it.
				Select Case metodoCalcolo

					Case clProgetto.METODO_DI_CALCOLO.Semplificato

						' True only for MULTISTADIO_MODULANTE; every other operating mode gives
						' False.
						istanzaGeneratore.boolGeneratoreModulante = (.Funzionamento = E_FUNZIONAMENTO.MULTISTADIO_MODULANTE)

						' For air-fluid units, condensing gives index 6 and anything else gives 4,
						' whatever Funzionamento is.
						If .Fluido = E_FLUIDO.ARIA Then

							If .Tipo = E_TIPO_STD_COND.CONDENSAZIONE Then

								istanzaGeneratore.cmbTipoGeneratore = 6

							ElseIf .Funzionamento = E_FUNZIONAMENTO.MONOSTADIO Then

								istanzaGeneratore.cmbTipoGeneratore = 4

							Else

								istanzaGeneratore.cmbTipoGeneratore = 4

							End If

						Else

							' One and two stars share one mapping: an atmospheric burner gives 0
							' and any other burner gives 2. A classification not listed leaves
							' cmbTipoGeneratore unchanged.
							Select Case .Classificazione
								Case E_CLASSIFICAZIONE_GEN.STELLA_1
									If .Bruciatore = E_BRUCIATORE.ATMOSFERICO Then
										istanzaGeneratore.cmbTipoGeneratore = 0
									Else
										istanzaGeneratore.cmbTipoGeneratore = 2
									End If

								Case E_CLASSIFICAZIONE_GEN.STELLE_2
									If .Bruciatore = E_BRUCIATORE.ATMOSFERICO Then
										istanzaGeneratore.cmbTipoGeneratore = 0
									Else
										istanzaGeneratore.cmbTipoGeneratore = 2
									End If

								Case E_CLASSIFICAZIONE_GEN.STELLE_3
									istanzaGeneratore.cmbTipoGeneratore = 1

								Case E_CLASSIFICAZIONE_GEN.STELLE_4
									istanzaGeneratore.cmbTipoGeneratore = 3
							End Select
						End If

						' Nominal power comes from Dati100, while minimum and intermediate power
						' come from Dati30, all using the same test column.
						Select Case Caso
							Case 1

								istanzaGeneratore.Fi_gn_Pn_Semp = .Dati100.Potenza1
								istanzaGeneratore.Fi_gn_Pn_SempMIN = .Dati30.Potenza1
								istanzaGeneratore.Fi_gn_Pn_SempW = .Dati100.Potenza1
								istanzaGeneratore.Fi_gn_Pn_SempMINW = .Dati30.Potenza1
								istanzaGeneratore.Fi_gn_Pint_Semp = .Dati30.Potenza1
								istanzaGeneratore.Fi_gn_Pint_SempW = .Dati30.Potenza1

							Case 2

								istanzaGeneratore.Fi_gn_Pn_Semp = .Dati100.Potenza2
								istanzaGeneratore.Fi_gn_Pn_SempMIN = .Dati30.Potenza2
								istanzaGeneratore.Fi_gn_Pn_SempW = .Dati100.Potenza2
								istanzaGeneratore.Fi_gn_Pn_SempMINW = .Dati30.Potenza2
								istanzaGeneratore.Fi_gn_Pint_Semp = .Dati30.Potenza2
								istanzaGeneratore.Fi_gn_Pint_SempW = .Dati30.Potenza2

							Case 3

								istanzaGeneratore.Fi_gn_Pn_Semp = .Dati100.Potenza3
								istanzaGeneratore.Fi_gn_Pn_SempMIN = .Dati30.Potenza3
								istanzaGeneratore.Fi_gn_Pn_SempW = .Dati100.Potenza3
								istanzaGeneratore.Fi_gn_Pn_SempMINW = .Dati30.Potenza3
								istanzaGeneratore.Fi_gn_Pint_Semp = .Dati30.Potenza3
								istanzaGeneratore.Fi_gn_Pint_SempW = .Dati30.Potenza3


						End Select

						' The zero fallbacks run in order. MINW is derived from SempW after
						' SempW's own fallback. Example: Pn 24 with every other value zero gives
						' MIN 7.2, SempW 24, MINW 7.2 and Pint 24.
						If istanzaGeneratore.Fi_gn_Pn_SempMIN = 0 Then
							istanzaGeneratore.Fi_gn_Pn_SempMIN = istanzaGeneratore.Fi_gn_Pn_Semp * 0.3
						End If

						If istanzaGeneratore.Fi_gn_Pn_SempW = 0 Then
							istanzaGeneratore.Fi_gn_Pn_SempW = istanzaGeneratore.Fi_gn_Pn_Semp
						End If

						If istanzaGeneratore.Fi_gn_Pn_SempMINW = 0 Then
							istanzaGeneratore.Fi_gn_Pn_SempMINW = istanzaGeneratore.Fi_gn_Pn_SempW * 0.3
						End If

						If istanzaGeneratore.Fi_gn_Pint_Semp = 0 Then
							istanzaGeneratore.Fi_gn_Pint_Semp = istanzaGeneratore.Fi_gn_Pn_Semp
						End If

						' The declared base value always takes test 1 efficiency, whatever Caso
						' is.
						istanzaGeneratore.boolValoreBaseDichiarato_Semp = True
						istanzaGeneratore.ValoreBase_Semp = .Dati100.Eta_1

						' Auxiliary power is burner plus pump when the record keeps them separate,
						' otherwise the stored total. Load points 30 and 0 below follow the same
						' pattern.
						If .Dati100.ContributiSeparati Then
							istanzaGeneratore.Waux_Pn_Semp = .Dati100.WBruciatore + .Dati100.WPompa
						Else
							istanzaGeneratore.Waux_Pn_Semp = .Dati100.WTot
						End If

						If .Dati30.ContributiSeparati Then
							istanzaGeneratore.Waux_Pint_Semp = .Dati30.WBruciatore + .Dati30.WPompa
						Else
							istanzaGeneratore.Waux_Pint_Semp = .Dati30.WTot
						End If

						If .Dati0.ContributiSeparati Then
							istanzaGeneratore.Waux_P0_Semp = .Dati0.WBruciatore + .Dati0.WPompa
						Else
							istanzaGeneratore.Waux_P0_Semp = .Dati0.WTot
						End If

						' Only INTERNO gives 1; every other installation gives 0.
						Select Case .Installazione
							Case E_INSTALLAZIONE_GEN.INTERNO

								istanzaGeneratore.cmbInstallazioneGeneratore = 1

							Case Else

								istanzaGeneratore.cmbInstallazioneGeneratore = 0

						End Select

						' Operating modes other than these two leave cmbF5 unchanged.
						Select Case .Funzionamento

							Case E_FUNZIONAMENTO.MONOSTADIO

								istanzaGeneratore.cmbF5 = 0

							Case E_FUNZIONAMENTO.MULTISTADIO_MODULANTE

								istanzaGeneratore.cmbF5 = 1
						End Select

						' cmbF7 is a band index of the return temperature Trit. Up to 40 gives 0,
						' above 40 up to 50 gives 1, above 50 up to 60 gives 2, and anything
						' higher gives 3. For example, 45 gives 1, 60 gives 2 and 61 gives 3.
						istanzaGeneratore.cmbF7 = 0
						If Trit <= 40 Then
							istanzaGeneratore.cmbF7 = 0
						ElseIf Trit > 40 And Trit <= 50 Then
							istanzaGeneratore.cmbF7 = 1
						ElseIf Trit > 50 And Trit <= 60 Then
							istanzaGeneratore.cmbF7 = 2
						Else
							istanzaGeneratore.cmbF7 = 3
						End If

					Case clProgetto.METODO_DI_CALCOLO.Analitico_B2

						' A condensing methane unit gives 2, any other condensing fuel gives 3,
						' and standard gives 0. Any other Tipo leaves the index unchanged.
						If .Tipo = E_TIPO_STD_COND.CONDENSAZIONE Then

							If .Combustibile = E_COMBUSTIBILE_GEN.METANO Then
								istanzaGeneratore.cmbTipoGeneratore = 2
							Else
								istanzaGeneratore.cmbTipoGeneratore = 3
							End If

						ElseIf .Tipo = E_TIPO_STD_COND.STANDARD Then

							istanzaGeneratore.cmbTipoGeneratore = 0

						End If

						' Format returns strings. Efficiencies are stored as percentages and
						' divided by 100, so 92.5 becomes "0.925" at nominal load.
						' Intermediate-load efficiency keeps two decimals, so 91.7 becomes "0.92".
						Select Case Caso

							Case 1

								istanzaGeneratore.Fi_gn_Pn = Format(.Dati100.Potenza1, "0.00")
								istanzaGeneratore.Eta_gn_Pn = Format(.Dati100.Eta_1 / 100, "0.000")
								istanzaGeneratore.Teta_gn_test_Pn = Format(.TmediaProva1, "0.0")
								istanzaGeneratore.Fi_gn_Pint = Format(.Dati30.Potenza1, "0.00")
								istanzaGeneratore.Eta_gn_Pint = Format(.Dati30.Eta_1 / 100, "0.00")

							Case 2

								istanzaGeneratore.Fi_gn_Pn = Format(.Dati100.Potenza2, "0.00")
								istanzaGeneratore.Eta_gn_Pn = Format(.Dati100.Eta_2 / 100, "0.000")
								istanzaGeneratore.Teta_gn_test_Pn = Format(.TmediaProva2, "0.0")
								istanzaGeneratore.Fi_gn_Pint = Format(.Dati30.Potenza2, "0.00")
								istanzaGeneratore.Eta_gn_Pint = Format(.Dati30.Eta_2 / 100, "0.00")

							Case 3

								istanzaGeneratore.Fi_gn_Pn = Format(.Dati100.Potenza3, "0.00")
								istanzaGeneratore.Eta_gn_Pn = Format(.Dati100.Eta_3 / 100, "0.000")
								istanzaGeneratore.Teta_gn_test_Pn = Format(.TmediaProva3, "0.0")
								istanzaGeneratore.Fi_gn_Pint = Format(.Dati30.Potenza3, "0.00")
								istanzaGeneratore.Eta_gn_Pint = Format(.Dati30.Eta_3 / 100, "0.00")

						End Select

						If .Dati100.ContributiSeparati Then
							istanzaGeneratore.W_aux_Pn = Format(.Dati100.WBruciatore + .Dati100.WPompa, "0.00")
						Else
							istanzaGeneratore.W_aux_Pn = Format(.Dati100.WTot, "0.00")
						End If

						If .Dati30.ContributiSeparati Then
							istanzaGeneratore.W_aux_Pint = Format(.Dati30.WBruciatore + .Dati30.WPompa, "0.00")
						Else
							istanzaGeneratore.W_aux_Pint = Format(.Dati30.WTot, "0.00")
						End If

						' Every burner type except ARIASOFFIATA is treated as atmospheric.
						If .Bruciatore = E_BRUCIATORE.ARIASOFFIATA Then
							istanzaGeneratore.RadioBruciatoreAtmosferico = False
						Else
							istanzaGeneratore.RadioBruciatoreAtmosferico = True
						End If

						' ESTERNO and INTERNO_ESTERNO both give 0. The same mapping is applied
						' again after the method branch for every method.
						Select Case .Installazione

							Case E_INSTALLAZIONE_GEN.INTERNO

								istanzaGeneratore.cmbUbicazioneGeneratore = 2

							Case E_INSTALLAZIONE_GEN.ESTERNO

								istanzaGeneratore.cmbUbicazioneGeneratore = 0

							Case E_INSTALLAZIONE_GEN.CENTRALE

								istanzaGeneratore.cmbUbicazioneGeneratore = 1

							Case E_INSTALLAZIONE_GEN.INTERNO_ESTERNO

								istanzaGeneratore.cmbUbicazioneGeneratore = 0

						End Select


						' Standby auxiliary power always uses WTot, even when Dati0 keeps separate
						' contributions.
						istanzaGeneratore.Fi_gn_l_P0 = Format(.Dati0.PotenzaPersaStandBy, "0.00")
						istanzaGeneratore.W_aux_P0 = Format(.Dati0.WTot, "0.00")

					Case clProgetto.METODO_DI_CALCOLO.Analitico_B3

						' Condensing gives 2 or 3 and standard gives 0 or 1, by single stage or
						' modulating. Any other Tipo or operating mode leaves the index unchanged.
						If .Tipo = E_TIPO_STD_COND.CONDENSAZIONE Then

							If .Funzionamento = E_FUNZIONAMENTO.MONOSTADIO Then
								istanzaGeneratore.cmbTipoGeneratore = 2
							ElseIf .Funzionamento = E_FUNZIONAMENTO.MULTISTADIO_MODULANTE Then
								istanzaGeneratore.cmbTipoGeneratore = 3
							End If

						ElseIf .Tipo = E_TIPO_STD_COND.STANDARD Then

							If .Funzionamento = E_FUNZIONAMENTO.MONOSTADIO Then
								istanzaGeneratore.cmbTipoGeneratore = 0
							ElseIf .Funzionamento = E_FUNZIONAMENTO.MULTISTADIO_MODULANTE Then
								istanzaGeneratore.cmbTipoGeneratore = 1
							End If

						End If

						' The reference flow is set equal to the nominal flow from the same
						' dataset.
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

						' Other burner types leave B3_B18 unchanged.
						If .Bruciatore = E_BRUCIATORE.ATMOSFERICO Then
							istanzaGeneratore.B3_B18 = 0
						ElseIf .Bruciatore = E_BRUCIATORE.ARIASOFFIATA Then
							istanzaGeneratore.B3_B18 = 1
						End If

						' Without separate contributions, burner and pump power are written as
						' "0.00"; the stored total is not used here.
						If .Dati100.ContributiSeparati Then
							istanzaGeneratore.B3_Wbr = Format(.Dati100.WBruciatore, "0.00")
							istanzaGeneratore.B3_Waf = Format(.Dati100.WPompa, "0.00")
						Else
							istanzaGeneratore.B3_Wbr = Format(0, "0.00")
							istanzaGeneratore.B3_Waf = Format(0, "0.00")
						End If

						If .Dati30.ContributiSeparati Then
							istanzaGeneratore.B3_WbrMin = Format(.Dati30.WBruciatore, "0.00")
						Else
							istanzaGeneratore.B3_WbrMin = Format(0, "0.00")
						End If

						' The formatted minimum flow string is read back as a Double. The fan type
						' then replaces B3_WbrMin with a multiple of it. For example, "5.00" with
						' VENTILATORE_GAS gives "15.00". A fan type not listed keeps the value set
						' from Dati30 just above.
						Dim Portata_di_riferimento_al_minimo As Double = istanzaGeneratore.B3_FiCnMin

						Select Case .TipoVentilatore

							Case E_TIPOVENTILATORE.NESSUN_VENTILATORE

								istanzaGeneratore.B3_WbrMin = Format(Portata_di_riferimento_al_minimo * 2, "0.00")

							Case E_TIPOVENTILATORE.VENTILATORE_GAS

								istanzaGeneratore.B3_WbrMin = Format(Portata_di_riferimento_al_minimo * 3, "0.00")

							Case E_TIPOVENTILATORE.VENTILATORE_GASOLIO

								istanzaGeneratore.B3_WbrMin = Format(Portata_di_riferimento_al_minimo * 4, "0.00")

							Case E_TIPOVENTILATORE.VENTILATORE_OLIO_COMBUSTIBILE_CON

								istanzaGeneratore.B3_WbrMin = Format(Portata_di_riferimento_al_minimo * 20, "0.00")

						End Select

						' Nominal and minimum values come from separate record fields.
						istanzaGeneratore.B3_DeltaTwfl = Format(.TMaxScaricoFiumi_Nom, "0.00")
						istanzaGeneratore.B3_O2FlDry = Format(.CO2gas_Nom, "0.00")
						istanzaGeneratore.B3_DeltaTwflMin = Format(.TMaxScaricoFiumi_Min, "0.00")

						' Modulation types other than these two leave B3_O2FlDryMin unchanged.
						If .TipoModulazione = E_TIPO_MODULAZIONE.ARIA_GAS Then
							istanzaGeneratore.B3_O2FlDryMin = 6
						ElseIf .TipoModulazione = E_TIPO_MODULAZIONE.GAS Then
							istanzaGeneratore.B3_O2FlDryMin = 15
						End If

						' B3_B12 depends on fuel, type and burner. Methane type C gives 1 and
						' blown-air type B gives 2. For diesel or fuel oil, type C or blown-air
						' type B gives 3. Every other fuel gives 0.
						If .Combustibile = E_COMBUSTIBILE_GEN.METANO Then

							Select Case .Tipologia
								Case E_TIPOLOGIA_GEN.TIPOA
									istanzaGeneratore.B3_B12 = 0
								Case E_TIPOLOGIA_GEN.TIPOB
									If .Bruciatore = E_BRUCIATORE.ATMOSFERICO Then
										istanzaGeneratore.B3_B12 = 0
									ElseIf .Bruciatore = E_BRUCIATORE.ARIASOFFIATA Then
										istanzaGeneratore.B3_B12 = 2
									End If
								Case E_TIPOLOGIA_GEN.TIPOC
									istanzaGeneratore.B3_B12 = 1
							End Select

						ElseIf .Combustibile = E_COMBUSTIBILE_GEN.GASOLIO Or .Combustibile = E_COMBUSTIBILE_GEN.OLIOCOMBUSTIBILE Then

							Select Case .Tipologia
								Case E_TIPOLOGIA_GEN.TIPOA
									istanzaGeneratore.B3_B12 = 0
								Case E_TIPOLOGIA_GEN.TIPOB
									If .Bruciatore = E_BRUCIATORE.ATMOSFERICO Then
										istanzaGeneratore.B3_B12 = 0
									ElseIf .Bruciatore = E_BRUCIATORE.ARIASOFFIATA Then
										istanzaGeneratore.B3_B12 = 3
									End If
								Case E_TIPOLOGIA_GEN.TIPOC
									istanzaGeneratore.B3_B12 = 3
							End Select
						Else
							istanzaGeneratore.B3_B12 = 0
						End If

						istanzaGeneratore.B3_PchOn = Format(.Dati100.PerditeCaminoON, "0.00")
						istanzaGeneratore.B3_PchOnMin = Format(.Dati30.PerditeCaminoON, "0.00")

						' On a base mounting, the material name is matched without regard to case,
						' and an unknown name gives 2. Wall-mounted gives 0. Any other position
						' leaves B3_B13 unchanged.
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

						ElseIf .Posizione = E_POSIZIONE_GEN.MURALE Then
							istanzaGeneratore.B3_B13 = 0
						End If

						' Burner types other than these two leave B3_B17 unchanged.
						If .Bruciatore = E_BRUCIATORE.ATMOSFERICO Then
							istanzaGeneratore.B3_B17 = 5
						ElseIf .Bruciatore = E_BRUCIATORE.ARIASOFFIATA Then
							istanzaGeneratore.B3_B17 = 3
						End If

						istanzaGeneratore.B3_PchOff = Format(.Dati0.PerditeCaminoOFF, "0.00")
						' B3_B16 is always set to 0 for imported records.
						istanzaGeneratore.B3_B16 = 0
						istanzaGeneratore.B3_PgnEnv = Format(.Dati100.PerditeMantello, "0.00")

						' For indoor units, B3_B15 also depends on type: A or C give 0 and B gives
						' 1.
						Select Case .Installazione
							Case E_INSTALLAZIONE_GEN.CENTRALE
								istanzaGeneratore.B3_B15 = 2
							Case E_INSTALLAZIONE_GEN.ESTERNO
								istanzaGeneratore.B3_B15 = 3
							Case E_INSTALLAZIONE_GEN.INTERNO
								Select Case .Tipologia
									Case E_TIPOLOGIA_GEN.TIPOA, E_TIPOLOGIA_GEN.TIPOC
										istanzaGeneratore.B3_B15 = 0
									Case E_TIPOLOGIA_GEN.TIPOB
										istanzaGeneratore.B3_B15 = 1
								End Select
							Case E_INSTALLAZIONE_GEN.INTERNO_ESTERNO
								istanzaGeneratore.B3_B15 = 3

						End Select

				End Select

				' These lines run for every method after the Select. Outside B2 they set the power,
				' efficiency and test-temperature fields with test case 1 data, whatever Caso is.
				If metodoCalcolo <> clProgetto.METODO_DI_CALCOLO.Analitico_B2 Then istanzaGeneratore.Fi_gn_Pn = .Dati100.Potenza1
				If metodoCalcolo <> clProgetto.METODO_DI_CALCOLO.Analitico_B2 Then istanzaGeneratore.Eta_gn_Pn = .Dati100.Eta_1 / 100
				If metodoCalcolo <> clProgetto.METODO_DI_CALCOLO.Analitico_B2 Then istanzaGeneratore.Teta_gn_test_Pn = .TmediaProva1
				' These assignments run for every method, B2 included. Hot-water power comes from
				' DatiACS test 1, and f_cor_Pn is reset to 0.
				istanzaGeneratore.Fi_gn_PnW = .DatiACS.Potenza1
				istanzaGeneratore.f_cor_Pn = 0
				If metodoCalcolo <> clProgetto.METODO_DI_CALCOLO.Analitico_B2 Then istanzaGeneratore.Fi_gn_Pint = .Dati30.Potenza1
				istanzaGeneratore.Fi_gn_PintW = .DatiACS.PotenzaMinima1
				If metodoCalcolo <> clProgetto.METODO_DI_CALCOLO.Analitico_B2 Then istanzaGeneratore.Eta_gn_Pint = .Dati30.Eta_1 / 100

				' This runs for every method and overwrites any location index that a branch set
				' earlier.
				Select Case .Installazione
					Case E_INSTALLAZIONE_GEN.INTERNO
						istanzaGeneratore.cmbUbicazioneGeneratore = 2
					Case E_INSTALLAZIONE_GEN.ESTERNO
						istanzaGeneratore.cmbUbicazioneGeneratore = 0
					Case E_INSTALLAZIONE_GEN.CENTRALE
						istanzaGeneratore.cmbUbicazioneGeneratore = 1
					Case E_INSTALLAZIONE_GEN.INTERNO_ESTERNO
						istanzaGeneratore.cmbUbicazioneGeneratore = 0

				End Select

			End With


		End Sub
#End Region

	End Class 'Generatore

End Namespace 'TERMOLOG.Archivi.Elementi
