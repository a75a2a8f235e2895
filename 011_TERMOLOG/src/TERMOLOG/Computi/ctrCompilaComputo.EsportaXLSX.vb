' Holds part of the estimate control: handlers for its buttons, splitter and grid, the parsing of
' default grouping codes, and a tool that turns a text list of fixture codes into a two-sheet XLSX
' workbook. The XLSX path runs from generaXLSXselezione, which reads the source text file and asks
' where to save, into generaXLSX. generaXLSX loads the matching catalog through clCPM and writes
' the sheets with Syncfusion XlsIO. Along the way it labels each fixture with
' ConvertBase10ToBase26 and cleans item descriptions with normalizzadescr, which writes any
' failure through logga. The shared noUI flag suppresses every message box these paths would show.
Imports Syncfusion.Windows.Forms.Grid
Imports System.IO
Imports System.Globalization

Namespace TERMOLOG.Computi
Partial Public Class ctrCompilaComputo
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

#Region "CAMPI"

#End Region

    Public Delegate Sub restituisciTotaleEventHandler(ByVal totale As Double)

    ''' <summary>
    ''' Groups one estimate row: the product with its quantity, catalog reference, QTO type and
    ''' formula, and the unit, category and intervention grouping codes with their descriptions.
    ''' </summary>
    Private Structure structRigaComputo
        Dim prodotto As LOGICAL_STR_TeamSystem.CPM.Classi.Prodotto
        Dim quantità As String
        Dim CatalogMnemonicIdRef As String
        Dim protetto As Boolean
        Dim tipoQTO As Global.TERMOLOG.Computi.Computi.clQTO.E_QTO
        Dim formula As String
        Dim UNITA As String
        Dim CATEGORIA As String
        Dim INTERVENTO As String
        Dim UNITADescr As String
        Dim CATEGORIADescr As String
        Dim INTERVENTODescr As String
        Dim mite As Boolean
        Dim datiMite As String
    End Structure

#Region "Progress UI"

    Private Sub progress_Thread()
        ' Errors are swallowed, so a failure while setting up the form is skipped rather than
        ' raised to the caller.
        On Error Resume Next

        Dim frmStato As New Strumenti.frmStatus
        frmStato.ProgressBar1.Style = ProgressBarStyle.Marquee
        frmStato.ProgressBar1.Maximum = 1
        frmStato.ProgressBar1.Value = 0
        frmStato.TopMost = True
        frmStato.Text = "Ricerca in corso..."
        frmStato.AnnullaAbilitato = False
        ' ShowDialog blocks the calling thread until the form closes, and the cancel command is
        ' disabled on this form.
        frmStato.ShowDialog()

    End Sub

#End Region

#Region "Comandi"


    Private Sub ButtonX3_Click(sender As Object, e As EventArgs) Handles btnMostraCodici.Click
        On Error Resume Next

        If IsNothing(ctrVociListino1) Then
            Exit Sub
        End If

        ' The sender is late-bound, so Checked, Enabled and Tooltip are resolved at run time and
        ' any error is skipped by On Error Resume Next.
        sender.checked = Not sender.checked

        sender.enabled = False

        If sender.checked Then
            ctrVociListino1.mostraCodici()
            sender.tooltip = "Nascondi codici"
        Else
            ctrVociListino1.nascondiCodici()
            sender.tooltip = "Mostra codici"
        End If

        ' After the code display is switched, the selected list's entry is removed from
        ' dizListiniCaricatiCerca, keyed by its ID.
        If Not IsNothing(listinoSelezionato) And Not IsNothing(dizListiniCaricatiCerca) Then
            If dizListiniCaricatiCerca.ContainsKey(listinoSelezionato.ID) Then
                dizListiniCaricatiCerca.Remove(listinoSelezionato.ID)
            End If
        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Process.Start("https://support.example/faq.aspx?faq=1496")
    End Sub

#End Region

#Region "Pannello Selezione Listino"

    Private Sub SplitContainer1_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainer1.SplitterMoved

        PanelSelezioneListino.Refresh()
        PanelRicerca.Refresh()

    End Sub

#End Region


