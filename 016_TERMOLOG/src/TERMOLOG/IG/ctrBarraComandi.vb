' A ribbon command bar that sorts toolbar buttons into seven item containers, each chosen by a
' one-letter tag from "A" to "G". Callers fill it with AggiungiPulsante, which adds a clone of
' each button to the container its Tag names and routes every clone's Click through the single
' eventoClick event. NominaGruppo titles and shows a container, and the Spegni overloads hide
' containers or toggle top-level items by tag. svuota empties the containers and resets the filled
' flag that isEmpty reads, and Abilita switches groups on or off while some buttons stay enabled.
Imports DevComponents.DotNetBar
Namespace TERMOLOG.IG
Public Class ctrBarraComandi
    ''' <summary>
    ''' Set by AggiungiPulsante and cleared by svuota; isEmpty returns its negation.
    ''' </summary>
    Private pRiempita As Boolean
    Public Event eventoClick(ByVal sender As Object, ByVal e As EventArgs)
    Public Property Modificato As Boolean
    Public ReadOnly Property ContainerSfondo As ItemContainer
        Get
            Return ItemContainerSfondo
        End Get
    End Property
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()

    End Sub
    Private Sub InitForm()
        Strumenti.Programma.init_Form_SistemaRibbonBar(RibbonBar1)
        RibbonBar1.ItemSpacing = 10

    End Sub

    Public Sub New_Load()
    End Sub

    Public Sub Abilita(ByVal valore As Boolean)
        ' Errors are skipped so the remaining containers still get updated.
        On Error Resume Next
        ItemContainerSfondo.Enabled = valore
        ItemContainerStrumenti.Enabled = valore
        ' Only positions 2 to 4 follow valore. With six sub-items, indexes 2, 3 and 4 take valore
        ' while 0, 1 and 5 are forced to True.
        For i As Integer = 0 To ItemContainerModifica.SubItems.Count - 1
            Select Case i
                Case 2 To 4
                    ItemContainerModifica.SubItems(i).Enabled = valore
                Case Else
                    ItemContainerModifica.SubItems(i).Enabled = True
            End Select
        Next i
        ' Same scheme as above, but here positions 4 to 6 follow valore and every other position
        ' stays enabled.
        For i As Integer = 0 To ItemContainerSposta.SubItems.Count - 1
            Select Case i
                Case 4 To 6
                    ItemContainerSposta.SubItems(i).Enabled = valore
                Case Else
                    ItemContainerSposta.SubItems(i).Enabled = True
            End Select
        Next i
    End Sub

    Private Sub Mostra()

    End Sub

    Private Sub Registra()
    End Sub

    ''' <summary>
    ''' Uses the same letters as AggiungiPulsante. A tag outside "A" to "G" changes nothing.
    ''' </summary>
    Public Sub NominaGruppo(ByVal nome As String, ByVal tagga As String)
        Select Case tagga
            Case "A"
                ItemContainerModifica.TitleText = nome
                ItemContainerModifica.Visible = True
            Case "B"
                ItemContainerPareti.TitleText = nome
                ItemContainerPareti.Visible = True
            Case "C"
                ItemContainerSuperfici.TitleText = nome
                ItemContainerSuperfici.Visible = True
            Case "D"
                ItemContainerSfondo.TitleText = nome
                ItemContainerSfondo.Visible = True
            Case "E"
                ItemContainerCoperture.TitleText = nome
                ItemContainerCoperture.Visible = True
            Case "F"
                ItemContainerSposta.TitleText = nome
                ItemContainerSposta.Visible = True
            Case "G"
                ItemContainerStrumenti.TitleText = nome
                ItemContainerStrumenti.Visible = True
        End Select

    End Sub
    ''' <summary>
    ''' Replaces the whole top-level list with four containers, so the Modifica, Coperture, Sposta
    ''' and Strumenti containers are no longer items of RibbonBar1 after this call.
    ''' </summary>
    Public Sub OrdineImpianti()
        RibbonBar1.Items.Clear()
        RibbonBar1.Items.Add(ItemContainerVuoto)
        RibbonBar1.Items.Add(ItemContainerPareti)
        RibbonBar1.Items.Add(ItemContainerSuperfici)
        RibbonBar1.Items.Add(ItemContainerSfondo)

    End Sub

    Public Sub Spegni(ByVal tagga As String)
        Select Case tagga
            Case "A"
                ItemContainerModifica.Visible = False
            Case "B"
                ItemContainerPareti.Visible = False
            Case "C"
                ItemContainerSuperfici.Visible = False
            Case "D"
                ItemContainerSfondo.Visible = False
            Case "E"
                ItemContainerCoperture.Visible = False
            Case "F"
                ItemContainerSposta.Visible = False
            Case "G"
                ItemContainerStrumenti.Visible = False
        End Select

    End Sub

    ''' <summary>
    ''' Hides all seven containers regardless of their content.
    ''' </summary>
    Public Sub Spegni()
        ItemContainerModifica.Visible = False

        ItemContainerPareti.Visible = False
        ItemContainerSuperfici.Visible = False
        ItemContainerSfondo.Visible = False

        ItemContainerCoperture.Visible = False
        ItemContainerSposta.Visible = False
        ItemContainerStrumenti.Visible = False
    End Sub

    Public Sub AggiungiPulsante(ByVal btn As ButtonItem, ByVal separa As Boolean)
        On Error Resume Next
        Dim pulsante As ButtonItem
        ' The clone is what goes into the bar, not btn itself, so the same source button can be
        ' passed again.
        pulsante = CType(btn.Clone, ButtonItem)
        ' A tag outside "A" to "G" places the button directly on RibbonBar1 as a top-level item.
        ' That is where the three-argument Spegni looks for it.
        Select Case CStr(btn.Tag)
            Case "A"
                ItemContainerModifica.SubItems.Add(pulsante)
            Case "B"
                ItemContainerPareti.SubItems.Add(pulsante)
            Case "C"
                ItemContainerSuperfici.SubItems.Add(pulsante)
            Case "D"
                ItemContainerSfondo.SubItems.Add(pulsante)
            Case "E"
                ItemContainerCoperture.SubItems.Add(pulsante)
            Case "F"
                ItemContainerSposta.SubItems.Add(pulsante)
            Case "G"
                ItemContainerStrumenti.SubItems.Add(pulsante)

            Case Else
                RibbonBar1.Items.Add(pulsante)
        End Select

        ' Every clone shares one handler, so callers handle only eventoClick and tell buttons
        ' apart by sender.
        AddHandler pulsante.Click, AddressOf _eventoClick
        pRiempita = True
    End Sub
    Public Function isEmpty() As Boolean

        Return pRiempita <> True
    End Function

    ''' <summary>
    ''' Acts on top-level RibbonBar1 items only, not on buttons inside containers. An item whose Tag
    ''' compares equal to an empty string is skipped.
    ''' </summary>
    Public Sub Spegni(ByVal cosa As String, ByVal valore As Boolean)
        On Error Resume Next
        For i As Integer = 0 To RibbonBar1.Items.Count - 1
            If RibbonBar1.Items(i).Tag = "" Then Continue For
            If RibbonBar1.Items(i).Tag.ToString() = cosa Then RibbonBar1.Items(i).Visible = valore
        Next i
    End Sub
    ''' <summary>
    ''' Clears only the seven containers. Buttons added straight to RibbonBar1 through the Case Else
    ''' branch remain, yet isEmpty still reports True afterwards.
    ''' </summary>
    Public Sub svuota()

        ItemContainerModifica.SubItems.Clear()
        ItemContainerPareti.SubItems.Clear()
        ItemContainerSuperfici.SubItems.Clear()
        ItemContainerSfondo.SubItems.Clear()
        ItemContainerCoperture.SubItems.Clear()
        ItemContainerSposta.SubItems.Clear()
        ItemContainerStrumenti.SubItems.Clear()

        pRiempita = False

    End Sub
    ''' <summary>
    ''' Relays a clone's Click to this control's subscribers, passing the clone as sender.
    ''' </summary>
    Public Sub _eventoClick(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent eventoClick(sender, e)
    End Sub

End Class
End Namespace
