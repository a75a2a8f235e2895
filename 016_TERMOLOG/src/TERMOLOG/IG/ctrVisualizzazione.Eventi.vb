' Handles the events of the display-options user control and moves values between its controls and
' the shared ClGlobal.edificio settings. New_Load fills the controls from those settings while the
' pEsci flag is set, so most change handlers return early and neither write back nor raise events
' during loading. After that, each user change either writes one setting directly and raises a
' notification event (lights, element style, layers), or goes through Registra, which copies every
' option back before Aggiorna is raised. The style handler also drives AggiornaLegenda, which
' fills the colour legend for the chosen style. Luci supplies the Model that the light and style
' handlers redraw.
#Region " Imports "

Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports Point3D = devDept.Geometry.Point3D
Imports System.Math
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.RibbonControl
Imports TERMOLOG.Strumenti

#End Region

Namespace TERMOLOG.IG
Partial Public Class ctrVisualizzazione
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' One handler serves the five light check boxes. It maps the sender to an index into
    ''' ClGlobal.edificio.Luci, where 0 to 3 are the four lights and 4 is the sun. It has no pEsci
    ''' guard, so it also runs when AggiornaElencoColori sets these boxes during loading.
    ''' </summary>
    Private Sub CheckBoxX2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
chkLuce1.CheckedChanged, chkLuce2.CheckedChanged, chkLuce3.CheckedChanged, chkLuce4.CheckedChanged, chkLuceSole.CheckedChanged
        ' Any failing statement is skipped and the next one runs. For example, if Luci has fewer
        ' than five entries, only the assignment is lost, and the enabling, redraw and event still
        ' happen.
        On Error Resume Next

        Dim Riga As Integer

        Select Case True
            Case sender Is chkLuce1
                Riga = 0
            Case sender Is chkLuce2
                Riga = 1
            Case sender Is chkLuce3
                Riga = 2
            Case sender Is chkLuce4
                Riga = 3
            Case sender Is chkLuceSole
                Riga = 4
        End Select
        ClGlobal.edificio.Luci(Riga).Attiva = DirectCast(sender, DevComponents.DotNetBar.Controls.CheckBoxX).Checked

        ' While the sun is on, the four other light boxes are disabled. Their Checked values and
        ' Luci entries are left as they are.
        chkLuce1.Enabled = Not chkLuceSole.Checked
        chkLuce2.Enabled = Not chkLuceSole.Checked
        chkLuce3.Enabled = Not chkLuceSole.Checked
        chkLuce4.Enabled = Not chkLuceSole.Checked

        DisegnaSole()

        RaiseEvent AggiornaLuciVere(Me, New System.EventArgs)
        PanelLuceSole.Enabled = chkLuceSole.Checked
        ' pViewportig is only set by Luci. Before that call the view is not repainted.
        If pViewportig IsNot Nothing Then pViewportig.Invalidate()

    End Sub


    ''' <summary>
    ''' Shared by the four light colour swatches and the ambient swatch to draw a silver border.
    ''' </summary>
    Private Sub PanelColoreA_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles _
    PanelColore1.Paint, PanelColore2.Paint, PanelColore3.Paint, PanelColore4.Paint, PanelColoreA.Paint
        On Error Resume Next

        Dim p As Panel = sender
        ' DrawRectangle includes the right and bottom edges. Without the -1 those two sides would
        ' fall one pixel outside the panel and not show.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, p.Width - 1, p.Height - 1)

    End Sub

    ''' <summary>
    ''' Opens or closes the shared colour picker for the swatch that was clicked. PanelColore.Tag
    ''' remembers the last swatch clicked. Clicking the same swatch again toggles the picker, while
    ''' clicking a different one always shows it. Example: click PanelColore1 (shown), then
    ''' PanelColore2 (stays shown, now editing light 1), then PanelColore2 again (hidden).
    ''' </summary>
    Private Sub PanelColoreA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
