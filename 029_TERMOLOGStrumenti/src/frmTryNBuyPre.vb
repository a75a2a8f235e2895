' A borderless dialog that walks the user through trying or buying a module, driven by server
' calls through TryNBuy.apiClientTryNBuy. The constructor starts two asynchronous checks together,
' one fetching the offer and one asking whether a trial is still available, and the first step
' appears only once both have succeeded. Each later step hosts a user control that is created on
' first use, docked into PanelControlli and brought to the front; that control's events advance
' StepTryNBuy through trial or purchase, contract, payment and completion. Acceptance dates and
' the installment choice are kept in fields along the way and sent together in AttivaModulo. The
' dialog ends with OK after the thank-you step or when the module is already active, and with
' Cancel on close or on a failed check.
Imports Microsoft.VisualBasic
Imports RensaTra.Controlli
Imports System.Drawing.Drawing2D


Public Class frmTryNBuyPre

    ''' <summary>
    ''' Statistics are sent only when Programma.isLogicalInterno(False) returns False; being an
    ''' auto-property initializer, it is evaluated once when the form is constructed.
    ''' </summary>
    Private ReadOnly Property Logga As Boolean = Not Programma.isLogicalInterno(False)

    ''' <summary>
    ''' btnClose_Click reads the current step to choose which statistic to log, and at Completato it
    ''' treats closing as confirming.
    ''' </summary>
    Private Enum STEP_TRYNBUY
        Caricamento
        Pre
        ProvaAbbonati
        ProvaSottoscritti
        Acquista
        AcquistaScaduto
        Contratto
        DatiPagamento
        Completato
    End Enum

    Private API_Client As TryNBuy.apiClientTryNBuy
    Private pacchetto As String
    Private modulo As Abilitazione.E_BUNDLE
    Private offerta As TryNBuy.clTryNBuyOfferta
    ''' <summary>
    ''' Set by GetPuoProvare; False makes Acquista use AcquistaScaduto and is passed on as "Not
    ''' puòProvare" to the purchase and contract controls.
    ''' </summary>
    Private puòProvare As Boolean = True
    ''' <summary>
    ''' Taken from the permanent contract control only; AttivaModulo ignores it for subscribers and
    ''' sends False.
    ''' </summary>
    Private rateizza As Boolean = False
    ''' <summary>
    ''' These three dates default to the form's creation time and are overwritten by the contract
    ''' controls and the Attiva clicks before AttivaModulo sends them.
    ''' </summary>
    Private dataCondizioni As Date = Now
    Private dataContratto As Date = Now
    Private dataTitolarita As Date = Now

    Private ReadOnly Property ModuloString As String
        Get
            Return Abilitazione.E_BUNDLE_ToString(modulo)
        End Get
    End Property

    ''' <summary>
    ''' ok1 is set when the offer loads and ok2 when the trial check succeeds; CaricaPre waits for
    ''' both, so whichever check finishes second shows the first step, in either order.
    ''' </summary>
    Private ok1 As Boolean
    Private ok2 As Boolean
    Private StepTryNBuy As STEP_TRYNBUY

    Private WithEvents ctrPre As ctrTryNBuyPre
    Private WithEvents ctrProvaAbbonati As ctrTryNBuyProvaPermanente
    Private WithEvents ctrProvaSottoscritti As ctrTryNBuyProvaSottoscrizione
    Private WithEvents ctrAcquista As ctrTryNBuyBuy
    Private WithEvents ctrContrattoAbbonati As ctrTryNBuyContrattoPermanente
    Private WithEvents ctrContrattoSottoscritti As ctrTryNBuyContrattoSottoscrizione
    Private WithEvents ctrPagamento As ctrTryNBuyPagamento
    Private WithEvents ctrGrazie As ctrTryNBuyGrazie


    Public MoveForm As Boolean
    Public MoveForm_MousePosition As Point

    Private penBorder As New Pen(Color.FromArgb(150, 150, 150))


    ''' <summary>
    ''' Carica starts both server checks here, so the requests are already under way when the caller
    ''' shows the dialog.
    ''' </summary>
    Public Sub New(cosa As Abilitazione.E_BUNDLE)

        Me.InitializeComponent()


        Me.API_Client = New TryNBuy.apiClientTryNBuy
        Me.pacchetto = "TERMOLOG"

        Me.modulo = cosa
        Me.lblModulo.Text = Me.ModuloString.ToUpper

        Me.Carica()

    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        ' Caricamento and Pre both fall into Case Else and log the same label; at Completato
        ' nothing is logged and the dialog ends with OK through the thank-you handler instead of
        ' Cancel.
        On Error Resume Next
        Select Case StepTryNBuy
            Case STEP_TRYNBUY.Completato
                ctrGrazie_ButtonClick(sender, e)
                Exit Sub
            Case STEP_TRYNBUY.DatiPagamento
                Stat_Funzione("TRNBY close pagamento")
            Case STEP_TRYNBUY.Contratto
                Stat_Funzione("TRNBY close contratto")
            Case STEP_TRYNBUY.ProvaAbbonati
                Stat_Funzione("TRNBY close 2 permanente")
            Case STEP_TRYNBUY.ProvaSottoscritti
                Stat_Funzione("TRNBY close 2 sottoscrittore")
            Case STEP_TRYNBUY.Acquista, STEP_TRYNBUY.AcquistaScaduto
                Stat_Funzione("TRNBY close 2 buy")
            Case Else
                Stat_Funzione("TRNBY close 1")
        End Select

        Me.PerformAnnulla()
    End Sub

