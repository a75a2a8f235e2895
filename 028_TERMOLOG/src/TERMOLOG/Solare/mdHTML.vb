' Writes XHTML report pages through a StreamWriter in a fixed order. HTML_ScriviIntestazione
' creates or overwrites the file and hands the writer back by reference. Callers then open a div
' or table, write rows whose background alternates through HTML_coloreRiga, and close them.
' HTML_ScriviChiusura ends the document and closes the writer. The class constants name CSS rules
' that the header itself emits, and the riga strings are ready-made inline style attributes for
' cells. Every writing routine runs under On Error Resume Next, so a failed write is skipped
' silently and later ones still run.
Namespace TERMOLOG.Solare
Module mdHTML

    ''' <summary>
    ''' This constant is Private, unlike the other class names; the header defines its rule as
    ''' clear: both.
    ''' </summary>
    Const Class_CleanDiv As String = "clean"

    Public Const Class_ContornoSCURA As String = "contorno_scuro"
    Public Const Class_AlignLeft As String = "align_left"
    Public Const Class_AlignRight As String = "align_right"
    Public Const Class_AlignCenter As String = "align_center"
    Public Const Class_AutoFit As String = "auto_fit"

    ''' <summary>
    ''' These are complete style attributes in single quotes, to be pasted into tags whose other
    ''' attributes also use single quotes. SCURA borders use the darker #A3A3A3 gray and the rest
    ''' use #cccccc; each name lists the sides it draws.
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
    Public rigaSottoSinistraDestra As String = "style='border-bottom: 1px solid #cccccc; border-right: 1px solid #cccccc; border-left: 1px solid #cccccc;'"
    Public rigaSottoSinistra As String = "style='border-bottom: 1px solid #cccccc; border-left: 1px solid #cccccc;'"
    Public rigaSottoDestra As String = "style='border-bottom: 1px solid #cccccc; border-right: 1px solid #cccccc;'"
    Public rigaSotto As String = "style='border-bottom: 1px solid #cccccc;'"
    Public rigaSottoSCURA_rigaDestra As String = "style='border-bottom: 1px solid #A3A3A3; border-right: 1px solid #cccccc;'"
    Public rigaSottoSinistraSCURA_rigaDestra As String = "style='border-bottom: 1px solid #A3A3A3; border-left: 1px solid #A3A3A3; border-right: 1px solid #cccccc;'"
    Public rigaSinistraSCURA_rigaSottoDestra As String = "style='border-left: 1px solid #A3A3A3; border-bottom: 1px solid #cccccc; border-right: 1px solid #cccccc;'"
    Public rigaSinistraDestraSCURA_rigaSotto As String = "style='border-left: 1px solid #A3A3A3; border-right: 1px solid #A3A3A3; border-bottom: 1px solid #cccccc;'"
    Public rigaSinistraDestraSopraSCURA_rigaSotto As String = "style='border-left: 1px solid #A3A3A3; border-right: 1px solid #A3A3A3; border-top: 1px solid #A3A3A3; border-bottom: 1px solid #cccccc;'"
    Public rigaDestraSCURA_rigaSotto As String = "style='border-right: 1px solid #A3A3A3; border-bottom: 1px solid #cccccc;'"

    Public Sub HTML_ScriviIntestazione(ByRef fileWriter As System.IO.StreamWriter, ByVal nomeFileHTML As String, ByVal titolo As String, Optional ByVal nomeDocumento As String = "Documento senza titolo", Optional ByVal textCss As String = "")
        On Error Resume Next
        ' Append False truncates any existing file, and the writer reaches the caller through the
        ' ByRef parameter. If opening fails, the following writes fail as well and are skipped.
        fileWriter = My.Computer.FileSystem.OpenTextFileWriter(nomeFileHTML, False)
        fileWriter.WriteLine("<!DOCTYPE html PUBLIC '-//W3C//DTD XHTML 1.0 Transitional//EN' 'http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd'>")
        fileWriter.WriteLine("<html xmlns='http://www.w3.org/1999/xhtml'> ")
        fileWriter.WriteLine("<head>")
        fileWriter.WriteLine("<meta http-equiv='Content-Type' content='text/html; charset=utf-8' /> ")

        fileWriter.WriteLine("<title>" & nomeDocumento & "</title> ")
        ' The href is relative, so css.css is looked up in the same folder as the HTML file.
        fileWriter.WriteLine("<link href='css.css' rel='stylesheet' type='text/css'/>")
        'Disattivo gestione errori su applet
        fileWriter.WriteLine("<SCRIPT language='JavaScript'> function silentErrorHandler() {return true;} window.onerror=silentErrorHandler; </SCRIPT>")
        'personalizzazione visualizzazione link da mappa immagine
        fileWriter.WriteLine("<style type='text/css'>")
        fileWriter.WriteLine("." & Class_CleanDiv & "{clear: both;}")
        fileWriter.WriteLine("." & Class_ContornoSCURA & "{border: 1px solid #A3A3A3;}")
        fileWriter.WriteLine("." & Class_AlignLeft & "{text-align:left; padding-left:5px;}")
        fileWriter.WriteLine("." & Class_AlignRight & "{text-align:right; padding-right:5px;}")
        fileWriter.WriteLine("." & Class_AlignCenter & "{text-align:center;}")
        fileWriter.WriteLine("." & Class_AutoFit & "{width:1%; white-space:nowrap;}")


        ' Caller CSS is written after the built-in rules, so at equal specificity its rules win.
        If Not String.IsNullOrEmpty(textCss) Then
            fileWriter.WriteLine(textCss)
        End If

        fileWriter.WriteLine("</style>")

        fileWriter.WriteLine("</head>")
        fileWriter.WriteLine("<body class='CONTENUTI'> ")

        ' The page body opens with titolo as a bold h3 heading.
        fileWriter.WriteLine("<h3 class='CONTENUTI'><b>" & titolo & "</b></h3>")
    End Sub

    Public Sub HTML_RESETColoreRiga(ByRef coloreRiga As String)
        ' This starting value means the first HTML_coloreRiga call turns the color to white.
        coloreRiga = "whitesmoke"
    End Sub

    Public Sub HTML_ScriviChiusura(ByRef fileWriter As System.IO.StreamWriter)
        On Error Resume Next
        fileWriter.WriteLine("</body>")
        fileWriter.WriteLine("</html>")
        ' Once the writer is closed here, no further HTML_ routine can use it.
        fileWriter.Close()
    End Sub

    Public Sub HTML_RigaVuota(ByRef fileWriter As System.IO.StreamWriter, Optional ByVal nrighe As Integer = 1)
        On Error Resume Next
        Dim str As String = "<br />"
        ' At least one break is always written: nrighe 3 gives three <br /> tags, while 0 or a
        ' negative value still gives one.
        If nrighe > 1 Then
            For i = 2 To nrighe
                str = str & "<br />"
            Next
        End If
        fileWriter.WriteLine(str)
    End Sub

    Public Sub HTML_RigaDiTestoGrassetto(ByRef fileWriter As System.IO.StreamWriter, ByVal testo As String)
        On Error Resume Next
        fileWriter.WriteLine("<br /><b>" & testo & "</b><br />")
    End Sub

    Public Sub HTML_CommentoCorsivo(ByRef fileWriter As System.IO.StreamWriter, ByVal commento As String)
        On Error Resume Next
        fileWriter.WriteLine("<br /><i>" & commento & "</i><br />")
    End Sub

    Public Function HTML_coloreRiga(ByRef coloreRiga As String) As String
        On Error Resume Next
        ' Toggles the caller's variable: whitesmoke becomes white, and any other value, empty
        ' included, becomes whitesmoke. After a reset, successive calls give white, whitesmoke,
        ' white, and the new color reaches the caller through the ByRef argument.
        If coloreRiga = "whitesmoke" Then
            coloreRiga = "white"
        Else
            coloreRiga = "whitesmoke"
        End If
    End Function

