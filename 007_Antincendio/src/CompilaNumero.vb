''' <summary>
''' A form field for entering one number: a caption label, a numeric text box with a unit label
''' beside it, and a message label that appears when the number breaks a limit set at construction.
''' Each text change in the box runs the check, and re-enabling the control runs it again. The
''' chosen condition decides which limit applies, and the resulting message, or an empty string,
''' goes to SettaDeroga. SettaDeroga shows or hides the message label and the box's first custom
''' button, then ValueChanged is raised. Clicks on the two custom buttons become the Deroga,
''' MostraDeroghe or Calcola paths.
''' </summary>
Public Class CompilaNumero
    Inherits CompilaBase
#Region "Costruttori"
    Public Sub New()
        MyBase.New(CONDIZIONE_DEROGA.Nessuno)
        InitializeComponent()
        ' Init_Controllo runs as the control is made, before its page sets the unit and the calculation
        ' button: left to the page's first load, it came after them and wiped them.
        New_Load()
    End Sub
    ''' <summary>
    ''' The parameterless constructor runs first, so Init_Controllo has already reset the control
    ''' before the condition and limits are stored. derogaMinMax gives the maximum for OnMaggiore or
    ''' the minimum for OnMinore. For OnCompreso it gives the minimum first, then the maximum. With
    ''' no values the limits keep their default of 0.
    ''' </summary>
    Public Sub New(ByVal CONDIZIONE_DEROGA As CompilaBase.CONDIZIONE_DEROGA, ByVal ParamArray derogaMinMax() As Single)
        Me.New()
        If Not DesignMode Then
            Me.CondizioneDeroga = CONDIZIONE_DEROGA
            If derogaMinMax.Length > 0 Then
                Select Case CondizioneDeroga
                    Case CompilaBase.CONDIZIONE_DEROGA.OnMaggiore
                        Me.ValueMassimoDeroga = derogaMinMax(0)
                    Case CompilaBase.CONDIZIONE_DEROGA.OnMinore
                        Me.ValueMinimoDeroga = derogaMinMax(0)
                    Case CompilaBase.CONDIZIONE_DEROGA.OnCompreso
                        Me.ValueMinimoDeroga = derogaMinMax(0)
                        Me.ValueMassimoDeroga = derogaMinMax(1)
                End Select
            End If
        End If
    End Sub
#End Region
#Region "Proprietà"
    ''' <summary>
    ''' Like the other properties here, this is listed in the property grid but not written into
    ''' designer code, so its value is set at run time. Setting the caption refits the label heights
    ''' through RidimensionaTesto.
    ''' </summary>
    <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overrides Property Testo() As String
        Get
            Return lblTesto.Text
        End Get
        Set(ByVal value As String)
            lblTesto.Text = value
            RidimensionaTesto()
        End Set
    End Property
    <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public Property UnitàDiMisura() As String
        Get
            Return lblUM.Text
        End Get
        Set(ByVal value As String)
            lblUM.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Reads Nothing while the control is disabled or when the box text is not numeric, so the
    ''' limit check treats a disabled field as empty.
    ''' </summary>
    <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
        Public Property Value() As Nullable(Of Single)
        Get
            If Not Enabled Then Return Nothing
            If IsNumeric(txtNumero.Value) Then Return CSng(txtNumero.Value) Else Return Nothing
        End Get
        Set(ByVal nuovoValore As Nullable(Of Single))
            If nuovoValore.HasValue Then
                Dim valore As Single = nuovoValore.Value
                ' Assigning the number the box already holds would not change its text, so the
                ' handler is called directly to recheck and raise ValueChanged. For example, the
                ' box shows 5 and 5 is assigned. This only happens while the control is enabled.
                If txtNumero.Value = valore Then
                    If Enabled Then txtNumero_ValueChanged(Nothing, EventArgs.Empty)
                Else
                    txtNumero.Value = valore
                End If
            Else
                txtNumero.Value = Nothing
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property NumeroDecimali() As Integer
        Get
            Return txtNumero.NumeroDecimali
        End Get
        Set(ByVal value As Integer)
            txtNumero.NumeroDecimali = value
        End Set
    End Property

    <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ValoreMinimo() As Double
        Get
            Return txtNumero.ValoreMinValidazione
        End Get
        Set(ByVal value As Double)
            txtNumero.ValoreMinValidazione = value
        End Set
    End Property

    <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ValueMinimoDeroga As Single

    <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ValueMassimoDeroga As Single

    ''' <summary>
    ''' Shows or hides the box's second custom button, the calculator button whose click raises
    ''' Calcola.
    ''' </summary>
    <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property AbilitaCalcolo() As Boolean
        Get
            Return txtNumero.ButtonCustom2.Visible
        End Get
        Set(ByVal value As Boolean)
            txtNumero.ButtonCustom2.Visible = value
        End Set
    End Property
