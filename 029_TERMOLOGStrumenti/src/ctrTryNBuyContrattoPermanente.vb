' A plan-choice panel: New_Load reads `acquistato` to pick trial or already-bought mode, shows
' either the trial conditions or the yearly renewal label, and fills the instalment and
' single-payment labels from the matching entry of the offer. The module and a trigger string go
' to chkContratto, and the CONTINUA button raises AttivaClick only when
' chkContratto.ControllaCheck returns True. Rateizza and the two dates expose the user's choices.
Imports TERMOLOG.Strumenti.TryNBuy
Imports TERMOLOG.Strumenti.TryNBuy.Modulinformation

Public Class ctrTryNBuyContrattoPermanente

    Private Condizioni As String = "Per tutta la durata della prova non verrà addebitato nessun importo.<br/>" &
                                   "La fatturazione avviene automaticamente al termine della versione gratuita. " &
                                   "Annulla via PEC entro il {0} per evitare costi."
    Private Rate As String = "Paga in 12 rate senza interessi da {0} €/mese + IVA,<br/>" &
                             "spese di gestione incluse. Fatturazione unica."
    ''' <summary>
    ''' {1} sits right after "paga" with no space, so callers pass either String.Empty or text
    ''' starting with a space, e.g. " subito" gives "paga subito € ...".
    ''' </summary>
    Private Unico As String = "Risparmia e paga{1} € {0} + IVA in un’unica soluzione.<br/>" &
                             "Fatturazione unica."
    Private Abbonamento As String = "Aggiornamenti gratis per 12 mesi, " &
                                     "poi proseguono al<br/>canone aggiuntivo di € {0}/anno + IVA."
    Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Eseguire le eventuali operazioni aggiuntive di inizializzazione dopo la chiamata a InitializeComponent().
        Init()

    End Sub
    ''' <summary>
    ''' Auto-property whose backing field _Prova is set by New_Load; it stays False until New_Load
    ''' runs.
    ''' </summary>
    Public ReadOnly Property Prova As Boolean
    Public ReadOnly Property Rateizza As Boolean
        Get
            Return chkRate.Checked
        End Get
    End Property
    Public ReadOnly Property DataCheckCondizioni As Date
        Get
            Return chkContratto.DataCheckCondizioni
        End Get
    End Property
    Public ReadOnly Property DataCheckContratto As Date
        Get
            Return chkContratto.DataCheckContratto
        End Get
    End Property
    Private Sub Init()

        ' Any failing statement below is skipped and execution continues with the next one.
        On Error Resume Next

        btnProva.ButtonSize = New Size(201, 45)
        btnProva.ButtonText = "CONTINUA"
        btnProva.NoteVisible = False
        btnProva.ButtonStyle = buttonTryNBuy.BTN_TryNBuy_STYLE.btnVerde_txtBianco
        chkRate.Checked = True

        'allineo spazi controlli
        lblCondizioni.PaddingLeft = chkRate.Left
        ' The subscription label starts at the checkbox's right edge, while the conditions label
        ' starts at its left edge.
        lblAbbonamento.PaddingLeft = chkRate.Right

        Exit Sub

    End Sub
    Public Sub New_Load(_modulo As Abilitazione.E_BUNDLE,
                        _offerta As clTryNBuyOfferta,
                        acquistato As Boolean,
                        _provaScaduta As Boolean)

        On Error Resume Next

        ' Exactly one of the conditions and subscription labels is visible: conditions in trial,
        ' subscription after purchase.
        _Prova = Not acquistato
        lblCondizioni.Visible = Prova
        lblAbbonamento.Visible = Not Prova

        'valorizzo etichetta testuale sui prezzi
        If Prova Then
            lblTitolo.Text = "SCEGLI ORA IL TUO PIANO"
            With _offerta(Modulinformation.EModulType.Permanente)
                ' The cancellation deadline is 30 days from the moment of loading, not from the
                ' trial start.
                lblCondizioni.Text = String.Format(Condizioni, Now.AddDays(30).ToShortDateString)
                lblRate.Text = String.Format(Rate, .Month.ArrotondaPrezzo)
                lblUnico.Text = String.Format(Unico, .Price.ArrotondaPrezzo, String.Empty)
            End With
        Else
            lblTitolo.Text = "SCEGLI IL TUO PIANO DI PAGAMENTO"
            ' The purchase case reads prices from the Permanente_acquisto entry instead of
            ' Permanente.
            With _offerta(Modulinformation.EModulType.Permanente_acquisto)
                lblRate.Text = String.Format(Rate, .Month.ArrotondaPrezzo)
                lblUnico.Text = String.Format(Unico, .Price.ArrotondaPrezzo, " subito")
            End With
            With _offerta(Modulinformation.EModulType.Abbonamento)
                lblAbbonamento.Text = String.Format(Abbonamento, .Price.ArrotondaPrezzo)
            End With
        End If

        ' For example, acquistato = True gives "TRNBY trial 3 buy", otherwise "TRNBY trial 3
        ' permanente".
        Dim trigger As String = "TRNBY trial 3 " & IIf(acquistato, "buy", "permanente")
        chkContratto.New_Load(_modulo, trigger, acquistato)

    End Sub
    Public Event AttivaClick As EventHandler

    Private Sub btnProva_Click(sender As Object, e As EventArgs) Handles btnProva.ButtonClick

        If chkContratto.ControllaCheck() Then
            RaiseEvent AttivaClick(Me, e)
        End If

    End Sub

End Class
