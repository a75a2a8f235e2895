' Abstract base for report grids that lay out energy-calculation results, such as envelope, plant
' and lighting data, in a Syncfusion grid. The constructor stores the building and project
' context. Unless told not to load data, it fills the envelope and plant details from XML, and
' sometimes the lighting, and moves the optional progress bar in three steps. A subclass sets
' nColonne, calls InitGrid (which ends by calling the overridable LarghezzaColonne), and then
' builds its rows through the layout helpers. These helpers add rows through Strumenti.Griglia and
' write into the row held by the shared cursor nRiga. Most methods use On Error Resume Next, so a
' failing statement is skipped and the method carries on.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Imports DevComponents.DotNetBar.Controls
Imports Syncfusion.Windows.Forms

Public MustInherit Class clGriglia_Base
    ''' <summary>
    ''' Only Tabella_Intestazione and Tabella_SottoIntestazione set this flag here, both back to
    ''' False after drawing a header row.
    ''' </summary>
    Protected riga_grigia As Boolean = False
    Protected Edificio As Edificio.Edificio
    Protected progettoCorrente As clProgetto
    Protected folderTemp As String = ""
    ''' <summary>
    ''' Copied from the project's IsCalcolatoMotoreCENED2 in the constructor. It decides whether
    ''' lighting is read from XML or computed.
    ''' </summary>
    Protected legge90_lombardia As Boolean = False
    Protected CalcoloOrario As Boolean = False
    Protected FileTimeStep As String = ""
    Protected Tailored As Boolean
    Protected Diagnosi As Boolean
    Protected Confronta As Boolean
    Protected ha As String
    ''' <summary>
    ''' Backing field for Grid. The image and comment helpers use it directly, and it is the same
    ''' instance Grid returns.
    ''' </summary>
    Protected WithEvents _Grid As Syncfusion.Windows.Forms.Grid.GridControl
    Public Property Grid As Syncfusion.Windows.Forms.Grid.GridControl
        Get
            Return _Grid
        End Get
        Set(value As Syncfusion.Windows.Forms.Grid.GridControl)
            _Grid = value
        End Set
    End Property
    ''' <summary>
    ''' Shared colours for yes/no values, green (0,153,0) and red (255,0,0), the same for every
    ''' subclass.
    ''' </summary>
    Public Shared colore_SI As Drawing.Color = Drawing.Color.FromArgb(0, 153, 0)
    Public Shared colore_NO As Drawing.Color = Drawing.Color.FromArgb(255, 0, 0)

    Protected ProgressBar As ProgressBarX
    Protected DettagliImpianto As clSalvataggio_DettagliImpianto_2013
    Protected DettagliInvolucro As clSalvataggio_Involucro_2013
    Protected istanzaILL As clIlluminazione

    Public Enum E_UM
        MJ
        kWh
    End Enum
    ''' <summary>
    ''' Defaults to kWh, but Testo_Um and coeff_Um are only filled in by Setta_Um. Until that is
    ''' called, coeff_Um is 0 and Testo_Um is empty.
    ''' </summary>
    Public Um As E_UM = E_UM.kWh
    Protected Testo_Um As String = ""
    Protected coeff_Um As Double

    Protected Testo_Riga As String = ""
    Protected Testo_legenda As String = ""

    ''' <summary>
    ''' Index of the last grid column. InitGrid uses it as ColCount, and the title and table helpers
    ''' use it as the right edge of their spans (they start at column 2).
    ''' </summary>
    Protected nColonne As Integer
    ''' <summary>
    ''' Row cursor shared by all layout helpers. InitGrid resets it to 0, and every helper writes
    ''' into the row it holds after asking Griglia to add a row.
    ''' </summary>
    Public nRiga As Integer = 0
    Public nCol As Integer = 0
    ''' <summary>
    ''' Twelve slots, indices 0 to 11, summed by ValoreStagionale.
    ''' </summary>
    Protected Valore(11) As Double
    ''' <summary>
    ''' Adds all twelve Valore entries. For example, each slot holding 10 gives 120.
    ''' </summary>
    Protected ReadOnly Property ValoreStagionale As Double
        Get
            Dim ret As Double = 0
            Dim m As Integer = 0
            While (m <= 11)
                ret += Valore(m)
                m += 1
            End While
            Return ret
        End Get
    End Property
    Public ReadOnly Property Salvataggio_DettagliImpianto As clSalvataggio_DettagliImpianto_2013
        Get
            Return Me.DettagliImpianto
        End Get
    End Property

    Public ReadOnly Property Salvataggio_DettagliInvolucro As clSalvataggio_Involucro_2013
        Get
            Return Me.DettagliInvolucro
        End Get
    End Property
    ''' <summary>
    ''' Adds the widths of the visible columns from 0 to nColonne inclusive. After InitGrid, column
    ''' 0 is hidden, so it adds nothing.
    ''' </summary>
    Public ReadOnly Property Width As Integer
        Get
            Dim nw As Integer = 0
            For c As Integer = 0 To Me.nColonne
                If Not Grid.HideCols(c) Then
                    nw += Grid.ColWidths(c)
                End If
            Next
            Return nw
        End Get
    End Property
    ''' <summary>
    ''' Total height of the visible rows from 0 to RowCount, plus a 20-pixel margin. For example,
    ''' with row 0 hidden and three rows of 20, the grid height becomes 60 + 20 = 80.
    ''' </summary>
    Public Sub AutoSizeHeight()
        On Error Resume Next
        Dim nh As Integer = 0
        For r As Integer = 0 To Me.Grid.RowCount
            If Not Me.Grid.HideRows(r) Then
                nh += Me.Grid.RowHeights(r)
            End If
        Next
        Me.Grid.Height = nh + 20
    End Sub
    ''' <summary>
    ''' Stores the context, then, when _caricaDati is True, loads the envelope details, then the
    ''' plant details, then the lighting. It calls progress once after each of the three stages.
    ''' </summary>
    Public Sub New(_Edificio As Edificio.Edificio, _progettoCorrente As clProgetto, _folderTemp As String, _Grid As Syncfusion.Windows.Forms.Grid.GridControl, Optional progress As ProgressBarX = Nothing, Optional _orario As Boolean = False, Optional _FileTimeStep As String = "", Optional _caricaDati As Boolean = True, Optional Diagnosi As Boolean = False, Optional NoIlluminazione As Boolean = False, Optional _StoCalcolandoScenarioMigliorato As Boolean = False, Optional _GUID_SCENARIO_ As String = "", Optional _tailored2 As Boolean = False)
        On Error Resume Next
        Edificio = _Edificio
        progettoCorrente = _progettoCorrente
        folderTemp = _folderTemp
        legge90_lombardia = progettoCorrente.IsCalcolatoMotoreCENED2
        Grid = _Grid
        ProgressBar = progress
        CalcoloOrario = _orario
        FileTimeStep = _FileTimeStep
        Tailored = _tailored2
        Me.Diagnosi = Diagnosi
        Me.Confronta = _StoCalcolandoScenarioMigliorato
        Me.ha = _GUID_SCENARIO_

        ' With _caricaDati False, only the context fields are set, and DettagliInvolucro,
        ' DettagliImpianto and istanzaILL stay Nothing.
        If Not (_caricaDati) Then Exit Sub

        If Not (progress Is Nothing) Then
            progress.Value = 0
            ' Maximum is 3 to match the three increments made below, one per loading stage.
            progress.Maximum = 3
        End If

        'dettagli impianto
        Dim QD_1 As ClGlobal.E_QUANTO_CALCOLO
        Dim CD_1 As ClGlobal.E_COSA_CALCOLO
        Dim DF_1 As ClGlobal.E_COME_CALCOLO_INVOLUCRO

        ' The defaults fill the three enum values. An hourly calculation then overrides only the
        ' "what" value, and the lighting instance below reuses that same CD_1.
        ClGlobal.OutputXML_INVOLUCRO_ParametriDefault(QD_1, CD_1, DF_1)
        If CalcoloOrario Then CD_1 = ClGlobal.E_COSA_CALCOLO.ORARIO

        Me.DettagliInvolucro = New clSalvataggio_Involucro_2013(QD_1, CD_1, DF_1, Edificio, progettoCorrente, folderTemp, String.Empty, _StoCalcolandoScenarioMigliorato, Diagnosi, _GUID_SCENARIO_, Tailored)
        Me.DettagliInvolucro.CaricaDaXML()
        If Not (progress Is Nothing) Then progress.Value += 1

        Dim QD_2 As ClGlobal.E_COSA_CALCOLO
        ClGlobal.OutputXML_IMPIANTO_ParametriDefault(QD_2)

        If CalcoloOrario Then QD_2 = ClGlobal.E_COSA_CALCOLO.ORARIO

        Me.DettagliImpianto = New clSalvataggio_DettagliImpianto_2013(QD_2, _StoCalcolandoScenarioMigliorato, Diagnosi, _GUID_SCENARIO_, Edificio, progettoCorrente, folderTemp, Tailored)
        Dim impianto_caricato As Boolean
        ' An empty FileTimeStep loads the plant from the standard XML. Otherwise the diagnosis
        ' loader reads the given time-step file.
        If FileTimeStep = "" Then
            impianto_caricato = Me.DettagliImpianto.CaricaDaXML()
        Else
            impianto_caricato = Me.DettagliImpianto.CaricaDaXMLDiagnosi(FileTimeStep)
        End If

        If impianto_caricato Then
            'aggiorno gli accumuli
            For Each acc In Me.DettagliImpianto.Accumuli
                acc.Stato = ClGlobal.edificio.Accumuli.Find(acc.GUID).Stato
            Next
        End If

        If Not (progress Is Nothing) Then progress.Value += 1

        'illuminazione
        If Not (NoIlluminazione) Then
            ' The project flag picks the lighting class, per-room or per lighting area, and both
            ' get the same arguments.
            If progettoCorrente.AmbientiIlluminazioneCoincidonoH_2013 Then
                istanzaILL = New clIlluminazione_Locali(Edificio, progettoCorrente, folderTemp, String.Empty, ClGlobal.E_QUANTO_CALCOLO.Tutto, CD_1)
            Else
                istanzaILL = New clIlluminazione_AmbientiDiIlluminazione(Edificio, progettoCorrente, folderTemp, String.Empty, ClGlobal.E_QUANTO_CALCOLO.Tutto, CD_1)
            End If

            istanzaILL.mostraStato = False

            ' c_resi turns True at the first zone, from 1 to gb_numZone, that is not residential,
            ' and the loop stops there. Lighting is loaded only when at least one such zone
            ' exists.
            Dim c_resi As Boolean
            For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                If Not (progettoCorrente.IstanzaProprieta.gb_Zone(i).E_Residenziale(progettoCorrente)) Then c_resi = True : Exit For
            Next

            If c_resi Then
                ' For projects computed with the CENED2 engine, lighting results are read from
                ' XML. Otherwise they are loaded and computed here.
                If Me.legge90_lombardia Then
                    istanzaILL.CaricaDaXML()
                Else
                    istanzaILL.CaricaDati_e_Calcola()
                End If
            End If
        End If

        If Not (progress Is Nothing) Then progress.Value += 1

    End Sub

    ''' <summary>
    ''' Resets the row cursor and the grid styling, and sets RowCount to 0 so rows are appended
    ''' later. Each column from 1 to nColonne becomes a static cell formatted with two decimals.
    ''' LarghezzaColonne is called last, so subclass widths override the defaults.
    ''' </summary>
    Public Overridable Sub InitGrid()
        On Error Resume Next
        nRiga = 0
        Strumenti.Griglia.initGriglia(Me.Grid, System.Drawing.Color.White, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(Me.Grid)
        Strumenti.Griglia.GrigliaDefaultAlignRight(Me.Grid)

        Me.Grid.Properties.DisplayHorzLines = False
        Me.Grid.Properties.DisplayVertLines = False
        Me.Grid.Properties.ColHeaders = False
        Me.Grid.Properties.RowHeaders = False
        Me.Grid.ListBoxSelectionMode = System.Windows.Forms.SelectionMode.One
        Me.Grid.BackColor = System.Drawing.Color.White
        Me.Grid.Properties.BackgroundColor = System.Drawing.Color.White
        Me.Grid.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.NextRow
        Me.Grid.Font = Strumenti.Programma.fontNuovoTabelle
        Me.Grid.DefaultRowHeight = 20

        ' Row 0 and column 0 are hidden, so visible content starts at row 1 and column 1. Width
        ' and AutoSizeHeight therefore skip them.
        Me.Grid.HideCols(0) = True
        Me.Grid.HideRows(0) = True

        Me.Grid.ColCount = nColonne
        Me.Grid.RowCount = 0
        For i As Integer = 1 To Me.Grid.ColCount
            Me.Grid.Model.ColStyles(i).CellType = "Static"
            Me.Grid.ColStyles(i).Format = "#,##0.00"
            Me.Grid.ColStyles(i).CurrencyEdit.CurrencyDecimalDigits = 2
        Next
        LarghezzaColonne()
    End Sub

    ''' <summary>
    ''' Empty hook that subclasses override to build their tables.
    ''' </summary>
    Public Overridable Sub CreazioneTabelle()

    End Sub

    ''' <summary>
    ''' Empty hook called at the end of InitGrid, so subclasses can set column widths after the
    ''' columns exist.
    ''' </summary>
    Public Overridable Sub LarghezzaColonne()

    End Sub


