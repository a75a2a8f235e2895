' Shows a tree on the left with lighting, lifts, goods lifts, escalators, stair lifts and BACS,
' and on the right either a read-only list for a group or the editor control for one item.
' Carica_Griglia builds the tree from ClGlobal. The AfterNodeSelect handler calls MostraSelezione,
' which picks a view from the node's Tag or its parent's Tag. Each editor view records itself in
' pStato, which Modificato and RegistraModifiche read to reach the right editor. BeforeNodeSelect
' blocks leaving an editor with unsaved changes until the owning frmTermolog saves them. pEsci and
' pAntiLoop switch that guard off during rebuilds and bulk expand or collapse.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Drawing
Imports System.Runtime.InteropServices
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports System.Math



Public Class ctrLeZone_Servizio_T

#Region "Eventi"
    ''' <summary>
    ''' Registra and Annulla are raised by the save and cancel buttons in Panel_Registra_Annulla,
    ''' and the containing form decides how to act on them.
    ''' </summary>
    Public Event Registra()
    Public Event Annulla()
    Public Event Aggiorna()
    Public Event Selezionata_Cambiata()
#End Region

#Region "Property"
    ''' <summary>
    ''' Shared node styles. Carica_Griglia assigns pStileBold to every group node on each rebuild,
    ''' so the fonts are created once here.
    ''' </summary>
    Private pStileBold As New ElementStyle
    Private pStileBoldGray As New ElementStyle
    Private pStileNormale As New ElementStyle
    ''' <summary>
    ''' Records which editor is in front on the right. The methods that show an editor set it as
    ''' their last step, and Modificato and RegistraModifiche read it. Mostra_Elenco leaves it
    ''' unchanged, so it keeps the value of the last editor shown.
    ''' </summary>
    Private pStato As E_COSA_STO_FACENDO

    ''' <summary>
    ''' True when the editor chosen by pStato reports unsaved changes. The new and show states of
    ''' one kind share one editor, so both ask it. On Error Resume Next skips a failing statement,
    ''' and the getter then reaches its end and returns the default False. It also returns False for
    ''' the BACS calculation view and for any unlisted state.
    ''' </summary>
    Public ReadOnly Property Modificato() As Boolean
        Get
            On Error Resume Next
            Select Case pStato
                Case E_COSA_STO_FACENDO.E_NUOVO_ASCENSORE,
                     E_COSA_STO_FACENDO.E_MOSTRA_ASCENSORE
                    Return CtrAscensore1.Modificato
                Case E_COSA_STO_FACENDO.E_NUOVO_SCALAMOBILE,
                     E_COSA_STO_FACENDO.E_MOSTRA_SCALAMOBILE
                    Return CtrScaleMobili1.Modificato
                Case E_COSA_STO_FACENDO.E_NUOVO_MONTACARICO,
                     E_COSA_STO_FACENDO.E_MOSTRA_MONTACARICO
                    Return CtrMontacarico1.Modificato
                Case E_COSA_STO_FACENDO.E_NUOVO_MONTASCALA,
                    E_COSA_STO_FACENDO.E_MOSTRA_MONTASCALA
                    Return CtrMontascale1.Modificato
                Case E_COSA_STO_FACENDO.E_MOSTRA_ILLUMINAZIONE
                    Return CtrIlluminazione1.Modificato
                Case E_COSA_STO_FACENDO.E_MOSTRA_BACS_HWC,
                     E_COSA_STO_FACENDO.E_MOSTRA_BACS_VL,
                     E_COSA_STO_FACENDO.E_MOSTRA_BACS_ALTRO
                    Return CtrBACS1.Modificato
                Case E_COSA_STO_FACENDO.E_MOSTRA_BACS_CALCOLO
                    Return False
                Case Else
                    Return False
            End Select
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The values 0 to 12 identify the view. A NUOVO value uses the same editor as its MOSTRA
    ''' partner, but the editor's item starts as Nothing and is added to its collection only on
    ''' save.
    ''' </summary>
    Enum E_COSA_STO_FACENDO

        E_NUOVO_ASCENSORE = 0
        E_MOSTRA_ASCENSORE = 1
        E_NUOVO_MONTACARICO = 2
        E_MOSTRA_MONTACARICO = 3
        E_NUOVO_MONTASCALA = 4
        E_MOSTRA_MONTASCALA = 5

        E_MOSTRA_ILLUMINAZIONE = 6

        E_NUOVO_SCALAMOBILE = 7
        E_MOSTRA_SCALAMOBILE = 8

        E_MOSTRA_BACS_CALCOLO = 9
        E_MOSTRA_BACS_HWC = 10
        E_MOSTRA_BACS_VL = 11
        E_MOSTRA_BACS_ALTRO = 12

    End Enum

    ''' <summary>
    ''' Guid of the last item saved by a Registra_ function. Item nodes carry their Guid as Name, so
    ''' Seleziona_ElementoAppenaCreato can find the node again after the tree is rebuilt.
    ''' </summary>
    Private pChiaveElementoAppenaGenerato As String


    ''' <summary>
    ''' pAntiLoop is set around CollapseAll and ExpandAll. Any selection events those calls fire
    ''' then neither show a view nor run the unsaved-changes guard.
    ''' </summary>
    Private pAntiLoop As Boolean
    ''' <summary>
    ''' pEsci is True while Carica_Griglia clears and refills the tree. BeforeNodeSelect then skips
    ''' the save prompt for selection changes caused by the rebuild, but AfterNodeSelect does not
    ''' check it.
    ''' </summary>
    Private pEsci As Boolean
    ''' <summary>
    ''' Host form. BeforeNodeSelect calls its RegistraAutomatico_CambioNodo_T_L to save pending
    ''' edits before changing node, so Owner has to be set before the user can select nodes.
    ''' </summary>
    Public Owner As frmTermolog
    Public Sub New()


        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Archivi.helper.advTree_SistemaColori(AdvTree1, True, False, 3)


        pStileBold.Font = New Font("Tahoma", 8, FontStyle.Bold)
        pStileBoldGray.Font = New Font("Tahoma", 8, FontStyle.Bold)
        pStileBoldGray.TextColor = Color.Gray
        pStileNormale.Font = New Font("Tahoma", 8, FontStyle.Regular)

        ToolStrip1.Renderer = New MyRendererToolbarPiatta
        btnComprimiTutto.Image = Archivi.My.Resources.comprimi_16
        btnEspandiSoloSelezione.Image = Archivi.My.Resources.espandi_selezione_16
        btnEspandiTutto.Image = Archivi.My.Resources.espandi_16

        ' The list and all editors start hidden. The show methods make one visible and bring it to
        ' the front, but nothing hides it again later, so z-order alone decides which view the
        ' user sees.
        CtrIlluminazione1.Visible = False
        CtrAscensore1.Visible = False
        GridElenco.Visible = False
        CtrMontacarico1.Visible = False
        CtrMontascale1.Visible = False
        CtrScaleMobili1.Visible = False
        CtrBACS1.Visible = False
        CtrBACS_Calcolo1.Visible = False

        Call initForm()
    End Sub

    Private Sub initForm()
        ' Applies the shared grid styling to GridElenco with this control's back colour and a
        ' grey-blue header brush, then empties the grid.
        Griglia.initGriglia(GridElenco, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
        Call Griglia.PulisciGriglia(GridElenco)
    End Sub

    ''' <summary>
    ''' Public way to rebuild the tree. The same rebuild also runs from the Load handler.
    ''' </summary>
    Public Sub New_Load()
        Call Carica_Griglia(False)
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from ClGlobal. Group nodes are tagged "1" lifts, "2" goods lifts,
    ''' "3" escalators, "4" lighting, "5" BACS and "6" stair lifts. Item nodes carry the item Guid as Name, and
    ''' MostraSelezione and Elimina dispatch on the parent's Tag.
    ''' </summary>
    Public Sub Carica_Griglia(ByVal mantieniSelezione As Boolean)

        ' pEsci stays True until the final line, so selection changes caused by clearing and
        ' adding nodes skip the save prompt. BeginUpdate holds repainting until EndUpdate.
        pEsci = True
        AdvTree1.BeginUpdate()

        AdvTree1.ClearAndDisposeAllNodes()
        Dim CH_T As DevComponents.AdvTree.Node

        ' The lighting group appears only when the building has a lighting system. Its single
        ' child "IL" also carries Tag "4", so MostraSelezione matches it in the group branch and
        ' shows the lighting editor just as for the group.
        If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 Then
            CH_T = New DevComponents.AdvTree.Node("Illuminazione")
            CH_T.Tag = "4"
            CH_T.Expanded = True
            CH_T.Image = Archivi.My.Resources.illuminazione_tab
            CH_T.Style = pStileBold
            AdvTree1.Nodes.Add(CH_T)

            Dim CH_Fittizio As DevComponents.AdvTree.Node
            CH_Fittizio = New DevComponents.AdvTree.Node("Opzioni di calcolo")
            CH_Fittizio.Name = "IL"
            CH_Fittizio.Tag = "4"
            CH_Fittizio.Image = Archivi.My.Resources.generica_TV
            CH_T.Nodes.Add(CH_Fittizio)
        End If

        ' The four transport groups are added together only when the building has a transport
        ' system. Each one is filled with one child per item by its Mostra_ filler.
        If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_TRA_2013 Then

            CH_T = New DevComponents.AdvTree.Node("Ascensori")
            CH_T.Tag = "1"
            CH_T.Expanded = True
            CH_T.Image = Archivi.My.Resources.ascensore_16
            CH_T.Style = pStileBold
            AdvTree1.Nodes.Add(CH_T)
            Call Mostra_Ascensori(CH_T, "")


            CH_T = New DevComponents.AdvTree.Node("Montacarichi")
            CH_T.Tag = "2"
            CH_T.Expanded = True
            CH_T.Image = Archivi.My.Resources.montacarichi_16
            CH_T.Style = pStileBold
            AdvTree1.Nodes.Add(CH_T)
            Call Mostra_MontaCarichi(CH_T, "")

            CH_T = New DevComponents.AdvTree.Node("Scale mobili")
            CH_T.Tag = "3"
            CH_T.Expanded = True
            CH_T.Image = Archivi.My.Resources.scalamobile_16
            CH_T.Style = pStileBold
            AdvTree1.Nodes.Add(CH_T)
            Call Mostra_ScaleMobili(CH_T, "")

            CH_T = New DevComponents.AdvTree.Node("Montascale")
            CH_T.Tag = "6"
            CH_T.Expanded = True
            CH_T.Image = Archivi.My.Resources.ascensore_16
            CH_T.Style = pStileBold
            AdvTree1.Nodes.Add(CH_T)
            Call Mostra_MontaScale(CH_T, "")

        End If

        ' The BACS group is named "B" so that selezionaNodoBACS and Mostra_BACS_Calcolo_E_Calcola
        ' can find it. Its option children have no Tag, so MostraSelezione routes them through
        ' their parent's Tag and picks the mode from their Name.
        If Not ClGlobal.prog.EdificioNonDotatoDiSistemi_BACS Then
            CH_T = New DevComponents.AdvTree.Node("BACS")
            CH_T.Name = "B"
            CH_T.Tag = "5"
            CH_T.Expanded = True
            CH_T.Image = Archivi.My.Resources.bacs_16
            CH_T.Style = pStileBold
            AdvTree1.Nodes.Add(CH_T)

            ' The HWC option appears when heating or hot water exists, or when cooling exists.
            ' Example: with neither heating nor hot water, Not (True AndAlso True) is False, so
            ' the option appears only if cooling is present.
            If Not (ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 AndAlso ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013) OrElse
                Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                Dim CH_Fittizio As DevComponents.AdvTree.Node
                CH_Fittizio = New DevComponents.AdvTree.Node("Opzioni di calcolo - HWC")
                CH_Fittizio.Name = "B_HWC"
                CH_Fittizio.Image = Archivi.My.Resources.generica_TV
                CH_T.Nodes.Add(CH_Fittizio)
            End If

            ' The VL option appears when ventilation or lighting exists. The TBM option below is
            ' added whenever the BACS group exists.
            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 OrElse
                Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 Then
                Dim CH_Fittizio As DevComponents.AdvTree.Node
                CH_Fittizio = New DevComponents.AdvTree.Node("Opzioni di calcolo - VL")
                CH_Fittizio.Name = "B_VL"
                CH_Fittizio.Image = Archivi.My.Resources.generica_TV
                CH_T.Nodes.Add(CH_Fittizio)
            End If

            Dim CH_Fittizio2 As DevComponents.AdvTree.Node
            CH_Fittizio2 = New DevComponents.AdvTree.Node("Opzioni di calcolo - TBM")
            CH_Fittizio2.Name = "B_ALTRO"
            CH_Fittizio2.Image = Archivi.My.Resources.generica_TV
            CH_T.Nodes.Add(CH_Fittizio2)
        End If
        AdvTree1.EndUpdate()
        pEsci = False

    End Sub

    ''' <summary>
    ''' Adds one child per stair lift, in collection order. Name holds the item's Guid, which Find,
    ''' Elimina and the reselection code use as the key. The Tag "MS" matches no group case, so the
    ''' parent's Tag decides what happens when the node is selected or deleted.
    ''' </summary>
    Private Sub Mostra_MontaScale(ByVal n As DevComponents.AdvTree.Node, ByVal guid_ui As String)
        Dim CH_T As DevComponents.AdvTree.Node
        CH_T = New DevComponents.AdvTree.Node

        Dim iCont As Integer

        For iCont = 0 To ClGlobal.edificio.Trasporto_MontaScale.Count - 1
            CH_T = New DevComponents.AdvTree.Node(ClGlobal.edificio.Trasporto_MontaScale(iCont).Nome)
            CH_T.Tag = "MS"
            CH_T.Image = Archivi.My.Resources.generica_TV
            CH_T.Name = ClGlobal.edificio.Trasporto_MontaScale(iCont).Guid
            n.Nodes.Add(CH_T)
        Next
    End Sub

    ''' <summary>
    ''' Same scheme as the stair-lift filler, for goods lifts with Tag "MC". This overload takes the
    ''' group node, while Mostra_MontaCarichi(String) shows one goods lift in its editor.
    ''' </summary>
    Private Sub Mostra_MontaCarichi(ByVal n As DevComponents.AdvTree.Node, ByVal guid_ui As String)
        Dim CH_T As DevComponents.AdvTree.Node
        CH_T = New DevComponents.AdvTree.Node

        Dim iCont As Integer

        For iCont = 0 To ClGlobal.edificio.Trasporto_MontaCarichi.Count - 1
            CH_T = New DevComponents.AdvTree.Node(ClGlobal.edificio.Trasporto_MontaCarichi(iCont).Nome)
            CH_T.Tag = "MC"
            CH_T.Image = Archivi.My.Resources.generica_TV
            CH_T.Name = ClGlobal.edificio.Trasporto_MontaCarichi(iCont).Guid
            n.Nodes.Add(CH_T)
        Next
    End Sub

    ''' <summary>
    ''' Same scheme as the stair-lift filler, for lifts with Tag "AS".
    ''' </summary>
    Private Sub Mostra_Ascensori(ByVal n As DevComponents.AdvTree.Node, ByVal guid_ui As String)
        Dim CH_T As DevComponents.AdvTree.Node
        CH_T = New DevComponents.AdvTree.Node

        Dim iCont As Integer

        For iCont = 0 To ClGlobal.edificio.Trasporto_Ascensori.Count - 1
            CH_T = New DevComponents.AdvTree.Node(ClGlobal.edificio.Trasporto_Ascensori(iCont).Nome)
            CH_T.Tag = "AS"
            CH_T.Image = Archivi.My.Resources.generica_TV
            CH_T.Name = ClGlobal.edificio.Trasporto_Ascensori(iCont).Guid
            n.Nodes.Add(CH_T)
        Next
    End Sub

    ''' <summary>
    ''' Same scheme as the stair-lift filler, for escalators with Tag "SC".
    ''' </summary>
    Private Sub Mostra_ScaleMobili(ByVal n As DevComponents.AdvTree.Node, ByVal guid_ui As String)
        Dim CH_T As DevComponents.AdvTree.Node
        CH_T = New DevComponents.AdvTree.Node

        Dim iCont As Integer

        For iCont = 0 To ClGlobal.edificio.Trasporto_ScaleMobili.Count - 1
            CH_T = New DevComponents.AdvTree.Node(ClGlobal.edificio.Trasporto_ScaleMobili(iCont).Nome)
            CH_T.Tag = "SC"
            CH_T.Image = Archivi.My.Resources.generica_TV
            CH_T.Name = ClGlobal.edificio.Trasporto_ScaleMobili(iCont).Guid
            n.Nodes.Add(CH_T)
        Next
    End Sub

    ''' <summary>
    ''' Searches only the root level for the node named "B" and leaves the selection unchanged when
    ''' BACS is absent. Setting SelectedNode runs the select handlers, so unless BeforeNodeSelect
    ''' cancels the move, the BACS calculation view is shown.
    ''' </summary>
    Public Sub selezionaNodoBACS()
        For iCont As Integer = 0 To AdvTree1.Nodes.Count - 1
            If AdvTree1.Nodes.Item(iCont).Name = "B" Then
                AdvTree1.SelectedNode = AdvTree1.Nodes(iCont)
                Exit For
            End If
        Next
    End Sub

#Region "Mostra selezione"
    ''' <summary>
    ''' Routes the selected node to a view. Group nodes are matched first by their own Tag. Item
    ''' nodes and BACS option nodes fall to Case Else and are routed by their parent's Tag, with
    ''' their Name used as the Guid or option key. On Error Resume Next lets the method continue
    ''' past any failing statement.
    ''' </summary>
    Public Sub MostraSelezione()
        On Error Resume Next
        If AdvTree1.SelectedNode Is Nothing Then Exit Sub
        Select Case AdvTree1.SelectedNode.Tag
            Case "1"
                Call Mostra_Elenco(0)
                Exit Sub
            Case "2"
                Call Mostra_Elenco(1)
                Exit Sub
            Case "3"
                Call Mostra_Elenco(2)
                Exit Sub
            Case "4"
                Call Mostra_Illuminazione()
                Exit Sub
            Case "5"
                ' Selecting the BACS group recalculates before showing the results, so the figures
                ' are refreshed each time the group is chosen.
                CtrBACS_Calcolo1.Calcola()
                Call Mostra_BACS_Calcolo()
            Case "6"
                Call Mostra_Elenco(3)
                Exit Sub
            Case Else
                Dim iNameSelezionato As String = AdvTree1.SelectedNode.Name
                Select Case AdvTree1.SelectedNode.Parent.Tag
                    Case "1"
                        Call Mostra_Ascensore(iNameSelezionato)
                        Exit Sub
                    Case "2"
                        Call Mostra_MontaCarichi(iNameSelezionato)
                        Exit Sub
                    Case "3"
                        Call Mostra_ScalaMobile(iNameSelezionato)
                        Exit Sub
                    Case "6"
                        Call Mostra_MontaScale(iNameSelezionato)
                        Exit Sub
                    Case "4"
                        Call Mostra_Illuminazione()
                        Exit Sub
                    Case "5"
                        ' The option nodes have no Tag, so only their Name tells them apart. A
                        ' node with any other name under BACS shows nothing.
                        Select Case iNameSelezionato
                            Case "B_HWC"
                                Call Mostra_BACS_HWC()
                            Case "B_VL"
                                Call Mostra_BACS_VL()
                            Case "B_ALTRO"
                                Call Mostra_BACS_ALTRO()
                        End Select

                        Exit Sub
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Fills the read-only list for a group: cosa 0 is lifts, 1 is goods lifts, 2 is escalators and 3 is stair lifts.
    ''' Row 0 is the header and columns 1 to 6 hold the data.
    ''' </summary>
    Private Sub Mostra_Elenco(ByVal cosa As Integer)
        On Error Resume Next
        ' The grid is emptied and repainted, with DoEvents, before BeginUpdate, so the old rows
        ' disappear at once. The new rows are then written while painting is held.
        PanelElenco.BringToFront()
        GridElenco.RowCount = 0
        GridElenco.Visible = True
        GridElenco.Refresh()
        Application.DoEvents()
        GridElenco.BeginUpdate()
        ' Header texts go in row 0. Column 0 is the row-header column and gets only a border.
        GridElenco.Item(0, 1).Text = My.Resources.Nome0
        GridElenco.Item(0, 2).Text = "N°"
        GridElenco.Item(0, 3).Text = My.Resources.Portata_kg
        GridElenco.Item(0, 4).Text = My.Resources.Tipo0
        GridElenco.Item(0, 5).Text = My.Resources.Destinazione
        GridElenco.Item(0, 6).Text = My.Resources.Illuminazione
        GridElenco.ColCount = 6

        Select Case cosa
            Case 0
                For Each el As Ascensore In ClGlobal.edificio.Trasporto_Ascensori
                    ' RowCount is raised first and then used as the row index, because data rows
                    ' are numbered from 1 after the header row. Example: with two lifts, the first
                    ' goes to row 1 and the second to row 2, leaving RowCount at 2.
                    GridElenco.RowCount += 1
                    GridElenco.Item(GridElenco.RowCount, 1).Text = el.Nome
                    GridElenco.Item(GridElenco.RowCount, 2).Text = el.Nasc.ToString
                    GridElenco.Item(GridElenco.RowCount, 3).Text = el.P.ToString("N0")
                    GridElenco.Item(GridElenco.RowCount, 4).Text = Archivi.Globale.GetEnumDescription(el.Tipologia)
                    GridElenco.Item(GridElenco.RowCount, 5).Text = Archivi.Globale.GetEnumDescription(el.DestinazioneUso)
                    GridElenco.Item(GridElenco.RowCount, 6).Text = Archivi.Globale.GetEnumDescription(el.TipologiaIlluminazione)
                    GridElenco.Item(GridElenco.RowCount, 0).Borders.Left = New GridBorder(GridBorderStyle.DashDotDot, Color.FromArgb(230, 230, 230))
                    ' In this method only the lift list sets its rows to the Static cell type.
                    GridElenco.RowStyles(GridElenco.RowCount).CellType = "Static"
                Next
            Case 1
                For Each el As MontaCarico In ClGlobal.edificio.Trasporto_MontaCarichi
                    GridElenco.RowCount += 1
                    GridElenco.Item(GridElenco.RowCount, 1).Text = el.Nome
                    GridElenco.Item(GridElenco.RowCount, 2).Text = el.Nmont.ToString
                    GridElenco.Item(GridElenco.RowCount, 3).Text = el.P.ToString("N0")
                    GridElenco.Item(GridElenco.RowCount, 4).Text = Archivi.Globale.GetEnumDescription(el.Tipologia)
                    GridElenco.Item(GridElenco.RowCount, 5).Text = Archivi.Globale.GetEnumDescription(el.DestinazioneUso)
                    GridElenco.Item(GridElenco.RowCount, 6).Text = Archivi.Globale.GetEnumDescription(el.TipologiaIlluminazione)
                    GridElenco.Item(GridElenco.RowCount, 0).Borders.Left = New GridBorder(GridBorderStyle.DashDotDot, Color.FromArgb(230, 230, 230))
                Next
            Case 2
                ' Escalators put h in column 3 and TipoFunzionamento in column 6, under the same
                ' headers as the other kinds.
                For Each el As ScalaMobile In ClGlobal.edificio.Trasporto_ScaleMobili
                    GridElenco.RowCount += 1
                    GridElenco.Item(GridElenco.RowCount, 1).Text = el.Nome
                    GridElenco.Item(GridElenco.RowCount, 2).Text = el.NScale.ToString
                    GridElenco.Item(GridElenco.RowCount, 3).Text = el.h.ToString("N0")
                    GridElenco.Item(GridElenco.RowCount, 4).Text = Archivi.Globale.GetEnumDescription(el.Tipologia)
                    GridElenco.Item(GridElenco.RowCount, 5).Text = Archivi.Globale.GetEnumDescription(el.DestinazioneUso)
                    GridElenco.Item(GridElenco.RowCount, 6).Text = Archivi.Globale.GetEnumDescription(el.TipoFunzionamento)
                    GridElenco.Item(GridElenco.RowCount, 0).Borders.Left = New GridBorder(GridBorderStyle.DashDotDot, Color.FromArgb(230, 230, 230))
                Next
            Case 3
                For Each el As MontaScala In ClGlobal.edificio.Trasporto_MontaScale
                    GridElenco.RowCount += 1
                    GridElenco.Item(GridElenco.RowCount, 1).Text = el.Nome
                    GridElenco.Item(GridElenco.RowCount, 2).Text = el.Nasc.ToString
                    GridElenco.Item(GridElenco.RowCount, 3).Text = el.P.ToString("N0")
                    GridElenco.Item(GridElenco.RowCount, 4).Text = Archivi.Globale.GetEnumDescription(el.Tipologia)
                    GridElenco.Item(GridElenco.RowCount, 5).Text = Archivi.Globale.GetEnumDescription(el.DestinazioneUso)
                    GridElenco.Item(GridElenco.RowCount, 6).Text = Archivi.Globale.GetEnumDescription(el.TipologiaIlluminazione)
                    GridElenco.Item(GridElenco.RowCount, 0).Borders.Left = New GridBorder(GridBorderStyle.DashDotDot, Color.FromArgb(230, 230, 230))
                Next
        End Select
        GridElenco.ColStyles(1).Trimming = StringTrimming.EllipsisCharacter
        GridElenco.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right
        GridElenco.ColStyles(3).HorizontalAlignment = GridHorizontalAlignment.Right
        GridElenco.ColStyles(4).Trimming = StringTrimming.EllipsisCharacter
        GridElenco.ColStyles(5).Trimming = StringTrimming.EllipsisCharacter
        GridElenco.ColStyles(6).Trimming = StringTrimming.EllipsisCharacter
        GridElenco.Item(0, 0).Borders.Left = New GridBorder(GridBorderStyle.DashDotDot, Color.FromArgb(230, 230, 230))
        GridElenco.SetColWidth(2, 3, 80)
        GridElenco.SetColWidth(0, 0, 30)

        ' Columns 2 and 3 are fixed at 80 each and column 0 at 30. What is left after the vertical
        ' scrollbar is split evenly among columns 1, 4, 5 and 6. Example: a width of 830 and a
        ' scrollbar of 17 give (830 - 30 - 160 - 17) / 4 = 155.75, which CInt rounds to 156.
        Dim iW As Single = ((GridElenco.Width - 30 - 160 - SystemInformation.VerticalScrollBarWidth) / 4)
        For iCont As Integer = 1 To 6
            If iCont = 2 Or iCont = 3 Then Continue For
            GridElenco.SetColWidth(iCont, iCont, CInt(iW))
        Next

        ' Styles the column and row headers before painting resumes at EndUpdate.
        Call Griglia.IntestazioneColonne(GridElenco)
        Call Griglia.IntestazioneRighe(GridElenco)
        GridElenco.EndUpdate()
    End Sub

    ''' <summary>
    ''' New_Load reloads the lighting editor on every selection. pStato is set last, so Modificato
    ''' and RegistraModifiche then reach CtrIlluminazione1.
    ''' </summary>
    Private Sub Mostra_Illuminazione()
        CtrIlluminazione1.Visible = True
        CtrIlluminazione1.BringToFront()

        CtrIlluminazione1.New_Load()
        Application.DoEvents()
        pStato = E_COSA_STO_FACENDO.E_MOSTRA_ILLUMINAZIONE
    End Sub

    ''' <summary>
    ''' Selecting "B" fires the select handlers, and MostraSelezione already recalculates for that
    ''' group. The explicit Calcola runs only when "B" really ended up selected. That is not the
    ''' case when BeforeNodeSelect cancelled the move because the current editor had unsaved
    ''' changes.
    ''' </summary>
    Public Sub Mostra_BACS_Calcolo_E_Calcola()
        On Error Resume Next

        Dim n As DevComponents.AdvTree.Node = AdvTree1.FindNodeByName("B")
        If n Is Nothing Then Exit Sub
        AdvTree1.SelectedNode = n
        If AdvTree1.SelectedNode Is n Then
            CtrBACS_Calcolo1.Calcola()
        End If

    End Sub

    ''' <summary>
    ''' The calculation view has nothing to save, so in this state Modificato gives False and
    ''' RegistraModifiche gives True.
    ''' </summary>
    Private Sub Mostra_BACS_Calcolo()
        CtrBACS_Calcolo1.Visible = True
        CtrBACS_Calcolo1.BringToFront()
        Application.DoEvents()
        pStato = E_COSA_STO_FACENDO.E_MOSTRA_BACS_CALCOLO
    End Sub


    ''' <summary>
    ''' Shared by the three BACS option views: it loads ClGlobal.prog.BACS into CtrBACS1 in the
    ''' given mode. It does not set pStato, so each wrapper below sets its own state afterwards so
    ''' that Modificato and RegistraModifiche reach CtrBACS1.
    ''' </summary>
    Private Sub Mostra_BACS(ByVal modo As ctrBACS.MODALITA)
        CtrBACS1.Visible = True
        CtrBACS1.BringToFront()

        CtrBACS1.New_Load(ClGlobal.prog.BACS, modo)
        Application.DoEvents()
    End Sub

    Private Sub Mostra_BACS_HWC()
        Call Mostra_BACS(ctrBACS.MODALITA.HWC)
        pStato = E_COSA_STO_FACENDO.E_MOSTRA_BACS_HWC
    End Sub

    Private Sub Mostra_BACS_VL()
        Call Mostra_BACS(ctrBACS.MODALITA.VL)
        pStato = E_COSA_STO_FACENDO.E_MOSTRA_BACS_VL
    End Sub

    Private Sub Mostra_BACS_ALTRO()
        Call Mostra_BACS(ctrBACS.MODALITA.ALTRO)
        pStato = E_COSA_STO_FACENDO.E_MOSTRA_BACS_ALTRO
    End Sub

    ''' <summary>
    ''' Looks up the lift by the Guid taken from the node Name and gives it to the editor before
    ''' New_Load runs. PanelRight is made visible, and pStato is set last so save and change checks
    ''' go to CtrAscensore1.
    ''' </summary>
    Private Sub Mostra_Ascensore(ByVal guid As String)
        On Error Resume Next

        CtrAscensore1.Ascensore = ClGlobal.edificio.Trasporto_Ascensori.Find(guid)
        CtrAscensore1.Visible = True
        CtrAscensore1.BringToFront()
        CtrAscensore1.New_Load()
        PanelRight.Visible = True
        Application.DoEvents()
        pStato = E_COSA_STO_FACENDO.E_MOSTRA_ASCENSORE
    End Sub

    ''' <summary>
    ''' Same sequence as Mostra_Ascensore, for an escalator and CtrScaleMobili1.
    ''' </summary>
    Private Sub Mostra_ScalaMobile(ByVal guid As String)
        On Error Resume Next

        CtrScaleMobili1.ScalaMobile = ClGlobal.edificio.Trasporto_ScaleMobili.Find(guid)
        CtrScaleMobili1.Visible = True
        CtrScaleMobili1.BringToFront()
        CtrScaleMobili1.New_Load()
        PanelRight.Visible = True
        Application.DoEvents()
        pStato = E_COSA_STO_FACENDO.E_MOSTRA_SCALAMOBILE
    End Sub

    ''' <summary>
    ''' Same sequence as Mostra_Ascensore, for a goods lift. This String overload is the one
    ''' MostraSelezione calls with the node Name.
    ''' </summary>
    Private Sub Mostra_MontaCarichi(ByVal guid As String)
        On Error Resume Next
        CtrMontacarico1.Montacarico = ClGlobal.edificio.Trasporto_MontaCarichi.Find(guid)
        CtrMontacarico1.Visible = True
        CtrMontacarico1.BringToFront()
        CtrMontacarico1.New_Load()
        PanelRight.Visible = True
        Application.DoEvents()
        pStato = E_COSA_STO_FACENDO.E_MOSTRA_MONTACARICO
    End Sub

    ''' <summary>
    ''' Same sequence as Mostra_Ascensore, for a stair lift and CtrMontascale1.
    ''' </summary>
    Private Sub Mostra_MontaScale(ByVal guid As String)
        On Error Resume Next
        CtrMontascale1.Montascala = ClGlobal.edificio.Trasporto_MontaScale.Find(guid)
        CtrMontascale1.Visible = True
        CtrMontascale1.BringToFront()
        CtrMontascale1.New_Load()
        PanelRight.Visible = True
        Application.DoEvents()
        pStato = E_COSA_STO_FACENDO.E_MOSTRA_MONTASCALA
    End Sub

    ''' <summary>
    ''' Selects the first root node only when nothing is selected, which runs the normal select
    ''' handlers. With an empty tree, the failing index is skipped by On Error Resume Next.
    ''' </summary>
    Public Sub Seleziona_Primo()
        On Error Resume Next
        If AdvTree1.SelectedNode IsNot Nothing Then Exit Sub
        AdvTree1.SelectedNode = AdvTree1.Nodes(0)
    End Sub

    ''' <summary>
    ''' DoEvents processes pending messages before the lookup. An empty key means nothing has been
    ''' saved yet, so the selection is left alone. If no node has that Name, the failing
    ''' EnsureVisible is skipped.
    ''' </summary>
    Public Sub Seleziona_ElementoAppenaCreato()
        On Error Resume Next
        Application.DoEvents()
        If pChiaveElementoAppenaGenerato <> "" Then
            AdvTree1.SelectedNode = AdvTree1.FindNodeByName(pChiaveElementoAppenaGenerato)
            AdvTree1.SelectedNode.EnsureVisible()
        End If
    End Sub

