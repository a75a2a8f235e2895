Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Globalization

Namespace HelperUserControl
''' <summary>
''' Classe statica che fornisce solo membri che implementano funzionalità di supporto
''' numerose per la gestione delle textbox
''' </summary>
''' <remarks>
''' </remarks>
Public Module HelperTextBox

    ''' <summary>
    ''' Inizializza un controllo da utilizzare come 'TextBox Numerica'
    ''' </summary>
    ''' <param name="txtbox">Controllo da utilizzare come 'TextBox Numerica'</param>
    ''' <param name="nrDecimali">Numero di decimali con cui si vuole rappresentare il numero</param>
    ''' <param name="maxValue">Valore numerico massimo ammissibile</param>
    ''' <param name="minValue">Valore numerico minimo (se non valorizzato 0)</param>
    ''' <remarks>
    ''' Imposta le proprietà del controllo per essere utilizzato come inpiut di valori 
    ''' numerici e decimali, il controllo deve essere un LogicalTextBox che supporta questo
    ''' tipo di funzionalità
    ''' </remarks>
    Public Sub InitNumericTextbox(ByVal txtbox As Controlli.LogicalTextBox, Optional ByVal maxValue As Double = Double.MaxValue, Optional ByVal nrDecimali As Integer = 2, Optional ByVal minValue As Double = 0)
        ' Any property the control rejects is skipped and the rest are still set, so a partial
        ' setup raises no error.
        On Error Resume Next
        txtbox.TipoInputTestuale = Controlli.TipoInputTesto.Numerico
        txtbox.StileNumerico = Controlli.StileTestoNumerico.Decimale
        txtbox.NumeroDecimali = nrDecimali
        txtbox.TipoArrotondamento = Controlli.TipoArrotondamento.Matematico
        txtbox.ValoreMinValidazione = minValue
        txtbox.ValoreMaxValidazione = maxValue
        txtbox.AutoValidazione = True
        txtbox.TextAlign = HorizontalAlignment.Right
    End Sub

    ''' <summary>
    ''' Verifica se i controlli 'Required' inseriti in un popsizionamento hanno
    ''' tutti uno stato valido
    ''' </summary>
    ''' <param name="Controlli">Contenitore dei controlli da verificare</param>
    ''' <returns>True se i controlli 'Required' contengono un valore</returns>
    ''' <remarks>
    ''' Affinchè un controllo venga considerato 'Required' deve possedere la proprietà
    ''' 'IsRequired'. Il controllo viene ritenuto 'ValidControl' quando non è 'Disable' e
    ''' non è 'Readonly'
    ''' </remarks>
    Public Function CampiObbligatoriCompilati(ByVal Controlli As Control) As Boolean
        ' The result is the AND of every checked control, so one invalid control anywhere in the
        ' tree makes it False. An empty container gives True.
        Dim isvalid As Boolean = True
        Dim Proprieta As PropertyInfo
        'itero i controlli per ogn icontrollo leggo le sue proprietà
        For Each Controllo As Control In Controlli.Controls
            If Controllo IsNot Nothing Then
                ' GetProperty is case-sensitive, so only a property spelled exactly IsReadonly is
                ' found. A control without it is never validated.
                Proprieta = Controllo.GetType.GetProperty("IsReadonly")
                If Proprieta IsNot Nothing _
                AndAlso Not DirectCast(Proprieta.GetValue(Controllo, Nothing), Boolean) _
                AndAlso Controllo.Enabled Then
                    Proprieta = Controllo.GetType.GetProperty("IsValid")
                    If Proprieta IsNot Nothing Then
                        ' And, not AndAlso, so every remaining control's IsValid getter is still
                        ' read after the first failure.
                        isvalid = isvalid And DirectCast(Proprieta.GetValue(Controllo, Nothing), Boolean)
                    End If
                End If
            End If
            ' Children are visited whether or not their parent was checked, so containers nested
            ' inside any control are searched too.
            If Controllo.Controls.Count > 0 Then
                'Multicontainer
                isvalid = isvalid And CampiObbligatoriCompilati(Controllo)
            End If
        Next
        Return isvalid
    End Function

    ''' <summary>
    ''' Imposta il colore dei controlli 'TextControl' per l'utilizzo nei POP
    ''' </summary>
    ''' <param name="Controlli">Contenitore dei controlli da processare</param>
    ''' <param name="BackColorDisable">Colore di sfondo impostato se il controllo è disabilitato</param>
    ''' <param name="BackColorReadOnly">Colore di sfondo impostato se il controllo è di sola lettura</param>
    ''' <param name="BackColorRequired">Colore di sfondo impostato se il controllo è richiesto e non contiene valori</param>
    ''' <remarks>
    ''' Viene effettuata una operazione di rinfresco colori, se le variabili non sono vuote
    ''' vengono scritte nelle 3 proprietà specifiche
    ''' </remarks>
    Public Sub SetTextBoxBackColor(ByVal Controlli As Control, _
                                   ByVal BackColorDisable As Color, _
                                   ByVal BackColorReadOnly As Color, _
                                   ByVal BackColorRequired As Color)

        For Each Controllo As Control In Controlli.Controls
            ' A control with children is only recursed into and never gets colors itself. Only
            ' leaf controls exposing the exactly named properties are set.
            If Controllo.Controls.Count > 0 Then
                'Multicontainer
                SetTextBoxBackColor(Controllo, BackColorDisable, BackColorReadOnly, BackColorRequired)
            Else
                'Base
                Dim Proprieta As PropertyInfo
                Proprieta = Controllo.GetType.GetProperty("BackColorDisable")
                If Proprieta IsNot Nothing Then
                    Proprieta.SetValue(Controllo, BackColorDisable, Nothing)
                End If
                Proprieta = Controllo.GetType.GetProperty("BackColorReadOnly")
                If Proprieta IsNot Nothing Then
                    Proprieta.SetValue(Controllo, BackColorReadOnly, Nothing)
                End If
                Proprieta = Controllo.GetType.GetProperty("BackColorRequired")
                If Proprieta IsNot Nothing Then
                    Proprieta.SetValue(Controllo, BackColorRequired, Nothing)
                End If
            End If
        Next
    End Sub

