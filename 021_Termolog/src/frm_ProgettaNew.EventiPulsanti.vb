' Event handlers and loaders for the form that edits one opaque or glazed building element held in
' pStruttura. Switching tabs rebuilds and recalculates only the selected page, and ribbon buttons
' save, duplicate, verify, print, start a new element or import one from the CTI dialog.
' Struttura_Nuova fills pStruttura with defaults and adds the internal and external
' surface-resistance layers, while Struttura_Mostra reloads it from the database by IDStruttura
' and hands it to the child controls. Both set p_EsciSubito and p_EsciCalcolo to True while they
' fill the controls and clear them afterwards. Most handlers use On Error Resume Next, so a
' failing step is skipped and the following ones still run.
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Imports RensaTra
Imports RensaTra.Controlli
Imports TERMOLOG.Archivi

Partial Public Class frm_ProgettaNew
  Inherits RensaTra.LogicalForm

  ''' <summary>
  ''' Set True while Struttura_Nuova and Struttura_Mostra fill the controls and set back to False at
  ''' their end; Struttura_Mostra clears p_EsciCalcolo just before its final calculation and
  ''' p_EsciSubito only after it.
  ''' </summary>
  Private p_EsciSubito As Boolean
  Private p_EsciCalcolo As Boolean
  ''' <summary>
  ''' Passed with p_nonfarloora to ctrOpaca_Norma1.New_Load when an existing structure is shown.
  ''' </summary>
  Private p_Irraggia As Double

  ''' <summary>
  ''' Cleared by Struttura_Nuova and set after the verification dialog; btnNuovo_Click reads it to
  ''' decide whether to offer saving.
  ''' </summary>
  Private pModificato As Boolean
#Region " Property Generali "


  Private p_nonfarloora As Boolean
  Private FolderTemp As String
  ''' <summary>
  ''' When True, the Glaser split container stays hidden whatever the verification checkboxes say.
  ''' </summary>
  Private VisualizzaComeCERTIFICATORE As Boolean

  Private nomeDb As String
  ''' <summary>
  ''' May be Nothing; Struttura_Nuova then falls back to "Milano" for the municipality.
  ''' </summary>
  Private progettoCorrente As clProgetto

  ''' <summary>
  ''' Replaced by a fresh Opaca on every Struttura_Mostra and passed to the child controls, which
  ''' read and edit it.
  ''' </summary>
  Private pStruttura As Archivi.Elementi.Opaca
  Private pDisegnoOpaca As Draw.DrawOpaca


