' Builds a selectable tile for one CAM criterion, made of a title label, a note label, a status
' icon and an analysis icon. Setting VerificaCAM takes the title from clCAM and resets the state
' to ND. The Verifica setter then chooses the icon and note, and shows the analysis icon only on a
' failed check. Clicking any part of the tile selects it and raises SelectedChanged. Clicking the
' analysis icon also raises Analisi. A click never deselects, so only outside code clears
' Selected.
Option Strict On
Option Explicit On
Option Infer On

Imports Termolog.BonusFiscali.clBonusFiscali
Imports Termolog.Strumenti

Namespace CAM
Public Class ctrPiastrellaCAM

#Region "Proprietà"

    ' Proprietà per definire/reperire il criterio CAM associato alla piastrella 
    Private tipoVerifica As clCAM.CRITERI_CAM = clCAM.CRITERI_CAM.Prestazione_DRM_2_3_2
    Private stato As STATO_VERIFICA = STATO_VERIFICA.ND
    ''' <summary>
    ''' The tile owns this bold font, 11 pt in the standard font's family. It is reused on every
    ''' selection instead of being rebuilt, and it is disposed in the Disposed handler.
    ''' </summary>
    Private fontSelezionato As Font = New Font(clFont.FontStandard(10).FontFamily, 11, FontStyle.Bold)
    Private selezionato As Boolean = False

    <System.ComponentModel.Category("Aspetto")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(clCAM.CRITERI_CAM.Prestazione_DRM_2_3_2)> _
    <System.ComponentModel.Description("Imposta il decreto da visualizzare.")> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Property VerificaCAM() As clCAM.CRITERI_CAM
        Get
            Return tipoVerifica
        End Get
        Set(value As clCAM.CRITERI_CAM)
            ' Goes through InitTipoVerifica, so changing the criterion also replaces the title and
            ' drops any earlier result back to ND.
            InitTipoVerifica(value)
        End Set
    End Property

    <System.ComponentModel.Category("Aspetto")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Description("Titolo del decreto.")> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Property Titolo() As String
        Get
            Return lblTitolo.Text
        End Get
        Set(value As String)
            lblTitolo.Text = value
        End Set
    End Property

    <System.ComponentModel.Category("Aspetto")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Description("Note aggiuntive della verifica.")> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Property Note() As String
        Get
            Return lblNote.Text
        End Get
        Set(value As String)
            lblNote.Text = value
        End Set
    End Property

    ' Proprietà per definire lo stato della verifica
    <System.ComponentModel.Category("Aspetto")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(STATO_VERIFICA.ND)> _
    <System.ComponentModel.Description("Imposta lo stato della verifica del criterio.")> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Overloads Property Verifica() As STATO_VERIFICA
        Get
            Return stato
        End Get
        Set(value As STATO_VERIFICA)
            stato = value
            ' Every assignment hides the analysis icon; only a failed check shows it again.
            picAnalisi.Visible = False
            ' Each listed state overwrites Note, so text set earlier by the caller is lost. A
            ' value outside these three cases keeps the old icon and note, but the analysis icon
            ' stays hidden.
            Select Case stato
                Case STATO_VERIFICA.ND
                    picStato.Image = My.Resources.Resources.punto_grigio_24
                    Note = My.Resources.Non_verificato0

                Case STATO_VERIFICA.Verificato
                    picStato.Image = My.Resources.Resources.punto_verde_24
                    Note = "Verifica superata"
                Case STATO_VERIFICA.NonVerificato
                    picStato.Image = My.Resources.Resources.punto_rosso_24
                    Note = "Verifica non superata"
                    picAnalisi.Visible = True
            End Select
        End Set
    End Property

    ' Propietà per mostrare la selezione del controllo
    <System.ComponentModel.Category("Aspetto")> _
