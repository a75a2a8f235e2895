' A solar-chart control with a drawing surface (D2DF) that holds obstacles over an optional
' background: either a bitmap or lines and texts imported from a DXF or DWG drawing. Dropping a
' file on D2DF passes through DXF_Importa to DXF_ImportaNEW, which rebuilds the background and the
' surface's layers and then zooms to fit. DXF_Ingombro measures the background's extent from its
' visible layers only. Undo and redo save the obstacle collection to temporary XML files kept on
' two stacks. Wheel zooming works only once circular mode is on, and many methods use On Error
' Resume Next, so a failing step is skipped silently.
Namespace TERMOLOG.Solare
    Partial Public Class ctrCartaSolare
        Inherits UserControl

#Region "Dichiarazioni varie"
        ''' <summary>
        ''' Stati di funzionamento del programma
        ''' </summary>
        ''' <remarks></remarks>
        Enum E_STATI
            ''' <summary>
            ''' Stato normale di funzionamento del programma
            ''' </summary>
            ''' <remarks></remarks>
            E_NORMAL
            ''' <summary>
            ''' Si sta selezionando un ostacolo
            ''' </summary>
            ''' <remarks></remarks>
            E_SELEZIONE
            E_ZOOMWINDOW
            E_PAN
            E_DRAG           'trascina un oggetto
            ''' <summary>
            ''' Si sta inserendo un ostacolo
            ''' </summary>
            ''' <remarks></remarks>
            E_INSERTOSTACOLO
            E_INSERTOSTACOLO_RETTANGOLO
            E_INSERTOSTACOLO_EDIFICIO
            E_QUOTA
            E_TESTO
            E_CALLOUT
            E_RIGHELLO
            E_SPOSTA_SFONDO
        End Enum


        Public Delegate Sub aggiornaMessaggioEventHandler(ByVal Testo As String)
        Public Delegate Sub aggiornaBottoniRibbonEventHandler(ByVal zoom As Boolean, ByVal pan As Boolean, ByVal seleziona As Boolean)
        Public Delegate Sub attivaDisattivaBottoniRibbonEventHandler(ByVal attiva As Boolean)
        ''' <summary>
        ''' Raised on a drop of a drawing file, just before the control switches itself into
        ''' circular mode and imports the background.
        ''' </summary>
        Public Delegate Sub CambiaInCircolareEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim pAttenuazioneSfondoInGrigio As Single = 55
        Dim pRaggioSunChart As Single = 5
        Dim p_Poligono As New Archivi.Geometria.Poligono
        Dim mDefaultConfiguration As New Bralerex.XCAD2D.D2D.Entities.DesignerConfiguration

        Dim p_TestoPos As New Bralerex.XCAD2D.D2D.Entities.Shape


#End Region

#Region "Import Foto"

