Imports System.Globalization
Imports System.Text

Public Class ControlliStringhe

	Private Shared _unprintableCharacters As String = String.Empty

#Region "rinomina nomi file"

	Public Shared Function CambiaEstensione(nomeFile As String, nuovaExt As String, Optional suffisso As String = "") As String
		On Error Resume Next

		If String.IsNullOrEmpty(nomeFile) Then Return String.Empty
		' An empty extension returns the input unchanged, with no existence check.
		If String.IsNullOrEmpty(nuovaExt) Then Return nomeFile

		' For a bare file name this is empty, so Combine returns a bare name.
		Dim path As String = IO.Path.GetDirectoryName(nomeFile)
		nomeFile = IO.Path.GetFileNameWithoutExtension(nomeFile)

		If Not nuovaExt.StartsWith(".") Then nuovaExt = "." & nuovaExt

		Dim result As String = IO.Path.Combine(path, nomeFile & suffisso & nuovaExt)
		' Copies are numbered " (1)" to " (10000)". If every one exists, the last candidate is
		' returned even though it exists.
		If IO.File.Exists(result) Then
			For i As Integer = 1 To 10000
				result = IO.Path.Combine(path, nomeFile & suffisso & " (" & i & ")" & nuovaExt)
				If Not IO.File.Exists(result) Then Exit For
			Next
		End If

		Return result

	End Function

	''' <summary>
	''' On return, carattereVietato holds the character that was found. On False it holds the last
	''' one tested.
	''' </summary>
	Public Shared Function EsistonoCaratteriVietati(nomeFile As String, ByRef carattereVietato As String) As Boolean	'funzione per controllore se nomeFile contiene caratteri vietati (fare *)
		On Error Resume Next

		For i = 0 To 31                                     'da 0 a 31 sono gli invisibili
			carattereVietato = ChrW(i)
			If nomeFile.Contains(carattereVietato) Then Return True
		Next

		carattereVietato = ":"							'sono i caratteri che non saranno mai ammessi in un url
		If nomeFile.Contains(carattereVietato) Then Return True

		carattereVietato = "/"
		If nomeFile.Contains(carattereVietato) Then Return True

		carattereVietato = "\"
		If nomeFile.Contains(carattereVietato) Then Return True

		carattereVietato = "*"
		If nomeFile.Contains(carattereVietato) Then Return True

		carattereVietato = "|"
		If nomeFile.Contains(carattereVietato) Then Return True

		carattereVietato = "<"
		If nomeFile.Contains(carattereVietato) Then Return True

		carattereVietato = ">"
		If nomeFile.Contains(carattereVietato) Then Return True

		carattereVietato = "?"
		If nomeFile.Contains(carattereVietato) Then Return True

		carattereVietato = """"
		If nomeFile.Contains(carattereVietato) Then Return True

		carattereVietato = "°"
		If nomeFile.Contains(carattereVietato) Then Return True

		Return False
	End Function

	Public Shared Function ControlloNomeFile(nomeFile As String, Optional NuovoChar As String = "_") As String	'funzione per sostituire eventuali caratteri vietati in un nome file
		'sotituisco tutti i caratteri invisibili
		For i = 0 To 31                                     'da 0 a 31 sono gli invisibili
			nomeFile = nomeFile.Replace(ChrW(i), NuovoChar)
		Next

		nomeFile = nomeFile.Replace(":", NuovoChar)							'sono i caratteri che non saranno mai ammessi in un url
		nomeFile = nomeFile.Replace("/", NuovoChar)
		nomeFile = nomeFile.Replace("\", NuovoChar)
		nomeFile = nomeFile.Replace("*", NuovoChar)
		nomeFile = nomeFile.Replace("|", NuovoChar)
		nomeFile = nomeFile.Replace("<", NuovoChar)
		nomeFile = nomeFile.Replace(">", NuovoChar)
		nomeFile = nomeFile.Replace("?", NuovoChar)
		nomeFile = nomeFile.Replace("""", NuovoChar)

		nomeFile = nomeFile.Replace("°", NuovoChar)

		Return nomeFile
	End Function

	''' <summary>
	''' Only the backslash is kept. The colon is still replaced, so "C:\" becomes "C_\".
	''' </summary>
	Public Shared Function ControlloPercorso(nomeFile As String, Optional NuovoChar As String = "_") As String		'rimuove i caratteri invalidi da un percorso file ma lascia "\" in quanto necessario per il percorso
		'sotituisco tutti i caratteri invisibili
		For i = 0 To 31                                     'da 0 a 31 sono gli invisibili
			nomeFile = nomeFile.Replace(ChrW(i), NuovoChar)
		Next

		nomeFile = nomeFile.Replace(":", NuovoChar)							'sono i caratteri che non saranno mai ammessi in un url
		nomeFile = nomeFile.Replace("/", NuovoChar)
		nomeFile = nomeFile.Replace("*", NuovoChar)
		nomeFile = nomeFile.Replace("|", NuovoChar)
		nomeFile = nomeFile.Replace("<", NuovoChar)
		nomeFile = nomeFile.Replace(">", NuovoChar)
		nomeFile = nomeFile.Replace("?", NuovoChar)
		nomeFile = nomeFile.Replace("""", NuovoChar)

		nomeFile = nomeFile.Replace("°", NuovoChar)

		Return nomeFile
	End Function

	Public Shared Function sostituisciStringaDocumenti(pathCompleto As String) As String
		' The replacement is case-sensitive, so a path written with different casing is left
		' unchanged.
		Return pathCompleto.Replace(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "Documenti")
	End Function

#End Region

	Public Shared Function controlloStringaDaRegistrare(s As String, Optional permetticrlf As Boolean = False) As String
		On Error Resume Next

		'questa funzione e da usare solo quando ci sono stringhe da inserie nel database sql
		'lo scopo della funzione è di togliere i caratteri di foglio vecchio che avevano il ` per i senti a capo

		If s = "" Then Return s

		' Control characters are removed before apostrophes are swapped for backticks.
		' controlloStringaDaVisualizzare reverses the swap, so a backtick in the original text
		' comes back as an apostrophe.
		s = StripControlChars(s, permetticrlf)

		Dim ris As String = Replace(s, "'", "`")

		If IsNothing(ris) Then ris = ""
		Return ris

	End Function

	Public Shared Function controlloStringaDaVisualizzare(s As String) As String
		'lo scopo della funzione è di togliere i caratteri di foglio vecchio che avevano il ` per i senti a capo
		If s = "" Then Return s
		Dim ris As String = Replace(s, "`", "'")
		Return ris
	End Function

	''' <summary>
	''' The characters are separated by spaces. The list omits the control characters and "°" that
	''' the checks reject.
	''' </summary>
	Public Shared Function GetCaratteriVietati() As String		'restituisce i caratteri che non possono fare parte di un URL valido
		Return " : / \ * | < > ?  """
	End Function

	Public Shared Function StripControlChars(arg As String, Optional permetticrlf As Boolean = False) As String
		Dim carr() As Char = arg.ToCharArray()
		Dim sb As New System.Text.StringBuilder(arg.Length)
		For Each c As Char In carr
			' With permetticrlf, only CR and LF survive. Tab and every other control character are
			' dropped.
			If permetticrlf AndAlso (c = vbCr OrElse c = vbLf OrElse c = vbCrLf) Then
				sb.Append(c)
			Else
				' Char.IsControl also covers 127 to 159, which the 0–31 set used by
				' controlloStringaDaStampare does not.
				If Not Char.IsControl(c) Then sb.Append(c)
			End If
		Next
		Return sb.ToString()
	End Function

	Public Shared Function ContieneCaratteriDiControllo(arg As String) As Boolean
		Dim carr() As Char = arg.ToCharArray()
		Dim sb As New System.Text.StringBuilder(arg.Length)
		For Each c As Char In carr
			If Char.IsControl(c) Then Return True
		Next
		Return False
	End Function

	Public Shared Function ToUpperFirstLetter(s As String) As String
		If s Is Nothing OrElse String.IsNullOrEmpty(s) Then
			Return String.Empty
		End If

		If s.Length = 1 Then Return s.ToUpper()

		' The first character is uppercased with the current culture.
		Return s.Substring(0, 1).ToUpper() & s.Substring(1)
	End Function

	''' <summary>
	''' Only ASCII letters match. Accented letters and an empty string return False.
	''' </summary>
	Public Shared Function ContainsOnlyLetters(inputString As String) As Boolean	'verifica se in inputstring ci sono solo lettere
		Dim pattern As String = "^[a-zA-Z]+$"
		Dim result As Boolean = System.Text.RegularExpressions.Regex.IsMatch(inputString, pattern)
		Return result
	End Function

	Public Shared Function ContainsOnlyNumbers(inputString As String) As Boolean	'verifica se in inputstring ci sono solo numeri

		Dim pattern As String = "^[0-9]+$"
		Dim result As Boolean = System.Text.RegularExpressions.Regex.IsMatch(inputString, pattern)
		Return result

	End Function

	''' <summary>
	''' This checks the layout of 16 uppercase characters only. The final check character is not
	''' verified.
	''' </summary>
	Public Shared Function ValidateCodiceFiscale(codiceFiscale As String) As Boolean
		Dim pattern As String = "^[A-Z]{6}\d{2}[A-Z]\d{2}[A-Z]\d{3}[A-Z]$"
		Return System.Text.RegularExpressions.Regex.IsMatch(codiceFiscale, pattern)
	End Function

	''' <summary>
	''' The four-character prefix is moved to the end and each letter becomes two digits (A=10 …
	''' Z=35). The remainder is then built one digit at a time, so it stays below 97 and never
	''' overflows an Integer. A valid IBAN leaves a remainder of 1.
	''' </summary>
	Public Shared Function ValidateIBAN(iban As String, checkDigit As Boolean) As Boolean
		On Error Resume Next
		' Remove any whitespace or dashes from the IBAN code
		iban = iban.Replace(" ", "").Replace("-", "")

		' Check that the IBAN code is the correct length and format
		Dim pattern As String = "^[A-Z]{2}[0-9]{2}[A-Z0-9]{11,30}$"
		If Not System.Text.RegularExpressions.Regex.IsMatch(iban, pattern) Then
			Return False
		End If

		If Not checkDigit Then Return True

		' Rearrange the IBAN code according to ISO 7064
		Dim rearrangedIBAN As String = iban.Substring(4) & iban.Substring(0, 4)

		' Replace letters with numbers (A=10, B=11, ..., Z=35)
		rearrangedIBAN = System.Text.RegularExpressions.Regex.Replace(rearrangedIBAN, "[A-Z]", Function(match) (AscW(match.Value(0)) - 65 + 10).ToString())

		' Calculate the checksum digit using modulus 97 arithmetic
		Dim checksum As Integer = 0
		For i As Integer = 0 To rearrangedIBAN.Length - 1
			Dim digit As Integer = Integer.Parse(rearrangedIBAN(i))
			checksum = (checksum * 10 + digit) Mod 97
		Next

		' Verify that the checksum digit is valid
		Return checksum = 1
	End Function

#Region "caratteri speciali"

	Public Shared ReadOnly Property CheckMarkSimbolo As String
		Get
			Return "✓"
		End Get
	End Property

	Public Shared ReadOnly Property CheckMark As String
		Get
			Return ChrW(&H2713)
		End Get
	End Property

	Public Shared ReadOnly Property CheckMarkHeavy As String
		Get
			Return ChrW(&H2714)
		End Get
	End Property
	Public Shared ReadOnly Property MetroQuadro As String
		Get
			Return "m²"
		End Get
	End Property

	Public Shared ReadOnly Property Eaccentata As String
		Get
			Return "È"
		End Get
	End Property

	Public Shared ReadOnly Property Teta As String
		Get
			Return "θ"
		End Get
	End Property

	Public Shared ReadOnly Property Alfa As String
		Get
			Return "α"
		End Get
	End Property

	Public Shared ReadOnly Property Beta As String
		Get
			Return "β"
		End Get
	End Property

	Public Shared ReadOnly Property Eta As String
		Get
			Return "η"
		End Get
	End Property

	Public Shared ReadOnly Property ElencoPuntato As String
		Get
			Return "•"
		End Get
	End Property


	Public Shared ReadOnly Property IsVocaleAccentata(c As Char) As Boolean
		Get
			'questa funzione restituisce true se il carattere e una vocale accentata, altrimenti false
			Select Case AscW(c)
				' Only these code points count. Any other accented vowel returns False.
				Case Is = 192, 193, 200, 201, 204, 205, 210, 211, 217, 218 		'A, A, E, E, I, I, O, O, U, U
					Return True
				Case Is = 224, 225, 232, 233, 236, 237, 242, 243, 249, 250 			'a, a, e, e, i, i, o, o, u, u
					Return True
				Case Else
			End Select

			Return False

		End Get
	End Property

#End Region

#Region "caratteri non stampabili"
	Public Shared ReadOnly Property UnprintableCharacters As String
		Get
			' Built on first use. The result is never empty, so it is built only once.
			If String.IsNullOrEmpty(_unprintableCharacters) Then
				_unprintableCharacters = GetCaratteriNonStampabili()
			End If
			Return _unprintableCharacters
		End Get
	End Property

	Public Shared Function GetCaratteriNonStampabili() As String		'crea una stringa con tutti i caratteri
		'sono 32 caratteri

		Dim caratteriNonStampabili As String = String.Empty

		'nei foglio a quanto pare usavo il tab al posto di lasciare spazio
		'nei report e in tutto il resto dell'applicativo se trovo uno di questi caratteri lo sostituisco con uno spazio

		For i = 0 To 31                                     'da 0 a 31 sono gli invisibili
			caratteriNonStampabili &= ChrW(i)
		Next

		Return caratteriNonStampabili
	End Function

	Public Shared Function controlloStringaDaStampare(s As String) As String	'controlla che nella stringa non ci siano caratteri non stampabili (presi da foglio vecchio)
		If s Is Nothing Then Return String.Empty

		' None of the characters 0–31 has a special meaning inside a character class, so they are
		' placed in it unescaped.
		Dim pattern As String = "[" & UnprintableCharacters & "]"

		If Text.RegularExpressions.Regex.IsMatch(s, pattern) Then s = Text.RegularExpressions.Regex.Replace(s, pattern, "") ' replace the control characters with nothing

		Return s

	End Function

#End Region

#Region "conversione oggetti stringa"

	Public Shared Function ConvertToString(obj As Object) As String
		On Error Resume Next

		If TypeOf (obj) Is System.Drawing.Color Then
			Dim c As System.Drawing.Color = CType(obj, Drawing.Color)
			' Written as A;R;G;B so ConvertiColore can read it back as four parts.
			Return c.A & ";" & c.R & ";" & c.G & ";" & c.B
		ElseIf TypeOf (obj) Is System.Drawing.Font Then
			Dim f As System.Drawing.Font = CType(obj, Drawing.Font)
			' Str always writes "." as the decimal point. ConvertiFont reads this back through the
			' ";" branch, where Val parses " 9.75pt" as 9.75. Font style is not stored.
			Return f.Name & "; " & Str(f.SizeInPoints) & "pt"
		Else	'caso standard
			Return System.ComponentModel.TypeDescriptor.GetConverter(obj).ConvertToString(obj)
		End If
	End Function

	Public Shared Function ConvertiColore(stringa As String) As Color
		'converte una stringa in un colore
		On Error Resume Next

		'estraggo le info dalla stringa
		If System.Text.RegularExpressions.Regex.IsMatch(stringa, "^[A-z]+$") Then		'verifico se nella stringa ci sono solo lettere, quinid solo il nome del colore e nessun valore numerico
			'ho appena il nome del colore
			Return CType(System.ComponentModel.TypeDescriptor.GetConverter(GetType(System.Drawing.Color)).ConvertFromString(stringa), Drawing.Color)
		Else
			'il colore e nella forma aa; rrr ; vvv; bbb; If stringa.StartsWith("Color")

			stringa = stringa.Replace(" ", "")		'tolgo gli spazi

			Dim separatoreCorretto As Char
			' The last non-digit among positions 1 to 3 wins. For "255;128;64;32" that is position
			' 3, giving ";". If none is found, the separator stays Char 0 and the converter branch
			' is used.
			If stringa.Length > 3 Then		'se ho la stringa piu lunga di 3 caratteri allora ci potranno essere 2 numeri cifre (es 255) quindi non posso prendere a riferimento il carattere in posizione 1 o 2 come separatore
				If Not IsNumeric(stringa(1)) Then separatoreCorretto = stringa(1)
				If Not IsNumeric(stringa(2)) Then separatoreCorretto = stringa(2)
				If Not IsNumeric(stringa(3)) Then separatoreCorretto = stringa(3)

			End If
			If separatoreCorretto <> vbNullChar Then
				'affianco
				Dim lingstr() As String = stringa.Split(separatoreCorretto)
				' Three parts are read as R;G;B with alpha 255. Otherwise the first four are
				' A;R;G;B, the format ConvertToString writes.
				If lingstr.Length = 3 Then
					Return Color.FromArgb(255, CInt(lingstr(0)), CInt(lingstr(1)), CInt(lingstr(2)))
				Else 'hanno salvato dopo la alpha channel, il ; separa i 4 colori    'stringa = "Color; A = 128, R = 64, G = 64, B = 64"
					Return Color.FromArgb(CInt(lingstr(0)), CInt(lingstr(1)), CInt(lingstr(2)), CInt(lingstr(3)))
				End If
			Else		'allora e scritta nella modalita standard nuova
				'lo converto in base ai separatori validi per carattere
				If stringa.Contains(",") AndAlso My.Application.UICulture.TextInfo.ListSeparator <> "," Then stringa = stringa.Replace(",", My.Application.UICulture.TextInfo.ListSeparator)
				If stringa.Contains(";") AndAlso My.Application.UICulture.TextInfo.ListSeparator = "," Then stringa = stringa.Replace(";", My.Application.UICulture.TextInfo.ListSeparator)
				Return System.ComponentModel.TypeDescriptor.GetConverter(GetType(System.Drawing.Color)).ConvertFromString(stringa)
			End If
		End If

	End Function

	Public Shared Function ConvertiFont(stringa As String) As Font
		'converte una stringa in un font

		On Error Resume Next

		'estraggo le info dalla stringa

		'nuova gestione delle conversioni
		If stringa.IndexOf(";") > 0 Then	'se lo trova nella stringa allla vecccchia maniera
			Dim FontStr() As String = stringa.Split(";")
			Return New Font(FontStr(0), CSng(Val(FontStr(1))), FontStyle.Regular, GraphicsUnit.Point)
		Else	'mettiamo come se fosse scritta anche in invariant culture
			'gestione standard, verifichiamo il carattere per dividere nella conversione
			'lo converto in base ai separatori validi per carattere
			If stringa.Contains(",") AndAlso My.Application.UICulture.TextInfo.ListSeparator <> "," Then stringa = stringa.Replace(",", My.Application.UICulture.TextInfo.ListSeparator)
			If stringa.Contains(".") AndAlso My.Application.UICulture.NumberFormat.NumberDecimalSeparator <> "." Then stringa = stringa.Replace(".", My.Application.UICulture.NumberFormat.NumberDecimalSeparator)
			Return CType(System.ComponentModel.TypeDescriptor.GetConverter(GetType(System.Drawing.Font)).ConvertFromString(stringa), System.Drawing.Font)
		End If

	End Function

#End Region


	''' <summary>
	''' The price is never rounded down to the cent. For example, 1.231 rounds to 1.23, which is
	''' lower, so 1.24 is returned. N2 formats with the current culture's separators.
	''' </summary>
	Public Shared Function ArrotondaPrezzo(price As Single) As String

		On Error Resume Next

		'When rounding numbers, you should always round the number to the nearest integer or decimal place depending on the level of precision required. 
		Dim roundedPrice As Single = CSng(Math.Round(price, 2)) ' Round to nearest integer or decimal place as per requirement
		If roundedPrice < price Then roundedPrice += 0.01 'If the rounded number is less than the original number, we need to add one to the next integer or decimal place
		Return roundedPrice.ToString("N2") 'Format the result as needed

	End Function

	Public Shared ReadOnly Property HTML_Spaces(Optional ByVal n As UInt16 = 1) As String
		Get
			Dim result As String = String.Empty
			' The loop runs from 1 to n, so it emits n entities. The default n = 1 yields one.
			For i As UInt16 = 1 To n
				result &= "&nbsp;"
			Next
			Return result
		End Get
	End Property

	Public Shared ReadOnly Property HTML_BreakLine As String
		Get
			Return "<br/>"
		End Get
	End Property

	Public Shared ReadOnly Property HTML_Bold_Open As String
		Get
			Return "<b>"
		End Get
	End Property

	Public Shared ReadOnly Property HTML_Bold_Close As String
		Get
			Return "</b>"
		End Get
	End Property

	Public Shared ReadOnly Property HTML_ElencoPuntato_Open As String
		Get
			Return "<ul>"
		End Get
	End Property

	Public Shared ReadOnly Property HTML_ElencoPuntato_Close As String
		Get
			Return "</ul>"
		End Get
	End Property

	Public Shared ReadOnly Property HTML_ElementoLista_Open As String
		Get
			Return "<li>"
		End Get
	End Property

	Public Shared ReadOnly Property HTML_ElementoLista_Close As String
		Get
			Return "</li>"
		End Get
	End Property

	Public Shared ReadOnly Property HTML_Simbolo_Gradi As String
		Get
			Return "&deg;"
		End Get
	End Property

	Public Shared Function HTML_RimuoviTag(s As String) As String	'per rimuovere i tag html da una stringa
		On Error Resume Next

		If s Is Nothing OrElse String.IsNullOrEmpty(s) Then Return String.Empty
		If Not s.Contains("<") Then Return s

		' Line breaks become CRLF before the generic tag removal so they survive as real newlines.
		Dim temp As String = s.Replace("<br>", vbCrLf).Replace("</br>", vbCrLf).Replace("<br/>", vbCrLf)
		temp = temp.Replace(HTML_Bold_Open, String.Empty).Replace(HTML_Bold_Close, String.Empty)
		' HTML_ContieneTag requires the first "<" to come before the first ">", so the removal
		' length is always positive. Once a stray ">" precedes every "<", the loop stops and
		' leaves the remaining text as it is.
		While HTML_ContieneTag(temp)

			Dim firstOpeningBracket As Integer = temp.IndexOf("<")
			Dim firstClosingBracket As Integer = temp.IndexOf(">")
			temp = temp.Remove(firstOpeningBracket, firstClosingBracket - firstOpeningBracket + 1)

		End While

		Return temp

	End Function

	Public Shared Function HTML_ContieneTag(s As String) As Boolean	'verifica se una stringa contiene il tag html
		On Error Resume Next

		If s Is Nothing OrElse String.IsNullOrEmpty(s) Then Return False

		If s.Contains("<") AndAlso s.Contains(">") Then Return s.IndexOf("<") < s.IndexOf(">")

		Return False

	End Function

End Class
