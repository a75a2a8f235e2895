' Runs the calculations and builds the lazily created panels for the structure editing form.
' CENED_2_0_Calcola saves the structure, reloads it from the database and runs the CENED 2.0
' routines on it. It then writes a comparison CSV and opens a results view. CambiaAdduttanze
' rebuilds the adduttanza rows shared by the main grid foglio and the CAM grid foglioCAM, and the
' CAM grid links back to foglio through a hidden id column. A background worker gathers path and
' material lists off the UI thread, and its completion handler binds them to the autocomplete
' boxes. The acoustics, documents and preview controls are each created on first use and reused
' afterwards.
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Elementi.Opaca
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports TERMOLOG.Strumenti

Partial Public Class frm_Progetta
    Inherits RensaTra.LogicalForm
#Region "Griglia"
#End Region

    ''' <summary>
    ''' Each step runs under On Error Resume Next, so a failing step does not stop the ones after
    ''' it, and the cursor is still restored at the end.
    ''' </summary>
    Private Sub CENED_2_0_Calcola()
        On Error Resume Next
        Dim testoSpiegazioni As New List(Of String)
        ' The structure is saved first because the calculation reloads it from nomeDb by
        ' IDStruttura, so edits that were not saved would not be seen.
        If Not Struttura_Registra() Then Exit Sub
        Me.Cursor = Cursors.WaitCursor

        'avvia il motore di calcolo
        CENED_2_0_AvviaMotore()
        'carica dal database la struttura
        Dim str As New Opaca(progettoCorrente, FolderTemp)
        str.RetrieveFromId(nomeDb, IDStruttura, False, Nothing)

        ' The file names derive from the structure Id. For example, Id 15 gives
        ' "outputopaca_15_input.xml", the CSV "outputopaca_15_input.xml.csv" and the text output
        ' "opaca_15_output.txt".
        Dim input As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_CENED_2_0, "outputopaca_" & str.Id.ToString & "_input.xml")
        Dim servizio As New CENED_2_0.opacheServiceType

        CENED20.ClCENED_Plus_2_0.Opaca(progettoCorrente, servizio, Nothing, str, testoSpiegazioni, "")
        Dim risultato As String = ""
        Dim pathfileCSV As String = input & ".csv"
        ' The old CSV is deleted first, so the append at the write below leaves only this run's
        ' three rows.
        IO.File.Delete(pathfileCSV)
        Dim sw As New Text.StringBuilder
        ' Each pair reads one keyed value ("d", "u", "r") from the input file and appends it next
        ' to the loaded structure's Spessore, U or R. Val turns an empty or non-numeric result
        ' into 0.
        risultato = CENED20.ClCENED_Plus_2_0.GetValoreCENED2(input, "d")
        CENED20.ClCENED_Plus_2_0.Appendi(sw, "d", str.Spessore, Val(risultato))
        risultato = CENED20.ClCENED_Plus_2_0.GetValoreCENED2(input, "u")
        CENED20.ClCENED_Plus_2_0.Appendi(sw, "u", str.U, Val(risultato))
        risultato = CENED20.ClCENED_Plus_2_0.GetValoreCENED2(input, "r")
        CENED20.ClCENED_Plus_2_0.Appendi(sw, "r", str.R, Val(risultato))
        My.Computer.FileSystem.WriteAllText(pathfileCSV, sw.ToString, True)
        Dim Lista As CENED20.ClCENED_Plus_2_0.ListaRisultatiServizio = CENED20.ClCENED_Plus_2_0.MostraRisultati_Servizio(input, testoSpiegazioni)
        ' When the list is Nothing or empty, nothing is shown and only the cursor is reset.
        If Lista IsNot Nothing AndAlso Lista.Count > 0 Then
            Dim pathtxt As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_CENED_2_0, "opaca_" & str.Id.ToString & "_output.txt")
            If IO.File.Exists(pathtxt) Then IO.File.Delete(pathtxt)
            Lista.SalvaTXT(pathtxt)
            ' A new results control is added on every run. It stays hidden while it is docked,
            ' titled and loaded, and is shown only afterwards.
            Dim ctr As New TERMOLOG.Archivi.ctrViewRisultati
            ctr.CreateControl()
            ctr.Visible = False
            Me.Controls.Add(ctr)
            ctr.Dock = DockStyle.Fill
            ctr.BringToFront()
            ctr.titolo(My.Resources.Risultati_di_calcolo_della_str & txtNome.Text)
            ctr.carica(pathtxt)
            ctr.Visible = True
        End If
        Me.Cursor = Cursors.Arrow
    End Sub


    Private Sub chkAlfaSol_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlfaSol.CheckedChanged
        txtAlfaSol.Enabled = chkAlfaSol.Checked
        lblAlfaSol.Enabled = chkAlfaSol.Checked
    End Sub
    Private Sub CheckPreferita_CheckedChanged(sender As Object, e As EventArgs) Handles CheckPreferita.CheckedChanged
        CheckPreferita.BackColor = IIf(CheckPreferita.Checked, CostantiColori.VERDE_CHIARO, Color.Transparent)
    End Sub
    Private Sub ExpandablePanelDatiGenerali_ExpandedChanged(sender As Object, e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanelDatiGenerali.ExpandedChanged
        SistemaPanelDatiGenerali()
    End Sub

    Private Sub btnCENED2_Click(sender As Object, e As EventArgs) Handles btnCENED2.Click
        CENED_2_0_Calcola()
    End Sub
    Private Sub cmbDisperdeVerso_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbDisperdeVerso.SelectionChangeCommitted
        CambiaAdduttanze()
    End Sub
    Private Sub cmbTipo_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbTipo.SelectionChangeCommitted
        CambiaAdduttanze()
    End Sub
    ''' <summary>
    ''' These nine fields are filled by MotoreOrario_SimulaStruttura, and they become editable only
    ''' while the user schema box is checked.
    ''' </summary>
    Private Sub chkOrario_SchemaUtente_CheckedChanged(sender As Object, e As EventArgs) Handles chkOrario_SchemaUtente.CheckedChanged
        On Error Resume Next
        btnCalcolaRC.Enabled = chkOrario_SchemaUtente.Checked
        txtKEli5.Enabled = chkOrario_SchemaUtente.Checked
        txtKEli4.Enabled = chkOrario_SchemaUtente.Checked
        txtKEli3.Enabled = chkOrario_SchemaUtente.Checked
        txtKEli2.Enabled = chkOrario_SchemaUtente.Checked
        txtKEli1.Enabled = chkOrario_SchemaUtente.Checked
        txtHeli4.Enabled = chkOrario_SchemaUtente.Checked
        txtHeli3.Enabled = chkOrario_SchemaUtente.Checked
        txtHeli2.Enabled = chkOrario_SchemaUtente.Checked
        txtHeli1.Enabled = chkOrario_SchemaUtente.Checked
    End Sub
    ''' <summary>
    ''' Glass structures are left alone. An adduttanza in the last row is replaced in place;
    ''' otherwise the new one goes just after the last row. Afterwards the first row is refreshed
    ''' and CalcolaDinamicoH recalculates.
    ''' </summary>
    Private Sub CambiaAdduttanze()
        On Error Resume Next
        If Struttura_isVetro(False) Then Exit Sub
        Dim lastRow = Struttura_dammiLastRow()
        If isAdduttanza(lastRow) Then
            ' The same row is removed from both grids so foglio and foglioCAM keep matching row
            ' indexes, and the replacement is inserted at that same index.
            foglio.Rows.RemoveRange(lastRow, lastRow)
            foglioCAM.Rows.RemoveRange(lastRow, lastRow)
        Else
            lastRow = lastRow + 1
        End If

        Dim verticale As Boolean
        Dim orizzontale As Boolean
        ' Index 0 or 2 gives vertical, and also horizontal only for "Soffitto" or "Copertura".
        ' Index 1 gives horizontal only. Any other index, including -1 for no selection, gives
        ' both.
        Select Case cmbDisposizione.SelectedIndex
            Case 0, 2
                verticale = True
                orizzontale = cmbTipo.Text = "Soffitto" Or cmbTipo.Text = "Copertura"
            Case 1
                verticale = False
                orizzontale = True
            Case Else
                verticale = True
                orizzontale = True
        End Select
        Dim bool As Boolean
        ' The flag is False for "esterno" and "da zona non riscaldata verso esterno", and True for
        ' the other listed cases. Unlisted text leaves it False. "terreno" exits before inserting,
        ' after any old last adduttanza was already removed above.
        Select Case cmbDisperdeVerso.Text.ToLower
            Case "esterno"
                bool = False
            Case "terreno"
                Exit Sub
            Case "zona non riscaldata"
                bool = True
            Case "serra solare"
                bool = True
            Case "edificio confinante riscaldato"
                bool = True
            Case "da zona non riscaldata verso esterno"
                bool = False
            Case "locale interno alla zona"
                bool = True
        End Select

        Struttura_InsAdduttanza(lastRow, bool, verticale, orizzontale)

        ' The first row, when it is an adduttanza, is always rewritten with the flag True but with
        ' the same orientation as the last row.
        If isAdduttanza(1) Then Struttura_InsAdduttanza(1, True, verticale, orizzontale)
        CalcolaDinamicoH()
    End Sub


    ''' <summary>
    ''' The interface is read into p_Struttura before the model is built. The model's node order is
    ''' reversed onto the text boxes: kpli_1 fills txtKEli5 and kpli_5 fills txtKEli1, while hpli_1
    ''' fills txtHeli4 and hpli_4 fills txtHeli1.
    ''' </summary>
    Public Sub MotoreOrario_SimulaStruttura(pos As E_POSIZIONE_ISOLANTE)
        On Error Resume Next
        LeggiInterfaccia()
        Dim READY_OUT As clEN_ISO_DIS_52016_Structure = clEN_ISO_DIS_52016_Helper.modelloOpaca(p_Struttura, 0, 0, 0, "N", pos)
        txtKEli5.Text = READY_OUT.kpli_1_eli.ToString(Strumenti.Formattazione.FormatCapacita)
        txtKEli4.Text = READY_OUT.kpli_2_eli.ToString(Strumenti.Formattazione.FormatCapacita)
        txtKEli3.Text = READY_OUT.kpli_3_eli.ToString(Strumenti.Formattazione.FormatCapacita)
        txtKEli2.Text = READY_OUT.kpli_4_eli.ToString(Strumenti.Formattazione.FormatCapacita)
        txtKEli1.Text = READY_OUT.kpli_5_eli.ToString(Strumenti.Formattazione.FormatCapacita)
        txtHeli4.Text = READY_OUT.hpli_1_eli.ToString(Strumenti.Formattazione.FormatU)
        txtHeli3.Text = READY_OUT.hpli_2_eli.ToString(Strumenti.Formattazione.FormatU)
        txtHeli2.Text = READY_OUT.hpli_3_eli.ToString(Strumenti.Formattazione.FormatU)
        txtHeli1.Text = READY_OUT.hpli_4_eli.ToString(Strumenti.Formattazione.FormatU)
    End Sub

    ''' <summary>
    ''' This handler only fills pPercorsi and pMateriali2. The controls are bound to them later in
    ''' RunWorkerCompleted.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next
        Dim ris As List(Of String) = clCollezioneOpache.GetPercorsi(nomeDb, False)
        If ris IsNot Nothing AndAlso ris.Count > 0 Then pPercorsi.AddRange(ris.ToArray)
        pMateriali2 = clSingleton.getListaAutoComplete("materiali")
    End Sub
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next
        ' pPercorsi serves both as the dropdown items and as the autocomplete source of
        ' txtPercorso.
        For Each percorso As String In pPercorsi
            txtPercorso.Items.Add(percorso)
        Next
        txtPercorso.DropDownHeight = 200
        txtPercorso.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtPercorso.AutoCompleteMode = AutoCompleteMode.Suggest
        txtPercorso.AutoCompleteCustomSource = pPercorsi

        txtCercaMateriali.AutoCompleteCustomSource.Clear()
        txtCercaMateriali.AutoCompleteMode = AutoCompleteMode.Suggest
        txtCercaMateriali.AutoCompleteCustomSource = pMateriali2
        txtCercaMateriali.AutoCompleteSource = AutoCompleteSource.CustomSource
    End Sub


    ''' <summary>
    ''' The order matters: LeggiInterfaccia refreshes p_Struttura, then the acoustic data is copied
    ''' from the control, and only then is the control reloaded with the structure.
    ''' </summary>
    Private Sub Acustica_Calcola()
        LeggiInterfaccia()
        p_Struttura.DatiAcustici = ctrAcustica1.DatiAcustici
        ctrAcustica1.New_Load(p_Struttura, IsSolaio())
    End Sub
    ''' <summary>
    ''' The first call only creates and docks the control without calculating. Later calls
    ''' recalculate and let pending UI messages run.
    ''' </summary>
    Private Sub Acustica_creaInterfaccia()
        On Error Resume Next
        If ctrAcustica1 IsNot Nothing Then
            Acustica_Calcola()
            Application.DoEvents()
        Else
            ctrAcustica1 = New ctrAcustica2
            ctrAcustica1.CreateControl()
            TabPageAdvAcustica.Controls.Add(ctrAcustica1)
            ctrAcustica1.Dock = DockStyle.Fill
        End If
    End Sub
    ''' <summary>
    ''' The control's own update event triggers a recalculation, which reloads that same control.
    ''' </summary>
    Private Sub ctrAcustica1_AggiornaValori(sender As Object, e As EventArgs) Handles ctrAcustica1.AggiornaValori
        Acustica_Calcola()
    End Sub
    ''' <summary>
    ''' The documents control is built only once, with IdElemento 0 and no database name set at
    ''' creation.
    ''' </summary>
    Private Sub Interfaccia_CreaDocumentiAssociati()
        On Error Resume Next
        ' Documenti associati
        'crea il controllo solo la prima volta
        If CtrDocs1 IsNot Nothing Then Exit Sub
        Me.CtrDocs1 = New ctrDocs
        Me.CtrDocs1.BackColor = System.Drawing.Color.White
        Me.CtrDocs1.Elemento = Documenti.E_ELEMENTO.E_OPACHE
        Me.CtrDocs1.IdElemento = 0
        Me.CtrDocs1.Name = "CtrDocs1"
        Me.CtrDocs1.NomeDB = Nothing
        Me.CtrDocs1.Dock = DockStyle.Fill
        Me.TabPageAdvDocumenti.Controls.Add(Me.CtrDocs1)
    End Sub
    Private Sub chkCip_CheckedChanged(sender As Object, e As EventArgs) Handles chkCip.CheckedChanged
        AbilitaDisabilitaCipAnteopera()
    End Sub
    ''' <summary>
    ''' The Cip fields are enabled only when all three hold: the project intervention is
    ''' Demolizione_Fedele_Ricostruzione or Ristrutturazione_Importante, CmbIsolamento is at index 2
    ''' or 3, and chkCip is checked. With no project the flag stays False.
    ''' </summary>
    Private Sub AbilitaDisabilitaCipAnteopera()
        On Error Resume Next
        Dim ris As Boolean
        If progettoCorrente IsNot Nothing Then
            ris = progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.Demolizione_Fedele_Ricostruzione OrElse progettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.Ristrutturazione_Importante
        End If
        ris = ris AndAlso (CmbIsolamento.SelectedIndex = 2 OrElse CmbIsolamento.SelectedIndex = 3)
        ris = ris AndAlso chkCip.Checked
        lblCip.Enabled = ris
        txtCip.Enabled = ris
    End Sub


    ''' <summary>
    ''' Whether the box is checked or unchecked, every material row gets 1 in the Verifica column
    ''' (4), scanning rows 1 through RowCount.
    ''' </summary>
    Private Sub chkVerificaCAM_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisCAM.CheckedChanged
        Me.foglioCAM.Enabled = Me.chkDisCAM.Checked
        If foglioCAM.RowCount = 0 Then Exit Sub
        Dim i As Integer
        For i = 1 To foglioCAM.RowCount
            If isMateriale(i) Then foglioCAM(i, 4).CellValue = 1
        Next
    End Sub
    ''' <summary>
    ''' Hidden column 1 of foglioCAM holds an id that is matched against column 7 of foglio. The
    ''' first match moves foglio's current cell to that row. Header clicks (row 0) and non-numeric
    ''' ids are ignored.
    ''' </summary>
    Private Sub foglioCAM_CellClick(sender As Object, e As GridCellClickEventArgs) Handles foglioCAM.CellClick
        On Error Resume Next
        If e.RowIndex <= 0 Then Exit Sub
        If Not IsNumeric(foglioCAM(e.RowIndex, 1).CellValue) Then Exit Sub
        Dim IDS As Integer = foglioCAM(e.RowIndex, 1).CellValue
        For i As Short = 1 To foglio.RowCount
            If IsNumeric(foglio(i, 7).CellValue) AndAlso foglio(i, 7).CellValue = IDS Then
                foglio.CurrentCell.MoveTo(i, 1)
                Exit For
            End If
        Next
    End Sub
    Private Sub ButtonItem2_Click(sender As Object, e As EventArgs) Handles ButtonItem2.Click

    End Sub
    ''' <summary>
    ''' The double click is forwarded to foglio's handler with foglio passed as sender.
    ''' </summary>
    Private Sub foglioCAM_DoubleClick(sender As Object, e As EventArgs) Handles foglioCAM.DoubleClick
        foglio_DoubleClick(foglio, e)
    End Sub
    Private Sub ButtonItem3_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click

    End Sub
    ''' <summary>
    ''' Toggling a CAM checkbox marks the form as modified.
    ''' </summary>
    Private Sub foglioCAM_CheckBoxClick(sender As Object, e As GridCellClickEventArgs) Handles foglioCAM.CheckBoxClick
        pModificato = True
    End Sub
    ''' <summary>
    ''' The grid has 7 columns. Column 1 is hidden and holds the id read by foglioCAM_CellClick, and
    ''' column 4 is the Verifica cell written by chkVerificaCAM_CheckedChanged.
    ''' </summary>
    Private Sub CAM_initGrid()
        On Error Resume Next
        With foglioCAM
            .BeginUpdate()
            .ColCount = 7
            .RowCount = 18
            Strumenti.Griglia.initGriglia(foglioCAM, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))
            Strumenti.Griglia.PulisciGriglia(foglioCAM)
            Strumenti.Griglia.GrigliaDefaultAlignRight(foglioCAM)

            .Properties.RowHeaders = True
            .DefaultRowHeight = 24
            .NumberedRowHeaders = True
            .HideCols(1) = True
            .Item(0, 2).Text = My.Resources.Strati

            .ColStyles.Item(2).CellType = "Static"
            .ColStyles.Item(2).HorizontalAlignment = GridHorizontalAlignment.Left

            .Item(0, 3).Text = My.Resources.Categoria
            .ColStyles.Item(3).CellType = "Static"
            .ColStyles.Item(3).HorizontalAlignment = GridHorizontalAlignment.Left

            .Item(0, 4).Text = My.Resources.Verifica
            .ColStyles.Item(4).CellType = "TextBox"
            .ColStyles.Item(4).Enabled = False
            .ColStyles.Item(4).HorizontalAlignment = GridHorizontalAlignment.Center

            .Item(0, 5).Text = "Materia" & vbNewLine & "riciclata [%]"
            .ColStyles.Item(5).CellTipText = "Percentuale di materiale riciclato (0-100%)"
            .ColStyles.Item(5).CellType = "Static"

            .Item(0, 6).Text = "Materia" & vbNewLine & "riciclabile [%]"
            .ColStyles.Item(6).CellTipText = "Percentuale di materiale riciclabile (0-100%)"
            .ColStyles.Item(6).CellType = "Static"


            .Item(0, 7).Text = "Strutturale"
            .ColStyles.Item(7).CellType = "TextBox"
            .ColStyles.Item(7).HorizontalAlignment = GridHorizontalAlignment.Center
            .ColStyles.Item(7).Enabled = False

            .RowHeights(0) = .RowHeights(0) * 1.5
            .Model.Options.NumberedRowHeaders = False
            .ColWidths(0) = 20
            .ColWidths(3) = 200
            .ColWidths(4) = 65
            .ColWidths(5) = 100
            .ColWidths(6) = 100
            .ColWidths(7) = 75

            ' Column 2 takes the remaining width: the grid width minus 20 for the header, 540 for
            ' columns 3 to 7 (200+65+100+100+75), and 20 more. For example, a width of 900 gives
            ' 320.
            .ColWidths(2) = (.Width - 20 - 540 - 20)

            For rig As Integer = 0 To .RowCount
                .Item(rig, 0).Text = ""
                .Item(rig, 0).Borders.Left = bordoscuro
            Next
            ' These two lines set column 1 of foglio, not foglioCAM.
            foglio.ColStyles.Item(1).WrapText = False
            foglio.ColStyles.Item(1).Trimming = StringTrimming.EllipsisCharacter

            Strumenti.Griglia.IntestazioneColonne(foglioCAM)
            Strumenti.Griglia.IntestazioneRighe(foglioCAM)
            .EndUpdate()
        End With
        foglioCAM.Refresh()
    End Sub
    ''' <summary>
    ''' ButtonItem1 selects the 2D drawing and ButtonItem2 the preview control. Each is created on
    ''' first need and kept afterwards. The final BringToFront calls decide which one is visible, so
    ''' with both checked the preview ends on top.
    ''' </summary>
    Private Sub Anteprima_CreaInterfaccia()
        On Error Resume Next
        If ButtonItem1.Checked Then
            If Me.ctrDisegnoOpaca1 Is Nothing Then
                Me.ctrDisegnoOpaca1 = New ctrDisegnoOpaca()
                Me.ctrDisegnoOpaca1.Dock = DockStyle.Fill
                Me.TabPageAdvDisegno.Controls.Add(Me.ctrDisegnoOpaca1)
                Me.ctrDisegnoOpaca1.BringToFront()
            End If
        End If
        If ButtonItem2.Checked Then
            If Me.ctrDisegnoOpaca3D1 Is Nothing Then
                Me.ctrDisegnoOpaca3D1 = New ctrPreviewStruttura()
                Me.ctrDisegnoOpaca3D1.Dock = DockStyle.Fill
                Me.TabPageAdvDisegno.Controls.Add(Me.ctrDisegnoOpaca3D1)
                Me.ctrDisegnoOpaca3D1.BringToFront()
            End If
        End If
        If ButtonItem1.Checked Then Me.ctrDisegnoOpaca1.BringToFront()
        If ButtonItem2.Checked Then Me.ctrDisegnoOpaca3D1.BringToFront()
    End Sub
End Class
