' Shows the properties of one drawn building element (`Struttura`) in this panel and writes the
' user's edits back to it. `New_Load` fills the lists through `RiempiCombo` and
' `SettaComboStruttura`, copies each stored value into its control, then shows or hides groups of
' controls by element type and passes the element on to the associated-bridges control. `Registra`
' does the reverse, reading every control back into `Struttura`, and it raises `SalvaUndo` before
' writing and `RipetiSuCollezione` and `Aggiorna` after. The shared flag `pEsci` is true while
' controls are being filled or cleared, so any `Registra` call made during that time returns
' without writing. `Reset` clears and hides everything when there is no element to show.
Option Explicit On

Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.ElementiGrafici.Struttura
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports System.Drawing.Drawing2D

Namespace TERMOLOG.IG


    Partial Public Class ctrParete
        Inherits UserControl


        ''' <summary>
        ''' Loads the current `Struttura` into the controls; with no element it hands over to
        ''' `Reset` and returns early.
        ''' </summary>
        Public Sub New_Load()

            ' Any statement that raises an error is skipped and the next one runs, so an
            ' out-of-range index or a failed conversion leaves that one control unchanged while
            ' the rest still fill.
            On Error Resume Next
            ' Stays true until the end of the method, so control changes made while filling cannot
            ' reach `Registra` and write half-loaded values back into `Struttura`.
            pEsci = True


            InitForm()
            ' Paired with `ResumeLayout` in both exits, the early one in the `Else` branch and the
            ' normal one after the visibility of the small labels is set.
            SuspendLayout()

            If Struttura IsNot Nothing Then

                ' The three dimension captions gain "lorda" only when both global conditions hold,
                ' otherwise they stay short.
                If ClGlobal.prog.IsLombardia And ClGlobal.prog.FiloFisso = 2 Then
                    Label8.Text = "L lorda"
                    Label5.Text = "H1 lorda"
                    Label14.Text = "H2 lorda"
                Else
                    Label8.Text = "L"
                    Label5.Text = "H1"
                    Label14.Text = "H2"
                End If


                RiempiCombo()
                SettaComboStruttura()
                ' Thickness can be typed only when no catalog structure is selected; otherwise
                ' `Registra` takes the thickness from the selected catalog item.
                txtS.Enabled = cmbStruttura.SelectedIndex = -1
                txtLfin.Enabled = True
                txtHfin.Enabled = True

                ' The heat-loss direction is fixed to "Esterno" and cannot be changed here.
                cmbDisperdeVerso.Enabled = False
                cmbDisperdeVerso.Text = "Esterno"


                If Struttura.IsFinestra Then
                    lblP1.Visible = True
                    txtDistanzaP1.Visible = True
                    txtDistanzaP1.Text = Struttura.DistanzaFinestra
                    txtDistanzaP1.Enabled = True

                    ' Five stored insertion points fold into the three combo entries: 1 or 3 give
                    ' index 0, 0 gives 1, 2 or 4 give 2. On save `Registra` writes back only
                    ' `ALTO_SINISTRA`, `CENTRO` or `ALTO_DESTRA`, so a stored 3 or 4 is replaced
                    ' after the next save.
                    Select Case Struttura.PuntoInserimento
                        Case 1, 3
                            cmbAllinea.SelectedIndex = 0


                        Case 0
                            cmbAllinea.SelectedIndex = 1

                        Case 2, 4
                            cmbAllinea.SelectedIndex = 2
                    End Select

                Else
                    lblP1.Visible = False
                    txtDistanzaP1.Visible = False
                    ' For elements that are not windows the same combo holds `Allineamento`
                    ' directly as its index.
                    cmbAllinea.SelectedIndex = Struttura.Allineamento
                End If
                ' The radio is checked when the sun is not excluded, the inverse of `EscludiSole`;
                ' `Registra` applies the same inversion.
                RadioIncludi.Checked = Not Struttura.Proprietà.EscludiSole
                cmbSchermo_11300.SelectedIndex = Struttura.Proprietà.Schermo
                cmbColorazioneInterna.SelectedIndex = Struttura.Rivestimento_Colore
                chkAggettiAuto.Checked = Struttura.AggettiAutomatici
                cmbAllineamento.SelectedIndex = Struttura.Finestra_Allineamento

                cmbAllineamento.Visible = Struttura.IsFinestra
                lblAlli.Visible = Struttura.IsFinestra

                txtS.Value = Struttura.Spessore
                txtLfin.Value = Struttura.Lunghezza
                txtHfin.Value = Struttura.H
                txtHPav.Value = Struttura.HDaTerra

                ' The mirror options are shown only for doors, but their checked state is loaded
                ' for every element type.
                Dim mPorta = Struttura.IsPorta
                lblRiflettiX.Visible = mPorta
                lblRiflettiY.Visible = mPorta
                chkRilfettiX.Visible = mPorta
                chkRilfettiY.Visible = mPorta

                chkRilfettiX.Checked = Struttura.Grafica.RiflettiX
                chkRilfettiY.Checked = Struttura.Grafica.RiflettiY

                cmbbtrgAmbienteConfinante_11300.SelectedIndex = Struttura.Amb_Conf_Pav
                txtBtrg_11300.Text = Struttura.Btrg

                chkMisuraManuale.Checked = Struttura.MisuraManuale
                ' Outside manual mode both the user value and the net value are reset from the
                ' drawn net length, so `Struttura` itself is changed during load, before anything
                ' is saved.
                If Struttura.MisuraManuale = False Then
                    Struttura.ValoreManualeUtente = Struttura.Grafica.LunghezzaNetta
                    Struttura.L_A_Netta = Struttura.Grafica.LunghezzaNetta
                End If
                txtLL.Text = Struttura.ValoreManualeUtente.ToString("N2")
                txtLn.Text = Struttura.L_A_Netta.ToString("N2")

                chkAltezza.Checked = Struttura.DimensioniAuto
                txtH1L.Text = Struttura.H1.ToString("N2")
                txtH2L.Text = Struttura.H2.ToString("N2")
                ' When both net heights are zero they start as copies of the gross ones, e.g. H1 =
                ' 2.70, H2 = 3.10 with nets 0 show net 2.70 and 3.10; `Registra` applies the same
                ' rule.
                If Struttura.H1Netta = 0 And Struttura.H2Netta = 0 Then
                    Struttura.H1Netta = Struttura.H1
                    Struttura.H2Netta = Struttura.H2
                End If
                txtH1n.Text = Struttura.H1Netta.ToString("N2")
                txtH2n.Text = Struttura.H2Netta.ToString("N2")

                txtHp.Text = Struttura.HSotto.ToString("N2")
                txtHP2.Text = Struttura.HSotto2.ToString("N2")
                ' The zone array is read from index 1 to `gb_numZone` while the combo starts at 0,
                ' hence `i - 1`; with no matching id the combo stays at -1. `Registra` adds 1
                ' back.
                If Struttura.IsLocale Or Struttura.IsLocaleNon Then

                    cmbZonaLocale.SelectedIndex = -1
                    For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                        If ClGlobal.prog.IstanzaProprieta.gb_Zone(i).id = Struttura.idZona Then
                            cmbZonaLocale.SelectedIndex = i - 1
                            Exit For
                        End If
                    Next

                    txtLocaleNome.Text = Struttura.Codice
                    txtLocaleAsopp.Text = Struttura.AreaSoppalco.ToString("N2")
                    txtLocaleHc.Text = Struttura.deltaHSopra.ToString("N2")
                    txtLocaleHp.Text = Struttura.deltaHSotto.ToString("N2")

                    chkLocaleOccupato.Checked = Struttura.LocaleOccupatoRegolarmente


                End If

                ' The start-height option is shown as on whenever HSotto or HSotto2 is non-zero.
                ' Saving with it off writes zero to both HSotto and HSotto2.
                chkAltezzaPartenza.Checked = Struttura.HSotto <> 0 Or Struttura.HSotto2 <> 0

                ' In automatic mode the shown measure is recomputed from geometry. Walls and
                ' bridges use the distance between the first two points, e.g. (0,0) and (3,4) give
                ' 5.00. Other types use the polygon area. A zero result keeps the text set a few
                ' lines above.
                If Struttura.MisuraManuale = False Then

                    Dim mValore As Double
                    Select Case Struttura.Tipo
                        Case E_TIPO_OGGETTO_DISPERSIONI.PARETE, E_TIPO_OGGETTO_DISPERSIONI.ponte
                            mValore = Math.Sqrt((Struttura.Grafica.Punti(0).X - Struttura.Grafica.Punti(1).X) ^ 2 + (Struttura.Grafica.Punti(0).Y - Struttura.Grafica.Punti(1).Y) ^ 2)
                        Case Else
                            mValore = Struttura.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea
                    End Select
                    If mValore <> 0 Then
                        txtLL.Text = mValore.ToString("N2")
                    End If
                End If

                Btrg()


                If MultiSelezione Then
                End If

                ' The colour control starts with saving enabled and an "Applica" button, showing
                ' the outline's width and colour.
                CtrColore1.NoSalva = False
                CtrColore1.TestoPulsante = "Applica"

                CtrColore1.Spessore = Struttura.Grafica.Linea.Width
                CtrColore1.ColoreBordo = Struttura.Grafica.Linea.Color

                ' A solid brush sets `Solido` with its colour and `Stile` 53; any other fill is
                ' read as a hatch brush for colour and hatch style. `Registra` rebuilds the brush
                ' from these three properties.
                If TypeOf Struttura.Grafica.BrushInterno Is SolidBrush Then
                    CtrColore1.Solido = True
                    CtrColore1.ColoreRiempiemento = DirectCast(Struttura.Grafica.BrushInterno, SolidBrush).Color
                    CtrColore1.Stile = 53
                Else

                    CtrColore1.Solido = False
                    CtrColore1.ColoreRiempiemento = DirectCast(Struttura.Grafica.BrushInterno, HatchBrush).ForegroundColor()
                    CtrColore1.Stile = DirectCast(Struttura.Grafica.BrushInterno, HatchBrush).HatchStyle

                End If

                txtGruppo.Text = Struttura.Grafica.Gruppo

                Dim lineare As Boolean = True
                ' Walls and bridges are measured by length, every other type by area, matching how
                ' the automatic value is computed above.
                Select Case Struttura.Tipo

                    Case E_TIPO_OGGETTO_DISPERSIONI.PARETE, E_TIPO_OGGETTO_DISPERSIONI.ponte
                        Label2.Text = My.Resources.Resources.Lunghezza
                        chkMisuraManuale.Text = "Imponi lunghezza"

                    Case Else
                        lineare = False
                        Label2.Text = My.Resources.Resources.Area
                        chkMisuraManuale.Text = "Imponi area"

                End Select


            Else


                ' With no element the panel is cleared and hidden; `ResumeLayout` must run here
                ' because this path skips the later one.
                Reset()
                ResumeLayout()
                Exit Sub
            End If

            ' The nine `ContentAlignment` values map in reading order (top-left 0 through
            ' bottom-right 8) to combo indices, the same mapping `Registra` uses in reverse. A
            ' value outside these leaves the index unchanged.
            cmbAllineaCodice.Visible = Struttura.IsParete
            Label34.Visible = Struttura.IsParete
            Select Case Struttura.CodiceDb_Allineamento
                Case ContentAlignment.TopLeft
                    cmbAllineaCodice.SelectedIndex = 0
                Case ContentAlignment.TopCenter
                    cmbAllineaCodice.SelectedIndex = 1
                Case ContentAlignment.TopRight
                    cmbAllineaCodice.SelectedIndex = 2
                Case System.Drawing.ContentAlignment.MiddleLeft
                    cmbAllineaCodice.SelectedIndex = 3
                Case System.Drawing.ContentAlignment.MiddleCenter
                    cmbAllineaCodice.SelectedIndex = 4
                Case System.Drawing.ContentAlignment.MiddleRight
                    cmbAllineaCodice.SelectedIndex = 5
                Case System.Drawing.ContentAlignment.BottomLeft
                    cmbAllineaCodice.SelectedIndex = 6
                Case System.Drawing.ContentAlignment.BottomCenter
                    cmbAllineaCodice.SelectedIndex = 7
                Case System.Drawing.ContentAlignment.BottomRight
                    cmbAllineaCodice.SelectedIndex = 8
            End Select
            cmbAllineaCodice.Dock = DockStyle.Fill
            cmbAllineaCodice.DropDownStyle = ComboBoxStyle.DropDownList

            ' Screen and interior colour apply only to walls, doors, floors, ceilings and roofs;
            ' the sun option is hidden only for bridges.
            Dim vis As Boolean = Struttura.IsParete Or Struttura.IsPorta Or Struttura.IsPavimento Or Struttura.IsSoffitto Or Struttura.IsCopertura
            lblSchermo.Visible = vis
            cmbSchermo_11300.Visible = vis

            lblColorazioneinterna.Visible = vis
            cmbColorazioneInterna.Visible = vis
            vis = Not Struttura.IsPonte
            RadioIncludi.Visible = vis
            lblSole.Visible = vis

            ResumeLayout()

            ' Visibility of the large panels is set after `ResumeLayout`, so these changes
            ' relayout immediately.
            TableLayoutPanelFinestra.Visible = Struttura.IsFinestra OrElse Struttura.IsPorta

            TableLayoutPanelGrafica.Visible = True

            PanelLocale.Visible = Struttura.IsLocale

            ' The structure panel is hidden for rooms, unheated rooms and panels, whose properties
            ' come from other groups.
            TableLayoutPanelStruttura.Visible = Not (Struttura.IsLocale Or Struttura.IsLocaleNon Or Struttura.IsPannello)

            Dim mParete As Boolean = Struttura.IsParete OrElse Struttura.IsPareteVetrata
            TableLayoutPanelParete.Visible = mParete
            TableLayoutPanelParetePavimento.Visible = mParete OrElse Struttura.IsPavimento OrElse Struttura.IsCopertura OrElse Struttura.IsSoffitto

            ' The bridges control is built once, on the first load, docked at the top and brought
            ' in front; later loads reuse it.
            If ctrPontiAssociati1 Is Nothing Then
                ctrPontiAssociati1 = New ctrPontiAssociati
                ctrPontiAssociati1.CreateControl()
                ctrPontiAssociati1.Dock = DockStyle.Top
                Controls.Add(ctrPontiAssociati1)
                ctrPontiAssociati1.BringToFront()
            End If
            ' Bridges are shown for floors, walls, bridges and glazing. The roof and under-roof
            ' ceiling types are listed without an assignment, so they stay hidden like every
            ' unlisted type.
            Dim mMostraPonti As Boolean = False
            Select Case Struttura.Tipo
                Case E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO
                    mMostraPonti = True

                Case E_TIPO_OGGETTO_DISPERSIONI.PARETE, E_TIPO_OGGETTO_DISPERSIONI.ponte
                    mMostraPonti = True

                Case E_TIPO_OGGETTO_DISPERSIONI.COPERTURA,
                    E_TIPO_OGGETTO_DISPERSIONI.SOFFIUTTO_SOTTOTETTO,
                    E_TIPO_OGGETTO_DISPERSIONI.TETTO_INCLINATO


                Case E_TIPO_OGGETTO_DISPERSIONI.VETROCAMERA, E_TIPO_OGGETTO_DISPERSIONI.chiusura_trasparente
                    mMostraPonti = True

            End Select
            ctrPontiAssociati1.Visible = mMostraPonti

            ' From here control changes may be saved again; the bridges control then receives the
            ' same element.
            pEsci = False
            ctrPontiAssociati1.Mostra(Struttura)

        End Sub

        ''' <summary>
        ''' Selects the catalog entry whose `ID` equals `idDb`, or falls back to no selection with
        ''' the text "Generica". The list is enabled only if it has items. The tooltip repeats the
        ''' resulting text so long names can be read.
        ''' </summary>
        Private Sub SettaComboStruttura()

            On Error Resume Next

            cmbStruttura.BeginUpdate()

            cmbStruttura.SelectedIndex = -1
            cmbStruttura.Text = "Generica"
            For i = 0 To cmbStruttura.Items.Count - 1
                If DirectCast(cmbStruttura.Items(i), clElementoComboOpaca).ID = Struttura.idDb Then
                    cmbStruttura.SelectedIndex = i
                    Exit For
                End If
            Next

            cmbStruttura.Enabled = cmbStruttura.Items.Count > 0

            cmbStruttura.EndUpdate()

            ToolTip1.SetToolTip(cmbStruttura, cmbStruttura.Text)

        End Sub


        ''' <summary>
        ''' Hides every panel and the bridges control, then clears lists, texts and checkboxes.
        ''' `pEsci` is raised around the clearing so the change events cannot save empty values,
        ''' then lowered again.
        ''' </summary>
        Public Sub Reset()

            On Error Resume Next
            TableLayoutPanelFinestra.Visible = False
            TableLayoutPanelGrafica.Visible = False
            PanelLocale.Visible = False
            TableLayoutPanelParete.Visible = False
            TableLayoutPanelParetePavimento.Visible = False
            TableLayoutPanelStruttura.Visible = False
            If ctrPontiAssociati1 IsNot Nothing Then
                ctrPontiAssociati1.Visible = False
            End If

            pEsci = True

            cmbAllinea.SelectedIndex = -1
            cmbColorazioneInterna.SelectedIndex = -1

            cmbDisperdeVerso.SelectedIndex = -1
            cmbSchermo_11300.SelectedIndex = -1
            cmbStruttura.SelectedIndex = -1

            txtBtrg_11300.Text = ""


            txtH1L.Text = ""
            txtH1n.Text = ""
            txtH2L.Text = ""
            txtH2n.Text = ""
            txtHp.Text = ""
            txtHP2.Text = ""
            txtLL.Text = ""
            txtLn.Text = ""

            chkAltezza.Checked = False
            chkAltezzaPartenza.Checked = False


            chkMisuraManuale.Checked = False

            pEsci = False

        End Sub

        Private Sub Mostra()

        End Sub


        ''' <summary>
        ''' Writes every control back into `Struttura`. It does nothing while `pEsci` is set.
        ''' `SalvaUndo` is raised before the first change so listeners can capture the previous
        ''' state.
        ''' </summary>
        Private Sub Registra()

            On Error Resume Next

            If pEsci Then Exit Sub

            RaiseEvent SalvaUndo(Me, New EventArgs())

            ' A selected catalog item supplies both the id and the thickness divided by 1000, e.g.
            ' 300 becomes 0.3. Without one, the typed thickness is used only when its box is
            ' visible.
            If cmbStruttura.SelectedItem IsNot Nothing Then

                Struttura.idDb = DirectCast(cmbStruttura.SelectedItem, clElementoComboOpaca).ID
                Struttura.Spessore = DirectCast(cmbStruttura.SelectedItem, clElementoComboOpaca).Spessore / 1000

            Else
                If txtS.Visible Then
                    Struttura.Spessore = txtS.Value
                End If
            End If

            If Struttura.IsFinestra Then
                Select Case cmbAllinea.SelectedIndex
                    Case 0 : Struttura.PuntoInserimento = E_PUNTO_INSERIMENTO.ALTO_SINISTRA
                    Case 1 : Struttura.PuntoInserimento = E_PUNTO_INSERIMENTO.CENTRO
                    Case 2 : Struttura.PuntoInserimento = E_PUNTO_INSERIMENTO.ALTO_DESTRA
                End Select
                ' Text is converted implicitly to the numeric property. Text that does not convert
                ' raises an error, which is skipped, and the stored value stays as it was.
                Struttura.DistanzaFinestra = txtDistanzaP1.Text
            Else
                Struttura.Allineamento = cmbAllinea.SelectedIndex

            End If

            Struttura.Proprietà.Schermo = cmbSchermo_11300.SelectedIndex
            Struttura.Rivestimento_Colore = cmbColorazioneInterna.SelectedIndex
            Struttura.MisuraManuale = chkMisuraManuale.Checked
            Struttura.ValoreManualeUtente = txtLL.Text
            Struttura.L_A_Netta = txtLn.Text

            ' A zero net value falls back to the user value, e.g. net "0" and value "12.50" store
            ' 12.5 in both.
            If Struttura.L_A_Netta = 0 Then
                Struttura.L_A_Netta = Struttura.ValoreManualeUtente
            End If

            Struttura.DimensioniAuto = chkAltezza.Checked
            Struttura.H1 = txtH1L.Text
            Struttura.H2 = txtH2L.Text
            Struttura.H1Netta = txtH1n.Text
            Struttura.H2Netta = txtH2n.Text
            ' Length, height and height from the floor are written only when their boxes are
            ' visible, so hidden fields keep their stored values.
            If txtLfin.Visible Then
                Struttura.Lunghezza = txtLfin.Value
            End If
            If txtHfin.Visible Then
                Struttura.H = txtHfin.Value
            End If
            If txtHPav.Visible Then
                Struttura.HDaTerra = txtHPav.Value
            End If


            If Struttura.H1Netta = 0 And Struttura.H2Netta = 0 Then
                Struttura.H1Netta = Struttura.H1
                Struttura.H2Netta = Struttura.H2
            End If
            ' With automatic dimensions on a wall, `hMuro` and `hNetta` overwrite both gross and
            ' net heights, replacing anything typed in the four boxes.
            If chkAltezza.Checked And Struttura.Tipo = E_TIPO_OGGETTO_DISPERSIONI.PARETE Then
                Struttura.H1 = hMuro
                Struttura.H2 = hMuro
                Struttura.H1Netta = hNetta
                Struttura.H2Netta = hNetta
            End If
            If chkAltezzaPartenza.Checked Then
                Struttura.HSotto = txtHp.Text
                Struttura.HSotto2 = txtHP2.Text
            Else
                Struttura.HSotto = 0
                Struttura.HSotto2 = 0
            End If
            ' The radio is stored inverted, checked meaning the sun is not excluded.
            If RadioIncludi.Checked Then
                Struttura.Proprietà.EscludiSole = False
            Else
                Struttura.Proprietà.EscludiSole = True
            End If
            Struttura.AggettiAutomatici = chkAggettiAuto.Checked

            Struttura.Btrg = txtBtrg_11300.Text


            Struttura.Amb_Conf_Pav = cmbbtrgAmbienteConfinante_11300.SelectedIndex

            Struttura.Grafica.Linea.Width = CtrColore1.Spessore
            Struttura.Grafica.Linea.Color = CtrColore1.ColoreBordo

            Struttura.Grafica.RiflettiX = chkRilfettiX.Checked
            Struttura.Grafica.RiflettiY = chkRilfettiY.Checked

            Struttura.Finestra_Allineamento = cmbAllineamento.SelectedIndex

            ' Room data is saved only for the two room types; the zone index is shifted back to
            ' the array's 1-based numbering.
            If Struttura.IsLocale Or Struttura.IsLocaleNon Then
                If cmbZonaLocale.SelectedItem IsNot Nothing Then
                    Struttura.idZona = ClGlobal.prog.IstanzaProprieta.gb_Zone(cmbZonaLocale.SelectedIndex + 1).id
                End If
                Struttura.Codice = txtLocaleNome.Text
                Struttura.AreaSoppalco = txtLocaleAsopp.Text
                Struttura.deltaHSopra = txtLocaleHc.Text
                Struttura.deltaHSotto = txtLocaleHp.Text
                Struttura.LocaleOccupatoRegolarmente = chkLocaleOccupato.Checked


            End If

            ' The fill brush is recreated rather than edited, using solid or hatch according to
            ' the colour control.
            If CtrColore1.Solido Then
                Struttura.Grafica.CreaBrushSolido(CtrColore1.ColoreRiempiemento)
            Else
                Struttura.Grafica.CreaBrushHatch(CtrColore1.ColoreRiempiemento, CtrColore1.Stile)
            End If

            Struttura.Grafica.Gruppo = txtGruppo.Text

            ' Reverse of the mapping in `New_Load`; index -1 leaves the stored alignment
            ' unchanged.
            Select Case cmbAllineaCodice.SelectedIndex
                Case 0
                    Struttura.CodiceDb_Allineamento = ContentAlignment.TopLeft
                Case 1
                    Struttura.CodiceDb_Allineamento = ContentAlignment.TopCenter
                Case 2
                    Struttura.CodiceDb_Allineamento = ContentAlignment.TopRight
                Case 3
                    Struttura.CodiceDb_Allineamento = ContentAlignment.MiddleLeft
                Case 4
                    Struttura.CodiceDb_Allineamento = ContentAlignment.MiddleCenter
                Case 5
                    Struttura.CodiceDb_Allineamento = ContentAlignment.MiddleRight
                Case 6
                    Struttura.CodiceDb_Allineamento = ContentAlignment.BottomLeft
                Case 7
                    Struttura.CodiceDb_Allineamento = ContentAlignment.BottomCenter
                Case 8
                    Struttura.CodiceDb_Allineamento = ContentAlignment.BottomRight
            End Select


            ' Raised only after every field is written, so listeners that copy to other elements
            ' or refresh the drawing see the final values.
            RaiseEvent RipetiSuCollezione(Me, New EventArgs())


            RaiseEvent Aggiorna(Me, New EventArgs())

        End Sub


        ''' <summary>
        ''' The zone list is rebuilt on every load from the global zones. The boundary, structure
        ''' and colour lists are filled only while empty, so only on the first call.
        ''' </summary>
        Private Sub RiempiCombo()


            On Error Resume Next

            cmbZonaLocale.BeginUpdate()
            cmbZonaLocale.Items.Clear()
            ' Zone names are added in the same 1-based order used for matching `idZona`, so combo
            ' position i - 1 is always zone i.
            For n = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                cmbZonaLocale.Items.Add(ClGlobal.prog.IstanzaProprieta.gb_Zone(n).Nome)
            Next
            cmbZonaLocale.DropDownWidth = 250
            cmbZonaLocale.EndUpdate()

            ' The position of each entry is the value stored in `Amb_Conf_Pav`: 0, 1 or 2.
            If cmbbtrgAmbienteConfinante_11300.Items.Count = 0 Then

                cmbbtrgAmbienteConfinante_11300.BeginUpdate()
                cmbbtrgAmbienteConfinante_11300.Items.Clear()


                cmbbtrgAmbienteConfinante_11300.Items.Add("Pavimento controterra")

                cmbbtrgAmbienteConfinante_11300.Items.Add("Parete controterra")

                cmbbtrgAmbienteConfinante_11300.Items.Add("Pavimento su vespaio aerato")

                cmbbtrgAmbienteConfinante_11300.EndUpdate()
            End If
            ' The catalog structures are loaded only once, together with the colour list, when
            ' that list is still empty.
            If cmbColorazioneInterna.Items.Count = 0 Then

                RiempiComboStrutture()

                ' The order of these entries defines the index stored in `Rivestimento_Colore`, so
                ' inserting or reordering an entry changes the meaning of values already saved.
                cmbColorazioneInterna.BeginUpdate()
                cmbColorazioneInterna.Items.Clear()
                ' Acciaio Inox
                cmbColorazioneInterna.Items.Add("Acciaio Inox")
                'Alluminio Anodizzato Lucido
                cmbColorazioneInterna.Items.Add("Alluminio Anodizzato Lucido")
                ' Alluminio Anodizzato Opaco
                cmbColorazioneInterna.Items.Add("Alluminio Anodizzato Opaco")
                ' Arancio
                cmbColorazioneInterna.Items.Add("Arancio")
                ' Arenaria Chiara
                cmbColorazioneInterna.Items.Add("Arenaria Chiara")
                ' Arenaria Scura
                cmbColorazioneInterna.Items.Add("Arenaria Scura")
                ' Avorio
                cmbColorazioneInterna.Items.Add("Avorio")
                'Azzurro chiaro
                cmbColorazioneInterna.Items.Add("Azzurro Chiaro")
                ' Bianco
                cmbColorazioneInterna.Items.Add("Bianco")
                ' Blu
                cmbColorazioneInterna.Items.Add("Blu")
                'bruno Giallastro
                cmbColorazioneInterna.Items.Add("Bruno Giallastro")
                'Celeste
                cmbColorazioneInterna.Items.Add("Celeste")
                ' Cls Chiaro
                cmbColorazioneInterna.Items.Add("Cls Chiaro")
                ' Cls Scuro
                cmbColorazioneInterna.Items.Add("Cls Scuro")
                ' Controsoffitto
                cmbColorazioneInterna.Items.Add("Controsoffitto")
                'Crema
                cmbColorazioneInterna.Items.Add("Crema")
                ' Erba
                cmbColorazioneInterna.Items.Add("Erba")
                ' Giallo
                cmbColorazioneInterna.Items.Add("Giallo")
                ' Granito
                cmbColorazioneInterna.Items.Add("Granito")
                '  Grigio
                cmbColorazioneInterna.Items.Add("Grigio")
                ' Grigio chiaro
                cmbColorazioneInterna.Items.Add("Grigio Chiaro")
                ' Grigio Scuro
                cmbColorazioneInterna.Items.Add("Grigio Scuro")
                ' Intonaco Comune - Bianco
                cmbColorazioneInterna.Items.Add("Intonaco Comune Bianco")
                ' Intonaco Comune - Chiaro
                cmbColorazioneInterna.Items.Add("Intonaco Comune Chiaro")
                ' Intonaco Comune - Medio
                cmbColorazioneInterna.Items.Add("Intonaco Comune Medio")
                ' Intonaco Comune - Molto chiaro
                cmbColorazioneInterna.Items.Add("Intonaco Comune Molto Chiaro")
                ' Intonaco Comune - Scuro
                cmbColorazioneInterna.Items.Add("Intonaco Comune Scuro")
                ' Legno Chiaro
                cmbColorazioneInterna.Items.Add("Legno Chiaro")
                ' Legno Scuro
                cmbColorazioneInterna.Items.Add("Legno Scuro")
                ' Linoleum
                cmbColorazioneInterna.Items.Add("Linoleum")
                ' Malta Chiara
                cmbColorazioneInterna.Items.Add("Malta Chiara")
                ' Marmo Bianco
                cmbColorazioneInterna.Items.Add("Marmo Bianco")
                ' Marrone Scuro
                cmbColorazioneInterna.Items.Add("Marrone Scuro")
                ' Mattonelle
                cmbColorazioneInterna.Items.Add("Mattonelle")
                ' Mattoni Chiari
                cmbColorazioneInterna.Items.Add("Mattoni chiari")
                ' Mattoni Scuri
                cmbColorazioneInterna.Items.Add("Mattoni Scuri")
                ' Moquette
                cmbColorazioneInterna.Items.Add("Moquette")
                ' Nero
                cmbColorazioneInterna.Items.Add("Nero")
                ' Pavimento Tinta Chiara
                cmbColorazioneInterna.Items.Add("Pavimento Tinta Chiara")
                ' Rosa
                cmbColorazioneInterna.Items.Add("Rosa")
                ' Rosso Chiaro
                cmbColorazioneInterna.Items.Add("Rosso Chiaro")
                ' Rosso Scuro
                cmbColorazioneInterna.Items.Add("Rosso Scuro")
                ' Verde Chiaro
                cmbColorazioneInterna.Items.Add("Verde Chiaro")
                ' Verde Scuro
                cmbColorazioneInterna.Items.Add("Verde Scuro")
                ' Vernice Bianca
                cmbColorazioneInterna.Items.Add("Vernice Bianca")
                ' Vetro Chiaro
                cmbColorazioneInterna.Items.Add("Vetro Chiaro")
                ' Vetro Colorato
                cmbColorazioneInterna.Items.Add("Vetro Colorato")
                ' Vetro Riflettente
                cmbColorazioneInterna.Items.Add("Vetro Riflettente")
                ' Valore_Utente
                cmbColorazioneInterna.Items.Add("Valore Utente")


                cmbColorazioneInterna.EndUpdate()
            End If


        End Sub


    End Class

End Namespace
