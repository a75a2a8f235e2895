' Ribbon-form logic for a solar thermal project: it switches the sun chart between circular,
' cylindrical and 3D views, derives a Kboll value from three inputs, charts monthly direct and
' diffuse irradiation, and opens, saves and closes project files. A project is worked on as loose
' files in folderTemp. Saving writes the XML there through IO_SalvaFast, then IO_Comprimi zips the
' whole folder into the .slrx file. Loading runs the other way: IO_SvuotaTemp, then IO_Decomprimi,
' then a new clSolare over the extracted XML. IO_Chiudi and HomeApriFile share one keep, discard
' or cancel prompt, driven by the pProgettoAperto and pModificato flags.
Imports System.IO
Imports System.Xml

Namespace TERMOLOG.Solare
Partial Public Class frmSolareTermico_11328_11300
    Inherits DevComponents.DotNetBar.RibbonForm

    '13, .30
    '13,1.5
    '13.1,.20
    '13.1,1.15
    '13.1,1.10



    Private Sub RadioButtonSunChart_3D_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButtonSunChart_3D.Click, RadioButtonSunChart_Circolare.Click, RadioButtonSunChart_Cilindrica.Click
        ' Any failing step is skipped silently, including the recursive call below, so the handler
        ' never raises.
        On Error Resume Next

        'blocco la 3d
        If (sender Is RadioButtonSunChart_3D) Then
            ' The 3D view needs either the energy-communities enablement or the Solare module
            ' enablement, and the second check shows its own message when it fails. If neither
            ' passes, the cylindrical button is checked and this handler re-enters with that
            ' button as sender, so the cylindrical flag is set instead; Exit Sub stops the outer
            ' call from overwriting that result.
            If Not Strumenti.Abilitazione.AbilitatoComunitaEnergetiche(True) Then
                If Not Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.Solare, True) Then
                    RadioButtonSunChart_Cilindrica.Checked = True
                    Me.RadioButtonSunChart_3D_Click(RadioButtonSunChart_Cilindrica, New EventArgs())
                    Exit Sub
                End If
            End If
        End If

        ' All three flags are cleared first so that exactly one ends True. A sender matching no
        ' case leaves all three False.
        Me.cartaCircolare = False
        Me.cartaRettangolare = False
        Me.carta3D = False

        ' Select Case True runs the first Case whose condition is True, which identifies the
        ' sender by reference.
        Select Case True
            Case sender Is RadioButtonSunChart_Circolare
                Me.cartaCircolare = True
            Case sender Is RadioButtonSunChart_Cilindrica
                Me.cartaRettangolare = True
            Case sender Is RadioButtonSunChart_3D
                Me.carta3D = True
        End Select

        ' The options bar is forced to a width of 500 and laid out again before
        ' ckbCircolare_CheckedChanged is called with the new flags in place.
        Me.RibbonBarCartaSolare_Opzioni.Width = 500
        Me.RibbonBarCartaSolare_Opzioni.RecalcLayout()
        Me.ckbCircolare_CheckedChanged()
    End Sub

    Private Sub btnCartaSolare_SfondoGrigio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCartaSolare_SfondoGrigio.CheckedChanged
        ' The grey-background toggle is passed straight to the chart control, so unchecking it
        ' passes False.
        ctrCartaSolare1.ImpostaSfondo(btnCartaSolare_SfondoGrigio.Checked)
    End Sub

    Private Sub btnCartaSolare_EliminaSfondo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCartaSolare_EliminaSfondo.Click

        ctrCartaSolare1.Sfondo_Elimina()

    End Sub


    ''' <summary>
    ''' Runs only while chkRicavaKboll is checked, and computes Kboll = Ss / (ds / 1000) * Lambda_s
    ''' from the three text boxes, which VB converts to Double. Example: Ss 2, ds 100, Lambda_s 0.5
    ''' gives 2 / 0.1 * 0.5 = 10, shown as "10.0". Non-numeric text raises an error that is skipped,
    ''' leaving txtKboll unchanged.
    ''' </summary>
    Private Sub CalcolaKboll()
        'SEzione concentrata
        '13, .30
        '13,1.5
        '13.1,1.15
        On Error Resume Next
        If chkRicavaKboll.Checked Then
            Dim item = (txtSs.Text / (txtds.Text / 1000)) * (txtLambda_s.Text)

            ' NaN comes from 0 / 0, for example when Ss and ds are both 0, and is shown as 0.0. A
            ' ds of 0 with a non-zero Ss gives infinity instead, which is not caught here.
            If Double.IsNaN(item) Then
                item = 0
            End If
            txtKboll.Text = Format(item, "0.0")
        End If
    End Sub
    ''' <summary>
    ''' Each of the three inputs recalculates on every text change, so txtKboll tracks them live.
    ''' </summary>
    Private Sub txtSs_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSs.TextChanged
        CalcolaKboll()
    End Sub

    Private Sub txtds_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtds.TextChanged
        CalcolaKboll()
    End Sub
    Private Sub txtLambda_s_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLambda_s.TextChanged
        CalcolaKboll()
    End Sub

    Private Sub chkRicavaKboll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRicavaKboll.CheckedChanged
        ' The value is recalculated as soon as derivation is switched on, so txtKboll reflects the
        ' current inputs without waiting for a further edit.
        PanelKboll.Visible = chkRicavaKboll.Checked
        CalcolaKboll()
    End Sub
    ''' <summary>
    ''' Creates the sun chart control only once; later calls return at the Nothing check. The chart
    ''' is built from the latitude looked up for the project's Comune, then docked into
    ''' PanelCartaSolare2, and DoEvents lets it paint.
    ''' </summary>
    Private Sub istanziaCartaSolare()
        On Error Resume Next
        If ctrCartaSolare1 IsNot Nothing Then Exit Sub
        ctrCartaSolare1 = New ctrCartaSolare(Archivi.Solare.clSolare.RecuperaLatitudineComune(Me.CtrDatiProgetto1.Comune, Me.p_DB_PerComune), Me.CtrDatiProgetto1.Comune, Me.p_Provincia)
        ctrCartaSolare1.Visible = True
        ctrCartaSolare1.Dock = DockStyle.Fill
        ctrCartaSolare1.BringToFront()
        PanelCartaSolare2.Controls.Add(ctrCartaSolare1)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Builds the 3D control only with the energy-communities enablement, and only once. It loads
    ''' modelloIG.bin from folderTemp, or an empty path when folderTemp is Nothing, along with the
    ''' current latitude and file name.
    ''' </summary>
    Private Sub cartaSolare3D_init()

        If Not TERMOLOG.Strumenti.AbilitazioneCache.Cache.AbilitatoComunitaEnergetiche(True) Then Exit Sub

        If ctr3D IsNot Nothing Then Exit Sub

        ctr3D = New TERMOLOG.Solare.ctr_3D
        ctr3D.Dock = DockStyle.Fill
        ctr3D.Visible = True
        ctr3D.BringToFront()

        PanelCartaSolare2.Controls.Add(ctr3D)

        Dim inputModelFile = ""
        If Not IsNothing(folderTemp) Then inputModelFile = System.IO.Path.Combine(folderTemp, "modelloIG.bin")
        Me.ctr3D.New_Load(inputModelFile, Me.pComuneCorrente.Latitudine_sessagesimale, Me.pNomeFileCorrente, Me.folderTemp, True)
        Application.DoEvents()
    End Sub
    Private Sub CalcolaDatiClimatici_2013()
        On Error Resume Next
        ' pLastComune caches the last Comune name, so pComuneCorrente is reloaded from the
        ' database only when the Comune changes.
        If pLastComune <> CtrDatiProgetto1.Comune Then
            pComuneCorrente.RetrieveFromDb(CtrDatiProgetto1.Comune, Strumenti.Programma.Nome_db, Nothing)
        End If
        pLastComune = CtrDatiProgetto1.Comune
        ricalcolaDatiClimatici()
        ' A separate Comune object is read on every call to supply the monthly 2013 direct and
        ' diffuse irradiation arrays.
        Dim comune As New Archivi.Elementi.Comune
        comune.RetrieveFromDb(CtrDatiProgetto1.Comune, Strumenti.Programma.Nome_db, Nothing)

        'MOSTRA GRAFICO
        Me.Tabella = New Syncfusion.Windows.Forms.Grid.GridControl
        ' Row 0 holds the direct values and row 1 the diffuse values. Columns 1 to 12 are the
        ' months, mapped to the zero-based arrays by i - 1.
        Tabella.RowCount = 2
        Tabella.ColCount = 12
        For i = 1 To 12
            Tabella.Item(0, i).CellValue = comune.Irradiazione_Diretta_H_2013(i - 1)
            Tabella.Item(1, i).CellValue = comune.Irradiazione_Diffusa_H_2013(i - 1)

        Next
        ' The chart fills its parent and is emptied before Mostra_Grafico refills it from the
        ' grid.
        With Me.graficojs
            .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            .Dock = DockStyle.Fill
            .BringToFront()
            .Visible = True
            .SvuotaGrafico()
            Me.Mostra_Grafico(Me.graficojs, Me.Tabella)
        End With

    End Sub
    ''' <summary>
    ''' Reads the grid text back and multiplies each value by 3.6 and by coeff_Um. It then rounds to
    ''' one decimal by formatting and converting back to Double. Example: a cell of 5 with coeff_Um
    ''' 1 gives 5 * 3.6 = 18, plotted as 18.0.
    ''' </summary>
    Private Sub Mostra_Grafico(ByVal grafico As TERMOLOG.Strumenti.Chart.ctrChartJS, ByVal tabella As Syncfusion.Windows.Forms.Grid.GridControl)
        'GRAFICO
        On Error Resume Next

        ' The title ends with the unit text plus "/m²]", so it follows the same coeff_Um and
        ' testo_Um pair used for the values.
        Dim titolo = String.Concat(My.Resources.Irradiazione_solare_giornalier, Me.testo_Um, "/m²]")

        Dim subtitle As String = String.Empty
        Dim labels As String() = New String(11) {}
        ' Holds one series per resource key, and each list receives twelve values in month order
        ' to match labels.
        Dim dict_Data As New Dictionary(Of String, List(Of Double))
        dict_Data.Add(My.Resources.Diretta, New List(Of Double))
        dict_Data.Add(My.Resources.Diffusa, New List(Of Double))

        For i = 1 To 12
            ' MonthName with True gives abbreviated names in the current culture.
            labels(i - 1) = MonthName(i, True)
            dict_Data(My.Resources.Diretta).Add(CDbl(Format(CDbl(tabella.Item(0, i).Text) * 3.6 * coeff_Um, "#,##0.0")))
            dict_Data(My.Resources.Diffusa).Add(CDbl(Format(CDbl(tabella.Item(1, i).Text) * 3.6 * coeff_Um, "#,##0.0")))
        Next
        Dim dictColor As New Dictionary(Of String, String)
        ' Each colour string carries its own single quotes and is keyed by the same resource names
        ' as dict_Data.
        dictColor.Add(My.Resources.Diretta, "'#69A669'")
        dictColor.Add(My.Resources.Diffusa, "'#AA4E4E'")
        grafico.SetGrafico_ColumnMulti(titolo, subtitle, testo_Um, labels, dict_Data, dictColor)
        grafico.CaricaGrafico(False, "", 0)
        dict_Data.Clear()
        dict_Data = Nothing
        dictColor.Clear()
        dictColor = Nothing
    End Sub


    ''' <summary>
    ''' Builds a recent-file entry for the current path. After a save (aggiorna True), the time,
    ''' formatted address and type come from the in-memory project. After a load (False), they are
    ''' read back from the file itself.
    ''' </summary>
    Private Sub IO_PushFile(ByVal aggiorna As Boolean)
        'catricare lo slotto recente aggiornato
        On Error Resume Next

        Dim file As New Strumenti.Archivi.FileRecenti
        file.FilePath = Me.pNomeFileCorrente
        If aggiorna Then
            file.DataModifica = Now()
            file.Indirizzo = Strumenti.Archivi.FileRecenti.GetIndirizzoFormattato(Me.pIstanzaSolare.Comune, Me.pIstanzaSolare.Provincia, Me.pIstanzaSolare.Indirizzo, Me.pIstanzaSolare.Civico)
            file.Tipo = Strumenti.Archivi.FileRecenti.TIPO_FILE.SolTermico

        Else
            file.RecuperaInfoDaFile()
        End If

        Strumenti.Archivi.ArchivioFileRecenti.Pushfile(file, "")

    End Sub
    ''' <summary>
    ''' Returns Cancel when the save dialog is dismissed or compression fails, and Yes on success.
    ''' When the form was started externally, it only clicks OK_Button and does nothing else.
    ''' </summary>
    Private Function IO_Salva(Optional ByVal ChiediNuovoNome As Boolean = False) As MsgBoxResult
        On Error Resume Next
        If pAvviatoDaEsterno Then
            Me.OK_Button.PerformClick()
            Return True
        End If

        Dim nomeFileThumb As String
        Dim nomeFileTesto As String
        ' A path is asked for on the first save or when a new name is requested. IO_SalvaFast,
        ' called next, resets nomeFile to datipannellotermico.xml, because this branch is reached
        ' only when pAvviatoDaEsterno is False.
        If (pNomeFileCorrente = "") Or ChiediNuovoNome Then
            Dim ofd As New SaveFileDialog
            ofd.Title = My.Resources.Indica_il_nome_del_progetto
            ofd.InitialDirectory = Strumenti.Programma.Folder_Progetti
            ofd.Filter = My.Resources.Progetto_Solare_Termico_slrx_s
            ofd.CheckPathExists = True
            ofd.OverwritePrompt = True 'mette un messaggio di conferma se l'utente specifica un pathfile esistente
            If ofd.ShowDialog() = DialogResult.OK Then
                pNomeFileCorrente = ofd.FileName
                Me.pIstanzaSolare.nomeFile = System.IO.Path.Combine(folderTemp, "pannello.xml")
            Else
                Return MsgBoxResult.Cancel
            End If
        End If

        'salvo in fast
        IO_SalvaFast()

        'copia thumbnail
        nomeFileThumb = Path.Combine(Strumenti.Programma.Folder_Thumb(), Path.GetFileName(pNomeFileCorrente) & ".jpg")
        ' A thumbnail of the project image and a text file holding the Comune and the address are
        ' written to the thumb folder, both named after the project file.
        Strumenti.Immagini.CreaThumbNail(CtrDatiProgetto1.NomeImmagine, Strumenti.Programma.DimensioneThumb, nomeFileThumb, 0)

        'testo
        nomeFileTesto = Path.Combine(Strumenti.Programma.Folder_Thumb(), Path.GetFileName(pNomeFileCorrente) & ".txt")
        System.IO.File.WriteAllText(nomeFileTesto, CtrDatiProgetto1.Comune & vbCrLf & CtrDatiProgetto1.txtIndirizzo.Text & vbCrLf)
        'comprimo
        If Not IO_Comprimi() Then Return MsgBoxResult.Cancel

        ' The caption, the recent list and the cleared pModificato flag are updated only after
        ' compression succeeds.
        AggiornaCaption_ConPannelloSolare()
        IO_PushFile(True)
        pModificato = False

        Return MsgBoxResult.Yes
    End Function
    ''' <summary>
    ''' Copies any existing project file to a temp file, then zips all of folderTemp over
    ''' pNomeFileCorrente. Only when the zip succeeds and a prior file existed does that copy become
    ''' pNomeFileCorrente &amp; ".back". On failure, the zip error text is shown. Returns the zip
    ''' result.
    ''' </summary>
    Public Function IO_Comprimi() As Boolean
        'comprime la
        'salva il file
        On Error Resume Next

        Dim FileAppoggio As String
        Dim MessaggioErrore As String = ""


        'CREO IL FILE TEMPORANEO NEL QUALE COPIARE IL FILE CORRENTE
        FileAppoggio = My.Computer.FileSystem.GetTempFileName()
        If System.IO.File.Exists(pNomeFileCorrente) = True Then
            FileCopy(pNomeFileCorrente, FileAppoggio)
        Else
            'SE NON ESISTE IL FILE CORRENTE (CIOE' NON E' MAI STATO SALVATO) ELIMINA IL FILE TEMPORANEO E RESETTA FILEAPPOGGIO
            System.IO.File.Delete(FileAppoggio)
            ' An empty FileAppoggio marks a first save: there is no backup to make and no temp
            ' file left to delete.
            FileAppoggio = ""
        End If

        'NOME FILE CON PERCORSO COMPLETO!
        Dim ris = Strumenti.Zip.Comprimi(folderTemp, "*.*", pNomeFileCorrente, False, MessaggioErrore, Nothing, False)

        If Not ris Then
            'TENTATIVO ZIPPING FALLITO
            MsgBox(My.Resources.Progetto_BLOCCATO & MessaggioErrore, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
        Else
            If FileAppoggio = "" Then
                'SE NON ESISTE IL FILE CORRENTE (CIOE' NON E' MAI STATO SALVATO) 
            Else
                FileCopy(FileAppoggio, pNomeFileCorrente & ".back")
            End If
        End If
        ' The temp copy is removed whether or not the zip succeeded.
        If FileAppoggio <> "" Then System.IO.File.Delete(FileAppoggio)
        Return ris
    End Function

    ''' <summary>
    ''' Requires the area cell (1, 2) of gridPannelli to be non-empty and numeric, and requires a
    ''' numeric Kboll only when the system type index is 0. The first failure focuses its control
    ''' and exits, returning the function's default value False.
    ''' </summary>
    Private Function ControlliCampi() As Boolean
        Dim ris As Boolean = True
        If gridPannelli.Item(1, 2).Text = "" Then
            MsgBox(My.Resources.E_necessario_indicare_l_area_d, MsgBoxStyle.Information, My.Resources.Solare_Termico0)
            gridPannelli.Focus()
            ris = False
            Exit Function
        End If
        If Not IsNumeric(gridPannelli.Item(1, 2).Text) Then
            MsgBox(My.Resources.E_necessario_indicare_l_area_d, MsgBoxStyle.Information, My.Resources.Solare_Termico0)
            gridPannelli.Focus()
            ris = False
            Exit Function
        End If
        If cmbTipoDiSistema.SelectedIndex = 0 Then
            If txtKboll.Text = "" Then
                MsgBox(My.Resources.E_necessario_indicare_il_coeff, MsgBoxStyle.Information, My.Resources.Solare_Termico0)
                txtKboll.Focus()
                ris = False
                Exit Function
            End If
            If Not IsNumeric(txtKboll.Text) Then
                MsgBox(My.Resources.E_necessario_indicare_il_coeff, MsgBoxStyle.Information, My.Resources.Solare_Termico0)
                txtKboll.Focus()
                ris = False
                Exit Function
            End If
        End If
        Return ris
    End Function
    ''' <summary>
    ''' Registers the project image into folderTemp and copies the form data into pIstanzaSolare.
    ''' Unless the form was started externally, it points the project at datipannellotermico.xml.
    ''' Validation is skipped by default. Returns False only when validation is requested and fails,
    ''' in which case Salva is not reached.
    ''' </summary>
    Public Function IO_SalvaFast(Optional ByVal nonControllareInput As Boolean = True) As Boolean
        On Error Resume Next
        Dim ris As Boolean = True
        Dim nomeFileXml As String

        Me.CtrDatiProgetto1.CtrImmagine1.CartellaImmagine = folderTemp
        Me.CtrDatiProgetto1.CtrImmagine1.Registra()

        TrasferisciDati(pIstanzaSolare)

        If pAvviatoDaEsterno = False Then
            nomeFileXml = Path.Combine(folderTemp, "datipannellotermico.xml")
            Me.pIstanzaSolare.nomeFile = nomeFileXml
        End If

        If Not nonControllareInput Then
            If Not ControlliCampi() Then
                ris = False
                Exit Function
            End If
        End If

        Me.pIstanzaSolare.Salva()


        Return ris
    End Function
    ''' <summary>
    ''' Peeks at the first node of the project file. A plain XML file is copied directly as
    ''' datipannellotermico.xml and no extraction happens. Any other file, such as a zip that fails
    ''' as XML, has its read error swallowed and is extracted into folderTemp. Exit Sub inside Try
    ''' still runs Finally, which closes both readers.
    ''' </summary>
    Public Sub IO_Decomprimi()

        Dim r As StreamReader = New StreamReader(pNomeFileCorrente)
        Dim x As XmlTextReader = New XmlTextReader(r)

        Try
            'carica direttamente se è un file xml
            x.WhitespaceHandling = System.Xml.WhitespaceHandling.None
            ' With no resolver, the reader does not fetch external resources while peeking.
            x.XmlResolver = Nothing

            ' A new reader sits before the first node with an empty Name. One Read moves to it,
            ' and an XML declaration reports the name "xml".
            If x.Name = "" Then x.Read()
            If x.Name = "xml" Then
                FileCopy(pNomeFileCorrente, Path.Combine(folderTemp, "datipannellotermico.xml"))
                Exit Sub
            End If
        Catch ex As System.Exception

        Finally
            x.Close()
            r.Close()
        End Try




        Strumenti.Zip.Decomprimi(Me.folderTemp, ".slrx", pNomeFileCorrente, False, False, Nothing)

    End Sub

    ''' <summary>
    ''' IO_Chiudi(True) runs first, and a False result there aborts the load. After a file is
    ''' chosen, the temp folder is cleared, the file is extracted, and a new clSolare is built over
    ''' the extracted XML. The data is then loaded into the form, recorded as recent, and the
    ''' general tab is selected.
    ''' </summary>
    Private Function IO_Carica(Optional ByVal nomeFile As String = "") As Boolean
        If IO_Chiudi(True) = False Then Return False
        If nomeFile = "" Then
            Dim ofd As New OpenFileDialog
            ofd.Title = My.Resources.Seleziona_un_file_da_caricare
            ofd.InitialDirectory = Strumenti.Programma.Folder_Progetti()
            ofd.Filter = My.Resources.Progetto_Solare_Termico_slrx_s
            ofd.CheckFileExists = True
            If ofd.ShowDialog() = DialogResult.OK Then
                pNomeFileCorrente = ofd.FileName
            Else
                Return False
            End If
        Else
            pNomeFileCorrente = nomeFile
        End If

        IO_SvuotaTemp()
        IO_Decomprimi()

        pIstanzaSolare = New Archivi.Solare.clSolare(Path.Combine(folderTemp, "datipannellotermico.xml"), p_DB_PerComune, folderTemp, pAvviatoDaEsterno, False, False, True)

        CaricaDati(False)
        IO_PushFile(False)

        TABDatiGenerali.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)

        Return True
    End Function

    ''' <summary>
    ''' Returns False only when the user cancels the prompt or the save it triggers, via Exit
    ''' Function's default value. A discarded or unmodified project has its temp files deleted.
    ''' After a successful save the files stay, and the project is then marked closed.
    ''' </summary>
    Private Function IO_Chiudi(Optional ByVal SistemaInterfaccia As Boolean = False) As Boolean
        On Error Resume Next
        If pProgettoAperto Then
            If pModificato Then
                Select Case MsgBox(My.Resources.Attenzione_il_progetto_corrent, MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, My.Resources.Attenzione0)
                    Case MsgBoxResult.No
                        IO_SvuotaTemp()
                    Case MsgBoxResult.Cancel
                        Exit Function
                    Case MsgBoxResult.Yes
                        Dim ris = IO_Salva()
                        Select Case ris
                            Case MsgBoxResult.Cancel
                                Exit Function
                            Case MsgBoxResult.Yes
                            Case MsgBoxResult.No
                        End Select
                End Select
            Else
                IO_SvuotaTemp()
            End If
        End If

        pProgettoAperto = False

        Return True
    End Function

    ''' <summary>
    ''' Deletes only the files directly in folderTemp, not subfolders, and does nothing for an
    ''' externally started form. The form is disabled because DoEvents pumps messages during the
    ''' loop. The progress bar gains 1 per file.
    ''' </summary>
    Private Sub IO_SvuotaTemp()
        On Error Resume Next
        If pAvviatoDaEsterno Then Exit Sub
        Me.Enabled = False
        Dim FileTemp() As String = Directory.GetFiles(folderTemp)
        ProgressBar.Value = 0
        ProgressBar.Visible = True
        If Not FileTemp Is Nothing Then
            For Each s In FileTemp
                ProgressBar.Increment(1)
                Me.StatusStrip1.Refresh()
                Application.DoEvents()
                If System.IO.File.Exists(s) = True Then
                    System.IO.File.Delete(s)
                End If
            Next
        End If
        ProgressBar.Visible = False
        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Holding Shift opens Explorer with the file selected instead of loading it. The extension is
    ''' taken from the last dot, so "casa.SLRX" yields ".SLRX", which passes after ToLower. An empty
    ''' name skips the check, and IO_Carica then shows its open dialog.
    ''' </summary>
    Private Sub HomeApriFile(ByVal nomeFile As String)
        On Error Resume Next
        Dim estensionefile As String
        Dim PercorsoFile As String
        Dim NomeFileSenzaPath As String
        If My.Computer.Keyboard.ShiftKeyDown Then
            PercorsoFile = System.IO.Path.GetDirectoryName(nomeFile)
            NomeFileSenzaPath = System.IO.Path.GetFileName(nomeFile)
            System.Diagnostics.Process.Start("Explorer.exe", String.Format("/select,{0}", IO.Path.Combine(PercorsoFile, NomeFileSenzaPath)))
            Exit Sub
        End If
        If nomeFile <> "" Then
            'verifica il tipo di progetto
            estensionefile = nomeFile.Substring(nomeFile.LastIndexOf("."), nomeFile.Length - nomeFile.LastIndexOf("."))
            If estensionefile.ToLower <> ".slrx" Then
                MsgBox(My.Resources.Il_file_selezionato_non_è_un_i0, MsgBoxStyle.Information, My.Resources.Attenzione0)
                Exit Sub
            End If
        End If
        ' The application menu is collapsed before any prompt appears.
        ApplicationButton1.Expanded = False
        ' The same prompt as in IO_Chiudi. Because pModificato is cleared afterwards, the
        ' IO_Chiudi call inside IO_Carica only clears the temp folder again.
        If pProgettoAperto Then
            If pModificato Then
                Select Case MsgBox(My.Resources.Attenzione_il_progetto_corrent, MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, My.Resources.Attenzione0)
                    Case MsgBoxResult.No
                        IO_SvuotaTemp()
                    Case MsgBoxResult.Cancel
                        Exit Sub
                    Case MsgBoxResult.Yes
                        Dim ris = IO_Salva()
                        Select Case ris
                            Case MsgBoxResult.Cancel
                                Exit Sub
                            Case MsgBoxResult.Yes
                            Case MsgBoxResult.No
                        End Select
                End Select
            Else
                IO_SvuotaTemp()
            End If
        End If
        pModificato = False
        ' pProgettoAperto becomes True only when the load reports success.
        If IO_Carica(nomeFile) Then pProgettoAperto = True
        ' The recent list is refreshed for .slrx files even when the load was cancelled.
        Archivi.ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".slrx")
        TABDatiGenerali.RaiseClick()
        AggiornaCaption_ConPannelloSolare()
    End Sub

    Private Sub btnRecenti_ApriCartellaProgetti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecenti_Apri.Click
        Strumenti.UltimiFilesVarie.ApriCartella()
    End Sub

    Private Sub btnRecenti_CambiaCartellaProgetti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecenti_Cartella.Click
        Strumenti.UltimiFilesVarie.SelezionaCartella()
        ' The tooltip shows the project folder as it stands after the selection dialog.
        btnRecenti_Cartella.Tooltip = Strumenti.Programma.Folder_Progetti()
    End Sub

    Private Sub btnRecenti_EliminaUltimi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecenti_Elimina.Click
        UltimiFiles_Elimina()
    End Sub

    Private Function UltimiFiles_Elimina() As Boolean
        ' The recent-files panes are rebuilt only when the deletion reports True.
        If Strumenti.UltimiFilesVarie.UltimiFiles_Elimina Then
            Archivi.ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".slrx")
        End If
    End Function

    Private Sub btnRecenti_AggiornaUltimi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecenti_Aggiorna.Click
        Archivi.ctrUltimiFiles.Aggiorna2(recentDocsItemPane, recentPlacesItemsPanel, True, ".slrx")
    End Sub

End Class
End Namespace
