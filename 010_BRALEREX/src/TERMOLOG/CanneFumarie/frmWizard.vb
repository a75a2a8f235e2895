' Collects the starting choices for a new flue project in a dialog and writes them into
' ilProgettoCanna when the user confirms. The constructor fills the combo boxes and starts
' BackgroundWorker1, which loads the generator catalogue into pGeneratori off the UI thread. Only
' when that worker completes does init_Generatori bind the list to cmbGeneratore. On Shown, Mostra
' copies the project's current values into the controls. The OK button runs Registra, which reads
' the controls back, fills climate data from the chosen municipality, creates the generators and
' stores the last municipality and boiler in My.Settings.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.CanneFumarie
Imports TERMOLOG.Archivi.Globale
Namespace TERMOLOG.CanneFumarie
Public Class frmWizard

    ''' <summary>
    ''' Kept parallel to cmbTipoGeneratore.Items: entry i is the enum value behind the description
    ''' shown at index i, so a selected index maps back to a generator type.
    ''' </summary>
    Dim tagsGeneratori As New List(Of GeneratoreCanne.E_TIPO)

    ''' <summary>
    ''' Filled by the background worker and bound to cmbGeneratore only after the worker completes.
    ''' </summary>
    Dim pGeneratori As New clCollezioneGeneratori

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Sets default selections before the form appears; Mostra overwrites them from the project
        ' on the Shown event.
        initForm()
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Registra()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' On Error Resume Next skips any failing step silently, so the steps after it still run.
    ''' </summary>
    Private Sub initForm()

        On Error Resume Next

        ' Starts the generator load first so the database read overlaps with the rest of the
        ' setup.
        BackgroundWorker1.RunWorkerAsync()

        txtComune.setFont()

        cmbTipoDiProgetto.Items.Add(Globale.GetEnumDescription(ProgettoCannaFumaria.E_TIPO_PROGETTO.E_CAMINO_SEMPLICE))

        ' Raises cmbTipoDiProgetto_SelectedIndexChanged, which for index 0 disables the generator
        ' count and shows the single-chimney image.
        cmbTipoDiProgetto.SelectedIndex = 0

        cmbTipoCamino.Items.Add(Globale.GetEnumDescription(ProgettoCannaFumaria.E_TIPO_CAMINO.NONBILANCIATO))
        cmbTipoCamino.Items.Add(Globale.GetEnumDescription(ProgettoCannaFumaria.E_TIPO_CAMINO.BILANCIATO))
        ' Each SelectedIndex assignment on the chimney and calculation combos raises their change
        ' handlers, which rebuild the generator-type list. settatipogeneratori is still called
        ' explicitly below, once both are set.
        cmbTipoCamino.SelectedIndex = 0

        ' Preloads the last used municipality into the project; Mostra later shows it in
        ' txtComune.
        ilProgettoCanna.Città.Nome = My.Settings.Comune


        cmbTipoDiCalcolo.Items.Add(Globale.GetEnumDescription(ProgettoCannaFumaria.E_TIPO_CALCOLO.DEPRESSIONE))
        cmbTipoDiCalcolo.Items.Add(Globale.GetEnumDescription(ProgettoCannaFumaria.E_TIPO_CALCOLO.PRESSIONE))
        cmbTipoDiCalcolo.SelectedIndex = 0

        settatipogeneratori()


        PictureBox2.Image = Archivi.My.Resources.Resources.generatori_16

        ' Fixes rows 2, 4, 6 and so on of TableLayoutPanel2 at 25 pixels. Example: with RowCount
        ' 7, righeTabella is 6 and the loop sets rows 2, 4 and 6.
        Dim righeTabella As Integer = TableLayoutPanel2.RowCount - 1

        For index = 2 To righeTabella Step 2

            TableLayoutPanel2.RowStyles(index).SizeType = SizeType.Absolute
            TableLayoutPanel2.RowStyles(index).Height = 25


        Next

        TableLayoutPanel2.Refresh()

    End Sub

    ''' <summary>
    ''' Index 0 of cmbTipoDiCalcolo is depression and index 0 of cmbTipoCamino is non-balanced,
    ''' following the order they were filled. Depression with non-balanced offers four
    ''' natural-draught types, and depression with balanced offers only the coaxial one. Pressure
    ''' offers four forced types or two coaxial types. Selecting index 0 at the end raises
    ''' cmbTipoGeneratore_SelectedIndexChanged.
    ''' </summary>
    Private Sub settatipogeneratori()

        cmbTipoGeneratore.Items.Clear()
        ' Cleared together with Items so the index-to-type mapping stays aligned.
        tagsGeneratori.Clear()

        If cmbTipoDiCalcolo.SelectedIndex = 0 Then

            If cmbTipoCamino.SelectedIndex = 0 Then ''''singolo modulare - monoblocco camino stufa
                cmbTipoGeneratore.Items.Add(Globale.GetEnumDescription(GeneratoreCanne.E_TIPO.TIRAGGIO_NATURALE_TIPOB))
                tagsGeneratori.Add(GeneratoreCanne.E_TIPO.TIRAGGIO_NATURALE_TIPOB)
                cmbTipoGeneratore.Items.Add(Globale.GetEnumDescription(GeneratoreCanne.E_TIPO.TIRAGGIO_NATURALE_STUFA))
                tagsGeneratori.Add(GeneratoreCanne.E_TIPO.TIRAGGIO_NATURALE_STUFA)

                cmbTipoGeneratore.Items.Add(Globale.GetEnumDescription(GeneratoreCanne.E_TIPO.TIRAGGIO_NATURALE_CAMINETTO_APERTO))
                tagsGeneratori.Add(GeneratoreCanne.E_TIPO.TIRAGGIO_NATURALE_CAMINETTO_APERTO)

                cmbTipoGeneratore.Items.Add(Globale.GetEnumDescription(GeneratoreCanne.E_TIPO.TIRAGGIO_NATURALE_TERMOCAMINO_CHIUSO))
                tagsGeneratori.Add(GeneratoreCanne.E_TIPO.TIRAGGIO_NATURALE_TERMOCAMINO_CHIUSO)


            Else
                cmbTipoGeneratore.Items.Add(Globale.GetEnumDescription(GeneratoreCanne.E_TIPO.TIRAGGIO_NATURALE_COASSIALE))
                tagsGeneratori.Add(GeneratoreCanne.E_TIPO.TIRAGGIO_NATURALE_COASSIALE)

            End If
        Else

            If cmbTipoCamino.SelectedIndex = 0 Then ''''singolo modulare - monoblocco camino stufa

                cmbTipoGeneratore.Items.Add(Globale.GetEnumDescription(GeneratoreCanne.E_TIPO.TIRAGGIO_FORZATO_ARIA_SOFFIATA))
                tagsGeneratori.Add(GeneratoreCanne.E_TIPO.TIRAGGIO_FORZATO_ARIA_SOFFIATA)

                cmbTipoGeneratore.Items.Add(Globale.GetEnumDescription(GeneratoreCanne.E_TIPO.ARIA_SOFFIATA_CONDENSAZIONE))
                tagsGeneratori.Add(GeneratoreCanne.E_TIPO.ARIA_SOFFIATA_CONDENSAZIONE)
                cmbTipoGeneratore.Items.Add(Globale.GetEnumDescription(GeneratoreCanne.E_TIPO.TIRAGGIO_FORZATO_STUFA_PELLET))
                tagsGeneratori.Add(GeneratoreCanne.E_TIPO.TIRAGGIO_FORZATO_STUFA_PELLET)

                cmbTipoGeneratore.Items.Add(Globale.GetEnumDescription(GeneratoreCanne.E_TIPO.TIRAGGIO_FORZATO_GRUPPO_ELETTROGENO))
                tagsGeneratori.Add(GeneratoreCanne.E_TIPO.TIRAGGIO_FORZATO_GRUPPO_ELETTROGENO)

            Else

                cmbTipoGeneratore.Items.Add(Globale.GetEnumDescription(GeneratoreCanne.E_TIPO.TIPOC_COASSIALE_CONDENSAZIONE))
                tagsGeneratori.Add(GeneratoreCanne.E_TIPO.TIPOC_COASSIALE_CONDENSAZIONE)

                cmbTipoGeneratore.Items.Add(Globale.GetEnumDescription(GeneratoreCanne.E_TIPO.TIRAGGIO_FORZATO_TIPOC_COASSIALE))
                tagsGeneratori.Add(GeneratoreCanne.E_TIPO.TIRAGGIO_FORZATO_TIPOC_COASSIALE)

            End If


        End If

        cmbTipoGeneratore.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Runs on the UI thread from RunWorkerCompleted, after pGeneratori has been filled.
    ''' </summary>
    Private Sub init_Generatori()

        On Error Resume Next

        cmbGeneratore.DataSource = pGeneratori

        cmbGeneratore.DropDownColumns = "Marca,Modello"
        cmbGeneratore.DropDownColumnsHeaders = "Marca,Modello"

        ' Makes the drop-down half as wide again as the combo so both columns fit.
        cmbGeneratore.DropDownWidth = cmbGeneratore.Width * 1.5

        cmbGeneratore.DisplayMember = "Text"
        cmbGeneratore.ValueMember = "Text"

        If Not (cmbGeneratore.MultiColumnDisplayControl Is Nothing) Then

            cmbGeneratore.MultiColumnDisplayControl.HotTracking = False

        End If

        ' UltimaCaldaia holds, as a string written by Registra, the Id of the generator chosen
        ' last time. An empty value means there is nothing to preselect.
        If My.Settings.UltimaCaldaia <> "" Then
            cmbGeneratore.SelectedItem = pGeneratori.Find(CInt(My.Settings.UltimaCaldaia))
        End If

    End Sub
    ''' <summary>
    ''' The project's enum values are used directly as combo indexes, so their order must match the
    ''' order the items were added. The calculation and chimney types are set first because their
    ''' change handlers rebuild the generator list. Only then is the generator type looked up
    ''' through tagsGeneratori.IndexOf, and a type missing from the current list yields -1, leaving
    ''' no selection.
    ''' </summary>
    Private Sub Mostra()

        On Error Resume Next

        cmbTipoDiCalcolo.SelectedIndex = ilProgettoCanna.TipoDiCalcolo
        cmbTipoDiProgetto.SelectedIndex = ilProgettoCanna.TipoDiProgetto
        cmbTipoCamino.SelectedIndex = ilProgettoCanna.TipoCamino
        cmbTipoGeneratore.SelectedIndex = tagsGeneratori.IndexOf(ilProgettoCanna.TipoGeneratore)

        txtComune.TextRicerca = ilProgettoCanna.Città.Nome

    End Sub

    ''' <summary>
    ''' Called from the OK button before DialogResult is set. On Error Resume Next skips a failing
    ''' step and lets the rest of the copy continue.
    ''' </summary>
    Private Sub Registra()

        On Error Resume Next

        ' When no catalogue model is picked, this fresh instance is what reaches Crea and the Id =
        ' 0 check below.
        Dim selectedGeneratore As New Generatore


        ' Mirrors cmbTipoGeneratore_SelectedIndexChanged, so a catalogue choice is dropped for
        ' those indexes before it is saved.
        Select Case cmbTipoGeneratore.SelectedIndex

            Case 1, 9
                cmbGeneratore.SelectedIndex = -1
        End Select

        ' No selected value means no catalogue model. The stored last boiler is then cleared, so
        ' init_Generatori preselects nothing next time.
        If cmbGeneratore.SelectedValue Is Nothing Then
            My.Settings.UltimaCaldaia = ""
        Else

            selectedGeneratore = cmbGeneratore.SelectedItem
            My.Settings.UltimaCaldaia = selectedGeneratore.Id.ToString


        End If

        ilProgettoCanna.TipoDiCalcolo = cmbTipoDiCalcolo.SelectedIndex
        ilProgettoCanna.TipoDiProgetto = cmbTipoDiProgetto.SelectedIndex
        ilProgettoCanna.TipoCamino = cmbTipoCamino.SelectedIndex
        ilProgettoCanna.Città.Nome = txtComune.TextRicerca.ToString
        ilProgettoCanna.Città.Altitudine = txtComune.ComuneSelezionato.Altezza
        ilProgettoCanna.Città.ZonaVento = txtComune.ComuneSelezionato.ZonaVento_1994

        ilProgettoCanna.DatiAmbiente.H = txtComune.ComuneSelezionato.Altezza
        ' T1 starts at Double.MinValue so the first monthly value taken by Math.Max replaces it.
        ' The loop leaves the highest monthly mean, for example 24 when the months run from 2 up
        ' to 24.
        ilProgettoCanna.DatiAmbiente.T1 = Double.MinValue
        ' If the municipality lacks 2013 climate data in the database, it is recalculated silently
        ' in the general archive before the monthly temperatures are read.
        If Not Elementi.Comune.Comune_HaDatiCimatici_2013_SqlCE(ilProgettoCanna.Città.Nome, Strumenti.Programma.Nome_db()) Then
            Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(ilProgettoCanna.Città.Nome, False)
        End If

        For mese = 0 To 11
            If mese <= 3 And mese >= 8 Then Continue For
            ilProgettoCanna.DatiAmbiente.T1 = Math.Max(ilProgettoCanna.DatiAmbiente.T1, txtComune.ComuneSelezionato.Temperatura_MediaMensile_2013(mese))
        Next

        ilProgettoCanna.DatiAmbiente.T2 = txtComune.ComuneSelezionato.TRif

        ' Builds the generators from the count in txtNumGen and the chosen model Id. The loop
        ' below then sets the selected type on each generator that Crea produced.
        ilProgettoCanna.Crea(txtNumGen.Value, selectedGeneratore.Id)

        ilProgettoCanna.TipoGeneratore = tagsGeneratori(cmbTipoGeneratore.SelectedIndex)

        For index = 0 To ilProgettoCanna.Generatori.Count - 1

            ilProgettoCanna.Generatori(index).Tipo = tagsGeneratori(cmbTipoGeneratore.SelectedIndex)

            ' Without a catalogue model, each generator is named after the generator-type
            ' description shown in the combo.
            If selectedGeneratore.Id = 0 Then
                ilProgettoCanna.Generatori(index).Nome = cmbTipoGeneratore.Text
            End If
        Next


        ' The scheme image is saved under a fixed file name, replacing any earlier file there, and
        ' the project keeps that path.
        Dim immagine As String = IO.Path.Combine(folderTemp, "immagine.jpg")
        PictureBox1.Image.Save(immagine)

        ilProgettoCanna.DatiGenerali.FileImmagine = immagine


        ' Saved last so the next wizard opens with this municipality.
        My.Settings.Comune = ilProgettoCanna.Città.Nome
        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' Runs after initForm from the constructor, so the project's values override initForm's
    ''' defaults.
    ''' </summary>
    Private Sub frmWizard_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        Mostra()
    End Sub

    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint

        ' Using width - 1 and height - 1 keeps the right and bottom edges of the border inside the
        ' control.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PictureBox1.Width - 1, PictureBox1.Height - 1)

    End Sub

    ''' <summary>
    ''' The index chooses the scheme image and whether the generator count can be edited. Index 1
    ''' asks for floors and index 2 for generators.
    ''' </summary>
    Private Sub cmbTipoDiProgetto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoDiProgetto.SelectedIndexChanged
        Select Case cmbTipoDiProgetto.SelectedIndex
            Case 0

                Label2.Enabled = False
                txtNumGen.Enabled = False
                Me.PictureBox1.Image = My.Resources.img_camini2FLAT

            Case 1

                Label2.Text = "Numero di piani"

                Label2.Enabled = True
                txtNumGen.Enabled = True
                Me.PictureBox1.Image = My.Resources.img_camini4FLAT


            Case 2

                Label2.Text = "Numero di generatori"
                Label2.Enabled = True
                txtNumGen.Enabled = True
                Me.PictureBox1.Image = My.Resources.img_camini3FLAT

        End Select
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click

    End Sub

    ''' <summary>
    ''' Works by index, so it depends on the list order built by settatipogeneratori. With
    ''' depression and non-balanced, index 1 is the natural-draught stove type, which disables the
    ''' model combo and clears its choice.
    ''' </summary>
    Private Sub cmbTipoGeneratore_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoGeneratore.SelectedIndexChanged
        On Error Resume Next
        Select Case cmbTipoGeneratore.SelectedIndex
            Case 1, 9
                cmbGeneratore.SelectedIndex = -1
                cmbGeneratore.Enabled = False
            Case Else
                cmbGeneratore.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilding the type list also resets its selection to the first entry.
    ''' </summary>
    Private Sub cmbTipoCamino_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoCamino.SelectedIndexChanged
        settatipogeneratori()
    End Sub

    Private Sub cmbTipoDiCalcolo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoDiCalcolo.SelectedIndexChanged
        settatipogeneratori()
    End Sub

    ''' <summary>
    ''' Runs on a worker thread and only fills pGeneratori, sorted by Marca, leaving all control
    ''' access to RunWorkerCompleted.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        pGeneratori.retrieveFromDBFast(Strumenti.Programma.Nome_db(), "", clCollezioneGeneratori.E_SORT.Marca, False, False)

    End Sub

    ''' <summary>
    ''' RunWorkerCompleted is raised on the UI thread, so the combo can be bound here.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        init_Generatori()
    End Sub

End Class
End Namespace
