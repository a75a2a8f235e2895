' A composite control that wraps the inner CtrLeZone1 control, passes most of its selection and
' design events up to the container unchanged, and turns its generator commands (duplicate, copy,
' delete, move up and down, edit) into calls on CtrLeZone1 and its CtrGestioneGeneratori1. All
' state lives in CtrLeZone1: the selected generator id and central GUID, the lock state, the
' modified flags and inibisciRefresh. Each generator command first calls GetSelezione, then exits
' unless both a nonzero generator id and a non-empty central GUID are set. It then loads that
' central's generators into the manager before acting. On Error Resume Next is used throughout, so
' a failing statement is skipped and the next one still runs.
Imports System.Windows.Forms
Imports TERMOLOG.Archivi

Public Class ctrHOME_Centrali
    Public Event Selezionata_Cambiata()
    Public Event NuovaCentrale(ByVal GUID As String)
    Public Event Primario_Generazione_Generatore(ByVal GUID_EI As String, ByVal GUID_gen As Integer)
    Public Event Selezionata_Centrale(ByVal GUID_Centrale As String)
    Public Event Selezionata_UTA(ByVal GUID_UTA As String)
    Public Event Selezionato_ACCUMULO(ByVal GUID_Accumulo As String)
    Public Event Selezionato_Generatore(ByVal id As Integer, ByVal singolo As Boolean)
    Public Event Selezionato_PannelloFoto(ByVal GUID_PANELLO As String)
    Public Event Selezionato_MiniEolico(ByVal GUID_MINIEOLICO As String)
    Public Event Selezionato_PannelloTermico(ByVal GUID_PANELLO As String)
    Public Event ProgettaFotovoltaico(ByVal GUID As String)
    Public Event ProgettaSolare(ByVal GUID As String)
    Public Event Aggiorna(ByVal mantieniSelezione As Boolean)


    ''' <summary>
    ''' Raised only by istanziaIG_, which the constructor attaches to CtrLeZone1.istanziaIG, so the
    ''' inner control's event reaches the container with no extra logic.
    ''' </summary>
    Event istanziaIG()
    Private Sub istanziaIG_()
        RaiseEvent istanziaIG()
    End Sub

    ''' <summary>
    ''' Reports only the inner control's modified state; this control keeps no flag of its own.
    ''' </summary>
    Public ReadOnly Property Modificato() As Boolean
        Get
            Return (Me.CtrLeZone1.Modificato())
        End Get
    End Property

    ''' <summary>
    ''' Pure pass-through, so reading or setting it here is the same as on CtrLeZone1.
    ''' </summary>
    Public Property Fast() As Boolean
        Get
            Return Me.CtrLeZone1.Fast
        End Get
        Set(ByVal Value As Boolean)
            Me.CtrLeZone1.Fast = Value
        End Set
    End Property

    Public Sub New()

        MyBase.New()

        'This call is required by the designer.
        InitializeComponent()


        'Turn on the DoubleBuffer style bit.
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        ' The three style flags work together: painting happens only in WM_PAINT, into an
        ' off-screen buffer, which avoids flicker; UpdateStyles applies them.
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.UpdateStyles()
        '----------------------------------------------------------------

        Me.BackColor = Color.FromArgb(240, 240, 240)

        AddHandler CtrLeZone1.istanziaIG, AddressOf istanziaIG_

    End Sub

    ''' <summary>
    ''' The local starts at the enum's default value, and the property returns whatever GetSelezione
    ''' leaves in it.
    ''' </summary>
    Public ReadOnly Property Selezione() As ctrLeZone_Centrali.E_COSA_HO_SELEZIONATO
        Get
            Dim blank As ctrLeZone_Centrali.E_COSA_HO_SELEZIONATO
            Me.CtrLeZone1.GetSelezione(blank)
            Return blank
        End Get
    End Property


    ''' <summary>
    ''' If an element was edited, the user must confirm with Yes; No leaves everything as it is. On
    ''' Yes, both the installation and the generator-manager modified flags are cleared, the control
    ''' is unlocked, and the first item of kind E_CENTRALE_2014 is selected. With no pending edit,
    ''' only the installation flag is cleared, and the first E_GENERATORE_COMBUSTIONE item is
    ''' selected instead.
    ''' </summary>
    Private Sub CtrLeZone1_Annulla() Handles CtrLeZone1.Annulla
        On Error Resume Next
        If Me.CtrLeZone1.ModificatoElemento Then
            If MsgBox(My.Resources.Abbandonare_le_modifiche, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                Me.CtrLeZone1.flipmodificatoImpianto(False)
                Me.CtrLeZone1.CtrGestioneGeneratori1.FlipModificato(False)
                Call CtrLeZone1.VaiInLock(False, False)
                Me.CtrLeZone1.Seleziona_Primo(ctrLeZone_Centrali.E_COSA_STO_FACENDO.E_CENTRALE_2014)
                Call CtrLeZone1.MostraSelezione()
            End If
        Else
            Me.CtrLeZone1.flipmodificatoImpianto(False)
            Call CtrLeZone1.VaiInLock(False, False)
            Me.CtrLeZone1.Seleziona_Primo(ctrLeZone_Centrali.E_COSA_STO_FACENDO.E_GENERATORE_COMBUSTIONE)
            Call CtrLeZone1.MostraSelezione()
        End If
    End Sub

    Private Sub CtrLeZone1_ProgettaFotovoltaico(ByVal GUID As String) Handles CtrLeZone1.ProgettaFotovoltaico
        RaiseEvent ProgettaFotovoltaico(GUID)

    End Sub
    Private Sub CtrLeZone1_ProgettaSolare(ByVal GUID As String) Handles CtrLeZone1.ProgettaSolare
        RaiseEvent ProgettaSolare(GUID)
    End Sub

    ''' <summary>
    ''' After a successful save the control is always locked, because lock is overwritten with True
    ''' whatever the generator id is. The container then gets Aggiorna(True) so it can refresh and
    ''' keep the current selection. A failed save does nothing.
    ''' </summary>
    Private Sub CtrLeZone1_Registra() Handles CtrLeZone1.Registra
        On Error Resume Next
        If Me.CtrLeZone1.RegistraModifiche Then
            Dim lock As Boolean = (CtrLeZone1.IdGeneratoreSelezionato > 0)
            lock = True
            CtrLeZone1.VaiInLock(lock, False)
            RaiseEvent Aggiorna(True)
        Else
        End If


    End Sub
    ''' <summary>
    ''' The handlers from here on forward each inner event with the same arguments, so the container
    ''' never needs to reference CtrLeZone1 directly.
    ''' </summary>
    Private Sub CtrLeZone1_Selezionata_Cambiata() Handles CtrLeZone1.Selezionata_Cambiata
        RaiseEvent Selezionata_Cambiata()
    End Sub
    Private Sub CtrLeZone1_Selezionata_Centrale(ByVal GUID_Centrale As String) Handles CtrLeZone1.Selezionata_Centrale
        RaiseEvent Selezionata_Centrale(GUID_Centrale)
    End Sub
    Private Sub CtrLeZone1_Selezionato_ACCUMULO(ByVal GUID_Accumulo As String) Handles CtrLeZone1.Selezionato_ACCUMULO
        RaiseEvent Selezionato_ACCUMULO(GUID_Accumulo)
    End Sub

    Private Sub CtrLeZone1_Selezionato_PannelloFoto(ByVal GUID_Pannello As String) Handles CtrLeZone1.Selezionato_PannelloFoto
        RaiseEvent Selezionato_PannelloFoto(GUID_Pannello)
    End Sub
    Private Sub CtrLeZone1_Selezionato_MiniEolico(ByVal GUID_MiniEolico As String) Handles CtrLeZone1.Selezionato_MiniEolico
        RaiseEvent Selezionato_MiniEolico(GUID_MiniEolico)
    End Sub
    Private Sub CtrLeZone1_Selezionato_PannelloTermico(ByVal GUID_Pannello As String) Handles CtrLeZone1.Selezionato_PannelloTermico
        RaiseEvent Selezionato_PannelloTermico(GUID_Pannello)
    End Sub

    Private Sub CtrLeZone1_Selezionato_Generatore(ByVal id As Integer, ByVal singolo As Boolean) Handles CtrLeZone1.Selezionato_Generatore
        RaiseEvent Selezionato_Generatore(id, singolo)
    End Sub
    Private Sub CtrLeZone1_Selezionata_UTA(ByVal GUID_UTA As String) Handles CtrLeZone1.Selezionata_UTA
        RaiseEvent Selezionata_UTA(GUID_UTA)
    End Sub

    ''' <summary>
    ''' These five command events are routed to the public methods below, so the inner control's
    ''' buttons and outside callers share one implementation.
    ''' </summary>
    Private Sub CtrLeZone1_EliminaGeneratore() Handles CtrLeZone1.EliminaGeneratore
        Call Elimina_Generatore()
    End Sub
    Private Sub CtrLeZone1_DuplicaGeneratore() Handles CtrLeZone1.DuplicaGeneratore
        Call Duplica_Generatore()
    End Sub
    Private Sub CtrLeZone1_CopiaGeneratore() Handles CtrLeZone1.CopiaGeneratore
        Call Copia_Generatore()
    End Sub
    Private Sub CtrLeZone1_SuGeneratore() Handles CtrLeZone1.SuGeneratore
        Call SpostaSU_Generatore()
    End Sub
    Private Sub CtrLeZone1_GiuGeneratore() Handles CtrLeZone1.GiuGeneratore
        Call SpostaGIU_Generatore()
    End Sub

    ''' <summary>
    ''' Works like the Registra handler but returns the outcome and raises no Aggiorna. If
    ''' RegistraModifiche raises an error, registrato keeps False and the function returns False.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next
        Dim registrato As Boolean = False
        registrato = Me.CtrLeZone1.RegistraModifiche
        If registrato Then
            Dim lock As Boolean = (CtrLeZone1.IdGeneratoreSelezionato > 0)
            lock = True
            CtrLeZone1.VaiInLock(lock, False)
            Return True
        Else
            Return False
        End If
    End Function

    Public Sub Duplica_Generatore()
        On Error Resume Next

        ' inibisciRefresh stays True for the whole sequence and is cleared on both the early exit
        ' and the normal end. Because errors resume, the final reset is reached even if a step
        ' fails.
        Me.CtrLeZone1.inibisciRefresh = True
        Dim blank As ctrLeZone_Servizio_H.E_COSA_HO_SELEZIONATO
        Me.CtrLeZone1.GetSelezione(blank)


        ' Or evaluates both sides. Either a zero id or an empty GUID is enough to abort.
        If CtrLeZone1.IdGeneratoreSelezionato = 0 Or CtrLeZone1.GUIDCentraleSelezionata = "" Then
            Me.CtrLeZone1.inibisciRefresh = False
            Exit Sub
        End If
        Call CtrLeZone1.MostraSelezione()
        Call CtrLeZone1.MostraGeneratoriDiCentrale(CtrLeZone1.GUIDCentraleSelezionata)
        ' The central's generators are loaded just above, so the manager works on that central's
        ' list. Priority options are saved right after the duplicate, then the view is redrawn
        ' with Mostra(False).
        Call CtrLeZone1.CtrGestioneGeneratori1.Duplica(CtrLeZone1.IdGeneratoreSelezionato, "", True)
        Call CtrLeZone1.CtrGestioneGeneratori1.RegistraDB_OpzioniGenerazione_Priorita()
        Call CtrLeZone1.Mostra(False)

        Me.CtrLeZone1.inibisciRefresh = False


    End Sub

    ''' <summary>
    ''' Same sequence as Duplica_Generatore, but Copia receives only the generator id.
    ''' </summary>
    Public Sub Copia_Generatore()
        On Error Resume Next
        Me.CtrLeZone1.inibisciRefresh = True
        Dim blank As ctrLeZone_Servizio_H.E_COSA_HO_SELEZIONATO
        Me.CtrLeZone1.GetSelezione(blank)


        If CtrLeZone1.IdGeneratoreSelezionato = 0 Or CtrLeZone1.GUIDCentraleSelezionata = "" Then
            Me.CtrLeZone1.inibisciRefresh = False
            Exit Sub
        End If
        Call CtrLeZone1.MostraSelezione()
        Call CtrLeZone1.MostraGeneratoriDiCentrale(CtrLeZone1.GUIDCentraleSelezionata)
        Call CtrLeZone1.CtrGestioneGeneratori1.Copia(CtrLeZone1.IdGeneratoreSelezionato)

        Call CtrLeZone1.CtrGestioneGeneratori1.RegistraDB_OpzioniGenerazione_Priorita()
        Call CtrLeZone1.Mostra(False)

        Me.CtrLeZone1.inibisciRefresh = False

    End Sub

    ''' <summary>
    ''' Unlike duplicate and copy, this does not set inibisciRefresh. SincroTree points the manager
    ''' at the selected generator before Elimina. The tree is changed only when Elimina returns
    ''' True.
    ''' </summary>
    Public Sub Elimina_Generatore()
        On Error Resume Next
        Dim blank As ctrLeZone_Servizio_H.E_COSA_HO_SELEZIONATO
        Me.CtrLeZone1.GetSelezione(blank)


        If CtrLeZone1.IdGeneratoreSelezionato = 0 Or CtrLeZone1.GUIDCentraleSelezionata = "" Then Exit Sub
        Call CtrLeZone1.MostraSelezione()
        Call CtrLeZone1.MostraGeneratoriDiCentrale(CtrLeZone1.GUIDCentraleSelezionata)
        Call CtrLeZone1.CtrGestioneGeneratori1.SincroTree(CtrLeZone1.IdGeneratoreSelezionato)
        If CtrLeZone1.CtrGestioneGeneratori1.Elimina Then
            ' The node to select after removal is the previous sibling, falling back to the parent
            ' when there is none. If neither exists, the selection becomes Nothing.
            Dim ParentNode As DevComponents.AdvTree.Node = CtrLeZone1.AdvTree1.SelectedNode.PrevNode
            Dim ChildNode As DevComponents.AdvTree.Node = CtrLeZone1.AdvTree1.SelectedNode.NextNode
            If ParentNode Is Nothing Then ParentNode = CtrLeZone1.AdvTree1.SelectedNode.Parent
            ' A generator node with exactly one child also removes that storage from the building.
            ' The child's Tag is used as the key into the active "STATODIFATTO" storages, and the
            ' item found is removed from edificio.Accumuli. With two or more children, no storage
            ' is removed from the building; the children simply go away with the node.
            If CtrLeZone1.AdvTree1.SelectedNode.Nodes.Count = 1 Then


                Dim blank1 As cl_CollezioneAccumulo = ClGlobal.edificio.Get_Accumuli_Attivi("STATODIFATTO")
                Dim blank2 As cl_Accumulo = blank1(CtrLeZone1.AdvTree1.SelectedNode.Nodes(0).Tag)
                ClGlobal.edificio.Accumuli.Remove(blank2)
                CtrLeZone1.AdvTree1.SelectedNode.Nodes.Clear()
            End If
            CtrLeZone1.AdvTree1.SelectedNode.Remove()
            CtrLeZone1.AdvTree1.SelectedNode = ParentNode
            Call CtrLeZone1.MostraSelezione()
        End If
    End Sub

    ''' <summary>
    ''' Does not call MostraSelezione. After the move, priority options are saved and
    ''' Aggiorna(False) asks the container to refresh with mantieniSelezione False.
    ''' </summary>
    Public Sub SpostaSU_Generatore()
        On Error Resume Next
        Dim blank As ctrLeZone_Servizio_H.E_COSA_HO_SELEZIONATO
        Me.CtrLeZone1.GetSelezione(blank)


        If CtrLeZone1.IdGeneratoreSelezionato = 0 Or CtrLeZone1.GUIDCentraleSelezionata = "" Then Exit Sub
        Call CtrLeZone1.MostraGeneratoriDiCentrale(CtrLeZone1.GUIDCentraleSelezionata)
        Call CtrLeZone1.CtrGestioneGeneratori1.SincroTree(CtrLeZone1.IdGeneratoreSelezionato)
        Call CtrLeZone1.CtrGestioneGeneratori1.SpostaSU()
        Call CtrLeZone1.CtrGestioneGeneratori1.RegistraDB_OpzioniGenerazione_Priorita()
        RaiseEvent Aggiorna(False)
    End Sub
    ''' <summary>
    ''' Mirror of SpostaSU_Generatore, calling SpostaGIU.
    ''' </summary>
    Public Sub SpostaGIU_Generatore()
        On Error Resume Next
        Dim blank As ctrLeZone_Servizio_H.E_COSA_HO_SELEZIONATO
        Me.CtrLeZone1.GetSelezione(blank)


        If CtrLeZone1.IdGeneratoreSelezionato = 0 Or CtrLeZone1.GUIDCentraleSelezionata = "" Then Exit Sub
        Call CtrLeZone1.MostraGeneratoriDiCentrale(CtrLeZone1.GUIDCentraleSelezionata)
        Call CtrLeZone1.CtrGestioneGeneratori1.SincroTree(CtrLeZone1.IdGeneratoreSelezionato)
        Call CtrLeZone1.CtrGestioneGeneratori1.SpostaGIU()
        Call CtrLeZone1.CtrGestioneGeneratori1.RegistraDB_OpzioniGenerazione_Priorita()
        RaiseEvent Aggiorna(False)
    End Sub
    ''' <summary>
    ''' Changes no data. It syncs the manager to the selected generator, then hands the central GUID
    ''' and generator id to the container through Primario_Generazione_Generatore.
    ''' </summary>
    Public Sub Modifica_Generatore()
        On Error Resume Next
        Dim blank As ctrLeZone_Servizio_H.E_COSA_HO_SELEZIONATO
        Me.CtrLeZone1.GetSelezione(blank)
        If CtrLeZone1.IdGeneratoreSelezionato = 0 Or CtrLeZone1.GUIDCentraleSelezionata = "" Then Exit Sub
        Call CtrLeZone1.MostraSelezione()
        Call CtrLeZone1.MostraGeneratoriDiCentrale(CtrLeZone1.GUIDCentraleSelezionata)
        Call CtrLeZone1.CtrGestioneGeneratori1.SincroTree(CtrLeZone1.IdGeneratoreSelezionato)
        RaiseEvent Primario_Generazione_Generatore(CtrLeZone1.GUIDCentraleSelezionata, CtrLeZone1.IdGeneratoreSelezionato)
    End Sub
    Private Sub CtrLeZone1_NuovaCentrale(ByVal GUID As String) Handles CtrLeZone1.NuovaCentrale
        RaiseEvent NuovaCentrale(GUID)
    End Sub
End Class
