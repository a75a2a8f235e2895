' Hosts a cogenerator editor (CtrCogeneratore1) in a modal dialog. The constructor hands it the
' building, temp folder, project and generator instance, then clears its modified flag and
' displays it. The combo lists archive generators whose generation system is 4. Picking one copies
' its stored cogenerator XML into the edited instance, while keeping the instance's own name,
' category, owning plant GUID and service. OK closes only when the editor saves successfully, and
' closing with unsaved edits asks for confirmation.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi

Public Class frmCogenerazione
    Public noUnità As Boolean
    Private progettoCorrente As Archivi.clProgetto
    Private folderTemp As String = ""
    Private Edificio As Archivi.Edificio.Edificio
    ''' <summary>
    ''' Runs for every close path, Cancel included. Answering No cancels the close and keeps the
    ''' dialog open with the edits intact.
    ''' </summary>
    Private Sub frmCogenerazione_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If CtrCogeneratore1.Modificato Then
            If MsgBox(Programma.Msgbox_Abbandonare, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then  '"Attenzione: cosi' facendo le modifiche apportate andranno perse. Continuare?"
                e.Cancel = True
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' KeyPreview lets this see keys typed in any child control. Both '.' and ',' are turned into
    ''' the program's decimal separator, so either key enters a valid number.
    ''' </summary>
    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
                e.KeyChar = Programma.Sep_Dec
            End If
        End If
        ' Any character typed anywhere marks the editor as modified, which triggers the close
        ' confirmation.
        CtrCogeneratore1.Modificato = True
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        On Error Resume Next
        Dim registrato As Boolean = False
        ' The dialog stays open when Registra returns False, so the user can correct the data.
        registrato = CtrCogeneratore1.Registra
        If registrato Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Public Sub New(_Edificio As Archivi.Edificio.Edificio, _FolderTemp As String, _progettoCorrente As Archivi.clProgetto, _istanzaGeneratore As Archivi.clSingoloCogeneratore)

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()
        ' The building and project are kept for the window title and for the archive lookup.
        Edificio = _Edificio
        progettoCorrente = _progettoCorrente
        CtrCogeneratore1.Init(_Edificio, _FolderTemp, _progettoCorrente, _istanzaGeneratore)
        '*** questo form e' modale. Gli passo il folder temp cosi' poi lo re-inizializza
        folderTemp = _FolderTemp
        Me.KeyPreview = True
        ' The title comes from the production category the instance belongs to within this
        ' building and project.
        Me.Text = _istanzaGeneratore.Appartenenza_Categoria_Produzione(Edificio, progettoCorrente)
        ' Reset after Init so that loading the instance does not count as a user edit.
        CtrCogeneratore1.Modificato = False
        CtrCogeneratore1.Mostra()
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Archivio_Cogeneratori(ComboBox1)

    End Sub
    ''' <summary>
    ''' Fills the combo with ListViewItem entries: the text shows the brand, and Tag holds the
    ''' archive Id used later to reload the generator. Power is shown with two decimals, for example
    ''' 12.5 becomes "12.50 kW".
    ''' </summary>
    Private Sub Archivio_Cogeneratori(ByVal cmb As ComboBox)
        On Error Resume Next
        cmb.Items.Clear()
        Dim nomeDB As String = Programma.Nome_db
        Dim coll As New Archivi.Elementi.clCollezioneGeneratori()
        Call coll.retrieveFromDBFast(nomeDB, "", clCollezioneGeneratori.E_SORT.MODELLO, False)

        For Each gen As Generatore In coll
            ' Only generators with SistemaGenerazione = 4 are listed.
            If gen.SistemaGenerazione = 4 Then 'cogeneratore

                Dim item As New ListViewItem
                item.Text = gen.Marca
                item.SubItems.Add(gen.Nome)
                item.SubItems.Add(gen.Testo_SistemaGenerazione(gen.SistemaGenerazione))
                item.SubItems.Add(gen.Testo_Combustibile(gen.Combustibile))
                item.SubItems.Add(Format(gen.Dati100.Potenza1, "0.00") & " kW")
                item.Tag = gen.Id
                cmb.Items.Add(item)
            End If
        Next
        cmb.DisplayMember = "Text"
    End Sub


    ''' <summary>
    ''' Returns without changes when nothing is selected, when the Id is not positive, or when the
    ''' chosen generator has no cogenerator XML.
    ''' </summary>
    Private Sub Archivio_TrasferisciSelezioneUtente()
        On Error Resume Next
        If ComboBox1.SelectedItem Is Nothing Then Exit Sub

        Dim idGenratoreSelez As Integer = CInt(CType(ComboBox1.SelectedItem, ListViewItem).Tag)
        If idGenratoreSelez <= 0 Then Exit Sub

        Dim nomeDb As String = Programma.Nome_db
        Dim genSelez As New Archivi.Elementi.Generatore
        Call genSelez.RetrieveFromId(nomeDb, idGenratoreSelez)

        If genSelez.Cogeneratore <> "" Then
            ' FromXMLNew overwrites the whole instance, so these four identity values are saved
            ' first and restored afterwards. This keeps the instance tied to its name, category,
            ' owning plant and service.
            Dim Tag As String = CtrCogeneratore1.istanzaSingoloCogeneratore.NomeGeneratore
            Dim categoria As Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE = CtrCogeneratore1.istanzaSingoloCogeneratore.categoria
            Dim GUID_appartenenza As String = CtrCogeneratore1.istanzaSingoloCogeneratore.GUID_appartenenza
            Dim servizio As Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica = CtrCogeneratore1.istanzaSingoloCogeneratore.Servizio
            CtrCogeneratore1.istanzaSingoloCogeneratore.FromXMLNew(genSelez.Cogeneratore)
            CtrCogeneratore1.istanzaSingoloCogeneratore.NomeGeneratore = Tag
            CtrCogeneratore1.istanzaSingoloCogeneratore.categoria = categoria
            CtrCogeneratore1.istanzaSingoloCogeneratore.GUID_appartenenza = GUID_appartenenza
            CtrCogeneratore1.istanzaSingoloCogeneratore.Servizio = servizio
            ' Refreshes the editor so it shows the newly loaded data.
            CtrCogeneratore1.Mostra()
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Archivio_TrasferisciSelezioneUtente()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        Dim objEd As Archivi.Edificio.Edificio = Archivi.ClGlobal.edificio
        Dim objProg As Archivi.clProgetto = Archivi.ClGlobal.prog
        ' Finds the plant that owns this cogenerator among the active plants, by its GUID. This
        ' plant is passed to the archive form for context.
        Dim objCT As Archivi.cl_CentraleTermica = objEd.Get_CentraliTermiche_Attive(objProg, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO").Find(CtrCogeneratore1.istanzaSingoloCogeneratore.GUID_appartenenza)

        ' Opens the generator archive in selection mode, restricted to cogenerators.
        Dim frm As New ArchiviUI.frmGeneratoriNew(True, ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.COGENERATORI, , True, , objCT)
        frm.StoSelezionandoGeneratore = True
        frm.ShowDialog()
        ' An idSelezione of 0 means the user chose none, so the current data is kept.
        If frm.idSelezione = 0 Then
            'Se e' stato scelto Nessuno: niente e' stato selezionato
        Else
            ' The combo is reloaded because the archive may have gained or changed entries. The
            ' item whose Tag matches the chosen Id is then selected, and its data is transferred
            ' into the editor.
            Archivio_Cogeneratori(ComboBox1)
            For i As Integer = 0 To ComboBox1.Items.Count - 1           'Seleziona il generatore scelto nella combobox
                If CType(ComboBox1.Items(i), ListViewItem).Tag = frm.idSelezione Then
                    ComboBox1.Text = CType(ComboBox1.Items(i), ListViewItem).Text
                    ComboBox1.SelectedIndex = i
                    Archivio_TrasferisciSelezioneUtente()
                    Exit For
                End If
            Next
        End If
    End Sub

End Class
