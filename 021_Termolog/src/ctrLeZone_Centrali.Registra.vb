' Persists what the user has edited in this control's sub-editors (generators, storage, air
' handling unit, bills, plant), fills a tree of archive generators grouped by brand, and creates
' batches of consecutive bill periods. The save methods hand the work to the embedded editor
' controls and report success as a Boolean. GeneratoreRegistra reloads the selected plant's
' generators from the database, lets the editor that matches pStato save its data, then writes
' back a changed name. ArchivioGeneratori_Mostra rebuilds AdvTree2 from pGeneratori through the
' filter buttons and type selectors, keeping which brand nodes were expanded.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports System.Drawing.Drawing2D
Imports DevComponents.AdvTree

Partial Public Class ctrLeZone_Centrali
    Inherits System.Windows.Forms.UserControl



    ''' <summary>
    ''' Saves the generator being edited, or the one just created, and syncs its name to the
    ''' database. Because of On Error Resume Next a failing statement is skipped rather than raised,
    ''' and the method then goes on to the next one. A generator not found returns False.
    ''' </summary>
    Public Overloads Function GeneratoreRegistra(id As Int32) As Boolean
        On Error Resume Next
        Dim GenPrimID$ = ""
        Dim genSecID$ = String.Empty

        Dim GeneratoreModifica As clGeneratore_DB
        Dim GeneratoreSecModifica As clGeneratore_DB = Nothing

        If CtrGestioneGeneratori1.NuovoGeneratore Then
            GenPrimID = CtrGestioneGeneratori1.NuovoGen_guid_xml
        End If


        ' The generators of the selected plant are reloaded here, so the lookups below search what
        ' is currently stored rather than what the editor holds.
        Dim g As clCollezioneGeneratore_DB
        g = New clCollezioneGeneratore_DB(folderTemp, pGUIDCentraleSelezionata)
        g.RetrieveFromDB_2013(ProgettoCorrente, Nothing)

        ' A new generator is found by NuovoGen_guid_xml, an existing one by the id argument.
        If CtrGestioneGeneratori1.NuovoGeneratore Then
            GeneratoreModifica = g.FindByGUID_XML(CtrGestioneGeneratori1.NuovoGen_guid_xml)
        Else
            GeneratoreModifica = g.FindById(id)
        End If
        If GeneratoreModifica Is Nothing Then Return False

        GenPrimID = GeneratoreModifica.GUID_XML
        Dim NomeGeneratoreStr As String = String.Empty
        Dim NomeGeneratoreSecStr As String = String.Empty

        ' Each branch calls its editor's RegistraGeneratore first and returns False if it fails.
        ' In that case no name is written and NuovoGeneratore is not reset, so a later call still
        ' treats the generator as new.
        Select Case pStato

            Case E_COSA_STO_FACENDO.E_GENERATORE_BIOMASSA
                If Not CtrGEN_Biomassa1.RegistraGeneratore Then Return False
                CtrGEN_Biomassa1.RegistraXML(GenPrimID)
                NomeGeneratoreStr = CtrGEN_Biomassa1.istanzaGeneratore.NomeGeneratore

            Case E_COSA_STO_FACENDO.E_GENERATORE_COMBUSTIONE
                If Not CtrGEN_Combustione1.RegistraGeneratore Then Return False
                CtrGEN_Combustione1.RegistraXML(GenPrimID)
                NomeGeneratoreStr = CtrGEN_Combustione1.istanzaGeneratore.NomeGeneratore

            Case E_COSA_STO_FACENDO.E_GENERATORE_ELETTRICO
                If Not CtrGEN_Elettrico1.RegistraGeneratore Then Return False
                CtrGEN_Elettrico1.RegistraXML(GenPrimID)
                NomeGeneratoreStr = CtrGEN_Elettrico1.istanzaGeneratore.NomeGeneratore

            Case E_COSA_STO_FACENDO.E_GENERATORE_POMPA
                ' Heat pumps may be paired with a second plant named by GuidIbrida. That plant's
                ' generators are loaded, and the reversible one with the same GUIDPDCReversibile
                ' supplies genSecID and the second record whose name is synced. If several match,
                ' the one with the highest index wins. Without a pairing, genSecID stays empty.
                Dim ccc As cl_CentraleTermica = Archivi.ClGlobal.edificio.CentraliTermiche.Find(GeneratoreModifica.GUIDCentraleTermica)

                If ccc.GuidIbrida <> "" Then

                    Dim centraleSecondariaModifica As cl_CentraleTermica = pEdificio.CentraliTermiche.Find(ccc.GuidIbrida)

                    If Not centraleSecondariaModifica Is Nothing Then
                        Dim g1 As Archivi.clCollezioneGeneratore_DB
                        g1 = New Archivi.clCollezioneGeneratore_DB(folderTemp, centraleSecondariaModifica.GUID)
                        g1.RetrieveFromDB_2013(ProgettoCorrente, Nothing)
                        For index As Integer = 0 To g1.Count - 1

                            If g1(index).GUIDPDCReversibile = GeneratoreModifica.GUIDPDCReversibile AndAlso g1(index).boolReversibile Then
                                genSecID = g1(index).GUID_XML
                                GeneratoreSecModifica = g1(index)
                            End If
                        Next

                    End If

                End If

                If Not CtrGEN_PompaCalore_ImpiantoCorrente1.RegistraGeneratore Then Return False
                CtrGEN_PompaCalore_ImpiantoCorrente1.RegistraXML(GenPrimID, genSecID)

                NomeGeneratoreStr = CtrGEN_PompaCalore_ImpiantoCorrente1.istanzaGeneratore.NomeGeneratore
                If Not IsNothing(CtrGEN_PompaCalore_ImpiantoCorrente1.istanzaGeneratoreRev) Then NomeGeneratoreSecStr = CtrGEN_PompaCalore_ImpiantoCorrente1.istanzaGeneratoreRev.NomeGeneratore

            Case E_COSA_STO_FACENDO.E_GENERATORE_POMPA_RAFFRESCAMENTO
                If Not CtrGEN_PompaCalore_Raffrescamento.RegistraGeneratore Then Return False
                CtrGEN_PompaCalore_Raffrescamento.RegistraXML(GenPrimID)
                NomeGeneratoreStr = CtrGEN_PompaCalore_Raffrescamento.istanzaGeneratore.NomeGeneratore

            Case E_COSA_STO_FACENDO.E_GENERATORE_TELERISCALDAMENTO
                If Not CtrGEN_Teleriscaldamento1.RegistraGeneratore Then Return False
                CtrGEN_Teleriscaldamento1.RegistraXML(GenPrimID)
                NomeGeneratoreStr = CtrGEN_Teleriscaldamento1.istanzaGeneratore.NomeGeneratore

            Case E_COSA_STO_FACENDO.E_GENERATORE_COGENERATORE
                If Not CtrGEN_Cogeneratori1.RegistraGeneratore Then Return False
                CtrGEN_Cogeneratori1.RegistraXML(GenPrimID)
                NomeGeneratoreStr = CtrGEN_Cogeneratori1.istanzaCogeneratori.NomeGeneratore

        End Select

        ' The database is written only when the stored name differs from the editor's name, which
        ' avoids a write when nothing was renamed.
        If Not GeneratoreModifica Is Nothing AndAlso GeneratoreModifica.NomeGeneratore <> NomeGeneratoreStr Then
            GeneratoreModifica.NomeGeneratore = NomeGeneratoreStr
            GeneratoreModifica.writeOnDB(Nothing)
        End If
        If Not GeneratoreSecModifica Is Nothing AndAlso GeneratoreSecModifica.NomeGeneratore <> NomeGeneratoreSecStr Then
            GeneratoreSecModifica.NomeGeneratore = NomeGeneratoreSecStr
            GeneratoreSecModifica.writeOnDB(Nothing)
        End If

        If CtrGestioneGeneratori1.NuovoGeneratore Then
            ' Pipe-separated key with six fields: prefix, plant GUID, ID, GUID_XML, category and a
            ' trailing 1. For a plant "C1" and ID 7 it begins "_FISC_PRIM_GEN|C1|7|".
            ChiaveElementoAppenaGenerato = "_FISC_PRIM_GEN|" & pGUIDCentraleSelezionata & "|" & GeneratoreModifica.ID & "|" & GeneratoreModifica.GUID_XML & "|" & GeneratoreModifica.Categoria & "|1"
        End If

        g = Nothing
        ' The flag is cleared only on this success path, so the next call looks the generator up
        ' by id.
        CtrGestioneGeneratori1.NuovoGeneratore = False
        Return True
    End Function

    ''' <summary>
    ''' Under On Error Resume Next, an exception inside the delegated call skips the Return, and the
    ''' function ends with its default value of False. The same holds for the other short save
    ''' functions below.
    ''' </summary>
    Public Function AccumuloRegistra() As Boolean
        On Error Resume Next

        Return CtrIMPIANTO_AccumuloRisc1.Registra()
    End Function
    Public Function UTARegistra() As Boolean
        On Error Resume Next

        Return CtrIMPIANTO_UTA1.Registra(False)

    End Function
    Public Function BollettaRegistra() As Boolean
        On Error Resume Next

        Return ctrBolletta.Registra()
    End Function

    Public Function CentraleRegistra() As Boolean
        On Error Resume Next
        ' The plant count taken before saving shows whether the save added a plant. NuovaCentrale
        ' is raised only when the collection grew, not when an existing plant was updated.
        Dim count As Integer = pEdificio.CentraliTermiche.Count

        If CtrGestioneGeneratori1.Registra() Then
            If pEdificio.CentraliTermiche.Count > count Then
                RaiseEvent NuovaCentrale(CtrGestioneGeneratori1.Centrale.GUID)
            End If
            Return True
        Else : Return False

        End If
    End Function
    Public Shadows Sub MostraGeneratoriDiCentrale(ByVal _GUIDCentrale As String)
        On Error Resume Next
        ' Loads the given plant's generators into the management control, with the fixed
        ' "STATODIFATTO" arguments for both state parameters.
        CtrGestioneGeneratori1.New_Load(False, _GUIDCentrale, "STATODIFATTO", "STATODIFATTO", "", False)

    End Sub

    ''' <summary>
    ''' Reports the control as locked while the save/cancel panel is visible, and tells the user to
    ''' finish the current operation first.
    ''' </summary>
    Public Shadows Function isLocked() As Boolean
        On Error Resume Next

        If Panel_Registra_Annulla.Visible Then MsgBox(My.Resources.Attenzione_concludi_l_operazio, MsgBoxStyle.Information, My.Resources.Attenzione)

        Return Panel_Registra_Annulla.Visible


    End Function

    Public Function Impianto_CanNew(Optional ByVal risc As Boolean = True) As Boolean
        On Error Resume Next
        ' ss starts at the enum's zero value. The result depends only on the selection kind that
        ' GetSelezione gives back: a plant or a generator allows a new item, anything else does
        ' not.
        Dim ss As E_COSA_HO_SELEZIONATO = Nothing
        Me.GetSelezione(ss)

        If ss = E_COSA_HO_SELEZIONATO.CENTRALE_2014 Or ss = E_COSA_HO_SELEZIONATO.GENERATORE Then
            Return True
        Else
            Return False
        End If

    End Function

#Region "Registra Generatore"
    Public Sub ArchivioGeneratori_Mostra()

        On Error Resume Next
        ' A "A" tag on the type combo stops the rebuild completely.
        If cmbTipoGeneratore.Tag = "A" Then Exit Sub

        Dim imgGeneratore As Bitmap = Archivi.My.Resources.generica_TV
        Me.Cursor = Cursors.WaitCursor


        Dim x As New List(Of Boolean)
        Dim nIdx As New List(Of String)

        ' Before the nodes are cleared, the expanded state of each top-level brand node is saved
        ' by Name, so it can be restored after the rebuild.
        For k As Integer = 0 To AdvTree2.Nodes.Count - 1
            x.Add(AdvTree2.Nodes(k).Expanded)
            nIdx.Add(AdvTree2.Nodes(k).Name)
        Next
        Me.AdvTree2.BeginUpdate()
        Me.AdvTree2.ClearAndDisposeAllNodes()


        ' Centres the progress indicator on the tree. For example, a tree with Left 10 and Width
        ' 400 and an indicator 40 wide give Left = 10 + 200 - 20 = 190.
        CircularProgress1.Left = AdvTree2.Left + AdvTree2.Width / 2 - CircularProgress1.Width / 2
        CircularProgress1.Top = AdvTree2.Top + AdvTree2.Height / 2 - CircularProgress1.Height / 2
        CircularProgress1.Maximum = pGeneratori.Count
        CircularProgress1.Value = 0
        CircularProgress1.Visible = True
        Application.DoEvents()

        ' count is a countdown. Generators that pass the filters lower it from 10 to 0, and on
        ' reaching 0 the progress rises by 10 and the UI is pumped. So the value rises by 10 for
        ' every 11 generators listed. Skipped generators do not count.
        Dim count As Integer = 10
        For Each gen As Generatore In pGeneratori

            ' Select Case True takes the first case whose condition holds. The net effect is that
            ' a generator is kept only if its Utilizzo equals the value of every checked filter
            ' button, so two checked buttons with different values leave nothing.
            Select Case True
                Case btnFiltro_H.Checked AndAlso gen.Utilizzo <> Generatore.E_UTILIZZO.Riscaldamento
                    Continue For

                Case btnFiltro_HW.Checked AndAlso gen.Utilizzo <> Generatore.E_UTILIZZO.RISCALDAMENTO_ACS
                    Continue For

                Case btnFiltro_W.Checked AndAlso gen.Utilizzo <> Generatore.E_UTILIZZO.ACS
                    Continue For
                Case btnFiltro_C.Checked AndAlso gen.Utilizzo <> Generatore.E_UTILIZZO.Raffrescamento
                    Continue For

                Case btnFiltro_HC.Checked AndAlso gen.Utilizzo <> Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO
                    Continue For

                Case btnFiltro_HCW.Checked AndAlso gen.Utilizzo <> Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO_ACS
                    Continue For
            End Select

            ' In cooling-only mode, only the three Utilizzo values that include cooling are kept.
            If pSoloRaffrescamento Then
                If gen.Utilizzo <> Generatore.E_UTILIZZO.Raffrescamento AndAlso gen.Utilizzo <> Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO AndAlso gen.Utilizzo <> Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO_ACS Then Continue For
            End If

            If TipoDiGeneratore = ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.TUTTI Then

                ' Index 0, or any index not listed, applies no system filter. Indices 1 to 3
                ' require combustion, heat pump or cogenerator respectively.
                Select Case cmbTipoGeneratore.SelectedIndex
                    Case 0

                    Case 1
                        If gen.SistemaGenerazione <> Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE Then Continue For
                    Case 2
                        If gen.SistemaGenerazione <> Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE Then Continue For
                    Case 3
                        If gen.SistemaGenerazione <> Generatore.E_SISTEMA_GENERAZIONE.Cogeneratore Then Continue For
                End Select

            Else

                Select Case TipoDiGeneratore

                    Case ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE
                        If gen.SistemaGenerazione <> Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE Then Continue For
                    ' COMBUSTIONE and BIOMASSE both filter on the COMBUSTIONE generation system.
                    ' TipoDiGeneratore values not listed here let every generator through.
                    Case ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.COMBUSTIONE,
                                                    ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.BIOMASSE
                        If gen.SistemaGenerazione <> Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE Then Continue For

                    Case ArchiviUI.frmGeneratoriNew.E_TIPO_GENERATORE.COGENERATORI

                        If gen.SistemaGenerazione <> Generatore.E_SISTEMA_GENERAZIONE.Cogeneratore Then Continue For
                End Select
            End If


            Dim nodeGeneratore As Node = New Node
            nodeGeneratore.Text = gen.Marca.Trim & " " & gen.Nome.Trim
            ' Name packs Id, system code, short usage text and the system code again, separated by
            ' pipes. For example, Id 12 with system 3 gives "12|3|<usage>|3", so any code that
            ' reads the Name must keep this field order.
            nodeGeneratore.Name = gen.Id.ToString & "|" & CInt(gen.SistemaGenerazione).ToString & "|" & Generatore.Testo_UtilizzoShort(gen.Utilizzo) & "|" & CInt(gen.SistemaGenerazione).ToString


            nodeGeneratore.Cells.Add(New DevComponents.AdvTree.Cell(gen.Testo_SistemaGenerazione(gen.SistemaGenerazione)))
            nodeGeneratore.Cells.Add(New DevComponents.AdvTree.Cell(gen.Testo_TipoSistema(gen.SistemaGenerazione)))
            nodeGeneratore.Cells.Add(New DevComponents.AdvTree.Cell(Generatore.Testo_Combustibile(gen.Combustibile)))
            nodeGeneratore.Cells.Add(New DevComponents.AdvTree.Cell(Generatore.Testo_UtilizzoShort(gen.Utilizzo)))

            ' A power of 0 is shown as "-" with no style. Otherwise it is shown with two decimals
            ' and coloured by range: below 35 uses Styles(2), 35 up to but not including 100 uses
            ' Styles(3), and 100 or more uses Styles(4). For example, 50 gets Styles(3). Cells(5)
            ' is the power cell just added.
            If gen.Dati100.Potenza1 = 0 Then
                nodeGeneratore.Cells.Add(New DevComponents.AdvTree.Cell("-"))
            Else
                nodeGeneratore.Cells.Add(New DevComponents.AdvTree.Cell(Format(gen.Dati100.Potenza1, "N2")))
                If gen.Dati100.Potenza1 < 35 Then
                    nodeGeneratore.Cells(5).StyleNormal = AdvTree2.Styles(2)
                Else
                    If gen.Dati100.Potenza1 >= 35 And gen.Dati100.Potenza1 < 100 Then
                        nodeGeneratore.Cells(5).StyleNormal = AdvTree2.Styles(3)
                    Else
                        nodeGeneratore.Cells(5).StyleNormal = AdvTree2.Styles(4)
                    End If
                End If

            End If
            nodeGeneratore.Tag = gen.Id
            nodeGeneratore.Tooltip = My.Resources.Clicca_e_trascina_il_generator
            If imgGeneratore IsNot Nothing Then nodeGeneratore.Image = imgGeneratore
            ' A favourite's star replaces the generic image set just above.
            If gen.Preferito Then nodeGeneratore.Image = My.Resources.FavoriteStar_16x16


            'cerco se esiste il nodo della marca
            Dim nodoMarca As Node = Nothing

            ' Brands are matched by the untrimmed Marca against the Name of top-level nodes only.
            ' The node text is trimmed, so two brand values that differ only by surrounding spaces
            ' give two nodes with the same text.
            If AdvTree2.Nodes.Find(gen.Marca, False).Length > 0 Then nodoMarca = AdvTree2.Nodes.Find(gen.Marca, False)(0)


            'Se il nodo della marca  non esiste allora lo creo

            If nodoMarca Is Nothing Then
                Dim nodeMarca As New Node
                nodeMarca.Text = gen.Marca.Trim
                nodeMarca.ImageIndex = 1
                nodeMarca.Name = gen.Marca
                nodeMarca.Image = Archivi.My.Resources.Folder_16x16
                nodeMarca.Tag = 0
                nodeMarca.DragDropEnabled = False
                AdvTree2.Nodes.Add(nodeMarca)
                nodoMarca = nodeMarca

            End If

            nodoMarca.Nodes.Add(nodeGeneratore)
            ' The brand tooltip is rebuilt on every addition, so it always shows the current child
            ' count with the singular or plural resource.
            nodoMarca.Tooltip = nodoMarca.Nodes.Count & IIf(nodoMarca.Nodes.Count = 1, My.Resources._elemento, My.Resources._elementi) & My.Resources.in_archivio

            If count = 0 Then
                CircularProgress1.Value += 10
                Application.DoEvents()
                count = 10
            Else
                count -= 1
            End If

        Next

        Me.AdvTree2.Columns(1).Width.Absolute = 100
        Me.AdvTree2.Columns(2).Width.Absolute = 140
        Me.AdvTree2.Columns(3).Width.Absolute = 100
        Me.AdvTree2.Columns(4).Width.Absolute = 80
        Me.AdvTree2.Columns(5).Width.Absolute = 60
        ' Columns 1 to 5 take a fixed 480 px, and column 0 gets the rest minus the scrollbar and 6
        ' px per other column. For example, with a width of 800, a 17 px scrollbar and 6 columns:
        ' 800 - 17 - 480 - 30 = 273.
        Me.AdvTree2.Columns(0).Width.Absolute = Me.AdvTree2.Width - SystemInformation.VerticalScrollBarWidth - 480 - 6 * (Me.AdvTree2.Columns.Count - 1)

        ' During a text search or a favourites view everything is expanded. Otherwise only brands
        ' that were expanded before and still exist are reopened.
        If txtCercaGenerale.Text <> "" Or chkPreferiti.Checked Then
            AdvTree2.ExpandAll()
        Else
            For k As Integer = 0 To x.Count - 1
                If AdvTree2.Nodes.Find(nIdx(k), False).Length > 0 Then
                    If x(k) = True Then AdvTree2.Nodes.Find(nIdx(k), False)(0).Expand()
                End If

            Next
        End If
        Me.AdvTree2.EndUpdate()
        CircularProgress1.Visible = False
        AdvTree2.Focus()
        Me.Cursor = Cursors.Arrow
    End Sub

#End Region

    Private Sub Bollette_Bulk(oggetto As ctrBollette)
        On Error Resume Next

        Using frm As New TERMOLOG.Solare.frmDiagnosi_Bollette
            ' The dialog suggests the first day of the current month as the start date.
            frm.DataPartenza = New Date(Now.Year, Now.Month, 1)
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim d As Date = frm.DataPartenza
                Dim Casa As DateInterval

                Dim nstep As Integer = 1
                ' Cadence becomes an interval and a step: one month, two months, three months or
                ' one year.
                Select Case frm.Cadenza
                    Case TERMOLOG.Solare.frmDiagnosi_Bollette.E_CADENZA.Mensile
                        Casa = DateInterval.Month
                    Case TERMOLOG.Solare.frmDiagnosi_Bollette.E_CADENZA.BimensilBimetrale
                        Casa = DateInterval.Month
                        nstep = 2
                    Case TERMOLOG.Solare.frmDiagnosi_Bollette.E_CADENZA.Trimestrale
                        Casa = DateInterval.Month
                        nstep = 3
                    Case TERMOLOG.Solare.frmDiagnosi_Bollette.E_CADENZA.Annuale
                        Casa = DateInterval.Year
                End Select

                ' Each period ends the day before the next one starts, and the next one starts the
                ' day after. For example, a quarterly run from 1 Jan gives 1 Jan + 3 months = 1
                ' Apr, minus one day = 31 Mar, and the next period starts on 1 Apr. A Numero below
                ' 1 adds no rows, but the steps that follow still run.
                For k As Integer = 1 To frm.Numero
                    Dim dtA As Date = DateAdd(Casa, nstep, d)
                    dtA = DateAdd(DateInterval.Day, -1, dtA)
                    oggetto.Riga_Aggiungi_Bulk(d, dtA)
                    d = DateAdd(DateInterval.Day, 1, dtA)
                Next
                ' Rows are added first, then finalised, then the wizard and the view are
                ' refreshed, in that order.
                oggetto.Riga_Aggiungi_Bulk_Concludi()
                oggetto.AggiornaWizard()
                Mostra(True)
            End If
        End Using
    End Sub


End Class
