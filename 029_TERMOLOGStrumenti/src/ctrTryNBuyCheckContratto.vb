''' <summary>
''' A user control with two checkbox-and-link pairs, general conditions and contract clauses, that
''' must both be ticked before a trial is activated. Init attaches hover tooltips to all four
''' controls. A caller runs ControllaCheck before going on; it turns the first unticked link red and
''' shows a floating tooltip form above that checkbox. Ticking a box restores its link colour and
''' records the time, which DataCheckCondizioni or DataCheckContratto return. Clicking a link opens
''' the matching contract PDF, and which PDF depends on whether the cached licence is a Termolog
''' subscription.
''' </summary>
Public Class ctrTryNBuyCheckContratto
    Private modulo As Abilitazione.E_BUNDLE
    Private tagStatistiche As String
    Private superTooltipCheck As DevComponents.DotNetBar.SuperTooltip
    Private tooltipTryNBuy As frmTryNBuyTooltip
    ''' <summary>
    ''' Both timestamps start at construction time and change only when their box becomes ticked, so
    ''' an unticked box still reports the creation time.
    ''' </summary>
    Private dataCondizioni As DateTime = Now
    Private dataContratto As DateTime = Now
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Init()
    End Sub
    Public ReadOnly Property DataCheckCondizioni As DateTime
        Get
            Return dataCondizioni
        End Get
    End Property
    Public ReadOnly Property DataCheckContratto As DateTime
        Get
            Return dataContratto
        End Get
    End Property

    Private Sub Init()
        ' Under On Error Resume Next, a failing tooltip call moves on to the next statement, so
        ' the remaining controls still get their tooltips.
        On Error Resume Next
        superTooltipCheck = New DevComponents.DotNetBar.SuperTooltip()
        Tooltip_InitSuperTooltip(superTooltipCheck)

        Dim testoTooltip = "Per completare l'attivazione è necessaria la spunta sui termini e le condizioni generali del contratto"
        Tooltip_CreaSuper(superTooltipCheck, chkCondizioni, "CONDIZIONI GENERALI", testoTooltip, Nothing)
        Tooltip_CreaSuper(superTooltipCheck, linkCondizioni, "CONDIZIONI GENERALI", testoTooltip, Nothing)
        testoTooltip = "Per completare l'attivazione è necessaria la spunta sulle clausole del contratto"
        Tooltip_CreaSuper(superTooltipCheck, chkContratto, "CLAUSOLE", testoTooltip, Nothing)
        Tooltip_CreaSuper(superTooltipCheck, linkContratto, "CLAUSOLE", testoTooltip, Nothing)


    End Sub
    Public Sub New_Load(_modulo As Abilitazione.E_BUNDLE, _tagStatistiche As String, _acquista As Boolean)
        modulo = _modulo
        tagStatistiche = _tagStatistiche

    End Sub
    ''' <summary>
    ''' Conditions are checked before clauses, and the function returns at the first failure. With
    ''' both boxes unticked, only the conditions link turns red and the tooltip points at its
    ''' checkbox. The result is True only when both boxes are ticked.
    ''' </summary>
    Public Function ControllaCheck() As Boolean
        On Error Resume Next
        If chkCondizioni.Checked = False Then
            linkCondizioni.ForeColor = Color.Red
            MostraTooltip(chkCondizioni)
            Return False
        End If
        If chkContratto.Checked = False Then
            linkContratto.ForeColor = Color.Red
            MostraTooltip(chkContratto)
            Return False
        End If
        Return True
    End Function
    Private Sub MostraTooltip(ctr As Control)
        On Error Resume Next
        ' The form is created once and reused on later calls, so its text is set only here.
        If tooltipTryNBuy Is Nothing Then
            tooltipTryNBuy = New frmTryNBuyTooltip
            tooltipTryNBuy.Testo = "per attivare la prova devi accettare i termini" & vbCrLf & "del contratto e le sue clausole"
        End If

        ' Puts the form's bottom edge 5 pixels above the control: a checkbox at top 40 with a
        ' 60-pixel form gives y = -25, which PointToScreen then converts to screen coordinates.
        Dim point As New Point(ctr.Left, ctr.Top - tooltipTryNBuy.Height - 5)

        Dim screenPoint As Point = Me.PointToScreen(point)
        tooltipTryNBuy.Location = screenPoint
        tooltipTryNBuy.TopMost = True
        tooltipTryNBuy.Show(Me)
        tooltipTryNBuy.Focus()
    End Sub
    Private Sub linkCondizioni_MarkupLinkClick(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.MarkupLinkClickEventArgs) Handles linkCondizioni.MarkupLinkClick
        On Error Resume Next
        Dim url As String = "https://files.example/trynbuy/"

        If AbilitazioneCache.Cache.SottoscrittoTermolog() = True Then
            url += "Contratto_SOTTOSCRIZIONE_ANNUALE_LICENZA SOFTWARE_FORNITORE_web_clausole.pdf"
        Else
            url += "Contratto_ABBONAMENTO_AGGIORNAMENTI_LICENZA_PERPETUA_WEB_CLAUSOLE.pdf"
        End If

        Dim f As New frmYouTube
        f.url = url
        f.ShowDialog(Me)
        f.Dispose()

    End Sub

    Private Sub linkContratto_MarkupLinkClick(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.MarkupLinkClickEventArgs) Handles linkContratto.MarkupLinkClick
        On Error Resume Next
        Dim url As String = "https://files.example/trynbuy/"
        ' The file choice matches the conditions link, but these names end in _V.
        If AbilitazioneCache.Cache.SottoscrittoTermolog() = True Then
            url += "Contratto_SOTTOSCRIZIONE_ANNUALE_LICENZA SOFTWARE_FORNITORE_web_clausole_V.pdf"
        Else
            url += "Contratto_ABBONAMENTO_AGGIORNAMENTI_LICENZA_PERPETUA_WEB_CLAUSOLE_V.pdf"
        End If

        Dim f As New frmYouTube
        f.url = url
        f.ShowDialog(Me)
        f.Dispose()
    End Sub
    Private Sub chkCondizioni_CheckedChanged(sender As Object, e As EventArgs) Handles chkCondizioni.CheckedChanged
        ' Clears any red set by ControllaCheck, whether the box was ticked or unticked.
        linkCondizioni.ForeColor = Color.Black
        If chkCondizioni.Checked = True Then dataCondizioni = Now
    End Sub
    Private Sub chkContratto_CheckedChanged(sender As Object, e As EventArgs) Handles chkContratto.CheckedChanged
        linkContratto.ForeColor = Color.Black
        If chkContratto.Checked = True Then dataContratto = Now
    End Sub
End Class
