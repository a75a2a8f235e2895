Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

' The precalculated-structure window's load, read and save routines, which its other pieces call
' (Mostra, LeggiInterfaccia, Struttura_Registra, RicavaCodice, pulisciform and the hourly-engine
' simulation): written from those callers and from the Precalcolata fields they fill.
Partial Public Class frm_Precalcolate
    Inherits RensaTra.LogicalForm

#Region "Mostra"

    ''' <summary>
    ''' Loads the structure IDStruttura from nomeDb into the controls. A new structure (id 0) only
    ''' gets its code.
    ''' </summary>
    Public Sub Mostra()
        On Error Resume Next

        If IDStruttura = 0 Then
            RicavaCodice()
            Exit Sub
        End If

        Dim p As New Archivi.Elementi.Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
        p.NomeDB = nomeDb
        p.RetrieveFromId(nomeDb, IDStruttura)

        txtNome.Text = ControlliStringhe.controlloStringaDaVisualizzare(p.Nome)
        txtCodice.Text = p.Codice
        txtNote.Text = ControlliStringhe.controlloStringaDaVisualizzare(p.Note)
        txtPercorso.Text = p.Percorso
        Checkprf.Checked = p.Preferito

        ' The type refills the direction list, so the direction is set after it.
        cmbTipo.SelectedIndex = p.Tipo
        cmbDisperdeVerso.Text = p.DisperdeVerso
        If cmbDisposizione.Items.Count > p.Disposizione Then cmbDisposizione.SelectedIndex = p.Disposizione
        txtArea.Text = p.AreaImposta

        ' Transmittance: a single value, or twelve monthly values.
        cmbTipoTransimttanza.SelectedIndex = IIf(p.Uunica, 0, 1)
        txtValore.TextBox.Value = p.U
        Dim txtMesi() As RensaTra.Controlli.LogicalTextBox = {txtU0, txtU1, txtU2, txtU3, txtU4, txtU5, txtU6, txtU7, txtU8, txtU9, txtU10, txtU11}
        For i As Integer = 0 To txtMesi.Length - 1
            txtMesi(i).Value = p.U_mensile(i)
        Next
        txtSpessore.TextBox.Value = p.Spessore
        txtCapacita.TextBox.Value = p.Capacita
        txtYie.Value = p.Yie
        txtValoreRicavatoDa.Text = p.ValoreRicavatoDa

        RadioCTI = p.RadioCTI
        cmbTipo_CTI = p.cmbTipo_CTI
        cmbStruttura_CTI = p.cmbStruttura_CTI
        cmbSpessore_CTI = p.cmbSpessore_CTI
        cmbZona_CTI = p.cmbZona_CTI
        cmbAnno_CTI = p.cmbAnno_CTI
        cmbStruttura_StruCoibentate_CTI = p.cmbStruttura_StruCoibentate_CTI
        cmbSpessore_StruCoibentate_CTI = p.cmbSpessore_StruCoibentate_CTI

        ' Composite structure: the two archive walls are found by id in their combos.
        CheckBoxX1.Checked = p.Composta
        If p.Composta Then
            MostraStrutture()
            For i As Integer = 0 To cmbComposta_StruPrincipale.Items.Count - 1
                If CType(cmbComposta_StruPrincipale.Items(i), Archivi.Elementi.Base).Id = p.Comp_Id1 Then cmbComposta_StruPrincipale.SelectedIndex = i
                If CType(cmbComposta_StruInclusa.Items(i), Archivi.Elementi.Base).Id = p.Comp_Id2 Then cmbComposta_StruInclusa.SelectedIndex = i
            Next
            txtL1.Text = p.Comp_L1
            txtL2.Text = p.Comp_L2
            txtL3.Text = p.Comp_L3
            txtH.Text = p.Comp_H
            txtd.Text = p.Comp_D1
        End If

        ' Checks and intervention data.
        chkTrasmittanza.Checked = p.siTrasm
        chkIntervento.Checked = p.StrutturaOggettoIntervento
        txtboxUprima.Text = Format(p.UPrima, Strumenti.Formattazione.FormatU)
        CmbIsolamento.SelectedIndex = p.Insufflaggio
        cmbAmbienteConfinante_11300.SelectedIndex = p.indexACvsTerreno
        If LavoroSuArchivio Then
            cmbComune.Text = p.Comune_Archivio
            AggiornaIndiceZonaComune()
            cmbAnno.Text = p.Anno_Struttura
            cmbLimiti.Text = p.Limiti_Archivio
        End If

        ' Colours and image.
        If p.Colore >= 0 AndAlso p.Colore < cmbColore.Items.Count Then cmbColore.SelectedIndex = p.Colore
        btnColore.BackColor = Color.FromArgb(p.ColoreFill)
        txtImmagineAlternativa.Text = p.Immagine
        Immagine_Anteprima(p.Immagine)

        ' Hourly engine (EN ISO 52016) parameters.
        txthre.Text = p.hre
        txthri.Text = p.hri
        txthce.Text = p.hce
        txthci.Text = p.hci
        cmbClasse.SelectedIndex = p.Classe
        chkOrario_SchemaUtente.Checked = p.SchemaUtente
        txtKEli1.Text = p.Keli1
        txtKEli2.Text = p.Keli2
        txtKEli3.Text = p.Keli3
        txtKEli4.Text = p.Keli4
        txtKEli5.Text = p.Keli5
        txtHeli1.Text = p.Heli1
        txtHeli2.Text = p.Heli2
        txtHeli3.Text = p.Heli3
        txtHeli4.Text = p.Heli4
        chkAlfaSol.Checked = p.UsaAlfaSol
        txtAlfaSol.Text = p.AlfaSol

        ' MiTE category and costs.
        cmbMite.SelectedIndex = -1
        For i As Integer = 0 To cmbMite.Items.Count - 1
            If CType(cmbMite.Items(i), clElementoCombo).Id = p.CategoriaMiTE Then
                cmbMite.SelectedIndex = i
                Exit For
            End If
        Next
        txtCostoMite.Value = p.CostoMiTE
        txtCostoNonMite.Value = p.CostoNonMiTE
        txtCostoIVA.Value = p.IVA

        pSetFocus = False
        butDuplica.Enabled = True
        butElimina.Enabled = True

        Me.Text = cmbTipo.Text & ": " & txtNome.Text & " [verso: " & cmbDisperdeVerso.Text & "]"
        Disegna()

        pModificato = False
    End Sub

