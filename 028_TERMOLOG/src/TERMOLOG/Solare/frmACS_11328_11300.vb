' Dialog that edits the hot-water (ACS) settings of a clSolare instance handed to the constructor,
' together with a semicolon-separated string of activity-type/Nu pairs for non-residential
' buildings. The constructor first builds the combos and the two Syncfusion grids (InitForm), then
' copies the instance's values into the controls (Carica). While Carica runs, pStoCaricando is
' raised so that combo events fired by loading do not rebuild the activity grid. The Load event
' shows the panel matching the classification and re-applies the system type and its distribution
' efficiency. OK first turns the activity grid into MEMO_TipoAttivitaACS_2014, then Salva writes
' every control back onto the same instance; Cancel closes without writing anything.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports System.Collections.Specialized
Imports TERMOLOG.Archivi.mdTipoAttivita_ACS_NonResidenziale
Imports TERMOLOG.Archivi.clProgetto


Namespace TERMOLOG.Solare
Public Class frmACS_11328_11300
#Region "Proprieta"
    ''' <summary>
    ''' Object edited in place by Salva. It must be assigned before InitForm runs, because InitForm
    ''' and the combo events it triggers read its Legge90 value.
    ''' </summary>
    Public Property IstanzaSolare() As TERMOLOG.Archivi.Solare.clSolare
    ''' <summary>
    ''' Pairs stored as "type;Nu;" repeated, with the type as the numeric enum value written by Str.
    ''' It is rebuilt from the grid on OK and is readable by the caller afterwards.
    ''' </summary>
    Public Property MEMO_TipoAttivitaACS_2014 As String = ""

    ''' <summary>
    ''' Last classification seen by the classification combo handler. It selects the choice list and
    ''' the default type for the activity grid.
    ''' </summary>
    Private Property pClassificazione As E_CLASSIFICAZIONE
    ''' <summary>
    ''' True only while Carica copies stored values into the controls, so the classification handler
    ''' does not empty the activity grid being loaded.
    ''' </summary>
    Private Property pStoCaricando As Boolean = False
    ''' <summary>
    ''' Activity types offered in column 1 of Grid_TipoAttivita_ACS, recomputed from
    ''' pClassificazione each time the grid is rebuilt.
    ''' </summary>
    Private Property pitemsTipologiaAttivitaACS As StringCollection
#End Region

