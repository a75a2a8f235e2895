' Manages the scenarios (improvement interventions) of the comparison control: loading and saving
' the collection, building single, combined and collective scenarios, and redrawing the tree. The
' creation methods share one path. A dialog is seeded with pScenari and the project's dynamic
' flag. The confirmed scenario is added to pScenari, Scenari_Mostra rebuilds the tree, and the new
' node is found by its GUID in AlberoCorrente and selected. Most methods run under On Error Resume
' Next, so a failing statement is skipped and the next line still runs. Scenari_NuovoProgetto
' changes the project's Legge90 intervention type for an export and puts the old value back
' afterwards.
Imports System.Data.SqlServerCe
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.Certificazione.Scenario
Imports TERMOLOG.Strumenti
Imports Syncfusion.XlsIO
Imports TXTextControl.DocumentServer.Tables
Imports TERMOLOG.ArchiviUI.GestioneBD
Imports TERMOLOG.WordProcessor
Imports TERMOLOG.Archivi.Certificazione.Sostituzione
Imports System.Web.UI.WebControls
Imports Syncfusion.Presentation
Imports TERMOLOG.Strumenti.ClStringhe
Imports TERMOLOG.Solare.Impianto90
Imports TERMOLOG.Termolog

Partial Public Class ctrTabConfronta
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Selects the first top-level node of AdvTree1 whose scenario is flagged
    ''' CalcolatoInSuperBonus, and does nothing for projects without SuperBonus. The selection is
    ''' cleared first, so no node stays selected when nothing matches.
    ''' </summary>
    Public Sub Scenari_SelezionaSuperBonus()
        On Error Resume Next
        If Not pProgettoCorrente.SuperBonus Then Exit Sub

        AdvTree1.SelectedNode = Nothing

        ' BeginUpdate and EndUpdate stop the tree redrawing during the loop; Exit For leaves the
        ' loop, so EndUpdate is still reached.
        AdvTree1.BeginUpdate()
        Dim n As DevComponents.AdvTree.Node
        Dim iCont As Integer
        For i As Integer = 0 To AdvTree1.Nodes.Count - 1
            n = AdvTree1.Nodes(i)
            ' The node's Tag is taken as the index of its scenario in pScenari.
            iCont = n.Tag
            With pScenari(iCont)
                If (.CalcolatoInSuperBonus) Then
                    AdvTree1.SelectedNode = n
                    AdvTree1.SelectedNode.EnsureVisible()
                    Exit For
                End If
            End With
        Next
        AdvTree1.EndUpdate()
    End Sub
    ''' <summary>
    ''' The empty string goes to Carica as its second argument; a failed load is ignored without any
    ''' message.
    ''' </summary>
    Public Sub Scenari_Carica(ByVal Legge90 As Boolean)
        On Error Resume Next
        pScenari.Carica(Legge90, "")
    End Sub
    ''' <summary>
    ''' Unlike loading, a save failure is shown to the user with the exception text.
    ''' </summary>
    Public Sub Scenari_Salva(ByVal Legge90 As Boolean)
        Try
            pScenari.Salva(Legge90)
        Catch ex As Exception
            MsgBox("Errore nel salvataggio degli scenari: " & ex.Message, vbExclamation, My.Resources.Attenzione)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the label used in messages: "intervento migliorativo" for certification-only
    ''' projects, otherwise "scenario". With maiuscolo only the first character is raised, e.g.
    ''' "scenario" becomes "Scenario".
    ''' </summary>
    Private Function nomeScenarioIntervento(ByVal maiuscolo As Boolean) As String
        Dim s As String
        If pProgettoCorrente.SoloCERTIFICAZIONE Then
            s = "intervento migliorativo"
        Else
            s = "scenario"
        End If
        If maiuscolo Then
            s = s.Substring(0, 1).ToUpper & s.Substring(1, s.Length - 1)
        End If
        Return s
    End Function

    ''' <summary>
    ''' Rebuilds the collective scenario. Any existing COLLETTIVO scenario is removed, a new one is
    ''' built from GUID_Selezionata and pFoldertemp, and it is added back. With ecoBonus the new
    ''' scenario takes the removed one's GUID, so lookups by that GUID still find it.
    ''' </summary>
    Public Sub Scenari_CreaScenarioCumulativo(ByVal ecoBonus As Boolean)
        On Error Resume Next
        Dim GuidEcoBonus As String = ""
        Dim scenarioCollettivo As Scenario
        If pScenari.HaScenarioCollettivo Then
            Dim scenarioRiferimento As Scenario = pScenari.GetScenarioPerTipologiaREN(Scenario.E_TIPO_REN.COLLETTIVO)
            GuidEcoBonus = scenarioRiferimento.GUID
            pScenari.Remove(scenarioRiferimento)
        End If
        scenarioCollettivo = pScenari.GetScenarioCollettivo(GUID_Selezionata, pFoldertemp)
        scenarioCollettivo.Dinamico = pProgettoCorrente.isDinamico
        ' GuidEcoBonus is non-empty only when an earlier collective scenario was found and removed
        ' above.
        If (ecoBonus) AndAlso (GuidEcoBonus <> "") Then
            scenarioCollettivo.GUID = GuidEcoBonus
        End If
        pScenari.Add(scenarioCollettivo)
    End Sub
    ''' <summary>
    ''' Opens the designer dialog for a combined scenario and returns True whenever the user
    ''' confirms, even if the result is a duplicate and is not added. In demo mode it returns False
    ''' without opening the dialog.
    ''' </summary>
    Public Function Scenari_NuovoScenarioInsieme() As Boolean
        On Error Resume Next
        If CheckDemo() Then Return False

        Using NuovoScenarioInsieme As New frmConfronta_ScenarioProgettista()
            NuovoScenarioInsieme.Scenari = Me.pScenari
            NuovoScenarioInsieme.ScenarioInsieme = Nothing
            If NuovoScenarioInsieme.ShowDialog() = DialogResult.OK Then
                NuovoScenarioInsieme.ScenarioInsieme.Dinamico = pProgettoCorrente.isDinamico
                ' A duplicate is only reported, but the tree is still rebuilt and a node with the
                ' dialog scenario's GUID is still searched for and selected.
                If (Not NuovoScenarioInsieme.Duplicato) Then
                    pScenari.Add(NuovoScenarioInsieme.ScenarioInsieme)
                Else
                    MsgBox("Lo scenario collettivo che vuoi creare è già presente: " & NuovoScenarioInsieme.ScenarioInsieme.Descrizione, vbInformation, My.Resources.Attenzione)
                End If

                Scenari_Mostra(False)
                AlberoCorrente.SelectedNode = AlberoCorrente.FindNodeByName(NuovoScenarioInsieme.ScenarioInsieme.GUID)
                AlberoCorrente.SelectedNode.EnsureVisible()
                ' Scenario_CalcoloAuto returns at once, so no calculation starts here.
                Me.Scenario_CalcoloAuto()
                Return True
            End If
        End Using
        Return False
    End Function

    ''' <summary>Calcolo automatico dello scenario creato: al momento disattivato.</summary>
    Private Sub Scenario_CalcoloAuto()
        On Error Resume Next
        '9/06/2020 - Disattivato, in quanto la procedura automatica di calcolo non può gestire
        'i dati dei tanti tecnici nel caso di progetti multitecnici
        Exit Sub
    End Sub

    ''' <summary>Verifica se lo scenario passato in parametro è valido e propone la sua cancellazione, opzionalmente.</summary>
    ''' <param name="scenario">Lo scenario da verificare.</param>
    ''' <param name="chiedi">Opzionalmente propone la cancellazione dell'intervento.</param>
    Private Function Scenario_ControllaValido(scenario As Global.TERMOLOG.Archivi.Certificazione.Scenario, Optional chiedi As Boolean = True) As Boolean
        ' Only REN1 and REN2 scenarios are checked, and within them only E_STRUTTURA
        ' substitutions; any other type counts as valid. The check stops at the first invalid
        ' substitution. If the user answers Yes it calls Scenari_Elimina(False), and False is
        ' returned whatever the answer.
        On Error Resume Next

        Select Case scenario.TipoDiIntervento
            Case Global.TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.REN1, Global.TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.REN2
                For i As Integer = 0 To scenario.Sostituzioni.Count - 1
                    With scenario.Sostituzioni(i)
                        If .Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then
                            If (Not .SostituzioneValida) Then
                                If chiedi Then
                                    Dim s As String = "La sostituzione [{0}] non è valida. Elimino l'intervento?"
                                    If MsgBox(String.Format(s, .TestoSostituzione), vbQuestion + vbYesNo, My.Resources.Attenzione) = vbYes Then
                                        Scenari_Elimina(False)
                                    End If
                                End If
                                Return False
                            End If
                        End If
                    End With
                Next
        End Select

        Return True
    End Function

    ''' <summary>
    ''' Creates a single scenario through frmConfronta_Scenario, optionally preset with an
    ''' intervention type and a first substitution type. It returns the confirmed scenario, or
    ''' Nothing on cancel or in demo mode.
    ''' </summary>
    Public Function Scenari_NuovoScenario(Optional ByVal interventoScelto As Scenario.E_TIPO_REN = Nothing, Optional ByVal Tipo As Sostituzione.E_TIPO_SOSTITUZIONES = -1) As Scenario
        On Error Resume Next
        If CheckDemo() Then Return Nothing

        Using newScenario As New frmConfronta_Scenario(GUID_Selezionata)
            newScenario.Diagnosi = Me.Diagnosi
            newScenario.Scenari = pScenari
            ' For an enum, Nothing is its zero value, so an intervention whose value is zero
            ' counts as not chosen. COLLETTIVO and DINAMICO are never preset on the form's
            ' scenario.
            If interventoScelto <> Nothing AndAlso interventoScelto <> Scenario.E_TIPO_REN.COLLETTIVO AndAlso interventoScelto <> Scenario.E_TIPO_REN.DINAMICO Then
                newScenario.Scenario.TipoDiIntervento = interventoScelto
                ' PROGETTO forces the substitution type to E_VARIANTE, overriding any Tipo passed
                ' in.
                If (interventoScelto = Scenario.E_TIPO_REN.PROGETTO) Then
                    Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_VARIANTE
                End If
            End If

            ' -1 means no preset substitution. Otherwise a new Sostituzione is added and set
            ' through index 0: REN1 gets a wall structure type (E_PARETE) and REN2 gets
            ' CambiaArea.
            If Tipo <> -1 Then
                newScenario.Scenario.Sostituzioni.Add(New Sostituzione)
                newScenario.Scenario.Sostituzioni(0).Tipo = Tipo
                If interventoScelto = Scenario.E_TIPO_REN.REN1 Then
                    newScenario.Scenario.Sostituzioni(0).TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                End If
                If interventoScelto = Scenario.E_TIPO_REN.REN2 Then
                    newScenario.Scenario.Sostituzioni(0).CambiaArea = True
                End If
            End If
            newScenario.Scenario.Dinamico = pProgettoCorrente.isDinamico
            ' Variante follows the final Tipo, so it is True for a PROGETTO scenario even when
            ' Tipo was not passed.
            newScenario.Scenario.Variante = (Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_VARIANTE)
            ' The APE90 include checkbox is hidden for scenarios created here.
            newScenario.chkScenarioScelto192_IncludiAPE90.Visible = False
            If newScenario.ShowDialog() = DialogResult.OK Then
                pScenari.Add(newScenario.Scenario)
                ' The order matters. The scenario is added first, then Scenari_NuovoProgetto may
                ' export a project file and rebuild the tree. After that the combined scenarios
                ' are updated and the tree is rebuilt again before the last item of pScenari is
                ' selected.
                Me.Scenari_NuovoProgetto(newScenario.Scenario)
                Me.AggiornaScenariInsieme()
                Scenari_Mostra(False)
                AlberoCorrente.SelectedNode = AlberoCorrente.FindNodeByName(pScenari(pScenari.Count - 1).GUID)
                AlberoCorrente.SelectedNode.EnsureVisible()
                Me.Scenario_CalcoloAuto()
                Return newScenario.Scenario
            End If
        End Using
        Return Nothing
    End Function

    ''' <summary>
    ''' Acts only on a PROGETTO scenario with exactly one substitution whose FileProgetto is "-" or
    ''' starts with "Raccolta|". The Legge90 type is chosen from keywords in the lower-cased
    ''' DescDopo, tested in order. For example, "impianto centralizzato" matches the "centralizzato"
    ''' branch before the plain "impianto" one. If no keyword matches, the current type is kept.
    ''' </summary>
    Private Sub Scenari_NuovoProgetto(ByRef scenario As Scenario)
        On Error Resume Next
        If scenario.TipoDiIntervento <> Global.TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.PROGETTO OrElse scenario.Sostituzioni.Count <> 1 Then Exit Sub

        If scenario.Sostituzioni.Item(0).FileProgetto = "-" OrElse scenario.Sostituzioni.Item(0).FileProgetto.StartsWith("Raccolta|") Then
            Dim old As clProgetto.E_INTERVENTI_LEGGE90 = pProgettoCorrente.TipoIntervento_Legge90
            If scenario.Sostituzioni.Item(0).DescDopo.ToLower.Contains("demolizione") OrElse scenario.Sostituzioni.Item(0).DescDopo.ToLower.Contains("ricostruzione") Then
                pProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione
            ElseIf scenario.Sostituzioni.Item(0).DescDopo.ToLower.Contains("1° livello") Then
                pProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello
            ElseIf scenario.Sostituzioni.Item(0).DescDopo.ToLower.Contains("centralizzato") Then 'impianto super 150kw
                pProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto
                pProgettoCorrente.InterventiProgetto.SostituzioneImpianto = True
                pProgettoCorrente.InterventiProgetto.TrasformazioneCentralizzato = True
            ElseIf scenario.Sostituzioni.Item(0).DescDopo.ToLower.Contains("impianto") Then
                pProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Riqualificazione_energetica_ristrutturazione_di_impianto
                pProgettoCorrente.InterventiProgetto.SostituzioneImpianto = True
                pProgettoCorrente.InterventiProgetto.SostituzioneImpiantoRiscaldamento = True
                pProgettoCorrente.InterventiProgetto.SostituzioneImpiantoACS = True
            End If

            ' For new construction or first-level major renovation, verification is switched on
            ' for the window, opaque, precalculated and floor collections in the main database
            ' file before exporting.
            If pProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione OrElse pProgettoCorrente.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Ristrutturazione_importante_di_primo_livello Then
                Dim f As String = ClGlobal.File_DB
                clCollezioneFinestre.SettaVerifiche(f, True, True, Nothing)
                clCollezioneOpache.SettaVerifiche(f, True, Nothing)
                clCollezionePrecalcolate.SettaVerifiche(f, True, Nothing)
                clCollezionePavimenti.SettaVerifiche(f, True, Nothing)
            End If

            ' In the "Raccolta|name" form, the text after the bar names the tree node to select
            ' before the export. A new project file name is obtained and stored on the scenario,
            ' found again by its GUID, and then exported. The other branch exports to a temporary
            ' file and stores that path.
            If scenario.Sostituzioni.Item(0).FileProgetto.StartsWith("Raccolta|") Then
                Dim s As String = scenario.GUID
                Dim f As String = scenario.Sostituzioni.Item(0).FileProgetto.Split("|"c)(1)
                Scenari_Mostra(False)
                AlberoCorrente.SelectedNode = AlberoCorrente.FindNodeByName(f)
                Dim newFileProgetto As String = formTrm.IO_GetNomeProgettoSuperbonus()
                pScenari.Find(s).Sostituzioni.Item(0).FileProgetto = newFileProgetto
                formTrm.IO_EsportaCerPerProgettoSuperBonus(True, newFileProgetto, True)
            Else
                Dim fTempExp As String = formTrm.IO_EsportaCerPerProgettoSuperBonus(False, "", True)
                scenario.Sostituzioni.Item(0).FileProgetto = fTempExp
            End If

            ' Restores the intervention type saved at the start; under On Error Resume Next this
            ' line runs even if an earlier step failed.
            pProgettoCorrente.TipoIntervento_Legge90 = old
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Scenari_NuovoScenario, but the form is preset with one E_STRUTTURA substitution
    ''' whose GUIDCentraleDaSostuire is the given GUID. No intervention type is preset and no
    ''' project file is exported.
    ''' </summary>
    Private Sub Selezionato_Sostituzione_Generazione_2014(ByVal GUID_CT_Da_Sostituire As String)
        On Error Resume Next

        Using newScenario As New frmConfronta_Scenario(GUID_Selezionata)
            newScenario.Diagnosi = Me.Diagnosi
            newScenario.Scenari = pScenari
            Dim NuovaSostituzione As New Sostituzione
            NuovaSostituzione.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
            NuovaSostituzione.GUIDCentraleDaSostuire = GUID_CT_Da_Sostituire
            newScenario.Scenario.Sostituzioni.Add(NuovaSostituzione)
            newScenario.Scenario.Dinamico = pProgettoCorrente.isDinamico
            If newScenario.ShowDialog() = DialogResult.OK Then
                pScenari.Add(newScenario.Scenario)
                Me.AggiornaScenariInsieme()
                Scenari_Mostra(False)
                AlberoCorrente.SelectedNode = AlberoCorrente.FindNodeByName(pScenari(pScenari.Count - 1).GUID)
                AlberoCorrente.SelectedNode.EnsureVisible()
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Like the structure variant, but the substitution is E_UTA and the form is built with pGUID
    ''' instead of GUID_Selezionata.
    ''' </summary>
    Private Sub Selezionato_Sostituzione_UTA(ByVal guidUTA As String, ByVal nomeUTA As String)
        On Error Resume Next
        Dim NuovaSostituzione As New Sostituzione
        NuovaSostituzione.Tipo = E_TIPO_SOSTITUZIONES.E_UTA
        NuovaSostituzione.GUIDCentraleDaSostuire = guidUTA

        Using newScenario As New frmConfronta_Scenario(pGUID)
            newScenario.Diagnosi = Me.Diagnosi

            newScenario.Scenari = pScenari
            newScenario.Scenario.Sostituzioni.Add(NuovaSostituzione)
            newScenario.Scenario.Dinamico = pProgettoCorrente.isDinamico
            If newScenario.ShowDialog() = DialogResult.OK Then
                pScenari.Add(newScenario.Scenario)
                Me.AggiornaScenariInsieme()
                Scenari_Mostra(False)
                AlberoCorrente.SelectedNode = AlberoCorrente.FindNodeByName(pScenari(pScenari.Count - 1).GUID)
                AlberoCorrente.SelectedNode.EnsureVisible()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Makes sure a top-level node is selected. If none is, the first Selectable root node is
    ''' chosen; if a child is selected, its parent takes its place. It then requires
    ''' pScenarioSelezionatoDallUtente to be set, and with checkInterventi also requires at least
    ''' one substitution.
    ''' </summary>
    Private Function UtenteHaSelezionatoUnoScenario(checkInterventi As Boolean) As Boolean
        On Error Resume Next
        If AlberoCorrente.SelectedNode Is Nothing Then
            If AlberoCorrente.Nodes.Count > 0 Then
                For i As Integer = 0 To AlberoCorrente.Nodes.Count - 1
                    If AlberoCorrente.Nodes(i).Selectable Then
                        AlberoCorrente.SelectedNode = AlberoCorrente.Nodes(i)
                        Exit For
                    End If
                Next
            End If
        End If
        ' If no selectable root exists, SelectedNode is still Nothing here; the resulting error is
        ' skipped and the checks below still run.
        If AlberoCorrente.SelectedNode.Parent IsNot Nothing Then
            AlberoCorrente.SelectedNode = AlberoCorrente.SelectedNode.Parent
        End If
        If pScenarioSelezionatoDallUtente Is Nothing Then
            MsgBox(My.Resources.Attenzione_non_è_stato_selezio, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        ElseIf pScenarioSelezionatoDallUtente.Sostituzioni.Count = 0 AndAlso
               checkInterventi Then
            MsgBox(My.Resources.Lo_scenario_selezionato_non_in, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Runs CheckScenario on every scenario, then redraws the current tree. The confronta view is
    ''' used when it is AdvTree1, the diagnosi view for any other tree; mantieniSelezione is passed
    ''' on unchanged.
    ''' </summary>
    Private Sub Scenari_Mostra(mantieniSelezione As Boolean)
        On Error Resume Next
        pScenari.ForEach(Sub(p) CheckScenario(p))
        If Me.AlberoCorrente Is AdvTree1 Then
            Scenari_Mostra_Confronta(mantieniSelezione)
        Else
            Scenari_Mostra_Diagnosi(mantieniSelezione)
        End If
    End Sub


End Class
