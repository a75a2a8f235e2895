' Loads a stored opaque structure and its material layers into the design form, and edits the
' layer grid. Struttura_Mostra fills the header controls, rebuilds the thermal grid foglio and the
' CAM grid foglioCAM row by row, loads climate and acoustic data, then runs one Calcolo_Calcola at
' the end. The row helpers insert, duplicate or delete rows in both grids at the same index, so
' row n describes the same layer in each grid. After changing rows, each helper calls
' Calcolo_Calcola(False) to refresh the results. Boundary-resistance (adduttanza) rows have type 0
' in column 9 and are kept out of duplication and CAM data.
Imports TERMOLOG.Grafica
Imports RensaTra
Imports System.Math
Imports TERMOLOG.Calcoli
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Grid


Partial Public Class frm_Progetta
    Inherits RensaTra.LogicalForm

#Region "STRUTTURA"

    Private Sub Struttura_Mostra()
        ' With On Error Resume Next, a failing assignment (for example a SelectedIndex out of
        ' range or a missing lookup) is skipped and loading goes on with the next statement.
        On Error Resume Next
        ' Both flags stay raised while the controls are filled. p_EsciCalcolo is lowered just
        ' before the final Calcolo_Calcola and p_EsciSubito only at the very end.
        p_EsciSubito = True
        p_EsciCalcolo = True

        Me.Cursor = Cursors.WaitCursor
        Application.DoEvents()

        Dim num As Integer = 0

        Dim spess_tot As Single = 0
        Dim flagMancanti As Boolean = False

        Dim opacaMostrare As New Archivi.Elementi.Opaca(progettoCorrente, FolderTemp)

        ' IDStruttura may be negative, so the record is fetched by its absolute value. p_Cc is
        ' later read with the signed value.
        opacaMostrare.RetrieveFromId(nomeDb, Math.Abs(IDStruttura), False, Nothing)

        ' An Id of 0 means no record was loaded, so every control is left as it was. Only
        ' initFormPerVetro, the final calculation and the closing steps still run.
        If opacaMostrare.Id <> 0 Then
            If opacaMostrare.Nome <> "" Then
                txtNome.Text = opacaMostrare.Nome
                txtCodice.Text = opacaMostrare.Codice
                nomeOpacaAlCaricamento = opacaMostrare.Nome
            End If

            If opacaMostrare.Tipo <> "" Then
                ' The stored type is compared case-insensitively. "Elemento trasparente" is shown
                ' as "Vetro", and any other type is shown as stored.
                Select Case opacaMostrare.Tipo.ToLower
                    Case "Elemento trasparente".ToLower
                        cmbTipo.Text = "Vetro"
                    Case Else
                        cmbTipo.Text = opacaMostrare.Tipo
                End Select
            End If
            ' A wall ("Parete") laid horizontal or inclined is displayed as "Copertura",
            ' overriding the text set just above.
            If opacaMostrare.Tipo.ToLower = "Parete".ToLower And (opacaMostrare.Disposizione.ToLower = "orizzontale" Or opacaMostrare.Disposizione.ToLower = "inclinata") Then
                cmbTipo.Text = "Copertura"
            End If

            If opacaMostrare.Disposizione <> "" Then _
                cmbDisposizione.Text = opacaMostrare.Disposizione

            CheckPreferita.Checked = opacaMostrare.Preferito

            If opacaMostrare.Note <> "" Then
                TabInfo.Text = opacaMostrare.Note
            End If

            txtArea.Text = opacaMostrare.AreaImposta.ToString("0.0")

            cmbColore.SelectedIndex = opacaMostrare.SfasamentoColore
            cmbOrientamento.SelectedIndex = opacaMostrare.Esposizione
            ' When working on the general archive, municipality, year and limits come from the
            ' structure. Otherwise they come from the current project and the three combos are
            ' locked.
            If LavoroSuArchivioGenerale Then
                cmbComune.Text = opacaMostrare.ComuneSfasamento
                ' The zone index is refreshed right after the municipality text changes, so later
                ' steps see the matching zone.
                Calcolo_AggiornaIndiceZonaComune()
                cmbLimiti.Text = opacaMostrare.Limiti_Archivio
                ' If the stored limits text matches no item, the first entry is selected so the
                ' combo is never empty.
                If cmbLimiti.SelectedIndex = -1 Then
                    cmbLimiti.SelectedIndex = 0
                End If
                cmbAnno.Text = opacaMostrare.Anno_Struttura
            Else
                cmbComune.Enabled = False
                cmbComune.Text = progettoCorrente.Comune
                Calcolo_AggiornaIndiceZonaComune()
                cmbAnno.Enabled = False
                cmbAnno.Text = progettoCorrente.annoDataDIA
                cmbLimiti.Enabled = False
                cmbLimiti.Text = LimitiENormative.GETTesto_DaNomeXML(progettoCorrente.Limiti)
            End If
            txtAngolo.Text = opacaMostrare.Angolo.ToString("0")
            chkIgro.Checked = opacaMostrare.siGlaser
            chkSfasa.Checked = opacaMostrare.siSfasa
            If opacaMostrare.Immagine <> "" Then
                txtImmagineAlternativa.Text = opacaMostrare.Immagine
            End If
            txtB.Text = opacaMostrare.L.ToString("0.00")
            txtH.Text = opacaMostrare.H.ToString("0.00")
            btnColore.BackColor = Color.FromArgb(opacaMostrare.ColoreFill)

            cmbAmbienteEsterno.SelectedIndex = opacaMostrare.indexBtrx
            txtBtr_x.Text = opacaMostrare.Btrx
            cmbAmbienteConfinante_11300.SelectedIndex = opacaMostrare.indexACvsTerreno
            ' ImponiBtrg runs after both ambient combos are set, because it works from their new
            ' selections, and before the terrain type is applied.
            ImponiBtrg()
            cmbTerreno.SelectedValue = CInt(opacaMostrare.TipoTerreno)

            txtPercorso.Text = opacaMostrare.Percorso


            txtboxUprima.Text = Format(opacaMostrare.UPrima, "#,##0.000")
            CmbIsolamento.SelectedIndex = opacaMostrare.Insufflaggio


            chkRiuso.Checked = opacaMostrare.Riciclata
            chkCip.Checked = opacaMostrare.siCip
            chkDisCAM.Checked = opacaMostrare.siDisCAM

            txtCip.Value = opacaMostrare.CipPrima


            ' A category of -1 clears the selection. Otherwise the combo items are searched for a
            ' matching Id, and if none matches the selection is left unchanged.
            If opacaMostrare.CategoriaMiTE = -1 Then
                cmbMite.SelectedIndex = -1
            Else  'IF OPACAMOSTRARE.CategoriaMiTE=-1 THEN
                For k As Integer = 0 To cmbMite.Items.Count - 1
                    If CType(cmbMite.Items(k), TERMOLOG.Strumenti.clElementoCombo).Id = opacaMostrare.CategoriaMiTE Then
                        cmbMite.SelectedIndex = k
                        Exit For
                    End If
                Next
            End If 'IF OPACAMOSTRARE.CategoriaMiTE=-1 THEN

            txtCostoMite.Value = opacaMostrare.CostoMiTE
            txtCostoNonMite.Value = opacaMostrare.CostoNonMiTE
            txtCostoIVA.Value = opacaMostrare.IVA

            txtCostoTotale.Text = opacaMostrare.Costo.ToString("N2")

            Dim matMostrare As Archivi.Elementi.Materiale

            Me.foglio.BeginUpdate()

            ' Both grids are emptied and grow by one row per stored layer. Row num therefore
            ' equals layer index + 1, with row 0 as the header, and the two grids stay aligned.
            foglio.RowCount = 0
            foglioCAM.RowCount = 0

            For i As Integer = 0 To opacaMostrare.Materiali.Count - 1

                foglio.RowCount += 1
                foglioCAM.RowCount += 1

                matMostrare = opacaMostrare.Materiali(i)
                ' A layer with Id 0 still gets an empty row, so later rows keep their positions.
                ' flagMancanti triggers the warning shown after loading.
                If matMostrare.Id = 0 Then
                    flagMancanti = True
                    num += 1
                Else
                    num += 1
                    ' For type 103 layers linked to a master record, the master data is reloaded
                    ' but the thickness stored in this structure is kept.
                    If matMostrare.IdMaster > 0 And matMostrare.Tipo = 103 Then
                        Dim sTemp As Double = matMostrare.Spessore
                        matMostrare.RetrieveFromId(nomeDb, matMostrare.IdMaster, True)
                        matMostrare.Spessore = sTemp
                    End If
                    If matMostrare.Nome <> "" Then
                        foglio.Item(num, 1).Text = matMostrare.Nome
                    End If
                    foglio.Item(num, 2).CellValue = matMostrare.Spessore
                    ' Thickness is in millimetres, so R = s/1000/λ. For example, 200 mm with λ =
                    ' 0.5 gives 0.2/0.5 = 0.4. For a type 0 (adduttanza) row, R = 1/λ, so λ = 25
                    ' gives 0.04.
                    If matMostrare.Tipo <> 0 Then 'DIND= 103
                        foglio.Item(num, 24).CellValue = matMostrare.Spessore / 1000 / matMostrare.Lambda
                    Else
                        foglio.Item(num, 24).CellValue = 1 / matMostrare.Lambda
                    End If
                    ' When Lambda is zero, the resistance cell is reset to 0 after the division,
                    ' so the displayed value in column 3 is 0.
                    If matMostrare.Lambda = 0 Then foglio.Item(num, 24).CellValue = 0
                    foglio.Item(num, 3).CellValue = Format(foglio.Item(num, 24).CellValue, Formattazione.FormatR)
                    If matMostrare.DeltaA = 0 Then
                    Else
                        ' Column 4 is computed only when DeltaA is nonzero. For example, 100 mm
                        ' with DeltaA = 20 gives 0.1/20 = 0.005.
                        foglio.Item(num, 4).CellValue = matMostrare.Spessore / 1000 / matMostrare.DeltaA
                    End If
                    foglio.Item(num, 5).CellValue = matMostrare.DeltaA

                    ' Column 6 holds the thickness for real layers and -99999 for type 0 rows, the
                    ' same value Struttura_InsAdduttanza writes.
                    foglio.Item(num, 6).CellValue = IIf(matMostrare.Tipo = 0, -99999, matMostrare.Spessore)

                    foglio.Item(num, 7).CellValue = matMostrare.Id
                    foglio.Item(num, 8).CellValue = matMostrare.Lambda
                    foglio.Item(num, 9).CellValue = matMostrare.Tipo


                    foglio.Item(num, 10).CellValue = matMostrare.EpsilonInterno
                    foglio.Item(num, 11).CellValue = matMostrare.EpsilonEsterno

                    'INIZIO DICITURE CAM:
                    foglio.Item(num, 29).CellValue = IIf(matMostrare.Riciclato, 1, 0)
                    foglio.Item(num, 30).CellValue = IIf(matMostrare.Riciclabile, 1, 0)
                    foglio.Item(num, 31).CellValue = IIf(matMostrare.Rinnovabile, 1, 0)
                    foglio.Item(num, 32).CellValue = IIf(matMostrare.Rivestimento, 1, 0)
                    'FINE DICITURE CAM

                    foglio.Item(num, 19).CellValue = matMostrare.TipoFill
                    foglio.Item(num, 20).CellValue = matMostrare.ColoreFill
                    foglio.Item(num, 34).CellValue = matMostrare.ColoreLinea
                    foglio.Item(num, 21).CellValue = matMostrare.Simbolo
                    If matMostrare.Categoria <> "" Then
                        foglio.Item(num, 22).Text = matMostrare.Categoria
                    End If

                    foglio.Item(num, 23).CellValue = matMostrare.Ro
                    foglio.Item(num, 25).CellValue = matMostrare.Capacita

                    'INIZIO FREQUENZE
                    If matMostrare.DeltaA = 0 Then
                        'NESSUNA FREQUENZA
                    Else
                        ' Columns 26 and 27 are 200 divided by DeltaA and DeltaU. For example,
                        ' DeltaA = 20 gives 10. A zero divisor leaves the cell at "0" through the
                        ' checks below.
                        foglio.Item(num, 26).CellValue = 200 / matMostrare.DeltaA
                    End If
                    If matMostrare.DeltaU = 0 Then
                        'NESSUNA FREQUENZA
                    Else
                        foglio.Item(num, 27).CellValue = 200 / matMostrare.DeltaU
                    End If
                    If matMostrare.DeltaA = 0 Then
                        foglio.Item(num, 26).CellValue = Format(0, "0")
                    End If
                    If matMostrare.DeltaU = 0 Then
                        foglio.Item(num, 27).CellValue = Format(0, "0")
                    End If
                    'FINE FREQUENZE

                    foglio.Item(num, 28).CellValue = matMostrare.ViscositaDinamica

                    foglio.Item(num, 35).CellValue = matMostrare.RigiditàDinamica
                    foglio.Item(num, 33).CellValue = matMostrare.DistanzaProduzione

                    'NUOVO SETTAGGIO PER DISTANZA DI PRODUZIONE SULLA FINESTRA MATERIALI
                    'DICIAMO CHE COME SI ESCE DALLA CELLA ALTRIMENTI IL VALORE RICHIESTO NON VIENE EFFETTUATO E PUOI METTERE IN INPUT ANCHE LO STESSO VALORE (COMUNQUE ALTRIMENTI NON INSERIVAMO I VALORI)
                    foglio.Item(num, 33).Text = ""
                    ' Choose is 1-based: 1 gives "<150", 2 gives "150-250", 3 gives "250-300". Any
                    ' other value returns Nothing.
                    foglio.Item(num, 33).Text = Choose(matMostrare.distanzaProduzione, "<150", "150-250", "250-300")

                    'ESECUZIONE ELSE DA IF "matMostrare.Id = 0 Then"
                    foglio.Item(num, 1).CellTipText = foglio.Item(num, 1).Text

                    ' The running total adds the thickness just written to column 2, including
                    ' type 0 rows loaded from the archive.
                    spess_tot += foglio.Item(num, 2).CellValue

                    foglioCAM.Item(num, 1).CellValue = matMostrare.Id
                    If matMostrare.Nome <> "" Then
                        foglioCAM.Item(num, 2).Text = matMostrare.Nome
                    End If
                    ' CAM category, indices and the structural flag are filled only for real
                    ' materials. Column 4 stays editable only for them.
                    If matMostrare.Tipo <> 0 Then 'NON E' UNA ADDUTTANZA
                        foglioCAM.Item(num, 3).CellValue = Archivi.Elementi.Materiale.CategoriaCAM_ToString(matMostrare.CategoriaCAM)
                        foglioCAM.Item(num, 4).CellValue = IIf(matMostrare.siDisCAM, 1, 0)
                        foglioCAM.Item(num, 5).CellValue = matMostrare.IndiceRiciclo.ToString("N1")
                        foglioCAM.Item(num, 6).CellValue = matMostrare.IndiceRiciclabilità.ToString("N1")
                        foglioCAM.Item(num, 7).CellValue = IIf(matMostrare.Strutturale, 1, 0)
                    End If
                    foglioCAM.Item(num, 4).Enabled = matMostrare.Tipo <> 0
                End If
            Next

            ' Ten empty rows are appended after the layers so new materials can be typed in.
            foglio.RowCount += 10
            Me.foglio.EndUpdate()
