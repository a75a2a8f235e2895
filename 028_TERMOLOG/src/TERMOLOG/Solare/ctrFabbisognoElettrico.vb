' Lets the user view and edit twelve monthly lists of electrical loads held by impiantoSolareF,
' shown in AdvTree1 as one node per month with one child node per load. Selecting a child loads it
' into a lazily created side editor (direct or analytic, chosen by the load's Tipo); selecting a
' month node shows that month's coverage percentage in txtCopertura instead. Structural changes
' (add presets, delete, duplicate, convert, copy percentage) edit
' impiantoSolareF.ListaUtenzeMensile and then rebuild the whole tree with New_Load. Single-load
' edits from the editors patch only the affected node and its month total. getMese returns 0 until
' New_Load has completed once, so month-dependent actions do nothing before the first load.
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Namespace TERMOLOG.Solare
Public Class ctrFabbisognoElettrico
    ''' <summary>
    ''' Raised on any key press inside the control, so a host form can treat the data as changed.
    ''' </summary>
    Public Event Modificato(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Kept so the parameterless New_Load can rebuild the tree with the same start mode as the last
    ''' external call.
    ''' </summary>
    Private Property AvviatoDa As frmSolareFotovoltaico.eAvvio

    Private pStileNumero As DevComponents.DotNetBar.ElementStyle
    Private pStileCentro As DevComponents.DotNetBar.ElementStyle
    Private pStileNumeroGrande As DevComponents.DotNetBar.ElementStyle

    Private WithEvents ctrFabbisognoElettrico_Analitico1 As ctrFabbisognoElettrico_Analitico
    Private WithEvents CtrFabbisognoElettrico_Diretto1 As ctrFabbisognoElettrico_Diretto
    Private WithEvents SuperToolTip1 As DevComponents.DotNetBar.SuperTooltip

    ''' <summary>
    ''' Guard flag, True from construction until a New_Load finishes and again during each rebuild:
    ''' while set, AfterNodeSelect ignores selections and getMese returns 0.
    ''' </summary>
    Private pEsci As Boolean = True

    ''' <summary>
    ''' Returns False for the EsternoRelx and EsternoCerx start modes; Diretto and Analitico copy
    ''' this into the editors' Enabled, so loads are read-only in those modes.
    ''' </summary>
    Private ReadOnly Property PermettiModificaCarichi() As Boolean
        Get
            Select Case AvviatoDa
                Case frmSolareFotovoltaico.eAvvio.EsternoRelx, frmSolareFotovoltaico.eAvvio.EsternoCerx
                    Return False
            End Select
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Runs from New after InitializeComponent, because it styles AdvTree1 and attaches a tooltip
    ''' to chkVerificaPercentuale, both of which must already exist.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next
        ' Small-font, right-aligned style applied to the energy cell of each load row.
        pStileNumero = New DevComponents.DotNetBar.ElementStyle
        pStileNumero.Font = Programma.fontNuovoPiccolo
        pStileNumero.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far

        ' Right-aligned style with the default font, used for the total and percentage cells of
        ' each month row.
        pStileNumeroGrande = New DevComponents.DotNetBar.ElementStyle
        pStileNumeroGrande.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far

        pStileCentro = New DevComponents.DotNetBar.ElementStyle
        pStileCentro.Font = Programma.fontNuovoPiccolo
        pStileCentro.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center

        Archivi.helper.advTree_SistemaColori(AdvTree1, True, True, 3)

        SuperToolTip1 = New DevComponents.DotNetBar.SuperTooltip
        SuperToolTip1.DefaultFont = Programma.fontNuovo
        Dim superTooltipInfo1 As New DevComponents.DotNetBar.SuperTooltipInfo()
        superTooltipInfo1.HeaderText = My.Resources.VERIFICA_DELLA_COPERTURA_DEL_C
        superTooltipInfo1.BodyText = My.Resources.Seleziona_questa_casella_per_r
        SuperToolTip1.SetSuperTooltip(chkVerificaPercentuale, superTooltipInfo1)
    End Sub

    ''' <summary>
    ''' mese is 1..12 and maps to root node mese-1; an out-of-range value raises an error that On
    ''' Error Resume Next skips, leaving the selection unchanged.
    ''' </summary>
    Public Sub SelezionaMese(ByVal mese As Integer)
        On Error Resume Next
        AdvTree1.SelectedNode = AdvTree1.Nodes(mese - 1)
    End Sub

    ''' <summary>
    ''' Rebuild entry used after internal edits; keeps the start mode from the last external call.
    ''' </summary>
    Private Sub New_Load()

        New_Load(AvviatoDa)

    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree from impiantoSolareF: a full rebuild is needed after deletions
    ''' because child Tags are list indices, and removing an item shifts the indices of all later
    ''' items.
    ''' </summary>
    Public Sub New_Load(ByVal _AvviatoDaEsterno As frmSolareFotovoltaico.eAvvio)
        On Error Resume Next

        AvviatoDa = _AvviatoDaEsterno

        ' Set before clearing and rebuilding so that selection changes during the rebuild are not
        ' treated as user actions.
        pEsci = True

        AdvTree1.BeginUpdate()
        AdvTree1.Nodes.Clear()

        Dim n As DevComponents.AdvTree.Node
        Dim f As DevComponents.AdvTree.Node
        Dim nodi As New List(Of DevComponents.AdvTree.Node)
        Dim lista As List(Of clUtenzaPhv)
        Dim totale As Double

        For i As Integer = 1 To 12
            ' Month node: Tag holds the month number 1..12 and Name starts with "mese", which
            ' Elimina, Duplica and the selection handlers test to tell months from loads.
            n = New DevComponents.AdvTree.Node(MonthName(i))
            n.Tag = i
            n.Name = "mese" & i.ToString
            lista = impiantoSolareF.ListaUtenzeMensile(i)
            totale = 0
            ' Child cells are description, energy and a blank; the month total is the plain sum of
            ' the load energies, e.g. loads of 1.50 and 2.25 give a month cell of 3.75.
            For j As Integer = 0 To lista.Count - 1
                f = New DevComponents.AdvTree.Node(lista(j).Descrizione)
                f.Cells.Add(New DevComponents.AdvTree.Cell(lista(j).Energia.ToString("N2")))
                f.Cells.Add(New DevComponents.AdvTree.Cell(" "))
                f.Cells(1).StyleNormal = pStileNumero

                ' Name starts with "carico" and Tag is j, the load's position in that month's
                ' list, which is how handlers map a node back to its clUtenzaPhv.
                f.Name = String.Format("carico{0}-{1}", i.ToString, j.ToString)
                f.Tag = j
                n.Nodes.Add(f)
                totale += lista(j).Energia
            Next
            n.Cells.Add(New DevComponents.AdvTree.Cell(totale.ToString("N2")))
            ' Third column of a month row is its coverage percentage, shown without decimals.
            n.Cells.Add(New DevComponents.AdvTree.Cell(impiantoSolareF.PercMensile(i).ToString("N0")))

            n.Cells(1).StyleNormal = pStileNumeroGrande
            n.Cells(2).StyleNormal = pStileNumeroGrande

            nodi.Add(n)
        Next

        If impiantoSolareF.Intervento = clWizardPhv.ETIPO.ELETTRICO_VERIFICA Then
            ColumnHeader1.Width.Absolute = 260
        Else
            ColumnHeader1.Width.Absolute = 310
        End If

        ' Nodes are collected first and added in one AddRange inside BeginUpdate/EndUpdate, so the
        ' tree repaints once.
        AdvTree1.Nodes.AddRange(nodi.ToArray)
        AdvTree1.ExpandAll()
        AdvTree1.EndUpdate()

        chkVerificaPercentuale.Checked = impiantoSolareF.boolVerificaPercentuale

        ' Only now do getMese and AfterNodeSelect start responding.
        pEsci = False
    End Sub

    ''' <summary>
    ''' Recomputes each month's CaricoElettricoMensile as the value returned by
    ''' AggiornaCarichiUtenze divided by 3.6 and by ener, e.g. 360 / 3.6 / 10 = 10, while tracking
    ''' the lowest and highest PercMensile.
    ''' </summary>
    Public Sub Registra(ByVal ener As Double)
        On Error Resume Next

        impiantoSolareF.CaricoEl_Convenevlarix = False

        Dim minPerc As Double = Double.MaxValue
        Dim maxPerc As Double = Double.MinValue

        For i As Integer = 1 To 12
            impiantoSolareF.CaricoElettricoMensile(i) = (impiantoSolareF.AggiornaCarichiUtenze(i) / 3.6 / ener)
            minPerc = Math.Min(minPerc, impiantoSolareF.PercMensile(i))
            maxPerc = Math.Max(maxPerc, impiantoSolareF.PercMensile(i))
        Next

        ' When all twelve monthly percentages are equal (e.g. all 80) the flag is set and
        ' PercAnnuale becomes that shared value, 80; any difference clears the flag.
        If minPerc = maxPerc Then
            impiantoSolareF.boolVerificaPercentuale = True
            impiantoSolareF.PercAnnuale = minPerc
        Else
            impiantoSolareF.boolVerificaPercentuale = False
        End If
        impiantoSolareF.boolPercentualeAnnuale = impiantoSolareF.boolVerificaPercentuale
    End Sub

    ''' <summary>
    ''' Precondition: utenza must already be in the current month's list, because its Tag is taken
    ''' from IndexOf there; if it is absent IndexOf gives -1.
    ''' </summary>
    Public Sub Albero_AggiungiUtenza(ByVal utenza As clUtenzaPhv)

        ' With no selection the first month is selected, so getMese below resolves to January
        ' unless pEsci is still set.
        If AdvTree1.SelectedNode Is Nothing Then
            AdvTree1.SelectedNode = AdvTree1.Nodes(0)
        End If

        Dim mese As Integer = getMese()

        Dim f As New DevComponents.AdvTree.Node(utenza.Descrizione)
        f.Cells.Add(New DevComponents.AdvTree.Cell(utenza.Energia.ToString("N2")))
        f.Cells.Add(New DevComponents.AdvTree.Cell(" "))
        f.Cells(1).StyleNormal = pStileNumero
        f.Tag = impiantoSolareF.ListaUtenzeMensile(mese).IndexOf(utenza)
        f.Name = String.Format("carico{0}-{1}", mese.ToString, f.Tag.ToString)

        ' A month node takes the new child directly; when a load is selected the new child goes to
        ' that load's parent month instead.
        If AdvTree1.SelectedNode.Parent Is Nothing Then
            AdvTree1.SelectedNode.Nodes.Add(f)
        Else
            AdvTree1.SelectedNode.Parent.Nodes.Add(f)
        End If
        ' The new row is selected and scrolled into view so the editor shown next matches it.
        AdvTree1.SelectedNode = f
        AdvTree1.SelectedNode.EnsureVisible()
    End Sub

    ''' <summary>
    ''' Returns the month 1..12 of the selected node, reading the Tag of the node itself for a month
    ''' row or of its parent for a load row.
    ''' </summary>
    Public Function getMese() As Integer
        On Error Resume Next

        ' 0 means no valid month; callers such as Elimina and Duplica check for 1..12 before doing
        ' anything.
        If pEsci Then Return 0

        ' With nothing selected, January is selected and returned directly.
        If AdvTree1.SelectedNode Is Nothing Then
            AdvTree1.SelectedNode = AdvTree1.Nodes(0)
            Return 1
        End If

        Dim mese As Integer
        If AdvTree1.SelectedNode.Parent Is Nothing Then
            mese = AdvTree1.SelectedNode.Tag
        Else
            mese = AdvTree1.SelectedNode.Parent.Tag
        End If
        Return mese
    End Function

    ''' <summary>
    ''' Creates the direct-entry editor only on first use, filling the right panel; later calls just
    ''' bring it to the front over the analytic editor.
    ''' </summary>
    Private Sub Diretto()
        On Error Resume Next

        If Not CtrFabbisognoElettrico_Diretto1 Is Nothing Then
            CtrFabbisognoElettrico_Diretto1.BringToFront()
        Else
            CtrFabbisognoElettrico_Diretto1 = New ctrFabbisognoElettrico_Diretto
            CtrFabbisognoElettrico_Diretto1.Descrizione = Nothing
            CtrFabbisognoElettrico_Diretto1.Dock = System.Windows.Forms.DockStyle.Fill
            CtrFabbisognoElettrico_Diretto1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
            CtrFabbisognoElettrico_Diretto1.Location = New System.Drawing.Point(0, 0)
            CtrFabbisognoElettrico_Diretto1.Name = "CtrFabbisognoElettrico_Diretto1"
            CtrFabbisognoElettrico_Diretto1.Size = New System.Drawing.Size(298, 471)
            CtrFabbisognoElettrico_Diretto1.TabIndex = 0
            CtrFabbisognoElettrico_Diretto1.Valore = 0

            SplitContainer1.Panel2.Controls.Add(CtrFabbisognoElettrico_Diretto1)
        End If

        CtrFabbisognoElettrico_Diretto1.Enabled = PermettiModificaCarichi
    End Sub

    ''' <summary>
    ''' Same lazy create-or-raise pattern as Diretto, for the analytic editor; both editors share
    ''' Panel2 and the one in front is the one visible.
    ''' </summary>
    Private Sub Analitico()
        On Error Resume Next
        If Not ctrFabbisognoElettrico_Analitico1 Is Nothing Then
            ctrFabbisognoElettrico_Analitico1.BringToFront()
        Else
            ctrFabbisognoElettrico_Analitico1 = New ctrFabbisognoElettrico_Analitico
            ctrFabbisognoElettrico_Analitico1.Dock = System.Windows.Forms.DockStyle.Fill
            ctrFabbisognoElettrico_Analitico1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
            ctrFabbisognoElettrico_Analitico1.Location = New System.Drawing.Point(0, 0)
            ctrFabbisognoElettrico_Analitico1.Name = "CtrFabbisognoElettrico_Analitico1"
            ctrFabbisognoElettrico_Analitico1.Size = New System.Drawing.Size(298, 471)
            ctrFabbisognoElettrico_Analitico1.TabIndex = 0

            SplitContainer1.Panel2.Controls.Add(ctrFabbisognoElettrico_Analitico1)
        End If

        ctrFabbisognoElettrico_Analitico1.Enabled = PermettiModificaCarichi
    End Sub

    ''' <summary>
    ''' Builds an analytic load from a preset name matched case-insensitively; a name matching no
    ''' Case leaves potenza and durata at 0 and the schedule strings at their initial values.
    ''' </summary>
    Private Function utenza_CreaAnalitico(ByVal testo As String, Optional ByVal numero As Integer = 1, Optional ByVal giorni As Integer = 1) As clUtenzaPhv

        Dim potenza, durata As Double
        Dim settimana1 As String = "000000000000000000000000"
        Dim settimana2 As String = "000000000000000000000000"
        Dim uso As String = ""

        ' Upper-casing makes "Frigorifero" and "FRIGORIFERO" hit the same Case.
        testo = testo.ToUpper

        Select Case testo
            Case "FRIGORIFERO"
                potenza = 100
                durata = 24
                settimana1 = "111111111111111111111111"
                settimana2 = settimana1
            Case "CONGELATORE"
                potenza = 300
                durata = 24
                settimana1 = "111111111111111111111111"
                settimana2 = settimana1
            Case "FORNO ELETTRICO"
                potenza = 1500
                durata = 1
                settimana1 = "000000000000000000110000"
                settimana2 = "000000000000000001110000"
            Case "LAVASTOVIGLIE"
                potenza = 440
                durata = 1.5
                settimana1 = "000000000000000000110000"
                settimana2 = settimana1
            Case "LAVATRICE"
                potenza = 600
                durata = 1
                settimana1 = "000000000000000000110000"
                settimana2 = "000000011000000000110000"
            Case "SCALDABAGNO"
                potenza = 300
                durata = 8
                settimana1 = "000000000000000000110000"
                settimana2 = "000000011000000001110000"
            Case "TELEVISORE"
                potenza = 100
                durata = 3.5
                settimana1 = "000000010000110001110000"
                settimana2 = "000000011111110001110000"
            Case "VIDEOREGISTRATORE"
                potenza = 75
                durata = 1.5
                settimana1 = "000000000000000000110000"
                settimana2 = "000000000000000011110000"
            Case "RADIO"
                potenza = 50
                durata = 1
                settimana1 = "000000010000110001110000"
                settimana2 = "000000011111110001110000"
            Case "COMPUTER"
                potenza = 150
                durata = 4
                settimana1 = "000000010000110001110000"
                settimana2 = "000000011111110001110000"
            ' STAMPANTE and FOTOCOPIATRICE set only settimana1, so their settimana2 keeps its
            ' initial value.
            Case "STAMPANTE"
                potenza = 550
                durata = 4
                settimana1 = "000000000111111110000000"
            Case "FOTOCOPIATRICE"
                potenza = 300
                durata = 4
                settimana1 = "000000000111111110000000"
        End Select

        ' The usage string is seven 24-character groups separated by "|": groups 1 to 5 come from
        ' settimana1 and groups 6 and 7 from settimana2, with no separator after the seventh.
        For i As Integer = 1 To 7
            If i <= 5 Then
                uso += settimana1
            Else
                uso += settimana2
            End If
            If Not i = 7 Then uso += "|"
        Next i

        Dim elem As clUtenzaPhv
        elem = New clUtenzaPhv
        elem.Tipo = clUtenzaPhv.ETIPOUTENZA.ANALITICO
        elem.Numero = numero
        elem.Potenza = potenza
        elem.Durata = durata
        ' Proper-case conversion turns "FORNO ELETTRICO" into "Forno Elettrico" for display.
        elem.Descrizione = StrConv(testo, vbProperCase)
        elem.NggUtilizzo = giorni
        elem.TipoCarico = clUtenzaPhv.ETIPOCARICO.GENERICO
        elem.setUso(uso)
        ' The preset durata assigned above is replaced here by the value getDurataDaUso derives
        ' from the usage string, rounded to one decimal.
        elem.Durata = Math.Round(elem.getDurataDaUso, 1)
        elem.calcola()

        Return elem
    End Function

    Public Sub ProssimoCaricoDiretto()

    End Sub

    ''' <summary>
    ''' Deleting a month row empties that month's list; deleting a load row removes the item at the
    ''' row's Tag index. Each path asks for confirmation and then rebuilds the tree.
    ''' </summary>
    Public Sub Elimina()
        Dim mese As Integer = getMese()
        If mese > 0 AndAlso mese < 13 Then
            ' The "mese"/"carico" name prefix set in New_Load decides whether a whole month or a
            ' single load is affected.
            If AdvTree1.SelectedNode.Name.StartsWith("mese") Then
                If MsgBox(String.Format("Cancello tutti i carichi del mese di {0}?", MonthName(mese)), MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = MsgBoxResult.No Then
                    Return
                End If
                impiantoSolareF.ListaUtenzeMensile(mese).Clear()
            Else
                If MsgBox("Cancello il carico selezionato?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = MsgBoxResult.No Then
                    Return
                End If
                Dim j As Integer = AdvTree1.SelectedNode.Tag
                impiantoSolareF.ListaUtenzeMensile(mese).RemoveAt(j)
            End If
            ' Rebuild renumbers child Tags so they again match list positions after the removal.
            New_Load()
        End If
    End Sub

    ''' <summary>
    ''' On a month row every load of that month is cloned and appended, e.g. 3 loads become 6; on a
    ''' load row a single clone is appended at the end of the month's list.
    ''' </summary>
    Public Sub Duplica()
        On Error Resume Next

        Dim mese As Integer = getMese()

        If mese > 0 AndAlso mese < 13 Then
            If AdvTree1.SelectedNode.Name.StartsWith("mese") Then
                ' Clones are gathered in a separate list and appended afterwards, so only the
                ' original items are copied.
                Dim nodi As New List(Of clUtenzaPhv)
                For j As Integer = 0 To impiantoSolareF.ListaUtenzeMensile(mese).Count - 1
                    nodi.Add(impiantoSolareF.ListaUtenzeMensile(mese)(j).Clone)
                Next
                impiantoSolareF.ListaUtenzeMensile(mese).AddRange(nodi.ToArray)
            Else

                Dim j As Integer = AdvTree1.SelectedNode.Tag
                Dim clone As clUtenzaPhv = impiantoSolareF.ListaUtenzeMensile(mese)(j).Clone
                impiantoSolareF.ListaUtenzeMensile(mese).Add(clone)
            End If
            New_Load()
        End If
    End Sub

    ''' <summary>
    ''' Starts at the month after the current one (December wraps to January) and scans forward to
    ''' December, selecting the first DIRETTO load found and focusing either its description or its
    ''' value; if none is found the selection stays as it was.
    ''' </summary>
    Public Sub interfaccia_SpostatiProssimoCaricoDiretto(ByVal descrizione As Boolean)
        On Error Resume Next

        Dim mese As Integer = getMese()

        If mese = 12 Then
            mese = 1
        Else
            mese += 1
        End If

        Dim indice As Integer
        For m As Integer = mese To 12
            For s As Integer = 0 To AdvTree1.Nodes(m - 1).Nodes.Count - 1
                ' Tag of the child row is the list index, used to fetch the matching clUtenzaPhv
                ' to test its Tipo.
                indice = AdvTree1.Nodes(m - 1).Nodes(s).Tag
                Dim d = impiantoSolareF.ListaUtenzeMensile(m)(indice)
                If d.Tipo = clUtenzaPhv.ETIPOUTENZA.DIRETTO Then
                    AdvTree1.SelectedNode = AdvTree1.Nodes(m - 1).Nodes(s)
                    AdvTree1.SelectedNode.EnsureVisible()
                    If descrizione Then
                        CtrFabbisognoElettrico_Diretto1.FocusDescrizione()
                    Else
                        CtrFabbisognoElettrico_Diretto1.FocusValore()
                    End If
                    Return
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Replaces all current loads with analytic loads running 24 hours on all seven days, whose
    ''' constant power spreads each monthly figure evenly over the month's hours.
    ''' </summary>
    Public Sub FabbisognoElettrico_ConverteDaConvenevlarixAdAnalitico()
        On Error Resume Next
        If MsgBox("Converto i consumi correnti in consumi dettagliati?" & vbCrLf & "Ogni carico sarà trasformato in analitico e ad esso sarà assegnata una programmazione costante sulle 24 ore", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = MsgBoxResult.No Then
            Return
        End If

        ' With separate service loads, the lists are regenerated from all services before the
        ' existing loads are removed.
        If impiantoSolareF.hoCarichiSeparati Then
            'rigenero i carichi da tutti i servizi
            impiantoSolareF.AggiornaListeCarichi(False)
        End If

        impiantoSolareF.EliminaUtenze()

        Dim potenza As Double

        If impiantoSolareF.hoCarichiSeparati Then

            Dim descrizione As String = ""

            ' Twelve months times seven services; a service whose monthly array is Nothing or
            ' whose power works out to 0 is skipped, so a month gets at most seven loads.
            For i As Integer = 1 To 12
                For s As Integer = 1 To 7
                    Dim el As clUtenzaPhv = New clUtenzaPhv

                    Select Case s
                        Case 1
                            ' Continue For here continues the inner service loop, moving to the
                            ' next service in the same month.
                            If impiantoSolareF.CaricoMensileH Is Nothing Then Continue For
                            ' Power = 1000 × monthly value ÷ days ÷ 24; with 744 in a 31-day month
                            ' that is 744000 / 744 = 1000. Month arrays are 0-based, hence i - 1.
                            potenza = 1000 * impiantoSolareF.CaricoMensileH(i - 1) / Date.DaysInMonth(2010, i) / 24
                            descrizione = "di Riscaldamento"
                            el.TipoCarico = clUtenzaPhv.ETIPOCARICO.ServizioH
                        Case 2
                            If impiantoSolareF.CaricoMensileW Is Nothing Then Continue For
                            potenza = 1000 * impiantoSolareF.CaricoMensileW(i - 1) / Date.DaysInMonth(2010, i) / 24
                            descrizione = "ACS"
                            el.TipoCarico = clUtenzaPhv.ETIPOCARICO.ServizioW
                        Case 3
                            If impiantoSolareF.CaricoMensileC Is Nothing Then Continue For
                            potenza = 1000 * impiantoSolareF.CaricoMensileC(i - 1) / Date.DaysInMonth(2010, i) / 24
                            descrizione = "di Raffrescamento"
                            el.TipoCarico = clUtenzaPhv.ETIPOCARICO.ServizioC
                        Case 4
                            If impiantoSolareF.CaricoMensileL Is Nothing Then Continue For
                            potenza = 1000 * impiantoSolareF.CaricoMensileL(i - 1) / Date.DaysInMonth(2010, i) / 24
                            descrizione = "di Illuminazione"
                            el.TipoCarico = clUtenzaPhv.ETIPOCARICO.ServizioL
                        Case 5
                            If impiantoSolareF.CaricoMensileT Is Nothing Then Continue For
                            potenza = 1000 * impiantoSolareF.CaricoMensileT(i - 1) / Date.DaysInMonth(2010, i) / 24
                            descrizione = "di Trasporto"
                            el.TipoCarico = clUtenzaPhv.ETIPOCARICO.ServizioT
                        Case 6
                            If impiantoSolareF.CaricoMensileV Is Nothing Then Continue For
                            potenza = 1000 * impiantoSolareF.CaricoMensileV(i - 1) / Date.DaysInMonth(2010, i) / 24
                            descrizione = "di Ventilazione"
                            el.TipoCarico = clUtenzaPhv.ETIPOCARICO.ServizioV
                        Case 7
                            If impiantoSolareF.CaricoMensileA Is Nothing Then Continue For
                            potenza = 1000 * impiantoSolareF.CaricoMensileA(i - 1) / Date.DaysInMonth(2010, i) / 24
                            descrizione = "generico"
                            el.TipoCarico = clUtenzaPhv.ETIPOCARICO.GENERICO
                    End Select
                    If potenza = 0 Then Continue For
                    potenza = Math.Round(potenza, 2)

                    el.Numero = 1
                    el.Descrizione = "Carico elettrico servizio " & descrizione
                    el.Durata = 24
                    ' Day counts use a fixed non-leap year, so February always counts 28 days.
                    el.NggUtilizzo = Date.DaysInMonth(2010, i)
                    el.Tipo = clUtenzaPhv.ETIPOUTENZA.ANALITICO
                    el.Protetto = True
                    el.Potenza = potenza
                    el.UsoSettimanale = New List(Of Boolean())

                    Dim temp() As Boolean
                    ' Seven days of 24 hours all set to True give the constant schedule promised
                    ' in the confirmation message.
                    For g As Integer = 1 To 7
                        temp = New Boolean(23) {}
                        For ora As Integer = 0 To 23
                            temp(ora) = True
                        Next
                        el.UsoSettimanale.Add(temp)
                    Next

                    el.calcola()

                    impiantoSolareF.ListaUtenzeMensile(i).Add(el)
                Next
            Next

        Else


            ' Without separate services, one load per month is built from CaricoElettricoMensile
            ' with the same power formula and 24-hour schedule.
            For i As Integer = 1 To 12
                Dim el As clUtenzaPhv = New clUtenzaPhv

                potenza = 1000 * impiantoSolareF.CaricoElettricoMensile(i) / Date.DaysInMonth(2010, i) / 24

                potenza = Math.Round(potenza, 2)

                el.Numero = 1
                el.Descrizione = "Carico elettrico " & impiantoSolareF.DescrizioneCaricoElettricoMensile(i)
                el.Durata = 24
                el.NggUtilizzo = Date.DaysInMonth(2010, i)
                el.Potenza = potenza
                el.UsoSettimanale = New List(Of Boolean())
                el.Protetto = True

                Dim temp() As Boolean
                For g As Integer = 1 To 7
                    temp = New Boolean(23) {}
                    For ora As Integer = 0 To 23
                        temp(ora) = True
                    Next
                    el.UsoSettimanale.Add(temp)
                Next

                el.calcola()

                impiantoSolareF.ListaUtenzeMensile(i).Add(el)
            Next
        End If
        ' Rebuild so the tree shows the newly generated loads.
        New_Load()
    End Sub

    ''' <summary>
    ''' meseEsterno of -1 means the currently selected month; any other value selects that month
    ''' first. "ufficio" and "appartamento" add a whole preset group; any other text creates one
    ''' load and opens it in the matching editor.
    ''' </summary>
    Public Sub Fabbisogno_NuovoDiretto(ByVal fabbisognoDiretto As Boolean, ByVal testo As String, Optional ByVal moltiplicatore As Double = 1, Optional ByVal meseEsterno As Integer = -1)
        On Error Resume Next

        Dim mese As Integer = getMese()

        If meseEsterno <> -1 AndAlso meseEsterno <> mese Then
            mese = meseEsterno
            SelezionaMese(mese)
        End If

        ' Matched case-insensitively; the preset group is appended to the month's list and the
        ' tree rebuilt.
        If testo.ToLower = "ufficio" OrElse testo.ToLower = "appartamento" Then
            If testo.ToLower = "appartamento" Then
                Dim lista As List(Of clUtenzaPhv) = Fabbisogno_Appartamento(moltiplicatore, mese)
                impiantoSolareF.ListaUtenzeMensile(mese).AddRange(lista.ToArray)
            Else
                Dim lista As List(Of clUtenzaPhv) = Fabbisogno_Ufficio(moltiplicatore)
                impiantoSolareF.ListaUtenzeMensile(mese).AddRange(lista.ToArray)
            End If

            New_Load()
        Else
            Dim elemento As New clUtenzaPhv

            If fabbisognoDiretto Then
                elemento.Tipo = clUtenzaPhv.ETIPOUTENZA.DIRETTO
            Else
                elemento.Tipo = clUtenzaPhv.ETIPOUTENZA.ANALITICO
            End If

            If elemento.Tipo = clUtenzaPhv.ETIPOUTENZA.ANALITICO Then
                Analitico()

                ' The analytic load is rebuilt from the preset name, replacing the empty element
                ' created above.
                elemento = utenza_CreaAnalitico(testo, 1, 1)
                ctrFabbisognoElettrico_Analitico1.carico = elemento
                ctrFabbisognoElettrico_Analitico1.pMeseCorrente = mese
                ctrFabbisognoElettrico_Analitico1.New_Load()
            Else
                Diretto()
                elemento.Descrizione = "Carico elettrico"
                CtrFabbisognoElettrico_Diretto1.carico = elemento
                CtrFabbisognoElettrico_Diretto1.pMeseCorrente = mese
                CtrFabbisognoElettrico_Diretto1.numGiorniMese = Date.DaysInMonth(2010, mese)
                CtrFabbisognoElettrico_Diretto1.New_Load()
            End If

            ' The load is added to the list before Albero_AggiungiUtenza so that IndexOf there
            ' finds its position.
            impiantoSolareF.ListaUtenzeMensile(mese).Add(elemento)
            Albero_AggiungiUtenza(elemento)
        End If
    End Sub

    ''' <summary>
    ''' Six appliance presets, each with a count equal to the rounded multiplier and usage days
    ''' equal to the days in the given month. Math.Round rounds halves to even, so 2.5 gives 2
    ''' units.
    ''' </summary>
    Private Function Fabbisogno_Appartamento(ByVal moltiplicatore As Double, ByVal mese As Integer) As List(Of clUtenzaPhv)
        On Error Resume Next
        Dim lista As New List(Of clUtenzaPhv)
        Dim nomiElettrodomestici As New List(Of String)
        Dim elemento As clUtenzaPhv

        nomiElettrodomestici.Add("FRIGORIFERO")
        nomiElettrodomestici.Add("LAVATRICE")
        nomiElettrodomestici.Add("LAVASTOVIGLIE")
        nomiElettrodomestici.Add("TELEVISORE")
        nomiElettrodomestici.Add("RADIO")
        nomiElettrodomestici.Add("COMPUTER")

        For i As Integer = 1 To nomiElettrodomestici.Count
            elemento = utenza_CreaAnalitico(nomiElettrodomestici(i - 1), CInt(Math.Round(moltiplicatore, 0)), Date.DaysInMonth(2010, mese))
            lista.Add(elemento)
        Next
        Return lista
    End Function

    ''' <summary>
    ''' Five office presets with a fixed 21 usage days; when the multiplier is exactly 1 the
    ''' computer count is raised to 5, otherwise every item uses the rounded multiplier (3 gives 3
    ''' computers).
    ''' </summary>
    Private Function Fabbisogno_Ufficio(ByVal moltiplicatore As Double) As List(Of clUtenzaPhv)
        On Error Resume Next
        Dim lista As New List(Of clUtenzaPhv)
        Dim nomiElettrodomestici As New List(Of String)
        Dim elemento As clUtenzaPhv
        Dim molt As Integer

        nomiElettrodomestici.Add("COMPUTER")
        nomiElettrodomestici.Add("STAMPANTE")
        nomiElettrodomestici.Add("FOTOCOPIATRICE")
        nomiElettrodomestici.Add("FRIGORIFERO")
        nomiElettrodomestici.Add("TELEVISORE")

        For i As Integer = 1 To nomiElettrodomestici.Count
            molt = Math.Round(moltiplicatore)
            If moltiplicatore = 1 AndAlso nomiElettrodomestici(i - 1) = "COMPUTER" Then
                molt = 5
            End If
            elemento = utenza_CreaAnalitico(nomiElettrodomestici(i - 1), molt, 21)
            lista.Add(elemento)
        Next
        Return lista
    End Function

    ''' <summary>
    ''' Ignored while pEsci is set. A load row opens the editor matching its Tipo with that load,
    ''' its month and, for direct loads, the month's day count; a month row hides the editors behind
    ''' the coverage panel showing that month's percentage.
    ''' </summary>
    Private Sub AdvTree1_AfterNodeSelect(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect
        On Error Resume Next

        If pEsci Then Return

        Dim mese As Integer = getMese()

        If e.Node.Name.StartsWith("carico") Then
            PanelCopertura.Visible = False

            Dim j As Integer = e.Node.Tag
            Dim d = impiantoSolareF.ListaUtenzeMensile(mese)(j)
            If d.Tipo = clUtenzaPhv.ETIPOUTENZA.DIRETTO Then
                Diretto()
                CtrFabbisognoElettrico_Diretto1.carico = d
                CtrFabbisognoElettrico_Diretto1.pMeseCorrente = mese
                CtrFabbisognoElettrico_Diretto1.numGiorniMese = Date.DaysInMonth(2010, mese)
                CtrFabbisognoElettrico_Diretto1.New_Load()
            Else
                Analitico()
                ctrFabbisognoElettrico_Analitico1.carico = d
                ctrFabbisognoElettrico_Analitico1.pMeseCorrente = mese
                ctrFabbisognoElettrico_Analitico1.New_Load()
            End If
        Else
            ' Assigning Text fires txtCopertura_TextChanged, which writes the same value back to
            ' PercMensile.
            txtCopertura.Text = impiantoSolareF.PercMensile(mese)
            PanelCopertura.Visible = True
            PanelCopertura.BringToFront()
            txtCopertura.SelectAll()
            txtCopertura.Focus()
        End If
    End Sub

    ''' <summary>
    ''' After a direct-editor change only the selected row and its month total are refreshed; the
    ''' total is the value AggiornaCarichiUtenze returns for that month.
    ''' </summary>
    Private Sub CtrFabbisognoElettrico_Diretto1_Cambiato(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrFabbisognoElettrico_Diretto1.Cambiato
        On Error Resume Next
        If AdvTree1.SelectedNode.Name.StartsWith("carico") Then
            AdvTree1.SelectedNode.Cells(0).Text = CtrFabbisognoElettrico_Diretto1.carico.Descrizione
            AdvTree1.SelectedNode.Cells(1).Text = CtrFabbisognoElettrico_Diretto1.carico.Energia.ToString("N2")

            Dim mese As Integer = getMese()

            Dim consumo As Double = impiantoSolareF.AggiornaCarichiUtenze(mese)

            AdvTree1.SelectedNode.Parent.Cells(1).Text = consumo.ToString("N2")
        End If
    End Sub

    ''' <summary>
    ''' Same partial refresh as the direct handler, for changes made in the analytic editor.
    ''' </summary>
    Private Sub CtrFabbisognoElettrico_Analitico1_Cambiato(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrFabbisognoElettrico_Analitico1.Cambiato
        On Error Resume Next
        If AdvTree1.SelectedNode.Name.StartsWith("carico") Then
            AdvTree1.SelectedNode.Cells(0).Text = ctrFabbisognoElettrico_Analitico1.carico.Descrizione
            AdvTree1.SelectedNode.Cells(1).Text = ctrFabbisognoElettrico_Analitico1.carico.Energia.ToString("N2")

            Dim mese As Integer = getMese()

            Dim consumo As Double = impiantoSolareF.AggiornaCarichiUtenze(mese)

            AdvTree1.SelectedNode.Parent.Cells(1).Text = consumo.ToString("N2")
        End If
    End Sub

    ''' <summary>
    ''' Writes the typed text into the month's percentage through implicit conversion; text that
    ''' cannot convert raises an error that On Error Resume Next skips, leaving the stored value as
    ''' it was.
    ''' </summary>
    Private Sub txtCopertura_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCopertura.TextChanged
        On Error Resume Next
        Dim mese As Integer = getMese()
        impiantoSolareF.PercMensile(mese) = txtCopertura.Text
        If AdvTree1.SelectedNode.Name.StartsWith("mese") Then
            AdvTree1.SelectedNode.Cells(2).Text = impiantoSolareF.PercMensile(mese).ToString("N0")
        End If
    End Sub

    ''' <summary>
    ''' Enter moves the selection to the next month row, December wrapping to January, so monthly
    ''' percentages can be typed one after another.
    ''' </summary>
    Private Sub txtCopertura_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCopertura.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim mese As Integer = getMese()
            If mese = 12 Then
                mese = 1
            Else
                mese += 1
            End If
            AdvTree1.SelectedNode = AdvTree1.Nodes(mese - 1)
            AdvTree1.SelectedNode.EnsureVisible()
        End If
    End Sub

    Private Sub ButtonX2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If AdvTree1.SelectedNode Is Nothing Then Return

    End Sub

    ''' <summary>
    ''' Enter in the value field jumps to the next direct load and focuses its value.
    ''' </summary>
    Private Sub CtrFabbisognoElettrico_Diretto1_InvioValore(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrFabbisognoElettrico_Diretto1.InvioValore
        interfaccia_SpostatiProssimoCaricoDiretto(False)
    End Sub

    ''' <summary>
    ''' Enter in the description field jumps to the next direct load and focuses its description.
    ''' </summary>
    Private Sub CtrFabbisognoElettrico_Diretto1_InvioDescrizione(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrFabbisognoElettrico_Diretto1.InvioDescrizione
        interfaccia_SpostatiProssimoCaricoDiretto(True)
    End Sub

    Private Sub txtCopertura_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCopertura.GotFocus
        txtCopertura.SelectAll()
    End Sub

    ''' <summary>
    ''' After confirmation the text in txtCopertura is written to all twelve months, then the tree
    ''' is rebuilt to show the new values.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        If MsgBox("Copio il valore su tutti i mesi?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.ATTENZIONE) = MsgBoxResult.No Then Return
        For i As Integer = 1 To 12
            impiantoSolareF.PercMensile(i) = txtCopertura.Text
        Next
        New_Load()
    End Sub

    ''' <summary>
    ''' Both editors' Aggiorna events trigger a full rebuild of the tree.
    ''' </summary>
    Private Sub CtrFabbisognoElettrico_Diretto1_Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrFabbisognoElettrico_Diretto1.Aggiorna, ctrFabbisognoElettrico_Analitico1.Aggiorna
        New_Load()
    End Sub

    ''' <summary>
    ''' InitializeComponent must run before initForm, which styles the designer-created controls.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    Private Sub txtCopertura_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCopertura.KeyPress
        ' A typed '.' or ',' that differs from the program's decimal separator is marked handled
        ' and its character set to that separator.
        If e.KeyChar.Equals(Convert.ToChar(".")) Or e.KeyChar.Equals(Convert.ToChar(",")) Then       'per il   separatore di decimali  '
            If Not Asc(e.KeyChar.ToString) = Asc(Trim(Strumenti.Programma.Sep_Dec)) Then
                e.Handled = True   'blocco le digitazioni
                e.KeyChar = Strumenti.Programma.Sep_Dec
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any key press in the control raises Modificato to the host.
    ''' </summary>
    Private Sub ctrFabbisognoElettrico_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        RaiseEvent Modificato(Me, New System.EventArgs)
    End Sub

End Class
End Namespace
