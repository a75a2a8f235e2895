' Fills the zone panel of the diagnosis screens. It lays out a monthly climate grid with its
' chart, a monthly heating-plant grid, and a tree of municipality, plant, buildings, property
' units and thermal zones. Mostra is the public entry point: it calls initForm to shape the grids
' and MostraClima and MostraTempiCentrale to fill them, then rebuilds trvZone and calls
' Mostra_AggiornaZone to add icons for modified diagnosis data. Zone nodes carry the zone GUID in
' Name, which GetTZona and Mostra_AggiornaZone use to find the zone in gb_Zone or pDiagnosi.Zone.
' Every routine runs under On Error Resume Next, so a failing statement is skipped rather than
' stopping the routine.
Imports System.IO
Imports System.Math
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Drawing
Imports WW.Cad
Imports WW.Cad.Model
Imports WW.Cad.Drawing
Imports TERMOLOG.Archivi
Imports RensaTra
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Servizi
Imports libreriaEvidenzia
Imports TERMOLOG.Solare
Imports TERMOLOG.XCAD2D
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.DIAGNOSI.clZona
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports Syncfusion.GridHelperClasses.Windows


Partial Public Class ctrZone
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Works in two passes over the 24 hourly rows of gridTempInt. Column 1 holds a temperature and
    ''' column 2 a flag, and only flagged rows with numeric text count. The first pass finds the max
    ''' and min inside and outside the hour window, and the second rewrites the flagged values.
    ''' </summary>
    Private Sub SistemaTemperature()
        'Se è attivata la Commessa H52016 occorre risettare le temperature dei terminali
        On Error Resume Next
        If chkH52016.Checked Then

            ' The maxima start at 0 and the minima at 30. If every window value is below 0 the max
            ' stays 0, and if every value is above 30 the min stays 30.
            Dim tempDiProgetto_max_H52016 As Double
            Dim tempDiProgetto_min_H52016 As Double = 30

            Dim Tzona_max_H52016 As Double
            Dim Tzona_min_H52016 As Double = 30

            Dim gridtemp As Syncfusion.Windows.Forms.Grid.GridControl = Me.gridTempInt
            For i_Livello_Nodo = 1 To 1
                If i_Livello_Nodo = 2 Then gridtemp = Me.gridTempInt2

                For index As Integer = 1 To 24
                    ' index - 1 is the zero-based hour and both ends are inclusive. With cmbDa = 8
                    ' and cmbA = 17, rows 9 to 18 (hours 8 to 17) fall in the window.
                    Dim isRasFreddoH52016 As Boolean = (i_Livello_Nodo = 2 OrElse (index - 1 >= CInt(cmbDa.Text) AndAlso index - 1 <= CInt(cmbA.Text)))


                    If isRasFreddoH52016 Then

                        'MAX 
                        If IsNumeric(gridtemp(1, index).Text) AndAlso gridtemp(2, index).CellValue Then
                            tempDiProgetto_max_H52016 = Max(gridtemp(1, index).CellValue, tempDiProgetto_max_H52016)

                        End If

                        'MIN
                        If IsNumeric(gridtemp(1, index).Text) AndAlso gridtemp(2, index).CellValue Then
                            tempDiProgetto_min_H52016 = Min(gridtemp(1, index).CellValue, tempDiProgetto_min_H52016)

                        End If
                    Else

                        'MAX 
                        If IsNumeric(gridtemp(1, index).Text) AndAlso gridtemp(2, index).CellValue Then
                            Tzona_max_H52016 = Max(gridtemp(1, index).CellValue, Tzona_max_H52016)

                        End If

                        'MIN
                        If IsNumeric(gridtemp(1, index).Text) AndAlso gridtemp(2, index).CellValue Then
                            Tzona_min_H52016 = Min(gridtemp(1, index).CellValue, Tzona_min_H52016)

                        End If


                    End If
                Next  'index del tempo
            

                ' Second pass. With flagged window values 21, 19 and 20, the max is 21 and the min
                ' is 19. The 21 row stays, while the 19 and 20 rows both become 19.
                For index As Integer = 1 To 24
                    ' Unflagged rows are never read or changed, in either pass.
                    If gridtemp(2, index).CellValue Then


                        Dim isRasFreddoH52016 As Boolean = (i_Livello_Nodo = 2 OrElse (index - 1 >= CInt(cmbDa.Text) AndAlso index - 1 <= CInt(cmbA.Text)))


                        'MAX 
                        If isRasFreddoH52016 Then

                            ' The 0.1 tolerance keeps rows equal to the window maximum despite
                            ' small floating-point differences. Every other flagged row in the
                            ' window takes the window minimum.
                            If (Math.Abs(gridtemp(1, index).CellValue - tempDiProgetto_max_H52016) > 0.1) Then
                                gridtemp(1, index).CellValue = tempDiProgetto_min_H52016
                            End If

                        Else

                            ' Outside the window the minimum from the first pass is not used. Each
                            ' flagged row takes the outside maximum, so flagged values 16 and 18
                            ' both become 18.
                            gridtemp(1, index).CellValue = Tzona_max_H52016
                        End If


                    End If
                Next 'index del tempo


            Next 'i_Livello_Nodo 
        End If

    End Sub



    ''' <summary>
    ''' Restituisce la temperatura della zona selezionata (raffrescamento o riscaldamento)
    ''' </summary>
    ''' <param name="raff"></param> 
    Private Function GetTZona(ByVal raff As Boolean) As Double
        On Error Resume Next
        ' With no selection it returns 0. Municipality, plant, building and unit nodes have names
        ' that match no zone GUID, so the loop ends and the function also returns the default 0.
        If trvZone.SelectedNode Is Nothing Then Return 0

        Dim GUIDZona = trvZone.SelectedNode.Name
        ' gb_Zone is 1-based, from 1 to gb_numZone.
        For i = 1 To pProgettoCorrente.IstanzaProprieta.gb_numZone
            If pProgettoCorrente.IstanzaProprieta.gb_Zone(i).GUIDZona = GUIDZona Then
                ' raff = True picks Tint_Raff, otherwise Tint_Risc. IIf evaluates both arguments
                ' and its Object result is converted to Double on return.
                Return IIf(raff, pProgettoCorrente.IstanzaProprieta.gb_Zone(i).Tint_Raff, pProgettoCorrente.IstanzaProprieta.gb_Zone(i).Tint_Risc)
            End If
        Next

    End Function
    ''' <summary>
    ''' The three calculation settings are declared without values and passed to
    ''' OutputXML_INVOLUCRO_ParametriDefault. They are then used to build the envelope object for
    ''' the current building and project in the temp folder, which reloads its saved results from
    ''' XML.
    ''' </summary>
    Shared Function getInvolucro() As clSalvataggio_Involucro_2013
        On Error Resume Next
        Dim pMeseIniziale As E_QUANTO_CALCOLO
        Dim pcosa As E_COSA_CALCOLO
        Dim pComeCalcolo As E_COME_CALCOLO_INVOLUCRO
        OutputXML_INVOLUCRO_ParametriDefault(pMeseIniziale, pcosa, pComeCalcolo)

        Dim involucro As New clSalvataggio_Involucro_2013(pMeseIniziale, pcosa, pComeCalcolo, ClGlobal.edificio, prog, ClGlobal.folderTemp, "", False, False, "", False)
        ' An error while loading is skipped, so the caller still receives the object.
        involucro.CaricaDaXML()
        Return involucro
    End Function

    Private Sub initForm()
        On Error Resume Next
        ' The heated-zone list from the envelope results is read only once; later calls reuse the
        ' stored list.
        If ZoneRiscaldate_INV Is Nothing Then
            Dim datiAttuali_INV = ctrZone.getInvolucro
            ZoneRiscaldate_INV = datiAttuali_INV.outINV_ZoneRiscaldate
        End If

        ChartJS_Risc.NomeFile = Path.Combine(pFolderTemp, "CHART_DIAGNOSI_RISC.html")
        ChartJS_Raff.NomeFile = Path.Combine(pFolderTemp, "CHART_DIAGNOSI_RAFF.html")

        'Riscaldamento
        T_Est = Double.MinValue
        ' Keeps the highest monthly mean outdoor temperature over the heating season, which can
        ' span the year end. With DataInizio in October and DataFine in April, months 1–4 and
        ' 10–12 pass the Or test. Both the 1994 standard series and the diagnosis series count,
        ' indexed 0 to 11.
        For i_Mese = 1 To 12
            If i_Mese <= ProgettoCorrente.istanzaComune.DataFine.Month Or i_Mese >= ProgettoCorrente.istanzaComune.DataInizio.Month Then
                T_Est = Max(ProgettoCorrente.istanzaComune.Temperatura_MediaMensile_1994(i_Mese - 1), T_Est)
                T_Est = Max(Diagnosi.TMediaCalcolo(i_Mese - 1), T_Est)

            End If
        Next
        ' If no value was read, 0 is used instead of Double.MinValue.
        If T_Est = Double.MinValue Then T_Est = 0


        ' Each service panel is hidden when the building has no system of that kind.
        ExpandablePanelH.Visible = Not ProgettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013
        ExpandablePanelC.Visible = Not Diagnosi.EdificioNonDotatoDiImpianto_RAFF_2013
        ExpandablePanelL.Visible = Not Diagnosi.EdificioNonDotatoDiImpianto_ILL_2013


        'GRIGLIA
        gridLetture.ColCount = 13
        ' Row 1 holds standard temperatures, row 2 is a spacer and row 3 holds the diagnosis
        ' means. Column 1 is the label column, and columns 2 to 13 are January to December.
        gridLetture.RowCount = 3
        initGriglia(gridLetture, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
        gridLetture(0, 1).Text = "" : gridLetture(0, 1).TextColor = Color.White
        gridLetture(0, 2).Text = My.Resources.Gennaio
        gridLetture(0, 3).Text = My.Resources.Febbraio
        gridLetture(0, 4).Text = My.Resources.Marzo
        gridLetture(0, 5).Text = My.Resources.Aprile
        gridLetture(0, 6).Text = My.Resources.Maggio
        gridLetture(0, 7).Text = My.Resources.Giugno
        gridLetture(0, 8).Text = My.Resources.Luglio
        gridLetture(0, 9).Text = My.Resources.Agosto
        gridLetture(0, 10).Text = My.Resources.Settembre
        gridLetture(0, 11).Text = My.Resources.Ottobre
        gridLetture(0, 12).Text = My.Resources.Novembre
        gridLetture(0, 13).Text = My.Resources.Dicembre
        ' Row 2 is merged across all 13 columns and is 5 px high, so it shows only as a gap
        ' between the two data rows.
        gridLetture.CoveredRanges.Add(GridRangeInfo.Cells(2, 1, 2, 13)) : gridLetture.RowHeights(2) = 5
        gridLetture(1, 1).Text = "T standard [°C]"
        gridLetture(2, 1).Text = ""
        gridLetture(3, 1).Text = "T media [°C]"


        'in grigio lo sfondo della riga Standard
        gridLetture.RowStyles(1).CellType = GridCellTypeName.Static
        ' All rows start Static. MostraClima later switches the month cells of row 3 to TextBox
        ' when climate data may be edited.
        gridLetture.RowStyles(2).CellType = GridCellTypeName.Static
        gridLetture.RowStyles(3).CellType = GridCellTypeName.Static
        gridLetture.EnterKeyBehavior = GridDirectionType.Right
        gridLetture.RowStyles(0).CellTipText = My.Resources.Mese
        gridLetture.RowStyles(1).CellTipText = My.Resources.Temperature_esterne_medie_mens
        gridLetture.RowStyles(3).CellTipText = My.Resources.Temperature_esterne_medie_mens0
        gridLetture.RowStyles(1).BackColor = Color.WhiteSmoke
        gridLetture.RowStyles(2).BackColor = Color.White
        gridLetture.RowStyles(3).BackColor = Color.WhiteSmoke
        gridLetture.RowStyles(1).Font.Bold = True
        gridLetture.RowStyles(1).TextColor = Color.DarkGray
        gridLetture.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        ' The widths, 100 + 12 × 70 = 940 px, fit inside the 960 px grid.
        gridLetture.Model.ColWidths.SetSize(1, 100)
        For i = 2 To gridLetture.ColCount
            gridLetture.ColStyles(i).HorizontalAlignment = GridHorizontalAlignment.Right
            gridLetture.Model.ColWidths.SetSize(i, 70)
        Next
        gridLetture.Width = 960
        'LETTURE ----------------------------------------------------
        PanelHQhr.Visible = True
        ChartLetture.NomeFile = Path.Combine(FolderTemp, "CHART_DIAGNOSI_LETTURE.html")

    End Sub

    ''' <summary>
    ''' Rebuilds the grids, then the tree. filtro is matched case-insensitively against unit names
    ''' and, for units that don't match, against zone names. An empty filtro shows everything.
    ''' </summary>
    Public Sub Mostra(Optional filtro As String = "")
        On Error Resume Next
        Me.initForm()

        MostraClima()

        MostraTempiCentrale()

        ' trvZone.Tag is "A" while the tree is rebuilt and is reset to empty at the end.
        ' BeginUpdate and EndUpdate bracket the rebuild so the tree doesn't repaint for every
        ' node.
        trvZone.Tag = "A"
        trvZone.BeginUpdate()
        trvZone.ClearAndDisposeAllNodes()
        ' With no unit chosen yet, centralised heating selects the building's own GUID; otherwise
        ' it selects the first property unit.
        If pGUIDEI = "" Then
            If pEdificio.CENTRALIZZATO_Riscaldamento Then
                pGUIDEI = pEdificio.GUID

            Else
                pGUIDEI = pEdificio.UnitàImmobiliari.Item(0).GUID
            End If
        End If


        'COMUNE [LLL]
        Dim Nd_COMUNE, Nd_EDIFICIO As Node
        Dim GUID_EDIFICIO As String
        Dim nodUnità, nodZona, nodZona_Start As Node
        Dim StringaInfo As String
        Dim VisualizzaUnitàCorrente As Boolean
        Dim EdificioResidenziale As Boolean
        Dim ZONE As clProprietaProgetto.TIPO_ZONE
        ' cTesto serves as a format template with two arguments for the municipality and plant
        ' nodes.
        Dim iniziale As String = cTesto

        ' The fixed names "LLL" and "KKK" and the tags "C" and "K" set these two root nodes apart
        ' from building ("E"), unit ("U") and zone ("Z") nodes. Those other nodes use a GUID as
        ' Name and an index after the tag letter.
        Nd_COMUNE = New DevComponents.AdvTree.Node() With {.Style = ElementStyleBold, .Name = "LLL", .Tag = "C"}
        Nd_COMUNE.Text = pProgettoCorrente.Comune & String.Format(iniziale, "dati climatici", IIf(pDiagnosi.ModificaDatiClimatici, " modificati", " standard"))
        Nd_COMUNE.Tooltip = "Dati climatici del comune: puoi specificare temperature medie mensili diverse da quelle standard"
        Nd_COMUNE.Image = My.Resources.comune_16
        Nd_COMUNE.Selectable = True
        trvZone.Nodes.Add(Nd_COMUNE)

        Dim Nd_CENTRALE = New DevComponents.AdvTree.Node() With {.Style = ElementStyleBold, .Name = "KKK", .Tag = "K"}
        Nd_CENTRALE.Text = "Giorni accensione impianto" & String.Format(iniziale, "tempi ", IIf(pDiagnosi.ModificaTempiCentrale, " modificati", "standard"))
        Nd_CENTRALE.Image = My.Resources.centrale_termica_16
        Nd_CENTRALE.Selectable = True
        Nd_CENTRALE.Tooltip = "Tempi di funzionamento della centrale del RISCALDAMENTO: puoi specificare tempi di funzionamento diversi da quelli standard"
        trvZone.Nodes.Add(Nd_CENTRALE)

        'EDIFICIO 
        For i_Edificio = 0 To pEdificio.Edifici.Count - 1
            ' There is one root node per building, named by GUID, so that units can later be
            ' attached through Nodes.Find.
            Nd_EDIFICIO = New DevComponents.AdvTree.Node
            Nd_EDIFICIO.Style = ElementStyleBold
            Nd_EDIFICIO.Name = pEdificio.Edifici(i_Edificio).GUID
            Nd_EDIFICIO.Tag = "E" & i_Edificio.ToString
            Nd_EDIFICIO.Text = pEdificio.Edifici(i_Edificio).Nome & String.Format("<br/><font color=""Gray"">{0}</font>", pEdificio.Edifici(i_Edificio).Città.ToString)

            Nd_EDIFICIO.Image = My.Resources.edificio_16
            Nd_EDIFICIO.Selectable = True
            Nd_EDIFICIO.Tooltip = String.Format("Edificio '{0}': clicca per visualizzare un riassunto di volumi e superfici", pEdificio.Edifici(i_Edificio).Nome)
            trvZone.Nodes.Add(Nd_EDIFICIO)
        Next

        'UNITÀ IMMOBILIARI 
        Nd_EDIFICIO = Nothing
        GUID_EDIFICIO = ""
        GUIDZone = New List(Of String)
        nodUnità = Nothing
        nodZona = Nothing
        nodZona_Start = Nothing

        ' With centralised heating every unit is listed; otherwise only the unit whose GUID is
        ' pGUIDEI.
        For i_Edificio = 0 To pEdificio.UnitàImmobiliari.Count - 1
            If pEdificio.CENTRALIZZATO_Riscaldamento Then
            Else
                If pEdificio.UnitàImmobiliari.Item(i_Edificio).GUID <> pGUIDEI Then Continue For
            End If
            GUID_EDIFICIO = pEdificio.UnitàImmobiliari.Item(i_Edificio).GUID
            ' A unit matching the filter shows all its zones. A non-matching unit still appears if
            ' one of its zone names matches.
            VisualizzaUnitàCorrente = String.IsNullOrEmpty(filtro) OrElse pEdificio.UnitàImmobiliari.Item(i_Edificio).Nome.ToLower.Contains(filtro.ToLower)

            nodUnità = New DevComponents.AdvTree.Node() With {.Style = ElementStyleBold, .Name = GUID_EDIFICIO, .Tag = "U" & i_Edificio.ToString}
            nodUnità.Text = pEdificio.UnitàImmobiliari.Item(i_Edificio).Nome
            nodUnità.Image = My.Resources.edificio_16
            nodUnità.Selectable = True
            nodUnità.Tooltip = String.Format("Unità immobiliare '{0}': clicca per visualizzare un riassunto di volumi e superfici", nodUnità.Text)
            StringaInfo = ""

            For i_Zona = 1 To pProgettoCorrente.IstanzaProprieta.gb_numZone  'Non posso avere zone riscaldate in una zona residenziale e viceversa, ma c'è anche la complicazione della scheda DIAGNOSI ACS, una zona residenziale potrebbero essere un ufficio in cui si esegue una doccia lavorativa giornaliera (palestra)

                ZONE = pProgettoCorrente.IstanzaProprieta.gb_Zone(i_Zona)
                ' Only zones whose GUIDUI_ZR equals this unit's GUID go under it.
                If ZONE.GUIDUI_ZR <> GUID_EDIFICIO Then Continue For
                If VisualizzaUnitàCorrente = False Then
                    If ZONE.Nome.ToLower.Contains(filtro.ToLower) = False Then Continue For
                End If

                nodZona = New DevComponents.AdvTree.Node()
                nodZona.Name = pProgettoCorrente.IstanzaProprieta.gb_Zone(i_Zona).GUIDZona
                nodZona.Tag = "Z" & i_Zona.ToString
                nodZona.Text = pProgettoCorrente.IstanzaProprieta.gb_Zone(i_Zona).Nome
                nodZona.Image = My.Resources.generica_TV
                nodZona.Tooltip = String.Format("Zona '{0}': clicca per visualizzare e modificare temperature e fabbisogni energetici", nodZona.Text)

                ' The tag starts with H, then adds W (ACS), C, V and, for non-residential zones, L
                ' and T. Each of these is preceded by a "{0}" that is later filled with "·". A
                ' residential zone with ACS, cooling and zone-controlled ventilation gives "
                ' [H·W·C·V*]".
                StringaInfo = " [H"

                If Not ZONE.ACSassente AndAlso Not prog.EdificioNonDotatoDiImpianto_ACS_2013 Then StringaInfo &= "{0}W"
                If Not ZONE.RAFFassente AndAlso Not prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then StringaInfo &= "{0}C"
                If Not prog.EdificioNonDotatoDiImpianto_VENT_2013 Then StringaInfo &= IIf(ZONE.VentilazioneZona, "{0}V*", "{0}V")

                EdificioResidenziale = ZONE.E_Residenziale(prog)

                If Not EdificioResidenziale Then
                    If Not prog.EdificioNonDotatoDiImpianto_ILL_2013 Then StringaInfo &= IIf(ZONE.illuminazioneZona, "{0}L*", "{0}L")
                    'EDIFICIO NON RESIDENZIALE 
                    If Not prog.EdificioNonDotatoDiImpianto_TRA_2013 Then StringaInfo &= "{0}T"
                End If
                StringaInfo &= "]"
                StringaInfo = String.Format(StringaInfo, "·")

                ' Cell 1 holds the classification code followed by the tag; cell 0 is the node
                ' text.
                nodZona.Cells.Add(New Cell(clDati.CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(ZONE.Classificazione) & StringaInfo))

                If StringaInfo.Contains("*") Then
                    nodZona.Cells(1).ShowToolTips = True
                    nodZona.Cells(1).Tooltip = " * = ventilazione o illuminazione controllate dalla zona"
                End If
                nodUnità.Nodes.Add(nodZona)

                ' GUIDZone collects the zone GUIDs in tree order and is recreated on each rebuild.
                GUIDZone.Add(nodZona.Name)
                If nodZona_Start Is Nothing Then
                    nodZona_Start = nodZona
                End If
                ZONE = Nothing
            Next
            If VisualizzaUnitàCorrente OrElse nodUnità.Nodes.Count > 0 Then
                'Aggiungo nodUnità solo se ha figli o soddisfa il filtro
                If pEdificio.Edifici.Count = 0 Then
                    trvZone.Nodes.Add(nodUnità)
                Else
                    ' The building node is looked up by Name among the root nodes only, since Find
                    ' is called with False, and matched against the unit's Edificio value.
                    trvZone.Nodes.Find(pEdificio.UnitàImmobiliari.Item(i_Edificio).Edificio, False)(0).Nodes.Add(nodUnità)
                End If


            End If
        Next

        nodUnità = Nothing
        nodZona = Nothing

        ' Walks the root nodes backwards, down to index 2. The municipality and plant nodes at 0
        ' and 1 always stay, and removing a childless node doesn't shift the nodes still to visit.
        For i_n = trvZone.Nodes.Count - 1 To 2 Step -1
            If trvZone.Nodes(i_n).Nodes.Count = 0 Then
                trvZone.Nodes(i_n).Remove()
            End If
        Next

        ' Runs after the tree is complete, because it finds zone nodes by name.
        Mostra_AggiornaZone()

        trvZone.ExpandAll()
        trvZone.EndUpdate()
        trvZone.Tag = ""

        ' The municipality node is selected only after Tag has been cleared.
        trvZone.SelectedNode = Nd_COMUNE
        ExpandablePanelH.Refresh()
    End Sub

    Private Sub MostraTempiCentrale()
        On Error Resume Next
        ' The checkbox shows the saved flag only when okDiagnosi is set; otherwise it is cleared.
        If okDiagnosi Then
            chkTempiCentrale.Checked = pDiagnosi.ModificaTempiCentrale
        Else
            chkTempiCentrale.Checked = False
        End If
        gridTempiCentrale.BeginUpdate()


        ' Row i is month i, and the diagnosis arrays are zero-based. Column 1 holds plant days and
        ' column 2 plant times, both shown without decimals.
        For i = 1 To 12

            gridTempiCentrale.Item(1, i).CellValue = pDiagnosi.GiorniCentrale(i - 1)
            gridTempiCentrale.Item(1, i).CellValueType = GetType(System.Double)
            gridTempiCentrale.Item(1, i).Format = "#,##0" 'Volutamente non metto .00
            gridTempiCentrale.Item(1, i).HorizontalAlignment = GridHorizontalAlignment.Right
            gridTempiCentrale.Item(1, i).VerticalAlignment = GridVerticalAlignment.Middle
            gridTempiCentrale.Item(2, i).CellValue = pDiagnosi.TempiCentrale(i - 1)
            gridTempiCentrale.Item(2, i).CellValueType = GetType(System.Double)
            gridTempiCentrale.Item(2, i).Format = "#,##0" 'Volutamente non metto .00
            gridTempiCentrale.Item(2, i).HorizontalAlignment = GridHorizontalAlignment.Right
            gridTempiCentrale.Item(2, i).VerticalAlignment = GridVerticalAlignment.Middle
            ' Days are editable only in months whose heating-season day count, computed from the
            ' decree and the municipality's start and end dates, is above zero. Column 2 keeps
            ' whatever cell type it already has.
            If clDati.Calcolo_Giorni_RISCALDAMENTO_2013(ProgettoCorrente.Decreto, ProgettoCorrente.istanzaComune.MeseINIZIALE_RISC, ProgettoCorrente.istanzaComune.GiornoINIZIALE_RISC, ProgettoCorrente.istanzaComune.MeseFINALE_RISC, ProgettoCorrente.istanzaComune.GiornoFINALE_RISC, i) > 0 Then
                gridTempiCentrale.Item(1, i).CellType = GridCellTypeName.TextBox
            Else
                gridTempiCentrale.Item(1, i).CellType = GridCellTypeName.Static
            End If
        Next

        gridTempiCentrale.EndUpdate()
        gridTempiCentrale.Refresh()

    End Sub

    Private Sub MostraClima()
        On Error Resume Next
        gridLetture.Refresh()
        Dim Letture_CellType As String
        ' Month cells of row 3 are editable only when the diagnosis uses modified climate data.
        If Diagnosi.ModificaDatiClimatici Then
            Letture_CellType = GridCellTypeName.TextBox
        Else
            Letture_CellType = GridCellTypeName.Static
        End If

        'GRIGLIA LETTURE CLIMA  ----
        For i = 1 To 13
            ' Column 1 is the label column, so only its borders are set. They are white on the
            ' spacer row so it blends into the gap.
            If i = 1 Then
                gridLetture(1, 1).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver)
                gridLetture(2, 1).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.White)
                gridLetture(2, 1).Borders.Right = New GridBorder(GridBorderStyle.Solid, Color.White)
                gridLetture(gridLetture.RowCount, 1).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver)
            Else
                'CASO GENERALE --------------------------------------------------
                gridLetture(1, i).CellValue = ProgettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i - 2).ToString("N2")
                ' RowCount is 3, so this is the diagnosis-means row. Column i shows array entry i
                ' - 2, so column 2 is January, and values are stored as two-decimal strings.
                gridLetture(gridLetture.RowCount, i).CellValue = Diagnosi.TMediaCalcolo(i - 2).ToString("N2")
                gridLetture(gridLetture.RowCount, i).CellType = Letture_CellType
            End If
        Next
        gridLetture(0, 1).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver)

        gridLetture.Refresh()
        ' The checkbox is set before the chart is drawn, because VisualizzaGraficoLetture reads
        ' it.
        chkDatiClimatici.Checked = Diagnosi.ModificaDatiClimatici
        VisualizzaGraficoLetture()
    End Sub

    Private Sub VisualizzaGraficoLetture(Optional ByVal doev As Boolean = True)
        On Error Resume Next
        ' An empty January cell in row 3 means the grid hasn't been filled yet, so no chart is
        ' drawn.
        If gridLetture(gridLetture.RowCount, 2).Text = "" Then Exit Sub
        ChartLetture.SvuotaGrafico()
        Dim Standard As New List(Of Double)
        Dim Secondari As New List(Of Double)
        ' Columns 2 to 13 give 12 monthly values, and the cell values are converted to Double as
        ' they are added.
        For j = 2 To 13
            Standard.Add(gridLetture(1, j).CellValue)
            Secondari.Add(gridLetture(gridLetture.RowCount, j).CellValue)
        Next
        ' The diagnosis series is plotted only when modified climate data is on; otherwise only
        ' the standard series is plotted.
        If chkDatiClimatici.Checked Then
            ChartLetture.SetGrafico_Letture(Standard, Secondari)
        Else
            ChartLetture.SetGrafico_Letture(Standard, Nothing)
        End If
        ' With doev True, pending window messages are processed before the chart page loads.
        If doev Then
            Application.DoEvents()
        End If
        ChartLetture.CaricaGrafico(False, "", 0.0F)
        Standard.Clear() : Standard = Nothing
        Secondari.Clear() : Secondari = Nothing
    End Sub


    Private Sub Mostra_AggiornaZone()
        On Error Resume Next
        trvZone.BeginUpdate()
        ' Refreshes the municipality and plant nodes first, then the zone nodes of the listed
        ' units.
        Mostra_AggiornaComune()
        Mostra_AggiornaCentrale()

        For i_Ripetizioni = 0 To pEdificio.UnitàImmobiliari.Count - 1
            ' Uses the same unit filter as Mostra: all units with centralised heating, otherwise
            ' only pGUIDEI.
            If Not pEdificio.CENTRALIZZATO_Riscaldamento And pEdificio.UnitàImmobiliari(i_Ripetizioni).GUID <> pGUIDEI Then Continue For

            Dim GUID_EI As String = pEdificio.UnitàImmobiliari(i_Ripetizioni).GUID
            Dim Zona_Corrente As clZona
            For i_Zone = 1 To pProgettoCorrente.IstanzaProprieta.gb_numZone
                Dim zonaDELLAUI = pProgettoCorrente.IstanzaProprieta.gb_Zone(i_Zone)
                If zonaDELLAUI.GUIDUI_ZR <> GUID_EI Then Continue For
                ' Zones hidden by the filter have no node and are skipped, as are zones with no
                ' record in pDiagnosi.Zone.
                Dim nd = trvZone.FindNodeByName(zonaDELLAUI.GUIDZona)
                If nd Is Nothing Then Continue For
                Zona_Corrente = pDiagnosi.Zone.Item(zonaDELLAUI.GUIDZona)
                If Zona_Corrente Is Nothing Then Continue For
                ' Removes every cell after the first, so repeated calls don't stack icons.
                ' Err.Clear and the Err.Number test end the loop if RemoveAt raises; under Resume
                ' Next, Count would otherwise stay unchanged and the loop would never end.
                Err.Clear() : Do While Err.Number = 0 AndAlso nd.Cells.Count > 1 : nd.Cells.RemoveAt(nd.Cells.Count - 1) : Loop

                ' One icon cell is added per modified item, in a fixed order: winter temperature,
                ' summer temperature, ACS, internal gains, ventilation, lighting.
                If Zona_Corrente.ModificaTemp Then Mostra_AggiornaZone_AggiungiCella(nd, My.Resources.temperatura_rosso_16, "Temperatura invernale modificata")
                If Zona_Corrente.ModificaTemp_Est Then Mostra_AggiornaZone_AggiungiCella(nd, My.Resources.temperatura_blu_16, "Temperatura estiva modificata")
                If Zona_Corrente.ModificaACS Then Mostra_AggiornaZone_AggiungiCella(nd, My.Resources.ACS_TV, "Fabbisogno ACS modificato")
                If Zona_Corrente.ModificaQint Then Mostra_AggiornaZone_AggiungiCella(nd, My.Resources.persone_16, "Apporti interni modificati")
                If Zona_Corrente.ModificaRicambi Then Mostra_AggiornaZone_AggiungiCella(nd, My.Resources.diretto_caldo_16, "Ventilazione modificata")
                If Zona_Corrente.ModificaOreILL Then Mostra_AggiornaZone_AggiungiCella(nd, My.Resources.lampadina, "Illuminazione modificata")

                zonaDELLAUI = Nothing
            Next
        Next
        trvZone.EndUpdate()
        trvZone.Refresh()

    End Sub


End Class
