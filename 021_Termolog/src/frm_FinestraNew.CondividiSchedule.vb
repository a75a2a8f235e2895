' Lets the window-editing form share the current window on the cloud, run the CENED 2.0 check on
' it, and edit the window's hourly shading schedules. Sharing and the CENED check both save the
' structure first and then reload the window from the database by IDStruttura. The schedule
' methods share pSchedTot, the grid in frmFinestraSchedule1 and lstSchedule. Schedule_MostraTutti
' rebuilds the grid and list and sets pLastSelection to -1; Schedule_Mostra fills the grid for one
' index and records it; Schedule_Salva writes the grid back to that index; Su_Giu2 toggles single
' cells in between. Option Compare Text makes string comparisons such as grid text against
' TESTO_Abbassata case-insensitive.
Option Compare Text
Imports System.IO
Imports Syncfusion.Drawing
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Partial Public Class frm_FinestraNew
    Inherits RensaTra.LogicalForm

    Private Sub Condividi()
        ' Any failing step is skipped silently and execution continues, so a missing image or a
        ' failed lookup still lets the rest of the upload go ahead.
        On Error Resume Next
        Dim dest As String = IO.Path.Combine(Programma.Folder_Temp2(), "upload_elemento.xml")
        ' Removes any upload_elemento.xml left in the temp folder before a new upload.
        If File.Exists(dest) Then File.Delete(dest)
        Dim tipo As String
        Dim categoria As String = ""
        ' Runs only when Struttura_Registra returns True; the window is then read back from the
        ' database, not taken from the form controls.
        If Struttura_Registra() Then

            Dim fin As New Archivi.Elementi.Finestra(nomeDb, progettoCorrente, foldertemp)
            fin.RetrieveFromId(nomeDb, IDStruttura, Nothing)

            ' The bundle always starts with the window's own XML; the opaque elements that its
            ' glasses refer to are appended after it.
            Dim ec As New Archivi.Cloud.ElementoCloud(Archivi.Cloud.ElementoCloud.E_ELEMENTO.finestra, fin.Nome, fin.ToXML())
            Dim elc As New Archivi.Cloud.ElementiCloud
            With elc
                .Add(ec)

                ' A non-empty NomeOpaca_Vetro names an Opaca that is looked up by description and
                ' bundled. If both glasses name the same one, it is added twice.
                If fin.primoVetro.NomeOpaca_Vetro <> "" Then
                    Dim o As New Opaca(progettoCorrente, foldertemp)
                    o.RetrieveFromDescrizione(nomeDb, fin.primoVetro.NomeOpaca_Vetro, False, Nothing)

                    ec = New Archivi.Cloud.ElementoCloud(Archivi.Cloud.ElementoCloud.E_ELEMENTO.opaca, o.Nome, o.ToXML())
                    .Add(ec)
                End If
                If fin.secondoVetro.NomeOpaca_Vetro <> "" Then
                    Dim o As New Opaca(progettoCorrente, foldertemp)
                    o.RetrieveFromDescrizione(nomeDb, fin.secondoVetro.NomeOpaca_Vetro, False, Nothing)

                    ec = New Archivi.Cloud.ElementoCloud(Archivi.Cloud.ElementoCloud.E_ELEMENTO.opaca, o.Nome, o.ToXML())
                    .Add(ec)
                End If
            End With
            Dim nome, idguid, xml, img As String
            Dim mail As String, pwd As String, autoavvio As Boolean
            nome = fin.Nome : idguid = fin.GUID : xml = elc.ToXML()
            categoria = "SERRAMENTO"
            ' Uses the stored image path when there is one, otherwise the bitmap named after the
            ' id, e.g. Id 12 gives fin-12.bmp in the image folder.
            If fin.immagine <> "" Then
                img = fin.immagine
            Else
                img = IO.Path.Combine(Programma.Folder_Immagini(), "fin-" & fin.Id.ToString & ".bmp")
            End If
            img = Immagini.EncodeImage(Immagini.CaricaImmagine(img))
            ' Category path built from the dispersion direction, e.g. "Serramenti/" followed by
            ' fin.DisperdeVerso.
            tipo = "Serramenti/" & fin.DisperdeVerso
