' Backs the structure design form: importing a layer structure into the grid, deriving the monthly
' boundary conditions from the municipality and the heat-loss direction, duplicating the
' structure, producing reports and reversing the layer order. Most handlers finish by calling
' Calcolo_Calcola, so results refresh after every change. Form-level state holds it together:
' IDStruttura (0 means never saved), pModificato and dataListener for unsaved changes, p_Cc for
' the monthly climate data, and ascoltaEventoDisegnoCompletato to link a 3D report request to the
' later drawing event. Struttura_Registra must succeed before anything that needs a saved record,
' and it inserts a new record when IDStruttura is 0 and p_Copia is set.
Imports System.Threading
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Visual
Imports Syncfusion.Windows.Forms.PropertyGrid
Imports System.IO
Imports System.Runtime.InteropServices
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TXTextControl

Partial Public Class frm_Progetta
    Inherits RensaTra.LogicalForm

#Region "Dichiarazioni "

#End Region

#Region "Gestione colore barra"



#End Region

#Region "Menu "
    ''' <summary>
    ''' Opens the external structure picker, with ascendente set only for the "Copertura" type. On
    ''' OK with a structure, it clears the three checks, rebuilds the grid from its materials,
    ''' copies name and type, and recalculates. On Error Resume Next lets any failing step be
    ''' skipped without stopping the import.
    ''' </summary>
    Private Sub btnCTI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCTI.Click
        On Error Resume Next

        Using fc As New frm_Progetta_CTIR15

            fc.ascendente = (cmbTipo.Text = "Copertura")

            If fc.ShowDialog = DialogResult.OK Then

                If fc.Struttura Is Nothing Then Exit Sub

                chkTrasmittanza.Checked = False
                chkIgro.Checked = False
                chkSfasa.Checked = False

                ' The three checks were just cleared, so the inner "all unchecked" test is True
                ' and Not(False AndAlso …) is True: the panel always collapses here, whatever the
                ' values of VisualizzaComeCERTIFICATORE and ModalitàVeloce.
                SplitContainerRight.Panel2Collapsed = Not (Not (chkIgro.Checked = False And chkTrasmittanza.Checked = False And chkSfasa.Checked = False) AndAlso Not VisualizzaComeCERTIFICATORE) OrElse ModalitàVeloce


                ' Grid rows are 1-based, so material index i goes to row i+1, with its thickness
                ' in column 2.
                Struttura_initGrid()
                For i = 0 To fc.Struttura.Materiali.Count - 1

                    Materiale_Aggiungi(i + 1, fc.Struttura.Materiali.Item(i).Id, True)
                    foglio(i + 1, 2).Text = fc.Struttura.Materiali.Item(i).Spessore
                    ' Only a positive thickness turns column 2 into an editable TextBox; a zero
                    ' thickness keeps whatever cell type the row already had.
                    If fc.Struttura.Materiali.Item(i).Spessore > 0 Then
                        foglio(i + 1, 2).CellType = "TextBox"
                    End If
                    Struttura_AggiornaRiga(i + 1, fc.Struttura.Materiali.Item(i).Spessore, True)

                Next
                Struttura_SistemaRighe()
                txtNome.Text = fc.Struttura.Nome

                ' Both sides are lower-cased, so "Elemento trasparente" in any casing maps to
                ' "Vetro"; every other type is copied as it stands.
                Select Case fc.Struttura.Tipo.ToLower
                    Case "Elemento trasparente".ToLower
                        cmbTipo.Text = "Vetro"
                    Case Else
                        cmbTipo.Text = fc.Struttura.Tipo
                End Select

                Calcolo_Calcola(False)

                ' Ends the grid's batch update so the filled rows repaint together.
                foglio.EndUpdate()

                PanelIgro.Visible = True
                ' Shows the verification panel only if a later recalculation or handler has set
                ' one of the checks cleared above.
                PanelVerifica.Visible = chkTrasmittanza.Checked Or chkSfasa.Checked Or chkIgro.Checked
            End If
        End Using
    End Sub


#End Region

