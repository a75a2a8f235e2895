Imports System.IO

Imports Termolog.CENED20.ClCENED_Plus_2_0


Partial Public Class frm_Precalcolate

    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' If there are pending changes, the user is asked whether to abandon them. Answering No
    ''' cancels the close. Answering Yes clears both change markers and lets the close go on, ending
    ''' with the engine shutdown call.
    ''' </summary>
    Private Sub frm_Precalcolate_FormClosing(
        ByVal eventSender As System.Object,
        ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        On Error Resume Next

        If pModificato OrElse dataListener.IsDataChanged Then
            If MsgBox(Strumenti.Programma.Msgbox_Abbandonare, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then
                eventArgs.Cancel = True
                Exit Sub
            End If
            ' Both markers are reset together, because the prompt above tests either of them.
            pModificato = False
            Me.dataListener.ResetListener()
        End If

        ' Runs on every close that was not cancelled, including one with no pending changes.
        CENED_2_0_SpegniMotore()
    End Sub

    '************************ CONDIVIDI *********************************
    Private Sub Condividi()
        ' With On Error Resume Next, a failing statement is skipped and the rest of the procedure
        ' still runs.
        On Error Resume Next

        Dim nome, path, xmlOut, moduloOri As String
        Dim flagauth As Boolean = False

        ' Any upload file left over from an earlier share in the temp folder is removed first.
        Dim pathOut As String = IO.Path.Combine(Strumenti.Programma.Folder_Temp2, "upload_elemento.xml")

        If IO.File.Exists(pathOut) Then
            IO.File.Delete(pathOut)
        End If

        Dim folderCloud As String = ""

        ' The structure is saved before anything is packaged. If saving fails, nothing is
        ' uploaded.
        If Not Struttura_Registra() Then Exit Sub

        'Crea xml importato
        Dim Precal As New Archivi.Elementi.Precalcolata(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)
        ' Reloads the just-saved record, so the exported XML matches what is stored in the
        ' database.
        Precal.RetrieveFromId(nomeDb, IDStruttura)


        ' The collection always holds the precalculated element first, followed by zero, one or
        ' two opaque components.
        Dim colElements As Archivi.Cloud.ElementiCloud = New Archivi.Cloud.ElementiCloud
        Dim element As Archivi.Cloud.ElementoCloud
        element = New Archivi.Cloud.ElementoCloud(Archivi.Cloud.ElementoCloud.E_ELEMENTO.Precalcolata, Precal.Nome, Precal.ToXML)
        colElements.Add(element)

        ' Only a positive component id is loaded and added. For example, Comp_Id1 = 12 and
        ' Comp_Id2 = 0 gives a collection of two elements.
        If Precal.Comp_Id1 > 0 Then
            Dim comp As New Archivi.Elementi.Opaca(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)
            comp.RetrieveFromId(nomeDb, Precal.Comp_Id1, True)
            element = New Archivi.Cloud.ElementoCloud(Archivi.Cloud.ElementoCloud.E_ELEMENTO.Opaca, comp.Nome, comp.ToXML)
            colElements.Add(element)
        End If

        If Precal.Comp_Id2 > 0 Then
            Dim comp As New Archivi.Elementi.Opaca(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)
            comp.RetrieveFromId(nomeDb, Precal.Comp_Id2, True)
            element = New Archivi.Cloud.ElementoCloud(Archivi.Cloud.ElementoCloud.E_ELEMENTO.Opaca, comp.Nome, comp.ToXML)
            colElements.Add(element)
        End If

        'Crea xml componente
        nome = Precal.Nome
        ' The record's GUID is passed to the upload as its path argument.
        path = Precal.GUID
        ' A single XML string serialises the whole collection, components included.
        xmlOut = colElements.ToXML

        moduloOri = "OPACA_PRECALCOLATA"
        Dim img As String = Precal.Immagine

        ' The cloud folder is built from the type plus DisperdeVerso. For example, PARETE gives
        ' "Pareti/" followed by DisperdeVerso. A type not listed here leaves folderCloud as an
        ' empty string.
        Select Case Precal.Tipo
            Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA
                folderCloud = "Coperture/" & Precal.DisperdeVerso
            Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE
                folderCloud = "Pareti/" & Precal.DisperdeVerso
            Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                folderCloud = "Pavimenti/" & Precal.DisperdeVerso
            Case Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                folderCloud = "Porte/" & Precal.DisperdeVerso
        End Select

        ' Loops only to retry after the settings dialog. Every path ends in either Continue Do or
        ' Exit Sub, so at most one upload happens.
        Do
            Dim username As String = String.Empty
            Dim password As String = String.Empty
            Dim description As String = String.Empty
            Dim url As String = String.Empty
            Dim email As String = String.Empty
            Dim extra As String = String.Empty

            ' The loop relies on this call to fill username and password from the stored cloud
            ' login. If either one is still empty afterwards, the user is sent to the settings.
            Strumenti.Abilitazione.Cloud_CaricaInfoLogin(username, password, flagauth, url, email, description, extra, "")


            If username = "" Or password = "" Then

                MsgBox(My.Resources.Mancano_la_tua_email_e_passwor, MsgBoxStyle.Information, My.Resources.Attenzione)

                Using iforme As New frmImpostazioniGenerali(frmImpostazioniGenerali.E_TAB.Cloud)
                    If iforme.ShowDialog = DialogResult.OK Then
                        ' After the user confirms the cloud settings tab, the credentials are
                        ' loaded again on the next pass. Cancelling abandons the share.
                        Continue Do
                    Else
                        Exit Sub
                    End If

                End Using
            End If
            ' Sends the name, GUID, collection XML, module tag, image and folder built above in a
            ' single call.
            Archivi.ctrCloud.Upload_DaEsterno(username, password, nome, path, xmlOut, moduloOri, img, folderCloud, "")

            Exit Sub
        Loop

    End Sub

    Private Sub btnCondividi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCondividi.Click
        Condividi()
    End Sub

    '************************************************************************************
    ' CENED+ 2.0
    '************************************************************************************
    Private Sub CENED_2_0_SpegniMotore()
    End Sub

    ''' <summary>
    ''' Saves the structure and makes sure the engine is running. It then builds the service input
    ''' from the reloaded record, reads the results, writes them to a text file and replaces any
    ''' results view on the form with a fresh one.
    ''' </summary>
    Private Sub CENED_2_0_Calcola()

        On Error Resume Next

        'carico i dati di input
        Dim Warnings As New List(Of String)

        If Not Struttura_Registra() Then Exit Sub

        ' The engine is started only when it is not already ready, so repeated calculations reuse
        ' it.
        If Not isMotorePronto() Then
            AvviaMotore(Me, False, True)
        End If

        ' The wait cursor is restored at the end of the procedure. Because errors are skipped,
        ' that line is reached even when a step fails.
        Me.Cursor = Cursors.WaitCursor

        Dim Precal As New Archivi.Elementi.Precalcolata(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)
        Precal.RetrieveFromId(nomeDb, IDStruttura)

        ' The file name is keyed by record id. For example, Id 7 gives
        ' "outputprecalcolata_7_input.xml" in the CENED 2.0 folder.
        Dim input_file As String = IO.Path.Combine(Strumenti.Programma.Folder_CENED_2_0(), "outputprecalcolata_" & Precal.Id.ToString & "_input.xml")
        Dim precalxml As New CENED_2_0.precalcolataServiceType


        ' Fills precalxml from the reloaded record and appends any warnings to the shared list.
        CENED20.ClCENED_Plus_2_0.Precalcolata(Archivi.ClGlobal.prog, precalxml, Precal, Warnings)

        ' A result of Nothing or an empty list leaves the form unchanged apart from the cursor.
        Dim listar As ListaRisultatiServizio = CENED20.ClCENED_Plus_2_0.MostraRisultati_Servizio(input_file, Warnings)
        If listar Is Nothing OrElse listar.Count <= 0 Then

        Else


            ' Output goes to the "calcolo" subfolder and uses the same id key as the input file.
            Dim output_file As String = IO.Path.Combine(Strumenti.Programma.Folder_CENED_2_0(), "calcolo\outputprecalcolata_" & Precal.Id.ToString & "_output.txt")

            ' The previous output for this id is deleted, so the view loads only the text just
            ' saved.
            If File.Exists(output_file) Then
                File.Delete(output_file)
            End If

            listar.SalvaTXT(output_file)

            Dim ctr_risult As Archivi.ctrViewRisultati
            ' Removes the first results view found, so a repeated calculation replaces the old
            ' view instead of stacking a new one on top.
            For i As Integer = 0 To Me.Controls.Count - 1
                If TypeOf (Me.Controls.Item(i)) Is Archivi.ctrViewRisultati Then
                    Me.Controls.RemoveAt(i)
                    Exit For
                End If
            Next
            ' The view stays hidden while it is docked, titled and loaded, and is shown only once
            ' its content is in place.
            ctr_risult = New Archivi.ctrViewRisultati
            ctr_risult.CreateControl()
            ctr_risult.Visible = False
            Me.Controls.Add(ctr_risult)
            ctr_risult.Dock = DockStyle.Fill
            ctr_risult.BringToFront()
            ' The title is the resource text followed by the structure name currently in txtNome.
            ctr_risult.titolo(My.Resources.Risultati_di_calcolo_della_str & txtNome.Text)
            ctr_risult.carica(output_file)
            ctr_risult.Visible = True


        End If

        Me.Cursor = Cursors.Arrow


    End Sub

    Private Sub btnCENED2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCENED2.Click
        CENED_2_0_Calcola()
    End Sub


    Private Sub ExpandablePanelDatiGenerali_ExpandedChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanelDatiGenerali.ExpandedChanged
        SistemaPanelDatiGenerali()

    End Sub

    Private Sub cmbTipoTransimttanza_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTipoTransimttanza.SelectedIndexChanged
        On Error Resume Next
        ' Index 0 shows the single-value fields and buttons. Any other index hides them and shows
        ' the monthly transmittance panel instead. The drawing is then refreshed.
        Dim stat As Boolean = cmbTipoTransimttanza.SelectedIndex = 0
        Me.Label46.Visible = stat
        Me.txtValore.Visible = stat
        Me.lblValore.Visible = stat
        Me.butMinimoNormativo.Visible = stat
        Me.butLibreria.Visible = stat

        Me.Label8.Visible = Not stat
        Me.PanelTrasmittanzaMensile.Visible = Not stat

        Disegna()

    End Sub


    Private Sub CheckBoxX1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxX1.CheckedChanged

        ' Checked shows the composed-structure panel and selects RadioConoscoU. Unchecked hides
        ' the panel and selects RadioStrutturaComposta.
        Me.PanelStrutturaComposta.Visible = Me.CheckBoxX1.Checked
        If Me.CheckBoxX1.Checked Then Me.RadioConoscoU.Checked = True Else Me.RadioStrutturaComposta.Checked = True

    End Sub
    Private Sub chkAlfaSol_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlfaSol.CheckedChanged
        ' The solar value field and its label are editable only while their checkbox is ticked.
        Me.txtAlfaSol.Enabled = Me.chkAlfaSol.Checked
        Me.lblAlfaSol.Enabled = chkAlfaSol.Checked
    End Sub

