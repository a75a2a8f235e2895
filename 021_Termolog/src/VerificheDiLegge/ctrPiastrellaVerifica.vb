' A WinForms user control that shows one legal check as a tile with a title, a status icon, an
' italic note and, for a failed check, a clickable analysis icon. Setting VerificaDetrazione
' stores the check type, derives the title from clCompilaVerificheDiLegge and resets the status to
' ND, so the type must be set before the status or the status is lost. Setting Verifica picks the
' icon and note text, while setting Selected recolours the labels and raises SelectedChanged. A
' click on the tile selects it, and a click on the analysis icon selects it and then raises
' Analisi.
Imports Termolog.BonusFiscali
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Namespace VerificheDiLegge
Public Class ctrPiastrellaVerifica

#Region "Proprietà"
    ''' <summary>
    ''' Backing field for VerificaDetrazione, written only by InitTipoVerifica and sent as the
    ''' payload of both events.
    ''' </summary>
    Private tipoVerifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE = clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Strutture
    Private stato As clBonusFiscali.STATO_VERIFICA = clBonusFiscali.STATO_VERIFICA.ND
    ''' <summary>
    ''' Bold 11-point font in the standard font's family, built once and reused on every selection,
    ''' and released in the Disposed handler.
    ''' </summary>
    Private fontSelezionato As New Font(clFont.FontStandard(10.0F, False).FontFamily, 11, FontStyle.Bold)
    Private selezionato As Boolean = False

    <System.ComponentModel.Category("Aspetto"), System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue(2)> _
    <System.ComponentModel.Description("Imposta la verifica da visualizzare.")> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property VerificaDetrazione() As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE
        Get
            Return tipoVerifica
        End Get
        Set(ByVal Value As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE)
            ' Routed through InitTipoVerifica so that changing the type also refreshes the title
            ' and clears any earlier status.
            InitTipoVerifica(Value)
        End Set
    End Property

    <System.ComponentModel.Category("Aspetto"), System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Description("Titolo della verifica.")> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property Titolo() As String
        Get
            Return lblTitolo.Text
        End Get
        Set(ByVal Value As String)
            lblTitolo.Text = Value
        End Set
    End Property

    <System.ComponentModel.Category("Aspetto"), System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Description("Note aggiuntive della verifica.")> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property Note() As String
        Get
            Return lblNote.Text
        End Get
        Set(ByVal Value As String)
            ' A note written here is overwritten the next time Verifica is set, since each listed
            ' status writes its own note.
            lblNote.Text = Value
        End Set
    End Property

    <System.ComponentModel.Category("Aspetto"), System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue(0)> _
    <System.ComponentModel.Description("Imposta lo stato della verifica del criterio.")> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property Verifica() As clBonusFiscali.STATO_VERIFICA
        Get
            Return stato
        End Get
        Set(ByVal Value As clBonusFiscali.STATO_VERIFICA)
            stato = Value
            ' The analysis icon is hidden before the status is applied and shown again only for a
            ' failed check.
            picAnalisi.Visible = False
            ' A value outside the three listed cases leaves the previous icon and note in place,
            ' with the analysis icon hidden.
            Select Case stato
                Case clBonusFiscali.STATO_VERIFICA.ND
                    picStato.Image = My.Resources.Resources.punto_grigio_24
                    Note = My.Resources.Non_verificato0
                Case clBonusFiscali.STATO_VERIFICA.Verificato
                    picStato.Image = My.Resources.Resources.punto_verde_24
                    Note = "Verifica superata"
                Case clBonusFiscali.STATO_VERIFICA.NonVerificato
                    picStato.Image = My.Resources.Resources.punto_rosso_24
                    Note = "Verifica non superata"
                    picAnalisi.Visible = True
            End Select
        End Set
    End Property

    <System.ComponentModel.Category("Aspetto"), System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue(False)> _
    <System.ComponentModel.Description("Imposta se il controllo è selezionato.")> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property Selected() As Boolean
        Get
            Return selezionato
        End Get
        Set(ByVal Value As Boolean)
            ' The value is stored before the visuals change, so SelectedChanged listeners already
            ' read True from Selected.
            selezionato = Value
            If Value Then
                ' Se selezionato cambia colore di sfondo, carattere e grassetto.
                lblNote.BackColor = CostantiColori.VERDE_CHIARO
                lblTitolo.BackColor = CostantiColori.VERDE_CHIARO
                lblTitolo.Font = fontSelezionato
                ' The event is raised only when selecting, and again even if the tile was already
                ' selected, because this setter does not compare with the old value. Nothing in
                ' this control sets Selected to False, so deselection has to come from outside.
                RaiseEvent SelectedChanged(Me, VerificaDetrazione)
            Else
                ' The labels go back to the control's own current background colour, not to a
                ' colour saved before selection.
                lblNote.BackColor = Me.BackColor
                lblTitolo.BackColor = Me.BackColor
                lblTitolo.Font = clFont.FontStandard(10.0F, False)
            End If
        End Set
    End Property

