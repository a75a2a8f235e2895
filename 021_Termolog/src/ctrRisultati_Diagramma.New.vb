' Shows a building's heating system as a diagram of styled nodes, with a results grid docked in a
' lower panel. The constructor fills the view combo, sets up the node connectors, the tree layout,
' six node styles, the grid and the custom node renderer. Aggiorna rebuilds the tree for the view
' chosen in the combo and zooms it to fit the control. pUM and pC hold the unit label and
' conversion factor; CambiaUM changes them and then re-runs Risultati for the selected node.
Imports Syncfusion.Windows.Forms.Grid

Partial Public Class ctrRisultati_Diagramma
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Node styles shared by the whole control: each one first gets the common settings from
    ''' CreaStileBase in the constructor, then its own border colour, padding and corners.
    ''' </summary>
    Dim stileUI As New DevComponents.Tree.ElementStyle
    Dim stileZO As New DevComponents.Tree.ElementStyle
    Dim stileSI As New DevComponents.Tree.ElementStyle
    Dim stileCE As New DevComponents.Tree.ElementStyle
    Dim stileAC As New DevComponents.Tree.ElementStyle
    Dim stilePA As New DevComponents.Tree.ElementStyle

    Private WithEvents gridcontrol1 As Syncfusion.Windows.Forms.Grid.GridControl

    ''' <summary>
    ''' The default is kWh, which matches CambiaUM(True): 1 kWh is 3.6 MJ, so a value of 36 MJ times
    ''' pC (1/3.6) gives 10 kWh.
    ''' </summary>
    Dim pUM As String = "kWh"
    Dim pC As Double = 1 / 3.6

    Public Sub New()
        ' With this handler, a failure inside InitializeComponent is shown in a message box and
        ' the constructor carries on; any later error in the constructor is skipped without a
        ' message.
        On Error Resume Next
        InitializeComponent()
        If Err.Description <> "" Then
            MsgBox(Err.Description)
        End If
        Me.Progetto = Archivi.ClGlobal.prog
        Me.Edificio = Archivi.ClGlobal.edificio
        Me.FolderTemp = Archivi.ClGlobal.folderTemp
        '
        '----------------------------------------------------------------------------------------------------------
        ' combo per scegliere se visualizzare l'emissione globale a partire dal sistema centralizzato o dall'unità immobiliare
        '----------------------------------------------------------------------------------------------------------
        '
        Me.cmbVisualizza.Tag = "A"
        ' The Tag holds "A" only while the items are added and the default is chosen, and is
        ' cleared right after; index 1 makes the unit-to-zones view the default.
        Me.cmbVisualizza.Items.Add("Dal gruppo termico alle zone")
        Me.cmbVisualizza.Items.Add("Dall'unità immobiliare alle zone")
        Me.cmbVisualizza.SelectedIndex = 1
        Me.cmbVisualizza.Tag = ""
        '
        '
        '
        Me.NodeConnector1.ConnectorType = DevComponents.Tree.eNodeConnectorType.Line
        Me.NodeConnector1.LineColor = System.Drawing.Color.Black
        Me.NodeConnector1.LineWidth = 1
        Me.NodeConnector1.EndCap = DevComponents.Tree.eConnectorCap.Arrow
        Me.NodeConnector1.EndCapSize = New System.Drawing.Size(1, 1)
        '
        '
        '
        Me.NodeConnector2.ConnectorType = DevComponents.Tree.eNodeConnectorType.Line
        Me.NodeConnector2.LineColor = System.Drawing.Color.Black
        Me.NodeConnector2.LineWidth = 1
        Me.NodeConnector2.EndCap = DevComponents.Tree.eConnectorCap.Arrow
        Me.NodeConnector2.EndCapSize = New System.Drawing.Size(1, 1)
        '
        '
        '
        Me.TreeGX1.LayoutType = DevComponents.Tree.eNodeLayout.Diagram
        Me.TreeGX1.NodeHorizontalSpacing = 50
        Me.TreeGX1.NodeVerticalSpacing = 50
        Me.TreeGX1.SelectionBoxSize = 10
        '
        '
        '

        'Creo Stili
        CreaStileBase(stilePA)
        CreaStileBase(stileUI)
        CreaStileBase(stileZO)
        CreaStileBase(stileSI)
        CreaStileBase(stileCE)
        CreaStileBase(stileAC)
        ' These values are set after CreaStileBase, so they override its defaults; for example
        ' stileAC starts with padding 10 and ends with 2 left and right and 20 top and bottom.
        stilePA.BorderColor = System.Drawing.Color.FromArgb(255, 204, 0)
        stileUI.BorderColor = System.Drawing.Color.FromArgb(153, 153, 153)
        stileZO.BorderColor = System.Drawing.Color.FromArgb(153, 153, 153)
        stileSI.BorderColor = System.Drawing.Color.FromArgb(204, 153, 0)
        stileCE.BorderColor = System.Drawing.Color.FromArgb(153, 0, 0)
        stileAC.BorderColor = System.Drawing.Color.FromArgb(255, 102, 0)
        '    
        stileAC.PaddingRight = 2
        stileAC.PaddingLeft = 2
        stileAC.PaddingTop = 20
        stileAC.PaddingBottom = 20
        stileAC.CornerDiameter = 6
        stileAC.CornerType = DevComponents.Tree.eCornerType.Rounded
        '
        '
        '   
        stileUI.BorderWidth = 1
        stileZO.BorderWidth = 1
        stileSI.CornerType = DevComponents.Tree.eCornerType.Rounded
        stileSI.CornerDiameter = 0

        '
        '
        '
        stileSI.PaddingRight = 10
        stileSI.PaddingLeft = 10
        stileSI.PaddingTop = 10
        stileSI.PaddingBottom = 10
        '
        '
        '
        stileCE.CornerType = DevComponents.Tree.eCornerType.Rounded
        stileCE.CornerDiameter = 4

        stileCE.PaddingRight = 20
        stileCE.PaddingLeft = 20
        stileCE.PaddingTop = 20
        stileCE.PaddingBottom = 20

        '
        '
        '
        stileZO.CornerType = DevComponents.Tree.eCornerType.Rounded
        stileZO.CornerDiameter = 4

        stileZO.PaddingRight = 20
        stileZO.PaddingLeft = 20
        stileZO.PaddingTop = 20
        stileZO.PaddingBottom = 20

        '
        '
        '
        stileUI.CornerType = DevComponents.Tree.eCornerType.Rounded
        stileUI.CornerDiameter = 4

        stileUI.PaddingRight = 30
        stileUI.PaddingLeft = 30
        stileUI.PaddingTop = 30
        stileUI.PaddingBottom = 30

        '
        '
        '
        Me.gridcontrol1 = New Syncfusion.Windows.Forms.Grid.GridControl
        ' The grid is built in code rather than in the designer; every cell is static by default
        ' and horizontal scrolling is off, so the columns must fit the panel width.
        Me.gridcontrol1.CreateControl()
        Me.gridcontrol1.BaseStylesMap("Standard").StyleInfo.CellType = "Static"
        Me.gridcontrol1.HScrollBehavior = GridScrollbarMode.Disabled
        Me.gridcontrol1.Dock = Windows.Forms.DockStyle.Fill
        Me.gridcontrol1.BringToFront()
        '
        '
        '
        initGrid_EmissioneRegolazione(Me.gridcontrol1)
        initGrid_Colonne()
        '
        '
        '
        Me.PanelRisultati.Padding = New Windows.Forms.Padding(5)
        Me.PanelRisultati.Height = 250
        Me.PanelRisultati.Controls.Add(Me.gridcontrol1)
        '
        '
        '
        Me.TreeGX1.RenderMode = DevComponents.Tree.eNodeRenderMode.Custom
        ' With RenderMode set to Custom, node drawing goes through this renderer instead of the
        ' default one.
        Dim renderer As New RedNodeRenderer
        Me.TreeGX1.NodeRenderer = renderer
        '
        '
        '
        Me.SuperTooltip1.ShowTooltipImmediately = True
        Me.SuperTooltip1.TooltipDuration = 20
        '
        '
        '
        Me.ChartControl1.Width = 250

    End Sub
    ''' <summary>
    ''' Passing True switches to a factor of 1/3.6 with the label kWh, and False to a factor of 1
    ''' with the label MJ, so the raw values are in MJ. When no node is selected, nothing is
    ''' refreshed until one is chosen.
    ''' </summary>
    Public Sub CambiaUM(kwh As Boolean)
        If kwh Then
            pC = 1 / 3.6
            pUM = "kWh"
        Else
            pUM = "MJ"
            pC = 1
        End If

        If Not TreeGX1.SelectedNode Is Nothing Then
            Risultati(TreeGX1.SelectedNode)
        End If
    End Sub

    ''' <summary>
    ''' ElementStyle is a reference type, so the changes made here reach the field that was passed
    ''' in, even though it is passed ByVal.
    ''' </summary>
    Private Sub CreaStileBase(ByVal stile As DevComponents.Tree.ElementStyle)
        On Error Resume Next
        stile.WordWrap = True
        stile.PaddingBottom = 10
        stile.PaddingLeft = 10
        stile.PaddingRight = 10
        stile.PaddingTop = 10
        stile.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        stile.TextColor = System.Drawing.Color.Black
        stile.TextLineAlignment = DevComponents.Tree.eStyleTextAlignment.Center
        stile.TextAlignment = DevComponents.Tree.eStyleTextAlignment.Center
    End Sub

    ''' <summary>
    ''' Any combo index other than 0 or 1 (for example -1) builds nothing, but the zoom is still
    ''' recalculated. The zoom is 0.8 times the smaller of the width and height ratios between the
    ''' control and the tree. For example, a control of 800x600 with a tree of 1000x500 gives ratios
    ''' of 0.8 and 1.2, so the zoom is 0.64. A zero tree dimension keeps that ratio at 1.
    ''' </summary>
    Private Sub Aggiorna()
        On Error Resume Next
        Select Case Me.cmbVisualizza.SelectedIndex

            Case 0
                Aggiorna_Centrale()
            Case 1
                Aggiorna_UI()
        End Select

        Dim rapx As Single = 1
        Dim rapy As Single = 1
        If Me.TreeGX1.TreeSize.Width > 0 Then rapx = Me.Width / Me.TreeGX1.TreeSize.Width
        If Me.TreeGX1.TreeSize.Height > 0 Then rapy = Me.Height / Me.TreeGX1.TreeSize.Height
        If rapx < rapy Then
            Me.TreeGX1.Zoom = 0.8 * rapx
        Else
            Me.TreeGX1.Zoom = 0.8 * rapy
        End If
        Me.ExpandableSplitter1.Expanded = False
    End Sub

    ''' <summary>
    ''' Strings longer than 20 characters are cut to 20 characters plus an ellipsis, 21 characters
    ''' in all. Shorter strings are centred in exactly 20: a string of length 7 gets 6 spaces on
    ''' each side, which makes 19, and one trailing space brings it to 20.
    ''' </summary>
    Private Function TagliaStringa(ByVal stringa As String) As String
        On Error Resume Next
        If stringa.Length > 20 Then
            TagliaStringa = stringa.Substring(0, 20) & "…"
        Else
            Dim padding As Integer = (20 - stringa.Length) \ 2
            stringa = Space(padding) & stringa & Space(padding)
            '
            If stringa.Length < 20 Then
                stringa = stringa & " "
            End If
            TagliaStringa = stringa
        End If
    End Function

End Class
