Imports LOGICAL
Imports Ralvalin


Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Antincendio
Imports TERMOLOG.Archivi.Projects.Progetto.Antincendio

Partial Public Class clStampa75_6_5_1
	Inherits clStampa75

	''' <summary>
	''' Typed view of the section's compilation data; the classes below follow the same pattern,
	''' each with its own compilation type.
	''' </summary>
	Private Compilazione As CompilazioneSezione75_6_5_1

	Public Sub New()
		MyBase.New("V.6.5.1")
		' Sezione is read after the base constructor has run with "V.6.5.1". The value is
		' converted to CompilazioneSezione75_6_5_1, so the section must carry a compilation of
		' that type or construction throws, outside the Try of Stampa.
		Me.Compilazione = Sezione.CompilazioneSezione
	End Sub

	Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)
		Try

			' Fields of other documents are left untouched and are not passed to the base either.
			If (Not Me.CampoDelMioDoc(campo)) Then Return

			' Both the variable and every Case label are lowered, so the match ignores case: a
			' field variable "A" selects the "a" branch.
			Select Case GetVariabileCampo(campo).ToLower()
				
			Case "a".ToLower()
				' Cleared first so that, when Prestazione has no value, the field prints empty
				' instead of keeping the template's text.
				CType(campo, TXTextControl.TextField).Text = ""
				If Me.Compilazione.Prestazione.HasValue Then StampaCampoEnum(campo, Me.Compilazione.Prestazione.Value)
			Case Else
				' Variables not handled here, such as "c", are left to clStampa75.
				MyBase.Stampa(campo, txText)
			End Select

		Catch ex As Exception
			' The field keeps whatever text it had when the error occurred.
			TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
		End Try
	End Sub

End Class


Partial Public Class clStampa75_6_5_2
	Inherits clStampa75

	Private Compilazione As CompilazioneSezione75_6_5_2

	Public Sub New()
		MyBase.New("V.6.5.2")
		Me.Compilazione = Sezione.CompilazioneSezione
	End Sub

	Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)
		Try

			If (Not Me.CampoDelMioDoc(campo)) Then Return

			Select Case GetVariabileCampo(campo).ToLower()
				
			Case "b".ToLower()
				CType(campo, TXTextControl.TextField).Text = ""
				If Me.Compilazione.Tipologia.HasValue Then StampaCampoEnum(campo, Me.Compilazione.Tipologia.Value)
			Case "f".ToLower()
				CType(campo, TXTextControl.TextField).Text = ""
				If Me.Compilazione.CaricoSpecifico.HasValue Then StampaCampoEnum(campo, Me.Compilazione.CaricoSpecifico.Value)
			Case "g".ToLower()
				CType(campo, TXTextControl.TextField).Text = ""
				If Me.Compilazione.RequisitoREI.HasValue Then StampaCampoEnum(campo, Me.Compilazione.RequisitoREI.Value)
			Case Else
				MyBase.Stampa(campo, txText)
			End Select

		Catch ex As Exception
			TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
		End Try
	End Sub

End Class


Partial Public Class clStampa75_6_5_6
	Inherits clStampa75

	Private Compilazione As CompilazioneSezione75_6_5_6

	Public Sub New()
		MyBase.New("V.6.5.6")
		Me.Compilazione = Sezione.CompilazioneSezione
	End Sub

	Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)
		Try

			If (Not Me.CampoDelMioDoc(campo)) Then Return

			Select Case GetVariabileCampo(campo).ToLower()
				
			Case "a".ToLower()
				CType(campo, TXTextControl.TextField).Text = ""
				If Me.Compilazione.Prestazione.HasValue Then StampaCampoEnum(campo, Me.Compilazione.Prestazione.Value)
			Case "b".ToLower()
				CType(campo, TXTextControl.TextField).Text = ""
				If Me.Compilazione.Pericolosita.HasValue Then StampaCampoEnum(campo, Me.Compilazione.Pericolosita.Value)
			Case "e".ToLower()
				CType(campo, TXTextControl.TextField).Text = ""
				If Me.Compilazione.Alimentazione12845.HasValue Then StampaCampoEnum(campo, Me.Compilazione.Alimentazione12845.Value)
			Case Else
				MyBase.Stampa(campo, txText)
			End Select

		Catch ex As Exception
			TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
		End Try
	End Sub

End Class


Partial Public Class clStampa75_6_5_7
	Inherits clStampa75

	Private Compilazione As CompilazioneSezione75_6_5_7

	Public Sub New()
		MyBase.New("V.6.5.7")
		Me.Compilazione = Sezione.CompilazioneSezione
	End Sub

	Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)
		Try

			If (Not Me.CampoDelMioDoc(campo)) Then Return

			Select Case GetVariabileCampo(campo).ToLower()
				
			Case "b".ToLower()
				CType(campo, TXTextControl.TextField).Text = ""
				If Me.Compilazione.Realizzazione.HasValue Then StampaCampoEnum(campo, Me.Compilazione.Realizzazione.Value)
			Case Else
				MyBase.Stampa(campo, txText)
			End Select

		Catch ex As Exception
			TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
		End Try
	End Sub

End Class


''' <summary>
''' Adds no fields of its own: every V.6.6 field is printed by clStampa75, and only its errors are
''' logged here.
''' </summary>
Public Class clStampa75_6_6
	Inherits clStampa75

	Public Sub New()
		MyBase.New("V.6.6")
	End Sub

	Protected Overrides Sub Stampa(ByVal campo As TXTextControl.ApplicationField, ByVal txText As TXTextControl.TextControl)
		Try

			MyBase.Stampa(campo, txText)

		Catch ex As Exception
			TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
		End Try
	End Sub

End Class
