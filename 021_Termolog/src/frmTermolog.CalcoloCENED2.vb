' Runs the CENED 2 calculation for the chosen building or unit through ClCENED_Plus_2_0, then
' shows and stores its results on this form. The steps are: entry checks, unit choice, optional
' fake registry and data, a control pass, XML building and calculation, copying logs and reports,
' then filling grids, saving the envelope and plant outputs, and showing results. The form fields
' progettoCorrente, pEdificio, GUIDCENEDUI and lista_CertificazioniCalcolate_2016 carry state
' between these steps and the helper methods. For Milano projects a second step exports the detail
' and APE files under names that carry a GUID.
Imports RensaTra
Imports System.Drawing.Printing
Imports Syncfusion.DocIO
Imports DevComponents.DotNetBar
Imports Syncfusion.Windows.Forms
Imports Termolog.Strumenti
Imports Termolog.Strumenti.Programma
Imports TERMOLOG.Archivi.Edificio
Imports Termolog.Archivi
Imports System.Linq
Imports TERMOLOG.CENED20.Modello.Verifiche
Imports System.IO.Compression
Imports WW.Cad.Drawing
Imports System.IO
Imports TERMOLOG.CENED20

Partial Public Class frmTermolog
  Inherits DevComponents.DotNetBar.RibbonForm

