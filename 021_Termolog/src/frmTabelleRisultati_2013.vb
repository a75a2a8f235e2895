' Shows the calculation results of a building project in a window, with one grid per result kind
' in E_COSA, grouped under a navigator into envelope needs, system subsystems, energy balance and
' a system diagram. Link and navigator handlers set Cosa. GetGrid then returns the lazily created
' grid slot for that value, and Crea builds or reuses the matching clGriglia_ wrapper, which fills
' the grid in the unit chosen in cmbUm. The same wrappers feed an Excel workbook export of every
' applicable kind, and parallel print classes produce single or merged Word-format reports. A
' time-step option swaps in per-step detail files. For CENED2 projects the Load handler first
' regenerates XML output through the save classes, then rebuilds the grids that already exist.
Imports System.IO
Imports System.IO.Path
Imports System.Collections.ObjectModel


Imports WW.Cad.IO
Imports WW.Cad.Base
Imports WW.Cad.Drawing

Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Edificio


Imports Syncfusion.GridExcelConverter
Imports Syncfusion.XlsIO

Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms.Grid
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms.Design
Imports WW.Cad.Model
Imports DevComponents.DotNetBar
Imports TXTextControl

''' <summary>
''' The form works on one Cosa at a time. Most handlers assign Cosa before calling GetGrid, Crea or
''' NomeCosa, because all three read it to pick the grid slot, the wrapper and the title.
''' </summary>
Public Class frmTabelleRisultati_2013
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Diagram control, created the first time the fourth navigator item is selected and kept
    ''' afterwards. The unit handler updates it only once it exists.
    ''' </summary>
    Dim ctrDiagramma As ctrRisultati_Diagramma
    ''' <summary>
    ''' These flags are set in initForm and read by EsportazioneCompleta to skip sheets. hoRaff
    ''' skips index 5 (Sottosistemi_C), hoGenerazione index 6, hoIlluminazione index 7 and
    ''' hoedificioRiferimento index 9.
    ''' </summary>
    Private hoRaff As Boolean
    Private hoIlluminazione As Boolean
    Private hoGenerazione As Boolean
    Private hoedificioRiferimento As Boolean
    Private progettoCorrente As clProgetto
    Private Edificio As TERMOLOG.Archivi.Edificio.Edificio
    ''' <summary>
    ''' Folder given by the caller. Print classes write their temporary .doc files here, and the
    ''' silent and full exports leave Dettaglio di calcolo.xls here.
    ''' </summary>
    Private folderTemp As String = ""


    ''' <summary>
    ''' One GridControl per E_COSA value, created on demand by GetGrid. initForm sizes the array to
    ''' 11 slots, indices 0 to 10, matching the enum from Involucro_H (0) to Schema (10), while the
    ''' loops in this class walk only slots 0 to 9.
    ''' </summary>
    Private Grid() As GridControl
    ''' <summary>
    ''' Last grid shown in each navigator section, so that coming back to a section redisplays that
    ''' grid instead of reopening the section's first link.
    ''' </summary>
    Private lastGridInvolucro As GridControl
    Private lastGridImpianto As GridControl
    Private lastGridBilancio As GridControl
    ''' <summary>
    ''' Member values double as indices into Grid and as loop counters: Involucro_H/W/C are 0-2,
    ''' Sottosistemi_H/W/C 3-5, Generazione 6, Illuminazione 7, Energia_Primaria 8,
    ''' Edificio_Riferimento 9 and Schema 10. Reordering the members changes which grid, sheet and
    ''' skip flag each index refers to.
    ''' </summary>
    Enum E_COSA
        Involucro_H
        Involucro_W
        Involucro_C
        Sottosistemi_H
        Sottosistemi_W
        Sottosistemi_C
        Generazione
        Illuminazione
        Energia_Primaria
        Edificio_Riferimento
        Schema
    End Enum
    ''' <summary>
    ''' Mode and scenario values are passed unchanged to every wrapper and print class. initForm
    ''' sets them from the constructor arguments.
    ''' </summary>
    Public Property Tailored As Boolean
    Public Property Diagnosi As Boolean
    Public Property Confronta As Boolean
    Public Property GUID_Scenario As String
    ''' <summary>
    ''' Only the reference-building wrapper receives this value. Within this class it keeps its
    ''' empty default, so a caller that needs it must set it before that table is built.
    ''' </summary>
    Public Property GUID_Certificazione As String = ""
    ''' <summary>
    ''' Energia_Primaria, Generazione, Illuminazione and Edificio_Riferimento are cached by Crea and
    ''' reused while not Nothing. Involucro and Impianto are replaced with a new instance on every
    ''' Crea of their kind.
    ''' </summary>
    Private Energia_Primaria As clGriglia_EnergiaPrimaria
    Private Impianto As clGriglia_Impianto
    Private Involucro As clGriglia_Involucro
    Private Generazione As clGriglia_Generazione
    Private Edificio_Riferimento As clGriglia_EdificioRiferimento
    Private Illuminazione As clGriglia_Illuminazione
    ''' <summary>
    ''' Result kind currently targeted. GetGrid converts it to a slot index, Crea selects the
    ''' wrapper with it and NomeCosa derives the title from it.
    ''' </summary>
    Private Cosa As E_COSA
    ''' <summary>
    ''' Every argument is forwarded to initForm, where _StoCalcolandoScenarioMigliorato becomes
    ''' Confronta and _tailored2 becomes Tailored.
    ''' </summary>
    Public Sub New(_Cosa As E_COSA, _Edificio As Archivi.Edificio.Edificio, _progettoCorrente As clProgetto, _folderTemp As String, Optional _Diagnosi As Boolean = False, Optional _StoCalcolandoScenarioMigliorato As Boolean = False, Optional _GUID_SCENARIO_ As String = "", Optional _tailored2 As Boolean = False)


        ' Chiamata richiesta da Progettazione Windows Form.
        On Error Resume Next
        InitializeComponent()
        ' initForm touches the designer controls, so it has to run after InitializeComponent.
        initForm(_Cosa, _Edificio, _progettoCorrente, _folderTemp, _Diagnosi, _StoCalcolandoScenarioMigliorato, _GUID_SCENARIO_, _tailored2)

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata InitializeComponent().

    End Sub
    ''' <summary>
    ''' Sets colours and icons and stores the arguments. It then decides which links, flags and
    ''' sheets apply to this project, opens the section for _Cosa through the same link handler a
    ''' click would use, and lists the time-step detail files when the dynamic engine is enabled.
    ''' </summary>
    Private Sub initForm(_Cosa As E_COSA, _Edificio As Archivi.Edificio.Edificio, _progettoCorrente As clProgetto, _folderTemp As String, _Diagnosi As Boolean, _StoCalcolandoScenarioMigliorato As Boolean, _GUID_SCENARIO_ As String, _tailored2 As Boolean)
        On Error Resume Next
        Me.BackColor = CostantiColori.VERDE_CHIARO
        Me.PanelGriglie.BackColor = Color.White


        Me.PanelTopTitolo.BackColor = CostantiColori.VERDE_CHIARO

        btnRelazione.Image = My.Resources.Resources.stampa_relazione
        btnEsportaXLS.Image = My.Resources.Resources.xls_24
        btnStampa.Image = My.Resources.Resources.stampa_

        ' While Tag is "A", cmbUm_SelectedIndexChanged_1 returns at once, so choosing kWh here
        ' does not trigger a rebuild of grids before the form state exists. The tag is cleared
        ' right after.
        With cmbUm
            .Tag = "A"
            .Items.Clear()
            .Items.Add("MJ")
            .Items.Add("kWh")
            .SelectedIndex = 1
            .Tag = ""
        End With

        Programma.init_Form_SistemaRibbonBar(RibbonBarMain)

        Me.Tailored = _tailored2
        Me.Diagnosi = _Diagnosi
        Me.Confronta = _StoCalcolandoScenarioMigliorato
        Me.GUID_Scenario = _GUID_SCENARIO_


        Me.Cosa = _Cosa
        Me.Edificio = _Edificio
        Me.progettoCorrente = _progettoCorrente
        Me.folderTemp = _folderTemp
        ' The progress panel has two named steps and is shown only while Crea or the unit handler
        ' is working.
        Me.StepProgress.Visible = False
        Me.StepProgress.LabelStato.Text = ""
        Me.StepProgress.MaxStep = 2
        Me.StepProgress.NomeStep(1) = My.Resources.Caricamento
        Me.StepProgress.NomeStep(2) = My.Resources.Esposizione
        '======================
        RibbonBarMain.BackColor = CostantiColori.VERDE_CHIARO
        RibbonBarMain.BackgroundStyle.BackColor = CostantiColori.VERDE_CHIARO
        RibbonBarMain.BackgroundStyle.BackColor2 = CostantiColori.VERDE_CHIARO
        RibbonBarMain.BackgroundHoverEnabled = False


        ' Eleven slots, 0 to 10, one for each E_COSA value including Schema.
        ReDim Grid(10)

        Me.Cosa = _Cosa

        ' Creates the hidden grid for the starting Cosa. Because that slot now exists, the link
        ' handler called for _Cosa further down only shows the still-empty grid. The tables are
        ' filled by Crea in the Load handler.
        GetGrid()

        ' Picks the navigator item for the section that holds _Cosa. Schema and any other value
        ' fall to the diagram item.
        Select Case Me.Cosa
            Case E_COSA.Involucro_H, E_COSA.Involucro_W, E_COSA.Involucro_C
                TreeNavigator1.SelectedItem = TreeMenuItem1
            Case E_COSA.Sottosistemi_H, E_COSA.Sottosistemi_W, E_COSA.Sottosistemi_C, E_COSA.Generazione, E_COSA.Illuminazione
                TreeNavigator1.SelectedItem = TreeMenuItem2
            Case E_COSA.Energia_Primaria, E_COSA.Edificio_Riferimento
                TreeNavigator1.SelectedItem = TreeMenuItem3

            Case Else
                TreeNavigator1.SelectedItem = TreeMenuItem4
        End Select
        Me.TreeMenuItem1.SelectedColor = CostantiColori.VERDE_CHIARO
        Me.TreeMenuItem2.SelectedColor = CostantiColori.VERDE_CHIARO
        Me.TreeMenuItem3.SelectedColor = CostantiColori.VERDE_CHIARO
        Me.TreeMenuItem4.SelectedColor = CostantiColori.VERDE_CHIARO

        Me.ToolTip1.SetToolTip(Me.TreeMenuItem4, My.Resources.Visualizza_lo_schema_di_impian)


        ' Equivalent to (IsCalcolatoMotoreNaevlarix AndAlso Not isDinamico) OrElse
        ' SuperBonusProgettista. For example, a dynamic project calculated by the national engine
        ' shows the schema item only when SuperBonusProgettista is set.
        Me.TreeMenuItem4.Visible = (Not (Not progettoCorrente.IsCalcolatoMotoreNaevlarix OrElse progettoCorrente.isDinamico) OrElse progettoCorrente.SuperBonusProgettista)

        ' Menu items show only their background images, not text.
        Me.TreeMenuItem1.Text = ""
        Me.TreeMenuItem2.Text = ""
        Me.TreeMenuItem3.Text = ""
        Me.TreeMenuItem4.Text = ""
        Me.TreeMenuItem1.BackgroundImage = My.Resources.Resources.involucro_35
        Me.TreeMenuItem2.BackgroundImage = My.Resources.Resources.sottoinsiemi_35
        Me.TreeMenuItem3.BackgroundImage = My.Resources.Resources.bilancio_35
        Me.TreeMenuItem4.BackgroundImage = My.Resources.Resources.schema_35

        ' The fourth system link is labelled after whichever of transport and lighting the project
        ' has, as built by TitoloTrasportoIlluminazione.
        Me.LinkImpianto4.Text = TitoloTrasportoIlluminazione()
        ' The generation link is placed 5 px to the right of the last visible system link; the
        ' checks below move it again when links are hidden.
        Me.LinkImpianto5.Left = Me.LinkImpianto4.Left + Me.LinkImpianto4.Width + 5

        Me.Cosa = _Cosa
        ' hoRaff is the inverse of the "no cooling system" flag, and the same flag hides the
        ' cooling subsystem link.
        hoRaff = Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013
        If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            Me.LinkImpianto3.Visible = False

        End If
        ' The fourth link and its sheet are dropped only when transport and lighting are both
        ' absent; either one alone keeps them. Example: with neither, and no cooling either, the
        ' generation link moves to 5 px after LinkImpianto2; with cooling, it moves after
        ' LinkImpianto3.
        If progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 AndAlso progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
            Me.LinkImpianto4.Visible = False
            If progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                Me.LinkImpianto5.Left = Me.LinkImpianto2.Left + Me.LinkImpianto2.Width + 5
            Else
                Me.LinkImpianto5.Left = Me.LinkImpianto3.Left + Me.LinkImpianto3.Width + 5

            End If
            hoIlluminazione = False
        Else
            Me.LinkImpianto5.Left = Me.LinkImpianto4.Left + Me.LinkImpianto4.Width + 5

            hoIlluminazione = True
        End If
        ' Always True in this class, so the export never skips index 6 (Generazione).
        hoGenerazione = True

        Me.LinkBilancio2.Visible = True
        hoedificioRiferimento = True
        ' A CENED2 project or diagnosis mode has no reference-building table. The link is hidden,
        ' and the export skips index 9.
        If (progettoCorrente.IsCalcolatoMotoreCENED2 OrElse _Diagnosi) Then
            Me.LinkBilancio2.Visible = False
            hoedificioRiferimento = False
        End If


        ' Opens _Cosa through its link handler, which underlines and darkens the link, sets Cosa
        ' and records the grid as the section's last one. E_COSA.Schema has no link and only
        ' selects the diagram item.
        Select Case Me.Cosa
            Case E_COSA.Involucro_H
                TreeNavigator1.SelectedItem = TreeMenuItem1
                Link1_LinkClicked(Link1, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link))
            Case E_COSA.Involucro_W
                TreeNavigator1.SelectedItem = TreeMenuItem1
                Link1_LinkClicked(Link2, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link))
            Case E_COSA.Involucro_C
                TreeNavigator1.SelectedItem = TreeMenuItem1
                Link1_LinkClicked(Link3, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link))


            Case E_COSA.Sottosistemi_H
                TreeNavigator1.SelectedItem = TreeMenuItem2
                LinkImpianto1_linkclicked(LinkImpianto1, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link))
            Case E_COSA.Sottosistemi_W
                TreeNavigator1.SelectedItem = TreeMenuItem2
                LinkImpianto1_linkclicked(LinkImpianto2, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link))
            Case E_COSA.Sottosistemi_C
                TreeNavigator1.SelectedItem = TreeMenuItem2
                LinkImpianto1_linkclicked(LinkImpianto3, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link))
            Case E_COSA.Illuminazione
                TreeNavigator1.SelectedItem = TreeMenuItem2
                LinkImpianto1_linkclicked(LinkImpianto4, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link))
            Case E_COSA.Generazione
                TreeNavigator1.SelectedItem = TreeMenuItem2
                LinkImpianto1_linkclicked(LinkImpianto5, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link))
            Case E_COSA.Energia_Primaria
                TreeNavigator1.SelectedItem = TreeMenuItem3
                LinkBilancio1_linkclicked(LinkBilancio1, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link))

            Case E_COSA.Edificio_Riferimento
                TreeNavigator1.SelectedItem = TreeMenuItem3
                LinkBilancio1_linkclicked(LinkBilancio2, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link))
            Case E_COSA.Schema
                TreeNavigator1.SelectedItem = TreeMenuItem4
        End Select
        ' The time-step controls start hidden. They are shown only when the dynamic engine is
        ' enabled and the hourly folder holds at least one dettagli*.xml file.
        chkMostraTimeStep.Visible = False
        cmbTimeStep.Visible = False


        If Abilitazione.AbilitatoMotoreDinamico(True) Then
            ' The hourly folder is derived from clGlobal.folderTemp, not from the folderTemp
            ' argument stored above.
            Dim folder As String = TERMOLOG.Strumenti.Programma.Folder_Temp_ORARIO(clGlobal.folderTemp)
            If Directory.Exists(folder) Then
                Dim files As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(folder, Microsoft.VisualBasic.FileIO.SearchOption.SearchTopLevelOnly, "dettagli*.xml")
                chkMostraTimeStep.Visible = (files.Count > 0)
                cmbTimeStep.Visible = (files.Count > 0)

                ' The file list and cmbTimeStep.Items grow in the same loop, so a combo index is
                ' also the list index of its file path. Crea and both report handlers rely on that
                ' pairing.
                pListaFilesTimeStep = New List(Of String)
                Dim StepCorrente As String
                For i = 0 To files.Count - 1
                    StepCorrente = files(i)
                    pListaFilesTimeStep.Add(StepCorrente)
                    StepCorrente = System.IO.Path.GetFileNameWithoutExtension(StepCorrente)
                    ' The label uses the last four characters of the name without extension. For
                    ' example, dettagli0012.xml is listed as "Step 0012".
                    StepCorrente = "Step " & StepCorrente.Substring(StepCorrente.Length - 4)
                    Me.cmbTimeStep.Items.Add(StepCorrente)
                Next
            End If

        End If

    End Sub
    ''' <summary>
    ''' Lets a caller hide the diagram item after construction, overriding the visibility rule
    ''' applied in initForm.
    ''' </summary>
    Public Sub TogliSchema()
        On Error Resume Next
        TreeMenuItem4.Visible = False
    End Sub

    ''' <summary>
    ''' Returns the grid for the current Cosa, creating it on first use. A new grid is docked to
    ''' fill PanelGriglie, brought to front and left hidden; Crea or a link handler decides when it
    ''' becomes visible.
    ''' </summary>
    Private Function GetGrid() As GridControl
        On Error Resume Next
        ' The enum value is used as the slot number. For example, Energia_Primaria gives slot 8
        ' and Schema slot 10.
        Dim idx As Integer = Cosa
        If Grid(idx) Is Nothing Then
            Grid(idx) = New GridControl()
            Grid(idx).CreateControl()
            Grid(idx).Dock = DockStyle.Fill
            Grid(idx).Font = New Font("Segoe UI", 8)
            Me.PanelGriglie.Controls.Add(Grid(idx))
            Grid(idx).BringToFront()
            Grid(idx).Visible = False

        End If
        Return Grid(idx)
    End Function

    ''' <summary>
    ''' Sets Cosa and then builds it. The export loop calls it with integer indices that are
    ''' converted to the enum.
    ''' </summary>
    Private Sub Crea(_cosa As E_COSA)
        Cosa = _cosa
        Crea()
    End Sub

    ''' <summary>
    ''' Hides every grid and shows the progress panel. It then gets or builds the wrapper for Cosa,
    ''' bound to the grid from GetGrid, sets its unit from cmbUm and lets it fill the tables, and
    ''' finally shows only that grid. A kind without a case here, such as Schema, leaves its grid
    ''' unfilled but visible.
    ''' </summary>
    Private Sub Crea()
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        Me.SuspendLayout()
        For i = 0 To Grid.Length - 1
            If Grid(i) IsNot Nothing Then
                Grid(i).Visible = False
            End If
        Next
        Me.StepProgress.Visible = True
        Me.StepProgress.BringToFront()
        Me.StepProgress.Progress.Text = "Attendere..."
        Me.StepProgress.CurrentStep = 1
        Dim MostraOrario As Boolean
        Dim fileTimeStep As String
        ' Time-step data is used only when the check box is ticked and a step is selected. The
        ' selected index then picks the file path from pListaFilesTimeStep.
        MostraOrario = chkMostraTimeStep.Checked AndAlso cmbTimeStep.SelectedIndex >= 0
        fileTimeStep = ""
        ' Dropping the three cached wrappers makes the cases below rebuild them with the step
        ' file. Involucro and Impianto need no clearing because they are rebuilt on every call.
        If MostraOrario Then
            fileTimeStep = pListaFilesTimeStep(cmbTimeStep.SelectedIndex)
            ' devo ricaricare tutto
            'reinizializzo illuminazione e generazione perchè da rieseguire...
            Generazione = Nothing
            Illuminazione = Nothing
            Energia_Primaria = Nothing

        End If

        Dim gCrea As clGriglia_Base = Nothing
        Dim _cosa As Integer = Cosa

        Select Case Cosa
            Case E_COSA.Energia_Primaria
                ' Built once and reused on later calls unless the time-step branch above or the
                ' time-step check box handler has cleared it.
                If (Energia_Primaria Is Nothing) Then
                    Energia_Primaria = New clGriglia_EnergiaPrimaria(Edificio, progettoCorrente, folderTemp, MostraOrario, GetGrid(), Me.StepProgress.Progress, fileTimeStep, Diagnosi, Confronta, GUID_Scenario, Tailored)
                End If
                gCrea = Energia_Primaria


            Case E_COSA.Involucro_H
                ' Heating, cooling and hot-water envelope tables share one wrapper class, chosen
                ' by the service value. A new instance replaces the field each time, so it picks
                ' up the current data and unit.
                Involucro = New clGriglia_Involucro(clDati.E_SINGOLO_SERVIZIO.H, Edificio, progettoCorrente, folderTemp, GetGrid(), Me.StepProgress.Progress, Diagnosi, Confronta, GUID_Scenario, Tailored)
                Involucro.MostraNascondiLegenda(True)
                gCrea = Involucro
            Case E_COSA.Involucro_C
                Involucro = New clGriglia_Involucro(clDati.E_SINGOLO_SERVIZIO.C, Edificio, progettoCorrente, folderTemp, GetGrid(), Me.StepProgress.Progress, Diagnosi, Confronta, GUID_Scenario, Tailored)
                Involucro.MostraNascondiLegenda(True)
                gCrea = Involucro
            Case E_COSA.Involucro_W
                Involucro = New clGriglia_Involucro(clDati.E_SINGOLO_SERVIZIO.W, Edificio, progettoCorrente, folderTemp, GetGrid(), Me.StepProgress.Progress, Diagnosi, Confronta, GUID_Scenario, Tailored)
                Involucro.MostraNascondiLegenda(True)
                gCrea = Involucro


            Case E_COSA.Sottosistemi_H
                ' Subsystem wrappers also receive MostraOrario and fileTimeStep, so a step change
                ' takes effect on the next Crea of these kinds.
                Impianto = New clGriglia_Impianto(clDati.E_SINGOLO_SERVIZIO.H, Edificio, progettoCorrente, folderTemp, GetGrid(), Me.StepProgress.Progress, MostraOrario, fileTimeStep, Diagnosi, Confronta, GUID_Scenario, Tailored)
                Impianto.MostraNascondiLegenda(True)
                gCrea = Impianto
            Case E_COSA.Sottosistemi_C
                Impianto = New clGriglia_Impianto(clDati.E_SINGOLO_SERVIZIO.C, Edificio, progettoCorrente, folderTemp, GetGrid(), Me.StepProgress.Progress, MostraOrario, fileTimeStep, Diagnosi, Confronta, GUID_Scenario, Tailored)
                Impianto.MostraNascondiLegenda(True)
                gCrea = Impianto
            Case E_COSA.Sottosistemi_W
                Impianto = New clGriglia_Impianto(clDati.E_SINGOLO_SERVIZIO.W, Edificio, progettoCorrente, folderTemp, GetGrid(), Me.StepProgress.Progress, MostraOrario, fileTimeStep, Diagnosi, Confronta, GUID_Scenario, Tailored)
                Impianto.MostraNascondiLegenda(True)
                gCrea = Impianto
            Case E_COSA.Generazione
                ' Reused when present. It is cleared by the time-step branch above, by the
                ' time-step check box handler, by the single and merged report handlers and by the
                ' CENED2 path in the Load handler.
                If (Generazione Is Nothing) Then
                    Generazione = New clGriglia_Generazione(Edificio, progettoCorrente, folderTemp, GetGrid(), Me.StepProgress.Progress, MostraOrario, fileTimeStep, Diagnosi, Confronta, GUID_Scenario, Tailored)
                End If
                Generazione.MostraNascondiLegenda(True)
                gCrea = Generazione


            Case E_COSA.Illuminazione
                If (Illuminazione Is Nothing) Then
                    ' The lighting wrapper takes no mode, scenario or time-step arguments, so its
                    ' tables are the same in every mode.
                    Illuminazione = New clGriglia_Illuminazione(Edificio, progettoCorrente, folderTemp, GetGrid(), Me.StepProgress.Progress)
                End If
                gCrea = Illuminazione
            Case E_COSA.Edificio_Riferimento
                ' No code in this class sets this field back to Nothing, so after the first build
                ' the wrapper is reused for the life of the form.
                If (Edificio_Riferimento Is Nothing) Then
                    Edificio_Riferimento = New clGriglia_EdificioRiferimento(Edificio, progettoCorrente, folderTemp, GetGrid(), GUID_Certificazione, Me.StepProgress.Progress, Diagnosi, Confronta, GUID_Scenario, Tailored)
                End If
                gCrea = Edificio_Riferimento
        End Select
        If gCrea IsNot Nothing Then
            ' Index 0 is MJ and index 1 is kWh, the order in which initForm added the items. Any
            ' other index leaves the wrapper's own unit unchanged.
            Select Case Me.cmbUm.SelectedIndex
                Case 0
                    gCrea.Setta_Um(clGriglia_Base.E_UM.MJ)
                Case 1
                    gCrea.Setta_Um(clGriglia_Base.E_UM.kWh)
            End Select

            ' Fills the grid that was handed to the wrapper's constructor through GetGrid.
            gCrea.CreazioneTabelle()
            gCrea = Nothing
        End If
        ' The font is applied again and the grid lines are hidden after the tables are filled, on
        ' the same grid the wrapper just used.
        GetGrid().Font = New Font("Segoe UI", 8)
        GetGrid().Properties.DisplayHorzLines = False
        GetGrid().Properties.DisplayVertLines = False

        Me.StepProgress.Visible = False
        GetGrid().Visible = True

        Me.Cursor = Cursors.Default

        Me.ResumeLayout()
    End Sub


    ''' <summary>
    ''' Builds the label from the project's transport and lighting flags. Both present gives
    ''' "Trasporto-Illuminazione", only lighting gives "Illuminazione", only transport gives
    ''' "Trasporto", and neither gives an empty string.
    ''' </summary>
    Private Function TitoloTrasportoIlluminazione() As String
        On Error Resume Next
        Dim titolo As String = ""
        If Not progettoCorrente.EdificioNonDotatoDiImpianto_TRA_2013 Then
            titolo = "Trasporto"
        End If

        If Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then
            If titolo = "" Then
                titolo = "Illuminazione"
            Else
                titolo += "-Illuminazione"
            End If

        End If
        Return titolo

    End Function

    ''' <summary>
    ''' Regenerates the envelope, system-detail and lighting XML for CENED2 projects through the
    ''' save classes, advancing a progress bar with a maximum of 3 once per part. It returns at once
    ''' when SuperBonus is set on the global clGlobal.prog, which is read here instead of
    ''' progettoCorrente.
    ''' </summary>
    Private Sub CreaXML_daCened()
        On Error Resume Next
        If (clGlobal.prog.SuperBonus) Then
            Return

        End If
        Me.Cursor = Cursors.WaitCursor
        Me.StepProgress.Visible = True
        Me.StepProgress.BringToFront()
        ' Step names are hidden during this phase and shown again at the end.
        Me.StepProgress.StepVisibile = False
        Me.StepProgress.Progress.Maximum = 3
        Me.StepProgress.Progress.Value = 0
        Me.StepProgress.Progress.Text = My.Resources.Caricamento_dati_dal_motore_CE
        Me.StepProgress.LabelStato.Text = My.Resources.Dati_di_involucro
        Dim qcI As clGlobal.E_QUANTO_CALCOLO
        Dim ccI As clGlobal.E_COSA_CALCOLO
        Dim cciI As clGlobal.E_COME_CALCOLO_INVOLUCRO

        ' The default output parameters are written into the three locals by reference before they
        ' are handed to the envelope save class.
        clGlobal.OutputXML_INVOLUCRO_ParametriDefault(qcI, ccI, cciI)


        Dim salvataggioI As New clSalvataggio_Involucro_2013(qcI, ccI, cciI, Me.Edificio, Me.progettoCorrente, Me.folderTemp, "", False, False, "", False)
        salvataggioI.SalvaXML_Cened()
        Me.StepProgress.Progress.Value += 1

        Me.StepProgress.LabelStato.Text = My.Resources.Dati_di_impianto
        Dim qcIm As clGlobal.E_QUANTO_CALCOLO
        Dim ccIm As clGlobal.E_COSA_CALCOLO
        clGlobal.OutputXML_IMPIANTO_ParametriDefault(ccIm)


        Dim salvataggioV As New clSalvataggio_DettagliImpianto_2013(ccIm, False, False, "", Me.Edificio, Me.progettoCorrente, Me.folderTemp, False)
        salvataggioV.SalvaXML_Cened()
        Me.StepProgress.Progress.Value += 1

        Me.StepProgress.LabelStato.Text = My.Resources.Dati_di_illuminazione

        ' The lighting source class depends on whether the lighting rooms coincide with the
        ' heating ones. When they do, the per-room class is used; otherwise the lighting-area
        ' class is used. Both receive zero for the two calculation enums and Nothing for the last
        ' two arguments.
        Dim illu As clIlluminazione
        If (progettoCorrente.AmbientiIlluminazioneCoincidonoH_2013) Then
            illu = New clIlluminazione_Locali(Edificio, progettoCorrente, folderTemp, "", CType(0, clGlobal.E_QUANTO_CALCOLO), CType(0, clGlobal.E_COSA_CALCOLO), Nothing, Nothing)
        Else
            illu = New clIlluminazione_AmbientiDiIlluminazione(Edificio, progettoCorrente, folderTemp, "", CType(0, clGlobal.E_QUANTO_CALCOLO), CType(0, clGlobal.E_COSA_CALCOLO), Nothing, Nothing)
        End If
        illu.mostraStato = False

        illu.SalvaXML_Cened()
        Me.StepProgress.Progress.Value += 1

        Me.StepProgress.LabelStato.Text = ""
        Me.StepProgress.StepVisibile = True
        Me.StepProgress.Visible = False

    End Sub


    ''' <summary>
    ''' Title of the current Cosa, used as worksheet name, single-export file name and progress
    ''' text. Illuminazione reuses the transport/lighting label, and Schema or any other value gives
    ''' String.Empty.
    ''' </summary>
    Private Function NomeCosa() As String
        Select Case Cosa
            Case E_COSA.Edificio_Riferimento
                Return "Edificio di riferimento"
            Case E_COSA.Energia_Primaria
                Return "Energia primaria"
            Case E_COSA.Generazione
                Return "Generazione"


            Case E_COSA.Illuminazione
                Return TitoloTrasportoIlluminazione()
            Case E_COSA.Involucro_H
                Return "Fabbisogno Riscaldamento"
            Case E_COSA.Involucro_W
                Return "Fabbisogno ACS"
            Case E_COSA.Involucro_C
                Return "Fabbisogno Raffrescamento"


            Case E_COSA.Sottosistemi_H
                Return "Sottosistemi Riscaldamento"
            Case E_COSA.Sottosistemi_W
                Return "Sottosistemi ACS"
            Case E_COSA.Sottosistemi_C
                Return "Sottosistemi  Raffrescamento"


            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Builds an Excel 97-2003 workbook with one worksheet per applicable result kind. A first pass
    ''' over indices 0 to 9 counts the pages, and a second pass repeats the same skips so that sheet
    ''' c and index i stay in step. Each kind is rebuilt with Crea(i) and its grid copied into the
    ''' sheet. At the end Cosa is restored and rebuilt.
    ''' </summary>
    Private Sub EsportazioneCompleta(fileName As String, Optional status As frmStatus = Nothing)
        Dim maxPagine As Integer
        On Error Resume Next
        ' Example: a project without cooling, but with lighting and a reference building, skips
        ' only index 5 and gets 9 sheets. Without cooling, lighting or reference building it skips
        ' 5, 7 and 9 and gets 7.
        For i = 0 To 9
            If i = 5 Then
                If Not hoRaff Then Continue For
            End If
            If i = 6 Then
                If Not hoGenerazione Then Continue For
            End If
            If i = 7 Then
                If Not hoIlluminazione Then Continue For
            End If

            If i = 9 Then
                If Not hoedificioRiferimento Then Continue For
            End If

            maxPagine += 1
        Next
        status.Maximum = maxPagine
        Dim excelEngine As New ExcelEngine
        Dim application As IApplication = excelEngine.Excel
        application.DefaultVersion = ExcelVersion.Excel97to2003

        ' The workbook is created with exactly the counted number of sheets, which the second loop
        ' fills in order through c.
        Dim workbook As IWorkbook = application.Workbooks.Create(maxPagine)

        Dim worksheet As IWorksheet = Nothing
        ' Saved so that the kind on screen can be restored once the loop has moved Cosa through
        ' every index.
        Dim backupCosa = Cosa
        Dim c As Integer
        c = 0
        For i = 0 To 9

            If i = 5 Then
                If Not hoRaff Then Continue For
            End If
            If i = 6 Then
                If Not hoGenerazione Then Continue For
            End If
            If i = 7 Then
                If Not hoIlluminazione Then Continue For
            End If

            If i = 9 Then
                If Not hoedificioRiferimento Then Continue For
            End If

            worksheet = workbook.Worksheets(c)
            ' The integer index is assigned straight to the enum. NomeCosa, Crea and Grid(i) below
            ' then all refer to the same kind.
            Cosa = i
            worksheet.Name = NomeCosa()
            If status IsNot Nothing Then
                status.Stato = NomeCosa()
            End If

            Crea(i)

            ' Rows 1 to 1000 of the sheet get height 20 before the grid is copied into it.
            For k = 1 To 1000
                worksheet.SetRowHeight(k, 20)
            Next
            ' Processes pending window messages between the rebuild and the copy, so the window
            ' keeps repainting during a long export.
            System.Windows.Forms.Application.DoEvents()
            Griglia.SettaCampiNumerici(Grid(i))


            ' Copies the grid just filled by Crea(i), addressed by the same index, into the
            ' current sheet.
            Griglia.GridToExcel(Grid(i), worksheet)
            If status IsNot Nothing Then
                status.Avanza(1)
            End If
            c += 1

        Next
        worksheet = Nothing
        workbook.SaveAs(fileName)
        workbook.Close()
        workbook = Nothing
        excelEngine.Dispose()
        application = Nothing
        Me.Cosa = backupCosa
        ' After the loop only the last exported grid is visible, so the restored kind is rebuilt
        ' and shown again.
        Crea()

    End Sub


    ''' <summary>
    ''' Writes Dettaglio di calcolo.xls into folderTemp without asking for a path, with a
    ''' cancellable status window. For CENED2 projects the XML is regenerated first and counts as
    ''' one status step. The initial Maximum of 9 is later replaced by the page count set in
    ''' EsportazioneCompleta.
    ''' </summary>
    Public Sub EsportazioneSilente()
        On Error Resume Next
        Using status As New frmStatus
            status.Text = My.Resources.Esportazione_dettagli_di_calco
            status.StatoVisibile = True
            status.AnnullaAbilitato = True
            status.Maximum = 9
            status.Show(Me)
            If (progettoCorrente.IsCalcolatoMotoreCENED2) Then
                status.Stato = My.Resources.Caricamento_dati_dal_motore_CE
                CreaXML_daCened()
                status.Avanza(1)
            End If

            ' Builds the current kind once before the export loop starts.
            Crea()

            Dim fileName As String = Path.Combine(Me.folderTemp, "Dettaglio di calcolo.xls")
            EsportazioneCompleta(fileName, status)
        End Using

    End Sub

    ''' <summary>
    ''' Asks whether to open the file. On Yes, Process.Start hands it to the program associated with
    ''' its extension.
    ''' </summary>
    Private Sub chiediEApri(file As String)
        If (MsgBox(My.Resources.Vuoi_aprire_il_documento_appena_esportato_, MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes) Then
            Process.Start(file)
        End If
    End Sub
    ''' <summary>
    ''' Moves the section's underline to 1 px below the clicked link and gives it the link's width.
    ''' </summary>
    Private Sub SistemaLinea(sender As LinkLabel, linea As DevComponents.DotNetBar.Controls.Line)

        On Error Resume Next
        linea.Location = New Point(sender.Left, sender.Top + sender.Height + 1)
        linea.Width = sender.Width

    End Sub

    ''' <summary>
    ''' Exports only the grid of the current kind to the projects folder, named after NomeCosa (for
    ''' example Generazione.xls), with column and row headers.
    ''' </summary>
    Private Sub btnEsportaSingolo_Click(sender As Object, e As EventArgs) Handles btnEsportaSingolo.Click

        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        Dim fileName As String = Path.Combine(Strumenti.Programma.Folder_Progetti(), NomeCosa() + ".xls")
        Strumenti.Griglia.EsportaXLS(GetGrid(), fileName, False, True, ConverterOptions.ColumnHeaders Or ConverterOptions.RowHeaders)

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnEsportaCompleta_Click(sender As Object, e As EventArgs) Handles btnEsportaCompleta.Click
        On Error Resume Next
        ' Keeps its default of 0 here. The status window gets its real maximum when
        ' EsportazioneCompleta counts the pages.
        Dim maxPagine As Integer

        Using saveDia As New SaveFileDialog
            saveDia.Filter = My.Resources.File_Excel_compatibile_xls_xls
            saveDia.FileName = "Dettaglio di calcolo.xls"
            saveDia.OverwritePrompt = True
            saveDia.Title = My.Resources.Esporta_in_formato_Excel_compa
            saveDia.InitialDirectory = Strumenti.Programma.Folder_Progetti()
            If saveDia.ShowDialog = Windows.Forms.DialogResult.OK Then
                Using status As New frmStatus
                    status.Text = My.Resources.Esportazione_dettagli_di_calco
                    status.StatoVisibile = True
                    status.AnnullaAbilitato = True
                    status.Maximum = maxPagine
                    status.Show(Me)
                    EsportazioneCompleta(saveDia.FileName, status)
                End Using


                ' Runs only if the export produced the file. After the optional open, a copy
                ' replaces Dettaglio di calcolo.xls in folderTemp, the same path
                ' EsportazioneSilente writes, so the latest workbook is always found there.
                If File.Exists(saveDia.FileName) Then
                    If MsgBox(My.Resources.Vuoi_aprire_il_file_appena_esp, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                        Process.Start(saveDia.FileName)
                    End If
                    Dim tempFile As String = Path.Combine(Me.folderTemp, "Dettaglio di calcolo.xls")
                    If (File.Exists(tempFile)) Then File.Delete(tempFile)
                    File.Copy(saveDia.FileName, tempFile)
                End If

            End If


        End Using


    End Sub

    ''' <summary>
    ''' Prints the grid of the current kind.
    ''' </summary>
    Private Sub btnStampa_Click_1(sender As Object, e As System.EventArgs) Handles btnStampa.Click
        On Error Resume Next
        Strumenti.Griglia.Stampa(GetGrid())
    End Sub

    ''' <summary>
    ''' Switching units rebuilds every grid already created in slots 0 to 9, so all tables agree
    ''' with the new unit. The diagram is told whether kWh (index 1) is chosen. Cosa is saved and
    ''' restored around the loop because Crea reads it.
    ''' </summary>
    Private Sub cmbUm_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles cmbUm.SelectedIndexChanged

        On Error Resume Next

        ' Set to "A" only while initForm fills the combo, so that initial selection triggers no
        ' rebuild.
        If cmbUm.Tag = "A" Then Exit Sub
        Me.Cursor = Cursors.WaitCursor


        GetGrid().Visible = False
        Me.StepProgress.Visible = True

        Me.StepProgress.BringToFront()
        Me.StepProgress.Progress.Text = NomeCosa()


        Me.StepProgress.CurrentStep = 9
        Dim c As E_COSA = Me.Cosa
        For idx = 0 To 9
            If Grid(idx) Is Nothing Then
                Continue For
            End If
            Me.Cosa = idx

            Crea()

            Me.StepProgress.CurrentStep = idx + 1

        Next
        Me.Cosa = c


        If ctrDiagramma IsNot Nothing Then
            ctrDiagramma.CambiaUM(cmbUm.SelectedIndex = 1)
        End If

        Me.StepProgress.Visible = False
        GetGrid.Visible = True
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Full paths of the time-step detail files, index-aligned with cmbTimeStep.Items. It is
    ''' created only when the hourly folder exists.
    ''' </summary>
    Dim pListaFilesTimeStep As List(Of String)


    ''' <summary>
    ''' Picking a step rebuilds only the current kind. Other grids keep their earlier data until
    ''' they are built again, because link clicks just show an existing grid.
    ''' </summary>
    Private Sub cmbTimeStep_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTimeStep.SelectedIndexChanged
        Crea()
    End Sub


    ''' <summary>
    ''' Toggling the check box enables the combo and drops the cached wrappers. The tables change
    ''' on the next Crea, for example when a step is picked.
    ''' </summary>
    Private Overloads Sub chkMostraTimeStep_CheckedChanged(sender As Object, e As CheckBoxChangeEventArgs) Handles chkMostraTimeStep.CheckedChanged
        cmbTimeStep.Enabled = chkMostraTimeStep.Checked
        Generazione = Nothing
        Illuminazione = Nothing
        Energia_Primaria = Nothing
    End Sub

    ''' <summary>
    ''' Builds a Word-format report for the current kind only. A print class writes a fixed .doc
    ''' name in folderTemp, then the user picks where to save a copy and the temporary file is
    ''' deleted. Edificio_Riferimento, Schema and any other kind return before the dialog. Except
    ''' for Energia_Primaria, the print classes get Nothing instead of a grid.
    ''' </summary>
    Private Sub btn_relazioneSingola_Click(sender As Object, e As EventArgs) Handles btn_relazioneSingola.Click
        Dim MostraOrario As Boolean
        Dim fileTimeStep As String
        MostraOrario = chkMostraTimeStep.Checked AndAlso cmbTimeStep.SelectedIndex >= 0
        fileTimeStep = ""
        ' Drops the cached wrappers as Crea does, so the next Crea rebuilds them with the step
        ' file. The print classes below receive MostraOrario and fileTimeStep directly.
        If MostraOrario Then
            fileTimeStep = pListaFilesTimeStep(cmbTimeStep.SelectedIndex)
            ' devo ricaricare tutto
            'reinizializzo illuminazione e generazione perchè da rieseguire...
            Generazione = Nothing
            Illuminazione = Nothing
            Energia_Primaria = Nothing

        End If


        Dim cosaStampo As String = ""
        Dim nomeStampa As String = ""
        Select Case Cosa
            Case E_COSA.Energia_Primaria
                Dim stampaEnergiaPrimaria As clStampa_EnergiaPrimaria_sf = Nothing

                stampaEnergiaPrimaria = New clStampa_EnergiaPrimaria_sf(Edificio, progettoCorrente, folderTemp, MostraOrario, GetGrid(), Me.StepProgress.Progress, fileTimeStep, Diagnosi, Confronta, GUID_Scenario, Tailored)

                Select Case Me.cmbUm.SelectedIndex
                    Case 0
                        stampaEnergiaPrimaria.Setta_Um(clGriglia_Base.E_UM.MJ)
                    Case 1
                        stampaEnergiaPrimaria.Setta_Um(clGriglia_Base.E_UM.kWh)
                End Select

                nomeStampa = Path.Combine(folderTemp, "stampa_EP.doc")
                stampaEnergiaPrimaria.CreazioneTabelle(nomeStampa)
                cosaStampo = "EnergiaPrimaria"


            Case E_COSA.Involucro_H
                Dim stampaInvolucro As clStampa_Involucro_sf = Nothing
                stampaInvolucro = New clStampa_Involucro_sf(clDati.E_SINGOLO_SERVIZIO.H, Edificio, progettoCorrente, folderTemp, Nothing, StepProgress.Progress, Diagnosi, Confronta, GUID_Scenario, Tailored)

                Select Case Me.cmbUm.SelectedIndex
                    Case 0
                        stampaInvolucro.Setta_Um(clGriglia_Base.E_UM.MJ)
                    Case 1
                        stampaInvolucro.Setta_Um(clGriglia_Base.E_UM.kWh)
                End Select
                nomeStampa = Path.Combine(folderTemp, "stampa_H.doc")
                stampaInvolucro.CreazioneTabelle(nomeStampa)
                cosaStampo = "Involucro H"
            Case E_COSA.Involucro_C
                Dim stampaInvolucro As clStampa_Involucro_sf = Nothing
                stampaInvolucro = New clStampa_Involucro_sf(clDati.E_SINGOLO_SERVIZIO.C, Edificio, progettoCorrente, folderTemp, Nothing, StepProgress.Progress, Diagnosi, Confronta, GUID_Scenario, Tailored)

                Select Case Me.cmbUm.SelectedIndex
                    Case 0
                        stampaInvolucro.Setta_Um(clGriglia_Base.E_UM.MJ)
                    Case 1
                        stampaInvolucro.Setta_Um(clGriglia_Base.E_UM.kWh)
                End Select
                nomeStampa = Path.Combine(folderTemp, "stampa_C.doc")
                stampaInvolucro.CreazioneTabelle(nomeStampa)
                cosaStampo = "Involucro C"
            Case E_COSA.Involucro_W
                Dim stampaInvolucro As clStampa_Involucro_sf = Nothing
                stampaInvolucro = New clStampa_Involucro_sf(clDati.E_SINGOLO_SERVIZIO.W, Edificio, progettoCorrente, folderTemp, Nothing, StepProgress.Progress, Diagnosi, Confronta, GUID_Scenario, Tailored)

                Select Case Me.cmbUm.SelectedIndex
                    Case 0
                        stampaInvolucro.Setta_Um(clGriglia_Base.E_UM.MJ)
                    Case 1
                        stampaInvolucro.Setta_Um(clGriglia_Base.E_UM.kWh)
                End Select
                nomeStampa = Path.Combine(folderTemp, "stampa_W.doc")
                stampaInvolucro.CreazioneTabelle(nomeStampa)
                cosaStampo = "Involucro W"
            Case E_COSA.Sottosistemi_H
                Dim stampaImpianto As clStampa_Impianto_sf = Nothing
                stampaImpianto = New clStampa_Impianto_sf(clDati.E_SINGOLO_SERVIZIO.H, Edificio, progettoCorrente, folderTemp, Nothing, StepProgress.Progress, MostraOrario, fileTimeStep, Diagnosi, Confronta, GUID_Scenario, Tailored)

                Select Case Me.cmbUm.SelectedIndex
                    Case 0
                        stampaImpianto.Setta_Um(clGriglia_Base.E_UM.MJ)
                    Case 1
                        stampaImpianto.Setta_Um(clGriglia_Base.E_UM.kWh)
                End Select
                nomeStampa = Path.Combine(folderTemp, "stampa_I_H.doc")
                stampaImpianto.CreazioneTabelle(nomeStampa)

                cosaStampo = "Sottosistemi H"
            Case E_COSA.Sottosistemi_W
                Dim stampaImpianto As clStampa_Impianto_sf = Nothing
                stampaImpianto = New clStampa_Impianto_sf(clDati.E_SINGOLO_SERVIZIO.W, Edificio, progettoCorrente, folderTemp, Nothing, StepProgress.Progress, MostraOrario, fileTimeStep, Diagnosi, Confronta, GUID_Scenario, Tailored)

                Select Case Me.cmbUm.SelectedIndex
                    Case 0
                        stampaImpianto.Setta_Um(clGriglia_Base.E_UM.MJ)
                    Case 1
                        stampaImpianto.Setta_Um(clGriglia_Base.E_UM.kWh)
                End Select
                nomeStampa = Path.Combine(folderTemp, "stampa_I_W.doc")
                stampaImpianto.CreazioneTabelle(nomeStampa)

                cosaStampo = "Sottosistemi W"
            Case E_COSA.Sottosistemi_C
                Dim stampaImpianto As clStampa_Impianto_sf = Nothing
                stampaImpianto = New clStampa_Impianto_sf(clDati.E_SINGOLO_SERVIZIO.C, Edificio, progettoCorrente, folderTemp, Nothing, StepProgress.Progress, MostraOrario, fileTimeStep, Diagnosi, Confronta, GUID_Scenario, Tailored)

                Select Case Me.cmbUm.SelectedIndex
                    Case 0
                        stampaImpianto.Setta_Um(clGriglia_Base.E_UM.MJ)
                    Case 1
                        stampaImpianto.Setta_Um(clGriglia_Base.E_UM.kWh)
                End Select
                nomeStampa = Path.Combine(folderTemp, "stampa_I_C.doc")
                stampaImpianto.CreazioneTabelle(nomeStampa)

                cosaStampo = "Sottosistemi C"
            Case E_COSA.Generazione
                Dim stampaGenerazione As clStampa_Generazione_sf = Nothing
                stampaGenerazione = New clStampa_Generazione_sf(Edificio, progettoCorrente, folderTemp, Nothing, StepProgress.Progress, MostraOrario, fileTimeStep, Diagnosi, Confronta, GUID_Scenario, Tailored)

                Select Case Me.cmbUm.SelectedIndex
                    Case 0
                        stampaGenerazione.Setta_Um(clGriglia_Base.E_UM.MJ)
                    Case 1
                        stampaGenerazione.Setta_Um(clGriglia_Base.E_UM.kWh)
                End Select
                nomeStampa = Path.Combine(folderTemp, "stampa_gen.doc")
                stampaGenerazione.CreazioneTabelle(nomeStampa)
                cosaStampo = "Generazione"

            Case E_COSA.Illuminazione
                Dim stampaIll As clStampa_Illuminazione_sf = Nothing

                ' The lighting print class, like its wrapper, takes no mode, scenario or time-step
                ' arguments.
                stampaIll = New clStampa_Illuminazione_sf(Edificio, progettoCorrente, folderTemp, Nothing, StepProgress.Progress)

                Select Case Me.cmbUm.SelectedIndex
                    Case 0
                        stampaIll.Setta_Um(clGriglia_Base.E_UM.MJ)
                    Case 1
                        stampaIll.Setta_Um(clGriglia_Base.E_UM.kWh)
                End Select
                nomeStampa = Path.Combine(folderTemp, "stampa_ill.doc")
                stampaIll.CreazioneTabelle(nomeStampa)
                cosaStampo = "Illuminazione"


            Case E_COSA.Edificio_Riferimento
                Exit Sub
            Case Else
                Exit Sub
        End Select

        ' The suggested name carries cosaStampo, for example "Relazione di
        ' calcolo_Generazione.doc". The temporary .doc is deleted only after a confirmed save, so
        ' cancelling leaves it in folderTemp.
        Dim frm As New SaveFileDialog
        frm.Title = "Salva la relazione di calcolo"
        frm.RestoreDirectory = True
        frm.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        frm.FileName = "Relazione di calcolo_" + cosaStampo + ".doc"
        If (frm.ShowDialog() = Windows.Forms.DialogResult.OK) Then

            ' The copy overwrites any file already at the chosen path.
            If IO.File.Exists(nomeStampa) Then IO.File.Copy(nomeStampa, frm.FileName, True)


            chiediEApri(frm.FileName)
            IO.File.Delete(nomeStampa)

        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Produces the merged report of all kinds through RelazioneDettagliDelCalcolo, with an empty
    ''' name so the save dialog is shown.
    ''' </summary>
    Private Sub btn_relazioneCompleta_Click(sender As Object, e As EventArgs) Handles btn_relazioneCompleta.Click
        On Error Resume Next



        Dim fileTimeStep As String
        fileTimeStep = ""
        ' The hourly flag passed below is derived from fileTimeStep. A ticked box with no step
        ' selected gives an empty name and therefore no hourly data.
        If chkMostraTimeStep.Checked AndAlso cmbTimeStep.SelectedIndex >= 0 Then
            fileTimeStep = pListaFilesTimeStep(cmbTimeStep.SelectedIndex)
            ' devo ricaricare tutto
            'reinizializzo illuminazione e generazione perchè da rieseguire...
            Generazione = Nothing
            Illuminazione = Nothing
            Energia_Primaria = Nothing

        End If


        Dim file As String = RelazioneDettagliDelCalcolo("", cmbUm.SelectedIndex, Diagnosi, Confronta, GUID_Scenario, Tailored, StepProgress.Progress, fileTimeStep, fileTimeStep <> "")

        If System.IO.File.Exists(file) Then
            chiediEApri(file)
        End If
    End Sub

    ''' <summary>
    ''' Shared so it can run without an open form. Every print class reads the project, building and
    ''' temp folder from clGlobal, not from a form instance. A non-empty nomefile is used as the
    ''' target without a dialog. The function returns the written path, or an empty string when the
    ''' dialog is cancelled.
    ''' </summary>
    Public Shared Function RelazioneDettagliDelCalcolo(nomefile As String, cmbUm_SelectedIndex As Integer, Diagnosi As Boolean, Confronta As Boolean, GUID_Scenario As String, Tailored As Boolean, progress As DevComponents.DotNetBar.Controls.ProgressBarX, fileTimeStep As String, orario As Boolean) As String

        On Error Resume Next


        Dim frm As New SaveFileDialog
        frm.Title = "Salva la relazione di calcolo"
        frm.RestoreDirectory = True
        frm.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        frm.FileName = IIf(nomefile <> "", nomefile, "Relazione di calcolo.doc")


        ' OrElse short-circuits, so the save dialog appears only when nomefile is empty.
        If nomefile <> "" OrElse frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' A hidden grid that all print classes below share.
            Dim gController As New GridControl
            gController.CreateControl()
            Dim lista As New List(Of String)

            Dim nomefilecopertina As String = ""
            ' Optional cover page from the templates folder, listed first when the file exists.
            nomefilecopertina = Path.Combine(Programma.Folder_Templates, "Dettagli_copertina.doc")
            If (IO.File.Exists(nomefilecopertina)) Then
                lista.Add(nomefilecopertina)
            End If

            ' Declared As Object, so Setta_Um and CreazioneTabelle are late-bound calls resolved
            ' at run time. The same variable is reused for the H, C and W envelope parts.
            Dim stampaInvolucro As Object = Nothing
            nomefilecopertina = ""
            stampaInvolucro = New clStampa_Involucro_sf(clDati.E_SINGOLO_SERVIZIO.H, clGlobal.edificio, clGlobal.prog, clGlobal.folderTemp, gController, progress, Diagnosi, Confronta, GUID_Scenario, Tailored)

            Select Case cmbUm_SelectedIndex
                Case 0
                    stampaInvolucro.Setta_Um(clGriglia_Base.E_UM.MJ)
                Case 1
                    stampaInvolucro.Setta_Um(clGriglia_Base.E_UM.kWh)
            End Select

            nomefilecopertina = Path.Combine(clGlobal.folderTemp, "stampa_H.doc")
            stampaInvolucro.CreazioneTabelle(nomefilecopertina)

            If System.IO.File.Exists(nomefilecopertina) Then
                lista.Add(nomefilecopertina)
            End If


            nomefilecopertina = ""

            stampaInvolucro = New clStampa_Involucro_sf(clDati.E_SINGOLO_SERVIZIO.C, clGlobal.edificio, clGlobal.prog, clGlobal.folderTemp, gController, progress, Diagnosi, Confronta, GUID_Scenario, Tailored)

            Select Case cmbUm_SelectedIndex
                Case 0
                    stampaInvolucro.Setta_Um(clGriglia_Base.E_UM.MJ)
                Case 1
                    stampaInvolucro.Setta_Um(clGriglia_Base.E_UM.kWh)
            End Select

            nomefilecopertina = Path.Combine(clGlobal.folderTemp, "stampa_C.doc")
            stampaInvolucro.CreazioneTabelle(nomefilecopertina)

            If System.IO.File.Exists(nomefilecopertina) Then
                lista.Add(nomefilecopertina)
            End If

            nomefilecopertina = ""
            stampaInvolucro = New clStampa_Involucro_sf(clDati.E_SINGOLO_SERVIZIO.W, clGlobal.edificio, clGlobal.prog, clGlobal.folderTemp, gController, progress, Diagnosi, Confronta, GUID_Scenario, Tailored)

            Select Case cmbUm_SelectedIndex
                Case 0
                    stampaInvolucro.Setta_Um(clGriglia_Base.E_UM.MJ)
                Case 1
                    stampaInvolucro.Setta_Um(clGriglia_Base.E_UM.kWh)
            End Select

            nomefilecopertina = Path.Combine(clGlobal.folderTemp, "stampa_W.doc")
            stampaInvolucro.CreazioneTabelle(nomefilecopertina)

            If System.IO.File.Exists(nomefilecopertina) Then
                lista.Add(nomefilecopertina)
            End If
            '==


            nomefilecopertina = ""
            ' Subsystem parts take orario and fileTimeStep, so the merged report follows the
            ' selected time step for these parts, generation and primary energy.
            Dim stampaImpianto As Object = Nothing

            stampaImpianto = New clStampa_Impianto_sf(clDati.E_SINGOLO_SERVIZIO.H, clGlobal.edificio, clGlobal.prog, clGlobal.folderTemp, gController, progress, orario, fileTimeStep, Diagnosi, Confronta, GUID_Scenario, Tailored)

            Select Case cmbUm_SelectedIndex
                Case 0
                    stampaImpianto.Setta_Um(clGriglia_Base.E_UM.MJ)
                Case 1
                    stampaImpianto.Setta_Um(clGriglia_Base.E_UM.kWh)
            End Select

            nomefilecopertina = Path.Combine(clGlobal.folderTemp, "stampa_I_H.doc")
            stampaImpianto.CreazioneTabelle(nomefilecopertina)

            If System.IO.File.Exists(nomefilecopertina) Then
                lista.Add(nomefilecopertina)
            End If
            nomefilecopertina = ""

            stampaImpianto = New clStampa_Impianto_sf(clDati.E_SINGOLO_SERVIZIO.C, clGlobal.edificio, clGlobal.prog, clGlobal.folderTemp, gController, progress, orario, fileTimeStep, Diagnosi, Confronta, GUID_Scenario, Tailored)

            Select Case cmbUm_SelectedIndex
                Case 0
                    stampaImpianto.Setta_Um(clGriglia_Base.E_UM.MJ)
                Case 1
                    stampaImpianto.Setta_Um(clGriglia_Base.E_UM.kWh)
            End Select

            nomefilecopertina = Path.Combine(clGlobal.folderTemp, "stampa_I_C.doc")
            stampaImpianto.CreazioneTabelle(nomefilecopertina)

            If System.IO.File.Exists(nomefilecopertina) Then
                lista.Add(nomefilecopertina)
            End If


            nomefilecopertina = ""
            stampaImpianto = New clStampa_Impianto_sf(clDati.E_SINGOLO_SERVIZIO.W, clGlobal.edificio, clGlobal.prog, clGlobal.folderTemp, gController, progress, orario, fileTimeStep, Diagnosi, Confronta, GUID_Scenario, Tailored)

            Select Case cmbUm_SelectedIndex
                Case 0
                    stampaImpianto.Setta_Um(clGriglia_Base.E_UM.MJ)
                Case 1
                    stampaImpianto.Setta_Um(clGriglia_Base.E_UM.kWh)
            End Select

            nomefilecopertina = Path.Combine(clGlobal.folderTemp, "stampa_I_W.doc")
            stampaImpianto.CreazioneTabelle(nomefilecopertina)

            If System.IO.File.Exists(nomefilecopertina) Then
                lista.Add(nomefilecopertina)
            End If
            '====
            nomefilecopertina = ""
            Dim stampaGenerazione As Object = Nothing
            stampaGenerazione = New clStampa_Generazione_sf(clGlobal.edificio, clGlobal.prog, clGlobal.folderTemp, gController, progress, orario, fileTimeStep, Diagnosi, Confronta, GUID_Scenario, Tailored)

            Select Case cmbUm_SelectedIndex
                Case 0
                    stampaGenerazione.Setta_Um(clGriglia_Base.E_UM.MJ)
                Case 1
                    stampaGenerazione.Setta_Um(clGriglia_Base.E_UM.kWh)
            End Select

            nomefilecopertina = Path.Combine(clGlobal.folderTemp, "stampa_gen.doc")
            stampaGenerazione.CreazioneTabelle(nomefilecopertina)

            If System.IO.File.Exists(nomefilecopertina) Then
                lista.Add(nomefilecopertina)
            End If
            '===
            nomefilecopertina = ""
            Dim stampaIll As Object = Nothing

            stampaIll = New clStampa_Illuminazione_sf(clGlobal.edificio, clGlobal.prog, clGlobal.folderTemp, gController, progress)

            Select Case cmbUm_SelectedIndex
                Case 0
                    stampaIll.Setta_Um(clGriglia_Base.E_UM.MJ)
                Case 1
                    stampaIll.Setta_Um(clGriglia_Base.E_UM.kWh)
            End Select

            nomefilecopertina = Path.Combine(clGlobal.folderTemp, "stampa_ill.doc")
            stampaIll.CreazioneTabelle(nomefilecopertina)

            If System.IO.File.Exists(nomefilecopertina) Then
                lista.Add(nomefilecopertina)
            End If

            Dim stampaEnergiaPrimaria As Object = Nothing
            stampaEnergiaPrimaria = New clStampa_EnergiaPrimaria_sf(clGlobal.edificio, clGlobal.prog, clGlobal.folderTemp, orario, gController, progress, fileTimeStep, Diagnosi, Confronta, GUID_Scenario, Tailored)

            Select Case cmbUm_SelectedIndex
                Case 0
                    stampaEnergiaPrimaria.Setta_Um(clGriglia_Base.E_UM.MJ)
                Case 1
                    stampaEnergiaPrimaria.Setta_Um(clGriglia_Base.E_UM.kWh)
            End Select

            nomefilecopertina = Path.Combine(clGlobal.folderTemp, "stampa_EP.doc")
            stampaEnergiaPrimaria.CreazioneTabelle(nomefilecopertina)

            If System.IO.File.Exists(nomefilecopertina) Then
                lista.Add(nomefilecopertina)
            End If

            ' The list holds, in order, the cover, envelope H, C, W, subsystems H, C, W,
            ' generation, lighting and primary energy, each one only if its file was written. The
            ' first entry is loaded into the text control and each later one appended.
            Dim iFileCaricatoIniziali As Boolean = True
            Dim tc As New TXTextControl.TextControl
            tc.CreateControl()


            For Each file In lista
                If iFileCaricatoIniziali Then
                    GestoreTxtControl.CaricaFile(tc, file, True)
                    iFileCaricatoIniziali = False
                Else
                    GestoreTxtControl.AccodaFile(tc, file, True)
                End If
            Next

            ' Any file already at the target path is deleted before saving.
            If System.IO.File.Exists(frm.FileName) Then
                System.IO.File.Delete(frm.FileName)
            End If
            GestoreTxtControl.SalvaFile(tc, frm.FileName)
            tc.Dispose()
            gController.Dispose()
            ' The first list entry is left out of the deletion. When the cover template exists,
            ' that entry is the template, which stays in the templates folder, and every generated
            ' .doc after it is removed.
            lista.RemoveAt(0)
            For Each file In lista
                IO.File.Delete(file)
            Next

        Else
            ' A cancelled dialog leaves an empty name, so callers that test File.Exists on the
            ' result do nothing.
            frm.FileName = ""
        End If
        frm.Dispose()
        Return frm.FileName
    End Function

    ''' <summary>
    ''' Shows the link panel of the selected section and redisplays that section's last grid, or
    ''' opens its first link when none has been shown yet. The diagram item creates its control
    ''' once, sets its unit from cmbUm and loads it with the mode and scenario values, then brings
    ''' it to front on every selection.
    ''' </summary>
    Private Sub TreeNavigator1_SelectionChanged(sender As TreeNavigator, e As SelectionStateChangedEventArgs) Handles TreeNavigator1.SelectionChanged
        On Error Resume Next
        ' Layout of the title panel is suspended while the section panels toggle, and resumed at
        ' the end.
        Me.PanelTopTitolo.SuspendLayout()

        PanelInvolucro.Visible = (TreeNavigator1.SelectedItem Is TreeMenuItem1)
        PanelImpianto.Visible = (TreeNavigator1.SelectedItem Is TreeMenuItem2)
        PanelBilancio.Visible = (TreeNavigator1.SelectedItem Is TreeMenuItem3)
        Select Case True
            Case TreeNavigator1.SelectedItem Is TreeMenuItem1
                If Me.lastGridInvolucro IsNot Nothing Then
                    Me.lastGridInvolucro.Visible = True
                    Me.lastGridInvolucro.BringToFront()
                Else
                    Link1_LinkClicked(Link1, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link))
                End If
            Case TreeNavigator1.SelectedItem Is TreeMenuItem2
                If lastGridImpianto IsNot Nothing Then
                    lastGridImpianto.Visible = True
                    lastGridImpianto.BringToFront()
                Else
                    LinkImpianto1_linkclicked(LinkImpianto1, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link))
                End If

            Case TreeNavigator1.SelectedItem Is TreeMenuItem3
                If lastGridBilancio IsNot Nothing Then
                    lastGridBilancio.Visible = True
                    lastGridBilancio.BringToFront()
                Else
                    LinkBilancio1_linkclicked(LinkBilancio1, New LinkLabelLinkClickedEventArgs(New LinkLabel.Link))
                End If

            Case TreeNavigator1.SelectedItem Is TreeMenuItem4
                ' Aggiungi il controllo al pannello principale

                If Me.ctrDiagramma Is Nothing Then
                    ctrDiagramma = New ctrRisultati_Diagramma()
                    ctrDiagramma.CreateControl()
                    ' Imposta la docking per il controllo
                    ctrDiagramma.Dock = DockStyle.Fill
                    Me.PanelGriglie.Controls.Add(ctrDiagramma)


                    ' True means kWh, matching index 1 of cmbUm.
                    ctrDiagramma.CambiaUM(cmbUm.SelectedIndex = 1)


                    ctrDiagramma.New_Load(Me.Diagnosi, Me.Confronta, Me.GUID_Scenario)
                End If
                ctrDiagramma.BringToFront()
        End Select


        Me.PanelTopTitolo.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Shared by the three envelope links. It underlines the sender, darkens it and greys the
    ''' others, then sets Cosa from the sender. An existing grid is shown as it is, without
    ''' rebuilding, and only a missing one is built with Crea.
    ''' </summary>
    Private Sub Link1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles Link1.LinkClicked, Link3.LinkClicked, Link2.LinkClicked
        On Error Resume Next
        SistemaLinea(sender, Line1)
        Link1.LinkColor = IIf(sender Is Link1, Color.Black, Color.Gray)
        Link2.LinkColor = IIf(sender Is Link2, Color.Black, Color.Gray)
        Link3.LinkColor = IIf(sender Is Link3, Color.Black, Color.Gray)
        Select Case True
            Case sender Is Link1
                Cosa = E_COSA.Involucro_H
            Case sender Is Link2
                Cosa = E_COSA.Involucro_W
            Case sender Is Link3
                Cosa = E_COSA.Involucro_C

        End Select
        If Grid(Cosa) IsNot Nothing Then
            GetGrid.BringToFront()
            GetGrid.Visible = True
        Else
            Crea()
        End If
        ' Recorded so that returning to the envelope section shows this grid again.
        lastGridInvolucro = GetGrid()
    End Sub

    ''' <summary>
    ''' Shared by the five system links: heating, hot water and cooling subsystems,
    ''' transport/lighting and generation. It follows the same steps as the envelope handler, with
    ''' Line2 as the underline.
    ''' </summary>
    Private Sub LinkImpianto1_linkclicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkImpianto1.LinkClicked,
        LinkImpianto2.LinkClicked, LinkImpianto3.LinkClicked, LinkImpianto4.LinkClicked, LinkImpianto5.LinkClicked
        On Error Resume Next
        SistemaLinea(sender, Line2)
        LinkImpianto1.LinkColor = IIf(sender Is LinkImpianto1, Color.Black, Color.Gray)
        LinkImpianto2.LinkColor = IIf(sender Is LinkImpianto2, Color.Black, Color.Gray)
        LinkImpianto3.LinkColor = IIf(sender Is LinkImpianto3, Color.Black, Color.Gray)
        LinkImpianto4.LinkColor = IIf(sender Is LinkImpianto4, Color.Black, Color.Gray)
        LinkImpianto5.LinkColor = IIf(sender Is LinkImpianto5, Color.Black, Color.Gray)
        Select Case True
            Case sender Is LinkImpianto1
                Cosa = E_COSA.Sottosistemi_H
            Case sender Is LinkImpianto2
                Cosa = E_COSA.Sottosistemi_W
            Case sender Is LinkImpianto3
                Cosa = E_COSA.Sottosistemi_C
            Case sender Is LinkImpianto4
                Cosa = E_COSA.Illuminazione
            Case sender Is LinkImpianto5
                Cosa = E_COSA.Generazione
        End Select
        If Grid(Cosa) IsNot Nothing Then
            GetGrid.BringToFront()
            GetGrid.Visible = True
        Else
            Crea()
        End If
        ' Recorded so that returning to the system section shows this grid again.
        lastGridImpianto = GetGrid()

    End Sub
    ''' <summary>
    ''' Shared by the primary-energy and reference-building links, with Line3 as the underline and
    ''' lastGridBilancio as the remembered grid.
    ''' </summary>
    Private Sub LinkBilancio1_linkclicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkBilancio1.LinkClicked,
        LinkBilancio2.LinkClicked
        On Error Resume Next
        SistemaLinea(sender, Line3)
        LinkBilancio1.LinkColor = IIf(sender Is LinkBilancio1, Color.Black, Color.Gray)
        LinkBilancio2.LinkColor = IIf(sender Is LinkBilancio2, Color.Black, Color.Gray)
        Select Case True
            Case sender Is LinkBilancio1
                Cosa = E_COSA.Energia_Primaria
            Case sender Is LinkBilancio2
                Cosa = E_COSA.Edificio_Riferimento
        End Select
        If Grid(Cosa) IsNot Nothing Then
            GetGrid.BringToFront()
            GetGrid.Visible = True
        Else
            Crea()
        End If
        lastGridBilancio = GetGrid()
    End Sub

    ''' <summary>
    ''' Draws a silver separator along the bottom edge of the title panel.
    ''' </summary>
    Private Sub PanelTopTitolo_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelTopTitolo.Paint
        e.Graphics.DrawLine(Pens.Silver, 0, PanelTopTitolo.Height - 1, PanelTopTitolo.Width, PanelTopTitolo.Height - 1)
    End Sub

    ''' <summary>
    ''' Draws a silver separator along the right edge of the navigator panel.
    ''' </summary>
    Private Sub PanelTree_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelTree.Paint
        e.Graphics.DrawLine(Pens.Silver, PanelTree.Width - 1, 0, PanelTree.Width - 1, PanelTree.Height - 1)
    End Sub

    ''' <summary>
    ''' For CENED2 projects, regenerates the XML, drops the cached wrappers and rebuilds every other
    ''' grid that already exists. The final Crea builds the current kind, which also fills the empty
    ''' grid created in initForm.
    ''' </summary>
    Private Sub frmTabelleRisultati_2013_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        If (progettoCorrente.IsCalcolatoMotoreCENED2) Then
            CreaXML_daCened()
            Generazione = Nothing
            Illuminazione = Nothing
            Energia_Primaria = Nothing
            Dim c As E_COSA = Me.Cosa
            For idx = 0 To 9
                ' The current index is skipped here because the Crea after this block builds it.
                If Grid(idx) IsNot Nothing AndAlso idx <> c Then Crea(idx)
            Next
            Me.Cosa = c
        End If


        Crea()
        ' Gives keyboard focus to the grid that is now shown.
        GetGrid.Focus()
    End Sub
End Class
