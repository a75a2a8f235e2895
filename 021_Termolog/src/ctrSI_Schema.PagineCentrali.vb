' Draws part of a Syncfusion diagram schema of the building's plant systems and gathers the plant
' lists it shows. disegno_InitDiagram adds the seven named layers and sets the scrolling, grid and
' rendering of Diagram1. DisegnaPannelloSolareTermico draws a solar thermal collector as a locked
' rounded box, a side strip and an icon, all appended to Diagram1's model.
' CalcolaPagineNavigazione shows page buttons and panels from the count of UnitàImmobiliari and
' the shared fields pagina and idCorrente. The getCentrali functions walk the global zones of a
' unit, read each zone's branches through the GetRam helpers, and return "plantGUID|systemCode"
' strings for the active plants in state "STATODIFATTO".
Imports Syncfusion.Windows.Forms.Diagram

Partial Public Class ctrSI_Schema
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Draws collector SolariTermici(j) as two locked shapes and an icon. The passed pannello gives
    ''' the box its position and size, and delta is the width of the side strip. The value returned
    ''' is the strip, not the passed box. With On Error Resume Next, any failing statement is
    ''' skipped and drawing continues.
    ''' </summary>
    Private Function DisegnaPannelloSolareTermico(pannello As RoundRect, j As Integer, delta As Single, guidcentrale As String) As RoundRect
        On Error Resume Next

        ' Corner radius for the side strip built below.
        Dim ctr As Single = 3

        pannello.LineStyle.LineColor = grigio112

        pannello.FillStyle.Color = Color.White
        pannello.FillStyle.ForeColor = grigio112


        ' The strip repeats this shadow offset and the alpha factor of 16, so both shapes cast the
        ' same faint shadow.
        pannello.ShadowStyle.OffsetX = 4.0F
        pannello.ShadowStyle.OffsetY = 4.0F

        pannello.ShadowStyle.Color = Color.Black
        pannello.ShadowStyle.ColorAlphaFactor = 16
        pannello.ShadowStyle.Visible = True
        ' All edits are locked: the user can select the shape but cannot move, resize, rotate or
        ' delete it.
        pannello.EditStyle.AllowDelete = False
        pannello.EditStyle.AllowChangeHeight = False
        pannello.EditStyle.AllowChangeWidth = False
        pannello.EditStyle.AllowMoveX = False
        pannello.EditStyle.AllowMoveY = False
        pannello.EditStyle.AllowRotate = False

        ' The name carries the collector GUID after an "X|" prefix. The strip gets the same name,
        ' so both shapes map back to one collector.
        pannello.Name = "X|" & TERMOLOG.Archivi.ClGlobal.edificio.SolariTermici(j).GUID
        pannello.Labels.Add(New Syncfusion.Windows.Forms.Diagram.Label)

        ' The text is built in steps: "H", "W" or "HW" for the services, then a line break and the
        ' name. With neither flag set, the label starts with the line break.
        If TERMOLOG.Archivi.ClGlobal.edificio.SolariTermici(j).boolServoH Then pannello.Labels(0).Text = "H"
        If TERMOLOG.Archivi.ClGlobal.edificio.SolariTermici(j).boolServoW Then pannello.Labels(0).Text &= "W"
        pannello.Labels(0).Text &= vbCrLf & TERMOLOG.Archivi.ClGlobal.edificio.SolariTermici(j).Nome
        pannello.Labels(0).FontStyle.Family = "Segoe UI"
        pannello.Labels(0).FontStyle.Size = 9.0!
        pannello.Labels(0).Position = Position.Center
        pannello.Labels(0).HorizontalAlignment = StringAlignment.Center
        pannello.Labels(0).UpdatePosition = True

        ' The box must be in the model before its BoundingRectangle is read below to place the
        ' strip.
        Diagram1.Model.AppendChild(pannello)

        ' The strip starts 4 units inside the box's right edge at the same top and is 4 units
        ' shorter. A box with Right 200, Top 50 and height 60, with delta 40, gives a strip at
        ' (196, 50) sized 40 by 56.
        Dim laltro As Single = pannello.BoundingRectangle.Height - 4
        Dim i As Single = pannello.BoundingRectangle.Right - 4
        Dim j1 As Single = pannello.BoundingRectangle.Top

        ' pannello is reused for the strip, so the function returns the strip rather than the box.
        pannello = New RoundRect(i, j1, delta, laltro, ctr)
        pannello.LineStyle.LineColor = grigio112

        pannello.FillStyle.Color = grigio230
        pannello.FillStyle.ForeColor = grigio112
        pannello.ShadowStyle.OffsetX = 4.0F
        pannello.ShadowStyle.OffsetY = 4.0F

        pannello.ShadowStyle.Color = Color.Black
        pannello.ShadowStyle.ColorAlphaFactor = 16
        pannello.ShadowStyle.Visible = True
        pannello.EditStyle.AllowDelete = False
        pannello.EditStyle.AllowChangeHeight = False
        pannello.EditStyle.AllowChangeWidth = False
        pannello.EditStyle.AllowMoveX = False
        pannello.EditStyle.AllowMoveY = False
        pannello.EditStyle.AllowRotate = False

        pannello.Name = "X|" & TERMOLOG.Archivi.ClGlobal.edificio.SolariTermici(j).GUID
        Diagram1.Model.AppendChild(pannello)

        Dim scell2 As New BitmapNode(My.Resources.schema_fotovoltaico)
        ' Height-to-width ratio of the image. The / operator on the two integers gives a floating
        ' result, so the aspect ratio is kept. An image of 100 by 50 gives 0.5, and with delta 40
        ' the icon is 32 by 16.
        Dim sLato2 As Single = (My.Resources.schema_fotovoltaico.Height / My.Resources.schema_fotovoltaico.Width)

        ' The icon is centred vertically in the strip. Horizontally it sits half a strip width
        ' plus 4 to the left of the strip's right edge.
        scell2.PinPoint = New PointF(pannello.BoundingRectangle.Right - delta / 2 - 4, pannello.BoundingRectangle.Top + (pannello.BoundingRectangle.Height / 2))
        scell2.Size = New SizeF(0.8 * delta, 0.8 * delta * sLato2)
        ' Zero line width keeps a border from being drawn around the bitmap.
        scell2.LineStyle.LineWidth = 0
        Diagram1.Model.AppendChild(scell2)

        Return pannello

    End Function


    Private Sub disegno_InitDiagram()
        ' Layers are added only to an empty model, so calling this again does not duplicate them.
        ' The names H, W, C, UI, PHV, Circuiti and Fotovoltaico, in this order, fix indexes 0 to
        ' 6.
        If Diagram1.Model.Layers.Count = 0 Then
            Diagram1.Model.Layers.Add(New Layer)
            Diagram1.Model.Layers.Add(New Layer)
            Diagram1.Model.Layers.Add(New Layer)
            Diagram1.Model.Layers.Add(New Layer)
            Diagram1.Model.Layers.Add(New Layer)
            Diagram1.Model.Layers.Add(New Layer)
            Diagram1.Model.Layers.Add(New Layer)

            Diagram1.Model.Layers(0).Name = "H"
            Diagram1.Model.Layers(1).Name = "W"
            Diagram1.Model.Layers(2).Name = "C"
            Diagram1.Model.Layers(3).Name = "UI"
            Diagram1.Model.Layers(4).Name = "PHV"
            Diagram1.Model.Layers(5).Name = "Circuiti"
            Diagram1.Model.Layers(6).Name = "Fotovoltaico"
        End If

        ' Rulers stay hidden, so the ruler colours set below only matter if the rulers are turned
        ' on.
        Diagram1.ShowRulers = False

        ' Define formatting for the ruler
        Diagram1.HorizontalRuler.BackgroundColor = Color.White
        Diagram1.VerticalRuler.BackgroundColor = Color.White

        CType(Diagram1, Syncfusion.Windows.Forms.ScrollControl).EnableIntelliMouse = True

        Diagram1.ScrollGranularity = 0.9

        CType(Diagram1, Syncfusion.Windows.Forms.ScrollControl).SmoothMouseWheelScrolling = False

        ' Increasing the SmallChange value of the horizontal scrollbar
        CType(Diagram1, Syncfusion.Windows.Forms.ScrollControl).HScrollBar.SmallChange = 200

        Diagram1.View.PageBorderStyle.ShowBorder = False

        ' Set the grid style
        Diagram1.View.Grid.GridStyle = Syncfusion.Windows.Forms.Diagram.GridStyle.Line

        ' Sets the dash style of the grid lines
        Diagram1.View.Grid.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot

        Diagram1.View.Grid.Color = Color.LightGray

        ' Set the vertical and horizontal spacing between the grid lines
        Diagram1.View.Grid.VerticalSpacing = 15
        ' The grid is hidden, so its style, colour and spacing apply only when Visible is set to
        ' True.
        Diagram1.View.Grid.Visible = False
        Diagram1.View.Grid.HorizontalSpacing = 15


        ' Line routing is on and bridging is off, so connectors are routed and no bridges are
        ' drawn where lines cross.
        Diagram1.Model.LineBridgingEnabled = False

        Diagram1.Model.LineRoutingEnabled = True

        ' Sets the rendering quality to high for better visual output
        Diagram1.Model.RenderingStyle.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality

        ' The document is 50 units larger than the client area in each direction: an 800 by 600
        ' client gives 850 by 650. MinimumSize below keeps the model at least as large as the
        ' client area at the time of the call.
        Diagram1.Model.DocumentSize = New Syncfusion.Windows.Forms.Diagram.PageSize(Diagram1.View.ClientRectangle.Size.Width + 50, Diagram1.View.ClientRectangle.Size.Height + 50)

        ' Disable the bounding constraint so that the node can be moved anywhere on the view
        Diagram1.Model.BoundaryConstraintsEnabled = False

        ' Define minimum size for the Diagram model using the dimensions of the view
        Diagram1.Model.MinimumSize = Diagram1.View.ClientRectangle.Size
        Diagram1.Model.BackgroundStyle.Color = Color.White
        Diagram1.Model.SizeToContent = False

        'Sets the rendering quality to high for better visual output
        Diagram1.Model.RenderingStyle.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        ' Set the page background color
        Diagram1.View.PageBorderStyle.ShowBorder = False
        Diagram1.View.PageBorderStyle.BorderColor = Color.White
        Diagram1.View.BackgroundColor = Color.White

        Diagram1.View.ScrollVirtualBounds = RectangleF.Empty

        ' Disable in-place editing
        Diagram1.Controller.InPlaceEditing = False
        ' With the default context menu and in-place editing off, the user cannot edit labels or
        ' use the built-in menu on the diagram.
        Diagram1.DefaultContextMenuEnabled = False


    End Sub


    ''' <summary>
    ''' Shows one button per page of UnitàImmobiliari, up to twelve, and checks the button of the
    ''' page that holds idCorrente. The side and bottom panels show only when there is more than one
    ''' page.
    ''' </summary>
    Private Sub CalcolaPagineNavigazione()
        Dim i As Integer
        ' With one unit or none, the count stays 1: a single button shows and the panels are
        ' hidden.
        Dim np As Integer = 1

        If TERMOLOG.Archivi.ClGlobal.edificio.UnitàImmobiliari.Count > 1 Then
            ' The page count is rounded up. 25 units with pagina 10 give 2.5, so 3
            ' pages; 20 units give 2.0, so 2 pages.
            np = CInt(Math.Ceiling(TERMOLOG.Archivi.ClGlobal.edificio.UnitàImmobiliari.Count / pagina))
        End If

        ' Layout is suspended so that the many visibility changes are applied in one pass at
        ' ResumeLayout.
        Me.SuspendLayout()

        ' Only buttons 1 to np are made visible. Page numbers above 12 match no Case and get no
        ' button, and buttons already visible are left as they are.
        For i = 1 To np
            Select Case i
                Case 1
                    btn1.Visible = True
                Case 2
                    btn2.Visible = True
                Case 3
                    btn3.Visible = True
                Case 4
                    btn4.Visible = True
                Case 5
                    btn5.Visible = True
                Case 6
                    btn6.Visible = True
                Case 7
                    btn7.Visible = True
                Case 8
                    btn8.Visible = True
                Case 9
                    btn9.Visible = True
                Case 10
                    btn10.Visible = True
                Case 11
                    btn11.Visible = True
                Case 12
                    btn12.Visible = True
            End Select
        Next


        ' All buttons are cleared first, so at most one ends up checked.
        btn1.Checked = False
        btn2.Checked = False
        btn3.Checked = False
        btn4.Checked = False
        btn5.Checked = False
        btn6.Checked = False
        btn7.Checked = False
        btn8.Checked = False
        btn9.Checked = False
        btn10.Checked = False
        btn11.Checked = False
        btn12.Checked = False

        ' CInt rounds to the nearest whole number, halves to even, instead of truncating.
        ' idCorrente 12 with pagina 10 gives 1.2, so 1, and btn2 is checked; a result above 11
        ' checks no button.
        Select Case CInt(idCorrente / pagina)
            Case 0
                btn1.Checked = True
            Case 1
                btn2.Checked = True
            Case 2
                btn3.Checked = True
            Case 3
                btn4.Checked = True
            Case 4
                btn5.Checked = True
            Case 5
                btn6.Checked = True
            Case 6
                btn7.Checked = True
            Case 7
                btn8.Checked = True
            Case 8
                btn9.Checked = True
            Case 9
                btn10.Checked = True
            Case 10
                btn11.Checked = True
            Case 11
                btn12.Checked = True
        End Select


        ' The three panels share one condition, so they show or hide together.
        PanelLeft.Visible = np > 1
        PanelRight.Visible = np > 1
        PanelBottom.Visible = np > 1

        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Lists the active H plants for the zones of unit ui as "plantGUID|systemCode" strings. For
    ''' each zone, systems are ordered by branch priority when the zone uses priorities, and only
    ''' the first plant bound to each system is taken. A plant is listed once per matching zone, so
    ''' entries can repeat. With On Error Resume Next, a failing statement is skipped; for example,
    ''' an Add with a key already in S drops that system for the zone.
    ''' </summary>
    Private Function getCentraliH(ui As String) As List(Of String)
        On Error Resume Next
        Dim nomi As New List(Of String)

        Dim zona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300
        ' Systems and plants are read once, outside the zone loop, and reused for every zone.
        Dim SI As Archivi.cl_Collezione_SistemaImpiantistico_H = TERMOLOG.Archivi.clGlobal.edificio.Get_SistemiImpiantistici_H_Attivi("STATODIFATTO")
        Dim ramificazione As TERMOLOG.Archivi.cl_Ramificazione_H

        Dim centrali As List(Of TERMOLOG.Archivi.cl_CentraleTermica) = TERMOLOG.Archivi.ClGlobal.edificio.Get_CentraliTermiche_Attive_H(TERMOLOG.Archivi.ClGlobal.prog, "STATODIFATTO")
        ' gb_Zone is walked from index 1 to gb_numZone, and zones that belong to other units are
        ' skipped.
        For i As Integer = 1 To TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
            With TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i)
                If .GUIDUI_ZR <> ui Then Continue For

                ' A fresh zone object is built for each zone and its branches are loaded, because
                ' GetRam_di_SI_H_corrente reads them from Ramificazioni_H.
                zona = New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp)
                zona.Id = .id
                zona.Recupera_Ramificazioni_2013()


                Dim S As New SortedList(Of Integer, Archivi.cl_SistemaImpiantistico_H)


                For y As Integer = 0 To SI.Count - 1
                    ' With prima True and creaSeNonEsiste False, this returns the zone's first
                    ' branch for the system, or Nothing, and adds nothing to the zone.
                    ramificazione = GetRam_di_SI_H_corrente(SI(y).GUID, zona, True, False)

                    ' If evaluates only the chosen branch, so NPriorita_SI_utilizzato is read only
                    ' when priorities are on. The key is the priority minus 1 when priorities are on,
                    ' else the position y.
                    S.Add(If(zona.boolSI_H_ConPriorita, CType(ramificazione, TERMOLOG.Archivi.cl_Ramificazione).NPriorita_SI_utilizzato - 1, y), SI(y))
                Next

                ' S(k) looks up by key, not by position, so the loop runs over the keys
                ' themselves and visits systems in key order, even when some are missing.
                For Each k As Integer In S.Keys
                    ' Or evaluates both sides, so the usage check runs even when IdZonaSelezionata
                    ' is nonzero. A nonzero value includes every system, whether or not the zone
                    ' uses it.
                    If IdZonaSelezionata <> 0 Or zona.Get_Utilizza_Un_SI_H(S(k).GUID, "STATODIFATTO") Then
                        'aggiungo tutte le centrali servite da sif
                        If Not centrali Is Nothing Then

                            ' Exit For keeps only the first plant bound to the system. A Nothing
                            ' plant list adds nothing.
                            For j As Integer = 0 To centrali.Count - 1
                                If centrali(j).GUID_SI_H = S(k).GUID Then
                                    nomi.Add(centrali(j).GUID & "|" & S(k).Codice)
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                Next
            End With
        Next

        Return nomi
    End Function
    ''' <summary>
    ''' Same as getCentraliH for cooling, skipping zones with RAFFassente. There is no On Error
    ''' here, so a duplicate key or, with priorities on, a Nothing branch raises to the caller.
    ''' </summary>
    Private Function getCentraliC(ui As String) As List(Of String)
        Dim nomi As New List(Of String)

        Dim zona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300
        Dim SI As Archivi.cl_Collezione_SistemaImpiantistico_C = TERMOLOG.Archivi.clGlobal.edificio.Get_SistemiImpiantistici_C_Attivi("STATODIFATTO")
        Dim ramificazione As TERMOLOG.Archivi.cl_Ramificazione_C


        Dim centrali As List(Of TERMOLOG.Archivi.cl_CentraleTermica) = TERMOLOG.Archivi.ClGlobal.edificio.Get_CentraliTermiche_Attive_C(TERMOLOG.Archivi.ClGlobal.prog, "STATODIFATTO")
        For i As Integer = 1 To TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
            With TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i)
                If .GUIDUI_ZR <> ui Then Continue For
                If .RAFFassente Then Continue For

                zona = New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp)
                zona.Id = .id
                zona.Recupera_Ramificazioni_2013()

                ' Keys follow the same rule as in getCentraliH, using boolSI_C_ConPriorita and the
                ' first C branch of each system.
                Dim S As New SortedList(Of Integer, Archivi.cl_SistemaImpiantistico_C)

                For y As Integer = 0 To SI.Count - 1
                    ramificazione = GetRam_di_SI_C_corrente(SI(y).GUID, zona, True, False)

                    S.Add(If(zona.boolSI_C_ConPriorita, CType(ramificazione, TERMOLOG.Archivi.cl_Ramificazione).NPriorita_SI_utilizzato - 1, y), SI(y))

                Next


                For Each k As Integer In S.Keys
                    ' As with H, a nonzero IdZonaSelezionata includes every C system, and only the
                    ' first plant with a matching GUID_SI_C is listed.
                    If IdZonaSelezionata <> 0 Or zona.Get_Utilizza_Un_SI_C(S(k).GUID, "STATODIFATTO") Then
                        'aggiungo tutte le centrali servite da sif
                        If Not centrali Is Nothing Then

                            For j As Integer = 0 To centrali.Count - 1
                                If centrali(j).GUID_SI_C = S(k).GUID Then
                                    nomi.Add(centrali(j).GUID & "|" & S(k).Codice)
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                Next
            End With
        Next

        Return nomi
    End Function
    ''' <summary>
    ''' Lists "plantGUID|systemCode" for the active W plants of unit ui and skips zones with
    ''' ACSassente set. Unlike H and C, systems are taken in collection order, with no branch lookup
    ''' or priority sort, so no key can clash.
    ''' </summary>
    Private Function getCentraliW(ui As String) As List(Of String)
        On Error Resume Next
        Dim nomi As New List(Of String)

        Dim zona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300
        Dim SI As Archivi.cl_Collezione_SistemaImpiantistico_W = TERMOLOG.Archivi.clGlobal.edificio.Get_SistemiImpiantistici_W_Attivi("STATODIFATTO")
        Dim centrali As List(Of TERMOLOG.Archivi.cl_CentraleTermica) = TERMOLOG.Archivi.ClGlobal.edificio.Get_CentraliTermiche_Attive_W(TERMOLOG.Archivi.ClGlobal.prog, "STATODIFATTO")

        For i As Integer = 1 To TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZone
            With TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_Zone(i)
                If .GUIDUI_ZR <> ui Then Continue For
                If .ACSassente Then Continue For

                zona = New TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300(TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp)
                zona.Id = .id
                zona.Recupera_Ramificazioni_2013()

                ' The zone object serves only Get_Utilizza_Un_SI_W here. Only the first plant
                ' whose GUID_SI_W matches each used system is added.
                For y As Integer = 0 To SI.Count - 1
                    If IdZonaSelezionata <> 0 Or zona.Get_Utilizza_Un_SI_W(SI(y).GUID, "STATODIFATTO") Then
                        'aggiungo tutte le centrali servite da sif
                        If Not centrali Is Nothing Then
                            For j As Integer = 0 To centrali.Count - 1
                                If centrali(j).GUID_SI_W = SI(y).GUID Then
                                    nomi.Add(centrali(j).GUID & "|" & SI(y).Codice)
                                    Exit For
                                End If
                            Next
                        End If
                    End If

                Next
            End With
        Next

        Return nomi

    End Function

    ''' <summary>
    ''' Returns an H branch of Zona for system guidSIF. With prima True it returns the first such
    ''' branch in Ramificazioni_H; otherwise it returns the next one, or a new branch when
    ''' creaSeNonEsiste is set. For GUID_SI values A, B, A with guidSIF A, the first loop stops at
    ''' index 0 and the second at index 2, so prima True returns index 0 and prima False returns
    ''' index 2.
    ''' </summary>
    Private Function GetRam_di_SI_H_corrente(guidSIF As String, Zona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300, prima As Boolean, creaSeNonEsiste As Boolean) As TERMOLOG.Archivi.cl_Ramificazione_H
        On Error Resume Next

        GetRam_di_SI_H_corrente = Nothing
        'cerco l'ultimo
        Dim i As Integer = 1
        Dim Ramificazione_prec As TERMOLOG.Archivi.cl_Ramificazione_H

        ' i takes the index of the first match so that the second loop can skip it. With no match,
        ' neither loop finds anything and both results stay Nothing.
        For f As Integer = 0 To Zona.Ramificazioni_H.Count - 1
            If Zona.Ramificazioni_H(f).GUID_SI = guidSIF Then
                i = f
                Ramificazione_prec = Zona.Ramificazioni_H(f)

                Exit For
            End If
        Next

        'cerco il penultimo

        Dim Ramificazione_att As TERMOLOG.Archivi.cl_Ramificazione_H = Nothing

        For h As Integer = 0 To Zona.Ramificazioni_H.Count - 1
            If Zona.Ramificazioni_H(h).GUID_SI = guidSIF And i <> h Then
                Ramificazione_att = Zona.Ramificazioni_H(h)

                Exit For
            End If
        Next

        ' With prima set, the result of the second search is ignored and no branch is created.
        If prima Then
            GetRam_di_SI_H_corrente = Ramificazione_prec
        Else
            ' When set, a new branch is built for the system, named with CreaNome_Default(1, H),
            ' and appended to Zona.Ramificazioni_H. It is returned in place of any second match
            ' found above, and the zone passed in is changed.
            If creaSeNonEsiste Then 'crea ramificaizone.
                Ramificazione_att = New TERMOLOG.Archivi.cl_Ramificazione_H(CType(TERMOLOG.Archivi.ClGlobal.edificio.SistemiImpiantistici_H.Find(guidSIF), TERMOLOG.Archivi.cl_SistemaImpiantistico).GUID)

                Ramificazione_att.Nome = TERMOLOG.Archivi.cl_Ramificazione.CreaNome_Default(1, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H)
                Zona.Ramificazioni_H.Add(Ramificazione_att)
            End If

            GetRam_di_SI_H_corrente = Ramificazione_att

        End If

    End Function

    ''' <summary>
    ''' C counterpart of GetRam_di_SI_H_corrente, searching Ramificazioni_C with the same search,
    ''' return and creation rules.
    ''' </summary>
    Private Function GetRam_di_SI_C_corrente(guidSIF As String, Zona As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300, prima As Boolean, creaSeNonEsiste As Boolean) As TERMOLOG.Archivi.cl_Ramificazione_C
        On Error Resume Next
        GetRam_di_SI_C_corrente = Nothing
        'cerco l'ultimo
        Dim i As Integer = 1
        Dim Ramificazione_prec As TERMOLOG.Archivi.cl_Ramificazione_C

        For f As Integer = 0 To Zona.Ramificazioni_C.Count - 1
            If Zona.Ramificazioni_C(f).GUID_SI = guidSIF Then
                i = f
                Ramificazione_prec = Zona.Ramificazioni_C(f)

                Exit For
            End If
        Next

        'cerco il penultimo

        Dim Ramificazione_att As TERMOLOG.Archivi.cl_Ramificazione_C = Nothing

        For h As Integer = 0 To Zona.Ramificazioni_C.Count - 1
            If Zona.Ramificazioni_C(h).GUID_SI = guidSIF And i <> h Then
                Ramificazione_att = Zona.Ramificazioni_C(h)

                Exit For
            End If
        Next

        If prima Then
            GetRam_di_SI_C_corrente = Ramificazione_prec
        Else

            ' Creation appends to Zona.Ramificazioni_C and replaces any second match, so the
            ' caller gets the new branch.
            If creaSeNonEsiste Then 'crea ramificaizone.

                Ramificazione_att = New TERMOLOG.Archivi.cl_Ramificazione_C(CType(TERMOLOG.Archivi.ClGlobal.edificio.SistemiImpiantistici_C.Find(guidSIF), TERMOLOG.Archivi.cl_SistemaImpiantistico).GUID)

                Ramificazione_att.Nome = TERMOLOG.Archivi.cl_Ramificazione.CreaNome_Default(1, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C)

                Zona.Ramificazioni_C.Add(Ramificazione_att)
            End If

            GetRam_di_SI_C_corrente = Ramificazione_att

        End If
    End Function

End Class
