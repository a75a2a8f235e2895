' Edits the internal heat gains from people and appliances and computes the resulting value Qint,
' which is shown in txtQInt. The mode depends on internalGain. When it is set, the control loads
' from and saves back to that object using one day and one hour. When it is Nothing
' (DiagnosiMensile), it uses the hourly presence grid and a day count, and divides the total by
' 168. Until New_Load runs, pEsci blocks Calcola, so the change events fired while initForm fills
' the controls compute nothing. After that, Mostra pushes stored values into the controls, every
' change handler recomputes through Calcola, and Registra validates Qint and copies the controls
' back.
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Drawing
Imports Syncfusion.GridHelperClasses
Public Class ctrApportiInterni
    ''' <summary>
    ''' Raised by the cmbScelta handler after HeightNew is recomputed, so the container can resize
    ''' this control to fit the panels now visible.
    ''' </summary>
    Public Event ResizeNew(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Building classification; it is read only by Calcola, to pick the simultaneity factor when
    ''' chkCont is checked.
    ''' </summary>
    Public Property Classificazione As clProgetto.E_CLASSIFICAZIONE

    ''' <summary>
    ''' Internal gain value: Registra reads it back from txtQInt, and Mostra writes it into txtQInt
    ''' when the stored data is in user-value mode.
    ''' </summary>
    Public Property Qint As Double
    ''' <summary>
    ''' When set, the control edits this object; when Nothing, the control works in
    ''' monthly-diagnosis mode (see DiagnosiMensile).
    ''' </summary>
    Public Property internalGain As DIAGNOSI.clInternalGain
    ''' <summary>
    ''' Height the control needs for the panels currently visible; it is computed in
    ''' cmbScelta_SelectedIndexChanged and announced through ResizeNew.
    ''' </summary>
    Public Property HeightNew As Single
    ''' <summary>
    ''' Mirrors chkRepeat directly and holds no state of its own.
    ''' </summary>
    Public Property Replica As Boolean
        Get
            Return (chkRepeat.Checked)
        End Get
        Set(ByVal value As Boolean)
            chkRepeat.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Shows or hides chkRepeat; Mostra also sets this visibility itself, showing it when there is
    ''' an internalGain and hiding it when there is none.
    ''' </summary>
    Public Property PermettiReplica As Boolean
        Get
            Return (chkRepeat.Visible)
        End Get
        Set(ByVal value As Boolean)
            chkRepeat.Visible = value
        End Set
    End Property
    Public Property semplice As Boolean

    ''' <summary>
    ''' True exactly when no internalGain was assigned. This makes Calcola use the hourly grid and
    ''' the day count, makes the presence panel visible, and makes Registra skip the writes to the
    ''' object.
    ''' </summary>
    Public ReadOnly Property DiagnosiMensile As Boolean
        Get
            Return internalGain Is Nothing
        End Get

    End Property
    ''' <summary>
    ''' Starts True so that Calcola exits at once; New_Load clears it, so events raised while the
    ''' controls are being filled at construction do not compute.
    ''' </summary>
    Dim pEsci As Boolean = True

    Sub New()
        InitializeComponent()

        initForm()
    End Sub

    ''' <summary>
    ''' Must be called after the properties, above all internalGain, Qint and Classificazione, are
    ''' set: it enables calculation and then loads the values into the controls.
    ''' </summary>
    Public Sub New_Load()
        pEsci = False
        Mostra()
    End Sub

  

    Private Sub initForm()
        ' Any failing step is skipped and the next one runs, so one control that fails to set up
        ' does not stop the rest of the form from initialising.
        On Error Resume Next
        RensaTra.HelperUserControl.HelperTextBox.InitNumericTextbox(txtQInt, 1000000, 0, 0)

        ' Index 0 means Qint is calculated from occupancy, and index 1 means the user types Qint;
        ' Registra, Mostra and the cmbScelta handler rely on these positions.
        cmbScelta.BeginUpdate()
        cmbScelta.Items.Clear()
        cmbScelta.Items.Add(My.Resources.Calcola_valore_in_base_all_occ)
        cmbScelta.Items.Add(My.Resources.Valore_utente)
        cmbScelta.SelectedIndex = 0
        cmbScelta.EndUpdate()


        ' Selecting index 0 (simplified method) fires the change handler, which fills cmbAttivita;
        ' Calcola is still blocked by pEsci at this point.
        cmbTipoCalcoloPersone.SelectedIndex = 0
        txtNumeroPersone.Value = 1

        ' Presence grid: row 0 holds the hour labels, and row 1 holds one checkbox per hour, 00 to
        ' 23, in columns 1 to 24.
        Griglia.ColCount = 24
        Griglia.RowCount = 1

        TERMOLOG.Strumenti.Griglia.initGriglia(Griglia, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
        TERMOLOG.Strumenti.Griglia.GrigliaDefaultAlignCenter(Griglia)
        Griglia.Properties.ColHeaders = True
        Griglia.Properties.RowHeaders = True


        Griglia.Item(0, 0).Text = "h"
        Griglia.Item(1, 0).Text = "p"

        ' Row 1 checkboxes store Boolean values, so Calcola can test CellValue directly when
        ' counting open hours.
        Griglia.RowStyles(1).CellType = GridCellTypeName.CheckBox
        Griglia.RowStyles(1).CellValueType = GetType(System.Boolean)
        Griglia.RowStyles(1).CheckBoxOptions = New GridCheckBoxCellInfo("true", "false", "false", True)

        ' Each column gets an equal share of the width divided by 25, converted to an integer
        ' width.
        Griglia.ColWidths(0) = Griglia.Width / 25
        For I As Integer = 0 To 23
            Griglia.ColWidths(I + 1) = Griglia.ColWidths(0)
            Griglia.Item(0, I + 1).Text = I.ToString("00")
            ' Every hour starts as present, so monthly mode counts 24 open hours until the user
            ' clears some.
            Griglia.Item(1, I + 1).CellValue = True

            Griglia.ColStyles(I + 1).VerticalAlignment = GridVerticalAlignment.Middle

        Next

        ' Column 0 takes whatever width is left, so the 25 columns fill the grid exactly; for
        ' example, width 510 gives 20 per hour column and 510 − 480 = 30 for column 0.
        Griglia.ColWidths(0) = Griglia.Width - Griglia.ColWidths(0) * 24

        Griglia.ListBoxSelectionMode = SelectionMode.None
        Griglia.AllowSelection = GridSelectionFlags.Cell
        Griglia.EnterKeyBehavior = GridDirectionType.Right

        Griglia.RowStyles(0).CellTipText = My.Resources.Ora_del_giorno
        Griglia.RowStyles(1).CellTipText = My.Resources.Presenza_nell_edificio

        Griglia.Width = Griglia.Width + 5
        ' The height fits the header row plus the single data row with a small margin, which is
        ' why the vertical scrollbar can be turned off.
        Griglia.Height = Griglia.RowCount * Griglia.DefaultRowHeight + Griglia.RowHeights(0) + 5
        Griglia.VScroll = False

        '-------------------------

        RegisterCellModel.GridCellType(GridApparecchi, CustomCellTypes.Numeric)
        ' Appliance grid columns: 1 is the category, 2 the description, 3 the specific power in W,
        ' 4 the unit and 5 the quantity. Rows 1 to 6 are the entries that Calcola and Registra
        ' read.
        GridApparecchi.ColCount = 5
        GridApparecchi.RowCount = 6


        TERMOLOG.Strumenti.Griglia.initGriglia(GridApparecchi, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))

        TERMOLOG.Strumenti.Griglia.GrigliaDefaultAlignRight(GridApparecchi)
        GridApparecchi.Properties.ColHeaders = True
        GridApparecchi.Properties.RowHeaders = False

        GridApparecchi.EnterKeyBehavior = GridDirectionType.Right

        GridApparecchi.Item(0, 1).Text = My.Resources.Categoria
        GridApparecchi.Item(0, 2).Text = My.Resources.descrizione
        GridApparecchi.Item(0, 3).Text = "W"
        GridApparecchi.Item(0, 4).Text = "UM"
        GridApparecchi.Item(0, 5).Text = My.Resources.quantita

        ' Columns 1 and 2 share the width left over after the three 60-pixel columns 3 to 5.
        GridApparecchi.ColWidths(1) = (GridApparecchi.Width - 180) / 2
        GridApparecchi.ColWidths(2) = GridApparecchi.ColWidths(1) - 1
        GridApparecchi.ColWidths(3) = 60
        GridApparecchi.ColWidths(4) = 60
        GridApparecchi.ColWidths(5) = 60


        ' Attivita ends up with 13 entries. Indices 0 to 9 are building categories with a fixed
        ' specific power per m²; 10 to 12 are counted items with an editable power. The dropdown
        ' handler stores the index in column 3's Tag and branches on index 10 and above.
        With Attivita
            .AddRange({My.Resources.Uffici,
                      My.Resources.Attività_scolastiche,
                      My.Resources.Cura_della_salute_attività_cli,
                      My.Resources.Cura_della_salute_attività_non})

            .AddRange({My.Resources.Servizi_di_approvigionamento,
                  My.Resources.Esercizi_commerciali,
                  My.Resources.Luoghi_di_riunione,
               My.Resources.Alberghi_e_pensioni,
                  My.Resources.Penitenziari,
                  My.Resources.Attività_sportive})

            .Add(My.Resources.illuminazione)
            .Add(My.Resources.processo)
            .Add(My.Resources.Altro)
        End With

        GridApparecchi.ColStyles(1).HorizontalAlignment = GridHorizontalAlignment.Left
        GridApparecchi.ColStyles(1).Borders.Left = New GridBorder(CType(6, GridBorderStyle), Color.Silver)
        GridApparecchi.ColStyles(1).CellType = GridCellTypeName.ComboBox
        ' The choice list is exclusive, so the cell text always equals an Attivita entry, which
        ' the dropdown handler then matches to recover its index.
        GridApparecchi.ColStyles(1).ChoiceList = Attivita
        GridApparecchi.ColStyles(1).ExclusiveChoiceList = True
        GridApparecchi.ColStyles(1).DropDownStyle = GridDropDownStyle.Exclusive
        GridApparecchi.ColStyles(1).ShowButtons = GridShowButtons.Show


        GridApparecchi.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Left
        GridApparecchi.ColStyles(2).CellType = GridCellTypeName.TextBox

        ' The watt column uses the custom numeric cell registered above; the dropdown handler and
        ' Mostra later switch individual cells to Static for building categories.
        GridApparecchi.ColStyles(3).CellType = CustomCellTypes.Numeric.ToString
        GridApparecchi.ColStyles(3).Format = "#,##0.00"

        ' UM is static text set by the dropdown handler (m² or n°) and is not typed by the user.
        GridApparecchi.ColStyles(4).CellType = GridCellTypeName.Static
        GridApparecchi.ColStyles(4).HorizontalAlignment = GridHorizontalAlignment.Center

        GridApparecchi.ColStyles(5).CellType = CustomCellTypes.Numeric.ToString
        GridApparecchi.ColStyles(5).Format = "#,##0.00"

        GridApparecchi.ColStyles(1).CellTipText = My.Resources.Categoria_di_edificio
        GridApparecchi.ColStyles(3).CellTipText = My.Resources.Apporto_termico_delle_apparecc
        GridApparecchi.ColStyles(5).CellTipText = My.Resources.Superficie_di_pavimento_misura

        GridApparecchi.Width = GridApparecchi.Width + 5
        GridApparecchi.Height = GridApparecchi.RowCount * GridApparecchi.DefaultRowHeight + GridApparecchi.RowHeights(0) + 5
        GridApparecchi.VScroll = False

        GridApparecchi.Item(0, 1).Borders.Left = New GridBorder(CType(6, GridBorderStyle), Color.Silver)

    End Sub

    Private Sub RiempiCombo()
        On Error Resume Next

        ' Refills the activity list for the chosen person method: 4 entries for the simplified
        ' method, or 9 for the detailed one, whose indices 0 to 8 match the cases in
        ' function_CaloreEmessoPersone_Sensibile.
        cmbAttivita.BeginUpdate()
        cmbAttivita.Items.Clear()
        If cmbTipoCalcoloPersone.SelectedIndex = 0 Then
            'Metodo semplificato
            cmbAttivita.Items.Add(My.Resources.Attività_sedentaria_ufficio_ca)
            cmbAttivita.Items.Add(My.Resources.Attività_in_piedi_compere_labo)
            cmbAttivita.Items.Add(My.Resources.Attività_in_piedi_commesso_lav)
            cmbAttivita.Items.Add(My.Resources.Attività_moderata_lavoro_pesan)
        Else
            cmbAttivita.Items.Add(My.Resources.AttivitaCarrier_1)
            cmbAttivita.Items.Add(My.Resources.AttivitaCarrier_2)
            cmbAttivita.Items.Add(My.Resources.AttivitaCarrier_3)
            cmbAttivita.Items.Add(My.Resources.AttivitaCarrier_4)
            cmbAttivita.Items.Add(My.Resources.AttivitaCarrier_5)
            cmbAttivita.Items.Add(My.Resources.AttivitaCarrier_6)
            cmbAttivita.Items.Add(My.Resources.AttivitaCarrier_7)
            cmbAttivita.Items.Add(My.Resources.AttivitaCarrier_8)
            cmbAttivita.Items.Add(My.Resources.AttivitaCarrier_9)
        End If
        ' Resetting to index 0 raises cmbAttivita's change event and therefore a recalculation.
        cmbAttivita.SelectedIndex = 0
        cmbAttivita.EndUpdate()
    End Sub

    ''' <summary>
    ''' Copies the edited values back. It returns False only when Qint is negative, after warning
    ''' the user; otherwise it returns True, even if later assignments fail under On Error Resume
    ''' Next.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next

        '------------------------------------
        Qint = txtQInt.Value

        If Qint < 0.0 Then
            MsgBox(My.Resources.Attenzione_il_valore_dell_appo, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If

        '------------------------------------

        If DiagnosiMensile = False Then

            ' Combo indices are stored as they are, so they keep their meaning only while the
            ' combo lists keep their order.
            internalGain.MetodoPersone = cmbTipoCalcoloPersone.SelectedIndex
            ' Semplice is True when the user typed Qint themselves (cmbScelta index 1).
            internalGain.Semplice = (cmbScelta.SelectedIndex = 1)
            internalGain.numPeople = txtNumeroPersone.Value
            internalGain.Activity = cmbAttivita.SelectedIndex
            internalGain.ConsideraContemporaneita = chkCont.Checked
            internalGain.OccupazioneBreve = chkOcc.Checked
            internalGain.Temperatura = txtTemperatura.Value

            ' The device list is rebuilt from scratch on every save, so rows cleared in the grid
            ' disappear from the object.
            internalGain.Devices = New List(Of DIAGNOSI.clInternalGains_Device)
            For I As Integer = 0 To GridApparecchi.RowCount - 1

                ' Rows with an empty category cell are skipped, so gaps between filled rows are
                ' allowed.
                If GridApparecchi.Item(I + 1, 1).Text = "" Then Continue For

                Dim temp As New DIAGNOSI.clInternalGains_Device

                ' The category comes from column 3's Tag, set by the dropdown handler or by
                ' Mostra, not from the text shown in column 1.
                temp.Category = GridApparecchi.Item(I + 1, 3).Tag

                temp.Name = GridApparecchi.Item(I + 1, 2).Text

                temp.Watt = GridApparecchi.Item(I + 1, 3).CellValue
                temp.UM = GridApparecchi.Item(I + 1, 4).Text
                temp.Area = GridApparecchi.Item(I + 1, 5).CellValue

                internalGain.Devices.Add(temp)
            Next

            ' An empty list is stored as Nothing, and Mostra checks for Nothing before filling the
            ' grid.
            If internalGain.Devices.Count = 0 Then internalGain.Devices = Nothing

        End If

        Return True
    End Function


    ''' <summary>
    ''' Returns the sensible heat per person in W for the detailed method, for the activity selected
    ''' in cmbAttivita. It interpolates linearly between table points at 21, 24, 26, 27 and 28 °C,
    ''' and returns the end values below 21 and above 28.
    ''' </summary>
    Private Function function_CaloreEmessoPersone_Sensibile(ByVal Temperatura As Double) As Double
        On Error Resume Next

        Dim TempMin As Double

        Dim qMin As Double

        Dim TempMax As Double
        Dim qMax As Double

        Dim q As Double


        Select Case cmbAttivita.SelectedIndex
            ' Neighbouring ranges share their end points, and Select Case takes the first match,
            ' so 24 falls into 21 To 24. At that point it gives that segment's qMax, which equals
            ' the next segment's qMin, so the curve stays continuous.
            Case 0 'Attività sedentaria (ufficio, casa, scuola) q=75 W                      Attività sedentaria (θro 24 °C)
                Select Case Temperatura
                    Case Is < 21
                        Return 75
                    Case 21 To 24
                        TempMin = 21
                        qMin = 75
                        TempMax = 24
                        qMax = 70
                    ' Example: activity 0 at 25 °C uses this segment: (60 − 70) · (25 − 24) / (26
                    ' − 24) + 70 = 65 W.
                    Case 24 To 26
                        TempMin = 24
                        qMin = 70
                        TempMax = 26
                        qMax = 60
                    Case 26 To 27
                        TempMin = 26
                        qMin = 60
                        TempMax = 27
                        qMax = 55
                    Case 27 To 28
                        TempMin = 27
                        qMin = 55
                        TempMax = 28
                        qMax = 50
                    Case Is > 28
                        Return 50
                End Select

            Case 1 ''Attività in piedi (compere, laboratorio) q=80 W                        Attività non regolare (θro 24 °C)
                Select Case Temperatura
                    Case Is < 21
                        Return 80

                    Case 21 To 24
                        TempMin = 21
                        qMin = 80
                        TempMax = 24
                        qMax = 70
                    Case 24 To 26
                        TempMin = 24
                        qMin = 70
                        TempMax = 26
                        qMax = 65
                    Case 26 To 27
                        TempMin = 26
                        qMin = 65
                        TempMax = 27
                        qMax = 60
                    Case 27 To 28
                        TempMin = 27
                        qMin = 60
                        TempMax = 28
                        qMax = 55
                    Case Is > 28
                        Return 55
                End Select
            Case 2 ''Attività in piedi (commesso, lavorazione leggera) q=80 W              attività di lavoro facile (θro 24 °C)
                Select Case Temperatura
                    Case Is < 21
                        Return 80

                    Case 21 To 24
                        TempMin = 21
                        qMin = 80
                        TempMax = 24
                        qMax = 70
                    Case 24 To 26
                        TempMin = 24
                        qMin = 70
                        TempMax = 26
                        qMax = 75
                    Case 26 To 27
                        TempMin = 26
                        qMin = 75
                        TempMax = 27
                        qMax = 70
                    Case 27 To 28
                        TempMin = 27
                        qMin = 70
                        TempMax = 28
                        qMax = 65
                    Case Is > 28
                        Return 65
                End Select
            Case 3 ''Attività moderata (lavoro pesante) q=90 W
                Select Case Temperatura
                    Case Is < 21
                        Return 90

                    Case 21 To 24
                        TempMin = 21
                        qMin = 90
                        TempMax = 24
                        qMax = 75
                    Case 24 To 26
                        TempMin = 24
                        qMin = 75
                        TempMax = 26
                        qMax = 75
                    Case 26 To 27
                        TempMin = 26
                        qMin = 75
                        TempMax = 27
                        qMax = 70
                    Case 27 To 28
                        TempMin = 27
                        qMin = 70
                        TempMax = 28
                        qMax = 65
                    Case Is > 28
                        Return 65
                End Select
            Case 4 ''In cucina caso peggiore
                Select Case Temperatura
                    Case Is < 21
                        Return 90

                    Case 21 To 24
                        TempMin = 21
                        qMin = 90
                        TempMax = 24
                        qMax = 80
                    Case 24 To 26
                        TempMin = 24
                        qMin = 80
                        TempMax = 26
                        qMax = 90
                    Case 26 To 27
                        TempMin = 26
                        qMin = 90
                        TempMax = 27
                        qMax = 83
                    Case 27 To 28
                        TempMin = 27
                        qMin = 83
                        TempMax = 28
                        qMax = 76

                    Case Is > 28
                        Return 76
                End Select
            Case 5 ''In cucina caso medio
                Select Case Temperatura
                    Case Is < 21
                        Return 105

                    Case 21 To 24
                        TempMin = 21
                        qMin = 105
                        TempMax = 24
                        qMax = 85
                    Case 24 To 26
                        TempMin = 24
                        qMin = 85
                        TempMax = 26
                        qMax = 100
                    Case 26 To 27
                        TempMin = 26
                        qMin = 100
                        TempMax = 27
                        qMax = 92
                    Case 27 To 28
                        TempMin = 27
                        qMin = 92
                        TempMax = 28
                        qMax = 85

                    Case Is > 28
                        Return 85
                End Select

            Case 6 ''attività al bar caso peggiore
                Select Case Temperatura
                    Case Is < 21
                        Return 115

                    Case 21 To 24
                        TempMin = 21
                        qMin = 115
                        TempMax = 24
                        qMax = 100
                    Case 24 To 26
                        TempMin = 24
                        qMin = 100
                        TempMax = 26
                        qMax = 120
                    Case 26 To 27
                        TempMin = 26
                        qMin = 120
                        TempMax = 27
                        qMax = 110
                    Case 27 To 28
                        TempMin = 27
                        qMin = 110
                        TempMax = 28
                        qMax = 100

                    Case Is > 28
                        Return 100
                End Select
            Case 7 ''attività al bar caso medio
                Select Case Temperatura
                    Case Is < 21
                        Return 135

                    Case 21 To 24
                        TempMin = 21
                        qMin = 135
                        TempMax = 24
                        qMax = 110
                    Case 24 To 26
                        TempMin = 24
                        qMin = 110
                        TempMax = 26
                        qMax = 165
                    Case 26 To 27
                        TempMin = 26
                        qMin = 165
                        TempMax = 27
                        qMax = 150
                    Case 27 To 28
                        TempMin = 27
                        qMin = 150
                        TempMax = 28
                        qMax = 138

                    Case Is > 28
                        Return 138
                End Select
            Case 8
                Select Case Temperatura
                    Case Is < 21
                        Return 180

                    Case 21 To 24
                        TempMin = 21
                        qMin = 180
                        TempMax = 24
                        qMax = 150
                    Case 24 To 26
                        TempMin = 24
                        qMin = 150
                        TempMax = 26
                        qMax = 185
                    Case 26 To 27
                        TempMin = 26
                        qMin = 185
                        TempMax = 27
                        qMax = 170
                    Case 27 To 28
                        TempMin = 27
                        qMin = 170
                        TempMax = 28
                        qMax = 155

                    Case Is > 28
                        Return 155
                End Select
        End Select

        'Interpolazione lineare sulle temperature
        q = ((qMax - qMin) * (Temperatura - TempMin)) / (TempMax - TempMin) + qMin

        ' If no segment was chosen, for instance with an activity index outside 0 to 8, all bounds
        ' stay 0 and the division is 0/0; q is replaced by 0 whenever isNumero rejects it.
        If Strumenti.Programma.isNumero(q) = False Then q = 0

        Return q

    End Function

    ''' <summary>
    ''' Loads the stored data into the controls. Setting them fires the change handlers, which
    ''' recompute, because New_Load has already cleared pEsci.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        If DiagnosiMensile = False Then

            chkRepeat.Visible = True

            ' The person method is set before the activity because its handler refills cmbAttivita
            ' and resets it to index 0; the reverse order would lose the stored activity.
            cmbTipoCalcoloPersone.SelectedIndex = internalGain.MetodoPersone
            txtNumeroPersone.Value = internalGain.numPeople
            cmbAttivita.SelectedIndex = internalGain.Activity
            chkCont.Checked = internalGain.ConsideraContemporaneita
            chkOcc.Checked = internalGain.OccupazioneBreve
            txtTemperatura.Value = internalGain.Temperatura

            ' The hourly presence grid is used only in monthly mode, so it is hidden when an
            ' internalGain is being edited.
            PanelPersonePresenza.Visible = False


            If internalGain.Devices IsNot Nothing Then
                For I As Integer = 0 To internalGain.Devices.Count - 1
                    With internalGain.Devices(I)
                        ' Turns the enum member name into display text: double underscores become
                        ' commas and single underscores become spaces, so the cell shows the
                        ' matching category text.
                        GridApparecchi.Item(I + 1, 1).Text = Replace(.Category.ToString, "__", ",")
                        GridApparecchi.Item(I + 1, 1).Text = Replace(GridApparecchi.Item(I + 1, 1).Text, "_", " ")

                        GridApparecchi.Item(I + 1, 2).Text = .Name
                        GridApparecchi.Item(I + 1, 3).CellValue = .Watt
                        ' Keeps the enum value in the Tag, where Registra reads it back.
                        GridApparecchi.Item(I + 1, 3).Tag = .Category
                        GridApparecchi.Item(I + 1, 4).Text = .UM
                        GridApparecchi.Item(I + 1, 5).CellValue = .Area

                        ' Lighting, process and other rows keep an editable watt value, while
                        ' building-category rows show a fixed one, just as the dropdown handler
                        ' sets them.
                        If .Category = DIAGNOSI.clInternalGains_Device.E_CATEGORY.Illuminazione OrElse
                        .Category = DIAGNOSI.clInternalGains_Device.E_CATEGORY.Processo OrElse
                        .Category = DIAGNOSI.clInternalGains_Device.E_CATEGORY.Altro Then
                            GridApparecchi.Item(I + 1, 3).CellType = CustomCellTypes.Numeric.ToString
                        Else

                            GridApparecchi.Item(I + 1, 3).CellType = GridCellTypeName.Static
                        End If

                    End With
                Next
            End If

            ' In user-value mode it selects that option and restores the stored Qint; otherwise
            ' Qint is recomputed from the inputs just loaded.
            If internalGain.Semplice Then
                cmbScelta.SelectedIndex = 1
                txtQInt.Text = Qint
            Else
                Calcola()
            End If
        Else
            chkRepeat.Visible = False
            Calcola()

        End If
    End Sub

    ''' <summary>
    ''' Recomputes Qint into txtQInt. People's heat is multiplied by days and open hours, then
    ''' scaled for short occupancy and simultaneity. Appliance power times quantity over the same
    ''' time is added, and in monthly mode the total is divided by 168 (24 · 7).
    ''' </summary>
    Private Sub Calcola()
        On Error Resume Next

        ' Stays blocked until New_Load has run.
        If pEsci Then Exit Sub


        Dim CaloreTotale As Double

        Dim Giorni As Integer = cmbNumeroGiorni.Value
        Dim numPers As Integer = txtNumeroPersone.Value

        Dim CaloreEmesso As Double
        ' In the simplified method CaloreEmesso is per m² of body surface, so it is multiplied by
        ' 1.8; the detailed method already returns W per person and uses 1.
        Dim AreaPersona As Double = 1.8

        Dim kPercPersone As Double 'Percentuale MD presenza
        Dim oreDiApertura As Double
        Dim contemporeneita As Double


        ' With an internalGain, one day and one hour are used, which gives a power rather than an
        ' energy. In monthly mode the checked hours of the presence grid are counted, so 10
        ' checked hours give oreDiApertura = 10.
        If DiagnosiMensile = False Then
            Giorni = 1

            oreDiApertura = 1
        Else
            For h As Integer = 1 To 24
                If Griglia.Item(1, h).CellValue Then oreDiApertura = oreDiApertura + 1
            Next

        End If


        If cmbTipoCalcoloPersone.SelectedIndex = 0 Then  'metodo semplificato
            Select Case cmbAttivita.SelectedIndex

                Case 0 ''   attività sedentaria 70 W/m2
                    CaloreEmesso = 70
                    kPercPersone = 1.2

                Case 1 ''   attività moderata 93 W/m2
                    CaloreEmesso = 93
                    kPercPersone = 1.6

                Case 2 ''   attività intensa 116 W/m2
                    CaloreEmesso = 116
                    kPercPersone = 2

                Case 3 ''   max 165 W/m2
                    CaloreEmesso = 165
                    kPercPersone = 2.8

            End Select
        Else
            CaloreEmesso = function_CaloreEmessoPersone_Sensibile(txtTemperatura.Value)
            kPercPersone = 1
            AreaPersona = 1
        End If

        ' Example in monthly mode with sedentary simplified activity, 2 persons, 5 days and 10
        ' open hours: 1.8 · 70 · 2 · 5 · 10 = 12600. Short occupancy (×1.1) makes 13860,
        ' simultaneity on an E_2 building (×0.8) gives 11088, and with no appliances the final
        ' /168 gives 66.00.
        CaloreTotale = AreaPersona * CaloreEmesso * numPers * Giorni * oreDiApertura


        ' Short occupancy raises the people's heat by 10%.
        If chkOcc.Checked Then
            CaloreTotale = CaloreTotale * 1.1
        End If


        contemporeneita = 1
        ' Picks the simultaneity factor from the building classification, and unlisted classes
        ' keep 1. It scales only the people's heat, because appliances are added after this step.
        If chkCont.Checked Then
            Select Case Classificazione
                Case clProgetto.E_CLASSIFICAZIONE.E_2
                    contemporeneita = 0.8
                Case clProgetto.E_CLASSIFICAZIONE.E_1_3, clProgetto.E_CLASSIFICAZIONE.E_3
                    contemporeneita = 0.5
                Case clProgetto.E_CLASSIFICAZIONE.E_5
                    contemporeneita = 0.85
                Case Else
                    contemporeneita = 1
            End Select

        End If

        CaloreTotale = CaloreTotale * contemporeneita

        Dim area As Double
        Dim watt As Double

        ' Rows 1 to RowCount are read. A row adds area · watt · days · hours only when it has a
        ' category and both numbers are positive, so blank or non-numeric cells contribute
        ' nothing.
        For I As Integer = 1 To GridApparecchi.RowCount
            area = 0
            watt = 0

            If GridApparecchi.Item(I, 1).Text = "" Then
                Continue For
            End If

            If IsNumeric(GridApparecchi.Item(I, 5).Text) Then
                area = GridApparecchi.Item(I, 5).CellValue
            End If

            If IsNumeric(GridApparecchi.Item(I, 3).Text) Then
                watt = GridApparecchi.Item(I, 3).CellValue
            End If

            If area > 0 And watt > 0 Then
                CaloreTotale = CaloreTotale + area * watt * Giorni * oreDiApertura

            End If

        Next


        If DiagnosiMensile Then
            CaloreTotale = CaloreTotale / (24 * 7)

        End If

        ' The total is formatted with two decimals before being written to the Qint box.
        txtQInt.Value = (CaloreTotale).ToString("N2")

    End Sub

    ''' <summary>
    ''' Any change to short occupancy or simultaneity recomputes Qint.
    ''' </summary>
    Private Sub chkOcc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkOcc.CheckedChanged, chkCont.CheckedChanged
        Calcola()
    End Sub

    Private Sub cmbTipoCalcoloPersone_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTipoCalcoloPersone.SelectedIndexChanged
        On Error Resume Next
        RiempiCombo()
        ' The temperature input is shown only for the detailed method in calculated mode, since
        ' only function_CaloreEmessoPersone_Sensibile uses txtTemperatura.
        PanelPersoneTemp.Visible = (cmbTipoCalcoloPersone.SelectedIndex = 1) AndAlso (cmbScelta.SelectedIndex = 0)
    End Sub

    ''' <summary>
    ''' A change in the number of persons or days recomputes Qint.
    ''' </summary>
    Private Sub txtNumeroPersone_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumeroPersone.ValueChanged, cmbNumeroGiorni.ValueChanged
        Calcola()
    End Sub

  
    Private Sub cmbAttivita_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAttivita.SelectedIndexChanged
        Calcola()
    End Sub

    ''' <summary>
    ''' Toggles the checkbox itself and cancels the grid's own toggle, so the value flips exactly
    ''' once before Calcola counts the open hours.
    ''' </summary>
    Private Sub Griglia_CheckBoxClick(sender As Object, e As GridCellClickEventArgs) Handles Griglia.CheckBoxClick
        If e.RowIndex = 1 Then
            If CBool(Griglia(e.RowIndex, e.ColIndex).CellValue) Then
                Griglia(e.RowIndex, e.ColIndex).CellValue = (False)

            Else
                Griglia(e.RowIndex, e.ColIndex).CellValue = (True)

            End If
            e.Cancel = True
            Calcola()

        End If

    End Sub
    ''' <summary>
    ''' Runs after a category is chosen in column 1. Indices 0 to 9 get unit m², a fixed watt value
    ''' from the table below, and the cursor in the quantity column. Index 10 and above get unit n°,
    ''' an editable watt cell starting at 0, and the cursor in the watt column.
    ''' </summary>
    Private Sub GridApparecchi_CurrentCellCloseDropDown(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles GridApparecchi.CurrentCellCloseDropDown
        On Error Resume Next

        ' Stays 0 if the chosen text matches no entry, which then behaves like the first category.
        Dim tagValue As Integer
        Dim areaDefaultValue As Double

        For I As Integer = 0 To Attivita.Count - 1
            If Attivita(I) = GridApparecchi.CurrentCell.Renderer.ControlText Then
                tagValue = I
                Exit For
            End If
        Next


        GridApparecchi.Item(GridApparecchi.CurrentCell.RowIndex, 3).CellType = GridCellTypeName.Static
        GridApparecchi.Item(GridApparecchi.CurrentCell.RowIndex, 4).Text = "m²"
        GridApparecchi.Item(GridApparecchi.CurrentCell.RowIndex, 5).CellType = CustomCellTypes.Numeric.ToString


        ' For example, choosing index 2 writes 4 as a static value in the watt column and moves
        ' the cursor to column 5 for the area.
        Select Case tagValue
            Case 0
                areaDefaultValue = 3

            Case 1
                areaDefaultValue = 1

            Case 2
                areaDefaultValue = 4

            Case 3
                areaDefaultValue = 3

            Case 4
                areaDefaultValue = 3

            Case 5
                areaDefaultValue = 3

            Case 6
                areaDefaultValue = 1

            Case 7
                areaDefaultValue = 2

            Case 8
                areaDefaultValue = 2

            Case 9
                areaDefaultValue = 1

            Case Else
                GridApparecchi.Item(GridApparecchi.CurrentCell.RowIndex, 3).CellType = CustomCellTypes.Numeric.ToString
                GridApparecchi.Item(GridApparecchi.CurrentCell.RowIndex, 4).Text = "n°"
        End Select


        GridApparecchi.Item(GridApparecchi.CurrentCell.RowIndex, 3).Tag = tagValue
        GridApparecchi.Item(GridApparecchi.CurrentCell.RowIndex, 3).CellValue = areaDefaultValue

        GridApparecchi.CurrentCell.MoveTo(GridApparecchi.CurrentCell.RowIndex, IIf(tagValue >= 10, 3, 5))
        Calcola()

    End Sub

    ''' <summary>
    ''' Commits a value still being edited when the grid loses focus, so the cell holds it before
    ''' the grid is read again.
    ''' </summary>
    Private Sub GridApparecchi_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GridApparecchi.LostFocus
        On Error Resume Next
        If GridApparecchi.CurrentCell.IsEditing Then
            GridApparecchi.CurrentCell.EndEdit()
        End If
    End Sub

    ''' <summary>
    ''' Recomputes once a typed watt or quantity value has been validated.
    ''' </summary>
    Private Sub GridApparecchi_CurrentCellValidated(sender As Object, e As EventArgs) Handles GridApparecchi.CurrentCellValidated
        Calcola()
    End Sub
    ''' <summary>
    ''' Recomputes when editing of a cell completes as well, so Qint follows every committed grid
    ''' change.
    ''' </summary>
    Private Sub GridApparecchi_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles GridApparecchi.CurrentCellEditingComplete
        Calcola()
    End Sub

    Private Sub cmbScelta_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbScelta.SelectedIndexChanged
        'C'è solo il discorso relativo al campo Qint (i campi persone e argomenti non c'entrano). In questo campo si accende solo la scelta del
        'valore utente e per scelta grafica le caselle devono essere disalibitate (ho letteralmente disabilitate le celle in cui c'è scritto Qint e Qint
        'per persona. Analogamente quando sono di scelta utente sono attive. 
        'Quando sono in modo Calcola valore in base a occupazione la parte dell'Involucro e tutto il resto della diagnosi che
        'dipende dall'accensione del riscaldamento mensile (perditrasmissione, ventilazione e rispettivi Qhtr e Qh) serve
        'solo ad ottenere un indicazione grossolana del consumo energetico dell'edificio.
        On Error Resume Next

        ' In calculated mode (index 0) Qint is read-only and the input panels are enabled. In
        ' user-value mode the panels are disabled and hidden, and focus moves to Qint.
        txtQInt.ReadOnly = cmbScelta.SelectedIndex = 0

        PanelPersone.Enabled = (cmbScelta.SelectedIndex = 0)
        PanelPersonePresenza.Enabled = (cmbScelta.SelectedIndex = 0)
        PanelApparecchi.Enabled = (cmbScelta.SelectedIndex = 0)

        If cmbScelta.SelectedIndex = 1 Then txtQInt.Focus()


        Me.SuspendLayout()

        Dim visibile As Boolean = (cmbScelta.SelectedIndex = 0)

        PanelApparecchi.Visible = visibile
        PanelApparecchiTitolo.Visible = visibile
        PanelPersone.Visible = visibile
        PanelPersonePresenza.Visible = (visibile AndAlso DiagnosiMensile)
        PanelPersoneTitolo.Visible = visibile


        Dim altezza As Single

        ' HeightNew is built from the always-visible top panels, plus the input panels when they
        ' are visible, plus the presence panel only in monthly mode, plus a 20-pixel margin.
        altezza = PanelGint.Height + PanelTop.Top + PanelTop.Height

        If visibile Then
            altezza = altezza +
                PanelApparecchi.Height +
                PanelApparecchiTitolo.Height +
                PanelPersone.Height +
                PanelPersoneTitolo.Height

        End If
        If visibile AndAlso DiagnosiMensile Then
            altezza = altezza + PanelPersonePresenza.Height
        End If
        altezza = altezza + 20

        HeightNew = altezza

        Me.ResumeLayout()

        ' Raised after HeightNew is set, so handlers can read the new height.
        RaiseEvent ResizeNew(Me, e)


    End Sub

    ''' <summary>
    ''' Shared list of category texts used by both the column 1 choice list and the dropdown
    ''' handler; an entry's position is the category index stored in column 3's Tag.
    ''' </summary>
    Dim Attivita As New System.Collections.Specialized.StringCollection
    ''' <summary>
    ''' A change in temperature recomputes Qint, which matters only for the detailed person method.
    ''' </summary>
    Private Sub txtTemperatura_ValueChanged(sender As Object, e As EventArgs) Handles txtTemperatura.ValueChanged
        Calcola()
    End Sub


End Class
