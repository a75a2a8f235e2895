' A three-step wizard user control (general info, calculation, printout) that styles a DotNetBar
' SuperTabControl as a fixed-width step list and hosts one child control per step in
' PanelControlli. Moving between steps always goes through the tab control. Before the selection
' changes, the step being left is validated with Controlla and saved with Registra, and the change
' is cancelled if validation fails. After the change, MostraTab creates the new step's control if
' needed, brings it to the front and relabels the title and buttons. On the last step the forward
' button raises Finish instead of advancing.
Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Rendering
Imports TERMOLOG

Namespace LogicalTool.Camino
Public Class ctrPotenzaCamino

    Sub New()
        InitializeComponent()
        Init()
    End Sub
    ''' <summary>
    ''' Values equal the tab indexes, so the designer's tab order must match. MostraTab's "page &gt;
    ''' Info" test also depends on Info being the lowest value.
    ''' </summary>
    Private Enum TabPage
        Info = 0
        Calcolo = 1
        Stampa = 2
    End Enum

    ''' <summary>
    ''' While SelectedTabChanging runs, the index still points at the tab being left, so RegistraTab
    ''' checks that step rather than the target.
    ''' </summary>
    Private ReadOnly Property SelectedPage() As TabPage
        Get
            Return CType(TabControlMain.SelectedTabIndex, TabPage)
        End Get
    End Property

    Private Sub Init()
        ' Any styling call that throws is skipped and the rest still run, so a missing theme
        ' property leaves a partly styled control instead of an exception.
        On Error Resume Next
        lblTitolo.Font = New Drawing.Font("segoe ui", 14)
        lblTitolo.FontBold = True
        lblTitolo.TextLineAlignment = StringAlignment.Center
        lblTitolo.TextAlignment = StringAlignment.Near
        lblTitolo.WordWrap = True
        lblTitolo.PaddingLeft = 15
        lblTitolo.PaddingRight = 15
        lblTitolo.Height = 40

        LineTab.ForeColor = Color.Silver
        LineTab.Width = 3

        LineTitoloBottom.ForeColor = Color.Silver
        LineTitoloBottom.Height = 1

        tblPulsanti.BackColor = Strumenti.CostantiColori.GRIGIO_CHIARISSIMO
        LinePulsanti.ForeColor = Color.Silver

        With TabControlMain
            .ControlBox.Visible = False
            .ReorderTabsEnabled = False
            .TabStyle = eSuperTabStyle.Office2010BackstageBlue
            .Font = New Font("segoe ui", 12)
            .TabFont = .Font
            .ForeColor = Strumenti.CostantiColori.NERO_CHIARO
            .SelectedTabFont = New Font("segoe ui", 13)
            .TabHorizontalSpacing = 10
            .TabVerticalSpacing = 1
            .ItemPadding = New Padding(0, 0, 0, 0)
            .FixedTabSize = New Size(150, 30)
            ' The strip is exactly one tab wide (150 pixels), giving a single column of step tabs.
            .Width = .FixedTabSize.Width
        End With

        For Each item As BaseItem In TabControlMain.Tabs

            ' Items in Tabs that are not SuperTabItem are skipped and keep their default look.
            Dim tabItem As SuperTabItem = TryCast(item, SuperTabItem)

            If tabItem Is Nothing Then
                Continue For
            End If

            tabItem.Image = Nothing
            ' Selected and hovered tabs use the light grey panel colour, while idle tabs blend
            ' into the dark strip.
            With tabItem.TabColor.Default
                .Selected.Background = New SuperTabLinearGradientColorTable(Strumenti.CostantiColori.GRIGIO_CHIARISSIMO)
                .Selected.InnerBorder = Strumenti.CostantiColori.NERO_INTERFACCIA
                .Selected.OuterBorder = Strumenti.CostantiColori.NERO_INTERFACCIA
                .Selected.Text = Strumenti.CostantiColori.NERO_INTERFACCIA
                .Normal.Background = New SuperTabLinearGradientColorTable(Strumenti.CostantiColori.NERO_INTERFACCIA)
                .Normal.InnerBorder = Strumenti.CostantiColori.NERO_INTERFACCIA
                .Normal.OuterBorder = Strumenti.CostantiColori.NERO_INTERFACCIA
                .Normal.Text = Strumenti.CostantiColori.NERO_CHIARO
                .MouseOver.Background = New SuperTabLinearGradientColorTable(Strumenti.CostantiColori.GRIGIO_CHIARISSIMO)
                .MouseOver.InnerBorder = Strumenti.CostantiColori.NERO_INTERFACCIA
                .MouseOver.OuterBorder = Strumenti.CostantiColori.NERO_INTERFACCIA
                .MouseOver.Text = Strumenti.CostantiColori.NERO_INTERFACCIA
                .SelectedMouseOver.Background = New SuperTabLinearGradientColorTable(Strumenti.CostantiColori.GRIGIO_CHIARISSIMO)
                .SelectedMouseOver.InnerBorder = Strumenti.CostantiColori.NERO_INTERFACCIA
                .SelectedMouseOver.OuterBorder = Strumenti.CostantiColori.NERO_INTERFACCIA
                .SelectedMouseOver.Text = Strumenti.CostantiColori.NERO_INTERFACCIA
            End With
        Next

        ' Changing performs validation and can veto the move; Changed runs only after a move is
        ' accepted and renders the new step.
        AddHandler TabControlMain.SelectedTabChanging, AddressOf TabControlMain_SelectedTabChanging
        AddHandler TabControlMain.SelectedTabChanged, AddressOf TabControlMain_SelectedTabChanged
    End Sub

    Sub New_Load()
        On Error Resume Next
        TabControlMain.SelectedTab = TabItemInfo
    End Sub

    Private Sub MostraTab(page As TabPage)
        On Error Resume Next
        ' Layout is suspended while a docked control may be added and labels change. Because
        ' errors are resumed past, ResumeLayout is still reached.
        Me.SuspendLayout()
        ' Must come before the Select, because the step's field stays Nothing until InitControllo
        ' creates it.
        InitControllo(page)
        Select Case page
            Case TabPage.Info
                lblTitolo.Text = "CALCOLO POTENZA CAMINO APERTO"
                ' Controls of earlier-visited steps stay docked in the panel, so bringing this one
                ' to the front is what shows it.
                ctrInfo.BringToFront()
                ctrInfo.New_Load()
                btnAvanti.Text = "Avanti <br/><font color=""#4F4F4F"">Calcolo del camino</font>"

            Case TabPage.Calcolo
                lblTitolo.Text = "DEFINISCI L'UBICAZIONE E LE CARATTERISTICHE DEL CAMINO"
                ctrCalcolo.BringToFront()
                ctrCalcolo.New_Load()
                btnAvanti.Text = "Avanti <br/><font color=""#4F4F4F"">Stampa relazione</font>"
                ' The back caption is set only from step two onward, because MostraTab hides the
                ' back button on Info.
                btnIndietro.Text = "Indietro <br/><font color=""#4F4F4F"">Dati generali</font>"

            Case TabPage.Stampa
                lblTitolo.Text = "STAMPA LA RELAZIONE DI CALCOLO E L'ASSEVERAZIONE"
                ctrStampa.BringToFront()
                ctrStampa.New_Load()
                btnAvanti.Text = "Fine <br/><font color=""#4F4F4F"">Esci dal programma</font>"
                btnIndietro.Text = "Indietro <br/><font color=""#4F4F4F"">Calcolo del camino</font>"

        End Select
        ' Both back buttons are hidden on the first step. For example, Calcolo (1) > Info (0)
        ' shows them.
        btnIndietro.Visible = page > TabPage.Info
        ButtonX2.Visible = page > TabPage.Info
        Me.ResumeLayout()
    End Sub

    Private ctrInfo As ctrInfoPotenzaCamino
    Private ctrCalcolo As ctrCalcoloPotenzaCamino
    Private ctrStampa As ctrStampaPotenzaCamino

    ''' <summary>
    ''' Each step's control is built once, on first visit. Later visits reuse the same instance, so
    ''' entered data survives going back and forth.
    ''' </summary>
    Private Sub InitControllo(page As TabPage)
        Select Case page
            Case TabPage.Info
                If ctrInfo Is Nothing Then
                    ctrInfo = New ctrInfoPotenzaCamino
                    AddControllo(ctrInfo)
                End If
            Case TabPage.Calcolo
                If ctrCalcolo Is Nothing Then
                    ctrCalcolo = New ctrCalcoloPotenzaCamino
                    AddControllo(ctrCalcolo)
                End If
            Case TabPage.Stampa
                If ctrStampa Is Nothing Then
                    ctrStampa = New ctrStampaPotenzaCamino
                    AddControllo(ctrStampa)
                End If
        End Select
    End Sub

    Private Sub AddControllo(ctr As UserControl)
        ' The control is kept hidden while it is added and docked to fill, then shown, so it
        ' appears already sized to the panel.
        ctr.Visible = False
        PanelControlli.Controls.Add(ctr)
        ctr.Dock = DockStyle.Fill
        ctr.Visible = True
    End Sub

    ''' <summary>
    ''' Returns True when the step was never opened, since there is nothing to save. Returns False,
    ''' blocking navigation, when Controlla fails. Otherwise it saves with Registra and returns
    ''' True.
    ''' </summary>
    Private Function RegistraTab(page As TabPage) As Boolean
        On Error Resume Next
        Select Case page
            Case TabPage.Info
                If ctrInfo Is Nothing Then Return True
                If Not ctrInfo.Controlla Then Return False
                ctrInfo.Registra()
            Case TabPage.Calcolo
                If ctrCalcolo Is Nothing Then Return True
                If Not ctrCalcolo.Controlla Then Return False
                ctrCalcolo.Registra()
            Case TabPage.Stampa
                If ctrStampa Is Nothing Then Return True
                If Not ctrStampa.Controlla Then Return False
                ctrStampa.Registra()
        End Select
        Return True
    End Function
    Public Event Finish As EventHandler

    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click
        ' On the last step the forward button ends the wizard by raising Finish; SelectNextTab is
        ' not called there.
        If SelectedPage = TabPage.Stampa Then
            RaiseEvent Finish(Me, EventArgs.Empty)
        Else
            TabControlMain.SelectNextTab()
        End If
    End Sub


    Private Sub btnIndietro_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click
        TabControlMain.SelectPreviousTab()
    End Sub

    Private Sub TabControlMain_SelectedTabChanged(sender As Object, e As SuperTabStripSelectedTabChangedEventArgs)
        MostraTab(SelectedPage)
    End Sub

    Private Sub TabControlMain_SelectedTabChanging(sender As Object, e As SuperTabStripSelectedTabChangingEventArgs)
        ' Cancelling keeps the user on the current step until its data passes Controlla.
        e.Cancel = Not RegistraTab(SelectedPage)
    End Sub

    Private Sub LabelX1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub LabelX2_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' ButtonX1 and ButtonX2 forward to the main buttons, so both paths share the same validation
    ''' and Finish logic.
    ''' </summary>
    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        btnAvanti.PerformClick()
    End Sub

    Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles ButtonX2.Click
        btnIndietro.PerformClick()
    End Sub
End Class
End Namespace
