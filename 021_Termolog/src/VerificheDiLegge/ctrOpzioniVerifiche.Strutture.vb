' Runs a three-step dialog for configuring verifications, with one user control per step (report,
' structures, generators) docked in PanelElementi. All three controls are created at startup and
' receive the collective scenario loaded by CaricaScenario. pStep drives the Avanti/Indietro
' navigation, which jumps over any step whose control has Skip set; SettaTab_RispettoIntervento
' sets those flags from the intervention type or, in certification-only mode, from the scenario.
' Moving past the last step validates and saves, then closes with OK. A jump request from a child
' control closes the dialog with Retry and leaves the destination in TabGoTo/TagGoTo.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Namespace VerificheDiLegge
Partial Public Class frmOpzioniVerifiche

    ''' <summary>
    ''' Current step, 1-based. btnAvanti can raise it to pStepTot + 1 (4), which means "finish and
    ''' save"; it never goes past 4.
    ''' </summary>
    Dim pStep As Integer = 1
    ''' <summary>
    ''' When pStep equals this value, SetStep labels the forward button SALVA instead of AVANTI.
    ''' </summary>
    Dim pStepTot As Integer = 3

#Region " Form "

    ''' <summary>
    ''' Set only in certification-only mode by CaricaScenario and Nothing otherwise; each step
    ''' control gets this same reference when it is created.
    ''' </summary>
    Private pScenarioCollettivo As Certificazione.Scenario

    Public Sub New()

        ' La chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        ' init Form
        init_Form()

    End Sub

    Private WithEvents ctrRelazione As ctrOpzioniVerifiche_Relazione
    Private WithEvents ctrStrutture As ctrOpzioniVerifiche_Strutture
    Private WithEvents ctrGeneratori As ctrOpzioniVerifiche_Generatori

    ''' <summary>
    ''' True if any child control that has been created reports pending changes; a control that does
    ''' not exist counts as unchanged.
    ''' </summary>
    Private ReadOnly Property Modificato As Boolean
        Get
            If ctrRelazione IsNot Nothing AndAlso ctrRelazione.Modificato Then Return True
            If ctrStrutture IsNot Nothing AndAlso ctrStrutture.Modificato Then Return True
            If ctrGeneratori IsNot Nothing AndAlso ctrGeneratori.Modificato Then Return True
            Return False
        End Get
    End Property

    ''' <summary>
    ''' With exactly one property unit, its GUID is used unless SuperBonus is on; with zero or
    ''' several units, the project's UIBonusFiscali value is always returned.
    ''' </summary>
    Private ReadOnly Property GUID_UI As String
        Get
            If ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                If ClGlobal.prog.SuperBonus Then
                    Return ClGlobal.prog.UIBonusFiscali
                Else
                    Return ClGlobal.edificio.UnitàImmobiliari(0).GUID
                End If
            End If

            Return ClGlobal.prog.UIBonusFiscali
        End Get
    End Property

    Private Sub init_Form()
        On Error Resume Next

        ' setto le caratteristiche della form 
        Me.Text = "Configura le verifiche"

        ' The scenario must be loaded before the Init calls, because each control copies
        ' pScenarioCollettivo only at creation time.
        CaricaScenario()

        InitRelazione()
        InitStrutture()
        InitGeneratori()

    End Sub

    ''' <summary>
    ''' Sets the Skip flags that navigation and SetStep read. In certification-only mode they depend
    ''' only on whether the scenario replaces structures or generators. Otherwise structures are
    ''' skipped for first- and second-level important renovations, and generators are decided per
    ''' intervention type below.
    ''' </summary>
    Private Sub SettaTab_RispettoIntervento()
        On Error Resume Next

        If ClGlobal.prog.SoloCERTIFICAZIONE Then
            ctrStrutture.Skip = Not pScenarioCollettivo.HaSostituzioneDiStruttura

            ctrGeneratori.Skip = Not pScenarioCollettivo.HaSostituzioneDiGeneratore

            Return
        End If

        ' Example: a second-level important renovation sets structures Skip = True, and the Select
        ' below then sets generators Skip = False, so the wizard goes straight from report to
        ' generators.
        ctrStrutture.Skip = ClGlobal.prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello OrElse
                            ClGlobal.prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello

        Select Case ClGlobal.prog.TipoIntervento_Legge90

            Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro,
                    Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ampliamento_di_un_edificio_esistente_collegato_a_impianto_termico_esistente,
                    Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione,
                    Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello,
                    Archivi.clProgetto.E_INTERVENTI_LEGGE90.ProgettoEnergiaQuasiZero

                ctrGeneratori.Skip = False

            Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto,
                    Archivi.clProgetto.E_INTERVENTI_LEGGE90.VariazFunzImpianto

                ' For these intervention types, generators are shown only when the project is
                ' flagged as Emilia-Romagna.
                ctrGeneratori.Skip = Not ClGlobal.prog.IsEmiliaRomagna

            Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.ImpiantoTermico,
                    Archivi.clProgetto.E_INTERVENTI_LEGGE90.Nuova_installazione

                ' Generators are shown when either the intervention involves the system or the
                ' generator is replaced, and skipped only when both flags are false.
                If ClGlobal.prog.boolIntervento_Coinvolge_Impianto Then
                    ctrGeneratori.Skip = False
                Else
                    If ClGlobal.prog.boolSostituzione_Generatore Then
                        ctrGeneratori.Skip = False
                    Else
                        ctrGeneratori.Skip = True
                    End If
                End If

            Case Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello
                ctrGeneratori.Skip = False
            ' Other intervention types leave the generators' Skip flag as it was.
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Outside certification-only mode this only clears the scenario. Otherwise it loads the
    ''' scenarios for the unit from the temp folder and picks either the stored SuperBonus scenario
    ''' by GUID or the collective scenario.
    ''' </summary>
    Private Sub CaricaScenario()
        On Error Resume Next

        pScenarioCollettivo = Nothing

        If ClGlobal.prog.SoloCERTIFICAZIONE = False Then Return

        Dim scenari As New Certificazione.Scenari(GUID_UI, ClGlobal.folderTemp)

        scenari.Carica(True, "")

        If ClGlobal.prog.SuperBonus = False Then
            pScenarioCollettivo = scenari.GetScenarioCollettivo(GUID_UI, ClGlobal.folderTemp)
        Else
            pScenarioCollettivo = scenari.Find(ClGlobal.prog.SuperBonus_GUID_Scenario)
        End If

    End Sub

    ''' <summary>
    ''' Skip flags are recomputed before SetStep because SetStep reads them to decide whether step 1
    ''' already shows SALVA.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next

        pStep = 1
        SettaTab_RispettoIntervento()

        SetStep()

        MostraRelazione()

    End Sub

    ''' <summary>
    ''' Validates structures first and stops at the first failure; the report step has no check
    ''' here.
    ''' </summary>
    Private Function Controlla() As Boolean

        If Not ControllaStrutture() Then Return False
        If Not ControllaGeneratori() Then Return False

        Return True

    End Function

    ''' <summary>
    ''' Saves only after Controlla passes, writing report, structures and generators in that order.
    ''' </summary>
    Private Function Registra() As Boolean
        On Error Resume Next

        If Not Controlla() Then Return False

        RegistraRelazione()
        RegistraStrutture()
        RegistraGeneratori()

        Return True

    End Function

    ''' <summary>
    ''' Hides every step control and then shows only the current one. The forward button reads SALVA
    ''' on the last step, and also earlier when every later step is skipped. Example: on step 1 with
    ''' both flags set, SALVA shows, and one click walks through steps 2 and 3 to 4 and saves.
    ''' </summary>
    Private Sub SetStep()
        On Error Resume Next

        If ctrRelazione IsNot Nothing Then ctrRelazione.Visible = False
        If ctrStrutture IsNot Nothing Then ctrStrutture.Visible = False
        If ctrGeneratori IsNot Nothing Then ctrGeneratori.Visible = False

        Me.btnIndietro.Enabled = pStep > 1

        If pStep = pStepTot Then
            btnAvanti.Text = "SALVA"
        Else
            btnAvanti.Text = "AVANTI"
        End If

        Select Case pStep

            Case 1

                ' The Init call returns at once if the control already exists, so re-entering a
                ' step never adds a second copy to the panel.
                InitRelazione()
                MostraRelazione()
                ctrRelazione.Visible = True

                If ctrStrutture.Skip AndAlso ctrGeneratori.Skip Then
                    btnAvanti.Text = "SALVA"
                End If

            Case 2

                InitStrutture()
                MostraStrutture()
                ctrStrutture.Visible = True

                If ctrGeneratori.Skip Then
                    btnAvanti.Text = "SALVA"
                End If

            Case 3

                InitGeneratori()
                MostraGeneratori()
                ctrGeneratori.Visible = True


        End Select


    End Sub

    ''' <summary>
    ''' Gestione tab/step
    ''' </summary>
    ''' <param name="tag"></param>
    ''' <param name="tab"></param>
    ''' <remarks></remarks>
    Private Sub VaiA(tag As String, tab As frmErrori.E_ERRORE) Handles ctrStrutture.VaiA, ctrGeneratori.VaiA
        ' Handles jump requests from the structures and generators controls. It stores the
        ' destination and offers to save pending changes; any answer other than No saves. It then
        ' closes with Retry so the caller can read TabGoTo and TagGoTo.
        On Error Resume Next

        TabGoTo = tab
        TagGoTo = tag

        If Modificato Then
            If MsgBox("Vuoi salvare le modifiche in sospeso?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Resources.Attenzione) <> MsgBoxResult.No Then
                Registra()
            End If
        End If

        ' FormClosing keeps Retry rather than replacing it with Cancel, so the caller still sees
        ' the jump request after the user abandons changes.
        Me.DialogResult = Windows.Forms.DialogResult.Retry
        Me.Close()

    End Sub

#End Region

    ''' <summary>
    ''' Written only by VaiA; meaningful to the caller when the dialog returned Retry.
    ''' </summary>
    Public Property TabGoTo As frmErrori.E_ERRORE

    Public Property TagGoTo As String

