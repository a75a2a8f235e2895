' Moves one istanzaFinestra record between its object and the form's controls, in both directions.
' MostraFinestraFinale fills the controls from the instance, recalculates derived values and
' refreshes the linked panels. NuovaFinestra checks the fields and the name, clears the Id and
' hands over to RegistraFinestra. RegistraFinestra copies every control back into the instance,
' writes it with writeOnDB, and then gives the resulting Id to IDStruttura, the pending schedule
' entries and the documents control. getPerimetro supplies the perimeter used to size the window
' associations; Option Compare Text makes the string comparisons below case-insensitive.
Option Compare Text
Imports System.Data.SqlServerCe
Imports System.Math
Imports System.IO
Imports Syncfusion.Windows.Forms
Imports System.Drawing
Imports System.Xml
Imports System.IO.Compression
Imports Syncfusion.Windows.Forms.Grid
Imports Microsoft.Web.WebView2.WinForms
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports WW.Cad.Icad
Imports Termolog.Archivi.Elementi.Finestra
Imports LibraryEvidenzia
Imports System.Linq
Partial Public Class frm_FinestraNew
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Loads every control from istanzaFinestra. pEsci is raised for the whole load and lowered
    ''' only at the last line, and mantieniValori stays True between its two assignments further
    ''' down.
    ''' </summary>
    Private Sub MostraFinestraFinale()
        ' Any failing line is skipped and the load goes on, so a control whose assignment fails
        ' keeps its previous content.
        On Error Resume Next
        pEsci = True
        btnColore.BackColor = Color.FromArgb(istanzaFinestra.ColoreFill)
        chkIndicatiDallUtente_ValoriFinali.Checked = istanzaFinestra.IndicatiDallUtenteValoriFinali
        ' Runs right after the checkbox is set, so the enabled state of the final-value fields
        ' follows the flag just loaded; the same pairing follows for the glass/frame flag.
        AbilitaDisabilitaValoriFinali()
        chkIndicatiDallUtente_VetroTelaio.Checked = istanzaFinestra.IndicatiDallUtenteVetroTelaio
        AbilitaDisabilitaVetroTelaio()
        If istanzaFinestra.Nome <> "" Then
            txtNome.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(istanzaFinestra.Nome)
        End If
        txtCodice.Text = istanzaFinestra.Codice
        ' Tag is set to "A" before the programmatic SelectedIndex change and cleared afterwards;
        ' the same pattern wraps the shading checkbox, the shading combo and both pane grids.
        ' Index 1 stands for Doppio and index 0 for a single unit.
        cmbTipo.Tag = "A"
        If istanzaFinestra.Doppio Then
            cmbTipo.SelectedIndex = 1
        Else
            cmbTipo.SelectedIndex = 0
        End If
        cmbTipo.Tag = ""
        If istanzaFinestra.Note <> "" Then
            txtNote.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(istanzaFinestra.Note)
        End If
        ' Psi_g and Uf are recomputed only when the user did not enter them: first for the first
        ' unit (True), and for a Doppio also for the second (False), before the mostraDati calls
        ' display them.
        If istanzaFinestra.IndicatiDallUtenteVetroTelaio = False Then
            istanzaFinestra.Calcola_Psi_g(True)
            istanzaFinestra.Calcola_Uf(True)
            If istanzaFinestra.Doppio Then
                istanzaFinestra.Calcola_Psi_g(False)
                istanzaFinestra.Calcola_Uf(False)
            End If
        End If
        mostraDati_GEOMETRIA(True)
        mostraDati_VETRO_TELAIO(True)
        mostraDati_COEFF_TRASM_SOLARE(True)
        mantieniValori = True
        txtDR.Text = istanzaFinestra.DR
        ' A DR of 0 checks "no closures", forces the shutter combo to index 4 and hides the remove
        ' button; any other DR shows the stored TipoTapparella.
        chkSenzaChiusureOscuranti.Checked = (istanzaFinestra.DR = 0)
        If (chkSenzaChiusureOscuranti.Checked) Then
            cmbTipoTapparella.SelectedIndex = 4
            butRimuoviChiusura.Visible = False
        Else
            cmbTipoTapparella.SelectedIndex = istanzaFinestra.TipoTapparella
            butRimuoviChiusura.Visible = True
        End If
        cmbPermeabilita.SelectedIndex = istanzaFinestra.Permeabilita
        txtFshut.Text = Format(istanzaFinestra.Fshut, "#,##0.00")
        txtEpsilon.Text = Format(istanzaFinestra.Epsilon, "#,##0.000")

        Checkprf.Checked = istanzaFinestra.Preferito
        txtPercorso.Text = istanzaFinestra.Percorso

        txtUso_hApribile.Value = istanzaFinestra.Uso_AltezzaAreaApribile
        txtUso_Ore.Value = istanzaFinestra.Uso_OreGiornoApertura
        txtUso_Perc.Value = istanzaFinestra.Uso_PercentualeAreaCalcolo

        txtUw_Primo.Text = istanzaFinestra.UW1
        txtUw.TextBox.Value = CStr(istanzaFinestra.Uw)
        txtUw_corretta.TextBox.Value = istanzaFinestra.U
        txtRs.Text = istanzaFinestra.Rs.ToString()

        chkSenzaSchermatureMobili.Tag = "A"
        chkSenzaSchermatureMobili.Checked = istanzaFinestra.boolNessunaSchermaturaMobile
        chkSenzaSchermatureMobili.Tag = ""
        cmbTipoSchermaturaSolare.Tag = "A"
        If (chkSenzaSchermatureMobili.Checked) Then
            cmbTipoSchermaturaSolare.SelectedIndex = 6
            butRimuoviSchermatura.Visible = False
        Else
            cmbTipoSchermaturaSolare.SelectedIndex = istanzaFinestra.cmbTipoSchermaturaSolare
            butRimuoviSchermatura.Visible = True
        End If
        cmbTipoSchermaturaSolare.Tag = ""

        ' A new structure (IDStruttura = 0), or one with mobile shading but no stored text, starts
        ' from the default encoded string. RegistraFinestra writes LAST_testoSchermatureMobili
        ' back unchanged whenever "no mobile shading" is checked.
        If IDStruttura = 0 OrElse ((Not istanzaFinestra.boolNessunaSchermaturaMobile AndAlso istanzaFinestra.testoSchermatureMobili = "")) Then 'sto creando una nuova struttura
            LAST_testoSchermatureMobili = "2;1;1;0;False;0.4;0.4;0.5;0.5;1;1;0;0;"
        Else
            LAST_testoSchermatureMobili = istanzaFinestra.testoSchermatureMobili
        End If

        txtggl_sh_b.Text = Format(istanzaFinestra.ggl_sh_b, "#,##0.00")
        txtggl_sh_d.Text = Format(istanzaFinestra.ggl_sh_d, "#,##0.00")
        txtggl_sh_SU_ggl.Text = Format(istanzaFinestra.ggl_sh_su_ggl, "#,##0.00")

        txtboxUprima.Text = Format(istanzaFinestra.UPrima, "#,##0.000")
        cmbRivestimentoVertro.SelectedIndex = istanzaFinestra.indiceRivestimentoVetro
        nudLastreVetro.Value = istanzaFinestra.P_Vetro


        If ctrFinestreEstivo1 IsNot Nothing Then
            ctrFinestreEstivo1.New_Load()
        End If

        'MODULO FINESTRE INVERNO

        txthre.Text = istanzaFinestra.hre
        txthri.Text = istanzaFinestra.hri
        txthce.Text = istanzaFinestra.hce
        txthci.Text = istanzaFinestra.hci

        ' Tau is shown only for records already saved (Id > 0), formatted with three decimals.
        If (istanzaFinestra.Id > 0) Then
            txtTauTrasm.Text = istanzaFinestra.TrasmTau.ToString("N3")
        End If

        If istanzaFinestra.immagine <> "" Then
            pctImmagine.Tag = istanzaFinestra.immagine
        End If
        ' When immagine is empty the previous Tag is kept, so the preview receives whatever image
        ' the picture box already held.
        Immagine_Anteprima(pctImmagine.Tag)

        'COSTO E MITE
        If istanzaFinestra.CategoriaMiTE = -1 Then
            cmbMite.SelectedIndex = -1
        Else
            For i = 0 To cmbMite.Items.Count - 1
                If CInt(CType(cmbMite.Items.Item(i), Strumenti.clElementoCombo).Id) = istanzaFinestra.CategoriaMiTE Then
                    cmbMite.SelectedIndex = i
                    Exit For
                End If
            Next
        End If


        txtCostoMite.Value = istanzaFinestra.CostoMiTE
        txtCostoSchermatura.Value = istanzaFinestra.CostoSchermaturaMiTE
        txtCostoNonMite.Value = istanzaFinestra.CostoNonMiTE
        txtCostoIVA.Value = istanzaFinestra.IVA

        txtCostoTotale.Text = istanzaFinestra.Costo.ToString("N2")

        ' The comune is set before AggiornaIndiceZonaComune, so the zone index is computed for the
        ' loaded comune.
        If (LavoroSuArchivio) Then
            If (istanzaFinestra.Comune_Archivio <> "") Then cmbComune.Text = istanzaFinestra.Comune_Archivio
            AggiornaIndiceZonaComune()
            If (istanzaFinestra.Limiti_Archivio <> "") Then cmbLimiti.Text = istanzaFinestra.Limiti_Archivio
            cmbAnno.Text = istanzaFinestra.Anno_Struttura
        End If

        ' An empty DisperdeVerso defaults to Sud and is also written into the instance, so the
        ' next save persists the default.
        If istanzaFinestra.DisperdeVerso = "" Then
            istanzaFinestra.DisperdeVerso = TERMOLOG.Archivi.ClGlobal.VERSO_DaEnumAStringa(TERMOLOG.Archivi.ClGlobal.E_VERSO.Sud)
        End If

        cmbDisperdeVerso.Text = istanzaFinestra.DisperdeVerso

        chkTrasmittanzaSerramento.Checked = istanzaFinestra.siTrasm
        chkVerificaGgl.Checked = istanzaFinestra.siTrasmVetro
        chkRiuso.Checked = istanzaFinestra.Riciclata
        chkTelaioRinnovabile.Checked = istanzaFinestra.TelaioRinnovabile
        txtRoTelaio.Text = Strings.Format(istanzaFinestra.Computo_RoTelaio, "#,##0.00")
        txtRiciclo.Value = istanzaFinestra.Riciclo
        txtRiciclabile.Value = istanzaFinestra.Riciclabile

        chkDisCAM.Checked = istanzaFinestra.siDisCAM

        ' The air-gap and emissivity settings are loaded only for a Doppio; RadioTrattate is
        ' always the opposite of RadioNonTrattate.
        If istanzaFinestra.Doppio Then
            cmbSpessoreIntercapedine.SelectedIndex = istanzaFinestra.cmbSpessoreIntercapedine
            cmbEmissivitaRs.SelectedIndex = istanzaFinestra.cmbEmissivitaRs
            RadioNonTrattate.Checked = istanzaFinestra.RadioNonTrattate
            RadioTrattate.Checked = Not RadioNonTrattate.Checked
        End If

        cmbClassePerm.SelectedIndex = istanzaFinestra.ClassePermeabilita
        chkIntervento.Checked = istanzaFinestra.StrutturaOggettoIntervento

        PanelRs.Visible = istanzaFinestra.Doppio
        ExpPanelResistenzaTermica.Visible = istanzaFinestra.Doppio

        'calcola e registra U, Uprima, ggl, ggl+sh
        CalcoloU_AggiornaVerificaTrasmittanza()

        If LavoroSuArchivio = False Then
            If ctrFinestreAssociazioni1 IsNot Nothing Then
                ctrFinestreAssociazioni1.nomeDB = nomeDb
                ctrFinestreAssociazioni1.istanzaFinestra = istanzaFinestra
                ctrFinestreAssociazioni1.MostraAssociazioni()
            End If
        End If

        'finestra complessa
        chkFinestraComplessa.Checked = (istanzaFinestra.primoGeometria.Tipo) = E_TIPO_FINESTRA.E_RETTANGOLARE

        ' Panes_H and Panes_V are "|"-separated lists. Empty pieces are skipped, so the trailing
        ' "|" written by RegistraFinestra adds no column: "120|80|" gives two columns holding 120
        ' and 80.
        If (istanzaFinestra.Complessa) Then
            Dim appLarghezze As String() = istanzaFinestra.Panes_H.Split("|")
            pGrigliaPanesLarghezze.Tag = "A"
            pGrigliaPanesLarghezze.ColCount = 0
            For i = 0 To appLarghezze.Length - 1
                If (appLarghezze(i) = "") Then Continue For
                pGrigliaPanesLarghezze.ColCount += 1
                pGrigliaPanesLarghezze(1, pGrigliaPanesLarghezze.ColCount).Text = appLarghezze(i)
            Next
            pGrigliaPanesLarghezze.Tag = ""

            appLarghezze = istanzaFinestra.Panes_V.Split("|")
            pGrigliaPanesAltezze.Tag = "A"
            pGrigliaPanesAltezze.ColCount = 0
            For i = 0 To appLarghezze.Length - 1
                If (appLarghezze(i) = "") Then Continue For
                pGrigliaPanesAltezze.ColCount += 1
                pGrigliaPanesAltezze(1, pGrigliaPanesAltezze.ColCount).Text = appLarghezze(i)
            Next
            pGrigliaPanesAltezze.Tag = ""
        End If

        SistemaPannelloUlimite()

        ' The flags are switched only after all controls are filled, then the geometry and
        ' transmittance checks run on the complete form.
        mantieniValori = False
        ControllareComuneELimiti = True
        DaFormAIstanza_e_Calcola_Geometria(primoSecondo)
        AggiornaVerificaTrasmittanza()

        Schedule_MostraTutti()

        pEsci = False
    End Sub

    ''' <summary>
    ''' Returns True only when controlliCampi passes, no other element has the same name and
    ''' RegistraFinestra succeeds; every other path leaves the default False.
    ''' </summary>
    Private Function NuovaFinestra() As Boolean
        On Error Resume Next
        If (controlliCampi()) Then


            'qui in realtà dovrebbe diventare una insert oppure un update che crea su Db un nuovo record. 
            Dim selNome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False)
            ' The name is normalised the same way RegistraFinestra stores it, so the existence
            ' check compares against the stored form. On a duplicate the user is told, and the
            ' form goes back to the first tab with the focus on the name.
            If Archivi.Elementi.clCollezioneFinestre.EsisteElemento(nomeDb, selNome, 0, Nothing) Then
                'esiste già questa finestra
                Dim myLogicalMsgBox = New RensaTra.Controlli.LogicalMsgBox(
                    String.Format(My.Resources.Resources.Esiste_già_un_serramento_con_i,
                    selNome), RensaTra.Controlli.LogicalMsgBox.MsgBoxStyle.Information)
                myLogicalMsgBox.SoloOk()
                myLogicalMsgBox.ShowDialog(Me)
                selezionaTab(0)
                txtNome.Focus()
                Return False
            End If

            'aggiorna le variabili globali relative al titolo della finestra (list S2 si trova col menù a s1 ed è il clone della prima)
            istanzaFinestra.Id = 0
            If Not RegistraFinestra() Then Return False
            ' The thumbnail and the duplicate, delete and print buttons are enabled only after a
            ' successful save.
            DisegnaThumb()
            butDuplica.Enabled = True
            butElimina.Enabled = True
            butStampa.Enabled = True
            NuovaFinestra = True
        End If
    End Function

    ''' <summary>
    ''' Copies the form into istanzaFinestra and writes it. The return value is the writeOnDB
    ''' result, but the steps that follow it (Id, scheduling, documents) run whatever that result
    ''' is.
    ''' </summary>
    Private Function RegistraFinestra() As Boolean
        On Error Resume Next

        ' A GUID is generated when it is missing or the record is unsaved; the non-short-circuit
        ' Or evaluates both tests.
        If (istanzaFinestra.GUID = "" Or istanzaFinestra.Id = 0) Then
            istanzaFinestra.GUID = System.Guid.NewGuid.ToString
        End If
        ' The default code is "SER_" followed by the GUID. Codice is then overwritten from
        ' txtCodice, and the same default is applied again if that text is empty.
        If (istanzaFinestra.Codice = "") Then
            istanzaFinestra.Codice = "SER_" + istanzaFinestra.GUID
        End If

        istanzaFinestra.DataModifica = Now
        istanzaFinestra.ClassePermeabilita = cmbClassePerm.SelectedIndex
        istanzaFinestra.StrutturaOggettoIntervento = chkIntervento.Checked
        istanzaFinestra.Protetto = False
        istanzaFinestra.Visibile = True
        istanzaFinestra.Bloccato = False
        istanzaFinestra.Programma = "EpiX8"
        istanzaFinestra.Autore = Strumenti.Abilitazione.CodiceCliente()

        istanzaFinestra.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtNome.Text, False)
        istanzaFinestra.Codice = txtCodice.Text
        If (istanzaFinestra.Codice = "") Then istanzaFinestra.Codice = "SER_" + istanzaFinestra.GUID

        istanzaFinestra.siTrasmVetro = chkVerificaGgl.Checked
        istanzaFinestra.Riciclata = chkRiuso.Checked
        istanzaFinestra.TelaioRinnovabile = chkTelaioRinnovabile.Checked

        ' Text is assigned straight to the instance properties here and below. If a conversion
        ' fails, On Error Resume Next skips that statement and the property keeps its previous
        ' value.
        istanzaFinestra.Computo_RoTelaio = txtRoTelaio.Text
        istanzaFinestra.Riciclo = txtRiciclo.Value
        istanzaFinestra.Riciclabile = txtRiciclabile.Value

        istanzaFinestra.siDisCAM = chkDisCAM.Checked

        istanzaFinestra.Note = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtNote.Text, False)
        istanzaFinestra.ColoreFill = btnColore.BackColor.ToArgb
        istanzaFinestra.immagine = pctImmagine.Tag
        ' A Tag of Nothing is stored as an empty string.
        If String.IsNullOrEmpty(istanzaFinestra.immagine) Then istanzaFinestra.immagine = ""

        istanzaFinestra.Uso_AltezzaAreaApribile = txtUso_hApribile.Value
        istanzaFinestra.Uso_OreGiornoApertura = txtUso_Ore.Value
        istanzaFinestra.Uso_PercentualeAreaCalcolo = txtUso_Perc.Value

        istanzaFinestra.Percorso = txtPercorso.Text


        'se è confermato il pannello di DR... 
        istanzaFinestra.DR = txtDR.Text


        'SCHERMATURE MOBILI
        istanzaFinestra.boolNessunaSchermaturaMobile = chkSenzaSchermatureMobili.Checked
        istanzaFinestra.cmbTipoSchermaturaSolare = cmbTipoSchermaturaSolare.SelectedIndex
        ' With mobile shading present, the shading values are recomputed and re-encoded into
        ' LAST_testoSchermatureMobili. Otherwise the string from the load, or from the last edit,
        ' is stored as it is.
        If (chkSenzaSchermatureMobili.Checked = False) Then
            If Controllo() Then Calcolo() 'assegna proprietà globali
            LAST_testoSchermatureMobili = codificaTestoSchermature()
        End If 'altrimenti è gia assegnato il valore LAST_testoSchermatureMobili
        istanzaFinestra.testoSchermatureMobili = LAST_testoSchermatureMobili

        istanzaFinestra.ggl_sh_b = txtggl_sh_b.Text
        istanzaFinestra.ggl_sh_d = txtggl_sh_d.Text
        istanzaFinestra.ggl_sh_su_ggl = txtggl_sh_SU_ggl.Text

        istanzaFinestra.UPrima = txtboxUprima.Text

        istanzaFinestra.hre = txthre.Text
        istanzaFinestra.hri = txthri.Text
        istanzaFinestra.hce = txthce.Text
        istanzaFinestra.hci = txthci.Text
        istanzaFinestra.CategoriaMiTE = CategoriaMiTESelezionata
        istanzaFinestra.CostoMiTE = txtCostoMite.Value
        istanzaFinestra.CostoSchermaturaMiTE = txtCostoSchermatura.Value
        istanzaFinestra.CostoNonMiTE = txtCostoNonMite.Value
        istanzaFinestra.IVA = txtCostoIVA.Value

        istanzaFinestra.indiceRivestimentoVetro = cmbRivestimentoVertro.SelectedIndex
        istanzaFinestra.P_Vetro = nudLastreVetro.Value

        If (ctrFinestreEstivo1 IsNot Nothing) Then
            ctrFinestreEstivo1.Registra()
        End If

        If (LavoroSuArchivio) Then
            istanzaFinestra.Comune_Archivio = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(cmbComune.Text, False)
            ' The zone index is refreshed from the comune just copied before it is stored.
            AggiornaIndiceZonaComune()
            istanzaFinestra.IndiceZona_Struttura = pIndiceZonaComune
            istanzaFinestra.Limiti_Archivio = cmbLimiti.Text
            istanzaFinestra.Anno_Struttura = cmbAnno.Text
        End If

        ' The geometry is copied into the instance first, because Calcola_Geometria and
        ' getPerimetro read primoGeometria.
        aggiornaIstanza_GEOMETRIA(True)

        If (LavoroSuArchivio = False) Then
            istanzaFinestra.Calcola_Geometria(True)
            If (ctrFinestreAssociazioni1 IsNot Nothing) Then
                ctrFinestreAssociazioni1.Perimetro = getPerimetro()
                ctrFinestreAssociazioni1.registraAssociazioni()
            Else
                'questo è il caso delle vecchie finestre
                If (istanzaFinestra.Finestre_Associazioni IsNot Nothing) Then
                    Dim lunghezzaTotale As Double = 0
                    For i = 0 To istanzaFinestra.Finestre_Associazioni.Count - 1
                        If (istanzaFinestra.Finestre_Associazioni(i).Tipo = 4 AndAlso istanzaFinestra.Finestre_Associazioni(i).Automatico) Then lunghezzaTotale += 1
                    Next
                    For i = 0 To istanzaFinestra.Finestre_Associazioni.Count - 1
                        If (istanzaFinestra.Finestre_Associazioni(i).Tipo = 4 AndAlso istanzaFinestra.Finestre_Associazioni(i).Automatico) Then 'aggiorna la lunghezza...
                            Dim finestraAss As Archivi.Elementi.Finestra.E_ASSOCIAZIONE = istanzaFinestra.Finestre_Associazioni(i)
                            finestraAss.Lunghezza = getPerimetro() / lunghezzaTotale
                            ' The entry is copied out, changed and assigned back by index, so the
                            ' new Lunghezza is stored in the list.
                            istanzaFinestra.Finestre_Associazioni(i) = finestraAss
                        End If
                    Next
                End If
            End If
        End If

        ' Tau is overwritten only when the text is numeric; otherwise the stored value stays.
        If (IsNumeric(txtTauTrasm.Text)) Then
            istanzaFinestra.TrasmTau = CDbl(txtTauTrasm.Text)
        End If

        aggiornaIstanza_VETRO_TELAIO()
        aggiornaIstanza_COEFF_TRASM_SOLARE()

        'finestra complessa
        istanzaFinestra.Panes_H = txtAltezza.Text 'rimane salvata così come in tutte le vecchie applicazioni 
        istanzaFinestra.Panes_V = txtLarghezza.Text
        istanzaFinestra.Complessa = False

        If (chkFinestraComplessa.Enabled AndAlso chkFinestraComplessa.Checked) Then
            istanzaFinestra.Complessa = True

            'la finestra deve essere aggiornata con la pgriglia...
            Dim valore As Integer
            istanzaFinestra.Panes_H = ""
            For c = 1 To pGrigliaPanesLarghezze.ColCount
                If (IsNumeric(pGrigliaPanesLarghezze(1, c).Text)) Then valore = CInt(pGrigliaPanesLarghezze(1, c).Text)
                istanzaFinestra.Panes_H += valore & "|"
            Next
            istanzaFinestra.Panes_V = ""
            For c = 1 To pGrigliaPanesAltezze.ColCount
                If (IsNumeric(pGrigliaPanesAltezze(1, c).Text)) Then valore = CInt(pGrigliaPanesAltezze(1, c).Text)
                istanzaFinestra.Panes_V += valore & "|"
            Next
        End If

        RegistraFinestra = istanzaFinestra.writeOnDB(nomeDb, False, False, False, Nothing) ''qui è la parte di salvataggio (istanzaFinestra.Id = 0)
        ''registrare valori aggiunti provvisoriamente (globali)

        Dim modInsert As Boolean = (IDStruttura = 0)
        ' From here IDStruttura holds the Id that the write left in the instance.
        IDStruttura = istanzaFinestra.Id

        'parte scheduling...
        Dim pathtemp As String = Path.Combine(foldertemp, "scheduling.xml")
        ' Schedule entries still marked -1 are linked to the saved Id before they are saved and
        ' written to scheduling.xml in foldertemp.
        For i = 0 To pSchedTot.Count - 1
            If pSchedTot(i).IdSerramento = -1 Then
                pSchedTot(i).IdSerramento = istanzaFinestra.Id
            End If
        Next
        Schedule_Salva()
        pSchedTot.Save(pathtemp)

        ' Documents are registered against IDStruttura, which now holds the saved Id.
        If (CtrDocs1 IsNot Nothing) Then
            CtrDocs1.NomeDB = nomeDb
            CtrDocs1.Elemento = Archivi.Elementi.Documenti.E_ELEMENTO.E_FINESTRE
            CtrDocs1.IdElemento = IDStruttura
            CtrDocs1.Registra()
        End If


    End Function

    ''' <summary>
    ''' Returns PerimetroEsterno divided by 100. When that is 0 but Ag is positive, it uses the
    ''' perimeter of a square of area Ag: Ag = 2.25 gives 4 × 1.5 = 6. If an error occurs the result
    ''' stays 0.
    ''' </summary>
    Private Function getPerimetro() As Double
        On Error Resume Next
        Dim perimetro As Double = istanzaFinestra.primoGeometria.PerimetroEsterno / 100
        If (perimetro = 0 AndAlso istanzaFinestra.primoGeometria.Ag > 0) Then perimetro = 4 * Sqrt(istanzaFinestra.primoGeometria.Ag)
        getPerimetro = perimetro
    End Function


End Class
