' Hosts the fiscal bonus results list inside this user control and passes the list's user actions
' outward as events of this control, so outside code never handles the inner list directly.
' BonusFiscali_CreaControllo builds the shared list control once and docks it in the results
' panel. A refresh request raises AggiornaElencoGenerico, and nodes come back through
' ElencoGenerico_Aggiorna. The remaining handlers serve the structure-insertion panel: they copy
' combo and numeric inputs into fields such as InputSpessoreStruttura unless pEsciPerValori is
' set, and they reload the structure combo for the current mode. Two further routines download an
' IFC package through an external downloader process and export the viewport to WebGL.
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl


#Region "BONUS FISCALI"

    Public Sub BonusFiscali_Inizializza()
        ' The results group caption is taken from a string resource, not from a literal.
        GroupBarItemRisultati.Text = My.Resources.String34
    End Sub
    Private Sub BonusFiscali_CreaControllo()
        ' Errors while creating or docking are ignored and execution continues, so BringToFront is
        ' still attempted.
        On Error Resume Next
        ' The list is created only on the first call and later calls reuse the same instance, so
        ' its nodes persist between visits to the section.
        If ctrElencoGenerico1 Is Nothing Then
            ctrElencoGenerico1 = New ctrElencoGenerico
            ctrElencoGenerico1.CreateControl()
            ' Docking is set before the control is added, so it fills the whole of PanelRisultati
            ' as soon as it appears.
            ctrElencoGenerico1.Dock = DockStyle.Fill
            PanelRisultati.Controls.Add(ctrElencoGenerico1)
        End If
        ' This runs on every call, so the list comes in front of any other child sharing
        ' PanelRisultati.
        ctrElencoGenerico1.BringToFront()
    End Sub
    Private Sub BonusFiscali_MostraElenco()
        ' No nodes are built here; the request only goes out as AggiornaElencoGenerico, and
        ' ElencoGenerico_Aggiorna is the public entry through which nodes are supplied back.
        RaiseEvent AggiornaElencoGenerico(Me, New System.EventArgs)
    End Sub


    Public Function BonusFiscali_GetOggetto() As String
        On Error Resume Next
        ' When the side bar shows a different group, it first moves to the fiscal bonus group
        ' before the list is read.
        If GroupBarDestra.SelectedItem <> GROUP_RISULTATI Then
            GroupBar_GoTo_BonusFiscali()
        End If
        ' DoEvents lets the window messages queued by the group change be processed before the
        ' list is queried.
        Application.DoEvents()
        ' If the list was never created the result is an empty string rather than an error.
        If ctrElencoGenerico1 IsNot Nothing Then
            BonusFiscali_GetOggetto = ctrElencoGenerico1.GetOggetto()
        Else
            BonusFiscali_GetOggetto = ""
        End If
    End Function

    ''' <summary>
    ''' Popola l'elenco generico con i nodi specificati
    ''' </summary>
    ''' <param name="nodi">nodi da visualizzare nell'elenco</param>
    Public Sub ElencoGenerico_Aggiorna(ByVal nodi As System.Collections.Generic.List(Of Node))
        On Error Resume Next
        ' Nodes and the tree view style are set before New_Load, which reloads the list using
        ' both. If ctrElencoGenerico1 has not been created yet, each line errors and is skipped,
        ' so BonusFiscali_CreaControllo has to run first for anything to appear.
        ctrElencoGenerico1.Nodi = nodi
        ctrElencoGenerico1.ViewStyle = ctrElencoGenerico.E_VIEWSYTLE.ALBERO
        ctrElencoGenerico1.New_Load()
    End Sub
    Private Sub ctrElencoGenerico1_Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrElencoGenerico1.Aggiorna
        ' A refresh asked for by the list follows the same path as an explicit display request,
        ' ending in AggiornaElencoGenerico.
        BonusFiscali_MostraElenco()
    End Sub
    Private Sub ctrElencoGenerico1_ElementoCancellato(ByVal sender As Object, ByVal elemento As String) Handles ctrElencoGenerico1.ElementoCancellato
        ' Delete, modify and new requests forward the element string unchanged, with this control
        ' as the sender.
        RaiseEvent ElencoGenerico_Elimina(Me, elemento)
    End Sub
    Private Sub ctrElencoGenerico1_ElementoModificato(ByVal sender As Object, ByVal elemento As String) Handles ctrElencoGenerico1.ElementoModificato
        RaiseEvent ElencoGenerico_Modifica(Me, elemento)
    End Sub
    Private Sub ctrElencoGenerico1_ElementoNuovo(ByVal sender As Object, ByVal elemento As String) Handles ctrElencoGenerico1.ElementoNuovo
        RaiseEvent ElencoGenerico_Nuovo(Me, elemento)
    End Sub
    Private Sub ctrElencoGenerico1_ElementoSelezionato(ByVal sender As Object, ByVal elemento As String) Handles ctrElencoGenerico1.ElementoSelezionato
        ' Dispersioni_Calcola runs before the selection event is raised, so any subscriber reacts
        ' after the recalculation.
        Dispersioni_Calcola()
        RaiseEvent ElencoGenerico_ElementoSelezionato(Me, elemento)
    End Sub
    Private Sub ctrElencoGenerico1_Espanso(ByVal sender As Object, ByVal elemento As String) Handles ctrElencoGenerico1.Expanded
        ' Expand and collapse notifications are forwarded with the same element string.
        RaiseEvent ElencoGenerico_Expanded(Me, elemento)
    End Sub
    Private Sub ctrElencoGenerico1_Collassato(ByVal sender As Object, ByVal elemento As String) Handles ctrElencoGenerico1.Collapsed
        RaiseEvent ElencoGenerico_Collapsed(Me, elemento)
    End Sub

