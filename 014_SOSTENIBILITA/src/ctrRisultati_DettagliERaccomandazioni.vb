''' <summary>
''' A user control with two buttons, one for practical recommendations and one for calculation
''' details, whose clicks are passed to the host as the Raccomandazioni and Dettagli events with the
''' control itself as sender. The Raccomandazione and Dettaglio properties show or hide each button
''' through its Visible flag. The constructor builds the designer components before initForm adds
''' tooltips, so the buttons exist by then.
''' </summary>
Public Class ctrRisultati_DettagliERaccomandazioni
    '----------------------------------------------------
#Region "EVENTI"
    '----------------------------------------------------
    Public Event Dettagli(ByVal sender As Object, ByVal e As EventArgs)
    Public Event Raccomandazioni(ByVal sender As Object, ByVal e As EventArgs)
#End Region

    '----------------------------------------------------
#Region "GESTIONE"
    '----------------------------------------------------
    Public Sub New()
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        '----------------------------------Inizializzazione form
        initForm()
    End Sub
    ''' <summary>
    ''' Keeps no state of its own: it reads and writes btnRaccomanda.Visible, so a hidden button
    ''' cannot be clicked and cannot raise Raccomandazioni.
    ''' </summary>
    Public Property Raccomandazione As Boolean
        Get
            Return btnRaccomanda.Visible
        End Get
        Set(ByVal value As Boolean)
            btnRaccomanda.Visible = value
        End Set
    End Property
    Public Property Dettaglio As Boolean
        Get
            Return btnDettagli.Visible
        End Get
        Set(ByVal value As Boolean)
            btnDettagli.Visible = value
        End Set
    End Property
#End Region

    '----------------------------------------------------
#Region "METODI"
    '----------------------------------------------------
    Private Sub initForm()
        ' If a tooltip cannot be created, the error is skipped and the control still loads.
        On Error Resume Next

        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnRaccomanda, "RACCOMANDAZIONI PRATICHE", "Visualizza le raccomandazioni pratiche", Nothing)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(btnDettagli, "DETTAGLI", "Mostra/nasconde i dettagli del calcolo", Nothing)
    End Sub

#End Region

    '----------------------------------------------------
#Region "CONTROLLI"
    '----------------------------------------------------
    Private Sub btnRaccomanda_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRaccomanda.Click
        RaiseEvent Raccomandazioni(Me, New EventArgs)
    End Sub
    Private Sub btnDettagli_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDettagli.Click
        RaiseEvent Dettagli(Me, New EventArgs)
    End Sub
    ''' <summary>
    ''' Shared by both buttons; sender is late-bound, so SymbolColor is looked up at run time, and
    ''' any error is ignored.
    ''' </summary>
    Private Sub btnRaccomanda_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles btnRaccomanda.MouseEnter, btnDettagli.MouseEnter
        On Error Resume Next
        sender.SymbolColor = Color.FromArgb(57, 57, 57)
    End Sub
    ''' <summary>
    ''' Puts back the gray symbol after the dark hover color set on enter.
    ''' </summary>
    Private Sub btnRaccomanda_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles btnRaccomanda.MouseLeave, btnDettagli.MouseLeave
        On Error Resume Next
        sender.SymbolColor = Color.Gray
    End Sub
#End Region

End Class
