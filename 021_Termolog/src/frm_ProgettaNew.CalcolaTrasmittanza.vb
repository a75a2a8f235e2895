' Recalculates and displays the thermal, hygrometric and acoustic results of a building structure
' edited in the form, and manages the lazily created sub-panels that show them. Calcolo_Calcola is
' the central pipeline: LeggiInterfaccia copies the panels' values into the shared pStruttura,
' then transmittance, the Glaser check, phase shift and acoustics run in that order, and the
' verification panel is reloaded last. Each sub-panel is built on first use, docked into its tab
' and then refilled from pStruttura, pCondizioniAlContorno, nomeDb and IDStruttura on every call.
' Other routines create, duplicate, delete, upload and preview the structure. Most routines use On
' Error Resume Next, so a failing statement is skipped and the following ones still run on
' whatever state is left.
Imports System.Windows
Imports Syncfusion.Windows.Forms
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Contabilita
Imports TERMOLOG.Archivi
Imports System.IO
Imports TERMOLOG.Archivi.Glaser
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Disposizione
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Solare
Imports Syncfusion.GridHelperClasses.Windows
Imports Syncfusion.Grid.Windows
Imports TERMOLOG.PontiTermici
Imports TERMOLOG.Archivi.Ponti_Termici
Imports TERMOLOG.Archivi.Costruzioni
Imports TERMOLOG.Strumenti.Cryptography
Imports TERMOLOG.Archivi.ctr3DPreview
Imports TERMOLOG.Archivi.Disposizione_New
Imports DevComponents.DotNetBar
Imports devDept.Geometry
Imports devDept.Eyeshot.Entities
Imports System.Windows.Forms.DataVisualization.Charting
Imports TERMOLOG.Strumenti.Programma
Imports System.Drawing
Imports Syncfusion.DocIO.DLS
Imports System.Xml

Partial Public Class frm_ProgettaNew
    Inherits RensaTra.LogicalForm

#Region "inizializzazione pulsanti"

    ''' <summary>
    ''' The text argument never reaches the button caption, which is set empty with the icon on top;
    ''' text and tooltip are used only to build the super tooltip attached to the button.
    ''' </summary>
    Private Sub InitButton(ByRef bottone As ButtonItem, text As String, icona As Image, tooltip As String)

        On Error Resume Next
        clStrumenti.InitButton(bottone, String.Empty, icona, DevComponents.DotNetBar.eImagePosition.Top)
        TERMOLOG.Strumenti.Tooltip.Tooltip_CreaSuper(SuperTooltip, bottone, text, tooltip, Nothing)

    End Sub

#End Region

#Region "verifiche e calcolo"