#Region "Motore orario"

    Private Sub chkOrario_SchemaUtente_CheckedChanged(sender As Object, e As EventArgs) Handles chkOrario_SchemaUtente.CheckedChanged
        On Error Resume Next
        ' The RC button and all nine K/H element fields are editable only while the user-schema
        ' option is checked.
        Me.btnCalcolaRC.Enabled = Me.chkOrario_SchemaUtente.Checked

        Me.txtKEli5.Enabled = Me.chkOrario_SchemaUtente.Checked
        Me.txtKEli4.Enabled = Me.chkOrario_SchemaUtente.Checked
        Me.txtKEli3.Enabled = Me.chkOrario_SchemaUtente.Checked
        Me.txtKEli2.Enabled = Me.chkOrario_SchemaUtente.Checked
        Me.txtKEli1.Enabled = Me.chkOrario_SchemaUtente.Checked

        Me.txtHeli4.Enabled = Me.chkOrario_SchemaUtente.Checked
        Me.txtHeli3.Enabled = Me.chkOrario_SchemaUtente.Checked
        Me.txtHeli2.Enabled = Me.chkOrario_SchemaUtente.Checked
        Me.txtHeli1.Enabled = Me.chkOrario_SchemaUtente.Checked

    End Sub

    Private Sub PanelMotoreOrario_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles PanelMotoreOrario.Paint
        ' Draws a silver separator one pixel below the RC schema picture, across the full width of
        ' the panel.
        e.Graphics.DrawLine(Pens.Silver, 0, Me.PicSchemaRC.Bottom + 1, Me.PanelMotoreOrario.Width, Me.PicSchemaRC.Bottom + 1)
    End Sub

    ''' <summary>
    ''' Select Case True applies the first case whose control is the sender. Focus colours the
    ''' matching background panel by group: blue for hre and hce, violet for hri and hci, orange for
    ''' Heli, green for KEli.
    ''' </summary>
    Private Sub txtRC_Enter(sender As Object, e As EventArgs) Handles txtKEli1.Enter, txtKEli2.Enter, txtKEli3.Enter, txtKEli4.Enter, txtKEli5.Enter, txtHeli1.Enter, txtHeli2.Enter, txtHeli3.Enter, txtHeli4.Enter, txthci.Enter, txthri.Enter, txthce.Enter, txthre.Enter
        Select Case True
            Case sender Is txthre : sfondo_hre.BackColor = ColorBlu
            Case sender Is txthce : sfondo_hce.BackColor = ColorBlu

            Case sender Is txthri : sfondo_hri.BackColor = ColorViola
            Case sender Is txthci : sfondo_hci.BackColor = ColorViola

            Case sender Is txtHeli4 : sfondo_Heli4.BackColor = ColorArancio
            Case sender Is txtHeli3 : sfondo_Heli3.BackColor = ColorArancio
            Case sender Is txtHeli2 : sfondo_Heli2.BackColor = ColorArancio
            Case sender Is txtHeli1 : sfondo_Heli1.BackColor = ColorArancio

            Case sender Is txtKEli5 : sfondo_KEli5.BackColor = ColorVerde
            Case sender Is txtKEli4 : sfondo_KEli4.BackColor = ColorVerde
            Case sender Is txtKEli3 : sfondo_KEli3.BackColor = ColorVerde
            Case sender Is txtKEli2 : sfondo_KEli2.BackColor = ColorVerde
            Case sender Is txtKEli1 : sfondo_KEli1.BackColor = ColorVerde


        End Select

    End Sub

    ''' <summary>
    ''' Clears the highlight set on entry, so only the focused field's background is ever coloured.
    ''' </summary>
    Private Sub txtRC_Leave(sender As Object, e As EventArgs) Handles txtKEli1.Leave, txtKEli2.Leave, txtKEli3.Leave, txtKEli4.Leave, txtKEli5.Leave, txtHeli1.Leave, txtHeli2.Leave, txtHeli3.Leave, txtHeli4.Leave, txthci.Leave, txthri.Leave, txthce.Leave, txthre.Leave
        Select Case True
            Case sender Is txthre : sfondo_hre.BackColor = ColorTrasparente
            Case sender Is txthce : sfondo_hce.BackColor = ColorTrasparente

            Case sender Is txthri : sfondo_hri.BackColor = ColorTrasparente
            Case sender Is txthci : sfondo_hci.BackColor = ColorTrasparente

            Case sender Is txtHeli4 : sfondo_Heli4.BackColor = ColorTrasparente
            Case sender Is txtHeli3 : sfondo_Heli3.BackColor = ColorTrasparente
            Case sender Is txtHeli2 : sfondo_Heli2.BackColor = ColorTrasparente
            Case sender Is txtHeli1 : sfondo_Heli1.BackColor = ColorTrasparente

            Case sender Is txtKEli5 : sfondo_KEli5.BackColor = ColorTrasparente
            Case sender Is txtKEli4 : sfondo_KEli4.BackColor = ColorTrasparente
            Case sender Is txtKEli3 : sfondo_KEli3.BackColor = ColorTrasparente
            Case sender Is txtKEli2 : sfondo_KEli2.BackColor = ColorTrasparente
            Case sender Is txtKEli1 : sfondo_KEli1.BackColor = ColorTrasparente


        End Select

    End Sub

    Private Sub cmbClasse_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbClasse.SelectionChangeCommitted
        ' The hourly simulation is rerun only when the user commits a class choice, not on every
        ' change of the list's index.
        calcolaMotoreOrario()
    End Sub

    Private Sub calcolaMotoreOrario()
        MotoreOrario_SimulaStruttura()
    End Sub
    ''' <summary>
    ''' Overload that passes a given record to the simulation; the version above takes no argument.
    ''' </summary>
    Private Sub calcolaMotoreOrario(precal As Archivi.Elementi.Precalcolata)
        MotoreOrario_SimulaStruttura(precal)
    End Sub


#End Region

    '**************** DOCUMENTI ******************************
    Private Sub Interfaccia_CreaDocumentiAssociati()
        On Error Resume Next
        ' The control is created once. Later calls return at once and reuse it.
        If CtrDocs1 IsNot Nothing Then Exit Sub

        CtrDocs1 = New Archivi.ctrDocs()
        CtrDocs1.BackColor = System.Drawing.Color.White
        CtrDocs1.Elemento = Archivi.Elementi.Documenti.E_ELEMENTO.E_PRECALCOLATE
        ' An id of 0 and a null database are initial values; Mostra supplies the real id and
        ' database each time documents are shown.
        CtrDocs1.IdElemento = 0
        CtrDocs1.Name = "CtrDocs1"
        CtrDocs1.NomeDB = Nothing

        CtrDocs1.Dock = DockStyle.Fill

        TabPageAdv4.Controls.Add(CtrDocs1)

    End Sub

    Private Sub Documenti_Mostra()
        On Error Resume Next

        ' Makes sure the control exists before loading the documents for the current structure and
        ' database.
        Interfaccia_CreaDocumentiAssociati()
        CtrDocs1.Mostra(IDStruttura, nomeDb, Archivi.Elementi.Documenti.E_ELEMENTO.E_PRECALCOLATE)

    End Sub

End Class
