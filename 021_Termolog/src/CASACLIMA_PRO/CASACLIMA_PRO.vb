' Fills fixed column and row positions through SettaCella, supplied by the base class, with
' building data and heat-loss structure data taken from the global project and building.
' clCASACLIMA_PRO_DatiOggetto reads everything at Compila time: use category, intervention type,
' summed areas and volumes, and municipality codes looked up by name in a template workbook.
' clCASACLIMA_PRO_Dispersioni sorts opaque dispersions into four lists in CaricaDati, and its
' Compila writes each list into its own block of rows. That Compila needs CaricaDati to have run
' first, because a list that was never built makes its writer return without writing. Every method
' uses On Error Resume Next, so a failing statement is skipped and later cells are still written.
Imports System.Windows.Forms
Imports devDept.Geometry
Imports WW.Cad.Model.Entities
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports syncfusion.grid
Imports syncfusion.Collections
Imports syncfusion.grouping
Imports syncfusion.drawing
Imports System.Data.SqlServerCe
Imports RensaTra
Imports TERMOLOG.TERMOLOG.Archivi.Legenda
Imports TERMOLOG.Archivi.Edificio

Namespace CASACLIMA_PRO

''' <summary>
''' Writes the general object data. CaricaDati loads nothing, so every value comes straight from
''' clGlobal.prog and clGlobal.edificio when Compila runs.
''' </summary>
Public Class clCASACLIMA_PRO_DatiOggetto
	Inherits clCASACLIMA_PRO_Base

	''' <summary>
	''' Target row numbers. TempIngressoMensile is the first of twelve consecutive rows, 63 to 74,
	''' addressed by adding the month index.
	''' </summary>
	Private Enum E_RIGA_DATI
		Destinazione = 42
		TipoCostruzione = 43
		TipoIntervento = 44
		SupLorda = 45
		SupNetta = 46
		VolLordo = 47
		VolNetto = 48
		NrPersone = 49
		DatiClimatici = 50
		Provincia = 51
		Comune = 52
		Provincia2 = 54
		LatLong = 55
		DistanzaStazione = 56
		DistanzaStazione2 = 57
		TempEsterna = 58
		SetPointInv = 59
		SetPointEst = 60
		ApportiInv = 61
		ApportiEst = 62
		TempIngressoMensile = 63

	End Enum

	''' <summary>
	''' Valore_2 holds the second value of a pair on the same row, such as longitude next to
	''' latitude or the intervention category next to its flag.
	''' </summary>
	Private Enum E_COL_DATI
		Valore = 3
		Valore_2 = 4
	End Enum

	''' <summary>
	''' These numeric codes are the values written into the Destinazione row. GetDestinazione
	''' chooses them from the project classification.
	''' </summary>
	Private Enum E_DESTINAZIONE_USO
		E2_Uffici = 1
		E1_1_Abitativo = 2
		E1_1_AbitativoPlurifamialiare = 3
		E1_AbitativoUffici = 4
		E7_Scuole = 5
		E1_3_Hotel = 6
		E2_Pubblico = 7
		E3_Ospedale = 8
		E4_1_Cinema = 9
		E4_2_Museo = 10
		E4_3_Ristorante = 11
		E5_Commerciale = 12
		E6_1_Piscine = 13
		E6_2_Palestre = 14
		E8_Industriale = 15
	End Enum


	Private Enum E_COSTRUZIONE
		Leggera = 1
		MediaLegno = 2
		Media = 3
		Pesante = 4
	End Enum
	Private Enum E_INTERVENTO
		Nuovo = 1
		Ampliamento = 2
		Ristrutturazione_Piu25 = 3
		Ristrutturazione_Meno25 = 4
		Esistente = 5
	End Enum

	''' <summary>
	''' The GUID goes to the base, which exposes it as GUIDUI. It selects the unit used for the use
	''' category and for the area totals.
	''' </summary>
	Public Sub New(ByVal GUID_UI As String)
		MyBase.New(GUID_UI)
	End Sub

	Protected Overrides Sub CaricaDati()

	End Sub

	''' <summary>
	''' Building data is written before climate data. Each sub has its own error skipping, so a
	''' failure in one does not stop the other.
	''' </summary>
	Protected Overrides Sub Compila()
		On Error Resume Next
		CompilaDatiEdificio()
		CompilaDatiClimatici()

	End Sub

	Private Sub CompilaDatiEdificio()
		On Error Resume Next

		' The whole building uses the project classification. Otherwise the unit found by GUIDUI
		' supplies its own use. If that lookup fails, the statement is skipped and the
		' Destinazione cell stays unwritten.
		If Me.InteroEdificio Then
			SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.Destinazione, Me.GetDestinazione(clGlobal.prog.Classificazione))
		Else
			Dim ui = clGlobal.edificio.GetUnitàImmobiliare(Me.GUIDUI)
			SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.Destinazione, Me.GetDestinazione(ui.function_DestinazioneUso(clGlobal.prog)))
		End If

		' The construction type is always written as Media (3). It is not derived from the
		' project.
		SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.TipoCostruzione, E_COSTRUZIONE.Media)

		' The column Valore gets a 1/2 flag and Valore_2 gets the E_INTERVENTO category. For
		' example, sostituzione_generatore with boolSostituzione_Generatore False writes 2 and 4.
		' The Ampliamento branch writes only Valore_2.
		Select Case clGlobal.prog.TipoIntervento_Legge90
			Case clProgetto.E_INTERVENTI_LEGGE90.nuova_costruzione
				SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.TipoIntervento, 1)
				SettaCella(E_COL_DATI.Valore_2, E_RIGA_DATI.TipoIntervento, E_INTERVENTO.Nuovo)
			Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente
				SettaCella(E_COL_DATI.Valore_2, E_RIGA_DATI.TipoIntervento, E_INTERVENTO.Ampliamento)   'ampliamento
			Case clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello ' ristrutturazione secondo legge90->prevede anche nuova costruzione.che caso è?
				SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.TipoIntervento, 1)
				SettaCella(E_COL_DATI.Valore_2, E_RIGA_DATI.TipoIntervento, E_INTERVENTO.Ristrutturazione_Piu25)
			Case clProgetto.E_INTERVENTI_LEGGE90.incendio
				SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.TipoIntervento, IIf(clGlobal.prog.boolIntervento_Coinvolge_Impianto, 1, 2))
				SettaCella(E_COL_DATI.Valore_2, E_RIGA_DATI.TipoIntervento, E_INTERVENTO.Ristrutturazione_Piu25) 'caso incendio assimilabile alla ristrut completa?
			Case clProgetto.E_INTERVENTI_LEGGE90.sostituzione_generatore
				SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.TipoIntervento, IIf(clGlobal.prog.boolSostituzione_Generatore, 1, 2))
				SettaCella(E_COL_DATI.Valore_2, E_RIGA_DATI.TipoIntervento, E_INTERVENTO.Ristrutturazione_Meno25)
			Case clProgetto.E_INTERVENTI_LEGGE90.analisicalini, clProgetto.E_INTERVENTI_LEGGE90.variante
				SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.TipoIntervento, 1)
				SettaCella(E_COL_DATI.Valore_2, E_RIGA_DATI.TipoIntervento, E_INTERVENTO.Esistente)
			Case Else
				SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.TipoIntervento, 2)
				SettaCella(E_COL_DATI.Valore_2, E_RIGA_DATI.TipoIntervento, E_INTERVENTO.Esistente)
		End Select

		' Totals run across every unit that passes the filter below.
		Dim sl As Double = 0
		Dim sn As Double = 0
		Dim vl As Double = 0
		Dim vn As Double = 0

		For Each u In clGlobal.edificio.UnitàImmobiliari
			If GUIDUI <> "" AndAlso u.GUID <> GUIDUI Then Continue For   ' FILTRO SE NECESSARIO PER UNITA' 
			' Adds each zone of the unit. For example, zones with SLorda 80 and 40 give 120 in the
			' SupLorda row.
			For Each z In clGlobal.prog.IstanzaProprieta.gb_Zone_UI(u.GUID)
				sl = sl + z.SLorda
				sn = sn + z.SUtile
				vl = vl + z.VLordo
				vn = vn + z.VNetto
			Next
		Next

		SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.SupLorda, sl)
		SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.SupNetta, sn)
		SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.VolLordo, vl)
		SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.VolNetto, vn)

	End Sub

	''' <summary>
	''' The E_1_1 and E_2 classifications become residential. They become multi-family when the
	''' building has more than 2 units; the whole building is counted even when GUIDUI selects one
	''' unit. An unmatched classification falls through and returns the enum default 0, which no
	''' member uses.
	''' </summary>
	Private Function GetDestinazione(ByVal Classificazione As clProgetto.E_CLASSIFICAZIONE) As E_DESTINAZIONE_USO
		On Error Resume Next

		Select Case Classificazione
			Case clProgetto.E_CLASSIFICAZIONE.E_1_1, clProgetto.E_CLASSIFICAZIONE.E_2
				If clGlobal.edificio.UnitàImmobiliari.Count > 2 Then Return E_DESTINAZIONE_USO.E1_1_AbitativoPlurifamialiare
				Return E_DESTINAZIONE_USO.E1_1_Abitativo
			Case clProgetto.E_CLASSIFICAZIONE.E_1_3
				Return E_DESTINAZIONE_USO.E1_3_Hotel
			Case clProgetto.E_CLASSIFICAZIONE.E_7
				If clGlobal.prog.EdificioPubblico Then Return E_DESTINAZIONE_USO.E2_Pubblico
				Return E_DESTINAZIONE_USO.E2_Uffici
			Case clProgetto.E_CLASSIFICAZIONE.E_3
				Return E_DESTINAZIONE_USO.E3_Ospedale
			Case clProgetto.E_CLASSIFICAZIONE.E_4_1
				Return E_DESTINAZIONE_USO.E4_1_Cinema
			Case clProgetto.E_CLASSIFICAZIONE.E_4_2
				Return E_DESTINAZIONE_USO.E4_2_Museo
			Case clProgetto.E_CLASSIFICAZIONE.E_4_3
				Return E_DESTINAZIONE_USO.E4_3_Ristorante
			Case clProgetto.E_CLASSIFICAZIONE.E_5
				Return E_DESTINAZIONE_USO.E5_Commerciale
			Case clProgetto.E_CLASSIFICAZIONE.E_6_1
				Return E_DESTINAZIONE_USO.E6_1_Piscine
			Case clProgetto.E_CLASSIFICAZIONE.E_6_2, clProgetto.E_CLASSIFICAZIONE.E_6_2
				Return E_DESTINAZIONE_USO.E6_2_Palestre
			Case clProgetto.E_CLASSIFICAZIONE.E_7
				Return E_DESTINAZIONE_USO.E7_Scuole
			Case clProgetto.E_CLASSIFICAZIONE.E_8
				Return E_DESTINAZIONE_USO.E8_Industriale
		End Select

	End Function

	Private Sub CompilaDatiClimatici()
		On Error Resume Next

		' The municipality block runs only when a municipality instance with a positive ID exists.
		' The monthly rows below are written in every case.
		If clGlobal.prog.istanzaComune IsNot Nothing AndAlso clGlobal.prog.istanzaComune.ID > 0 Then

			Dim DatiClimatici As Integer
			Dim Comune As Integer
			Dim Provincia As Integer
			' GetComune returns three codes by reference. Each code is written only when positive,
			' so a missed lookup leaves those cells untouched. The province code goes to two rows,
			' Provincia and Provincia2.
			GetComune(clGlobal.prog.Comune, DatiClimatici, Comune, Provincia)

			If DatiClimatici > 0 Then
				SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.DatiClimatici, DatiClimatici)
			End If
			If Provincia > 0 Then
				SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.Provincia, Provincia)
			End If

			If Comune > 0 Then
				SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.Comune, Comune)
			End If
			If Provincia > 0 Then
				SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.Provincia2, Provincia)
			End If

			' Latitude and longitude share the LatLong row, in sexagesimal form, in columns Valore
			' and Valore_2.
			SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.LatLong, clGlobal.prog.istanzaComune.Latitudine_sessagesimale)
			SettaCella(E_COL_DATI.Valore_2, E_RIGA_DATI.LatLong, clGlobal.prog.istanzaComune.Longitudine_sessagesimale)

		End If

		For I As Int16 = 0 To 11
			SettaCella(E_COL_DATI.Valore, E_RIGA_DATI.TempIngressoMensile + I, 15)
		Next


	End Sub

	''' <summary>
	''' The outputs are reset to 0 before the lookup. Any failure, a missing file or an empty table
	''' therefore leaves the caller with zeros, which it treats as "not found".
	''' </summary>
	Private Sub GetComune(ByVal nomeComune As String, ByRef DatiClimatici As Integer, ByRef Comune As Integer, ByRef Provincia As Integer)
		On Error Resume Next
		DatiClimatici = 0
		Comune = 0
		Provincia = 0
		Dim pathFile As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "CasaClima Comuni.xlsx")
		Dim dati As DataTable = Excel.CSVReader.Excel_toTable(pathFile, "", True)
		If dati.Rows.Count = 0 Then Exit Sub
		' Strips a "(soppresso)" suffix so the name can match the plain name in the table.
		If nomeComune.EndsWith("(soppresso)") Then
			nomeComune = nomeComune.Replace("(soppresso)", "").Trim
		End If
		' Quotes are doubled for the DataTable.Select filter, so "Sant'Anna" becomes NOME =
		' 'Sant''Anna'. Only the first matching row is used.
		Dim riga As DataRow() = dati.Select(String.Format(String.Format("NOME = '{0}'", nomeComune.Replace("'", "''"))))
		If riga.Count > 0 Then
			DatiClimatici = CInt(riga(0)("DATICLIMATICI"))
			Comune = CInt(riga(0)("COMUNE"))
			Provincia = CInt(riga(0)("PROVINCIA"))
		End If
	End Sub