#End Region

  ''' <summary>
  ''' Category chosen for new elements: Struttura_Nuova uses it as type, in the default name and, by
  ''' its first three letters, in the code; OK_Button_Click compares names against that default
  ''' prefix.
  ''' </summary>
  Private CategoriaStruttura_perNuovo_COMBO As String
  ''' <summary>
  ''' Only matters in Struttura_Nuova: when True and no project is open, Limiti_Archivio is left
  ''' unchanged.
  ''' </summary>
  Private LavoroSuArchivioGenerale As Boolean



  '============================================================================================
  '============================================================================================
  '============================================================================================
  '============================================================================================
  '============================================================================================
  '============================================================================================
  Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControlAdvMain.SelectedIndexChanged
    On Error Resume Next
    ' A change raised with keyboard event arguments exits here, before the title, panels or pages
    ' are refreshed.
    If e.GetType().Name = "KeyEventArgs" Then Exit Sub

    ' Title example: type "Parete", name "Muro" and verso "Esterno" give "Parete: Muro [verso:
    ' Esterno]".
    Me.Text = pStruttura.Tipo & ": " & pStruttura.Nome & " [verso: " & pStruttura.DisperdeVerso & "]"

    ' The Glaser area shows when at least one verification is checked and neither certifier view
    ' nor fast mode is on; the materials/results panel shows exactly when it is hidden.
    SplitContainerGlaser.Visible = (chkIgroChecked Or chkTrasmittanzaChecked Or chkSfasaChecked) AndAlso Not VisualizzaComeCERTIFICATORE AndAlso Not ModalitàVeloce
    PanelMateriali_Risultati.Visible = Not SplitContainerGlaser.Visible
    PanelIgro.Visible = True
    PanelVerifica.Visible = (chkTrasmittanzaChecked Or chkSfasaChecked Or chkIgroChecked)


    ' Select Case True runs only the first branch whose tab test is True.
    Select Case True


      Case TabControlAdvMain.SelectedTab Is TabPageAdvDatiGenerali

        Immagine_Anteprima(pDisegnoOpaca.Immagine)

      Case TabControlAdvMain.SelectedTab Is TabPageAdvGeometria

        ' The geometry page is rebuilt from scratch on every visit, and the glass layout is
        ' applied before the calculation runs.
        Me.interfaccia_CreaStratigrafia()
        Me.interfaccia_CreaVerifiche()
        Me.Materiali_Carica()

        If Me.Struttura_isVetro() Then
          initFormPerVetro()
        End If

        Me.Calcolo_Calcola(True)
        ' Rows are rearranged after the calculation, and only if the stratigraphy control exists.
        If Me.ctrOpaca_Stratigrafia1 IsNot Nothing Then Me.ctrOpaca_Stratigrafia1.Struttura_SistemaRighe()

      Case TabControlAdvMain.SelectedTab Is TabPageAdvDisegno

        Me.DisegnaAnteprima()

      Case TabControlAdvMain.SelectedTab Is TabPageAdvSfasa

        ' The interface is read back into the structure before computing the phase shift, so the
        ' calculation uses the values currently on screen; a NaN in either result only triggers a
        ' warning.
        Me.Sfasamento_CreaInterfaccia()
        Me.LeggiInterfaccia()
        Me.Calcolo_Sfasamento()
        Me.ctrOpaca_Sfasamento1.New_Load()
        If Double.IsNaN(pStruttura.Sfasamento) Or Double.IsNaN(pStruttura.SfasamentoAttenuazione) Then
          MsgBox(My.Resources.Errore_durante_il_calcolo_cont, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        End If

      Case TabControlAdvMain.SelectedTab Is TabPageAdvCAM

        CAM_CreaInterfaccia()

      Case TabControlAdvMain.SelectedTab Is TabPageAdvAcustica

        Acustica_creaInterfaccia()

      Case TabControlAdvMain.SelectedTab Is TabPageAdvRC

        ' The dynamic control is created and docked on the first visit only; later visits reuse
        ' it.
        If Me.ctrOpaca_Dinamico1 Is Nothing Then
          Me.ctrOpaca_Dinamico1 = New ctrOpaca_Dinamico
          Me.ctrOpaca_Dinamico1.Dock = DockStyle.Fill
          Me.TabPageAdvRC.Controls.Add(Me.ctrOpaca_Dinamico1)
        End If

        ' Sheet, verso and structure are reassigned on every visit, so edits made on other pages
        ' reach the hourly simulation.
        Me.ctrOpaca_Dinamico1.foglio = ctrOpaca_Stratigrafia1.foglio
        Me.ctrOpaca_Dinamico1.verso = pStruttura.DisperdeVerso

        Me.ctrOpaca_Dinamico1.p_Struttura = pStruttura
        Me.ctrOpaca_Dinamico1.Mostra(pDisegnoOpaca)
        Me.ctrOpaca_Dinamico1.MotoreOrario_SimulaStruttura()

      Case TabControlAdvMain.SelectedTab Is TabPageAdvDocumenti

        Me.Interfaccia_CreaDocumentiAssociati()

        Me.CtrDocs1.Mostra(Me.IDStruttura, Me.nomeDb, Documenti.E_ELEMENTO.E_OPACHE)


      Case Else ' devi fare qualcosa solo in un TabPage

    End Select

    ' Runs for every tab, including those handled by Case Else.
    sistemaRibbons()

  End Sub
  ''' <summary>
  ''' Before the switch happens, leaving the acoustics page saves that control through Registra.
  ''' </summary>
  Private Sub TabControlAdvMain_SelectedIndexChanging(ByVal sender As Object, ByVal args As Syncfusion.Windows.Forms.Tools.SelectedIndexChangingEventArgs) Handles TabControlAdvMain.SelectedIndexChanging
    On Error Resume Next
    If TabControlAdvMain.SelectedTab Is TabPageAdvAcustica Then
      Me.ctrOpaca_Acustica1.Registra()
    End If

    ' In the demo version the phase-shift page cannot be opened: the change is cancelled and the
    ' current tab stays.
    If TabControlAdvMain.TabPages(args.NewSelectedIndex) Is TabPageAdvSfasa AndAlso Strumenti.Programma.VersioneDEMO Then
      MsgBox(My.Resources.Questa_funzione_non_è_disponib, MsgBoxStyle.Information, My.Resources.Versione_Dimostrativa)
      args.Cancel = True
    Else

    End If
  End Sub

  Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
    On Error Resume Next

    ' Only a never-saved element (ID 0) whose name is empty or still starts with the default
    ' prefix built in Struttura_Nuova gets a name prompt.
    If Me.IDStruttura = 0 Then
      If String.IsNullOrEmpty(pStruttura.Nome) OrElse pStruttura.Nome.StartsWith(My.Resources.Nuova_struttura & " - " & Me.CategoriaStruttura_perNuovo_COMBO) Then

        ' InputBox returns an empty string on cancel, so cancelling leaves the name empty.
        pStruttura.Nome = Trim(InputBox(My.Resources.Digitare_il_nome_della_nuova_s, My.Resources.Nuovo, pStruttura.Nome))
        Me.ctrOpaca_Nome1.AggiornaNome()

      End If
    End If

    ' Saving goes through btnSalva, so OK follows the same demo check and close-on-success path as
    ' btnSalvaClick.
    Me.btnSalva.RaiseClick()

  End Sub

  '--------------------------------------------------------------------------------------------------------------------------------
  '--------------------------------------------------------------------------------------------------------------------------------
  '--------------------------------------------------------------------------------------------------------------------------------
  '--------------------------------------------------------------------------------------------------------------------------------
  '--------------------------------------------------------------------------------------------------------------------------------
  '--------------------------------------------------------------------------------------------------------------------------------
  '--------------------------------------------------------------------------------------------------------------------------------


  '--------------------------------------------------------------------------------------------------------------------------------
  '--------------------------------------------------------------------------------------------------------------------------------


  Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
    Me.Close()

  End Sub



  '--------------------------------------------------------------------------------------------------------------------------------

  Private Sub btnDocumenti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocumenti.Click
    On Error Resume Next
    ' Checking the button adds the documents page and selects it, which triggers
    ' SelectedIndexChanged to load the documents; unchecking removes the page.
    If Me.btnDocumenti.Checked Then
      Me.TabControlAdvMain.TabPages.Add(Me.TabPageAdvDocumenti)
      Me.TabControlAdvMain.SelectedTab = Me.TabPageAdvDocumenti
    Else
      Me.TabControlAdvMain.TabPages.Remove(Me.TabPageAdvDocumenti)
    End If
  End Sub

  Private Sub btnCTI_Click(sender As Object, e As EventArgs) Handles btnCTI.Click
    On Error Resume Next
    Using f As New frm_Progetta_CTIR15
      ' The dialog is told the flow is ascending only for roofs ("Copertura").
      f.ascendente = (pStruttura.Tipo = "Copertura")
      If f.ShowDialog() = Windows.Forms.DialogResult.OK Then


        ' An imported structure turns off all three verifications and refreshes the panels with
        ' the same rule as the tab handler before replacing the layers.
        If f.Struttura IsNot Nothing Then
          Me.chkTrasmittanzaChecked = False
          Me.chkIgroChecked = False
          Me.chkSfasaChecked = False
          SplitContainerGlaser.Visible = (chkIgroChecked Or chkTrasmittanzaChecked Or chkSfasaChecked) AndAlso Not VisualizzaComeCERTIFICATORE AndAlso Not ModalitàVeloce
          PanelMateriali_Risultati.Visible = Not SplitContainerGlaser.Visible

          '       Di CTI non importo l'immagine . . . 

          Me.ctrOpaca_Stratigrafia1.initCTI(f.Struttura.Materiali)
          pStruttura.Nome = f.Struttura.Nome

          ' The comparison ignores case, so any capitalisation of "Elemento trasparente" becomes
          ' "Vetro"; other types are copied unchanged.
          Select Case f.Struttura.Tipo.ToLower
            Case "Elemento trasparente".ToLower
              pStruttura.Tipo = "Vetro"
            Case Else
              pStruttura.Tipo = f.Struttura.Tipo
          End Select


          Me.Calcolo_Calcola(False)

          PanelIgro.Visible = True
          PanelVerifica.Visible = (chkTrasmittanzaChecked Or chkSfasaChecked Or chkIgroChecked)
        End If
      End If
    End Using

  End Sub

  Private Sub btnSalvaClick(sender As System.Object, e As System.EventArgs) Handles btnSalva.Click
    On Error Resume Next
    ' In the demo version saving only shows the demo message.
    If Programma.VersioneDEMO Then Programma.MessaggioDEMO("") : Exit Sub

    ' The form closes only when Struttura_Registra reports success.
    If Me.Struttura_Registra() Then Me.Close()

  End Sub
