' Produces the carico_incendio.doc report, the cover page, section V.6.7 and the derogation
' documents from .doc templates by writing values into their TX Text Control application fields.
' The first three printers fill one field per Stampa call, keyed by the field's first parameter,
' and clStampa75_6_7 places another section's file at its field. clStampaDeroga works on its own:
' it loads Deroga.doc into its own TextControl, fills every field and saves a per-derogation copy
' in the temp folder. Callers read the path of that copy from nomeFileFinale after calling Stampa.
Imports LOGICAL

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Archivi.Projects.Progetto.Antincendio
Imports TERMOLOG.Strumenti
Imports LOGICAL_Strumenti.Utility
Imports System.IO

Public Class clStampaCaricoIncendio
	Inherits clStampaBase

	''' <summary>
	''' Analysis whose values are printed; it is set once, in the constructor.
	''' </summary>
	Private CaricoIncendio As CaricoIncendio

	Public Sub New(Optional ByVal analisi As CaricoIncendio = Nothing)
		MyBase.New("carico_incendio.doc", False)

		' Without an argument, the archive's CaricoIncendio is printed. Calcola then runs before
		' any field is read, on the chosen object itself: it is a reference type, since it is
		' tested with Is Nothing, so the caller's analysis is the one recalculated.
		Me.CaricoIncendio = analisi
		If (Me.CaricoIncendio Is Nothing) Then
			Me.CaricoIncendio = clPratica.Archivio.CaricoIncendio
		End If
		Me.CaricoIncendio.Calcola()
	End Sub

	Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)
		Try
			' The key is the field's first parameter, compared without regard to case; keys not
			' listed leave the field as the template has it.
			Select Case campo.Parameters(0).ToLower
				Case "sup_compartimento".ToLower
					' "N2" gives two decimals with the current culture's separators: a surface of
					' 1234.567 prints as 1,234.57 under en-US.
					CType(campo, TXTextControl.TextField).Text = Me.CaricoIncendio.Superficie.ToString("N2")
				Case "classe_rischio".ToLower
					CType(campo, TXTextControl.TextField).Text = Enumeratori.GetEnumDescription(Me.CaricoIncendio.Classe)
				Case "delta1".ToLower
					' delta1 to delta6 each print Sì for a single enum member only, so delta1 and
					' delta2 are never both Sì, and at most one of delta3 to delta6 is Sì.
					CType(campo, TXTextControl.TextField).Text = Me.GetValoreBoolean(Me.CaricoIncendio.ControlloIncendioIII = CaricoIncendio.CONTROLLO_INCENDIO_III.Interna)
				Case "delta2".ToLower
					CType(campo, TXTextControl.TextField).Text = Me.GetValoreBoolean(Me.CaricoIncendio.ControlloIncendioIII = CaricoIncendio.CONTROLLO_INCENDIO_III.InternaEsterna)
				Case "delta3".ToLower
					CType(campo, TXTextControl.TextField).Text = Me.GetValoreBoolean(Me.CaricoIncendio.ControlloIncendioIV = CaricoIncendio.CONTROLLO_INCENDIO_IV.Interna)
				Case "delta4".ToLower
					CType(campo, TXTextControl.TextField).Text = Me.GetValoreBoolean(Me.CaricoIncendio.ControlloIncendioIV = CaricoIncendio.CONTROLLO_INCENDIO_IV.AltroInterna)
				Case "delta5".ToLower
					CType(campo, TXTextControl.TextField).Text = Me.GetValoreBoolean(Me.CaricoIncendio.ControlloIncendioIV = CaricoIncendio.CONTROLLO_INCENDIO_IV.InternaEsterna)
				Case "delta6".ToLower
					CType(campo, TXTextControl.TextField).Text = Me.GetValoreBoolean(Me.CaricoIncendio.ControlloIncendioIV = CaricoIncendio.CONTROLLO_INCENDIO_IV.AltroInternaEsterna)
				Case "delta7".ToLower
					CType(campo, TXTextControl.TextField).Text = Me.GetValoreBoolean(Me.CaricoIncendio.GestioneSicurezza)
				Case "delta8".ToLower
					CType(campo, TXTextControl.TextField).Text = Me.GetValoreBoolean(Me.CaricoIncendio.ControlloFumi)
				Case "delta9".ToLower
					CType(campo, TXTextControl.TextField).Text = Me.GetValoreBoolean(Me.CaricoIncendio.Allarme)
				Case "delta10".ToLower
					CType(campo, TXTextControl.TextField).Text = Me.GetValoreBoolean(Me.CaricoIncendio.Operatività)
				Case "tabella_materiali".ToLower
					CType(campo, TXTextControl.TextField).Text = ""
					' The field is emptied and the selection is moved to its start, so
					' CompilaElencoMateriali works from the field's place in the document.
					txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
					LoggerAntincendio.CompilaElencoMateriali(txText, Me.CaricoIncendio.AnalisiCaricoIncendio)
				Case "strutture_legno".ToLower
					CType(campo, TXTextControl.TextField).Text = Me.GetValoreBoolean(Me.CaricoIncendio.Legno)
				Case "sup_fuoco".ToLower
					' IIf evaluates both arguments, so SuperficieLegno is formatted even when
					' Legno is False; only the printed text switches to "-".
					CType(campo, TXTextControl.TextField).Text = IIf(Me.CaricoIncendio.Legno, Me.CaricoIncendio.SuperficieLegno.ToString("N2"), "-")
				Case "tipo_legno".ToLower
					CType(campo, TXTextControl.TextField).Text = IIf(Me.CaricoIncendio.Legno, Enumeratori.GetEnumDescription(Me.CaricoIncendio.TipoLegno), "-")
				Case "densita_legno".ToLower
					CType(campo, TXTextControl.TextField).Text = IIf(Me.CaricoIncendio.Legno, Me.CaricoIncendio.DensitàLegno.ToString("N2"), "-")
				Case "ris_delta1".ToLower
					CType(campo, TXTextControl.TextField).Text = Me.CaricoIncendio.delta_q1.ToString("N2")
				Case "ris_delta2".ToLower
					CType(campo, TXTextControl.TextField).Text = Me.CaricoIncendio.delta_q2.ToString("N2")
				Case "ris_deltan".ToLower
					CType(campo, TXTextControl.TextField).Text = Me.CaricoIncendio.delta_qn.ToString("N2")
				Case "qf".ToLower
					CType(campo, TXTextControl.TextField).Text = Me.CaricoIncendio.qf.ToString("N2")
				Case "qfd".ToLower
					CType(campo, TXTextControl.TextField).Text = Me.CaricoIncendio.qf_d.ToString("N2")
				Case "classe_riferimento".ToLower
					' classe_riferimento and tempo both print Tempo rounded to a whole number:
					' 59.6 prints as 60.
					CType(campo, TXTextControl.TextField).Text = Me.CaricoIncendio.Tempo.ToString("N0")
				Case "vel_carbonizzazione".ToLower
					CType(campo, TXTextControl.TextField).Text = Me.CaricoIncendio.Carbonizzazione.ToString("N1")
				Case "tempo".ToLower
					CType(campo, TXTextControl.TextField).Text = Me.CaricoIncendio.Tempo.ToString("N0")
				Case "peso".ToLower
					CType(campo, TXTextControl.TextField).Text = Me.CaricoIncendio.Peso.ToString("N2")
				Case "qf_tot".ToLower
					CType(campo, TXTextControl.TextField).Text = Me.CaricoIncendio.qf_tot.ToString("N2")
				Case "qf_d_tot".ToLower
					CType(campo, TXTextControl.TextField).Text = Me.CaricoIncendio.qf_d_tot.ToString("N2")
				Case "classe".ToLower
					CType(campo, TXTextControl.TextField).Text = Enumeratori.GetEnumDescription(Me.CaricoIncendio.ClasseREI)
			End Select
		Catch ex As Exception
			LogWriter.Log.WriteException(ex)
		End Try
	End Sub

	''' <summary>
	''' Maps a flag to the Sì/No text used by the delta and strutture_legno fields.
	''' </summary>
	Private Function GetValoreBoolean(ByVal vero As Boolean) As String
		Return IIf(vero, "Sì", "No")
	End Function

