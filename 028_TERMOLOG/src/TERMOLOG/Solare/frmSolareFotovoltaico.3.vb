' Handles the photovoltaic form's archive and wizard actions: adding or browsing panels and
' batteries, running the calculation, loading the wizard's answers into the project, and building
' the solar chart views. The archive handlers open a dialog, refill the matching combo and then
' reselect the new or chosen id through ctrWizardFotovoltaico_Passo2.SettaCombo. Calcola saves the
' form with Registra before istanzaPhv.Calcola, and when energy communities are enabled it also
' builds hourly data and monthly withdrawals before CtrRisultati shows the results. Wizardone
' rewrites istanzaPhv from the wizard and resets the shared fields pComuneCorrente and
' pMotoreOrario. Every method except cartaSolare_Init and cartaSolare3D_init runs under On Error
' Resume Next, so a failing statement is skipped and the method carries on.
Imports System.ComponentModel.Composition
Imports System.Security.AccessControl
Imports System.ComponentModel
Imports TERMOLOG.Archivi
Imports RensaTra
Imports System.Web
Imports TERMOLOG.IG.Logica
Imports TERMOLOG.IG.Strutture.Unita
Imports System.Linq
Imports Syncfusion.DataSource.Extensions
Imports TERMOLOG.Archivi.Elementi
Imports devDept.Graphics
Imports System.Runtime.Hosting
Imports System.Runtime.Remoting.Messaging

