' Builds the scenario tree of the comparison tab and runs the energy calculation over every
' scenario shown in it. Scenari_Mostra_Diagnosi first has AggiornaScenari refresh the before/after
' descriptions of the substitutions, then rebuilds AlberoCorrente with one top node per scenario
' and one child node per substitution. Calcola_Tutto and Calcola_TuttoDiagnosi create the
' cumulative scenario and redraw the tree. They then select each selectable top node in turn,
' making it pScenarioSelezionatoDallUtente, save it and calculate it. The loop stops on serious
' calculation errors, and the method ends by choosing which tab to show. Every method runs under
' On Error Resume Next, so a statement that raises an error is skipped and execution continues
' with the next one.
Imports devDept.Eyeshot.Translators
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports FSLibrary
Imports System.Data.SqlClient
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Strumenti

Partial Public Class ctrTabConfronta
    Inherits System.Windows.Forms.UserControl

    Private Sub Scenari_Mostra_Diagnosi(ByVal mantieniSelezione As Boolean)
        ' Under Resume Next a failing lookup, such as a Find that returns Nothing, only skips that
        ' one assignment and leaves the old value in place.
        On Error Resume Next

        ' The selected node's Name is either a scenario GUID (set below) or an "iii-jjj"
        ' substitution key, so either kind can be found again by name once the tree is rebuilt.
        Dim GUid_Primo As String = ""
        If mantieniSelezione Then
            If AlberoCorrente.SelectedNode IsNot Nothing Then
                GUid_Primo = AlberoCorrente.SelectedNode.Name
            End If
        End If

        Dim wx As Single

        ' The description texts must be current before the substitution nodes are built from the
        ' same Sostituzione objects further down.
        AggiornaScenari()

        ' Every node and column change up to EndUpdate is applied as a single redraw.
        AlberoCorrente.BeginUpdate()
        'la prima volta che carica, definisco anche la colonna
        If AlberoCorrente.Columns.Count = 0 Then
            AlberoCorrente.Columns.Clear()
            AlberoCorrente.Columns.Add(New DevComponents.AdvTree.ColumnHeader(My.Resources.Codice_e_intervento))
            AlberoCorrente.Columns(0).Tooltip = My.Resources.Codice_e_descrizione_dello_sce

            AlberoCorrente.Columns(0).Width.AutoSize = True

        End If

        AlberoCorrente.ShowToolTips = True

        ' The tree is rebuilt from pScenari on every call, so the old nodes are disposed first.
        AlberoCorrente.ClearAndDisposeAllNodes()

        Dim nodeScenario As DevComponents.AdvTree.Node
        Dim nodeSostituzione As DevComponents.AdvTree.Node

        For i As Integer = 0 To pScenari.Count - 1
            ' When Mostra_15459 is False, scenarios flagged PrecalcolatoPerVAN get no node.
            If Mostra_15459 = False Then
                If pScenari(i).PrecalcolatoPerVAN Then
                    Continue For
                End If
            End If

            nodeScenario = New DevComponents.AdvTree.Node(pScenari(i).Descrizione)

            Dim _newAggiornato As Scenario
            _newAggiornato = pScenari(i)

            ' Only scenarios whose Dinamico flag matches the project's isDinamico are added. For
            ' example, a dynamic project skips non-dynamic scenarios, and the node created above
            ' is then never inserted.
            If Not ((pProgettoCorrente.isDinamico = False AndAlso _newAggiornato.Dinamico) OrElse (pProgettoCorrente.isDinamico = True AndAlso Not _newAggiornato.Dinamico)) Then
                ' Tag keeps the index into pScenari, while Name keeps the GUID that pScenari.Find
                ' and FindNodeByName use later.
                nodeScenario.Tag = i
                nodeScenario.Name = _newAggiornato.GUID
                nodeScenario.DragDropEnabled = False
                nodeScenario.NodesIndent = 0


                nodeScenario.Tooltip = nodeScenario.Text & My.Resources._DOPPIO_CLIC_per_modificare


                'ottimizzazione ordinamento visuale
                Dim inserirotatione As Boolean = False
                ' The new scenario goes before the first selectable top node for which
                ' SortaInterventi(existing type, new type, True) returns True. If no node
                ' qualifies, it is appended at the end.
                For iu As Integer = 0 To AlberoCorrente.Nodes.Count - 1
                    If Not AlberoCorrente.Nodes.Item(iu).Selectable Then Continue For
                    If Scenario.SortaInterventi(pScenari.Find(AlberoCorrente.Nodes.Item(iu).Name).TipoDiIntervento, _newAggiornato.TipoDiIntervento, True) Then
                        inserirotatione = True
                        AlberoCorrente.Nodes.Insert(iu, nodeScenario)
                        Exit For
                    End If
                Next

                If Not inserirotatione Then
                    AlberoCorrente.Nodes.Add(nodeScenario)
                End If

                _newAggiornato = Nothing

                For j As Integer = 0 To pScenari(i).Sostituzioni.Count - 1
                    Dim sost As Sostituzione = pScenari(i).Sostituzioni(j)

                    ' Generator substitutions take their texts from the names of the thermal
                    ' plants found by GUID. A plant that is not found leaves the previous text,
                    ' because the error is skipped.
                    If sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
                        sost.DescPrima = pEdificio.CentraliTermiche.Find(sost.GUIDCentraleDaSostuire).Nome
                        sost.DescDopo = pEdificio.CentraliTermiche.Find(sost.GUIDCentraleNuova).Nome
                    End If

                    ' A non-empty Note set here later replaces the node's icon and tooltip.
                    If sost.Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.SCHEDULING Then
                        If pProgettoCorrente.IsLombardia Then
                            sost.Note = "L'intervento non è calcolabile con CENED+2.0 Motore"

                        Else
                            sost.Note = ""

                        End If
                    End If



                    nodeSostituzione = New DevComponents.AdvTree.Node(sost.TestoSostituzione)
                    nodeSostituzione.Tooltip = nodeSostituzione.Text & My.Resources._DOPPIO_CLIC_per_modificare

                    ' The key is the scenario index and the substitution index, each padded to
                    ' three digits, so i=2 and j=5 give "002-005".
                    nodeSostituzione.Name = i.ToString("000") & "-" & j.ToString("000")

                    ' Invalid substitutions get the warning icon and a text prefix, while valid
                    ' ones get the generic icon.
                    If Not sost.SostituzioneValida Then

                        nodeSostituzione.Image = My.Resources.warning_n
                        nodeSostituzione.Text = " NON VALIDA - " & nodeSostituzione.Text
                    Else
                        nodeSostituzione.Image = My.Resources.generica_TV


                    End If


                    ' A NaN cost is stored back as 0 so the cost cell reads "0". N0 formats the
                    ' cost with group separators and no decimals.
                    If Single.IsNaN(sost.CostoOutput) Then sost.CostoOutput = 0


                    nodeSostituzione.Cells.Add(New DevComponents.AdvTree.Cell(sost.CostoOutput.ToString("N0")))
                    nodeSostituzione.Cells.Item(1).StyleNormal = styleRightAligned
                    ' A note overrides the icon even for a valid substitution and replaces the
                    ' whole tooltip.
                    If sost.Note <> "" Then
                        nodeSostituzione.Image = My.Resources.warning_n
                        nodeSostituzione.Tooltip = sost.Note
                    End If
                    ' Substitution tags are negative (j=0 gives -1), while scenario tags are
                    ' non-negative pScenari indices, so the sign tells the two node kinds apart.
                    nodeSostituzione.Tag = -j - 1

                    nodeSostituzione.DragDropEnabled = False

                    nodeScenario.Nodes.Add(nodeSostituzione)
                    sost = Nothing

                Next
                ' The expanded state comes from the scenario's Aperto flag.
                nodeScenario.Expanded = pScenari(i).Aperto
            End If

        Next

        ' The last column gets whatever width the visible preceding columns leave, minus the
        ' scrollbar width and 8 pixels. For example, a 400-wide tree with one visible 120-wide
        ' column and a 17-pixel scrollbar gives 400-120-17-8=255. With a single column the loop
        ' does not run, wx stays 0 and that column gets 400-17-8=375.
        For j As Integer = 0 To AlberoCorrente.Columns.Count - 2
            If AlberoCorrente.Columns(j).Visible Then
                wx += AlberoCorrente.Columns(j).Width.Absolute
            End If
        Next
        AlberoCorrente.Columns(AlberoCorrente.Columns.Count - 1).Width.Absolute = CInt(AlberoCorrente.Width - wx - SystemInformation.VerticalScrollBarWidth - 8)
        AlberoCorrente.EndUpdate()


        ' If the saved name is no longer present, EnsureVisible on the missing node raises an
        ' error that is skipped.
        If mantieniSelezione Then
            If GUid_Primo <> "" Then
                AlberoCorrente.SelectedNode = AlberoCorrente.FindNodeByName(GUid_Primo)
                AlberoCorrente.SelectedNode.EnsureVisible()
            End If

        End If


        ' Each rebuild switches back to the first tab.
        TabControlAdvCONFRONTA.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Refreshes DescPrima and DescDopo in place on the Sostituzione objects held in pScenari. The
    ''' first argument passed to GetNomeStruttura is chosen from TipoStruttura.
    ''' </summary>
    Sub AggiornaScenari()
        On Error Resume Next
        For i As Integer = 0 To pScenari.Count - 1
            For j As Integer = 0 To pScenari(i).Sostituzioni.Count - 1
                Dim sost As Sostituzione = pScenari(i).Sostituzioni(j)
                ' Only substitutions with Tipo 0 or 18 are refreshed, and all others keep their
                ' current descriptions.
                If Not sost.Tipo = 0 AndAlso Not sost.Tipo = 18 Then
                    Continue For

                End If
                ' Both texts are cleared first, so a lookup that fails leaves an empty description
                ' instead of a stale one.
                sost.DescPrima = ""
                sost.DescDopo = ""



                Select Case sost.TipoStruttura
                    Case 1 'infissi
                        sost.DescPrima = pProgettoCorrente.IstanzaProprieta.GetNomeStruttura(2, sost.IdPrima)
                        sost.DescDopo = pProgettoCorrente.IstanzaProprieta.GetNomeStruttura(2, sost.IdDopo)

                    Case 4 'strutture edificio
                        sost.DescPrima = pProgettoCorrente.IstanzaProprieta.GetNomeStruttura(7, sost.IdPrima)
                        sost.DescDopo = pProgettoCorrente.IstanzaProprieta.GetNomeStruttura(7, sost.IdDopo)

                    Case 2 'trasparenti
                        sost.DescPrima = pProgettoCorrente.IstanzaProprieta.GetNomeStruttura(4, sost.IdPrima)
                        ' An IdDopo of 0 leaves DescDopo empty.
                        If sost.IdDopo <> 0 Then
                            sost.DescDopo = pProgettoCorrente.IstanzaProprieta.GetNomeStruttura(4, sost.IdDopo)

                        End If

                    Case 7 'strutture opache o ponte termico

                        ' The sign of the Id chooses the lookup category, and the absolute value
                        ' is the Id passed. For example, IdPrima=-12 calls GetNomeStruttura(5,
                        ' 12), while 12 calls GetNomeStruttura(10, 12).
                        If sost.IdPrima < 0 Then
                            sost.DescPrima = pProgettoCorrente.IstanzaProprieta.GetNomeStruttura(5, Math.Abs(sost.IdPrima))
                        Else


                            sost.DescPrima = pProgettoCorrente.IstanzaProprieta.GetNomeStruttura(10, Math.Abs(sost.IdPrima))
                        End If

                        If sost.IdDopo < 0 Then
                            sost.DescDopo = pProgettoCorrente.IstanzaProprieta.GetNomeStruttura(5, Math.Abs(sost.IdDopo))
                        Else


                            sost.DescDopo = pProgettoCorrente.IstanzaProprieta.GetNomeStruttura(10, Math.Abs(sost.IdDopo))
                        End If
                    ' This case works the same way, except that positive Ids use category 1.
                    Case 8, 10 'solare termico e fotovoltaico
                        If sost.IdPrima < 0 Then
                            sost.DescPrima = pProgettoCorrente.IstanzaProprieta.GetNomeStruttura(5, Math.Abs(sost.IdPrima))
                        Else


                            sost.DescPrima = pProgettoCorrente.IstanzaProprieta.GetNomeStruttura(1, Math.Abs(sost.IdPrima))
                        End If

                        If sost.IdDopo < 0 Then
                            sost.DescDopo = pProgettoCorrente.IstanzaProprieta.GetNomeStruttura(5, Math.Abs(sost.IdDopo))
                        Else
                            sost.DescDopo = pProgettoCorrente.IstanzaProprieta.GetNomeStruttura(1, Math.Abs(sost.IdDopo))

                        End If
                    ' Every other TipoStruttura value uses category 5 for negative Ids and
                    ' category 1 for positive ones.
                    Case Else 'strutture opache orizzontali e verticali

                        If sost.IdPrima < 0 Then
                            sost.DescPrima = pProgettoCorrente.IstanzaProprieta.GetNomeStruttura(5, Math.Abs(sost.IdPrima))
                        Else
                            sost.DescPrima = pProgettoCorrente.IstanzaProprieta.GetNomeStruttura(1, Math.Abs(sost.IdPrima))
                        End If

                        If sost.IdDopo < 0 Then
                            sost.DescDopo = pProgettoCorrente.IstanzaProprieta.GetNomeStruttura(5, Math.Abs(sost.IdDopo))
                        Else
                            sost.DescDopo = pProgettoCorrente.IstanzaProprieta.GetNomeStruttura(1, Math.Abs(sost.IdDopo))

                        End If

                End Select
                sost = Nothing

            Next

        Next
    End Sub