#Region " GetStringWidth "

    ''' <summary>
    ''' Restituisce la larghezza di una stringa in pixels
    ''' </summary>
    ''' <param name="s">La stringa da verificare</param>
    ''' <param name="f">Font da utilizzare (il font determina la dimensione di pixels)</param>
    ''' <param name="g">Contesto grafico (opevlarix)</param>
    ''' <returns>Lunghezza della stringa in pixels</returns>
    ''' <remarks>
    ''' Lunghezza sensibile al 'Size' e 'uso' del font. Gli altri parametri del font sono irrilevanti
    ''' </remarks>
    Public Function GetStringWidth(ByVal s As String, ByVal f As Font, Optional ByVal g As Graphics = Nothing) As Integer
        ' if no string or no font, return 0
        On Error Resume Next
        ' Null or empty text, a missing font or a non-positive size give 0. Under On Error Resume
        ' Next, a failing measure also falls through to the default return of 0.
        If String.IsNullOrEmpty(s) OrElse f Is Nothing OrElse f.Size <= 0 Then Return 0

        ' create dummy graphics if it doesn't exist
        Dim bmp As Bitmap = Nothing
        If g Is Nothing Then
            bmp = New Bitmap(1, 1)
            g = Graphics.FromImage(bmp)
        End If

        ' CInt rounds to the nearest integer with ties to even. For example, 42.5 becomes 42 and
        ' 42.6 becomes 43. MeasureString adds some padding to the width.
        Dim nWidth As Integer = CInt(g.MeasureString(s, f).Width)
        If bmp IsNot Nothing Then
            g.Dispose()
            bmp.Dispose()
        End If
        Return nWidth
    End Function
