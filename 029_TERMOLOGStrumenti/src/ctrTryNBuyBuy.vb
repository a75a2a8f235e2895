''' <summary>
''' Shows a purchase offer for a module and forwards the click of its single button to the host. The
''' constructor builds the designer controls, then styles the button. The host must then call
''' New_Load once, which fills the labels from the offer and picks the price line by the cached
''' subscription state. It also hands the customer's personal data to the embedded header control.
''' The host listens to AttivaClick to act on the purchase.
''' </summary>
Public Class ctrTryNBuyBuy




    Private Sub Init()
        On Error Resume Next
        With btnProva
            .ButtonSize = New Size(201, 45)
            .ButtonText = "CONTINUA"
            .NoteVisible = False
            .ButtonStyle = buttonTryNBuy.BTN_TryNBuy_STYLE.btnVerde_txtBianco
        End With

    End Sub


    ''' <summary>
    ''' The {0} placeholder stays in the text through line wrapping and is filled with the update
    ''' terms in New_Load.
    ''' </summary>
    Private Condizioni As String = "Il software si attiva immediatamente, completo di ogni funzione" & vbLf & "{0}"
    Public Sub New_Load(_modulo As String, _offerta As TryNBuy.clTryNBuyOfferta, _provaScaduta As Boolean)
        On Error Resume Next
        ' The designer text of lblTitolo is used as the format string, so only the first call
        ' finds its {0}, and each call appends " e risparmia" again.
        lblTitolo.Text = String.Format(lblTitolo.Text, _modulo.ToUpper)

        If _provaScaduta = False Then
            lblTitolo.Text += " e risparmia"
            lblCompraOggi.Text += " e risparmia"
        End If


        If AbilitazioneCache.Cache.SottoscrittoTermolog() = False Then
            ' Without a subscription, the monthly amount of the permanent purchase is shown as
            ' twelve instalments.
            With _offerta(TryNBuy.Modulinformation.EModulType.Permanente_acquisto)
                lblCosto.Text = "12 rate da {0} €/mese + IVA"
                lblCosto.Text = String.Format(lblCosto.Text, ControlliStringhe.ArrotondaPrezzo(CSng(.Month)))
            End With
        Else
            With _offerta(TryNBuy.Modulinformation.EModulType.Sottoscrizione_acquisto)
                lblCosto.Text = "Tuo a {0} €/mese + IVA"
                lblCosto.Text = String.Format(lblCosto.Text, ControlliStringhe.ArrotondaPrezzo(CSng(.Month)))
            End With
        End If

        ' Wraps the conditions to the label's usable width, the width minus the left padding.
        Dim safeCondizioni As String = ctrTryNBuyPre.separaVantaggiSuPiùLinee(Condizioni, lblScadenza.Width - lblScadenza.PaddingLeft)

        If AbilitazioneCache.Cache.SottoscrittoTermolog() = True Then
            lblUnicaSol.Visible = True
            lblScadenza.Text = String.Format(safeCondizioni, "Aggiornamenti inclusi per il periodo della sottoscrizione")
        Else
            With _offerta(TryNBuy.Modulinformation.EModulType.Abbonamento)
                lblUnicaSol.Visible = False
                lblScadenza.Text = String.Format(safeCondizioni, String.Format("Aggiornamenti gratis per 12 mesi, poi proseguono al canone aggiuntivo di {0} €/ anno + IVA", ControlliStringhe.ArrotondaPrezzo(CSng(.Price))))
            End With
        End If

        ctrIntestatario.New_Load(_offerta.CustomerInformation.PersonalData)

    End Sub

    Public Event AttivaClick As EventHandler

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Init()

    End Sub

    Private Sub btnProva_Click(sender As Object, e As EventArgs) Handles btnProva.ButtonClick
        ' Raised with Me as sender, so listeners receive this control rather than the inner
        ' button.
        RaiseEvent AttivaClick(Me, e)
    End Sub
End Class
