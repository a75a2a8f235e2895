' Fills the scenario comparison tree AlberoCorrente and refreshes the icons in AdvTree1 and the
' cmbMostraUnoScenario list, all driven by the shared pScenari list, pProgettoCorrente flags and
' the Diagnosi, Mostra_15459 and SpesaBollette members. Scenari_Mostra_Confronta calls
' AggiornaScenari, rebuilds the columns, optionally adds a fixed bill-total row, then adds one
' top-level node per scenario that passes the mode filters. Each scenario node is placed by an
' insertion sort keyed on cmbOrdina, and it gets child nodes for its Sostituzioni, with divider
' rows where the substitution type changes. The previous selection is found again by node Name
' after the rebuild. Scenari_SistemaIconcine walks AdvTree1 and cmbMostraUnoScenario by the same
' index, so both must list the scenarios in the same order.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports DevComponents.DotNetBar.Controls
Imports System.Windows.Forms.DataVisualization.Charting
Imports DevComponents
Imports RensaTra
Imports TERMOLOG.Archivi.Edificio
Imports DevComponents.AdvTree

Partial Public Class ctrTabConfronta
    Inherits System.Windows.Forms.UserControl





    ''' <summary>
    ''' Rebuilds the whole comparison tree from scratch on each call. When mantieniSelezione is
    ''' True, the Name of the selected node is saved first and used at the end to select the same
    ''' node again.
    ''' </summary>
    Private Sub Scenari_Mostra_Confronta(mantieniSelezione As Boolean)
        ' Any runtime error in this method moves on to the next statement instead of aborting, so
        ' a failing lookup can leave a row partly filled rather than stopping the rebuild.
        On Error Resume Next

        ' The Name must be read before ClearAndDisposeAllNodes runs, because that call removes the
        ' node. The Name is a GUID for scenario rows, "jjj-kkk" for substitution rows and "-1" for
        ' the bill row.
        Dim SelezioneCandidata As String = ""

        If mantieniSelezione Then
            If AlberoCorrente.SelectedNode IsNot Nothing Then
                SelezioneCandidata = AlberoCorrente.SelectedNode.Name
            End If
        End If

        AggiornaScenari()

        ' Repainting stays suspended until EndUpdate near the end, so the columns and nodes
        ' rebuilt below appear in one step.
        AlberoCorrente.BeginUpdate()
        AlberoCorrente.Columns.Clear()
        ' The column order fixes the meaning of every Cells(k) index used below: column 0 is the
        ' node text, and Cells(k) fills Columns(k). Adding, removing or reordering a column here
        ' shifts every cell block and style assignment.
        AlberoCorrente.Columns.Add(New ColumnHeader(My.Resources.Codice_e_intervento))
        AlberoCorrente.Columns.Add(New ColumnHeader(My.Resources.Costo))
        AlberoCorrente.Columns.Add(New ColumnHeader(My.Resources.Spesa_massima))
        AlberoCorrente.Columns.Add(New ColumnHeader(My.Resources.Risparmio))
        AlberoCorrente.Columns.Add(New ColumnHeader("EPglnr [kWh/m²]"))
        AlberoCorrente.Columns.Add(New ColumnHeader(My.Resources.Classe))
        AlberoCorrente.Columns.Add(New ColumnHeader(My.Resources.Salto_2_classi))
        AlberoCorrente.Columns.Add(New ColumnHeader(My.Resources.Rid_CO2))
        AlberoCorrente.Columns.Add(New ColumnHeader(My.Resources.C_Globale))
        AlberoCorrente.Columns.Add(New ColumnHeader("TR"))
        AlberoCorrente.Columns.Add(New ColumnHeader("IP"))
        AlberoCorrente.Columns.Add(New ColumnHeader("TR att"))
        AlberoCorrente.Columns.Add(New ColumnHeader("Risparmio [%]"))
        AlberoCorrente.Columns.Add(New ColumnHeader("Risparmio [kWh]"))

        ' Column 2 is filled on every scenario row but always hidden.
        AlberoCorrente.Columns(2).Visible = False

        ' Visibility depends on the mode. SuperBonus shows the two-class jump and the kWh saving
        ' and hides the annual saving and simple payback. Diagnosi hides the class and shows the
        ' percent saving. Mostra_15459 shows global cost, IP and discounted payback.
        AlberoCorrente.Columns(3).Visible = Not pProgettoCorrente.SuperBonus
        AlberoCorrente.Columns(5).Visible = Not Me.Diagnosi
        AlberoCorrente.Columns(6).Visible = pProgettoCorrente.SuperBonus

        AlberoCorrente.Columns(8).Visible = Mostra_15459
        AlberoCorrente.Columns(9).Visible = Not pProgettoCorrente.SuperBonus

        AlberoCorrente.Columns(10).Visible = Mostra_15459
        AlberoCorrente.Columns(11).Visible = Mostra_15459
        AlberoCorrente.Columns(12).Visible = Me.Diagnosi

        AlberoCorrente.Columns(13).Visible = pProgettoCorrente.SuperBonus

        AlberoCorrente.Columns(0).Tooltip = My.Resources.Codice_e_descrizione_dello_sce
        AlberoCorrente.Columns(1).Tooltip = Archivi.My.Resources.Costo_dell_intervento
        AlberoCorrente.Columns(2).Tooltip = My.Resources.Spesa_massima_ammissibile_
        AlberoCorrente.Columns(3).Tooltip = My.Resources.Risparmio_annuo_raggiungibile
        AlberoCorrente.Columns(4).Tooltip = My.Resources.Epglnr
        AlberoCorrente.Columns(5).Tooltip = My.Resources.Classe_energetica_raggiungibil
        AlberoCorrente.Columns(6).Tooltip = My.Resources.l_intervento_consente_
        AlberoCorrente.Columns(7).Tooltip = My.Resources.Riduzione_percentuale_della_CO
        AlberoCorrente.Columns(8).Tooltip = My.Resources.Costo_globale_dell_operazione
        AlberoCorrente.Columns(9).Tooltip = My.Resources.Tempo_di_ritorno_semplice_dell
        AlberoCorrente.Columns(10).Tooltip = My.Resources.Indice_di_profitto
        AlberoCorrente.Columns(11).Tooltip = My.Resources.Tempo_di_ritorno_attualizzato_
        AlberoCorrente.Columns(12).Tooltip = My.Resources.Risparmio_annuo_raggiungibile
        AlberoCorrente.Columns(13).Tooltip = My.Resources.Risparmio_in_energia_primaria_


        ' Text takes a fixed 500. Several numeric columns shrink when the control is 1200 px wide
        ' or less; for example, at Width 1000 the cost column gets 80 instead of 100.
        AlberoCorrente.Columns(0).Width.Absolute = 500
        AlberoCorrente.Columns(1).Width.Absolute = IIf(Me.Width > 1200, 100, 80)
        AlberoCorrente.Columns(2).Width.Absolute = IIf(Me.Width > 1200, 100, 80)
        AlberoCorrente.Columns(3).Width.Absolute = IIf(Me.Width > 1200, 90, 80)
        AlberoCorrente.Columns(4).Width.Absolute = IIf(Me.Width > 1200, 100, 80)
        AlberoCorrente.Columns(5).Width.Absolute = 60
        AlberoCorrente.Columns(6).Width.Absolute = 90
        AlberoCorrente.Columns(7).Width.Absolute = IIf(Me.Width > 1200, 90, 80)
        AlberoCorrente.Columns(8).Width.Absolute = IIf(Me.Width > 1200, 100, 80)
        AlberoCorrente.Columns(9).Width.Absolute = 50
        AlberoCorrente.Columns(10).Width.Absolute = 50
        AlberoCorrente.Columns(11).Width.Absolute = 50
        AlberoCorrente.Columns(12).Width.Absolute = IIf(Me.Width > 1200, 100, 80)
        AlberoCorrente.Columns(13).Width.Absolute = 100

        ' The Note column is added after the widths are set, so it becomes the last column. Its
        ' width is computed at the end to take the leftover space.
        AlberoCorrente.Columns.Add(New ColumnHeader(My.Resources.Note))
        AlberoCorrente.ShowToolTips = True

        AlberoCorrente.ClearAndDisposeAllNodes()

        Dim xSpesaCorrente As Single

        Dim n1 As DevComponents.AdvTree.Node

        ' In diagnosis mode a fixed first row shows the bill total in the Costo column. It is not
        ' selectable, and the insertion loop skips non-selectable nodes, so it stays on top under
        ' every sort order.
        If Me.Diagnosi Then
            n1 = New Node("Spesa energetica dell'edificio")
            n1.Tag = -1
            n1.Name = "-1"
            n1.Style = pStileSenzabold

            ' Fourteen added cells plus the text cell give fifteen cells, one per column; the last
            ' one lands in the Note column.
            n1.Cells.Add(New Cell(Me.SpesaBollette.ToString("N0")))
            n1.Cells.Add(New Cell("-"))
            n1.Cells.Add(New Cell("-"))
            n1.Cells.Add(New Cell("-"))
            n1.Cells.Add(New Cell("-"))
            n1.Cells.Add(New Cell("-"))
            n1.Cells.Add(New Cell("-"))
            n1.Cells.Add(New Cell("-"))
            n1.Cells.Add(New Cell("-"))
            n1.Cells.Add(New Cell("-"))
            n1.Cells.Add(New Cell("-"))
            n1.Cells.Add(New Cell("-"))
            n1.Cells.Add(New Cell("-"))
            n1.Cells.Add(New Cell("Somma delle bollette"))

            n1.Cells(1).StyleNormal = Me.styleRightAligned
            n1.Cells(2).StyleNormal = Me.styleRightAligned
            n1.Cells(3).StyleNormal = Me.styleRightAligned
            n1.Cells(4).StyleNormal = Me.styleCenterAligned
            n1.Cells(5).StyleNormal = Me.styleRightAligned
            n1.Cells(6).StyleNormal = Me.styleRightAligned
            n1.Cells(7).StyleNormal = Me.styleRightAligned
            n1.Cells(8).StyleNormal = Me.styleRightAligned
            n1.Cells(9).StyleNormal = Me.styleRightAligned
            n1.Cells(10).StyleNormal = Me.styleRightAligned

            n1.Selectable = False
            n1.DragDropEnabled = False

            n1.NodesIndent = 0

            AlberoCorrente.Nodes.Add(n1)
        End If

        ' Every exclusion below uses Continue For, so a skipped scenario adds no node and no
        ' children.
        Dim i As Integer = pScenari.Count - 1

        For j As Integer = 0 To i
            ' The filters are: SuperBonus hides COLLETTIVO scenarios; a project without
            ' SuperBonusCertificatore hides REN_NuoviInterventiSuperbonus; without Mostra_15459,
            ' PrecalcolatoPerVAN scenarios are hidden; and the Dinamico flag of the scenario must
            ' match isDinamico of the project.
            If pProgettoCorrente.SuperBonus AndAlso (pScenari(j).TipoDiIntervento = Scenario.E_TIPO_REN.COLLETTIVO) Then
                Continue For
            End If

            If pProgettoCorrente.SuperBonusCertificatore = False AndAlso (pScenari(j).TipoDiIntervento = Scenario.E_TIPO_REN.REN_NuoviInterventiSuperbonus) Then
                Continue For
            End If

            If Mostra_15459 = False Then
                If pScenari(j).PrecalcolatoPerVAN = True Then
                    Continue For
                End If
            End If

            Dim n1_2 As DevComponents.AdvTree.Node
            n1_2 = New Node(pScenari(j).Descrizione)

            Dim scCorrente As Scenario

            scCorrente = pScenari(j)

            If pProgettoCorrente.isDinamico = False Then
                If scCorrente.Dinamico = True Then
                    Continue For
                End If
            Else
                If scCorrente.Dinamico = False Then
                    Continue For
                End If
            End If

            ' Tag keeps the scenario's index in pScenari. Name keeps its GUID, which pScenari.Find
            ' uses in the sort below and FindNodeByName uses to restore the selection.
            n1_2.Tag = j
            n1_2.Name = scCorrente.GUID

            If scCorrente.TipoDiIntervento = Scenario.E_TIPO_REN.COLLETTIVO Then
                n1_2.Style = pStileSenzabold2Collettivo
            Else
                n1_2.Style = pStileSenzabold2
            End If

            ' Precalculated scenarios get seven dashes in columns 1 to 7, so that both branches
            ' reach column 8 with the same cell count.
            If scCorrente.PrecalcolatoPerVAN = True Then
                n1_2.Text = scCorrente.Descrizione
                n1_2.Image = Archivi.My.Resources.incentivi_16
                n1_2.ImageExpanded = Archivi.My.Resources.incentivi_16

                n1_2.Cells.Add(New Cell("-"))
                n1_2.Cells.Add(New Cell("-"))
                n1_2.Cells.Add(New Cell("-"))
                n1_2.Cells.Add(New Cell("-"))
                n1_2.Cells.Add(New Cell("-"))
                n1_2.Cells.Add(New Cell("-"))
                n1_2.Cells.Add(New Cell("-"))

            Else

                ' IIf evaluates both descriptions before choosing. Diagnosis and SuperBonus modes
                ' show Descrizione, and the other modes show DescrizionePerStampa.
                n1_2.Text = IIf(Me.Diagnosi OrElse pProgettoCorrente.SuperBonus, scCorrente.Descrizione, scCorrente.DescrizionePerStampa)

                If pProgettoCorrente.SuperBonus Then
                    If scCorrente.CalcolatoInSuperBonus Then
                        n1_2.Image = Archivi.My.Resources.incentivi_16
                        n1_2.ImageExpanded = Archivi.My.Resources.incentivi_16
                    Else
                        n1_2.Image = Archivi.My.Resources.generica_TV_2
                        n1_2.ImageExpanded = Archivi.My.Resources.generica_TV_2
                    End If
                Else
                    If scCorrente.ScenarioScelto192_IncludiAPE90 Then
                        n1_2.Image = Archivi.My.Resources.FavoriteStar_16x16
                        n1_2.ImageExpanded = Archivi.My.Resources.FavoriteStar_16x16
                    Else
                        n1_2.Image = Archivi.My.Resources.Folder_16x16
                        n1_2.ImageExpanded = Archivi.My.Resources.FolderOpen_16x16_72
                    End If
                End If


                ' A NaN cost is written back as 0 on the scenario object itself, so the sort
                ' comparisons below also see 0.
                If Single.IsNaN(scCorrente.Costo) Then scCorrente.Costo = 0
                If Single.IsNaN(scCorrente.CostoDif) Then scCorrente.CostoDif = 0

                n1_2.Cells.Add(New Cell(scCorrente.Costo.ToString("N0")))
                n1_2.Cells.Add(New Cell(scCorrente.spesaMassima.ToString("N2")))

                n1_2.Cells.Add(New Cell(scCorrente.CostoDif.ToString("N0")))
                n1_2.Cells.Add(New Cell(scCorrente.EpglNRen2.ToString("N2")))

                If scCorrente.ClasseGLOBALE2 <> "" Then
                    n1_2.Cells.Add(New Cell(scCorrente.ClasseGLOBALE2))
                Else
                    n1_2.Cells.Add(New Cell("-"))
                End If

                ' After this step the class cell never shows a blank; it shows "-" instead.
                If n1_2.Cells(n1_2.Cells.Count - 1).Text = "" Then
                    n1_2.Cells(n1_2.Cells.Count - 1).Text = "-"
                End If


                n1_2.Cells.Add(New Cell(IIf(scCorrente.salto2Classi, "SI", "NO")))
                Dim riduzione1 As Single = 0

                ' This is the percent change of CO2 from CO2_1 to CO2_2. For example, 200 to 150
                ' gives (150 − 200) / 200 × 100 = −25.00, where a negative value is a reduction. A
                ' zero CO2_1 leaves 0 and avoids a division by zero.
                If scCorrente.CO2_1 <> 0 Then riduzione1 = (scCorrente.CO2_2 - scCorrente.CO2_1) / scCorrente.CO2_1 * 100

                n1_2.Cells.Add(New Cell(riduzione1.ToString("N2")))
            End If

            ' From here both branches share the layout: VAN in column 8, simple payback 9, IP 10,
            ' discounted payback 11, percent saving 12, kWh saving 13, note 14.
            n1_2.Cells.Add(New Cell(scCorrente.VAN.ToString("N1")))

            If scCorrente.PrecalcolatoPerVAN = True Then
                n1_2.Cells.Add(New Cell("-"))
            Else
                n1_2.Cells.Add(New Cell(scCorrente.TempoAmmortamento_numerico.ToString("N1")))
            End If

            n1_2.Cells.Add(New Cell(scCorrente.IP.ToString("N1")))

            ' "N.R." is shown when the economic evaluation reports that the payback time is not
            ' reached.
            If scCorrente.ValutazioneEconomica.DatiOutput.TempoRitornoRaggiunto Then
                n1_2.Cells.Add(New Cell(scCorrente.TempoRitorno.ToString("N1")))
            Else
                n1_2.Cells.Add(New Cell("N.R."))
            End If

            Dim riduzione As Single = 0

            ' The saving is shown as a share of the bill total. For example, CostoDif 600 with
            ' SpesaBollette 2400 gives 25.00. It stays 0 for precalculated scenarios or when there
            ' are no bills.
            If Me.SpesaBollette <> 0 AndAlso Not scCorrente.PrecalcolatoPerVAN Then
                riduzione = scCorrente.CostoDif / Me.SpesaBollette * 100
            End If

            n1_2.Cells.Add(New Cell(riduzione.ToString("N2")))

            n1_2.Cells.Add(New Cell(pScenari(j).risparmioEP.ToString("N2")))

            ' Styles are assigned by cell index, so they rely on exactly thirteen value cells
            ' existing at this point; the note cell is added after them.
            n1_2.Cells(1).StyleNormal = Me.styleRightAligned
            n1_2.Cells(2).StyleNormal = Me.styleRightAligned
            n1_2.Cells(3).StyleNormal = Me.styleRightAligned
            n1_2.Cells(4).StyleNormal = Me.styleRightAligned
            n1_2.Cells(5).StyleNormal = Me.styleCenterAligned
            n1_2.Cells(6).StyleNormal = Me.styleCenterAligned
            n1_2.Cells(7).StyleNormal = Me.styleRightAligned
            n1_2.Cells(8).StyleNormal = Me.styleRightAligned
            n1_2.Cells(9).StyleNormal = Me.styleRightAligned
            n1_2.Cells(10).StyleNormal = Me.styleRightAligned
            n1_2.Cells(11).StyleNormal = Me.styleRightAligned
            n1_2.Cells(12).StyleNormal = Me.styleRightAligned
            n1_2.Cells(13).StyleNormal = Me.styleRightAligned

            n1_2.Cells.Add(New Cell(scCorrente.Note))

            n1_2.DragDropEnabled = False
            n1_2.NodesIndent = 0

            n1_2.Tooltip = n1_2.Text & My.Resources._DOPPIO_CLIC_per_modificare

            ' This is an insertion sort. The new node goes before the first existing scenario row
            ' that the chosen order puts after it, and it is appended when there is none. Even
            ' indexes from 2 compare with ">" for ascending order, and odd indexes compare with
            ' "<" for descending order. Ties keep pScenari order. For example, with Case 2 and
            ' existing costs 100 and 300, a new cost of 200 is inserted at position 1.
            Dim inserito As Boolean = False

            For xx As Integer = 0 To AlberoCorrente.Nodes.Count - 1

                ' This skips the bill row and any other non-selectable top-level node. Their Name
                ' is not a scenario GUID, so pScenari.Find could not resolve them.
                If AlberoCorrente.Nodes(xx).Selectable = False Then Continue For


                Select Case cmbOrdina.SelectedIndex
                    Case 0, 1
                        ' For indexes 0 and 1, the decision is delegated to
                        ' Scenario.SortaInterventi on the two TipoDiIntervento values, with True
                        ' passed as the third argument only for index 0.
                        If Scenario.SortaInterventi(pScenari.Find(AlberoCorrente.Nodes(xx).Name).TipoDiIntervento, scCorrente.TipoDiIntervento, cmbOrdina.SelectedIndex = 0) Then
                            inserito = True
                            AlberoCorrente.Nodes.Insert(xx, n1_2)
                            Exit For
                        End If

                    Case 2
                        If pScenari.Find(AlberoCorrente.Nodes(xx).Name).Costo > scCorrente.Costo Then
                            inserito = True
                            AlberoCorrente.Nodes.Insert(xx, n1_2)
                            Exit For
                        End If
                    Case 3
                        If pScenari.Find(AlberoCorrente.Nodes(xx).Name).Costo < scCorrente.Costo Then
                            inserito = True
                            AlberoCorrente.Nodes.Insert(xx, n1_2)
                            Exit For
                        End If
                    Case 4
                        If pScenari.Find(AlberoCorrente.Nodes(xx).Name).EpglNRen2 > scCorrente.EpglNRen2 Then
                            inserito = True
                            AlberoCorrente.Nodes.Insert(xx, n1_2)
                            Exit For
                        End If
                    Case 5
                        If pScenari.Find(AlberoCorrente.Nodes(xx).Name).EpglNRen2 < scCorrente.EpglNRen2 Then
                            inserito = True
                            AlberoCorrente.Nodes.Insert(xx, n1_2)
                            Exit For
                        End If
                    Case 6
                        If pScenari.Find(AlberoCorrente.Nodes(xx).Name).CO2_2 > scCorrente.CO2_2 Then
                            inserito = True
                            AlberoCorrente.Nodes.Insert(xx, n1_2)
                            Exit For
                        End If

                    Case 7
                        If pScenari.Find(AlberoCorrente.Nodes(xx).Name).CO2_2 < scCorrente.CO2_2 Then
                            inserito = True
                            AlberoCorrente.Nodes.Insert(xx, n1_2)
                            Exit For
                        End If

                    Case 8
                        If pScenari.Find(AlberoCorrente.Nodes(xx).Name).CostoDif > scCorrente.CostoDif Then
                            inserito = True
                            AlberoCorrente.Nodes.Insert(xx, n1_2)
                            Exit For
                        End If

                    Case 9
                        If pScenari.Find(AlberoCorrente.Nodes(xx).Name).CostoDif < scCorrente.CostoDif Then
                            inserito = True
                            AlberoCorrente.Nodes.Insert(xx, n1_2)
                            Exit For
                        End If
                    Case 10
                        If pScenari.Find(AlberoCorrente.Nodes(xx).Name).spesaMassima > scCorrente.spesaMassima Then
                            inserito = True
                            AlberoCorrente.Nodes.Insert(xx, n1_2)
                            Exit For
                        End If
                    Case 11
                        If pScenari.Find(AlberoCorrente.Nodes(xx).Name).spesaMassima < scCorrente.spesaMassima Then
                            inserito = True
                            AlberoCorrente.Nodes.Insert(xx, n1_2)
                            Exit For
                        End If
                End Select

            Next

            ' A node is appended when no earlier row ranks after it. This also happens for the
            ' first scenario and for any cmbOrdina index outside 0 to 11.
            If inserito = False Then
                AlberoCorrente.Nodes.Add(n1_2)
            End If

            scCorrente = Nothing

            ' The first pass counts the runs of consecutive equal Tipo values. For example, Tipo
            ' sequence A, A, B gives 2 and A, B, A gives 3. Any item of type Sostituzione forces
            ' the count to 2 at once. Divider rows are drawn only when the count is above 1.
            Dim tipoStrutturaOLD As Integer = -1
            Dim nTiposOLD As Integer = 0

            For k1 As Integer = 0 To pScenari(j).Sostituzioni.Count - 1

                If pScenari(j).Sostituzioni(k1).Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.Sostituzione Then
                    nTiposOLD = 2
                    Exit For
                End If

                If tipoStrutturaOLD <> pScenari(j).Sostituzioni(k1).Tipo Then nTiposOLD += 1
                tipoStrutturaOLD = pScenari(j).Sostituzioni(k1).Tipo
            Next

            tipoStrutturaOLD = -1
            Dim tipoOLD As Integer = -1

            For k1 As Integer = 0 To pScenari(j).Sostituzioni.Count - 1

                Dim scCorrente2 As Sostituzione
                scCorrente2 = pScenari(j).Sostituzioni(k1)

                ' For a generator replacement, both heating plants are looked up in pEdificio. If
                ' either one is missing, the substitution object itself is marked invalid and
                ' given a note, which the warning logic below then shows.
                If scCorrente2.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
                    Dim ctOLD As cl_CentraleTermica
                    Dim ctNew As cl_CentraleTermica
                    ctOLD = pEdificio.CentraliTermiche.Find(scCorrente2.GUIDCentraleDaSostuire)
                    ctNew = pEdificio.CentraliTermiche.Find(scCorrente2.GUIDCentraleNuova)

                    If ctOLD IsNot Nothing AndAlso ctNew IsNot Nothing Then
                        scCorrente2.DescPrima = ctOLD.Nome
                        scCorrente2.DescDopo = ctNew.Nome
                    Else
                        scCorrente2.SostituzioneValida = False
                        scCorrente2.Note = "La centrale dell'intervento non esiste più: elimina e ricrea l'intervento"
                    End If
                End If

                ' A SCHEDULING note is rewritten on every rebuild. It is set for IsLombardia
                ' projects and cleared otherwise, so an older note never survives.
                If scCorrente2.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING Then
                    If pProgettoCorrente.IsLombardia Then
                        scCorrente2.Note = "L'intervento non è calcolabile con CENED+2.0 Motore"
                    Else
                        scCorrente2.Note = ""
                    End If
                End If

                If nTiposOLD > 1 Then
                    ' A divider opens a new group when the Tipo changes, or, for Sostituzione
                    ' items, when TipoStruttura changes. Its label comes from TipoStrutturaITA or
                    ' TipoITA to match the kind of group.
                    If (scCorrente2.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.Sostituzione AndAlso scCorrente2.TipoStruttura <> tipoStrutturaOLD) OrElse (scCorrente2.Tipo <> tipoOLD) Then
                        Dim n_0 As DevComponents.AdvTree.Node
                        If scCorrente2.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.Sostituzione Then
                            n_0 = New Node(scCorrente2.TipoStrutturaITA)
                        Else
                            n_0 = New Node(scCorrente2.TipoITA)
                        End If

                        n_0.FullRowBackground = True
                        n_0.Selectable = False
                        n_0.Style = pStileDivisore
                        n1_2.Nodes.Add(n_0)
                    End If
                End If

                Dim n2 As DevComponents.AdvTree.Node
                n2 = New Node(scCorrente2.TestoSostituzione)
                n2.Tooltip = n2.Text & My.Resources._DOPPIO_CLIC_per_modificare
                n2.Image = Archivi.My.Resources.generica_TV
                ' The child Name joins the zero-padded scenario and substitution indexes; for
                ' example, scenario 3 and substitution 12 give "003-012". This is the key that
                ' selection restore looks up.
                n2.Name = j.ToString("000") & "-" & k1.ToString("000")

                If Single.IsNaN(scCorrente2.CostoOutput) Then scCorrente2.CostoOutput = 0

                ' Only the cost cell has a value. The twelve empty cells pad the row so that the
                ' note falls in the Note column at index 14.
                n2.Cells.Add(New Cell(scCorrente2.CostoOutput.ToString("N0")))
                n2.Cells.Add(New Cell(""))
                n2.Cells.Add((New Cell("")))
                n2.Cells.Add(New Cell(""))
                n2.Cells.Add(New Cell(""))
                n2.Cells.Add(New Cell(""))
                n2.Cells.Add(New Cell(""))
                n2.Cells.Add(New Cell(""))
                n2.Cells.Add(New Cell(""))
                n2.Cells.Add(New Cell(""))
                n2.Cells.Add(New Cell(""))
                n2.Cells.Add(New Cell(""))
                n2.Cells.Add(New Cell(""))

                n2.Cells(3).StyleNormal = Me.styleRightAligned
                n2.Cells.Add(New Cell(scCorrente2.Note))
                n2.Cells(1).StyleNormal = Me.styleRightAligned


                ' The warning icon is set when there is any note, an invalid substitution or a
                ' variant file problem. Later checks add suffixes to the text but keep the same
                ' icon.
                If scCorrente2.Note <> "" Then
                    n2.Image = My.Resources.warning_n
                End If


                If scCorrente2.SostituzioneValida = False Then
                    n2.Image = My.Resources.warning_n
                    n2.Text = " NON VALIDA - " & n2.Text
                End If

                ' A variant that points to a project file shows "FILE NON SELEZIONATO" when no
                ' path is set and "FILE NON TROVATO" when the path does not exist. Otherwise it
                ' shows the file name.
                If scCorrente2.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_VARIANTE Then

                    If String.IsNullOrEmpty(scCorrente2.FileProgetto) Then
                        n2.Image = My.Resources.warning_n
                        n2.Text = n2.Text & " - FILE NON SELEZIONATO"
                    Else
                        If System.IO.File.Exists(scCorrente2.FileProgetto) = False Then
                            n2.Image = My.Resources.warning_n
                            n2.Text = n2.Text & " - FILE NON TROVATO"
                        Else
                            n2.Text = n2.Text & " - " & System.IO.Path.GetFileName(scCorrente2.FileProgetto)
                        End If
                    End If

                End If

                ' The substitution index is stored as a negative number: k1 0 gives −1 and k1 2
                ' gives −3. The index is recovered as −Tag − 1.
                n2.Tag = -k1 - 1
                n2.DragDropEnabled = False

                n1_2.Nodes.Add(n2)

                ' tipoStrutturaOLD changes only on Sostituzione items, while tipoOLD tracks every
                ' item. Together they drive the divider test for the next child.
                If scCorrente2.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.Sostituzione Then
                    tipoStrutturaOLD = scCorrente2.TipoStruttura
                End If

                tipoOLD = scCorrente2.Tipo

                scCorrente2 = Nothing
            Next

            ' An Espanso value of 0 expands the scenario only when it has children, and 1 always
            ' expands it. Any other value leaves it collapsed.
            If (pScenari(j).Espanso = 0 AndAlso n1_2.Nodes.Count > 0) OrElse pScenari(j).Espanso = 1 Then
                n1_2.Expand()
            End If
        Next

        ' The loop sums the widths of all visible columns except the last (Note). The Note column
        ' then gets the rest of the tree width, minus the scrollbar and 8 px. For example, a tree
        ' width of 1500 with 1100 in use and a 17 px scrollbar leaves 375.
        For kk As Integer = 0 To AlberoCorrente.Columns.Count - 2
            If AlberoCorrente.Columns(kk).Visible Then
                xSpesaCorrente += AlberoCorrente.Columns(kk).Width.Absolute
            End If
        Next
        AlberoCorrente.Columns(AlberoCorrente.Columns.Count - 1).Width.Absolute = AlberoCorrente.Width - xSpesaCorrente - SystemInformation.VerticalScrollBarWidth - 8

        AlberoCorrente.EndUpdate()

        ' If the saved Name no longer exists, SelectedNode becomes Nothing and EnsureVisible
        ' raises an error, which On Error Resume Next skips.
        If mantieniSelezione Then
            If SelezioneCandidata <> "" Then
                AlberoCorrente.SelectedNode = AlberoCorrente.FindNodeByName(SelezioneCandidata)
                AlberoCorrente.SelectedNode.EnsureVisible()
            End If
        End If

        ' After each rebuild, the tab control returns to its first page.
        TabControlAdvCONFRONTA.SelectedIndex = 0
    End Sub


    ''' <summary>
    ''' Resets the icon of each node in AdvTree1 and the "♥" marker on the item with the same index
    ''' in cmbMostraUnoScenario. The icon is chosen by the same SuperBonus and
    ''' ScenarioScelto192_IncludiAPE90 rules as the comparison tree.
    ''' </summary>
    Private Sub Scenari_SistemaIconcine()
        On Error Resume Next
        Dim xPrec As Integer

        AdvTree1.BeginUpdate()

        Dim nodoCorrente As DevComponents.AdvTree.Node

        Dim simbolino As String = "♥"

        For j As Integer = 0 To AdvTree1.Nodes.Count - 1

            ' Any marker from an earlier call is stripped first; Substring(2) drops the heart and
            ' its space. Without this, repeated calls would stack prefixes on the item.
            If cmbMostraUnoScenario.Items(j).ToString.StartsWith(simbolino) = True Then
                cmbMostraUnoScenario.Items(j) = cmbMostraUnoScenario.Items(j).ToString.Substring(2)
            End If

            nodoCorrente = AdvTree1.Nodes(j)
            ' The node Tag must hold the index of its scenario in pScenari.
            xPrec = nodoCorrente.Tag

            With pScenari(xPrec)
                If pProgettoCorrente.SuperBonus Then
                    If .CalcolatoInSuperBonus Then
                        nodoCorrente.Image = Archivi.My.Resources.incentivi_16
                        nodoCorrente.ImageExpanded = Archivi.My.Resources.incentivi_16
                        ' The marker is added only to scenarios calculated in SuperBonus, or,
                        ' outside SuperBonus, to scenarios flagged ScenarioScelto192_IncludiAPE90.
                        ' These are the same cases that get the special icon.
                        cmbMostraUnoScenario.Items(j) = simbolino & " " & cmbMostraUnoScenario.Items(j).ToString
                    Else
                        nodoCorrente.Image = Archivi.My.Resources.generica_TV_2
                        nodoCorrente.ImageExpanded = Archivi.My.Resources.generica_TV_2
                    End If

                Else
                    If .ScenarioScelto192_IncludiAPE90 = True Then
                        nodoCorrente.Image = Archivi.My.Resources.FavoriteStar_16x16
                        nodoCorrente.ImageExpanded = Archivi.My.Resources.FavoriteStar_16x16
                        cmbMostraUnoScenario.Items(j) = simbolino & " " & cmbMostraUnoScenario.Items(j).ToString
                    Else
                        nodoCorrente.Image = Archivi.My.Resources.Folder_16x16
                        nodoCorrente.ImageExpanded = Archivi.My.Resources.FolderOpen_16x16_72
                    End If
                End If

            End With
        Next


        AdvTree1.EndUpdate()
    End Sub

End Class
