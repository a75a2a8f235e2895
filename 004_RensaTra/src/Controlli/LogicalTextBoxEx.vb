' Text box that filters keystrokes by a chosen input kind. For numbers it keeps the text formatted
' with a mask, rounds it by a selectable rule and exposes it through Value as a Double, a string
' or Nothing. Keystrokes go from OnKeyPress to shared HelperTextBox routines. OnFormaText
' reformats the text when a formatting property changes, Value is set or focus leaves, and OnEnter
' strips group separators for editing. Text changes made by the control itself set _innerChange so
' they don't raise ValueChanged. On validation, Value is checked against the optional bounds and
' allowed characters, and a message box is shown on rejection, while a HelperRequiredControl holds
' required-field state and background colours.
Imports System.ComponentModel
Imports DevComponents.DotNetBar.Controls
Imports System.Windows.Forms
Imports RensaTra.HelperUserControl
Imports System.Drawing
Imports System.Globalization

Namespace Controlli
<ToolboxItem(True)> _
Public Class LogicalTextBoxEx
    Inherits TextBoxX
    Implements IRequired


    ''' <summary>
    ''' Messages shown by the ShowMessage methods; the {0}/{1} slots receive the offending value and
    ''' the bound, formatted raw for the minimum messages and through GetMask for the maximum and
    ''' range ones.
    ''' </summary>
    Private Const MSG_VALORE_CARATTERI_NON_AMMESSI As String = "Il valore indicato contiene caratteri non ammessi"
    Private Const MSG_VALORE_MINORE As String = "Il valore {0} è inferiore al valore minimo consentito. Indicare un valore maggiore o uguale a {1}."
    Private Const MSG_VALORE_MINORE_BASE As String = "Il valore digitato è inferiore al valore minimo consentito. Indicare un valore maggiore di {0}."
    Private Const MSG_VALORE_MAGGIORE As String = "Il valore {0} eccede il valore massimo consentito. Indicare un valore minore o uguale a {1}."
    Private Const MSG_VALORE_MAGGIORE_BASE As String = "Il valore digitato eccede il valore massimo consentito. Indicare un valore minore di {0}."
    Private Const MSG_VALORE_RANGE As String = "Il valore indicato non può essere accettato. Indicare un valore compreso tra {0} e {1}."

    ''' <summary>
    ''' Input kind chosen in the designer; it selects both the keystroke filter in OnKeyPress and
    ''' whether OnFormaText and Value treat the text as a number.
    ''' </summary>
    Private _InputType As TipoInputTesto = TipoInputTesto.AlfaNumerico
    Private _NumericStyle As StileTestoNumerico = StileTestoNumerico.Nessuno
    Private _NumericRoundType As TipoArrotondamento = TipoArrotondamento.Automatico
    ''' <summary>
    ''' Owns the decimal count and separators used by parsing, masking and rounding; replaced in the
    ''' constructor by a writable copy of the current culture's info.
    ''' </summary>
    Private _NumberFormatInfo As New System.Globalization.NumberFormatInfo
    Private _CustomInputType As String = ""
    ''' <summary>
    ''' Background colour the control should return to; rebuilt from the RGB of the window system
    ''' colour so it is a plain opaque colour, and overwritten whenever BackColor is set from
    ''' outside.
    ''' </summary>
    Private _OriginalColor As Color = Color.FromArgb(SystemColors.Window.R, SystemColors.Window.G, SystemColors.Window.B)
    Private _ColorCornerSmall As Color = Color.Blue
    Private _ColorCornerLarge As Color = Color.DeepSkyBlue
    ''' <summary>
    ''' True only while SetColor assigns BackColor, so OnBackColorChanged does not mistake the
    ''' computed colour for a new original colour.
    ''' </summary>
    Private _InternalColorChange As Boolean = False
    Private _Nullable As Boolean = False
    Private _AutoValidate As Boolean = False
    Private _ValidateMinValue As Double = 0
    Private _ValidateMaxValue As Double = 0

    ''' <summary>
    ''' While True, OnTextChanged skips raising ValueChanged; set around every assignment to Text
    ''' made by the control itself.
    ''' </summary>
    Private _innerChange As Boolean = False
    ''' <summary>
    ''' Tracks whether Ctrl is held without Alt; maintained by OnKeyDown/OnKeyUp and passed to the
    ''' keystroke and character helpers.
    ''' </summary>
    Private _IsPressed_CTRL As Boolean = False
    Private _HelperRequired As HelperRequiredControl = Nothing

    Public Sub New()

        MyBase.New()

        ' Cloning yields a writable copy, so NumeroDecimali can change the decimal count without
        ' touching the culture's own instance; the initial decimal count therefore comes from the
        ' current culture.
        _NumberFormatInfo = CType(System.Globalization.NumberFormatInfo.CurrentInfo.Clone(), System.Globalization.NumberFormatInfo)

        ' The helper receives this control and the name of its Value property, and is built before
        ' any property setter can reach it through _HelperRequired.
        _HelperRequired = New HelperRequiredControl(Me, "Value")

        Border.Class = "TextBoxBorder"

    End Sub

    ' Eventi
    Public Shadows Event ValueChanged As EventHandler


    ' Proprietà
    <Category("Comportamento")> _
    <Browsable(True)> _
    <Description("Imposta il tipo di input testuale.")> _
    Public Property TipoInputTestuale() As TipoInputTesto
        Get
            Return _InputType
        End Get
        Set(ByVal value As TipoInputTesto)
            _InputType = value
            ' The required-field helper is told to consider zero only for numeric input, where an
            ' empty text reads as 0.
            _HelperRequired.ConsiderZero = (value = TipoInputTesto.Numerico)
            ' Reformatting immediately applies the new input kind to the existing text, e.g.
            ' switching to Personalizzato can clear text with characters outside
            ' TestoPersonalizzato.
            OnFormaText(MyBase.Text)
        End Set
    End Property

    <Category("Comportamento")> _
    <Browsable(True)> _
    <Description("Imposta lo stile di input per i numeri.")> _
    Public Property StileNumerico() As StileTestoNumerico
        Get
            Return _NumericStyle
        End Get
        Set(ByVal value As StileTestoNumerico)
            _NumericStyle = value
            OnFormaText(MyBase.Text)
        End Set
    End Property

    <Category("Comportamento")> _
    <Browsable(True)> _
   <Description("Imposta il tipo di arrotondamento per gli input numerici.")> _
   Public Property TipoArrotondamento() As TipoArrotondamento
        Get
            Return _NumericRoundType
        End Get
        Set(ByVal value As TipoArrotondamento)
            _NumericRoundType = value
            OnFormaText(MyBase.Text)
        End Set
    End Property

    <Category("Comportamento")> _
    <Browsable(True)> _
    <DefaultValue("")> _
    <Description("Stringa di input ammessa per il tipo Personalizzato.")> _
    Public Property TestoPersonalizzato() As String
        Get
            Return _CustomInputType
        End Get
        Set(ByVal value As String)
            _CustomInputType = value
        End Set
    End Property

    <Category("Comportamento")> _
    <Browsable(True)> _
    <DefaultValue(False)> _
    <Description("Indica se la text è nullabile.")> _
    Public Property Nullabile() As Boolean
        Get
            Return _Nullable
        End Get
        Set(ByVal value As Boolean)
            _Nullable = value
        End Set
    End Property

    <Category("Comportamento")> _
    <Browsable(True)> _
    <DefaultValue(False)> _
    <Description("Indica se la text gestisce automaticamente la validazione.")> _
    Public Property AutoValidazione() As Boolean
        Get
            Return _AutoValidate
        End Get
        Set(ByVal value As Boolean)
            _AutoValidate = value
        End Set
    End Property

    <Category("Comportamento")> _
    <Browsable(True)> _
    <DefaultValue(0)> _
    <Description("Valore minimo validabile.")> _
    Public Property ValoreMinValidazione() As Double
        Get
            Return _ValidateMinValue
        End Get
        Set(ByVal value As Double)
            _ValidateMinValue = value
        End Set
    End Property

    <Category("Comportamento")> _
    <Browsable(True)> _
    <DefaultValue(0)> _
    <Description("Valore massimo validabile.")> _
    Public Property ValoreMaxValidazione() As Double
        Get
            Return _ValidateMaxValue
        End Get
        Set(ByVal value As Double)
            _ValidateMaxValue = value
        End Set
    End Property

    <Category("Comportamento")> _
    <Browsable(True)> _
    <DefaultValue(2)> _
    <Description("Numero di decimali.")> _
    Public Property NumeroDecimali() As Integer
        Get
            Return _NumberFormatInfo.NumberDecimalDigits
        End Get
        Set(ByVal value As Integer)
            ' Values outside 0..9 fall back to 0 decimals; GetMask only has patterns for 0 to 9.
            If value >= 0 AndAlso value <= 9 Then
                _NumberFormatInfo.NumberDecimalDigits = value
            Else
                _NumberFormatInfo.NumberDecimalDigits = 0
            End If
            ' Only numeric text depends on the decimal count, so other input kinds are left
            ' untouched.
            If _InputType = TipoInputTesto.Numerico Then
                OnFormaText(MyBase.Text)
            End If
        End Set
    End Property

    <Category("Aspetto")> _
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Description("Imposta o ritorna il colore di sfondo quando il campo è ReadOnly.")> _
    Public Property BackColorReadOnly() As Color
        Get
            Return _HelperRequired.ColoreReadOnly
        End Get
        Set(ByVal value As Color)
            _HelperRequired.ColoreReadOnly = value
        End Set
    End Property

    <Category("Aspetto")> _
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Description("Imposta o ritorna il colore di sfondo quando il campo è Disable.")> _
    Public Property BackColorDisable() As Color
        Get
            Return _HelperRequired.ColoreDisable
        End Get
        Set(ByVal value As Color)
            _HelperRequired.ColoreDisable = value
        End Set
    End Property

    <Category("Aspetto")> _
     <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Description("Imposta o ritorna il colore di sfondo quando il campo è Required.")> _
    Public Property BackColorRequired() As Color
        Get
            Return _HelperRequired.ColoreRequired
        End Get
        Set(ByVal value As Color)
            _HelperRequired.ColoreRequired = value
        End Set
    End Property

    <Category("Dati")> _
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    <Description("Valore della textbox.")> _
    Public Overloads Property Value() As Object
        Get
            ' Numeric text is converted to a Double, other text is returned as is; afterwards
            ' Nullabile turns a zero or empty result into Nothing, and numeric values are rounded
            ' by Arrotonda.
            Dim valore As Object = Nothing

            If _InputType = TipoInputTesto.Numerico Then
                If Me.Text.Length = 0 Then
                    valore = CDbl(0)
                Else
                    Dim str As String
                    Select Case _NumericStyle

                        Case StileTestoNumerico.Normale
                            Try
                                ' Normale text may still carry group separators (when it has no
                                ' focus), so they are removed before CDbl.
                                str = MyBase.Text.Replace(_NumberFormatInfo.CurrencyGroupSeparator, "")
                                ' A minus sign may sit at either end; every minus is stripped, "0"
                                ' is prefixed so a bare "-" still converts, and the result is
                                ' negated, e.g. "12-" becomes "012", then 12, then -12.
                                If str.StartsWith("-") OrElse str.EndsWith("-") Then
                                    str = "0" + str.Replace("-", "")
                                    valore = CDbl(str) * -1.0
                                Else
                                    valore = CDbl(str)
                                End If
                            Catch ex As Exception
                                ' Any text that cannot be converted reads as 0 instead of throwing
                                ' out of the property getter.
                                valore = CDbl(0)
                            End Try

                        ' These styles never show group separators, so the text is converted
                        ' without stripping them.
                        Case StileTestoNumerico.Nessuno, StileTestoNumerico.Decimale
                            str = MyBase.Text
                            Try
                                If str.StartsWith("-") OrElse str.EndsWith("-") Then
                                    str = "0" + str.Replace("-", "")
                                    valore = CDbl(str) * -1.0
                                Else
                                    valore = CDbl(str)
                                End If
                            Catch ex As Exception
                                valore = CDbl(0)
                            End Try

                        Case Else
                            valore = CDbl(0)
                    End Select
                End If
            Else
                valore = MyBase.Text
            End If

            If _InputType = TipoInputTesto.Numerico Then
                ' With Nullabile set, a numeric 0 (including empty text) reads as Nothing, so zero
                ' and "no value" cannot be told apart.
                If _Nullable AndAlso valore.ToString().Trim() = "0" Then
                    valore = Nothing
                Else
                    valore = Arrotonda(CDbl(valore))
                End If
            Else
                If _Nullable AndAlso valore.ToString().Trim() = "" Then

                    valore = Nothing
                End If
            End If


            Return valore
        End Get
        Set(ByVal value As Object)
            ' Suppresses ValueChanged for the two text assignments below, so only user edits raise
            ' it.
            _innerChange = True

            If value IsNot Nothing AndAlso Not IsDBNull(value) Then
                ' Text is assigned first and then passed through OnFormaText, which masks and
                ' rounds numeric values or clears disallowed Personalizzato text.
                MyBase.Text = value.ToString()
                OnFormaText(value.ToString())
            Else
                ' Nothing and DBNull both clear the text; in numeric mode OnTextChanged then puts
                ' back a zero.
                MyBase.Text = ""
                OnFormaText("")
            End If
            _innerChange = False
        End Set
    End Property
    ' Override dei membri ereditati

    Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
        MyBase.OnClick(e)

        If _InputType = TipoInputTesto.Numerico Then
            ' Group separators and minus signs are stripped so TryParse sees only the magnitude;
            ' on failure value stays 0.
            Dim str As String = MyBase.Text.Replace(_NumberFormatInfo.CurrencyGroupSeparator, "")
            str = "0" + str.Replace("-", "")
            Dim value As Double = 0.0
            Double.TryParse(str, value)
            ' A zero or unreadable number is fully selected on click so typing replaces it rather
            ' than appending to "0".
            If value = 0 Then
                MyBase.SelectAll()
            End If

        End If

    End Sub

    Protected Overrides Sub OnEnter(ByVal e As EventArgs)
        ' Leaving the required colour when the user enters the field; ResetColore decides the
        ' colour to show.
        If MyBase.BackColor = _HelperRequired.ColoreRequired Then
            _HelperRequired.ResetColore()
        End If

        If _InputType = TipoInputTesto.Numerico Then
            _innerChange = True
            Select Case _NumericStyle
                Case StileTestoNumerico.Normale
                    ' Group separators are removed for editing and restored by OnFormaText in
                    ' OnLeave; _innerChange keeps this from raising ValueChanged.
                    MyBase.Text = MyBase.Text.Replace(_NumberFormatInfo.CurrencyGroupSeparator, "")

                Case StileTestoNumerico.Nessuno



                Case StileTestoNumerico.Decimale
                    MyBase.Text = MyBase.Text.Replace(_NumberFormatInfo.CurrencyGroupSeparator, "")

            End Select
            _innerChange = False
        End If
        ' Selects the whole text on entry, for every input kind.
        MyBase.SelectAll()
        MyBase.OnEnter(e)

    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        ' Reapplies mask, rounding or the Personalizzato character check to whatever the user
        ' typed.
        OnFormaText(MyBase.Text)
        MyBase.OnLeave(e)

    End Sub


    Protected Overrides Sub OnValidating(ByVal e As CancelEventArgs)
        ' Cancelling keeps the focus in the control; IsValido also shows the message explaining
        ' the rejection.
        e.Cancel = Not IsValido()
        MyBase.OnValidating(e)
    End Sub

    Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)
        ' Only colours set from outside are remembered as the original; colours applied by
        ' SetColor are ignored here.
        If Not _InternalColorChange Then
            _OriginalColor = MyBase.BackColor
        End If

        MyBase.OnBackColorChanged(e)
    End Sub
    Protected Overrides Sub OnReadOnlyChanged(ByVal e As System.EventArgs)
        MyBase.OnReadOnlyChanged(e)

        _HelperRequired.ResetColore()
        ' A read-only field is removed from tab order and becomes reachable again when editable.
        MyBase.TabStop = Not MyBase.ReadOnly

    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        MyBase.OnEnabledChanged(e)

        _HelperRequired.ResetColore()

    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        ' Numeric text never stays empty: while focused a plain "0" is put back so the user can
        ' keep typing, otherwise the masked zero, e.g. "0.00" with two decimals and Decimale
        ' style.
        If _InputType = TipoInputTesto.Numerico AndAlso MyBase.Text.Trim().Length = 0 Then
            If Me.Focused Then
                _innerChange = True
                MyBase.Text = "0"
                _innerChange = False
            Else
                OnFormaText("0")
            End If

        End If


        MyBase.OnTextChanged(e)

        ' Raised after the base handler and only for changes the control did not make itself.
        If Not _innerChange Then
            RaiseEvent ValueChanged(Me, e)

        End If

    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Set when Ctrl is pressed without Alt and cleared when Ctrl comes with Alt, so Ctrl+Alt
        ' combinations do not count as Ctrl.
        _IsPressed_CTRL = _IsPressed_CTRL OrElse (e.Control AndAlso Not e.Alt)
        _IsPressed_CTRL = _IsPressed_CTRL AndAlso Not (e.Control AndAlso e.Alt)

        MyBase.OnKeyDown(e)

    End Sub

    Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Cleared once the Ctrl key itself is released; releasing other keys keeps the flag.
        _IsPressed_CTRL = _IsPressed_CTRL AndAlso (e.KeyCode <> Keys.ControlKey AndAlso e.KeyCode <> Keys.Control)

        MyBase.OnKeyUp(e)

    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' Each input kind is handed to its HelperTextBox routine; AlfaNumerico has no case, so its
        ' keys reach the base handler unfiltered.
        Select Case _InputType
            Case Controlli.TipoInputTesto.CodiceAlfaNumerico
                TipoInputCodiceAlfaNumerico(e)

            Case Controlli.TipoInputTesto.CodiceAlfaNumericoEsteso
                TipoInputCodiceAlfaNumerico(e, True)

            Case Controlli.TipoInputTesto.CodiceNumerico
                TipoInputCodiceNumerico(e)

            Case Controlli.TipoInputTesto.LettereNumeri
                TipoInputLettereNumeri(e)

            Case Controlli.TipoInputTesto.Numerico
                TipoInputNumerico(e)

            Case Controlli.TipoInputTesto.Personalizzato
                TipoInputPersonalizzato(e)

        End Select

        MyBase.OnKeyPress(e)

    End Sub

    ' Membri privati
    Private Sub OnFormaText(ByVal testo As String)
        ' Numeric text is rebuilt from its value: separators removed, converted, rounded and
        ' formatted with the current mask, e.g. "1234,567" with two decimals, Normale style and
        ' Automatico rounding becomes 1234.57 and is shown with group separators.
        If _InputType = TipoInputTesto.Numerico Then
            Dim newValue As Double = 0
            Dim maschera As String = GetMask()
            _innerChange = True
            ' Empty text or a lone negative sign is shown as a masked zero.
            If testo.Trim() = "" OrElse testo.Trim() = _NumberFormatInfo.NegativeSign Then
                MyBase.Text = String.Format(maschera, CDbl(0))
            Else
                ' Group separators must be removed before CDbl; this uses the number separator,
                ' while Value strips the currency one.
                testo = testo.Replace(_NumberFormatInfo.NumberGroupSeparator, "")
                Try
                    newValue = CDbl(testo)
                    newValue = Arrotonda(newValue)
                    MyBase.Text = String.Format(maschera, newValue)
                Catch
                    ' Text that cannot be converted is replaced with a masked zero.
                    MyBase.Text = String.Format(maschera, CDbl(0))
                Finally
                    _innerChange = False
                End Try
            End If
            _innerChange = False
        End If

        ' Personalizzato text containing any character outside TestoPersonalizzato is cleared
        ' entirely, not trimmed character by character.
        If _InputType = TipoInputTesto.Personalizzato Then
            _innerChange = True
            If Not testo Is Nothing AndAlso Not _CustomInputType Is Nothing Then
                For Each c As Char In testo
                    If _CustomInputType.IndexOf(c) = -1 Then
                        MyBase.Text = String.Empty
                        Exit For
                    End If
                Next c
            End If
            _innerChange = False
        End If


    End Sub


    Private Function IsValido() As Boolean
        ' Reads Value, so the checks see the parsed, rounded number and a Nothing value (e.g.
        ' Nullabile with zero) passes every check.
        Dim valore As Object = Me.Value
        If valore IsNot Nothing Then
            ' Bounds apply only with AutoValidazione on numeric input; both default to 0, so e.g.
            ' a value of 5 fails the maximum unless ValoreMaxValidazione is raised.
            If _AutoValidate = True Then
                If _InputType = TipoInputTesto.Numerico Then
                    ' The minimum is checked first, so a value below it shows only the minimum
                    ' message.
                    If CDbl(valore) < _ValidateMinValue Then
                        ShowMessageWrongMinValue(_ValidateMinValue, CDbl(valore))
                        Return False
                    End If

                    If CDbl(valore) > _ValidateMaxValue Then
                        ShowMessageWrongMaxValue(_ValidateMaxValue, CDbl(valore))
                        Return False
                    End If
                End If
            End If

            ' Character check on the Value text for the remaining input kinds; failure shows the
            ' generic message.
            If Not CheckValoreValido(valore) Then
                ShowMessageWrongValue()
                If (valore.ToString().Contains(" ")) Then
                    Return True
                End If
                Return False
            End If
        End If

        Return True
    End Function

    Private Function CheckValoreValido(ByVal value As Object) As Boolean
        ' Nothing is accepted here, matching IsValido which already skips Nothing.
        If value Is Nothing Then
            Return True
        End If

        If _InputType = TipoInputTesto.AlfaNumerico Then
            Return True
        End If
        ' A text of exactly MaxLength asterisks, or of MaxLength spaces, is accepted whatever the
        ' input kind.
        If value.Equals(New String("*"c, Me.MaxLength)) Then
            Return True
        End If
        If value.Equals(New String(" "c, Me.MaxLength)) Then
            Return True
        End If

        Dim _valore As Char() = value.ToString().ToCharArray()

        For Each _valCar As Char In _valore
            Select Case _InputType
                ' Numeric values leave the loop at once and are accepted; their content was
                ' already checked by parsing and the bounds.
                Case TipoInputTesto.Numerico
                    Exit For

                Case TipoInputTesto.CodiceNumerico
                    If (Not HelperTextBox.SupportaCharCodingNumeric(_valCar, _IsPressed_CTRL)) Then
                        Return False
                    End If

                Case TipoInputTesto.CodiceAlfaNumerico
                    If (Not HelperTextBox.SupportaCharCodingAlfaNumeric(_valCar, False)) Then
                        Return False
                    End If

                ' Personalizzato characters are not checked here; OnFormaText already clears text
                ' with characters outside TestoPersonalizzato.
                Case TipoInputTesto.Personalizzato

                Case TipoInputTesto.LettereNumeri
                    If (Not HelperTextBox.SupportaCharLettersAndNumbers(_valCar, _IsPressed_CTRL)) Then
                        Return False
                    End If
                Case TipoInputTesto.CodiceAlfaNumericoEsteso
                    If (Not HelperTextBox.SupportaCharCodingAlfaNumeric(_valCar, True)) Then
                        Return False
                    End If
            End Select
        Next _valCar
        Return True
    End Function


    ''' <summary>
    ''' Builds a composite format string for String.Format from the decimal count and numeric style,
    ''' e.g. two decimals give "{0:#,##0.00}" for Normale and "{0:###0.00}" for Decimale.
    ''' </summary>
    Private Function GetMask() As String
        Dim decimali As String = ""
        ' Each pattern carries the closing brace, so the style cases below only open the format
        ' item.
        Select Case _NumberFormatInfo.NumberDecimalDigits
            Case 0
                decimali = "}"
            Case 1
                decimali = ".0}"
            Case 2
                decimali = ".00}"
            Case 3
                decimali = ".000}"
            Case 4
                decimali = ".0000}"
            Case 5
                decimali = ".00000}"
            Case 6
                decimali = ".000000}"
            Case 7
                decimali = ".0000000}"
            Case 8
                decimali = ".00000000}"
            Case 9
                decimali = ".000000000}"
        End Select


        Dim formatString As String = ""
        Select Case _NumericStyle
            Case StileTestoNumerico.Normale
                formatString = "{0:#,##0" & decimali
            Case StileTestoNumerico.Nessuno
                ' Nessuno ignores NumeroDecimali and shows up to nine decimals only when present,
                ' with no group separators.
                formatString = "{0:###0.#########}"
            Case StileTestoNumerico.Decimale
                formatString = "{0:###0" & decimali
        End Select

        Return formatString

    End Function

    Private Sub TipoInputNumerico(ByRef key As System.Windows.Forms.KeyPressEventArgs)
        ' The numeric filter also receives the current text, caret position and selection length.
        HelperTextBox.HandleTipoInputNumerico(key, _IsPressed_CTRL, _NumberFormatInfo, MyBase.Text, MyBase.SelectionStart, Me.SelectionLength)
    End Sub

    Private Sub TipoInputLettereNumeri(ByRef key As System.Windows.Forms.KeyPressEventArgs)
        HelperTextBox.HandleTipoInputLettereNumeri(key, _IsPressed_CTRL)
    End Sub

    Private Sub TipoInputCodiceNumerico(ByRef key As System.Windows.Forms.KeyPressEventArgs)
        HelperTextBox.HandleTipoInputCodiceNumerico(key, _IsPressed_CTRL)
    End Sub

    Private Sub TipoInputCodiceAlfaNumerico(ByRef key As System.Windows.Forms.KeyPressEventArgs, Optional ByVal extendedSet As Boolean = False)
        HelperTextBox.HandleTipoInputCodiceAlfaNumerico(key, extendedSet)
    End Sub


    Private Sub TipoInputPersonalizzato(ByRef key As System.Windows.Forms.KeyPressEventArgs)
        HelperTextBox.HandleTipoInputPersonalizzato(key, _IsPressed_CTRL, _CustomInputType)
    End Sub


    ''' <summary>
    ''' Applies the chosen rounding rule to NumeroDecimali decimals; Nessuno and NoRounding leave
    ''' the value as is, and any other value gives 0.
    ''' </summary>
    Private Function Arrotonda(ByVal valore As Double) As Double
        Dim valoreArrotondato As Double
        Select Case _NumericRoundType

            Case TipoArrotondamento.Difetto
                valoreArrotondato = ArrotondaDifetto(valore, _NumberFormatInfo.NumberDecimalDigits)

            Case TipoArrotondamento.Eccesso
                valoreArrotondato = ArrotondaEccesso(valore, _NumberFormatInfo.NumberDecimalDigits)

            Case TipoArrotondamento.Euro
                valoreArrotondato = ArrotondaEuro(valore, _NumberFormatInfo.NumberDecimalDigits)

            Case TipoArrotondamento.Automatico
                ' Math.Round with no midpoint option rounds halves to the even digit, e.g. 2.5
                ' with 0 decimals becomes 2.
                valoreArrotondato = Math.Round(valore, _NumberFormatInfo.NumberDecimalDigits)

            Case TipoArrotondamento.Matematico, TipoArrotondamento.MatematicaClassica
                valoreArrotondato = ArrotondaMath(valore, _NumberFormatInfo.NumberDecimalDigits)
            Case TipoArrotondamento.Nessuno, TipoArrotondamento.NoRounding
                valoreArrotondato = valore

            Case Else
                valoreArrotondato = 0

        End Select
        Return valoreArrotondato
    End Function


    Private Function ArrotondaDifetto(ByVal valore As Double, ByVal nrDecimali As Integer) As Double
        ' Scales by 10^decimals and rounds to 5 places to absorb binary error, then truncates
        ' toward zero: 2.349 with 2 decimals gives 234.9, then 234, then 2.34, and -2.349 gives
        ' -2.34.
        Dim arrotondato As Double = Math.Round(valore * (10 ^ nrDecimali), 5)
        If Math.Sign(arrotondato) > 0 Then
            arrotondato = Math.Floor(arrotondato)
        Else
            arrotondato = Math.Ceiling(arrotondato)
        End If
        arrotondato /= (10 ^ nrDecimali)
        Return arrotondato
    End Function


    Private Function ArrotondaEccesso(ByVal valore As Double, ByVal nrDecimali As Integer) As Double
        ' Same scaling as ArrotondaDifetto, but moves away from zero: 2.341 with 2 decimals gives
        ' 234.1, then 235, then 2.35, and -2.341 gives -2.35.
        Dim arrotondato As Double = Math.Round(valore * (10 ^ nrDecimali), 5)
        If Math.Sign(arrotondato) > 0 Then
            arrotondato = Math.Ceiling(arrotondato)
        Else
            arrotondato = Math.Floor(arrotondato)
        End If
        arrotondato /= (10 ^ nrDecimali)
        Return arrotondato
    End Function

    ''' <summary>
    ''' Rounds half away from zero. When fewer than 5 decimals are asked for, it first rounds to 5
    ''' decimals, and below 2 decimals it first rounds to 2, in steps; e.g. 1.2349 to 2 decimals is
    ''' 1.2349 at 5 places, then scaled to 123.49, fraction 0.49 below 0.5, so 1.23.
    ''' </summary>
    Private Function ArrotondaEuro(ByVal valore As Double, ByVal nrDecimali As Integer) As Double
        Dim valoreFrazione As Double = 0
        Dim partIntera As Double = 0

        If nrDecimali < 0 Then
            Return valoreFrazione

        End If

        If nrDecimali < 5 Then
            valore = ArrotondaEuro(valore, 5)
        End If
        If nrDecimali < 2 Then
            valore = ArrotondaEuro(valore, 2)
        End If

        valore *= (10 ^ nrDecimali)

        If Math.Sign(valore) > 0 Then
            partIntera = Math.Floor(valore)
        Else
            partIntera = Math.Ceiling(valore)
        End If

        valoreFrazione = Math.Abs(valore) - Math.Abs(partIntera)
        ' The fraction is rounded to 5 places through its text before comparing, so e.g. 0.4999999
        ' counts as 0.5; 0.5 or more moves one unit away from zero.
        If CDbl(valoreFrazione.ToString("0.#####")) < 0.5 Then
            ' Both branches simplify to the truncated integer part, plus one unit in the sign's
            ' direction in the Else branch.
            valoreFrazione = valore - (valore - partIntera)
        Else
            valoreFrazione = valore + 1 * Math.Sign(valore) - (valore - partIntera)

        End If

        valoreFrazione /= (10 ^ nrDecimali)

        Return valoreFrazione
    End Function


    ''' <summary>
    ''' Like ArrotondaEuro without the preliminary passes, except an exact half rounds toward zero:
    ''' 1.225 with 2 decimals gives fraction 0.5, so 1.22, while 1.226 gives 1.23. NaN returns 0.
    ''' </summary>
    Private Function ArrotondaMath(ByVal valore As Double, ByVal nrDecimali As Integer) As Double
        If Double.IsNaN(valore) Then
            Return 0
        End If
        Dim valoreFrazione As Double = 0
        Dim partIntera As Double = 0

        If nrDecimali < 0 Then
            Return valoreFrazione

        End If


        valore *= (10 ^ nrDecimali)

        If Math.Sign(valore) > 0 Then
            partIntera = Math.Floor(valore)
        Else
            partIntera = Math.Ceiling(valore)
        End If

        valoreFrazione = Math.Abs(valore) - Math.Abs(partIntera)
        ' Rounding the fraction to 5 places absorbs binary error, so a computed fraction like
        ' 0.5000001 still counts as an exact half.
        If CDbl(valoreFrazione.ToString("0.#####")) <= 0.5 Then
            valoreFrazione = valore - (valore - partIntera)
        Else
            valoreFrazione = valore + (1 * Math.Sign(valore)) - (valore - partIntera)

        End If

        valoreFrazione /= (10 ^ nrDecimali)

        Return valoreFrazione
    End Function

    Public Sub ShowMessageWrongMinValue(ByVal minValue As Double)
        Dim msg As String = String.Format(MSG_VALORE_MINORE_BASE, minValue)
        ' Owner is the containing form, so the message box is modal to it.
        MessageBox.Show(Me.FindForm(), msg)
    End Sub

    Public Sub ShowMessageWrongMinValue(ByVal minValue As Double, ByVal val As Double)

        Dim msg As String = String.Format(MSG_VALORE_MINORE, val, minValue)
        MessageBox.Show(Me.FindForm(), msg)
    End Sub

    Public Sub ShowMessageWrongMaxValue(ByVal maxvalue As Double)
        ' The bound is formatted with the control's own mask so it looks like the values the user
        ' sees.
        Dim msg As String = String.Format(MSG_VALORE_MAGGIORE_BASE, String.Format(GetMask(), maxvalue))
        MessageBox.Show(Me.FindForm(), msg)
    End Sub

    Public Sub ShowMessageWrongMaxValue(ByVal maxvalue As Double, ByVal val As Double)
        Dim msg As String = String.Format(MSG_VALORE_MAGGIORE, String.Format(GetMask(), val), String.Format(GetMask(), maxvalue))
        MessageBox.Show(Me.FindForm(), msg)
    End Sub

    Public Sub ShowMessageWrongRangeValue(ByVal minvalue As Double, ByVal maxvalue As Double)
        Dim msg As String = String.Format(MSG_VALORE_RANGE, String.Format(GetMask(), minvalue), String.Format(GetMask(), maxvalue))
        MessageBox.Show(Me.FindForm(), msg)
    End Sub

    Public Sub ShowMessageWrongValue()
        MessageBox.Show(Me.FindForm(), MSG_VALORE_CARATTERI_NON_AMMESSI)
    End Sub
#Region "Implementazione IRequiredControl"

    <Category("Comportamento")> _
    <Browsable(True)> _
    <DefaultValue(False)> _
    <Description("Indica l'obbligatorietà del controllo.")> _
    Public Property IsRequired As Boolean Implements IRequired.IsRequired
        Get
            Return _HelperRequired.IsRequired
        End Get
        Set(ByVal value As Boolean)
            _HelperRequired.IsRequired = value
        End Set
    End Property

    <Category("Comportamento")> _
    <Browsable(False)> _
    <DefaultValue(True)> _
    <Description("Ritorna un valore che specifica se il controllo è valido.")> _
    Public ReadOnly Property IsValid() As Boolean Implements IRequired.IsValid
        Get
            Return _HelperRequired.IsValid()
        End Get
    End Property

    <Category("Comportamento")> _
    <Browsable(True)> _
    <DefaultValue(False)> _
    <Description("Indica se il controllo è in sola lettura.")> _
    Public Property IsReadOnly() As Boolean Implements IRequired.IsReadOnly
        Get
            Return MyBase.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            MyBase.ReadOnly = value
        End Set
    End Property

    Public Sub SetColor() Implements IRequired.SetColor
        _InternalColorChange = True
        ' The helper computes the background from the remembered original colour; the flag stops
        ' OnBackColorChanged from storing this computed colour as the new original.
        MyBase.BackColor = _HelperRequired.GetColoreControllo(_OriginalColor, False)
        _InternalColorChange = False
    End Sub

    Public Sub ResetColor()
        _HelperRequired.ResetColore()
    End Sub
#End Region

End Class
End Namespace
