' Loads generator records from the database on a background worker, then filters them on the UI
' thread and shows them in a tree grouped by brand, with one row per generator. New_Load and
' Mostra start BackgroundWorker1 with the search text. DoWork reloads pGeneratori only when the
' cache is empty or the search text, sort order or favourites flag has changed. RunWorkerCompleted
' then calls Aggiorna, which rebuilds the tree and reselects the row whose id is in pIdM. The
' caller must set TipoGen and the public filter flags before loading, because every rebuild reads
' them. Edit, new and duplicate open a dialog, then clear the cache and call Mostra, so the list
' reloads and lands on the saved generator.
Imports System.ComponentModel
Imports System.Linq
Imports DevComponents.AdvTree
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.helper
Imports TERMOLOG.Strumenti

Public Class ctrAlberoGeneratori

    ''' <summary>
    ''' Picks the family of generators the control lists and creates. Aggiorna turns each value into
    ''' a SistemaGenerazione, plus optional fluid and usage filters. The public Nuovo turns it into
    ''' a numeric code for the private Nuovo overload.
    ''' </summary>
    Public Enum e_tipo_newgen
        CaldaiaACombustione
        CaldaiaABiomassa
        btnTermogas_Checked
        btnTermoEl_Checked
        Camino
        GeneratoreDiAriaCalda
        Cogeneratore
        Teleriscaldamento
        PDCGeotermica
        Split
        VRF
        MacchinaFrigorifera
        PDC
        ScaldaAcquaAGas
        ScaldaAcquaInPDC
        Boiler
    End Enum


    ''' <summary>
    ''' Raised on double-click, or by the floating select button, only in selection mode. The sender
    ''' argument carries the selected generator id as a string, not the control.
    ''' </summary>
    Public Event Seleziona(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised from the share menu item with the id of the selected generator row.
    ''' </summary>
    Public Event Condividi(ByVal ID As Integer)

    ''' <summary>
    ''' Cache filled by BackgroundWorker1_DoWork and read by Aggiorna. The edit paths call Clear on
    ''' it so that Count becomes 0, which forces DoWork to query the database again.
    ''' </summary>
    Private pGeneratori As clCollezioneGeneratori


    Private pTipoDiGeneratore As frmGeneratoriNew.E_TIPO_GENERATORE = frmGeneratoriNew.E_TIPO_GENERATORE.TUTTI

    ''' <summary>
    ''' When True, double-click raises Seleziona instead of opening the editor, and the floating
    ''' panel gains the select button. ElementoSelezionato also shows its "select an element"
    ''' message in this mode.
    ''' </summary>
    Public modalitàSelezione As Boolean

    ''' <summary>
    ''' These usage filters are tested in an ElseIf chain in Aggiorna, so only the first flag that
    ''' is True among them is applied.
    ''' </summary>
    Public SoloACS As Boolean
    Public SoloRiscaldamento As Boolean
    Public SoloRaffrescamento As Boolean
    Public SoloReversibili As Boolean
    Public RichiediACS As Boolean

    ''' <summary>
    ''' A value of -1 turns this fluid filter off. Any other value keeps only generators whose
    ''' Fluido equals it, and this is applied on top of the fluid implied by TipoGen.
    ''' </summary>
    Public pFluido As Integer
    ''' <summary>
    ''' Per-service toggles. A generator passes when at least one service in its usage is checked;
    ''' for example, RISCALDAMENTO_RAFFRESCAMENTO passes when either H or C is checked.
    ''' </summary>
    Public chkH_Checked As Boolean
    Public chkW_Checked As Boolean
    Public chkC_Checked As Boolean


    ''' <summary>
    ''' Passed to the database query. Changing it triggers a reload in DoWork, and while it is True
    ''' the rebuilt tree is fully expanded.
    ''' </summary>
    Public SoloPreferiti As Boolean

    ''' <summary>
    ''' Sort order passed to retrieveFromDBFast. DoWork compares it with pOldOrdina to decide
    ''' whether to reload.
    ''' </summary>
    Private pOrdina As clCollezioneGeneratori.E_SORT = 0

    ''' <summary>
    ''' Must be set before the first load. Aggiorna, Modifica and both Nuovo overloads read it to
    ''' choose the filter and the editor dialog.
    ''' </summary>
    Public TipoGen As e_tipo_newgen


    ''' <summary>
    ''' Returns the id of the selected generator row, or -1. Brand folder rows give -1 because their
    ''' Tag is text, not a number.
    ''' </summary>
    Public ReadOnly Property idSelezionato As Object
        Get
            Return ElementoSelezionato(modalitàSelezione)
        End Get

    End Property


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        initForm()
    End Sub

    ''' <summary>
    ''' Sets up the tree's look and registers cell styles. Aggiorna picks styles by position (4 to
    ''' 7) rather than by name, so the order of the four Add calls below decides which style each
    ''' cell gets.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        advTree_SistemaColori(AdvTree1, True, False, 3)

        ' Starts from an empty tree and attaches the context menu that btnModifica_Click and
        ' ContextMenuStrip1_Opening rely on.
        AdvTree1.ClearAndDisposeAllNodes()
        AdvTree1.ContextMenuStrip = ContextMenuStrip1


        AdvTree1.ColumnsBackgroundStyle.MarginTop = 0
        AdvTree1.ColumnsBackgroundStyle.MarginBottom = 0

        AdvTree1.GridRowLines = False
        AdvTree1.GridColumnLines = False

        AdvTree1.ColumnsBackgroundStyle.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.None
        AdvTree1.ColumnsBackgroundStyle.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.None

        AdvTree1.NodeSpacing = 5   ' px
        'aggiungo gli stili per la formattazione
        Dim temp As New DevComponents.DotNetBar.ElementStyle
        temp.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        temp.Name = "nero"
        AdvTree1.Styles.Add(temp)

        temp = New DevComponents.DotNetBar.ElementStyle
        temp.Name = "blu"
        temp.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        temp.TextColor = Color.Blue
        AdvTree1.Styles.Add(temp)

        temp = New DevComponents.DotNetBar.ElementStyle
        temp.Name = "rossa"
        temp.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        temp.TextColor = Color.Red
        AdvTree1.Styles.Add(temp)

        temp = New DevComponents.DotNetBar.ElementStyle
        temp.Name = "centrato"
        temp.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center

        AdvTree1.Styles.Add(temp)

        Line2.ForeColor = Color.Gray

    End Sub
    ''' <summary>
    ''' Public entry that starts the first load. CancelAsync only requests cancellation and IsBusy
    ''' stays True meanwhile, so a call made while a load is running lets that load finish and
    ''' rebuild the tree without starting another.
    ''' </summary>
    Public Sub New_Load()
        If BackgroundWorker1.IsBusy Then BackgroundWorker1.CancelAsync()

        If Not BackgroundWorker1.IsBusy Then BackgroundWorker1.RunWorkerAsync(txtCercaGenerale.Text)
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from the cached pGeneratori, applying every filter again. When idM
    ''' is positive, the row for that generator id is selected and scrolled into view afterwards.
    ''' </summary>
    Private Sub Aggiorna(Optional ByVal idM As Integer = -1)

        ' Errors inside the rebuild are skipped line by line, so one bad record does not stop the
        ' tree from being filled.
        On Error Resume Next
        PanelFloat.Visible = False
        If pGeneratori Is Nothing Then Exit Sub


        Dim imgnull As Image = My.Resources.Resources.generica_TV
        Dim usaimmagine As Boolean = imgnull IsNot Nothing


        Me.Cursor = Cursors.WaitCursor


        ' Expansion state is saved by brand node Name, so it can be restored after the nodes are
        ' disposed and rebuilt.
        Dim NodesOpen As New List(Of Boolean)
        Dim idOpen As New List(Of String)

        For k As Integer = 0 To AdvTree1.Nodes.Count - 1
            NodesOpen.Add(AdvTree1.Nodes(k).Expanded)
            idOpen.Add(AdvTree1.Nodes(k).Name)
        Next


        Dim vecchiaRoutine As Boolean = True
        Dim unaRoutine As Boolean = True

        ' The search box is also applied locally, as a case-insensitive substring match on
        ' FullName, so typing refilters the cache without a database round trip.
        Dim cerca As Boolean = txtCercaGenerale.Text <> ""
        Dim testoRicerca As String = txtCercaGenerale.Text.ToLower

        AdvTree1.BeginUpdate()

        ' DoEvents lets the disposal of the old nodes repaint before the new ones are built.
        AdvTree1.ClearAndDisposeAllNodes()
        Application.DoEvents()


        Dim imgW As Integer = 100

        Dim m As Int32
        Dim nodo As DevComponents.AdvTree.Node
        Dim lvi As DevComponents.AdvTree.Node
        Dim n As DevComponents.AdvTree.Node


        ' Labels indexed by the integer value of Utilizzo; for example, Utilizzo 4 is shown as
        ' "H+C". The codes in ulter below use the same numbering, so {0, 3, 4} means H, C and H+C.
        Dim sistemi(5) As String
        ' -1 means TipoGen sets no fluid filter. The fireplace and hot-air entries share a
        ' generation system with the boilers (biomass and combustion), so only fluido 0 versus 1
        ' tells them apart.
        Dim fluido As Integer = -1
        ' When ulteriore is True, only generators whose Utilizzo code is in ulter are kept.
        Dim ulteriore As Boolean = False
        Dim ulter As New List(Of Integer)
        ' Unit suffix appended to the power column.
        Dim em As String = " kW"


        sistemi(0) = "H"
        sistemi(1) = "W"
        sistemi(2) = "H+W"
        sistemi(3) = "C"
        sistemi(4) = "H+C"
        sistemi(5) = "H+C+W"

        Dim sistemaG As Elementi.Generatore.E_SISTEMA_GENERAZIONE
        Dim tipoG As frmGeneratoriNew.E_TIPO_GENERATORE

        ' Translates TipoGen into the generation system every row must match. Split and VRF
        ' produce identical filters here.
        Select Case TipoGen
            Case e_tipo_newgen.CaldaiaACombustione
                fluido = 1
                sistemaG = Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE

            Case e_tipo_newgen.CaldaiaABiomassa
                fluido = 1
                sistemaG = Generatore.E_SISTEMA_GENERAZIONE.BIOMASSA

            Case e_tipo_newgen.btnTermogas_Checked
                sistemaG = Generatore.E_SISTEMA_GENERAZIONE.TERMOCONVETTOREGAS

            Case e_tipo_newgen.btnTermoEl_Checked
                sistemaG = Generatore.E_SISTEMA_GENERAZIONE.TERMOCONVETTOREELETTRICO

            Case e_tipo_newgen.Camino
                fluido = 0
                sistemaG = Generatore.E_SISTEMA_GENERAZIONE.BIOMASSA

            Case e_tipo_newgen.GeneratoreDiAriaCalda
                fluido = 0
                sistemaG = Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE

            Case e_tipo_newgen.Cogeneratore
                sistemaG = Generatore.E_SISTEMA_GENERAZIONE.COGENERATORE

            Case e_tipo_newgen.Teleriscaldamento
                ' Its editor stores kem in PotenzaTarga, so the value has no unit.
                em = ""
                sistemaG = Generatore.E_SISTEMA_GENERAZIONE.TELERISCALDAMENTO

            Case e_tipo_newgen.PDCGeotermica
                sistemaG = Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE
            Case e_tipo_newgen.Split
                ulteriore = True

                fluido = 0

                ulter.AddRange({0, 3, 4})

                sistemaG = Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE


            Case e_tipo_newgen.VRF
                ulteriore = True

                fluido = 0

                ulter.AddRange({0, 3, 4})

                sistemaG = Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE

            Case e_tipo_newgen.MacchinaFrigorifera

                ulteriore = True
                ulter.Add(3)
                sistemaG = Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE

            Case e_tipo_newgen.PDC
                sistemaG = Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE
            Case e_tipo_newgen.ScaldaAcquaInPDC
                ulteriore = True
                ulter.Add(1)

                sistemaG = Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE
            Case e_tipo_newgen.ScaldaAcquaAGas
                sistemaG = Generatore.E_SISTEMA_GENERAZIONE.SCALDAACQUAGAS
            Case e_tipo_newgen.Boiler
                sistemaG = Generatore.E_SISTEMA_GENERAZIONE.BOILER
        End Select

        ' Second mapping, to the editor family. It is stored in each row's Cells(1).Tag, and
        ' Modifica uses it to choose which dialog to open.
        Select Case sistemaG
            Case Elementi.Generatore.E_SISTEMA_GENERAZIONE.BIOMASSA
                tipoG = frmGeneratoriNew.E_TIPO_GENERATORE.BIOMASSE

            Case Elementi.Generatore.E_SISTEMA_GENERAZIONE.COGENERATORE
                tipoG = frmGeneratoriNew.E_TIPO_GENERATORE.COGENERATORI

            Case Elementi.Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE
                tipoG = frmGeneratoriNew.E_TIPO_GENERATORE.COMBUSTIONE

            Case Elementi.Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE
                tipoG = frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE

            Case Elementi.Generatore.E_SISTEMA_GENERAZIONE.TELERISCALDAMENTO
                tipoG = frmGeneratoriNew.E_TIPO_GENERATORE.TELERISCALDAMENTO

            Case Elementi.Generatore.E_SISTEMA_GENERAZIONE.TERMOCONVETTOREGAS
                tipoG = frmGeneratoriNew.E_TIPO_GENERATORE.TERMOCONVETTORIGAS

            Case Elementi.Generatore.E_SISTEMA_GENERAZIONE.TERMOCONVETTOREELETTRICO
                tipoG = frmGeneratoriNew.E_TIPO_GENERATORE.TERMOCONVETTORIELETTRICI

            Case Elementi.Generatore.E_SISTEMA_GENERAZIONE.BOILER
                tipoG = frmGeneratoriNew.E_TIPO_GENERATORE.BOILER
            Case Elementi.Generatore.E_SISTEMA_GENERAZIONE.SCALDAACQUAGAS
                tipoG = frmGeneratoriNew.E_TIPO_GENERATORE.SCALDAACQUAGAS
        End Select

        ' Normalises an unset Utilizzo of -1 to 0 inside the cached objects. Those generators then
        ' count as heating-only, both for the filters and for the sistemi label index.
        pGeneratori.ForEach(Sub(p As Elementi.Generatore)

                                If p.Utilizzo = -1 Then p.Utilizzo = 0
                            End Sub)


        For Each g As Elementi.Generatore In pGeneratori

            ' Filters run from cheapest to most specific. Any failed test skips the generator with
            ' Continue For, before a node is built.
            If cerca AndAlso Not g.FullName.ToLower.Contains(testoRicerca) Then Continue For

            If Not fluido < 0 AndAlso Not g.Fluido = fluido Then Continue For

            If ulteriore AndAlso Not ulter.Contains(g.Utilizzo) Then Continue For

            If SoloACS AndAlso (Not (g.Utilizzo = Elementi.Generatore.E_UTILIZZO.ACS OrElse g.Utilizzo = Elementi.Generatore.E_UTILIZZO.ACS) OrElse g.Utilizzo = Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO_ACS) Then
                Continue For

            ElseIf SoloRiscaldamento AndAlso
                Not (g.Utilizzo = Elementi.Generatore.E_UTILIZZO.riscaldamento _
                     OrElse g.Utilizzo = Elementi.Generatore.E_UTILIZZO.ACS _
                     OrElse g.Utilizzo = Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO _
                     OrElse g.Utilizzo = Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO_ACS) Then
                Continue For

            ElseIf SoloRaffrescamento AndAlso
                Not (g.Utilizzo = Elementi.Generatore.E_UTILIZZO.raffrescamento _
                     OrElse g.Utilizzo = Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO _
                     OrElse g.Utilizzo = Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO_ACS) Then
                Continue For

            ElseIf SoloReversibili AndAlso Not g.Utilizzo = Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO AndAlso Not g.Utilizzo = Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO_ACS Then
                Continue For

            ElseIf RichiediACS AndAlso (Not (g.Utilizzo = Elementi.Generatore.E_UTILIZZO.ACS OrElse g.Utilizzo = Elementi.Generatore.E_UTILIZZO.ACS OrElse g.Utilizzo = Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO_ACS)) Then
                Continue For

            End If

            ' Keeps only the generation system chosen by TipoGen. This is what separates, for
            ' example, heat pumps from gas boilers.
            If Not g.SistemaGenerazione = sistemaG Then Continue For


            If pFluido <> -1 AndAlso g.Fluido <> pFluido Then Continue For

            ' Applies the chk*_Checked toggles against the services the generator provides.
            Select Case g.Utilizzo
                Case Elementi.Generatore.E_UTILIZZO.riscaldamento

                    If Not chkH_Checked Then
                        Continue For
                    End If
                Case Elementi.Generatore.E_UTILIZZO.ACS
                    If Not chkW_Checked Then
                        Continue For
                    End If

                Case Elementi.Generatore.E_UTILIZZO.ACS
                    If Not chkH_Checked AndAlso Not chkW_Checked Then
                        Continue For
                    End If

                Case Elementi.Generatore.E_UTILIZZO.raffrescamento
                    If Not chkC_Checked Then
                        Continue For
                    End If
                Case Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO

                    If Not chkH_Checked AndAlso Not chkC_Checked Then
                        Continue For
                    End If

                Case Elementi.Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO_ACS
                    If Not chkH_Checked AndAlso Not chkC_Checked AndAlso Not chkW_Checked Then
                        Continue For
                    End If

            End Select

            If g.SistemaGenerazione = Elementi.Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE AndAlso
                Not unaRoutine Then
                If False OrElse g.isPdcAssorbimento() AndAlso
                    Not vecchiaRoutine Then
                    Continue For
                ElseIf False OrElse Not g.isPdcAssorbimento() AndAlso
                    Not unaRoutine Then
                    Continue For
                End If

            End If

            nodo = New Node
            m += 1


            ' The "C" prefix in Name lets Nodes.Find locate a generator row by id after a rebuild.
            ' Tag holds the integer Id, which ElementoSelezionato, Abilita and the context menu
            ' use to tell generator rows from brand folders.
            nodo.Text = (g.Marca & " " & g.Nome).Trim()
            nodo.Name = "C" & g.Id.ToString
            ' The first added cell becomes Cells(1), because a node already owns its main cell at
            ' index 0. Cells(1) is therefore where Modifica expects the editor family in Tag.
            nodo.Cells.Add(New DevComponents.AdvTree.Cell(g.Testo_SistemaGenerazioneCompleto(g.SistemaGenerazione)))

            nodo.Cells(nodo.Cells.Count - 1).Tag = tipoG

            nodo.Cells.Add(New DevComponents.AdvTree.Cell(Generatore.Testo_Combustibile(g.Combustibile)))

            nodo.Cells.Add(New DevComponents.AdvTree.Cell(sistemi(CInt(g.Utilizzo))))
            nodo.Cells.Add(New DevComponents.AdvTree.Cell(g.Fluido.ToString.ToLower))
            ' Zero power is shown as "-". Other values are banded: 24 gets style 4, 35 up to just
            ' under 100 gets style 5, and 100 or more gets style 6.
            If g.PotenzaTarga = 0 Then
                nodo.Cells.Add(New DevComponents.AdvTree.Cell("-"))
            Else
                nodo.Cells.Add(New DevComponents.AdvTree.Cell(CStr(Format(g.PotenzaTarga, "#,##0.00") & em)))

                If g.PotenzaTarga < 35 Then
                    nodo.Cells(5).StyleNormal = Me.AdvTree1.Styles(4)
                ElseIf g.PotenzaTarga >= 35 And g.PotenzaTarga < 100 Then
                    nodo.Cells(5).StyleNormal = Me.AdvTree1.Styles(5)
                Else
                    nodo.Cells(5).StyleNormal = Me.AdvTree1.Styles(6)
                End If
            End If

            ' The usage and fluid cells (indexes 3 and 4) take style 7.
            nodo.Cells(3).StyleNormal = Me.AdvTree1.Styles(7)
            nodo.Cells(4).StyleNormal = Me.AdvTree1.Styles(7)


            nodo.Tag = g.Id
            nodo.Tooltip = My.Resources.Resources.Doppio_clic_per_modificare


            ' Favourites get the star icon. Other rows get the generic icon when that resource is
            ' available, and the icon area is what NodeClick treats as the favourite toggle.
            If g.Preferito Then
                nodo.Image = My.Resources.Resources.FavoriteStar_16x16
            ElseIf usaimmagine Then
                nodo.Image = imgnull
            End If

            ' Groups rows under one root node per brand. The first generator of a brand creates
            ' the folder, whose Tag is a format template later filled with the child count.
            n = AdvTree1.FindNodeByName(g.Marca)

            If n Is Nothing Then

                lvi = New Node
                lvi.Text = g.Marca

                lvi.Name = g.Marca
                lvi.Image = My.Resources.Resources.Folder_16x16

                lvi.Tag = g.Marca & " {0}"


                AdvTree1.Nodes.Add(lvi)
                n = lvi
            End If

            n.Nodes.Add(nodo)

        Next


        ' Fills each brand template with its count; for example, a Tag of "X {0}" with 3 children
        ' becomes "X [3]". Elimina repeats this after removing a row.
        For k As Integer = 0 To AdvTree1.Nodes.Count - 1

            If AdvTree1.Nodes(k).HasChildNodes Then
                AdvTree1.Nodes(k).Text = String.Format(AdvTree1.Nodes(k).Tag, "[" & AdvTree1.Nodes(k).Nodes.Count.ToString & "]")
            Else
                AdvTree1.Nodes(k).Text = String.Format(AdvTree1.Nodes(k).Tag, "[nessun elemento]")
            End If
        Next

        ' Column widths are scaled by the screen width ratio. sistemaColonne then gives the
        ' remaining width to the name column.
        AdvTree1.Columns(1).Width.Absolute = 115 * RapportoSchermo_Larghezza
        AdvTree1.Columns(2).Width.Absolute = 115 * RapportoSchermo_Larghezza

        AdvTree1.Columns(3).Width.Absolute = 70 * RapportoSchermo_Larghezza
        AdvTree1.Columns(4).Width.Absolute = 50 * RapportoSchermo_Larghezza
        AdvTree1.Columns(5).Width.Absolute = 100 * RapportoSchermo_Larghezza


        If TipoGen = e_tipo_newgen.GeneratoreDiAriaCalda Then


            Me.ColumnHeader12.Text = "kem"
        Else

            Me.ColumnHeader12.Text = "Potenza"

        End If
        ' With search text or favourites-only active, every brand is expanded so the matches show.
        ' Otherwise the saved expansion states are restored, and brands that no longer appear are
        ' skipped.
        If Not txtCercaGenerale.Text = "" Or SoloPreferiti Then
            AdvTree1.ExpandAll()
        Else


            For k As Integer = 0 To NodesOpen.Count - 1
                If AdvTree1.Nodes.Find(idOpen(k), False).Length > 0 Then
                    If NodesOpen(k) Then
                        AdvTree1.Nodes.Find(idOpen(k), False)(0).Expand()
                    End If
                End If
            Next
        End If


        AdvTree1.EndUpdate()

        Me.Text = "Archivio dei generatori"
        ' Selects the generator saved or created by a dialog, searching child nodes by the "C"
        ' name built above.
        If idM > 0 Then

            AdvTree1.SelectedNode = AdvTree1.Nodes.Find("C" & idM.ToString, True)(0)

            AdvTree1.SelectedNode.EnsureVisible()
        End If

        Me.Cursor = Cursors.Arrow

        sistemaColonne()
    End Sub

    ''' <summary>
    ''' Gives the name column whatever width the other visible columns leave. For example, with a
    ''' width of 800, a 17 px scrollbar and columns summing to 450, the result is 800 - 17 - 1 - 450
    ''' - 30 = 302. It never drops below 100.
    ''' </summary>
    Private Sub sistemaColonne()


        Dim lar As Integer = AdvTree1.Width - SystemInformation.VerticalScrollBarWidth - 1


        For k = 0 To AdvTree1.Columns.Count - 1
            If Not k = 0 Then
                If AdvTree1.Columns(k).Visible Then lar -= AdvTree1.Columns(k).Width.Absolute
            End If
        Next
        lar -= 30

        If lar < 100 Then lar = 100
        ColumnHeader7.Width.Absolute = lar

    End Sub

    ''' <summary>
    ''' Setting the text fires TextChanged, which refilters the cached list through Aggiorna without
    ''' reloading from the database.
    ''' </summary>
    Public Sub settaRicerca(ByVal testo As String)
        txtCercaGenerale.Text = testo
    End Sub


    ''' <summary>
    ''' Enables the floating select button only for generator rows. Brand folders have a text Tag,
    ''' so kk stays 0 and the button is disabled.
    ''' </summary>
    Private Sub Abilita()

        On Error Resume Next


        If AdvTree1.SelectedNode Is Nothing Then Exit Sub


        Dim kk As Integer

        If IsNumeric(AdvTree1.SelectedNode.Tag) Then


            kk = CInt(AdvTree1.SelectedNode.Tag)
        End If


        Dim s As Boolean = kk > 0


        If Me.btnFloatSeleziona.Visible Then btnFloatSeleziona.Enabled = s

    End Sub


    ''' <summary>
    ''' Asks for confirmation, then deletes the record from the database. Because of On Error Resume
    ''' Next, failure is detected through Err.Number, and it stops before the cache or tree change.
    ''' On success the generator is removed from the cache and from the tree in place, with no
    ''' reload.
    ''' </summary>
    Private Sub Elimina(ByVal id As Integer)
        On Error Resume Next


        If MsgBox(My.Resources.Resources.Elimino_il_generatore_selezion, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub


        Err.Clear()
        Elementi.Generatore.DeleteFromDB(Programma.Nome_db(), id)
        If Err.Number <> 0 Then
            MsgBox(Err.Description, MsgBoxStyle.Exclamation, My.Resources.Resources.Attenzione)
            Exit Sub
        End If
        If pGeneratori IsNot Nothing Then
            Dim eliminato As Elementi.Generatore = Nothing
            For Each c As Elementi.Generatore In pGeneratori
                If c.Id = id Then eliminato = c
            Next
            If eliminato IsNot Nothing Then pGeneratori.Remove(eliminato)
        End If


        AdvTree1.BeginUpdate()

        ' Removes the selected node; btnModifica_Click obtained id from this same selection. The
        ' loop then recounts every brand label, so a brand left empty reads "[nessun elemento]".
        Me.AdvTree1.SelectedNode.Remove()
        For k = 0 To AdvTree1.Nodes.Count - 1

            If AdvTree1.Nodes(k).HasChildNodes Then
                AdvTree1.Nodes(k).Text = String.Format(AdvTree1.Nodes(k).Tag, "[" & AdvTree1.Nodes(k).Nodes.Count.ToString & "]")
            Else
                AdvTree1.Nodes(k).Text = String.Format(AdvTree1.Nodes(k).Tag, "[nessun elemento]")
            End If
        Next


        AdvTree1.EndUpdate()

    End Sub

    ''' <summary>
    ''' Opens the editor matching the family stored in Cells(1).Tag of the selected row. TipoGen is
    ''' checked again where hot-air units and fireplaces share a family with boilers but use a
    ''' different dialog.
    ''' </summary>
    Private Sub Modifica(ByVal id As Integer)

        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor

        Dim xxx As Integer = Me.AdvTree1.SelectedNode.Cells(1).Tag


        Select Case xxx

            Case frmGeneratoriNew.E_TIPO_GENERATORE.COMBUSTIONE


                If TipoGen = e_tipo_newgen.GeneratoreDiAriaCalda Then

                    Dim f As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.ariacalda, id)
                    If f.ShowDialog() = DialogResult.OK Then

                        ' Clearing the cache makes DoWork reload. Mostra passes the saved id, so
                        ' the rebuilt tree reselects the edited generator.
                        pGeneratori.Clear()

                        Mostra(f.id)
                    End If
                    f.Dispose()
                Else
                    Using f As New frmSingoloGeneratore(ClGlobal.folderTemp, id)
                        If f.ShowDialog() = DialogResult.OK Then

                            pGeneratori.Clear()

                            Mostra(f.idGen)
                        End If
                    End Using
                End If

            Case frmGeneratoriNew.E_TIPO_GENERATORE.POMPEDICALORE
                Dim f As New frmArchivio_PompaDiCalore(ClGlobal.folderTemp, id, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.NC, True, clPompaDiCalore.E_FonteEnergia.Aria)


                If f.ShowDialog() = DialogResult.OK Then

                    pGeneratori.Clear()

                    Mostra(f.idGen)
                End If
                f.Dispose()
            Case frmGeneratoriNew.E_TIPO_GENERATORE.TELERISCALDAMENTO
                Dim f As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.teleriscaldamento, id)

                If f.ShowDialog() = DialogResult.OK Then

                    pGeneratori.Clear()

                    Mostra(f.id)
                End If
                f.Dispose()
            Case frmGeneratoriNew.E_TIPO_GENERATORE.BIOMASSE
                If TipoGen = e_tipo_newgen.Camino Then
                    Dim f As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.camino, id)

                    If f.ShowDialog() = DialogResult.OK Then

                        pGeneratori.Clear()

                        Mostra(f.id)
                    End If
                    f.Dispose()
                Else
                    Using f As New frmSingoloGeneratore(ClGlobal.folderTemp, id)
                        If f.ShowDialog() = DialogResult.OK Then

                            pGeneratori.Clear()

                            Mostra(f.idGen)
                        End If
                    End Using
                End If

            Case frmGeneratoriNew.E_TIPO_GENERATORE.COGENERATORI

                Dim f As New frmArchivio_Coge(ClGlobal.folderTemp, id)
                If f.ShowDialog() = DialogResult.OK Then

                    pGeneratori.Clear()

                    Mostra(f.idGen)
                End If
                f.Dispose()
            Case frmGeneratoriNew.E_TIPO_GENERATORE.TERMOCONVETTORIGAS
                Dim f As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.termoconvettoriGas, id)

                If f.ShowDialog() = DialogResult.OK Then

                    pGeneratori.Clear()

                    Mostra(f.id)
                End If
                f.Dispose()
            Case frmGeneratoriNew.E_TIPO_GENERATORE.TERMOCONVETTORIELETTRICI
                Dim f As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.termoconvettoriElettrici, id)

                If f.ShowDialog() = DialogResult.OK Then

                    pGeneratori.Clear()

                    Mostra(f.id)
                End If
                f.Dispose()
            Case frmGeneratoriNew.E_TIPO_GENERATORE.BOILER
                Dim f As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.boiler, id)

                If f.ShowDialog() = DialogResult.OK Then

                    pGeneratori.Clear()

                    Mostra(f.id)
                End If
                f.Dispose()
            Case frmGeneratoriNew.E_TIPO_GENERATORE.SCALDAACQUAGAS
                Dim f As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.H2O, id)

                If f.ShowDialog() = DialogResult.OK Then

                    pGeneratori.Clear()

                    Mostra(f.id)
                End If
                f.Dispose()

        End Select

        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Copies a generator: it reads the record, prefixes the name, gives it a fresh GUID and a
    ''' Codice built from that GUID, and clears Protetto. It writes the copy with -1 as id, then
    ''' reloads and selects the row whose id WriteOnDB returned.
    ''' </summary>
    Private Sub Duplica(ByVal id As Integer)
        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor


        Dim g As New Elementi.Generatore

        g.RetrieveFromId(Programma.Nome_db(), id)

        g.Nome = "Copia di " & g.Nome

        g.GUID = System.Guid.NewGuid.ToString

        g.Codice = "Gene_" & g.GUID

        g.Protetto = False
        Dim ris As Integer = g.WriteOnDB(Programma.Nome_db(), -1, False, False)

        pGeneratori.Clear()
        Mostra(ris)


        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Fills TextControl1 from the generator print template and saves it as Generatore_&lt;id&gt;
    ''' in the archive print folder. The file is then opened with the internal viewer, or through
    ''' the shell when UsaWpSistema_WORD is True. Ids of 0 or less are ignored.
    ''' </summary>
    Private Sub Stampa(ByVal id As Integer)
        On Error Resume Next

        On Error Resume Next

        If id <= 0 Then Exit Sub

        Dim s As String = Programma.Folder_StampeArchivio()

        Dim NomeFile As String = IO.Path.Combine(s, "Generatore_" & id & GestoreTxtControl.puntoESTENSIONE_DOC)

        Dim ge As New Elementi.GeneratorePerStampa(id, Programma.Nome_db(), ClGlobal.prog, TextControl1)

        TextControl1.Visible = True
        ge.StampaTemplateGeneratore()

        GestoreTxtControl.SalvaFile(TextControl1, NomeFile)

        TextControl1.Visible = False
        ge = Nothing
        If Not Programma.UsaWpSistema_WORD() Then
            TERMOLOG.Archivi.StampaGenerica.ApriFile(NomeFile)

        Else
            System.Diagnostics.Process.Start(NomeFile)

        End If

    End Sub

    ''' <summary>
    ''' Maps TipoGen to a dialog code. Several families share a code (1 for every heat pump type, 3
    ''' for biomass boilers and fireplaces), and the private overload resolves those by reading
    ''' TipoGen again.
    ''' </summary>
    Public Sub Nuovo()

        On Error Resume Next
        Select Case True

            Case TipoGen = e_tipo_newgen.CaldaiaACombustione
                Nuovo(0)


            Case TipoGen = e_tipo_newgen.CaldaiaABiomassa

                Nuovo(3)

            Case TipoGen = e_tipo_newgen.btnTermogas_Checked

                Nuovo(5)


            Case TipoGen = e_tipo_newgen.btnTermoEl_Checked

                Nuovo(6)

            Case TipoGen = e_tipo_newgen.Camino

                Nuovo(3)

            Case TipoGen = e_tipo_newgen.GeneratoreDiAriaCalda
                Nuovo(9)
            Case TipoGen = e_tipo_newgen.Cogeneratore

                Nuovo(4)


            Case TipoGen = e_tipo_newgen.Teleriscaldamento

                Nuovo(2)
            Case TipoGen = e_tipo_newgen.PDCGeotermica
                Nuovo(1)
            Case TipoGen = e_tipo_newgen.Split
                Nuovo(1)
            Case TipoGen = e_tipo_newgen.VRF
                Nuovo(1)
            Case TipoGen = e_tipo_newgen.MacchinaFrigorifera
                Nuovo(1)
            Case TipoGen = e_tipo_newgen.PDC
                Nuovo(1)
            Case TipoGen = e_tipo_newgen.ScaldaAcquaAGas
                Nuovo(8)
            Case TipoGen = e_tipo_newgen.ScaldaAcquaInPDC
                Nuovo(1)
            Case TipoGen = e_tipo_newgen.Boiler
                Nuovo(7)
        End Select

    End Sub
    ''' <summary>
    ''' Opens the creation dialog for the given code, passing id 0 for a new record. After OK the
    ''' cache is cleared and Mostra selects the generator the dialog saved.
    ''' </summary>
    Private Sub Nuovo(ByVal cosa As Integer)
        On Error Resume Next


        Select Case cosa
            Case 9
                Dim f As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.ariacalda, 0)
                If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                    pGeneratori.Clear()
                    Mostra(f.id)
                End If
                f.Dispose()
            Case 0
                Using f As New frmSingoloGeneratore(ClGlobal.folderTemp, 0)
                    f.cmbSistemaGenerazione.SelectedIndex = 1
                    f.cmbUtilizzo.SelectedIndex = 2
                    If f.ShowDialog = Windows.Forms.DialogResult.OK Then
                        pGeneratori.Clear()
                        Mostra(f.idGen)
                    End If
                End Using
            Case 1
                Dim sg As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica
                Dim esterna As Boolean
                Dim tipo As clPompaDiCalore.E_FonteEnergia


                ' Chooses the service, energy source and "esterna" flag preset in the heat pump
                ' dialog. Plain PDC falls through to the Else branch, which uses NC and air.
                Select Case True
                    Case TipoGen = e_tipo_newgen.Split Or TipoGen = e_tipo_newgen.VRF
                        sg = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                        tipo = clPompaDiCalore.E_FonteEnergia.Aria
                        esterna = False
                    Case TipoGen = e_tipo_newgen.PDCGeotermica
                        sg = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
                        tipo = clPompaDiCalore.E_FonteEnergia.Terreno
                        esterna = True
                    Case TipoGen = e_tipo_newgen.ScaldaAcquaInPDC
                        sg = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                        tipo = clPompaDiCalore.E_FonteEnergia.Aria
                        esterna = True

                    Case TipoGen = e_tipo_newgen.MacchinaFrigorifera
                        sg = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                        tipo = clPompaDiCalore.E_FonteEnergia.Aria
                        esterna = True
                    Case Else
                        sg = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.NC
                        tipo = clPompaDiCalore.E_FonteEnergia.Aria
                        esterna = True
                End Select
                Dim f As New frmArchivio_PompaDiCalore(ClGlobal.folderTemp, 0, sg, esterna, tipo)

                If f.ShowDialog() = DialogResult.OK Then

                    pGeneratori.Clear()

                    Mostra(f.idGen)
                End If
                f.Dispose()
            Case 2

                Dim f As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.teleriscaldamento, 0)

                If f.ShowDialog() = DialogResult.OK Then

                    pGeneratori.Clear()

                    Mostra(f.id)
                End If
                f.Dispose()
            Case 3
                If TipoGen = e_tipo_newgen.Camino Then


                    Dim f As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.camino, 0)

                    If f.ShowDialog() = DialogResult.OK Then

                        pGeneratori.Clear()

                        Mostra(f.id)
                    End If
                    f.Dispose()
                Else
                    Using f As New frmSingoloGeneratore(ClGlobal.folderTemp, 0)
                        f.cmbSistemaGenerazione.SelectedIndex = 3
                        f.cmbUtilizzo.SelectedIndex = 2
                        If f.ShowDialog() = DialogResult.OK Then

                            pGeneratori.Clear()

                            Mostra(f.idGen)
                        End If
                    End Using
                End If
            Case 4


                Dim f As New frmArchivio_Coge(ClGlobal.folderTemp, 0)


                If f.ShowDialog() = DialogResult.OK Then

                    pGeneratori.Clear()

                    Mostra(f.idGen)
                End If
                f.Dispose()
            Case 5
                Dim f As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.termoconvettoriGas, 0)

                If f.ShowDialog() = DialogResult.OK Then

                    pGeneratori.Clear()

                    Mostra(f.id)
                End If
                f.Dispose()

            Case 6
                Dim f As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.termoconvettoriElettrici, 0)


                If f.ShowDialog() = DialogResult.OK Then

                    pGeneratori.Clear()

                    Mostra(f.id)
                End If
                f.Dispose()
            Case 7
                Dim f As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.boiler, 0)


                If f.ShowDialog() = DialogResult.OK Then

                    pGeneratori.Clear()

                    Mostra(f.id)
                End If
                f.Dispose()
            Case 8
                Dim f As New frmArchivio_Generatore(frmArchivio_Generatore.TIPO_GENERATORE.H2O, 0)


                If f.ShowDialog() = DialogResult.OK Then

                    pGeneratori.Clear()

                    Mostra(f.id)
                End If
                f.Dispose()
        End Select

    End Sub


    ''' <summary>
    ''' Id to select after the next reload. It is set by Mostra and by double-click, and read in
    ''' RunWorkerCompleted.
    ''' </summary>
    Private pIdM As Integer
    ''' <summary>
    ''' Same start logic as New_Load, but it first records idM so the rebuild can reselect that
    ''' generator.
    ''' </summary>
    Private Sub Mostra(Optional ByVal idM As Integer = -1)
        pIdM = idM


        If BackgroundWorker1.IsBusy Then BackgroundWorker1.CancelAsync()


        If Not BackgroundWorker1.IsBusy Then BackgroundWorker1.RunWorkerAsync(txtCercaGenerale.Text)

    End Sub

    ''' <summary>
    ''' Returns the selected node's Tag when it is a positive id. For brand folders the text Tag
    ''' cannot convert, the error is skipped and ris stays -1. The message is shown only when
    ''' messaggio is True.
    ''' </summary>
    Private Function ElementoSelezionato(Optional ByVal messaggio As Boolean = True) As Integer
        On Error Resume Next


        Dim ris As Integer = -1


        If Not Me.AdvTree1.SelectedNode Is Nothing Then ris = AdvTree1.SelectedNode.Tag


        If ris > 0 Then Return ris


        If messaggio Then

            MsgBox(My.Resources.Resources.Seleziona_un_elemento, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)

        End If

        Return -1
    End Function

    ''' <summary>
    ''' Places the floating action panel over the selected row, right-aligned to the right edge of
    ''' column 5, and draws Line2 under the row. The position is computed only here, which is why
    ''' scroll, resize, wheel and expand events hide the panel.
    ''' </summary>
    Private Sub FlottanteRelazione_Mostra()
        On Error Resume Next


        Dim factive As Node = AdvTree1.SelectedNode


        Dim precedente As Integer


        If IsNumeric((factive.Tag).ToString) Then

            precedente = CInt(factive.Tag)


        End If


        ' The panel is as wide as the four action buttons plus 5 px, and widens by the select
        ' button in selection mode.
        PanelFloat.Width = btnRel_Elimina.Width + btnRel_Nuovo.Width + btnRel_Modifica.Width + btnRel_Duplica.Width + 5


        PanelFloat.BackColor = CostantiColori.VERDE_CHIARO

        If modalitàSelezione Then
            Me.btnFloatSeleziona.Visible = True
            PanelFloat.Width += btnFloatSeleziona.Width


        End If


        ' Folder rows have no numeric Tag, so precedente stays 0 and the panel is hidden for them.
        If precedente = 0 Then
            PanelFloat.Visible = False


        Else
            PanelFloat.Height = factive.Bounds.Height


            PanelFloat.Location = New Point(AdvTree1.Columns(5).Bounds.Right - PanelFloat.Width, factive.Bounds.Location.Y)

            Line2.Location = New Point(factive.Bounds.Left, PanelFloat.Top + PanelFloat.Height)

            Line2.Width = factive.Bounds.Width


            ' Shown only if the row is actually visible in the tree.
            If Not PanelFloat.Visible Then PanelFloat.Visible = factive.IsVisible

        End If


    End Sub

    ''' <summary>
    ''' Runs on the worker thread and only touches data, not controls. It builds a new collection
    ''' and assigns it when it is complete, skipping the query when search text, sort order and
    ''' favourites flag match the previous run and the cache is not empty.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next


        Dim testo As String = CStr(e.Argument)
        If pGeneratori Is Nothing OrElse
            pGeneratori.Count = 0 OrElse
            pOldRicerca <> testo OrElse
            pOrdina <> pOldOrdina OrElse
            pOldPreferiti <> SoloPreferiti Then
            Dim nuovi As New clCollezioneGeneratori
            nuovi.retrieveFromDBFast(Programma.Nome_db(), testo, pOrdina, SoloPreferiti, False)
            pGeneratori = nuovi


        End If
        ' Records the parameters of this run so the next run can tell whether a reload is needed.
        pOldOrdina = pOrdina
        pOldRicerca = testo
        pOldPreferiti = SoloPreferiti
    End Sub

    Private pOldOrdina As clCollezioneGeneratori.E_SORT
    Private pOldRicerca As String = ""
    Private pOldPreferiti As Boolean

    ''' <summary>
    ''' Raised on the UI thread once DoWork ends, so the tree can be rebuilt from the fresh cache
    ''' here.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        Aggiorna(pIdM)
    End Sub

    ''' <summary>
    ''' Shared handler for four menu items, dispatched by sender. ElementoSelezionato shows a
    ''' message and returns -1 when a folder or nothing is selected.
    ''' </summary>
    Private Sub btnModifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ModificaToolStripMenuItem.Click, DuplicaToolStripMenuItem.Click, EliminaToolStripMenuItem.Click, StampaToolStripMenuItem.Click

        Dim preso As Integer = ElementoSelezionato()

        If Not preso > 0 Then Exit Sub


        Select Case True
            Case sender Is ModificaToolStripMenuItem
                Modifica(preso)

            Case sender Is EliminaToolStripMenuItem
                Elimina(preso)
            Case sender Is DuplicaToolStripMenuItem
                Duplica(preso)
            Case sender Is StampaToolStripMenuItem
                Stampa(preso)
        End Select

    End Sub

    ''' <summary>
    ''' Enables the item actions only when the selected row is a generator. For folders the Tag
    ''' conversion fails and pre stays 0.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        On Error Resume Next

        Dim pre As Integer

        If Not Me.AdvTree1.SelectedNode Is Nothing Then pre = AdvTree1.SelectedNode.Tag

        EliminaToolStripMenuItem.Enabled = pre > 0
        ModificaToolStripMenuItem.Enabled = pre > 0
        DuplicaToolStripMenuItem.Enabled = pre > 0
        StampaToolStripMenuItem.Enabled = pre > 0

    End Sub
    Private Sub NuovoDaSpecificheTecnicheToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NuovoDaSpecificheTecnicheToolStripMenuItem.Click


        Nuovo()
    End Sub

    ''' <summary>
    ''' Handles both collapse and expand to swap the folder icon, and hides the floating panel
    ''' because row positions move.
    ''' </summary>
    Private Sub AdvTree1_AfterCollapse(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterCollapse, AdvTree1.AfterExpand
        On Error Resume Next


        If e.Node.Nodes.Count > 0 Then
            If e.Node.Expanded Then
                e.Node.Image = My.Resources.Resources.FolderOpen_16x16_72
            Else
                e.Node.Image = My.Resources.Resources.Folder_16x16
            End If

        End If
        PanelFloat.Visible = False
    End Sub

    ''' <summary>
    ''' A click within the first 16 px of a row (scaled by screen height) toggles the favourite
    ''' flag. The record is read from the database, flipped, written back, and the icon and cached
    ''' copy are updated. Any click then repositions the floating panel.
    ''' </summary>
    Private Sub AdvTree1_NodeClick(sender As Object, e As TreeNodeMouseEventArgs) Handles AdvTree1.NodeClick
        On Error Resume Next

        If e.X > e.Node.Bounds.X And e.X < e.Node.Bounds.X + 16 * RapportoSchermo_Altezza Then

            Dim id As Integer = AdvTree1.SelectedNode.Tag
            If id > 0 Then
                Dim g As New Generatore


                g.RetrieveFromId(Programma.Nome_db(), id)

                g.Preferito = Not g.Preferito

                If g.Preferito Then
                    e.Node.Image = My.Resources.Resources.FavoriteStar_16x16
                Else
                    e.Node.Image = My.Resources.Resources.generica_TV
                End If


                g.WriteOnDB(Programma.Nome_db(), id, False, False)

                If pGeneratori IsNot Nothing Then
                    For Each c As Generatore In pGeneratori
                        If c.Id = id Then c.Preferito = g.Preferito
                    Next
                End If

            End If
        End If

        FlottanteRelazione_Mostra()
    End Sub

    ''' <summary>
    ''' Shows the tooltip and cursor that match the click zone handled in NodeClick, and only for
    ''' generator rows.
    ''' </summary>
    Private Sub AdvTree1_NodeMouseMove(sender As Object, e As TreeNodeMouseEventArgs) Handles AdvTree1.NodeMouseMove
        On Error Resume Next


        If IsNumeric(e.Node.Tag) AndAlso
            e.Node.Tag > 0 Then

            If e.X > e.Node.Bounds.X And e.X < e.Node.Bounds.X + 16 * RapportoSchermo_Altezza Then
                e.Node.Tooltip = My.Resources.Resources.CLIC_per_modificare_PREFERITO_
                AdvTree1.Cursor = Cursors.Arrow
            Else
                e.Node.Tooltip = My.Resources.Resources.DOPPIO_CLIC_per_modificare0
                AdvTree1.Cursor = Cursors.Hand
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the id so a later reload reselects it. In selection mode it raises Seleziona;
    ''' otherwise it edits through the menu item, so the same path as the context menu is used.
    ''' </summary>
    Private Sub AdvTree1_DoubleClick(sender As Object, e As EventArgs) Handles AdvTree1.DoubleClick
        Dim preso As Integer = ElementoSelezionato(modalitàSelezione)
        If Not preso > 0 Then Exit Sub


        pIdM = preso

        If modalitàSelezione Then
            RaiseEvent Seleziona(preso.ToString, New System.EventArgs)
        Else
            ModificaToolStripMenuItem.PerformClick()
        End If
    End Sub

    Private Sub AdvTree1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AdvTree1.SelectedIndexChanged
        Abilita()
    End Sub

    ''' <summary>
    ''' The floating panel buttons forward to the menu items, so they go through the same selection
    ''' checks in btnModifica_Click.
    ''' </summary>
    Private Sub btnRel_Duplica_Click(sender As Object, e As EventArgs) Handles btnRel_Duplica.Click

        Me.DuplicaToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnRel_Nuovo_Click(sender As Object, e As EventArgs) Handles btnRel_Nuovo.Click
        Me.Nuovo()
    End Sub

    Private Sub btnRel_Modifica_Click(sender As Object, e As EventArgs) Handles btnRel_Modifica.Click
        Me.ModificaToolStripMenuItem.PerformClick()
    End Sub

    Private Sub btnRel_Elimina_Click(sender As Object, e As EventArgs) Handles btnRel_Elimina.Click
        Me.EliminaToolStripMenuItem.PerformClick()


    End Sub

    ''' <summary>
    ''' Wheel, resize, scroll and expand shift rows under the panel, so it is hidden until the next
    ''' node click repositions it.
    ''' </summary>
    Private Sub AdvTree1_MouseWheel(sender As Object, e As MouseEventArgs) Handles AdvTree1.MouseWheel
        PanelFloat.Visible = False
    End Sub

    Private Sub AdvTree1_Resize(sender As Object, e As EventArgs) Handles AdvTree1.Resize
        PanelFloat.Visible = False
    End Sub

    Private Sub AdvTree1_Scroll(sender As Object, e As ScrollEventArgs) Handles AdvTree1.Scroll
        PanelFloat.Visible = False
    End Sub

    Private Sub AdvTree1_AfterExpand(sender As Object, e As AdvTreeNodeEventArgs) Handles AdvTree1.AfterExpand


        PanelFloat.Visible = False
    End Sub

    ''' <summary>
    ''' Keeps the underline in step with the panel's visibility.
    ''' </summary>
    Private Sub PanelFloat_VisibleChanged(sender As Object, e As EventArgs) Handles PanelFloat.VisibleChanged
        Line2.Visible = PanelFloat.Visible
    End Sub

    ''' <summary>
    ''' Refilters the cached list locally; the database query keeps the text it was started with. No
    ''' id is passed, so no row is reselected.
    ''' </summary>
    Private Sub txtCercaGenerale_TextChanged(sender As Object, e As EventArgs) Handles txtCercaGenerale.TextChanged

        Aggiorna()
    End Sub

    ''' <summary>
    ''' Same behaviour as double-clicking the selected row.
    ''' </summary>
    Private Sub btnFloatSeleziona_Click(sender As Object, e As EventArgs) Handles btnFloatSeleziona.Click
        AdvTree1_DoubleClick(sender, e)
    End Sub

    ''' <summary>
    ''' Shares the selected generator through the Condividi event. Folders and an empty selection
    ''' are ignored.
    ''' </summary>
    Private Sub CondividiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CondividiToolStripMenuItem.Click
        Dim preso As Integer = ElementoSelezionato(modalitàSelezione)
        If Not preso > 0 Then Exit Sub
        RaiseEvent Condividi(preso)
    End Sub

    ''' <summary>
    ''' Recomputes the width of the name column whenever the control is resized.
    ''' </summary>
    Private Sub ctrAlberoGeneratori_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        sistemaColonne()
    End Sub
End Class
