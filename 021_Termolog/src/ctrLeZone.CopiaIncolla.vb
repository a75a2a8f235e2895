' Copies and pastes buildings, units, heated zones and non-heated zones in the zones tree. Copia
' looks at what is selected and refills four shared lists: one of building GUIDs, one of unit
' GUIDs, and two of zone objects reloaded from the database. Incolla reads those lists later, so
' Copia must run first. Incolla rebuilds name dictionaries from the current zones, picks paste
' routines by the current selection, then re-sorts buildings and units, refreshes the data and
' reloads the grid. SortaZoneLocali reorders tree nodes using the ordering combo.
Imports DevComponents.AdvTree
Imports LeggiXML4_1.BIMserverclient.data
Imports RensaTra.clGenera_GUID
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.Windows.Forms
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi


Partial Public Class ctrLeZone
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Reports whether CtrUI1 is visible, not whether any control has focus, and returns False when
    ''' CtrUI1 does not exist.
    ''' </summary>
    Public Function CtrUI_txtDescrizione_Focused() As Boolean
        If CtrUI1 IsNot Nothing Then
            Return CtrUI1.Visible
        End If
        Return False
    End Function
    Public Sub Copia()
        ' Errors do not stop the copy; each database read is checked through Err.Number so that an
        ' element that fails to load is left out of the lists.
        On Error Resume Next

        ' All four lists are replaced on every copy, so the previous copy is discarded even when
        ' the selection is not copyable and the lists stay empty.
        ListaZoneCopiate = New List(Of Archivi.Edificio.clZonaRiscaldata_11300)
        ListaZoneNonCopiate = New List(Of Archivi.Edificio.clZonaConfinante)
        ListaUICopiate = New List(Of String)
        ListaEDCopiate = New List(Of String)

        Dim cosa As E_COSA_HO_SELEZIONATO
        Refresh_cosa_ho_selezionato(cosa)
        Select Case cosa
            Case E_COSA_HO_SELEZIONATO.UI
                ' For a unit, each child node's Tag holds a zone index; Math.Abs maps a negative
                ' tag to the same entry, so a Tag of -3 reads gb_Zone(3).
                ListaUICopiate.Add(GUID_UISelezionata)
                For i = 0 To AdvTree1.SelectedNode.Nodes.Count - 1
                    Dim idUI As Integer
                    idUI = AdvTree1.SelectedNode.Nodes.Item(i).Tag
                    Dim id As Object = prog.IstanzaProprieta.gb_Zone(Math.Abs(idUI)).id

                    Dim element As New Archivi.Edificio.clZonaRiscaldata_11300(prog, folderTemp)
                    ' Clearing Err before each read makes Err.Number reflect only this read;
                    ' without it, one earlier failure would make every later zone be skipped too.
                    Err.Clear()
                    element.readFromDB(Nothing, id, True, False)
                    If Err.Number = 0 Then ListaZoneCopiate.Add(element)
                Next

            Case E_COSA_HO_SELEZIONATO.EDIFICIO
                ListaEDCopiate.Add(GUID_EdificioSelezionato)
                For i = 0 To AdvTree1.SelectedNode.Nodes.Count - 1
                    ' The second pipe-separated field of a unit node's name is the unit GUID, so
                    ' "UI|g|g|e|" adds "g".
                    ListaUICopiate.Add(AdvTree1.SelectedNode.Nodes.Item(i).Name.Split("|")(1))
                    For j = 0 To AdvTree1.SelectedNode.Nodes.Item(i).Nodes.Count - 1
                        Dim idUI As Integer
                        idUI = AdvTree1.SelectedNode.Nodes.Item(i).Nodes.Item(j).Tag
                        Dim id As Object = prog.IstanzaProprieta.gb_Zone(Math.Abs(idUI)).id

                        Dim element As New Archivi.Edificio.clZonaRiscaldata_11300(prog, folderTemp)
                        Err.Clear()
                        element.readFromDB(Nothing, id, True, False)
                        If Err.Number = 0 Then ListaZoneCopiate.Add(element)
                    Next j
                Next i

            Case E_COSA_HO_SELEZIONATO.collZR
                For i = 0 To AdvTree1.SelectedNode.Nodes.Count - 1
                    Dim idUI As Integer
                    idUI = AdvTree1.SelectedNode.Nodes.Item(i).Tag
                    Dim id As Object = prog.IstanzaProprieta.gb_Zone(Math.Abs(idUI)).id

                    Dim element As New Archivi.Edificio.clZonaRiscaldata_11300(prog, folderTemp)
                    Err.Clear()
                    element.readFromDB(Nothing, id, True, False)
                    If Err.Number = 0 Then ListaZoneCopiate.Add(element)
                Next

            Case E_COSA_HO_SELEZIONATO.singolaZR
                Dim element As New Archivi.Edificio.clZonaRiscaldata_11300(prog, folderTemp)
                Err.Clear()
                ' A single selected zone is read straight from Id_ElementoSelezionato rather than
                ' from tree node tags.
                element.readFromDB(Nothing, Id_ElementoSelezionato, True, False)
                If Err.Number = 0 Then ListaZoneCopiate.Add(element)

            Case E_COSA_HO_SELEZIONATO.singolaZNR
                Dim element As New Archivi.Edificio.clZonaConfinante(prog, folderTemp)
                Err.Clear()
                element.readFromDB(Nothing, Id_ElementoSelezionato, False, False)
                If Err.Number = 0 Then ListaZoneNonCopiate.Add(element)

            Case E_COSA_HO_SELEZIONATO.collZNR_ZoneNon, E_COSA_HO_SELEZIONATO.collZNR_Serre, E_COSA_HO_SELEZIONATO.collZNR_EdConf
                For i = 0 To AdvTree1.SelectedNode.Nodes.Count - 1
                    Dim idZonaNR As Integer
                    idZonaNR = AdvTree1.SelectedNode.Nodes.Item(i).Tag
                    ' Non-heated collections index gb_ZoneNon instead of gb_Zone, again using the
                    ' absolute value of the node Tag.
                    Dim id As Object = prog.IstanzaProprieta.gb_ZoneNon(Math.Abs(idZonaNR)).id

                    Dim element As New Archivi.Edificio.clZonaConfinante(prog, folderTemp)
                    Err.Clear()
                    element.readFromDB(Nothing, id, False, False)
                    If Err.Number = 0 Then ListaZoneNonCopiate.Add(element)
                Next

            Case Else
                ' Any other selection copies nothing; the lists cleared above remain empty.
                MsgBox(My.Resources.Questo_elemento_non_può_essere, vbInformation, My.Resources.Attenzione)
        End Select
    End Sub
    Public Sub Incolla()
        ' Paste errors are resumed, so a failing step still lets the sorting, data refresh and
        ' grid reload at the end run.
        On Error Resume Next

        Dim cosa As E_COSA_HO_SELEZIONATO
        Refresh_cosa_ho_selezionato(cosa)
        ' ..... VERO ......

        'vedo se già esistono come nome: mi segno in nome; metto un numeretto en le aggiungo

        'ZR
        dizionarionomiZR = New Dictionary(Of String, String)
        ' Existing zone names are indexed 1 to gb_numZone. ContainsKey keeps a repeated name from
        ' being added twice, so two zones named "Bagno" give one key.
        For i = 1 To prog.IstanzaProprieta.gb_numZone
            If Not dizionarionomiZR.ContainsKey(prog.IstanzaProprieta.gb_Zone(i).Nome) Then
                dizionarionomiZR.Add(prog.IstanzaProprieta.gb_Zone(i).Nome, prog.IstanzaProprieta.gb_Zone(i).Nome)
            End If
        Next

        'zNR
        dizionarionomiZNR = New Dictionary(Of String, String)
        ' Same name index for non-heated zones, built from gb_ZoneNon over 1 to gb_numZoneNon.
        For i = 1 To prog.IstanzaProprieta.gb_numZoneNon
            If Not dizionarionomiZNR.ContainsKey(prog.IstanzaProprieta.gb_ZoneNon(i).Nome) Then
                dizionarionomiZNR.Add(prog.IstanzaProprieta.gb_ZoneNon(i).Nome, prog.IstanzaProprieta.gb_ZoneNon(i).Nome)
            End If
        Next

        ' questo lo introdocco per poter gestire anche le zono non copiate
        Select Case cosa
            ' A selected EI pastes nothing here, but the code still goes on to sort and refresh
            ' below.
            Case E_COSA_HO_SELEZIONATO.EI
                ' lo posso incollare solo in un punto

            Case E_COSA_HO_SELEZIONATO.EDIFICIO
                '1) un edificio
                '   incollo l'edificio con tutto dentro
                Incolla_NuovoEdificio()
                ' Incolla_NuovoEdificio has already pointed GUID_EdificioSelezionato at the new
                ' building before the units are pasted.
                Incolla_NuoveUI()

            Case E_COSA_HO_SELEZIONATO.UI
                'Posso incollare UI solo se sono selezionati..
                '1) un edificio
                '   incollo l'edificio con tutto dentro
                '2) una UI: incollo l'unità con le zone; non conto la UI incollata.
                'la funzione gestisce anche le zone collegate..
                Incolla_NuoveUI()

            Case E_COSA_HO_SELEZIONATO.singolaZR, E_COSA_HO_SELEZIONATO.collZR
                'la funzione gestisce anche le zone collegate..
                Incolla_Zone("")

            Case E_COSA_HO_SELEZIONATO.singolaZNR, E_COSA_HO_SELEZIONATO.collZNR_ZoneNon, E_COSA_HO_SELEZIONATO.collZNR_Serre, E_COSA_HO_SELEZIONATO.collZNR_EdConf
                ' Non-heated selections also call Incolla_AmbientiConfinanti after the zones are
                ' pasted.
                Incolla_Zone("")
                Incolla_AmbientiConfinanti()
            Case Else
                ' Only this branch returns early, skipping the sort and refresh.
                MsgBox(My.Resources.Operazione_non_consentita, MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit Sub
        End Select

        ' Sorting comes first so that the data refresh and the grid reload see buildings and units
        ' in their new order.
        Sorta()

        clDati.AggiornaDati_Comune_Zone_Strutture(folderTemp, prog, True)
        Carica_Griglia(True, False)
    End Sub
    Private Sub Incolla_NuovoEdificio()
        On Error Resume Next
        ' Only the first GUID is used; Copia adds at most one building GUID.
        If ListaEDCopiate.Count > 0 Then
            'EDIFICIO
            Dim nuovoElemento As New Archivi.Contabilizzazione.Edificio
            Dim elemento As Archivi.Contabilizzazione.Edificio = ClGlobal.edificio.Edifici.Find(ListaEDCopiate(0))
            ' The copy gets a new name from GetNomeNuovo, and only the address fields below are
            ' carried over from the source building.
            nuovoElemento.Nome = ClGlobal.edificio.Edifici.GetNomeNuovo("")

            nuovoElemento.Città.Indirizzo = elemento.Città.Indirizzo
            nuovoElemento.Città.Nome = elemento.Città.Nome
            nuovoElemento.Città.NCivico = elemento.Città.NCivico
            nuovoElemento.Città.CAP = elemento.Città.CAP
            nuovoElemento.Città.Provincia = elemento.Città.Provincia

            ClGlobal.edificio.Edifici.Add(nuovoElemento)

            ' Making the new building the selected one means the units pasted next are placed
            ' under it.
            GUID_EdificioSelezionato = nuovoElemento.GUID
        End If
    End Sub
    Private Sub Sorta()
        On Error Resume Next

        '1 sorting gruppi 
        Dim sortedCollection_gruppi As New SortedDictionary(Of String, Contabilizzazione.Edificio)
        ' Buildings are keyed by name in a SortedDictionary. A clashing name is renamed in place
        ' on the object itself, so a second "Casa" becomes "Casa (1)" and a third becomes "Casa
        ' (2)".
        For i = 0 To ClGlobal.edificio.Edifici.Count - 1
            If sortedCollection_gruppi.ContainsKey(ClGlobal.edificio.Edifici(i).Nome) Then
                Dim chiaveOrg = ClGlobal.edificio.Edifici(i).Nome
                Dim k As Integer = 1
                Do
                    ClGlobal.edificio.Edifici(i).Nome = String.Format(chiaveOrg + " ({0})", k.ToString())
                    If Not sortedCollection_gruppi.ContainsKey(ClGlobal.edificio.Edifici(i).Nome) Then Exit Do
                    k += 1
                    ' The renaming search stops after 1000 tries.
                    If k > 1000 Then
                        Exit Do
                    End If
                Loop

            End If
            sortedCollection_gruppi.Add(ClGlobal.edificio.Edifici(i).Nome, ClGlobal.edificio.Edifici(i))
        Next
        ' The list is emptied and refilled in the dictionary's key order, so buildings end up
        ' ordered by name.
        ClGlobal.edificio.Edifici.Clear()
        Dim beneficiario_gruppi As KeyValuePair(Of String, Contabilizzazione.Edificio)
        For Each beneficiario_gruppi In sortedCollection_gruppi
            ClGlobal.edificio.Edifici.Add(beneficiario_gruppi.Value)
        Next
        sortedCollection_gruppi.Clear()

        '2 sorting ui
        Dim sortedCollection_ui As New SortedDictionary(Of String, Archivi.Edificio.UnitàImmobiliare)
        ' Units go through the same process: duplicate names get a " (k)" suffix, and the list is
        ' rebuilt in name order.
        For i = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            If sortedCollection_ui.ContainsKey(ClGlobal.edificio.UnitàImmobiliari(i).Nome) Then
                Dim chiaveOrg = ClGlobal.edificio.UnitàImmobiliari(i).Nome
                Dim k As Integer = 1
                Do
                    ClGlobal.edificio.UnitàImmobiliari(i).Nome = String.Format(chiaveOrg + " ({0})", k.ToString())
                    If Not sortedCollection_ui.ContainsKey(ClGlobal.edificio.UnitàImmobiliari(i).Nome) Then Exit Do
                    k += 1
                    If k > 1000 Then
                        Exit Do
                    End If
                Loop

            End If
            sortedCollection_ui.Add(ClGlobal.edificio.UnitàImmobiliari(i).Nome, ClGlobal.edificio.UnitàImmobiliari(i))
        Next
        ClGlobal.edificio.UnitàImmobiliari.Clear()
        Dim beneficiario_ui As KeyValuePair(Of String, Archivi.Edificio.UnitàImmobiliare)
        For Each beneficiario_ui In sortedCollection_ui
            ClGlobal.edificio.UnitàImmobiliari.Add(beneficiario_ui.Value)
        Next
        sortedCollection_ui.Clear()
    End Sub

    Private Sub SortaZoneLocali()
        On Error Resume Next

        Dim metodo As Archivi.Ordinamento.E_TIPO_ORDINAMENTO
        ' Combo index 0 to 3 picks name or area ordering, ascending or descending; any other
        ' index, such as no selection, leaves the tree as it is.
        Select Case cmbOrdinamento.SelectedIndex
            Case 0
                metodo = Archivi.Ordinamento.E_TIPO_ORDINAMENTO.Nome_ASC
            Case 1
                metodo = Archivi.Ordinamento.E_TIPO_ORDINAMENTO.Nome_DESC
            Case 2
                metodo = Archivi.Ordinamento.E_TIPO_ORDINAMENTO.ZONE_Sup_ASC
            Case 3
                metodo = Archivi.Ordinamento.E_TIPO_ORDINAMENTO.ZONE_Sup_DESC
            Case Else
                Exit Sub
        End Select

        ' BeginUpdate and EndUpdate group the many sorts below into a single redraw.
        AdvTree1.BeginUpdate()

        For i = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            Dim nodo_UI As DevComponents.AdvTree.Node
            ' Unit nodes are found by names built as "UI|GUID|GUID|building|", searching all
            ' levels of the tree.
            nodo_UI = AdvTree1.Nodes.Find(String.Format("UI|{0}|{1}|{2}|", ClGlobal.edificio.UnitàImmobiliari(i).GUID, ClGlobal.edificio.UnitàImmobiliari(i).GUID, ClGlobal.edificio.UnitàImmobiliari(i).Edificio), True)(0)
            If nodo_UI Is Nothing = False Then
                'sorto per zone
                nodo_UI.Nodes.Sort(Me.AdvTreeSort(metodo))
                For Each nodo_zona As DevComponents.AdvTree.Node In nodo_UI.Nodes
                    nodo_zona.Nodes.Sort(Me.AdvTreeSort(metodo))
                Next
            End If
        Next

        Dim nodo_Z As DevComponents.AdvTree.Node

        ' The three top-level groups Z1, Z2 and Z3 have names with empty fields. They are searched
        ' without descending into children, and each group's children are sorted with the same
        ' method.
        nodo_Z = AdvTree1.Nodes.Find(String.Format("Z1|{0}|{1}|{2}|", "", "", ""), False)(0)
        If nodo_Z Is Nothing = False Then
            nodo_Z.Nodes.Sort(Me.AdvTreeSort(metodo))
        End If

        nodo_Z = AdvTree1.Nodes.Find(String.Format("Z2|{0}|{1}|{2}|", "", "", ""), False)(0)
        If nodo_Z Is Nothing = False Then
            nodo_Z.Nodes.Sort(Me.AdvTreeSort(metodo))
        End If

        nodo_Z = AdvTree1.Nodes.Find(String.Format("Z3|{0}|{1}|{2}|", "", "", ""), False)(0)
        If nodo_Z Is Nothing = False Then
            nodo_Z.Nodes.Sort(Me.AdvTreeSort(metodo))
        End If

        AdvTree1.EndUpdate()

    End Sub
End Class
