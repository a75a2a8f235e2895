' A drop-down picker that lists the entries of Nodes as DevComponents button items and lets the
' user re-sort them by name, thickness or U using three toggle buttons. New_Load rebuilds the list
' from Nodes in the current order (pOrdine). Each item's Tag holds its node's position in Nodes,
' so a pick maps back to the right node whatever the display order. cmbCombo_ItemClick is the
' single path that updates the shown text, index and node. The two selection setters reuse it
' while pDisattivaEventoSelected is set, so itemSelected is raised only for clicks made by the
' user.
Imports DevComponents.DotNetBar

Public Class ctrSuperCombo
#Region "PROPRIETà ESPOSTE"

    ''' <summary>
    ''' Raised from cmbCombo_ItemClick only when pDisattivaEventoSelected is False, that is, after a
    ''' user click and not after setting selectedIndex or selectedNode in code.
    ''' </summary>
    Public Event itemSelected()
    Public Property Modificato As Boolean

    Public Property Nodes As DevComponents.AdvTree.NodeCollection

    Public Property selectedIndex As Integer
        Get
            Return pselectedIndex
        End Get
        Set(value As Integer)
            On Error Resume Next
            pDisattivaEventoSelected = True
            pselectedIndex = value
            ' A value of -1 or lower clears nothing else here and only puts back the gray
            ' placeholder text.
            If value > -1 Then
                ' The search starts at sub-item 1 because New_Load always keeps sub-item 0 and
                ' adds the list entries after it; a value that matches no Tag leaves the text and
                ' node unchanged while pselectedIndex still takes the new value.
                For I = 1 To cmbCombo.SubItems.Count - 1
                    If cmbCombo.SubItems(I).Tag = value Then
                        cmbCombo_ItemClick(cmbCombo.SubItems(I), New System.EventArgs)
                        Exit For
                    End If
                Next
            Else
                settaTestoSel()
            End If

            pDisattivaEventoSelected = False
        End Set
    End Property
    Public Property selectedNode As DevComponents.AdvTree.Node
        Get
            Return pselectedNode
        End Get
        Set(value As DevComponents.AdvTree.Node)
            pDisattivaEventoSelected = True
            pselectedNode = value
            If value Is Nothing = False Then
                For I = 1 To cmbCombo.SubItems.Count - 1
                    ' The item Tag holds a position in Nodes, and here it is compared with the Tag
                    ' of the given node.
                    If cmbCombo.SubItems(I).Tag = pselectedNode.Tag Then
                        cmbCombo_ItemClick(cmbCombo.SubItems(I), New System.EventArgs)
                        Exit For
                    End If
                Next

            End If

            pDisattivaEventoSelected = False

        End Set
    End Property
#End Region
#Region "PROPRIETà PRIVATE"
    Private pselectedIndex As Integer
    Private pselectedNode As DevComponents.AdvTree.Node
    Private pDisattivaEventoSelected As Boolean = False
    ''' <summary>
    ''' Current sort order; it starts at its default, NomeASC, which matches ButtonItem1 being bold
    ''' in InitForm.
    ''' </summary>
    Private pOrdine As ORDINE
#End Region

#Region "ENUMERAZIONI"
    Private Enum ORDINE
        NomeASC
        NomeDESC
        SpessoreASC
        SpessoreDESC
        uASC
        UDESC
    End Enum

