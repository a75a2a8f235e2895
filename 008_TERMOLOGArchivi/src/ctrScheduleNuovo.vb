' A WinForms user control edits one zone schedule: heating and cooling set-points and set-backs,
' humidity, internal-gain and ventilation limits, and a 7-by-24 weekly occupancy grid.
' New_Load(Boolean) fixes it in one of two modes. In the on/off mode, cells are painted by mouse
' drags. In the other mode, each cell holds a 0–1 occupancy factor drawn as a proportional bar.
' Callers fill the public properties and call New_Load, so Mostra copies them into the controls;
' later, Registra copies the edited controls back and converts per-area and per-volume values to
' absolute ones. generaStringaModello and applicaStringaModello save and restore the whole form as
' pipe-separated text, while events tell the host about name, colour, preset and model actions.
Imports Syncfusion.Windows.Forms.Grid
Imports System.Text
Imports TERMOLOG.Strumenti
Imports System.Drawing
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi.DIAGNOSI.clSchedulingCalcolo


Public Class ctrScheduleNuovo


#Region "PROPRIETà"

    ''' <summary>
    ''' The colour has no backing field: it lives in Button1's background, so both reading and
    ''' writing go straight to the button.
    ''' </summary>
    Public Property Colore As Color
        Get
            Colore = Button1.BackColor
        End Get
        Set(value As Color)
            Button1.BackColor = value
        End Set
    End Property


    ''' <summary>
    ''' Plain storage that Mostra copies into the controls and Registra writes back; the control
    ''' does not read these between those two calls.
    ''' </summary>
    Public Property TH_setPoint As Double
    Public Property TH_setBack As Double
    Public Property TC_setPoint As Double
    Public Property TC_setBack As Double
    Public Property IG_max As Double
    Public Property IG_min As Double
    Public Property V_max As Double
    Public Property V_min As Double
    Public Property Hum_max As Double
    Public Property Hum_min As Double
    Public Property TImm_Max As Double
    Public Property TImm_Min As Double


    ''' <summary>
    ''' Mostra uses the enum value directly as the combo index, so the enum order must match the
    ''' order FillComboWithEnum gives cmbDestinazione.
    ''' </summary>
    Public Property Destinazione As clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW
    Public Property Nome As String
    Public Property Dal As Date
    Public Property Al As Date
    Public Property MostraDate As Boolean


    ''' <summary>
    ''' Area and Volume are backed by the txtmq and txtmc spin boxes; Registra multiplies gains and
    ''' ventilation by them when the unit selectors are on index 1.
    ''' </summary>
    Public Property Area As Double
        Get

            Area = CDbl(txtmq.Value)
        End Get
        Set(value As Double)
            txtmq.Value = value
        End Set
    End Property

    Public Property Volume As Double
        Get

            Volume = CDbl(txtmc.Value)
        End Get
        Set(value As Double)
            txtmc.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Semi-transparent fill for occupied cells; generaStringaModello treats any non-white cell as
    ''' occupied, so the exact colour only matters for display.
    ''' </summary>
    Private Property ColoreOccupato As Color = Color.FromArgb(100, 129, 199, 132)
    ''' <summary>
    ''' Mode flag set only by New_Load(Boolean); when True the grid holds numeric 0–1 factors, the
    ''' heating and cooling boxes stay hidden and mouse painting is off.
    ''' </summary>
    Dim pModalitàApportiSensibili As Boolean

#End Region

#Region "EVENTI"


    ''' <summary>
    ''' cambiatoPreset follows a grid refill from a destination preset; modificatoNome fires when
    ''' the name box loses focus; modificatoColore after a colour is picked; salvaModello and
    ''' caricaModello only forward the two model buttons to the host.
    ''' </summary>
    Public Event cambiatoPreset()
    Public Event modificatoNome(nome As String)
    Public Event modificatoColore(colore As Color)
    Public Event salvaModello()
    Public Event caricaModello()

#End Region

#Region "PROCEDURE"

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
On Error Resume Next

        ' The dialog starts from the current colour, and the button and event change only on OK.
        Me.ColorDialog1.Color = Me.Button1.BackColor

        If Me.ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Me.Button1.BackColor = Me.ColorDialog1.Color
            RaiseEvent modificatoColore(ColorDialog1.Color)
        End If
    End Sub


    ''' <summary>
    ''' One handler for all four heating/cooling selectors: index 1 means active, so each set-point
    ''' box and its label show only for an active selector and never in the occupancy-factor mode.
    ''' </summary>
    Private Sub cmbMaxH_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMinH.SelectedIndexChanged, cmbMinC.SelectedIndexChanged, cmbMaxH.SelectedIndexChanged, cmbMaxC.SelectedIndexChanged
On Error Resume Next
        Me.txtTetaHSetPoint.Visible = Not pModalitàApportiSensibili AndAlso Me.cmbMaxH.SelectedIndex = 1
        Me.txtTetaHSetBack.Visible = Not pModalitàApportiSensibili AndAlso Me.cmbMinH.SelectedIndex = 1
        Me.Label26.Visible = Not pModalitàApportiSensibili AndAlso Me.cmbMinH.SelectedIndex = 1
        Me.Label18.Visible = Not pModalitàApportiSensibili AndAlso Me.cmbMaxH.SelectedIndex = 1
        Me.txtTetaCSetPoint.Visible = Not pModalitàApportiSensibili AndAlso Me.cmbMaxC.SelectedIndex = 1
        Me.txtTetaCSetBack.Visible = Not pModalitàApportiSensibili AndAlso Me.cmbMinC.SelectedIndex = 1
        Me.Label19.Visible = Not pModalitàApportiSensibili AndAlso Me.cmbMaxC.SelectedIndex = 1
        Me.Label30.Visible = Not pModalitàApportiSensibili AndAlso Me.cmbMinC.SelectedIndex = 1

    End Sub

    ''' <summary>
    ''' Index 1 on cmbmq means gains per square metre, so the area box is enabled and the units read
    ''' W/m²; index 1 on cmbmc means air changes per hour, which needs the volume. Index 0 on either
    ''' means absolute W or m³/h and disables the size box.
    ''' </summary>
    Private Sub cmbmq_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbmq.SelectedIndexChanged, cmbmc.SelectedIndexChanged
