' Hosts a browser for the component categories named by E_VIEW: a column of ButtonX links picks a
' category, a tab control records it, and a ctrAlberoElementi list for that category fills
' PanelMain. Clicking a link flags it through its Tag, selects the matching tab and repaints the
' links. The tab change copies the tab's Tag into pView and calls creaOggetto, which builds the
' list control once per category and reuses it afterwards. pView, the Tag flags and ctrSel are the
' shared state. With Seleziona set to True the form works as a picker: OK publishes the selected
' row's Id and closes with DialogResult.OK, while Annulla clears Id and closes with Cancel.
Imports Syncfusion.Windows.Forms.Tools
Imports DevComponents.DotNetBar

Namespace TERMOLOG.Impianti
Public Class frmView
    ''' <summary>
    ''' Accent green for the indicator strips and the OK button; btnOK's MouseLeave handler restores
    ''' the same RGB value written out literally, so a change here has to be repeated there.
    ''' </summary>
    Dim verdolino As Color = Color.FromArgb(27, 163, 33)
    ''' <summary>
    ''' Text colour for a link that is neither active nor hovered, applied by sistemaPulsanti and by
    ''' the MouseLeave handler.
    ''' </summary>
    Dim grigiolino As Color = Color.FromArgb(109, 109, 109)
    ''' <summary>
    ''' Dark text colour used for the active link and for a hovered one.
    ''' </summary>
    Dim nerolino As Color = Color.FromArgb(53, 53, 53)
    ''' <summary>
    ''' Category currently shown; set by the constructor and then from the selected tab's Tag, and
    ''' read by creaOggettoPrimo and creaOggetto to choose the table and the cache field.
    ''' </summary>
    Dim pView As E_VIEW
    ''' <summary>
    ''' Id remembered by Ctrl+C for Ctrl+V; it is reset to 0 on every tab change, so after switching
    ''' category Ctrl+V passes 0 instead of an Id taken from another list.
    ''' </summary>
    Dim pIdDaCopiare As Integer
    ''' <summary>
    ''' Result of a selection: set by SelezionaElemento before closing with OK and reset to 0 by
    ''' chiudiForm; callers read it after the dialog returns.
    ''' </summary>
    Property Id As Integer
    Public Enum E_VIEW
        GENERATORI = 0
        TUBI = 1
        COLLETTORI = 2
        CURVE = 3
        T = 4
        RUBINETTI = 5
        VALVOLE = 6
        RADIATORI = 7
        VALVOLE_DETENTORI = 8
        PANNELLO = 9
        PAVIMENTO = 10
        VENTILOCONVETTORI = 11
        RIPARTITORI = 12
        VALVOLE_TERMOSTATICHE = 13
        ' named by part 012 (the condominium's archive button): no category chosen, as PAVIMENTO
        LIBERO = 14
    End Enum

#Region "Oggetti"
    ''' <summary>
    ''' One cached list control per category, filled lazily by creaOggetto; a field stays Nothing
    ''' until its category is first shown, and switching back later reuses the already loaded
    ''' control instead of creating a new one.
    ''' </summary>
    Private ctrTubi As ctrAlberoElementi
    Private ctrCollettori As ctrAlberoElementi
    Private ctrCurve As ctrAlberoElementi
    Private ctrTee As ctrAlberoElementi
    Private ctrRubinetti As ctrAlberoElementi
    Private ctrValvole As ctrAlberoElementi
    Private ctrRadiatori As ctrAlberoElementi
    Private ctrGeneratori As ctrAlberoElementi
    Private ctrPannelli As ctrAlberoElementi
    Private ctrRipartitori As ctrAlberoElementi
    Private ctrTermostatiche As ctrAlberoElementi
    Private ctrDetentori As ctrAlberoElementi
    Private ctrVentilConvettori As ctrAlberoElementi