#Region " Relazione "

    Private Sub InitRelazione()
        On Error Resume Next

        ' Guard so that later calls from SetStep reuse the existing control.
        If ctrRelazione Is Nothing = False Then Exit Sub

        ctrRelazione = New ctrOpzioniVerifiche_Relazione
        ctrRelazione.CreateControl()
        ctrRelazione.Dock = DockStyle.Fill
        Me.PanelElementi.Controls.Add(ctrRelazione)

        ctrRelazione.ScenarioCollettivo = pScenarioCollettivo

    End Sub

    ''' <summary>
    ''' In certification-only mode the title shows the scenario, otherwise the first building's name
    ''' and city. The report control then copies the district-heating flag from the generators
    ''' control, which init_Form has already created.
    ''' </summary>
    Private Sub MostraRelazione()
        On Error Resume Next

        If ClGlobal.prog.SoloCERTIFICAZIONE Then
            If pScenarioCollettivo Is Nothing Then
                Me.lblTitolo.Text = "Nessuno scenario selezionato"
            Else
                Me.lblTitolo.Text = String.Format("Verifiche per: {0}", pScenarioCollettivo.Descrizione)
            End If
        Else
            Me.lblTitolo.Text = String.Format("Verifiche per: {0} - {1}", ClGlobal.edificio.Edifici(0).Nome, ClGlobal.edificio.Edifici(0).Città.ToString)
        End If

        If ctrRelazione Is Nothing Then Exit Sub
        ctrRelazione.UsoTeleriscaldamentoHW = Me.ctrGeneratori.UsoTeleriscaldamentoHW

        ctrRelazione.New_Load()

    End Sub

    Private Sub RegistraRelazione()
        On Error Resume Next

        If ctrRelazione Is Nothing Then Exit Sub

        ctrRelazione.Registra()

    End Sub

    ''' <summary>
    ''' For near-zero-energy buildings, the intervention type is temporarily switched to envelope
    ''' requalification. SettaTab then computes the flags as for that case (generators shown), and
    ''' the original type is restored before the children refresh their own state.
    ''' </summary>
    Private Sub ctrRelazione_CambiatoIntervento(sender As Object, e As EventArgs) Handles ctrRelazione.CambiatoIntervento
        On Error Resume Next

        Dim ForzaNuoviEdifici As Boolean = False

        Dim tmp1 As Archivi.clProgetto.E_INTERVENTI_LEGGE90 = ClGlobal.prog.TipoIntervento_Legge90

        If ClGlobal.prog.EdificioEnergiaQuasiZero Then
            ClGlobal.prog.TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
            ForzaNuoviEdifici = True
        End If
        SettaTab_RispettoIntervento()
        If ForzaNuoviEdifici Then ClGlobal.prog.TipoIntervento_Legge90 = tmp1
        ctrStrutture.Aggiorna_RispettoIntervento()
        ctrGeneratori.Aggiorna_RispettoIntervento()

    End Sub