<System.ComponentModel.Browsable(True)> _
<System.ComponentModel.DefaultValue(False)> _
<System.ComponentModel.Description("Imposta se il controllo è selezionato.")> _
<System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Overloads Property Selected() As Boolean
        Get
            Return selezionato
        End Get
        Set(value As Boolean)
            selezionato = value
            ' SelectedChanged is raised every time True is assigned, even when the tile was
            ' already selected, because the setter does not compare with the old value.
            ' Deselecting raises nothing.
            If value Then
                lblNote.BackColor = Strumenti.CostantiColori.VERDE_CHIARO
                lblTitolo.BackColor = Strumenti.CostantiColori.VERDE_CHIARO
                lblTitolo.Font = fontSelezionato
                RaiseEvent SelectedChanged(Me, VerificaCAM)
            Else
                ' Deselection returns the labels to the tile's own BackColor and to the standard
                ' 10 pt font, not to the bold one.
                lblNote.BackColor = Me.BackColor
                lblTitolo.BackColor = Me.BackColor
                lblTitolo.Font = clFont.FontStandard(10)
            End If
        End Set
    End Property

#End Region

#Region "Init Form"

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        InitForm()

    End Sub

    Private Sub InitForm()

        ' With On Error Resume Next, any layout step that fails is skipped and the rest still run.
        On Error Resume Next

        picStato.SizeMode = PictureBoxSizeMode.AutoSize
        picStato.Padding = New Padding(0, 3, 0, 3)

        picAnalisi.Image = My.Resources.Resources.info_red
        picAnalisi.Cursor = Cursors.Hand
        picAnalisi.SizeMode = PictureBoxSizeMode.AutoSize
        picAnalisi.Padding = New Padding(0, 3, 0, 3)
        picAnalisi.Visible = False

        Strumenti.Tooltip.Tooltip_Crea(picAnalisi, String.Empty, My.Resources.Analizza_la_verifica_negativa.ToUpper & vbNewLine & My.Resources.Segui_i_suggerimenti_di_TERMOLOG, String.Empty, False)

        lblTitolo.Font = clFont.FontStandard(10)
        lblTitolo.Padding = New Padding(0, 3, 0, 3)
        lblTitolo.Margin = New Padding(0)

        ' Uses the tile's own Font family at 8 pt italic, not the standard font family used for
        ' the title.
        lblNote.Font = New Font(Font.FontFamily, 8, FontStyle.Italic)
        lblNote.Padding = New Padding(0, 3, 0, 3)
        lblNote.Margin = New Padding(0)

        ' Sizes the tile to the table plus 5 pixels. For example, a 40-pixel table gives a
        ' 45-pixel tile.
        Height = tblVerifica.Height + 5

    End Sub

    Private Sub InitTipoVerifica(value As clCAM.CRITERI_CAM)

        ' Errors are skipped here as well. The field is stored first, so later reads of
        ' VerificaCAM see the new criterion even if the title lookup fails.
        On Error Resume Next

        tipoVerifica = value
        Titolo = clCAM.Criterio_Titolo(tipoVerifica)
        ' Resets the grey icon and the not-verified note, and hides the analysis icon.
        Verifica = STATO_VERIFICA.ND

    End Sub


#End Region

#Region "EVENTI PUBBLICI"
    Event SelectedChanged(sender As Object, verifica As clCAM.CRITERI_CAM)
    Event Analisi(sender As Object, verifica As clCAM.CRITERI_CAM)
#End Region

#Region "EVENTI CONTROLLO"

    Private Sub tblVerifica_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick, tblVerifica.MouseClick, lblTitolo.MouseClick, lblNote.MouseClick, picStato.MouseClick
        ' This guard stops repeated clicks from raising SelectedChanged again. Because of it, a
        ' click can only select the tile.
        If Selected Then Exit Sub
        Selected = True
    End Sub

    Private Sub picAnalisi_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles picAnalisi.MouseClick
        ' Selecting first means that, on an unselected tile, SelectedChanged is raised before
        ' Analisi.
        tblVerifica_MouseClick(sender, e)
        RaiseEvent Analisi(Me, VerificaCAM)
    End Sub

    Private Sub ctrPiastrellaCAM_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        fontSelezionato.Dispose()
    End Sub

#End Region

End Class
End Namespace
