' Handles the window form's frame, glass and limit-check inputs, and paints the panel that
' compares the window's Uw with a limit value. Choosing a frame material rebuilds the type list,
' and choosing a type rebuilds the thickness or bar list; the catalogue used depends on whether
' cmbTelaio_UNI is on its first entry. These handlers, like the Ug, psi_g, Uf and DR handlers,
' write into the first or second glass or frame of istanzaFinestra, chosen by
' LinkLabelPrimoSecondo_GEOMETRIA.Tag, and then trigger a recalculation. DisegnaVerifiche draws an
' optional superbonus row and an ordinary row, each with a red or green dot. Their limits come
' from ULimiteStruttura, fed either by the archive inputs (year, zone index, limits) when nomeDb
' equals Programma.Nome_db, or by progettoCorrente otherwise. Option Compare Text makes string =
' and <> comparisons here case-insensitive.
Option Compare Text

Imports System.IO
Imports Syncfusion.Windows.Forms.Tools.XPMenus
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports System.Windows.Forms

Partial Public Class frm_Finestra
    Inherits RensaTra.LogicalForm

#Region "Tipologia e materiale"

    ''' <summary>
    ''' Rebuilds cmbTipo_Telaio for the chosen material and then selects its first entry, which
    ''' raises cmbTipo_Telaio_SelectedIndexChanged; for the bar material that handler fills the
    ''' thickness combo. With cmbTelaio_UNI on index 0 the thickness combo is DropDown, so free
    ''' values can be typed; otherwise it is DropDownList and only listed values can be picked.
    ''' </summary>
    Private Sub cmbMateriale_Telaio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMaterialeTelaio_Telaio.SelectedIndexChanged
        ' Any failing statement is skipped and execution continues, so a partly rebuilt list still
        ' reaches the recalculation at the end.
        On Error Resume Next
        ' With no material selected (-1, as after a Clear), nothing is mapped, nothing is rebuilt
        ' and no recalculation runs.
        If Me.cmbMaterialeTelaio_Telaio.SelectedIndex = -1 Then Exit Sub
        ToolTip1.SetToolTip(Me.cmbMaterialeTelaio_Telaio, Me.cmbMaterialeTelaio_Telaio.Text)
        If Me.cmbTelaio_UNI.SelectedIndex = 0 Then
            Me.cmbSpessore_Telaio.DropDownStyle = ComboBoxStyle.DropDown
            Select Case Me.cmbMaterialeTelaio_Telaio.SelectedIndex
                Case 0 ' metallo
                    cmbTipo_Telaio.Items.Clear()
                    cmbTipo_Telaio.Items.Add(My.Resources.serr_Con_anima_di_metallo)
                    Me.cmbTipo_Telaio.SelectedIndex = 0
                    Me.cmbTipo_Telaio.Enabled = True
                    ' The thickness does not apply to this material, so the combo is disabled and
                    ' its previous selection is cleared with -1.
                    Me.cmbSpessore_Telaio.Enabled = False
                    Me.cmbSpessore_Telaio.SelectedIndex = -1
                Case 1 ' pvc
                    cmbTipo_Telaio.Items.Clear()
                    cmbTipo_Telaio.Items.Add(My.Resources.serr_Con_due_camere)
                    cmbTipo_Telaio.Items.Add(My.Resources.serr_Con_tre_camere)
                    Me.cmbTipo_Telaio.SelectedIndex = 0
                    Me.cmbTipo_Telaio.Enabled = True
                    Me.cmbSpessore_Telaio.Enabled = False
                    Me.cmbSpessore_Telaio.SelectedIndex = -1
                Case 2, 3 ' legno tenero, d, ibridi
                    cmbTipo_Telaio.Items.Clear()
                    cmbTipo_Telaio.Items.Add(My.Resources.serr_Legno_duro)
                    cmbTipo_Telaio.Items.Add(My.Resources.serr_Legno_tenero)
                    Me.cmbTipo_Telaio.SelectedIndex = 0
                    Me.cmbTipo_Telaio.Enabled = True
                    ' The same combo holds either a cross thickness or a bar distance or length,
                    ' so its label is switched to match the list being loaded.
                    Me.lblSpessoreDistanza10077.Text = My.Resources.serr_Spessore_trasversale
                    Me.cmbSpessore_Telaio.Items.Clear()
                    Me.cmbSpessore_Telaio.Items.Add("20")
                    Me.cmbSpessore_Telaio.Items.Add("30")
                    Me.cmbSpessore_Telaio.Items.Add("40")
                    Me.cmbSpessore_Telaio.Items.Add("50")
                    Me.cmbSpessore_Telaio.Items.Add("70")
                    Me.cmbSpessore_Telaio.Items.Add("100")
                    Me.cmbSpessore_Telaio.Items.Add("130")
                    Me.cmbSpessore_Telaio.Items.Add("160")
                    ' The first entry is picked only when nothing is shown, so a value already in
                    ' the editable text is kept across a material change.
                    If Me.cmbSpessore_Telaio.Text = "" Then Me.cmbSpessore_Telaio.SelectedIndex = 0
                    Me.cmbSpessore_Telaio.Enabled = True
                ' For this material the thickness list depends on the type, so it is filled by
                ' cmbTipo_Telaio_SelectedIndexChanged, which runs when type 0 is selected just
                ' below.
                Case 4 ' acciaio / ALU
                    cmbTipo_Telaio.Items.Clear()
                    cmbTipo_Telaio.Items.Add(My.Resources.serr_Con_taglio_termico)
                    cmbTipo_Telaio.Items.Add(My.Resources.serr_Senza_taglio_termico)
                    Me.cmbTipo_Telaio.SelectedIndex = 0
                    Me.cmbTipo_Telaio.Enabled = True
            End Select
        Else
            ' DropDownList accepts only listed values, so this catalogue always selects an entry
            ' instead of keeping typed text.
            Me.cmbSpessore_Telaio.DropDownStyle = ComboBoxStyle.DropDownList
            Select Case Me.cmbMaterialeTelaio_Telaio.SelectedIndex
                Case 0 ' metallo
                    cmbTipo_Telaio.Items.Clear()
                    cmbTipo_Telaio.Items.Add(My.Resources.serr_Con_anima_di_metallo)
                    Me.cmbTipo_Telaio.SelectedIndex = 0
                    Me.cmbTipo_Telaio.Enabled = True
                    Me.cmbSpessore_Telaio.Enabled = False
                    Me.cmbSpessore_Telaio.SelectedIndex = -1
                Case 1 ' pvc
                    cmbTipo_Telaio.Items.Clear()
                    cmbTipo_Telaio.Items.Add(My.Resources.serr_Con_due_camere)
                    cmbTipo_Telaio.Items.Add(My.Resources.serr_Con_tre_camere)
                    cmbTipo_Telaio.Items.Add(My.Resources.serr_Con_cinque_camere)
                    cmbTipo_Telaio.Items.Add(My.Resources.serr_Con_sei_camere)
                    Me.cmbTipo_Telaio.SelectedIndex = 0
                    Me.cmbTipo_Telaio.Enabled = True
                    Me.cmbSpessore_Telaio.Enabled = False
                    Me.cmbSpessore_Telaio.SelectedIndex = -1
                ' This catalogue has four materials, so wood is index 2 and the bar material is
                ' index 3, not 4. cmbTipo_Telaio_SelectedIndexChanged tests the same index.
                Case 2 ' legno tenero, duro
                    cmbTipo_Telaio.Items.Clear()
                    cmbTipo_Telaio.Items.Add(My.Resources.serr_Legno_duro_rovere_mogano_iroko)
                    cmbTipo_Telaio.Items.Add(My.Resources.serr_Legno_tenero_pino_abete_larice)
                    Me.cmbTipo_Telaio.SelectedIndex = 0
                    Me.cmbTipo_Telaio.Enabled = True
                    Me.lblSpessoreDistanza10077.Text = My.Resources.serr_Spessore_trasversale
                    Me.cmbSpessore_Telaio.Items.Clear()
                    Me.cmbSpessore_Telaio.Items.Add("50")
                    Me.cmbSpessore_Telaio.Items.Add("60")
                    Me.cmbSpessore_Telaio.Items.Add("70")
                    Me.cmbSpessore_Telaio.Items.Add("90")
                    ' The first thickness (50) is always selected here, because a DropDownList
                    ' cannot hold a free value.
                    Me.cmbSpessore_Telaio.SelectedIndex = 0
                    Me.cmbSpessore_Telaio.Enabled = True
                Case 3 ' acciaio / ALU
                    cmbTipo_Telaio.Items.Clear()
                    cmbTipo_Telaio.Items.Add(My.Resources.serr_Con_taglio_termico)
                    cmbTipo_Telaio.Items.Add(My.Resources.serr_Senza_taglio_termico)
                    Me.cmbTipo_Telaio.SelectedIndex = 0
                    Me.cmbTipo_Telaio.Enabled = True
            End Select
        End If
        ' When mantieniValori is True, only the lists are rebuilt and this handler does not
        ' recalculate. Selecting a type above can still reach DaFormAIstanza_e_Calcola_Uf through
        ' cmbTipo_Telaio's handler, which has no such check.
        If Me.mantieniValori = False Then
            ' Tag = 1 selects the first element, the same test the value handlers use to write
            ' primoVetro and primoTelaio. IIf evaluates both arguments, which is harmless here
            ' because they are constants.
            Me.DaFormAIstanza_e_Calcola_Uf(IIf(Me.LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))
        End If
    End Sub

    ''' <summary>
    ''' Only for the bar material does the type decide the thickness combo. The first type fills it
    ''' with bar distances or length ranges and enables it; the second clears its selection and
    ''' disables it. The handler then always recalculates, whatever mantieniValori holds.
    ''' </summary>
    Private Sub cmbTipo_Telaio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipo_Telaio.SelectedIndexChanged
        On Error Resume Next
        ToolTip1.SetToolTip(Me.cmbTipo_Telaio, Me.cmbTipo_Telaio.Text)
        If Me.cmbTelaio_UNI.SelectedIndex = 0 Then
            If Me.cmbMaterialeTelaio_Telaio.SelectedIndex = 4 Then ' asta
                Select Case Me.cmbTipo_Telaio.SelectedIndex
                    Case 0 ' "asta con taglio"
                        Me.lblSpessoreDistanza10077.Text = My.Resources.Distanza_barrette_mm
                        Me.cmbSpessore_Telaio.Items.Clear()
                        ' Adds the Integers 4 to 36 inclusive, 33 entries, as numbers rather than
                        ' strings, so index 0 is 4.
                        For g As Integer = 4 To 36
                            Me.cmbSpessore_Telaio.Items.Add(g)
                        Next
                        If Me.cmbSpessore_Telaio.Text = "" Then Me.cmbSpessore_Telaio.SelectedIndex = 0
                        Me.cmbSpessore_Telaio.Enabled = True
                    Case 1 '"asta senza taglio"
                        Me.cmbSpessore_Telaio.SelectedIndex = -1
                        Me.cmbSpessore_Telaio.Enabled = False
                End Select
            End If
        Else
            If Me.cmbMaterialeTelaio_Telaio.SelectedIndex = 3 Then ' asta
                Select Case Me.cmbTipo_Telaio.SelectedIndex
                    Case 0 ' "asta con taglio"
                        Me.lblSpessoreDistanza10077.Text = My.Resources.Lunghezza_barrette_mm
                        Me.cmbSpessore_Telaio.Items.Clear()
                        ' These entries are range text such as "14-16", not single numbers.
                        Me.cmbSpessore_Telaio.Items.Add("14-16")
                        Me.cmbSpessore_Telaio.Items.Add("22-28")
                        Me.cmbSpessore_Telaio.Items.Add("30-36")
                        Me.cmbSpessore_Telaio.Items.Add("36-42")
                        Me.cmbSpessore_Telaio.Items.Add("52-58")
                        Me.cmbSpessore_Telaio.SelectedIndex = 0
                        Me.cmbSpessore_Telaio.Enabled = True
                    Case 1 '"asta senza taglio"
                        Me.cmbSpessore_Telaio.SelectedIndex = -1
                        Me.cmbSpessore_Telaio.Enabled = False
                End Select
            End If
        End If
        Me.DaFormAIstanza_e_Calcola_Uf(IIf(Me.LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))
    End Sub

    ''' <summary>
    ''' Text typed into the editable combo does not change the selection, so each key release
    ''' recalculates to pick up the typed value.
    ''' </summary>
    Private Sub cmbSpessore_Telaio_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbSpessore_Telaio.KeyUp
        Me.DaFormAIstanza_e_Calcola_Uf(IIf(Me.LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))
    End Sub

    ''' <summary>
    ''' This also fires when the handlers above set SelectedIndex, including -1, so one material
    ''' change can recalculate more than once.
    ''' </summary>
    Private Sub cmbSpessore_Distanza10077_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSpessore_Telaio.SelectedIndexChanged
        Me.DaFormAIstanza_e_Calcola_Uf(IIf(Me.LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))
    End Sub

#End Region

#Region "Vetro"

    ''' <summary>
    ''' Stores Ug in the first or second glass, chosen by the geometry Tag, then refreshes the U
    ''' calculation and the check panel.
    ''' </summary>
    Private Sub txtUg_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUg.ValueChanged
        On Error Resume Next
        ' While dataListener is missing or suspended, edits are ignored and nothing is written to
        ' istanzaFinestra.
        If Me.dataListener Is Nothing OrElse Me.dataListener.IsSospeso = True Then Exit Sub
        ' An empty field yields Nothing, and the stored Ug is then left unchanged.
        If Me.txtUg.Value Is Nothing Then Exit Sub
        If CShort(Me.LinkLabelPrimoSecondo_GEOMETRIA.Tag) = 1 Then
            Me.istanzaFinestra.primoVetro.Ug = Me.txtUg.Value
        Else
            Me.istanzaFinestra.secondoVetro.Ug = Me.txtUg.Value
        End If
        Me.CalcoloU_AggiornaVerificaTrasmittanza()
    End Sub

    ''' <summary>
    ''' Same pattern as txtUg_ValueChanged, applied to the glass psiG.
    ''' </summary>
    Private Sub txtPsi_g_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPsi_g.ValueChanged
        On Error Resume Next
        If Me.dataListener Is Nothing OrElse Me.dataListener.IsSospeso = True Then Exit Sub
        If Me.txtPsi_g.Value Is Nothing Then Exit Sub
        If CShort(Me.LinkLabelPrimoSecondo_GEOMETRIA.Tag) = 1 Then
            Me.istanzaFinestra.primoVetro.psiG = Me.txtPsi_g.Value
        Else
            Me.istanzaFinestra.secondoVetro.psiG = Me.txtPsi_g.Value
        End If
        Me.CalcoloU_AggiornaVerificaTrasmittanza()
    End Sub

