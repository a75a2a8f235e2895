' Manages the obstacles and the imported DXF background on a solar chart made of 2D designer
' shapes, and provides image export and print preview. Obstacles are drawn with Ids of the form
' "OST|n", where n is the position in Ostacoli.Ostacoli at draw time. The selection, delete and
' property commands split that Id to find the obstacle again. Edits call Undo_Push before changing
' obstacles, then redraw through Disegna and usually return to E_SELEZIONE via Modo_Cambia. The
' view state p_Scala, p_DeltaX and p_DeltaY drives where obstacles, the background and the printed
' page are placed.
Imports TERMOLOG.Archivi.Geometria
Imports TERMOLOG.Archivi.Solare
Imports Bralerex.XCAD2D
Imports Bralerex.XCAD2D.D2D.Designer
Imports Bralerex.XCAD2D.D2D.Entities

Namespace TERMOLOG.Solare

    ''' <summary>
    ''' Gestisce i fattori di scala e definisce gli strumenti per la selezione ed il calcolo della verticale e dell'orientazione degli edifici 
    '''  </summary>
    Partial Public Class ctrCartaSolare
        Inherits UserControl


        ''' <summary>
        ''' Scales a size so its longer side becomes targetSize and the aspect ratio is kept. For
        ''' example, 1100x800 with target 550 gives 550 x CInt(800*0.5) = 550x400. A square goes
        ''' through the Else branch. Zero sides give non-finite ratios that CInt cannot convert.
        ''' </summary>
        Private Shared Function CalculateDimensions(ByVal oldSize As Size, ByVal targetSize As Integer) As Size
            Dim newSize As Size
            If oldSize.Height > oldSize.Width Then
                newSize.Width = CInt(oldSize.Width * (CSng(targetSize) / CSng(oldSize.Height)))
                newSize.Height = targetSize
            Else
                newSize.Width = targetSize
                newSize.Height = CInt(oldSize.Height * (CSng(targetSize) / CSng(oldSize.Width)))
            End If
            Return newSize
        End Function

        ''' <summary>
        ''' Adds one polygon shape per obstacle to the selected layer of the given designer. The
        ''' chart origin is the client-area centre, and it is stored in p_Ox/p_Oy before the Nothing
        ''' check, so it is updated even when there are no obstacles.
        ''' </summary>
        Private Sub DisegnaOstacoli(dove As Designer2D)

            On Error Resume Next

            Dim rOx, rOy As Single
            rOx = (dove.ClientRectangle.Width) / 2
            rOy = (dove.ClientRectangle.Height) / 2
            p_Ox = rOx
            p_Oy = rOy
            If Ostacoli Is Nothing Then Exit Sub

            Dim i As Integer
            For Each o As clOstacolo In Ostacoli.Ostacoli

                ' Opacità is a percentage turned into an alpha byte. For example, 60 gives
                ' 255*60/100 = 153, so values must stay within 0–100 for FromArgb to accept them.
                Dim _ColoreSfondoT As Color = Color.FromArgb(255 * o.Opacità / 100, o.ColoreSfondo.R, o.ColoreSfondo.G, o.ColoreSfondo.B)

                Dim shapePoligono As New drawPoligono
                ' The origin is shifted by the pan offsets, and the vertical scale is p_Scala
                ' multiplied by p_Scalay. The description is passed only when MostraTesto is set.
                shapePoligono.Disegna(rOx + p_DeltaX, rOy + p_DeltaY, p_Scala, p_Scala * p_Scalay, o.Poligono, o.Colore, _ColoreSfondoT, IIf(o.MostraTesto, o.Descrizione, ""), o.Spessore, Drawing2D.DashStyle.Solid, StringAlignment.Center, StringAlignment.Center, 1, 1)
                ' Shapes stay passive on any designer other than D2DF, and during the three
                ' obstacle-insertion modes, so clicks go to the insertion logic instead of
                ' selecting existing obstacles.
                shapePoligono.Passive = (dove IsNot D2DF) Or Modo = E_STATI.E_INSERTOSTACOLO Or Modo = E_STATI.E_INSERTOSTACOLO_RETTANGOLO Or Modo = E_STATI.E_INSERTOSTACOLO_EDIFICIO
                shapePoligono.mViewIconDelete = True
                shapePoligono.mViewiconProperty = True

                dove.LayerCollection.SelectedLayer.AddNewShape(shapePoligono)
                ' The suffix is the enumeration position, starting at 0. Selezione_Elimina,
                ' Selezione_MostraProprietà and Poligono_Verifica use it to index
                ' Ostacoli.Ostacoli, so a redraw is needed whenever that list changes.
                shapePoligono.Id = "OST|" & i
                i = i + 1
            Next
        End Sub

#Region "ComboBox Comuni"

        ''' <summary>
        ''' Rebuilds the sun model for the new latitude and keeps the municipality name, which
        ''' stampa uses in the printed header.
        ''' </summary>
        Public Sub AggiornaComune(_latitudine As Double, _comune As String)
            Sole = New clSole(_latitudine)
            comune = _comune
        End Sub

#End Region

        ''' <summary>
        ''' Looks up the shape recorded in p_LastShape, makes it the only selected shape when
        ''' Seleziona is True, and refreshes D2DF. If the layer or shape is not found, the next call
        ''' raises and the empty Catch ends the method without changing the selection.
        ''' </summary>
        Private Sub SelezionaSuClicDestro(Seleziona As Boolean)
            Try
                If p_LastShape <> "" Then
                    Dim l As Layer = D2DF.LayerCollection.GetLayerByShapeBase(p_LastShape)
                    If l Is Nothing Then
                    End If
                    Dim s As Shape = l.GetShapeByBaseShape(p_LastShape)
                    If s Is Nothing Then
                    End If
                    If (Seleziona = True) Then
                        D2DF.DeselectAllShape()
                        s.Selected = True
                    End If

                    If (Seleziona = True) Then
                        Dim myShape As D2DEntityBase
                        Dim sh() As String
                        ' Each selected Id is split on "|" and sorted by prefix. Neither branch
                        ' acts, so the effect of this block is the selection change shown by the
                        ' Refresh.
                        For n As Integer = 0 To D2DF.GetSelectedShape.Count - 1
                            myShape = D2DF.GetSelectedShape(n)
                            sh = Split(myShape.Id, "|")
                            Select Case sh(0)
                                Case "OST"

                                Case "ARM"

                            End Select
                        Next
                        D2DF.Refresh()
                    End If
                End If
            Catch ex As Exception

            End Try
        End Sub

