' A user control that loads a scenario's economic evaluation inputs into four numeric fields. When
' the user asks to calculate, it validates those fields and writes them back into the scenario. It
' then runs the evaluation with progress feedback, copies the results onto the scenario, re-saves
' it and has the results control build an HTML comparison. Calculation relies on the scenario
' stored by New_Load.
Imports TERMOLOG.Archivi

Public Class ctrCalcola15459
    ''' <summary>
    ''' Set only by New_Load when it receives a non-null scenario; the calculation reads it, updates
    ''' it and saves it.
    ''' </summary>
    Private pScenarioSelezionatoDallUtente As Certificazione.Scenario
    ReadOnly Property Scenario() As Certificazione.Scenario
        Get
            Return pScenarioSelezionatoDallUtente
        End Get
    End Property


    Sub New()
        On Error Resume Next
        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        Me.Button1.Image = My.Resources.Resources.apriechiudi

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub

    Public Sub New_Load(scenario As TERMOLOG.Archivi.Certificazione.Scenario, _folderTemp As String)
        On Error Resume Next

        ' When scenario is Nothing, the fields and stored scenario stay as they were, but the
        ' results control below is still loaded.
        If Not scenario Is Nothing Then
            pScenarioSelezionatoDallUtente = scenario

            Dim valutazione = pScenarioSelezionatoDallUtente.ValutazioneEconomica

            Me.txtPayback.Value = valutazione.DatiInput.Payback
            Me.txtPeriodo.Value = valutazione.DatiInput.Periodo
            Me.txtR.Value = valutazione.DatiInput.R
            Me.txtRi.Value = valutazione.DatiInput.Ri

        End If

        Me.CtrRisultati154591.NewLoad(_folderTemp, False)

    End Sub

    Public Sub Calcola_Val15459()
        On Error Resume Next

        ' Payback may not exceed the period; for example, payback 12 with period 10 shows a
        ' warning and nothing is computed.
        If CInt(Me.txtPayback.Value) > CInt(Me.txtPeriodo.Value) Then
            MsgBox(My.Resources.Il_periodo_di_payback_richiest, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
        Else
            ' Equal rates R and Ri are rejected before any calculation starts.
            If CDbl(Me.txtR.Value) = CDbl(Me.txtRi.Value) Then
                MsgBox(My.Resources.Il_tasso_di_interesse_non_può_, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            Else
                Me.ProgressBarX1.Visible = True

                Call Calcola_SingoloVAN()

                'Salvo nuovamente, il calcolo potrebbe essere stato da zero 
                Dim FILE As String = Me.pScenarioSelezionatoDallUtente.dammiNomeFile
                ' Any existing file is removed first so Salva writes it afresh.
                If IO.File.Exists(FILE) Then IO.File.Delete(FILE)
                Me.pScenarioSelezionatoDallUtente.Salva()

                Me.CtrRisultati154591.HTML_CreaConfronto_15459(Me.pScenarioSelezionatoDallUtente, "")

                Me.ProgressBarX1.Visible = False
            End If
        End If

    End Sub

    Private Sub Calcola_SingoloVAN()
        On Error Resume Next
        Me.Label1.Text = My.Resources.Calcolo
        ' Descriptions of 40 characters or more are cut; a 50-character one shows its first 39
        ' characters plus "...".
        If pScenarioSelezionatoDallUtente.Descrizione.Length < 40 Then
            Me.Label1.Text = Me.Label1.Text & pScenarioSelezionatoDallUtente.Descrizione
        Else
            Me.Label1.Text = Me.Label1.Text & pScenarioSelezionatoDallUtente.Descrizione.Substring(0, 39) & "..."
        End If

        ' Lets the label repaint before the long calculation blocks the UI thread.
        Windows.Forms.Application.DoEvents()

        'Rileggo i dati del Progetto 
        'Riempio l'oggetto valutazione 
        pScenarioSelezionatoDallUtente.AggiornaValutazioneEconomica()
        ' Taken after the refresh, so the form's values overwrite the refreshed inputs before
        ' Calcola runs.
        Dim valutazione = pScenarioSelezionatoDallUtente.ValutazioneEconomica
        valutazione.DatiInput.R = CDbl(Me.txtR.Value)
        valutazione.DatiInput.Ri = CDbl(Me.txtRi.Value)
        valutazione.DatiInput.Periodo = CInt(Me.txtPeriodo.Value)
        valutazione.DatiInput.Payback = CInt(Me.txtPayback.Value)

        valutazione.Calcola(Me.ProgressBarX1, Me.Label1)
        pScenarioSelezionatoDallUtente.VAN = valutazione.DatiOutput.CostoGlobale
        pScenarioSelezionatoDallUtente.IP = valutazione.DatiOutput.IP
        pScenarioSelezionatoDallUtente.TempoRitorno = valutazione.DatiOutput.TRatt

    End Sub

    Private Sub btnCalcola_Click(sender As Object, e As EventArgs) Handles btnCalcola.Click
        Calcola_Val15459()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next

        ' An empty Tag means expanded: a click collapses the panel to the button's width and marks
        ' it "A", and the next click restores 230 pixels plus the button width.
        If Me.Panel2.Tag = "" Then
            Me.Panel2.Width = Me.Button1.Width
            Me.Panel2.Tag = "A"
        Else
            Me.Panel2.Width = 230 + Me.Button1.Width
            Me.Panel2.Tag = ""
        End If
    End Sub

    Private Sub Panel3_Paint(sender As Object, e As PaintEventArgs) Handles Panel3.Paint
        ' Draws a vertical silver separator along the panel's left edge.
        e.Graphics.DrawLine(System.Drawing.Pens.Silver, 0, 0, 0, Me.Panel3.Height)
    End Sub
End Class
