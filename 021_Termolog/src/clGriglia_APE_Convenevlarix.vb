' Builds a read-only grid of energy-performance figures for each building unit and for the whole
' building. The figures come from certification outputs stored as XML in the temporary folder.
' CreazioneTabelle drives the work: CaricaDati loads the outputs into OutCertEdificio and
' OutCertUI, then the table builders draw rows by calling aggiungiRiga and writing at nRiga.
' Setting GUID_Scenario switches loading to scenario files, and ProgettoEsterno makes loading come
' from the files on disk instead of the building's units. Every row builder reads the same
' E_COLONNA layout, which matches nColonne = 20.
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Grid

Public Class clGriglia_APE_Convenevlarix
    Inherits clGriglia_Base

    Public Sub New(_Grid As GridControl, Optional progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing)
        ' The base constructor runs first, so the column count is set afterwards, before any
        ' layout or table method uses it.
        MyBase.New(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, _Grid, progress, False, String.Empty, False, False, True, False, "", False)

        nColonne = 20

    End Sub

    ''' <summary>
    ''' An empty value means the base situation; any other value selects the scenario files whose
    ''' names contain this GUID.
    ''' </summary>
    Public Property GUID_Scenario As String = String.Empty
    ''' <summary>
    ''' Only read when GUID_Scenario is set: True takes unit outputs from files matched by pattern
    ''' instead of from the building's units.
    ''' </summary>
    Public Property ProgettoEsterno As Boolean = False

