Public Class ctrStepProgress

    Private pFormato As Drawing.StringFormat
    Private pFont As Drawing.Font
    Private pBrCompletati As Drawing.SolidBrush
    Private pBrCorrente As Drawing.SolidBrush
    Private pBrMancanti As Drawing.SolidBrush

    Private nrStep As Integer
    Private curStep As Integer
    Private nomiStep() As String

    ''' <summary>
    ''' Costruttore
    ''' </summary>
    ''' <remarks>Inizializza var globali</remarks>
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.UseWaitCursor = True

        ' Per il pannello degli step dobbiamo preparare un formato grafico per il testo
        pFormato = New Drawing.StringFormat
        pFormato.Alignment = Drawing.StringAlignment.Center
        pFormato.LineAlignment = Drawing.StringAlignment.Center
        pFont = CType(Font.Clone, Drawing.Font)
        ' Fonts under 9 pt are replaced with 12 pt bold Arial so the step names stay readable.
        If (pFont.Size < 9) Then
            pFont = New Drawing.Font("Arial", 12, Drawing.FontStyle.Bold)
        End If
        pBrCompletati = New Drawing.SolidBrush(CostantiColori.VERDE_BRILLANTE)
        pBrCorrente = New Drawing.SolidBrush(CostantiColori.VERDE_CHIARO)
        pBrMancanti = New Drawing.SolidBrush(CostantiColori.GRIGIO_CHIARO)

        lblProgress.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ProgressBar.ChunkColor = CostantiColori.VERDE_CHIARO
        ProgressBar.ChunkColor2 = CostantiColori.VERDE_CHIARO

        ' MaxStep goes first so the name array exists and CurrentStep is clamped against the real
        ' count.
        MaxStep = 2
        CurrentStep = 0

        AnnullaVisible = False

    End Sub

    ''' <summary>
    ''' Visibile per lo step
    ''' </summary>
    Public Property StepVisibile As Boolean
        Get
            Return panelStep.Visible
        End Get
        Set(value As Boolean)
            panelStep.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Numero max di step
    ''' </summary>
    ''' <remarks>In automatico, se minore di corrente, si setta un nuovo corrente coincidente.</remarks>
    Public Property MaxStep As Integer
        Get
            Return nrStep
        End Get
        Set(value As Integer)
            ' At least one step is kept, so the width division in Paint never divides by zero. The
            ' current step is pulled down to the new maximum.
            If (value < 1) Then
                value = 1
            End If
            If (value < curStep) Then
                curStep = value
            End If
            nrStep = value
            ' ReDim without Preserve clears every step name, so names must be assigned after
            ' MaxStep.
            ReDim nomiStep(nrStep - 1)
            panelStep.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Numero dello step corrente
    ''' </summary>
    ''' <remarks>Se fuori per eccesso il max step, se minore di 0 si azzera il valore</remarks>
    Public Property CurrentStep As Integer
        Get
            Return curStep
        End Get
        Set(value As Integer)
            ' Clamps to 0..nrStep, where 0 means no step is current yet.
            If (value <= 0) Then
                value = 0
            End If
            If (value >= nrStep) Then
                value = nrStep
            End If
            curStep = value
            panelStep.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Indica il nome da visualizzare per ciascuno step
    ''' </summary>
    ''' <param name="nStep">Step a cui assegnare il nome</param>
    ''' <remarks>Se lo step specificato è fuori range, si ignora l'istruzione</remarks>
    Default Public Property NomeStep(nStep As Integer) As String
        Get
            If (nStep > 0) AndAlso (nStep <= nrStep) Then
                ' Steps are 1-based. A step with no name shows its number, and an out-of-range
                ' step gives an empty string.
                Return IIf(String.IsNullOrEmpty(nomiStep(nStep - 1)), nStep.ToString, nomiStep(nStep - 1))
            Else
                Return String.Empty
            End If
        End Get
        Set(value As String)
            If (nStep > 0) AndAlso (nStep <= nrStep) Then
                nomiStep(nStep - 1) = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Restituisce la progress bar
    ''' </summary>
    ''' <returns>La progress bar</returns>
    Public ReadOnly Property Progress As DevComponents.DotNetBar.Controls.ProgressBarX
        Get
            Return ProgressBar
        End Get
    End Property

    ''' <summary>
    ''' Restituisce la label associata
    ''' </summary>
    ''' <returns>La label di descrizione dello stato</returns>
    Public ReadOnly Property LabelStato As Label
        Get
            Return lblProgress
        End Get
    End Property

    ''' <summary>
    ''' Indica il testo della label di stato
    ''' </summary>
    Public Property Stato As String
        Get
            Return lblProgress.Text
        End Get
        Set(value As String)
            ' Invoke blocks the calling thread until the UI thread has set the text.
            If Me.InvokeRequired Then
                Dim d As New SetStatoCallback(AddressOf SetStato)
                Me.Invoke(d, New Object() {value})
            Else
                lblProgress.Text = value
            End If
        End Set
    End Property

    Public ReadOnly Property ButtonAnnulla As DevComponents.DotNetBar.ButtonX
        Get
            Return btnAnnulla
        End Get
    End Property

    ''' <summary>
    ''' Visibility del pulsante "Annulla"
    ''' </summary>
    ''' <returns>il pulsante</returns>
    Public Property AnnullaVisible As Boolean
        Get
            Return btnAnnulla.Visible
        End Get
        Set(value As Boolean)
            ' Marshalled like Stato, so a worker thread can show or hide the button.
            If Me.InvokeRequired Then
                Dim d As New SetAnnullaCallback(AddressOf SetAnnulla)
                Me.Invoke(d, New Object() {value})
            Else
                btnAnnulla.Visible = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Centres the step panel at half the control's width, with the progress bar 5 px below it, the
    ''' label 15 px above it and the button centred under the bar, never narrower than 100 px. For
    ''' Width 600 the panel is 300 px wide at x 150, and the button is 150 px wide at x 225.
    ''' </summary>
    Protected Overrides Sub OnResize(e As System.EventArgs)
        MyBase.OnResize(e)

        panelStep.Width = Width / 2
        panelStep.Location = New Drawing.Point(Width / 4, (Height / 2) - (panelStep.Height / 2))

        ProgressBar.Width = panelStep.Width
        ProgressBar.Location = New Drawing.Point(panelStep.Left, panelStep.Bottom + 5)

        lblProgress.Width = Me.Width - 2
        lblProgress.Location = New Drawing.Point(1, panelStep.Top - lblProgress.Height - 15)

        btnAnnulla.Width = Math.Max(ProgressBar.Width / 2, 100)
        btnAnnulla.Location = New Drawing.Point(ProgressBar.Left + ((ProgressBar.Width / 2) - (btnAnnulla.Width / 2)), ProgressBar.Bottom + 5)

    End Sub

    ''' <summary>
    ''' Evento click del pulsante Annulla
    ''' </summary>
    Public Event Annullato As EventHandler

    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        RaiseEvent Annullato(Me, e)
    End Sub

    Private Sub panelStep_Paint(sender As Object, e As PaintEventArgs) Handles panelStep.Paint

        ' Any failing drawing call is skipped instead of raising from the Paint handler.
        On Error Resume Next

        ' Controllo che lo step panel sia visibile
        If (panelStep.Visible = False) Then
            Exit Sub
        End If

        ' Otteniamo le informazioni sui due elementi
        Dim hStep As Single = panelStep.Height
        Dim spazioStep As Single = 8
        ' The steps share the panel width minus an 8 px gap between each pair. For a 400 px panel
        ' and 4 steps: (400 - 24) / 4 = 94 px per step, so the arrow is about 7.8 px.
        Dim wStep As Single = (panelStep.Width - (spazioStep * (nrStep - 1))) / nrStep
        ' La freccetta è larga 1/12 della barra
        Dim rFrecciaW As Single = wStep / 12

        Dim pt(5) As Drawing.Point
        ' Valore di lavoro per il punto di partenza
        Dim startW As Single = 0

        e.Graphics.SmoothingMode = Drawing.Drawing2D.SmoothingMode.HighQuality
        For iStep = 1 To nrStep

            ' Poligono di base
            pt(0) = New Drawing.Point(CInt(startW), 0)
            pt(1) = New Drawing.Point(CInt(startW + wStep), 0)
            ' La freccia c'è solo se non è l'ultimo
            If (iStep = nrStep) Then
                pt(2) = New Drawing.Point(CInt(startW + wStep), CInt(hStep / 2))
            Else
                ' Every step but the last has a tip that juts rFrecciaW past its body into the
                ' gap. The next step's notch is indented by the same amount, so the shapes nest.
                pt(2) = New Drawing.Point(CInt(startW + wStep + rFrecciaW), CInt(hStep / 2))
            End If
            pt(3) = New Drawing.Point(CInt(startW + wStep), CInt(hStep))
            pt(4) = New Drawing.Point(CInt(startW), CInt(hStep))
            ' Poligono meno frecciata, questo è un po' diverso
            ' perché per la forma si incastra in quello precedente
            If (iStep = 1) Then
                pt(5) = New Drawing.Point(CInt(startW), CInt(hStep / 2))
            Else
                pt(5) = New Drawing.Point(CInt(startW + rFrecciaW), CInt(hStep / 2))
            End If

            ' Coloro la barra in funzione del suo stato in rapporto al corrente
            If (curStep > iStep) Then
                e.Graphics.FillPolygon(pBrCompletati, pt)
            ElseIf (curStep = iStep) Then
                e.Graphics.FillPolygon(pBrCorrente, pt)
            Else
                e.Graphics.FillPolygon(pBrMancanti, pt)
            End If


            e.Graphics.DrawPolygon(Drawing.Pens.Silver, pt)


            If (iStep = 1) Or (iStep = nrStep) Then
                e.Graphics.DrawString(NomeStep(iStep), pFont, Drawing.Brushes.Black, startW + (wStep / 2), hStep / 2, pFormato)
            Else
                ' Inner steps shift their text right by half the notch depth so it sits in the
                ' visible part of the shape.
                e.Graphics.DrawString(NomeStep(iStep), pFont, Drawing.Brushes.Black, startW + (wStep / 2) + (rFrecciaW / 2), hStep / 2, pFormato)
            End If

            startW += wStep + spazioStep
        Next

    End Sub

#Region "Area multithreading"

    Public Delegate Sub SetStatoCallback(ByVal [text] As String)
    Public Delegate Sub SetAnnullaCallback(visible As Boolean)

    Private Sub SetStato(ByVal [text] As String)

        lblProgress.Text = text

    End Sub

    Private Sub SetAnnulla(visible As Boolean)

        btnAnnulla.Visible = visible

    End Sub

#End Region

End Class