#Region "calcoli previ"

    Private Sub Calcolo_AggiornaIndiceZonaComune()

        On Error Resume Next
        ' The climate zone index is cached here and later handed to the verification panel by
        ' interfaccia_CreaVerifiche, so it must be refreshed after the municipality changes and
        ' before that panel is rebuilt.
        p_IndiceZonaComune = Comune.getZonaClimatica(cmbComuneText, nomeDb)

    End Sub

    ''' <summary>
    ''' Any type other than the four listed counts as a slab, including an empty or unknown type;
    ''' the comparison is case sensitive, so "parete" in lower case would also return True. The
    ''' result decides how the acoustic panel treats the structure.
    ''' </summary>
    Private Function IsSolaio() As Boolean

        On Error Resume Next
        Select Case pStruttura.Tipo
            Case "Parete"
                Return False
            Case "Porta"
                Return False
            Case "Cassonetto"
                Return False
            Case "Vetro"
                Return False

        End Select

        Return True

    End Function

#End Region

#Region "calcoli trasmittanza sfasamento"

    ''' <summary>
    ''' The order matters: the interface is read first so every calculation works on current values,
    ''' and Calcolo_Trasmittanza stores U in pStruttura before the verification panel reads the
    ''' structure. Either exit flag cancels the whole recalculation; SkipDisegno only skips
    ''' reloading the verification panel.
    ''' </summary>
    Private Sub Calcolo_Calcola(Optional SkipDisegno As Boolean = False)

        On Error Resume Next
        If pEsci Then Exit Sub
        If p_EsciCalcolo Then Exit Sub

        LeggiInterfaccia()
        Calcolo_Controlla()

        Calcolo_Trasmittanza()
        Calcolo_VerificaGlaser()

        Calcolo_Sfasamento()

        Acustica_Calcola()

        If Not SkipDisegno Then

            If ctrOpaca_Verifica1 Is Nothing = False Then
                ctrOpaca_Verifica1.Struttura = pStruttura
                ctrOpaca_Verifica1.New_Load()


            End If

        End If


    End Sub

    Private Sub Calcolo_VerificaGlaser()

        On Error Resume Next

        ' The Glaser check runs only when the form is not closing and not in certifier view; zero
        ' thickness and glass types return early without touching the Glaser panel, so it keeps
        ' its previous result.
        If pEsci = False AndAlso VisualizzaComeCERTIFICATORE = False Then

            If pStruttura.Spessore = 0 Then Return
            If pStruttura.Tipo.ToLower = "vetro" Then Exit Sub

            Dim vg As New VerificaGlaser
            vg.LaStruttura = pStruttura

            'Setta la CC di default corrente
            pCondizioniAlContorno = pCondizioniAlContorno
            ' The shared boundary conditions are stamped with the current structure id, a fixed
            ' name and the heating season start and end months before being handed to the
            ' calculation.
            pCondizioniAlContorno.idStruttura = IDStruttura
            pCondizioniAlContorno.Nome = "Condizione"


            pCondizioniAlContorno.MeseFineRisc = p_MeseFineRisc
            pCondizioniAlContorno.MeseInizioRisc = p_MeseInizioRisc

            vg.LeCC = pCondizioniAlContorno
            vg.Calcola()

            ' Copying frsiMax, the critical month and the accumulated condensation into pStruttura
            ' keeps the results with the structure even when the Glaser panel has not been
            ' created.
            pStruttura.frsiMax = vg.frsiMax
            pStruttura.MeseCritico = vg.MesePiùCritico
            pStruttura.valori = vg.TestCondensazione.CondensaAccumulata


            If ctrOpaca_Glaser1 Is Nothing = False Then


                ' The panel receives the finished VerificaGlaser object, so Glaser_MostraFormCC
                ' can later replace its boundary conditions directly.
                ctrOpaca_Glaser1.VerificaDiGlaser = vg
                ctrOpaca_Glaser1.DisegnoOpaca = pDisegnoOpaca
                ctrOpaca_Glaser1.Struttura = pStruttura
                ctrOpaca_Glaser1.New_Load()

            End If

        End If


    End Sub

    Private Sub Calcolo_Trasmittanza()

        On Error Resume Next

        ' Clearing the labels first means that if no result tuple can be produced, the failed
        ' assignments below are skipped and the labels stay empty instead of showing the previous
        ' structure's values.
        lblU.Text = ""
        lblR.Text = ""
        lblS.Text = ""

        Dim Espansione As Single
        Dim TRS As Tuple(Of Double, Double, Double, Double) = Nothing

        ' The tuple holds resistance, U, thickness and mass in that order; the stratigraphy panel
        ' fills it by reference, otherwise it is built from pStruttura.
        If ctrOpaca_Stratigrafia1 IsNot Nothing Then

            ctrOpaca_Stratigrafia1.Calcolo_Trasmittanza(Espansione, TRS)

        Else

            'calcolo U della struttura
            pStruttura.CalcolaU()
            ' Resistance is the reciprocal of U: for U = 0.25, Item1 is 1.0 / 0.25 = 4.0.
            TRS = New Tuple(Of Double, Double, Double, Double)(1.0 / pStruttura.U, pStruttura.U, pStruttura.Spessore, pStruttura.MassaTotale(False))

        End If

        pStruttura.U = TRS.Item2

        ' In the demo version all three labels read "demo", and because the label texts, not the
        ' numbers, are passed to the results panel, that panel shows the same strings.
        lblU.Text = IIf(Programma.VersioneDEMO, "demo", Format(TRS.Item2, Formattazione.FormatU))
        lblR.Text = IIf(Programma.VersioneDEMO, "demo", Format(TRS.Item1, Formattazione.FormatU))
        lblS.Text = IIf(Programma.VersioneDEMO, "demo", Format(TRS.Item3, Formattazione.FormatSpessori))

        ctrOpaca_Risultati1.InitAltro(lblU.Text, lblR.Text, lblS.Text)

        LeggiInterfaccia()


    End Sub
#End Region

#End Region

#Region "stratigrafia"
    ''' <summary>
    ''' Pulls the name panel, the stratigraphy grid and the acoustic options into pStruttura; panels
    ''' not yet created are skipped. Calcolo_Calcola, Acustica_Calcola and DisegnaAnteprima call it
    ''' first so they work on what the user currently sees.
    ''' </summary>
    Private Sub LeggiInterfaccia()

        On Error Resume Next

        ctrOpaca_Nome1.Registra()

        If ctrOpaca_Stratigrafia1 Is Nothing = False Then

            ctrOpaca_Stratigrafia1.leggiInterfaccia()

        End If

        If ctrOpaca_Acustica1 Is Nothing = False Then
            pStruttura.CalcolaAcustica = ctrOpaca_Acustica1.CalcolaAcustica
            pStruttura.Doppia = ctrOpaca_Acustica1.Doppia
            pStruttura.Leggera = ctrOpaca_Acustica1.Leggera
        End If

    End Sub

    ''' <summary>
    ''' The materials panel is created and docked into the left split panel only once; the database
    ''' name and glass flag are refreshed on every call, but the list is loaded and fully selected
    ''' only on the call that created it.
    ''' </summary>
    Private Sub Materiali_Carica()

        On Error Resume Next


        Dim carica As Boolean

        If ctrOpaca_Materiali1 Is Nothing Then
            ctrOpaca_Materiali1 = New ctrOpaca_Materiali
            ctrOpaca_Materiali1.Dock = DockStyle.Fill
            SplitContainerLeft.Panel1.Controls.Add(ctrOpaca_Materiali1)
            carica = True
        End If

        ctrOpaca_Materiali1.nomeDB = nomeDb
        ctrOpaca_Materiali1.isvetro = Struttura_isVetro(False)


        If carica Then
            ctrOpaca_Materiali1.New_Load()
            ctrOpaca_Materiali1.selezionaTutti()

        End If


    End Sub

    ''' <summary>
    ''' Setting the id to 0 marks the structure as unsaved, which Elimina then refuses to delete;
    ''' the grid is reset before Struttura_Nuova and its rows rearranged after it.
    ''' </summary>
    Private Sub Nuova()

        On Error Resume Next
        IDStruttura = 0
        ctrOpaca_Nome1.Reset()

        If ctrOpaca_Stratigrafia1 Is Nothing = False Then

            ctrOpaca_Stratigrafia1.Struttura_initGrid()

        End If

        Struttura_Nuova()
        If ctrOpaca_Stratigrafia1 Is Nothing = False Then

            ctrOpaca_Stratigrafia1.Struttura_SistemaRighe()

        End If

    End Sub

    ''' <summary>
    ''' When called from outside with a saved structure, it is shown first so the simulated
    ''' duplicate click acts on it; the return value is whatever the name box holds once the click
    ''' handler has run.
    ''' </summary>
    Function Duplica(esterno As Boolean) As String

        If esterno Then
            If IDStruttura > 0 Then Struttura_Mostra()
        End If

        btnDuplica.RaiseClick(eEventSource.Code)
        Return ctrOpaca_Nome1.txtNome.Text


    End Function

    Function Elimina(Edificio As Archivi.Edificio.Edificio, MostraMessaggioEliminazione As Boolean) As Boolean


        On Error Resume Next
        If IDStruttura = 0 Then
            MsgBox(My.Resources.Seleziona_una_struttura_prima_, vbInformation, "TERMOLOG")
            Return False
        End If

        ' The message shown depends on context: in the general archive the plain confirmation, in
        ' a project a stronger warning when the structure is used in the heat-loss tables.
        ' Answering No aborts without deleting anything.
        If MostraMessaggioEliminazione Then
            Dim msg, msg_struttura_disperdente As String
            msg = My.Resources.A_seguito_dell_eliminazione_i_ & vbNewLine & My.Resources.Confermi_l_operazione
            msg_struttura_disperdente = My.Resources.La_struttura_che_vuoi_eliminar & vbNewLine & My.Resources.Eliminando_l_elemento_cancelli
            Dim risposta As MsgBoxResult

            'messaggio di conferma
            If LavoroSuArchivioGenerale Then
                risposta = MsgBox(msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione)
            Else
                If StrutturaUtilizzataNelleDispersioni Then

                    risposta = MsgBox(msg_struttura_disperdente, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione)

                Else

                    risposta = MsgBox(msg, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione)

                End If

            End If

            If risposta = MsgBoxResult.No Then Return False

        End If

        'vede se esiste l'immagine dell'elemento con lo stesso nome
        Dim path As String

        ' The preview image is named after the id, so structure 15 maps to "opaca-15.bmp" in the
        ' images folder; the same pattern is used when uploading to the cloud.
        path = p_cartellaImmagini & "opaca-" & IDStruttura.ToString & ".bmp"

        If File.Exists(path) Then

            File.Delete(path)

        End If

        'Cloud

        If LavoroSuArchivioGenerale Then
            ' The element is read by id and sent to the cloud removal before the local delete,
            ' while its record still exists; this happens only for the general archive and when
            ' isLogical returns True.
            If Programma.isLogical() Then
                Archivi.ctrCloud.SincronizzaElemento_Elimina(TERMOLOG.Archivi.Elementi.clCollezioneOpache.RetrieveElemento(IDStruttura))
            End If
        End If

        'lo elimina 
        TERMOLOG.Archivi.Elementi.clCollezioneOpache.Elimina(nomeDb, Math.Abs(IDStruttura), Nothing)
        ' The flag is raised right after the archive delete, before the heat-loss table is
        ' updated.
        HoRegistrato_Cancellato_Qualcosa = True

        ' Only in a project, and only for a structure used in the heat-loss calculation, are its
        ' rows removed from the dispersion table as an opaque structure.
        If Not LavoroSuArchivioGenerale And StrutturaUtilizzataNelleDispersioni Then
            frmTermolog.DISPERSIONI_EliminaStrutturaDaTabella(oggettoDispersioni, TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, IDStruttura)
        End If

        Return True


    End Function

    Private Sub Glaser_MostraFormCC()

        On Error Resume Next


        ' The dialog is seeded with the municipality, the current boundary conditions, whether the
        ' structure faces an unheated zone or the ground, and the outside-environment data;
        ' chkGlaserAuto is the inverse of DatiClimaticiLiberi. Cancelling leaves everything
        ' unchanged.
        Using fcc As New frmCC(cmbComuneText, progettoCorrente, FolderTemp, pCondizioniAlContorno, pStruttura.DisperdeVerso.ToLower = "zona non riscaldata", cmbComuneText)
            fcc.DisperdeVersoTerreno = pStruttura.DisperdeVerso.ToLower.Contains("terreno")
            fcc.nomeArchivio = nomeDb

            fcc.cmbAmbienteEsterno.SelectedIndex = pStruttura.indexBtrx
            fcc.txtBtr_x.Text = pStruttura.Btrx
            fcc.chkGlaserAuto.Checked = Not pStruttura.DatiClimaticiLiberi


            If fcc.ShowDialog = DialogResult.OK Then

                pCondizioniAlContorno = fcc.Cc

                'Aggiorna cc nella struttura
                pStruttura.CC = fcc.Cc

                'Setta la nuova cc al calcolo della verifica
                ctrOpaca_Glaser1.VerificaDiGlaser.LeCC = fcc.Cc

                'aggiorna btrx
                pStruttura.indexBtrx = fcc.cmbAmbienteEsterno.SelectedIndex
                ' The chosen conditions are stored in the shared field, in the structure and in
                ' the Glaser verification, then a full recalculation refreshes every result.
                pStruttura.Btrx = fcc.txtBtr_x.Text
                pStruttura.DatiClimaticiLiberi = Not fcc.chkGlaserAuto.Checked

                Calcolo_Calcola()

            End If
        End Using

    End Sub