#Region "Controlli bottoni"
    ''' <summary>
    ''' With On Error Resume Next, a statement that raises an error is skipped and the rest still
    ''' run, so the dialog closes with OK even if part of the save failed.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles OK_Button.Click
        On Error Resume Next

        ' controllo returns True unconditionally, so this check never stops the save.
        If Not controllo() Then Exit Sub

        ' Must run before Salva, because Salva copies MEMO_TipoAttivitaACS_2014 onto the instance
        ' and would otherwise store the string loaded at construction.
        SalvaDati_ACS_NonResidenziale_2014()
        Salva()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

#End Region

#Region "Controlli form"


    ''' <summary>
    ''' Writes every control back onto IstanzaSolare. An empty text box becomes 0, and any other
    ''' text is parsed by CDbl or CInt with the current culture's separators.
    ''' </summary>
    Private Sub Salva()
        On Error Resume Next

        IstanzaSolare.ACS_UNI_TS_11300_2008 = False
        IstanzaSolare.Classificazione = clDati.CLASSIFICAZIONE_Da_String_a_Enum(cmbClassificazione.Text)

        If txtSTotAppMin50_2008.Text = "" Then
            IstanzaSolare.STotAppMin50_2008 = 0
        Else
            IstanzaSolare.STotAppMin50_2008 = CDbl(txtSTotAppMin50_2008.Text)
        End If

        If txtSTotAppMagg200_2008.Text = "" Then
            IstanzaSolare.STotAppMagg200_2008 = 0
        Else
            IstanzaSolare.STotAppMagg200_2008 = CDbl(txtSTotAppMagg200_2008.Text)
        End If

        IstanzaSolare.serie_NAppACS_2008 = ""
        IstanzaSolare.serie_SupAppACS_2008 = ""
        ' Reads the apartment grid from row 1 and stops at the first row whose count cell is
        ' empty. For example, counts 3 and 5 with surfaces 40 and 55.5 give "3;5;" and "40;55.5;",
        ' each with a trailing separator that Carica relies on.
        For i As Short = 1 To GridAcs_2008.RowCount
            If GridAcs_2008.Item(i, 1).Text <> "" Then
                IstanzaSolare.serie_NAppACS_2008 &= GridAcs_2008.Item(i, 1).CellValue.ToString & ";"
                IstanzaSolare.serie_SupAppACS_2008 &= GridAcs_2008.Item(i, 2).CellValue.ToString & ";"
            Else
                Exit For
            End If
        Next i


        If txtSTotApp_2014.Text = "" Then
            IstanzaSolare.STotApp_2014 = 0
        Else
            IstanzaSolare.STotApp_2014 = CDbl(txtSTotApp_2014.Text)
        End If

        IstanzaSolare.boolApp35_2014 = RadioApp35_2014.Checked
        IstanzaSolare.boolApp35_50_2014 = RadioApp35_50_2014.Checked
        IstanzaSolare.boolApp50_200_2014 = RadioApp50_200_2014.Checked
        IstanzaSolare.boolApp200_2014 = RadioApp200_2014.Checked

        ' Both values are stored as combo positions, so the item order in
        ' CaricaComboTipoAttivitaACS_StelleACS_2008 is part of the stored data.
        IstanzaSolare.TipoAttivita = cmbTipoAttivitaACS_2008.SelectedIndex
        IstanzaSolare.Stelle_2008 = cmbStelleACS_2008.SelectedIndex

        If txtNLetti_2008.Text = "" Then
            IstanzaSolare.NLetti_2008 = 0
        Else
            ' Parsed as a Double then rounded to an Integer, so a decimal area entered for the
            ' index 8 activity is stored rounded. For example, 12.6 becomes 13, and 12.5 becomes
            ' 12 because CInt rounds halves to even.
            IstanzaSolare.NLetti_2008 = CInt(CDbl(txtNLetti_2008.Text))
        End If

        If txtNPasti_2008.Text = "" Then
            IstanzaSolare.NPasti_2008 = 0
        Else
            IstanzaSolare.NPasti_2008 = CInt(txtNPasti_2008.Text)
        End If

        ' Copies the string built by SalvaDati_ACS_NonResidenziale_2014 just before this call.
        IstanzaSolare.MEMO_TipoAttivitaACS_2014 = MEMO_TipoAttivitaACS_2014

        If txtTetaEr.Text = "" Then
            IstanzaSolare.tetaEr = 0
        Else
            IstanzaSolare.tetaEr = CDbl(txtTetaEr.Text)
        End If

        IstanzaSolare.ValutaAutomaticamente_tetaO = chkValutaAutomaticamente_TetaO.Checked

        If txtTetaO.Text = "" Then
            IstanzaSolare.tetaO = 0
        Else
            IstanzaSolare.tetaO = CDbl(txtTetaO.Text)
        End If

        If txtEtaW_er.Text = "" Then
            IstanzaSolare.EtaW_er = 0
        Else
            IstanzaSolare.EtaW_er = CDbl(txtEtaW_er.Text)
        End If

        ' Stored as the combo position, matching the index passed to CalcolaEtaDACS_2013.
        IstanzaSolare.TipologiaSistema = cmbTipologiaSistemaACS.SelectedIndex

        If txtEtaW_d.Text = "" Then
            IstanzaSolare.EtaW_d = 0
        Else
            IstanzaSolare.EtaW_d = CDbl(txtEtaW_d.Text)
        End If
    End Sub

    ''' <summary>
    ''' Replaces a typed '.' or ',' with the program's decimal separator in the surface column of
    ''' the apartment grid.
    ''' </summary>
    Private Sub GridAcs_2008_CurrentCellKeyPress(ByVal sender As Object, _
ByVal e As KeyPressEventArgs) Handles GridAcs_2008.CurrentCellKeyPress
        On Error Resume Next

        Dim objCellRenderer As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer
        ' Column 1 holds apartment counts, so only column 2 gets the separator handling.
        If GridAcs_2008.CurrentCell.ColIndex > 1 Then

            If e.KeyChar.Equals(Convert.ToChar(".")) Or _
                e.KeyChar.Equals(Convert.ToChar(",")) Then
                If Asc(e.KeyChar.ToString()) <> Asc(Trim(Programma.Sep_Dec)) Then
                    e.Handled = True
                    objCellRenderer = CType(GridAcs_2008.CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                    ' The separator is appended at the end of the text rather than at the caret,
                    ' and the caret is then moved to the end.
                    objCellRenderer.ControlText = objCellRenderer.ControlText & Programma.Sep_Dec
                    objCellRenderer.TextBox.SelectionStart = objCellRenderer.TextBox.TextLength
                    objCellRenderer.TextBox.SelectionLength = 1
                End If
            End If
        End If


    End Sub

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
            Me.KeyPress

        ' Takes the second character of 1.1 converted with the current culture, which is that
        ' culture's decimal separator. For example, "1,1" gives ",".
        Dim c As String = Mid(CStr(1.1), 2, 1)

        ' 46 and 44 are the codes of '.' and ','. Either one is rewritten to the culture separator
        ' before the focused control sees it.
        If (Asc(e.KeyChar) = 46) Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(c) Then e.KeyChar = c
        End If
    End Sub
#End Region

#Region "Varie"
    ''' <summary>
    ''' The item order fixes the meaning of the indices used by
    ''' cmbTipoAttivitaACS_2008_SelectedIndexChanged and stored by Salva. For example, index 8 is
    ''' the Uffici entry and 9 is the Negozi entry.
    ''' </summary>
    Private Sub CaricaComboTipoAttivitaACS_StelleACS_2008()
        On Error Resume Next

        cmbStelleACS_2008.Items.Clear()
        cmbStelleACS_2008.Items.Add(My.Resources._1_stella)
        cmbStelleACS_2008.Items.Add(My.Resources._2_stelle)
        cmbStelleACS_2008.Items.Add(My.Resources._3_stelle)
        cmbStelleACS_2008.Items.Add(My.Resources._4_stelle)
        cmbStelleACS_2008.SelectedIndex = 0

        cmbTipoAttivitaACS_2008.Items.Clear()
        cmbTipoAttivitaACS_2008.Items.Add(My.Resources.Hotel_senza_lavanderia)
        cmbTipoAttivitaACS_2008.Items.Add(My.Resources.Hotel_con_lavanderia)
        cmbTipoAttivitaACS_2008.Items.Add(My.Resources.Altre_attività_ricettive_diver)
        cmbTipoAttivitaACS_2008.Items.Add(My.Resources.Attività_ospedaliera_day_hospi)
        cmbTipoAttivitaACS_2008.Items.Add(My.Resources.Attività_ospedaliera_con_perno)
        cmbTipoAttivitaACS_2008.Items.Add(My.Resources.Scuole)
        cmbTipoAttivitaACS_2008.Items.Add(My.Resources.Scuole_materne_e_asili_nido)
        cmbTipoAttivitaACS_2008.Items.Add(My.Resources.Attività_sportive_palestre)
        cmbTipoAttivitaACS_2008.Items.Add(My.Resources.Uffici)
        cmbTipoAttivitaACS_2008.Items.Add(My.Resources.Negozi)
        cmbTipoAttivitaACS_2008.Items.Add(My.Resources.Ristoranti)
        cmbTipoAttivitaACS_2008.Items.Add(My.Resources.Catering_e_self_service)
        cmbTipoAttivitaACS_2008.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Setting SelectedIndex fires cmbTipologiaSistemaACS_SelectedIndexChanged, which overwrites
    ''' txtEtaW_d with the value computed for the first system type.
    ''' </summary>
    Private Sub CaricaComboTipologiaACS()
        On Error Resume Next

        cmbTipologiaSistemaACS.Items.Clear()
        cmbTipologiaSistemaACS.Items.Add(My.Resources.Sistema_installato_prima_della)
        cmbTipologiaSistemaACS.Items.Add(My.Resources.Sistema_installato_dopo_la_3730)
        cmbTipologiaSistemaACS.Items.Add(My.Resources.Sistema_installato_dopo_la_3731)
        cmbTipologiaSistemaACS.SelectedIndex = 0

    End Sub


    ''' <summary>
    ''' Prepares the toolbar, panels, grid and combos once, before Carica fills them.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next

        ToolStripListaTipoAttivita_ACS.Renderer = New Strumenti.MyRendererToolbarPiatta
        btnTipoAttivita_ACS_Elimina.Image = My.Resources.Resources.elimina_16
        btnTipoAttivita_ACS_Nuova.Image = My.Resources.Resources.nuovo_

        ' All four theta-O panels are placed at the same spot, so Pannelli_TetaO can switch
        ' between them purely by visibility.
        Panel_NonResidenziale_2008.Location = Panel_Residenziale_2008.Location
        Panel_NonResidenziale_2014.Location = Panel_Residenziale_2008.Location
        Panel_Residenziale_2014.Location = Panel_Residenziale_2008.Location

        InizializzaTabellaAppartamenti_ACS()

        cmbClassificazione.Items.Clear()
        ' The classifications offered depend on the instance's Legge90 value.
        Dim tmpListaClassificazione As List(Of String) = clDati.CLASSIFICAZIONE_Lista_Stringhe_Tutte_Le_Possibili(IstanzaSolare.Legge90, False)
        For Each Item As String In tmpListaClassificazione
            cmbClassificazione.Items.Add(Item)
        Next
        ' Selecting an item fires cmbClassificazione_SelectedIndexChanged while pStoCaricando is
        ' still False. If the classification differs from the default of pClassificazione, this
        ' builds the activity grid.
        cmbClassificazione.SelectedIndex = 0
        tmpListaClassificazione = Nothing

        CaricaComboTipologiaACS()
        CaricaComboTipoAttivitaACS_StelleACS_2008()
    End Sub

    ''' <summary>
    ''' Sets up the fixed apartment grid: a hidden header column 0, a count column 1 and a surface
    ''' column 2.
    ''' </summary>
    Private Sub InizializzaTabellaAppartamenti_ACS()
        On Error Resume Next

        Strumenti.Griglia.initGriglia(GridAcs_2008, Me.BackColor, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(GridAcs_2008)
        Strumenti.Griglia.GrigliaDefaultAlignRight(GridAcs_2008)

        GridAcs_2008.NumberedRowHeaders = False

        GridAcs_2008.ColCount = 2
        ' The row count is fixed at 50, so at most 50 apartment lines can be entered and saved.
        GridAcs_2008.RowCount = 50

        GridAcs_2008.HideCols.SetRange(0, 0, True)

        ' The loop runs from 0 to RowCount inclusive, so the header row gets the left border as
        ' well.
        For i As Integer = 0 To GridAcs_2008.RowCount
            GridAcs_2008(i, 1).Borders.Left = _
                New Syncfusion.Windows.Forms.Grid.GridBorder( _
                Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom, _
                System.Drawing.Color.Silver)
        Next

        GridAcs_2008(0, 1).Text = My.Resources.N_appartamenti_con_Su_50_m_e_2

        GridAcs_2008.ColStyles.Item(1).CellValueType = GetType(Single)
        GridAcs_2008.ColStyles.Item(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        GridAcs_2008(0, 2).Text = My.Resources.Sup_utile_di_pav_appartam_m

        GridAcs_2008.ColStyles(2).CellValueType = GetType(Single)
        GridAcs_2008.ColStyles(2).Format = "0.0"

        ' The usable width is split in half, with column 1 one pixel narrower. For example, a
        ' 400-pixel grid with a 17-pixel scrollbar gives 191.5, which CInt rounds to 192 for
        ' column 2, and 190.5, which rounds to 190 for column 1.
        GridAcs_2008.Model.ColWidths.SetSize(2, CInt(((GridAcs_2008.Width - SystemInformation.VerticalScrollBarWidth) / 2)))
        GridAcs_2008.Model.ColWidths.SetSize(1, CInt(((GridAcs_2008.Width - SystemInformation.VerticalScrollBarWidth) / 2) - 1))

        GridAcs_2008.Refresh()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Always returns True, so the save is never blocked by validation.
    ''' </summary>
    Private Function controllo() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Copies the instance's stored values into the controls. The call order matters because
    ''' several assignments fire change handlers that overwrite other fields.
    ''' </summary>
    Private Sub Carica()
        On Error Resume Next

        pStoCaricando = True

        cmbClassificazione.Text = clDati.CLASSIFICAZIONE_Da_Enum_a_String(IstanzaSolare.Classificazione)

        txtSTotAppMin50_2008.Text = Format(IstanzaSolare.STotAppMin50_2008, "#,##0.0")

        txtSTotAppMagg200_2008.Text = Format(IstanzaSolare.STotAppMagg200_2008, "#,##0.0")

        'carica griglia appartamento
        Dim str_SerieAppNu() As String
        Dim str_SerieAppSu() As String
        ' Each string ends with ";", so Split yields one empty trailing element. For example,
        ' "3;5;" gives 3 elements and the loop fills rows 1 and 2. An empty string gives 1 element
        ' and no rows.
        str_SerieAppNu = Split(IstanzaSolare.serie_NAppACS_2008, ";")
        str_SerieAppSu = Split(IstanzaSolare.serie_SupAppACS_2008, ";")

        For i As Integer = 1 To (str_SerieAppNu.Length - 1)
            If str_SerieAppNu(i - 1) <> "" Then
                GridAcs_2008.Item(i, 1).CellValue = str_SerieAppNu(i - 1)
            End If

            ' The surface array is indexed with the bounds of the count array, so both strings are
            ' expected to hold the same number of entries.
            If str_SerieAppSu(i - 1) <> "" Then
                GridAcs_2008.Item(i, 2).CellValue = str_SerieAppSu(i - 1)
            End If
        Next

        txtSTotApp_2014.Text = Format(IstanzaSolare.STotApp_2014, "#,##0.0")

        RadioApp35_2014.Checked = IstanzaSolare.boolApp35_2014
        RadioApp35_50_2014.Checked = IstanzaSolare.boolApp35_50_2014
        RadioApp50_200_2014.Checked = IstanzaSolare.boolApp50_200_2014
        RadioApp200_2014.Checked = IstanzaSolare.boolApp200_2014

        ' The grid must be rebuilt, with RowCount set to 0 and the choice list taken from
        ' pClassificazione, before the stored pairs are appended to it.
        InitGrid_TipologiaAttivita_ACS()
        CaricaDati_ACS_NonResidenziale_2014()

        ' The activity is set before the stars because its change handler resets the stars to 0
        ' for the hotel entries.
        cmbTipoAttivitaACS_2008.SelectedIndex = IstanzaSolare.TipoAttivita
        cmbStelleACS_2008.SelectedIndex = IstanzaSolare.Stelle_2008

        ' Index 8 labels the field as an area, so it is shown with two decimals. Every other
        ' activity shows a whole count.
        If cmbTipoAttivitaACS_2008.SelectedIndex = 8 Then
            txtNLetti_2008.Text = Format(IstanzaSolare.NLetti_2008, "#,##0.00")
        Else
            txtNLetti_2008.Text = Format(IstanzaSolare.NLetti_2008, "0")
        End If

        txtNPasti_2008.Text = Format(IstanzaSolare.NPasti_2008, "0")

        txtTetaEr.Text = Format(IstanzaSolare.tetaEr, "#,##0.00")
        ' Checking the box fires its handler, which writes an automatically computed theta-O into
        ' txtTetaO.
        If Not IstanzaSolare.ACS_UNI_TS_11300_2008 Then chkValutaAutomaticamente_TetaO.Checked = IstanzaSolare.ValutaAutomaticamente_tetaO

        ' Runs after the checkbox, so the stored theta-O replaces the value the checkbox handler
        ' computed.
        txtTetaO.Text = Format(IstanzaSolare.tetaO, "#,##0.00")

        cmbTipologiaSistemaACS.SelectedIndex = IstanzaSolare.TipologiaSistema

        txtEtaW_er.Text = Format(IstanzaSolare.EtaW_er, "#,##0.000")
        txtEtaW_d.Text = Format(IstanzaSolare.EtaW_d, "#,##0.000")

        pStoCaricando = False
    End Sub
#End Region

#Region "Calcolo Teta0"
    ''' <summary>
    ''' Compares the new classification with pClassificazione, and only then updates
    ''' pClassificazione.
    ''' </summary>
    Private Sub cmbClassificazione_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbClassificazione.SelectedIndexChanged
        On Error Resume Next

        Dim StessaClassificazione As Boolean = False

        If pClassificazione = clDati.CLASSIFICAZIONE_Da_String_a_Enum(cmbClassificazione.Text) Then
            StessaClassificazione = True
        Else
            StessaClassificazione = False
        End If

        ' Rebuilding the grid sets RowCount to 0, so a user change of classification discards
        ' every activity row already entered.
        pClassificazione = clDati.CLASSIFICAZIONE_Da_String_a_Enum(cmbClassificazione.Text)

        'solo se la classificazione è cambiata dall'utente
        If StessaClassificazione = False And pStoCaricando = False Then InitGrid_TipologiaAttivita_ACS()

        ' Runs on every change, including those fired while loading.
        Pannelli_TetaO()
    End Sub
    ''' <summary>
    ''' Hides all four panels, then shows only the 2014 residential or the 2014 non-residential
    ''' panel, based on the classification currently in the combo. The 2008 panels stay hidden here.
    ''' </summary>
    Private Sub Pannelli_TetaO()
        On Error Resume Next

        Panel_Residenziale_2008.Visible = False
        Panel_NonResidenziale_2008.Visible = False
        Panel_Residenziale_2014.Visible = False
        Panel_NonResidenziale_2014.Visible = False


        If clDati.CLASSIFICAZIONE_E_Residenziale(clDati.CLASSIFICAZIONE_Da_String_a_Enum(cmbClassificazione.Text), 0, _
                                                 IstanzaSolare.Legge90, False) Then
            Panel_Residenziale_2014.Visible = True
        Else
            Panel_NonResidenziale_2014.Visible = True
        End If


        chkValutaAutomaticamente_TetaO.Visible = True
    End Sub
    ''' <summary>
    ''' Resets every field to its default, so that each case below only needs to state what differs.
    ''' </summary>
    Private Sub cmbTipoAttivitaACS_2008_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipoAttivitaACS_2008.SelectedIndexChanged
        On Error Resume Next

        cmbStelleACS_2008.Enabled = False
        lblNLetti_2008.Enabled = True
        txtNLetti_2008.Enabled = True
        lblNLetti_2008.Text = My.Resources.N_letti
        txtNPasti_2008.Enabled = False
        lblNPasti_2008.Enabled = False

        ' Indices follow CaricaComboTipoAttivitaACS_StelleACS_2008: 0–1 are hotels and use stars,
        ' 5–6 count children, 7 counts showers, 8 is an area, 9 uses no quantity, and 10–11 count
        ' guests and meals.
        Select Case cmbTipoAttivitaACS_2008.SelectedIndex
            Case 0, 1
                cmbStelleACS_2008.Enabled = True
                cmbStelleACS_2008.SelectedIndex = 0
            Case 5, 6
                lblNLetti_2008.Text = My.Resources.N_di_bambini
            Case 7
                lblNLetti_2008.Text = My.Resources.N_docce_installate
            Case 8
                lblNLetti_2008.Text = My.Resources.Area_m
            Case 9
                txtNLetti_2008.Enabled = False
                lblNLetti_2008.Enabled = False
            Case 10, 11
                lblNLetti_2008.Text = My.Resources.N_ospiti
                lblNPasti_2008.Enabled = True
                txtNPasti_2008.Enabled = True

        End Select

    End Sub
#End Region

#Region "Tipo Attività ACS 2013"

    ''' <summary>
    ''' Overwrites any hand-typed txtEtaW_d with the value computed for the selected system type,
    ''' shown with three decimals.
    ''' </summary>
    Private Sub CalcolaEtaDACS()
        On Error Resume Next

        Dim etad As Double = cl_Distribuzione_SI_W.CalcolaEtaDACS_2013(cmbTipologiaSistemaACS.SelectedIndex)
        txtEtaW_d.Text = Format(etad, "0.000")


    End Sub
    Private Sub cmbTipologiaSistemaACS_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipologiaSistemaACS.SelectedIndexChanged
        CalcolaEtaDACS()
    End Sub

#Region "Appartamenti"
    ''' <summary>
    ''' Inserts one activity row below the current row, or at row 1 when the grid is empty. It then
    ''' fills that row with the default type for the current classification.
    ''' </summary>
    Private Sub btnTipoAttivita_ACS_Nuova_Click(sender As Object, e As EventArgs) Handles btnTipoAttivita_ACS_Nuova.Click
        On Error Resume Next

        Dim RigaDaInserire As Integer = 0

        If Grid_TipoAttivita_ACS.RowCount > 0 Then

            RigaDaInserire = Grid_TipoAttivita_ACS.CurrentCell.RowIndex
            ' A RowIndex of -1 is treated like an empty grid, so the new row goes to position 1.
            If RigaDaInserire = -1 Then RigaDaInserire = 0
        End If


        Grid_TipoAttivita_ACS.Rows.InsertRange(RigaDaInserire + 1, 1)

        'TIPO ATTIVITA ACS DI DEFAULT

        Dim TipoAttivitaDaSettareInColonna1 As E_TIPO_ATTIVITA_ACS_2013

        TipoAttivitaDaSettareInColonna1 = TipologiaAttivita_ACS_Default_RispettoAllaClassificazione(pClassificazione)

        Grid_TipoAttivita_ACS.Item(RigaDaInserire + 1, 1).Text = TipoAttivita_ACS_2013_DaEnum_aString(TipoAttivitaDaSettareInColonna1)

        ' Also sets the Nu column of the new row and moves the current cell to it when the type
        ' needs a Nu.
        TipologiaAttivita_ACS_SettaNu_RispettoSceltaTipo(RigaDaInserire + 1, TipoAttivitaDaSettareInColonna1)

        AbilitaDisabilita_EliminaTipologiaAttivita_ACS()
    End Sub
    ''' <summary>
    ''' After confirmation, removes the current activity row and reselects the same row index if any
    ''' rows remain.
    ''' </summary>
    Private Sub btnTipoAttivita_ACS_Elimina_Click(sender As Object, e As EventArgs) Handles btnTipoAttivita_ACS_Elimina.Click
        On Error Resume Next

        If MsgBox(My.Resources.Si_desidera_eliminare_la_tipol, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.No Then

            Exit Sub
        End If

        Grid_TipoAttivita_ACS.EndUpdate()

        Dim RigaDaEliminare As Integer

        RigaDaEliminare = Grid_TipoAttivita_ACS.CurrentCell.RowIndex

        ' RemoveRange takes a first and a last row, so passing the same index twice removes
        ' exactly the current row.
        Grid_TipoAttivita_ACS.Rows.RemoveRange(RigaDaEliminare, RigaDaEliminare)
        If Grid_TipoAttivita_ACS.RowCount > 0 Then Grid_TipoAttivita_ACS.CurrentCell.SetPositionNoActivate(RigaDaEliminare, _
                                                                                                           1)
        Grid_TipoAttivita_ACS.EndUpdate()
        Grid_TipoAttivita_ACS.Refresh()

        AbilitaDisabilita_EliminaTipologiaAttivita_ACS()
    End Sub
    ''' <summary>
    ''' Fills columns 2 and 3 of a row from its type. A type that needs Nu gets its description and
    ''' an editable Double set to 0; any other type gets "-" in both columns, stored as text.
    ''' </summary>
    Private Sub TipologiaAttivita_ACS_SettaNu_RispettoSceltaTipo(ByVal riga As Integer, ByVal E_TIPO_ATTIVITA_ACS_2013 As _
           E_TIPO_ATTIVITA_ACS_2013)
        On Error Resume Next

        If TipoAttivita_ACS_2013_DaEnum_RichiedeNu(E_TIPO_ATTIVITA_ACS_2013) = True Then

            Grid_TipoAttivita_ACS.Item(riga, 2).Text = TipoAttivita_ACS_2013_DaEnum_aStringaNu(E_TIPO_ATTIVITA_ACS_2013)

            Grid_TipoAttivita_ACS.Item(riga, 3).CellValueType = GetType(Double)
            Grid_TipoAttivita_ACS.Item(riga, 3).Format = "#,##0.0"

            Grid_TipoAttivita_ACS.Item(riga, 3).CellValue = 0

            ' Places the editing focus on the new Nu cell, so the user can type the value straight
            ' away.
            Grid_TipoAttivita_ACS.CurrentCell.MoveTo(riga, 3)
        Else

            Grid_TipoAttivita_ACS.Item(riga, 2).Text = "-"

            Grid_TipoAttivita_ACS.Item(riga, 3).CellValueType = GetType(String)
            Grid_TipoAttivita_ACS.Item(riga, 3).Text = "-"


        End If
    End Sub
    ''' <summary>
    ''' Column indices of Grid_TipoAttivita_ACS. Column 0 is hidden.
    ''' </summary>
    Private Enum E_COLONNA_TIPOATT_ACS As Integer
        TIPO_ATTIVITA_ACS = 1

        DESCRIZIONE_NU = 2
        NU = 3
    End Enum
    ''' <summary>
    ''' Deletion stays enabled only while the grid has rows and the current cell is below the
    ''' header.
    ''' </summary>
    Private Sub AbilitaDisabilita_EliminaTipologiaAttivita_ACS()
        On Error Resume Next

        btnTipoAttivita_ACS_Elimina.Enabled = (Grid_TipoAttivita_ACS.RowCount > 0 And Grid_TipoAttivita_ACS.CurrentCell.RowIndex > 0)
    End Sub


    ''' <summary>
    ''' After a choice in the type drop-down, the row's Nu columns are reset for the picked type.
    ''' This sets Nu back to 0 even if the same type was picked again.
    ''' </summary>
    Private Sub Grid_TipoAttivita_ACS_CurrentCellCloseDropDown(sender As Object, e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles _
        Grid_TipoAttivita_ACS.CurrentCellCloseDropDown
        On Error Resume Next

        Dim tmpGridCurrentCell As Syncfusion.Windows.Forms.Grid.GridCurrentCell

        tmpGridCurrentCell = Grid_TipoAttivita_ACS.CurrentCell

        Dim tmpRowIndex As Integer = tmpGridCurrentCell.RowIndex
        ' Reads the renderer's text, which already holds the choice at this point, rather than the
        ' cell value.
        Dim tmp_TIPOATTIVITA_2014 As E_TIPO_ATTIVITA_ACS_2013 = TipoAttivita_ACS_2013_DaString_aEnum(tmpGridCurrentCell.Renderer.ControlText)
        TipologiaAttivita_ACS_SettaNu_RispettoSceltaTipo(tmpRowIndex, tmp_TIPOATTIVITA_2014)

    End Sub

    ''' <summary>
    ''' Same decimal-separator replacement as the apartment grid, applied to every column of the
    ''' activity grid.
    ''' </summary>
    Private Sub Grid_TipoAttivita_ACS_CurrentCellKeyPress(ByVal sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles _
        Grid_TipoAttivita_ACS.CurrentCellKeyPress
        On Error Resume Next

        Dim objCellRenderer As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer

        If e.KeyChar.Equals(Convert.ToChar(".")) Or _
            e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Asc(e.KeyChar.ToString()) <> Asc(Trim(Programma.Sep_Dec)) Then
                e.Handled = True
                objCellRenderer = CType(Grid_TipoAttivita_ACS.CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                objCellRenderer.ControlText = objCellRenderer.ControlText & Programma.Sep_Dec
                objCellRenderer.TextBox.SelectionStart = objCellRenderer.TextBox.TextLength
                objCellRenderer.TextBox.SelectionLength = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds MEMO_TipoAttivitaACS_2014 from row 1 down, stopping at the first row with no type.
    ''' </summary>
    Private Sub SalvaDati_ACS_NonResidenziale_2014()
        On Error Resume Next

        MEMO_TipoAttivitaACS_2014 = ""


        For i As Integer = 1 To Grid_TipoAttivita_ACS.RowCount

            If Grid_TipoAttivita_ACS.Item(i, 1).Text <> "" Then

                Dim tmpTipoAttivita As mdTipoAttivita_ACS_NonResidenziale.E_TIPO_ATTIVITA_ACS_2013 = mdTipoAttivita_ACS_NonResidenziale.TipoAttivita_ACS_2013_DaString_aEnum(Grid_TipoAttivita_ACS.Item(i, 1).Text)
                Dim tmpNu As Double = 0

                ' Types that need no Nu are saved with 0.
                If TipoAttivita_ACS_2013_DaEnum_RichiedeNu(tmpTipoAttivita) Then tmpNu = CDbl(Grid_TipoAttivita_ACS.Item(i, 3).CellValue)

                ' Str writes the enum's numeric value with a leading space and always uses '.' as
                ' the decimal separator, which Val reads back regardless of culture. For example,
                ' type 3 with Nu 12.5 gives " 3; 12.5;".
                MEMO_TipoAttivitaACS_2014 &= (Str(tmpTipoAttivita) & ";")
                MEMO_TipoAttivitaACS_2014 &= (Str(tmpNu) & ";")

            Else
                Exit For
            End If
        Next i


    End Sub
    ''' <summary>
    ''' Appends one grid row per type/Nu pair in MEMO_TipoAttivitaACS_2014. The grid is expected to
    ''' have just been emptied by InitGrid_TipologiaAttivita_ACS.
    ''' </summary>
    Private Sub CaricaDati_ACS_NonResidenziale_2014()
        On Error Resume Next

        Dim str_TipoAttivita() As String


        str_TipoAttivita = Split(MEMO_TipoAttivitaACS_2014, ";")


        'CARICA GRIGLIA

        For i As Integer = 1 To (str_TipoAttivita.Length - 1) Step 2

            Grid_TipoAttivita_ACS.RowCount += 1

            Dim tmpTipoAttivita As E_TIPO_ATTIVITA_ACS_2013
            Dim tmpSUn As Double

            ' The text is converted to the enum through its number. The leading space written by
            ' Str is accepted by the conversion.
            tmpTipoAttivita = CType(str_TipoAttivita((i - 1)), E_TIPO_ATTIVITA_ACS_2013)
            tmpSUn = Val(str_TipoAttivita(i))

            Grid_TipoAttivita_ACS.Item(Grid_TipoAttivita_ACS.RowCount, E_COLONNA_TIPOATT_ACS.TIPO_ATTIVITA_ACS).Text = TipoAttivita_ACS_2013_DaEnum_aString(tmpTipoAttivita)

            ' Sets Nu to 0 first. The next line then puts the saved value back for types that use
            ' it.
            TipologiaAttivita_ACS_SettaNu_RispettoSceltaTipo(Grid_TipoAttivita_ACS.RowCount, tmpTipoAttivita)

            If TipoAttivita_ACS_2013_DaEnum_RichiedeNu(tmpTipoAttivita) Then Grid_TipoAttivita_ACS.Item(Grid_TipoAttivita_ACS.RowCount, _
                                               E_COLONNA_TIPOATT_ACS.NU).CellValue = tmpSUn

        Next i

        AbilitaDisabilita_EliminaTipologiaAttivita_ACS()


    End Sub
    ''' <summary>
    ''' Rebuilds the activity grid with no rows and three columns: a combo of types, a static Nu
    ''' description and an editable Nu value. The grid is hidden while it is rebuilt.
    ''' </summary>
    Private Sub InitGrid_TipologiaAttivita_ACS()
        On Error Resume Next

        Grid_TipoAttivita_ACS.Visible = False

        Strumenti.Griglia.initGriglia(Grid_TipoAttivita_ACS, Me.BackColor, New Syncfusion.Drawing.BrushInfo(System.Drawing.Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(Grid_TipoAttivita_ACS)
        Strumenti.Griglia.GrigliaDefaultAlignRight(Grid_TipoAttivita_ACS)

        Grid_TipoAttivita_ACS.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        Grid_TipoAttivita_ACS.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled

        Grid_TipoAttivita_ACS.HideCols(0) = True
        Grid_TipoAttivita_ACS.ListBoxSelectionMode = SelectionMode.One

        Grid_TipoAttivita_ACS.ColStyles(1).Borders.Left = _
                                               New Syncfusion.Windows.Forms.Grid.GridBorder( _
                                               Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom, _
                                               System.Drawing.Color.Silver)

        Grid_TipoAttivita_ACS.ColStyles.Item(Grid_TipoAttivita_ACS.ColCount).Borders.Right = _
                                               New Syncfusion.Windows.Forms.Grid.GridBorder( _
                                              Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom, _
                                              System.Drawing.Color.Silver)

        Grid_TipoAttivita_ACS.RowHeights(0) = Grid_TipoAttivita_ACS.RowHeights(0)

        'creazione header (eliminazione colonne in eccesso e aggiunta / setting grid)
        Grid_TipoAttivita_ACS.ColCount = 3
        ' Discards any existing rows. Both the classification handler and Carica depend on this.
        Grid_TipoAttivita_ACS.RowCount = 0

        Grid_TipoAttivita_ACS.ColStyles(1).Borders.Left = _
                                               New Syncfusion.Windows.Forms.Grid.GridBorder( _
                                               Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom, _
                                               System.Drawing.Color.Silver)

        Grid_TipoAttivita_ACS.ColStyles.Item(Grid_TipoAttivita_ACS.ColCount).Borders.Right = _
                                               New Syncfusion.Windows.Forms.Grid.GridBorder( _
                                              Syncfusion.Windows.Forms.Grid.GridBorderStyle.Custom, _
                                              System.Drawing.Color.Silver)


        Grid_TipoAttivita_ACS.BackColor = System.Drawing.Color.White

        Grid_TipoAttivita_ACS.Properties.BackgroundColor = System.Drawing.Color.White

        Grid_TipoAttivita_ACS.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right

        '1 colonna tipo attività
        Grid_TipoAttivita_ACS(0, 1).Text = My.Resources.Tipo_di_attività
        Grid_TipoAttivita_ACS.ColStyles(1).CellValueType = GetType(String)
        Grid_TipoAttivita_ACS.ColStyles(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        Grid_TipoAttivita_ACS.Model.ColStyles.Item(1).CellType = "ComboBox"
        Grid_TipoAttivita_ACS.ColStyles.Item(1).DropDownStyle = Syncfusion.Windows.Forms.Grid.GridDropDownStyle.Exclusive

        ' The choice list depends on pClassificazione, so that value must be current before the
        ' grid is built.
        pitemsTipologiaAttivitaACS = TipologiaAttivita_ACS_Scelte_RispettoAllaClassificazione(pClassificazione)

        Grid_TipoAttivita_ACS.ColStyles.Item(1).ChoiceList = pitemsTipologiaAttivitaACS

        '2 colonna NU DESCRIZIONE
        Grid_TipoAttivita_ACS(0, 2).Text = " "

        Grid_TipoAttivita_ACS.ColStyles.Item(2).CellType = "Static"
        Grid_TipoAttivita_ACS.ColStyles.Item(2).CellValueType = GetType(String)
        Grid_TipoAttivita_ACS.ColStyles.Item(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        '3Colonna NU valore

        Grid_TipoAttivita_ACS(0, 3).Text = "Nu"
        Grid_TipoAttivita_ACS.ColStyles.Item(3).CellValueType = GetType(Double)
        Grid_TipoAttivita_ACS.ColStyles.Item(3).Format = "#,##0.0"


        'Setto COLONNA TIPO ATTIVITA E COLONNA DESCRIZIONE NU
        Grid_TipoAttivita_ACS.Model.ColWidths.SetSize(E_COLONNA_TIPOATT_ACS.DESCRIZIONE_NU, 200)
        Grid_TipoAttivita_ACS.Model.ColWidths.SetSize(E_COLONNA_TIPOATT_ACS.NU, 50)
        ' Columns 2 and 3 take 200 and 50 pixels. Column 1 gets what remains of the width after
        ' the vertical scrollbar.
        Grid_TipoAttivita_ACS.Model.ColWidths.SetSize(E_COLONNA_TIPOATT_ACS.TIPO_ATTIVITA_ACS, _
                                                      Grid_TipoAttivita_ACS.Width - SystemInformation.VerticalScrollBarWidth - _
                                                      250)

        Grid_TipoAttivita_ACS.Refresh()

        Grid_TipoAttivita_ACS.Visible = True

        AbilitaDisabilita_EliminaTipologiaAttivita_ACS()

    End Sub

#End Region

    ''' <summary>
    ''' While checked, theta-O is computed and locked. Unchecking keeps the last value and makes it
    ''' editable again.
    ''' </summary>
    Private Sub chkValutaAutomaticamente_TetaO_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles _
        chkValutaAutomaticamente_TetaO.CheckedChanged
        On Error Resume Next

        If chkValutaAutomaticamente_TetaO.Checked Then
            ' Uses the instance's own computation and shows it with one decimal.
            txtTetaO.Text = Format(IstanzaSolare.tetaO_ValutatoAutomaticamente(False), "#,##0.0")
        End If

        txtTetaO.Enabled = Not Me.chkValutaAutomaticamente_TetaO.Checked
    End Sub
#End Region

#Region "Grafica"


    Private Sub Panel_Grid_TipologiaAttivitaACS_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles _
        Panel_Grid_TipologiaAttivitaACS.Paint
        ' The rectangle is one pixel smaller than the panel, because DrawRectangle covers width +
        ' 1 by height + 1 pixels.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Panel_Grid_TipologiaAttivitaACS.Width - 1, Panel_Grid_TipologiaAttivitaACS.Height - 1)

    End Sub


    ''' <summary>
    ''' Handles both grids: an attempt to activate a header cell is redirected to row 1.
    ''' </summary>
    Private Sub Grid_TipoAttivita_ACS_CurrentCellActivating(sender As Object, e As Syncfusion.Windows.Forms.Grid.GridCurrentCellActivatingEventArgs) Handles _
             GridAcs_2008.CurrentCellActivating, Grid_TipoAttivita_ACS.CurrentCellActivating
        If e.RowIndex = 0 Then e.RowIndex = 1
    End Sub

    ''' <summary>
    ''' Runs after the constructor's Carica. It shows the right panel, then repeats the system-type
    ''' load, which recomputes txtEtaW_d for the stored type.
    ''' </summary>
    Private Sub frmACS_11328_11300_Load(sender As Object, e As EventArgs) Handles Me.Load

        Pannelli_TetaO()
        ' Clearing and refilling the combo sets index 0 again, so the stored index has to be
        ' applied once more on the next line.
        CaricaComboTipologiaACS()
        cmbTipologiaSistemaACS.SelectedIndex = IstanzaSolare.TipologiaSistema
        ' A file without EtaW_d reads 0: the value computed for the system type stays.
        If IstanzaSolare.EtaW_d <> 0 Then txtEtaW_d.Text = Format(IstanzaSolare.EtaW_d, "#,##0.000")
    End Sub
#End Region

    ''' <summary>
    ''' Both values are stored before InitForm and Carica run, because both read them.
    ''' </summary>
    Public Sub New(ByVal _pIstanzaSolare As TERMOLOG.Archivi.Solare.clSolare, ByVal _MEMO_TipoAttivitaACS_2014 As String)

        InitializeComponent()
        IstanzaSolare = _pIstanzaSolare
        MEMO_TipoAttivitaACS_2014 = _MEMO_TipoAttivitaACS_2014
        InitForm()
        Carica()
    End Sub

End Class
End Namespace