End Class

''' <summary>
''' The parameterless constructor uses Relazione_Copertina.doc with header and footer; the other
''' constructor takes any template name and adds neither.
''' </summary>
Public Class clStampaCopertina
	Inherits clStampaBase

	Public Sub New()
		MyBase.New("Relazione_Copertina.doc", True)
	End Sub

	Public Sub New(ByVal template As String)
		MyBase.New(template, False)
	End Sub

	Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)
		Try
			Select Case campo.Parameters(0).ToLower()
				Case "Altre_Annotazioni".ToLower(), "Cantiere".ToLower()
					' Both keys print the same plan description.
					CType(campo, TXTextControl.TextField).Text = clPratica.Piano.Descrizione
				Case "indirizzoEdificio".ToLower()
					CType(campo, TXTextControl.TextField).Text = Stringhe.ComponiIndirizzo(clPratica.Piano.Indirizzo, clPratica.Piano.NCivico)
				Case "Comune".ToLower()
					CType(campo, TXTextControl.TextField).Text = clPratica.Piano.Comune + " " + clPratica.Piano.CAP
				Case "Provincia".ToLower()
					CType(campo, TXTextControl.TextField).Text = clPratica.Piano.Provincia
				Case "Committente".ToLower()
					CType(campo, TXTextControl.TextField).Text = LoggerAntincendio.datiPersona_Nome_Indirizzo_CF(clPratica.Piano.IDCommittente)
				Case "Progettista".ToLower()
					CType(campo, TXTextControl.TextField).Text = LoggerAntincendio.datiPersona_Nome_Indirizzo_CF(clPratica.Piano.IDProgettista)
				Case "Data".ToLower()
					' The date is the moment of printing, not a stored value, and the "/" in the
					' pattern becomes the current culture's date separator.
					CType(campo, TXTextControl.TextField).Text = Format(Now, "dd/MM/yyyy")
				Case "decreto".ToLower()
					CType(campo, TXTextControl.TextField).Text = clPratica.Archivio.Pratica.Disposizione
				Case "NAttivita".ToLower()
					CType(campo, TXTextControl.TextField).Text = clPratica.Archivio.Pratica.Codice
			End Select
		Catch ex As Exception
			LogWriter.Log.WriteException(ex)
		End Try
	End Sub

