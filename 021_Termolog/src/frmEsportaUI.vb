Imports TERMOLOG.Archivi

Public Class frmEsportaUI

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    Public Property nomeFileRelCer As String

    Private esportazioneRiuscita As Boolean

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' If Registra returns False, the dialog stays open and nothing is exported.
        If Not CtrEsportaUI1.Registra Then Exit Sub
        Me.nomeFileRelCer = txtNome.Text

        EsportaUI()
        If Not esportazioneRiuscita Then Exit Sub

        ' Setting DialogResult on a modal form closes it.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmEsportaUI_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        CtrEsportaUI1.New_Load()

        Dim v As String = TERMOLOG.Strumenti.Programma.PathRelXCorrente
        Dim x As String
        ' The test ignores case. Any ending other than "cerx" gives a .RelX name.
        If v.ToLower.EndsWith("cerx") Then
            x = ".CerX"
        Else
            x = ".RelX"
        End If
        ' Drops the last five characters, the length of ".relx" or ".cerx", so the path must be at
        ' least that long. Example: "C:\Prj\Casa.relx" becomes "C:\Prj\Casa esportazione.RelX".
        v = v.Substring(0, v.Length - 5)
        v = v & " esportazione" & x
        txtNome.Text = v
        txtNome.Focus()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next

        Dim saveFile As New SaveFileDialog()

        saveFile.FileName = txtNome.Text

        saveFile.InitialDirectory = My.Settings.UltimaCartellaSalvataggioRelX
        saveFile.OverwritePrompt = True
        saveFile.CheckPathExists = True
        If ClGlobal.prog.SoloCERTIFICAZIONE Then
            saveFile.Filter = "CERTIFICAZIONE  (*.cerx)|*.cerx"
        Else
            saveFile.Filter = "PROGETTO (*.relx)|*.relx"
        End If

        Dim r As DialogResult
        r = saveFile.ShowDialog()

        ' Exit the method if the user clicks "Cancel".
        If r <> DialogResult.OK Then Exit Sub

        ' txtNome changes only when the user confirms a file.
        Me.txtNome.Text = saveFile.FileName
    End Sub

    Public Sub EsportaUI()
        ' Every failing statement is skipped, and Err keeps the last error.
        On Error Resume Next
        esportazioneRiuscita = False
        Dim cartella As String = TERMOLOG.Strumenti.Programma.GetTempFolder
        Panel1.Visible = True
        Panel1.BringToFront()
        Label2.Text = My.Resources.Resources._1_3_Copia_dei_file_fondamenta
        Label2.Left = (Panel1.Width / 2) - (Label2.Width / 2)
        ' The designer sets the maximum to 3, one step per phase.
        ProgressBar1.Value = 1
        Me.Refresh()
        ' Lets the panel repaint before the blocking copy starts.
        System.Windows.Forms.Application.DoEvents()
        ' Clears errors raised by the UI updates above, so the check below reflects only the copy
        ' loop.
        Err.Clear()

        'copio tutti i file della temp nella temp esporta (e cartelle interne)
        Dim s As String
        Dim files As System.Collections.ObjectModel.ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(ClGlobal.folderTemp, Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, "*.*")
        For i As Integer = 0 To files.Count - 1
            Dim nomeCartella As String = System.IO.Directory.GetParent(files(i)).Name
            ' Files from a "temp_" folder go straight into the export folder. Any other file goes
            ' into a subfolder named only after its immediate parent folder.
            If nomeCartella.ToLower.StartsWith("temp_") Then
                nomeCartella = cartella
            Else
                nomeCartella = System.IO.Path.Combine(cartella, nomeCartella)
                If System.IO.Directory.Exists(nomeCartella) = False Then
                    System.IO.Directory.CreateDirectory(nomeCartella)
                End If
            End If
            s = System.IO.Path.Combine(nomeCartella, System.IO.Path.GetFileName(files(i)))

            If files(i).ToLower.Contains("risultati_involucro_") Then
                'non salvo i risultati 'risultati_involucro_c.xml' perchè devo farli sovrascrivere
                'da dettaglicalcolo
            ElseIf files(i).ToLower.Contains("dettaglicalcolo_") Then
                'non devo salvare il dettaglio calcolo perchè deve prelevare i risultati dall'involucro sovrascritto poco sopra
            ElseIf System.IO.Path.GetFileName(files(i)).ToLower.Equals("grigliarisultati.xml") Then
                'non devo salvare GrigliaRisultati.xml carica da riferimento devo salvare GrigliaRisultati.xml contenente le colonne.xml (fareli sovrascrivere in esegui.simulazione)
            ElseIf files(i).ToLower.Contains("certificazione_output_") Then
                'non salvo il file output perchè verrà modificato al momento della ricerca
            ElseIf System.IO.Path.GetFileName(files(i)).ToLower.StartsWith("gestioneproblematichecalcolo_") Then
                'non salvo il file GestioneProblematicheCalcolo perchè verrà il file specifico al momento della ricerca
            ElseIf files(i).ToLower.EndsWith("graficoprestazionienergetiche.png") Then
                'l'immagine viene ricalcolata durante la ricerca del file xml
            ElseIf files(i).ToLower.EndsWith("certificazionelineeguida_epgl.png") Then
                'l'immagine viene ricalcolata durante la ricerca del file xml
            ElseIf files(i).ToLower.EndsWith("certificazionelineeguida_invernale.png") Then
                'l'immagine viene ricalcolata durante la ricerca del file xml
            ElseIf files(i).ToLower.EndsWith("certificazionelineeguida_epacs.png") Then
                'l'immagine viene ricalcolata durante la ricerca del file xml
            Else
                ' A second file with the same target name makes CopyFile fail. That sets Err, so
                ' the check below shows the error instead of exporting.
                My.Computer.FileSystem.CopyFile(files(i), s)
            End If
        Next

        ' Only errors raised up to the end of the copy loop decide whether extraction and saving
        ' run.
        If Err.Number = 0 Then

            Dim commento As String = String.Empty

            Label2.Text = My.Resources.Resources._2_3_Estrazione_delle_unità_im
            Label2.Left = (Panel1.Width / 2) - (Label2.Width / 2)
            ProgressBar1.Value = 2
            Me.Refresh()
            System.Windows.Forms.Application.DoEvents()
            clExport.EsportaUI(CtrEsportaUI1.ListaUIDaEliminare, cartella)

            Label2.Text = My.Resources.Resources._3_3_Salvataggio_del_file_fina
            Label2.Left = (Panel1.Width / 2) - (Label2.Width / 2)
            ProgressBar1.Value = 3
            Me.Refresh()
            Dim r As Boolean = Strumenti.Zip.Comprimi(cartella, "*.*", nomeFileRelCer, False, commento, Nothing, False)

            'cancello i file copia della cartella temp
            files = My.Computer.FileSystem.GetFiles(cartella, Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, "*.*")
            For i As Integer = 0 To files.Count - 1
                s = System.IO.Path.Combine(cartella, System.IO.Path.GetFileName(files(i)))
                System.IO.File.Delete(s)
            Next

            ' The recursive delete removes the temporary export folder and everything left inside
            ' it.
            System.IO.Directory.Delete(cartella, True)

            ' Only a failed save stops the dialog: the extraction skips what it cannot read. On a
            ' failure Comprimi puts the name of the file it stopped at in commento.
            esportazioneRiuscita = r
            If r Then
                MsgBox(My.Resources.Resources.Esportazione_conclusa, MsgBoxStyle.Information, My.Resources.Resources.Esportazione)
            Else
                MsgBox(My.Resources.Resources.Errore0 & commento, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
            End If
        Else
            MsgBox(My.Resources.Resources.Errore0 & Err.Description, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
        End If
        Me.Panel1.Visible = False
        System.Windows.Forms.Application.DoEvents()
    End Sub

End Class
