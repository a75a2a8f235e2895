' Fills the door section of a worksheet. CaricaDati scans every zone's dispersions for doors,
' collects their door structures, and splits the door dispersions into those toward the outside
' and those toward unheated zones or sunspaces. Compila writes each group in two blocks. The first
' block holds up to six structure rows tagged T1 to T6. The second holds up to 31 dispersion rows
' that point back to those tags and to the nearest earlier non-door dispersion. The private lists
' are shared state between the two overrides, while the lists used to find those earlier
' dispersions come in through the public properties.
Namespace CASACLIMA_PRO
Public Class clCASACLIMA_PRO_Porte
	Inherits clCASACLIMA_PRO_Base

	Public Sub New(ByVal GUID_UI As String)
		MyBase.New(GUID_UI)
	End Sub

#Region "usate dai controls"
	''' <summary>
	''' Supplied from outside the class and searched for the earlier non-door dispersion of each
	''' external door; if it is Nothing or empty, no external door rows are written.
	''' </summary>
	Public Property ListaOpacheEsterno As List(Of Archivi.Edificio.clDispersione_11300)
	''' <summary>
	''' Same role as ListaOpacheEsterno, but for doors toward unheated zones or sunspaces.
	''' </summary>
	Public Property ListaOpacheZNR As List(Of Archivi.Edificio.clDispersione_11300)
#End Region
	''' <summary>
	''' These four lists are rebuilt on every CaricaDati call and are only read by the Compila
	''' methods, so Compila reflects the last load.
	''' </summary>
	Private ListaOpache As List(Of Archivi.Elementi.Opaca)
	Private ListaPrecalcolate As List(Of Archivi.Elementi.Precalcolata)
	Private ListaPorteEsterno As List(Of Archivi.Edificio.clDispersione_11300)
	Private ListaPorteZNR As List(Of Archivi.Edificio.clDispersione_11300)

	Protected Overrides Sub CaricaDati()

		On Error Resume Next

		' Names of door dispersions whose structure has already been collected, so a structure is
		' added once per dispersion name; later dispersions with the same name skip the lookup but
		' are still classified below.
		Dim set_proc As New List(Of String)

		ListaOpache = New List(Of Archivi.Elementi.Opaca)
		ListaPrecalcolate = New List(Of Archivi.Elementi.Precalcolata)

		ListaPorteEsterno = New List(Of Archivi.Edificio.clDispersione_11300)
		ListaPorteZNR = New List(Of Archivi.Edificio.clDispersione_11300)

		' Only dispersions of type Porta are considered; opaque and geometric structures go
		' through Opaca, precalculated ones through Precalcolata, and in both cases the structure
		' must itself be typed as a door.
		For Each Zona As Archivi.clProprietaProgetto.TIPO_ZONE In Zone
			For Each Dispersione As Archivi.Edificio.clDispersione_11300 In Me(Zona.id)
				If Dispersione.tipo <> Archivi.Edificio.clDispersione_11300.TIPO_ELEMENTO_DISPERDENTE.Porta Then Continue For

				Select Case Dispersione.tipoStrutt
					Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA,
						 Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_GEOMETRICA
						If Not set_proc.Contains(Dispersione.nome) Then
							Dim myOpaca As Archivi.Elementi.Opaca = Me.Opaca(Dispersione.IDStruttura)
							If myOpaca.TipoOpaca = Archivi.Elementi.Opaca.E_TIPO.PORTA Then
								ListaOpache.Add(myOpaca)
								set_proc.Add(Dispersione.nome)
							End If
						End If
					Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
						If Not set_proc.Contains(Dispersione.nome) Then
							Dim myPrec As Archivi.Elementi.Precalcolata = Me.Precalcolata(Dispersione.IDStruttura)
							If myPrec.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PORTA Then
								ListaPrecalcolate.Add(myPrec)
								set_proc.Add(Dispersione.nome)
							End If
						End If
				End Select

				' Only dispersions whose name made it into set_proc are sorted, so a Porta
				' dispersion whose structure is not a door type is dropped.
				If set_proc.Contains(Dispersione.nome) Then

					' The unheated-zone and sunspace flags take precedence over orientation; doors
					' toward a heated neighbouring building are deliberately left out of both
					' lists.
					If Dispersione.Verso_ZNR OrElse Dispersione.Verso_SerraSolare Then
						ListaPorteZNR.Add(Dispersione)
					ElseIf Dispersione.Verso_Edificio_Confinante_Riscaldato(Archivi.ClGlobal.prog) Then
					Else

						' Nord and Altro count as external; TERRENO, Provenienza and Nessuno are
						' ignored; ALTRI_SPAZI and unheated zone or sunspace go to the ZNR list.
						Select Case Archivi.ClGlobal.VERSO_DaStringaAEnum(Dispersione.Verso)
							Case Archivi.ClGlobal.E_VERSO.Nord,
								 Archivi.ClGlobal.E_VERSO.Altro
								ListaPorteEsterno.Add(Dispersione)
							Case Archivi.ClGlobal.E_VERSO.TERRENO,
								 Archivi.ClGlobal.E_VERSO.Provenienza
							Case Archivi.ClGlobal.E_VERSO.Nessuno
								'Nessun elemento
							Case Archivi.ClGlobal.E_VERSO.ALTRI_SPAZI,
								 Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
								ListaPorteZNR.Add(Dispersione)
						End Select

					End If

				End If
			Next
		Next

	End Sub

	''' <summary>
	''' Writes the external block before the ZNR block; the two use separate row ranges, so the
	''' order does not change the cells written.
	''' </summary>
	Protected Overrides Sub Compila()

		On Error Resume Next

		CompilaPorteEsterno()
		CompilaPorteZNR()

	End Sub

	Private Sub CompilaPorteEsterno()

		On Error Resume Next

		' Both the property list and the loaded door list must be non-empty, otherwise the whole
		' external section is left untouched.
		If ListaOpacheEsterno Is Nothing OrElse ListaOpacheEsterno.Count = 0 Then Exit Sub
		If ListaPorteEsterno Is Nothing OrElse ListaPorteEsterno.Count = 0 Then Exit Sub

		' The first block has six rows, 366 to 371, ending exactly where PorteEsternoDisp (372)
		' starts; opaque structures take rows first and precalculated ones fill what is left.
		Dim ind As Short = 0 ' indice riga delle opache e precalcolate
		Dim NomeOpache As New Dictionary(Of String, String) 'Coppia Nome Disperdente e Rif Capitolare per le Detrazioni
		Dim U, ro As Double
		Dim DispDetrazione As Archivi.Edificio.clDispersione_11300
		Dim CodiceDispDetrazione As String

		For Each Opaca As Archivi.Elementi.Opaca In ListaOpache
			If ind >= 6 Then Exit For
			Select Case Archivi.ClGlobal.VERSO_DaStringaAEnum(Opaca.DisperdeVerso)
				Case Archivi.ClGlobal.E_VERSO.Nord, Archivi.ClGlobal.E_VERSO.Altro
					With Opaca
						SettaCella(E_COL_PORTE.Nome, E_RIGA_FINESTRE.PorteEsterno + ind, .Nome)
						SettaCella(E_COL_PORTE.U, E_RIGA_FINESTRE.PorteEsterno + ind, .U)
						' Each structure gets the fixed value 35 in the tempo column, and its name
						' is mapped to its tag, e.g. the third row written is T3.
						SettaCella(E_COL_PORTE.tempo, E_RIGA_FINESTRE.PorteEsterno + ind, 35)
						'inserisce in dizionario NomeOpaca - Rif. Capitolare 
						NomeOpache.Add(.Nome, "T" & CStr(ind + 1))
					End With
					ind += 1
			End Select
		Next

		For Each Precalcolata As Archivi.Elementi.Precalcolata In ListaPrecalcolate
			If ind >= 6 Then Exit For
			Select Case Archivi.ClGlobal.VERSO_DaStringaAEnum(Precalcolata.DisperdeVerso)
				Case Archivi.ClGlobal.E_VERSO.Nord, Archivi.ClGlobal.E_VERSO.Altro
					With Precalcolata
						SettaCella(E_COL_PORTE.Nome, E_RIGA_FINESTRE.PorteEsterno + ind, .Nome)
						SettaCella(E_COL_PORTE.U, E_RIGA_FINESTRE.PorteEsterno + ind, .U)
						SettaCella(E_COL_PORTE.tempo, E_RIGA_FINESTRE.PorteEsterno + ind, 35)
						'inserisce in dizionario NomeOpaca - Rif. Capitolare 
						NomeOpache.Add(.Nome, "T" & CStr(ind + 1))
					End With
					ind += 1
			End Select
		Next

		' Rows restart at zero for the dispersion block, which spans 31 rows, 372 to 402, right up
		' to PorteZNR at 403.
		ind = 0 'indice riga per le precedenti

		For Each porta As Archivi.Edificio.clDispersione_11300 In ListaPorteEsterno
			If ind >= 31 Then Exit For
			' A door row is written only if its structure received a tag above, so doors beyond
			' the first six structures, or facing another side, are skipped.
			If Not NomeOpache.ContainsKey(porta.Elemento_Disperdente) Then Continue For

			'non scrivo solo le finestre vetrate ma anche eventuali vetri finti con opache genericamente trasparenti

			DispDetrazione = GetOpacaDetrazione(ListaOpacheEsterno, porta)
			If DispDetrazione Is Nothing Then Continue For

			CodiceDispDetrazione = CodiceDispersioneAccorpata(DispDetrazione.Codice)

			With porta
				SettaCella(E_COL_PORTE.Nome, E_RIGA_FINESTRE.PorteEsternoDisp + ind, .Codice)
				SettaCella(E_COL_PORTE.U, E_RIGA_FINESTRE.PorteEsternoDisp + ind, .NElementi)
				SettaCella(E_COL_PORTE.ro, E_RIGA_FINESTRE.PorteEsternoDisp + ind, NomeOpache(.Elemento_Disperdente))
				SettaCella(E_COL_PORTE.tempo, E_RIGA_FINESTRE.PorteEsternoDisp + ind, CodiceDispDetrazione)
				' With Hk set, ro is the net area divided by Hk, e.g. area 2.1 and Hk 1.05 give ro
				' 2. With Hk zero, ro comes from BaseNetta, then the structure's L, then 1, and U
				' is area over ro, e.g. 2.1 / 0.9 = 2.333.
				U = .Hk
				If U = 0 Then
					ro = .BaseNetta
					If ro <= 0 Then
						If .tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
							Dim myPrec As Archivi.Elementi.Precalcolata = GetPrecalcolataPorta(ListaPrecalcolate, porta)
							ro = myPrec.L
						Else
							Dim myOpaca As Archivi.Elementi.Opaca = GetOpacaPorta(ListaOpache, porta)
							ro = myOpaca.L
						End If
						' If the structure lookup returns Nothing, reading L fails and execution
						' resumes with ro unchanged, so this fallback to 1 also covers that case
						' and keeps the division finite.
						If ro <= 0 Then ro = 1
					End If
					U = .AreaAlNetto / ro
				Else
					ro = .AreaAlNetto / U
				End If
				SettaCella(E_COL_PORTE.pei, E_RIGA_FINESTRE.PorteEsternoDisp + ind, ro)
				SettaCella(E_COL_PORTE.gwp, E_RIGA_FINESTRE.PorteEsternoDisp + ind, U)
			End With
			ind += 1
		Next

	End Sub

	''' <summary>
	''' Mirrors CompilaPorteEsterno for the ZNR lists, using rows 403 to 408 for structures and 409
	''' to 439 for door dispersions.
	''' </summary>
	Private Sub CompilaPorteZNR()

		On Error Resume Next

		If ListaOpacheZNR Is Nothing OrElse ListaOpacheZNR.Count = 0 Then Exit Sub
		If ListaPorteZNR Is Nothing OrElse ListaPorteZNR.Count = 0 Then Exit Sub

		Dim ind As Short = 0 ' indice riga delle opache e precalcolate
		Dim NomeOpache As New Dictionary(Of String, String) 'Coppia Nome Disperdente e Rif Capitolare per le Detrazioni
		Dim U, ro As Double
		Dim DispDetrazione As Archivi.Edificio.clDispersione_11300
		Dim CodiceDispDetrazione As String

		For Each Opaca As Archivi.Elementi.Opaca In ListaOpache
			If ind >= 6 Then Exit For
			' Only structures toward ALTRI_SPAZI or an unheated zone get rows here, so a door toward a sunspace is
			' written only if its structure has one of those sides.
			Select Case Archivi.ClGlobal.VERSO_DaStringaAEnum(Opaca.DisperdeVerso)
				Case Archivi.ClGlobal.E_VERSO.ALTRI_SPAZI,
					 Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
					With Opaca
						SettaCella(E_COL_PORTE.Nome, E_RIGA_FINESTRE.PorteZNR + ind, .Nome)
						SettaCella(E_COL_PORTE.U, E_RIGA_FINESTRE.PorteZNR + ind, .U)
						SettaCella(E_COL_PORTE.tempo, E_RIGA_FINESTRE.PorteZNR + ind, 35)
						'inserisce in dizionario NomeOpaca - Rif. Capitolare 
						NomeOpache.Add(.Nome, "T" & CStr(ind + 1))
					End With
					ind += 1
			End Select
		Next

		For Each Precalcolata As Archivi.Elementi.Precalcolata In ListaPrecalcolate
			If ind >= 6 Then Exit For
			Select Case Archivi.ClGlobal.VERSO_DaStringaAEnum(Precalcolata.DisperdeVerso)
				Case Archivi.ClGlobal.E_VERSO.ALTRI_SPAZI,
					 Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE
					With Precalcolata
						SettaCella(E_COL_PORTE.Nome, E_RIGA_FINESTRE.PorteZNR + ind, .Nome)
						SettaCella(E_COL_PORTE.U, E_RIGA_FINESTRE.PorteZNR + ind, .U)
						SettaCella(E_COL_PORTE.tempo, E_RIGA_FINESTRE.PorteZNR + ind, 35)
						'inserisce in dizionario NomeOpaca - Rif. Capitolare 
						NomeOpache.Add(.Nome, "T" & CStr(ind + 1))
					End With
					ind += 1
			End Select
		Next

		ind = 0 'indice riga per le precedenti

		For Each porta As Archivi.Edificio.clDispersione_11300 In ListaPorteZNR
			If ind >= 31 Then Exit For
			' Same filter as the external block: only doors whose structure was tagged in this
			' section's first block are written.
			If Not NomeOpache.ContainsKey(porta.Elemento_Disperdente) Then Continue For

			'non scrivo solo le finestre vetrate ma anche eventuali vetri finti con opache genericamente trasparenti

			DispDetrazione = GetOpacaDetrazione(ListaOpacheZNR, porta)
			If DispDetrazione Is Nothing Then Continue For

			CodiceDispDetrazione = CodiceDispersioneAccorpata(DispDetrazione.Codice)

			With porta
				SettaCella(E_COL_PORTE.Nome, E_RIGA_FINESTRE.PorteZNRDisp + ind, .Codice)
				SettaCella(E_COL_PORTE.U, E_RIGA_FINESTRE.PorteZNRDisp + ind, .NElementi)
				SettaCella(E_COL_PORTE.ro, E_RIGA_FINESTRE.PorteZNRDisp + ind, NomeOpache(.Elemento_Disperdente))
				SettaCella(E_COL_PORTE.tempo, E_RIGA_FINESTRE.PorteZNRDisp + ind, CodiceDispDetrazione)
				U = .Hk
				If U = 0 Then
					ro = .BaseNetta
					If ro <= 0 Then
						If .tipoStrutt = Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA Then
							Dim myPrec As Archivi.Elementi.Precalcolata = GetPrecalcolataPorta(ListaPrecalcolate, porta)
							ro = myPrec.L
						Else
							Dim myOpaca As Archivi.Elementi.Opaca = GetOpacaPorta(ListaOpache, porta)
							ro = myOpaca.L
						End If
						If ro <= 0 Then ro = 1
					End If
					U = .AreaAlNetto / ro
				Else
					ro = .AreaAlNetto / U
				End If
				SettaCella(E_COL_PORTE.pei, E_RIGA_FINESTRE.PorteZNRDisp + ind, ro)
				SettaCella(E_COL_PORTE.gwp, E_RIGA_FINESTRE.PorteZNRDisp + ind, U)
			End With
			ind += 1
		Next

	End Sub

	''' <summary>
	''' Matches the structure by Id against the dispersion's IDStruttura; returns Nothing when no
	''' element matches or the search throws.
	''' </summary>
	Private Function GetOpacaPorta(ByVal porte As List(Of Archivi.Elementi.Opaca), ByVal dispersione As Archivi.Edificio.clDispersione_11300) As Archivi.Elementi.Opaca

		Dim Disp As Archivi.Edificio.clDispersione_11300 = dispersione
		Dim Porta As Archivi.Elementi.Opaca

		Try
			Porta = porte.Find(Function(x) x.Id = Disp.IDStruttura)
		Catch ex As Exception
			Porta = Nothing
		End Try

		Return Porta

	End Function

	''' <summary>
	''' Same lookup as GetOpacaPorta for precalculated structures.
	''' </summary>
	Private Function GetPrecalcolataPorta(ByVal porte As List(Of Archivi.Elementi.Precalcolata), ByVal dispersione As Archivi.Edificio.clDispersione_11300) As Archivi.Elementi.Precalcolata

		Dim Disp As Archivi.Edificio.clDispersione_11300 = dispersione
		Dim Porta As Archivi.Elementi.Precalcolata

		Try
			Porta = porte.Find(Function(x) x.Id = Disp.IDStruttura)
		Catch ex As Exception
			Porta = Nothing
		End Try

		Return Porta

	End Function

	''' <summary>
	''' Returns the non-door dispersion with the highest Crono still below the door's Crono, or
	''' Nothing if none exists or the query fails.
	''' </summary>
	Private Function GetOpacaDetrazione(ByVal dispersioni As List(Of Archivi.Edificio.clDispersione_11300), ByVal porta As Archivi.Edificio.clDispersione_11300) As Archivi.Edificio.clDispersione_11300

		Try
			' Sorting by Crono ascending makes Last the closest earlier element, e.g. Crono values
			' 3, 7 and 12 before a door at 14 yield the one at 12.
			Dim vList2 As IEnumerable(Of Archivi.Edificio.clDispersione_11300) = From x In dispersioni.AsQueryable Where x.Crono < porta.Crono AndAlso x.tipo <> Archivi.Edificio.clDispersione_11300.TIPO_ELEMENTO_DISPERDENTE.Porta Order By x.Crono
			If vList2 Is Nothing Then Return Nothing
			If vList2.Count = 0 Then Return Nothing
			Return vList2.Last
		Catch ex As Exception
			Return Nothing
		End Try

	End Function

	''' <summary>
	''' Worksheet column numbers, starting at 1.
	''' </summary>
	Private Enum E_COL_DISPERSIONI As Integer
		Foglio = 1
		Nome = 2
		Quantita = 3
		Struttura = 4
		Parete = 5
		L = 6
		H = 7
	End Enum

	''' <summary>
	''' Column numbers shared by both blocks: the structure block uses Nome, U and tempo, while the
	''' dispersion block reuses Nome, U, ro, tempo, pei and gwp for its own values.
	''' </summary>
	Private Enum E_COL_PORTE As Integer
		Foglio = 1
		Nome = 2
		U = 3
		ro = 4
		tempo = 5
		pei = 6
		gwp = 7
		gwpProcesso = 8
		ap = 9
	End Enum

	''' <summary>
	''' First worksheet row of each block; each structure block is six rows long and sits directly
	''' above its dispersion block.
	''' </summary>
	Private Enum E_RIGA_FINESTRE As Integer

		PorteEsterno = 366
		PorteEsternoDisp = 372
		PorteZNR = 403
		PorteZNRDisp = 409
	End Enum


End Class
End Namespace
