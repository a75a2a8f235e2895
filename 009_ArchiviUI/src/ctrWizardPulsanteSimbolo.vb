''' <summary>
''' Shows either a DotNetBar SymbolBox glyph or a ButtonX holding a custom image, and exposes the
''' SymbolBox's appearance as its own properties. settaIconaPersonalizzata chooses which child is
''' visible, and clicks on either child raise this control's Click.
''' </summary>
Public Class ctrWizardPulsanteSimbolo


    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Symbol = "58836"
        ' Alpha 190 of 255 makes the glyph partly transparent black.
        SymbolColor = Color.FromArgb(190, 0, 0, 0)
        SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material

    End Sub

#Region "Proprieta Symbolbox"


    ''' <summary>
    ''' These properties store nothing themselves; every value lives in SymbolBox1.
    ''' </summary>
    Public Property Symbol As String
        Get
            Return SymbolBox1.Symbol()
        End Get
        Set(value As String)
            SymbolBox1.Symbol = Value
        End Set
    End Property

    Public Property SymbolColor As Color
        Get

            Return SymbolBox1.SymbolColor

        End Get
        Set(value As Color)

            SymbolBox1.SymbolColor = Value

        End Set
    End Property

    Public Property SymbolSet As DevComponents.DotNetBar.eSymbolSet
        Get
            Return SymbolBox1.SymbolSet
        End Get
        Set(value As DevComponents.DotNetBar.eSymbolSet)
            SymbolBox1.SymbolSet = Value
        End Set
    End Property

    Public Property SymbolSize As Single
        Get
            Return SymbolBox1.SymbolSize
        End Get
        Set(value As Single)
            SymbolBox1.SymbolSize = Value
        End Set
    End Property

    Public ReadOnly Property BackgroundStyle As DevComponents.DotNetBar.ElementStyle
        Get
            Return SymbolBox1.BackgroundStyle
        End Get


    End Property

#End Region

    Public Sub settaIconaPersonalizzata(ByVal icona As Image)

        ' Passing Nothing switches back to the symbol and clears the button image; any other image
        ' hides the symbol. Exactly one child is visible after each call.
        If IsNothing(icona) = True Then

            SymbolBox1.Visible = True
            ButtonX1.Visible = False
            ButtonX1.Image = Nothing

        Else

            ButtonX1.Visible = True
            SymbolBox1.Visible = False
            ButtonX1.Image = icona

        End If
    End Sub


    Private Sub ctrWizardPulsanteSimbolo_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged

        ' Re-applied whenever Enabled changes, in either direction.
        Call clWizardImpianti_Helper.sistemaColoriSymbolBox(SymbolBox1)

    End Sub

    Private Sub SymbolBox1_Click(sender As Object, e As EventArgs) Handles SymbolBox1.Click
        ' Subscribers to Click never need to know which child was pressed.
        Me.OnClick(New EventArgs)
    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        Me.OnClick(New EventArgs)
    End Sub

End Class