Namespace TERMOLOG.Solare
Partial Public Class frmSolareFotovoltaico
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Battery combo whose items are clElementoCombo objects; Batteria_Archivio reads their Id and
    ''' Campo3.
    ''' </summary>
    Private WithEvents cmbBatteria As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public Sub Pannello_Nuovo()
      On Error Resume Next
      ' When Demo() is true and the SOLARE module check fails, the panel tab is clicked from code
      ' and the method leaves before any dialog opens.
      If Demo() Then
        If Not TERMOLOG.Strumenti.AbilitazioneCache.Cache.ModuloAbilitato_MessaggioGOPRO(Strumenti.Abilitazione.E_MODULI_DALNOTIX.SOLARE, False) Then
          Me.TabPannello.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
          Exit Sub
        End If
      End If
      ' The archive form gets id 0. On OK the combo is refilled first, so the id saved in the
      ' dialog is already in the list when SettaCombo selects it.
      Dim frmx As frmArchivioPannelloFotovoltaico = New frmArchivioPannelloFotovoltaico(0)
      If frmx.ShowDialog = Windows.Forms.DialogResult.OK Then
        TERMOLOG.Archivi.Elementi.clPannelloFotovoltaico.RiempiComboCollettori(cmbCollettore, True)
        TERMOLOG.Archivi.Elementi.clPannelloFotovoltaico.aggiungiPannelloLocale(Me.istanzaPhv, Me.cmbCollettore)
        ctrWizardFotovoltaico_Passo2.SettaCombo(cmbCollettore, frmx.idStruttura)
      End If
      frmx = Nothing
    End Sub
    Public Sub Batteria_Archivio()
      On Error Resume Next
      abilitazione_ControllaPresenzaChiaveNelProgramma()
      ' If nothing is selected, the cast yields Nothing and reading Id fails. On Error Resume Next
      ' skips that statement, so idSel stays 0.
      Dim idSel As Integer = CType(cmbBatteria.SelectedItem, TERMOLOG.Strumenti.clElementoCombo).Id

      If Not TestDemo() Then Exit Sub
      ' Opens the battery tree with the current id and its Campo3 value preselected, so the
      ' browser starts on the battery already in use.
      Dim frmView = New frmView(ctrAlberoPannelli.ETIPOSTRUTTURA.BATTERIEACCUMULO, Me.foldertemp, True)
      frmView.Seleziona()
      frmView.idSelezionato = idSel
      frmView.marcaSelezionata = CType(cmbBatteria.SelectedItem, TERMOLOG.Strumenti.clElementoCombo).Campo3
      frmView.ShowDialog()

      ' The combo is refilled whatever the dialog returned, because records may have been added or
      ' edited in the browser.
      TERMOLOG.Archivi.Elementi.clBatteriaAccumulo.RiempiComboBatterie(cmbBatteria, True)

      'SE CARICA QUALCOSA DAL DB...LO SELEZIONO
      If frmView.idSelezionato > 0 Then
        ctrWizardFotovoltaico_Passo2.SettaCombo(Me.cmbBatteria, frmView.idSelezionato)
      End If
      frmView.Dispose()
      frmView = Nothing
    End Sub
    Public Sub Batteria_Nuova()
      On Error Resume Next
      ' Same pattern as Pannello_Nuovo: refill on OK, then select the id of the battery just
      ' saved.
      Dim frm As frmArchivio_Batteria = New frmArchivio_Batteria(0)
      If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
        'IMPOSTO LA COMBO
        TERMOLOG.Archivi.Elementi.clBatteriaAccumulo.RiempiComboBatterie(cmbBatteria, True)
        'SE HO SELEZIONATO UNA NUOVA STRUTTURA, LA INSERISCO NELLA COMBO
        ctrWizardFotovoltaico_Passo2.SettaCombo(Me.cmbBatteria, frm.idStruttura)
      End If
      frm = Nothing
    End Sub
    Public Sub Calcola()
      On Error Resume Next
      ' If controllo() returns False, nothing is saved or calculated and the previous results stay
      ' hidden or unchanged.
      If Not controllo() Then Exit Sub
      CtrRisultati.Visible = False
      Me.Refresh()
      ' Maximum 5 matches the five increments made below. The ribbon is widened to 300 here so the
      ' progress item fits, and set back to 500 at the end.
      Me.btnCalcolo_CircularProgressItemCalcolo.Maximum = 5
      Me.btnCalcolo_CircularProgressItemCalcolo.Value = 0
      Me.btnCalcolo_CircularProgressItemCalcolo.Visible = True
      Me.btnCalcolo_CircularProgressItemCalcolo.Refresh()
      Me.RibbonBarCalcolo_Calcolo.Refresh()
      Me.RibbonBarCalcolo_Calcolo.Update()
      Me.RibbonBarCalcolo_Calcolo.Width = 300
      ' DoEvents lets the progress and ribbon repaint between the long steps, since everything
      ' runs on the UI thread.
      Application.DoEvents()
      Me.btnCalcolo_CircularProgressItemCalcolo.Value += 1
      Application.DoEvents()
      '##########################################################
      Me.Registra()
      '##########################################################
      Me.btnCalcolo_CircularProgressItemCalcolo.Value += 1
      Application.DoEvents()
      Me.istanzaPhv.Calcola()
      If TERMOLOG.Strumenti.AbilitazioneCache.Cache.AbilitatoComunitaEnergetiche(True) Then
        ' The 24-hour climate data must be recalculated first, because
        ' CalcolaEnergiaCaptataConvertita24Ore reads pMotoreOrario.climate.
        Me.Comune_ricalcolaDatiClimatici24Ore(Nothing)
        Me.istanzaPhv.CalcolaEnergiaCaptataConvertita24Ore(Me.pMotoreOrario.climate)
        If Me.istanzaPhv.Intervento = Archivi.Solare.clWizardPhv.ETIPO.Comunita Then
          ' The community object is created only once. Its region comes from eregione, which
          ' starts at 0 and is passed to GetProvinciaRegione_SqlCE with the project's comune.
          If Me.istanzaPhv.ComunitaEnergetica Is Nothing Then
            Dim eregione As Integer = 0
            TERMOLOG.Archivi.Elementi.Comune.GetProvinciaRegione_SqlCE(Strumenti.Programma.Nome_db, Me.istanzaPhv.Comune, eregione, "")
            Me.istanzaPhv.ComunitaEnergetica = New Archivi.Solare.clComunitaEnergeticaPhv(eregione)
          End If
          ' The four lists are replaced on every run, so repeated calculations do not pile up
          ' months. ImmissionePartecipanti is left empty here.
          Me.istanzaPhv.ComunitaEnergetica.PrelievoPartecipanti = New List(Of Double)
          Me.istanzaPhv.ComunitaEnergetica.PrelievoNonPartecipanti = New List(Of Double)
          Me.istanzaPhv.ComunitaEnergetica.PrelievoPartiComuni = New List(Of Double)
          Me.istanzaPhv.ComunitaEnergetica.ImmissionePartecipanti = New List(Of Double)


          For mese As Integer = 1 To 12
            ' 2010 is not a leap year, so February always counts 28 days.
            Dim nGiorni As Integer = DateTime.DaysInMonth(2010, mese)
            Dim consum As Double = 0
            If Me.istanzaPhv.calcoloOrario_CaricoElettricoPartiComuni.ContainsKey(mese) Then
              ' The month's daily profile is summed, multiplied by the days and divided by 1000.
              ' For example, a January profile summing 12000 gives 12000 × 31 / 1000 = 372. A
              ' month missing from the dictionary adds 0, so each list holds 12 values with index
              ' 0 for January.
              consum = (Me.istanzaPhv.calcoloOrario_CaricoElettricoPartiComuni(mese).Sum() * nGiorni) / 1000
            End If
            Me.istanzaPhv.ComunitaEnergetica.PrelievoPartiComuni.Add(consum)

            consum = 0
            If Me.istanzaPhv.calcoloOrario_CaricoElettricoPartecipanti.ContainsKey(mese) Then
              consum = (Me.istanzaPhv.calcoloOrario_CaricoElettricoPartecipanti(mese).Sum() * nGiorni) / 1000
            End If
            Me.istanzaPhv.ComunitaEnergetica.PrelievoPartecipanti.Add(consum)

            consum = 0
            If Me.istanzaPhv.calcoloOrario_CaricoElettricoNonPartecipanti.ContainsKey(mese) Then
              consum = (Me.istanzaPhv.calcoloOrario_CaricoElettricoNonPartecipanti(mese).Sum() * nGiorni) / 1000
            End If
            Me.istanzaPhv.ComunitaEnergetica.PrelievoNonPartecipanti.Add(consum)




          Next

        End If
      End If


      '##########################################################
      Me.btnCalcolo_CircularProgressItemCalcolo.Value += 1
      Application.DoEvents()
      ' Results are filled in while the control is still hidden and shown only after the last
      ' progress step.
      Me.CtrRisultati.Mostra_Risultati(istanzaPhv)
      Me.btnCalcolo_CircularProgressItemCalcolo.Value += 1
      Application.DoEvents()
      '##########################################################
      Me.btnCalcolo_CircularProgressItemCalcolo.Value += 1
      Application.DoEvents()
      Me.CtrRisultati.Visible = True
      Me.btnCalcolo_CircularProgressItemCalcolo.Visible = False
      Me.RibbonBarCalcolo_Calcolo.Width = 500
      Me.RibbonBarCalcolo_Calcolo.RecalcLayout()
      Me.RibbonBarCalcolo_Calcolo.Refresh()
      Application.DoEvents()

    End Sub
    Private Sub Wizardone()
      On Error Resume Next

      ' The whole wizard path is available only when energy communities are enabled.
      If Not TERMOLOG.Strumenti.AbilitazioneCache.Cache.AbilitatoComunitaEnergetiche(True) Then Return

      Dim f As New frmWizard_Fotovoltaico
      If f.ShowDialog() = Windows.Forms.DialogResult.OK Then

        ' The wizard is calculated before its monthly loads and utilities are read below.
        f.Calcola()
        If Me.cmbBatteria.Items.Count = 0 Then
          TERMOLOG.Archivi.Elementi.clBatteriaAccumulo.RiempiComboBatterie(Me.cmbBatteria, True)
        End If

