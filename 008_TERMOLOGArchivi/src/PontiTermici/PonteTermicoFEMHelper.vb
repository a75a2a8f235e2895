' Builds finite-element thermal-bridge models (PonteTermicoFEM) from two opaque walls. One builder
' places the walls end to end along a line, and the other joins them at a corner. InvertiCC swaps
' the interior and exterior sides of a finished model. Each builder cleans both walls with
' PulisciStruttura, turns millimetre thicknesses into metres, and draws every layer that is not
' free air as a rectangle. It then adds temperature boundary edges, measurement segments, a mesh
' size and grid settings, and only then calls CentraPonte, NominaStrati and ColoraStrati. The
' corner builder calls InvertiCC after centring when interno is set, so the values it swaps are
' the ones just placed.
Imports System.Drawing.Drawing2D
Imports LOGICAL.Strumenti
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.PONTI
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_CondizioneAlContorno
Imports TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Galleria
Imports TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_Poligono
Imports TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_SegmentoDiMisura

Namespace PontiTermici
	Partial Public Class PonteTermicoFEMHelper

		''' <summary>
		''' Surface resistance used for dimension lines. Exterior edges use 0.04 inline.
		''' </summary>
		''' <summary>
		''' Surface resistance of every interior edge built here.
		''' </summary>





		''' <summary>
		''' Crea un nuovo ponte termico di tipo parete1conparete2
		''' </summary>
		''' <param name="parete1"></param>
		''' <param name="parete2"></param>
		''' <param name="Tint"></param>
		''' <param name="Test"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Shared Function Crea_Parete1ConParete2(parete1 As TERMOLOG.Archivi.ELEMENTI.Opaca, parete2 As TERMOLOG.Archivi.ELEMENTI.Opaca,
											   Tint As Double, Test As Double) As PonteTermicoFEM
			Dim ponteTermico As New PonteTermicoFEM

			' PulisciStruttura runs on both walls before any thickness or layer is read, so
			' everything below comes from the walls as left by that call.
			PulisciStruttura(parete1, False)

			PulisciStruttura(parete2, False)

			' L1 and L2 are locals that nothing sets before the checks below, so each wall's
			' length is always three times its thickness, raised to at least 1 m: t1 = 0.25 gives
			' 0.75, then 1.0, while t1 = 0.4 gives 1.2.
			Dim L1 As Double
			Dim L2 As Double


			Dim s As Double
			Dim smin As Double = Double.MaxValue
			Dim smax As Double

			' Spessore is in millimetres; dividing by 1000 gives metres, the unit of every
			' coordinate in this method.
			Dim t1 = parete1.Spessore / 1000.0
			Dim t2 = parete2.Spessore / 1000.0

			If L1 = 0.0 Then
				L1 = 3.0 * t1
			End If

			If L2 = 0.0 Then
				L2 = 3.0 * t2
			End If

			If L1 < 1.0 Then
				L1 = 1.0
			End If

			If L2 < 1.0 Then
				L2 = 1.0
			End If

			Dim P As PonteTermicoFEM_Poligono

			Dim CAC As PonteTermicoFEM_CondizioneAlContorno

			Dim SdG As PonteTermicoFEM_SegmentoDiMisura

			Dim tin As Double
			Dim mat As ELEMENTI.Materiale
			Dim i As Integer

			' Walks the layers from last to first, so at the end tin and mat hold the thickness
			' and material of the lowest-index layer that is not free air; if every layer is free
			' air, tin stays 0.
			For i = parete1.Materiali.Count - 1 To 0 Step -1
				If parete1.Materiali(i).Tipo = ELEMENTI.Materiale.E_TIPO_MATERIALE.AriaLibera Then
					Continue For
				End If
				s = parete1.Materiali(i).Spessore / 1000
				tin = s
				mat = parete1.Materiali(i)
			Next

			Dim xR As Double
			Dim yR As Double

			xR = 0
			yR = 0

			' The exterior edge of wall 1 runs along y = 0 from the junction at x = 0 out to x =
			' −L1.
			CAC = New PonteTermicoFEM_CondizioneAlContorno
			CAC.Temperatura = Test
			CAC.RSuperficiale = 0.04
			CAC.NomeCondizione = _nomeFlussoHTest
			CAC.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
			CAC.Posizione = E_POSIZIONE.Esterno
			CAC.PuntoA = New PonteTermicoFEM_Punto(0, yR)
			CAC.PuntoB = New PonteTermicoFEM_Punto(-L1, yR)

			ponteTermico.CondizioniAlContorno.Add(CAC)

			'SEGMENTO ESTERNO PARETE 1
			SdG = New PonteTermicoFEM_SegmentoDiMisura()
			SdG.Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO
			SdG.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0, "A"))
			SdG.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(-L1, 0, "B"))
			SdG.PuntoA = New PonteTermicoFEM_Punto(-L1 / 2, 0.2, "P1")
			SdG.PuntoB = New PonteTermicoFEM_Punto(-L1 / 2, -t1 - 0.2, "P2")
			ponteTermico.SegmentiDiMisura.Add(SdG)


			' Each layer becomes a rectangle from x = −L1 to 0, stacked downward from y = 0. yR
			' drops by each thickness, so after the loop it sits at minus the sum of the layers
			' that are not free air.
			For i = parete1.Materiali.Count - 1 To 0 Step -1
				If parete1.Materiali(i).Tipo = ELEMENTI.Materiale.E_TIPO_MATERIALE.AriaLibera Then
					Continue For
				End If
				P = New PonteTermicoFEM_Poligono
				s = parete1.Materiali(i).Spessore / 1000
				P.Punti.Add(New PonteTermicoFEM_Punto(xR - L1, yR))
				P.Punti.Add(New PonteTermicoFEM_Punto(xR, yR))
				yR -= s
				P.Punti.Add(New PonteTermicoFEM_Punto(xR, yR))
				P.Punti.Add(New PonteTermicoFEM_Punto(xR - L1, yR))
				P.Materiale = parete1.Materiali(i).Clone
				P.Nome = parete1.Nome
				P.Origine = E_ORIGINE_POLIGONO.WIZARD

				ponteTermico.Poligoni.Add(P)
				' Thicknesses are in metres here, so only layers over 1 cm feed smin, while smax
				' takes every layer.
				If s > 0.01 Then smin = Math.Min(smin, s)
				smax = Math.Max(smax, s)
			Next


			CAC = New PonteTermicoFEM_CondizioneAlContorno
			CAC.Temperatura = Tint
			CAC.RSuperficiale = RsiOrizzontale
			CAC.NomeCondizione = _nomeFlussoHTint
			CAC.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
			CAC.Posizione = E_POSIZIONE.Interno
			' The interior edge starts at +tin when wall 1 is thicker and at −tin otherwise, so it
			' reaches one layer thickness past the junction.
			CAC.PuntoA = New PonteTermicoFEM_Punto(IIf(t1 > t2, tin, -tin), yR)
			CAC.PuntoB = New PonteTermicoFEM_Punto(-L1, yR)

			ponteTermico.CondizioniAlContorno.Add(CAC)

			'SEGMENTO INTERNO PARETE 1
			SdG = New PonteTermicoFEM_SegmentoDiMisura
			SdG.Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO
			SdG.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, yR, "A"))
			SdG.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(-L1, yR, "B"))
			' The measurement points sit at mid-length, 0.2 m above the outer face and 0.2 m below
			' the inner face at −t1.
			SdG.PuntoA = New PonteTermicoFEM_Punto(-L1 / 2, 0.2, "P1")
			SdG.PuntoB = New PonteTermicoFEM_Punto(-L1 / 2, -t1 - 0.2, "P2")
			ponteTermico.SegmentiDiMisura.Add(SdG)

			' Resets to the junction so that wall 2 starts from the same origin and runs toward
			' positive x.
			xR = 0
			yR = 0
			'SEGMENTO ESTERNO PARETE 2

			CAC = New PonteTermicoFEM_CondizioneAlContorno
			CAC.Temperatura = Test
			CAC.RSuperficiale = 0.04
			CAC.NomeCondizione = _nomeFlussoHTest
			CAC.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
			CAC.Posizione = E_POSIZIONE.Esterno
			CAC.PuntoA = New PonteTermicoFEM_Punto(0, yR)
			CAC.PuntoB = New PonteTermicoFEM_Punto(L2, yR)

			ponteTermico.CondizioniAlContorno.Add(CAC)

			SdG = New PonteTermicoFEM_SegmentoDiMisura
			SdG.Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO
			SdG.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0, "A"))
			SdG.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(L2, 0, "B"))
			SdG.PuntoA = New PonteTermicoFEM_Punto(L2 / 2, 0.2, "P1")
			SdG.PuntoB = New PonteTermicoFEM_Punto(L2 / 2, -t2 - 0.2, "P2")
			ponteTermico.SegmentiDiMisura.Add(SdG)


			' Same stacking as wall 1, mirrored: the rectangles run from x = 0 to L2.
			For i = parete2.Materiali.Count - 1 To 0 Step -1
				If parete2.Materiali(i).Tipo = ELEMENTI.Materiale.E_TIPO_MATERIALE.AriaLibera Then
					Continue For
				End If
				P = New PonteTermicoFEM_Poligono
				s = parete2.Materiali(i).Spessore / 1000
				P.Punti.Add(New PonteTermicoFEM_Punto(xR, yR))
				P.Punti.Add(New PonteTermicoFEM_Punto(xR + L2, yR))
				yR -= s
				P.Punti.Add(New PonteTermicoFEM_Punto(xR + L2, yR))
				P.Punti.Add(New PonteTermicoFEM_Punto(xR, yR))
				P.Materiale = parete2.Materiali(i).Clone
				P.Nome = parete2.Nome
				P.Origine = E_ORIGINE_POLIGONO.WIZARD

				ponteTermico.Poligoni.Add(P)

				If s > 0.01 Then smin = Math.Min(smin, s)
				smax = Math.Max(smax, s)
			Next

			CAC = New PonteTermicoFEM_CondizioneAlContorno
			CAC.Temperatura = Tint
			CAC.RSuperficiale = RsiOrizzontale
			CAC.NomeCondizione = _nomeFlussoHTint
			CAC.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
			CAC.Posizione = E_POSIZIONE.Interno
			CAC.PuntoA = New PonteTermicoFEM_Punto(IIf(t1 > t2, tin, -tin), yR)
			CAC.PuntoB = New PonteTermicoFEM_Punto(L2, yR)

			ponteTermico.CondizioniAlContorno.Add(CAC)

			' When the thicknesses differ by more than 1 mm, a vertical interior edge closes the
			' step under wall 2. With t1 = 0.30, t2 = 0.25 and tin = 0.02, it runs from (0.02,
			' −0.25) to (0.02, −0.30).
			If Math.Abs(t1 - t2) > 0.001 Then
				CAC = New PonteTermicoFEM_CondizioneAlContorno
				CAC.Temperatura = Tint
				CAC.RSuperficiale = RsiOrizzontale
				CAC.NomeCondizione = _nomeFlussoHTint
				CAC.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
				CAC.Posizione = E_POSIZIONE.Interno
				CAC.PuntoA = New PonteTermicoFEM_Punto(IIf(t1 > t2, tin, -tin), yR)
				CAC.PuntoB = New PonteTermicoFEM_Punto(IIf(t1 > t2, tin, -tin), yR - (t1 - t2))

				ponteTermico.CondizioniAlContorno.Add(CAC)
			End If

			SdG = New PonteTermicoFEM_SegmentoDiMisura
			SdG.Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO
			SdG.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, yR, "A"))
			SdG.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(L2, yR, "B"))
			SdG.PuntoA = New PonteTermicoFEM_Punto(L2 / 2, 0.2, "P1")
			SdG.PuntoB = New PonteTermicoFEM_Punto(L2 / 2, -t2 - 0.2, "P2")
			ponteTermico.SegmentiDiMisura.Add(SdG)

			' A filler rectangle of mat, wall 1's lowest-index layer, spans x from 0 to ±tin over
			' the same height step, so the step edge bounds solid material. With the numbers above
			' it covers x 0 to 0.02 and y −0.25 to −0.30. Its name and material come from wall 1
			' even when wall 2 is the thicker wall.
			If Math.Abs(t1 - t2) > 0.001 Then
				P = New PonteTermicoFEM_Poligono
				P.Punti.Add(New PonteTermicoFEM_Punto(xR, yR))
				P.Punti.Add(New PonteTermicoFEM_Punto(xR + IIf(t1 > t2, tin, -tin), yR))
				yR -= (t1 - t2)
				P.Punti.Add(New PonteTermicoFEM_Punto(xR + IIf(t1 > t2, tin, -tin), yR))
				P.Punti.Add(New PonteTermicoFEM_Punto(xR, yR))

				P.Materiale = mat.Clone
				P.Nome = parete1.Nome
				P.Origine = E_ORIGINE_POLIGONO.WIZARD
				ponteTermico.Poligoni.Add(P)
			End If

			' NOTA: quotatura esterna PT
			Dim RsiQuota As Double = PonteTermicoFEMHelper.RsiAscendente
			' The dimension lines sit at twice the larger thickness below the outer face. The
			' horizontal ones span each wall's length, and the vertical ones stand one thickness
			' beyond each free end: with L1 = 1 and spess = 0.3, y = −0.6 and the left one is at x
			' = −1.3.
			Dim spess As Double = Math.Max(t1, t2)
			xR = -L1
			yR = -spess * 2
			PonteTermicoFEMHelper.AddQuotaH(ponteTermico, RsiQuota, xR, yR, 0, yR)
			PonteTermicoFEMHelper.AddQuotaH(ponteTermico, RsiQuota, 0, yR, L2, yR)
			xR = -L1 - spess
			yR = 0
			PonteTermicoFEMHelper.AddQuotaV(ponteTermico, RsiQuota, xR, yR - t1, xR, yR)
			xR = L2 + spess
			PonteTermicoFEMHelper.AddQuotaV(ponteTermico, RsiQuota, xR, yR, xR, yR - t2)

			' With no layer over 1 cm, smin falls back to t1 / 20, and equal smin and smax are cut
			' by ten. For example, t1 = 0.3 gives smin 0.015 and AreaMaxMesh 0.015² × 10 =
			' 0.00225.
			If smin = Double.MaxValue Then
				smin = t1 / 20
			End If

			If smin = smax Then
				smin = smin / 10
			End If

			ponteTermico.AreaMaxMesh = (smin ^ 2) * 10
			ponteTermico.Archetipo = E_ARCHETIPO_PONTE_TERMICO.parete12
			ponteTermico.Nome = "Parete esterna con altra parete esterna"
			ponteTermico.IdStrutturaPrincipale = parete1.Id
			ponteTermico.IdStrutturaSecondaria = parete2.Id
			ponteTermico.Autore = Abilitazione.CodiceClienteStrong
			ponteTermico.DataModifica = Now

			' CInt rounds 2 × L1 × 1.5 to an Integer: L1 = 1 gives 3, and L1 = 1.2 gives 3.6,
			' rounded to 4. H copies L, so the grid is square.
			ponteTermico.Griglia.L = CInt(2 * L1 * 1.5)
			ponteTermico.Griglia.H = ponteTermico.Griglia.L
			ponteTermico.Griglia.Dx = 25
			ponteTermico.Griglia.DxPrimario = 100
			ponteTermico.Griglia.UnitàMisura = PonteTermicoFEM_Griglia.E_UNITA.centimetri


			ponteTermico.DirezionePeso = E_DIREZIONE_PESO.Z

			' Centring, naming and colouring run only once every polygon, edge and segment is in
			' place.
			CentraPonte(ponteTermico)

			NominaStrati(ponteTermico, True)
			ColoraStrati(ponteTermico)

			Return ponteTermico
		End Function

		''' <summary>
		''' Crea un nuovo ponte termico di tipo anglopareteconparetediversa
		''' </summary>
		''' <param name="L1"></param>
		''' <param name="L2"></param>
		''' <param name="parete1"></param>
		''' <param name="parete2"></param>
		''' <param name="Tint"></param>
		''' <param name="Test"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Shared Function Crea_AngoloPareteConPareteDiversa(L1 As Double, L2 As Double,
														  parete1 As TERMOLOG.Archivi.ELEMENTI.Opaca, parete2 As TERMOLOG.Archivi.ELEMENTI.Opaca,
														  Tint As Double, Test As Double, interno As Boolean) As PonteTermicoFEM

			Dim ponteTermico As New PonteTermicoFEM

			PulisciStruttura(parete1, False)
			PulisciStruttura(parete2, False)

			' Ini and Fin start at 0. With interno, the layers are walked first to last (0 to
			' Count−1); otherwise they are walked last to first (Count−1 to 0). The last layer
			' visited is the one set aside as tin below.
			Dim Ini, Fin, Inc As Integer

			If interno Then
				Fin = parete1.Materiali.Count - 1
				Inc = 1
			Else
				Ini = parete1.Materiali.Count - 1
				Inc = -1
			End If

			Dim sA As Double
			Dim smin As Double = Double.MaxValue
			Dim smax As Double

			Dim tin As Double
			Dim t1 = parete1.Spessore / 1000
			Dim t2 = parete2.Spessore / 1000

			' Unlike the straight-wall builder, L1 and L2 are parameters here, so a caller's value
			' is kept unless it is zero or under 1 m.
			If L1 = 0.0 Then
				L1 = 3.0 * t1
			End If

			If L2 = 0.0 Then
				L2 = 3.0 * t2
			End If

			If L1 < 1.0 Then
				L1 = 1.0
			End If

			If L2 < 1.0 Then
				L2 = 1.0
			End If

			Dim xR As Double
			Dim yR As Double

			xR = 0
			yR = 0

			Dim P As PonteTermicoFEM_Poligono
			Dim SdG As PonteTermicoFEM_SegmentoDiMisura
			Dim CAC As PonteTermicoFEM_CondizioneAlContorno


			'PARETE ESTERNA
			' isolamento estradosso... 

			Dim isolEsterno = GetIntonacoEsterno(parete2)
			If interno Then
				isolEsterno = GetIntonaco(parete2)
			End If

			' This is the upper strip of wall 1, t2 high, beside wall 2. The last layer visited,
			' or the one before it when the last is free air, is not drawn here; only its
			' thickness is kept in tin. The other layers sit side by side along x: with
			' visit-order thicknesses 0.015, 0.25 and 0.015, the first two fill x 0 to 0.265 and
			' tin = 0.015.
			For i = Ini To Fin Step Inc
				If parete1.Materiali(i).Tipo = ELEMENTI.Materiale.E_TIPO_MATERIALE.AriaLibera Then
					Continue For
				End If
				sA = parete1.Materiali(i).Spessore / 1000
				If (Not interno And (i = Fin Or (i = Fin + 1 And parete1.Materiali(Fin).Tipo = ELEMENTI.Materiale.E_TIPO_MATERIALE.AriaLibera))) Then
					tin = sA
					Continue For
				ElseIf (interno And (i = Fin Or (i = Fin - 1 And parete1.Materiali(Fin).Tipo = ELEMENTI.Materiale.E_TIPO_MATERIALE.AriaLibera))) Then
					tin = sA
					Continue For
				Else
					P = New PonteTermicoFEM_Poligono

					' creo il rettangolo che rappresenta la PARETE ...

					P.Punti.Add(New PonteTermicoFEM_Punto(xR, yR, "A"))
					xR += sA
					P.Punti.Add(New PonteTermicoFEM_Punto(xR, yR, "B"))
					yR -= t2
					P.Punti.Add(New PonteTermicoFEM_Punto(xR, yR, "C"))
					xR -= sA
					P.Punti.Add(New PonteTermicoFEM_Punto(xR, yR, "D"))
					' Leaving xR at the right edge and putting yR back to 0 lets the next
					' rectangle start where this one ended.
					xR += sA
					yR += t2

					P.Nome = parete1.Nome
					P.Materiale = parete1.Materiali(i).Clone
					P.Origine = E_ORIGINE_POLIGONO.WIZARD
					ponteTermico.Poligoni.Add(P)

				End If
			Next
			' il prossimo X è dopo la presenza della parete (fuori dalla condizione precedente perchè la parete c'è sempre!)
			Dim xDOPOparete = xR   ' il prossimo X  (in corso di creazione).  permette di creare l'isolamento dopo la presenza della parete

			' The rectangle spans x = 0 to xDOPOparete at y = 0, sA high. IntroduciElementoSopra
			' returns the model that replaces ponteTermico, so every later addition goes to that
			' returned object.
			If isolEsterno IsNot Nothing Then
				' NOTA Isolante.
				xR = 0
				sA = isolEsterno.Spessore / 1000
				P = New PonteTermicoFEM_Poligono("Isolamento cassonetto", isolEsterno.Clone, E_ORIGINE_POLIGONO.WIZARD)
				P.AggiungiRettangolo(xR, yR, xDOPOparete - xR, -sA)

				ponteTermico = IntroduciElementoSopra(ponteTermico, P)
			End If

			' INTRADOSSO
			yR = -t2
			xR = 0
			For i = Ini To Fin Step Inc

				If parete1.Materiali(i).Tipo = ELEMENTI.Materiale.E_TIPO_MATERIALE.AriaLibera Then
					Continue For
				End If
				P = New PonteTermicoFEM_Poligono
				sA = parete1.Materiali(i).Spessore / 1000
				P.Punti.Add(New PonteTermicoFEM_Punto(xR, yR, "A"))
				xR += sA
				P.Punti.Add(New PonteTermicoFEM_Punto(xR, yR, "B"))
				yR -= L1
				P.Punti.Add(New PonteTermicoFEM_Punto(xR, yR, "C"))
				xR -= sA
				P.Punti.Add(New PonteTermicoFEM_Punto(xR, yR, "D"))
				xR += sA
				yR += L1

				P.Nome = parete1.Nome
				P.Materiale = parete1.Materiali(i).Clone
				P.Origine = E_ORIGINE_POLIGONO.WIZARD
				ponteTermico.Poligoni.Add(P)

			Next

			'PARETE INTERNA

			If interno Then
				Fin = parete2.Materiali.Count - 1
				Inc = 1
			Else
				Ini = parete2.Materiali.Count - 1
				Inc = -1
			End If
			yR = 0
			' Wall 2 starts at x = t1 − tin, inside the slot left open for wall 1's held-back
			' layer, and each layer runs L2 + tin long. With t1 = 0.3, tin = 0.015 and L2 = 1, it
			' spans x 0.285 to 1.3.
			xR = t1 - tin
			For i = Ini To Fin Step Inc

				If parete2.Materiali(i).Tipo = ELEMENTI.Materiale.E_TIPO_MATERIALE.AriaLibera Then
					Continue For
				End If

				P = New PonteTermicoFEM_Poligono
				sA = parete2.Materiali(i).Spessore / 1000
				P.Punti.Add(New PonteTermicoFEM_Punto(xR, yR, "A"))
				xR += L2 + tin
				P.Punti.Add(New PonteTermicoFEM_Punto(xR, yR, "B"))
				yR -= sA
				P.Punti.Add(New PonteTermicoFEM_Punto(xR, yR, "C"))
				xR -= (L2 + tin)
				P.Punti.Add(New PonteTermicoFEM_Punto(xR, yR, "D"))

				P.Nome = parete2.Nome
				P.Materiale = parete2.Materiali(i).Clone
				P.Origine = E_ORIGINE_POLIGONO.WIZARD
				ponteTermico.Poligoni.Add(P)

				' Only wall 2's layers feed smin and smax in this builder; wall 1 affects the mesh
				' size only through the t1 / 20 fallback.
				If sA > 0.01 Then smin = Math.Min(smin, sA)
				smax = Math.Max(smax, sA)
			Next


			' Segment 0 runs down the outer face x = 0 over the full height L1 + t2, and
			' CreaPuntiMisuraU builds its measurement points.
			SdG = New PonteTermicoFEM_SegmentoDiMisura()
			SdG.Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO
			SdG.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0, "A"))
			SdG.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, -L1 - t2, "B"))
			SdG.CreaPuntiMisuraU(L1 / 2 + t2, t1, 0.2)
			ponteTermico.SegmentiDiMisura.Add(SdG)

			SdG = New PonteTermicoFEM_SegmentoDiMisura()
			SdG.Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO
			SdG.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(t1, -t2, "A"))
			SdG.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(t1, -t2 - L1, "B"))
			' The interior segment gets clones of the first segment's measurement points, so the
			' two segments do not share point objects.
			SdG.PuntoA = ponteTermico.SegmentiDiMisura(0).PuntoA.Clone
			SdG.PuntoB = ponteTermico.SegmentiDiMisura(0).PuntoB.Clone
			ponteTermico.SegmentiDiMisura.Add(SdG)

			SdG = New PonteTermicoFEM_SegmentoDiMisura()
			SdG.Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO
			' The two horizontal segments, along the top and along y = −t2, are marked Secondario.
			SdG.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(0, 0, "A"))
			SdG.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(t1 + L2, 0, "B"))
			SdG.PuntoA = New PonteTermicoFEM_Punto(t1 + L2 / 2, 0.2, "P1")
			SdG.PuntoB = New PonteTermicoFEM_Punto(t1 + L2 / 2, -t2 - 0.2, "P2")
			SdG.Secondario = True
			ponteTermico.SegmentiDiMisura.Add(SdG)

			SdG = New PonteTermicoFEM_SegmentoDiMisura()
			SdG.Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO
			SdG.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(t1, -t2, "A"))
			SdG.LineaDiCalcolo.Punti.Add(New PonteTermicoFEM_Punto(t1 + L2, -t2, "B"))
			SdG.PuntoA = New PonteTermicoFEM_Punto(t1 + L2 / 2, 0.2, "P1")
			SdG.PuntoB = New PonteTermicoFEM_Punto(t1 + L2 / 2, -t2 - 0.2, "P2")
			SdG.Secondario = True
			ponteTermico.SegmentiDiMisura.Add(SdG)


			' The exterior edge is x = 0 and the interior edge is x = t1 below the junction. The
			' next two edges cover the underside of wall 2 at y = −t2 (interior) and the whole top
			' at y = 0 (exterior).
			CAC = New PonteTermicoFEM_CondizioneAlContorno
			CAC.Temperatura = Test
			CAC.RSuperficiale = 0.04
			CAC.NomeCondizione = _nomeFlussoHTest
			CAC.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
			CAC.Posizione = E_POSIZIONE.Esterno
			CAC.PuntoA = New PonteTermicoFEM_Punto(0, 0)
			CAC.PuntoB = New PonteTermicoFEM_Punto(0, -L1 - t2)
			ponteTermico.CondizioniAlContorno.Add(CAC)

			CAC = New PonteTermicoFEM_CondizioneAlContorno
			CAC.Temperatura = Tint
			CAC.RSuperficiale = RsiOrizzontale
			CAC.NomeCondizione = _nomeFlussoHTint
			CAC.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
			CAC.Posizione = E_POSIZIONE.Interno
			CAC.PuntoA = New PonteTermicoFEM_Punto(t1, -t2)
			CAC.PuntoB = New PonteTermicoFEM_Punto(t1, -L1 - t2)
			ponteTermico.CondizioniAlContorno.Add(CAC)

			'sotto
			CAC = New PonteTermicoFEM_CondizioneAlContorno
			CAC.Temperatura = Tint
			CAC.RSuperficiale = RsiOrizzontale
			CAC.NomeCondizione = _nomeFlussoHTint
			CAC.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
			CAC.Posizione = E_POSIZIONE.Interno
			CAC.PuntoA = New PonteTermicoFEM_Punto(t1, -t2)
			CAC.PuntoB = New PonteTermicoFEM_Punto(t1 + L2, -t2)
			ponteTermico.CondizioniAlContorno.Add(CAC)

			CAC = New PonteTermicoFEM_CondizioneAlContorno
			CAC.Temperatura = Test
			CAC.RSuperficiale = 0.04
			' This edge takes a literal name, where the other exterior edges use _nomeFlussoHTest.
			CAC.NomeCondizione = "Temperatura esterna direzione orizzontale del flusso"
			CAC.Tipo = E_TIPO_CONDIZIONE_AL_CONTORNO.TEMPERATURA
			CAC.Posizione = E_POSIZIONE.Esterno
			CAC.PuntoA = New PonteTermicoFEM_Punto(0, 0)
			CAC.PuntoB = New PonteTermicoFEM_Punto(t1 + L2, 0)
			ponteTermico.CondizioniAlContorno.Add(CAC)

			' Example: wall 2 layers of 0.02 and 0.3 give smin 0.02 and smax 0.3, so AreaMaxMesh =
			' 0.02² × 10 = 0.004.
			If smin = Double.MaxValue Then
				smin = t1 / 20
			End If

			If smin = smax Then
				smin = smin / 10
			End If

			ponteTermico.AreaMaxMesh = (smin ^ 2) * 10

			ponteTermico.Archetipo = E_ARCHETIPO_PONTE_TERMICO.angolo12

			ponteTermico.Nome = "Angolo fra pareti diverse"

			ponteTermico.IdStrutturaPrincipale = parete1.Id
			ponteTermico.IdStrutturaSecondaria = parete2.Id

			ponteTermico.DirezionePeso = E_DIREZIONE_PESO.Z

			ponteTermico.Autore = Abilitazione.CodiceClienteStrong
			ponteTermico.DataModifica = Now

			ponteTermico.Griglia.L = CInt(2 * L1 * 1.5)
			ponteTermico.Griglia.H = ponteTermico.Griglia.L
			ponteTermico.Griglia.Dx = 25
			ponteTermico.Griglia.DxPrimario = 100
			ponteTermico.Griglia.UnitàMisura = PonteTermicoFEM_Griglia.E_UNITA.centimetri

			CentraPonte(ponteTermico)
			' With interno, the sides are swapped after centring and before naming and colouring,
			' so those steps see the swapped conditions.
			If interno Then
				InvertiCC(ponteTermico)
			End If
			NominaStrati(ponteTermico, True)
			ColoraStrati(ponteTermico)

			Return ponteTermico
		End Function


		''' <summary>
		''' Turns a model inside out. Each interior boundary condition becomes exterior and each
		''' exterior one becomes interior, and measurement segments swap between ESTERNO and
		''' INTERNO. Conditions and segments with any other value are left as they are.
		''' </summary>
		Shared Sub InvertiCC(ponte As PonteTermicoFEM)
			On Error Resume Next
			Dim condizioniInterne As New List(Of PonteTermicoFEM_CondizioneAlContorno)
			Dim condizioniEsterne As New List(Of PonteTermicoFEM_CondizioneAlContorno)
			'sono vettori contenenti le T e le Rs massime e minime che verranno poi cappate per avere sempre le più sfavorevoli! 
			Dim tmin_e As Double = -100.0
			' tmax_i ends as the lowest interior temperature, never above 100, and tmin_e as the
			' highest exterior temperature, never below -100. With 20 inside and −5 outside, former
			' exterior edges get 20 and former interior edges get −5.
			Dim tmax_i As Double = 100.0
			' Both resistances start at 0 and take the largest Rs found on their side. With the
			' builders above, these are 0.04 for exterior edges and RsiOrizzontale for interior
			' ones, so after the swap each edge carries the resistance of its new role.
			Dim rsimin_e As Double
			Dim rsimax_i As Double
			' Every condition is summarised before any is changed, because the passes below
			' overwrite the same temperatures and resistances this loop reads.
			For i As Integer = 0 To ponte.CondizioniAlContorno.Count - 1
				If ponte.CondizioniAlContorno(i).Posizione = E_POSIZIONE.Interno Then
					condizioniInterne.Add(ponte.CondizioniAlContorno(i))
					tmax_i = Math.Min(tmax_i, ponte.CondizioniAlContorno(i).Temperatura)
					rsimax_i = Math.Max(rsimax_i, ponte.CondizioniAlContorno(i).RSuperficiale)
				ElseIf ponte.CondizioniAlContorno(i).Posizione = E_POSIZIONE.Esterno Then
					condizioniEsterne.Add(ponte.CondizioniAlContorno(i))
					tmin_e = Math.Max(tmin_e, ponte.CondizioniAlContorno(i).Temperatura)
					rsimin_e = Math.Max(rsimin_e, ponte.CondizioniAlContorno(i).RSuperficiale)
				End If
			Next
			' qui si ripropone il medesimo scambio fra le temperature e le posizioni delle CC TANTO da non doverle ricambiare assolutamente...
			For i As Integer = 0 To condizioniEsterne.Count - 1
				condizioniEsterne(i).Posizione = E_POSIZIONE.Interno
				condizioniEsterne(i).Temperatura = tmax_i
				condizioniEsterne(i).RSuperficiale = rsimax_i

			Next


			' Former interior edges take the exterior summary, which is −100 and 0 when there were
			' no exterior conditions.
			For i As Integer = 0 To condizioniInterne.Count - 1
				condizioniInterne(i).Posizione = E_POSIZIONE.Esterno
				condizioniInterne(i).Temperatura = tmin_e
				condizioniInterne(i).RSuperficiale = rsimin_e
			Next

			' Segments are split into two lists first and then retyped, so each group is taken
			' from its original type.
			Dim sdgInterni As New List(Of PonteTermicoFEM_SegmentoDiMisura)
			Dim sdgEsterni As New List(Of PonteTermicoFEM_SegmentoDiMisura)
			For i As Integer = 0 To ponte.SegmentiDiMisura.Count - 1
				If ponte.SegmentiDiMisura(i).Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO Then
					sdgEsterni.Add(ponte.SegmentiDiMisura(i))
				ElseIf ponte.SegmentiDiMisura(i).Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO Then
					sdgInterni.Add(ponte.SegmentiDiMisura(i))
				End If
			Next
			For i As Integer = 0 To sdgEsterni.Count - 1
				sdgEsterni(i).Tipo = E_TIPO_SEGMENTO_MISURA.INTERNO
			Next
			For i As Integer = 0 To sdgInterni.Count - 1
				sdgInterni(i).Tipo = E_TIPO_SEGMENTO_MISURA.ESTERNO
			Next
		End Sub


	End Class
End Namespace
