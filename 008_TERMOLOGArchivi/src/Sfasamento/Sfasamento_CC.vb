' Builds a 24-hour day profile in which each hour gets an outdoor temperature and, for a chosen
' compass direction, an irradiation value. The constructor fills a placeholder sine-shaped day.
' RetrieveFromDB replaces it by reading TMax, DeltaTMax and latitude from the Comune table,
' scaling the shared hourly factor curve (FattoreT over FT) and interpolating irradiation between
' the two bracketing latitudes of a built-in table. That table is a lazily built shared cache that
' Irradia fills on the first read of Archivio_ValoriIrradianza. Hours are used as indexes 0 to 23
' into GiornoEstivo, so the list must keep 24 entries in hour order.
Imports TERMOLOG.Archivi.BaseDati

Namespace Sfasamento
Public Class Sfasamento_CC

#Region "IDati"
	''' <summary>
	''' Holds 24 entries whose index equals Ora; RetrieveFromDB writes irradiation by using the hour
	''' column of a table row as an index into this list.
	''' </summary>
	Public Property GiornoEstivo As List(Of DatiOra) = New List(Of DatiOra)

	''' <summary>
	''' Set by RetrieveFromDB from the 2013 or 2009 column, depending on norma2013; it stays 0 when
	''' no row is read.
	''' </summary>
	Public Property TMax As Double

	Public Property DeltaTMax As Double

