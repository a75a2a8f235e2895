' Turns a list of extracted stratigraphy tables into opaque structures. New_load guesses each
' column's role from the header text of the first table, presets a type, loss direction, layer
' order and name for each table, and shows the first table in a grid whose top row holds one role
' combo box per column. The settings for each table live in four dictionaries keyed by the 0-based
' table index, while the column roles in configColonne are shared by all tables. Navigating saves
' the shown table's controls and the grid's header roles before another table is shown, and
' creaStrutture does the same save first. It then filters each table's rows, turns them into
' materials layer by layer and writes one structure per table to the database chosen in the
' constructor.
Imports System.Data.SqlServerCe
Imports Syncfusion.Drawing
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Public Class ctrWizard_TabulaStratigrafie
#Region "PRIVATE"
    ''' <summary>
    ''' Structure kind passed by the caller; it picks the first selection of cmbTipo and is the
    ''' fallback answer of inferisciTipo.
    ''' </summary>
    Private pTipoStruttura As frmTermolog.E_QUALE_STRUTTURA

    ''' <summary>
    ''' Database name used by every LastID lookup, connection and write; it is set in the
    ''' constructor before any control is filled.
    ''' </summary>
    Private nomeDB As String
    ''' <summary>
    ''' Role descriptions offered by the header combo boxes. mostraTabella indexes it by the
    ''' E_COLONNA_OCR value and salvaConfigurazioneColonne turns a position back into that value, so
    ''' the entries must stay in the enum's order.
    ''' </summary>
    Private ssc As Specialized.StringCollection
    ''' <summary>
    ''' Maps a column role to a 1-based grid column; the DataTable column is the value minus 1.
    ''' inferisciColonne fills it from the first table, salvaConfigurazioneColonne replaces it from
    ''' the header row, and every table uses the same map.
    ''' </summary>
    Private configColonne As Dictionary(Of ctrWizard_OCRColonne.E_COLONNA_OCR, Integer)
    ''' <summary>
    ''' 1-based grid column of the description, or -1 when none was recognised; that column is
    ''' left-aligned and takes the spare width on resize.
    ''' </summary>
    Private colonnaTesto As Integer = -1
    Private plistaDataTable As List(Of DataTable)
    ''' <summary>
    ''' 0-based index of the table in the grid; only mostraTabellaDaIndice and the navigation
    ''' buttons change it.
    ''' </summary>
    Private pIndiceTabellaAttuale As Integer
    ' ReSharper disable InconsistentNaming
    Private pDizVerso As Dictionary(Of Integer, String)
    ''' <summary>
    ''' The pDiz dictionaries hold the type, loss direction, invert flag and name of each table,
    ''' keyed by 0-based table index; presetta fills them with guesses and salvaTabellaSuIndice
    ''' overwrites the current entry from the controls.
    ''' </summary>
    Private pDizTipo As Dictionary(Of Integer, Archivi.Elementi.Opaca.E_TIPO)
    Private pDizInverti As Dictionary(Of Integer, Boolean)
    Private pDizNome As Dictionary(Of Integer, String)
    ''' <summary>
    ''' Only when set does mostraTabella put the recognised roles into the header combo boxes;
    ''' otherwise every column starts as the first description.
    ''' </summary>
    Private pRiconosciColonne As Boolean = True
    ''' <summary>
    ''' Toggled by the link label; when set, up to two leading non-numeric rows are left out of the
    ''' grid.
    ''' </summary>
    Private pNascondiHeaders As Boolean = False
    ''' <summary>
    ''' Grid row number to the tooltip text of a layer marked as not importable; rebuilt on every
    ''' call to coloraRigheConErrori.
    ''' </summary>
    Private dictRigheErrori As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
    ' ReSharper restore InconsistentNaming

    Private Enum E_UMCapacità
        KJ
        J
    End Enum

    Private Enum E_UMSpessore
        MILLIMETRI
        CENTIMETRI
        METRI
    End Enum

    ''' <summary>
    ''' Maps the combo position to the opaque type. The positions follow the order of the items
    ''' added in initControlli, and no selection (-1) falls back to a wall.
    ''' </summary>
    Private ReadOnly Property TipoOpacaSelezionata As clProprietaProgetto.E_TIPO_OPACA
        Get
            Select Case cmbTipo.SelectedIndex
                Case 0
                    Return clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                Case 1
                    Return clProprietaProgetto.E_TIPO_OPACA.E_pavimento
                Case 2
                    Return clProprietaProgetto.E_TIPO_OPACA.E_copertura
                Case 3
                    Return clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                Case 4
                    Return clProprietaProgetto.E_TIPO_OPACA.E_soffitto
                Case Else
                    Return clProprietaProgetto.E_TIPO_OPACA.E_PARETE
            End Select
        End Get
    End Property
#End Region

#Region "SUB NEW"
    ''' <summary>
    ''' The flag chooses the general archive database or the project file. nomeDB has to be set
    ''' before initControlli, because the default name is numbered from LastID on that database.
    ''' </summary>
    Public Sub New(ByVal TipoStruttura As frmTermolog.E_QUALE_STRUTTURA, archivioGenerale As Boolean)

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        pTipoStruttura = TipoStruttura
        If archivioGenerale Then
            nomeDB = Programma.Nome_db
        Else
            nomeDB = clGlobal.File_DB
        End If
        initControlli()
    End Sub
#End Region

    ''' <summary>
    ''' Entry point after construction. Column roles are inferred only from the first table and then
    ''' reused for all. presetta must follow that inference because it reads configColonne, and the
    ''' first table is shown last.
    ''' </summary>
    Public Sub New_load(listaDataTable As List(Of DataTable))
        plistaDataTable = listaDataTable
        configColonne = inferisciColonne(listaDataTable.Item(0))
        presetta()
        mostraTabellaDaIndice(0)
    End Sub

    Private Sub initControlli()
        ' With On Error Resume Next a failing step is passed over and the remaining steps still
        ' run.
        On Error Resume Next
        cmbTipo.BeginUpdate()
        cmbTipo.Items.Clear()
        ' The item order must match the positions read by TipoOpacaSelezionata and the indexes
        ' chosen below.
        cmbTipo.Items.Add("Parete")
        cmbTipo.Items.Add("Pavimento")
        cmbTipo.Items.Add("Copertura")
        cmbTipo.Items.Add("Porta")
        cmbTipo.Items.Add("Soffitto")
        cmbTipo.EndUpdate()
        ' A structure kind not listed here leaves the selection as it is.
        Select Case pTipoStruttura
            Case frmTermolog.E_QUALE_STRUTTURA.E_PARETE
                cmbTipo.SelectedIndex = 0
            Case frmTermolog.E_QUALE_STRUTTURA.E_PAVIMENTO
                cmbTipo.SelectedIndex = 1
            Case frmTermolog.E_QUALE_STRUTTURA.E_COPERTURA
                cmbTipo.SelectedIndex = 2
            Case frmTermolog.E_QUALE_STRUTTURA.E_PORTA
                cmbTipo.SelectedIndex = 3
            Case frmTermolog.E_QUALE_STRUTTURA.E_SOFFITTO
                cmbTipo.SelectedIndex = 4
        End Select

        Dim cat As String = cmbTipo.Text
        ' The default name is numbered one past the highest stored id: with LastID 12 and type
        ' Parete the text ends in "Parete 13".
        txtNome.Text = My.Resources.Nuova_struttura & " - " & cat & " " & (clCollezioneOpache.LastID(nomeDB, Nothing, False, False) + 1).ToString()
        initGriglia()
    End Sub

    Private Sub initGriglia()
        Griglia.initGriglia(GridControl1, Color.White, New BrushInfo(Color.FromArgb(213, 220, 226)))
        Griglia.PulisciGriglia(GridControl1)
        GridControl1.ShowColumnHeaders = False
        GridControl1.ShowRowHeaders = False
        ' Image index 0 is the per-row icon and index 1 the icon of the header row; mostraTabella
        ' assigns both to the last column.
        Dim ig As New ImageList
        ig.Images.Add(My.Resources.elimina_16)
        ig.Images.Add(Global.Termolog.My.Resources.Resources.salva_16)
        GridControl1.TableStyle.ImageList = ig

        ' Added in the E_COLONNA_OCR order, with ND first as the unassigned choice.
        ssc = New Specialized.StringCollection
        ssc.Add(Globale.GetEnumDescription(ctrWizard_OCRColonne.E_COLONNA_OCR.ND))
        ssc.Add(Globale.GetEnumDescription(ctrWizard_OCRColonne.E_COLONNA_OCR.PROGRESSIVO))
        ssc.Add(Globale.GetEnumDescription(ctrWizard_OCRColonne.E_COLONNA_OCR.NOME))
        ssc.Add(Globale.GetEnumDescription(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_MM))
        ssc.Add(Globale.GetEnumDescription(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_CM))
        ssc.Add(Globale.GetEnumDescription(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_M))
        ssc.Add(Globale.GetEnumDescription(ctrWizard_OCRColonne.E_COLONNA_OCR.R))
        ssc.Add(Globale.GetEnumDescription(ctrWizard_OCRColonne.E_COLONNA_OCR.LAMBDA))
        ssc.Add(Globale.GetEnumDescription(ctrWizard_OCRColonne.E_COLONNA_OCR.RO))
        ssc.Add(Globale.GetEnumDescription(ctrWizard_OCRColonne.E_COLONNA_OCR.CAPACITA_KJ))
        ssc.Add(Globale.GetEnumDescription(ctrWizard_OCRColonne.E_COLONNA_OCR.CAPACITA_J))
        ssc.Add(Globale.GetEnumDescription(ctrWizard_OCRColonne.E_COLONNA_OCR.MU))

        ' Registers the combo box cell model that the header row cells use.
        RegisterCellModel.GridCellType(GridControl1, CustomCellTypes.Combobox)
    End Sub

    Private Sub presetta()
        pDizTipo = New Dictionary(Of Integer, Archivi.Elementi.Opaca.E_TIPO)
        pDizVerso = New Dictionary(Of Integer, String)
        pDizInverti = New Dictionary(Of Integer, Boolean)
        pDizNome = New Dictionary(Of Integer, String)

        ' Each table gets defaults first and then a guess wherever the needed column is mapped.
        ' Thickness is tried in metre, centimetre, millimetre order, though inferisciColonne keeps
        ' at most one of them. The 1-based columns are passed 0-based by subtracting 1.
        For n As Integer = 0 To plistaDataTable.Count - 1
            If Not pDizTipo.ContainsKey(n) Then pDizTipo.Add(n, Archivi.Elementi.Opaca.E_TIPO.PARETE)
            If configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.NOME) Then pDizTipo(n) = inferisciTipo(plistaDataTable(n), configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.NOME) - 1)

            If Not pDizVerso.ContainsKey(n) Then pDizVerso.Add(n, "Esterno")
            If configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_M) Then
                pDizVerso(n) = inferisciVerso(plistaDataTable(n), configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_M) - 1)
            ElseIf configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_CM) Then
                pDizVerso(n) = inferisciVerso(plistaDataTable(n), configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_CM) - 1)
            ElseIf configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_MM) Then
                pDizVerso(n) = inferisciVerso(plistaDataTable(n), configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_MM) - 1)
            End If
            If Not pDizInverti.ContainsKey(n) Then pDizInverti.Add(n, False)
            If configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.NOME) Then pDizInverti(n) = inferisciOrdine(plistaDataTable(n), configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.NOME) - 1)
            If Not pDizNome.ContainsKey(n) Then pDizNome.Add(n, "")
            pDizNome(n) = generaNome(pDizTipo(n), n)
        Next
    End Sub

    ''' <summary>
    ''' Numbers the name past the highest stored id plus the table index, so tables get consecutive
    ''' numbers: with LastID 41 the third table (nTab 2) gets 44.
    ''' </summary>
    Private Function generaNome(ByVal tipo As Archivi.Elementi.Opaca.E_TIPO, ByVal nTab As Integer) As String
        Return Archivi.Elementi.Opaca.FromTipoToString(tipo) & " " & (clCollezioneOpache.LastID(nomeDB, Nothing, False, False) + 1 + nTab).ToString()
    End Function

    Private Sub mostraTabellaDaIndice(ByVal indice As Integer)
        ' With no list, or an index past its end, the view is left unchanged. The grid is filled
        ' before the controls, and the current index is set only after the display.
        If Not IsNothing(plistaDataTable) AndAlso plistaDataTable.Count > indice Then
            mostraTabella(plistaDataTable(indice))
            caricaControlli(indice)
            pIndiceTabellaAttuale = indice
            aggiornaLabelNavigazione(indice + 1, plistaDataTable.Count)
        End If
    End Sub

    ''' <summary>
    ''' Copies the controls of the shown table into its dictionary entries, adding an entry if
    ''' missing; it must run before the index changes, or the edits are lost.
    ''' </summary>
    Private Sub salvaTabellaSuIndice(ByVal indice As Integer)

        If Not pDizTipo.ContainsKey(indice) Then pDizTipo.Add(indice, Archivi.Elementi.Opaca.E_TIPO.PARETE)
        pDizTipo(indice) = Archivi.Elementi.Opaca.FromStringToTipo(cmbTipo.Text)

        If Not pDizVerso.ContainsKey(indice) Then pDizVerso.Add(indice, "Esterno")
        pDizVerso(indice) = cmbDisperdeVerso.Text

        If Not pDizInverti.ContainsKey(indice) Then pDizInverti.Add(indice, False)
        pDizInverti(indice) = chkInverti.Checked

        If Not pDizNome.ContainsKey(indice) Then pDizNome.Add(indice, "")
        pDizNome(indice) = txtNome.Text
    End Sub

    ''' <summary>
    ''' Redraws the grid: grid row 1 holds the role combo boxes, data row n goes to grid row n + 2 -
    ''' offset, grid column m + 1 shows DataTable column m, and the last column carries an icon and
    ''' is hidden.
    ''' </summary>
    Private Sub mostraTabella(ByVal DT As DataTable)
        On Error Resume Next
        GridControl1.BeginUpdate()
        Dim offset As Integer = 0
        If pNascondiHeaders Then
            ' The two checks are independent, so offset ends at 0, 1 or 2: first cells "Strato"
            ' and "n." skip both rows.
            If Not IsNumeric(DT.Rows(0).ItemArray(0).ToString) Then offset += 1
            If Not IsNumeric(DT.Rows(1).ItemArray(0).ToString) OrElse String.IsNullOrEmpty(DT.Rows(1).ItemArray(0).ToString) Then offset += 1
        End If

        'Setta dimensioni griglia
        GridControl1.RowCount = 1 + DT.Rows.Count - offset
        ' One column past the data holds the per-row icon; the data width comes from row 0.
        GridControl1.ColCount = 1 + DT.Rows(0).ItemArray.Count

        Dim rig As Integer
        For n As Integer = offset To DT.Rows.Count - 1
            ' With offset 1, DataTable row 1 lands on grid row 2, right under the header row.
            rig = n + 2 - offset
            For m As Integer = 0 To DT.Rows(n).ItemArray.Count - 1

                GridControl1(rig, m + 1).CellType = GridCellTypeName.Static
                ' The description column and the first table row are left-aligned, all other cells
                ' centred.
                If m + 1 = colonnaTesto OrElse n = 0 Then
                    GridControl1(rig, m + 1).HorizontalAlignment = GridHorizontalAlignment.Left
                Else
                    GridControl1(rig, m + 1).HorizontalAlignment = GridHorizontalAlignment.Center
                End If

                GridControl1(rig, m + 1).ImageIndex = -1
                GridControl1(rig, m + 1).Text = DT.Rows(n)(m).ToString.TrimStart()

                ' A leading apostrophe is dropped, so "'12" shows as 12.
                If GridControl1(rig, m + 1).Text.StartsWith("'") Then GridControl1(rig, m + 1).Text = GridControl1(rig, m + 1).Text.Substring(1, GridControl1(rig, m + 1).Text.Length - 1)
            Next

            GridControl1(rig, DT.Rows(n).ItemArray.Count + 1).CellType = GridCellTypeName.Image
            GridControl1(rig, DT.Rows(n).ItemArray.Count + 1).ImageIndex = 0
            ' The first cell of each row keeps its grid row number in Tag.
            GridControl1(rig, 1).Tag = rig
            GridControl1(rig, 1).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver)
        Next
        GridControl1(1, 1).Borders.Left = New GridBorder(GridBorderStyle.Solid, Color.Silver)
        'Setta header
        For n As Integer = 1 To GridControl1.ColCount - 1
            GridControl1(1, n).CellType = GridCellTypeName.ComboBox
            GridControl1(1, n).ChoiceList = ssc
            GridControl1(1, n).CellValue = ssc(0).ToString
            GridControl1(1, n).Borders.Bottom = New GridBorder(GridBorderStyle.Solid, Color.Silver)
            GridControl1(1, n).Borders.Top = New GridBorder(GridBorderStyle.Solid, Color.Silver)
            GridControl1(1, n).Borders.Right = New GridBorder(GridBorderStyle.Solid, Color.Silver)
            GridControl1(1, n).BackColor = Color.WhiteSmoke
        Next
        ' The header cell above the icon column gets image index 1.
        GridControl1(1, GridControl1.ColCount).CellType = GridCellTypeName.Image
        GridControl1(1, GridControl1.ColCount).ImageIndex = 1
        GridControl1(1, GridControl1.ColCount).Borders.Top = New GridBorder(GridBorderStyle.Solid, Color.Silver)


        ' Data columns are shown and the icon column hidden.
        GridControl1.SetColHidden(1, GridControl1.ColCount - 1, False)
        GridControl1.SetColHidden(GridControl1.ColCount, GridControl1.ColCount, True)

        If Not IsNothing(configColonne) AndAlso pRiconosciColonne Then
            For Each kvp As KeyValuePair(Of ctrWizard_OCRColonne.E_COLONNA_OCR, Integer) In configColonne
                ' A role pointing past the last data column, as when a table has fewer columns
                ' than the first one, is skipped.
                If kvp.Value > GridControl1.ColCount - 1 Then Continue For
                GridControl1(1, kvp.Value).CellValue = ssc(kvp.Key)
            Next

        End If

        Griglia.SettaLGriglia(GridControl1, -1)

        ' Error colouring reads the grid just filled, and the resize sets widths for the new
        ' column count.
        coloraRigheConErrori()
        ctrWizard_OCRColonne_Resize(Nothing, System.EventArgs.Empty)

        GridControl1.EndUpdate()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Marks in red, with a tooltip, each layer row whose conductivity or thickness reads 0. It
    ''' runs only when LAMBDA or R is mapped.
    ''' </summary>
    Private Sub coloraRigheConErrori()
        On Error Resume Next
        Dim offset As Integer = 2
        ' When headers stay visible, grid rows 2 and 3 are passed over if their first cell is not
        ' numeric, matching the offset of mostraTabella; when hidden they are already gone.
        If Not pNascondiHeaders Then
            If Not IsNumeric(GridControl1(2, 1).Text) Then offset += 1
            If Not IsNumeric(GridControl1(3, 1).Text) OrElse String.IsNullOrEmpty(GridControl1(3, 1).Text) Then offset += 1
        End If

        Dim defaultColor As Color = GridControl1(1, 1).TextColor
        dictRigheErrori = New Dictionary(Of Integer, String)

        If Not IsNothing(configColonne) AndAlso (configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.LAMBDA) OrElse configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.R)) Then
            Dim colLambda As Integer = 0
            If configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.LAMBDA) Then colLambda = configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.LAMBDA)
            Dim colR As Integer = 0
            If configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.R) Then colR = configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.R)
            ' If more than one unit is mapped the last assignment wins, so metre beats centimetre
            ' beats millimetre; 0 means none is mapped.
            Dim colSPessoreMM As Integer = 0
            If configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_MM) Then colSPessoreMM = configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_MM)
            If configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_CM) Then colSPessoreMM = configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_CM)
            If configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_M) Then colSPessoreMM = configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_M)
            ' Rows run from the first data row to RowCount, which is the last data row in the
            ' grid.
            For n As Integer = offset To GridControl1.RowCount
                ' The conductivity error needs every mapped one of LAMBDA and R reading zero. Val
                ' returns 0 for text without a leading number.
                If (colLambda = 0 OrElse Val(ctrWizard_OCRColonne.sitemaStringaNumerica(GridControl1(n, colLambda).Text)) = 0) AndAlso (colR = 0 OrElse Val(ctrWizard_OCRColonne.sitemaStringaNumerica(GridControl1(n, colR).Text)) = 0) Then
                    For m As Integer = 1 To GridControl1.ColCount
                        GridControl1(n, m).TextColor = Color.Red
                    Next
                    dictRigheErrori.Add(n, "Lo strato non sarà importato poichè non è stato specificato un parametro fondamentale (Conduttività) ")
                    GridControl1.RowStyles(n).CellTipText = dictRigheErrori(n)
                ElseIf Val(ctrWizard_OCRColonne.sitemaStringaNumerica(GridControl1(n, colSPessoreMM).Text)) = 0 Then
                    For m As Integer = 1 To GridControl1.ColCount
                        GridControl1(n, m).TextColor = Color.Red
                    Next
                    dictRigheErrori.Add(n, "Lo strato non sarà importato poichè non è stato specificato un parametro fondamentale (Spessore) ")
                    GridControl1.RowStyles(n).CellTipText = dictRigheErrori(n)
                Else
                    For m As Integer = 1 To GridControl1.ColCount
                        GridControl1(n, m).TextColor = defaultColor
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' ntab is 1-based. The neighbour names come from pDizNome at ntab - 2 and at ntab: showing
    ''' table 2 of 3 names entries 0 and 2 in the tooltips.
    ''' </summary>
    Private Sub aggiornaLabelNavigazione(ByVal ntab As Integer, ByVal ntot As Integer)
        On Error Resume Next
        lblNaviga.Text = "Naviga tra le stratigrafie (" & ntab & " di " & ntot & ")"
        Dim struttPrec As String = String.Empty
        If ntab > 1 Then
            struttPrec = pDizNome(ntab - 2)
        End If
        Dim struttSucc As String = String.Empty
        If ntab < pDizNome.Count Then
            struttSucc = pDizNome(ntab)
        End If
        ' A single table shows a plain label and empty tooltips.
        If ntot = 1 Then
            lblNaviga.Text = "Stratigrafia"
            btnPrecedente.Tooltip = ""
            btnSuccessiva.Tooltip = ""
        Else
            lblNaviga.Text = "Naviga tra le stratigrafie (" & ntab & " di " & ntot & ")"
            btnPrecedente.Tooltip = "Torna alla struttura " & struttPrec
            btnSuccessiva.Tooltip = "Vai alla struttura " & struttSucc
        End If
        ' The buttons stay within the first and last table.
        btnPrecedente.Enabled = (ntab > 1)
        btnSuccessiva.Enabled = (ntab < ntot)
    End Sub

    ''' <summary>
    ''' The type is set before the direction, because a type change that alters the selection
    ''' refills the direction list through ComboCategoria_SelectedIndexChanged.
    ''' </summary>
    Private Sub caricaControlli(ByVal nTab As Integer)
        If pDizTipo.ContainsKey(nTab) Then cmbTipo.Text = Archivi.Elementi.Opaca.FromTipoToString(pDizTipo(nTab))
        If pDizVerso.ContainsKey(nTab) Then cmbDisperdeVerso.Text = pDizVerso(nTab)
        If pDizInverti.ContainsKey(nTab) Then chkInverti.Checked = pDizInverti(nTab)
        If pDizNome.ContainsKey(nTab) Then txtNome.Text = pDizNome(nTab)
    End Sub

    ''' <summary>
    ''' Reads row 0 as lower-cased headers and returns each recognised role with its 1-based grid
    ''' column. Select Case True takes the first matching case, so order decides: "descrizione
    ''' strato" becomes PROGRESSIVO because "strato" is tested first, and "resistenza al vapore"
    ''' becomes MU before the resistance case. A later header with the same role replaces the
    ''' earlier column.
    ''' </summary>
    Private Function inferisciColonne(ByVal DT As DataTable) As Dictionary(Of ctrWizard_OCRColonne.E_COLONNA_OCR, Integer)
        Dim ret As New Dictionary(Of ctrWizard_OCRColonne.E_COLONNA_OCR, Integer)
        Dim header As String
        Dim dr As DataRow = DT.Rows(0)
        For m As Integer = 0 To dr.ItemArray.Count - 1
            header = dr.ItemArray(m).ToString.ToLower
            Select Case True
                Case header.Contains("strato") OrElse header.Contains("numero") OrElse header.Trim = "n" OrElse header.Trim = "n°" OrElse header.Trim = "n."
                    If ret.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.PROGRESSIVO) Then
                        ret(ctrWizard_OCRColonne.E_COLONNA_OCR.PROGRESSIVO) = m + 1
                    Else
                        ret.Add(ctrWizard_OCRColonne.E_COLONNA_OCR.PROGRESSIVO, m + 1)
                    End If
                Case header.Contains("descri") OrElse header.Contains("nome")
                    If ret.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.NOME) Then
                        ret(ctrWizard_OCRColonne.E_COLONNA_OCR.NOME) = m + 1
                    Else
                        ret.Add(ctrWizard_OCRColonne.E_COLONNA_OCR.NOME, m + 1)
                    End If
                    colonnaTesto = m + 1
                ' Only one thickness unit survives: any earlier thickness role is removed, and the
                ' unit read from the whole column picks the new key.
                Case header.Contains("spess") OrElse header.Trim = "s"
                    If ret.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_MM) Then ret.Remove(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_MM)
                    If ret.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_CM) Then ret.Remove(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_CM)
                    If ret.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_M) Then ret.Remove(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_M)
                    Select Case riconosciUMSpessore(DT, m)
                        Case E_UMSpessore.MILLIMETRI
                            ret.Add(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_MM, m + 1)
                        Case E_UMSpessore.CENTIMETRI
                            ret.Add(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_CM, m + 1)
                        Case E_UMSpessore.METRI
                            ret.Add(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_M, m + 1)
                    End Select
                Case header.Contains("condutti") OrElse header.Contains("lambda") OrElse header.Contains("cond.")
                    If ret.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.LAMBDA) Then
                        ret(ctrWizard_OCRColonne.E_COLONNA_OCR.LAMBDA) = m + 1
                    Else
                        ret.Add(ctrWizard_OCRColonne.E_COLONNA_OCR.LAMBDA, m + 1)
                    End If
                Case header.Contains("superfici") OrElse header.Contains("rho") OrElse header.Contains("densit") OrElse header.Trim = "m.v."
                    If ret.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.RO) Then
                        ret(ctrWizard_OCRColonne.E_COLONNA_OCR.RO) = m + 1
                    Else
                        ret.Add(ctrWizard_OCRColonne.E_COLONNA_OCR.RO, m + 1)
                    End If
                Case header.Contains("vapore") OrElse header.Contains("coeff") OrElse header.Contains("fattore") OrElse header.Trim = "r.v."
                    If ret.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.MU) Then
                        ret(ctrWizard_OCRColonne.E_COLONNA_OCR.MU) = m + 1
                    Else
                        ret.Add(ctrWizard_OCRColonne.E_COLONNA_OCR.MU, m + 1)
                    End If
                ' As with thickness, only one capacity unit is kept.
                Case header.Contains("calore") OrElse header.Contains("capacit")
                    If ret.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.CAPACITA_KJ) Then ret.Remove(ctrWizard_OCRColonne.E_COLONNA_OCR.CAPACITA_KJ)
                    If ret.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.CAPACITA_J) Then ret.Remove(ctrWizard_OCRColonne.E_COLONNA_OCR.CAPACITA_J)
                    Select Case riconosciUMCapacità(DT, m)
                        Case E_UMCapacità.KJ
                            ret.Add(ctrWizard_OCRColonne.E_COLONNA_OCR.CAPACITA_KJ, m + 1)
                        Case E_UMCapacità.J
                            ret.Add(ctrWizard_OCRColonne.E_COLONNA_OCR.CAPACITA_J, m + 1)
                    End Select
                ' AndAlso binds tighter than OrElse: this matches "resistenza" without "vapore",
                ' or a header that is exactly "r".
                Case header.Contains("resistenza") AndAlso Not header.Contains("vapore") OrElse header.Trim = "r"
                    If ret.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.R) Then
                        ret(ctrWizard_OCRColonne.E_COLONNA_OCR.R) = m + 1
                    Else
                        ret.Add(ctrWizard_OCRColonne.E_COLONNA_OCR.R, m + 1)
                    End If
            End Select
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Rebuilds configColonne from the header combo boxes. The position of the matching description
    ''' becomes the role, and for each role only the leftmost column is kept.
    ''' </summary>
    Private Sub salvaConfigurazioneColonne()
        Dim ret As New Dictionary(Of ctrWizard_OCRColonne.E_COLONNA_OCR, Integer)

        For m As Integer = 1 To GridControl1.ColCount
            For j As Integer = 0 To ssc.Count - 1
                If GridControl1(1, m).CellValue = ssc(j).ToString Then
                    If Not ret.ContainsKey(j) Then
                        ret.Add(j, m)
                    End If
                End If
            Next
        Next
        configColonne = ret
    End Sub

    ''' <summary>
    ''' Any description containing predalle, solaio or soletta makes the table a floor. Otherwise
    ''' the caller's structure kind decides, and an unlisted kind gives a wall. colonnaDescrizione
    ''' is 0-based.
    ''' </summary>
    Private Function inferisciTipo(ByVal DT As DataTable, ByVal colonnaDescrizione As Integer) As Archivi.Elementi.Opaca.E_TIPO
        For n As Integer = 0 To DT.Rows.Count - 1
            Select Case True
                Case DT.Rows(n).ItemArray(colonnaDescrizione).ToString.ToLower.Contains("predalle") OrElse DT.Rows(n).ItemArray(colonnaDescrizione).ToString.ToLower.Contains("solaio") OrElse DT.Rows(n).ItemArray(colonnaDescrizione).ToString.ToLower.Contains("soletta")
                    Return Archivi.Elementi.Opaca.E_TIPO.PAVIMENTO
            End Select
        Next
        Select Case pTipoStruttura
            Case frmTermolog.E_QUALE_STRUTTURA.E_PARETE
                Return Archivi.Elementi.Opaca.E_TIPO.PARETE
            Case frmTermolog.E_QUALE_STRUTTURA.E_PAVIMENTO
                Return Archivi.Elementi.Opaca.E_TIPO.PAVIMENTO
            Case frmTermolog.E_QUALE_STRUTTURA.E_SOFFITTO
                Return Archivi.Elementi.Opaca.E_TIPO.SOFFITTO
            Case frmTermolog.E_QUALE_STRUTTURA.E_PORTA
                Return Archivi.Elementi.Opaca.E_TIPO.PORTA
            Case frmTermolog.E_QUALE_STRUTTURA.E_COPERTURA
                Return Archivi.Elementi.Opaca.E_TIPO.COPERTURA
        End Select
        Return Archivi.Elementi.Opaca.E_TIPO.PARETE
    End Function

    ''' <summary>
    ''' Sums the whole thickness column (non-numeric cells add 0) and compares it with 2 × the
    ''' multiplier: 2 for m, 200 for cm, 2000 for mm. A metre column summing 0.35 gives SUD.
    ''' </summary>
    Private Function inferisciVerso(ByVal DT As DataTable, ByVal colonnaSpessore As Integer) As String
        Dim somma As Double = 0
        Dim moltiplicatore As Double = 1
        For n As Integer = 0 To DT.Rows.Count - 1
            somma += Val(ctrWizard_OCRColonne.sitemaStringaNumerica(DT.Rows(n).ItemArray(colonnaSpessore).ToString))
        Next
        ' The multiplier comes from the mapped role, not from the column passed in; a millimetre
        ' column summing 2500 exceeds 2000 and gives NORD.
        If configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_MM) Then
            moltiplicatore = 1000.0
        ElseIf configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_CM) Then
            moltiplicatore = 100.0
        ElseIf configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_M) Then
            moltiplicatore = 1.0
        End If

        If somma > 2 * moltiplicatore Then Return clGlobal.VERSO_DaEnumAStringa(clGlobal.E_VERSO.NORD)
        Return clGlobal.VERSO_DaEnumAStringa(clGlobal.E_VERSO.SUD)
    End Function

    ''' <summary>
    ''' Finds the last row mentioning intern and the last mentioning estern, and asks for inversion
    ''' when the outer one comes first: external plaster on row 2 and internal on row 7 give True.
    ''' With neither found both stay 0 and the answer is False; with only an internal row past row 0
    ''' it is True.
    ''' </summary>
    Private Function inferisciOrdine(ByVal DT As DataTable, ByVal colonnaDescrizione As String) As Boolean
        Dim riga1 As Integer = 0
        Dim riga2 As Integer = 0
        For n As Integer = 0 To DT.Rows.Count - 1
            If DT.Rows(n).ItemArray(colonnaDescrizione).ToString.ToLower.Contains("intern") Then
                riga1 = n
            End If
            If DT.Rows(n).ItemArray(colonnaDescrizione).ToString.ToLower.Contains("estern") Then
                riga2 = n
            End If
        Next
        If riga2 < riga1 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Builds an untyped copy of the layer rows; both column arguments are 1-based. Row 0 is always
    ''' dropped as the header. A row is also dropped when its description or thickness is empty, its
    ''' thickness is not numeric or is zero, or its description mentions resistenza, adduttanza or
    ''' liminare.
    ''' </summary>
    Private Function rimuoviHeaderEAdduttanze(ByVal DT As DataTable, ByVal colonnaDescrizione As Integer, ByVal colonnaSpessore As Integer) As DataTable
        Dim ret As New DataTable
        For n As Integer = 0 To DT.Columns.Count - 1
            ret.Columns.Add(New DataColumn(DT.Columns(n).ColumnName))
        Next
        For n As Integer = 1 To DT.Rows.Count - 1
            If DT.Rows(n).ItemArray(colonnaDescrizione - 1).ToString.Trim = "" Then Continue For
            If DT.Rows(n).ItemArray(colonnaSpessore - 1).ToString.Trim = "" Then Continue For
            ' Only cells that IsNumeric accepts pass; text carrying a unit, such as "12 mm", does
            ' not.
            If Not IsNumeric(DT.Rows(n).ItemArray(colonnaSpessore - 1).ToString) Then Continue For
            If Val(DT.Rows(n).ItemArray(colonnaSpessore - 1).ToString) = 0 Then Continue For
            If DT.Rows(n).ItemArray(colonnaDescrizione - 1).ToString.ToLower.Contains("resistenza") Then Continue For
            If DT.Rows(n).ItemArray(colonnaDescrizione - 1).ToString.ToLower.Contains("adduttanza") Then Continue For
            If DT.Rows(n).ItemArray(colonnaDescrizione - 1).ToString.ToLower.Contains("liminare") Then Continue For
            ret.ImportRow(DT.Rows(n))
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Scans the whole column, header included. Any cell with mm or cm decides first, mm before cm
    ''' within a row. Then any cell with m means metres, and a column with no unit gives
    ''' millimetres: "Spessore [m]" gives METRI, "Spessore (cm)" CENTIMETRI.
    ''' </summary>
    Private Function riconosciUMSpessore(ByVal DT As DataTable, ByVal colonnaSpessore As Integer) As E_UMSpessore
        For n As Integer = 0 To DT.Rows.Count - 1
            If DT.Rows(n).ItemArray(colonnaSpessore).ToString.ToLower.Contains("mm") Then Return E_UMSpessore.MILLIMETRI
            If DT.Rows(n).ItemArray(colonnaSpessore).ToString.ToLower.Contains("cm") Then Return E_UMSpessore.CENTIMETRI
        Next
        For n As Integer = 0 To DT.Rows.Count - 1
            If DT.Rows(n).ItemArray(colonnaSpessore).ToString.ToLower.Contains("m") Then Return E_UMSpessore.METRI
        Next
        Return E_UMSpessore.MILLIMETRI
    End Function

    ''' <summary>
    ''' Any cell containing j but not kj marks joules, e.g. "J/kgK"; "kJ/kgK" or no unit at all
    ''' gives kilojoules.
    ''' </summary>
    Private Function riconosciUMCapacità(ByVal DT As DataTable, ByVal colonnaCapacità As Integer) As E_UMCapacità
        For n As Integer = 0 To DT.Rows.Count - 1
            If DT.Rows(n).ItemArray(colonnaCapacità).ToString.ToLower.Contains("j") AndAlso Not DT.Rows(n).ItemArray(colonnaCapacità).ToString.ToLower.Contains("kj") Then Return E_UMCapacità.J
        Next
        Return E_UMCapacità.KJ
    End Function

    ''' <summary>
    ''' Returns False without writing when there are no tables, or when the roles lack a
    ''' description, a thickness, or both lambda and R. Otherwise it returns True after the loop,
    ''' whatever each write did. The shown table and the header roles are saved first so the last
    ''' edits count.
    ''' </summary>
    Public Function creaStrutture() As Boolean
        On Error Resume Next
        If IsNothing(plistaDataTable) OrElse plistaDataTable.Count = 0 Then Return False
        salvaTabellaSuIndice(pIndiceTabellaAttuale)
        salvaConfigurazioneColonne()
        ' soloR means lambda is unmapped, so every conductivity comes from R. conR is set for a
        ' row whose lambda reads 0 where R can stand in, and is cleared after each row.
        Dim soloR As Boolean = False
        Dim conR As Boolean = False
        Dim SPESSOREMM As Double = 0

        If configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.NOME) AndAlso
            (configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_CM) OrElse
             configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_M) OrElse
             configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_MM)) Then
            If configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.LAMBDA) Then
            ElseIf configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.R) Then
                soloR = True
            Else
                Return False
            End If
        Else
            Return False
        End If

        Dim tipo As String = "Parete"
        Dim nome As String
        Dim verso As String = "Esterno"

        Dim dtc As DataTable
        Dim inizio, fine, step1, colSpessore As Integer
        Dim nTot As Integer = 0
        Dim Connessione As SqlCeConnection = Nothing

        ' One connection is opened around the whole loop and closed after it.
        clHelperDBSqlCE.ApriConnessione(Connessione, nomeDB, True)
        ' Type, name and direction of each table come from the dictionaries, not from the
        ' controls.
        For N As Integer = 0 To plistaDataTable.Count - 1
            tipo = Archivi.Elementi.Opaca.FromTipoToString(pDizTipo(N))
            nome = pDizNome(N)
            verso = pDizVerso(N)
            ' The id is read again for each table, so each structure's code follows the one just
            ' written.
            Dim ido As Integer = clCollezioneOpache.LastID(nomeDB, Nothing, False, False) + 1
            Dim o As New Archivi.Elementi.Opaca(clGlobal.prog, clGlobal.folderTemp)
            o.Normalizza(Abilitazione.CodiceClienteStrong)
            o.NomeDB = nomeDB
            o.Nome = frmWizard_Tabula.bonificaNome(nome)
            ' The code is the first three letters of the type plus the id padded to three digits:
            ' type Parete with id 42 gives PAR042.
            o.Codice = tipo.Substring(0, 3).ToUpper & ido.ToString("000")
            o.SetTipo(pDizTipo(N))
            o.DisperdeVerso = verso

            ' For the row filter, millimetre is tried first, then centimetre, then metre.
            If configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_MM) Then
                colSpessore = configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_MM)
            ElseIf configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_CM) Then
                colSpessore = configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_CM)
            ElseIf configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_M) Then
                colSpessore = configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_M)
            End If

            dtc = rimuoviHeaderEAdduttanze(plistaDataTable(N), configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.NOME), colSpessore)

            ' With the invert flag the layers are walked from last to first.
            If pDizInverti.ContainsKey(N) AndAlso pDizInverti(N) Then
                inizio = dtc.Rows.Count - 1
                fine = 0
                step1 = -1
            Else
                inizio = 0
                fine = dtc.Rows.Count - 1
                step1 = 1
            End If
            For n1 As Integer = inizio To fine Step step1
                Dim m As New Archivi.Elementi.Materiale
                m.Normalizza(Abilitazione.CodiceClienteStrong)
                m.Capacita = 1
                m.Lambda = 1
                m.Ro = 1000
                m.MuA = 0
                m.MuU = 0
                m.Spessore = 0

                m.Nome = frmWizard_Tabula.bonificaNome(dtc.Rows(n1)(configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.NOME) - 1).ToString)

                ' Thickness is converted to millimetres after commas become dots, since Val reads
                ' only a dot: "0,25" in metres gives 250, and "2,5" in centimetres gives 25.
                If configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_MM) Then
                    SPESSOREMM = Val(dtc.Rows(n1)(configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_MM) - 1).ToString.Replace(",", "."))
                ElseIf configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_CM) Then
                    SPESSOREMM = Val(dtc.Rows(n1)(configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_CM) - 1).ToString.Replace(",", ".")) * 10
                ElseIf configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_M) Then
                    SPESSOREMM = Val(dtc.Rows(n1)(configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.SPESSORE_M) - 1).ToString.Replace(",", ".")) * 1000
                End If

                If configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.LAMBDA) Then
                    m.Lambda = Val(dtc.Rows(n1)(configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.LAMBDA) - 1).ToString.Replace(",", "."))
                End If
                ' A zero lambda switches to R when R is unmapped or this row's R is nonzero; an
                ' unmapped R then drops the row below.
                If m.Lambda = 0 AndAlso (Not configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.R) OrElse
                   Val(dtc.Rows(n1)(configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.R) - 1).ToString.Replace(",", ".")) <> 0) Then
                    conR = True
                End If
                If soloR Or conR Then
                    If Not configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.R) Then
                        conR = False
                        Continue For
                    Else
                        Dim resistenza As Double = Val(dtc.Rows(n1)(configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.R) - 1).ToString.Replace(",", "."))
                        ' Lambda is the thickness in metres over R: 250 mm with R 0.5 gives 0.5. A
                        ' zero R leaves lambda 0, and the row is skipped further down.
                        If resistenza <> 0 Then m.Lambda = (SPESSOREMM / 1000) / resistenza Else m.Lambda = 0
                    End If
                End If
                ' If RO or MU is unmapped, the dictionary lookup raises and On Error Resume Next
                ' moves to the next line, so the value set above stays (Ro 1000, MuA 0).
                m.Ro = Val(dtc.Rows(n1)(configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.RO) - 1).ToString.Replace(",", "."))
                m.MuA = Val(dtc.Rows(n1)(configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.MU) - 1).ToString.Replace(",", "."))
                m.MuU = m.MuA
                ' Capacity is kept in kJ: a J value of 1000 becomes 1.
                If configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.CAPACITA_KJ) Then
                    m.Capacita = Val(frmWizard_Tabula.bonificaNumero(dtc.Rows(n1)(configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.CAPACITA_KJ) - 1).ToString.Replace(",", ".")))
                ElseIf configColonne.ContainsKey(ctrWizard_OCRColonne.E_COLONNA_OCR.CAPACITA_J) Then
                    m.Capacita = Val(frmWizard_Tabula.bonificaNumero(dtc.Rows(n1)(configColonne(ctrWizard_OCRColonne.E_COLONNA_OCR.CAPACITA_J) - 1).ToString.Replace(",", "."))) / 1000
                End If
                m.Tipo = 99
                m.Categoria = "Varie"
                ' Rows whose lambda is still 0 add no layer.
                If m.Lambda = 0 Then Continue For
                ' ConfrontaMateriale is True when no such material is stored; on a match the stored one is loaded by name
                ' instead of a new record being written.
                If Not clCollezioneMateriali.ConfrontaMateriale(m, nomeDB) Then
                    m.RetrieveFromName(nomeDB, m.Nome, "", Nothing)
                Else
                    m.writeOnDB(nomeDB, False, False, Nothing)
                End If
                ' Thickness is set after the material is written or reloaded, so the material
                ' record gets the 0 set above and only the layer in the structure carries the
                ' thickness.
                m.Spessore = SPESSOREMM
                o.Materiali.Add(m)
                conR = False
            Next
            ' Surface resistances are reset before C and U are computed from the collected layers,
            ' and the structure is then written.
            o.ResettaAdduttanze(Nothing)
            o.CalcolaC()
            o.CalcolaU()
            o.writeOnDB(nomeDB, True, False, False, Nothing)
            ' A nonzero id counts as a stored structure in the statistics call below.
            If o.Id <> 0 Then nTot += 1
        Next

        clHelperDBSqlCE.ChiudiDB(Connessione)

        Statistica.Stat_HelpSelfService(clGlobal.prog.moduloStat, Abilitazione.EmailCliente, Abilitazione.CodiceClienteStrong.ToString, "Tabula_Fine_" & nTot.ToString)
        Return True
    End Function

    ''' <summary>
    ''' Refills the loss-direction list for the chosen opaque type.
    ''' </summary>
    Private Sub ComboCategoria_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbTipo.SelectedIndexChanged
        On Error Resume Next
        clGlobal.RiempiComboConVerso(cmbDisperdeVerso, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, TipoOpacaSelezionata, clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE, False, False)
    End Sub

    ''' <summary>
    ''' Sets each data column to 100 px and the icon column to 30, then gives the leftover width to
    ''' the description column, or to grid column 2 if none: a 700 px grid with four data columns
    ''' gets 270 px extra. The header row is made two rows high to fit the combo boxes.
    ''' </summary>
    Private Sub ctrWizard_OCRColonne_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        GridControl1.BeginUpdate()
        Dim width As Integer = GridControl1.Width - IIf(GridControl1.VScrollBar.Enabled, SystemInformation.VerticalScrollBarWidth, 0)
        Dim colWidth As Integer = 0
        For n As Integer = 1 To GridControl1.ColCount - 1
            GridControl1.ColWidths(n) = 100
            colWidth += GridControl1.ColWidths(n)
        Next
        GridControl1.ColWidths(GridControl1.ColCount) = 30
        colWidth += GridControl1.ColWidths(GridControl1.ColCount)
        Dim diff As Integer = width - colWidth
        If diff > 0 Then
            If colonnaTesto <> -1 Then
                GridControl1.ColWidths(colonnaTesto) += diff
            Else
                GridControl1.ColWidths(2) += diff
            End If
        End If

        If GridControl1.RowCount >= 1 Then GridControl1.RowHeights(1) = GridControl1.DefaultRowHeight * 2
        GridControl1.EndUpdate()
    End Sub

    ''' <summary>
    ''' Saves the shown table and the header roles before moving back; the index is clamped at 0.
    ''' </summary>
    Private Sub ButtonX1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrecedente.Click
        salvaTabellaSuIndice(pIndiceTabellaAttuale)
        salvaConfigurazioneColonne()
        pIndiceTabellaAttuale -= 1
        If pIndiceTabellaAttuale < 0 Then pIndiceTabellaAttuale = 0
        mostraTabellaDaIndice(pIndiceTabellaAttuale)
        txtNome.Focus()
    End Sub

    ''' <summary>
    ''' Moves forward the same way, clamped at the last table; mostraTabella applies the saved roles
    ''' to the next table.
    ''' </summary>
    Private Sub ButtonX2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSuccessiva.Click
        salvaTabellaSuIndice(pIndiceTabellaAttuale)
        salvaConfigurazioneColonne()
        pIndiceTabellaAttuale += 1
        If pIndiceTabellaAttuale > plistaDataTable.Count - 1 Then pIndiceTabellaAttuale = plistaDataTable.Count - 1
        mostraTabellaDaIndice(pIndiceTabellaAttuale)
        txtNome.Focus()
    End Sub

    ''' <summary>
    ''' Toggles header hiding and redraws the current table; the link text names the next action.
    ''' </summary>
    Private Sub LinkLabelIntestazione_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelIntestazione.LinkClicked
        pNascondiHeaders = Not pNascondiHeaders
        If pNascondiHeaders Then
            LinkLabelIntestazione.Text = "Mostra l'intestazione"
        Else
            LinkLabelIntestazione.Text = "Nascondi l'intestazione"
        End If
        mostraTabellaDaIndice(pIndiceTabellaAttuale)
    End Sub

    Private Sub GridControl1_CellClick(ByVal sender As Object, ByVal e As GridCellClickEventArgs) Handles GridControl1.CellClick
        On Error Resume Next
        Dim rowIndex As Integer = GridControl1.CurrentCell.RowIndex
        Dim colIndex As Integer = GridControl1.CurrentCell.ColIndex

        ' A click on the last cell of the header row calls RemoveRange with rowIndex as both
        ' bounds, which here is grid row 1.
        If rowIndex = 1 AndAlso colIndex = GridControl1.ColCount Then
            GridControl1.Rows.RemoveRange(rowIndex, rowIndex)
        End If
    End Sub

End Class
