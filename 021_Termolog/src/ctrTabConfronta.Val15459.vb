' Runs the economic and bonus evaluations of the renovation scenarios shown in the current tree,
' and opens the dialogs that create, edit and print them. The methods share
' pScenarioSelezionatoDallUtente, the scenario that Setta_ScenarioSelezionatoDallUtente sets from
' a tree node. Calcola_SingoloVAN reads its inputs from txtR, txtRi, txtPeriodo and txtPayback and
' writes VAN, IP and TempoRitorno back onto that scenario. The calling methods then delete the
' scenario's file, save it again and build its HTML comparison, in that order. Tree nodes are
' named by scenario GUID, so selection is restored by name after Scenari_Mostra rebuilds the tree.
Partial Public Class ctrTabConfronta
    Inherits System.Windows.Forms.UserControl

#Region " Properties "

#End Region

#Region " 15459-ECOBONUS "
    ''' <summary>
    ''' Refreshes the payback and ecobonus evaluations of the selected scenario. Only when the
    ''' project's SuperBonus flag is set does it record this scenario and the selected unit as the
    ''' fiscal-bonus target, rerun deductions and savings, and classify the intervention for
    ''' Legge90.
    ''' </summary>
    Private Sub Calcola_ConsolidaRisultati_Legge90()
        pScenarioSelezionatoDallUtente.AggiornaTempoRitornoSemplice()
        pScenarioSelezionatoDallUtente.TempoRitornoSemplice.Calcola(Nothing)

        pScenarioSelezionatoDallUtente.AggiornaValutazioneEcobonus()
        pScenarioSelezionatoDallUtente.ValutazioneEcobonus.Calcola()

        With Archivi.ClGlobal.prog
            If .SuperBonus Then
                .SuperBonus_GUID_Scenario = pScenarioSelezionatoDallUtente.GUID
                .UIBonusFiscali = GUID_Selezionata
                ' If the selected GUID is the building itself, every unit counts, so a building
                ' with 8 units gives 8; any other selection gives 1. IIf evaluates both branches,
                ' so Count is read in either case.
                .NrUIBonusFiscali = CInt(IIf(GUID_Selezionata = Archivi.ClGlobal.edificio.GUID, Archivi.ClGlobal.edificio.UnitàImmobiliari.Count, 1))
                BonusFiscali.ctrDetrazioni.SettaDatiScenario(pScenarioSelezionatoDallUtente)
                pScenarioSelezionatoDallUtente.AggiornaValutazioneDetrazioni(False, Termolog.Archivi.ClGlobal.Compenso)
                pScenarioSelezionatoDallUtente.calcolaRisparmioEP()
                RisparmioSemplificato_Calcola(pScenarioSelezionatoDallUtente)

                ' Clearing the flag on every scenario before setting it on this one leaves exactly
                ' one scenario marked, and the tree icons are then refreshed to match.
                pScenari.ForEach(Sub(p As Archivi.Certificazione.Scenario) p.CalcolatoInSuperBonus = False)
                pScenarioSelezionatoDallUtente.CalcolatoInSuperBonus = True
                Scenari_SistemaIconcine()
                ' With no intervention type assigned, the Legge90 fields below keep whatever
                ' values they already had.
                If pScenarioSelezionatoDallUtente.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.NONASSEGNATO Then
                    Exit Sub
                End If

                ' Sostituzione_infissi is only a default and is overwritten below. Opaque or
                ' window replacement gives second-level major renovation above 25% of the surface
                ' (30% qualifies) and envelope requalification at 25% or less. Otherwise a
                ' generator replacement gives generator-only. If none of these applies, the
                ' default stays.
                .TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.Sostituzione_infissi
                .boolIntervento_Coinvolge_Impianto = False
                .boolSostituzione_Generatore = pScenarioSelezionatoDallUtente.HaSostituzioneDiGeneratore()

                If pScenarioSelezionatoDallUtente.HaSostituzioneDiOpache(True) OrElse pScenarioSelezionatoDallUtente.HaSostituzioneDiSerramenti() Then
                    If pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiInput.InterventoSuperficiePerc > 25 Then
                        .TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_secondo_livello
                    Else
                        .TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_intervento_che_interessa_l_involucro
                    End If
                Else
                    If pScenarioSelezionatoDallUtente.HaSostituzioneDiGeneratore() Then
                        .TipoIntervento_Legge90 = Archivi.clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_sostituzione_del_solo_generatore_di_calore
                    End If
                End If

            End If


        End With
    End Sub