#Region "FATTORI MURO TROMBE"
            Controllo_SePermessoMuroTrombe()
            ' The Tag holds "A" only while Checked is assigned from the record and is cleared
            ' right after. chkVerificheAutomatiche uses the same pattern below.
            chkMuroTrombe.Tag = "A"
            chkMuroTrombe.Checked = opacaMostrare.boolMuroTrombe
            txtVv_sw.Text = opacaMostrare.Vv_sw.ToString("0.000")
            txtTInt.Text = opacaMostrare.TInt.ToString("0.0")
            txtAc.Text = opacaMostrare.Ac.ToString("0.0")
            chkMuroTrombe_Opaca.Checked = opacaMostrare.boolMuroTrombe_opaca
            chkMuroTrombe.Tag = ""
#End Region

            ' An empty direction defaults to the user-chosen value. The change handler is then
            ' called directly, so its effects apply even if the text did not change.
            If opacaMostrare.DisperdeVerso = "" Then
                opacaMostrare.DisperdeVerso = Archivi.ClGlobal.VERSO_DaEnumAStringa(Archivi.ClGlobal.E_VERSO.SCELTO_DALLUTENTE)
            End If
            cmbDisperdeVerso.Text = opacaMostrare.DisperdeVerso
            cmbDisperdeVerso_SelectedIndexChanged(cmbDisperdeVerso, New System.EventArgs())
            ' The transmittance flag is restored only when the structure does not disperse toward
            ' an adjacent space.
            If Archivi.ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) <> Archivi.ClGlobal.E_VERSO.VERSO_ADIACENTE Then
                'INIZIO ADIACENTE
                chkTrasmittanza.Checked = opacaMostrare.siTrasm
                'FINE ADIACENTE
            End If

            p_Cc.RetrieveFromId(nomeDb, IDStruttura, Nothing)

            If LavoroSuArchivioGenerale = False Then
                ' When the first three months all have Te = -5, the twelve monthly values are
                ' filled from the project municipality. The heating months are then taken from its
                ' dates. Otherwise the stored months are used.
                If p_Cc.DatiMesiVerifica(0).Te = -5 And p_Cc.DatiMesiVerifica(1).Te = -5 And p_Cc.DatiMesiVerifica(2).Te = -5 Then
                    Dim indiceMese As Integer = 1
                    ' The Do…Loop While runs with indiceMese from 1 to 12, writing indices 0–11.
                    Do
                        p_Cc.DatiMesiVerifica(indiceMese - 1).Fie = progettoCorrente.istanzaComune.Fie_2013(indiceMese - 1)
                        p_Cc.DatiMesiVerifica(indiceMese - 1).Te = progettoCorrente.istanzaComune.Temperatura_MediaMensile_2013(indiceMese - 1)
                        indiceMese += 1
                    Loop While indiceMese <= 12

                    ' Months are converted to 0-based, so a heating season from October to April
                    ' gives 9 and 3.
                    p_MeseInizioRisc = progettoCorrente.istanzaComune.DataInizio.Month() - 1
                    p_MeseFineRisc = progettoCorrente.istanzaComune.DataFine.Month() - 1
                    p_Cc.MeseInizioRisc = p_MeseInizioRisc
                    p_Cc.MeseFineRisc = p_MeseFineRisc
                Else
                    p_MeseInizioRisc = p_Cc.MeseInizioRisc
                    p_MeseFineRisc = p_Cc.MeseFineRisc
                End If

            Else
                p_MeseInizioRisc = p_Cc.MeseInizioRisc
                p_MeseFineRisc = p_Cc.MeseFineRisc
            End If

            If opacaMostrare.CalcolaAcustica = True Then
                Acustica_creaInterfaccia()
                ' The shared connection is opened only for reading the acoustic data and closed
                ' before the control is loaded. Code 4 is passed for floors (IsSolaio) and 1
                ' otherwise.
                AccessoDataBase.AccessoDB.ApriConnessioneShared(nomeDb, True)

                opacaMostrare.DatiAcustici = New Archivi.Elementi.BaseAcustica
                opacaMostrare.DatiAcustici.RetrieveFromDB(AccessoDataBase.AccessoDB.ConnShared, IIf(IsSolaio(), 4, 1), IDStruttura)

                AccessoDataBase.AccessoDB.ChiudiDBShared()
                ctrAcustica1.CalcolaAcustica = True
                ctrAcustica1.DatiAcustici = opacaMostrare.DatiAcustici
                ctrAcustica1.New_Load(opacaMostrare, IsSolaio())
            End If


            txthre.Text = opacaMostrare.hre
            txthri.Text = opacaMostrare.hri
            txthce.Text = opacaMostrare.hce
            txthci.Text = opacaMostrare.hci

            ' The record fields and the text boxes are numbered in opposite order: Keli1 goes to
            ' txtKEli5 and Heli1 goes to txtHeli4.
            txtKEli5.Text = opacaMostrare.Keli1
            txtKEli4.Text = opacaMostrare.Keli2
            txtKEli3.Text = opacaMostrare.Keli3
            txtKEli2.Text = opacaMostrare.Keli4
            txtKEli1.Text = opacaMostrare.Keli5

            txtHeli4.Text = opacaMostrare.Heli1
            txtHeli3.Text = opacaMostrare.Heli2
            txtHeli2.Text = opacaMostrare.Heli3
            txtHeli1.Text = opacaMostrare.Heli4

            txtAlfaSol.Text = opacaMostrare.AlfaSol
            chkAlfaSol.Checked = opacaMostrare.UsaAlfaSol

            chkOrario_SchemaUtente.Checked = opacaMostrare.SchemaUtente

            chkVerificheAutomatiche.Tag = "A"
            chkVerificheAutomatiche.Checked = opacaMostrare.VerificaAutomatica
            chkVerificheAutomatiche.Tag = ""

            ' With automatic checks on, the transmittance and phase-shift checkboxes are disabled.
            chkTrasmittanza.Enabled = Not chkVerificheAutomatiche.Checked
            chkSfasa.Enabled = Not chkVerificheAutomatiche.Checked
            chkGlaserAuto.Checked = opacaMostrare.VerificaGlaserAutomatica

            chkIntervento.Checked = opacaMostrare.StrutturaOggettoIntervento

            ' Calculation nodes are generated only after all coefficients above are in the text
            ' boxes.
            generaNodiDiCalcolo()

        End If

        ' initFormPerVetro runs whether or not a record was found.
        initFormPerVetro()

        opacaMostrare = Nothing
        Me.foglio.ListBoxSelectionMode = SelectionMode.One
        Me.foglio.Refresh()
        Me.foglioCAM.Refresh()
        p_EsciCalcolo = False

        ' A single recalculation runs after the grids are complete and p_EsciCalcolo has been
        ' lowered.
        Calcolo_Calcola(False)

        Me.Cursor = Cursors.Arrow
        Application.DoEvents()
        ' The warning appears after the cursor is restored, once per load, however many layers
        ' were missing.
        If flagMancanti Then
            MsgBox(My.Resources.Resources.Attenzione_non_ho_trovato_nell, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
        End If

        p_EsciSubito = False
        ' ControllareComuneELimiti is first set True. When a project is open, it is then
        ' overwritten so certifier view turns the check off.
        ControllareComuneELimiti = True
        Me.btnRisultatiTrombe.Visible = chkMuroTrombe.Checked
        Me.PanelMuroTrombe.Visible = chkMuroTrombe.Checked

        If progettoCorrente IsNot Nothing Then
            ControllareComuneELimiti = Not VisualizzaComeCERTIFICATORE
        End If
        SistemaPanelDatiGenerali()
    End Sub
    ''' <summary>
    ''' Row 0 is the header and is ignored. The same row index is inserted in both grids to keep
    ''' them aligned.
    ''' </summary>
    Private Sub Struttura_AddRiga(ByVal riga As Integer)
        If riga = 0 Then Exit Sub

        If isAdduttanza(riga) Then
            If riga = 1 Then riga = 2 ' si deve inserire sotto
            foglio.Rows.InsertRange(riga, 1)
            foglioCAM.Rows.InsertRange(riga, 1)
        Else
            foglio.Rows.InsertRange(riga, 1)
            foglioCAM.Rows.InsertRange(riga, 1)
        End If
        foglio.Item(riga, 0).Borders.Left = bordoscuro
        foglioCAM.Item(riga, 0).Borders.Left = bordoscuro
        ' A new CAM row takes its column 4 value from the structure-level chkDisCAM.
        foglioCAM.Item(riga, 4).CellValue = IIf(chkDisCAM.Checked, 1, 0)

        Calcolo_Calcola(False)

        ' After recalculation, both grids are set to 18 rows.
        foglio.RowCount = 18
        foglioCAM.RowCount = 18
    End Sub

    Private Sub Struttura_DuplicaRiga(ByVal riga As Integer)
        If riga = 0 Then Exit Sub
        ' Header and type 0 rows are not duplicated.
        If isAdduttanza(riga) Then Exit Sub
        ' Inserting at riga pushes the source row to riga + 1. Each column is then copied back up,
        ' so the copy sits above the original.
        foglio.Rows.InsertRange(riga, 1)
        foglioCAM.Rows.InsertRange(riga, 1)
        foglio.Item(riga, 0).Borders.Left = bordoscuro
        foglioCAM.Item(riga, 0).Borders.Left = bordoscuro

        For i As Integer = 1 To foglio.ColCount
            foglio.Item(riga, i).CellValue = foglio.Item(riga + 1, i).CellValue
        Next
        For i As Integer = 1 To foglioCAM.ColCount
            foglioCAM.Item(riga, i).CellValue = foglioCAM.Item(riga + 1, i).CellValue
        Next

        Calcolo_Calcola(False)

        'SE ABBIAMO INSERITO ALMENO UNA ROW IN PIU' ORA AGGIUNGIAMO LE RIGHE PER LA SELEZIONE DEL MATERIALE
        foglio.RowCount = 18
        foglioCAM.RowCount = 18
        ' Focus moves to the name column of the new copy and scrolls it into view.
        foglio.CurrentCell.MoveTo(riga, 1, GridSetCurrentCellOptions.ScrollInView)
    End Sub

    ''' <summary>
    ''' Struttura_InsAdduttanza inserisce una riga di adduttanza.
    ''' </summary>
    ''' <param name="riga">Riga in cui inserire l'adduttanza.</param>
    ''' <param name="interna">Per adduttanza interna.</param>
    Private Sub Struttura_InsAdduttanza(ByVal riga As Short, ByVal interna As Boolean, ByVal Orizzontale As Boolean, ByVal Ascendente As Boolean)
        ' Errors are skipped, so a missing material or a zero λ leaves the row partly or wholly
        ' unfilled instead of stopping.
        On Error Resume Next

        Dim s1 As String = CType(IIf(interna, "interna", "esterna"), String)
        Dim NomeAdduttanza As String = ""
        ' Orizzontale selects vertical flow, with Ascendente choosing the direction. Otherwise the
        ' flow is horizontal whatever Ascendente is. For example, (interna, Orizzontale, not
        ' Ascendente) gives "Adduttanza interna (flusso verticale discendente)".
        If Orizzontale Then
            If Ascendente Then
                NomeAdduttanza = "Adduttanza " & s1 & " (flusso verticale ascendente)"
            Else
                NomeAdduttanza = "Adduttanza " & s1 & " (flusso verticale discendente)"
            End If
        Else
            If Ascendente Then
                NomeAdduttanza = "Adduttanza " & s1 & " (flusso orizzontale)"
            Else
                NomeAdduttanza = "Adduttanza " & s1 & " (flusso orizzontale)"
            End If
        End If

        Dim MatAdd As New Archivi.Elementi.Materiale
        ' The material is looked up by this exact name. If none is found (Id 0), the row is left
        ' untouched.
        MatAdd.RetrieveFromName(nomeDb, NomeAdduttanza, "", Nothing)

        If MatAdd.Id <> 0 Then
            foglio.Item(riga, 1).Text = MatAdd.Nome

            'INIZIO DATAGRID
            foglio.Item(riga, 2).CellValue = 0
            ' Cells are written in the same layout Struttura_Mostra uses for type 0 rows:
            ' thickness 0, R = 1/λ, -99999 in column 6 and type 0 in column 9.
            foglio.Item(riga, 24).CellValue = 1 / MatAdd.Lambda

            foglio.Item(riga, 3).CellValue = Format(foglio.Item(riga, 24).CellValue, Formattazione.FormatR)

            foglio.Item(riga, 4).CellValue = 0
            foglio.Item(riga, 5).CellValue = 0

            foglio.Item(riga, 6).CellValue = -99999
            foglio.Item(riga, 7).CellValue = MatAdd.Id
            foglio.Item(riga, 8).CellValue = MatAdd.Lambda
            foglio.Item(riga, 9).CellValue = 0 'ADDUTTANZA

            'INIZIO CAM
            foglioCAM.Item(riga, 1).CellValue = MatAdd.Id
            foglioCAM.Item(riga, 2).Text = MatAdd.Nome
            ' CAM cells are blanked and column 4 disabled, matching how loaded type 0 rows are
            ' shown.
            foglioCAM.Item(riga, 3).Text = String.Empty
            foglioCAM.Item(riga, 4).Text = String.Empty
            foglioCAM.Item(riga, 5).Text = String.Empty
            foglioCAM.Item(riga, 6).Text = String.Empty
            foglioCAM.Item(riga, 7).Text = String.Empty
            foglioCAM.Item(riga, 4).Enabled = False
        End If
    End Sub


    Private Sub Struttura_DeleteRiga(Optional ByVal riga As Integer = 0)
        ' The active column is saved so the cursor can return to it after the rows shift.
        Dim colonnaAttiva As Integer = foglio.CurrentCell.ColIndex

        ' Rows past the last used layer cannot be deleted.
        If riga > Struttura_dammiLastRow() Then
            MsgBox(My.Resources.Resources.Non_posso_eliminare_questa_rig, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
            Exit Sub
        End If
        If riga > 0 Then
            If MsgBox(My.Resources.Resources.Sei_sicuro_di_voler_eliminare_0 & foglio.Item(riga, 1).Text & "'?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.Yes Then
                ' RemoveRange(riga, riga) removes the single row riga from both grids, keeping
                ' them aligned.
                foglio.Rows.RemoveRange(riga, riga)
                foglioCAM.Rows.RemoveRange(riga, riga)
            End If
        Else

            ' With no row given, the top of the first selected range is deleted after
            ' confirmation.
            Dim lista As GridRangeInfoList = foglio.Selections.GetSelectedRows(False, False)
            If lista.Count > 0 Then
                If foglio.Item(lista(0).Top, 1).Text IsNot Nothing Then
                    If MsgBox(My.Resources.Resources.Sei_sicuro_di_voler_eliminare_0 & foglio.Item(lista(0).Top, 1).Text & "'?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.Yes Then
                        foglio.Rows.RemoveRange(lista(0).Top, lista(0).Top)
                        foglioCAM.Rows.RemoveRange(lista(0).Top, lista(0).Top)
                    End If
                End If
            Else
                MsgBox(My.Resources.Resources.Selezionare_il_materiale_da_el, MsgBoxStyle.Information, "TERMOLOG")
            End If
            lista = Nothing
        End If

        ' Recalculation runs even when the user answered No or nothing was selected.
        Calcolo_Calcola(False)

        foglio.Focus()
        ' The cursor is placed back at riga with the saved column. AdjustRowColIfCoveredCell
        ' shifts it when that cell is covered.
        foglio.CurrentCell.Activate(riga, colonnaAttiva)
        foglio.CurrentCell.AdjustRowColIfCoveredCell(riga, colonnaAttiva)

    End Sub

    ''' <summary>
    ''' Errors are skipped, and painting is suspended on both grids while the starting boundary rows
    ''' are built.
    ''' </summary>
    Private Sub Struttura_AggiungiAdduttanzaANuovo()
        On Error Resume Next
        foglio.BeginUpdate()
        foglioCAM.BeginUpdate()

        ' Indices 0 and 2 (horizontal and inclined) use vertical flow: ascending for "Copertura"
        ' and "Soffitto", descending otherwise. Index 1 (vertical) uses horizontal flow. Any other
        ' index inserts no boundary rows.
        Select Case cmbDisposizione.SelectedIndex
            'Parete e Soffitto
            '0    Orizzontale
            '1    Verticale
            '2    Inclinata
            Case 0, 2
                If cmbTipo.Text = "Copertura" Or cmbTipo.Text = "Soffitto" Then
                    Struttura_InsAdduttanza(1, True, True, True)
                    Struttura_InsAdduttanza(2, False, True, True)
                Else
                    Struttura_InsAdduttanza(1, True, True, False)
                    Struttura_InsAdduttanza(2, False, True, False)
                End If

            Case 1
                Struttura_InsAdduttanza(1, True, False, True)
                Struttura_InsAdduttanza(2, False, False, True)
        End Select

        ' Inserting at row 2 adds an empty layer row between the internal boundary in row 1 and
        ' the external one, which moves to row 3.
        Struttura_AddRiga(2)
        foglio.EndUpdate()
        foglioCAM.EndUpdate()
        ' The undo and redo stacks are cleared, so the automatic starting layout cannot be undone.
        foglio.Model.CommandStack.UndoStack.Clear()
        foglio.Model.CommandStack.RedoStack.Clear()
    End Sub
#End Region

End Class