#Region "Griglia"

    ''' <summary>
    ''' Draws a dark right border on the column whose index equals the frozen count, on data rows
    ''' only (row 0, the header, is excluded).
    ''' </summary>
    Private Sub foglio_QueryCellInfo(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridQueryCellInfoEventArgs) Handles foglio.QueryCellInfo
        If e.ColIndex = foglio.Cols.FrozenCount And e.RowIndex > 0 Then
            e.Style.Borders.Right = bordoscuro
        End If
    End Sub


    ''' <summary>
    ''' When a dropdown closes, the "(nessuno)" choice (any casing) empties the cell. Any other
    ''' non-empty choice sets column 32 of that row to 1, and an empty text changes nothing.
    ''' </summary>
    Private Sub foglio_CurrentCellCloseDropDown(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles foglio.CurrentCellCloseDropDown
        On Error Resume Next

        Dim CurrentCell As GridCurrentCell = foglio.CurrentCell

        Dim v As String = CurrentCell.Renderer.ControlText
        If v.ToLower = "(nessuno)" Then
            CurrentCell.Renderer.ControlText = ""
            Exit Sub
        Else
            If CurrentCell.Renderer.ControlText <> "" Then
                foglio(CurrentCell.RowIndex, 32).CellValue = 1
            End If
        End If
    End Sub


    Private Sub foglio_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles foglio.DoubleClick
        ' AbilitaTasti runs first so btnModifica.Enabled matches the current cell. Only columns 1,
        ' 3, 8 and 23 then route to btnModifica_Click through RaiseClick.
        AbilitaTasti()
        If btnModifica.Enabled = True Then
            If foglio.CurrentCell.ColIndex = 1 Or foglio.CurrentCell.ColIndex = 3 Or foglio.CurrentCell.ColIndex = 8 Or foglio.CurrentCell.ColIndex = 23 Then
                btnModifica.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
            End If
        End If


    End Sub

#End Region

    ''' <summary>
    ''' Shared by two checks. Programmatic Checked changes elsewhere also land here, so setting
    ''' several checks in a row triggers one recalculation per change.
    ''' </summary>
    Private Sub chkSfasa_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSfasa.CheckedChanged, chkTrasmittanza.CheckedChanged
        Calcolo_Calcola(False)
    End Sub

    Private Sub chkIgro_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIgro.CheckedChanged
        Calcolo_Calcola(False)
    End Sub


#Region "Parametri generali"
    Private Sub cmbAmbienteEsterno_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAmbienteEsterno.SelectedIndexChanged
        On Error Resume Next

        ' Converts the selected external-environment index to btr,x with one decimal, then forces
        ' a boundary recalculation, which reads this text back for directions 2 and 6.
        txtBtr_x.Text = Format(ClGlobal.DammiValoreBTRX(cmbAmbienteEsterno.SelectedIndex), "0.0")
        Calcolo_ricalcolaCondizioniContorno(True)
    End Sub

    ''' <summary>
    ''' Rebuilds the boundary inputs in order: municipality name, heating months and irradiance from
    ''' the database, sfasamento check, optional reload of the monthly climate into p_Cc, a
    ''' direction-specific change of the monthly Te, and finally the calculation.
    ''' </summary>
    Private Sub Calcolo_ricalcolaCondizioniContorno(forza As Boolean)
        On Error Resume Next


        ' An empty municipality defaults to the project's municipality, or to "Milano" without a
        ' project, so the database lookup always has a name.
        If cmbComune.Text.Trim = "" Then
            If progettoCorrente Is Nothing Then
                cmbComune.Text = "Milano"
            Else
                cmbComune.Text = progettoCorrente.Comune
            End If
        End If

        ' p_EsciSubito stops the routine after the name default but before any database access or
        ' change to p_Cc.
        If p_EsciSubito Then
            Exit Sub
        End If

        ' Fallback months; they are overwritten from the record below. Months are stored
        ' zero-based: a start date in October gives 10 - 1 = 9.
        p_MeseInizioRisc = 9
        p_MeseFineRisc = 3

        Dim c As New Archivi.Elementi.Comune()
        c.RetrieveFromDb(cmbComune.Text, nomeDb, Nothing)

        p_IndiceZonaComune = c.ZonaClimatica_INDICE
        p_MeseInizioRisc = c.DataInizio.Month - 1
        p_MeseFineRisc = c.DataFine.Month - 1

        pIDComune = c.ID
        p_Irraggia = c.Irradianza_H_MAX_2013

        ' Irradiance below the limit clears the sfasamento check, and equal or above sets it,
        ' unless p_nonfarloora is set. The label text is rewritten only for an Italian UI culture.
        If p_Irraggia < LIMITE_Legge90_Irradianza_Solare_Massima_Estiva Then
            If p_nonfarloora = False Then
                chkSfasa.Checked = False
            End If
            If Threading.Thread.CurrentThread.CurrentUICulture.Name.ToLower.StartsWith("it") Then
                chkSfasa.Text = "Verifica sfasamento+massa frontale (Irrad<" & LIMITE_Legge90_Irradianza_Solare_Massima_Estiva.ToString & " W/m²)"
            End If
        Else
            If p_nonfarloora = False Then
                chkSfasa.Checked = True

            End If
            If Threading.Thread.CurrentThread.CurrentUICulture.Name.ToLower.StartsWith("it") Then
                chkSfasa.Text = "Verifica sfasamento+massa frontale (Irrad>" & LIMITE_Legge90_Irradianza_Solare_Massima_Estiva.ToString & " W/m²)"
            End If
        End If

        'temperature
        If forza OrElse (IDStruttura > 0 AndAlso Not Archivi.Glaser.CondizioniAlContorno.HaCC(nomeDb, IDStruttura)) Then
            ' Reached only when forza is True, or when a saved structure (IDStruttura > 0) has no
            ' stored boundary conditions; both branches load the combo's municipality climate into
            ' p_Cc.
            If Not progettoCorrente Is Nothing Then
                p_Cc.CaricaDatiComune(nomeDb, cmbComune.Text)
            Else
                p_Cc.CaricaDatiComune(nomeDb, cmbComune.Text)
            End If
        End If

        ' Only direction codes 1, 2 and 6 rewrite p_Cc, and they change the values it currently
        ' holds, which are fresh climate data only if the reload above ran.
        Select Case ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text)
            Case 1 '    Interno-esterno
                ' Code 1: every month gets the yearly mean of Te and Fie = 100. For example,
                ' monthly values averaging 13.2 become 13.2 in all twelve months.
                Dim mediato As Double = 0
                For indxmese As Integer = 1 To 12
                    mediato += p_Cc.DatiMesiVerifica(indxmese - 1).Te
                Next

                ' Divides by the fixed twelve months summed above.
                mediato /= 12

                For indxmese As Integer = 1 To 12
                    p_Cc.DatiMesiVerifica(indxmese - 1).Te = mediato
                    p_Cc.DatiMesiVerifica(indxmese - 1).Fie = 100
                Next

            Case 2, 6 ' Non definito
                Dim cem As Double = 0

                ' Forces a selection. The change from -1 to 0 raises SelectedIndexChanged, which
                ' re-enters this routine with forza True before the loop below runs.
                If cmbAmbienteEsterno.SelectedIndex = -1 Then
                    cmbAmbienteEsterno.SelectedIndex = 0
                End If

                ' Implicit conversion of the text written with format "0.0", so it parses in the
                ' same culture it was written in.
                Dim btrx As Double = txtBtr_x.Text


                For indxmese As Integer = 1 To 12

                    cem = p_Cc.DatiMesiVerifica(indxmese - 1).Te
                    ' Te = 20 - btrx*(20 - Te_ext), rounded to one decimal: btrx 0.5 with Te_ext 0
                    ' gives 10.0, and btrx 1 leaves Te unchanged.
                    p_Cc.DatiMesiVerifica(indxmese - 1).Te = Format(20 - btrx * (20 - cem), "0.0")

                Next

        End Select

        Calcolo_Calcola(False)
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only on user choices, so code that sets cmbDisperdeVerso.Text
    ''' (as Duplicare does) does not run this handler.
    ''' </summary>
    Private Sub cmbDisperdeVerso_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDisperdeVerso.SelectionChangeCommitted
        On Error Resume Next
        If p_EsciSubito = False Then
            Calcolo_ricalcolaCondizioniContorno(True)
        End If

        If (ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) = 2) Or (ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) = 6) Or (ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) = 4) Then
            lblBtrx.Enabled = True
            cmbAmbienteEsterno.Enabled = True
            txtBtr_x.Enabled = True
        Else
            lblBtrx.Enabled = True
            cmbAmbienteEsterno.Enabled = True
            txtBtr_x.Enabled = True
        End If

        If ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) = 3 Then
            chkIgro.Checked = False
            chkSfasa.Checked = False
        End If

        ' Only direction code 0 enables the hygrometric check, checks it and sfasamento, and shows
        ' the sfasamento tab. Every other code clears both and hides the tab. Each Checked change
        ' triggers its own recalculation.
        If ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) <> 0 Then
            chkIgro.Checked = False
            chkIgro.Enabled = False
            chkSfasa.Checked = False
            TabPageAdvSfasa.TabVisible = False
        Else
            chkIgro.Checked = True
            chkIgro.Enabled = True
            chkSfasa.Checked = True
            TabPageAdvSfasa.TabVisible = True
        End If

        ' Code 5 disables and clears the transmittance check; every other code re-enables it and
        ' checks it.
        If ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) = 5 Then
            chkTrasmittanza.Enabled = False
            chkTrasmittanza.Checked = False
        Else
            chkTrasmittanza.Enabled = True
            chkTrasmittanza.Checked = True
        End If

        ' The floor btr,g panel is shown only for code 1; the terrain panel additionally needs a
        ' current project flagged IsLombardia.
        If ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) = 1 Then
            PanelPavimento_btrg.Show()
            PanelPavimento_btrg.Enabled = True
        Else
            PanelPavimento_btrg.Hide()
            PanelPavimento_btrg.Enabled = False
        End If

        If ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) = 1 AndAlso progettoCorrente IsNot Nothing AndAlso progettoCorrente.IsLombardia = True Then
            PanelTerreno.Show()
            PanelTerreno.Enabled = True
        Else
            PanelTerreno.Hide()
            PanelTerreno.Enabled = False
        End If

        ' Codes 3, 4 and 5 disable PanelCip.
        If ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) = 3 OrElse ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) = 5 OrElse ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) = 4 Then
            PanelCip.Enabled = False
        Else
            PanelCip.Enabled = True
        End If

        ' Recalculates once more after all check states are settled, then lays out the
        ' general-data panel.
        Calcolo_Calcola(False)

        SistemaPanelDatiGenerali()

    End Sub

    Private Sub cmbAmbienteConfinante_11300_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAmbienteConfinante_11300.SelectionChangeCommitted
        ' Applies the index's btr,g before recalculating, so the calculation reads the new value.
        ImponiBtrg()
        Calcolo_Calcola(False)
    End Sub

    Private Sub ImponiBtrg()
        On Error Resume Next

        ' Indices 0 and 1 give 0.45 and index 2 gives 0.80, formatted with two decimals. Any other
        ' index, including -1, leaves the current text.
        Select Case cmbAmbienteConfinante_11300.SelectedIndex
            Case 0 'non riscaldato, esterni < 2000 m
                txtBtrg_11300.Text = Format(0.45, "#,##0.00")
            Case 1 'ambiente aperto, copertura isolata
                txtBtrg_11300.Text = Format(0.45, "#,##0.00")
            Case 2 ' copertura non isolata
                txtBtrg_11300.Text = Format(0.8, "#,##0.00")
        End Select

    End Sub


    Private Sub cmbLimiti_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbLimiti.SelectedIndexChanged
        ' Repaints the transmittance picture after the limits check so the drawing reflects the
        ' new limits.
        Controllo_Comune_Limiti()
        PicTrasmittanza.Refresh()

    End Sub


    Private Sub pctImmagine_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctImmagine.Paint

        On Error Resume Next

        ' Width - 1 and Height - 1 keep the right and bottom edges of the frame inside the client
        ' area.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, pctImmagine.ClientSize.Width - 1, pctImmagine.ClientSize.Height - 1)

    End Sub


#End Region


#Region "Controlli eventi vari"


    Private Sub btnEqv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEqv.Click
        On Error Resume Next

        ' Needs a row with a positive value in column 8 and a category in column 22. The menu is
        ' filled by Struttura_EstraiMaterialiDaCategoria and shown at the grid's top-left corner;
        ' otherwise a hint is shown.
        Dim irow As Integer = foglio.CurrentCell.RowIndex
        Dim icol As Integer = foglio.CurrentCell.ColIndex
        Dim cellValue As Single = foglio(irow, 8).CellValue
        If cellValue > 0 Then
            Dim nomeCAT_parente As String = foglio(irow, 22).Text ' la categoria é 22
            If nomeCAT_parente <> "" Then
                Struttura_EstraiMaterialiDaCategoria(nomeCAT_parente, cellValue)
                'effettua popolamento contextmenu
                ContextMenuStrip2.Show(foglio, 0, 0)
            Else
                MsgBox(My.Resources.Resources.Seleziona_uno_strato_di_materi, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            End If
        Else
            MsgBox(My.Resources.Resources.Seleziona_uno_strato_di_materi, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
        End If
    End Sub

    Private Sub btnSalvaClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalva.Click
        On Error Resume Next
        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO("")
            Exit Sub
        End If
        ' The form closes only when saving reports success, so a failed save keeps the edits on
        ' screen.
        If Struttura_Registra() Then
            Me.Close()
        End If

    End Sub

    Private Sub btnRelazione2D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelazione2D.Click
        stampaRelazione(False)

    End Sub


    Private Sub btnRelazione3D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRelazione3D.Click

        ' A 3D report needs a rendered drawing. If the drawing tab is active and ButtonItem2 is
        ' already checked, it snapshots to "ss<ID>.bmp" in the images folder and prints at once.
        ' Otherwise it sets the flag, selects the drawing view and leaves printing to
        ' disegno3DGenerato.
        If TabControlAdvMain.SelectedTab Is TabPageAdvDisegno Then
            If ButtonItem2.Checked Then
                'stampa direttamente il disegnoCompletato
                Dim sampFilename As String = Path.Combine(Programma.Folder_Immagini(), "ss" & IDStruttura & ".bmp")
                ctrDisegnoOpaca3D1.scattaAnteprima(sampFilename)
                stampaRelazione(True)
            Else
                'aspetto la generazione del disegno 
                ascoltaEventoDisegnoCompletato = True

                ButtonItem2.Checked = True
            End If
        Else
            ascoltaEventoDisegnoCompletato = True
            TabControlAdvMain.SelectedTab = TabPageAdvDisegno

            ButtonItem1.Checked = False
            ButtonItem2.Checked = True
        End If
    End Sub

    Private Sub btnRELAZIONE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRELAZIONE.Click
    End Sub

    ''' <summary>
    ''' Requires a saved structure, a non-demo licence and a fresh successful save, because
    ''' OpacaPerStampa is built from the stored record by IDStruttura.
    ''' </summary>
    Private Sub stampaRelazione(ByVal stampa3D As Boolean)
        On Error Resume Next

        Dim nomeFilePrecedente As String = String.Empty

        If IDStruttura = 0 Then
            MsgBox(My.Resources.Resources.Prima_di_stampare_è_necessario0, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        If Programma.VersioneDEMO Then
            MsgBox(My.Resources.Resources.Nella_versione_dimostrativa_qu, MsgBoxStyle.Information, My.Resources.Resources.VERSIONE_DEMO)
            Exit Sub
        End If

        If Not Struttura_Registra() Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        Dim stampa As New Archivi.Elementi.OpacaPerStampa(IDStruttura, nomeDb, progettoCorrente, False, True, FolderTemp)
        stampa.boolStampa_Stratigrafia = True

        ' Certifier view suppresses the verification, vapour and inertia sections; otherwise each
        ' follows the corresponding flag of the loaded structure.
        If VisualizzaComeCERTIFICATORE Then
            stampa.boolStampa_Struttura_Verifica = False
            stampa.boolStampa_Struttura_vapore = False
            stampa.boolStampa_Struttura_Inerzia = False
        Else

            stampa.boolStampa_Struttura_Verifica = stampa.opaca.siTrasm
            stampa.boolStampa_Struttura_vapore = stampa.opaca.siGlaser

            stampa.boolStampa_Struttura_Inerzia = stampa.opaca.siSfasa

        End If
        ' Runs after the choice above, so fiscal-bonus projects always get all three sections,
        ' even in certifier view.
        If ClGlobal.prog.SoloBonusFiscali = True OrElse ClGlobal.prog.SuperBonus = True Then
            stampa.boolStampa_Struttura_Verifica = True
            stampa.boolStampa_Struttura_vapore = True
            stampa.boolStampa_Struttura_Inerzia = True

        End If


        stampa.Stampa(stampa3D)

        ' The output file path is read before the report object is released.
        Dim ret As String = stampa.NomeFileFinale
        stampa = Nothing


        'devo solo aggiungere il numero della pagina
        Dim tempTC As New TXTextControl.TextControl
        ' CreateControl gives the unparented TextControl a handle, so the report can be loaded,
        ' page-numbered and saved without being shown.
        tempTC.CreateControl()
        GestoreTxtControl.CaricaFile(tempTC, ret, True)

        GestoreTxtControl.aggiungiNumeroDiPagina(tempTC)

        GestoreTxtControl.SalvaFile(tempTC, ret)
        tempTC.Dispose()


        GestoreSyncfusion.ApplicaStile(ret)

        ' With On Error Resume Next, a failing step above does not skip this reset, so the cursor
        ' returns to normal.
        Me.Cursor = Cursors.Default

        StampaGenerica.ApriFile(ret, False, False)

        If File.Exists(nomeFilePrecedente) Then
            File.Delete(nomeFilePrecedente)
        End If

    End Sub


    Private Sub disegno3DGenerato() Handles ctrDisegnoOpaca3D1.disegnoCompletato

        ' Drawing completions are ignored unless a 3D report is pending; clearing the flag
        ' afterwards stops later redraws from printing again.
        If ascoltaEventoDisegnoCompletato = True Then
            Dim sampFilename As String = Path.Combine(Programma.Folder_Immagini(), "ss" & IDStruttura & ".bmp")
            ctrDisegnoOpaca3D1.scattaAnteprima(sampFilename)

            stampaRelazione(True)
            ascoltaEventoDisegnoCompletato = False
        End If
    End Sub

    Private Sub btnDuplica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDuplica.Click
        ' Only a saved structure can be duplicated, since the copy logic keeps the old ID.
        If IDStruttura = 0 Then
            MsgBox(My.Resources.Resources.La_struttura_non_è_mai_stata_r, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            Exit Sub
        End If

        Duplicare("")
    End Sub

    ''' <summary>
    ''' With no name given, a dialog collects name, code and direction for the copy. The current
    ''' form then becomes the copy: IDStruttura is set to 0 with p_Copia so Struttura_Registra
    ''' inserts a new record. If the save fails, the old ID is restored.
    ''' </summary>
    Private Sub Duplicare(Optional ByVal nomeNuovo As String = "")

        On Error Resume Next


        If IDStruttura = 0 Then
            Exit Sub
        End If


        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO("")
            Exit Sub
        End If

        Dim nuonum As String = ""
        Dim modifica As Boolean

        If nomeNuovo = "" Then
            'recupera i nomi computati
            Dim listaCodici As List(Of String) = Nothing
            ' listaCodici starts as Nothing and this code relies on GetListaNomi to fill it
            ' through its last argument before ToArray is called.
            Dim listaNomi As List(Of String) = Archivi.Elementi.clCollezioneOpache.GetListaNomi(nomeDb, False, Nothing, listaCodici)

            Using f As New frmArchiviDuplica

            For i As Integer = 0 To Me.cmbDisperdeVerso.Items.Count - 1
                f.cmbVerso.Items.Add(Me.cmbDisperdeVerso.Items(i).ToString)
            Next


            '******************************************************
            f.txtCodice.AutoCompleteCustomSource = New AutoCompleteStringCollection()
            f.txtCodice.AutoCompleteCustomSource.AddRange(listaCodici.ToArray)


            f.txtNome.AutoCompleteCustomSource = New AutoCompleteStringCollection()
            f.txtNome.AutoCompleteCustomSource.AddRange(listaNomi.ToArray)

            ' Autocompletion keeps the original casing, while the control lists given to the
            ' dialog are lower-cased, so checks against them must use lower-case input.
            listaCodici = listaCodici.ConvertAll(Function(p) p.ToLower)
            listaNomi = listaNomi.ConvertAll(Function(p) p.ToLower)


            f.listaControlloCodici = listaCodici
            f.listaControlloNomi = listaNomi

            '******************************************************

            f.Nome = txtNome.Text & " [Copia]"


            f.GeneraNuovoCodice(txtCodice.Text)

            f.Verso = cmbDisperdeVerso.Text

            If f.ShowDialog = DialogResult.OK Then
                nuonum = f.Nome

                Me.txtCodice.Text = f.Codice
                ' Setting Text does not raise SelectionChangeCommitted, so the direction-dependent
                ' control states are not re-applied here.
                Me.cmbDisperdeVerso.Text = f.Verso

                ' For a wall with direction code 1, the adjacent environment is set to index 1, so
                ' btr,g becomes 0.45.
                If ClGlobal.VERSO_DaStringaAEnum(Me.cmbDisperdeVerso.Text) = 1 Then
                    If cmbTipo.Text = "Parete" Then
                        Me.cmbAmbienteConfinante_11300.SelectedIndex = 1
                        ImponiBtrg()
                    End If
                End If
                modifica = f.Modifica
            Else
                Exit Sub
            End If
            End Using
        Else
            nuonum = nomeNuovo
        End If

        txtNome.Text = nuonum


        ' The old ID is kept before clearing it, so a failed save can put it back.
        p_oldIdCopia = IDStruttura
        IDStruttura = 0

        p_Copia = True

        pEsci = False

        ' Surface resistances and results are refreshed for the possibly new direction before the
        ' copy is stored.
        CambiaAdduttanze()
        Calcolo_Calcola(False)

        If Struttura_Registra() = False Then
            IDStruttura = CInt(p_oldIdCopia)
            p_Copia = False
            Exit Sub
        End If

        cmbDisperdeVerso.Enabled = True
        cmbTipo.Enabled = True
        cmbDisposizione.Enabled = True
        cmbColore.Enabled = True


        Dim vers As String = cmbDisperdeVerso.Text
        ' ComboCategoria_SelectedIndexChanged may change the direction text, so the chosen value
        ' is saved and restored around the call.
        ComboCategoria_SelectedIndexChanged(Nothing, Nothing)
        cmbDisperdeVerso.Text = vers

        p_Copia = False

        ' The copy starts unmodified, so closing right away does not prompt to save.
        pModificato = False

        dataListener.ResetListener()

        ' The dialog's Modifica choice reopens this form modally for editing the copy.
        If modifica Then
            Me.ShowDialog()
        End If

    End Sub

    Private Sub btnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        On Error Resume Next

        ' Prompts only when there is something to lose: a saved record, a modified flag or
        ' listener changes. Yes saves, Cancel aborts, and any other answer goes on to Nuova
        ' without saving.
        If IDStruttura <> 0 OrElse pModificato OrElse dataListener.IsDataChanged Then
            Select Case MsgBox(My.Resources.Resources.Vuoi_salvare_la_struttura_corr, MsgBoxStyle.OkCancel + MsgBoxStyle.AbortRetryIgnore + MsgBoxStyle.Question, My.Resources.Resources.Attenzione)
                Case MsgBoxResult.Yes
                    If Programma.VersioneDEMO Then Programma.MessaggioDEMO("") Else Struttura_Registra()
                Case MsgBoxResult.No
                Case MsgBoxResult.Cancel
                    Exit Sub
            End Select

        End If

        Nuova()


    End Sub

    Private Sub btnVERIFICA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVERIFICA.Click
        On Error Resume Next

        If Programma.VersioneDEMO Then
            Programma.MessaggioDEMO("")
            Exit Sub
        End If

        ' Verification reads the stored record, so it opens only after a successful save; the form
        ' is then marked modified.
        If Struttura_Registra() Then
            Using verifica As New frm_Verifica(IDStruttura, nomeDb, progettoCorrente, FolderTemp, False)
                verifica.Text = My.Resources.Resources.Verifica_termoigrometrica_dell & txtNome.Text & "]"
                verifica.ShowDialog()
                pModificato = True
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Reverses the layers in both grids while keeping surface-resistance rows at the ends.
    ''' Example: ultimaRiga 6 with resistance rows 1 and 6 gives reversIndex 2 and lastRowIndex 5.
    ''' Four rows are inserted at 6, rows 5, 4, 3, 2 are copied into 6 to 9, then rows 2 to 5 are
    ''' removed, so the copies shift up into 2 to 5.
    ''' </summary>
    Private Sub btnInverti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInverti.Click
        On Error Resume Next
        Dim ultimaRiga As Integer = Struttura_dammiLastRow()
        foglio.BeginUpdate()
        foglioCAM.BeginUpdate()

        Dim reversIndex As Integer
        If isAdduttanza(1) Then
            reversIndex = 2
        Else
            reversIndex = 1
        End If

        Dim lastRowIndex As Integer

        If isAdduttanza(ultimaRiga) Then
            lastRowIndex = ultimaRiga - 1
        Else
            lastRowIndex = ultimaRiga
        End If

        foglio.Rows.InsertRange(lastRowIndex + 1, lastRowIndex - reversIndex + 1)
        foglioCAM.Rows.InsertRange(lastRowIndex + 1, lastRowIndex - reversIndex + 1)

        Dim att As Integer = lastRowIndex + 1
        For k As Integer = lastRowIndex To reversIndex Step -1
            ' Copies every column's CellValue, keeping foglio and foglioCAM row-aligned.
            For j = 1 To foglio.ColCount
                foglio(att, j).CellValue = foglio(k, j).CellValue
            Next
            For j = 1 To foglioCAM.ColCount
                foglioCAM(att, j).CellValue = foglioCAM(k, j).CellValue
            Next
            att += 1
        Next
        foglio.Rows.RemoveRange(reversIndex, lastRowIndex)
        foglio.EndUpdate()

        foglioCAM.Rows.RemoveRange(reversIndex, lastRowIndex)
        foglioCAM.EndUpdate()


        Calcolo_Calcola(False)
        pModificato = True

    End Sub
#End Region

#Region "Gestione materiali"

    Private Sub LinkLabel7_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel7.LinkClicked, LinkLabelCC.LinkClicked
        ' Both links open the boundary-conditions form and mark the structure modified.
        Glaser_MostraFormCC()
        pModificato = True
    End Sub

    '***********************************
#End Region

#Region "Gestione comportamenti Listener"


    Private Sub cmbNorme_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNorme.SelectedIndexChanged
        ' pEsci skips the material reload.
        If pEsci Then Exit Sub
        Materiali_Carica()

    End Sub

    Private Sub btnModifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifica.Click
        On Error Resume Next

        ' A row with an empty column 1 holds no material and is ignored.
        If foglio(foglio.CurrentCell.RowIndex, 1).Text = "" Then
            Exit Sub
        End If

        Dim idMaterial As Integer = foglio(foglio.CurrentCell.RowIndex, 7).CellValue
        Archivio_ModificaMateriale(nomeDb, idMaterial)

        ' After the archive edit, every row using the same material ID in column 7 is refreshed,
        ' not only the selected one.
        For index As Integer = 1 To Struttura_dammiLastRow()
            If foglio(index, 7).CellValue = idMaterial Then
                Struttura_AggiornaMateriale(idMaterial, index)
            End If
        Next
        Calcolo_Calcola(False)

        pModificato = True

    End Sub

    Private Sub btnNuovoMateriale_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovoMateriale.Click
        Archivio_NuovoMateriale(nomeDb)

    End Sub


    Private Sub foglio_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles foglio.Resize
        On Error Resume Next

        ' pEsci skips the row re-layout and repaints.
        If pEsci Then Exit Sub

        Struttura_SistemaRighe()
        Me.Refresh()
        foglio.Refresh()
        SplitContainerSfasamento.Refresh()

    End Sub


    Private Sub TWElencoMateriali_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TWElencoMateriali.DragDrop
        On Error Resume Next

        ' Top-level nodes are ignored; a node with a parent starts a new drag operation allowing
        ' all effects.
        If DirectCast(e.Data, DevComponents.AdvTree.Node).Parent Is Nothing Then
            Exit Sub
        End If
        Me.DoDragDrop(DirectCast(e.Data, DevComponents.AdvTree.Node), DragDropEffects.All)

    End Sub
#End Region

End Class
