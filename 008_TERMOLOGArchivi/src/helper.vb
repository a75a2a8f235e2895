' Shared UI helpers for the archive screens: saving and reloading user-typed combo entries in
' per-control text files under the INI folder, applying one of two visual themes to AdvTree grids,
' building fixed autocomplete lists, and laying out the splash form. SalvaComboItemsUtente writes
' the combo entries one per CRLF line, and RiempiComboItemsUtente reads that format back. The
' splash entry point sizes the form to its background image first, then places the spinner and
' version labels from that size. Most routines use On Error Resume Next, so a failing statement is
' skipped instead of stopping the setup.
Imports System
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls

Public Class helper


    ''' <summary>
    ''' Appends the saved entries to Items without clearing them, so calling it twice lists each
    ''' entry twice. The file name is the parent control's name, an underscore, then the combo's
    ''' name. Splitting on CR and then removing LF handles CRLF files: "A CR LF B CR LF" splits into
    ''' "A", "LF B" and "LF". These become "A", "B" and a blank that is skipped.
    ''' </summary>
    Public Shared Function RiempiComboItemsUtente(ByVal cmb As ComboBoxEx)
        On Error Resume Next

        Dim f = System.IO.Path.Combine(Strumenti.Programma.Folder_INI, cmb.Parent.Name & "_" & cmb.Name & ".txt")
        If File.Exists(f) Then
            Dim txt As String = File.ReadAllText(f)
            Dim righe() As String = txt.Split(vbCr)
            For i As Integer = 0 To righe.Length - 1
                righe(i) = righe(i).Replace(vbLf, "")
                If righe(i).Trim = "" Then
                    Continue For
                End If
                If righe(i).Trim.Contains(vbCrLf) Then
                    Continue For
                End If
                cmb.Items.Add(righe(i))
            Next
        End If
    End Function
    ''' <summary>
    ''' Rewrites the whole file from the current non-blank items in the format
    ''' RiempiComboItemsUtente reads. The typed text is appended once, at the end, only when no item
    ''' equals it ignoring case. With items Roma and Milano, typing roma adds nothing and typing
    ''' Torino appends it. An empty text is never appended.
    ''' </summary>
    Public Shared Function SalvaComboItemsUtente(ByVal cmb As ComboBoxEx)
        On Error Resume Next

        Dim f = System.IO.Path.Combine(Strumenti.Programma.Folder_INI, cmb.Parent.Name & "_" & cmb.Name & ".txt")
        Dim s As New System.Text.StringBuilder

        Dim aggiungi As String = cmb.Text
        For i As Integer = 0 To cmb.Items.Count - 1
            If aggiungi.ToLower = cmb.Items(i).ToString.ToLower Then
                aggiungi = ""
            End If

            If cmb.Items(i).Trim = "" Then
                Continue For
            End If
            s.Append(cmb.Items(i).ToString)
            s.Append(vbCrLf)
        Next
        If aggiungi <> "" Then
            s.Append(cmb.Text)
            s.Append(vbCrLf)
        End If
        System.IO.File.WriteAllText(f, s.ToString)
    End Function

    ''' <summary>
    ''' Applies the 8-point theme. The right-aligned stylefar style is added before the font loop,
    ''' so it also gets the program font. Stylehead is added after the loop and keeps its own Segoe
    ''' UI 8 font. Each call adds two more styles to the tree, so repeated calls keep adding styles.
    ''' </summary>
    Public Shared Sub advTree_SistemaColori(ByVal Albero As AdvTree, Optional ByVal TitoloBold As Boolean = True, Optional ByVal setBorder As Boolean = False, Optional ByVal Padda As Integer = 3)
        Dim stiletesto As New Drawing.StringFormat
        On Error Resume Next
        Dim stylePasso As DevComponents.DotNetBar.ElementStyle
        stylePasso = New DevComponents.DotNetBar.ElementStyle
        stylePasso.Name = "stylefar"
        stylePasso.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Albero.Styles.Add(stylePasso)

        ' Sets the program font on every style present at this point, including any the tree
        ' already had.
        For i As Integer = 0 To Albero.Styles.Count - 1
            Albero.Styles(i).Font = Strumenti.Programma.fontNuovo
        Next


        Albero.BackColor = Color.White
        Albero.BackgroundStyle.BackColor = Color.White
        Albero.BackgroundStyle.BackColor2 = Color.White

        Dim styleTitolo As New DevComponents.DotNetBar.ElementStyle
        styleTitolo.Name = "stylehead"
        styleTitolo.BackColor = Color.White
        styleTitolo.BackColor2 = Color.White
        styleTitolo.TextColor = Color.Gray
        styleTitolo.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center

        ' Only bottom and left borders are set on the header, each 1 pixel and light grey.
        styleTitolo.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        styleTitolo.BorderBottomColor = Color.FromArgb(200, 200, 200)
        styleTitolo.BorderBottomWidth = 1
        styleTitolo.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        styleTitolo.BorderLeftColor = Color.FromArgb(200, 200, 200)
        styleTitolo.BorderLeftWidth = 1

        If TitoloBold Then
            styleTitolo.Font = New Font("segoe ui", 8, FontStyle.Bold)
        Else
            styleTitolo.Font = New Font("segoe ui", 8, FontStyle.Regular)
        End If

        styleTitolo.TextLineAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        ' Padda sets header height through equal top and bottom padding; the default is 3 here and
        ' 5 in the 12-point variant.
        styleTitolo.PaddingBottom = Padda
        styleTitolo.PaddingTop = Padda

        Albero.Styles.Add(styleTitolo)
        ' The same style object serves the column headers and the area behind them, so a change to
        ' it affects both.
        Albero.ColumnStyleNormal = styleTitolo
        Albero.ColumnsBackgroundStyle = styleTitolo

        Albero.CellHorizontalSpacing = 0

        Albero.Font = Strumenti.Programma.fontNuovo
        Albero.NodesConnector = Nothing

        ' Albero Dettagli
        Albero.ExpandWidth = 16

        Albero.GridRowLines = True
        Albero.GridLinesColor = Color.FromArgb(236, 236, 236)
        Albero.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Glyph
        Albero.ExpandBackColor = Color.Gray
        Albero.ExpandButtonSize = New Size(8, 8)

        If setBorder Then
            Albero.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
            Albero.BackgroundStyle.BorderColor = Color.Silver
            Albero.BackgroundStyle.BorderWidth = 1
        End If

    End Sub

    ''' <summary>
    ''' Larger variant using fontNuovo12 and a 12-point header that is not bold by default, with a
    ''' 3-pixel bottom border and no top or side borders. As in the 8-point version, stylehead is
    ''' added after the font loop so it keeps its own font, and each call adds two styles.
    ''' </summary>
    Public Shared Sub advTree_SistemaColori14(ByVal Albero As AdvTree, Optional ByVal TitoloBold As Boolean = False, Optional ByVal setBorder As Boolean = False, Optional Padda As Integer = 5)
        Dim stiletesto As New Drawing.StringFormat
        On Error Resume Next
        Dim stylePasso As DevComponents.DotNetBar.ElementStyle
        stylePasso = New DevComponents.DotNetBar.ElementStyle
        stylePasso.Name = "stylefar"
        stylePasso.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far

        Albero.Styles.Add(stylePasso)


        For i As Integer = 0 To Albero.Styles.Count - 1
            Albero.Styles(i).Font = Strumenti.Programma.fontNuovo12
        Next

        Albero.BackColor = Color.White
        Albero.BackgroundStyle.BackColor = Color.White
        Albero.BackgroundStyle.BackColor2 = Color.White
        ' Keeps the selected node highlighted when the tree loses focus.
        Albero.HideSelection = False
        Dim styleTitolo As New DevComponents.DotNetBar.ElementStyle
        styleTitolo.Name = "stylehead"
        styleTitolo.BackColor = Color.White
        styleTitolo.BackColor2 = Color.White
        styleTitolo.TextColor = Color.FromArgb(80, 80, 80)
        styleTitolo.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        styleTitolo.Class = ""

        styleTitolo.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        styleTitolo.BorderBottomColor = Color.FromArgb(200, 200, 200)
        styleTitolo.BorderBottomWidth = 3

        styleTitolo.BorderRight = DevComponents.DotNetBar.eStyleBorderType.None
        styleTitolo.BorderRightWidth = 0
        styleTitolo.BorderTop = DevComponents.DotNetBar.eStyleBorderType.None
        styleTitolo.BorderTopWidth = 0


        styleTitolo.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.None
        styleTitolo.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.None
        styleTitolo.BorderLeftColor = Color.FromArgb(200, 200, 200)
        styleTitolo.BorderLeftWidth = 0

        If TitoloBold Then
            styleTitolo.Font = New Font("segoe ui", 12, FontStyle.Bold)
        Else
            styleTitolo.Font = New Font("segoe ui", 12, FontStyle.Regular)
        End If
        styleTitolo.PaddingBottom = Padda
        styleTitolo.PaddingTop = Padda
        Albero.Styles.Add(styleTitolo)
        Albero.ColumnStyleNormal = styleTitolo
        Albero.ColumnsBackgroundStyle = styleTitolo

        Albero.CellHorizontalSpacing = 0

        Albero.Font = Strumenti.Programma.fontNuovo12
        Albero.NodesConnector = Nothing

        ' Albero Dettagli
        Albero.ExpandWidth = 16

        Albero.GridRowLines = True
        Albero.GridLinesColor = Color.FromArgb(240, 240, 240)
        Albero.ExpandButtonType = DevComponents.AdvTree.eExpandButtonType.Glyph
        Albero.ExpandBackColor = Color.Gray
        Albero.ExpandButtonSize = New Size(8, 8)

        If setBorder Then
            Albero.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Solid
            Albero.BackgroundStyle.BorderColor = Color.FromArgb(200, 200, 200)
            Albero.BackgroundStyle.BorderWidth = 1
        End If

    End Sub

    ''' <summary>
    ''' Builds a new fixed collection of names on each call, for use as a text box's autocomplete
    ''' source.
    ''' </summary>
    Public Shared Function AutoCompleta() As AutoCompleteStringCollection
        On Error Resume Next
        Dim autocompleto As New Windows.Forms.AutoCompleteStringCollection
        autocompleto.Add("AERMEC")
        autocompleto.Add("Aernova")
        autocompleto.Add("Airwell")
        autocompleto.Add("Argo")
        autocompleto.Add("Airwell")
        autocompleto.Add("Arteclima")
        autocompleto.Add("Clivet")
        autocompleto.Add("Rotex")
        autocompleto.Add("Galletti")
        autocompleto.Add("Geotherm")
        autocompleto.Add("Haier")
        autocompleto.Add("Hoval")
        autocompleto.Add("Rossato Group")
        autocompleto.Add("Weishaupt")
        autocompleto.Add("Caleffi")
        autocompleto.Add("Nicoll")
        autocompleto.Add("KLIMIT")
        autocompleto.Add("ArteClima")
        autocompleto.Add("Bianchi F.lli")
        autocompleto.Add("REHAU")
        autocompleto.Add("Kloben")
        autocompleto.Add("Buderus")
        autocompleto.Add("UNIDELTA")
        autocompleto.Add("Zamal")
        autocompleto.Add("Pexatherm")
        autocompleto.Add("Geberit")
        autocompleto.Add("I.V.A.R.")
        autocompleto.Add("Ferrero")
        autocompleto.Add("Officine Rigamonti")
        autocompleto.Add("RUBI ZETA")
        autocompleto.Add("Biasi")
        autocompleto.Add("Simi")
        autocompleto.Add("Vaillant")
        autocompleto.Add("Robur")
        autocompleto.Add("Zehnder")
        autocompleto.Add("Lamborghini")
        autocompleto.Add("Riello")
        autocompleto.Add("REHAU")
        autocompleto.Add("Zamal")
        autocompleto.Add("Ercos")
        autocompleto.Add("GLOBAL")
        autocompleto.Add("Ragall")
        autocompleto.Add("Faral")
        autocompleto.Add("Baltur")
        autocompleto.Add("BAXI")
        autocompleto.Add("Blowtherm")
        autocompleto.Add("Cosmogas")
        autocompleto.Add("Fondital")
        autocompleto.Add("Ferroli")
        autocompleto.Add("Imar")
        autocompleto.Add("Immergas")
        autocompleto.Add("Unical")
        autocompleto.Add("Viessmann")
        autocompleto.Add("Evergreensolar")
        autocompleto.Add("First Solar")
        autocompleto.Add("Solsonica")
        autocompleto.Add("Enfinity")
        autocompleto.Add("Renergies")
        Return autocompleto
    End Function

    ''' <summary>
    ''' Same pattern with a fixed list of Italian item descriptions.
    ''' </summary>
    Public Shared Function AutoCompletaCollettori() As AutoCompleteStringCollection
        On Error Resume Next
        Dim autocompleto As New Windows.Forms.AutoCompleteStringCollection
        autocompleto.Add("Collettore di distribuzione per impianti di riscaldamento e raffrescamento")
        autocompleto.Add("Collettore di distribuzione")
        autocompleto.Add("Collettore di distribuzione premontato")
        autocompleto.Add("Collettore di distribuzione premontato modulare")
        autocompleto.Add("Collettore di distribuzione complanare")
        autocompleto.Add("Collettore di distribuzione complanare con attacchi bilaterali")
        autocompleto.Add("Collettore di distribuzione complanare con attacchi monolaterali")
        autocompleto.Add("Collettore di distribuzione complanare con attacchi bilaterali con coibentazione preformata")
        autocompleto.Add("Collettore di distribuzione completo 1 pollice con misuratori di portata")
        autocompleto.Add("Collettore di distribuzione componibile semplice")
        autocompleto.Add("Collettore di distribuzione pre-assemblato per impianti di riscaldamento")
        autocompleto.Add("Collettore di distribuzione semplice con staffe")
        autocompleto.Add("collettore di mandata con detentori")
        autocompleto.Add("collettore di mandata con detentori a doppia regolazione micrometrica")
        autocompleto.Add("collettore di mandata con regolazione")
        Return autocompleto
    End Function

    ''' <summary>
    ''' Forwards to Strumenti.RibbonControl.initExpandable, always passing False as its third
    ''' argument.
    ''' </summary>
    Public Shared Sub initExpandable(ByVal controllo As ExpandablePanel, Optional ByVal espandi As Boolean = True, Optional ModPad As Boolean = True)

        Strumenti.RibbonControl.initExpandable(controllo, espandi, False, ModPad)

    End Sub
    ''' <summary>
    ''' The four image getters return embedded project resources.
    ''' </summary>
    Public Shared Function GetSplash() As Image
        Return My.Resources.splash_2024
    End Function
    Public Shared Function GetLogoLogical() As Image
        Return My.Resources.logo_logical_ts_splash
    End Function
    Public Shared Function GetLogoProgramma() As Image
        Return My.Resources.TRM_logo_splash
    End Function
    Public Shared Function GetGifCaricamento() As Image
        Return My.Resources.spinner_2024
    End Function

    ''' <summary>
    ''' The private InitFormSplash runs first and resizes the form to the splash image, so the
    ''' frm.Size passed to InitCaricamentoSplash is already the image size. If a step fails, On
    ''' Error Resume Next moves on to the next one.
    ''' </summary>
    Public Shared Sub InitFormSplash(ByRef frm As Form, ByRef pictureCaricamento As PictureBox, ByRef labelVersione As Label, ByRef labelNomeVersione As Label)
        On Error Resume Next

        InitFormSplash(frm)
        InitCaricamentoSplash(pictureCaricamento, frm.Size)
        InitVersioneSplash(labelVersione, labelNomeVersione)

    End Sub
    ''' <summary>
    ''' The form takes exactly the size of its background image, which is drawn centred.
    ''' </summary>
    Private Shared Sub InitFormSplash(ByRef frm As Form)
        On Error Resume Next
        frm.BackgroundImage = GetSplash()
        frm.BackgroundImageLayout = ImageLayout.Center
        frm.Size = frm.BackgroundImage.Size
    End Sub
    ''' <summary>
    ''' The spinner is 40 by 40, centred horizontally, with its top edge at half the height. On a
    ''' 600 by 400 form it lands at (280, 200). The division results are rounded to Integer (halves
    ''' to even) when passed to Point.
    ''' </summary>
    Private Shared Sub InitCaricamentoSplash(ByRef pictureCaricamento As PictureBox, rect As Size)
        On Error Resume Next
        pictureCaricamento.Image = GetGifCaricamento()
        pictureCaricamento.Size = New Size(40, 40)
        pictureCaricamento.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        pictureCaricamento.BackColor = System.Drawing.Color.Transparent
        pictureCaricamento.Location = New Point((rect.Width - pictureCaricamento.Size.Width) / 2, rect.Height / 2)


    End Sub
    Private Shared Sub InitVersioneSplash(ByRef labelVersione As Label, ByRef labelNomeVersione As Label)
        On Error Resume Next
        'labelVersione
        labelVersione.Text = IIf(Threading.Thread.CurrentThread.CurrentUICulture.Name.ToLower.StartsWith("it"), IIf(Strumenti.Programma.IsProva, "Versione di", "Versione"), "version")
        labelVersione.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        labelVersione.AutoSize = True
        labelVersione.BackColor = System.Drawing.Color.Transparent
        labelVersione.ForeColor = Strumenti.CostantiColori.NERO_TESTO
        labelVersione.Margin = System.Windows.Forms.Padding.Empty


        'labelNomeVersione
        If Strumenti.Programma.IsProva Then
            labelNomeVersione.Text = IIf(Threading.Thread.CurrentThread.CurrentUICulture.Name.ToLower.StartsWith("it"), "Prova", "Trial")
        Else
            If Strumenti.AbilitazioneCache.Cache.Academy Then
                labelNomeVersione.Text = "ACADEMY"
            Else
                labelNomeVersione.Text = String.Format("{0}.{1}", Strumenti.Programma.AnnoProgramma, Strumenti.Autoupdate.numeroVersione)
            End If
        End If
        labelNomeVersione.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        labelNomeVersione.AutoSize = True
        labelNomeVersione.BackColor = System.Drawing.Color.Transparent
        labelNomeVersione.ForeColor = Strumenti.CostantiColori.NERO_TESTO
        labelNomeVersione.Margin = System.Windows.Forms.Padding.Empty

        ' Italian puts the version word first at (114, 75) with the name 5 pixels to its right;
        ' other languages put the name first and the word after it. The first label's Right edge
        ' sets where the second begins, so this relies on AutoSize having already sized it.
        If Threading.Thread.CurrentThread.CurrentUICulture.Name.ToLower.StartsWith("it") Then
            labelVersione.Location = New Point(114, 75)
            labelNomeVersione.Location = New Point(labelVersione.Right + 5, labelVersione.Top)
        Else
            labelNomeVersione.Location = New Point(114, 75)
            labelVersione.Location = New Point(labelNomeVersione.Right + 5, labelNomeVersione.Top)
        End If
    End Sub

End Class