#Region "Comandi ostacoli globali"



        ''' <summary>
        ''' Deletes the selected obstacles only; shapes with the "ARM" and "CAL" prefixes are
        ''' skipped. GUIDs are collected first because removing an item shifts the indexes that the
        ''' shape Ids refer to. This method does not redraw, so elimina calls Disegna afterwards.
        ''' </summary>
        Private Sub Selezione_Elimina()
            On Error Resume Next
            Dim sh() As String
            Dim Mylist As New List(Of String)
            Dim altreShape As New List(Of String)
            For i As Integer = 0 To D2DF.GetSelectedShape.Count - 1
                sh = Split(D2DF.GetSelectedShape()(i).Id, "|")
                Select Case sh(0)
                    Case "OST"
                        Mylist.Add(Ostacoli.Ostacoli(CInt(sh(1))).GUID)
                    Case "ARM"
                    Case "CAL"
                        'non elimino le altre shape (cioè gli oggetti)
                End Select
            Next
            ' An undo snapshot is taken only when at least one obstacle will be removed.
            If Mylist.Count > 0 Then Undo_Push()
            For i As Integer = 0 To Mylist.Count - 1
                For j As Integer = 0 To Ostacoli.Ostacoli.Count - 1
                    If Ostacoli.Ostacoli(j).GUID = Mylist(i) Then Ostacoli.Ostacoli.Remove(Ostacoli.Ostacoli(j))
                Next
            Next
        End Sub

        ''' <summary>
        ''' Opens the property dialog for the first selected obstacle, then leaves the loop.
        ''' Building obstacles are edited through their stored height, width, angle and distance,
        ''' and their polygon is rebuilt. Other obstacles are handed to frmOstacolo2 as the same
        ''' instance, which edits it directly.
        ''' </summary>
        Sub Selezione_MostraProprietà()
            On Error Resume Next
            Dim sh() As String
            For i As Integer = 0 To D2DF.GetSelectedShape.Count - 1
                sh = Split(D2DF.GetSelectedShape(i).Id, "|")
                Select Case sh(0)
                    Case "OST"
                        If Ostacoli.Ostacoli(CInt(sh(1))).Edificio Then
                            Dim ostacolo As clOstacolo = Ostacoli.Ostacoli(CInt(sh(1)))
                            Dim frm As New frmOstacoloEdificio
                            frm.Altezza = ostacolo.Altezza
                            frm.Larghezza = ostacolo.Larghezza
                            frm.Angolo = ostacolo.AngoloSud
                            frm.Colore = ostacolo.ColoreSfondo
                            frm.Distanza = ostacolo.Distanza
                            frm.Opacita = ostacolo.Opacità
                            frm.Descrizione = ostacolo.Descrizione
                            frm.DescrioneVisibile = ostacolo.MostraTesto
                            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then

                                Undo_Push()

                                ostacolo.Descrizione = frm.Descrizione
                                ostacolo.MostraTesto = frm.DescrioneVisibile
                                ostacolo.Opacità = frm.Opacita
                                ' Confirming the building dialog resets outline colour, lock and
                                ' Beta, and rebuilds the polygon from the form values rather than
                                ' from the old vertices.
                                ostacolo.Colore = Color.Black
                                ostacolo.ColoreSfondo = frm.Colore
                                ostacolo.Bloccato = False
                                ostacolo.Beta = 0
                                ostacolo.Poligono.clear()
                                Ostacolo_CalcolaPoligonoPerEdificio(ostacolo, frm)

                                ' Keeps the rebuilt polygon at or above the -45 baseline before it
                                ' is redrawn.
                                Poligono_Verifica(CInt(sh(1)))

                                Disegna(D2DF)
                                Modo_Cambia(E_STATI.E_SELEZIONE, False)
                            End If
                        Else
                            Dim frm As New TERMOLOG.Solare.frmOstacolo2
                            frm.Ostacolo = Ostacoli.Ostacoli(CInt(sh(1)))

                            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then

                                Undo_Push()
                                Poligono_Verifica(CInt(sh(1)))
                                Disegna(D2DF)
                                Modo_Cambia(E_STATI.E_SELEZIONE, False)
                            End If
                        End If
                        Disegna(D2DF)
                        Exit For
                    Case "ARM"
                End Select
            Next
        End Sub

        ''' <summary>
        ''' Builds a building as a rectangle in chart coordinates. X spans the angular half-width
        ''' around the azimuth Angolo, and Y rises from -45 by the elevation angle
        ''' atan(Altezza/Distanza). With Altezza 5, Larghezza 20, Distanza 10 and Angolo 0, the
        ''' elevation is about 26.57° and the half-width is 45°. The vertices are therefore
        ''' (45,-45), (45,-18.43), (-45,-18.43) and (-45,-45).
        ''' </summary>
        Private Shared Sub Ostacolo_CalcolaPoligonoPerEdificio(ByRef ostacolo As ARCHIVI.Solare.clOstacolo, frm As frmOstacoloEdificio)
            On Error Resume Next

            'Calcolo dell'altezza
            Dim angle As Double
            Dim angleSx As Double
            Dim angleDx As Double

            angle = frm.Altezza / frm.Distanza
            angle = Math.Atan(angle) * 180.0 / Math.PI
            angleDx = (frm.Larghezza / (2 * frm.Distanza))
            angleDx = Math.Atan(angleDx) * 180.0 / Math.PI
            angleSx = -angleDx

            angleDx += frm.Angolo
            angleSx += frm.Angolo

            ostacolo.Poligono.clear()
            ostacolo.Poligono.Add(New punto(angleDx, -45))
            ostacolo.Poligono.Add(New punto(angleDx, angle - 45))
            ostacolo.Poligono.Add(New punto(angleSx, angle - 45))
            ostacolo.Poligono.Add(New punto(angleSx, -45))
        End Sub

        ''' <summary>
        ''' Stores the ortho toggle state for use elsewhere in the control.
        ''' </summary>
        Sub settaOrto(value As Boolean)
            pOrtoChecked = value
        End Sub

        ''' <summary>
        ''' pCircolare decides whether ostacoloEdificio and ostacoloRettangolare start interactive
        ''' building insertion.
        ''' </summary>
        Sub settaCircolare(value As Boolean)
            pCircolare = value
        End Sub

        ''' <summary>
        ''' If the obstacle's bounding box reaches below -45, the polygon is moved up so its lowest
        ''' point sits exactly on -45. For example, YMin -50 gives tr = -5 and a translation of +5.
        ''' tr starts at 0, so polygons already above the baseline are left as they are.
        ''' </summary>
        Private Sub Poligono_Verifica(id As Integer)
            On Error Resume Next
            Dim r As New Geometria.ParametriGeometrici(Ostacoli.Ostacoli(id).Poligono)
            Dim tr As Single
            If r.BoundingBox.YMin < -45 Then
                tr = CSng(r.BoundingBox.YMin + 45)
            End If

            If tr <> 0 Then Ostacoli.Ostacoli(id).Poligono.Trasla(0, -tr)
        End Sub