On Error Resume Next

        Me.txtmq.Enabled = Me.cmbmq.SelectedIndex = 1
        Me.lablmq.Enabled = Me.cmbmq.SelectedIndex = 1
        Me.txtmc.Enabled = Me.cmbmc.SelectedIndex = 1
        Me.labelmc.Enabled = Me.cmbmc.SelectedIndex = 1

        Label20.Text = IIf(Me.cmbmq.SelectedIndex = 0, "W", "W/m²")
        Label40.Text = IIf(Me.cmbmq.SelectedIndex = 0, "W", "W/m²")
        Label21.Text = IIf(Me.cmbmc.SelectedIndex = 0, "m³/h", "Vol/h")
        Label33.Text = IIf(Me.cmbmc.SelectedIndex = 0, "m³/h", "Vol/h")

    End Sub

#End Region

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label3.Click
On Error Resume Next

        ' Opens the internal-gain calculator on a fresh clInternalGain; on OK its result replaces
        ' the maximum gain.
        Dim f As New frmDiagnosi_Qint
        f.internalGain = New DIAGNOSI.clInternalGain
        f.PermettiReplica = False


        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.txtInternalGain_Max.Value = f.Qint
            ' The calculator's result is taken as absolute watts, so the unit selector switches to
            ' W and Registra will not multiply it by the area.
            Me.cmbmq.SelectedIndex = 0
        End If

    End Sub

    Private Sub label31_Click(sender As Object, e As EventArgs) Handles Label1.Click
On Error Resume Next
        ' Same pattern for ventilation: the air-change value from the window dialog becomes the
        ' maximum ventilation, with the unit selector left as it is.
        Dim f As New frmDiagnosi_n
        f.Windows = New DIAGNOSI.clWindows
        f.PermettiReplica = False
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.txtVentilation_Max.Value = f.nAir
        End If
    End Sub


    ''' <summary>
    ''' Selecting the whole text on focus lets the first keystroke replace the old number instead of
    ''' being inserted into it.
    ''' </summary>
    Private Sub txtTetaHSetPoint_GotFocus(sender As Object, e As EventArgs) Handles txtTetaCSetPoint.GotFocus _
    , txtTetaHSetPoint.GotFocus, txtTetaHSetBack.GotFocus, txtTetaCSetBack.GotFocus _
    , txtVentilation_Min.GotFocus, txtInternalGain_Min.GotFocus, txtInternalGain_Max.GotFocus, txtHumidity_Min.GotFocus _
    , txtHumidity_Max.GotFocus, txtVentilation_Max.GotFocus, txtmc.GotFocus, txtmq.GotFocus
