' Edits the general plant options of a project: the generation calculation method, the flag for
' optimised handling of multivalent systems, and a 22-row grid of primary energy conversion
' factors. The constructor sets up the panels, the tooltip, the grid layout and the combo items.
' The host then calls New_Load to attach the building, the project and a temporary folder, and the
' control fills its labels and grid from the project through Mostra. Registra goes the other way:
' it commits the grid edit, may ask before a method change and delete generators, copies the
' combo, check box and grid into the project, and saves it. Nearly every method runs under On
' Error Resume Next, so a failing statement is skipped and the method carries on.
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi

''' <summary>
''' New_Load must be called before Registra or any grid event. Until then ProgettoCorrente and
''' Edificio are Nothing, and every statement that reads them fails and is skipped.
''' </summary>
Public Class ctrIMPIANTO_Opzioni_GENERALI
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Building that supplies the unit count and centralised flags for the header labels, and the
    ''' thermal plants whose generators are deleted when the calculation method changes.
    ''' </summary>
    Private Edificio As Archivi.Edificio.Edificio

    ''' <summary>
    ''' Project whose options and conversion factors are shown and written back. Registra saves it,
    ''' and the reset link asks it to restore its default factors.
    ''' </summary>
    Private ProgettoCorrente As TERMOLOG.Archivi.clProgetto
    ''' <summary>
    ''' Temporary folder passed to the generator deletion in
    ''' BloccaRegistrazionePercheCambiatoTipologiaGenerazione. It stays empty until New_Load sets
    ''' it.
    ''' </summary>
    Private FolderTemp As String = ""

    ''' <summary>
    ''' Grid column indices. Column 1 is the label, 2 and 3 are the editable renewable and
    ''' non-renewable factors, and 4 is their sum, filled by
    ''' GridControlFP_CurrentCellEditingComplete. Column 0 is the row header, which initGridFP
    ''' hides.
    ''' </summary>
    Private Enum E_COLONNA_FP
        TESTO = 1
        FPREN = 2
        FPNREN = 3
        FP = 4
    End Enum
    ''' <summary>
    ''' Calculation method read from the project at the last Mostra. Registra compares it with the
    ''' combo to detect a change of method.
    ''' </summary>
    Private ultimo_MetodoDiCalcolo_2013 As Archivi.clProgetto.METODO_DI_CALCOLO

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        If Me.DesignMode Then Exit Sub
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        Me.Init_Form()

    End Sub
    Private Sub Init_Form()
        On Error Resume Next
        TERMOLOG.Strumenti.RibbonControl.initExpandable(Me.ExpandablePanel_CaratteristicheGen, True, False, True)
        TERMOLOG.Strumenti.RibbonControl.initExpandable(Me.ExpandablePanel_FattoriConversione, True, False, True)

        ' Tooltip and grid shape are prepared here, before any data exists. The grid contents
        ' arrive later from MostraFattoriConversione_Legge90, once New_Load has supplied a
        ' project.
        Call initToolTip()
        Call initGridFP()

        ' The combo index is stored and restored as MetodoDiCalcolo_2013 without any mapping, so
        ' the order of these three items is the encoding kept in the project. Reordering them
        ' would change what the value saved in existing projects means.
        Me.cmbMetodoDiCalcolo.Items.Clear()
        Me.cmbMetodoDiCalcolo.Items.Add("Rendimenti di generazione precalcolati (Paragrafo 6.6.2 UNI TS 11300-2)") '0
        Me.cmbMetodoDiCalcolo.Items.Add("Analitico appendice B2 (Generatori conformi alla direttiva 92/42/CEE)") '1
        Me.cmbMetodoDiCalcolo.Items.Add("Analitico appendice B3 (Procedura UNI EN 15316-2)") '2
    End Sub
    ''' <summary>
    ''' Entry point for the host. It stores the project, temp folder and building, then fills the
    ''' control through Mostra. It must run before Registra, because every other method reads these
    ''' fields.
    ''' </summary>
    Public Sub New_Load(ByVal _Edificio As TERMOLOG.Archivi.Edificio.Edificio, ByVal _progetto As TERMOLOG.Archivi.clProgetto, ByVal CartellaTemp As String)
        On Error Resume Next

        ProgettoCorrente = _progetto
        FolderTemp = CartellaTemp

        Edificio = _Edificio

        Me.ExpandablePanel_FattoriConversione.Expanded = True

        Call Mostra()

    End Sub
    ''' <summary>
    ''' Attaches a rich tooltip to the multivalent check box, plus a help tip that the program loads
    ''' from its tooltip file and help image folder under the key given here.
    ''' </summary>
    Private Sub initToolTip()
        On Error Resume Next

        Call TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(Me.chkPolivalente, "SISTEMI POLIVALENTI",
                                                          "Attiva la gestione ottimizzata per avere un maggior controllo dei dati inseriti", Nothing)
        Me.TipPolivalente.SetMsgTip(TERMOLOG.Strumenti.Programma.File_Tooltip, "000208_Ottimizzazione_bivalenti", TERMOLOG.Strumenti.Programma.Folder_ImmaginiHelp)

    End Sub
    ''' <summary>
    ''' Sets the fixed shape of the factor grid: 22 rows by 4 columns, no headers, white background,
    ''' and a static left-aligned text column. Row content and per-row styles are applied later by
    ''' MostraFattoriConversione_Legge90.
    ''' </summary>
    Private Sub initGridFP()
        On Error Resume Next

        Me.GridControlFP.BeginUpdate()
        TERMOLOG.Strumenti.Griglia.initGriglia(Me.GridControlFP, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        TERMOLOG.Strumenti.Griglia.PulisciGriglia(Me.GridControlFP)
        TERMOLOG.Strumenti.Griglia.GrigliaDefaultAlignRight(Me.GridControlFP)

        Me.GridControlFP.Properties.RowHeaders = False
        Me.GridControlFP.Properties.ColHeaders = False
        Me.GridControlFP.ListBoxSelectionMode = SelectionMode.One

        Me.GridControlFP.ColCount = 4
        ' Row layout: header 1, fuel rows 2 to 12, spacer 13, header 14, on-site renewable rows 15
        ' to 18, spacer 19, header 20, exported energy rows 21 and 22.
        Me.GridControlFP.RowCount = 22
        Me.GridControlFP.BackColor = Color.White
        Me.GridControlFP.Properties.BackgroundColor = Color.White

        ' Enter moves to the next cell as Tab does, instead of staying on the edited cell, so
        ' values can be typed along a row.
        Me.GridControlFP.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Tab
        Me.GridControlFP.ColStyles.Item(E_COLONNA_FP.TESTO).CellValueType = GetType(String)
        Me.GridControlFP.ColStyles(E_COLONNA_FP.TESTO).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        Me.GridControlFP.Model.ColStyles(E_COLONNA_FP.TESTO).CellType = "Static"

        Me.GridControlFP.Model.ColWidths(E_COLONNA_FP.FPREN) = 70
        Me.GridControlFP.Model.ColWidths(E_COLONNA_FP.FPNREN) = 70
        Me.GridControlFP.Model.ColWidths(E_COLONNA_FP.FP) = 70
        ' The label column gets whatever control width is left after the three 70-pixel factor
        ' columns. A width of 650 gives 650 - 210 = 440. Mostra and
        ' MostraFattoriConversione_Legge90 recompute this width after the grid is resized.
        Me.GridControlFP.Model.ColWidths(E_COLONNA_FP.TESTO) = Me.GridControlFP.Width - 70 * 3

        Call Me.GridControlFP.EndUpdate()
        Me.GridControlFP.Refresh()

    End Sub
    ''' <summary>
    ''' Fills the three header labels for heating, hot water and cooling from the building's unit
    ''' count and the centralised flag of each service.
    ''' </summary>
    Private Sub LabelInAlto()
        On Error Resume Next

        ' With one unit, the label is the single-unit text. With more units, it is a resource
        ' text, then the count, then the units suffix, so 5 units with centralised heating show
        ' the centralised text followed by 5. A count of 0 falls into Case Else and leaves the
        ' label text as it was.
        Select Case Edificio.UnitàImmobiliari.Count
            Case 1
                If Edificio.CENTRALIZZATO_Riscaldamento Then Me.lblEdificio.Text = My.Resources.Resources.H_Singola_unità_centralizzata
                If Not Edificio.CENTRALIZZATO_Riscaldamento Then Me.lblEdificio.Text = My.Resources.Resources.H_Singola_unità_termoautonoma
            Case Is > 1
                If Edificio.CENTRALIZZATO_Riscaldamento Then
                    Me.lblEdificio.Text = My.Resources.Resources.H_impianto_centralizzato_n & Edificio.UnitàImmobiliari.Count & My.Resources.Resources._unità_immobiliari

                Else
                    Me.lblEdificio.Text = My.Resources.Resources.H_unità_termoautonome_n & Edificio.UnitàImmobiliari.Count & My.Resources.Resources._unità_immobiliari
                End If
            Case Else
        End Select
        ' Same rule as above for domestic hot water, driven by CENTRALIZZATO_ACS instead.
        Select Case Edificio.UnitàImmobiliari.Count
            Case 1
                If Edificio.CENTRALIZZATO_ACS Then Me.lblEdificio2.Text = My.Resources.Resources._W_Singola_unità_centralizzata
                If Not Edificio.CENTRALIZZATO_ACS Then Me.lblEdificio2.Text = My.Resources.Resources._W_Singola_unità_termoautonoma
            Case Is > 1
                If Edificio.CENTRALIZZATO_ACS Then
                    Me.lblEdificio2.Text = My.Resources.Resources._W_impianto_centralizzato_n & Edificio.UnitàImmobiliari.Count & My.Resources.Resources._unità_immobiliari

                Else
                    Me.lblEdificio2.Text = My.Resources.Resources._W_unità_termoautonome_n & Edificio.UnitàImmobiliari.Count & My.Resources.Resources._unità_immobiliari
                End If
            Case Else
        End Select

        ' The cooling label is hidden by default. It is shown and updated only when the project
        ' does not mark the building as lacking a cooling plant; while hidden, it keeps its
        ' previous text.
        Me.lblEdificio3.Visible = False

        If Not ProgettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            Me.lblEdificio3.Visible = True
            Select Case Edificio.UnitàImmobiliari.Count
                Case 1
                    If Edificio.CENTRALIZZATO_Raffrescamento Then Me.lblEdificio3.Text = My.Resources.Resources._C_Singola_unità_centralizzata
                    If Not Edificio.CENTRALIZZATO_Raffrescamento Then Me.lblEdificio3.Text = My.Resources.Resources._C_Singola_unità_termoautonoma
                Case Is > 1
                    If Edificio.CENTRALIZZATO_Raffrescamento Then
                        Me.lblEdificio3.Text = My.Resources.Resources._C_impianto_centralizzato_n & Edificio.UnitàImmobiliari.Count & My.Resources.Resources._unità_immobiliari

                    Else
                        Me.lblEdificio3.Text = My.Resources.Resources._C_unità_termoautonome_n & Edificio.UnitàImmobiliari.Count & My.Resources.Resources._unità_immobiliari

                    End If
                Case Else
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Returns True when the save must stop. The check runs only if the project's plant base data
    ''' were already registered, and only if the combo differs from the method read at the last
    ''' Mostra. If the user answers No, the save is blocked. If Yes, the save goes on, but first
    ''' every generator of every thermal plant of the building is deleted, using the temp folder.
    ''' </summary>
    Private Function BloccaRegistrazionePercheCambiatoTipologiaGenerazione() As Boolean
        On Error Resume Next

        BloccaRegistrazionePercheCambiatoTipologiaGenerazione = False
        If ProgettoCorrente.RegistrateInfoBase_Impianto Then
            ' Compares the enum value with the combo index directly, relying on the item order set
            ' in Init_Form.
            If ultimo_MetodoDiCalcolo_2013 <> Me.cmbMetodoDiCalcolo.SelectedIndex Then
                If MsgBox(My.Resources.Resources.Il_cambiamento_di_metodo_di_ca, MsgBoxStyle.Information + MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.No Then
                    BloccaRegistrazionePercheCambiatoTipologiaGenerazione = True
                Else
                    For Each cCT As cl_CentraleTermica In Edificio.CentraliTermiche
                        ' Generators are removed here, before Registra writes the new method into
                        ' the project.
                        TERMOLOG.Archivi.clCollezioneGeneratore_DB.CancellaTuttiIGeneratori_RecordDB_FileXML(cCT.GUID, True, Me.FolderTemp, True, "STATODIFATTO")
                    Next cCT

                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Saves the control into the project and returns True. It returns False without writing
    ''' anything when the user refuses a method change. The order matters: the grid edit is
    ''' committed, then the method is checked, then options and factors are copied, and only then is
    ''' the project saved.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next

        ' Moving the current cell ends any edit in progress, so the last typed value is committed
        ' to its cell before SalvaFattoriConversione_Legge90 reads the grid.
        Me.GridControlFP.CurrentCell.MoveTo(1, 1)

        If BloccaRegistrazionePercheCambiatoTipologiaGenerazione() Then Return False

        ProgettoCorrente.MetodoDiCalcolo_2013 = Me.cmbMetodoDiCalcolo.SelectedIndex
        ProgettoCorrente.OttimizzaCalcoloPolivalenti = Me.chkPolivalente.Checked

        SalvaFattoriConversione_Legge90()

        ' Once RegistrateInfoBase_Impianto is True, every later save goes through the
        ' method-change confirmation in BloccaRegistrazionePercheCambiatoTipologiaGenerazione.
        ProgettoCorrente.NuovaRelazione = False
        If Not ProgettoCorrente.RegistrateInfoBase_Impianto Then ProgettoCorrente.RegistrateInfoBase_Impianto = True

        ProgettoCorrente.Salva(False)

        Return True
    End Function
    ''' <summary>
    ''' Reloads the whole control from the project: labels, factor grid, column widths, the
    ''' remembered method, the combo and the check box. It is called by New_Load and after the reset
    ''' link, so any unsaved choice in the combo or check box is replaced by the project's values.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next

        Call LabelInAlto()

        Call MostraFattoriConversione_Legge90()
        ' Widths are set again after MostraFattoriConversione_Legge90 resized the grid, this time
        ' measured on GridBounds. For bounds 650 wide, the label column gets 650 - 210 = 440.
        Me.GridControlFP.Model.ColWidths(E_COLONNA_FP.FPREN) = 70
        Me.GridControlFP.Model.ColWidths(E_COLONNA_FP.FPNREN) = 70
        Me.GridControlFP.Model.ColWidths(E_COLONNA_FP.FP) = 70
        Me.GridControlFP.Model.ColWidths(E_COLONNA_FP.TESTO) = Me.GridControlFP.GridBounds.Width - 70 * 3

        ' The method is remembered before the combo is set. The value later compared on saving is
        ' therefore the one last loaded from the project, not one the user picked since.
        ultimo_MetodoDiCalcolo_2013 = ProgettoCorrente.MetodoDiCalcolo_2013
        Me.cmbMetodoDiCalcolo.SelectedIndex = ProgettoCorrente.MetodoDiCalcolo_2013

        Me.chkPolivalente.Checked = ProgettoCorrente.OttimizzaCalcoloPolivalenti

    End Sub
    ''' <summary>
    ''' Lays out and fills the factor grid from the project in three sections. Each section has a
    ''' bold, grey, disabled header row and a group of factor rows, and thin merged spacer rows
    ''' separate the sections. Each data row shows fp,ren, fp,nren and fp for one energy source with
    ''' three decimals.
    ''' </summary>
    Private Sub MostraFattoriConversione_Legge90()
        On Error Resume Next

        Me.GridControlFP.BeginUpdate()
        ' Docking is released so the fixed width and the height computed below take effect.
        Me.GridControlFP.Dock = DockStyle.None
        Me.GridControlFP.Width = 650
        ' Height assumes every row is as tall as row 1: with 20-pixel rows, 22 × 20 + 2 = 442. It
        ' is computed before rows 13 and 19 are cut to 10 pixels.
        Me.GridControlFP.Height = CInt(Me.GridControlFP.RowCount * GridControlFP.RowHeights(1) + 2)
        Me.GridControlFP.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled

        Dim Riga As Integer
        Dim Colonna As Integer

        ' Row 1 heads the delivered-energy section, carries the column captions, and is disabled
        ' at the end of this method.
        Me.GridControlFP.Item(1, E_COLONNA_FP.TESTO).Text = My.Resources.Resources.Energia_fornita_da_vettori_ene
        Me.GridControlFP.Item(1, E_COLONNA_FP.TESTO).BackColor = Color.WhiteSmoke
        Me.GridControlFP.Item(1, E_COLONNA_FP.FPREN).BackColor = Color.WhiteSmoke
        Me.GridControlFP.Item(1, E_COLONNA_FP.FPNREN).BackColor = Color.WhiteSmoke
        Me.GridControlFP.Item(1, E_COLONNA_FP.FP).BackColor = Color.WhiteSmoke
        Me.GridControlFP.RowStyles(1).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid,
                                                                                                    Color.Silver,
                                                            Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)

        Me.GridControlFP.Item(1, E_COLONNA_FP.FPREN).Text = "fp,ren"
        Me.GridControlFP.Item(1, E_COLONNA_FP.FPNREN).Text = "fp,nren"
        Me.GridControlFP.Item(1, E_COLONNA_FP.FP).Text = "fp"

        Me.GridControlFP.Item(1, E_COLONNA_FP.FPNREN).CellType = "Static"
        Me.GridControlFP.Item(1, E_COLONNA_FP.FPREN).CellType = "Static"
        Me.GridControlFP.Item(1, E_COLONNA_FP.FP).CellType = "Static"


        Me.GridControlFP.Item(1, E_COLONNA_FP.FPNREN).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridControlFP.Item(1, E_COLONNA_FP.FPREN).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridControlFP.Item(1, E_COLONNA_FP.FP).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        Me.GridControlFP.RowStyles(1).Font.Bold = True


        ' Rows 2 to 12 hold typed Double values with a thousands separator and three decimals, so
        ' 1.05 shows as 1.050.
        For Riga = 2 To 12
            For Colonna = 2 To 4
                Me.GridControlFP.Item(Riga, Colonna).CellValueType = GetType(Double)
                Me.GridControlFP.Item(Riga, Colonna).Format = "#,##0.000"
            Next Colonna
        Next

        Me.GridControlFP.Item(2, 1).Text = My.Resources.Resources.Gas_naturale
        ' Each row maps one triple of project fields to the three factor columns.
        ' SalvaFattoriConversione_Legge90 reads back the same row and column into the same field,
        ' so the two methods must keep their rows aligned.
        Me.GridControlFP.Item(2, E_COLONNA_FP.FPREN).CellValue = ProgettoCorrente.fpren_Gas_Off
        Me.GridControlFP.Item(2, E_COLONNA_FP.FPNREN).CellValue = ProgettoCorrente.fpnren_Gas_Off
        Me.GridControlFP.Item(2, E_COLONNA_FP.FP).CellValue = ProgettoCorrente.fp_Gas_Off

        Me.GridControlFP.Item(3, 1).Text = My.Resources.Resources.Gasolio
        Me.GridControlFP.Item(3, E_COLONNA_FP.FPREN).CellValue = ProgettoCorrente.fpren_Gasolio_Off
        Me.GridControlFP.Item(3, E_COLONNA_FP.FPNREN).CellValue = ProgettoCorrente.fpnren_Gasolio_Off
        Me.GridControlFP.Item(3, E_COLONNA_FP.FP).CellValue = ProgettoCorrente.fp_Gasolio_Off

        Me.GridControlFP.Item(4, 1).Text = My.Resources.Resources.GPL
        Me.GridControlFP.Item(4, E_COLONNA_FP.FPREN).CellValue = ProgettoCorrente.fpren_GPL_Off
        Me.GridControlFP.Item(4, E_COLONNA_FP.FPNREN).CellValue = ProgettoCorrente.fpnren_GPL_Off
        Me.GridControlFP.Item(4, E_COLONNA_FP.FP).CellValue = ProgettoCorrente.fp_GPL_Off

        Me.GridControlFP.Item(5, 1).Text = My.Resources.Resources.Olio_combustibile
        Me.GridControlFP.Item(5, E_COLONNA_FP.FPREN).CellValue = ProgettoCorrente.fpren_OlioComb_Off
        Me.GridControlFP.Item(5, E_COLONNA_FP.FPNREN).CellValue = ProgettoCorrente.fpnren_OlioComb_Off
        Me.GridControlFP.Item(5, E_COLONNA_FP.FP).CellValue = ProgettoCorrente.fp_OlioComb_Off

        Me.GridControlFP.Item(6, 1).Text = My.Resources.Resources.Biomasse_solide
        Me.GridControlFP.Item(6, E_COLONNA_FP.FPREN).CellValue = ProgettoCorrente.fpren_Bio_Solide_Off
        Me.GridControlFP.Item(6, E_COLONNA_FP.FPNREN).CellValue = ProgettoCorrente.fpnren_Bio_Solide_Off
        Me.GridControlFP.Item(6, E_COLONNA_FP.FP).CellValue = ProgettoCorrente.fp_Bio_Solide_Off

        Me.GridControlFP.Item(7, 1).Text = My.Resources.Resources.Biomasse_liquide_e_gassose
        Me.GridControlFP.Item(7, E_COLONNA_FP.FPREN).CellValue = ProgettoCorrente.fpren_Bio_LiquideGassose_Off
        Me.GridControlFP.Item(7, E_COLONNA_FP.FPNREN).CellValue = ProgettoCorrente.fpnren_Bio_LiquideGassose_Off
        Me.GridControlFP.Item(7, E_COLONNA_FP.FP).CellValue = ProgettoCorrente.fp_Bio_LiquideGassose_Off

        Me.GridControlFP.Item(8, 1).Text = My.Resources.Resources.Energia_elettrica_da_rete
        Me.GridControlFP.Item(8, E_COLONNA_FP.FPREN).CellValue = ProgettoCorrente.fpren_EnEl_Off
        Me.GridControlFP.Item(8, E_COLONNA_FP.FPNREN).CellValue = ProgettoCorrente.fpnren_EnEl_Off
        Me.GridControlFP.Item(8, E_COLONNA_FP.FP).CellValue = ProgettoCorrente.fp_EnEl_Off

        Me.GridControlFP.Item(9, 1).Text = My.Resources.Resources.Energia_termica_da_rete_teleri
        Me.GridControlFP.Item(9, E_COLONNA_FP.FPREN).CellValue = ProgettoCorrente.fpren_TeleRisc_Off
        Me.GridControlFP.Item(9, E_COLONNA_FP.FPNREN).CellValue = ProgettoCorrente.fpnren_TeleRisc_Off
        Me.GridControlFP.Item(9, E_COLONNA_FP.FP).CellValue = ProgettoCorrente.fp_TeleRisc_Off

        Me.GridControlFP.Item(10, 1).Text = My.Resources.Resources.Energia_termica_da_rete_telera
        Me.GridControlFP.Item(10, E_COLONNA_FP.FPREN).CellValue = ProgettoCorrente.fpren_TeleRaff_Off
        Me.GridControlFP.Item(10, E_COLONNA_FP.FPNREN).CellValue = ProgettoCorrente.fpnren_TeleRaff_Off
        Me.GridControlFP.Item(10, E_COLONNA_FP.FP).CellValue = ProgettoCorrente.fp_TeleRaff_Off

        Me.GridControlFP.Item(11, 1).Text = My.Resources.Resources.Carbone
        Me.GridControlFP.Item(11, E_COLONNA_FP.FPREN).CellValue = ProgettoCorrente.fpren_Carbone_Off
        Me.GridControlFP.Item(11, E_COLONNA_FP.FPNREN).CellValue = ProgettoCorrente.fpnren_Carbone_Off
        Me.GridControlFP.Item(11, E_COLONNA_FP.FP).CellValue = ProgettoCorrente.fp_Carbone_Off

        Me.GridControlFP.Item(12, 1).Text = My.Resources.Resources.Rifiuti_solidi_urbani
        Me.GridControlFP.Item(12, E_COLONNA_FP.FPREN).CellValue = ProgettoCorrente.fpren_RifiutiSolidiUrbani_Off
        Me.GridControlFP.Item(12, E_COLONNA_FP.FPNREN).CellValue = ProgettoCorrente.fpnren_RifiutiSolidiUrbani_Off
        Me.GridControlFP.Item(12, E_COLONNA_FP.FP).CellValue = ProgettoCorrente.fp_RifiutiSolidiUrbani_Off

        ' Row 13 is a 10-pixel spacer merged across all four columns, separating the first two
        ' sections.
        Me.GridControlFP.RowHeights(13) = 10
        Me.GridControlFP.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(13, 1, 13, 4))


        ' Row 14 heads the on-site renewable section, with the same captions and styling as row 1.
        Me.GridControlFP.Item(14, 1).Text = My.Resources.Resources.Energia_da_fonti_energetiche_o
        Me.GridControlFP.Item(14, E_COLONNA_FP.FPREN).Text = "fp,ren"
        Me.GridControlFP.Item(14, E_COLONNA_FP.FPNREN).Text = "fp,nren"
        Me.GridControlFP.Item(14, E_COLONNA_FP.FP).Text = "fp"
        Me.GridControlFP.Item(14, E_COLONNA_FP.FPNREN).CellType = "Static"
        Me.GridControlFP.Item(14, E_COLONNA_FP.FPREN).CellType = "Static"
        Me.GridControlFP.Item(14, E_COLONNA_FP.FP).CellType = "Static"

        Me.GridControlFP.Item(14, E_COLONNA_FP.FPNREN).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridControlFP.Item(14, E_COLONNA_FP.FPREN).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridControlFP.Item(14, E_COLONNA_FP.FP).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        Me.GridControlFP.Item(14, E_COLONNA_FP.TESTO).BackColor = Color.WhiteSmoke
        Me.GridControlFP.Item(14, E_COLONNA_FP.FPREN).BackColor = Color.WhiteSmoke
        Me.GridControlFP.Item(14, E_COLONNA_FP.FPNREN).BackColor = Color.WhiteSmoke
        Me.GridControlFP.Item(14, E_COLONNA_FP.FP).BackColor = Color.WhiteSmoke
        Me.GridControlFP.RowStyles(14).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid,
                                                                                                    Color.Silver,
                                                            Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)

        Me.GridControlFP.RowStyles(14).Font.Bold = True


        ' Rows 15 to 18 get the same numeric type and three-decimal format as rows 2 to 12.
        For Riga = 15 To 18
            For Colonna = 2 To 4
                Me.GridControlFP.Item(Riga, Colonna).CellValueType = GetType(Double)
                Me.GridControlFP.Item(Riga, Colonna).Format = "#,##0.000"
            Next Colonna
        Next

        Me.GridControlFP.Item(15, 1).Text = My.Resources.Resources.Energia_termica_da_collettori_
        Me.GridControlFP.Item(15, E_COLONNA_FP.FPREN).CellValue = ProgettoCorrente.fpren_Sol_On
        Me.GridControlFP.Item(15, E_COLONNA_FP.FPNREN).CellValue = ProgettoCorrente.fpnren_Sol_On
        Me.GridControlFP.Item(15, E_COLONNA_FP.FP).CellValue = ProgettoCorrente.fp_Sol_On

        Me.GridControlFP.Item(16, 1).Text = My.Resources.Resources.Energia_elettrica_prodotta_da_
        Me.GridControlFP.Item(16, E_COLONNA_FP.FPREN).CellValue = ProgettoCorrente.fpren_Phv_On
        Me.GridControlFP.Item(16, E_COLONNA_FP.FPNREN).CellValue = ProgettoCorrente.fpnren_Phv_On
        Me.GridControlFP.Item(16, E_COLONNA_FP.FP).CellValue = ProgettoCorrente.fp_Phv_On

        Me.GridControlFP.Item(17, 1).Text = My.Resources.Resources.Energia_termica_dall_ambiente_
        Me.GridControlFP.Item(17, E_COLONNA_FP.FPREN).CellValue = ProgettoCorrente.fpren_Amb_Pompa_On
        Me.GridControlFP.Item(17, E_COLONNA_FP.FPNREN).CellValue = ProgettoCorrente.fpnren_Amb_Pompa_On
        Me.GridControlFP.Item(17, E_COLONNA_FP.FP).CellValue = ProgettoCorrente.fp_Amb_Pompa_On

        Me.GridControlFP.Item(18, 1).Text = My.Resources.Resources.Energia_termica_dall_ambiente_0
        Me.GridControlFP.Item(18, E_COLONNA_FP.FPREN).CellValue = ProgettoCorrente.fpren_Amb_FreeCooling_On
        Me.GridControlFP.Item(18, E_COLONNA_FP.FPNREN).CellValue = ProgettoCorrente.fpnren_Amb_FreeCooling_On
        Me.GridControlFP.Item(18, E_COLONNA_FP.FP).CellValue = ProgettoCorrente.fp_Amb_FreeCooling_On

        ' Row 19 is the second spacer, built like row 13.
        Me.GridControlFP.RowHeights(19) = 10
        Me.GridControlFP.CoveredRanges.Add(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cells(19, 1, 19, 4))

        ' Row 20 heads the exported energy section, styled like rows 1 and 14.
        Me.GridControlFP.Item(20, 1).Text = My.Resources.Resources.Energia_esportata
        Me.GridControlFP.Item(20, E_COLONNA_FP.FPREN).Text = "fp,ren"
        Me.GridControlFP.Item(20, E_COLONNA_FP.FPNREN).Text = "fp,nren"
        Me.GridControlFP.Item(20, E_COLONNA_FP.FP).Text = "fp"
        Me.GridControlFP.Item(20, E_COLONNA_FP.FPNREN).CellType = "Static"
        Me.GridControlFP.Item(20, E_COLONNA_FP.FPREN).CellType = "Static"
        Me.GridControlFP.Item(20, E_COLONNA_FP.FP).CellType = "Static"

        Me.GridControlFP.Item(20, E_COLONNA_FP.FPNREN).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridControlFP.Item(20, E_COLONNA_FP.FPREN).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.GridControlFP.Item(20, E_COLONNA_FP.FP).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center

        Me.GridControlFP.Item(20, E_COLONNA_FP.TESTO).BackColor = Color.WhiteSmoke
        Me.GridControlFP.Item(20, E_COLONNA_FP.FPREN).BackColor = Color.WhiteSmoke
        Me.GridControlFP.Item(20, E_COLONNA_FP.FPNREN).BackColor = Color.WhiteSmoke
        Me.GridControlFP.Item(20, E_COLONNA_FP.FP).BackColor = Color.WhiteSmoke
        Me.GridControlFP.RowStyles(20).Borders.Bottom = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid,
                                                                                                    Color.Silver,
                                                            Syncfusion.Windows.Forms.Grid.GridBorderWeight.Thin)

        Me.GridControlFP.RowStyles(20).Font.Bold = True

        For Riga = 21 To 22
            For Colonna = 2 To 4
                Me.GridControlFP.Item(Riga, Colonna).CellValueType = GetType(Double)
                Me.GridControlFP.Item(Riga, Colonna).Format = "#,##0.000"
            Next Colonna
        Next

        ' Rows 21 and 22 are the last rows and match the RowCount of 22 set in initGridFP. Adding
        ' a row here also means raising that count.
        Me.GridControlFP.Item(21, 1).Text = My.Resources.Resources.Energia_elettrica_esportata_pr
        Me.GridControlFP.Item(21, E_COLONNA_FP.FPREN).CellValue = ProgettoCorrente.fpren_El_Phv_Exp
        Me.GridControlFP.Item(21, E_COLONNA_FP.FPNREN).CellValue = ProgettoCorrente.fpnren_El_Phv_Exp
        Me.GridControlFP.Item(21, E_COLONNA_FP.FP).CellValue = ProgettoCorrente.fp_El_Phv_Exp

        Me.GridControlFP.Item(22, 1).Text = My.Resources.Resources.Energia_elettrica_esportata_pr0
        Me.GridControlFP.Item(22, E_COLONNA_FP.FPREN).CellValue = ProgettoCorrente.fpren_El_Coge_Exp
        Me.GridControlFP.Item(22, E_COLONNA_FP.FPNREN).CellValue = ProgettoCorrente.fpnren_El_Coge_Exp
        Me.GridControlFP.Item(22, E_COLONNA_FP.FP).CellValue = ProgettoCorrente.fp_El_Coge_Exp

        ' With row and column headers hidden, top and left borders on row 1 and column 1 frame the
        ' grid.
        Me.GridControlFP.RowStyles(1).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)
        Me.GridControlFP.ColStyles(1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)

        ' The label column takes the width left by the three factor columns, minus 2, but only
        ' when more than 200 pixels remain. A 650-wide grid with 70-pixel columns leaves 440, so
        ' column 1 becomes 438. At 200 or less, the previous width stays.
        Dim Qta_Larghezza_Disponibile As Single
        Qta_Larghezza_Disponibile = Me.GridControlFP.GridBounds.Width
        Qta_Larghezza_Disponibile = Qta_Larghezza_Disponibile - (Me.GridControlFP.ColWidths(2) + Me.GridControlFP.ColWidths(3) + Me.GridControlFP.ColWidths(4))
        If Qta_Larghezza_Disponibile > 200 Then
            Me.GridControlFP.ColWidths(1) = CInt(Qta_Larghezza_Disponibile - 2)
        End If

        ' Column 4 is static and, below, disabled: fp is never typed but computed in
        ' GridControlFP_CurrentCellEditingComplete.
        Me.GridControlFP.ColStyles(4).CellType = "Static"

        Me.GridControlFP.ColStyles(2).CellTipText = My.Resources.Resources.fattore_che_fornisce_la_quota_
        Me.GridControlFP.ColStyles(3).CellTipText = My.Resources.Resources.fattore_che_fornisce_la_quota_0
        Me.GridControlFP.ColStyles(4).CellTipText = My.Resources.Resources.fattore_di_conversione_in_ener

        ' Disabling column 1 and header rows 1, 14 and 20 leaves only columns 2 and 3 of the
        ' section rows open to editing.
        Me.GridControlFP.ColStyles(1).Enabled = False
        Me.GridControlFP.ColStyles(4).Enabled = False
        Me.GridControlFP.RowStyles(1).Enabled = False
        Me.GridControlFP.RowStyles(14).Enabled = False
        Me.GridControlFP.RowStyles(20).Enabled = False
        Me.GridControlFP.EndUpdate()
        Me.GridControlFP.Refresh()

    End Sub
    ''' <summary>
    ''' Copies the grid back into the project row by row, using the same row-to-field mapping as
    ''' MostraFattoriConversione_Legge90. CSng stores each Double from the grid as Single. If a cell
    ''' cannot be converted, that assignment fails, is skipped under On Error Resume Next, and the
    ''' field keeps its previous value.
    ''' </summary>
    Private Sub SalvaFattoriConversione_Legge90()
        On Error Resume Next
        'Fattori di conversione OFF
        ProgettoCorrente.fpren_Gas_Off = CSng(Me.GridControlFP.Item(2, E_COLONNA_FP.FPREN).CellValue)
        ProgettoCorrente.fpnren_Gas_Off = CSng(Me.GridControlFP.Item(2, E_COLONNA_FP.FPNREN).CellValue)
        ProgettoCorrente.fp_Gas_Off = CSng(Me.GridControlFP.Item(2, E_COLONNA_FP.FP).CellValue)

        ProgettoCorrente.fpren_Gasolio_Off = CSng(Me.GridControlFP.Item(3, E_COLONNA_FP.FPREN).CellValue)
        ProgettoCorrente.fpnren_Gasolio_Off = CSng(Me.GridControlFP.Item(3, E_COLONNA_FP.FPNREN).CellValue)
        ProgettoCorrente.fp_Gasolio_Off = CSng(Me.GridControlFP.Item(3, E_COLONNA_FP.FP).CellValue)

        ProgettoCorrente.fpren_GPL_Off = CSng(Me.GridControlFP.Item(4, E_COLONNA_FP.FPREN).CellValue)
        ProgettoCorrente.fpnren_GPL_Off = CSng(Me.GridControlFP.Item(4, E_COLONNA_FP.FPNREN).CellValue)
        ProgettoCorrente.fp_GPL_Off = CSng(Me.GridControlFP.Item(4, E_COLONNA_FP.FP).CellValue)

        ProgettoCorrente.fpren_OlioComb_Off = CSng(Me.GridControlFP.Item(5, E_COLONNA_FP.FPREN).CellValue)
        ProgettoCorrente.fpnren_OlioComb_Off = CSng(Me.GridControlFP.Item(5, E_COLONNA_FP.FPNREN).CellValue)
        ProgettoCorrente.fp_OlioComb_Off = CSng(Me.GridControlFP.Item(5, E_COLONNA_FP.FP).CellValue)

        ProgettoCorrente.fpren_Bio_Solide_Off = CSng(Me.GridControlFP.Item(6, E_COLONNA_FP.FPREN).CellValue)
        ProgettoCorrente.fpnren_Bio_Solide_Off = CSng(Me.GridControlFP.Item(6, E_COLONNA_FP.FPNREN).CellValue)
        ProgettoCorrente.fp_Bio_Solide_Off = CSng(Me.GridControlFP.Item(6, E_COLONNA_FP.FP).CellValue)

        ProgettoCorrente.fpren_Bio_LiquideGassose_Off = CSng(Me.GridControlFP.Item(7, E_COLONNA_FP.FPREN).CellValue)
        ProgettoCorrente.fpnren_Bio_LiquideGassose_Off = CSng(Me.GridControlFP.Item(7, E_COLONNA_FP.FPNREN).CellValue)
        ProgettoCorrente.fp_Bio_LiquideGassose_Off = CSng(Me.GridControlFP.Item(7, E_COLONNA_FP.FP).CellValue)

        ProgettoCorrente.fpren_EnEl_Off = CSng(Me.GridControlFP.Item(8, E_COLONNA_FP.FPREN).CellValue)
        ProgettoCorrente.fpnren_EnEl_Off = CSng(Me.GridControlFP.Item(8, E_COLONNA_FP.FPNREN).CellValue)
        ProgettoCorrente.fp_EnEl_Off = CSng(Me.GridControlFP.Item(8, E_COLONNA_FP.FP).CellValue)

        ProgettoCorrente.fpren_TeleRisc_Off = CSng(Me.GridControlFP.Item(9, E_COLONNA_FP.FPREN).CellValue)
        ProgettoCorrente.fpnren_TeleRisc_Off = CSng(Me.GridControlFP.Item(9, E_COLONNA_FP.FPNREN).CellValue)
        ProgettoCorrente.fp_TeleRisc_Off = CSng(Me.GridControlFP.Item(9, E_COLONNA_FP.FP).CellValue)

        ProgettoCorrente.fpren_TeleRaff_Off = CSng(Me.GridControlFP.Item(10, E_COLONNA_FP.FPREN).CellValue)
        ProgettoCorrente.fpnren_TeleRaff_Off = CSng(Me.GridControlFP.Item(10, E_COLONNA_FP.FPNREN).CellValue)
        ProgettoCorrente.fp_TeleRaff_Off = CSng(Me.GridControlFP.Item(10, E_COLONNA_FP.FP).CellValue)

        ProgettoCorrente.fpren_Carbone_Off = CSng(Me.GridControlFP.Item(11, E_COLONNA_FP.FPREN).CellValue)
        ProgettoCorrente.fpnren_Carbone_Off = CSng(Me.GridControlFP.Item(11, E_COLONNA_FP.FPNREN).CellValue)
        ProgettoCorrente.fp_Carbone_Off = CSng(Me.GridControlFP.Item(11, E_COLONNA_FP.FP).CellValue)

        ProgettoCorrente.fpren_RifiutiSolidiUrbani_Off = CSng(Me.GridControlFP.Item(12, E_COLONNA_FP.FPREN).CellValue)
        ProgettoCorrente.fpnren_RifiutiSolidiUrbani_Off = CSng(Me.GridControlFP.Item(12, E_COLONNA_FP.FPNREN).CellValue)
        ProgettoCorrente.fp_RifiutiSolidiUrbani_Off = CSng(Me.GridControlFP.Item(12, E_COLONNA_FP.FP).CellValue)

        ' The fp column is saved exactly as it stands: either the sum computed after an edit or
        ' the value loaded from the project.
        ProgettoCorrente.fpren_Sol_On = CSng(Me.GridControlFP.Item(15, E_COLONNA_FP.FPREN).CellValue)
        ProgettoCorrente.fpnren_Sol_On = CSng(Me.GridControlFP.Item(15, E_COLONNA_FP.FPNREN).CellValue)
        ProgettoCorrente.fp_Sol_On = CSng(Me.GridControlFP.Item(15, E_COLONNA_FP.FP).CellValue)

        ProgettoCorrente.fpren_Phv_On = CSng(Me.GridControlFP.Item(16, E_COLONNA_FP.FPREN).CellValue)
        ProgettoCorrente.fpnren_Phv_On = CSng(Me.GridControlFP.Item(16, E_COLONNA_FP.FPNREN).CellValue)
        ProgettoCorrente.fp_Phv_On = CSng(Me.GridControlFP.Item(16, E_COLONNA_FP.FP).CellValue)

        ProgettoCorrente.fpren_Amb_Pompa_On = CSng(Me.GridControlFP.Item(17, E_COLONNA_FP.FPREN).CellValue)
        ProgettoCorrente.fpnren_Amb_Pompa_On = CSng(Me.GridControlFP.Item(17, E_COLONNA_FP.FPNREN).CellValue)
        ProgettoCorrente.fp_Amb_Pompa_On = CSng(Me.GridControlFP.Item(17, E_COLONNA_FP.FP).CellValue)

        ProgettoCorrente.fpren_Amb_FreeCooling_On = CSng(Me.GridControlFP.Item(18, E_COLONNA_FP.FPREN).CellValue)
        ProgettoCorrente.fpnren_Amb_FreeCooling_On = CSng(Me.GridControlFP.Item(18, E_COLONNA_FP.FPNREN).CellValue)
        ProgettoCorrente.fp_Amb_FreeCooling_On = CSng(Me.GridControlFP.Item(18, E_COLONNA_FP.FP).CellValue)

        ProgettoCorrente.fpren_El_Phv_Exp = CSng(Me.GridControlFP.Item(21, E_COLONNA_FP.FPREN).CellValue)
        ProgettoCorrente.fpnren_El_Phv_Exp = CSng(Me.GridControlFP.Item(21, E_COLONNA_FP.FPNREN).CellValue)
        ProgettoCorrente.fp_El_Phv_Exp = CSng(Me.GridControlFP.Item(21, E_COLONNA_FP.FP).CellValue)

        ProgettoCorrente.fpren_El_Coge_Exp = CSng(Me.GridControlFP.Item(22, E_COLONNA_FP.FPREN).CellValue)
        ProgettoCorrente.fpnren_El_Coge_Exp = CSng(Me.GridControlFP.Item(22, E_COLONNA_FP.FPNREN).CellValue)
        ProgettoCorrente.fp_El_Coge_Exp = CSng(Me.GridControlFP.Item(22, E_COLONNA_FP.FP).CellValue)
    End Sub

    ''' <summary>
    ''' Turns a typed '.' or ',' (character codes 46 and 44) into the program's decimal separator
    ''' when the two differ, so either key yields the separator the program expects.
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec) Then e.KeyChar = CType(TERMOLOG.Strumenti.Programma.Sep_Dec, Char)

        End If

    End Sub
    ''' <summary>
    ''' After each cell edit, sets fp of the edited row to fp,ren + fp,nren. A cell whose text is
    ''' not numeric counts as 0. For example, 0.470 and 1.050 give 1.520 in column 4.
    ''' </summary>
    Private Sub GridControlFP_CurrentCellEditingComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridControlFP.CurrentCellEditingComplete
        On Error Resume Next

        Dim Somma As Double
        Dim RigaCorrente As Integer = Me.GridControlFP.CurrentCell.RowIndex

        If IsNumeric(Me.GridControlFP.Item(RigaCorrente, E_COLONNA_FP.FPREN).Text) Then
            ' Somma starts at 0, so when neither cell is numeric the total written to column 4 is
            ' 0.
            Somma += Me.GridControlFP.Item(RigaCorrente, E_COLONNA_FP.FPREN).CellValue
        End If
        If IsNumeric(Me.GridControlFP.Item(RigaCorrente, E_COLONNA_FP.FPNREN).Text) Then
            Somma += Me.GridControlFP.Item(RigaCorrente, E_COLONNA_FP.FPNREN).CellValue
        End If
        Me.GridControlFP.Item(RigaCorrente, E_COLONNA_FP.FP).CellValue = Somma

    End Sub
    ''' <summary>
    ''' While a grid cell is being edited, a typed '.' or ',' that differs from the program's
    ''' decimal separator is swallowed. The separator is appended to the end of the cell text
    ''' instead, and the caret moves to the end, so the insertion lands at the end whatever the
    ''' caret position.
    ''' </summary>
    Private Sub GridControlFP_CurrentCellKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles GridControlFP.CurrentCellKeyPress
        On Error Resume Next
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            ' Compares character codes against the trimmed separator string; a key that already
            ' matches the separator passes through unchanged.
            If Asc(e.KeyChar.ToString) <> Asc(Trim(TERMOLOG.Strumenti.Programma.Sep_Dec)) Then
                e.Handled = True
                Dim t As Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer = CType(Me.GridControlFP.CurrentCell.Renderer, Syncfusion.Windows.Forms.Grid.GridTextBoxCellRenderer)
                t.ControlText = t.ControlText & TERMOLOG.Strumenti.Programma.Sep_Dec()
                t.TextBox.SelectionStart = t.TextBox.TextLength
                t.TextBox.SelectionLength = 1
            End If
        End If

    End Sub
    ''' <summary>
    ''' After the user confirms, asks the project to restore its default conversion factors and
    ''' redisplays everything through Mostra. Answering No leaves both grid and project untouched.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next

        If MsgBox(My.Resources.Resources.I_valori_correnti_saranno_canc, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
        ProgettoCorrente.FattoriConversione_DefaultRispettoDecreto()
        Me.Mostra()

    End Sub
End Class
