' Drives the zone editor's tree: it works out which kind of tree node is selected, fills the
' shared selection fields from the node's name and tag, and shows and loads the matching editor
' control. Node names are pipe-separated keys whose first part marks the kind, and
' Refresh_cosa_ho_selezionato is the single place that parses them. Most public methods call it
' first, because it clears and refills GUID_UISelezionata, GUID_EdificioSelezionato and
' Id_ElementoSelezionato that the editors then read. The Nuovo_/Nuova_ methods open an empty
' editor and record pStatoNuovo, and after a save Seleziona_ElementoAppenaCreato uses it to find
' and select the new node.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Contabilizzazione
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Edificio

Partial Public Class ctrLeZone
    Inherits UserControl

    ''' <summary>
    ''' Counts the nodes at the level that holds the selected item's zones. For a UI node these are
    ''' the children of its first child; for a single zone they are the children of its parent, so
    ''' the zone itself is counted. With On Error Resume Next, a missing child or parent does not
    ''' throw: the failed Return is skipped and the function returns the default 0.
    ''' </summary>
    Public Function ContaZoneUISelezionata() As Integer
        On Error Resume Next

        Dim cosaho As E_COSA_HO_SELEZIONATO
        Dim st As String = Refresh_cosa_ho_selezionato(cosaho)
        If st = "" Then Return 0

        Select Case cosaho
            Case E_COSA_HO_SELEZIONATO.UI
                Dim collNodi = AdvTree1.SelectedNode.Nodes(0).Nodes
                Return collNodi.Count
            Case E_COSA_HO_SELEZIONATO.collZR
                Dim collNodi = AdvTree1.SelectedNode.Nodes
                Return collNodi.Count
            Case E_COSA_HO_SELEZIONATO.singolaZR
                Dim collNodi = AdvTree1.SelectedNode.Parent.Nodes
                Return collNodi.Count
            Case E_COSA_HO_SELEZIONATO.collZNR_ZoneNon,
                 E_COSA_HO_SELEZIONATO.collZNR_Serre,
                 E_COSA_HO_SELEZIONATO.collZNR_EdConf
                Dim collNodi = AdvTree1.SelectedNode.Nodes
                Return collNodi.Count
        End Select
    End Function
    ''' <summary>
    ''' Classifies the selected node by the prefix of its Name and writes the result to the ByRef
    ''' argument. It returns the part of the name used as the node's label. Example: the name
    ''' "UI|g|g|e|" splits into "UI","g","g","e","", so the UI GUID is g and the building GUID is e.
    ''' </summary>
    Private Function Refresh_cosa_ho_selezionato(ByRef cosa As E_COSA_HO_SELEZIONATO) As String
        On Error Resume Next

        ' These fields are cleared first, so a selection that sets only some of them cannot keep
        ' values from an earlier node. Id_Last_ZR_2013 is not cleared here, so the last zone is
        ' remembered across selections.
        GUID_UISelezionata = ""
        GUID_EdificioSelezionato = ""
        Id_ElementoSelezionato = 0

        ' With no selection the ByRef argument keeps the caller's value and the function returns
        ' "".
        If AdvTree1.SelectedNode Is Nothing Then Return ""

        Dim nomenodo As String
        If AdvTree1.SelectedNode.Name.StartsWith("EI") Then
            cosa = E_COSA_HO_SELEZIONATO.EI
            nomenodo = AdvTree1.SelectedNode.Name.Split("|")(1)

        ElseIf AdvTree1.SelectedNode.Name.StartsWith("EE") Then
            cosa = E_COSA_HO_SELEZIONATO.EDIFICIO
            GUID_EdificioSelezionato = AdvTree1.SelectedNode.Name.Split("|")(1)
            nomenodo = AdvTree1.SelectedNode.Name.Split("|")(2)

        ElseIf AdvTree1.SelectedNode.Name.StartsWith("UI") Then
            cosa = E_COSA_HO_SELEZIONATO.UI
            GUID_UISelezionata = AdvTree1.SelectedNode.Name.Split("|")(2)
            GUID_EdificioSelezionato = AdvTree1.SelectedNode.Name.Split("|")(3)
            nomenodo = AdvTree1.SelectedNode.Name.Split("|")(2)

        ElseIf AdvTree1.SelectedNode.Name.StartsWith("LO") Then
            cosa = E_COSA_HO_SELEZIONATO.singoloLOCALE
            ' A locale node keeps its own id and its zone id in the name (parts 5 and 4), and
            ' takes the UI GUID from its parent node's name. The string parts are converted
            ' implicitly to the integer fields.
            Dim tagZona As Integer = CInt(AdvTree1.SelectedNode.Parent.Tag)
            Id_ElementoSelezionato = AdvTree1.SelectedNode.Name.Split("|")(5)
            GUID_UISelezionata = AdvTree1.SelectedNode.Parent.Name.Split("|")(2)
            Id_Last_ZR_2013 = AdvTree1.SelectedNode.Name.Split("|")(4)
            nomenodo = AdvTree1.SelectedNode.Name.Split("|")(5)

        ElseIf AdvTree1.SelectedNode.Name.StartsWith("ZO") Then
            cosa = E_COSA_HO_SELEZIONATO.singolaZR
            ' For zone nodes the Tag is an index into the global zone array, possibly negative, so
            ' its absolute value is used to read the real id.
            Dim tag As Integer = CInt(AdvTree1.SelectedNode.Tag)
            Id_ElementoSelezionato = ClGlobal.prog.IstanzaProprieta.gb_Zone(Math.Abs(tag)).id
            Id_Last_ZR_2013 = Id_ElementoSelezionato
            GUID_UISelezionata = AdvTree1.SelectedNode.Name.Split("|")(2)
            nomenodo = AdvTree1.SelectedNode.Name.Split("|")(3)

        ElseIf AdvTree1.SelectedNode.Name.StartsWith("ZN") Then
            cosa = E_COSA_HO_SELEZIONATO.singolaZNR
            Dim tag As Integer = CInt(AdvTree1.SelectedNode.Tag)
            Id_ElementoSelezionato = ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(Math.Abs(tag)).id
            nomenodo = AdvTree1.SelectedNode.Name.Split("|")(3)

        ElseIf AdvTree1.SelectedNode.Name.StartsWith("Z1") Then
            ' The three collection nodes carry only the UI GUID, at part 2, and set no label, so
            ' the return value stays unassigned.
            GUID_UISelezionata = AdvTree1.SelectedNode.Name.Split("|")(2)
            cosa = E_COSA_HO_SELEZIONATO.collZNR_ZoneNon

        ElseIf AdvTree1.SelectedNode.Name.StartsWith("Z2") Then
            GUID_UISelezionata = AdvTree1.SelectedNode.Name.Split("|")(2)
            cosa = E_COSA_HO_SELEZIONATO.collZNR_Serre

        ElseIf AdvTree1.SelectedNode.Name.StartsWith("Z3") Then
            GUID_UISelezionata = AdvTree1.SelectedNode.Name.Split("|")(2)
            cosa = E_COSA_HO_SELEZIONATO.collZNR_EdConf

        ElseIf IsNumeric(AdvTree1.SelectedNode.Name.Substring(0, 1)) Then
            cosa = E_COSA_HO_SELEZIONATO.singolaZR
            Dim tag As Integer = CInt(AdvTree1.SelectedNode.Tag)
            Id_ElementoSelezionato = ClGlobal.prog.IstanzaProprieta.gb_Zone(Math.Abs(tag)).id
            GUID_UISelezionata = AdvTree1.SelectedNode.Name.Split("|")(2)
            nomenodo = AdvTree1.SelectedNode.Name.Split("|")(3)

        Else

        End If

        Return nomenodo
    End Function
    ''' <summary>
    ''' Builds a fresh zone object and fills it from the database with the given id on the given
    ''' connection. The new instance replaces whatever the caller passed in through the ByRef
    ''' argument.
    ''' </summary>
    Private Sub RecuperaZonaDaDB(ByVal IdZona As Integer, ByRef LaZonaR As clZonaRiscaldata_11300, ByVal cnn As SqlCeConnection)
        On Error Resume Next

        'recupera tutti o li resetta i pChangeBase ? 
        LaZonaR = New clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp)
        LaZonaR.readFromDB(cnn, IdZona, True, False)

    End Sub
    ''' <summary>
    ''' Shows the editor that matches the current tree selection and raises the matching Selezionata
    ''' event. The filter button is made visible even when the call then exits early.
    ''' </summary>
    Public Sub MostraSelezione()
        On Error Resume Next

        btnFiltro.Visible = True

        ' The AntiLoop flag lets callers change the selection without this method reloading the
        ' editors again.
        If AntiLoop Then Exit Sub
        If AdvTree1.SelectedNode Is Nothing Then Exit Sub

        ' Layout stays suspended while editors are hidden and loaded, and is resumed at the end
        ' for every case, so the panel is laid out once.
        PanelPrincipale.SuspendLayout()

        Dim cosaHo As E_COSA_HO_SELEZIONATO
        Dim st As String = Refresh_cosa_ho_selezionato(cosaHo)

        Select Case cosaHo

            Case E_COSA_HO_SELEZIONATO.EI
                pStato = E_COSA_STO_FACENDO.E_EDIFICIO_IMPIANTO
                PanelPrincipale.Visible = False

            Case E_COSA_HO_SELEZIONATO.UI
                InitControlli_UI()

                RaiseEvent Selezionata_UI(GUID_UISelezionata)
                pStato = E_COSA_STO_FACENDO.E_UNITA_IMMOBILIARE
                PanelPrincipale.Visible = False

                If CtrEdificio1 IsNot Nothing Then CtrEdificio1.Visible = False
                If CtrZONA1 IsNot Nothing Then CtrZONA1.Visible = False
                If CtrZONENON1 IsNot Nothing Then CtrZONENON1.Visible = False
                ' The UI editor reads both GUIDs set by Refresh_cosa_ho_selezionato, so they must
                ' be assigned before New_Load.
                CtrUI1.GUID_UI = GUID_UISelezionata
                CtrUI1.GUID_Edificio = GUID_EdificioSelezionato
                CtrUI1.New_Load()
                CtrUI1.Visible = True
                PanelPrincipale.Visible = True

            Case E_COSA_HO_SELEZIONATO.EDIFICIO
                InitControlli_Edificio()

                RaiseEvent Selezionata_Edificio(GUID_EdificioSelezionato)
                pStato = E_COSA_STO_FACENDO.E_EDIFICIO
                PanelPrincipale.Visible = False

                If CtrUI1 IsNot Nothing Then CtrUI1.Visible = False
                If CtrZONA1 IsNot Nothing Then CtrZONA1.Visible = False
                If CtrZONENON1 IsNot Nothing Then CtrZONENON1.Visible = False
                CtrEdificio1.lEdificio = ClGlobal.edificio.Edifici.Find(GUID_EdificioSelezionato)
                CtrEdificio1.New_Load()
                CtrEdificio1.Visible = True
                PanelPrincipale.Visible = True

            Case E_COSA_HO_SELEZIONATO.collZNR_ZoneNon,
                 E_COSA_HO_SELEZIONATO.collZNR_Serre,
                 E_COSA_HO_SELEZIONATO.collZNR_EdConf

                RaiseEvent Selezionata_CollezioneZoneNR(GUID_UISelezionata)
                PanelPrincipale.Visible = False

            Case E_COSA_HO_SELEZIONATO.singolaZNR

                initControlli_ZonaNon()

                RaiseEvent Selezionata_ZonaNON(Id_ElementoSelezionato)

                initControlli_ZonaNon()

                CtrZONENON1.Visible = True
                If CtrZONA1 IsNot Nothing Then CtrZONA1.Visible = False
                Dim nomeZona As String = ""
                ' The non-heated zones array is 1-based up to gb_numZoneNon. The id is matched
                ' against its absolute value to get the name that the dispersion check needs.
                For i As Short = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZoneNon
                    With ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(i)
                        If .id = Math.Abs(Id_ElementoSelezionato) Then
                            nomeZona = .Nome
                            Exit For
                        End If
                    End With
                Next

                '2020-09-21 : PER GESTIONE DISPERSIONI A VERSO
                'letenzializzo il flag datoASliderCoibentazione,
                'verificando che sia già stata data una dispersione a questa ZonaNON.
                Dim givenDispers_ZNR = Owner.DISPERSIONI_ZonaNON_GiaPresente_ContemplaVERSO(CtrDispersioni1, Math.Abs(Id_ElementoSelezionato), nomeZona)

                CtrZONENON1.New_Load(Owner, givenDispers_ZNR, ClGlobal.folderTemp, CtrDispersioni1, ClGlobal.edificio, Math.Abs(Id_ElementoSelezionato))
                CtrZONENON1.BringToFront()
                pStato = E_COSA_STO_FACENDO.E_ZONANON
                PanelPrincipale.Visible = True
                ' An empty Tag lets pending window messages be handled, so the new editor paints
                ' before the method goes on.
                If Me.Tag = "" Then Application.DoEvents()

            Case E_COSA_HO_SELEZIONATO.singoloLOCALE
                InitControlli_Zona()
                RaiseEvent Selezionato_Locale(Id_ElementoSelezionato)
                pStato = E_COSA_STO_FACENDO.E_LOCALE_2013
                CtrZONA1.New_Load_Locale(Owner, ClGlobal.folderTemp, ClGlobal.edificio, Id_ElementoSelezionato, 0)
                CtrZONA1.Visible = True
                Application.DoEvents()
                CtrZONA1.BringToFront()
                PanelPrincipale.Visible = True
                If Me.Tag = "" Then Application.DoEvents()

            Case E_COSA_HO_SELEZIONATO.singolaZR

                RaiseEvent Selezionata_Zona(Id_ElementoSelezionato)
                ' The event is raised even for a non-positive id, but the editor is loaded only
                ' when the id is greater than 0.
                If Id_ElementoSelezionato > 0 Then

                    pStato = E_COSA_STO_FACENDO.E_ZONA
                    Dim Parte1 As String = Split(AdvTree1.SelectedNode.Name, "|")(0)

                    ' A node whose first name part is "1" only sets the state and panel, without
                    ' loading the zone editor.
                    Select Case Parte1
                        Case "1"

                        Case Else

                            MostraZona()

                    End Select
                    PanelPrincipale.Visible = True
                    If Me.Tag = "" Then Application.DoEvents()

                End If

            Case E_COSA_HO_SELEZIONATO.Altro

        End Select

        PanelPrincipale.ResumeLayout()

        Exit Sub

    End Sub
    ''' <summary>
    ''' Loads the heated-zone editor for the current Id_ElementoSelezionato and GUID_UISelezionata,
    ''' which must already be set by Refresh_cosa_ho_selezionato. The wait cursor covers the load,
    ''' and focus goes back to the tree afterwards.
    ''' </summary>
    Public Sub MostraZona()
        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor

        InitControlli_Zona()

        CtrZONA1.New_Load_Zona(Owner, ClGlobal.folderTemp, ClGlobal.edificio, Id_ElementoSelezionato, GUID_UISelezionata)
        CtrZONA1.Visible = True
        CtrZONA1.BringToFront()
        AdvTree1.Focus()
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Ends creation mode by clearing pInCreazione and disabling both buttons. The panel stays
    ''' visible. VaiInLock relies on this to lock editing.
    ''' </summary>
    Public Sub Nascondi_Panel_Registra_Annulla()
        pInCreazione = False
        butANNULLA.Enabled = False
        butREGISTRA.Enabled = False
    End Sub
    ''' <summary>
    ''' Opposite of Nascondi_Panel_Registra_Annulla: shows the panel, enables both buttons and
    ''' enters creation mode.
    ''' </summary>
    Public Sub Visualizza_Panel_Registra_Annulla()
        Panel_Registra_Annulla.Visible = True
        butANNULLA.Enabled = True
        butREGISTRA.Enabled = True
        pInCreazione = True
    End Sub
    Public Sub VaiInLock()
        Nascondi_Panel_Registra_Annulla()
    End Sub
    ''' <summary>
    ''' Hides the editors. The other three are checked for Nothing, but CtrUI1 is used directly.
    ''' </summary>
    Public Sub SpegniTutto()
        On Error Resume Next
        ' --------------------------------
        '      CONTROLLI SPENTI
        ' --------------------------------
        If CtrZONA1 IsNot Nothing Then CtrZONA1.Visible = False
        If CtrZONENON1 IsNot Nothing Then CtrZONENON1.Visible = False
        If CtrEdificio1 IsNot Nothing Then CtrEdificio1.Visible = False
        CtrUI1.Visible = False

    End Sub
    Public Sub Nuovo_Locale()
        On Error Resume Next
        SpegniTutto()

        Dim cosahoselezionato As E_COSA_HO_SELEZIONATO
        ' The refresh runs for its side effect on Id_Last_ZR_2013: when the selection is a zone or
        ' a locale, the new locale is attached to that zone. Id 0 opens an empty locale.
        Dim laquestione As String = Refresh_cosa_ho_selezionato(cosahoselezionato)
        PanelPrincipale.Visible = True

        InitControlli_Zona()

        CtrZONA1.New_Load_Locale(Owner, ClGlobal.folderTemp, ClGlobal.edificio, 0, Id_Last_ZR_2013)
        CtrZONA1.Visible = True
        CtrZONA1.BringToFront()
        CtrZONA1.ExpandablePanel_LOCALE_DatiGenerali.Focus()
        pStato = E_COSA_STO_FACENDO.E_LOCALE_2013
        pStatoNuovo = pStato
        Exit Sub

    End Sub
    Public Sub Nuova_Zona()
        On Error Resume Next

        ' In ApeSmart mode, a new heated zone is refused with a message when exactly one heated
        ' zone already exists.
        If Owner IsNot Nothing Then
            If Owner.ApeSmart Then
                If clCollezione_ZoneRiscaldate.ContaZoneRiscaldate("", False) = 1 Then
                    MsgBox(My.Resources.APESMART_permette_l_inseriment, MsgBoxStyle.Information, "APESMART")
                    Exit Sub
                End If
            End If
        End If

        SpegniTutto()

        'guid UI di provenienza
        Dim uiprovenienza As String = GUID_UISelezionata
        ' The originating UI must be captured before the selection is cleared below, because the
        ' refresh that follows empties GUID_UISelezionata. For a selected UI node it is taken from
        ' name part 1, otherwise from the last refreshed value.
        If AdvTree1.SelectedNode IsNot Nothing AndAlso AdvTree1.SelectedNode.Name.StartsWith("UI") Then
            uiprovenienza = AdvTree1.SelectedNode.Name.Split("|")(1)
        Else
            uiprovenienza = GUID_UISelezionata
        End If

        'togli primo click da advtree
        AdvTree1.SelectedNode = Nothing
        Panel_Registra_Annulla.Visible = True
        pInCreazione = True
        Dim cosahoselezionato As E_COSA_HO_SELEZIONATO
        Dim laquestione As String = Refresh_cosa_ho_selezionato(cosahoselezionato)
        PanelPrincipale.Visible = True
        InitControlli_Zona()

        CtrZONA1.GUIDUIPerNuovaZona = uiprovenienza


        ' After the refresh with no selected node, GUID_UISelezionata is "". The origin reaches
        ' the editor only through GUIDUIPerNuovaZona, and id 0 means a new zone.
        CtrZONA1.New_Load_Zona(Owner, ClGlobal.folderTemp, ClGlobal.edificio, 0, GUID_UISelezionata)
        CtrZONA1.Visible = True
        CtrZONA1.BringToFront()
        CtrZONA1.ExpandablePanel_ZONA_DatiGenerali.Focus()
        pStato = E_COSA_STO_FACENDO.E_ZONA

        pStatoNuovo = pStato

        Exit Sub

    End Sub
    Public Sub Nuova_ZonaNON()
        On Error Resume Next

        initControlli_ZonaNon()
        SpegniTutto()

        PanelPrincipale.Visible = True
        ' The non-heated zone editor is prepared before the other editors are hidden. It opens
        ' with id 0 and no prior dispersion flag.
        CtrZONENON1.New_Load(Owner, False, ClGlobal.folderTemp, CtrDispersioni1, ClGlobal.edificio, 0)
        CtrZONENON1.Visible = True
        CtrZONENON1.BringToFront()
        pStato = E_COSA_STO_FACENDO.E_ZONANON
        pStatoNuovo = pStato
        CtrZONENON1.txtDescrizione.Focus()

        Exit Sub

    End Sub
    Public Sub Nuova_UI(ByVal guid_ei As String)
        On Error Resume Next

        SpegniTutto()

        PanelPrincipale.Visible = True
        ' An empty GUID_UI makes the UI editor open a new unit inside the last refreshed building
        ' and the given guid_ei.
        CtrUI1.GUID_Edificio = GUID_EdificioSelezionato
        CtrUI1.GUID_EI = guid_ei
        CtrUI1.GUID_UI = ""
        CtrUI1.New_Load()
        CtrUI1.Visible = True
        CtrUI1.BringToFront()
        pStato = E_COSA_STO_FACENDO.E_UNITA_IMMOBILIARE
        pStatoNuovo = pStato
        CtrUI1.txtNome.Focus()
        Exit Sub

    End Sub
    Public Sub Nuovo_Edificio()
        On Error Resume Next
        SpegniTutto()
        PanelPrincipale.Visible = True
        InitControlli_Edificio()
        ' Clearing lEdificio before New_Load makes the building editor start empty.
        CtrEdificio1.lEdificio = Nothing
        CtrEdificio1.New_Load()
        CtrEdificio1.Visible = True
        CtrEdificio1.BringToFront()
        pStato = E_COSA_STO_FACENDO.E_EDIFICIO
        pStatoNuovo = pStato
        CtrEdificio1.txtNomeEdificio.Focus()
        Exit Sub

    End Sub
    ''' <summary>
    ''' Selects the tree node of the item just saved, choosing the lookup from pStatoNuovo as set by
    ''' the Nuovo_/Nuova_ methods. Other states do nothing.
    ''' </summary>
    Public Sub Seleziona_ElementoAppenaCreato()
        On Error Resume Next

        If Me.Tag = "" Then Application.DoEvents()

        If pStatoNuovo = E_COSA_STO_FACENDO.E_LOCALE_2013 Then
            Seleziona_Locale_2013()

        ElseIf pStatoNuovo = E_COSA_STO_FACENDO.E_ZONA Then
            Seleziona_Zona()

        ElseIf pStatoNuovo = E_COSA_STO_FACENDO.E_ZONANON Then
            Seleziona_ZonaNON()

        ElseIf pStatoNuovo = E_COSA_STO_FACENDO.E_UNITA_IMMOBILIARE Then
            Seleziona_ui()

        ElseIf pStatoNuovo = E_COSA_STO_FACENDO.E_EDIFICIO Then
            Seleziona_Edificio()

        Else

        End If
    End Sub
    ''' <summary>
    ''' With a selection present it only expands the parent and scrolls to the node. Otherwise it
    ''' selects the first node of the requested kind by its stored name. When no such item exists it
    ''' falls back to the first root node.
    ''' </summary>
    Public Sub Seleziona_Primo(ByVal Stato As E_COSA_STO_FACENDO)
        On Error Resume Next

        If AdvTree1.SelectedNode IsNot Nothing Then
            If AdvTree1.SelectedNode.Parent IsNot Nothing Then
                AdvTree1.SelectedNode.Parent.Expanded = True
            End If

            AdvTree1.SelectedNode.EnsureVisible()

        Else

            Dim nodiTrovati As DevComponents.AdvTree.Node() = Nothing
            Select Case Stato
                Case E_COSA_STO_FACENDO.E_LOCALE_2013
                    'cerca prima locale nell'advtree
                    Dim bolZLoc As Boolean = False

                    ' Locali hang under zones, so any zone with numLoc greater than 0 means a
                    ' locale node exists. Zones are scanned from index 1.
                    Dim numZone As Integer = ClGlobal.prog.IstanzaProprieta.gb_numZone
                    For i = 1 To numZone
                        If ClGlobal.prog.IstanzaProprieta.gb_Zone(i).numLoc > 0 Then
                            bolZLoc = True
                            Exit For
                        End If
                    Next

                    If bolZLoc Then
                        ' Find with True searches every level of the tree, not only the root
                        ' nodes.
                        nodiTrovati = AdvTree1.Nodes.Find(pName_PrimoLocale, True)
                    Else
                        'seleziono la prima UI
                        AdvTree1.SelectedNode = AdvTree1.Nodes(0)
                        AdvTree1.SelectedNode.EnsureVisible()
                        MostraSelezione()
                        Exit Sub
                    End If

                Case E_COSA_STO_FACENDO.E_ZONA

                    If ClGlobal.prog.IstanzaProprieta.gb_numZone > 0 Then
                        nodiTrovati = AdvTree1.Nodes.Find(pName_PrimaZona, True)
                    Else
                        'seleziono la prima UI
                        AdvTree1.SelectedNode = AdvTree1.Nodes(0)
                        AdvTree1.SelectedNode.EnsureVisible()
                        MostraSelezione()
                        Exit Sub
                    End If


                Case E_COSA_STO_FACENDO.E_ZONANON

                    If ClGlobal.prog.IstanzaProprieta.gb_numZoneNon > 0 Then
                        nodiTrovati = AdvTree1.Nodes.Find(pName_PrimaZonaNON, True)
                    Else
                        'seleziono la prima UI
                        AdvTree1.SelectedNode = AdvTree1.Nodes(0)
                        AdvTree1.SelectedNode.EnsureVisible()
                        MostraSelezione()
                        Exit Sub
                    End If

            End Select

            ' Unmatched states leave nodiTrovati as Nothing, so they, and names not found, end
            ' with all editors hidden.
            If nodiTrovati IsNot Nothing AndAlso nodiTrovati.Length > 0 Then
                AdvTree1.SelectedNode = nodiTrovati(0)
                AdvTree1.SelectedNode.EnsureVisible()
                MostraSelezione()
            Else
                SpegniTutto()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Finds the building saved in the editor by comparing names without regard to case, rebuilds
    ''' its node key and selects that node. When two buildings share a name, the first one wins.
    ''' </summary>
    Private Sub Seleziona_Edificio()
        On Error Resume Next

        Dim pos As Integer = -1
        For i As Integer = 0 To ClGlobal.edificio.Edifici.Count - 1
            If String.Equals(ClGlobal.edificio.Edifici(i).Nome, CtrEdificio1.Nome, StringComparison.CurrentCultureIgnoreCase) Then
                pos = i
                Exit For
            End If
        Next

        If pos = -1 Then Exit Sub

        'EE|GUIDEDIF|NOMEEDIF|DATTURI|DATIMPIA|SC
        Name = String.Format("EE|{0}|{1}|", ClGlobal.edificio.Edifici(pos).GUID, ClGlobal.edificio.Edifici(pos).GUID)
        Dim nodo As DevComponents.AdvTree.Node

        nodo = AdvTree1.FindNodeByName(Me.Name)
        If nodo IsNot Nothing Then
            AdvTree1.SelectedNode = nodo
        End If
    End Sub
    ''' <summary>
    ''' Same approach as Seleziona_Edificio for units: match by name, then build
    ''' "UI|guid|guid|building|", which is the layout Refresh_cosa_ho_selezionato parses.
    ''' </summary>
    Private Sub Seleziona_ui()
        On Error Resume Next

        Dim pos As Integer = -1
        For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            If String.Equals(ClGlobal.edificio.UnitàImmobiliari(i).Nome, CtrUI1.Nome, StringComparison.CurrentCultureIgnoreCase) Then
                pos = i
                Exit For
            End If
        Next

        If pos = -1 Then Exit Sub

        'UI|GUIDUI|NOMEUI|EDUI|TIPOUI|DATS|SC
        Name = String.Format("UI|{0}|{1}|{2}|", ClGlobal.edificio.UnitàImmobiliari(pos).GUID, ClGlobal.edificio.UnitàImmobiliari(pos).GUID, ClGlobal.edificio.UnitàImmobiliari(pos).Edificio)
        Dim nodo As DevComponents.AdvTree.Node
        nodo = AdvTree1.FindNodeByName(Me.Name)

        If nodo IsNot Nothing Then
            AdvTree1.SelectedNode = nodo
        End If
    End Sub
    ''' <summary>
    ''' Selects and scrolls to the node of a given object. Only UnitàImmobiliare produces a key, so
    ''' any other type leaves the selection unchanged. The GUID and Edificio members are read
    ''' through late binding.
    ''' </summary>
    Public Sub Seleziona_Elemento(ByVal elemento As Object)
        On Error Resume Next

        Dim nomeNodo As String = String.Empty
        If TypeOf elemento Is UnitàImmobiliare Then
            nomeNodo = $"UI|{elemento.GUID}|{elemento.GUID}|{elemento.Edificio}|"
        End If

        If nomeNodo <> "" Then
            AdvTree1.SelectedNode = AdvTree1.FindNodeByName(nomeNodo)
            If AdvTree1.SelectedNode IsNot Nothing Then
                AdvTree1.SelectedNode.EnsureVisible()
            End If
        End If

    End Sub
    Private Sub Seleziona_Zona()
        On Error Resume Next

        Dim GUID_ui As String = ""
        InitControlli_Zona()     'per rinfrescare e inizializzare lt(nuovo)
        If CtrZONA1.LaZonaR Is Nothing Then Exit Sub

        ' GUID_ui stays "" unless a unit with the zone's UI GUID exists. In that case it equals
        ' that GUID, so the key would not match.
        For i As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
            If ClGlobal.edificio.UnitàImmobiliari(i).GUID = CtrZONA1.LaZonaR.GUID_UI Then
                GUID_ui = ClGlobal.edificio.UnitàImmobiliari(i).GUID
                Exit For
            End If
        Next

        ' Key layout: "ZO|ui|ui|zoneGUID|". Refresh_cosa_ho_selezionato reads part 2 of it as the
        ' UI and part 3 as the label.
        Dim nameZona As String = "ZO|" & GUID_ui & "|" & CtrZONA1.LaZonaR.GUID_UI & "|" & CtrZONA1.LaZonaR.GUID & "|"

        Dim nodiTrovati As DevComponents.AdvTree.Node()

        nodiTrovati = AdvTree1.Nodes.Find(nameZona, True)
        If nodiTrovati IsNot Nothing AndAlso nodiTrovati.Length > 0 Then
            AdvTree1.SelectedNode = nodiTrovati(0)
            AdvTree1.SelectedNode.EnsureVisible()
        End If
    End Sub
End Class
