' Commands that manage the imported DXF or bitmap background of the drawing's levels: they test,
' toggle, delete and reposition it. The move commands also shift the level's structures, guide
' lines, buttons, section planes and plant objects by the same offset. Most commands read the
' level through pEdificio.Livelli and Livelli_LivelloCorrente, but the hide and dim toggles go
' through the global ClGlobal.edificio. Commands that move or delete data call Undo_Push before
' changing anything, then redraw with Aggiorna or Zoom_Tutto. The two-point variants take their
' offset from the first two points of a list, while the dialog variants take dx and dy from the
' form and apply them through Sfondo_SpostaDisegnoUtente.
Imports System.Drawing.Drawing2D
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.DXF
Imports TERMOLOG.Archivi.DXF.CoordinatesCollector
Imports TERMOLOG.Archivi.Edificio

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

#Region " Sfondo "
    ''' <summary>
    ''' Returns False when the current level has no background; with On Error Resume Next, an error
    ''' on either Return falls through to End Function and the default False is returned.
    ''' </summary>
    Public Function Sfondo_HaSfondoVettoriale() As Boolean
        On Error Resume Next

        If Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF Is Nothing Then Return False
        Return Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF.isVettoriale
    End Function
    ''' <summary>
    ''' The offset is point 1 minus point 0, so the list needs at least two points; e.g. (10,5) and
    ''' (13,1) give dx 3, dy -4. When there is no background or the points coincide, nothing moves
    ''' and no undo step is pushed, but the view is still refreshed and the mode is reset to
    ''' selection.
    ''' </summary>
    Private Sub Sfondo_AllineaStrutture(ByVal lista As List(Of PointF))
        On Error Resume Next

        Dim dx As Single = lista.Item(1).X - lista.Item(0).X
        Dim dy As Single = lista.Item(1).Y - lista.Item(0).Y
        If Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF IsNot Nothing And (dx <> 0 Or dy <> 0) Then
            Undo_Push(True)
            ' A bitmap background only has its offset fields changed, and its Y offset is
            ' decreased by dy while the vector coordinates below are increased by dy.
            If Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF.IsBMP Then
                Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF.DeltaXBMP += dx
                Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF.DeltayBMP -= dy
            Else
                Dim l, p As Integer
                Dim templist As List(Of TestoDXF)
                For p = 0 To Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF.ListaLinee.Length - 1
                    ' Each line is rebuilt as a new value with both endpoints shifted by (dx, dy)
                    ' and its other properties copied, then stored back into the same array slot.
                    Dim riga As LineaDXF = Nothing
                    With Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF.ListaLinee(p)
                        riga.Colore = .Colore
                        riga.Layer = .Layer
                        riga.p1 = New PointF(.p1.X + dx, .p1.Y + dy)
                        riga.p2 = New PointF(.p2.X + dx, .p2.Y + dy)
                        riga.Spessore = .Spessore
                        riga.TipoLinea = .TipoLinea
                    End With
                    Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF.ListaLinee(p) = riga
                Next
                ' Texts are copied into a fresh list with shifted anchor points, and that list
                ' replaces ListTesti only after the loop, so the collection being read is not
                ' altered while it is iterated.
                templist = New List(Of TestoDXF)
                For l = 0 To Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF.ListTesti.Count - 1
                    With Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF.ListTesti.Item(l)
                        Dim testoTemp As New TestoDXF
                        testoTemp.Colore = .Colore
                        testoTemp.Layer = .Layer
                        testoTemp.p = New PointF(.p.X + dx, .p.Y + dy)
                        testoTemp.AllineaH = .AllineaH
                        testoTemp.AllineaV = .AllineaV
                        testoTemp.Testo = .Testo
                        testoTemp.Font = .Font
                        testoTemp.Rotazione = .Rotazione
                        templist.Add(testoTemp)
                    End With
                Next
                Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF.ListTesti = templist
            End If
        End If
        Me.Aggiorna(True)

        Me.Modo_Cambia(E_MODO.E_SELEZIONA)
    End Sub
    ''' <summary>
    ''' Moves the current level's structures by the same two-point offset, then delegates to
    ''' Sfondo_AllineaStrutture so the background follows. The snapshot here is taken before any
    ''' structure moves, and the delegate pushes a second one when it moves the background.
    ''' </summary>
    Private Sub Sfondo_AllineaStrutture2(ByVal lista As List(Of PointF))
        On Error Resume Next

        Dim dx As Single = lista.Item(1).X - lista.Item(0).X
        Dim dy As Single = lista.Item(1).Y - lista.Item(0).Y

        Undo_Push(True)

        For Each s As Struttura In Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).Strutture
            s.trasla(dx, dy)
        Next


        Me.Sfondo_AllineaStrutture(lista)

        Me.Aggiorna(True)

        Me.Modo_Cambia(E_MODO.E_SELEZIONA)
    End Sub
    ''' <summary>
    ''' Toggles the visibility of the current level's background in the global building; with no
    ''' background nothing is refreshed.
    ''' </summary>
    Private Sub Sfondo_Nascondi()
        On Error Resume Next

        If TERMOLOG.Archivi.ClGlobal.edificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF IsNot Nothing Then
            TERMOLOG.Archivi.ClGlobal.edificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF.Visibile = Not TERMOLOG.Archivi.ClGlobal.edificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF.Visibile
            Visualizzazione_Aggiorna()
            Me.Aggiorna(True)
        End If
    End Sub
    ''' <summary>
    ''' Same toggle pattern as above, flipping grey rendering of the background instead of
    ''' visibility.
    ''' </summary>
    Private Sub Sfondo_Attenua()
        On Error Resume Next

        If TERMOLOG.Archivi.ClGlobal.edificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF IsNot Nothing Then
            TERMOLOG.Archivi.ClGlobal.edificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF.UsaColoreGrigio = Not TERMOLOG.Archivi.ClGlobal.edificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF.UsaColoreGrigio
            Visualizzazione_Aggiorna()
            Me.Aggiorna(True)
        End If
    End Sub
    ''' <summary>
    ''' Only switches the control into the alignment mode; no offset is applied here.
    ''' </summary>
    Public Sub Sfondo_Allinea()
        Modo_Cambia(E_MODO.E_ALLINEA_STRUTTURE_SFONDO)
    End Sub
    ''' <summary>
    ''' Copy is allowed for any existing background except a bitmap that carries no vector data.
    ''' </summary>
    Public Function Sfondo_CanCopy() As Boolean
        On Error Resume Next

        If Me.Sfondo_HaSfondo = False Then Return False
        With Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF
            If (.IsBMP = True) AndAlso (.isVettoriale = False) Then Return False
        End With
        Return True
    End Function
    ''' <summary>
    ''' The two flags pass through to EliminaSfondo to choose whether the vector part, the image
    ''' part or both are removed. Answering No at the prompt leaves the undo stack untouched, and
    ''' the layer list is shown again after deletion.
    ''' </summary>
    Public Sub Sfondo_Elimina(Optional ByVal vettoriale As Boolean = True, Optional ByVal immagine As Boolean = True)
        On Error Resume Next

        If Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF Is Nothing Then Exit Sub
        If MsgBox(My.Resources.Elimino_il_disegno_di_sfondo, MsgBoxStyle.Question Or vbYesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

        Undo_Push(True)

        Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF.EliminaSfondo(vettoriale, immagine)

        Me.Layers_Mostra()

        Me.Aggiorna(True)
    End Sub

    ''' <summary>
    ''' Recentres the drawing by shifting it by the negative of the bounding box centre. E.g. a box
    ''' with Left 10, Width 20, Top 0, Height 40 gives dx -20, dy -20, so the centre lands on (0,0).
    ''' Passing -1 as the level applies the shift to every level.
    ''' </summary>
    Public Sub Sfondo_SpostaNellOrigine(Optional soloCorrente As Boolean = False)
        On Error Resume Next

        Dim box As RectangleF = Me.Zoom_GetIngombro()

        Dim dx As Double = -(box.Left + box.Width / 2)
        Dim dy As Double = -(box.Top + box.Height / 2)

        Me.Sfondo_SpostaDisegnoUtente(dx, dy, IIf(soloCorrente, Me.Livelli_LivelloCorrente, -1))

    End Sub
    ''' <summary>
    ''' Picks a working level and a reference level that is drawn in the background. With a single
    ''' level, OrElse skips the dialog and the branch runs with f.LivelloCorrente still holding the
    ''' current level. All levels are cleared before the reference one is flagged, so only one keeps
    ''' DisegnaInBackGround, and cancelling returns to selection mode.
    ''' </summary>
    Public Sub Sfondo_Sposta2()
        On Error Resume Next

        Me.Modo_Cambia(E_MODO.E_ALLINEA_STRUTTURE_SFONDO2)

        Dim f As New frmSpostaDisegno()


        f.LivelloCorrente = Me.Livelli_LivelloCorrente


        If Me.pEdificio.Livelli.Count = 1 OrElse f.ShowDialog = DialogResult.OK Then

            Me.Livelli_Goto(f.LivelloCorrente)

            For i = 0 To Me.pEdificio.Livelli.Count - 1
                Me.pEdificio.Livelli.Item(i).DisegnaInBackGround = False
            Next

            Me.pEdificio.Livelli.Item(f.Riferimento).DisegnaInBackGround = True


            Me.GroupBar_GoTo_Livelli()
            Me.Zoom_Tutto()
        Else
            Me.Modo_Cambia(E_MODO.E_SELEZIONA)
        End If
        f.Dispose()

    End Sub
    ''' <summary>
    ''' Vector backgrounds are aligned through the DXF/DWG dialog and bitmap ones through the
    ''' registration dialog. In both cases the offset returned on OK is applied to the current level
    ''' only, through Sfondo_SpostaDisegnoUtente.
    ''' </summary>
    Public Sub Sfondo_Sposta()
        On Error Resume Next
        Dim f As frmRegistraSfondo

        If Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF Is Nothing Then
            MsgBox(My.Resources.Nessuno_sfondo_da_allineare, MsgBoxStyle.Information, My.Resources.Attenzione0)
            Exit Sub
        End If

        If Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF.IsBMP = False Then
            Dim fDXF As New frmSfondo_AllineaDXFDWGvb
            fDXF.Edificio = Me.pEdificio
            fDXF.IGmain = Me
            fDXF.LivelloCorrente = Me.Livelli_LivelloCorrente
            If fDXF.ShowDialog = DialogResult.OK Then

                Me.Sfondo_SpostaDisegnoUtente(fDXF.dx, fDXF.dy, Me.Livelli_LivelloCorrente)
            End If
            fDXF.Dispose()
        Else
            f = New frmRegistraSfondo
            f.SfondoCorrente = Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF
            ' On levels above the first, the previous level's background plus the building offset
            ' and scale feed the left side of the dialog as a reference; the right side always
            ' describes the current level.
            If Me.Livelli_LivelloCorrente > 0 Then
                f.BMPDXLeft = Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente - 1).SfondoDXF.DeltaX
                f.BMPDyLeft = Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente - 1).SfondoDXF.Deltay
                f.BMPP_ScalaLeft = Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente - 1).SfondoDXF.ScalaBMP
                f.SfondoRiferimento = Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente - 1).SfondoDXF

                f.DXFOxZLeft += Me.pEdificio.Dx
                f.DXFOyZLeft += Me.pEdificio.Dy
                f.DXFP_ScalaLeft = Me.pEdificio.Scala
            End If

            f.BMPP_ScalaRight = Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF.ScalaBMP
            f.BMPDXRight = Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF.DeltaX
            f.BMPDyRight = Me.pEdificio.Livelli.Item(Me.Livelli_LivelloCorrente).SfondoDXF.Deltay
            f.DXFOxZRight += Me.pEdificio.Dx
            f.DXFOyZRight += Me.pEdificio.Dy
            f.DXFP_ScalaRight = Me.pEdificio.Scala

            If f.ShowDialog = DialogResult.OK Then

                Me.Sfondo_SpostaDisegnoUtente(f.dx, f.dy, Me.Livelli_LivelloCorrente)
                Me.Aggiorna(True)
            End If
            f.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Moves the background, structures, guide lines, buttons and section planes by (dx, dy) on one
    ''' level, or on every level when livello is -1. A zero offset returns before the undo snapshot,
    ''' so no empty undo step is recorded.
    ''' </summary>
    Private Sub Sfondo_SpostaDisegnoUtente(ByVal dx As Single, ByVal dy As Single, livello As Integer)
        On Error Resume Next

        If dx = 0 And dy = 0 Then Exit Sub
        Undo_Push(True)

        Dim LivelloIniziale, LivelloFinale As Integer

        ' With plant optimisation on, plant objects are matched to the level by name rather than
        ' by index, and each match has its insertion point and every vertex shifted.
        If OttimizzaPerImpianti Then
            Dim NomeLivelloImpianti As String = Me.pImpianto.collLivelli.Item(livello).Nome

            For y As Integer = 0 To Me.pImpianto.collOggetti.Count - 1
                With Me.pImpianto.collOggetti.Item(y)
                    If livello = -1 OrElse .istanzaDisegno.Livello = NomeLivelloImpianti Then
                        .istanzaDisegno.x += dx
                        .istanzaDisegno.y += dy

                        For i = 0 To .istanzaDisegno.Punti.Count - 1
                            .istanzaDisegno.Punti.Item(i) = New PointF(.istanzaDisegno.Punti.Item(i).X + dx, .istanzaDisegno.Punti.Item(i).Y + dy)
                        Next
                    End If
                End With
            Next
        End If


        If livello = -1 Then
            LivelloIniziale = 0
            LivelloFinale = Me.pEdificio.Livelli.Count - 1
        Else
            LivelloIniziale = livello
            LivelloFinale = livello

        End If


        Me.ProgressBar1.Value = 0
        Me.ProgressBar1.Visible = True
        For l = LivelloIniziale To LivelloFinale
            If Me.pEdificio.Livelli.Item(l).SfondoDXF Is Nothing = False Then

                ' Bitmap backgrounds again only get their offsets changed, with the Y offset
                ' decreased by dy.
                If Me.pEdificio.Livelli.Item(l).SfondoDXF.IsBMP Then
                    With Me.pEdificio.Livelli.Item(l).SfondoDXF
                        .DeltaX += dx
                        .Deltay -= dy
                    End With

                Else
                    Dim p As Integer
                    Dim templist As List(Of TestoDXF)
                    templist = New List(Of TestoDXF)
                    ' Lines and texts are rewritten only when the layer list exists, yet DeltaX
                    ' and Deltay are still increased afterwards, both with the same sign for
                    ' vector backgrounds.
                    If Me.pEdificio.Livelli.Item(l).SfondoDXF.ListaLayerDXF Is Nothing = False Then
                        ProgressBar1.Maximum = 100
                        For p = 0 To Me.pEdificio.Livelli.Item(l).SfondoDXF.ListaLinee.Length - 1
                            Dim riga As LineaDXF = Nothing
                            With Me.pEdificio.Livelli.Item(l).SfondoDXF.ListaLinee(p)
                                riga.Colore = .Colore
                                riga.Layer = .Layer
                                riga.p1 = New PointF(.p1.X + dx, .p1.Y + dy)
                                riga.p2 = New PointF(.p2.X + dx, .p2.Y + dy)
                                riga.Spessore = .Spessore
                                riga.TipoLinea = .TipoLinea
                            End With
                            Me.pEdificio.Livelli.Item(l).SfondoDXF.ListaLinee(p) = riga
                            Me.ProgressBar1.Value = p / Me.pEdificio.Livelli.Item(l).SfondoDXF.ListaLinee.Length * 100
                        Next
                        For i = 0 To Me.pEdificio.Livelli.Item(l).SfondoDXF.ListTesti.Count - 1
                            With Me.pEdificio.Livelli.Item(l).SfondoDXF.ListTesti.Item(i)
                                Dim testoTemp As TestoDXF = Nothing
                                testoTemp.Colore = .Colore
                                testoTemp.Layer = .Layer
                                testoTemp.p = New PointF(.p.X + dx, .p.Y + dy)
                                testoTemp.AllineaH = .AllineaH
                                testoTemp.AllineaV = .AllineaV
                                testoTemp.Testo = .Testo
                                testoTemp.Font = .Font
                                testoTemp.Rotazione = .Rotazione
                                templist.Add(testoTemp)
                            End With
                        Next
                        Me.pEdificio.Livelli.Item(l).SfondoDXF.ListTesti = templist
                    End If
                    With Me.pEdificio.Livelli.Item(l).SfondoDXF
                        .DeltaX += dx
                        .Deltay += dy
                    End With
                End If
            End If

            For j = 0 To Me.pEdificio.Livelli.Item(l).Strutture.Count - 1
                With Me.pEdificio.Livelli.Item(l).Strutture.Item(j)
                    .trasla(dx, dy)
                End With
            Next

            Dim c As Guida
            For i = 0 To Me.pEdificio.Livelli.Item(l).LineeGuida.Count - 1
                c = Me.pEdificio.Livelli.Item(l).LineeGuida.Item(i)
                With c
                    .X1 += dx
                    .Y1 += dy

                    .X2 += dx
                    .Y2 += dy
                End With
            Next

            ' Section planes belong to the building rather than a level, so they are shifted only
            ' on the first level of the range; otherwise moving all levels would shift them once
            ' per level. Horizontal planes move by dy, vertical ones by dx, and other types stay
            ' put.
            If l = LivelloIniziale Then
            For p = 0 To Me.pEdificio.PianiDiTAglio.Count - 1
                Select Case Me.pEdificio.PianiDiTAglio.Item(p).Tipo
                    Case PianoDiSezione.E_TIPO_SEZIONE.Orizzontale : Me.pEdificio.PianiDiTAglio.Item(p).Distanza += dy
                    Case PianoDiSezione.E_TIPO_SEZIONE.Verticale : Me.pEdificio.PianiDiTAglio.Item(p).Distanza += dx
                    Case Else

                End Select
            Next
            End If

            For i = 0 To Me.pEdificio.Livelli.Item(l).Bottoni.Count - 1
                With Me.pEdificio.Livelli.Item(l).Bottoni.Item(i)
                    .X += dx
                    .Y += dy
                End With
            Next
        Next

        Me.ProgressBar1.Visible = False

        ' The view is refitted to the moved drawing.
        Me.Zoom_Tutto()
    End Sub

    ''' <summary>
    ''' Opens the room-groups dialog modally.
    ''' </summary>
    Public Sub Gruppi_Locali()


        Dim f2 As New frmEdificio_GruppiLocali
        f2.ShowDialog()
    End Sub
    ''' <summary>
    ''' Builds the current relation-database name from the control's temporary folder.
    ''' </summary>
    Private Function nomeDBRel() As String
        nomeDBRel = Strumenti.Programma.Nome_dbRelazioneCorrente(Me.pFolderTemp)
    End Function
#End Region


End Class
End Namespace