#End Region

#Region "pulsanti toolbar"

    ''' <summary>
    ''' Only glass structures change the form: CTI is disabled, the hygrometric and phase shift
    ''' checks are cleared, the related labels hidden, the Glaser side panel collapsed and the phase
    ''' shift tab removed. Nothing here restores them for opaque structures.
    ''' </summary>
    Private Sub initFormPerVetro()

        On Error Resume Next

        If Not Struttura_isVetro(False) Then Exit Sub

        btnCTI.Enabled = False
        chkIgroChecked = False
        chkSfasaChecked = False

        lblC1.Visible = False
        lblC2.Visible = False
        Label20.Visible = False
        Label21.Visible = False
        Label56.Visible = False
        lblYIE.Visible = False


        Label64.Visible = False
        Label63.Visible = False
        Label62.Visible = False

        ctrOpaca_Nome1.DiventaVetro()


        SplitContainerGlaser.Panel1Collapsed = True
        TabControlAdvMain.TabPages.Remove(TabPageAdvSfasa)

        If Struttura_isVetro(False) Then
            If ctrOpaca_Stratigrafia1 Is Nothing = False Then
                ctrOpaca_Stratigrafia1.initFormPerVetro()
            End If

        Else
        End If


        btnVERIFICA.Visible = False

    End Sub

#End Region

#Region "Ribbon"

    ''' <summary>
    ''' Both helpers just pass a material category code to GetMaterialiGenerico, which fills the
    ''' combo with the materials the database returns for that code.
    ''' </summary>
    Private Sub GetMaterialiIntercapedine(cmb As ComboBox)

        GetMaterialiGenerico(cmb, 102)

    End Sub

    Private Sub GetMaterialiVetro(cmb As ComboBox)

        GetMaterialiGenerico(cmb, 101)
    End Sub


    Private Sub GetMaterialiGenerico(cmb As ComboBox, tipo As Integer)

        On Error Resume Next
        cmb.BeginUpdate()
        cmb.Items.Clear()

        Dim lista As List(Of String) = Nothing
        Dim listaid As List(Of Integer) = Nothing
        ' The two lists are filled by reference and are parallel, so names and ids are matched by
        ' index.
        Archivi.Elementi.clCollezioneMateriali.GetMaterialiDaTipo(Me.nomeDb, tipo, lista, listaid)

        Dim elemento As clElementoCombo

        For i As Integer = 0 To lista.Count - 1

            elemento = New clElementoCombo
            elemento.Id = listaid(i)
            elemento.Text = lista(i)

            cmb.Items.Add(elemento)
        Next

        cmb.DisplayMember = "Text"
        cmb.EndUpdate()
        ' The first material is selected; with an empty list this assignment fails and the error
        ' is ignored, leaving no selection.
        cmb.SelectedIndex = 0

    End Sub


    ''' <summary>
    ''' The stratigraphy panel updates its adduttanze from orientation, heat-loss direction and
    ''' type; CalcolaDinamicoH runs even when that panel does not exist.
    ''' </summary>
    Private Sub CambiaAdduttanze()

        If ctrOpaca_Stratigrafia1 Is Nothing = False Then
            ctrOpaca_Stratigrafia1.CambiaAdduttanze(pStruttura.Orientamento, pStruttura.DisperdeVerso, pStruttura.Tipo)

        End If

        CalcolaDinamicoH()

    End Sub

    Private Sub btnCondividi_Click(sender As Object, e As EventArgs) Handles btnCondividi.Click
        Cloud_Condividi()
    End Sub

    Private Sub Cloud_Condividi()

        On Error Resume Next
        Dim xmlPath As String
        Dim nome, guid, xml, ImageString, Tipo, Note As String


        ' The structure is saved first and reloaded from the database by id, so the upload carries
        ' the stored data rather than unsaved edits; a failed save cancels the upload.
        If Struttura_Registra() = False Then
            Exit Sub
        End If

        xmlPath = Path.Combine(Programma.Folder_Temp2, "upload_elemento.xml")

        ' The old temp file is removed so content from a previous upload cannot be read back if
        ' writing fails.
        If File.Exists(xmlPath) Then File.Delete(xmlPath)

        Dim coll As Opaca


        Dim tipologia = ""

        coll = New Opaca(progettoCorrente, FolderTemp)
        coll.RetrieveFromId(nomeDb, Me.IDStruttura, True, Nothing)

        'scrivo il file xml
        Using sw As New StreamWriter(xmlPath)
            Dim writer As XmlTextWriter
            writer = New XmlTextWriter(sw)

            coll.WriteXml(writer)

            writer.Close()
        End Using

        'leggo il file xml
        nome = coll.Nome
        guid = coll.GUID
        Note = coll.Note

        xml = File.ReadAllText(xmlPath)
        If String.IsNullOrEmpty(xml) Then Exit Sub

        'devo trovare il tipo di materiale che corrisponde
        'deve verificare se la struttura è vetro oppure opaca
        Tipo = "OPACA_" & Replace(pStruttura.Tipo.ToUpper, "Vetro", "VETRO")


        'cerca l'immagine
        If coll.Immagine <> "" Then
            ImageString = coll.Immagine
        Else

            ImageString = Path.Combine(Programma.Folder_Immagini, "opaca-" & coll.Id.ToString & ".bmp")

        End If

        If SoloVetro Then
            tipologia = "Elementi vetrati/"
        Else

            ' Choose is 1-based, hence the +1: position 0 gives "Pareti/", position 2 gives
            ' "Coperture/"; the heat-loss direction is then appended to form the category path.
            tipologia = Choose(ctrOpaca_Nome1.getPosizioneTipo + 1, "Pareti", "Pavimenti", "Coperture", "Porte", "Cassonetti", "Soffitti") + "/"
        End If


        'Aggiunge versodispersione al percorso
        tipologia += coll.DisperdeVerso


        'allego immagine
        If File.Exists(ImageString) Then
            ImageString = Immagini.EncodeImage(Immagini.CaricaImmagine(ImageString))
        Else
            ImageString = ""
        End If

        Dim EmailLogical, PwdLogical, EmailCliente, PwdCliente, IDMarchio, IDRuolo As String
        Dim OKLogical As Boolean


' Retry loop: credentials are reloaded on each pass; if email or password is missing the settings
' dialog opens, and OK jumps back to check again, while any other answer ends without uploading.
' Jumping out of the Using block still disposes the dialog.
Controlla:
        'guarda email e password
        EmailLogical = String.Empty
        PwdLogical = String.Empty
        EmailCliente = String.Empty
        PwdCliente = String.Empty
        IDMarchio = String.Empty
        IDRuolo = String.Empty

        Abilitazione.Cloud_CaricaInfoLogin(EmailLogical, PwdLogical, OKLogical, EmailCliente, PwdCliente, IDMarchio, IDRuolo, "")

        'controlla che non vi siano stringhe di login mancanti
        If EmailLogical = "" Or PwdLogical = "" Then

            MsgBox(My.Resources.Mancano_la_tua_email_e_passwor, MsgBoxStyle.Information, My.Resources.Attenzione)
            Using frm As New frmImpostazioniGenerali(frmImpostazioniGenerali.E_TAB.Calcolo)
                frm.TabControl1.SelectedIndex = 4   'se mostra layut
                If frm.ShowDialog() = DialogResult.OK Then
                    GoTo Controlla
                End If


            End Using

            Exit Sub
        Else

        End If

        'upload
        Archivi.ctrCloud.Upload_DaEsterno(EmailLogical, PwdLogical, nome, guid, xml, Tipo, ImageString, tipologia, Note)

    End Sub

    ''' <summary>
    ''' Does nothing until the acoustic panel exists; otherwise it syncs the interface, stores the
    ''' panel's acoustic data in the structure and reloads the panel with the slab flag from
    ''' IsSolaio. It runs both inside Calcolo_Calcola and on the panel's AggiornaValori event.
    ''' </summary>
    Private Sub Acustica_Calcola()


        If ctrOpaca_Acustica1 Is Nothing Then Exit Sub

        LeggiInterfaccia()

        pStruttura.DatiAcustici = ctrOpaca_Acustica1.DatiAcustici
        ctrOpaca_Acustica1.New_Load(pStruttura, IsSolaio())


    End Sub

    ''' <summary>
    ''' The first call only creates and docks the acoustic panel without calculating; later calls
    ''' run the calculation and let the interface repaint.
    ''' </summary>
    Private Sub Acustica_creaInterfaccia()

        On Error Resume Next
        If ctrOpaca_Acustica1 Is Nothing = False Then

            Acustica_Calcola()
            System.Windows.Forms.Application.DoEvents()

        Else

            ctrOpaca_Acustica1 = New ctrAcustica2
            ctrOpaca_Acustica1.CreateControl()
            TabPageAdvAcustica.Controls.Add(ctrOpaca_Acustica1)


            ctrOpaca_Acustica1.Dock = DockStyle.Fill

        End If

    End Sub

    Private Sub ctrAcustica1_AggiornaValori(sender As Object, e As EventArgs) Handles ctrOpaca_Acustica1.AggiornaValori
        Acustica_Calcola()
    End Sub