#Region "utility grigliaDettagli"
    ''' <summary>
    ''' Draws a medium silver border on all four sides of a single cell.
    ''' </summary>
    Public Sub Grid_Cella_RigaIntornoGrigiaScura(nRow As Integer, nCol As Integer)
        On Error Resume Next
        Me.Grid.Item(nRow, nCol).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Medium)
        Me.Grid.Item(nRow, nCol).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Medium)
        Me.Grid.Item(nRow, nCol).Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Medium)
        Me.Grid.Item(nRow, nCol).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver, Syncfusion.Windows.Forms.Grid.GridBorderWeight.Medium)
    End Sub

    Public Sub Grid_Cella_RiempimentoGrigioChiaro(nRow As Integer, nCol As Integer)
        Griglia.RiempimentoGrigioChiaro(Me.Grid, nRow, nCol)
    End Sub

    Public Sub Grid_Cella_RigaSinistraNera(nRow As Integer, nCol As Integer)
        Griglia.RigaSinistraGrigioScuro(Me.Grid, nRow, nCol)
    End Sub

    Public Sub Grid_Cella_RigaDestraGrigia(nRow As Integer, nCol As Integer)
        Griglia.RigaDestraGrigia(Me.Grid, nRow, nCol)
    End Sub

    Public Sub Grid_Cella_RigaDestraNera(nRow As Integer, nCol As Integer)
        Griglia.RigaDestraGrigioScuro(Me.Grid, nRow, nCol)
    End Sub

    Public Sub Grid_Cella_RigaSottoNera(nRow As Integer, nCol As Integer)
        Griglia.RigaSottoGrigioScuro(Me.Grid, nRow, nCol)
    End Sub

    Public Sub Grid_Cella_RigaSottoGrigia(nRow As Integer, nCol As Integer)
        Griglia.RigaSottoGrigia(Me.Grid, nRow, nCol)
    End Sub

    Public Sub Grid_Cella_RigaSopraNera(nRow As Integer, nCol As Integer)
        Griglia.RigaSopraGrigioScuro(Me.Grid, nRow, nCol)
    End Sub
#End Region


    ''' <summary>
    ''' These three wrappers pass the current nRiga to the matching Griglia row routine.
    ''' </summary>
    Public Sub togliRiga()
        Griglia.TogliRiga(Me.Grid, nRiga)
    End Sub
    Public Sub aggiungiRiga()
        Griglia.AggiungiRiga(Me.Grid, nRiga)
    End Sub
    Public Sub aggiungiRigaPiccola()
        Griglia.AggiungiRigaPiccola(Me.Grid, nRiga)
    End Sub

    ''' <summary>
    ''' A row is appended first, but the image goes into the given row and col, not necessarily
    ''' nRiga. The column and row only grow when smaller than the image and never shrink. For
    ''' example, a width of 80 with a 120-pixel image becomes 120.
    ''' </summary>
    Public Sub InserisciImmagine(row As Integer, col As Integer, image As Drawing.Image, adattaLarghezza As Boolean, adattaAltezza As Boolean)
        On Error Resume Next
        aggiungiRiga()
        Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(Me._Grid, Syncfusion.GridHelperClasses.CustomCellTypes.PictureBox)
        If adattaLarghezza Then
            If Me._Grid.ColWidths(col) < image.Width Then
                Me._Grid.ColWidths(col) = image.Width
            End If
        End If
        If adattaAltezza Then
            If Me._Grid.RowHeights(row) < image.Height Then
                Me._Grid.RowHeights(row) = image.Height
            End If
        End If

        Dim g As Syncfusion.Windows.Forms.Grid.GridStyleInfo = Me._Grid.Item(row, col)
        g.CellType = "PictureBox"
        Dim picpro As New Strumenti.PictureBoxStyleProperties(g)
        picpro.Image = image
        picpro.SizeMode = PictureBoxSizeMode.CenterImage
    End Sub
    ''' <summary>
    ''' Same as the other overload, but the image is loaded by file name through
    ''' Immagini.CaricaImmagine. If loading fails, the statements that use the image are skipped.
    ''' </summary>
    Public Sub InserisciImmagine(row As Integer, col As Integer, nomefileImmagine As String, adattaLarghezza As Boolean, adattaAltezza As Boolean)
        On Error Resume Next
        aggiungiRiga()
        Syncfusion.GridHelperClasses.RegisterCellModel.GridCellType(Me._Grid, Syncfusion.GridHelperClasses.CustomCellTypes.PictureBox)
        Dim image As Drawing.Image = Immagini.CaricaImmagine(nomefileImmagine)

        If adattaLarghezza Then
            If Me._Grid.ColWidths(col) < image.Width Then
                Me._Grid.ColWidths(col) = image.Width
            End If
        End If
        If adattaAltezza Then
            If Me._Grid.RowHeights(row) < image.Height Then
                Me._Grid.RowHeights(row) = image.Height
            End If
        End If

        Dim g As Syncfusion.Windows.Forms.Grid.GridStyleInfo = Me._Grid.Item(row, col)
        g.CellType = "PictureBox"
        Dim picpro As New Strumenti.PictureBoxStyleProperties(g)
        picpro.Image = image
        picpro.SizeMode = PictureBoxSizeMode.CenterImage

    End Sub
    ''' <summary>
    ''' Writes a bold, left-aligned title in a merged row with a dark border, then a 5-pixel spacer
    ''' row. A non-empty comment then goes in a further merged row in size 8, wrapped and fitted to
    ''' its text.
    ''' </summary>
    Public Sub SoggettoTabella_e_Commento(SoggettoTabella As String, commento As String, DAcolonna As Integer, Acolonna As Integer)
        On Error Resume Next
        aggiungiRiga()
        CoveredRanges(nRiga, DAcolonna, nRiga, Acolonna)

        Me.Grid.Item(nRiga, DAcolonna).Text = SoggettoTabella
        Me.Grid.RowHeights.ResizeToFit(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Rows(nRiga, nRiga))
        Me.Grid.Item(nRiga, DAcolonna).Font.Bold = True
        Me.Grid.Item(nRiga, DAcolonna).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        Grid_Cella_RigaIntornoGrigiaScura(nRiga, DAcolonna)
        ' Set after ResizeToFit, so the title row is always 20 pixels high whatever the fit
        ' computed.
        Grid.RowHeights(nRiga) = 20

        If (commento <> "") Then
            aggiungiRiga()
            Grid.RowHeights(nRiga) = 5
            aggiungiRiga()

            Me.Grid.Item(nRiga, DAcolonna).Font.Size = 8
            CoveredRanges(nRiga, DAcolonna, nRiga, Acolonna)

            Me.Grid.Item(nRiga, DAcolonna).Text = commento
            Me.Grid.Item(nRiga, DAcolonna).WrapText = True
            Me.Grid.RowHeights.ResizeToFit(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Rows(nRiga, nRiga))
            Me.Grid.Item(nRiga, DAcolonna).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        Else
            aggiungiRiga()
            Grid.RowHeights(nRiga) = 5
        End If
    End Sub
    ''' <summary>
    ''' Merges the rectangle from (top,left) to (bottom,right) into one covered cell.
    ''' </summary>
    Public Sub CoveredRanges(top As Integer, left As Integer, bottom As Integer, right As Integer)
        On Error Resume Next
        Me.Grid.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(top, left, bottom, right))
    End Sub
    ''' <summary>
    ''' Writes into the current nRiga without appending a row first.
    ''' </summary>
    Protected Sub TitoloTabella(SoggettoTabella As String, DAcolonna As Integer, Acolonna As Integer)
        On Error Resume Next
        Strumenti.Griglia.Titolo_SenzaRettangolo(Me.Grid, SoggettoTabella, Me.nRiga, DAcolonna, Acolonna, True)
    End Sub
    ''' <summary>
    ''' Appends a row, merges it across the span, writes the boxed bold title, then appends a
    ''' 10-pixel spacer row.
    ''' </summary>
    Public Sub SoggettoTabella(SoggettoTabella As String, DAcolonna As Integer, Acolonna As Integer)
        On Error Resume Next
        aggiungiRiga()
        Me.CoveredRanges(nRiga, DAcolonna, nRiga, Acolonna)
        ScriviTitoloInCella(SoggettoTabella, nRiga, DAcolonna)
        aggiungiRiga()
        Grid.RowHeights(nRiga) = 10
    End Sub
    ''' <summary>
    ''' Writes into the given row rather than the cursor, and forces its height to 20.
    ''' </summary>
    Public Sub ScriviTitoloInCella(titolo As String, riga As Integer, colonna As Integer)
        On Error Resume Next
        Me.Grid.Item(riga, colonna).Text = titolo
        Me.Grid.Item(riga, colonna).Font.Bold = True
        Me.Grid.Item(riga, colonna).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        Grid_Cella_RigaIntornoGrigiaScura(riga, colonna)
        Grid.RowHeights(riga) = 20
    End Sub

    ''' <summary>
    ''' An empty comment does nothing and leaves nRiga unchanged. Otherwise the comment fills the
    ''' current row, which is fitted to the text before a new row is appended.
    ''' </summary>
    Public Sub ScriviCommento(commento As String, DAcolonna As Integer, Acolonna As Integer)
        On Error Resume Next
        If (commento <> "") Then
            CoveredRanges(nRiga, DAcolonna, nRiga, Acolonna)
            Me.Grid.Item(nRiga, DAcolonna).Text = commento
            Me.Grid.Item(nRiga, DAcolonna).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
            Me.Grid.RowHeights.ResizeToFit(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Rows(nRiga, nRiga))
            aggiungiRiga()
        End If
    End Sub
    ''' <summary>
    ''' Green title across columns 2 to nColonne, without the blank row that Titolo adds before it.
    ''' </summary>
    Public Sub TitoloSenzaRigaVuota(titolo As String, Optional commento As String = "")
        TitoloVerde_Commento(titolo, commento, 2, nColonne, False)
    End Sub
    ''' <summary>
    ''' Green title across columns 2 to nColonne, preceded by a blank row.
    ''' </summary>
    Public Sub Titolo(titolo As String, Optional commento As String = "")
        On Error Resume Next
        TitoloVerde_Commento(titolo, commento, 2, nColonne)
    End Sub

    ''' <summary>
    ''' Boxed title across columns 2 to nColonne, with an optional comment below it.
    ''' </summary>
    Public Sub Tabella_Titolo(titolo As String, Optional commento As String = "")
        On Error Resume Next
        Titolo_Commento(titolo, commento, 2, nColonne)
    End Sub

    ''' <summary>
    ''' Free comment across columns 2 to nColonne at the current row, followed by a new row.
    ''' </summary>
    Public Sub Tabella_Commento(commento As String)
        On Error Resume Next

        Strumenti.Griglia.Commento_Libero(Me._Grid, commento, nRiga, 2, nColonne, False)
        aggiungiRiga()
    End Sub
    ''' <summary>
    ''' When rigaVuota is True, a blank row comes before the title, and the same flag is passed on
    ''' to Titolo_Verde. A non-empty comment is followed by another blank row.
    ''' </summary>
    Protected Sub TitoloVerde_Commento(TitoloTabella As String, commento As String, DAcolonna As Integer, Acolonna As Integer, Optional rigaVuota As Boolean = True)

        On Error Resume Next
        If rigaVuota Then
            Griglia.AggiungiRigaVuota(Me.Grid, nRiga, Acolonna)
        End If

        Griglia.Titolo_Verde(Me.Grid, TitoloTabella, nRiga, DAcolonna, Acolonna, rigaVuota)

        If (commento <> "") Then
            Griglia.Commento_Libero(Me.Grid, commento, nRiga, DAcolonna, Acolonna, False)

            'aggiungo una riga vuota
            Griglia.AggiungiRigaVuota(Me.Grid, nRiga, Acolonna)

        End If
    End Sub
    ''' <summary>
    ''' The last argument of Titolo_ConRettangolo is True only when no comment follows.
    ''' Commento_Libero is then called with True for each comment line.
    ''' </summary>
    Protected Sub Titolo_Commento(TitoloTabella As String, commento As String, DAcolonna As Integer, Acolonna As Integer)
        On Error Resume Next
        If commento = "" Then
            Griglia.Titolo_ConRettangolo(Me.Grid, TitoloTabella, nRiga, DAcolonna, Acolonna, True)
        Else
            Griglia.Titolo_ConRettangolo(Me.Grid, TitoloTabella, nRiga, DAcolonna, Acolonna, False)
            ' Only text containing CR+LF is split. It is cut at each CR and the LF is stripped, so
            ' "A"+CRLF+"B" is written as two lines, "A" and "B". A lone LF stays in a single call.
            If commento.Contains(vbCrLf) Then
                Dim c As String() = commento.Split(vbCr)
                For Each riga In c
                    Griglia.Commento_Libero(Me.Grid, riga.Replace(vbLf, ""), nRiga, DAcolonna, Acolonna, True)
                Next
            Else
                Griglia.Commento_Libero(Me.Grid, commento, nRiga, DAcolonna, Acolonna, True)
            End If

            aggiungiRigaPiccola()
        End If
    End Sub
    ''' <summary>
    ''' Appends two rows, then writes a centred, bold title with a light grey fill and a dark
    ''' border, 25 pixels high. The comment goes on the next row. The row left at the cursor is set
    ''' to 10 pixels, which acts as a spacer when the comment is empty.
    ''' </summary>
    Public Sub Titolo_e_Commento(TitoloTabella As String, commento As String, DAcolonna As Integer, Acolonna As Integer)
        On Error Resume Next

        aggiungiRiga()
        aggiungiRiga()

        CoveredRanges(nRiga, DAcolonna, nRiga, Acolonna)

        Me.Grid.Item(nRiga, DAcolonna).Text = TitoloTabella
        Me.Grid.Item(nRiga, DAcolonna).Font.Bold = True
        Me.Grid.Item(nRiga, DAcolonna).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        Grid_Cella_RiempimentoGrigioChiaro(nRiga, DAcolonna)
        Grid_Cella_RigaIntornoGrigiaScura(nRiga, DAcolonna)

        Grid.RowHeights(nRiga) = 25
        aggiungiRiga()

        ScriviCommento(commento, DAcolonna, Acolonna)
        Grid.RowHeights(nRiga) = 10
    End Sub

    ''' <summary>
    ''' Header row across columns 2 to nColonne with a top and bottom border and a grey fill. The
    ''' left border is drawn only on column 2 and a right border on every other column. With
    ''' nColonne = 4, that is left on 2, right on 3 and 4.
    ''' </summary>
    Public Sub Tabella_Intestazione()
        On Error Resume Next
        aggiungiRiga()
        Me._Grid.RowStyles(nRiga).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        For c As Integer = 2 To Me.nColonne
            If c = 2 Then Me.Grid_Cella_RigaSinistraNera(nRiga, c)
            Me.Grid_Cella_RigaSopraNera(nRiga, c)
            Me.Grid_Cella_RigaSottoNera(nRiga, c)
            If c <> 2 Then Me.Grid_Cella_RigaDestraNera(nRiga, c)
            Me.Grid_Cella_RiempimentoGrigioChiaro(nRiga, c)
        Next
        riga_grigia = False
    End Sub

    ''' <summary>
    ''' Like Tabella_Intestazione but without the top border, for a second header line directly
    ''' under the first.
    ''' </summary>
    Public Sub Tabella_SottoIntestazione()
        On Error Resume Next
        aggiungiRiga()
        Me._Grid.RowStyles(nRiga).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        For c As Integer = 2 To Me.nColonne
            If c = 2 Then Me.Grid_Cella_RigaSinistraNera(nRiga, c)
            Me.Grid_Cella_RigaSottoNera(nRiga, c)
            If c <> 2 Then Me.Grid_Cella_RigaDestraNera(nRiga, c)
            Me.Grid_Cella_RiempimentoGrigioChiaro(nRiga, c)
        Next
        riga_grigia = False
    End Sub

    ''' <summary>
    ''' Draws the bottom border on the current row across columns 2 to nColonne, then appends a row.
    ''' </summary>
    Public Sub Tabella_Chiusura()
        On Error Resume Next
        For c As Integer = 2 To Me.nColonne
            Me.Grid_Cella_RigaSottoNera(nRiga, c)
        Next
        aggiungiRiga()
    End Sub

    ''' <summary>
    ''' MJ uses coefficient 1 and kWh uses 1/3.6, since 1 kWh = 3.6 MJ. Multiplying an MJ value by
    ''' coeff_Um gives kWh, so 36 MJ × 0.27778 = 10 kWh.
    ''' </summary>
    Public Sub Setta_Um(_Um_ As E_UM)
        On Error Resume Next
        Um = _Um_
        Select Case Um
            Case E_UM.MJ
                Testo_Um = "MJ"
                coeff_Um = 1
            Case E_UM.kWh
                Testo_Um = "kWh"
                coeff_Um = 0.2777777777777778
        End Select
    End Sub

    ''' <summary>
    ''' Advances the progress bar by one step when one was supplied. Without one, nothing happens.
    ''' </summary>
    Protected Sub AvanzaProgress()
        On Error Resume Next
        If Not (Me.ProgressBar Is Nothing) Then Me.ProgressBar.Value += 1
    End Sub
    ''' <summary>
    ''' Writes the grid in the Syncfusion binary format to the target given in xml.
    ''' </summary>
    Public Sub SaveBinary(xml As String)
        On Error Resume Next
        Me.Grid.SaveBinary(xml)

    End Sub
    ''' <summary>
    ''' Replaces the whole grid model with one read back in binary form, so the styles and contents
    ''' set before are replaced by the loaded ones. The swap is wrapped in Begin/EndUpdate and then
    ''' followed by a repaint.
    ''' </summary>
    Public Sub LoadBinary(xml As String)
        On Error Resume Next
        Me.Grid.BeginUpdate()
        Me.Grid.Model = Syncfusion.Windows.Forms.Grid.GridModel.LoadBinary(xml)
        Me.Grid.EndUpdate()
        Me.Grid.Refresh()
    End Sub
End Class
