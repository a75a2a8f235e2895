' Lets the user choose which sections of one of two documents to generate, writes the chosen
' output into a temporary folder and reports its path through nomeFileFinale. The constructor
' fixes the mode and shows the matching panel of checkboxes, and Shown restores the last selection
' from a small text file in that folder. On print, denuncia mode joins page codes into a list for
' cl_stampa, while relazione mode writes each chosen section to its own file and merges them into
' one document through a TXTextControl. listaFiles and listaPagineOrizzontali are filled side by
' side and then used up by the merge. The form closes with OK only when no new name was chosen or
' the new file exists.
Imports System.IO
Imports System.Text
Imports Newtonsoft.Json
Imports TERMOLOG.Strumenti
Imports TXTextControl


Public Class frmPrestampa
  Inherits RensaTra.LogicalForm
  ''' <summary>
  ''' The mode decides which panel is visible, which checkboxes are read, saved and toggled, and
  ''' which settings file ("denuncia" or "relazione") is used.
  ''' </summary>
  Enum E_TIPO_STAMPA_INAIL
    DENUNCIA_DI_IMPIANTO = 0
    RELAZIONE_TECNICA = 1
  End Enum

  ''' <summary>
  ''' Set once by the constructor; it holds the generated documents, the section files and the
  ''' stampa_*.txt settings files.
  ''' </summary>
  Private Property pFolderTemp As String

  ''' <summary>
  ''' Full path of the last produced document. On a failed generation it is put back to its earlier
  ''' value.
  ''' </summary>
  Property nomeFileFinale As String

  ''' <summary>
  ''' Section files in the order they are merged. It is rebuilt by compila_RelazioneStrutturale and
  ''' set to Nothing after the merge.
  ''' </summary>
  Private Property listaFiles As List(Of String)

  ''' <summary>
  ''' Runs parallel to listaFiles, so entry i is the flag for file i. Every entry added in the shown
  ''' code is False.
  ''' </summary>
  Private Property listaPagineOrizzontali As List(Of Boolean)

  ''' <summary>
  ''' Passed unchanged, together with guid, to every section generator.
  ''' </summary>
  Property id_registrati As String = ""

  Property guid As String = ""


  Property Modificato As Boolean

  Public modalità As E_TIPO_STAMPA_INAIL


  ''' <summary>
  ''' InitializeComponent must run before the panels are touched. A mode outside the two cases
  ''' leaves both panels as the designer set them.
  ''' </summary>
  Sub New(modalità As E_TIPO_STAMPA_INAIL, folderTemp As String)


    Me.InitializeComponent()

    InitForm()


    Me.modalità = modalità
    Me.pFolderTemp = folderTemp


    Select Case modalità

      Case E_TIPO_STAMPA_INAIL.DENUNCIA_DI_IMPIANTO

        Me.Text = "Stampa denuncia di impianto"
        tlDenunciaImpianto.Visible = True
        tlRelazioneTecnica.Visible = False

      Case E_TIPO_STAMPA_INAIL.RELAZIONE_TECNICA
        Me.Text = "Stampa relazione tecnica"
        tlDenunciaImpianto.Visible = False
        tlRelazioneTecnica.Visible = True

    End Select

  End Sub

  ''' <summary>
  ''' Errors are ignored here. The saved checkbox states are restored later, in the Shown handler.
  ''' </summary>
  Private Sub frmPreStampa_Load(sender As Object, e As EventArgs) Handles Me.Load
    On Error Resume Next

    Mostra()

  End Sub

  ''' <summary>
  ''' With On Error Resume Next, any failed step is skipped and the steps after it still run.
  ''' Success is judged only by the file-existence check further down. A disabled module exits
  ''' without closing the form.
  ''' </summary>
  Private Sub butStampa_Click(sender As Object, e As EventArgs) Handles butStampa.Click

    On Error Resume Next

    If Not AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Abilitazione.E_MODULI_DALNOTIX.stampa_generica_documento, False) Then Exit Sub

    ' Kept so the code can tell afterwards whether a new document name was set, and can restore it
    ' on failure.
    Dim nomePrecedente As String = nomeFileFinale


    Select Case modalità

      Case E_TIPO_STAMPA_INAIL.DENUNCIA_DI_IMPIANTO


        Dim n As New cl_stampa
        n.demo = TERMOLOG.Strumenti.Programma.IsProva AndAlso TERMOLOG.Strumenti.Programma.NGP <= 10

        ' Codes are added in a fixed order. For example, checking Denuncia and Collaudo gives
        ' "P01,P06,".
        Dim elencoPagine As String = ""
        If Me.chkStampaDenuncia.Checked Then elencoPagine = elencoPagine & "P01,"
        If Me.chkStampaRD.Checked Then elencoPagine = elencoPagine & "P02,"
        If Me.chkStampaRR.Checked Then elencoPagine = elencoPagine & "P03,"
        If Me.chkStampaRRGen.Checked Then elencoPagine = elencoPagine & "P04,"
        If Me.chkStampaRRCir.Checked Then elencoPagine = elencoPagine & "P05,"
        If Me.chkStampaCollaudo.Checked Then elencoPagine = elencoPagine & "P06,"
        If Me.chkStampaDatiComp.Checked Then elencoPagine = elencoPagine & "P07,"

        ' Drops the trailing comma, so "P01,P06," becomes "P01,P06". With nothing checked the list
        ' stays empty and no print happens.
        If elencoPagine.EndsWith(",") Then elencoPagine = Mid(elencoPagine, 1, elencoPagine.Length - 1)

        If elencoPagine <> "" Then

          ' The first free name wins, so "Denuncia di impianto_1.pdf" becomes "_2" if _1 already
          ' exists.
          nomeFileFinale = dammiNomeRelazione("Denuncia di impianto_{0}.pdf")

          n.Stampa("", "", elencoPagine, nomeFileFinale)
        End If

      Case E_TIPO_STAMPA_INAIL.RELAZIONE_TECNICA

        compila_RelazioneStrutturale()


    End Select

    ' Saved in every outcome, including when nothing was checked or generation failed.
    SalvaCheck()

    ' When nothing was generated the name is unchanged, so the form still closes with OK and the
    ' old path. A new name with no file behind it means a swallowed failure: the old path is
    ' restored and the dialog stays open.
    If nomeFileFinale <> nomePrecedente AndAlso Not File.Exists(nomeFileFinale) Then
      nomeFileFinale = nomePrecedente
      MessageBox.Show("Impossibile creare il documento.", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
      Exit Sub
    End If

    Me.DialogResult = DialogResult.OK
    Me.Close()


  End Sub

  Private Sub butAnnulla_Click(sender As Object, e As EventArgs) Handles butAnnulla.Click
    Me.DialogResult = DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub InitForm()

  End Sub

  Private Sub Mostra()
    On Error Resume Next

  End Sub


  ''' <summary>
  ''' Each checked section adds one or more files in a fixed order, then the merge runs. count
  ''' numbers the sections, but the cover does not take a number. For example, with cover, generator
  ''' summary and generator cards checked, the summary gets "1" and the cards get "2".
  ''' </summary>
  Private Sub compila_RelazioneStrutturale()
    On Error Resume Next

    Dim i As Integer = 0
    listaFiles = New List(Of String)
    listaPagineOrizzontali = New List(Of Boolean)

    Dim count As Integer

    'COPERTINA
    If Me.chkCopertina.Checked Then
      Dim c As New copertina_PerStampa(pFolderTemp, id_registrati, guid, "")
      c.Stampa()
      listaFiles.Add(c.nomeFileFinale)
      listaPagineOrizzontali.Add(False)
      c = Nothing
    End If

    'DATI GENERALI
    count = 0
    If Me.chkDatiGenerali.Checked Then
      count += 1
      Dim dg As New DatiGenerali_PerStampa(pFolderTemp, id_registrati, guid, count.ToString)
      dg.Stampa()
      listaFiles.Add(dg.nomeFileFinale)
      listaPagineOrizzontali.Add(False)
      dg = Nothing
    End If

    'RIASSUNTO GENERATORI E GRUPPI
    If Me.chkRiassuntoGeneratori.Checked Then
      count += 1
      Dim rg As New genCaleGruppi_PerStampa(pFolderTemp, id_registrati, guid, count.ToString)
      rg.Stampa()
      listaFiles.Add(rg.nomeFileFinale)
      listaPagineOrizzontali.Add(False)
      rg = Nothing
    End If


    'SCHEDE GENERATORI
    If Me.chkSchedeGeneratori.Checked Then
      ' The number is used up even if the table yields no rows and so no card file is written.
      count += 1

      Dim inail As cl_inail = cl_inail.IstanzaINAIL
      Dim listaMAinail_generatori As New List(Of Dictionary(Of String, String))
      ' The text is only parsed if it is not empty, is not "null", and starts with "{" or "[".
      ' Anything else leaves an empty list and produces no cards.
      Dim stringaJSON As String = inail.ReadTable("P03")
      If stringaJSON IsNot Nothing AndAlso (stringaJSON <> "" And stringaJSON <> "null" And (stringaJSON.StartsWith("{") Or stringaJSON.StartsWith("["))) Then
        ' A single object is wrapped in brackets, so deserializing always gives a list of string
        ' dictionaries.
        If stringaJSON.StartsWith("{") Then stringaJSON = "[" & stringaJSON & "]"
        listaMAinail_generatori = DirectCast(JsonConvert.DeserializeObject(stringaJSON, System.Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]")), List(Of Dictionary(Of String, String)))
      End If

      Dim i_scheda As Integer = 0
      ' One card per row of the table. Only the 1-based card index is passed on, not the row's
      ' contents.
      For i_gen As Integer = 0 To listaMAinail_generatori.Count - 1
        i_scheda += 1
        Dim g As New generatori_PerStampa(pFolderTemp, id_registrati, guid, count.ToString, i_scheda.ToString)
        g.Stampa()
        listaFiles.Add(g.nomeFileFinale)
        listaPagineOrizzontali.Add(False)
        g = Nothing
      Next i_gen

    End If


    'RIASSUNTO VASI DI ESPANSIONE
    If Me.chkRiassuntoVasiEsp.Checked Then
      count += 1
      Dim rv As New riassVasi_PerStampa(pFolderTemp, id_registrati, guid, count.ToString)
      rv.Stampa()
      listaFiles.Add(rv.nomeFileFinale)
      listaPagineOrizzontali.Add(False)
      rv = Nothing
    End If


    'DIMENSIONAMENTO DISPOSITIVI GENERATORI
    If Me.chkDimensionamentoDispGen.Checked Then
      count += 1

      Dim inail As cl_inail = cl_inail.IstanzaINAIL
      Dim listaMAinail_dimensionamento_generatori As New List(Of Dictionary(Of String, String))
      ' Same parsing rules as the P03 block, applied to table P04, giving one sizing card per row.
      Dim stringaJSON As String = inail.ReadTable("P04")
      If stringaJSON IsNot Nothing AndAlso (stringaJSON <> "" And stringaJSON <> "null" And (stringaJSON.StartsWith("{") Or stringaJSON.StartsWith("["))) Then
        If stringaJSON.StartsWith("{") Then stringaJSON = "[" & stringaJSON & "]"
        listaMAinail_dimensionamento_generatori = DirectCast(JsonConvert.DeserializeObject(stringaJSON, System.Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]")), List(Of Dictionary(Of String, String)))
      End If

      Dim i_scheda As Integer = 0
      For i_gen As Integer = 0 To listaMAinail_dimensionamento_generatori.Count - 1
        i_scheda += 1
        Dim g As New dimDispGen_PerStampa(pFolderTemp, id_registrati, guid, count.ToString, i_scheda.ToString)
        g.Stampa()
        listaFiles.Add(g.nomeFileFinale)
        listaPagineOrizzontali.Add(False)
        g = Nothing
      Next i_gen

    End If


    'DIMENSIONAMENTO DISPOSITIVI CIRCUITI
    If Me.chkDimensionamentoDispCirc.Checked Then
      count += 1

      Dim inail As cl_inail = cl_inail.IstanzaINAIL
      Dim listaMAinail_dimensionamento_circuiti As New List(Of Dictionary(Of String, String))
      ' Same parsing rules again for table P05, with one dimVasCirc card per row.
      Dim stringaJSON As String = inail.ReadTable("P05")
      If stringaJSON IsNot Nothing AndAlso (stringaJSON <> "" And stringaJSON <> "null" And (stringaJSON.StartsWith("{") Or stringaJSON.StartsWith("["))) Then
        If stringaJSON.StartsWith("{") Then stringaJSON = "[" & stringaJSON & "]"
        listaMAinail_dimensionamento_circuiti = DirectCast(JsonConvert.DeserializeObject(stringaJSON, System.Type.GetType("System.Collections.Generic.List`1[System.Collections.Generic.Dictionary`2[System.String,System.String]]")), List(Of Dictionary(Of String, String)))
      End If

      Dim i_scheda As Integer = 0
      For i_gen As Integer = 0 To listaMAinail_dimensionamento_circuiti.Count - 1
        i_scheda += 1
        Dim g As New dimVasCirc_PerStampa(pFolderTemp, id_registrati, guid, count.ToString, i_scheda.ToString)
        g.Stampa()
        listaFiles.Add(g.nomeFileFinale)
        listaPagineOrizzontali.Add(False)
        g = Nothing
      Next i_gen

    End If


    ' Runs even when no section was checked, in which case an empty list is merged.
    compila_CreaRelazione()

  End Sub

  ''' <summary>
  ''' Builds the final document in a TextControl that is never shown. CreateControl creates its
  ''' handle because it is never placed on a form.
  ''' </summary>
  Private Sub compila_CreaRelazione()
    On Error Resume Next

    Dim textControl = New TXTextControl.TextControl
    textControl.CreateControl()

    StampaGenerica.CaricaListaDocsNelTxt_conSEZIONI(textControl, listaFiles, listaPagineOrizzontali)

    ' The lists are released right after loading, so another merge needs
    ' compila_RelazioneStrutturale to rebuild them first.
    listaFiles = Nothing
    If listaPagineOrizzontali IsNot Nothing Then listaPagineOrizzontali = Nothing

    nomeFileFinale = dammiNomeRelazione("Relazione tecnica_{0}.doc")

    StampaGenerica.SalvaDOC(textControl, nomeFileFinale)

    ' Because errors are resumed, Dispose is still reached after a failed load or save.
    textControl.Dispose()

  End Sub

  ''' <summary>
  ''' Tries progr = 1, 2, ... until no file has that name in pFolderTemp. nomeFileBase must contain
  ''' {0}. For example, if _1 and _2 exist, the result is the _3 path.
  ''' </summary>
  Private Function dammiNomeRelazione(nomeFileBase As String) As String
    Dim progr As Integer = 0
    Dim esiste As Boolean = True
    Do While esiste
      progr += 1
      esiste = File.Exists(Path.Combine(pFolderTemp, String.Format(nomeFileBase, progr.ToString)))
    Loop
    Return Path.Combine(pFolderTemp, String.Format(nomeFileBase, progr.ToString))
  End Function

  ''' <summary>
  ''' Writes the seven checkbox states of the current mode as "True;False;...". The order must match
  ''' LeggiCheck. The file is overwritten each time.
  ''' </summary>
  Private Sub SalvaCheck()
    On Error Resume Next

    Dim stringa As New StringBuilder
    Dim modulo As String = ""

    Select Case modalità

      Case E_TIPO_STAMPA_INAIL.DENUNCIA_DI_IMPIANTO

        modulo = "denuncia"

        stringa.Append(Me.chkStampaDenuncia.Checked)
        stringa.Append(";")
        stringa.Append(Me.chkStampaRD.Checked)
        stringa.Append(";")
        stringa.Append(Me.chkStampaRR.Checked)
        stringa.Append(";")
        stringa.Append(Me.chkStampaRRGen.Checked)
        stringa.Append(";")
        stringa.Append(Me.chkStampaRRCir.Checked)
        stringa.Append(";")
        stringa.Append(Me.chkStampaCollaudo.Checked)
        stringa.Append(";")
        stringa.Append(Me.chkStampaDatiComp.Checked)

      Case E_TIPO_STAMPA_INAIL.RELAZIONE_TECNICA

        modulo = "relazione"

        stringa.Append(Me.chkCopertina.Checked)
        stringa.Append(";")
        stringa.Append(Me.chkDatiGenerali.Checked)
        stringa.Append(";")
        stringa.Append(Me.chkRiassuntoGeneratori.Checked)
        stringa.Append(";")
        stringa.Append(Me.chkSchedeGeneratori.Checked)
        stringa.Append(";")
        stringa.Append(Me.chkRiassuntoVasiEsp.Checked)
        stringa.Append(";")
        stringa.Append(Me.chkDimensionamentoDispGen.Checked)
        stringa.Append(";")
        stringa.Append(Me.chkDimensionamentoDispCirc.Checked)

    End Select

    ' Gives stampa_denuncia.txt or stampa_relazione.txt in the temp folder.
    Dim nomeFile As String = Path.Combine(pFolderTemp, "stampa_{0}.txt")
    nomeFile = String.Format(nomeFile, modulo)
    File.WriteAllText(nomeFile, stringa.ToString)

  End Sub

  ''' <summary>
  ''' Reads back what SalvaCheck wrote. Each field such as "True" is converted to Boolean
  ''' implicitly. A missing or unreadable field raises an error that is resumed, so that checkbox
  ''' keeps its designer value.
  ''' </summary>
  Private Sub LeggiCheck()
    On Error Resume Next

    Dim modulo As String = IIf(modalità = E_TIPO_STAMPA_INAIL.DENUNCIA_DI_IMPIANTO, "denuncia", "relazione")

    Dim nomeFile As String = Path.Combine(pFolderTemp, "stampa_{0}.txt")
    nomeFile = String.Format(nomeFile, modulo)
    If Not File.Exists(nomeFile) Then Exit Sub

    Dim stringe() As String = File.ReadAllText(nomeFile).Split(";")

    Select Case modalità

      Case E_TIPO_STAMPA_INAIL.DENUNCIA_DI_IMPIANTO

        ' Starts at 0 and moves forward one field per checkbox, in the same order SalvaCheck used.
        Dim ind As Integer
        Me.chkStampaDenuncia.Checked = stringe(ind) : ind += 1
        Me.chkStampaRD.Checked = stringe(ind) : ind += 1
        Me.chkStampaRR.Checked = stringe(ind) : ind += 1
        Me.chkStampaRRGen.Checked = stringe(ind) : ind += 1
        Me.chkStampaRRCir.Checked = stringe(ind) : ind += 1
        Me.chkStampaCollaudo.Checked = stringe(ind) : ind += 1
        Me.chkStampaDatiComp.Checked = stringe(ind)

      Case E_TIPO_STAMPA_INAIL.RELAZIONE_TECNICA

        Dim ind As Integer
        Me.chkCopertina.Checked = stringe(ind) : ind += 1
        Me.chkDatiGenerali.Checked = stringe(ind) : ind += 1
        Me.chkRiassuntoGeneratori.Checked = stringe(ind) : ind += 1
        Me.chkSchedeGeneratori.Checked = stringe(ind) : ind += 1
        Me.chkRiassuntoVasiEsp.Checked = stringe(ind) : ind += 1
        Me.chkDimensionamentoDispGen.Checked = stringe(ind) : ind += 1
        Me.chkDimensionamentoDispCirc.Checked = stringe(ind)

    End Select

  End Sub

  ''' <summary>
  ''' Only the current mode's checkboxes change. The hidden panel is left as it is.
  ''' </summary>
  Private Sub llSelezionaTutto_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llSelezionaTutto.LinkClicked
    Select Case modalità

      Case E_TIPO_STAMPA_INAIL.DENUNCIA_DI_IMPIANTO
        Me.chkStampaDenuncia.Checked = True
        Me.chkStampaRD.Checked = True
        Me.chkStampaRR.Checked = True
        Me.chkStampaRRGen.Checked = True
        Me.chkStampaRRCir.Checked = True
        Me.chkStampaCollaudo.Checked = True
        Me.chkStampaDatiComp.Checked = True

      Case E_TIPO_STAMPA_INAIL.RELAZIONE_TECNICA
        Me.chkCopertina.Checked = True
        Me.chkDatiGenerali.Checked = True
        Me.chkRiassuntoGeneratori.Checked = True
        Me.chkSchedeGeneratori.Checked = True
        Me.chkRiassuntoVasiEsp.Checked = True
        Me.chkDimensionamentoDispGen.Checked = True
        Me.chkDimensionamentoDispCirc.Checked = True

    End Select

  End Sub

  ''' <summary>
  ''' Like select-all, this only touches the checkboxes of the active mode.
  ''' </summary>
  Private Sub llDeselezionaTutto_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llDeselezionaTutto.LinkClicked
    Select Case modalità

      Case E_TIPO_STAMPA_INAIL.DENUNCIA_DI_IMPIANTO
        Me.chkStampaDenuncia.Checked = False
        Me.chkStampaRD.Checked = False
        Me.chkStampaRR.Checked = False
        Me.chkStampaRRGen.Checked = False
        Me.chkStampaRRCir.Checked = False
        Me.chkStampaCollaudo.Checked = False
        Me.chkStampaDatiComp.Checked = False

      Case E_TIPO_STAMPA_INAIL.RELAZIONE_TECNICA
        Me.chkCopertina.Checked = False
        Me.chkDatiGenerali.Checked = False
        Me.chkRiassuntoGeneratori.Checked = False
        Me.chkSchedeGeneratori.Checked = False
        Me.chkRiassuntoVasiEsp.Checked = False
        Me.chkDimensionamentoDispGen.Checked = False
        Me.chkDimensionamentoDispCirc.Checked = False

    End Select

  End Sub

  ''' <summary>
  ''' The restore runs after the form is shown, so the saved states override the designer defaults
  ''' each time the dialog opens.
  ''' </summary>
  Private Sub frmPrestampa_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    LeggiCheck()
  End Sub
End Class