#End Region

#Region "documenti"

    ''' <summary>
    ''' Created once, with no element id and no database name; later calls return immediately.
    ''' </summary>
    Private Sub Interfaccia_CreaDocumentiAssociati()

        On Error Resume Next
        If CtrDocs1 Is Nothing = False Then Exit Sub

        CtrDocs1 = New ctrDocs
        CtrDocs1.BackColor = System.Drawing.Color.White
        CtrDocs1.Elemento = Archivi.Elementi.Documenti.E_ELEMENTO.E_OPACHE
        CtrDocs1.IdElemento = 0
        CtrDocs1.Name = "CtrDocs1"
        CtrDocs1.NomeDB = Nothing
        CtrDocs1.Dock = System.Windows.Forms.DockStyle.Fill
        TabPageAdvDocumenti.Controls.Add(CtrDocs1)

    End Sub
#End Region

#Region "Sfasamento"


    ''' <summary>
    ''' The panel is created once, but structure, archive flag and id are reassigned on each call so
    ''' it follows the structure currently open.
    ''' </summary>
    Private Sub Sfasamento_CreaInterfaccia()

        On Error Resume Next
        If ctrOpaca_Sfasamento1 Is Nothing Then

            ctrOpaca_Sfasamento1 = New ctrOpaca_Sfasamento
            ctrOpaca_Sfasamento1.Dock = DockStyle.Fill
            TabPageAdvSfasa.Controls.Add(ctrOpaca_Sfasamento1)
        End If

        ctrOpaca_Sfasamento1.Struttura = pStruttura
        ctrOpaca_Sfasamento1.LavoroSuArchivioGenerale = LavoroSuArchivioGenerale
        ctrOpaca_Sfasamento1.IDStruttura = IDStruttura

    End Sub

#End Region

#Region "nascondilchiapri"

    ''' <summary>
    ''' Unlike the phase shift panel, the CAM panel is also reloaded on every call with the current
    ''' database and structure.
    ''' </summary>
    Private Sub CAM_CreaInterfaccia()

        On Error Resume Next
        If ctrOpaca_Cam1 Is Nothing Then

            ctrOpaca_Cam1 = New ctrOpaca_CAM
            ctrOpaca_Cam1.Dock = DockStyle.Fill
            TabPageAdvCAM.Controls.Add(ctrOpaca_Cam1)

        End If
        ctrOpaca_Cam1.nomeDb = nomeDb
        ctrOpaca_Cam1.Struttura = pStruttura
        ctrOpaca_Cam1.New_Load()


    End Sub

#End Region


#Region "anteprime"

    ''' <summary>
    ''' Acts only when ascoltaEventoDisegnoCompletato was set: it saves a snapshot named
    ''' "ss&lt;id&gt;.bmp", generates the report, then clears the flag so later redraws do not
    ''' repeat the snapshot and report.
    ''' </summary>
    Private Sub disegno3DGenerato() Handles ctrDisegnoOpaca3D1.disegnoCompletato

        If ascoltaEventoDisegnoCompletato Then

            Dim pathfile As String = Path.Combine(Programma.Folder_Immagini, "ss" & Me.IDStruttura & ".bmp")

            ctrDisegnoOpaca3D1.scattaAnteprima(pathfile)


            'genera stampa relazione
            Me.stampaRelazione(True)


            ascoltaEventoDisegnoCompletato = False



        End If


    End Sub

    ''' <summary>
    ''' The hatch-pattern panel is built once but reloaded each time; the 2D and 3D drawing controls
    ''' are created only when their toggle is checked, and the final BringToFront calls put the
    ''' checked one above the other on the shared tab page.
    ''' </summary>
    Private Sub Anteprima_CreaInterfaccia()

        On Error Resume Next
        If ctrOpaca_Retini1 Is Nothing Then

            ctrOpaca_Retini1 = New ctrOpaca_Retini
            ctrOpaca_Retini1.Dock = DockStyle.Fill
            PanelStrumentiDisegno.Controls.Add(ctrOpaca_Retini1)

        End If
        ctrOpaca_Retini1.new_load()

        'verifica se la interfaccia del disegno stratigrafico è stata costruita


        If btnEditorRetini_2D.Checked Then

            If ctrDisegnoOpaca1 Is Nothing Then

                ctrDisegnoOpaca1 = New ctrDisegnoOpaca
                ctrDisegnoOpaca1.Dock = DockStyle.Fill
                TabPageAdvDisegno.Controls.Add(ctrDisegnoOpaca1)
                ctrDisegnoOpaca1.BringToFront()
            End If

        End If

        If btnEditorRetini_3D.Checked Then

            If ctrDisegnoOpaca3D1 Is Nothing Then

                ctrDisegnoOpaca3D1 = New ctrPreviewStruttura
                ctrDisegnoOpaca3D1.Dock = DockStyle.Fill
                TabPageAdvDisegno.Controls.Add(ctrDisegnoOpaca3D1)
                ctrDisegnoOpaca3D1.BringToFront()

            End If

        End If

        If btnEditorRetini_2D.Checked Then ctrDisegnoOpaca1.BringToFront()
        If btnEditorRetini_3D.Checked Then ctrDisegnoOpaca3D1.BringToFront()


    End Sub

    ''' <summary>
    ''' The two toggles are kept mutually exclusive: the tag "A" marks the button being unchecked in
    ''' code, so its own CheckedChanged returns at once instead of bouncing back. Unchecking the
    ''' active button leaves both unchecked, and the preview is redrawn in every other case.
    ''' </summary>
    Private Sub btnEditorRetini_2D_CheckedChanged(sender As Object, e As EventArgs) Handles btnEditorRetini_2D.CheckedChanged, btnEditorRetini_3D.CheckedChanged

        On Error Resume Next
        If sender.tag = "A" Then Exit Sub

        If sender Is btnEditorRetini_2D Then
            If btnEditorRetini_2D.Checked Then
                btnEditorRetini_3D.Tag = "A"
                btnEditorRetini_3D.Checked = False
                btnEditorRetini_3D.Tag = ""
            End If

        End If

        If sender Is btnEditorRetini_3D Then
            If btnEditorRetini_3D.Checked Then
                btnEditorRetini_2D.Tag = "A"
                btnEditorRetini_2D.Checked = False
                btnEditorRetini_2D.Tag = ""
            End If

        End If


        DisegnaAnteprima()


    End Sub

    ''' <summary>
    ''' Requires pDisegnoOpaca; the 3D view gets the structure then the database name, while any
    ''' other state draws the 2D view.
    ''' </summary>
    Private Sub DisegnaAnteprima()

        On Error Resume Next
        If pDisegnoOpaca Is Nothing Then Exit Sub

        Anteprima_CreaInterfaccia()
        LeggiInterfaccia()

        If btnEditorRetini_3D.Checked Then

            ctrDisegnoOpaca3D1.Struttura = pStruttura
            ctrDisegnoOpaca3D1.New_Load(nomeDb)
        Else

            ctrDisegnoOpaca1.New_Load(pStruttura, nomeDb)

        End If


    End Sub

    Private Sub ctrDisegnoOpaca1_AggiornatoMateriale(sender As Object, e As EventArgsElementoSelezionato) Handles ctrDisegnoOpaca1.AggiornatoMateriale, ctrDisegnoOpaca3D1.AggiornatoMateriale
        'viene generato dopo la scelta del materiale da aggioornare. Non è collegato al controllo opaca stratigrafia
        'ma direttamente, in quanto il materiale da aggiornare è selezionato dalla anteprima di disegno


        On Error Resume Next

        ' Both branches make the same stratigraphy update; they differ only in which drawing
        ' supplies the material, picked by e.Cosa, while e.id identifies the stratigraphy row.
        If sender Is ctrDisegnoOpaca1 Then

            Dim mat As Materiale = ctrDisegnoOpaca1.StrutturaInDisegno.Struttura.Materiali.Item(e.Cosa)
            'aggiorna i valori del materiale corrispondente
            ctrOpaca_Stratigrafia1.AggiornaSimbolo(e.id, mat.TipoFill.ToString, mat.ColoreFill.ToString, mat.ColoreLinea.ToString, mat.Simbolo.ToString)
            mat = Nothing

        Else
            Dim mat As Object = ctrDisegnoOpaca3D1.Struttura.Materiali(e.Cosa)
            'aggiorna i valori del materiale corrispondente
            ctrOpaca_Stratigrafia1.AggiornaSimbolo(e.id, mat.TipoFill.ToString, mat.ColoreFill.ToString, mat.ColoreLinea.ToString, mat.Simbolo.ToString)

            mat = Nothing

        End If


    End Sub

