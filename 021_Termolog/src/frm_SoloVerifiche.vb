''' <summary>
''' Dialog that lets the user run either the full calculation or only the checks, and, for projects
''' flagged as Lombardia, pick which building unit the result applies to. The constructor fills the
''' unit list and the intervention message, then leaves cancel set to True. Each button then sets
''' SoloVerifiche and cancel before closing, and the checks path also sets GuidUI. The caller reads
''' these public fields after the dialog closes. The full-calculation path does not set GuidUI; it
''' saves the chosen GUID through SetLastGUID instead.
''' </summary>
Public Class frm_SoloVerifiche

    Public SoloVerifiche As Boolean = False
    Public GuidUI As String = ""
    Public cancel As Boolean = False

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Call CaricaUI()
        Labelc.Text = My.Resources.Se_hai_introdotto_tutti_i_dati
        If TERMOLOG.Archivi.ClGlobal.prog.TipoIntervento_Legge90 = TERMOLOG.Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore Then
            Labelv.Text = My.Resources.L_intervento_scelto_è_sostituz
        Else
            Labelv.Text = My.Resources.L_intervento_scelto_riguarda_l
        End If

        SoloVerifiche = False
        ' cancel starts as True so that closing the window from the title bar counts as cancelled;
        ' only the two action buttons clear it.
        cancel = True
        BtnCalcIntero.Select()
    End Sub

    Private Sub CaricaUI()
        On Error Resume Next
        If TERMOLOG.Archivi.ClGlobal.prog.IsLombardia Then
            TableLayoutPanelTop.Show()
            TableLayoutPanelTop.Enabled = True
            ' The last saved GUID preselects the matching unit; if no unit matches, or the list is
            ' empty, the first entry is chosen below.
            Dim LastGUID As String = CENED20.ClCENED_Plus_2_0.GetLastGUID()
            For i As Integer = 0 To TERMOLOG.Archivi.ClGlobal.edificio.UnitàImmobiliari.Count - 1
                cmbUI.Items.Add(TERMOLOG.Archivi.ClGlobal.edificio.UnitàImmobiliari(i).Nome)
                If LastGUID <> "" AndAlso TERMOLOG.Archivi.ClGlobal.edificio.UnitàImmobiliari(i).GUID = LastGUID Then
                    cmbUI.SelectedIndex = i
                End If
            Next
            If cmbUI.SelectedIndex = -1 Then
                cmbUI.SelectedIndex = 0
            End If
            ' With centralised heating, a synthetic "Intero edificio" entry is appended and
            ' selected, and the panel is disabled so the user cannot change the choice.
            If TERMOLOG.Archivi.ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                cmbUI.Items.Add("Intero edificio")
                cmbUI.SelectedIndex = cmbUI.Items.Count - 1
                TableLayoutPanelTop.Enabled = False
                Exit Sub
            End If
        Else
            TableLayoutPanelTop.Enabled = False
        End If
    End Sub

    Private Function GetGUID() As String
        On Error Resume Next
        Dim guid = ""
        If cmbUI.SelectedIndex = -1 Then Return ""
        ' The whole-building entry is recognised by its text. Otherwise the combo index maps
        ' straight to UnitàImmobiliari, because the items were added in that order: index 2 reads
        ' the GUID of unit 2. If the lookup fails, On Error Resume Next leaves guid as "".
        If cmbUI.Text = "Intero edificio" Then
            guid = TERMOLOG.Archivi.ClGlobal.edificio.GUID
        Else
            guid = TERMOLOG.Archivi.ClGlobal.edificio.UnitàImmobiliari(cmbUI.SelectedIndex).GUID
        End If
        Return guid
    End Function

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click

        SoloVerifiche = False
        cancel = True
        Me.Close()
    End Sub

    Private Sub BtnCalcIntero_Click(sender As Object, e As EventArgs) Handles BtnCalcIntero.Click
        On Error Resume Next
        Dim guid As String = GetGUID()
        ' Saved so that the same unit is preselected the next time the dialog opens.
        CENED20.ClCENED_Plus_2_0.SetLastGUID(guid)
        SoloVerifiche = False
        cancel = False
        Me.Close()
    End Sub

    Private Sub btnVerif_Click(sender As Object, e As EventArgs) Handles btnVerif.Click
        ' When the BACS contribution is active, the user must answer Yes; any other answer returns
        ' with the dialog still open and the fields unchanged.
        If TERMOLOG.Archivi.ClGlobal.prog.EdificioNonDotatoDiSistemi_BACS = False Then
            Dim msg As String = My.Resources.Vuoi_eseguire_le_verifiche_di_
            msg += vbCrLf + vbCrLf + "Attenzione: è attivo il contributo dei sistemi di automazione e controllo dell'edificio (BACS); il loro contributo nel calcolo della prestazione e nella verifica dei requisiti minimi, previsto dalla direttiva (UE) 2018/844, non ancora è in vigore." + vbCrLf + "Disattivare il servizio BACS nel menù relazione per la produzione dei documenti richiesti dalla normativa attuale."
            If MsgBox(msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If
        SoloVerifiche = True
        GuidUI = GetGUID()
        cancel = False
        Me.Close()
    End Sub

End Class