#End Region

#Region "Metodi"
    ' ----------------------------------------------------------------------------
    ' Inizializza il form
    ' ----------------------------------------------------------------------------
    Private Sub InitForm()
        ' With Resume Next, a failing step such as a missing resource is skipped and the remaining
        ' styling still runs.
        On Error Resume Next
        picStato.SizeMode = PictureBoxSizeMode.AutoSize
        picStato.Padding = New Padding(0, 3, 0, 3)
        picAnalisi.Image = My.Resources.Resources.info_red
        picAnalisi.Cursor = Cursors.Hand
        picAnalisi.SizeMode = PictureBoxSizeMode.AutoSize
        picAnalisi.Padding = New Padding(0, 3, 0, 3)
        picAnalisi.Visible = False
        ' The tooltip text is the uppercased analysis prompt and a hint joined by a CR LF pair, so
        ' it shows on two lines.
        Tooltip.Tooltip_Crea(picAnalisi, String.Empty, My.Resources.Analizza_la_verifica_negativa.ToUpper & Chr(13) & Chr(10) & My.Resources.Segui_i_suggerimenti_di_TERMOLOG, String.Empty, False)
        lblTitolo.Font = clFont.FontStandard(10.0F, False)
        lblTitolo.Padding = New Padding(0, 3, 0, 3)
        lblTitolo.Margin = New Padding(0)
        ' The note font takes the control's own font family rather than the standard font used for
        ' the title.
        lblNote.Font = New Font(Me.Font.FontFamily, 8, FontStyle.Italic)
        lblNote.Padding = New Padding(0, 3, 0, 3)
        lblNote.Margin = New Padding(0)

        ' Height is taken once, after fonts and paddings are applied, as the table's height plus 5
        ' pixels; for example, a 40-pixel table gives a 45-pixel tile.
        Me.Height = tblVerifica.Height + 5
    End Sub

    ' ----------------------------------------------------------------------------
    ' Imposta la tipologia di verifica e lo stato
    ' ----------------------------------------------------------------------------
    Private Sub InitTipoVerifica(ByVal value As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE)
        On Error Resume Next
        ' The type is stored first, then the title is derived from it, and the status is reset
        ' last so that the ND icon and note replace any earlier state.
        tipoVerifica = value
        Titolo = clCompilaVerificheDiLegge.Tabelle_Verifiche_ToString(value, False)
        Verifica = clBonusFiscali.STATO_VERIFICA.ND
    End Sub

#End Region

#Region "Eventi"
    ' ----------------------------------------------------------------------------
    ' Evento che segnala che il controllo è selezionato o meno
    ' ----------------------------------------------------------------------------
    Public Event SelectedChanged(ByVal sender As Object, ByVal verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE)

    ' ----------------------------------------------------------------------------
    ' Evento che segnala la richiesta di analisi
    ' ----------------------------------------------------------------------------
    Public Event Analisi(ByVal sender As Object, ByVal verifica As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE)
#End Region

#Region "Gestione degli eventi del Form"
    ' ----------------------------------------------------------------------------
    ' Click su pannello: seleziona il controllo
    ' ----------------------------------------------------------------------------
    Private Sub tblVerifica_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseClick, tblVerifica.MouseClick, lblTitolo.MouseClick, lblNote.MouseClick, picStato.MouseClick
        ' A click on a tile that is already selected does nothing, so this handler raises
        ' SelectedChanged at most once per selection.
        If Me.Selected Then
            Exit Sub
        Else
            Me.Selected = True
        End If
    End Sub

    ' ----------------------------------------------------------------------------
    ' Richiesta di analisi click su immagine
    ' ----------------------------------------------------------------------------
    Private Sub picAnalisi_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picAnalisi.MouseClick
        ' The analysis icon is not in the shared handler's list, so its click is forwarded here.
        ' Selecting first means SelectedChanged listeners run before Analisi listeners.
        tblVerifica_MouseClick(sender, e)
        RaiseEvent Analisi(Me, VerificaDetrazione)
    End Sub

    Private Sub ctrPiastrellaVerifica_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' Only the selection font created in this class is released here, while the label fonts
        ' are left as they are.
        fontSelezionato.Dispose()
    End Sub

#End Region

#Region "New"
    ' ----------------------------------------------------------------------------
    ' Init componenti
    ' ----------------------------------------------------------------------------
    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiunge le istruzioni di inizializzazione dopo la chiamata a InitializeComponent()
        InitForm()
    End Sub
#End Region

End Class
End Namespace