#Region "Funzioni specifiche per le tabelle"

    Public Sub HTML_ApriTabella(fileWriter As System.IO.StreamWriter, Optional width As String = "")
        On Error Resume Next
        ' An empty width gives a fixed 930px table. Any other value is inserted as-is, so it must
        ' carry its own unit, such as 50%.
        fileWriter.WriteLine("<table style='width:" & IIf(String.IsNullOrEmpty(width), "930px", width) & "' border='0' cellspacing='0' cellpadding='2' class='CONTENUTILITE'> ")
    End Sub

    Public Sub HTML_FineTabella(ByRef fileWriter As System.IO.StreamWriter)
        On Error Resume Next
        fileWriter.WriteLine("</table> ")
    End Sub

    Public Sub HTML_Apritr(fileWriter As System.IO.StreamWriter, coloreRiga As String)
        On Error Resume Next
        ' Passing the value kept up to date by HTML_coloreRiga gives alternating row backgrounds.
        fileWriter.WriteLine("<tr style='background-color:" & coloreRiga & ";'> ")
    End Sub

    Public Sub HTML_Chiudi_tr(fileWriter As System.IO.StreamWriter)
        On Error Resume Next
        fileWriter.WriteLine("</tr> ")
    End Sub

    Public Sub HTML_Apri_div(fileWriter As System.IO.StreamWriter, Optional width As String = "")
        On Error Resume Next
        ' The default is a fluid width held between 900px and 1400px. A given width replaces all
        ' three settings, so a width of 600px writes <div style='width:600px'>.
        Dim propertyWidth As String = "width:" & IIf(String.IsNullOrEmpty(width), "100%; max-width:1400px; min-width:900px;", width)
        fileWriter.WriteLine(String.Format("<div style='{0}'>", propertyWidth))
    End Sub

    Public Sub HTML_Chiudi_div(fileWriter As System.IO.StreamWriter)
        On Error Resume Next
        fileWriter.WriteLine("</div> ")
    End Sub

    Public ReadOnly Property CheckMarkHeavy As String
        Get
            ' This is an HTML numeric character reference, so it renders as a symbol only when
            ' written into the page, not into plain text.
            Return "&#10004;"
        End Get
    End Property

#End Region

End Module
End Namespace