#Region "Parte destra: computo selezionato"


    Private Sub ButtonX3_Click_1(sender As Object, e As EventArgs) Handles BtnEspandi.Click

        ' Collapsing the left panel shows grid columns 9 to 11, and expanding it hides them again.
        ' The arrow on the button and in header cell (0,12) points the way the next click will
        ' move the splitter.
        SplitContainer1.Panel1Collapsed = Not SplitContainer1.Panel1Collapsed

        If SplitContainer1.Panel1Collapsed Then
            BtnEspandi.Text = ">"
            grigliaComputi(0, 12).Text = "<"
            grigliaComputi.HideCols.SetRange(9, 11, False)
        Else
            BtnEspandi.Text = "<"
            grigliaComputi(0, 12).Text = ">"
            grigliaComputi.HideCols.SetRange(9, 11, True)
        End If


        ' Widths and heights are recomputed because the visible columns have just changed.
        sistemaLarghezzaColonneGrigliaComputi()
        sistemaAltezzaRigheGrigliaComputi()
    End Sub
    Private Sub PanelComputo_Resize(sender As Object, e As EventArgs) Handles PanelComputo.Resize
        sistemaLarghezzaColonneGrigliaComputi()
        sistemaAltezzaRigheGrigliaComputi()
    End Sub

    Private Sub grigliaComputi_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles grigliaComputi.CurrentCellEditingComplete
        On Error Resume Next

        Dim gc As GridControl = CType(sender, GridControl)

        Dim colSelezionata As Integer = gc.CurrentCell.RangeInfo.Right
        Dim rigaSelezionata As Integer = gc.CurrentCell.RangeInfo.Top

        ' Only column 8, the safety percentage, triggers the recalculation.
        If colSelezionata = 8 Then 'sicurezza

            ' Commas become dots because Val reads only "." as the decimal separator. Text that
            ' does not start with a number gives 0. For example "120,5" reads as 120.5, is clamped
            ' to 100 and written back as "100,0" with one decimal through itIT.
            Dim perc As Single = CSng(Val(gc.Item(rigaSelezionata, 8).Text.Replace(",", ".")))
            If perc > 100 Then
                perc = 100
            End If
            If perc < 0 Then
                perc = 0
            End If
            gc.Item(rigaSelezionata, 8).Text = perc.ToString("#,0.0", itIT)

            Dim totale, totaleNuovo As Single
            totale = 0
            totaleNuovo = 0

            ' The control row and the total row are removed. Both sums start at zero and are
            ' filled by calcolaTotaleNew, and then a fresh total row is added from them.
            rimuoviRigaControllo()
            rimuoviRigaTotale()
            calcolaTotaleNew(totale, totaleNuovo)
            aggiungiRigaTotaleNew(totale, totaleNuovo)

        End If


    End Sub