#End Region

#Region " Struttura "

    Private Sub InitStrutture()
        On Error Resume Next

        If ctrStrutture Is Nothing = False Then Exit Sub

        ctrStrutture = New ctrOpzioniVerifiche_Strutture
        ctrStrutture.CreateControl()
        ctrStrutture.Dock = DockStyle.Fill
        Me.PanelElementi.Controls.Add(ctrStrutture)

        ctrStrutture.ScenarioCollettivo = pScenarioCollettivo

        ctrStrutture.CaricaElementi()

    End Sub

    Private Sub MostraStrutture()
        On Error Resume Next

        Me.lblTitolo.Text = My.Resources.Resources.Strutture

        If ctrStrutture Is Nothing Then Exit Sub

        ctrStrutture.New_Load()

    End Sub

    ''' <summary>
    ''' A control that is missing or skipped counts as valid, so a hidden step never blocks saving
    ''' or closing.
    ''' </summary>
    Private Function ControllaStrutture() As Boolean
        On Error Resume Next

        If ctrStrutture Is Nothing Then Return True
        If ctrStrutture.Skip Then Return True

        Return ctrStrutture.Controlla()

    End Function

    Private Sub RegistraStrutture()
        On Error Resume Next

        If ctrStrutture Is Nothing Then Exit Sub

        ctrStrutture.Registra()

    End Sub

