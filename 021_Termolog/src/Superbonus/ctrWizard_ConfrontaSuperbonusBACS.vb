' Wizard page that lets the user pick a BACS control class, applies it to the shared
' WizardSuperbonus BACS object and shows the resulting efficiency table image. New_Load maps the
' stored ClasseBACS onto a combo index, a selection change runs BACS_ImpostaClasse and then
' BACS_Calcola, and Registra writes the chosen index back as the class.
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.BACS
Imports TERMOLOG.Archivi.BACS.BACS

Namespace Superbonus
Public Class ctrWizard_ConfrontaSuperbonusBACS

  Public Sub New()
    ' REQUIRED BY THE WINDOWS FORM DESIGNER
    InitializeComponent()

    'CUSTOM FUNC INIT()
    Init()
  End Sub

#Region "INIT"

  ''' <summary>
  ''' Item order matters: New_Load and Registra convert directly between SelectedIndex and
  ''' E_CLASSE_BACS, so each item's position must equal its class's numeric value.
  ''' </summary>
  Private Sub Init()
    On Error Resume Next
    cmbClasse.DropDownStyle = ComboBoxStyle.DropDownList
    cmbClasse.BeginUpdate()
    cmbClasse.Items.Clear()

    ' Id 0 marks the regulatory-minimum entry; the selection handler computes with class B for it.
    Dim elem As New clElementoCombo("Minimo da normativa", 0, String.Empty)
    cmbClasse.Items.Add(elem)

    elem = New clElementoCombo("A - Controllo avanzato e automazione", E_CLASSE_BACS.A, String.Empty)
    cmbClasse.Items.Add(elem)

    elem = New clElementoCombo("B - Controllo avanzato", E_CLASSE_BACS.B, String.Empty)
    cmbClasse.Items.Add(elem)

    elem = New clElementoCombo("C - Controllo standard", E_CLASSE_BACS.C, String.Empty)
    cmbClasse.Items.Add(elem)

    elem = New clElementoCombo("D - Nessun controllo", E_CLASSE_BACS.D, String.Empty)
    cmbClasse.Items.Add(elem)

    cmbClasse.DisplayMember = "Text"
    cmbClasse.ValueMember = "Id"
    cmbClasse.EndUpdate()

  End Sub

#End Region

#Region " Public "

  Public Sub New_Load()
    On Error Resume Next
    cmbClasse.SelectedIndex = CInt(ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.ClasseBACS)
  End Sub

  Public Function Controlla() As Boolean
    On Error Resume Next
    Return True
  End Function
  Public Sub Registra()
    On Error Resume Next
    ' Storing the index rather than elem.Id keeps the minimum entry as 0 instead of B, so New_Load
    ' selects that entry again.
    ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.ClasseBACS = CType(cmbClasse.SelectedIndex, E_CLASSE_BACS)
  End Sub

#End Region

#Region " Private "

  Private Sub BACS_Calcola()
    On Error Resume Next
    UseWaitCursor = True
    ' Errors are otherwise swallowed, so clearing first makes Err.Number reflect only the Calcola
    ' call.
    Err.Clear()
    ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.BACS.Calcola(ClGlobal.prog)

    Dim immaginePrecedente As System.Drawing.Image = PanelTarga.BackgroundImage
    If Err.Number <> 0 Then
      PanelTarga.BackgroundImage = Nothing
    Else
      PanelTarga.BackgroundImage = Strumenti.Immagini.CaricaImmagine(BACS_Immagini.OUTPUT_nomefileImmagine_TabellaEfficienza(ClGlobal.folderTemp))
    End If
    ' The replaced image is disposed only when it is no longer the panel's background, so the
    ' displayed image is never freed.
    If immaginePrecedente IsNot Nothing AndAlso immaginePrecedente IsNot PanelTarga.BackgroundImage Then immaginePrecedente.Dispose()
    PanelTarga.BackgroundImageLayout = ImageLayout.Zoom
    UseWaitCursor = False
  End Sub

  Private Sub BACS_ImpostaClasse(ByVal classe As E_CLASSE_BACS)
    On Error Resume Next
    ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.BACS.ImpostaClasse(classe)

    BACS_Calcola()
  End Sub

#End Region

  Private Sub cmbClasse_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbClasse.SelectedValueChanged
    If (cmbClasse.SelectedItem Is Nothing) Then Return
    Dim elem As clElementoCombo = CType(cmbClasse.SelectedItem, clElementoCombo)

    If (elem.Id = 0) Then
      'CLASSE MINIMO NORMATIVA
      BACS_ImpostaClasse(E_CLASSE_BACS.B)
    Else
      'CLASSE INPUT
      BACS_ImpostaClasse(CType(CInt(elem.Id), E_CLASSE_BACS))
    End If

    elem = Nothing
  End Sub

End Class
End Namespace
