' Extends a DotNetBar text box into an input field that filters keystrokes by a selectable input
' type, formats numeric text with a culture-based mask and rounding rule, and exposes the parsed
' content through Value. Keystrokes go through OnKeyPress to the HelperTextBox routine chosen by
' TipoInputTestuale. On Leave, and when several properties change, OnFormaText rewrites the text
' as GetMask and Arrotonda dictate; on Enter the group separators are stripped again for editing.
' Value reads the text back, parsing it and applying the same rounding and the Nullabile rule, and
' IsValido uses that value during Validating to check bounds and allowed characters, showing a
' message box and cancelling on failure. The _innerChange flag wraps the control's own text
' rewrites to hold back ValueChanged, and a HelperRequiredControl created in the constructor owns
' the required, read-only and disabled background colors that SetColor applies.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports RensaTra.HelperUserControl
Imports System.Globalization

Namespace Controlli

    ''' <summary>
    ''' Implementa il controllo LogicalTextBox
    ''' </summary>
    <ToolboxItem(True)>
    Public Class LogicalTextBox
        Inherits DevComponents.DotNetBar.Controls.TextBoxX
        Implements IRequired

#Region "Constants"

        ''' <summary>
        ''' Message templates for the ShowMessage methods; in the two-placeholder forms {0} is the
        ''' entered value and {1} the bound, the _BASE forms take only the bound, and the range form
        ''' takes minimum then maximum.
        ''' </summary>
        Private Const MSG_VALORE_CARATTERI_NON_AMMESSI As String = "Il valore indicato contiene caratteri non ammessi"
        Private Const MSG_VALORE_MINORE As String = "Il valore {0} è inferiore al valore minimo consentito. Indicare un valore maggiore o uguale a {1}."
        Private Const MSG_VALORE_MINORE_BASE As String = "Il valore digitato è inferiore al valore minimo consentito. Indicare un valore maggiore di {0}."
        Private Const MSG_VALORE_MAGGIORE As String = "Il valore {0} eccede il valore massimo consentito. Indicare un valore minore o uguale a {1}."
        Private Const MSG_VALORE_MAGGIORE_BASE As String = "Il valore digitato eccede il valore massimo consentito. Indicare un valore minore di {0}."
        Private Const MSG_VALORE_RANGE As String = "Il valore indicato non può essere accettato. Indicare un valore compreso tra {0} e {1}."
#End Region

#Region "Membri privati"

        Private _InputType As TipoInputTesto
        Private _NumericStyle As StileTestoNumerico

        Private _NumericRoundType As TipoArrotondamento
        ''' <summary>
        ''' Writable copy of the current culture's number format made in the constructor; only its
        ''' NumberDecimalDigits is changed here, while its separators and negative sign are what the
        ''' formatting and parsing code strips or tests.
        ''' </summary>
        Private _NumberFormatInfo As NumberFormatInfo
        Private _CustomInputType As String
        ''' <summary>
        ''' Background the control returns to; updated by any BackColor change that does not come
        ''' from SetColor.
        ''' </summary>
        Private _OriginalColor As Color
        Private _ColorCornerSmall As Color
        Private _ColorCornerLarge As Color
        ''' <summary>
        ''' True only while SetColor assigns BackColor, so OnBackColorChanged leaves _OriginalColor
        ''' untouched.
        ''' </summary>
        Private _InternalColorChange As Boolean
        ''' <summary>
        ''' When set, Value returns Nothing instead of a numeric 0 or blank text.
        ''' </summary>
        Private _Nullable As Boolean
        Private _AutoValidate As Boolean
        ''' <summary>
        ''' Bounds checked by IsValido only when AutoValidazione is on and the type is Numerico;
        ''' both are inclusive, so with both left at 0 only a value of 0 passes.
        ''' </summary>
        Private _ValidateMinValue As Double
        Private _ValidateMaxValue As Double

        ''' <summary>
        ''' Set around every text rewrite made by the control itself so OnTextChanged does not raise
        ''' ValueChanged for it; each rewrite sets it back to False afterwards and the flag is not
        ''' counted, so a nested rewrite clears it before the outer one ends.
        ''' </summary>
        Private _innerChange As Boolean
        ''' <summary>
        ''' Tracks whether Ctrl is held without Alt; passed to the HelperTextBox key and character
        ''' checks.
        ''' </summary>
        Private _IsPressed_CTRL As Boolean

#End Region

#Region "Campi"

        ' Helper per l'implementazione del comportamento di IRequired
        Private _HelperRequired As HelperRequiredControl

#End Region

#Region "Eventi"

        ''' <summary>
        ''' Evento generato quando la text cambia valore
        ''' </summary>
        Public Event ValueChanged As EventHandler

#End Region