#End Region

#Region "Telaio"

    ''' <summary>
    ''' Same pattern for the frame: Uf goes to primoTelaio or secondoTelaio and the U calculation is
    ''' refreshed.
    ''' </summary>
    Private Sub txtUf_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUf.ValueChanged
        On Error Resume Next
        If Me.dataListener Is Nothing OrElse Me.dataListener.IsSospeso = True Then Exit Sub
        If Me.txtUf.Value Is Nothing Then Exit Sub
        If CShort(Me.LinkLabelPrimoSecondo_GEOMETRIA.Tag) = 1 Then
            Me.istanzaFinestra.primoTelaio.Uf = Me.txtUf.Value
        Else
            Me.istanzaFinestra.secondoTelaio.Uf = Me.txtUf.Value
        End If
        Me.CalcoloU_AggiornaVerificaTrasmittanza()
    End Sub

#End Region

#Region "Coniglioierina"

    ''' <summary>
    ''' CSng on empty or non-numeric text raises an error; Resume Next skips the assignment, so DR
    ''' keeps its last value while the recalculation still runs. The conversion follows the current
    ''' culture's decimal separator.
    ''' </summary>
    Private Sub txtDR_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDR.KeyUp
        On Error Resume Next
        Me.istanzaFinestra.DR = CSng(txtDR.Text)
        Me.CalcoloU_AggiornaVerificaTrasmittanza()
    End Sub

#End Region


    ''' <summary>
    ''' pctImmagine.Tag holds the full path of the chosen image, and its folder becomes the dialog's
    ''' starting folder.
    ''' </summary>
    Private Sub Immagine_Chiedi()
        On Error Resume Next
        Dim nomeinit As String = ""
        If Me.pctImmagine.Tag <> "" Then
            nomeinit = IO.Path.GetDirectoryName(Me.pctImmagine.Tag)
        End If
        Dim nome As String = TERMOLOG.Strumenti.Programma.ChiediFileImmagine(nomeinit, True)
        ' A cancelled dialog returns an empty name, which leaves both Tag and the preview on the
        ' earlier image.
        If nome = "" Then Exit Sub
        Me.pctImmagine.Tag = nome
        Me.Immagine_Anteprima(nome)
    End Sub
    ''' <summary>
    ''' Clearing the image first means a missing or unloadable file leaves the box empty instead of
    ''' showing the previous picture.
    ''' </summary>
    Private Sub Immagine_Anteprima(ByVal nome As String)
        On Error Resume Next
        Me.pctImmagine.Image = Nothing
        Me.pctImmagine.SizeMode = PictureBoxSizeMode.Zoom
        If File.Exists(nome) Then
            ' Lowercasing makes the extension test case-insensitive. DXF and DWG files are
            ' rendered by Immagini.AnteprimaDXFDWG at the box size, and the image file it names is
            ' loaded.
            If nome.ToLower.EndsWith(".dxf") Or nome.ToLower.EndsWith(".dwg") Then
                Dim NomeImmagine As String = Immagini.AnteprimaDXFDWG(Me.pctImmagine.Width, Me.pctImmagine.Height, nome)
                Me.pctImmagine.Image = Immagini.CaricaImmagine(NomeImmagine)
            Else
                Me.pctImmagine.Image = Immagini.CaricaImmagine(nome)
            End If
        Else
            Me.pctImmagine.Refresh()
        End If
    End Sub
    Private Sub pctImmagine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pctImmagine.Click
        Me.Immagine_Chiedi()
    End Sub

#Region "PannelloUlimite"

    ''' <summary>
    ''' Repainting PanelVerifiche redraws the Uw check from the current form values.
    ''' </summary>
    Private Sub AggiornaVerificaTrasmittanza()
        Me.PanelVerifiche.Refresh()
    End Sub
    ''' <summary>
    ''' The tooltip and its two fonts are created once per form and reused on every repaint.
    ''' </summary>
    Private ReadOnly toolTpVerificaU As New Syncfusion.Windows.Forms.Tools.ToolTipInfo
    Private ReadOnly fontToolTpHeader As New Font("Segoe UI", 8.0!, FontStyle.Bold)
    Private ReadOnly fontToolTpBody As New Font("Segoe UI", 8.0!)
    Private Sub AggiornaToolTipVerificaU()
        On Error Resume Next
        Dim toolTp As Syncfusion.Windows.Forms.Tools.ToolTipInfo = Me.toolTpVerificaU
        toolTp.Header.Font = Me.fontToolTpHeader
        toolTp.Header.Text = My.Resources.Trasmittanza_limite
        toolTp.BackColor = Color.WhiteSmoke
        toolTp.Body.Font = Me.fontToolTpBody
        ' The last-but-one argument is True when working on the archive database (nomeDb equals
        ' Programma.Nome_db), matching how the limit is computed below.
        toolTp.Body.Text = LimitiENormative.ToolTipVerificaU(Me.cmbLimiti.Text, Me.nomeDb = Termolog.Strumenti.Programma.Nome_db, True)
        Me.SuperToolTip1.SetToolTip(Me.PanelVerifiche, toolTp)
        Me.SuperToolTip1.ToolTipDuration = 10
    End Sub

    ''' <summary>
    ''' Draws up to two rows, each a 16-pixel dot (red when Uw exceeds the limit, otherwise green)
    ''' plus text. Only the white background is drawn when the direction is LOCALE_INTERNO_ALLA_ZONA
    ''' or chkTrasmittanzaSerramento is unchecked.
    ''' </summary>
    Private Sub DisegnaVerifiche(ByVal Canvas As Graphics)
        On Error Resume Next
        Canvas.Clear(Color.White)
        If ClGlobal.VERSO_DaStringaAEnum(Me.cmbDisperdeVerso.Text) = ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA Then Exit Sub
        If Me.chkTrasmittanzaSerramento.Checked Then
            Me.AggiornaToolTipVerificaU()
            Dim x_Testo_UL, x_Ver_UL, y_UL As Single
            Dim FormatoTestoRigaInferiore As New StringFormat
            FormatoTestoRigaInferiore.Alignment = StringAlignment.Near
            FormatoTestoRigaInferiore.LineAlignment = StringAlignment.Center
            Dim Testo_UL As String = String.Empty
            Dim pennello As SolidBrush = Brushes.Black
            Dim w, y_Ver_UL As Single
            Dim Rett As New Rectangle(0, 0, Me.PanelVerifiche.Width - 1, Me.PanelVerifiche.Height - 1)
            ' One text row is half the panel height.
            Dim AG As Single = Me.PanelVerifiche.Height / 2
            Dim u_limite As Double
            ' The value compared is txtUw's, while the gate further down tests txtUw_corretta's
            ' text.
            Dim u_Uw As Single = Me.txtUw.TextBox.Value
            Dim u_punto_verde As Single = 16

            ' Layout: the dot sits at x=16 and the text starts at x=36 (16+16+4). The dot is
            ' centred in the top quarter; for a 60-pixel panel, AG=30 and the dot's top is 15-8=7.
            w = u_punto_verde
            x_Ver_UL = w
            x_Testo_UL = x_Ver_UL + u_punto_verde + 4
            y_UL = 0
            y_Ver_UL = Me.PanelVerifiche.Height / 4 - u_punto_verde / 2

            ' The superbonus row is drawn only when the project has SuperBonus set and the
            ' direction is not ZONA_NON_RISCALDATA_o_SERRA_SOLARE.
            If TERMOLOG.Archivi.ClGlobal.prog IsNot Nothing AndAlso TERMOLOG.Archivi.ClGlobal.prog.SuperBonus AndAlso ClGlobal.VERSO_DaStringaAEnum(Me.cmbDisperdeVerso.Text) <> ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE Then

                u_limite = Me.CalcolaULimiteRispettoAllaFormSB()

                If Termolog.Strumenti.Programma.VersioneDEMO = True Then
                    Testo_UL = My.Resources.Trasmittanza_serramento_Demo
                    Canvas.DrawImage(My.Resources.verde, New Rectangle(x_Ver_UL, y_Ver_UL, u_punto_verde, u_punto_verde))
                    Canvas.DrawString(Testo_UL, Me.pFontStd, Brushes.Black, x_Testo_UL, y_UL, FormatoTestoRigaInferiore)
                Else
                    Dim TestoZona As String

                    If Me.nomeDb <> Programma.Nome_db Then
                        Dim Zona As String = Archivi.Elementi.Comune.DaIndexAZona(Me.progettoCorrente.istanzaComune.ZonaClimatica_INDICE)
                        TestoZona = String.Format(" ({0})", My.Resources.requisiti_ecobonus__Zona & Zona)
                    Else
                        Dim Zona As String = Archivi.Elementi.Comune.DaIndexAZona(Me.pIndiceZonaComune)
                        TestoZona = String.Format(" ({0})", My.Resources.requisiti_ecobonus__Zona & Zona)
                    End If

                    ' Red needs both values positive and Uw above the limit. For example, Uw 1.40
                    ' against a limit of 1.30 draws "1.40 > 1.30 W/m²K" in red. A limit of 0, as
                    ' returned after a failed calculation, never turns red.
                    If u_Uw > 0 And u_limite > 0 And u_Uw > u_limite Then
                        Testo_UL = My.Resources.trasmittanza_oltre_i_limiti_di_legge & vbCrLf
                        Testo_UL &= Format(u_Uw, Formattazione.FormatU) & " > " & Format(u_limite, Formattazione.FormatU) & " W/m²K"
                        pennello = Brushes.Red
                        Canvas.DrawImage(My.Resources.rosso, New Rectangle(x_Ver_UL, y_Ver_UL, u_punto_verde, u_punto_verde))
                    Else
                        ' With Uw not positive, no dot is drawn and only the zone text is
                        ' appended.
                        If u_Uw > 0 Then
                            Testo_UL = My.Resources.Trasmittanza_superbonus_OK & vbCrLf
                            Testo_UL &= Format(u_Uw, Formattazione.FormatU) & " <= " & Format(u_limite, Formattazione.FormatU) & " W/m²K"
                            pennello = Brushes.Black
                            Canvas.DrawImage(My.Resources.verde, New Rectangle(x_Ver_UL, y_Ver_UL, u_punto_verde, u_punto_verde))
                        End If
                    End If
                    Testo_UL &= TestoZona

                    If Testo_UL <> "" Then
                        Rett = New Rectangle(x_Testo_UL, y_UL, Me.PanelVerifiche.Width - x_Testo_UL, AG)
                        Canvas.DrawString(Testo_UL, Me.pFontStd, pennello, Rett, FormatoTestoRigaInferiore)
                    End If

                End If

                ' Moves to the second row. For a 60-pixel panel, y_UL becomes 47, the text box
                ' drawn below starts at 47-15=32, and the dot's top moves from 7 to 37.
                y_UL += AG + AG / 2 + 2
                y_Ver_UL += AG
            Else
                ' Without a superbonus row, the ordinary row takes the whole height. For 60
                ' pixels, the centre is 30, the text box spans 0 to 60 and the dot's top is 22.
                y_UL = Me.PanelVerifiche.Height / 2
                y_Ver_UL = y_UL - u_punto_verde / 2
                AG = Me.PanelVerifiche.Height
            End If

            ' In archive mode, the limit needs a year and a zone index (-1 means none), so the
            ' ordinary row is skipped without them. The StringFormat is disposed before each early
            ' exit.
            If Me.nomeDb = Programma.Nome_db Then
                If Me.cmbAnno.Text = "" Then FormatoTestoRigaInferiore.Dispose() : Exit Sub
                If Me.pIndiceZonaComune = -1 Then FormatoTestoRigaInferiore.Dispose() : Exit Sub
            End If
            If Me.txtUw_corretta.Text = "" Then FormatoTestoRigaInferiore.Dispose() : Exit Sub
            u_limite = Me.CalcolaULimiteRispettoAllaForm

            If Termolog.Strumenti.Programma.VersioneDEMO = True Then
                Testo_UL = My.Resources.Trasmittanza_serramento_Demo
                Canvas.DrawImage(My.Resources.verde, New Rectangle(x_Ver_UL, y_Ver_UL, u_punto_verde, u_punto_verde))
                Canvas.DrawString(Testo_UL, Me.pFontStd, Brushes.Black, x_Testo_UL, y_UL, FormatoTestoRigaInferiore)
            Else
                Dim TestoZona As String

                If Me.nomeDb <> Programma.Nome_db Then
                    Dim Zona As String = Archivi.Elementi.Comune.DaIndexAZona(Me.progettoCorrente.istanzaComune.ZonaClimatica_INDICE)
                    ' Unlike the superbonus row, this zone text also carries the year: the
                    ' project's annoDataDIA, or cmbAnno in archive mode.
                    TestoZona = String.Format(" ({0})", "Zona " & Zona & " - " & Me.progettoCorrente.annoDataDIA)
                Else
                    Dim Zona As String = Archivi.Elementi.Comune.DaIndexAZona(Me.pIndiceZonaComune)
                    TestoZona = String.Format(" ({0})", "Zona " & Zona & " - " & Me.cmbAnno.Text)
                End If

                If u_Uw > 0 And u_limite > 0 And u_Uw > u_limite Then
                    Testo_UL = My.Resources.trasmittanza_oltre_i_limiti_di_legge & vbCrLf
                    Testo_UL &= Format(u_Uw, Formattazione.FormatU) & " > " & Format(u_limite, Formattazione.FormatU) & " W/m²K"
                    pennello = Brushes.Red
                    Canvas.DrawImage(My.Resources.rosso, New Rectangle(x_Ver_UL, y_Ver_UL, u_punto_verde, u_punto_verde))
                Else
                    If u_Uw > 0 Then
                        Testo_UL = My.Resources.Trasmittanza_OK & vbCrLf
                        Testo_UL &= Format(u_Uw, Formattazione.FormatU) & " <= " & Format(u_limite, Formattazione.FormatU) & " W/m²K"
                        pennello = Brushes.Black
                        Canvas.DrawImage(My.Resources.verde, New Rectangle(x_Ver_UL, y_Ver_UL, u_punto_verde, u_punto_verde))
                    End If
                End If
                Testo_UL &= TestoZona

                If Testo_UL <> "" Then
                    Rett = New Rectangle(x_Testo_UL, y_UL - AG / 2, Me.PanelVerifiche.Width - x_Testo_UL, AG)
                    Canvas.DrawString(Testo_UL, Me.pFontStd, pennello, Rett, FormatoTestoRigaInferiore)
                End If
            End If
            FormatoTestoRigaInferiore.Dispose()
        End If

    End Sub
    ''' <summary>
    ''' In archive mode, the municipality, year and limits become editable for the user to choose.
    ''' Otherwise they are copied from progettoCorrente and the zone index is refreshed. The final
    ''' Refresh repaints the form, check panel included.
    ''' </summary>
    Private Sub SistemaPannelloUlimite()
        On Error Resume Next
        If Me.chkTrasmittanzaSerramento.Checked Then
            If Me.LavoroSuArchivio Then
                Me.cmbComune.Enabled = True
                Me.CercaComune(True)
                Me.cmbAnno.Enabled = True
                Me.cmbLimiti.Enabled = True
            Else
                Me.cmbComune.Text = Me.progettoCorrente.Comune
                Me.AggiornaIndiceZonaComune()
                Me.cmbAnno.Text = Me.progettoCorrente.annoDataDIA
                Me.cmbLimiti.Text = LimitiENormative.GETTesto_DaNomeXML(progettoCorrente.Limiti)
            End If
        End If
        Me.Refresh()
    End Sub


    ''' <summary>
    ''' Builds a ULimiteStruttura in foldertemp with the chosen direction, loads either the archive
    ''' inputs or the project, and returns CalcolaULimite_Finestra(0). Because u starts at 0 and
    ''' errors are skipped, a failure returns 0, which the painter never shows as a violation. The
    ''' cursor is restored even after an error.
    ''' </summary>
    Private Function CalcolaULimiteRispettoAllaForm() As Double
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        Dim u As Double
        Dim strutturaLimite As New TERMOLOG.Archivi.ULimiteStruttura(Me.foldertemp)
        strutturaLimite.Verso = ClGlobal.VERSO_DaStringaAEnum(Me.cmbDisperdeVerso.Text)
        If Me.nomeDb = Termolog.Strumenti.Programma.Nome_db Then
            ' Only the year selects the limits. The date is 15 June of the chosen year.
            Dim dat As Date = New Date(CInt(Me.cmbAnno.Text), 6, 15)
            strutturaLimite.E_UnaStruttura_Archivio(dat, Me.pIndiceZonaComune, LimitiENormative.GETNomeXML_DaTesto(Me.cmbLimiti.Text))
        Else
            strutturaLimite.E_UnaStruttura_Relazione(Me.progettoCorrente, Me.progettoCorrente.DataDIA, "")
        End If
        u = strutturaLimite.CalcolaULimite_Finestra(0)
        strutturaLimite = Nothing
        Me.Cursor = Cursors.Default
        Return u
    End Function
    ''' <summary>
    ''' Superbonus variant: it also sets CategoriaStruttura to Finestra, uses the fixed limits name
    ''' "Detrazioni superbonus" in both modes instead of cmbLimiti, and calls
    ''' CalcolaULimite_Struttura. It uses the same 15 June date from the year.
    ''' </summary>
    Private Function CalcolaULimiteRispettoAllaFormSB() As Double
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        Dim u As Double
        Dim strutturaLimite As New TERMOLOG.Archivi.ULimiteStruttura(Me.foldertemp)
        strutturaLimite.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Finestra
        strutturaLimite.Verso = ClGlobal.VERSO_DaStringaAEnum(Me.cmbDisperdeVerso.Text)
        If Me.nomeDb = Termolog.Strumenti.Programma.Nome_db Then
            Dim dat As Date = New Date(CInt(Me.cmbAnno.Text), 6, 15)
            strutturaLimite.E_UnaStruttura_Archivio(dat, Me.pIndiceZonaComune, "Detrazioni superbonus")
        Else
            strutturaLimite.E_UnaStruttura_Relazione(Me.progettoCorrente, Me.progettoCorrente.DataDIA, "Detrazioni superbonus")
        End If
        u = strutturaLimite.CalcolaULimite_Struttura(0)
        strutturaLimite = Nothing
        Me.Cursor = Cursors.Default
        Return u
    End Function

#End Region

End Class
