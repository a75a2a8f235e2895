' Lets the user pick a replacement in one of two views: CtrConfrontaIntervento1 for a direct
' intervention or CtrTabConfrontaNew1 for scenarios. Two link labels swap which view is in front
' and set the scenario flag. The constructor loads the intervention view, and OnShown refreshes it
' and hides options not offered here. On OK, scenario mode copies the chosen scenario into public
' properties and requires one; otherwise the intervention view saves.
Imports TERMOLOG.Archivi.Certificazione

Imports RensaTra

Public Class frmConfronta_Sostituzione
    Inherits LogicalForm

  Property Modificato As Boolean

  ''' <summary>
  ''' True after the Tutorial link was clicked; chooses the OK path and what Registra reads.
  ''' Defaults to False, so the intervention path applies until that link is used.
  ''' </summary>
  Property scenario() As Boolean
  Property scenarioSelezionato() As Scenario
  Property guidUISelezionata As String = ""

  Sub New(ByVal _Edificio As Archivi.Edificio.Edificio,
          ByVal _GUID_EI_2012 As String,
          ByVal _progettoCorrente As Archivi.clProgetto,
          ByVal _FolderTemp As String,
          Optional ByVal _EliminaGeneratore As Boolean = False,
          Optional ByVal _SostituzioneDaCtrDispersioni As Boolean = False)

    ' This call is required by the designer.
    InitializeComponent()

    ' AutoSize is disabled so the height can be matched to the tab control and both views fill the
    ' same space.
    CtrConfrontaIntervento1.AutoSize = False
    CtrConfrontaIntervento1.Height = CtrTabConfrontaNew1.Height

    CtrConfrontaIntervento1.New_LOAD(_Edificio,
                                     _GUID_EI_2012,
                                     _progettoCorrente,
                                     _FolderTemp,
                                     _EliminaGeneratore,
                                     False,
                                     True,
                                     "")

    CtrTabConfrontaNew1.Visible = True

  End Sub

  Protected Overrides Sub OnShown(e As EventArgs)
    MyBase.OnShown(e)

    ' Hiding runs after Aggiorna; chkEliminaStruttura is unchecked before being hidden so it
    ' cannot stay checked unseen.
    CtrConfrontaIntervento1.Aggiorna()

    CtrConfrontaIntervento1.btnCreazioneRapida.Visible = False
    CtrConfrontaIntervento1.nascondiColoreSerramento = True
    CtrConfrontaIntervento1.chkTutteFinestre.Visible = False
    CtrConfrontaIntervento1.chkEliminaStruttura.Checked = False
    CtrConfrontaIntervento1.chkEliminaStruttura.Visible = False
    CtrConfrontaIntervento1.CtrConfronta_Costi1.Visible = False
    CtrConfrontaIntervento1.PanelStruttura_Estensione.Visible = False
  End Sub

  Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelTutorial.LinkClicked, LinkLabelTERMOLOG.LinkClicked
    On Error Resume Next

    ' Moves the underline Line1 beneath whichever link raised the event.
    Line1.Left = sender.Left
    Line1.Width = sender.Width

    If sender Is LinkLabelTERMOLOG Then
      scenario = False

      CtrConfrontaIntervento1.BringToFront()
      LinkLabelTERMOLOG.ForeColor = Color.Black
      LinkLabelTutorial.ForeColor = Color.Silver
    ElseIf sender Is LinkLabelTutorial Then
      scenario = True

      CtrTabConfrontaNew1.BringToFront()

      LinkLabelTERMOLOG.ForeColor = Color.Silver
      LinkLabelTutorial.ForeColor = Color.Black

      ' An empty Tag marks the scenario view as not yet loaded, so New_Load and selezionaQualcosa
      ' run only on its first visit.
      If CtrTabConfrontaNew1.Tag = "" Then
        CtrTabConfrontaNew1.New_Load()
        CtrTabConfrontaNew1.selezionaQualcosa()
      End If
    End If
  End Sub

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

    ' With no scenario selected, a message is shown and the dialog stays open without a
    ' DialogResult.
    If scenario Then
      Registra()

      If scenarioSelezionato Is Nothing Then
        MsgBox("Non hai selezionato nessun scenario da applicare", vbInformation, My.Resources.Attenzione)
      Else
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
      End If
    Else
      CtrConfrontaIntervento1.Salva()
      Me.DialogResult = Windows.Forms.DialogResult.OK
      Me.Close()
    End If


  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub InitForm()

  End Sub

  Public Sub New_Load()
  End Sub

  Private Sub Mostra()
  End Sub


  Private Sub Registra()
    ' Cleared first so that outside scenario mode guidUISelezionata is left empty.
    guidUISelezionata = ""

    If scenario Then
      scenarioSelezionato = CtrTabConfrontaNew1.Scenario
      guidUISelezionata = CtrTabConfrontaNew1.guidUISelezionata
    End If
  End Sub

  ''' <summary>
  ''' Selects the first entry of both combo boxes.
  ''' </summary>
  Public Sub Preseleziona(NomeStruttura As String)
    CtrConfrontaIntervento1.cmbTipoIntervento.SelectedIndex = 0
    CtrConfrontaIntervento1.cmbTipo.SelectedIndex = 0
  End Sub
End Class