#End Region

#Region " GetStringHeight "

    ''' <summary>
    ''' Restituisce l'altezza (in pixels) che avrà una stringa
    ''' </summary>
    ''' <param name="s">La stringa da verificare</param>
    ''' <param name="f">Font da utilizzare (il font determina la dimensione di pixels)</param>
    ''' <param name="maxWidth">Larghezza massima ammissibile per il calcolo dell'altezza</param>
    ''' <param name="g">Contesto grafico (opevlarix)</param>
    ''' <returns>Altezza della stringa in pixels</returns>
    ''' <remarks>
    ''' Altezza sensibile al 'Size' e 'uso' del font. Gli altri parametri del font sono irrilevanti
    ''' </remarks>
    Public Function GetStringHeight(ByVal s As String, ByVal f As Font, Optional ByVal maxWidth As Integer = 0, Optional ByVal g As Graphics = Nothing) As Integer
        ' if no string or no font, return 0
        On Error Resume Next
        If String.IsNullOrEmpty(s) OrElse f Is Nothing OrElse f.Size <= 0 Then Return 0

        ' create dummy graphics if it doesn't exist
        Dim bmp As Bitmap = Nothing
        If g Is Nothing Then
            bmp = New Bitmap(1, 1)
            g = Graphics.FromImage(bmp)
        End If

        Dim nHeight As Integer
        ' A positive maxWidth wraps the text to that width. Zero or less measures each line break
        ' as its own unwrapped line.
        If maxWidth > 0 Then
            ' Con larghezza massima
            nHeight = CInt(g.MeasureString(s, f, maxWidth).Height)
        Else
            ' Senza larghezza massima
            nHeight = CInt(g.MeasureString(s, f).Height)
        End If

        If bmp IsNot Nothing Then
            g.Dispose()
            bmp.Dispose()
        End If
        Return nHeight
    End Function
#End Region

#Region " GetStringLines "

    ''' <summary>
    ''' Restituisce il numero di righe che occuperà un testo all'interno di
    ''' un'area
    ''' </summary>
    ''' <returns>Numero di righe che occuperà il testo</returns>
    ''' <remarks>
    ''' Il numero di righe dipende strttamente dalle dimensioni del font utilizzato,
    ''' dalla larghezza dell'area e dalle dimensioni dell'area
    ''' </remarks>
    Public Function GetStringLines(ByVal s As String, ByVal f As Font, ByVal area As SizeF, Optional ByVal g As Graphics = Nothing) As Integer
        ' if no string or no font, return 0
        On Error Resume Next
        If String.IsNullOrEmpty(s) OrElse f Is Nothing OrElse f.Size <= 0 Then Return 0

        ' se l'area ha dimensioni in pixels non valide esce
        If area.IsEmpty Then Return 0

        ' create dummy graphics if it doesn't exist
        Dim bmp As Bitmap = Nothing
        If g Is Nothing Then
            bmp = New Bitmap(1, 1)
            g = Graphics.FromImage(bmp)
        End If
        Dim lines As Integer = 0
        ' linesFilled counts only the lines that fit inside area. Text taller than the area
        ' therefore reports no more lines than its height allows.
        g.MeasureString(s, f, area, StringFormat.GenericDefault, Nothing, lines)

        If bmp IsNot Nothing Then
            g.Dispose()
            bmp.Dispose()
        End If
        Return lines

    End Function

#End Region

