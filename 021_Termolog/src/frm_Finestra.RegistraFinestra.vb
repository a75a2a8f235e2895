' Moves one window record, the shared istanzaFinestra, between the form's controls and the
' database. MostraFinestraFinale fills every control from the instance, recalculates values that
' the user did not enter, then updates geometry, checks and schedules. RegistraFinestra does the
' reverse: it copies the controls into the instance, writes it with writeOnDB, and then saves the
' schedule XML and the attached documents under the resulting Id. NuovaFinestra rejects duplicate
' names and forces Id to 0 before calling RegistraFinestra, so the record is stored as a new one
' with a fresh GUID.
Option Compare Text

Imports RensaTra.formUtilities
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi

Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Syncfusion.WinForms.Themes
Imports Syncfusion.Windows.Forms.Grid
Imports DevComponents.DotNetBar
Imports TERMOLOG.M_grafica
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi
Imports TERMOLOG.Solare
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Elementi.Finestra
Imports TXTextControl
Imports System.IO
Imports Servizi
Imports TXTextControl.Document
Imports System.Web.Services.Description
Imports Syncfusion.Windows.Forms.CondFormatExpTreeNodes
Imports Syncfusion.Windows.Forms.Tools

Partial Class frm_Finestra
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Flags pEsci and mantieniValori are raised while the controls are filled from the instance
    ''' and lowered near the end. Any change handlers that run during the load can see them.
    ''' </summary>
    Private Sub MostraFinestraFinale()
        ' On Error Resume Next

        pEsci = True

        ' The record stores the fill colour as an ARGB integer, and the colour button is used as
        ' its editor; RegistraFinestra reads it back with ToArgb.
        btnColore.BackColor = Color.FromArgb(istanzaFinestra.ColoreFill)

        chkIndicatiDallUtente_ValoriFinali.Checked = istanzaFinestra.IndicatiDallUtenteValoriFinali
        ' The enable state of the final-value fields is refreshed after the checkbox is set, so it
        ' matches the loaded flag.
        AbilitaDisabilitaValoriFinali()

        chkIndicatiDallUtente_VetroTelaio.Checked = istanzaFinestra.IndicatiDallUtenteVetroTelaio
        AbilitaDisabilitaVetroTelaio()

        If istanzaFinestra.Nome <> "" Then txtNome.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(istanzaFinestra.Nome)
        txtCodice.Text = istanzaFinestra.Codice

        ' The Tag is "A" only while the selection is set from code, and it goes back to empty
        ' right after; the same pattern wraps the shading and pane-grid updates below.
        cmbTipo.Tag = "A"
        If istanzaFinestra.Doppio Then cmbTipo.SelectedIndex = 1 Else cmbTipo.SelectedIndex = 0
        cmbTipo.Tag = ""

        If istanzaFinestra.Note <> "" Then txtNote.Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(istanzaFinestra.Note)

        ' When glass/frame values were not typed by the user, psi_g and Uf are recomputed: once
        ' with True, and again with False only for a double window.
        If Not (istanzaFinestra.IndicatiDallUtenteVetroTelaio) Then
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
        ' A DR of 0 is read as "no closures". The closure combo is then forced to entry 4 and the
        ' remove button is hidden; otherwise the stored type is shown.
        chkSenzaChiusureOscuranti.Checked = istanzaFinestra.DR = 0

        If chkSenzaChiusureOscuranti.Checked Then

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
        ' Same idea for mobile shading: with none, the combo is forced to entry 6 and its remove
        ' button is hidden.
        If chkSenzaSchermatureMobili.Checked Then
            cmbTipoSchermaturaSolare.SelectedIndex = 6
            butRimuoviSchermatura.Visible = False
        Else
            cmbTipoSchermaturaSolare.SelectedIndex = istanzaFinestra.cmbTipoSchermaturaSolare
            butRimuoviSchermatura.Visible = True
        End If
        cmbTipoSchermaturaSolare.Tag = ""

        ' A default shading text is used for a record not yet saved (IDStruttura = 0), or when
        ' shading exists but no text was stored. Otherwise the stored text is kept for
        ' RegistraFinestra to write back.
        If IDStruttura = 0 OrElse (Not (istanzaFinestra.boolNessunaSchermaturaMobile) AndAlso istanzaFinestra.testoSchermatureMobili = "") Then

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
        ' The summer control is optional, so it is reloaded only when it exists.
        If Not (ctrFinestreEstivo1 Is Nothing) Then ctrFinestreEstivo1.New_Load()
        txthre.Text = istanzaFinestra.hre
        txthri.Text = istanzaFinestra.hri
        txthce.Text = istanzaFinestra.hce
        txthci.Text = istanzaFinestra.hci
        ' Tau is shown only for a record that already has an Id; a new record leaves the box as it
        ' is.
        If istanzaFinestra.Id > 0 Then txtTauTrasm.Text = istanzaFinestra.TrasmTau.ToString("N3")

        ' The image Tag is replaced only by a non-empty name, but the preview is always refreshed
        ' from whatever Tag holds.
        If istanzaFinestra.immagine <> "" Then pctImmagine.Tag = istanzaFinestra.immagine
        Immagine_Anteprima(pctImmagine.Tag)

        '-modifica mite----------------------------

        If istanzaFinestra.CategoriaMiTE = -1 Then
            cmbMite.SelectedIndex = -1
        Else
            ' Finds the combo item whose Id equals the stored MiTE category. If no item matches,
            ' the selection is left unchanged; -1 clears it explicitly.
            For i = 0 To cmbMite.Items.Count - 1
                If CInt(DirectCast(cmbMite.Items(i), clElementoCombo).Id) = istanzaFinestra.CategoriaMiTE Then
                    cmbMite.SelectedIndex = i
                    Exit For
                End If
            Next i
        End If
        txtCostoMite.Value = istanzaFinestra.CostoMiTE
        txtCostoSchermatura.Value = istanzaFinestra.CostoSchermaturaMiTE
        txtCostoNonMite.Value = istanzaFinestra.CostoNonMiTE
        txtCostoIVA.Value = istanzaFinestra.IVA
        txtCostoTotale.Text = istanzaFinestra.Costo.ToString("N2")
        '------------------------------------------------------------
        If LavoroSuArchivio Then
            ' In archive mode the zone index is recomputed right after the municipality text is
            ' set, so it follows the loaded municipality.
            If Not (istanzaFinestra.Comune_Archivio = "") Then cmbComune.Text = istanzaFinestra.Comune_Archivio

            AggiornaIndiceZonaComune()

            If Not (istanzaFinestra.Limiti_Archivio = "") Then cmbLimiti.Text = istanzaFinestra.Limiti_Archivio

            cmbAnno.Text = istanzaFinestra.Anno_Struttura
        End If

        ' An empty direction is defaulted to N and written into the instance itself, not only into
        ' the combo.
        If istanzaFinestra.DisperdeVerso = "" Then istanzaFinestra.DisperdeVerso = ClGlobal.VERSO_DaEnumAStringa(ClGlobal.E_VERSO.N)
        cmbDisperdeVerso.Text = istanzaFinestra.DisperdeVerso

        chkTrasmittanzaSerramento.Checked = istanzaFinestra.siTrasm

        chkVerificaGgl.Checked = istanzaFinestra.siTrasmVetro

        chkRiuso.Checked = istanzaFinestra.Riciclata

        chkTelaioRinnovabile.Checked = istanzaFinestra.TelaioRinnovabile
        txtRoTelaio.Text = Format(istanzaFinestra.Computo_RoTelaio, "#,##0.00")

        txtRiciclo.Value = istanzaFinestra.Riciclo
        txtRiciclabile.Value = istanzaFinestra.Riciclabile

        chkDisCAM.Checked = istanzaFinestra.siDisCAM

        ' Cavity thickness, emissivity and treatment radio buttons only apply to a double window,
        ' so they are loaded only then; the Rs panels are shown only for that case too.
        If istanzaFinestra.Doppio Then
            cmbSpessoreIntercapedine.SelectedIndex = istanzaFinestra.cmbSpessoreIntercapedine
            cmbEmissivitaRs.SelectedIndex = istanzaFinestra.cmbEmissivitaRs

            RadioNonTrattate.Checked = istanzaFinestra.RadioNonTrattate
            RadioTrattate.Checked = Not (RadioNonTrattate.Checked)
        End If

        cmbClassePerm.SelectedIndex = istanzaFinestra.ClassePermeabilita

        chkIntervento.Checked = istanzaFinestra.StrutturaOggettoIntervento

        PanelRs.Visible = istanzaFinestra.Doppio
        ExpPanelResistenzaTermica.Visible = istanzaFinestra.Doppio

        CalcoloU_AggiornaVerificaTrasmittanza()

        If Not (LavoroSuArchivio) Then
            ' Associations exist only outside archive mode. The control gets the database name and
            ' the instance before it draws them.
            If Not (ctrFinestreAssociazioni1 Is Nothing) Then
                ctrFinestreAssociazioni1.nomeDB = nomeDb
                ctrFinestreAssociazioni1.istanzaFinestra = istanzaFinestra
                ctrFinestreAssociazioni1.MostraAssociazioni()
            End If
        End If

        chkFinestraComplessa.Checked = istanzaFinestra.Complessa

        If istanzaFinestra.Complessa Then
            ' The pane sizes are "|"-separated and empty pieces are skipped, so the trailing "|"
            ' written on save adds no column. For example, "60|40|" gives two columns, 60 and 40.
            Dim L = istanzaFinestra.Panes_H.Split(CChar("|"))
            pGrigliaPanesLarghezze.Tag = "A"
            pGrigliaPanesLarghezze.ColCount = 0
            For i = 0 To L.Length - 1
                If L(i) <> "" Then pGrigliaPanesLarghezze.ColCount += 1 : pGrigliaPanesLarghezze(1, pGrigliaPanesLarghezze.ColCount).Text = L(i)
            Next i
            pGrigliaPanesLarghezze.Tag = ""

            L = istanzaFinestra.Panes_V.Split(CChar("|"))
            pGrigliaPanesAltezze.Tag = "A"
            pGrigliaPanesAltezze.ColCount = 0
            For i = 0 To L.Length - 1
                If L(i) <> "" Then pGrigliaPanesAltezze.ColCount += 1 : pGrigliaPanesAltezze(1, pGrigliaPanesAltezze.ColCount).Text = L(i)
            Next i
            pGrigliaPanesAltezze.Tag = ""
        End If

        SistemaPannelloUlimite()


        ' mantieniValori is cleared before the geometry is recomputed, so that step runs outside
        ' the loading phase.
        mantieniValori = False
        ControllareComuneELimiti = True

        ' The argument is True only when the geometry link label's Tag equals 1.
        DaFormAIstanza_e_Calcola_Geometria(IIf(LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1, True, False))

        AggiornaVerificaTrasmittanza()

        Schedule_MostraTutti()

        pEsci = False

    End Sub

    '****************************************************************************
    '* Nuova struttura
    Private Function NuovaFinestra() As Boolean
        ' On Error Resume Next


        If controlliCampi() Then
            ' The cleaned name is checked against existing records with Id 0, so every stored
            ' window with that name counts as a duplicate.
            Dim vnomeVaso As String = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text), False)
            If TERMOLOG.Archivi.Elementi.clCollezioneFinestre.EsisteElemento(nomeDb, vnomeVaso, 0, Nothing) Then
                MsgBox(String.Format(My.Resources.Esiste_già_un_serramento_con_i, vnomeVaso), MsgBoxStyle.Exclamation, My.Resources.Attenzione)

                ' On a duplicate, the first tab is shown with focus on the name, and False is
                ' returned so nothing is written.
                TabControl1.SelectedIndex = 0
                txtNome.Focus()
                Return False
            Else
                ' Id 0 makes RegistraFinestra create a new GUID, so the save cannot reuse the
                ' current record's identity. If controlliCampi fails, the function returns its
                ' default False.
                istanzaFinestra.Id = 0
                If Not RegistraFinestra() Then Return False
                DisegnaThumb()
                butDuplica.Enabled = True
                butElimina.Enabled = True
                butStampa.Enabled = True
                NuovaFinestra = True
            End If
        End If
    End Function

    '- REGISTRAZIONE
    Private Function RegistraFinestra() As Boolean
        ' On Error Resume Next

        '- nuova struttura
        If istanzaFinestra.GUID = "" Or istanzaFinestra.Id = 0 Then istanzaFinestra.GUID = System.Guid.NewGuid.ToString()
        ' A GUID is generated above when it is empty or the Id is 0. An empty code then falls back
        ' to "SER_" plus that GUID; this is repeated after txtCodice is read, so a blank code
        ' field also ends as "SER_" & GUID.
        If istanzaFinestra.Codice = "" Then istanzaFinestra.Codice = "SER_" & istanzaFinestra.GUID

        istanzaFinestra.DataModifica = Now()
        istanzaFinestra.ClassePermeabilita = cmbClassePerm.SelectedIndex

        istanzaFinestra.StrutturaOggettoIntervento = chkIntervento.Checked

        '- flag possono essere sovrascritti
        istanzaFinestra.Protetto = False
        ' These flags, plus program and author, are reset on every save, whatever the loaded
        ' record held.
        istanzaFinestra.Visibile = True
        istanzaFinestra.Bloccato = False
        istanzaFinestra.Programma = "EpiX8"
        istanzaFinestra.Autore = Strumenti.Abilitazione.CodiceCliente()

        istanzaFinestra.Nome = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtNome.Text, False)
        istanzaFinestra.Codice = txtCodice.Text
        If istanzaFinestra.Codice = "" Then istanzaFinestra.Codice = "SER_" & istanzaFinestra.GUID

        istanzaFinestra.siTrasmVetro = chkVerificaGgl.Checked
        istanzaFinestra.Riciclata = chkRiuso.Checked

        istanzaFinestra.TelaioRinnovabile = chkTelaioRinnovabile.Checked
        istanzaFinestra.Computo_RoTelaio = txtRoTelaio.Text

        istanzaFinestra.Riciclo = txtRiciclo.Value
        istanzaFinestra.Riciclabile = txtRiciclabile.Value
        istanzaFinestra.siDisCAM = chkDisCAM.Checked

        istanzaFinestra.Note = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtNote.Text, False)

        istanzaFinestra.ColoreFill = btnColore.BackColor.ToArgb

        istanzaFinestra.immagine = pctImmagine.Tag
        ' A Nothing image Tag is stored as an empty string.
        If String.IsNullOrEmpty(istanzaFinestra.immagine) Then
            istanzaFinestra.immagine = ""
        End If

        istanzaFinestra.Uso_AltezzaAreaApribile = txtUso_hApribile.Value
        istanzaFinestra.Uso_OreGiornoApertura = txtUso_Ore.Value
        istanzaFinestra.Uso_PercentualeAreaCalcolo = txtUso_Perc.Value

        istanzaFinestra.Percorso = txtPercorso.Text

        istanzaFinestra.DR = txtDR.Text
        istanzaFinestra.boolNessunaSchermaturaMobile = chkSenzaSchermatureMobili.Checked
        istanzaFinestra.cmbTipoSchermaturaSolare = cmbTipoSchermaturaSolare.SelectedIndex

        ' With mobile shading present, the shading control saves first, and its text becomes the
        ' value stored. Entry 0 refreshes only the ggl_sh/ggl box; other entries refresh the b and
        ' d boxes. The three boxes are then read back below, so the instance gets the control's
        ' figures.
        If Not (chkSenzaSchermatureMobili.Checked) Then
            CtrFinestraSchermature1.salva()
            LAST_testoSchermatureMobili = CtrFinestraSchermature1.testoSchermatureMobili
            If cmbTipoSchermaturaSolare.SelectedIndex = 0 Then

                txtggl_sh_SU_ggl.Text = Format(CtrFinestraSchermature1.ggl_sh_su_ggl, "#,##0.00")
            Else

                txtggl_sh_b.Text = Format(CtrFinestraSchermature1.ggl_sh_b, "#,##0.00")
                txtggl_sh_d.Text = Format(CtrFinestraSchermature1.ggl_sh_d, "#,##0.00")

            End If
        End If
        istanzaFinestra.testoSchermatureMobili = LAST_testoSchermatureMobili

        istanzaFinestra.ggl_sh_b = txtggl_sh_b.Text
        istanzaFinestra.ggl_sh_d = txtggl_sh_d.Text
        istanzaFinestra.ggl_sh_su_ggl = txtggl_sh_SU_ggl.Text

        istanzaFinestra.UPrima = txtboxUprima.Text

        istanzaFinestra.hre = txthre.Text
        istanzaFinestra.hri = txthri.Text
        istanzaFinestra.hce = txthce.Text
        istanzaFinestra.hci = txthci.Text
        '------------------------------------------------------------
        '-modifica mite----------------------------
        istanzaFinestra.CategoriaMiTE = CategoriaMiTESelezionata
        istanzaFinestra.CostoMiTE = txtCostoMite.Value
        istanzaFinestra.CostoSchermaturaMiTE = txtCostoSchermatura.Value
        istanzaFinestra.CostoNonMiTE = txtCostoNonMite.Value
        istanzaFinestra.IVA = txtCostoIVA.Value
        '------------------------------------------------------------
        istanzaFinestra.indiceRivestimentoVetro = cmbRivestimentoVertro.SelectedIndex
        istanzaFinestra.P_Vetro = nudLastreVetro.Value

        ' The summer control is optional and writes its own part of the instance only when
        ' present.
        If Not (ctrFinestreEstivo1 Is Nothing) Then
            ctrFinestreEstivo1.Registra()
        End If


        ' In archive mode the zone index is recomputed from the current municipality before it is
        ' stored with the record.
        If LavoroSuArchivio Then
            istanzaFinestra.Comune_Archivio = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(cmbComune.Text, False)

            AggiornaIndiceZonaComune()

            istanzaFinestra.IndiceZona_Struttura = pIndiceZonaComune

            istanzaFinestra.Limiti_Archivio = cmbLimiti.Text
            istanzaFinestra.Anno_Struttura = cmbAnno.Text

        End If

        ' The geometry must be copied into the instance before Calcola_Geometria and getPerimetro
        ' use it.
        aggiornaIstanza_GEOMETRIA(True)

        If Not (LavoroSuArchivio) Then
            istanzaFinestra.Calcola_Geometria(True)

            If Not (ctrFinestreAssociazioni1 Is Nothing) Then
                ctrFinestreAssociazioni1.Perimetro = getPerimetro()
                ctrFinestreAssociazioni1.registraAssociazioni()
            Else
                ' aggiustamento per aggiornare le associazioni automatiche
                If Not (istanzaFinestra.Finestre_Associazioni Is Nothing) Then
                    ' Without the association control, the current perimeter is split evenly among
                    ' the automatic structure associations. For example, a 5 m perimeter with 2
                    ' such entries gives each a length of 2.5. With none, the second loop changes
                    ' nothing, so the zero count is never used as a divisor.
                    Dim numAssAutomatiche As Double
                    For K = 0 To istanzaFinestra.Finestre_Associazioni.Count - 1
                        If istanzaFinestra.Finestre_Associazioni(K).Tipo = Archivi.Elementi.Finestra.E_ASSOCIAZIONE.ElementoTipo.Struttura AndAlso istanzaFinestra.Finestre_Associazioni(K).Automatico Then
                            numAssAutomatiche += 1
                        End If
                    Next K

                    For K = 0 To istanzaFinestra.Finestre_Associazioni.Count - 1
                        If istanzaFinestra.Finestre_Associazioni(K).Tipo = Archivi.Elementi.Finestra.E_ASSOCIAZIONE.ElementoTipo.Struttura AndAlso istanzaFinestra.Finestre_Associazioni(K).Automatico Then
                            ' The entry is copied into a, changed, and assigned back into the
                            ' collection.
                            Dim a = istanzaFinestra.Finestre_Associazioni(K)
                            a.Lunghezza = getPerimetro() / numAssAutomatiche
                            istanzaFinestra.Finestre_Associazioni(K) = a
                        End If

                    Next K
                End If
            End If


        End If

        ' Tau is updated only from a numeric box; otherwise the instance keeps its previous value.
        If IsNumeric(txtTauTrasm.Text) Then
            istanzaFinestra.TrasmTau = txtTauTrasm.Text
        End If

        aggiornaIstanza_VETRO_TELAIO()

        aggiornaIstanza_COEFF_TRASM_SOLARE()

        ' A simple window stores these two text boxes. A complex window, with the checkbox both
        ' enabled and checked, replaces them with the grid values joined by "|".
        istanzaFinestra.Panes_H = txtAltezza.Text
        istanzaFinestra.Panes_V = txtLarghezza.Text

        istanzaFinestra.Complessa = False
        If chkFinestraComplessa.Enabled AndAlso chkFinestraComplessa.Checked Then
            Dim vAppo As Integer
            istanzaFinestra.Complessa = True
            istanzaFinestra.Panes_H = ""
            For i As Integer = 1 To pGrigliaPanesLarghezze.ColCount
                ' A non-numeric cell repeats the last numeric value, or 0 if none came before.
                ' vAppo is an Integer, so decimals are rounded. Cells "60","x","40" give
                ' "60|60|40|".
                If IsNumeric(pGrigliaPanesLarghezze(1, i).Text) Then
                    vAppo = pGrigliaPanesLarghezze(1, i).Text
                End If
                istanzaFinestra.Panes_H &= vAppo & "|"
            Next i
            istanzaFinestra.Panes_V = ""
            For i As Integer = 1 To pGrigliaPanesAltezze.ColCount
                If IsNumeric(pGrigliaPanesAltezze(1, i).Text) Then
                    vAppo = pGrigliaPanesAltezze(1, i).Text
                End If
                istanzaFinestra.Panes_V &= vAppo & "|"
            Next i
        End If

        ' The result of writeOnDB is the function's return value, but the schedule and document
        ' steps below run whether or not it succeeded.
        RegistraFinestra = istanzaFinestra.writeOnDB(nomeDb, False, False, False, Nothing)

        Dim NuovoElemento As Boolean = IDStruttura = 0

        ' IDStruttura takes the instance's Id after the write, so the schedules and documents
        ' below are keyed to it.
        IDStruttura = istanzaFinestra.Id

        Dim nomeFileXML As String

        nomeFileXML = System.IO.Path.Combine(foldertemp, "scheduling.xml")
        ' Schedule entries still marked -1 were created before the window had an Id; they now get
        ' the saved Id.
        For isc As Integer = 0 To pSchedTot.Count - 1
            If pSchedTot(isc).IdSerramento = -1 Then
                pSchedTot(isc).IdSerramento = istanzaFinestra.Id
            End If
        Next

        ' Schedules are collected first, and then the whole set is written to scheduling.xml in
        ' the temporary folder.
        Schedule_Salva()
        pSchedTot.Save(nomeFileXML)


        ' documenti
        If Not (CtrDocs1 Is Nothing) Then
            ' The documents control is told the database, element kind and Id before Registra, so
            ' the files attach to this window.
            CtrDocs1.NomeDB = nomeDb
            CtrDocs1.Elemento = Documenti.E_ELEMENTO.E_FINESTRE
            CtrDocs1.IdElemento = IDStruttura

            CtrDocs1.Registra()
        End If

    End Function

    ''' <summary>
    ''' The outer perimeter divided by 100 is used. When it is 0 but the area Ag is positive, the
    ''' perimeter of a square of equal area is used instead, without the division. For example, Ag =
    ''' 4 gives 4 × 2 = 8.
    ''' </summary>
    Private Function getPerimetro() As Double
        ' On Error Resume Next
        Dim vPer As Double = istanzaFinestra.primoGeometria.PerimetroEsterno / 100
        If vPer = 0 AndAlso istanzaFinestra.primoGeometria.Ag > 0 Then vPer = 4 * Math.Sqrt(istanzaFinestra.primoGeometria.Ag)
        Return vPer
    End Function

End Class