#End Region

#Region "Foto"

        ''' <summary>
        ''' Renders the chart on the given designer and saves it as a bitmap in the temporary
        ''' folder. The image is first written to a side file whose name adds "tmp.bmp". When
        ''' Campiona is set, it is resampled so its longer side is 550 pixels. Otherwise the side
        ''' file is simply renamed to the final name.
        ''' </summary>
        Public Sub Foto(dove As Designer2D, ancheOstruzioni As Boolean, Optional nomefile As String = "", Optional Campiona As Boolean = False)

            On Error Resume Next
            initD2D(dove)
            Disegna(dove)

            Dim NomeFileTmp As String

            ' The final name ends in ".bmp", so the side file becomes, for example,
            ' "carta.bmptmp.bmp".
            NomeFileTmp = IO.Path.Combine(Strumenti.Programma.Folder_Temp2, nomefile & ".bmp")

            ScreenShot(dove, NomeFileTmp & "tmp.bmp")

            Dim targetSize As Integer = 550
            If Campiona = True Then

                Using immagine As Image = Image.FromFile(NomeFileTmp & "tmp.bmp")
                    Dim nuovaDimensione As Size = CalculateDimensions(immagine.Size, targetSize)
                    ' The 24-bit output has no alpha channel. Bicubic interpolation with
                    ' antialiasing keeps the lines smooth when they are shrunk.
                    Using resized As Bitmap = New Bitmap(nuovaDimensione.Width, nuovaDimensione.Height, Imaging.PixelFormat.Format24bppRgb)
                        Using g = Graphics.FromImage(resized)
                            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                            g.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
                            g.DrawImage(immagine, New Rectangle(New Point(0, 0), nuovaDimensione))
                            Dim m As New IO.MemoryStream
                            resized.Save(NomeFileTmp, Imaging.ImageFormat.Bmp)
                            immagine.Dispose()
                            resized.Dispose()
                        End Using
                    End Using
                End Using

            Else

                ' The existing target is removed first, because RenameFile throws if a file with
                ' the new name already exists. RenameFile takes only a file name, so the file
                ' stays in the same folder.
                IO.File.Delete(NomeFileTmp)
                My.Computer.FileSystem.RenameFile(NomeFileTmp & "tmp.bmp", System.IO.Path.GetFileName(NomeFileTmp))
            End If
            ' delete the temporary file
            If IO.File.Exists(NomeFileTmp & "tmp.bmp") Then
                IO.File.Delete(NomeFileTmp & "tmp.bmp")
            End If


        End Sub