#Region "Move form"

    'MOVE FORM
    Public Sub MoveForm_MouseDown(sender As Object, e As MouseEventArgs) Handles MyBase.MouseDown, PanelTop.MouseDown, lblModulo.MouseDown
        ' Dragging works from the form background, the top panel and the module label.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.MoveForm = True
            Me.Cursor = Cursors.NoMove2D
            Me.MoveForm_MousePosition = e.Location

        End If
    End Sub
    Public Sub MoveForm_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove, PanelTop.MouseMove, lblModulo.MouseMove
        If Me.MoveForm Then
            ' The form moves by the cursor's offset from where the drag began; since the form
            ' follows the cursor, that offset stays valid. Example: pressed at (10,5), cursor now
            ' at (14,7), so the form moves by (4,2).
            Me.Location = Me.Location + (e.Location - Me.MoveForm_MousePosition)
        End If
    End Sub
    Public Sub MoveForm_MouseUp(sender As Object, e As MouseEventArgs) Handles MyBase.MouseUp, PanelTop.MouseUp, lblModulo.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Me.MoveForm = False
            Me.Cursor = Cursors.Default
        End If
    End Sub
#End Region

    Private Sub frmTryNBuyPre_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint
        ' Draws a one-pixel gray border; the -1 keeps the right and bottom edges inside the client
        ' area.
        e.Graphics.DrawRectangle(penBorder, 0, 0, Me.Width - 1, Me.Height - 1)
    End Sub

    Private Sub PerformOK()
        On Error Resume Next
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub PerformAnnulla()
        On Error Resume Next
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Carica()
        On Error Resume Next
        StepTryNBuy = STEP_TRYNBUY.Caricamento

        Me.PanelTop.Visible = False
        Me.PanelControlli.Visible = False
        Me.lblMessaggi.Visible = True

        ' Neither task is awaited: both checks run concurrently, and each one either feeds
        ' CaricaPre through its ok flag or shows a message and cancels the dialog by itself.
        Dim a = Me.GetOfferta() 'distinguere tra sottoscrittori e non
        Dim b = Me.GetPuoProvare()
    End Sub

    Private Sub MostraControlli()
        On Error Resume Next
        Me.PanelTop.Visible = True
        Me.PanelControlli.Visible = True
        Me.PanelControlli.BringToFront()

        Me.lblMessaggi.Visible = False
    End Sub

    ''' <summary>
    ''' Prefers the first payment method saved on the offer's customer, otherwise the IBAN typed in
    ''' the payment control tagged with the customer code; with no offer, or no saved method and the
    ''' payment step never shown, the result stays Nothing.
    ''' </summary>
    Private Function GetPayment() As TryNBuy.Paymentmethod
        On Error Resume Next
        If Me.offerta IsNot Nothing Then
            If Me.offerta.CustomerInformation.HasPaymentMethods Then
                GetPayment = Me.offerta.CustomerInformation.PaymentMethods(0)
            ElseIf Me.ctrPagamento IsNot Nothing Then
                GetPayment = Me.ctrPagamento.CustomIBAN
                GetPayment.CustomerId = Abilitazione.CodiceClienteStrong()
            End If
        End If
    End Function

    Private Sub MostraMessaggio(msg As String)
        ' TopMost is lowered so the modal box, itself TopMost, can sit above this form, and it is
        ' restored after the box closes.
        Me.TopMost = False
        Using frm As New RensaTra.Controlli.LogicalMsgBox(msg, MsgBoxStyle.OkOnly)
            frm.TopMost = True
            frm.SoloOk()
            frm.ShowDialog(Me)
        End Using
        Me.TopMost = True
    End Sub

    Private Sub Stat_Funzione(funzione As String)
        On Error Resume Next
        If Not Logga Then Exit Sub

        Statistica.Stat_Funzione(Statistica.fromModuloToModuloStat(Me.modulo), Abilitazione.EmailCliente, Abilitazione.CodiceClienteStrong(), funzione)
    End Sub

    ''' <summary>
    ''' Called by both GetOfferta and GetPuoProvare; the first caller returns here early, and only
    ''' the second one builds the step.
    ''' </summary>
    Private Sub CaricaPre()
        If Not Me.ok1 Then Exit Sub
        If Not Me.ok2 Then Exit Sub

        Me.StepTryNBuy = STEP_TRYNBUY.Pre
        Me.lblModulo.Text = Me.ModuloString.ToUpper

        If Me.ctrPre Is Nothing Then
            Me.ctrPre = New ctrTryNBuyPre
            Me.ctrPre.Dock = DockStyle.Fill
            Me.PanelControlli.Controls.Add(Me.ctrPre)
        End If
        Me.MostraControlli()
        Me.ctrPre.BringToFront()
        ' The Pre control also receives whether a trial is possible and the cached subscription
        ' flag.
        Me.ctrPre.New_Load(Me.offerta, Me.puòProvare, AbilitazioneCache.Cache.SottoscrittoTermolog)
    End Sub

    Private Sub btnProva_Click(sender As Object, e As EventArgs) Handles ctrPre.ProvaClick
        On Error Resume Next
        ' Subscribers go to the subscription trial and everyone else to the permanent trial;
        ' ctrAcquista_AttivaClick branches on the same flag.
        If AbilitazioneCache.Cache.SottoscrittoTermolog Then
            Me.ProvaSottoscritti()
        Else
            Me.ProvaAbbonati()
        End If
    End Sub

    Private Sub btnAcquista_Click(sender As Object, e As EventArgs) Handles ctrPre.AcquistaClick
        On Error Resume Next
        Me.Acquista()
    End Sub

#Region "Prova"
    Private Sub ProvaAbbonati()
        Me.StepTryNBuy = STEP_TRYNBUY.ProvaAbbonati

        ' Step controls are created once and reused if the user comes back; New_Load refreshes
        ' their contents on every visit.
        If Me.ctrProvaAbbonati Is Nothing Then
            Me.ctrProvaAbbonati = New ctrTryNBuyProvaPermanente
            Me.ctrProvaAbbonati.Dock = DockStyle.Fill
            Me.PanelControlli.Controls.Add(Me.ctrProvaAbbonati)
        End If
        Me.MostraControlli()
        Me.ctrProvaAbbonati.BringToFront()
        Me.ctrProvaAbbonati.New_Load(Me.ModuloString, Me.offerta)
    End Sub
    Private Sub ProvaSottoscritti()
        Me.StepTryNBuy = STEP_TRYNBUY.ProvaSottoscritti

        If Me.ctrProvaSottoscritti Is Nothing Then
            Me.ctrProvaSottoscritti = New ctrTryNBuyProvaSottoscrizione
            Me.ctrProvaSottoscritti.Dock = DockStyle.Fill
            Me.PanelControlli.Controls.Add(Me.ctrProvaSottoscritti)
        End If
        Me.MostraControlli()
        Me.ctrProvaSottoscritti.BringToFront()
        Me.ctrProvaSottoscritti.New_Load(Me.ModuloString, Me.offerta)
    End Sub

    Private Sub ctrProvaAbbonati_AttivaClick(sender As Object, e As EventArgs) Handles ctrProvaAbbonati.AttivaClick
        ' The ownership confirmation is timestamped at the click and is later sent as
        ' ConfirmationOwnership.
        Me.dataTitolarita = Now
        Me.MostraDatiContrattoAbbonati(False)
    End Sub
    Private Sub ctrProvaSottoscritti_AttivaClick(sender As Object, e As EventArgs) Handles ctrProvaSottoscritti.AttivaClick
        Me.dataTitolarita = Now
        Me.MostraDatiContrattoSottoscritti(False)
    End Sub
#End Region

#Region "Acquista"

    Private Sub Acquista()
        ' The step value only affects which statistic a close logs; the purchase control itself
        ' learns about the expired trial through Not puòProvare.
        If Me.puòProvare Then
            Me.StepTryNBuy = STEP_TRYNBUY.Acquista
        Else
            Me.StepTryNBuy = STEP_TRYNBUY.AcquistaScaduto
        End If

        If Me.ctrAcquista Is Nothing Then
            Me.ctrAcquista = New ctrTryNBuyBuy
            Me.ctrAcquista.Dock = DockStyle.Fill
            Me.PanelControlli.Controls.Add(Me.ctrAcquista)
        End If
        Me.MostraControlli()
        Me.ctrAcquista.BringToFront()
        Me.ctrAcquista.New_Load(Me.ModuloString, Me.offerta, Not Me.puòProvare)
    End Sub
    Private Sub ctrAcquista_AttivaClick(sender As Object, e As EventArgs) Handles ctrAcquista.AttivaClick
        Me.dataTitolarita = Now
        If AbilitazioneCache.Cache.SottoscrittoTermolog Then
            Me.MostraDatiContrattoSottoscritti(True)
        Else
            Me.MostraDatiContrattoAbbonati(True)
        End If
    End Sub


    ''' <summary>
    ''' acquista tells the contract control whether this is a purchase; its Prova property decides
    ''' what the payment step is told.
    ''' </summary>
    Private Sub MostraDatiContrattoAbbonati(acquista As Boolean)
        On Error Resume Next
        Me.StepTryNBuy = STEP_TRYNBUY.Contratto

        If Me.ctrContrattoAbbonati Is Nothing Then
            Me.ctrContrattoAbbonati = New ctrTryNBuyContrattoPermanente
            Me.ctrContrattoAbbonati.Dock = DockStyle.Fill
            Me.PanelControlli.Controls.Add(Me.ctrContrattoAbbonati)
        End If
        Me.MostraControlli()
        Me.ctrContrattoAbbonati.BringToFront()
        Me.ctrContrattoAbbonati.New_Load(Me.modulo, Me.offerta, acquista, Not puòProvare)
    End Sub
    Private Sub MostraDatiContrattoSottoscritti(acquista As Boolean)
        On Error Resume Next
        Me.StepTryNBuy = STEP_TRYNBUY.Contratto

        If Me.ctrContrattoSottoscritti Is Nothing Then
            Me.ctrContrattoSottoscritti = New ctrTryNBuyContrattoSottoscrizione
            Me.ctrContrattoSottoscritti.Dock = DockStyle.Fill
            Me.PanelControlli.Controls.Add(Me.ctrContrattoSottoscritti)
        End If
        Me.MostraControlli()
        Me.ctrContrattoSottoscritti.BringToFront()
        Me.ctrContrattoSottoscritti.New_Load(Me.modulo, Me.offerta, acquista, Not puòProvare)
    End Sub
    Private Sub ctrContrattoSottoscritti_AttivaClick(sender As Object, e As EventArgs) Handles ctrContrattoSottoscritti.AttivaClick
        ' The contract control supplies the checkbox timestamps, replacing the defaults taken at
        ' form creation.
        Me.dataCondizioni = Me.ctrContrattoSottoscritti.DataCheckCondizioni
        Me.dataContratto = Me.ctrContrattoSottoscritti.DataCheckContratto
        ' Purchase versus trial for the payment step comes from the control's Prova flag, not from
        ' the acquista value passed in.
        Me.MostraDatiPagamento(Not Me.ctrContrattoSottoscritti.Prova)
    End Sub
    Private Sub ctrContrattoAbbonati_AttivaClick(sender As Object, e As EventArgs) Handles ctrContrattoAbbonati.AttivaClick
        Me.rateizza = Me.ctrContrattoAbbonati.Rateizza
        Me.dataCondizioni = Me.ctrContrattoAbbonati.DataCheckCondizioni
        Me.dataContratto = Me.ctrContrattoAbbonati.DataCheckContratto
        Me.MostraDatiPagamento(Not Me.ctrContrattoAbbonati.Prova)
    End Sub

    ''' <summary>
    ''' acquista is forwarded to the payment control, which reports back through its own Prova flag.
    ''' </summary>
    Private Sub MostraDatiPagamento(acquista As Boolean)
        On Error Resume Next
        Me.StepTryNBuy = STEP_TRYNBUY.DatiPagamento

        If Me.ctrPagamento Is Nothing Then
            Me.ctrPagamento = New ctrTryNBuyPagamento
            Me.ctrPagamento.Dock = DockStyle.Fill
            Me.PanelControlli.Controls.Add(Me.ctrPagamento)
        End If
        Me.MostraControlli()
        Me.ctrPagamento.BringToFront()
        Me.ctrPagamento.New_Load(Me.offerta, acquista)

    End Sub
    Private Sub ctrPagamento_AttivaClick(sender As Object, e As EventArgs) Handles ctrPagamento.AttivaClick
        ' The payment control's Prova flag again decides purchase versus trial; the task is not
        ' awaited, so the handler returns while the request runs.
        Dim a = Me.AttivaModulo(Not Me.ctrPagamento.Prova)
    End Sub

    Private Sub Ringrazia(acquista As Boolean)
        On Error Resume Next
        ' Reaching Completato changes the close button to end with OK.
        Me.StepTryNBuy = STEP_TRYNBUY.Completato

        If Me.ctrGrazie Is Nothing Then
            Me.ctrGrazie = New ctrTryNBuyGrazie
            Me.ctrGrazie.Dock = DockStyle.Fill
            Me.PanelControlli.Controls.Add(Me.ctrGrazie)
        End If
        Me.MostraControlli()
        Me.ctrGrazie.BringToFront()
        Me.ctrGrazie.New_Load(acquista)

    End Sub
    Private Sub ctrGrazie_ButtonClick(sender As Object, e As EventArgs) Handles ctrGrazie.ButtonClick
        Me.PerformOK()
    End Sub

