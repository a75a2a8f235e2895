' Turns one material record into a printable page and a small fill swatch. Stampa loads a TX Text
' Control template and walks its application fields. It clears each field, then fills it by field
' name with a material property, a swatch or the material's picture, and finally appends a page
' footer. The swatch comes from DisegnaRiempimento, which paints a Bitmap either with a GDI+ solid
' or hatch brush through RiempiRettangolo or, for fill type 8, with the procedural patterns in
' Filler. Filler clamps points with Clippax and Clippay and turns shapes with Ruota. The database
' constructor sets the project and archive flag that Stampa hands on to the footer.
Imports TERMOLOG.Archivi.Elementi
Imports System
Imports System.Math
Imports TXTextControl

Namespace Elementi
''' <summary>
''' Extends Materiale with printing and swatch drawing; the two instance fields are set only by the
''' constructor that reads from a database.
''' </summary>
Public Class MaterialePerStampa
    Inherits Materiale

    ''' <summary>
    ''' Project passed through to the page footer; it stays Nothing when the object is built from an
    ''' existing Materiale.
    ''' </summary>
    Private pProgettoCorrente As clProgetto
    ''' <summary>
    ''' True when the record was read from the program's own database, the name given by
    ''' Strumenti.Programma.Nome_db; Stampa passes its negation to the footer.
    ''' </summary>
    Private pLavoroSuArchivio As Boolean
    ''' <summary>
    ''' Loads the record by id from the named database, then stores the project and compares the
    ''' database name with the program's own to set the archive flag.
    ''' </summary>
    Public Sub New(ByVal id As Integer, ByVal nomeDb As String, ByVal _progettoCorrente As clProgetto)
        RetrieveFromId(nomeDb, id, False)
        Me.pProgettoCorrente = _progettoCorrente
        Me.pLavoroSuArchivio = (nomeDb = Strumenti.Programma.Nome_db())
    End Sub
    ''' <summary>
    ''' Copies an existing material, leaving pProgettoCorrente as Nothing and pLavoroSuArchivio
    ''' False, so Stampa then calls the footer with Nothing as the project and True as its first
    ''' flag.
    ''' </summary>
    Public Sub New(ByVal _mat As Materiale)
        MyBase.New(_mat)
    End Sub

    ''' <summary>
    ''' Loads the template into txText and fills it in place; the filled document stays in the
    ''' control for the caller.
    ''' </summary>
    Public Sub Stampa(ByVal nomeTemplate As String, ByVal txText As TextControl)
        ' Gestione Errore nella funzione
        On Error Resume Next

        ' Settings are built before loading so that the template's fields in these formats are
        ' recognised as application fields; the names matched below come from each field's first
        ' parameter.
        Dim l As New TXTextControl.LoadSettings()
        'Imposto il formato dei ApplicationFields
        l.ApplicationFieldFormat = ApplicationFieldFormat.MSWord Or ApplicationFieldFormat.Heiler Or ApplicationFieldFormat.MSWordTXFormFields

        ' Only a name ending in .docx, in any case, is read as WordprocessingML; every other
        ' template is loaded in TX's internal Unicode format.
        If nomeTemplate.ToLower.EndsWith(".docx") Then
            txText.Load(nomeTemplate, TXTextControl.StreamType.WordprocessingML, l)
        Else
            txText.Load(nomeTemplate, TXTextControl.StreamType.InternalUnicodeFormat, l)
        End If
        ' Enumerates the application fields of the loaded document one by one; the image cases
        ' insert content while this enumeration is still running.
        Dim myEnumerator As TXTextControl.TextFieldCollectionBase.TextFieldEnumerator = txText.ApplicationFields.GetEnumerator
        While myEnumerator.MoveNext
            Dim af As TXTextControl.ApplicationField = myEnumerator.Current
            ' Each field is blanked first, so a field whose name matches no case below prints
            ' empty, and image fields lose their placeholder text before the picture goes in at
            ' their start.
            af.Text = ""
            'Prende il nome del campo
            Select Case af.Parameters(0).ToUpper

                ' Both sides are upper-cased, so matching ignores case: a field named
                ' densitamateriale is still filled from Ro.
                Case "NomeMateriale".ToUpper
                    af.Text = Me.Nome
                Case "DescMat".ToUpper
                    af.Text = Me.Note
                Case "CategoriaMateriale".ToUpper
                    af.Text = Me.Categoria
                Case "ProduttoreMateriale".ToUpper
                    af.Text = Me.Produttore
                Case "ArchivioMateriale".ToUpper
                    af.Text = Me.Norma
                Case "DensitaMateriale".ToUpper
                    ' Numeric properties are assigned directly to Text and take the default string
                    ' conversion; only the two Mu fields below are formatted explicitly.
                    af.Text = Me.Ro
                Case "lambdamMat".ToUpper
                    af.Text = Me.LambdaM
                Case "lambdauMat".ToUpper
                    af.Text = Me.Lambda
                Case "CapTermMat".ToUpper
                    af.Text = Me.Capacita
                Case "FattPercMat".ToUpper
                    af.Text = Me.M
                Case "MuaMat".ToUpper
                    ' The value printed is 200 divided by the stored delta, shown to two decimals:
                    ' DeltaA = 40 prints 5.00 and DeltaA = 16 prints 12.50.
                    af.Text = Format(200.0F / Me.DeltaA, "0.00")
                Case "MuuMat".ToUpper
                    ' Derived from DeltaU in the same way: DeltaU = 8 prints 25.00.
                    af.Text = Format(200.0F / Me.DeltaU, "0.00")
                Case "deltaaMat".ToUpper
                    af.Text = Me.DeltaA
                Case "deltauMat".ToUpper
                    af.Text = Me.DeltaU
                Case "SpessMat".ToUpper
                    af.Text = Me.Spessore
                Case "RetinoMateriale".ToUpper
                    ' GetTempFileName creates an empty temp file, which DisegnaRiempimento
                    ' overwrites with a JPEG at its default 100 by 100 size; the returned Bitmap
                    ' is disposed at once because only the file is used.
                    Dim nomeBmp As String = My.Computer.FileSystem.GetTempFileName()
                    DisegnaRiempimento(nomeBmp).Dispose()
                    ' Moving the selection to the field's start makes the swatch appear where the
                    ' field sits.
                    txText.Selection.Start = af.Start
                    Strumenti.GestoreTxtControl.InserisciImmagine(txText, nomeBmp, False, 0, 0)
                    ' The temp JPEG is removed after insertion, so the swatch leaves no file
                    ' behind.
                    IO.File.Delete(nomeBmp)
                Case "ImmagineMateriale".ToUpper
                    Dim nomeimmagine As String = Me.Immagine
                    Dim esisteFile As Boolean = False

                    ' A picture reference starting with http, in any case, is downloaded into the
                    ' images folder under its own file name and then treated as a local path.
                    If nomeimmagine.ToLower.StartsWith("http") Then
                        Dim w As String = System.IO.Path.GetFileName(nomeimmagine)
                        w = System.IO.Path.Combine(Strumenti.Programma.Folder_Immagini(), w)
                        ' Any previous copy is deleted first, because
                        ' My.Computer.Network.DownloadFile refuses by default to overwrite an
                        ' existing file.
                        If IO.File.Exists(w) Then
                            IO.File.Delete(w)
                        End If
                        ' Backslashes become forward slashes, so a URL stored with Windows
                        ' separators still downloads.
                        My.Computer.Network.DownloadFile(Replace(nomeimmagine, "\", "/"), w)

                        Dim xmlFile As New System.IO.StreamReader(IO.Path.Combine(folderTemp, w))
                        Dim xmlReader As New System.Xml.XmlTextReader(xmlFile)
                        xmlReader.XmlResolver = Nothing
                        Dim trovata As Boolean = False

                        ' Reads the downloaded file as XML and looks for a head element; finding
                        ' one marks the download as an HTML page rather than a picture, while a
                        ' real picture leaves trovata False.
                        While xmlReader.Read()
                            If xmlReader.Name = "head" Then
                                trovata = True
                                Exit While
                            End If
                        End While
                        xmlReader.Close()
                        xmlFile.Close()
                        ' An HTML page is deleted, so the existence check below fails and nothing
                        ' is inserted for this field.
                        If trovata Then
                            IO.File.Delete(w)
                        End If

                        ' From here on, the local download path stands in for the URL.
                        nomeimmagine = w
                    End If

                    ' Lookup order: first the path as given (absolute, or relative to the current
                    ' directory), then the same name under
                    ' Strumenti.Programma.Folder_ImmaginiPonti().
                    If IO.File.Exists(nomeimmagine) Then
                        esisteFile = True
                    Else
                        Dim w As String = System.IO.Path.Combine(Strumenti.Programma.Folder_ImmaginiPonti(), nomeimmagine)
                        If IO.File.Exists(w) Then
                            nomeimmagine = w
                            esisteFile = True
                        End If

                    End If

                    If esisteFile Then
                        ' Copy named temp plus the original extension, placed in the system temp
                        ' folder; it only gates the insertion and is deleted afterwards, while the
                        ' original path is the one inserted.
                        Dim Immagine As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "temp" & System.IO.Path.GetExtension(nomeimmagine))
                        If System.IO.File.Exists(nomeimmagine) Then
                            FileCopy(nomeimmagine, Immagine)

                            If System.IO.File.Exists(Immagine) Then
                                txText.Selection.Start = af.Start
                                ' Inserts at the field start with 33 and 33 as the size arguments;
                                ' the third argument is True whenever the material has a picture
                                ' reference.
                                Strumenti.GestoreTxtControl.InserisciImmagine(txText, nomeimmagine, IIf(Me.Immagine <> "", True, False), 33, 33)
                                If Me.Immagine = "" Then
                                    IO.File.Delete(nomeimmagine)
                                End If
                            End If
                            ' The temp copy is removed whether or not the insertion ran.
                            If System.IO.File.Exists(Immagine) Then
                                System.IO.File.Delete(Immagine)
                            End If
                        End If
                    End If

            End Select
        End While

        ' The footer is added once, after every field has been handled; the archive flag is
        ' negated, so a record from the program's own database passes False.
        StampaGenerica.AggiungiPieDiPagina(txText, Not pLavoroSuArchivio, False, pProgettoCorrente)
    End Sub

    ''' <summary>
    ''' Paints an L by H swatch of the material's fill and returns the Bitmap, which the caller owns
    ''' and must dispose; when NomeBmp is not empty, the image is also saved there as JPEG.
    ''' </summary>
    Public Function DisegnaRiempimento(ByRef NomeBmp As String, Optional ByVal L As Integer = 100, Optional ByVal H As Integer = 100) As System.Drawing.Bitmap
        ' Gestione Errore nella funzione
        On Error Resume Next

        Dim CFill As System.Drawing.Color = System.Drawing.Color.White
        Dim CLine As System.Drawing.Color = System.Drawing.Color.White

        ' FromArgb on the stored integer reads its bytes as alpha, red, green and blue; the next
        ' line rebuilds the colour with alpha 255, so a stored value whose top byte is 0 still
        ' draws opaque.
        CFill = System.Drawing.Color.FromArgb(Me.ColoreFill)
        CFill = System.Drawing.Color.FromArgb(255, CFill.R, CFill.G, CFill.B)

        ' The line colour gets the same opaque rebuild; it serves as the hatch foreground and as
        ' Filler's pen colour.
        CLine = System.Drawing.Color.FromArgb(Me.ColoreLinea)
        CLine = System.Drawing.Color.FromArgb(255, CLine.R, CLine.G, CLine.B)

        ' The bitmap is cleared to white, so fill type 1, and any type not listed below, show only
        ' white inside the black frame.
        Dim B As New System.Drawing.Bitmap(L, H)
        Dim G As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(B)
        G.Clear(Color.White)
        ' Width and height are one less than the bitmap because DrawRectangle covers width + 1
        ' pixels: for L = 100 the frame runs from 0 to 99 and stays inside the image.
        Dim Rett As New System.Drawing.Rectangle(0, 0, L - 1, H - 1)

        ' Width handed to Filler regardless of L: with the default 100-high bitmap, Filler sees l
        ' = 200 > h = 100 and takes its landscape layouts, and whatever it draws past x = L falls
        ' off the bitmap.
        Dim Hg As Single = 200


        ' Type 8 draws the procedural pattern chosen by Simbolo in the line colour; the other
        ' types fill the rectangle with a GDI+ brush.
        If Me.TipoFill = 8 Then
            Filler(G, Me.Simbolo, CLine, 0, 0, Hg, H)
        Else
            Select Case Me.TipoFill
                Case 0
                    RiempiRettangolo(G, New System.Drawing.SolidBrush(CFill), Rett)
                Case 1
                ' Type 1 draws nothing over the white background.
                Case 2
                    RiempiRettangolo(G, New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.Horizontal, CLine, CFill), Rett)
                Case 3
                    RiempiRettangolo(G, New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.Vertical, CLine, CFill), Rett)
                Case 4
                    RiempiRettangolo(G, New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.WideDownwardDiagonal, CLine, CFill), Rett)
                Case 5
                    RiempiRettangolo(G, New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.WideUpwardDiagonal, CLine, CFill), Rett)
                Case 6
                    RiempiRettangolo(G, New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.SmallGrid, CLine, CFill), Rett)
                Case 7
                    RiempiRettangolo(G, New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.Cross, CLine, CFill), Rett)
                Case 9
                    RiempiRettangolo(G, New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.Percent30, CLine, CFill), Rett)
                Case 10
                    ' Type 10 uses the same horizontal hatch as type 2.
                    RiempiRettangolo(G, New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.Horizontal, CLine, CFill), Rett)
                Case 11
                    RiempiRettangolo(G, New System.Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.Weave, CLine, CFill), Rett)
            End Select
        End If

        ' The frame is drawn last, so it sits on top of any fill.
        G.DrawRectangle(System.Drawing.Pens.Black, Rett)
        If NomeBmp <> "" Then
            ' Saved before G is disposed; the Bitmap itself stays usable by the caller after the
            ' Graphics is released.
            B.Save(NomeBmp, System.Drawing.Imaging.ImageFormat.Jpeg)
        End If
        G.Dispose()

        Return B

    End Function

    ''' <summary>
    ''' Fills Rett and disposes the brush in Finally, so the brushes that DisegnaRiempimento creates
    ''' inline are released even if the fill throws.
    ''' </summary>
    Private Shared Sub RiempiRettangolo(ByVal G As System.Drawing.Graphics, ByVal Pennello As System.Drawing.Brush, ByVal Rett As System.Drawing.Rectangle)
        Try
            G.FillRectangle(Pennello, Rett)
        Finally
            Pennello.Dispose()
        End Try
    End Sub
#Region "Procedure Riempimento"

    ''' <summary>
    ''' Clamps x into [x1, x2]: with bounds 0 and 200, -5 gives 0, 250 gives 200 and 80 stays 80.
    ''' </summary>
    Private Shared Function Clippax(ByVal x As Single, ByVal x1 As Single, ByVal x2 As Single) As Single
        If x < x1 Then
            Return x1
        Else
            If x > x2 Then Return x2
        End If
        Return x
    End Function

    ''' <summary>
    ''' Vertical twin of Clippax; most patterns pass every drawn point through these two, so strokes
    ''' that overrun the area flatten onto its edge instead of leaving it.
    ''' </summary>
    Private Shared Function Clippay(ByVal y As Single, ByVal y1 As Single, ByVal y2 As Single) As Single
        If y < y1 Then
            Return y1
        Else
            If y > y2 Then Return y2
        End If
        Return y
    End Function

    ''' <summary>
    ''' Rotates points 0 to 3 in place by angolo radians about point 1. Point 1 maps onto itself
    ''' because both of its differences are 0, so updating it mid-loop leaves the pivot unchanged
    ''' for points 2 and 3. Example: pivot (0,0), point (3,0) and angle 1.5708 give about (0,-3).
    ''' </summary>
    Private Shared Sub Ruota(ByVal xx() As Single, ByVal yy() As Single, ByVal angolo As Single)
        Dim i As Int32
        Dim x, y As Single
        For i = 0 To 3
            x = CType(((xx(i) - xx(1)) * Cos(angolo) + (yy(i) - yy(1)) * Sin(angolo)), Single)
            y = CType((-(xx(i) - xx(1)) * Sin(angolo) + (yy(i) - yy(1)) * Cos(angolo)), Single)
            xx(i) = xx(1) + x
            yy(i) = yy(1) + y
        Next
    End Sub

    ''' <summary>
    ''' Draws the pattern picked by Tipo with a 1-pixel pen in Colore over the area of size l by h
    ''' starting at (ox, oy). Most branches choose a landscape or portrait layout by comparing l
    ''' with h, and the Rnd-based patterns differ from call to call. ox and oy are ByVal, so
    ''' branches that move them leave the caller's values untouched.
    ''' </summary>
    Private Sub Filler(ByVal contesto As System.Drawing.Graphics, _
                 ByVal Tipo As clCollezioneMateriali.E_FILL_STANDARD, _
                 ByVal Colore As System.Drawing.Color, _
                 ByVal ox As Single, _
                 ByVal oy As Single, _
                 ByVal l As Single, _
                 ByVal h As Single)
        ' Gestione Errore nella funzione
        On Error Resume Next

        ' Scratch vertex arrays with indices 0 to 40; the patterns below use at most index 25.
        Dim xx(40), yy(40) As Single   'array per funzioni di disegno In vers. 5.2 occhio a portare tutti gli array a 40
        Dim s, t, r, x, y As Single
        Dim p, q As Int32
        Dim a, b, oxx, oyy As Single
        Dim i, j, k As Int32
        Dim cx, cy, cix, ciy, Spessore, lungh, angolo, rx, ry As Single
        Dim w, xv, yv, passox, passoy As Single
        ' One pen shared by every branch; each way out of the sub disposes it.
        Dim di As System.Drawing.Pen = New System.Drawing.Pen(Colore, 1)
        Dim pp0, pp1 As System.Drawing.Point
        ' Degrees-to-radians factor: ROCCIA steps by 36 * w, which is 36 degrees.
        w = Math.PI / 180
        Dim rr As System.Drawing.Rectangle

        Select Case Tipo
            ' Scatters small random triangles, one per cell of a p by q grid, 5 rows by 10 columns
            ' when the area is wider than tall; for l = 200 and h = 100 each cell is 20 by 20.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_CLS
                'calibro mattone e spessore malta
                s = 3
                t = 3
                If l > h Then
                    p = 5 : q = 10
                Else
                    p = 10 : q = 3
                End If
                oxx = ox : oyy = oy    'x1,yy0 coordinate rettangolo
                For i = 1 To p    'loop sulle file
                    oxx = ox
                    For j = 1 To q     'loop sulle colonne (q è il numero di colonne per fila)
                        pp0 = New System.Drawing.Point(Clippax(oxx + l / q * Rnd(), ox, ox + l), Clippay(oyy + h / p * Rnd(), oy, oy + h))

                        pp1 = New System.Drawing.Point(Clippax(oxx + l / q * Rnd(), ox, ox + l), Clippay(oyy + h / p * Rnd(), oy, oy + h))

                        ' The triangle's base of width t starts at a random point in the cell,
                        ' with its apex s above the base's midpoint; point 0 repeats the apex, so
                        ' segments 0-1, 1-2 and 2-3 close the shape.
                        xx(1) = oxx + l / q * Rnd() : yy(1) = oyy + h / p * Rnd()
                        xx(2) = xx(1) + t : yy(2) = yy(1)
                        xx(3) = xx(1) + t / 2 : yy(3) = yy(1) - s
                        xx(0) = xx(3) : yy(0) = yy(3)
                        'ruoto a caso in modo da rendere irregolare la forma del sasso
                        Ruota(xx, yy, 1.52 * Rnd())
                        ' After a random rotation of up to 1.52 radians about the base's left
                        ' corner, the three edges are drawn with their ends clamped to the area.
                        For k = 1 To 3
                            pp0 = New System.Drawing.Point(Clippax(xx(k - 1), ox, ox + l), Clippay(yy(k - 1), oy, oy + h))

                            pp1 = New System.Drawing.Point(Clippax(xx(k), ox, ox + l), Clippay(yy(k), oy, oy + h))
                            contesto.DrawLine(di, pp0, pp1)
                        Next
                        ' Moves to the next cell in the row; the row itself advances by h / p.
                        oxx = oxx + l / q
                    Next
                    oyy = oyy + h / p
                Next

            ' Draws ten nested, slightly irregular ellipses around a random centre near the area's
            ' top-left corner; the base radius r is a twentieth of the longer side, 10 for l =
            ' 200.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_LEGNO
                'calibro mattone e spessore malta
                s = 3
                t = 3
                If l > h Then
                    p = 3 : q = 10
                Else
                    p = 10 : q = 3
                End If
                'calibro i nodi
                If l > h Then
                    r = l / 20
                Else
                    r = h / 20
                End If
                'disegno in senso orizzontale
                cx = ox + r * 1.9 * Rnd()
                cy = oy + r * 2.5 * Rnd()
                x = ox : y = oy    'x1,y1 coordinate rettangolo
                b = 1 'utilizzo questa variabile come 'toggle memory'
                ' Each ring is 25 jittered points 14.4 degrees apart, with x radius 1.35 r and y
                ' radius 2 r, each shrunk at random by up to an eighth.
                For j = 1 To 10 'loop sui diametri dei nodi
                    a = 0
                    For i = 1 To 25    '25 passi di 14.4 gradi
                        xx(i) = (cx + r * Cos(a) * (1 - Rnd() / 8) * 1.35)
                        yy(i) = (cy + r * Sin(a) * (1 - Rnd() / 8) * 2)
                        a = a + w * 360 / 25
                    Next
                    ' Point 0 copies point 25, so the 25 segments close the ring.
                    xx(0) = xx(25) : yy(0) = yy(25)
                    For i = 1 To 25
                        pp0 = New System.Drawing.Point(Clippax(xx(i - 1), ox, ox + l), Clippay(yy(i - 1), oy, oy + h))

                        pp1 = New System.Drawing.Point(Clippax(xx(i), ox, ox + l), Clippay(yy(i), oy, oy + h))
                        contesto.DrawLine(di, pp0, pp1)
                    Next
                    ' The radius grows by 45% per ring (10, 14.5, about 21, about 30.5 and so on),
                    ' so the outer rings run off the area and flatten on its edges through the
                    ' clamps.
                    r = r * 1.45
                Next

            ' Honeycomb of hexagons of circumradius r, sized from the shorter side.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_NODOAPE
                'calibro il o i b
                w = Atan(1) * 4 / 180
                'oooooooooooooooo
                'nn nn nn nn nn n
                'oo oo oo oo oo o
                '  nn nn nn nn n
                ' oo oo oo oo o
                'nn nn nn nn nn n
                'oooooooooooooooo
                'metto b(n) sempre a 1 lo       scambio solo al primo ciclo
                'al secondo lo metto a -1
                b = 1
                If l > h Then
                    ' Landscape sizing from h = 100: r is about 12.83 and the apothem a about
                    ' 11.11. p = 200 / (12.83 * 3.5) is about 4.45, stored as 4 in the integer p,
                    ' and q = CInt(100 / 33.33) + 1 = 4.
                    r = h / (3 * Cos(30 * w)) / 3
                    'apotema
                    a = r * Cos(30 * Atan(1) * 4 / 180)

                    'cicli di a
                    p = l / (r * (3 + Sin(30 * w)))
                    'cicli di h
                    q = CInt(h / (3 * a)) + 1
                Else
                    ' Portrait sizing mirrors the landscape branch with l and h swapped.
                    r = l / (3 * Cos(30 * w)) / 3
                    'apotema
                    a = r * Cos(30 * Atan(1) * 4 / 180)
                    q = h / (r * (3 + Sin(30 * w)))
                    p = CInt(l / (3 * a)) + 1
                End If

                ' From here on, a is reused as the vertex angle in radians; it is never reset, but
                ' each hexagon adds six 60-degree steps, so every hexagon starts at the same
                ' angle.
                a = 0
                passox = ox
                passoy = oy
                'lavoro con origini traslate
                ox = ox + r
                oy = oy + r * Cos(30 * Atan(1) * 4 / 180)
                ' q * 4 rows of p * 4 hexagons, 16 by 16 in the example above; a row that starts
                ' past the area ends the sub through the bounds checks below.
                For j = 1 To q * 4
                    b = 1
                    For k = 1 To p * 4
                        For i = 1 To 6  'chiudo il cerchio con 6 settori (i=1 To 7) il settimo settore coincide col primo per cui ne disegno uno solo (b=1) 
                            cx = ox + r * Cos(a)
                            cy = oy + r * Sin(a)
                            'disegno solo dopo aver definito il secondo punto
                            If i > 1 Then
                                ' Edges join consecutive vertices from the second vertex on, so
                                ' six vertices give five edges.
                                pp0 = New System.Drawing.Point(Clippax(cx, passox, passox + l), Clippay(cy, passoy, passoy + h))

                                pp1 = New System.Drawing.Point(Clippax(cix, passox, passox + l), Clippay(ciy, passoy, passoy + h))
                                contesto.DrawLine(di, pp0, pp1)
                            End If
                            'restituisco le variabili
                            cix = cx : ciy = cy
                            a = a + 60 * Atan(1) * 4 / 180
                        Next
                        ' The sixth edge runs from the last vertex back to (ox + r, oy), the
                        ' vertex at angle 0.
                        ry = oy
                        pp0 = New System.Drawing.Point(Clippax(cx, passox, passox + l), Clippay(cy, passoy, passoy + h))

                        pp1 = New System.Drawing.Point(Clippax(ox + r, passox, passox + l), Clippay(ry, passoy, passoy + h))
                        contesto.DrawLine(di, pp0, pp1)

                        'calcolo il nuovo centro
                        ox = ox + r * (1 + Sin(30 * w))
                        ' The next centre is 1.5 r to the right and half a hexagon height up or
                        ' down, alternating with b, so neighbouring hexagons share edges in a
                        ' zigzag.
                        oy = oy + r * Cos(30 * w) * b

                        'memorizzo
                        b = -b
                    Next
                    ' Undoes a last half-step when the row ended on an odd number of flips; with
                    ' an even count such as 16, b is back to 1 and nothing changes.
                    If b < 0 Then
                        oy = oy + r * Cos(30 * w) * b
                    End If
                    ' The next row starts again at the left, one full hexagon height (2 r cos 30)
                    ' lower.
                    ox = passox + r
                    oy = oy + r * Cos(30 * w) * 2
                    ' Exit Sub ends the whole fill, not just this loop. The pen is released
                    ' first, since Exit Sub skips what follows the Select.
                    If ox > passox + l Then
                        di.Dispose()
                        Exit Sub
                    End If
                    If oy > passoy + h Then
                        di.Dispose()
                        Exit Sub
                    End If
                Next

            ' Brick bond outline: each pass draws a row of q full bricks and then a row shifted by
            ' half a brick that starts and ends with half bricks, so p passes give 2 p rows, with
            ' later rows clamped flat at the bottom.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_MATTONEPIENO
                'calibro mattone e spessore malta
                s = 3
                t = 3
                b = 1
                'orizzontale
                If l > h Then
                    p = 3 : q = 10
                Else
                    'verticale
                    p = 10 : q = 3
                End If
                'calibro i mattoni
                passox = l / q / 8
                ' Mortar joints are an eighth of a cell, and angolo serves as the brick height:
                ' for l = 200 and h = 100 the joints are 2.5 and about 4.17, and a brick is 17.25
                ' by about 27.78.
                passoy = h / p / 8
                lungh = (l - passox * (q + 1)) / q
                angolo = (h - passoy * (p + 1)) / p
                cx = ox : cy = oy    'x1,y1 coordinate rettangolo
                For i = 1 To p    'loop sulle file
                    cx = ox + passox
                    For j = 1 To q     'loop sulle colonne
                        'disegno il mattone col bordo
                        cix = 1
                        pp0 = New System.Drawing.Point(Clippax(cx, ox, ox + l), Clippay(cy + passoy, oy, oy + h))
                        pp1 = New System.Drawing.Point(Clippax(cx + lungh, ox, ox + l), Clippay(cy + passoy + angolo, oy, oy + h))

                        ' Rectangle built from two clamped corners; a brick past the edge shrinks,
                        ' or collapses to zero size when both corners clamp onto the same edge.
                        rr = New System.Drawing.Rectangle(pp0.X, pp0.Y, pp1.X - pp0.X, pp1.Y - pp0.Y)


                        contesto.DrawRectangle(di, rr)
                        cx = cx + lungh + passox
                    Next
                    '##############################################################################################
                    'scritta di mezzo mattone all'inizio poi i mattoni
                    cx = ox + passox
                    ' The staggered row starts one row height plus a joint lower, 37.5 in the
                    ' example.
                    cy = cy + h / p + passoy
                    For j = 1 To q + 1  'scrive fino al mezzo mattone cioè q+1

                        ' First and last pieces are half bricks of width lungh / 2 - passox / 2
                        ' (7.375 in the example), so the q + 1 pieces span exactly the width of q
                        ' full bricks with their joints.
                        If j = 1 Or j = q + 1 Then
                            pp0 = New System.Drawing.Point(Clippax(cx, ox, ox + l), Clippay(cy + passoy, oy, oy + h))
                            pp1 = New System.Drawing.Point(Clippax(cx + lungh / 2 - passox / 2, ox, ox + l), Clippay(cy + passoy + angolo, oy, oy + h))

                            rr = New System.Drawing.Rectangle(pp0.X, pp0.Y, pp1.X - pp0.X, pp1.Y - pp0.Y)

                            contesto.DrawRectangle(di, rr)   'per vedere la mezza parte

                            cx = cx + lungh / 2 + passox / 2
                            'fine modifica 20081008
                        Else
                            pp0 = New System.Drawing.Point(Clippax(cx, ox, ox + l), Clippay(cy + passoy, oy, oy + h))
                            pp1 = New System.Drawing.Point(Clippax(cx + lungh, ox, ox + l), Clippay(cy + passoy + angolo, oy, oy + h))

                            rr = New System.Drawing.Rectangle(pp0.X, pp0.Y, pp1.X - pp0.X, pp1.Y - pp0.Y)

                            contesto.DrawRectangle(di, rr)
                            cx = cx + lungh + passox
                        End If
                    Next

                    '##############################################################################################
                    'simulo l'abbassamento della riga di mattoni
                    cy = cy + h / p + passoy

                Next

            ' Same bond as the solid brick, with holes added: full bricks get a 3 by 2 grid of
            ' hole rectangles and half bricks a single column of 2.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_MATTONEFORATO
                'calibro mattone e spessore malta
                s = 3
                t = 3
                b = 1
                'orizzontale
                If l > h Then
                    p = 3 : q = 10
                Else
                    'verticale
                    p = 10 : q = 3
                End If
                'calibro i mattoni
                passox = l / q / 8
                passoy = h / p / 8
                lungh = (l - passox * (q + 1)) / q
                angolo = (h - passoy * (p + 1)) / p
                ' The hole inset is 0.65 of the horizontal joint; holes are (lungh - 4 rx) / 3
                ' wide and (angolo - 3 rx) / 2 high, which for l = 200 and h = 100 gives rx =
                ' 1.625 and holes of about 3.58 by 11.45.
                rx = passox * 0.65
                cx = ox : cy = oy    'x1,y1 coordinate rettangolo
                For i = 1 To p    'loop sulle file
                    cx = ox + passox
                    For j = 1 To q     'loop sulle colonne
                        'disegno il mattone col bordo
                        cix = 1
                        pp0 = New System.Drawing.Point(Clippax(cx, ox, ox + l), Clippay(cy + passoy, oy, oy + h))
                        pp1 = New System.Drawing.Point(Clippax(cx + lungh, ox, ox + l), Clippay(cy + passoy + angolo, oy, oy + h))

                        rr = New System.Drawing.Rectangle(pp0.X, pp0.Y, pp1.X - pp0.X, pp1.Y - pp0.Y)

                        contesto.DrawRectangle(di, rr)


                        'disegno i buchi nel mattone
                        cix = cx  'per retorcele dopo le utilizzo come temporanee 
                        ' cx steps across the holes and is restored from cix afterwards, so the
                        ' next brick still starts from this brick's left edge.
                        For k = 1 To 3
                            pp0 = New System.Drawing.Point(Clippax(cx + rx, ox, ox + l), Clippay(cy + rx + passoy, oy, oy + h))
                            pp1 = New System.Drawing.Point(Clippax(cx + rx + (lungh - 4 * rx) / 3, ox, ox + l), Clippay(cy + rx + passoy + (angolo - 3 * rx) / 2, oy, oy + h))

                            rr = New System.Drawing.Rectangle(pp0.X, pp0.Y, pp1.X - pp0.X, pp1.Y - pp0.Y)

                            contesto.DrawRectangle(di, rr)


                            ' Lower hole of each pair, half a brick height below the upper one.
                            pp0 = New System.Drawing.Point(Clippax(cx + rx, ox, ox + l), Clippay(cy + rx + passoy + angolo / 2, oy, oy + h))
                            pp1 = New System.Drawing.Point(Clippax(cx + rx + (lungh - 4 * rx) / 3, ox, ox + l), Clippay(cy + rx + passoy + (angolo - 3 * rx) / 2 + angolo / 2, oy, oy + h))

                            rr = New System.Drawing.Rectangle(pp0.X, pp0.Y, pp1.X - pp0.X, pp1.Y - pp0.Y)

                            contesto.DrawRectangle(di, rr)

                            cx = cx + (lungh - 4 * rx) / 3 + rx
                        Next
                        'retorco la variabile 
                        cx = cix

                        cx = cx + lungh + passox
                    Next
                    '##############################################################################################
                    'scritta di mezzo mattone all'inizio poi i mattoni
                    cx = ox + passox
                    cy = cy + h / p + passoy
                    For j = 1 To q + 1  'scrive fino al mezzo mattone cioè q+1

                        If j = 1 Or j = q + 1 Then
                            pp0 = New System.Drawing.Point(Clippax(cx, ox, ox + l), Clippay(cy + passoy, oy, oy + h))
                            pp1 = New System.Drawing.Point(Clippax(cx + lungh / 2 - passox / 2, ox, ox + l), Clippay(cy + passoy + angolo, oy, oy + h))

                            rr = New System.Drawing.Rectangle(pp0.X, pp0.Y, pp1.X - pp0.X, pp1.Y - pp0.Y)

                            contesto.DrawRectangle(di, rr)   'per vedere la mezza parte


                            cix = cx 'retorco la variabile e ne uso una sua equivalente
                            ' A single column of holes for the half brick.
                            For k = 1 To 1
                                pp0 = New System.Drawing.Point(Clippax(cx + rx, ox, ox + l), Clippay(cy + rx + passoy, oy, oy + h))
                                pp1 = New System.Drawing.Point(Clippax(cx + rx + (lungh - 4 * rx) / 3, ox, ox + l), Clippay(cy + rx + passoy + (angolo - 3 * rx) / 2, oy, oy + h))

                                rr = New System.Drawing.Rectangle(pp0.X, pp0.Y, pp1.X - pp0.X, pp1.Y - pp0.Y)

                                contesto.DrawRectangle(di, rr)


                                pp0 = New System.Drawing.Point(Clippax(cx + rx, ox, ox + l), Clippay(cy + rx + passoy + angolo / 2, oy, oy + h))
                                pp1 = New System.Drawing.Point(Clippax(cx + rx + (lungh - 4 * rx) / 3, ox, ox + l), Clippay(cy + rx + passoy + (angolo - 3 * rx) / 2 + angolo / 2, oy, oy + h))

                                rr = New System.Drawing.Rectangle(pp0.X, pp0.Y, pp1.X - pp0.X, pp1.Y - pp0.Y)

                                contesto.DrawRectangle(di, rr)

                                cx = cx + (lungh - 4 * rx) / 3 + rx
                            Next
                            'retorco la variabile
                            cx = cix

                            cx = cx + lungh / 2 + passox / 2
                            'fine modifica 20081008
                        Else
                            pp0 = New System.Drawing.Point(Clippax(cx, ox, ox + l), Clippay(cy + passoy, oy, oy + h))
                            pp1 = New System.Drawing.Point(Clippax(cx + lungh, ox, ox + l), Clippay(cy + passoy + angolo, oy, oy + h))

                            rr = New System.Drawing.Rectangle(pp0.X, pp0.Y, pp1.X - pp0.X, pp1.Y - pp0.Y)

                            contesto.DrawRectangle(di, rr)


                            cix = cx 'retorco la variabile e ne uso una sua equivalente
                            For k = 1 To 3
                                pp0 = New System.Drawing.Point(Clippax(cx + rx, ox, ox + l), Clippay(cy + rx + passoy, oy, oy + h))
                                pp1 = New System.Drawing.Point(Clippax(cx + rx + (lungh - 4 * rx) / 3, ox, ox + l), Clippay(cy + rx + passoy + (angolo - 3 * rx) / 2, oy, oy + h))

                                rr = New System.Drawing.Rectangle(pp0.X, pp0.Y, pp1.X - pp0.X, pp1.Y - pp0.Y)

                                contesto.DrawRectangle(di, rr)


                                pp0 = New System.Drawing.Point(Clippax(cx + rx, ox, ox + l), Clippay(cy + rx + passoy + angolo / 2, oy, oy + h))
                                pp1 = New System.Drawing.Point(Clippax(cx + rx + (lungh - 4 * rx) / 3, ox, ox + l), Clippay(cy + rx + passoy + (angolo - 3 * rx) / 2 + angolo / 2, oy, oy + h))

                                rr = New System.Drawing.Rectangle(pp0.X, pp0.Y, pp1.X - pp0.X, pp1.Y - pp0.Y)

                                contesto.DrawRectangle(di, rr)

                                cx = cx + (lungh - 4 * rx) / 3 + rx
                            Next
                            'retorco la variabile
                            cx = cix

                            cx = cx + lungh + passox
                        End If
                    Next


                    '##############################################################################################
                    'simulo l'abbassamento della riga di mattoni
                    cy = cy + h / p + passoy

                Next

            ' Rows of irregular ten-sided stones, with every other row shifted by one stone
            ' radius; r is one cell, 20 for l = 200 with q = 10.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_ROCCIA
                'calibro mattone e spessore malta
                s = 3
                t = 3
                b = 1
                'orizzontale
                If l > h Then
                    p = 3 : q = 10
                Else
                    'verticale
                    p = 10 : q = 3
                End If
                'calibro sasso
                If l > h Then
                    r = l / q
                Else
                    r = h / p
                End If
                cx = ox : cy = oy    'xi,yy0 coordinate rettangolo
                a = ox : b = oy       'xx1,yy1 coordinate rettangolo
                rx = 1
                'modifica 20081008
                'ripeto la fila di sassi fino al rettangolo ox,oy - l,h
                For i = 1 To p    'loop sulle file
                    ' rx flips between -1 and 1, so the first row starts at ox and the next at ox
                    ' + r; q + 1 stones per row let the shifted rows still reach the right edge.
                    rx = -rx
                    cx = ox + r - IIf(rx = 1, 0, r)    ' come proposto dalla soprintendenza piu un po x estetica
                    For j = 1 To q + 1     'loop sulle colonne + 1
                        'disegno il sasso
                        a = 0
                        ' Ten vertices 36 degrees apart, each at a random radius between 0.45 r
                        ' and 0.9 r.
                        For k = 1 To 10
                            'uso i precedenti dati per disegnare il sasso poligonale
                            xx(k) = cx + 0.9 * r * Cos(a) * (1 - Rnd() / 2)
                            yy(k) = cy + 0.9 * r * Sin(a) * (1 - Rnd() / 2)
                            a = a + w * 36
                        Next
                        xx(0) = xx(10) : yy(0) = yy(10)
                        For k = 1 To 10
                            pp0 = New System.Drawing.Point(Clippax(xx(k - 1), ox, ox + l), Clippay(yy(k - 1), oy, oy + h))

                            pp1 = New System.Drawing.Point(Clippax(xx(k), ox, ox + l), Clippay(yy(k), oy, oy + h))
                            contesto.DrawLine(di, pp0, pp1)
                        Next
                        cx = cx + l / q
                    Next
                    ' Rows are spaced one cell height plus half a radius (33.3 + 10 = 43.3 in the
                    ' example), so the third row starts near the bottom and is clamped.
                    cy = cy + h / p + r / 2
                Next

            ' Thirty short 45-degree strokes along the middle of the area, each followed by a
            ' shorter companion stroke on alternating sides.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_VETRO
                'le linee inclinate
                If l > h Then
                    cx = ox : cy = oy + h / 2
                    r = 1
                    q = 30
                Else
                    cx = ox + l / 2 : cy = oy
                    r = l * 0.7
                End If

                b = 1 'utilizzo questa variabile come 'toggle memory' b = -b
                For j = 1 To 30
                    b = -b
                    ' The half-length rx is random, between 0 and r * Cos(0.7853).
                    rx = r * Cos(0.7853) * (1 - Rnd())

                    xx(1) = cx - rx : yy(1) = cy + rx
                    xx(2) = cx + rx : yy(2) = cy - rx

                    ' A stroke is drawn only when both its ends already lie inside the area;
                    ' otherwise it is skipped rather than clamped.
                    For i = 2 To 2
                        If xx(i) < ox Or xx(i) > ox + l Or xx(i - 1) < ox Or xx(i - 1) > ox + l Then
                        Else
                            If yy(i) < oy Or yy(i) > oy + h Or yy(i - 1) < oy Or yy(i - 1) > oy + h Then
                            Else
                                pp0 = New System.Drawing.Point(Clippax(xx(i - 1), ox, ox + l), Clippay(yy(i - 1), oy, oy + h))

                                pp1 = New System.Drawing.Point(Clippax(xx(i), ox, ox + l), Clippay(yy(i), oy, oy + h))

                                contesto.DrawLine(di, pp0, pp1)

                            End If
                        End If
                    Next

                    ' b alternates with each stroke: on one pass the companion starts r / 10 below
                    ' the stroke's lower end, on the next r / 10 above its upper end, and runs a
                    ' third of the stroke's length.
                    If b = 1 Then
                        yy(1) = yy(1) + r / 10
                        xx(2) = cx - rx + rx / 3 : yy(2) = cy + rx - rx / 3 + r / 10
                    Else
                        xx(1) = cx + rx : yy(1) = cy - rx - r / 10
                        xx(2) = cx + rx - rx / 3 : yy(2) = cy - rx + rx / 3 - r / 10
                    End If

                    For i = 2 To 2

                        If xx(i) < ox Or xx(i) > ox + l Or xx(i - 1) < ox Or xx(i - 1) > ox + l Then
                        Else
                            If yy(i) < oy Or yy(i) > oy + h Or yy(i - 1) < oy Or yy(i - 1) > oy + h Then
                            Else
                                pp0 = New System.Drawing.Point(Clippax(xx(i - 1), ox, ox + l), Clippay(yy(i - 1), oy, oy + h))

                                pp1 = New System.Drawing.Point(Clippax(xx(i), ox, ox + l), Clippay(yy(i), oy, oy + h))
                                contesto.DrawLine(di, pp0, pp1)
                            End If


                        End If
                    Next

                    ' Landscape strokes march right by l / q, 6.67 for l = 200 and q = 30;
                    ' portrait strokes march down by a random half to a full r.
                    If l > h Then
                        cx = cx + l / q
                    Else
                        cy = cy + r * (1 - Rnd() / 2)
                    End If
                Next

            ' Twenty parallel 45-degree lines rising to the right, unclamped, so the Graphics cuts
            ' whatever falls outside the bitmap. For l = 200 and h = 100, p = 10, and the starts
            ' lie at x = -100, -90 and so on up to 90, each line running 400 across and up.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_PLASTICA
                cx = ox - h : cy = oy + h
                If l > h Then
                    p = 10
                Else
                    p = 3
                End If
                Spessore = IIf(l > h, l, h)
                For j = 1 To 20
                    t = cx : s = cy
                    xv = cx + Spessore * 2 : yv = cy - Spessore * 2
                    pp0 = New System.Drawing.Point(t, s)

                    pp1 = New System.Drawing.Point(xv, yv)
                    contesto.DrawLine(di, pp0, pp1)

                    cx = cx + h / p
                Next

            ' Insulation zigzag: arcs at alternate ends joined by slanted lines, advancing one
            ' step r per pass along the longer side.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_ISOLANTE
                cx = ox : cy = oy
                If l > h Then
                    p = 10
                Else
                    p = 3
                End If
                If l > h Then
                    r = l / q
                Else
                    r = h / p
                End If
                Spessore = IIf(l > h, l, h)
                a = 0.4   'offset
                For j = 1 To 20
                    If l > h Then
                        ' The landscape step r is an eighth of h, 12.5 for h = 100; with l = 200
                        ' the sub ends when cx passes 187.5, on the 16th pass, after disposing the
                        ' pen.
                        r = h / 8
                        contesto.DrawArc(di, CType(cx, Integer), CType(cy, Integer), CType(r, Integer), CType(r, Integer), 180, 90)
                        contesto.DrawArc(di, CType(cx + r / 2, Integer), CType(cy + h - r, Integer), CType(r, Integer), CType(r, Integer), 180, -180)
                        '20130416
                        contesto.DrawLine(di, cx + r, cy + r / 2, cx + r + r / 2, cy + h - r / 2)
                        '201301605
                        'se primo ciclo disegna la prima linea
                        If j = 1 Then
                            contesto.DrawLine(di, cx, cy + r / 2, cx + r / 2, cy + h - r / 2)
                        End If
                        'disegna le altre linee
                        contesto.DrawLine(di, cx + r, cy + r / 2, cx + r / 2, cy + h - r / 2) 'arrivo1,2,3,4........
                        'fine 20130416
                        cx = cx + r
                        If cx > ox + l - r Then
                            di.Dispose()
                            Exit Sub
                        End If

                        contesto.DrawArc(di, CType(cx, Integer), CType(cy, Integer), CType(r, Integer), CType(r, Integer), 0, -90)

                    Else
                        'punto di partenza
                        'orizzontale
                        r = l / 8
                        ' The portrait version runs top to bottom with r = l / 8; on the first
                        ' pass only, an extra arc is drawn at the right end.
                        If j = 1 Then
                            contesto.DrawArc(di, CType(cx + l - r, Integer), CType(cy + r / 2 - r, Integer), CType(r, Integer), CType(r, Integer), 90, -90)
                        End If
                        contesto.DrawArc(di, CType(cx, Integer), CType(cy, Integer), CType(r, Integer), CType(r, Integer), 90, 180)
                        contesto.DrawArc(di, CType(cx + l - r, Integer), CType(cy + r / 2, Integer), CType(r, Integer), CType(r, Integer), 0, -90)
                        contesto.DrawLine(di, cx + r / 2, cy, cx + l - r / 2, cy + r / 2)
                        contesto.DrawLine(di, cx + r / 2, cy + r, cx + l - r / 2, cy + r / 2)

                        cy = cy + r
                        ' Ends the whole sub, releasing the pen first, once the next fold would
                        ' pass the bottom less half a step.
                        If cy > oy + h - r / 2 Then
                            di.Dispose()
                            Exit Sub
                        End If

                        contesto.DrawArc(di, CType(cx + l - r, Integer), CType(cy + r / 2 - r, Integer), CType(r, Integer), CType(r, Integer), 90, -90)
                    End If
                Next

            ' One short random dash per cell of a 5 by 20 grid (20 by 5 in portrait), both ends
            ' being random points in the cell; for l = 200 and h = 100 the cells are 10 by 20.
            Case clCollezioneMateriali.E_FILL_STANDARD.E_FILL_PUNTINATO
                'calibro mattone e spessore malta
                s = 3
                t = 3
                If l > h Then
                    p = 5 : q = 20
                Else
                    p = 20 : q = 5
                End If
                cx = ox : cy = oy    'x1,y1 coordinate rettangolo
                For i = 1 To p    'loop sulle file
                    cx = ox
                    For j = 1 To q     'loop sulle colonne (q è il numero di colonne per fila)

                        'disegno il puntino

                        pp0 = New System.Drawing.Point(Clippax(cx + l / q * Rnd(), ox, ox + l), Clippay(cy + h / p * Rnd(), oy, oy + h))

                        pp1 = New System.Drawing.Point(Clippax(cx + l / q * Rnd(), ox, ox + l), Clippay(cy + h / p * Rnd(), oy, oy + h))

                        contesto.DrawLine(di, pp0, pp1)
                        cx = cx + l / q
                    Next

                    cy = cy + h / p
                Next

            ' An unknown Tipo draws nothing, and the pen is released before the early return.
            Case Else
                di.Dispose()
                Return
        End Select
        ' Branches that fall out of the Select release the pen here; those that leave through Exit
        ' Sub have already done so.
        di.Dispose()
    End Sub
#End Region

End Class
End Namespace
