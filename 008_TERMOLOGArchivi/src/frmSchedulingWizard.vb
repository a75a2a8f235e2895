' Runs a wizard that turns the occupancy grids and set-points entered in four schedule editor
' controls into up to three clScheduling profiles. The 1A/1B pair always feeds loSchedulingA; the
' 2A/2B pair is used only for the seasonal type, giving loSchedulingB for the middle of the year
' and loSchedulingC, a clone of A, for the end of the year. Page changes add or remove the
' seasonal pages, hide grid rows for daily schedules and copy values from the first pair to the
' second once, guarded by the pfatto flags. Finish calls Registra and returns OK, and the caller
' reads the profiles from the public properties. Templates are saved to and loaded from a
' delimited text file in the INI folder.
Imports TERMOLOG.Archivi.DIAGNOSI
Imports System.ComponentModel

Public Class frmSchedulingWizard

  ''' <summary>
  ''' Assigned by Registra on Finish; loSchedulingB and loSchedulingC are assigned only for the
  ''' seasonal type and otherwise keep whatever value they already had.
  ''' </summary>
  Public Property loSchedulingA As clScheduling
  Public Property loSchedulingB As clScheduling
  Public Property loSchedulingC As clScheduling
  ''' <summary>
  ''' Copied onto every profile built by Registra; GUIDZONA, when not empty, also chooses the
  ''' default destination in the Shown handler.
  ''' </summary>
  Public Property GUIDZONA As String
  Public Property GUIDLOCALE As String
  Public Property GUIDDIAGNOSI As String
  Public Property GUIDDaModificare As String = ""

  ''' <summary>
  ''' Reading returns the first picker only, but setting writes the same date into all three
  ''' pickers, so start, end and single-day fields start out equal.
  ''' </summary>
  Public Property Inizio As Date
    Get
      Return DateTimePicker1.Value
    End Get
    Set(value As Date)
      DateTimePicker1.Value = value
      DateTimePicker2.Value = value
      DateTimePicker3.Value = value
    End Set
  End Property

  Public Property Fine As Date
    Get
      Return DateTimePicker2.Value
    End Get
    Set(value As Date)
      DateTimePicker2.Value = value
    End Set
  End Property

  Public Property UnicoGiorno As Date
    Get
      Return DateTimePicker3.Value
    End Get
    Set(value As Date)
      DateTimePicker3.Value = value
    End Set
  End Property
  Public Property Colore1 As Color
  Public Property Colore2 As Color
  ''' <summary>
  ''' Registra counts a grid cell as occupied only when its BackColor equals this ARGB value
  ''' exactly; a cell of any other shade is read as free.
  ''' </summary>
  Private Property ColoreOccupato As Color = Color.FromArgb(100, 129, 199, 132)

  ''' <summary>
  ''' InitForm runs right after the designer setup, so the four editors hold their defaults before
  ''' the caller sets Area, Volume, Inizio or the colours.
  ''' </summary>
  Sub New()
    InitializeComponent()
    Call InitForm()
  End Sub
  ''' <summary>
  ''' True only when the box is ticked and the annual or seasonal type is selected; with weekly or
  ''' daily chosen it reads false even if ticked. The type handlers tick and untick the box
  ''' themselves.
  ''' </summary>
  Public Property Elimina As Boolean
    Get
      Return chkElimina.Checked And (RadioButtonAnnuale.Checked Or RadioButtonStagionale.Checked)
    End Get
    Set(value As Boolean)
      chkElimina.Checked = value
    End Set
  End Property

  ''' <summary>
  ''' The getter reads 1A alone; the setter pushes the same value into all four editors so they stay
  ''' equal. Volume below works the same way.
  ''' </summary>
  Public Property Area As Double
    Get
      Return CtrScheduleNuovo1A.Area
    End Get
    Set(value As Double)
      CtrScheduleNuovo1A.Area = value
      CtrScheduleNuovo2A.Area = value
      CtrScheduleNuovo1B.Area = value
      CtrScheduleNuovo2B.Area = value
    End Set
  End Property

  Public Property Volume As Double
    Get
      Return CtrScheduleNuovo1A.Volume
    End Get
    Set(value As Double)
      CtrScheduleNuovo1A.Volume = value
      CtrScheduleNuovo2A.Volume = value
      CtrScheduleNuovo1B.Volume = value
      CtrScheduleNuovo2B.Volume = value
    End Set
  End Property

  Public Property Modificato As Boolean

  ''' <summary>
  ''' Runs once the form is visible, after the caller has set GUIDZONA and the colours. Maps the
  ''' zone classification to one destination combo index applied to all four editors; unlisted
  ''' classifications keep the current index. With On Error Resume Next, an error in the lookup or
  ''' an assignment is skipped and the defaults stay.
  ''' </summary>
  Private Sub frmSchedulingWizard_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
    On Error Resume Next
    If GUIDZONA <> "" Then
      Select Case ClGlobal.prog.IstanzaProprieta(GUIDZONA).Classificazione
        Case clZona.E_CLASSIFICAZIONE.Residenziale, clZona.E_CLASSIFICAZIONE.RuralePerResidenza
          CtrScheduleNuovo1A.cmbDestinazione.SelectedIndex = 0
          CtrScheduleNuovo1B.cmbDestinazione.SelectedIndex = 0
          CtrScheduleNuovo2A.cmbDestinazione.SelectedIndex = 0
          CtrScheduleNuovo2B.cmbDestinazione.SelectedIndex = 0
        Case clZona.E_CLASSIFICAZIONE.Industriale
          CtrScheduleNuovo1A.cmbDestinazione.SelectedIndex = 4
          CtrScheduleNuovo1B.cmbDestinazione.SelectedIndex = 4
          CtrScheduleNuovo2A.cmbDestinazione.SelectedIndex = 4
          CtrScheduleNuovo2B.cmbDestinazione.SelectedIndex = 4
        Case clZona.E_CLASSIFICAZIONE.Sedi_Scolastiche
          CtrScheduleNuovo1A.cmbDestinazione.SelectedIndex = 1
          CtrScheduleNuovo1B.cmbDestinazione.SelectedIndex = 1
          CtrScheduleNuovo2A.cmbDestinazione.SelectedIndex = 1
          CtrScheduleNuovo2B.cmbDestinazione.SelectedIndex = 1
        Case clZona.E_CLASSIFICAZIONE.Sedi_Turistiche
          CtrScheduleNuovo1A.cmbDestinazione.SelectedIndex = 4
          CtrScheduleNuovo1B.cmbDestinazione.SelectedIndex = 4
          CtrScheduleNuovo2A.cmbDestinazione.SelectedIndex = 4
          CtrScheduleNuovo2B.cmbDestinazione.SelectedIndex = 4
        Case clZona.E_CLASSIFICAZIONE.Ospedaliere, clZona.E_CLASSIFICAZIONE.Uffici, clZona.E_CLASSIFICAZIONE.Uffici_open_space
          CtrScheduleNuovo1A.cmbDestinazione.SelectedIndex = 5
          CtrScheduleNuovo1B.cmbDestinazione.SelectedIndex = 5
          CtrScheduleNuovo2A.cmbDestinazione.SelectedIndex = 5
          CtrScheduleNuovo2B.cmbDestinazione.SelectedIndex = 5
        Case clZona.E_CLASSIFICAZIONE.Sale_Conferenze
          CtrScheduleNuovo1A.cmbDestinazione.SelectedIndex = 5
          CtrScheduleNuovo1B.cmbDestinazione.SelectedIndex = 5
          CtrScheduleNuovo2A.cmbDestinazione.SelectedIndex = 5
          CtrScheduleNuovo2B.cmbDestinazione.SelectedIndex = 5
        Case clZona.E_CLASSIFICAZIONE.Teatro
          CtrScheduleNuovo1A.cmbDestinazione.SelectedIndex = 5
          CtrScheduleNuovo1B.cmbDestinazione.SelectedIndex = 5
          CtrScheduleNuovo2A.cmbDestinazione.SelectedIndex = 5
          CtrScheduleNuovo2B.cmbDestinazione.SelectedIndex = 5
        Case clZona.E_CLASSIFICAZIONE.Palestre_senza_pubblico
          CtrScheduleNuovo1A.cmbDestinazione.SelectedIndex = 2
          CtrScheduleNuovo1B.cmbDestinazione.SelectedIndex = 2
          CtrScheduleNuovo2A.cmbDestinazione.SelectedIndex = 2
          CtrScheduleNuovo2B.cmbDestinazione.SelectedIndex = 2
        Case clZona.E_CLASSIFICAZIONE.Laboratorio
          CtrScheduleNuovo1A.cmbDestinazione.SelectedIndex = 1
          CtrScheduleNuovo1B.cmbDestinazione.SelectedIndex = 1
          CtrScheduleNuovo2A.cmbDestinazione.SelectedIndex = 1
          CtrScheduleNuovo2B.cmbDestinazione.SelectedIndex = 1
      End Select
    End If

    ' Colore1 goes to the first pair and Colore2 to the second, so each A editor and its B twin
    ' show the same colour.
    CtrScheduleNuovo1A.Colore = Colore1
    CtrScheduleNuovo2A.Colore = Colore2
    CtrScheduleNuovo1B.Colore = Colore1
    CtrScheduleNuovo2B.Colore = Colore2
  End Sub

  Private Sub Wizard1_CancelButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.CancelButtonClick
    Me.DialogResult = DialogResult.Cancel
  End Sub

  Private Sub Wizard1_FinishButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.FinishButtonClick
    ' Profiles are built before the result is set, so they are ready when the caller sees OK.
    Call Registra()
    Me.DialogResult = DialogResult.OK
  End Sub

  Private Sub Wizard1_HelpButtonClick(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Wizard1.HelpButtonClick
    ' Opens the help document through the system's default handler; any error, such as no handler
    ' being registered, is ignored.
    On Error Resume Next
    System.Diagnostics.Process.Start("https://docs.example/help/I_profili_d_uso_per_l_analisi_dinamica.pdf")
  End Sub

  ''' <summary>
  ''' Runs before each page transition. Leaving page 1 configures the rest of the wizard from the
  ''' chosen schedule type; the later blocks copy values between editors only once per pfatto flag.
  ''' </summary>
  Private Sub Wizard1_WizardPageChanging(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.WizardCancelPageChangeEventArgs) Handles Wizard1.WizardPageChanging
    On Error Resume Next
    If e.OldPage Is WizardPage1 Then
      ' Only 1A may load a template, matching caricaModello, which handles only the 1A event.
      CtrScheduleNuovo1A.abilitaDisabilitaCaricaModello(True)
      CtrScheduleNuovo1B.abilitaDisabilitaCaricaModello(False)
      CtrScheduleNuovo2A.abilitaDisabilitaCaricaModello(False)
      CtrScheduleNuovo2B.abilitaDisabilitaCaricaModello(False)

      ' Non-seasonal schedules use only the first pair, so the pages for the second pair are
      ' removed and saving is offered on 1B; for the seasonal type saving moves from 1B to 2B.
      If RadioButtonStagionale.Checked = False Then
        If Wizard1.WizardPages.Contains(WizardPage3) Then
          Wizard1.WizardPages.Remove(WizardPage3)
        End If
        If Wizard1.WizardPages.Contains(WizardPage6) Then
          Wizard1.WizardPages.Remove(WizardPage6)
        End If

        CtrScheduleNuovo1B.abilitaDisabilitaSalvaModello(True)
      Else
        If Wizard1.WizardPages.Contains(WizardPage3) = False Then
          ' Inserting at positions 3 and 4 makes page 3 and page 6 the fourth and fifth pages; the
          ' Contains checks keep repeated visits to page 1 from inserting them twice.
          Wizard1.WizardPages.Insert(3, WizardPage3)
        End If
        If Wizard1.WizardPages.Contains(WizardPage6) = False Then
          Wizard1.WizardPages.Insert(4, WizardPage6)
        End If
        CtrScheduleNuovo1B.abilitaDisabilitaSalvaModello(False)
        CtrScheduleNuovo2B.abilitaDisabilitaSalvaModello(True)
      End If

      ' Rows 2 to 7 are hidden for a daily schedule, leaving row 1 visible; Registra matches this
      ' by reading row 1 for every row when daily is chosen. Choosing another type shows the rows
      ' again.
      Dim i As Integer = 2
      While i <= 7
        CtrScheduleNuovo1A.gridOccupancy.HideRows(i) = RadioButtonGiornaliera.Checked
        CtrScheduleNuovo2A.gridOccupancy.HideRows(i) = RadioButtonGiornaliera.Checked
        CtrScheduleNuovo1B.gridOccupancy.HideRows(i) = RadioButtonGiornaliera.Checked
        CtrScheduleNuovo2B.gridOccupancy.HideRows(i) = RadioButtonGiornaliera.Checked
        i = i + 1
      End While
      ' SpegniC on the first pair and SpegniH on the second run only the first time the seasonal
      ' type leaves page 1; setting Tag to "A" stops later passes from repeating them.
      If RadioButtonStagionale.Checked = True AndAlso RadioButtonStagionale.Tag = "" Then
        CtrScheduleNuovo1A.SpegniC()
        CtrScheduleNuovo2A.SpegniH()
        CtrScheduleNuovo1B.SpegniC()
        CtrScheduleNuovo2B.SpegniH()
        RadioButtonStagionale.Tag = "A"
      End If


    Else
      ' The first move from page 4 to page 3 copies the gain, ventilation and humidity fields from
      ' 1A to 2A and from 1B to 2B, so the second profile starts from the first. No handler here
      ' resets pfatto, so later visits keep the user's edits.
      If e.OldPage Is WizardPage4 AndAlso e.NewPage Is WizardPage3 AndAlso pfatto = False Then
        pfatto = True
        CtrScheduleNuovo2A.cmbmq.SelectedIndex = CtrScheduleNuovo1A.cmbmq.SelectedIndex
        CtrScheduleNuovo2A.txtInternalGain_Max.Value = CtrScheduleNuovo1A.txtInternalGain_Max.Value
        CtrScheduleNuovo2A.txtInternalGain_Min.Value = CtrScheduleNuovo1A.txtInternalGain_Min.Value
        CtrScheduleNuovo2A.txtmq.Value = CtrScheduleNuovo1A.txtmq.Value

        CtrScheduleNuovo2A.cmbmc.SelectedIndex = CtrScheduleNuovo1A.cmbmc.SelectedIndex
        CtrScheduleNuovo2A.txtVentilation_Max.Value = CtrScheduleNuovo1A.txtVentilation_Max.Value
        CtrScheduleNuovo2A.txtVentilation_Min.Value = CtrScheduleNuovo1A.txtVentilation_Min.Value
        CtrScheduleNuovo2A.txtmc.Value = CtrScheduleNuovo1A.txtmc.Value

        CtrScheduleNuovo2A.txtHumidity_Min.Value = CtrScheduleNuovo1A.txtHumidity_Min.Value
        CtrScheduleNuovo2A.txtHumidity_Max.Value = CtrScheduleNuovo1A.txtHumidity_Max.Value

        CtrScheduleNuovo2B.cmbmq.SelectedIndex = CtrScheduleNuovo1B.cmbmq.SelectedIndex
        CtrScheduleNuovo2B.txtInternalGain_Max.Value = CtrScheduleNuovo1B.txtInternalGain_Max.Value
        CtrScheduleNuovo2B.txtInternalGain_Min.Value = CtrScheduleNuovo1B.txtInternalGain_Min.Value
        CtrScheduleNuovo2B.txtmq.Value = CtrScheduleNuovo1B.txtmq.Value

        CtrScheduleNuovo2B.cmbmc.SelectedIndex = CtrScheduleNuovo1B.cmbmc.SelectedIndex
        CtrScheduleNuovo2B.txtVentilation_Max.Value = CtrScheduleNuovo1B.txtVentilation_Max.Value
        CtrScheduleNuovo2B.txtVentilation_Min.Value = CtrScheduleNuovo1B.txtVentilation_Min.Value
        CtrScheduleNuovo2B.txtmc.Value = CtrScheduleNuovo1B.txtmc.Value

        CtrScheduleNuovo2B.txtHumidity_Min.Value = CtrScheduleNuovo1B.txtHumidity_Min.Value
        CtrScheduleNuovo2B.txtHumidity_Max.Value = CtrScheduleNuovo1B.txtHumidity_Max.Value

      End If
    End If
    ' On the first move from page 2 to page 4, 1B, 2A and 2B take the destination index chosen on
    ' 1A, in that chain. A cambiatoPreset event from 1A clears pfatto1 so the next such move
    ' copies again.
    If e.OldPage Is WizardPage2 AndAlso e.NewPage Is WizardPage4 AndAlso pfatto1 = False Then
      pfatto1 = True

      If CtrScheduleNuovo1A.cmbDestinazione.SelectedIndex <> CtrScheduleNuovo1B.cmbDestinazione.SelectedIndex Then
        CtrScheduleNuovo1B.cmbDestinazione.SelectedIndex = CtrScheduleNuovo1A.cmbDestinazione.SelectedIndex
      End If

      If CtrScheduleNuovo2A.cmbDestinazione.SelectedIndex <> CtrScheduleNuovo1A.cmbDestinazione.SelectedIndex Then
        CtrScheduleNuovo2A.cmbDestinazione.SelectedIndex = CtrScheduleNuovo1A.cmbDestinazione.SelectedIndex
      End If

      If CtrScheduleNuovo2A.cmbDestinazione.SelectedIndex <> CtrScheduleNuovo2B.cmbDestinazione.SelectedIndex Then
        CtrScheduleNuovo2B.cmbDestinazione.SelectedIndex = CtrScheduleNuovo2A.cmbDestinazione.SelectedIndex
      End If

    Else
      ' Same idea for the second pair: the first move from page 3 to page 6 copies 2A's
      ' destination to 2B, re-armed by 2A's cambiatoPreset.
      If e.OldPage Is WizardPage3 AndAlso e.NewPage Is WizardPage6 AndAlso pfatto2 = False Then
        pfatto2 = True
        If CtrScheduleNuovo2A.cmbDestinazione.SelectedIndex <> CtrScheduleNuovo2B.cmbDestinazione.SelectedIndex Then
          CtrScheduleNuovo2B.cmbDestinazione.SelectedIndex = CtrScheduleNuovo2A.cmbDestinazione.SelectedIndex
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Gives all four editors the same starting values: residential destination, heating set-point 20
  ''' and set-back 18, cooling set-point 26 with set-back 999, humidity 0.05 to 0.3, internal gain 1
  ''' to 4 and ventilation fixed at 0.5. The Shown handler may later change the destination from the
  ''' zone.
  ''' </summary>
  Private Sub InitForm()
    On Error Resume Next
    CtrScheduleNuovo1A.Destinazione = clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale
    CtrScheduleNuovo1A.TH_setPoint = 20.0
    CtrScheduleNuovo1A.TH_setBack = 18.0
    CtrScheduleNuovo1A.Hum_max = 0.3
    CtrScheduleNuovo1A.Hum_min = 0.05
    CtrScheduleNuovo1A.IG_max = 4.0
    CtrScheduleNuovo1A.IG_min = 1.0
    CtrScheduleNuovo1A.TC_setPoint = 26.0
    CtrScheduleNuovo1A.TC_setBack = 999
    CtrScheduleNuovo1A.V_max = 0.5
    CtrScheduleNuovo1A.V_min = 0.5

    CtrScheduleNuovo1B.Destinazione = clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale
    CtrScheduleNuovo1B.TH_setPoint = 20.0
    CtrScheduleNuovo1B.TH_setBack = 18.0
    CtrScheduleNuovo1B.Hum_max = 0.3
    CtrScheduleNuovo1B.Hum_min = 0.05
    CtrScheduleNuovo1B.IG_max = 4.0
    CtrScheduleNuovo1B.IG_min = 1.0
    CtrScheduleNuovo1B.TC_setPoint = 26.0
    CtrScheduleNuovo1B.TC_setBack = 999
    CtrScheduleNuovo1B.V_max = 0.5
    CtrScheduleNuovo1B.V_min = 0.5

    CtrScheduleNuovo2A.Destinazione = clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale
    CtrScheduleNuovo2A.TH_setPoint = 20.0
    CtrScheduleNuovo2A.TH_setBack = 18.0
    CtrScheduleNuovo2A.Hum_max = 0.3
    CtrScheduleNuovo2A.Hum_min = 0.05
    CtrScheduleNuovo2A.IG_max = 4.0
    CtrScheduleNuovo2A.IG_min = 1.0
    CtrScheduleNuovo2A.TC_setPoint = 26.0
    CtrScheduleNuovo2A.TC_setBack = 999
    CtrScheduleNuovo2A.V_max = 0.5
    CtrScheduleNuovo2A.V_min = 0.5

    CtrScheduleNuovo2B.Destinazione = clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale
    CtrScheduleNuovo2B.TH_setPoint = 20.0
    CtrScheduleNuovo2B.TH_setBack = 18.0
    CtrScheduleNuovo2B.Hum_max = 0.3
    CtrScheduleNuovo2B.Hum_min = 0.05
    CtrScheduleNuovo2B.IG_max = 4.0
    CtrScheduleNuovo2B.IG_min = 1.0
    CtrScheduleNuovo2B.TC_setPoint = 26.0
    CtrScheduleNuovo2B.TC_setBack = 999
    CtrScheduleNuovo2B.V_max = 0.5
    CtrScheduleNuovo2B.V_min = 0.5

    ' Each B editor gets the same numbered name as its A twin, built from the profilo resource;
    ' the type radio buttons later overwrite these through txtNome.
    CtrScheduleNuovo1A.Nome = My.Resources.profilo & " 1"
    CtrScheduleNuovo2A.Nome = My.Resources.profilo & " 2"
    CtrScheduleNuovo1B.Nome = My.Resources.profilo & " 1"
    CtrScheduleNuovo2B.Nome = My.Resources.profilo & " 2"

    ' Called last, after the defaults above; the B editors get True and the A editors False.
    CtrScheduleNuovo1A.New_Load(False)
    CtrScheduleNuovo1B.New_Load(True)
    CtrScheduleNuovo2A.New_Load(False)
    CtrScheduleNuovo2B.New_Load(True)

  End Sub

  Public Sub New_Load()

  End Sub

  Private Sub Mostra()

  End Sub

  ''' <summary>
  ''' Turns the editors' state into clScheduling objects: each occupancy grid is flattened into
  ''' dictionaries, the editors record their inputs, loSchedulingA is built from 1A with 1B's
  ''' internal gains, and for the seasonal type B and C are built and the year split into three
  ''' ranges. With On Error Resume Next a failing step is skipped and the rest still runs.
  ''' </summary>
  Private Sub Registra()
    On Error Resume Next

    Dim Key As String
    Dim H1A As Integer

    Dim colIG1A As New Dictionary(Of String, Boolean)
    Dim colIG2A As New Dictionary(Of String, Boolean)
    Dim colIG1B As New Dictionary(Of String, Boolean)
    Dim colIG2B As New Dictionary(Of String, Boolean)

    Dim colIG1BB As New Dictionary(Of String, Double)
    Dim colIG2BB As New Dictionary(Of String, Double)
    ' Columns outer, rows inner; row 3, column 2 gets key "3-2". For a daily schedule H1A is
    ' always 1, so key "5-2" reads cell (1,2). The Boolean maps hold occupied or free; the Double
    ' maps hold 1B and 2B cell values, used only for internal gains.
    For j As Integer = 1 To CtrScheduleNuovo1A.gridOccupancy.ColCount
      For i As Integer = 1 To CtrScheduleNuovo1A.gridOccupancy.RowCount
        H1A = IIf(RadioButtonGiornaliera.Checked = True, 1, i)
        Key = i.ToString & "-" & j.ToString
        colIG1A.Add(Key, CtrScheduleNuovo1A.gridOccupancy(H1A, j).BackColor = ColoreOccupato)
        colIG1B.Add(Key, CtrScheduleNuovo1B.gridOccupancy(H1A, j).BackColor = ColoreOccupato)
        colIG1BB.Add(Key, CtrScheduleNuovo1B.gridOccupancy(H1A, j).CellValue)
        colIG2A.Add(Key, CtrScheduleNuovo2A.gridOccupancy(H1A, j).BackColor = ColoreOccupato)
        colIG2B.Add(Key, CtrScheduleNuovo2B.gridOccupancy(H1A, j).BackColor = ColoreOccupato)
        colIG2BB.Add(Key, CtrScheduleNuovo2B.gridOccupancy(H1A, j).CellValue)
      Next i
    Next j
    ' Each editor records its inputs before its set-point properties are read for the profile
    ' below.
    CtrScheduleNuovo1A.Registra()
    CtrScheduleNuovo1B.Registra()

    loSchedulingA = New clScheduling(CtrScheduleNuovo1A.Destinazione)
    loSchedulingA.ListaCalcolo(clScheduling.E_INDICE_TIPO.H).CreaH(CtrScheduleNuovo1A.TH_setPoint, CtrScheduleNuovo1A.TH_setBack, colIG1A)
    ' For the seasonal type the first profile gets 999 for both cooling values instead of 1A's;
    ' the second profile below gets -999 for both heating values.
    If RadioButtonStagionale.Checked Then
      loSchedulingA.ListaCalcolo(clScheduling.E_INDICE_TIPO.C).CreaC(999, 999, colIG1A)
    Else
      loSchedulingA.ListaCalcolo(clScheduling.E_INDICE_TIPO.C).CreaC(CtrScheduleNuovo1A.TC_setPoint, CtrScheduleNuovo1A.TC_setBack, colIG1A)
    End If
    ' Internal gains come from the 1B editor, its maximum and its per-cell values, not from 1A.
    loSchedulingA.ListaCalcolo(clScheduling.E_INDICE_TIPO.IG).CreaInternalGainNew(CtrScheduleNuovo1B.IG_max, colIG1BB)
    loSchedulingA.ListaCalcolo(clScheduling.E_INDICE_TIPO.V).CreaVentilation(CtrScheduleNuovo1A.V_max, CtrScheduleNuovo1A.V_min, colIG1A)
    loSchedulingA.ListaCalcolo(clScheduling.E_INDICE_TIPO.U).CreaMoisture(CtrScheduleNuovo1A.Hum_max, CtrScheduleNuovo1A.Hum_min, colIG1A)
    ' Each inlet air limit uses the entered value only when its combo is at index 1; any other
    ' index passes 999.
    loSchedulingA.ListaCalcolo(clScheduling.E_INDICE_TIPO.TI).CreaInletAirTemp(IIf(CtrScheduleNuovo1A.cmbImmMax.SelectedIndex = 1, CtrScheduleNuovo1A.txtImmMax.Value, 999), IIf(CtrScheduleNuovo1A.cmbImmMin.SelectedIndex = 1, CtrScheduleNuovo1A.txtImmMin.Value, 999), colIG1A)
    loSchedulingA.Name = CtrScheduleNuovo1A.Nome
    loSchedulingA.GUIDZONA = GUIDZONA
    ' A Nothing GUIDLOCALE compares equal to "" in VB, so it fails this test and an empty string
    ' is stored instead of Nothing.
    If GUIDLOCALE <> "" Then
      loSchedulingA.GUIDLOCALE = GUIDLOCALE
    Else
      loSchedulingA.GUIDLOCALE = ""
    End If
    loSchedulingA.GUIDDIAGNOSI = GUIDDIAGNOSI
    ' The default range covers the whole fixed year; the seasonal and weekly/daily blocks below
    ' overwrite it.
    loSchedulingA.Dal = New Date(2010, 1, 1)
    loSchedulingA.Al = New Date(2010, 12, 31)
    loSchedulingA.Colore = CtrScheduleNuovo1A.Colore
    loSchedulingA.Calcola()
    loSchedulingA.Usato = True

    ' Seasonal split: A runs from 1 January to the month and day of istanzaComune's end date, C
    ' from the month and day of its start date to 31 December, and B fills the gap. Example: end
    ' 31 March and start 15 October give A 1 Jan to 31 Mar, B 1 Apr to 14 Oct, C 15 Oct to 31 Dec.
    If RadioButtonStagionale.Checked Then

      CtrScheduleNuovo2A.Registra()
      CtrScheduleNuovo2B.Registra()

      loSchedulingB = New clScheduling(CtrScheduleNuovo2A.Destinazione)
      loSchedulingB.ListaCalcolo(clScheduling.E_INDICE_TIPO.H).CreaH(-999, -999, colIG2A)
      loSchedulingB.ListaCalcolo(clScheduling.E_INDICE_TIPO.C).CreaC(CtrScheduleNuovo2A.TC_setPoint, CtrScheduleNuovo2A.TC_setBack, colIG2A)
      loSchedulingB.ListaCalcolo(clScheduling.E_INDICE_TIPO.IG).CreaInternalGainNew(CtrScheduleNuovo2B.IG_max, colIG2BB)

      loSchedulingB.ListaCalcolo(clScheduling.E_INDICE_TIPO.V).CreaVentilation(CtrScheduleNuovo2A.V_max, CtrScheduleNuovo2A.V_min, colIG2A)
      loSchedulingB.ListaCalcolo(clScheduling.E_INDICE_TIPO.U).CreaMoisture(CtrScheduleNuovo2A.Hum_max, CtrScheduleNuovo2A.Hum_min, colIG2A)
      loSchedulingB.ListaCalcolo(clScheduling.E_INDICE_TIPO.TI).CreaInletAirTemp(IIf(CtrScheduleNuovo2A.cmbImmMax.SelectedIndex = 1, CtrScheduleNuovo2A.txtImmMax.Value, 999), IIf(CtrScheduleNuovo2A.cmbImmMin.SelectedIndex = 1, CtrScheduleNuovo2A.txtImmMin.Value, 999), colIG2A)

      loSchedulingB.Name = CtrScheduleNuovo2A.Nome
      loSchedulingB.GUIDZONA = GUIDZONA

      If GUIDLOCALE <> "" Then
        loSchedulingB.GUIDLOCALE = GUIDLOCALE
      Else
        loSchedulingB.GUIDLOCALE = ""
      End If

      loSchedulingB.GUIDDIAGNOSI = GUIDDIAGNOSI
      loSchedulingB.Colore = CtrScheduleNuovo2A.Colore
      loSchedulingB.Usato = True
      loSchedulingA.Dal = New Date(2010, 1, 1)
      loSchedulingA.Al = New Date(2010, ClGlobal.prog.istanzaComune.DataFine.Month, ClGlobal.prog.istanzaComune.DataFine.Day)
      ' Cloned after A's end date changes; C then gets a fresh GUID, GUIDMadre pointing at A, and
      ' its own range.
      loSchedulingC = loSchedulingA.Clone
      loSchedulingC.GUID = System.Guid.NewGuid.ToString
      loSchedulingC.GUIDMadre = loSchedulingA.GUID
      loSchedulingC.Dal = New Date(2010, ClGlobal.prog.istanzaComune.DataInizio.Month, ClGlobal.prog.istanzaComune.DataInizio.Day)
      loSchedulingC.Al = New Date(2010, 12, 31)

      ' B's range is derived from A's end and C's start, so those must be set first.
      loSchedulingB.Dal = DateAdd(DateInterval.Day, 1, loSchedulingA.Al)
      loSchedulingB.Al = DateAdd(DateInterval.Day, -1, loSchedulingC.Dal)
      loSchedulingB.Calcola()

    End If
    ' Weekly and daily types narrow A to the pickers. Daily first forces the end equal to the
    ' start so A covers one day; reversed input is swapped, so start 10th, end 3rd gives Dal 3rd
    ' and Al 10th.
    If RadioButtonSettimanale.Checked OrElse RadioButtonGiornaliera.Checked Then
      If RadioButtonGiornaliera.Checked Then
        DateTimePicker2.Value = DateTimePicker1.Value
      End If
      If DateTimePicker1.Value > DateTimePicker2.Value Then
        loSchedulingA.Dal = DateTimePicker2.Value
        loSchedulingA.Al = DateTimePicker1.Value
      Else
        loSchedulingA.Dal = DateTimePicker1.Value
        loSchedulingA.Al = DateTimePicker2.Value
      End If
    End If

  End Sub

  ''' <summary>
  ''' CheckedChanged also fires when the button is cleared, so switching types rewrites chkElimina
  ''' each time; choosing annual also names the first pair.
  ''' </summary>
  Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAnnuale.CheckedChanged
    If RadioButtonAnnuale.Checked Then
      chkElimina.Checked = True
      CtrScheduleNuovo1A.txtNome.Text = "Annuale"
      CtrScheduleNuovo1B.txtNome.Text = "Annuale"
    Else
      chkElimina.Checked = False
    End If
  End Sub

  ''' <summary>
  ''' Seasonal names the first pair Inverno and the second Estate, and ticks chkElimina; clearing
  ''' the type unticks it.
  ''' </summary>
  Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonStagionale.CheckedChanged
    If RadioButtonStagionale.Checked Then
      CtrScheduleNuovo1A.txtNome.Text = "Inverno"
      CtrScheduleNuovo2A.txtNome.Text = "Estate"
      CtrScheduleNuovo1B.txtNome.Text = "Inverno"
      CtrScheduleNuovo2B.txtNome.Text = "Estate"
      chkElimina.Checked = True
    Else
      chkElimina.Checked = False
    End If
  End Sub

  ''' <summary>
  ''' Shared by weekly and daily: each panel is enabled only for its own type. The else branch runs
  ''' whenever weekly is not checked, including when it is cleared for another type, hiding Label2
  ''' and renaming the first pair to Giornaliero.
  ''' </summary>
  Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSettimanale.CheckedChanged, RadioButtonGiornaliera.CheckedChanged
    On Error Resume Next
    FlowLayoutPanel1.Enabled = RadioButtonSettimanale.Checked
    FlowLayoutPanel2.Enabled = RadioButtonGiornaliera.Checked

    If RadioButtonSettimanale.Checked Then
      Label1.Text = "Dal giorno"

      CtrScheduleNuovo1A.txtNome.Text = "Settimanale"
      CtrScheduleNuovo1B.txtNome.Text = "Settimanale"
    Else
      Label2.Visible = False
      CtrScheduleNuovo1A.txtNome.Text = "Giornaliero"
      CtrScheduleNuovo1B.txtNome.Text = "Giornaliero"
    End If
  End Sub
  ''' <summary>
  ''' One-shot flags for the copies in Wizard1_WizardPageChanging: pfatto for page 4 to 3, pfatto1
  ''' for page 2 to 4, pfatto2 for page 3 to 6.
  ''' </summary>
  Private pfatto As Boolean
  Private pfatto1 As Boolean
  Private pfatto2 As Boolean

  ''' <summary>
  ''' A new preset on 1A or 2A re-arms its destination copy, so the new choice reaches the other
  ''' editors on the next matching page change.
  ''' </summary>
  Private Sub resetfatto1() Handles CtrScheduleNuovo1A.cambiatoPreset

    pfatto1 = False

  End Sub
  Private Sub resetfatto2() Handles CtrScheduleNuovo2A.cambiatoPreset

    pfatto2 = False

  End Sub
  ''' <summary>
  ''' These four handlers keep each B editor's name and colour button in step with its A editor as
  ''' the user edits A.
  ''' </summary>
  Private Sub aggiornaNomeSched1B(ByVal nome As String) Handles CtrScheduleNuovo1A.modificatoNome
    CtrScheduleNuovo1B.txtNome.Text = nome
  End Sub

  Private Sub aggiornaNomeSched2B(ByVal nome As String) Handles CtrScheduleNuovo2A.modificatoNome
    CtrScheduleNuovo2B.txtNome.Text = nome
  End Sub

  Private Sub aggiornatoColoreSched1B(ByVal colore As Color) Handles CtrScheduleNuovo1A.modificatoColore
    CtrScheduleNuovo1B.Button1.BackColor = colore
  End Sub
  Private Sub aggiornatoColoreSched2B(ByVal colore As Color) Handles CtrScheduleNuovo2A.modificatoColore
    CtrScheduleNuovo2B.Button1.BackColor = colore
  End Sub

  ''' <summary>
  ''' Saves all four editors as one template line: the name goes only into 1A's string, the four
  ''' strings are joined with &amp; and ended by a carriage return, and the line is appended by
  ''' reading the file whole and rewriting it. | and &amp; are stripped from the name because
  ''' loading splits on them; cancelling the name dialog saves nothing.
  ''' </summary>
  Private Sub salvaModello() Handles CtrScheduleNuovo1B.salvaModello, CtrScheduleNuovo2B.salvaModello
    Dim stringaTotale As System.Text.StringBuilder = New System.Text.StringBuilder
    Dim nomeModello As String = ""

    Using modello As FrmSalvaModelloSchedule = New FrmSalvaModelloSchedule
    If modello.ShowDialog() = DialogResult.OK Then
      nomeModello = modello.nome.Replace("|", "")
      nomeModello = nomeModello.Replace("&", "")
      nomeModello = nomeModello.Trim()
    Else
      Exit Sub
    End If
    End Using
    stringaTotale.Append(Me.CtrScheduleNuovo1A.generaStringaModello(nomeModello))
    stringaTotale.Append("&")
    stringaTotale.Append(Me.CtrScheduleNuovo1B.generaStringaModello(""))
    stringaTotale.Append("&")
    stringaTotale.Append(Me.CtrScheduleNuovo2A.generaStringaModello(""))
    stringaTotale.Append("&")
    stringaTotale.Append(Me.CtrScheduleNuovo2B.generaStringaModello(""))


    stringaTotale.Append(vbCr)

    Dim myFile As String = IO.Path.Combine(Strumenti.Programma.Folder_INI(), "modelli_scheduling.xml")
    Dim contenutoFile As String = ""
    If IO.File.Exists(myFile) = True Then
      contenutoFile = System.IO.File.ReadAllText(myFile)
    End If

    System.IO.File.WriteAllText(myFile, contenutoFile & stringaTotale.ToString)

  End Sub

  ''' <summary>
  ''' Finds the first line whose first |-field equals the chosen name. A four-part line fills all
  ''' four editors in order; a one-part line fills 1B when field 13 reads True, and 1A otherwise or
  ''' when it has 13 fields or fewer. Lines with other part counts are skipped.
  ''' </summary>
  Private Sub caricaModello() Handles CtrScheduleNuovo1A.caricaModello
    On Error Resume Next
    Dim modello As frmSelezioneModelloSchedule = New frmSelezioneModelloSchedule
    If modello.ShowDialog() = DialogResult.OK Then
      If Not modello.nomeModelloSelezionato() = "" Then
        Dim myFile As String = IO.Path.Combine(Strumenti.Programma.Folder_INI(), "modelli_scheduling.xml")
        If System.IO.File.Exists(myFile) = True Then
          Dim contenutoFile As String = System.IO.File.ReadAllText(myFile)
          ' Records are split on Chr(13), the same carriage return salvaModello writes after each
          ' line.
          Dim datiModelli As String() = contenutoFile.Split(Chr(13))

          For i As Integer = 0 To datiModelli.Length - 1
            Dim datiSchedule As String() = datiModelli(i).Split("&")
            If datiSchedule.Length = 1 Then
              Dim elementiNome As String() = datiSchedule(0).Split("|")
              If elementiNome(0) = modello.nomeModelloSelezionato Then
                If elementiNome.Length > 13 Then
                  If elementiNome(13) = True Then
                    CtrScheduleNuovo1B.applicaStringaModello(datiSchedule(0)) ' dati annuale!
                  Else
                    CtrScheduleNuovo1A.applicaStringaModello(datiSchedule(0)) ' dati winter!
                  End If
                Else
                  CtrScheduleNuovo1A.applicaStringaModello(datiSchedule(0)) ' dati winter!
                End If


                Exit For
              End If
            Else
              If datiSchedule.Length = 4 Then
                Dim elementiNome As String() = datiSchedule(0).Split("|")
                If elementiNome(0) = modello.nomeModelloSelezionato Then
                  CtrScheduleNuovo1A.applicaStringaModello(datiSchedule(0)) ' dati winter!
                  CtrScheduleNuovo1B.applicaStringaModello(datiSchedule(1)) ' dati annuale!

                  CtrScheduleNuovo2A.applicaStringaModello(datiSchedule(2))
                  CtrScheduleNuovo2B.applicaStringaModello(datiSchedule(3))
                  Exit For
                End If
              End If
            End If

          Next
          ' Set once the file has been read, even if no line matched, so the page-change copies do
          ' not overwrite loaded destinations.
          pfatto1 = True
          pfatto2 = True

        End If
      End If
    End If
    ' Disposed here rather than by Using; with On Error Resume Next a failure above still reaches
    ' this line.
    modello.Dispose()
  End Sub

End Class