#Region "CALCOLO TUTTO tutti gli scenari"
    ''' <summary>
    ''' Runs the batch without the location dialog, the file rewrite and the stop request that
    ''' Calcola_Tutto uses. It also calls Calcola directly, with the Normalizza flag.
    ''' </summary>
    Public Sub Calcola_TuttoDiagnosi(ByVal Normalizza As Boolean, Optional ByVal mostraRisultati As Boolean = False, Optional ByVal EcoBonus As Boolean = False)

        On Error Resume Next
        ' The cumulative scenario is created first and the tree is redrawn, so the loop below
        ' includes it.
        Scenari_CreaScenarioCumulativo(EcoBonus)
        Scenari_Mostra(False)

        Dim primaVolta As Boolean


        ' The panel's visibility is saved and restored after the loop, and DoEvents lets the
        ' progress control paint before the long calculation starts.
        Dim tieniVisibile As Boolean = PanelGUID_UI_EI.Visible
        PanelGUID_UI_EI.Visible = False
        StepProgress.Visible = True
        StepProgress.StepVisibile = True
        Application.DoEvents()
        Dim probleCalc As New clGestioneProblematicheCalcolo
        Dim ricaricafileProblem As Boolean = True


        Dim TrovatoAlmenoUno As Boolean = False
        Dim mostraNome As String = nomeScenarioIntervento(True) & " {0} di {1}"
        For i As Integer = 0 To AlberoCorrente.Nodes.Count - 1

            If Not AlberoCorrente.Nodes.Item(i).Selectable Then Continue For

            ' Selecting the node and calling Setta_ScenarioSelezionatoDallUtente makes this node's
            ' scenario the current one, and it is saved before it is calculated.
            AlberoCorrente.SelectedNode = AlberoCorrente.Nodes.Item(i)
            Setta_ScenarioSelezionatoDallUtente(AlberoCorrente.SelectedNode)
            pScenarioSelezionatoDallUtente.Salva()
            ' Scenarios without substitutions are not calculated and do not count as found.
            If pScenarioSelezionatoDallUtente.Sostituzioni.Count > 0 Then


                Calcola(E_COSA_CALCOLO.Scenario_selezionato, mostraRisultati, Normalizza)
                TrovatoAlmenoUno = True

                ' After each calculation, the problems written to the temp folder for
                ' GUID_Selezionata are loaded. Serious errors stop the batch and remain in
                ' probleCalc for the display below.
                probleCalc.CaricaDaXML(pFoldertemp, GUID_Selezionata, True)
                If probleCalc.HaErroriGraviDiCalcolo Then
                    Exit For
                End If

                If EcoBonus Then
                    CtrRisultatiEcoBonus.HTML_CreaEcoBonus(pScenarioSelezionatoDallUtente, pGUID_SCENARIO_2013, GetGUID_Legge90, NomeUI)

                End If

            End If
        Next

        PanelGUID_UI_EI.Visible = tieniVisibile
        StepProgress.Visible = False
        Scenari_Mostra(False)
        ' Selection returns to the first node. In an empty tree the Nodes(0) error is skipped.
        AlberoCorrente.SelectedNode = AlberoCorrente.Nodes(0)
        Setta_ScenarioSelezionatoDallUtente(AlberoCorrente.SelectedNode)


        ' With nothing calculated, a message is shown and the first tab opens. Otherwise tab 2
        ' lists the errors, or tab 1 opens and the problem XML is deleted.
        If Not TrovatoAlmenoUno Then
            MsgBox(My.Resources.Non_ho_trovato_nessuno_scenari, MsgBoxStyle.Information, My.Resources.Attenzione)
            SetTitoliTab(Nothing)
            TabControlAdvCONFRONTA.SelectedIndex = 0
        Else

            SetTitoliTab(pScenarioSelezionatoDallUtente)

            If probleCalc IsNot Nothing AndAlso probleCalc.HaErroriGraviDiCalcolo Then
                MostraNascondiERRORI(True)
                Calcolo_CaricaProblematicheCalcolo_in_ListView(probleCalc, GUID_Selezionata)
                TabControlAdvCONFRONTA.SelectedIndex = 2
            Else
                MostraNascondiERRORI(False)
                TabControlAdvCONFRONTA.SelectedIndex = 1

                probleCalc.CancellaXML(pFoldertemp, GUID_Selezionata, True)
            End If
        End If

        probleCalc = Nothing

    End Sub

    ''' <summary>
    ''' Calculates every eligible scenario through Calcola_SingoloScenario and can rebuild the
    ''' comparison report after each one.
    ''' </summary>
    Public Sub Calcola_Tutto(Optional ByVal mostraRisultati As Boolean = True, Optional ByVal EcoBonus As Boolean = False)
        On Error Resume Next

        ' In SuperBonus projects, centralised heating with a single property unit is reported to
        ' the user and switched to autonomous. The change stays on ClGlobal.edificio.
        If ClGlobal.prog.SuperBonus Then
            If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
                If ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
                    MsgBox("Il servizio di riscaldamento è indicato come centralizzato ma stai calcolando la prestazione di una singola unità immobiliare. Imposto l´impianto come auotonomo e procedo con il calcolo", MsgBoxStyle.Information, My.Resources.Attenzione)
                    ClGlobal.edificio.CENTRALIZZATO_Riscaldamento = False
                End If
            End If
        End If


        ' Dynamic projects need the hourly engine, which is created once and reused, loaded with
        ' the municipality's coordinates and time zone. Cancelling the dialog ends the run before
        ' anything else is changed.
        If pProgettoCorrente.isDinamico Then
            If MotoreOrario Is Nothing Then
                MotoreOrario = ClGlobal.getMotoreH(pFoldertemp)
            End If
            Dim frmO As New frmMotoreOrario_PreCalcolo
            frmO.MotoreOrario = MotoreOrario
            frmO.MotoreOrario.latitudine = pProgettoCorrente.istanzaComune.Latitudine_sessagesimale
            frmO.MotoreOrario.Longitudine = pProgettoCorrente.istanzaComune.Longitudine_sessagesimale


            frmO.MotoreOrario.TimeZone = CInt(pProgettoCorrente.istanzaComune.TimeZone)


            If Not frmO.ShowDialog(Me) = DialogResult.OK Then
                Exit Sub

            End If

        End If

        ' Autosave is held off for the whole batch and released again at the end of the method.
        formTrm.IO_AutoSave_InibisciTemporaneo(True)
        Scenari_CreaScenarioCumulativo(EcoBonus)

        Scenari_Mostra(False)


        Dim tieniVisibile As Boolean = PanelGUID_UI_EI.Visible
        PanelGUID_UI_EI.Visible = False
        StepProgress.Visible = True
        StepProgress.StepVisibile = True
        Application.DoEvents()
        Dim probleCalc As New clGestioneProblematicheCalcolo
        Dim ricaricafileProblem As Boolean = True

        Dim primaVolta As Boolean = True
        Dim stop_ As Boolean = False

        Dim TrovatoAlmenoUno As Boolean = False
        Dim mostraNome As String = nomeScenarioIntervento(True) & " {0} di {1}"
        Dim ric_mostra_Risultati As Boolean = False
        For i As Integer = 0 To AlberoCorrente.Nodes.Count - 1


            ' In Emilia Romagna the results flag becomes True only on the last index. The check
            ' runs before the Selectable test, so it applies even when that last node is skipped.
            If ClGlobal.prog.istanzaComune.Regione.ToLower = "emilia romagna" Then
                If i = AlberoCorrente.Nodes.Count - 1 Then
                    ric_mostra_Risultati = True
                End If
            End If
            If Not AlberoCorrente.Nodes.Item(i).Selectable Then Continue For

            AlberoCorrente.SelectedNode = AlberoCorrente.Nodes.Item(i)
            Setta_ScenarioSelezionatoDallUtente(AlberoCorrente.SelectedNode)
            pScenarioSelezionatoDallUtente.Salva()

            ' A scenario is calculated only if it has substitutions and either includes the APE90
            ' scenario or the project is SuperBonus.
            If (pScenarioSelezionatoDallUtente.ScenarioScelto192_IncludiAPE90 OrElse ClGlobal.prog.SuperBonus) AndAlso pScenarioSelezionatoDallUtente.Sostituzioni.Count > 0 Then


                ' The progress label is built from i+1 and the node count, for example "<name> 3
                ' di 7". primaVolta is True only for the first scenario calculated, and a False
                ' return requests a stop.
                stop_ = Not Calcola_SingoloScenario(String.Format(mostraNome, i + 1, AlberoCorrente.Nodes.Count), primaVolta, ric_mostra_Risultati)


                primaVolta = False

                ' The scenario file is deleted and then saved again, so it is rewritten from
                ' scratch after the calculation.
                Dim nomeFileScenario = pScenarioSelezionatoDallUtente.dammiNomeFile
                If System.IO.File.Exists(nomeFileScenario) Then
                    System.IO.File.Delete(nomeFileScenario)
                End If
                pScenarioSelezionatoDallUtente.Salva()

                If mostraRisultati Then
                    CtrRisultatiConfronta1.HTML_CreaConfronto_2013_Legge90(pScenarioSelezionatoDallUtente, pGUID_SCENARIO_2013, GetGUID_Legge90, NomeUI, pProgettoCorrente.IsLombardia, Diagnosi, False)

                End If



                TrovatoAlmenoUno = True

                probleCalc.CaricaDaXML(pFoldertemp, GUID_Selezionata, True)

                ' Serious errors are reported and end the batch at once, so this scenario's
                ' problems are the ones shown below.
                If probleCalc IsNot Nothing AndAlso probleCalc.HaErroriGraviDiCalcolo Then
                    MsgBox(My.Resources.Ci_sono_degli_errori_nello_sce, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Exit For

                End If

                ' A stop request also ends the loop, but only after this scenario's file and
                ' report have been written.
                If stop_ = True Then
                    Exit For

                End If
            End If
        Next

        ' Same closing sequence as in Calcola_TuttoDiagnosi: restore the panel, reselect the first
        ' node, then choose the tab based on what was found and whether serious errors occurred.
        PanelGUID_UI_EI.Visible = tieniVisibile
        StepProgress.Visible = False
        Scenari_Mostra(False)
        AlberoCorrente.SelectedNode = AlberoCorrente.Nodes(0)
        Setta_ScenarioSelezionatoDallUtente(AlberoCorrente.SelectedNode)


        If Not TrovatoAlmenoUno Then
            MsgBox(My.Resources.Non_ho_trovato_nessuno_scenari, MsgBoxStyle.Information, My.Resources.Attenzione)
            SetTitoliTab(Nothing)
            TabControlAdvCONFRONTA.SelectedIndex = 0
        Else

            SetTitoliTab(pScenarioSelezionatoDallUtente)

            If probleCalc IsNot Nothing AndAlso probleCalc.HaErroriGraviDiCalcolo Then
                MostraNascondiERRORI(True)
                Calcolo_CaricaProblematicheCalcolo_in_ListView(probleCalc, GUID_Selezionata)
                TabControlAdvCONFRONTA.SelectedIndex = 2
            Else
                MostraNascondiERRORI(False)
                TabControlAdvCONFRONTA.SelectedIndex = 1

                probleCalc.CancellaXML(pFoldertemp, GUID_Selezionata, True)
            End If
        End If

        ' Autosave is re-enabled here, which Calcola_TuttoDiagnosi never inhibits.
        formTrm.IO_AutoSave_InibisciTemporaneo(False)

        probleCalc = Nothing

    End Sub

#End Region
End Class