#Region "STAMPA RELAZIONE"

  'Stampa relazione 2D
#Region "Funzionamento pulsante Relazione 3D o 2D"

  ''' <summary>
  ''' Set when the 3D report is requested before the 3D view is showing; in those branches this
  ''' handler switches the view and does not print.
  ''' </summary>
  Private ascoltaEventoDisegnoCompletato As Boolean
  'Stampa relazione 3D o 2D
  Private Sub btnRelazione2D_Click(sender As System.Object, e As System.EventArgs) Handles btnRelazione2D.Click
    Call stampaRelazione(False)

  End Sub
  Private Sub btnRelazione3D_Click(sender As System.Object, e As System.EventArgs) Handles btnRelazione3D.Click

    ' Printing happens here only when the drawing page is open with the 3D editor active. For
    ' example, IDStruttura 57 saves the snapshot as ss57.bmp in the images folder, and then the
    ' report is printed.
    If Me.TabControlAdvMain.SelectedTab Is Me.TabPageAdvDisegno Then
      If Me.btnEditorRetini_3D.Checked Then
        Dim nomeImg As String = System.IO.Path.Combine(Programma.Folder_Immagini, "ss" & IDStruttura & ".bmp")


        ctrDisegnoOpaca3D1.scattaAnteprima(nomeImg)

        Call stampaRelazione(True)

      Else
        ascoltaEventoDisegnoCompletato = True
        btnEditorRetini_3D.Checked = True
      End If
    Else
      ascoltaEventoDisegnoCompletato = True
      TabControlAdvMain.SelectedTab = Me.TabPageAdvDisegno

      btnEditorRetini_2D.Checked = False
      btnEditorRetini_3D.Checked = True
    End If


  End Sub

