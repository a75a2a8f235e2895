' Builds and drives the results pane for the legal checks: a vertical list of tiles, one per
' check, and a stack of result panels each holding a grid. InitForm starts a background task that
' builds the tiles while the panels and grid wrappers are configured. Verifica takes the task
' result into ListaVerifiche the first time that field is still Nothing, then records a status and
' note on a tile. MostraPiastrelle places the enabled tiles in the side panel, and MostraRisultati
' shows the one panel matching a chosen check. The export methods write the selected grid, or
' every result, to an .xls file.
Imports System.IO
Imports Syncfusion.XlsIO
Imports Syncfusion.Windows.Forms.Grid
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TaskBar
Imports TERMOLOG.BonusFiscali.clBonusFiscali
Imports TERMOLOG.Strumenti
Imports Termolog.VerificheDiLegge.clCompilaVerificheDiLegge

Namespace VerificheDiLegge
Partial Public Class ctrRisultatiVerifiche
    Inherits System.Windows.Forms.UserControl
    Implements IRisultatiVerifiche

    ''' <summary>
    ''' Under On Error Resume Next, a failing step here skips to the next statement, so one missing
    ''' panel or grid does not stop the rest of the setup.
    ''' </summary>
    Private Sub InitForm()
        On Error Resume Next
        ' The tiles are built by a task so the work runs alongside the panel setup below; the task
        ' is not awaited here, and its Result is read later in Verifica.
        TaskVerifiche = New Task(Of Dictionary(Of E_TABELLE_VERIFICHE,
                                         ctrPiastrellaVerifica))(Function()
                                                                     Return InitPiastrelle()
                                                                 End Function)
        ' Start must be called because the task is created cold; without it, reading Result would
        ' block indefinitely.
        TaskVerifiche.Start()

        ' Vertical orientation stacks the tile containers top to bottom in the order
        ' MostraPiastrelle adds them, and AutoScroll lets a long list scroll.
        With Me.PanelVerifiche
            .BackColor = CostantiColori.GRIGIO_230
            .Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
            .LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
            .ItemSpacing = 2
            .Margin = New Padding(0)
            .ContainerControlProcessDialogKey = True

            .BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.None
            .BackgroundStyle.Class = ""
            .AutoScroll = True
        End With
        ' PanelCalcola fills the result area and starts hidden; MostraRisultati shows it for a
        ' check that has not been calculated yet.
        With Me.PanelCalcola
            .Dock = DockStyle.Fill
            .Visible = False
        End With

        ' The splitter is set to 420 pixels for the tile column, and the results side gets 10
        ' pixels of left padding and 15 of top padding.
        Me.SplitContainerRisultati.SplitterDistance = 420
        Me.SplitContainerRisultati.Panel2.Padding = New Windows.Forms.Padding(10, 15, 0, 0)

        'CONGRUITA'
        With Me.Panel_Congruità
            ' Every result panel is docked Fill and hidden, so all of them share the same area and
            ' MostraRisultati makes exactly one visible at a time.
            .Dock = DockStyle.Fill
            .Visible = False
        End With
        ' Each grid is wrapped in a clGriglia_Verifiche held in its own field; MostraRisultati
        ' reaches these wrappers through Grid_Verifica to size the grid height.
        Me.Grid_Verifica_Congruità = New clGriglia_Verifiche(Me.Grid_Congruità)
        'STRUTTURE'
        With Me.Panel_strutture
            .Dock = DockStyle.Fill
            .Visible = False
        End With
        Me.Grid_Verifica_strutture = New clGriglia_Verifiche(Me.Grid_strutture)
        'CONDENSA'
        With Me.Panel_Condensa
            .Dock = DockStyle.Fill
            .Visible = False
        End With
        Me.Grid_Verifica_Condensa = New clGriglia_Verifiche(Me.Grid_Condensa)
        'MUFFA'
        With Me.Panel_Muffa
            .Dock = DockStyle.Fill
            .Visible = False
        End With
        Me.Grid_Verifica_Muffa = New clGriglia_Verifiche(Me.Grid_Muffa)
        'AMMESSA IN BASE H'T
        With Me.Panel_HprimoT
            .Dock = DockStyle.Fill
            .Visible = False
        End With
        Me.Grid_Verifica_HprimoT = New clGriglia_Verifiche(Me.Grid_HprimoT)
        'GGL+SH
        With Me.Panel_ggl_sh
            .Dock = DockStyle.Fill
            .Visible = False
        End With
        Me.Grid_Verifica_ggl_sh = New clGriglia_Verifiche(Me.Grid_ggl_sh)
        'INERZIA TERMICA'
        With Me.Panel_Inerzia_Termica
            .Dock = DockStyle.Fill
            .Visible = False
        End With

        Me.Grid_Verifica_Inerzia_Termica = New clGriglia_Verifiche(Me.Grid_Inerzia_Termica)
        'UCREDIL'
        With Me.Panel_Ucredil
            .Dock = DockStyle.Fill
            .Visible = False
        End With

        Me.Grid_Verifica_Ucredil = New clGriglia_Verifiche(Me.Grid_Ucredil)
        'GENERATORE'
        With Me.Panel_Generatore
            .Dock = DockStyle.Fill
            .Visible = False
        End With

        Me.Grid_Verifica_Generatore = New clGriglia_Verifiche(Me.Grid_Generatore)
        'PARTIZIONI'
        With Me.Panel_Partizioni
            .Dock = DockStyle.Fill
            .Visible = False
        End With
        Me.Grid_Verifica_Partizioni = New clGriglia_Verifiche(Me.Grid_Partizioni)
        'A SOLE/EST'
        With Me.Panel_ASoleEst
            .Dock = DockStyle.Fill
            .Visible = False
        End With

        Me.Grid_Verifica_ASoleEst = New clGriglia_Verifiche(Me.Grid_ASoleEst)
        'Ep - Fondo Restauro'
        With Me.Panel_Ep
            .Dock = DockStyle.Fill
            .Visible = False
        End With

        Me.Grid_Verifica_Ep = New clGriglia_Verifiche(Me.Grid_Ep)
        'Eta - Fondo Restauro'
        With Me.Panel_Eta
            .Dock = DockStyle.Fill
            .Visible = False
        End With

        Me.Grid_Verifica_Eta = New clGriglia_Verifiche(Me.Grid_Eta)

        'D.Lgs 28'
        With Me.Panel_Dlgs28
            .Dock = DockStyle.Fill
            .Visible = False
        End With

        Me.Grid_Verifica_Dlgs28 = New clGriglia_Verifiche(Me.Grid_Dlgs28)

        'D.Lgs 199'
        With Me.Panel_Dlgs199
            .Dock = DockStyle.Fill
            .Visible = False
        End With

        Me.Grid_Verifica_Dlgs199 = New clGriglia_Verifiche(Me.Grid_Dlgs199)

        'DGP 162'
        With Me.Panel_DGP162
            .Dock = DockStyle.Fill
            .Visible = False
        End With

        Me.Grid_Verifica_DGP162 = New clGriglia_Verifiche(Me.Grid_DGP162)

        'Emilia Romagna'
        With Me.Panel_Emilia
            .Dock = DockStyle.Fill
            .Visible = False
        End With

        Me.Grid_Verifica_Emilia = New clGriglia_Verifiche(Me.Grid_Emilia)

        'Piemonte'
        With Me.Panel_Piemonte
            .Dock = DockStyle.Fill
            .Visible = False
        End With

        Me.Grid_Verifica_Piemonte = New clGriglia_Verifiche(Me.Grid_Piemonte)


        'Rinnovabili'
        With Me.Panel_Rinnovabili
            .Dock = DockStyle.Fill
            .Visible = False
        End With

        Me.Grid_Verifica_Rinnovabili = New clGriglia_Verifiche(Me.Grid_Rinnovabili)
    End Sub
    ''' <summary>
    ''' Returns a map from each check to its tile, covering every value of E_TABELLE_VERIFICHE
    ''' whether or not that check is later shown.
    ''' </summary>
    Private Function InitPiastrelle() As Dictionary(Of E_TABELLE_VERIFICHE, ctrPiastrellaVerifica)
        Dim lista As New Dictionary(Of E_TABELLE_VERIFICHE, ctrPiastrellaVerifica)
        ' Enum.GetValues yields each defined value; if two members shared one underlying value it
        ' would appear twice and Add would throw on the duplicate key.
        For Each i As E_TABELLE_VERIFICHE In [Enum].GetValues(GetType(E_TABELLE_VERIFICHE))
            Dim piastrella As ctrPiastrellaVerifica = InitPiastrella(i)
            lista.Add(i, piastrella)
        Next
        Return lista
    End Function
    ''' <summary>
    ''' Builds one tile bound to the given check and wires its events, so each tile reports
    ''' selection and analysis requests back to this control.
    ''' </summary>
    Private Function InitPiastrella(ByVal i As E_TABELLE_VERIFICHE) As ctrPiastrellaVerifica
        Dim piastrella As New ctrPiastrellaVerifica
        ' The name carries the numeric enum value, e.g. a member whose value is 3 gives
        ' "piastrella_3", which keeps names unique for distinct values.
        piastrella.Name = "piastrella_" & CInt(i)
        piastrella.VerificaDetrazione = i
        ' Top docking with AutoSize lets the tile take its natural height inside its container.
        piastrella.Dock = DockStyle.Top
        piastrella.AutoSize = True
        ' Both handlers are shared by all tiles; they identify the check by the tile that raised
        ' the event.
        AddHandler piastrella.SelectedChanged, AddressOf Verifica_SelectedChanged
        AddHandler piastrella.Analisi, AddressOf Verifica_Analisi
        Return piastrella
    End Function
    ''' <summary>
    ''' Wraps an existing tile in a new container item so it can be placed in the side panel; the
    ''' tile itself is reused, not rebuilt.
    ''' </summary>
    Private Function InitContainerPiastrella(ByVal i As E_TABELLE_VERIFICHE) As DevComponents.DotNetBar.ControlContainerItem
        On Error Resume Next
        Dim container As New DevComponents.DotNetBar.ControlContainerItem()
        ' If the check has no entry in ListaVerifiche the indexer throws, Resume Next skips the
        ' assignment, and an empty container is returned.
        container.Control = ListaVerifiche(i)
        Return container
    End Function
    ''' <summary>
    ''' Rebuilds the tile list from scratch, adding only tiles whose Enabled flag is set; the order
    ''' of the If blocks is the on-screen order from top to bottom.
    ''' </summary>
    Private Sub MostraPiastrelle()
        Dim container As DevComponents.DotNetBar.ControlContainerItem
        ' BeginUpdate and EndUpdate bracket the changes so the panel lays out once at the end
        ' rather than after each added item.
        Me.PanelVerifiche.BeginUpdate()
        ' Clearing first keeps repeated calls from adding the same tile twice.
        Me.PanelVerifiche.Items.Clear()
        If ListaVerifiche(E_TABELLE_VERIFICHE.Congruità).Enabled Then
            container = InitContainerPiastrella(E_TABELLE_VERIFICHE.Congruità)
            Me.PanelVerifiche.Items.Add(container)
        End If
        If ListaVerifiche(E_TABELLE_VERIFICHE.Condensa).Enabled Then
            container = InitContainerPiastrella(E_TABELLE_VERIFICHE.Condensa)
            Me.PanelVerifiche.Items.Add(container)
        End If
        If ListaVerifiche(E_TABELLE_VERIFICHE.Inerzia_Termica).Enabled Then
            container = InitContainerPiastrella(E_TABELLE_VERIFICHE.Inerzia_Termica)
            Me.PanelVerifiche.Items.Add(container)
        End If
        If ListaVerifiche(E_TABELLE_VERIFICHE.Strutture).Enabled Then
            container = InitContainerPiastrella(E_TABELLE_VERIFICHE.Strutture)
            Me.PanelVerifiche.Items.Add(container)
        End If
        If ListaVerifiche(E_TABELLE_VERIFICHE.Partizioni_Interne).Enabled Then
            container = InitContainerPiastrella(E_TABELLE_VERIFICHE.Partizioni_Interne)
            Me.PanelVerifiche.Items.Add(container)
        End If

        If ListaVerifiche(E_TABELLE_VERIFICHE.HprimoT).Enabled Then
            container = InitContainerPiastrella(E_TABELLE_VERIFICHE.HprimoT)
            Me.PanelVerifiche.Items.Add(container)
        End If

        If ListaVerifiche(E_TABELLE_VERIFICHE.ASoleEst).Enabled Then
            container = InitContainerPiastrella(E_TABELLE_VERIFICHE.ASoleEst)
            Me.PanelVerifiche.Items.Add(container)
        End If

        If ListaVerifiche(E_TABELLE_VERIFICHE.Trasmissione_Solare).Enabled Then
            container = InitContainerPiastrella(E_TABELLE_VERIFICHE.Trasmissione_Solare)
            Me.PanelVerifiche.Items.Add(container)
        End If

        If ListaVerifiche(E_TABELLE_VERIFICHE.Muffa).Enabled Then
            container = InitContainerPiastrella(E_TABELLE_VERIFICHE.Muffa)
            Me.PanelVerifiche.Items.Add(container)
        End If


        'L'attuazione delle disposizioni in materia di qualificazione energetica degli edifici (D.Lgs 192/2005) prevede l'obbligo 
        'dell'Attestato di Prestazione Energetica (APE) sia in fase di progettazione che dopo ultimazione della costruzione. 
        'Il progettista deve consegnare al committente “una copia del parere rilasciato dal competente Ufficio Tecnico della 
        'Regione o della Provincia Autonoma ove previsto” e “l'attestato di certificazione energetica o di prestazione energetica, 
        'che sarà allegato alla relazione tecnica di cui all'articolo 28 della legge 9 gennaio 1991, n. 10” (art. 6) [8]
        If ListaVerifiche(E_TABELLE_VERIFICHE.Ep).Enabled Then
            container = InitContainerPiastrella(E_TABELLE_VERIFICHE.Ep)
            Me.PanelVerifiche.Items.Add(container)
        End If
        If ListaVerifiche(E_TABELLE_VERIFICHE.Caldaia).Enabled Then
            container = InitContainerPiastrella(E_TABELLE_VERIFICHE.Caldaia)
            Me.PanelVerifiche.Items.Add(container)
        End If


        If ListaVerifiche(E_TABELLE_VERIFICHE.Eta).Enabled Then
            container = InitContainerPiastrella(E_TABELLE_VERIFICHE.Eta)
            Me.PanelVerifiche.Items.Add(container)
        End If

        'D.Lgs 28'
        If ListaVerifiche(E_TABELLE_VERIFICHE.Dlgs28).Enabled Then
            container = InitContainerPiastrella(E_TABELLE_VERIFICHE.Dlgs28)
            Me.PanelVerifiche.Items.Add(container)
        End If

        If ListaVerifiche(E_TABELLE_VERIFICHE.Dlgs199).Enabled Then
            container = InitContainerPiastrella(E_TABELLE_VERIFICHE.Dlgs199)
            Me.PanelVerifiche.Items.Add(container)
        End If

        'DGP162'
        If ListaVerifiche(E_TABELLE_VERIFICHE.DGP162).Enabled Then
            container = InitContainerPiastrella(E_TABELLE_VERIFICHE.DGP162)
            Me.PanelVerifiche.Items.Add(container)
        End If

        'Milano'
        If ListaVerifiche(E_TABELLE_VERIFICHE.Milano).Enabled Then
            container = InitContainerPiastrella(E_TABELLE_VERIFICHE.Milano)
            Me.PanelVerifiche.Items.Add(container)
        End If

        'Emilia Romagna
        If ListaVerifiche(E_TABELLE_VERIFICHE.EmiliaRomagna).Enabled Then
            container = InitContainerPiastrella(E_TABELLE_VERIFICHE.EmiliaRomagna)
            Me.PanelVerifiche.Items.Add(container)
        End If

        'Piemonte'
        If ListaVerifiche(E_TABELLE_VERIFICHE.Piemonte).Enabled Then
            container = InitContainerPiastrella(E_TABELLE_VERIFICHE.Piemonte)
            Me.PanelVerifiche.Items.Add(container)
        End If

        container = Nothing

        ' EndUpdate must pair with the BeginUpdate above or the panel stays frozen.
        Me.PanelVerifiche.EndUpdate()

    End Sub
    ''' <summary>
    ''' Hides the calculate panel and every result panel, so that the caller can then show a single
    ''' one.
    ''' </summary>
    Private Sub NascondiTutto()
        On Error Resume Next
        Me.PanelCalcola.Visible = False
        Me.Panel_Congruità.Visible = False
        Me.Panel_strutture.Visible = False
        Me.Panel_Condensa.Visible = False
        Me.Panel_Muffa.Visible = False
        Me.Panel_HprimoT.Visible = False
        Me.Panel_ggl_sh.Visible = False
        Me.Panel_Inerzia_Termica.Visible = False
        Me.Panel_Ucredil.Visible = False
        Me.Panel_Generatore.Visible = False
        Me.Panel_Partizioni.Visible = False
        Me.Panel_ASoleEst.Visible = False
        Me.Panel_Ep.Visible = False
        Me.Panel_Eta.Visible = False
        Me.Panel_Dlgs28.Visible = False
        Me.Panel_Dlgs199.Visible = False
        Me.Panel_DGP162.Visible = False
        Me.Panel_Emilia.Visible = False
        Me.Panel_Piemonte.Visible = False

        Me.Panel_Rinnovabili.Visible = False


    End Sub
    ''' <summary>
    ''' Shows the result view for one check: the calculate panel when its results are not ready,
    ''' otherwise its own panel brought in front of the others.
    ''' </summary>
    Private Sub MostraRisultati(ByVal verifica As E_TABELLE_VERIFICHE)
        On Error Resume Next
        NascondiTutto()
        ' VerificaCalcolata decides between the two views; when it is False, no grid is resized.
        If Not VerificaCalcolata(verifica) Then
            Me.PanelCalcola.Visible = True
        Else
            ' Several checks map to panels with different names: Trasmissione_Solare uses
            ' Panel_ggl_sh, Milano uses Panel_Ucredil and Caldaia uses Panel_Generatore. A value
            ' with no Case leaves every panel hidden.
            Select Case verifica
                Case E_TABELLE_VERIFICHE.Congruità
                    Me.Panel_Congruità.Visible = True
                    Me.Panel_Congruità.BringToFront()
                Case E_TABELLE_VERIFICHE.Strutture
                    Me.Panel_strutture.Visible = True
                    Me.Panel_strutture.BringToFront()
                Case E_TABELLE_VERIFICHE.Condensa
                    Me.Panel_Condensa.Visible = True
                    Me.Panel_Condensa.BringToFront()
                Case E_TABELLE_VERIFICHE.Muffa
                    Me.Panel_Muffa.Visible = True
                    Me.Panel_Muffa.BringToFront()
                Case E_TABELLE_VERIFICHE.HprimoT
                    Me.Panel_HprimoT.Visible = True
                    Me.Panel_HprimoT.BringToFront()

                Case E_TABELLE_VERIFICHE.Trasmissione_Solare
                    Me.Panel_ggl_sh.Visible = True
                    Me.Panel_ggl_sh.BringToFront()

                Case E_TABELLE_VERIFICHE.Inerzia_Termica
                    Me.Panel_Inerzia_Termica.Visible = True
                    Me.Panel_Inerzia_Termica.BringToFront()
                Case E_TABELLE_VERIFICHE.Milano
                    Me.Panel_Ucredil.Visible = True
                    Me.Panel_Ucredil.BringToFront()
                Case E_TABELLE_VERIFICHE.Caldaia
                    Me.Panel_Generatore.Visible = True
                    Me.Panel_Generatore.BringToFront()
                Case E_TABELLE_VERIFICHE.Partizioni_Interne
                    Me.Panel_Partizioni.Visible = True
                    Me.Panel_Partizioni.BringToFront()
                Case E_TABELLE_VERIFICHE.ASoleEst
                    Me.Panel_ASoleEst.Visible = True
                    Me.Panel_ASoleEst.BringToFront()
                Case E_TABELLE_VERIFICHE.Ep
                    Me.Panel_Ep.Visible = True
                    Me.Panel_Ep.BringToFront()
                Case E_TABELLE_VERIFICHE.Eta
                    Me.Panel_Eta.Visible = True
                    Me.Panel_Eta.BringToFront()


                Case E_TABELLE_VERIFICHE.Dlgs28
                    Me.Panel_Dlgs28.Visible = True
                    Me.Panel_Dlgs28.BringToFront()
                Case E_TABELLE_VERIFICHE.Dlgs199
                    Me.Panel_Dlgs199.Visible = True
                    Me.Panel_Dlgs199.BringToFront()


                Case E_TABELLE_VERIFICHE.DGP162
                    Me.Panel_DGP162.Visible = True
                    Me.Panel_DGP162.BringToFront()

                Case E_TABELLE_VERIFICHE.EmiliaRomagna
                    Me.Panel_Emilia.Visible = True
                    Me.Panel_Emilia.BringToFront()

                Case E_TABELLE_VERIFICHE.Piemonte
                    Me.Panel_Piemonte.Visible = True
                    Me.Panel_Piemonte.BringToFront()

            End Select
            ' Runs after the panel is shown, so the grid height is fitted to its rows while the
            ' grid is visible.
            Me.Grid_Verifica(verifica).AutoSizeHeight()
        End If

    End Sub
    ''' <summary>
    ''' Sets the status shown on a check's tile, and its note only when one is given; an empty or
    ''' missing note keeps the note the tile already had.
    ''' </summary>
    Public Overloads Sub Verifica(ByVal verifica As E_TABELLE_VERIFICHE, ByVal stato As TERMOLOG.BonusFiscali.clBonusFiscali.STATO_VERIFICA, Optional note As String = "") Implements IRisultatiVerifiche.Verifica
        On Error Resume Next
        ' The first call waits here for the tile-building task to finish and keeps its dictionary,
        ' so later calls reuse the same tiles.
        If ListaVerifiche Is Nothing Then ListaVerifiche = Me.TaskVerifiche.Result
        ' If the task produced nothing, there is no tile to update and the call ends quietly.
        If ListaVerifiche Is Nothing Then Exit Sub
        With ListaVerifiche(verifica)
            .Verifica = stato
            If Not String.IsNullOrEmpty(note) Then .Note = note
        End With
    End Sub
    ''' <summary>
    ''' Exports only the currently selected check; with no selection, nothing happens.
    ''' </summary>
    Public Overloads Sub Esporta()
        On Error Resume Next
        If Not Me.VerificaSelezionata Is Nothing Then EsportaRisultati(Me.VerificaSelezionata.Value)
    End Sub
    ''' <summary>
    ''' Exports one check's grid to an .xls file in the projects folder, named after the check's
    ''' table title.
    ''' </summary>
    Private Overloads Sub EsportaRisultati(ByVal verifica As E_TABELLE_VERIFICHE)
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        ' The title text becomes the file name; ControlloNomeFile replaces characters not allowed
        ' in names with "_" before ".xls" is appended.
        Dim fName As String = clCompilaVerificheDiLegge.Tabelle_Verifiche_ToString(verifica, True)
        fName = ControlliStringhe.ControlloNomeFile(fName, "_") & ".xls"
        fName = Path.Combine(Programma.Folder_Progetti(), fName)
        ' The file path and the projects folder are both passed to the export routine along with
        ' the grid for this check.
        Griglia.EsportaXLS(Me.GridControl_Verifica(verifica), fName, Programma.Folder_Progetti, False, True)
        ' Any error raised by the steps above is reported to the user here instead of propagating.
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, My.Resources.Attenzione)
        ' Under Resume Next this line is still reached after a failed export, so the wait cursor
        ' is always restored.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Asks for a target file, runs the full export with a progress window, then offers to open the
    ''' result.
    ''' </summary>
    Public Overloads Sub EsportazioneCompleta()
        On Error Resume Next
        ' The suggested name sits beside the current project file, e.g. a project file named Casa
        ' in folder Lavori gives "Verifiche Casa.xls" in Lavori.
        Dim fName As String = Path.Combine(Path.GetDirectoryName(Programma.PathRelXCorrente), $"Verifiche {Path.GetFileNameWithoutExtension(Programma.PathRelXCorrente)}.xls")
        Dim esportato As Boolean = False
        Using ofd As New SaveFileDialog
            ofd.Filter = My.Resources.File_Excel_compatibile_xls_xls
            ofd.FileName = fName
            ofd.OverwritePrompt = True
            ofd.Title = My.Resources.Esporta_in_formato_Excel_compa
            ' The dialog opens in the folder of the suggested file, and OverwritePrompt makes the
            ' user confirm replacing an existing one.
            ofd.InitialDirectory = Path.GetDirectoryName(fName)

            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The status window is shown modeless and owned by this control, with cancelling
                ' disabled, and it is disposed as soon as the export returns.
                Using status As New frmStatus()
                    status.Text = My.Resources.Esportazione_dettagli_di_calco
                    status.StatoVisibile = True
                    status.AnnullaAbilitato = False
                    status.Show(Me)
                    ' Clearing Err first means the check below reflects only errors raised by the
                    ' export call itself.
                    Err.Clear()
                    ' The two-argument overload does the actual writing and reports progress
                    ' through the status window.
                    Me.EsportazioneCompleta(ofd.FileName, status)
                    esportato = (Err.Number = 0)
                End Using

                ' The question is asked only if the save raised no error and the file exists, so
                ' no prompt appears when nothing was written.
                If esportato AndAlso IO.File.Exists(ofd.FileName) Then
                    If MsgBox(My.Resources.Vuoi_aprire_il_file_appena_esp, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                        ' Process.Start on the file path opens it with the application associated
                        ' with .xls files.
                        System.Diagnostics.Process.Start(ofd.FileName)
                    End If
                End If
            End If
        End Using

    End Sub

End Class
End Namespace