#End Region
#Region "Inizializzazione, Caricamento, Controllo e Registrazione controllo"
    ''' <summary>
    ''' Both custom buttons start hidden. SettaDeroga shows the first one when a message exists, and
    ''' AbilitaCalcolo shows the second. Clearing Value at the end leaves every field blank at
    ''' start.
    ''' </summary>
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        lblTesto.Font = Me.Font
        lblUM.Font = Me.Font
        txtNumero.Font = Me.Font
        ' The message label gets its own fixed font instead of the control's font, which the other
        ' three children share.
        lblDeroga.Font = New Drawing.Font("arial", 12)
        DirectCast(lblTesto, DevComponents.DotNetBar.LabelX).WordWrap = True
        DirectCast(lblTesto, DevComponents.DotNetBar.LabelX).TabStop = False
        DirectCast(lblUM, DevComponents.DotNetBar.LabelX).TabStop = False
        DirectCast(lblUM, DevComponents.DotNetBar.LabelX).PaddingLeft = 8
        UnitàDiMisura = String.Empty
        DirectCast(lblDeroga, DevComponents.DotNetBar.LabelX).WordWrap = True
        DirectCast(lblDeroga, DevComponents.DotNetBar.LabelX).TabStop = False
        DirectCast(lblDeroga, DevComponents.DotNetBar.LabelX).TextLineAlignment = Drawing.StringAlignment.Near
        lblDeroga.Visible = False
        LOGICAL_ControlliBase.HelperUserControl.HelperTextBox.InitNumericTextbox(txtNumero, Single.MaxValue, 2, 0)
        txtNumero.Nullabile = True
        txtNumero.ButtonCustom.Image = LOGICAL_Strumenti.clGlobal.Immagini.Menu_AGGIUNGI
        txtNumero.ButtonCustom.Tooltip = "Aggiungi una deroga per questo comma"
        txtNumero.ButtonCustom.Visible = False
        txtNumero.ButtonCustom2.Image = LOGICAL_Strumenti.clGlobal.Immagini.Img_CALCOLATRICE_VERDE
        txtNumero.ButtonCustom2.Tooltip = "Calcola il valore"
        txtNumero.ButtonCustom2.Visible = False
        Value = Nothing
    End Sub
    ''' <summary>
    ''' The box is disabled when the field is precompiled. Its font is synced again before the base
    ''' reload runs.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        txtNumero.Font = Me.Font
        txtNumero.Enabled = Not Precompilato
        MyBase.ReLoad()
    End Sub
    Public Overrides Function Controlla() As Boolean
        Return MyBase.Controlla()
    End Function
    Public Overloads Overrides Sub Registra()
        MyBase.Registra()
    End Sub
