' Writes an HTML report one line at a time through a StreamWriter that the caller holds.
' HTML_ScriviIntestazione must come first: it creates the file, writes the head with the inline
' style classes and the title, and hands the writer back through its ByRef argument. Content
' helpers then add balanced table, row and div tags, and HTML_ScriviChiusura must come last, since
' it closes the writer. Alternating row colours are kept by the caller in a string passed by
' reference. Text arguments are written unescaped, so they may carry HTML fragments.
Imports RensaTra.MiscellaneousIO

Module mdHTML

#Region "CLASSI"

    ''' <summary>
    ''' These names become CSS class selectors in the header's inline style block, so the literals
    ''' used in markup must match them; HTML_ScriviClean writes 'clean' directly.
    ''' </summary>
    Private Const Class_CleanDiv As String = "clean"
    Public Const Class_ContornoSCURA As String = "contorno_scuro"
    Public Const Class_AlignLeft As String = "align_left"
    Public Const Class_AlignRight As String = "align_right"
    Public Const Class_AlignCenter As String = "align_center"
    Public Const Class_AutoFit As String = "auto_fit"

#End Region

#Region "STILI"

    ''' <summary>
    ''' Each value is a complete style='...' attribute meant to be concatenated into an opening tag,
    ''' as HTML_Titolo does; the SCURA variants use the darker #A3A3A3 border.
    ''' </summary>
    Public rigaContornoSCURA As String = "style='border-bottom: 1px solid #A3A3A3; border-left: 1px solid #A3A3A3; border-top: 1px solid #A3A3A3; border-right: 1px solid #A3A3A3;'"
    Public rigaSottoSinistraSopraSCURA As String = "style='border-bottom: 1px solid #A3A3A3; border-left: 1px solid #A3A3A3; border-top: 1px solid #A3A3A3;'" 'Per Header
    Public rigaSottoSinistraDestraSCURA As String = "style='border-bottom: 1px solid #A3A3A3; border-left: 1px solid #A3A3A3; border-right: 1px solid #A3A3A3;'" 'Per Header centrale
    Public rigaSottoDestraSopraSCURA As String = "style='border-bottom: 1px solid #A3A3A3; border-top: 1px solid #A3A3A3; border-right: 1px solid #A3A3A3;'" 'Per Header
    Public rigaSottoSopraSCURA As String = "style='border-bottom: 1px solid #A3A3A3; border-top: 1px solid #A3A3A3;'"
    Public rigaSottoDestraSCURA As String = "style='border-bottom: 1px solid #A3A3A3; border-right: 1px solid #A3A3A3;'"
    Public rigaSottoSCURA As String = "style='border-bottom: 1px solid #A3A3A3;'"
    Public rigaSinistraSCURA As String = "style='border-left: 1px solid #A3A3A3;'"
    Public rigaDestraSCURA As String = "style='border-right: 1px solid #A3A3A3;'"

    ''' <summary>
    ''' Lighter #cccccc borders, for the body cells of a table.
    ''' </summary>
    Public rigaSottoSinistraDestra As String = "style='border-bottom: 1px solid #cccccc; border-right: 1px solid #cccccc; border-left: 1px solid #cccccc;'"
    Public rigaSottoSinistra As String = "style='border-bottom: 1px solid #cccccc; border-left: 1px solid #cccccc;'"
    Public rigaSottoDestra As String = "style='border-bottom: 1px solid #cccccc; border-right: 1px solid #cccccc;'"
    Public rigaSotto As String = "style='border-bottom: 1px solid #cccccc;'"

    ''' <summary>
    ''' Mixed variants: the borders named before the underscore are dark, the ones named after it
    ''' are light.
    ''' </summary>
    Public rigaSottoSCURA_rigaDestra As String = "style='border-bottom: 1px solid #A3A3A3; border-right: 1px solid #cccccc;'"
    Public rigaSottoSinistraSCURA_rigaDestra As String = "style='border-bottom: 1px solid #A3A3A3; border-left: 1px solid #A3A3A3; border-right: 1px solid #cccccc;'"
    Public rigaSinistraSCURA_rigaSottoDestra As String = "style='border-left: 1px solid #A3A3A3; border-bottom: 1px solid #cccccc; border-right: 1px solid #cccccc;'"
    Public rigaSinistraDestraSCURA_rigaSotto As String = "style='border-left: 1px solid #A3A3A3; border-right: 1px solid #A3A3A3; border-bottom: 1px solid #cccccc;'"
    Public rigaSinistraDestraSopraSCURA_rigaSotto As String = "style='border-left: 1px solid #A3A3A3; border-right: 1px solid #A3A3A3; border-top: 1px solid #A3A3A3; border-bottom: 1px solid #cccccc;'" 'Per Header Centrale
    Public rigaDestraSCURA_rigaSotto As String = "style='border-right: 1px solid #A3A3A3; border-bottom: 1px solid #cccccc;'"
#End Region

#Region "PER LE STRINGHE"

    ''' <summary>
    ''' Numeric character reference, which renders as a check mark once written into the page.
    ''' </summary>
    Public ReadOnly Property CheckMark() As String
        Get
            Return "&#10003;"
        End Get
    End Property

    Public ReadOnly Property CheckMarkHeavy() As String
        Get
            Return "&#10004;"
        End Get
    End Property