#End Region

#Region "Lettura interfaccia"

    ''' <summary>
    ''' Returns a Precalcolata filled from the controls, with Id = IDStruttura. With PerRegistrare
    ''' the name and notes are cleaned for storing.
    ''' </summary>
    Private Function LeggiInterfaccia(PerRegistrare As Boolean) As Archivi.Elementi.Precalcolata
        On Error Resume Next

        Dim p As New Archivi.Elementi.Precalcolata(ClGlobal.prog, ClGlobal.folderTemp)
        ' A stored structure keeps its GUID and the fields the window does not show.
        If IDStruttura > 0 Then p.RetrieveFromId(nomeDb, IDStruttura)
        p.NomeDB = nomeDb
        p.Id = IDStruttura

        If PerRegistrare Then
            p.Nome = ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text))
            p.Note = ControlliStringhe.controlloStringaDaRegistrare(txtNote.Text, True)
        Else
            p.Nome = Trim(txtNome.Text)
            p.Note = txtNote.Text
        End If
        p.Codice = txtCodice.Text
        p.Percorso = txtPercorso.Text.Trim
        p.Preferito = Checkprf.Checked

        p.Tipo = CType(cmbTipo.SelectedIndex, Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA)
        p.DisperdeVerso = cmbDisperdeVerso.Text
        p.Disposizione = cmbDisposizione.SelectedIndex
        If IsNumeric(txtArea.Text) Then p.AreaImposta = CDbl(txtArea.Text) Else p.AreaImposta = 0

        p.Uunica = (cmbTipoTransimttanza.SelectedIndex <= 0)
        p.U = CDbl(txtValore.TextBox.Value)
        Dim txtMesi() As RensaTra.Controlli.LogicalTextBox = {txtU0, txtU1, txtU2, txtU3, txtU4, txtU5, txtU6, txtU7, txtU8, txtU9, txtU10, txtU11}
        Dim mesi(11) As Double
        For i As Integer = 0 To txtMesi.Length - 1
            mesi(i) = CDbl(txtMesi(i).Value)
        Next
        p.U_mensile = mesi
        p.Spessore = CDbl(txtSpessore.TextBox.Value)
        p.Capacita = CDbl(txtCapacita.TextBox.Value)
        p.Yie = CDbl(txtYie.Value)
        p.ValoreRicavatoDa = txtValoreRicavatoDa.Text

        p.RadioCTI = RadioCTI
        p.cmbTipo_CTI = cmbTipo_CTI
        p.cmbStruttura_CTI = cmbStruttura_CTI
        p.cmbSpessore_CTI = cmbSpessore_CTI
        p.cmbZona_CTI = cmbZona_CTI
        p.cmbAnno_CTI = cmbAnno_CTI
        p.cmbStruttura_StruCoibentate_CTI = cmbStruttura_StruCoibentate_CTI
        p.cmbSpessore_StruCoibentate_CTI = cmbSpessore_StruCoibentate_CTI

        p.Composta = CheckBoxX1.Checked
        If p.Composta Then
            If cmbComposta_StruPrincipale.SelectedIndex >= 0 Then p.Comp_Id1 = CType(cmbComposta_StruPrincipale.SelectedItem, Archivi.Elementi.Base).Id
            If cmbComposta_StruInclusa.SelectedIndex >= 0 Then p.Comp_Id2 = CType(cmbComposta_StruInclusa.SelectedItem, Archivi.Elementi.Base).Id
            p.Comp_L1 = Val(txtL1.Text)
            p.Comp_L2 = Val(txtL2.Text)
            p.Comp_L3 = Val(txtL3.Text)
            p.Comp_H = Val(txtH.Text)
            p.Comp_D1 = Val(txtd.Text)
        End If

        p.siTrasm = chkTrasmittanza.Checked
        p.StrutturaOggettoIntervento = chkIntervento.Checked
        If IsNumeric(txtboxUprima.Text) Then p.UPrima = CDbl(txtboxUprima.Text) Else p.UPrima = 0
        p.Insufflaggio = CmbIsolamento.SelectedIndex
        p.indexACvsTerreno = cmbAmbienteConfinante_11300.SelectedIndex
        If LavoroSuArchivio Then
            p.Comune_Archivio = cmbComune.Text
            If IsNumeric(cmbAnno.Text) Then p.Anno_Struttura = CInt(cmbAnno.Text)
            p.IndiceZona_Struttura = IndiceZonaComune
            p.Limiti_Archivio = cmbLimiti.Text
        End If

        p.Colore = cmbColore.SelectedIndex
        p.ColoreFill = btnColore.BackColor.ToArgb
        p.Immagine = txtImmagineAlternativa.Text

        p.hre = Val(txthre.Text)
        p.hri = Val(txthri.Text)
        p.hce = Val(txthce.Text)
        p.hci = Val(txthci.Text)
        If cmbClasse.SelectedIndex >= 0 Then p.Classe = CType(cmbClasse.SelectedIndex, Archivi.Elementi.Base.E_CLASS2)
        p.SchemaUtente = chkOrario_SchemaUtente.Checked
        p.Keli1 = Val(txtKEli1.Text)
        p.Keli2 = Val(txtKEli2.Text)
        p.Keli3 = Val(txtKEli3.Text)
        p.Keli4 = Val(txtKEli4.Text)
        p.Keli5 = Val(txtKEli5.Text)
        p.Heli1 = Val(txtHeli1.Text)
        p.Heli2 = Val(txtHeli2.Text)
        p.Heli3 = Val(txtHeli3.Text)
        p.Heli4 = Val(txtHeli4.Text)
        p.UsaAlfaSol = chkAlfaSol.Checked
        p.AlfaSol = Val(txtAlfaSol.Text)

        ' Nothing selected (-1) is stored as NC, the value a structure without a category reads.
        If cmbMite.SelectedIndex < 0 Then
            p.CategoriaMiTE = Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.NC
        Else
            p.CategoriaMiTE = CategoriaMiTESelezionata
        End If
        p.CostoMiTE = CSng(txtCostoMite.Value)
        p.CostoNonMiTE = CSng(txtCostoNonMite.Value)
        p.IVA = CSng(txtCostoIVA.Value)

        Return p
    End Function

