' Computes how a wall's layer stack damps and delays a daily temperature wave, using 2x2 transfer
' matrices of complex numbers. Each layer gets a matrix, and the matrices are multiplied in layer
' order. Heat capacities, admittances, attenuation and time shift in hours are read from the
' product. Calcola reads Colore and CalcolaIrraggiamento and fills Risultati. The three max/min
' helpers only read that Risultati, so they must run after Calcola. Hourly interior surface
' temperatures come from the exterior surface series, shifted by the rounded time shift and with
' its swings around the mean scaled by the attenuation.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Namespace Sfasamento
''' <summary>
''' Complex number with mutable parts. The operators and Clone build new instances without copying
''' Sfasamento, so it is 0 on every result they return.
''' </summary>
Public Class NumeroComplesso
	Implements ICloneable

	Public Property parteReale As Double
	Public Property parteImmaginaria As Double
	''' <summary>
	''' Time shift in hours tied to a value; Calcola sets it on Y11 and Y22 from their argument.
	''' </summary>
	Public Property Sfasamento As Double

	Public Sub New()
		MyBase.New()
	End Sub
	Public Sub New(ParteR As Double, ParteI As Double)
		Me.parteReale = ParteR
		Me.parteImmaginaria = ParteI
	End Sub

	Public Shared Operator +(n1 As NumeroComplesso, n2 As NumeroComplesso) As NumeroComplesso
		Dim risultato As New NumeroComplesso
		risultato.parteReale = n1.parteReale + n2.parteReale
		risultato.parteImmaginaria = n1.parteImmaginaria + n2.parteImmaginaria
		Return risultato
	End Operator

	Public Shared Operator -(n1 As NumeroComplesso, n2 As NumeroComplesso) As NumeroComplesso
		Dim risultato As New NumeroComplesso
		risultato.parteReale = n1.parteReale - n2.parteReale
		risultato.parteImmaginaria = n1.parteImmaginaria - n2.parteImmaginaria
		Return risultato
	End Operator

	''' <summary>
	''' (a+bi)(c+di) = (ac−bd) + (ad+bc)i; for example (1+2i)(3+4i) gives −5+10i.
	''' </summary>
	Public Shared Operator *(n1 As NumeroComplesso, n2 As NumeroComplesso) As NumeroComplesso
		Dim risultato As New NumeroComplesso
		risultato.parteReale = n1.parteReale * n2.parteReale - n1.parteImmaginaria * n2.parteImmaginaria
		risultato.parteImmaginaria = n1.parteReale * n2.parteImmaginaria +
									   n2.parteReale * n1.parteImmaginaria
		Return risultato
	End Operator
	''' <summary>
	''' Multiplies by the conjugate of n2 and divides by its squared modulus. Example: (1+2i)/(1+i)
	''' has squared modulus 2, giving 1.5+0.5i. A zero divisor yields NaN or infinity, because
	''' Double division does not throw.
	''' </summary>
	Public Shared Operator /(n1 As NumeroComplesso, n2 As NumeroComplesso) As NumeroComplesso
		Dim risultato As New NumeroComplesso
		Dim modulo_n2 As Double = Math.Pow(n2.parteReale, 2) + Math.Pow(n2.parteImmaginaria, 2)
		risultato.parteReale = (n1.parteReale * n2.parteReale + n1.parteImmaginaria * n2.parteImmaginaria) / modulo_n2
		risultato.parteImmaginaria = (n1.parteImmaginaria * n2.parteReale - n1.parteReale * n2.parteImmaginaria) / modulo_n2
		Return risultato
	End Operator

	Public Function Clone() As Object Implements ICloneable.Clone
		Dim r As New NumeroComplesso(Me.parteReale, Me.parteImmaginaria)
		Return r
	End Function

	Public Function Modulo() As Double
		Return Math.Sqrt(Math.Pow(Me.parteReale, 2) + Math.Pow(Me.parteImmaginaria, 2))
	End Function

	''' <summary>
	''' Angle in radians. In the left half-plane π is added to the arctangent, so results range from
	''' −π/2 to 3π/2. Example: −1+i gives −π/4+π = 3π/4. A zero real part gives ±π/2, or 0 when both
	''' parts are 0.
	''' </summary>
	Public Function Argomento() As Double
		If Me.parteReale = 0 Then
			'  Parte reale = 0
			Return Math.PI / 2 * Math.Sign(parteImmaginaria)
		Else
			If Me.parteReale < 0 Then
				Return Math.Atan(Me.parteImmaginaria / Me.parteReale) + Math.PI
			Else
				Return Math.Atan(Me.parteImmaginaria / Me.parteReale)
			End If
		End If
	End Function
