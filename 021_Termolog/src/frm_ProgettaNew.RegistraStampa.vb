' Saves the opaque structure or glass edited on this form, and builds on that save to duplicate it
' and to print its report. Struttura_Registra first recalculates and validates the data. It then
' writes the structure, its acoustic data and its boundary conditions through the shared database
' connection, passes renames on to windows and floors, refreshes dispersions and documents, and
' finally draws a thumbnail with DisegnaThumb. Duplicare sets IDStruttura to 0 and pCopia to True
' before calling Struttura_Registra, so that the same save creates a new record and copies the
' boundary conditions of the source id. stampaRelazione saves before it builds the report, and
' initForm sets up the results panel, tabs and buttons.
Imports System.Web
Imports LibraryEvidenzia.Evidenzia
Imports Newtonsoft.Json
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Draw
Imports TERMOLOG.Strumenti
Imports TERMOLOG.DWG
Imports System.Drawing.Drawing2D
Imports System.Math
Imports Syncfusion.Diagram.Base
Imports Syncfusion.Windows.Forms.Diagram
Imports TERMOLOG.ocr
Imports Syncfusion.Drawing
Imports System.Runtime.InteropServices
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti.Funzioni
Imports TXTextControl
Imports Syncfusion.GridConverter
Imports RensaTra.LogiCOM.Window
Imports System.Drawing.Printing
Imports TERMOLOG.BIM
Imports System.Web.Services
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti.GestoreTxtControl
Imports RensaTra
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports TERMOLOG.Archivi.Elementi.Documenti
Imports TERMOLOG.Archivi.Draw.DrawOpaca

