' Dialog that wraps the CtrFalda1 control to edit a roof slope, either in the default mode or in
' the mode chosen with the Boolean constructor. The caller sets altezzaDefault and any parameters
' before showing it. Load passes the default height to the control, initialises it and syncs the
' picture. OK copies Pendenza and altezzaMinima back from the control. GetParametri and
' SetParametri pass the parameter string to the control.
Namespace TERMOLOG.IG
Public Class frmCopertura_Angolo
    Inherits RensaTra.LogicalForm

    Private _Pendenza As Single
    Private _altezzaMinima As Single
    Private _H As Single
    Private _L As Single
    Private _Tipo As Integer
    Private _RiferimentoGronda As Boolean
    ''' <summary>
    ''' Chooses between the two layouts: the mode shows the name panel, changes the thickness
    ''' display and uses the ATTACCOALLAPARETE picture. The parameterless constructor leaves it
    ''' False.
    ''' </summary>
    Private modoAggetto As Boolean = False
    Public Property Pendenza() As Single
        Get
            Return _Pendenza
        End Get
        Set(ByVal Value As Single)
            _Pendenza = Value
        End Set
    End Property
    Public Property altezzaMinima() As Single
        Get
            Return _altezzaMinima
        End Get
        Set(ByVal Value As Single)
            _altezzaMinima = Value
        End Set
    End Property
    Public Property H() As Single
        Get
            Return _H
        End Get
        Set(ByVal Value As Single)
            _H = Value
        End Set
    End Property
    Public Property L() As Single
        Get
            Return _L
        End Get
        Set(ByVal Value As Single)
            _L = Value
        End Set
    End Property
    Public Property Tipo() As Integer
        Get
            Return _Tipo
        End Get
        Set(ByVal Value As Integer)
            _Tipo = Value
        End Set
    End Property
    Public Property RiferimentoGronda() As Boolean
        Get
            Return _RiferimentoGronda
        End Get
        Set(ByVal Value As Boolean)
            _RiferimentoGronda = Value
        End Set
    End Property
    ''' <summary>
    ''' Passes straight through to the control's text box. Reading converts the text implicitly, so
    ''' non-numeric text throws. Writing formats to two decimals, e.g. 12.5 becomes "12.50" under
    ''' the current culture.
    ''' </summary>
    Public Property spessore() As Double
        Get
            Return CtrFalda1.txtSpessore.Text
        End Get
        Set(ByVal Value As Double)
            CtrFalda1.txtSpessore.Text = Value.ToString("0.00")
        End Set
    End Property
    Public Property nome() As String
        Get
            Return txtNome.Text
        End Get
        Set(ByVal Value As String)
            txtNome.Text = Value
        End Set
    End Property
    Public Property coordinateUtente() As Boolean
        Get
            Return CtrFalda1.coordinateUtente
        End Get
        Set(ByVal Value As Boolean)
            CtrFalda1.coordinateUtente = Value
        End Set
    End Property
    ''' <summary>
    ''' Read only once, in Load, so it must be set before the form is shown to reach the control.
    ''' </summary>
    Public Property altezzaDefault As Double

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    Public Sub New(ByVal modoAggetto As Boolean)
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Assigned before initForm because initForm reads it to set the thickness display and the
        ' name panel's visibility.
        Me.modoAggetto = modoAggetto
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character codes 46 and 44 are the period and the comma. Either one is replaced with the
        ' program's decimal separator, so both keys type the same separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then
                e.KeyChar = Strumenti.Programma.Sep_Dec
            End If
        End If
    End Sub

    Private Sub frmCopertura_Angolo_Load(sender As Object, e As EventArgs) Handles Me.Load
        CtrFalda1.altezzaDefault = altezzaDefault
        CtrFalda1.New_Load()
        CtrFalda1.settaComboRiferimento(modoAggetto)
        ' Called directly so the picture matches the starting reference without waiting for a
        ' change. The handler ignores its arguments, so Nothing is passed.
        Call CtrFalda1_CambiatoRiferimento(Nothing, Nothing)
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Pendenza and altezzaMinima are copied after Registra runs. With errors resumed, a
        ' failing step is skipped and the dialog still closes with OK.
        On Error Resume Next
        CtrFalda1.Registra()
        Me.Pendenza = CtrFalda1.Pendenza
        Me.altezzaMinima = CtrFalda1.altezzaMinima
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub KeyPress_NumericTextBox(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' The sender is cast to ComboBoxEx, so this only works on that control type. Handled is
        ' set when the helper rejects the key for the current text and separator.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, CType(sender, DevComponents.DotNetBar.Controls.ComboBoxEx).Text, Trim(Strumenti.Programma.Sep_Dec))
    End Sub
    Private Sub initForm()
        On Error Resume Next
        ' Sets an initial picture. Load then replaces it through the reference handler.
        pctGraficaMuro.Image = My.Resources.Resources.GRONDA
        CtrFalda1.mostraNascondiSpessore(modoAggetto)
        PanelNome.Visible = modoAggetto
    End Sub
    Private Sub CtrFalda1_Load(sender As Object, e As EventArgs)

    End Sub

    Private Sub CtrFalda1_CambiatoRiferimento(sender As Object, e As EventArgs) Handles CtrFalda1.CambiatoRiferimento
        On Error Resume Next

        ' In the modoAggetto mode the picture is fixed. Otherwise the control's gronda flag picks
        ' between GRONDA and COLMO.
        If modoAggetto Then
            pctGraficaMuro.Image = My.Resources.Resources.ATTACCOALLAPARETE
        Else
            If CtrFalda1.gronda Then
                pctGraficaMuro.Image = My.Resources.Resources.GRONDA
            Else
                pctGraficaMuro.Image = My.Resources.Resources.COLMO
            End If
        End If
    End Sub
    Public Function GetParametri() As String
        Return CtrFalda1.GetParametri()
    End Function
    Public Sub SetParametri(ParametriCopertura As String, coordinateManuali As Boolean)
        ' The second argument is always True here. The coordinate flag is assigned afterwards, so
        ' the caller's value overrides anything set earlier in this method.
        CtrFalda1.SetParametri(ParametriCopertura, True)
        CtrFalda1.coordinateUtente = coordinateManuali
    End Sub
End Class
End Namespace
