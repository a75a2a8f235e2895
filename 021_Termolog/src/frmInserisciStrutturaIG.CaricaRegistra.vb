' Fills the form's lists and colour control, and copies every edited field back into the shared
' Struttura object when the user confirms. CaricaCombo fills the lists whose item order Registra
' later reads back as indices, for example cmbAllinea's three items mapping to the three alignment
' values. Registra is the central write-back step: it reads text boxes, checkboxes and grids,
' calls Associazioni_Registra, and may write a new window record to the database.
' PreparaSchermoApportiSolari toggles the shading selector by object type. Aggiorna resets the
' view offsets before redrawing the roof preview.
Imports System.Data.SqlServerCe
Imports DevComponents.DotNetBar.Controls
Imports WW.Math
Imports WW.Math.Geometry
Imports System.Drawing.Drawing2D
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici.Struttura
Imports System.Text
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.Windows.Forms.Grid

Partial Public Class frmInserisciStrutturaIG
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Clearing first lets the method be called again without duplicating items, so the count test
    ''' just after is always true and the five group tokens are always re-added.
    ''' </summary>
    Private Sub CaricaCombo()
        On Error Resume Next
        TokenEditor1.Tokens.Clear()
        If TokenEditor1.Tokens.Count = 0 Then
            TokenEditor1.Tokens.Add(New EditToken(My.Resources.String7))
            TokenEditor1.Tokens.Add(New EditToken(My.Resources.String8))
            TokenEditor1.Tokens.Add(New EditToken(My.Resources.String9))
            TokenEditor1.Tokens.Add(New EditToken(My.Resources.String10))
            TokenEditor1.Tokens.Add(New EditToken(My.Resources.String11))
        End If

        ' The item order here matters, because Registra turns index 0, 1 and 2 of cmbAllinea into
        ' left, central and right alignment.
        cmbAllinea.Items.Clear()
        cmbAllinea.Items.Add(My.Resources.String1)
        cmbAllinea.Items.Add(My.Resources.String2)
        cmbAllinea.Items.Add(My.Resources.String3)

        cmbbtrgAmbienteConfinante_11300.Items.Clear()
        cmbbtrgAmbienteConfinante_11300.Items.Add(My.Resources.String4)
        cmbbtrgAmbienteConfinante_11300.Items.Add(My.Resources.String5)
        cmbbtrgAmbienteConfinante_11300.Items.Add(My.Resources.String6)

        ClGlobal.RiempiComboSchermatura_Opaca(cmbSchermo_11300)

        Archivi.Edificio.clDispersione_11300.CaricaCombo_Tetto(cmbTetto)

    End Sub

    ''' <summary>
    ''' When a colour combination was saved in the user settings it wins over the form's own Colore,
    ''' ColoreFill, Spessore and TipoFill values.
    ''' </summary>
    Private Sub MostraIColori()
        On Error Resume Next
        If My.Settings.IGCombinazioneSalvata Then
            CtrColore1.ColoreBordo = My.Settings.IGColoreBordo
            CtrColore1.ColoreRiempiemento = My.Settings.IGColoreRiempimento
            CtrColore1.Spessore = My.Settings.IGSpessore
            CtrColore1.Stile = My.Settings.IGStile
            CtrColore1.Solido = My.Settings.IGSolido
        Else
            CtrColore1.ColoreBordo = Colore
            CtrColore1.ColoreRiempiemento = ColoreFill
            CtrColore1.Spessore = Spessore
            CtrColore1.Stile = TipoFill
            ' A TipoFill of 53 is the same value Registra tests to build a solid brush instead of
            ' a hatch brush, so both places must stay in step.
            CtrColore1.Solido = (TipoFill = 53)
        End If


    End Sub

    ''' <summary>
    ''' Shading controls are shown only for roof, attic, floor window, window, crawl space and wall
    ''' objects; the label also needs okApporti, while the combo needs only the two checkboxes.
    ''' </summary>
    Private Sub PreparaSchermoApportiSolari()
        On Error Resume Next
        If Struttura.Tipo = E_TIPO_OGGETTO_DISPERSIONI.Tetto Or Struttura.Tipo = E_TIPO_OGGETTO_DISPERSIONI.SOTTOTETTO _
            Or Struttura.Tipo = E_TIPO_OGGETTO_DISPERSIONI.FINESTRA_PAVIMENTO Or Struttura.Tipo = E_TIPO_OGGETTO_DISPERSIONI.Finestra _
            Or Struttura.Tipo = E_TIPO_OGGETTO_DISPERSIONI.Vespaio Or Struttura.Tipo = E_TIPO_OGGETTO_DISPERSIONI.Parete Then
            lblSchermo.Visible = okApporti() AndAlso RadioIncludi.Checked AndAlso chkComplicato.Checked
            cmbSchermo_11300.Visible = (RadioIncludi.Checked And chkComplicato.Checked)
            ' With no selection, index 1 is chosen so that Registra never stores -1 into
            ' Proprietà.Schermo when the combo is in use.
            If cmbSchermo_11300.SelectedIndex = -1 Then
                cmbSchermo_11300.SelectedIndex = 1
            End If
        Else
            lblSchermo.Visible = False
            cmbSchermo_11300.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Under On Error Resume Next, a text that fails CSng or another conversion leaves that
    ''' property as it was and execution moves to the next line; the function returns True on every
    ''' path.
    ''' </summary>
    Private Function Registra() As Boolean
        On Error Resume Next
        Struttura.Note = txtNote.Text
        Struttura.Btrg = CSng(txtBtrg_11300.Text)
        Struttura.Amb_Conf_Pav = cmbbtrgAmbienteConfinante_11300.SelectedIndex
        ' Values typed as whole percentages are turned into fractions, for either sign: entering
        ' 45 or -45 stores 0.45, and 80 or -80 stores 0.8; other values are kept as typed.
        If Math.Abs(Math.Abs(Struttura.Btrg) - 45) < 0.001 Then
            Struttura.Btrg = 0.45
        End If
        If Math.Abs(Math.Abs(Struttura.Btrg) - 80) < 0.001 Then
            Struttura.Btrg = 0.8
        End If
        Associazioni_Registra()
        Struttura.NonSostituibile = chkNonSostituibile.Checked
        Struttura.DimensioniAuto = chkAltezza.Checked
        Struttura.HDaTerra = CSng(txtFinHDaTerra.Text)
        Struttura.H1 = CSng(txtH1.Text)
        Struttura.H2 = CSng(txtH2.Text)

        Struttura.H1Netta = CSng(txtH1Netto.Text)
        Struttura.H2Netta = CSng(txtH2Netto.Text)
        ' When both net heights are zero they fall back to the gross heights; for example H1 2.7
        ' and H2 3.0 become the net heights too.
        If Struttura.H1Netta = 0 And Struttura.H2Netta = 0 Then
            Struttura.H1Netta = Struttura.H1
            Struttura.H2Netta = Struttura.H2
        End If

        ' The differences are taken before H and Lunghezza are overwritten, because the window
        ' block below needs the old size to detect a change.
        Dim Delta_H As Single = Math.Abs(Struttura.H - CSng(txtH.Text))
        Dim Delta_L As Single = Math.Abs(Struttura.Lunghezza - CSng(txtL.Text))
        Struttura.H = CDbl(txtH.Text)
        Struttura.Lunghezza = CDbl(txtL.Text)

        Select Case cmbFinestra_Allineamento.SelectedIndex
            Case 0
                'Punto inserimento sinistro
                Struttura.PuntoInserimento = Archivi.ElementiGrafici.Struttura.E_PUNTO_INSERIMENTO.INIZIO
            Case 1
                'Punto inserimento centrale
                Struttura.PuntoInserimento = Archivi.ElementiGrafici.Struttura.E_PUNTO_INSERIMENTO.CENTRO
            Case 2
                'Punto inserimento destro
                Struttura.PuntoInserimento = Archivi.ElementiGrafici.Struttura.E_PUNTO_INSERIMENTO.FINE
        End Select

        Struttura.DistanzaFinestra = txtFinPos.Text

        ' A non-positive form thickness does not wipe out a positive thickness already on the
        ' structure; in every other case the form value is copied.
        If SpessoreStruttura <= 0 And Struttura.Spessore > 0 Then
        Else
            Struttura.Spessore = SpessoreStruttura
        End If

        Struttura.idDb = ID


        If Struttura.IsFinestra(False) Then
            '-------------------------
            If Delta_H > 0.01 OrElse Delta_L > 0.01 Then
                Dim Finestra As New Archivi.Elementi.Finestra(ClGlobal.File_DB, prog, folderTemp)

                Finestra.RetrieveFromId(ClGlobal.File_DB, Struttura.idDb, Nothing)
                If Finestra.Id > 0 Then
                    ' Setting Id to 0 before writeOnDB makes the copy be saved as a new record,
                    ' whose new Id is then assigned to Struttura.idDb so the structure points at
                    ' the copy.
                    Finestra.Id = 0 ''creo una nuova finestra
                    Finestra.primoGeometria.Larghezza = (100.0 * Struttura.Lunghezza).ToString("N0")
                    Finestra.primoGeometria.Altezza = (100.0 * Struttura.H).ToString("N0")
                    Finestra.Nome = Archivi.Elementi.clCollezioneFinestre.GetNomeUnivoco(ClGlobal.File_DB, "[L]x[H]", Finestra.primoGeometria.Larghezza, Finestra.primoGeometria.Altezza)
                    Finestra.GUID = System.Guid.NewGuid.ToString
                    Finestra.AutoGenerata = True
                    Finestra.Calcolo_Completo()
                    Finestra.SistemaGeometriaStruttureAssociate()
                    Finestra.writeOnDB(ClGlobal.File_DB, False, False, False, Nothing)
                    Archivi.clDati.AggiornaStrutture(ClGlobal.folderTemp, ClGlobal.prog, Nothing)
                    Struttura.idDb = Finestra.Id
                    Finestra.U = Finestra.U

                    prog.AggiornaElencoStrutture = True


                End If

            End If

        End If
        ' The table key is the part of the selected tree node's Name before the first "|"; "kp" in
        ' any case forces the Copertura type, and a former Copertura with any other table goes
        ' back to Parete.
        Struttura.TabellaDB = Split(DirectCast(cmbStruttura.SelectedItem, TreeNode).Name, "|")(0)
        If Struttura.TabellaDB.ToLower = "kp" Then
            Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Copertura
        Else
            If Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Copertura Then
                Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Parete
            End If
        End If


        Struttura.Grafica.Linea = New Pen(Colore, Spessore)
        Struttura.Grafica.Bloccato = chkProtetta.Checked


        Struttura.Proprietà.FattoreEsposizione = txtFattoreEsposizione.Text
        Struttura.Proprietà.FattoreEsposizioneManuale = chkFattoreE.Checked
        Struttura.Proprietà.Schermo = cmbSchermo_11300.SelectedIndex
        Struttura.Grafica.angolo = cmbAngolo.Text


        If Struttura.Tipo = E_TIPO_OGGETTO_DISPERSIONI.PONTE_TERMICO_ORIZZONTALE Then
            ' For horizontal thermal bridges the bridge angle replaces the general angle only when
            ' automatic bridge height is off.
            If chkAltezzaPonte.Checked = False Then Struttura.Grafica.angolo = cmbAngoloPonte.Text
        End If

        Struttura.Grafica.AngoloRotazione = txtRot.Text
        Struttura.MisuraManuale = chkMisuraManuale.Checked
        Struttura.ValoreManualeUtente = txtValUtente.Text
        Struttura.L_A_Netta = CSng(txtValUtenteNetto.Text)
        If Struttura.L_A_Netta = 0 Then Struttura.L_A_Netta = Struttura.ValoreManualeUtente

        Struttura.Sonda = chkSonda.Checked
        Struttura.Grafica.Gruppo = TokenEditor1.Text

        Struttura.Grafica.RiflettiX = chkInvertiAperturaX.Checked
        Struttura.Grafica.RiflettiY = chkInvertiAperturaY.Checked
        ' With the starting-height checkbox off both lower heights are reset to zero rather than
        ' keeping stale values.
        If chkAltezzaPartenza.Checked Then
            Struttura.HSotto = txtHSotto.Text
            Struttura.HSotto2 = txtHSotto2.Text
        Else
            Struttura.HSotto = 0
            Struttura.HSotto2 = 0
        End If


        ' When okApporti is false the include option is forced off, so EscludiSole ends up True.
        If Not okApporti() Then RadioIncludi.Checked = False

        If RadioIncludi.Checked Then
            Struttura.Proprietà.EscludiSole = False
        Else
            Struttura.Proprietà.EscludiSole = True
        End If
        Struttura.Grafica.SimboloDiversoDaPorta = chkNonPorta.Checked


        If TipoFill = 53 Then
            Struttura.Grafica.CreaBrushSolido(ColoreFill)
        Else
            Struttura.Grafica.CreaBrushHatch(ColoreFill, TipoFill)
        End If

        Select Case cmbAllinea.SelectedIndex
            Case 0
                Struttura.Allineamento = Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.E_SINISTRA
            Case 1
                Struttura.Allineamento = Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.Centrale
            Case 2
                Struttura.Allineamento = Archivi.ElementiGrafici.Struttura.E_TIPO_ALLINEAMENTO.E_DESTRA
        End Select


        ' For windows with automatic dimensions the wall heights hMuro and hNetta override the H1,
        ' H2 and net values read from the text boxes earlier.
        If chkAltezza.Checked And Struttura.Tipo = E_TIPO_OGGETTO_DISPERSIONI.Finestra Then
            Struttura.H1 = hMuro
            Struttura.H2 = hMuro
            Struttura.H1Netta = hNetta
            Struttura.H2Netta = hNetta

        End If
        Struttura.NomeZNR = cmbDisperdeVerso.Text

        ' Thermal bridges take their heights from the bridge fields, overwriting the general
        ' heights set above; a ceiling bridge also goes on the layer ending in "S".
        If Struttura.Tipo = E_TIPO_OGGETTO_DISPERSIONI.PONTE_TERMICO_ORIZZONTALE Then
            Struttura.H1 = txtH1Ponte.Text
            Struttura.H2 = txtH2Ponte.Text
            Struttura.DimensioniAuto = chkAltezzaPonte.Checked
            Struttura.PonteSoffitto = chkPonteSoffitto.Checked

            Struttura.Grafica.Layer = IIf(Struttura.PonteSoffitto, "PontiTermici_OrizzontaliS", "PontiTermici_Orizzontali")
        Else
            If Struttura.Tipo = E_TIPO_OGGETTO_DISPERSIONI.Ponte_termico_verticale Then
                Struttura.H1 = txtH1Ponte.Text
                Struttura.H2 = txtH2Ponte.Text
                Struttura.DimensioniAuto = chkAltezzaPonte.Checked
                Struttura.HSotto = txtHPPonte.Text
            End If
        End If

        Struttura.Rivestimento_Colore = cmbColorazioneInterna.SelectedIndex
        Struttura.Rivestimento_Riflettanza = txtRilfettanza.Text

        ' The shading list is rebuilt from the grid on every save, so clearing it first avoids
        ' duplicates.
        Struttura.Proprietà.GliAggetti.Clear()

        Dim row As Integer = ApportiSolari_LastRow()
        For r As Integer = 1 To row

            Dim Aggetto As New Archivi.ElementiGrafici.Aggetto
            Aggetto.descrizione = GridApporti(r, 1).Text
            Aggetto.id = GridApporti(r, 3).Text
            Aggetto.tipo_Apporto = GridApporti(r, 4).CellValue
            Aggetto.Automatico = (GridApporti(r, 1).Tag = "1")
            ' The kind of shading in column 4 chooses which grid columns hold its measures: kinds
            ' 0 and 4 use column 5 plus obstacle tags, kind 1 uses columns 5 to 7 as a, b and c,
            ' kinds 2 and 3 use columns 5 to 7 as b, c and d.
            Select Case Aggetto.tipo_Apporto
                Case 0, 4
                    Aggetto.x_1 = GridApporti(r, 5).CellValue
                    Aggetto.indexConsideraOstacolo = GridApporti(r, 4).Tag
                    Aggetto.consideraOstacolo = GridApporti(r, 14).Tag
                Case 1
                    Aggetto.a_2 = GridApporti(r, 5).CellValue
                    Aggetto.b_2 = GridApporti(r, 6).CellValue
                    Aggetto.c_2 = GridApporti(r, 7).CellValue
                Case 2, 3
                    Aggetto.b_3 = GridApporti(r, 5).CellValue
                    Aggetto.c_3 = GridApporti(r, 6).CellValue
                    Aggetto.d_3 = GridApporti(r, 7).CellValue
            End Select

            ' Rows tagged "1" are automatic shadings and are dropped when automatic shading is
            ' switched off, while manual rows are always kept.
            If chkOmbreggiamentiAutomatici.Checked = False And Aggetto.Automatico Then Continue For
            Struttura.Proprietà.GliAggetti.Add(Aggetto)

        Next
        Struttura.AggettiAutomatici = chkOmbreggiamentiAutomatici.Checked

        ' A visible window-thickness field overrides the thickness chosen above, with 0.05 used
        ' when the entered value is zero or negative.
        If lblSpessoreFinestra.Visible Then
            Struttura.Spessore = txtSpessoreFinestra.Text
            If Struttura.Spessore <= 0 Then Struttura.Spessore = 0.05
        End If

        Struttura.Gamma = txtgamma.Text
        Struttura.Beta = txtbeta.Text
        Struttura.GammaManuale = chkSpecificaGamma.Checked
        Struttura.BetaManuale = chkSpecificaBeta.Checked
        Struttura.TipoTetto = cmbTetto.SelectedIndex

        Struttura.Finestra_Allineamento_UserInput = txtDeltaFinestra.Text
        Struttura.Finestra_Allineamento = cmbAllineaSerramento.SelectedIndex

        Struttura.flippa = chkInvertih1h2.Checked

        ' CtrFalda1.Registra runs before its slope and minimum height are read; the outline is
        ' replaced by the generated roof points only when at least one point comes back, otherwise
        ' the old points stay.
        If PanelCopertura.Visible Then


            Dim PoligonoEsterno As Geometry.Polygon2D = New WW.Math.Geometry.Polygon2D
            PoligonoEsterno.Add(New Point2D(Struttura.Grafica.Punti(0).X, Struttura.Grafica.Punti(0).Y))
            PoligonoEsterno.Add(New Point2D(Struttura.Grafica.Punti(1).X, Struttura.Grafica.Punti(1).Y))

            Dim poligoni As New List(Of Geometry.Polygon2D)
            poligoni.Add(PoligonoEsterno)
            CtrFalda1.Registra()

            Dim NuoviPunti As List(Of WW.Math.Point3D) = IG.IG.Coperture_CreaDaPoligono(Struttura.Grafica.GetPoligono(0, 0, Nothing, False, False), CtrFalda1.Pendenza, CtrFalda1.altezzaMinima, poligoni, ClGlobal.edificio.Livelli(Livello).hSof, Livello)
            If NuoviPunti.Count > 0 Then
                Struttura.Grafica.Punti = New List(Of PointF)
                Struttura.Grafica.Punti3D = New List(Of Punto3D)
                For i As Integer = 0 To NuoviPunti.Count - 1
                    Struttura.Grafica.Punti.Add(New PointF(NuoviPunti(i).X, NuoviPunti(i).Y))
                    Struttura.Grafica.Punti3D.Add(New Punto3D(NuoviPunti(i).X, NuoviPunti(i).Y, NuoviPunti(i).Z))
                Next
                Struttura.ParametriCopertura = CtrFalda1.GetParametri
            End If
        End If

        ' Manual roof coordinates are copied row by row into the existing Punti3D items, so the
        ' grid must not have more rows than Punti3D has points; the 2D outline is rebuilt from the
        ' same X and Y values.
        If chkCopertura.Checked Then
            If Struttura.IsCopertura Then
                Struttura.Grafica.coordinateCoperturaManuali = chkCopertura.Checked
                Struttura.Grafica.Punti = New List(Of PointF)
                For iP = 1 To gridPoligono.RowCount
                    Struttura.Grafica.Punti3D(iP - 1).X = gridPoligono(iP, 1).CellValue
                    Struttura.Grafica.Punti3D(iP - 1).Y = gridPoligono(iP, 2).CellValue
                    Struttura.Grafica.Punti3D(iP - 1).Z = gridPoligono(iP, 3).CellValue

                    Struttura.Grafica.Punti.Add(New PointF(gridPoligono(iP, 1).CellValue, gridPoligono(iP, 2).CellValue))
                Next
            End If
        End If

        If ctrConfronta_ElencoInterventi IsNot Nothing Then BonusFiscali_Registra()

        ' A user room link is stored only for windows and glazed walls with the checkbox off and a
        ' room selected; every other case clears it to an empty string.
        If Struttura.Tipo = E_TIPO_OGGETTO_DISPERSIONI.Finestra OrElse Struttura.Tipo = E_TIPO_OGGETTO_DISPERSIONI.MURO_VETRATO Then
            If Not chkLocaleUtente.Checked Then
                If cmbLocaleUtente.SelectedIndex = -1 Then
                    Struttura.GUIDLocaleUtente = ""
                Else
                    Struttura.GUIDLocaleUtente = DirectCast(cmbLocaleUtente.SelectedItem, comboboxCustomItem).Tag1
                End If

            Else
                Struttura.GUIDLocaleUtente = ""
            End If
        Else
            Struttura.GUIDLocaleUtente = ""
        End If

        Return True
    End Function

    ''' <summary>
    ''' Builds two pipe-separated strings in matching order, one of associated structure GUIDs and
    ''' one of their percentages; for example two ticked rows with tags A and B and values 50 and 30
    ''' give "A|B" and "50|30".
    ''' </summary>
    Private Sub Associazioni_Registra()

        On Error Resume Next

        Dim xs As New System.Text.StringBuilder
        Dim xp As New System.Text.StringBuilder
        For r = 1 To Me.GridControl1.RowCount

            ' Rows whose first cell has tag 0 are never associated, whatever their checkbox shows.
            If GridControl1(r, 1).Tag = 0 Then Continue For
            If GridControl1(r, 1).CellValue Then
                xs.Append(GridControl1(r, 2).Tag & "|")
                ' A non-numeric percentage is written back to the grid as 0 so that the two
                ' strings keep the same number of entries.
                If Not IsNumeric(GridControl1(r, 6).Text) Then
                    GridControl1(r, 6).CellValue = 0
                End If
                ' Str puts a leading space before positive numbers, which Trim removes before the
                ' separator is added.
                xp.Append(Str(GridControl1(r, 6).CellValue).Trim & "|")
            End If

        Next
        ' Both fields are emptied first so that unticking every row clears the previous
        ' association.
        Struttura.GUIDStrutturaAssociata = ""
        Struttura.PercStrutturaAssociata = ""

        If xs.Length > 0 Then
            Struttura.GUIDStrutturaAssociata = xs.ToString.Trim
            Struttura.PercStrutturaAssociata = xp.ToString.Trim

            ' The final separator left by the loop is removed so that splitting on "|" yields no
            ' empty last entry.
            If Struttura.GUIDStrutturaAssociata.EndsWith("|") Then Struttura.GUIDStrutturaAssociata = Struttura.GUIDStrutturaAssociata.Substring(0, Struttura.GUIDStrutturaAssociata.Length - 1)
            If Struttura.PercStrutturaAssociata.EndsWith("|") Then Struttura.PercStrutturaAssociata = Struttura.PercStrutturaAssociata.Substring(0, Struttura.PercStrutturaAssociata.Length - 1)
        End If

    End Sub

    ''' <summary>
    ''' Scale and offsets are reset before the roof is drawn, so Zoom_Finestra fits the window from
    ''' a neutral view instead of building on an earlier pan or zoom.
    ''' </summary>
    Private Sub Aggiorna()


        pScala = 1
        pDeltaX = 0
        pDeltaY = 0
        disegnaCopertura()
        Zoom_Finestra(pX1, pY1, pX2, pY2, True)

    End Sub

End Class