#Region "Conversioni"

        ''' <summary>
        ''' Builds a bitmap by copying the screen pixels that lie under the designer. The result
        ''' therefore depends on the control being visible and not covered by other windows.
        ''' </summary>
        Private Function GetScreenShot(dove As Designer2D) As Bitmap

            Dim bm As Bitmap = New Bitmap(dove.Bounds.Width, dove.Bounds.Height, Imaging.PixelFormat.Format32bppArgb)
            Dim gr As Graphics = Graphics.FromImage(bm)

            Dim X, Y As Integer
            X = dove.PointToScreen(New Point(0, 0)).X
            Y = dove.PointToScreen(New Point(0, 0)).Y

            gr.CopyFromScreen(X, Y, 0, 0, dove.Bounds.Size, CopyPixelOperation.SourceCopy)
            GetScreenShot = bm
        End Function

        ''' <summary>
        ''' Delegates to the designer's own export, which decides the file content whatever
        ''' extension the given path has.
        ''' </summary>
        Private Sub ScreenShot(dove As Designer2D, jpg As String)

            dove.SalvaJPG(jpg)
        End Sub


#End Region

#End Region

#Region "Gestione Comandi"

        ''' <summary>
        ''' Seleziona elementi 
        ''' </summary>
        Public Sub seleziona()
            ' Returns the chart to plain selection mode.
            Modo_Cambia(E_STATI.E_SELEZIONE, False)
        End Sub

        ''' <summary>
        ''' Nelimina gli ostacoli esistenti e ne inserisce uno nuovo
        ''' </summary>
        Public Sub nuovo()
            On Error Resume Next

            ' Asks for confirmation only when obstacles exist. Answering No leaves the list
            ' untouched, and Yes clears every obstacle. With an empty list the user is only
            ' informed, and the chart is redrawn in both non-exit cases.
            If Ostacoli.Ostacoli.Count > 0 Then
                Dim risposta As MsgBoxResult = MsgBox(My.Resources.Attenzione_elimino_gli_ostacol, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione0)
                Select Case risposta
                    Case MsgBoxResult.Yes
                    Case MsgBoxResult.No
                        Exit Sub
                End Select

                Ostacoli.Ostacoli.Clear()

            Else
                MsgBox(My.Resources.Non_ci_sono_ostacoli_da_elimin, MsgBoxStyle.Information, My.Resources.Attenzione0)
            End If
            Disegna(D2DF)
        End Sub


        ''' <summary>
        ''' Elimina l'oggetto selezionato
        ''' </summary>
        Public Sub elimina()
            ' After confirmation the selected obstacles are removed. The explicit redraw is needed
            ' because Selezione_Elimina does not repaint.
            If MsgBox(My.Resources.Elimino_gli_oggetti_selezionat, vbQuestion + vbYesNo, My.Resources.Attenzione0) = vbNo Then
                Exit Sub
            End If
            Selezione_Elimina()
            Disegna(D2DF)
        End Sub

        ''' <summary>
        ''' Attiva la funzione di zoom impostata su finestra
        ''' </summary>
        Public Sub zoomFinestra(butZoomChecked As Boolean)
            If butZoomChecked Then

                ' The current mode is kept in Tag before switching to window zoom. Nothing happens
                ' when the button is unchecked.
                Me.Tag = Modo
                Modo_Cambia(E_STATI.E_ZOOMWINDOW, True)
            End If
        End Sub


        ''' <summary>
        ''' Sposta l'immagine solare
        ''' </summary>
        Public Sub pan(butPanChecked As Boolean)
            ' The button state is stored either way, but pan mode is entered only when the button
            ' is checked.
            pButtonPanChecked = butPanChecked
            If butPanChecked = True Then
                Modo_Cambia(E_STATI.E_PAN, True)
            End If
        End Sub

        ''' <summary>
        ''' Menù di stampa della pagina attiva
        ''' </summary>
        Sub stampa()
            ' Saves the current pan and scale, zooms to the whole chart, and shifts the view down
            ' by 45 chart units before opening the print preview. For example, a scale of 4 gives
            ' p_DeltaY = -180. The saved view is restored and redrawn after the dialog closes.
            On Error Resume Next
            Dim m_deltaX As Single = p_DeltaX
            Dim m_deltaY As Single = p_DeltaY
            Dim m_Scala As Single = p_Scala

            ZoomTutto()

            p_DeltaY = -45 * p_Scala
            Disegna(D2DF)

            Dim Frm As New frmAnteprima()
            Frm.Scala = p_Scala
            Frm.Demo = False
            Frm.d2dDaStampare = D2DF
            Frm.ScalaEsterna = 1500
            ' The header combines the municipality set by AggiornaComune with the latitude.
            Frm.TestoHDx = My.Resources.Diagramma_solare_di & comune & " - " & p_latitudine.ToString.ToUpper & My.Resources._Latitudine_Nord
            Frm.TestoBDx = Format(Now, "dd/MM/yyyy")
            Frm.ShowDialog()

            p_Scala = m_Scala
            p_DeltaX = m_deltaX
            p_DeltaY = m_deltaY

            Disegna(D2DF)
        End Sub

        ''' <summary>
        ''' Crea un ostacolo poligonale
        ''' </summary>
        Public Sub ostacoloPoligonale()
            On Error Resume Next

            ' Discards any partly entered vertices and switches to polygon insertion. Focus goes
            ' to the designer so the following input reaches it.
            If Not p_Poligono Is Nothing Then p_Poligono.clear()
            Modo_Cambia(E_STATI.E_INSERTOSTACOLO, False)
            D2DF.Focus()

        End Sub

        ''' <summary>
        ''' Crea un ostacolo edificio
        ''' </summary>
        Public Sub ostacoloEdificio()

            ' In circular mode a building is placed interactively, and the pending polygon is
            ' seeded with the origin after the mode switch. Otherwise a dialog prefilled with
            ' defaults (height 5, width 20, angle 0, distance 10, 60% opacity) builds the obstacle
            ' from the entered values.
            If pCircolare = True Then

                On Error Resume Next
                If Not p_Poligono Is Nothing Then p_Poligono.clear()

                Modo_Cambia(E_STATI.E_INSERTOSTACOLO_EDIFICIO, False)

                If Not p_Poligono Is Nothing Then p_Poligono.Add(New punto(0, 0))

            Else

                On Error Resume Next
                Dim frm As New frmOstacoloEdificio
                frm.Altezza = 5

                frm.Larghezza = 20
                frm.Angolo = 0
                frm.Distanza = 10
                frm.Colore = Color.Aquamarine
                frm.Opacita = 60
                frm.Descrizione = "Edificio"
                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim ostacolo As New clOstacolo
                    ostacolo.Opacità = frm.Opacita
                    ostacolo.Spessore = 2
                    ostacolo.Descrizione = frm.Descrizione
                    ostacolo.MostraTesto = frm.DescrioneVisibile
                    ostacolo.Colore = Color.Black
                    ostacolo.ColoreSfondo = frm.Colore
                    ostacolo.Opacità = frm.Opacita
                    ostacolo.Bloccato = False
                    ostacolo.Beta = 0
                    ostacolo.Edificio = True
                    ostacolo.Tipo = clOstacolo.E_TIPO.E_TIPO_EDIFICIO
                    ostacolo.Poligono.clear()
                    Ostacolo_CalcolaPoligonoPerEdificio(ostacolo, frm)
                    ' The snapshot is taken before the new obstacle joins the list, so undo
                    ' returns to the state without it.
                    Undo_Push()
                    Ostacoli.Ostacoli.Add(ostacolo)
                    ' The building parameters are stored on the obstacle so that
                    ' Selezione_MostraProprietà can prefill its dialog later.
                    ostacolo.Altezza = frm.Altezza
                    ostacolo.Larghezza = frm.Larghezza
                    ostacolo.AngoloSud = frm.Angolo
                    ostacolo.Distanza = frm.Distanza

                    Aggiorna()
                End If

            End If
            D2DF.Focus()
        End Sub

        ''' <summary>
        ''' Crea un ostacolo rettangolare
        ''' </summary>
        Public Sub ostacoloRettangolare()
            On Error Resume Next

            If Not p_Poligono Is Nothing Then p_Poligono.clear()

            ' With pCircolare set, the rectangle command also uses building insertion mode.
            If pCircolare = True Then
                Modo_Cambia(E_STATI.E_INSERTOSTACOLO_EDIFICIO, False)

            Else
                Modo_Cambia(E_STATI.E_INSERTOSTACOLO_RETTANGOLO, False)

            End If
            D2DF.Focus()
        End Sub

        Public Sub SfondoSposta()
            On Error Resume Next

            ' Enters the mode used to drag the imported background.
            Modo_Cambia(E_STATI.E_SPOSTA_SFONDO, False)
            D2DF.Focus()
        End Sub

#End Region

#Region "Sfondo DXF"


        ''' <summary>
        ''' Rebuilds D2DF's background line and text lists from the imported DXF drawing. Entries
        ''' whose screen position falls entirely outside the designer are skipped. The origin and
        ''' scale are also published to D2DF as DXFOxZ, DXFOyZ and DXFP_Scala.
        ''' </summary>
        Public Sub DisegnaSfondo(ByVal dove As Designer2D)

            If sfondoDaImportare Is Nothing Then Exit Sub

            Dim passateData1 As Boolean

            Dim Passate As Boolean
            Dim pax, pbx As Single, nux, nvx As Integer
            Dim pay, pby As Single, nuy, nvy As Integer
            Dim lx1, ly1 As Single
            Dim lx2, ly2 As Single
            Dim lx3, ly3 As Single

            ' The attenuation is a percentage turned into a grey level. For example, 40 gives 0.6
            ' and RGB(153,153,153). Values outside 0–100 produce components that FromArgb rejects.
            Dim ripondi As Single = (100 - pAttenuazioneSfondoInGrigio) / 100
            Dim col As Color = Color.FromArgb(255 * ripondi, 255 * ripondi, 255 * ripondi)
            Dim q1, q2 As PointF




            Dim pal As Single = p_Scala
            ' Both lists are cleared first so that repeated calls do not add duplicates.
            D2DF.ListaLinee.Clear()
            D2DF.ListaTesti.Clear()
            Dim mx As Single
            Dim my As Single
            mx = (dove.ClientRectangle.Width) / 2 + p_DeltaX
            my = (dove.ClientRectangle.Height) / 2 + p_DeltaY
            D2DF.DXFOxZ = (D2DF.ClientRectangle.Width) / 2 + p_DeltaX
            D2DF.DXFOyZ = (D2DF.ClientRectangle.Height) / 2 + p_DeltaY
            D2DF.DXFP_Scala = p_Scala

            For i As Integer = 0 To sfondoDaImportare.ListaLinee.Length - 1
                With sfondoDaImportare.ListaLinee(i)
                    ' Lines without a layer name are left out of the background.
                    If .Layer = "" Then GoTo v1

                    Passate = True

                    If Passate Then

                        q1 = New PointF(.p1.X, .p1.Y)
                        q2 = New PointF(.p2.X, .p2.Y)

                        ' Drawing Y points up while screen Y points down, hence the subtraction.
                        ' For example, with mx 300, my 200 and scale 2, the point (10,5) maps to
                        ' (320,190).
                        pax = mx + (q1.X * pal)
                        pay = my - (q1.Y * pal)
                        pbx = mx + (q2.X * pal)
                        pby = my - (q2.Y * pal)

                        ' A segment is dropped only when both ends lie past the same edge of D2DF.
                        ' Segments that cross the visible area are kept.
                        If pax > D2DF.Width AndAlso pbx > D2DF.Width Then GoTo v1
                        If pax < 0 AndAlso pbx < 0 Then GoTo v1
                        If pay > D2DF.Height AndAlso pby > D2DF.Height Then GoTo v1
                        If pay < 0 AndAlso pby < 0 Then GoTo v1

                        nux = 0
                        If pax > lx2 Then
                            If pax > lx3 Then
                                nux = 3
                            Else
                                nux = 2
                            End If
                        Else
                            If pax > lx1 Then nux = 1
                        End If
                        nuy = 0
                        If pay > ly2 Then
                            If pay > ly3 Then
                                nuy = 3
                            Else
                                nuy = 2
                            End If
                        Else
                            If pay > ly1 Then nuy = 1
                        End If
                        nux += (4 * nuy)


                        nvx = 0
                        If pbx > lx2 Then
                            If pbx > lx3 Then
                                nvx = 3
                            Else
                                nvx = 2
                            End If
                        Else
                            If pbx > lx1 Then nvx = 1
                        End If
                        nvy = 0
                        If pby > ly2 Then
                            If pby > ly3 Then
                                nvy = 3
                            Else
                                nvy = 2
                            End If
                        Else
                            If pby > ly1 Then nvy = 1
                        End If
                        nvx += (4 * nvy)

                        ' The raw drawing coordinates q1 and q2 are stored, not the screen values,
                        ' which serve only the visibility test above. In grey mode every line
                        ' takes the attenuated colour instead of its own.
                        If pSfondoGrigio Then
                            D2DF.ListaLineeAdd(q1, q2, col, .Spessore, .Layer)
                        Else
                            D2DF.ListaLineeAdd(q1, q2, .Colore, .Spessore, .Layer)
                        End If

                    End If
                End With