#End Region

        ''' <summary>
        ''' Returns the background's bounding box in raw drawing coordinates. For a bitmap it is
        ''' centred on the origin, so a 200x100 image gives (-100,-50,200,100). For a drawing it
        ''' spans the line endpoints and text anchors on visible layers, so one visible line from
        ''' (0,20) to (10,5) gives (0,5,10,15).
        ''' </summary>
        Public Function DXF_Ingombro() As RectangleF
            ' Any failing step, such as a missing entry or a null list, is skipped and execution
            ' resumes at the next line, so the box is built from whatever could be read.
            On Error Resume Next
            'lavora sulle coordinate grezze esempio 0,20  ecc
            Dim minX As Single = Single.MaxValue
            Dim maxX As Single = Single.MinValue
            Dim minY As Single = Single.MaxValue
            Dim maxY As Single = Single.MinValue
            Dim visibile As Boolean
            If sfondoDaImportare IsNot Nothing Then
                If sfondoDaImportare.Visibile = False Then
                    ' This returns before the sentinel reset below, so a hidden background yields
                    ' a zero rectangle directly.
                    Return New RectangleF(0, 0, 0, 0)
                End If
                If sfondoDaImportare.IsBMP Then
                    minX = -sfondoDaImportare.BMPSize.Width / 2
                    maxX = sfondoDaImportare.BMPSize.Width / 2
                    minY = -sfondoDaImportare.BMPSize.Height / 2
                    maxY = sfondoDaImportare.BMPSize.Height / 2
                Else
                    pDizionarioLayer = sfondoDaImportare.DizionarioLayer
                    visibile = False
                    If sfondoDaImportare.ListaLinee IsNot Nothing Then
                        For i As Integer = 0 To sfondoDaImportare.ListaLinee.Length - 1
                            ' Lines with an empty layer name never count toward the extent.
                            If sfondoDaImportare.ListaLinee(i).Layer = "" Then Continue For
                            ' A line whose layer is not in the dictionary keeps the visibility of
                            ' the previous line checked, and the first such line starts from
                            ' False.
                            visibile = visibile
                            If pDizionarioLayer.ContainsKey(sfondoDaImportare.ListaLinee(i).Layer) Then visibile = CType(pDizionarioLayer(sfondoDaImportare.ListaLinee(i).Layer), Boolean)
                            'STR e TMP sono le coordinate della procedura TmpToStr
                            If visibile = True Then
                                ' Both endpoints widen the box, so a line counts in full even when
                                ' neither endpoint is a corner.
                                minX = Math.Min(sfondoDaImportare.ListaLinee(i).p1.X, minX)
                                maxX = Math.Max(sfondoDaImportare.ListaLinee(i).p1.X, maxX)
                                minY = Math.Min(sfondoDaImportare.ListaLinee(i).p1.Y, minY)
                                maxY = Math.Max(sfondoDaImportare.ListaLinee(i).p1.Y, maxY)

                                minX = Math.Min(sfondoDaImportare.ListaLinee(i).p2.X, minX)
                                maxX = Math.Max(sfondoDaImportare.ListaLinee(i).p2.X, maxX)
                                minY = Math.Min(sfondoDaImportare.ListaLinee(i).p2.Y, minY)
                                maxY = Math.Max(sfondoDaImportare.ListaLinee(i).p2.Y, maxY)
                            End If
                        Next
                    End If

                    If sfondoDaImportare.ListTesti IsNot Nothing Then
                        For i As Integer = 0 To sfondoDaImportare.ListTesti.Count - 1
                            ' Texts are looked up in the layer dictionary directly, without the
                            ' empty-name and ContainsKey checks used for lines.
                            visibile = pDizionarioLayer(sfondoDaImportare.ListTesti(i).Layer)
                            If visibile = True Then
                                minX = Math.Min(sfondoDaImportare.ListTesti(i).p.X, minX)
                                maxX = Math.Max(sfondoDaImportare.ListTesti(i).p.X, maxX)
                                minY = Math.Min(sfondoDaImportare.ListTesti(i).p.Y, minY)
                                maxY = Math.Max(sfondoDaImportare.ListTesti(i).p.Y, maxY)
                            End If

                        Next
                    End If
                End If
            End If

            ' If nothing visible was found the sentinels are still in place, and resetting them
            ' gives a zero-size rectangle at the origin instead of a huge inverted one.
            If minX = Single.MaxValue Then minX = 0
            If minY = Single.MaxValue Then minY = 0
            If maxX = Single.MinValue Then maxX = 0
            If maxY = Single.MinValue Then maxY = 0

            Return New RectangleF(minX, minY, maxX - minX, maxY - minY)

        End Function