#End Region

#Region "Registra"

    ''' <summary>
    ''' Checks the form and writes the structure into nomeDb. Returns True when it is stored;
    ''' IDStruttura then holds its id.
    ''' </summary>
    Private Function Struttura_Registra() As Boolean
        Struttura_Registra = False

        If ButLucchetto.Visible Then ButLucchetto.Checked = False

        If Not Controllo() Then Exit Function

        ' A name already in the database is accepted only for the structure being edited.
        Dim idRecord As Integer
        If Archivi.Elementi.clCollezionePrecalcolate.EsisteElemento(nomeDb, ControlliStringhe.controlloStringaDaRegistrare(Trim(txtNome.Text)), idRecord) Then
            If IDStruttura = 0 OrElse idRecord <> IDStruttura Then
                MsgBox(My.Resources.Esiste_già_una_struttura_con_q, MsgBoxStyle.Exclamation)
                TabControlAdv1.SelectedIndex = 0
                txtNome.Focus()
                Exit Function
            End If
        End If

        Cursor = Cursors.WaitCursor

        Dim p As Archivi.Elementi.Precalcolata = LeggiInterfaccia(True)
        If Not p.writeOnDB(nomeDb) OrElse p.Id <= 0 Then
            Cursor = Cursors.Default
            Exit Function
        End If
        IDStruttura = p.Id

        Documenti_Salva()

        ' Archive structures go to the cloud copy as well.
        If Programma.isLogical AndAlso LavoroSuArchivio Then
            ctrCloud.SincronizzaElemento_UpLoad(Archivi.Elementi.clCollezionePrecalcolate.RetrieveElemento(IDStruttura))
        End If

        ' Heat-loss tables that already use this structure pick up the changed values.
        If (Not LavoroSuArchivio) AndAlso StrutturaUtilizzataNelleDispersioni Then
            frmTermolog.DISPERSIONI_AggiornaTabellaConStrutturaModificata(oggettoDispersioni, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, IDStruttura, False)
        End If

        HoRegistrato_Cancellato_Qualcosa = True
        butDuplica.Enabled = True
        butElimina.Enabled = True
        pModificato = False
        dataListener.ResetListener()

        Cursor = Cursors.Default
        Return True
    End Function

    ''' <summary>
    ''' A new structure gets the prefix of its type and the number after the last id in nomeDb,
    ''' for example "PAR012". A stored structure keeps its code.
    ''' </summary>
    Private Sub RicavaCodice()
        On Error Resume Next
        If IDStruttura <> 0 Then Exit Sub
        If cmbTipo.SelectedIndex < 0 Then Exit Sub

        Dim i As Integer = Archivi.Elementi.clCollezionePrecalcolate.LastID(nomeDb) + 1
        txtCodice.Text = cmbTipo.Text.Substring(0, 3).ToUpper & i.ToString("000")
    End Sub

    ''' <summary>
    ''' Empties the fields for a new structure. Location, type and direction are set by
    ''' PreparaPerNuova.
    ''' </summary>
    Private Sub pulisciform()
        On Error Resume Next

        txtNome.Text = ""
        txtCodice.Text = ""
        txtNote.Text = ""
        txtPercorso.Text = ""
        Checkprf.Checked = False
        txtValoreRicavatoDa.Text = ""
        txtImmagineAlternativa.Text = ""

        cmbTipoTransimttanza.SelectedIndex = 0
        txtValore.TextBox.Value = 0
        For Each t As RensaTra.Controlli.LogicalTextBox In {txtU0, txtU1, txtU2, txtU3, txtU4, txtU5, txtU6, txtU7, txtU8, txtU9, txtU10, txtU11}
            t.Value = 0
        Next
        txtSpessore.TextBox.Value = 0
        txtCapacita.TextBox.Value = 0
        txtYie.Value = 0
        txtArea.Text = "0"
        txtB.Text = "0"
        txtHn.Text = "0"

        RadioCTI = False
        cmbTipo_CTI = 0
        cmbStruttura_CTI = 0
        cmbSpessore_CTI = 0
        cmbZona_CTI = 0
        cmbAnno_CTI = 0
        cmbStruttura_StruCoibentate_CTI = 0
        cmbSpessore_StruCoibentate_CTI = 0

        txtL1.Text = "0"
        txtL2.Text = "0"
        txtL3.Text = "0"
        txtH.Text = "0"
        txtd.Text = "0"
        txtU.Text = ""
        txtErrore.Text = ""
        txtH.ReadOnly = False

        txtboxUprima.Text = "0"
        CmbIsolamento.SelectedIndex = 0
        cmbAmbienteConfinante_11300.SelectedIndex = -1
        txtBtrg_11300.Text = ""
        cmbColore.SelectedIndex = 0

        cmbClasse.SelectedIndex = 0
        chkOrario_SchemaUtente.Checked = False
        For Each t As TextBox In {txtKEli1, txtKEli2, txtKEli3, txtKEli4, txtKEli5, txtHeli1, txtHeli2, txtHeli3, txtHeli4}
            t.Text = ""
        Next
        chkAlfaSol.Checked = False
        txtAlfaSol.Text = ""

        cmbMite.SelectedIndex = -1
        txtCostoMite.Value = 0
        txtCostoNonMite.Value = 0
        txtCostoIVA.Value = 0
    End Sub