#End Region


    ''' <summary>
    ''' Switches the form into picker mode: True hides PanelScelta and shows OK and Annulla, False
    ''' does the reverse; the getter reports btnOK.Visible, so it reflects whatever last changed
    ''' that button.
    ''' </summary>
    Property Seleziona() As Boolean
        Set(ByVal Value As Boolean)
            PanelScelta.Visible = Not Value
            btnOK.Visible = Value
            btnAnnulla.Visible = Value
        End Set
        Get
            Return btnOK.Visible
        End Get
    End Property

    ''' <summary>
    ''' Control currently in front inside PanelMain; creaOggettoPrimo points it at the cached
    ''' control for pView, and the keyboard, search and Nuovo paths all act through it, so it is
    ''' Nothing until the first category has been built.
    ''' </summary>
    Private ctrSel As ctrAlberoElementi

    ''' <summary>
    ''' Takes the category to open on; the user can still change it afterwards through the links.
    ''' </summary>
    Public Sub New(ByVal View As E_VIEW)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        pView = View
        ' init_Form may click a link, which selects a tab and can build a list control, so pView
        ' has to be assigned before this call.
        init_Form()
    End Sub

    ''' <summary>
    ''' Applies the fixed colour scheme first and only then chooses the starting category by
    ''' clicking its link.
    ''' </summary>
    Private Sub init_Form()
        Me.BackColor = Color.FromArgb(210, 210, 210)

        PanelCerca.BackColor = Color.FromArgb(210, 210, 210)
        TableLayoutPanel1.BackColor = Color.FromArgb(238, 238, 238)
        PanelMain.BackColor = Color.White

        pnlTabGeneratori.BackColor = verdolino
        pnlTabTubi.BackColor = verdolino
        pnlTabRadiatori.BackColor = verdolino
        pnlTabPannelli.BackColor = verdolino
        pnlTabVentilconvettori.BackColor = verdolino
        pnlTabCurve.BackColor = verdolino
        pnlTabRubinetti.BackColor = verdolino
        pnlTabT.BackColor = verdolino
        pnlTabValvole.BackColor = verdolino
        pnlTabDetentori.BackColor = verdolino
        pnlTabValvoleRadiatori.BackColor = verdolino
        pnlTabRipartitori.BackColor = verdolino
        pnlTabCollettori.BackColor = verdolino

        ' OK gets the accent green with white text; the hover handlers further down swap between
        ' two greens on mouse enter and leave.
        btnOK.BackColor = verdolino
        btnOK.TextColor = Color.White
        btnAnnulla.BackColor = Color.White
        btnAnnulla.TextColor = Color.Black
        btnNuovo.BackColor = Color.White

        ' Simulating the click runs the link's own handler, giving the same Tag, tab and highlight
        ' state as a user click; PAVIMENTO and LIBERO have no case here, so for them no link
        ' starts highlighted.
        Select Case pView
            Case E_VIEW.GENERATORI
                LinkLabelGeneratori.PerformClick()
            Case E_VIEW.TUBI
                LinkLabelTubi.PerformClick()
            Case E_VIEW.RADIATORI
                LinkLabelRadiatori.PerformClick()
            Case E_VIEW.PANNELLO
                LinkLabelPannelli.PerformClick()
            Case E_VIEW.VENTILOCONVETTORI
                LinkLabelVentil.PerformClick()
            Case E_VIEW.CURVE
                LinkLabelCurve.PerformClick()
            Case E_VIEW.RUBINETTI
                LinkLabelRubinetti.PerformClick()
            Case E_VIEW.T
                LinkLabelT.PerformClick()
            Case E_VIEW.VALVOLE
                LinkLabelValvole.PerformClick()
            Case E_VIEW.VALVOLE_DETENTORI
                LinkLabelDet.PerformClick()
            Case E_VIEW.VALVOLE_TERMOSTATICHE
                LinkLabelTermo.PerformClick()
            Case E_VIEW.RIPARTITORI
                LinkLabel1Ripa.PerformClick()
            Case E_VIEW.COLLETTORI
                LinkLabelCollettori.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Public entry point for adding a row to the visible list; it does nothing while no list has
    ''' been built.
    ''' </summary>
    Public Sub Nuovo()
        If ctrSel IsNot Nothing Then ctrSel.Nuovo()
    End Sub


    Private Sub creaOggetto()
        ' Passed ByRef so creaOggettoPrimo can fill it; for a pView it does not handle, the
        ' variable keeps the enum's zero value.
        Dim e As e_TABELLA
        creaOggettoPrimo(e)

        ' Nothing here means the category has no cached control yet. A new one is docked into
        ' PanelMain, bound to the table, loaded and stored in its cache field, so later visits
        ' skip this block. For a pView with no case below, the new control is shown but not
        ' cached.
        If ctrSel Is Nothing Then
            ctrSel = New ctrAlberoElementi
            ctrSel.Dock = DockStyle.Fill
            PanelMain.Controls.Add(ctrSel)
            ctrSel.Tabella = e
            ctrSel.New_Load(False)
            Select Case pView
                Case E_VIEW.GENERATORI
                    ctrGeneratori = ctrSel
                Case E_VIEW.TUBI
                    ctrTubi = ctrSel
                Case E_VIEW.CURVE
                    ctrCurve = ctrSel
                Case E_VIEW.RUBINETTI
                    ctrRubinetti = ctrSel
                Case E_VIEW.RADIATORI
                    ctrRadiatori = ctrSel
                Case E_VIEW.PANNELLO
                    ctrPannelli = ctrSel
                Case E_VIEW.VENTILOCONVETTORI
                    ctrVentilConvettori = ctrSel
                Case E_VIEW.COLLETTORI
                    ctrCollettori = ctrSel
                Case E_VIEW.RIPARTITORI
                    ctrRipartitori = ctrSel
                Case E_VIEW.T
                    ctrTee = ctrSel
                Case E_VIEW.VALVOLE
                    ctrValvole = ctrSel
                Case E_VIEW.VALVOLE_DETENTORI
                    ctrDetentori = ctrSel
                Case E_VIEW.VALVOLE_TERMOSTATICHE
                    ctrTermostatiche = ctrSel
            End Select
        End If
        ' Every cached control is docked Fill inside PanelMain, so bringing the chosen one to the
        ' front is what switches lists; btnNuovo is raised afterwards so it is not hidden behind
        ' the list just brought up.
        ctrSel.BringToFront()
        btnNuovo.BringToFront()
    End Sub


    ''' <summary>
    ''' Maps pView to its highlight call, its cached control and its table. On Error Resume Next
    ''' lets ctrSel and tabe still be set if ColoraSymbol fails; for PAVIMENTO or LIBERO neither is
    ''' touched, so ctrSel keeps the previous category's control.
    ''' </summary>
    Private Sub creaOggettoPrimo(ByRef tabe As e_TABELLA)
        On Error Resume Next
        Select Case pView
            Case E_VIEW.GENERATORI
                ColoraSymbol(LinkLabelGeneratori)
                ctrSel = ctrGeneratori
                tabe = e_TABELLA.generatore

            Case E_VIEW.TUBI
                ColoraSymbol(LinkLabelTubi)
                ctrSel = ctrTubi
                tabe = e_TABELLA.tubi

            Case E_VIEW.CURVE
                ColoraSymbol(LinkLabelCurve)
                ctrSel = ctrCurve
                tabe = e_TABELLA.curve

            Case E_VIEW.RUBINETTI
                ColoraSymbol(LinkLabelRubinetti)
                ctrSel = ctrRubinetti
                tabe = e_TABELLA.rubinetti

            Case E_VIEW.RADIATORI
                ColoraSymbol(LinkLabelRadiatori)
                ctrSel = ctrRadiatori
                tabe = e_TABELLA.radiatori

            Case E_VIEW.PANNELLO
                ColoraSymbol(LinkLabelPannelli)
                ctrSel = ctrPannelli
                tabe = e_TABELLA.pannelli

            Case E_VIEW.VENTILOCONVETTORI
                ColoraSymbol(LinkLabelVentil)
                ctrSel = ctrVentilConvettori
                tabe = e_TABELLA.ventilconvettori

            Case E_VIEW.COLLETTORI
                ColoraSymbol(LinkLabelCollettori)
                ctrSel = ctrCollettori
                tabe = e_TABELLA.collettori

            Case E_VIEW.RIPARTITORI
                ColoraSymbol(LinkLabel1Ripa)
                ctrSel = ctrRipartitori
                tabe = e_TABELLA.ripartitori

            Case E_VIEW.T
                ColoraSymbol(LinkLabelT)
                ctrSel = ctrTee
                tabe = e_TABELLA.tee

            Case E_VIEW.VALVOLE
                ColoraSymbol(LinkLabelValvole)
                ctrSel = ctrValvole
                tabe = e_TABELLA.valvole

            Case E_VIEW.VALVOLE_DETENTORI
                ColoraSymbol(LinkLabelDet)
                ctrSel = ctrDetentori
                tabe = e_TABELLA.detentori

            Case E_VIEW.VALVOLE_TERMOSTATICHE
                ColoraSymbol(LinkLabelTermo)
                ctrSel = ctrTermostatiche
                tabe = e_TABELLA.termostatiche

        End Select

        Dim DescOgg As String = pView.ToString.Replace("_", " ")
    End Sub

    ''' <summary>
    ''' Greys every ButtonX inside pnlTabTubi and turns black the one whose Top is nearest the given
    ''' label's Top. Example: label.Top 40 and buttons at 10, 35 and 70 give distances 30, 5 and 30,
    ''' so the button at 35 wins. On a tie the first one found is kept, because the test is strictly
    ''' less than. With no ButtonX there, labArr stays Nothing and no button is turned black.
    ''' </summary>
    Private Sub ColoraSymbol(ByVal label As ButtonX)
        On Error Resume Next
        Dim dist As Integer = Integer.MaxValue

        Dim lab As ButtonX
        Dim labArr As ButtonX
        Dim i As Integer
        For i = 0 To pnlTabTubi.Controls.Count - 1
            If TypeOf pnlTabTubi.Controls(i) Is ButtonX Then
                lab = pnlTabTubi.Controls(i)
                lab.TextColor = Color.Gray
                If Math.Abs(label.Top - lab.Top) < dist Then
                    dist = Math.Abs(label.Top - lab.Top)
                    labArr = pnlTabTubi.Controls(i)
                End If
            End If
        Next

        If (labArr IsNot Nothing) Then labArr.TextColor = Color.Black
    End Sub

    ''' <summary>
    ''' An Id of 0 gets the "no element selected" message and the form stays open; any other Id is
    ''' copied to Id and the form closes with OK.
    ''' </summary>
    Private Sub SelezionaElemento()
        On Error Resume Next
        If ctrSel.Id = 0 Then
            MsgBox("Non hai selezionato nessun elemento", MsgBoxStyle.Information, My.Resources.Attenzione0)
            Exit Sub
        Else
            Me.Id = ctrSel.Id
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Runs when a link changes the tab or Load selects one. Tab Tags hold E_VIEW values, which
    ''' become the new pView before creaOggetto shows that category's list.
    ''' </summary>
    Private Sub TabControlAdv2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControlAdv2.SelectedIndexChanged
        On Error Resume Next
        pIdDaCopiare = 0
        ' The Tag is an Object, so its E_VIEW value is converted late-bound on this assignment.
        pView = TabControlAdv2.SelectedTab.Tag
        creaOggetto()
    End Sub

    ''' <summary>
    ''' btnSeleziona and btnOK both route here, so the selection rule lives in SelezionaElemento
    ''' alone.
    ''' </summary>
    Private Sub btnSeleziona_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSeleziona.Click
        SelezionaElemento()
    End Sub

    ''' <summary>
    ''' Writes the property's backing field directly, so cancelling through Annulla leaves Id at 0
    ''' rather than at the last selected value.
    ''' </summary>
    Private Sub chiudiForm()
        _Id = 0
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shortcuts are skipped while the list's own search box has focus, so typing C, V, F or Delete
    ''' there edits the text instead. Ctrl+C remembers the current Id and Ctrl+V passes it to
    ''' Duplica. Errors, including ctrSel being Nothing, are swallowed by On Error Resume Next.
    ''' </summary>
    Private Sub frmView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next
        If ctrSel.txtCercaGenerale.Focused <> True Then
            Select Case e.KeyCode
                Case Keys.Escape
                    ' Unlike chiudiForm, this path closes without resetting Id.
                    Me.Close()
                Case Keys.Insert
                    ctrSel.Nuovo()
                Case Keys.Delete, Keys.Cancel
                    ctrSel.Elimina()
                Case Keys.C
                    If e.Control Then pIdDaCopiare = ctrSel.Id
                Case Keys.V
                    If e.Control Then ctrSel.Duplica(pIdDaCopiare)
                Case Keys.F
                    If e.Control Then ctrSel.startSearch()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Finds the tab whose Tag equals pView and selects it, which raises SelectedIndexChanged only
    ''' if the index actually changes.
    ''' </summary>
    Private Sub frmView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        For i = 0 To TabControlAdv2.TabPages.Count - 1
            If TabControlAdv2.TabPages(i).Tag = pView Then
                TabControlAdv2.SelectedIndex = i
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Covers the case where the tab for pView was already selected, so no SelectedIndexChanged
    ''' fired; when the control already exists this only brings it to the front again.
    ''' </summary>
    Private Sub frmView_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        On Error Resume Next
        creaOggetto()
    End Sub
    ''' <summary>
    ''' Clears the active flag on every ButtonX in TableLayoutPanel1, so that, among those buttons,
    ''' only the link flagged afterwards reads True in sistemaPulsanti and in the hover handlers.
    ''' </summary>
    Private Sub resettaTag()
        For i = 0 To TableLayoutPanel1.Controls.Count - 1
            If TypeOf TableLayoutPanel1.Controls(i) Is ButtonX Then DirectCast(TableLayoutPanel1.Controls(i), ButtonX).Tag = False
        Next
    End Sub
    ''' <summary>
    ''' Every link handler follows the same order: clear all tags, flag itself, select its tab
    ''' (which loads the list), then repaint. Flagging after resettaTag and before sistemaPulsanti
    ''' is what lets the repaint find the active link.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelGeneratori.Click
        resettaTag()
        LinkLabelGeneratori.Tag = True
        TabControlAdv2.SelectedTab = TabPageAdv_Gen
        sistemaPulsanti()

    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelTubi.Click
        resettaTag()
        LinkLabelTubi.Tag = True
        TabControlAdv2.SelectedTab = TabPageAdv_Tubi
        sistemaPulsanti()
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelRadiatori.Click
        resettaTag()
        LinkLabelRadiatori.Tag = True
        TabControlAdv2.SelectedTab = TabPageAdv_Radiatori
        sistemaPulsanti()
    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelPannelli.Click
        resettaTag()
        LinkLabelPannelli.Tag = True
        TabControlAdv2.SelectedTab = TabPageAdv_Pannelli
        sistemaPulsanti()
    End Sub

    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelVentil.Click
        resettaTag()
        LinkLabelVentil.Tag = True
        TabControlAdv2.SelectedTab = TabPageAdvVentil
        sistemaPulsanti()
    End Sub

    Private Sub LinkLabel6_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelCurve.Click
        resettaTag()
        LinkLabelCurve.Tag = True
        TabControlAdv2.SelectedTab = TabPageAdv_Curve
        sistemaPulsanti()
    End Sub

    Private Sub LinkLabel7_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelRubinetti.Click
        resettaTag()
        LinkLabelRubinetti.Tag = True
        TabControlAdv2.SelectedTab = TabPageAdvRubinetti
        sistemaPulsanti()
    End Sub

    Private Sub LinkLabel8_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelT.Click
        resettaTag()
        LinkLabelT.Tag = True
        TabControlAdv2.SelectedTab = TabPageAdv_T
        sistemaPulsanti()
    End Sub

    Private Sub LinkLabel9_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelValvole.Click
        resettaTag()
        LinkLabelValvole.Tag = True
        TabControlAdv2.SelectedTab = TabPageAdv_valvole
        sistemaPulsanti()
    End Sub

    Private Sub LinkLabel10_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelDet.Click
        resettaTag()
        LinkLabelDet.Tag = True
        TabControlAdv2.SelectedTab = TabPageAdv_ValvDet
        sistemaPulsanti()
    End Sub

    Private Sub LinkLabel11_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelTermo.Click
        resettaTag()
        LinkLabelTermo.Tag = True
        TabControlAdv2.SelectedTab = TabPageAdv_Valv_Term
        sistemaPulsanti()
    End Sub

    Private Sub LinkLabel12_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel1Ripa.Click
        resettaTag()
        LinkLabel1Ripa.Tag = True
        TabControlAdv2.SelectedTab = TabPageAdv_Ripa
        sistemaPulsanti()
    End Sub

    Private Sub LinkLabelCollettori_LinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelCollettori.Click
        resettaTag()
        LinkLabelCollettori.Tag = True
        TabControlAdv2.SelectedTab = TabPageAdv_Coll
        sistemaPulsanti()
    End Sub

    ''' <summary>
    ''' Unlike Nuovo, this handler does not check for a missing list, so it expects one to have been
    ''' built already.
    ''' </summary>
    Private Sub btnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        ctrSel.Nuovo()
    End Sub

    ''' <summary>
    ''' Repaints the navigation column from the Tag flags. First every Panel is hidden and every
    ''' ButtonX is greyed. Then each link whose Tag is True gets a white background, dark text and
    ''' its green indicator panel. Tags are read late-bound as Booleans, and resettaTag sets them
    ''' for the buttons it reaches.
    ''' </summary>
    Private Sub sistemaPulsanti()
        Dim bianco As Color = Color.White
        Dim Grigino As Color = Color.FromArgb(238, 238, 238)
        Dim i As Integer
        For i = 0 To TableLayoutPanel1.Controls.Count - 1
            If TypeOf TableLayoutPanel1.Controls(i) Is Panel Then
                TableLayoutPanel1.Controls(i).Visible = False
            ElseIf TypeOf TableLayoutPanel1.Controls(i) Is ButtonX Then
                TableLayoutPanel1.Controls(i).BackColor = Grigino
                DirectCast(TableLayoutPanel1.Controls(i), ButtonX).TextColor = grigiolino
            End If
        Next
        If LinkLabelGeneratori.Tag Then
            LinkLabelGeneratori.BackColor = bianco
            LinkLabelGeneratori.TextColor = nerolino
            pnlTabGeneratori.Visible = True
        End If
        If LinkLabelTubi.Tag Then
            LinkLabelTubi.BackColor = bianco
            LinkLabelTubi.TextColor = nerolino
            pnlTabTubi.Visible = True
        End If
        If LinkLabelRadiatori.Tag Then
            LinkLabelRadiatori.BackColor = bianco
            LinkLabelRadiatori.TextColor = nerolino
            pnlTabRadiatori.Visible = True
        End If
        If LinkLabelPannelli.Tag Then
            LinkLabelPannelli.BackColor = bianco
            LinkLabelPannelli.TextColor = nerolino
            pnlTabPannelli.Visible = True
        End If
        If LinkLabelVentil.Tag Then
            LinkLabelVentil.BackColor = bianco
            LinkLabelVentil.TextColor = nerolino
            pnlTabVentilconvettori.Visible = True
        End If
        If LinkLabelCurve.Tag Then
            LinkLabelCurve.BackColor = bianco
            LinkLabelCurve.TextColor = nerolino
            pnlTabCurve.Visible = True
        End If
        If LinkLabelRubinetti.Tag Then
            LinkLabelRubinetti.BackColor = bianco
            LinkLabelRubinetti.TextColor = nerolino
            pnlTabRubinetti.Visible = True
        End If
        If LinkLabelT.Tag Then
            LinkLabelT.BackColor = bianco
            LinkLabelT.TextColor = nerolino
            pnlTabT.Visible = True
        End If
        If LinkLabelValvole.Tag Then
            LinkLabelValvole.BackColor = bianco
            LinkLabelValvole.TextColor = nerolino
            pnlTabValvole.Visible = True
        End If
        If LinkLabelDet.Tag Then
            LinkLabelDet.BackColor = bianco
            LinkLabelDet.TextColor = nerolino
            pnlTabDetentori.Visible = True
        End If
        If LinkLabelTermo.Tag Then
            LinkLabelTermo.BackColor = bianco
            LinkLabelTermo.TextColor = nerolino
            pnlTabValvoleRadiatori.Visible = True
        End If
        If LinkLabel1Ripa.Tag Then
            LinkLabel1Ripa.BackColor = bianco
            LinkLabel1Ripa.TextColor = nerolino
            pnlTabRipartitori.Visible = True
        End If

        If LinkLabelCollettori.Tag Then
            LinkLabelCollettori.BackColor = bianco
            LinkLabelCollettori.TextColor = nerolino
            pnlTabCollettori.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Hover highlight for the links; the active link (Tag True) is left alone so its selected look
    ''' stays. sender is used late-bound, so every handled control has to expose BackColor and
    ''' TextColor as ButtonX does.
    ''' </summary>
    Private Sub btnSerramento1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
            LinkLabelGeneratori.MouseEnter, LinkLabelTubi.MouseEnter, LinkLabelRadiatori.MouseEnter,
            LinkLabelPannelli.MouseEnter, LinkLabelVentil.MouseEnter, LinkLabelCurve.MouseEnter,
            LinkLabelRubinetti.MouseEnter, LinkLabelT.MouseEnter, LinkLabelValvole.MouseEnter,
            LinkLabelDet.MouseEnter, LinkLabelTermo.MouseEnter, LinkLabel1Ripa.MouseEnter, LinkLabelCollettori.MouseEnter
        On Error Resume Next
        If sender.tag Then Exit Sub
        sender.BackColor = Color.FromArgb(253, 250, 250)
        sender.TextColor = nerolino

    End Sub
    ''' <summary>
    ''' Undoes the hover look and hides the link's indicator panel; it is skipped for the active
    ''' link so that link's indicator stays visible. Select Case True runs the first branch whose
    ''' sender test matches.
    ''' </summary>
    Private Sub btnSerramento1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
           LinkLabelGeneratori.MouseLeave, LinkLabelTubi.MouseLeave, LinkLabelRadiatori.MouseLeave,
           LinkLabelPannelli.MouseLeave, LinkLabelVentil.MouseLeave, LinkLabelCurve.MouseLeave,
           LinkLabelRubinetti.MouseLeave, LinkLabelT.MouseLeave, LinkLabelValvole.MouseLeave,
           LinkLabelDet.MouseLeave, LinkLabelTermo.MouseLeave, LinkLabel1Ripa.MouseLeave, LinkLabelCollettori.MouseLeave
        On Error Resume Next
        If sender.tag Then Exit Sub

        sender.BackColor = Color.FromArgb(238, 238, 238)
        sender.TextColor = grigiolino
        Select Case True
            Case sender Is LinkLabelGeneratori
                pnlTabGeneratori.Visible = False
            Case sender Is LinkLabelTubi
                pnlTabTubi.Visible = False
            Case sender Is LinkLabelRadiatori
                pnlTabRadiatori.Visible = False
            Case sender Is LinkLabelPannelli
                pnlTabPannelli.Visible = False
            Case sender Is LinkLabelVentil
                pnlTabVentilconvettori.Visible = False
            Case sender Is LinkLabelCurve
                pnlTabCurve.Visible = False
            Case sender Is LinkLabelRubinetti
                pnlTabRubinetti.Visible = False
            Case sender Is LinkLabelT
                pnlTabT.Visible = False
            Case sender Is LinkLabelValvole
                pnlTabValvole.Visible = False
            Case sender Is LinkLabelDet
                pnlTabDetentori.Visible = False
            Case sender Is LinkLabelTermo
                pnlTabValvoleRadiatori.Visible = False
            Case sender Is LinkLabel1Ripa
                pnlTabRipartitori.Visible = False
            Case sender Is LinkLabelCollettori
                pnlTabCollettori.Visible = False
        End Select
    End Sub

    ''' <summary>
    ''' Forwards every change in the search box to the visible list's settaRicerca; before any list
    ''' exists nothing happens.
    ''' </summary>
    Private Sub txtRicerca_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRicerca.TextChanged
        On Error Resume Next
        If Not IsNothing(ctrSel) Then ctrSel.settaRicerca(sender.text)
    End Sub

    ''' <summary>
    ''' Places btnNuovo so its right edge sits 33 pixels short of PanelMain.Width +
    ''' PanelScelta.Width + Padding.Left, and 16 pixels below PanelMain's top. Example: widths 800
    ''' and 200, Padding.Left 10 and a 90-wide button give x = 800 + 200 + 10 − 90 − 33 = 887.
    ''' </summary>
    Private Sub frmGeneratoriNew_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim x As Integer = Me.PanelMain.Width + Me.PanelScelta.Width + Me.Padding.Left - btnNuovo.Width - 33
        Dim y As Integer = Me.PanelMain.Top + 16
        btnNuovo.Location = New Point(x, y)

    End Sub

    Private Sub OK_Button_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.MouseEnter
        btnOK.BackColor = Color.FromArgb(16, 206, 25)
    End Sub

    Private Sub OK_Button_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.MouseLeave
        ' Same RGB as verdolino, so this restores the OK button's resting colour.
        btnOK.BackColor = Color.FromArgb(27, 163, 33)
    End Sub

    Private Sub Cancel_Button_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnnulla.MouseEnter
        btnAnnulla.BackColor = Color.FromArgb(234, 229, 229)
    End Sub

    Private Sub Cancel_Button_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnnulla.MouseLeave
        ' Returns Annulla to the white that init_Form gives it.
        btnAnnulla.BackColor = Color.FromArgb(255, 255, 255)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        SelezionaElemento()
    End Sub

    Private Sub btnAnnulla_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAnnulla.Click
        chiudiForm()
    End Sub

    ''' <summary>
    ''' Draws a grey one-pixel border; the rectangle is Width − 1 by Height − 1 because
    ''' DrawRectangle draws one pixel beyond its given size, so using the full size would clip the
    ''' right and bottom edges.
    ''' </summary>
    Private Sub Cancel_Button_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles btnAnnulla.Paint
        Using p As New Pen(Color.FromArgb(159, 159, 159))
            e.Graphics.DrawRectangle(p, 0, 0, btnAnnulla.Width - 1, btnAnnulla.Height - 1)
        End Using

    End Sub
End Class
End Namespace