#Region " TruncateString "

    ''' <summary>
    ''' Tronca una stringa ad un certo numero di pixels di larghezza
    ''' </summary>
    ''' <param name="s">Stringa da verificare</param>
    ''' <param name="f">Font da utilizzare</param>
    ''' <param name="width">Larghezza massima ammissibile</param>
    ''' <param name="g">Contesto grafico da utilizzare</param>
    ''' <returns>Stringa troncata</returns>
    ''' <remarks>
    ''' Per il calcolo della lunghezza viene utilizzato il metodo GetStringWidth e
    ''' quoindi sono valide tutte le considerazioni fatte sullo stesso
    ''' </remarks>
    Public Function TruncateString(ByVal s As String, ByVal f As Font, ByVal width As Integer, Optional ByVal g As Graphics = Nothing) As String
        ' if no string or no font, return empty
        On Error Resume Next
        If String.IsNullOrEmpty(s) Then Return s
        ' Null or empty text comes back unchanged. A bad font or a non-positive width gives an
        ' empty string.
        If f Is Nothing OrElse f.Size <= 0 OrElse width <= 0 Then Return String.Empty

        ' create dummy graphics if it doesn't exist
        Dim bmp As Bitmap = Nothing
        If g Is Nothing Then
            bmp = New Bitmap(1, 1)
            g = Graphics.FromImage(bmp)
        End If

        '' stringa risultante
        Dim result As String = s.Trim

        ' truncate string
        While GetStringWidth(result, f, g) > width
            ' remove last char
            result = result.Remove(result.Length - 1, 1)
            ' Stopping at zero length keeps Remove from getting a negative index. If even one
            ' character is wider than width, the result is empty.
            If result.Length = 0 Then Exit While
        End While

        ' The input is trimmed even when nothing is cut. Characters are dropped one per
        ' measurement from the end, so the cost grows with the overflow.
        If bmp IsNot Nothing Then
            g.Dispose()
            bmp.Dispose()
        End If
        Return result
    End Function
#End Region

