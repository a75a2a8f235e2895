' Drives the first step of importing a TERMOLOG project or certification archive for heat
' accounting. A file arrives from the open dialog, a recent-file link or the NomeFile property.
' SettaFile adjusts which options are visible and calls PreparaFile, which extracts three XML
' entries into a temp folder, marks missing diagnosis calculations, and preselects the accounting
' type by majority over the units found. The chosen options round-trip through
' ilCondo.ImportazioneStep1 as a pipe-separated string: Registra writes it and Mostra, run from
' the constructor, reads it back along with the recent-file list.
Imports System.Xml
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Contabilizzazione

Namespace TERMOLOG.Contabilizzazione
Partial Public Class ctrImportaEpix_1

    ''' <summary>
    ''' The setter hides the recent-files panel for any non-empty name but does not call
    ''' PreparaFile, so the diagnosis entries are not relabeled from the new archive.
    ''' </summary>
    Public Property NomeFile() As String
        Get
            Return txtNomeFilePreventivo.Text
        End Get
        Set(ByVal Value As String)
            txtNomeFilePreventivo.Text = Value
            If Value <> "" Then
                PanelUltimiFiles.Visible = False
            End If
        End Set
    End Property
    ''' <summary>
    ''' When True, SettaFile hides the accounting-type and options controls, and TableLayoutPanel2
    ''' stays hidden regardless of chkOpzioni; it is still False while the constructor runs.
    ''' </summary>
    Public Property Aggiornamento As Boolean
    Public Sub New()
        MyBase.New()
        'definisco le componenti del controllo
        InitializeComponent()
        ' Must follow InitializeComponent, since it fills combos created there.
        initForm()
    End Sub
    ''' <summary>
    ''' Prefix shared by the three diagnosis entries that PreparaFile rebuilds.
    ''' </summary>
    Const cPre As String = "Fabbisogni di energia di "
    Sub SettaFile(ByVal nomefile As String)

        ' Any failing step is skipped silently, so the form is updated even if extraction or XML
        ' reading fails.
        On Error Resume Next
        Dim mostraOpzioni As Boolean = Not Aggiornamento
        txtNomeFilePreventivo.Text = nomefile
        chkOpzioni.Visible = mostraOpzioni
        lblFabb.Visible = True
        cmbDiagnosi.Visible = True
        PanelUltimiFiles.Visible = False
        lblTipoCont.Visible = mostraOpzioni
        cmbTipoDiContab.Visible = mostraOpzioni
        ' The option to delete existing units appears only if the condominium already has
        ' buildings, and in that case the options panel is opened by checking chkOpzioni.
        chkEliminaUI.Visible = If(ilCondo.Edifici.Count > 0, mostraOpzioni, False)
        If ilCondo.Edifici.Count > 0 Then
            chkOpzioni.Checked = True
        End If
        ' Runs after chkOpzioni is set so panel visibility reflects its new state.
        MostraControlli()

        PreparaFile(nomefile)

    End Sub
    Private Sub PreparaFile(ByVal nomeFilePrevCons As String)
        On Error Resume Next
        ' The folder is wiped and recreated on every call, so files left from a previous archive
        ' cannot pass the existence checks below.
        Dim cartella As String = System.IO.Path.Combine(Globale.folderTemp, "temp")
        If IO.Directory.Exists(cartella) Then
            IO.Directory.Delete(cartella, True)
        End If
        IO.Directory.CreateDirectory(cartella)

        Dim listaFiles As List(Of String) = New List(Of String)
        listaFiles.Add("Diagnosi_DettagliImpianto_SF_TAILORED.xml")
        listaFiles.Add("Diagnosi_DettagliImpianto.xml")
        listaFiles.Add("ignew.xml")
        ' Entries absent from the archive leave no file, which the File.Exists checks below
        ' detect.
        Strumenti.Zip.DecomprimiListaFiles(cartella, nomeFilePrevCons, listaFiles)

        Dim nomeFileA3SF As String = System.IO.Path.Combine(cartella, listaFiles(0))
        Dim nomeFileA3 As String = System.IO.Path.Combine(cartella, listaFiles(1))
        Dim nomeFileIg As String = System.IO.Path.Combine(cartella, listaFiles(2))

        ' Items 0 to 2 must already exist from initForm; rebuilding them from cPre each time keeps
        ' the " (NON PRESENTE)" suffix from piling up when another file is chosen.
        cmbDiagnosi.Items(1) = cPre & "DIAGNOSI, modalità di valutazione A3"
        cmbDiagnosi.Items(2) = cPre & "DIAGNOSI MIGLIORATA, modalità di valutazione A3"
        If Not IO.File.Exists(nomeFileA3SF) Then
            cmbDiagnosi.Items(1) &= " (NON PRESENTE)"
        End If
        If Not IO.File.Exists(nomeFileA3) Then
            cmbDiagnosi.Items(2) &= " (NON PRESENTE)"
        End If
        ' A .relx archive is labeled PROGETTO; any other extension is labeled CERTIFICAZIONE.
        If nomeFilePrevCons.ToLower.EndsWith(".relx") Then
            cmbDiagnosi.Items(0) = cPre & "PROGETTO"
        Else
            cmbDiagnosi.Items(0) = cPre & "CERTIFICAZIONE"
        End If
        cmbDiagnosi.Items(0) &= ", modalità di valutazione A2"

        If IO.File.Exists(nomeFileIg) Then
            Dim sw As IO.StreamReader = New IO.StreamReader(nomeFileIg)
            Dim xmlFile As XmlTextReader = New XmlTextReader(sw)

            xmlFile.MoveToContent()
            ' If the element is missing the reader ends elsewhere, the Name test fails and no
            ' units are counted.
            xmlFile.ReadToFollowing("UnitaImmobiliari")
            Dim nContemp As Integer
            Dim nContNull As Integer
            Dim nContind As Integer
            If xmlFile.Name = "UnitaImmobiliari" Then
                xmlFile.ReadStartElement()
                ' Each ReadXml call must advance past its Unita element; the loop stops at the
                ' first node with another name.
                Do While xmlFile.Name = "Unita"
                    Dim ui As New Archivi.Edificio.UnitàImmobiliare
                    ui.ReadXml(xmlFile)
                    ' Units of type 1, 2 and 0 vote for combo indexes 1, 0 and 2 respectively; any
                    ' other value casts no vote.
                    If ui.TipoContabilizzazioneH = 1 Then nContemp += 1
                    If ui.TipoContabilizzazioneH = 2 Then nContNull += 1
                    If ui.TipoContabilizzazioneH = 0 Then nContind += 1
                Loop
            End If
            xmlFile.Close()
            sw.Close()
            ' Only a strict majority changes the selection; with counts 3, 3 and 1 no branch
            ' matches and the current index is kept.
            If nContemp > nContNull AndAlso nContemp > nContind Then
                cmbTipoDiContab.SelectedIndex = 1
            End If
            If nContNull > nContemp AndAlso nContNull > nContind Then
                cmbTipoDiContab.SelectedIndex = 0
            End If
            If nContind > nContemp AndAlso nContind > nContNull Then
                cmbTipoDiContab.SelectedIndex = 2
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills the combos in the order PreparaFile and cmbDiagnosi_SelectionChangeCommitted rely on,
    ''' then restores saved state.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        txtNomeFilePreventivo.ButtonCustom.Image = My.Resources.chiudi_ricerca
        txtNomeFilePreventivo.ButtonCustom2.Image = My.Resources.apri_16
        ' Index order matters: 0 is the A2 calculation, 1 and 2 the A3 diagnoses checked in
        ' PreparaFile.
        cmbDiagnosi.Items.Add("Fabbisogni di energia di progetto/certificazione, modalità di valutazione A2")
        cmbDiagnosi.Items.Add("Fabbisogni di energia di DIAGNOSI, modalità di valutazione A3")
        cmbDiagnosi.Items.Add("Fabbisogni di energia di DIAGNOSI MIGLIORATA, modalità di valutazione A3")
        cmbDiagnosi.SelectedIndex = -1
        cmbDiagnosi.Enabled = False

        cmbTipoDiContab.BeginUpdate()
        cmbTipoDiContab.Items.AddRange(New String() {"Ripartitori", "Contatore di calore", "Nessuna contabilizzazione"})
        cmbTipoDiContab.SelectedIndex = 0
        cmbTipoDiContab.EndUpdate()
        ' The placeholder building takes index 0, so the list is never empty and index 0 means no
        ' building chosen.
        cmbEdificio.Items.Add(Edifici.EdificioVuoto("nessuna selezione"))
        cmbEdificio.Items.AddRange(ilCondo.Edifici.ToArray)
        cmbEdificio.DisplayMember = "Nome"
        If cmbEdificio.Items.Count > 0 Then
            cmbEdificio.SelectedIndex = 0
        End If
        chkEliminaUI.Visible = ilCondo.Edifici.Count > 0
        Mostra()
    End Sub

    ''' <summary>
    ''' Returns True only when the user confirms a file; the item 0 text set here is set again with
    ''' the same wording in PreparaFile.
    ''' </summary>
    Public Function ChiediFile() As Boolean
        On Error Resume Next
        Dim o As OpenFileDialog = New OpenFileDialog
        o.Title = "Seleziona il file di TERMOLOG"
        o.InitialDirectory = TERMOLOG.Strumenti.Programma.Folder_Progetti
        o.Filter = "File di TERMOLOG (*.RelX;*.CerX)|*.RelX;*.CerX|Progetto (*.RelX)|*.RelX|Certificazione (*.CerX)|*.CerX"
        If o.ShowDialog = Windows.Forms.DialogResult.OK Then
            If o.FileName.ToLower.EndsWith(".relx") Then
                cmbDiagnosi.Items(0) = "Fabbisogni di energia di PROGETTO, modalità di valutazione A2"
            Else
                cmbDiagnosi.Items(0) = "Fabbisogni di energia di CERTIFICAZIONE, modalità di valutazione A2"
            End If

            SettaFile(o.FileName)
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub Mostra()
        On Error Resume Next
        If ilCondo.ImportazioneStep1 <> "" Then
            ' Fields follow Registra's order: name, delete-units flag, central plants, options,
            ' ZNR, building text, diagnosis text.
            Dim vetParametri() As String = ilCondo.ImportazioneStep1.Split("|")
            If vetParametri.Length > 2 Then
                txtNomeFilePreventivo.Text = vetParametri(0)
                ' Stored "1" means the box is unchecked, matching the inverted value Registra
                ' writes.
                chkEliminaUI.Checked = vetParametri(1) <> "1"
                chkCentrali.Checked = vetParametri(2) = "1"
                chkOpzioni.Checked = vetParametri(3) = "1"
                chkZNR.Checked = vetParametri(4) = "1"
                ' Assigning Text reselects the entry whose displayed text matches the saved one.
                cmbEdificio.Text = vetParametri(5)
                cmbDiagnosi.Text = vetParametri(6)
            End If
        End If
        ' The file holds up to three name|tag pairs; a missing or empty tag falls back to the
        ' name, so "a.relx||b.cerx|m.xml" gives link 1 tag "a.relx" and link 2 tag "m.xml".
        Dim strFileLast As String = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_INI, "contab_lastimport.txt")
        LinkLabel1.Visible = False
        LinkLabel2.Visible = False
        LinkLabel3.Visible = False
        If IO.File.Exists(strFileLast) Then
            Dim txt As String = System.IO.File.ReadAllText(strFileLast)
            Dim vet() As String = txt.Split("|")
            If vet(0) <> "" Then
                LinkLabel1.Text = vet(0)
                LinkLabel1.Visible = True
            End If
            ' When vet has only one element, Tag falls back to the name.
            If vet.Length > 1 AndAlso vet(1) <> "" Then
                LinkLabel1.Tag = vet(1)
            Else
                LinkLabel1.Tag = vet(0)
            End If
            If vet.Length > 2 Then
                If vet(2) <> "" Then
                    LinkLabel2.Text = vet(2)
                    LinkLabel2.Visible = True
                End If
                If vet.Length > 3 AndAlso vet(3) <> "" Then
                    LinkLabel2.Tag = vet(3)
                Else
                    LinkLabel2.Tag = vet(2)
                End If
            End If
            If vet.Length > 4 Then
                If vet(4) <> "" Then
                    LinkLabel3.Text = vet(4)
                    LinkLabel3.Visible = True
                End If
                If vet.Length > 5 AndAlso vet(5) <> "" Then
                    LinkLabel3.Tag = vet(5)
                Else
                    LinkLabel3.Tag = vet(4)
                End If
            End If
        Else
            ' Without a recent-file list the whole panel is hidden.
            PanelUltimiFiles.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Serializes the current options for Mostra; the field order must stay aligned with the
    ''' indexes read there.
    ''' </summary>
    Public Sub Registra()
        On Error Resume Next
        Dim str As New System.Text.StringBuilder
        str.Append(txtNomeFilePreventivo.Text)
        str.Append("|")
        ' Written inverted: "1" when the delete-units box is unchecked.
        str.Append(IIf(chkEliminaUI.Checked = False, "1", "0"))
        str.Append("|")
        str.Append(IIf(chkCentrali.Checked = True, "1", "0"))
        str.Append("|")
        str.Append(IIf(chkOpzioni.Checked = True, "1", "0"))
        str.Append("|")
        str.Append(IIf(chkZNR.Checked = True, "1", "0"))
        str.Append("|")
        str.Append(cmbEdificio.Text)
        str.Append("|")
        str.Append(cmbDiagnosi.Text)
        ' The trailing separator adds an empty final field after the diagnosis text.
        str.Append("|")
        ilCondo.ImportazioneStep1 = str.ToString
    End Sub

    ''' <summary>
    ''' Checking the delete-units option hides the central-plant and building choices; the building
    ''' choice also needs at least one existing building.
    ''' </summary>
    Private Sub MostraControlli()
        On Error Resume Next
        chkCentrali.Visible = Not chkEliminaUI.Checked
        cmbEdificio.Visible = Not chkEliminaUI.Checked AndAlso (ilCondo.Edifici.Count > 0)
        lblEdificio.Visible = Not chkEliminaUI.Checked AndAlso (ilCondo.Edifici.Count > 0)
        TableLayoutPanel2.Visible = chkOpzioni.Checked And Not Aggiornamento
    End Sub

    Private Sub txtNomeFilepreventivo_ButtonCustom2Click(sender As System.Object, e As System.EventArgs) Handles txtNomeFilePreventivo.ButtonCustom2Click
        ChiediFile()
    End Sub

    ''' <summary>
    ''' Returns the control to the file-picking state; clearing the text also disables cmbDiagnosi
    ''' through TextChanged.
    ''' </summary>
    Private Sub txtNomeFilepreventivo_ButtonCustomClick(sender As System.Object, e As System.EventArgs) Handles txtNomeFilePreventivo.ButtonCustomClick
        On Error Resume Next
        txtNomeFilePreventivo.Text = ""
        PanelUltimiFiles.Visible = True
        chkOpzioni.Checked = False
        chkOpzioni.Visible = False
        LogicalTipBoxFabb.Visible = False
        lblFabb.Visible = False
        cmbDiagnosi.Visible = False
        lblTipoCont.Visible = False
        cmbTipoDiContab.Visible = False
    End Sub

    Private Sub cmbEdificio_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbEdificio.SelectedIndexChanged
        On Error Resume Next
    End Sub

    Private Sub chkEliminaUI_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkEliminaUI.CheckedChanged
        On Error Resume Next
        MostraControlli()
    End Sub

    Private Sub chkOpzioni_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkOpzioni.CheckedChanged
        ' Same rule as in MostraControlli, applied directly when the box is toggled.
        TableLayoutPanel2.Visible = chkOpzioni.Checked And Not Aggiornamento
    End Sub
    ''' <summary>
    ''' Raised with a recent link's tag so the host can load the file or files associated with that
    ''' archive.
    ''' </summary>
    Public Event SettaFileMillesimi(ByVal sender As Object, ByVal e As EventArgsLogical)

    Private Sub txtNomeFilePreventivo_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtNomeFilePreventivo.TextChanged
        On Error Resume Next
        cmbDiagnosi.Enabled = txtNomeFilePreventivo.Text <> ""
        ' When a file name first appears with nothing selected, the DIAGNOSI entry at index 1 is
        ' chosen by default.
        If cmbDiagnosi.Enabled AndAlso cmbDiagnosi.SelectedIndex = -1 Then
            cmbDiagnosi.SelectedIndex = 1
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked, LinkLabel2.LinkClicked, LinkLabel1.LinkClicked
        On Error Resume Next
        Dim label As System.Windows.Forms.LinkLabel = sender
        Dim files As String = label.Tag
        ' The link text is the archive path; SettaFile re-extracts it just as for a file picked in
        ' the dialog.
        SettaFile(label.Text)
        If files <> "" Then
            RaiseEvent SettaFileMillesimi(Me, New EventArgsLogical(files))
        End If

    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only for user choices, so setting SelectedIndex in code does
    ''' not show the message again.
    ''' </summary>
    Private Sub cmbDiagnosi_SelectionChangeCommitted(sender As System.Object, e As System.EventArgs) Handles cmbDiagnosi.SelectionChangeCommitted
        On Error Resume Next
        If cmbDiagnosi.Text.ToUpper.Contains("NON PRESENTE") Then
            MsgBox("Hai selezionato un calcolo che non è stato effettuato o registrato nel file", MsgBoxStyle.Information, "Attenzione")
            ' A calculation missing from the archive falls back to the A2 entry, which also turns
            ' on lblWarning below.
            cmbDiagnosi.SelectedIndex = 0
        End If
        lblWarning.Visible = (cmbDiagnosi.SelectedIndex = 0)
    End Sub
End Class
End Namespace