#Region "CENED"

  Private Sub CtrHOME_Risultati_Calcolo_CENED2(Optional ByVal regionale As Boolean = False, Optional ByRef esito As Boolean = False, Optional usaAnagraficheFake As Boolean = False)
    ' A failing step up to the engine's answer stops the run, puts back the real registry and data
    ' and leaves esito False; esito is the only result the caller gets back.
    Dim fakeAttive As Boolean = False
    On Error GoTo ErroreCalcolo

    ' A False TestAvvio ends the run before anything is changed, so nothing needs restoring.
    If Not ClCENED_Plus_2_0.TestAvvio Then Exit Sub

    If Not progettoCorrente.SoloCERTIFICAZIONE Then
      ' Unless the project is certification-only, both analytic flags must be set; if either is
      ' missing the user sees a message and the run stops.
      If Not progettoCorrente.boolAnalitico_CapacitaTermica OrElse Not progettoCorrente.boolAnalitico_ZoneConfinanti Then MsgBox(My.Resources.attenzione_Il_calcolo_completo, MsgBoxStyle.Information, "") : Exit Sub
    End If

    ClGlobal.edificio.RicaricaAnagrafiche()

    Dim ui As New frmCENED2_UI(saltaPreformCENED, False)
    ui.Owner = Me
    ui.GUIDUI = ClCENED_Plus_2_0.GetLastGUID

    ' With no unit the check below tells the user and stops the run.
    If pEdificio.UnitàImmobiliari.Count > 0 Then
      ' Cancelling the dialog exits before any fake data is set, so there is nothing to restore.
      If ui.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
    End If

    ' fakeAttive tells the error handler that fake registry and data are now in place and must be
    ' restored.
    If usaAnagraficheFake Then ClCENED_Plus_2_0.settaAnagraficheFake() : ClCENED_Plus_2_0.settaDatiFake() : fakeAttive = True
    ClCENED_Plus_2_0.SetLastGUID(ui.GUIDUI)

    Dim EsportaPDF As String = String.Empty
    Dim ListaXML As New List(Of String)

    ' GUIDCENEDUI keeps the chosen GUID for later steps, which compare it with pEdificio.GUID to
    ' tell a whole-building run from a single-unit run.
    ClCENED_Plus_2_0.UI = pEdificio.UnitàImmobiliari.Find(ui.GUIDUI)
    GUIDCENEDUI = ui.GUIDUI
    ClCENED_Plus_2_0.EsportaSoloUI = ui.EsportaSsoloUI

    'Controllo
    If Not ui.controllo AndAlso Not ClCENED_Plus_2_0.Controllo(progettoCorrente, ListaXML, usaAnagraficheFake) Then
      ClCENED_Plus_2_0.ripristinaAnagrafiche()
      ClCENED_Plus_2_0.ripristinaDati()
      Exit Sub
    End If

    Dim EsportaPDFDecreto As String = String.Empty
    ' Only a regional run passes the "VERIFICHE" value to the calculation and save steps;
    ' otherwise it stays empty.
    If regionale Then EsportaPDFDecreto = "VERIFICHE"
    Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
    CtrHOME_Risultati1.Modalita_STO_CALCOLANDO()
    ' DoEvents lets the wait cursor and the calculating mode paint before the long work starts.
    Application.DoEvents()
    Programma.Set_AvvioSilenteCENED2(True, True)
    ClCENED_Plus_2_0.PulisciCartella("")
    ' The engine is started only when it is not already ready.
    If Not ClCENED_Plus_2_0.isMotorePronto Then ClCENED_Plus_2_0.AvviaMotore(Me, False, True)

    ' ListaXML and EsportaPDF are handed to the XML build; at the end esito can be True only if
    ' EsportaPDF is Nothing or blank.
    ClCENED_Plus_2_0.Calcolo_CostruisciXML(FolderTemp, progettoCorrente, pEdificio, ListaXML, EsportaPDF, CtrHOME_Risultati1.getProgressBar1, CtrHOME_Risultati1.getlblStato)
    Application.DoEvents()

    If ClCENED_Plus_2_0.Calcolo_CalcolaXML(ListaXML, pEdificio, FolderTemp, progettoCorrente, False, EsportaPDFDecreto) Then
      ' The worker starts only after a successful calculation, and only when idle, because
      ' RunWorkerAsync throws on a busy BackgroundWorker.
      If Not BackgroundWorker3.IsBusy Then BackgroundWorker3.RunWorkerAsync()
    End If

    ClCENED_Plus_2_0.CopiaLogs(Programma.Folder_CENED_2_0_logsCopia)
    ClCENED_Plus_2_0.CopiaReport(Programma.Folder_Temp_CENED(ClGlobal.folderTemp), "StatoDiFatto")
    ' Logs and the report are always copied; the final XML is copied only when there was neither a
    ' calculation error nor an XML error.
    If Not ClCENED_Plus_2_0.ErroreDiCalcolo AndAlso Not ClCENED_Plus_2_0.ErroreXML Then ClCENED_Plus_2_0.CopiaXML_Finale(Programma.Folder_Temp_CENED(ClGlobal.folderTemp), "StatoDiFatto")

    ' The steps below show and store the results: a failing one is skipped, as before.
    On Error Resume Next

    progettoCorrente.DecretoUltimoCalcolo = clProgetto.eDECRETO.Legge90_LOMBARDIA
    If regionale Then
      ' A regional run sets up only the detrazioni grid. Otherwise the home grid is always set up,
      ' and the detrazioni grid too when regional calculation is not permitted and that control
      ' exists.
      CtrHOME_Risultati1.GridCalcolo_Grid90_InitGrid(NColonne_GridCalcolo, ctrDetrazioni.CtrIndiciCalcolo.GridCalcolo)
    Else
      If Not progettoCorrente.Permetto_CalcoloRegionale Then
        If ctrDetrazioni IsNot Nothing Then CtrHOME_Risultati1.GridCalcolo_Grid90_InitGrid(NColonne_GridCalcolo, ctrDetrazioni.CtrIndiciCalcolo.GridCalcolo)
      End If

      CtrHOME_Risultati1.GridCalcolo_Grid90_InitGrid(NColonne_GridCalcolo, CtrHOME_Risultati1.GrigliaIndiciERendimenti)
    End If

    ' With True, the list holds the building GUID and every unit GUID.
    Recupero_CertificazioniCalcolate_2013(True)

    Dim quantoCalcolo As ClGlobal.E_QUANTO_CALCOLO
    Dim cosaCalcolo As ClGlobal.E_COSA_CALCOLO
    Dim comeCalcoloINVOLUCRO As ClGlobal.E_COME_CALCOLO_INVOLUCRO

    ClGlobal.OutputXML_INVOLUCRO_ParametriDefault(quantoCalcolo, cosaCalcolo, comeCalcoloINVOLUCRO)

    ' If the user picked a unit whose GUID differs from the building's, the save covers one unit;
    ' picking the building keeps the default scope.
    If GUIDCENEDUI <> pEdificio.GUID Then quantoCalcolo = ClGlobal.E_QUANTO_CALCOLO.Una_Unita_Immobiliare

    'Parte ameno del salvtaggio devo leggere con la macchina regionale
    Dim mSalvataggio_INVOLUCRO As New clSalvataggio_Involucro_2013(quantoCalcolo, cosaCalcolo, comeCalcoloINVOLUCRO, pEdificio, progettoCorrente, FolderTemp, _
                                                                   IIf(GUIDCENEDUI = pEdificio.GUID, "", GUIDCENEDUI), False, False, EsportaPDFDecreto, False)

    mSalvataggio_INVOLUCRO.SalvaXML_Cened()

    If Not regionale Then
      ' The CENED log is saved only for non-regional runs.
      Dim LogCENED As New TERMOLOG.CENED20.clSalvataggio_LogCENED(GUIDCENEDUI)
      LogCENED.SalvaDati_Cened()
    End If
    'FINE Parte ameno del salvtaggio devo leggere con la macchina regionale

    If regionale Then
      GridCalcolo_Mostra_Risultati_2013_Legge90_Cened(ctrDetrazioni.CtrIndiciCalcolo.GridCalcolo, ui.GUIDUI, EsportaPDFDecreto)
    Else
      If Not progettoCorrente.Permetto_CalcoloRegionale Then
        If ctrDetrazioni IsNot Nothing Then GridCalcolo_Mostra_Risultati_2013_Legge90_Cened(ctrDetrazioni.CtrIndiciCalcolo.GridCalcolo, ui.GUIDUI, "")
      End If

      GridCalcolo_Mostra_Risultati_2013_Legge90_Cened(CtrHOME_Risultati1.GrigliaIndiciERendimenti, ui.GUIDUI, "")
      CtrHOME_Risultati1.GridCalcolo_Grid90_InitGrid(NColonne_Grid90, CtrHOME_Risultati1.getGrid90)
      Grid90_Mostra_Certificazione_PrincipaliRisultati_2013_Legge90_Cened(CtrHOME_Risultati1.getGrid90, ui.GUIDUI, mSalvataggio_INVOLUCRO.outINV_ZoneRiscaldate, "")
    End If
    CtrHOME_Risultati1.ResettaGrafici()

    Dim mCl11300 As New cl11300_2017("", pEdificio, progettoCorrente, FolderTemp, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, "STATODIFATTO", "STATODIFATTO", True)
    ' The heated-zone list is taken from the envelope saver before that object is released.
    mCl11300.ZoneRiscaldate = mSalvataggio_INVOLUCRO.outINV_ZoneRiscaldate
    mSalvataggio_INVOLUCRO = Nothing

    Dim mSalvataggio_Impianti As New clSalvataggio_DettagliImpianto_2013(ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO, False, False, "", pEdificio, progettoCorrente, FolderTemp, False)

    ' The 11300 results are given to the plant saver before it writes its XML.
    mSalvataggio_Impianti.MettiDaParteRisultati(mCl11300)
    mSalvataggio_Impianti.SalvaXML_Cened()
    mCl11300 = Nothing

    CtrHOME_Risultati1.Modalita_MOSTRA_RISULTATI()

    If regionale Then
      cambioTABchiamato = True
      newTabVerifiche.RaiseClick(eEventSource.Mouse)
      ctrDetrazioni.Mostra_RISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI()
    Else
      If progettoCorrente.SuperBonus AndAlso Not progettoCorrente.Permetto_CalcoloRegionale Then ctrDetrazioni.Mostra_RISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI()
      CtrHOME_Risultati1.Mostra_RISULTATI_CERTIFICAZIONE_PrincipaliRISULTATI()
      CtrHOME_Risultati1.Mostra()
      Application.DoEvents()
      CtrHOME_Risultati1.MostraErroriCalcolo()
      Application.DoEvents()
      CtrHOME_Risultati1.Aggiorna()
    End If

    If Not regionale Then
      ' The city test is an exact, case-sensitive comparison with "Milano".
      If progettoCorrente.Comune = "Milano" Then
        If Not progettoCorrente.SoloCERTIFICAZIONE OrElse progettoCorrente.SuperBonus Then
          CtrHOME_Risultati_UCREdil_CENED2(GUIDCENEDUI)

        End If


      End If
    End If

    ' At a normal end, fake values are restored here, because the error handler is not reached.
    If usaAnagraficheFake Then ClCENED_Plus_2_0.ripristinaAnagrafiche() : ClCENED_Plus_2_0.ripristinaDati()

    Me.Cursor = System.Windows.Forms.Cursors.Arrow

    ' Example: no calculation error and EsportaPDF = "" gives esito True; any non-blank EsportaPDF
    ' gives False.
    esito = (Not ClCENED_Plus_2_0.EscoPerErroreDiCalcolo()) AndAlso (IsNothing(EsportaPDF) OrElse EsportaPDF.Trim = "")
    Exit Sub

