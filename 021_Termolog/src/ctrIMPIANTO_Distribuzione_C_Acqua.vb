' Provides a WinForms user control for editing the water distribution subsystem of a heating
' system in a building archive, working at one of three levels: primary, secondary or tertiary.
' New_Load stores the identifiers and then runs Carica, CaricaCombo, PreparaForm and Mostra in
' that order. PreparaForm sets the Si_ flags, and those flags decide which of the tabular,
' analytic and electric-auxiliary panels Mostra fills and Registra saves. Pipe edits stay in the
' pTubazioni collection until Registra writes them back to the model, or for the secondary and
' tertiary levels to the zone stored in the database. Change tracking combines a
' DataChangeListener, the pModificato flag and the embedded auxiliaries control.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal

Imports RensaTra.HelperUserControl

Public Class ctrIMPIANTO_Distribuzione_C_Acqua
#Region "DataListener"
    Public ReadOnly Property Modificato() As Boolean
        Get
            ' The control counts as changed if any of three sources reports a change: the listener
            ' over the three panels, the flag set by FlipModificato, or the embedded auxiliaries
            ' control.
            Return dataListener.IsDataChanged OrElse pModificato OrElse CtrIMPIANTO_Distribuzione_FabbEl1.Modificato
        End Get
    End Property
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener
#End Region

    Private Edificio As Archivi.Edificio.Edificio
    Private FolderTemp As String = ""
    ''' <summary>
    ''' GUID of the branch (ramificazione), used together with IDZR to find secondary and tertiary
    ''' pipes and the branch's auxiliary values.
    ''' </summary>
    Private GUID_Ram_C_2013 As String = ""
    ''' <summary>
    ''' Identifier of the heated zone; for secondary and tertiary pipes it is also stored, as a
    ''' string, as the owner id of new pipes.
    ''' </summary>
    Private IDZR As Integer = 0
    ''' <summary>
    ''' GUID of the system (sistema impiantistico) that Carica looks up in
    ''' Edificio.SistemiImpiantistici_C.
    ''' </summary>
    Private GUID As String = ""
    Private DistribuzioneIdronica_C As cl_Distribuzione_SI_Acqua_H_C
    ''' <summary>
    ''' Working copy of the pipes shown in the grid; it is only copied back to the model by
    ''' RegistraAnalitico.
    ''' </summary>
    Private pTubazioni As clCollezioneTubazioni

    ''' <summary>
    ''' The three Si_ flags are set by PreparaForm and gate both Mostra and Registra, so a hidden
    ''' panel is neither loaded nor saved.
    ''' </summary>
    Private Si_ExpandablePanelTabellare As Boolean = True
    Private Si_ExpandablePanelAnalitico As Boolean = True
    Private Si_ExpandablePanelFabbisogniAusiliariElettrici As Boolean = True
    Private pModificato As Boolean
    ''' <summary>
    ''' Distribution level being edited; it chooses the data source and destination in every Mostra
    ''' and Registra method.
    ''' </summary>
    Public Enum E_COME
        E_DISTRIBUZIONE_PRIMARIO_SI_C
        E_DISTRIBUZIONE_SECONDARIO
        E_DISTRIBUZIONE_TERZIARIO
    End Enum
    Public Come As E_COME

    ''' <summary>
    ''' Column 0 of the grid is hidden, so the columns start at 1. Item holds the pipe's index in
    ''' pTubazioni and is hidden too; the edit, duplicate and delete actions use it to map a grid
    ''' row back to its pipe.
    ''' </summary>
    Private Enum E_COL_TUBO
        Descrizione = 1
        Lunghezza = 2
        diametro = 3
        Disposizione = 4
        U = 5
        Item = 6
    End Enum

    Public Function getTubazioni() As clCollezioneTubazioni
        Return pTubazioni
    End Function


    Public Sub New()
        InitializeComponent()

        ' The three panels are registered so that edits to any control inside them set
        ' IsDataChanged. The listener is suspended during setup so that the initial assignments
        ' are not counted as edits.
        dataListener = New RensaTra.Controlli.DataChangeListener()
        dataListener.RegistraControllo(Me.ExpandablePanelTabellare)
        dataListener.RegistraControllo(Me.ExpandablePanelAnalitico)
        dataListener.RegistraControllo(Me.ExpandablePanelFabbisogniAusiliariElettrici)
        dataListener.SospendiListener()

        ' Add any initialization after the InitializeComponent() call.
        ToolStrip1.Renderer = New TERMOLOG.Strumenti.MyRendererToolbarPiatta
        ' The standard toolbar buttons are reused: New adds, Open edits, Copy duplicates and Paste
        ' deletes a pipe, matching the Click handlers further down.
        Me.NewToolStripButton.Image = My.Resources.aggiungi_16
        Me.OpenToolStripButton.Image = My.Resources.Resources.modifica_16
        Me.CopyToolStripButton.Image = My.Resources.Resources.duplica_16
        Me.PasteToolStripButton.Image = My.Resources.Resources.elimina_16

        TERMOLOG.Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelTabellare, True, False, True)
        TERMOLOG.Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelAnalitico, True, False, True)
        TERMOLOG.Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelFabbisogniAusiliariElettrici, True, False, True)

        HelperTextBox.InitNumericTextbox(txtEtaD, 1, 3, 0)

        dataListener.AttivaListener()
    End Sub
    ''' <summary>
    ''' Item order matters because CalcolaEtaD and the stored cmbTipoDistribuzione_C and cmbNPiani
    ''' values work by index. For the floor count, index 0 means 1 floor and index 5 means more than
    ''' 5.
    ''' </summary>
    Private Sub CaricaCombo()
        On Error Resume Next

        cmbTipoDistribuzione.Items.Clear()
        cmbTipoDistribuzione.Items.Add("Rete ad anello nel piano terreno e montanti verticali")
        cmbTipoDistribuzione.Items.Add("Rete a distribuzione orizzontale di piano")



        cmbNPiani.Items.Clear()
        cmbNPiani.Items.Add("1")
        cmbNPiani.Items.Add("2")
        cmbNPiani.Items.Add("3")
        cmbNPiani.Items.Add("4")
        cmbNPiani.Items.Add("5")
        cmbNPiani.Items.Add(">5")
    End Sub

    ''' <summary>
    ''' Entry point the host must call before anything else. All later methods rely on Edificio,
    ''' GUID, Come, IDZR and GUID_Ram_C_2013 being set here.
    ''' </summary>
    Public Sub New_Load(ByVal _GUID As String, ByRef _Edificio As Archivi.Edificio.Edificio, ByVal folder As String, _
                        ByVal _Come As E_COME, _
                        ByVal _IDZR As Integer, _
                        ByVal _GUID_Ram_C_2013 As String)

        On Error Resume Next

        dataListener.SospendiListener()


        Come = _Come

        GUID = _GUID
        Edificio = _Edificio
        FolderTemp = folder

        IDZR = _IDZR
        GUID_Ram_C_2013 = _GUID_Ram_C_2013

        ' Carica must run first because PreparaForm and Mostra read DistribuzioneIdronica_C.
        ' CaricaCombo must come before Mostra so that MostraTabellare can select indexes in filled
        ' combos.
        Carica()
        CaricaCombo()
        PreparaForm()
        Mostra()

        dataListener.AttivaListener()

        ' Runs after AttivaListener so that FlipModificato is not skipped by its IsSospeso check,
        ' and the values loaded above are not reported as user changes.
        FlipModificato(False)
    End Sub

    Private Sub Carica()
        On Error Resume Next
        ' Looks up the system by GUID and appends its Nome to both panel titles. Under On Error
        ' Resume Next, a failed lookup leaves the field and titles unchanged.
        DistribuzioneIdronica_C = Edificio.SistemiImpiantistici_C.Find(Me.GUID).DistribuzioneIdronica
        Me.ExpandablePanelTabellare.Text = My.Resources.Sistema_di_distribuzione_tabel & Edificio.SistemiImpiantistici_C.Find(Me.GUID).Nome
        Me.ExpandablePanelAnalitico.Text = My.Resources.Sistema_di_distribuzione_anali & Edificio.SistemiImpiantistici_C.Find(Me.GUID).Nome
    End Sub
    Private Sub PreparaForm()
        On Error Resume Next

        ' The distribution mode comes from the model. Solo_Tabellare shows the tabular panel only
        ' at the primary level. Solo_Dettagliata shows only the analytic panel. Any other value
        ' leaves both flags as they were. The auxiliaries panel is always shown.
        Select Case Me.DistribuzioneIdronica_C.QualeDistribuzione(E_SERVIZIO.C, prog)
            Case Archivi.cl_Distribuzione_SI_Acqua_H_C.E_QUALE_DISTRIBUZIONE.Solo_Tabellare
                Me.Si_ExpandablePanelTabellare = (Come = E_COME.E_DISTRIBUZIONE_PRIMARIO_SI_C)
                Me.Si_ExpandablePanelAnalitico = False
            Case Archivi.cl_Distribuzione_SI_Acqua_H_C.E_QUALE_DISTRIBUZIONE.Solo_Dettagliata
                Me.Si_ExpandablePanelTabellare = False
                Me.Si_ExpandablePanelAnalitico = True
        End Select
        Me.Si_ExpandablePanelFabbisogniAusiliariElettrici = True

        Me.ExpandablePanelTabellare.Visible = Me.Si_ExpandablePanelTabellare
        Me.ExpandablePanelAnalitico.Visible = Me.Si_ExpandablePanelAnalitico
        Me.ExpandablePanelFabbisogniAusiliariElettrici.Visible = Me.Si_ExpandablePanelFabbisogniAusiliariElettrici

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from scratch each time Mostra_Tubazioni runs: header row 0, columns 1 to
    ''' 6, a hidden row-header column and a hidden Item column.
    ''' </summary>
    Private Sub InizializzaTabellaTubazioni()
        On Error Resume Next

        TERMOLOG.Strumenti.Griglia.initGriglia(Me.GridTubazioni, Color.White, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(224, 224, 224)))
        TERMOLOG.Strumenti.Griglia.GrigliaDefaultAlignRight(Me.GridTubazioni)
        TERMOLOG.Strumenti.Griglia.PulisciGriglia(Me.GridTubazioni)

        ' Horizontal scrolling is disabled; ResizeGridTubazioni instead makes the columns fit the
        ' grid width.
        Me.GridTubazioni.HScrollBar.Maximum = 1
        If Me.GridTubazioni.HScrollBar.InnerScrollBar IsNot Nothing Then Me.GridTubazioni.HScrollBar.InnerScrollBar.Visible = False
        Me.GridTubazioni.HScrollPixel = False
        Me.GridTubazioni.HorizontalThumbTrack = False
        Me.GridTubazioni.HScrollIncrement = 0
        Me.GridTubazioni.NumberedRowHeaders = False
        Me.GridTubazioni.HideCols.SetRange(0, 0, True)



        Me.GridTubazioni.ColCount = 6
        Me.GridTubazioni.RowCount = 1

        'descrizione
        Me.GridTubazioni(0, E_COL_TUBO.Descrizione).Text = My.Resources.Descrizione
        Me.GridTubazioni.ColStyles(E_COL_TUBO.Descrizione).CellValueType = GetType(System.String)
        Me.GridTubazioni.ColStyles(E_COL_TUBO.Descrizione).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        'lunghezza
        Me.GridTubazioni(0, E_COL_TUBO.Lunghezza).Text = "L [m]"
        Me.GridTubazioni.ColStyles(E_COL_TUBO.Lunghezza).CellValueType = GetType(Single)
        Me.GridTubazioni.ColStyles(E_COL_TUBO.Lunghezza).Format = "0.00"
        'diametro
        Me.GridTubazioni(0, E_COL_TUBO.diametro).Text = "Ø [mm]"
        Me.GridTubazioni.ColStyles(E_COL_TUBO.diametro).CellValueType = GetType(Single)
        Me.GridTubazioni.ColStyles(E_COL_TUBO.diametro).Format = "0"
        'disposizione
        Me.GridTubazioni(0, E_COL_TUBO.Disposizione).Text = My.Resources.Disposizione
        Me.GridTubazioni.ColStyles(E_COL_TUBO.Disposizione).CellValueType = GetType(System.String)
        Me.GridTubazioni.ColStyles(E_COL_TUBO.Disposizione).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        'U
        Me.GridTubazioni(0, E_COL_TUBO.U).Text = "U [W/(mK)]"
        ' U is typed as string so the column can hold either a formatted number or the word
        ' "variabile".
        Me.GridTubazioni.ColStyles(E_COL_TUBO.U).CellValueType = GetType(System.String)


        Me.GridTubazioni(0, E_COL_TUBO.Item).Text = "Item"
        Me.GridTubazioni.ColStyles(E_COL_TUBO.Item).CellValueType = GetType(Integer)
        Me.GridTubazioni.HideCols.SetRange(E_COL_TUBO.Item, E_COL_TUBO.Item, True)

        ' Cells are Static, so the grid is for display only and every edit goes through the
        ' frm_Tubo dialog.
        Me.GridTubazioni.BaseStylesMap("Standard").StyleInfo.CellType = "Static"

        Me.GridTubazioni.RowStyles(0).Font.Bold = True
        Me.GridTubazioni.RowStyles(0).TextColor = Color.Gray
    End Sub

    ''' <summary>
    ''' The grid is hidden while resizing to avoid repainting in between steps.
    ''' </summary>
    Private Sub ResizeGridTubazioni()
        On Error Resume Next

        Me.GridTubazioni.Visible = False

        Me.GridTubazioni.ColWidths.SetSize(E_COL_TUBO.Descrizione, 10)
        Me.GridTubazioni.ColWidths.SetSize(E_COL_TUBO.Lunghezza, 70)
        Me.GridTubazioni.ColWidths.SetSize(E_COL_TUBO.diametro, 70)
        Me.GridTubazioni.ColWidths.SetSize(E_COL_TUBO.Disposizione, 250)
        Me.GridTubazioni.ColWidths.SetSize(E_COL_TUBO.U, 80)

        ' Descrizione takes the remaining width. The fixed columns sum to 470 (70+70+250+80). For
        ' example, a grid 900 px wide with a 17 px scrollbar gives 900-470-17-2 = 411 px.
        Me.GridTubazioni.ColWidths.SetSize(E_COL_TUBO.Descrizione, Me.GridTubazioni.Width - 470 - SystemInformation.VerticalScrollBarWidth - 2)

        Me.GridTubazioni.Visible = True
    End Sub

    ''' <summary>
    ''' Handles both combos, so changing either the network type or the floor count recomputes the
    ''' efficiency.
    ''' </summary>
    Private Sub cmbTipoDistribuzione_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbTipoDistribuzione.SelectedIndexChanged, cmbNPiani.SelectedIndexChanged
        On Error Resume Next

        CalcolaEtaD()
    End Sub

    ''' <summary>
    ''' Looks up the distribution efficiency from network type and floor index. For example, a ring
    ''' network (index 0) with 3 floors (index 2) gives 0.985. The horizontal-per-floor network
    ''' (index 1) gives 0.98 up to 3 floors and 0.99 above. With no selection, EtaD stays 0.
    ''' </summary>
    Private Sub CalcolaEtaD()
        On Error Resume Next

        Dim EtaD As Double

        Select Case Me.cmbTipoDistribuzione.SelectedIndex
            Case 0
                Select Case Me.cmbNPiani.SelectedIndex
                    Case 0 '1 
                        EtaD = 0.975
                    Case 1 '2
                        EtaD = 0.98
                    Case 2 '3
                        EtaD = 0.985
                    Case 3 '4
                        EtaD = 0.99
                    Case 4 ' 5
                        EtaD = 0.99
                    Case 5 '>5
                        EtaD = 0.99
                End Select
            Case 1
                Select Case Me.cmbNPiani.SelectedIndex
                    Case 0 '1 
                        EtaD = 0.98
                    Case 1 '2
                        EtaD = 0.98
                    Case 2 '3
                        EtaD = 0.98
                    Case 3 '4
                        EtaD = 0.99
                    Case 4 ' 5
                        EtaD = 0.99
                    Case 5 '>5
                        EtaD = 0.99
                End Select
        End Select
        Me.txtEtaD.Value = EtaD
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from pTubazioni, one row per pipe in collection order, so row r holds pipe
    ''' r-1. That pipe index is also written to the Item column.
    ''' </summary>
    Private Sub Mostra_Tubazioni()
        On Error Resume Next

        Me.GridTubazioni.BeginUpdate()

        InizializzaTabellaTubazioni()

        Dim rw As Integer = 0
        Dim tubo As clTubazione
        Dim indrow As Integer
        Dim i As Integer
        Dim Lunghezza As Double

        ' An empty collection gets a single italic placeholder row. Its Item cell is left empty,
        ' and the "" check in the edit, duplicate and delete actions uses that to reject it.
        If Me.pTubazioni.Count = 0 Then
            rw = rw + 1
            Me.GridTubazioni.RowCount = rw
            Me.GridTubazioni(rw, E_COL_TUBO.Descrizione).Text = My.Resources.Nessuna_tubazione_presente
            Me.GridTubazioni(rw, E_COL_TUBO.Descrizione).Font.Italic = True
        Else
            For indrow = 0 To Me.pTubazioni.Count - 1
                tubo = Me.pTubazioni(indrow)
                rw = rw + 1
                Me.GridTubazioni.RowCount = rw

                'descrizione
                Me.GridTubazioni(rw, E_COL_TUBO.Descrizione).Text = tubo.Descrizione
                Me.GridTubazioni(rw, E_COL_TUBO.Descrizione).Font.Italic = False

                ' The displayed length adds fittings to the stored length. For example, 10 m with
                ' line brackets gives 11 m, then +0.6 for a mixing valve, +0.3 for a pump and +0.1
                ' for a flange, giving 12.0 m. The stored pipe itself is not changed.
                Lunghezza = tubo.Lunghezza
                If tubo.chkStaffaggiLinea Then Lunghezza = Lunghezza * 1.1 ' [m]
                If tubo.chkValvolaMiscelatrice Then Lunghezza = Lunghezza + 0.6 ' [m]
                If tubo.chkPompaCircolazione Then Lunghezza = Lunghezza + 0.3 ' [m]
                If tubo.chkFlangiaBocchettone Then Lunghezza = Lunghezza + 0.1 ' [m]

                'lunghezza
                Me.GridTubazioni(rw, E_COL_TUBO.Lunghezza).CellValue = Lunghezza

                'disposizione
                Me.GridTubazioni(rw, E_COL_TUBO.Disposizione).Text = clTubazione.E_Disposizione_2013_DaEnum_aString([tubo].Disposizione_2013)

                'U
                If tubo.Tipo = clTubazione.E_TIPO_TUBAZ.Tubazione_non_isolata_corrente_in_aria_all_interno_dell_edificio Then
                    Me.GridTubazioni(rw, E_COL_TUBO.U).Text = "variabile"
                Else
                    Me.GridTubazioni(rw, E_COL_TUBO.U).CellValue = Format(tubo.Uutente, "0.0000")
                End If

                Me.GridTubazioni(rw, E_COL_TUBO.Item).CellValue = indrow
            Next
        End If

        ResizeGridTubazioni()

        ' The header style is applied again cell by cell after the resize, on top of the row style
        ' set in InizializzaTabellaTubazioni.
        For i = 1 To Me.GridTubazioni.ColCount
            Me.GridTubazioni(0, i).Font.Bold = True
            Me.GridTubazioni(0, i).TextColor = Color.Gray
        Next

        Me.GridTubazioni.EndUpdate()
        Me.GridTubazioni.Refresh()
    End Sub

    ''' <summary>
    ''' Picks the pipe collection for the level. The primary level takes the system's own Tubazioni.
    ''' The secondary and tertiary levels ask Edificio for the pipes of this zone and branch.
    ''' </summary>
    Private Sub MostraAnalitico()
        On Error Resume Next

        Select Case Come
            Case E_COME.E_DISTRIBUZIONE_PRIMARIO_SI_C
                Me.pTubazioni = Me.DistribuzioneIdronica_C.Tubazioni

            Case E_COME.E_DISTRIBUZIONE_SECONDARIO
                Dim tubazioni As clCollezioneTubazioni
                tubazioni = Me.Edificio.Get_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(E_SERVIZIO.C, Me.IDZR, Me.GUID_Ram_C_2013)
                Me.pTubazioni = tubazioni

            Case E_COME.E_DISTRIBUZIONE_TERZIARIO
                Dim tubazioni As clCollezioneTubazioni
                tubazioni = Me.Edificio.Get_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram(E_SERVIZIO.C, Me.IDZR, Me.GUID_Ram_C_2013)
                Me.pTubazioni = tubazioni
        End Select
        Mostra_Tubazioni()
    End Sub

    ''' <summary>
    ''' Reads the pump operating mode and distribution power for the level. Secondary and tertiary
    ''' values come from the _sc or _tr fields of the branch in a zone read fresh from the database.
    ''' If the branch is not found, both values stay 0.
    ''' </summary>
    Private Sub MostraAusiliariElettrici()
        On Error Resume Next

        Dim FunzionamentoSistemaDis As Integer = 0
        Dim PotenzaSistemaDis As Double = 0

        Select Case Come
            Case E_COME.E_DISTRIBUZIONE_PRIMARIO_SI_C
                FunzionamentoSistemaDis = Me.DistribuzioneIdronica_C.cmbTipoVelocita
                PotenzaSistemaDis = Me.DistribuzioneIdronica_C.PA_SistemaDistribuzione
            Case E_COME.E_DISTRIBUZIONE_SECONDARIO
                Dim edf As New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(TERMOLOG.Archivi.ClGlobal.prog, Me.FolderTemp)
                edf.readFromDB(Nothing, Me.IDZR, False, False)
                Dim sd As Archivi.cl_Ramificazione_C = edf.Ramificazioni_C.Find_ByGUID(Me.GUID_Ram_C_2013)
                If sd IsNot Nothing Then
                    FunzionamentoSistemaDis = sd.cmbTipoVelocita_sc
                    PotenzaSistemaDis = sd.PotenzeAusiliariSistemaDistribuzione_sc
                    sd = Nothing
                End If
                edf = Nothing
            Case E_COME.E_DISTRIBUZIONE_TERZIARIO
                Dim edf As New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(TERMOLOG.Archivi.ClGlobal.prog, Me.FolderTemp)
                edf.readFromDB(Nothing, Me.IDZR, False, False)
                Dim sd As Archivi.cl_Ramificazione_C = edf.Ramificazioni_C.Find_ByGUID(Me.GUID_Ram_C_2013)
                If sd IsNot Nothing Then
                    FunzionamentoSistemaDis = sd.cmbTipoVelocita_tr
                    PotenzaSistemaDis = sd.PotenzeAusiliariSistemaDistribuzione_tr
                    sd = Nothing
                End If
                edf = Nothing
        End Select

        ' New_Load must come before the property assignments below. Flow rate and head are always
        ' taken from DistribuzioneIdronica_C, whatever the level.
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.New_Load(False, FunzionamentoSistemaDis, PotenzaSistemaDis)
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Acqua = True
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Portata = Me.DistribuzioneIdronica_C.PortataAcqua
        Me.CtrIMPIANTO_Distribuzione_FabbEl1.Prevalenza_Pressione = Me.DistribuzioneIdronica_C.Prevalenza

    End Sub

    ''' <summary>
    ''' Creates a pipe whose owner matches the level: the system GUID for primary, or the zone id as
    ''' a string for secondary and tertiary. The pipe is added to pTubazioni only if the dialog
    ''' returns OK.
    ''' </summary>
    Private Sub tubo_add()
        On Error Resume Next

        FlipModificato(True)

        Dim tubo As clTubazione = Nothing

        Select Case Come
            Case E_COME.E_DISTRIBUZIONE_PRIMARIO_SI_C
                tubo = New clTubazione(Me.GUID, E_SERVIZIO.C, clTubazione.E_APPARTENENZA_2013.Di_SI, Me.GUID_Ram_C_2013)
            Case E_COME.E_DISTRIBUZIONE_SECONDARIO
                tubo = New clTubazione(CStr(Me.IDZR), E_SERVIZIO.C, clTubazione.E_APPARTENENZA_2013.Di_Utenza_Secondario, Me.GUID_Ram_C_2013)
            Case E_COME.E_DISTRIBUZIONE_TERZIARIO
                tubo = New clTubazione(CStr(Me.IDZR), E_SERVIZIO.C, clTubazione.E_APPARTENENZA_2013.Di_Terziario, Me.GUID_Ram_C_2013)
        End Select

        Using myfrm As New frm_Tubo(Edificio, tubo, prog, Me.FolderTemp, False)
            myfrm.PermettiRipetizione = False
            If myfrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                tubo = myfrm.IlTubo
                Me.pTubazioni.Add(tubo)
                Mostra_Tubazioni()
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Duplicates the selected pipe by editing a clone, so cancelling the dialog leaves the
    ''' original untouched. The clone is appended at the end of the collection.
    ''' </summary>
    Private Sub tubo_duplica()
        On Error Resume Next

        FlipModificato(True)

        Dim indRow As Integer = Me.GridTubazioni.CurrentCell.RowIndex
        ' Rejects an empty grid, a row index beyond RowCount, or a row whose Item cell is empty,
        ' such as the placeholder row.
        If Me.GridTubazioni.RowCount = 0 Or indRow > Me.GridTubazioni.RowCount Or Me.GridTubazioni(indRow, E_COL_TUBO.Item).Text = "" Then
            MsgBox(My.Resources.Selezionare_un_tubo_prima_di_p, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        ' The Item cell gives the index into pTubazioni; it is valid only until the next change to
        ' the collection, which is why every action redraws the grid.
        Dim tubo As clTubazione = Me.pTubazioni(Me.GridTubazioni(indRow, E_COL_TUBO.Item).CellValue)
        Dim tuboClone As clTubazione = tubo.Clone

        Using myfrm As New frm_Tubo(Edificio, tuboClone, prog, Me.FolderTemp, False)
            myfrm.PermettiRipetizione = False
            If myfrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                tuboClone = myfrm.IlTubo
                Me.pTubazioni.Add(tuboClone)
                Mostra_Tubazioni()
            End If
            tuboClone = Nothing
        End Using
    End Sub
    ''' <summary>
    ''' Edits the selected pipe in the dialog and redraws the grid on OK; the collection keeps the
    ''' same object at the same index.
    ''' </summary>
    Private Sub tubo_modifica()
        On Error Resume Next

        FlipModificato(True)

        Dim indRow As Integer = Me.GridTubazioni.CurrentCell.RowIndex
        If Me.GridTubazioni.RowCount = 0 Or indRow > Me.GridTubazioni.RowCount Or Me.GridTubazioni(indRow, E_COL_TUBO.Item).Text = "" Then
            MsgBox(My.Resources.Selezionare_un_tubo_prima_di_p, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim tubo As clTubazione = Me.pTubazioni(Me.GridTubazioni(indRow, E_COL_TUBO.Item).CellValue)

        Using myfrm As New frm_Tubo(Edificio, tubo, prog, Me.FolderTemp, False)
            myfrm.PermettiRipetizione = False
            If myfrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                tubo = myfrm.IlTubo
                Mostra_Tubazioni()
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Asks for confirmation with the pipe's trimmed description, then removes it by its Item
    ''' index. Mostra_Tubazioni must run afterwards so that the remaining rows get renumbered
    ''' indexes.
    ''' </summary>
    Private Sub tubo_elimina()
        On Error Resume Next

        FlipModificato(True)

        Dim indRow As Integer = Me.GridTubazioni.CurrentCell.RowIndex
        If Me.GridTubazioni.RowCount = 0 Or indRow > Me.GridTubazioni.RowCount Or Me.GridTubazioni(indRow, E_COL_TUBO.Item).Text = "" Then
            MsgBox(My.Resources.Selezionare_un_tubo_prima_di_p, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        If MsgBox(My.Resources.Elimino_il_tubo & Trim(Me.GridTubazioni(indRow, E_COL_TUBO.Descrizione).Text) & "] ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
        Me.pTubazioni.RemoveAt(Me.GridTubazioni(indRow, E_COL_TUBO.Item).CellValue)
        Mostra_Tubazioni()
    End Sub

    ''' <summary>
    ''' Saves pipes for the level. The primary level assigns the collection to the system. The
    ''' secondary and tertiary levels first remove all of Edificio's pipes for this zone and branch,
    ''' then add each pipe from pTubazioni, so the saved set replaces the old one.
    ''' </summary>
    Private Function RegistraAnalitico()
        On Error Resume Next

        Select Case Come
            Case E_COME.E_DISTRIBUZIONE_PRIMARIO_SI_C
                Me.DistribuzioneIdronica_C.Tubazioni = Me.pTubazioni
            Case E_COME.E_DISTRIBUZIONE_SECONDARIO
                Me.Edificio.Remove_Tubazioni_ACQUA_Utenza_Secondario_di_ZR_di_Ram(E_SERVIZIO.C, Me.IDZR, Me.GUID_Ram_C_2013)
                For Each tubo As clTubazione In Me.pTubazioni
                    Me.Edificio.Tubazioni_ACQUA_Utenza_Secondario_C.Add(tubo)
                Next
            Case E_COME.E_DISTRIBUZIONE_TERZIARIO
                Me.Edificio.Remove_Tubazioni_ACQUA_Terziario_di_ZR_di_Ram(E_SERVIZIO.C, Me.IDZR, Me.GUID_Ram_C_2013)
                For Each tubo As clTubazione In Me.pTubazioni
                    Me.Edificio.Tubazioni_ACQUA_Terziario_C.Add(tubo)
                Next
        End Select
    End Function

    ''' <summary>
    ''' Saves only the visible sections, clears the changed state and returns True.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next

        If Me.Si_ExpandablePanelTabellare Then RegistraTabellare()
        If Me.Si_ExpandablePanelAnalitico Then RegistraAnalitico()
        If Me.Si_ExpandablePanelFabbisogniAusiliariElettrici Then RegistraAusiliariElettrici()

        Me.FlipModificato(False)
        Return True
    End Function
    ''' <summary>
    ''' Stores the combo indexes and the efficiency; an empty efficiency box is saved as 0.
    ''' </summary>
    Private Function RegistraTabellare()
        On Error Resume Next

        Me.DistribuzioneIdronica_C.cmbTipoDistribuzione_C = Me.cmbTipoDistribuzione.SelectedIndex 'provvisorio
        Me.DistribuzioneIdronica_C.cmbNPiani = Me.cmbNPiani.SelectedIndex 'provvisorio
        If Me.txtEtaD.Text = "" Then Me.DistribuzioneIdronica_C.EtaD = 0 Else Me.DistribuzioneIdronica_C.EtaD = Me.txtEtaD.Value
    End Function
    ''' <summary>
    ''' The embedded control must run its own Registra before its values are read. Secondary and
    ''' tertiary values go to the branch of a zone read from the database, which is then written
    ''' back to the current report database.
    ''' </summary>
    Private Function RegistraAusiliariElettrici()
        On Error Resume Next

        CtrIMPIANTO_Distribuzione_FabbEl1.Registra()

        Me.DistribuzioneIdronica_C.PortataAcqua = Me.CtrIMPIANTO_Distribuzione_FabbEl1.Portata
        Me.DistribuzioneIdronica_C.Prevalenza = Me.CtrIMPIANTO_Distribuzione_FabbEl1.Prevalenza_Pressione

        Select Case Come
            Case E_COME.E_DISTRIBUZIONE_PRIMARIO_SI_C
                Me.DistribuzioneIdronica_C.cmbTipoVelocita = Me.CtrIMPIANTO_Distribuzione_FabbEl1.Funzionamento
                Me.DistribuzioneIdronica_C.PA_SistemaDistribuzione = Me.CtrIMPIANTO_Distribuzione_FabbEl1.Potenza
            Case E_COME.E_DISTRIBUZIONE_SECONDARIO
                Dim edf As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300
                Dim Ram_C As Archivi.cl_Ramificazione_C

                edf = New Archivi.Edificio.clZonaRiscaldata_11300(prog, Me.FolderTemp)
                edf.readFromDB(Nothing, Me.IDZR, False, False)

                Ram_C = edf.Ramificazioni_C.Find_ByGUID(Me.GUID_Ram_C_2013)
                Ram_C.cmbTipoVelocita_sc = Me.CtrIMPIANTO_Distribuzione_FabbEl1.Funzionamento
                Ram_C.PotenzeAusiliariSistemaDistribuzione_sc = Me.CtrIMPIANTO_Distribuzione_FabbEl1.Potenza

                edf.writeOnDB(Nothing, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(Me.FolderTemp))
                Ram_C = Nothing
                edf = Nothing
            Case E_COME.E_DISTRIBUZIONE_TERZIARIO
                Dim edf As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300
                Dim Ram_C As Archivi.cl_Ramificazione_C

                edf = New Archivi.Edificio.clZonaRiscaldata_11300(prog, Me.FolderTemp)
                edf.readFromDB(Nothing, Me.IDZR, False, False)

                Ram_C = edf.Ramificazioni_C.Find_ByGUID(Me.GUID_Ram_C_2013)
                Ram_C.cmbTipoVelocita_tr = Me.CtrIMPIANTO_Distribuzione_FabbEl1.Funzionamento
                Ram_C.PotenzeAusiliariSistemaDistribuzione_tr = Me.CtrIMPIANTO_Distribuzione_FabbEl1.Potenza

                edf.writeOnDB(Nothing, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(Me.FolderTemp))
                Ram_C = Nothing
                edf = Nothing
        End Select
    End Function

    ''' <summary>
    ''' Setting the combo indexes triggers the SelectedIndexChanged handler and recalculates EtaD.
    ''' The stored EtaD is assigned last, so a saved value overrides the table value.
    ''' </summary>
    Private Sub MostraTabellare()
        On Error Resume Next

        Me.cmbTipoDistribuzione.SelectedIndex = Me.DistribuzioneIdronica_C.cmbTipoDistribuzione_C 'provvisorio
        Me.cmbNPiani.SelectedIndex = Me.DistribuzioneIdronica_C.cmbNPiani 'provvisorio
        CalcolaEtaD()
        Me.txtEtaD.Value = Me.DistribuzioneIdronica_C.EtaD
    End Sub

    Public Sub Mostra()
        On Error Resume Next
        ' Starts from an empty collection so that, when the analytic panel is hidden, getTubazioni
        ' returns no pipes rather than the ones from an earlier load.
        Me.pTubazioni = New clCollezioneTubazioni

        If Si_ExpandablePanelTabellare Then MostraTabellare()
        If Si_ExpandablePanelAnalitico Then MostraAnalitico()
        If Si_ExpandablePanelFabbisogniAusiliariElettrici Then MostraAusiliariElettrici()

        FlipModificato(False)
    End Sub

    ''' <summary>
    ''' Insert adds a pipe and Delete removes the selected one, by clicking the matching toolbar
    ''' buttons.
    ''' </summary>
    Private Sub ctrIMPIANTO_DistribuzioneRisc_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Insert
                NewToolStripButton.PerformClick()
            Case Keys.Delete
                PasteToolStripButton.PerformClick()
        End Select
    End Sub

    Private Sub frm_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Both '.' (46) and ',' (44) are replaced with the program's decimal separator, so either
        ' key types the same separator. Any key press also marks the control as changed.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If (e.KeyChar.ToString.Equals(TERMOLOG.Strumenti.Programma.Sep_Dec) = False) Then
                e.KeyChar = CChar(TERMOLOG.Strumenti.Programma.Sep_Dec)
            End If
        End If
        FlipModificato(True)
    End Sub

    Private Sub NewToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles NewToolStripButton.Click
        tubo_add()
    End Sub

    Private Sub OpenToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles OpenToolStripButton.Click
        tubo_modifica()
    End Sub

    Private Sub CopyToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles CopyToolStripButton.Click
        tubo_duplica()
    End Sub

    Private Sub PasteToolStripButton_Click(sender As System.Object, e As System.EventArgs) Handles PasteToolStripButton.Click
        tubo_elimina()
    End Sub

    Private Sub ctrIMPIANTO_DistribuzioneRisc_Resize(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        ResizeGridTubazioni()
    End Sub

#Region "flipModificato"
    ''' <summary>
    ''' Does nothing while the listener is suspended. Clearing the flag also resets the listener, so
    ''' both change sources report unchanged afterwards.
    ''' </summary>
    Public Sub FlipModificato(ByVal Valore As Boolean)
        If dataListener.IsSospeso = True Then Exit Sub
        pModificato = Valore
        If Valore = False Then
            dataListener.ResetListener()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Double-clicking the grid edits the current pipe.
    ''' </summary>
    Private Sub GridTubazioni_DoubleClick(sender As System.Object, e As System.EventArgs) Handles GridTubazioni.DoubleClick
        Me.OpenToolStripButton.PerformClick()
    End Sub

    Private Sub GridTubazioni_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles GridTubazioni.Paint
        'ridisegno un bordo che non viene disegnato
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Me.GridTubazioni.Width - 1, Me.GridTubazioni.Height - 1)
    End Sub


#Region "Prossimo"
    ''' <summary>
    ''' Prossimo, Precedente and the three Copia events only forward button clicks to the host;
    ''' navigation and copying are done outside this control.
    ''' </summary>
    Public Event Prossimo As ProssimoEventHandler
    Public Delegate Sub ProssimoEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub btnPrevious_Click(sender As Object, e As System.EventArgs) Handles btnPrevious.Click
        RaiseEvent Precedente(Me, e)
    End Sub

    Private Sub btnNext_Click(sender As Object, e As System.EventArgs) Handles btnNext.Click
        RaiseEvent Prossimo(Me, e)
    End Sub
#End Region

#Region "Precedente"
    Public Event Precedente As PrecedenteEventHandler
    Public Delegate Sub PrecedenteEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
#End Region

    Public Event Copia_Distribuzione As Copia_DistribuzioneEventHandler
    Public Delegate Sub Copia_DistribuzioneEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub btnCopia_Distribuzione_Click(sender As Object, e As System.EventArgs) Handles btnCopia_Distribuzione.Click
        RaiseEvent Copia_Distribuzione(Me, e)
    End Sub

    Public Event Copia_DistribuzioneAnalitico As Copia_DistribuzioneAnaliticoEventHandler
    Public Delegate Sub Copia_DistribuzioneAnaliticoEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub btnCopia_DistribuzioneAnalitico_Click(sender As Object, e As System.EventArgs) Handles btnCopia_distribuzioneAnalitico.Click
        RaiseEvent Copia_DistribuzioneAnalitico(Me, e)
    End Sub

    Public Event Copia_Aux As Copia_AuxEventHandler
    Public Delegate Sub Copia_AuxEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub btnCopia_Aux_Click(sender As Object, e As System.EventArgs) Handles btnCopia_Aux.Click
        RaiseEvent Copia_Aux(Me, e)
    End Sub

    ''' <summary>
    ''' Draws a silver line along the top edge of each of the three panels; the width is read from
    ''' the sender.
    ''' </summary>
    Private Sub Panel7_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel4.Paint, Panel3.Paint, Panel1.Paint
        'ridisegno un bordo che non viene disegnato
        e.Graphics.DrawLine(Pens.Silver, 0, 0, sender.width, 0)

    End Sub


End Class
