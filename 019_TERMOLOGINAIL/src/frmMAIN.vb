Imports System.IO
Imports Newtonsoft.Json
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

''' <summary>
''' The main window of the INAIL dossier (the heating plant's report to INAIL, Raccolta R): one tab per page
''' of the dossier (P01 ... P07), the file menu (new, open, save), the prints (the filled PDF forms of the
''' report, the technical report) and the prints already made. Each page is kept in the dossier's database
''' (cl_inail) under its name as JSON: one record for P01, P02, P06, P07, a list of records for the generators
''' (P03), the groups (P04) and the circuits (P05), one at a time (the bar above those pages picks, adds, deletes).
''' Arguments, as the main program starts it: the file to open ("*.relx" for none), the main program's
''' folder, "ok" or "demo" (the print window asks the licence itself).
''' </summary>
Public Class frmMAIN
    Inherits System.Windows.Forms.Form

    Public Shared ReadOnly Pagine() As String = {"P01", "P02", "P03", "P04", "P05", "P06", "P07"}

    Friend WithEvents tabPagine As New TabControl With {.Dock = DockStyle.Fill}
    Friend WithEvents menu As New MenuStrip
    Friend WithEvents mnuNuovo As New ToolStripMenuItem("Nuovo")
    Friend WithEvents mnuApri As New ToolStripMenuItem("Apri...")
    Friend WithEvents mnuSalva As New ToolStripMenuItem("Salva")
    Friend WithEvents mnuSalvaConNome As New ToolStripMenuItem("Salva con nome...")
    Friend WithEvents mnuEsci As New ToolStripMenuItem("Esci")
    Friend WithEvents mnuStampaDenuncia As New ToolStripMenuItem("Denuncia di impianto (PDF)...")
    Friend WithEvents mnuStampaRelazione As New ToolStripMenuItem("Relazione tecnica...")

    Friend p01 As P01
    Friend p02 As P02
    Friend p03 As P03
    Friend p04 As P04
    Friend p05 As P05
    Friend p06 As P06
    Friend p07 As P07
    Friend WithEvents stampe As ctrStampaRelazioni
    ' The side panel the pages ask for: the archive's people and generators, dragged onto the pages.
    Friend pannello As New Panel With {.Dock = DockStyle.Right, .Width = 320, .Visible = False}
    Friend persone As ctrPersone
    Friend generatori As ctrGeneratori

    Private ReadOnly inail As cl_inail = cl_inail.IstanzaINAIL

    Public Sub New()
        ' The pages read the archives as they are made: the user's folders and files come first.
        PreparaCartelle()
        p01 = New P01 : p02 = New P02 : p03 = New P03 : p04 = New P04
        p05 = New P05 : p06 = New P06 : p07 = New P07 : stampe = New ctrStampaRelazioni
        CaricaAutocompletamento()
        Text = "INAIL - Raccolta R"
        ClientSize = New Size(1100, 760)
        Dim mnuFile As New ToolStripMenuItem("File")
        mnuFile.DropDownItems.AddRange({mnuNuovo, mnuApri, mnuSalva, mnuSalvaConNome, New ToolStripSeparator, mnuEsci})
        Dim mnuStampa As New ToolStripMenuItem("Stampa")
        mnuStampa.DropDownItems.AddRange({mnuStampaDenuncia, mnuStampaRelazione})
        menu.Items.AddRange({mnuFile, mnuStampa})
        Dim titoli() As String = {"Denuncia", "Installatore e progettista", "Generatori", "Gruppi", "Circuiti", "Recipienti a pressione", "Progettista", "Stampe"}
        Dim controlli() As Control = {p01, p02, p03, p04, p05, p06, p07, stampe}
        For i As Integer = 0 To controlli.Length - 1
            Dim t As New TabPage(titoli(i)) With {.AutoScroll = True}
            t.Controls.Add(controlli(i))
            If i >= 2 AndAlso i <= 4 Then BarraElementi(t, controlli(i), Pagine(i))
            tabPagine.TabPages.Add(t)
        Next
        persone = New ctrPersone With {.Dock = DockStyle.Fill}
        generatori = New ctrGeneratori With {.Dock = DockStyle.Fill}
        pannello.Controls.AddRange({persone, generatori})
        AddHandler p01.MostraAnagrafica, Sub() MostraPannello(persone)
        AddHandler p02.MostraAnagrafica, Sub() MostraPannello(persone)
        AddHandler p06.MostraAnagrafica, Sub() MostraPannello(persone)
        AddHandler p03.MostraGeneratori, Sub() MostraPannello(generatori)
        ' A person saved from a page goes into the suggestions and the people's list.
        AddHandler p01.RefreshAnagrafica, Sub() AggiornaAnagrafiche()
        AddHandler p02.RefreshAnagrafica, Sub() AggiornaAnagrafiche()
        ' The groups name their generators by number: they read the generators' pages as they stand when their tab is chosen.
        AddHandler tabPagine.SelectedIndexChanged, Sub()
                                                       If tabPagine.SelectedTab Is Nothing OrElse Not tabPagine.SelectedTab.Contains(p04) Then Return
                                                       Registra()
                                                       GeneratoriAiGruppi()
                                                   End Sub
        Controls.Add(tabPagine)
        Controls.Add(pannello)
        Controls.Add(menu)
        MainMenuStrip = menu
    End Sub

    Private Sub AggiornaAnagrafiche()
        CaricaAutocompletamento()
        If persone.Tag IsNot Nothing Then persone.New_Load(True)
    End Sub

    ' Shows the panel with the list asked for, loaded from the archive the first time; asked again, hides it.
    Private Sub MostraPannello(lista As Control)
        If pannello.Visible AndAlso lista.Visible Then
            pannello.Visible = False
            Return
        End If
        persone.Visible = (lista Is persone)
        generatori.Visible = (lista Is generatori)
        If lista.Tag Is Nothing Then
            lista.Tag = True
            If lista Is persone Then persone.New_Load() Else generatori.New_Load()
        End If
        pannello.Visible = True
    End Sub

    ''' <summary>
    ''' Copies the dossier's files shipped beside the program (the blank database, the PDF forms) into the
    ''' user's INAIL folder, where the program reads them; a file already there is kept.
    ''' </summary>
    Public Shared Sub CopiaFilesInail()
        Dim origine As String = Path.Combine(My.Application.Info.DirectoryPath, "inail")
        If Not Directory.Exists(origine) Then Return
        For Each f As String In Directory.GetFiles(origine, "*", SearchOption.AllDirectories)
            Dim nuovo As String = Path.Combine(Programma.Folder_Inail(), f.Substring(origine.Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(nuovo))
            If Not File.Exists(nuovo) Then File.Copy(f, nuovo)
        Next
        ' cl_stampa writes the filled pages here.
        Directory.CreateDirectory(Path.Combine(Programma.Folder_Inail(), "PDF", "inail"))
    End Sub

    ''' <summary>
    ''' The suggestions of the people's pages (P01, P02): the archive's people by name, surname and company
    ''' (keys in lower case, as the pages look them up), and the towns (none in the archive: an empty list).
    ''' </summary>
    Private Sub CaricaAutocompletamento()
        Dim nomiCognomi As New AutoCompleteStringCollection, cognomiNomi As New AutoCompleteStringCollection
        Dim imprese As New AutoCompleteStringCollection, comuni As New AutoCompleteStringCollection
        Dim anagrafiche As New AutoCompleteStringCollection
        Dim dictNomi As New Dictionary(Of String, Integer), dictCognomi As New Dictionary(Of String, Integer)
        Dim dictImprese As New Dictionary(Of String, Integer), dictAnagrafiche As New Dictionary(Of String, Integer)
        Dim dictComuni As New Dictionary(Of String, Anagrafica)
        Dim persone As New Archivi.Elementi.clCollezione_Anagrafica
        Try
            persone.RetrieveFromDbSqlce(False)
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
        For Each a As Archivi.Elementi.clAnagrafica In persone
            nomiCognomi.Add(a.Nome) : cognomiNomi.Add(a.Cognome) : anagrafiche.Add(a.Text)
            dictNomi(LCase(a.Nome)) = a.Id
            dictCognomi(LCase(a.Cognome)) = a.Id
            dictAnagrafiche(LCase(a.Text)) = a.Id
            If a.RagioneSociale <> "" Then imprese.Add(a.RagioneSociale) : dictImprese(LCase(a.RagioneSociale)) = a.Id
        Next
        p01.new_load_autocomplete(nomiCognomi, cognomiNomi, imprese, comuni, dictNomi, dictCognomi, dictImprese, dictComuni, anagrafiche, dictAnagrafiche)
        p02.new_load_autocomplete(nomiCognomi, cognomiNomi, imprese, comuni, dictNomi, dictCognomi, dictImprese, dictComuni, anagrafiche, dictAnagrafiche)
    End Sub

    ''' <summary>The user's folders the program writes in (log, archives) and the files it copies there.</summary>
    Public Shared Sub PreparaCartelle()
        Directory.CreateDirectory(Programma.Folder_Log())
        Directory.CreateDirectory(Path.GetDirectoryName(Programma.Nome_db()))
        Programma.CopiaFiles_DaEseguibile_AMyTermolog()
        CopiaFilesInail()
    End Sub

    Private Sub frmMAIN_Load(sender As Object, e As EventArgs) Handles Me.Load
        If ClGlobal.prog Is Nothing Then ClGlobal.prog = New clProgetto

        Dim args() As String = Environment.GetCommandLineArgs()
        ' Only a dossier or a project of the main program is opened (the open dialog's kinds).
        If args.Length > 1 AndAlso File.Exists(args(1)) AndAlso {".inax", ".relx", ".cerx"}.Contains(Path.GetExtension(args(1)).ToLower) Then
            Apri(args(1))
        Else
            Nuovo()
        End If
    End Sub

    ''' <summary>A new dossier: a new temporary folder holding a blank database, the pages emptied.</summary>
    Public Sub Nuovo()
        For Each k In {"P03", "P04", "P05"} : indici(k) = 0 : Next
        inail.folderTemp = ""
        inail.percorsoFileAperto = ""
        inail.nomeFileAperto = ""
        inail.creaNuovaTemp(True)
        inail.modificato = False
        Mostra()
    End Sub

    ''' <summary>Opens a dossier (.InaX) or brings in a project of the main program (.RelX, .CerX).</summary>
    Public Sub Apri(Optional nomeFile As String = "")
        If Not inail.caricaFileProgetto(nomeFile) Then Return
        For Each k In {"P03", "P04", "P05"} : indici(k) = 0 : Next
        Mostra()
    End Sub

    ''' <summary>Writes each page into the dossier's database, as its record (or list of records) in JSON.</summary>
    Public Sub Registra()
        ScriviPagina("P01", JsonConvert.SerializeObject(p01.Registra()))
        ScriviPagina("P02", JsonConvert.SerializeObject(p02.Registra()))
        ScriviPagina("P03", Lista("P03", p03.Registra()))
        ScriviPagina("P04", Lista("P04", p04.Registra()))
        ScriviPagina("P05", Lista("P05", p05.Registra()))
        ScriviPagina("P06", JsonConvert.SerializeObject(p06.Registra()))
        ScriviPagina("P07", JsonConvert.SerializeObject(p07.Registra()))
    End Sub

    ' The record each list page shows (generator, group, circuit), and the bar that picks, adds and deletes one.
    Private ReadOnly indici As New Dictionary(Of String, Integer) From {{"P03", 0}, {"P04", 0}, {"P05", 0}}
    Private ReadOnly scelte As New Dictionary(Of String, ToolStripComboBox)

    Private Sub BarraElementi(t As TabPage, pagina As Control, tipo As String)
        Dim barra As New ToolStrip With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden}
        Dim scelta As New ToolStripComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Dim aggiungi As New ToolStripButton("Aggiungi"), elimina As New ToolStripButton("Elimina")
        barra.Items.AddRange({New ToolStripLabel("Elemento"), scelta, aggiungi, elimina})
        scelte(tipo) = scelta
        AddHandler scelta.SelectedIndexChanged, Sub()
                                                    If scelta.SelectedIndex < 0 OrElse scelta.SelectedIndex = indici(tipo) Then Return
                                                    Registra()
                                                    indici(tipo) = scelta.SelectedIndex
                                                    Mostra()
                                                End Sub
        AddHandler aggiungi.Click, Sub()
                                       Registra()
                                       Dim l = genCaleGruppi_PerStampa.Leggi(inail, tipo)
                                       l.Add(New Dictionary(Of String, String))
                                       ScriviPagina(tipo, JsonConvert.SerializeObject(l))
                                       indici(tipo) = l.Count - 1
                                       Mostra()
                                   End Sub
        AddHandler elimina.Click, Sub()
                                      Dim l = genCaleGruppi_PerStampa.Leggi(inail, tipo)
                                      If l.Count <= 1 Then Return
                                      l.RemoveAt(indici(tipo))
                                      ScriviPagina(tipo, JsonConvert.SerializeObject(l))
                                      indici(tipo) = System.Math.Min(indici(tipo), l.Count - 1)
                                      Mostra()
                                  End Sub
        pagina.Top = barra.PreferredSize.Height
        t.Controls.Add(barra)
    End Sub

    ' The page's stored list with the record shown replaced by the one on screen.
    Private Function Lista(tipo As String, record As Dictionary(Of String, String)) As String
        Dim l = genCaleGruppi_PerStampa.Leggi(inail, tipo)
        If indici(tipo) >= l.Count Then l.Add(record) Else l(indici(tipo)) = record
        Return JsonConvert.SerializeObject(l)
    End Function

    Private Sub ScriviPagina(tipo As String, json As String)
        inail.tipo = tipo
        inail.dati = json
        inail.nomeProgetto = inail.nomeFileAperto
        If inail.CercaProgettoEsistente(tipo) > 0 Then
            inail.UpdateProgetto()
        Else
            inail.AddProgetto()
        End If
    End Sub

    ' The record shown of a page's list, as JSON ("" when there is none), and the list of its records in the bar.
    Private Function Elemento(tipo As String) As String
        Dim l = genCaleGruppi_PerStampa.Leggi(inail, tipo)
        If indici(tipo) >= l.Count Then indici(tipo) = 0
        If scelte.ContainsKey(tipo) Then
            scelte(tipo).Items.Clear()
            For i As Integer = 1 To System.Math.Max(1, l.Count)
                scelte(tipo).Items.Add(i.ToString)
            Next
            scelte(tipo).SelectedIndex = indici(tipo)
        End If
        If l.Count = 0 Then Return ""
        Return JsonConvert.SerializeObject(l(indici(tipo)))
    End Function

    Private Sub GeneratoriAiGruppi()
        p04.paginemultiple("P03.html") = genCaleGruppi_PerStampa.Leggi(inail, "P03")
    End Sub

    ''' <summary>Shows the dossier's pages as its database holds them.</summary>
    Public Sub Mostra()
        p01.new_load(inail.ReadTable("P01")) : p01.Mostra()
        p02.new_load(inail.ReadTable("P02")) : p02.Mostra()
        p03.new_load(Elemento("P03")) : p03.Mostra(indici("P03"))
        p04.new_load(Elemento("P04"), "", "")
        GeneratoriAiGruppi()
        p04.Mostra()
        p05.new_load(Elemento("P05")) : p05.Mostra()
        p06.new_load(inail.ReadTable("P06")) : p06.Mostra()
        p07.new_load(inail.ReadTable("P07")) : p07.Mostra()
        stampe.New_Load(inail.folderTemp)
        Text = "INAIL - Raccolta R - " & If(inail.nomeFileAperto = "", "nuova pratica", inail.nomeFileAperto)
    End Sub

    Public Function Salva(Optional conNome As Boolean = False) As Boolean
        Registra()
        Salva = inail.salvaFileProgetto(conNome)
        Mostra()
    End Function

    Private Sub mnuNuovo_Click(sender As Object, e As EventArgs) Handles mnuNuovo.Click
        If inail.messaggioChiusura() Then Nuovo()
    End Sub

    Private Sub mnuApri_Click(sender As Object, e As EventArgs) Handles mnuApri.Click
        Apri()
    End Sub

    Private Sub mnuSalva_Click(sender As Object, e As EventArgs) Handles mnuSalva.Click
        Salva()
    End Sub

    Private Sub mnuSalvaConNome_Click(sender As Object, e As EventArgs) Handles mnuSalvaConNome.Click
        Salva(True)
    End Sub

    Private Sub mnuEsci_Click(sender As Object, e As EventArgs) Handles mnuEsci.Click
        Close()
    End Sub

    Private Sub Stampa(modo As frmPrestampa.E_TIPO_STAMPA_INAIL)
        Registra()
        Using f As New frmPrestampa(modo, inail.folderTemp)
            If f.ShowDialog() = DialogResult.OK Then stampe.Carica_Stampe_Esistenti()
        End Using
    End Sub

    Private Sub mnuStampaDenuncia_Click(sender As Object, e As EventArgs) Handles mnuStampaDenuncia.Click
        Stampa(frmPrestampa.E_TIPO_STAMPA_INAIL.DENUNCIA_DI_IMPIANTO)
    End Sub

    Private Sub mnuStampaRelazione_Click(sender As Object, e As EventArgs) Handles mnuStampaRelazione.Click
        Stampa(frmPrestampa.E_TIPO_STAMPA_INAIL.RELAZIONE_TECNICA)
    End Sub

    Private Sub frmMAIN_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Registra()
        If Not inail.messaggioChiusura() Then
            e.Cancel = True
            Return
        End If
        inail.pulisciTemp()
    End Sub
End Class