#End Region

#Region "verifiche"
    ''' <summary>
    ''' The verification panel is created once and refilled on every call from the structure and the
    ''' form's settings; New_Load comes last so it sees all of them.
    ''' </summary>
    Private Sub interfaccia_CreaVerifiche()


        On Error Resume Next
        If ctrOpaca_Verifica1 Is Nothing Then

            ctrOpaca_Verifica1 = New ctrOpaca_Verifica
            PanelVerifica.Controls.Add(ctrOpaca_Verifica1)

        End If

        ctrOpaca_Verifica1.Anno = cmbAnnoText
        ctrOpaca_Verifica1.LavoroSuArchivioGenerale = LavoroSuArchivioGenerale
        ctrOpaca_Verifica1.isVetro = Struttura_isVetro(True)

        ctrOpaca_Verifica1.VersoDispersione = pStruttura.DisperdeVerso
        ctrOpaca_Verifica1.Tipo = pStruttura.Tipo
        ctrOpaca_Verifica1.Limiti = pStruttura.Limiti_Archivio
        ctrOpaca_Verifica1.IndiceZonaComune = p_IndiceZonaComune
        ctrOpaca_Verifica1.Struttura = pStruttura

        ctrOpaca_Verifica1.Disposizione = pStruttura.Disposizione
        ctrOpaca_Verifica1.chkIgro_Checked = chkIgroChecked
        ctrOpaca_Verifica1.chkSfasa_Checked = chkSfasaChecked
        ctrOpaca_Verifica1.chkTrasmittanza_Checked = chkTrasmittanzaChecked

        ctrOpaca_Verifica1.txtBtrg_11300 = pStruttura.Btrx

        ' The ground btrg panel is enabled only when the heat-loss direction string maps to
        ' TERRENO.
        ctrOpaca_Verifica1.PanelPavimento_btrg_Enabled = (ClGlobal.VERSO_DaStringaAEnum(pStruttura.DisperdeVerso) = ClGlobal.E_VERSO.TERRENO)

        ctrOpaca_Verifica1.CmbIsolamento_SelectedIndex = pStruttura.Insufflaggio

        ctrOpaca_Verifica1.New_Load()


    End Sub


#End Region

End Class