#End Region
#Region "ALLA BRALEREX"
    ''' <summary>
    ''' The file is overwritten, not appended to. If opening fails, On Error Resume Next leaves
    ''' fileWriter unassigned and every later write is skipped without any error being reported.
    ''' </summary>
    Public Sub HTML_ScriviIntestazione(ByRef fileWriter As System.IO.StreamWriter, ByVal nomeFileHTML As String, ByVal titolo As String, Optional ByVal nomeDocumento As String = "Documento senza titolo", Optional textCss As String = "")
        On Error Resume Next
        fileWriter = My.Computer.FileSystem.OpenTextFileWriter(nomeFileHTML, False)
        fileWriter.WriteLine("<!DOCTYPE html PUBLIC '-//W3C//DTD XHTML 1.0 Transitional//EN' 'http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd'>")
        fileWriter.WriteLine("<html xmlns='http://www.w3.org/1999/xhtml'> ")
        fileWriter.WriteLine("<head>")
        fileWriter.WriteLine("<meta http-equiv='Content-Type' content='text/html; charset=utf-8' /> ")
        fileWriter.WriteLine("<title>" & nomeDocumento & "</title> ")
        fileWriter.WriteLine("<link href='css.css' rel='stylesheet' type='text/css'>")
        fileWriter.WriteLine("<SCRIPT language='JavaScript'> function silentErrorHandler() {return true;} window.onerror=silentErrorHandler; </SCRIPT>")
        fileWriter.WriteLine("<Style type='text/css'>")
        fileWriter.WriteLine("." & Class_CleanDiv & "{clear: both;}")
        fileWriter.WriteLine("." & Class_ContornoSCURA & "{border: 1px solid #A3A3A3;}")
        fileWriter.WriteLine("." & Class_AlignLeft & "{text-align:left; padding-left:5px;}")
        fileWriter.WriteLine("." & Class_AlignRight & "{text-align:right; padding-right:5px;}")
        fileWriter.WriteLine("." & Class_AlignCenter & "{text-align:center;}")
        fileWriter.WriteLine("." & Class_AutoFit & "{width:1%; white-space:nowrap;}")
        ' Extra rules go after the built-in classes, so a rule with the same specificity overrides
        ' them by cascade order.
        If Not String.IsNullOrEmpty(textCss) Then fileWriter.WriteLine(textCss)
        fileWriter.WriteLine("</style>")
        fileWriter.WriteLine("</head>")
        fileWriter.WriteLine("<body class='CONTENUTI'> ")
        ' The body stays open here and is closed only by HTML_ScriviChiusura.
        fileWriter.WriteLine("<h3 class='CONTENUTI'><b>" & titolo & "</b></h3>")
    End Sub

    ''' <summary>
    ''' Closes the current table first, so it must only be called while a table from
    ''' HTML_ApriTabella is open.
    ''' </summary>
    Public Sub HTML_FineTabellaELegenda(ByRef fileWriter As System.IO.StreamWriter, legenda As String)
        On Error Resume Next
        HTML_FineTabella(fileWriter)
        ' Nothing compares equal to "" in VB, so a null legend is skipped as well as an empty one.
        If legenda <> "" Then
            fileWriter.WriteLine("<br /><div style='width:924px ;'>" & legenda & "</div><br /><br />")
        End If
    End Sub

    ''' <summary>
    ''' Starting from whitesmoke means the first HTML_coloreRiga toggle gives white, so the first
    ''' data row is always white.
    ''' </summary>
    Public Sub HTML_RESETColoreRiga(ByRef coloreRiga As String)
        coloreRiga = "whitesmoke"
    End Sub

    ''' <summary>
    ''' Closing the writer ends the report, and any write after this fails silently in the helpers
    ''' that use On Error Resume Next.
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
    ''' Values of 1 or less still write a single break; for example nrighe = 3 gives "&lt;br
    ''' /&gt;&lt;br /&gt;&lt;br /&gt;".
    ''' </summary>
    Public Sub HTML_RigaVuota(ByRef fileWriter As System.IO.StreamWriter, Optional nrighe As Integer = 1)
        On Error Resume Next
        Dim stringaRigaVuota As String = "<br />"
        If nrighe > 1 Then
            For i = 2 To nrighe
                stringaRigaVuota = stringaRigaVuota + "<br />"
            Next
        End If
        fileWriter.WriteLine(stringaRigaVuota)
    End Sub

    Public Sub HTML_RigaDiTesto(ByRef fileWriter As System.IO.StreamWriter, testo As String)
        On Error Resume Next
        fileWriter.WriteLine("<br />" & testo & "<br />")
    End Sub

    ''' <summary>
    ''' Each element is indented by two non-breaking spaces, and breaks go only between elements.
    ''' For example {"a","b"} becomes "&lt;p&gt;&amp;nbsp&amp;nbspa&lt;br
    ''' /&gt;&amp;nbsp&amp;nbspb&lt;/p&gt;", and an empty array gives "&lt;p&gt;&lt;/p&gt;".
    ''' </summary>
    Public Sub HTML_RigaDiTestoLibero(ByRef fileWriter As System.IO.StreamWriter, testo As String())
        On Error Resume Next

        Dim txtRiga As String = "<p>"
        For i = 0 To testo.Length - 1
            txtRiga = txtRiga & "&nbsp&nbsp" & testo(i)

            If i < testo.Length - 1 Then
                txtRiga = txtRiga & "<br />"
            End If
        Next
        txtRiga = txtRiga & "</p>"

        fileWriter.WriteLine(txtRiga)
    End Sub

    Public Sub HTML_RigaDiTestoGrassetto(ByRef fileWriter As System.IO.StreamWriter, testo As String)
        On Error Resume Next
        fileWriter.WriteLine("<br /><b>" & testo & "</b><br />")
    End Sub

    Public Sub HTML_CommentoCorsivo(ByRef fileWriter As System.IO.StreamWriter, commento As String)
        On Error Resume Next
        fileWriter.WriteLine("<br /><i>" & commento & "</i><br />")
    End Sub

    Public Sub HTML_HighlightsBox(ByRef fileWriter As System.IO.StreamWriter, commento As String)
        On Error Resume Next

        ' The box is 922px wide plus 3px padding on each side, which stays inside the default
        ' 930px table width.
        fileWriter.WriteLine("<br /><div style='width:922px ;border: 1px solid #cccccc; background-color: #ffffe6; padding:3px;' width='100%' align='left'>" & commento & "</div><br />")

    End Sub

    ''' <summary>
    ''' Toggles the caller's variable in place: whitesmoke becomes white, and any other value,
    ''' including white or an empty string, becomes whitesmoke.
    ''' </summary>
    Public Function HTML_coloreRiga(ByRef coloreRiga As String) As String
        On Error Resume Next

        If coloreRiga = "whitesmoke" Then coloreRiga = "white" Else coloreRiga = "whitesmoke"
    End Function

    Public Sub HTML_ApriTabella(fileWriter As System.IO.StreamWriter, Optional width As String = "")
        On Error Resume Next
        ' An empty width falls back to a fixed 930px. A given width is inserted as written, so it
        ' must carry its unit, e.g. "100%".
        fileWriter.WriteLine("<table style='width:" & IIf(String.IsNullOrEmpty(width), "930px", width) & "' border='0' cellspacing='0' cellpadding='2' class='CONTENUTILITE'> ")
    End Sub

    Public Sub HTML_FineTabella(ByRef fileWriter As System.IO.StreamWriter)
        On Error Resume Next
        fileWriter.WriteLine("</table> ")
    End Sub

    ''' <summary>
    ''' The colour is inserted into the inline style as written, so a CSS colour name or hex code is
    ''' expected.
    ''' </summary>
    Public Sub HTML_Apritr(fileWriter As System.IO.StreamWriter, coloreRiga As String)
        On Error Resume Next
        fileWriter.WriteLine("<tr style='background-color:" & coloreRiga & ";'> ")
    End Sub

    Public Sub HTML_Apritr_bianca(fileWriter As System.IO.StreamWriter)
        HTML_Apritr(fileWriter, "white")
    End Sub

    Public Sub HTML_Apritr_verde(fileWriter As System.IO.StreamWriter)
        HTML_Apritr(fileWriter, "#D7E4D1")
    End Sub

    Public Sub HTML_Chiudi_tr(fileWriter As System.IO.StreamWriter)
        On Error Resume Next
        fileWriter.WriteLine("</tr> ")
    End Sub


    Public Sub HTML_Apri_div(fileWriter As System.IO.StreamWriter, Optional width As String = "")
        On Error Resume Next
        Dim styleContent As String
        ' An empty width gives a fluid div of 100% clamped between 900px and 1400px. Otherwise
        ' only the given width applies, e.g. "930px" yields "width:930px".
        styleContent = "width:" & IIf(String.IsNullOrEmpty(width), "100%; max-width:1400px; min-width:900px;", width)
        fileWriter.WriteLine(String.Format("<div style='{0}'>", styleContent))
    End Sub

    Public Sub HTML_Chiudi_div(fileWriter As System.IO.StreamWriter)
        On Error Resume Next
        fileWriter.WriteLine("</div> ")
    End Sub

    ''' <summary>
    ''' Uses a fixed-width div (930px by default) with inline border styles. The inner table fills
    ''' that div, has a green title row and an optional italic comment row, and is followed by one
    ''' blank line. Every tag it opens is closed, so it can be called between tables.
    ''' </summary>
    Public Sub HTML_Titolo(fileWriter As System.IO.StreamWriter, titolo As String, Optional commento As String = "", Optional width As String = "930px")
        On Error Resume Next
        HTML_Apri_div(fileWriter, width)
        HTML_ApriTabella(fileWriter, "100%")
        HTML_Apritr_verde(fileWriter)
        fileWriter.WriteLine("<td " + rigaContornoSCURA + " width='100%' align='left'><b>&nbsp" & titolo & "</b></td> ")
        HTML_Chiudi_tr(fileWriter)
        If commento <> "" Then
            HTML_Apritr_bianca(fileWriter)
            fileWriter.WriteLine("<td width='100%' align='left'><i>&nbsp" & commento & "</i></td> ")
            HTML_Chiudi_tr(fileWriter)
        End If
        HTML_FineTabella(fileWriter)
        HTML_Chiudi_div(fileWriter)
        HTML_RigaVuota(fileWriter)
    End Sub

    ''' <summary>
    ''' Same layout as HTML_Titolo, but it uses the fluid default div and the header's CSS classes
    ''' in place of inline border styles.
    ''' </summary>
    Public Sub HTML_Scrivi_Titolo(fileWriter As System.IO.StreamWriter, titolo As String, Optional commento As String = "")
        On Error Resume Next
        HTML_Apri_div(fileWriter)
        HTML_ApriTabella(fileWriter, "100%")
        HTML_Apritr_verde(fileWriter)
        fileWriter.WriteLine("<td class='CONTENUTI " & Class_ContornoSCURA & " " & Class_AlignLeft & "' style='width:100%;'><b>" & titolo & "</b></td> ")
        HTML_Chiudi_tr(fileWriter)
        If commento <> "" Then
            HTML_Apritr_bianca(fileWriter)
            fileWriter.WriteLine("<td class='" & Class_AlignLeft & "' style='width:100%;'><i>" & commento & "</i></td> ")
            HTML_Chiudi_tr(fileWriter)
        End If
        HTML_FineTabella(fileWriter)
        HTML_Chiudi_div(fileWriter)
        HTML_RigaVuota(fileWriter)
    End Sub

#End Region
End Module