#Region "SDK_PER_TGX"
        With Me.istanzaPhv
          'reset
          pLastComune = String.Empty
          pComuneCorrente = New TERMOLOG.Archivi.Elementi.Comune
          pMotoreOrario = New TERMOLOG.Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016
          '###############################################

          .Comune = .wizard.Comune
          .CodiceCatastoRegionale = ""
          .Descrizione = ""

          .Progetto = "Impianto fotovoltaico"
          .Slorda = .wizard.Edificio_SupCopertaPianta
          .intRiflettivitàSuolo = 0.2

          .IdCollettore = .wizard.Collettore
          .Collettore_DaArchivio = .IdCollettore > 0
          ' Selecting the panel from the archive updates the efficiency boxes and SupAss, which
          ' are read on the next lines.
          Me.Pannello_SelezionaDaArchivio(.IdCollettore)
          Me.istanzaPhv.dblEffPannello = Me.txtEffPannello.Value
          Me.istanzaPhv.dblVarEffTemp = Me.txtVarEffTemp.Value
          .Pannelli.Clear()
          .Pannelli.Add(New Archivi.Solare.clSolare.SingoloPannello)
          .Pannelli(0).Azimut = .wizard.Collettore_Azimut
          .Pannelli(0).Inclinazione = .wizard.Collettore_Inclinazione
          ' Uses SupAss, or 1 when it is 0, so the single panel group never has zero area. The
          ' archive area is set to SupAss only for archive panels and to 0 otherwise.
          .Pannelli(0).Area = IIf(Me.istanzaPhv.SupAss = 0, 1, Me.istanzaPhv.SupAss)
          .Pannelli(0).Numero = .wizard.Collettore_Numero
          If Not .Collettore_DaArchivio Then
            Me.istanzaPhv.AreaSingoloPannello_DaARCHIVIO = 0
          Else
            Me.istanzaPhv.AreaSingoloPannello_DaARCHIVIO = Me.istanzaPhv.SupAss
          End If

          ' Any previous storage is discarded. A battery is added only for a Storage system, using
          ' the wizard's capacity, count and database id.
          .ImpiantoAccumulo = New Archivi.Solare.clImpiantoAccumuloFotovoltaico
          If .wizard.Tipo_Impianto = Archivi.Solare.clWizardPhv.ETIPOIMPIANTO.Storage Then
            Dim batteria As New Archivi.Solare.clAccumuloFotovoltaico
            batteria.Capacita = .wizard.Batteria_Capacita
            batteria.Numero = .wizard.Batteria_Numero
            batteria.idDB = .wizard.Batteria_Id
            .ImpiantoAccumulo.Accumulo.Add(batteria)
          End If
          .TipoEdificio = .wizard.Edificio_Tipo
          .NumUnita = .wizard.Edificio_NumeroUnita
          .Intervento = .wizard.Tipo
          .TipoImpianto = .wizard.Tipo_Impianto

          .CaricoEl_Convenevlarix = False

          ' Only the H, W, C and L lists are filled below. T, V and A stay empty.
          .CaricoMensileH = New List(Of Single)
          .CaricoMensileW = New List(Of Single)
          .CaricoMensileC = New List(Of Single)
          .CaricoMensileL = New List(Of Single)
          .CaricoMensileT = New List(Of Single)
          .CaricoMensileV = New List(Of Single)
          .CaricoMensileA = New List(Of Single)

          For i As Integer = 1 To 12
            ' The monthly load is the sum of four categories. For example, H 100 + W 50 + C 20 + L
            ' 30 gives 200 for that month. Months are 1-based here but 0-based in the wizard
            ' arrays.
            .CaricoElettricoMensile(i) = f.CtrWizardFotovoltaico1.carichiMensili_H(i - 1)

            .CaricoElettricoMensile(i) += f.CtrWizardFotovoltaico1.carichiMensili_W(i - 1)

            .CaricoElettricoMensile(i) += f.CtrWizardFotovoltaico1.carichiMensili_C(i - 1)
            .CaricoElettricoMensile(i) += f.CtrWizardFotovoltaico1.carichiMensili_L(i - 1)

            .CaricoMensileH.Add(f.CtrWizardFotovoltaico1.carichiMensili_H(i - 1))
            .CaricoMensileW.Add(f.CtrWizardFotovoltaico1.carichiMensili_W(i - 1))
            .CaricoMensileC.Add(f.CtrWizardFotovoltaico1.carichiMensili_C(i - 1))
            .CaricoMensileL.Add(f.CtrWizardFotovoltaico1.carichiMensili_L(i - 1))
          Next
          ' Existing utilities are removed first, and each month then gets a new list copied from
          ' the wizard.
          .EliminaUtenze()
          For i As Integer = 1 To 12
            .ListaUtenzeMensile(i) = New List(Of Archivi.Solare.clUtenzaPhv)
            For Each y In f.CtrWizardFotovoltaico1.listaUtenze(i)
              .ListaUtenzeMensile(i).Add(y)
            Next
          Next
          If .wizard.Tipo = Archivi.Solare.clWizardPhv.ETIPO.Comunita Then
            Dim listaGuidPartecipanti As List(Of String) = clGlobal.impiantoSolareF.Condominio.GetListaUIPartecipanti()
            Dim listaGuidNonPartecipanti As List(Of String) = clGlobal.impiantoSolareF.Condominio.GetListaUINonPartecipanti()
            ' Builds one ";"-separated list of every unit GUID. Participants {a,b} and
            ' non-participants {c} give "a;b;c". With no non-participants, no separator is added
            ' at the end.
            Dim strListaGuid As String = String.Join(";", listaGuidPartecipanti)
            If listaGuidNonPartecipanti.Count > 0 Then
              strListaGuid &= ";" & String.Join(";", listaGuidNonPartecipanti)
            End If


            For i As Integer = 1 To 12

              ' Each community utility is tagged with all unit GUIDs before it is appended to the
              ' month.
              For Each z In f.CtrWizardFotovoltaico1.listaUtenzeUI(i)
                z.GUIDUnita = strListaGuid
                .ListaUtenzeMensile(i).Add(z)
              Next
            Next

            For mese As Integer = 1 To 12
              ' countStart ends up equal to the count before the call, so the loop below tags only
              ' the entries appended after Fabbisogno_NuovoDiretto, one per participant and
              ' non-participant.
              Dim countStart As Integer = .ListaUtenzeMensile(mese).Count - 1
              countStart += 1
              Me.CtrFabbisognoElettrico1.Fabbisogno_NuovoDiretto(False, "appartamento", .wizard.NumP + .wizard.NumNP, mese)
              For j As Integer = countStart To .ListaUtenzeMensile(mese).Count - 1
                .ListaUtenzeMensile(mese)(j).GUIDUnita = strListaGuid
              Next
            Next

          Else

            ' Without a community, ALTRO buildings get one office, CONDOMINIO buildings get one
            ' apartment per unit, and any other type gets a single apartment.
            For mese As Integer = 1 To 12
              If .TipoEdificio = Archivi.Solare.clWizardPhv.ETIPOEDIFICIO.ALTRO Then
                Me.CtrFabbisognoElettrico1.Fabbisogno_NuovoDiretto(False, "ufficio", 1, mese)
              Else
                If .TipoEdificio = Archivi.Solare.clWizardPhv.ETIPOEDIFICIO.CONDOMINIO Then
                  Me.CtrFabbisognoElettrico1.Fabbisogno_NuovoDiretto(False, "appartamento", .wizard.Edificio_NumeroUnita, mese)
                Else
                  Me.CtrFabbisognoElettrico1.Fabbisogno_NuovoDiretto(False, "appartamento", 1, mese)
                End If
              End If
            Next
          End If


          ' The electrical needs are saved with pCoeffUm and the load lists are rebuilt before
          ' Mostra refreshes the form.
          Me.CtrFabbisognoElettrico1.Registra(pCoeffUm)
          Me.istanzaPhv.AggiornaListeCarichi(True)

          Mostra()

          'rIPETO
          Me.Comune_CalcolaDatiClimatici_2013()
          .Latitudine = Me.pComuneCorrente.Latitudine_sessagesimale
          .Longitudine = Me.pComuneCorrente.Longitudine_sessagesimale


        End With
