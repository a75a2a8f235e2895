' Lets the user choose, for each heated zone of a selected building unit, whether the zone's plant
' systems for one service (heating H or cooling C) run in parallel or by priority, and in what
' order. Picking a unit fills the zone combo from the project's zones, and picking a zone calls
' Mostra, which reads that zone from the database and lays its systems out in the grid. Edits set
' pModificato, and Registra writes them to the zone that was on screen before the selection moves
' on; if saving fails, RitornaIndietro restores the old selection. Setting a combo's Tag to "A"
' mutes its selection handler while code changes the selection itself.
Imports Syncfusion.Windows.Forms.Tools
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Public Class frmSI_Opzioni
    ''' <summary>
    ''' Zone ids in the same order as the cmbZona items, so an item index maps straight to the id
    ''' that readFromDB needs.
    ''' </summary>
    Private pElencoIDZone As New List(Of Integer)
    ''' <summary>
    ''' Set by any grid click, or by a mode change made outside loading; when true, leaving the
    ''' current unit, zone or dialog calls Registra first.
    ''' </summary>
    Private pModificato As Boolean = False
    ''' <summary>
    ''' True while the constructor or Mostra fill the controls, so their programmatic mode changes
    ''' do not count as edits and Registra skips saving.
    ''' </summary>
    Private pStoCaricando As Boolean = True
    ''' <summary>
    ''' Index of the last unit whose zones were listed; RitornaIndietro returns the combo to it.
    ''' </summary>
    Private pOldIdUI As Integer
    ''' <summary>
    ''' Index of the zone now shown in the grid, which is the zone Registra saves; it stays -1 until
    ''' a zone has been shown.
    ''' </summary>
    Private pOldIdZona As Integer = -1
    Private pEdificio As Edificio.Edificio
    Private pProgettoCorrente As clProgetto
    ''' <summary>
    ''' Selects the heating or cooling flag and branches for H and C; W has no case anywhere, so
    ''' nothing is shown or changed for it.
    ''' </summary>
    Private pSingoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO
    Private pFolderTemp As String = ""

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Pending edits are saved before closing; if saving fails the combos are put back, and the
        ' dialog still closes with OK.
        If pModificato Then
            If Not Registra() Then
                RitornaIndietro()
            End If
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        On Error Resume Next
        Dim gui_ui As String

        ' Tag "A" marks a selection change made by RitornaIndietro, which must neither save nor
        ' reload.
        If cmbUI.Tag = "A" Then Exit Sub
        ' Saving comes before the zone list is rebuilt, because Registra reads pOldIdZona and
        ' pElencoIDZone, which still describe the zone on screen.
        If pModificato Then
            If Not Registra() Then
                RitornaIndietro()
                Exit Sub
            End If
        End If
        gui_ui = pEdificio.UnitàImmobiliari(cmbUI.SelectedIndex).GUID
        cmbZona.Items.Clear()
        pElencoIDZone.Clear()
        Dim zona As Archivi.Edificio.clZonaRiscaldata_11300
        ' Project zones run 1-based up to gb_numZone, and only those whose GUIDUI_ZR equals the
        ' unit GUID are listed. Each is read in full just to label it with its mode, and any
        ' service other than C uses the heating flag.
        For i As Integer = 1 To pProgettoCorrente.IstanzaProprieta.gb_numZone
            With pProgettoCorrente.IstanzaProprieta.gb_Zone(i)
                If .GUIDUI_ZR <> gui_ui Then Continue For
                zona = New Archivi.Edificio.clZonaRiscaldata_11300(pProgettoCorrente, pFolderTemp)
                zona.readFromDB(Nothing, .id, False, False)
                If (pSingoloServizio = clDati.E_SINGOLO_SERVIZIO.C AndAlso zona.boolSI_C_ConPriorita) OrElse (pSingoloServizio <> clDati.E_SINGOLO_SERVIZIO.C AndAlso zona.boolSI_H_ConPriorita) Then
                    cmbZona.Items.Add(String.Format("[{0}] {1}", "PRIORITÀ", zona.Descrizione))
                Else
                    cmbZona.Items.Add(String.Format("[{0}] {1}", "PARALLELO", zona.Descrizione))
                End If
                pElencoIDZone.Add(.id)
            End With
        Next
        ' Clearing the items left SelectedIndex at -1, so selecting 0 fires
        ' cmbZona_SelectedIndexChanged, which shows the first zone.
        If cmbZona.Items.Count > 0 Then
            cmbZona.SelectedIndex = 0
        End If
        ' Updated last, after the zone handler has run, so it still holds the previous unit
        ' whenever an earlier save fails.
        pOldIdUI = cmbUI.SelectedIndex
    End Sub

    Private Sub cmbZona_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbZona.SelectedIndexChanged
        On Error Resume Next
        If cmbZona.Tag = "A" Then Exit Sub
        If pModificato Then
            If Not Registra() Then
                RitornaIndietro()
                Exit Sub
            End If
        End If
        ' pOldIdZona changes only after Registra has saved the zone that was on screen.
        pOldIdZona = cmbZona.SelectedIndex
        Mostra()
    End Sub

    Private Sub cmbFunzionamento_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFunzionamento.SelectedIndexChanged
        On Error Resume Next
        ' Index 1 is priority mode, and only there can rows be moved, because only then does
        ' Registra save each row's rank Tag.
        If Not pStoCaricando Then pModificato = True
        btnPrima.Enabled = cmbFunzionamento.SelectedIndex = 1
        btnDopo.Enabled = cmbFunzionamento.SelectedIndex = 1
    End Sub

    Private Sub GridControl1_CellClick(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles GridControl1.CellClick
        ' Any click counts as an edit, even one that changes nothing. btnPrima and btnDopo do not
        ' set pModificato themselves, so this click is what marks a row move as unsaved.
        pModificato = True
    End Sub

    Private Sub btnDopo_Click(sender As Object, e As EventArgs) Handles btnDopo.Click
        SI_DownRiga()
    End Sub

    Private Sub btnPrima_Click(sender As Object, e As EventArgs) Handles btnPrima.Click
        SI_UpRiga()
    End Sub

    ''' <summary>
    ''' Keeps the building, project, service and temp folder for every later zone read and write;
    ''' the folder also locates the current relation database.
    ''' </summary>
    Sub New(_Edificio As Edificio.Edificio, _progettoCorrente As clProgetto, _singoloServizio As TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO, _folderTemp As String)
        InitializeComponent()
        pEdificio = _Edificio
        pProgettoCorrente = _progettoCorrente
        pSingoloServizio = _singoloServizio
        pFolderTemp = _folderTemp

        ' Keeps the SelectedIndex = 0 below from marking the form as modified.
        pStoCaricando = True
        ToolStrip1.Renderer = New TERMOLOG.Strumenti.MyRendererToolbarPiatta
        tipOpzioniSI.SetMsgTip(Programma.File_Tooltip, "000071_ClimaInv_Opzioni", Programma.Folder_ImmaginiHelp)

        ' Item order matters: index 0 is parallel and index 1 is priority, matching the flag tests
        ' in Mostra and Registra.
        cmbFunzionamento.Items.Add(My.Resources.Parallelo)
        cmbFunzionamento.Items.Add(My.Resources.Priorità0)
        cmbFunzionamento.SelectedIndex = 0

        btnPrima.ToolTipText = My.Resources.Sposta_in_su_il_sistema_impian
        btnDopo.ToolTipText = My.Resources.Sposta_in_su_il_sistema_impian
        btnPrima.Image = My.Resources.Resources.prima_16
        btnDopo.Image = My.Resources.Resources.dopo_16

        cmbUI.BeginUpdate()
        For i As Integer = 0 To pEdificio.UnitàImmobiliari.Count - 1
            cmbUI.Items.Add(pEdificio.UnitàImmobiliari(i).Nome)
        Next
        cmbUI.EndUpdate()
        ' Runs the whole load chain: units, then zones, then the grid. With no units nothing is
        ' selected.
        If cmbUI.Items.Count > 0 Then cmbUI.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Moves the current system one row up. Row 0 is the header and is ignored, and row 1 has
    ''' nothing above it, so it only plays a warning sound.
    ''' </summary>
    Private Sub SI_UpRiga()
        On Error Resume Next
        Dim idRIga As Integer
        Dim temp As Integer

        If GridControl1.CurrentCell Is Nothing Then Exit Sub
        idRIga = GridControl1.CurrentCell.RowIndex
        If idRIga <= 0 Then Exit Sub
        If idRIga > 1 Then
            GridControl1.Rows.MoveRange(idRIga, idRIga - 1)
            ' After the move, the column-2 rank Tags of the two rows are swapped back, so each
            ' position keeps its rank and the moved system takes the higher one. Example: A on row
            ' 1 with rank 1 and B on row 2 with rank 2; moving B up leaves B on row 1 with rank 1
            ' and A on row 2 with rank 2.
            temp = GridControl1.Item(idRIga, 2).Tag
            GridControl1.Item(idRIga, 2).Tag = GridControl1.Item(idRIga - 1, 2).Tag
            GridControl1.Item(idRIga - 1, 2).Tag = temp
        Else
            My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors SI_UpRiga downwards. A blank code in the next row marks the end of the filled rows,
    ''' since systems that Mostra could not find leave rows empty, so the last filled row does not
    ''' move.
    ''' </summary>
    Private Sub SI_DownRiga()
        On Error Resume Next
        Dim idRIga As Integer, temp As Integer
        If GridControl1.CurrentCell Is Nothing Then Exit Sub
        idRIga = GridControl1.CurrentCell.RowIndex
        If idRIga <= 0 Then Exit Sub
        If GridControl1.Item(idRIga + 1, 1).Text.Trim = "" Then Exit Sub
        GridControl1.Rows.MoveRange(idRIga, idRIga + 1)
        temp = GridControl1.Item(idRIga, 2).Tag
        GridControl1.Item(idRIga, 2).Tag = GridControl1.Item(idRIga + 1, 2).Tag
        GridControl1.Item(idRIga + 1, 2).Tag = temp
    End Sub

    ''' <summary>
    ''' Rebuilds an empty three-column grid: code, name and type headers, a bold gray header row and
    ''' column, and read-only Static cells.
    ''' </summary>
    Private Sub initGrid()
        On Error Resume Next

        initGriglia(GridControl1, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        PulisciGriglia(GridControl1)
        GridControl1.ColCount = 3

        GridControl1(0, 1).Text = "Codice"
        GridControl1(0, 2).Text = "Nome"
        GridControl1(0, 3).Text = "Tipo"

        GridControl1.Refresh()

        GridControl1.ColWidths(0) = 40
        GridControl1.ColWidths(1) = 50
        GridControl1.ColWidths(3) = 150
        ' Column 2 takes whatever width the others leave, so the name fills the grid. Example: a
        ' 500-pixel grid gives it 500 - (50 + 150 + 40) - 1 = 259.
        GridControl1.ColWidths(2) = GridControl1.GridBounds.Width - (GridControl1.ColWidths(1) + GridControl1.ColWidths(3) + GridControl1.ColWidths(0)) - 1

        GridControl1.RowStyles(0).Font.Bold = True
        GridControl1.RowStyles(0).TextColor = Color.Gray
        GridControl1.ColStyles(0).Font.Bold = True
        GridControl1.ColStyles(0).TextColor = Color.Gray

        ' Rows are dropped here, and Mostra sets RowCount afterwards.
        GridControl1.RowCount = 0

        GridControl1.Model.ColStyles(0).CellType = "Static"
        GridControl1.Model.ColStyles(1).CellType = "Static"
        GridControl1.Model.ColStyles(2).CellType = "Static"
        GridControl1.Model.ColStyles(3).CellType = "Static"
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        ' Comprende se le ramificazioni avevano priorità oppure no. Associa nl'hashTable il numero
        ' impianto al numero priorità (XX1 è la 1 impostazione, XX3 la 3a, etc etc) così lo abbiamo
        ' sia qui che quando andiamo a mostrare le ramificazioni.
        Dim Rami_H As TERMOLOG.Archivi.cl_Ramificazione_H
        Dim Rami_C As TERMOLOG.Archivi.cl_Ramificazione_C
        Dim sistImp As Archivi.cl_SistemaImpiantistico
        Dim Npriorita As Integer
        Dim zona As Archivi.Edificio.clZonaRiscaldata_11300
        ' th maps each system GUID to the stored priority of its first branch in the zone; later
        ' branches of the same system are skipped, so each system gets exactly one row.
        Dim th As New Dictionary(Of String, Integer)
        Dim b As Boolean
        Dim bAttiva As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        If cmbZona.SelectedIndex = -1 Then Exit Sub

        ' Stays true until the end so that setting the mode combo below is not taken as a user
        ' edit.
        pStoCaricando = True
        zona = New Archivi.Edificio.clZonaRiscaldata_11300(pProgettoCorrente, pFolderTemp)
        zona.readFromDB(Nothing, pElencoIDZone(cmbZona.SelectedIndex), False, False)

        Select Case pSingoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                ' Syncs the mode combo with the zone's stored flag for this service; b keeps that
                ' flag for the row layout below.
                cmbFunzionamento.SelectedIndex = IIf(zona.boolSI_H_ConPriorita, 1, 0)
                b = zona.boolSI_H_ConPriorita
            Case clDati.E_SINGOLO_SERVIZIO.W
            Case clDati.E_SINGOLO_SERVIZIO.C
                cmbFunzionamento.SelectedIndex = IIf(zona.boolSI_C_ConPriorita, 1, 0)
                b = zona.boolSI_C_ConPriorita
        End Select

        Select Case pSingoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                For j = 0 To zona.Ramificazioni_H.Count - 1
                    If th.ContainsKey(zona.Ramificazioni_H(j).GUID_SI) Then Continue For
                    th.Add(zona.Ramificazioni_H(j).GUID_SI, zona.Ramificazioni_H(j).NPriorita_SI_utilizzato)
                Next
            Case clDati.E_SINGOLO_SERVIZIO.W

            Case clDati.E_SINGOLO_SERVIZIO.C
                For j = 0 To zona.Ramificazioni_C.Count - 1
                    If th.ContainsKey(zona.Ramificazioni_C(j).GUID_SI) Then Continue For
                    th.Add(zona.Ramificazioni_C(j).GUID_SI, zona.Ramificazioni_C(j).NPriorita_SI_utilizzato)
                Next
        End Select

        ' Creo tutte le ramificazioni+impianti che existo nella zona indicata

        GridControl1.BeginUpdate()

        initGrid()
        ' One row per distinct system; a system that Find does not return leaves its row empty.
        GridControl1.RowCount = th.Count
        Npriorita = 1

        Rami_H = New TERMOLOG.Archivi.cl_Ramificazione_H
        Rami_C = New TERMOLOG.Archivi.cl_Ramificazione_C

        For Each t In th
            sistImp = Nothing

            Select Case pSingoloServizio
                Case clDati.E_SINGOLO_SERVIZIO.H
                    sistImp = pEdificio.SistemiImpiantistici_H.Find(t.Key)
                Case clDati.E_SINGOLO_SERVIZIO.W

                Case clDati.E_SINGOLO_SERVIZIO.C
                    sistImp = pEdificio.SistemiImpiantistici_C.Find(t.Key)
            End Select

            If sistImp Is Nothing Then Continue For

            ' Priority mode puts each system on the row equal to its stored priority. Example:
            ' three systems with priorities 2, 2, 1 land on rows 2, 3 and 1, because the second
            ' finds row 2 taken and moves to the first empty row after it.
            If b Then
                ' Se voglio tornare con le ramificazioni con le priorità .....
                Npriorita = t.Value
                If Npriorita = 0 OrElse GridControl1.Item(Npriorita, 2).Text <> "" Then
                    ' ... vedo se l'ultima riga è giò occupata piazzo l'impianto nella 1 vuota che trovo
                    For r = (Npriorita + 1) To GridControl1.RowCount
                        If GridControl1.Item(r, 2).Text = "" Then Npriorita = r : Exit For
                    Next
                End If
            Else
            End If
            ' A system counts as active when any of its branches in the zone has boolAttiva_2013;
            ' inactive ones get a suffix, gray text and Tag 0 in column 3.
            bAttiva = False
            If pSingoloServizio = clDati.E_SINGOLO_SERVIZIO.H Then
                For j = 0 To zona.Ramificazioni_H.Count - 1
                    If zona.Ramificazioni_H(j).GUID_SI = sistImp.GUID AndAlso zona.Ramificazioni_H(j).boolAttiva_2013 Then bAttiva = True : Exit For
                Next
            Else
                For j = 0 To zona.Ramificazioni_C.Count - 1
                    If zona.Ramificazioni_C(j).GUID_SI = sistImp.GUID AndAlso zona.Ramificazioni_C(j).boolAttiva_2013 Then bAttiva = True : Exit For
                Next
            End If

            ' Column 1's Tag holds the system GUID that Registra matches against each branch's
            ' GUID_SI.
            GridControl1.Item(Npriorita, 1).Tag = sistImp.GUID
            GridControl1.Item(Npriorita, 1).Text = sistImp.Codice
            GridControl1.Item(Npriorita, 2).Text = sistImp.Nome & IIf(bAttiva, "", " (non attiva)")
            If Not bAttiva Then
                GridControl1.Item(Npriorita, 3).Tag = 0
                GridControl1.RowStyles(Npriorita).TextColor = Color.Gray
            Else
                GridControl1.Item(Npriorita, 3).Tag = 1
                GridControl1.RowStyles(Npriorita).TextColor = Color.Black
            End If

            GridControl1.Item(Npriorita, 3).Text = Archivi.cl_SistemaImpiantistico.Tipologia_DaEnum_aString(sistImp.Tipologia)
            ' The icon depends on both the typology and the service: warm icons for H and cold
            ' icons for C.
            Select Case pSingoloServizio
                Case clDati.E_SINGOLO_SERVIZIO.H
                    Select Case sistImp.Tipologia
                        Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : GridControl1.Item(Npriorita, 3).BackgroundImage = My.Resources.Resources.aeraulico_caldo_16
                        Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto : GridControl1.Item(Npriorita, 3).BackgroundImage = My.Resources.Resources.diretto_caldo_16
                        Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico : GridControl1.Item(Npriorita, 3).BackgroundImage = My.Resources.Resources.idronico_caldo_16
                    End Select
                Case clDati.E_SINGOLO_SERVIZIO.W
                Case clDati.E_SINGOLO_SERVIZIO.C
                    Select Case sistImp.Tipologia
                        Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico : GridControl1.Item(Npriorita, 3).BackgroundImage = My.Resources.Resources.aeraulico_freddo_16
                        Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto : GridControl1.Item(Npriorita, 3).BackgroundImage = My.Resources.Resources.diretto_freddo_16
                        Case Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico : GridControl1.Item(Npriorita, 3).BackgroundImage = My.Resources.Resources.idronico_freddo_16
                    End Select
            End Select
            GridControl1.Item(Npriorita, 3).BackgroundImageMode = Syncfusion.Windows.Forms.Grid.GridBackgroundImageMode.ScaleContent
            ' Parallel mode just fills rows in the order th enumerates the systems.
            If Not b Then Npriorita += 1
        Next

        ' Ranks are stored in column 2's Tag and numbered from 1, first over the active rows and
        ' then over the inactive ones, each group in row order. Example: row 1 inactive and rows 2
        ' and 3 active give ranks 3, 1 and 2.
        For i = 1 To GridControl1.RowCount
            If GridControl1.Item(i, 3).Tag = 1 Then
                k += 1
                GridControl1.Item(i, 2).Tag = k
            End If
        Next

        For i = 1 To GridControl1.RowCount
            If GridControl1.Item(i, 3).Tag = 0 Then
                k += 1
                GridControl1.Item(i, 2).Tag = k
            End If
        Next

        GridControl1.EndUpdate()
        GridControl1.Refresh()

        pStoCaricando = False
    End Sub

    ''' <summary>
    ''' Saves the mode and system order of the zone at pOldIdZona and returns whether the write
    ''' succeeded. It reads a fresh copy of the zone, so only the flag and the priority numbers
    ''' change.
    ''' </summary>
    Private Function Registra() As Boolean
        On Error Resume Next
        Dim zona As Archivi.Edificio.clZonaRiscaldata_11300
        Dim gui_ramificazione As String = 1

        ' During loading there are no user edits, so it reports success without writing.
        If pStoCaricando Then Return True
        ' With no zone shown yet, the function returns its default False, and callers then call
        ' RitornaIndietro.
        If pOldIdZona = -1 Then Exit Function

        zona = New Archivi.Edificio.clZonaRiscaldata_11300(pProgettoCorrente, pFolderTemp)
        zona.readFromDB(Nothing, pElencoIDZone(pOldIdZona), False, False)
        ' readFromDB reports nothing; a zone that was not read keeps no Id and must not be written.
        If zona.Id <> pElencoIDZone(pOldIdZona) Then Return False

        Select Case pSingoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                zona.boolSI_H_ConPriorita = cmbFunzionamento.SelectedIndex = 1
            Case clDati.E_SINGOLO_SERVIZIO.W
            Case clDati.E_SINGOLO_SERVIZIO.C
                zona.boolSI_C_ConPriorita = cmbFunzionamento.SelectedIndex = 1
        End Select

        ' Each grid row's GUID Tag gives a priority to every branch of that system in the zone:
        ' the row's rank Tag in priority mode, or the row number otherwise. Example: in parallel
        ' mode, the system on row 2 gets 2 on all its branches.
        For i As Integer = 1 To GridControl1.RowCount
            gui_ramificazione = GridControl1.Item(i, 1).Tag
            Select Case pSingoloServizio
                Case clDati.E_SINGOLO_SERVIZIO.H
                    For j As Integer = 0 To zona.Ramificazioni_H.Count - 1
                        If zona.Ramificazioni_H(j).GUID_SI <> gui_ramificazione Then Continue For
                        If zona.boolSI_H_ConPriorita Then
                            zona.Ramificazioni_H(j).NPriorita_SI_utilizzato = GridControl1.Item(i, 2).Tag
                        Else
                            zona.Ramificazioni_H(j).NPriorita_SI_utilizzato = i
                        End If
                    Next
                Case clDati.E_SINGOLO_SERVIZIO.W

                Case clDati.E_SINGOLO_SERVIZIO.C
                    For j As Integer = 0 To zona.Ramificazioni_C.Count - 1
                        If zona.Ramificazioni_C(j).GUID_SI <> gui_ramificazione Then Continue For
                        If zona.boolSI_C_ConPriorita Then
                            zona.Ramificazioni_C(j).NPriorita_SI_utilizzato = GridControl1.Item(i, 2).Tag
                        Else
                            zona.Ramificazioni_C(j).NPriorita_SI_utilizzato = i
                        End If
                    Next
            End Select
        Next
        ' The branches are stored before the zone itself is written to the current relation
        ' database.
        zona.Salva_Ramificazioni_2013()

        If Not zona.writeOnDB(Nothing, Programma.Nome_dbRelazioneCorrente(pFolderTemp)) Then Return False
        cmbZona.SelectedText = zona.Descrizione & ""
        ' Tag "A" stops the item replacement below from firing cmbZona_SelectedIndexChanged, which
        ' would save and reload; the saved zone's item is relabelled with its new mode.
        cmbZona.Tag = "A"
        If (pSingoloServizio = clDati.E_SINGOLO_SERVIZIO.C AndAlso zona.boolSI_C_ConPriorita) OrElse (pSingoloServizio <> clDati.E_SINGOLO_SERVIZIO.C AndAlso zona.boolSI_H_ConPriorita) Then
            cmbZona.Items(pOldIdZona) = String.Format("[{0}] {1}", "PRIORITÀ", zona.Descrizione)
        Else
            cmbZona.Items(pOldIdZona) = String.Format("[{0}] {1}", "PARALLELO", zona.Descrizione)
        End If
        cmbZona.Tag = ""
        ' Only a successful write clears the modified flag; every False return leaves it set.
        pModificato = False

        Return True
    End Function

    ''' <summary>
    ''' Puts both combos back on the last accepted unit and zone with their handlers muted, so the
    ''' failed save is not retried and the grid is not reloaded; pModificato stays set, so the edits
    ''' remain pending.
    ''' </summary>
    Private Sub RitornaIndietro()
        On Error Resume Next
        cmbUI.Tag = "A"
        cmbUI.SelectedIndex = pOldIdUI
        cmbUI.Tag = ""
        cmbZona.Tag = "A"
        cmbZona.SelectedIndex = pOldIdZona
        cmbZona.Tag = ""
    End Sub


End Class