' Jump target used to skip a line that has no layer or is off screen.
v1:

            Next
            ' A text has a single anchor point, so both ends of the visibility test are set to the
            ' same screen position.
            For i As Integer = 0 To sfondoDaImportare.ListTesti.Count - 1
                With sfondoDaImportare.ListTesti(i)
                    passateData1 = True

                    If passateData1 Then

                        q1 = New PointF(.p.X, .p.Y)

                        pax = mx + (q1.X * pal)
                        pay = my - (q1.Y * pal)
                        pbx = pax
                        pby = pay

                        If pax > D2DF.Width AndAlso pbx > D2DF.Width Then GoTo v2
                        If pax < 0 AndAlso pbx < 0 Then GoTo v2
                        If pay > D2DF.Height AndAlso pby > D2DF.Height Then GoTo v2
                        If pay < 0 AndAlso pby < 0 Then GoTo v2

                        If pSfondoGrigio Then
                            D2DF.ListaTestiAdd(q1, .Testo, col, .Font, .AllineaH, .AllineaV, .Rotazione, .Layer)
                        Else
                            D2DF.ListaTestiAdd(q1, .Testo, .Colore, .Font, .AllineaH, .AllineaV, .Rotazione, .Layer)
                        End If

                    End If

                End With


' Jump target used to skip an off-screen text.
v2:
            Next

            ' Marks the designer's buffered image as stale so the rebuilt lists appear on the next
            ' paint.
            D2DF.invalidateBufferedGraphics()

        End Sub

#End Region


    End Class
End Namespace
