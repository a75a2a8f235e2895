' Event handlers of the comparison control that build "after" structures from the "before"
' structure chosen in cmbPrima. They can create precalculated structures with a user-entered or
' incentive-limit transmittance, insulated versions and improved windows, or duplicate a structure
' through its editor dialog. The builders read per-item data from lists indexed in step with
' cmbPrima.Items (ListaIdPrima, ListaCPrima, ListaArea and others). Several of them also record
' each before/after pair in ListaDescPrima, ListaDescDopo, ListaIdPrima2 and ListaIdDopo2. After
' writing to the current relation database, each builder calls Strutture_RicaricaCombo with the
' new name so it is selected again. The remaining handlers keep pSostituzione in sync with the
' combos, switch the sort order, toggle options and draw borders.
Imports System.Data.SqlServerCe
Imports devDept.Eyeshot
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.dbBilancioEnergetico.dbGenerazione
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Elementi.DettagliCostruttivi
Imports TERMOLOG.Computi
Imports TERMOLOG.CTE
Imports TERMOLOG.IG
Imports TERMOLOG.Simulazioni
Imports TERMOLOG.Strumenti
Imports xls = Syncfusion.XlsIO

Partial Public Class ctrConfrontaIntervento
    Inherits UserControl

#Region "btn Finestre"

    ''' <summary>
    ''' Builds one precalculated structure with a transmittance typed by the user. The loop only
    ''' finds the index of the selected item, so at most one structure is created. Cancelling the
    ''' dialog leaves without writing anything, although the four pair lists have already been
    ''' cleared by then.
    ''' </summary>
    Private Sub btnTrasmittanzaUtente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrasmittanzaUtente.Click
        ' With On Error Resume Next a failing statement is skipped and the next one runs. For
        ' example, an index beyond one of the parallel lists leaves that Precalc field unassigned
        ' instead of stopping the handler.
        On Error Resume Next
        ' The four lists are rebuilt for this operation only, and entry k of each list belongs to
        ' the same before/after pair.
        ListaDescPrima.Clear()
        ListaDescDopo.Clear()
        ListaIdPrima2.Clear()
        ListaIdDopo2.Clear()

        Dim FRM As frmConfronta_Uutente = Nothing
        Dim HoChiestoU As Boolean
        Dim collCreate As New clCollezionePrecalcolate
        For I = 0 To cmbPrima.Items.Count - 1
            If cmbPrima.Items(I) IsNot cmbPrima.SelectedItem Then
                Continue For
            End If
            Dim Precalc As New Precalcolata(pProgettoCorrente, pFolderTemp)
            Precalc.NomeDB = Programma.Nome_dbRelazioneCorrente(pFolderTemp)
            Precalc.Anno_Struttura = pProgettoCorrente.annoDataDIA
            Precalc.DisperdeVerso = ListaDisperdeVerso(I)
            Precalc.Capacita = CSng(ListaCPrima(I))
            Precalc.Colore = ListaColorePrima(I)
            'Trasmittanza
            Select Case Strutture_SimulaCmbTipo()
                ' Only these six combo types assign a Tipo; any other result of
                ' Strutture_SimulaCmbTipo leaves Precalc.Tipo at whatever the constructor set.
                Case E_CMBTIPO.Parete
                    Precalc.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Parete

                Case E_CMBTIPO.Copertura
                    Precalc.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Copertura
                Case E_CMBTIPO.Porta
                    Precalc.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Porta
                Case E_CMBTIPO.Pavimento
                    Precalc.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Pavimento
                Case E_CMBTIPO.Cassonetto
                    Precalc.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Cassonetto
                Case E_CMBTIPO.Soffitto
                    Precalc.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Soffitto
            End Select
            ' HoChiestoU makes the dialog appear only for the first processed item. FRM stays
            ' alive so later items would reuse its text, and it is disposed after the loop.
            If Not HoChiestoU Then
                FRM = New frmConfronta_Uutente
                ' The dialog is prefilled with the structure's own limit to three decimals, e.g.
                ' 0.3 shows as "0.300".
                FRM.TextBox1.Text = Format(Precalc.Ulimite(), "0.000")
                If FRM.ShowDialog() <> DialogResult.OK Then
                    FRM.Dispose()
                    Exit Sub
                End If
            End If
            HoChiestoU = True
            Precalc.U = CDbl(FRM.TextBox1.Text)
            ' The periodic value is taken as half of U, e.g. U=0.30 gives Yie=0.15.
            Precalc.Yie = Precalc.U / 2
            ' Example: an item "Muro esterno" with U=0.3 becomes "Muro esterno (U=0.30)". This
            ' name is also what the combo reload looks up afterwards.
            Precalc.Nome = cmbPrima.Items(I).Text & " (U=" & Precalc.U.ToString("0.00") & ")"
            Precalc.Spessore = ListaSpessorePrima(I)
            Precalc.AreaImposta = ListaArea(I)
            Precalc.L = ListaLPrima(I)
            Precalc.H = ListaHPrima(I)
            ' The window handlers below skip any structure whose Percorso starts with this path,
            ' treating it as a provisional comparison object.
            Precalc.Percorso = Programma.Get_PercorsoStruttureConfronta()
            Precalc.Visibile = True
            Precalc.Insufflaggio = 1
            Precalc.Normalizza(CStr(Abilitazione.CodiceClienteStrong()))

            ' The before description and id come from the selected item, and the after pair uses
            ' the new name and the Id of Precalc.
            ListaDescPrima.Add(cmbPrima.Items(I).Text)
            ListaDescDopo.Add(Precalc.Nome)
            ListaIdPrima2.Add(ListaIdPrima(I))
            ListaIdDopo2.Add(Precalc.Id)

            collCreate.Add(Precalc)
        Next
        ' All structures are saved together by the collection. The combo is then reloaded on the
        ' first one's name, and Modificato marks the control as changed.
        If FRM IsNot Nothing Then FRM.Dispose()
        'salvo
        collCreate.WriteOnDB(Programma.Nome_dbRelazioneCorrente(pFolderTemp))
        'ricarico
        Strutture_RicaricaCombo(collCreate(0).Nome)
        Modificato = True
    End Sub
    ''' <summary>
    ''' Fixed thicknesses in centimetres; btnCappotto_Click below lets the user enter any positive
    ''' whole value.
    ''' </summary>
    Private Sub btnCappotto5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCappotto5.Click
        Strutture_CreaStrutturaCappotto(5)
    End Sub
    Private Sub btnCappotto10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCappotto10.Click
        Strutture_CreaStrutturaCappotto(10)
    End Sub
    Private Sub btnCappotto15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCappotto15.Click
        Strutture_CreaStrutturaCappotto(15)
    End Sub
    Private Sub btnCappotto_Click(sender As Object, e As EventArgs) Handles btnCappotto.Click
        On Error Resume Next
        ' The prompt suggests 20 cm. An empty reply, which InputBox also returns on Cancel, ends
        ' the handler silently.
        Dim res As String = InputBox(My.Resources.Spessore_in_centimetri_del_cap, My.Resources.Spessore_cappotto, "20")
        If res = "" Then Exit Sub
        If Not IsNumeric(res) Then
            MsgBox(My.Resources.Valore_non_numerico, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Exit Sub
        End If
        ' Any decimal part is cut at the first comma or dot, so only whole centimetres pass. For
        ' example, "12,7" becomes "12", and "0,5" becomes "0", which the check below then rejects.
        If res.Contains(",") Then
            res = res.Substring(0, res.IndexOf(","))
        End If
        If res.Contains(".") Then
            res = res.Substring(0, res.IndexOf("."))
        End If
        Dim spess As Single = CSng(res)
        If spess <= 0.0! Then
            MsgBox(My.Resources.Valore_non_accettabile, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
            Exit Sub
        End If

        Strutture_CreaStrutturaCappotto(spess)

    End Sub

    ''' <summary>
    ''' Shared by the "selected" and "all" buttons. The sender sets chkTutteFinestre, which decides
    ''' whether every item or only the selected one is processed. One incentive limit U is computed
    ''' from the window type and the upper-cased climate zone letter and used for every window. Each
    ''' window is loaded by id, improved by MiglioraFinestra, written and recorded as a pair.
    ''' NomeNuovaFinestra keeps the last written name, or stays empty if none was written.
    ''' </summary>
    Private Sub btnFinestraContoTermico_Click(sender As Object, e As EventArgs) Handles btnFinestraContoTermicoSel.Click, btnFinestraContoTermicoTutte.Click
        On Error Resume Next
        chkTutteFinestre.Checked = (sender Is btnFinestraContoTermicoTutte)
        Dim NomeNuovaFinestra As String = String.Empty
        ListaDescPrima.Clear()
        ListaDescDopo.Clear()
        ListaIdPrima2.Clear()
        ListaIdDopo2.Clear()
        Dim U As Double = clVerificheIncentivi.ULimite_ContoTermico(certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA, Comune.DaIndexAZona(pProgettoCorrente.istanzaComune.ZonaClimatica_INDICE).ToUpper)
        Dim PercorsoOggetti As String = Programma.Get_PercorsoStruttureConfronta()
        For I = 0 To cmbPrima.Items.Count - 1
            If cmbPrima.Items(I) IsNot cmbPrima.SelectedItem AndAlso Not chkTutteFinestre.Checked Then
                Continue For
            End If
            Dim F As New Finestra(Programma.Nome_dbRelazioneCorrente(pFolderTemp), pProgettoCorrente, pFolderTemp)
            F.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(pFolderTemp), ListaIdPrima(I), Nothing)
            ' A window already created as a comparison object lives under the comparison path and
            ' is not improved again.
            If F.Percorso.StartsWith(PercorsoOggetti) Then
                'è un oggetto provvisorio
                Continue For
            End If
            MiglioraFinestra(F, U, cmbPrima.Items(I).Text, ListaDisperdeVerso(I))
            F.writeOnDB(Programma.Nome_dbRelazioneCorrente(pFolderTemp), False, False, False, Nothing)
            NomeNuovaFinestra = F.Nome
            ListaDescPrima.Add(cmbPrima.Items(I).Text)
            ListaDescDopo.Add(F.Nome)
            ListaIdPrima2.Add(ListaIdPrima(I))
            ListaIdDopo2.Add(F.Id)
            F = Nothing
        Next
        Strutture_RicaricaCombo(NomeNuovaFinestra)
        Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(pFolderTemp, pProgettoCorrente, True)
    End Sub
    ''' <summary>
    ''' Like the incentive-limit handler, but U is asked from the user once, at the first window
    ''' that is not provisional. U=0 serves as the "not yet asked" marker.
    ''' </summary>
    Private Sub btnFinestraUtente_Click(sender As Object, e As EventArgs) Handles btnFinestraUtenteSel.Click, btnFinestraUtenteTutte.Click
        On Error Resume Next
        chkTutteFinestre.Checked = (sender Is btnFinestraUtenteTutte)
        ListaDescPrima.Clear()
        ListaDescDopo.Clear()
        ListaIdPrima2.Clear()
        ListaIdDopo2.Clear()
        Dim NomeNuovaFinestra As String = String.Empty
        Dim U As Double
        Dim PercorsoOggetti As String = Programma.Get_PercorsoStruttureConfronta()
        For I = 0 To cmbPrima.Items.Count - 1
            If cmbPrima.Items(I) IsNot cmbPrima.SelectedItem AndAlso Not chkTutteFinestre.Checked Then
                Continue For
            End If
            Dim F As New Finestra(Programma.Nome_dbRelazioneCorrente(pFolderTemp), pProgettoCorrente, pFolderTemp)
            F.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(pFolderTemp), ListaIdPrima(I), Nothing)
            If F.Percorso.StartsWith(PercorsoOggetti) Then
                'è un oggetto provvisorio
                Continue For
            End If
            ' Cancelling exits the loop before any window is written, so U stays 0 and the reload
            ' below is skipped. An entered 0 also keeps the marker, so the dialog reappears for
            ' the next window and the reload is skipped.
            If U = 0 Then
                Using FRM As New frmConfronta_Uutente
                    ' The Double limit is put into the text box by implicit conversion, using the
                    ' current culture's format.
                    FRM.TextBox1.Text = clVerificheIncentivi.ULimite_ContoTermico(certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA, Comune.DaIndexAZona(pProgettoCorrente.istanzaComune.ZonaClimatica_INDICE).ToUpper)
                    If FRM.ShowDialog() = DialogResult.OK Then
                        U = CDbl(FRM.TextBox1.Text)
                    Else
                        Exit For
                    End If
                End Using
            End If
            MiglioraFinestra(F, U, cmbPrima.Items(I).Text, ListaDisperdeVerso(I))
            F.writeOnDB(Programma.Nome_dbRelazioneCorrente(pFolderTemp), False, False, False, Nothing)
            NomeNuovaFinestra = F.Nome
            ListaDescPrima.Add(cmbPrima.Items(I).Text)
            ListaDescDopo.Add(F.Nome)
            ListaIdPrima2.Add(ListaIdPrima(I))
            ListaIdDopo2.Add(F.Id)
            F = Nothing
        Next
        If U > 0.0# Then
            Strutture_RicaricaCombo(NomeNuovaFinestra)
            Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(pFolderTemp, pProgettoCorrente, True)
        End If
    End Sub
    ''' <summary>
    ''' Unlike the two handlers above, each window is improved to its own Ulimite(), so different
    ''' windows may get different targets.
    ''' </summary>
    Private Sub btnFinestraNormativa_Click(sender As Object, e As EventArgs) Handles btnFinestraNormativaSel.Click, btnFinestraNormativaTutte.Click
        On Error Resume Next
        chkTutteFinestre.Checked = (sender Is btnFinestraNormativaTutte)
        ListaDescPrima.Clear()
        ListaDescDopo.Clear()
        ListaIdPrima2.Clear()
        ListaIdDopo2.Clear()
        Dim PercorsoOggetti As String = Programma.Get_PercorsoStruttureConfronta()
        Dim NomeNuovaFinestra As String = String.Empty
        For I = 0 To cmbPrima.Items.Count - 1
            If cmbPrima.Items(I) IsNot cmbPrima.SelectedItem AndAlso Not chkTutteFinestre.Checked Then
                Continue For
            End If
            Dim F As New Finestra(Programma.Nome_dbRelazioneCorrente(pFolderTemp), pProgettoCorrente, pFolderTemp)
            F.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(pFolderTemp), ListaIdPrima(I), Nothing)
            If F.Percorso.StartsWith(PercorsoOggetti) Then
                'è un oggetto provvisorio
                Continue For
            End If
            MiglioraFinestra(F, F.Ulimite(), cmbPrima.Items(I).Text, ListaDisperdeVerso(I))
            F.writeOnDB(Programma.Nome_dbRelazioneCorrente(pFolderTemp), False, False, False, Nothing)
            NomeNuovaFinestra = F.Nome
            ListaDescPrima.Add(cmbPrima.Items(I).Text)
            ListaDescDopo.Add(F.Nome)
            ListaIdPrima2.Add(ListaIdPrima(I))
            ListaIdDopo2.Add(F.Id)
            F = Nothing
        Next
        Strutture_RicaricaCombo(NomeNuovaFinestra)
        Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(pFolderTemp, pProgettoCorrente, True)
    End Sub

    ''' <summary>
    ''' Opens the editor of the selected before structure in improvement mode. The type chooses the
    ''' form: numeric types up to 3 or from 7 up use frm_Progetta, and Serramento uses
    ''' frm_FinestraNew prepared for copying. Any other type opens nothing but still reloads the
    ''' combos.
    ''' </summary>
    Private Sub btnDuplica_Click(sender As Object, e As EventArgs) Handles btnDuplica.Click
        On Error Resume Next
        ' The default keeps the current cmbDopo selection, so closing the editor without saving
        ' reselects the same after structure.
        Dim NomeNuovaStruttura As String = cmbDopo.SelectedItem.Text
        Dim Dove = Programma.Nome_dbRelazioneCorrente(pFolderTemp)
        Dim IdVecchia As Integer = ListaIdPrima(cmbPrima.SelectedIndex)
        ' An id of 0 or less means no stored before structure is selected, and the user is asked
        ' to pick one.
        If IdVecchia > 0 Then
            If Strutture_SimulaCmbTipo() <= 3 Or Strutture_SimulaCmbTipo() >= 7 Then
                Dim FRM As New frm_Progetta(pFolderTemp, IdVecchia, "", Dove, pProgettoCorrente, Me.ParentForm, False, Nothing, False, Nothing, "", "")

                FRM.DevoMigliorare = True
                FRM.ShowDialog()
                If FRM.HoRegistrato_Cancellato_Qualcosa Then
                    NomeNuovaStruttura = FRM.txtNome.Text
                End If
                FRM.Dispose()

            ElseIf Strutture_SimulaCmbTipo() = E_CMBTIPO.Serramento Then

                Dim FRM As New frm_FinestraNew(False, IdVecchia, pEdificio, pProgettoCorrente, Me.ParentForm, False, pFolderTemp, Nothing)
                FRM.PreparaPerCopia()
                FRM.DevoMigliorare = True
                FRM.ShowDialog()
                If FRM.HoRegistrato_Cancellato_Qualcosa Then
                    NomeNuovaStruttura = FRM.txtNome.Text
                End If
                FRM.Dispose()
            End If
            Strutture_RicaricaCombo(NomeNuovaStruttura)
            Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(pFolderTemp, pProgettoCorrente, True)
        Else
            MsgBox(My.Resources.Seleziona_la_struttura_da_sost, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        End If
    End Sub

#End Region

    Private Sub cmbTipoINtervento_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoIntervento.SelectedIndexChanged
        ' Mostra runs first so the control reflects the new intervention type before the
        ' description and event.
        On Error Resume Next

        'definisco che voce è
        Mostra()

        ' The combo text fills the description only when it is blank, so text the user typed is
        ' kept.
        If txtDescrizioneSostituzione.Text.Trim = "" Then
            txtDescrizioneSostituzione.Text = cmbTipoIntervento.Text
        End If
        Modificato = True

        RaiseEvent CambiatoTipoREN()

    End Sub
    ''' <summary>
    ''' crea una struttura precalcolata della trasm limite contotermico 
    ''' </summary>
    Private Sub btnContoTermico_Click(sender As Object, e As EventArgs) Handles btnContoTermico.Click
        On Error Resume Next
        ' Creates one precalculated structure for the selected item whose U is the incentive limit
        ' for its type and climate zone. It is written directly, and it sets no Colore and leaves
        ' the four pair lists untouched.
        Dim Precalc As New Precalcolata(pProgettoCorrente, pFolderTemp)
        Precalc.NomeDB = Programma.Nome_dbRelazioneCorrente(pFolderTemp)
        Precalc.Anno_Struttura = pProgettoCorrente.annoDataDIA
        Precalc.DisperdeVerso = ListaDisperdeVerso(cmbPrima.SelectedIndex)

        ' Types outside these six assign neither Tipo nor U, so the structure is built with their
        ' initial values.
        Select Case Strutture_SimulaCmbTipo()
            Case E_CMBTIPO.Parete
                Precalc.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Parete
                Precalc.U = clVerificheIncentivi.ULimite_ContoTermico(certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, Comune.DaIndexAZona(pProgettoCorrente.istanzaComune.ZonaClimatica_INDICE).ToUpper)

            Case E_CMBTIPO.Copertura
                Precalc.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Copertura
                Precalc.U = clVerificheIncentivi.ULimite_ContoTermico(certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, Comune.DaIndexAZona(pProgettoCorrente.istanzaComune.ZonaClimatica_INDICE).ToUpper)
            Case E_CMBTIPO.Porta
                Precalc.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Porta
                Precalc.U = clVerificheIncentivi.ULimite_ContoTermico(certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PORTA, Comune.DaIndexAZona(pProgettoCorrente.istanzaComune.ZonaClimatica_INDICE).ToUpper)
            Case E_CMBTIPO.Pavimento
                Precalc.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Pavimento
                ' A floor is checked against the limit for structures towards the ground.
                Precalc.U = clVerificheIncentivi.ULimite_ContoTermico(certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO, Comune.DaIndexAZona(pProgettoCorrente.istanzaComune.ZonaClimatica_INDICE).ToUpper)
            Case E_CMBTIPO.Cassonetto
                Precalc.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Cassonetto
                Precalc.U = clVerificheIncentivi.ULimite_ContoTermico(certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO, Comune.DaIndexAZona(pProgettoCorrente.istanzaComune.ZonaClimatica_INDICE).ToUpper)
            Case E_CMBTIPO.Soffitto
                Precalc.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.Soffitto
                Precalc.U = clVerificheIncentivi.ULimite_ContoTermico(certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO, Comune.DaIndexAZona(pProgettoCorrente.istanzaComune.ZonaClimatica_INDICE).ToUpper)
        End Select
        Precalc.Capacita = CSng(ListaCPrima(cmbPrima.SelectedIndex))
        ' As in btnTrasmittanzaUtente_Click, Yie is half of U and the name carries U to two
        ' decimals.
        Precalc.Yie = Precalc.U / 2
        Precalc.Nome = cmbPrima.SelectedItem.Text & " (U=" & Precalc.U.ToString("0.00") & ")"
        Precalc.Spessore = ListaSpessorePrima(cmbPrima.SelectedIndex)
        Precalc.AreaImposta = ListaArea(cmbPrima.SelectedIndex)
        Precalc.L = ListaLPrima(cmbPrima.SelectedIndex)
        Precalc.H = ListaHPrima(cmbPrima.SelectedIndex)
        Precalc.Percorso = Programma.Get_PercorsoStruttureConfronta()
        Precalc.Visibile = True
        Precalc.Insufflaggio = 1
        Precalc.Normalizza(CStr(Abilitazione.CodiceClienteStrong()))
        Precalc.writeOnDB(Precalc.NomeDB, False, False, Nothing)
        Strutture_RicaricaCombo(Precalc.Nome)
        Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(pFolderTemp, pProgettoCorrente, True)
        Modificato = True

    End Sub

    Private Sub ctrConfrontaIntervento_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        ' Width-1 and Height-1 keep the right and bottom edges of the border inside the client
        ' area.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Width - 1, Height - 1)
    End Sub

    Private Sub LinkLabelAccumuloGeneratore_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelAccumuloGeneratore.LinkClicked
        ' The current storage data are stored first so the dialog sees up-to-date values.
        On Error Resume Next
        'intanto salvo dati vecchi
        AggiornaRecordCentrale_Accumulo()

        ' Finds the first Puffer storage whose Stato matches pStatoImpianto. The dialog receives
        ' its position in pEdificio.Accumuli, not an id. If none matches, nothing is shown.
        Dim AccuCaldaia As Integer = -1
        For i = 0 To pEdificio.Accumuli.Count - 1
            If pEdificio.Accumuli(i).Stato = pStatoImpianto Then
                If pEdificio.Accumuli(i).Tipo = cl_Accumulo.E_TIPO.Puffer Then
                    AccuCaldaia = i
                    Exit For
                End If
            End If
        Next
        If AccuCaldaia <> -1 Then
            Using FRM As New frmConfronta_Accumulo
                FRM.idAccumulo = AccuCaldaia
                FRM.ShowDialog()
            End Using
        End If
    End Sub

    Private Sub chkAccumuloGeneratore_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAccumuloGeneratore.CheckedChanged
        On Error Resume Next
        ' The storage link is only reachable while the option is checked.
        LinkLabelAccumuloGeneratore.Visible = chkAccumuloGeneratore.Checked
    End Sub


    ''' <summary>
    ''' Handles commits on both combos. Each selected index is mapped through its id list into
    ''' pSostituzione, an index of -1 is left untouched, and the intervention is then simulated
    ''' again.
    ''' </summary>
    Private Sub cmbPrima_itemSelected() Handles cmbDopo.SelectionChangeCommitted, cmbPrima.SelectionChangeCommitted
        On Error Resume Next
        If cmbPrima.SelectedIndex <> -1 Then
            pSostituzione.IdPrima = ListaIdPrima(cmbPrima.SelectedIndex)
        End If
        If cmbDopo.SelectedIndex <> -1 Then
            pSostituzione.IdDopo = ListaIdDopo(cmbDopo.SelectedIndex)
        End If
        Strutture_SimulaIntervento()
        Modificato = True
    End Sub

    ''' <summary>
    ''' chkOrdinaNome and chkOrdinaU behave as a radio pair. Clicking the already-checked one only
    ''' refreshes the tooltip, without sorting or saving again. While btnOrdina.Tag is "A" the click
    ''' is ignored entirely.
    ''' </summary>
    Private Sub ButtonItem13_Click(sender As Object, e As EventArgs) Handles chkOrdinaNome.Click
        On Error Resume Next
        If btnOrdina.Tag = "A" Then Exit Sub
        If Not chkOrdinaNome.Checked Then
            chkOrdinaNome.Checked = True
            chkOrdinaU.Checked = False
            Strutture_Mostra_StruttureNeiCombo()
            SalvaOrdinamento()
        End If
        btnOrdina.Tooltip = My.Resources.Ordina_alfabeticamente_per_nom

    End Sub

    ''' <summary>
    ''' Sort by transmittance; the logic mirrors the name sort above with the two options swapped.
    ''' </summary>
    Private Sub ButtonItem14_Click(sender As Object, e As EventArgs) Handles chkOrdinaU.Click
        On Error Resume Next
        If btnOrdina.Tag = "A" Then Exit Sub
        If Not chkOrdinaU.Checked Then
            chkOrdinaU.Checked = True
            chkOrdinaNome.Checked = False
            Strutture_Mostra_StruttureNeiCombo()
            SalvaOrdinamento()
        End If
        btnOrdina.Tooltip = My.Resources.Ordina_per_trasmittanza_decres

    End Sub

    ''' <summary>
    ''' Removing the structure replaces nothing, so the after combo and the colour option are
    ''' disabled and colour is unchecked. Unchecking enables them again without restoring the
    ''' colour.
    ''' </summary>
    Private Sub chkEliminaStruttura_CheckedChanged(sender As Object, e As EventArgs) Handles chkEliminaStruttura.CheckedChanged
        If chkEliminaStruttura.Checked Then chkColore.Checked = False
        cmbDopo.Enabled = Not chkEliminaStruttura.Checked
        chkColore.Enabled = Not chkEliminaStruttura.Checked
        Strutture_SimulaIntervento()
        Modificato = True
    End Sub

    Private Sub LinkLabelTravilog_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelTravilog.LinkClicked
        ' The link's Tag selects the module created for the current project; any other Tag does
        ' nothing.
        If LinkLabelTravilog.Tag = "Rinforzi" Then
            Dim p As New gestioneFileTitanium()
            p.crea(gestioneFileTitanium.E_MODULO_TRAVILOG.RINFORZI_TIRANTE, pProgettoCorrente, "", True)

        ElseIf LinkLabelTravilog.Tag = "Solai" Then
            Dim p As New gestioneFileTitanium()
            p.crea(gestioneFileTitanium.E_MODULO_TRAVILOG.RINFORZI_SOLAIO, pProgettoCorrente, "", True)
        End If
    End Sub

    Private Sub PanelBACSCosto_Paint(sender As Object, e As PaintEventArgs) Handles PanelBACSCosto.Paint
        ' Draws a silver separator along the top edge of the cost panel.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, PanelBACSCosto.Width, 0)
    End Sub

End Class