PanelColore1.Click, PanelColore2.Click, PanelColore3.Click, PanelColore4.Click, PanelColoreA.Click
        On Error Resume Next

        If PanelColore.Tag IsNot Nothing Then
            If sender Is PanelColore.Tag Then
                PanelColore.Visible = Not PanelColore.Visible
            Else
                PanelColore.Visible = True
            End If
        Else
            PanelColore.Visible = Not PanelColore.Visible
        End If
        PanelColore.Tag = sender


        ' ColorCombControl1.Tag records which colour is being edited: 0 to 3 for the four lights,
        ' and 5 for the ambient swatch.
        Select Case True
            Case sender Is PanelColore1 : ColorCombControl1.Tag = 0
            Case sender Is PanelColore2 : ColorCombControl1.Tag = 1
            Case sender Is PanelColore3 : ColorCombControl1.Tag = 2
            Case sender Is PanelColore4 : ColorCombControl1.Tag = 3
            Case Else : ColorCombControl1.Tag = 5
        End Select


        ' The ambient swatch reads its colour from a separate setting, so Luci is indexed here
        ' only with 0 to 3.
        If sender Is PanelColoreA Then
            ColorCombControl1.SelectedColor = ClGlobal.edificio.My_Settings_TREDColoreLuce
        Else
            ColorCombControl1.SelectedColor = ClGlobal.edificio.Luci(ColorCombControl1.Tag).Colore
        End If
        Me.ScrollControlIntoView(ExpandablePanelLuci)

    End Sub

    ''' <summary>
    ''' This handler is not wired by Handles. New_Load attaches it with AddHandler to each style
    ''' check box in Panel2, whose Tag holds the style index stored in My_Settings_ColoriStrutture.
    ''' The sender is used late-bound.
    ''' </summary>
    Private Sub CheckBoxItem1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error Resume Next

        ' During New_Load, setting the current style's Checked property lands here, and this guard
        ' stops it from writing back or raising events.
        If pEsci Then Exit Sub

        ' Unchecking also raises CheckedChanged. Only the box being turned on goes on, so each
        ' change is acted on once.
        If sender.checked = False Then Exit Sub

        Application.DoEvents()

        Dim i As Integer = sender.tag
        ClGlobal.edificio.My_Settings_ColoriStrutture = i

        If TreD Then
            ' In 3D, style 11 uses the Flat display mode and every other style uses Rendered. If
            ' Luci has not supplied a model yet, the DisplayMode line fails and is skipped.
            If i = 11 Then
                pViewportig.ActiveViewport.DisplayMode = displayType.Flat
            Else
                pViewportig.ActiveViewport.DisplayMode = displayType.Rendered
            End If
        Else
            chk2DRighelli.Enabled = CheckBoxX1.Checked
            chk2D_Griglia.Enabled = CheckBoxX1.Checked
        End If

        ' The extra structure colour panel is shown only for style 1.
        PanelColoreStrutture.Visible = i = 1

        RaiseEvent AggiornaColori(Me, New System.EventArgs)

        ' The legend is refreshed after listeners of AggiornaColori have run, using the value just
        ' stored.
        MostraLegendaColori()
    End Sub


    ''' <summary>
    ''' Each of the three layer check boxes raises its event on any change, on or off. The listener
    ''' receives plain EventArgs, so it does not learn the new state from the event.
    ''' </summary>
    Private Sub CheckBoxItem12_CheckedChanged(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles CheckBoxItem12.CheckedChanged
        If pEsci Then Exit Sub
        RaiseEvent AccendiTuttiLayers(Me, New System.EventArgs)
    End Sub

    Private Sub CheckBoxItem14_CheckedChanged(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles CheckBoxItem14.CheckedChanged
        If pEsci Then Exit Sub
        RaiseEvent AccendiLayersCoperture(Me, New System.EventArgs)
    End Sub

    Private Sub CheckBoxItem15_CheckedChanged(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.CheckBoxChangeEventArgs) Handles CheckBoxItem15.CheckedChanged
        If pEsci Then Exit Sub
        RaiseEvent AccendiLayersCopertureLocali(Me, New System.EventArgs)
    End Sub

    Private Sub CheckBox1_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If pEsci Then Exit Sub
        If CheckBox1.Checked Then
            ' The sender is passed instead of Me, unlike the other events raised here.
            RaiseEvent VisualizzaSoloPianoCorrente(sender, New System.EventArgs)
        Else
            RaiseEvent VisualizzaSoloPianoCorrenteOFF(sender, New System.EventArgs)
        End If
    End Sub

    Private Sub ButtonItem1_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ButtonItem1.Click
        ' This button is hidden in plant mode (see New_Load), so in that mode the event cannot be
        ' raised from here.
        RaiseEvent RipristinaStile(Me, New System.EventArgs)
    End Sub

    Private Sub ExpandablePanelOpzioni_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanelOpzioni.ExpandedChanged
        ' Only expanding changes anything. The 2D table is always shown, and the 3D table only
        ' when the control is in 3D mode. Collapsing leaves both as they were.
        If e.NewExpandedValue Then
            TableLayoutPanel2D.Visible = True
            TableLayoutPanel3D.Visible = _TreD
        End If
    End Sub

    Private Sub cmbQualiNomi_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbQualiNomi.SelectionChangeCommitted
        If pEsci Then Exit Sub
        ' Registra runs first so that listeners of Aggiorna read settings that already match every
        ' control, not only the name choice.
        Registra()
        RaiseEvent Aggiorna(Me, New System.EventArgs)
    End Sub

    Private Sub ColorCombControl2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ColorCombControl2.MouseMove
        On Error Resume Next
        ' Starts a drag while the left button is held. The payload is "colore|" followed by the
        ' signed ARGB integer in decimal. For example, opaque white gives "colore|-1". A drop
        ' target has to split on "|" and parse the number.
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            Dim MyString As String = "colore|" & ColorCombControl2.SelectedColor.ToArgb.ToString

            ColorCombControl2.DoDragDrop(MyString, DragDropEffects.All)
        End If
    End Sub

    Private Sub PanelColoreStrutture_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelColoreStrutture.Paint
        ' Draws a separator line across the top of the panel, inset 2 pixels from each side.
        e.Graphics.DrawLine(Pens.Silver, 2, 0, PanelColoreStrutture.Width - 2, 0)
    End Sub


    ''' <summary>
    ''' Stores the Model used for repainting and for switching display modes. The light and style
    ''' handlers need this call before they can affect the view.
    ''' </summary>
    Public Sub Luci(viewportig As Model)
        pViewportig = viewportig
    End Sub

    Private Sub InitForm()
        On Error Resume Next


        Me.BackColor = Color.White


        TableLayoutPanel2D.Visible = True
        TableLayoutPanel3D.Visible = False 'sara' appropriato
        TrackBarSemiTrasparenza.Enabled = False
        TrackBar3D_Separa.Enabled = False

        ' Picks today's date at 13:00 as the default value for DateTimePicker1.
        Dim d As Date = New Date(Now.Year, Now.Month, Now.Day, 13, 0, 0)

        DateTimePicker1.Value = d

        initExpandable(ExpandablePanelLuci, True, True, True)
        initExpandable(ExpandablePanelOpzioni, True, True, True)
        initExpandable(ExpandablePanelColori, True, True, True)

    End Sub

    ''' <summary>
    ''' Fills every control from the current settings for 2D or 3D. When _ottimizzaImpianti is set,
    ''' it also strips the panel down to the plant subset. pEsci is true for the whole method, so
    ''' handlers that check it ignore the changes made here. Because of On Error Resume Next, a
    ''' failing line does not stop the method, and pEsci is still reset at the end.
    ''' </summary>
    Public Sub New_Load(ByVal _tred As Boolean, _ottimizzaImpianti As Boolean)
        On Error Resume Next
        pEsci = True

        SuspendLayout()

        OttimizzaPerImpianti = _ottimizzaImpianti
        ' In plant mode the legend is reduced to two fixed entries, and the rows for entries 3 to
        ' 7 are hidden.
        If OttimizzaPerImpianti Then
            lblColore1.Text = "Portata nulla"
            lblColore2.Text = "Non connesso"
            pctColore1.BackColor = Color.Blue
            pctColore2.BackColor = Color.Silver
            pctColore6.Visible = False
            pctColore7.Visible = False
            pctColore3.Visible = False
            pctColore4.Visible = False
            pctColore5.Visible = False
            lblColore6.Visible = False
            lblColore7.Visible = False
            lblColore3.Visible = False
            lblColore4.Visible = False
            lblColore5.Visible = False
        End If

        ButtonItem1.Visible = Not OttimizzaPerImpianti

        ' daFare makes the style boxes get built and their handlers attached only once. A second
        ' AddHandler on the same box would run CheckBoxItem1_CheckedChanged twice for each change.
        If Not daFare Then
            daFare = True
            ItemPanelStileElementi.BeginUpdate()

            Dim uu As Integer
            ' Every control in Panel2 is hidden first, and only the ones given a style below are
            ' shown again. Spare boxes stay hidden.
            For uu = 0 To Panel2.Controls.Count - 1
                Panel2.Controls(uu).Visible = False
            Next


            ' Plant mode uses three fixed styles with Tags 0, 1 and 2. None of them is checked
            ' here, and the first item of ItemPanelStileElementi is hidden.
            If OttimizzaPerImpianti Then
                Panel2.Controls(0).Text = My.Resources.Colori_utente
                Panel2.Controls(0).Tag = 0
                Panel2.Controls(1).Text = My.Resources.Colori_logici
                Panel2.Controls(1).Tag = 1
                Panel2.Controls(2).Text = "Wireframe"
                Panel2.Controls(2).Tag = 2
                AddHandler DirectCast(Panel2.Controls(0), DevComponents.DotNetBar.Controls.CheckBoxX).CheckedChanged, AddressOf CheckBoxItem1_CheckedChanged
                AddHandler DirectCast(Panel2.Controls(1), DevComponents.DotNetBar.Controls.CheckBoxX).CheckedChanged, AddressOf CheckBoxItem1_CheckedChanged
                AddHandler DirectCast(Panel2.Controls(2), DevComponents.DotNetBar.Controls.CheckBoxX).CheckedChanged, AddressOf CheckBoxItem1_CheckedChanged
                ItemPanelStileElementi.Items(0).Visible = False
                Panel2.Controls(0).Visible = True
                Panel2.Controls(1).Visible = True
                Panel2.Controls(2).Visible = True
                ItemPanelStileElementi.Height = 70
            Else
                ' Outside plant mode there is one box per style returned by
                ' Visualizzazione_GetStili. Box i gets Tag i, so Panel2 needs at least as many
                ' controls as there are styles.
                Dim s As List(Of String) = IG.Visualizzazione_GetStili()

                For i = 0 To s.Count - 1

                    Panel2.Controls(i).Text = s(i)
                    Panel2.Controls(i).Tag = i
                    AddHandler DirectCast(Panel2.Controls(i), DevComponents.DotNetBar.Controls.CheckBoxX).CheckedChanged, AddressOf CheckBoxItem1_CheckedChanged

                    ' The box for the stored style is checked after its handler is attached. The
                    ' pEsci guard keeps that handler from acting.
                    If ClGlobal.edificio.My_Settings_ColoriStrutture = i Then
                        DirectCast(Panel2.Controls(i), DevComponents.DotNetBar.Controls.CheckBoxX).Checked = True
                    End If
                    Panel2.Controls(i).Visible = True

                Next
            End If

            ItemPanelStileElementi.EndUpdate()

        End If

        ItemPanelStileElementi.RecalcLayout()

        TreD = _tred

        chk2D3DEdificioGrigio.Enabled = Not _tred

        TableLayoutPanel2D.Visible = Not _tred   'sara' appropriato
        TableLayoutPanel3D.Visible = _tred       'sara' appropriato

        chk2D3DAntiAlias.Checked = ClGlobal.edificio.My_Settings_TREDAntiAlias

        chkTRED_Geo.Checked = ClGlobal.edificio.My_Settings_TRED_gEO
        chkTRED_Ombra.Checked = ClGlobal.edificio.My_Settings_TREDOmbra
        chkTRED_SemiTrasp.Checked = ClGlobal.edificio.My_Settings_TREDSolido

        ' Silver's red component, 192, is the default grey level. It is replaced only in 2D when
        ' the current level has a DXF background.
        TrackBarAttenuaSfondo.Value = Color.Silver.R

        chk2DSfondo.Enabled = True
        If _tred = False Then
            ' In 2D, the background options come from the current level's DXF background. Without
            ' one, the background options are disabled and cleared.
            If ClGlobal.edificio.Livelli(Livello).SfondoDXF IsNot Nothing Then
                chk2DSfondo.Checked = ClGlobal.edificio.Livelli(Livello).SfondoDXF.Visibile
                chk2DAttenuaSfondo.Checked = ClGlobal.edificio.Livelli(Livello).SfondoDXF.UsaColoreGrigio
                TrackBarAttenuaSfondo.Value = ClGlobal.edificio.Livelli(Livello).SfondoDXF.ColoreGrigioAttenua
                TrackBarAttenuaSfondo.Enabled = chk2DSfondo.Checked AndAlso chk2DAttenuaSfondo.Checked
            Else
                chk2DSfondo.Enabled = False
                chk2DAttenuaSfondo.Checked = False
                TrackBarAttenuaSfondo.Enabled = False
            End If
        End If

        chkTREDBordi.Checked = ClGlobal.edificio.My_Settings_TREDBordi
        TrackBarSemiTrasparenza.Value = ClGlobal.edificio.My_Settings_TREDOpacità
        chk2D3DNomi.Checked = ClGlobal.edificio.My_Settings_TREDNomi

        cmbQualiNomi.SelectedIndex = ClGlobal.edificio.My_Settings_TREDNomi_Quali
        cmbQualiNomi.Enabled = chk2D3DNomi.Checked
        cmbQualiNomi.Visible = Not OttimizzaPerImpianti

        ' The grid box is shared. In 3D it shows the 3D grid setting, and in 2D it shows GridSHOW.
        ' Registra writes it back to the same place.
        chk2D_Griglia.Checked = IIf(_tred, ClGlobal.edificio.My_Settings_TREDGriglia, ClGlobal.edificio.GridSHOW)
        chk2DRighelli.Checked = ClGlobal.edificio.RighelliON

        TrackBar3D_Separa.Value = ClGlobal.edificio.My_Settings_TREDSepara
        chkTRED_Separa.Checked = ClGlobal.edificio.My_Settings_TREDSeparare

        chk2D3DEdificioGrigio.Checked = ClGlobal.edificio.My_Settings_TREDEdificioGrigio

        ' A stored projection of 0 clears the box, and any other value checks it. Registra saves 1
        ' or 0, so a stored 2 would come back as 1.
        chkTRED_Assonometria.Checked = IIf(ClGlobal.edificio.My_Settings_Proiezione3D = 0, False, True)

        chk2D3DSunChart.Checked = ClGlobal.edificio.My_Settings_SunChart
        chk2DAbaco.Checked = ClGlobal.edificio.My_Settings_Abaco
        chk2DAbaco.Visible = Not OttimizzaPerImpianti
        ' In plant mode the abacus check box is hidden. Its row is set to AutoSize so it can
        ' shrink instead of keeping a fixed height.
        If OttimizzaPerImpianti Then
            TableLayoutPanel2D.RowStyles(4).SizeType = SizeType.AutoSize
        Else
            TableLayoutPanel2D.RowStyles(4).SizeType = SizeType.Absolute
        End If

        chkTRED_Piani.Checked = ClGlobal.edificio.My_Settings_TREDLivelli
        chkTRED_Base.Checked = ClGlobal.edificio.My_Settings_TREDBase

        If OttimizzaPerImpianti Then
            TableLayoutPanel2D3D.RowStyles(3).SizeType = SizeType.AutoSize
            TableLayoutPanel3D.RowStyles(1).SizeType = SizeType.AutoSize
            TableLayoutPanel3D.RowStyles(4).SizeType = SizeType.AutoSize
        End If

        chk2D3DSunChart.Visible = Not OttimizzaPerImpianti
        chkTRED_Geo.Visible = Not OttimizzaPerImpianti
        chkTRED_Base.Visible = Not OttimizzaPerImpianti

        ' Setting the light boxes here runs CheckBoxX2_CheckedChanged for each one whose state
        ' changes, because that handler has no pEsci guard.
        AggiornaElencoColori()

        ExpandablePanelLuci.Visible = TreD

        ' Light updates are requested only in 3D, where the light panel is visible.
        If TreD Then RaiseEvent AggiornaLuci(Me, New System.EventArgs)

        ResumeLayout()

        pEsci = False
    End Sub

    ''' <summary>
    ''' Copies light on/off states and colours from ClGlobal.edificio.Luci into the check boxes and
    ''' swatches. Index 4 is the sun, which has no swatch of its own. The ambient swatch uses
    ''' My_Settings_TREDColoreLuce.
    ''' </summary>
    Private Sub AggiornaElencoColori()
        On Error Resume Next

        chkLuce1.Checked = ClGlobal.edificio.Luci(0).Attiva
        chkLuce2.Checked = ClGlobal.edificio.Luci(1).Attiva
        chkLuce3.Checked = ClGlobal.edificio.Luci(2).Attiva
        chkLuce4.Checked = ClGlobal.edificio.Luci(3).Attiva
        chkLuceSole.Checked = ClGlobal.edificio.Luci(4).Attiva

        PanelColore1.BackColor = ClGlobal.edificio.Luci(0).Colore
        PanelColore2.BackColor = ClGlobal.edificio.Luci(1).Colore
        PanelColore3.BackColor = ClGlobal.edificio.Luci(2).Colore
        PanelColore4.BackColor = ClGlobal.edificio.Luci(3).Colore

        PanelColoreA.BackColor = ClGlobal.edificio.My_Settings_TREDColoreLuce

    End Sub
    ''' <summary>
    ''' Writes every option control back into ClGlobal.edificio. It is the reverse of the loading
    ''' part of New_Load, with the same split between 2D and 3D destinations.
    ''' </summary>
    Private Sub Registra()
        On Error Resume Next

        ClGlobal.edificio.My_Settings_Abaco = chk2DAbaco.Checked

        ClGlobal.edificio.My_Settings_SunChart = chk2D3DSunChart.Checked
        ClGlobal.edificio.My_Settings_TREDBase = chkTRED_Base.Checked
        ClGlobal.edificio.My_Settings_TREDLivelli = chkTRED_Piani.Checked

        ClGlobal.edificio.My_Settings_TREDAntiAlias = chk2D3DAntiAlias.Checked
        ClGlobal.edificio.My_Settings_TRED_gEO = chkTRED_Geo.Checked
        ClGlobal.edificio.My_Settings_TREDOmbra = chkTRED_Ombra.Checked
        ClGlobal.edificio.My_Settings_TREDSolido = chkTRED_SemiTrasp.Checked

        ClGlobal.edificio.My_Settings_TREDBordi = chkTREDBordi.Checked
        ClGlobal.edificio.My_Settings_TREDOpacità = TrackBarSemiTrasparenza.Value
        ClGlobal.edificio.My_Settings_TREDNomi = chk2D3DNomi.Checked
        ClGlobal.edificio.My_Settings_TREDNomi_Quali = cmbQualiNomi.SelectedIndex

        ClGlobal.edificio.My_Settings_TREDEdificioGrigio = chk2D3DEdificioGrigio.Checked

        '****** SFONDO(segno di croce) ******
        Dim ColoreGrigio As Integer = TrackBarAttenuaSfondo.Value
        ' In 3D, the grid and background options go to global settings. In 2D, they go to
        ' GridSHOW, RighelliON and the current level's DXF background, and only when that
        ' background exists.
        If TreD Then
            ClGlobal.edificio.My_Settings_TREDGriglia = chk2D_Griglia.Checked
            ClGlobal.edificio.My_Settings_TREDSfondo = chk2DSfondo.Checked

            ClGlobal.edificio.My_Settings_AttenuaSfondo = chk2DAttenuaSfondo.Checked
            ClGlobal.edificio.My_Settings_AttenuaSfondo_Colore = ColoreGrigio
        Else
            ClGlobal.edificio.GridSHOW = chk2D_Griglia.Checked
            ClGlobal.edificio.RighelliON = chk2DRighelli.Checked
            If ClGlobal.edificio.Livelli(Livello).SfondoDXF IsNot Nothing Then
                ClGlobal.edificio.Livelli(Livello).SfondoDXF.Visibile = chk2DSfondo.Checked
                ClGlobal.edificio.Livelli(Livello).SfondoDXF.UsaColoreGrigio = chk2DAttenuaSfondo.Checked
                ClGlobal.edificio.Livelli(Livello).SfondoDXF.ColoreGrigioAttenua = TrackBarAttenuaSfondo.Value
            End If
        End If
        '**********************************

        ClGlobal.edificio.My_Settings_TREDSepara = TrackBar3D_Separa.Value
        ClGlobal.edificio.My_Settings_TREDSeparare = chkTRED_Separa.Checked
        ' The assonometric box is saved as 1 when checked and 0 when not.
        ClGlobal.edificio.My_Settings_Proiezione3D = IIf(chkTRED_Assonometria.Checked, 1, 0)

    End Sub

    Public Sub MostraLegendaColori()
        On Error Resume Next

        ' AggiornaLegenda has no error handler of its own. An error inside it comes back here and
        ' is absorbed, which ends that legend update at the failing line.
        AggiornaLegenda()

    End Sub
    ''' <summary>
    ''' Fills the legend swatches and labels for the current element style. Each case sets its first
    ''' N entries and passes N to Spegni.
    ''' </summary>
    Private Sub AggiornaLegenda()
        TableLayoutPanelLegendaStileElementi.SuspendLayout()

        If OttimizzaPerImpianti = False Then


            ' The legend shows for styles 2 to 9 and for 12. For example, 1 and 10 hide it, while
            ' 5 and 12 show it.
            TableLayoutPanelLegendaStileElementi.Visible = (ClGlobal.edificio.My_Settings_ColoriStrutture >= 2 AndAlso ClGlobal.edificio.My_Settings_ColoriStrutture < 10) OrElse ClGlobal.edificio.My_Settings_ColoriStrutture = 12

            Select Case ClGlobal.edificio.My_Settings_ColoriStrutture

                Case 2
                    pctColore1.BackColor = Color.FromArgb(255, 130, 130)
                    pctColore2.BackColor = Color.FromArgb(106, 181, 255)
                    pctColore3.BackColor = Color.FromArgb(255, 168, 125)
                    pctColore4.BackColor = Color.FromArgb(164, 164, 255)
                    pctColore5.BackColor = Color.FromArgb(25, 255, 132)
                    pctColore6.BackColor = Color.FromArgb(158, 120, 120)
                    pctColore7.BackColor = Color.FromArgb(149, 199, 116)

                    lblColore1.Text = "→ Esterno"
                    lblColore2.Text = "→ Interno alla zona"
                    lblColore3.Text = "→ Ambiente non riscaldato"
                    lblColore4.Text = "→ Ambiente riscaldato da altro impianto"
                    lblColore5.Text = "→ Serra solare"
                    lblColore6.Text = "→ Terreno"
                    lblColore7.Text = "→ Esterno da ambiente non riscaldato"

                    Spegni(7)

                Case 4
                    pctColore1.BackColor = Color.FromArgb(252, 234, 105)
                    pctColore2.BackColor = Color.FromArgb(255, 177, 34)
                    pctColore3.BackColor = Color.FromArgb(192, 192, 192)

                    lblColore1.Text = "Apporto solare senza ombreggiamenti"
                    lblColore2.Text = "Apporto solare con ombreggiamenti"
                    lblColore3.Text = "Nessun apporto solare"

                    Spegni(3)

                Case 5
                    pctColore1.BackColor = Color.FromArgb(254, 234, 170)
                    pctColore2.BackColor = Color.FromArgb(216, 174, 129)
                    pctColore3.BackColor = Color.FromArgb(140, 107, 83)
                    pctColore4.BackColor = Color.FromArgb(180, Color.Silver)

                    lblColore1.Text = "Colore chiaro"
                    lblColore2.Text = "Colore medio"
                    lblColore3.Text = "Colore scuro"
                    lblColore4.Text = "Struttura priva di colorazione"

                    Spegni(4)

                Case 6
                    pctColore1.BackColor = Color.FromArgb(180, 128, 128, 128)
                    pctColore2.BackColor = Color.FromArgb(180, 255, 0, 0)

                    lblColore1.Text = "Struttura ben definita"
                    lblColore2.Text = "Struttura non identificata"

                    Spegni(2)

                Case 7
                    pctColore1.BackColor = Color.FromArgb(180, Color.Red)
                    pctColore2.BackColor = Color.FromArgb(180, Color.Yellow)
                    pctColore3.BackColor = Color.FromArgb(180, Color.Black)

                    lblColore1.Text = "Trasmittanza massima"
                    lblColore2.Text = "Trasmittanza minima"
                    lblColore3.Text = "Trasmittanza non corretta"

                    Spegni(3)

                Case 8
                    pctColore1.BackColor = Color.FromArgb(180, Color.Red)
                    pctColore2.BackColor = Color.FromArgb(180, Color.Yellow)
                    pctColore3.BackColor = Color.FromArgb(180, Color.Black)

                    lblColore1.Text = "Resistenza massima"
                    lblColore2.Text = "Resistenza minima"
                    lblColore3.Text = "Resistenza non corretta"

                    Spegni(3)

                Case 9
                    pctColore1.BackColor = Color.FromArgb(180, Color.Red)
                    pctColore2.BackColor = Color.FromArgb(180, Color.Yellow)
                    pctColore3.BackColor = Color.FromArgb(180, Color.Black)

                    lblColore1.Text = "Ammettenza massima"
                    lblColore2.Text = "Ammettenza minima"
                    lblColore3.Text = "Ammettenza non corretta"

                    Spegni(3)

                ' Styles 10 and 11 have empty cases, so their entries keep their previous
                ' contents. The line above already hides the legend for them.
                Case 10
                Case 11
                Case 12

                    pctColore1.BackColor = Color.Red
                    pctColore2.BackColor = Color.Green
                    pctColore3.BackColor = Color.Blue
                    pctColore4.BackColor = Color.Black

                    lblColore1.Text = "Nessuna associazione"
                    lblColore2.Text = "1 associazione"
                    lblColore3.Text = "2 associazioni"
                    lblColore4.Text = ">2 associazioni"

                    Spegni(4)

            End Select
        Else
            ' In plant mode the legend appears only for Tag 1, and always with the same two
            ' entries.
            TableLayoutPanelLegendaStileElementi.Visible = ClGlobal.edificio.My_Settings_ColoriStrutture = 1

            lblColore1.Text = "Portata nulla"
            lblColore2.Text = "Non connesso"
            pctColore1.BackColor = Color.Blue
            pctColore2.BackColor = Color.Silver
            Spegni(2)

        End If
        TableLayoutPanelLegendaStileElementi.ResumeLayout()
    End Sub


End Class

End Namespace