#End Region

    Sub New()

        InitializeComponent()
        InitForm()
    End Sub

    ''' <summary>
    ''' Tag is the node's position in Nodes, so pselectedNode is looked up by that index and not by
    ''' the item's place in the sorted list.
    ''' </summary>
    Private Sub cmbCombo_ItemClick(sender As Object, e As System.EventArgs)
        On Error Resume Next
        Dim it As ButtonItem
        it = sender
        cmbCombo.Text = it.Text
        pselectedIndex = it.Tag
        pselectedNode = Nodes.Item(selectedIndex)
        If pDisattivaEventoSelected = False Then RaiseEvent itemSelected()
    End Sub

    ''' <summary>
    ''' One handler for the three sort buttons. Tag 1 means ascending with "↑" and Tag 2 means
    ''' descending with "↓", and each click flips it. All buttons start with Tag 1, so the first
    ''' click on ButtonItem1 gives Tag 2, "↓" and NomeDESC.
    ''' </summary>
    Private Sub ButtonItem3_Click(sender As Object, e As System.EventArgs) Handles ButtonItem3.Click, ButtonItem2.Click, ButtonItem1.Click
        On Error Resume Next
        ButtonItem1.FontBold = False
        ButtonItem2.FontBold = False
        ButtonItem3.FontBold = False
        Dim itemSel As ButtonItem
        itemSel = sender

        ' Drops the last character, the current arrow, before the new one is appended.
        itemSel.Text = itemSel.Text.Substring(0, itemSel.Text.Length - 1)
        itemSel.FontBold = True
        If itemSel.Tag = 1 Then
            itemSel.Text &= "↓"
            itemSel.Tag = 2
        Else
            itemSel.Text &= "↑"
            itemSel.Tag = 1
        End If
        Select Case True
            Case sender Is ButtonItem1
                If itemSel.Tag = 1 Then
                    pOrdine = ORDINE.NomeASC
                Else
                    pOrdine = ORDINE.NomeDESC
                End If
            Case sender Is ButtonItem2
                If itemSel.Tag = 1 Then
                    pOrdine = ORDINE.SpessoreASC
                Else
                    pOrdine = ORDINE.SpessoreDESC
                End If
            Case sender Is ButtonItem3
                If itemSel.Tag = 1 Then
                    pOrdine = ORDINE.uASC
                Else
                    pOrdine = ORDINE.UDESC
                End If
        End Select
        ' The list is rebuilt in the new order, which also clears the selection, and is then
        ' reopened so the user sees the result.
        New_Load()
        cmbCombo.Expanded = True
        cmbCombo.Refresh()
    End Sub

    Private Sub InitForm()
        cmbCombo.Shape = New TriangleButtonShape()
        Nodes = New DevComponents.AdvTree.NodeCollection()
        ButtonItem1.FontBold = True
        ButtonItem1.Tag = 1
        ButtonItem2.Tag = 1
        ButtonItem3.Tag = 1
        ButtonItem2.BeginGroup = True
        ButtonItem3.BeginGroup = True
    End Sub
    ''' <summary>
    ''' Rebuilds the list from Nodes. It must run again after Nodes changes, and it resets the
    ''' selection to -1 with the placeholder text.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        pselectedIndex = -1
        pselectedNode = Nothing
        settaTestoSel()
        'Cestino
        For I = 1 To cmbCombo.SubItems.Count - 1
            cmbCombo.SubItems.RemoveAt(1)
        Next
        'carica
        Dim elencoSupport As List(Of clNodoConProp)
        Dim sU As String
        Dim sS As String
        elencoSupport = New List(Of clNodoConProp)
        For I = 0 To Nodes.Count - 1
            sU = "0"
            sS = "0"
            ' With three cells, Cells(1) gives U and Cells(2) gives thickness. With two cells,
            ' Cells(1) feeds the U key and thickness stays "0". Only the text after "=" is kept,
            ' for example "U=0.35" becomes "0.35".
            Select Case Nodes(I).Cells.Count
                Case 3
                    sS = Nodes(I).Cells(2).Text
                    If sS.Contains("=") Then sS = sS.Substring(sS.IndexOf("=") + 1)

                    sU = Nodes(I).Cells(1).Text
                    If sU.Contains("=") Then sU = sU.Substring(sU.IndexOf("=") + 1)

                Case 2
                    sU = Nodes(I).Cells(1).Text
                    If sU.Contains("=") Then sU = sU.Substring(sU.IndexOf("=") + 1)
            End Select
            elencoSupport.Add(New clNodoConProp(Nodes(I).Text, sS, sU, I))
        Next
        Dim elenco As List(Of clNodoConProp)
        elenco = Nothing
        ' Spessore and U come from cell text, so they are sorted as strings; "10" compares before
        ' "9".
        Select Case pOrdine
            Case ORDINE.NomeASC
                elenco = elencoSupport.Select(Function(n) n).OrderBy(Function(n) n.Nome).ToList
            Case ORDINE.NomeDESC
                elenco = elencoSupport.Select(Function(n) n).OrderByDescending(Function(n) n.Nome).ToList
            Case ORDINE.SpessoreASC
                elenco = elencoSupport.Select(Function(n) n).OrderBy(Function(n) n.Spessore).ToList
            Case ORDINE.SpessoreDESC
                elenco = elencoSupport.Select(Function(n) n).OrderByDescending(Function(n) n.Spessore).ToList
            Case ORDINE.uASC
                elenco = elencoSupport.Select(Function(n) n).OrderBy(Function(n) n.U).ToList
            Case ORDINE.UDESC
                elenco = elencoSupport.Select(Function(n) n).OrderByDescending(Function(n) n.U).ToList
        End Select


        Dim Indice As Integer
        Dim testoU As String

        For I = 0 To elenco.Count - 1
            Indice = elenco.Item(I).indice
            Dim it As ButtonItem
            it = New ButtonItem

            ' The text uses DotNetBar markup: the name, then a small gray line. For three cells it
            ' shows cells 1 and 2 plus " mm". For two cells it shows cell 1 with W/mK when that
            ' text contains "ψ", otherwise W/m²K.
            Select Case Nodes(Indice).Cells.Count
                Case 3
                    it.Text = Nodes(Indice).Text & "<br/><font size=" & QUOTE & "8" & QUOTE & " color=" & QUOTE & "Gray" & QUOTE & ">" & Nodes(Indice).Cells(1).Text & " " & Nodes(Indice).Cells(2).Text & " mm" & "</font>"
                Case 2
                    If Nodes(Indice).Cells(1).Text.Contains("ψ") Then
                        testoU = "W/mK"
                    Else
                        testoU = "W/m²K"
                    End If
                    it.Text = Nodes(Indice).Text & "<br/><font size=" & QUOTE & "8" & QUOTE & " color=" & QUOTE & "Gray" & QUOTE & ">" & Nodes(Indice).Cells(1).Text & " " & testoU & "</font>"
                Case Else
                    it.Text = Nodes(Indice).Text
            End Select
            it.Image = My.Resources.generica_TV
            it.SubItemsExpandWidth = Me.Width
            ' Keeps the original Nodes index so that selection still works after sorting.
            it.Tag = Indice
            ' The first list entry starts a group, which separates it from the kept sub-item 0.
            If I = 0 Then it.BeginGroup = True
            cmbCombo.SubItems.Add(it)
            'Registra eventi al nuovo item creato
            AddHandler it.Click, AddressOf cmbCombo_ItemClick
        Next

    End Sub

    Private Sub settaTestoSel()
        ' Placeholder shown when nothing is selected: the resource text in proper case followed by
        ' "...", in gray.
        cmbCombo.Text = "<font color=" & QUOTE & "Gray" & QUOTE & ">" & StrConv(My.Resources.SELEZIONA, VbStrConv.ProperCase) & "...</font>"
    End Sub
    Private Sub Mostra()

    End Sub

    Private Sub Registra()

    End Sub
End Class