#End Region

	Public Sub New()
		CreaDefault()
	End Sub

	''' <summary>
	''' Fills a placeholder day with zero irradiation and temperature 25 + 3·sin(2πh/23): h = 0 and
	''' h = 23 both give 25, and h = 6 gives about 28.0.
	''' </summary>
	Private Sub CreaDefault()
		Dim Arg As Double
		Dim FatT As Double
		For h As Integer = 0 To 23
			Arg = h * 2 * Math.PI / 23.0#
			FatT = 25.0# + 3 * Math.Sin(Arg)
			Dim G As New DatiOra(h, FatT, 0)
			GiornoEstivo.Add(G)
		Next
	End Sub

	''' <summary>
	''' Loads data for idComune and rebuilds GiornoEstivo. norma2013 picks which TMax/DeltaTMax
	''' column pair is read, and Direzione picks the table column used for irradiation.
	''' </summary>
	Public Sub RetrieveFromDB(ByVal idComune As Integer, ByVal nomeDb As String, ByVal Direzione As String, ByVal norma2013 As Boolean)
		' These locals hide the properties of the same name; they are copied to Me.TMax and
		' Me.DeltaTMax after the read.
		Dim TMax As Double
		Dim DeltaTMax As Double
		Dim Lat_Grad As Double
		Dim Lat_Min As Double
		' With On Error Resume Next a failing step is skipped and execution goes on, so when no
		' row is read all four values stay 0 and a day is still produced.
		On Error Resume Next
		Dim conn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnection(nomeDb)
		Using cm As SqlServerCe.SqlCeCommand = conn.CreateCommand
			If norma2013 Then
				cm.CommandText = String.Format("SELECT TMax_2013,DeltaTMax_2013,LatitudineG,LatitudineM FROM Comune WHERE idComune={0}", idComune.ToString)
			Else
				cm.CommandText = String.Format("SELECT TMax_2009,DeltaTMax_2009,LatitudineG,LatitudineM FROM Comune WHERE idComune={0}", idComune.ToString)
			End If
			Dim dr As SqlServerCe.SqlCeDataReader = cm.ExecuteReader
			' Only the first matching row is used.
			If dr.Read Then
				TMax = dr(0)
				DeltaTMax = dr(1)
				Lat_Grad = dr(2)
				Lat_Min = dr(3)
			End If
			dr.Close()
		End Using
		Me.TMax = TMax
		Me.DeltaTMax = DeltaTMax

		' Recupero dei dati per il giorno estivo
		GiornoEstivo = New List(Of DatiOra)
		' Each hour is TMax minus DeltaTMax scaled by the factor curve. With TMax 32 and DeltaTMax
		' 10, hour 15 (factor 0) gives 32, hour 5 (factor 1.0) gives 22 and hour 12 (factor 0.23)
		' gives 29.7. Irradiation restarts at 0 for every hour.
		For h As Integer = 0 To 23
			Dim d As New DatiOra(h, 0, 0)
			d.TEsterna = TMax - DeltaTMax * Sfasamento_CC.FattoreT(h)
			GiornoEstivo.Add(d)
		Next

		' Ora calcolo il campo irradiante
		Dim RosaNumero As Integer

		' Maps the direction to a column of a table row; column 0 is the hour and column 10 the
		' latitude, so 1 to 9 are the data columns. Any other string leaves RosaNumero at 0, so
		' the irradiation step is skipped and every hour keeps 0.
		Select Case Direzione.ToUpper
			Case "", "-", "ORIZZONTALE"
				' Specifica di non avere parete XY
				RosaNumero = 9
			Case "N"
				RosaNumero = 5
			Case "S"
				RosaNumero = 1
			Case "E"
				RosaNumero = 3
			Case "W"
				RosaNumero = 7
			Case "NE"
				RosaNumero = 4
			Case "NW"
				RosaNumero = 6
			Case "SE"
				RosaNumero = 2
			Case "SW"
				RosaNumero = 8
		End Select

		If RosaNumero > 0 Then
			' Decimal degrees: 41° 30' gives 41.5, which is floored to 41 before the bracket
			' lookup.
			Dim latEff As Double = Lat_Grad + Lat_Min / 60.0
			Dim latInf As Double = Math.Floor(latEff)
			Dim latSup As Double
			' Overwrites latInf with the lower table latitude and sets latSup to the upper one, so
			' 41 becomes 40 and 42.
			calcolaLatSupEInf(latSup, latInf)

			Dim Irr As Double
			Dim p1 As List(Of List(Of Double)) = Archivio_ValoriIrradianza(latSup)
			Dim P2 As List(Of List(Of Double)) = Archivio_ValoriIrradianza(latInf)
			' Latitude 38 has rows for hours 5 to 18 while the other latitudes run from 5 to 19,
			' so the counts differ only when latSup is 40 and latInf is 38.
			Dim flag As Boolean = (p1.Count <> P2.Count)
			Dim h As Integer
			Dim dist As Double

			' Iterates over the upper-latitude rows; when the counts differ, the extra last row
			' (hour 19) is taken from p1 alone because P2 has no matching row.
			For h = 0 To p1.Count - 1
				dist = latInf - latSup
				Irr = p1(h)(RosaNumero)
				If h = p1.Count - 1 AndAlso flag Then
					GiornoEstivo(p1(h)(0)).Irraggiamento = Irr
				Else
					If Math.Abs(dist) > 0.001 Then
						' Linear interpolation from latSup toward latInf: for latEff 41.5, dist is
						' -2 and latEff - latSup is -0.5, so Irr = p1 + 0.25·(P2 - p1). When both
						' latitudes are equal (below 38, or 46 and above) dist is 0 and the upper
						' value is used unchanged.
						Irr = Irr + (P2(h)(RosaNumero) - p1(h)(RosaNumero)) / dist * (latEff - latSup)
					End If
					' Column 0 of the row is the hour used as the list index; hours without a
					' table row keep irradiation 0.
					GiornoEstivo(P2(h)(0)).Irraggiamento = Irr
				End If
			Next
		End If
		' Reached even when earlier steps failed, because of On Error Resume Next.
		conn.Close()
	End Sub

	''' <summary>
	''' Maps the floored latitude to the two table latitudes that bracket it, in 2-degree steps from
	''' 38 to 46. 36 to 37 use only 38, and 46 to 47 use only 46. Lower values use only 38 and
	''' higher values use only 46.
	''' </summary>
	Private Shared Sub calcolaLatSupEInf(ByRef latS As Double, ByRef latI As Double)
		' calcola la latitudine superiore e inferiore note quella inferiore

		Select Case latI
			Case 36.0
				latS = 38.0
				latI = 38.0

			Case 37.0
				latS = 38.0
				latI = 38.0

			Case 38.0
				latS = 40.0
				latI = 38.0

			Case 39.0
				latS = 40.0
				latI = 38.0
			Case 40.0
				latS = 42.0
				latI = 40.0

			Case 41.0
				latS = 42.0
				latI = 40.0

			Case 42.0
				latS = 44.0
				latI = 42.0

			Case 43.0
				latS = 44.0
				latI = 42.0

			Case 44.0
				latS = 46.0
				latI = 44.0

			Case 45.0
				latS = 46.0
				latI = 44.0

			Case 46.0
				latS = 46.0
				latI = 46.0

			Case 47.0
				latS = 46.0
				latI = 46.0

			' Reached for any floored latitude below 36, including 0 when RetrieveFromDB read no
			' row.
			Case Is < 38.0
				latS = 38.0
				latI = 38.0

			Case Else
				latS = 46.0
				latI = 46.0
		End Select
	End Sub

	''' <summary>
	''' Returns the factor for a possibly fractional hour by linear interpolation between the FT
	''' values of the two surrounding whole hours. Out-of-range times are shifted by 23, so -1
	''' becomes 22 and 25 becomes 2. For 10.5 it gives 0.56 + 0.5·(0.39 - 0.56) = 0.475; a whole
	''' hour returns FT of that hour.
	''' </summary>
	Public Shared Function FattoreT(ByVal Tempo As Double) As Double
		On Error Resume Next

		' Aggiusta il limite
		If Tempo < 0 Then
			Tempo = 23 - Math.Abs(Tempo)
		ElseIf Tempo > 23 Then
			Tempo = Math.Abs(Tempo) - 23
		End If

		' Interpola
		Dim h1 As Integer = Math.Floor(Tempo)
		Dim h2 As Integer = h1 + 1

		' Hour 23 takes hour 0 as its next neighbour.
		If h2 > 23 Then
			h2 = 0
		End If

		If Math.Abs(h1 - h2) > 0.0001 Then
			FattoreT = FT(h1) + (Tempo - h1) * (FT(h2) - FT(h1)) / (h2 - h1)
		Else
			FattoreT = FT(h1)
		End If
	End Function

	''' <summary>
	''' Fixed factor per whole hour, 1.0 at hour 5 and 0 at hour 15. Any value outside 0 to 23
	''' returns 0, because Risultato starts at the Double default.
	''' </summary>
	Private Shared Function FT(ByVal Tempo As Integer) As Double
		Dim Risultato As Double = Nothing

		Select Case Tempo
			Case 0
				Risultato = 0.82
			Case 1
				Risultato = 0.87
			Case 2
				Risultato = 0.92
			Case 3
				Risultato = 0.96
			Case 4
				Risultato = 0.99
			Case 5
				Risultato = 1.0
			Case 6
				Risultato = 0.98
			Case 7
				Risultato = 0.93
			Case 8
				Risultato = 0.84
			Case 9
				Risultato = 0.71
			Case 10
				Risultato = 0.56
			Case 11
				Risultato = 0.39
			Case 12
				Risultato = 0.23
			Case 13
				Risultato = 0.11
			Case 14
				Risultato = 0.03
			Case 15
				Risultato = 0.0
			Case 16
				Risultato = 0.03
			Case 17
				Risultato = 0.1
			Case 18
				Risultato = 0.21
			Case 19
				Risultato = 0.34
			Case 20
				Risultato = 0.47
			Case 21
				Risultato = 0.58
			Case 22
				Risultato = 0.68
			Case 23
				Risultato = 0.76
		End Select

		Return Risultato
	End Function

	' Irradiamento Regione
	Public Shared ReadOnly Property Archivio_ValoriIrradianza(ByVal lat As Integer) As List(Of List(Of Double))
		Get
			On Error Resume Next
			' Builds the shared table on first use.
			If pIrradianza Is Nothing Then
				Irradia()
			End If
			Dim Risultato As New List(Of List(Of Double))
			Dim latIR As Integer
			Dim tollL As Integer
			Dim tollG As Integer
			' Collects the rows whose latitude column equals lat; the integer difference makes the
			' 0.01 test an exact match. Rows are stored in ascending latitude, so the scan stops
			' at the first larger latitude, and a latitude that is not in the table, such as 39,
			' returns an empty list. The result holds the same row objects as the cache, so
			' changing a row changes it for later calls.
			For Each IR As List(Of Double) In pIrradianza 'Irradianza
				latIR = IR(10)
				tollL = Math.Abs(latIR - lat)
				tollG = latIR - lat
				If tollL < 0.01 Then
					Risultato.Add(IR)
				ElseIf tollG > 0 Then
					Exit For
				End If
			Next
			Return Risultato
		End Get
	End Property
	''' <summary>
	''' Shared by all instances; Nothing until Irradia runs.
	''' </summary>
	Private Shared pIrradianza As List(Of List(Of Double))
	''' <summary>
	''' Fills the table with rows of 11 values: the hour, nine values read by RosaNumero 1 to 9, and
	''' the latitude. Blocks for 38, 40, 42, 44 and 46 are added in that order, which the early exit
	''' in Archivio_ValoriIrradianza relies on.
	''' </summary>
	Private Shared Sub Irradia()
		On Error Resume Next
		pIrradianza = New List(Of List(Of Double))
		Dim i As New List(Of Double)(New Double() {5, 0, 2, 4, 4, 2, 0, 0, 0, 1, 38}) ' Latitudine 38
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {6, 42, 260, 491, 457, 182, 42, 42, 42, 157, 38}) ' Latitudine 38
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {7, 81, 466, 736, 614, 165, 77, 77, 77, 364, 38}) ' Latitudine 38
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {8, 115, 584, 787, 567, 116, 103, 103, 103, 558, 38}) ' Latitudine 38
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {9, 238, 621, 722, 473, 129, 123, 123, 123, 723, 38}) ' Latitudine 38
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {10, 338, 587, 578, 316, 138, 138, 138, 141, 851, 38}) ' Latitudine 38
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {11, 404, 492, 382, 158, 147, 147, 147, 174, 931, 38}) ' Latitudine 38
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {12, 428, 349, 162, 150, 150, 150, 162, 349, 958, 38}) ' Latitudine 38
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {13, 404, 174, 147, 147, 147, 158, 382, 492, 931, 38}) ' Latitudine 38
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {14, 338, 141, 138, 138, 138, 316, 576, 576, 851, 38}) ' Latitudine 38
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {15, 236, 123, 123, 123, 129, 473, 722, 621, 723, 38}) ' Latitudine 38
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {16, 113, 103, 103, 103, 116, 576, 787, 584, 558, 38}) ' Latitudine 38
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {17, 81, 77, 77, 77, 165, 614, 736, 466, 364, 38}) ' Latitudine 38
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {18, 42, 42, 42, 42, 182, 457, 491, 260, 157, 38}) ' Latitudine 38
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {5, 2, 8, 20, 21, 11, 2, 2, 2, 4, 40}) ' Latitudine 40
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {6, 45, 274, 511, 473, 166, 45, 45, 45, 168, 40}) ' Latitudine 40
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {7, 82, 479, 740, 610, 176, 76, 78, 78, 369, 40}) ' Latitudine 40
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {8, 126, 596, 787, 575, 113, 103, 103, 103, 557, 40}) ' Latitudine 40
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {9, 256, 636, 720, 455, 127, 122, 122, 122, 719, 40}) ' Latitudine 40
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {10, 384, 605, 576, 295, 137, 137, 137, 141, 842, 40}) ' Latitudine 40
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {11, 433, 512, 381, 155, 145, 145, 145, 194, 920, 40}) ' Latitudine 40
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {12, 457, 369, 160, 148, 148, 148, 160, 369, 948, 40}) ' Latitudine 40
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {13, 433, 194, 145, 145, 145, 155, 361, 512, 920, 40}) ' Latitudine 40
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {14, 384, 141, 137, 137, 137, 295, 576, 605, 842, 40}) ' Latitudine 40
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {15, 256, 122, 122, 122, 127, 455, 720, 636, 719, 40}) ' Latitudine 40
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {16, 126, 103, 103, 103, 113, 575, 787, 596, 557, 40}) ' Latitudine 40
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {17, 82, 76, 76, 78, 176, 610, 740, 479, 369, 40}) ' Latitudine 40
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {18, 45, 45, 45, 45, 166, 475, 511, 274, 166, 40}) ' Latitudine 40
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {19, 2, 2, 2, 2, 11, 21, 20, 8, 4, 40}) ' Latitudine 40
		pIrradianza.Add(i)

		i = New List(Of Double)(New Double() {5, 4, 21, 52, 54, 27, 4, 4, 4, 10, 42}) ' Latitudine 42
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {6, 47, 267, 529, 487, 189, 47, 47, 47, 178, 42}) ' Latitudine 42
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {7, 83, 489, 744, 606, 166, 78, 78, 78, 374, 42}) ' Latitudine 42
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {8, 145, 606, 767, 562, 112, 103, 103, 103, 556, 42}) ' Latitudine 42
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {9, 279, 651, 718, 438, 126, 122, 122, 122, 713, 42}) ' Latitudine 42
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {10, 390, 622, 573, 274, 136, 136, 136, 141, 833, 42}) ' Latitudine 42
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {11, 461, 531, 379, 153, 144, 144, 144, 213, 908, 42}) ' Latitudine 42
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {12, 486, 369, 159, 147, 147, 147, 159, 389, 934, 42}) ' Latitudine 42
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {13, 461, 213, 144, 144, 144, 153, 379, 531, 908, 42}) ' Latitudine 42
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {14, 390, 141, 136, 136, 136, 274, 573, 622, 833, 42}) ' Latitudine 42
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {15, 279, 122, 122, 122, 126, 436, 716, 651, 713, 42}) ' Latitudine 42
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {16, 145, 103, 103, 103, 112, 562, 787, 608, 556, 42}) ' Latitudine 42
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {17, 83, 76, 76, 78, 166, 606, 744, 489, 374, 42}) ' Latitudine 42
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {18, 47, 47, 47, 47, 189, 487, 529, 267, 176, 42}) ' Latitudine 42
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {19, 4, 4, 4, 4, 27, 54, 52, 21, 10, 42}) ' Latitudine 42
		pIrradianza.Add(i)


		i = New List(Of Double)(New Double() {5, 7, 38, 92, 96, 48, 7, 7, 7, 19, 44}) ' Latitudine 44
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {6, 46, 300, 546, 500, 191, 48, 48, 48, 188, 44}) ' Latitudine 44
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {7, 85, 499, 747, 601, 157, 79, 79, 79, 377, 44}) ' Latitudine 44
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {8, 161, 620, 766, 549, 110, 103, 103, 103, 554, 44}) ' Latitudine 44
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {9, 300, 665, 716, 420, 124, 121, 121, 121, 706, 44}) ' Latitudine 44
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {10, 414, 639, 571, 254, 134, 134, 134, 140, 822, 44}) ' Latitudine 44
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {11, 488, 549, 377, 150, 143, 143, 143, 232, 895, 44}) ' Latitudine 44
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {12, 514, 408, 157, 145, 145, 145, 157, 406, 920, 44}) ' Latitudine 44
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {13, 488, 232, 143, 143, 143, 150, 377, 549, 895, 44}) ' Latitudine 44
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {14, 414, 140, 134, 134, 134, 254, 571, 639, 822, 44}) ' Latitudine 44
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {15, 300, 121, 121, 121, 124, 420, 716, 665, 706, 44}) ' Latitudine 44
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {16, 161, 103, 103, 103, 110, 549, 766, 620, 554, 44}) ' Latitudine 44
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {17, 85, 79, 79, 79, 157, 601, 747, 499, 377, 44}) ' Latitudine 44
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {18, 48, 48, 48, 48, 191, 500, 546, 300, 188, 44}) ' Latitudine 44
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {19, 7, 7, 7, 7, 48, 96, 92, 38, 19, 44}) ' Latitudine 44
		pIrradianza.Add(i)

		i = New List(Of Double)(New Double() {5, 11, 58, 137, 143, 71, 11, 11, 11, 30, 46}) ' Latitudine 46  -1 -
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {6, 50, 312, 562, 511, 192, 50, 50, 50, 198, 46}) ' Latitudine 46  -1 -
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {7, 86, 509, 750, 595, 147, 79, 79, 79, 381, 46}) ' Latitudine 46  -1 -
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {8, 177, 631, 764, 536, 109, 102, 102, 102, 552, 46}) ' Latitudine 46  -1 -
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {9, 321, 679, 713, 402, 120, 120, 120, 120, 698, 46}) ' Latitudine 46  -1 -
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {10, 439, 655, 568, 234, 133, 133, 133, 140, 810, 46}) ' Latitudine 46  -1 -
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {11, 515, 567, 374, 148, 141, 141, 141, 250, 881, 46}) ' Latitudine 46  -1 -
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {12, 541, 427, 156, 144, 144, 144, 156, 427, 909, 46}) ' Latitudine 46  -1 -
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {13, 515, 250, 141, 141, 141, 146, 374, 567, 881, 46}) ' Latitudine 46  -1 -
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {14, 439, 140, 133, 133, 133, 234, 568, 655, 810, 46}) ' Latitudine 46  -1 -
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {15, 321, 120, 120, 120, 120, 402, 713, 679, 698, 46}) ' Latitudine 46  -1 -
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {16, 177, 102, 102, 102, 109, 536, 764, 631, 552, 46})  ' Latitudine 46  -1 -
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {17, 86, 79, 79, 79, 147, 595, 750, 509, 381, 46})  ' Latitudine 46  -1 -
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {18, 50, 50, 50, 50, 192, 511, 562, 312, 198, 46})  ' Latitudine 46  -1 -
		pIrradianza.Add(i)
		i = New List(Of Double)(New Double() {19, 11, 11, 11, 11, 71, 143, 137, 56, 30, 46})  ' Latitudine 46  -1 -
		pIrradianza.Add(i)
	End Sub

	''' <summary>
	''' One hour of the day: its index, its outdoor temperature and its irradiation.
	''' </summary>
	Public Class DatiOra
		Public Sub New(ByVal h As Integer, ByVal T As Double, ByVal Irr As Double)
			Ora = h
			TEsterna = T
			Irraggiamento = Irr
		End Sub
		Public Property Ora As Integer
		Public Property TEsterna As Double
		Public Property Irraggiamento As Double
	End Class
End Class
End Namespace