End Class


''' <summary>
''' Only the V_6_7_1 field is handled, and unlike the V.6.5 printers, no other field is passed to
''' clStampa75.
''' </summary>
Public Class clStampa75_6_7
	Inherits clStampa75

	Public Sub New()
		MyBase.New("V.6.7")
	End Sub

	Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)

		Try
			Select Case campo.Parameters(0).ToLower
				Case "V_6_7_1".ToLower
					CType(campo, TXTextControl.TextField).Text = ""
					' The selection is placed at the emptied field's start before
					' AggiungiFileSezione is called with section "V.6.7.1".
					txText.Selection.Start = CType(campo, TXTextControl.TextField).Start
					AggiungiFileSezione(txText, "V.6.7.1")
			End Select
		Catch ex As Exception
			TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
		End Try
	End Sub

	
End Class

''' <summary>
''' Not derived from clStampaBase: it loads and saves its own document, so the header and footer
''' setup of the other printers does not apply here.
''' </summary>
Public Class clStampaDeroga

	Private Deroga As Deroga
	Private p_folderTemp As String
	Private p_nomeTemplate As String
	Private p_nomeFileFinale As String

	Public ReadOnly Property nomeFileFinale() As String
		Get
			Return p_nomeFileFinale
		End Get
	End Property

	Public Sub New(ByVal articolo As String, ByVal comma As String)
		' Looks the derogation up by article and comma. The result must not be Nothing, since the
		' other constructor reads its Articolo and Comma.
		Me.New(clPratica.Archivio.Deroghe.Find_Articolo(articolo, comma))
	End Sub

	Public Sub New(ByVal d As Deroga)

		Me.Deroga = d

		Dim nomeTemplateStampare As String = "Deroga.doc"

		Me.p_folderTemp = ClGlobal.folderTemp
		Me.p_nomeTemplate = System.IO.Path.Combine(Programma.Folder_Antincendio(), nomeTemplateStampare)
		' Article "5" with comma "2" gives Deroga_5_2.doc in the temp folder, so printing the same
		' derogation again targets the same path.
		Me.p_nomeFileFinale = System.IO.Path.Combine(Me.p_folderTemp, String.Format("Deroga_{0}_{1}.doc", Me.Deroga.Articolo, Me.Deroga.Comma))

	End Sub

	Public Sub Stampa()

		' Without the template, or when a step fails, nothing is saved, so the caller skips this
		' derogation (AggiungiDeroghe inserts only the files that exist).
		If Not File.Exists(Me.p_nomeTemplate) Then Exit Sub

		Try
			Using txText As New TXTextControl.TextControl
				' Forces the control's handle to be created, since this TextControl is built in
				' code rather than placed on a form.
				txText.CreateControl()
				StampaGenerica.CaricaFile(txText, Me.p_nomeTemplate, False)

				For Each campo As TXTextControl.ApplicationField In txText.ApplicationFields
					' Calls the private overload below, chosen by its argument list, not this
					' method again.
					Stampa(campo, txText)
				Next

				' Using disposes the control whether or not the save succeeds.
				StampaGenerica.SalvaDOC(txText, Me.p_nomeFileFinale)
			End Using
		Catch ex As Exception
			LogWriter.Log.WriteException(ex)
		End Try

	End Sub

	Private Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)

		' A failing statement, such as a field with no parameters, is skipped, so the loop in
		' Stampa goes on with the next field.
		On Error Resume Next
		Select Case campo.Parameters(0).ToLower
			Case "Deroga_Articolo".ToLower
				' The printed article uses CommaStampa, while the file name uses Comma: article
				' "5" with CommaStampa "2" prints "5 comma 2".
				CType(campo, TXTextControl.TextField).Text = String.Format("{0} comma {1}", Me.Deroga.Articolo, Me.Deroga.CommaStampa)
			Case "Deroga_Descrizione".ToLower
				CType(campo, TXTextControl.TextField).Text = Me.Deroga.Descrizione
			Case "caratteristicheImpossibilita".ToLower
				CType(campo, TXTextControl.TextField).Text = Me.Deroga.Caratteristiche
			Case "Deroga_valutazione".ToLower
				CType(campo, TXTextControl.TextField).Text = Deroga.ValutazioneRischio
			Case "Deroga_Misure".ToLower
				CType(campo, TXTextControl.TextField).Text = Deroga.MisureTecniche
			Case Else
				' Unlike the other printers, fields with unknown keys are blanked rather than left
				' with the template's text.
				CType(campo, TXTextControl.TextField).Text = ""
		End Select

	End Sub

End Class