#End Region
        Me.TabCalcolo.RaiseClick()

      End If
      ' The wizard is disposed whether or not it was confirmed.
      f.Dispose()

    End Sub
    Private Sub FlowLayoutPanel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles FlowLayoutPanelCartaSolare.Paint
      On Error Resume Next
      ' Draws a silver divider on the right edge. Width - 1 keeps the line inside the panel.
      e.Graphics.DrawLine(System.Drawing.Pens.Silver, Me.FlowLayoutPanelCartaSolare.Width - 1, 0, Me.FlowLayoutPanelCartaSolare.Width - 1, Me.FlowLayoutPanelCartaSolare.Height - 1)
    End Sub
    Private Sub cartaSolare_Init()
      ' The chart is created only once. Later calls return straight away, even if the comune has
      ' changed since.
      If Me.ctrCartaSolare1 IsNot Nothing Then Exit Sub


      Me.ctrCartaSolare1 = New ctrCartaSolare(Archivi.Solare.clSolare.RecuperaLatitudineComune(Me.CtrDatiProgetto1.Comune, p_DB_PerComune),
                                              Me.CtrDatiProgetto1.Comune, pProvincia)

      Me.ctrCartaSolare1.Dock = System.Windows.Forms.DockStyle.Fill
      Me.ctrCartaSolare1.Visible = True
      Me.ctrCartaSolare1.BringToFront()
      Me.PanelCartaSolare2.Controls.Add(Me.ctrCartaSolare1)
      Application.DoEvents()


    End Sub
    Private Sub cartaSolare3D_init()

      If Not TERMOLOG.Strumenti.AbilitazioneCache.Cache.AbilitatoComunitaEnergetiche(True) Then Exit Sub

      ' Like the 2D chart, the 3D control is created only once, and only with energy communities
      ' enabled.
      If Me.ctr3D IsNot Nothing Then Exit Sub
      Me.ctr3D = New ctr_3D()

      Me.ctr3D.Dock = System.Windows.Forms.DockStyle.Fill
      Me.ctr3D.Visible = True
      Me.ctr3D.BringToFront()
      Me.PanelCartaSolare2.Controls.Add(Me.ctr3D)

      Dim percNome As Object = ""
      ' The model path stays an empty string when clGlobal.folderTemp is Nothing. Otherwise it
      ' points to modelloIG.bin in that folder.
      If Not IsNothing(clGlobal.folderTemp) Then percNome = IO.Path.Combine(clGlobal.folderTemp, "modelloIG.bin")
      Me.ctr3D.New_Load(percNome, Me.pComuneCorrente.Latitudine_sessagesimale, Me.NomeFile, foldertemp, False)
      Application.DoEvents()

    End Sub
    Private Sub CartaSolare_DisegnaESalva()
      Dim ctr As TERMOLOG.Solare.ctrCartaSolare
      On Error Resume Next
      ' Nothing is drawn if the comune was never searched, is blank, or has no solar data.
      If Me.CtrDatiProgetto1.MaiCercato Then Exit Sub

      If Me.CtrDatiProgetto1.Comune.Trim() = "" Then Exit Sub
      If Not TERMOLOG.Archivi.Elementi.Comune.Comune_Esiste_Solari_SqlCE(Me.CtrDatiProgetto1.Comune) Then Exit Sub
      Me.Cursor = Cursors.WaitCursor
      Application.DoEvents()
      ctr = New ctrCartaSolare(Archivi.Solare.clSolare.RecuperaLatitudineComune(Me.CtrDatiProgetto1.Comune, Me.p_DB_PerComune), Me.CtrDatiProgetto1.Comune, Me.pProvincia)
      Me.Controls.Add(Me.D2DF)
      ' The offsets 1830/4 and 832/4 are about half of the 915 × 416 size, so D2DF sits near the
      ' centre of the form.
      Me.D2DF.Location = New Point(Me.Width / 2 - (1830 / 4), Me.Height / 2 - (832 / 4))
      Me.D2DF.Size = New Point(915, 416)
      Me.D2DF.Visible = True
      Me.D2DF.BringToFront()
      Application.DoEvents()
      ' The first snapshot is taken before Ostacoli is assigned, and the second after it with the
      ' obstruction flag True. This gives one chart without obstructions and one with them.
      ctr.Foto(Me.D2DF, False, "cartasolare", False)
      ctr.Ostacoli = Me.istanzaPhv.Ostacoli
      Me.D2DF.Location = New Point(Me.Width / 2 - (1830 / 4), Me.Height / 2 - (832 / 4))
      Me.D2DF.Visible = True
      Me.D2DF.Size = New Point(915, 416)
      Me.D2DF.BringToFront()
      Application.DoEvents()
      ctr.Foto(Me.D2DF, True, "cartasolareConOstruzioni", False)
      Me.D2DF.Visible = False


      ' The two bitmaps, named as in the Foto calls, are copied from Folder_Temp2 into the
      ' project's foldertemp.
      FileCopy(IO.Path.Combine(Strumenti.Programma.Folder_Temp2(), "cartasolare.bmp"), IO.Path.Combine(Me.foldertemp, "cartasolare.bmp"))
      FileCopy(IO.Path.Combine(Strumenti.Programma.Folder_Temp2(), "cartasolareConOstruzioni.bmp"), IO.Path.Combine(Me.foldertemp, "cartasolareConOstruzioni.bmp"))
      Me.D2DF.Visible = False
      ctr.Dispose()
      Me.Cursor = Cursors.Default
    End Sub

  End Class

End Namespace
