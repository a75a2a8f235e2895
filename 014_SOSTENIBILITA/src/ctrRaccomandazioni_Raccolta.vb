' User control that lists recommendation scopes in a tree and edits the recommendations of the
' selected scope in an embedded control. New_Load builds one node per scope found in the project's
' recommendations, skipping general and building scopes, and then reselects the node for the
' stored Ambito. Choosing a node saves any pending edits before the embedded control is reloaded
' with that scope. When the embedded control raises Aggiorna, the tree is rebuilt.
Imports TERMOLOG.Archivi.helper
Imports TERMOLOG.Strumenti.Programma

Public Class ctrRaccomandazioni_Raccolta

    ''' <summary>
    ''' Currently selected scope: node selection sets it, and New_Load uses it to reselect the
    ''' matching node after a rebuild.
    ''' </summary>
    Public Ambito As ProgettoSostenibilita.clSostenibilita_Raccomandazione.E_AMBITO



#Region "gestione form"
    Sub New()
        InitializeComponent()
        initForm()
    End Sub

    Private Sub initForm()
        Me.Padding = New System.Windows.Forms.Padding(10)

        CtrRaccomandazioni1.Indietro = False
        CtrRaccomandazioni1.Titolo = False

        '   inizializzo l'advtree
        advTree_SistemaColori(Me.AdvTree1, True, True, 3)
        Me.AdvTree1.Font = fontNuovo
    End Sub

    Sub New_Load()

        On Error Resume Next
        Me.AdvTree1.SelectedNode = Nothing
        AdvTree1.BeginUpdate()

        '   svuoto il treeview
        AdvTree1.Nodes.Clear()
        '   creo i nodi del treeview per gestire le raccomandazioni
        Dim nodo As DevComponents.AdvTree.Node = Nothing
        For Each rac In frmMain.ilProgetto.Raccomandazioni
            If rac.Ambito = ProgettoSostenibilita.clSostenibilita_Raccomandazione.E_AMBITO.generale Or rac.Ambito = ProgettoSostenibilita.clSostenibilita_Raccomandazione.E_AMBITO.edificio Then

            Else

                ' Scope value 3 gives the name "rac_3", so the name lookup yields one node per
                ' scope however many recommendations share it.
                Dim nome As String = "rac_" & CInt(rac.Ambito).ToString
                ' cerco il nodo, se esiste prendo quello, altimenti lo creo
                nodo = Me.AdvTree1.FindNodeByName(nome)
                If nodo Is Nothing Then
                    Dim newItem = New DevComponents.AdvTree.Node(rac.AmbitoString) With {
.Name = nome,
.Image = My.Resources.Resources.generica_TV_2}

                    AdvTree1.Nodes.Add(newItem)
                    ' The integer scope stored here is what AfterNodeSelect reads back.
                    newItem.Tag = CInt(rac.Ambito)
                    nodo = newItem
                End If
            End If
        Next

        AdvTree1.EndUpdate()

        ' If no node has this scope's name, the tree is left with no selection.
        Me.AdvTree1.SelectedNode = Me.AdvTree1.FindNodeByName("rac_" & CInt(Me.Ambito).ToString)

    End Sub

    Private Sub frmRaccomandazioni_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        New_Load()

    End Sub

#End Region

    Private Sub AdvTree1_AfterNodeSelect(sender As System.Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next
        If e.Node Is Nothing Then Exit Sub

        If Not Me.CtrRaccomandazioni1.raccomandazioni Is Nothing Then
            If Me.CtrRaccomandazioni1.Modificato Then
                ' Clearing first means only an error raised by Registra can trigger the message
                ' below.
                Err.Clear()
                Me.CtrRaccomandazioni1.Registra()
                If Err.Number <> 0 Then
                    MsgBox(Err.Description, MsgBoxStyle.Exclamation)
                    ' Leaving here skips the reload, so the edits that failed to save stay in the
                    ' embedded control.
                    Exit Sub
                End If
            End If
        End If

        Dim ambitoSelezionato As Integer = e.Node.Tag

        Me.Ambito = CType(ambitoSelezionato, ProgettoSostenibilita.clSostenibilita_Raccomandazione.E_AMBITO)
        Me.CtrRaccomandazioni1.Ambito = ambitoSelezionato
        Me.CtrRaccomandazioni1.raccomandazioni = frmMain.ilProgetto.Raccomandazioni
        Me.CtrRaccomandazioni1.New_Load()

        Console.WriteLine(ambitoSelezionato.ToString)

    End Sub

    Public Sub Chiudi()
        On Error Resume Next
        If Not Me.CtrRaccomandazioni1.raccomandazioni Is Nothing Then
            If Me.CtrRaccomandazioni1.Modificato Then
                ' Errors from saving are suppressed here without any message.
                Me.CtrRaccomandazioni1.Registra()
            End If
        End If


    End Sub

    Private Sub CtrRaccomandazioni1_Aggiorna(sender As System.Object, e As System.EventArgs) Handles CtrRaccomandazioni1.Aggiorna
        ' Rebuilds the tree and keeps the current scope selected.
        New_Load()
    End Sub
End Class