End Class

Public Class Sfasamento_Calcolo
	''' <summary>
	''' Surface colour; Calcola maps the first three values to solar factors 0.3, 0.5 and 0.9. VERDE
	''' matches no case, so its factor stays 0 and irradiation adds nothing.
	''' </summary>
	Enum E_COLORE
		E_CHIARO
		E_MEDIO
		E_SCURO
		' named by the gbXML importer (016)
		VERDE = 3
	End Enum

	Public Property Colore As E_COLORE
	Public Property Direzione As String
	Public Property CalcolaIrraggiamento As Boolean
	Public Property Struttura As Opaca
	Public Property CondizioniAlContorno As Sfasamento_CC
	Public Property Risultati As Sfasamento_Risultati

	Public Sub New()

	End Sub
	''' <summary>
	''' Loads the structure by id and, only when idComune is positive, the summer boundary
	''' conditions, always passing True as the last argument. With On Error Resume Next, a failing
	''' load leaves properties partly filled instead of raising.
	''' </summary>
	Public Sub New(IdOpaca As Integer, idComune As Integer, nomeDb As String,
				   DirezioneOrientamento As String, _progettoCorrente As clProgetto, folder As String,
				   Optional connection As SqlCeConnection = Nothing)

		On Error Resume Next
		Me.Struttura = New Opaca(_progettoCorrente, folder)
		Me.Struttura.RetrieveFromId(nomeDb, IdOpaca, False, connection)

		Me.Direzione = DirezioneOrientamento

		Me.CondizioniAlContorno = New Sfasamento_CC()
		If idComune > 0 Then
			Me.CondizioniAlContorno.RetrieveFromDB(idComune, nomeDb, Me.Direzione, True)
		End If

	End Sub
	''' <summary>
	''' Uses an already built Opaca and forwards norma2013 to the boundary-condition load.
	''' </summary>
	Public Sub New(_struttura As TERMOLOG.Archivi.Elementi.Opaca, idComune As Integer, nomeDb As String, DirezioneOrientamento As String, Optional norma2013 As Boolean = True)
		On Error Resume Next
		Me.Struttura = _struttura
		Me.Direzione = DirezioneOrientamento

		Me.CondizioniAlContorno = New Sfasamento_CC()
		If idComune > 0 Then
			Me.CondizioniAlContorno.RetrieveFromDB(idComune, nomeDb, Me.Direzione, norma2013)
		End If

	End Sub
	''' <summary>
	''' T is the period in hours, and Periodo converts it to seconds. Layers are processed in
	''' Materiali order, and n_E(k) holds the matrix of layer k.
	''' </summary>
	Public Sub Calcola(T As Double)
		' Secondo norma ottenibile dalla guida RSE ENEA "Interpretazione e applicazione 
		' della norma UNI EN ISO 13786:2008:  prestazione termica dei componenti per edilizia.

		' Metodo MATRICIALE per materiale omogeneo.

		On Error Resume Next

		' With no layers Risultati is never assigned, so it keeps its previous value.
		If Me.Struttura.Materiali.Count = 0 Then Exit Sub

		Dim A As Integer
		Dim B As New NumeroComplesso
		Dim C As New NumeroComplesso
		Dim D As New NumeroComplesso
		Dim E As New NumeroComplesso
		'salvo le matrici di ciascuno stato (A+1)
		Dim n_E(0 To Struttura.Materiali.Count) As MatriceQuadrata
		Dim Stati As Integer
		Dim Diffusivita As Double
		Dim m As Double
		Dim Resistenza As Double
		Dim resistenzaCumulata As Double
		Dim ContrTerm As Double
		Dim M_Risultato As New MatriceQuadrata
		Dim cont As Integer
		Dim Periodo As Double = 3600 * T
		Dim C_delta_T As Double
		Dim Y As Double
		Dim Trasmittanza As Double
		Dim M1_Risultato As New MatriceQuadrata
		Dim Y_11 As NumeroComplesso
		Dim Y_21 As NumeroComplesso
		Dim lambda As Double

		Dim TempoMaxMin As Double
		Dim TempoMin As Single
		Dim TMediaEsternoCalcolato As Double
		Dim Attenuazione As Double
		Dim parametroF As Double
		Dim T_Sup_es_q As Double
		Dim Cont_Sfasamenti As Integer = 0
		Dim SfasamentoPrimoMassimo As Double
		Dim OreSfasamento As Integer
		For Each Materiale As TERMOLOG.Archivi.Elementi.Materiale In Me.Struttura.Materiali
			B = New NumeroComplesso()
			C = New NumeroComplesso()
			D = New NumeroComplesso()
			E = New NumeroComplesso()
			'NOTA: utilizzo il metodo matriciale per il calcolo.

			Diffusivita = 0
			m = 0
			' Penetration depth δ = √(λ·P / (π·ρ·c·1000)). When ρ·c is 0, δ stays 0, so m also
			' stays 0.
			If (Materiale.Ro * Materiale.Capacita) <> 0 Then
				Diffusivita = Math.Sqrt(Materiale.Lambda * Periodo / (Math.PI * Materiale.Ro * Materiale.Capacita * 1000))
			End If

			If Diffusivita <> 0 Then
				' m is the thickness in metres (Spessore/1000) divided by δ.
				m = (Materiale.Spessore / 1000) / Diffusivita
			End If

			Select Case Materiale.Tipo
				' Terminal layers store a conductance in Lambda, so R = 1/Lambda. Their matrix [1,
				' −R; 0, 1] carries resistance only.
				Case TermologLibrary.prodotto.conduttivo.TIPO_MATERIALE.TERMINALE 'Aria esterna e interna
					Resistenza = 1 / Materiale.Lambda
					B.parteReale = 1
					B.parteImmaginaria = 0
					C.parteReale = -Resistenza
					C.parteImmaginaria = 0
					D.parteReale = 0
					D.parteImmaginaria = 0
					E.parteReale = 1
					E.parteImmaginaria = 0
					n_E(A) = New MatriceQuadrata(B, C, D, E)

					Resistenza = 1 / Materiale.Lambda

				' Resistance comes from thickness over conductivity, and the matrix is the same
				' resistance-only form with no heat capacity.
				Case TermologLibrary.prodotto.conduttivo.TIPO_MATERIALE.TERMICO
					'	Calcolo la resistenza del materiale non omogeneo (CNR)
					Resistenza = (Materiale.Spessore / 1000) / Materiale.Lambda
					B.parteReale = 1
					B.parteImmaginaria = 0
					C.parteReale = -Resistenza
					C.parteImmaginaria = 0
					D.parteReale = 0
					D.parteImmaginaria = 0
					E.parteReale = 1
					E.parteImmaginaria = 0
					n_E(A) = New MatriceQuadrata(B, C, D, E)

				' Homogeneous layer: the diagonal is cosh(m(1+i)) expanded into real functions.
				' The off-diagonal terms are the expansion of sinh(m(1+i)), scaled by −δ/(2λ) and
				' −λ/δ.
				Case Else

					Resistenza = (Materiale.Spessore / 1000) / Materiale.Lambda
					'	matrice quadrata, omog

					B.parteReale = Math.Cosh(m) * Math.Cos(m)
					B.parteImmaginaria = Math.Sinh(m) * Math.Sin(m)
					E.parteReale = B.parteReale
					E.parteImmaginaria = B.parteImmaginaria

					'	per tradurre nelle sinh(complex) ho utilizzato la proprietà delle
					'	funzioni iperboliche derivate.

					lambda = -(Diffusivita / (2 * Materiale.Lambda))

					C.parteReale = ((Math.Sinh(m) * Math.Cos(m)) + (Math.Cosh(m) * Math.Sin(m))) * lambda
					C.parteImmaginaria = ((Math.Cosh(m) * Math.Sin(m)) - (Math.Sinh(m) * Math.Cos(m))) * lambda

					lambda = -(Materiale.Lambda / Diffusivita)

					D.parteReale = ((Math.Sinh(m) * Math.Cos(m)) - (Math.Cosh(m) * Math.Sin(m))) * lambda
					D.parteImmaginaria = ((Math.Sinh(m) * Math.Cos(m)) + (Math.Cosh(m) * Math.Sin(m))) * lambda

					n_E(A) = New MatriceQuadrata(B, C, D, E)

			End Select

			' Running product of the matrices so far, newest on the left, used only for the
			' per-layer phase check below.
			If A = 0 Then
				'	matrice F1
				M1_Risultato = n_E(0)
			Else
				M1_Risultato = n_E(A) * M1_Risultato
			End If

			' Phase of the partial product's B in hours, moved by half a period according to the
			' sign of its parts. Example with T=24: an argument of π/4 and a positive real part
			' give 3 + 12 = 15 h. A real part of exactly 0 gets no adjustment.
			parametroF = T * M1_Risultato.B.Argomento() / 2 / Math.PI

			If (M1_Risultato.B.parteReale > 0) Then
				parametroF += (T / 2)
			Else
				If M1_Risultato.B.parteReale < 0 Then
					If M1_Risultato.B.parteImmaginaria < 0 Then
						parametroF -= (T / 2)
					Else
						parametroF = (T / 2) + parametroF
					End If
				End If
			End If
			' Terminal layers are skipped. Each time a layer's phase is lower than the previous
			' one, a wrap is counted, adding 24 h later on. Because the tracker starts at 0, a
			' negative first phase also counts.
			If Materiale.Tipo <> TermologLibrary.prodotto.conduttivo.TIPO_MATERIALE.TERMINALE Then
				If parametroF < SfasamentoPrimoMassimo Then
					SfasamentoPrimoMassimo = parametroF + 24
					Cont_Sfasamenti += 1
					SfasamentoPrimoMassimo = parametroF
				Else
					SfasamentoPrimoMassimo = parametroF
				End If
			End If

			' Resistances, terminals included, sum to the total that gives the transmittance at
			' the division below; a zero total yields infinity.
			ContrTerm += Resistenza

			A += 1
		Next
		' A is now the last layer index, Count−1.
		A -= 1

		M_Risultato = New MatriceQuadrata()

		' Builds n_E(A)·…·n_E(1)·n_E(0). Example with four layers (A=3): start from n_E(2),
		' right-multiply n_E(1), then wrap with n_E(3) on the left and n_E(0) on the right. With
		' A=2 the loop does not run.
		Select Case A
			Case 0
				M_Risultato = n_E(0).Clone
			Case 1
				M_Risultato = n_E(1) * n_E(0)
			Case Else
				M_Risultato = n_E(A - 1).Clone
				Stati = A - 2
				For cont = Stati To 1 Step -1
					M_Risultato *= n_E(cont)
				Next
				M_Risultato = n_E(A) * M_Risultato * n_E(0)
		End Select

		Risultati = New Sfasamento_Risultati()
		Trasmittanza = 1 / ContrTerm

		'calcolo capacità termiche areica interna
		resistenzaCumulata = Trasmittanza

		Y_11 = New NumeroComplesso(1, 0)

		' Areal heat capacity = P/(2π)·|(A−1)/B|/1000. The second side uses D in place of A.
		Y_21 = (M_Risultato.A - Y_11) / M_Risultato.B

		Risultati.CapacitaTermica1 = Periodo / (2 * Math.PI) * Y_21.Modulo() / 1000
		Y_21 = (M_Risultato.D - Y_11) / M_Risultato.B

		Risultati.CapacitaTermica2 = Periodo / (2 * Math.PI) * Y_21.Modulo() / 1000

		Risultati.Y11 = New NumeroComplesso()
		' Admittance A/B, with its argument converted to hours over the period T.
		Risultati.Y11 = M_Risultato.A / M_Risultato.B
		Risultati.Y11.Sfasamento = T * Risultati.Y11.Argomento / 2 / Math.PI

		Risultati.Y22 = New NumeroComplesso()
		Risultati.Y22 = M_Risultato.D / M_Risultato.B
		Risultati.Y22.Sfasamento = T * Risultati.Y22.Argomento / 2 / Math.PI

		' Attenuation is 1/(|B|·U). The shift is B's phase in hours, moved by half a period.
		' Example with T=24: real and imaginary parts both negative and an argument of 5π/4 give
		' 15 − 12 = 3 h.
		Risultati.Attenuazione = 1 / (M_Risultato.B.Modulo() * resistenzaCumulata)
		Risultati.Sfasamento = T * M_Risultato.B.Argomento / 2 / Math.PI
		If M_Risultato.B.parteReale > 0 Then
			Risultati.Sfasamento += (T / 2)
		Else
			If M_Risultato.B.parteImmaginaria < 0 Then
				Risultati.Sfasamento -= (T / 2)
			Else
				Risultati.Sfasamento += (T / 2)
			End If
		End If

		' Adds a whole day for each phase wrap counted in the layer loop.
		If Cont_Sfasamenti > 0 Then
			Risultati.Sfasamento += (24 * Cont_Sfasamenti)
		End If

		Risultati.Y12 = New NumeroComplesso(-1, 0) / M_Risultato.B
		' Conductivity of the last layer, used as surface conductance for the solar term. Zero
		' skips the term.
		lambda = Struttura.Materiali(Struttura.Materiali.Count - 1).Lambda

		Select Case Colore
			Case E_COLORE.E_CHIARO
				TMediaEsternoCalcolato = 0.3
			Case E_COLORE.E_MEDIO
				TMediaEsternoCalcolato = 0.5
			Case E_COLORE.E_SCURO
				TMediaEsternoCalcolato = 0.9
		End Select


		' Copies the 24 hourly values. With irradiation on, surface temperature = Te + factor·I/λ.
		' Example: 30 + 0.9·500/25 = 48.
		If Me.CondizioniAlContorno IsNot Nothing Then
			For cont = 0 To 23
				Risultati.RisultatiGiorno(cont).TEsterna = Me.CondizioniAlContorno.GiornoEstivo(cont).TEsterna
				Risultati.RisultatiGiorno(cont).Irraggiamento = Me.CondizioniAlContorno.GiornoEstivo(cont).Irraggiamento

				If Not CalcolaIrraggiamento Then
					Risultati.RisultatiGiorno(cont).TSupEsterna = Me.CondizioniAlContorno.GiornoEstivo(cont).TEsterna
				Else
					Risultati.RisultatiGiorno(cont).TSupEsterna = Me.CondizioniAlContorno.GiornoEstivo(cont).TEsterna + IIf(lambda = 0, 0, TMediaEsternoCalcolato * Risultati.RisultatiGiorno(cont).Irraggiamento / lambda)
				End If

			Next
		End If

		Risultati.GetMaxMinTEsterna(0, 0, TempoMin)

		' TempoMin ends up as the mean exterior surface temperature, stored in a Single, and is
		' the reference for the hourly swings below.
		TempoMin = Risultati.TMediaSupEsterna

		Y_11 = M_Risultato.A / M_Risultato.B
		Y = Y_11.Modulo()

		' parametroF is reused as a polynomial in U. Example: U = 1 gives 1 − 0.194 + 0.021 =
		' 0.827.
		parametroF = 1 - 0.194 * Trasmittanza + 0.021 * Math.Pow(Trasmittanza, 2)
		Attenuazione = (resistenzaCumulata) * parametroF

		' A NaN shift, such as from a zero B, stops before the hourly profiles, so TSupInterna is
		' left as it was.
		If Double.IsNaN(Risultati.Sfasamento) Then
			Exit Sub
		End If

		For cont = 0 To 23
			' Exterior surface temperature interpolated at the current hour minus the shift.
			TempoMaxMin = TOraSpecifica(cont - Risultati.Sfasamento)
			Risultati.RisultatiGiorno(cont).FiT = resistenzaCumulata * ((TempoMaxMin - TempoMin) * Risultati.Attenuazione + TempoMin) * parametroF
			T_Sup_es_q += Risultati.RisultatiGiorno(cont).FiT / Y
			C_delta_T += (1 / Y)
		Next

		' Assigning to an Integer rounds the shift, and values above 24 drop by whole days. A
		' shift of 24 then maps every hour onto itself.
		OreSfasamento = Risultati.Sfasamento
		While OreSfasamento > 24
			OreSfasamento -= 24
		End While
		' TSupInterna(h) = mean + attenuation·(TSupEsterna(h−shift) − mean). Example: with a shift
		' of 8, hour 3 reads hour 19.
		For cont = 0 To 23
			A = cont - OreSfasamento
			If A < 0 Then A += 24
			Risultati.RisultatiGiorno(cont).TSupInterna = TempoMin + Risultati.Attenuazione * (Risultati.RisultatiGiorno(A).TSupEsterna - TempoMin)
		Next

	End Sub
	''' <summary>
	''' Wraps negative hours by whole days and hours above 23 only once, then interpolates linearly
	''' between consecutive hours, with 23 followed by 0. Example: -2.5 becomes 21.5, midway
	''' between hours 21 and 22.
	''' </summary>
	Private Function TOraSpecifica(Ora As Double) As Double
		If (Ora < 0) Then
			While Ora < 0
				Ora += 24
			End While
		ElseIf (Ora > 23) Then
			Ora = Math.Abs(Ora) - 23
		End If

		Dim ora_0 As Integer
		Dim Ora_1 As Integer
		Dim Valore_0 As Double

		Try
			ora_0 = Math.Floor(Ora)
			Ora_1 = (ora_0 + 1)
			If Ora_1 = 24 Then Ora_1 = 0

			If Ora_1 < 0 Or ora_0 < 0 Then
				TOraSpecifica = 0
				Exit Function
			Else
				' Any exception here, such as an index past the list, is swallowed, and the
				' function returns 0.
				With Me.Risultati.RisultatiGiorno
					Valore_0 = .Item(ora_0).TSupEsterna + (.Item(Ora_1).TSupEsterna - .Item(ora_0).TSupEsterna) * (Ora - ora_0)
				End With
			End If

			TOraSpecifica = Valore_0

		Catch ex As Exception

		End Try
	End Function
	''' <summary>
	''' Range over exterior air, exterior surface and interior surface for chart scaling; Double
	''' extremes are narrowed to Single.
	''' </summary>
	Public Sub GetMaxMinTPerGrafico(ByRef TMax As Single, ByRef TMin As Single)
		On Error Resume Next
		Dim TemperaturaMinima As Double = Double.MaxValue
		Dim TemperaturaMassima As Double = Double.MinValue

		Dim contatore As Integer
		For contatore = 0 To 23
			TemperaturaMassima = Math.Max(TemperaturaMassima, Risultati.RisultatiGiorno(contatore).TSupEsterna)
			TemperaturaMassima = Math.Max(TemperaturaMassima, Risultati.RisultatiGiorno(contatore).TEsterna)

			TemperaturaMinima = Math.Min(TemperaturaMinima, Risultati.RisultatiGiorno(contatore).TSupInterna)
			TemperaturaMassima = Math.Max(TemperaturaMassima, Risultati.RisultatiGiorno(contatore).TSupInterna)

			TemperaturaMinima = Math.Min(TemperaturaMinima, Risultati.RisultatiGiorno(contatore).TEsterna)
			TemperaturaMinima = Math.Min(TemperaturaMinima, Risultati.RisultatiGiorno(contatore).TSupEsterna)
		Next
		TMax = TemperaturaMassima
		TMin = TemperaturaMinima

	End Sub

	''' <summary>
	''' Range of interior surface temperatures only.
	''' </summary>
	Public Sub GetMaxMinTPerGraficoInterno(ByRef TMax As Single, ByRef TMin As Single)
		On Error Resume Next
		Dim TemperaturaMinima As Double = Double.MaxValue
		Dim TemperaturaMassima As Double = Double.MinValue

		Dim contatore As Integer
		For contatore = 0 To 23
			TemperaturaMinima = Math.Min(TemperaturaMinima, Risultati.RisultatiGiorno(contatore).TSupInterna)
			TemperaturaMassima = Math.Max(TemperaturaMassima, Risultati.RisultatiGiorno(contatore).TSupInterna)
		Next
		TMax = TemperaturaMassima
		TMin = TemperaturaMinima

	End Sub

	''' <summary>
	''' Range of exterior air and exterior surface temperatures only.
	''' </summary>
	Public Sub GetMaxMinTPerGraficoEsterno(ByRef TMax As Single, ByRef TMin As Single)
		On Error Resume Next
		Dim TemperaturaMinima As Double = Double.MaxValue
		Dim TemperaturaMassima As Double = Double.MinValue

		Dim contatore As Integer
		For contatore = 0 To 23
			TemperaturaMassima = Math.Max(TemperaturaMassima, Risultati.RisultatiGiorno(contatore).TSupEsterna)
			TemperaturaMinima = Math.Min(TemperaturaMinima, Risultati.RisultatiGiorno(contatore).TSupEsterna)

			TemperaturaMassima = Math.Max(TemperaturaMassima, Risultati.RisultatiGiorno(contatore).TEsterna)
			TemperaturaMinima = Math.Min(TemperaturaMinima, Risultati.RisultatiGiorno(contatore).TEsterna)
		Next
		TMax = TemperaturaMassima
		TMin = TemperaturaMinima

	End Sub

End Class
End Namespace