On Error Resume Next
        With DirectCast(sender, NumericUpDown)
            .Select(0, .Text.Length)
        End With
    End Sub


    ''' <summary>
    ''' Model loading and saving are left to the host; these handlers only raise the events.
    ''' </summary>
    Private Sub btnapri(sender As Object, e As EventArgs) Handles btnAprimodello.Click
        RaiseEvent caricaModello()
    End Sub

    Private Sub btnsalva(sender As Object, e As EventArgs) Handles btnSalvaModello.Click
On Error Resume Next
        RaiseEvent salvaModello()
    End Sub

    ''' <summary>
    ''' Builds the pipe-separated text read back by applicaStringaModello. After the twelve fields
    ''' listed below come piece 12 (the 168 grid cells, each followed by '#'), piece 13 (the mode
    ''' flag), pieces 14–23 (the selectors and immission values, in the order written) and a final
    ''' '|' that leaves an empty 25th piece on Split. Str writes a leading space for non-negative
    ''' numbers and '.' as decimal separator whatever the culture, which Val reads back.
    ''' </summary>
    Public Function generaStringaModello(nome As String) As String

        '#0 --> Nome del modello
        '#1 --> Destinazione d'uso
        '#2 --> SET POINT riscaldamento
        '#3 --> SET BACK riscaldamento
        '#4 --> umidità massima
        '#5 --> umidità minima
        '#6 --> richieste di vapore massime
        '#7 --> richieste di vapore minime
        '#8 --> SET POINT raffrescamento
        '#9 --> SET BACK raffrescamento
        '#10 --> ventilazione massima
        '#11 --> ventilazione minima

        Dim s As New StringBuilder
        '#0
        s.Append(nome)
        s.Append("|")
        '#1
        s.Append(Str(cmbDestinazione.SelectedIndex))
        s.Append("|")
        '#2
        s.Append(Str(Me.txtTetaHSetPoint.Value))
        s.Append("|")
        '#3
        s.Append(Str(Me.txtTetaHSetBack.Value))
        s.Append("|")
        '#4
        s.Append(Str(Me.txtHumidity_Max.Value))
        s.Append("|")
        '#5
        s.Append(Str(Me.txtHumidity_Min.Value))
        s.Append("|")
        '#6
        s.Append(Str(Me.txtInternalGain_Max.Value))
        s.Append("|")
        '#7
        s.Append(Str(Me.txtInternalGain_Min.Value))
        s.Append("|")
        '#8
        s.Append(Str(Me.txtTetaCSetPoint.Value))
        s.Append("|")
        '#9
        s.Append(Str(Me.txtTetaCSetBack.Value))
        s.Append("|")
        '#10
        s.Append(Str(Me.txtVentilation_Max.Value))
        s.Append("|")
        '#11
        s.Append(Str(Me.txtVentilation_Min.Value))
        s.Append("|")
        '#12
        For i = 1 To 7

            ' Rows 1–7 outer, hours 1–24 inner; applicaStringaModello walks cells in the same
            ' order, so a cell's position in the '#' list is (row-1)*24 + (hour-1), e.g. row 2
            ' hour 3 is entry 26.
            For j = 1 To 24
                ' Factor mode stores the number without Str's leading space; on/off mode stores
                ' "True" for any non-white cell and "False" for white.
                If pModalitàApportiSensibili Then
                    s.Append(Str(CDbl(Me.gridOccupancy(i, j).CellValue)).Trim)
                Else
                    s.Append((Not Me.gridOccupancy(i, j).BackColor = Color.White).ToString)
                End If
                s.Append("#")
            Next
        Next
        s.Append("|")

        ' Piece 13 records the mode the text was written in; applicaStringaModello does not read
        ' it and interprets the cells using the control's current mode.
        s.Append(pModalitàApportiSensibili.ToString)
        s.Append("|")
        s.Append(Str(Me.cmbMaxH.SelectedIndex))
        s.Append("|")
        s.Append(Str(Me.cmbMaxC.SelectedIndex))
        s.Append("|")
        s.Append(Str(Me.cmbImmMax.SelectedIndex))
        s.Append("|")
        s.Append(Str(Me.txtImmMax.Value))
        s.Append("|")
        s.Append(Str(Me.cmbMinH.SelectedIndex))
        s.Append("|")
        s.Append(Str(Me.cmbMinC.SelectedIndex))
        s.Append("|")
        s.Append(Str(Me.cmbImmMin.SelectedIndex))
        s.Append("|")
        s.Append(Str(Me.txtImmMin.Value))
        s.Append("|")
        s.Append(Str(Me.cmbmq.SelectedIndex))
        s.Append("|")
        s.Append(Str(Me.cmbmc.SelectedIndex))
        s.Append("|")

        Return s.ToString
    End Function


    ''' <summary>
    ''' Restores a text made by generaStringaModello, reading by piece index after splitting on '|'.
    ''' Piece 0, the name, and piece 13, the mode flag, are not applied. Length checks let shorter
    ''' texts set only the fields they contain; with On Error Resume Next, any failing assignment,
    ''' such as a missing piece or an out-of-range selector index, is skipped and the rest
    ''' continues.
    ''' </summary>
    Public Sub applicaStringaModello(ByVal stringa As String)
On Error Resume Next

        Dim tmp() As String
        tmp = stringa.Split("|")

        Me.cmbDestinazione.SelectedIndex = Val(tmp(1))
        Me.txtTetaHSetPoint.Value = Val(tmp(2))
        Me.txtTetaHSetBack.Value = Val(tmp(3))
        Me.txtHumidity_Max.Value = Val(tmp(4))
        Me.txtHumidity_Min.Value = Val(tmp(5))
        Me.txtInternalGain_Max.Value = Val(tmp(6))
        Me.txtInternalGain_Min.Value = Val(tmp(7))
        Me.txtTetaCSetPoint.Value = Val(tmp(8))
        Me.txtTetaCSetBack.Value = Val(tmp(9))

        ' A text of ten or fewer pieces keeps the current ventilation values.
        If tmp.Length > 10 Then

            Me.txtVentilation_Max.Value = Val(tmp(10))
            Me.txtVentilation_Min.Value = Val(tmp(11))

        End If

        Dim ind As Integer
        If tmp.Length > 12 Then
            Dim tmp1() As String
            ' For a text made by generaStringaModello, splitting on '#' gives 169 pieces, the last
            ' one empty; only the first 168 are read, with ind advancing once per cell.
            tmp1 = tmp(12).Split("#")
            For j = 1 To 7
                For i = 1 To 24
                    If pModalitàApportiSensibili Then
                        Me.gridOccupancy(j, i).CellValue = Val(tmp1(ind))
                    Else
                        ' In on/off mode the piece is converted to Boolean, so "True" paints the
                        ' cell occupied and "False" paints it white.
                        Me.gridOccupancy(j, i).BackColor = IIf(tmp1(ind), ColoreOccupato, Color.White)
                    End If
                    ind += 1
                Next
            Next
        End If

        ' Pieces 14 to 23 carry the selectors; setting them raises their SelectedIndexChanged
        ' handlers, which update the visible boxes and unit labels.
        If tmp.Length > 14 Then
            Me.cmbMaxH.SelectedIndex = Val(tmp(14))
            Me.cmbMaxC.SelectedIndex = Val(tmp(15))
            Me.cmbImmMax.SelectedIndex = Val(tmp(16))
            Me.txtImmMax.Value = Val(tmp(17))
            Me.cmbMinH.SelectedIndex = Val(tmp(18))
            Me.cmbMinC.SelectedIndex = Val(tmp(19))
            Me.cmbImmMin.SelectedIndex = Val(tmp(20))
            Me.txtImmMin.Value = Val(tmp(21))
            Me.cmbmq.SelectedIndex = Val(tmp(22))
            Me.cmbmc.SelectedIndex = Val(tmp(23))
        End If

        ' Recomputes the largest factor so bar drawing matches the restored cells.
        calcolaMax()

    End Sub


    ''' <summary>
    ''' Fills the gain limits from the destination; the results are treated as watts, which is why
    ''' cmbmq is set to 0 at the end. A non-positive area is replaced by 100. The case is chosen
    ''' from the Destinazione property, which Registra copies from the combo. Example for offices
    ''' with area 100: pServizio = 0.5*100 = 50, so the maximum is 24 + 84*50 = 4224 and the minimum
    ''' 0; a residence of 100 gets 100 to 400.
    ''' </summary>
    Public Sub Calcola_Apporti()
On Error Resume Next
        Dim pArea As Double = IIf(Area > 0, Area, 100)
        Dim pServizio As Double

        'Ig_min valutato per una residenza
        Select Case Destinazione
            Case clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale
                Me.txtInternalGain_Min.Value = 1.0 * pArea
                Me.txtInternalGain_Max.Value = 4.0 * pArea

            Case clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Uffici, clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.PrimariaCorta
                pServizio = 0.5 * pArea
                Me.txtInternalGain_Min.Value = 0.0
                Me.txtInternalGain_Max.Value = 24 + 84 * pServizio

            Case clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.PrimariaLunga
                pServizio = 0.06 * pArea
                Me.txtInternalGain_Max.Value = 30 + 84 * pServizio
                Me.txtInternalGain_Min.Value = 10

            Case clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Hotel
                pServizio = 0.2 * pArea
                Me.txtInternalGain_Max.Value = 14 + 84 * pServizio
                Me.txtInternalGain_Min.Value = 4

            Case clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.CentroCommerciale
                pServizio = 0.25 * pArea
                Me.txtInternalGain_Max.Value = 30 + 84 * pServizio
                Me.txtInternalGain_Min.Value = 4
            Case Else
                Me.txtInternalGain_Min.Value = 1.0 * pArea
                Me.txtInternalGain_Max.Value = 4.0 * pArea
        End Select

        ' With index 0 the values count as watts, so Registra will not multiply them by the area.
        Me.cmbmq.SelectedIndex = 0

    End Sub

    Private pMaxOcc As Single

    ''' <summary>
    ''' Scans every day and hour and keeps the largest numeric cell value in pMaxOcc, which
    ''' CellDrawn divides by. Non-numeric cells are ignored, and a grid with no numeric cells leaves
    ''' 0, which turns the bars off.
    ''' </summary>
    Private Sub calcolaMax()
On Error Resume Next
        pMaxOcc = 0
        For i = 1 To 24
            For j = 1 To 7
                If IsNumeric(Me.gridOccupancy(j, i).Text) Then
                    pMaxOcc = Math.Max(pMaxOcc, CDbl(Me.gridOccupancy(j, i).CellValue))
                End If
            Next
        Next
    End Sub

#Region "GRIGLIA OCCUPAZIONE"

    ''' <summary>
    ''' Builds the grid layout: column 0 holds the day names in rows 1–7 and row 0 holds the hours
    ''' 1–24. The hour columns' cell type depends on the mode flag, so the flag must be set before
    ''' this runs.
    ''' </summary>
    Private Sub inizializzaGrigliaOccupazione()

        Me.PanelOccupato.BackColor = Me.ColoreOccupato


        Griglia.initGriglia(gridOccupancy, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))

        gridOccupancy.AlphaBlendSelectionColor = Color.Gray
        gridOccupancy.Font = Programma.fontNuovoPiccolo7

        gridOccupancy.BeginUpdate()
        gridOccupancy.DefaultRowHeight = 20
        gridOccupancy.RowHeights(0) = 20

        ' Column 0 gets 40 px here; Mostra later sets the same width and spreads the rest over the
        ' 24 hour columns.
        gridOccupancy.Model.ColWidths.SetSize(0, 40)

        gridOccupancy(0, 0).Text = ""
        gridOccupancy(1, 0).Text = (My.Resources.Resources.lun).ToUpper
        gridOccupancy(2, 0).Text = (My.Resources.Resources.mar).ToUpper
        gridOccupancy(3, 0).Text = (My.Resources.Resources.mer).ToUpper
        gridOccupancy(4, 0).Text = (My.Resources.Resources.gio).ToUpper
        gridOccupancy(5, 0).Text = (My.Resources.Resources.ven).ToUpper
        gridOccupancy(6, 0).Text = (My.Resources.Resources.sab).ToUpper
        gridOccupancy(7, 0).Text = (My.Resources.Resources.dom).ToUpper

        Dim tmp_date As New Date(2010, 1, 1, 0, 0, 0)
        For i As Integer = 1 To 24

            gridOccupancy(0, i).Text = i.ToString

            ' Factor mode needs editable text cells; on/off mode uses static cells so clicks only
            ' paint.
            If pModalitàApportiSensibili Then
                gridOccupancy.ColStyles(i).CellType = "TextBox"
                gridOccupancy.ColStyles(i).CellTipText = "Fattore di occupazione (minimo 0, massimo 1)"
            Else
                gridOccupancy.ColStyles(i).CellType = "Static"
                gridOccupancy.ColStyles(i).CellTipText = "CLIC SINISTRO: zona occupata; CLIC DESTRO: zona non occupata"
            End If

            gridOccupancy.ColStyles(i).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            gridOccupancy.ColStyles(i).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
            tmp_date = tmp_date.AddHours(1)
            gridOccupancy(0, i).Font.Bold = False
            gridOccupancy(0, i).TextColor = Color.Black
            ' Row 7 is the last day, so this dotted bottom border closes the grid.
            gridOccupancy(7, i).Borders.Bottom = New GridBorder(GridBorderStyle.Dotted, Color.Silver)
        Next

        For c = 0 To 7
            gridOccupancy(c, 0).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            gridOccupancy(c, 0).Borders.Left = New GridBorder(GridBorderStyle.Dotted, Color.Silver)
        Next


        gridOccupancy.ColStyles(gridOccupancy.ColCount).Borders.Right = New GridBorder(GridBorderStyle.Dotted, Color.Silver)
        gridOccupancy.NumberedRowHeaders = False
        gridOccupancy.ListBoxSelectionMode = Windows.Forms.SelectionMode.None
        gridOccupancy.Cursor = Cursors.Hand

        gridOccupancy.EndUpdate()
    End Sub

    ''' <summary>
    ''' Order matters: the grid must be styled before Mostra fills it and selects the destination,
    ''' and calcolaMax reads the cells Mostra leaves.
    ''' </summary>
    Public Sub New_Load()

        inizializzaGrigliaOccupazione()
        Mostra()
        calcolaMax()
    End Sub

    ''' <summary>
    ''' Sets the mode before anything reads it and fills the destination combo before Mostra selects
    ''' an index in it. It applies mode-specific visibility only after the selectors get their
    ''' defaults, since sistemaControlli reads cmbImmMax and cmbImmMin.
    ''' </summary>
    Public Sub New_Load(apportiSensibili As Boolean)
        pModalitàApportiSensibili = apportiSensibili
        Globale.FillComboWithEnum(Me.cmbDestinazione, clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale)
        New_Load()
        sistemaControlli()
        calcolaMax()
    End Sub

    Public Sub abilitaDisabilitaSalvaModello(abilita As Boolean)
        btnSalvaModello.Visible = abilita
    End Sub


    Public Sub abilitaDisabilitaCaricaModello(abilita As Boolean)
        btnAprimodello.Visible = abilita
    End Sub

    ''' <summary>
    ''' Factor mode disables the name and colour controls, hides the destination and the heating,
    ''' cooling, ventilation and humidity panels, and shows only the gain panel and occupancy info;
    ''' on/off mode does the reverse.
    ''' </summary>
    Private Sub sistemaControlli()
        If pModalitàApportiSensibili Then

            Me.txtNome.Enabled = False
            Me.Button1.Enabled = False
            Me.Label14.Visible = False
            Me.cmbDestinazione.Visible = False
            Me.Label25.Visible = False


            Me.TableLayoutPanelH.Visible = False
            Me.TableLayoutPanelC.Visible = False
            Me.TableLayoutPanelV.Visible = False
            Me.TableLayoutPanelG.Visible = True
            Me.TableLayoutPanelHum.Visible = False
            Me.FlowLayoutPanel1.Visible = False
            Me.PanelInfoOcc.Visible = True

        Else

            Me.txtNome.Enabled = True
            Me.Button1.Enabled = True
            Me.Label14.Visible = True
            Me.cmbDestinazione.Visible = True
            Me.Label25.Visible = True

            Me.FlowLayoutPanel1.Visible = True
            Me.TableLayoutPanelH.Visible = True
            Me.TableLayoutPanelC.Visible = True
            Me.TableLayoutPanelV.Visible = True
            Me.TableLayoutPanelHum.Visible = True

            Me.TableLayoutPanelG.Visible = False
            Me.cmbImmMax.Visible = True
            ' Immission boxes are shown here only when their selector is on index 1; hiding is
            ' left to the selector handlers.
            If Me.cmbImmMax.SelectedIndex = 1 Then
                Me.txtImmMax.Visible = True
                Me.Label27.Visible = True
            End If
            Me.cmbImmMin.Visible = True
            If Me.cmbImmMin.SelectedIndex = 1 Then
                Me.txtImmMin.Visible = True
                Me.Label28.Visible = True
            End If

            Me.PanelInfoOcc.Visible = False

        End If
    End Sub