#End Region

#Region "Comandi - toolbar"
    Public Sub VaiInLock()
        ' Hides the save/cancel bar and clears the modified flag of the four transport editors, so
        ' Modificato stops blocking node changes for them. The lighting and BACS editors are not
        ' reset here.
        Panel_Registra_Annulla.Visible = False

        CtrAscensore1.Modificato = False
        CtrMontacarico1.Modificato = False
        CtrMontascale1.Modificato = False

        CtrScaleMobili1.Modificato = False
    End Sub

    Public Function isLocked() As Boolean
        On Error Resume Next
        ' The visible save/cancel bar doubles as the lock flag. While it shows, an edit is
        ' pending, so the user is told to finish it and True is returned.
        If Panel_Registra_Annulla.Visible = True Then
            MsgBox(My.Resources.Attenzione_concludi_l_operazio, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
        Return Panel_Registra_Annulla.Visible
    End Function

    Public Sub Visualizza_Panel_Registra_Annulla()
        Panel_Registra_Annulla.Visible = True
    End Sub

    ''' <summary>
    ''' Starts a new escalator: shows the save/cancel bar, gives the editor Nothing before New_Load,
    ''' and forces its modified flag on. The forced flag makes Modificato True in
    ''' E_NUOVO_SCALAMOBILE, so BeforeNodeSelect asks to save before the user can leave. The name
    ''' box gets focus last.
    ''' </summary>
    Public Sub Nuova_Scala()
        On Error Resume Next
        Visualizza_Panel_Registra_Annulla()

        CtrScaleMobili1.ScalaMobile = Nothing
        CtrScaleMobili1.Visible = True
        CtrScaleMobili1.BringToFront()
        CtrScaleMobili1.New_Load()
        Application.DoEvents()
        CtrScaleMobili1.FlipModificato(True)
        pStato = E_COSA_STO_FACENDO.E_NUOVO_SCALAMOBILE
        CtrScaleMobili1.txtNome.Focus()
    End Sub

    ''' <summary>
    ''' Same steps as Nuova_Scala, for a new lift in CtrAscensore1.
    ''' </summary>
    Public Sub Nuovo_Ascensore()
        On Error Resume Next
        Visualizza_Panel_Registra_Annulla()

        CtrAscensore1.Ascensore = Nothing
        CtrAscensore1.Visible = True
        CtrAscensore1.BringToFront()
        CtrAscensore1.New_Load()
        Application.DoEvents()
        CtrAscensore1.FlipModificato(True)
        pStato = E_COSA_STO_FACENDO.E_NUOVO_ASCENSORE
        CtrAscensore1.txtNome.Focus()
    End Sub

    ''' <summary>
    ''' Same steps as Nuova_Scala, for a new goods lift, with the modified flag forced before
    ''' DoEvents.
    ''' </summary>
    Public Sub Nuovo_Montacarico()
        On Error Resume Next
        Visualizza_Panel_Registra_Annulla()

        CtrMontacarico1.Montacarico = Nothing
        CtrMontacarico1.Visible = True
        CtrMontacarico1.BringToFront()
        CtrMontacarico1.New_Load()
        CtrMontacarico1.FlipModificato(True)
        Application.DoEvents()
        pStato = E_COSA_STO_FACENDO.E_NUOVO_MONTACARICO
        CtrMontacarico1.txtNome.Focus()
    End Sub

    ''' <summary>
    ''' Same steps as Nuova_Scala, for a new stair lift, with the modified flag forced before
    ''' DoEvents.
    ''' </summary>
    Public Sub Nuovo_Montascale()
        On Error Resume Next
        Visualizza_Panel_Registra_Annulla()

        CtrMontascale1.Montascala = Nothing
        CtrMontascale1.Visible = True
        CtrMontascale1.BringToFront()
        CtrMontascale1.New_Load()
        CtrMontascale1.FlipModificato(True)
        Application.DoEvents()
        pStato = E_COSA_STO_FACENDO.E_NUOVO_MONTASCALA
        CtrMontascale1.txtNome.Focus()
    End Sub

    ''' <summary>
    ''' Deletes according to the selected node. A transport group node clears its whole group, an
    ''' item node removes that item, and lighting, BACS and their option nodes do nothing. Group
    ''' Tags are checked first; item nodes fall to Case Else, are dispatched by their parent's Tag
    ''' and pass their Name as the Guid.
    ''' </summary>
    Public Sub Elimina()
        On Error Resume Next

        Select Case AdvTree1.SelectedNode.Tag
            Case "1"
                Call Elimina_Ascensore("")
                Exit Sub
            Case "2"
                Call Elimina_Montacarico("")
                Exit Sub
            Case "3"
                Call Elimina_ScalaMobile("")
                Exit Sub
            Case "4"
                Exit Sub
            Case "5"
                Exit Sub
            Case "6"
                Call Elimina_Montascale("")
                Exit Sub
            Case Else
                Dim iNameSelezionato As String = AdvTree1.SelectedNode.Name
                Select Case AdvTree1.SelectedNode.Parent.Tag
                    Case "1"
                        Call Elimina_Ascensore(iNameSelezionato)
                        Exit Sub
                    Case "2"
                        Call Elimina_Montacarico(iNameSelezionato)
                        Exit Sub
                    Case "3"
                        Call Elimina_ScalaMobile(iNameSelezionato)
                        Exit Sub
                    Case "6"
                        Call Elimina_Montascale(iNameSelezionato)
                        Exit Sub
                    Case Else
                        Exit Sub
                End Select
        End Select
    End Sub

    Private Sub Elimina_ScalaMobile(ByVal guid As String)
        ' The node to select afterwards is taken before anything is removed: the previous sibling,
        ' or the parent when the node is first. For a first root group the parent is Nothing.
        Dim nPrec As DevComponents.AdvTree.Node = AdvTree1.SelectedNode.PrevNode
        If nPrec Is Nothing Then nPrec = AdvTree1.SelectedNode.Parent

        ' An empty guid means the group node itself is selected, so the collection and the group's
        ' child nodes are both cleared. Otherwise the item found by Guid is removed from the
        ' collection and its node from the tree. Answering No leaves both untouched and keeps the
        ' selection.
        If guid = "" Then
            If MsgBox(My.Resources.Elimino_tutte_le_scale_mobili, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
            ClGlobal.edificio.Trasporto_ScaleMobili.Clear()
            AdvTree1.SelectedNode.Nodes.Clear()
        Else
            If MsgBox(My.Resources.Elimino_la_scala_mobile_selezi, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
            ClGlobal.edificio.Trasporto_ScaleMobili.Remove(ClGlobal.edificio.Trasporto_ScaleMobili.Find(guid))
            AdvTree1.SelectedNode.Remove()
        End If
        AdvTree1.SelectedNode = nPrec
    End Sub

    ''' <summary>
    ''' Same steps as Elimina_ScalaMobile, for lifts.
    ''' </summary>
    Private Sub Elimina_Ascensore(ByVal guid As String)
        Dim nPrec As DevComponents.AdvTree.Node = AdvTree1.SelectedNode.PrevNode
        If nPrec Is Nothing Then nPrec = AdvTree1.SelectedNode.Parent

        If guid = "" Then
            If MsgBox(My.Resources.Elimino_tutti_gli_ascensori, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
            ClGlobal.edificio.Trasporto_Ascensori.Clear()
            AdvTree1.SelectedNode.Nodes.Clear()
        Else
            If MsgBox(My.Resources.Elimino_l_ascensore_selezionat, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
            ClGlobal.edificio.Trasporto_Ascensori.Remove(ClGlobal.edificio.Trasporto_Ascensori.Find(guid))
            AdvTree1.SelectedNode.Remove()
        End If
        AdvTree1.SelectedNode = nPrec
    End Sub

    ''' <summary>
    ''' Same steps as Elimina_ScalaMobile, for goods lifts.
    ''' </summary>
    Private Sub Elimina_Montacarico(ByVal guid As String)
        Dim nPrec As DevComponents.AdvTree.Node = AdvTree1.SelectedNode.PrevNode
        If nPrec Is Nothing Then nPrec = AdvTree1.SelectedNode.Parent

        If guid = "" Then
            If MsgBox(My.Resources.Elimino_tutti_i_montacarichi, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
            ClGlobal.edificio.Trasporto_MontaCarichi.Clear()
            AdvTree1.SelectedNode.Nodes.Clear()
        Else
            If MsgBox(My.Resources.Elimino_il_montacarico_selezio, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
            ClGlobal.edificio.Trasporto_MontaCarichi.Remove(ClGlobal.edificio.Trasporto_MontaCarichi.Find(guid))
            AdvTree1.SelectedNode.Remove()
        End If
        AdvTree1.SelectedNode = nPrec
    End Sub

    ''' <summary>
    ''' Same steps as Elimina_ScalaMobile, for stair lifts.
    ''' </summary>
    Private Sub Elimina_Montascale(ByVal guid As String)
        Dim nPrec As DevComponents.AdvTree.Node = AdvTree1.SelectedNode.PrevNode
        If nPrec Is Nothing Then nPrec = AdvTree1.SelectedNode.Parent
        If guid = "" Then
            If MsgBox(My.Resources.Elimino_tutti_i_montascale, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
            ClGlobal.edificio.Trasporto_MontaScale.Clear()
            AdvTree1.SelectedNode.Nodes.Clear()
        Else
            If MsgBox(My.Resources.Elimino_il_montascale_selezion, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
            ClGlobal.edificio.Trasporto_MontaScale.Remove(ClGlobal.edificio.Trasporto_MontaScale.Find(guid))
            AdvTree1.SelectedNode.Remove()
        End If
        AdvTree1.SelectedNode = nPrec
    End Sub

    ''' <summary>
    ''' Saves through the editor chosen by pStato and returns its result. The calculation view saves
    ''' nothing and reports success. A state not listed reaches End Function and returns False.
    ''' </summary>
    Public Function RegistraModifiche() As Boolean
        On Error Resume Next

        Select Case pStato
            Case E_COSA_STO_FACENDO.E_MOSTRA_ILLUMINAZIONE
                Return Registra_Illuminazione()
            Case E_COSA_STO_FACENDO.E_NUOVO_ASCENSORE,
                E_COSA_STO_FACENDO.E_MOSTRA_ASCENSORE
                Return Registra_Ascensore()
            Case E_COSA_STO_FACENDO.E_NUOVO_SCALAMOBILE,
                E_COSA_STO_FACENDO.E_MOSTRA_SCALAMOBILE
                Return Registra_scalaMobile()
            Case E_COSA_STO_FACENDO.E_NUOVO_MONTACARICO,
                 E_COSA_STO_FACENDO.E_MOSTRA_MONTACARICO
                Return Registra_Montacarico()
            Case E_COSA_STO_FACENDO.E_NUOVO_MONTASCALA,
                 E_COSA_STO_FACENDO.E_MOSTRA_MONTASCALA
                Return Registra_Montascala()
            Case E_COSA_STO_FACENDO.E_MOSTRA_BACS_HWC,
                 E_COSA_STO_FACENDO.E_MOSTRA_BACS_VL,
                 E_COSA_STO_FACENDO.E_MOSTRA_BACS_ALTRO
                Return Registra_BACS()
            Case E_COSA_STO_FACENDO.E_MOSTRA_BACS_CALCOLO
                Return True
        End Select

    End Function

    Public Function Registra_Illuminazione() As Boolean
        Return CtrIlluminazione1.registra()
    End Function

    Public Function Registra_BACS() As Boolean
        Return CtrBACS1.Registra()
    End Function

    Public Function Registra_Ascensore() As Boolean
        ' The editor's Registra reports whether the data was accepted. On success, a new lift that
        ' Find cannot locate by Guid is appended, while an edited lift already in the collection
        ' is not added twice. Its Guid is kept so Seleziona_ElementoAppenaCreato can reselect it.
        Dim bEsito As Boolean = CtrAscensore1.Registra()
        If bEsito Then
            If ClGlobal.edificio.Trasporto_Ascensori.Find(CtrAscensore1.Ascensore.Guid) Is Nothing Then
                ClGlobal.edificio.Trasporto_Ascensori.Add(CtrAscensore1.Ascensore)
            End If
            pChiaveElementoAppenaGenerato = CtrAscensore1.Ascensore.Guid
        End If
        Return bEsito
    End Function

    Public Function Registra_scalaMobile() As Boolean
        ' Same as Registra_Ascensore, for escalators.
        Dim bEsito As Boolean = CtrScaleMobili1.Registra()
        If bEsito Then
            If ClGlobal.edificio.Trasporto_ScaleMobili.Find(CtrScaleMobili1.ScalaMobile.Guid) Is Nothing Then
                ClGlobal.edificio.Trasporto_ScaleMobili.Add(CtrScaleMobili1.ScalaMobile)
            End If
            pChiaveElementoAppenaGenerato = CtrScaleMobili1.ScalaMobile.Guid
        End If
        Return bEsito
    End Function

    Public Function Registra_Montacarico() As Boolean
        ' Same as Registra_Ascensore, for goods lifts.
        Dim bEsito As Boolean = CtrMontacarico1.Registra()
        If bEsito Then
            If ClGlobal.edificio.Trasporto_MontaCarichi.Find(CtrMontacarico1.Montacarico.Guid) Is Nothing Then
                ClGlobal.edificio.Trasporto_MontaCarichi.Add(CtrMontacarico1.Montacarico)
            End If
            pChiaveElementoAppenaGenerato = CtrMontacarico1.Montacarico.Guid
        End If
        Return bEsito
    End Function

    Public Function Registra_Montascala() As Boolean
        ' Same as Registra_Ascensore, for stair lifts.
        Dim bEsito As Boolean = CtrMontascale1.Registra()
        If bEsito Then
            If ClGlobal.edificio.Trasporto_MontaScale.Find(CtrMontascale1.Montascala.Guid) Is Nothing Then
                ClGlobal.edificio.Trasporto_MontaScale.Add(CtrMontascale1.Montascala)
            End If
            pChiaveElementoAppenaGenerato = CtrMontascale1.Montascala.Guid
        End If
        Return bEsito
    End Function
#End Region

    Private Sub ctrLeZone_Servizio_T_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Rebuilds the tree, then makes the save/cancel bar 10 pixels taller than the button and
        ' centres both buttons in it. Example: a 23-pixel button gives a 33-pixel panel and a top
        ' of CInt(16.5 - 11.5) = 5.
        Call Carica_Griglia(False)
        butREGISTRA.Anchor = AnchorStyles.Right
        butANNULLA.Anchor = AnchorStyles.Right
        Panel_Registra_Annulla.Height = butREGISTRA.Height + 10
        butREGISTRA.Top = CInt(Panel_Registra_Annulla.Height / 2 - butREGISTRA.Height / 2)
        butANNULLA.Top = CInt(Panel_Registra_Annulla.Height / 2 - butANNULLA.Height / 2)
    End Sub

    Private Sub butREGISTRA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butREGISTRA.Click
        RaiseEvent Registra()
    End Sub

    Private Sub AdvTree1_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        If e.Node Is Nothing Then Exit Sub
        ' Shows the view for the newly selected node, unless the selection came from a bulk expand
        ' or collapse.
        If pAntiLoop Then Exit Sub
        Call MostraSelezione()
    End Sub

    Private Sub AdvTree1_BeforeNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeNodeSelect
        On Error Resume Next
        ' Guards against losing edits. When the shown editor has changes, the move is cancelled
        ' and the owner is asked to save them. If the save succeeds, the target is found again by
        ' Name and selected, which runs this handler again; the move then passes only if
        ' Modificato has become False. Nodes without a Name cannot be found this way.
        If pEsci Or pAntiLoop Then Exit Sub
        If Modificato Then
            e.Cancel = True
            Dim iNameSelezionaAutomaticamente As String = e.Node.Name
            If Not Owner.RegistraAutomatico_CambioNodo_T_L() Then Exit Sub
            If AdvTree1.FindNodeByName(iNameSelezionaAutomaticamente) IsNot Nothing Then
                AdvTree1.SelectedNode = AdvTree1.FindNodeByName(iNameSelezionaAutomaticamente)
                AdvTree1.SelectedNode.EnsureVisible()
            End If
        End If
    End Sub

    Private Sub btnComprimiTutto_Click(sender As Object, e As EventArgs) Handles btnComprimiTutto.Click
        ' pAntiLoop brackets CollapseAll so that any selection events it raises skip both select
        ' handlers.
        pAntiLoop = True
        AdvTree1.CollapseAll()
        pAntiLoop = False
    End Sub

    Private Sub btnEspandiSoloSelezione_Click(sender As Object, e As EventArgs) Handles btnEspandiSoloSelezione.Click
        If pAntiLoop Then Exit Sub
        If AdvTree1.SelectedNode Is Nothing Then Exit Sub
        ' Toggles the selected branch: a collapsed branch expands with all its descendants, and an
        ' expanded one collapses completely. EnsureVisible keeps the node in view. Unlike the
        ' other two toolbar buttons, it does not set pAntiLoop.
        If Not AdvTree1.SelectedNode.Expanded Then
            AdvTree1.SelectedNode.ExpandAll()
            AdvTree1.SelectedNode.EnsureVisible()
        Else
            AdvTree1.SelectedNode.CollapseAll()
            AdvTree1.SelectedNode.EnsureVisible()
        End If
    End Sub

    Private Sub butANNULLA_Click(sender As Object, e As EventArgs) Handles butANNULLA.Click
        ' Raises Annulla, leaving it to the subscriber to discard the edits and hide the bar.
        RaiseEvent Annulla()
    End Sub

    Private Sub btnEspandiTutto_Click(sender As Object, e As EventArgs) Handles btnEspandiTutto.Click
        ' Same pAntiLoop bracket as btnComprimiTutto, around ExpandAll.
        pAntiLoop = True
        AdvTree1.ExpandAll()
        pAntiLoop = False
    End Sub

End Class
