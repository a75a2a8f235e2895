''' <summary>
''' Presents a try-or-buy offer for a module. The constructor styles three buttons and hides both
''' button tables. New_Load then picks module information from the offer based on whether a trial is
''' allowed and whether it is a subscription. It fills the title, benefits, price and license labels
''' and shows either the trial table or the purchase table. Button clicks are forwarded as
''' ProvaClick or AcquistaClick with the control as sender. New_Load must run after construction for
''' any button table to appear.
''' </summary>
Public Class ctrTryNBuyPre


    Public Sub New()

        Me.InitializeComponent()
        ' Init runs after InitializeComponent because it sets properties on the designer-created
        ' buttons.
        Init()
    End Sub

    Private Sub Init()
        ' Any failing assignment is skipped and the remaining setup still runs.
        On Error Resume Next

        'pulsante blu per acquisto 

        btnAcquistaScaduto.ButtonSize = New System.Drawing.Size(125, 45)
        btnAcquistaScaduto.ButtonText = "ACQUISTA"
        btnAcquistaScaduto.NoteVisible = False
        btnAcquistaScaduto.ButtonStyle = buttonTryNBuy.BTN_TryNBuy_STYLE.btnBlu_txtBianco
        tblBottoniAcquista.Visible = False


        'pulsante bianco per prova
        btnProva.ButtonSize = New System.Drawing.Size(193, 45)
        btnProva.ButtonText = "PROVA GRATUITA"
        btnProva.NoteVisible = True
        btnProva.NoteText = "durata 30 giorni"
        btnProva.ButtonStyle = buttonTryNBuy.BTN_TryNBuy_STYLE.btnBianco_txtVerde


        btnAcquista.ButtonSize = New System.Drawing.Size(193, 45)
        btnAcquista.ButtonText = "ACQUISTA SUBITO"
        btnAcquista.NoteVisible = True
        btnAcquista.NoteText = "Risparmi il 10%"
        btnAcquista.ButtonStyle = buttonTryNBuy.BTN_TryNBuy_STYLE.btnBlu_txtBianco
        tblBottoniProva.Visible = False
    End Sub

    Public Sub New_Load(ByVal offerta As TERMOLOG.Strumenti.TryNBuy.clTryNBuyOfferta, puòProvare As Boolean, sottoscritto As Boolean)
        On Error Resume Next
        Dim tipo As TERMOLOG.Strumenti.TryNBuy.Modulinformation.EModulType
        Dim Info As TERMOLOG.Strumenti.TryNBuy.Modulinformation
        ' With a trial allowed, the non-purchase entry is used, either Sottoscrizione or
        ' Permanente; otherwise the _acquisto entry is used, e.g. no trial and subscribed gives
        ' Sottoscrizione_acquisto.
        If puòProvare Then
            tipo = IIf(sottoscritto, TERMOLOG.Strumenti.TryNBuy.Modulinformation.EModulType.Sottoscrizione, TERMOLOG.Strumenti.TryNBuy.Modulinformation.EModulType.Permanente)
        Else
            tipo = IIf(sottoscritto, TERMOLOG.Strumenti.TryNBuy.Modulinformation.EModulType.Sottoscrizione_acquisto, TERMOLOG.Strumenti.TryNBuy.Modulinformation.EModulType.Permanente_acquisto)
        End If
        Info = offerta(tipo)
        lblTitolo.Text = ControlliStringhe.HTML_RimuoviTag(Info.Description)
        ' The benefits width passed on excludes the label's left padding.
        lblVantaggi.Text = separaVantaggiSuPiùLinee(Info.DescriptionPros, lblVantaggi.Width - (lblVantaggi.PaddingLeft))
        lblCosto.Text = ComponiOfferta(Info.Month, puòProvare, sottoscritto)

        lblLicenza.Text = "Licenza software " & Abilitazione.NUmeroSerieChiave()

        tblBottoniAcquista.Visible = Not puòProvare
        tblBottoniProva.Visible = puòProvare
        ' In trial mode the buy-now note takes its discount from the purchase entry, not the trial
        ' entry shown above; e.g. 10.4 rounds by CInt to 10, giving "Risparmi il 10%".
        If puòProvare Then
            tipo = IIf(sottoscritto, TERMOLOG.Strumenti.TryNBuy.Modulinformation.EModulType.Sottoscrizione_acquisto, TERMOLOG.Strumenti.TryNBuy.Modulinformation.EModulType.Permanente_acquisto)
            Info = offerta(tipo)
            btnAcquista.NoteText = String.Format("Risparmi il {0}%", CInt(Info.DiscountPercentage))
        End If


    End Sub

    ''' <summary>
    ''' Each non-empty line becomes a 20-wide bullet span followed by a text span 25 narrower than
    ''' maxWidth, e.g. maxWidth 300 gives 275.
    ''' </summary>
    Public Shared Function separaVantaggiSuPiùLinee(stringa As String, maxWidth As Integer) As String
        On Error Resume Next
        Dim i As Integer
        Dim myArrayLines() As String
        Dim maxWidtchToSpan As Integer = maxWidth - 25 'lo span è già a 20px
        ' CRLF text is split on CR alone, and the LF left at the start of each piece is removed by
        ' Trim.
        If stringa.Contains(vbCrLf) Then
            myArrayLines = stringa.Split(vbCr)
        Else
            If stringa.Contains(vbLf) Then
                myArrayLines = stringa.Split(vbLf)
            Else
                ReDim myArrayLines(0)
                myArrayLines(0) = stringa
            End If
        End If
        Dim sb As New System.Text.StringBuilder()
        For i = 0 To myArrayLines.Length - 1
            If myArrayLines(i) <> "" Then
                sb.Append("<span width ='20'>•</span>")
                sb.Append($"<span width ='{maxWidtchToSpan}'>" & myArrayLines(i).Trim & "</span>")
            End If

        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Builds the price text from the rounded monthly price, prefixed with the 30-day trial wording
    ''' or with "Tuo a".
    ''' </summary>
    Private Function ComponiOfferta(prezzo As Single, puòProvare As Boolean, sottoscritto As Boolean) As String
        Dim stringa As String
        stringa = ControlliStringhe.ArrotondaPrezzo(prezzo)
        stringa &= " €/mese + IVA"
        If puòProvare Then
            stringa = "30 giorni di prova gratuita poi " & stringa
        Else

            stringa = "Tuo a " & stringa
        End If

        Return stringa
    End Function
    Public Event ProvaClick As EventHandler
    Public Event AcquistaClick As EventHandler

    Private Sub btnProva_Click(sender As Object, e As EventArgs) Handles btnProva.ButtonClick
        RaiseEvent ProvaClick(Me, e)
    End Sub

    ''' <summary>
    ''' The buy-now and expired-purchase buttons both raise the same AcquistaClick.
    ''' </summary>
    Private Sub btnAcquista_Click(sender As Object, e As EventArgs) Handles btnAcquista.ButtonClick, btnAcquistaScaduto.ButtonClick
        RaiseEvent AcquistaClick(Me, e)
    End Sub
End Class
