' Handles events from the D2DImpianto drawing control inside the IG user control. A selection
' change refreshes the filter and the results or properties panel. Typed text becomes a new point
' appended to the shared pListaCLIC list. The mouse wheel zooms around the cursor, or with Shift
' toggles layers. In wall, glass wall and guide modes each typed point completes a segment from
' the first two list points, after which the first point is removed so the new point starts the
' next segment.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Dispersione
Imports TERMOLOG.Archivi.Dispersione.pScambiatore
Imports TERMOLOG.Archivi.Dispersione.pTipologia
Imports TERMOLOG.Archivi.Dispersione.pTipologiaTasto
Imports TERMOLOG.Archivi.Globali
Imports TERMOLOG.Archivi.DBCommon
Imports TERMOLOG.Archivi.Spazio.pSpazio
Imports TERMOLOG.Archivi.Spazio.pSpazioTasto
Imports TERMOLOG.Archivi.Struttura
Imports TERMOLOG.Archivi.Struttura.pPromemoria
Imports TERMOLOG.Archivi.Struttura.pStruttura
Imports TERMOLOG.Archivi.Struttura.pStrutturaElemento
Imports TERMOLOG.Archivi.SISTEMA
Imports TERMOLOG.Archivi.Impianto
Imports TERMOLOG.Archivi.Impianto.pImpianto
Imports TERMOLOG.Archivi.Impianto.pImpiantoElemento
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Edificio.pLivello
Imports TERMOLOG.Archivi.Edificio.pCentroStellaEtichetta
Imports TERMOLOG.Archivi.pArchivio
Imports TERMOLOG.Archivi.Edificio.pVerticale
Imports TERMOLOG.Archivi.Edificio.pOrizzontale
Imports TERMOLOG.Archivi.Edificio.pSezione3D
Imports TERMOLOG.Archivi.Edificio.pCentroStella
Imports Bralerex.XCAD2D
Imports BRALEREX.W
Imports BRALEREX.RensaTra
Imports BRALEREX.ku
Imports BRALEREX.KulTools
Imports TERMOLOG.Strumenti.Tools
Imports Newtonsoft.Json.Linq
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Dispersione.pFinestra
Imports TERMOLOG.Archivi.Dispersione.pNonVetrata
Imports Bralerex.XCAD2D.D2D
Imports BRALEREX.Impianti


Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl



    ''' <summary>
    ''' On Error Resume Next skips any failing statement, so an error in Filtro or a panel refresh
    ''' never stops the handler. Panels are refreshed only when OttimizzaPerImpianti is set. The
    ''' properties panel is left alone while Input_InInserimento reports that input is in progress.
    ''' </summary>
    Private Sub D2DImpianto_eSelected() Handles D2DImpianto.eSelected
        On Error Resume Next
        Filtro()
        If OttimizzaPerImpianti = True Then
            If GroupBarDestra.SelectedItem = GROUP_RISULTATI Then
                Impianti_MostraRisultati()
            Else
                If Not Input_InInserimento() Then
                    Impianti_MostraProprietà(Nothing)
                End If
            End If
        End If
    End Sub


    Private Sub D2DImpianto_InputTastiera(ByVal Testo As String) Handles D2DImpianto.InputTastiera
        On Error Resume Next
        Testo = Trim(Testo)
        ' Malformed text is rejected here, before any branch indexes into split parts.
        If Not Coordinate_Valide(Testo) Then
            MsgBox(My.Resources.Formato_non_riconosciuto, MsgBoxStyle.Information, My.Resources.Attenzione)
            'Coordinate polari
        ElseIf Testo.Contains("<") Then
            ' "<<" must be tested before "<" because any text containing "<<" also contains "<".
            If Testo.Contains("<<") Then
                ' Two points are needed to know the direction of the previous segment.
                If pListaCLIC.Count > 1 Then

                    If Testo.StartsWith("@") Then
                        Testo = Replace(Testo, "@", "")
                    End If

                    Dim Parametri() As String
                    Parametri = Split(Testo, "<<")

                    ' Unit direction of the last segment, from the second-to-last point to the
                    ' last one.
                    Dim Dx As Single = pListaCLIC(pListaCLIC.Count - 1).X - pListaCLIC(pListaCLIC.Count - 2).X
                    Dim Dy As Single = pListaCLIC(pListaCLIC.Count - 1).Y - pListaCLIC(pListaCLIC.Count - 2).Y
                    Dim Dl As Single = Math.Sqrt(Dx * Dx + Dy * Dy)
                    ' Coincident last points give no direction, so nothing is added.
                    If Dl <> 0 Then
                        Dx /= Dl
                        Dy /= Dl

                        ' Rotates the unit direction by the typed angle. Example: last points
                        ' (0,0) and (100,0) give direction (1,0), and "50<<90" gives Cos 0 and Sin
                        ' 1, so the new point is (100,50).
                        Dim Cos As Single = Dx * Math.Cos(Parametri(1) / 180 * Math.PI) - Dy * Math.Sin(Parametri(1) / 180 * Math.PI)
                        Dim Sin As Single = Dx * Math.Sin(Parametri(1) / 180 * Math.PI) + Dy * Math.Cos(Parametri(1) / 180 * Math.PI)

                        Dim c As New PointF
                        c.X = pListaCLIC(pListaCLIC.Count - 1).X + Cos * CDbl(Parametri(0))
                        c.Y = pListaCLIC(pListaCLIC.Count - 1).Y + Sin * CDbl(Parametri(0))

                        pListaCLIC.Add(c)

                        'Al posto di premere invio, aggiungo involucro parete
                        If p_Modo = E_MODO.E_INSERT_MURO Then
                            ' The wall runs between list points 0 and 1. Removing point 0 lets the
                            ' wall's end serve as the start of the next wall.
                            Aggiungi_Involucro_Parete(pListaCLIC(0).X, pListaCLIC(0).Y, pListaCLIC(1).X, pListaCLIC(1).Y, pInputIDStruttura, InputSpessoreStruttura, False)
                            pListaCLIC.RemoveAt(0)
                        ElseIf p_Modo = E_MODO.E_INSERT_MURO_VETRATO Then
                            Aggiungi_Involucro_MuroVetrato(pListaCLIC(0).X, pListaCLIC(0).Y, pListaCLIC(1).X, pListaCLIC(1).Y, pInputIDStruttura, InputSpessoreStruttura, False)
                            pListaCLIC.RemoveAt(0)

                        ElseIf p_Modo = E_MODO.E_INSERT_GUIDA_G OrElse p_Modo = E_MODO.E_INSERT_GUIDA_H OrElse p_Modo = E_MODO.E_INSERT_GUIDA_V Then
                            ' The list stores Y with the opposite sign from the mouse coordinates
                            ' (see the bare-number branch), so Guide_Aggiungi receives negated Y
                            ' values.
                            Guide_Aggiungi(pListaCLIC(0).X, -pListaCLIC(0).Y, pListaCLIC(1).X, -pListaCLIC(1).Y)
                            pListaCLIC.RemoveAt(0)
                        End If
                    End If
                Else
                    MsgBox(My.Resources.Introduci_almeno_un_muro, MsgBoxStyle.Information, My.Resources.Attenzione)
                End If

            Else
                If pListaCLIC.Count > 0 Then
                    If Testo.StartsWith("@") Then
                        Testo = Replace(Testo, "@", "")
                    End If
                    Dim Parametri() As String
                    Parametri = Split(Testo, "<")

                    ' The angle is measured from the X axis, not from the previous segment.
                    ' Example: last point (10,10) and "20<0" give (30,10).
                    Dim Cos As Single = Math.Cos(Parametri(1) / 180 * Math.PI)
                    Dim Sin As Single = Math.Sin(Parametri(1) / 180 * Math.PI)

                    Dim c As New PointF
                    c.X = pListaCLIC(pListaCLIC.Count - 1).X + Cos * CDbl(Parametri(0))
                    c.Y = pListaCLIC(pListaCLIC.Count - 1).Y + Sin * CDbl(Parametri(0))

                    pListaCLIC.Add(c)

                    'Al posto di premere invio, aggiungo involucro parete
                    If p_Modo = E_MODO.E_INSERT_MURO Then
                        Aggiungi_Involucro_Parete(pListaCLIC(0).X, pListaCLIC(0).Y, pListaCLIC(1).X, pListaCLIC(1).Y, pInputIDStruttura, InputSpessoreStruttura, False)
                        pListaCLIC.RemoveAt(0)
                    ElseIf p_Modo = E_MODO.E_INSERT_MURO_VETRATO Then
                        Aggiungi_Involucro_MuroVetrato(pListaCLIC(0).X, pListaCLIC(0).Y, pListaCLIC(1).X, pListaCLIC(1).Y, pInputIDStruttura, InputSpessoreStruttura, False)
                        pListaCLIC.RemoveAt(0)

                    ElseIf p_Modo = E_MODO.E_INSERT_GUIDA_G OrElse p_Modo = E_MODO.E_INSERT_GUIDA_H OrElse p_Modo = E_MODO.E_INSERT_GUIDA_V Then
                        Guide_Aggiungi(pListaCLIC(0).X, -pListaCLIC(0).Y, pListaCLIC(1).X, -pListaCLIC(1).Y)
                        pListaCLIC.RemoveAt(0)
                    End If
                Else
                    MsgBox(My.Resources.Introduci_almeno_un_punto, MsgBoxStyle.Information, My.Resources.Attenzione)
                End If
            End If


            'Coordinate lineare
        ElseIf IsNumeric(Testo) Then
            If pListaCLIC.Count > 0 Then

                ' Direction from the last point toward the current mouse position, with p_ymm
                ' negated to match the list's Y sign. Example: last point (0,0), p_xmm 3 and p_ymm
                ' 4 give a unit vector (0.6,-0.8), so "10" adds (6,-8).
                Dim Dx As Single = p_xmm - pListaCLIC(pListaCLIC.Count - 1).X
                Dim Dy As Single = (-p_ymm) - pListaCLIC(pListaCLIC.Count - 1).Y
                Dim Dl As Single = Math.Sqrt(Dx * Dx + Dy * Dy)
                ' With the mouse exactly on the last point there is no direction, and the input is
                ' ignored.
                If Dl <> 0 Then
                    Dx /= Dl
                    Dy /= Dl

                    Dim c As New PointF
                    c.X = pListaCLIC(pListaCLIC.Count - 1).X + Dx * CDbl(Testo)
                    c.Y = pListaCLIC(pListaCLIC.Count - 1).Y + Dy * CDbl(Testo)

                    pListaCLIC.Add(c)

                    'Al posto di premere invio, aggiungo involucro parete
                    If p_Modo = E_MODO.E_INSERT_MURO Then
                        Aggiungi_Involucro_Parete(pListaCLIC(0).X, pListaCLIC(0).Y, pListaCLIC(1).X, pListaCLIC(1).Y, pInputIDStruttura, InputSpessoreStruttura, False)
                        pListaCLIC.RemoveAt(0)
                    ElseIf p_Modo = E_MODO.E_INSERT_MURO_VETRATO Then
                        Aggiungi_Involucro_MuroVetrato(pListaCLIC(0).X, pListaCLIC(0).Y, pListaCLIC(1).X, pListaCLIC(1).Y, pInputIDStruttura, InputSpessoreStruttura, False)
                        pListaCLIC.RemoveAt(0)

                    ElseIf p_Modo = E_MODO.E_INSERT_GUIDA_G OrElse p_Modo = E_MODO.E_INSERT_GUIDA_H OrElse p_Modo = E_MODO.E_INSERT_GUIDA_V Then
                        Guide_Aggiungi(pListaCLIC(0).X, -pListaCLIC(0).Y, pListaCLIC(1).X, -pListaCLIC(1).Y)
                        pListaCLIC.RemoveAt(0)
                    End If
                End If
            Else
                MsgBox(My.Resources.Introduci_almeno_un_punto, MsgBoxStyle.Information, My.Resources.Attenzione)
            End If
            'Coordinate cartesiane relative e assolute
        ElseIf Testo.Contains(";") Then

            'Relative
            If Testo.StartsWith("@") Then
                ' "@dx;dy" adds an offset to the last point, so at least one point must exist.
                Testo = Replace(Testo, "@", "")
                If pListaCLIC.Count = 0 Then
                    MsgBox(My.Resources.Introduci_almeno_un_punto, MsgBoxStyle.Information, My.Resources.Attenzione)
                Else

                Dim Parametri() As String
                Parametri = Split(Testo, ";")

                Dim c As New PointF
                c.X = pListaCLIC(pListaCLIC.Count - 1).X + CDbl(Parametri(0))
                c.Y = pListaCLIC(pListaCLIC.Count - 1).Y + CDbl(Parametri(1))

                pListaCLIC.Add(c)

                'Al posto di premere invio, aggiungo involucro parete
                If p_Modo = E_MODO.E_INSERT_MURO Then
                    Aggiungi_Involucro_Parete(pListaCLIC(0).X, pListaCLIC(0).Y, pListaCLIC(1).X, pListaCLIC(1).Y, pInputIDStruttura, InputSpessoreStruttura, False)
                    pListaCLIC.RemoveAt(0)
                ElseIf p_Modo = E_MODO.E_INSERT_MURO_VETRATO Then
                    Aggiungi_Involucro_MuroVetrato(pListaCLIC(0).X, pListaCLIC(0).Y, pListaCLIC(1).X, pListaCLIC(1).Y, pInputIDStruttura, InputSpessoreStruttura, False)
                    pListaCLIC.RemoveAt(0)

                ElseIf p_Modo = E_MODO.E_INSERT_GUIDA_G OrElse p_Modo = E_MODO.E_INSERT_GUIDA_H OrElse p_Modo = E_MODO.E_INSERT_GUIDA_V Then
                    Guide_Aggiungi(pListaCLIC(0).X, -pListaCLIC(0).Y, pListaCLIC(1).X, -pListaCLIC(1).Y)
                    pListaCLIC.RemoveAt(0)
                End If
                End If

                'Assolute
            Else

                ' An absolute point needs no earlier point, so it is appended even to an empty
                ' list.
                Dim Parametri() As String
                Parametri = Split(Testo, ";")

                Dim c As New PointF
                c.X = CDbl(Parametri(0))
                c.Y = CDbl(Parametri(1))

                pListaCLIC.Add(c)

                'Al posto di premere invio, aggiungo involucro parete
                If (p_Modo = E_MODO.E_INSERT_MURO OrElse p_Modo = E_MODO.E_INSERT_MURO_VETRATO) AndAlso pListaCLIC.Count < 2 Then
                    ' The first point is kept as the start of the next segment.
                ElseIf p_Modo = E_MODO.E_INSERT_MURO Then
                    ' Reached in wall mode only once two points exist; a single first point just
                    ' waits as the start of the segment.
                    Aggiungi_Involucro_Parete(pListaCLIC(0).X, pListaCLIC(0).Y, pListaCLIC(1).X, pListaCLIC(1).Y, pInputIDStruttura, InputSpessoreStruttura, False)
                    pListaCLIC.RemoveAt(0)
                ElseIf p_Modo = E_MODO.E_INSERT_MURO_VETRATO Then
                    Aggiungi_Involucro_MuroVetrato(pListaCLIC(0).X, pListaCLIC(0).Y, pListaCLIC(1).X, pListaCLIC(1).Y, pInputIDStruttura, InputSpessoreStruttura, False)
                    pListaCLIC.RemoveAt(0)

                ElseIf p_Modo = E_MODO.E_INSERT_GUIDA_G OrElse p_Modo = E_MODO.E_INSERT_GUIDA_H OrElse p_Modo = E_MODO.E_INSERT_GUIDA_V Then
                    Guide_Aggiungi(pListaCLIC(0).X, -pListaCLIC(0).Y, pListaCLIC(1).X, -pListaCLIC(1).Y)
                    pListaCLIC.RemoveAt(0)
                Else
                    ' Modes other than wall, glass wall or guide report the format as
                    ' unrecognized, after the point has already been appended.
                    MsgBox(My.Resources.Formato_non_riconosciuto, MsgBoxStyle.Information, My.Resources.Attenzione)
                End If
            End If

        End If

        ' Guide input is single-shot: after any typed input in a guide mode, the control returns
        ' to selection mode.
        If p_Modo = E_MODO.E_INSERT_GUIDA_G OrElse p_Modo = E_MODO.E_INSERT_GUIDA_H OrElse p_Modo = E_MODO.E_INSERT_GUIDA_V Then
            Modo_Cambia(E_MODO.E_SELEZIONA)
        End If
        ' Aggiorna runs after every input, including rejected input, and focus goes back to the
        ' drawing so the next keystrokes reach it.
        Aggiorna(False)
        D2DImpianto.Focus()


    End Sub

    ''' <summary>
    ''' Mirrors the handler's separator priority ("&lt;&lt;", then "&lt;", then ";") after stripping
    ''' "@". It requires at least two parts, with the first two numeric. "5;abc" and "5&lt;&lt;"
    ''' fail. Text with no separator returns True, so bare numbers pass; other plain text then
    ''' matches no branch of the handler and is silently ignored.
    ''' </summary>
    Private Function Coordinate_Valide(ByVal Testo As String) As Boolean
        Dim Parti() As String
        If Testo.StartsWith("@") Then
            Testo = Replace(Testo, "@", "")
        End If
        If Testo.Contains("<<") Then
            Parti = Split(Testo, "<<")
        ElseIf Testo.Contains("<") Then
            Parti = Split(Testo, "<")
        ElseIf Testo.Contains(";") Then
            Parti = Split(Testo, ";")
        Else
            Return True
        End If
        Return Parti.Length >= 2 AndAlso IsNumeric(Parti(0)) AndAlso IsNumeric(Parti(1))
    End Function

    ''' <summary>
    ''' Shift with the wheel toggles layers instead of zooming.
    ''' </summary>
    Private Sub d2dimpianto_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles D2DImpianto.MouseWheel
        On Error Resume Next

        If Control.ModifierKeys = Keys.Shift Then
            Layers_SpegniAccendi()
        Else

            ' The wheel start time and the pZoomWheel flag are stored in fields of the control.
            pStartTimeZoom = My.Computer.Clock.TickCount
            pZoomWheel = True

            Dim M As Single

            ' Each wheel notch scales by 1.3 when scrolling forward and by 1/1.3 when scrolling
            ' back. Both factors are currently equal, so holding Ctrl gives the same step.
            Dim motionfactor As Single = 1.3
            Dim motionfactor_Alternativo As Single = 1.3

            If My.Computer.Keyboard.CtrlKeyDown Then
                M = IIf(e.Delta > 0, motionfactor, 1 / motionfactor)
            Else
                M = IIf(e.Delta > 0, motionfactor_Alternativo, 1 / motionfactor_Alternativo)
            End If

            ' Converts the cursor to drawing coordinates by inverting screen = model * Scala + Dx
            ' + OxZ (and likewise for Y).
            Dim MX As Single = (e.X - pEdificio.Dx - pEdificio.OxZ) / pEdificio.Scala
            Dim MouseY As Single = (e.Y - pEdificio.Dy - pEdificio.OyZ) / pEdificio.Scala

            Dim DDX As Single
            Dim DDY As Single

            ' Shifts the offset so the drawing point under the cursor stays put. Example: Scala 1,
            ' offsets 0, cursor x 100 and M 1.3 give DDX -30. After the zoom the point lands at
            ' 100*1.3-30 = 100 on screen.
            DDX = MX * pEdificio.Scala * (1 - M)
            DDY = MouseY * pEdificio.Scala * (1 - M)


            ' Scala is multiplied only after DDX and DDY have been computed with the old scale.
            ' Reversing the order would make the zoom drift away from the cursor.
            pEdificio.Scala *= M
            pEdificio.Dx += DDX
            pEdificio.Dy += DDY

            ' The construction line and snapped cursor marker are hidden, since their positions no
            ' longer match the rescaled view.
            D2DImpianto.MostraLineaCostruzione = False
            D2DImpianto.PosizioneMouse_Snappato_Mostra = False

            D2DImpianto.invalidateBufferedGraphics()
            ' goFAST is set only for the duration of this redraw and is cleared straight after.
            D2DImpianto.goFAST = True
            Aggiorna(False)
            D2DImpianto.goFAST = False
            D2DImpianto.Focus()

        End If
    End Sub

End Class
End Namespace
