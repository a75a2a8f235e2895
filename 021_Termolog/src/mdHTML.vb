''' <summary>
''' Writes an HTML report page through a StreamWriter that the caller keeps between calls.
''' HTML_ScriviIntestazione opens the file and writes the head, the inline CSS rules and the opening
''' body tag. The caller then adds titles, tables, rows, divs and text, pairing each opening helper
''' with its closing helper, and HTML_ScriviChiusura closes the page and the writer last. Alternate
''' row colours live in a string the caller owns, which HTML_RESETColoreRiga and HTML_coloreRiga
''' update ByRef. Almost every helper runs under On Error Resume Next, so a failed write is skipped
''' silently instead of raising.
''' </summary>
Module mdHTML
    ''' <summary>
    ''' Matches the .clean rule that the header writes; HTML_ScriviClean writes the literal class
    ''' name rather than this constant.
    ''' </summary>
    Private Const Class_CleanDiv As String = "clean"
    ''' <summary>
    ''' These class names must match the CSS rules written in HTML_ScriviIntestazione; renaming only
    ''' one side leaves elements unstyled.
    ''' </summary>
    Public Const Class_ContornoSCURA As String = "contorno_scuro"
    Public Const Class_AlignLeft As String = "align_left"
    Public Const Class_AlignRight As String = "align_right"
    Public Const Class_AlignCenter As String = "align_center"
    Public Const Class_AutoFit As String = "auto_fit"

#Region "Simboli"
    ''' <summary>
    ''' Returned as HTML numeric character references, so the symbol shows only once the text is
    ''' written into the page.
    ''' </summary>
    Public ReadOnly Property CheckMark As String
        Get
            Return "&#10003;"
        End Get
    End Property

    Public ReadOnly Property CheckMarkHeavy As String
        Get
            Return "&#10004;"
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Each string is a complete style attribute, ready to paste into an opening tag; this group
    ''' draws dark #A3A3A3 borders on the sides its name lists. These are Public fields, not
    ''' constants, so a reassignment changes every later use.
    ''' </summary>
    Public rigaContornoSCURA As String = "style='border-bottom: 1px solid #A3A3A3; border-left: 1px solid #A3A3A3; border-top: 1px solid #A3A3A3; border-right: 1px solid #A3A3A3;'"

    Public rigaSottoSinistraSopraSCURA As String = "style='border-bottom: 1px solid #A3A3A3; border-left: 1px solid #A3A3A3; border-top: 1px solid #A3A3A3;'"
    Public rigaSottoSinistraDestraSCURA As String = "style='border-bottom: 1px solid #A3A3A3; border-left: 1px solid #A3A3A3; border-right: 1px solid #A3A3A3;'"
    Public rigaSottoDestraSopraSCURA As String = "style='border-bottom: 1px solid #A3A3A3; border-top: 1px solid #A3A3A3; border-right: 1px solid #A3A3A3;'"
    Public rigaSottoSopraSCURA As String = "style='border-bottom: 1px solid #A3A3A3; border-top: 1px solid #A3A3A3;'"
    Public rigaSottoDestraSCURA As String = "style='border-bottom: 1px solid #A3A3A3; border-right: 1px solid #A3A3A3;'"
    Public rigaSottoSCURA As String = "style='border-bottom: 1px solid #A3A3A3;'"
    Public rigaSinistraSCURA As String = "style='border-left: 1px solid #A3A3A3;'"
    Public rigaDestraSCURA As String = "style='border-right: 1px solid #A3A3A3;'"

    'LIGHT
    Public rigaSottoSinistraDestra As String = "style='border-bottom: 1px solid #cccccc; border-right: 1px solid #cccccc; border-left: 1px solid #cccccc;'"
    ''' <summary>
    ''' Same idea with the lighter #cccccc border colour.
    ''' </summary>
    Public rigaSottoSinistra As String = "style='border-bottom: 1px solid #cccccc; border-left: 1px solid #cccccc;'"
    Public rigaSottoDestra As String = "style='border-bottom: 1px solid #cccccc; border-right: 1px solid #cccccc;'"
    Public rigaSotto As String = "style='border-bottom: 1px solid #cccccc;'"

    'MISTI
    Public rigaSottoSCURA_rigaDestra As String = "style='border-bottom: 1px solid #A3A3A3; border-right: 1px solid #cccccc;'"
    ''' <summary>
    ''' Mixed variants combine dark and light borders on different sides of the same cell.
    ''' </summary>
    Public rigaSottoSinistraSCURA_rigaDestra As String = "style='border-bottom: 1px solid #A3A3A3; border-left: 1px solid #A3A3A3; border-right: 1px solid #cccccc;'"


    Public rigaSinistraSCURA_rigaSottoDestra As String = "style='border-left: 1px solid #A3A3A3; border-bottom: 1px solid #cccccc; border-right: 1px solid #cccccc;'"

    Public rigaSinistraDestraSCURA_rigaSotto As String = "style='border-left: 1px solid #A3A3A3; border-right: 1px solid #A3A3A3; border-bottom: 1px solid #cccccc;'"
    Public rigaSinistraDestraSopraSCURA_rigaSotto As String = "style='border-left: 1px solid #A3A3A3; border-right: 1px solid #A3A3A3; border-top: 1px solid #A3A3A3; border-bottom: 1px solid #cccccc;'"
    Public rigaDestraSCURA_rigaSotto As String = "style='border-right: 1px solid #A3A3A3; border-bottom: 1px solid #cccccc;'"

    ''' <summary>
    ''' The ByRef writer is replaced with a new one opened with append False, so an existing file is
    ''' overwritten. If the open fails, the writer stays Nothing and every later WriteLine fails
    ''' silently. Title, CSS and class strings are written as given, so any markup in them goes out
    ''' as markup.
    ''' </summary>
    Sub HTML_ScriviIntestazione(ByRef fileWriter As System.IO.StreamWriter,
                               nomeFileHTML As String,
                               titolo As String,
                               Optional nomeDocumento As String = "Documento senza titolo",
                               Optional textCss As String = "",
                               Optional bodyClass As String = "")
        On Error Resume Next
        fileWriter = My.Computer.FileSystem.OpenTextFileWriter(nomeFileHTML, False)

        fileWriter.WriteLine("<!DOCTYPE html PUBLIC '-//W3C//DTD XHTML 1.0 Transitional//EN' 'http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd'>")
        fileWriter.WriteLine("<html xmlns='http://www.w3.org/1999/xhtml'> ")
        fileWriter.WriteLine("<head>")
        fileWriter.WriteLine("<meta http-equiv='Content-Type' content='text/html; charset=utf-8' /> ")
        fileWriter.WriteLine("<title>" & nomeDocumento & "</title> ")
        ' Classes such as CONTENUTI and CONTENUTILITE used by other helpers are not defined in the
        ' inline block below, so they depend on this stylesheet beside the HTML file.
        fileWriter.WriteLine("<link href='css.css' rel='stylesheet' type='text/css'>")
        ' Returning true from window.onerror stops the browser from reporting script errors on the
        ' page.
        fileWriter.WriteLine("<SCRIPT language='JavaScript'>" &
                        " function silentErrorHandler() {return true;} window.onerror=silentErrorHandler; " &
                         "</SCRIPT>")
        fileWriter.WriteLine("<Style type='text/css'>")
        fileWriter.WriteLine(".clean{clear: both;}")

        fileWriter.WriteLine(".contorno_scuro{border: 1px solid #A3A3A3;}")
        fileWriter.WriteLine(".align_left{text-align:left; padding-left:5px;}")
        fileWriter.WriteLine(".align_right{text-align:right; padding-right:5px;}")
        fileWriter.WriteLine(".align_center{text-align:center;}")
        ' Width 1% together with nowrap makes a table cell shrink to the width of its content.
        fileWriter.WriteLine(".auto_fit{width:1%; white-space:nowrap;}")

        ' The extra CSS comes after the built-in rules, so its rules of equal specificity override
        ' them.
        If Not String.IsNullOrEmpty(textCss) Then
            fileWriter.WriteLine(textCss)
        End If
        fileWriter.WriteLine("</style>")
        fileWriter.WriteLine("</head>")

        ' An empty bodyClass leaves only CONTENUTI, with a trailing space.
        fileWriter.WriteLine("<body class='CONTENUTI " & bodyClass & "'> ")
        If Not String.IsNullOrEmpty(titolo) Then
            Call HTML_TitoloGrande(fileWriter, titolo)
        End If
    End Sub

    ''' <summary>
    ''' Assumes a table is open. It always closes the table, and writes the legend in a 924px div
    ''' only when legenda is not empty.
    ''' </summary>
    Public Sub HTML_FineTabellaELegenda(ByRef fileWriter As System.IO.StreamWriter, legenda As String)
        On Error Resume Next
        HTML_FineTabella(fileWriter)
        If legenda <> "" Then
            fileWriter.WriteLine("<br /><div style='width:924px ;'>" & legenda & "</div><br /><br />")
        End If
    End Sub

    ''' <summary>
    ''' Sets whitesmoke so that the next HTML_coloreRiga call yields white, which starts the
    ''' striping on a white row.
    ''' </summary>
    Public Sub HTML_RESETColoreRiga(ByRef coloreRiga As String)
        coloreRiga = "whitesmoke"
    End Sub

    ''' <summary>
    ''' Must be the last call on this writer: it closes the stream, and the silent error handling in
    ''' the other helpers hides any later writes.
    ''' </summary>
    Public Sub HTML_ScriviChiusura(ByRef fileWriter As System.IO.StreamWriter)
        On Error Resume Next
        fileWriter.WriteLine("</body>")
        fileWriter.WriteLine("</html>")

        fileWriter.Close()
    End Sub
    Public Sub HTML_ScriviClean(ByRef fileWriter As System.IO.StreamWriter)
        On Error Resume Next
        fileWriter.WriteLine("<div class='clean'></div>")
    End Sub

    ''' <summary>
    ''' Any nrighe of 1 or less, including 0 or a negative count, still writes one break; nrighe = 3
    ''' writes three.
    ''' </summary>
    Public Sub HTML_RigaVuota(ByRef fileWriter As System.IO.StreamWriter, Optional ByVal nrighe As Integer = 1)
        On Error Resume Next
        Dim stringa As String
        stringa = "<br />"
        If nrighe > 1 Then
            For i As Integer = 2 To nrighe
                stringa = stringa & "<br />"
            Next
        End If
        fileWriter.WriteLine(stringa)
    End Sub

    Sub HTML_RigaDiTesto(ByRef fileWriter As System.IO.StreamWriter, testo As String)
        On Error Resume Next
        fileWriter.WriteLine("<br />" + testo + "<br />")
    End Sub


    ''' <summary>
    ''' Each element gets two non-breaking-space entities in front, and breaks go only between
    ''' elements. For example, {"a","b"} gives &lt;p&gt;&amp;nbsp&amp;nbspa&lt;br
    ''' /&gt;&amp;nbsp&amp;nbspb&lt;/p&gt;, and an empty array gives &lt;p&gt;&lt;/p&gt;.
    ''' </summary>
    Sub HTML_RigaDiTestoLibero(ByRef fileWriter As System.IO.StreamWriter, testo() As String)
        On Error Resume Next
        Dim stringa As String
        stringa = "<p>"
        For i As Integer = 0 To testo.Length - 1
            stringa = stringa & "&nbsp&nbsp" & testo(i)
            If i < testo.Length - 1 Then
                stringa = stringa & "<br />"
            End If
        Next
        stringa = stringa + "</p>"
        fileWriter.WriteLine(stringa)


    End Sub

    Sub HTML_RigaDiTestoGrassetto(ByRef fileWriter As System.IO.StreamWriter, testo As String)
        On Error Resume Next
        fileWriter.WriteLine("<br /><b>" + testo + "</b><br />")
    End Sub

    Sub HTML_CommentoCorsivo(ByRef fileWriter As System.IO.StreamWriter, commento As String)
        On Error Resume Next
        fileWriter.WriteLine("<br /><i>" + commento + "</i><br />")
    End Sub
    ''' <summary>
    ''' A 922px width plus 3px padding and a 1px border on each side adds up to 930px, the same as
    ''' the default table width.
    ''' </summary>
    Sub HTML_HighlightsBox(ByRef fileWriter As System.IO.StreamWriter, commento As String)
        On Error Resume Next
        fileWriter.WriteLine("<br /><div style='width:922px ;border: 1px solid #cccccc; background-color: #ffffe6; padding:3px;' width='100%' align='left'>" + commento + "</div><br />")
    End Sub
    ''' <summary>
    ''' Toggles between the two stripe colours: whitesmoke becomes white, and any other value,
    ''' including empty or Nothing, becomes whitesmoke.
    ''' </summary>
    Public Sub HTML_coloreRiga(ByRef coloreRiga As String)
        On Error Resume Next
        If coloreRiga = "whitesmoke" Then
            coloreRiga = "white"
        Else
            coloreRiga = "whitesmoke"
        End If
    End Sub

    ''' <summary>
    ''' An empty width falls back to 930px. Otherwise the value is inserted verbatim after "width:",
    ''' so it must include its unit, such as "100%".
    ''' </summary>
    Public Sub HTML_ApriTabella(ByVal fileWriter As System.IO.StreamWriter,
                                Optional ByVal width As String = "")
        On Error Resume Next
        fileWriter.WriteLine("<table style='width:" & IIf(String.IsNullOrEmpty(width), "930px", width) & "' border='0' cellspacing='0' cellpadding='2' class='CONTENUTILITE'> ")
    End Sub
    Public Sub HTML_FineTabella(ByRef fileWriter As System.IO.StreamWriter)
        On Error Resume Next
        fileWriter.WriteLine("</table> ")
    End Sub

    ''' <summary>
    ''' coloreRiga is inserted as a CSS background-color value, so any CSS colour name or hex code
    ''' works.
    ''' </summary>
    Public Sub HTML_Apritr(ByVal fileWriter As System.IO.StreamWriter,
                           ByVal coloreRiga As String)
        On Error Resume Next
        fileWriter.WriteLine("<tr style='background-color:" & coloreRiga & ";'> ")
    End Sub
    Public Sub HTML_Apritr_bianca(ByVal fileWriter As System.IO.StreamWriter)
        HTML_Apritr(fileWriter, "white")
    End Sub
    Public Sub HTML_Apritr_verde(ByVal fileWriter As System.IO.StreamWriter)
        HTML_Apritr(fileWriter, "#D7E4D1")
    End Sub
    Public Sub HTML_Chiudi_tr(ByVal fileWriter As System.IO.StreamWriter)
        On Error Resume Next
        fileWriter.WriteLine("</tr> ")
    End Sub

    ''' <summary>
    ''' With no width, the div fills the container but stays between 900px and 1400px. An empty
    ''' classe leaves out the class attribute entirely.
    ''' </summary>
    Public Sub HTML_Apri_div(ByVal fileWriter As System.IO.StreamWriter,
                             Optional ByVal width As String = "",
                             Optional ByVal stile As String = "",
                             Optional ByVal classe As String = "")
        On Error Resume Next
        Dim strWidth As String = "width:" & IIf(String.IsNullOrEmpty(width), "100%; max-width:1400px; min-width:900px;", width)
        Dim strClass As String = IIf(String.IsNullOrEmpty(classe), "", $"class='{classe}'")
        fileWriter.WriteLine($"<div {strClass} style='{strWidth} {stile}'>")
    End Sub
    Public Sub HTML_Chiudi_div(ByVal fileWriter As System.IO.StreamWriter)
        On Error Resume Next
        fileWriter.WriteLine("</div> ")
    End Sub
    Public Sub HTML_TitoloGrande(ByVal fileWriter As System.IO.StreamWriter, titolo As String)
        On Error Resume Next
        fileWriter.WriteLine("<h3 class='CONTENUTI'><b>" + titolo + "</b></h3>")
    End Sub
    ''' <summary>
    ''' Produces a self-contained title box: a div of the given width, a full-width table, a green
    ''' row with a dark-bordered bold cell, and an optional white row with the italic comment. It
    ''' then closes everything it opened and adds one break. Leading &amp;nbsp stands in for cell
    ''' padding.
    ''' </summary>
    Public Sub HTML_Titolo(ByVal fileWriter As System.IO.StreamWriter,
                           ByVal titolo As String,
                           Optional ByVal commento As String = "",
                           Optional ByVal width As String = "930px")
        On Error Resume Next
        Call HTML_Apri_div(fileWriter, width)
        Call HTML_ApriTabella(fileWriter, "100%")
        Call HTML_Apritr_verde(fileWriter)
        fileWriter.WriteLine("<td " & rigaContornoSCURA & " width='100%' align='left'><b>&nbsp" & titolo & "</b></td> ")
        Call HTML_Chiudi_tr(fileWriter)
        If commento <> "" Then
            Call HTML_Apritr_bianca(fileWriter)
            fileWriter.WriteLine("<td width='100%' align='left'><i>&nbsp" & commento & "</i></td> ")
            Call HTML_Chiudi_tr(fileWriter)
        End If
        Call HTML_FineTabella(fileWriter)
        Call HTML_Chiudi_div(fileWriter)
        Call HTML_RigaVuota(fileWriter)
    End Sub

    ''' <summary>
    ''' Same layout as HTML_Titolo, but spacing and borders come from the CSS classes, and the div
    ''' takes HTML_Apri_div's default flexible width instead of a fixed 930px.
    ''' </summary>
    Public Sub HTML_Scrivi_Titolo(ByVal fileWriter As System.IO.StreamWriter,
                           ByVal titolo As String,
                           Optional ByVal commento As String = "")
        On Error Resume Next
        Call HTML_Apri_div(fileWriter)
        Call HTML_ApriTabella(fileWriter, "100%")
        Call HTML_Apritr_verde(fileWriter)
        fileWriter.WriteLine("<td class='CONTENUTI " & Class_ContornoSCURA & " " & Class_AlignLeft & "' style='width:100%;'><b>" & titolo & "</b></td> ")
        Call HTML_Chiudi_tr(fileWriter)
        If commento <> "" Then
            Call HTML_Apritr_bianca(fileWriter)
            fileWriter.WriteLine("<td class='" & Class_AlignLeft & "' style='width:100%;'><i>" & commento & "</i></td> ")
            Call HTML_Chiudi_tr(fileWriter)
        End If
        Call HTML_FineTabella(fileWriter)
        Call HTML_Chiudi_div(fileWriter)
        Call HTML_RigaVuota(fileWriter)
    End Sub

End Module
