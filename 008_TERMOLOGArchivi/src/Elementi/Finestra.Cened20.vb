' Converts a window's stored choices into the integer codes used for CENED20 export, and computes
' how movable solar shading reduces solar gains. The conversion functions read the glass, frame,
' spacer, closure and shading fields of the partial class. They map zero-based combo indexes to
' one-based codes, falling back to 1 or -1 when nothing matches. Shading details come from the
' semicolon-separated testoSchermatureMobili, at positions 0–3, 11 and 12. In the solar section,
' Calcola_fb gives the beam fraction; ApportiSolari uses it to blend the stored beam and diffuse
' shaded factors and divides the result by the unshaded glass g. The two Calcola_ggl_sh subs
' return their beam and diffuse factors through ByRef arguments.
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization
Imports System.Security.Cryptography
Imports LOGICAL.ArchivioBase
Imports LOGICAL.ArchivioBase.cAmbiente
Imports LOGICAL.Strumenti
Imports LOGICAL.Strumenti.cLog
Imports LOGICAL.Archivio
Imports RensaTra.Libreria
Imports TERMOLOG.Archivi.Chiudi.Clima
Imports TERMOLOG.Computi

Namespace Elementi
	Partial Public Class Finestra
		Inherits Base
		Implements IXmlSerializable
		Implements ICloneable

