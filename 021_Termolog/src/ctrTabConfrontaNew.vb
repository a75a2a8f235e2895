' Shows the thermal-upgrade scenarios of the whole building or of one unit and keeps a reference
' to the one the user picks. InitForm fills the navigator with one item per building or unit,
' keyed by GUID. Clicking an item calls Mostra, which loads that GUID's Scenari through the
' GetScenari cache. It then rebuilds the tree with one node per scenario and one child per
' substitution. Selecting a tree node runs Registra, which resolves the node back to a Scenario
' and records the unit GUID. New_Load empties the cache, so scenarios are read again afterwards.
Imports TERMOLOG.Archivi.Certificazione
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi
Imports Syncfusion.Windows.Forms.Tools

Public Class ctrTabConfrontaNew
    ''' <summary>
    ''' Cache of loaded scenario sets, keyed by the GUID of the building or unit; each GUID is
    ''' loaded at most once until New_Load replaces the dictionary.
    ''' </summary>
    Private Property gliScenari As New Dictionary(Of String, Scenari)

    ''' <summary>
    ''' Shared by every node that one Mostra call builds; Mostra replaces it with a 12-point font
    ''' after clearing the old nodes.
    ''' </summary>
    Private Property font1 As New System.Drawing.Font("Segoe UI", 10.0F, System.Drawing.FontStyle.Regular)

    Private Property styleRightAligned As New DevComponents.DotNetBar.ElementStyle
    Private Property styleCenterAligned As New DevComponents.DotNetBar.ElementStyle

    Property Modificato As Boolean

    ''' <summary>
    ''' The scenario behind the selected tree node. It is Nothing after New_Load and while Mostra
    ''' and Registra run, and it stays Nothing if Registra fails.
    ''' </summary>
    Property Scenario As Scenario

    ''' <summary>
    ''' GUID of the navigator item that Scenario belongs to. Registra sets it only after Scenario
    ''' resolves, so it is empty whenever no scenario is selected.
    ''' </summary>
    Property guidUISelezionata As String = ""

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()


    End Sub

    ''' <summary>
    ''' The item's Name holds the building or unit GUID, which Mostra uses as the cache key. Any
    ''' error, such as a sender that is not a TreeMenuItem, is silently skipped.
    ''' </summary>
    Private Sub TreeMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        On Error Resume Next

        Dim currentNode As TreeMenuItem = CType(sender, TreeMenuItem)

        Mostra(Me.AdvTree1, currentNode.Name)
    End Sub

    Private Sub AdvTree1_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect

        Registra()

    End Sub


    ''' <summary>
    ''' inizializzazione standard del form di visualizzazione
    ''' </summary>
    Private Sub InitForm()
        ' Nothing is added to the navigator when prog is Nothing, and errors in the setup are
        ' skipped.
        On Error Resume Next

        Archivi.helper.advTree_SistemaColori(AdvTree1, True, False, 3)

        Me.AdvTree1.GridRowLines = False

        Me.SplitContainer1.SplitterDistance = 150

        styleRightAligned.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        styleCenterAligned.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center

        If prog IsNot Nothing Then

            Dim intero As New Syncfusion.Windows.Forms.Tools.TreeMenuItem
            intero.Text = My.Resources.Intero_edificio ' TRAD
            ' Tag -1 marks the whole building, and unit items carry their position in the unit
            ' list. Only Name is read back in this class.
            intero.Tag = -1
            intero.Name = ClGlobal.edificio.GUID
            AddHandler intero.Click, AddressOf TreeMenuItem1_Click
            Me.TreeNavigator1.Items.Add(intero)

            For Each ui As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
                intero = New Syncfusion.Windows.Forms.Tools.TreeMenuItem
                intero.Text = ui.Nome
                intero.Tag = CType(ClGlobal.edificio.UnitàImmobiliari, List(Of Edificio.UnitàImmobiliare)).IndexOf(ui)
                intero.Name = ui.GUID
                AddHandler intero.Click, AddressOf TreeMenuItem1_Click
                Me.TreeNavigator1.Items.Add(intero)
            Next
        End If

    End Sub


    ''' <summary>
    ''' metodo chiamato in testa all'evento load
    ''' </summary>
    Sub New_Load()

        On Error Resume Next

        ' Dropping the cache forces GetScenari to reload every set from folderTemp on next use.
        gliScenari = New Dictionary(Of String, Scenari)

        Scenario = Nothing

    End Sub

    Public Sub selezionaQualcosa()

        ' Requires at least one navigator item; without one, Items(0) raises an error because this
        ' method does not suppress errors. Calling the handler directly fills the tree for the
        ' first item, which is the whole building.
        Me.TreeNavigator1.SelectedItem = Me.TreeNavigator1.Items(0)
        TreeMenuItem1_Click(Me.TreeNavigator1.Items(0), New EventArgs)

    End Sub

    Private Function GetScenari(ByVal guid As String) As Scenari

        ' Loads on first request only. Later calls return the same Scenari object, so changes
        ' Mostra makes to its substitutions persist across redraws.
        If gliScenari.ContainsKey(guid) = False Then
            Dim ff As New Scenari(guid, folderTemp)
            ff.Carica(True, "")
            gliScenari.Add(guid, ff)

        End If

        Return gliScenari.Item(guid)


    End Function

    Private Sub Mostra(ByVal alberocorrente As DevComponents.AdvTree.AdvTree, ByVal guid As String)

        ' With errors suppressed, a failing statement is skipped and the loop goes on. For
        ' example, if Find returns Nothing in the generator lookup, that description is left
        ' unchanged.
        On Error Resume Next

        Scenario = Nothing

        alberocorrente.BeginUpdate()

        alberocorrente.ClearAndDisposeAllNodes()

        Dim trovato As Boolean

        Dim FF As TERMOLOG.Archivi.Certificazione.Scenari = GetScenari(guid)

        Dim NodoCorrente As DevComponents.AdvTree.Node
        If font1 IsNot Nothing Then font1.Dispose()
        font1 = New System.Drawing.Font("Segoe UI", 12.0F, System.Drawing.FontStyle.Regular)
        ' Filters: with SuperBonus, type 7 is hidden. Without SuperBonusCertificatore, new
        ' Superbonus interventions are hidden. The Dinamico flag must match prog.isDinamico.
        For i As Integer = 0 To FF.Count - 1

            If prog.SuperBonus AndAlso FF(i).TipoDiIntervento = 7 Then
                'salto ren
                Continue For
            End If

            If prog.SuperBonusCertificatore = False Then
                If FF(i).TipoDiIntervento = TERMOLOG.Archivi.Certificazione.Scenario.E_TIPO_REN.REN_NuoviInterventiSuperbonus Then
                    Continue For
                End If
            End If


            NodoCorrente = New DevComponents.AdvTree.Node(FF(i).Descrizione)

            With FF(i)

                '0010086 - Filtra per Dinamico

                If prog.isDinamico = False AndAlso .Dinamico = True Then
                    Continue For
                End If

                If prog.isDinamico AndAlso .Dinamico = False Then
                    Continue For
                End If

                ' Tag is the scenario's index in FF, which Registra uses with Item(). Name is its
                ' GUID, which the sort below looks up with FF.Find.
                NodoCorrente.Tag = i
                NodoCorrente.Name = .GUID

                NodoCorrente.Style = New DevComponents.DotNetBar.ElementStyle
                NodoCorrente.Style.Font = font1

                ' Icon precedence: a VAN-precalculated scenario gets the incentive icon. Otherwise
                ' it gets the star or folder icon, and SuperBonus together with
                ' CalcolatoInSuperBonus overrides that with the incentive icon.
                If .PrecalcolatoPerVAN Then
                    NodoCorrente.Image = My.Resources.incentivi_16
                    NodoCorrente.ImageExpanded = My.Resources.incentivi_16
                Else

                    If .ScenarioScelto192_IncludiAPE90 Then
                        NodoCorrente.Image = My.Resources.FavoriteStar_16x16
                        NodoCorrente.ImageExpanded = My.Resources.FavoriteStar_16x16
                    Else

                        NodoCorrente.Image = My.Resources.Folder_16x16
                        NodoCorrente.ImageExpanded = My.Resources.FolderOpen_16x16_72

                    End If

                    If prog.SuperBonus AndAlso .CalcolatoInSuperBonus Then
                        NodoCorrente.Image = My.Resources.incentivi_16
                        NodoCorrente.ImageExpanded = My.Resources.incentivi_16

                    End If

                End If

                NodoCorrente.DragDropEnabled = False
                NodoCorrente.NodesIndent = 0

                trovato = False

                Dim j As Integer
                ' Insertion sort. The new node goes before the first selectable top node for which
                ' SortaInterventi(existing type, new type, True) is True, or at the end if none
                ' matches. For example, with nodes A and B where the test first holds at B, the
                ' new node lands at index 1.
                For j = 0 To alberocorrente.Nodes.Count - 1
                    If alberocorrente.Nodes(j).Selectable Then
                        If Certificazione.Scenario.SortaInterventi(FF.Find(alberocorrente.Nodes(j).Name).TipoDiIntervento, .TipoDiIntervento, True) Then
                            trovato = True

                            alberocorrente.Nodes.Insert(j, NodoCorrente)
                            Exit For
                        End If
                    End If
                Next
                If trovato = False Then
                    alberocorrente.Nodes.Add(NodoCorrente)
                End If

            End With

            For y As Integer = 0 To FF(i).Sostituzioni.Count - 1

                With FF(i).Sostituzioni(y)
                    If .Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE Then
                        .DescPrima = ClGlobal.edificio.CentraliTermiche.Find(.GUIDCentraleDaSostuire).Nome
                        .DescDopo = ClGlobal.edificio.CentraliTermiche.Find(.GUIDCentraleNuova).Nome
                    End If

                    If .Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.GEN_AggiuntaGeneratoreElettricoADaTuttaLEnergiaElettrica Then

                        If TERMOLOG.Archivi.ClGlobal.prog.IsLombardia Then
                            .Note = "L'intervento non è calcolabile con CENED+2.0 Motore"
                        Else
                            .Note = ""

                        End If
                    End If

                    Dim NodoSotituzione As New DevComponents.AdvTree.Node(.TestoSostituzione)

                    NodoSotituzione.Style = New DevComponents.DotNetBar.ElementStyle
                    NodoSotituzione.Style.Font = font1
                    NodoSotituzione.Tooltip = NodoSotituzione.Text & My.Resources._DOPPIO_CLIC_per_modificare
                    NodoSotituzione.Image = My.Resources.generica_TV
                    ' Name encodes scenario and substitution indexes padded to three digits;
                    ' scenario 2, substitution 5 gives "002-005".
                    NodoSotituzione.Name = i.ToString("000") & "-" & y.ToString("000")


                    If .Note <> "" Then
                        NodoSotituzione.Image = My.Resources.warning_n
                    End If

                    ' Both a non-empty note and an invalid substitution set the warning icon. Only
                    ' invalidity also prefixes the text.
                    If .SostituzioneValida = False Then
                        NodoSotituzione.Image = My.Resources.warning_n
                        NodoSotituzione.Text = " NON VALIDA - " & NodoSotituzione.Text
                    End If

                    If .Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO Then

                        ' Solar or photovoltaic substitutions show their project file state: not
                        ' selected, not found on disk, or the file name.
                        If String.IsNullOrEmpty(.FileProgetto) Then
                            NodoSotituzione.Image = My.Resources.warning_n
                            NodoSotituzione.Text = NodoSotituzione.Text & " - FILE NON SELEZIONATO"
                        Else
                            If System.IO.File.Exists(.FileProgetto) = False Then
                                NodoSotituzione.Image = My.Resources.warning_n
                                NodoSotituzione.Text = NodoSotituzione.Text & " - FILE NON TROVATO"
                            Else
                                NodoSotituzione.Text = NodoSotituzione.Text & " - " & IO.Path.GetFileName(.FileProgetto)
                            End If

                        End If
                    End If

                    ' A negative tag marks a child: y=0 gives -1 and y=2 gives -3, never clashing
                    ' with scenario indexes of 0 or more.
                    NodoSotituzione.Tag = -y - 1
                    NodoSotituzione.DragDropEnabled = False

                    NodoCorrente.Nodes.Add(NodoSotituzione)
                End With


            Next


        Next

        ' With an empty tree, this indexing fails and is skipped, so EndUpdate still runs.
        alberocorrente.SelectedNode = AdvTree1.Nodes(0)
        alberocorrente.EndUpdate()

    End Sub

    Private Sub Registra()

        On Error Resume Next

        Scenario = Nothing

        guidUISelezionata = ""

        If Me.AdvTree1.SelectedNode Is Nothing Then Exit Sub

        ' The navigator item's Name is the GUID that Mostra used to load the tree, so the same
        ' cached Scenari is reused.
        Dim giuidUI As String = DirectCast(TreeNavigator1.SelectedItem, TreeMenuItem).Name

        Dim guidScenario As Integer

        ' A child substitution resolves through its parent's Tag. For example, picking "001-000"
        ' under the scenario tagged 1 yields Item(1).
        If Me.AdvTree1.SelectedNode.Parent Is Nothing Then
            guidScenario = AdvTree1.SelectedNode.Tag
        Else
            guidScenario = AdvTree1.SelectedNode.Parent.Tag
        End If
        Scenario = GetScenari(giuidUI).Item(guidScenario)

        guidUISelezionata = giuidUI

    End Sub



End Class