End Class


''' <summary>
''' Writes heat-loss structures grouped by what lies beyond them. CaricaDati builds four lists, and
''' Compila writes each list into its row block.
''' </summary>
Public Class clCASACLIMA_PRO_Dispersioni
	Inherits clCASACLIMA_PRO_Base

	Private Enum E_COL_DISPERSIONE
		Foglio = 1
		Nome = 2
		Struttura = 3
		Area = 4
		Orientamento = 5
		Inclinazione = 6
		Assorbimento = 7
		Infrarossa = 8
		OmbraInv = 9
		OmbraEst = 10
		OmbraCielo = 11
	End Enum

	''' <summary>
	''' Block start rows. Outside gets 100 rows (209–308), while ground (309–339), unheated zones
	''' (340–370) and interior (371–401) get 31 each. The row caps in the writers match these sizes.
	''' </summary>
	Private Enum E_RIGA_DISPERSIONE
		VersoEsterno = 209
		VersoTerreno = 309
		VersoZNR = 340
		Interni = 371
	End Enum

	Public ListaEsterno As List(Of clDispersione_11300)
	Private ListaTerreno As List(Of clDispersione_11300)
	Public ListaZNR As List(Of clDispersione_11300)
	Private ListaInterno As List(Of clDispersione_11300)

	Public Sub New(ByVal GUID_UI As String)
		MyBase.New(GUID_UI)
	End Sub

	''' <summary>
	''' Walks the dispersions of every zone through the base indexer and keeps only opaque
	''' structures. DaCalcolare remembers the structure IDs already accepted, so each structure's
	''' type is checked once. Ground-contact, CASSONETTO and Solaio types are never added to it.
	''' </summary>
	Protected Overrides Sub CaricaDati()
		On Error Resume Next
		Dim DaCalcolare As New List(Of Integer)
		ListaEsterno = New List(Of clDispersione_11300)
		ListaTerreno = New List(Of clDispersione_11300)
		ListaZNR = New List(Of clDispersione_11300)
		ListaInterno = New List(Of clDispersione_11300)

		For Each zona In Zone
			For Each d In Me(zona.id)
				Select Case d.tipoStrutt
					Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
						If Not DaCalcolare.Contains(d.IDStruttura) Then   '' si potrebbe usare la modalit+ per vetri=riferimento  per le altre no
							Dim strutt As Opaca = Me.Opaca(d.IDStruttura)
							Select Case strutt.TipoOpaca
								Case Archivi.Elementi.Opaca.E_TIPO.CONTROTERRA, Archivi.Elementi.Opaca.E_TIPO.CONTROTERRA, Archivi.Elementi.Opaca.E_TIPO.CASSONETTO, Archivi.Elementi.Opaca.E_TIPO.Solaio
									'Passa oltre   I solai non vengono trattati
								Case Else
									DaCalcolare.Add(d.IDStruttura)
							End Select
						End If
					' Non-opaque dispersions skip classification entirely.
					Case Else
						Continue For
				End Select
				' Classification runs in priority order: the unheated-zone or sunspace flag first,
				' then a heated neighbouring building, then the orientation string.
				If DaCalcolare.Contains(d.IDStruttura) Then
					If d.Verso_ZNR OrElse d.Verso_SerraSolare Then
						ListaZNR.Add(d)
					Else
						If d.Verso_Edificio_Confinante_Riscaldato(clGlobal.prog) Then
							ListaInterno.Add(d)
						Else
							Select Case clGlobal.VERSO_DaStringaAEnum(d.Verso)
								Case clGlobal.E_VERSO.Nord, clGlobal.E_VERSO.Sud
									ListaEsterno.Add(d)
								Case clGlobal.E_VERSO.Ovest, clGlobal.E_VERSO.Est
									Dim opaca_lr As Opaca = Me.Opaca(d.IDStruttura)
									If opaca_lr.TipoOpaca = Archivi.Elementi.Opaca.E_TIPO.partizzaninternanonriscaldata OrElse opaca_lr.TipoOpaca = Archivi.Elementi.Opaca.E_TIPO.Solaio_interno Then
										ListaInterno.Add(d)
									End If
								Case clGlobal.E_VERSO.Terreno
									ListaTerreno.Add(d)
								Case clGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE, clGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
									ListaZNR.Add(d)
							End Select
						End If
					End If
				End If

			Next
		Next
	End Sub


	''' <summary>
	''' The four blocks are independent. Each writer returns early when its list is Nothing or
	''' empty.
	''' </summary>
	Protected Overrides Sub Compila()
		On Error Resume Next
		CompilaDispersioniVsEsterno()
		CompilaDispersioniVsTerreno()
		CompilaDispersioniVsZNR()
		CompilaDispersioniVsInterno()
	End Sub

	''' <summary>
	''' Writes the merged result of AccorpaDispersioniEsterne. The cap of 100 keeps rows within
	''' 209–308, before the ground block. Infrared emissivity 0.9 and the three shading factors of 1
	''' are constants, not project data.
	''' </summary>
	Private Sub CompilaDispersioniVsEsterno()
		On Error Resume Next
		If ListaEsterno Is Nothing OrElse ListaEsterno.Count = 0 Then Return

		Dim riga As Int16 = 0
		For Each e As clDispersione_11300 In AccorpaDispersioniEsterne(ListaEsterno)
			If riga >= 100 Then Exit For
			With e
				SettaCella(E_COL_DISPERSIONE.Nome, E_RIGA_DISPERSIONE.VersoEsterno + riga, .Codice)
				SettaCella(E_COL_DISPERSIONE.Struttura, E_RIGA_DISPERSIONE.VersoEsterno + riga, .nome)
				SettaCella(E_COL_DISPERSIONE.Area, E_RIGA_DISPERSIONE.VersoEsterno + riga, .AreaLorda)
				SettaCella(E_COL_DISPERSIONE.Orientamento, E_RIGA_DISPERSIONE.VersoEsterno + riga, .DirezioneEsteso)
				SettaCella(E_COL_DISPERSIONE.Inclinazione, E_RIGA_DISPERSIONE.VersoEsterno + riga, .beta)
				SettaCella(E_COL_DISPERSIONE.Assorbimento, E_RIGA_DISPERSIONE.VersoEsterno + riga, .ApportiSolari_fcDaSchermo_OpacaPrecalcolata)
				SettaCella(E_COL_DISPERSIONE.Infrarossa, E_RIGA_DISPERSIONE.VersoEsterno + riga, 0.9)
				SettaCella(E_COL_DISPERSIONE.OmbraInv, E_RIGA_DISPERSIONE.VersoEsterno + riga, 1)
				SettaCella(E_COL_DISPERSIONE.OmbraEst, E_RIGA_DISPERSIONE.VersoEsterno + riga, 1)
				SettaCella(E_COL_DISPERSIONE.OmbraCielo, E_RIGA_DISPERSIONE.VersoEsterno + riga, 1)
			End With
			riga += 1
		Next
	End Sub

	''' <summary>
	''' The area comes from Dizio_Uso_Opaca when that dictionary has the structure ID. Otherwise
	''' AreaNetta is used. The cap of 31 keeps rows within 371–401.
	''' </summary>
	Private Sub CompilaDispersioniVsInterno()
		On Error Resume Next
		If ListaInterno Is Nothing OrElse ListaInterno.Count = 0 Then Return

		Dim riga As Int16 = 0
		For Each e As clDispersione_11300 In AccorpaDispersioni(ListaInterno)
			If riga >= 31 Then Exit For
			With e
				SettaCella(E_COL_DISPERSIONE.Nome, E_RIGA_DISPERSIONE.Interni + riga, .Codice)
				SettaCella(E_COL_DISPERSIONE.Struttura, E_RIGA_DISPERSIONE.Interni + riga, .nome)
				If clGlobal.prog.Dizio_Uso_Opaca.ContainsKey(.IDStruttura) Then            'SuperficieLorda	
					SettaCella(E_COL_DISPERSIONE.Area, E_RIGA_DISPERSIONE.Interni + riga, clGlobal.prog.Dizio_Uso_Opaca(.IDStruttura))
				Else
					SettaCella(E_COL_DISPERSIONE.Area, E_RIGA_DISPERSIONE.Interni + riga, .AreaNetta)
				End If
			End With
			riga += 1
		Next

	End Sub


	''' <summary>
	''' Only code, name and gross area are written. The cap of 31 stops at row 339, just before the
	''' unheated-zone block.
	''' </summary>
	Private Sub CompilaDispersioniVsTerreno()
		On Error Resume Next
		If ListaTerreno Is Nothing OrElse ListaTerreno.Count = 0 Then Return

		Dim riga As Int16 = 0
		For Each e As clDispersione_11300 In AccorpaDispersioni(ListaTerreno)
			If riga >= 31 Then Exit For
			With e
				SettaCella(E_COL_DISPERSIONE.Nome, E_RIGA_DISPERSIONE.VersoTerreno + riga, .Codice)
				SettaCella(E_COL_DISPERSIONE.Struttura, E_RIGA_DISPERSIONE.VersoTerreno + riga, .nome)
				SettaCella(E_COL_DISPERSIONE.Area, E_RIGA_DISPERSIONE.VersoTerreno + riga, .AreaLorda)
			End With
			riga += 1
		Next

	End Sub

	''' <summary>
	''' The orientation cell is written as an empty string. The cap of 31 keeps rows within 340–370,
	''' before the interior block.
	''' </summary>
	Private Sub CompilaDispersioniVsZNR()
		On Error Resume Next
		If ListaZNR Is Nothing OrElse ListaZNR.Count = 0 Then Return

		Dim riga As Int16 = 0
		For Each e As clDispersione_11300 In AccorpaDispersioni(ListaZNR)
			If riga >= 31 Then Exit For
			With e
				SettaCella(E_COL_DISPERSIONE.Nome, E_RIGA_DISPERSIONE.VersoZNR + riga, .Codice)
				SettaCella(E_COL_DISPERSIONE.Struttura, E_RIGA_DISPERSIONE.VersoZNR + riga, .nome)
				SettaCella(E_COL_DISPERSIONE.Area, E_RIGA_DISPERSIONE.VersoZNR + riga, .AreaLorda)
				SettaCella(E_COL_DISPERSIONE.Orientamento, E_RIGA_DISPERSIONE.VersoZNR + riga, "")
			End With
			riga += 1
		Next

	End Sub

End Class


End Namespace