Partial Public Class frm_ProgettaNew
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' e' la prima funzione che viene eseguita. Lo scopo e' verificare se tutti i dati inseriti
    ''' sono ok, e nel frattempo calcola anche U e Rt
    ''' </summary>
    ''' <remarks></remarks>
    Private Function Struttura_Registra() As Boolean

        ' Compared with IDStruttura after the name lookup, to tell a clash with another record
        ' apart from the structure's own record.
        Dim IdEsiste As Integer

        ' The result stays False on every early exit; only reaching the end of the method sets it
        ' to True.
        Struttura_Registra = False

        ' se lo stato non è compatibile
        ctrOpaca_Nome1.ControllaLucchetto()

        Application.DoEvents()

        ' Recalculates first so that lblU holds the current transmittance before the limit check
        ' below.
        Call Calcolo_Calcola(False)

        ' The demo version skips the transmittance limit check entirely.
        If Strumenti.Programma.VersioneDEMO = True Then
        Else
            If IsNumeric(lblU.Text) = True Then
                ' For example, U = 12 shows the warning and exits with False, while a non-numeric
                ' label such as an empty one skips the check.
                If CDbl(lblU.Text) > 10 Then
                    MsgBox(My.Resources.La_trasmittanza_dell_elemento_0 & vbCr & My.Resources._Verifica_la_correttezza_dei_v, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    Exit Function
                End If
            End If
        End If


        Try
            Dim vecchioNomeStruttura As String = String.Empty
            ' The name is captured before the name control writes the new one. When a glass is
            ' edited, windows that still refer to this value are updated to the new name.
            If pStruttura.Nome IsNot DBNull.Value Then
                vecchioNomeStruttura = pStruttura.Nome
            End If
            ' A rejection by the name control exits before the shared connection is opened, so
            ' nothing needs closing.
            If ctrOpaca_Nome1.Registra() = False Then Exit Function
            If ctrOpaca_Stratigrafia1 IsNot Nothing Then
                ' A failed stratigraphy check moves the user to the second tab so the error can be
                ' corrected there.
                If ctrOpaca_Stratigrafia1.Controlla(pStruttura.DisperdeVerso) = False Then
                    TabControlAdvMain.SelectedIndex = 1
                    Exit Function
                End If
            End If


            Me.Cursor = Cursors.WaitCursor

            ' Every path out after this point closes this shared connection: the duplicate-name
            ' branch, the normal end and the Catch block all call ChiudiDBShared.
            AccessoDataBase.AccessoDB.ApriConnessioneShared(nomeDb, True)

            ' True for a new record, including a copy, because Duplicare resets IDStruttura to 0
            ' before saving.
            Dim memoFid As Boolean = (IDStruttura = 0)

            If clCollezioneOpache.EsisteElemento("", pStruttura.Nome, IdEsiste, AccessoDataBase.AccessoDB.ConnShared) = True Then
                ' A new record is rejected on any name match. When editing record 5, a match on 5
                ' passes but a match on 7 is rejected.
                If memoFid = True OrElse (memoFid = False AndAlso IdEsiste <> IDStruttura) Then
                    MsgBox(My.Resources.Esiste_già_una_struttura_con_q, MsgBoxStyle.Exclamation)
                    AccessoDataBase.AccessoDB.ChiudiDBShared()
                    Me.Cursor = Cursors.Default
                    Exit Function
                End If
            End If
            If IDStruttura <> 0 Then
                ' An existing record is reloaded by id before the fields below are set; a new one
                ' only gets a fresh GUID.
                pStruttura.RetrieveFromId(nomeDb, IDStruttura, True, Nothing)
            Else
                pStruttura.GUID = System.Guid.NewGuid().ToString()
            End If
            ' A copy always gets its own GUID, so it never shares the identity of the source
            ' record.
            If pCopia = True Then
                pStruttura.GUID = System.Guid.NewGuid().ToString()
            End If
            ' An empty code is derived from the GUID as "opac_" followed by the GUID text.
            If pStruttura.Codice = "" Then pStruttura.Codice = "opac_" & pStruttura.GUID
            ' Every save from this form rewrites the author and marks the structure unprotected,
            ' visible, unlocked and without a source.
            pStruttura.Autore = Abilitazione.CodiceCliente
            pStruttura.Programma = "EpiX14"
            pStruttura.Protetto = False
            pStruttura.Visibile = True
            pStruttura.Bloccato = False
            pStruttura.RicavatoDa = ""
            pStruttura.Immagine = CtrImmagine1.NomeImmagine

            If ctrOpaca_Norma1 IsNot Nothing Then ctrOpaca_Norma1.Registra()
            If ctrOpaca_Cam1 IsNot Nothing Then
                pStruttura.siDisCAM = ctrOpaca_Cam1.chkDisCAM.Checked
            End If

            If ctrOpaca_Mite1 IsNot Nothing Then
                ctrOpaca_Mite1.Registra()
            End If

            If ctrOpaca_Dinamico1 IsNot Nothing Then
                ctrOpaca_Dinamico1.Registra(pStruttura)
            End If


            If ctrOpaca_Stratigrafia1 IsNot Nothing Then
                ctrOpaca_Stratigrafia1.Registra()
            End If



            ' The MiTE category check runs only when the cost panel is shown. Answering No keeps
            ' the category and the save goes on.
            If ExpandablePanelComputo.Visible = True Then
                If pStruttura.CategoriaMiTE > 0 Then
                    If pStruttura.Tipo = "Porta" OrElse pStruttura.Tipo = "Cassonetto" Then
                        Dim msgt As String = "Attenzione: per le porte e i cassonetti non è previsto un massimale specifico all’interno dell’Allegato A del Decreto MiTE. Modifico la scelta nei Costi massimi Decreto MiTE e salvo?"

                        If MsgBox(msgt, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.Yes Then
                            pStruttura.CategoriaMiTE = 0
                        End If
                    End If
                End If
            End If

            pStruttura.chkSfasa = chkSfasaChecked
            ' Limits, year and climate zone are stored only when working on the general archive.
            If LavoroSuArchivioGenerale Then
                pStruttura.Limiti_Archivio = cmbLimitiText
                pStruttura.Anno_Struttura = cmbAnnoText
                pStruttura.IndiceZona_Struttura = p_IndiceZonaComune
            End If
            If ctrOpaca_Norma1 IsNot Nothing Then ctrOpaca_Norma1.Registra()
            pStruttura.Vetro673 = Struttura_isVetro(True)
            pStruttura.DatiClimaticiLiberi = pStruttura.DatiClimaticiLiberi

            ' Every save from this form resets the Trombe wall fields to zero or False.
            pStruttura.boolMuroTrombe = False
            pStruttura.Vv_sw = 0
            pStruttura.TInt = 0
            pStruttura.Ac = 0
            pStruttura.boolMuroTrombe_opaca = False

            'Acustica
            If (memoFid) Then
                ' For a new record, only the acoustic flags are copied here; the acoustic data is
                ' written after the record has received its id.
                If ctrOpaca_Acustica1 IsNot Nothing Then
                    pStruttura.CalcolaAcustica = ctrOpaca_Acustica1.CalcolaAcustica
                    pStruttura.Doppia = ctrOpaca_Acustica1.Doppia
                    pStruttura.Leggera = ctrOpaca_Acustica1.Leggera
                End If
            Else
                ' An existing record with acoustics enabled, on the structure or on the control,
                ' is recalculated and registered before the write. The interface is created first
                ' when the control does not exist yet.
                If pStruttura.CalcolaAcustica OrElse (ctrOpaca_Acustica1 IsNot Nothing AndAlso ctrOpaca_Acustica1.CalcolaAcustica) Then
                    If ctrOpaca_Acustica1 Is Nothing Then
                        Acustica_creaInterfaccia()
                    End If
                    Acustica_Calcola()
                    ctrOpaca_Acustica1.Registra()


                End If


            End If

            ' IDStruttura is read back after the write so that the acoustics, boundary conditions,
            ' documents and thumbnail below use the stored record's id.
            pStruttura.writeOnDB(nomeDb, True, False, False, AccessoDataBase.AccessoDB.ConnShared)
            IDStruttura = pStruttura.Id

            ' A new structure without the acoustic control still gets a default BaseAcustica row;
            ' IsSolaio chooses between the Solaio and OPACA types.
            If memoFid = True Then
                If ctrOpaca_Acustica1 Is Nothing Then
                    Dim opa As New BaseAcustica
                    opa.writeOnDB(AccessoDataBase.AccessoDB.ConnShared, CType(IIf(IsSolaio(), BaseAcustica.ETIPO.Solaio, BaseAcustica.ETIPO.OPACA), BaseAcustica.ETIPO), IDStruttura)
                Else
                    Acustica_Calcola()
                    ctrOpaca_Acustica1.Registra()

                    ctrOpaca_Acustica1.DatiAcustici.writeOnDB(AccessoDataBase.AccessoDB.ConnShared, CType(IIf(IsSolaio(), BaseAcustica.ETIPO.Solaio, BaseAcustica.ETIPO.OPACA), BaseAcustica.ETIPO), IDStruttura)

                End If
            Else
                ' On an existing record, acoustic data is written only when the control exists and
                ' asks for the calculation.
                If ctrOpaca_Acustica1 IsNot Nothing AndAlso ctrOpaca_Acustica1.CalcolaAcustica = True Then
                    ctrOpaca_Acustica1.DatiAcustici.writeOnDB(AccessoDataBase.AccessoDB.ConnShared, CType(IIf(IsSolaio(), BaseAcustica.ETIPO.Solaio, BaseAcustica.ETIPO.OPACA), BaseAcustica.ETIPO), IDStruttura)
                Else

                End If
            End If

            ' A copy reads the boundary conditions of the source id p_oldIdCopia and writes them
            ' under the new id. Otherwise the in-memory conditions are written.
            If pCopia = True Then
                Dim cnd As Glaser.CondizioniAlContorno
                If LavoroSuArchivioGenerale Then
                    cnd = New Glaser.CondizioniAlContorno
                Else
                    cnd = New Glaser.CondizioniAlContorno(Strumenti.Programma.Nome_dbRelazioneCorrente(FolderTemp), progettoCorrente.Comune)
                End If
                cnd.RetrieveFromId(nomeDb, CInt(p_oldIdCopia), Nothing)
                cnd.WriteOnDb(nomeDb, IDStruttura)
            Else
                pCondizioniAlContorno.WriteOnDb(nomeDb, IDStruttura)
            End If


            ' Only edits pass renames on; a copy introduces a name that nothing refers to yet.
            If pCopia = False Then
                If pStruttura.Tipo = "Vetro" Then
                    clCollezioneFinestre.AggiornaVetriERicalcola(nomeDb, AccessoDataBase.AccessoDB.ConnShared, vecchioNomeStruttura, pStruttura.Nome, LavoroSuArchivioGenerale)
                End If

                ' Inside a project, walls and floors report the name captured at load time to
                ' Pavimento, with the flag True only for Pavimento.
                If LavoroSuArchivioGenerale = False Then
                    If pStruttura.Tipo = "Parete" Then
                        Pavimento.ModificataOpaca(nomeOpacaAlCaricamento, pStruttura.Nome, progettoCorrente, FolderTemp, False, IDStruttura, nomeDb)
                    ElseIf pStruttura.Tipo = "Pavimento" Then
                        Pavimento.ModificataOpaca(nomeOpacaAlCaricamento, pStruttura.Nome, progettoCorrente, FolderTemp, True, IDStruttura, nomeDb)
                    End If
                End If

            End If


            ' The shared connection is closed before the dispersions table is refreshed.
            AccessoDataBase.AccessoDB.ChiudiDBShared()

            ' Only an edited project structure that is already used in the dispersions refreshes
            ' that table; the last argument tells whether it is glass.
            If memoFid = False AndAlso LavoroSuArchivioGenerale = False AndAlso pCopia = False Then
                If StrutturaUtilizzataNelleDispersioni = True Then
                    frmTermolog.DISPERSIONI_AggiornaTabellaConStrutturaModificata(oggettoDispersioni, TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, IDStruttura, pStruttura.Tipo = "Vetro")
                End If
            End If

            Me.HoRegistrato_Cancellato_Qualcosa = True
            If CtrDocs1 IsNot Nothing Then
                CtrDocs1.NomeDB = nomeDb
                CtrDocs1.Elemento = E_ELEMENTO.E_OPACHE
                CtrDocs1.IdElemento = IDStruttura
                CtrDocs1.Registra()
            End If
            DisegnaThumb(IDStruttura)
            Me.Cursor = Cursors.Arrow
            Application.DoEvents()
        Catch ex As Exception
            ' Any exception closes the connection, shows the message and returns False. Finally
            ' restores the cursor on both paths.
            AccessoDataBase.AccessoDB.ChiudiDBShared()
            Application.DoEvents()
            MsgBox(ex.Message & vbNewLine & vbNewLine & "Controlla i dati inseriti.", MsgBoxStyle.Information)
            Application.DoEvents()
            Return False
        Finally
            Me.Cursor = Cursors.Arrow
        End Try

        Struttura_Registra = True
        Application.DoEvents()

        ' Only a successful save clears the modified flag and resets the listener, so tracking of
        ' unsaved changes starts again.
        pModificato = False
        Me.dataListener.ResetListener()

    End Function

    Private Sub DisegnaThumb(id As Long)
        ' Reads the structure back by id, draws it into a 155 x 125 bitmap and saves it as, for
        ' example, opaca-42.bmp for id 42. On Error Resume Next makes any failing step silently
        ' skip ahead.
        On Error Resume Next

        Dim widthPic As Single = 155
        Dim heightPic As Single = 125   'era 145

        Dim bmp As New Bitmap(CInt(widthPic), CInt(heightPic), Imaging.PixelFormat.Format24bppRgb)
        Dim g As Graphics = Graphics.FromImage(bmp)


        g.Clear(Color.White)
        Dim dra As DrawOpaca = New DrawOpaca(progettoCorrente, Me.FolderTemp)
        dra.RetrieveFromId(nomeDb, CInt(id), False, Nothing)
        dra.DrawFreccia = False
        dra.Ghost = False
        dra.NoFill = False
        ' The spacer is drawn only when the structure is glass.
        dra.Distanziatore = Struttura_isVetro(False)
        dra.Colore = Color.FromArgb(32, 32, 32)
        dra.OverRideColor = False
        dra.Disegna(g, New System.Drawing.Rectangle(0, 0, CInt(widthPic), CInt(heightPic)), 0.75F, False, False)

        ' The image folder is created on first use.
        If Directory.Exists(p_cartellaImmagini) = False Then
            Directory.CreateDirectory(p_cartellaImmagini)
        End If
        Dim ua As String = Path.Combine(p_cartellaImmagini, String.Format("opaca-{0}.bmp", id.ToString))

        bmp.Save(ua)
        g.Dispose()
        bmp.Dispose()


    End Sub

    Private Sub Duplicare(ByVal nomeNuovo As String)
        On Error Resume Next
        ' A structure that has never been saved has nothing to duplicate.
        If IDStruttura = 0 Then
            Exit Sub
        End If
        Dim nome As String
        Dim modifica As Boolean
        If Strumenti.Programma.VersioneDEMO = True Then
            Strumenti.Programma.MessaggioDEMO("")
        Else
            nome = ""
            Dim verso As String
            ' An empty nomeNuovo opens the dialog for name, code and direction; Cancel exits
            ' before anything on the form changes.
            If nomeNuovo = "" Then
                Dim listaCodici As List(Of String) = Nothing
                Dim listaNomi As List(Of String) = clCollezioneOpache.GetListaNomi(nomeDb, False, Nothing, listaCodici)
                Using frmDuplica As New frmArchiviDuplica
                For i As Integer = 0 To ctrOpaca_Nome1.cmbDisperdeVerso.Items.Count - 1
                    frmDuplica.cmbVerso.Items.Add(ctrOpaca_Nome1.cmbDisperdeVerso.Items(i).ToString())
                Next
                frmDuplica.txtCodice.AutoCompleteCustomSource = New AutoCompleteStringCollection
                frmDuplica.txtCodice.AutoCompleteCustomSource.AddRange(listaCodici.ToArray())
                frmDuplica.txtNome.AutoCompleteCustomSource = New AutoCompleteStringCollection
                frmDuplica.txtNome.AutoCompleteCustomSource.AddRange(listaNomi.ToArray())
                ' Autocomplete keeps the original casing, while the check lists are lower-cased
                ' for a case-insensitive duplicate test.
                listaCodici = listaCodici.ConvertAll(Function(p As String) p.ToLower())
                listaNomi = listaNomi.ConvertAll(Function(p As String) p.ToLower())
                frmDuplica.listaControlloCodici = listaCodici
                frmDuplica.listaControlloNomi = listaNomi
                ' The proposed name is the current one followed by " [Copia]".
                frmDuplica.Nome = ctrOpaca_Nome1.txtNome.Text & " [Copia]"
                frmDuplica.GeneraNuovoCodice(ctrOpaca_Nome1.txtCodice.Text)
                frmDuplica.Verso = ctrOpaca_Nome1.cmbDisperdeVerso.Text
                If frmDuplica.ShowDialog() = DialogResult.OK Then
                    nome = frmDuplica.Nome
                    ctrOpaca_Nome1.txtCodice.Text = frmDuplica.Codice
                    ctrOpaca_Nome1.cmbDisperdeVerso.Text = frmDuplica.Verso
                    ' A Parete facing an unheated zone or solar greenhouse gets the adjacent
                    ' environment at index 1, and ImponiBtrg is called.
                    If ClGlobal.VERSO_DaStringaAEnum(ctrOpaca_Nome1.cmbDisperdeVerso.Text) = ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE Then
                        If ctrOpaca_Nome1.cmbTipo.Text = "Parete" Then
                            ctrOpaca_Nome1.cmbAmbienteConfinante_11300.SelectedIndex = 1
                            ctrOpaca_Nome1.ImponiBtrg()
                        End If
                    End If
                    ' Records whether the form should be reopened for editing after the copy is
                    ' saved.
                    modifica = frmDuplica.Modifica
                Else
                    Exit Sub
                End If
                End Using
            Else
                nome = nomeNuovo
            End If
            ctrOpaca_Nome1.txtNome.Text = nome
            ' Saving the old id, resetting the id to 0 and setting pCopia makes Struttura_Registra
            ' create a new record with its own GUID and copied boundary conditions.
            p_oldIdCopia = IDStruttura
            IDStruttura = 0
            pCopia = True
            pEsci = False
            CambiaAdduttanze()
            Calcolo_Calcola(False)
            ' On failure the original id comes back and pCopia is cleared, so the form again
            ' refers to the source record.
            If Struttura_Registra() = False Then
                IDStruttura = CInt(p_oldIdCopia)
                pCopia = False
                Exit Sub
            End If
            ctrOpaca_Nome1.cmbDisperdeVerso.Enabled = True
            ctrOpaca_Nome1.cmbTipo.Enabled = True
            ctrOpaca_Nome1.cmbDisposizione.Enabled = True
            ctrOpaca_Nome1.cmbColore.Enabled = True
            ' The chosen direction is saved and set back around the category handler, so the combo
            ' ends on the direction picked in the dialog.
            verso = ctrOpaca_Nome1.cmbDisperdeVerso.Text
            ctrOpaca_Nome1.ComboCategoria_SelectedIndexChanged(Nothing, Nothing)
            ctrOpaca_Nome1.cmbDisperdeVerso.Text = verso
            pCopia = False
            pModificato = False
            dataListener.ResetListener()
            ' Opens the form again modally only when the dialog asked for editing.
            If modifica Then
                Me.ShowDialog()
            End If
        End If
    End Sub


    Private Sub stampaRelazione(ByVal stampa3D As Boolean)
        ' With On Error Resume Next, a failing step is skipped and the remaining steps, including
        ' opening the file, still run.
        On Error Resume Next
        Dim nomeNuovoFile As String = String.Empty
        ' A report needs a saved record; the save below also makes the report match the current
        ' form data.
        If IDStruttura = 0 Then
            MsgBox(My.Resources.Prima_di_stampare_è_necessario0, MsgBoxStyle.Information, My.Resources.Attenzione)
        Else
            If Strumenti.Programma.VersioneDEMO = True Then
                MsgBox(My.Resources.Nella_versione_dimostrativa_qu, MsgBoxStyle.Information, My.Resources.VERSIONE_DEMO)
            Else
                If Struttura_Registra() = False Then Exit Sub   ' se lo stato non è compatibile con struttura, esci

                Me.Cursor = Cursors.WaitCursor
                Dim f As New OpacaPerStampa(IDStruttura, nomeDb, progettoCorrente, False, True, FolderTemp)

                f.boolStampa_Stratigrafia = True
                ' In the certifier view the verification, vapour and inertia sections are off;
                ' otherwise they follow the structure's flags. Bonus projects then turn all three
                ' on.
                If VisualizzaComeCERTIFICATORE = True Then
                    f.boolStampa_Struttura_Verifica = False
                    f.boolStampa_Struttura_vapore = False
                    f.boolStampa_Struttura_Inerzia = False
                Else
                    f.boolStampa_Struttura_Verifica = f.opaca.siTrasm
                    f.boolStampa_Struttura_vapore = f.opaca.siGlaser
                    f.boolStampa_Struttura_Inerzia = f.opaca.siSfasa
                End If
                If ClGlobal.prog.SoloBonusFiscali OrElse ClGlobal.prog.SuperBonus Then
                    f.boolStampa_Struttura_Verifica = True
                    f.boolStampa_Struttura_vapore = True
                    f.boolStampa_Struttura_Inerzia = True
                End If
                f.Stampa(stampa3D)

                Dim nomeFileFinale As String = f.NomeFileFinale

                f = Nothing

                ' The produced file is loaded into a TextControl with no form, page numbers are
                ' added, and it is saved back before styling and opening.
                Dim txt As New TXTextControl.TextControl
                txt.CreateControl()
                CaricaFile(txt, nomeFileFinale, True)
                aggiungiNumeroDiPagina(txt)
                SalvaFile(txt, nomeFileFinale)
                txt.Dispose()

                GestoreSyncfusion.ApplicaStile(nomeFileFinale)

                Me.Cursor = Cursors.Default
                StampaGenerica.ApriFile(nomeFileFinale, False, False)
                If System.IO.File.Exists(nomeNuovoFile) Then
                    System.IO.File.Delete(nomeNuovoFile)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Aggiungere eventuali nuovi comandi da inserire una sola volta e mai piu'
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub initForm()
        On Error Resume Next

        ' The results panel takes the image control's size plus 200 px of width and sits 10 px
        ' below it.
        ctrOpaca_Risultati1 = New ctrOpaca_Risultati
        ctrOpaca_Risultati1.Size = CtrImmagine1.Size
        ctrOpaca_Risultati1.Width += 200
        PanelNome.Controls.Add(ctrOpaca_Risultati1)
        ctrOpaca_Risultati1.Location = New Point(CtrImmagine1.Left, CtrImmagine1.Top + CtrImmagine1.Height + 10)
        ctrOpaca_Risultati1.BringToFront()

        ' Both buttons are shown only when isLogicalInterno returns True.
        ButtonItem3.Visible = Strumenti.Programma.isLogicalInterno(False)
        ButtonItem4.Visible = Strumenti.Programma.isLogicalInterno(False)

        TabControlAdvMain.SizeMode = Syncfusion.Windows.Forms.Tools.TabSizeMode.FillToRight
        TabControlAdvMain.ShowSuperToolTips = True
        TabControlAdvMain.ShowSeparator = True
        TabControlAdvMain.SeparatorColor = Color.White

        TabControlAdvMain.InactiveTabColor = Color.White
        TabControlAdvMain.ActiveTabColor = Color.FromArgb(239, 239, 239)
        TabControlAdvMain.InActiveTabForeColor = Color.Empty
        TabControlAdvMain.Multiline = False
        TabControlAdvMain.TextAlignment = StringAlignment.Far
        TabPageAdvDatiGenerali.Image = Archivi.My.Resources.Resources.nuovo_pannello_24


        ' Every tab gets blank text and the same icon; the tab titles are given by the super
        ' tooltips below. The enumerator is disposed when it supports IDisposable.
        Dim en As System.Collections.IEnumerator = TabControlAdvMain.TabPages.GetEnumerator()
        While en.MoveNext

            Dim tp As Syncfusion.Windows.Forms.Tools.TabPageAdv = CType(en.Current, Syncfusion.Windows.Forms.Tools.TabPageAdv)
            tp.Text = " "
            tp.Image = Archivi.My.Resources.Resources.nuovo_pannello_24
            tp.AutoSizeMode = AutoSizeMode.GrowOnly
            tp.ImageSize = tp.Image.Size
            tp.Cursor = Cursors.Hand
        End While
        If TypeOf en Is IDisposable Then
            TryCast(en, IDisposable).Dispose()
        End If

        TabPageAdvDatiGenerali.SuperTooltip = Tooltip_CreaInfo("DATI GENERALI", "I dati generali della struttura (nome, tipo...)", Nothing)
        TabPageAdvGeometria.SuperTooltip = Tooltip_CreaInfo("GEOMETRIA", "Elenco dei materiali della struttura", Nothing)
        TabPageAdvAcustica.SuperTooltip = Tooltip_CreaInfo("ACUSTICA", "Prestazioni acustiche della struttura", Nothing)
        TabPageAdvCAM.SuperTooltip = Tooltip_CreaInfo("CAM", "Criteri ambientali minimi", Nothing)
        TabPageAdvDisegno.SuperTooltip = Tooltip_CreaInfo("DISEGNO", "Disegno della struttura: puoi modificare i retini", Nothing)
        TabPageAdvDocumenti.SuperTooltip = Tooltip_CreaInfo("DOCUMENTI", "Documenti associati alla struttura", Nothing)
        TabPageAdvRC.SuperTooltip = Tooltip_CreaInfo("DINAMICO", "Parametri del modello usato nel calcolo dinamico", Nothing)
        TabPageAdvSfasa.SuperTooltip = Tooltip_CreaInfo("SFASAMENTO", "Calcolo dello sfasamento e dell'attenuazione", Nothing)

        TabControlAdvMain.Refresh()

        btnNuovo.AutoExpandOnClick = False

        InitButton(btnNuovo, My.Resources.Nuova_struttura, My.Resources.Resources.nuovo_24, My.Resources.Inizia_una_nuova_struttura)
        InitButton(btnCTI, "UNI TR 11552", My.Resources.Resources.nuovo_24, My.Resources.Crea_una_struttura_dall_Abaco_)

        InitButton(btnSalva, My.Resources.Salva, Archivi.My.Resources.salva, My.Resources.Salva_la_struttura)
        InitButton(btnDuplica, My.Resources.Duplica, My.Resources.Resources.duplica_24, My.Resources.Duplica_la_struttura)
        InitButton(btnCondividi, My.Resources.Condividi, My.Resources.Resources.salva_condividi24, My.Resources.Condividi_la_struttura_nella_c)
        InitButton(btnVERIFICA, My.Resources.Verifica, My.Resources.Resources.glaser_24, My.Resources.Mostra_la_verifica_termoigrome)
        InitButton(btnRELAZIONE, My.Resources.Relazione_di_calcolo, My.Resources.Resources.stampa_relazione, My.Resources.Produci_una_relazione_di_calco)
        InitButton(btnDocumenti, My.Resources.Documenti, My.Resources.Resources.dati_24, "Mostra/nasconde i documenti associati alla struttura")

        btnRelazione2D.Image = My.Resources.Resources.stampa_relazione
        btnRelazione3D.Image = My.Resources.Resources.stampa_relazione


        ' The dynamic tab is removed when the dynamic engine is not enabled or the project is
        ' certification only. The Contains check keeps repeated calls harmless.
        If Strumenti.AbilitazioneCache.Cache.AbilitatoMotoreDinamico(True) = False OrElse (progettoCorrente IsNot Nothing AndAlso progettoCorrente.SoloCERTIFICAZIONE = True) Then
            If TabControlAdvMain.TabPages.Contains(TabPageAdvRC) Then
                TabControlAdvMain.TabPages.Remove(TabPageAdvRC)
            End If
        End If

        ctrOpaca_Risultati1.Reset()

    End Sub


End Class
