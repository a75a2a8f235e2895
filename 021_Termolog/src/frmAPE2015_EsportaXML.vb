' Edits the certificate data held on the shared project (ClGlobal.prog) and building
' (ClGlobal.edificio), then writes an APE XML file for one chosen unit or for the whole building.
' The constructor fills the combos through initForm, Load copies the stored values into the
' controls through Mostra, and OK runs Registra to copy the controls back, then Controlla to
' validate, then EsportaXML to pick a save path and an exporter by region. The last chosen combo
' index is kept in EsportaXML_Scelte.txt in the temp folder; Registra and preselezionaUI write it
' and Mostra reads it back. With Superbonus set, the unit list holds only the whole building and
' the export goes through EsportaXML_Superbonus. With salta set, the form is invisible and presses
' OK by itself once shown; most routines run under On Error Resume Next, so a failing statement is
' skipped and the routine carries on.
Imports TERMOLOG.Archivi
Imports RensaTra.Controlli
Imports RensaTra
Imports System.Windows.Forms

Public Class frmAPE2015_EsportaXML

    ''' <summary>
    ''' Runs after the constructor's initForm, so the combos already hold their items when Mostra
    ''' sets their Text and SelectedIndex.
    ''' </summary>
    Private Sub frmAPE2015_EsportaXML_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        On Error Resume Next

        Mostra()

        ' For Liguria the additional-info box is only hidden: it keeps the value Mostra loaded,
        ' and Registra still writes txtInfoAgg.Text back to the project.
        Dim Liguria As Boolean = ClGlobal.prog.istanzaComune.IDRegione = Archivi.Elementi.Comune.E_ID_REGIONE.LIGURIA
        lblInfoAgg.Visible = Not Liguria
        txtInfoAgg.Visible = Not Liguria

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        On Error Resume Next

        ' Academy mode, or trial mode with NGP at most 10, blocks the export: the user gets the
        ' message and the sample prints instead, and nothing is registered.
        If (Strumenti.AbilitazioneCache.Cache.Academy() Or (Strumenti.Programma.IsProva() And Strumenti.Programma.NGP <= 10)) Then
            MsgBox(My.Resources.Resources.Questa_funzione_non_è_disponib1, vbInformation, My.Resources.Resources.Attenzione)
            Strumenti.Programma.Prova_VisualizzaEsempiStampa()
            Exit Sub
        End If

        ' Registra runs before validation, so the entries are stored in the project even when
        ' Controlla rejects them and the form stays open. The registry is reloaded after the new
        ' certificatore ID is stored and before Controlla reads that entry.
        Registra()
        ClGlobal.edificio.RicaricaAnagrafiche()

        If Controlla() Then

            ' The GUID of the selected combo item picks a unit or the whole building. A False
            ' result keeps the dialog open so the user can retry.
            If Not EsportaXML(DirectCast(cmbUI.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva) Then Exit Sub

            ' EsportaXML also returns True when the save dialog is cancelled, so the form closes
            ' with OK in that case too.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Registra is not called, so edits made since the last Registra (OK or a change of unit) are
    ''' not stored.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' Compares the GUID with each combo item's InfoAggiuntiva. The first match is selected, and
    ''' its index is saved to the choice file so that the next Mostra reselects it. With no match,
    ''' the selection and the file stay as they were.
    ''' </summary>
    Public Sub preselezionaUI(Guid As String)


        For i = 0 To cmbUI.Items.Count - 1
            If DirectCast(cmbUI.Items(i), Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva = Guid Then
                cmbUI.SelectedIndex = i
                Dim _file = IO.Path.Combine(ClGlobal.folderTemp, "EsportaXML_Scelte.txt")
                ' The Integer index is converted to its decimal text. This is the format Mostra
                ' parses back.
                IO.File.WriteAllText(_file, i)
                Exit For
            End If
        Next

    End Sub


    ''' <summary>
    ''' Stops at the first rule that fails, shows its message and focuses the control to fix. The
    ''' rules, in order, are: a certificatore is set; for Aosta, the type is Standard and the object
    ''' is not the whole building; for Liguria, the certificate number rules (not under Superbonus)
    ''' and the certificatore's registration number; and the construction year range.
    ''' </summary>
    Private Function Controlla() As Boolean

        On Error Resume Next

        If ClGlobal.prog.IDTecnicoCertificatore <= 0 Then
            MsgBox("Non hai specificato il tecnico certificatore", vbInformation, My.Resources.Resources.Attenzione)
            LookupCertificatore.Focus()
            Return False
        End If

        If ClGlobal.prog.IsAosta Then
            If (ClGlobal.prog.TipoCertificatore <> clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.Certificazione_APE_Standard) Then
                MsgBox(My.Resources.Resources.Il_portale_Regione_Valle_d_Aos, vbInformation, My.Resources.Resources.Attenzione)
                cmbTipoCertificatore.Focus()
                Return False
            End If

            If (ClGlobal.prog.APE2015_OggettoAttestato = clProgetto.E_OGGETTO_ATTESTATO_APE2015.EDIFICIO_INTERO) Then
                MsgBox(My.Resources.Resources.Il_portale_Regione_Valle_d_Aos0, vbInformation, My.Resources.Resources.Attenzione)
                cmbOggettoAttestato.Focus()
                Return False
            End If
        End If

        If ClGlobal.prog.istanzaComune.IDRegione = Archivi.Elementi.Comune.E_ID_REGIONE.LIGURIA Then

            If Not Superbonus Then

                If String.IsNullOrEmpty(ClGlobal.prog.NCertificato) Then
                    MsgBox(My.Resources.Resources.Per_il_portale_Regione_Liguria1, vbInformation, My.Resources.Resources.Attenzione)
                    txtCodiceIdentificativo.Focus()
                    Return False
                End If

                ' Only letters, digits and white space are allowed. For example, "AB 123" passes,
                ' but "AB-123" fails because of the '-'.
                If ClGlobal.prog.NCertificato.Any(Function(c) Not Char.IsLetterOrDigit(c) AndAlso Not Char.IsWhiteSpace(c)) Then
                    MsgBox(My.Resources.Resources.Per_il_portale_Regione_Liguria2, vbInformation, My.Resources.Resources.Attenzione)
                    txtCodiceIdentificativo.Focus()
                    Return False
                End If

            End If

            If ClGlobal.prog.IDTecnicoCertificatore <= 0 Then
                MsgBox(My.Resources.Resources.Per_il_portale_Regione_Liguria, vbInformation, My.Resources.Resources.Attenzione)
                LookupCertificatore.Focus()
                Return False
            End If

            ' The registration number read here is the same value that becomes the last part of
            ' the Liguria file name in EsportaXML.
            If String.IsNullOrEmpty(ClGlobal.edificio.Anagrafica(ClGlobal.prog.IDTecnicoCertificatore).Niscrizionealbocertificatori) Then
                MsgBox(My.Resources.Resources.Per_il_portale_Regione_Liguria0, vbInformation, My.Resources.Resources.Attenzione)
                LookupCertificatore.Focus()
                Return False
            End If

        End If

        ' The bounds are inclusive, so 1000 and 2100 pass while 999 and 2101 fail. No control is
        ' focused because the year is edited in another part of the program.
        If ClGlobal.prog.AnnoCostruzione < 1000 OrElse ClGlobal.prog.AnnoCostruzione > 2100 Then
            MsgBox("L'anno di costruzione dell'edificio deve essere compreso tra 1000 e 2100, correggilo dal menù relazione", vbInformation, My.Resources.Resources.Attenzione)
            Return False
        End If


        Return True
    End Function

    ''' <summary>
    ''' Copies the controls into the project and into the selected unit. Besides OK, it runs from
    ''' SelectionChanging before the combo moves, so the outgoing unit's owner and improvement text
    ''' are saved before cmbUI_SelectedIndexChanged loads those of the incoming unit.
    ''' </summary>
    Private Sub Registra()

        On Error Resume Next

        Dim GUIDEsporta As String = DirectCast(cmbUI.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva

        ClGlobal.prog.NCertificato = txtCodiceIdentificativo.Text
        Dim ua_da_registrare As Edificio.UnitàImmobiliare
        ' For the whole-building item, the improvement text goes on the first unit (index 0),
        ' which is where cmbUI_SelectedIndexChanged reads it back. No owner is stored in that
        ' case.
        If GUIDEsporta <> ClGlobal.edificio.GUID Then
            ua_da_registrare = ClGlobal.edificio.UnitàImmobiliari.Find(GUIDEsporta)
            ua_da_registrare.Dati_Aggiuntivi.IdProprietario = LookupProprietario.ID
            ua_da_registrare.Dati_Aggiuntivi.InfoMiglioramentoPrestazioneEnergetica_APE_Legge90 = txtInfoMiglioramento.Text
        Else
            ClGlobal.edificio.UnitàImmobiliari(0).Dati_Aggiuntivi.InfoMiglioramentoPrestazioneEnergetica_APE_Legge90 = txtInfoMiglioramento.Text
        End If

        ClGlobal.prog.IDTecnicoCertificatore = LookupCertificatore.ID
        ' The certificatore type and the attestato object are parsed back from the combo text,
        ' reversing the DaEnumAString conversions used in initForm and Mostra.
        ClGlobal.prog.TipoCertificatore = clProgetto.DaStringAEnum_TIPOLOGIA_CERTIFICAZIONE(cmbTipoCertificatore.Text)

        ClGlobal.prog.Dichiarazione_Indipendenza = txtIndip.Text
        ClGlobal.prog.InfoAggiuntive_Attestato = txtInfoAgg.Text

        ClGlobal.prog.DataRilascioCertificato = DateTimeRilascio.Value
        ClGlobal.prog.DataScadenzaCertificato = DateTimeScadenza.Value

        ClGlobal.prog.APE2015_OggettoAttestato = clProgetto.DaStringAEnum_OGGETTO_ATTESTATO_APE2015(cmbOggettoAttestato.Text)

        ClGlobal.prog.APE2015_NumeroUnitaImmobiliari = txtnumunita.Value

        ClGlobal.prog.Ill_AnnoInstallazione = txtAnnoIlluminazione.Value
        ClGlobal.prog.Vent_AnnoInstallazione = txtAnnoVentilazione.Value

        ' Saves the selected index as plain text. Mostra reads the part before the first '|',
        ' which here is the whole text.
        Dim _file = IO.Path.Combine(ClGlobal.folderTemp, "EsportaXML_Scelte.txt")
        IO.File.WriteAllText(_file, cmbUI.SelectedIndex.ToString())

        ' Runs on every Registra call, including each change of unit, with the temp folder, the
        ' selected GUID and the Superbonus flag.
        Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix.CreaImmagine_Intestazione_APE_AQE(ClGlobal.folderTemp, GUIDEsporta, False, Superbonus)

    End Sub

    ''' <summary>
    ''' Called from the constructor, before Load, once the designer controls exist and Superbonus
    ''' and salta are set.
    ''' </summary>
    Private Sub initForm()

        On Error Resume Next

        ' With salta the form is fully transparent, so nothing shows while the Shown handler runs
        ' the OK path.
        If (salta) Then
            Me.Opacity = 0
        End If

        Label4.Text = Label4.Text.Replace("[programma]", "TERMOLOG")

        ' Without Superbonus the units are listed in order, and the whole building is appended
        ' last only with centralized heating. For example, three units with central heating give
        ' indices 0 to 2 for the units and 3 for the whole building. Under Superbonus the only
        ' item is the whole building, at index 0.
        If Not Superbonus Then

            For uu = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                Dim elem As New Strumenti.clElementoComboInfoAggiuntiva
                elem.InfoAggiuntiva = ClGlobal.edificio.UnitàImmobiliari(uu).GUID
                elem.Text = ClGlobal.edificio.UnitàImmobiliari(uu).Nome
                cmbUI.Items.Add(elem)
            Next

        End If
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento OrElse Superbonus Then
            Dim elem As New Strumenti.clElementoComboInfoAggiuntiva
            elem.InfoAggiuntiva = ClGlobal.edificio.GUID
            elem.Text = My.Resources.Intero_edificio
            cmbUI.Items.Add(elem)
        End If

        cmbUI.DropDownStyle = ComboBoxStyle.DropDownList
        ' Tag "A" marks this selection as programmatic. SelectionChanging only calls Registra
        ' while Tag is empty, so no data is written before any has been loaded.
        cmbUI.Tag = "A"
        ' If the list is empty, setting index 0 fails and the statement is skipped.
        cmbUI.SelectedIndex = 0
        cmbUI.Tag = ""
        cmbUI.Enabled = Not Superbonus

        cmbOggettoAttestato.BeginUpdate()
        cmbOggettoAttestato.Items.Clear()
        cmbOggettoAttestato.Items.Add(clProgetto.DaEnumAString_OGGETTO_ATTESTATO_APE2015(clProgetto.E_OGGETTO_ATTESTATO_APE2015.Unita_Immobiliare))
        cmbOggettoAttestato.Items.Add(clProgetto.DaEnumAString_OGGETTO_ATTESTATO_APE2015(clProgetto.E_OGGETTO_ATTESTATO_APE2015.Unita_Immobiliare_in_collegamento_satellite))
        cmbOggettoAttestato.Items.Add(clProgetto.DaEnumAString_OGGETTO_ATTESTATO_APE2015(clProgetto.E_OGGETTO_ATTESTATO_APE2015.EDIFICIO_INTERO))
        ' Index 1 is the satellite unit and, below, the Standard type. Mostra then overwrites both
        ' defaults with the stored values.
        cmbOggettoAttestato.SelectedIndex = 1
        cmbOggettoAttestato.EndUpdate()

        cmbTipoCertificatore.BeginUpdate()
        cmbTipoCertificatore.Items.Clear()
        cmbTipoCertificatore.Items.Add(clProgetto.DaEnumAString_TIPOLOGIA_CERTIFICAZIONE(clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.Certificazione_APE_Advanced))
        cmbTipoCertificatore.Items.Add(clProgetto.DaEnumAString_TIPOLOGIA_CERTIFICAZIONE(clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.Certificazione_APE_Standard))
        cmbTipoCertificatore.Items.Add(clProgetto.DaEnumAString_TIPOLOGIA_CERTIFICAZIONE(clProgetto.E_TIPOLOGIA_CERTIFICAZIONE.Certificazione_SUPERBONUS_110))
        cmbTipoCertificatore.SelectedIndex = 1
        cmbTipoCertificatore.EndUpdate()

        LookupProprietario.Margin = New Padding(1, 3, 3, 3)
        LookupCertificatore.Margin = New Padding(1, 3, 3, 3)

        LookupProprietario.AbilitaAggiunta = False
        LookupProprietario.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.Proprietario

        LookupCertificatore.AbilitaAggiunta = False
        LookupCertificatore.SoggettoSuggerito = Archivi.Elementi.clAnagrafica.E_TIPO_SOGGETTO.Certificatore

        txtAnnoIlluminazione.Visible = Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013
        lblAnnoIlluminazione.Visible = Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013
        txtAnnoVentilazione.Visible = Not ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013
        lblAnnoVentilazione.Visible = Not ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013

        ' The shared header label stays visible while at least one of the two year fields is
        ' shown.
        lblAnnoInstallazione.Visible = Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 Or Not ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013

        ' Under Superbonus, the owner, certificate code, expiry date, independence and improvement
        ' fields are hidden. The object is fixed to the first item (Unita_Immobiliare), the unit
        ' count is locked to what Mostra sets, and the form shrinks to 380 pixels in height.
        If Superbonus Then
            Label6.Visible = False
            LookupProprietario.Visible = False
            Label9.Visible = False
            txtCodiceIdentificativo.Visible = False
            Label2.Text = "Oggetto APE convenevlarix"
            cmbOggettoAttestato.SelectedIndex = 0
            cmbOggettoAttestato.Enabled = False
            txtnumunita.Enabled = False
            Label5.Text = "Data rilascio"
            Label3.Visible = False
            DateTimeScadenza.Visible = False
            Label10.Text = "Tecnico"
            ButtonX1.Visible = False
            txtIndip.Visible = False
            Label8.Visible = False
            txtInfoMiglioramento.Visible = False

            Me.Height = 380

        End If

    End Sub

    ''' <summary>
    ''' False when the exporter wrote no file; its last error has then been shown.
    ''' </summary>
    Private Function EsportaXML(GUIDEsporta As String) As Boolean

        On Error Resume Next

        ' Starts as True, so every path except a missing output file (including a cancelled save
        ' dialog and the Superbonus branch) reports success.
        EsportaXML = True
        ' The exporters skip what they cannot read, so their last error counts only when no file
        ' is written.
        Dim erroreEsporta As String = ""

        ' An empty project name is taken from the current file name without its extension. Dots
        ' are then turned into underscores, so "Casa.v2" becomes "Casa_v2".
        If ClGlobal.prog.NomeProgetto = "" Then
            ClGlobal.prog.NomeProgetto = IO.Path.GetFileNameWithoutExtension(Strumenti.Programma.PathRelXCorrente)
        End If

        ClGlobal.prog.NomeProgetto = Replace(ClGlobal.prog.NomeProgetto, ".", "_")

        ' The Superbonus export handles its own messages, and this function returns True whatever
        ' it produced.
        If Superbonus Then
            EsportaXML_Superbonus()
            Exit Function
        End If

        ' The whole-building choice still passes the first unit to the exporters that take a
        ' single unit.
        Dim ua_da_esportare As Edificio.UnitàImmobiliare
        Select Case GUIDEsporta
            Case ClGlobal.edificio.GUID
                ua_da_esportare = ClGlobal.edificio.UnitàImmobiliari(0)
            Case Else
                ua_da_esportare = ClGlobal.edificio.UnitàImmobiliari.Find(GUIDEsporta)
        End Select

        ' With centralized heating and only one unit, even a selected unit is exported as the
        ' whole building. ua_da_esportare was resolved above and still points to that unit.
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento AndAlso ClGlobal.edificio.UnitàImmobiliari.Count = 1 Then
            GUIDEsporta = ClGlobal.edificio.GUID
        End If

        ' An empty GUID is also treated as the whole building, which selects the "Intero edificio"
        ' file name.
        Dim intero_edificio As Boolean = GUIDEsporta = "" OrElse GUIDEsporta = ClGlobal.edificio.GUID

        Dim Reg = ClGlobal.prog.istanzaComune.IDRegione

        Using dlg As New SaveFileDialog
            With dlg

                .Title = My.Resources.Esportazione_Attestato_di_Pres
                .Filter = My.Resources.Attestato_APE_xml_xml

                If intero_edificio Then
                    .FileName = "APE " & ClGlobal.prog.NomeProgetto & " Intero edificio.xml"
                Else
                    .FileName = "APE " & ClGlobal.prog.NomeProgetto & " " & ua_da_esportare.Nome & ".xml"
                End If
                ' Spaces in the suggested name become underscores, so "APE Casa Intero
                ' edificio.xml" becomes "APE_Casa_Intero_edificio.xml".
                .FileName = .FileName.Replace(" ", "_")

                Select Case Reg

                    Case Archivi.Elementi.Comune.E_ID_REGIONE.LIGURIA
                        Dim ncert As String = ClGlobal.prog.NCertificato
                        ' For Liguria the name is rebuilt as number_year_registration. A number
                        ' starting with "0720" and longer than 6 loses its first 6 characters, so
                        ' "0720XY123" becomes "123". A number such as "12345" is kept whole.
                        If ncert.StartsWith("0720") AndAlso ncert.Length > 6 Then ncert = ncert.Substring(6)
                        .FileName = $"{ncert}_{ClGlobal.prog.DataRilascioCertificato.Year}_{ClGlobal.edificio.Anagrafica(ClGlobal.prog.IDTecnicoCertificatore).Niscrizionealbocertificatori}.xml"

                    Case (Archivi.Elementi.Comune.E_ID_REGIONE.Veneto)
                        ' Dots in the project name were already replaced, so any dots removed here
                        ' come from the unit name. The ".xml" extension is added back afterwards.
                        Dim nomefile As String = IO.Path.GetFileNameWithoutExtension(.FileName)
                        'se contiene un punto, allora lo toglie
                        If nomefile.Contains(".") Then
                            .FileName = nomefile.Replace(".", "") & ".xml"
                        End If

                End Select

                ' The overwrite question comes first, and a confirmed existing file is then
                ' deleted. The File.Exists test after the export therefore only sees a file
                ' written by this run.
                .OverwritePrompt = True
                .CheckPathExists = True

                If .ShowDialog = Windows.Forms.DialogResult.OK Then

                    If System.IO.File.Exists(.FileName) Then
                        System.IO.File.Delete(.FileName)
                    End If

                    ' The status form's progress bar and label are passed to the exporters.
                    ' DoEvents lets the form paint before the blocking export starts.
                    Using s As New frmStatus
                        s.Text = My.Resources.Compilazione_XML
                        s.AnnullaAbilitato = False
                        s.StatoVisibile = True
                        s.Value = 0
                        s.Show()
                        Application.DoEvents()

                        ctrEdificio.ScomponiSubalterni()

                        ' Clearing the error here makes Err.Description below hold only an error
                        ' raised by the exporter block.
                        Err.Clear()

                        Select Case Reg

                            ' EstesoV5 receives the GUID, the building and the project, and works
                            ' out the exported part itself. The two Attestato branches instead get
                            ' ua_da_esportare along with the scenario flags, and the regions not
                            ' listed in either case fall back to the plain EsportaCertificatoXML.
                            Case Archivi.Elementi.Comune.E_ID_REGIONE.MARCHE,
                               Archivi.Elementi.Comune.E_ID_REGIONE.VALLE_D_AOSTA,
                               Archivi.Elementi.Comune.E_ID_REGIONE.LIGURIA,
                               Archivi.Elementi.Comune.E_ID_REGIONE.Toscana,
                               Archivi.Elementi.Comune.E_ID_REGIONE.PIEMONTE,
                               Archivi.Elementi.Comune.E_ID_REGIONE.LOMBARDIA,
                               Archivi.Elementi.Comune.E_ID_REGIONE.TRENTINO_ALTO_ADIGE

                                With New EstesoV5(ClGlobal.edificio, GUIDEsporta, ClGlobal.folderTemp, ClGlobal.prog)
                                    .EsportaAPEEstesoV5(dlg.FileName, Reg, s.GetProgressBar, s.GetLabelStato)
                                End With

                            Case Archivi.Elementi.Comune.E_ID_REGIONE.ABRUZZO,
                                 (Archivi.Elementi.Comune.E_ID_REGIONE.Veneto),
                                 Archivi.Elementi.Comune.E_ID_REGIONE.SICILIA,
                                 Archivi.Elementi.Comune.E_ID_REGIONE.Friuli_Venezia_Giulia,
                                 Archivi.Elementi.Comune.E_ID_REGIONE.CALABRIA,
                                 Archivi.Elementi.Comune.E_ID_REGIONE.UMBRIA,
                                 Archivi.Elementi.Comune.E_ID_REGIONE.PUGLIA,
                                 Archivi.Elementi.Comune.E_ID_REGIONE.Emilia_Romagna,
                                 Archivi.Elementi.Comune.E_ID_REGIONE.LAZIO

                                With New Termolog.Elementi.Attestato(GUIDEsporta, Nothing, ClGlobal.folderTemp, frmTermolog.E_QUALE_STAMPA.SINTESI, ScenarioMigliorato, GuidScenario, s)
                                    .EsportaCertificatoXML_v12Generico(dlg.FileName, Reg, ClGlobal.prog, ua_da_esportare)
                                End With

                            Case Else

                                With New Termolog.Elementi.Attestato(GUIDEsporta, Nothing, ClGlobal.folderTemp, frmTermolog.E_QUALE_STAMPA.SINTESI, ScenarioMigliorato, GuidScenario, s)
                                    .EsportaCertificatoXML(dlg.FileName, ClGlobal.prog, ua_da_esportare)
                                End With

                        End Select

                        erroreEsporta = Err.Description

                        ' The status form is closed before the result message, so the message is
                        ' not hidden behind it.
                        s.Close()
                        s.Hide()
                    End Using

                    ' Success is judged only by the file being present. An error raised after the
                    ' file was written is not reported.
                    If System.IO.File.Exists(.FileName) Then
                        If Reg = Archivi.Elementi.Comune.E_ID_REGIONE.Veneto Then
                            Using msg As New LogicalMsgBox(My.Resources.Esportazione_effettuata_Ti_mos & vbCrLf & vbCrLf & My.Resources.La_Regione_Veneto_richiede_che, LogicalMsgBox.EnumTipiMsg.Informazione)
                                msg.SoloOk()
                                msg.ShowDialog(Me)
                            End Using
                        Else
                            Using msg As New LogicalMsgBox(My.Resources.Esportazione_effettuata_Ti_mos0, LogicalMsgBox.EnumTipiMsg.Informazione)
                                msg.SoloOk()
                                msg.ShowDialog(Me)
                            End Using
                        End If

                        ' Opens Explorer with the new file selected.
                        System.Diagnostics.Process.Start("Explorer.exe", String.Format("/select,{0}", .FileName))
                    Else
                        ' No file was produced, so the last exporter error is appended. It can be
                        ' empty if the exporter raised none.
                        MsgBox(My.Resources.Resources.Errori_di_esportazione & vbCrLf & erroreEsporta, vbExclamation, My.Resources.Resources.Attenzione)
                        EsportaXML = False
                    End If

                End If

            End With
        End Using
    End Function

    ''' <summary>
    ''' Always exports the whole building, with the GUID taken from ClGlobal.edificio. The name is
    ''' "APE Ante intervento" or, with ScenarioMigliorato or SuperBonusProgettista, "APE Post
    ''' intervento" followed directly by the project name, for example "APE Post
    ''' interventoCasa.xml". If no file appears, nothing is shown.
    ''' </summary>
    Private Sub EsportaXML_Superbonus()

        On Error Resume Next

        Using dlg As New SaveFileDialog
            With dlg

                .Title = My.Resources.Esportazione_Attestato_di_Pres
                .Filter = My.Resources.Attestato_APE_xml_xml

                .FileName = "APE Ante intervento" & ClGlobal.prog.NomeProgetto & ".xml"

                If ScenarioMigliorato OrElse ClGlobal.prog.SuperBonusProgettista Then
                    .FileName = "APE Post intervento" & ClGlobal.prog.NomeProgetto & ".xml"
                End If

                .OverwritePrompt = True
                .CheckPathExists = True

                If .ShowDialog = Windows.Forms.DialogResult.OK Then

                    If System.IO.File.Exists(.FileName) Then
                        System.IO.File.Delete(.FileName)
                    End If

                    Using s As New frmStatus
                        s.Text = My.Resources.Compilazione_XML
                        s.AnnullaAbilitato = False
                        s.StatoVisibile = True
                        s.Value = 0
                        s.Show()
                        Application.DoEvents()

                        With New Termolog.Elementi.Attestato(ClGlobal.edificio.GUID, Nothing, ClGlobal.folderTemp, frmTermolog.E_QUALE_STAMPA.SINTESI, ScenarioMigliorato, GuidScenario, s)
                            .EsportaCertificatoXML_Superbonus(dlg.FileName, ClGlobal.prog)
                        End With

                        s.Close()
                        s.Hide()

                    End Using

                    If System.IO.File.Exists(.FileName) Then
                        ' The confirmation appears only when the file exists, with an exclamation
                        ' icon and an OK button only.
                        MsgBox(My.Resources.Esportazione_effettuata_Ti_mos0, vbExclamation + vbOKOnly, My.Resources.Attenzione)
                        System.Diagnostics.Process.Start("Explorer.exe", String.Format("/select,{0}", .FileName))
                    End If

                End If

            End With
        End Using

    End Sub

    ''' <summary>
    ''' The reverse of Registra: copies project values into the controls, then restores the last
    ''' combo choice.
    ''' </summary>
    Private Sub Mostra()

        On Error Resume Next

        txtCodiceIdentificativo.Text = ClGlobal.prog.NCertificato
        LookupCertificatore.ID = ClGlobal.prog.IDTecnicoCertificatore
        cmbTipoCertificatore.Text = clProgetto.DaEnumAString_TIPOLOGIA_CERTIFICAZIONE(ClGlobal.prog.TipoCertificatore)

        txtInfoAgg.Text = ClGlobal.prog.InfoAggiuntive_Attestato
        txtIndip.Text = ClGlobal.prog.Dichiarazione_Indipendenza

        DateTimeRilascio.Value = ClGlobal.prog.DataRilascioCertificato
        DateTimeScadenza.Value = ClGlobal.prog.DataScadenzaCertificato
        cmbOggettoAttestato.Text = clProgetto.DaEnumAString_OGGETTO_ATTESTATO_APE2015(ClGlobal.prog.APE2015_OggettoAttestato)
        txtnumunita.Value = ClGlobal.prog.APE2015_NumeroUnitaImmobiliari

        ' Under Superbonus the unit count is replaced by the number of units in
        ' UnitàImmobiliariSuperbonus.
        If Superbonus Then
            txtnumunita.Value = ClGlobal.edificio.UnitàImmobiliariSuperbonus.Count
        End If

        ' An empty installation year defaults to the construction year. The same applies to
        ' ventilation below.
        If ClGlobal.prog.Ill_AnnoInstallazione = "" Then
            txtAnnoIlluminazione.Value = ClGlobal.prog.AnnoCostruzione
        Else
            txtAnnoIlluminazione.Value = ClGlobal.prog.Ill_AnnoInstallazione
        End If

        If ClGlobal.prog.Vent_AnnoInstallazione = "" Then
            txtAnnoVentilazione.Value = ClGlobal.prog.AnnoCostruzione
        Else
            txtAnnoVentilazione.Value = ClGlobal.prog.Vent_AnnoInstallazione
        End If

        ' Under Superbonus the whole building is the only item, so index 0 is always used.
        If Superbonus Then
            cmbUI.SelectedIndex = 0
        Else
            Dim _file = IO.Path.Combine(ClGlobal.folderTemp, "EsportaXML_Scelte.txt")
            If IO.File.Exists(_file) Then
                Dim v = IO.File.ReadAllText(_file)
                ' Text before the first '|' is converted to the index. A value outside the list
                ' fails and is skipped, which leaves initForm's index 0 in place.
                cmbUI.SelectedIndex = v.Split("|")(0)
            End If
        End If


    End Sub

    ''' <summary>
    ''' The flags must be set before initForm, which reads both Superbonus and salta.
    ''' </summary>
    Sub New(Optional _superbonus As Boolean = False, Optional salta As Boolean = False)

        InitializeComponent()
        Me.Superbonus = _superbonus
        Me.salta = salta
        initForm()

    End Sub

    ''' <summary>
    ''' When True, the form is transparent and confirms itself once it is shown.
    ''' </summary>
    Private salta As Boolean

    ''' <summary>
    ''' Superbonus is fixed by the constructor. ScenarioMigliorato and GuidScenario are passed to
    ''' the Attestato exporters and must be set before OK is pressed.
    ''' </summary>
    Public Property Superbonus As Boolean = False
    Public Property ScenarioMigliorato As Boolean = False
    Public Property GuidScenario As String = ""


    ''' <summary>
    ''' Loads the newly selected unit's owner and improvement text. For the whole building, the text
    ''' comes from unit 0 and the owner lookup keeps its previous value.
    ''' </summary>
    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        'aggiorna info miglioramento
        On Error Resume Next
        Dim GUIDEsporta As String = DirectCast(cmbUI.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
        If GUIDEsporta = ClGlobal.edificio.GUID Then  ''intero edificio
            txtInfoMiglioramento.Text = ClGlobal.edificio.UnitàImmobiliari(0).Dati_Aggiuntivi.InfoMiglioramentoPrestazioneEnergetica_APE_Legge90
        Else
            With ClGlobal.edificio.UnitàImmobiliari.Find(GUIDEsporta)
                LookupProprietario.ID = .Dati_Aggiuntivi.IdProprietario
                txtInfoMiglioramento.Text = .Dati_Aggiuntivi.InfoMiglioramentoPrestazioneEnergetica_APE_Legge90
            End With
        End If
    End Sub

    ''' <summary>
    ''' Saves the outgoing selection only on user changes. initForm sets Tag to "A" while it makes
    ''' the first selection.
    ''' </summary>
    Private Sub cmbUI_SelectionChanging(sender As Object, e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles cmbUI.SelectionChanging
        On Error Resume Next
        If cmbUI.Tag = "" Then
            Registra()
        End If
    End Sub

    ''' <summary>
    ''' The four buttons fill in preset independence declarations that differ only in the clause
    ''' declared. Each one then replaces {nome} with the certificatore.
    ''' </summary>
    Private Sub ButtonItem1_Click(sender As Object, e As EventArgs) Handles ButtonItem1.Click
        txtIndip.Text = "Il sottoscritto certificatore {nome}, consapevole delle responsabilità assunte ai sensi degli artt.359 e 481 del Codice Penale ed ai sensi dell’art.3 del DPR 16 aprile 2013, n. 75, al fine di poter svolgere con indipendenza ed imparzialità di giudizio l'attività di Soggetto Certificatore per il sistema edificio/impianto DICHIARA l'assenza di conflitto di interessi, tra l'altro espressa attraverso il non coinvolgimento diretto o indiretto nel processo di progettazione e realizzazione dell'edificio da certificare o con i produttori dei materiali e dei componenti in esso incorporati nonché rispetto ai vantaggi che possano derivarne al richiedente, e di non essere ne' coniuge, ne' parente fino al quarto grado del proprietario ai sensi del comma a), art. 3 del DPR 16 aprile 2013, n. 75"
        Sostituisci()
    End Sub
    Private Sub ButtonItem2_Click(sender As Object, e As EventArgs) Handles ButtonItem2.Click
        txtIndip.Text = "Il sottoscritto certificatore {nome}, consapevole delle responsabilità assunte ai sensi degli artt.359 e 481 del Codice Penale ed ai sensi dell’art.3 del DPR 16 aprile 2013, n. 75, al fine di poter svolgere con indipendenza ed imparzialità di giudizio l'attività di Soggetto Certificatore per il sistema edificio/impianto DICHIARA l'assenza di conflitto di interessi, tra l'altro espressa attraverso il non coinvolgimento diretto o indiretto con i produttori dei materiali e dei componenti in esso incorporati, nonchè rispetto ai vantaggi che possano derivarne al richiedente, e di non essere ne' coniuge, ne' parente fino al quarto grado del proprietario, ai sensi del comma b), art. 3 del DPR 16 aprile 2013, n. 75"
        Sostituisci()

    End Sub
    Private Sub ButtonItem3_Click(sender As Object, e As EventArgs) Handles ButtonItem3.Click
        txtIndip.Text = "Il sottoscritto certificatore {nome}, consapevole delle responsabilità assunte ai sensi degli artt.359 e 481 del Codice Penale ed ai sensi dell’art.3 del DPR 16 aprile 2013, n. 75, al fine di poter svolgere con indipendenza ed imparzialità di giudizio l'attività di Soggetto Certificatore per il sistema edificio/impianto DICHIARA di essere nel caso previsto al comma 1, all’art.6 del DPR 16 aprile 2013, n. 75, ovvero di operare in qualità di tecnico abilitato, la cui disciplina dei requisiti è riportata al comma 2, lettera b), dell'articolo 2, dell'impresa di costruzione ovvero installatrice incaricata dei predetti adeguamenti."
        Sostituisci()
    End Sub

    Private Sub ButtonItem4_Click(sender As Object, e As EventArgs) Handles ButtonItem4.Click
        txtIndip.Text = "Il sottoscritto certificatore {nome}, consapevole delle responsabilità assunte ai sensi degli artt.359 e 481 del Codice Penale ed ai sensi dell’art.3 del DPR 16 aprile 2013, n. 75, al fine di poter svolgere con indipendenza ed imparzialità di giudizio l'attività di Soggetto Certificatore per il sistema edificio/impianto DICHIARA di operare in qualità di dipendente di ente pubblico ovvero di organismo di diritto pubblico, operante nel settore dell'energia e pertanto dichiara che il requisito di indipendenza di cui all'articolo 3, il comma 1 del D.P.R. 16 aprile 2013, n. 75, si intende superato dalle finalità istituzionali di perseguimento di obiettivi di interesse pubblico proprie di tali enti e organismi."
        Sostituisci()
    End Sub

    ''' <summary>
    ''' Uses the certificatore selected at the moment the button is pressed. Changing the
    ''' certificatore later does not update the text already inserted.
    ''' </summary>
    Private Sub Sostituisci()
        On Error Resume Next
        Dim _c = LookupCertificatore.AnagraficaSelezionata.ToString()
        txtIndip.Text = txtIndip.Text.Replace("{nome}", _c)
    End Sub

    ''' <summary>
    ''' With salta, the OK path runs and the form then closes anyway. If Controlla or the export
    ''' fails, its message boxes still appear and the form closes without DialogResult OK.
    ''' </summary>
    Private Sub frmAPE2015_EsportaXML_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        If (salta) Then
            OK_Button_Click(Nothing, EventArgs.Empty)
            Me.Close()
        End If

    End Sub

End Class