#End Region
#Region "APPORTI INTERNI"

    ''' <summary>
    ''' Copies the public properties into the controls and resets the selectors to defaults:
    ''' per-area and per-volume units, heating on, cooling set-point on, cooling set-back off,
    ''' immission limits off. Setting cmbDestinazione raises SelectedIndexChanged when the index
    ''' changes, which refills the grid from the preset.
    ''' </summary>
    Private Sub Mostra()

On Error Resume Next

        Me.cmbDestinazione.SelectedIndex = Me.Destinazione
        Me.txtNome.Text = Me.Nome

        Me.txtTetaHSetPoint.Value = Me.TH_setPoint 'Riscaldamento (niente apporti valutati mediante scheduling dinamico)
        Me.txtTetaHSetBack.Value = Me.TH_setBack
        Me.txtHumidity_Max.Value = Me.Hum_max
        Me.txtHumidity_Min.Value = Me.Hum_min
        Me.txtInternalGain_Max.Value = Me.IG_max
        Me.txtInternalGain_Min.Value = Me.IG_min
        Me.txtTetaCSetPoint.Value = Me.TC_setPoint
        Me.txtTetaCSetBack.Value = Me.TC_setBack
        Me.txtVentilation_Max.Value = Me.V_max
        Me.txtVentilation_Min.Value = Me.V_min

        ' A Date left at its default is below the picker's minimum, so the picker keeps its own
        ' value instead of raising an out-of-range error.
        If Me.Dal > DateTimeDal.MinDate Then Me.DateTimeDal.Value = Me.Dal
        If Me.Al > DateTimeAl.MinDate Then Me.DateTimeAl.Value = Me.Al
        Me.DateTimeDal.Visible = Me.MostraDate
        Me.DateTimeAl.Visible = Me.MostraDate
        Me.Label10.Visible = Me.MostraDate
        Me.Label11.Visible = Me.MostraDate

        Me.Button1.BackColor = Me.Colore


        'Watt o W/m2

        Me.cmbmq.SelectedIndex = 1
        'Vol/h o m3/h
        Me.cmbmc.SelectedIndex = 1

        Me.cmbMaxH.SelectedIndex = 1
        Me.cmbMinH.SelectedIndex = 1

        Me.cmbMaxC.SelectedIndex = 1
        Me.cmbMinC.SelectedIndex = 0

        Me.cmbImmMax.SelectedIndex = 0
        Me.cmbImmMin.SelectedIndex = 0

        Dim lgrid As Integer
        lgrid = Me.gridOccupancy.Width
        Dim empty As Integer
        empty = 40
        Dim wid As Integer
        ' The hour columns share the width left after the 40 px header, truncated; a 520 px grid
        ' gives (520-40)/24 = 20 px each.
        wid = CInt(Fix((lgrid - empty) / 24))
        Me.gridOccupancy.DefaultGridBorderStyle = GridBorderStyle.Solid

        Me.gridOccupancy.ColWidths(0) = empty
        Me.gridOccupancy.ColWidths.SetRange(1, 24, wid)

        ' The height fits the header row, seven day rows and 5 px of slack: 20 + 7*20 + 5 = 165
        ' with the heights set in the initialiser.
        Me.gridOccupancy.Height = gridOccupancy.RowHeights(0) + 7 * Me.gridOccupancy.DefaultRowHeight + 5

        Me.gridOccupancy.Refresh()

    End Sub


    ''' <summary>
    ''' Copies the controls back into the properties, the counterpart of Mostra. A switched-off
    ''' heating selector forces its value to the set-point box's minimum, and a switched-off cooling
    ''' selector forces its value to the box's maximum, so the off state travels as an extreme value
    ''' rather than a flag. Gains and ventilation become absolute values when the per-area or
    ''' per-volume unit is chosen, then are rounded to three decimals.
    ''' </summary>
    Public Sub Registra()
On Error Resume Next


        'Pongo a posto nome e destinazione
        Me.Nome = Me.txtNome.Text
        Me.Destinazione = Me.cmbDestinazione.SelectedIndex

        'Coefficienti di ripartizione
        'verifico che sia acceso il riscaldamento
        If Me.cmbMaxH.SelectedIndex = 0 Then Me.txtTetaHSetPoint.Value = Me.txtTetaHSetPoint.Minimum
        If Me.cmbMinH.SelectedIndex = 0 Then Me.txtTetaHSetBack.Value = Me.txtTetaHSetPoint.Minimum

        If Me.cmbMaxC.SelectedIndex = 0 Then Me.txtTetaCSetPoint.Value = Me.txtTetaCSetPoint.Maximum
        If Me.cmbMinC.SelectedIndex = 0 Then Me.txtTetaCSetBack.Value = Me.txtTetaCSetPoint.Maximum

        Me.TH_setPoint = Me.txtTetaHSetPoint.Value 'Riscaldamento (niente apporti valutati mediante scheduling dinamico)
        Me.TH_setBack = Me.txtTetaHSetBack.Value
        Me.Hum_max = Me.txtHumidity_Max.Value
        Me.Hum_min = Me.txtHumidity_Min.Value
        Me.IG_max = CDbl(Me.txtInternalGain_Max.Value)
        Me.IG_min = CDbl(Me.txtInternalGain_Min.Value)
        ' Example: 5 W/m² with txtmq at 80 gives IG_max = 400.
        If Me.cmbmq.SelectedIndex = 1 Then
            Me.IG_max *= Me.txtmq.Value
            Me.IG_min *= Me.txtmq.Value
        End If
        Me.IG_max = Math.Round(Me.IG_max, 3)
        Me.IG_min = Math.Round(Me.IG_min, 3)
        Me.TC_setPoint = Me.txtTetaCSetPoint.Value
        Me.TC_setBack = Me.txtTetaCSetBack.Value
        Me.V_max = CDbl(Me.txtVentilation_Max.Value)
        Me.V_min = CDbl(Me.txtVentilation_Min.Value)

        If Me.cmbmc.SelectedIndex = 1 Then
            Me.V_max *= Me.txtmc.Value
            Me.V_min *= Me.txtmc.Value
        End If

        Me.V_max = Math.Round(Me.V_max, 3)
        Me.V_min = Math.Round(Me.V_min, 3)

        ' 999 stands for no immission limit unless the matching selector is on index 1.
        Me.TImm_Max = 999
        Me.TImm_Min = 999

        If Me.cmbImmMax.SelectedIndex = 1 Then Me.TImm_Max = Me.txtImmMax.Value
        If Me.cmbImmMin.SelectedIndex = 1 Then Me.TImm_Min = Me.txtImmMin.Value

        Me.Dal = Me.DateTimeDal.Value
        Me.Al = Me.DateTimeAl.Value
        Me.Colore = Me.Button1.BackColor


    End Sub
    ''' <summary>
    ''' Turns cooling off through the selectors only; the set-points are forced to their limit at
    ''' the next Registra.
    ''' </summary>
    Public Sub SpegniC()
        Me.cmbMaxC.SelectedIndex = 0
        Me.cmbMinC.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Same for heating, whose set-points go to the minimum at the next Registra.
    ''' </summary>
    Public Sub SpegniH()
        Me.cmbMaxH.SelectedIndex = 0
        Me.cmbMinH.SelectedIndex = 0
    End Sub