#Region "GESTIONE OSTACOLO"

        ''' <summary>
        ''' Formats the latitude as degrees and minutes before the designer components exist. For
        ''' example, 45.5 becomes "45° 30'", while 45.005 becomes just "45° " because fractions up
        ''' to 0.01 are dropped.
        ''' </summary>
        Sub New(ByVal latitudine As Single, ByVal _comune As String, ByVal _provincia As String)

            On Error Resume Next

            p_latitudine = Math.Floor(latitudine) & "° "
            If Math.Abs(latitudine - Math.Floor(latitudine)) > 0.01 Then p_latitudine &= Format((latitudine - Math.Floor(latitudine)) * 60, "0") & "'"

            ' Chiamata richiesta da Progettazione Windows Form.
            InitializeComponent()

            ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

            'sposto il traferimento sfondo qui perch nel designer dava problemi
            CtrDXFDWG1.soloDXFDWG()
            'legge i parametri dei peridi che contengono le medie di radiazione e temperatura del comune

            Sole = New Archivi.Solare.clSole(latitudine)
            comune = _comune
            Provincia = _provincia
            ' The control starts in selection mode, before the tooltip setup below.
            Modo_Cambia(E_STATI.E_SELEZIONE, False)


            ' The tooltip is built in code and attached to Panel1, using the program's shared
            ' font.
            Dim SuperToolTipInfo2 As DevComponents.DotNetBar.SuperTooltipInfo
            SuperToolTip2 = New DevComponents.DotNetBar.SuperTooltip()

            SuperToolTip2.DefaultFont = Strumenti.Programma.fontNuovo

            SuperToolTipInfo2 = New DevComponents.DotNetBar.SuperTooltipInfo()

            SuperToolTipInfo2.HeaderText = "IMPORTAZIONE DXF-DWG"
            SuperToolTipInfo2.BodyText = "Visualizza-nasconde il pannello delle anteprime dei file DXF e DWG"
            SuperToolTip2.SetSuperTooltip(Panel1, SuperToolTipInfo2)

        End Sub

        Private Sub EliminaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminaToolStripMenuItem.Click
            elimina()
        End Sub

        Private Sub ProprietàToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles ProprietàToolStripMenuItem.Click
            Selezione_MostraProprietà()

        End Sub

        ''' <summary>
        ''' Counts the days from dal to al with both ends included, ignoring the year and always
        ''' taking February as 28 days. It also stores the start and end month and day in fields.
        ''' For example, 15 October to 15 April sums November to March (151), adds 17 for the rest
        ''' of October and 15 for April, giving 183.
        ''' </summary>
        Private Function calcoloGGRiscaldamento(ByVal dal As DateTime, ByVal al As DateTime) As Integer
            On Error Resume Next

            meseIniziale = dal.Month
            meseFinale = al.Month
            giornoiniziale = dal.Day
            giornofinale = al.Day
            'quando passo attraverso l'anno 
            Dim i As Short
            Dim gg As Integer
            ' A start month later than the end month means the period crosses the year end, so the
            ' full months are counted from after the start to December and then from January to
            ' before the end.
            If meseIniziale > meseFinale Then
                'nella maggior parte dei giorni
                For i = (meseIniziale + 1) To 12
                    gg = gg + Ng(i)
                Next i
                For i = 1 To meseFinale - 1
                    gg = gg + Ng(i)
                Next i
            Else
                ' Within one month the result is simply the day difference plus one, so the 5th to
                ' the 20th gives 16.
                If meseIniziale = meseFinale Then Return giornofinale - giornoiniziale + 1
                'nella maggior parte dei giorni
                For i = (meseIniziale + 1) To meseFinale - 1
                    gg = gg + Ng(i)
                Next i
            End If
            'partenza mese
            gg = gg + (Ng(meseIniziale) - giornoiniziale + 1)
            'arrivo mese finale
            gg = gg + giornofinale
            Return gg

        End Function
        ''' <summary>
        ''' Returns the days in a non-leap month. Any value outside 1 to 12 matches no case and
        ''' returns 0.
        ''' </summary>
        Shared Function Ng(ByVal mese As Integer) As Integer
            'restituisce il numero di giorni del mese
            Select Case mese
                Case 1 : Return 31
                Case 2 : Return 28
                Case 3 : Return 31
                Case 4 : Return 30
                Case 5 : Return 31
                Case 6 : Return 30
                Case 7 : Return 31
                Case 8 : Return 31
                Case 9 : Return 30
                Case 10 : Return 31
                Case 11 : Return 30
                Case 12 : Return 31
            End Select
        End Function


        ''' <summary>
        ''' Call before changing obstacles: the current obstacles are saved to a new temporary XML
        ''' path, and that path is pushed as the state to return to.
        ''' </summary>
        Public Sub Undo_Push()
            On Error Resume Next
            Dim fileUndo As String = My.Computer.FileSystem.GetTempFileName & ".xml"
            undoRedo.Push(fileUndo)
            Ostacoli.salva(fileUndo)
            'svuotiamo lo stack Redo perchè a questo punto non mi interessa più dwg.undodata
            undoRedoShadow.Clear()
        End Sub


        ''' <summary>
        ''' Pops the last snapshot and first saves the current obstacles onto the redo stack, so
        ''' Redo can come back to them. It then reloads the snapshot into a fresh collection and
        ''' redraws. With an empty stack it only beeps.
        ''' </summary>
        Sub Undo()
            On Error Resume Next

            If undoRedo.Count = 0 Then
                Beep()
                Exit Sub
            End If
            'se siamo qua
            Dim fileUndo As String = undoRedo.Pop

            'inserisce nello stack shadow la situazione corrente
            Dim tmp As String = My.Computer.FileSystem.GetTempFileName & ".xml"
            ' The current state is pushed here even when the popped file turns out to be missing
            ' below.
            undoRedoShadow.Push(tmp)
            Ostacoli.salva(tmp)

            If fileUndo <> "" Then
                If IO.File.Exists(fileUndo) Then
                    Cursor = Cursors.WaitCursor
                    Ostacoli = New Archivi.Solare.clOstacoli
                    Ostacoli.carica(fileUndo)
                    Disegna(D2DF)
                    Cursor = Cursors.Arrow
                End If
            End If

        End Sub
        ''' <summary>
        ''' Mirrors Undo. The current obstacles are saved onto the undo stack, but only when the
        ''' redo file exists, and then the redo snapshot is loaded and drawn.
        ''' </summary>
        Sub Redo()
            On Error Resume Next
            'inverso del undo, ossia prendo dallo shadow
            If undoRedoShadow.Count = 0 Then
                Beep()
                Exit Sub
            End If
            'se siamo qua
            Dim fileRedo As String = undoRedoShadow.Pop

            If fileRedo <> "" Then
                If IO.File.Exists(fileRedo) Then
                    Cursor = Cursors.WaitCursor


                    Dim tmp As String = My.Computer.FileSystem.GetTempFileName & ".xml"
                    undoRedo.Push(tmp)
                    Ostacoli.salva(tmp)

                    'inserisco nello stack undo la situazione corrente
                    Ostacoli = New Archivi.Solare.clOstacoli
                    Ostacoli.carica(fileRedo)
                    Disegna(D2DF)
                    Cursor = Cursors.Arrow
                End If
            End If

        End Sub

