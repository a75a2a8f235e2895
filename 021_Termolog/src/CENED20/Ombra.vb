Imports System.Xml
Imports System.Data.SqlServerCe
Imports System.Text
Imports System.IO

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Archivi.clProgetto
Imports TERMOLOG.Archivi.Edificio
Imports Termolog.CENED_2_0

Namespace CENED20
	''' <summary>
	''' Rappresenta i valori da assegnare ai serramenti che generano un apporto radiativo (serramenti e terrazze).
	''' </summary>
	Public Class Ombra

#Region "Dati locali"
		Public Property Nome As String

		Public Property IDStruttura As Integer
		Public Property tipoStrutt As E_TIPO_STRUTTURA
		Public Property GUIDApporti As String

		''' <summary>
		''' Angolo azimutale del serramento, espresso in gradi.
		''' </summary>
		Public Property Beta As Double
#End Region

#Region "Dati XML"
		''' <summary>
		''' Angolo azimutale dell'aletta della finestra e/o dei frontalini nel caso di Ombre;
		''' espresso in gradi.
		''' </summary>
		Public Property Beta_f As Double

		''' <summary>
		''' Angolo azimutale delle aperture rispetto al nord; espresso in gradi compresi
		''' tra 0° e 90°.
		''' </summary>
		Public Property Gamma As Double

		''' <summary>
		''' Angolo di inclinazione del soggetto microclimatico del muro verticale nel
		''' caso di Ombre, lasciare vuoto per le Terrazze.
		''' </summary>
		Public Property Alpha_o As Double

		''' <summary>
		''' Angolo di inclinazione dell'aggetto orizzontale per le Ombre, lasciare vuoto
		''' per le Terrazze.
		''' </summary>
		Public Property Alpha_h As Double


		''' <summary>
		''' Latitudine della località espressa in gradi (esempio "45" se la latitudine è
		''' di 45,2°).
		''' </summary>
		Public Property LatitudineGradi As Integer

		''' <summary>
		''' Latitudine della località espressa in primi (esempio "12" se la latitudine è
		''' di 45,2°).
		''' </summary>
		Public Property LatitudinePrimi As Integer

		''' <summary>
		''' Fattore zenit per la corrispondente località, espresso in MJ/m2 (Tabelle UNI
		''' 10349).
		''' </summary>
		Public Property Z As Integer

		''' <summary>
		''' Tipo di irraggiamento: comporta l'inizio dei dati mensili nell'XML (tag).
		''' </summary>
		Public Property IDIrraggiamento As Integer

		''' <summary>
		''' Definisce il tipo di albedo da applicarsi al gruppo di serramenti descritto.
		''' </summary>
		Public Property Albedo() As E_ALBEDO() = New E_ALBEDO(11) {}

		'Elenco dei valori di irraggiamento mensile
		Public Property t_a_y As Double() = New Double(11) {}
		Public Property t_a_y2 As Double() = New Double(11) {}
		Public Property t_t_y As Double() = New Double(11) {}
		Public Property t_t_y2 As Double() = New Double(11) {}

		''' <summary>
		''' Secondo il modello di calcolo del capitolo 3, fattore di trasmissione solare
		''' totale della finestra chiusa in presenza di schermature mobili, senza IAC, per
		''' irraggiamento radiale (68 %).
		''' </summary>
		Public Property g_n_sh_b As Double

		''' <summary>
		''' Secondo il modello di calcolo del del capitolo 3, fattore di trasmissione
		''' solare totale della finestra chiusa in presenza di schermature mobili, senza
		''' IAC, per irraggiamento diffuso e misto (32 %).
		''' </summary>
		Public Property g_n_sh_d As Double

		''' <summary>
		''' g_n secondo il modello di calcolo della norma UNI EN ISO 52018-1:2022, capitolo
		''' 10.3.2, senza IAC, in regime di irraggiamento misto (68,32 %).
		''' </summary>
		Public Property g_n As Double

		''' <summary>
		''' Fattore schermante delle tende.
		''' </summary>
		Public Property f_sh_tende As Double

		Public Property TipoVetro As Integer


#End Region

#Region "Proprietà utili"
		''' <summary>
		''' Key made from the angles rounded to whole degrees with CInt (banker's rounding, so 2.5
		''' becomes 2) plus IDFinestra. For example, Beta 90.4, Gamma 45, Alpha_h 30, Alpha_o 0,
		''' Beta_f 0 on window 12 gives "90|45|30|0|0|12". Every non-window ends in 0.
		''' </summary>
		Public ReadOnly Property Chiave() As String
			Get
				Dim listone As New List(Of String)
				listone.Add(CInt(Beta))
				listone.Add(CInt(Gamma))
				listone.Add(CInt(Alpha_h))
				listone.Add(CInt(Alpha_o))
				listone.Add(CInt(Beta_f))
				listone.Add(IDFinestra)
				Return String.Join("|", listone)
			End Get
		End Property

		''' <summary>
		''' Only window structures carry their ID. Any other type returns 0, which ToXML_Cened20
		''' treats as not transparent.
		''' </summary>
		Public ReadOnly Property IDFinestra As Integer
			Get
				If tipoStrutt = E_TIPO_STRUTTURA.FINESTRA Then
					Return IDStruttura
				Else
					Return 0
				End If
			End Get
		End Property

		''' <summary>
		''' Maps the project albedo value to the code written in the XML: 0 to 14 become 2 to 16, 15
		''' becomes 1, and anything else becomes 0. mese must be 0 to 11 to index Albedo.
		''' </summary>
		Default Public ReadOnly Property AlbedoCENED(ByVal mese As Integer) As Integer
			Get
				Select Case Albedo(mese)
					Case 0 : Return 2
					Case 1 : Return 3
					Case 2 : Return 4
					Case 3 : Return 5
					Case 4 : Return 6
					Case 5 : Return 7
					Case 6 : Return 8
					Case 7 : Return 9
					Case 8 : Return 10
					Case 9 : Return 11
					Case 10 : Return 12
					Case 11 : Return 13
					Case 12 : Return 14
					Case 13 : Return 15
					Case 14 : Return 16
					Case 15 : Return 1
					Case Else : Return 0
				End Select
			End Get
		End Property
#End Region


		''' <summary>
		''' Caricamento dei dati dal Database.
		''' </summary>
		Public Sub RetrieveFromDB(disp As clDispersione_11300)
			' Errors are swallowed, so a failing read leaves the remaining fields at their
			' previous values.
			On Error Resume Next

			With disp
				'-Dati da DB
				Nome = String.Empty
				IDStruttura = .IDStruttura
				tipoStrutt = .tipoStrutt
				GUIDApporti = .GUIDApporti
				Beta = .beta
				Gamma = .gamma

				' Angles are reset before taking the maxima, so a second call keeps nothing from
				' an earlier structure.
				Beta_f = 0
				Alpha_o = 0									'Angolo di inclinazione del soggetto microclimatico del muro verticale.
				Alpha_h = 0

				'-Controllo sugli apporti definiti per la dispersione
				If String.IsNullOrEmpty(GUIDApporti) = False Then
					' Each angle keeps the largest value among the apporti of its type and never
					' goes below 0. Fins and frontalini/tende both feed Beta_f.
					For Each app As clApportoSolare In .collApporti
						Select Case app.tipoApporto
							Case clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA
								Alpha_h = Math.Max(Alpha_h, app.Angolo)
							Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
								Alpha_o = Math.Max(Alpha_o, app.Angolo)
							Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO
								Beta_f = Math.Max(Beta_f, app.Angolo)
							Case clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
								Beta_f = Math.Max(Beta_f, app.Angolo)
						End Select

						' Nome is the first non-empty description in collApporti order.
						If String.IsNullOrEmpty(Nome) Then Nome = app.descrizione
					Next
				End If
			End With
		End Sub


		''' <summary>
		''' Caricamento dati localita da XML da inviare a CENED.
		''' </summary>
		Public Sub CaricaDatiLocalità(DatiLocalita As datiClimaticiOutputType)
			On Error Resume Next

			With DatiLocalita
				LatitudineGradi = .latitudineGradi
				LatitudinePrimi = .latitudinePrimi
				Z = .z
			End With

		End Sub

		''' <summary>
		''' Caricamento dati mensili da XML da inviare a CENED.
		''' </summary>
		Public Sub CaricaDatiMensili(DatiIrraggiamento() As irraggiamentoMensileOutputType)
			On Error Resume Next
			Dim Mese As Int16

			' Albedo comes from the global project, not from DatiIrraggiamento. The array must
			' hold 12 months; a month with no entry keeps its previous values without any error
			' reaching the caller.
			For Mese = 0 To 11
				'--------------------------------------------------------------
				'Caricamento dati da CENED
				'--------------------------------------------------------------
				Albedo(Mese) = ClGlobal.prog.Albedo_Mensile(Mese)

				With DatiIrraggiamento(Mese)
					t_a_y(Mese) = .t_a_y
					t_a_y2(Mese) = .t_a_y2
					t_t_y(Mese) = .t_t_y
					t_t_y2(Mese) = .t_t_y2
				End With
			Next
		End Sub

		''' <summary>
		''' Caricamento dati schermatura da XML da inviare a CENED.
		''' </summary>
		Public Sub CaricaDatiSchermatura(DatiSchermatura As serramentiOutputType)
			On Error Resume Next

			With DatiSchermatura
				g_n_sh_b = .g_n_sh_b
				g_n_sh_d = .g_n_sh_d
				g_n = .g_n
				f_sh_tende = .f_sh_tende
			End With
		End Sub


		''' <summary>
		''' Preparazione del file XML da inviare a CENED caricando in memoria il risulato previsto.
		''' </summary>
		Public Sub ToXML_Cened20(nomefilexmlIN As String)
			' Errors, including a failed file write, reach the caller.
			On Error GoTo 0

			Dim SB As New StringBuilder

			ClCENED_Plus_2_0.ToXML_Apri(SB, "Ombre")
			'-Dati che prevedono solo un valore
			ClCENED_Plus_2_0.ToXML_Argomento(SB, "trasparente", IIf(IDFinestra <> 0, "true", "false"))
			If IDFinestra <> 0 Then
				ClCENED_Plus_2_0.ToXML_Argomento(SB, "tipoVetro", TipoVetro.ToString())
			Else
				ClCENED_Plus_2_0.ToXML_Argomento(SB, "tipoVetro", "2")
			End If

			ClCENED_Plus_2_0.ToXML_Argomento(SB, "verificaSchermatura", "false")
			' Str$ always writes "." as the decimal separator whatever the culture, and it puts a
			' space before non-negative numbers, hence Trim.
			ClCENED_Plus_2_0.ToXML_Argomento(SB, "phi_gradi", Str$(LatitudineGradi).Trim)
			ClCENED_Plus_2_0.ToXML_Argomento(SB, "phi_primi", Str$(LatitudinePrimi).Trim)
			ClCENED_Plus_2_0.ToXML_Argomento(SB, "z", Str$(Z).Trim)
			ClCENED_Plus_2_0.ToXML_Argomento(SB, "beta", Str$(Beta).Trim)
			ClCENED_Plus_2_0.ToXML_Argomento(SB, "gamma", Str$(Gamma).Trim)
			' Zero angles are left out of the XML instead of being written as 0.
			If Alpha_o <> 0 Then ClCENED_Plus_2_0.ToXML_Argomento(SB, "alpha_o", Str$(Alpha_o).Trim)
			If Alpha_h <> 0 Then ClCENED_Plus_2_0.ToXML_Argomento(SB, "alpha_h", Str$(Alpha_h).Trim)
			If Beta_f <> 0 Then ClCENED_Plus_2_0.ToXML_Argomento(SB, "beta_f_sx", Str$(Beta_f).Trim)

			'-Dati mensili-----------------------------------------
			Dim MeseCumulo As Int16
			For MeseCumulo = 0 To 11
				' Month elements are indexed 0 to 11, the same as the array positions.
				ClCENED_Plus_2_0.ToXML_ArgomentoApri(SB, $"datiMensili[{MeseCumulo.ToString}]")
				ClCENED_Plus_2_0.ToXML_Argomento(SB, "tipoAlbedo", Me.AlbedoCENED(MeseCumulo).ToString)

				'Valori ricavati da CENED
				ClCENED_Plus_2_0.ToXML_Argomento(SB, "t_a_y", Str$(t_a_y(MeseCumulo)).Trim)
				ClCENED_Plus_2_0.ToXML_Argomento(SB, "t_t_y", Str$(t_t_y(MeseCumulo)).Trim)
				ClCENED_Plus_2_0.ToXML_Argomento(SB, "t_a_y2", Str$(t_a_y2(MeseCumulo)).Trim)
				ClCENED_Plus_2_0.ToXML_Argomento(SB, "t_t_y2", Str$(t_t_y2(MeseCumulo)).Trim)
				ClCENED_Plus_2_0.ToXML_ArgomentoChiudi(SB)
			Next

			'-Dati che prevedono solo un valore
			If IDFinestra <> 0 Then
				If g_n_sh_b > 0 Then ClCENED_Plus_2_0.ToXML_Argomento(SB, "g_n_sh_b", Str$(g_n_sh_b).Trim)
				If g_n_sh_d > 0 Then ClCENED_Plus_2_0.ToXML_Argomento(SB, "g_n_sh_d", Str$(g_n_sh_d).Trim)
				If g_n > 0 Then ClCENED_Plus_2_0.ToXML_Argomento(SB, "g_n", Str$(g_n).Trim)
				If f_sh_tende > 0 Then ClCENED_Plus_2_0.ToXML_Argomento(SB, "f_sh_tende", Str$(f_sh_tende).Trim)
			End If

			ClCENED_Plus_2_0.ToXML_Chiudi(SB)
			'---------------------------

			File.WriteAllText(nomefilexmlIN, SB.ToString)

		End Sub

	End Class


	Public Class clCollezione_Ombre
		Inherits List(Of Ombra)

		''' <summary>
		''' Caricamento dati dal Database.
		''' </summary>
		Public Sub RetrieveFromDB(cnn As SqlCeConnection, idZone As List(Of Integer), idZoneNon As List(Of Integer))

			' A failing query or row raises the error to the caller, after releasing the reader and
			' any connection opened here.
			On Error GoTo ErroreCaricamento

			Dim _clDisp As clDispersione_11300
			Dim _clOmb As Ombra
			Dim _closeFlagCnn As Boolean
			Dim _SQL As String


			' Clearing first keeps repeated loads from duplicating entries.
			Clear()

			' A connection opened here is closed at the end, while a connection passed in by the
			' caller stays open.
			_closeFlagCnn = (cnn Is Nothing)
			If _closeFlagCnn Then cnn = ClGlobal.ApriConnessioneDB(False)

			Dim CmdLocale = cnn.CreateCommand
			Dim drLocale As SqlCeDataReader
			For Each _idZ As Integer In idZone
				'----------------------------------------------
				'ZONE
				'-Recupero dei dati
				'1) Muri ed apporti 
				'2) Finestre (in ordine di GUID (GUID equivalenti))
				_SQL = $"SELECT * FROM Dispersioni WHERE GUIDApporti<>'' AND idzona={_idZ}"
				' First query: every row with a non-empty GUIDApporti, whatever its tipostru. Rows
				' whose GUIDApporti is NULL match neither this query nor the NOT query below,
				' because both comparisons give unknown.
				CmdLocale.CommandText = _SQL
				drLocale = CmdLocale.ExecuteReader()


				If drLocale.IsClosed = False Then
					While (drLocale.Read())
						'-Elimino eventuali livelli decimali
						If drLocale("beta") IsNot System.DBNull.Value _
						AndAlso drLocale("gamma") IsNot System.DBNull.Value Then
							' Reached only when both beta and gamma are non-null; other rows
							' produce no Ombra.
							_clDisp = New clDispersione_11300()

							_clDisp.RecuperaDati_DispersioniDiLocale(cnn, drLocale)

							_clOmb = New Ombra
							_clOmb.RetrieveFromDB(_clDisp)
							Me.Add(_clOmb)
						End If
					End While
				End If
				drLocale.Close()

				'3) Solo finestre non contigue ad altri knot
				_SQL = $"SELECT * FROM Dispersioni WHERE NOT GUIDApporti<>'' AND tipostru=2 AND idzona={_idZ}"
				' Second query: rows with an empty GUIDApporti are read only when tipostru=2, so
				' the two queries never return the same row twice.
				CmdLocale.CommandText = _SQL
				drLocale = CmdLocale.ExecuteReader()

				If drLocale.IsClosed = False Then
					While (drLocale.Read())
						'-Elimino eventuali livelli decimali
						If drLocale("beta") IsNot System.DBNull.Value _
						AndAlso drLocale("gamma") IsNot System.DBNull.Value Then
							_clDisp = New clDispersione_11300()

							_clDisp.RecuperaDati_DispersioniDiLocale(cnn, drLocale)

							_clOmb = New Ombra
							_clOmb.RetrieveFromDB(_clDisp)
							Me.Add(_clOmb)
						End If
					End While
				End If
				drLocale.Close()
			Next

			'----------------------------------------------
			'ZONE NON
			For Each _idZ As Integer In idZoneNon
				'-Recupero dei dati
				'1) Muri ed apporti 
				'2) Finestre (in ordine di GUID (GUID equivalenti))
				_SQL = $"SELECT * FROM DispersioniNon WHERE GUIDApporti<>'' AND idzona={_idZ}"
				' The same two queries are run against DispersioniNon for idZoneNon, loading rows
				' through RecuperaDati_DispersioniDiZonaNON.
				CmdLocale.CommandText = _SQL
				drLocale = CmdLocale.ExecuteReader()

				If drLocale.IsClosed = False Then
					While (drLocale.Read())
						'-Elimino eventuali livelli decimali
						If drLocale("beta") IsNot System.DBNull.Value _
						AndAlso drLocale("gamma") IsNot System.DBNull.Value Then
							_clDisp = New clDispersione_11300()

							_clDisp.RecuperaDati_DispersioniDiZonaNON(cnn, drLocale)

							_clOmb = New Ombra
							_clOmb.RetrieveFromDB(_clDisp)
							Me.Add(_clOmb)
						End If
					End While
				End If
				drLocale.Close()

				'3) Solo finestre non contigue ad altri knot
				_SQL = $"SELECT * FROM DispersioniNon WHERE NOT GUIDApporti<>'' AND tipostru=2 AND idzona={_idZ}"
				CmdLocale.CommandText = _SQL
				drLocale = CmdLocale.ExecuteReader()

				If drLocale.IsClosed = False Then
					While (drLocale.Read())
						'-Elimino eventuali livelli decimali
						If drLocale("beta") IsNot System.DBNull.Value _
						AndAlso drLocale("gamma") IsNot System.DBNull.Value Then
							_clDisp = New clDispersione_11300()

							_clDisp.RecuperaDati_DispersioniDiZonaNON(cnn, drLocale)

							_clOmb = New Ombra
							_clOmb.RetrieveFromDB(_clDisp)
							Me.Add(_clOmb)
						End If
					End While
				End If
				drLocale.Close()
			Next

			'Chiusura e messa in libertà
			_clDisp = Nothing
			_clOmb = Nothing

			If _closeFlagCnn Then
				clHelperDBSqlCE.ChiudiDB(cnn)
				cnn = Nothing
			End If
			Exit Sub

ErroreCaricamento:
			If drLocale IsNot Nothing AndAlso drLocale.IsClosed = False Then drLocale.Close()
			If _closeFlagCnn AndAlso cnn IsNot Nothing Then clHelperDBSqlCE.ChiudiDB(cnn)
			Throw Err.GetException()

		End Sub

	End Class

End Namespace