#End Region

#Region "SCHEDULE"
    ''' <summary>
    ''' Draws a one-pixel silver frame around the two legend swatches.
    ''' </summary>
    Private Sub PanelOccupato_Paint(sender As Object, e As PaintEventArgs) Handles PanelOccupato.Paint, PanelNonOccupato.Paint
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, sender.width - 1, sender.height - 1)
    End Sub

    ''' <summary>
    ''' Cell where the mouse went down, set by MouseDown and used as one corner of the painted
    ''' rectangle.
    ''' </summary>
    Private pRow, pCol As Integer
    ''' <summary>
    ''' Cell where the mouse was released, the other corner.
    ''' </summary>
    Private pRowMUp, pColMUp As Integer
    ''' <summary>
    ''' Last row and column that MouseMove mapped to a cell, used when the release point maps to -1.
    ''' </summary>
    Private pRowMUp_temp, pColMUp_temp As Integer

    ''' <summary>
    ''' Paints the rectangle between the press and release cells: occupied for the left button,
    ''' white for any other. Example: pressing on day 2 hour 5 and releasing on day 4 hour 3 paints
    ''' days 2–4, hours 3–5. The header row and column are skipped. It does nothing in factor mode,
    ''' where cells are edited as numbers.
    ''' </summary>
    Private Sub gridOccupancy_MouseUp(sender As Object, e As MouseEventArgs) Handles gridOccupancy.MouseUp
On Error Resume Next
        If pModalitàApportiSensibili Then Exit Sub
        Dim pnt As New Point(e.X, e.Y)
        gridOccupancy.PointToRowCol(pnt, pRowMUp, pColMUp)
        If pRowMUp = -1 Then pRowMUp = pRowMUp_temp
        If pColMUp = -1 Then pColMUp = pColMUp_temp
        If pRowMUp = -1 OrElse pColMUp = -1 Then Exit Sub
        ' Pressing and releasing on the corner header cell paints the whole week.
        If pRowMUp = 0 AndAlso pRow = 0 AndAlso pColMUp = 0 AndAlso pCol = 0 Then
            pRow = 1
            pCol = 1
            pRowMUp = 7
            pColMUp = 24
        End If
        Dim col As Color = Color.White
        If e.Button = Windows.Forms.MouseButtons.Left Then col = ColoreOccupato
        Dim rowMin, rowMax, ColMin, ColMax As Integer
        Dim tmpRow, tmpCol As Integer
        rowMin = Math.Min(pRow, pRowMUp)
        rowMax = Math.Max(pRow, pRowMUp)


        For tmpRow = rowMin To rowMax
            If tmpRow = 0 Then Continue For
            ColMin = Math.Min(pCol, pColMUp)
            ColMax = Math.Max(pCol, pColMUp)

            For tmpCol = ColMin To ColMax
                If tmpCol = 0 Then Continue For
                Me.gridOccupancy(tmpRow, tmpCol).BackColor = col
            Next
        Next
    End Sub

    Private Sub gridOccupancy_MouseDown(sender As Object, e As MouseEventArgs) Handles gridOccupancy.MouseDown
On Error Resume Next
        Dim pnt As New Point(e.X, e.Y)
        gridOccupancy.PointToRowCol(pnt, pRow, pCol)
    End Sub

    Private Sub txtNome_LostFocus(sender As Object, e As EventArgs) Handles txtNome.LostFocus
        RaiseEvent modificatoNome(Me.txtNome.Text)
    End Sub

    Private Sub cmbImmMax_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbImmMax.SelectedIndexChanged
        Select Case cmbImmMax.SelectedIndex
            Case 0
                Me.txtImmMax.Visible = False
                Me.Label27.Visible = False
            Case 1
                Me.txtImmMax.Visible = True
                Me.Label27.Visible = True
        End Select
    End Sub
    Private Sub cmbImmMin_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbImmMin.SelectedIndexChanged
        Select Case cmbImmMin.SelectedIndex
            Case 0
                Me.txtImmMin.Visible = False
                Me.Label28.Visible = False
            Case 1
                Me.txtImmMin.Visible = True
                Me.Label28.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Keeps the last valid row and column separately, so a drag that ends outside the grid still
    ''' has an end corner.
    ''' </summary>
    Private Sub gridOccupancy_MouseMove(sender As Object, e As MouseEventArgs) Handles gridOccupancy.MouseMove
        Dim pnt As New Point(e.X, e.Y)
        Dim temRow, temCol As Integer
        gridOccupancy.PointToRowCol(pnt, temRow, temCol)
        If temRow <> -1 Then pRowMUp_temp = temRow
        If temCol <> -1 Then pColMUp_temp = temCol
    End Sub

    ''' <summary>
    ''' In factor mode, a '.' or ',' that is not the program's decimal separator is swallowed, and
    ''' the separator is appended to the end of the cell text instead.
    ''' </summary>
    Private Sub gridOccupancy_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles gridOccupancy.CurrentCellKeyPress
        If pModalitàApportiSensibili = False Then Exit Sub
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(Programma.Sep_Dec)) Then
                e.Handled = True
                Dim gc As GridTextBoxCellRenderer = Me.gridOccupancy.CurrentCell.Renderer
                gc.ControlText &= Programma.Sep_Dec
                gc.TextBox.SelectionStart = gc.TextBox.TextLength
                gc.TextBox.SelectionLength = 1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps factors within 0 to 1: negative entries become 0, entries above 1 become 1, and
    ''' non-numeric text becomes 0; in-range values stay as typed. The maximum is then recomputed so
    ''' bar widths follow.
    ''' </summary>
    Private Sub gridOccupancy_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles gridOccupancy.CurrentCellEditingComplete
        Dim valDouble As Double
        On Error Resume Next
        If pModalitàApportiSensibili Then
            Dim r, c As Integer
            r = Me.gridOccupancy.CurrentCell.RowIndex
            c = Me.gridOccupancy.CurrentCell.ColIndex
            If IsNumeric(Me.gridOccupancy.CurrentCell.Renderer.ControlText) Then
                valDouble = CDbl(Me.gridOccupancy.CurrentCell.Renderer.ControlText)
                If valDouble < 0 Then
                    Me.gridOccupancy(r, c).CellValue = 0
                ElseIf valDouble > 1 Then
                    Me.gridOccupancy(r, c).CellValue = 1
                End If
            Else
                Me.gridOccupancy(r, c).CellValue = 0
            End If
            calcolaMax()
        End If

    End Sub


    ''' <summary>
    ''' SelectionChangeCommitted fires only for user changes, so picking a destination recalculates
    ''' the gains, while selections made by Mostra or applicaStringaModello leave them alone.
    ''' </summary>
    Private Sub cmbDestinazione_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbDestinazione.SelectionChangeCommitted
        Calcola_Apporti()
    End Sub


    ''' <summary>
    ''' Replaces '.' (46) or ',' (44) with the program's decimal separator, so either key types a
    ''' decimal point in the temperature boxes.
    ''' </summary>
    Private Sub txtTetaHSetPoint_ValueChanged(sender As Object, e As KeyPressEventArgs) Handles txtTetaCSetPoint.KeyPress, txtTetaHSetPoint.KeyPress, txtTetaHSetBack.KeyPress, txtTetaCSetBack.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = Programma.Sep_Dec
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same separator substitution for the gain, humidity and immission boxes.
    ''' </summary>
    Private Sub txtInternalGain_Max_kEYpRESS(sender As Object, e As KeyPressEventArgs) Handles txtInternalGain_Min.KeyPress _
    , txtInternalGain_Max.KeyPress, txtHumidity_Min.KeyPress, txtHumidity_Max.KeyPress, txtImmMin.KeyPress, txtImmMax.KeyPress

        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = Programma.Sep_Dec
            End If
        End If
    End Sub


    ''' <summary>
    ''' Same substitution for the ventilation, area and volume boxes.
    ''' </summary>
    Private Sub txtVentilation_Max_kEYpRESS(sender As Object, e As KeyPressEventArgs) Handles txtVentilation_Max.KeyPress, txtVentilation_Min.KeyPress, txtmc.KeyPress, txtmq.KeyPress

        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = Programma.Sep_Dec
            End If
        End If

    End Sub

    ''' <summary>
    ''' Refills all 168 cells from the destination preset. Factor mode writes the IsOccupatoNew
    ''' value as a right-aligned 0.00 text cell on white; on/off mode paints a cell occupied where
    ''' IsOccupato is true. The maximum is then recomputed, the grid repainted and cambiatoPreset
    ''' raised, also when the change came from code.
    ''' </summary>
    Private Sub cmbDestinazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDestinazione.SelectedIndexChanged