#End Region
#Region "Rideerga"
    ''' <summary>
    ''' A null or empty message hides both the message label and the first custom button; any text
    ''' shows both. The base SettaDeroga is called last, after the labels are updated.
    ''' </summary>
    Public Overrides Sub SettaDeroga(ByVal deroga As String)
        On Error Resume Next
        lblDeroga.Text = deroga
        lblDeroga.Visible = Not String.IsNullOrEmpty(deroga)
        txtNumero.ButtonCustom.Visible = Not String.IsNullOrEmpty(deroga)
        MyBase.SettaDeroga(deroga)
    End Sub
    ''' <summary>
    ''' The caption and unit labels are never shorter than the text box, so one-line text lines up
    ''' with it. For example, with a 20 px box, a caption measuring 14 px gets 20 and one measuring
    ''' 38 px gets 38. The message label takes just its measured text height.
    ''' </summary>
    Protected Overrides Sub RidimensionaTesto(ByRef g As System.Drawing.Graphics)
        Dim lH As Integer = LOGICAL_Strumenti.Utility.Stringhe.Stringhe.Height(Testo, lblTesto.Font, lblTesto.Width, g)
        If lH < txtNumero.Height Then lH = txtNumero.Height
        lblTesto.Height = lH

        lH = LOGICAL_Strumenti.Utility.Stringhe.Stringhe.Height(lblUM.Text, lblUM.Font, lblUM.Width, g)
        If lH < txtNumero.Height Then lH = txtNumero.Height
        lblUM.Height = lH

        lH = LOGICAL_Strumenti.Utility.Stringhe.Stringhe.Height(lblDeroga.Text, lblDeroga.Font, lblDeroga.Width, g)
        lblDeroga.Height = lH
    End Sub

#End Region
#Region "Eventi Controllo"
    ''' <summary>
    ''' While disabled, Value reads Nothing. Re-running the handler on enable refreshes the message
    ''' for the number the box still holds.
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        MyBase.OnEnabledChanged(e)
        If Enabled Then txtNumero_ValueChanged(Nothing, e)
    End Sub
    Public Event ValueChanged As EventHandler
    ''' <summary>
    ''' An empty or non-numeric value clears any message. Under OnMaggiore, a value strictly above
    ''' ValueMassimoDeroga gives a message naming that limit and the unit. For example, with a limit
    ''' of 10, unit "m" and value 12, the message is "Il valore deve essere inferiore a 10 m". A
    ''' value of exactly 10 gives an empty message. OnMinore mirrors this using ValueMinimoDeroga.
    ''' ValueChanged is raised at the end of every pass.
    ''' </summary>
    Private Sub txtNumero_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumero.TextChanged
        If Value Is Nothing Then
            SettaDeroga(String.Empty)
        Else
            Dim messaggio As String = String.Empty
            Select Case CondizioneDeroga
                Case CompilaBase.CONDIZIONE_DEROGA.OnMaggiore
                    If Value > Me.ValueMassimoDeroga Then
                        messaggio = String.Format("Il valore deve essere inferiore a {0} {1}", Me.ValueMassimoDeroga, Me.UnitàDiMisura)
                    End If
                    SettaDeroga(messaggio)
                Case CompilaBase.CONDIZIONE_DEROGA.OnMinore
                    If Value < Me.ValueMinimoDeroga Then
                        messaggio = String.Format("Il valore deve essere superiore a {0} {1}", Me.ValueMinimoDeroga, Me.UnitàDiMisura)
                    End If
                    SettaDeroga(messaggio)
                Case CompilaBase.CONDIZIONE_DEROGA.OnCompreso
                    SettaDeroga(messaggio)
            End Select
        End If
        RaiseEvent ValueChanged(Me, EventArgs.Empty)
    End Sub

    Public Event Deroga As EventHandler
    ''' <summary>
    ''' With no condition set, the click goes to the page through Deroga. Otherwise it opens the
    ''' base class's MostraDeroghe.
    ''' </summary>
    Private Sub txtNumero_ButtonCustomClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumero.ButtonCustomClick
        If CondizioneDeroga = CompilaBase.CONDIZIONE_DEROGA.Nessuno Then
            RaiseEvent Deroga(Me, System.EventArgs.Empty)
        Else
            MostraDeroghe()
        End If
    End Sub
    Public Event Calcola As EventHandler
    ''' <summary>
    ''' This is reached only when AbilitaCalcolo has made the second button visible.
    ''' </summary>
    Private Sub txtNumero_ButtonCustom2Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumero.ButtonCustom2Click
        RaiseEvent Calcola(Me, System.EventArgs.Empty)
    End Sub
#End Region

End Class
