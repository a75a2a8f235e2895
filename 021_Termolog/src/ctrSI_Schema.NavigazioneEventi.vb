' Handles navigation and mouse interaction for the plant-schema diagram, and exports it to a Word
' document. Each diagram node name encodes its kind and GUIDs split by "|". "C|guid" is a central,
' "U|guid" a unit and "P|guid" a photovoltaic panel, while "H|", "W|" or "C|" followed by unit and
' central GUIDs is a link between them. Hover handlers use that name as a key into three
' dictionaries of child indexes, thickening those children on enter and restoring them on leave.
' Clicks configure the context menu and store the node name in item Tags, and the menu handlers
' later read those Tags. The host is told what to do through the VaiA, Elimina and
' AggiungiCentrale events, and paging shifts idCorrente by pagina before calling Aggiorna.
Imports Syncfusion.Windows.Forms.Diagram
Imports Syncfusion.Windows.Forms.Diagram.Controls
Imports System.Drawing.Color
Imports System.Drawing.Imaging
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti

Partial Public Class ctrSI_Schema
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Both lists are rebuilt on every click of btnAggiungiImpianto from the selected unit nodes,
    ''' just before AggiungiCentrale is raised, so handlers of that event see the current selection.
    ''' </summary>
    Public listaZone As New List(Of String) 'GUIDZona
    Public listaUI As New List(Of String) 'GUIDUI
    Private grigio77 As Color = FromArgb(77, 77, 77)
    Private grigio112 As Color = FromArgb(112, 112, 112)
    Private grigio230 As Color = FromArgb(230, 230, 230)

    ''' <summary>
    ''' Holds the full name of the node last entered by the mouse, not the last clicked one, and is
    ''' set even for names without "|"; the go-to and activate menu items read it.
    ''' </summary>
    Private pLastGUID As String = ""

    Public Delegate Sub AggiungiCentraleEventHandler()
    Public Delegate Sub EliminaEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub VaiAEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Records the diagram as an EMF metafile, puts it under the title in a landscape Word
    ''' document, saves that as Schema_Impianto.doc in My Documents and opens it with the associated
    ''' application.
    ''' </summary>
    Public Sub stampaSuDOC()

        ' Under On Error Resume Next a failing step is skipped and the rest still runs, so
        ' Process.Start is reached even if drawing failed, but not if saving failed.
        On Error Resume Next

        Dim bmp As New Bitmap(Diagram1.Width, Diagram1.Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        Dim g As Graphics = Graphics.FromImage(bmp)
        ' The bitmap's device context serves only as the reference device for the metafile; it
        ' stays acquired until the export into g2 is done, and is released before g is disposed.
        Dim h As IntPtr = g.GetHdc

        Dim myMetafile As New Metafile(h, System.Drawing.Imaging.EmfType.EmfOnly)
        Dim g2 As Graphics = Graphics.FromImage(myMetafile)

        Diagram1.View.ExportDiagramToGraphics(g2)

        g.ReleaseHdc(h)
        g.Dispose()
        ' Disposing g2 ends recording, so the metafile holds the finished drawing before it is
        ' appended to the document.
        g2.Dispose()
        bmp.Dispose()

        Dim dlsDoc As New Syncfusion.DocIO.DLS.WordDocument

        Dim OCWordStile As New Syncfusion.DocIO.DLS.WCharacterStyle(dlsDoc)
        OCWordStile.CharacterFormat.Font = Programma.fontNuovo
        OCWordStile.Name = "Stile TERMOLOG"
        dlsDoc.Styles.Add(OCWordStile)

        Dim wordSection As Syncfusion.DocIO.DLS.IWSection = dlsDoc.AddSection
        wordSection.PageSetup.Orientation = Syncfusion.DocIO.DLS.PageOrientation.Landscape
        Dim paraDetStart As Syncfusion.DocIO.DLS.IWParagraph = wordSection.AddParagraph
        paraDetStart.ApplyStyle(OCWordStile.Name)
        paraDetStart.AppendText(lblTitolo.Text & vbNewLine & vbNewLine)

        Dim oPic As Syncfusion.DocIO.DLS.WPicture = paraDetStart.AppendPicture(myMetafile)
        ' Scale is a percentage tied to diagram width: a 1900 px diagram gives 55, and a 950 px
        ' one gives 110, so the printed width stays about the same. Height reuses it to keep the
        ' aspect ratio.
        oPic.WidthScale = 55 * (1900 / Diagram1.Width)
        oPic.HeightScale = oPic.WidthScale
        oPic.HorizontalAlignment = Syncfusion.DocIO.ShapeHorizontalAlignment.Center


        Dim sPath As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "Schema_Impianto.doc")
        ' Clearing drops any error left by the drawing steps, so Err.Number afterwards reflects
        ' only Save.
        Err.Clear()
        dlsDoc.Save(sPath, Syncfusion.DocIO.FormatType.Doc)
        Dim bSalvato As Boolean = (Err.Number = 0)
        myMetafile.Dispose()

        If bSalvato Then Process.Start(sPath)

    End Sub

    ''' <summary>
    ''' Moves forward one page; if that passes idMax the step is undone. With pagina 10, idCorrente
    ''' 20 and idMax 25, it goes to 30 and then back to 20.
    ''' </summary>
    Public Sub Avanti()
        idCorrente += pagina
        If idCorrente > idMax Then idCorrente -= pagina
        If idCorrente < 0 Then idCorrente = 0
        Aggiorna()
    End Sub

    ''' <summary>
    ''' Moves back one page, clamped at zero; with pagina 10, idCorrente 5 becomes -5 and then 0.
    ''' </summary>
    Public Sub Indietro()
        idCorrente -= pagina
        If idCorrente < 0 Then idCorrente = 0
        Aggiorna()
    End Sub

    Private Enum ELAYERS
        H
        W
        C
        UI
        G
        Circuiti
        Phv
    End Enum


    ''' <summary>
    ''' Shows the entity name as a tooltip and thickens the node and its related children to width
    ''' 5; EventSink_NodeMouseLeave must compute the same key so it resets exactly these.
    ''' </summary>
    Private Sub EventSink_NodeMouseEnter(evtArgs As NodeMouseEventArgs)
        On Error Resume Next

        Dim Tooltip As String
        Dim NodeNoTipo As String = evtArgs.Node.Name
        Dim UI_Guid As String = ""
        Dim Cen_Guid As String = ""
        Dim Link_Guid As String = ""
        ' Stored before the "|" check, so a plain node still replaces the last hovered name.
        pLastGUID = NodeNoTipo

        If NodeNoTipo.Contains("|") Then

            ' For two-part names this is the entity GUID. For link names it is the unit GUID, and
            ' the link case later swaps in segment 2, the central GUID.
            NodeNoTipo = NodeNoTipo.Split("|")(1)

            Select Case True
                ' Order matters: "C|" prefixes both centrals and cooling links. "C|abc" has 2
                ' parts and is a central, while "C|u1|c1" has 3 parts, fails here and reaches the
                ' link case below.
                Case evtArgs.Node.Name.StartsWith("C|") AndAlso evtArgs.Node.Name.Split("|").Length < 3
                    Tooltip = ClGlobal.edificio.CentraliTermiche.Find(NodeNoTipo).Nome
                    Cen_Guid = evtArgs.Node.Name
                Case evtArgs.Node.Name.StartsWith("U|")
                    Tooltip = ClGlobal.edificio.UnitàImmobiliari.Find(NodeNoTipo).Nome
                    UI_Guid = evtArgs.Node.Name
                Case evtArgs.Node.Name.StartsWith("P|")
                    ' Panel names go into UI_Guid, so their children are looked up in
                    ' pDizionarioUI, alongside unit names.
                    Tooltip = ClGlobal.edificio.SolariFotovoltaici.Find(NodeNoTipo).Nome
                    UI_Guid = evtArgs.Node.Name
                Case evtArgs.Node.Name.StartsWith("H|") OrElse evtArgs.Node.Name.StartsWith("C|") OrElse evtArgs.Node.Name.StartsWith("W|")
                    Tooltip = ClGlobal.edificio.UnitàImmobiliari.Find(NodeNoTipo).Nome
                    NodeNoTipo = evtArgs.Node.Name.Split("|")(2)
                    ' A link tooltip reads like "Unit A è connessa a [Central B]", with the unit
                    ' from segment 1 and the central from segment 2.
                    Tooltip = Tooltip & String.Format(" è connessa a [{0}]", ClGlobal.edificio.CentraliTermiche.Find(NodeNoTipo).Nome)
                    Link_Guid = evtArgs.Node.Name
                Case Else
                    Tooltip = ""
            End Select

            ToolTip1.SetToolTip(Diagram1, Tooltip)

            ' If a lookup failed, On Error Resume Next skipped the assignment and Tooltip is
            ' Nothing; in VB that compares equal to "", so the tooltip is switched off.
            ToolTip1.Active = Tooltip <> ""

            ' Bitmap nodes get the tooltip but no highlighting; exiting here, before BeginUpdate,
            ' leaves no update batch open.
            If TypeOf evtArgs.Node Is BitmapNode Then Exit Sub

            ' BeginUpdate and EndUpdate batch all width changes into a single redraw.
            Diagram1.BeginUpdate()


            evtArgs.Node.LineStyle.LineWidth = 5

            If UI_Guid <> "" Then
                For Each ic In pDizionarioUI(UI_Guid)
                    ' Entries of -1 are skipped rather than passed to GetChild.
                    If ic = -1 Then Continue For
                    Diagram1.Model.GetChild(ic).LineStyle.LineWidth = 5
                Next
            End If

            If Cen_Guid <> "" Then
                For Each ic In pDizionarioCen(Cen_Guid)
                    If ic = -1 Then Continue For
                    Diagram1.Model.GetChild(ic).LineStyle.LineWidth = 5
                Next
            End If

            If Link_Guid <> "" Then
                For Each ic In pDizionarioLink(Link_Guid)
                    If ic = -1 Then Continue For
                    Diagram1.Model.GetChild(ic).LineStyle.LineWidth = 5
                Next
            End If

            Diagram1.EndUpdate()

        Else

            ToolTip1.Active = False

        End If

    End Sub

    ''' <summary>
    ''' Mirrors EventSink_NodeMouseEnter with width 1. The links case only sets the key here,
    ''' because no tooltip text is needed on leave.
    ''' </summary>
    Private Sub EventSink_NodeMouseLeave(evtArgs As NodeMouseEventArgs)
        On Error Resume Next


        Dim Tooltip As String
        Dim NodeNoTipo As String = evtArgs.Node.Name
        Dim UI_Guid As String = ""
        Dim Cen_Guid As String = ""
        Dim Link_Guid As String = ""


        If NodeNoTipo.Contains("|") Then

            NodeNoTipo = NodeNoTipo.Split("|")(1)

            Select Case True
                Case evtArgs.Node.Name.StartsWith("C|") AndAlso evtArgs.Node.Name.Split("|").Length < 3
                    Tooltip = ClGlobal.edificio.CentraliTermiche.Find(NodeNoTipo).Nome
                    Cen_Guid = evtArgs.Node.Name
                Case evtArgs.Node.Name.StartsWith("U|")
                    Tooltip = ClGlobal.edificio.UnitàImmobiliari.Find(NodeNoTipo).Nome
                    UI_Guid = evtArgs.Node.Name
                Case evtArgs.Node.Name.StartsWith("P|")
                    Tooltip = ClGlobal.edificio.SolariFotovoltaici.Find(NodeNoTipo).Nome
                    UI_Guid = evtArgs.Node.Name
                Case evtArgs.Node.Name.StartsWith("H|") OrElse evtArgs.Node.Name.StartsWith("C|") OrElse evtArgs.Node.Name.StartsWith("W|")
                    Link_Guid = evtArgs.Node.Name
                Case Else
                    Tooltip = ""
            End Select

            If Not TypeOf evtArgs.Node Is BitmapNode Then

                Diagram1.BeginUpdate()

                evtArgs.Node.LineStyle.LineWidth = 1

                If UI_Guid <> "" Then
                    For Each ic In pDizionarioUI(UI_Guid)
                        If ic = -1 Then Continue For
                        Diagram1.Model.GetChild(ic).LineStyle.LineWidth = 1
                    Next
                End If

                If Cen_Guid <> "" Then
                    For Each ic In pDizionarioCen(Cen_Guid)
                        If ic = -1 Then Continue For
                        Diagram1.Model.GetChild(ic).LineStyle.LineWidth = 1
                    Next
                End If

                If Link_Guid <> "" Then
                    For Each ic In pDizionarioLink(Link_Guid)
                        If ic = -1 Then Continue For
                        Diagram1.Model.GetChild(ic).LineStyle.LineWidth = 1
                    Next
                End If

                Diagram1.EndUpdate()

            End If

        End If


        ' Runs for every node, including names without "|" and bitmap nodes.
        ToolTip1.Active = False


    End Sub


    ''' <summary>
    ''' Resets the menu to its disabled defaults, then enables items by node kind and stores the
    ''' node name in their Tags for the menu handlers. Only "|" names clear the selection and become
    ''' the sole selected node.
    ''' </summary>
    Private Sub EventSink_NodeClick(evtArgs As NodeMouseEventArgs)
        On Error Resume Next
        Dim Tooltip As String = String.Empty
        Dim NodeNoTipo As String = evtArgs.Node.Name
        Dim UI_Guid As String = ""
        Dim Cen_Guid As String = ""
        Dim Link_Guid As String = ""

        EliminaToolStripMenuItem.Enabled = False
        EliminaToolStripMenuItem.Text = "Elimina"

        SpostaToolStripMenuItem.Enabled = False

        Dim bVaiA As Boolean
        Dim bDisattiva As Boolean
        If NodeNoTipo.Contains("|") Then
            Diagram1.Controller.SelectionList.Clear()

            NodeNoTipo = NodeNoTipo.Split("|")(1)

            Select Case True
                ' Centrals are the only kind that enables Sposta; unit nodes select and allow
                ' go-to but leave Elimina disabled.
                Case evtArgs.Node.Name.StartsWith("C|") AndAlso evtArgs.Node.Name.Split("|").Length < 3
                    Tooltip = ClGlobal.edificio.CentraliTermiche.Find(NodeNoTipo).Nome
                    Cen_Guid = evtArgs.Node.Name
                    bVaiA = True

                    Diagram1.Controller.SelectionList.Add(evtArgs.Node)

                    EliminaToolStripMenuItem.Enabled = True
                    EliminaToolStripMenuItem.Text = String.Format("Elimina la centrale [{0}]", Tooltip)
                    EliminaToolStripMenuItem.Tag = evtArgs.Node.Name

                    SpostaToolStripMenuItem.Enabled = True
                    SpostaToolStripMenuItem.Tag = evtArgs.Node.Name

                Case evtArgs.Node.Name.StartsWith("U|")
                    Tooltip = ClGlobal.edificio.UnitàImmobiliari.Find(NodeNoTipo).Nome
                    UI_Guid = evtArgs.Node.Name
                    bVaiA = True

                    Diagram1.Controller.SelectionList.Add(evtArgs.Node)

                Case evtArgs.Node.Name.StartsWith("P|")
                    Tooltip = ClGlobal.edificio.SolariFotovoltaici.Find(NodeNoTipo).Nome
                    UI_Guid = evtArgs.Node.Name
                    bVaiA = True

                    Diagram1.Controller.SelectionList.Add(evtArgs.Node)

                    EliminaToolStripMenuItem.Enabled = True
                    EliminaToolStripMenuItem.Text = String.Format("Elimina il pannello fotovoltaico [{0}]", Tooltip)
                    EliminaToolStripMenuItem.Tag = evtArgs.Node.Name

                ' Three-part names from any service reach this case, and only it sets bDisattiva.
                Case evtArgs.Node.Name.StartsWith("H|") OrElse evtArgs.Node.Name.StartsWith("C|") OrElse evtArgs.Node.Name.StartsWith("W|")
                    Link_Guid = evtArgs.Node.Name
                    bDisattiva = True

                    Diagram1.Controller.SelectionList.Add(evtArgs.Node)

                    EliminaToolStripMenuItem.Enabled = True
                    EliminaToolStripMenuItem.Text = String.Format("Elimina il sistema impiantistico", Tooltip)
                    EliminaToolStripMenuItem.Tag = evtArgs.Node.Name

                Case Else
                    Tooltip = ""
            End Select

        End If

        ' Disattiva requires a link node and a service index other than 1, the index for which
        ' DisattivaIlCircuito changes no branch.
        AggiungiUnCircuitoToolStripMenuItem.Enabled = True
        DisattivaIlCircuitoToolStripMenuItem.Enabled = bDisattiva And cmbServizio.SelectedIndex <> 1
        If bDisattiva Then DisattivaIlCircuitoToolStripMenuItem.Tag = evtArgs.Node.Name
        VaiAllelementoSelezionatoToolStripMenuItem.Enabled = bVaiA

    End Sub

    ''' <summary>
    ''' A double-click goes straight to navigation, using the node's own name, not pLastGUID.
    ''' </summary>
    Private Sub EventSink_NodeDoubleClick(evtArgs As NodeMouseEventArgs)
        On Error Resume Next
        Dim pguid As String = evtArgs.Node.Name
        VaiAllElementoSelezionato(pguid)

    End Sub

    ''' <summary>
    ''' Expects a link name "K|unitGUID|centralGUID". The service comes from cmbServizio's index (0
    ''' H, 1 W, 2 C), not from the K prefix. It exits if the central is missing, does not serve that
    ''' service, or has an empty SI GUID.
    ''' </summary>
    Private Sub DisattivaIlCircuito(guid As String)
        On Error Resume Next
        Dim guidUI As String = guid.Split("|")(1)
        Dim guidCen As String = guid.Split("|")(2)
        Dim guidSI As String = String.Empty

        Dim Centrale As cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(guidCen)
        If Centrale Is Nothing Then Exit Sub

        Select Case cmbServizio.SelectedIndex
            Case 0
                If Centrale.Serve_H Then
                    guidSI = Centrale.GUID_SI_H
                Else : Exit Sub
                End If
            Case 1
                If Centrale.Serve_W Then
                    guidSI = Centrale.GUID_SI_W
                Else : Exit Sub
                End If
            Case 2
                If Centrale.Serve_C Then
                    guidSI = Centrale.GUID_SI_C
                Else : Exit Sub
                End If
        End Select

        If guidSI = "" Then Exit Sub

        ' Zones are indexed from 1 through gb_numZone inclusive; every zone of the unit is
        ' processed, not just the first match.
        For ij As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
            Dim z = ClGlobal.prog.IstanzaProprieta.gb_Zone(ij)
            If z.GUIDUI_ZR = guidUI Then


                ' Each matching zone gets a working object built from its Id and GUID. Branches
                ' are loaded, changed, then saved, so the change persists only through
                ' Salva_Ramificazioni_2013.
                Dim zona As New clZonaRiscaldata_11300(ClGlobal.prog, ClGlobal.folderTemp) With {.Id = z.id, .GUID = z.GUIDZona}

                zona.Recupera_Ramificazioni_2013()


                ' For index 1 no branch is changed, though the zone's branches are still loaded
                ' and saved.
                Select Case cmbServizio.SelectedIndex
                    Case 0
                        CType(GetRam_di_SI_H_corrente(guidSI, zona, True, False), cl_Ramificazione).boolAttiva_2013 = False
                    Case 1
                    Case 2
                        CType(GetRam_di_SI_C_corrente(guidSI, zona, True, False), cl_Ramificazione).boolAttiva_2013 = False
                End Select



                zona.Salva_Ramificazioni_2013()


            End If
        Next


    End Sub

    ''' <summary>
    ''' Raises VaiA with the full node name as sender for C|, U|, P| and X| prefixes and ignores the
    ''' rest. Since "C|" is not length-checked here, a three-part cooling link name also raises
    ''' VaiA.
    ''' </summary>
    Private Sub VaiAllElementoSelezionato(guid As String)

        If guid.Contains("|") Then
            Select Case True
                Case guid.StartsWith("C|")
                    RaiseEvent VaiA(guid, New System.EventArgs)
                Case guid.StartsWith("U|")
                    RaiseEvent VaiA(guid, New System.EventArgs)
                Case guid.StartsWith("P|")
                    RaiseEvent VaiA(guid, New System.EventArgs)
                Case guid.StartsWith("X|")
                    RaiseEvent VaiA(guid, New System.EventArgs)
                Case Else
            End Select
        End If

    End Sub

    Private Sub ButtonX1_Click(sender As System.Object, e As System.EventArgs) Handles btnIndietro.Click
        Indietro()
    End Sub

    Private Sub ButtonX2_Click(sender As System.Object, e As System.EventArgs) Handles btnAvanti.Click
        Avanti()
    End Sub

    Private Sub cmbServizio_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbServizio.SelectionChangeCommitted
        Aggiorna()
    End Sub

    ''' <summary>
    ''' The Decimal Value converts to Integer; idCorrente is kept and Aggiorna works from it with
    ''' the new page size.
    ''' </summary>
    Private Sub NumericUpDown1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtNumElementiPerPagina.ValueChanged
        pagina = txtNumElementiPerPagina.Value
        Aggiorna()
    End Sub

    Private Sub ButtonX3_Click(sender As System.Object, e As System.EventArgs) Handles btnRefresh.Click
        Aggiorna()
    End Sub


    ''' <summary>
    ''' Collects each selected unit's GUID and the GUID of every zone whose GUIDUI_ZR matches it,
    ''' then raises AggiungiCentrale for the host to read listaUI and listaZone.
    ''' </summary>
    Private Sub ButtonX4_Click(sender As System.Object, e As System.EventArgs) Handles btnAggiungiImpianto.Click
        On Error Resume Next

        listaZone.Clear()
        listaUI.Clear()

        For i As Integer = 0 To Diagram1.Controller.SelectionList.Count - 1
            Dim N As Node = Diagram1.Controller.SelectionList(i)
            Dim c As String
            If N.Name.StartsWith("U|") Then
                ' Dropping the two-character "U|" prefix leaves the unit GUID, e.g. "U|abc" gives
                ' "abc".
                c = N.Name.Substring(2)
                listaUI.Add(c)
                For k As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
                    If ClGlobal.prog.IstanzaProprieta.gb_Zone(k).GUIDUI_ZR = c Then
                        listaZone.Add(ClGlobal.prog.IstanzaProprieta.gb_Zone(k).GUIDZona)
                    End If
                Next

            End If
        Next

        RaiseEvent AggiungiCentrale()

    End Sub

    Private Sub Panel1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelToolbarTop.Paint, PanelTitoloTop.Paint
        Dim pnl As Control = DirectCast(sender, Control)
        ' Width and height minus one keep the right and bottom edges of the border inside the
        ' panel.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, pnl.Width - 1, pnl.Height - 1)

    End Sub

    ''' <summary>
    ''' A user pick raises both this and SelectionChangeCommitted, so Aggiorna runs twice;
    ''' programmatic index changes raise only this one.
    ''' </summary>
    Private Sub cmbServizio_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbServizio.SelectedIndexChanged
        Aggiorna()
    End Sub

    ''' <summary>
    ''' Twelve page buttons act as a radio group; button n sets idCorrente to (n-1)*pagina. With
    ''' pagina 10 and idMax 25, btn4 gives 30, which one page back makes 20.
    ''' </summary>
    Private Sub btn1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn9.Click, btn8.Click, btn7.Click, btn12.Click, btn11.Click, btn10.Click, btn3.Click, btn2.Click, btn1.Click, btn6.Click, btn5.Click, btn4.Click

        On Error Resume Next

        btn1.Checked = (sender Is btn1)
        btn2.Checked = (sender Is btn2)
        btn3.Checked = (sender Is btn3)
        btn4.Checked = (sender Is btn4)
        btn5.Checked = (sender Is btn5)
        btn6.Checked = (sender Is btn6)
        btn7.Checked = (sender Is btn7)
        btn8.Checked = (sender Is btn8)
        btn9.Checked = (sender Is btn9)
        btn10.Checked = (sender Is btn10)
        btn11.Checked = (sender Is btn11)
        btn12.Checked = (sender Is btn12)

        Select Case True
            Case (sender Is btn1)
                idCorrente = 0
            Case (sender Is btn2)
                idCorrente = 1 * pagina
            Case (sender Is btn3)
                idCorrente = 2 * pagina
            Case (sender Is btn4)
                idCorrente = 3 * pagina
            Case (sender Is btn5)
                idCorrente = 4 * pagina
            Case (sender Is btn6)
                idCorrente = 5 * pagina
            Case (sender Is btn7)
                idCorrente = 6 * pagina
            Case (sender Is btn8)
                idCorrente = 7 * pagina
            Case (sender Is btn9)
                idCorrente = 8 * pagina
            Case (sender Is btn10)
                idCorrente = 9 * pagina
            Case (sender Is btn11)
                idCorrente = 10 * pagina
            Case (sender Is btn12)
                idCorrente = 11 * pagina
        End Select

        If idCorrente > idMax Then idCorrente -= pagina
        If idCorrente < 0 Then idCorrente = 0

        Aggiorna()
    End Sub

    Private Sub AggiungiUnCircuitoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AggiungiUnCircuitoToolStripMenuItem.Click
        ' Reuses the button's handler so the menu gathers the same selection and raises the same
        ' event.
        btnAggiungiImpianto.PerformClick()
    End Sub

    Private Sub DisattivaIlCircuitoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DisattivaIlCircuitoToolStripMenuItem.Click

        ' The Tag holds the link name stored by EventSink_NodeClick; Aggiorna then redraws with
        ' the changed branch state.
        DisattivaIlCircuito(DisattivaIlCircuitoToolStripMenuItem.Tag)
        Aggiorna()

    End Sub

    Private Sub VaiAllelementoSelezionatoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VaiAllelementoSelezionatoToolStripMenuItem.Click
        ' Navigates to the last hovered node, which may differ from the one clicked before opening
        ' the menu.
        VaiAllElementoSelezionato(pLastGUID)
    End Sub


    Private Sub AttivaUnCircuitoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AttivaUnCircuitoToolStripMenuItem.Click
        On Error Resume Next
        With New frmSI_AttivaDisattivavb

            Select Case cmbServizio.SelectedIndex
                Case 0
                    .Servizio = clDati.E_SINGOLO_SERVIZIO.H
                Case 1
                    .Servizio = clDati.E_SINGOLO_SERVIZIO.W
                Case 2
                    .Servizio = clDati.E_SINGOLO_SERVIZIO.C
            End Select

            ' Segment 1 is the unit GUID for both "U|unit" and three-part link names; it throws
            ' for names without "|", and On Error Resume Next then moves on.
            .GUIDUI = pLastGUID.Split("|")(1)

            ' Aggiorna runs only when the dialog returns OK; the form is disposed either way.
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Aggiorna()
            End If
            .Dispose()

        End With
    End Sub

    Private Sub Diagram1_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Diagram1.MouseUp
        If e.Button = MouseButtons.Right Then
            ' The menu opens at the cursor in screen coordinates, with items already set by the
            ' preceding EventSink_NodeClick.
            ContextMenuStrip1.Show(Diagram1.PointToScreen(e.Location))
        End If
    End Sub

    ''' <summary>
    ''' Number of elements per page; paging buttons and txtNumElementiPerPagina use and change it.
    ''' </summary>
    Private pagina As Integer = 10

    ''' <summary>
    ''' Each maps a full node name to indexes of Diagram1.Model children to highlight with it.
    ''' pDizionarioUI is keyed by U| and P| names, pDizionarioCen by two-part C| names,
    ''' pDizionarioLink by three-part link names. An index of -1 is skipped.
    ''' </summary>
    Private pDizionarioUI As New Dictionary(Of String, List(Of Integer))
    Private pDizionarioCen As New Dictionary(Of String, List(Of Integer))
    Private pDizionarioLink As New Dictionary(Of String, List(Of Integer))

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' initForm runs after InitializeComponent, so the designer's controls already exist.
        initForm()

    End Sub

    ''' <summary>
    ''' Reads the node name from the Tag set on click. Centrals and panels raise Elimina with that
    ''' name, and units only get a message. For links the central's SI GUID for that prefix is
    ''' appended, e.g. "H|u|c" becomes "H|u|c|siH"; no event is raised if the central is gone.
    ''' </summary>
    Private Sub EliminaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EliminaToolStripMenuItem.Click

        On Error Resume Next

        Dim sender2 As String = EliminaToolStripMenuItem.Tag.ToString

        Dim guid As String = sender2.Split("|")(1)

        Select Case True
            ' Must precede the "C|" link case below, which would otherwise also match central
            ' names.
            Case sender2.StartsWith("C|") AndAlso sender2.Split("|").Length < 3
                RaiseEvent Elimina(sender2, New System.EventArgs)
            Case sender2.StartsWith("U|")
                MsgBox("Per eliminare una unità immobiliare vai nella pagina delle Zone", MsgBoxStyle.Information, My.Resources.Attenzione)
            Case sender2.StartsWith("P|")
                RaiseEvent Elimina(sender2, New System.EventArgs)
            Case sender2.StartsWith("H|")
                Dim c As cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(sender2.Split("|")(2))
                If Not c Is Nothing Then RaiseEvent Elimina(sender2 & "|" & c.GUID_SI_H, New System.EventArgs)
            Case sender2.StartsWith("W|")
                Dim c As cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(sender2.Split("|")(2))
                If Not c Is Nothing Then RaiseEvent Elimina(sender2 & "|" & c.GUID_SI_W, New System.EventArgs)
            Case sender2.StartsWith("C|")
                Dim c As cl_CentraleTermica = ClGlobal.edificio.CentraliTermiche.Find(sender2.Split("|")(2))
                If Not c Is Nothing Then RaiseEvent Elimina(sender2 & "|" & c.GUID_SI_C, New System.EventArgs)
            Case Else
        End Select

        ' Runs after every branch, including the message-only unit case.
        Aggiorna()

    End Sub
End Class
