' Sets up the cloud panel, draws its thumbnail images and loads one page of cloud elements.
' initForm sets the element and group trees' named styles, hides the panels, writes a stock
' placeholder image, loads saved login and proxy data, and makes the background worker cancellable
' and able to report progress. The two drawing routines paint 245x186 bitmaps and save them into
' pcartellaProgettiWeb, creating that folder when it is missing. Elementi_ScaricaPagina uses the
' _ws client created in initForm to fetch a page of elements, then refreshes the group and path
' lists. Each routine uses On Error Resume Next, so a failing step is skipped and the later steps
' still run.
Imports System.ComponentModel
Imports System.Drawing.SystemIcons
Imports System.Drawing

Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

Imports TERMOLOG.Strumenti
Imports LOGICAL.ControlliBase
Imports TERMOLOG.Strumenti.it.logical.www4
Imports System.IO

Partial Public Class ctrCloud
    Inherits System.Windows.Forms.UserControl






    ''' <summary>
    ''' Draws an element thumbnail: a white canvas, the image centred, title and author in a bottom
    ''' strip, a small white box-and-arrow icon at the bottom right, and a green border. Saves it as
    ''' guid &amp; "_bis.jpg".
    ''' </summary>
    Private Sub CreaImmagineSovraimpressa(ByVal guid As String, ByVal titolo As String, ByVal autore As String, ByVal immagine As Image, ByVal nlike As Integer, ByVal nunlike As Integer)
        ' If a step fails, for example because the folder cannot be written, the next lines still
        ' run and the file may not be written.
        On Error Resume Next

        Dim LarghezzaFinale As Single = 245
        Dim AltezzaFinale As Single = 186

        If Not IO.Directory.Exists(pcartellaProgettiWeb) Then
            IO.Directory.CreateDirectory(pcartellaProgettiWeb)
        End If

        Dim bmpGIF As Bitmap = New Bitmap(LarghezzaFinale, AltezzaFinale, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        Dim ghGIF As Graphics = Graphics.FromImage(bmpGIF)

        ' The strip is two lines of the control's font high, so it holds the title line and the
        ' "di:" author line.
        Dim Hb As Single = ghGIF.MeasureString("A", Me.Font).Height * 2

        Dim VFreccia As Single = 15
        Dim HFreccia As Single = 15
        Dim Dspazio As Single = 5
        Dim DanchoraMargine As Single = 10

        ' The icon is centred in the strip's right corner: x = 245 - 10 - 7.5 = 227.5. With Hb =
        ' 30, y = 186 - 15 = 171.
        Dim ancoraX2 As Single = LarghezzaFinale - DanchoraMargine - VFreccia / 2
        Dim ancoraY2 As Single = AltezzaFinale - Hb / 2

        ghGIF.Clear(Color.White)
        ghGIF.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ghGIF.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

        If immagine IsNot Nothing Then
            ' The image is drawn at its own size from an offset centred on the canvas. A larger
            ' image gets a negative offset, so it is clipped evenly on both sides.
            ghGIF.DrawImage(immagine, CSng(LarghezzaFinale / 2 - immagine.Width / 2), CSng(AltezzaFinale / 2 - immagine.Height / 2))
        End If

        Dim SFStringFormat As New StringFormat()
        SFStringFormat.Alignment = StringAlignment.Near
        SFStringFormat.LineAlignment = StringAlignment.Center


        ' The text box starts at x = 2 and is 245 - 15 - 2 = 228 wide, so it stops before the icon
        ' area.
        Dim rect As New Rectangle(2, CInt(AltezzaFinale - Hb), CInt(LarghezzaFinale - VFreccia - 2), CInt(Hb))
        ' With no author, a line break still follows the title. This keeps the title on the upper
        ' line of the vertically centred pair.
        If autore = "" Then
            ghGIF.DrawString(titolo & vbCrLf, Me.Font, Brushes.Black, rect, SFStringFormat)

        Else
            ghGIF.DrawString(titolo & vbCrLf & "di: " & autore, Me.Font, Brushes.Black, rect, SFStringFormat)
        End If

        ' The next lines draw a 15x15 box around the anchor: its left side, bottom and right side,
        ' then its top in two segments with a gap 5 wide centred on ancoraX2.
        ghGIF.DrawLine(Pens.White, ancoraX2 - VFreccia / 2, ancoraY2 - HFreccia / 2, ancoraX2 - VFreccia / 2, ancoraY2 + HFreccia / 2)
        ghGIF.DrawLine(Pens.White, ancoraX2 - VFreccia / 2, ancoraY2 + HFreccia / 2, ancoraX2 + VFreccia / 2, ancoraY2 + HFreccia / 2)
        ghGIF.DrawLine(Pens.White, ancoraX2 + VFreccia / 2, ancoraY2 - HFreccia / 2, ancoraX2 + VFreccia / 2, ancoraY2 + HFreccia / 2)

        ghGIF.DrawLine(Pens.White, ancoraX2 - VFreccia / 2, ancoraY2 - HFreccia / 2, ancoraX2 - Dspazio / 2, ancoraY2 - HFreccia / 2)
        ghGIF.DrawLine(Pens.White, ancoraX2 + Dspazio / 2, ancoraY2 - HFreccia / 2, ancoraX2 + VFreccia / 2, ancoraY2 - HFreccia / 2)

        Dim freccia As Single = 3
        Dim speed As Single = 3
        ' The arrow shaft is the box height, raised by freccia = 3, so it passes through the top
        ' gap.
        ghGIF.DrawLine(Pens.White, ancoraX2, ancoraY2 - HFreccia / 2 - freccia, ancoraX2, ancoraY2 + HFreccia / 2 - freccia)

        Dim points(2) As Point
        ' The arrowhead points down. Its tip is at the shaft's lower end, and the two base corners
        ' are 3 up and 3 to either side. CInt rounds the fractional coordinates, for example 227.5
        ' to 228.
        points(0) = New Point(CInt(ancoraX2), CInt(ancoraY2 + HFreccia / 2 - freccia))
        points(1) = New Point(CInt(ancoraX2 + speed), CInt(ancoraY2 + HFreccia / 2 - freccia - speed))
        points(2) = New Point(CInt(ancoraX2 - speed), CInt(ancoraY2 + HFreccia / 2 - freccia - speed))
        ghGIF.FillPolygon(Brushes.White, points)

        Dim penBordo As New Pen(Color.FromArgb(120, 166, 117))
        ' Using width - 1 and height - 1 keeps the 1-pixel border inside the bitmap.
        ghGIF.DrawRectangle(penBordo, 0, 0, LarghezzaFinale - 1, AltezzaFinale - 1)
        penBordo.Dispose()

        bmpGIF.Save(IO.Path.Combine(pcartellaProgettiWeb, guid & "_bis.jpg"))
        ' The Graphics and Bitmap are disposed even when Save fails, because errors resume at the
        ' next line.
        ghGIF.Dispose()
        bmpGIF.Dispose()

    End Sub

    ''' <summary>
    ''' Draws the generic placeholder on the same 245x186 canvas: a silver border and one Webdings
    ''' glyph centred in royal blue. Saves it as cloud_generica.jpg.
    ''' </summary>
    Private Sub CreaImmaginiStandard()
        On Error Resume Next


        Dim LarghezzaFinale As Single = 245
        Dim AltezzaFinale As Single = 186

        If Not IO.Directory.Exists(pcartellaProgettiWeb) Then
            IO.Directory.CreateDirectory(pcartellaProgettiWeb)
        End If

        Dim bmpGIF As Bitmap = New Bitmap(LarghezzaFinale, AltezzaFinale, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
        Dim ghGIF As Graphics = Graphics.FromImage(bmpGIF)
        Dim SFStringFormat As New StringFormat()

        ghGIF.Clear(Color.White)
        ghGIF.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        ghGIF.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit

        SFStringFormat.Alignment = StringAlignment.Center
        SFStringFormat.LineAlignment = StringAlignment.Center

        ghGIF.DrawRectangle(Pens.Silver, 0, 0, LarghezzaFinale - 1, AltezzaFinale - 1)

        ' With Center alignment on both axes, the glyph's middle lands on the canvas centre at
        ' (122.5, 93).
        ghGIF.DrawString("`", New Font("Webdings", 50, FontStyle.Regular), Brushes.RoyalBlue, LarghezzaFinale / 2, AltezzaFinale / 2, SFStringFormat)

        bmpGIF.Save(IO.Path.Combine(pcartellaProgettiWeb, "cloud_generica.jpg"))
        ghGIF.Dispose()
        bmpGIF.Dispose()


    End Sub

    ''' <summary>
    ''' Prepares the control for use. It creates the web-service client first, then sets the tree
    ''' layouts and styles and loads the credentials and autocomplete data.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        _ws = New Service1

        Me.AdvTreeGruppi.Visible = False
        Me.AdvTreeGruppi.HideSelection = False


        Me.AdvTreeElementi.NodeSpacing = 1

        CreaImmaginiStandard()

        Me.PanelElemento.Visible = False

        CaricaCredenziali()

        Me.PanelCloud.Visible = False




        '---------

        AdvTreeElementi.TileSize = New Size(245, 178)
        AdvTreeElementi.ExpandButtonType = eExpandButtonType.Triangle
        AdvTreeElementi.BackgroundStyle.Border = eStyleBorderType.None


        Dim newStyle As New DevComponents.DotNetBar.ElementStyle
        newStyle.TextColor = Color.Gray
        newStyle.Name = "subitemstyle"
        newStyle.TextLineAlignment = eStyleTextAlignment.Near

        ' Styles are added by name to each tree's own collection. "subitemstyle", "subitemstyle2"
        ' and "cella" appear in both trees with different fonts and colours, so each name resolves
        ' per tree.
        AdvTreeElementi.Styles.Add(newStyle)

        newStyle = New DevComponents.DotNetBar.ElementStyle
        newStyle.TextColor = Color.Gray
        newStyle.Name = "subitemstyle2"

        newStyle.Font = New Font("Wingdings", 16, FontStyle.Regular)

        AdvTreeElementi.Styles.Add(newStyle)


        '---------

        newStyle = New DevComponents.DotNetBar.ElementStyle
        newStyle.TextColor = Color.Gray
        newStyle.Name = "nodo"

        newStyle.Font = New Font("Segoe UI", 12, FontStyle.Regular)

        AdvTreeElementi.Styles.Add(newStyle)

        newStyle = New DevComponents.DotNetBar.ElementStyle
        newStyle.TextColor = Color.Gray
        newStyle.Name = "cella"

        newStyle.Font = New Font("Segoe UI", 8, FontStyle.Regular)

        AdvTreeElementi.Styles.Add(newStyle)


        '-------------------


        newStyle = New DevComponents.DotNetBar.ElementStyle
        newStyle.TextColor = Color.Black
        newStyle.Name = "nodino"

        newStyle.Font = New Font("Segoe UI", 10, FontStyle.Regular)

        newStyle.BorderBottom = eStyleBorderType.Solid
        newStyle.BorderBottomColor = Color.Silver
        newStyle.BorderBottomWidth = 1

        AdvTreeElementi.Styles.Add(newStyle)

        '-----------------

        AdvTreeElementi.HideSelection = False
        ' Tag holds "A" only while Checked is set here. It is then cleared, and the button is
        ' hidden.
        Me.ButtonX4.Tag = "A"
        Me.ButtonX4.Checked = True
        Me.ButtonX4.Tag = ""
        Me.ButtonX4.Visible = False
        ' BackgroundWorker throws InvalidOperationException on CancelAsync or ReportProgress
        ' unless these flags are set.
        BackgroundWorker1.WorkerSupportsCancellation = True
        BackgroundWorker1.WorkerReportsProgress = True


        Cerca_CaricaAutocomplete()

        '--------------------

        newStyle = New DevComponents.DotNetBar.ElementStyle
        newStyle.TextColor = Color.Black


        newStyle.Font = New Font("Segoe UI", 12, FontStyle.Regular)

        newStyle.Name = "groupstyle"

        AdvTreeGruppi.Styles.Add(newStyle)

        newStyle = New DevComponents.DotNetBar.ElementStyle
        newStyle.TextColor = Color.Black
        newStyle.Name = "subitemstyle"

        newStyle.Font = New Font("Segoe UI", 10, FontStyle.Regular)

        AdvTreeGruppi.Styles.Add(newStyle)

        newStyle = New DevComponents.DotNetBar.ElementStyle
        newStyle.TextColor = Color.Gray
        newStyle.Name = "subitemstyle2"

        newStyle.Font = New Font("Segoe UI", 10, FontStyle.Regular)

        AdvTreeGruppi.Styles.Add(newStyle)

        newStyle = New DevComponents.DotNetBar.ElementStyle
        newStyle.TextColor = Color.Gray
        newStyle.Name = "cella"

        newStyle.Font = New Font("Segoe UI", 8, FontStyle.Regular)

        AdvTreeGruppi.Styles.Add(newStyle)

        AdvTreeGruppi.HideSelection = False
        AdvTreeGruppi.NodesConnector.DashStyle = Drawing2D.DashStyle.Solid
        AdvTreeGruppi.NodesConnector.LineColor = Color.Silver
        ' The page counter is zero-based here. Elementi_ScaricaPagina sends pNumPag + 1 to the
        ' service.
        pNumPag = 0

        Me.NodeConnector1.LineColor = Color.White

    End Sub


    ''' <summary>
    ''' Reads the stored cloud login and proxy settings into the control's text and check
    ''' properties.
    ''' </summary>
    Public Sub CaricaCredenziali()
        On Error Resume Next

        ' These locals start empty or False. If the load call fails, the error is skipped and the
        ' properties receive these defaults.
        Dim pEmail As String = ""
        Dim pPwd As String = ""
        Dim pChkProxy As Boolean
        Dim pIndProxy As String = ""
        Dim pPorta As String = ""
        Dim pUsr As String = ""
        Dim pPwdProxy As String = ""

        Abilitazione.Cloud_CaricaInfoLogin(pEmail, pPwd, pChkProxy, pIndProxy, pPorta, pUsr, pPwdProxy, "")

        Me.txtEmail_Text = pEmail
        Me.txtPwd_Text = pPwd
        Me.chkProxy_Checked = pChkProxy
        Me.txtPorta_Text = pPorta
        Me.txtIndProxy_Text = pIndProxy
        Me.txtUsrProxy_Text = pUsr
        Me.txtPwdProxy_Text = pPwdProxy


    End Sub

    ''' <summary>
    ''' Fetches one page of elements for the current search text, filter, page size and sort order,
    ''' then reloads the group and path lists.
    ''' </summary>
    Private Sub Elementi_ScaricaPagina()
        On Error Resume Next

        Dim tmpMessaggio As String = ""
        ' The sort order comes from ButtonOrdinamento.Tag, converted to Integer.
        Dim tmporderBy As Integer = Me.ButtonOrdinamento.Tag

        ' The maximum page count is reset first, so it stays 0 if neither service call assigns it.
        pNumMaxPag = 0

        ' Indice() = 0 lists elements of subscribed groups, and 1 lists all elements. Any other
        ' value leaves pListaElementiPagina as it was.
        Select Case Indice()
            Case 0 'elementi dei gruppi iscritti

                pListaElementiPagina = _ws.Elementi_GetElenco_IO(Me.pUserName, Me.pPwd, Programma.NomeProgrammaSenzaEpiX(""), True, Me.pFiltro, tmpMessaggio, Me.txtCerca.Text, Me.pNumElPag, tmporderBy, Me.pNumPag + 1, pNumMaxPag)

            Case 1 'tutti gli elementi

                pListaElementiPagina = _ws.Elementi_GetElenco_TUTTI(Me.pUserName, Me.pPwd, Programma.NomeProgrammaSenzaEpiX(""), True, Me.pFiltro, tmpMessaggio, Me.txtCerca.Text, Me.pNumElPag, tmporderBy, Me.pNumPag + 1, pNumMaxPag)

        End Select

        ' pDizionario is emptied on every page load, after the page request.
        pDizionario.Clear()

        '----------------

        _ws.Gruppi_GetElencoCreatiDaMe(pUserName, pPwd, pGruppiCreatiDaMe)
        ' The created-by-me groups, subscribed groups and paths are refetched with each page,
        ' using the same username and password.
        _ws.Gruppi_GetElencoACuiSonoIscritto(pUserName, pPwd, pGruppiCreatiPerMe)
        _ws.Percorsi_GetElenco(Me.pUserName, Me.pPwd, Me.pPercorsi, True)

    End Sub
End Class