#End Region

#Region "Motore orario"

    ''' <summary>
    ''' With the user scheme the typed node values are kept; otherwise they are worked out from
    ''' the structure on the form.
    ''' </summary>
    Private Sub MotoreOrario_SimulaStruttura()
        If chkOrario_SchemaUtente.Checked Then Exit Sub
        MotoreOrario_SimulaStruttura(LeggiInterfaccia(False))
    End Sub

    ''' <summary>
    ''' Fills the node capacities (KEli) and conductances (Heli) from the EN ISO 52016 model of
    ''' precal. The boxes run opposite to the engine's node numbering, as in the opaque window.
    ''' </summary>
    Private Sub MotoreOrario_SimulaStruttura(precal As Archivi.Elementi.Precalcolata)
        On Error Resume Next
        Dim Struttura As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Structure
        Struttura = Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Helper.modelloPrecalcolata(precal, 0, 0, 0, "N")

        txtKEli5.Text = Struttura.kpli_1_eli.ToString(Strumenti.Formattazione.FormatCapacita)
        txtKEli4.Text = Struttura.kpli_2_eli.ToString(Strumenti.Formattazione.FormatCapacita)
        txtKEli3.Text = Struttura.kpli_3_eli.ToString(Strumenti.Formattazione.FormatCapacita)
        txtKEli2.Text = Struttura.kpli_4_eli.ToString(Strumenti.Formattazione.FormatCapacita)
        txtKEli1.Text = Struttura.kpli_5_eli.ToString(Strumenti.Formattazione.FormatCapacita)

        txtHeli4.Text = Struttura.hpli_1_eli.ToString(Strumenti.Formattazione.FormatU)
        txtHeli3.Text = Struttura.hpli_2_eli.ToString(Strumenti.Formattazione.FormatU)
        txtHeli2.Text = Struttura.hpli_3_eli.ToString(Strumenti.Formattazione.FormatU)
        txtHeli1.Text = Struttura.hpli_4_eli.ToString(Strumenti.Formattazione.FormatU)

        ' The class the user simulated is shown in the combo.
        cmbClasse.SelectedIndex = precal.Classe
    End Sub

#End Region

End Class
