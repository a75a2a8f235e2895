' Builds and drives the zone properties panel: the constructor fills the combos and lays out the
' Syncfusion grids for monthly plant days and hours, two hourly heating profiles with an on/off
' row, two hourly cooling profiles and the monthly lighting hours. The public properties pass
' project, building, diagnosis and zone identifiers into private backing fields.
' SettaTempiStandard fills the monthly grid from the heated zones of the envelope result.
' AggiornaLabelCalcoloTemperaturaInvernale, ColoraCelle and CheckTemperature follow the chosen
' winter temperature mode: they repaint the hourly grids and check how many setpoints each profile
' uses. The day window for colouring and checks is read from cmbDa and cmbA, which must hold
' integer hours.
Imports TERMOLOG.Archivi.Edificio.Edificio
Imports RensaTra
Imports TERMOLOG.Archivi.DIAGNOSI

Partial Public Class ctrZone
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' ColoraCelle writes this text into temperature cells whose hour is switched off.
    ''' TrasformaListaInElenco prints it for the negative marker that stands for an off hour.
    ''' </summary>
    Private Const off As String = "OFF" '["off"] è il messaggio che è necessario riportare nella griglia del profilo giornaliero nelle ore di spegnimento
    Private Property GUIDUI As String = ""

    ''' <summary>
    ''' Hourly cooling profile with one temperature row and 24 hour columns; gridTempInt2_Raff gets
    ''' the same setup in the constructor.
    ''' </summary>
    Private WithEvents gridTempInt_Raff As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents Panel7 As System.Windows.Forms.Panel
    Private WithEvents LogicalToolStrip1 As RensaTra.Controlli.LogicalToolStrip
    Private WithEvents ExpandablePanelL As DevComponents.DotNetBar.ExpandablePanel
    ''' <summary>
    ''' Monthly lighting hours, one editable row under twelve month headers.
    ''' </summary>
    Private WithEvents gridOreL As Syncfusion.Windows.Forms.Grid.GridControl
    Private WithEvents txtWp As RensaTra.Controlli.LogicalTextBox
    Private WithEvents ExpandablePanelT As DevComponents.DotNetBar.ExpandablePanel

    Public Sub New()
        ' A failing setup step is skipped and the constructor goes on, so one missing resource or
        ' control leaves the remaining grids still configured.
        On Error Resume Next
        InitializeComponent()

        LogicalToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta
        Archivi.helper.advTree_SistemaColori(trvZone, True, False, 3)
        okDiagnosi = True
        trvZone.SelectionBoxStyle = DevComponents.AdvTree.eSelectionStyle.HighlightCells
        trvZone.HideSelection = False

        Strumenti.RibbonControl.initExpandable(ExpandablePanelT, True, True, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanelH, True, True, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanelApportiFabbisogni, True, True, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanelC, True, True, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanelL, True, True, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanelGeo, False, True, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanelGeoUI, False, True, True)

        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtVentAria, 1000000.0, 3, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtQintInterni, 1000000.0, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtQHW_ACS, 1000000.0, 2, 0)
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtWp, 1000.0, 1, 0)

        ' The same four entries feed both the heating and the cooling profile-count combos.
        Dim Profili() As String = {"1", "2", "3", "4"}
        cmbDoppioProfilo.BeginUpdate()
        cmbDoppioProfilo.Items.Clear()
        cmbDoppioProfilo.Items.AddRange(Profili.ToArray)
        cmbDoppioProfilo.EndUpdate()

        cmbDoppioProfilo_Raff.BeginUpdate()
        cmbDoppioProfilo_Raff.Items.Clear()
        cmbDoppioProfilo_Raff.Items.AddRange(Profili.ToArray)
        cmbDoppioProfilo_Raff.EndUpdate()

        Dim GrigliaCorrente As Syncfusion.Windows.Forms.Grid.GridControl
        Dim NumeroRighe As Integer

        ' Row 1 holds operating days and row 2 hours per day, one column per month;
        ' SettaTempiStandard fills both rows.
        Strumenti.Griglia.initGriglia(gridTempiCentrale, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        gridTempiCentrale(1, 0).Text = "Giorni"
        gridTempiCentrale(2, 0).Text = "Ore/giorno"
        gridTempiCentrale(0, 1).Text = My.Resources.Gen
        gridTempiCentrale(0, 2).Text = My.Resources.Feb
        gridTempiCentrale(0, 3).Text = My.Resources.Mar
        gridTempiCentrale(0, 4).Text = My.Resources.Apr
        gridTempiCentrale(0, 5).Text = My.Resources.Mag
        gridTempiCentrale(0, 6).Text = My.Resources.Giu
        gridTempiCentrale(0, 7).Text = My.Resources.Lug
        gridTempiCentrale(0, 8).Text = My.Resources.Ago
        gridTempiCentrale(0, 9).Text = My.Resources.Sett
        gridTempiCentrale(0, 10).Text = My.Resources.Ott
        gridTempiCentrale(0, 11).Text = My.Resources.Nov
        gridTempiCentrale(0, 12).Text = My.Resources.Dic
        gridTempiCentrale.RowStyles(1).CellTipText = "Giorni effettivi di funzionamento"
        gridTempiCentrale.RowStyles(2).CellTipText = "Ore giornaliere di funzionamento"
        gridTempiCentrale.ColWidths(0) = 70
        gridTempiCentrale.ListBoxSelectionMode = SelectionMode.None
        Strumenti.Griglia.IntestazioneColonne(gridTempiCentrale)

        ' Two data rows under the hour header: row 1 is the setpoint temperature and row 2 the
        ' plant on/off checkbox for that hour.
        NumeroRighe = 2
        For nGriglia As Integer = 1 To 2
            If nGriglia = 1 Then
                GrigliaCorrente = gridTempInt
            Else
                GrigliaCorrente = gridTempInt2
            End If
            GrigliaCorrente.ColCount = 24
            GrigliaCorrente.RowCount = NumeroRighe
            Strumenti.Griglia.initGriglia(GrigliaCorrente, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
            Strumenti.Griglia.GrigliaDefaultAlignRight(GrigliaCorrente)
            GrigliaCorrente.Properties.ColHeaders = True
            GrigliaCorrente.Properties.RowHeaders = True
            GrigliaCorrente(0, 0).Text = My.Resources.Ora
            GrigliaCorrente(1, 0).Text = My.Resources.Tint
            GrigliaCorrente.ColWidths(0) = 30
            For Ora As Integer = 1 To 24
                GrigliaCorrente.ColWidths(Ora) = 30
                ' The header shows 00 to 23, so column c stands for hour c-1; ColoraCelle and
                ' CheckTemperature compare i-1 with cmbDa and cmbA for this reason. Column 8, for
                ' example, is hour 07.
                GrigliaCorrente(0, Ora).Text = (Ora - 1).ToString("00")
                GrigliaCorrente(1, Ora).CellValue = 20.0
                GrigliaCorrente.ColStyles(Ora).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
                ' The checkbox stores Boolean values and starts True, so every hour begins
                ' switched on at 20.0 °C.
                GrigliaCorrente(2, Ora).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.CheckBox
                GrigliaCorrente(2, Ora).CellValueType = GetType(Boolean)
                GrigliaCorrente(2, Ora).CheckBoxOptions = New Syncfusion.Windows.Forms.Grid.GridCheckBoxCellInfo("true", "false", "false", True)
                GrigliaCorrente(2, Ora).CellValue = True
                GrigliaCorrente(2, Ora).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
                GrigliaCorrente(2, Ora).CellTipText = "ON/OFF " & Archivi.My.Resources.Impianto
            Next
            GrigliaCorrente.RowStyles(1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
            GrigliaCorrente.ListBoxSelectionMode = SelectionMode.None
            GrigliaCorrente.AllowSelection = Syncfusion.Windows.Forms.Grid.GridSelectionFlags.Cell
            GrigliaCorrente.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
            GrigliaCorrente.RowStyles(0).CellTipText = My.Resources.Ora_del_giorno
            GrigliaCorrente.RowStyles(1).CellTipText = My.Resources.Temperatura_interna_della_zona
            GrigliaCorrente.RowStyles(1).Format = "0.0"
            GrigliaCorrente(2, 0).Text = "on"
            ' Size fits all columns with no scrolling: 24 × 30 + 30 + 5 = 755 pixels wide, and the
            ' height adds the row heights to the header row.
            GrigliaCorrente.Width = GrigliaCorrente.ColCount * 30 + GrigliaCorrente.ColWidths(0) + 5
            GrigliaCorrente.Height = GrigliaCorrente.RowCount * GrigliaCorrente.DefaultRowHeight + GrigliaCorrente.RowHeights(0) + 5
            GrigliaCorrente.VScroll = False
            GrigliaCorrente.RowStyles(2).CellTipText = "Accensione/spegnimento centrale termica"
        Next
        ' The on/off row is hidden on both heating grids but stays in place; ColoraCelle and
        ' CheckTemperature still read its values.
        gridTempInt.HideRows(2) = True
        gridTempInt2.HideRows(2) = True

        For nGriglia As Integer = 1 To 2
            If nGriglia = 1 Then
                GrigliaCorrente = gridTempInt_Raff
            Else
                GrigliaCorrente = gridTempInt2_Raff
            End If
            GrigliaCorrente.ColCount = 24
            GrigliaCorrente.RowCount = 1
            Strumenti.Griglia.initGriglia(GrigliaCorrente, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
            Strumenti.Griglia.GrigliaDefaultAlignRight(GrigliaCorrente)
            GrigliaCorrente.Properties.ColHeaders = True
            GrigliaCorrente.Properties.RowHeaders = True
            GrigliaCorrente(0, 0).Text = My.Resources.Ora
            GrigliaCorrente(1, 0).Text = My.Resources.Test
            GrigliaCorrente.ColWidths(0) = 30
            For Ora As Integer = 1 To 24
                GrigliaCorrente.ColWidths(Ora) = 30
                ' Cooling headers run from 01 to 24, while the heating grids start at 00.
                GrigliaCorrente(0, Ora).Text = Ora.ToString("00")
                GrigliaCorrente(1, Ora).CellValue = 20.0
                GrigliaCorrente.ColStyles(Ora).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            Next
            GrigliaCorrente.RowStyles(1).Format = "0.0"
            GrigliaCorrente.RowStyles(1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
            GrigliaCorrente.ListBoxSelectionMode = SelectionMode.None
            GrigliaCorrente.AllowSelection = Syncfusion.Windows.Forms.Grid.GridSelectionFlags.Cell
            GrigliaCorrente.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
            GrigliaCorrente.RowStyles(0).CellTipText = My.Resources.Ora_del_giorno
            GrigliaCorrente.RowStyles(1).CellTipText = My.Resources.Temperatura_interna_della_zona
            ' 24 × 30 + 30 + 1 = 751 pixels, so the cooling grid is 4 pixels narrower than the
            ' heating grids.
            GrigliaCorrente.Width = GrigliaCorrente.ColCount * 30 + GrigliaCorrente.ColWidths(0) + 1
            GrigliaCorrente.Height = GrigliaCorrente.RowCount * GrigliaCorrente.DefaultRowHeight + GrigliaCorrente.RowHeights(0) + 5
            GrigliaCorrente.VScroll = False
        Next

        GrigliaCorrente = gridOreL
        GrigliaCorrente.ColCount = 12
        GrigliaCorrente.RowCount = 1
        Strumenti.Griglia.initGriglia(GrigliaCorrente, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.GrigliaDefaultAlignRight(GrigliaCorrente)
        GrigliaCorrente.Properties.ColHeaders = True
        GrigliaCorrente.Properties.RowHeaders = True
        GrigliaCorrente(0, 0).Text = My.Resources.Mese
        GrigliaCorrente(1, 0).Text = "Ore"
        ' Each month name is cut to its first three characters. A shorter resource string would
        ' throw, and the error handler would skip that header.
        GrigliaCorrente(0, 1).Text = My.Resources.Gennaio.Substring(0, 3)
        GrigliaCorrente(0, 2).Text = My.Resources.Febbraio.Substring(0, 3)
        GrigliaCorrente(0, 3).Text = My.Resources.Marzo.Substring(0, 3)
        GrigliaCorrente(0, 4).Text = My.Resources.Aprile.Substring(0, 3)
        GrigliaCorrente(0, 5).Text = My.Resources.Maggio.Substring(0, 3)
        GrigliaCorrente(0, 6).Text = My.Resources.Giugno.Substring(0, 3)
        GrigliaCorrente(0, 7).Text = My.Resources.Luglio.Substring(0, 3)
        GrigliaCorrente(0, 8).Text = My.Resources.Agosto.Substring(0, 3)
        GrigliaCorrente(0, 9).Text = My.Resources.Settembre.Substring(0, 3)
        GrigliaCorrente(0, 10).Text = My.Resources.Ottobre.Substring(0, 3)
        GrigliaCorrente(0, 11).Text = My.Resources.Novembre.Substring(0, 3)
        GrigliaCorrente(0, 12).Text = My.Resources.Dicembre.Substring(0, 3)
        GrigliaCorrente.ColWidths(0) = 40
        For Mese As Integer = 0 To 11
            GrigliaCorrente.ColWidths(Mese + 1) = 40
            GrigliaCorrente(1, Mese + 1).CellValue = 0
            GrigliaCorrente.ColStyles(Mese + 1).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        Next
        GrigliaCorrente.RowStyles(1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
        GrigliaCorrente.ListBoxSelectionMode = SelectionMode.None
        GrigliaCorrente.AllowSelection = Syncfusion.Windows.Forms.Grid.GridSelectionFlags.Cell
        GrigliaCorrente.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right
        GrigliaCorrente.RowStyles(0).CellTipText = My.Resources.Mese
        GrigliaCorrente.RowStyles(1).CellTipText = "Numero di ore totali di accensione dell’impianto di illuminazione per un giorno tipo"
        ' 12 × 40 + 40 + 1 = 521 pixels wide.
        GrigliaCorrente.Width = GrigliaCorrente.ColCount * 40 + GrigliaCorrente.ColWidths(0) + 1
        GrigliaCorrente.Height = GrigliaCorrente.RowCount * GrigliaCorrente.DefaultRowHeight + GrigliaCorrente.RowHeights(0) + 5
        GrigliaCorrente.VScroll = False

        cmbNAria.BeginUpdate()
        cmbNAria.Items.Clear()
        cmbNAria.Items.AddRange(New String() {"Alto", "Medio", "Basso", "Valore utente"})
        cmbNAria.EndUpdate()

        cmbQintInterni.BeginUpdate()
        cmbQintInterni.Items.Clear()
        cmbQintInterni.Items.AddRange(New String() {"Valore utente", "Superficie"})
        ' The first entry is preselected while the list is still in update mode.
        cmbQintInterni.SelectedIndex = 0
        cmbQintInterni.EndUpdate()

        ExpandablePanelH.Expanded = True
        ExpandablePanelH.Refresh()
        ExpandablePanelApportiFabbisogni.Expanded = True
        ExpandablePanelApportiFabbisogni.Refresh()

        Label1.Text = "[1/h]"
    End Sub

    ''' <summary>
    ''' Every property here reads and writes its backing field directly, with no checks or side
    ''' effects, so Nothing is stored as given.
    ''' </summary>
    Public Property GUIDZone As List(Of String)
        Get
            Return pGUIDZONE
        End Get
        Set(value As List(Of String))
            pGUIDZONE = value
        End Set
    End Property

    Public Property Diagnosi As clDiagnosi
        Get
            Return pDiagnosi
        End Get
        Set(value As clDiagnosi)
            pDiagnosi = value
        End Set
    End Property

    Public Property ProgettoCorrente As Archivi.clProgetto
        Get
            Return pProgettoCorrente
        End Get
        Set(value As Archivi.clProgetto)
            pProgettoCorrente = value
        End Set
    End Property

    Public Property Edificio As Archivi.Edificio.Edificio
        Get
            Return pEdificio
        End Get
        Set(value As Archivi.Edificio.Edificio)
            pEdificio = value
        End Set
    End Property

    Public Property GUIDEI As String
        Get
            Return pGUIDEI
        End Get
        Set(value As String)
            pGUIDEI = value
        End Set
    End Property

    Public Property FolderTemp As String
        Get
            Return pFolderTemp
        End Get
        Set(value As String)
            pFolderTemp = value
        End Set
    End Property

    ''' <summary>
    ''' Maps the winter mode combo onto the two checkboxes: index 0 clears both, 1 sets chkTint
    ''' only, and 2 sets both for thermostat programming. Any other index, such as -1, leaves the
    ''' checks unchanged. Panel7 with the hourly grids shows only for indices above 0.
    ''' </summary>
    Private Sub AggiornaLabelCalcoloTemperaturaInvernale()
        'ridisegna le labels sotto il combo
        'per il calcolo della temperatura invernale
        On Error Resume Next

        ' pEsci stays True while the checkboxes change and is cleared at the end. Because errors
        ' resume at the next line, the reset still runs after a failure.
        pEsci = True
        Select Case cmbCambiaT.SelectedIndex
            Case 0
                chkTint.Checked = (False)
                chkH52016.Checked = (False)
            Case 1
                chkTint.Checked = (True)
                chkH52016.Checked = (False)
                lblTitolo.Text = "Temperature di zona ora per ora (misurate o stimate)"
            Case 2
                chkTint.Checked = (True)
                chkH52016.Checked = (True)
                lblTitolo.Text = ("Programmazione giornaliera del termostato")
        End Select

        ' The title label is not rewritten for index 0 because the panel holding the grids is
        ' hidden in that case.
        Panel7.Visible = cmbCambiaT.SelectedIndex > 0

        pEsci = False

    End Sub
    ''' <summary>
    ''' For each month, takes the largest heating day count across all heated zones. Months with
    ''' days become editable with 24 hours/day; months without days are locked at 0. Example: zones
    ''' with 28 and 31 January days give 31 days and 24 hours. An empty zone list leaves every month
    ''' at 0 and static.
    ''' </summary>
    Private Sub SettaTempiStandard()
        'riporta nella griglia i tempi che danno previsione di uso
        'dell'impianto
        On Error Resume Next

        Dim Involucro As clSalvataggio_Involucro_2013 = getInvolucro()
        ' With no heated-zone result the grid keeps whatever it already showed.
        If Involucro.outINV_ZoneRiscaldate Is Nothing Then Exit Sub


        Dim M As Double
        Dim R As Double
        Dim xM As Integer
        Dim xR As Integer
        For i As Integer = 0 To 11
            M = 0
            R = 0
            xM = 0
            xR = 0
            For t As Integer = 0 To Involucro.outINV_ZoneRiscaldate.Count - 1
                gridTempiCentrale(1, i).TextColor = Color.Black
                M = Math.Max(Involucro.outINV_ZoneRiscaldate(t).outINV.ggMeseRiscaldamento(i), M)
                R = Math.Max(Involucro.outINV_ZoneRiscaldate(t).outINV.ggMeseRaffrescamento(i), R)
            Next

            gridTempiCentrale(1, i + 1).TextColor = Color.Black
            ' Tag 0 is reset on the days cell of every month on each refill.
            gridTempiCentrale(1, i + 1).Tag = (0)

            If M > 0 Then
                gridTempiCentrale(1, i + 1).CellValue = M
                gridTempiCentrale(1, i + 1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox
            Else
                gridTempiCentrale(1, i + 1).CellValue = (0)
                gridTempiCentrale(1, i + 1).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static
            End If
            ' The hours row copies the day cell's type, so hours are editable only in months that
            ' have operating days.
            gridTempiCentrale(2, i + 1).CellType = gridTempiCentrale(1, i + 1).CellType


            gridTempiCentrale(2, i + 1).TextColor = Color.Black
            If M > 0 Then
                gridTempiCentrale(2, i + 1).CellValue = (24)
            Else
                gridTempiCentrale(2, i + 1).CellValue = (0)
            End If
        Next
    End Sub
    ''' <summary>
    ''' With colonna left at -1 every hour column is repainted; a value from 1 to 24 limits the work
    ''' to that one column.
    ''' </summary>
    Private Sub ColoraCelle(Optional colonna As Integer = -1)
        'colora le celle relative agli orari di accensione
        'programmata della centrale, e di alimentazione
        'del terminale.
        'le celle dove il terminale è alimentato diventano bianche
        'quelle del funzionamento notturno color silver

        On Error Resume Next
        'colonna permette di scegliere se applicare il metodo a una sola colonna (utilizzato nel valuechanged)
        Dim Col As Color
        Dim Msg As String = ""
        gridTempInt.BeginUpdate()
        For i As Integer = 1 To 24

            If colonna <> -1 AndAlso colonna <> i Then
                Continue For
            End If

            ' The window is inclusive at both ends: with cmbDa 8 and cmbA 20, columns 9 to 21
            ' (hours 08 to 20) are daytime and the rest are night.
            If (i - 1 >= CInt(cmbDa.Text) AndAlso i - 1 <= CInt(cmbA.Text)) Then
                Col = Color.White
                Msg = "Programmazione giornaliera"
            Else
                Col = Color.Silver
                Msg = "Programmazione notturna"
            End If

            ' Header shading for day and night appears only in thermostat mode; otherwise every
            ' header is white with no tooltip.
            If chkH52016.Checked Then
                gridTempInt(0, i).BackColor = Col
                gridTempInt(0, i).CellTipText = Msg
            Else
                gridTempInt(0, i).BackColor = Color.White
                gridTempInt(0, i).CellTipText = ""
            End If

            gridTempInt(1, i).BackColor = Color.White
            gridTempInt(1, i).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox

            'il profilo is autorizzato solo se la CHECKBOX Programma diversa nella tabella in cui le FASCE sono
            'impostate dall'utente (esempio scuola)!
            'INIZIO 20131030 ora è legata a H52016

            If chkH52016.Checked AndAlso gridTempInt(2, i).CellValue = (False) Then

                ' With thermostat mode on and the hour unchecked, the temperature becomes the off
                ' text and is locked. The old value is lost, so re-enabling the hour refills it
                ' with 20.0 through the branch below.
                gridTempInt(1, i).Text = off
                gridTempInt(1, i).BackColor = Color.Silver
                gridTempInt(1, i).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static

            Else
                ' Any non-numeric text, including a leftover off marker, falls back to 20.0, the
                ' same default the constructor sets.
                If IsNumeric(gridTempInt(1, i).Text) = False Then gridTempInt(1, i).CellValue = (20.0)
            End If
            ' The second profile grid is repainted only when a double profile is enabled;
            ' otherwise it keeps its previous state.
            If chkDoppioProfilo.Checked = False Then Continue For

            gridTempInt2(1, i).BackColor = Color.White
            gridTempInt2(1, i).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.TextBox

            'il profilo is autorizzato solo se la CHECKBOX Programma diversa nella tabella in cui le FASCE sono
            'impostate dall'utente (esempio scuola)!
            'INIZIO 20131030 ora è legata a H52016

            If chkH52016.Checked AndAlso gridTempInt2(2, i).CellValue = (False) Then

                gridTempInt2(1, i).Text = off
                gridTempInt2(1, i).BackColor = Color.Silver
                gridTempInt2(1, i).CellType = Syncfusion.Windows.Forms.Grid.GridCellTypeName.Static

            Else
                If IsNumeric(gridTempInt2(1, i).Text) = False Then gridTempInt2(1, i).CellValue = (20.0)
            End If
        Next
        gridTempInt.EndUpdate()
    End Sub
    ''' <summary>
    ''' Works only in thermostat mode. It marks each hour's cell with a coloured bottom border for
    ''' daytime max, daytime min or night min, then warns when a profile uses too many distinct
    ''' temperatures.
    ''' </summary>
    Private Sub CheckTemperature()
        On Error Resume Next
        txtWarn52016.Visible = False
        txtWarn520162.Visible = False
        If chkH52016.Checked = False Then Exit Sub

        Dim celleG As New List(Of Double)
        Dim celleN As New List(Of Double)

        ' Each warning label sits 10 pixels right of its grid, spans to 10 pixels before the panel
        ' edge and matches the grid height.
        txtWarn52016.Location = New Point(gridTempInt.Left + gridTempInt.Width + 10, gridTempInt.Top)
        txtWarn52016.Size = New Size(Panel15.Width - txtWarn52016.Left - 10, gridTempInt.Height)

        txtWarn520162.Location = New Point(gridTempInt2.Left + gridTempInt2.Width + 10, gridTempInt2.Top)
        txtWarn520162.Size = New Size(Panel16.Width - txtWarn520162.Left - 10, gridTempInt2.Height)

        Dim CurrentCelle As List(Of Double)
        Dim Temperatura As Double
        Dim TMax As Double
        Dim ETGiorno As Double
        Dim ETNotte As Double


        Dim IsInTempoPrimario As Boolean

        Dim cMinMax As Color = Color.FromArgb(97, 170, 18)
        Dim cMax As Color = Color.FromArgb(250, 185, 7)
        Dim cMin As Color = Color.FromArgb(1, 100, 168)
        Dim cNorm As Color = Color.White
        Dim cOff As Color = Color.Silver

        Dim currentBorder As Syncfusion.Windows.Forms.Grid.GridBorder

        Dim currentColor As Color

        Dim currentGriglia As Syncfusion.Windows.Forms.Grid.GridControl
        Dim currentLabel As DevComponents.DotNetBar.LabelX

        ' Pass 1 checks gridTempInt, the daily profile; pass 2 checks gridTempInt2, reported as
        ' weekend.
        For t As Integer = 1 To 2

            celleG.Clear()
            celleN.Clear()
            ' Minimums start at 30, so if every temperature exceeds 30 no cell matches the minimum
            ' and none gets that colour.
            TMax = 0
            ETGiorno = 30
            ETNotte = 30

            If t = 1 Then
                currentGriglia = gridTempInt
                currentLabel = txtWarn52016
            Else
                currentGriglia = gridTempInt2
                currentLabel = txtWarn520162
            End If

            For i As Integer = 1 To 24
                ' On the second grid every hour counts as daytime, so it never has a night set.
                IsInTempoPrimario = (t = 2 OrElse (i - 1 >= CInt(cmbDa.Text) AndAlso i - 1 <= CInt(cmbA.Text)))
                If IsInTempoPrimario Then
                    CurrentCelle = celleG
                Else
                    CurrentCelle = celleN
                End If

                ' Hours that are on contribute their value, or 999 when the text is not numeric;
                ' hours that are off contribute -999. The markers join the distinct-value sets.
                ' Example: daytime 20, 20, 18 plus one off daytime hour gives {20; 18; -999},
                ' three values, which triggers the warning.
                If currentGriglia(2, i).CellValue Then
                    If IsNumeric(currentGriglia(1, i).Text) Then Temperatura = currentGriglia(1, i).CellValue Else Temperatura = 999.0
                    If Temperatura < 999.0 Then
                        If IsInTempoPrimario Then
                            TMax = Math.Max(TMax, Temperatura)
                            ETGiorno = Math.Min(ETGiorno, Temperatura)
                        Else
                            ETNotte = Math.Min(ETNotte, Temperatura)
                        End If
                    End If
                Else
                    Temperatura = -999
                End If

                ' Contains compares Doubles exactly, so 20.0 and 20.04 count as two setpoints even
                ' though colouring treats values within 0.01 as equal.
                If Not CurrentCelle.Contains(Temperatura) Then
                    CurrentCelle.Add(Temperatura)
                End If

            Next

            currentGriglia.BeginUpdate()

            For i As Integer = 1 To 24

                IsInTempoPrimario = (t = 2 OrElse (i - 1 >= CInt(cmbDa.Text) AndAlso i - 1 <= CInt(cmbA.Text)))

                If currentGriglia(2, i).CellValue Then
                    If IsNumeric(currentGriglia(1, i).Text) Then Temperatura = currentGriglia(1, i).CellValue Else Temperatura = 999.0
                Else
                    Temperatura = -999
                End If

                ' The bottom border is cleared first so a colour from an earlier run cannot
                ' survive.
                currentGriglia(1, i).Borders.ResetBottom()

                ' Checks run in order: daytime max, then daytime min, then night min. When daytime
                ' holds one temperature, max equals min and the max colour wins. Other cells are
                ' grey when below -10, which covers the off marker, and white otherwise.
                If IsInTempoPrimario AndAlso Math.Abs(Temperatura - TMax) < 0.01 Then

                    currentColor = cMinMax

                ElseIf IsInTempoPrimario AndAlso Math.Abs(Temperatura - ETGiorno) < 0.01 Then

                    currentColor = cMax

                ElseIf Not IsInTempoPrimario AndAlso Math.Abs(Temperatura - ETNotte) < 0.01 Then

                    currentColor = cMin
                Else

                    If Temperatura < -10 Then
                        currentColor = cOff
                    Else
                        currentColor = cNorm
                    End If

                End If

                ' Only the bottom border carries the colour; the cell background set by
                ' ColoraCelle is left unchanged.
                currentBorder = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, currentColor, Syncfusion.Windows.Forms.Grid.GridBorderWeight.ExtraExtraThick)
                currentGriglia(1, i).Borders.Bottom = currentBorder
            Next

            currentGriglia.EndUpdate()

            currentGriglia.Refresh()

            Dim Msg As String = IIf(t = 1, "giornaliero", "weekend")

            Dim sb As New System.Text.StringBuilder

            ' Daytime may use at most two distinct temperatures and night only one; the bold
            ' markup is rendered by the label.
            If celleG.Count > 2 Then
                sb.AppendLine(String.Format("ATTENZIONE: nel periodo <b>{2}</b> devi impostare una programmazione <b>fra due sole temperature</b>. Ora ne hai impostate {0}: {1} °C", celleG.Count.ToString, TrasformaListaInElenco(celleG), Msg))
                currentLabel.Visible = True
            End If

            If celleN.Count > 1 Then
                sb.AppendLine(String.Format("ATTENZIONE: nel periodo <b>notturno</b> devi impostare una programmazione con <b>una sola temperatura</b>. Ora ne hai impostate {0}: {1} °C", celleN.Count.ToString, TrasformaListaInElenco(celleN)))
                currentLabel.Visible = True
            End If

            ' Text is assigned even when empty, which clears an earlier warning; the label stays
            ' hidden unless a limit was exceeded.
            currentLabel.Text = sb.ToString

        Next

    End Sub
    ''' <summary>
    ''' Joins the values with "; ". Values above 100 (the non-numeric marker) print as "?", values
    ''' of zero or more use one decimal in the current culture, and negatives print the off text.
    ''' Example: {20; 18; -999} gives "20.0; 18.0; OFF" with a dot separator.
    ''' </summary>
    Private Function TrasformaListaInElenco(lista As List(Of Double)) As String
        On Error Resume Next
        Dim sb As New System.Text.StringBuilder
        For i As Integer = 0 To lista.Count - 1
            If lista(i) > 100 Then
                sb.Append("?")
            Else
                If lista(i) >= 0 Then
                    sb.Append(lista(i).ToString("N1"))
                ElseIf lista(i) < 0 Then
                    sb.Append(off)
                End If
            End If
            If i <> lista.Count - 1 Then sb.Append("; ")
        Next
        Return sb.ToString
    End Function
End Class
