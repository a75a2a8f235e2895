' Hosts a five-step photovoltaic wizard in one control and shows one step control at a time,
' chosen by the 1-based current step in pStep. Step 1 is built in initForm. The other steps are
' created on their first visit by Controlla, which also reloads the shown step, updates both
' buttons, repaints the progress dots and resets the tooltips. The Back and Forward handlers save
' the current step through its Registra before moving. They skip step 4 unless the plant type in
' the global wizard data is StandAlone, and Forward raises Finito when the last step saves. The
' read-only properties pass through the load lists held by the third and fourth step controls.
Imports TERMOLOG.Archivi.Solare

Namespace TERMOLOG.Solare
Public Class ctrWizardFotovoltaico
    ''' <summary>
    ''' Current step, 1-based. Controlla, ToolTips and the dot painting all select by this value,
    ''' and steps 1 to 5 map to ctrWizStep1, 2, 3, 3bis and 4 in that order.
    ''' </summary>
    Private pStep As Integer = 1
    ''' <summary>
    ''' Step count. It bounds forward moves, decides when the forward button reads SALVA and sets
    ''' how many dots PanelPallini_Paint draws.
    ''' </summary>
    Private pStepTot As Integer = 5

    ''' <summary>
    ''' Raised by the forward handler only after the fifth step's Registra succeeds.
    ''' </summary>
    Public Event Finito(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Re-raised from the first step's Cambiato, with this control as sender.
    ''' </summary>
    Public Event Cambiato(ByVal sender As Object, ByVal e As EventArgs)


    ''' <summary>
    ''' These getters read ctrWizStep3 directly, so step 3 must have been shown at least once, since
    ''' Controlla creates that control only when it first reaches step 3.
    ''' </summary>
    Public ReadOnly Property listaUtenze As Dictionary(Of Integer, List(Of clUtenzaPhv))
        Get
            Return ctrWizStep3.listaUtenze
        End Get
    End Property
    Public ReadOnly Property carichiMensili_H As List(Of Double)
        Get
            Return ctrWizStep3.carichiMensili_H
        End Get
    End Property
    Public ReadOnly Property carichiMensili_W As List(Of Double)
        Get
            Return ctrWizStep3.carichiMensili_W
        End Get
    End Property
    Public ReadOnly Property carichiMensili_C As List(Of Double)
        Get
            Return ctrWizStep3.carichiMensili_C
        End Get
    End Property

    Public ReadOnly Property carichiMensili_L As List(Of Double)
        Get
            Return ctrWizStep3.carichiMensili_L
        End Get
    End Property

    '''''' UI '''''''''
    Public ReadOnly Property listaUtenzeUI As Dictionary(Of Integer, List(Of clUtenzaPhv))
        Get
            ' Same pass-through for ctrWizStep3bis, which exists only if the wizard reached step
            ' 4. For plant types other than StandAlone, the forward handler skips that step.
            Return ctrWizStep3bis.listaUtenze
        End Get
    End Property
    Public ReadOnly Property carichiMensili_H_UI As List(Of Double)
        Get
            Return ctrWizStep3bis.carichiMensili_H
        End Get
    End Property
    Public ReadOnly Property carichiMensili_W_UI As List(Of Double)
        Get
            Return ctrWizStep3bis.carichiMensili_W
        End Get
    End Property
    Public ReadOnly Property carichiMensili_C_UI As List(Of Double)
        Get
            Return ctrWizStep3bis.carichiMensili_C
        End Get
    End Property

    Public ReadOnly Property carichiMensili_L_UI As List(Of Double)
        Get
            Return ctrWizStep3bis.carichiMensili_L
        End Get
    End Property
    ''''''''''''''''''''''''''''''''''''''''''''
    Private Sub initForm()
        ' Step 1 is the only step built up front, which lets Controlla's Case 1 show it without a
        ' null check.
        On Error Resume Next
        ctrWizStep1 = New ctrWizardFotovoltaico_Passo1
        ctrWizStep1.CreateControl()
        ctrWizStep1.Dock = DockStyle.Fill
        Me.Controls.Add(ctrWizStep1)

        SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        SuperTooltip1.DefaultFont = New System.Drawing.Font("segoe ui", 10.0!)
        SuperTooltip1.MaximumWidth = 500
        SuperTooltip1.MinimumTooltipSize = New System.Drawing.Size(200, 50)


    End Sub

    ''' <summary>
    ''' Reloads every step control created so far and disables Back. pStep is left unchanged, so the
    ''' shown step does not change here.
    ''' </summary>
    Public Sub New_Load()
        If ctrWizStep1 IsNot Nothing Then ctrWizStep1.New_Load()
        If ctrWizStep2 IsNot Nothing Then ctrWizStep2.New_Load()
        If ctrWizStep3 IsNot Nothing Then ctrWizStep3.New_Load()
        If ctrWizStep3bis IsNot Nothing Then ctrWizStep3bis.New_Load()
        If ctrWizStep4 IsNot Nothing Then ctrWizStep4.New_Load()
        ToolTips()
        Me.btnIndietro.Enabled = False
    End Sub
    ''' <summary>
    ''' Saves the created steps in wizard order and stops at the first whose Registra returns False.
    ''' Steps never visited are skipped, so True can cover only the steps actually reached.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next
        If ctrWizStep1 IsNot Nothing Then If Not ctrWizStep1.Registra() Then Return False
        If ctrWizStep2 IsNot Nothing Then If Not ctrWizStep2.Registra() Then Return False
        If ctrWizStep3 IsNot Nothing Then If Not ctrWizStep3.Registra() Then Return False
        If ctrWizStep3bis IsNot Nothing Then If Not ctrWizStep3bis.Registra() Then Return False
        If ctrWizStep4 IsNot Nothing Then If Not ctrWizStep4.Registra() Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the view for pStep. It hides every created step, then shows the current one or
    ''' creates it on the first visit, and for steps 2 to 5 calls its New_Load every time it is
    ''' shown.
    ''' </summary>
    Private Sub Controlla()
        On Error Resume Next
        Me.btnIndietro.Enabled = (pStep > 1)
        If pStep = pStepTot Then
            Me.btnAvanti.Text = "SALVA"
        Else
            Me.btnAvanti.Text = "AVANTI"
        End If

        If ctrWizStep1 IsNot Nothing Then ctrWizStep1.Visible = False
        If ctrWizStep2 IsNot Nothing Then ctrWizStep2.Visible = False
        If ctrWizStep3 IsNot Nothing Then ctrWizStep3.Visible = False
        If ctrWizStep3bis IsNot Nothing Then ctrWizStep3bis.Visible = False
        If ctrWizStep4 IsNot Nothing Then ctrWizStep4.Visible = False
        Select Case pStep
            Case 1
                ctrWizStep1.Visible = True
            Case 2
                If ctrWizStep2 Is Nothing Then
                    ctrWizStep2 = New ctrWizardFotovoltaico_Passo2
                    ctrWizStep2.CreateControl()
                    ctrWizStep2.Dock = DockStyle.Fill
                    Me.Controls.Add(ctrWizStep2)
                    ' The step controls all fill the same area, so a newly added one must be
                    ' brought to the front to cover those added earlier.
                    ctrWizStep2.BringToFront()
                Else
                    ctrWizStep2.Visible = True
                End If
                ctrWizStep2.New_Load()
            Case 3
                If ctrWizStep3 Is Nothing Then
                    ctrWizStep3 = New ctrWizardFotovoltaico_Passo3
                    ctrWizStep3.CreateControl()
                    ctrWizStep3.Dock = DockStyle.Fill
                    Me.Controls.Add(ctrWizStep3)
                    ctrWizStep3.BringToFront()
                Else
                    ctrWizStep3.Visible = True
                End If
                ctrWizStep3.New_Load()
            Case 4
                If ctrWizStep3bis Is Nothing Then
                    ctrWizStep3bis = New ctrWizardFotovoltaico_Passo3Bis
                    ctrWizStep3bis.CreateControl()
                    ctrWizStep3bis.Dock = DockStyle.Fill
                    Me.Controls.Add(ctrWizStep3bis)
                    ctrWizStep3bis.BringToFront()
                Else
                    ctrWizStep3bis.Visible = True
                End If
                ctrWizStep3bis.New_Load()
            Case 5
                If ctrWizStep4 Is Nothing Then
                    ctrWizStep4 = New ctrWizardFotovoltaico_Passo4
                    ctrWizStep4.CreateControl()
                    ctrWizStep4.Dock = DockStyle.Fill
                    Me.Controls.Add(ctrWizStep4)
                    ctrWizStep4.BringToFront()
                Else
                    ctrWizStep4.Visible = True
                End If
                ctrWizStep4.New_Load()

        End Select
        ' Repaints the dots so the gray one moves to the new step.
        Me.PanelPallini.Refresh()
        ToolTips()
    End Sub
    ''' <summary>
    ''' Recomputes steps 2 and 3, then 3bis if it was created. Steps 2 and 3 are called without a
    ''' null check, so under On Error Resume Next an error from a missing step is passed over and
    ''' the next call runs.
    ''' </summary>
    Public Sub Calcola()
        On Error Resume Next
        ctrWizStep2.Calcola()
        ctrWizStep3.Calcola()
        If ctrWizStep3bis IsNot Nothing Then
            ctrWizStep3bis.Calcola()
        End If

    End Sub

    Private Sub btnIndietro_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click
        On Error Resume Next
        ' Back also saves the current step first, and a failed Registra cancels the move. On step
        ' 1 nothing is saved and pStep stays 1.
        Select Case pStep
            Case 2
                If Not ctrWizStep2.Registra() Then Return
            Case 3
                If Not ctrWizStep3.Registra() Then Return
            Case 4
                If Not ctrWizStep3bis.Registra() Then Return
            Case 5
                If Not ctrWizStep4.Registra() Then Return
        End Select
        If pStep > 1 Then
            ' Mirrors the forward skip. From step 5, a non-StandAlone plant returns to step 3
            ' because step 4 was never shown, while a StandAlone plant goes from 5 to 4.
            If (pStep = 5 AndAlso clGlobal.impiantoSolareF.wizard.Tipo_Impianto <> clWizardPhv.ETIPOIMPIANTO.StandAlone) Then
                pStep -= 2
            Else
                pStep -= 1
            End If
        End If
        Controlla()
    End Sub
    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click

        ' The wizard data must exist before the skip check below reads its Tipo_Impianto.
        If clGlobal.impiantoSolareF.wizard Is Nothing Then clGlobal.impiantoSolareF.wizard = New clWizardPhv


        Select Case pStep
            Case 1
                If Not ctrWizStep1.Registra() Then Return
            Case 2
                If Not ctrWizStep2.Registra() Then Return
            Case 3
                If Not ctrWizStep3.Registra() Then Return
            Case 4
                If Not ctrWizStep3bis.Registra() Then Return
            Case 5
                If Not ctrWizStep4.Registra() Then Return
                ' After Finito, pStep already equals pStepTot, so it does not advance. Controlla
                ' then shows step 5 again and calls its New_Load once more.
                RaiseEvent Finito(Me, New EventArgs)
        End Select
        If pStep < pStepTot Then
            ' Only non-StandAlone plants skip step 4, going straight from step 3 to step 5. A
            ' StandAlone plant goes 3, 4, 5.
            If pStep = 3 AndAlso clGlobal.impiantoSolareF.wizard.Tipo_Impianto <> clWizardPhv.ETIPOIMPIANTO.StandAlone Then
                pStep += 2
            Else
                pStep += 1
            End If

        End If
        Controlla()
    End Sub

    ''' <summary>
    ''' Sets the tooltips of the two buttons for the current step. Step 1 sets only the forward
    ''' tooltip, since Back is disabled there.
    ''' </summary>
    Private Sub ToolTips()
        On Error Resume Next
        Select Case pStep
            Case 1
                TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnAvanti, "Impianto", "Vai alla definizione della potenza dell'impianto", Nothing)
            Case 2
                TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnIndietro, "Dati generali", "Torna ai dati iniziali: località, tipo di impianto e di edificio", Nothing)
                TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnAvanti, "Carichi elettrici", "Vai al calcolo dei carichi elettrici", Nothing)
            Case 3
                TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnIndietro, "Carichi elettrici", "Vai al calcolo dei carichi elettrici", Nothing)
                TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnAvanti, "Carichi elettrici UI", "Vai al calcolo dei carichi elettrici delle unità", Nothing)
            Case 4
                TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnIndietro, "Carichi elettrici", "Vai al calcolo dei carichi elettrici", Nothing)
                TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnAvanti, "Bonus fiscali", "Vai alla definizione dei parametri per la verifica dei bonus fiscali", Nothing)
            Case 5
                TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnIndietro, "Carichi elettrici", "Torna al calcolo dei carichi elettrici", Nothing)
                TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip1, btnAvanti, "Crea", "Sei pront, crea l'impianto sulla base delle tue scelte", Nothing)

        End Select
        SuperTooltip1.ShowTooltipImmediately = True
    End Sub


    ''' <summary>
    ''' initForm must follow InitializeComponent because it adds step 1 to this control's Controls
    ''' and reassigns SuperTooltip1.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        initForm()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Draws pStepTot circles of size 5, spaced 17 apart and vertically centred, starting at half
    ''' the panel width minus 38. With a width of 400, the circles start at x = 162, 179, 196, 213
    ''' and 230. The current step is filled gray and the others silver.
    ''' </summary>
    Private Sub PanelPallini_Paint(sender As Object, e As PaintEventArgs) Handles PanelPallini.Paint
        On Error Resume Next
        Dim pRec As RectangleF
        pRec = Nothing
        Dim pDimRoundPallino As Single = 100
        Dim pDimRound As Single = 5
        Dim pSpessore As Single = 12
        Dim pTemp As Single
        Dim pYTemp As Single
        pTemp = (Me.PanelPallini.Width / 2) - (pDimRoundPallino / 2)
        pTemp = pTemp + pSpessore
        pYTemp = (Me.PanelPallini.Height / 2) - (pDimRound / 2)
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        For n As Integer = 1 To pStepTot
            pRec = New RectangleF(pTemp, pYTemp, pDimRound, pDimRound)
            If n = pStep Then
                e.Graphics.FillEllipse(Brushes.Gray, pRec)
            Else
                e.Graphics.FillEllipse(Brushes.Silver, pRec)
            End If
            pTemp = pTemp + pDimRound + pSpessore
        Next


    End Sub

    Private Sub ctrWizStep1_Cambiato(sender As Object, e As EventArgs) Handles ctrWizStep1.Cambiato
        RaiseEvent Cambiato(Me, e)
    End Sub

    ''' <summary>
    ''' Clicking the left half of the dot panel acts as Back and the right half as Forward. It goes
    ''' through the buttons' own click handlers, so the saving and skipping rules still apply.
    ''' </summary>
    Private Sub PanelPallini_MouseUp(sender As Object, e As MouseEventArgs) Handles PanelPallini.MouseUp
        On Error Resume Next
        If e.X < (PanelPallini.Width / 2) Then
            btnIndietro.PerformClick()
        Else
            btnAvanti.PerformClick()
        End If
    End Sub

End Class
End Namespace
