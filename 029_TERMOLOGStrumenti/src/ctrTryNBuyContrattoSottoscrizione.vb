''' <summary>
''' Shows the conditions for either a free trial or an immediate purchase of a module, and lets the
''' user continue only after the contract control is confirmed. The constructor builds the designer
''' layout, then Init styles the continue button. Callers must then call New_Load, which sets Prova,
''' fills the title and conditions from one of two format strings and the matching offer entry, and
''' hands the module and a contract text to chkContratto. Clicking the button raises AttivaClick
''' only when chkContratto.ControllaCheck returns True; the two check dates are read straight from
''' chkContratto.
''' </summary>
Public Class ctrTryNBuyContrattoSottoscrizione
    ''' <summary>
    ''' Trial terms: {0} gets the date 30 days after New_Load runs, and {1} gets the Sottoscrizione
    ''' offer price.
    ''' </summary>
    Private CondizioniProva As String = "Per tutta la durata della prova non verrà addebitato nessun importo." & _
                                                            ControlliStringhe.HTML_BreakLine & _
                                                            "La fatturazione inizia automaticamente al termine della versione gratuita. L'importo complessivo che pagherai è di € {1} + IVA ed è calcolato in base al numero di mesi che mancheranno alla scadenza annuale del tuo contratto dopo 30 giorni di prova." & _
                                                            ControlliStringhe.HTML_BreakLine & _
                                                            "Dal prossimo rinnovo il canone complessivo della tua licenza includerà anche il canone annuale del nuovo modulo, salvo disdetta." & _
                                                            ControlliStringhe.HTML_BreakLine & _
                                                            "La fatturazione e il pagamento sono in un'unica soluzione, gli aggiornamenti sono inclusi." & _
                                                            ControlliStringhe.HTML_BreakLine & _
                                                            "Annulla via PEC entro il {0} per evitare costi." '1 data, 2 prezzo
    ''' <summary>
    ''' Purchase terms: {0} gets the Sottoscrizione_acquisto monthly amount (Month) and {1} gets its
    ''' order total (Price).
    ''' </summary>
    Private CondizioniAcquisto As String = "L'importo complessivo dell'ordine è calcolato in base al numero di mesi che mancano alla scadenza del tuo rinnovo annuale." & _
                                            ControlliStringhe.HTML_BreakLine & _
                                            "Dal prossimo rinnovo il canone complessivo includerà anche il canone annuale del nuovo modulo, salvo disdetta." & _
                                            ControlliStringhe.HTML_BreakLine & _
                                            "Il pagamento e la fatturazione sono in unica soluzione, gli aggiornamenti sono inclusi." & _
                                            ControlliStringhe.HTML_BreakLine & _
                                            "Canone € {0}/mese + IVA." & _
                                            ControlliStringhe.HTML_BreakLine & _
                                            "Ordine € {1} + IVA."
    ''' <summary>
    ''' Set only inside New_Load, through the backing field, so it stays False until New_Load has
    ''' been called.
    ''' </summary>
    Public ReadOnly Property Prova As Boolean
    Public ReadOnly Property DataCheckCondizioni As Date
        Get
            Return Me.chkContratto.DataCheckCondizioni
        End Get
    End Property
    Public ReadOnly Property DataCheckContratto As Date
        Get
            Return Me.chkContratto.DataCheckContratto
        End Get
    End Property
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali funzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Init()
    End Sub
    Private Sub Init()
        ' With On Error Resume Next, a failing button setting is skipped and the remaining
        ' settings are still applied.
        On Error Resume Next

        Me.btnProva.ButtonSize = New Size(201, 45)
        Me.btnProva.ButtonText = "CONTINUA"
        Me.btnProva.NoteVisible = False
        Me.btnProva.ButtonStyle = buttonTryNBuy.BTN_TryNBuy_STYLE.btnVerde_txtBianco
    End Sub
    Public Sub New_Load(ByVal _modulo As Abilitazione.E_BUNDLE, _offerta As TERMOLOG.Strumenti.TryNBuy.clTryNBuyOfferta, ByVal acquistato As Boolean, ByVal _provaScaduta As Boolean)
        On Error Resume Next

        ' Trial mode is just the opposite of acquistato; _provaScaduta does not affect it.
        Me._Prova = Not acquistato

        If Me.Prova Then
            Me.lblTitolo.Text = "Condizioni della attivazione di prova gratuita"


            ' Each branch reads a different offer entry, so the offer must hold the entry for the
            ' mode in use.
            Dim _modulo_S As TERMOLOG.Strumenti.TryNBuy.Modulinformation = _offerta.Item(TERMOLOG.Strumenti.TryNBuy.Modulinformation.EModulType.Sottoscrizione)
            ' The trial end date uses the current culture's short date format.
            Me.lblCondizioni.Text = String.Format(Me.CondizioniProva, Now.AddDays(30).ToShortDateString(), ControlliStringhe.ArrotondaPrezzo(CSng(_modulo_S.Price)))
        Else
            Me.lblTitolo.Text = "ACQUISTA SUBITO E RISPARMIA"
            ' In purchase mode an expired trial drops the "save money" wording; in trial mode the
            ' flag is ignored.
            If _provaScaduta Then Me.lblTitolo.Text = "ACQUISTA SUBITO"

            Dim _modulo_Sa As TERMOLOG.Strumenti.TryNBuy.Modulinformation = _offerta.Item(TERMOLOG.Strumenti.TryNBuy.Modulinformation.EModulType.Sottoscrizione_acquisto)
            Me.lblCondizioni.Text = String.Format(Me.CondizioniAcquisto, ControlliStringhe.ArrotondaPrezzo(CSng(_modulo_Sa.Month)), ControlliStringhe.ArrotondaPrezzo(CSng(_modulo_Sa.Price)))
        End If

        ' For example, acquistato=False gives "TRNBY trial 3 sottoscrittore" and acquistato=True
        ' gives "TRNBY trial 3 buy".
        Dim _testoContratto As String = "TRNBY trial 3 " & IIf(acquistato, "buy", "sottoscrittore")
        Me.chkContratto.New_Load(_modulo, _testoContratto, acquistato)

    End Sub
    Public Event AttivaClick As EventHandler
    Private Sub btnProva_Click(ByVal sender As Object, e As System.EventArgs) Handles btnProva.ButtonClick
        ' If the check fails, nothing is raised and the control stays as it is.
        If Me.chkContratto.ControllaCheck Then
            RaiseEvent AttivaClick(Me, e)
        End If


    End Sub
End Class
