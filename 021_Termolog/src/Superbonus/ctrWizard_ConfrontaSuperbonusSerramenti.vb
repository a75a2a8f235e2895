' Reads and writes a wizard page's glazing type, frame type and shading data on the shared
' ctrWizard_ConfrontaSuperbonus.WizardSuperbonus object. Init fills both combo boxes at
' construction. New_Load then restores their selections and enables each part only when its
' intervention (F for windows, G for shading) is flagged. Controlla and Registra touch the shading
' sub-control only while it is enabled, so New_Load must run first.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Superbonus.clWizard_ConfrontaSuperbonus
Imports RensaTra.Controlli

Namespace Superbonus
Public Class ctrWizard_ConfrontaSuperbonusSerramenti


#Region "Costruttori"

    Sub New() ' richiesto da Progettazione Windows Form.

        InitializeComponent()

        ' in Initialize aggiungere qualsiasi inizializzazione aggiunta dopo la chiamata a InitializeComponent().
        Init()

    End Sub

    Private Sub Init()
        On Error Resume Next

        cmbVetro.BeginUpdate()
        cmbVetro.Items.Clear()
        ' The position of each item is the integer saved in TipoVetro, so reordering the list
        ' changes the meaning of stored values.
        cmbVetro.Items.Add(My.Resources.serr_Vetrata_doppia_o_tripla)
        cmbVetro.Items.Add(My.Resources.serr_Vetrata_doppia_con_bassa_emissivita)
        cmbVetro.Items.Add(My.Resources.serr_Singolo_vetro)

        ' AGGIORNA CONTROLLO
        cmbVetro.EndUpdate()
        cmbVetro.SelectedIndex = 0

        With cmbTelaio
            .Items.Clear()
            ' The same rule applies to TipoTelaio: each frame material's position is its saved
            ' value.
            .Items.Add(My.Resources.serr_Poliuretano)
            .Items.Add(My.Resources.serr_PVC_profilo_vuoto)
            .Items.Add(My.Resources.serr_Legno)
            .Items.Add(My.Resources.serr_Metallo_Legno)
            .Items.Add(My.Resources.serr_Metallo)
            .SelectedIndex = 0
        End With
    End Sub

#End Region

    Public Sub New_Load()
        On Error Resume Next
        ' in NEW_LOAD caricare qualsiasi oggetto che deve essere caricato prima di uscire dalla creazione


        PanelSerramento.Enabled = ctrWizard_ConfrontaSuperbonus.WizardSuperbonus(TipoInterventi.F)

        ' If a stored index is outside the list, the error is skipped and the combo keeps index 0
        ' from Init.
        cmbVetro.SelectedIndex = ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.TipoVetro
        cmbTelaio.SelectedIndex = ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.TipoTelaio

        CtrConfronta_Schermature1.Enabled = ctrWizard_ConfrontaSuperbonus.WizardSuperbonus(TipoInterventi.G)
        CtrConfronta_Schermature1.New_Load(ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.Schermature)
    End Sub

    Public Function Controlla() As Boolean
        On Error Resume Next
        If Me.CtrConfronta_Schermature1.Enabled Then
            ' Only a failure reported by an enabled sub-control makes the page invalid.
            If Not Me.CtrConfronta_Schermature1.Controlla Then
                Return False
            End If
        End If
        Return True
    End Function

    Public Sub Registra()
        On Error Resume Next
        ' The selections are written back even when PanelSerramento is disabled.
        ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.TipoVetro = cmbVetro.SelectedIndex
        ctrWizard_ConfrontaSuperbonus.WizardSuperbonus.TipoTelaio = cmbTelaio.SelectedIndex

        If Me.CtrConfronta_Schermature1.Enabled Then
            Me.CtrConfronta_Schermature1.Registra()
        End If
    End Sub
End Class
End Namespace
