' Private actions of the archive view for duplicating, deleting, printing and picking the element
' selected in the active tab. Each action first reads the selected ID: from the tree node's Tag on
' the materials and adductances tabs, or from the first "|"-separated field of the selected list
' item's Tag on every other tab. It then branches on the tab name to the matching editor form,
' print class or collection call. LavoroSuArchivio decides whether the owner frmTermolog's
' dispersion control is fetched and whether usage in the dispersion table is checked. Every action
' runs under On Error Resume Next, so a failing step is skipped instead of raised.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms.Tools

Partial Public Class frmView
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "Metodi Privati"
    ''' <summary>
    ''' Copies the selected element through its own editor or collection, then refreshes the view so
    ''' the new copy is shown.
    ''' </summary>
    Private Sub Duplica()
        ' Any runtime error skips to the next statement. With nothing selected, the ID read fails
        ' and IDStruttura stays 0, so the copy is attempted with ID 0 on every tab except fuels.
        On Error Resume Next
        Dim IDStruttura As Integer

        '///////////////////////////////////////////////////////////////////////////////////////////////
        '   LEGGO L'IDSTRUTTURA (PER SALTARE LA FASE DI CARICAMENTO DELLA STRUTTURA (indAggiunta=True) )
        '///////////////////////////////////////////////////////////////////////////////////////////////
        If TabControlCOSA.SelectedTab Is TabADDUTTANZE Or TabControlCOSA.SelectedTab Is TabMATERIALI Then
            ' On these two tabs the ID sits in the tree node's Tag; any other tab reads it from
            ' the list view.
            IDStruttura = AdvTree1.SelectedNode.Tag
        Else
            ' The list Tag starts with the ID, e.g. a Tag of "-5|…" gives V(0) = "-5", IDStruttura
            ' = -5, and then 5 after Math.Abs below.
            Dim V() As String = Split(ListView1.SelectedItems(0).Tag, "|")
            IDStruttura = V(0)
        End If
        ' Negative IDs are turned positive, so the source record is always looked up by its
        ' absolute value.
        IDStruttura = Math.Abs(IDStruttura)

        '///////////////////////////////////////////////////////////////////////////////////////////////
        '   RICAVO IL RIFERIMENTO ALLA TABELLA DELLE DISPERSIONI (SOLO SE AMBIENTE DI LAVORO DIVERSO DALL'ARCHIVIO
        '///////////////////////////////////////////////////////////////////////////////////////////////
        Dim ctr As ctrDispersioni = Nothing
        ' The dispersion control is taken from the owner, so the owner must be a frmTermolog
        ' whenever the view is not working on the archive; otherwise ctr stays Nothing.
        If Not LavoroSuArchivio Then ctr = CType(Me.Owner, frmTermolog).CtrDispersioni1
        Select Case TabControlCOSA.SelectedTab.Name
            Case TabPARETI.Name
                ' The editor is built on the source ID and performs the copy itself; the list is
                ' refreshed on the editor's IDStruttura, which is expected to hold the copy's ID.
                Dim x As New frm_Progetta(folderTemp, IDStruttura, "", nomeDB, progettoCorrente, Me, False, ctr, False, Nothing, "", "")
                x.Duplica(True)
                If x.HoRegistrato_Cancellato_Qualcosa Then
                    MostraElementiArchivio(x.IDStruttura)
                End If
            Case TabCOPERTURE.Name
                Dim x As New frm_Progetta(folderTemp, IDStruttura, "", nomeDB, progettoCorrente, Me, False, ctr, False, Nothing, "", "")
                x.Duplica(True)
                If x.HoRegistrato_Cancellato_Qualcosa Then
                    MostraElementiArchivio(x.IDStruttura)
                End If
            Case TabPAVIMENTI.Name
                Dim x As New frm_Progetta(folderTemp, IDStruttura, "", nomeDB, progettoCorrente, Me, False, ctr, False, Nothing, "", "")
                x.Duplica(True)
                If x.HoRegistrato_Cancellato_Qualcosa Then
                    MostraElementiArchivio(x.IDStruttura)
                End If
            Case TabSoffitti.Name
                Dim x As New frm_Progetta(folderTemp, IDStruttura, "", nomeDB, progettoCorrente, Me, False, ctr, False, Nothing, "", "")
                x.Duplica(True)
                If x.HoRegistrato_Cancellato_Qualcosa Then
                    MostraElementiArchivio(x.IDStruttura)
                End If
            Case TabPORTE.Name
                Dim x As New frm_Progetta(folderTemp, IDStruttura, "", nomeDB, progettoCorrente, Me, False, ctr, False, Nothing, "", "")
                x.Duplica(True)
                If x.HoRegistrato_Cancellato_Qualcosa Then
                    MostraElementiArchivio(x.IDStruttura)
                End If
            Case TabCASSONETTI.Name
                Dim x As New frm_Progetta(folderTemp, IDStruttura, "", nomeDB, progettoCorrente, Me, False,
                                           ctr, False, Nothing, "", "")
                x.Duplica(True)
                If x.HoRegistrato_Cancellato_Qualcosa Then
                    MostraElementiArchivio(x.IDStruttura)
                End If
            Case TabFINESTRE.Name
                ' Windows use their own form, which has to be prepared for copying and shown
                ' before Duplica is called, and is closed right after.
                Dim x As New frm_FinestraNew(LavoroSuArchivio, IDStruttura, Edificio, progettoCorrente, Me, False,
                                             folderTemp, ctr)
                x.PreparaPerCopia()
                x.Show()
                x.Duplica("", "")
                x.Close()
                If x.HoRegistrato_Cancellato_Qualcosa Then
                    MostraElementiArchivio(x.IDStruttura)
                End If
            Case TabPONTI.Name
                Using x As New frm_Ponte2(progettoCorrente, IDStruttura, LavoroSuArchivio, False, folderTemp, False)
                    ' The dialog is shown only when the bridge copy succeeds; the refresh still
                    ' depends on the form reporting a change.
                    If x.Duplica() Then x.ShowDialog(Me)
                    If x.HoRegistrato_Cancellato_Qualcosa Then
                        ' IDPonte is converted with CInt because MostraElementiArchivio receives
                        ' an integer ID here.
                        MostraElementiArchivio(CInt(x.IDPonte))
                    End If
                End Using
            Case TabPRECALCOLATE.Name
                Using x As New frm_Precalcolate(IDStruttura, LavoroSuArchivio, Me, False, ctr, frmTermolog.E_QUALE_STRUTTURA.E_PARETE, -1, "")
                    x.Mostra()
                    x.Duplica("", "")
                    If x.HoRegistrato_Cancellato_Qualcosa Then
                        ' The refresh uses the source ID, because no new ID is read back from this
                        ' form.
                        MostraElementiArchivio(IDStruttura)
                    End If
                End Using
            Case TabVETRI.Name
                ' Glazing goes through the structure editor with its ninth argument True and
                ' SoloVetro set, so only the glass part is handled.
                Dim x As New frm_Progetta(folderTemp, IDStruttura, "", nomeDB, progettoCorrente, Me, False, ctr, True, Nothing, "", "")
                x.SoloVetro = True
                x.Duplica(True)
                If x.HoRegistrato_Cancellato_Qualcosa Then
                    MostraElementiArchivio(x.IDStruttura)
                End If
            Case TabCOMBUSTIBILI.Name
                'torno positivo
                IDStruttura = Math.Abs(IDStruttura)
                ' A zero ID means nothing usable was read, so no fuel is copied.
                If IDStruttura = 0 Then Exit Sub

                Dim CC As New clCombustibile
                CC.readFromDB(IDStruttura, Nothing)
                ' Clearing Id and giving the copy a fresh GUID, and a code built from that GUID,
                ' keeps the copy from sharing identity with the source fuel.
                CC.Id = 0
                CC.GUID = Guid.NewGuid.ToString
                CC.Codice = "Comb_" + CC.GUID
                CC.NomeCombustibile = "Copia di " + CC.NomeCombustibile
                ' The copy is made editable whatever the source's setting was.
                CC.Modificabile = True
                CC.writeOnDB(Nothing, False, False)
                ' The list is refreshed on the copy's Id; the edit button's click is raised from
                ' code only when that Id is positive.
                MostraElementiArchivio(CC.Id)
                If CC.Id > 0 Then
                    btnModifica.RaiseClick(DevComponents.DotNetBar.eEventSource.Code)
                End If
                CC = Nothing
            Case TabMATERIALI.Name, TabADDUTTANZE.Name
                ' The collection copies the material in the database and returns the new ID; only
                ' a positive value triggers the two refreshes.
                Dim nuovoID As Integer = Archivi.Elementi.clCollezioneMateriali.Duplica(nomeDB, IDStruttura)
                If nuovoID > 0 Then
                    MostraElementiMateriali()
                    ' The full list is redrawn under the "Materiali utente" group with the new
                    ' material as the target.
                    MostraElementiMaterialiTutti("Materiali utente", nuovoID)
                End If

        End Select

    End Sub
    ''' <summary>
    ''' Deletes the selected element, first checking whether it is used in the dispersion table when
    ''' a project is open, and removes it from the list or tree only if deletion succeeds.
    ''' </summary>
    Private Sub Elimina()
        On Error Resume Next

        Dim IDStruttura As Integer
        '///////////////////////////////////////////////////////////////////////////////////////////////
        '   LEGGO L'IDSTRUTTURA (PER SALTARE LA FASE DI CARICAMENTO DELLA STRUTTURA (indAggiunta=True) )
        '///////////////////////////////////////////////////////////////////////////////////////////////
        If TabControlCOSA.SelectedTab Is TabADDUTTANZE Or TabControlCOSA.SelectedTab Is TabMATERIALI Then
            IDStruttura = AdvTree1.SelectedNode.Tag
        Else
            Dim V() As String = Split(ListView1.SelectedItems(0).Tag, "|")
            IDStruttura = V(0)
        End If

        '///////////////////////////////////////////////////////////////////////////////////////////////
        '   PRIMA DI ELIMINARE DEVO CONTROLLARE SE UN MURO E' STATO USATO NELLA TABELLA DELLE DISPERSIONI
        '///////////////////////////////////////////////////////////////////////////////////////////////

        If IDStruttura <= 0 And TabControlCOSA.SelectedTab IsNot TabCOMBUSTIBILI Then
            ' Zero or negative IDs stop here on every tab except fuels; fuel IDs skip this check
            ' so that negative ones reach their own warning further down.
            MsgBox(My.Resources.Seleziona_l_elemento_da_elimin, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        '///////////////////////////////////////////////////////////////////////////////////////////////
        '   RICAVO IL RIFERIMENTO ALLA TABELLA DELLE DISPERSIONI (SOLO SE AMBIENTE DI LAVORO DIVERSO DALL'ARCHIVIO
        '///////////////////////////////////////////////////////////////////////////////////////////////
        Dim lstStruttureOK As Boolean = False
        Dim ctr As ctrDispersioni = Nothing
        If Not LavoroSuArchivio Then ctr = CType(Me.Owner, frmTermolog).CtrDispersioni1

        Select Case TabControlCOSA.SelectedTab.Name
            Case TabPARETI.Name, TabCOPERTURE.Name, TabPAVIMENTI.Name, TabPORTE.Name,
                 TabCASSONETTI.Name, TabVETRI.Name, TabSoffitti.Name
                ' Glazing, caissons and all opaque types are checked as STRUTTURA_OPACA. lstStruttureOK
                ' stays False when working on the archive.
                If Not LavoroSuArchivio Then lstStruttureOK = CType(Me.Owner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(ctr, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, IDStruttura, False)
                ' Usage found in the dispersion table is passed to the editor as lstStruttureOK;
                ' on the archive it stays False. The last flag tells the editor whether the
                ' glazing tab is active.
                Dim x As New frm_Progetta(folderTemp, IDStruttura, "", nomeDB, progettoCorrente, Me, lstStruttureOK, ctr, TabControlCOSA.SelectedTab Is TabVETRI, Nothing, "", "")
                ' The list item is removed only when the editor reports a successful deletion, so
                ' a refused or cancelled delete leaves the view unchanged.
                If x.Elimina(Edificio, True) Then ListView1.SelectedItems(0).Remove()
            Case TabFINESTRE.Name
                ' Windows are checked in the dispersion table with the same opaque-structure type
                ' as walls.
                If Not LavoroSuArchivio Then lstStruttureOK = CType(Me.Owner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(ctr, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, IDStruttura, False)

                Dim x As New frm_FinestraNew(LavoroSuArchivio, IDStruttura, Edificio, progettoCorrente, Me,
                                             lstStruttureOK, folderTemp, ctr)
                If x.Elimina(True) Then ListView1.SelectedItems(0).Remove()
            Case TabPONTI.Name
                ' Thermal bridges are checked with the PONTE type and precalculated structures
                ' with STRUTTURA_PRECALCOLATA.
                If Not LavoroSuArchivio Then lstStruttureOK = CType(Me.Owner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(ctr, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, IDStruttura, False)
                Dim x As New frm_Ponte2(progettoCorrente, IDStruttura, LavoroSuArchivio, lstStruttureOK, folderTemp, False)
                If x.Elimina(True) Then ListView1.SelectedItems(0).Remove()
            Case TabPRECALCOLATE.Name
                If Not LavoroSuArchivio Then lstStruttureOK = CType(Me.Owner, frmTermolog).DISPERSIONI_UtilizzoLaStrutturaNellaTabella(ctr, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, IDStruttura, False)
                Using x As New frm_Precalcolate(IDStruttura, LavoroSuArchivio, Me, lstStruttureOK, ctr, frmTermolog.E_QUALE_STRUTTURA.E_PARETE, -1, "")
                    If x.Elimina(True) Then ListView1.SelectedItems(0).Remove()
                End Using
            Case TabCOMBUSTIBILI.Name
                'Elimino il combustibile
                On Error Resume Next
                ' The demo version shows its message and deletes no fuel.
                If Programma.VersioneDEMO Then
                    Programma.MessaggioDEMO("")
                    Exit Sub
                End If
                ' A negative fuel ID is refused with a warning and nothing is deleted.
                If IDStruttura < 0 Then
                    MsgBox(My.Resources.Attenzione_questo_combustibile, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                    Exit Sub
                End If
                If MsgBox(My.Resources.Elimino_il_combustibile_corren, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                    ' The cloud deletion is sent before the local delete, since the fuel still has
                    ' to be retrievable from the database to build the sync request.
                    If Programma.isLogical Then
                        ctrCloud.SincronizzaElemento_Elimina(clCollezioneCombustibili.RetrieveFromDB(IDStruttura))
                    End If
                    ' The list item is removed only if the local delete returns True.
                    If clCollezioneCombustibili.Elimina(Nothing, IDStruttura) Then
                        ListView1.SelectedItems(0).Remove()
                    End If
                End If

            Case TabMATERIALI.Name, TabADDUTTANZE.Name
                Using frm As New frm_Materiale(progettoCorrente, nomeDB, IDStruttura, folderTemp)
                    ' The ID is copied into a Long for Materiale_Mostra, and the value it holds
                    ' afterwards is written back to IDStruttura.
                    Dim nuovoIDStruttura As Long = IDStruttura
                    frm.Materiale_Mostra(nuovoIDStruttura)
                    IDStruttura = nuovoIDStruttura
                    If frm.Elimina Then
                        ' Materials live in the tree, so the tree node is removed here instead of
                        ' a list item.
                        AdvTree1.SelectedNode.Remove()
                    End If
                End Using

        End Select

    End Sub
    ''' <summary>
    ''' Prints the selected element to a file through the type's print class and then opens that
    ''' file; materials print through their own form instead.
    ''' </summary>
    Private Sub Stampa()
        On Error Resume Next

        ' Printing is blocked in the demo version.
        If Programma.VersioneDEMO Then
            MsgBox(My.Resources.Nella_versione_dimostrativa_qu, MsgBoxStyle.Information, My.Resources.VERSIONE_DEMO)
            Exit Sub
        End If

        '--------------------------------------
        Dim IDStruttura As Integer
        If TabControlCOSA.SelectedTab Is TabMATERIALI Or TabControlCOSA.SelectedTab Is TabADDUTTANZE Then
            IDStruttura = AdvTree1.SelectedNode.Tag
        Else
            Dim V() As String = Split(ListView1.SelectedItems(0).Tag, "|")
            IDStruttura = V(0)
        End If
        ' No ID is taken from the absolute value here, so negative or zero IDs stop with a
        ' message.
        If IDStruttura <= 0 Then
            MsgBox(My.Resources.Seleziona_l_elemento_da_stampa, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        '/////////////////////////////////////////////////////////////////////////////////////////
        '   A SECONDA DELLA TABELLA SELEZIONATA, VEDO LA STRUTTURA SELEZIONATA
        '/////////////////////////////////////////////////////////////////////////////////////////
        Dim nomefile As String = ""
        ' The wait cursor is reset on both exit paths below; because errors resume, the reset is
        ' reached even if printing fails.
        Me.Cursor = Cursors.WaitCursor
        Select Case TabControlCOSA.SelectedTab.Name
            Case TabPARETI.Name, TabCOPERTURE.Name, TabPAVIMENTI.Name,
                 TabPORTE.Name, TabCASSONETTI.Name, TabVETRI.Name, TabSoffitti.Name
                Dim x As New OpacaPerStampa(IDStruttura, nomeDB, progettoCorrente, False, True, folderTemp)
                ' The layer stratigraphy is always printed; the other three sections depend on the
                ' view mode.
                x.boolStampa_Stratigrafia = True
                ' In the certifier view the verification, vapour and inertia sections are left
                ' out; otherwise each one follows the matching flag stored on the structure.
                If VisualizzaComeCERTIFICATORE Then
                    'certificatore
                    x.boolStampa_Struttura_Verifica = False
                    x.boolStampa_Struttura_vapore = False
                    x.boolStampa_Struttura_Inerzia = False
                Else
                    'termotecnico
                    x.boolStampa_Struttura_Verifica = x.Opaca.siTrasm
                    x.boolStampa_Struttura_vapore = x.Opaca.siGlaser
                    x.boolStampa_Struttura_Inerzia = x.Opaca.siSfasa
                End If
                x.Stampa(False)
                ' Each print class exposes the path of the file it produced; that path is opened
                ' at the end.
                nomefile = x.NomeFileFinale
                x = Nothing
            Case TabFINESTRE.Name
                Dim x As New FinestraPerStampa(IDStruttura, nomeDB, progettoCorrente, False, folderTemp)
                x.stampa(Nothing)
                nomefile = x.NomeFileFinale
                x = Nothing
            Case TabPONTI.Name
                Dim x As New PonteTermicoPerStampa(IDStruttura, nomeDB, progettoCorrente, folderTemp)
                x.Stampa()
                nomefile = x.NomeFileFinale
                x = Nothing
            Case TabPRECALCOLATE.Name
                ' Precalculated structures get the view mode passed straight to their print class
                ' instead of per-section flags.
                Dim x As New PrecalcolataPerStampa(VisualizzaComeCERTIFICATORE, IDStruttura, nomeDB, progettoCorrente, folderTemp)
                x.Stampa()
                nomefile = x.NomeFileFinale
                x = Nothing

            ' Fuels produce no print, so nomefile keeps its initial value when the file is opened.
            Case TabCOMBUSTIBILI.Name

            Case TabMATERIALI.Name, TabADDUTTANZE.Name
                ' The material form is shown and prints by itself, so the method exits early and
                ' never reaches the shared file-opening step.
                Using frm As New frm_Materiale(progettoCorrente, nomeDB, IDStruttura, folderTemp)
                    Dim nuovoIDStruttura As Long = IDStruttura
                    frm.Materiale_Mostra(nuovoIDStruttura)
                    IDStruttura = nuovoIDStruttura
                    frm.Show()
                    frm.Stampa()
                End Using
                Me.Cursor = Cursors.Default
                Exit Sub
        End Select
        '/////////////////////////////////////////////////////////////////////////////////////////
        '   MOSTRO IL WORD CON LA STAMPA
        '/////////////////////////////////////////////////////////////////////////////////////////
        Me.Cursor = Cursors.Default
        ' The document produced by the chosen print class is opened for the user.
        Call StampaGenerica.ApriFile(nomefile, False, False)
        '--------------------------------------
    End Sub

    ''' <summary>
    ''' Confirms the selected list element as this form's result and closes the form, letting the
    ''' caller read the chosen ID.
    ''' </summary>
    Private Sub Seleziona()
        On Error Resume Next

        ' Materials, adductances and fuels cannot be picked, so on those tabs the method returns
        ' without closing.
        If (TabControlCOSA.SelectedTab Is TabMATERIALI OrElse TabControlCOSA.SelectedTab Is TabADDUTTANZE) OrElse TabControlCOSA.SelectedTab Is TabCOMBUSTIBILI Then Exit Sub

        '--------------------------------------
        Dim V() As String = Split(ListView1.SelectedItems(0).Tag, "|")
        ' The ID comes from the first "|"-separated field of the selected item's Tag; with no
        ' selection the read fails and the ID stays 0.
        Dim IDStruttura As Integer = V(0)
        ' Zero or negative IDs are not accepted as a selection.
        If IDStruttura <= 0 Then
            MsgBox("Seleziona l'elemento da importare nel progetto", MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If
        '/////////////////////////////////////////////////////////////////////////////////////////
        '   IMPOSTO LA STRUTTURA CHE PUO' ESSERE MODIFICATA/VISUALIZZATA/PRECALCOLATA/ELIMINATA
        '/////////////////////////////////////////////////////////////////////////////////////////
        _IDSelezionato = IDStruttura
        ' The chosen ID is kept in _IDSelezionato, and setting DialogResult to OK signals the
        ' confirmation to a caller that opened the form with ShowDialog.
        Me.DialogResult = DialogResult.OK
        Me.Close()
        '--------------------------------------
    End Sub
#End Region


End Class
