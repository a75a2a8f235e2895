' Connects the graphic editor Ig1 to the heat-loss grid and to the tax-bonus scenario files. When
' Ig1 reports a new photovoltaic panel, thermal panel or terminal, a dialog completes the item,
' and a cancelled dialog undoes it. A second path sums per-row capacities from GridDispersioni
' into five shared ClGlobal.prog dictionaries, emptying them first so repeated runs do not double
' the totals. A third path builds a tree of building units and scenario substitutions for Ig1,
' then highlights the structures those substitutions affect. The tree node tags (level|unit
' index|item index|...) are parsed back out of the "GUID;tag" strings that Ig1 returns on
' selection, expand and collapse.
Imports Syncfusion.Windows.Forms.Grid
Imports System.Drawing
Imports TERMOLOG.Archivi

Partial Public Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Runs when Ig1 adds a photovoltaic panel; with mostraform False only the dispersion direction
    ''' is set and no archive record is created.
    ''' </summary>
    Private Sub Ig1_Add_PannelloFotovoltaico(ByVal GUID As String, ByVal idDB As Integer, ByVal mostraform As Boolean, ByVal guidMuro As String) Handles Ig1.Add_PannelloFotovoltaico
        ' Any failing line is skipped and execution continues, so a partly completed insertion can
        ' remain without an error being shown.
        On Error Resume Next
        If mostraform = False Then
            SettaVersoDispersione(Ig1.StrutturaCorrente)
            Exit Sub
        End If

        ' The record takes the structure's GUID and is added to the building before the dialog
        ' opens, so the dialog can reach it through GUID_SolareFotovoltaico.
        Dim pannello As New Archivi.cl_SolareFotovoltaico
        pannello.GUID = GUID
        pannello.Nome = "Pannello solare fotovoltaico"
        pannello.Grafico = True
        ClGlobal.edificio.SolariFotovoltaici.Add(pannello)

        Dim frmPannello As New frmInserisciPannello
        ' senAzimuth holds the cosine of the rotation angle, and the projected polygon area is
        ' divided by it; for example, rotation 60 gives 0.5, so a drawn area of 10 becomes an
        ' AreaDisponibile of 20.
        Dim senAzimuth As Double = 1
        If Not Ig1.StrutturaCorrente.Grafica.AngoloRotazione = 0 Then
            senAzimuth = System.Math.Cos(System.Math.PI * Ig1.StrutturaCorrente.Grafica.AngoloRotazione / 180)
        End If
        ' At 90 or 270 degrees the floating-point cosine is tiny but not exactly zero, so the Mod
        ' test also forces the divisor back to 1 and avoids a huge area.
        If senAzimuth = 0 OrElse Math.Abs(Ig1.StrutturaCorrente.Grafica.AngoloRotazione) Mod 180 = 90 Then senAzimuth = 1
        frmPannello.AreaDisponibile = Math.Abs(Ig1.StrutturaCorrente.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea) / senAzimuth
        frmPannello.GUID_SolareFotovoltaico = pannello.GUID
        frmPannello.Inclinazione = Ig1.StrutturaCorrente.Grafica.AngoloRotazione
        frmPannello.Azimut = Ig1.StrutturaCorrente.Gamma
        If frmPannello.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' On OK the structure is set to unit length and height and takes its name, panel link
            ' and rotation from the dialog, so an inclination edited in the dialog overrides the
            ' drawn one.
            Ig1.StrutturaCorrente.Lunghezza = 1
            Ig1.StrutturaCorrente.H = 1
            Ig1.StrutturaCorrente.Nome = frmPannello.CtrIntervento_SolareFotovoltaico1.Nome
            Ig1.StrutturaCorrente.GUID_Fotovoltaico = pannello.GUID
            Ig1.StrutturaCorrente.Grafica.AngoloRotazione = frmPannello.Inclinazione
        Else
            ' Cancel rolls back all three effects: the archive record, the graphic structure and
            ' the editor mode.
            ClGlobal.edificio.SolariFotovoltaici.Remove(pannello)
            Ig1.IG_Kill_Struttura(GUID)
            Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_SELEZIONA)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the photovoltaic handler, but it registers a cl_SolareTermico and reads the
    ''' name from the dialog's text box.
    ''' </summary>
    Private Sub Ig1_Add_Add_PannelloTermico(ByVal GUID As String, ByVal idDB As Integer, ByVal mostraform As Boolean, ByVal guidMuro As String) Handles Ig1.Add_PannelloTermico
        On Error Resume Next
        If mostraform = False Then
            SettaVersoDispersione(Ig1.StrutturaCorrente)
            Exit Sub
        End If
        If mostraform = True Then
            Dim pannelloTermico As New Archivi.cl_SolareTermico
            pannelloTermico.Nome = "Pannello solare termico"
            pannelloTermico.Grafico = True
            pannelloTermico.GUID = GUID
            ClGlobal.edificio.SolariTermici.Add(pannelloTermico)

            Dim frmPannello As New frmInserisciPannelloSolare
            frmPannello.GUID_SolareTermico = pannelloTermico.GUID
            ' Same cosine division as for photovoltaic panels; for example, rotation 0 keeps the
            ' divisor at 1, so the available area equals the drawn area.
            Dim senAzimuth As Double = 1
            If Not Ig1.StrutturaCorrente.Grafica.AngoloRotazione = 0 Then
                senAzimuth = System.Math.Cos(System.Math.PI * Ig1.StrutturaCorrente.Grafica.AngoloRotazione / 180)
            End If
            If senAzimuth = 0 OrElse Math.Abs(Ig1.StrutturaCorrente.Grafica.AngoloRotazione) Mod 180 = 90 Then senAzimuth = 1
            frmPannello.AreaDisponibile = Math.Abs(Ig1.StrutturaCorrente.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea) / senAzimuth
            frmPannello.Inclinazione = Ig1.StrutturaCorrente.Grafica.AngoloRotazione
            frmPannello.Azimut = Ig1.StrutturaCorrente.Gamma
            If frmPannello.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Ig1.StrutturaCorrente.Lunghezza = 1
                Ig1.StrutturaCorrente.H = 1
                Ig1.StrutturaCorrente.Nome = frmPannello.CtrIntervento_SolareTermico1.txtNome.Text
                Ig1.StrutturaCorrente.GUID_Termico = pannelloTermico.GUID
                Ig1.StrutturaCorrente.Grafica.AngoloRotazione = frmPannello.Inclinazione
            Else
                ClGlobal.edificio.SolariTermici.Remove(pannelloTermico)
                Ig1.IG_Kill_Struttura(GUID)
                Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_SELEZIONA)
            End If
        End If
    End Sub
    ''' <summary>
    ''' A terminal gets no archive record; the dialog edits the current structure on the current
    ''' level directly, so OK needs no further step and only cancel deletes the structure.
    ''' </summary>
    Private Sub Ig1_Add_Terminale(ByVal GUID As String, ByVal idDB As Integer, ByVal mostraform As Boolean, ByVal guidMuro As String) Handles Ig1.Add_Terminale
        On Error Resume Next
        If mostraform = False Then
            SettaVersoDispersione(Ig1.StrutturaCorrente)
            Exit Sub
        End If
        If mostraform = True Then
            Dim dialogo As New frmInserisciStrutturaIG
            dialogo.Livello = Ig1.LivelloCorrente
            dialogo.Struttura = Ig1.StrutturaCorrente
            If dialogo.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Else
                Ig1.IG_Kill_Struttura(GUID)
                Ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_SELEZIONA)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Forwards Ig1's view-switch events unchanged to this control's own listeners.
    ''' </summary>
    Private Sub Ig1_Torna2D() Handles Ig1.Torna2D
        RaiseEvent Torna2D()
    End Sub

    Private Sub Ig1_vaiA3D() Handles Ig1.vaiA3D
        RaiseEvent vaiA3D()
    End Sub

    ''' <summary>
    ''' Rebuilds the usage totals from scratch: it clears the dictionaries, accumulates every grid
    ''' row whose column 7 text is numeric, and then lets Ig1 run its own calculation on the
    ''' refreshed totals.
    ''' </summary>
    Public Sub Uso_Calcola()
        On Error Resume Next
        Uso_Calcola_CleanUp()

        Dim r = GridDispersioni.RowCount
        ' The loop starts at row 1 and includes RowCount itself, so the header row 0 is skipped
        ' and the last data row is counted.
        For i = 1 To r
            If IsNumeric(GridDispersioni(i, 7).Text) Then Uso_Calcola(i)
        Next
        Ig1.Uso_Calcola()
    End Sub

    ''' <summary>
    ''' Without this clearing, each call to Uso_Calcola would add the same capacities on top of the
    ''' previous totals.
    ''' </summary>
    Private Sub Uso_Calcola_CleanUp()
        ClGlobal.prog.Dizio_Uso_Opaca.Clear()
        ClGlobal.prog.Dizio_Uso_Precal.Clear()
        ClGlobal.prog.Dizio_Uso_Fin.Clear()
        ClGlobal.prog.Dizio_Uso_Ponte.Clear()
        ClGlobal.prog.Dizio_Uso_Terra.Clear()
    End Sub

    ''' <summary>
    ''' Adds one row's capacity to the dictionary chosen by the code in column 16, keyed by the
    ''' value in the fld_NElementi column; for example, two window rows (code 2) with id 3 and
    ''' capacities 1.5 and 2.0 give Dizio_Uso_Fin(3) = 3.5.
    ''' </summary>
    Private Sub Uso_Calcola(riga As Integer)
        On Error Resume Next
        Dim capacita As Single
        ' Column 9 takes precedence when it holds a number; otherwise the value in column 7 is
        ' used, which the caller has already checked is numeric.
        If IsNumeric(GridDispersioni(riga, 9).Text) = True Then
            capacita = CType(GridDispersioni(riga, 9).CellValue, Single)
        Else
            capacita = CType(GridDispersioni(riga, 7).CellValue, Single)
        End If
        ' If a conversion fails, the error is skipped and the variable stays 0; a tb of 0 matches
        ' no Case, so the row adds nothing.
        Dim tb As Integer = GridDispersioni(riga, 16).CellValue
        Dim idst As Integer = GridDispersioni(riga, fld_NElementi).CellValue
        Select Case tb
            ' Codes 1 and 10 share the opaque dictionary; codes not listed, such as 3 or 6, are
            ' ignored.
            Case 1, 10 ' OPACA
                If ClGlobal.prog.Dizio_Uso_Opaca.ContainsKey(idst) Then
                    ClGlobal.prog.Dizio_Uso_Opaca(idst) += capacita
                Else
                    ClGlobal.prog.Dizio_Uso_Opaca.Add(idst, capacita)
                End If
            Case 5 ' PRECAL
                If ClGlobal.prog.Dizio_Uso_Precal.ContainsKey(idst) Then
                    ClGlobal.prog.Dizio_Uso_Precal(idst) += capacita
                Else
                    ClGlobal.prog.Dizio_Uso_Precal.Add(idst, capacita)
                End If
            Case 2 ' FINESTRA
                If ClGlobal.prog.Dizio_Uso_Fin.ContainsKey(idst) Then
                    ClGlobal.prog.Dizio_Uso_Fin(idst) += capacita
                Else
                    ClGlobal.prog.Dizio_Uso_Fin.Add(idst, capacita)
                End If
            Case 7 ' TERRA
                If ClGlobal.prog.Dizio_Uso_Terra.ContainsKey(idst) Then
                    ClGlobal.prog.Dizio_Uso_Terra(idst) += capacita
                Else
                    ClGlobal.prog.Dizio_Uso_Terra.Add(idst, capacita)
                End If
            Case 4 ' PONTE
                If ClGlobal.prog.Dizio_Uso_Ponte.ContainsKey(idst) Then
                    ClGlobal.prog.Dizio_Uso_Ponte(idst) += capacita
                Else
                    ClGlobal.prog.Dizio_Uso_Ponte.Add(idst, capacita)
                End If
        End Select
    End Sub

    Private Sub Ig1_CambiatoCalcoloAggetti(sender As Object, e As EventArgs) Handles Ig1.CambiatoCalcoloAggetti
        RaiseEvent CambiatoCalcoloAggetti(sender, e)
    End Sub

    ''' <summary>
    ''' Rows whose column 16 is empty, -1501 or -1500 are excluded; on any other row, a release
    ''' within 15 pixels of the grid's left edge deletes the dispersion.
    ''' </summary>
    Private Sub GridDispersioni_MouseUp(sender As Object, e As MouseEventArgs) Handles GridDispersioni.MouseUp
        Dim x As Integer = e.X
        Dim y As Integer = e.Y
        Dim riga, col As Integer
        Dim pt As New Point(x, y)
        ' PointToRowCol fills riga and col by reference from the mouse position in grid
        ' coordinates.
        CType(sender, GridControlBase).PointToRowCol(pt, riga, col, -1)
        If Not GridDispersioni(riga, 16).Text = "" And Not GridDispersioni(riga, 16).Text = "-1501" And Not GridDispersioni(riga, 16).Text = "-1500" Then
            If x <= 15 Then
                GridDispersioni(riga, 1).ImageIndex = 0
                ' The icon is reset before deletion, and ultimaRiga goes back to 0 so the next
                ' mouse move does not restore an icon on a row that has shifted.
                EliminaDispersione(False)
                ultimaRiga = 0
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the delete icon in column 1 while the pointer is within 15 pixels of the left edge,
    ''' and clears it on the previously highlighted row once the pointer moves to another row.
    ''' </summary>
    Private Sub GridDispersioni_MouseMove(sender As Object, e As MouseEventArgs) Handles GridDispersioni.MouseMove
        Dim x As Integer = e.X
        Dim y As Integer = e.Y
        Dim riga, col As Integer
        Dim pt As New Point(x, y)
        CType(sender, GridControlBase).PointToRowCol(pt, riga, col, -1)
        If Not GridDispersioni(riga, 16).Text = "" And Not GridDispersioni(riga, 16).Text = "-1501" And Not GridDispersioni(riga, 16).Text = "-1500" Then
            If Not riga = ultimaRiga Then GridDispersioni(ultimaRiga, 1).ImageIndex = 0
            If col = 1 Then
                ' The image is added at most once per list size: when the list holds exactly six
                ' images, elimina_16 becomes index 6, which is the index assigned below.
                If Me.GridDispersioni.BaseStylesMap("Standard").StyleInfo.ImageList.Images.Count <= 6 Then
                    Dim img As Image = Archivi.My.Resources.Resources.elimina_16
                    GridDispersioni.BaseStylesMap("Standard").StyleInfo.ImageList.Images.Add(img)
                End If
                If x <= 15 Then
                    GridDispersioni(riga, 1).ImageIndex = 6
                    ' ultimaRiga remembers the row that shows the icon, so the next move to
                    ' another row can reset it.
                    ultimaRiga = riga
                Else
                    GridDispersioni(riga, 1).ImageIndex = 0
                End If
            Else
                GridDispersioni(riga, 1).ImageIndex = 0
            End If
        End If
    End Sub


    ''' <summary>
    ''' Builds the tree only for projects that are bonus-only or superbonus-certifier; other
    ''' projects leave Ig1's list untouched.
    ''' </summary>
    Private Sub Ig1_AggiornaElencoGenerico(sender As Object, e As EventArgs) Handles Ig1.AggiornaElencoGenerico
        On Error Resume Next
        If progettoCorrente Is Nothing Then Return
        If progettoCorrente.SoloBonusFiscali = False AndAlso progettoCorrente.SuperBonusCertificatore = False Then
            Return
        End If
        ' Reassigned for every unit, because each unit's scenarios are loaded from their own file
        ' in the temp folder, keyed by the unit's GUID.
        Dim scenari As Archivi.Certificazione.Scenari

        Dim nodi As New List(Of DevComponents.AdvTree.Node)
        ' Index -1 stands for the whole building and is always added first; it is visible only
        ' when there is more than one unit or the project is SuperBonus.
        For i = -1 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            Dim nodoUI As New DevComponents.AdvTree.Node
            If i = -1 Then
                nodoUI.Text = "Intero edificio"
                nodoUI.Name = ClGlobal.edificio.GUID
                nodoUI.Visible = (ClGlobal.edificio.UnitàImmobiliari.Count > 1 OrElse progettoCorrente.SuperBonus)
            Else
                nodoUI.Text = ClGlobal.edificio.UnitàImmobiliari(i).Nome
                nodoUI.Name = ClGlobal.edificio.UnitàImmobiliari(i).GUID
            End If
            ' Level-1 tag with the unit index repeated, for example
            ' "1|0|0|newok|modko|dupko|delko"; the handlers below read field 0 as the level and
            ' field 1 as the unit index, where -1 means the whole building.
            nodoUI.Tag = String.Format("1|{0}|{0}|newok|modko|dupko|delko", i.ToString)
            scenari = New Archivi.Certificazione.Scenari(nodoUI.Name, ClGlobal.folderTemp)
            scenari.Carica(True, "")
            If scenari.Count > 0 Then
                Dim l_scenari As List(Of Archivi.Certificazione.Scenario)
                ' SuperBonus projects use every scenario; other projects use only those flagged
                ' ScenarioScelto192_IncludiAPE90. The same filter is repeated in
                ' InterventiBonusFiscali and ElementoGenerico_SalvaStato so that all three see the
                ' same list.
                If progettoCorrente.SuperBonus Then
                    l_scenari = scenari
                Else
                    l_scenari = scenari.FindAll(Function(scenario) scenario.ScenarioScelto192_IncludiAPE90)
                End If
                If Not l_scenari Is Nothing AndAlso l_scenari.Count > 0 Then
                    For Each scenario In l_scenari
                        ' Scenarios of type REN3, REN4 and REN5 add no children and do not affect
                        ' the node's expanded state.
                        If scenario.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN3 OrElse scenario.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN4 OrElse scenario.TipoDiIntervento = Archivi.Certificazione.Scenario.E_TIPO_REN.REN5 Then Continue For
                        ' Each scenario overwrites the flag, so the unit node ends up with the
                        ' Aperto value of the last scenario processed.
                        nodoUI.Expanded = scenario.Aperto
                        For j = 0 To scenario.Sostituzioni.Count - 1
                            Select Case scenario.Sostituzioni(j).Tipo
                                Case Archivi.Certificazione.Sostituzione.E_TIPO_PRODOTTO.nessuna
                                    Dim nodo As New DevComponents.AdvTree.Node(scenario.Sostituzioni(j).TestoSostituzione)
                                    nodo.Name = scenario.Sostituzioni(j).GUID
                                    ' Level-2 tag, for example "2|0|2|..." for substitution 2 of
                                    ' unit 0; j restarts in each scenario, so the owning scenario
                                    ' is found later by the node's Name (the substitution GUID)
                                    ' rather than by this index.
                                    nodo.Tag = String.Format("2|{0}|{1}|newok|modok|dupok|delok", i.ToString, j.ToString)
                                    nodoUI.Nodes.Add(nodo)
                            End Select
                        Next
                    Next
                End If
            End If
            nodi.Add(nodoUI)
        Next

        ' Ig1 receives the complete list in a single call, including the hidden whole-building
        ' node.
        Ig1.ElencoGenerico_Aggiorna(nodi)
    End Sub

    Private Sub Ig1_ElencoGenerico_ElementoSelezionato(sender As Object, oggetto As String) Handles Ig1.ElencoGenerico_ElementoSelezionato
        On Error Resume Next
        If progettoCorrente Is Nothing Then Return
        ' A selection never forces all interventions here; InterventiBonusFiscali itself turns
        ' that on when the tag's level is 1.
        InterventiBonusFiscali(oggetto, False)
    End Sub

    Private Sub Ig1_ElencoGenerico_Expanded(sender As Object, oggetto As String) Handles Ig1.ElencoGenerico_Expanded
        ' Expanding or collapsing a tree node is written straight back to the scenario files.
        ElementoGenerico_SalvaStato(True, oggetto)
    End Sub

    Private Sub Ig1_ElencoGenerico_Collapsed(sender As Object, oggetto As String) Handles Ig1.ElencoGenerico_Collapsed
        ElementoGenerico_SalvaStato(False, oggetto)
    End Sub

    ''' <summary>
    ''' oggetto is "GUID;tag" as built in Ig1_AggiornaElencoGenerico; the tag gives the unit, and
    ''' the GUID gives the substitution whose scenario is highlighted.
    ''' </summary>
    Private Sub InterventiBonusFiscali(oggetto As String, Optional ByVal tuttiGliInterventi As Boolean = False)
        On Error Resume Next
        If progettoCorrente.SoloBonusFiscali = False AndAlso progettoCorrente.SuperBonusCertificatore = False Then Return
        If oggetto.Split(";")(1).Split("|")(0) = "1" Then tuttiGliInterventi = True
        ' The current selection is cleared before the scenario's structures are selected.
        Ig1.pEdificio.Select_DeselectAll(False, -1)
        Ig1.pEdificio.Select_Intervento(False, -1)
        Dim altriSelezionati As Boolean
        Dim Reset As Boolean = tuttiGliInterventi
        ' For example, "abc;2|0|1|..." gives idUI 0 (the first unit), while -1 selects the
        ' building GUID.
        Dim idUI As Integer = oggetto.Split(";")(1).Split("|")(1)
        Dim guidUI As String
        If idUI = -1 Then guidUI = ClGlobal.edificio.GUID Else guidUI = ClGlobal.edificio.UnitàImmobiliari(idUI).GUID

        Dim scenari As New Archivi.Certificazione.Scenari(guidUI, ClGlobal.folderTemp)
        scenari.Carica(True, "")
        If scenari.Count > 0 Then
            Dim l_scenari As List(Of Archivi.Certificazione.Scenario)
            If progettoCorrente.SuperBonus Then
                l_scenari = scenari
            Else
                l_scenari = scenari.FindAll(Function(scenario) scenario.ScenarioScelto192_IncludiAPE90)
            End If
            If Not l_scenari Is Nothing AndAlso l_scenari.Count > 0 Then
                Dim scenarioSel As Archivi.Certificazione.Scenario
                scenarioSel = Nothing
                Dim guidSost As String = oggetto.Split(";")(0)
                ' Exit For leaves only the inner loop, so later scenarios are still scanned and a
                ' later match replaces an earlier one.
                For i = 0 To l_scenari.Count - 1
                    For j = 0 To l_scenari(i).Sostituzioni.Count - 1
                        If l_scenari(i).Sostituzioni(j).GUID = guidSost Then
                            scenarioSel = l_scenari(i)
                            Exit For
                        End If
                    Next
                Next
                ' When no substitution matches, as when a unit node's GUID is passed, the first
                ' filtered scenario is used.
                If scenarioSel Is Nothing Then scenarioSel = l_scenari(0)
                Dim listZone As New List(Of Integer)
                Dim listEstensioneS As New List(Of String)
                Dim listEstensioneE As New List(Of String)
                Dim listEstensioneSB As New List(Of String)
                Dim tipoOpa As Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI
                For i = 0 To scenarioSel.Sostituzioni.Count - 1
                    Dim num As Integer
                    num = ClGlobal.prog.IstanzaProprieta.gb_numZone
                    ' For the whole building every zone is used; otherwise only zones whose
                    ' GUIDUI_ZR equals the unit's GUID are used.
                    For z = 1 To num
                        If idUI = -1 OrElse ClGlobal.prog.IstanzaProprieta.gb_Zone(z).GUIDUI_ZR = guidUI Then listZone.Add(ClGlobal.prog.IstanzaProprieta.gb_Zone(z).id)
                    Next
                    ' Each substitution replaces only the extension list of its own kind, so lists
                    ' of other kinds keep values from earlier substitutions; Tutto changes none of
                    ' them.
                    Select Case scenarioSel.Sostituzioni(i).EstensioneIntervento
                        Case Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Selezione
                            listEstensioneS.Clear()
                            listEstensioneS.AddRange(scenarioSel.Sostituzioni(i).Estensione.ToArray)
                        Case Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Esposizione
                            listEstensioneE.Clear()
                            listEstensioneE.AddRange(scenarioSel.Sostituzioni(i).Estensione.ToArray)
                        Case Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Gruppo
                            listEstensioneSB.Clear()
                            listEstensioneSB.AddRange(scenarioSel.Sostituzioni(i).Estensione.ToArray)
                        Case Archivi.Certificazione.Sostituzione.E_AZIONE_INTERVENTO.Tutto
                    End Select
                    ' The opaque table is the default; for the listed structure kinds a negative
                    ' IdPrima switches to the precalculated table.
                    Dim tabella As String = tbOPACA
                    Select Case scenarioSel.Sostituzioni(i).TipoStruttura
                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                            tabella = tbSTRUVSTERRENO
                            tipoOpa = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTOSUTERRENO
                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                            tabella = tbPONTE
                            tipoOpa = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.ponte_termico
                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                            tabella = tbFINESTRA
                            tipoOpa = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTOSUTERRENO
                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE
                            If scenarioSel.Sostituzioni(i).IdPrima < 0 Then tabella = tbPRECALCOLATA
                            tipoOpa = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE
                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA
                            If scenarioSel.Sostituzioni(i).IdPrima < 0 Then tabella = tbPRECALCOLATA
                            tipoOpa = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA
                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
                            If scenarioSel.Sostituzioni(i).IdPrima < 0 Then tabella = tbPRECALCOLATA
                            tipoOpa = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PORTA
                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO
                            If scenarioSel.Sostituzioni(i).IdPrima < 0 Then tabella = tbPRECALCOLATA
                            tipoOpa = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO
                        Case Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                            If scenarioSel.Sostituzioni(i).IdPrima < 0 Then tabella = tbPRECALCOLATA
                            tipoOpa = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO
                        Case Else
                            If scenarioSel.Sostituzioni(i).IdPrima < 0 Then tabella = tbPRECALCOLATA
                    End Select
                    ' Reset is False only for the substitution whose GUID was clicked and True for
                    ' every other substitution of the scenario.
                    Reset = Not scenarioSel.Sostituzioni(i).GUID = guidSost
                    Ig1.Selezione_SelezionaStrutturaPerID(tabella, scenarioSel.Sostituzioni(i).IdPrima, tipoOpa, listZone, listEstensioneS, listEstensioneE, listEstensioneSB, Reset)
                    altriSelezionati = True
                Next
            End If
        End If
        ' The 2D drawing and the 3D selection are refreshed even when no scenario was found.
        Ig1.Aggiorna(False)
        Ig1.TreD_AggiornaSelezione()
    End Sub

    ''' <summary>
    ''' Loads the unit's scenarios, sets Aperto on every scenario that passes the same filter as the
    ''' tree (REN3 to REN5 included), and saves; no value is returned.
    ''' </summary>
    Private Function ElementoGenerico_SalvaStato(aperto As Boolean, oggetto As String)
        On Error Resume Next
        ' The unit index is the second field of the tag after the semicolon; a malformed string
        ' fails here, and the error is skipped.
        Dim idUI As Integer = oggetto.Split(";")(1).Split("|")(1)
        Dim guidUI As String
        If idUI = -1 Then guidUI = ClGlobal.edificio.GUID Else guidUI = ClGlobal.edificio.UnitàImmobiliari(idUI).GUID

        Dim scenari As New Archivi.Certificazione.Scenari(guidUI, ClGlobal.folderTemp)
        scenari.Carica(True, "")
        If scenari.Count > 0 Then
            Dim l_scenari As List(Of Archivi.Certificazione.Scenario)
            If progettoCorrente.SuperBonus Then
                l_scenari = scenari
            Else
                l_scenari = scenari.FindAll(Function(scenario) scenario.ScenarioScelto192_IncludiAPE90)
            End If
            If Not l_scenari Is Nothing AndAlso l_scenari.Count > 0 Then
                For Each scenario In l_scenari
                    scenario.Aperto = aperto
                Next
                ' Saving happens only when at least one scenario passes the filter; otherwise
                ' nothing is written.
                scenari.Salva(True)
            End If
        End If
    End Function
End Class
