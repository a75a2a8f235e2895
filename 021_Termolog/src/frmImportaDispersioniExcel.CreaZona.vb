' Turns rows of a dispersion spreadsheet, shown in gridDispersioni, into building data for the
' current project. A structure label is mapped to a structure type, and a heated zone is created
' and saved with default heating-branch settings. Net floor area and height are scaled to gross
' values using the form-level spessoreMedioMuri. Helpers detect empty rows and the "legenda" row
' that ends the sheet, parse decimal text and look up a tabulated thermal capacity. The file also
' lays out the six-column structures grid. creaZona writes through the SqlCeConnection its caller
' passes in, and returns the zone it saved.
Imports Termolog.Archivi.Edificio
Imports Syncfusion.XlsIO
Imports Syncfusion.XlsIO.Implementation
Imports System.Data.SqlServerCe
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid

Partial Public Class frmImportaDispersioniExcel
    Inherits RensaTra.LogicalForm

    'classe che gestisce il Form frmImportaDispersioniExcel

#Region "Variabili"


#Region "Variabili private nel Form"

#End Region


#End Region

    ''' <summary>
    ''' Resolves a structure label in two stages. First, if dizStrutturaNomeTipo has an entry for
    ''' the exact label, its stored type string is compared with each type's string form. If there
    ''' is no entry, or the stored string matches no case, the label itself is tested
    ''' case-insensitively by prefix. For example, "Muro nord" has no entry, matches no type string,
    ''' starts with "muro" and so becomes PARETE.
    ''' </summary>
    Private Function identificaStruttura(struttura As String) As E_TIPO_STRUTTURA
        If dizStrutturaNomeTipo.ContainsKey(struttura) Then
            Dim tipo As String = String.Empty
            dizStrutturaNomeTipo.TryGetValue(struttura, tipo)
            Select Case tipo
                Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PARETE)
                    Return E_TIPO_STRUTTURA.PARETE
                Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.FINESTRA)
                    Return E_TIPO_STRUTTURA.FINESTRA
                Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PAVIMENTO)
                    Return E_TIPO_STRUTTURA.PAVIMENTO
                Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.COPERTURA)
                    Return E_TIPO_STRUTTURA.COPERTURA
                Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PORTA)
                    Return E_TIPO_STRUTTURA.PORTA
                Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.CASSONETTO)
                    Return E_TIPO_STRUTTURA.CASSONETTO
                Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.SOFFITTO)
                    Return E_TIPO_STRUTTURA.SOFFITTO
                Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PONTE)
                    Return E_TIPO_STRUTTURA.PONTE
            End Select
        End If

        ' The tests run in order and the first matching prefix wins. If one type string began with
        ' another, the earlier test would take it. "Or" evaluates both sides, so both prefix tests
        ' always run.
        If struttura.ToLower.StartsWith(TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PARETE).ToLower) Or struttura.ToLower.StartsWith("muro") Then
            Return E_TIPO_STRUTTURA.PARETE
        ElseIf struttura.ToLower.StartsWith(TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.FINESTRA).ToLower) Then
            Return E_TIPO_STRUTTURA.FINESTRA
        ElseIf struttura.ToLower.StartsWith(TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PAVIMENTO).ToLower) Then
            Return E_TIPO_STRUTTURA.PAVIMENTO
        ElseIf struttura.ToLower.StartsWith(TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.COPERTURA).ToLower) Then
            Return E_TIPO_STRUTTURA.COPERTURA
        ElseIf struttura.ToLower.StartsWith(TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PORTA).ToLower) Then
            Return E_TIPO_STRUTTURA.PORTA
        ElseIf struttura.ToLower.StartsWith(TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.CASSONETTO).ToLower) Then
            Return E_TIPO_STRUTTURA.CASSONETTO
        ElseIf struttura.ToLower.StartsWith(TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.SOFFITTO).ToLower) Then
            Return E_TIPO_STRUTTURA.SOFFITTO
        ElseIf struttura.ToLower.StartsWith(TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PONTE).ToLower) Then
            Return E_TIPO_STRUTTURA.PONTE
        Else
            ' A label that matches nothing is never rejected: it falls back to PARETE, so every
            ' label yields some type.
            Return E_TIPO_STRUTTURA.PARETE
        End If
    End Function

    ''' <summary>
    ''' Builds a heated zone for pProgettoCorrente from one imported zone row and links it to the
    ''' first H, W and C systems of the building, where they exist. It derives gross geometry from
    ''' the net inputs and spessoreMedioMuri, fills fixed defaults for the first heating branch and
    ''' the capacity table, and then saves the zone through the caller's connection. GUID_UI is
    ''' copied onto the zone unchanged.
    ''' </summary>
    Private Function creaZona(nomeZona As String, superficieNetta As Double, altezzaNetta As Double, GUID_UI As String, connection As SqlCeConnection) As clZonaRiscaldata_11300
        Dim guidProgetto As String = pProgettoCorrente.GUID
        Dim zona As New clZonaRiscaldata_11300(pProgettoCorrente, pFolderTemp)
        Dim ristrutturazione As Boolean = pProgettoCorrente.TipoIntervento_Legge192 > 1

        ' When the building has no system of a kind, the empty string is passed on in place of a
        ' system GUID.
        Dim guidSistemaH As String = ""
        If Archivi.ClGlobal.edificio.SistemiImpiantistici_H.Count > 0 Then guidSistemaH = Archivi.ClGlobal.edificio.SistemiImpiantistici_H(0).GUID
        Dim guidSistemaW As String = ""
        If Archivi.ClGlobal.edificio.SistemiImpiantistici_W.Count > 0 Then guidSistemaW = Archivi.ClGlobal.edificio.SistemiImpiantistici_W(0).GUID
        Dim guidSistemaC As String = ""
        If Archivi.ClGlobal.edificio.SistemiImpiantistici_C.Count > 0 Then guidSistemaC = Archivi.ClGlobal.edificio.SistemiImpiantistici_C(0).GUID

        ' Must run before the steps below, which index Ramificazioni_H(0). They depend on this
        ' call leaving at least one heating branch in the zone.
        zona.InizializzaRamificazioni(Archivi.ClGlobal.edificio, guidSistemaH, guidSistemaW, guidSistemaC, False)
        zona.Descrizione = nomeZona
        zona.Classificazione = CType(0, Archivi.clProgetto.E_CLASSIFICAZIONE)
        ' Net volume is net area times net height, e.g. 50 m² × 2.7 m = 135 m³.
        zona.VolumeNetto = superficieNetta * altezzaNetta
        ' Gross values divide by 0.9761 − 0.3055 × spessoreMedioMuri. With spessoreMedioMuri = 0.3
        ' the divisor is 0.88445. Gross area is then 50 / 0.88445 ≈ 56.53, gross height is 2.7 /
        ' 0.88445 ≈ 3.053 and gross volume is about 172.6. The helpers return Object, hence the
        ' CDbl conversions.
        zona.VolumeLordo = CDbl(calcolaVolumeLordo(superficieNetta, altezzaNetta, spessoreMedioMuri))
        zona.SupUtile = superficieNetta
        zona.SupLorda = CDbl(SuperficieDaNettoALordo(superficieNetta, spessoreMedioMuri))
        zona.HMediaNetta = altezzaNetta
        zona.HMediaLorda = CDbl(altezzaDaNettaALorda(altezzaNetta, spessoreMedioMuri))
        zona.boolGeometriaGrafica = False
        zona.GUID_UI = GUID_UI

        ' The terminal index is fixed at 0, and the emission-system enum is set from that same
        ' integer through CType, so the two stay consistent.
        zona.Ramificazioni_H(0).indexTipologieTerminale_2012 = 0
        zona.Ramificazioni_H(0).enum_Descrizione_Minore4 = CType(zona.Ramificazioni_H(0).indexTipologieTerminale_2012, Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4)
        zona.Ramificazioni_H(0).indexPortataAria = 0
        zona.Ramificazioni_H(0).indexCmbVentilatore = 0
        ' The flag is true only for net heights strictly below 4. CInt rounds to the nearest
        ' integer with ties to even, so 2.7 gives 3 and 2.5 gives 2.
        zona.Ramificazioni_H(0).LocaliHMinore4m = zona.HMediaNetta < 4
        zona.Ramificazioni_H(0).cmbHLocale = CInt(zona.HMediaNetta)
        zona.Ramificazioni_H(0).check1 = False
        zona.Ramificazioni_H(0).check2 = False
        zona.Ramificazioni_H(0).Wvn = 0

        ' The terminal index was just set to 0, so here only the "Case 0, 1" branch runs, giving
        ' flow 80 and return 65. Cases 3 to 7 would leave both temperatures as they were.
        Select Case zona.Ramificazioni_H(0).indexTipologieTerminale_2012
            Case 0, 1
                zona.Ramificazioni_H(0).Teta_f_des = 80
                zona.Ramificazioni_H(0).Teta_r_des = 65
            Case 2
                zona.Ramificazioni_H(0).Teta_f_des = 50
                zona.Ramificazioni_H(0).Teta_r_des = 40
            Case 3
            Case 4
            Case 5
            Case 6
            Case 7
            Case 8, 9
                zona.Ramificazioni_H(0).Teta_f_des = 35
                zona.Ramificazioni_H(0).Teta_r_des = 30
        End Select

        ' The design difference is flow minus return; with the defaults above it is 80 − 65 = 15.
        zona.Ramificazioni_H(0).DeltaTeta_des = zona.Ramificazioni_H(0).Teta_f_des - zona.Ramificazioni_H(0).Teta_r_des
        zona.Ramificazioni_H(0).cmbTipoRegolazione = 0
        zona.Ramificazioni_H(0).cmbCaratteristiche = 0
        zona.Ramificazioni_H(0).CheckEtaRg = True

        ' All five construction indices are set to 0. CalcolaCapacità then takes intonaco 0,
        ' isolamento 0, pavimento 0, piani 0 and returns 75.
        zona.cmbIntonaco_11300 = 0
        zona.cmbIsolamento_11300 = 0
        zona.cmbParetiEsterne_11300 = 0
        zona.cmbPavimenti_11300 = 0
        zona.cmbNPiani_11300 = 0
        zona.CmTabellare_INPUT_kJ_m2K = CalcolaCapacità(zona.cmbIntonaco_11300, zona.cmbIsolamento_11300, zona.cmbPavimenti_11300, zona.cmbNPiani_11300, zona.cmbParetiEsterne_11300)

        ' The zone is persisted before it is returned, so the caller gets an object already stored
        ' through its connection.
        zona.writeOnDB(connection, String.Empty)
        Return zona
    End Function

    ''' <summary>
    ''' Gross area is net area divided by 0.9761 − 0.3055 × spessoreMedioMuri. The divisor falls as
    ''' the thickness grows, so gross area grows with it. It stays positive only while
    ''' spessoreMedioMuri is below about 3.195. The result is returned as a boxed Double.
    ''' </summary>
    Private Function SuperficieDaNettoALordo(superficieNetta As Double, spessoreMedioMuri As Double) As Object
        Return superficieNetta / (0.9761 - 0.3055 * spessoreMedioMuri)
    End Function

    ''' <summary>
    ''' Computes gross area times net height, divided once more by the same factor. That equals
    ''' gross area times the value from altezzaDaNettaALorda, i.e. net area × net height / factor².
    ''' </summary>
    Private Function calcolaVolumeLordo(superficieNetta As Double, altezzaNetta As Double, spessoreMedioMuri As Double) As Object
        Return SuperficieDaNettoALordo(superficieNetta, spessoreMedioMuri) * altezzaNetta / (0.9761 - 0.3055 * spessoreMedioMuri)
    End Function

    ''' <summary>
    ''' Applies the same thickness-dependent divisor as the area conversion, e.g. 2.7 / 0.88445 ≈
    ''' 3.053 for spessoreMedioMuri = 0.3.
    ''' </summary>
    Private Function altezzaDaNettaALorda(altezzaNetta As Double, spessoreMedioMuri As Double) As Object
        Return altezzaNetta / (0.9761 - 0.3055 * spessoreMedioMuri)
    End Function

    ''' <summary>
    ''' A row counts as empty only when every cell from column 1 to ColCount has empty text. Column
    ''' 0 is not checked, and with ColCount 0 the loop is skipped and the result is True.
    ''' </summary>
    Private Function isRigaVuota(riga As Integer) As Boolean
        For col As Integer = 1 To gridDispersioni.ColCount
            If gridDispersioni(riga, col).Text <> "" Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' The sheet is taken to end at the first row whose column-1 text begins with "legenda",
    ''' ignoring case. The result is returned as a boxed Boolean.
    ''' </summary>
    Private Function isFineFoglioExcel(riga As Integer) As Object
        If gridDispersioni(riga, 1).Text.ToLower.StartsWith("legenda") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Converts a decimal comma to a point so that Val, which always expects a point, can read it.
    ''' Val reads the leading numeric part, skipping spaces, and returns 0 when there is none. For
    ''' example, "12,5 m" becomes "12.5 m" and gives 12.5.
    ''' </summary>
    Public Shared Function ConvertiNum(Stringa As String) As Double
        On Error Resume Next
        Stringa = Replace(Stringa, ",", ".")
        Return Val(Stringa)
    End Function

    ''' <summary>
    ''' A nested lookup table. intonaco (0–1) and isolamento (0–1) pick a block, and paretiesterne
    ''' picks a sub-table only when isolamento is 1. pavimento (0–2) and piani (0–2) then pick the
    ''' value. For example, intonaco 1, isolamento 1, paretiesterne 2, pavimento 0 and piani 1 give
    ''' 135.
    ''' </summary>
    Public Shared Function CalcolaCapacità(intonaco As Integer, isolamento As Integer, pavimento As Integer, piani As Integer, paretiesterne As Integer) As Single
        On Error Resume Next
        Dim C As Single
        Select Case intonaco
            Case 0
                Select Case isolamento
                    Case 0
                        Select Case pavimento
                            Case 0
                                Select Case piani
                                    Case 0
                                        C = 75
                                    Case 1
                                        C = 75
                                    Case 2
                                        C = 85
                                End Select
                            Case 1
                                Select Case piani
                                    Case 0
                                        C = 85
                                    Case 1
                                        C = 95
                                    Case 2
                                        C = 105
                                End Select
                            Case 2
                                Select Case piani
                                    Case 0
                                        C = 95
                                    Case 1
                                        C = 105
                                    Case 2
                                        C = 115
                                End Select
                        End Select
                    ' With isolamento 1 and intonaco 0, paretiesterne takes only 0 or 1. Any other
                    ' value assigns nothing.
                    Case 1
                        Select Case paretiesterne
                            Case 0
                                Select Case pavimento
                                    Case 0
                                        Select Case piani
                                            Case 0
                                                C = 95
                                            Case 1
                                                C = 95
                                            Case 2
                                                C = 95
                                        End Select
                                    Case 1
                                        Select Case piani
                                            Case 0
                                                C = 115
                                            Case 1
                                                C = 115
                                            Case 2
                                                C = 115
                                        End Select
                                    Case 2
                                        Select Case piani
                                            Case 0
                                                C = 115
                                            Case 1
                                                C = 125
                                            Case 2
                                                C = 135
                                        End Select
                                End Select
                            Case 1
                                Select Case pavimento
                                    Case 0
                                        Select Case piani
                                            Case 0
                                                C = 105
                                            Case 1
                                                C = 95
                                            Case 2
                                                C = 95
                                        End Select
                                    Case 1
                                        Select Case piani
                                            Case 0
                                                C = 115
                                            Case 1
                                                C = 125
                                            Case 2
                                                C = 125
                                        End Select
                                    Case 2
                                        Select Case piani
                                            Case 0
                                                C = 125
                                            Case 1
                                                C = 135
                                            Case 2
                                                C = 135
                                        End Select
                                End Select
                        End Select
                End Select
            ' The intonaco 1 block mirrors the layout of intonaco 0, with higher values
            ' throughout.
            Case 1
                Select Case isolamento
                    Case 0
                        Select Case pavimento
                            Case 0
                                Select Case piani
                                    Case 0
                                        C = 105
                                    Case 1
                                        C = 105
                                    Case 2
                                        C = 105
                                End Select
                            Case 1
                                Select Case piani
                                    Case 0
                                        C = 115
                                    Case 1
                                        C = 125
                                    Case 2
                                        C = 135
                                End Select
                            Case 2
                                Select Case piani
                                    Case 0
                                        C = 125
                                    Case 1
                                        C = 135
                                    Case 2
                                        C = 135
                                End Select
                        End Select
                    Case 1
                        Select Case paretiesterne
                            Case 0
                                Select Case pavimento
                                    Case 0
                                        Select Case piani
                                            Case 0
                                                C = 125
                                            Case 1
                                                C = 125
                                            Case 2
                                                C = 115
                                        End Select
                                    Case 1
                                        Select Case piani
                                            Case 0
                                                C = 145
                                            Case 1
                                                C = 145
                                            Case 2
                                                C = 145
                                        End Select
                                    Case 2
                                        Select Case piani
                                            Case 0
                                                C = 145
                                            Case 1
                                                C = 155
                                            Case 2
                                                C = 155
                                        End Select
                                End Select
                            Case 1
                                Select Case pavimento
                                    Case 0
                                        Select Case piani
                                            Case 0
                                                C = 135
                                            Case 1
                                                C = 135
                                            Case 2
                                                C = 125
                                        End Select
                                    Case 1
                                        Select Case piani
                                            Case 0
                                                C = 155
                                            Case 1
                                                C = 155
                                            Case 2
                                                C = 155
                                        End Select
                                    Case 2
                                        Select Case piani
                                            Case 0
                                                C = 155
                                            Case 1
                                                C = 165
                                            Case 2
                                                C = 165
                                        End Select
                                End Select
                            ' paretiesterne 2 has a sub-table only under intonaco 1.
                            Case 2
                                Select Case pavimento
                                    Case 0
                                        Select Case piani
                                            Case 0
                                                C = 145
                                            Case 1
                                                C = 135
                                            Case 2
                                                C = 125
                                        End Select
                                    Case 1
                                        Select Case piani
                                            Case 0
                                                C = 165
                                            Case 1
                                                C = 165
                                            Case 2
                                                C = 165
                                        End Select
                                    Case 2
                                        Select Case piani
                                            Case 0
                                                C = 165
                                            Case 1
                                                C = 165
                                            Case 2
                                                C = 165
                                        End Select
                                End Select
                        End Select
                End Select
        End Select
        ' C starts at 0 as a Single, so any combination of indices outside the table returns 0
        ' rather than raising an error.
        Return C
    End Function

    ''' <summary>
    ''' Lays out Grid_strutture with six visible columns and no data rows. The columns are type and
    ''' name, then two structure-type combo columns, then thickness and U value. Under On Error
    ''' Resume Next a failing step is skipped and the rest still run, so EndUpdate is still reached
    ''' after BeginUpdate.
    ''' </summary>
    Private Sub InitGrid_strutture()
        On Error Resume Next
        Strumenti.Griglia.initGriglia(Grid_strutture, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Grid_strutture.BeginUpdate()
        Strumenti.Griglia.PulisciGriglia(Grid_strutture)
        Strumenti.Griglia.GrigliaDefaultAlignRight(Grid_strutture)
        Grid_strutture.VScrollBehavior = GridScrollbarMode.Automatic
        Grid_strutture.HScrollBehavior = GridScrollbarMode.Disabled
        Grid_strutture.HideCols(0) = True
        Grid_strutture.ListBoxSelectionMode = SelectionMode.One
        Grid_strutture.RowHeights(0) = Grid_strutture.RowHeights(0)
        Grid_strutture.ColCount = 6
        Grid_strutture.RowCount = 0
        Grid_strutture.ColStyles(1).Borders.Left = New GridBorder(CType(6, GridBorderStyle), Color.Silver)
        Grid_strutture.ColStyles(Grid_strutture.ColCount).Borders.Right = New GridBorder(CType(6, GridBorderStyle), Color.Silver)
        Grid_strutture.BackColor = Color.White
        Grid_strutture.Properties.BackgroundColor = Color.White
        Grid_strutture.EnterKeyBehavior = CType(3, GridDirectionType)

        ' Column 1 holds the structure type and shows an exclusive drop-down list, so only listed
        ' entries can be chosen.
        Grid_strutture(0, 1).Text = My.Resources.impD_tipo
        Grid_strutture.ColStyles(1).CellType = "Static"
        Grid_strutture.ColStyles(1).CellValueType = GetType(String)
        Grid_strutture.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        Grid_strutture.Model.ColStyles(1).CellType = "ComboBox"
        Grid_strutture.ColStyles(1).DropDownStyle = GridDropDownStyle.Exclusive

        Grid_strutture(0, 2).Text = My.Resources.impD_nome
        Grid_strutture.ColStyles(2).CellType = "Static"
        Grid_strutture.ColStyles(2).CellValueType = GetType(String)
        Grid_strutture.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Left

        ' Columns 3 and 4 are both exclusive combo boxes with string values, set up the same way.
        Grid_strutture(0, 3).Text = My.Resources.impD_tipologia_strutturaA
        Grid_strutture.ColStyles(3).CellValueType = GetType(String)
        Grid_strutture.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Left
        Grid_strutture.Model.ColStyles(3).CellType = "ComboBox"
        Grid_strutture.ColStyles(3).DropDownStyle = GridDropDownStyle.Exclusive

        Grid_strutture(0, 4).Text = My.Resources.impD_tipologia_strutturaB
        Grid_strutture.ColStyles(4).CellValueType = GetType(String)
        Grid_strutture.ColStyles(4).HorizontalAlignment = GridHorizontalAlignment.Left
        Grid_strutture.Model.ColStyles(4).CellType = "ComboBox"
        Grid_strutture.ColStyles(4).DropDownStyle = GridDropDownStyle.Exclusive

        ' Thickness is shown in centimetres with one decimal place, and the U value in column 6
        ' with two.
        Grid_strutture(0, 5).Text = "S [cm]"
        Grid_strutture.ColStyles(5).CellValueType = GetType(Double)
        Grid_strutture.ColStyles(5).Format = "#,#0.0"

        Grid_strutture(0, 6).Text = "U [W/m²K]"
        Grid_strutture.ColStyles(6).CellValueType = GetType(Double)
        Grid_strutture.ColStyles(6).Format = "#,##0.00"

        ' The four fixed columns take 90 + 100 + 60 + 90 = 340 px, and columns 3 and 4 share the
        ' rest, with column 3 5 px narrower. A 740 px grid, for example, gives 195 and 200.
        Grid_strutture.Model.ColWidths.SetSize(1, 90)
        Grid_strutture.Model.ColWidths.SetSize(2, 100)
        Grid_strutture.Model.ColWidths.SetSize(3, CInt((Grid_strutture.Width - 340) / 2 - 5))
        Grid_strutture.Model.ColWidths.SetSize(4, CInt((Grid_strutture.Width - 340) / 2))
        Grid_strutture.Model.ColWidths.SetSize(5, 60)
        Grid_strutture.Model.ColWidths.SetSize(6, 90)

        ' The shared header styling is applied once all column styles are set and before EndUpdate
        ' repaints the grid.
        Strumenti.Griglia.IntestazioneColonne(Grid_strutture)
        Grid_strutture.EndUpdate()
    End Sub

End Class