#End Region


    Private Sub cmbStrutturaInInserimento_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStrutturaInInserimento.SelectedIndexChanged
        On Error Resume Next
        ' With nothing selected, the three panels describing the element to insert are hidden.
        If cmbStrutturaInInserimento.SelectedItem Is Nothing Then
            Me.PanelElementi_ElementoDaInserire.Visible = False
            Me.PanelElementi_ElementoDaInserire_Dim.Visible = False
            Me.PanelElementi_ElementoDaInserire_Preview.Visible = False
        Else
            ' Combo items are TreeNode objects whose Name carries the structure id.
            Dim id As String = CType(cmbStrutturaInInserimento.SelectedItem, TreeNode).Name
            Modo_Cambia_SettaStrutturaInInserimento(id)
            ' The last-structure id is recorded only when Tag compares equal to an empty string;
            ' in VB an unset Tag also compares equal, and any other Tag skips that step.
            If cmbStrutturaInInserimento.Tag = "" Then
                Modo_Cambia_SettaIdUltimaStruttura()
            End If
        End If
    End Sub
    Private Sub lblLivello_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLivello.Click
        ' Clicking the level label opens the level edit, passing True.
        Edificio_ModificaLivello(True)
    End Sub
    Private Sub pctStrutturaInInserimento_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctStrutturaInInserimento.Paint
        ' Width - 1 and Height - 1 keep the one-pixel silver border inside the client area;
        ' drawing at Width or Height would fall outside it and be clipped.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, pctStrutturaInInserimento.Width - 1, pctStrutturaInInserimento.Height - 1)
    End Sub
    Private Sub chkAnteprima_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAnteprima.CheckedChanged
        ' The preview picture is visible exactly while the preview box is checked.
        pctStrutturaInInserimento.Visible = chkAnteprima.Checked
    End Sub

    ''' <summary>
    ''' One handler serves four numeric boxes, and each time it copies every visible input into the
    ''' stored insertion values, not only the one that changed.
    ''' </summary>
    Private Sub txtS_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtS.ValueChanged, txtHfin.ValueChanged, txtLfin.ValueChanged, txtHPav.ValueChanged
        On Error Resume Next
        ' While pEsciPerValori is True the handler returns at once, so the stored inputs keep
        ' their values during that time.
        If pEsciPerValori Then Exit Sub
        ' A hidden box is skipped, so a dimension not shown for the current structure keeps its
        ' previously stored value.
        If txtS.Visible = True Then InputSpessoreStruttura = txtS.Value
        If txtLfin.Visible = True Then pInputBfinestra = txtLfin.Value
        If txtHfin.Visible = True Then pInputHfinestra = txtHfin.Value
        If txtHPav.Visible = True Then p_LastHDaTerra = txtHPav.Value
        ' txtU is copied here whenever it is visible, even though its own changes do not trigger
        ' this handler.
        If txtU.Visible = True Then pInputTrasmittanza = txtU.Value
    End Sub
    Private Sub ExpandablePanelGrafica_ExpandedChanging(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanelGrafica.ExpandedChanging
        On Error Resume Next
        ' Only an expansion started with the mouse triggers the lazy creation of the style
        ' control.
        If e.EventSource = DevComponents.DotNetBar.eEventSource.Mouse Then
            ' The style control is created once, docked at the top of the panel, and then filled
            ' by Modo_MostraColoriStrutture after it has been added.
            If ctrStileStruttura1 Is Nothing Then
                ctrStileStruttura1 = New ctrStileStruttura
                ctrStileStruttura1.CreateControl()
                ctrStileStruttura1.Dock = DockStyle.Top
                ExpandablePanelGrafica.Controls.Add(ctrStileStruttura1)
                Modo_MostraColoriStrutture()
            End If
        End If
    End Sub
    Private Sub PanelTABLivelli_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PanelTABLivelli.Paint
        ' The line is drawn at Height - 1 so it sits on the last visible row, forming a bottom
        ' separator.
        e.Graphics.DrawLine(Pens.Silver, 0, PanelTABLivelli.Height - 1, PanelTABLivelli.Width - 1, PanelTABLivelli.Height - 1)
    End Sub
    Private Sub cmbVerso_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbVerso.SelectedIndexChanged
        On Error Resume Next
        ' Same guard as the numeric inputs: with pEsciPerValori set, the orientation text is not
        ' stored.
        If pEsciPerValori Then Exit Sub
        InputVersoStruttura = cmbVerso.Text
        ' Picking an orientation hides the environment label and combo.
        lblAmbiente.Visible = False
        cmbAmbiente.Visible = False
    End Sub

    Private Sub cmbInserimentoFinestra_Riferimento_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbInserimentoFinestra_Allineamento.SelectionChangeCommitted, cmbInserimentoFinestra_Riferimento.SelectionChangeCommitted
        ' Both combos share this handler, so both indices are stored on every commit: the
        ' alignment combo's index becomes the default insertion point and the reference combo's
        ' index the glass alignment.
        pEdificio.default_finestra_PuntoInserimento = cmbInserimentoFinestra_Allineamento.SelectedIndex
        pEdificio.default_finestra_AllineaVetro = cmbInserimentoFinestra_Riferimento.SelectedIndex
    End Sub
    Private Sub LinkLabelSelezionaAltreStrutture_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelSelezionaAltreStrutture.LinkClicked
        On Error Resume Next
        ' The first Select asks for structure selection by element type for the current mode.
        ' Several modes share a type: wall and partition both use MURO, and window, glazed wall
        ' and glazed roof use MV. E_SELEZIONA raises nothing, and any mode not listed, including
        ' the room modes, raises ALTROELEMENTO.
        Select Case p_Modo
            Case E_MODO.E_SELEZIONA
            Case E_MODO.E_INSERT_MURO
                RaiseEvent Selezione_Strutture(TERMOLOG.Archivi.SingoloElementoImpianto.E_TIPO.MURO)
            Case E_MODO.E_INSERT_MURO_VETRATO
                RaiseEvent Selezione_Strutture(TERMOLOG.Archivi.SingoloElementoImpianto.E_TIPO.MV)
            Case E_MODO.E_INSERT_PORTA
                RaiseEvent Selezione_Strutture(TERMOLOG.Archivi.SingoloElementoImpianto.E_TIPO.PO)
            Case E_MODO.E_INSERT_TRAMEZZO
                RaiseEvent Selezione_Strutture(TERMOLOG.Archivi.SingoloElementoImpianto.E_TIPO.MURO)
            Case E_MODO.E_INSERT_FINESTRA
                RaiseEvent Selezione_Strutture(TERMOLOG.Archivi.SingoloElementoImpianto.E_TIPO.MV)
            Case E_MODO.E_INSERT_COPERTURA, E_MODO.E_INSERT_COPERTURA_ANGOLO
                RaiseEvent Selezione_Strutture(TERMOLOG.Archivi.SingoloElementoImpianto.E_TIPO.SO)
            Case E_MODO.E_INSERT_COPERTURA_VETRATA
                RaiseEvent Selezione_Strutture(TERMOLOG.Archivi.SingoloElementoImpianto.E_TIPO.MV)
            Case E_MODO.E_INSERT_SOFFITTO
                RaiseEvent Selezione_Strutture(TERMOLOG.Archivi.SingoloElementoImpianto.E_TIPO.SOFFITTO)
            Case E_MODO.E_INSERT_OSTACOLO, E_MODO.E_INSERT_OSTACOLO_POLIGONALE
                RaiseEvent Selezione_Strutture(TERMOLOG.Archivi.SingoloElementoImpianto.E_TIPO.OSTACOLO)
            Case E_MODO.E_INSERT_AGGETTOH
                RaiseEvent Selezione_Strutture(TERMOLOG.Archivi.SingoloElementoImpianto.E_TIPO.AGGETTOH)
            Case E_MODO.E_INSERT_AGGETTOV
                RaiseEvent Selezione_Strutture(TERMOLOG.Archivi.SingoloElementoImpianto.E_TIPO.AGGETTOV)
            Case E_MODO.E_INSERT_AGGETTOINCLINATO
                RaiseEvent Selezione_Strutture(TERMOLOG.Archivi.SingoloElementoImpianto.E_TIPO.AGGETTOINCLINATO)
            Case E_MODO.E_INSERT_PAVIMENTIO
                RaiseEvent Selezione_Strutture(TERMOLOG.Archivi.SingoloElementoImpianto.E_TIPO.P)
            Case E_MODO.E_INSERT_PONTEV
                RaiseEvent Selezione_Strutture(TERMOLOG.Archivi.SingoloElementoImpianto.E_TIPO.PONTE)
            Case E_MODO.E_INSERT_PONTEH
                RaiseEvent Selezione_Strutture(TERMOLOG.Archivi.SingoloElementoImpianto.E_TIPO.PONTE)
            Case Else
                RaiseEvent Selezione_Strutture(SingoloElementoImpianto.E_TIPO.ALTROELEMENTO)
        End Select


        ' The second Select refills the structure combo through a mode-specific event and then
        ' restores that mode's remembered index. For example, E_INSERT_TRAMEZZO fills the combo
        ' with walls but selects p_LastTramezzo, which is kept apart from p_LastMuro. When the
        ' index actually changes, cmbStrutturaInInserimento_SelectedIndexChanged runs and applies
        ' that structure.
        Select Case p_Modo
            Case E_MODO.E_SELEZIONA
            Case E_MODO.E_INSERT_MURO
                RaiseEvent Aggiorna_Muri(Me.cmbStrutturaInInserimento)
                cmbStrutturaInInserimento.SelectedIndex = p_LastMuro
            Case E_MODO.E_INSERT_MURO_VETRATO
                RaiseEvent Aggiorna_MuriVetrati(Me.cmbStrutturaInInserimento)
                cmbStrutturaInInserimento.SelectedIndex = p_LastFinestra
            Case E_MODO.E_INSERT_PORTA
                RaiseEvent Aggiorna_Porte(Me.cmbStrutturaInInserimento)
                cmbStrutturaInInserimento.SelectedIndex = p_LastPorta
            Case E_MODO.E_INSERT_TRAMEZZO
                RaiseEvent Aggiorna_Muri(Me.cmbStrutturaInInserimento)
                cmbStrutturaInInserimento.SelectedIndex = p_LastTramezzo
            Case E_MODO.E_INSERT_FINESTRA
                RaiseEvent Aggiorna_Finestre(Me.cmbStrutturaInInserimento)
                cmbStrutturaInInserimento.SelectedIndex = p_LastFinestra
            Case E_MODO.E_INSERT_COPERTURA, E_MODO.E_INSERT_COPERTURA_ANGOLO
                RaiseEvent Aggiorna_Soffitti(Me.cmbStrutturaInInserimento)
                cmbStrutturaInInserimento.SelectedIndex = p_LastCopertura
            Case E_MODO.E_INSERT_COPERTURA_VETRATA
                RaiseEvent Aggiorna_MuriVetrati(Me.cmbStrutturaInInserimento)
                cmbStrutturaInInserimento.SelectedIndex = p_LastCopertura
            Case E_MODO.E_INSERT_SOFFITTO
                ' Ceiling and floor use the same refill event, told apart by False for ceiling and
                ' True for floor.
                RaiseEvent Aggiorna_Pavimenti(Me.cmbStrutturaInInserimento, False)
                cmbStrutturaInInserimento.SelectedIndex = p_LastSoffitto
            Case E_MODO.E_INSERT_PAVIMENTIO
                RaiseEvent Aggiorna_Pavimenti(Me.cmbStrutturaInInserimento, True)
                cmbStrutturaInInserimento.SelectedIndex = p_LastPavimento
            Case E_MODO.E_INSERT_PONTEV
                RaiseEvent Aggiorna_Ponti(Me.cmbStrutturaInInserimento)
                cmbStrutturaInInserimento.SelectedIndex = p_LastPonteV
            Case E_MODO.E_INSERT_PONTEH
                RaiseEvent Aggiorna_Ponti(Me.cmbStrutturaInInserimento)
                cmbStrutturaInInserimento.SelectedIndex = p_LastPonteH
            ' The room modes refill the combo but do not restore any index.
            Case E_MODO.E_RICONOSCI_LOCALE_DAPUNTO, E_MODO.E_INSERT_LOCALE, E_MODO.E_RICONOSCI_LOCALE_DADXF, E_MODO.E_RICONOSCI_LOCALE_DAPUNTI
                RaiseEvent Aggiorna_Locali(Me.cmbStrutturaInInserimento)
            ' These modes, and any mode not listed, leave the combo as it is.
            Case E_MODO.E_INSERT_ZONANON
            Case E_MODO.E_INSERT_COLMO
            Case E_MODO.E_INSERT_FINESTRASUP
            Case E_MODO.E_INSERT_OPACASUP_DETRAZIONE
            Case E_MODO.E_INSERT_OSTACOLO
            Case E_MODO.E_INSERT_AGGETTOH
            Case E_MODO.E_INSERT_AGGETTOV
            Case E_MODO.E_INSERT_SOFFITTO_VETRATO
            Case E_MODO.E_INSERT_OSTACOLO_POLIGONALE
            Case E_MODO.E_SPEZZA_MURO
            Case E_MODO.E_POLIGONO_INSERT_PUNTO
            Case E_MODO.E_POLIGONO_ERASE_PUNTO
            Case E_MODO.E_POLIGONO_ERASE_AREA
        End Select

    End Sub
    Private Sub ButtonX1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonX1.Click
        Sfondo_Sposta2()
    End Sub
    Private Sub SplitContainerMain_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles SplitContainerMain.SplitterMoved
        ' While pEsci is set, a splitter move does no layout work.
        If pEsci Then Exit Sub
        ' After the split changes size, the drawing surface is re-initialised first, then the
        ' combo width is recomputed and the section button repositioned.
        initD2D(True)
        Interfaccia_CalcolaLCombo(cmbStrutturaInInserimento)
        ricalcolaPosizionePulsanteSezione()
    End Sub
    Public Function IFC_Aggiorna(ByVal cartellaIFC As String) As Boolean
        On Error Resume Next
        ' A fixed remote package address that is handed to the downloader as its first argument.
        Dim pathAPI As String = "https://s3-eu-west-1.amazonaws.com/ralvalin/autoupdate/epix15/TERMOLOG_15_UPDATE_IFC.zip"


        ' Without a network connection the user is told, and False is returned before any file is
        ' touched.
        If My.Computer.Network.IsAvailable = False Then
            MsgBox("Per aggiornare IFC è necessario una connessione ad internet", MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If

        Dim PATHDest As String
        Dim myDocs = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My RalvaLin")

        ' The destination folder under the user's Documents is created if missing, and the package
        ' always goes to the same zip file name there.
        If Not IO.Directory.Exists(myDocs) Then IO.Directory.CreateDirectory(myDocs)
        PATHDest = IO.Path.Combine(myDocs, "TERMOLOG_IFC.zip")

        'CANCELLIAMO IL FILE ESISTENTE
        IO.File.Delete(PATHDest)

        ' Clears any error left by the earlier steps, so Err reflects only what happens from here
        ' on.
        Err.Clear()
        Dim prc As Process
        Dim psi As New ProcessStartInfo
        ' The arguments are the address, then the destination wrapped in quote characters so a
        ' path with spaces stays one argument, then the literal IFC.
        psi.Arguments = pathAPI & " " & Chr(34) & PATHDest & Chr(34) & " IFC"
        psi.FileName = IO.Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.DownloaderH.exe")
        prc = Process.Start(psi)
        ' The calling thread blocks until the downloader exits, so the method returns only after
        ' the download process has ended.
        prc.WaitForExit()
        prc.Dispose()
        prc = Nothing
        psi = Nothing

        ' True is returned once the wait ends; the downloader's exit code is not read.
        Return True

    End Function

    Public Sub Esporta_WebGL()
        On Error Resume Next
        ' The HTML template is read from the CustomTemplate subfolder of the INI folder, and the
        ' output always goes to test.html in the exports folder.
        Dim TemplatePath As String = IO.Path.Combine(Programma.Folder_INI(), "CustomTemplate\WebGLCustomTemplate.html")
        Dim FilePath As String = IO.Path.Combine(Programma.Folder_Esportazioni(), "test.html")

        ' At least one material is ensured, so Materials(0) exists to be passed as the default
        ' material.
        If Viewport1.Materials.Count = 0 Then Viewport1.Materials.Add(New devDept.Graphics.Material("Materiale"))


        ' The writer receives the viewport's entities, layers and materials, the first material as
        ' default, the output path and the template path; the remaining arguments are passed
        ' exactly as written.
        Dim w As New devDept.Eyeshot.Translators.WriteWebGL(Viewport1.Entities, Viewport1.Layers, Nothing, Viewport1.Materials, Viewport1.Materials(0), FilePath, 0.1, False, Nothing, TemplatePath)
        ' The file is produced by the viewport's StartWork running the writer, not by this method
        ' directly.
        Viewport1.StartWork(w)

    End Sub


End Class
End Namespace