#End Region

    ''' <summary>
    ''' On success stores the offer, sets ok1 and tries CaricaPre. A Nothing result, an error flag
    ''' or an exception shows a message and cancels; the update message appears only when an error
    ''' offer has VersioneNonAbilitata set.
    ''' </summary>
    Private Async Function GetOfferta() As Task
        Dim prorogato As Boolean = False
        Try
            Me.offerta = Await Me.API_Client.GetOffertaModulo(Me.modulo)
            If Me.offerta IsNot Nothing Then
                If Me.offerta.hasError Then
                    prorogato = Me.offerta.VersioneNonAbilitata
                Else
                    Me.ok1 = True
                    Me.CaricaPre()
                    Exit Function
                End If
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
        If prorogato Then
            Me.MostraMessaggio("Attenzione! C'è una nuova versione di TERMOLOG." & vbCrLf & "Aggiorna il tuo software per attivare le nuove funzioni.")
        Else
            Me.MostraMessaggio("Sto riscontrando difficoltà a raggiungere fornitore.example. Ti consigliamo di attendere un po' e riprovare più tardi")
        End If

        Me.PerformAnnulla()
    End Function

    Private Async Function GetPuoProvare() As Task
        Dim prorogato As Boolean = False
        Try
            ' Example: a state of Prova_Terminata sets puòProvare to False, so a later purchase
            ' opens as AcquistaScaduto with the expired flag passed to the controls.
            Dim c = Await Me.API_Client.CheckModulo(Me.modulo)
            If c IsNot Nothing AndAlso Not c.hasError Then
                ' Already active: the enablement data is regenerated and the cache cleared so the
                ' rest of the program sees the module, and the dialog closes with OK without
                ' showing any step.
                If c.IsActive Then
                    Abilitazione.pTryAndBuy.Rigenera()
                    AbilitazioneCache.Cache.SvuotaCache()
                    Me.PerformOK()
                    Exit Function
                Else
                    ' Licenza_NonAttiva, Prova_Bloccata and any state not listed reach neither
                    ' Exit Function, so they end with the connection message and Cancel;
                    ' Versione_sw_NonAbilitato shows the update message instead.
                    Select Case c.CurrentState
                        Case TryNBuy.clTryNBuyCheck.CheckState.Versione_sw_NonAbilitato
                            prorogato = True
                        Case TryNBuy.clTryNBuyCheck.CheckState.Licenza_NonAttiva, TryNBuy.clTryNBuyCheck.CheckState.Prova_Bloccata
                        '.. non posso provare (ho fatto acquista e annullato, cerco di riprovare) = clTryNBuyCheck.CheckState.Licenza_NonAttiva
                        Case TryNBuy.clTryNBuyCheck.CheckState.Prova_Terminata
                            Me.ok2 = True
                            Me.puòProvare = False
                            Me.CaricaPre()
                            Exit Function
                        Case TryNBuy.clTryNBuyCheck.CheckState.Prova_Disponibile
                            Me.ok2 = True
                            Me.puòProvare = True
                            Me.CaricaPre()
                            Exit Function
                    End Select
                End If
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
        If prorogato Then
            Me.MostraMessaggio("Attenzione! C'è una nuova versione di TERMOLOG." & vbCrLf & "Aggiorna il tuo software per attivare le nuove funzioni.")
        Else
            Me.MostraMessaggio("Sto riscontrando difficoltà a raggiungere fornitore.example. Ti consigliamo di attendere un po' e riprovare più tardi")
        End If

        Me.PerformAnnulla()
    End Function

    ''' <summary>
    ''' Called from the payment step; builds the activation request from the offer item, the payment
    ''' method and the collected dates.
    ''' </summary>
    Private Async Function AttivaModulo(acquista As Boolean) As Task
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim asK As TryNBuy.Modulinformation.EModulType
            ' The module type depends on purchase and subscription. Example: a purchase by a
            ' subscriber gives Sottoscrizione_acquisto, and a trial by a non-subscriber gives
            ' Permanente.
            If acquista Then
                asK = IIf(AbilitazioneCache.Cache.SottoscrittoTermolog, TryNBuy.Modulinformation.EModulType.Sottoscrizione_acquisto, TryNBuy.Modulinformation.EModulType.Permanente_acquisto)
            Else
                asK = IIf(AbilitazioneCache.Cache.SottoscrittoTermolog, TryNBuy.Modulinformation.EModulType.Sottoscrizione, TryNBuy.Modulinformation.EModulType.Permanente)
            End If
            Dim mod1 = Me.offerta.Item(asK)
            Dim pay = GetPayment()
            ' Installments are requested only on the permanent path; subscribers always send
            ' False.
            Dim ratei As Boolean = IIf(AbilitazioneCache.Cache.SottoscrittoTermolog, False, rateizza)
            Dim addTNB = TryNBuy.AddTryAndBuyRequest.GenerateTryAndBuyRequest(mod1, pay, ratei)

            ' Dates recorded at the contract and Attiva steps are sent as the confirmation times
            ' for the terms, the contract and ownership.
            addTNB.ConfirmUnfairTerms = Me.dataCondizioni
            addTNB.ContractConfirmation = Me.dataContratto
            addTNB.ConfirmationOwnership = Me.dataTitolarita

            Dim c = Await Me.API_Client.AttivaTryNBuy(addTNB)

            ' A non-Nothing result means the server answered: True refreshes enablement and shows
            ' the thank-you step, False shows a contact message, and both exit here. A Nothing
            ' result or an exception falls through to the retry-later message below.
            If c IsNot Nothing Then
                If c Then
                    Abilitazione.pTryAndBuy.Rigenera()
                    AbilitazioneCache.Cache.SvuotaCache()
                    Me.Ringrazia(acquista)
                Else
                    If acquista Then
                        Me.MostraMessaggio("L'acquisto non è andato a buon fine. Contatta Fornitore Srl allo 0123.45.67.89")
                    Else
                        Me.MostraMessaggio("La prova del Modulo non può essere attivata. Contatta Fornitore Srl allo 0123.45.67.89")
                    End If
                End If
                Exit Function
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            ' Runs on every exit, including Exit Function, so the cursor is reset before any
            ' message below appears.
            Me.Cursor = Cursors.Default
        End Try
        If acquista Then
            Me.MostraMessaggio("L'acquisto non è andato a buon fine. Riprova più tardi")
        Else
            Me.MostraMessaggio("Non sono riuscito ad attivare la prova. Riprova più tardi")
        End If

    End Function

End Class
