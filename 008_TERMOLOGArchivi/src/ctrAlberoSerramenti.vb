' A user control that lists window-type building structures in an AdvTree and reports which one
' the user picks. New_Load rebuilds the nodes, keeping only window structures that pass the
' dispersion and exclusion filters. It then marks those referenced by a scheduling collection.
' Each node encodes its GUID and id in its Name, which the selection handlers split apart. The
' shared fields lastSelection and lastID are written after each selection and reported before the
' next one, so listeners see both the outgoing and the incoming choice.
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti

Public Class ctrAlberoSerramenti

    ''' <summary>
    ''' Kind of node last selected; its integer value is sent as the first field of the
    ''' BeforeSelection payload.
    ''' </summary>
    Public Enum E_SELEZIONE
        nulla = 0
        finestra = 1
    End Enum

    ''' <summary>
    ''' Set these filters before calling New_Load, since they are read only while the nodes are
    ''' built.
    ''' </summary>
    Public soloConProfilo As Boolean
    Public skipDispersioni As Boolean
    Public idDaEscludere As Integer

    ''' <summary>
    ''' Written by AdvTree1_AfterNodeSelect and read by AdvTree1_BeforeNodeSelect, so the
    ''' BeforeSelection payload describes the selection being left.
    ''' </summary>
    Public lastID As Integer
    Public lastSelection As E_SELEZIONE

    ''' <summary>
    ''' Both selection events pass a pipe-separated string as sender instead of the control.
    ''' </summary>
    Public Event BeforeSelection(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event SelezionataFinestra(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Event DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)


    ReadOnly Property selezione As String
        Get
            If AdvTree1.SelectedNode IsNot Nothing Then
                Return Me.getGUIDFinestra
            Else
                Return ""
            End If
        End Get
    End Property

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets construction finish even if styling fails; HideSelection False
    ''' keeps the highlight visible after focus leaves the tree.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        helper.advTree_SistemaColori14(AdvTree1, False, False, 5)

        AdvTree1.Font = Programma.fontNuovo12

        AdvTree1.HideSelection = False

        AdvTree1.GridRowLines = False

        AdvTree1.NodeSpacing = 6



    End Sub
    Public Sub New_Load(guidsel As String, pschedtot As DIAGNOSI.clSchedulings)

        On Error Resume Next
        Me.lastID = 0


        Dim sel As DevComponents.AdvTree.Node = Nothing
        ' Ids of dispersion structures, taken from Item2 of each tuple, act as an allow-list when
        ' skipDispersioni is False.
        Dim l As New List(Of Integer)
        If Not skipDispersioni Then
            Dim struttureDisp = clCollezioneDispersioni_11300.getStrutture(Programma.Nome_dbRelazioneCorrente(ClGlobal.folderTemp), 2)
            For i = 0 To struttureDisp.Count - 1

                l.Add(struttureDisp(i).Item2)

            Next
        End If

        Me.AdvTree1.Nodes.Clear()
        Dim haTesto As Boolean = txtFind.Text <> ""
        Dim lowerTesto As String = txtFind.Text
        Dim dictStruttureNodes = New Dictionary(Of Integer, DevComponents.AdvTree.Node)
        Dim tag As Integer
        For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            Dim struttura = ClGlobal.prog.IstanzaProprieta.gb_Strutture(i)
            If Not skipDispersioni AndAlso Not l.Contains(CInt(struttura.id)) Then

                Continue For
            End If
            If Me.idDaEscludere = struttura.id Then

                Continue For
            End If
            If struttura.Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA Then

                Continue For
            End If

            Dim node1 As New DevComponents.AdvTree.Node()
            node1.Text = struttura.Nome
            ' A negative tag marks a structure no scheduling uses. For example, the third
            ' structure starts at -3 and becomes 3 once a scheduling references its id; Math.Abs
            ' keeps it positive on repeat references.
            node1.Tag = -i
            ' For example "ST|abc|42|" splits into ST, abc, 42 and an empty field, so index 1 is
            ' the GUID and index 2 the id.
            node1.Name = String.Format("ST|{0}|{1}|", struttura.GUIDStruttura, struttura.id.ToString())
            node1.Image = My.Resources.generica_TV_disattivo
            Me.AdvTree1.Nodes.Add(node1)
            dictStruttureNodes.Add(CInt(struttura.id), node1)
        Next
        If pschedtot IsNot Nothing Then
            For j = 0 To pschedtot.Count - 1
                ' An IdSerramento of 0 refers to no window and is ignored.
                If pschedtot.Item(j).IdSerramento = 0 Then
                    Continue For
                End If
                If dictStruttureNodes.ContainsKey(pschedtot.Item(j).IdSerramento) Then
                    dictStruttureNodes.Item(pschedtot.Item(j).IdSerramento).Image = My.Resources.generica_TV_2
                    dictStruttureNodes.Item(pschedtot.Item(j).IdSerramento).Tag = Math.Abs(CInt(dictStruttureNodes.Item(pschedtot.Item(j).IdSerramento).Tag))

                End If
            Next
        End If

        ' With soloConProfilo set, only nodes whose tag was made positive above stay visible.
        For i = 0 To Me.AdvTree1.Nodes.Count - 1
            tag = CInt(Me.AdvTree1.Nodes.Item(i).Tag)
            If tag < 0 AndAlso soloConProfilo Then
                Me.AdvTree1.Nodes.Item(i).Visible = False

            End If

        Next

        If sel IsNot Nothing Then
            Me.AdvTree1.SelectedNode = sel

        Else
            Me.AdvTree1.SelectedNode = Me.AdvTree1.Nodes.Item(0)

        End If
        If Me.AdvTree1.SelectedNode IsNot Nothing Then
            Me.AdvTree1.SelectedNode.EnsureVisible()
        Else
            If Me.AdvTree1.Nodes.Count > 0 Then
                Me.AdvTree1.Nodes.Item(0).Expand()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Changes only the icon, not the tag, so soloConProfilo visibility stays as it was until
    ''' New_Load runs again.
    ''' </summary>
    Public Sub FlippaIconaSelezione(haSched As Boolean)
        On Error Resume Next
        If AdvTree1.SelectedNode Is Nothing Then Exit Sub
        If haSched Then
            AdvTree1.SelectedNode.Image = My.Resources.generica_TV_2

        Else
            AdvTree1.SelectedNode.Image = My.Resources.generica_TV_disattivo

        End If

    End Sub
    ''' <summary>
    ''' The first two characters of the node name select the node kind; any other kind yields an
    ''' empty string.
    ''' </summary>
    Private Function getGUIDFinestra() As String
        On Error Resume Next
        Select Case AdvTree1.SelectedNode.Name.Substring(0, 2)

            Case "ST"
                Dim nomi As String = AdvTree1.SelectedNode.Name.Split(New Char() {"|"c})(1)
                Return nomi

        End Select
        Return ""
    End Function

    Private Sub AdvTree1_AfterNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next

        Select Case e.Node.Name.Substring(0, 2)

            Case "ST"
                Me.lastSelection = E_SELEZIONE.finestra
                ' For the name "ST|abc|42|" this stores 42 and raises SelezionataFinestra with
                ' sender "abc|42".
                Me.lastID = CInt(e.Node.Name.Split(New Char() {"|"c})(2))
                RaiseEvent SelezionataFinestra(Me.getGUIDFinestra & "|" & Me.lastID.ToString, New System.EventArgs)
            Case Else

        End Select

    End Sub

    Private Sub AdvTree1_BeforeNodeSelect(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeNodeSelect

        On Error Resume Next

        ' After New_Load has reset lastID, a window selection yields a sender of the form "n|0",
        ' where n is the current lastSelection value.
        RaiseEvent BeforeSelection(CInt(Me.lastSelection).ToString & "|" & Me.lastID.ToString, New System.EventArgs)

    End Sub

    ''' <summary>
    ''' Re-raised with this control as sender, so handlers can read selezione from it.
    ''' </summary>
    Private Sub AdvTree1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdvTree1.DoubleClick
        RaiseEvent DoubleClick(Me, e)

    End Sub

End Class
