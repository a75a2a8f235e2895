' A selectable tile for one check, showing its title, a coloured status dot, a note and, after a
' failed check, a clickable analysis icon. Setting VerificaDetrazione takes the title from
' Verifica_Titolo and resets the status to ND. Setting Verifica picks the dot image and the note.
' A click anywhere on the tile selects it and raises SelectedChanged; a click on the analysis icon
' does the same and then raises Analisi. The tile never clears its own selection, so other code
' must set Selected to False on the tiles that lose it.
Imports System.ComponentModel
Imports TERMOLOG.Strumenti
Imports clBonusFiscali

Namespace BonusFiscali
Public Class ctrVerificaDetrazione

    ''' <summary>
    ''' Starts at the same value as the DefaultValue attribute of VerificaDetrazione.
    ''' </summary>
    Private tipoVerifica As VERIFICHE_DETRAZIONE = VERIFICHE_DETRAZIONE.Trasmittanza_Strutture
    Private stato As STATO_VERIFICA = STATO_VERIFICA.ND
    ''' <summary>
    ''' Bold 11-point font in the standard family; the control owns it and disposes it in its
    ''' Disposed handler.
    ''' </summary>
    Private fontSelezionato As Font = New Font(clFont.FontStandard(10, False).FontFamily, 11, FontStyle.Bold)
    Private selezionato As Boolean = False

#Region "Proprietà"


    <Category("Aspetto"), Browsable(True),
        DefaultValue(VERIFICHE_DETRAZIONE.Trasmittanza_Strutture),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
        Description("Imposta la verifica da visualizzare.")>
    Public Property VerificaDetrazione() As VERIFICHE_DETRAZIONE
        Get
            Return tipoVerifica
        End Get
        Set(ByVal value As VERIFICHE_DETRAZIONE)
            ' Goes through InitTipoVerifica, so changing the check also resets the title and the
            ' status.
            InitTipoVerifica(value)
        End Set
    End Property

    <Category("Aspetto"), Browsable(True),
        DefaultValue(""),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
        Description("Titolo della verifica.")>
    Public Property Titolo() As String
        Get
            Return lblTitolo.Text
        End Get
        Set(value As String)
            lblTitolo.Text = value
        End Set
    End Property

    <Category("Aspetto"), Browsable(True),
        DefaultValue(""),
        DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
        Description("Note aggiuntive della verifica.")>
    Public Property Note() As String
        Get
            Return lblNote.Text
        End Get
        Set(value As String)
            lblNote.Text = value
        End Set
    End Property

    <Category("Aspetto"), Browsable(True),
       DefaultValue(STATO_VERIFICA.ND),
       DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
       Description("Imposta lo stato della verifica del criterio.")>
    Public Property Verifica() As STATO_VERIFICA
        Get
            Return stato
        End Get
        Set(ByVal value As STATO_VERIFICA)
            ' Any status change hides the analysis icon; only a failed check shows it again.
            stato = value
            picAnalisi.Visible = False
            Select Case stato
                Case STATO_VERIFICA.ND
                    picStato.Image = My.Resources.Resources.punto_grigio_24
                    Me.Note = My.Resources.Non_verificato0
                Case STATO_VERIFICA.Verificato
                    picStato.Image = My.Resources.Resources.punto_verde_24
                    Me.Note = "Verifica superata"
                Case STATO_VERIFICA.NonVerificato
                    picStato.Image = My.Resources.Resources.punto_rosso_24
                    Me.Note = "Verifica non superata"
                    picAnalisi.Visible = True
            End Select
        End Set
    End Property

    <Category("Aspetto"), Browsable(True),
       DefaultValue(False),
       DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
       Description("Imposta se il controllo è selezionato.")>
    Public Property Selected() As Boolean
        Get
            Return selezionato
        End Get
        Set(ByVal value As Boolean)
            ' SelectedChanged is raised only when the value is set to True, even if it was already
            ' True; setting False raises nothing.
            selezionato = value
            If (value) Then
                Me.lblNote.BackColor = CostantiColori.VERDE_CHIARO
                Me.lblTitolo.BackColor = CostantiColori.VERDE_CHIARO
                Me.lblTitolo.Font = fontSelezionato
                RaiseEvent SelectedChanged(Me, Me.VerificaDetrazione)
            Else
                Me.lblNote.BackColor = Me.BackColor
                Me.lblTitolo.BackColor = Me.BackColor
                Me.lblTitolo.Font = clFont.FontStandard(10, False)
            End If
        End Set
    End Property

#End Region

#Region "Inizio"

    ''' <summary>
    ''' InitializeComponent must run first, because InitForm configures the controls it creates.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.InitializeComponent()
        Me.InitForm()
    End Sub

    Private Sub InitForm()
        On Error Resume Next
        Me.picStato.SizeMode = PictureBoxSizeMode.AutoSize
        Me.picStato.Padding = New Padding(0, 3, 0, 3)

        Me.picAnalisi.Image = My.Resources.Resources.info_red
        Me.picAnalisi.Cursor = Cursors.Hand
        Me.picAnalisi.SizeMode = PictureBoxSizeMode.AutoSize
        Me.picAnalisi.Padding = New Padding(0, 3, 0, 3)
        Me.picAnalisi.Visible = False
        Tooltip_Crea(Me.picAnalisi, String.Empty, My.Resources.Analizza_la_verifica_negativa.ToUpper & vbCrLf & My.Resources.Segui_i_suggerimenti_di_TERMOLOG, String.Empty, False)

        Me.lblTitolo.Font = clFont.FontStandard(10, False)
        Me.lblTitolo.Padding = New Padding(0, 3, 0, 3)
        Me.lblTitolo.Margin = New Padding(0)
        Me.lblNote.Font = New Font(Me.Font.FontFamily, 8, FontStyle.Italic)
        Me.lblNote.Padding = New Padding(0, 3, 0, 3)
        Me.lblNote.Margin = New Padding(0)

        ' The height follows the inner table plus 5 pixels, after the paddings above have been
        ' applied.
        Me.Height = tblVerifica.Height + 5
    End Sub

    Private Sub InitTipoVerifica(value As VERIFICHE_DETRAZIONE)
        On Error Resume Next
        tipoVerifica = value
        Me.Titolo = Verifica_Titolo(value)
        ' Resetting to ND also hides the analysis icon through the Verifica setter.
        Me.Verifica = STATO_VERIFICA.ND
    End Sub

#End Region

#Region "Eventi"

    Public Event SelectedChanged(sender As Object, verifica As VERIFICHE_DETRAZIONE)
    Public Event Analisi(sender As Object, verifica As VERIFICHE_DETRAZIONE)

    Private Sub tblVerifica_MouseClick(sender As Object, e As MouseEventArgs) Handles MyBase.MouseClick, tblVerifica.MouseClick, lblTitolo.MouseClick, lblNote.MouseClick, picStato.MouseClick
        ' The guard stops repeated clicks on a selected tile from raising SelectedChanged again.
        If (Me.Selected) Then Exit Sub
        Me.Selected = True
    End Sub

    Private Sub picAnalisi_MouseClick(sender As Object, e As MouseEventArgs) Handles picAnalisi.MouseClick
        ' Selection comes first, so Analisi handlers see this tile already selected.
        tblVerifica_MouseClick(sender, e)
        RaiseEvent Analisi(Me, Me.VerificaDetrazione)
    End Sub

    Private Sub ctrVerificaDetrazione_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' Releases the font created in the field initializer.
        fontSelezionato.Dispose()
    End Sub

#End Region

End Class
End Namespace
