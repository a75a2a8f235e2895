' Fills PDF form templates, one chapter at a time, with data read as JSON tables through cl_inail,
' then merges the filled pages into one PDF and saves it. Stampa chooses the chapters and calls
' StampaPaginaSF for each one. StampaPaginaSF reshapes the rows through the matching
' manipoladizionarioPxx function, fills one template copy per row, saves each copy as a separate
' file and calls sbarra to draw image overlays on P04 and P05 pages. Stampa then passes the page
' paths to unisciPagine, and may add a watermark and encryption before the final save. Every
' method runs under On Error Resume Next, so a failing statement is skipped and the next one runs.
Imports TERMOLOG.INAIL
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports Syncfusion.Pdf.Parsing
Imports Syncfusion.Pdf.Security
Imports System.IO
Imports Syncfusion.Pdf.Interactive
Imports BRALEREX.INAIL

Namespace Global.TERMOLOG.INAIL
''' <summary>
''' An instance holds only the demo switch and the Normativa path segment, and StampaPaginaSF resets
''' Normativa on every call, so the same instance can print any number of times.
''' </summary>
Public Class cl_stampa

    ''' <summary>
    ''' When True, Stampa draws a translucent watermark over every page and sets AES encryption on
    ''' the final document before it is saved.
    ''' </summary>
    Public Property demo As Boolean = False
    ''' <summary>
    ''' Path segment placed between "\PDF" and the template or translation file name. StampaPaginaSF
    ''' sets it to "\", so templates resolve to &lt;program
    ''' folder&gt;\inail\PDF\&lt;chapter&gt;.pdf.
    ''' </summary>
    Private Normativa As String


    ''' <summary>
    ''' Appends every PDF in ps, in list order, to a new document, saves the result over the first
    ''' file and returns that same path. With an empty list, ps(0) raises an error that is skipped,
    ''' and the function returns Nothing; Stampa handles that case by checking ListaPath.Count
    ''' afterwards.
    ''' </summary>
    Private Function unisciPagine(ByVal ps As List(Of String)) As String
        On Error Resume Next
        Dim tempDoc = New PdfDocument()
        tempDoc.EnableMemoryOptimization = True
        For Each Fname In ps
            Dim fs As New FileStream(Fname, FileMode.Open)
            Dim lpd As New PdfLoadedDocument(fs)
            PdfDocumentBase.Merge(tempDoc, lpd)
            lpd.Close(True)
        Next
        ' The first page file is overwritten with the whole merged document, while the other page
        ' files stay on disk unchanged.
        tempDoc.Save(ps(0))
        tempDoc.Close(True)
        Return ps(0)
    End Function
    ''' <summary>
    ''' capitolo is "tutto" (all seven chapters, blank pages included), "compilato" (all seven, but
    ''' chapters with no data rows are left out) or a comma list such as "P01,P04". With an empty
    ''' nomeFile the result is saved as inail.pdf in the page folder and then opened. Otherwise it
    ''' is saved to nomeFile and not opened.
    ''' </summary>
    Public Sub Stampa(ByVal id As String, ByVal guid As String, ByVal capitolo As String, Optional ByVal nomeFile As String = "")
        On Error Resume Next
        Dim Path As String
        Dim ListaPath As New List(Of String)
        ' Fixed chapter order walked by both "tutto" and "compilato", and so the page order of the
        ' merged output.
        Dim CapitoliDisponibili() As String = {"P01", "P02", "P03", "P04", "P05", "P06", "P07"}
        Dim pagine As List(Of String)

        ' Only the text before the first colon is kept, so "P03:anything" becomes "P03".
        If capitolo.Contains(":") Then
            capitolo = capitolo.Split(":")(0)
        End If

        ' The status form is shown without blocking. Each branch sets the progress maximum to its
        ' own chapter count before showing it, and the form is closed on both the success path and
        ' the no-pages path.
        Dim frmstatus As New Strumenti.frmStatus
        frmstatus.lblStato.Text = "Compilazione in corso"
        frmstatus.ProgressBar1.Value = 0
        Select Case capitolo
            Case "tutto"
                ' GetUpperBound(0) + 1 is 7 here, which gives one progress step per chapter.
                frmstatus.ProgressBar1.Maximum = CapitoliDisponibili.GetUpperBound(0) + 1
                frmstatus.Show()
                For Each cap In CapitoliDisponibili
                    frmstatus.ProgressBar1.Value = frmstatus.ProgressBar1.Value + 1
                    ' solocomp False: a chapter with no data still yields one blank page from its
                    ' template.
                    pagine = StampaPaginaSF(id, guid, cap, False)
                    For Each p In pagine
                        ListaPath.Add(p)
                    Next
                Next
            Case "compilato"
                frmstatus.ProgressBar1.Maximum = CapitoliDisponibili.GetUpperBound(0) + 1
                frmstatus.Show()
                For Each cap In CapitoliDisponibili
                    frmstatus.ProgressBar1.Value = frmstatus.ProgressBar1.Value + 1
                    ' solocomp True makes StampaPaginaSF return no pages for a chapter whose
                    ' reshaped table has no rows.
                    pagine = StampaPaginaSF(id, guid, cap, True)
                    For Each p In pagine
                        ListaPath.Add(p)
                    Next
                Next
            Case Else
                ' Items are used exactly as written, so "P01, P04" passes " P04", including the
                ' space, as a chapter name. Each item gets one progress step.
                Dim range_capitoli() As String = capitolo.Split(",")
                frmstatus.ProgressBar1.Maximum = range_capitoli.GetUpperBound(0) + 1
                frmstatus.Show()
                For Each cap In range_capitoli


                    frmstatus.ProgressBar1.Value = frmstatus.ProgressBar1.Value + 1
                    pagine = StampaPaginaSF(id, guid, cap, False)
                    For Each p In pagine
                        ListaPath.Add(p)
                    Next
                Next

        End Select
        ' Path receives the merged file path, which is ListaPath(0). It is used afterwards only to
        ' find the folder where inail.pdf is written.
        Path = unisciPagine(ListaPath)
        If ListaPath.Count > 0 Then
            ' The merged file is reopened read/write so the watermark and security settings can be
            ' applied before the final save under a new name.
            Dim fs As New FileStream(ListaPath(0), FileMode.Open, FileAccess.ReadWrite)
            Dim loadedDocument As New PdfLoadedDocument(fs)
            If demo Then
                For Each loadedpage As PdfLoadedPage In loadedDocument.Pages
                    'Draw the watermark in the PDF document
                    Dim graphics As PdfGraphics
                    graphics = loadedpage.Graphics
                    ' The watermark image is loaded from inail\watermark.gif in the program folder
                    ' for every page. It is drawn at 25% opacity and stretched to the page's
                    ' client size.
                    Dim image As PdfImage = New PdfBitmap(System.IO.Path.Combine(Strumenti.Programma.Folder_My(True), "inail\watermark.gif"))
                    graphics.SetTransparency(0.25)
                    graphics.DrawImage(image, 0, 0, loadedpage.Graphics.ClientSize.Width, loadedpage.Graphics.ClientSize.Height)

                Next
                ' Only an owner password and the default permission flags are set here; no user
                ' password is assigned.
                loadedDocument.Security.Algorithm = PdfEncryptionAlgorithm.AES
                loadedDocument.Security.OwnerPassword = "OWNER_PASSWORD_PLACEHOLDER"
                loadedDocument.Security.Permissions = PdfPermissionsFlags.Default
            End If
            ' Save-retry loop. Err.Clear before each attempt makes Err.Number reflect only this
            ' Save. On failure the user can choose Retry, which tries again, or Cancel, which
            ' leaves the loop with nothing saved.
            Do
                Err.Clear()
                If nomeFile = "" Then 'Se non ho un nome di file
                    ' InStrRev is 1-based and Remove is 0-based, so the result keeps the text up
                    ' to and including the last backslash. For example,
                    ' "C:\d\PDF\inail\P01_0_compilato.PDF" has its last "\" at position 15,
                    ' Remove(15) keeps "C:\d\PDF\inail\", and the file is saved as
                    ' "C:\d\PDF\inail\inail.pdf".
                    loadedDocument.Save(Path.Remove(InStrRev(Path, "\")) & "inail.pdf")
                Else
                    loadedDocument.Save(nomeFile)
                End If
                ' Any nonzero Err.Number counts as True here, so any error from either Save call
                ' triggers the prompt.
                If Err.Number Then
                    Dim ris = MsgBox("Non posso salvare il file se il PDF è aperto in un'altra applicazione. ", MsgBoxStyle.RetryCancel Or MsgBoxStyle.Critical)
                    If ris = MsgBoxResult.Retry Then
                        Continue Do
                    End If

                End If
                Exit Do
            Loop

            ' The stream and the document are closed before the file is opened, so the viewer gets
            ' the finished file.
            fs.Close()
            loadedDocument.Close()
            frmstatus.Close()
            If nomeFile = "" Then
                ' Opens the saved file with the program the system associates with .pdf files.
                ' This happens only when the caller gave no file name.
                System.Diagnostics.Process.Start(Path.Remove(InStrRev(Path, "\")) & "inail.pdf")
            End If

        Else
            frmstatus.Close()
        End If
    End Sub

    
    ''' <summary>
    ''' Copies plant, user and requester details from the first P01 row into the first P02 row so
    ''' the P02 template can print them, then returns the same list, changed in place. If a key is
    ''' already present or is missing from P01, the Add fails and is skipped, and the old entry, if
    ''' any, stays. Rows after the first are not touched.
    ''' </summary>
    Private Function manipoladizionarioP02(ByVal diz As List(Of Dictionary(Of String, String)), ByVal p01 As List(Of Dictionary(Of String, String))) As List(Of Dictionary(Of String, String))
        On Error Resume Next
        Dim dizionaridaelaborare As New SortedList(Of String, Dictionary(Of String, String))
        Dim nuovolistadiz As New List(Of Dictionary(Of String, String))
        On Error Resume Next
        ' The INAIL office town and address are joined with one space into a single field, for
        ' example "Town" and "Street 1" give "Town Street 1".
        diz(0).Add("P01_Dip_INAIL_comune", p01(0)("P01_Dip_INAIL_comune") & " " & p01(0)("P01_Dip_INAIL_indirizzo"))
        diz(0).Add("P01_Imp_via", p01(0)("P01_Imp_via"))
        diz(0).Add("P01_Imp_comune", p01(0)("P01_Imp_comune"))
        diz(0).Add("P01_Imp_prov", p01(0)("P01_Imp_prov"))
        diz(0).Add("P01_Imp_cap", p01(0)("P01_Imp_cap"))
        diz(0).Add("P01_Utente_nome", p01(0)("P01_Utente_nome"))
        diz(0).Add("P01_Utente_via", p01(0)("P01_Utente_via"))
        diz(0).Add("P01_Utente_comune", p01(0)("P01_Utente_comune"))
        diz(0).Add("P01_Utente_prov", p01(0)("P01_Utente_prov"))
        diz(0).Add("P01_Utente_cap", p01(0)("P01_Utente_cap"))
        diz(0).Add("P01_Ric_cognome", p01(0)("P01_Ric_cognome"))
        diz(0).Add("P01_Ric_comune", p01(0)("P01_Ric_comune"))
        diz(0).Add("P01_Ric_nome", p01(0)("P01_Ric_nome"))
        diz(0).Add("P01_Ric_prov", p01(0)("P01_Ric_prov"))
        diz(0).Add("P01_Ric_via", p01(0)("P01_Ric_via"))
        diz(0).Add("P01_selTipoRic", p01(0)("P01_selTipoRic"))
        diz(0).Add("P01_selTipoRic_altro", p01(0)("P01_selTipoRic_altro"))
        ' P01_Firma_data is what the 02_Data_aa, 02_Data_mm and 02_Data_gg fields in
        ' StampaPaginaSF split into parts.
        diz(0).Add("P01_Firma_data", p01(0)("P01_Firma_data"))
        diz(0).Add("P01_Utente_piva", p01(0)("P01_Utente_piva"))

        Return diz

    End Function
    ''' <summary>
    ''' Copies five plant fields from P01, then folds every generator row into one dictionary and
    ''' returns a list holding only that dictionary. The first row keeps its own keys. Each later
    ''' row adds its six fields under keys with "/2", "/3" and so on appended, and P03_PotFocTot
    ''' receives the sum of all P03_PotFoc01 values.
    ''' </summary>
    Private Function manipoladizionarioP03(ByVal diz As List(Of Dictionary(Of String, String)), ByVal p01 As List(Of Dictionary(Of String, String))) As List(Of Dictionary(Of String, String))
        On Error Resume Next
        Dim dizionaridaelaborare As New SortedList(Of String, Dictionary(Of String, String))
        Dim nuovolistadiz As New List(Of Dictionary(Of String, String))
        On Error Resume Next
        diz(0).Add("P01_Dip_INAIL_comune", p01(0)("P01_Dip_INAIL_comune") & " " & p01(0)("P01_Dip_INAIL_indirizzo"))
        diz(0).Add("P01_Imp_via", p01(0)("P01_Imp_via"))
        diz(0).Add("P01_Imp_comune", p01(0)("P01_Imp_comune"))
        diz(0).Add("P01_Imp_prov", p01(0)("P01_Imp_prov"))
        diz(0).Add("P01_Imp_cap", p01(0)("P01_Imp_cap"))

        ' Val reads only a dot as the decimal separator and stops at the first other character.
        ' For example, rows with "100", "50.5" and "30" sum to 180.5, while "50,5" counts as 50.
        Dim tgentot As Double = Val(diz(0)("P03_PotFoc01"))
        nuovolistadiz.Add(diz(0))
        ' The caller's list loses its first row here. The loop then walks only the remaining
        ' generators, writing them into the first row's dictionary, which is the same object as
        ' nuovolistadiz(0).
        diz.RemoveAt(0)
        Dim gen As Integer = 2
        For Each ele In diz
            ' For the second generator this gives keys such as "P03_Costruttore01/2".
            ' StampaPaginaSF chooses the "bis" template when a "/6" key exists, that is, when
            ' there are six or more generators.
            nuovolistadiz(0).Add("P03_selTipoGen01/" & gen.ToString, ele("P03_selTipoGen01"))
            nuovolistadiz(0).Add("P03_Costruttore01/" & gen.ToString, ele("P03_Costruttore01"))
            nuovolistadiz(0).Add("P03_NumeroFab01/" & gen.ToString, ele("P03_NumeroFab01"))
            nuovolistadiz(0).Add("P03_PresFab01/" & gen.ToString, ele("P03_PresFab01"))
            nuovolistadiz(0).Add("P03_selTipoFluido01/" & gen.ToString, ele("P03_selTipoFluido01"))
            nuovolistadiz(0).Add("P03_PotFoc01/" & gen.ToString, ele("P03_PotFoc01"))
            tgentot = tgentot + Val(ele("P03_PotFoc01"))
            gen += 1
        Next

        nuovolistadiz(0).Add("P03_PotFocTot", tgentot.ToString)
        Return nuovolistadiz
    End Function

    ''' <summary>
    ''' Keeps one row for each distinct P04_Rif_Gen value, namely the first row seen with it, and
    ''' returns them ordered by that value through the SortedList. For example, rows with references
    ''' "2", "1", "2" give two rows, for "1" and then "2", and the second "2" row is dropped. The
    ''' capitolo parameter is not read.
    ''' </summary>
    Private Function manipoladizionarioP04(ByVal diz As List(Of Dictionary(Of String, String)), ByVal capitolo As String) As List(Of Dictionary(Of String, String))
        On Error Resume Next
        Dim dizionaridaelaborare As New SortedList(Of String, Dictionary(Of String, String))
        Dim nuovolistadiz As New List(Of Dictionary(Of String, String))
        Dim temparrayoldparnameold(0) As String
        Dim temparrayoldparname(0) As String
        Dim ele As Dictionary(Of String, String)
        Dim temparrayoldparnameJ As String

        For Each ele In diz
            ' The key is the reference followed by "|", for example "3|". Splitting on "|" later
            ' gives back "3" as element 0.
            temparrayoldparnameJ = ele("P04_Rif_Gen") & "|"
            If Not dizionaridaelaborare.ContainsKey(temparrayoldparnameJ) Then
                dizionaridaelaborare.Add(temparrayoldparnameJ, ele)
            End If
        Next

        Dim gen As Integer = 1
        Dim indice As Integer = 0
        ' Because each key is unique, every entry after the first goes through the Else branch.
        ' With gen at 1 and indice reset to 1, the padding loop there runs from 1 to 0 and adds
        ' nothing, so the output is exactly the deduplicated rows in key order.
        For Each saf In dizionaridaelaborare
            If nuovolistadiz.Count = 0 Then
                temparrayoldparnameold = saf.Key.Split("|")
                nuovolistadiz.Add(saf.Value)
                indice = 1
                ele = saf.Value
            Else
                temparrayoldparname = saf.Key.Split("|")
                If temparrayoldparname(0) = temparrayoldparnameold(0) Then
                    nuovolistadiz.Add(saf.Value)
                    indice = indice + 1
                Else

                    temparrayoldparnameold = saf.Key.Split("|")
                    For indiceaggiuntivo = indice To gen - 1
                        nuovolistadiz.Add(New Dictionary(Of String, String))
                    Next

                    nuovolistadiz.Add(saf.Value)
                    ele = saf.Value
                    indice = 1

                End If
            End If

        Next

        Return nuovolistadiz
    End Function


    ''' <summary>
    ''' Builds the single P06 row. It copies owner, plant and requester data from P01, then lists
    ''' every pressure vessel from P04 and P05 that qualifies, numbered "01", "02" and so on. An
    ''' empty P06 table is returned unchanged, so no P01 or vessel data is added in that case.
    ''' </summary>
    Private Function manipoladizionarioP06(ByVal diz As List(Of Dictionary(Of String, String)), ByVal p01 As List(Of Dictionary(Of String, String)), ByVal p05 As List(Of Dictionary(Of String, String)), ByVal p04 As List(Of Dictionary(Of String, String))) As List(Of Dictionary(Of String, String))
        On Error Resume Next
        Dim dizionaridaelaborare As New SortedList(Of String, Dictionary(Of String, String))
        Dim nuovolistadiz As New List(Of Dictionary(Of String, String))
        If diz.Count = 0 Then Return diz
        diz(0).Add("P01_Dip_INAIL_comune", p01(0)("P01_Dip_INAIL_comune"))
        diz(0).Add("P01_Dip_INAIL_indirizzo", p01(0)("P01_Dip_INAIL_indirizzo"))

        ' The part before the first comma is the street and the second part is the house number.
        ' For example, "Via Roma, 12" gives "Via Roma" and " 12", keeping the leading space. With
        ' no comma, only the street is added.
        Dim temp() As String = p01(0)("P01_Imp_via").Split(",")
        If temp.Length > 0 Then diz(0).Add("P01_Imp_via", temp(0)) ' Da catturare    Impianto
        If temp.Length > 1 Then diz(0).Add("P06_Civico", temp(1)) ' Da catturare    Civico
        diz(0).Add("P01_Imp_comune", p01(0)("P01_Imp_comune"))
        diz(0).Add("P01_Imp_prov", p01(0)("P01_Imp_prov"))
        diz(0).Add("P01_Imp_cap", p01(0)("P01_Imp_cap"))
        diz(0).Add("P01_Utente_nome", p01(0)("P01_Utente_nome"))
        diz(0).Add("P01_Utente_via", p01(0)("P01_Utente_via"))
        diz(0).Add("P01_Utente_comune", p01(0)("P01_Utente_comune"))
        diz(0).Add("P01_Utente_prov", p01(0)("P01_Utente_prov"))
        diz(0).Add("P01_Utente_cap", p01(0)("P01_Utente_cap"))

        diz(0).Add("P01_Ric_comune", p01(0)("P01_Ric_comune")) 'Da catturare    Comune
        ' Unlike the P02 copy, the requester name and surname are joined here into one field.
        diz(0).Add("P01_Ric_nome", p01(0)("P01_Ric_nome") & " " & p01(0)("P01_Ric_cognome")) 'Da catturare    Nome COgnome
        diz(0).Add("P01_Ric_ditta", p01(0)("P01_Ric_ditta")) 'Da catturare    Ditta
        diz(0).Add("P01_Ric_prov", p01(0)("P01_Ric_prov")) 'Da catturare    Provincia
        diz(0).Add("P01_Ric_via", p01(0)("P01_Ric_via")) 'Da catturare    Via civico
        diz(0).Add("P01_Ric_tel", p01(0)("P01_Ric_tel")) 'Da catturare    telefono
        diz(0).Add("P01_Ric_fax", p01(0)("P01_Ric_fax")) 'Da catturare    fax
        diz(0).Add("P01_Ric_piva", p01(0)("P01_Ric_piva")) 'Da catturare    piva
        diz(0).Add("P01_Ric_pec", p01(0)("P01_Ric_pec"))

        ' The counter is shared by the P04 and P05 loops, so P05 vessels continue the numbering
        ' after the P04 ones. A tenth vessel produces key P06Fab10, which makes StampaPaginaSF use
        ' the "bis" template.
        Dim idvaso As Integer = 1
        For Each ele In p04
            ' Only P04 rows whose P04_selVaso is "002" are considered. P05 rows below are all
            ' considered.
            If ele("P04_selVaso") = "002" Then
                ' Commas become dots so Val reads decimals. A product below 50 skips the vessel
                ' whatever its capacity. Otherwise the category is I, becomes II from 200, III
                ' from 1000 or when capacity exceeds 750, and IV from 3000, checked last so it
                ' wins. For example: 3 × 20 = 60 gives I; 0.5 × 800 = 400 gives III because of
                ' capacity; 2 × 1600 = 3200 gives IV.
                Dim prodotto = Val(ele("P04_VC_PresPT").Replace(",", ".")) * Val(ele("P04_VC_CapTot").Replace(",", "."))
                If prodotto >= 50 Then
                    Dim cat As String = "I"
                    If prodotto >= 200 Then cat = "II"
                    If prodotto >= 1000 Or Val(ele("P04_VC_CapTot").Replace(",", ".")) > 750 Then cat = "III"
                    If prodotto >= 3000 Then cat = "IV"

                    ' Format(idvaso, "00") pads the number to two digits, so the first vessel
                    ' writes P06Fab01, P06_NumFab01 and so on. A repeated key fails the Add and is
                    ' skipped.
                    diz(0).Add("P06Fab" & Format(idvaso, "00"), ele("P04_VC_Fabbricante"))
                    diz(0).Add("P06_NumFab" & Format(idvaso, "00"), ele("P04_VC_Nfabbrica"))
                    diz(0).Add("P06_p_targa" & Format(idvaso, "00"), ele("P04_VC_PresPT"))
                    diz(0).Add("P06_tm" & Format(idvaso, "00"), ele("P04_DSTtemp"))
                    diz(0).Add("P06_vn" & Format(idvaso, "00"), ele("P04_VC_CapTot"))
                    diz(0).Add("P06_cat" & Format(idvaso, "00"), cat)
                    idvaso += 1
                End If
            End If

        Next

        ' Same category rule as for P04, but using P05_PresTarga and P05_Cap_Vasi, and with
        ' temperature taken from P05_VC_TS.
        For Each ele In p05
            Dim prodotto = Val(ele("P05_PresTarga").Replace(",", ".")) * Val(ele("P05_Cap_Vasi").Replace(",", "."))
            If prodotto >= 50 Then
                Dim cat As String = "I"
                If prodotto >= 200 Then cat = "II"
                If prodotto >= 1000 Or Val(ele("P05_Cap_Vasi").Replace(",", ".")) > 750 Then cat = "III"
                If prodotto >= 3000 Then cat = "IV"


                diz(0).Add("P06Fab" & Format(idvaso, "00"), ele("P05_VC_Fabbricante"))
                diz(0).Add("P06_NumFab" & Format(idvaso, "00"), ele("P05_VC_Nfabbrica"))
                diz(0).Add("P06_p_targa" & Format(idvaso, "00"), ele("P05_PresTarga"))
                diz(0).Add("P06_tm" & Format(idvaso, "00"), ele("P05_VC_TS"))
                diz(0).Add("P06_vn" & Format(idvaso, "00"), ele("P05_Cap_Vasi"))
                diz(0).Add("P06_cat" & Format(idvaso, "00"), cat)
                idvaso += 1
            End If

        Next

        Return diz

    End Function

    ''' <summary>
    ''' Packs the rows six to a page. Each output dictionary holds up to six rows, with every key
    ''' suffixed by the row's position 1 to 6. For example, 8 rows give two dictionaries, the first
    ''' with suffixes 1 to 6 and the second with 1 and 2. The capitolo parameter is not read.
    ''' </summary>
    Private Function manipoladizionarioP05(ByVal diz As List(Of Dictionary(Of String, String)), ByVal capitolo As String) As List(Of Dictionary(Of String, String))
        On Error Resume Next
        Dim dizionaridaelaborare As New SortedList(Of String, Dictionary(Of String, String))
        Dim nuovolistadiz As New List(Of Dictionary(Of String, String))
        Dim parziale As New Dictionary(Of String, String)

        On Error Resume Next
        Dim perpagina As Integer = 0
        ' Six matches the six slots that sbarra checks and blanks out on P05 pages.
        perpagina = 6
        Dim search As Integer = 0
        Dim indice As Integer = 1

        For Each ele In diz
            ' search is 0, 6, 12 and so on at the start of each group. The finished group is
            ' stored and a new dictionary starts, with the position reset to 1.
            If search Mod perpagina = 0 Then
                indice = 1
                If parziale.Count > 0 Then nuovolistadiz.Add(parziale)
                parziale = New Dictionary(Of String, String)
            End If
            For Each ee In ele
                ' For example, key "P05_PresTarga" of the third row in a group becomes
                ' "P05_PresTarga3".
                parziale.Add(ee.Key + indice.ToString, ee.Value)
            Next
            indice += 1
            search += 1
        Next
        ' Stores the last, possibly partial, group that the loop leaves behind.
        If parziale.Count > 0 Then nuovolistadiz.Add(parziale)
        Return nuovolistadiz

    End Function


    ''' <summary>
    ''' Produces the filled pages for one chapter and returns their file paths in row order. P01 is
    ''' always read because other chapters copy fields from it. The chapter's rows are reshaped, a
    ''' translation map from form field name to data key is loaded, and then each row fills its own
    ''' copy of the template. That copy is flattened, saved as
    ''' &lt;chapter&gt;_&lt;row&gt;_compilato.PDF and passed to sbarra.
    ''' </summary>
    Private Function StampaPaginaSF(ByVal id_registrati As String, ByVal guid As String, ByVal capitolo As String, ByVal solocomp As Boolean) As List(Of String)
        On Error Resume Next
        Dim Path = System.IO.Path.Combine(Strumenti.Programma.Folder_My(True), "inail")
        Dim pdfdiv As PdfLoadedDocument
        Dim ctrl As Boolean
        Dim ClauseWhere As String = ""
        Dim PathList As New List(Of String)
        Dim inail As cl_inail = cl_inail.IstanzaINAIL
        Dim jsonSetting = New Newtonsoft.Json.JsonSerializerSettings()
        Dim dizionariotraduzione As Dictionary(Of String, String)
        Dim listadizionario As New List(Of Dictionary(Of String, String))
        Dim listadizionarioP01 As New List(Of Dictionary(Of String, String))
        Dim listadizionarioP05 As New List(Of Dictionary(Of String, String))
        Dim listadizionarioP04 As New List(Of Dictionary(Of String, String))
        Normativa = "\"

        ' A table is accepted only if it is non-empty, not "null" and starts with "{" or "[". A
        ' single object is wrapped in brackets so both shapes deserialize as a list of string
        ' dictionaries.
        Dim dizionariodatastringa As String = inail.ReadTable("P01")
        If dizionariodatastringa IsNot Nothing AndAlso dizionariodatastringa <> "" And dizionariodatastringa <> "null" And (dizionariodatastringa.StartsWith("{") Or dizionariodatastringa.StartsWith("[")) Then
            If dizionariodatastringa.StartsWith("{") Then
                dizionariodatastringa = "[" & dizionariodatastringa & "]"
            End If
            listadizionarioP01 = Newtonsoft.Json.JsonConvert.DeserializeObject(dizionariodatastringa, Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
            ' The user name becomes "surname name" in the P01 copy used by the other chapters, so
            ' the copies into P02 and P06 carry the full name.
            listadizionarioP01(0)("P01_Utente_nome") = listadizionarioP01(0)("P01_Utente_cognome") & " " & listadizionarioP01(0)("P01_Utente_nome")
        End If

        ' If the chapter's table is not valid, listadizionario stays an empty list.
        dizionariodatastringa = inail.ReadTable(capitolo)
        If dizionariodatastringa IsNot Nothing AndAlso dizionariodatastringa <> "" And dizionariodatastringa <> "null" And (dizionariodatastringa.StartsWith("{") Or dizionariodatastringa.StartsWith("[")) Then
            If dizionariodatastringa.StartsWith("{") Then
                dizionariodatastringa = "[" & dizionariodatastringa & "]"
            End If
            listadizionario = Newtonsoft.Json.JsonConvert.DeserializeObject(dizionariodatastringa, Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
            If listadizionario Is Nothing Then
                listadizionario = New List(Of Dictionary(Of String, String))
            End If
        End If

        If capitolo = "P01" Then
            ' The chapter's own P01 data is a separate deserialization, so the same
            ' surname-plus-name joining is repeated here.
            listadizionario(0)("P01_Utente_nome") = listadizionario(0)("P01_Utente_cognome") & " " & listadizionario(0)("P01_Utente_nome")
        ElseIf capitolo = "P02" Then
            listadizionario = manipoladizionarioP02(listadizionario, listadizionarioP01)
        ElseIf capitolo = "P03" Then
            listadizionario = manipoladizionarioP03(listadizionario, listadizionarioP01)
        ElseIf capitolo = "P04" Then
            listadizionario = manipoladizionarioP04(listadizionario, capitolo)
        ElseIf capitolo = "P05" Then
            listadizionario = manipoladizionarioP05(listadizionario, capitolo)
        ElseIf capitolo = "P06" Then

            ' P06 lists vessels, so it also needs the P05 and P04 tables, which are read and
            ' accepted with the same rules as above.
            Dim dizionariodatastringaP05 = inail.ReadTable("P05")
            If dizionariodatastringaP05 IsNot Nothing AndAlso dizionariodatastringaP05 <> "" And dizionariodatastringaP05 <> "null" And (dizionariodatastringaP05.StartsWith("{") Or dizionariodatastringaP05.StartsWith("[")) Then
                If dizionariodatastringaP05.StartsWith("{") Then
                    dizionariodatastringaP05 = "[" & dizionariodatastringaP05 & "]"
                End If
                listadizionarioP05 = Newtonsoft.Json.JsonConvert.DeserializeObject(dizionariodatastringaP05, Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
                If listadizionarioP05 Is Nothing Then
                    listadizionarioP05 = New List(Of Dictionary(Of String, String))
                End If
            End If
            Dim dizionariodatastringaP04 = inail.ReadTable("P04")
            If dizionariodatastringaP04 IsNot Nothing AndAlso dizionariodatastringaP04 <> "" And dizionariodatastringaP04 <> "null" And (dizionariodatastringaP04.StartsWith("{") Or dizionariodatastringaP04.StartsWith("[")) Then
                If dizionariodatastringaP04.StartsWith("{") Then
                    dizionariodatastringaP04 = "[" & dizionariodatastringaP04 & "]"
                End If
                listadizionarioP04 = Newtonsoft.Json.JsonConvert.DeserializeObject(dizionariodatastringaP04, Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]"))
                If listadizionarioP04 Is Nothing Then
                    listadizionarioP04 = New List(Of Dictionary(Of String, String))
                End If
            End If

            listadizionario = manipoladizionarioP06(listadizionario, listadizionarioP01, listadizionarioP05, listadizionarioP04)
        End If

        ' In "compilato" mode a chapter with no rows produces no page at all.
        If solocomp = True And listadizionario.Count = 0 Then Return PathList


        ' Otherwise one empty dictionary is added so the loop below still runs once and saves a
        ' blank template.
        If listadizionario Is Nothing OrElse listadizionario.Count = 0 Then
            listadizionario.Add(New Dictionary(Of String, String))
        End If

        ' The translation map is a JSON dictionary from form field name to data key. A data key
        ' may end in "_N" to read row N instead of the current row.
        Dim sr As StreamReader = New StreamReader(Path & "\PDF" & Normativa & "Raccolta R9_conv_ita.txt")
        Dim line As String = sr.ReadToEnd()
        sr.Close()
        sr.Dispose()
        dizionariotraduzione = Newtonsoft.Json.JsonConvert.DeserializeObject(line, Type.GetType("System.Collections.Generic.Dictionary`2[System.String,System.String]"))
        ' The loop runs once per row, from index 0 to penultimo, and each pass produces one page
        ' file.
        Dim penultimo As Integer = listadizionario.Count - 1
        If penultimo = -1 Then penultimo = 0
        ' moltiplicatore stays 0 and vecchioelemento stays False in this method. The "_N" formula
        ' below therefore reduces to N, and unsuffixed fields read the current row.
        Dim moltiplicatore As Integer = 0
        Dim vecchioelemento As Boolean = False
        Dim numero_elemento As Integer = 0
        Dim numero_totale_elementi As Integer = 0
        Dim counter As Integer = 0
        Dim keycounteritem As String = ""
        Dim id_componente_itemold As String = ""
        Dim idxmoltiplicatore As Integer = 0
        Dim conteggioelemento As Integer = 0
        Dim minacciaindiceritorno As Integer = 0
        ' Flags filled by the P03 pre-pass that drive the summary checkboxes. They only ever
        ' become True, so once set they stay True for later rows in the same call.
        Dim GiaStampatoGenerico As Boolean = False
        Dim GiaStampatoGenerico2 As Boolean = False
        Dim GiaStampatoGenerico3 As Boolean = False
        Dim GiaStampatoGenerico4 As Boolean = False
        Dim GiaStampatoGenerico5 As Boolean = False
        Dim GiaStampatoCombustibile1 As Boolean = False
        Dim GiaStampatoCombustibile2 As Boolean = False
        Dim GiaStampatoCombustibile3 As Boolean = False
        Dim GiaStampatoCombustibile4 As Boolean = False
        Dim GiaStampatoCombustibile5 As Boolean = False
        Dim GiaStampatoCombustibile6 As Boolean = False
        Dim GiaStampatoCombustibile7 As Boolean = False
        Dim GiaStampatoCombustibile8 As Boolean = False
        Dim GiaStampatoCombustibile9 As Boolean = False


        For padre As Integer = 0 To penultimo
            numero_elemento = numero_elemento + 1
            Select Case capitolo


                Case "P03"
                    ' Six or more generators, marked by the "/6" key from manipoladizionarioP03,
                    ' select the "bis" template.
                    If listadizionario(0).ContainsKey("P03_PotFoc01/6") Then
                        pdfdiv = New PdfLoadedDocument(Path & "\PDF" & Normativa & capitolo & "bis.pdf")
                    Else
                        pdfdiv = New PdfLoadedDocument(Path & "\PDF" & Normativa & capitolo & ".pdf")
                    End If

                Case "P06"
                    If listadizionario(0).ContainsKey("P06Fab10") Then
                        pdfdiv = New PdfLoadedDocument(Path & "\PDF" & Normativa & capitolo & "bis.pdf")
                    Else
                        pdfdiv = New PdfLoadedDocument(Path & "\PDF" & Normativa & capitolo & ".pdf")
                    End If
                Case Else
                    pdfdiv = New PdfLoadedDocument(Path & "\PDF" & Normativa & capitolo & ".pdf")
            End Select

            Dim ListaPath = New List(Of String)
            Dim form As PdfLoadedForm = pdfdiv.Form
            ' The fields are copied into a SortedList keyed by name, so both passes handle them in
            ' name order. A duplicate name fails the Add and only the first field with that name
            ' is kept.
            Dim LFC As PdfLoadedFormFieldCollection = New PdfLoadedFormFieldCollection(form)
            form.SetDefaultAppearance(False)
            Dim pippo As New SortedList(Of String, PdfLoadedField)


            For Each field As PdfLoadedField In LFC
                pippo.Add(field.Name, field)
            Next

            Dim indicearray As Integer = padre

            ctrl = False

            ' P03 pre-pass. It records which generator type codes and fuel codes appear anywhere
            ' in the row, so the summary checkboxes "03_Gen_cod1..5" and "03_Gen_cod com1..9" can
            ' be ticked in the main pass whatever their sort position.
            If capitolo = "P03" Then
                For Each campo In pippo
                    Dim fieldLoaded = campo.Value
                    Dim value = ""
                    Dim field1 As String = fieldLoaded.Name
                    field1 = field1.Replace(Chr(144), Chr(146))
                    If Not dizionariotraduzione.TryGetValue(field1, value) Then
                        value = ""
                    End If
                    If field1.StartsWith("03_Gen_cod /") Then
                        Dim kind As String = ""

                        listadizionario(indicearray).TryGetValue(value, kind)

                        Select Case kind
                            Case Is = "001"
                                GiaStampatoGenerico = True

                            Case Is = "002"
                                GiaStampatoGenerico2 = True

                            Case Is = "003"
                                GiaStampatoGenerico3 = True

                            Case Is = "004"
                                GiaStampatoGenerico4 = True

                            Case Is = "005"
                                GiaStampatoGenerico5 = True

                        End Select

                    End If
                    If field1.StartsWith("03_Gen_cod comb /") Then
                        Dim kind As String = ""

                        listadizionario(indicearray).TryGetValue(value, kind)

                        Select Case kind
                            Case Is = "001"
                                GiaStampatoCombustibile1 = True

                            Case Is = "002"
                                GiaStampatoCombustibile2 = True

                            Case Is = "003"
                                GiaStampatoCombustibile3 = True

                            Case Is = "004"
                                GiaStampatoCombustibile4 = True

                            Case Is = "005"
                                GiaStampatoCombustibile5 = True

                            Case Is = "006"
                                GiaStampatoCombustibile6 = True

                            Case Is = "007"
                                GiaStampatoCombustibile7 = True

                            Case Is = "008"
                                ' Fuel code "008" sets the flag for box 9, matching the digit "9"
                                ' written for that code in the main pass. No code sets box 8.
                                GiaStampatoCombustibile9 = True


                        End Select
                    End If
                Next

            End If

            For Each campo In pippo

                Dim fieldLoaded = campo.Value
                Dim field1 As String
                Dim value = ""
                field1 = fieldLoaded.Name
                ' Field names go through this character substitution before the lookup, so
                ' translation keys must use the replacement character. A field missing from the
                ' map gets the data key "", which finds no data and fills "".
                field1 = field1.Replace(Chr(144), Chr(146))
                If Not dizionariotraduzione.TryGetValue(field1, value) Then
                    value = ""
                End If

                indicearray = padre
                ' A "_N" suffix, checked for N from 1 to 22, is removed from the data key and
                ' selects row N. For example, "P04_VC_PresPT_2" reads "P04_VC_PresPT" from
                ' listadizionario(2). The two-digit suffixes never also match a one-digit test,
                ' because "_11" does not end in "_1".
                If value.EndsWith("_1") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 1
                    value = Left(value, Len(value) - 2)
                ElseIf value.EndsWith("_2") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 2
                    value = Left(value, Len(value) - 2)
                ElseIf value.EndsWith("_3") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 3
                    value = Left(value, Len(value) - 2)
                ElseIf value.EndsWith("_4") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 4
                    value = Left(value, Len(value) - 2)
                ElseIf value.EndsWith("_5") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 5
                    value = Left(value, Len(value) - 2)
                ElseIf value.EndsWith("_6") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 6
                    value = Left(value, Len(value) - 2)
                ElseIf value.EndsWith("_7") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 7
                    value = Left(value, Len(value) - 2)
                ElseIf value.EndsWith("_8") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 8
                    value = Left(value, Len(value) - 2)
                ElseIf value.EndsWith("_9") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 9
                    value = Left(value, Len(value) - 2)
                ElseIf value.EndsWith("_10") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 10
                    value = Left(value, Len(value) - 3)
                ElseIf value.EndsWith("_11") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 11
                    value = Left(value, Len(value) - 3)
                ElseIf value.EndsWith("_12") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 12
                    value = Left(value, Len(value) - 3)
                ElseIf value.EndsWith("_13") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 13
                    value = Left(value, Len(value) - 3)
                ElseIf value.EndsWith("_14") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 14
                    value = Left(value, Len(value) - 3)
                ElseIf value.EndsWith("_15") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 15
                    value = Left(value, Len(value) - 3)
                ElseIf value.EndsWith("_16") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 16
                    value = Left(value, Len(value) - 3)
                ElseIf value.EndsWith("_17") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 17
                    value = Left(value, Len(value) - 3)
                ElseIf value.EndsWith("_18") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 18
                    value = Left(value, Len(value) - 3)
                ElseIf value.EndsWith("_19") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 19
                    value = Left(value, Len(value) - 3)
                ElseIf value.EndsWith("_20") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 20
                    value = Left(value, Len(value) - 3)
                ElseIf value.EndsWith("_21") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 21
                    value = Left(value, Len(value) - 3)
                ElseIf value.EndsWith("_22") Then
                    indicearray = (numero_elemento - 1) * moltiplicatore + 22
                    value = Left(value, Len(value) - 3)
                Else
                    If vecchioelemento Then indicearray = (numero_elemento - 1) * moltiplicatore

                End If
                Dim dato As String = ""

                ' If the selected row does not exist, the field is skipped and keeps its template
                ' content. With one row, for example, any "_2" field is skipped.
                If indicearray > listadizionario.Count - 1 Then
                    Continue For
                End If

                ' ctrl records that at least one field matched an existing row, which decides
                ' whether the page is saved.
                ctrl = True
                If Not listadizionario(indicearray).TryGetValue(value, dato) Then
                    dato = ""
                End If

                ' A field whose name contains "data", in any letter case, and whose value has
                ' three dash-separated parts gets the parts reversed, so "yyyy-mm-dd" becomes
                ' "dd-mm-yyyy".
                If field1.ToLower.Contains("data") Then
                    Dim datasplit() As String = dato.Split("-")
                    If datasplit.GetUpperBound(0) = 2 Then
                        dato = datasplit(2) & "-" & datasplit(1) & "-" & datasplit(0)
                    End If

                Else
                    Dim datasplit(0) As String
                End If

                Select Case field1

                    ' The requester role code from P01_selTipoRic becomes a label, and "004" takes
                    ' the free text from P01_selTipoRic_altro. Any other code leaves the value
                    ' already looked up.
                    Case "01_Denunc_qual", "02_Denunc_qual"
                        Dim isutente As String = ""

                        If indicearray > listadizionario.Count - 1 Then
                            dato = ""
                        Else
                            listadizionario(indicearray).TryGetValue("P01_selTipoRic", isutente)
                            Select Case isutente

                                Case "001"
                                    dato = "Installatore"
                                Case "002"
                                    dato = "Utente"
                                Case "003"
                                    dato = "Amministratore del Condominio"
                                Case "004"
                                    Dim valore_qualifica As String = ""
                                    listadizionario(indicearray).TryGetValue("P01_selTipoRic_altro", valore_qualifica)
                                    dato = valore_qualifica
                                Case Else

                            End Select
                        End If


                    ' These three fields re-read the raw P01_Firma_data, replacing the reversed
                    ' value from the date rule above. Parts 0, 1 and 2 of the dash split go to
                    ' _aa, _mm and _gg respectively. A value without exactly three parts is
                    ' written whole.
                    Case "02_Data_aa"

                        If indicearray > listadizionario.Count - 1 Then
                            dato = ""
                        Else
                            listadizionario(indicearray).TryGetValue("P01_Firma_data", dato)
                        End If
                        Dim datasplit() As String = dato.Split("-")
                        If datasplit.Length = 3 Then dato = datasplit(0)
                    Case "02_Data_mm"

                        If indicearray > listadizionario.Count - 1 Then
                            dato = ""
                        Else
                            listadizionario(indicearray).TryGetValue("P01_Firma_data", dato)
                        End If
                        Dim datasplit() As String = dato.Split("-")
                        If datasplit.Length = 3 Then dato = datasplit(1)
                    Case "02_Data_gg"

                        If indicearray > listadizionario.Count - 1 Then
                            dato = ""
                        Else
                            listadizionario(indicearray).TryGetValue("P01_Firma_data", dato)
                        End If
                        Dim datasplit() As String = dato.Split("-")
                        If datasplit.Length = 3 Then dato = datasplit(2)

                    Case "03_Gen_cod"
                        dato = ""
                    Case "03_Gen_cod com"
                        dato = ""
                End Select

                ' A per-generator type code becomes a letter: 001 A, 002 F, 003 G, 004 H, 005 V.
                ' Any other code, or a missing one, blanks the field.
                If field1.StartsWith("03_Gen_cod /") Then
                    Dim kind As String = ""

                    listadizionario(indicearray).TryGetValue(value, kind)

                    Select Case kind

                        Case Is = "001"
                            dato = "A"

                        Case Is = "002"
                            dato = "F"

                        Case Is = "003"
                            dato = "G"

                        Case Is = "004"
                            dato = "H"

                        Case Is = "005"
                            dato = "V"

                        Case Else
                            dato = ""
                    End Select
                End If
                ' A per-generator fuel code becomes a digit, with "008" mapping to "9". Unknown or
                ' missing codes blank the field.
                If field1.StartsWith("03_Gen_cod comb /") Then
                    Dim kind As String = ""

                    listadizionario(indicearray).TryGetValue(value, kind)

                    Select Case kind

                        Case Is = "001"
                            dato = "1"

                        Case Is = "002"
                            dato = "2"

                        Case Is = "003"
                            dato = "3"

                        Case Is = "004"
                            dato = "4"

                        Case Is = "005"
                            dato = "5"

                        Case Is = "006"
                            dato = "6"

                        Case Is = "007"
                            dato = "7"

                        Case Is = "008"
                            dato = "9"


                        Case Else
                            dato = ""

                    End Select
                End If



                ' A "P04_sels..." code becomes a 1-based checkbox item number: "001" leaves
                ' nothing checked, "002" gives item 1, and anything else, including a missing
                ' value, gives item 2.
                If value.StartsWith("P04_sels") Then
                    Dim kind As String = ""

                    listadizionario(indicearray).TryGetValue(value, kind)

                    Select Case kind

                        Case Is = "001"
                            dato = ""

                        Case Is = "002"
                            dato = 1

                        Case Else
                            dato = 2

                    End Select

                End If

                ' These numeric fields are printed with a comma as the decimal separator, so "2.5"
                ' becomes "2,5".
                If value = "P03_PresFab01" Or value = "P03_PotFoc01" Then dato = dato.Replace(".", ",")

                If value = "P04_VA_Dis" Or value = "P04_VC_CapTot" Or value = "P04_VC_Dis" Or value = "P04_VC_DisVS" Or value = "P04_VC_PresP1" Or value = "P04_VC_PresPT" Or value = "P04_VC_PresTar" Or value = "P04_DPTar" Or value = "P04_dDminTsfogo" Or value = "P04_VC_SovrP" Then dato = dato.Replace(".", ",")

                If value = "P05_Disl_Imp" Or value = "P05_Disl_Val" Or value = "P05_PresP1" Or value = "P05_PresTarga" Or value = "P05_VC_TS" Or value = "P05_dPpercvs" Then dato = dato.Replace(".", ",")


                Dim s = fieldLoaded
                ' Buttons are left unchanged.
                If TypeOf s Is PdfLoadedButtonField Then
                    Continue For
                ElseIf TypeOf s Is PdfLoadedCheckBoxField Then

                    'Write the text in the form field
                    If CType(s, PdfLoadedCheckBoxField).Items.Count = 1 Then
                        ' A single-item checkbox is ticked when the value is "True". The P03
                        ' summary boxes are then overridden by the flags from the pre-pass.
                        CType(s, PdfLoadedCheckBoxField).Checked = dato = "True"
                        If field1.StartsWith("03_Gen_cod1") Then
                            CType(s, PdfLoadedCheckBoxField).Checked = GiaStampatoGenerico
                        ElseIf field1.StartsWith("03_Gen_cod2") Then
                            CType(s, PdfLoadedCheckBoxField).Checked = GiaStampatoGenerico2
                        ElseIf field1.StartsWith("03_Gen_cod3") Then
                            CType(s, PdfLoadedCheckBoxField).Checked = GiaStampatoGenerico3
                        ElseIf field1.StartsWith("03_Gen_cod4") Then
                            CType(s, PdfLoadedCheckBoxField).Checked = GiaStampatoGenerico4
                        ElseIf field1.StartsWith("03_Gen_cod5") Then
                            CType(s, PdfLoadedCheckBoxField).Checked = GiaStampatoGenerico5
                        ElseIf field1.StartsWith("03_Gen_cod com1") Then
                            CType(s, PdfLoadedCheckBoxField).Checked = GiaStampatoCombustibile1
                        ElseIf field1.StartsWith("03_Gen_cod com2") Then
                            CType(s, PdfLoadedCheckBoxField).Checked = GiaStampatoCombustibile2
                        ElseIf field1.StartsWith("03_Gen_cod com3") Then
                            CType(s, PdfLoadedCheckBoxField).Checked = GiaStampatoCombustibile3
                        ElseIf field1.StartsWith("03_Gen_cod com4") Then
                            CType(s, PdfLoadedCheckBoxField).Checked = GiaStampatoCombustibile4
                        ElseIf field1.StartsWith("03_Gen_cod com5") Then
                            CType(s, PdfLoadedCheckBoxField).Checked = GiaStampatoCombustibile5
                        ElseIf field1.StartsWith("03_Gen_cod com6") Then
                            CType(s, PdfLoadedCheckBoxField).Checked = GiaStampatoCombustibile6
                        ElseIf field1.StartsWith("03_Gen_cod com7") Then
                            CType(s, PdfLoadedCheckBoxField).Checked = GiaStampatoCombustibile7
                        ElseIf field1.StartsWith("03_Gen_cod com8") Then
                            CType(s, PdfLoadedCheckBoxField).Checked = GiaStampatoCombustibile8
                        ElseIf field1.StartsWith("03_Gen_cod com9") Then
                            CType(s, PdfLoadedCheckBoxField).Checked = GiaStampatoCombustibile9
                        End If

                    Else


                        ' In multi-item checkbox groups, a key containing "_opt" maps "True" to
                        ' item 1 and anything else to item 2, provided the row has data and the
                        ' value is not "-1". "_nopt" swaps the two items. Val then picks the
                        ' 1-based item, so "002" checks Items(1). "-1" or "" checks nothing.
                        If value.Contains("_opt") Then
                            If dato = "True" Then
                                dato = "001"
                            Else
                                If indicearray < listadizionario.Count Then
                                    If listadizionario(indicearray).Count > 0 Then
                                        If dato <> "-1" Then
                                            dato = "002"
                                        End If
                                    End If
                                End If
                            End If
                        ElseIf value.Contains("_nopt") Then
                            If dato = "True" Then
                                dato = "002"
                            Else
                                If indicearray < listadizionario.Count Then
                                    If listadizionario(indicearray).Count > 0 Then
                                        If dato <> "-1" Then
                                            dato = "001"
                                        End If
                                    End If
                                End If
                            End If
                        End If
                        If Val(dato) > 0 Then
                            CType(s, PdfLoadedCheckBoxField).Items(Val(dato) - 1).Checked = True
                        End If


                    End If
                ElseIf TypeOf s Is PdfLoadedChoiceField Then

                    ' Choice, combo box and list box fields are not filled.
                    s = s


                ElseIf TypeOf s Is PdfLoadedComboBoxField Then

                    s = s


                ElseIf TypeOf s Is PdfLoadedListBoxField Then

                    s = s


                ElseIf TypeOf s Is PdfLoadedRadioButtonListField Then


                    ' Radio lists follow the same "_opt" rule as checkbox groups and then check
                    ' the 1-based item given by Val(dato).
                    If value.Contains("_opt") Then
                        If dato = "True" Then
                            dato = "001"
                        Else
                            If indicearray < listadizionario.Count Then
                                If listadizionario(indicearray).Count > 0 Then
                                    If dato <> "-1" Then
                                        dato = "002"
                                    End If
                                End If
                            End If
                        End If
                    End If
                    If Val(dato) > 0 Then
                        CType(s, PdfLoadedRadioButtonListField).Items(Val(dato) - 1).Checked = True
                    End If


                ElseIf TypeOf s Is PdfLoadedTextBoxField Then

                    ' The text is written with one trailing space, so an empty value becomes " ".
                    CType(s, PdfLoadedTextBoxField).Text = dato & " "
                    s.Export = True

                ElseIf TypeOf s Is PdfLoadedStyledField Then

                ElseIf TypeOf s Is PdfLoadedStateField Then

                ElseIf TypeOf s Is PdfLoadedSignatureField Then
                ElseIf TypeOf s Is PdfLoadedRadioButtonListField Then
                    Continue For
                End If
            Next
            ' A page is kept when any field matched a row, and COPERTINA and
            ' ISTRUZIONICOMPILAZIONE pages are kept regardless. Flattening turns the fields into
            ' fixed page content before the save. The file name uses the row index, so the third
            ' row of P04 becomes "P04_2_compilato.PDF".
            If ctrl Or capitolo = "COPERTINA" Or capitolo = "ISTRUZIONICOMPILAZIONE" Then
                If Not form Is Nothing Then
                    form.Flatten = True
                End If
                pdfdiv.Save(Path & "\PDF\inail\" & capitolo & "_" & padre & "_compilato.PDF")
                PathList.Add(Path & "\PDF\inail\" & capitolo & "_" & padre & "_compilato.PDF")
                pdfdiv.Close()
                ' sbarra reopens the file just saved and draws overlays chosen from the row at
                ' indicearray, which holds the index left by the last field handled in the main
                ' pass.
                sbarra(capitolo, padre, listadizionario(indicearray))
            Else
                ' A page where no field matched a row is discarded and not added to the returned
                ' list.
                pdfdiv.Close()
            End If
        Next

        Return PathList

    End Function
    'Attenzione non funzioa con più fogli
    Private Sub sbarra(ByVal capitolo As String, ByVal i As Integer, ByVal dizionario As Dictionary(Of String, String))
        ' Rebuilds the page path the same way StampaPaginaSF saved it. Only chapters P04 and P05
        ' get overlays, all drawn on the first page at 0.9 opacity with Darken blending and
        ' stretched to the full client size.
        On Error Resume Next
        Dim immag As PdfImage
        Dim Path = System.IO.Path.Combine(Strumenti.Programma.Folder_My(True), "inail", "PDF\inail", capitolo & "_" & i & "_compilato.PDF")
        Select Case capitolo
            Case "P04"
                Dim pdf As PdfLoadedDocument = New PdfLoadedDocument(Path)
                Dim gr As PdfGraphics = pdf.Pages(0).Graphics
                ' The base image is P04_01 when P04_selVaso is "002" and P04_02 otherwise. P04_03
                ' is added when P04_V3VDiam is zero or empty (Val("") is 0), P04_05 when
                ' P04_VSCPortata is zero or empty, P04_04 when P04_DCMan is empty, and P04_06 when
                ' P04_sels_CSAllAcu is "001".
                If dizionario("P04_selVaso") = "002" Then
                    immag = New PdfBitmap(System.IO.Path.Combine(Strumenti.Programma.Folder_My(True), "inail\PDF\P04_01.png"))
                Else
                    immag = New PdfBitmap(System.IO.Path.Combine(Strumenti.Programma.Folder_My(True), "inail\PDF\P04_02.png"))
                End If

                gr.SetTransparency(0.9, 0.9, PdfBlendMode.Darken)
                gr.DrawImage(immag, 0, 0, pdf.Pages(0).Graphics.ClientSize.Width, pdf.Pages(0).Graphics.ClientSize.Height)
                If Val(dizionario("P04_V3VDiam")) = 0 Then
                    immag = New PdfBitmap(System.IO.Path.Combine(Strumenti.Programma.Folder_My(True), "inail\PDF\P04_03.png"))
                    gr.SetTransparency(0.9, 0.9, PdfBlendMode.Darken)
                    gr.DrawImage(immag, 0, 0, pdf.Pages(0).Graphics.ClientSize.Width, pdf.Pages(0).Graphics.ClientSize.Height)
                End If

                If Val(dizionario("P04_VSCPortata")) = 0 Then
                    immag = New PdfBitmap(System.IO.Path.Combine(Strumenti.Programma.Folder_My(True), "inail\PDF\P04_05.png"))
                    gr.SetTransparency(0.9, 0.9, PdfBlendMode.Darken)
                    gr.DrawImage(immag, 0, 0, pdf.Pages(0).Graphics.ClientSize.Width, pdf.Pages(0).Graphics.ClientSize.Height)
                End If
                If dizionario("P04_DCMan") = "" Then
                    immag = New PdfBitmap(System.IO.Path.Combine(Strumenti.Programma.Folder_My(True), "inail\PDF\P04_04.png"))
                    gr.SetTransparency(0.9, 0.9, PdfBlendMode.Darken)
                    gr.DrawImage(immag, 0, 0, pdf.Pages(0).Graphics.ClientSize.Width, pdf.Pages(0).Graphics.ClientSize.Height)
                End If
                If dizionario("P04_sels_CSAllAcu") = "001" Then
                    immag = New PdfBitmap(System.IO.Path.Combine(Strumenti.Programma.Folder_My(True), "inail\PDF\P04_06.png"))
                    gr.SetTransparency(0.9, 0.9, PdfBlendMode.Darken)
                    gr.DrawImage(immag, 0, 0, pdf.Pages(0).Graphics.ClientSize.Width, pdf.Pages(0).Graphics.ClientSize.Height)
                End If
                ' All P04 overlays are drawn on one loaded document and saved once over the same
                ' file.
                pdf.Save(Path)

                pdf.Close()

            Case "P05"
                ' Each of the six vessel slots that has no capacity, through a missing or empty
                ' P05_Cap_VasiN, gets its own image P05_0N.png. For example, a page with two
                ' vessels gets overlays P05_03 to P05_06, and the file is reopened and saved again
                ' for each overlay.
                For idfab As Integer = 1 To 6
                    If dizionario.ContainsKey("P05_Cap_Vasi" & idfab.ToString) AndAlso dizionario("P05_Cap_Vasi" & idfab.ToString) <> "" Then
                    Else
                        Dim pdf As PdfLoadedDocument = New PdfLoadedDocument(Path)
                        Dim gr As PdfGraphics = pdf.Pages(0).Graphics
                        immag = New PdfBitmap(System.IO.Path.Combine(Strumenti.Programma.Folder_My(True), "inail\PDF\P05_" & Format(idfab, "00") & ".png"))
                        gr.SetTransparency(0.9, 0.9, PdfBlendMode.Darken)
                        gr.DrawImage(immag, 0, 0, pdf.Pages(0).Graphics.ClientSize.Width, pdf.Pages(0).Graphics.ClientSize.Height)

                        pdf.Save(Path)
                        pdf.Close()
                    End If

                Next
        End Select

    End Sub

End Class
End Namespace
