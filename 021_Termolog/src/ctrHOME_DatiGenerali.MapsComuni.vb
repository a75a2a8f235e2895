' Handles events for the building "general data" page: the surface, volume and zone fields, the
' cover image, the intervention and bonus checkboxes, the left-hand section buttons, the map and
' coordinate tools, and the attachments panel. Most handlers update the visibility or enabled
' state of related controls and then call FlipModificato(True) to mark the data as changed. The
' shared flags pEsci and StoCaricandoIDati, and the "A" Tag on some controls, stop handlers from
' marking changes or recomputing values while values are being set in code. Two background workers
' fill the municipality autocomplete list and load the climate data for the project's
' municipality.
Option Compare Text

Imports System.Data.SqlServerCe
Imports System.Windows.Forms.DataVisualization.Charting
Imports RensaTra.Controlli.LogicalSliderImage

Imports System.DirectoryServices.ActiveDirectory


Imports RensaTra.Controlli.LogicalHighlighted
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports System.Linq
Imports Syncfusion.Windows.Forms.PdfViewer



Partial Public Class ctrHOME_DatiGenerali
    Inherits System.Windows.Forms.UserControl
#Region "Varie"


    ''' <summary>
    ''' Index 1 of the combo is the only choice that shows the ground-related controls (label,
    ''' automatic-bridges checkbox, setup button and help picture), and all four share the label's
    ''' visibility.
    ''' </summary>
    Private Sub cmbZCAnaliticoTabellare_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbZCAnaliticoTabellare.SelectedIndexChanged
        On Error Resume Next
        FlipModificato(True)
        lblStruVersoTerreno.Visible = cmbZCAnaliticoTabellare.SelectedIndex = 1
        chkPontiAuto.Visible = lblStruVersoTerreno.Visible
        Button1.Visible = lblStruVersoTerreno.Visible
        PictureBoxAnaliticoterreno.Visible = lblStruVersoTerreno.Visible
    End Sub


#End Region

#Region "Immagine Copertina"
    ''' <summary>
    ''' Registered on the picture and on both panels around it, so a file can be dropped on any of
    ''' them. Only the first dropped file goes to Immagine_Chiedi, and any other files are ignored.
    ''' </summary>
    Private Sub pctCopertina_DragDrop(sender As Object, e As DragEventArgs) Handles pctCopertina.DragDrop, PanelGRANDE_SINISTRA.DragDrop, PanelCopertina.DragDrop
        On Error Resume Next
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())


            Immagine_Chiedi(files(0))
        End If
    End Sub

    ''' <summary>
    ''' Every drag is accepted here; the DragDrop handler checks whether the data actually holds
    ''' files.
    ''' </summary>
    Private Sub pctCopertina_DragOver(sender As Object, e As DragEventArgs) Handles pctCopertina.DragOver, PanelGRANDE_SINISTRA.DragOver, PanelCopertina.DragOver
        e.Effect = DragDropEffects.All
    End Sub


    Private Sub pctCopertina_DragEnter(sender As Object, e As DragEventArgs) Handles pctCopertina.DragEnter, PanelGRANDE_SINISTRA.DragEnter, PanelCopertina.DragEnter
        e.Effect = DragDropEffects.All
    End Sub
#End Region

#Region "EVENTI"

    ''' <summary>
    ''' Resizes the outer table so the panel's content fits. For example, with the panel at Y 100, a
    ''' title of 26 and a table of 200, the height is 100+26+200+20 = 346 when expanded and 146 when
    ''' collapsed.
    ''' </summary>
    Private Sub ExpandablePanelNorma_ExpandedChanged(sender As Object, e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanelAPE_AQE.ExpandedChanged
        On Error Resume Next
        If sender Is ExpandablePanelAPE_AQE Then
            If ExpandablePanelAPE_AQE.Expanded = True Then
                tblDatiAggiuntivi.Height = ExpandablePanelAPE_AQE.Location.Y + ExpandablePanelAPE_AQE.TitleHeight + tblAPE_AQE.Height + 20
            Else
                tblDatiAggiuntivi.Height = ExpandablePanelAPE_AQE.Location.Y + ExpandablePanelAPE_AQE.TitleHeight + 20
            End If

        End If
    End Sub

    Private Sub chkRicavaDimensioniGrafica_CheckedChanged(sender As Object, e As EventArgs) Handles chkRicavaDimensioniGrafica.CheckedChanged
        On Error Resume Next
        ' VB evaluates this as (Tag = GUID) = True. Editing is therefore blocked when the panel
        ' shows the building itself, identified by its GUID in the Tag, and the project has more
        ' than one zone.
        Dim disattivoPerGUID As Boolean = ExpandablePanelImmobile.Tag = ClGlobal.edificio.GUID = True AndAlso ClGlobal.prog.IstanzaProprieta.gb_numZone > 1
        PanelGeometria_Zona.Enabled = Not chkRicavaDimensioniGrafica.Checked AndAlso Not disattivoPerGUID
        ' When pEsci is set, only the enabled state is refreshed and the data is not marked as
        ' modified.
        If pEsci = True Then Exit Sub
        FlipModificato(True)
    End Sub

    Private Sub chkS_Automatico_CheckedChanged(sender As Object, e As EventArgs) Handles chkS_Automatico.CheckedChanged
        On Error Resume Next
        ' Same rule as the graphic-dimensions checkbox, except that the count checked here is the
        ' building's property units rather than the zones.
        Dim disattivoPerGUID As Boolean = ExpandablePanelImmobile.Tag = ClGlobal.edificio.GUID = True AndAlso ClGlobal.edificio.UnitàImmobiliari.Count > 1
        PanelSuperficie.Enabled = Not chkS_Automatico.Checked AndAlso Not disattivoPerGUID
        If pEsci = True Then Exit Sub
        FlipModificato(True)
        ' Turning automatic mode on recomputes the gross dispersing surface of every unit over one
        ' shared database connection, which is closed before the panel for the current Tag is
        ' redrawn. Because pEsci returns earlier, this does not run when the handler is replayed
        ' from txtImmobile_Changed.
        If chkS_Automatico.Checked Then
            Me.Cursor = Cursors.WaitCursor


            ClGlobal.edificio.SVAuto_2013 = True
            Dim SQLCECONN As SqlCeConnection = ClGlobal.ApriConnessioneDB(False)
            For Each imm In ClGlobal.edificio.UnitàImmobiliari
                imm.Superfici = clCollezioneDispersioni_11300.CalcolaSuperficieLordaDisperdente(clDati.E_CalcolaSLordaDisperdente.Aggiornamento_Sdisp, imm.GUID, ClGlobal.folderTemp, ClGlobal.prog, SQLCECONN)
                imm.Superficie_2013 = imm.Superfici.SuperficieTotale
            Next

            clHelperDBSqlCE.ChiudiDB(SQLCECONN)
            MostraSuperficiUI(ExpandablePanelImmobile.Tag)
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub txtImmobile_Changed(sender As Object, e As EventArgs) Handles txtImmobile.Changed
        On Error Resume Next
        ' Runs only in tax-bonus-only projects, and only when the field works as a combo that
        ' lists the property units.
        If ClGlobal.prog.SoloBonusFiscali = False Then Exit Sub
        If txtImmobile.Modalita = RensaTra.Controlli.LogicalHighlighted.Modalità.ComboBox Then
            Me.Cursor = Cursors.WaitCursor
            ' The values of the unit being left are saved under the panel's current Tag before the
            ' selected unit's data is shown.
            Registra_InfoImmobile(ExpandablePanelImmobile.Tag, True)

            Mostra_InfoImmobile(DirectCast(txtImmobile.ComboBox.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva)
            ' pEsci makes the two replayed handlers refresh only which panels are enabled for the
            ' new unit. They neither recompute surfaces nor mark the data as modified.
            pEsci = True
            chkRicavaDimensioniGrafica_CheckedChanged(txtImmobile, New EventArgs())
            chkS_Automatico_CheckedChanged(txtImmobile, New EventArgs)
            pEsci = False
            Me.Cursor = Cursors.Default
            FlipModificato(True)
        End If
    End Sub

    Private Sub txtNrUI_Changed(sender As Object, e As EventArgs) Handles txtNrUI.Changed
        On Error Resume Next
        ' The "all windows" option is only meaningful when there is more than one unit.
        ChkInterventoTuttiSerramenti.Visible = txtNrUI.TextBox.Value > 1
        PictureBoxInterventoTuttiSerramenti.Visible = txtNrUI.TextBox.Value > 1
        FlipModificato(True)
    End Sub

    Private Sub ChkIRPEF_CheckedChanged(sender As Object, e As EventArgs) Handles ChkIRPEF.CheckedChanged
        On Error Resume Next
        ' The instrumental-building option is shown only when the IRPEF box is unchecked.
        ChkEdificioStrumentale.Visible = Not ChkIRPEF.Checked
        PictureBoxStrumentale.Visible = Not ChkIRPEF.Checked
        FlipModificato(True)
    End Sub

    Private Sub txtHMediaLorda_Zona_TextChanged(sender As Object, e As EventArgs) Handles txtSupLorda_Zona.TextChanged, txtHMediaLorda_Zona.TextChanged
        On Error Resume Next
        If pEsci = True Then Exit Sub
        ' Gross volume is gross area times average gross height, for example 120 m² × 3 m = 360
        ' m³. The net-volume handler below follows the same rule with usable area and net height.
        txtVLordo_Zona.TextBox.Value = CDbl(txtSupLorda_Zona.TextBox.Value) * CDbl(txtHMediaLorda_Zona.TextBox.Value)
        FlipModificato(True)

    End Sub

    Private Sub txtHMediaNetta_Zona_TextChanged(sender As Object, e As EventArgs) Handles txtSupUtile_Zona.TextChanged, txtHMediaNetta_Zona.TextChanged
        On Error Resume Next
        If pEsci = True Then Exit Sub
        txtVNetto_Zona.TextBox.Value = CDbl(txtSupUtile_Zona.TextBox.Value) * CDbl(txtHMediaNetta_Zona.TextBox.Value)
        FlipModificato(True)
    End Sub

    Private Sub txtS_TextChanged(sender As Object, e As EventArgs) Handles txtS_Coperture_ZNR.TextChanged, txtS_Coperture_Esterno.TextChanged, txtS_Pavimento_ZNR.TextChanged, txtS_Parete_ZNR.TextChanged, txtS_Parete_Esterno.TextChanged, txtS_Pavimento_Esterno.TextChanged
        On Error Resume Next
        If pEsci = True Then Exit Sub


        ' The total is the sum of the six wall, floor and roof surfaces, towards the outside and
        ' towards unheated zones. For example, 50+10+30+0+40+5 gives 135 m² in the label.
        Dim S_tot As Double = txtS_Parete_Esterno.Value + txtS_Parete_ZNR.Value + txtS_Pavimento_Esterno.Value + txtS_Pavimento_ZNR.Value + txtS_Coperture_Esterno.Value + txtS_Coperture_ZNR.Value
        lblSuperficieTOT.Text = String.Format("Superficie disperdente complessiva: <b>{0}</b> m²", S_tot.ToString(TERMOLOG.Strumenti.Formattazione.FormatArea))

        FlipModificato(True)
    End Sub

    Private Sub cmbPiemonte_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTrasmittanzaPiemonte.SelectedIndexChanged

        FlipModificato(True)
    End Sub

    Private Sub lblNormativa_Click(sender As Object, e As EventArgs) Handles lblNormativa.Click
        On Error Resume Next
        ' Passes btnImpostazioni as the sender so the settings section opens, then puts focus on
        ' the decree combo.
        btnEdificio_Click(btnImpostazioni, New EventArgs)
        cmbDecreto.Focus()
    End Sub

    Private Sub chkPontiAuto_CheckedChanged(sender As Object, e As EventArgs) Handles chkPontiAuto.CheckedChanged
        ' The terrain setup button can only be used while automatic bridges are on.
        Button1.Enabled = chkPontiAuto.Checked
        FlipModificato(True)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The dialog is modal and is disposed once it closes.
        Dim NV As New frmSetupTerreno
        NV.ShowDialog()
        NV.Dispose()
    End Sub

    ''' <summary>
    ''' The link for removing the image shows only while the mouse is over the picture.
    ''' </summary>
    Private Sub pctCopertina_MouseEnter(sender As Object, e As EventArgs) Handles pctCopertina.MouseEnter
        LinkLabel1.Visible = True
    End Sub

    Private Sub pctCopertina_MouseLeave(sender As Object, e As EventArgs) Handles pctCopertina.MouseLeave
        LinkLabel1.Visible = False
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Immagine_Elimina()
    End Sub

    Private Sub pctCopertina_MouseUp(sender As Object, e As MouseEventArgs) Handles pctCopertina.MouseUp
        ' A release anywhere right of and below the link's Left/Top also removes the image. The
        ' mouse coordinates are relative to the picture.
        If e.X > LinkLabel1.Left AndAlso e.Y > LinkLabel1.Top Then Immagine_Elimina()
    End Sub


    ''' <summary>
    ''' For projects flagged SuperBonusProgettista, ticking Diagnosis, Millesimi or Legge10 is
    ''' cancelled and handed to the TrasformaInLegge10 event. Its arguments say whether the sender
    ''' was chkDiagnosi or chkMillesimi, so Legge10 raises it with both False. Loading, or Tag "A"
    ''' on chkSuperBonus, lets the change through unchanged.
    ''' </summary>
    Private Sub chkSuperBonus_CheckedChanging(sender As Object, e As DevComponents.DotNetBar.Controls.CheckBoxXChangeEventArgs) Handles chkDiagnosi.CheckedChanging, chkMillesimi.CheckedChanging, chkLegge10.CheckedChanging
        On Error Resume Next
        If StoCaricandoIDati = True OrElse chkSuperBonus.Tag = "A" Then Exit Sub
        If ClGlobal.prog Is Nothing OrElse ClGlobal.prog.SuperBonusProgettista = False Then Exit Sub
        e.Cancel = True
        RaiseEvent TrasformaInLegge10(sender Is chkDiagnosi, sender Is chkMillesimi)

    End Sub

    Private Sub chkSuperBonus_CheckedChanged(sender As Object, e As EventArgs) Handles chkSuperBonus.CheckedChanged, chkAPE.CheckedChanged, chkDiagnosi.CheckedChanged, chkMillesimi.CheckedChanged, chkLegge10.CheckedChanged
        On Error Resume Next
        ' Only a box becoming checked is handled, except chkSuperBonus, whose unchecking also
        ' refreshes the layout.
        If sender.checked = False AndAlso sender IsNot chkSuperBonus Then Exit Sub
        ' Layout is suspended here and resumed on both exit paths below, at the early exit during
        ' loading and at the end.
        ExpandablePanelInterevnto.SuspendLayout()
        Select Case True
            Case sender Is chkSuperBonus

            Case sender Is chkMillesimi
                If chkMillesimi.Checked Then
                    cmbIntervento.Text = clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.REDATTO_ATTESTATO_PRESTAZIONE_ENERGETICA_PER_MILLESIMI)
                End If
            Case sender Is chkDiagnosi
                If chkDiagnosi.Checked Then
                    ' Any of the four diagnosis or seasonal-calculation interventions is kept as
                    ' chosen, and any other text is replaced by the base diagnosis.
                    If cmbIntervento.Text <> clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.DIAGNOSI_ENERGETICA_DELL_E_DIFICIO_POTENZIATA) AndAlso cmbIntervento.Text <> clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.DIAGNOSI_ENERGETICA_DELL_E_DIFICIO_BASE) AndAlso cmbIntervento.Text <> clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.DIAGNOSI_ENERGETICA_DELL_E_DIFICIO_AVANZATA) AndAlso cmbIntervento.Text <> clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.CALCOLO_DELLA_PRESTAZIONE_ENERGETICA_STAGIONALE) Then
                        cmbIntervento.Text = clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.DIAGNOSI_ENERGETICA_DELL_E_DIFICIO_BASE)
                    End If
                End If
            Case sender Is chkLegge10
                If chkLegge10.Checked Then
                    cmbIntervento.Text = clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.ATTESTATO_DI_PRESTAZIONE_ENERGETICA)
                End If
            Case sender Is chkAPE
                If chkAPE.Checked Then
                    'Verifico che sia solo Certificazione
                    If ClGlobal.prog IsNot Nothing AndAlso ClGlobal.prog.SoloCERTIFICAZIONE Then
                        cmbIntervento.Text = clDati.Testo_InterventoCertificazioneDefault_RispettoAlDecreto_Legge90(ClGlobal.prog.Decreto)
                    End If
                End If

        End Select
        cmbTipoSuperBonus.Enabled = chkSuperBonus.Checked
        tblIntervento.SuspendLayout()
        Mostra_Layout_Verbale()
        ' With the superbonus checked, the intervention combo, its label and the intervention
        ' checkboxes are hidden, because the intervention text is forced further down.
        cmbIntervento.Visible = chkSuperBonus.Checked = False
        lblIntervento.Visible = chkSuperBonus.Checked = False
        tblCheckIntervento.Visible = chkSuperBonus.Checked = False

        ' While loading, or with Tag "A", only the visual part above is applied. The settings
        ' layout, the forced intervention text and the modified flag are skipped.
        If StoCaricandoIDati = True OrElse chkSuperBonus.Tag = "A" Then
            tblIntervento.ResumeLayout()
            ExpandablePanelInterevnto.ResumeLayout()
            Exit Sub
        End If
        Mostra_Layout_Impostazioni()

        lblTipoAutorizzazione.Visible = chkSuperBonus.Checked
        cmbTipoAutorizzazione.Visible = chkSuperBonus.Checked
        Mostra_Layout_DataPermessoCostruire()
        If ClGlobal.prog IsNot Nothing Then
            ' The DIA panel and the concession and variant sections appear in non-certification
            ' projects, or whenever the superbonus is checked.
            ExpandablePanelDIA.Visible = ClGlobal.prog.SoloCERTIFICAZIONE = False OrElse chkSuperBonus.Checked = True
            Mostra_Layout_Concessione(ClGlobal.prog.SoloCERTIFICAZIONE = False OrElse chkSuperBonus.Checked = True)
            Mostra_Layout_Variante(ClGlobal.prog.SoloCERTIFICAZIONE = False OrElse chkSuperBonus.Checked = True)

            ChkIRPEF.Visible = ClGlobal.prog.SoloBonusFiscali
            ' The MiTE panel appears only with the superbonus checked and a DIA date earlier than
            ' the project's DataMiTE.
            PanelMite.Visible = chkSuperBonus.Checked AndAlso DTDataDIA.Value < ClGlobal.prog.DataMiTE
            lblMite.Visible = chkSuperBonus.Checked AndAlso DTDataDIA.Value < ClGlobal.prog.DataMiTE
        End If
        '7 ¿Soggetto allo SuperBonus110%: solo se ha il superbonus
        Dim visibile As Boolean = ClGlobal.prog IsNot Nothing AndAlso SuperBonusAbilitato AndAlso (ClGlobal.prog.SoloCERTIFICAZIONE OrElse chkSuperBonus.Checked = True)
        ' A checked box stays visible even when the conditions above would hide it, so it can
        ' still be unchecked.
        If chkSuperBonus.Checked Then visibile = True
        chkSuperBonus.Visible = visibile

        If chkSuperBonus.Checked Then
            ' Checking the superbonus forces the energy-requalification intervention and presets
            ' the limits for the current decree.
            cmbIntervento.Text = clDati.INTERVENTI_LEGGE90_Da_Enum_a_String(clProgetto.E_INTERVENTI_LEGGE90.RIQUALIFICAZIONE_ENERGETICA)
            PresettaLimitiInBaseAlDecreto()
        End If
        tblIntervento.ResumeLayout()
        ExpandablePanelInterevnto.ResumeLayout()
        FlipModificato(True)
    End Sub


    Private Sub cmbTipoSuperBonus_Changed(sender As Object, e As EventArgs) Handles cmbTipoSuperBonus.Changed
        Mostra_Layout_Verbale()
        ' The verbal layout is always refreshed, but only a change made by the user marks the data
        ' as modified.
        If StoCaricandoIDati = True OrElse cmbTipoSuperBonus.Tag = "A" Then Exit Sub
        FlipModificato(True)
    End Sub

    Private Sub cmbTipoSuperBonus_VisibleChanged(sender As Object, e As EventArgs) Handles cmbTipoSuperBonus.VisibleChanged
        Mostra_Layout_Verbale()
    End Sub

    Private Sub LookupCertificatore_ValueChanged(sender As Object, e As EventArgs) Handles LookupCertificatore.ValueChanged
        FlipModificato(True)


    End Sub

    Private Sub cmbTipoCertificatore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoCertificatore.SelectedIndexChanged
        FlipModificato(True)

    End Sub

    Private Sub DTRilascioCertificato_ValueChanged(sender As Object, e As EventArgs) Handles DTRilascioCertificato.ValueChanged
        FlipModificato(True)

    End Sub

    Private Sub Panel3_Paint(sender As Object, e As PaintEventArgs) Handles PanelLeft.Paint
        ' Draws a one-pixel silver line along the right edge of the left panel as a separator.
        e.Graphics.DrawLine(Pens.Silver, PanelLeft.Width - 1, 0, PanelLeft.Width - 1, PanelLeft.Height)
    End Sub

    ''' <summary>
    ''' Works like tabs. All three labels return to the normal font and all sections are hidden,
    ''' then the clicked label turns bold and its own sections are shown. The sender must be a
    ''' Label.
    ''' </summary>
    Private Sub btnEdificio_Click(sender As Object, e As EventArgs) Handles btnImpostazioni.Click, btnEdificio.Click, btnAllegati.Click
        On Error Resume Next
        btnEdificio.Font = TERMOLOG.Strumenti.Programma.fontNuovo
        btnImpostazioni.Font = TERMOLOG.Strumenti.Programma.fontNuovo
        btnAllegati.Font = TERMOLOG.Strumenti.Programma.fontNuovo
        DirectCast(sender, Label).Font = TERMOLOG.Strumenti.Programma.fontNuovoBold

        PanelCheckEdificio.Visible = False
        PanelDescrizione.Visible = False
        PanelNorma.Visible = False
        PanelAllega.Visible = False

        PanelLeft.SuspendLayout()
        Select Case True
            Case sender Is btnEdificio
                PanelCheckEdificio.Visible = True
                PanelDescrizione.Visible = True
            Case sender Is btnImpostazioni
                PanelNorma.Visible = True
            Case sender Is btnAllegati
                ' The attachments control is created on the first visit and refreshed on each one
                ' after that.
                CreaControlloAllegati()
                PanelAllega.Visible = True
        End Select
        PanelLeft.ResumeLayout()
    End Sub

    Private Sub LinkLabelSsuV_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelSsuV.LinkClicked
        MostraSSuV()
    End Sub

    Private Sub btnMapsIndirizzo_Click(sender As Object, e As EventArgs) Handles btnMapsIndirizzo.Click
        MostraMaps(False, False)
    End Sub

    Private Sub btnMapsCoordinate_Click(sender As Object, e As EventArgs) Handles btnMapsCoordinate.Click
        MostraMaps(True, False)
    End Sub

    Private Sub btnCoordinateArchivio_Click(sender As Object, e As EventArgs) Handles btnCoordinateArchivio.Click

        On Error Resume Next
        Dim Comune As New TERMOLOG.Archivi.Elementi.Comune

        ' Looks the typed municipality name up in the program database and copies its sexagesimal
        ' latitude and longitude into the GIS fields. Any error leaves the fields unchanged.
        Comune.RetrieveFromDbSqlCE(txtComune.Text, TERMOLOG.Strumenti.Programma.Nome_db)

        txtCoordinateGISLat.Value = Comune.Latitudine_sessagesimale
        txtCoordinateGISLon.Value = Comune.Longitudine_sessagesimale
    End Sub

    Private Sub btnMapsImmagine_Click(sender As Object, e As EventArgs) Handles btnMapsImmagine.Click
        MostraMaps(False, True)
    End Sub

    Private Sub ButtonX3_Click(sender As Object, e As EventArgs) Handles ButtonX3.Click
        ' A custom format of a single space makes the date picker look empty. The variant button
        ' below clears its own picker the same way.
        DTConcEdil.CustomFormat = " "
        DTConcEdil.Format = DateTimePickerFormat.Custom

        txtNConcedil.Text = ""
    End Sub

    Private Sub ButtonX4_Click(sender As Object, e As EventArgs) Handles ButtonX4.Click
        DTVariante.CustomFormat = " "
        DTVariante.Format = DateTimePickerFormat.Custom
        txtNVariante.Text = ""
    End Sub

#End Region

#Region "Cheching"

    Private Sub ButtonItem5_Click(sender As Object, e As EventArgs) Handles ButtonItem5.Click
        On Error Resume Next
        ' Opens an external web page in the default browser, and errors are ignored.
        System.Diagnostics.Process.Start("http://energia.partout.it/CatastoEnergetico/page23y.do?nav=page23y.4&link=oln201y.redirect&hold=912&mc=miu2y&so=miu2y")

    End Sub

    ''' <summary>
    ''' Reads building coordinates from an XML file chosen by the user. The dialog starts in the
    ''' user's Downloads folder, filters on names starting with CE_, and requires the file to exist.
    ''' </summary>
    Private Sub ButtonItem6_Click(sender As Object, e As EventArgs) Handles ButtonItem6.Click
        On Error Resume Next
        Dim ApriF As New OpenFileDialog
        ApriF.Filter = "XML (*.xml)|*.xml"
        ApriF.FileName = "CE_*"
        ApriF.InitialDirectory = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Downloads")
        ApriF.CheckFileExists = True

        If ApriF.ShowDialog = DialogResult.OK Then

            Dim oXmlDoc As System.Xml.XmlDocument
            oXmlDoc = New System.Xml.XmlDocument
            oXmlDoc.Load(ApriF.FileName)

            Dim nodeList = oXmlDoc.ChildNodes
            Dim comune As String
            For Each node As System.Xml.XmlNode In nodeList
                ' Only the document's direct children are examined, matched by substrings of their
                ' lowercased outer XML. The root element therefore matches when the tag appears
                ' anywhere inside it.
                If node.OuterXml.ToLower.Contains("coordinate_edificio") Then
                    For Each nodeChild As System.Xml.XmlNode In node.ChildNodes
                        Select Case True
                            ' Cases are tried in order. codice_comune must come before comune,
                            ' because "comune" is a substring of it. Val reads digits with a dot
                            ' decimal separator and returns 0 for text that is not numeric.
                            Case nodeChild.OuterXml.ToLower.Contains("x_longitudine")
                                txtCoordinateGISLon.Value = Val(nodeChild.InnerText)

                            Case nodeChild.OuterXml.ToLower.Contains("y_latitudine")
                                txtCoordinateGISLat.Value = Val(nodeChild.InnerText)

                            Case nodeChild.OuterXml.ToLower.Contains("z_quota")
                                Continue For


                            Case nodeChild.OuterXml.ToLower.Contains("codice_comune")
                                Continue For


                            Case nodeChild.OuterXml.ToLower.Contains("comune")
                                comune = nodeChild.InnerText


                        End Select


                    Next
                End If
            Next
        End If
    End Sub

    Private Sub cmbFiloFisso_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbFiloFisso.SelectionChangeCommitted
        FlipModificato(True)
    End Sub


#End Region

#Region "Codice per worker per caricamento Comuni"
    ''' <summary>
    ''' DoWork runs on a background thread. RunWorkerCompleted runs back on the UI thread, where the
    ''' text box is safe to modify.
    ''' </summary>
    Private WithEvents WorkerComuni As System.ComponentModel.BackgroundWorker

    Private Sub WorkerComuni_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles WorkerComuni.DoWork
        On Error Resume Next
        e.Result = TERMOLOG.Archivi.Elementi.Comune.elencaComuniAutoComplete_SqlCE(False)

    End Sub

    Private Sub WorkerComuni_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WorkerComuni.RunWorkerCompleted
        On Error Resume Next
        ' The collection built in DoWork becomes the suggestion source for the municipality box.
        ' Any error, including a failed DoWork, is swallowed by On Error Resume Next.
        txtComune.TextBox.AutoCompleteCustomSource = DirectCast(e.Result, AutoCompleteStringCollection)
        txtComune.TextBox.AutoCompleteMode = AutoCompleteMode.Suggest
        txtComune.TextBox.AutoCompleteSource = AutoCompleteSource.CustomSource
    End Sub
    ''' <summary>
    ''' Loads the hourly climate data for the project's municipality off the UI thread. This handler
    ''' has no error trap.
    ''' </summary>
    Private Sub WorkerDatiClimatici_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles WorkerDatiClimatici.DoWork
        'VERIFICO DATI CLIMATICI
        TERMOLOG.Archivi.Elementi.Comune.CaricaDatiClimaMotoreOrarioRelazione(ClGlobal.prog.istanzaComune)
    End Sub
    Private Sub WorkerDatiClimatici_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles WorkerDatiClimatici.RunWorkerCompleted
        On Error Resume Next
        'VERIFICO DATI CLIMATICI
        ClGlobal.getMotoreH()
        ' The tailored climate is replaced by a copy of the loaded climate only when the user has
        ' not edited the climate data.
        If ClGlobal.motoreh.ModificaDatiClimatici = False Then
            ClGlobal.motoreh.climateTailored = ClGlobal.motoreh.climate.Clone
        End If
        ' The schedule is updated with the year read from the climate entry at index 336.
        TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.aggiornaSchedule(ClGlobal.motoreh.climate(336).year)

    End Sub

#End Region


#Region "Allegati"
    ''' <summary>
    ''' Creates the attachments control once, docks it at the top of PanelAllega, and then refreshes
    ''' it on every call.
    ''' </summary>
    Private Sub CreaControlloAllegati()
        On Error Resume Next

        If CtrAllegati1 Is Nothing Then

            CtrAllegati1 = New TERMOLOG.Archivi.ctrAllegati

            CtrAllegati1.Allegati = Nothing

            CtrAllegati1.Colonne = 2
            CtrAllegati1.Size = New Size(450, 400)
            CtrAllegati1.Dock = DockStyle.Top
            CtrAllegati1.FolderTemp = ClGlobal.folderTemp
            CtrAllegati1.Name = "CtrAllegati1"
            PanelAllega.Controls.Add(CtrAllegati1)

        End If


        ' The temp folder is assigned on every call, so the control always uses the current
        ' ClGlobal.folderTemp.
        CtrAllegati1.FolderTemp = ClGlobal.folderTemp
        CtrAllegati1.Aggiorna(-1)
    End Sub
#End Region

    ''' <summary>
    ''' Column positions start at 1: name, dispersing surface, then gross heated and gross cooled
    ''' volume.
    ''' </summary>
    Private Enum E_COLONNA_SV As Integer
        NOME = 1
        SUPERFICIE_DISPERDENTE = 2
        VOLUME_LORDO_H = 3
        VOLUME_LORDO_C = 4
    End Enum

#Region "Delegate"
    Public Delegate Sub HoRegistratoEventHandler()

    ''' <summary>
    ''' Matches the event raised from chkSuperBonus_CheckedChanging, with diagnosi True for
    ''' chkDiagnosi and contabilizzazione True for chkMillesimi.
    ''' </summary>
    Public Delegate Sub TrasformaInLegge10EventHandler(diagnosi As Boolean, contabilizzazione As Boolean)

#End Region


End Class