#Region "Proprieta'"

        ''' <summary>
        ''' Imposta o restituisce il tipo di input testuale ammesso
        ''' </summary>
        <Category("Comportamento")>
        <Browsable(True)>
        <Description("Imposta il tipo di input testuale.")>
        Public Property TipoInputTestuale() As TipoInputTesto
            Set(ByVal value As TipoInputTesto)
                ' The helper is told to consider zero only for Numerico input, then the current
                ' text is reformatted under the new type, which for Numerico turns it into a
                ' masked number and for Personalizzato may clear it.
                _InputType = value
                _HelperRequired.ConsiderZero = (value = TipoInputTesto.Numerico)
                OnFormaText(Me.Text)
            End Set
            Get
                Return _InputType
            End Get
        End Property

        ''' <summary>
        ''' Imposta o restituisce lo stile di input numerico
        ''' </summary>
        <Category("Comportamento")>
        <Browsable(True)>
        <Description("Imposta lo stile di input per i numeri.")>
        Public Property StileNumerico() As StileTestoNumerico
            Set(ByVal value As StileTestoNumerico)
                ' Changing the style changes the mask that GetMask returns, so the current text is
                ' reformatted at once.
                _NumericStyle = value
                OnFormaText(Me.Text)
            End Set
            Get
                Return _NumericStyle
            End Get
        End Property

        ''' <summary>
        ''' Imposta il tipo di arrotondamento
        ''' </summary>
        <Category("Comportamento")>
        <Browsable(True)>
        <Description("Imposta il tipo di arrotondamento per gli input numerici.")>
        Public Property TipoArrotondamento() As TipoArrotondamento
            Set(ByVal value As TipoArrotondamento)
                ' The shown value is rounded again under the new rule straight away.
                _NumericRoundType = value
                OnFormaText(Me.Text)
            End Set
            Get
                Return _NumericRoundType
            End Get
        End Property

        ''' <summary>
        ''' Imposta o restituisce i caratteri disponibili per gli input di tipo Personalizzato
        ''' </summary>
        <Category("Comportamento")>
        <Browsable(True)>
        <DefaultValue("")>
        <Description("Stringa di input ammessa per il tipo Personalizzato.")>
        Public Property TestoPersonalizzato() As String
            Set(ByVal value As String)
                ' Only stored here; keystrokes and OnFormaText test each character against this
                ' string with IndexOf, so order and duplicates in it do not matter.
                _CustomInputType = value
            End Set
            Get
                Return _CustomInputType
            End Get
        End Property

        ''' <summary>
        ''' Imposta o restituisce un valore che specifica se la text è nullabile
        ''' </summary>
        <Category("Comportamento")>
        <Browsable(True)>
        <DefaultValue(False)>
        <Description("Indica se la text è nullabile.")>
        Public Property Nullabile() As Boolean
            Set(ByVal value As Boolean)
                _Nullable = value
            End Set
            Get
                Return _Nullable
            End Get
        End Property

        ''' <summary>
        ''' Imposta o restituisce un valore che specifica se la text abilita o meno il controllo automatico della validazione del valore
        ''' (Se abilitata la validazione verra controllato se il valore e' numerico)
        ''' </summary>
        <Category("Comportamento")>
        <Browsable(True)>
        <DefaultValue(False)>
        <Description("Indica se la text gestisce automaticamente la validazione.")>
        Public Property AutoValidazione() As Boolean
            Set(ByVal value As Boolean)
                _AutoValidate = value
            End Set
            Get
                Return _AutoValidate
            End Get
        End Property

        ''' <summary>
        ''' Imposta o restituisce il valore minimo validabile
        ''' </summary>
        <Category("Comportamento")>
        <Browsable(True)>
        <DefaultValue(0)>
        <Description("Valore minimo validabile.")>
        Public Property ValoreMinValidazione() As Double
            Set(ByVal value As Double)
                _ValidateMinValue = value
            End Set
            Get
                Return _ValidateMinValue
            End Get
        End Property

        ''' <summary>
        ''' Imposta o restituisce il valore massimo validabile
        ''' </summary>
        <Category("Comportamento")>
        <Browsable(True)>
        <DefaultValue(0)>
        <Description("Valore massimo validabile.")>
        Public Property ValoreMaxValidazione() As Double
            Set(ByVal value As Double)
                _ValidateMaxValue = value
            End Set
            Get
                Return _ValidateMaxValue
            End Get
        End Property

        ''' <summary>
        ''' Imposta o restituisce il numero di decimali
        ''' </summary>
        <Category("Comportamento")>
        <Browsable(True)>
        <DefaultValue(2)>
        <Description("Numero di decimali.")>
        Public Property NumeroDecimali() As Integer
            Set(ByVal value As Integer)
                ' Counts outside 0..9 fall back to 0, keeping the value inside the cases GetMask
                ' can build; for example 12 gives whole numbers.
                If value >= 0 AndAlso value <= 9 Then
                    _NumberFormatInfo.NumberDecimalDigits = value
                Else
                    _NumberFormatInfo.NumberDecimalDigits = 0
                End If
                ' Other input types are left as they are, since only Numerico text carries a
                ' decimal mask.
                If _InputType = TipoInputTesto.Numerico Then
                    OnFormaText(Me.Text)
                End If
            End Set
            Get
                Return _NumberFormatInfo.NumberDecimalDigits
            End Get
        End Property

        ''' <summary>
        ''' Imposta o restituisce colore di sfondo quando il campo è ReadOnly
        ''' </summary>
        <Category("Aspetto")>
        <Browsable(False)>
        <Description("Imposta o ritorna il colore di sfondo quando il campo è ReadOnly.")>
        <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property BackColorReadOnly() As Color
            'Set
            Set(ByVal value As Color)
                ' Stored in the helper, which uses it when SetColor or ResetColore picks the
                ' background; hidden from designer serialization.
                _HelperRequired.ColoreReadOnly = value
            End Set

            'Get
            Get
                Return _HelperRequired.ColoreReadOnly
            End Get
        End Property

        ''' <summary>
        ''' Imposta o restituisce colore di sfondo quando il campo è Disable
        ''' </summary>
        <Category("Aspetto")>
        <Browsable(False)>
        <Description("Imposta o ritorna il colore di sfondo quando il campo è Disable.")>
        <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property BackColorDisable() As Color
            'Set
            Set(ByVal value As Color)
                _HelperRequired.ColoreDisable = value
            End Set

            'Get
            Get
                Return _HelperRequired.ColoreDisable
            End Get
        End Property

        ''' <summary>
        ''' Imposta o restituisce colore di sfondo quando il campo è Required
        ''' </summary>
        <Category("Aspetto")>
        <Browsable(False)>
        <Description("Imposta o ritorna il colore di sfondo quando il campo è Required.")>
        <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property BackColorRequired() As Color
            'Set
            Set(ByVal value As Color)
                _HelperRequired.ColoreRequired = value
            End Set

            'Get
            Get
                Return _HelperRequired.ColoreRequired
            End Get
        End Property

        ''' <summary>
        ''' Imposta o restituisce il valore della text, indipendentemente 
        ''' dal suo layout, testuale o numerico
        ''' </summary>
        <Category("Dati")>
        <Browsable(False)>
        <Description("Valore della textbox.")>
        <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public Property Value() As Object
            'Set
            Set(ByVal value As Object)
                ' _innerChange keeps these assignments from raising ValueChanged; Nothing and
                ' DBNull both become empty text, which for Numerico then formats to a masked zero.
                _innerChange = True
                If Not value Is Nothing AndAlso Not IsDBNull(value) Then
                    ' Text is assigned raw first and then normalized by OnFormaText, so the
                    ' displayed text follows the mask and rounding rather than the caller's
                    ' string.
                    Me.Text = value.ToString
                    OnFormaText(value.ToString)
                Else
                    Me.Text = ""
                    OnFormaText("")
                End If
                _innerChange = False
            End Set

            'Get
            Get
                Dim tempValue As Object = Nothing


                If (_InputType = TipoInputTesto.Numerico) Then
                    If Me.Text.Length = 0 Then
                        tempValue = Convert.ToDouble(0)
                    Else
                        Dim strNewValue As String
                        Select Case _NumericStyle
                            Case StileTestoNumerico.Normale 'Caso normale
                                ' Normale text can hold group separators from the mask, so they
                                ' are removed before parsing.
                                Try
                                    'PATCH: Rimozione degli spazi dal testo
                                    strNewValue = Me.Text.Replace(_NumberFormatInfo.CurrencyGroupSeparator, "")
                                    'PATCH: se il testo comincia o termina con "-" va gestito appositamente
                                    If strNewValue.StartsWith("-", StringComparison.CurrentCulture) OrElse _
                                        strNewValue.EndsWith("-", StringComparison.CurrentCulture) Then
                                        ' A minus sign at either end marks a negative number: all
                                        ' minus signs are dropped, a leading 0 is added so a lone
                                        ' '-' still parses, and the result is negated; for example
                                        ' '12,5-' under a culture with ',' as decimal separator
                                        ' gives -12.5.
                                        strNewValue = "0" + strNewValue.Replace("-", "")
                                        tempValue = Convert.ToDouble(strNewValue) * -1
                                    Else
                                        tempValue = Convert.ToDouble(strNewValue)
                                    End If
                                Catch
                                    tempValue = Convert.ToDouble(0)
                                End Try
                            Case StileTestoNumerico.Nessuno
                                ' Nessuno text is parsed as shown, without removing separators,
                                ' using the same sign rule.
                                strNewValue = Me.Text
                                Try
                                    'PATCH: se il testo comincia o termina con "-" va gestito appositamente
                                    If strNewValue.StartsWith("-", StringComparison.CurrentCulture) OrElse _
                                        strNewValue.EndsWith("-", StringComparison.CurrentCulture) Then
                                        strNewValue = "0" + strNewValue.Replace("-", "")
                                        tempValue = Convert.ToDouble(strNewValue) * -1
                                    Else
                                        tempValue = Convert.ToDouble(strNewValue)
                                    End If
                                Catch
                                    tempValue = Convert.ToDouble(0)
                                End Try
                            ' These three styles share one parse path, identical to Nessuno.
                            Case StileTestoNumerico.Decimale, StileTestoNumerico.PartiteDecimali, StileTestoNumerico.Senza_separatore_decimale
                                strNewValue = Me.Text
                                Try
                                    'PATCH: se il testo comincia o termina con "-" va gestito appositamente
                                    If strNewValue.StartsWith("-", StringComparison.CurrentCulture) OrElse _
                                        strNewValue.EndsWith("-", StringComparison.CurrentCulture) Then
                                        strNewValue = "0" + strNewValue.Replace("-", "")
                                        tempValue = Convert.ToDouble(strNewValue) * -1
                                    Else
                                        tempValue = Convert.ToDouble(strNewValue)
                                    End If
                                Catch
                                    tempValue = Convert.ToDouble(0)
                                End Try
                            Case Else
                                ' Any other style yields 0.
                                tempValue = Convert.ToDouble(0)
                        End Select
                    End If
                Else
                    ' Non-numeric types return the text unchanged.
                    tempValue = Me.Text
                End If

                If (_InputType = TipoInputTesto.Numerico) Then
                    ' The null test runs on the unrounded value, so with Nullabile on only a parse
                    ' result of exactly 0 becomes Nothing; 0.001 with 2 decimals comes back as a
                    ' rounded 0 instead.
                    If _Nullable AndAlso tempValue.ToString.Trim = "0" Then
                        tempValue = Nothing
                    Else
                        ' Non-null numeric results are rounded with the same Arrotonda rule that
                        ' OnFormaText applies before display.
                        tempValue = Arrotonda(Convert.ToDouble(tempValue))
                    End If
                Else
                    ' Whitespace-only text counts as blank here.
                    If _Nullable AndAlso tempValue.ToString.Trim = "" Then
                        tempValue = Nothing
                    End If
                End If

                Return tempValue
            End Get
        End Property

#End Region

#Region "Costruttori"

        ''' <summary>
        ''' Costruttore di default
        ''' </summary>
        Public Sub New()
            ' Defaults: free alphanumeric input, no numeric style, Automatico rounding and no
            ' bounds checking.
            _InputType = TipoInputTesto.AlfaNumerico
            _NumericStyle = StileTestoNumerico.Nessuno
            _NumericRoundType = Controlli.TipoArrotondamento.Automatico
            _CustomInputType = ""
            ' Built from the RGB parts of the window color, so it is an opaque plain ARGB value
            ' and does not follow later system color changes.
            _OriginalColor = Color.FromArgb(CInt(SystemColors.Window.R), CInt(SystemColors.Window.G), CInt(SystemColors.Window.B))
            _ColorCornerSmall = Color.Blue
            _ColorCornerLarge = Color.DeepSkyBlue
            _InternalColorChange = False
            _Nullable = False
            _AutoValidate = False
            _ValidateMinValue = 0
            _ValidateMaxValue = 0
            _innerChange = False
            _IsPressed_CTRL = False
            _HelperRequired = Nothing
            _NumberFormatInfo = New NumberFormatInfo
            ' Clone gives a writable copy, so NumeroDecimali can change the digit count without
            ' touching the shared culture data; separators keep the culture's values.
            Me._NumberFormatInfo = CType(NumberFormatInfo.CurrentInfo.Clone(), NumberFormatInfo)
            ' The helper must exist before any property setter runs, since TipoInputTestuale, the
            ' color properties and the IRequired members all dereference it; it receives this
            ' control and the property name Value.
            _HelperRequired = New HelperRequiredControl(Me, "Value")
        End Sub
#End Region

#Region "Gestori Eventi"

        ''' <summary>
        ''' Gestisce l'evento Click
        ''' </summary>
        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)

            ' For numeric input, a click on a zero value selects the whole text so the next
            ' keystroke replaces it.
            If (_InputType = TipoInputTesto.Numerico) Then
                Dim strNewValue As String
                'PATCH: Rimozione degli spazi dal testo
                strNewValue = Me.Text.Replace(_NumberFormatInfo.CurrencyGroupSeparator, "")
                ' Minus signs are dropped and a 0 is prefixed so '-' or empty text still parses;
                ' TryParse leaves 0 on failure, so unparsable text also counts as zero and gets
                ' selected.
                strNewValue = "0" + strNewValue.Replace("-", "")
                Dim Valore As Double = 0
                Double.TryParse(strNewValue, Valore)
                If Valore = 0 Then
                    Me.SelectAll()
                End If
            End If

        End Sub

        ''' <summary>
        ''' Gestisce l'evento Enter
        ''' </summary>
        Protected Overrides Sub OnEnter(e As System.EventArgs)
            If BackColor = _HelperRequired.ColoreRequired Then _HelperRequired.ResetColore()

            ' Group separators are removed for editing so the user works on bare digits;
            ' _innerChange keeps this rewrite from raising ValueChanged, and OnLeave puts the mask
            ' back.
            If _InputType = TipoInputTesto.Numerico Then
                _innerChange = True
                Select Case _NumericStyle
                    Case StileTestoNumerico.Normale 'Caso normale
                        Me.Text = Me.Text.Replace(_NumberFormatInfo.CurrencyGroupSeparator, "")
                    Case StileTestoNumerico.Nessuno
                    Case StileTestoNumerico.Decimale, StileTestoNumerico.PartiteDecimali, StileTestoNumerico.Senza_separatore_decimale
                        Me.Text = Me.Text.Replace(_NumberFormatInfo.CurrencyGroupSeparator, "")
                End Select
                _innerChange = False
            End If
            ' Selecting everything lets the first keystroke replace the old value.
            Me.SelectAll()

            MyBase.OnEnter(e)
        End Sub

        ''' <summary>
        ''' Gestisce l'evento Leave
        ''' </summary>
        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            ' Reformats whatever the user typed with the mask and rounding, and for Personalizzato
            ' clears text holding characters that are not allowed.
            OnFormaText(Me.Text)

            MyBase.OnLeave(e)
        End Sub

        ''' <summary>
        ''' Gestisce l'evento Validating
        ''' </summary>
        Protected Overrides Sub OnValidating(ByVal e As CancelEventArgs)
            ' Cancelling keeps focus in the control until IsValido passes; IsValido has already
            ' shown its message by then.
            e.Cancel = Not IsValido()

            MyBase.OnValidating(e)
        End Sub

        ''' <summary>
        ''' Gestisce l'evento BackColorChanged
        ''' </summary>
        Protected Overrides Sub OnBackColorChanged(e As EventArgs)
            ' Only outside changes are remembered as the original color; SetColor raises the flag
            ' so the helper's state colors are not saved as the original.
            If Not _InternalColorChange Then
                _OriginalColor = Me.BackColor
            End If

            MyBase.OnBackColorChanged(e)
        End Sub

        ''' <summary>
        ''' After the base handles the change, the helper's ResetColore runs, and TabStop is kept
        ''' opposite to ReadOnly so read-only fields are skipped when tabbing.
        ''' </summary>
        Protected Overrides Sub OnReadOnlyChanged(ByVal e As System.EventArgs)
            MyBase.OnReadOnlyChanged(e)
            _HelperRequired.ResetColore()

            'PATCH: il comportamento del TabStop deve essere inverso rispetto al ReadOnly
            Me.TabStop = Not Me.ReadOnly
        End Sub

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            MyBase.OnEnabledChanged(e)
            _HelperRequired.ResetColore()
        End Sub

        ''' <summary>
        ''' Gestisce l'evento TextChanged
        ''' </summary>
        Protected Overrides Sub OnTextChanged(e As EventArgs)
            ' Numeric text never stays blank: while focused it becomes a plain '0' so editing can
            ' go on, otherwise the formatted zero from OnFormaText; the nested TextChanged this
            ' causes sees non-blank text and stops there.
            If _InputType = TipoInputTesto.Numerico AndAlso Text.Trim.Length = 0 Then
                If Me.Focused Then
                    _innerChange = True
                    Text = "0"
                    _innerChange = False
                Else
                    OnFormaText("0")
                End If
            End If

            MyBase.OnTextChanged(e)

            ' Trace when the user clears a focused numeric field: the inner change to '0' is
            ' suppressed, the flag returns to False, and this outer call then raises ValueChanged
            ' once.
            If _innerChange = False Then
                RaiseEvent ValueChanged(Me, e)
            End If
        End Sub

        ''' <summary>
        ''' Gestione del tasto CTRL premuto 
        ''' </summary>
        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            ' The first step sets the flag for Ctrl without Alt, the second clears it for Ctrl
            ' together with Alt, which is also how Windows reports AltGr, so such chords do not
            ' count as Ctrl.
            _IsPressed_CTRL = _IsPressed_CTRL OrElse (e.Control AndAlso Not e.Alt)
            _IsPressed_CTRL = _IsPressed_CTRL AndAlso (Not e.Control OrElse Not e.Alt)
            MyBase.OnKeyDown(e)
        End Sub

        ''' <summary>
        ''' Gestione del tasto CTRL premuto 
        ''' </summary>
        Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)
            ' The flag is cleared only when the Ctrl key itself is released; releasing other keys
            ' leaves it set.
            _IsPressed_CTRL = _IsPressed_CTRL AndAlso e.KeyCode <> Keys.ControlKey AndAlso e.KeyCode <> Keys.Control
            MyBase.OnKeyUp(e)
        End Sub

        ''' <summary>
        ''' Evento lanciato quando viene premuto un tasto.
        ''' </summary>
        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            ' Each filtering type hands the key to a HelperTextBox routine before
            ' MyBase.OnKeyPress raises KeyPress, so subscribers see the args after the helper has
            ' processed them; AlfaNumerico and any type not listed get no filtering here.
            Select Case _InputType
                Case TipoInputTesto.CodiceAlfaNumerico
                    TipoInputCodiceAlfaNumerico(e)
                Case TipoInputTesto.CodiceAlfaNumericoEsteso
                    TipoInputCodiceAlfaNumerico(e, True)
                Case TipoInputTesto.CodiceNumerico
                    TipoInputCodiceNumerico(e)
                Case TipoInputTesto.LettereNumeri
                    TipoInputLettereNumeri(e)
                Case TipoInputTesto.Numerico
                    TipoInputNumerico(e)
                Case TipoInputTesto.Personalizzato
                    TipoInputPersonalizzato(e)
            End Select

            MyBase.OnKeyPress(e)
        End Sub

#End Region

#Region "Metodi privati"

        ''' <summary>
        ''' Normalizes text for the current type; both branches raise _innerChange so the rewrite
        ''' does not raise ValueChanged.
        ''' </summary>
        Private Sub OnFormaText(ByVal testo As String)
            If _InputType = TipoInputTesto.Numerico Then
                _innerChange = True
                ' Devo determinare le maschere per i decimali...
                Dim msk As String = GetMask()
                ' Blank text or a lone negative sign becomes a formatted zero, such as '0.00' with
                ' two decimals under en-US separators.
                If testo.Trim = "" OrElse testo.Trim = _NumberFormatInfo.NegativeSign Then
                    Me.Text = String.Format(msk, Convert.ToDouble(0))
                Else
                    Dim output As Double = 0

                    ' Sicuramente arrivo qui con un valore numerico senza gli eventuali separatori delle migliaia
                    ' (converto)...
                    testo = testo.Replace(_NumberFormatInfo.NumberGroupSeparator, "")
                    ' Any parse failure also formats as zero, so invalid numeric text does not
                    ' survive a reformat. Worked case with en-US, Normale, 2 decimals and
                    ' Automatico: '1234.567' rounds to 1234.57 and is shown as '1,234.57'.
                    Try
                        output = Convert.ToDouble(testo)
                        'ARROTONDAMENTO PER GLI INPUT DI TIPO NUMERICO 
                        output = Arrotonda(output)
                        ' E finalmente assegno il numero formattato...
                        Me.Text = String.Format(msk, output)
                    Catch
                        Me.Text = String.Format(msk, Convert.ToDouble(0))
                    Finally
                        _innerChange = False
                    End Try
                End If
                _innerChange = False
            End If
            ' Personalizzato text is all or nothing: one character missing from
            ' TestoPersonalizzato clears the whole text, so allowed 'ABC' and text 'AB1' gives '',
            ' and an empty allowed string clears any non-empty text.
            If _InputType = TipoInputTesto.Personalizzato Then
                _innerChange = True
                If testo IsNot Nothing AndAlso _CustomInputType IsNot Nothing Then
                    For Each carattere As Char In testo
                        If _CustomInputType.IndexOf(carattere) = -1 Then
                            Me.Text = String.Empty
                            Exit For
                        End If
                    Next
                End If
                _innerChange = False
            End If
        End Sub

        ''' <summary>
        ''' Checks the current Value, not the raw text, so rounding and the Nullabile rule apply
        ''' first, and Nothing is always valid; on each failure a message box is shown before False
        ''' is returned.
        ''' </summary>
        Private Function IsValido() As Boolean
            Dim val As Object
            val = Me.Value
            If Not val Is Nothing Then
                If _AutoValidate Then
                    If _InputType = TipoInputTesto.Numerico Then
                        ' The minimum is checked before the maximum and both bounds are inclusive;
                        ' with min 0 and max 100, -1 and 100.5 fail while 0 and 100 pass.
                        If Convert.ToDouble(val) < _ValidateMinValue Then
                            'La text vale meno del valore minimo
                            ShowMessageWrongMinValue(_ValidateMinValue, Convert.ToDouble(val))
                            Return False
                        End If
                        If Convert.ToDouble(val) > _ValidateMaxValue Then
                            'La text vale piu' del valore massimo
                            ShowMessageWrongMaxValue(_ValidateMaxValue, Convert.ToDouble(val))
                            Return False
                        End If
                    End If
                End If
                ' After a failed character check the message is still shown, but a value
                ' containing a space is then accepted anyway.
                If Not CheckValoreValido(val) Then
                    ShowMessageWrongValue()
                    If val.ToString.Contains(" ") Then
                        Return True
                    End If
                    Return False
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' Controlla se il valore in ingresso corrisponde con il valore in ingresso atteso per questa text.
        ''' </summary>
        Private Function CheckValoreValido(value As Object) As Boolean
            ' Nothing and AlfaNumerico values need no character check.
            If (value Is Nothing) Then
                Return True
            End If

            If Me._InputType = TipoInputTesto.AlfaNumerico Then
                Return True
            End If

            ' A value made entirely of '*' or entirely of spaces, exactly MaxLength long, is
            ' accepted as is; the comparison is with a String, so a numeric Double value never
            ' matches here.
            If value.Equals(New String("*"c, Me.MaxLength)) OrElse value.Equals(New String(" "c, Me.MaxLength)) Then
                Return True
            End If
            ' Every character must pass the helper test for the type, while Numerico and
            ' Personalizzato accept any character at this point; CodiceNumerico and LettereNumeri
            ' pass the current Ctrl state, and the two alphanumeric code types pass a fixed
            ' extended flag.
            Dim ValueToCheck As Char() = value.ToString.ToCharArray()
            For Each valueChar As Char In ValueToCheck
                Select Case Me._InputType
                    Case TipoInputTesto.Numerico
                    Case TipoInputTesto.CodiceNumerico
                        If Not HelperTextBox.SupportaCharCodingNumeric(valueChar, _IsPressed_CTRL) Then
                            Return False
                        End If
                    Case TipoInputTesto.CodiceAlfaNumerico
                        If Not HelperTextBox.SupportaCharCodingAlfaNumeric(valueChar, False) Then
                            Return False
                        End If
                    Case TipoInputTesto.Personalizzato
                    Case TipoInputTesto.LettereNumeri
                        If Not HelperTextBox.SupportaCharLettersAndNumbers(valueChar, _IsPressed_CTRL) Then
                            Return False
                        End If
                    Case TipoInputTesto.CodiceAlfaNumericoEsteso
                        If Not HelperTextBox.SupportaCharCodingAlfaNumeric(valueChar, True) Then
                            Return False
                        End If
                End Select
            Next
            Return True
        End Function

        ''' <summary>
        ''' Builds a composite format string from the decimal count and style: with 2 decimals,
        ''' Normale gives '{0:#,##0.00}', the Decimale-type styles give '{0:###0.00}', and Nessuno
        ''' always gives '{0:###0.#########}', which shows up to 9 decimals only when present. The
        ''' '.' and ',' are format placeholders that String.Format replaces with the current
        ''' culture's separators.
        ''' </summary>
        Private Function GetMask() As String
            Dim mask As String
            Dim msk As String = ""
            Select Case _NumberFormatInfo.NumberDecimalDigits
                Case 0 : msk = "}"
                Case 1 : msk = ".0}"
                Case 2 : msk = ".00}"
                Case 3 : msk = ".000}"
                Case 4 : msk = ".0000}"
                Case 5 : msk = ".00000}"
                Case 6 : msk = ".000000}"
                Case 7 : msk = ".0000000}"
                Case 8 : msk = ".00000000}"
                Case 9 : msk = ".000000000}"
            End Select
            mask = ""
            ' An unlisted style leaves the mask empty, and formatting with an empty mask yields an
            ' empty string.
            Select Case _NumericStyle
                Case StileTestoNumerico.Normale 'Caso normale
                    mask = "{0:#,##0" + msk
                Case StileTestoNumerico.Nessuno
                    mask = "{0:###0.#########}"
                Case StileTestoNumerico.Decimale, StileTestoNumerico.PartiteDecimali, StileTestoNumerico.Senza_separatore_decimale
                    mask = "{0:###0" + msk
            End Select
            Return mask
        End Function

        ''' <summary>
        ''' Gestione  per il tipo input Numerico e custom
        ''' </summary>
        ''' <param name="key">Info sul tasto premuto</param>
        Private Sub TipoInputNumerico(ByRef key As KeyPressEventArgs)
            ' Numeric input is the only filter that also gets the number format, the current text
            ' and the selection, besides the Ctrl state.
            HelperTextBox.HandleTipoInputNumerico(key, _IsPressed_CTRL, _NumberFormatInfo, Me.Text, Me.SelectionStart, Me.SelectionLength)
        End Sub

        ''' <summary>
        ''' Gestione per il tipo input LettereNumeri e custom
        ''' </summary>
        ''' <param name="key">Info sul tasto premuto</param>
        Private Sub TipoInputLettereNumeri(ByRef key As KeyPressEventArgs)
            HelperTextBox.HandleTipoInputLettereNumeri(key, _IsPressed_CTRL)
        End Sub

        ''' <summary>
        ''' Gestione  per il tipo input Codice Numerico e custom
        ''' </summary>
        ''' <param name="key">Info sul tasto premuto</param>
        Private Sub TipoInputCodiceNumerico(ByRef key As KeyPressEventArgs)
            HelperTextBox.HandleTipoInputCodiceNumerico(key, _IsPressed_CTRL)
        End Sub

        ''' <summary>
        ''' Gestione  per il tipo input Codice AlfaNumerico
        ''' </summary>
        ''' <param name="key">Info sul tasto premuto</param>
        ''' <param name="extendedSet">Indica se è abilitato il set esteso (bug15335)</param>
        Private Sub TipoInputCodiceAlfaNumerico(ByRef key As KeyPressEventArgs, Optional extendedSet As Boolean = False)
            HelperTextBox.HandleTipoInputCodiceAlfaNumerico(key, extendedSet)
        End Sub

        ''' <summary>
        ''' Gestione  per il tipo input Personalizzato
        ''' </summary>
        ''' <param name="key">Info sul tasto premuto</param>
        Private Sub TipoInputPersonalizzato(ByRef key As KeyPressEventArgs)
            ' Custom keys are checked against TestoPersonalizzato together with the Ctrl state.
            HelperTextBox.HandleTipoInputPersonalizzato(key, _IsPressed_CTRL, _CustomInputType)
        End Sub

        ''' <summary>
        ''' Dispatches on TipoArrotondamento using NumeroDecimali; a value not listed leaves the
        ''' result at 0.
        ''' </summary>
        Private Function Arrotonda(ByVal valore As Double) As Double
            Dim result As Double
            Select Case _NumericRoundType
                Case Controlli.TipoArrotondamento.Difetto
                    result = ArrotondaDifetto(valore, _NumberFormatInfo.NumberDecimalDigits)
                Case Controlli.TipoArrotondamento.Eccesso
                    result = ArrotondaEccesso(valore, _NumberFormatInfo.NumberDecimalDigits)
                Case Controlli.TipoArrotondamento.Euro
                    result = ArrotondaEuro(valore, _NumberFormatInfo.NumberDecimalDigits)
                Case Controlli.TipoArrotondamento.Automatico
                    ' Math.Round with a digit count rounds halves to even, so 0.125 with 2
                    ' decimals gives 0.12.
                    result = Math.Round(valore, _NumberFormatInfo.NumberDecimalDigits)
                Case Controlli.TipoArrotondamento.Matematico, Controlli.TipoArrotondamento.MatematicaClassica
                    result = ArrotondaMath(valore, _NumberFormatInfo.NumberDecimalDigits)
                Case Controlli.TipoArrotondamento.Nessuno, Controlli.TipoArrotondamento.NoArrotondamento, Controlli.TipoArrotondamento.NoRounding,
                     Controlli.TipoArrotondamento.Vuoto, Controlli.TipoArrotondamento.LimiteAMeZero
                    result = valore
            End Select
            Return result
        End Function

        Private Function ArrotondaDifetto(ByVal valore As Double, ByVal nrDecimali As Integer) As Double
            ' The scaled value is first rounded to 5 decimals to absorb floating error, then
            ' positives take the ceiling and other values the floor, so results move away from
            ' zero: 1.231 with 2 decimals gives 1.24 and -1.231 gives -1.24.
            Dim Front As Double = Math.Round(valore * (10 ^ nrDecimali), 5)
            If Math.Sign(Front) > 0 Then
                Front = Math.Ceiling(Front)
            Else
                Front = Math.Floor(Front)
            End If
            Front = Front / (10 ^ nrDecimali)
            Return Front
        End Function

        Private Function ArrotondaEccesso(ByVal valore As Double, ByVal nrDecimali As Integer) As Double
            ' Same scaling, but positives take the floor and other values the ceiling, dropping
            ' extra digits toward zero: 1.239 with 2 decimals gives 1.23 and -1.239 gives -1.23.
            Dim Front As Double = Math.Round(valore * (10 ^ nrDecimali), 5)
            If Math.Sign(Front) > 0 Then
                Front = Math.Floor(Front)
            Else
                Front = Math.Ceiling(Front)
            End If
            Front = Front / (10 ^ nrDecimali)
            Return Front
        End Function

        ''' <summary>
        ''' Rounds half away from zero after pre-rounding: below 5 decimals the value is first
        ''' rounded at 5, and below 2 also at 2, by recursive calls. Trace for 2.4951 with 0
        ''' decimals: 5 digits keep 2.4951, 2 digits give 2.5, and 0 digits then give 3, where a
        ''' single step would give 2. A negative digit count returns 0.
        ''' </summary>
        Private Function ArrotondaEuro(ByVal valore As Double, ByVal nrDecimali As Integer) As Double
            Dim Front As Double = 0
            Dim Upper As Double = 0
            Dim minus As Double
            'CONTROLLO DI INTEGRITA' - CORREGGE UN BUG DI PROGRAMMAZIONE
            If nrDecimali >= 0 Then
                If nrDecimali < 5 Then
                    valore = ArrotondaEuro(valore, 5)
                End If
                If nrDecimali < 2 Then
                    valore = ArrotondaEuro(valore, 2)
                End If
                ' Upper is the scaled value truncated toward zero, Front the unsigned fraction and
                ' minus the signed fraction, so valore minus minus equals Upper.
                valore = valore * (10 ^ nrDecimali)
                If Math.Sign(valore) > 0 Then
                    Upper = Math.Floor(valore)
                Else
                    Upper = Math.Ceiling(valore)
                End If
                Front = Math.Abs(valore) - Math.Abs(Upper)
                minus = valore - Upper
                ' The fraction is compared after formatting to 5 decimals, so a scaled
                ' 234.4999999999 counts as .5 and goes up; a fraction of .5 or more moves one unit
                ' away from zero, anything less is dropped.
                If Convert.ToDouble(Front.ToString("0.#####")) < 0.5 Then
                    Front = valore - minus
                Else
                    Front = (valore + (1 * Math.Sign(valore))) - minus
                End If
                Front = Front / (10 ^ nrDecimali)
            End If
            Return Front
        End Function

        ''' <summary>
        ''' NaN returns 0. Same split as ArrotondaEuro without pre-rounding, but a fraction up to
        ''' and including .5 is dropped, so an exact half goes toward zero: 2.5 with 0 decimals
        ''' gives 2, -2.5 gives -2, and 2.51 gives 3. A negative digit count returns 0.
        ''' </summary>
        Private Function ArrotondaMath(ByVal valore As Double, ByVal nrDecimali As Integer) As Double
            If Double.IsNaN(valore) Then
                Return 0
            End If
            Dim Front As Double = 0
            Dim Upper As Double = 0
            Dim minus As Double
            If nrDecimali >= 0 Then
                valore = valore * (10 ^ nrDecimali)
                If Math.Sign(valore) > 0 Then
                    Upper = Math.Floor(valore)
                Else
                    Upper = Math.Ceiling(valore)
                End If
                Front = Math.Abs(valore) - Math.Abs(Upper)
                minus = valore - Upper
                If Convert.ToDouble(Front.ToString("0.#####")) <= 0.5 Then
                    Front = valore - minus
                Else
                    Front = (valore + (1 * Math.Sign(valore))) - minus
                End If
                Front = Front / (10 ^ nrDecimali)
            End If
            Return Front
        End Function

        ''' <summary>
        ''' Public message helpers use the containing form as owner. The minimum messages print raw
        ''' doubles, whereas the maximum and range messages format their numbers with GetMask, so a
        ''' maximum of 1000 under Normale with 2 decimals in en-US reads '1,000.00'.
        ''' </summary>
        Public Sub ShowMessageWrongMinValue(ByVal minValue As Double)
            Dim msg As String
            msg = String.Format(MSG_VALORE_MINORE_BASE, minValue)
            MessageBox.Show(Me.FindForm(), msg)
        End Sub

        Public Sub ShowMessageWrongMinValue(ByVal minValue As Double, ByVal val As Double)
            Dim msg As String
            msg = String.Format(MSG_VALORE_MINORE, val, minValue)
            MessageBox.Show(Me.FindForm(), msg)
        End Sub

        Public Sub ShowMessageWrongMaxValue(ByVal maxvalue As Double)
            Dim msg As String
            msg = String.Format(MSG_VALORE_MAGGIORE_BASE, String.Format(GetMask, maxvalue))
            MessageBox.Show(Me.FindForm(), msg)
        End Sub

        Public Sub ShowMessageWrongMaxValue(ByVal maxvalue As Double, ByVal val As Double)
            Dim msg As String
            msg = String.Format(MSG_VALORE_MAGGIORE, String.Format(GetMask, val), String.Format(GetMask, maxvalue))
            MessageBox.Show(Me.FindForm(), msg)
        End Sub

        Public Sub ShowMessageWrongRangeValue(ByVal minvalue As Double, ByVal maxvalue As Double)
            Dim msg As String
            msg = String.Format(MSG_VALORE_RANGE, String.Format(GetMask, minvalue), String.Format(GetMask, maxvalue))
            MessageBox.Show(Me.FindForm(), msg)
        End Sub

        Public Sub ShowMessageWrongValue()
            MessageBox.Show(Me.FindForm(), MSG_VALORE_CARATTERI_NON_AMMESSI)
        End Sub

#End Region

#Region "Implementazione di IRequired"

        ''' <summary>
        ''' Imposta o restituisce un valore che indica se il controllo è obbligatorio
        ''' </summary>
        <Category("Comportamento")>
        <Browsable(True)>
        <DefaultValue(False)>
        <Description("Indica l'obbligatorietà del controllo.")>
        Public Property IsRequired As Boolean Implements IRequired.IsRequired
            Get
                Return _HelperRequired.IsRequired
            End Get
            Set(value As Boolean)
                _HelperRequired.IsRequired = value
            End Set
        End Property

        ''' <summary>
        ''' Imposta o restituisce un valore che indica se il controllo è valido
        ''' </summary>
        <Category("Comportamento")>
        <Browsable(False)>
        <DefaultValue(True)>
        <Description("Ritorna un valore che specifica se il controllo è valido.")>
        Public ReadOnly Property IsValid As Boolean Implements IRequired.IsValid
            Get
                ' Validity is decided by the helper, which got this control and the property name
                ' Value in the constructor; it is separate from IsValido, which drives the
                ' Validating event.
                Return _HelperRequired.IsValid()
            End Get
        End Property

        ''' <summary>
        ''' Imposta o restituisce un valore che indica se il controllo può essere modificato o meno
        ''' </summary>
        <Category("Comportamento")>
        <Browsable(True)>
        <DefaultValue(False)>
        <Description("Indica se il controllo è in sola lettura.")>
        Public Property IsReadOnly As Boolean Implements IRequired.IsReadOnly
            Get
                ' Maps onto ReadOnly, so changing it also runs OnReadOnlyChanged with its color
                ' reset and TabStop update.
                Return Me.ReadOnly
            End Get
            Set(value As Boolean)
                Me.ReadOnly = value
            End Set
        End Property

        ''' <summary>
        ''' Metodo per l'impostazione del corretto colore al controllo in base al suo stato
        ''' </summary>
        Public Sub SetColor() Implements IRequired.SetColor
            ' The flag stops OnBackColorChanged from recording the helper's computed color as the
            ' original; the helper gets the original color as the base for its choice.
            _InternalColorChange = True
            BackColor = _HelperRequired.GetColoreControllo(_OriginalColor, False)
            _InternalColorChange = False
        End Sub

        ''' <summary>
        ''' Metodo per il ripristino del colore originale 
        ''' </summary>
        Public Sub ResetColor()
            ' Delegates to the helper, as the ReadOnly and Enabled change handlers also do.
            _HelperRequired.ResetColore()
        End Sub

#End Region

    End Class

End Namespace