#Region "Certificazione"

    ''' <summary>
    ''' Whole-building output, replaced on every CaricaDati call; it is always drawn as the last,
    ''' bold row of the EP table.
    ''' </summary>
    Public ReadOnly Property OutCertEdificio As clCertificazione_OUTPUT

    ''' <summary>
    ''' Per-unit outputs in display order; CaricaDati clears and refills this list each time.
    ''' </summary>
    Public ReadOnly Property OutCertUI As New List(Of clCertificazione_OUTPUT)

    ''' <summary>
    ''' True only when the whole-building XML loaded in the last CaricaDati call; CreazioneTabelle
    ''' draws nothing when it is False.
    ''' </summary>
    Public ReadOnly Property Calcolato As Boolean

    ''' <summary>
    ''' Only resets the flag; the next CreazioneTabelle reloads everything anyway, because
    ''' CaricaDati starts from False.
    ''' </summary>
    Public Sub invalidaCalcolo()

        _Calcolato = False

    End Sub

#End Region

    ''' <summary>
    ''' On Error Resume Next lets each width or hide statement fail on its own without stopping the
    ''' others.
    ''' </summary>
    Public Overrides Sub LarghezzaColonne()

        On Error Resume Next

        Dim i As Integer

        For i = 1 To nColonne
            Select Case i

                Case 1
                    _Grid.ColWidths(i) = 8

                ' Columns 3 and 17 are narrow spacers between the name, area and global-index
                ' groups (see E_COLONNA).
                Case 3, 17
                    _Grid.ColWidths(i) = 10

                Case 2
                    _Grid.ColWidths(i) = 250

                Case 20
                    _Grid.ColWidths(i) = 50

                Case Else
                    _Grid.ColWidths(i) = 60

            End Select
        Next

        ' Each service owns a pair of columns (value and reference). The pair is hidden only when
        ' the service was absent before the works and the building is declared without that plant.
        ' For example, RISC_Presente = False and EdificioNonDotatoDiImpianto_RISC_2013 = True
        ' hides columns 5 and 6, while either condition alone keeps them visible.
        _Grid.HideCols(5) = Not progettoCorrente.AnteOperam.RISC_Presente AndAlso progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013
        _Grid.HideCols(6) = Not progettoCorrente.AnteOperam.RISC_Presente AndAlso progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013
        _Grid.HideCols(7) = Not progettoCorrente.AnteOperam.ACS_Presente AndAlso progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013
        _Grid.HideCols(8) = Not progettoCorrente.AnteOperam.ACS_Presente AndAlso progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013
        _Grid.HideCols(9) = Not progettoCorrente.AnteOperam.RAFF_Presente AndAlso progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013
        _Grid.HideCols(10) = Not progettoCorrente.AnteOperam.RAFF_Presente AndAlso progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013
        _Grid.HideCols(11) = Not progettoCorrente.AnteOperam.VENT_Presente AndAlso progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013
        _Grid.HideCols(12) = Not progettoCorrente.AnteOperam.VENT_Presente AndAlso progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013
        _Grid.HideCols(13) = Not progettoCorrente.AnteOperam.ILL_Presente AndAlso progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013
        _Grid.HideCols(14) = Not progettoCorrente.AnteOperam.ILL_Presente AndAlso progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013
        _Grid.HideCols(15) = Not progettoCorrente.AnteOperam.TRA_Presente AndAlso progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013
        _Grid.HideCols(16) = Not progettoCorrente.AnteOperam.TRA_Presente AndAlso progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013

    End Sub

    Public Overrides Sub CreazioneTabelle()

        On Error Resume Next

        ' Four AvanzaProgress steps follow, so Maximum = 4 lets the bar reach its end.
        If ProgressBar IsNot Nothing Then
            ProgressBar.Value = 0
            ProgressBar.Maximum = 4
        End If

        CaricaDati()

        AvanzaProgress()

        ' The method leaves before BeginUpdate, so an unloaded building never leaves the grid
        ' stuck in update mode.
        If Not Calcolato Then Exit Sub

        _Grid.BeginUpdate()

        InitGrid()

        AvanzaProgress()

        TitoloVerde_Commento("Dettagli del calcolo dell'APE Convenevlarix", String.Empty, 2, nColonne, True)

        'Aggiunta riga di spazio

        If Programma.PathRelXCorrente.ToLower.EndsWith(".relx") Then
            ' The services table is built only when the current project path ends in ".relx",
            ' compared case-insensitively; otherwise the EP table starts right after the title.
            CreaTabella_Servizi()
            aggiungiRiga()
        End If

        AvanzaProgress()

        CreaTabella_Ep()

        AvanzaProgress()

        ' EndUpdate comes before AutoSizeHeight, so row heights are measured on the finished
        ' content.
        _Grid.EndUpdate()

        AutoSizeHeight()

    End Sub

#Region "Calcolo KPI"

    ''' <summary>
    ''' State is reset first so that a failed load leaves Calcolato False and no stale outputs from
    ''' an earlier call remain.
    ''' </summary>
    Private Sub CaricaDati()

        On Error Resume Next

        _Calcolato = False
        _OutCertEdificio = Nothing
        OutCertUI.Clear()

        ' Base situation: outputs come from the building and from each unit, identified by their
        ' GUIDs.
        If String.IsNullOrEmpty(GUID_Scenario) Then
            _OutCertEdificio = New clCertificazione_OUTPUT(My.Resources.Intero_edificio, ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, False, False, "", Nothing, False)
            _Calcolato = OutCertEdificio.CaricaDaXML

            OutCertUI.Clear()
            If Calcolato Then
                ' Only units flagged for the SuperBonus intervention are listed.
                For Each Ui As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                    If Not Ui.Dati_Aggiuntivi.InterventoSuperBonus Then Continue For
                    ' An output already attached to the unit with its classification computed is
                    ' reused as is; otherwise it is loaded from XML and classified.
                    If Not Ui.out_Certificazione_2013.Certificazione_Legge90 Is Nothing Then
                        'Ok
                    Else
                        ' The new output is stored on the unit itself, so later calls and other
                        ' code reading the unit see the cached result.
                        Ui.out_Certificazione_2013 = New clCertificazione_OUTPUT(Ui.Nome, ClGlobal.folderTemp, Ui.GUID, False, False, False, False, "", Nothing, False)
                        ' A unit whose XML fails to load is left out of the list, but the building
                        ' row is still shown.
                        If Not Ui.out_Certificazione_2013.CaricaDaXML() Then Continue For
                        Ui.out_Certificazione_2013.Certificazione_Legge90 = New clCertificazione_Immagini_Legge90_NormativaNaevlarix(Ui.out_Certificazione_2013)
                        DirectCast(Ui.out_Certificazione_2013.Certificazione_Legge90, clCertificazione_Immagini_Legge90_NormativaNaevlarix).Certificazione(False, False)
                    End If
                    Ui.out_Certificazione_2013.Nome_Certificazione = Ui.Nome
                    OutCertUI.Add(Ui.out_Certificazione_2013)
                Next
            End If
        Else
            ' Scenario situation: the same building output, but the constructor gets True and the
            ' scenario GUID, so the scenario files are read.
            _OutCertEdificio = New clCertificazione_OUTPUT(My.Resources.Intero_edificio, ClGlobal.folderTemp, ClGlobal.edificio.GUID, False, False, True, False, GUID_Scenario, Nothing, False)
            _Calcolato = OutCertEdificio.CaricaDaXML

            OutCertUI.Clear()
            If Calcolato Then
                If ProgettoEsterno Then
                    ' Finds every scenario output file in the temp folder by its name pattern,
                    ' with no reference to the building's unit list.
                    Dim filesCert As String() = System.IO.Directory.GetFiles(ClGlobal.folderTemp, "Certificazione_OUTPUT_*" & GUID_Scenario & "*.xml")
                    For Each cert As String In filesCert
                        ' The file whose name holds the building GUID is the whole-building output
                        ' already loaded above, so it is skipped to avoid a duplicate row.
                        If cert.Contains(ClGlobal.edificio.GUID) Then Continue For

                        Dim c As New clCertificazione_OUTPUT
                        ' Under On Error Resume Next a failing load does not throw. Clearing Err
                        ' first and checking Err.Number afterwards is how a bad file is detected
                        ' and skipped.
                        Err.Clear()
                        c.CaricaDaXML(cert)
                        If Err.Number <> 0 Then Continue For
                        c.Certificazione_Legge90 = New clCertificazione_Immagini_Legge90_NormativaNaevlarix(c)
                        DirectCast(c.Certificazione_Legge90, clCertificazione_Immagini_Legge90_NormativaNaevlarix).Certificazione(False, False)
                        OutCertUI.Add(c)

                    Next
                Else
                    For Each Ui As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                        If Not Ui.Dati_Aggiuntivi.InterventoSuperBonus Then Continue For
                        ' Scenario outputs are built fresh for each call and are not cached on the
                        ' unit, unlike the base branch.
                        Dim c As New clCertificazione_OUTPUT(Ui.Nome, ClGlobal.folderTemp, Ui.GUID, False, False, True, False, GUID_Scenario, Nothing, False)
                        If Not c.CaricaDaXML() Then Continue For
                        c.Certificazione_Legge90 = New clCertificazione_Immagini_Legge90_NormativaNaevlarix(c)
                        DirectCast(c.Certificazione_Legge90, clCertificazione_Immagini_Legge90_NormativaNaevlarix).Certificazione(False, False)
                        c.Nome_Certificazione = Ui.Nome
                        OutCertUI.Add(c)
                    Next
                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Draws a header row and two data rows. The first marks with "X" the services present before
    ''' the works; the second gives each service's type.
    ''' </summary>
    Private Sub CreaTabella_Servizi()

        On Error Resume Next

        Tabella_Intestazione_Servizi()

        ' IIf returns Object, hence the CType back to String.
        Dim riscaldamento = CType(IIf(progettoCorrente.AnteOperam.RISC_Presente, "X", String.Empty), String)
        Dim acs = CType(IIf(progettoCorrente.AnteOperam.ACS_Presente, "X", String.Empty), String)
        Dim raffrescamento = CType(IIf(progettoCorrente.AnteOperam.RAFF_Presente, "X", String.Empty), String)
        Dim ventilazione = CType(IIf(progettoCorrente.AnteOperam.VENT_Presente, "X", String.Empty), String)
        Dim illuminazione = CType(IIf(progettoCorrente.AnteOperam.ILL_Presente, "X", String.Empty), String)
        Dim trasporto = CType(IIf(progettoCorrente.AnteOperam.TRA_Presente, "X", String.Empty), String)

        CreazioneRiga_Servizi("Servizi attivi nella situazione ANTE Intervento",
                              riscaldamento, acs, raffrescamento,
                              ventilazione, illuminazione, trasporto)

        riscaldamento = GetTipoServizio(clDati.E_SINGOLO_SERVIZIO.H)
        acs = GetTipoServizio(clDati.E_SINGOLO_SERVIZIO.W)
        raffrescamento = GetTipoServizio(clDati.E_SINGOLO_SERVIZIO.C)
        ventilazione = GetTipoServizio(clDati.E_SINGOLO_SERVIZIO.V)
        illuminazione = GetTipoServizio(clDati.E_SINGOLO_SERVIZIO.L)
        trasporto = GetTipoServizio(clDati.E_SINGOLO_SERVIZIO.T)

        CreazioneRiga_Servizi("Tipologia di servizio",
                              riscaldamento, acs, raffrescamento,
                              ventilazione, illuminazione, trasporto)

        Tabella_Chiusura_Servizi()

    End Sub

    ''' <summary>
    ''' Gives "Assente" unless the service is declared present (the building is not flagged as
    ''' lacking that plant). Services whose enum value is above 2 then give "Presente", the others
    ''' "Centralizzato" or "Autonomo" from the building's centralised flag. Only H, W and C read
    ''' that flag; for any other service it stays False.
    ''' </summary>
    Private Function GetTipoServizio(ByVal s As clDati.E_SINGOLO_SERVIZIO) As String

        Dim dichiarato As Boolean = False
        Dim centralizzato As Boolean = False

        Select Case s
            Case clDati.E_SINGOLO_SERVIZIO.H
                dichiarato = Not progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013
                centralizzato = Edificio.CENTRALIZZATO_Riscaldamento
            Case clDati.E_SINGOLO_SERVIZIO.W
                dichiarato = Not progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013
                centralizzato = Edificio.CENTRALIZZATO_ACS
            Case clDati.E_SINGOLO_SERVIZIO.C
                dichiarato = Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013
                centralizzato = Edificio.CENTRALIZZATO_Raffrescamento
            Case clDati.E_SINGOLO_SERVIZIO.V
                dichiarato = Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013
            Case clDati.E_SINGOLO_SERVIZIO.L
                dichiarato = Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013
            Case clDati.E_SINGOLO_SERVIZIO.T
                dichiarato = Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013
        End Select

        Dim testo As String = "Assente"

        If dichiarato Then
            ' The comparison uses the numeric value of E_SINGOLO_SERVIZIO, so it depends on the
            ' enum's ordering.
            If s > 2 Then
                testo = "Presente"
            Else
                If centralizzato Then
                    testo = My.Resources.Centralizzato
                Else
                    testo = Archivi.My.Resources.Autonomo
                End If
            End If
        End If

        Return testo

    End Function

    ''' <summary>
    ''' The service names sit in merged pairs of columns 5–16, aligned with the EP table's
    ''' value/reference pairs below.
    ''' </summary>
    Private Sub Tabella_Intestazione_Servizi()

        On Error Resume Next

        Dim i As Integer

        aggiungiRiga()
        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center

        CoveredRanges(nRiga, 5, nRiga, 6)
        Grid(nRiga, 5).Text = My.Resources.Riscaldamento
        CoveredRanges(nRiga, 7, nRiga, 8)
        Grid(nRiga, 7).Text = My.Resources.ACS
        CoveredRanges(nRiga, 9, nRiga, 10)
        Grid(nRiga, 9).Text = My.Resources.Raffrescamento
        CoveredRanges(nRiga, 11, nRiga, 12)
        Grid(nRiga, 11).Text = My.Resources.ventilazione0
        CoveredRanges(nRiga, 13, nRiga, 14)
        Grid(nRiga, 13).Text = My.Resources.Illuminazione
        CoveredRanges(nRiga, 15, nRiga, 16)
        Grid(nRiga, 15).Text = My.Resources.Trasporto0

        ' The loop stops at 15, the first cell of the last merged pair, so the pair 15–16 is drawn
        ' from its anchor cell.
        For i = E_COLONNA.Spazio_inizio To 15

            ' The label column gets only a bottom border and skips the boxed, grey header styling.
            If i = E_COLONNA.Cosa Then
                Grid_Cella_RigaSottoNera(nRiga, i)
                Continue For
            End If

            If i = E_COLONNA.EPH Then
                Grid_Cella_RigaSinistraNera(nRiga, i)
            End If

            Select Case i
                ' Columns 1, 3 and 4 stay unstyled, because this table has no area column.
                Case E_COLONNA.Spazio_inizio, E_COLONNA.Spazio_1, E_COLONNA.Sup

                Case Else
                    Grid_Cella_RigaSopraNera(nRiga, i)
                    Grid_Cella_RigaSottoNera(nRiga, i)
                    Grid_Cella_RigaDestraNera(nRiga, i)
                    Grid_Cella_RiempimentoGrigioChiaro(nRiga, i)

            End Select

        Next

    End Sub

    ''' <summary>
    ''' Closes the services table with a black bottom border on every column but the unstyled 1, 3
    ''' and 4.
    ''' </summary>
    Private Sub Tabella_Chiusura_Servizi()

        On Error Resume Next

        Dim i As Integer

        For i = 1 To 15

            Select Case i
                Case 1, 3, 4

                Case Else
                    Grid_Cella_RigaSottoNera(nRiga, i)

            End Select

        Next

    End Sub

    ''' <summary>
    ''' Parameters follow the header order: heating, hot water, cooling, ventilation, lighting,
    ''' transport.
    ''' </summary>
    Private Sub CreazioneRiga_Servizi(ByVal testo As String,
                                   ByVal h As String, ByVal w As String, ByVal c As String,
                                   ByVal v As String, ByVal i As String, ByVal t As String)

        On Error Resume Next

        aggiungiRiga()
        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center

        Grid(nRiga, 2).Text = testo
        Grid(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left
        CoveredRanges(nRiga, 5, nRiga, 6)
        Grid(nRiga, 5).Text = h
        CoveredRanges(nRiga, 7, nRiga, 8)
        Grid(nRiga, 7).Text = w
        CoveredRanges(nRiga, 9, nRiga, 10)
        Grid(nRiga, 9).Text = c
        CoveredRanges(nRiga, 11, nRiga, 12)
        Grid(nRiga, 11).Text = v
        CoveredRanges(nRiga, 13, nRiga, 14)
        Grid(nRiga, 13).Text = i
        CoveredRanges(nRiga, 15, nRiga, 16)
        Grid(nRiga, 15).Text = t

        ' Black left borders on columns 2 and 5 frame the label and the first service cell. The
        ' other cells get a grey bottom and black right border, so the rows read as one block.
        For col = 1 To 15
            Select Case col
                Case 2, 5 'Cella testo
                    Grid_Cella_RigaSinistraNera(nRiga, col)
            End Select

            Select Case col
                Case 1, 3, 4

                Case Else
                    Grid_Cella_RigaSottoGrigia(nRiga, col)
                    Grid_Cella_RigaDestraNera(nRiga, col)
            End Select
        Next

    End Sub

    ''' <summary>
    ''' The unit rows alternate fill, and the first one is unshaded. The building row uses the shade
    ''' left after the last toggle: with 3 units it is shaded, with 0 units it is not.
    ''' </summary>
    Private Sub CreaTabella_Ep()

        On Error Resume Next

        Tabella_Intestazione()

        riga_grigia = False
        For Each r As clCertificazione_OUTPUT In OutCertUI
            CreazioneRiga_UI(r)
            riga_grigia = Not riga_grigia
        Next

        CreazioneRiga_UI(OutCertEdificio)
        ' nRiga still points at the row CreazioneRiga_UI just added, so only the building row
        ' turns bold.
        _Grid.RowStyles(nRiga).Font.Bold = True

        Tabella_Chiusura()

    End Sub

    Private Sub Tabella_Intestazione()

        On Error Resume Next

        ' Header labels follow the E_COLONNA positions. Column 17 stays empty as the spacer before
        ' the global index.
        aggiungiRiga()
        _Grid.RowStyles(nRiga).HorizontalAlignment = GridHorizontalAlignment.Center
        Grid(nRiga, 2).Text = My.Resources.Unità_immobiliare
        Grid(nRiga, 4).Text = "S utile"
        Grid(nRiga, 5).Text = "EPH,nren"
        Grid(nRiga, 6).Text = "EPH,rif"
        Grid(nRiga, 7).Text = "EPW,nren"
        Grid(nRiga, 8).Text = "EPW,rif"
        Grid(nRiga, 9).Text = "EPC,nren"
        Grid(nRiga, 10).Text = "EPC,rif"
        Grid(nRiga, 11).Text = "EPV,nren"
        Grid(nRiga, 12).Text = "EPV,rif"
        Grid(nRiga, 13).Text = "EPL,nren"
        Grid(nRiga, 14).Text = "EPL,rif"
        Grid(nRiga, 15).Text = "EPT,nren"
        Grid(nRiga, 16).Text = "EPT,rif"
        Grid(nRiga, 18).Text = "EPgl,nren"
        Grid(nRiga, 19).Text = "EPgl,rif"
        Grid(nRiga, 20).Text = My.Resources.Classe

        For i = E_COLONNA.Spazio_inizio To nColonne

            ' Black left borders split the grid into blocks: name, area with service pairs, and
            ' global index with class.
            If i = E_COLONNA.Cosa OrElse i = E_COLONNA.Sup OrElse i = E_COLONNA.EPGL Then
                Grid_Cella_RigaSinistraNera(nRiga, i)
            End If

            Select Case i
                Case E_COLONNA.Spazio_inizio, E_COLONNA.Spazio_1, E_COLONNA.Spazio_2

                Case Else
                    Grid_Cella_RigaSopraNera(nRiga, i)
                    Grid_Cella_RigaSottoNera(nRiga, i)
                    Grid_Cella_RigaDestraNera(nRiga, i)
                    Grid_Cella_RiempimentoGrigioChiaro(nRiga, i)
            End Select

        Next

    End Sub

    ''' <summary>
    ''' Closes the EP table on its last row, which is the building row, leaving the spacer columns
    ''' 1, 3 and 17 without a border.
    ''' </summary>
    Private Sub Tabella_Chiusura()

        On Error Resume Next

        For i = 1 To nColonne
            Select Case i
                Case 1, 3, 17

                Case Else
                    Grid_Cella_RigaSottoNera(nRiga, i)
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Writes one output as a row. Each value is rounded to 2 decimals and then formatted with
    ''' "N2", so group separators follow the current culture. For example, 1234.567 becomes 1,234.57
    ''' under an English culture.
    ''' </summary>
    Private Sub CreazioneRiga_UI(ByVal r As clCertificazione_OUTPUT)

        On Error Resume Next

        aggiungiRiga()
        Grid(nRiga, 2).Text = r.Nome_Certificazione
        ' The tooltip repeats the name, so a long unit name cut off in the 250-pixel column can
        ' still be read.
        Grid(nRiga, 2).CellTipText = Grid(nRiga, 2).Text
        Grid(nRiga, 2).HorizontalAlignment = GridHorizontalAlignment.Left

        Grid(nRiga, 4).Text = Math.Round(r.SNetta_H, 2).ToString("N2")
        Grid(nRiga, 5).Text = Math.Round(r.Ep_H_nren, 2).ToString("N2")
        Grid(nRiga, 6).Text = Math.Round(r.Ep_H_Limite_nren_CER, 2).ToString("N2")
        Grid(nRiga, 7).Text = Math.Round(r.Ep_W_nren, 2).ToString("N2")
        Grid(nRiga, 8).Text = Math.Round(r.Ep_W_Limite_nren_CER, 2).ToString("N2")
        Grid(nRiga, 9).Text = Math.Round(r.Ep_C_nren, 2).ToString("N2")
        Grid(nRiga, 10).Text = Math.Round(r.Ep_C_Limite_nren_CER, 2).ToString("N2")
        Grid(nRiga, 11).Text = Math.Round(r.Ep_V_nren, 2).ToString("N2")
        Grid(nRiga, 12).Text = Math.Round(r.Ep_V_Limite_nren_CER, 2).ToString("N2")
        Grid(nRiga, 13).Text = Math.Round(r.Ep_L_nren, 2).ToString("N2")
        Grid(nRiga, 14).Text = Math.Round(r.Ep_L_Limite_nren_CER, 2).ToString("N2")
        ' The transport values are converted with CDbl before Math.Round, unlike the other fields.
        Grid(nRiga, 15).Text = Math.Round(CDbl(r.Ep_T_nren), 2).ToString("N2")
        Grid(nRiga, 16).Text = Math.Round(CDbl(r.Ep_T_limite_nren_CER), 2).ToString("N2")
        Grid(nRiga, 18).Text = Math.Round(r.Ep_gl_nren, 2).ToString("N2")
        Grid(nRiga, 19).Text = Math.Round(r.Ep_gl_Limite_nren_CER, 2).ToString("N2")
        ' The class cell shows the enum's description text, taken from the classification attached
        ' in CaricaDati.
        Grid(nRiga, 20).Text = clCertificazione_Immagini_Legge90.E_CLASSE_GetDescriptionFromEnum(r.Certificazione_Legge90.Classe)
        Grid(nRiga, 20).HorizontalAlignment = GridHorizontalAlignment.Center

        Dim i As Integer

        For i = 1 To nColonne
            Select Case i
                Case 2, 4, 18
                    Grid_Cella_RigaSinistraNera(nRiga, i)
            End Select

            Select Case i
                Case 1, 3, 17

                Case Else
                    Grid_Cella_RigaSottoGrigia(nRiga, i)
                    Grid_Cella_RigaDestraNera(nRiga, i)

                    ' riga_grigia is set by CreaTabella_Ep before each call, so this method shades
                    ' only what its caller decides.
                    If riga_grigia Then Grid_Cella_RiempimentoGrigioChiaro(nRiga, i)
            End Select
        Next

    End Sub

#End Region

    ''' <summary>
    ''' Grid column indices for both tables, matching nColonne = 20: spacers at 1, 3 and 17, a
    ''' value/reference pair per service from 5 to 16, then the global index and the class.
    ''' </summary>
    Private Enum E_COLONNA As Integer
        Spazio_inizio = 1
        Cosa = 2
        Spazio_1 = 3
        Sup = 4
        EPH = 5
        EPH_rif = 6
        EPW = 7
        EPW_rif = 8
        EPC = 9
        EPC_rif = 10
        EPV = 11
        EPV_rif = 12
        EPL = 13
        EPL_rif = 14
        EPT = 15
        EPT_rif = 16
        Spazio_2 = 17
        EPGL = 18
        EPGL_rif = 19
        Classe = 20
    End Enum

End Class
