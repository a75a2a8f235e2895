' Turns the node selected in AdvTree1 into a selection kind plus shared state (GUID_UISelezionata,
' guid_edificioSelezionato, IdZonaSelezionata) by splitting the node's Name on "|".
' RegistraModifiche later uses that zone id to save, choosing the saving routine by pStato. Zones
' are read from and written to the database, and each successful write is mirrored in DizioZone.
' Most methods use On Error Resume Next, so a failing statement is skipped and execution continues
' with whatever values were already set.
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Edificio

Partial Public Class ctrLeZone_Servizio_C
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Clears the three selection fields, then tests Name prefixes in order; the first match wins,
    ''' so the long "DIS_SI_C_" prefixes are tested before shorter ones. The result is one "|" field
    ''' whose index depends on the kind: for "UI|a|b" it returns "b" and sets GUID_UISelezionata to
    ''' "b". When no prefix matches, cosa is left unchanged. A Name with too few fields makes that
    ''' assignment fail, and execution moves on to the next statement.
    ''' </summary>
    Public Function Refresh_cosa_ho_selezionato(ByRef cosa As E_COSA_HO_SELEZIONATO) As String
        On Error Resume Next

        GUID_UISelezionata = ""
        GUID_EISelezionato_2012 = ""
        IdZonaSelezionata = 0

        ' With no selection the fields stay cleared, "" is returned and cosa is left untouched.
        If AdvTree1.SelectedNode Is Nothing Then Return ""

        If AdvTree1.SelectedNode.Name.StartsWith("DIS_SI_C_IDRO") Then
            cosa = E_COSA_HO_SELEZIONATO.DIS_SI_C_IDRO
            Refresh_cosa_ho_selezionato = ""
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("DIS_SI_C_ARIA") Then
            cosa = E_COSA_HO_SELEZIONATO.DIS_SI_C_ARIA
            Refresh_cosa_ho_selezionato = ""
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("EI") Then
            cosa = E_COSA_HO_SELEZIONATO.EI
            ' For EI nodes, field 2 holds the building GUID and field 1 the unit GUID, which is
            ' also returned.
            guid_edificioSelezionato = AdvTree1.SelectedNode.Name.Split("|")(2)
            GUID_UISelezionata = AdvTree1.SelectedNode.Name.Split("|")(1)
            Refresh_cosa_ho_selezionato = AdvTree1.SelectedNode.Name.Split("|")(1)
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("UI") Then
            cosa = E_COSA_HO_SELEZIONATO.UI
            GUID_UISelezionata = AdvTree1.SelectedNode.Name.Split("|")(2)
            Refresh_cosa_ho_selezionato = AdvTree1.SelectedNode.Name.Split("|")(2)
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("EI") Then 'RIPETUTO
            cosa = E_COSA_HO_SELEZIONATO.EI
            GUID_UISelezionata = AdvTree1.SelectedNode.Name.Split("|")(1)
            Refresh_cosa_ho_selezionato = AdvTree1.SelectedNode.Name.Split("|")(1)
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("ZG") Then
            cosa = E_COSA_HO_SELEZIONATO.collZR
            GUID_UISelezionata = AdvTree1.SelectedNode.Name.Split("|")(2)
            Refresh_cosa_ho_selezionato = AdvTree1.SelectedNode.Name.Split("|")(2)
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("ZO") Then
            cosa = E_COSA_HO_SELEZIONATO.singolaZR
            ' Tag holds an index into gb_Zone and its absolute value is used, so a Tag of -3 reads
            ' gb_Zone(3). That zone's id becomes IdZonaSelezionata, the building comes from the
            ' unit named in field 2, and field 3 is returned.
            Dim IdnodoZR2 As Integer = AdvTree1.SelectedNode.Tag
            Dim indexzona As Integer = prog.IstanzaProprieta.gb_Zone(Math.Abs(IdnodoZR2)).id
            IdZonaSelezionata = indexzona
            GUID_UISelezionata = AdvTree1.SelectedNode.Name.Split("|")(2)
            guid_edificioSelezionato = ClGlobal.edificio.UnitàImmobiliari.Find(GUID_UISelezionata).Edificio
            Refresh_cosa_ho_selezionato = AdvTree1.SelectedNode.Name.Split("|")(3)
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("ZN") Then
            ' For ZN nodes only cosa and the returned field 3 are set; the selection fields stay
            ' cleared.
            cosa = E_COSA_HO_SELEZIONATO.singolaZNR
            Refresh_cosa_ho_selezionato = AdvTree1.SelectedNode.Name.Split("|")(3)
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("SI") Then
            cosa = E_COSA_HO_SELEZIONATO.SI
            GUID_UISelezionata = AdvTree1.SelectedNode.Name.Split("|")(2)
            ' For SI nodes, field 2 is the unit GUID and field 4 the building GUID.
            guid_edificioSelezionato = AdvTree1.SelectedNode.Name.Split("|")(4)
            Refresh_cosa_ho_selezionato = AdvTree1.SelectedNode.Name.Split("|")(2)
        Else
            ' Names starting with a digit are handled like ZO zone nodes, except that
            ' guid_edificioSelezionato is not set.
            If IsNumeric(AdvTree1.SelectedNode.Name.Substring(0, 1)) Then
                cosa = E_COSA_HO_SELEZIONATO.singolaZR
                Dim IdnodoZR2 As Integer = AdvTree1.SelectedNode.Tag
                Dim indexzona As Integer = prog.IstanzaProprieta.gb_Zone(Math.Abs(IdnodoZR2)).id
                IdZonaSelezionata = indexzona
                GUID_UISelezionata = AdvTree1.SelectedNode.Name.Split("|")(2)
                Refresh_cosa_ho_selezionato = AdvTree1.SelectedNode.Name.Split("|")(3)
            Else
                ' boh altro elemento 
            End If
        End If


    End Function
    ''' <summary>
    ''' Does nothing until prog exists; otherwise MantieniSelezione is passed on to
    ''' Carica_Griglia_2014.
    ''' </summary>
    Public Sub Carica_Griglia(Optional MantieniSelezione As Boolean = False)
        If prog Is Nothing Then
            Exit Sub
        Else
            Carica_Griglia_2014(MantieniSelezione)
        End If
    End Sub

    Private Sub RecuperaZonaDaDB(IdZona As Integer, ByRef LaZonaR As clZonaRiscaldata_11300, cnn As System.Data.SqlServerCe.SqlCeConnection)
        On Error Resume Next
        ' LaZonaR is always replaced by a new instance, and read errors are swallowed, so the
        ' caller still receives that new object.
        LaZonaR = New clZonaRiscaldata_11300(prog, folderTemp)
        LaZonaR.readFromDB(cnn, IdZona, True, False)
    End Sub
    ''' <summary>
    ''' If writeOnDB raises, the assignment is skipped and the result keeps its default False,
    ''' leaving DizioZone untouched. On success the zone replaces or adds the cache entry under its
    ''' Id.
    ''' </summary>
    Private Function Registra_Zona(ByRef LaZonaR As clZonaRiscaldata_11300) As Boolean
        On Error Resume Next

        Registra_Zona = LaZonaR.writeOnDB(Nothing, File_DB)

        If Registra_Zona Then
            If DizioZone.ContainsKey(LaZonaR.Id) Then
                DizioZone(LaZonaR.Id) = LaZonaR
            Else
                DizioZone.Add(LaZonaR.Id, LaZonaR)
            End If

        End If
    End Function
    Private Function Carica_Griglia_2014_UI(UI As UnitàImmobiliare, espandi As Boolean) As Node
        On Error Resume Next
        ' The node is built by the shared helper and then forced to the bold style.
        Carica_Griglia_2014_UI = ctrLeZone_Servizio_H.CreaNodo_UI(UI, espandi)   ' ctrLeZone_Servizio_H
        Carica_Griglia_2014_UI.Style = pStileBold
    End Function




    ''' <summary>
    ''' The first loop finds the first branch whose GUID_SI equals guidSIF, and the second finds the
    ''' next matching branch at another index. With A(g), B(x), C(g) and guidSIF g, prima=True
    ''' returns A and prima=False returns C. A missing result comes back as Nothing.
    ''' </summary>
    Private Function GetRam_di_SI_C_corrente(guidSIF As String, Zona As clZonaRiscaldata_11300, prima As Boolean, creaSeNonEsiste As Boolean) As cl_Ramificazione_C
        On Error Resume Next

        Dim ramprincipale As cl_Ramificazione_C = Nothing
        Dim indexprinc As Integer = 1

        For kr As Integer = 0 To Zona.Ramificazioni_C.Count - 1
            If Zona.Ramificazioni_C(kr).GUID_SI = guidSIF Then
                indexprinc = kr
                ramprincipale = Zona.Ramificazioni_C(kr)
                Exit For
            End If
        Next

        Dim ramperiff As cl_Ramificazione_C = Nothing
        For kr As Integer = 0 To Zona.Ramificazioni_C.Count - 1
            If Zona.Ramificazioni_C(kr).GUID_SI = guidSIF And Not indexprinc = kr Then
                ramperiff = Zona.Ramificazioni_C(kr)
                Exit For
            End If
        Next

        If prima Then
            ' cos'è succ prima ? 
            Return ramprincipale

        Else

            ' cos'è succ dopo? 
            If creaSeNonEsiste AndAlso ramperiff Is Nothing Then
                ' A missing secondary branch is created for the system's GUID, given the default
                ' name and appended to the zone, so later calls find it.
                ramperiff = New cl_Ramificazione_C(ClGlobal.edificio.SistemiImpiantistici_C.Find(guidSIF).GUID)
                ramperiff.Nome = cl_Ramificazione.CreaNome_Default(1, E_SINGOLO_SERVIZIO.C)
                Zona.Ramificazioni_C.Add(ramperiff)
            End If

            Return ramperiff
        End If

    End Function

    ''' <summary>
    ''' A visible Registra/Annulla panel means an edit is still pending, so the user is warned and
    ''' True is returned.
    ''' </summary>
    Public Function isLocked() As Boolean
        ' ritorna true se l' utente è ancora impegnato su una proprietà della zona
        ' e quindi deve ancora decidere se annullare o confermare le modifiche

        On Error Resume Next

        If Panel_Registra_Annulla.Visible Then MsgBox(My.Resources.Attenzione_concludi_l_operazio, MsgBoxStyle.Information, My.Resources.Attenzione)
        Return Panel_Registra_Annulla.Visible

    End Function

    Public Function RegistraModifiche() As Boolean

        On Error Resume Next

        ' The three hydronic states share one routine and the two aeraulic states share another.
        ' Every case except the SI one uses IdZonaSelezionata, which Refresh_cosa_ho_selezionato
        ' sets. Any other state returns the default False.
        Select Case pStato
            Case = E_COSA_STO_FACENDO.E_SISTEMAIMPIANTISTICO
                Return Registra_SI()
            Case = E_COSA_STO_FACENDO.E_EMISSIONE_SECONDARIO
                Return Registra_Emissione(IdZonaSelezionata)
            Case = E_COSA_STO_FACENDO.E_REGOLAZIONE_SECONDARIO
                Return Registra_Regolazione(IdZonaSelezionata)
            Case = E_COSA_STO_FACENDO.E_DISTRIBUZIONE_SI_C_IDRONICA
                Return Registra_DistribuzioneIdronica(IdZonaSelezionata)
            Case = E_COSA_STO_FACENDO.E_DISTRIBUZIONE_SECONDARIO_IDRONICA
                Return Registra_DistribuzioneIdronica(IdZonaSelezionata)
            Case = E_COSA_STO_FACENDO.E_DISTRIBUZIONE_TERZIARIO_IDRONICA
                Return Registra_DistribuzioneIdronica(IdZonaSelezionata)
            Case = E_COSA_STO_FACENDO.E_DISTRIBUZIONE_SI_C_AERAULICA
                Return Registra_DistribuzioneAeraulica(IdZonaSelezionata)
            Case = E_COSA_STO_FACENDO.E_DISTRIBUZIONE_SECONDARIO_AERAULICA
                Return Registra_DistribuzioneAeraulica(IdZonaSelezionata)


        End Select

    End Function

    Public Sub Seleziona_Primo(Stato As E_COSA_STO_FACENDO)
        On Error Resume Next

        ' Runs only when nothing is selected yet.
        If Not AdvTree1.SelectedNode Is Nothing Then Exit Sub
        Dim Trov As Node = Nothing

        Select Case Stato
            Case E_COSA_STO_FACENDO.E_ZONA
            Case E_COSA_STO_FACENDO.E_ZONANON
            Case E_COSA_STO_FACENDO.E_IMPIANTO
                ' Only E_IMPIANTO picks a node, so E_ZONA and E_ZONANON fall through to
                ' SpegniTutto. If the first-child chain is shorter than expected, the failing
                ' assignment is skipped and Trov stays on the root node.
                Trov = AdvTree1.Nodes.Item(0) ' primo nodo di livello 0, sempre solo uno.
                If Trov.Nodes.Count > 0 Then
                    Trov = AdvTree1.Nodes.Item(0).Nodes(0).Nodes(0).Nodes(0)
                End If
        End Select

        Dim cosa As E_COSA_HO_SELEZIONATO
        If Not Trov Is Nothing Then

            AdvTree1.SelectedNode = Trov
            AdvTree1.SelectedNode.EnsureVisible()

            ' Pending window messages, such as those raised by the selection change, are processed
            ' before the node name is recorded and the selection is decoded.
            Application.DoEvents()
            pUltimoNodoSelezionato = Trov.Name

            Dim risu As String = Refresh_cosa_ho_selezionato(cosa)
            ' Refresh_cosa_ho_selezionato sets GUID_UISelezionata for several kinds, but here it
            ' is kept only when a unit node is selected.
            GUID_UISelezionata = ""
            If cosa = E_COSA_HO_SELEZIONATO.UI Then GUID_UISelezionata = risu
            MostraSelezione()
        Else
            SpegniTutto()
        End If

    End Sub
    Private Sub SI_Visualizza(guid_sele As String)
        On Error Resume Next
        ' The control is reloaded for service C before the system found by GUID is assigned and
        ' shown.
        CtrIMPIANTO_SI1.New_Load(ClGlobal.edificio, prog, E_SINGOLO_SERVIZIO.C)
        CtrIMPIANTO_SI1.SistemaImpiantistico = ClGlobal.edificio.SistemiImpiantistici_C.Find(guid_sele)
        CtrIMPIANTO_SI1.Mostra()
    End Sub




End Class