' Credentials are reloaded on every pass, so values entered in the settings dialog are picked up
' after it closes with OK. Cancelling ends the sub without uploading, and OK with the fields still
' empty shows the message again.
ripeti:
            mail = String.Empty
            pwd = String.Empty
            Dim nomeEditor As String = String.Empty
            Dim emailEditor As String = String.Empty
            Dim accessToken As String = String.Empty
            Dim refreshToken As String = String.Empty
            Abilitazione.Cloud_CaricaInfoLogin(mail, pwd, autoavvio, nomeEditor, emailEditor, accessToken, refreshToken, "")

            If mail = "" Or pwd = "" Then
                Dim msg As New RensaTra.Controlli.LogicalMsgBox(My.Resources.Mancano_la_tua_email_e_passwor, 0)
                msg.SoloOk : msg.ShowDialog(Me)
                Dim impo As New frmImpostazioniGenerali(frmImpostazioniGenerali.E_TAB.Cloud)
                If impo.ShowDialog = Windows.Forms.DialogResult.OK Then GoTo ripeti

            Else
                ' Sends the name, GUID, bundle XML, category, encoded image and type path in a
                ' single call.
                Archivi.ctrCloud.Upload_DaEsterno(mail, pwd, nome, idguid, xml, categoria, img, tipo, "")
            End If


        End If

    End Sub

    Private Sub btnCondividi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCondividi.Click
        Condividi()
    End Sub
    ' #71240.M.07
    Private Sub CENED_2_0_AvviaMotore()
        ' Starts the engine only when it reports it is not ready, so repeated calculations do not
        ' restart it.
        If CENED20.ClCENED_Plus_2_0.isMotorePronto = False Then
            CENED20.ClCENED_Plus_2_0.AvviaMotore(Me, False, True)

        End If
    End Sub

    Private Sub CENED_2_0_Calcola()
        ' Because errors resume at the next line, the cursor is still reset to Arrow at the end
        ' even if a step fails. The early Exit Sub happens before the cursor is changed.
        On Error Resume Next
        Dim tmp As New List(Of String)

        If Struttura_Registra() = False Then Exit Sub
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        CENED_2_0_AvviaMotore()
        Dim fin As New Finestra(nomeDb, progettoCorrente, foldertemp)
        fin.RetrieveFromId(nomeDb, IDStruttura, Nothing)
        ' Per-window XML in the CENED folder, e.g. Id 5 gives outputfinestre_input_5.xml; the four
        ' values below are read from it.
        Dim fileXML = System.IO.Path.Combine(Programma.Folder_CENED_2_0(), "outputfinestre_input_" & fin.Id.ToString & ".xml")


        Dim Scn As New CENED_2_0.serramentiServiceType

        Dim FATTORE_SH As String = String.Empty, urlServizio As String
        CENED20.ClCENED_Plus_2_0.Finestra(progettoCorrente, Scn, fin, tmp, FATTORE_SH)

        urlServizio = ""

        Dim fileCSV = fileXML & ".csv"
        ' The CSV is deleted before the append below, so it ends up holding only this run's four
        ' rows.
        IO.File.Delete(fileCSV)
        Dim txt As New Text.StringBuilder
        Dim vStr As String
        ' Each key's value from the XML is passed to Appendi together with the window's own value:
        ' f_f with Fshut, u_w with U, epsilon_n2_2 with Epsilon, a_w with Af + Ag. Val turns text
        ' that is not numeric, such as an empty string, into 0.
        vStr = CENED20.ClCENED_Plus_2_0.GetValoreCENED2(fileXML, "f_f")
        CENED20.ClCENED_Plus_2_0.Appendi(txt, "f_f", fin.Fshut, Val(vStr))
        vStr = CENED20.ClCENED_Plus_2_0.GetValoreCENED2(fileXML, "u_w")
        CENED20.ClCENED_Plus_2_0.Appendi(txt, "u_w", fin.U, Val(vStr))
        vStr = CENED20.ClCENED_Plus_2_0.GetValoreCENED2(fileXML, "epsilon_n2_2")
        CENED20.ClCENED_Plus_2_0.Appendi(txt, "epsilon_n2_2", fin.Epsilon, Val(vStr))
        vStr = CENED20.ClCENED_Plus_2_0.GetValoreCENED2(fileXML, "a_w")
        CENED20.ClCENED_Plus_2_0.Appendi(txt, "a_w", fin.primoGeometria.Af + fin.primoGeometria.Ag, Val(vStr))
        My.Computer.FileSystem.WriteAllText(fileCSV, txt.ToString, True)

        ' A result file is written and displayed only when the service returns a non-empty list.
        ' Any earlier finestra_<Id>_output.txt is replaced.
        Dim ris = CENED20.ClCENED_Plus_2_0.MostraRisultati_Servizio(fileXML, tmp)
        If ris IsNot Nothing Then
            If ris.Count > 0 Then
                Dim fileRis = System.IO.Path.Combine(Programma.Folder_CENED_2_0(), "finestra_" & fin.Id.ToString & "_output.txt")
                If IO.File.Exists(fileRis) Then IO.File.Delete(fileRis)
                ris.SalvaTXT(fileRis)
                Dim ctr As New Archivi.ctrViewRisultati
                ' The viewer is created hidden, docked, titled and loaded, and only then shown, so
                ' it appears already filled. Each run adds a new viewer to the form's controls.
                ctr.CreateControl()
                ctr.Visible = False
                Me.Controls.Add(ctr)
                ctr.Dock = DockStyle.Fill
                ctr.BringToFront()
                ctr.titolo(My.Resources.Risultati_di_calcolo_del_serra & Me.txtNome.Text)
                ctr.carica(fileRis)
                ctr.Visible = True
            End If
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Arrow
    End Sub


    Private Sub btnCENED2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCENED2.Click
        CENED_2_0_Calcola()
    End Sub


    Private Sub Schedule_Automatico()
        If pSchedTot Is Nothing Then Exit Sub
        ' A schedule applies to this window when its IdSerramento equals the window Id or is -1,
        ' which matches any window. A default schedule is created only when none applies.
        Dim lista = From x In pSchedTot Where x.IdSerramento = -1 OrElse x.IdSerramento = istanzaFinestra.Id
        If lista.Count = 0 Then
            Schedule_Nuovo("Scheduling automatico")
        End If

    End Sub


    Private Sub Schedule_Nuovo(nome As String)
        On Error Resume Next
        ' The default covers the whole of 2010 (1 Jan to 31 Dec) with one daily calculation for
        ' screens and dark closures.
        Dim s As New Archivi.DIAGNOSI.clScheduling(Archivi.DIAGNOSI.clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Uffici)
        s.Name = nome
        s.Dal = New Date(2010, 1, 1)
        s.Al = New Date(2010, 12, 31)
        s.ListaCalcolo = New List(Of Archivi.DIAGNOSI.clSchedulingCalcolo)
        s.IdSerramento = istanzaFinestra.Id
        ' An Id of 0 is stored as -1, the value the filters here and in Schedule_MostraTutti
        ' accept for any window.
        If s.IdSerramento = 0 Then s.IdSerramento = -1

        Dim sc As New Archivi.DIAGNOSI.clSchedulingCalcolo(Archivi.DIAGNOSI.clSchedulingCalcolo.E_TIPO_CALCOLO.SchermatureMobiliOscuranti, Archivi.DIAGNOSI.clSchedulingCalcolo.E_CADENZA.Giorno, Archivi.DIAGNOSI.clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Uffici)
        sc.Name = "Scheduling"
        sc.TauOFF = 0.67
        sc.TauON = 0.201
        ' Builds day 1, hours 1 to 24. Screens are down for hours 7 to 15 with Tau 0.201 and up
        ' otherwise with Tau 0.67; dark closures are shut for hours 1 to 9 and 21 to 24. For
        ' example, hour 8 gives a lowered screen, Tau 0.201 and a shut closure.
        For i = 1 To 24
            Dim P As New Archivi.DIAGNOSI.clSchedulingPresenza
            P.Giorno = 1 : P.Ora = i : P.Tau = sc.TauOFF
            If i > 6 And i < 16 Then P.Schermo = True : P.Tau = sc.TauON
            If i < 10 Or i > 20 Then P.ChiusuraOscurante = True
            sc.Presenze.Add(P)
        Next
        s.ListaCalcolo.Add(sc)
        pSchedTot.Add(s)
        Schedule_MostraTutti()
        ' List items are named by GUID in Schedule_MostraTutti, so the new schedule is found and
        ' selected by its GUID.
        lstSchedule.Items.Find(s.GUID, True)(0).Selected = True
        pModificato = True
    End Sub

    Private Sub Schedule_Elimina(id As Integer)
        On Error Resume Next
        Dim list As New List(Of Archivi.DIAGNOSI.clScheduling)
        ' Matches are collected first and removed by GUID afterwards, because removing from
        ' pSchedTot inside its own For Each would break the enumeration. The result is saved at
        ' once to scheduling.xml in foldertemp.
        For Each s In pSchedTot
            If s.IdSerramento = id Then list.Add(s)
        Next
        If list.Count > 0 Then
            For Each s In list : pSchedTot.Remove(s.GUID) : Next
            pSchedTot.Save(IO.Path.Combine(foldertemp, "scheduling.xml"))

        End If

    End Sub
    Private Sub Schedule_Duplica(oldid As Integer, nuovoid As Integer)
        On Error Resume Next
        Dim list As New List(Of Archivi.DIAGNOSI.clScheduling)
        For Each s In pSchedTot
            If s.IdSerramento = oldid Then
                ' Each clone gets the new window id and a fresh GUID, so GUID lookups still point
                ' to a single schedule. A Nothing clone is skipped, and clones are added only
                ' after the loop.
                Dim ns As Archivi.DIAGNOSI.clScheduling = s.Clone
                If ns IsNot Nothing Then
                    ns.IdSerramento = nuovoid
                    ns.GUID = Guid.NewGuid.ToString
                    list.Add(ns)
                End If
            End If
        Next
        If list.Count > 0 Then
            pSchedTot.AddRange(list.ToArray)
            pSchedTot.Save(IO.Path.Combine(foldertemp, "scheduling.xml"))
        End If
    End Sub


    Private Sub Schedule_Salva()
        On Error Resume Next
        ' pLastSelection is an index into pSchedTot, set by Schedule_Mostra. A value of -1 means
        ' no schedule is loaded in the grid, so nothing is written.
        If pLastSelection = -1 Then Exit Sub
        Dim idScheduling As Integer = pLastSelection
        pSchedTot(idScheduling).Dal = frmFinestraSchedule1.dataStart.Value
        pSchedTot(idScheduling).Al = frmFinestraSchedule1.dataEnd.Value
        pSchedTot(idScheduling).Name = frmFinestraSchedule1.txtSchedule_Nome.Text
        For i = 1 To 24
            ' Grid row 1 holds screens and row 2 holds dark closures; column i is hour i. A cell
            ' is True when its text equals TESTO_Abbassata. The hour's Tau is taken from the TauON
            ' box when the screen is down, otherwise from TauOFF.
            pSchedTot(idScheduling).ListaCalcolo(0).Presenza(1, i).Schermo = (frmFinestraSchedule1.gridSchedule.Item(1, i).Text = TESTO_Abbassata)
            pSchedTot(idScheduling).ListaCalcolo(0).Presenza(1, i).ChiusuraOscurante = (frmFinestraSchedule1.gridSchedule.Item(2, i).Text = TESTO_Abbassata)
            If pSchedTot(idScheduling).ListaCalcolo(0).Presenza(1, i).Schermo Then
                pSchedTot(idScheduling).ListaCalcolo(0).Presenza(1, i).Tau = CDbl(frmFinestraSchedule1.txtSchedule_TauON.Text)
            Else
                pSchedTot(idScheduling).ListaCalcolo(0).Presenza(1, i).Tau = CDbl(frmFinestraSchedule1.txtSchedule_TauOFF.Text)
            End If
        Next

        ' Only ListaCalcolo(0) is edited. The combo index is cast straight to E_TIPO_CONTROLLO, so
        ' the combo's order must follow the enum. If text does not convert, that assignment is
        ' skipped and the old value stays.
        pSchedTot.Item(idScheduling).ListaCalcolo(0).Controllo = CType(frmFinestraSchedule1.cmbSchedule_ControlloSchermature.SelectedIndex, Archivi.DIAGNOSI.clSchedulingCalcolo.E_TIPO_CONTROLLO)
        pSchedTot.Item(idScheduling).ListaCalcolo(0).IControlloMin = CDbl(frmFinestraSchedule1.txtISoglia_min.Text)
        pSchedTot.Item(idScheduling).ListaCalcolo(0).IControlloMax = CDbl(frmFinestraSchedule1.txtISoglia_max.Text)
        pSchedTot.Item(idScheduling).ListaCalcolo(0).IControlloH = CInt(frmFinestraSchedule1.txtTimeShift.Text)
        pSchedTot.Item(idScheduling).ListaCalcolo(0).TauON = CDbl(frmFinestraSchedule1.txtSchedule_TauON.Text)
        pSchedTot.Item(idScheduling).ListaCalcolo(0).TauOFF = CDbl(frmFinestraSchedule1.txtSchedule_TauOFF.Text)
        pSchedTot.Item(idScheduling).ListaCalcolo(0).CalcoloAutomaticoTau = frmFinestraSchedule1.chkTau.Checked
    End Sub

    Private Sub Schedule_MostraTutti()
        On Error Resume Next
        frmFinestraSchedule1.gridSchedule.BeginUpdate()
        With frmFinestraSchedule1
            ' The grid is reset completely: header row 0, label column 0, and 24 hour columns.
            TERMOLOG.Strumenti.Griglia.initGriglia(.gridSchedule, Me.BackColor, New BrushInfo(Color.FromArgb(213, 220, 226)))
            Strumenti.Griglia.PulisciGriglia(.gridSchedule)
        End With
        frmFinestraSchedule1.gridSchedule(1, 0).Text = My.Resources.schermature
        frmFinestraSchedule1.gridSchedule(2, 0).Text = My.Resources.chiusure_osc
        frmFinestraSchedule1.gridSchedule.ColCount = 24
        frmFinestraSchedule1.gridSchedule.RowHeights(0) = 20
        frmFinestraSchedule1.gridSchedule.ColWidths(0) = 90
        frmFinestraSchedule1.gridSchedule.RowStyles(1).CellType = "Static"
        frmFinestraSchedule1.gridSchedule.RowStyles(2).CellType = "Static"
        frmFinestraSchedule1.gridSchedule.Font = New Font("Wingdings", 8, FontStyle.Regular)
        frmFinestraSchedule1.gridSchedule.ListBoxSelectionMode = SelectionMode.None
        frmFinestraSchedule1.gridSchedule(0, 0).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Thin, Color.Silver)
        frmFinestraSchedule1.gridSchedule(1, 0).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Thin, Color.Silver)
        frmFinestraSchedule1.gridSchedule(2, 0).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Thin, Color.Silver)
        ' Hour headers start at midnight, so column 1 reads "00" and column 24 reads "23".
        Dim dataSTR As New Date(2010, 1, 1, 0, 0, 0)
        For ic = 1 To 24
            frmFinestraSchedule1.gridSchedule(0, ic).Text = dataSTR.ToString("HH")
            dataSTR = dataSTR.AddHours(1)
        Next
        frmFinestraSchedule1.gridSchedule.EndUpdate()

        lstSchedule.Items.Clear()
        If pSchedTot Is Nothing = False Then
            For i = 0 To pSchedTot.Count - 1
                ' Tag keeps the item's index into pSchedTot, which Schedule_Mostra and
                ' Schedule_Salva use. Name holds the GUID for lookup.
                If pSchedTot.Item(i).IdSerramento = -1 OrElse pSchedTot.Item(i).IdSerramento = istanzaFinestra.Id Then
                    Dim l As New ListViewItem
                    l.Text = pSchedTot.Item(i).Name
                    l.SubItems.Add(pSchedTot.Item(i).Dal.ToString("dd/MM"))
                    l.SubItems.Add(pSchedTot.Item(i).Al.ToString("dd/MM"))
                    l.Name = pSchedTot.Item(i).GUID
                    l.Tag = i
                    lstSchedule.Items.Add(l)
                End If
            Next
        End If
        lstSchedule.Columns.Item(0).Text = "Nome" : lstSchedule.Columns.Item(1).Text = "Dal" : lstSchedule.Columns.Item(2).Text = "Al"
        '#53643.M.03
        lstSchedule.Columns.Item(1).Width = 80 : lstSchedule.Columns.Item(2).Width = 80
        ' The name column takes the remaining width. For example, a 400-pixel list with a 17-pixel
        ' scrollbar gives 400 - 160 - 17 - 10 = 213.
        lstSchedule.Columns.Item(0).Width = lstSchedule.Width - 2 * lstSchedule.Columns.Item(1).Width - SystemInformation.VerticalScrollBarWidth - 2 * 5
        ' The grid has just been cleared, so the selection is reset. This keeps Schedule_Salva
        ' from copying an empty grid into a schedule.
        pLastSelection = -1
    End Sub


    Private Sub Schedule_Mostra(id As Integer)
        '#57781.M.04	
        On Error Resume Next
        ' id is an index into pSchedTot, not a window id. Numeric fields are converted to text
        ' implicitly, and Controllo becomes the combo index.
        With Me.frmFinestraSchedule1
            .dataStart.Value = pSchedTot.Item(id).Dal
            .dataEnd.Value = pSchedTot.Item(id).Al

            .txtSchedule_Nome.Text = pSchedTot.Item(id).Name
            .txtSchedule_TauON.Text = pSchedTot.Item(id).ListaCalcolo(0).TauON
            .txtSchedule_TauOFF.Text = pSchedTot.Item(id).ListaCalcolo(0).TauOFF
            .chkTau.Checked = pSchedTot.Item(id).ListaCalcolo(0).CalcoloAutomaticoTau

            .cmbSchedule_ControlloSchermature.SelectedIndex = pSchedTot.Item(id).ListaCalcolo(0).Controllo
            .txtISoglia_min.Text = pSchedTot.Item(id).ListaCalcolo(0).IControlloMin
            .txtISoglia_max.Text = pSchedTot.Item(id).ListaCalcolo(0).IControlloMax
            .txtTimeShift.Text = pSchedTot.Item(id).ListaCalcolo(0).IControlloH

            For i As Integer = 1 To 24
                If Not pSchedTot.Item(id).ListaCalcolo(0).Presenza(1, i).Schermo Then
                    .gridSchedule(1, i).Text = Me.TESTO_Alzata
                    .gridSchedule(1, i).BackColor = Me.COLORE_Alzata
                Else
                    .gridSchedule(1, i).Text = Me.TESTO_Abbassata
                    .gridSchedule(1, i).BackColor = Me.COLORE_Abbassata
                End If
                If Not pSchedTot.Item(id).ListaCalcolo(0).Presenza(1, i).ChiusuraOscurante Then
                    .gridSchedule(2, i).Text = Me.TESTO_Alzata : .gridSchedule(2, i).BackColor = Me.COLORE_Alzata
                Else
                    .gridSchedule(2, i).Text = Me.TESTO_Abbassata
                    .gridSchedule(2, i).BackColor = Me.COLORE_Abbassata
                End If
            Next

            ' Both rows are shown first and then hidden again as needed. The screen row is hidden
            ' when mobile screens are disabled or a non-zero control type is set, and the closure
            ' row is hidden when dark closures are disabled.
            .gridSchedule.HideRows.SetRange(1, 2, False)

            If chkSenzaSchermatureMobili.Checked OrElse pSchedTot.Item(id).ListaCalcolo(0).Controllo <> 0 Then
                .gridSchedule.HideRows.SetRange(1, 1, True)
            End If
            If chkSenzaChiusureOscuranti.Checked Then .gridSchedule.HideRows.SetRange(2, 2, True)
        End With
        ' Records which schedule the grid now shows, so Schedule_Salva writes back to the same
        ' entry.
        pLastSelection = id
        TERMOLOG.Strumenti.Griglia.SettaHGriglia(Me.frmFinestraSchedule1.gridSchedule, True, -1)

    End Sub
    Private Sub Su_Giu2(nrow As Integer, nCol As Integer)
        On Error Resume Next
        ' Row 0 holds hour headers and column 0 holds labels, so clicks there are ignored. Only
        ' the grid cell changes here; Schedule_Salva later copies it into the schedule.
        If nrow = 0 Or nCol = 0 Then Exit Sub
        pModificato = True
        If frmFinestraSchedule1.gridSchedule(nrow, nCol).Text = Me.TESTO_Abbassata Then
            frmFinestraSchedule1.gridSchedule(nrow, nCol).Text = Me.TESTO_Alzata : frmFinestraSchedule1.gridSchedule(nrow, nCol).BackColor = Me.COLORE_Alzata
        Else
            frmFinestraSchedule1.gridSchedule(nrow, nCol).Text = Me.TESTO_Abbassata : frmFinestraSchedule1.gridSchedule(nrow, nCol).BackColor = Me.COLORE_Abbassata
        End If

    End Sub
End Class
