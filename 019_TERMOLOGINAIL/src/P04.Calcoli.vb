' Calculation and event logic for the P04 page: it totals the power and pressure of the P03
' generators listed in P04_Rif_Gen, fills vessel and relief-valve fields from the database, and
' computes minimum pipe diameters, open-vessel volume and minimum discharge flow. Most handlers
' first call Registra() to copy the controls into the shared dati dictionary and then read from
' dati, so that call must come first or the values read are stale. Ticking a calculation shows its
' panel, disables the matching summary field and recomputes. The TextChanged handlers copy real
' values into those summary fields and turn a field orange when it falls below the computed
' minimum. Pipe, vessel and valve dialogs receive dati, and on OK the page is redrawn with
' Mostra().
Imports TERMOLOG.Strumenti
Imports log = RensaTra.Logging
Imports myutil = RensaTra.Stringhe
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.ArchivioGenerale

Partial Public Class P04
    Inherits System.Windows.Forms.UserControl

    'Private P04_buf_dVA_tm, P04_buf_dQTS, P04_buf_dQTCarico, P04_buf_dVA_VolVero, P04_buf_dDveroTS, P04_buf_dDveroTCarico, P04_buf_dVA_VolVA, P04_buf_dDminTS, P04_buf_dDminTCarico, P04_buf_dPgn As String ' repeat of P04.Inizializza.vb

    Public Sub recuperaDatiGeneratori()
        ' The selection is a comma-separated list of 1-based generator numbers, as written by
        ' P04_Rif_Gen_Click.
        Dim sels As String = P04_Rif_Gen.Text
        Dim selez() As String = sels.Split(",")
        Dim potTot As Double = 0
        Dim pFab As Double = 0

        Dim dP09 As Dictionary(Of String, String)
        Dim conta As Integer
        Dim selVaso As String = ""

        ' Index 0 is read only to get conta, the number of stored P03 pages, and the P03_selVaso
        ' value from the first page.
        dP09 = leggiTabella("P03", 0, conta)     'leggo la prima tabella
        Dim buf_dPgn As Double = 0
        Dim primo As Boolean = True
        selVaso = dP09.Item("P03_selVaso")
        For i As Integer = 0 To selez.Length - 1
            Try
                ' Val parses with "." as the decimal separator whatever the culture, so commas are
                ' turned into dots. Numbers outside 1..conta are skipped: with three pages,
                ' "0,2,5" keeps only 2.
                If Val(selez(i).Replace(",", ".")) > 0 And Val(selez(i).Replace(",", ".")) <= conta Then
                    ' The number is turned into a 0-based page index. The -1 passed for conta is a
                    ' throwaway, because this is not the -1 index that reads the whole table.
                    Dim dP08 As Dictionary(Of String, String) = leggiTabella("P03", selez(i) - 1, -1)
                    potTot = potTot + Val(dP08.Item("P03_PotUtile01").Replace(",", "."))
                    Dim dfp As Double = Val(dP08.Item("P03_PresFab01").Replace(",", "."))
                    ' The first valid entry fixes pFab, the pressure stored as P04_dPgn. buf_dPgn keeps
                    ' the lowest pressure among the selected generators. For "1,3" with pressures
                    ' 5 and 3, pFab is 5 and buf_dPgn is 3.
                    If primo Then
                        pFab = dfp
                        buf_dPgn = dfp
                        primo = False

                    Else
                        If dfp < buf_dPgn Then
                            buf_dPgn = dfp
                        End If
                    End If
                End If

            Catch

            End Try
        Next

        ' ToString follows the current culture and can give a comma decimal, so the text is
        ' normalised to a dot before both Val and storage in dati.
        Dim Str As String = potTot.ToString.Replace(",", ".")
        Me.P04_VC_PotGlob.Value = Val(Str)
        ' The stored vessel type is 1-based and SelectedIndex is 0-based, so "1" selects the first
        ' entry.
        Me.P04_selVaso.SelectedIndex = Val(selVaso) - 1
        dati.Item("P04_VC_PotGlob") = Str
        dati.Item("P04_selVaso") = selVaso
        ' pFab comes from the first valid generator and buf_dPgn is the minimum. The two keys can
        ' differ when the pressures differ.
        dati.Item("P04_dPgn") = pFab.ToString.Replace(",", ".")
        dati.Item("P04_buf_dPgn") = buf_dPgn.ToString.Replace(",", ".")
        Me.P04_buf_dPgn = buf_dPgn.ToString.Replace(",", ".")
    End Sub

    ''' <summary>
    ''' Returns one page as a string dictionary. With indice -1 it reads the table through cl_inail
    ''' and leaves conta untouched. Otherwise it takes entry indice from paginemultiple and sets
    ''' conta to that table's entry count, or to 0 when the table or the index is absent.
    ''' </summary>
    Private Function leggiTabella(tabella As String, indice As Integer, ByRef conta As Integer) As Dictionary(Of String, String)
        Dim tab As String = tabella & ".html"
        'Funzione di supporto per creare un oggetto da una delle diverse pagine
        Dim inail1 As cl_inail = cl_inail.IstanzaINAIL
        Dim Str As String = ""
        If indice = -1 Then
            Str = inail1.ReadTable(tabella)
        Else
            If paginemultiple.ContainsKey(tab) Then
                If paginemultiple.Item(tab).Count > indice Then
                    conta = paginemultiple.Item(tab).Count
                    ' Serializing and then deserializing gives a new dictionary, so changes to the
                    ' result don't alter the page held in paginemultiple.
                    Str = Newtonsoft.Json.JsonConvert.SerializeObject(paginemultiple.Item(tab).Item(indice))
                Else
                    conta = 0
                    Str = ""
                End If
            Else
                conta = 0
                Str = ""
            End If
        End If
        ' The type name resolves to Dictionary(Of String, String), so the JSON comes back as
        ' string keys and string values.
        Return Newtonsoft.Json.JsonConvert.DeserializeObject(Str, Type.GetType("System.Collections.Generic.Dictionary`2[System.String,System.String]"))
    End Function

    Private Sub scegliVaso()
        ' A result of zero or less means nothing was chosen, and the fields stay as they were.
        Dim x As Integer = Inail.helperInail.SelezionaVaso()
        If x <= 0 Then Return
        Dim vas As New Archivi.Elementi.VasoEspansione
        If Not vas.RetrieveFromDb(x, Strumenti.Programma.Nome_db()) Then Return
        Dim prod As New Archivi.Elementi.Produttore
        ' The manufacturer lookup result isn't checked, so the name shown is whatever
        ' RagioneSociale holds afterwards.
        prod.RetrieveFromDb(vas.IDProduttore, Strumenti.Programma.Nome_db())

        ' vas.Tipo is 1-based and is mapped onto the combo's 0-based index.
        P04_selVaso_VC.SelectedIndex = CInt(vas.Tipo) - 1
        P04_VC_Fabbricante.Text = prod.RagioneSociale
        P04_VC_Modello.Text = vas.Nome
    End Sub

    Private Sub TS_Calcola()
        ' Any runtime error, such as a non-numeric control value, moves on to the next statement
        ' instead of stopping the calculation.
        On Error Resume Next

        'Eseguo il calcolo della Verifica
        'Utilizza le tecniche minime prescritte dal fabbricante R.33-401
        Dim dQT As Double = 0
        If Me.P04_dQT.Text <> "" Then
            dQT = Me.P04_dQT.Value
        End If
        ' The minimum diameter is 15 + 1.4·√power, with a floor of 18. For a power of 100: 15 + 14
        ' = 29. For a power of 4: 15 + 2.8 = 17.8, which is raised to 18.
        Dim dQT1 As Double = 15 + 1.4 * Math.Sqrt(dQT)
        If dQT1 < 18 Then
            dQT1 = 18
        End If
        Me.P04_dDminT.Value = dQT1

        ' The real diameter is flagged orange when it is smaller than the computed minimum.
        If Me.P04_dDveroT.Value < Me.P04_dDminT.Value Then
            P04_dDveroT.BackColor = Color.Orange
        Else
            P04_dDveroT.BackColor = Color.White
        End If
    End Sub

    Private Sub TCarico_Calcola()
        On Error Resume Next

        'Eseguo il calcolo della Verifica
        'Utilizza le tecniche minime prescritte dal fabbricante R.33-401
        Dim dQT_2 As Double = 0
        If Me.P04_dQT_2.Text <> "" Then
            dQT_2 = Me.P04_dQT_2.Value
        End If
        ' Same rule as the safety pipe but with a coefficient of 1. For 100: 15 + 10 = 25. For 4:
        ' 17, raised to 18.
        Dim dQT2 As Double = 15 + (1 * Math.Sqrt(dQT_2))
        If dQT2 < 18 Then
            dQT2 = 18
        End If
        Me.P04_dDminT_2.Value = dQT2

        If Me.P04_dDveroT_2.Value < Me.P04_dDminT_2.Value Then
            P04_dDveroT_2.BackColor = Color.Orange
        Else
            P04_dDveroT_2.BackColor = Color.White
        End If
    End Sub

    Private Sub VA_Calcola()
        On Error Resume Next
        'R.33-232
        Dim CaV As Double = 0
        If Me.P04_Cont_Acqua.Text <> "" Then
            CaV = Me.P04_Cont_Acqua.Value
        End If

        Dim VA_tmV As Double = 0
        If Me.P04_dVA_tm.Text <> "" Then
            VA_tmV = Me.P04_dVA_tm.Value
        End If

        ' Required volume = water content × (0.31 + 0.00039·t²) / 100. For 1000 and t = 90:
        ' 0.00039·8100 = 3.159, plus 0.31 is 3.469, times 1000 is 3469, divided by 100 is 34.69.
        Dim dVA_VolVA = (CaV * (0.31 + (0.00039 * (VA_tmV ^ 2)))) / 100
        Me.P04_dVA_VolVA.Value = dVA_VolVA
    End Sub

    Private Sub Scarico_Calcola()
        On Error Resume Next

        '''''''''''''''''''''''''''''''''''
        ''''Valvola di Sicurezza'''''''
        '''''''''''''''''''''''''''''''''''
        'Eseguo il calcolo della Verifica Valvola Scarico Termico
        'Utilizza le tecniche cosigliate del fabbricante:STANDARD P.E.D e certe ditte R.33-402
        Dim dQScarico As Double = Me.P04_dQScarico.Value
        'SCRITTURA PER IDENTIFICARE SE IL GENERATORE OGGETTO DEL CALCOLO VA AD
        'ACQUA SURRISCALDATA O A VAPORE E CALCOLARE DI CONSEGUENZA LA SUA PORTATA
        Dim dQminScarico As Double
        Dim sel_VSCrei As String = ""
        ' The selector is read from dati and not from the combo, so callers run Registra() first.
        ' If the key is missing the value stays "" and the second divisor is used.
        dati.TryGetValue("P04_sel_VSCrei", sel_VSCrei)

        ' "002" divides by 0.093 and any other value by 0.029. A value of 93 gives 1000 in the
        ' first case and about 3206.897 in the second.
        If sel_VSCrei = "002" Then
            dQminScarico = dQScarico / 0.093
        Else
            dQminScarico = dQScarico / 0.029
        End If
        ' The minimum is written as text with three decimals in "N" format, which also adds group
        ' separators.
        Me.P04_QminScarico.Value = dQminScarico.ToString("N3")

        If Me.P04_QScaricoVera.Value < Me.P04_QminScarico.Value Then
            P04_QScaricoVera.BackColor = Color.Orange
        Else
            P04_QScaricoVera.BackColor = Color.White
        End If
    End Sub


    Private Sub scegliValvola()
        Dim x As Integer = Inail.helperInail.SelezionaValvola()
        If x <= 0 Then Return
        Dim vas As New Archivi.Elementi.ValvolaSicurezza
        ' If the valve id isn't found nothing changes. Otherwise the valve's flow is shown with up
        ' to two decimals.
        If Not vas.RetrieveFromDb(x, Strumenti.Programma.Nome_db()) Then Return
        Dim prod As New Archivi.Elementi.Produttore
        prod.RetrieveFromDb(vas.IDProduttore, Strumenti.Programma.Nome_db())

        P04_QScaricoVera.Text = vas.PorataScarico.ToString("#.##")
        P04_MarcaValvScarT.Text = prod.RagioneSociale
        P04_ModelloValvScarT.Text = vas.Nome
    End Sub

    ''' <summary>
    ''' Runs on both a vessel-type change and a manufacturer change. It clears the model and, for a
    ''' manufacturer known in dictProdVaso, reloads the models that match brand, type and capacity.
    ''' </summary>
    Private Sub P04_VC_Fabbricante_TextChanged(sender As Object, e As EventArgs) Handles P04_selVaso_VC.SelectedIndexChanged, P04_VC_Fabbricante.TextChanged
        P04_VC_Modello.Items.Clear()
        P04_VC_Modello.Text = ""
        If dictProdVaso.ContainsKey(P04_VC_Fabbricante.Text) Then
            Dim cap As Single = 0
            ' An empty capacity field leaves cap at 0 for the query.
            If P04_VC_CapTot.Text <> "" Then cap = Val(P04_VC_CapTot.Text)
            ' The default of 2 is kept when the type index is neither 0 nor 1.
            Dim tipoVaso As Byte = 2
            Select Case Me.P04_selVaso_VC.SelectedIndex
                Case 0
                    tipoVaso = VasoEspansione.TipoVasoEspansione.Aperto
                Case 1
                    tipoVaso = VasoEspansione.TipoVasoEspansione.Chiuso
            End Select

            Dim acsc As New System.Windows.Forms.AutoCompleteStringCollection
            Dim dtVasi As Data.DataTable = DAVasiEspansione.GetVasiPerMarcaTipoCapacita(Strumenti.Programma.Nome_db(), P04_VC_Fabbricante.Text, CType(tipoVaso, Archivi.Elementi.VasoEspansione.TipoVasoEspansione), cap)
            P04_VC_Modello.Items.Clear()
            For Each dr As Data.DataRow In dtVasi.Rows
                acsc.Add(dr.Item("Nome"))
                ' Each model name goes both into the drop-down items and into the autocomplete
                ' list. The first match is then preselected.
                P04_VC_Modello.Items.Add(dr.Item("Nome"))
            Next
            P04_VC_Modello.AutoCompleteSource = AutoCompleteSource.CustomSource
            P04_VC_Modello.AutoCompleteCustomSource = acsc
            P04_VC_Modello.AutoCompleteMode = AutoCompleteMode.Suggest

            If acsc.Count > 0 Then P04_VC_Modello.Text = acsc.Item(0)
        End If
    End Sub

    Private Sub P04_selVaso_SelectedIndexChanged(sender As Object, e As EventArgs) Handles P04_selVaso.SelectedIndexChanged
        ' Index 0 shows the open-vessel panel, and any other index, including -1, shows the
        ' closed-vessel panel.
        If Me.P04_selVaso.SelectedIndex = 0 Then
            ExpVasoEspansioneAperto.Visible = True
            ExpVasoEspansioneChiuso.Visible = False
        Else
            ExpVasoEspansioneAperto.Visible = False
            ExpVasoEspansioneChiuso.Visible = True
        End If
    End Sub


    Private Sub ButtonX3_Click(sender As Object, e As EventArgs) Handles ButCalcTuboSic.Click
        ' Registra() refreshes dati so the dialog works on the page's current values.
        dati = Registra()
        Dim fVT As New frmDimTubo(dati, "sicurezza")
        fVT.ShowDialog()
        If fVT.premutoOk Then
            Mostra()
        End If
        ' Forms shown with ShowDialog are not disposed on close, so each handler disposes its
        ' dialog.
        fVT.Dispose()
    End Sub

    Private Sub ButCalcTuboCar_Click(sender As Object, e As EventArgs) Handles ButCalcTuboCar.Click
        dati = Registra()
        Dim fVT As New frmDimTubo(dati, "carico")
        fVT.ShowDialog()
        If fVT.premutoOk Then
            Mostra()
        End If
        fVT.Dispose()
    End Sub

    Private Sub ButtonX2_Click(sender As Object, e As EventArgs) Handles ButtonX2.Click
        dati = Registra()
        Dim fVT As New frmDimVasoAperto(dati)
        fVT.ShowDialog()
        If fVT.premutoOk Then
            Mostra()
        End If
        fVT.Dispose()
    End Sub

    Private Sub ButtonX1_Click(sender As Object, e As EventArgs) Handles ButtonX1.Click
        dati = Registra()
        Dim fVT As New frmDimVasoChiuso(dati, "P04")
        fVT.ShowDialog()
        If fVT.premutoOk Then
            ' Only the closed-vessel dialog's dati is copied back before Mostra(). The other
            ' dialogs' handlers call Mostra() on the dictionary they passed in.
            dati = fVT.dati
            Mostra()
        End If
        fVT.Dispose()
    End Sub

    Private Sub ButtonX5_Click(sender As Object, e As EventArgs) Handles ButtonX5.Click
        dati = Registra()
        Dim fVT As New frmDimValvolaScarico(dati)
        fVT.ShowDialog()
        If fVT.premutoOk Then
            Mostra()
        End If
        fVT.Dispose()
    End Sub

    Private Sub P04_sels_DPProtliv_SelectedIndexChanged(sender As Object, e As EventArgs) Handles P04_sels_DPProtliv.SelectedIndexChanged
        ' Choice 2 disables the P04_DPTar field, and every other choice enables it.
        If Me.P04_sels_DPProtliv.SelectedIndex = 2 Then
            Me.P04_DPTar.Enabled = False
        Else
            Me.P04_DPTar.Enabled = True
        End If
    End Sub

    Private Sub ButtonX3_Click_1(sender As Object, e As EventArgs) Handles butSelezionaVasoChiuso.Click
        scegliVaso()
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles chkCalcTubazioneSicurezza.CheckedChanged
        'Visibilita dei Pannelli in base alle scelte fatte
        'sulla pagina di Inserimento risultati di calcolo
        '### Pannello Verifica ACCESSORI di SICUREZZA Verifica Tubazione Sicurezza
        On Error Resume Next

        PanelCalcolaTubazioneSicurezza.Visible = chkCalcTubazioneSicurezza.Checked
        ' While the calculation is on, the summary field is fed by P04_dDveroT_TextChanged, so
        ' direct editing is blocked.
        Me.P04_Vaso_VA_TSDiamMinIn.Enabled = Not chkCalcTubazioneSicurezza.Checked

        If chkCalcTubazioneSicurezza.Checked Then
            dati = Registra()
            ' A missing dati key raises an error that On Error Resume Next skips, leaving that
            ' control unchanged.
            P04_dQT.Value = Val(dati.Item("P04_buf_dQTS").Replace(",", "."))
            P04_dDminT.Value = Val(dati.Item("P04_buf_dDminTS").Replace(",", "."))
            P04_dDveroT.Value = Val(dati.Item("P04_buf_dDveroTS").Replace(",", "."))
            ' This assignment comes last, so P04_dQT ends up holding the global power and not the
            ' buffered value.
            P04_dQT.Value = Val(dati.Item("P04_VC_PotGlob").Replace(",", "."))
            TS_Calcola()
        End If
    End Sub

    Private Sub chkCalcTuboCarico_CheckedChanged(sender As Object, e As EventArgs) Handles chkCalcTuboCarico.CheckedChanged
        'Visibilita dei Pannelli in base alle scelte fatte
        'sulla pagina di Inserimento risultati di calcolo
        '### Pannello Verifica ACCESSORI di SICUREZZA Verifica Tubazione Carico
        On Error Resume Next

        Me.PanelCalcolaTuboCarico.Visible = chkCalcTuboCarico.Checked
        ' Same pattern as the safety pipe: the summary diameter is fed from P04_dDveroT_2 while
        ' the calculation is on.
        Me.P04_Vaso_VA_TCDiamMinIn.Enabled = Not chkCalcTuboCarico.Checked

        If chkCalcTuboCarico.Checked Then
            dati = Registra()
            Me.P04_dQT_2.Value = Val(dati.Item("P04_buf_dQTCarico").Replace(",", "."))
            Me.P04_dDveroT_2.Value = Val(dati.Item("P04_buf_dDveroTCarico").Replace(",", "."))
            Me.P04_dDminT_2.Value = Val(dati.Item("P04_buf_dDminTCarico").Replace(",", "."))
            ' As in the safety-pipe handler, the global power replaces the buffered power before
            ' the recalculation.
            Me.P04_dQT_2.Value = Val(dati.Item("P04_VC_PotGlob").Replace(",", "."))
            Call TCarico_Calcola()
        End If
    End Sub

    Private Sub chkCalcoloVasoAperto_CheckedChanged(sender As Object, e As EventArgs) Handles chkCalcoloVasoAperto.CheckedChanged
        'Visibilita dei Pannelli in base alle scelte fatte
        'sulla pagina di Inserimento risultati di calcolo
        '### Pannello Verifica ACCESSORI di SICUREZZA Verifica Vaso Aperto
        On Error Resume Next

        PanelCalcoloVasoAperto.Visible = chkCalcoloVasoAperto.Checked
        Me.P04_VA_CapUt.Enabled = Not chkCalcoloVasoAperto.Checked

        If chkCalcoloVasoAperto.Checked Then
            dati = Registra()
            Me.P04_dVA_tm.Value = Val(dati.Item("P04_buf_dVA_tm").Replace(",", "."))
            Me.P04_dVA_VolVero.Value = Val(dati.Item("P04_buf_dVA_VolVero").Replace(",", "."))
            Me.P04_dVA_VolVA.Value = Val(dati.Item("P04_buf_dVA_VolVA").Replace(",", "."))

            ' With no stored mean temperature, the value from P04_DSTtemp is used instead.
            If Me.P04_dVA_tm.Value = "" Then
                Me.P04_dVA_tm.Value = Me.P04_DSTtemp.Value
            End If
            Call VA_Calcola()
        End If

    End Sub

    Private Sub P04_dVA_tm_TextChanged(sender As Object, e As EventArgs) Handles P04_dVA_tm.TextChanged
        ' Recalculates on every temperature change, whether or not the open-vessel calculation is
        ' ticked.
        Call VA_Calcola()
    End Sub

    Private Sub P04_Cont_Acqua_TextChanged(sender As Object, e As EventArgs) Handles P04_Cont_Acqua.TextChanged
        ' A water-content change recalculates only while the open-vessel calculation is ticked.
        If Me.chkCalcoloVasoAperto.Checked = True Then
            Call VA_Calcola()
        End If
    End Sub

    Private Sub chkCalcoloScaricoTer_CheckedChanged(sender As Object, e As EventArgs) Handles chkCalcoloScaricoTer.CheckedChanged
        'Visibilita dei Pannelli in base alle scelte fatte
        'sulla pagina di Inserimento risultati di calcolo
        '### Pannello Verifica ACCESSORI di SICUREZZA Verifica Valvola Scarico Termico
        On Error Resume Next

        Me.PanelCalcoloValScaricoTer.Visible = chkCalcoloScaricoTer.Checked
        ' While the calculation is on, P04_VSCPortata is fed from P04_QScaricoVera_TextChanged.
        Me.P04_VSCPortata.Enabled = Not chkCalcoloScaricoTer.Checked

        If chkCalcoloScaricoTer.Checked Then
            dati = Registra()
            ' The discharge calculation uses the group's global power as its input.
            Me.P04_dQScarico.Value = Val(dati.Item("P04_VC_PotGlob").Replace(",", "."))
            Call Scarico_Calcola()
        End If
    End Sub

    Private Sub ButtonX4_Click(sender As Object, e As EventArgs) Handles butSelezionaValScar.Click
        scegliValvola()
    End Sub

    Private Sub P04_dDveroT_2_TextChanged(sender As Object, e As EventArgs) Handles P04_dDveroT_2.TextChanged
        ' Mirrors the real diameter into the summary field before rechecking it against the
        ' minimum.
        Me.P04_Vaso_VA_TCDiamMinIn.Text = Me.P04_dDveroT_2.Text
        Call TCarico_Calcola()
    End Sub

    Private Sub P04_dDveroT_TextChanged(sender As Object, e As EventArgs) Handles P04_dDveroT.TextChanged
        Me.P04_Vaso_VA_TSDiamMinIn.Text = Me.P04_dDveroT.Text
        Call TS_Calcola()
    End Sub

    Private Sub P04_dVA_VolVero_TextChanged(sender As Object, e As EventArgs) Handles P04_dVA_VolVero.TextChanged
        Me.P04_VA_CapUt.Text = Me.P04_dVA_VolVero.Text
        ' White when the real volume reaches the required volume, otherwise orange. It compares
        ' against whatever VA_Calcola last wrote.
        If Me.P04_dVA_VolVero.Value >= Me.P04_dVA_VolVA.Value Then
            Me.P04_dVA_VolVero.BackColor = Color.White
        Else
            Me.P04_dVA_VolVero.BackColor = Color.Orange
        End If
    End Sub

    Private Sub P04_QScaricoVera_TextChanged(sender As Object, e As EventArgs) Handles P04_QScaricoVera.TextChanged
        ' Mirrors the real flow into the summary field and recolours it against the current
        ' minimum.
        Me.P04_VSCPortata.Text = Me.P04_QScaricoVera.Text
        If Me.P04_QScaricoVera.Value < Me.P04_QminScarico.Value Then
            Me.P04_QScaricoVera.BackColor = Color.Orange
        Else
            Me.P04_QScaricoVera.BackColor = Color.White
        End If
    End Sub
    ' The group names its generators among the dossier's generators (P03), ticked in a list and kept by number
    ' (e.g. "1,2"): the group's power, pressure and vessel are then taken from them.
    Private Sub P04_Rif_Gen_Click(sender As Object, e As EventArgs) Handles P04_Rif_Gen.Click
        ' With no stored P03 pages the list is empty and the dialog shows no generators.
        Dim generatori = If(paginemultiple.ContainsKey("P03.html"), paginemultiple("P03.html"), New List(Of Dictionary(Of String, String)))
        Dim scelti = P04_Rif_Gen.Text.Split(","c)
        Using f As New Form With {.Text = "Rif. al generatore n°", .ClientSize = New Size(380, 240), .StartPosition = FormStartPosition.CenterParent}
            Dim lista As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom, .Height = 30}
            For i As Integer = 0 To generatori.Count - 1
                ' A missing key shows as "", so an item can read "2:  kW".
                Dim g = generatori(i), valore = Function(k As String) If(g.ContainsKey(k), g(k), "")
                ' Each item is labelled "n: maker model power kW" and is pre-ticked when its
                ' number is in the current selection. With "1,3" and three generators, items 1 and
                ' 3 start ticked.
                lista.Items.Add((i + 1) & ": " & Trim(valore("P03_Costruttore01") & " " & valore("P03_Modello01")) & " " & valore("P03_PotUtile01") & " kW", scelti.Contains(CStr(i + 1)))
            Next
            f.Controls.Add(lista)
            f.Controls.Add(ok)
            f.AcceptButton = ok
            ' Closing the dialog any way other than OK leaves the selection and the page data
            ' unchanged.
            If f.ShowDialog(Me) <> DialogResult.OK Then Return
            ' Ticked indices become 1-based numbers in list order. Ticking the second and third
            ' items gives "2,3".
            P04_Rif_Gen.Text = String.Join(",", lista.CheckedIndices.Cast(Of Integer)().Select(Function(i) CStr(i + 1)))
        End Using
        dati = Registra()
        recuperaDatiGeneratori()
    End Sub

    Private Sub CheckBox1_CheckedChanged_1(sender As Object, e As EventArgs) Handles chkValvolaScaricoPresente.CheckedChanged
        If chkValvolaScaricoPresente.Checked Then
            Me.PanelValvolaScaricoTermico.Visible = True
            Me.PanelValvolaScaricoTermico2.Visible = True
        Else
            ' Turning the valve off zeroes its flow. Unticking chkCalcoloScaricoTer fires its
            ' handler, which hides that panel and re-enables P04_VSCPortata.
            Me.P04_VSCPortata.Text = 0
            Me.PanelValvolaScaricoTermico.Visible = False
            Me.chkCalcoloScaricoTer.Checked = False
            Me.PanelValvolaScaricoTermico2.Visible = False
        End If
    End Sub

    Private Sub P04_sel_VSCrei_SelectedIndexChanged(sender As Object, e As EventArgs) Handles P04_sel_VSCrei.SelectedIndexChanged
        ' The minimum depends on this selector, so it is recalculated when the discharge
        ' calculation is ticked. Registra() runs first because Scarico_Calcola reads the selector
        ' from dati.
        If chkCalcoloScaricoTer.Checked Then
            dati = Registra()
            Me.P04_dQScarico.Value = Val(dati.Item("P04_VC_PotGlob").Replace(",", "."))
            Call Scarico_Calcola()
        End If
    End Sub
End Class