#End Region

#End Region

  Private Sub btnDuplica_Click(sender As System.Object, e As System.EventArgs) Handles btnDuplica.Click
    ' Duplication needs a saved element; ID 0 only shows a notice.
    If Me.IDStruttura = 0 Then
      MsgBox(My.Resources.La_struttura_non_è_mai_stata_r, MsgBoxStyle.Information, My.Resources.Attenzione)
    Else
      Me.Duplicare("")
    End If

  End Sub

  Private Sub btnNuovo_Click(sender As System.Object, e As System.EventArgs) Handles btnNuovo.Click
    On Error Resume Next
    ' No prompt only for an unsaved, unmodified element with no listener-detected change. Cancel
    ' aborts, Yes saves (demo shows its message instead), No discards; after Yes or No a new
    ' element is created.
    If Not (Me.IDStruttura = 0 AndAlso Not pModificato) OrElse dataListener.IsDataChanged Then

      Select Case MsgBox(My.Resources.Vuoi_salvare_la_struttura_corr,
                         MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel,
                         My.Resources.Attenzione)

        Case MsgBoxResult.Cancel
          Exit Sub

        Case MsgBoxResult.Yes
          If Programma.VersioneDEMO Then Programma.MessaggioDEMO("") Else Me.Struttura_Registra()

        Case MsgBoxResult.No

      End Select

    End If

    Nuova()
  End Sub

  Private Sub btnVERIFICA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVERIFICA.Click
    On Error Resume Next
    If Programma.VersioneDEMO Then Programma.MessaggioDEMO("") : Exit Sub

    ' Verification runs only after a successful save, because frm_Verifica is opened with the
    ' stored ID.
    If Me.Struttura_Registra Then


      Using f As New frm_Verifica(Me.IDStruttura, Me.nomeDb, Me.progettoCorrente, Me.FolderTemp,
                                  False)
        f.Text = My.Resources.Verifica_termoigrometrica_dell & pStruttura.Nome & "]"
        f.ShowDialog()

        ' Marking the element as modified makes a later btnNuovo_Click offer to save.
        Me.pModificato = True

      End Using


    End If
  End Sub

  ''' <summary>
  ''' The default test checks only the type. The strong test also asks the stratigraphy control; if
  ''' that control is Nothing, the ?. result is Nothing, CBool gives False, and the test fails.
  ''' </summary>
  Private Function Struttura_isVetro(Optional strongTest As Boolean = False)

    On Error Resume Next

    If Not strongTest Then ' bugfix 06/08/2014 .strongTest default False per non rischiare . . . 
      Struttura_isVetro = pStruttura.Tipo = "Vetro"
    Else
      Struttura_isVetro = CBool(Me.ctrOpaca_Stratigrafia1?.Struttura_isVetro(True)) And pStruttura.Tipo = "Vetro"
    End If

  End Function

  Private Sub Struttura_Nuova()
    On Error Resume Next
    ' The listener is suspended so that the defaults written below are not counted as user edits;
    ' it is reactivated and reset at the end.
    Me.dataListener.SospendiListener()

    ' The next free number is used only for the name and code; IDStruttura stays 0 until the
    ' element is saved.
    Dim nuovoId As Integer = Archivi.Elementi.clCollezioneOpache.LastID(Me.nomeDb, Nothing, False, False) + 1

    Me.IDStruttura = 0
    p_EsciSubito = True
    p_EsciCalcolo = True

    Me.ctrOpaca_Stratigrafia1?.Struttura_initGrid()

    pStruttura.Nome = My.Resources.Nuova_struttura & " - " & Me.CategoriaStruttura_perNuovo_COMBO & " " & nuovoId
    ' Code example: category "Parete" and nuovoId 12 give "PAR012". An empty category gives just
    ' "012", because the default type is set only afterwards.
    pStruttura.Codice = Microsoft.VisualBasic.Left(Me.CategoriaStruttura_perNuovo_COMBO, 3).ToUpper & nuovoId.ToString("000")
    pStruttura.Tipo = Me.CategoriaStruttura_perNuovo_COMBO

    ' An empty category falls back to "Parete" with indexBtrx 1, although the name and code were
    ' already built from the empty category.
    If pStruttura.Tipo = "" Then
      pStruttura.Tipo = "Parete"
      pStruttura.indexBtrx = 1
    End If

    ' Floors and ceilings are forced horizontal; other types keep any existing Disposizione and
    ' default to vertical only when it is empty.
    If pStruttura.Tipo = "Pavimento" OrElse pStruttura.Tipo = "Soffitto" Then
      pStruttura.Disposizione = "Orizzontale"
    Else
      If pStruttura.Disposizione = "" Then pStruttura.Disposizione = "Verticale"
    End If

    pStruttura.SfasamentoColore = 0
    pStruttura.Anno_Struttura = Now.Year

    ' With a project open, the municipality and limits text come from it. Without one, "Milano" is
    ' used, and the fixed regional limits are set only when not working on the general archive.
    If Not Me.LavoroSuArchivioGenerale Then

      If progettoCorrente Is Nothing Then
        Me.cmbComuneText = "Milano"
        pStruttura.Limiti_Archivio = My.Resources.Limiti_relativi_alla_Regione_L
      Else
        Me.cmbComuneText = progettoCorrente.Comune
        pStruttura.Limiti_Archivio = Archivi.LimitiENormative.GETTesto_DaNomeXML(progettoCorrente.Limiti)
      End If
    Else ' lavoro su archivio generale

      If progettoCorrente IsNot Nothing Then
        Me.cmbComuneText = progettoCorrente.Comune
        pStruttura.Limiti_Archivio = Archivi.LimitiENormative.GETTesto_DaNomeXML(progettoCorrente.Limiti)
      Else
        Me.cmbComuneText = "Milano"
      End If

    End If


    ' Runs after the municipality is set, so the zone index follows it.
    Me.Calcolo_AggiornaIndiceZonaComune()

    ' -1 means no default direction, so "Esterno" is used.
    If Me.versoDispDefault <> -1 Then
      pStruttura.DisperdeVerso = Archivi.ClGlobal.VERSO_DaEnumAStringa(Me.versoDispDefault)
    Else
      pStruttura.DisperdeVerso = "Esterno"
    End If
    pStruttura.Esposizione = 2

    pStruttura.AreaImposta = 0
    pStruttura.H = 0
    pStruttura.L = 0

    pStruttura.Percorso = ""


    ' Vertical elements get the horizontal-flow resistances. Others get vertical flow, ascending
    ' for roofs and ceilings and descending otherwise; for example, "Pavimento" gets "Adduttanza
    ' interna (flusso verticale discendente)".
    Select Case pStruttura.Disposizione

      Case "Verticale"

        Struttura_InsAdduttanza(1, True, False, True)
        Struttura_InsAdduttanza(2, False, False, True)

      Case Else

        If pStruttura.Tipo = "Copertura" Or pStruttura.Tipo = "Soffitto" Then
          Struttura_InsAdduttanza(1, True, True, True)
          Struttura_InsAdduttanza(2, False, True, True)
        Else
          Struttura_InsAdduttanza(1, True, True, False)
          Struttura_InsAdduttanza(2, False, True, False)
        End If

    End Select
    Me.ctrOpaca_Stratigrafia1?.New_Load()
    Me.ctrOpaca_Stratigrafia1?.AggiungiStratoVuoto()


    Me.ctrOpaca_Nome1.New_Load()

    Me.ctrOpaca_Norma1?.Reset()
    If Me.ctrOpaca_Cam1 IsNot Nothing Then Me.ctrOpaca_Cam1.chkDisCAM.Checked = True

    ' Flags are cleared before the boundary conditions are recalculated, so that recalculation is
    ' not skipped.
    p_EsciSubito = False
    p_EsciCalcolo = False

    ' se dopo aver cambiato la destinazione d'uso si fa copia -> nuova struttura

    Me.Calcolo_ricalcolaCondizioniContorno(True) ' nuova struttura --> azzera fattori correz. ecc. ecc.

    Me.ctrOpaca_Dinamico1?.Reset()

    ' For glass, the angle is zeroed and the form shown before the modal glass dialog. Only OK
    ' rebuilds the layers and takes the name returned by initVetro; the text boxes are converted
    ' implicitly to Double.
    If Struttura_isVetro() Then

      pStruttura.Angolo = 0

      Me.initFormPerVetro()
      Using fVetro As New frm_Progetta_Vetro

        Me.GetMaterialiIntercapedine(fVetro.cmbGas)
        Me.GetMaterialiVetro(fVetro.cmbVetro)

        Me.Show()

        If fVetro.ShowDialog = Windows.Forms.DialogResult.OK Then

          Dim idMat As Integer = CType(fVetro.cmbVetro.SelectedItem, clElementoCombo).Id
          Dim idInter As Integer = CType(fVetro.cmbGas.SelectedItem, clElementoCombo).Id
          Dim εint As Double = fVetro.txtEpsiloninterno.Text
          Dim εext As Double = fVetro.txtEpsilonEsterno.Text
          Dim s As Double = fVetro.txtsVetro.Text
          Dim si As Double = fVetro.txtSInter.Text

          pStruttura.Nome = Me.ctrOpaca_Stratigrafia1.initVetro(fVetro.cmbNumVetri.SelectedIndex, idMat, idInter, s, si, εint, εext, fVetro.cmbGas.Text)

        Else ' e in tal caso, che si fà? . . .

        End If
      End Using

    Else

      ' Random.Next excludes its upper bound, so each channel is 0–254 with full alpha.
      Dim casuale As New Random
      pStruttura.ColoreFill = Color.FromArgb(255, casuale.Next(0, 255), casuale.Next(0, 255), casuale.Next(0, 255)).ToArgb

    End If

    ' Reset after all the defaults are written, so a fresh element counts as unmodified.
    pModificato = False
    If Me.CtrDocs1 IsNot Nothing Then Me.CtrDocs1.Reset()


    Me.dataListener.AttivaListener()
    Me.dataListener.ResetListener()


    ' Only an existing dynamic control is rebound; its calculation nodes are regenerated for the
    ' new layers.
    If Me.ctrOpaca_Dinamico1 IsNot Nothing Then
      Me.ctrOpaca_Dinamico1.verso = pStruttura.DisperdeVerso
      Me.ctrOpaca_Dinamico1.foglio = ctrOpaca_Stratigrafia1.foglio
      Me.ctrOpaca_Dinamico1.p_Struttura = pStruttura
      Me.ctrOpaca_Dinamico1.generaNodiDiCalcolo()
    End If


  End Sub


  ''' <summary>
  ''' Example: interna True, Orizzontale True, Ascendente True gives "Adduttanza interna (flusso
  ''' verticale ascendente)"; with Orizzontale False it is "(flusso orizzontale)" and Ascendente is
  ''' ignored. The internal layer is inserted at index 0 and the external one appended, so together
  ''' they bracket the stratigraphy.
  ''' </summary>
  Private Sub Struttura_InsAdduttanza(ByVal riga As Short, ByVal interna As Boolean, ByVal Orizzontale As Boolean, ByVal Ascendente As Boolean)
    On Error Resume Next

    Dim nomeAdduttanza As String = "Adduttanza " & IIf(interna, "interna", "esterna") & " (flusso"

    If Orizzontale Then
      nomeAdduttanza &= " verticale "
      Select Case Ascendente
        Case True : nomeAdduttanza &= "ascendente"
        Case False : nomeAdduttanza &= "discendente"
      End Select
    Else
      nomeAdduttanza &= " orizzontale"
    End If

    nomeAdduttanza &= ")"

    Dim mat As New Archivi.Elementi.Materiale
    mat.RetrieveFromName(Me.nomeDb, nomeAdduttanza, "", Nothing)


    If interna Then
      pStruttura.Materiali.Insert(0, mat)
    Else
      pStruttura.Materiali.Add(mat)
    End If


  End Sub
  Private Sub Struttura_Mostra()
    On Error Resume Next

    Me.p_EsciSubito = True
    Me.p_EsciCalcolo = True

    Me.Cursor = Cursors.WaitCursor

    ' Lets the wait cursor appear before the database load.
    Application.DoEvents()

    Dim absIdNormativa As Integer = 0
    Dim absPresDaVerif As Single = 0
    Dim Bor As Boolean = False
    ' A new Opaca is built on every call, so nothing from the previous structure carries over.
    pStruttura = New Archivi.Elementi.Opaca(progettoCorrente, Me.FolderTemp)

    ' Math.Abs makes a negative IDStruttura load the same record as its positive value.
    pStruttura.RetrieveFromId(Me.nomeDb, Math.Abs(Me.IDStruttura), False, Nothing)

    ' Id 0 after the load means no record; the child controls are then not loaded, but the glass
    ' setup and the calculation still run.
    If pStruttura.Id <> 0 Then

      Me.ctrOpaca_Nome1.Struttura = Me.pStruttura
      Me.ctrOpaca_Nome1.nomeDb = Me.nomeDb

      Me.ctrOpaca_Nome1.New_Load()


      Me.nomeOpacaAlCaricamento = pStruttura.Nome

      Me.CtrImmagine1.NomeImmagine = pStruttura.Immagine

      '22/01/2016
      ' in caso di non regolamentate tramite normativa, ricarico il valore di IRRA e NONFAR
      ' visto che sono impostabili . . . 

      If Me.ctrOpaca_Norma1 IsNot Nothing Then Me.ctrOpaca_Norma1.New_Load(Me.p_nonfarloora, Me.p_Irraggia)

      If Me.ctrOpaca_Cam1 IsNot Nothing Then Me.ctrOpaca_Cam1.chkDisCAM.Checked = pStruttura.siDisCAM

      Me.ctrOpaca_Stratigrafia1?.New_Load()
      Me.ctrOpaca_Cam1?.New_Load()

      Me.ctrOpaca_Glaser1?.condizioniAlContorno.RetrieveFromId(Me.nomeDb, IDStruttura, Nothing)

      ' Acoustic data is read through the shared connection as a floor or an opaque element,
      ' depending on IsSolaio, and the connection is closed before the control is loaded.
      If pStruttura.CalcolaAcustica Then
        Acustica_creaInterfaccia()

        AccessoDataBase.AccessoDB.ApriConnessioneShared(Me.nomeDb, True)
        pStruttura.DatiAcustici = New Archivi.Elementi.BaseAcustica
        pStruttura.DatiAcustici.RetrieveFromDB(AccessoDataBase.AccessoDB.ConnShared, IIf(Me.IsSolaio, BaseAcustica.ETIPO.Solaio, BaseAcustica.ETIPO.OPACA), Me.IDStruttura)
        AccessoDataBase.AccessoDB.ChiudiDBShared()

        Me.ctrOpaca_Acustica1.CalcolaAcustica = True
        Me.ctrOpaca_Acustica1.DatiAcustici = pStruttura.DatiAcustici
        Me.ctrOpaca_Acustica1.New_Load(pStruttura, IsSolaio())


      End If

      If Me.ctrOpaca_Dinamico1 IsNot Nothing Then
        Me.ctrOpaca_Dinamico1.Mostra(pStruttura)
      Else
      End If

      ' For elements bordering an adjacent space, the transmittance checkbox keeps its current
      ' state instead of the stored value.
      If Archivi.ClGlobal.VERSO_DaStringaAEnum(pStruttura.DisperdeVerso) <> Archivi.ClGlobal.E_VERSO.VERSO_ADIACENTE Then
        chkTrasmittanzaChecked = pStruttura.siTrasm
      End If

    End If

    Me.initFormPerVetro()

    p_EsciCalcolo = False
    Me.Calcolo_Calcola(False)

    Me.Cursor = Cursors.Arrow

    p_EsciSubito = False


  End Sub

End Class
