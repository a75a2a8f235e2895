' Turns mouse presses and moves on the D2DImpianto drawing control into panning and drawing
' feedback. On a press, the middle button (or the left button in pan mode) records the pixel
' position as the pan anchor. Any other press stores the press point, switches to guide insertion
' when it lands in the ruler strip, and in selection mode starts a right-click timer. On a move,
' the pixel position goes through hitTest, is converted to user coordinates, and then either
' shifts the building by the pixel delta or updates the pointer, construction line, coordinate
' readout or ghost element for the current p_Modo. Both handlers share the pan anchor, and
' pZoomWheel with pStartTimeZoom lets a later move leave fast-redraw mode.
Imports Bralerex.XCAD2D
Imports Bralerex.XCAD2D.D2D.Entities

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits UserControl

    ''' <summary>
    ''' Pixel X of the last pan position, paired with p_ymid. A zero in either coordinate means "no
    ''' anchor", so a press or move exactly on pixel column 0 or row 0 only records the position and
    ''' does not pan.
    ''' </summary>
    Private p_xmid!



#Region " EVENTI MOUSE DOWN "

    ''' <summary>
    ''' Cattura le coordinate del clic dopo aver premuto il pulsante del mouse
    ''' </summary>
    Private Sub D2DImpianto_eMouseDown(ByVal sender As Object, ByVal e As D2DMouseEventArgs) Handles D2DImpianto.eMouseDown
        ' Each failing statement is skipped and execution carries on, so a failure during the
        ' redraw still lets the anchors be stored and focus be restored.
        On Error Resume Next

        ' Uses non-short-circuit Or. The condition holds for the middle button in any mode, but
        ' for the left button only in pan mode.
        If e.Button = Windows.Forms.MouseButtons.Middle Or (p_Modo = E_MODO.E_PAN And e.Button = Windows.Forms.MouseButtons.Left) Then
            D2DImpianto.CursoreCorrente = Cursors.SizeAll
            ' A redraw happens only when an anchor exists and the press differs from it. For
            ' example, anchor (100,50) and press (100,50) gives no redraw.
            If p_xmid <> 0.0! And p_ymid <> 0.0! Then
                D2DImpianto.goFAST = True
                ' The cursor marker and its text are cleared before the fast redraw so they are
                ' not painted during the pan.
                D2DImpianto.PosizioneMouse_LCroce = 0
                D2DImpianto.PosizioneMouse_Testo = ""
                If (e.X - p_xmid) <> 0.0! Or (e.Y - p_ymid) <> 0.0! Then D2DImpianto.invalidateBufferedGraphics() : Aggiorna(False)
            End If
            p_xmid = e.X : p_ymid = e.Y
            ' p_xmid2/p_ymid2 get the same press position; the move handler never changes them.
            p_xmid2 = e.X : p_ymid2 = e.Y

        Else

            ' The move handler measures the left-drag distance from this point.
            p_rmd = New PointF(e.X, e.Y)

            ' The same hRuler width is tested against both axes, so a press in the top or left
            ' ruler band switches the mode before the Select below. The selection-mode branch
            ' therefore no longer runs for that press.
            If e.Y < D2DImpianto.hRuler OrElse e.X < D2DImpianto.hRuler Then
                p_Modo = E_MODO.E_INSERT_GUIDA_F
                D2DImpianto.MostraTestoGuida = True
                D2DImpianto.StopSelecting()
            End If

            Select Case p_Modo
                Case E_MODO.E_SELEZIONA
                    Select Case e.Button
                        Case Windows.Forms.MouseButtons.Right
                            ' The right-click timer starts only when neither pViewer nor
                            ' pSostenibilita is set.
                            If Not pViewer Then
                                If Not pSostenibilita Then ctrTimerClicDestro.Start()
                            End If
                        Case Else

                    End Select

            End Select
        End If

        ' Gives the drawing control focus so that following keyboard input reaches it.
        Me.D2DImpianto.Focus()

        Return


    End Sub

#End Region
    ''' <summary>
    ''' Clears the building's drawing selection first, so the properties panel then refreshes
    ''' against the emptied selection.
    ''' </summary>
    Private Sub D2DImpianto_eDeselectAll() Handles D2DImpianto.eDeselectAll
        Edificio_DeselezionaDisegno()
        Call selezione_MostraProprietà()

    End Sub

