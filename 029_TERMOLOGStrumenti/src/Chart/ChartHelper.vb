' Builds chart pages by filling text templates. Each GeneraChart_* function reads an HTML
' template, and for many chart kinds one or more JavaScript templates, located through
' TIPO_GRAFICO by NomeTemplate and NomeTemplateJS. It swaps @VAR_* placeholders for caller
' strings, or for series text it assembles from numeric lists and dictionaries.
' SostituisciVariabile makes every swap in place as plain text, so call order matters wherever one
' placeholder name begins another. Filled scripts are saved next to the target page, named from
' nomeFile with ".html" turned into ".js", or with 1, 2, 3 appended when the template is split on
' '|'. The page is normally written last and its presence on disk is the Boolean result, while
' every member runs under On Error Resume Next.
Imports System.IO

Namespace Chart
    ''' <summary>
    ''' Every public GeneraChart_* function shares one contract: an empty or Nothing nomeFile
    ''' returns False and writes nothing. Otherwise the page file is written even when its template
    ''' could not be read, because an empty template skips the whole replacement block and SalvaHtml
    ''' then saves empty text. Where a script template is involved, its file is saved before the
    ''' page, and that save's result never reaches the caller.
    ''' </summary>
    Public Module ChartHelper

        Private folder_dll As String = Programma.Folder_PagineHtml & Path.DirectorySeparatorChar

        ''' <summary>
        ''' Fills the Line page and script and returns whether the page ended up on disk. Text
        ''' arguments are inserted exactly as passed, with no quoting or escaping, so categorie,
        ''' serie and minimo must already be written in the syntax the template surrounds them with.
        ''' x and y are the only numeric inputs; they reach SostituisciVariabile through the
        ''' implicit Integer-to-String conversion.
        ''' </summary>
        Public Function GeneraChart_Line(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, unitàMisura As String, categorie As String, serie As String, minimo As String, mostraValori As Boolean) As Boolean
            ' Any exception raised in this body continues at the next statement instead of
            ' reaching the caller. The helpers it calls carry the same handler, so their own file
            ' errors end inside them and only show up as an empty string or a False result.
            On Error Resume Next

            ' Return Nothing in a Boolean function yields False, the same value a failed page
            ' write produces, and no file is touched on this path.
            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            ' LeggiTemplate returns an empty string when the type has no template path or the file
            ' is missing. The guard then skips every replacement, and SalvaHtml still writes the
            ' empty text, so the function can report True for an empty page.
            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.Line)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ' SostituisciVariabile takes a String, so the Integer is converted implicitly: x =
                ' 800 becomes "800" wherever @VAR_DIMENSIONE_X sits in the template.
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MINIMO", minimo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_UM", unitàMisura)
                ' The option text goes in verbatim. When mostraValori is False the placeholder is
                ' replaced by an empty string, so it simply disappears from the output rather than
                ' staying as literal text.
                Dim plotOptions As String = ""
                If mostraValori Then
                    plotOptions = "line: { dataLabels: { enabled: true }, enableMouseTracking: false }"
                End If
                ' None of the names replaced earlier in this block is contained in
                ' @VAR_PLOT_OPTIONS, so moving this call before or after them gives the same page.
                ChartHelper.SostituisciVariabile(HTML, "@VAR_PLOT_OPTIONS", plotOptions)
            End If

            ' Reads the single Line script template. The block below only runs when that text is
            ' not empty, but SalvaJS runs in any case, so a missing template still leaves an empty
            ' .js file. This pass sets no folder or size placeholder, so any such placeholder
            ' inside the script stays as literal text.
            Dim JS As String = LeggiTemplateJS(TIPO_GRAFICO.Line)
            If Not String.IsNullOrEmpty(JS) Then
                ChartHelper.SostituisciVariabile(JS, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_MINIMO", minimo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_UM", unitàMisura)
                Dim plotOptions As String = ""
                If mostraValori Then
                    plotOptions = "line: { dataLabels: { enabled: true }, enableMouseTracking: false }"
                End If
                ChartHelper.SostituisciVariabile(JS, "@VAR_PLOT_OPTIONS", plotOptions)
            End If
            ' The script path is the page path with ".html" swapped for ".js": C:\out\linea.html
            ' gives C:\out\linea.js. String.Replace changes every occurrence in the path; a name
            ' without ".html" yields the page path itself, which SalvaHtml then deletes and
            ' overwrites.
            SalvaJS(nomeFile.Replace(".html", ".js"), JS)

            ' Only the page write decides the result: True when the file exists after SalvaHtml,
            ' whatever happened to the script file before it.
            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Same arguments and placeholder set as GeneraChart_Line, but TIPO_GRAFICO.LineArea maps
        ''' to the TemplateChart_Area page and script that GeneraChart_Area also fills, so two
        ''' functions write into one template with different subsets of placeholders.
        ''' </summary>
        Public Function GeneraChart_LineArea(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, unitàMisura As String, categorie As String, serie As String, minimo As String, mostraValori As Boolean) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.LineArea)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MINIMO", minimo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_UM", unitàMisura)
                Dim plotOptions As String = ""
                If mostraValori Then
                    ' With mostraValori every point shows its value and mouse tracking is off.
                    plotOptions = "line: { dataLabels: { enabled: true }, enableMouseTracking: false }"
                End If
                ChartHelper.SostituisciVariabile(HTML, "@VAR_PLOT_OPTIONS", plotOptions)
            End If

            ' The script pass repeats the page replacements except folder and sizes. Each pass
            ' builds its own plotOptions string, so a change to the option text has to be made in
            ' both blocks to keep page and script in step.
            Dim JS As String = LeggiTemplateJS(TIPO_GRAFICO.LineArea)
            If Not String.IsNullOrEmpty(JS) Then
                ChartHelper.SostituisciVariabile(JS, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_MINIMO", minimo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_UM", unitàMisura)
                Dim plotOptions As String = ""
                If mostraValori Then
                    plotOptions = "line: { dataLabels: { enabled: true }, enableMouseTracking: false }"
                End If
                ChartHelper.SostituisciVariabile(JS, "@VAR_PLOT_OPTIONS", plotOptions)
            End If
            SalvaJS(nomeFile.Replace(".html", ".js"), JS)

            Return SalvaHtml(nomeFile, HTML)
        End Function

        Public Function GeneraChart_Clima(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, unitàMisura As String, categorie As String, serie As String, minimo As String, mostraValori As Boolean) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.Clima)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MINIMO", minimo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_UM", unitàMisura)
                Dim plotOptions As String = ""
                If mostraValori Then
                    plotOptions = "line: { dataLabels: { enabled: true }, enableMouseTracking: false }"
                End If
                ChartHelper.SostituisciVariabile(HTML, "@VAR_PLOT_OPTIONS", plotOptions)
            End If

            Dim JS As String = LeggiTemplateJS(TIPO_GRAFICO.Clima)
            If Not String.IsNullOrEmpty(JS) Then
                ChartHelper.SostituisciVariabile(JS, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(JS, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_MINIMO", minimo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_UM", unitàMisura)
                Dim plotOptions As String = ""
                If mostraValori Then
                    plotOptions = "line: { dataLabels: { enabled: true }, enableMouseTracking: false }"
                End If
                ChartHelper.SostituisciVariabile(JS, "@VAR_PLOT_OPTIONS", plotOptions)
            End If
            SalvaJS(nomeFile.Replace(".html", ".js"), JS)

            Return SalvaHtml(nomeFile, HTML)
        End Function

        Public Function GeneraChart_Spider(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, categorie As String, serie As String, xaxissize As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.Spider)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SIZE", xaxissize)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
            End If

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' A pie has no categories: page and script each receive the same seven placeholders with
        ''' the same values, and serie alone carries the slices in the template's own syntax.
        ''' </summary>
        Public Function GeneraChart_Pie(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, unitàMisura As String, serie As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.Pie)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_UM", unitàMisura)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
            End If

            Dim JS As String = LeggiTemplateJS(TIPO_GRAFICO.Pie)
            If Not String.IsNullOrEmpty(JS) Then
                ChartHelper.SostituisciVariabile(JS, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(JS, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_UM", unitàMisura)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SERIE", serie)
            End If
            SalvaJS(nomeFile.Replace(".html", ".js"), JS)

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Mirrors GeneraChart_Pie step for step; only the TIPO_GRAFICO.SemiPie template pair
        ''' differs.
        ''' </summary>
        Public Function GeneraChart_SemiPie(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, unitàMisura As String, serie As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.SemiPie)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_UM", unitàMisura)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
            End If

            Dim JS As String = LeggiTemplateJS(TIPO_GRAFICO.SemiPie)
            If Not String.IsNullOrEmpty(JS) Then
                ChartHelper.SostituisciVariabile(JS, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(JS, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_UM", unitàMisura)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SERIE", serie)
            End If
            SalvaJS(nomeFile.Replace(".html", ".js"), JS)

            Return SalvaHtml(nomeFile, HTML)
        End Function

        Public Function GeneraChart_Area(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, categorie As String, serie As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.Area)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
            End If

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Same six placeholders as GeneraChart_Area on the StackedArea template; page only.
        ''' </summary>
        Public Function GeneraChart_StackedArea(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, categorie As String, serie As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.StackedArea)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
            End If

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Page and script receive unit of measure, categories and series with identical values,
        ''' and the script pass also gets folder and sizes.
        ''' </summary>
        Public Function GeneraChart_Column(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, unitàMisura As String, categorie As String, serie As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.Column)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_UM", unitàMisura)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
            End If

            Dim JS As String = LeggiTemplateJS(TIPO_GRAFICO.Column)
            If Not String.IsNullOrEmpty(JS) Then
                ChartHelper.SostituisciVariabile(JS, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(JS, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_UM", unitàMisura)
                ChartHelper.SostituisciVariabile(JS, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SERIE", serie)
            End If
            SalvaJS(nomeFile.Replace(".html", ".js"), JS)

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' GeneraChart_Column on the StackedColumn templates. The enum member StackedColumnWide has
        ''' no case in NomeTemplate or NomeTemplateJS and is not used here.
        ''' </summary>
        Public Function GeneraChart_StackedColumn(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, unitàMisura As String, categorie As String, serie As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.StackedColumn)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_UM", unitàMisura)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
            End If

            Dim JS As String = LeggiTemplateJS(TIPO_GRAFICO.StackedColumn)
            If Not String.IsNullOrEmpty(JS) Then
                ChartHelper.SostituisciVariabile(JS, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(JS, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_UM", unitàMisura)
                ChartHelper.SostituisciVariabile(JS, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SERIE", serie)
            End If
            SalvaJS(nomeFile.Replace(".html", ".js"), JS)

            Return SalvaHtml(nomeFile, HTML)
        End Function

        Public Function GeneraChart_Gauge(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, rangeColori As String, unitàMisura As String, minimo As String, massimo As String, serie As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.Gauge)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_COLORI", rangeColori)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_UM", unitàMisura)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MINIMO", minimo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MASSIMO", massimo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
            End If

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Fills the heatmap page and script; inizio and fine are optional colour-axis bounds
        ''' merged into one option fragment, while categorie, rangeColori and serie go in verbatim.
        ''' </summary>
        Public Function GeneraChart_Heatmap(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, categorie As String, rangeColori As String, unitàMisura As String, serie As String, inizio As String, fine As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.Heatmap)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_COLORI", rangeColori)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_UM", unitàMisura)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
                ' Each part starts with a comma, so the fragment is appended after text the
                ' template already has: inizio "0" and fine "40" give ", min: 0, max: 40"; fine
                ' alone gives ", max: 40"; both empty remove the placeholder.
                Dim plotOptions As String = ""
                If Not String.IsNullOrEmpty(inizio) Then
                    plotOptions &= ", min: " & inizio
                End If
                If Not String.IsNullOrEmpty(fine) Then
                    plotOptions &= ", max: " & fine
                End If
                ChartHelper.SostituisciVariabile(HTML, "@VAR_PLOT_OPTIONS", plotOptions)
            End If

            Dim JS As String = LeggiTemplateJS(TIPO_GRAFICO.Heatmap)
            If Not String.IsNullOrEmpty(JS) Then
                ChartHelper.SostituisciVariabile(JS, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(JS, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_COLORI", rangeColori)
                ChartHelper.SostituisciVariabile(JS, "@VAR_UM", unitàMisura)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SERIE", serie)
                ' The script builds its own copy of the fragment with the same rule, so page and
                ' script carry the same bounds.
                Dim plotOptions As String = ""
                If Not String.IsNullOrEmpty(inizio) Then
                    plotOptions &= ", min: " & inizio
                End If
                If Not String.IsNullOrEmpty(fine) Then
                    plotOptions &= ", max: " & fine
                End If
                ChartHelper.SostituisciVariabile(JS, "@VAR_PLOT_OPTIONS", plotOptions)
            End If
            SalvaJS(nomeFile.Replace(".html", ".js"), JS)

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Builds a two-case comparison page (Stato di fatto against Scenario) with a return-time
        ''' chart, an involucro chart and an impianto chart, plus one script per template piece.
        ''' tempoRitorno and the container names go in verbatim; the four energy lists and the two
        ''' ten-value involucro lists are turned into series text here, once for the page and again
        ''' for each script.
        ''' </summary>
        Public Function GeneraChart_Confronto(nomeFile As String, contenitoreRitorno As String, tempoRitorno As String, contenitoreInvolucro As String,
                                              sdf_involucro As List(Of Double), scenario_involucro As List(Of Double), contenitoreImpianto As String,
                                              sdf_ren As List(Of Double), sdf_nren As List(Of Double), scenario_ren As List(Of Double), scenario_nren As List(Of Double), calcoloOrario As Boolean) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            ' calcoloOrario picks the template pair. Confronto pairs the page with three scripts
            ' (general, involucro, impianto), Confronto_Orario with two, omitting the involucro
            ' one; the involucro placeholders are still filled in every piece, and a piece without
            ' them is left unchanged.
            Dim HTML As String
            If calcoloOrario Then
                HTML = LeggiTemplate(TIPO_GRAFICO.Confronto_Orario)
            Else
                HTML = LeggiTemplate(TIPO_GRAFICO.Confronto)
            End If
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CONTAINER_RITORNO", contenitoreRitorno)
                ' The return time arrives as text and is inserted as given, unlike
                ' GeneraChart_Confronto_15459, where it is a Double.
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_RITORNO", tempoRitorno)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CONTAINER_INVOLUCRO", contenitoreInvolucro)
                ' Category names are fixed and match the pairing below: the first value of each
                ' involucro series falls under 'Riscaldamento', the second under 'Raffrescamento'.
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE_INVOLUCRO", "'Riscaldamento', 'Raffrescamento'")
                Dim sb As New System.Text.StringBuilder
                ' Both lists must hold exactly 10 values. Any other count leaves sb empty, so
                ' @VAR_SERIE_INVOLUCRO is replaced by nothing and the page gets no involucro
                ' series. Items 0 to 4 and 5 to 9 are the two halves of the same five quantities.
                If sdf_involucro.Count = 10 AndAlso scenario_involucro.Count = 10 Then
                    ' Each series pairs item k with item k+5: sdf_involucro(0) = 120 and
                    ' sdf_involucro(5) = 30 give data: [ 120,  30]. Str writes a period for
                    ' decimals and a leading space before non-negative values, whatever the system
                    ' locale. The stack keys group the first two series and the last three of each
                    ' case into separate columns.
                    sb.Append("{ name: 'Q,tr Stato di fatto', data: [" & Str(sdf_involucro(0)) & ", " & Str(sdf_involucro(5)) & "], stack: 'fabb_sdf', color: '#EAAA76' }, ")
                    sb.Append("{ name: 'Q,ve Stato di fatto', data: [" & Str(sdf_involucro(1)) & ", " & Str(sdf_involucro(6)) & "], stack: 'fabb_sdf', color: '#6CB9CD' }, ")
                    sb.Append("{ name: 'Qsol,op Stato di fatto', data: [" & Str(sdf_involucro(2)) & ", " & Str(sdf_involucro(7)) & "], stack: 'app_sdf', color: '#A489C5' }, ")
                    sb.Append("{ name: 'Qsol,w Stato di fatto', data: [" & Str(sdf_involucro(3)) & ", " & Str(sdf_involucro(8)) & "], stack: 'app_sdf', color: '#CB726F' }, ")
                    sb.Append("{ name: 'Qint Stato di fatto', data: [" & Str(sdf_involucro(4)) & ", " & Str(sdf_involucro(9)) & "], stack: 'app_sdf', color: '#7099C9' }, ")
                    sb.Append("{ name: 'Q,tr Scenario', data: [" & Str(scenario_involucro(0)) & ", " & Str(scenario_involucro(5)) & "], stack: 'fabb_sm', color: '#FAA158' }, ")
                    sb.Append("{ name: 'Q,ve Scenario', data: [" & Str(scenario_involucro(1)) & ", " & Str(scenario_involucro(6)) & "], stack: 'fabb_sm', color: '#41C3E7' }, ")
                    sb.Append("{ name: 'Qsol,op Scenario', data: [" & Str(scenario_involucro(2)) & ", " & Str(scenario_involucro(7)) & "], stack: 'app_sm', color: '#9A61DE' }, ")
                    sb.Append("{ name: 'Qsol,w Scenario', data: [" & Str(scenario_involucro(3)) & ", " & Str(scenario_involucro(8)) & "], stack: 'app_sm', color: '#E54944' }, ")
                    ' The last entry carries no trailing comma, unlike the nine before it.
                    sb.Append("{ name: 'Qint Scenario', data: [" & Str(scenario_involucro(4)) & ", " & Str(scenario_involucro(9)) & "], stack: 'app_sm', color: '#458EE4' } ")
                End If
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_INVOLUCRO", sb.ToString)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CONTAINER_IMPIANTO", contenitoreImpianto)
                ' A new builder for the energy series. Each of the four lists is written in full
                ' regardless of its length, so they may differ in size, and every value is
                ' followed by a comma, leaving one after the last value too.
                sb = New System.Text.StringBuilder
                sb.Append("{ name: 'EP,ren Stato di fatto', data: [")
                For Each number As Double In sdf_ren
                    Dim value As Double = number
                    ' Negative values become the JavaScript literal null rather than a number:
                    ' [12.5, -1, 3] is written as [ 12.5,null, 3,]. IIf evaluates both branches,
                    ' so Str runs on every value even when null is chosen.
                    sb.Append(IIf(value >= 0, Str(value), "null") & ",")
                Next
                ' Stack keys put the two Stato di fatto series in 'sdf' and the two Scenario
                ' series in 'sm', so ren and nren of the same case pile into one column.
                sb.Append("], stack: 'sdf', color: '#69A669' },")
                sb.Append("{ name: 'EP,nren Stato di fatto', data: [")
                For Each number As Double In sdf_nren
                    Dim value As Double = number
                    sb.Append(IIf(value >= 0, Str(value), "null") & ",")
                Next
                sb.Append("], stack: 'sdf', color: '#AA4E4E' },")
                sb.Append("{ name: 'EP,ren Scenario', data: [")
                For Each number As Double In scenario_ren
                    Dim value As Double = number
                    sb.Append(IIf(value >= 0, Str(value), "null") & ",")
                Next
                sb.Append("], stack: 'sm', color: '#00CC00' },")
                sb.Append("{ name: 'EP,nren Scenario', data: [")
                For Each number As Double In scenario_nren
                    Dim value As Double = number
                    sb.Append(IIf(value >= 0, Str(value), "null") & ",")
                Next
                sb.Append("], stack: 'sm', color: '#CC3300' }")
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_IMPIANTO", sb.ToString)
            End If

            ' LeggiJS returns the piece texts joined by '|', and Split restores one string per
            ' template file. A '|' inside a template would split it further and shift the number
            ' of every following piece.
            Dim JS() As String
            If calcoloOrario Then
                JS = LeggiTemplateJS(TIPO_GRAFICO.Confronto_Orario).Split("|"c)
            Else
                JS = LeggiTemplateJS(TIPO_GRAFICO.Confronto).Split("|"c)
            End If
            ' index counts every piece, empty ones included, so piece n is saved as nomeFile
            ' without ".html" plus n plus ".js"; LeggiJS already dropped any template file it
            ' could not find, which moves later pieces up.
            Dim index As Integer = 1
            ' Every piece receives the full set of replacements. A placeholder absent from a piece
            ' is skipped by the Contains test in SostituisciVariabile, so the same code serves the
            ' general, involucro and impianto scripts.
            For Each script As String In JS
                If Not String.IsNullOrEmpty(script) Then
                    ChartHelper.SostituisciVariabile(script, "@VAR_CARTELLA_DLL", folder_dll)
                    ChartHelper.SostituisciVariabile(script, "@VAR_CONTAINER_RITORNO", contenitoreRitorno)
                    ChartHelper.SostituisciVariabile(script, "@VAR_SERIE_RITORNO", tempoRitorno)
                    ChartHelper.SostituisciVariabile(script, "@VAR_CONTAINER_INVOLUCRO", contenitoreInvolucro)
                    ChartHelper.SostituisciVariabile(script, "@VAR_CATEGORIE_INVOLUCRO", "'Riscaldamento', 'Raffrescamento'")
                    ' The series text is rebuilt per piece with the same rules as the page pass,
                    ' so the page and all scripts carry identical data.
                    Dim sb As New System.Text.StringBuilder
                    If sdf_involucro.Count = 10 AndAlso scenario_involucro.Count = 10 Then
                        sb.Append("{ name: 'Q,tr Stato di fatto', data: [" & Str(sdf_involucro(0)) & ", " & Str(sdf_involucro(5)) & "], stack: 'fabb_sdf', color: '#EAAA76' }, ")
                        sb.Append("{ name: 'Q,ve Stato di fatto', data: [" & Str(sdf_involucro(1)) & ", " & Str(sdf_involucro(6)) & "], stack: 'fabb_sdf', color: '#6CB9CD' }, ")
                        sb.Append("{ name: 'Qsol,op Stato di fatto', data: [" & Str(sdf_involucro(2)) & ", " & Str(sdf_involucro(7)) & "], stack: 'app_sdf', color: '#A489C5' }, ")
                        sb.Append("{ name: 'Qsol,w Stato di fatto', data: [" & Str(sdf_involucro(3)) & ", " & Str(sdf_involucro(8)) & "], stack: 'app_sdf', color: '#CB726F' }, ")
                        sb.Append("{ name: 'Qint Stato di fatto', data: [" & Str(sdf_involucro(4)) & ", " & Str(sdf_involucro(9)) & "], stack: 'app_sdf', color: '#7099C9' }, ")
                        sb.Append("{ name: 'Q,tr Scenario', data: [" & Str(scenario_involucro(0)) & ", " & Str(scenario_involucro(5)) & "], stack: 'fabb_sm', color: '#FAA158' }, ")
                        sb.Append("{ name: 'Q,ve Scenario', data: [" & Str(scenario_involucro(1)) & ", " & Str(scenario_involucro(6)) & "], stack: 'fabb_sm', color: '#41C3E7' }, ")
                        sb.Append("{ name: 'Qsol,op Scenario', data: [" & Str(scenario_involucro(2)) & ", " & Str(scenario_involucro(7)) & "], stack: 'app_sm', color: '#9A61DE' }, ")
                        sb.Append("{ name: 'Qsol,w Scenario', data: [" & Str(scenario_involucro(3)) & ", " & Str(scenario_involucro(8)) & "], stack: 'app_sm', color: '#E54944' }, ")
                        sb.Append("{ name: 'Qint Scenario', data: [" & Str(scenario_involucro(4)) & ", " & Str(scenario_involucro(9)) & "], stack: 'app_sm', color: '#458EE4' } ")
                    End If
                    ChartHelper.SostituisciVariabile(script, "@VAR_SERIE_INVOLUCRO", sb.ToString)
                    ChartHelper.SostituisciVariabile(script, "@VAR_CONTAINER_IMPIANTO", contenitoreImpianto)
                    sb = New System.Text.StringBuilder
                    sb.Append("{ name: 'EP,ren Stato di fatto', data: [")
                    For Each number As Double In sdf_ren
                        Dim value As Double = number
                        sb.Append(IIf(value >= 0, Str(value), "null") & ",")
                    Next
                    sb.Append("], stack: 'sdf', color: '#69A669' },")
                    sb.Append("{ name: 'EP,nren Stato di fatto', data: [")
                    For Each number As Double In sdf_nren
                        Dim value As Double = number
                        sb.Append(IIf(value >= 0, Str(value), "null") & ",")
                    Next
                    sb.Append("], stack: 'sdf', color: '#AA4E4E' },")
                    sb.Append("{ name: 'EP,ren Scenario', data: [")
                    For Each number As Double In scenario_ren
                        Dim value As Double = number
                        sb.Append(IIf(value >= 0, Str(value), "null") & ",")
                    Next
                    sb.Append("], stack: 'sm', color: '#00CC00' },")
                    sb.Append("{ name: 'EP,nren Scenario', data: [")
                    For Each number As Double In scenario_nren
                        Dim value As Double = number
                        sb.Append(IIf(value >= 0, Str(value), "null") & ",")
                    Next
                    sb.Append("], stack: 'sm', color: '#CC3300' }")
                    ChartHelper.SostituisciVariabile(script, "@VAR_SERIE_IMPIANTO", sb.ToString)
                End If
                ' With nomeFile C:\out\conf.html the pieces go to C:\out\conf1.js, conf2.js and
                ' conf3.js. SalvaJS also runs for an empty piece, so an empty file is still
                ' written under its number.
                SalvaJS(nomeFile.Replace(".html", "") & index.ToString & ".js", script)
                index += 1
            Next

            ' The page is saved after all scripts, and its presence on disk alone becomes the
            ' result.
            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Builds the 15459 comparison: IP text is inserted as given, andamentoCosti and
        ''' andamentoBenefici become two series over numbered categories, and andamentoFlussi
        ''' becomes one series with its maximum and an optional dashed marker at tempoRitorno. The
        ''' render flags only matter when htmlCompleto is True, where they decide which of the three
        ''' generated containers is visible; x and y default to 700 and 100.
        ''' </summary>
        Public Function GeneraChart_Confronto_15459(nomeFile As String, contenitoreIP As String, IP As String, contenitoreAndamento As String, andamentoCosti As List(Of Double), andamentoBenefici As List(Of Double),
                                                    contenitoreFlusso As String, andamentoFlussi As List(Of Double), tempoRitorno As Double,
                                                    Optional htmlCompleto As Boolean = False, Optional render1 As Boolean = False, Optional render2 As Boolean = False, Optional render3 As Boolean = False,
                                                    Optional x As Integer = 700, Optional y As Integer = 100) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String
            ' The template is read without an emptiness check before the wrapper, so with a
            ' missing template and htmlCompleto True the page holds only the generated shell and
            ' divs.
            HTML = LeggiTemplate(TIPO_GRAFICO.Confronta_15459)
            ' Wraps the template in a document shell and appends one div per chart whose id and
            ' size are placeholders filled below. The meta tag declares UTF-8, the encoding the
            ' StreamWriter in SalvaHtml writes.
            If htmlCompleto Then
                HTML = "<!doctype html><html><head></head><meta http-equiv=""Content-Type"" content=""text/html;charset=utf-8"" / ><body>" & HTML
                ' IIf picks the style tail per chart: render1 True leaves "width:
                ' @VAR_DIMENSIONE_Xpx; height: @VAR_DIMENSIONE_Ypx; margin: 0 auto", False adds
                ' ";display: none", so the div still exists but is hidden.
                HTML &= "<div id=""@VAR_CONTAINER_IP"" style=""width: @VAR_DIMENSIONE_Xpx; height: @VAR_DIMENSIONE_Ypx; margin: 0 auto" & IIf(render1, "", ";display: none") & """></div>"
                HTML &= "<div id=""@VAR_CONTAINER_ANDAMENTO"" style=""width: @VAR_DIMENSIONE_Xpx; height: @VAR_DIMENSIONE_Ypx; margin: 0 auto" & IIf(render2, "", ";display: none") & """></div>"
                HTML &= "<div id=""@VAR_CONTAINER_FLUSSO"" style=""width: @VAR_DIMENSIONE_Xpx; height: @VAR_DIMENSIONE_Ypx; margin: 0 auto" & IIf(render3, "", ";display: none") & """></div>"
                HTML &= "</body></html>"
            End If
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ' Replacing @VAR_DIMENSIONE_X inside "@VAR_DIMENSIONE_Xpx" keeps the suffix: with
                ' the default x = 700 the style reads width: 700px. Neither size name contains the
                ' other, so their order does not matter.
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CONTAINER_IP", contenitoreIP)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_IP", IP)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CONTAINER_ANDAMENTO", contenitoreAndamento)
                Dim sb As New System.Text.StringBuilder
                ' Categories are the indices of andamentoCosti as quoted strings with a trailing
                ' comma: three costs give '0','1','2',. Only the cost list sets the number of
                ' categories; andamentoBenefici is not counted.
                For i As Integer = 0 To andamentoCosti.Count - 1
                    sb.Append(String.Format("'{0}',", i))
                Next
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE_ANDAMENTO", sb.ToString)
                ' Clear reuses the builder; without it the category text would be prepended to the
                ' series text.
                sb.Clear()
                sb.Append("{ name: 'Costi', data: [")
                For Each number As Double In andamentoCosti
                    Dim value As Double = number
                    ' Values are rounded to two decimals before Str, so 1234.567 is written as "
                    ' 1234.57". Unlike the energy series of GeneraChart_Confronto, negative values
                    ' stay numbers here instead of becoming null.
                    sb.Append(Str(Math.Round(value, 2)) & ",")
                Next
                sb.Append("], color: '#AA4E4E' }, { name: 'Benefici', data: [")
                For Each number As Double In andamentoBenefici
                    Dim value As Double = number
                    sb.Append(Str(Math.Round(value, 2)) & ",")
                Next
                sb.Append("], color: '#69A669' }")
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_ANDAMENTO", sb.ToString)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CONTAINER_FLUSSO", contenitoreFlusso)
                ' max starts at 0, so it never goes negative: flows [-100, -20, 35.456] give
                ' 35.456 and @VAR_MASSIMO_FLUSSO becomes " 35.46", while an all-negative list
                ' gives " 0".
                Dim max As Double = 0
                sb.Clear()
                sb.Append("{ name: 'Flusso', data: [")
                For Each number As Double In andamentoFlussi
                    Dim value As Double = number
                    sb.Append(Str(Math.Round(value, 2)) & ",")
                    max = Math.Max(max, value)
                Next
                sb.Append("] }")
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_FLUSSO", sb.ToString)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MASSIMO_FLUSSO", Str(Math.Round(max, 2)))
                sb.Clear()
                ' Math.Ceiling rounds the payback time up to a whole index, e.g. 6.3 reads the
                ' flow at index 7. The dashed marker is added only when andamentoFlussi reaches
                ' that index and that flow is not negative; otherwise @VAR_LINES_TR becomes
                ' empty.
                If Math.Ceiling(tempoRitorno) >= 0 AndAlso Math.Ceiling(tempoRitorno) < andamentoFlussi.Count AndAlso andamentoFlussi(Math.Ceiling(tempoRitorno)) >= 0 Then
                    ' The marker sits at the exact tempoRitorno written with Str, while its label
                    ' uses the value rounded half away from zero to one decimal and formatted with
                    ' N1 in the current culture: 6.25 gives "TR att: 6.3", shown as "6,3" under a
                    ' comma-decimal culture.
                    sb.Append("{ value: " & Str(tempoRitorno) & ", color: 'rgba(255, 66, 0, 0.6)', width: 2, dashStyle: 'Dash', label: { text: 'TR att: " & Math.Round(tempoRitorno, 1, MidpointRounding.AwayFromZero).ToString("N1") & "', style: { color: '#333333' }, rotation: 0, x: -40, y: -8 } }")
                End If
                ChartHelper.SostituisciVariabile(HTML, "@VAR_LINES_TR", sb.ToString)
            End If
            ' Three script pieces, numbered 1 to 3 in the order NomeTemplateJS lists them. Each
            ' gets the same values as the page, except the size placeholders, which this pass does
            ' not set.
            Dim JS() As String = LeggiTemplateJS(TIPO_GRAFICO.Confronta_15459).Split("|"c)
            Dim index As Integer = 1
            For Each script As String In JS
                If Not String.IsNullOrEmpty(script) Then
                    ChartHelper.SostituisciVariabile(script, "@VAR_CARTELLA_DLL", folder_dll)
                    ChartHelper.SostituisciVariabile(script, "@VAR_CONTAINER_IP", contenitoreIP)
                    ChartHelper.SostituisciVariabile(script, "@VAR_SERIE_IP", IP)
                    ChartHelper.SostituisciVariabile(script, "@VAR_CONTAINER_ANDAMENTO", contenitoreAndamento)
                    Dim sb As New System.Text.StringBuilder
                    For i As Integer = 0 To andamentoCosti.Count - 1
                        sb.Append(String.Format("'{0}',", i))
                    Next
                    ChartHelper.SostituisciVariabile(script, "@VAR_CATEGORIE_ANDAMENTO", sb.ToString)
                    sb.Clear()
                    sb.Append("{ name: 'Costi', data: [")
                    For Each number As Double In andamentoCosti
                        Dim value As Double = number
                        sb.Append(Str(Math.Round(value, 2)) & ",")
                    Next
                    sb.Append("], color: '#AA4E4E' }, { name: 'Benefici', data: [")
                    For Each number As Double In andamentoBenefici
                        Dim value As Double = number
                        sb.Append(Str(Math.Round(value, 2)) & ",")
                    Next
                    sb.Append("], color: '#69A669' }")
                    ChartHelper.SostituisciVariabile(script, "@VAR_SERIE_ANDAMENTO", sb.ToString)
                    ChartHelper.SostituisciVariabile(script, "@VAR_CONTAINER_FLUSSO", contenitoreFlusso)
                    Dim max As Double = 0
                    sb.Clear()
                    sb.Append("{ name: 'Flusso', data: [")
                    For Each number As Double In andamentoFlussi
                        Dim value As Double = number
                        sb.Append(Str(Math.Round(value, 2)) & ",")
                        max = Math.Max(max, value)
                    Next
                    sb.Append("] }")
                    ChartHelper.SostituisciVariabile(script, "@VAR_SERIE_FLUSSO", sb.ToString)
                    ChartHelper.SostituisciVariabile(script, "@VAR_MASSIMO_FLUSSO", Str(Math.Round(max, 2)))
                    sb.Clear()
                    If Math.Ceiling(tempoRitorno) >= 0 AndAlso Math.Ceiling(tempoRitorno) < andamentoFlussi.Count AndAlso andamentoFlussi(Math.Ceiling(tempoRitorno)) >= 0 Then
                        sb.Append("{ value: " & Str(tempoRitorno) & ", color: 'rgba(255, 66, 0, 0.6)', width: 2, dashStyle: 'Dash', label: { text: 'TR att: " & Math.Round(tempoRitorno, 1, MidpointRounding.AwayFromZero).ToString("N1") & "', style: { color: '#333333' }, rotation: 0, x: -40, y: -8 } }")
                    End If
                    ChartHelper.SostituisciVariabile(script, "@VAR_LINES_TR", sb.ToString)
                End If
                SalvaJS(nomeFile.Replace(".html", "") & index.ToString & ".js", script)
                index += 1
            Next

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Compares several scenarios in five charts on one page, dispersion, impianto, energy
        ''' carriers, cash flow and CO2, and writes no script file. Every dictionary key becomes a
        ''' series named after it inside single quotes, and series follow each dictionary's own
        ''' enumeration, not the order of scenari.
        ''' </summary>
        Public Function GeneraChart_Confronto_Confronta(nomeFile As String, contenitoreDispersioni As String, scenari As List(Of String),
                                                        dispersioni As Dictionary(Of String, Double()),
                                                        contenitoreImpianto As String, scenario_ren As Dictionary(Of String, List(Of Double)), scenario_nren As Dictionary(Of String, List(Of Double)),
                                                        contenitoreVettori As String, vettori As List(Of String), percVettori As Dictionary(Of String, List(Of Double)),
                                                        contenitoreFlusso As String, periodo As Integer, andamentoFlussi As Dictionary(Of String, List(Of Double)),
                                                        contenitoreCO2 As String, CO2 As Dictionary(Of String, Tuple(Of Double, Double, Double))) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String
            HTML = LeggiTemplate(TIPO_GRAFICO.Confronto_Confronta)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                Dim sb As New System.Text.StringBuilder
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CONTAINER_DISP", contenitoreDispersioni)
                Dim sumAfs As Double = 0
                ' Dispersion categories come from scenari, one quoted name each with a trailing
                ' comma; the series below come from dispersioni.Keys instead.
                For Each scenario As String In scenari
                    sb.Append(String.Format("'{0}',", scenario))
                Next
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE_DISP", sb.ToString)
                sb.Clear()
                For Each scenario As String In dispersioni.Keys
                    sb.Append("{ name: '" & scenario & "', data: [")
                    Dim value As Double() = dispersioni(scenario)
                    For Each number As Double In value
                        Dim singleValue As Double = number
                        ' Only strictly positive values are plotted here: 0 and negatives become
                        ' null, whereas the impianto series below keep 0. Values are rounded to
                        ' one decimal, so 3.14159 is written as " 3.1".
                        sb.Append(IIf(singleValue > 0, Str(Math.Round(singleValue, 1)), "null") & ",")
                    Next
                    sb.Append("] },")
                Next
                ' Remove drops the comma after the last series, turning "] }," into "] }". With an
                ' empty dictionary sb is empty and Remove(-1, 1) throws; On Error Resume Next
                ' moves on and the placeholder is replaced by an empty string.
                sb.Remove(sb.Length - 1, 1)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_DISP", sb.ToString)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CONTAINER_IMPIANTO", contenitoreImpianto)
                sb.Clear()
                ' All renewable series are written first, then all non-renewable ones. The stack
                ' key is the scenario name, so a scenario's ren and nren land in the same column
                ' even though they are listed apart. Negative values become null, zero is kept.
                For Each scenario As String In scenario_ren.Keys
                    sb.Append("{ name: 'EP,ren " & scenario & "', data: [")
                    Dim value As List(Of Double) = scenario_ren(scenario)
                    For Each number As Double In value
                        Dim singleValue As Double = number
                        sb.Append(IIf(singleValue >= 0, Str(Math.Round(singleValue, 1)), "null") & ",")
                    Next
                    sb.Append("], stack: '" & scenario & "', color: '#00CC00' },")
                Next
                For Each scenario As String In scenario_nren.Keys
                    sb.Append("{ name: 'EP,nren " & scenario & "', data: [")
                    Dim value As List(Of Double) = scenario_nren(scenario)
                    For Each number As Double In value
                        Dim singleValue As Double = number
                        sb.Append(IIf(singleValue >= 0, Str(Math.Round(singleValue, 1)), "null") & ",")
                    Next
                    sb.Append("], stack: '" & scenario & "', color: '#CC3300' },")
                Next
                ' Same trailing-comma removal, now after the last nren series.
                sb.Remove(sb.Length - 1, 1)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_IMPIANTO", sb.ToString)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CONTAINER_VETTORI", contenitoreVettori)
                sb.Clear()
                ' vettori supplies the categories of the percentage chart, each quoted with a
                ' trailing comma.
                For Each vettore As String In vettori
                    sb.Append(String.Format("'{0}',", vettore))
                Next
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE_VETTORI", sb.ToString)
                sumAfs = 0
                sb.Clear()
                ' Percentages are rounded to one decimal and written as they are, negatives
                ' included; their magnitudes size the symmetric axis below.
                For Each scenario As String In percVettori.Keys
                    sb.Append("{ name: '" & scenario & "', data: [")
                    Dim value As List(Of Double) = percVettori(scenario)
                    For Each number As Double In value
                        Dim singleValue As Double = number
                        sb.Append(Str(Math.Round(singleValue, 1)) & ",")
                        ' sumAfs starts at 0 and can only grow. After the loop it holds the
                        ' largest magnitude across all scenarios, so negative values also fit
                        ' inside the symmetric axis.
                        sumAfs = Math.Max(sumAfs, Math.Abs(singleValue))
                    Next
                    sb.Append("] },")
                Next
                sb.Remove(sb.Length - 1, 1)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_VETTORI", sb.ToString)
                ' Five units of headroom are added before rounding: a largest magnitude of 42.3
                ' becomes 47.3, written as " 47" for the maximum. Math.Round uses banker's
                ' rounding, so 41.5 + 5 = 46.5 rounds to 46.
                sumAfs += 5
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MASSIMO_VETTORI", Str(Math.Round(sumAfs, 0)))
                ' The minimum reuses the maximum's text: CDbl(" 47") reads back 47, the negation
                ' gives -47, and that Double becomes "-47" for the placeholder, so both bounds
                ' stay symmetric.
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MINIMO_VETTORI", -CDbl(Str(Math.Round(sumAfs, 0))))
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CONTAINER_FLUSSO", contenitoreFlusso)
                sb.Clear()
                ' Categories run from 0 through periodo inclusive: periodo = 20 gives 21 labels,
                ' '0' to '20'.
                For i As Integer = 0 To periodo
                    sb.Append(String.Format("'{0}',", i))
                Next
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE_ANDAMENTO", sb.ToString)
                sb.Clear()
                ' sumAfs is reset and reused as the largest flow across all scenarios. Unlike the
                ' vettori axis it uses signed values, so it stays 0 when every flow is negative.
                sumAfs = 0
                For Each scenario As String In andamentoFlussi.Keys
                    sb.Append("{ name: '" & scenario & "', data: [")
                    Dim value As List(Of Double) = andamentoFlussi(scenario)
                    For Each number As Double In value
                        Dim singleValue As Double = number
                        sb.Append(Str(Math.Round(singleValue, 2)) & ",")
                        sumAfs = Math.Max(sumAfs, singleValue)
                    Next
                    sb.Append("] },")
                Next
                sb.Remove(sb.Length - 1, 1)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_FLUSSO", sb.ToString)
                ' The flow maximum is rounded to two decimals: 1520.748 becomes " 1520.75".
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MASSIMO_FLUSSO", Str(Math.Round(sumAfs, 2)))
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CONTAINER_CO2", contenitoreCO2)
                sb.Clear()
                ' Each entry becomes a series with a single point of three coordinates taken from
                ' the tuple in the order Item2, Item1, Item3, rounded to 1, 2 and 2 decimals:
                ' Tuple(1.25, 12.44, 3.1) gives [ 12.4, 1.25, 3.1].
                For Each scenario As String In CO2.Keys
                    sb.Append("{ name: '" & scenario & "', data: [")
                    sb.Append(String.Format("[{0},{1},{2}]", Str(Math.Round(CO2(scenario).Item2, 1)), Str(Math.Round(CO2(scenario).Item1, 2)), Str(Math.Round(CO2(scenario).Item3, 2))))
                    sb.Append("]},")
                Next
                sb.Remove(sb.Length - 1, 1)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_CO2", sb.ToString)
            End If

            ' No script is written for this chart; the page alone carries every series.
            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Page only, filling folder, sizes and series; no title placeholder is set.
        ''' </summary>
        Public Function GeneraChart_RisultatiEnergie(nomeFile As String, x As Integer, y As Integer, serie As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.RisultatiEnergie)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
            End If

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Adds titolo and sottotitolo to the RisultatiEnergie set, and writes page and script with
        ''' identical values.
        ''' </summary>
        Public Function GeneraChart_RisultatiGenerazione(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, serie As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.RisultatiGenerazione)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
            End If

            Dim JS As String = LeggiTemplateJS(TIPO_GRAFICO.RisultatiGenerazione)
            If Not String.IsNullOrEmpty(JS) Then
                ChartHelper.SostituisciVariabile(JS, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(JS, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SERIE", serie)
            End If
            SalvaJS(nomeFile.Replace(".html", ".js"), JS)

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Same shape as GeneraChart_RisultatiGenerazione, on the RisultatiInvolucro templates.
        ''' </summary>
        Public Function GeneraChart_RisultatiInvolucro(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, serie As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.RisultatiInvolucro)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
            End If

            Dim JS As String = LeggiTemplateJS(TIPO_GRAFICO.RisultatiInvolucro)
            If Not String.IsNullOrEmpty(JS) Then
                ChartHelper.SostituisciVariabile(JS, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(JS, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SERIE", serie)
            End If
            SalvaJS(nomeFile.Replace(".html", ".js"), JS)

            Return SalvaHtml(nomeFile, HTML)
        End Function

        Public Function GeneraChart_RisultatiStagioni(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, bands As String, lines As String, t_max As String, serie As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.RisultatiStagioni)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_BANDS", bands)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_LINES", lines)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MAX_T", t_max)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
            End If

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Page only, with titles, categories and series.
        ''' </summary>
        Public Function GeneraChart_RisultatiVerifiche(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, categorie As String, serie As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.RisultatiVerifiche)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
            End If

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' serie packs three series texts separated by '|', in the order struttura, H,
        ''' orientamento. The three scripts read for this chart, the main one, Donut and Rose, are
        ''' saved as nomeFile1.js to nomeFile3.js.
        ''' </summary>
        Public Function GeneraChart_FabbisognoInvolucro(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, serie As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.FabbisognoInvolucro)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ' Split on '|' must give exactly three parts: "a|b|c" sets @VAR_SERIE_STRUTTURA to
                ' a, @VAR_SERIE_H to b and @VAR_SERIE_ORIENTAMENTO to c. A part that itself
                ' contains '|' raises the count and fails the check.
                Dim array As String() = serie.Split("|"c)
                If array.Length = 3 Then
                    ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_STRUTTURA", array(0))
                    ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_H", array(1))
                    ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_ORIENTAMENTO", array(2))
                Else
                    ' With a wrong part count the function returns here before any file is
                    ' written, scripts included. An empty page template skips this test and leaves
                    ' it to the script loop.
                    Return False
                End If
            End If

            Dim JS() As String = LeggiTemplateJS(TIPO_GRAFICO.FabbisognoInvolucro).Split("|"c)
            Dim index As Integer = 1
            For Each script As String In JS
                If Not String.IsNullOrEmpty(script) Then
                    ChartHelper.SostituisciVariabile(script, "@VAR_CARTELLA_DLL", folder_dll)
                    ChartHelper.SostituisciVariabile(script, "@VAR_DIMENSIONE_X", x)
                    ChartHelper.SostituisciVariabile(script, "@VAR_DIMENSIONE_Y", y)
                    ChartHelper.SostituisciVariabile(script, "@VAR_TITOLO", titolo)
                    ChartHelper.SostituisciVariabile(script, "@VAR_SOTTOTITOLO", sottotitolo)
                    ' Split again per piece; the result is the same for every piece because serie
                    ' does not change.
                    Dim array As String() = serie.Split("|"c)
                    If array.Length = 3 Then
                        ChartHelper.SostituisciVariabile(script, "@VAR_SERIE_STRUTTURA", array(0))
                        ChartHelper.SostituisciVariabile(script, "@VAR_SERIE_H", array(1))
                        ChartHelper.SostituisciVariabile(script, "@VAR_SERIE_ORIENTAMENTO", array(2))
                    Else
                        ' Reached only when the page template was empty, since a non-empty page
                        ' already returned on a wrong count above.
                        Return False
                    End If
                End If
                SalvaJS(nomeFile.Replace(".html", "") & index.ToString & ".js", script)
                index += 1
            Next

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' serie holds two parts separated by '|', frazione first, contributi second. Any other
        ''' count returns False and no file is written; this chart has no script.
        ''' </summary>
        Public Function GeneraChart_FabbisognoEstivo(nomeFile As String, x As Integer, y As Integer, titolo As String, categorie As String, lines As String, serie As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.FabbisognoEstivo)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_LINES", lines)
                Dim array As String() = serie.Split("|"c)
                If array.Length = 2 Then
                    ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_FRAZIONE", array(0))
                    ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_CONTRIBUTI", array(1))
                Else
                    Return False
                End If
            End If

            Return SalvaHtml(nomeFile, HTML)
        End Function

        Public Function GeneraChart_FabbisognoIlluminazione(nomeFile As String, x As Integer, y As Integer, titolo As String, categorie As String, serie As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.FabbisognoIlluminazione)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE_INTERNA", categorie)
                Dim array As String() = serie.Split("|"c)
                If array.Length = 2 Then
                    ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_ILLUMINAZIONE", array(0))
                    ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_INTERNA", array(1))
                Else
                    Return False
                End If
            End If

            Return SalvaHtml(nomeFile, HTML)
        End Function

        Public Function GeneraChart_RisultatiHprimoT(nomeFile As String, x As Integer, y As Integer, titolo As String, serie As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.RisultatiHprimoT)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                Dim array As String() = serie.Split("|"c)
                If array.Length = 2 Then
                    ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_TIPO", array(0))
                    ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_VERSO", array(1))
                Else
                    Return False
                End If
            End If

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Identical to GeneraChart_RisultatiHprimoT apart from its template, two-part rule
        ''' included.
        ''' </summary>
        Public Function GeneraChart_RisultatiUmedia(nomeFile As String, x As Integer, y As Integer, titolo As String, serie As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.RisultatiUmedia)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                Dim array As String() = serie.Split("|"c)
                If array.Length = 2 Then
                    ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_TIPO", array(0))
                    ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_VERSO", array(1))
                Else
                    Return False
                End If
            End If

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Page and script receive titles, categories, series and the axis bounds minimo and
        ''' massimo, all inserted as given.
        ''' </summary>
        Public Function GeneraChart_VAN(nomeFile As String, x As Integer, y As Integer, titolo As String, categorie As String, serie As String, minimo As String, massimo As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.VAN)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MINIMO", minimo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MASSIMO", massimo)
            End If

            Dim JS As String = LeggiTemplateJS(TIPO_GRAFICO.VAN)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(JS, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(JS, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_MINIMO", minimo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_MASSIMO", massimo)
            End If
            SalvaJS(nomeFile.Replace(".html", ".js"), JS)

            Return SalvaHtml(nomeFile, HTML)
        End Function

        Public Function GeneraChart_TZona(nomeFile As String, x As Integer, y As Integer, serie As String, minimo As String, massimo As String, bands As String, lines As String, animazione As Boolean) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.TZona)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MINIMO", minimo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MASSIMO", massimo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_BANDS", bands)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_LINES", lines)
                Dim plotOptions As String = ""
                plotOptions = "series: { animation: false }"
                ChartHelper.SostituisciVariabile(HTML, "@VAR_PLOT_OPTIONS", plotOptions)
            End If

            Dim JS As String = LeggiTemplateJS(TIPO_GRAFICO.TZona)
            If Not String.IsNullOrEmpty(JS) Then

                ChartHelper.SostituisciVariabile(JS, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_MINIMO", minimo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_MASSIMO", massimo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_BANDS", bands)
                ChartHelper.SostituisciVariabile(JS, "@VAR_LINES", lines)
                ChartHelper.SostituisciVariabile(JS, "@VAR_PLOT_OPTIONS", "series: { animation: false }")
            End If
            SalvaJS(nomeFile.Replace(".html", ".js"), JS)

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' singolo turns stacked columns on, and page and script get different option text. With
        ''' singolo True the page gets "column: { stacking: 'normal'}" and the script "series: {
        ''' animation: false }, column: { stacking: 'normal'}"; with False the page gets an empty
        ''' string and the script only the animation part.
        ''' </summary>
        Public Function GeneraChart_TTermostato(nomeFile As String, x As Integer, y As Integer, serie As String, minimo As String, massimo As String, bands As String, lines As String, singolo As Boolean) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.TTermostato)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MINIMO", minimo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MASSIMO", massimo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_BANDS", bands)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_LINES", lines)
                Dim plotOptions As String = ""
                If singolo Then plotOptions = "column: { stacking: 'normal'}"
                ChartHelper.SostituisciVariabile(HTML, "@VAR_PLOT_OPTIONS", plotOptions)
            End If

            Dim JS As String = LeggiTemplateJS(TIPO_GRAFICO.TTermostato)
            If Not String.IsNullOrEmpty(JS) Then

                ChartHelper.SostituisciVariabile(JS, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_MINIMO", minimo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_MASSIMO", massimo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_BANDS", bands)
                ChartHelper.SostituisciVariabile(JS, "@VAR_LINES", lines)
                ChartHelper.SostituisciVariabile(JS, "@VAR_PLOT_OPTIONS", "series: { animation: false }" & If(singolo, ", column: { stacking: 'normal'}", ""))
            End If
            SalvaJS(nomeFile.Replace(".html", ".js"), JS)

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' No titles: page and script receive sizes, categories, series and unit of measure.
        ''' </summary>
        Public Function GeneraChart_Bollette(nomeFile As String, x As Integer, y As Integer, unitàMisura As String, categorie As String, serie As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.Bollette)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_UM", unitàMisura)
            End If

            Dim JS As String = LeggiTemplateJS(TIPO_GRAFICO.Bollette)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(JS, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(JS, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_UM", unitàMisura)
            End If
            SalvaJS(nomeFile.Replace(".html", ".js"), JS)

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' GeneraChart_Bollette plus titolo and sottotitolo, which come last in the parameter list.
        ''' </summary>
        Public Function GeneraChart_Bollette_Annuali(nomeFile As String, x As Integer, y As Integer, unitàMisura As String, categorie As String, serie As String, titolo As String, sottotitolo As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.Bollette_Annuali)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_UM", unitàMisura)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
            End If

            Dim JS As String = LeggiTemplateJS(TIPO_GRAFICO.Bollette_Annuali)
            If Not String.IsNullOrEmpty(JS) Then
                ChartHelper.SostituisciVariabile(JS, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(JS, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_UM", unitàMisura)
                ChartHelper.SostituisciVariabile(JS, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SOTTOTITOLO", sottotitolo)
            End If
            SalvaJS(nomeFile.Replace(".html", ".js"), JS)

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Page and script receive titles, categories, series and bands, each inserted verbatim.
        ''' </summary>
        Public Function GeneraChart_Calibrazione(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, categorie As String, serie As String, bands As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.Calibrazione)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_BANDS", bands)
            End If

            Dim JS As String = LeggiTemplateJS(TIPO_GRAFICO.Calibrazione)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(JS, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(JS, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_BANDS", bands)
            End If
            SalvaJS(nomeFile.Replace(".html", ".js"), JS)

            Return SalvaHtml(nomeFile, HTML)
        End Function

        Public Function GeneraChart_Pdc(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, categorie As String, serie As String, minimo As String, massimo As String, ByRef legenda As Boolean) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.PompeDiCalore)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MINIMO", minimo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MASSIMO", massimo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_LEGENDA", IIf(legenda, "true", "false"))
            End If

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Page only, with title, categories and series; no subtitle placeholder is set.
        ''' </summary>
        Public Function GeneraChart_Millesimi(nomeFile As String, x As Integer, y As Integer, titolo As String, categorie As String, serie As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.Millesimi)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
            End If

            Return SalvaHtml(nomeFile, HTML)
        End Function

        Public Function GeneraChart_RisultatiOrario(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, categorie As String, serie As String, assey As String, inizio As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.Orario)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_ASSE_Y", assey)
                ' inizio "1000" gives "series: { lineWidth: 1.5, pointStart: 1000, pointInterval:
                ' 3600 * 1000 }"; an empty inizio drops the pointStart part. 3600 * 1000 is one
                ' hour in milliseconds, left as an expression in the output text.
                Dim plotOptions As String
                If String.IsNullOrEmpty(inizio) Then
                    plotOptions = ""
                Else
                    plotOptions = "pointStart: " & inizio & ", "
                End If
                plotOptions = "series: { lineWidth: 1.5, " & plotOptions & "pointInterval: 3600 * 1000 }"
                ChartHelper.SostituisciVariabile(HTML, "@VAR_PLOT_OPTIONS", plotOptions)
            End If

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Shares the RisultatiOrario template with GeneraChart_RisultatiOrario. It differs in the
        ''' interval, 24 * 3600 * 1000 or one day in milliseconds instead of one hour, and in also
        ''' writing a script file.
        ''' </summary>
        Public Function GeneraChart_RisultatiOrarioSemplificato(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, categorie As String, serie As String, assey As String, inizio As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.OrarioSemplificato)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_ASSE_Y", assey)
                Dim plotOptions As String
                If String.IsNullOrEmpty(inizio) Then
                    plotOptions = ""
                Else
                    plotOptions = "pointStart: " & inizio & ", "
                End If
                plotOptions = "series: { lineWidth: 1.5, " & plotOptions & "pointInterval: 24 * 3600 * 1000 }"
                ChartHelper.SostituisciVariabile(HTML, "@VAR_PLOT_OPTIONS", plotOptions)
            End If

            Dim JS As String = LeggiTemplateJS(TIPO_GRAFICO.OrarioSemplificato)
            If Not String.IsNullOrEmpty(JS) Then
                ChartHelper.SostituisciVariabile(JS, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(JS, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_ASSE_Y", assey)
                ' The script builds its own copy of the same option text, so page and script agree
                ' on start and interval.
                Dim plotOptions As String
                If String.IsNullOrEmpty(inizio) Then
                    plotOptions = ""
                Else
                    plotOptions = "pointStart: " & inizio & ", "
                End If
                plotOptions = "series: { lineWidth: 1.5, " & plotOptions & "pointInterval: 24 * 3600 * 1000 }"
                ChartHelper.SostituisciVariabile(JS, "@VAR_PLOT_OPTIONS", plotOptions)
            End If
            SalvaJS(nomeFile.Replace(".html", ".js"), JS)

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' serie and max are '|'-separated lists read by position: serie holds the main, H and C
        ''' series, max holds the H maximum and then the P maximum. A missing position becomes the
        ''' JavaScript literal null instead of failing.
        ''' </summary>
        Public Function GeneraChart_StatisticheOrario(nomeFile As String, x As Integer, y As Integer, categorie As String, serie As String, max As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.OrarioStat)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                Dim arraySerie As String() = serie.Split("|"c)
                Dim arrayMax As String() = max.Split("|"c)
                ' The @VAR_SERIE_ names are replaced before @VAR_SERIE because Replace matches
                ' plain text: doing @VAR_SERIE first would also hit "@VAR_SERIE_C" and leave the
                ' first series followed by "_C". With serie "A|B", @VAR_SERIE_C becomes null,
                ' @VAR_SERIE_H becomes B and @VAR_SERIE becomes A.
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_C", If(arraySerie.Length >= 3, arraySerie(2), "null"))
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_H", If(arraySerie.Length >= 2, arraySerie(1), "null"))
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", IIf(arraySerie.Length >= 1, arraySerie(0), "null"))
                ' max "10" alone gives @VAR_MAX_H = 10 and @VAR_MAX_P = null.
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MAX_P", If(arrayMax.Length >= 2, arrayMax(1), "null"))
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MAX_H", IIf(arrayMax.Length >= 1, arrayMax(0), "null"))
            End If

            ' Three pieces, the main script and the DonutH and DonutC scripts, saved as
            ' nomeFile1.js to nomeFile3.js with the same positional values.
            Dim JS() As String = LeggiTemplateJS(TIPO_GRAFICO.OrarioStat).Split("|"c)
            Dim index As Integer = 1
            For Each script As String In JS
                If Not String.IsNullOrEmpty(script) Then
                    ChartHelper.SostituisciVariabile(script, "@VAR_CARTELLA_DLL", folder_dll)
                    ChartHelper.SostituisciVariabile(script, "@VAR_DIMENSIONE_X", x)
                    ChartHelper.SostituisciVariabile(script, "@VAR_DIMENSIONE_Y", y)
                    ChartHelper.SostituisciVariabile(script, "@VAR_CATEGORIE", categorie)
                    Dim arraySerie As String() = serie.Split("|"c)
                    Dim arrayMax As String() = max.Split("|"c)
                    ChartHelper.SostituisciVariabile(script, "@VAR_SERIE_C", If(arraySerie.Length >= 3, arraySerie(2), "null"))
                    ChartHelper.SostituisciVariabile(script, "@VAR_SERIE_H", If(arraySerie.Length >= 2, arraySerie(1), "null"))
                    ChartHelper.SostituisciVariabile(script, "@VAR_SERIE", IIf(arraySerie.Length >= 1, arraySerie(0), "null"))
                    ChartHelper.SostituisciVariabile(script, "@VAR_MAX_P", If(arrayMax.Length >= 2, arrayMax(1), "null"))
                    ChartHelper.SostituisciVariabile(script, "@VAR_MAX_H", IIf(arrayMax.Length >= 1, arrayMax(0), "null"))
                End If
                SalvaJS(nomeFile.Replace(".html", "") & index.ToString & ".js", script)
                index += 1
            Next

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' serie, minimo and max each carry three '|'-separated values in the order TRM, TA, TOP.
        ''' The script templates follow the same order, so nomeFile1.js is the Trm chart, 2 the Ta
        ''' chart and 3 the Top chart.
        ''' </summary>
        Public Function GeneraChart_TemperatureOrario(nomeFile As String, x As Integer, y As Integer, categorie As String, serie As String, minimo As String, max As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.OrarioTemp)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ' Position 0 feeds the TRM placeholders, 1 the TA ones and 2 the TOP ones, and a
                ' missing position becomes null: minimo "10|15" leaves @VAR_MIN_TOP as null.
                Dim arraySerie As String() = serie.Split("|"c)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_TOP", If(arraySerie.Length >= 3, arraySerie(2), "null"))
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_TA", If(arraySerie.Length >= 2, arraySerie(1), "null"))
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE_TRM", IIf(arraySerie.Length >= 1, arraySerie(0), "null"))
                Dim arrayMin As String() = minimo.Split("|"c)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MIN_TOP", If(arrayMin.Length >= 3, arrayMin(2), "null"))
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MIN_TA", If(arrayMin.Length >= 2, arrayMin(1), "null"))
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MIN_TRM", IIf(arrayMin.Length >= 1, arrayMin(0), "null"))
                Dim arrayMax As String() = max.Split("|"c)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MAX_TOP", If(arrayMax.Length >= 3, arrayMax(2), "null"))
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MAX_TA", If(arrayMax.Length >= 2, arrayMax(1), "null"))
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MAX_TRM", IIf(arrayMax.Length >= 1, arrayMax(0), "null"))
            End If

            Dim JS() As String = LeggiTemplateJS(TIPO_GRAFICO.OrarioTemp).Split("|"c)
            Dim index As Integer = 1
            For Each script As String In JS
                If Not String.IsNullOrEmpty(script) Then
                    ChartHelper.SostituisciVariabile(script, "@VAR_CARTELLA_DLL", folder_dll)
                    ChartHelper.SostituisciVariabile(script, "@VAR_DIMENSIONE_X", x)
                    ChartHelper.SostituisciVariabile(script, "@VAR_DIMENSIONE_Y", y)
                    ChartHelper.SostituisciVariabile(script, "@VAR_CATEGORIE", categorie)
                    Dim arraySerie As String() = serie.Split("|"c)
                    ChartHelper.SostituisciVariabile(script, "@VAR_SERIE_TOP", If(arraySerie.Length >= 3, arraySerie(2), "null"))
                    ChartHelper.SostituisciVariabile(script, "@VAR_SERIE_TA", If(arraySerie.Length >= 2, arraySerie(1), "null"))
                    ChartHelper.SostituisciVariabile(script, "@VAR_SERIE_TRM", IIf(arraySerie.Length >= 1, arraySerie(0), "null"))
                    Dim arrayMin As String() = minimo.Split("|"c)
                    ChartHelper.SostituisciVariabile(script, "@VAR_MIN_TOP", If(arrayMin.Length >= 3, arrayMin(2), "null"))
                    ChartHelper.SostituisciVariabile(script, "@VAR_MIN_TA", If(arrayMin.Length >= 2, arrayMin(1), "null"))
                    ChartHelper.SostituisciVariabile(script, "@VAR_MIN_TRM", IIf(arrayMin.Length >= 1, arrayMin(0), "null"))
                    Dim arrayMax As String() = max.Split("|"c)
                    ChartHelper.SostituisciVariabile(script, "@VAR_MAX_TOP", If(arrayMax.Length >= 3, arrayMax(2), "null"))
                    ChartHelper.SostituisciVariabile(script, "@VAR_MAX_TA", If(arrayMax.Length >= 2, arrayMax(1), "null"))
                    ChartHelper.SostituisciVariabile(script, "@VAR_MAX_TRM", IIf(arrayMax.Length >= 1, arrayMax(0), "null"))
                End If
                SalvaJS(nomeFile.Replace(".html", "") & index.ToString & ".js", script)
                index += 1
            Next

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Page and script receive sizes, categories and series only.
        ''' </summary>
        Public Function GeneraChart_UnderOverHOrario(nomeFile As String, x As Integer, y As Integer, categorie As String, serie As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.OrarioUnderOverH)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
            End If

            Dim JS As String = LeggiTemplateJS(TIPO_GRAFICO.OrarioUnderOverH)
            If Not String.IsNullOrEmpty(JS) Then
                ChartHelper.SostituisciVariabile(JS, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(JS, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SERIE", serie)
            End If
            SalvaJS(nomeFile.Replace(".html", ".js"), JS)

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Page only, with the hourly series block of GeneraChart_RisultatiOrario. Sonde and
        ''' SondeSemplificato share one template.
        ''' </summary>
        Public Function GeneraChart_Sonde(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, categorie As String, serie As String, assey As String, inizio As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.Sonde)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_ASSE_Y", assey)
                Dim plotOptions As String
                If String.IsNullOrEmpty(inizio) Then
                    plotOptions = ""
                Else
                    plotOptions = "pointStart: " & inizio & ", "
                End If
                plotOptions = "series: { lineWidth: 1.5, " & plotOptions & "pointInterval: 3600 * 1000 }"
                ChartHelper.SostituisciVariabile(HTML, "@VAR_PLOT_OPTIONS", plotOptions)
            End If

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Same as GeneraChart_Sonde with a daily interval of 24 * 3600 * 1000; no script file is
        ''' written.
        ''' </summary>
        Public Function GeneraChart_SondeSemplificato(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, categorie As String, serie As String, assey As String, inizio As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.SondeSemplificato)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_ASSE_Y", assey)
                Dim plotOptions As String
                If String.IsNullOrEmpty(inizio) Then
                    plotOptions = ""
                Else
                    plotOptions = "pointStart: " & inizio & ", "
                End If
                plotOptions = "series: { lineWidth: 1.5, " & plotOptions & "pointInterval: 24 * 3600 * 1000 }"
                ChartHelper.SostituisciVariabile(HTML, "@VAR_PLOT_OPTIONS", plotOptions)
            End If

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Page only. Bands, lines, series and axis bounds go in verbatim, with the hourly series
        ''' options of GeneraChart_RisultatiOrario.
        ''' </summary>
        Public Function GeneraChart_RisultatiCAMtop(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, bands As String, lines As String, serie As String, inizio As String, minimo As String, massimo As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.CAMtop)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_BANDS", bands)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_LINES", lines)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MINIMO", minimo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_MASSIMO", massimo)
                Dim plotOptions As String
                If String.IsNullOrEmpty(inizio) Then
                    plotOptions = ""
                Else
                    plotOptions = "pointStart: " & inizio & ", "
                End If
                plotOptions = "series: { lineWidth: 1.5, " & plotOptions & "pointInterval: 3600 * 1000 }"
                ChartHelper.SostituisciVariabile(HTML, "@VAR_PLOT_OPTIONS", plotOptions)
            End If

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' serie packs five '|'-separated parts: the main series, then the componenti series and
        ''' limit, then the nostru series and limit, filling placeholders of those names.
        ''' </summary>
        Public Function GeneraChart_RisultatiCAMriciclo(nomeFile As String, x As Integer, y As Integer, titolo As String, sottotitolo As String, categorie As String, serie As String, drilldown As String) As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.CAMriciclo)
            If Not String.IsNullOrEmpty(HTML) Then
                ' The parts are read by fixed positions 0 to 4 with no count check.
                Dim array As String() = serie.Split("|"c)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SOTTOTITOLO", sottotitolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", array(0))
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DRILLDOWN", drilldown)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_COMPONENTI_SERIE", array(1))
                ChartHelper.SostituisciVariabile(HTML, "@VAR_COMPONENTI_LIMITE", array(2))
                ChartHelper.SostituisciVariabile(HTML, "@VAR_NOSTRU_SERIE", array(3))
                ChartHelper.SostituisciVariabile(HTML, "@VAR_NOSTRU_LIMITE", array(4))
                ' Val reads the leading number of the fifth part with a period as decimal
                ' separator: "12.5" gives 12.5 and sets @VAR_NOSTRU_VISIBILITY to visible, while
                ' "0" or non-numeric text gives 0 and sets hidden.
                If Val(array(4)) > 0 Then
                    ChartHelper.SostituisciVariabile(HTML, "@VAR_NOSTRU_VISIBILITY", "visible")
                Else
                    ChartHelper.SostituisciVariabile(HTML, "@VAR_NOSTRU_VISIBILITY", "hidden")
                End If
            End If

            Return SalvaHtml(nomeFile, HTML)
        End Function

        Public Function GeneraChart_APE_convenevlarix(nomeFile As String, x As Integer, y As Integer, titolo As String, categorie As String, serie As String, lines As String, Optional altezzaPerStampa As String = "") As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.APE_convenevlarix)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_LINES", lines)
            End If

            Dim JS As String = LeggiTemplateJS(TIPO_GRAFICO.APE_convenevlarix)
            If Not String.IsNullOrEmpty(JS) Then
                ' @VAR_HEIGHT is handled first: an empty altezzaPerStampa removes it, and any
                ' other text is appended after ", height:" exactly as given, without quoting.
                ChartHelper.SostituisciVariabile(JS, "@VAR_HEIGHT", IIf(altezzaPerStampa = "", "", ", height:" & altezzaPerStampa))
                ChartHelper.SostituisciVariabile(JS, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(JS, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_LINES", lines)
                ' The subtitle placeholder is cleared in the script, as this function takes no
                ' subtitle argument.
                ChartHelper.SostituisciVariabile(JS, "@VAR_SOTTOTITOLO", "")
            End If
            SalvaJS(nomeFile.Replace(".html", ".js"), JS)

            Return SalvaHtml(nomeFile, HTML)
        End Function

        ''' <summary>
        ''' Same inputs and outputs as GeneraChart_APE_convenevlarix, on the RisparmioEP templates.
        ''' </summary>
        Public Function GeneraChart_RisparmioEP(nomeFile As String, x As Integer, y As Integer, titolo As String, categorie As String, serie As String, lines As String, Optional altezzaPerStampa As String = "") As Boolean
            On Error Resume Next

            If String.IsNullOrEmpty(nomeFile) Then Return Nothing

            Dim HTML As String = LeggiTemplate(TIPO_GRAFICO.RisparmioEP)
            If Not String.IsNullOrEmpty(HTML) Then
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(HTML, "@VAR_LINES", lines)
            End If

            Dim JS As String = LeggiTemplateJS(TIPO_GRAFICO.RisparmioEP)
            If Not String.IsNullOrEmpty(JS) Then
                ' Same height rule as GeneraChart_APE_convenevlarix: "400" gives ", height:400",
                ' empty gives nothing.
                ChartHelper.SostituisciVariabile(JS, "@VAR_HEIGHT", IIf(altezzaPerStampa = "", "", ", height:" & altezzaPerStampa))
                ChartHelper.SostituisciVariabile(JS, "@VAR_CARTELLA_DLL", folder_dll)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_X", x)
                ChartHelper.SostituisciVariabile(JS, "@VAR_DIMENSIONE_Y", y)
                ChartHelper.SostituisciVariabile(JS, "@VAR_TITOLO", titolo)
                ChartHelper.SostituisciVariabile(JS, "@VAR_CATEGORIE", categorie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SERIE", serie)
                ChartHelper.SostituisciVariabile(JS, "@VAR_LINES", lines)
                ChartHelper.SostituisciVariabile(JS, "@VAR_SOTTOTITOLO", "")
            End If
            SalvaJS(nomeFile.Replace(".html", ".js"), JS)

            Return SalvaHtml(nomeFile, HTML)
        End Function

#Region " Funzioni che leggono e scrivono sul disco"

        ''' <summary>
        ''' Reads a whole template into one string. A missing file, or a Nothing path from
        ''' NomeTemplate, fails File.Exists and yields String.Empty, which every caller treats as no
        ''' template.
        ''' </summary>
        Private Function LeggiHtml(nomeFile As String) As String
            On Error Resume Next

            ' controllo che il file esista
            If Not IO.File.Exists(nomeFile) Then Return String.Empty

            ' leggo il template
            Using sr As New StreamReader(nomeFile)
                ' StreamReader honours a byte-order mark and otherwise reads UTF-8. Using disposes
                ' the reader when Return leaves the block, so the explicit Close only ends it a
                ' step earlier.
                Dim script = sr.ReadToEnd()
                sr.Close()

                Return script
            End Using

        End Function

        ''' <summary>
        ''' Reads one or more script templates and returns their texts joined by '|', the separator
        ''' the multi-piece callers split on.
        ''' </summary>
        Private Function LeggiJS(nomeFile As String) As String
            On Error Resume Next

            Dim JS As String = ""

            ' The path text may list several paths joined by '|', as NomeTemplateJS builds it; a
            ' single path gives one element.
            Dim files As String() = nomeFile.Split("|"c)
            Dim index As Integer = 1
            For Each file As String In files
                ' controllo che il file esista
                If Not IO.File.Exists(file) Then
                Else
                    ' leggo il template
                    Using sr As New StreamReader(file)
                        Dim script = sr.ReadToEnd()
                        sr.Close()

                        JS &= script
                    End Using
                    ' A '|' follows each read file except the last listed one: files A, B, C give
                    ' "A|B|C". If the last file is missing the text ends with '|' and the caller's
                    ' Split gives an empty final piece; if the first is missing, B and C come back
                    ' as pieces 1 and 2.
                    If Not index = files.Length Then JS &= "|"
                End If
                index += 1
            Next

            Return JS

        End Function

        ''' <summary>
        ''' Writes the text to nomeFile, deleting any earlier file first, and reports success only
        ''' by checking that the file exists afterwards.
        ''' </summary>
        Private Function SalvaHtml(nomeFile As String, script As String) As Boolean
            On Error Resume Next

            ' salvo il file con il grafico
            If IO.File.Exists(nomeFile) Then IO.File.Delete(nomeFile)
            ' The StreamWriter(String) constructor writes UTF-8 without a byte-order mark.
            Using sw As New StreamWriter(nomeFile)
                sw.Write(script)
                sw.Close()
            End Using
            Return IO.File.Exists(nomeFile)
        End Function

        ''' <summary>
        ''' Same steps as SalvaHtml for script files; every call in this module ignores the Boolean
        ''' it returns.
        ''' </summary>
        Private Function SalvaJS(nomeFile As String, script As String) As Boolean
            On Error Resume Next

            ' salvo il file con il grafico
            If IO.File.Exists(nomeFile) Then IO.File.Delete(nomeFile)
            Using sw As New StreamWriter(nomeFile)
                sw.Write(script)
                sw.Close()
            End Using
            Return IO.File.Exists(nomeFile)
        End Function

        ''' <summary>
        ''' Maps the chart type to its page path and reads it. An unmapped type gets Nothing from
        ''' NomeTemplate, which LeggiHtml turns into an empty string.
        ''' </summary>
        Private Function LeggiTemplate(tipo As TIPO_GRAFICO) As String
            On Error Resume Next

            ' ricavo il nome del template a seconda del tipo richiesto
            Dim filename = NomeTemplate(tipo)

            Dim script = LeggiHtml(filename)

            Return script
        End Function

        ''' <summary>
        ''' The path text may hold several paths, whose contents LeggiJS returns joined by '|'.
        ''' </summary>
        Private Function LeggiTemplateJS(tipo As TIPO_GRAFICO) As String
            On Error Resume Next

            ' ricavo il nome del template a seconda del tipo richiesto
            Dim filename = NomeTemplateJS(tipo)

            Dim script = LeggiJS(filename)

            Return script

        End Function

        ''' <summary>
        ''' Paths are rebuilt from Programma.Folder_PagineHtml on each call, unlike folder_dll,
        ''' which is fixed at module start.
        ''' </summary>
        Private Function NomeTemplate(tipo As TIPO_GRAFICO) As String
            On Error Resume Next

            Select Case tipo
                Case TIPO_GRAFICO.Line
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Line.html"))
                ' LineArea and Area read the same page file.
                Case TIPO_GRAFICO.LineArea
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Area.html"))
                Case TIPO_GRAFICO.Pie
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Pie.html"))
                Case TIPO_GRAFICO.SemiPie
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_SemiPie.html"))
                Case TIPO_GRAFICO.Column
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Column.html"))
                Case TIPO_GRAFICO.StackedColumn
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_StackedColumn.html"))
                Case TIPO_GRAFICO.Area
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Area.html"))
                Case TIPO_GRAFICO.StackedArea
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_StackedArea.html"))
                Case TIPO_GRAFICO.Gauge
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Gauge.html"))
                Case TIPO_GRAFICO.Spider
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Spider.html"))
                Case TIPO_GRAFICO.Heatmap
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Heatmap.html"))
                Case TIPO_GRAFICO.Confronto
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Confronto.html"))
                Case TIPO_GRAFICO.Confronto_Orario
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Confronto_orario.html"))
                Case TIPO_GRAFICO.Confronta_15459
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Confronto_15459.html"))
                Case TIPO_GRAFICO.Confronto_Confronta
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Confronto_Confronta.html"))
                Case TIPO_GRAFICO.RisultatiEnergie
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisultatiEnergie.html"))
                Case TIPO_GRAFICO.RisultatiGenerazione
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisultatiGenerazione.html"))
                Case TIPO_GRAFICO.RisultatiInvolucro
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisultatiInvolucro.html"))
                Case TIPO_GRAFICO.RisultatiStagioni
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisultatiStagioni.html"))
                Case TIPO_GRAFICO.RisultatiVerifiche
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisultatiVerifiche.html"))
                Case TIPO_GRAFICO.FabbisognoInvolucro
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_FabbisognoInvolucro.html"))
                Case TIPO_GRAFICO.FabbisognoEstivo
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_FabbisognoEstivo.html"))
                Case TIPO_GRAFICO.FabbisognoIlluminazione
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_FabbisognoIlluminazione.html"))
                Case TIPO_GRAFICO.RisultatiHprimoT
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisultatiHprimoT.html"))
                Case TIPO_GRAFICO.RisultatiUmedia
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisultatiUmedia.html"))
                Case TIPO_GRAFICO.VAN
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_VAN.html"))
                Case TIPO_GRAFICO.TZona
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_TZona.html"))
                Case TIPO_GRAFICO.TTermostato
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_TTermostato.html"))
                Case TIPO_GRAFICO.Clima
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Clima.html"))
                Case TIPO_GRAFICO.Bollette
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Bollette.html"))
                Case TIPO_GRAFICO.Bollette_Annuali
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Bollette_Annuali.html"))
                Case TIPO_GRAFICO.Calibrazione
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Calibrazione.html"))
                Case TIPO_GRAFICO.PompeDiCalore
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Pdc.html"))
                Case TIPO_GRAFICO.Millesimi
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Millesimi.html"))
                ' Both types read one file; their functions differ in the interval they place in
                ' @VAR_PLOT_OPTIONS, and Sonde below pairs the same way.
                Case TIPO_GRAFICO.Orario, TIPO_GRAFICO.OrarioSemplificato
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisultatiOrario.html"))
                Case TIPO_GRAFICO.OrarioStat
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_StatisticheOrario.html"))
                Case TIPO_GRAFICO.OrarioTemp
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_TemperatureOrario.html"))
                Case TIPO_GRAFICO.OrarioUnderOverH
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_UnderOverHOrario.html"))
                Case TIPO_GRAFICO.Sonde, TIPO_GRAFICO.SondeSemplificato
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Sonde.html"))
                Case TIPO_GRAFICO.CAMtop
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisultatiCAMtop.html"))
                Case TIPO_GRAFICO.CAMriciclo
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisultatiRiciclo.html"))
                Case TIPO_GRAFICO.APE_convenevlarix
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_APE_convenevlarix.html"))
                Case TIPO_GRAFICO.RisparmioEP
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisparmioEP.html"))
                ' Undefined, CoperturaElettrico and StackedColumnWide have no case and land here.
                Case Else
                    Return Nothing
            End Select

        End Function

        ''' <summary>
        ''' Returns one path, or several joined by '|' for charts split across more scripts. The
        ''' order listed here fixes the number each piece gets in its output file name.
        ''' </summary>
        Private Function NomeTemplateJS(tipo As TIPO_GRAFICO) As String
            On Error Resume Next

            Select Case tipo
                Case TIPO_GRAFICO.Line
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Line.js"))
                Case TIPO_GRAFICO.LineArea
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Area.js"))
                Case TIPO_GRAFICO.Pie
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Pie.js"))
                Case TIPO_GRAFICO.SemiPie
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_SemiPie.js"))
                Case TIPO_GRAFICO.Column
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Column.js"))
                Case TIPO_GRAFICO.StackedColumn
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_StackedColumn.js"))
                Case TIPO_GRAFICO.Area
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Area.js"))
                Case TIPO_GRAFICO.StackedArea
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_StackedArea.js"))
                Case TIPO_GRAFICO.Gauge
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Gauge.js"))
                Case TIPO_GRAFICO.Spider
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Spider.js"))
                Case TIPO_GRAFICO.Heatmap
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Heatmap.js"))
                Case TIPO_GRAFICO.Confronto
                    ' The Confronto pieces are general, involucro and impianto, in that order.
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Confronto.js") & "|" & IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_ConfrontoInvolucro.js") & "|" & IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_ConfrontoImpianto.js"))
                Case TIPO_GRAFICO.Confronto_Orario
                    ' The hourly comparison omits the involucro script, so its impianto script is
                    ' piece 2 and is saved as nomeFile2.js rather than nomeFile3.js.
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Confronto.js") & "|" & IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_ConfrontoImpianto.js"))
                Case TIPO_GRAFICO.Confronta_15459
                    ' The three 15459 scripts carry _1 to _3 in their names, matching output
                    ' pieces 1 to 3 when every file is found.
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Confronto_15459_1.js") & "|" & IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Confronto_15459_2.js") & "|" & IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Confronto_15459_3.js"))
                Case TIPO_GRAFICO.Confronto_Confronta
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Confronto_Confronta.js"))
                Case TIPO_GRAFICO.RisultatiEnergie
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisultatiEnergie.js"))
                Case TIPO_GRAFICO.RisultatiGenerazione
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisultatiGenerazione.js"))
                Case TIPO_GRAFICO.RisultatiInvolucro
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisultatiInvolucro.js"))
                Case TIPO_GRAFICO.RisultatiStagioni
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisultatiStagioni.js"))
                Case TIPO_GRAFICO.RisultatiVerifiche
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisultatiVerifiche.js"))
                Case TIPO_GRAFICO.FabbisognoInvolucro
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_FabbisognoInvolucro.js") & "|" & IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_FabbisognoInvolucroDonut.js") & "|" & IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_FabbisognoInvolucroRose.js"))
                Case TIPO_GRAFICO.FabbisognoEstivo
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_FabbisognoEstivo.js"))
                Case TIPO_GRAFICO.FabbisognoIlluminazione
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_FabbisognoIlluminazione.js"))
                Case TIPO_GRAFICO.RisultatiHprimoT
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisultatiHprimoT.js"))
                Case TIPO_GRAFICO.RisultatiUmedia
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisultatiUmedia.js"))
                Case TIPO_GRAFICO.VAN
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_VAN.js"))
                Case TIPO_GRAFICO.TZona
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_TZona.js"))
                Case TIPO_GRAFICO.TTermostato
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_TTermostato.js"))
                Case TIPO_GRAFICO.Clima
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Clima.js"))
                Case TIPO_GRAFICO.Bollette
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Bollette.js"))
                Case TIPO_GRAFICO.Bollette_Annuali
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Bollette_Annuali.js"))
                Case TIPO_GRAFICO.Calibrazione
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Calibrazione.js"))
                Case TIPO_GRAFICO.PompeDiCalore
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Pdc.js"))
                Case TIPO_GRAFICO.Millesimi
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Millesimi.js"))
                Case TIPO_GRAFICO.Orario, TIPO_GRAFICO.OrarioSemplificato
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisultatiOrario.js"))
                Case TIPO_GRAFICO.OrarioStat
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_StatisticheOrario.js") & "|" & IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_StatisticheOrarioDonutH.js") & "|" & IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_StatisticheOrarioDonutC.js"))
                Case TIPO_GRAFICO.OrarioTemp
                    ' Order Trm, Ta, Top matches the positions GeneraChart_TemperatureOrario reads
                    ' from serie, minimo and max.
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_TemperatureOrario_Trm.js") & "|" & IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_TemperatureOrario_Ta.js") & "|" & IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_TemperatureOrario_Top.js"))
                Case TIPO_GRAFICO.OrarioUnderOverH
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_UnderOverHOrario.js"))
                Case TIPO_GRAFICO.Sonde, TIPO_GRAFICO.SondeSemplificato
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_Sonde.js"))
                Case TIPO_GRAFICO.CAMtop
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisultatiCAMtop.js"))
                Case TIPO_GRAFICO.CAMriciclo
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisultatiRiciclo.js"))
                Case TIPO_GRAFICO.APE_convenevlarix
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_APE_convenevlarix.js"))
                Case TIPO_GRAFICO.RisparmioEP
                    Return (IO.Path.Combine(Programma.Folder_PagineHtml, "TemplateChart_RisparmioEP.js"))
                ' The same three unmapped types as in NomeTemplate end here.
                Case Else
                    Return Nothing
            End Select

        End Function

        Private Sub SostituisciVariabile(ByRef script As String, variabile As String, valore As String)
            On Error Resume Next

            ' An empty or Nothing script is left as is, so callers can run their replacements on a
            ' template that failed to load without checking it first.
            If String.IsNullOrEmpty(script) Then Exit Sub

            ' cerca la variabile nello script
            If script.Contains(variabile) Then
                ' A Nothing valore removes the placeholder, as String.Replace does with a null
                ' replacement; the Contains test only skips building a new string when nothing
                ' matches.
                script = script.Replace(variabile, valore)
            End If

        End Sub

#End Region

        ''' <summary>
        ''' Tipologie di grafico gestite dal sistema.
        ''' </summary>
        Public Enum TIPO_GRAFICO
            ''' <summary>
            ''' Members take implicit values from 0 in declaration order, Undefined being 0, so
            ''' inserting one in the middle renumbers all that follow; NomeTemplate and
            ''' NomeTemplateJS match by member, not by number.
            ''' </summary>
            Undefined
            Line
            Pie
            Column
            StackedColumn
            Area
            StackedArea
            Gauge
            Spider
            Heatmap
            Confronto
            Confronto_Orario
            Confronta_15459
            Confronto_Confronta
            RisultatiEnergie
            RisultatiGenerazione
            RisultatiInvolucro
            RisultatiStagioni
            RisultatiVerifiche
            FabbisognoInvolucro
            FabbisognoEstivo
            FabbisognoIlluminazione
            RisultatiHprimoT
            RisultatiUmedia
            VAN
            TZona
            Bollette
            Calibrazione
            PompeDiCalore
            Millesimi
            Orario
            OrarioSemplificato
            OrarioStat
            OrarioTemp
            OrarioUnderOverH
            Sonde
            SondeSemplificato
            CAMtop
            CAMriciclo
            Bollette_Annuali
            TTermostato
            Clima
            APE_convenevlarix
            RisparmioEP
            SemiPie
            CoperturaElettrico
            LineArea
            StackedColumnWide
        End Enum

        ''' <summary>
        ''' Dimensioni standard dei grafici.
        ''' </summary>
        Public Enum DIMENSIONI_GRAFICO
            ''' <summary>
            ''' Values run from 0 to 4 in declaration order, Piccolo first.
            ''' </summary>
            Piccolo
            Medio
            Grande
            TuttoSchermo
            Personalizzato
        End Enum

    End Module
End Namespace