#End Region

        ''' <summary>
        ''' Handles drops on the drawing surface once the solar module is enabled. Text data is
        ''' split on "|" and the first field is a type tag. Only the "dxf" tag, or a dropped shell
        ''' file whose extension is "dxf", leads to an import. Every other tag does nothing.
        ''' </summary>
        Private Sub D2DF_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) _
            Handles D2DF.DragDrop

            If Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.Solare, True) = False Then Exit Sub
            Dim info As String() = Split(Convert.ToString(e.Data.GetData(DataFormats.Text)), "|")
            'tento l'apertura del file
            'identificare che tipo di oggetto è: foto, immagine, ragnatela, arco....

            Select Case info(0)
                Case "colore"

                Case "materiale"
                Case "sezione"

                Case "analisi"

                Case "gruppo"


                Case Else


                    If info(0).StartsWith("K") Then
                    Else
                        ' For files dragged from the shell, info is rebuilt as {extension without
                        ' the dot, path}. For example, pianta.dxf gives "dxf". The extension's
                        ' case is kept, so only a lowercase "dxf" matches below.
                        If e.Data.GetFormats(False)(0) = "Shell IDList Array" Then
                            ReDim info(1)
                            'restituisce il nome del file che è in cima allo stack come oggetto
                            info(1) = e.Data.GetData("FileDrop", True)(0).ToString
                            info(0) = IO.Path.GetExtension(info(1))
                            info(0) = Mid(info(0), 2)
                        End If

                        Dim LayerSelezionato As String = ""
                        Select Case info(0)
                            Case "pdf"
                            Case "dxf"

                                If info(1).ToLower.EndsWith(".dxf") Or info(1).ToLower.EndsWith(".dwg") Then
                                    Me.Refresh()

                                ElseIf info(1).ToLower.EndsWith(".json") Or info(1).ToLower.EndsWith(".ifc") Then
                                    Me.Refresh()

                                ElseIf info(1).ToLower.EndsWith(".xml") Then
                                    Me.Refresh()

                                Else
                                    ' A second field starting with "£" carries a layer name after
                                    ' the sign, and then the file path is taken from the third
                                    ' field.
                                    If info(1).ToLower.EndsWith(".pdf") Then
                                    ElseIf info(1).ToLower.StartsWith("£") Then
                                        LayerSelezionato = info(1).Substring(1)
                                        info(1) = info(2)
                                        'perchè il file xml non può contenrie il carattere tubo|
                                    Else
                                        Me.Refresh()
                                    End If

                                End If

                                ' A background that already has lines is replaced only after the
                                ' user confirms. Answering No abandons the drop without refocusing
                                ' the surface.
                                If sfondoDaImportare IsNot Nothing Then
                                    If sfondoDaImportare.ListaLinee IsNot Nothing Then
                                        If sfondoDaImportare.ListaLinee.Length > 0 Then
                                            If MsgBox("Vuoi sostituire lo sfondo corrente?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.ATTENZIONE) = MsgBoxResult.No Then
                                                Exit Sub

                                            End If
                                        End If
                                    End If
                                End If


                                RaiseEvent CambiaInCircolare(Me, New EventArgs())
                                'importo lo sfondo


                                'Attenzione mando il messaggio al form Principale che è il Navigation ribbongroup

                                'forza in modalità circolare
                                pCircolare = True
                                ' Holding Shift during the drop passes True for SaltaUI.
                                DXF_Importa(info(1), 1, Control.ModifierKeys = Keys.Shift, LayerSelezionato)

                            Case "liv"


                            Case "Z"
                            Case "C", "G", "T", "P", "R", "V", "W", "U"


                        End Select
                    End If
            End Select

            D2DF.Focus()

        End Sub

        ''' <summary>
        ''' Kept as the public entry point. It forwards all arguments unchanged to DXF_ImportaNEW.
        ''' </summary>
        Public Sub DXF_Importa(ByVal nomeFile As String, Optional ByVal Scala As Single = 1, Optional ByVal SaltaUI As Boolean = False, Optional ByVal nomeLayerSelezionato As String = "")
            DXF_ImportaNEW(nomeFile, Scala, SaltaUI, nomeLayerSelezionato)
        End Sub

        ''' <summary>
        ''' Shows a status form and always replaces the background with a new empty one. Only .dwg
        ''' and .dxf files are then imported, so any other extension leaves an empty background. The
        ''' status form is disposed and the view zoomed to fit in either case.
        ''' </summary>
        Sub DXF_ImportaNEW(ByVal nomeFile As String, Optional ByVal Scala As Single = 1, Optional ByVal SaltaUI As Boolean = False, Optional ByVal nomeLayerSelezionato As String = "")
            On Error Resume Next

            Dim Estensione As String
            Estensione = IO.Path.GetExtension(nomeFile).ToLower

            Dim frm As New Strumenti.frmStatus
            frm.Text = "Importazione in corso..."
            frm.TopMost = True
            frm.Show()
            ' Gives the status form a chance to paint before the blocking import starts.
            Application.DoEvents()

            sfondoDaImportare = New Archivi.DXF.SfondoDXF

            If Estensione = ".dwg" OrElse Estensione = ".dxf" Then
                Application.DoEvents()
                ' A new drawing resets the plant's angle to north to zero.
                clGlobal.impiantoSolareF.angoloRispettoAlNord = 0

                sfondoDaImportare.ImportaDXF(nomeFile, Scala, frm, clGlobal.folderTemp, "", 0, 0, True)

                'sto facendo una nuova importazione, cancello i vecchi layer aggiungendo solo !DEFPOINTSx e il Display
                While D2DF.LayerCollection.Count > 2
                    D2DF.LayerCollection.RemoveAt(2)
                End While
                For i As Integer = 0 To sfondoDaImportare.ListaLayerDXF.Count - 1
                    Dim l As New Bralerex.XCAD2D.D2D.Entities.Layer
                    l.Name = sfondoDaImportare.ListaLayerDXF(i).Nome
                    l.Colore = sfondoDaImportare.ListaLayerDXF(i).Colore
                    l.Visible = True
                    D2DF.LayerCollection.Add(l)
                Next

                D2DF.DXFP_Scala = 1

            End If
            frm.Dispose()
            ZoomTutto()
        End Sub

#Region "GESTIONE UNDO REDO"

        ''' <summary>
        ''' Both stacks hold paths of XML snapshots of the obstacles: undoRedo holds states to go
        ''' back to, and undoRedoShadow holds states that Redo can restore.
        ''' </summary>
        Private undoRedo As New Stack(Of String)
        Private undoRedoShadow As New Stack(Of String)


#End Region

#Region "GESTIONE ZOOM"

        ''' <summary>
        ''' Zooms by a factor of 1.3 per wheel event around the point under the cursor. Scrolling up
        ''' enlarges and scrolling down shrinks by 1/1.3, and Ctrl uses the same factor.
        ''' </summary>
        Private Sub D2DF_eMouseWheel(ByVal sender As Object, ByVal e As Bralerex.XCAD2D.D2D.Entities.D2DMouseEventArgs) _
            Handles D2DF.eMouseWheel

            On Error Resume Next
            If Not pCircolare Then Exit Sub
            Dim MouseWheelDelta As Single

            Dim proporzioneCTL As Single = 1.3
            Dim proporzioneSHIFT As Single = 1.3
            If My.Computer.Keyboard.CtrlKeyDown Then
                MouseWheelDelta = IIf(e.Delta > 0, proporzioneCTL, 1 / proporzioneCTL)
            Else
                MouseWheelDelta = IIf(e.Delta > 0, proporzioneSHIFT, 1 / proporzioneSHIFT)
            End If

            'punto intorno al quale ingrandire
            Dim xx As Single = (e.X - p_DeltaX - (D2DF.PaperWidth / 2)) / p_Scala
            Dim yy As Single = (e.Y - p_DeltaY - (D2DF.PaperHeight / 2)) / p_Scala

            ' Shifting the offset by xx·scale·(1−factor) keeps the cursor's point fixed on screen.
            ' For example, with scale 2, xx = 10 and factor 1.3, xd = −6 and the new scale is 2.6,
            ' so 10·2.6 − 6 = 20 = 10·2, the same screen position as before.
            Dim xd As Single = xx * p_Scala * (1 - MouseWheelDelta)
            Dim yd As Single = yy * p_Scala * (1 - MouseWheelDelta)

            p_Scala *= MouseWheelDelta

            p_DeltaX = p_DeltaX + xd
            p_DeltaY = p_DeltaY + yd

            Aggiorna()


        End Sub


#End Region


    End Class
End Namespace