#Region " EVENTI MOUSE MOVE "
    ''' <summary>
    ''' Cattura il movimento del mouse in pixel e successivamente in user
    ''' </summary>
    Private Sub D2DImpianto_eMouseMove(ByVal sender As Object, ByVal e As D2DMouseEventArgs) Handles D2DImpianto.eMouseMove

        On Error Resume Next



        ' A pan step sets pZoomWheel and a timestamp. The first move more than 300 ms later (for
        ' example, started at 1000, now 1350) drops fast mode, redraws fully and returns without
        ' snapping or any mode update.
        If pZoomWheel Then
            If Math.Abs(pStartTimeZoom - My.Computer.Clock.TickCount) > 300 Then
                D2DImpianto.goFAST = False
                pZoomWheel = False
                D2DImpianto.invalidateBufferedGraphics() : Aggiorna(False)
                Return
            End If
        End If


        '### 20190918 aggiustamento snap ### 
        Dim Zoom_InvertDX As Boolean

        Dim attiva_segnala As Boolean
        ' After each hitTest only xNOAGG/yNOAGG are copied back into Pxp/Pyp; xAGG, yAGG and
        ' attiva_segnala are not read again in this handler.
        Dim xAGG, yAGG, xNOAGG, yNOAGG As Single

        '### ###

        If p_Modo = E_MODO.E_SELEZIONA Then

            If e.Button = Windows.Forms.MouseButtons.Left Then ' HAI PREMUTO PER SELEZIONE AREE
                ' True once the left drag has left p_rmd by more than 2 pixels on either axis.
                ' From (10,10), a move to (13,10) gives true, but (12,12) gives false.
                Zoom_InvertDX = (Math.Abs(p_rmd.X - e.X) > 2 OrElse Math.Abs(p_rmd.Y - e.Y) > 2)
                ' During a left drag with nothing selected, hitTest is skipped and Pxp/Pyp keep
                ' their previous values.
                If D2DImpianto.GetSelectedShape.Count > 0 Then
                    '###############################################################################
                    'AGGANCIO A PUNTI Edificio e Planimetria
                    xAGG = e.X : yAGG = e.Y : xNOAGG = Pxp : yNOAGG = Pyp : attiva_segnala = False
                    hitTest(xAGG, yAGG, xNOAGG, yNOAGG, attiva_segnala, Zoom_InvertDX)
                    Pyp = yNOAGG : Pxp = xNOAGG

                End If
            Else ' NON HAI PREMUTO PER SELEZIONE AREE
                '###############################################################################
                'AGGANCIO A PUNTI Edificio e Planimetria
                xAGG = e.X : yAGG = e.Y : xNOAGG = Pxp : yNOAGG = Pyp : attiva_segnala = False
                hitTest(xAGG, yAGG, xNOAGG, yNOAGG, attiva_segnala, False)
                Pyp = yNOAGG : Pxp = xNOAGG

            End If

        Else
            '###############################################################################
            'AGGANCIO A PUNTI Edificio e Planimetria
            xAGG = e.X : yAGG = e.Y : xNOAGG = Pxp : yNOAGG = Pyp : attiva_segnala = False
            ' Outside selection mode the last hitTest argument is simply whether the left button
            ' is held.
            hitTest(xAGG, yAGG, xNOAGG, yNOAGG, attiva_segnala, e.Button = Windows.Forms.MouseButtons.Left)
            Pyp = yNOAGG : Pxp = xNOAGG


        End If
        ' Whatever path was taken, the snapped pixel point becomes the user coordinates Pxg/Pyg,
        ' which are cached in p_xmm/p_ymm.
        D2DImpianto.FromPixelToUser(Pxp, Pyp, Pxg, Pyg)

        p_xmm = Pxg : p_ymm = Pyg

        If e.Button = Windows.Forms.MouseButtons.Middle Or (p_Modo = E_MODO.E_PAN And e.Button = Windows.Forms.MouseButtons.Left) Then
            D2DImpianto.CursoreCorrente = Cursors.SizeAll
            If p_xmid <> 0.0! And p_ymid <> 0.0! Then
                ' Refreshed on every pan step, so the timeout check at the top of the handler
                ' counts from the last actual movement.
                pZoomWheel = True : pStartTimeZoom = My.Computer.Clock.TickCount
                D2DImpianto.goFAST = True  ' "goFast" serve a sentire il "redraw"
                D2DImpianto.MostraLineaCostruzione = False


                D2DImpianto.PosizioneMouse_Snappato_Mostra = False


                ' The building offset grows by the pixel delta. Anchor (100,50) and move (110,45)
                ' add 10 to Dx and -5 to Dy.
                pEdificio.Dx += (e.X - p_xmid)
                pEdificio.Dy += (e.Y - p_ymid)

                If (e.X - p_xmid) <> 0.0! Or (e.Y - p_ymid) <> 0.0! Then
                    D2DImpianto.invalidateBufferedGraphics() : Aggiorna(False)

                End If

            End If

            ' The anchor is updated even when it was zero, so the next move produces a delta.
            p_xmid = e.X : p_ymid = e.Y
        Else

            Dim xa As Single : Dim ya As Single

            Select Case p_Modo
                Case E_MODO.E_SELEZIONA
                    ' Coordinates are shown with the user Y negated.
                    Input_AggiornaCoordinate(Pxg, -Pyg)

                Case E_MODO.E_PAN
                    D2DImpianto.CursoreCorrente = Cursors.SizeAll

                Case E_MODO.E_INSERT_GENERATORE, E_MODO.E_INSERT_TUBO, E_MODO.E_INSERT_COLLETTORE, E_MODO.E_INSERT_RADIATORE, E_MODO.E_INSERT_PANNELLO, E_MODO.E_INSERT_CURVA, E_MODO.E_INSERT_T,
                     E_MODO.E_INSERT_VALVOLA, E_MODO.E_INSERT_RUBINETTO, E_MODO.E_INSERT_ADDUZIONE, E_MODO.E_INSERT_COLLEGA, E_MODO.E_INSERT_PROVIENE, E_MODO.E_INSERT_VENTILCONVETTORE, E_MODO.E_SPEZZA_TUBO,
                     E_MODO.E_INSERT_PANNELLO2, E_MODO.E_ESTENDI,
                     E_MODO.E_INSERT_SPIRALE, E_MODO.E_INSERT_SERPENTINA, E_MODO.E_ALLUNGA_PANNELLO, E_MODO.E_ALLUNGA_PANNELLO2, E_MODO.E_ALLUNGA_REGOLA,
                     E_MODO.E_INFITTISCI_PANNELLO,
                     E_MODO.E_INSERT_TUBOSEC


                    ' Once the pointer and construction line are updated, Pxp/Pyp are converted to
                    ' user coordinates again. They are then mapped back to pixels with Y negated
                    ' to place the ghost element at xa, ya.
                    Input_AggiornaPuntatore(Pxg, Pyg, Pxp, Pyp)
                    Input_AggiornaLineaCostruzione(Pxp, Pyp, False)
                    '### 20210407 ###
                    D2DImpianto.FromPixelToUser(Pxp, Pyp, Pxg, Pyg)
                    '### ### 

                    D2DImpianto.FromUserToPixel(Pxg, -Pyg, xa, ya)
                    Disegna_GhostElemento(xa, ya, "")

                Case E_MODO.E_INSERT_MURO, E_MODO.E_INSERT_PORTA, E_MODO.E_INSERT_PONTEH, E_MODO.E_INSERT_PONTEV, E_MODO.E_INSERT_SOFFITTO, E_MODO.E_INSERT_COPERTURA, E_MODO.E_INSERT_PAVIMENTIO,
                    E_MODO.E_INSERT_TRAMEZZO, E_MODO.E_INSERT_FINESTRASUP, E_MODO.E_INSERT_OSTACOLO,
                     E_MODO.E_INSERT_AGGETTOH, E_MODO.E_INSERT_AGGETTOV, E_MODO.E_INSERT_MURO_VETRATO, E_MODO.E_INSERT_SOFFITTO_VETRATO, E_MODO.E_INSERT_COPERTURA_VETRATA, E_MODO.E_INSERT_OSTACOLO_POLIGONALE,
                     E_MODO.E_INSERT_COPERTURA_ANGOLO, E_MODO.E_INSERT_TERMINALE_EMISSIONE_h,
                     E_MODO.E_ALLINEA_STRUTTURE_SFONDO, E_MODO.E_DIVIDI_AREA, E_MODO.E_CALLOUT, E_MODO.E_DRAW_GRID_LOCALE, E_MODO.E_INSERT_SEZIONE,
                     E_MODO.E_INSERT_PANNELLO_FOTOVOLTAICO, E_MODO.E_INSERT_PANNELLO_TERMICO, E_MODO.E_ALLINEA_STRUTTURE_SFONDO2, E_MODO.E_INSERT_ALBERO, E_MODO.E_INSERT_PILASTRO, E_MODO.E_INSERT_PARAPETTO,
                     E_MODO.E_INSERT_CAMPO_GEOTERMICO, E_MODO.E_INSERT_TETTOVERDE, E_MODO.E_INSERT_AGGETTOINCLINATO

                    Input_AggiornaPuntatore(Pxg, Pyg, Pxp, Pyp)
                    Input_AggiornaLineaCostruzione(Pxp, Pyp, False)


                Case E_MODO.E_RUOTA_SFONDODXF, E_MODO.E_COPIA, E_MODO.E_SPECCHIA, E_MODO.E_RUOTA, E_MODO.E_TAGLIA,
                     E_MODO.E_SPECCHIA_SFONDODXF, E_MODO.E_TRASLA_SFONDODXF, E_MODO.E_COPIA_SFONDODXF, E_MODO.E_COPIA_RUOTA_SFONDODXF, E_MODO.E_COPIA_SPECCHIA_SFONDODXF, E_MODO.E_COPIA_TRASLA_SFONDODXF,
                     E_MODO.E_RUOTA_SFONDODXFVETT, E_MODO.E_RUOTA_SFONDODXFIMG, E_MODO.E_SPECCHIA_SFONDODXFVETT, E_MODO.E_SPECCHIA_SFONDODXFIMG, E_MODO.E_TRASLA_SFONDODXFVETT, E_MODO.E_TRASLA_SFONDODXFIMG
                    Input_AggiornaPuntatore(Pxg, Pyg, Pxp, Pyp)
                    Input_AggiornaLineaCostruzione(Pxp, Pyp, False)

                Case E_MODO.E_RICONOSCI_LOCALE_DAPUNTO, E_MODO.E_INSERT_LOCALE, E_MODO.E_INSERT_ZONANON, E_MODO.E_RICONOSCI_LOCALE_DADXF, E_MODO.E_INSERT_POLILINEA, E_MODO.E_INSERT_PANNELLO_AREA,
                     E_MODO.E_RICONOSCI_LOCALE_DAPUNTI,
                     E_MODO.E_RICONOSCI_ZNR_DAPUNTO, E_MODO.E_RICONOSCI_ZNR_DAPUNTI, E_MODO.E_RICONOSCI_ZNR_DADXF
                    Input_AggiornaPuntatore(Pxg, Pyg, Pxp, Pyp)
                    Input_AggiornaLineaCostruzione(Pxp, Pyp, False)

                ' These modes update only the pointer and draw no construction line.
                Case E_MODO.E_INSERT_FINESTRA, E_MODO.E_INSERISCI_SONDA
                    Input_AggiornaPuntatore(Pxg, Pyg, Pxp, Pyp)

                Case E_MODO.E_SPEZZA_MURO, E_MODO.E_POLIGONO_INSERT_PUNTO, E_MODO.E_POLIGONO_ERASE_PUNTO, E_MODO.E_POLIGONO_ERASE_AREA, E_MODO.E_INSERT_CENTRALE, E_MODO.E_TUBO_ERASE_PUNTO, E_MODO.E_IMMAGINE, E_MODO.E_COLONNINA,
                    E_MODO.E_ILLUMINAZIONE
                    Input_AggiornaPuntatore(Pxg, Pyg, Pxp, Pyp)
                Case E_MODO.E_MISURA_AREA, E_MODO.E_MISURA_L
                    Input_AggiornaPuntatore(Pxg, Pyg, Pxp, Pyp)
                    Input_AggiornaLineaCostruzione(Pxp, Pyp, False)
                ' Passing True for the third argument and hiding the DX/DY readout is the only
                ' difference from the other construction-line modes.
                Case E_MODO.E_INSERT_PANNELLO3, E_MODO.E_INSERT_PANNELLO4 'disegno la polilinea
                    Input_AggiornaPuntatore(Pxg, Pyg, Pxp, Pyp)
                    Input_AggiornaLineaCostruzione(Pxp, Pyp, True)
                    D2DImpianto.MostraDXDYCostruzione = False
                Case E_MODO.E_INSERT_GUIDA_G
                    D2DImpianto.LineaCostruzioneSpessore = 0
                    Input_AggiornaPuntatore(Pxg, Pyg, Pxp, Pyp)
                    Input_AggiornaLineaCostruzione(Pxp, Pyp, False)

                ' A vertical guide is a zero-thickness line spanning the full control height at
                ' the pointer's pixel X.
                Case E_MODO.E_INSERT_GUIDA_V
                    D2DImpianto.CursoreCorrente = Cursors.Cross
                    D2DImpianto.LineaCostruzioneSpessore = 0
                    D2DImpianto.PosizioneMouse_Mostra = True
                    D2DImpianto.MostraLineaCostruzione = True
                    D2DImpianto.MostraDXDYCostruzione = False
                    D2DImpianto.LineaCostruzione_Sposta(Pxp, 0, Pxp, D2DImpianto.Height)
                    Input_AggiornaCoordinate(Pxg, -Pyg)

                ' A horizontal guide mirrors the vertical case, spanning the full width at the
                ' pointer's pixel Y.
                Case E_MODO.E_INSERT_GUIDA_H
                    D2DImpianto.CursoreCorrente = Cursors.Cross
                    D2DImpianto.LineaCostruzioneSpessore = 0
                    D2DImpianto.PosizioneMouse_Mostra = True
                    D2DImpianto.MostraLineaCostruzione = True
                    D2DImpianto.MostraDXDYCostruzione = False
                    D2DImpianto.LineaCostruzione_Sposta(0, Pyp, D2DImpianto.Width, Pyp)
                    Input_AggiornaCoordinate(Pxg, -Pyg)

            End Select

            ' Focus is only requested again when the control has lost it.
            If Not D2DImpianto.Focused Then D2DImpianto.Focus()

        End If


    End Sub

#End Region


End Class
End Namespace