On Error Resume Next

        Dim occupato As Color
        For i As Integer = 1 To 7
            For j As Integer = 1 To 24

                If pModalitàApportiSensibili Then
                    gridOccupancy(i, j).CellType = "TextBox"
                    gridOccupancy(i, j).Format = "0.00"
                    gridOccupancy(i, j).HorizontalAlignment = GridHorizontalAlignment.Right
                    gridOccupancy(i, j).CellValue = clSchedulingCalcolo.IsOccupatoNew(i, j, cmbDestinazione.SelectedIndex)
                    gridOccupancy(i, j).BackColor = Color.White
                Else
                    If clSchedulingCalcolo.IsOccupato(i, j, cmbDestinazione.SelectedIndex) Then
                        occupato = ColoreOccupato
                    Else
                        occupato = Color.White
                    End If
                    gridOccupancy(i, j).BackColor = occupato
                End If

            Next
        Next

        calcolaMax()
        gridOccupancy.Invalidate()
        gridOccupancy.Refresh()
        RaiseEvent cambiatoPreset()

    End Sub
    ''' <summary>
    ''' In factor mode draws a bar in each numeric cell, its width scaled against the grid's largest
    ''' value. Example: with pMaxOcc 0.8, a 0.4 cell 30 px wide gets a 15 px bar, inset 2 px from
    ''' the top-left and 4 px shorter than the cell.
    ''' </summary>
    Private Sub gridOccupancy_CellDrawn(sender As Object, e As GridDrawCellEventArgs) Handles gridOccupancy.CellDrawn
On Error Resume Next
        If Not pModalitàApportiSensibili Then Exit Sub
        ' Leaving on zero or NaN keeps the width calculation below from dividing by an empty
        ' maximum.
        If pMaxOcc = 0 OrElse Single.IsNaN(pMaxOcc) Then Exit Sub
        If e.ColIndex = 0 OrElse e.RowIndex = 0 Then Exit Sub

        If pMaxOcc <> 0 Then
            If IsNumeric(Me.gridOccupancy(e.RowIndex, e.ColIndex).Text) Then
                Dim h As Single = e.Bounds.Height - 4
                Dim w As Single = e.Bounds.Width - 4
                Dim v As Single = CSng(Me.gridOccupancy(e.RowIndex, e.ColIndex).CellValue)
                w = e.Bounds.Width * v / pMaxOcc
                Dim star As Rectangle = New Rectangle(e.Bounds.X + 2, e.Bounds.Y + 2, CInt(w), CInt(h))
                e.Graphics.FillRectangle(pBrush, star)
            End If
        End If

    End Sub

#End Region

    Private Sub ctrScheduleNuovo_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged

    End Sub

    ''' <summary>
    ''' Puts the gain panel where the heating panel sits, so sistemaControlli can swap one for the
    ''' other in the same spot.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()


        ' Aggiungere le eventuali istruzioni di inizializzazione dopo InitializeComponent().
        Me.TableLayoutPanelG.Location = Me.TableLayoutPanelH.Location


    End Sub

    'Pennelli in formato ipad-like
    Private pBrush As New SolidBrush(Color.FromArgb(100, 129, 199, 132))
End Class