' Any error before the switch to Resume Next lands here, and fake values are restored only if they
' were set.
ErroreCalcolo:
    esito = False
    If fakeAttive Then ClCENED_Plus_2_0.ripristinaAnagrafiche() : ClCENED_Plus_2_0.ripristinaDati()
    Me.Cursor = System.Windows.Forms.Cursors.Arrow
  End Sub

  ''' <summary>
  ''' Writes GUID-suffixed copies of the calculation detail (.xls) and the APE (.xml) into
  ''' FolderTemp, and stops quietly if there was a calculation error, TXT saving is off, or that
  ''' GUID has not been calculated yet.
  ''' </summary>
  Private Sub CtrHOME_Risultati_UCREdil_CENED2(ByVal guid As String)
    On Error Resume Next

    If ClCENED_Plus_2_0.EscoPerErroreDiCalcolo Then Exit Sub
    If Not Programma.AbilitaSalvataggioTXT Then Exit Sub
    If Not HoGiaCalcolato_Legge90(guid) Then Exit Sub

    Dim guid1 As String = guid
    ' Example: a centralised building with one unit names the files with the building GUID instead
    ' of the unit's.
    If pEdificio.CENTRALIZZATO_Riscaldamento AndAlso pEdificio.UnitàImmobiliari.Count = 1 Then guid1 = pEdificio.GUID

    Dim ptxt1 As String
    Dim ptxt2 As String

    Using mstatus As New frmStatus

      mstatus.Text = My.Resources.Preparazione_documenti_U_C_R_E
      mstatus.StatoVisibile = True
      mstatus.AnnullaAbilitato = False
      mstatus.Maximum = 3
      mstatus.Show(Me)
      mstatus.Stato = My.Resources.Dettagli_di_calcolo0
      mstatus.Avanza(1)

      ' The detail table is exported only when NecessitaDettagliCENED returns False.
      If Not frmAlertDettagliCENED.NecessitaDettagliCENED(progettoCorrente.IsCalcolatoMotoreCENED2) Then
        Using dlg As New frmTabelleRisultati_2013(frmTabelleRisultati_2013.E_COSA.Involucro_H, ClGlobal.edificio, progettoCorrente, progettoCorrente.folderTemp, False, False, "", False)
          dlg.EsportazioneSilente()
        End Using

        ptxt1 = IO.Path.Combine(FolderTemp, "Dettaglio di calcolo.xls")
        ptxt2 = IO.Path.Combine(FolderTemp, "Dettaglio di calcolo_" & guid1 & ".xls")
        ' The copy overwrites any earlier file and is skipped when the export produced no file.
        If System.IO.File.Exists(ptxt1) Then
          System.IO.File.Copy(ptxt1, ptxt2, True)
        End If
      End If

      mstatus.Stato = My.Resources.APE_xml
      mstatus.Avanza(1)

      ' The APE is exported and copied only for an enabled certifier.
      If Abilitazione.AbilitatoCertificatore(True) Then
        ClCENED_Plus_2_0.EsportaAPE(True, Me, True, False)
        ptxt1 = IO.Path.Combine(FolderTemp, "APE.xml")
        ptxt2 = IO.Path.Combine(FolderTemp, "APE_" & guid1 & ".xml")
        If System.IO.File.Exists(ptxt1) Then
          System.IO.File.Copy(ptxt1, ptxt2, True)
        End If


      End If

      mstatus.Close()

    End Using
  End Sub

  ''' <summary>
  ''' Returns at once and has no effect on the grid.
  ''' </summary>
  Private Sub Griglia_MostraRisultati_2013_VERIFICA(ByVal NRiga_GridCalcolo As Integer, ByVal NonVerificato As Boolean, ByVal GridCalcolo As Syncfusion.Windows.Forms.Grid.GridControl)
    On Error Resume Next

    Return
  End Sub

  Private Sub Recupero_CertificazioniCalcolate_2016(ByVal perCENED2 As Boolean)
    On Error Resume Next

    ' Rebuilds the list from scratch on each call. Centralised heating puts the building GUID
    ' first, then the units when there is more than one unit or perCENED2 is set; otherwise the
    ' units come first and the building is added only for perCENED2.
    lista_CertificazioniCalcolate_2016 = New List(Of String)

    If pEdificio.CENTRALIZZATO_Riscaldamento Then
      lista_CertificazioniCalcolate_2016.Add(pEdificio.GUID)

      ' Example: a centralised building with one unit and perCENED2 False gives just the building
      ' GUID; with perCENED2 True it gives the building and then the unit.
      If pEdificio.UnitàImmobiliari.Count > 1 Or perCENED2 Then
        For Each UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In pEdificio.UnitàImmobiliari
          lista_CertificazioniCalcolate_2016.Add(UI.GUID)
        Next
      End If

    Else
      For Each UI As TERMOLOG.Archivi.Edificio.UnitàImmobiliare In pEdificio.UnitàImmobiliari
        lista_CertificazioniCalcolate_2016.Add(UI.GUID)
      Next

      If perCENED2 Then lista_CertificazioniCalcolate_2016.Add(pEdificio.GUID)

    End If

  End Sub

  Private Sub Recupero_CertificazioniCalcolate_2013(ByVal perCENED2 As Boolean)
    On Error Resume Next

    ' The 2013 name only forwards to the 2016 list builder.
    Recupero_CertificazioniCalcolate_2016(perCENED2)

  End Sub

#End Region

End Class