#End Region

#Region " Generatore "

    Private Sub InitGeneratori()
        On Error Resume Next

        If ctrGeneratori Is Nothing = False Then Exit Sub

        ctrGeneratori = New ctrOpzioniVerifiche_Generatori
        ctrGeneratori.CreateControl()
        ctrGeneratori.Dock = DockStyle.Fill
        Me.PanelElementi.Controls.Add(ctrGeneratori)

        ctrGeneratori.ScenarioCollettivo = pScenarioCollettivo

        ctrGeneratori.CaricaElementi()

    End Sub

    Private Sub MostraGeneratori()
        On Error Resume Next

        Me.lblTitolo.Text = "Generatori"

        If ctrGeneratori Is Nothing Then Exit Sub

        ctrGeneratori.New_Load()

    End Sub

    Private Function ControllaGeneratori() As Boolean
        On Error Resume Next

        If ctrGeneratori Is Nothing Then Return True
        If ctrGeneratori.Skip Then Return True

        Return ctrGeneratori.Controlla()

    End Function

    Private Sub RegistraGeneratori()
        On Error Resume Next

        If ctrGeneratori Is Nothing Then Exit Sub

        ctrGeneratori.Registra()

    End Sub

#End Region

#Region " Tab "

    Private Sub btnIndietro_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click
        On Error Resume Next

        ' Steps back by one, never below 1. Landing on a skipped step clicks again, which recurses
        ' further back. Example: from step 3 with structures skipped, 3 goes to 2 (skipped) and
        ' then to 1. Step 1 is never skipped, so the recursion stops there.
        If pStep > 1 Then pStep -= 1

        Select Case pStep

            Case 1

            Case 2

                If ctrStrutture.Skip Then
                    Me.btnIndietro.PerformClick()
                    Exit Sub
                End If

            Case 3

                If ctrGeneratori.Skip Then
                    Me.btnIndietro.PerformClick()
                    Exit Sub
                End If

        End Select

        SetStep()

    End Sub

    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click
        On Error Resume Next

        ' Raises pStep by one, up to 4. Skipped steps recurse forward the same way, and reaching 4
        ' triggers the save.
        If Not pStep > pStepTot Then
            pStep += 1
        End If

        Select Case pStep

            Case 1

            Case 2

                If ctrStrutture.Skip Then
                    Me.btnAvanti.PerformClick()
                    Exit Sub
                End If

            Case 3

                If ctrGeneratori.Skip Then
                    Me.btnAvanti.PerformClick()
                    Exit Sub
                End If


            Case 4  ' Fine

                If Registra() Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                Else
                    ' Validation failed: pStep is still 4, so the back click lowers it to 3 (or
                    ' earlier if that step is skipped) and redisplays it through its own SetStep.
                    Me.btnIndietro.PerformClick()
                    Exit Sub
                End If


        End Select

        SetStep()

    End Sub

#End Region

#Region " Gestione Form "

    Private Sub frmOpzioniVerifiche_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' The first step is set up only once the form is shown, after the constructor has created
        ' the controls.
        Mostra()
    End Sub

    Private Sub frmOpzioniVerifiche_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Runs on every close, including the OK and Retry paths. Failing validation cancels the
        ' close. If children still report changes, the user must confirm abandoning them.
        On Error Resume Next

        If Not Controlla() Then
            e.Cancel = True
            Exit Sub
        End If

        If Modificato Then
            If MsgBox(Programma.Msgbox_Abbandonare, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Resources.Attenzione) = MsgBoxResult.No Then
                e.Cancel = True
                Exit Sub
            Else
                ' Abandoning reverts the report control's edits and marks the dialog as cancelled,
                ' unless a jump to another tab was requested.
                If ctrRelazione IsNot Nothing Then ctrRelazione.Annulla()
                If Me.DialogResult <> DialogResult.Retry Then Me.DialogResult = DialogResult.Cancel
            End If
        End If

    End Sub

#End Region

End Class
End Namespace