#End Region

    Private Sub generaDefaultRaggruppatori()
        ' With On Error Resume Next, a failure on one step moves on to the next, so some defaults
        ' may be set while others are not.
        On Error Resume Next

        ' pRaggruppatori is expected as "unit|category|intervention", with each part written as
        ' "code\description". Nothing is set unless there are exactly three parts, and each part
        ' is used only when it holds exactly one backslash.
        Dim arr() As String = Me.pRaggruppatori.Split("|")

        If arr.Count = 3 Then

            '********* RAGGRUPPATORE UNITA
            If arr(0).Split("\").Count = 2 Then
                Dim strNomeUnita As String
                Dim Unita As String = ""
                Dim strDescUnita As String = ""

                Dim arrUnita() As String = arr(0).Split("\").ElementAt(0).Split("&")

                ' An "&" in the unit code marks a multilevel unit. The "&" signs become spaces, so
                ' "Piano&Terra" is looked up as "Piano Terra" among the values of plistaRagg(0).
                ' If it is found, its key is reused; otherwise dammiNomeGruppoUISuccessivo
                ' supplies a new group name.
                If arrUnita.Length > 1 Then
                    'GESTIONE MULTILIVELLO
                    strNomeUnita = arr(0).Split("\").ElementAt(0).Replace("&", " ")
                    For Each unitaX In plistaRagg(0)
                        If unitaX.Value = strNomeUnita Then
                            Unita = unitaX.Key
                            strDescUnita = strNomeUnita
                            Exit For
                        End If
                    Next
                    If Unita = "" Then
                        Unita = Me.dammiNomeGruppoUISuccessivo()
                        strDescUnita = strNomeUnita
                    End If

                Else
                    ' For a single-level unit the code is the text before the backslash with all
                    ' spaces removed, and the description is that same text with its spaces kept.
                    Unita = arr(0).Split("\").ElementAt(0).Replace(" ", "")
                    If Unita.Length > 16 Then
                        Unita = Unita.Substring(0, 15)
                    End If
                    strDescUnita = arr(0).Split("\").ElementAt(0)
                End If
                UnitàDefault = Unita
                UnitàDefaultDesc = strDescUnita
            End If

            '********* RAGGRUPPATORE CATEGORIA
            If arr(1).Split("\").Count = 2 Then
                ' Category and intervention codes also drop their spaces, and their descriptions
                ' come from the text after the backslash.
                Dim CATEGORIA As String = arr(1).Split("\").ElementAt(0).Replace(" ", "")
                If CATEGORIA.Length > 16 Then
                    CATEGORIA = CATEGORIA.Substring(0, 15)
                End If
                CategoriaDefault = CATEGORIA
                CategoriaDefaultDesc = arr(1).Split("\").ElementAt(1)
            End If

            '********* RAGGRUPPATORE INTERVENTO
            If arr(2).Split("\").Count = 2 Then
                Dim INTERVENTO As String = arr(2).Split("\").ElementAt(0).Replace(" ", "")
                If INTERVENTO.Length > 16 Then
                    INTERVENTO = INTERVENTO.Substring(0, 15)
                End If
                InterventoDefault = INTERVENTO
                InterventoDefaultDesc = arr(2).Split("\").ElementAt(1)
            End If


        End If

    End Sub

#Region "Utility file xlsx"

    Private Sub generaXLSXselezione()

        Try

            Dim fileDialogGo As New OpenFileDialog
            fileDialogGo.InitialDirectory = FileIO.SpecialDirectories.MyDocuments
            fileDialogGo.Title = "Seleziona il TXT sorgente"
            fileDialogGo.Filter = "File di testo (*.txt)|*.txt"

            Dim intCounter As Integer = 0
            Dim codiceListino As String
            ' The first line of the source file is the price-list code, trimmed. Every later line
            ' is kept as is and is expected to hold "fixture|installation".
            If fileDialogGo.ShowDialog = DialogResult.OK Then

                Dim lista As List(Of String) = New List(Of String)
                Using objReader As StreamReader = My.Computer.FileSystem.OpenTextFileReader(fileDialogGo.FileName)
                Do While objReader.Peek() <> -1
                    If intCounter = 0 Then
                        codiceListino = objReader.ReadLine.Trim
                    Else
                        lista.Add(objReader.ReadLine)
                    End If
                    intCounter += 1
                Loop
                End Using

                Dim fileDialog As New SaveFileDialog
                fileDialog.InitialDirectory = FileIO.SpecialDirectories.MyDocuments
                fileDialog.Title = "Specifica il file XLSX di destinazione"
                fileDialog.Filter = "File EXCEL 2003 (*.xlsx)|*.xlsx"

                ' The workbook is generated only when both dialogs are confirmed.
                If fileDialog.ShowDialog = DialogResult.OK Then
                    generaXLSX(fileDialog.FileName, codiceListino, lista)
                End If

            End If

        Catch ex As Exception
            ' With noUI set, any error here is silently dropped.
            If Not noUI Then
                MsgBox("Si è verificato un errore: " & ex.Message, MsgBoxStyle.Critical, "ERRORE")
            End If
        End Try


    End Sub

    Private Sub generaXLSX(ByVal percorsoDestinazione As String, ByVal codiceListino As String, ByVal listaDati As List(Of String))

        Dim righeSerramento As New List(Of String)
        Dim righeMontaggio As New List(Of String)

        Dim vociSerramenti As New LOGICAL_STR_TeamSystem.CPM.Classi.Prodotti
        Dim dizSerramenti As New Dictionary(Of String, LOGICAL_STR_TeamSystem.CPM.Classi.Prodotto)
        Dim arr() As String

        Try
            Me.lblCaricamento.Visible = True
            lblCaricamento.BringToFront()
            ' DoEvents lets the loading label paint before the long catalog load blocks the UI
            ' thread.
            Application.DoEvents()

            For Each dato As String In listaDati
                ' A line without "|" has no arr(1). The resulting index error ends the whole run
                ' in the Catch block below, and no file is written.
                arr = dato.Split("|")
                righeSerramento.Add(arr(0))
                righeMontaggio.Add(arr(1))
            Next

            ' The catalogs are reloaded before they are read, and the price-list code is matched
            ' without regard to case.
            LOGICAL_STR_TeamSystem.CPM.clCPM.RicaricaListini()

            Dim listiniCpm As LOGICAL_STR_TeamSystem.CPM.Classi.Cataloghi
            listiniCpm = LOGICAL_STR_TeamSystem.CPM.clCPM.Listini

            Dim listini As New List(Of LOGICAL_STR_TeamSystem.CPM.Classi.Prodotti)
            Dim vociListino As LOGICAL_STR_TeamSystem.CPM.Classi.Prodotti
            Dim salvato As Boolean = False


            For ndx = 0 To listiniCpm.Count - 1
                If listiniCpm(ndx).Codice.ToUpper = codiceListino.ToUpper Then
                    vociListino = LOGICAL_STR_TeamSystem.CPM.clCPM.TutteVociListino(listiniCpm(ndx).ID, dimmiTipoListino(listiniCpm(ndx).Tipo, listiniCpm(ndx).Autore))

                    For i = 0 To vociListino.Count - 1
                        ' Each catalog item passes through dammiVociPlain, and the items it
                        ' returns are appended to vociSerramenti.
                        vociSerramenti.AddRange(dammiVociPlain(vociListino(i)))
                    Next

                    For i = 0 To vociSerramenti.Count - 1
                        ' Codes are keyed in upper case. When codes repeat, the first item wins.
                        If Not dizSerramenti.ContainsKey(vociSerramenti(i).Codice.ToUpper) Then
                            dizSerramenti.Add(vociSerramenti(i).Codice.ToUpper, vociSerramenti(i))
                        End If
                    Next

                    Using excelEngine As Syncfusion.XlsIO.ExcelEngine = New Syncfusion.XlsIO.ExcelEngine

                        Dim xlsApplication As Syncfusion.XlsIO.IApplication = excelEngine.Excel
                        xlsApplication.DefaultVersion = Syncfusion.XlsIO.ExcelVersion.Excel2013
                        ' Create(2) makes a workbook with two sheets. Sheet 0 gets one row per
                        ' fixture line, and sheet 1 gets one row per installation item across all
                        ' fixtures.
                        Dim workbook As Syncfusion.XlsIO.IWorkbook = xlsApplication.Workbooks.Create(2)

                        Dim counter As Integer = 0
                        Dim counter2 As Integer = 0

                        Dim ser, mon As String
                        Dim serramento As LOGICAL_STR_TeamSystem.CPM.Classi.Prodotto
                        For Each rigo In righeSerramento


                            Dim listaMontaggio As New List(Of LOGICAL_STR_TeamSystem.CPM.Classi.Prodotto)

                            ' Every dictionary key is scanned for each fixture line, both to find
                            ' the fixture itself and to collect its installation items.
                            For Each key As KeyValuePair(Of String, LOGICAL_STR_TeamSystem.CPM.Classi.Prodotto) In dizSerramenti

                                If key.Key.ToUpper = rigo.ToUpper Then
                                    serramento = key.Value
                                End If

                                ' Installation items are the keys that start with the fixture
                                ' code followed by ".". For fixture code "F1", "F1.01" is one,
                                ' while "F10" and "F1" itself are not.
                                If key.Key.ToUpper <> rigo.ToUpper AndAlso key.Key.StartsWith(rigo.ToUpper & ".") Then
                                    listaMontaggio.Add(key.Value)
                                End If

                            Next

                            Dim worksheet As Syncfusion.XlsIO.IWorksheet = workbook.Worksheets(0)
                            ser = "SERRA." & ConvertBase10ToBase26(counter + 1)

                            mon = ""
                            ' The result is the installation text, then "&", then the cleaned
                            ' descriptions joined by "|". The last character is then cut off, so
                            ' "M" with "Posa" and "Sigillatura" gives "M&Posa|Sigillatura", while
                            ' "M" with no items gives just "M".
                            mon &= righeMontaggio(counter) & "&"
                            For Each key In listaMontaggio
                                mon &= normalizzadescr(key.Descrizione) & "|"
                            Next
                            mon = mon.Substring(0, mon.Length - 1)

                            worksheet.Item(counter + 1, 2).Text = ser
                            worksheet.Item(counter + 1, 4).Text = mon
                            worksheet.Item(counter + 1, 5).Text = "check combo"  'multilivello o multiselezione

                            worksheet = workbook.Worksheets(1)
                            Dim cont As Integer = 0
                            For Each key In listaMontaggio
                                ' Item IDs number the items from 1 within their fixture, for
                                ' example "SERRA.B-1" and "SERRA.B-2". counter2 keeps running
                                ' across fixtures, so sheet 1 rows follow one another with no
                                ' gaps.
                                Dim ninter As String = ser & "-" & cont + 1
                                worksheet.Item(counter2 + 1, 1).Text = ninter
                                worksheet.Item(counter2 + 1, 3).Text = codiceListino
                                worksheet.Item(counter2 + 1, 4).Text = key.Codice
                                worksheet.Item(counter2 + 1, 5).Text = "Serramento_Numero_Intervento" 'tipo di dato 
                                counter2 += 1
                                cont += 1
                            Next

                            counter += 1
                        Next

                        workbook.SaveAs(percorsoDestinazione)
                        salvato = True
                    End Using
                    ' Only the first catalog whose code matches is used.
                    Exit For
                End If
            Next

            Me.lblCaricamento.Visible = False
            ' salvato stays False when no catalog matches, and that case produces the not-found
            ' message instead of the success message.
            If Not noUI AndAlso salvato Then
                MsgBox("File XLSX generato! " & percorsoDestinazione, MsgBoxStyle.Information, "TERMOLOG")
            ElseIf Not noUI Then
                MsgBox("Listino " & codiceListino & " non trovato: nessun file generato.", MsgBoxStyle.Exclamation, "TERMOLOG")
            End If

        Catch ex As Exception
            Me.lblCaricamento.Visible = False
            If Not noUI Then
                MsgBox("Si è verificato un errore: " & ex.Message, MsgBoxStyle.Critical, "ERRORE")
            End If
        End Try

    End Sub

    Public Function ConvertBase10ToBase26(ByVal ToConvert As Integer) As String
        On Error Resume Next

        Dim numberDigits As Integer = 0 'Used for parsing all digits in the number.
        Dim Base26 As String = "" 'Return variable.

        ' Builds the letters from the lowest digit up, with "A" = 1 up to "Z" = 26 and the highest
        ' digit first: 1 → "A", 26 → "Z", 27 → "AA"; 0 gives "".
        Do While ToConvert > 0
            ' Taking one away before Mod maps the digits 0 to 25 onto "A" to "Z", with no zero
            ' digit. For 28: 27 Mod 26 = 1 gives "B", and 27 \ 26 = 1. Then 0 Mod 26 gives "A",
            ' and the result is "AB".
            ToConvert -= 1
            Base26 = Chr(ToConvert Mod 26 + 65) & Base26
            ToConvert \= 26
        Loop

        Return Base26

    End Function


    Public Function ConvertBase26ToBase10(ByVal ToConvert As String) As Integer
        On Error Resume Next

        Dim numberDigits As Integer = 0 ' Used to loop through the characters in the number.
        Dim Base10 As Integer = 0 'Return Variable.

        ' Each character is weighted by a power of 26 according to its position counted from the
        ' left, starting at 26^0. So "AB" gives 1 + 2×26 = 53, and "" gives 0.
        For numberDigits = 0 To ToConvert.Length - 1
            Base10 += (Asc(ToConvert.Substring(numberDigits, 1)) - 64) * Math.Pow(26, numberDigits)
        Next

        Return Base10

    End Function

    Private Function normalizzadescr(ByVal testo As String) As String
        Dim str As String

        Try

            Dim arr() As String = testo.Split(" ")

            ' A leading bracketed tag is removed along with the spaces after it, so "[P01] Posa in
            ' opera" becomes "Posa in opera". Text without such a first word, including "", is
            ' returned unchanged.
            If arr(0).TrimStart.StartsWith("[") AndAlso arr(0).TrimEnd.EndsWith("]") Then
                Dim ctr As Integer = arr(0).Length
                str = testo.Substring(ctr).TrimStart
            Else
                str = testo
            End If

        Catch ex As Exception
            ' On failure the error message is appended to the log file, and the input is returned
            ' unchanged.
            Call logga(ex.Message)
            str = testo
        End Try


        Return str

    End Function

    Private Function logga(ByVal testo As String)

        ' logga in un file di testo, nel percorso specificato dalla chiave di registro corrispondente, le operazioni svolte
        File.AppendAllText(Me.fileLog, "[" & System.DateTime.Now.ToShortDateString & " " & System.DateTime.Now.ToShortTimeString & "] " & testo & Environment.NewLine)

    End Function

#End Region

End Class
End Namespace