#Region "TruncateString based on area"

    ''' <summary>
    ''' Tronca un testo a seconda delle linee che 
    ''' è richiesto occupi all'interno di un'area in pixels
    ''' </summary>
    ''' <param name="s"></param>
    ''' <param name="f"></param>
    ''' <param name="area"></param>
    ''' <param name="lines"></param>
    ''' <param name="g"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TruncateString(ByVal s As String, ByVal f As Font, ByVal area As SizeF, ByVal lines As Integer, Optional ByVal g As Graphics = Nothing) As String
        ' if no string or no font, return empty
        On Error Resume Next
        If String.IsNullOrEmpty(s) Then Return s
        If f Is Nothing OrElse f.Size <= 0 Then Return String.Empty
        If area.IsEmpty Then Return String.Empty
        ' Lines are counted inside area, so the limit takes effect only when area is tall enough
        ' to hold more rows than lines.
        If lines <= 0 Then Return String.Empty

        ' create dummy graphics if it doesn't exist
        Dim bmp As Bitmap = Nothing
        If g Is Nothing Then
            bmp = New Bitmap(1, 1)
            g = Graphics.FromImage(bmp)
        End If

        '' stringa risultante
        Dim result As String = s.Trim

        ' truncate string
        While GetStringLines(result, f, area, g) > lines
            ' remove last char
            result = result.Remove(result.Length - 1, 1)
            ' Stopping at zero length keeps Remove from getting a negative index on text that
            ' never fits.
            If result.Length = 0 Then Exit While
        End While

        If bmp IsNot Nothing Then
            g.Dispose()
            bmp.Dispose()
        End If
        Return result
    End Function

#End Region

#Region "TipoInputTesto support"

    ''' <summary>
    ''' Gestisce di gestire un carattere in pressione tastiera rispettando il tipo di input
    ''' numerico
    ''' </summary>
    ''' <param name="key">Parametro key passato dall'evento KeyPressEventArgs</param>
    ''' <param name="ctrlFlag">Supporto tasti di controllo</param>
    ''' <param name="ni"></param>
    ''' <param name="selectionLenght"></param>
    ''' <param name="text"></param>
    ''' <param name="selectionStart"></param>
    ''' <remarks></remarks>
    Public Sub HandleTipoInputNumerico(ByRef key As KeyPressEventArgs, ByVal ctrlFlag As Boolean, ByVal ni As NumberFormatInfo, ByVal text As String, ByVal selectionStart As Integer, ByVal selectionLenght As Integer)
        ' Background info:
        ' CtrlFlag is used to reflect what the value of the control key is and 
        ' hence if we need to process or cancel the input.  It used to be that the
        ' control key was our trigger for negative versus positive numbers, but as we 
        ' added negative support we wanted to bypass that facility.
        Dim fulltext As String = text
        Dim currKey As Char = key.KeyChar
        ' Code 8 is Backspace. Digits, the separator, the sign and Backspace are refused when the
        ' text already starts with the negative sign and the caret is at 0 with no selection. This
        ' keeps anything from being typed before an existing sign.
        Dim current As Integer = Convert.ToInt32(currKey)

        ' Sets the handled value of the event.  If users inputs a valid character, the
        ' Handled propety of the KeyPressEventArgs is false and the framework will
        ' process the character.  If the user pressed an invalid character, throw
        ' it away by setting the handled property to true.
        If (current >= Asc("0") AndAlso current <= Asc("9") OrElse currKey.ToString = ni.NumberDecimalSeparator OrElse currKey.ToString = ni.NegativeSign) OrElse current = 8 Then
            ' Numeric key
            ' Only as long as the enabled negative number feature is turned on, 
            ' show a negative decimal numerical value
            key.Handled = (fulltext.StartsWith(ni.NegativeSign, StringComparison.CurrentCulture) AndAlso (selectionStart = 0 AndAlso selectionLenght = 0))
        Else
            ' Any other key is let through only when ctrlFlag is True.
            key.Handled = Not ctrlFlag
        End If

        ' Check for a valid numeric format
        If currKey.ToString = ni.NumberDecimalSeparator Then
            ' The decimal separator is refused when the text already has one, even if the
            ' selection covers it. It is also refused at position 0, so a digit always precedes
            ' it.
            key.Handled = (fulltext.IndexOf(ni.NumberDecimalSeparator, StringComparison.CurrentCulture) <> -1) OrElse (selectionStart = 0)
        End If
        If currKey.ToString = ni.NumberDecimalSeparator Then
            ' The separator is also refused right after a leading sign. For example, after "-",
            ' typing the separator at position 1 is rejected.
            key.Handled = key.Handled OrElse (selectionStart = 1 AndAlso fulltext.StartsWith(ni.NegativeSign, StringComparison.CurrentCulture))
        End If
        If currKey.ToString = ni.NumberGroupSeparator Then
            ' The group separator is never inserted. If the text has none and the caret is past 0,
            ' SendKeys types the decimal separator instead. That keystroke arrives as a new
            ' KeyPress and goes through the separator checks above.
            key.Handled = True
            If (fulltext.IndexOf(ni.NumberGroupSeparator, StringComparison.CurrentCulture) = -1) AndAlso (selectionStart > 0) Then ' controllo sul cursore
                SendKeys.Send(CStr(ni.NumberDecimalSeparator))
            End If
        End If
        ' il segno '-' soltanto a inizio stringa
        If currKey.ToString = ni.NegativeSign Then
            ' Or keeps any earlier rejection, and a sign is allowed only at position 0.
            key.Handled = key.Handled Or (selectionStart > 0)
        End If

    End Sub

    Public Sub HandleTipoInputLettereNumeri(ByRef key As KeyPressEventArgs, ByVal ctrlFlag As Boolean)
        key.Handled = Not SupportaCharLettersAndNumbers(key.KeyChar, ctrlFlag)
    End Sub

    Public Sub HandleTipoInputCodiceNumerico(ByRef key As KeyPressEventArgs, ByVal ctrlFlag As Boolean)
        key.Handled = Not SupportaCharCodingNumeric(key.KeyChar, ctrlFlag)
    End Sub

    Public Sub HandleTipoInputCodiceAlfaNumerico(ByRef key As KeyPressEventArgs, Optional ByVal extendedSet As Boolean = False)
        ' ctrlFlag is not considered here, so every key outside the allowed set is refused.
        key.Handled = Not SupportaCharCodingAlfaNumeric(key.KeyChar, extendedSet)
    End Sub

    ''' <summary>
    ''' Gestisce la pressione di un carattere per input personalizzato
    ''' </summary>
    ''' <param name="key"></param>
    ''' <param name="ctrlFlag"></param>
    ''' <param name="customInputType"></param>
    ''' <remarks></remarks>
    Public Sub HandleTipoInputPersonalizzato(ByRef key As KeyPressEventArgs, ByVal ctrlFlag As Boolean, ByVal customInputType As String)
        key.Handled = Not SupportaCharCodingCustom(key.KeyChar, ctrlFlag, customInputType)
    End Sub

#Region "SupportaChar"

    Public Function SupportaCharNumeric(ByVal c As Char, ByVal ctrlFlag As Boolean) As Boolean
        Return SupportaCharCodingNumeric(c, ctrlFlag)
    End Function

    Public Function SupportaCharCodingNumeric(ByVal c As Char, ByVal ctrlFlag As Boolean) As Boolean
        Dim current As Integer = Convert.ToInt32(c)
        ' Allowed are digits, Backspace, '-', '_', '/' and '.'. Any other character depends only
        ' on ctrlFlag.
        If (current >= Asc("0") AndAlso current <= Asc("9")) OrElse (current = 8 OrElse c.ToString = "-" OrElse c.ToString = "_" OrElse c.ToString = "/") OrElse c.ToString = "." Then
            Return True
        End If
        Return ctrlFlag
    End Function

    Public Function SupportaCharLettersAndNumbers(ByVal c As Char, ByVal ctrlFlag As Boolean) As Boolean
        Dim current As Integer = Convert.ToInt32(c)
        ' Only ASCII letters and digits pass, plus Backspace. Accented letters depend on ctrlFlag.
        If ((current >= Asc("0") AndAlso current <= Asc("9")) OrElse (current >= Asc("A") AndAlso current <= Asc("Z")) OrElse (current >= Asc("a") AndAlso current <= Asc("z"))) OrElse current = 8 Then
            Return True
        End If
        Return ctrlFlag
    End Function

    Public Function SupportaCharCodingAlfaNumeric(ByVal c As Char, ByVal extendedSet As Boolean) As Boolean
        Dim current As Integer = Convert.ToInt32(c)
        If ((current >= Asc("0") AndAlso current <= Asc("9")) OrElse (current >= Asc("A") AndAlso current <= Asc("Z")) OrElse (current >= Asc("a") AndAlso current <= Asc("z"))) OrElse (current = 8 OrElse c.ToString = "-" OrElse c.ToString = "_" OrElse c.ToString = "/") OrElse c.ToString = "." Then
            Return True
        Else
            If extendedSet Then
                ' Gestisce le lettere estese
                If Not (c.ToString <> "&" AndAlso c.ToString <> "@" AndAlso c.ToString <> "+" AndAlso c.ToString <> "§" AndAlso c.ToString <> "°" AndAlso c.ToString <> "(" AndAlso c.ToString <> ")" AndAlso c.ToString <> "[" AndAlso c.ToString <> "]" AndAlso c.ToString <> "{" AndAlso c.ToString <> "}") OrElse c.ToString = "~" Then
                    Return True
                End If
                Return False
            End If
            Return False
        End If
    End Function

    Public Function SupportaCharCodingCustom(ByVal c As Char, ByVal ctrlFlag As Boolean, ByVal customInputType As String) As Boolean
        Dim current As Integer = Convert.ToInt32(c)
        ' Backspace is always accepted. customInputType lists the allowed characters. An empty
        ' list leaves only Backspace and ctrlFlag, and Nothing raises on IndexOf.
        If current = 8 Then Return True
        If (customInputType.IndexOf(c) >= 0) Then Return True
        Return ctrlFlag
    End Function

#End Region

#End Region

End Module
End Namespace