#Region "Conversione per CENED20"

		''' <summary>
		''' Returns 2 when the chosen glass type is double or triple glazing with low-emissivity
		''' coating, otherwise 1; primo picks the first or second coefficient set.
		''' </summary>
		Public Function CENED20_TipoTrattamento(ByVal primo As Boolean) As Integer
			If primo Then
				Return IIf(primoCoeffTrasmSolare.indexTipoVetro = E_TIPO_VETRO.DOPPIO_VETRO_CON_RIVESTIMENTO_BASSO_EMISSIVO Or primoCoeffTrasmSolare.indexTipoVetro = E_TIPO_VETRO.TRIPLO_VETRO_CON_DOPPIO_RIVESTIMENTO_BASSO_EMISSIVO, 2, 1)
			Else
				Return IIf(secondoCoeffTrasmSolare.indexTipoVetro = E_TIPO_VETRO.DOPPIO_VETRO_CON_RIVESTIMENTO_BASSO_EMISSIVO Or secondoCoeffTrasmSolare.indexTipoVetro = E_TIPO_VETRO.TRIPLO_VETRO_CON_DOPPIO_RIVESTIMENTO_BASSO_EMISSIVO, 2, 1)
			End If
		End Function
		''' <summary>
		''' Untreated cavities give 1. Otherwise the emissivity index maps in reverse, so the lowest
		''' rs band gives the highest code; for example index 1 gives 4 and index 3 gives 2. Any
		''' other index gives 1.
		''' </summary>
		Public Function CENED20_TipoTrattamentoIntercapedine() As Integer
			If RadioNonTrattate Then
				Return 1
			Else
				Select Case cmbEmissivitaRs
					Case 0 ' <div uid=""rs""> 0,05 < rs >= 0,03</div>
						Return 5
					Case 1 ' <div uid=""rs""> 0,068 < rs >= 0,05</div>
						Return 4
					Case 2 ' <div uid=""rs""> 0,25 < rs >= 0,068</div>
						Return 3
					Case 3 ' <div uid=""rs""> 0,887 < rs >= 0,25</div>
						Return 2
					Case Else
						Return 1

				End Select
			End If
		End Function
		''' <summary>
		''' Each cavity-thickness index maps to index + 1, so 0..4 gives 1..5; out-of-range indexes
		''' fall back to 1, the same as the thinnest band.
		''' </summary>
		Public Function CENED20_TipoSpessoreIntercapedine() As Integer
			Select Case cmbSpessoreIntercapedine
				Case 0 ' <div uid=""d""> d < 6</div>
					Return 1
				Case 1 ' <div uid=""d""> 6 <= d < 10</div>
					Return 2
				Case 2 ' <div uid=""d""> 10 <= d < 15</div>
					Return 3
				Case 3 ' <div uid=""d""> 15 <= d < 20</div>
					Return 4
				Case 4 ' <div uid=""d""> d >=20 </div>
					Return 5
				Case Else
					Return 1
			End Select
		End Function
		''' <summary>
		''' A metal spacer gives 1; every other spacer kind gives 2.
		''' </summary>
		Public Function CENED20_TipoDistanziatore(ByVal primo As Boolean) As Integer
			If primo Then
				Return IIf(primoVetro.indexDistanziatore = E_DISTANZIATORE.METALLO, 1, 2)
			Else
				Return IIf(secondoVetro.indexDistanziatore = E_DISTANZIATORE.METALLO, 1, 2)
			End If
		End Function
		''' <summary>
		''' Reads the fourth field and maps 0..4 to 1..5. There is no On Error here, so a text with
		''' fewer than four fields, or a non-numeric field, raises an exception to the caller.
		''' </summary>
		Public Function CENED20_TipoPosizioneSchermoSolare() As Integer
			Dim s = testoSchermatureMobili.Split(";")
			Select Case CInt(s(3))
				Case 0
					Return 1
				Case 1
					Return 2
				Case 2
					Return 3
				Case 3
					Return 4
				Case 4
					Return 5
				Case Else
					Return 1
			End Select
		End Function
		''' <summary>
		''' Colour sits in the twelfth field (index 11); shorter texts give 1, and 0..3 map to 1..4.
		''' </summary>
		Public Function CENED20_TipoColoreSchermoSolare() As Integer
			On Error Resume Next

			Dim s = testoSchermatureMobili.Split(";")
			If s.Length < 12 Then
				Return 1
			Else
				Select Case CInt(s(11))
					Case 0
						Return 1
					Case 1
						Return 2
					Case 2
						Return 3
					Case 3
						Return 4
					Case Else
						Return 1
				End Select
			End If
		End Function
		''' <summary>
		''' Transparency sits in the thirteenth field (index 12); shorter texts give 1, and 0..2 map
		''' to 1..3.
		''' </summary>
		Public Function CENED20_TipoTrasparenzaSchermoSolare() As Integer
			On Error Resume Next

			Dim s = testoSchermatureMobili.Split(";")
			If s.Length < 13 Then
				Return 1
			Else
				Select Case CInt(s(12))
					Case 0
						Return 1
					Case 1
						Return 2
					Case 2
						Return 3
					Case Else
						Return 1
				End Select
			End If

		End Function
		''' <summary>
		''' Combines the first three fields into one code. Within each family, code = base + 3·s(1)
		''' + s(2). Family s(0)=1 has base 1, s(0)=2 has base 7 and s(0)=0 has base 15. For example
		''' 2;1;1 gives 7 + 3 + 1 = 11. Family 3 uses only s(1) and gives 13 or 14. A combination
		''' not listed reaches End Function without a Return and so yields the Integer default 0; an
		''' empty text gives 1.
		''' </summary>
		Public Function CENED20_TipoTendaggio() As Integer
			On Error Resume Next

			If testoSchermatureMobili = "" Then Return 1
			Dim s = testoSchermatureMobili.Split(";")
			Select Case CInt(s(0))
				Case 0
					Select Case CInt(s(1))
						Case 0
							Select Case CInt(s(2))
								Case 0
									Return 15
								Case 1
									Return 16
								Case 2
									Return 17
							End Select
						Case 1
							Select Case CInt(s(2))
								Case 0
									Return 18
								Case 1
									Return 19
								Case 2
									Return 20
							End Select
					End Select
				Case 1
					Select Case CInt(s(1))
						Case 0
							Select Case CInt(s(2))
								Case 0
									Return 1
								Case 1
									Return 2
								Case 2
									Return 3
							End Select
						Case 1
							Select Case CInt(s(2))
								Case 0
									Return 4
								Case 1
									Return 5
								Case 2
									Return 6
							End Select
					End Select
				Case 2
					Select Case CInt(s(1))
						Case 0
							Select Case CInt(s(2))
								Case 0
									Return 7
								Case 1
									Return 8
								Case 2
									Return 9
							End Select
						Case 1
							Select Case CInt(s(2))
								Case 0
									Return 10
								Case 1
									Return 11
								Case 2
									Return 12
							End Select
					End Select
				Case 3
					Select Case CInt(s(1))
						Case 0 'A
							Return 13
						Case 1 'B
							Return 14

					End Select
				Case Else
					Return 1
			End Select
		End Function

		''' <summary>
		''' Having no movable shading gives 1; shading type indexes 0..5 map to 2..7, and anything
		''' else gives 1.
		''' </summary>
		Public Function CENED20_TipoSchermoSolare() As Integer
			If boolNessunaSchermaturaMobile Then Return 1
			Select Case cmbTipoSchermaturaSolare
				Case 0 ' <div uid=""dt""> tipo tenda veneziana esterna </div>
					Return 2
				Case 1 ' <div uid=""dt""> tipo tenda veneziana interna </div>
					Return 3
				Case 2 ' <div uid=""dt""> tipo tenda a rullo interna </div>
					Return 4
				Case 3 ' <div uid=""dt""> tipo tenda scorrevole </div>
					Return 5
				Case 4 ' <div uid=""dt""> tipo tenda scorrevole </div>
					Return 6
				Case 5 ' <div uid=""dt""> tipo tenda scorrevole </div>
					Return 7

				Case Else
					Return 1
			End Select
		End Function

		''' <summary>
		''' Unknown closure materials give -1 rather than the 1 fallback used by most other
		''' converters.
		''' </summary>
		Public Function CENED20_TipoChiusuraEsterna() As Integer
			Select Case TipoTapparella
				Case E_TIPO_CHIUSURA.Alluminio
					Return 1
				Case E_TIPO_CHIUSURA.PlasticaSenzaSchiuma
					Return 2
				Case E_TIPO_CHIUSURA.PlasticaConSchiuma
					Return 3
				Case E_TIPO_CHIUSURA.Legno
					Return 4
				Case Else
					Return -1
			End Select
		End Function
		''' <summary>
		''' Permeability classes 0..2 map to 1..3; any other value gives -1.
		''' </summary>
		Public Function CENED20_TipoPermeabilità() As Integer
			Select Case Permeabilita
				Case 0
					Return 1
				Case 1
					Return 2
				Case 2
					Return 3
				Case Else
					Return -1
			End Select
		End Function
		''' <summary>
		''' Counts the panes: index 0 and unlisted types give 1, the two double-glass types give 2
		''' and the two triple-glass types give 3.
		''' </summary>
		Public Function CENED20_TipoVetro(ByVal primo As Boolean) As Integer
			Select Case IIf(primo, primoCoeffTrasmSolare.indexTipoVetro, secondoCoeffTrasmSolare.indexTipoVetro)
				Case 0
					Return 1
				Case E_TIPO_VETRO.DOPPIO_VETRO_CON_RIVESTIMENTO_BASSO_EMISSIVO, E_TIPO_VETRO.DOPPIO_VETRO_NORMALE
					Return 2
				Case E_TIPO_VETRO.TRIPLO_VETRO_NORMALE, E_TIPO_VETRO.TRIPLO_VETRO_CON_DOPPIO_RIVESTIMENTO_BASSO_EMISSIVO
					Return 3
				Case Else
					Return 1
			End Select
		End Function
		''' <summary>
		''' Loads the material record named by the chosen glass's NomeOpaca_Vetro from NomeDB and
		''' classifies the gas by substring of its lower-cased name, tested in the order shown so
		''' the first hit wins. A missing record (Id not above 0) or a name with no match gives 1.
		''' </summary>
		Public Function CENED20_TipoGas(ByVal primo As Boolean) As Integer
			On Error Resume Next

			Dim o As New Opaca()
			o.RetrieveFromDescrizione(NomeDB, IIf(primo, primoVetro.NomeOpaca_Vetro, secondoVetro.NomeOpaca_Vetro), False, Nothing)
			If o.Id > 0 Then
				If o.Nome.ToLower.Contains("aria") Then Return 1
				If o.Nome.ToLower.Contains("argo") Then Return 2
				If o.Nome.ToLower.Contains("krypto") Then Return 3
				If o.Nome.ToLower.Contains("sf6") Then Return 4
				If o.Nome.ToLower.Contains("xeno") Then Return 5
				Return 1
			Else
				Return 1
			End If
		End Function
		''' <summary>
		''' Frame material 0 gives 1. Material 1 maps type 0..3 to 2..5, and other types to 2.
		''' Material 2 with type 0 maps thickness 50/60/70/90 to 6..9; type 1 maps them to 10..13;
		''' other thicknesses give 20 and other types give 6. Material 3 with type 1 gives 14, and
		''' with type 0 maps 14/22/30/36/52 to 15..19. Matching is exact, so a metal frame of type 1
		''' and thickness 70 gives 12, but 69.9 gives 20.
		''' </summary>
		Public Function CENED20_TipoTelaio(ByVal primo As Boolean) As Integer 'out_tipoTelaio
			On Error Resume Next
			Dim res As Integer

			Select Case IIf(primo, primoTelaio.indexMateriale, secondoTelaio.indexMateriale)
				Case 0 ' <div uid=""dt""> senza telaio </div>
					res = 1
				Case 1 'Legno
					Select Case IIf(primo, primoTelaio.indexTipo, secondoTelaio.indexTipo)
						Case 0
							'Legno massello
							res = 2
						Case 1
							'Legno rivestito
							res = 3
						Case 2
							'Legno lamellare
							res = 4
						Case 3
							'Legno compensato
							res = 5
						Case Else
							Return 2
					End Select
				Case 2 'Metallo
					Select Case IIf(primo, primoTelaio.indexTipo, secondoTelaio.indexTipo)
						Case 0 'COn rottura
							Select Case IIf(primo, primoTelaio.Spessore, secondoTelaio.Spessore)
								Case 50
									Return 6
								Case 60
									Return 7
								Case 70
									Return 8
								Case 90
									Return 9
								Case Else
									Return 20
							End Select
						Case 1 'Senza Rottura
							Select Case IIf(primo, primoTelaio.Spessore, secondoTelaio.Spessore)
								Case 50
									Return 10
								Case 60
									Return 11
								Case 70
									Return 12
								Case 90
									Return 13
								Case Else
									Return 20
							End Select
						Case Else
							Return 6
					End Select
				' For material 3 with a type other than 0 or 1, res keeps its initial 0 and that
				' is what is returned.
				Case 3
					Select Case IIf(primo, primoTelaio.indexTipo, secondoTelaio.indexTipo)
						Case 1 ' PVC
							Return 14
						Case 0
							Select Case IIf(primo, primoTelaio.Spessore, secondoTelaio.Spessore)
								Case 14
									Return 15
								Case 22
									Return 16
								Case 30
									Return 17
								Case 36
									Return 18
								Case 52
									Return 19
								Case Else
									Return 20
							End Select
					End Select
				Case Else
					res = 20
			End Select
			Return res
		End Function

#End Region

#Region "Fattori solari finestra"

		''' <summary>
		''' Apporti Solari - Coefficiente di riduzione della quota di radiazione
		''' Calcola la parte di schermo chiuso, compresa tra 0 e 1.
		''' </summary>
		Public Shared Function ApportiSolari_fcDaSchermo_Finestra(ByVal disp_outINV_g_gl_nMese As Double, ByVal Finestra As Finestra, ByVal IrrDir As Double, ByVal IrrDiff As Double) As Single
			' No movable shading means no reduction, so the factor is 1.
			If Finestra.boolNessunaSchermaturaMobile Then Return 1

			Select Case Finestra.cmbTipoSchermaturaSolare
				Case 3 'Tendaggio
					' This index stores its shaded-to-unshaded ratio directly, so it is neither
					' blended nor divided by g.
					Return Finestra.ggl_sh_su_ggl
				Case Else

					'Utilizzo i dati dello schermo calcolati dalle classifiche.
					Dim fb As Double = Calcola_fb(IrrDir, IrrDiff)
					' Weights the diffuse and beam shaded factors by the beam fraction, then makes
					' the result relative to the unshaded g. For example fb = 0.6, ggl_sh_d = 0.2
					' and ggl_sh_b = 0.1 give 0.14; divided by g = 0.5 this gives 0.28. Double
					' division does not throw, so a zero g yields Infinity or NaN.
					Return (Finestra.ggl_sh_d * (1 - fb) + Finestra.ggl_sh_b * fb) / disp_outINV_g_gl_nMese
			End Select
		End Function
		''' <summary>
		''' Overload that takes the month's direct and diffuse irradiance from the project and
		''' delegates to the overload above. Because of On Error Resume Next, a failure in that
		''' lookup leaves the Single default 0 as the result.
		''' </summary>
		Public Shared Function ApportiSolari_fcDaSchermo_Finestra(ByVal nMese As Integer, ByVal disp_outINV_g_gl_nMese As Double, ByVal progettoCorrente As clProgetto, ByVal Finestra As Finestra) As Single
			On Error Resume Next
			'ricavo il fattore di ombreggiamento dello schermo dinamico correlato alla finestra corrente
			Return ApportiSolari_fcDaSchermo_Finestra(disp_outINV_g_gl_nMese, Finestra, progettoCorrente.Comune_Irradiazione_Diretta_H_CALCOLO(nMese), progettoCorrente.Comune_Irradiazione_Diffusa_H_CALCOLO(nMese))
		End Function
		Public Shared Function Calcola_fb(ByVal IrrDir As Double, ByVal IrrDiff As Double) As Double
			'Fattore di presenza del fascio solare sullo schermo mobile. Funzioni (2.28/ISO 52010)
			If IrrDir + IrrDiff = 0 Then Return 0 'Evito il divieu per zero. In questo caso fb non ha senso
			' Gives the beam share of total irradiance, between 0 and 1 for non-negative inputs;
			' for example 300 direct and 100 diffuse give 0.75.
			Return IrrDir / (IrrDir + IrrDiff)
		End Function
		''' <summary>
		''' Table of shaded-to-unshaded ratios indexed by curtain type 0..3, transmission class 0..2
		''' and position 0..1. Type 3 ignores the transmission class. For example type 2, class 1,
		''' position 1 gives 0.37. Any combination not listed falls through and returns 0.
		''' </summary>
		Public Shared Function Calcola_ggl_sh_su_ggl(ByVal tipoTenda As Integer, ByVal CoefficienteTrasmissione As Integer, ByVal PosizioneTenda As Integer) As Double
			On Error Resume Next
			Select Case tipoTenda
				Case 0 'DaSottare
					Select Case CoefficienteTrasmissione
						Case 0
							Select Case PosizioneTenda
								Case 0
									Return 0.25
								Case 1
									Return 0.1
							End Select
						Case 1
							Select Case PosizioneTenda
								Case 0
									Return 0.3
								Case 1
									Return 0.15
							End Select
						Case 2
							Select Case PosizioneTenda
								Case 0
									Return 0.45
								Case 1
									Return 0.35
							End Select
					End Select
				Case 1 'Termotetto
					Select Case CoefficienteTrasmissione
						Case 0
							Select Case PosizioneTenda
								Case 0
									Return 0.65
								Case 1
									Return 0.55
							End Select
						Case 1
							Select Case PosizioneTenda
								Case 0
									Return 0.8
								Case 1
									Return 0.75
							End Select
						Case 2
							Select Case PosizioneTenda
								Case 0
									Return 0.95
								Case 1
									Return 0.95
							End Select
					End Select
				Case 2 'Trasparente
					Select Case CoefficienteTrasmissione
						Case 0
							Select Case PosizioneTenda
								Case 0
									Return 0.42
								Case 1
									Return 0.17
							End Select
						Case 1
							Select Case PosizioneTenda
								Case 0
									Return 0.57
								Case 1
									Return 0.37
							End Select
						Case 2
							Select Case PosizioneTenda
								Case 0
									Return 0.77
								Case 1
									Return 0.57
							End Select
					End Select
				Case 3 'LamelleMetalliche
					Select Case PosizioneTenda
						Case 0
							Return 0.2
						Case 1
							Return 0.08
					End Select
			End Select
		End Function
		''' <summary>
		''' Derives the beam and diffuse shaded g factors from tabulated screen optics and writes
		''' them to ggl_sh_b and ggl_sh_d. Positions 0 and 3 are treated as interior, 1 and 4 as
		''' between panes, and 2 as exterior.
		''' </summary>
		Public Shared Sub Calcola_ggl_sh_Ricavati(ByVal PosizioneSchermatura As Integer, ByVal Trasparenza As Integer, ByVal Colore As Integer, ByVal avvolgibile As Boolean, ByVal Ug As Double, ByVal ggl_n As Double, ByRef ggl_sh_b As Double, ByRef ggl_sh_d As Double)
			'Funzione (2.25/ISO 52010)
			On Error Resume Next

			'Definizione delle distanze Ubt, Uds ed Uin
			Dim Ubt As Double
			Dim Uds As Double
			Dim Uin As Double
			' Only the conductances used by the chosen position's formula are set; the rest stay 0
			' and are never used in that branch.
			Select Case PosizioneSchermatura
				Case 0, 3 'Interna
					Ubt = 5
					Uin = 10
				Case 1, 4 'TraLastre
					Uin = 30
				Case 2 'Esterna
					Uds = 3
			End Select

			'Definizione del fattore di trasmissione (che deve essere definito rispetto alla radiazione globale e di conseguenza dividendo per il fattore "g")
			Dim ggl_tl_dh As Double 'Fattore di trasmissione della luce diffusa dallo schermo
			Dim ggl_sh As Double 'Fattore per definire il fattore solare DiffusoGlobale
			Dim ggl_tl_dd As Double 'Fattore per definire la trasmissione della luce solare diretta
			Dim ggl_tl_bh As Double 'Fattore di trasmissione della luce diretta solare dello schermo
			Dim ggl_tl_bd As Double
			Dim ggl_ref_bh As Double
			Dim ggl_ref_dh As Double
			Dim ggl_abs_bh As Double
			Dim ggl_abs_dh As Double
			' Transparency sets the diffuse transmittance (0, 0.2 or 0.4), and colour sets the
			' beam transmittance and ggl_sh. The roller branch then uses ggl_sh as the
			' absorptance. Unlisted indexes leave these values at 0.
			Select Case Trasparenza
				Case 0 'NonTrasparente
					ggl_tl_dh = 0
					Select Case Colore
						Case 0 'Bianco
							ggl_tl_bh = 0.7
							ggl_sh = 0.3
						Case 1 'Chiaro
							ggl_tl_bh = 0.5
							ggl_sh = 0.5
						Case 2 'Medio
							ggl_tl_bh = 0.3
							ggl_sh = 0.7
						Case 3 'Scuro
							ggl_tl_bh = 0.1
							ggl_sh = 0.9
					End Select
				Case 1 'P. Traslucida
					ggl_tl_dh = 0.2
					Select Case Colore
						Case 0 'Bianco
							ggl_tl_bh = 0.6
							ggl_sh = 0.2
						Case 1 'Chiaro
							ggl_tl_bh = 0.4
							ggl_sh = 0.4
						Case 2 'Medio
							ggl_tl_bh = 0.2
							ggl_sh = 0.6
						Case 3 'Scuro
							ggl_tl_bh = 0.1
							ggl_sh = 0.7
					End Select
				Case 2 'Trasparente
					ggl_tl_dh = 0.4
					Select Case Colore
						Case 0 'Bianco
							ggl_tl_bh = 0.4
							ggl_sh = 0.2
						Case 1 'Chiaro
							ggl_tl_bh = 0.3
							ggl_sh = 0.3
						Case 2 'Medio
							ggl_tl_bh = 0.2
							ggl_sh = 0.4
						Case 3 'Scuro
							ggl_tl_bh = 0.1
							ggl_sh = 0.5
					End Select
			End Select
			' Roller screens copy the tabulated values straight across. Other screens derive them
			' instead: for example tl_dh = 0.2 and tl_bh = 0.4 give tl_dd 0.19, tl_bd 0.433,
			' ref_bh 0.356, ref_dh 0.2492, abs_bh 0.454 and abs_dh 0.3178.
			If avvolgibile Then
				ggl_tl_dd = ggl_tl_dh
				ggl_tl_bd = ggl_tl_dh
				ggl_abs_bh = ggl_sh
				ggl_abs_dh = ggl_sh
				ggl_ref_bh = ggl_tl_bh
				ggl_ref_dh = ggl_tl_bh
			Else
				ggl_tl_dd = 0.65 * ggl_tl_dh + 0.15 * ggl_tl_bh
				ggl_tl_bd = 0.3 + 0.7 * ggl_tl_dd
				ggl_ref_bh = ggl_tl_bh * (0.75 + 0.7 * ggl_tl_dh)
				ggl_ref_dh = 0.7 * ggl_ref_bh
				ggl_abs_bh = 1 - ggl_tl_dd - ggl_ref_bh
				ggl_abs_dh = 1 - ggl_tl_bd - ggl_ref_dh
			End If


			'Funzione (2.25/ISO 52010)
			'Funzione (2.26/ISO 52010)
			'Funzione (2.27/ISO 52010)

			Dim Us As Double 'Questo termine uguale per modalità beam e diffuse
			' In each position, Us is the series combination of the conductances that branch uses.
			' For a position outside 0..4, neither ByRef output is assigned, so the caller's
			' values stay as they were.
			Select Case PosizioneSchermatura
				Case 0, 3 'Interna
					Us = 1 / (1 / Ubt + 1 / Ug + 1 / Uin)
					ggl_sh_b = ggl_tl_dd * ggl_n + ggl_abs_bh * (Us / Uin) + ggl_tl_dd * (1 - ggl_n) * Us / Ubt
					ggl_sh_d = ggl_tl_bd * ggl_n + ggl_abs_dh * (Us / Uin) + ggl_tl_bd * (1 - ggl_n) * Us / Ubt
				Case 1, 4 'TraLastre
					Us = 1 / (1 / Ug + 1 / Uin)
					ggl_sh_b = ggl_n * (1 - ggl_n * ggl_ref_bh - ggl_abs_bh * Us / Uin)
					ggl_sh_d = ggl_n * (1 - ggl_n * ggl_ref_dh - ggl_abs_dh * Us / Uin)
				Case 2
					Us = 1 / (1 / Ug + 1 / Uds)
					ggl_sh_b = ggl_n * ggl_tl_dd + ggl_n * (ggl_abs_bh + (1 - ggl_n) * ggl_ref_bh) * Us / Uds
					ggl_sh_d = ggl_n * ggl_tl_bd + ggl_n * (ggl_abs_dh + (1 - ggl_n) * ggl_ref_dh) * Us / Uds
			End Select
		End Sub
		''' <summary>
		''' Same position-dependent formulas as Calcola_ggl_sh_Ricavati, but the caller supplies the
		''' transmittance, reflectance and absorptance directly, with separate beam (_b) and diffuse
		''' (_d) values.
		''' </summary>
		Public Shared Sub Calcola_ggl_sh_Utente(ByVal PosizioneSchermatura As Integer, ByVal Tau_e_b As Double, ByVal Tau_e_d As Double, ByVal Ro_e_b As Double, ByVal Ro_e_d As Double, ByVal Alfa_e_b As Double, ByVal Alfa_e_d As Double, ByVal Ug As Double, ByVal ggl_n As Double, ByRef ggl_sh_b As Double, ByRef ggl_sh_d As Double)
			On Error Resume Next

			'Definizione delle distanze Ubt, Uin ed Uds
			Dim Ubt As Double
			Dim Uds As Double
			Dim Uin As Double
			Select Case PosizioneSchermatura
				Case 0, 3 'Interna
					Ubt = 5
					Uin = 10
				Case 1, 4 'TraLastre
					Uin = 30
				Case 2 'Esterna
					Uds = 3
			End Select

			'Funzione (2.25/ISO 52010)
			'Funzione (2.26/ISO 52010)
			'Funzione (2.27/ISO 52010)

			Dim Us As Double
			Select Case PosizioneSchermatura
				Case 0, 3 'Interna
					Us = 1 / (1 / Ubt + 1 / Ug + 1 / Uin)
					ggl_sh_b = Tau_e_b * ggl_n + Alfa_e_b * (Us / Uin) + Tau_e_b * (1 - ggl_n) * Us / Ubt
					ggl_sh_d = Tau_e_d * ggl_n + Alfa_e_d * (Us / Uin) + Tau_e_d * (1 - ggl_n) * Us / Ubt
				Case 1, 4 'TraLastre
					Us = 1 / (1 / Ug + 1 / Uin)
					ggl_sh_b = ggl_n * (1 - ggl_n * Ro_e_b - Alfa_e_b * Us / Uin)
					ggl_sh_d = ggl_n * (1 - ggl_n * Ro_e_d - Alfa_e_d * Us / Uin)
				Case 2
					Us = 1 / (1 / Ug + 1 / Uds)
					ggl_sh_b = ggl_n * Tau_e_b + ggl_n * (Alfa_e_b + (1 - ggl_n) * Ro_e_b) * Us / Uds
					ggl_sh_d = ggl_n * Tau_e_d + ggl_n * (Alfa_e_d + (1 - ggl_n) * Ro_e_d) * Us / Uds
			End Select
		End Sub


#End Region

		''' <summary>
		''' Polygon held as an array of points, with pt recording the requested count.
		''' </summary>
		<Serializable()>
		Public Class POLIGONOR
			Public pt As Integer
			Public punti() As PointF

			Public Sub New()
			End Sub

			Public Sub New(ByVal n As Integer)
				pt = n
				' A negative n leaves punti as Nothing, so Lunghezza and Area return 0; n = 0
				' creates an empty array.
				If Not (pt < 0) Then ReDim punti(pt - 1)
			End Sub

			''' <summary>
			''' Perimeter: adds each segment between consecutive points plus the closing segment
			''' from the last point back to the first. For example a square with corners 0,0 /
			''' 1000,0 / 1000,1000 / 0,1000 gives 4000.
			''' </summary>
			Public Function Lunghezza() As Double
				Dim somma As Double
				If punti Is Nothing Then
					Return 0
				Else
					For i As Integer = 0 To punti.Length - 2
						somma += Math.Sqrt((punti(i + 1).X - punti(i).X) ^ 2 + (punti(i + 1).Y - punti(i).Y) ^ 2)
					Next
					somma += Math.Sqrt((punti(punti.Length - 1).X - punti(0).X) ^ 2 + (punti(punti.Length - 1).Y - punti(0).Y) ^ 2)
					Return somma
				End If
			End Function

			''' <summary>
			''' Shoelace formula halved and then scaled by 1/1,000,000, so the 1000-by-1000 square
			''' gives 1.0. No absolute value is taken, so the sign follows the direction in which
			''' the vertices run.
			''' </summary>
			Public Function Area() As Double
				Dim somma As Double
				If punti Is Nothing Then
					Return 0
				Else
					For i As Integer = 0 To punti.Length - 2
						somma += punti(i).X * punti(i + 1).Y - punti(i + 1).X * punti(i).Y
					Next
					somma += punti(punti.Length - 1).X * punti(0).Y - punti(punti.Length - 1).Y * punti(0).X
					somma /= 2
					somma /= 1000000.0
					Return somma
				End If
			End Function
		End Class

		''' <summary>
		''' One link between the window and another element, with its dimensions, U value and
		''' placement data; Tipo holds an ElementoTipo value.
		''' </summary>
		Public Structure E_ASSOCIAZIONE
			''' <summary>What an association links (Tipo, the TipoStruttura of Finestre_Associazioni).</summary>
			Public Enum ElementoTipo
				Struttura = 1
				PonteTermico = 4
				Precalcolata = 5
			End Enum
			Public id As Integer
			Public IDStruttura As Integer
			Public Descrizione As String
			Public Lunghezza As Double
			Public Altezza As Double
			Public Tipo As Integer
			Public U As Double
			Public Sopra As Boolean
			Public DeltaH As Double
			Public DeltaHBar As Double
			Public Posizione As Integer
			Public Automatico As Boolean

			Public Sub SetDesc(ByVal desc As String)
				Descrizione = desc
			End Sub

			''' <summary>
			''' Writes IDStruttura, not id.
			''' </summary>
			Public Sub SetId(ByVal _id As Integer)
				IDStruttura = _id
			End Sub
		End Structure

		''' <summary>
		''' Frame, divider and transom geometry together with the glass area (Ag), frame area (Af)
		''' and glass perimeter (lg) for the window. The u and d suffixes hold the upper and lower
		''' transom parts.
		''' </summary>
		<Serializable()>
		Public Class GEOMETRIA
			''' <summary>Kinds of opening drawn apart from the shapes of E_TIPO_FINESTRA.</summary>
			Public Enum E_TIPO
				PORTAFINESTRA = 13
			End Enum
			Public SpessSup As Double
			Public SpessInf As Double
			Public SpessLatSinistro As Double
			Public SpessLatDestro As Double
			Public SpessDivOrizz As Double
			Public SpessDivVert As Double
			Public NDivOrizz As Double
			Public NDivVert As Double
			Public Altezza As Double
			Public Larghezza As Double
			Public profondita_telaio As Double
			Public complessa As Boolean
			Public complessa_lRiquadri As New List(Of Double)
			Public complessa_hRiquadri As New List(Of Double)
			Public Ag As Double
			Public Af As Double
			Public lg As Double
			Public Tipo As E_TIPO_FINESTRA
			Public SopraLuce As Boolean
			Public Altezza2 As Double
			Public Larghezza2 As Double
			Public numLati As Integer
			Public PerimetroEsterno As Double
			Public Sottoluce As Boolean
			Public AltezzaSopraluce As Double
			Public AltezzaSottoluce As Double
			Public formaSopraluce As E_TIPO_SOPRALUCE
			Public SopraluceOpaco As Boolean
			Public SottoluceOpaco As Boolean
			Public SpessoreSopraluce As Double
			Public SpessoreSottoluce As Double
			Public LambdaSopraluce As Double
			Public LambdaSottoluce As Double
			Public guidMaterialeSopra As String = ""
			Public guidMaterialeSotto As String = ""
			Public Afu As Double
			Public Afd As Double
			Public Agu As Double
			Public Agd As Double
			Public lgu As Double
			Public lgd As Double

			''' <summary>
			''' Representative frame thickness by shape. Rectangle, trapezoid and triangle average
			''' the two side thicknesses. Polygonal, round and arched shapes use the top thickness.
			''' User values average the two divider thicknesses. Anything else gives 1.
			''' </summary>
			Public ReadOnly Property SpessoreVisibile As Double
				Get
					Select Case Tipo
						Case E_TIPO_FINESTRA.E_RETTANGOLARE, E_TIPO_FINESTRA.E_TRAPEZIO_SIMMETRICO, E_TIPO_FINESTRA.E_TRAPEZIO, E_TIPO_FINESTRA.E_TRIANGOLO
							Return (SpessLatSinistro + SpessLatDestro) / 2
						Case E_TIPO_FINESTRA.E_POLIGONALE
							Return SpessSup
						Case E_TIPO_FINESTRA.E_CIRCOLARE, E_TIPO_FINESTRA.E_ELLITTICA, E_TIPO_FINESTRA.E_OVALE
							Return SpessSup
						Case E_TIPO_FINESTRA.E_ARCO_TUTTO_SESTO, E_TIPO_FINESTRA.E_ARCO_SESTO_ACUTO, E_TIPO_FINESTRA.E_ARCO_RIBASSATO, E_TIPO_FINESTRA.E_ARCO_TRIANGOLARE
							Return SpessSup
						Case E_TIPO_FINESTRA.E_VALORI_UTENTE
							Return (SpessDivOrizz + SpessDivVert) / 2
						Case Else
							Return 1
					End Select
				End Get
			End Property

			''' <summary>
			''' Starts from Ag and adds an upper or lower transom's glass area only when that
			''' transom exists and its opaque flag is set.
			''' </summary>
			Public ReadOnly Property AreaVetro As Double
				Get
					Dim area As Double = Ag
					If SopraLuce AndAlso SopraluceOpaco Then area += Agu
					If Sottoluce AndAlso SottoluceOpaco Then area += Agd
					Return area
				End Get
			End Property

			''' <summary>
			''' Starts from Af and adds the transom frame areas under the same existence-plus-opaque
			''' conditions as AreaVetro.
			''' </summary>
			Public ReadOnly Property AreaTelaio As Double
				Get
					Dim area As Double = Af
					If SopraLuce AndAlso SopraluceOpaco Then area += Afu
					If Sottoluce AndAlso SottoluceOpaco Then area += Afd
					Return area
				End Get
			End Property
		End Class

		''' <summary>
		''' Glazing unit data: the cavity material name, Ug, unshaded g and spacer settings.
		''' </summary>
		<Serializable()>
		Public Structure VETRO
			Public indexProprieta As Integer
			Public indexMaterialeTelaio As Integer
			Public indexDistanziatore As E_DISTANZIATORE
			Public psiG As Double
			Public NomeOpaca_Vetro As String
			Public Ug As Double
			Public g_gl_n As Double

			''' <summary>
			''' Joins the material name, Ug and g with "|", formatting both numbers with "N2" in the
			''' current culture, so they have two decimals and culture-specific separators.
			''' </summary>
			Public ReadOnly Property CodiceCasaClima As String
				Get
					Return String.Format("{0}|{1}|{2}", NomeOpaca_Vetro, Ug.ToString("N2"), g_gl_n.ToString("N2"))
				End Get
			End Property

			''' <summary>
			''' Builds a new DISTANZIATORE on every read, so changing the returned value does not
			''' change this VETRO.
			''' </summary>
			Public ReadOnly Property Distanziatore As Finestra.DISTANZIATORE
				Get
					Return New Finestra.DISTANZIATORE With {.indexDistanziatore = indexDistanziatore, .psiG = psiG}
				End Get
			End Property
		End Structure
	End Class
End Namespace