#Region " 15459 "
    Public Sub Val15459_Nuovo()
        ' With Resume Next, a failing step is skipped and the next one still runs. For example, a
        ' missing node makes EnsureVisible fail silently.
        On Error Resume Next
        If CheckDemo() Then Exit Sub

        Dim s As String = NomeUI & My.Resources._Nuovo_scenario_precalcolato

        Using frm As New UNI15459.frmConfronta_15459
            frm.Text = s
            ' The new scenario is built for the current selection's GUID and temp folder. It joins
            ' pScenari only if the dialog returns OK, and the node of that last-added scenario is
            ' then selected.
            frm.Scenario = New Archivi.Certificazione.Scenario(GUID_Selezionata, pFoldertemp)
            frm.Scenario.PrecalcolatoPerVAN = True
            frm.Scenario.Note = My.Resources.Scenario_precalcolato_per_la_v
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                pScenari.Add(frm.Scenario)
                Scenari_Mostra(False)
                AlberoCorrente.SelectedNode = AlberoCorrente.FindNodeByName(pScenari(pScenari.Count - 1).GUID)
                AlberoCorrente.SelectedNode.EnsureVisible()
            End If
        End Using
    End Sub
    Public Sub Val15459_Modifica()
        On Error Resume Next
        If CheckDemo() Then Exit Sub
        ' A negative index means no scenario is selected, which leads to the message at the
        ' bottom.
        Dim Id As Integer = Scenario_GetID()
        If Id >= 0 Then
            ' The caption keeps only the part of the intervention-type description before the
            ' first colon.
            Dim s As String = NomeUI & " - " & Archivi.Globale.GetEnumDescription(pScenari(Id).TipoDiIntervento).Split(":"c)(0)
            Using frm As New UNI15459.frmConfronta_15459
                frm.Text = s
                ' The dialog receives the list's own scenario object, and its economic evaluation
                ' is refreshed before the dialog is shown.
                frm.Scenario = pScenari(Id)
                frm.Scenario.AggiornaValutazioneEconomica()
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Scenari_Mostra(True)
                End If
            End Using
        Else
            MsgBox(My.Resources.Seleziona_uno_scenario_o_un_in, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, My.Resources.Attenzione)
        End If
    End Sub

    Public Sub Calcola_Val15459_Tutto()
        ' The payback may equal the period but not exceed it, so payback 12 with period 10 is
        ' rejected. The two rates must also differ.
        If CInt(txtPayback.Value) > CInt(txtPeriodo.Value) Then
            MsgBox(My.Resources.Il_periodo_di_payback_richiest, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            Exit Sub
        Else
            If CDbl(txtR.Value) = CDbl(txtRi.Value) Then
                MsgBox(My.Resources.Il_tasso_di_interesse_non_può_, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                Exit Sub
            End If
        End If

        ' The panel's visibility is saved here and restored after the loop, and the progress bar
        ' stays shown meanwhile.
        Dim PanelGUID_UI_EI_Visible As Boolean = PanelGUID_UI_EI.Visible
        PanelGUID_UI_EI.Visible = False
        StepProgress.Visible = True
        StepProgress.StepVisibile = False

        ' Non-selectable nodes are skipped. Each remaining node becomes the current scenario and
        ' is saved and calculated. Its file is then deleted and saved again so that it holds the
        ' new results, and its HTML comparison is generated.
        For i = 0 To AlberoCorrente.Nodes.Count - 1
            If Not AlberoCorrente.Nodes(i).Selectable Then Continue For
            AlberoCorrente.SelectedNode = AlberoCorrente.Nodes(i)
            Setta_ScenarioSelezionatoDallUtente(AlberoCorrente.SelectedNode)
            pScenarioSelezionatoDallUtente.Salva()
            Calcola_SingoloVAN()

            Dim s As String = pScenarioSelezionatoDallUtente.dammiNomeFile
            If IO.File.Exists(s) Then
                IO.File.Delete(s)
            End If
            pScenarioSelezionatoDallUtente.Salva()
            CtrRisultati15459.HTML_CreaConfronto_15459(pScenarioSelezionatoDallUtente, NomeUI)
        Next
        Scenari_Mostra(False)
        ' After the tree is rebuilt, only the first selectable node is selected, then the loop
        ' stops.
        For i = 0 To AlberoCorrente.Nodes.Count - 1
            If Not AlberoCorrente.Nodes(i).Selectable Then Continue For
            AlberoCorrente.SelectedNode = AlberoCorrente.Nodes(i)
            AlberoCorrente.SelectedNode.EnsureVisible()
            Setta_ScenarioSelezionatoDallUtente(AlberoCorrente.SelectedNode)
            Exit For
        Next
        PanelGUID_UI_EI.Visible = PanelGUID_UI_EI_Visible
        StepProgress.Visible = False
        TabControlAdvCONFRONTA.SelectedTab = Tab15459

    End Sub
    ''' <summary>
    ''' Later methods walk AlberoCorrente, so pointing it at AdvTree2 makes them work on that tree
    ''' while AdvTree1 is hidden.
    ''' </summary>
    Public Sub Setup_Diagnosi()

        On Error Resume Next

        SplitContainer1.Panel1Collapsed = False
        AdvTree1.Visible = False
        Button1.Visible = True
        AlberoCorrente = AdvTree2


    End Sub
    ''' <summary>
    ''' Runs the same checks and save sequence as Calcola_Val15459_Tutto, but for the selected
    ''' scenario only. It stops when no scenario is selected.
    ''' </summary>
    Public Sub Calcola_Val15459()
        On Error Resume Next


        If Not UtenteHaSelezionatoUnoScenario(False) Then
            Exit Sub
        End If
        If CInt(txtPayback.Value) > CInt(txtPeriodo.Value) Then
            MsgBox(My.Resources.Il_periodo_di_payback_richiest, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, My.Resources.Attenzione)
            Exit Sub
        Else
            If CDbl(txtR.Value) = CDbl(txtRi.Value) Then
                MsgBox(My.Resources.Il_tasso_di_interesse_non_può_, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, My.Resources.Attenzione)
                Exit Sub
            End If
        End If


        Dim PanelGUID_UI_EI_Visible As Boolean = PanelGUID_UI_EI.Visible


        PanelGUID_UI_EI.Visible = False
        StepProgress.Visible = True
        StepProgress.StepVisibile = False

        Calcola_SingoloVAN()

        Dim s As String = pScenarioSelezionatoDallUtente.dammiNomeFile
        If IO.File.Exists(s) Then
            IO.File.Delete(s)
        End If
        pScenarioSelezionatoDallUtente.Salva()
        CtrRisultati15459.HTML_CreaConfronto_15459(pScenarioSelezionatoDallUtente, NomeUI)

        ' The node name is the scenario GUID. It is captured before Scenari_Mostra rebuilds the
        ' nodes so that the same scenario can be selected again.
        Dim GUID_VecchioScenarioSelezionato As String = AlberoCorrente.SelectedNode.Name
        Scenari_Mostra(False)
        AlberoCorrente.SelectedNode = AlberoCorrente.FindNodeByName(GUID_VecchioScenarioSelezionato)
        AlberoCorrente.SelectedNode.EnsureVisible()
        PanelGUID_UI_EI.Visible = PanelGUID_UI_EI_Visible
        StepProgress.Visible = False
        TabControlAdvCONFRONTA.SelectedTab = Tab15459

    End Sub
    Private Sub Calcola_SingoloVAN()
        On Error Resume Next

        StepProgress.Progress.Value = 0
        ' Descriptions of 40 or more characters are cut to their first 39 plus "...", so a
        ' 50-character description shows 39 characters. DoEvents lets the label repaint before the
        ' long calculation.
        If pScenarioSelezionatoDallUtente.Descrizione.Length < 40 Then
            StepProgress.Progress.Text = My.Resources.Calcolo & pScenarioSelezionatoDallUtente.Descrizione
        Else

            StepProgress.Progress.Text = My.Resources.Calcolo & pScenarioSelezionatoDallUtente.Descrizione.Substring(0, 39) & "..."
        End If
        Application.DoEvents()
        pScenarioSelezionatoDallUtente.AggiornaValutazioneEconomica()
        With pScenarioSelezionatoDallUtente.ValutazioneEconomica
            ' The four input fields are copied onto the scenario's evaluation before Calcola.
            ' Afterwards CostoGlobale is stored as VAN and TRatt as TempoRitorno.
            .DatiInput.R = CDbl(txtR.Value)
            .DatiInput.Ri = CDbl(txtRi.Value)
            .DatiInput.Periodo = CInt(txtPeriodo.Value)
            .DatiInput.Payback = CInt(txtPayback.Value)
            .Calcola(StepProgress.Progress, StepProgress.LabelStato)
            pScenarioSelezionatoDallUtente.VAN = .DatiOutput.CostoGlobale
            pScenarioSelezionatoDallUtente.IP = .DatiOutput.IP
            pScenarioSelezionatoDallUtente.TempoRitorno = .DatiOutput.TRatt
        End With
    End Sub
    Public Sub Val15459_Stampa()
        On Error Resume Next
        If CheckDemo() Then Exit Sub
        Dim Id As Integer = Scenario_GetID()
        If Id >= 0 Then
            ' All scenarios are saved first. The automatic print form then opens for the selected
            ' scenario, using the 15459 model template from the templates folder.
            Scenari_Salva(True)
            Using frm As New FrmStampaAutomatica(pProgettoCorrente, pEdificio, pFoldertemp, "", Archivi.ClGlobal.E_COSA_STAMPO.MODELLO2_15459, False, IO.Path.Combine(Strumenti.Programma.Folder_Templates, "15459_Modello.txt"), Nothing)
                frm.Scenario = pScenari(Id)

                frm.ShowDialog()
            End Using
        Else
            MsgBox(My.Resources.Seleziona_uno_scenario_o_un_in, MsgBoxStyle.Information Or MsgBoxStyle.OkOnly, My.Resources.Attenzione)
        End If
    End Sub

#End Region
#End Region
End Class
