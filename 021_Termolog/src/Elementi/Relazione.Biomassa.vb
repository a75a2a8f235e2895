' Inserts a biomass-generator report template at the caret and fills its fields with the
' generator's data. The layout variant depends on the RelazioneTecnica_Legge90_Schema2 print flag.
' The caret position is recorded before loading, and it limits every later field change to the
' inserted block. Generic generator fields are filled first by a shared routine. A loop over the
' application fields then writes the biomass-specific values. The "fineBio" marker finally puts
' the caret back inside the block.
#Region "Imports"

Imports System.IO
Imports System.Web
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Elementi.Servizi
Imports TERMOLOG.Computi
Imports TERMOLOG.ArchiviUI
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi.Computo
Imports TERMOLOG.Archivi.Relazione
Imports System.Drawing
Imports DevComponents.AdvTree
Imports TXTextControl.Table
Imports devDept.Graphics
Imports System.Web.UI
Imports TERMOLOG.Archivi.Strutture
Imports System.Reflection.Emit
Imports TXTextControl

#End Region

Namespace Elementi
Partial Public Class Relazione

	Private Sub SostituisciCampi_BIOMASSA(ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO, ByVal GUID_EdificioImpianto_2012 As String, ByVal risultati_2013 As clCertificazione_OUTPUT, ByVal gen As clGeneratore_Biomassa, ByVal gen_CALCOLO_2013 As clGeneratore_Calcolo_2013, ByVal GUID_CT_2013 As String)

		' Any failing statement, such as a Find that returns nothing, is skipped and execution
		' continues, so a field can keep its template text without an error being raised.
		On Error Resume Next

		Dim nomeFile As String = ""

		If StampaGenerica.RelazioneTecnica_Legge90_Schema2 Then
			nomeFile = Path.Combine(Programma.Folder_Templates, "Relazione_energetica_Biomassa_A.doc")
		Else
			nomeFile = Path.Combine(Programma.Folder_Templates, "Relazione_energetica_Biomassa.doc")
		End If

		' Captured before Load, this offset marks where the new block starts, and fields from
		' earlier blocks sit before it and are left alone.
		Dim offset As Integer = txText.Selection.Start

		Dim lSettings As New TXTextControl.LoadSettings
		lSettings.ApplicationFieldFormat = TXTextControl.ApplicationFieldFormat.MSWord
		' The check ignores case, and both template names end in ".doc", so the MSWord stream type
		' is the branch used here.
		If nomeFile.ToLower().EndsWith(".docx") Then
			txText.Selection.Load(nomeFile, TXTextControl.StreamType.WordprocessingML, lSettings)
		Else
			txText.Selection.Load(nomeFile, TXTextControl.StreamType.MSWord, lSettings)
		End If


		' Runs with the same offset, so generic generator fields are filled first, and the loop
		' below handles only the biomass-specific names.
		SostituisciCampi_Generatore_Generico_2014(offset, singoloServizio, risultati_2013, gen, gen_CALCOLO_2013)


		'ApplicationField
		Dim modalita As clProgetto.METODO_DI_CALCOLO = progettoCorrente.MetodoDiCalcolo_2013
		Dim FieldCollectionEnum As TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator

		While FieldCollectionEnum.MoveNext
			Dim textField As TXTextControl.ApplicationField = FieldCollectionEnum.Current
			If textField.Start >= offset Then
				' The first field parameter and each literal are both upper-cased, so names match
				' regardless of case, and an unlisted name leaves the field unchanged.
				Select Case textField.Parameters(0).ToUpper
					Case "MaterialeGen".ToUpper
						textField.Text = gen.Materiale
					Case "PesoGen".ToUpper
						' A Peso of 1234.56 gives "1,234.6 kg" under a culture with comma grouping
						' and a dot decimal separator.
						textField.Text = Format(gen.Peso, "#,##0.0") & " kg"

					Case "fluidoGen".ToUpper

						Dim si As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico

						' The value 0, 1 or 2 picks the H, W or C system list through the central
						' plant's matching GUID, and any other value leaves si at its default.
						Select Case singoloServizio
							Case 0
								si = Edificio.SistemiImpiantistici_H.Find(Edificio.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_H).Tipologia

							Case 1
								si = Edificio.SistemiImpiantistici_W.Find(Edificio.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_W).Tipologia

							Case 2
								si = Edificio.SistemiImpiantistici_C.Find(Edificio.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_C).Tipologia


						End Select


						Select Case si
							Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
								textField.Text = "Acqua"

							Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
								textField.Text = "Aria"

							Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
								textField.Text = "-"

						End Select


					Case "Rend100".ToUpper  'Rendimento di targa al 100% e al 30% ed Eventuale temperatura di progetto di mandata e ritorno generatore (più bassa del regime tipico se a condensazione).
						' Eta100 is held as a fraction, so 0.925 is shown as "92.5".
						textField.Text = Format(gen.Eta100 * 100.0, "#,##0.0")


					Case "Rend30".ToUpper  'Rendimento di targa al 100% e al 30% ed Eventuale temperatura di progetto di mandata e ritorno generatore (più bassa del regime tipico se a condensazione).
						textField.Text = Format(gen.Eta30 * 100.0, "#,##0.0")


					Case "TmProg".ToUpper  '  TEMPERATURA DI PROGETTO MANDATA
						' Design supply and return temperatures are printed only for condensing
						' generators, and otherwise the field is blanked.
						If gen.EunGeneratoreACondensazione Then
							textField.Text = Format(gen.TemperaturaMandataProgetto, "#,##0.0")
						Else
							textField.Text = ""
						End If


					Case "TrProg".ToUpper  '  TEMPERATURA DI PROGETTO RITORNO
						If gen.EunGeneratoreACondensazione Then
							textField.Text = Format(gen.TemperaturaRitornoProgetto, "#,##0.0")
						Else
							textField.Text = ""
						End If


					' Both branches blank the field, so the 30% temperatures are always empty.
					Case "TmProg30".ToUpper  '  TEMPERATURA DI PROGETTO MANDATA
						If gen.EunGeneratoreACondensazione Then
							'NON SI HA UNA TEMPERATURA PER IL 30%
							textField.Text = ""
						Else
							textField.Text = ""
						End If

					Case "TrProg30".ToUpper  '  TEMPERATURA DI PROGETTO RITORNO
						If gen.EunGeneratoreACondensazione Then
							'NON SI HA UNA TEMPERATURA PER IL 30%
							textField.Text = ""
						Else
							textField.Text = ""
						End If


					Case "PosizioneGen".ToUpper  'Posizione del generatore. (interno-esterno ?)


						' The Semplificato method writes a full sentence from cmbF2. Analitico_B2
						' picks one of three short labels from cmbUbicazioneGeneratore, and B3
						' leaves the field empty.
						Select Case modalita
							Case clProgetto.METODO_DI_CALCOLO.Semplificato
								Dim ubicazione As String = ""

								Select Case gen.cmbF2
									Case 0 '' esterno
										ubicazione = "Generatore installato all'esterno dell'ambiente riscaldato."
									Case 1 '' interno
										ubicazione = "Generatore installato all'interno dell'ambiente riscaldato."
								End Select
								textField.Text = ubicazione

							Case clProgetto.METODO_DI_CALCOLO.Analitico_B2
								Select Case gen.cmbUbicazioneGeneratore
									Case 0 '' esterno
										textField.Text = "All'esterno"
									Case 1 '' interno
										textField.Text = "In centrale termica"
									Case 2
										textField.Text = "All'interno"
								End Select
							Case clProgetto.METODO_DI_CALCOLO.Analitico_B3
								textField.Text = ""
						End Select


					' The end marker is emptied and the caret is set on it with no selection, so
					' the next insertion lands here instead of after the rest of the template.
					Case "fineBio".ToUpper
						textField.Text = ""

						txText.Selection.Start = textField.Start

						txText.Selection.Length = 0

				End Select
			End If

		End While



	End Sub


End Class


End Namespace
