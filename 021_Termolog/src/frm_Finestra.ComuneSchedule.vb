' Supports a window-element editing form. It computes a limiting transmittance for a glass
' orientation, looks up a municipality and its climatic zone index, and limits numeric text boxes
' to decimal input. It can also upload the saved element and its linked opaque elements to the
' cloud, run a CENED 2.0 calculation and show its results, and manage hourly shading schedules.
' The schedule routines share pSchedTot (all schedules) and pLastSelection (an index into it).
' Schedule_MostraTutti resets pLastSelection to -1, so Schedule_Salva writes nothing until a
' selection sets it again. Option Compare Text makes every string comparison here, such as the
' check against TESTO_Abbassata, case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Text
Imports System.Windows.Forms.DataVisualization.Charting

Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Imports Syncfusion
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Grid
Imports Syncfusion.GridHelperClasses


Partial Public Class frm_Finestra
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Returns the limiting transmittance for the given orientation text, or 0 when the text is
    ''' empty. Because of On Error Resume Next, a failure inside the calculation leaves
    ''' valoreULimite at its default of 0, and the method still resets the cursor.
    ''' </summary>
    Private Function CalcolaULimiteRispettoAllaForm_Vetro(ByVal versoVetro As String) As Double
        On Error Resume Next

        ' This early exit happens before the wait cursor is set, so the cursor never needs
        ' restoring on this path.
        If versoVetro = "" Then
            Return 0
        End If

        Cursor = Cursors.WaitCursor

        Dim uLimite As New ULimiteStruttura(foldertemp)
        uLimite.Verso = Archivi.ClGlobal.VERSO_DaStringaAEnum(versoVetro)

        ' With the program's own archive database, the limit comes from 15 June of the year in
        ' cmbAnno (for example "2015" gives 15/06/2015), the zone index kept by
        ' AggiornaIndiceZonaComune, and the limits table named in cmbLimiti. With any other
        ' database, the current project and its DIA date are used instead.
        If (nomeDb = Programma.Nome_db) Then

            'ARCHIVIO PROGETTO
            Dim data As Date = New Date(CInt(cmbAnno.Text), 6, 15)

            Dim nomeXML_limiti As String = LimitiENormative.GETNomeXML_DaTesto(cmbLimiti.Text)
            uLimite.E_UnaStruttura_Archivio(data, pIndiceZonaComune, nomeXML_limiti)
        Else
            'RELAZIONE
            uLimite.E_UnaStruttura_Relazione(progettoCorrente, progettoCorrente.DataDIA, "")
        End If

        Dim valoreULimite As Double = uLimite.CalcolaULimite_Struttura()
        uLimite = Nothing

        Cursor = Cursors.Default
        Return valoreULimite
    End Function

    ''' <summary>
    ''' Fills cmbComune with the matching municipalities. When called at start-up, it only fills the
    ''' list and shows no message or dropdown.
    ''' </summary>
    Private Sub CercaComune(Optional chiamatoAllInizio As Boolean = False)
        On Error Resume Next

        Archivi.Elementi.Comune.CercaComune_SqlCE(cmbComune)
        If Not chiamatoAllInizio Then
            If cmbComune.Items.Count = 0 Then
                MsgBox(My.Resources.Nessun_comune_in_archivio_cont, MsgBoxStyle.Information, "TERMOLOG")
                cmbComune.Focus()
            Else
                ' Several matches open the dropdown so the user can pick one. Exactly one match is
                ' selected directly, which raises SelectedIndexChanged and so refreshes the zone
                ' index and the checks.
                If cmbComune.Items.Count > 1 Then
                    cmbComune.DroppedDown = True
                    cmbComune.Focus()
                Else
                    cmbComune.SelectedIndex = 0
                    cmbComune.DroppedDown = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the municipality named in cmbComune from the current database and stores its climatic
    ''' zone index in pIndiceZonaComune, which the archive branch of the limit calculation uses.
    ''' </summary>
    Private Sub AggiornaIndiceZonaComune()
        On Error Resume Next

        Dim comune_db As New Archivi.Elementi.Comune()
        comune_db.RetrieveFromDb(cmbComune.Text, nomeDb, Nothing)
        pIndiceZonaComune = comune_db.ZonaClimatica_INDICE
        comune_db = Nothing
    End Sub

    Private Sub cmbComune_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbComune.SelectedIndexChanged
        On Error Resume Next
        ' The zone index is refreshed before the two calls that follow.
        AggiornaIndiceZonaComune()
        Controllo_Comune_Limiti()

        AggiornaVerificaTrasmittanza()
    End Sub

    Private Sub cmbComune_KeyDown(sender As Object, e As KeyEventArgs) Handles cmbComune.KeyDown
        On Error Resume Next
        ' Only Enter starts a search, and it is the interactive one, with messages and dropdown.
        If e.KeyCode = Keys.Enter Then
            CercaComune(False)
        End If
    End Sub

    Private Sub KeyPress_NumericTextBox2(sender As Object, e As KeyPressEventArgs) Handles txtAltezza.KeyPress, txtLarghezza.KeyPress, txtSpessLatSinistro.KeyPress, txtSpessLatDestro.KeyPress, txtSpessSup.KeyPress, txtSpessInf.KeyPress, txtEpsilon.KeyPress, txtDR.KeyPress, txtg_gl_n.KeyPress, txtFshut.KeyPress, txtRs.KeyPress, txtAreaTotale.KeyPress, txtAreaVetro.KeyPress, txtAreaTelaio.KeyPress, txtLunghSupVetrata.KeyPress, txtRoTelaio.KeyPress, txtAltezza2.KeyPress, txtLarghezza2.KeyPress, txthci.KeyPress, txthri.KeyPress, txthce.KeyPress, txthre.KeyPress, txtAltezzaSottoluce.KeyPress, txtAltezzaSopraluce.KeyPress, txtLambdaSottoluce.KeyPress, txtLambdaSopraluce.KeyPress, txtSpessoreSopraluce.KeyPress, txtSpessoreSottoluce.KeyPress, txtProfonditaTelaio.KeyPress, txtTauTrasm.KeyPress
        ' Setting Handled to True discards the key. The filter uses the program's decimal
        ' separator with spaces trimmed and the text already in the box. The next two handlers
        ' apply the same rule to other boxes.
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, System.Windows.Forms.TextBox).Text, Trim(Programma.Sep_Dec))
    End Sub

    Private Sub KeyPress_NumericTextBox3(sender As Object, e As KeyPressEventArgs) Handles txtSpessDivOrizz.KeyPress, txtSpessDivVert.KeyPress
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, System.Windows.Forms.TextBox).Text, Trim(Programma.Sep_Dec))
    End Sub

    Private Sub txtboxUprima_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtboxUprima.KeyPress
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, System.Windows.Forms.TextBox).Text, Trim(Programma.Sep_Dec))
    End Sub

    Private Sub Condividi()
        On Error Resume Next
        ' Any upload file left from an earlier share is removed first.
        Dim pathXML As String = Path.Combine(Programma.Folder_Temp2(), "upload_elemento.xml")
        If IO.File.Exists(pathXML) Then
            IO.File.Delete(pathXML)
        End If

        Dim shema As String
        Dim xmlNew As String = ""

        ' Nothing is shared unless the element saves successfully. After saving, it is reloaded by
        ' IDStruttura so the upload matches what is stored.
        If Struttura_Registra() Then

            Dim m_primoVetro As New Archivi.Elementi.Finestra(nomeDb, progettoCorrente, foldertemp)
            m_primoVetro.RetrieveFromId(nomeDb, IDStruttura, Nothing)

            Dim itemElemento As Cloud.ElementoCloud = New Cloud.ElementoCloud(Cloud.ElementoCloud.E_ELEMENTO.Finestra, m_primoVetro.Nome, m_primoVetro.ToXML)
            Dim listaComponenti As New Cloud.ElementiCloud
            listaComponenti.Add(itemElemento)

            ' The opaque elements named by the first and second glass are sent too, each only when
            ' its name is not empty. So the list holds one to three elements.
            If (m_primoVetro.primoVetro.NomeOpaca_Vetro <> "") Then
                Dim puntoTecnico As New Archivi.Elementi.Opaca(progettoCorrente, foldertemp)
                puntoTecnico.RetrieveFromDescrizione(nomeDb, m_primoVetro.primoVetro.NomeOpaca_Vetro, False, Nothing)
                itemElemento = New Cloud.ElementoCloud(Cloud.ElementoCloud.E_ELEMENTO.Opaca, puntoTecnico.Nome, puntoTecnico.ToXML)
                listaComponenti.Add(itemElemento)
            End If

            If (m_primoVetro.secondoVetro.NomeOpaca_Vetro <> "") Then
                Dim puntoTecnico As New Archivi.Elementi.Opaca(progettoCorrente, foldertemp)
                puntoTecnico.RetrieveFromDescrizione(nomeDb, m_primoVetro.secondoVetro.NomeOpaca_Vetro, False, Nothing)
                itemElemento = New Cloud.ElementoCloud(Cloud.ElementoCloud.E_ELEMENTO.Opaca, puntoTecnico.Nome, puntoTecnico.ToXML)
                listaComponenti.Add(itemElemento)
            End If

            Dim elementoNome As String = m_primoVetro.Nome
            Dim elementoGUID As String = m_primoVetro.GUID
            Dim elementoXml As String = listaComponenti.ToXML()
            shema = "SERRAMENTO"

            Dim path_immagine As String
            ' Without its own image, the element uses a default bitmap in the images folder named
            ' from its Id; for example, Id 42 gives "fin-42.bmp".
            If m_primoVetro.immagine <> "" Then
                path_immagine = m_primoVetro.immagine
            Else
                path_immagine = Path.Combine(Programma.Folder_Immagini(), "fin-" & m_primoVetro.Id.ToString & ".bmp")
            End If
            Dim path_immagineB64 As String = Immagini.EncodeImage(Immagini.CaricaImmagine(path_immagine))

            ' The upload category is "Serramenti/" followed by the element's heat-loss
            ' orientation.
            xmlNew = "Serramenti/" & m_primoVetro.DisperdeVerso

            Dim email As String
            Dim pass As String
            Dim activationcode As String
            Dim NomeAmico As String
            Dim TelefonoAmico As String
            Dim NomeComuneVive As String
            Dim SiglaVive As String

            ' The stored credentials are reread on every pass. If the email or password is
            ' missing, the settings dialog opens on the cloud tab. Confirming it loops back to try
            ' again, and any other result leaves without uploading. With both present, the upload
            ' runs once and the loop ends.
            Do
                email = String.Empty
                pass = String.Empty
                activationcode = String.Empty
                NomeAmico = String.Empty
                TelefonoAmico = String.Empty
                NomeComuneVive = String.Empty
                SiglaVive = String.Empty

                Abilitazione.Cloud_CaricaInfoLogin(email,
                                                       pass,
                                                       False,
                                                       activationcode,
                                                       NomeAmico,
                                                       TelefonoAmico,
                                                       NomeComuneVive,
                                                       "")

                If email = "" Or pass = "" Then
                    MsgBox(My.Resources.Mancano_la_tua_email_e_passwor, vbInformation, My.Resources.Attenzione)
                    Dim winCloud As New frmImpostazioniGenerali(frmImpostazioniGenerali.E_TAB.Cloud)
                    If winCloud.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Do
                Else
                    TERMOLOG.Archivi.ctrCloud.Upload_DaEsterno(email, pass, elementoNome, elementoGUID, elementoXml, shema, path_immagineB64, xmlNew, "")
                    Exit Do
                End If
            Loop
        End If
    End Sub

    Private Sub btnCondividi_Click(sender As Object, e As EventArgs) Handles btnCondividi.Click
        Condividi()
    End Sub

    Private Sub CENED_2_0_AvviaMotore()
        ' The engine is started only when it is not already ready, so repeated calculations reuse
        ' it.
        If CENED20.ClCENED_Plus_2_0.isMotorePronto = False Then
            CENED20.ClCENED_Plus_2_0.AvviaMotore(Me, False, True)
        End If
    End Sub

    ''' <summary>
    ''' Runs only after a successful save. The element is reloaded from the database so the engine
    ''' works on the stored values.
    ''' </summary>
    Private Sub CENED_2_0_Calcola()
        On Error Resume Next
        Dim listapath_risultati As New List(Of String)
        If Not Struttura_Registra() Then Exit Sub

        Cursor = Cursors.WaitCursor
        CENED_2_0_AvviaMotore()

        Dim finestra As New Archivi.Elementi.Finestra(nomeDb, progettoCorrente, foldertemp)
        finestra.RetrieveFromId(nomeDb, IDStruttura, Nothing)

        ' The input file name carries the element Id, and the comparison CSV is that name plus
        ' ".csv"; for example, Id 7 gives outputfinestre_input_7.xml.csv.
        Dim pathXMLInput As String = Path.Combine(Programma.Folder_CENED_2_0, "outputfinestre_input_" & finestra.Id.ToString & ".xml")
        Dim objSerramentoCENEDSrc As New CENED_2_0.serramentiServiceType

        Dim messaggi As String = String.Empty
        CENED20.ClCENED_Plus_2_0.Finestra(progettoCorrente, objSerramentoCENEDSrc, finestra, listapath_risultati, messaggi)

        Dim valoreCENED As String = ""
        Dim elementiText As String = pathXMLInput & ".csv"
        ' The CSV is deleted before writing because WriteAllText below appends. Without the
        ' delete, rows from earlier runs would pile up.
        IO.File.Delete(elementiText)
        Dim sb As New StringBuilder

        ' Each row pairs a program value with the value the engine wrote for the same key. Val
        ' turns text without a leading number into 0. The a_w row uses the sum of
        ' primoGeometria.Af and Ag.
        CENED20.ClCENED_Plus_2_0.Appendi(sb, "f_f", finestra.Fshut, Val(CENED20.ClCENED_Plus_2_0.GetValoreCENED2(pathXMLInput, "f_f")))
        CENED20.ClCENED_Plus_2_0.Appendi(sb, "u_w", finestra.U, Val(CENED20.ClCENED_Plus_2_0.GetValoreCENED2(pathXMLInput, "u_w")))
        CENED20.ClCENED_Plus_2_0.Appendi(sb, "epsilon_n2_2", finestra.Epsilon, Val(CENED20.ClCENED_Plus_2_0.GetValoreCENED2(pathXMLInput, "epsilon_n2_2")))
        CENED20.ClCENED_Plus_2_0.Appendi(sb, "a_w", finestra.primoGeometria.Af + finestra.primoGeometria.Ag, Val(CENED20.ClCENED_Plus_2_0.GetValoreCENED2(pathXMLInput, "a_w")))
        My.Computer.FileSystem.WriteAllText(elementiText, sb.ToString(), True)


        Dim listaRisultati As CENED20.ClCENED_Plus_2_0.ListaRisultatiServizio = CENED20.ClCENED_Plus_2_0.MostraRisultati_Servizio(pathXMLInput, listapath_risultati)
        ' Results are written to finestra_<Id>_output.txt, replacing any older copy. They are then
        ' shown in a view docked over the whole form, kept hidden until its title and content are
        ' loaded.
        If listaRisultati IsNot Nothing AndAlso listaRisultati.Count > 0 Then
            Dim pathrisultati As String = Path.Combine(Programma.Folder_CENED_2_0(), "finestra_" & finestra.Id.ToString & "_output.txt")
            If IO.File.Exists(pathrisultati) Then IO.File.Delete(pathrisultati)
            listaRisultati.SalvaTXT(pathrisultati)

            Dim ctrRisult As New ctrViewRisultati
            ctrRisult.CreateControl()
            ctrRisult.Visible = False
            Controls.Add(ctrRisult)
            ctrRisult.Dock = DockStyle.Fill
            ctrRisult.BringToFront()
            ctrRisult.titolo(My.Resources.Risultati_di_calcolo_del_serra & txtNome.Text)
            ctrRisult.carica(pathrisultati)
            ctrRisult.Visible = True
        End If


        Cursor = Cursors.Arrow
    End Sub

    Private Sub btnCENED2_Click(sender As Object, e As EventArgs) Handles btnCENED2.Click
        CENED_2_0_Calcola()
    End Sub

    ''' <summary>
    ''' A schedule applies to this window when its IdSerramento is -1 or equals the window Id. A
    ''' default one is created only when none applies.
    ''' </summary>
    Private Sub Schedule_Automatico()
        If pSchedTot Is Nothing Then Exit Sub
        Dim s = From x In pSchedTot Where x.IdSerramento = -1 OrElse x.IdSerramento = istanzaFinestra.Id
        If s.Count = 0 Then Schedule_Nuovo("Scheduling automatico")
    End Sub

    ''' <summary>
    ''' Builds a residential schedule covering 2010 with one weekly calculation holding 24 hourly
    ''' entries for day 1. It adds the schedule to pSchedTot, lists it, selects it and marks the
    ''' form as modified.
    ''' </summary>
    Private Sub Schedule_Nuovo(nome As String)
        On Error Resume Next
        Dim schedul3 As New DIAGNOSI.clScheduling(DIAGNOSI.clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale)
        schedul3.Name = nome
        schedul3.Dal = New Date(2010, 1, 1)
        schedul3.Al = New Date(2010, 12, 31)
        schedul3.ListaCalcolo = New List(Of DIAGNOSI.clSchedulingCalcolo)
        schedul3.IdSerramento = istanzaFinestra.Id
        ' An Id of 0 is stored as -1, and -1 schedules are listed and counted for every window.
        If schedul3.IdSerramento = 0 Then schedul3.IdSerramento = -1
        Dim calcolo As New DIAGNOSI.clSchedulingCalcolo(DIAGNOSI.clSchedulingCalcolo.E_TIPO_CALCOLO.SchermatureMobiliOscuranti, DIAGNOSI.clSchedulingCalcolo.E_CADENZA.Settimana, DIAGNOSI.clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale)
        calcolo.Name = "Scheduling"
        calcolo.TauOFF = 0.67 : calcolo.TauON = 0.201
        Dim indice As Integer
        For indice = 1 To 24
            Dim spresenza As New DIAGNOSI.clSchedulingPresenza()
            spresenza.Giorno = 1        'costante
            spresenza.Ora = indice
            spresenza.Tau = calcolo.TauOFF
            ' Screens are lowered for hours 7 to 15 with TauON 0.201, and other hours keep TauOFF
            ' 0.67. Dark closures cover hours 1 to 9 and 21 to 24. For example, hour 8 has both,
            ' hour 12 only the screen, and hour 18 neither, with tau 0.67.
            If indice > 6 AndAlso indice < 16 Then
                spresenza.Schermo = True
                spresenza.Tau = calcolo.TauON
            End If

            If indice < 10 OrElse indice > 20 Then spresenza.ChiusuraOscurante = True

            calcolo.Presenze.Add(spresenza)
        Next
        schedul3.ListaCalcolo.Add(calcolo)
        pSchedTot.Add(schedul3)
        Schedule_MostraTutti()
        ' The list item's Name is the schedule GUID, so Find locates the item just added.
        lstSchedule.Items.Find(schedul3.GUID, True)(0).Selected = True
        pModificato = True
    End Sub

    Private Sub Schedule_Elimina(id As Integer)
        On Error Resume Next
        Dim listaDaEliminare As New List(Of DIAGNOSI.clScheduling)
        ' Matches are gathered first and removed by GUID after the loop, so pSchedTot is not
        ' changed while it is being enumerated. The file in the temp folder is rewritten only when
        ' something was removed.
        For Each x As DIAGNOSI.clScheduling In pSchedTot
            If x.IdSerramento = id Then
                listaDaEliminare.Add(x)
            End If
        Next
        If listaDaEliminare.Count > 0 Then
            For Each x As DIAGNOSI.clScheduling In listaDaEliminare
                pSchedTot.Remove(x.GUID)
            Next
            pSchedTot.Save(Path.Combine(foldertemp, "scheduling.xml"))
        End If
    End Sub

    Private Sub Schedule_Duplica(oldid As Integer, nuovoid As Integer)
        On Error Resume Next
        Dim listaDaAggiungere As New List(Of DIAGNOSI.clScheduling)
        For Each x As DIAGNOSI.clScheduling In pSchedTot
            If x.IdSerramento = oldid Then
                ' Each copy gets the new window Id and a fresh GUID, so GUID-based lookups such as
                ' Remove and list Find keep copies and originals apart. A clone that comes back as
                ' Nothing is skipped.
                Dim nuova As DIAGNOSI.clScheduling = x.Clone
                If nuova IsNot Nothing Then
                    nuova.IdSerramento = nuovoid
                    nuova.GUID = System.Guid.NewGuid.ToString()
                    listaDaAggiungere.Add(nuova)
                End If
            End If
        Next
        If listaDaAggiungere.Count > 0 Then
            pSchedTot.AddRange(listaDaAggiungere.ToArray())
            pSchedTot.Save(Path.Combine(foldertemp, "scheduling.xml"))
        End If
    End Sub

    Private Sub Schedule_Salva()
        On Error Resume Next
        ' -1 means no schedule is selected. Otherwise the value is used directly as an index into
        ' pSchedTot, like the Tag stored by Schedule_MostraTutti.
        If pLastSelection = -1 Then Exit Sub
        Dim index As Integer = pLastSelection
        pSchedTot(index).Dal = dataStart.Value
        pSchedTot(index).Al = dataEnd.Value
        pSchedTot(index).Name = txtSchedule_Nome.Text

        ' Only the first calculation is edited. Grid row 1 holds screens and row 2 holds closures,
        ' with columns 1 to 24 matching hours 1 to 24. A cell counts as lowered when its text
        ' equals TESTO_Abbassata, and each hour's tau follows its screen state.
        For indice = 1 To 24
            pSchedTot(index).ListaCalcolo(0).Presenza(1, indice).Schermo = (gridSchedule.Item(1, indice).Text = TESTO_Abbassata)
            pSchedTot(index).ListaCalcolo(0).Presenza(1, indice).ChiusuraOscurante = (gridSchedule.Item(2, indice).Text = TESTO_Abbassata)
            If pSchedTot(index).ListaCalcolo(0).Presenza(1, indice).Schermo Then
                pSchedTot(index).ListaCalcolo(0).Presenza(1, indice).Tau = CDbl(txtSchedule_TauON.Text)
            Else
                pSchedTot(index).ListaCalcolo(0).Presenza(1, indice).Tau = CDbl(txtSchedule_TauOFF.Text)
            End If
        Next
        pSchedTot(index).ListaCalcolo(0).Controllo = CType(cmbSchedule_ControlloSchermature.SelectedIndex, DIAGNOSI.clSchedulingCalcolo.E_TIPO_CONTROLLO)
        ' If a text box does not parse, On Error Resume Next skips that assignment and the
        ' previous value stays.
        pSchedTot(index).ListaCalcolo(0).IControlloMin = CDbl(txtISoglia_min.Text)
        pSchedTot(index).ListaCalcolo(0).IControlloMax = CDbl(txtISoglia_max.Text)
        pSchedTot(index).ListaCalcolo(0).IControlloH = CInt(txtTimeShift.Text)
        pSchedTot(index).ListaCalcolo(0).TauON = CDbl(txtSchedule_TauON.Text)
        pSchedTot(index).ListaCalcolo(0).TauOFF = CDbl(txtSchedule_TauOFF.Text)
        pSchedTot(index).ListaCalcolo(0).CalcoloAutomaticoTau = chkTau.Checked

    End Sub

    ''' <summary>
    ''' Rebuilds the hourly grid and the schedule list from pSchedTot.
    ''' </summary>
    Private Sub Schedule_MostraTutti()
        On Error Resume Next
        gridSchedule.BeginUpdate()
        Griglia.initGriglia(gridSchedule, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Griglia.PulisciGriglia(gridSchedule)
        gridSchedule.Item(1, 0).Text = My.Resources.schermature
        gridSchedule.Item(2, 0).Text = My.Resources.chiusure_osc

        gridSchedule.ColCount = 24
        gridSchedule.RowHeights(0) = 20
        gridSchedule.ColWidths(0) = 90
        gridSchedule.RowStyles(1).CellType = "Static"
        gridSchedule.RowStyles(2).CellType = "Static"

        ' Cell texts are drawn in Wingdings, so they appear as symbols.
        gridSchedule.Font = New Font("Wingdings", 8, FontStyle.Regular)
        gridSchedule.ListBoxSelectionMode = SelectionMode.None


        gridSchedule.Item(0, 0).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Double, Color.Silver)
        gridSchedule.Item(1, 0).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Double, Color.Silver)
        gridSchedule.Item(2, 0).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Double, Color.Silver)


        ' Column headers are hours "00" to "23": column 1, which holds hour 1 of the schedule,
        ' shows "00", and column 24 shows "23". The date only supplies the formatting.
        Dim data As Date = New Date(2010, 1, 1, 0, 0, 0)
        For indice As Integer = 1 To 24
            gridSchedule.Item(0, indice).Text = data.ToString("HH")
            data = data.AddHours(1)
        Next
        gridSchedule.EndUpdate()

        lstSchedule.Items.Clear()

        If pSchedTot IsNot Nothing Then

            For i As Integer = 0 To pSchedTot.Count - 1

                ' Only schedules that apply to this window are listed. The Tag keeps the position
                ' in pSchedTot that Schedule_Salva uses as its index.
                If pSchedTot(i).IdSerramento = -1 OrElse pSchedTot(i).IdSerramento = istanzaFinestra.Id Then
                    Dim lsv As New ListViewItem()

                    lsv.Text = pSchedTot(i).Name
                    lsv.SubItems.Add(pSchedTot(i).Dal.ToString("dd/MM"))
                    lsv.SubItems.Add(pSchedTot(i).Al.ToString("dd/MM"))
                    lsv.Name = pSchedTot(i).GUID
                    lsv.Tag = i
                    lstSchedule.Items.Add(lsv)
                End If
            Next
        End If
        lstSchedule.Columns(0).Text = "Nome"
        lstSchedule.Columns(1).Text = "Dal"
        lstSchedule.Columns(2).Text = "Al"
        lstSchedule.Columns(1).Width = 80
        lstSchedule.Columns(2).Width = 80
        ' The name column takes the remaining width; for example, a 400-pixel list with a 17-pixel
        ' scrollbar gives 400 - 160 - 17 = 223.
        lstSchedule.Columns(0).Width = lstSchedule.Width - 2 * lstSchedule.Columns(1).Width - SystemInformation.VerticalScrollBarWidth

        ' Rebuilding the list clears any selection, so the old index is dropped and Schedule_Salva
        ' cannot write into the wrong schedule.
        pLastSelection = -1

    End Sub

End Class
