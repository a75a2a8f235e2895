' Computes the superbonus transmittance limit, looks up the municipality, edits grid rows,
' deletes, duplicates and shares the current structure, and handles the Trombe wall options. Most
' methods work on shared form state: the layer grid foglio, IDStruttura, the combos and the flag
' LavoroSuArchivioGenerale, which separates the general archive from a project. Sharing and Trombe
' results call Struttura_Registra first, then reload the saved record by IDStruttura, so they
' always use the stored data. Nearly every method uses On Error Resume Next, so a failing step is
' skipped and the method runs on.
Imports RensaTra
Imports TERMOLOG.Archivi
Imports System.IO
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports System.Xml
Imports ArchiviUI
Imports ArchiviUI.Comune
Imports RensaTra.clsUtility
Imports LibraryEvidenzia
Imports Syncfusion.Windows.Forms.Tools


Partial Public Class frm_Progetta
    Inherits LogicalForm


    ''' <summary>
    ''' Calcola, se serve, il limite di trasmittanza a seconda della situazione
    ''' </summary>
    ''' <returns></returns>
    Private Function Calcolo_CalcolaULimiteRispettoAllaFormSB() As Double

        ' Errors are skipped, so if the final calculation fails, the function returns 0.
        On Error Resume Next

        Dim _limite As New ULimiteStruttura(FolderTemp)

        Dim _cat As ULimiteStruttura.Enum_CategoriaStruttura

        ' The type text is matched exactly against the Italian labels. An unmatched text reaches
        ' Case Else and leaves _cat at the enum's zero value.
        Select Case cmbTipo.Text
            Case "Vetro"
                _cat = ULimiteStruttura.Enum_CategoriaStruttura.Vetro_Legge192

            Case "Parete"
                ' A wall that is horizontal or inclined is handled as a roof. Both sides are
                ' lower-cased first, so "Orizzontale" and "orizzontale" give the same result.
                If cmbDisposizione.Text.ToLower = "orizzontale" Or cmbDisposizione.Text.ToLower = "inclinata" Then
                    _cat = ULimiteStruttura.Enum_CategoriaStruttura.Copertura
                Else
                    _cat = ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
                End If

            Case "Pavimento"
                _cat = ULimiteStruttura.Enum_CategoriaStruttura.Pavimento

            Case "Soffitto"
                _cat = ULimiteStruttura.Enum_CategoriaStruttura.Soffitto

            Case "Copertura"
                _cat = ULimiteStruttura.Enum_CategoriaStruttura.Copertura

            Case "Porta"
                _cat = ULimiteStruttura.Enum_CategoriaStruttura.Porta

            Case "Cassonetto"
                _cat = ULimiteStruttura.Enum_CategoriaStruttura.Cassonetto

            Case Else

        End Select

        _limite.CategoriaStruttura = _cat

        'Verso
        _limite.Verso = ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text)
        If _limite.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Copertura OrElse _limite.CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Soffitto Then
            If _limite.Verso = ClGlobal.E_VERSO.ZNR_Riscaldata Then
                'in questi casi è uguale a zona NON riscaldata perchè sopra alla zona non riscaldata c'è sempre e comunque un ambiente generico
                _limite.Verso = 0
            End If
        End If

        ' The general archive has no project date, so the reference date is a fixed mid-year day
        ' of the year chosen in cmbAnno, used with the common zone index.
        If LavoroSuArchivioGenerale Then
            Dim d As Date = DateSerial(CInt(cmbAnno.Text), 6, 15)
            _limite.E_UnaStruttura_Archivio(d, p_IndiceZonaComune, "Detrazioni superbonus")
        Else

            ' Inside a project, the project itself and its DIA date drive the limit lookup.
            _limite.E_UnaStruttura_Relazione(progettoCorrente, progettoCorrente.DataDIA, "Detrazioni superbonus")

        End If

        'Calcola il limite
        Calcolo_CalcolaULimiteRispettoAllaFormSB = _limite.CalcolaULimite_Struttura(ClGlobal.E_COSA_CALCOLO.DetrazioniSuperBonus)

        _limite = Nothing

    End Function

    ''' <summary>
    ''' Fills cmbComune from the SqlCE search. When chiamatoAllInizio is True, all user interaction
    ''' is skipped and only the boundary-condition recalculation runs, with forza passed through.
    ''' </summary>
    Private Sub Struttura_CercaComune(Optional ByVal chiamatoAllInizio As Boolean = False, Optional ByVal forza As Boolean = False)

        On Error Resume Next

        'Trovo exe ed eventualmente apro la form comune
        Archivi.Elementi.Comune.CercaComune_SqlCE(cmbComune)

        ' The jump to label 19 skips the messages, the dropdown handling and the phase-shift
        ' calculation.
        If chiamatoAllInizio Then GoTo 19

        If cmbComune.Items.Count = 0 Then
            MsgBox(My.Resources.Nessun_comune_in_archivio_cont, MsgBoxStyle.Information, My.Resources.Attenzione)
            cmbComune.Focus()

        Else

            ' With several matches, the dropdown is opened for the user to pick one and the limits
            ' are checked. With exactly one match, it is selected directly.
            If cmbComune.Items.Count > 1 Then
                cmbComune.DroppedDown = True
                cmbComune.Focus()
                Controllo_Comune_Limiti()
            Else
                cmbComune.SelectedIndex = 0
                cmbComune.DroppedDown = False
            End If

            'Calcolo lo sfasamento dopo aver settato h
            Calcolo_Sfasamento()

            ' A zero p_DeltaTMax after the phase-shift calculation triggers a warning. Only a Yes
            ' answer opens the municipality dialog, and that dialog recalculates the phase shift
            ' itself.
            If p_DeltaTMax = 0 Then

                'è successo a TOLMEZZO
                If MsgBox(My.Resources.Attenzione_il_comune_che_hai_s, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                    Calcolo_CalcolaComune()
                Else


                End If

            End If

        End If

19:
        'ricalcola solo se è il caso, se serve....
        Calcolo_ricalcolaCondizioniContorno(forza)


    End Sub


    ''' <summary>
    ''' Calcola i dati climatici e altro sul comune pescato nell'archivio
    ''' </summary>
    Private Sub Calcolo_CalcolaComune()

        On Error Resume Next

        ' The dialog is modal and is disposed by Using. The hourly engine is handed over only
        ' inside a project.
        Using Form_comune As New frm_Comune(cmbComune.Text)

            If LavoroSuArchivioGenerale = False Then
                Form_comune.MotoreOrario = ClGlobal.motoreh
            End If

            Form_comune.ShowDialog()

        End Using

        ' The phase shift is recomputed whatever the dialog returned, so any data saved by the
        ' dialog is picked up.
        Calcolo_Sfasamento()

    End Sub


    ''' <summary>
    ''' Riprende l'id in archivio del materiale e aggiorna i dati nella struttura
    ''' </summary>
    ''' <param name="IdMateriale"></param>
    Private Sub Struttura_AggiornaMateriale(IdMateriale As Integer, riga As Integer)

        On Error Resume Next

        Dim m As Double
        Dim mm As New Archivi.Elementi.Materiale

        ' If no material is found for the id, mm.Id stays at 0 or below and the row is left
        ' untouched.
        mm.RetrieveFromId(nomeDb, IdMateriale, True)

        If mm.Id > 0 Then

            ' The column 2 value is read before Materiale_Aggiungi rewrites the row. It is then
            ' given back to Struttura_AggiornaRiga, so the row keeps that value with the new
            ' material.
            m = foglio(riga, 2).CellValue

            Materiale_Aggiungi(riga, mm, True, False)

            Struttura_AggiornaRiga(riga, m, False)

        End If

    End Sub


    Private Sub Nuova()

        On Error Resume Next

        ' An id of 0 marks the structure as unsaved. Elimina refuses to delete it, and Duplica
        ' skips reloading it.
        IDStruttura = 0
        Struttura_initGrid()
        txtNome.Text = ""

        txtCodice.Text = ""
        TabInfo.Text = ""

        Struttura_Nuova()
        Struttura_SistemaRighe()
        ' Both grids are refreshed so the cleared rows show at once.
        foglio.Refresh() : foglioCAM.Refresh()

        txtNome.Focus()

    End Sub


    ''' <summary>
    ''' The tooltip text comes from the limit selected in cmbLimiti, and the last argument tells
    ''' whether the element is glazing.
    ''' </summary>
    Private Sub Struttura_AggiornaToolTipVerificaU()

        On Error Resume Next

        Dim ti As New ToolTipInfo
        ti.Header.Font = Strumenti.Programma.fontNuovoBold
        ti.Header.Text = My.Resources.Trasmittanza_limite
        ti.BackColor = Color.WhiteSmoke
        ti.Body.Font = Strumenti.Programma.fontNuovoPiccolo
        ti.Body.Text = Archivi.LimitiENormative.ToolTipVerificaU(cmbLimiti.Text, LavoroSuArchivioGenerale, cmbTipo.Text = "Vetro")

        SuperToolTip1.SetToolTip(PicTrasmittanza, ti)
        SuperToolTip1.ToolTipDuration = 10

    End Sub

    ''' <summary>
    ''' Overload that shows a caller-supplied header and body on the same picture box, replacing the
    ''' limit tooltip.
    ''' </summary>
    Private Sub Struttura_AggiornaToolTipVerificaU(testo As String, sottotesto As String)

        On Error Resume Next

        Dim ti As New ToolTipInfo
        ti.Header.Font = Strumenti.Programma.fontNuovoBold
        ti.Header.Text = testo
        ti.BackColor = Color.WhiteSmoke
        ti.Body.Font = Strumenti.Programma.fontNuovoPiccolo
        ti.Body.Text = sottotesto

        SuperToolTip1.SetToolTip(PicTrasmittanza, ti)
        SuperToolTip1.ToolTipDuration = 10

    End Sub

    ''' <summary>
    ''' Duplico da esterno
    ''' </summary>
    ''' <param name="esterno"></param>
    ''' <returns>il nome della nuova struttura</returns>
    Public Function Duplica(esterno As Boolean) As String

        'da esterno prima devo mostrare la struttura e poi duplicare
        If esterno Then
            ' When called from outside, the saved structure is first loaded into the form, so the
            ' duplicate handler copies its data and not whatever the form held.
            If IDStruttura > 0 Then Struttura_Mostra()
        End If

        ' The duplicate button's click handler runs the duplication. The name returned afterwards
        ' is the one that handler left in txtNome.
        btnDuplica.RaiseClick(eEventSource.Code)

        Return txtNome.Text

    End Function

    ''' <summary>
    ''' Elimina la struttura corrente
    ''' </summary>
    ''' <param name="Edificio"></param>
    ''' <param name="MostraMessaggioEliminazione"></param>
    ''' <returns>True se la struttura è stata eliminata</returns>
    Public Function Elimina(Edificio As Archivi.Edificio.Edificio, MostraMessaggioEliminazione As Boolean) As Boolean

        On Error Resume Next

        ' Nothing is saved yet, so there is nothing to delete.
        If IDStruttura = 0 Then
            MsgBox(My.Resources.Seleziona_una_struttura_prima_, MsgBoxStyle.Information, "TERMOLOG")
            Return False
        End If

        If MostraMessaggioEliminazione Then

            Dim q As MsgBoxResult

            Dim m1 As String = My.Resources.A_seguito_dell_eliminazione_i_ & vbCrLf & My.Resources.Confermi_l_operazione
            Dim m2 As String = My.Resources.La_struttura_che_vuoi_eliminar & vbCrLf & My.Resources.Eliminando_l_elemento_cancelli

            ' The stronger warning m2 is shown only inside a project when the structure is used in
            ' the heat-loss tables. Every other case shows m1.
            If LavoroSuArchivioGenerale Then

                q = MsgBox(m1, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione)

            Else

                If StrutturaUtilizzataNelleDispersioni Then
                    q = MsgBox(m2, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione)
                Else
                    q = MsgBox(m1, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione)
                End If


            End If

            If q = MsgBoxResult.No Then Return False

        End If

        ' The image file is named from the id, for example id 12 gives "opaca-12.bmp" in the image
        ' folder.
        Dim nomeimg As String = p_cartellaImmagini & $"opaca-{IDStruttura.ToString}.bmp"
        If File.Exists(nomeimg) Then File.Delete(nomeimg)

        If LavoroSuArchivioGenerale Then

            ' The cloud deletion is synchronised before the local delete, while RetrieveElemento
            ' can still read the record. This happens only in the general archive and only when
            ' isLogical is set.
            If Strumenti.Programma.isLogical Then

                ctrCloud.SincronizzaElemento_Elimina(Archivi.Elementi.clCollezioneOpache.RetrieveElemento(IDStruttura))

            End If

        End If

        ' The record is deleted by the absolute value of the id.
        Archivi.Elementi.clCollezioneOpache.Elimina(nomeDb, Math.Abs(IDStruttura), Nothing)

        HoRegistrato_Cancellato_Qualcosa = True

        ' Inside a project, rows that use this structure are also removed from the heat-loss
        ' table, so none point to the deleted record.
        If LavoroSuArchivioGenerale = False And StrutturaUtilizzataNelleDispersioni Then

            frmTermolog.DISPERSIONI_EliminaStrutturaDaTabella(oggettoDispersioni, Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, IDStruttura)

        End If

        Return True

    End Function

    ''' <summary>
    ''' Opens the boundary-condition dialog with the current conditions. On OK, the new conditions
    ''' are copied into p_Cc, the structure and the Glaser check, so all three stay the same. Cancel
    ''' changes nothing.
    ''' </summary>
    Private Sub Glaser_MostraFormCC()

        On Error Resume Next

        Using Form_CC As New frmCC(cmbComune.Text, progettoCorrente, FolderTemp, p_Cc, cmbDisperdeVerso.Text.ToLower = "zona non riscaldata", cmbComune.Text)

            Form_CC.DisperdeVersoTerreno = cmbDisperdeVerso.Text.ToLower.Contains("terreno")

            Form_CC.nomeArchivio = nomeDb

            Form_CC.cmbAmbienteEsterno.SelectedIndex = cmbAmbienteEsterno.SelectedIndex
            Form_CC.txtBtr_x.Text = txtBtr_x.Text
            ' The automatic check box is the inverse of DatiClimaticiLiberi, both on the way in
            ' and on the way out.
            Form_CC.chkGlaserAuto.Checked = Not p_Struttura.DatiClimaticiLiberi

            If Form_CC.ShowDialog() = DialogResult.OK Then

                p_Cc = Form_CC.Cc
                p_Struttura.CC = p_Cc
                p_VerificaDiGlaser.LeCC = p_Cc

                cmbAmbienteEsterno.SelectedIndex = Form_CC.cmbAmbienteEsterno.SelectedIndex
                txtBtr_x.Text = Form_CC.txtBtr_x.Text

                p_Struttura.DatiClimaticiLiberi = Not Form_CC.chkGlaserAuto.Checked

                'Ricalcolo e stampo a monitor
                Calcolo_Calcola(False)

            Else


            End If

        End Using

    End Sub

    Private Sub initFormPerVetro()

        On Error Resume Next

        ' Everything below applies only to glazing. Other element types return at once.
        If Not Struttura_isVetro(False) Then Exit Sub


        btnCTI.Enabled = False
        chkIgro.Checked = False : chkIgro.Enabled = False : chkIgro.Visible = False
        chkSfasa.Checked = False : chkSfasa.Enabled = False : chkSfasa.Visible = False

        ' The panel is shrunk to end just below chkTrasmittanza, because the condensation and
        ' phase-shift boxes are now hidden.
        Panel_ChkVerifiche.Height = chkTrasmittanza.Bottom + 2

        lblC1.Visible = False
        lblC2.Visible = False
        Label20.Visible = False
        Label21.Visible = False
        Label56.Visible = False
        lblYIE.Visible = False

        Label64.Visible = False
        Label63.Visible = False
        Label62.Visible = False

        Panel_NonVetro.Visible = False
        PanelPavimento_btrg.Visible = False
        PanelArea.Visible = False
        chkRiuso.Visible = False
        PanelVetro.Visible = True

        PanelTipo.Visible = False

        SplitContainerGlaser.Panel1Collapsed = True

        lblColore.Visible = False : cmbColore.Visible = False
        LinkLabel7.Visible = False
        cmbOrientamento.Visible = False : Label9.Visible = False

        TabControlAdvMain.TabPages.Remove(TabPageAdvSfasa)

        If Struttura_isVetro(False) Then

            ' Columns 10 and 11 are shown for glazing, while column 3 and columns 25 to 27 and 29
            ' to 32 are hidden.
            foglio.HideCols.SetRange(10, 11, False)
            foglio.HideCols.SetRange(3, 3, True)

            foglio.HideCols.SetRange(25, 27, True)
            foglio.HideCols.SetRange(29, 29, True)
            foglio.HideCols.SetRange(30, 30, True)
            foglio.HideCols.SetRange(31, 31, True)
            foglio.HideCols.SetRange(32, 32, True)

            ' Column 10 holds the inner-side emissivity and column 11 the outer-side one. Values
            ' must lie between 0.000001 and 1, so zero is rejected, and input uses the program's
            ' decimal separator.
            For i As Integer = 10 To 11

                foglio.ColWidths(i) = 60
                foglio.ColStyles(i).CellTipText = My.Resources.Emissività_normale_vetro_lato & IIf(i = 10, My.Resources.interno1, My.Resources.esterno1)
                foglio.ColStyles(i).CellType = "TextBox"
                foglio.ColStyles(i).CellValueType = GetType(Double)
                foglio.ColStyles(i).Format = "0.000"
                foglio.ColStyles(i).StrictValueType = True
                foglio.ColStyles(i).ValidateValue.Minimum = 0.000001
                foglio.ColStyles(i).ValidateValue.Maximum = 1

                foglio.ColStyles(i).ValidateValue.ErrorMessage = My.Resources.E_necessario_inserire_un_valor14
                foglio.ColStyles(i).CurrencyEdit.CurrencyDecimalSeparator = Programma.Sep_Dec

            Next

        End If

        btnVERIFICA.Visible = False

    End Sub


    Private Sub GetMaterialiIntercapedine(cmb As System.Windows.Forms.ComboBox)
        ' Fills the combo with the archive materials of type code 102.
        GetMaterialiGenerico(cmb, 102)
    End Sub

    Private Sub GetMaterialiVetro(cmb As System.Windows.Forms.ComboBox)
        ' Fills the combo with the archive materials of type code 101.
        GetMaterialiGenerico(cmb, 101)
    End Sub

    Private Sub GetMaterialiGenerico(cmb As System.Windows.Forms.ComboBox, tipo As Integer)

        On Error Resume Next

        cmb.BeginUpdate()
        cmb.Items.Clear()

        Dim st As List(Of String) = Nothing
        Dim ii As List(Of Integer) = Nothing

        ' st and ii come back as parallel lists, so each name st(i) is paired with the id ii(i) in
        ' the combo item.
        Archivi.Elementi.clCollezioneMateriali.GetMaterialiDaTipo(nomeDb, tipo, st, ii)

        For i As Integer = 0 To st.Count - 1

            Dim ce As New clElementoCombo
            ce.Id = ii(i)
            ce.Text = st(i)
            cmb.Items.Add(ce)

        Next

        cmb.DisplayMember = "Text"
        cmb.EndUpdate()
        ' The first material is selected, so the combo always shows a choice when the list is not
        ' empty.
        cmb.SelectedIndex = 0

    End Sub


    Private Sub PanelOrientamento_Visibile()

        On Error Resume Next
        'L'orientamento va preso o per muro trombe o per effetto Solare
        If chkMuroTrombe.Checked Then
            PanelOrientamento.Visible = True

        Else
            PanelOrientamento.Visible = Not VisualizzaComeCERTIFICATORE

        End If

    End Sub


    Private Sub Controllo_SePermessoMuroTrombe()

        On Error Resume Next

        Dim p As Boolean = False

        ' The Trombe wall is allowed only inside a project, and only for a vertical wall.
        If Not LavoroSuArchivioGenerale Then

            If cmbTipo.Text = "Parete" And cmbDisposizione.Text.ToUpper = "Verticale".ToUpper Then
                p = True
            End If

            If Not p Then

                ' Setting Tag to "A" around the uncheck makes the CheckedChanged handler stop
                ' after updating visibility. It then skips the default values, the column toggle
                ' and refilling the direction combo.
                chkMuroTrombe.Tag = "A"
                chkMuroTrombe.Checked = False
                chkMuroTrombe.Tag = ""
                chkMuroTrombe.Visible = False

            Else

                chkMuroTrombe.Visible = True

            End If

        Else

            ' In the general archive the Tag is not set, so here the handler runs fully.
            chkMuroTrombe.Checked = False
            chkMuroTrombe.Visible = False
        End If

    End Sub


    ''' <summary>
    ''' Scans rows 1 to the last row for the first one whose column 9 holds type code 103. It
    ''' returns that row in Strato, or leaves Strato at -1 and returns False.
    ''' </summary>
    Private Function Struttura_HaIntercapedineMeccanica(ByRef Strato As Integer) As Boolean

        On Error Resume Next

        Strato = -1

        Dim nRighe As Integer = Struttura_dammiLastRow()

        For i As Integer = 1 To nRighe

            If foglio(i, 9).Text <> "" Then
                If foglio(i, 9).CellValue = 103 Then
                    Strato = i
                    Return True
                End If
            End If

        Next

        Return False


    End Function

    ''' <summary>
    ''' Decides whether a material placed on a row replaces that row (True) or is inserted. ko
    ''' returns True when the position is forbidden. row is passed by value, so moving it only
    ''' changes the checks below.
    ''' </summary>
    Private Function Sostituisco(row As Integer, TipoMateriale As Integer, ByRef ko As Boolean, keyState As Integer) As Boolean

        On Error Resume Next

        Dim ris As Boolean
        Dim nrighe As Integer = Struttura_dammiLastRow()

        ko = False

        If TipoMateriale = 0 Then

            Dim primo As Boolean
            Dim ultimo As Boolean


            ' primo and ultimo are True when the first or last filled row has type 0 in column 9.
            If foglio(1, 1).Text <> "" Then
                If foglio(1, 9).CellValue = 0 Then primo = True
            End If


            If foglio(nrighe, 1).Text <> "" Then
                If foglio(nrighe, 9).CellValue = 0 Then ultimo = True
            End If


            If foglio(row, 9).CellValue = 0 Then
                ris = True
            Else

                ' Example: with five rows, rows 1 and 5 of type 0, and row 3 not of type 0, a type
                ' 0 material on row 3 sets ko and returns False.
                If row <> 1 And row <> nrighe And primo And ultimo Then
                    ko = True
                    Return False
                End If

            End If

            ' Moving past the last row makes the check on row further down return False, so the
            ' material is inserted.
            If row = nrighe And Not ultimo Then
                row = nrighe + 1

            End If

        Else
            ris = True

            ' A material of another type placed on a type 0 first row, or on a type 103 row, is
            ' not used as a replacement, and the target moves one row down.
            If row = 1 And foglio(row, 1).Text <> "" AndAlso foglio(row, 9).CellValue = 0 Then

                row = row + 1
                ris = False

            ElseIf foglio(row, 9).Text <> "" Then

                If foglio(row, 9).CellValue = 103 Then ris = False : row = row + 1

            End If

            If row = nrighe And foglio(row, 1).Text <> "" Then

                If foglio(row, 9).CellValue = 0 Then
                    ris = False
                End If

            End If

        End If


        If row <= 0 Then row = 1

        ' A replacement is turned into an insertion when btnSost_Sost is checked or keyState is 4
        ' or more.
        If (ris And btnSost_Sost.Checked) Or (ris And keyState >= 4) Then Return False
        If row > nrighe Then Return False

        Return ris

    End Function


    Private Sub btnCondividi_Click(sender As Object, e As EventArgs) Handles btnCondividi.Click

        Condividi()

    End Sub

    Private Sub Condividi()

        On Error Resume Next

        ' The structure is saved first, so the export reads the stored record. A failed save stops
        ' the sharing.
        If Not Struttura_Registra() Then Exit Sub

        'Esporta l'elemento e poi lo invia
        Dim FileElemento As String = Path.Combine(Strumenti.Programma.Folder_Temp2(), "upload_elemento.xml")
        ' The temp file is deleted before writing so no data is left from an earlier export.
        If File.Exists(FileElemento) Then File.Delete(FileElemento)

        Dim Tipo As String
        Dim nome As String
        Dim hash As String
        Dim datiXML As String
        Dim nomeImm As String
        Dim note As String

        Dim Opaca As New Archivi.Elementi.Opaca(progettoCorrente, FolderTemp)
        ' The structure is read back from the archive by its id and then written as XML. The XML
        ' text becomes the upload payload.
        Opaca.RetrieveFromId(nomeDb, IDStruttura, True, Nothing)

        Using sw = New StreamWriter(FileElemento)

            Dim wr As New XmlTextWriter(sw)

            Opaca.WriteXml(wr)

            wr.Close()

        End Using

        nome = Opaca.Nome
        hash = Opaca.GUID
        note = Opaca.Note

        datiXML = File.ReadAllText(FileElemento)

        ' The type key is built from the upper-cased type, for example "Parete" gives
        ' "OPACA_PARETE".
        Tipo = "OPACA_" & Replace(cmbTipo.Text.ToUpper, "Vetro", "VETRO")


        ' A stored image path wins. Otherwise the default "opaca-<id>.bmp" in the image folder is
        ' tried, and a missing file gives an empty image string.
        If Opaca.Immagine <> "" Then
            nomeImm = Opaca.Immagine
        Else
            nomeImm = Path.Combine(Strumenti.Programma.Folder_Immagini, "opaca-" & Opaca.Id.ToString & ".bmp")
        End If

        Dim tipo2 As String = ""

        ' The category path comes from the combo index plus one, for example index 2 gives
        ' "Coperture/". The element's heat-loss direction is then appended.
        If SoloVetro Then
            tipo2 = "Elementi vetrati/"
        Else
            tipo2 = Choose(cmbTipo.SelectedIndex + 1, "Pareti", "Pavimenti", "Coperture", "Porte", "Cassonetti", "Soffitti") + "/"
        End If

        tipo2 = tipo2 & Opaca.DisperdeVerso

        If File.Exists(nomeImm) Then
            nomeImm = Immagini.EncodeImage(Immagini.CaricaImmagine(nomeImm))
        Else
            nomeImm = ""
        End If

' Without a saved email and password, the settings dialog opens on tab 4. After OK the login is
' loaded again, and after cancel the upload is abandoned.
LoginAgain:

        Dim username As String = String.Empty
        Dim password As String = String.Empty
        Dim gu As Boolean
        Dim name As String = String.Empty
        Dim surname As String = String.Empty
        Dim location As String = String.Empty
        Dim email As String = String.Empty

        Abilitazione.Cloud_CaricaInfoLogin(username, password, gu, name, surname, location, email, "")

        If username = "" Or password = "" Then

            MsgBox(My.Resources.Mancano_la_tua_email_e_passwor, MsgBoxStyle.Information, My.Resources.Attenzione)

            Using Form_Ig As New frmImpostazioniGenerali(frmImpostazioniGenerali.E_TAB.Calcolo)
                Form_Ig.TabControl1.SelectedIndex = 4
                If Form_Ig.ShowDialog = DialogResult.OK Then
                    GoTo LoginAgain
                End If
            End Using

            Exit Sub

        End If

        'Tipo NON va tradotta altrimenti la form non trova l'elemento da aggiornare!
        ctrCloud.Upload_DaEsterno(username, password, nome, hash, datiXML, Tipo, nomeImm, tipo2, note)


    End Sub

    Private Function MuroTrombe_ControlloOrientamento() As Boolean

        On Error Resume Next

        ' Index 0 or 1 is rejected with a message. Any other index, including -1 with nothing
        ' selected, passes.
        Select Case cmbOrientamento.SelectedIndex

            Case 0, 1 'NORD e Bianco
                MsgBox(My.Resources.Attenzione_L_orientamento_impo, MsgBoxStyle.Information, "TERMOLOG")
                Return False

            Case Else

        End Select

        Return True

    End Function

    Private Sub btnRisultatiTrombe_Click(sender As Object, e As EventArgs) Handles btnRisultatiTrombe.Click

        On Error Resume Next

        ' The results use the saved record, so the structure is saved first and reloaded by id.
        If Not Struttura_Registra() Then Exit Sub

        'Mostro la form generica e passo oggettoProgetto + la stuttura in Murotrombe
        Dim s As New Archivi.Elementi.Opaca(progettoCorrente, FolderTemp)
        s.RetrieveFromId(nomeDb, IDStruttura, False, Nothing)

        Using _Form As New frm_Risultati
            _Form.MostraRisultati_Murotrombe(progettoCorrente, s)

            _Form.ShowDialog()
        End Using

        s = Nothing


    End Sub

    Private Sub chkMuroTrombe_CheckedChanged(sender As Object, e As EventArgs) Handles chkMuroTrombe.CheckedChanged

        On Error Resume Next

        ' Visibility is updated before the Tag check, so it also follows a change made by code.
        btnRisultatiTrombe.Visible = chkMuroTrombe.Checked

        PanelMuroTrombe.Visible = chkMuroTrombe.Checked

        PanelOrientamento_Visibile()

        If chkMuroTrombe.Tag = "A" Then Exit Sub

        If chkMuroTrombe.Checked Then

            ' Empty Trombe inputs are set to "0" so the later calculations get numbers.
            If txtVv_sw.Text = "" Then
                txtVv_sw.Text = "0"
            End If

            If txtTInt.Text = "" Then
                txtTInt.Text = "0"
            End If

            If txtAc.Text = "" Then
                txtAc.Text = "0"
            End If

            txtVv_sw.Focus()

        End If

        ' Columns 10 and 11 are visible only while the Trombe wall is checked, and the direction
        ' combo is refilled to match the new state.
        foglio.HideCols.SetRange(10, 11, Not chkMuroTrombe.Checked)

        riempiComboVerso()

        Me.Refresh()


    End Sub

    Private Sub CENED_2_0_AvviaMotore()

        On Error Resume Next

        ' The engine is started only when it is not ready yet, so repeated calls do not start it
        ' again.
        If CENED20.ClCENED_Plus_2_0.isMotorePronto() = False Then

            CENED20.ClCENED_Plus_2_0.AvviaMotore(Me, False, True)

        End If

    End Sub

End Class
