' Lets the user pick up to three opaque building structures from drop-down tree lists and shows a
' drawn preview of each choice. A MostraOpache_* method fills the combos from the shared pOpache
' collection through MostraOpache, records each combo's type code in pTipo1..3 and the number of
' active rows in pNumStrutture, then calls SistemaAltezze to size the preview rows. Selection
' handlers feed the chosen id into the matching AnteprimaStruttura_* routine and raise events to
' the host. The edit and new buttons run the external archive program through AvviaArchivio, wait
' for it to close, reload the data with RinnovaArchivio and rebuild the combo with MostraOpache.
Imports BRALEREX
Imports TERMOLOG.Archivi.Elementi
Imports WW
Imports TERMOLOG.Archivi
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti
Imports System.IO

Public Class ctrWizard_Strutture

    Public Event Pronto(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event AggiornaIntonaci(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Event SelezionataStrutturaSecondaria(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event SelezionataStrutturaPrimaria(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event CompenetrazioneModificata(ByVal sender As Object, ByVal e As System.EventArgs)


    ''' <summary>
    ''' Shows or hides the extra floor options panel; the panel's Visible flag is the only storage.
    ''' </summary>
    Public Property OpzioniSolaio() As Boolean
        Get
            Return PanelSolaio.Visible
        End Get
        Set(ByVal value As Boolean)
            PanelSolaio.Visible = value
        End Set
    End Property

    ''' <summary>
    ''' Backed directly by the numeric box; the host learns of edits through
    ''' CompenetrazioneModificata, which the box raises when it loses focus.
    ''' </summary>
    Public Property Compenetrazione() As Double
        Get
            Return txtCompenetrazioneSecondaria.Value
        End Get
        Set(ByVal value As Double)
            txtCompenetrazioneSecondaria.Value = value
        End Set
    End Property

    ''' <summary>
    ''' Shared source list for every combo. RinnovaArchivio replaces it with the global list after
    ''' each reload, so callers must assign it before any MostraOpache_* call.
    ''' </summary>
    Public Property pOpache As TERMOLOG.Archivi.Elementi.clCollezioneOpache = New clCollezioneOpache

    ''' <summary>
    ''' Type code passed as CosaMostro when a new primary structure is created: 0 where the list
    ''' holds walls, 1 where it holds roofs and floors.
    ''' </summary>
    Private Property pTipo1() As Integer

    Private Property pTipo2() As Integer

    Private Property pTipo3() As Integer

    ''' <summary>
    ''' Number of preview rows SistemaAltezze lays out (1 to 3). The MostraOpache_* methods and the
    ''' visibility methods set it.
    ''' </summary>
    Private pNumStrutture As Integer = 1

    ''' <summary>
    ''' Returns the combo's Tag, which MostraOpache sets to the structure type it last loaded. When
    ''' two types are merged into one list, this is the second type.
    ''' </summary>
    Public ReadOnly Property Quale1() As Integer
        Get
            Return cmbStrutturaPrimaria.Tag
        End Get
    End Property

    Public ReadOnly Property Quale2() As Integer
        Get
            Return cmbStrutturaSecondaria.Tag
        End Get
    End Property

    Public ReadOnly Property Quale3() As Integer
        Get
            Return cmbStrutturaTerziaria.Tag
        End Get
    End Property



    Public Property LabelStruttura1() As String
        Get
            Return Me.lblStrutturaPrincipale.Text
        End Get
        Set(ByVal value As String)
            Me.lblStrutturaPrincipale.Text = value
        End Set
    End Property

    Public Property LabelStruttura2() As String
        Get
            Return Me.lblStrutturaSecondaria.Text
        End Get
        Set(ByVal value As String)
            Me.lblStrutturaSecondaria.Text = value
        End Set
    End Property

    Public Property LabelStruttura3() As String
        Get
            Return Me.lblStrutturaTerza.Text
        End Get
        Set(ByVal value As String)
            Me.lblStrutturaTerza.Text = value
        End Set
    End Property


    Public Property Modificato As Boolean

    Public Property nomeDB As String

    Public Property ProgettoCorrente As clProgetto

    ''' <summary>
    ''' The getter returns -1 when nothing is selected; otherwise it returns the selected node's
    ''' Tag, which is a structure id or a placeholder value (0 or -10).
    ''' </summary>
    Public Property Id1() As Integer
        Get
            If cmbStrutturaPrimaria.SelectedNode Is Nothing Then Return -1
            Return CInt(cmbStrutturaPrimaria.SelectedNode.Tag)
        End Get
        Set(ByVal value As Integer)
            ' The selection is cleared first, so an unmatched value leaves nothing selected and
            ' the getter then returns -1.
            On Error Resume Next
            cmbStrutturaPrimaria.SelectedNode = Nothing
            For i As Integer = 0 To cmbStrutturaPrimaria.Nodes.Count - 1
                If cmbStrutturaPrimaria.Nodes(i).Tag = value Then
                    cmbStrutturaPrimaria.SelectedNode = cmbStrutturaPrimaria.Nodes(i)
                    Exit For
                End If
            Next
        End Set
    End Property

    Public Property Id2() As Integer
        Get
            If cmbStrutturaSecondaria.SelectedNode Is Nothing Then Return -1
            Return CInt(cmbStrutturaSecondaria.SelectedNode.Tag)
        End Get
        Set(ByVal value As Integer)
            On Error Resume Next
            cmbStrutturaSecondaria.SelectedNode = Nothing
            For i As Integer = 0 To cmbStrutturaSecondaria.Nodes.Count - 1
                If cmbStrutturaSecondaria.Nodes(i).Tag = value Then
                    cmbStrutturaSecondaria.SelectedNode = cmbStrutturaSecondaria.Nodes(i)
                    Exit For
                End If
            Next
        End Set
    End Property

    Public Property Id3() As Integer
        Get
            If cmbStrutturaTerziaria.SelectedNode Is Nothing Then Return -1
            Return CInt(cmbStrutturaTerziaria.SelectedNode.Tag)
        End Get
        Set(ByVal value As Integer)
            On Error Resume Next
            cmbStrutturaTerziaria.SelectedNode = Nothing
            For i As Integer = 0 To cmbStrutturaTerziaria.Nodes.Count - 1
                If cmbStrutturaTerziaria.Nodes(i).Tag = value Then
                    cmbStrutturaTerziaria.SelectedNode = cmbStrutturaTerziaria.Nodes(i)
                    Exit For
                End If
            Next
        End Set
    End Property

    Public Property Stabile As Boolean

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent
        InitForm()
    End Sub

    ''' <summary>
    ''' Fires on every focus loss, even when the value did not change.
    ''' </summary>
    Private Sub txtCompenetrazioneSecondaria_LostFocus(sender As Object, e As EventArgs) Handles txtCompenetrazioneSecondaria.LostFocus
        RaiseEvent CompenetrazioneModificata(Me, e)
    End Sub

    ''' <summary>
    ''' Edits the selected primary structure in the archive program, then reloads only that record
    ''' and rebuilds the nodes of the combo's current type.
    ''' </summary>
    Private Sub cmbStrutturaPrimaria_ButtonCustomClick(sender As Object, e As EventArgs) Handles cmbStrutturaPrimaria.ButtonCustomClick
        On Error Resume Next
        ' With no selection this line raises and On Error Resume Next moves on with id still 0.
        ' RinnovaArchivio(0) then reloads the full list.
        Dim id As Integer = CInt(cmbStrutturaPrimaria.SelectedNode.Tag)

        AvviaArchivio(nomeDB, False, id, 0, False)
        RinnovaArchivio(id)
        MostraOpache(cmbStrutturaPrimaria, cmbStrutturaPrimaria.Tag, pOpache, nonCancellare:=True)
        Me.CtrView_Opaca1.AnteprimaStruttura()
    End Sub

    ''' <summary>
    ''' Opens the archive program to create a new structure of the type in pTipo1. The list is then
    ''' reloaded in full, because the new id is not known here.
    ''' </summary>
    Private Sub cmbStrutturaPrimaria_ButtonCustom2Click(sender As Object, e As EventArgs) Handles cmbStrutturaPrimaria.ButtonCustom2Click
        On Error Resume Next
        AvviaArchivio(nomeDB, True, 0, Me.pTipo1)
        RinnovaArchivio()
        MostraOpache(cmbStrutturaPrimaria, cmbStrutturaPrimaria.Tag, pOpache, nonCancellare:=True)
        Me.CtrView_Opaca1.AnteprimaStruttura()
    End Sub

    Private Sub cmbStrutturaSecondaria_ButtonCustomClick(sender As Object, e As EventArgs) Handles cmbStrutturaSecondaria.ButtonCustomClick
        On Error Resume Next
        Dim id As Integer = CInt(cmbStrutturaSecondaria.SelectedNode.Tag)

        AvviaArchivio(nomeDB, False, id, 0, False)
        RinnovaArchivio(id)
        MostraOpache(cmbStrutturaSecondaria, cmbStrutturaSecondaria.Tag, pOpache, nonCancellare:=True)
        Me.CtrView_Opaca2.AnteprimaStruttura()
    End Sub

    Private Sub cmbStrutturaSecondaria_ButtonCustom2Click(sender As Object, e As EventArgs) Handles cmbStrutturaSecondaria.ButtonCustom2Click
        On Error Resume Next
        AvviaArchivio(nomeDB, True, 0, Me.pTipo2)
        RinnovaArchivio()
        MostraOpache(cmbStrutturaSecondaria, cmbStrutturaSecondaria.Tag, pOpache, nonCancellare:=True)
        Me.CtrView_Opaca2.AnteprimaStruttura()
    End Sub


    Private Sub cmbStrutturaTerza_ButtonCustomClick(sender As Object, e As EventArgs) Handles cmbStrutturaTerziaria.ButtonCustomClick
        On Error Resume Next
        Dim id As Integer = CInt(cmbStrutturaTerziaria.SelectedNode.Tag)

        AvviaArchivio(nomeDB, False, id, 0, False)
        RinnovaArchivio(id)
        MostraOpache(cmbStrutturaTerziaria, cmbStrutturaTerziaria.Tag, pOpache, nonCancellare:=True)
        Me.CtrView_Opaca3.AnteprimaStruttura()
    End Sub

    Private Sub cmbStrutturaTerza_ButtonCustom2Click(sender As Object, e As EventArgs) Handles cmbStrutturaTerziaria.ButtonCustom2Click
        On Error Resume Next
        AvviaArchivio(nomeDB, True, 0, Me.pTipo3)
        RinnovaArchivio()
        MostraOpache(cmbStrutturaTerziaria, cmbStrutturaTerziaria.Tag, pOpache, nonCancellare:=True)
        Me.CtrView_Opaca3.AnteprimaStruttura()
    End Sub

    ''' <summary>
    ''' The primary combo raises AggiornaIntonaci rather than a selection event, and it raises it
    ''' even when the selection became empty.
    ''' </summary>
    Private Sub cmbStrutturaPrimaria_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbStrutturaPrimaria.SelectedIndexChanged
        On Error Resume Next

        If cmbStrutturaPrimaria.SelectedNode IsNot Nothing Then


            ' Tag -10 marks the "Assente" placeholder. Choosing it hides the preview, and
            ' nascondiAnteprima then re-lays out the rows.
            Dim nessun As Boolean = (cmbStrutturaPrimaria.SelectedNode.Tag = -10)
            Me.nascondiAnteprima(0, nessun)

            AnteprimaStruttura_uno()

        End If

        RaiseEvent AggiornaIntonaci(Me, Nothing)

    End Sub

    ''' <summary>
    ''' The same flow as the primary combo, but this one notifies the host with
    ''' SelezionataStrutturaSecondaria.
    ''' </summary>
    Private Sub cmbStrutturaSecondaria_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbStrutturaSecondaria.SelectedIndexChanged
        On Error Resume Next

        If cmbStrutturaSecondaria.SelectedNode IsNot Nothing Then

            Dim nessun As Boolean = (cmbStrutturaSecondaria.SelectedNode.Tag = -10)
            Me.nascondiAnteprima(1, nessun)

            AnteprimaStruttura_due()

        End If

        RaiseEvent SelezionataStrutturaSecondaria(Me, Nothing)
    End Sub

    ''' <summary>
    ''' The third combo raises no event. It only refreshes its preview and re-sizes the rows,
    ''' because the row height depends on its selection.
    ''' </summary>
    Private Sub cmbStrutturaTerziaria_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbStrutturaTerziaria.SelectedIndexChanged
        On Error Resume Next
        If cmbStrutturaTerziaria.SelectedNode IsNot Nothing Then
            Dim nessun As Boolean = (cmbStrutturaTerziaria.SelectedNode.Tag = -10)
            Me.nascondiAnteprima(2, nessun)

            AnteprimaStruttura_tre()
        End If
        SistemaAltezze()
    End Sub

    ''' <summary>
    ''' Runs once from the constructor: it styles the three trees, sets the edit and new button
    ''' images and tooltips, and links each preview control to its combo.
    ''' </summary>
    Private Sub InitForm()

        PanelWait.Dock = DockStyle.Fill
        PanelWait.Visible = True


        helper.advTree_SistemaColori(cmbStrutturaPrimaria.AdvTree, False, False, 3)
        helper.advTree_SistemaColori(cmbStrutturaSecondaria.AdvTree, False, False, 3)
        helper.advTree_SistemaColori(cmbStrutturaTerziaria.AdvTree, False, False, 3)

        cmbStrutturaPrimaria.ButtonCustom.Image = My.Resources.Resources.modifica_16
        cmbStrutturaPrimaria.ButtonCustom2.Image = My.Resources.Resources.nuovo_
        cmbStrutturaPrimaria.ButtonCustom.Visible = True
        cmbStrutturaPrimaria.ButtonCustom.Tooltip = My.Resources.Modifica_questo_elemento
        cmbStrutturaPrimaria.ButtonCustom2.Image = My.Resources.Resources.nuovo_
        cmbStrutturaPrimaria.ButtonCustom2.Visible = True
        cmbStrutturaPrimaria.ButtonCustom2.Tooltip = My.Resources.Crea_un_nuovo_elemento

        cmbStrutturaSecondaria.ButtonCustom.Image = My.Resources.Resources.modifica_16
        cmbStrutturaSecondaria.ButtonCustom2.Image = My.Resources.Resources.nuovo_
        cmbStrutturaSecondaria.ButtonCustom.Visible = True
        cmbStrutturaSecondaria.ButtonCustom.Tooltip = My.Resources.Modifica_questo_elemento
        cmbStrutturaSecondaria.ButtonCustom2.Image = My.Resources.Resources.nuovo_
        cmbStrutturaSecondaria.ButtonCustom2.Visible = True
        cmbStrutturaSecondaria.ButtonCustom2.Tooltip = My.Resources.Crea_un_nuovo_elemento

        cmbStrutturaTerziaria.ButtonCustom.Image = My.Resources.Resources.modifica_16
        cmbStrutturaTerziaria.ButtonCustom2.Image = My.Resources.Resources.nuovo_
        cmbStrutturaTerziaria.ButtonCustom.Visible = True
        cmbStrutturaTerziaria.ButtonCustom.Tooltip = My.Resources.Modifica_questo_elemento
        cmbStrutturaTerziaria.ButtonCustom2.Image = My.Resources.Resources.nuovo_
        cmbStrutturaTerziaria.ButtonCustom2.Visible = True
        cmbStrutturaTerziaria.ButtonCustom2.Tooltip = My.Resources.Crea_un_nuovo_elemento
        ' The buttons' images are blank here: each button reads what it does.
        For Each c In {cmbStrutturaPrimaria, cmbStrutturaSecondaria, cmbStrutturaTerziaria}
            c.ButtonCustom.Text = "Modifica" : c.ButtonCustom2.Text = "Nuova"
        Next

        ' Each preview control is given its own combo, so that it can read the selection from it.
        Me.CtrView_Opaca1.cmbStrutture = cmbStrutturaPrimaria
        Me.CtrView_Opaca2.cmbStrutture = cmbStrutturaSecondaria
        Me.CtrView_Opaca3.cmbStrutture = cmbStrutturaTerziaria

    End Sub

    Sub New_Load()

    End Sub

    Private Sub Mostra()

    End Sub

    Private Sub Registra()

    End Sub


    ''' <summary>
    ''' Builds a drawable copy of the selected structure, taken from the global archive by id. A
    ''' placeholder node also reaches this method, with id 0 or -10.
    ''' </summary>
    Public Sub AnteprimaStruttura_uno()
        If cmbStrutturaPrimaria.SelectedNode Is Nothing Then Exit Sub
        Dim id As Integer = CInt(cmbStrutturaPrimaria.SelectedNode.Tag)
        Me.CtrView_Opaca1.StrutturaDaDisegnare = New OpacaPerDisegno(Globale.getOpaca(id, ""))
        Dim tipoStruttura As Opaca.E_TIPO = CType(Me.CtrView_Opaca1.StrutturaDaDisegnare, Opaca).TipoOpaca
        ' Roofs and floors are drawn unflipped; every other type, walls included, is drawn with
        ' Inverti set.
        Me.CtrView_Opaca1.Inverti = Not (tipoStruttura = Opaca.E_TIPO.COPERTURA Or tipoStruttura = Opaca.E_TIPO.Pavimento)
        Me.CtrView_Opaca1.AnteprimaStruttura()
    End Sub

    Public Sub AnteprimaStruttura_due()
        If cmbStrutturaSecondaria.SelectedNode Is Nothing Then Exit Sub
        Dim id As Integer = CInt(cmbStrutturaSecondaria.SelectedNode.Tag)
        Me.CtrView_Opaca2.StrutturaDaDisegnare = New OpacaPerDisegno(Globale.getOpaca(id, ""))
        ' Flips the drawing only when the second list holds walls (pTipo2 = 0). Roof, floor and
        ' ground-contact lists are drawn as stored.
        Me.CtrView_Opaca2.Inverti = (Me.pTipo2 = 0)
        Me.CtrView_Opaca2.AnteprimaStruttura()
    End Sub

    Public Sub AnteprimaStruttura_tre()
        If cmbStrutturaTerziaria.SelectedNode Is Nothing Then Exit Sub
        Dim id As Integer = CInt(cmbStrutturaTerziaria.SelectedNode.Tag)
        Me.CtrView_Opaca3.StrutturaDaDisegnare = New OpacaPerDisegno(Globale.getOpaca(id, ""))
        ' The third preview is always flipped, because every list-filling method loads it with
        ' walls.
        Me.CtrView_Opaca3.Inverti = True
        Me.CtrView_Opaca3.AnteprimaStruttura()
    End Sub

    ''' <summary>
    ''' quale is 0, 1 or 2 for the first, second or third preview; any other value only triggers the
    ''' re-layout. valore is True when the preview should be hidden, so it is inverted before being
    ''' assigned to Visible.
    ''' </summary>
    Private Sub nascondiAnteprima(quale As Integer, valore As Boolean)
        valore = Not valore
        Select Case quale
            Case 0
                Me.CtrView_Opaca1.Visible = valore
            Case 1
                Me.CtrView_Opaca2.Visible = valore
            Case 2
                Me.CtrView_Opaca3.Visible = valore

        End Select

        SistemaAltezze()

    End Sub


    ''' <summary>
    ''' Blocks the calling thread until the external archive program exits, so the following reload
    ''' sees what the user saved. Any failure, such as a missing executable, is silently skipped.
    ''' </summary>
    Public Shared Sub AvviaArchivio(ByVal nomedb As String, ByVal nuovo As Boolean, ByVal id As Integer, ByVal CosaMostro As Integer, Optional vetro As Boolean = False)
        ' chiama il db per ottenere i dati
        On Error Resume Next
        Dim pi As New ProcessStartInfo
        ' When the licence code equals this fixed value, an executable in a fixed install folder
        ' is started; otherwise the one next to this application runs.
        If Strumenti.Abilitazione.CodiceClienteStrong = 61375 Then
            pi.FileName = Path.Combine("c:\program files (x86)\bralerex epix 12\", "BRALEREX.PontiTermiciArchivi.exe")
        Else
            pi.FileName = Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.PontiTermiciArchivi.exe")
        End If
        ' Positional command line: quoted database path, quoted temp folder, CosaMostro, 1 or 0
        ' for new, the id, and an optional trailing 1 for glazing. For example, nuovo True, id 0
        ' and CosaMostro 2 give "db" "temp" 2 1 0.
        pi.Arguments = """" & nomedb & """"
        pi.Arguments &= " """ & ClGlobal.folderTemp & """"
        pi.Arguments &= " " & CosaMostro.ToString
        pi.Arguments &= " " & IIf(nuovo, "1", "0")
        pi.Arguments &= " " & id.ToString
        If vetro Then pi.Arguments &= " 1"

        Dim pss As New Process
        ' If the start fails, pss is Nothing; the next calls then raise and are skipped by On
        ' Error Resume Next.
        pss = Process.Start(pi)
        pss.WaitForExit()
        pss.Dispose()
        pss = Nothing
        pi = Nothing


    End Sub

    ''' <summary>
    ''' id 0 reloads every structure for the current project; any other id refreshes only that
    ''' record. In both cases pOpache then points to the refreshed global list.
    ''' </summary>
    Private Sub RinnovaArchivio(Optional id As Integer = 0)
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        If id = 0 Then
            TERMOLOG.Archivi.Globale.opacheRetrieveFromDB(nomeDB, ProgettoCorrente)
        Else
            TERMOLOG.Archivi.Globale.relaodOpaca(id, nomeDB)
        End If
        ' The cursor is reset to Arrow rather than to whatever it was before.
        pOpache = TERMOLOG.Archivi.Globale.getListaOpache
        Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Walls in the first combo; floors and roofs in the second, or only roofs when soloCoperture
    ''' is True. Two rows are laid out.
    ''' </summary>
    Public Sub MostraOpache_PareteConCoperturaPiana(soloCoperture As Boolean)
        ' mostra selezione di parete, pavimento, copertura.
        On Error Resume Next
        cmbStrutturaPrimaria.Nodes.Clear()
        MostraOpache(cmbStrutturaPrimaria, Opaca.E_TIPO.PARETE, pOpache)
        pTipo1() = 0

        Me.cmbStrutturaSecondaria.Nodes.Clear()
        ' The combo was cleared above, and MostraOpache appends, so these two calls merge floors
        ' and then roofs into one list, and the Tag ends up as COPERTURA.
        If Not soloCoperture Then MostraOpache(cmbStrutturaSecondaria, Opaca.E_TIPO.Pavimento, pOpache)
        MostraOpache(cmbStrutturaSecondaria, Opaca.E_TIPO.COPERTURA, pOpache)
        pTipo2() = 1

        Me.pNumStrutture = 2
        SistemaAltezze()

    End Sub

    ''' <summary>
    ''' Three rows: walls; ground-contact structures followed by floors; and a third wall list whose
    ''' first entry is the "Le pareti sono uguali" node with Tag 0.
    ''' </summary>
    Public Sub MostraOpache_PareteConPavimento()
        ' mostra solo la selezione di Pavimento e parete esterna
        On Error Resume Next
        cmbStrutturaPrimaria.Nodes.Clear()
        MostraOpache(cmbStrutturaPrimaria, Opaca.E_TIPO.PARETE, pOpache)
        pTipo1() = 0

        Me.cmbStrutturaSecondaria.Nodes.Clear()
        MostraOpache(cmbStrutturaSecondaria, Opaca.E_TIPO.CONTROTERRA, pOpache)
        MostraOpache(cmbStrutturaSecondaria, Opaca.E_TIPO.Pavimento, pOpache)
        pTipo2() = 2
        Me.cmbStrutturaTerziaria.Nodes.Clear()
        ' primoNodoDiverso adds the Tag 0 node. With it selected, SistemaAltezze shrinks the third
        ' row, because SelectedIndex is 0.
        MostraOpache(cmbStrutturaTerziaria, Opaca.E_TIPO.PARETE, pOpache, True)
        pTipo3() = 0

        Me.pNumStrutture = 3
        SistemaAltezze()

    End Sub

    ''' <summary>
    ''' Same layout as MostraOpache_PareteConPavimento, except that the second list holds only
    ''' ground-contact structures.
    ''' </summary>
    Public Sub MostraOpache_PavimentiSuTerreno()
        On Error Resume Next
        cmbStrutturaPrimaria.Nodes.Clear()
        MostraOpache(cmbStrutturaPrimaria, Opaca.E_TIPO.PARETE, pOpache)
        pTipo1() = 0

        Me.cmbStrutturaSecondaria.Nodes.Clear()
        MostraOpache(cmbStrutturaSecondaria, Opaca.E_TIPO.CONTROTERRA, pOpache)
        pTipo2() = 2
        Me.cmbStrutturaTerziaria.Nodes.Clear()
        MostraOpache(cmbStrutturaTerziaria, Opaca.E_TIPO.PARETE, pOpache, True)
        pTipo3() = 0

        Me.pNumStrutture = 3
        SistemaAltezze()

    End Sub

    ''' <summary>
    ''' Only the first combo is loaded, and pNumStrutture 1 gives its preview the full height. The
    ''' other combos keep their previous contents.
    ''' </summary>
    Public Sub MostraOpache_SoloPareti()
        On Error Resume Next

        Me.cmbStrutturaPrimaria.Nodes.Clear()
        MostraOpache(cmbStrutturaPrimaria, Opaca.E_TIPO.PARETE, pOpache)
        pTipo1() = 0

        Me.pNumStrutture = 1
        SistemaAltezze()

    End Sub

    Public Sub MostraOpache_ParetiDiverse()
        On Error Resume Next

        Me.cmbStrutturaPrimaria.Nodes.Clear()
        MostraOpache(cmbStrutturaPrimaria, Opaca.E_TIPO.PARETE, pOpache)
        pTipo1() = 0

        Me.cmbStrutturaSecondaria.Nodes.Clear()
        MostraOpache(cmbStrutturaSecondaria, Opaca.E_TIPO.PARETE, pOpache)
        pTipo2() = 0

        Me.pNumStrutture = 2
        SistemaAltezze()

    End Sub

    ''' <summary>
    ''' Merges roofs and then floors into the first combo; pTipo1 = 1 makes a new structure open
    ''' with that type code.
    ''' </summary>
    Public Sub MostraOpache_CopertureSoffitti()
        On Error Resume Next

        Me.cmbStrutturaPrimaria.Nodes.Clear()
        MostraOpache(cmbStrutturaPrimaria, Opaca.E_TIPO.COPERTURA, pOpache)
        MostraOpache(cmbStrutturaPrimaria, Opaca.E_TIPO.Pavimento, pOpache)
        pTipo1 = 1

        Me.pNumStrutture = 1

        SistemaAltezze()

    End Sub

    Public Sub MostraOpache_ParetiInterne()
        On Error Resume Next

        cmbStrutturaPrimaria.Nodes.Clear()
        MostraOpache(cmbStrutturaPrimaria, Opaca.E_TIPO.PARETE, pOpache)
        pTipo1() = 0

        Me.cmbStrutturaSecondaria.Nodes.Clear()
        MostraOpache(cmbStrutturaSecondaria, Opaca.E_TIPO.PARETE, pOpache)
        pTipo2() = 0

        Me.pNumStrutture = 2
        SistemaAltezze()

    End Sub
    ''' <summary>
    ''' Appends one node per structure of type quale from leOpache, with its U value and thickness
    ''' as extra cells, plus optional placeholder nodes. It then selects the remembered id, or else
    ''' the first node.
    ''' </summary>
    Public Shared Sub MostraOpache(dove As DevComponents.DotNetBar.Controls.ComboTree, quale As Opaca.E_TIPO,
                                   leOpache As clCollezioneOpache,
                                   Optional primoNodoDiverso As Boolean = False,
                                   Optional AggiungiEliminazioneStruttura As Boolean = False,
                                   Optional nonCancellare As Boolean = False)
        On Error Resume Next

        ' Storing the type in Tag lets the edit and new buttons later rebuild only this type
        ' through Quale1..3.
        dove.Tag = quale
        Dim ultimaStruttura As Integer
        ' The remembered id is read from a per-combo, per-type text file in the settings folder.
        ' If the file is missing or unreadable, the value stays 0 and nothing is remembered.
        Dim nomefileultimastruttura As String = Path.Combine(Programma.Folder_INI, "ponti_last_" & dove.Name & "_" & quale.ToString & ".txt")
        If File.Exists(nomefileultimastruttura) Then
            ultimaStruttura = CInt(File.ReadAllText(nomefileultimastruttura))
        End If
        dove.AdvTree.BeginUpdate()

        ' The tree is reduced to three columns when it has four; columns 0 to 2 are then sized and
        ' titled below.
        If dove.Columns.Count = 4 Then
            dove.Columns.RemoveAt(dove.Columns.Count - 1)
        End If
        dove.AdvTree.Indent = 2
        dove.AdvTree.CellHorizontalSpacing = 1
        dove.Columns(1).Width.Absolute = 100
        dove.Columns(2).Width.Absolute = 100
        dove.Columns(0).Width.Absolute = 490

        dove.Columns(0).Text = My.Resources.STRUTTURA0
        dove.Columns(1).Text = "U [W/m²K]"
        dove.Columns(2).Text = "S [mm]"

        dove.GridRowLines = False

        Dim thickness As New DevComponents.DotNetBar.ElementStyle
        thickness.Font = New System.Drawing.Font("Segoe UI", 12, FontStyle.Regular)
        Dim thicknessCell As New DevComponents.DotNetBar.ElementStyle
        thicknessCell.Font = New System.Drawing.Font("Segoe UI", 10, FontStyle.Regular)
        thicknessCell.BackColor = System.Drawing.Color.WhiteSmoke
        thicknessCell.BackColor2 = System.Drawing.Color.WhiteSmoke
        thicknessCell.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far

        ' When nonCancellare is True the nodes of this structure type are taken out here, so a
        ' rebuild does not list them twice; placeholders and other types merged in stay. Otherwise
        ' new nodes are appended to whatever the combo already holds, which is why the
        ' MostraOpache_* methods clear first and can call this twice to merge two structure types
        ' into one list.
        If nonCancellare Then
            ' Only nodes whose Tag matches the id of a structure of this type are removed.
            ' Placeholder nodes (0 and -10) and nodes of the other merged type stay.
            For Each o As Opaca In leOpache
                If o.TipoOpaca <> quale Then Continue For
                For i As Integer = dove.Nodes.Count - 1 To 0 Step -1
                    If CInt(dove.Nodes(i).Tag) = o.Id Then dove.Nodes.Remove(dove.Nodes(i))
                Next
            Next
        End If

        Dim listaNodi As New List(Of Node)

        ' se è specificato aggiungi il primo nodo diverso
        Dim nodo As Node

        ' Tag 0 marks the "walls are equal" choice. No structure is expected to have that id, so
        ' it cannot clash with real entries.
        If primoNodoDiverso Then
            nodo = New Node
            nodo.Text = "Le pareti sono uguali"

            nodo.Tooltip = nodo.Text
            nodo.Style = thickness
            nodo.Image = My.Resources.Resources.pointer_grigio
            nodo.Tag = 0
            listaNodi.Add(nodo)
        End If


        ' Tag -10 is the "Assente" choice. The selection handlers and SistemaAltezze check this
        ' value to hide the preview or shrink its row.
        If AggiungiEliminazioneStruttura Then
            nodo = New Node
            nodo.Text = "Assente"

            nodo.Tooltip = nodo.Text
            nodo.Style = thickness
            nodo.Image = My.Resources.Resources.pointer_grigio
            nodo.Tag = -10
            listaNodi.Add(nodo)
        End If

        Dim SelezionatoUltimo As Boolean

        ' Structures are added in leOpache order, filtered by type. Collecting them first lets one
        ' AddRange call insert them all.
        For i As Integer = 0 To leOpache.Count - 1
            If leOpache(i).TipoOpaca <> quale Then Continue For
            nodo = New Node

            nodo.Text = leOpache(i).Nome
            nodo.Tooltip = nodo.Text
            nodo.Image = My.Resources.Resources.pointer_grigio
            nodo.Style = thickness


            Dim cella As New Cell(leOpache(i).U.ToString(Formattazione.FormatU) & " W/m²K")
            cella.StyleNormal = thicknessCell
            nodo.Cells.Add(cella)
            cella = New Cell(leOpache(i).Spessore.ToString(Formattazione.FormatSpessori) & " mm")
            cella.StyleNormal = thicknessCell
            nodo.Cells.Add(cella)


            nodo.Tag = leOpache(i).Id
            listaNodi.Add(nodo)
        Next
        ' New nodes go after any that are already present, so a nonCancellare rebuild places the
        ' edited type after the placeholders and after the other merged type.
        dove.Nodes.AddRange(listaNodi.ToArray)

        dove.DropDownHeight = 300

        ' When the "Assente" choice is offered, the remembered id is ignored and the first node is
        ' selected, which is the placeholder.
        If Not AggiungiEliminazioneStruttura Then
            If ultimaStruttura > 0 Then
                For i As Integer = 0 To dove.Nodes.Count - 1
                    If dove.Nodes(i).Tag = ultimaStruttura Then
                        dove.SelectedNode = dove.Nodes(i)
                        SelezionatoUltimo = True

                        Exit For
                    End If
                Next
            End If
        End If

        ' For example, with no remembered id, a list that starts with the Tag 0 node ends with
        ' that node selected; an empty list is left with no selection.
        If Not SelezionatoUltimo AndAlso dove.Nodes.Count > 0 Then dove.SelectedNode = dove.Nodes(0)

        dove.AdvTree.EndUpdate()

    End Sub

    ''' <summary>
    ''' Selects the first entry of the first or second combo. pNumStrutture is set to 1 in both
    ''' cases, so the next SistemaAltezze lays out one row.
    ''' </summary>
    Public Sub selezionaprimastruttura(prima As Boolean)
        If prima Then cmbStrutturaPrimaria.SelectedIndex = 0 Else cmbStrutturaSecondaria.SelectedIndex = 0
        pNumStrutture = 1
    End Sub

    ''' <summary>
    ''' Shows or hides the second label, combo and preview together, and keeps pNumStrutture at 2 or
    ''' 1 to match.
    ''' </summary>
    Public Sub SecondaStrutturaVisibile(valore As Boolean)
        On Error Resume Next
        Me.lblStrutturaSecondaria.Visible = valore
        Me.cmbStrutturaSecondaria.Visible = valore
        Me.CtrView_Opaca2.Visible = valore
        If valore Then pNumStrutture = 2 Else pNumStrutture = 1
    End Sub

    ''' <summary>
    ''' Hiding the third row does not lower pNumStrutture; only showing it raises the count to 3.
    ''' </summary>
    Public Sub TerzaStrutturaVisibile(valore As Boolean)
        On Error Resume Next
        Me.lblStrutturaTerza.Visible = valore
        Me.cmbStrutturaTerziaria.Visible = valore
        Me.CtrView_Opaca3.Visible = valore
        If valore Then pNumStrutture = 3
    End Sub
    ''' <summary>
    ''' Recomputes the percentage heights of the preview rows from pNumStrutture and the "Assente"
    ''' selections. It sets the preview widths, then redraws all three previews.
    ''' </summary>
    Public Sub SistemaAltezze()
        On Error Resume Next
        Dim ro As Integer
        Dim ahezza As Single = 250

        TableLayoutPanel1.SuspendLayout()
        ' Starting values: the first row at 100 and the other two at 0. The case below then
        ' overrides the rows in use.
        ro = TableLayoutPanel1.GetRow(CtrView_Opaca1)
        TableLayoutPanel1.RowStyles(ro).Height = 100

        ro = TableLayoutPanel1.GetRow(CtrView_Opaca2)
        TableLayoutPanel1.RowStyles(ro).Height = 0

        ro = TableLayoutPanel1.GetRow(CtrView_Opaca3)
        TableLayoutPanel1.RowStyles(ro).Height = 0

        ' Percentages are chosen so that the rows in use add up to 100: 100 for one row, 50 and 50
        ' for two, and 34, 33 and 33 for three.
        Select Case pNumStrutture
            Case 1
                ro = TableLayoutPanel1.GetRow(CtrView_Opaca1)
                TableLayoutPanel1.RowStyles(ro).SizeType = SizeType.Percent

                ' An "Assente" primary leaves a 1 percent row, so its combo stays reachable while
                ' the preview takes almost no space.
                If cmbStrutturaPrimaria.SelectedNode IsNot Nothing AndAlso cmbStrutturaPrimaria.SelectedNode.Tag = -10 Then
                    TableLayoutPanel1.RowStyles(ro).Height = 1

                Else
                    TableLayoutPanel1.RowStyles(ro).Height = 100

                End If
                ' A single preview gets width 500; with two or three rows the width stays at 250.
                ahezza = 500

            Case 2
                ro = TableLayoutPanel1.GetRow(CtrView_Opaca1)
                If cmbStrutturaPrimaria.SelectedNode IsNot Nothing AndAlso cmbStrutturaPrimaria.SelectedNode.Tag = -10 Then
                    TableLayoutPanel1.RowStyles(ro).SizeType = SizeType.AutoSize
                Else
                    TableLayoutPanel1.RowStyles(ro).SizeType = SizeType.Percent
                    TableLayoutPanel1.RowStyles(ro).Height = 50
                End If
                ro = TableLayoutPanel1.GetRow(CtrView_Opaca2)
                TableLayoutPanel1.RowStyles(ro).SizeType = SizeType.Percent
                TableLayoutPanel1.RowStyles(ro).Height = 50

            Case 3
                ro = TableLayoutPanel1.GetRow(CtrView_Opaca1)
                If cmbStrutturaPrimaria.SelectedNode IsNot Nothing AndAlso cmbStrutturaPrimaria.SelectedNode.Tag = -10 Then
                    TableLayoutPanel1.RowStyles(ro).SizeType = SizeType.AutoSize
                Else
                    TableLayoutPanel1.RowStyles(ro).SizeType = SizeType.Percent
                    TableLayoutPanel1.RowStyles(ro).Height = 34

                End If

                ro = TableLayoutPanel1.GetRow(CtrView_Opaca2)
                TableLayoutPanel1.RowStyles(ro).SizeType = SizeType.Percent
                TableLayoutPanel1.RowStyles(ro).Height = 33

                ro = TableLayoutPanel1.GetRow(CtrView_Opaca3)
                TableLayoutPanel1.RowStyles(ro).SizeType = SizeType.Percent
                ' The third row collapses to 1 percent when nothing or the first node is selected
                ' (Tag 0 in the wall lists) or when "Assente" is selected. Because OrElse is used,
                ' a missing node is never read.
                If cmbStrutturaTerziaria.SelectedIndex <= 0 OrElse cmbStrutturaTerziaria.SelectedNode.Tag = -10 Then
                    TableLayoutPanel1.RowStyles(ro).Height = 1
                Else
                    TableLayoutPanel1.RowStyles(ro).Height = 33
                End If

        End Select

        ' The same width is applied to all three previews, hidden ones included.
        CtrView_Opaca1.Width = ahezza
        CtrView_Opaca2.Width = ahezza
        CtrView_Opaca3.Width = ahezza

        TableLayoutPanel1.ResumeLayout()
        Application.DoEvents()
        ' The previews are redrawn after the layout is resumed and pending messages are processed,
        ' so each drawing uses its new size.
        AnteprimaStruttura_uno()
        AnteprimaStruttura_due()
        AnteprimaStruttura_tre()
    End Sub

End Class
