' A user control for editing the general parameters of an hourly calculation engine object held in
' MotoreOrario, together with a global calculation option and a set-point temperature choice.
' New_Load copies the engine's general values into text boxes while the change listener is
' suspended, then reactivates the listener. Registra writes the boxes back only when the listener
' reports edits, and then resets it. Set MotoreOrario and CosaCalcolo before calling New_Load. The
' typed properties give callers direct access to further fields, converting the box text
' implicitly on read.
Imports RensaTra
Imports RensaTra.Utility
Imports RensaTra.HelperUserControl

Public Class ctrMotoreOrario_DatiGenerali
  '--------------------------------------------------------------------------------------------------
  ' GESTIONE DEL DIRTY DEL CONTROLLO
  '--------------------------------------------------------------------------------------------------
  Public ReadOnly Property Modificato
    Get
      ' Returns False until initForm has created the listener; afterwards it reports whether a
      ' registered control changed since the last reset.
      If dataListener Is Nothing Then Return False Else Return dataListener.IsDataChanged
    End Get
  End Property

  ''' <summary>
  ''' Created in initForm and bound to the controls in Panel1 and Panel3, so only edits inside those
  ''' panels make Modificato True.
  ''' </summary>
  Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener

  <System.ComponentModel.Browsable(True)>
  <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Property MotoreOrario As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016

  ''' <summary>
  ''' Defaults to Edificio; New_Load shows PanelFrazioni only for this value.
  ''' </summary>
  Public Property CosaCalcolo As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO = Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.Edificio

  <System.ComponentModel.Browsable(True)>
  <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Property A_use As Double
    Get
      ' The text is converted implicitly to Double by the current culture. The setter writes it
      ' with the N2 format, so 1234.5 appears as "1,234.50" in an en-US culture.
      Return txtA_use.Text
    End Get
    Set(value As Double)
      txtA_use.Text = value.ToString("N2")
    End Set
  End Property

  <System.ComponentModel.Browsable(True)>
  <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Property H_tb As Double
    Get
      Return txtH_tb.Text
    End Get
    Set(value As Double)
      txtH_tb.Text = value.ToString("N3")
    End Set
  End Property

  <System.ComponentModel.Browsable(True)>
  <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Property Phi_H As Double
    Get
      Return txtPhi_H.Text
    End Get
    Set(value As Double)
      txtPhi_H.Text = value.ToString("N2")
      ' Values above one billion are shown as the string form of positive infinity instead of the
      ' formatted number.
      If value > 1000000000 Then txtPhi_H.Text = Double.PositiveInfinity
    End Set
  End Property
  <System.ComponentModel.Browsable(True)>
  <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Property Phi_C As Double
    Get
      Return txtPhi_C.Text
    End Get
    Set(value As Double)
      txtPhi_C.Text = value.ToString("N2")
      If value > 1000000000 Then txtPhi_C.Text = Double.PositiveInfinity
    End Set
  End Property

  <System.ComponentModel.Browsable(True)>
  <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Property f_int_c As Double
    Get
      ' Reads the numeric box's Value directly rather than parsing its Text.
      Return txtf_int_c.Value
    End Get
    Set(value As Double)
      txtf_int_c.Value = value
    End Set
  End Property
  <System.ComponentModel.Browsable(True)>
  <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Property f_sol_c As Double
    Get
      Return txtf_sol_c.Value
    End Get
    Set(value As Double)
      txtf_sol_c.Value = value
    End Set
  End Property


  <System.ComponentModel.Browsable(True)>
  <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Property f_H_c As Double
    Get
      Return txtf_H_c.Value
    End Get
    Set(value As Double)
      txtf_H_c.Value = value
    End Set
  End Property
  <System.ComponentModel.Browsable(True)>
  <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Property f_C_c As Double
    Get
      Return txtf_C_c.Value
    End Get
    Set(value As Double)
      txtf_C_c.Value = value
    End Set
  End Property

  Sub New()
    ' This call is required by the Windows Form Designer.
    InitializeComponent()
    ' Add any initialization after the InitializeComponent() call.
    initForm()

  End Sub
  '-------------------------------------------------------------
  ' AGGIORNO IL CONTENUTO DEL CONTROLLO CON I DATI
  '-------------------------------------------------------------
  Sub New_Load()
    ' On Error Resume Next
    dataListener.ResetListener()
    dataListener.SospendiListener()
    If MotoreOrario IsNot Nothing Then
      With MotoreOrario

        txtlambdag.Text = .general.lambda_g
        txtrhoc.Text = .general.Rhoc
        txtpsi_wf.Text = .general.psi_wf
        txtR_f.Text = .general.R_f
        txtdelta.Text = .general.delta
        txtR_s_e.Text = .general.R_s_e
        txtR_s_i.Text = .general.R_s_i
        txtalpha.Text = .general.alpha
        txtbeta.Text = .general.beta
        txttau.Text = .general.tau
        txttheta_int_an.Text = .general.theta_int_an
        txttheta_int_amp.Text = .general.theta_int_amp
        txttheta_e_an.Text = .general.theta_e_an
        txttheta_e_amp.Text = .general.theta_e_amp
        txtA_f_tot.Text = .general.A_f_tot
        txtP.Text = .general.P
        txtf_f.Text = .general.f_f
        txtD_w_e.Text = .general.D_w_e

        txtf_H_c.Enabled = (.TipoDiCalcolo <> Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.calcolo_solo_raffrescamento)
        txtf_C_c.Enabled = (.TipoDiCalcolo <> Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.calcolo_solo_riscaldamento)

        ' Index 1 stands for usaTempAria True, the same mapping Registra uses when it writes back.
        cmbTemp.SelectedIndex = IIf(.usaTempAria, 1, 0)
      End With


    End If
    ' This flag is global to the program rather than part of the engine, so it is loaded even when
    ' MotoreOrario is Nothing.
    cmbNorma.SelectedIndex = IIf(Archivi.ClGlobal.prog.appendiceNaevlarix, 1, 0)
    PanelFrazioni.Visible = (Me.CosaCalcolo = Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO.Edificio)

    ' From this point, user edits in the registered panels mark the control as modified.
    dataListener.AttivaListener()
  End Sub

  '-------------------------------------------------------------
  ' RITORNA FALSE SE SI SONO VERIFICATI ERRORI COMPLETANDO IL CONTROLLO
  ' ALTRIMENTI RITORNA TRUE
  '-------------------------------------------------------------
  Function Registra() As Boolean
    ' On Error Resume Next


    If Modificato = False Then Return True


    ' Reached only when the listener reports changes. The fields are written back in the same
    ' order New_Load reads them, each text converted implicitly to the field's type.
    If MotoreOrario IsNot Nothing Then
      With MotoreOrario

        .general.lambda_g = txtlambdag.Text
        .general.Rhoc = txtrhoc.Text
        .general.psi_wf = txtpsi_wf.Text
        .general.R_f = txtR_f.Text
        .general.delta = txtdelta.Text
        .general.R_s_e = txtR_s_e.Text
        .general.R_s_i = txtR_s_i.Text
        .general.alpha = txtalpha.Text
        .general.beta = txtbeta.Text
        .general.tau = txttau.Text
        .general.theta_int_an = txttheta_int_an.Text
        .general.theta_int_amp = txttheta_int_amp.Text
        .general.theta_e_an = txttheta_e_an.Text
        .general.theta_e_amp = txttheta_e_amp.Text
        .general.A_f_tot = txtA_f_tot.Text
        .general.P = txtP.Text
        .general.f_f = txtf_f.Text
        .general.D_w_e = txtD_w_e.Text

        .usaTempAria = (cmbTemp.SelectedIndex = 1)

      End With

    End If
    ' Written even without an engine, which mirrors New_Load.
    Archivi.ClGlobal.prog.appendiceNaevlarix = (cmbNorma.SelectedIndex = 1)
    ' Clearing the dirty state means a second Registra with no new edits returns early without
    ' writing.
    dataListener.ResetListener()
    ' No path in this method returns False.
    Return True
  End Function
  Public Function getDescrizione() As String
    ' On Error Resume Next


    Dim res As String = cmbNorma.Text.Replace("Calcola con: ", "")
    ' Strips the fixed prefixes from both combo texts. For example, "Calcola con: X" and "Valuta
    ' la temperatura di set-point secondo: Y" produce "X, Y per temperatura set-point".
    res &= ", " & cmbTemp.Text.Replace("Valuta la temperatura di set-point secondo: ", "") & " per temperatura set-point"

    Return res


  End Function



  '--------------------------------------------------------------------------------------------------
  ' INIT DEL FORM
  '--------------------------------------------------------------------------------------------------
  Private Sub initForm()

    ' The four fraction boxes are set up as numeric boxes with identical parameters, which the f_*
    ' properties then read through Value.
    HelperTextBox.InitNumericTextbox(txtf_int_c, 1, 2, 0)
    HelperTextBox.InitNumericTextbox(txtf_sol_c, 1, 2, 0)
    HelperTextBox.InitNumericTextbox(txtf_H_c, 1, 2, 0)
    HelperTextBox.InitNumericTextbox(txtf_C_c, 1, 2, 0)


    ' Must exist before New_Load runs, because New_Load calls the listener without a Nothing
    ' check.
    dataListener = New Controlli.DataChangeListener

    dataListener.RegistraControllo(Panel1)
    dataListener.RegistraControllo(Panel3)

  End Sub


End Class
