' Partial code of a user control that shows a tree of systems, zones and their branches and saves
' the distribution, emission and regulation data edited in child editor controls. Selecting a tree
' node records it, works out which system it belongs to from its name, and shows the matching
' editor. The Registra_Distribuzione functions save an editor's data and then the zone together
' with the active flags of its branches. ApplicaATutteLeZone copies the current emission or
' regulation editor into every other zone. Most methods use On Error Resume Next, so a failing
' statement is skipped and execution continues with the next one.
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Windows.Forms.Grid

Imports System.Collections.Generic
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi

Partial Public Class ctrLeZone_Servizio_C
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Saves the air distribution editor, then the zone's first branch flag and the zone. With
    ''' idZona &lt;= 0 it only goes on when the control is in the air distribution state, and then
    ''' returns the editor's result alone; otherwise it exits with the Boolean default False.
    ''' </summary>
    Public Function Registra_DistribuzioneAeraulica(ByVal idZona As Integer) As Boolean

        On Error Resume Next

        If idZona <= 0 And pStato <> E_COSA_STO_FACENDO.E_DISTRIBUZIONE_SI_C_AERAULICA Then Exit Function

        Dim ZonaR As Archivi.Edificio.clZonaRiscaldata_11300 = New Archivi.Edificio.clZonaRiscaldata_11300(prog, folderTemp)

        ' Loads the zone only when an id exists; with idZona <= 0 ZonaR stays a new, unread
        ' object.
        If idZona > 0 Then RecuperaZonaDaDB(idZona, ZonaR, Nothing)

        ' If Registra raises an error, On Error Resume Next skips the assignment and ok keeps its
        ' default False, so the method returns False below.
        Dim ok As Boolean = Me.CtrIMPIANTO_Distribuzione_Aria1.Registra(True, True)

        ' Reads the zone again after the editor has registered, so ZonaR reflects the database
        ' state from after that save before the flag is applied and Registra_Zona is called.
        If idZona > 0 Then RecuperaZonaDaDB(idZona, ZonaR, Nothing)

        If ok Then
            If idZona > 0 Then
                ' The branch returned with the third argument True gets the active flag from
                ' chkSIAttivo; the zone is then saved with that flag.
                DirectCast(GetRam_di_SI_C_corrente(GetGUIDSI(), ZonaR, True, False), Archivi.cl_Ramificazione).boolAttiva_2013 = chkSIAttivo.Checked
                Return Registra_Zona(ZonaR)
            End If
        Else
            ' se non registro la distribuzione esco con false
            Return False
        End If

        ' Reached only when ok is True, because a failed registration has already returned False.
        If idZona <= 0 Then
            Return ok ' posso registrare la sola distribuzione (con zona ancora vuota)
        End If

    End Function

    ''' <summary>
    ''' Saves the water distribution editor for the first branch and, for a real zone, adds, updates
    ''' or removes the second branch according to chkAttivaRamificazione2, then saves the zone. It
    ''' returns False as soon as either editor fails to register.
    ''' </summary>
    Public Function Registra_DistribuzioneIdronica(ByVal idZona As Integer) As Boolean

        On Error Resume Next

        ' Same guard as the air version: with no zone id, only the water distribution state lets
        ' the editor be saved on its own.
        If idZona <= 0 And pStato <> E_COSA_STO_FACENDO.E_DISTRIBUZIONE_SI_C_IDRONICA Then Exit Function

        Dim ZonaR As Archivi.Edificio.clZonaRiscaldata_11300 = New Archivi.Edificio.clZonaRiscaldata_11300(prog, folderTemp)


        Dim ok As Boolean = Me.CtrIMPIANTO_Distribuzione_C_Acqua1.Registra()

        ' Unlike the air version, the zone is read only once, after the editor has registered.
        If idZona > 0 Then RecuperaZonaDaDB(idZona, ZonaR, Nothing)

        If ok Then
            If idZona > 0 Then
                DirectCast(GetRam_di_SI_C_corrente(GetGUIDSI(), ZonaR, True, False), Archivi.cl_Ramificazione).boolAttiva_2013 = chkSIAttivo.Checked
            End If
        Else
            ' se non registro la distribuzione esco con false
            Return False
        End If


        'distribuzione in campagna fredda: seconda ramificazione
        If idZona > 0 Then
            ' Branch 2 enabled: the priority flag is True only for the second combo entry (index
            ' 1); any other index, including -1 for no selection, gives False.
            If chkAttivaRamificazione2.Checked Then
                ZonaR.boolRamificazioni_C_ConPriorita = (cmbPrioritaRamificazioni.SelectedIndex = 1)
                ' Lookups with the third argument False are the ones stored in
                ' pSecondaRamificazione. When the zone has no such branch yet, the object held in
                ' that field is added to Ramificazioni_C.
                If GetRam_di_SI_C_corrente(GetGUIDSI(), ZonaR, False, False) Is Nothing Then
                    ZonaR.Ramificazioni_C.Add(pSecondaRamificazione)
                End If
                ' Reassigns the field from the zone's collection, so later changes apply to the
                ' instance the zone actually holds.
                pSecondaRamificazione = GetRam_di_SI_C_corrente(GetGUIDSI(), ZonaR, False, False)
                pSecondaRamificazione.boolAttiva_2013 = chkSIAttivo.Checked
                ' The second editor is registered only when it reports changes; an unchanged
                ' editor does not affect the result.
                If Me.CtrIMPIANTO_Distribuzione_C_Acqua2.Modificato Then
                    If Not Me.CtrIMPIANTO_Distribuzione_C_Acqua2.Registra() Then
                        'se non registro la distribuzione esco con false
                        Return False
                    End If
                End If
            Else
                ' Branch 2 disabled: the existing second branch is removed from the zone's
                ' collection before the zone is saved.
                If Not GetRam_di_SI_C_corrente(GetGUIDSI(), ZonaR, False, False) Is Nothing Then
                    ZonaR.Ramificazioni_C.Remove(GetRam_di_SI_C_corrente(GetGUIDSI(), ZonaR, False, False))
                    GetRam_di_SI_C_corrente(GetGUIDSI(), ZonaR, False, False).boolAttiva_2013 = chkAttivaRamificazione2.Checked
                End If
            End If

        End If

        If ok Then
            If idZona > 0 Then
                Return Registra_Zona(ZonaR)
            End If
        End If

        ' With idZona <= 0 this returns only the first editor's result.
        Return ok

    End Function

    ''' <summary>
    ''' Copies the emission or regulation data currently shown into every stored zone except
    ''' LaZonaR, then saves each zone. Any other cosa value only saves each zone again without
    ''' changes. The foldertemp parameter hides the field of the same name, because Visual Basic
    ''' names ignore case.
    ''' </summary>
    Public Sub ApplicaATutteLeZone(ByVal cosa As Archivi.clDati.E_STATO_ZONA, ByVal foldertemp As String, ByVal LaZonaR As Archivi.Edificio.clZonaRiscaldata_11300)

        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor
        Dim totale, I As Integer
        Dim ZonaR As Archivi.Edificio.clZonaRiscaldata_11300

        ' gb_Zone is walked from 1 to gb_numZone, so the zone list is used with 1-based indexes.
        totale = prog.IstanzaProprieta.gb_numZone

        For I = 1 To totale

            Dim id As Integer = prog.IstanzaProprieta.gb_Zone(I).id

            ' Skips the source zone and slots whose id is zero or negative, which cannot be read.
            If prog.IstanzaProprieta.gb_Zone(I).id = LaZonaR.Id Or id <= 0 Then
                Continue For
            End If

            ' Each zone gets a fresh object read from the database, so nothing from the previous
            ' iteration carries over.
            ZonaR = New Archivi.Edificio.clZonaRiscaldata_11300(prog, foldertemp)

            ZonaR.readFromDB(Nothing, id, True, False)

            Select Case cosa
                Case Archivi.clDati.E_STATO_ZONA.RAFF_EMISSIONE
                    ' The selected tab decides which editor is the source: tab 0 uses the
                    ' first-branch editor, any other tab uses the second-branch editor. Both write
                    ' into the branch returned with True.
                    If TabControlAdv1.SelectedIndex = 0 Then
                        CtrZONA_Emissione1.Registra(ZonaR, GetRam_di_SI_C_corrente(GetGUIDSI(), ZonaR, True, False), ctrZONA_Emissione_RAFF.ESEZIONE.Tutto)
                    Else
                        CtrZONA_Emissione2.Registra(ZonaR, GetRam_di_SI_C_corrente(GetGUIDSI(), ZonaR, True, False), ctrZONA_Emissione_RAFF.ESEZIONE.Tutto)
                    End If

                Case Archivi.clDati.E_STATO_ZONA.RAFF_REGOLAZIONE
                    If TabControlAdv1.SelectedIndex = 0 Then
                        CtrZONA_Regolazione1.Registra(GetRam_di_SI_C_corrente(GetGUIDSI(), ZonaR, True, False))
                    Else
                        CtrZONA_Regolazione2.Registra(GetRam_di_SI_C_corrente(GetGUIDSI(), ZonaR, True, False))
                    End If
            End Select

            Registra_Zona(ZonaR)

        Next
        ' Because errors are skipped, the loop always reaches this line and the wait cursor is
        ' restored even when a zone fails.
        Me.Cursor = Cursors.Default

    End Sub


    'Verifica se il controllo di emissione/regolazione è stato creato, altrimenti viene creato automaticamente
    Private Sub VerificaEsistenza(ByVal controllo As String)

        ' Creates the named editor on first use, then makes it the content of its tab page. Tab 1
        ' holds first-branch editors with PanelPrimaRamificazione, and tab 2 holds second-branch
        ' editors with PanelSecondaRamificazione. A name that matches no case does nothing.
        On Error Resume Next

        If controllo = "CtrZONA_Emissione1" Then


            If CtrZONA_Emissione1 Is Nothing Then
                CtrZONA_Emissione1 = New ctrZONA_Emissione_RAFF
                CtrZONA_Emissione1.BackColor = Color.White
                CtrZONA_Emissione1.Font = clFont.FontStandard(8.25F, False)
                CtrZONA_Emissione1.Dock = DockStyle.Fill
                ' Marks the new emission editor as modified, so it is treated as changed from the
                ' moment it is created.
                CtrZONA_Emissione1.FlipModificato(True)
                CtrZONA_Emissione1.Name = "CtrZONA_Emissione1"
                CtrZONA_Emissione1.TabIndex = 19
                CtrZONA_Emissione1.Visible = False
            End If

            ' Clearing first leaves only one editor and its panel on the page; the previous editor
            ' is removed from the page but the field still holds it for reuse.
            TabPageAdv1.Controls.Clear()
            TabPageAdv1.Controls.Add(CtrZONA_Emissione1)
            TabPageAdv1.Controls.Add(PanelPrimaRamificazione)

        ElseIf controllo = "CtrZONA_Emissione2" Then

            If CtrZONA_Emissione2 Is Nothing Then
                CtrZONA_Emissione2 = New ctrZONA_Emissione_RAFF
                CtrZONA_Emissione2.BackColor = Color.White
                CtrZONA_Emissione2.Font = clFont.FontStandard(8.25F, False)
                CtrZONA_Emissione2.Dock = DockStyle.Fill
                CtrZONA_Emissione2.FlipModificato(True)
                CtrZONA_Emissione2.Name = "CtrZONA_Emissione2"
                CtrZONA_Emissione2.TabIndex = 19
                CtrZONA_Emissione2.Visible = False
                ' Second-branch editors are created disabled, unlike first-branch ones.
                CtrZONA_Emissione2.Enabled = False
            End If

            TabPageAdv2.Controls.Clear()
            TabPageAdv2.Controls.Add(CtrZONA_Emissione2)
            TabPageAdv2.Controls.Add(PanelSecondaRamificazione)

        ElseIf controllo = "CtrZONA_Regolazione1" Then

            If CtrZONA_Regolazione1 Is Nothing Then
                CtrZONA_Regolazione1 = New ctrZONA_Regolazione_RAFF
                CtrZONA_Regolazione1.BackColor = Color.White
                CtrZONA_Regolazione1.Font = clFont.FontStandard(8.25F, False)
                CtrZONA_Regolazione1.Name = "CtrZONA_Regolazione1"
                CtrZONA_Regolazione1.TabIndex = 1
                CtrZONA_Regolazione1.Visible = False
                CtrZONA_Regolazione1.Dock = DockStyle.Fill
            End If
            TabPageAdv1.Controls.Clear()
            TabPageAdv1.Controls.Add(CtrZONA_Regolazione1)
            TabPageAdv1.Controls.Add(PanelPrimaRamificazione)

        ElseIf controllo = "CtrZONA_Regolazione2" Then

            If CtrZONA_Regolazione2 Is Nothing Then
                CtrZONA_Regolazione2 = New ctrZONA_Regolazione_RAFF
                CtrZONA_Regolazione2.BackColor = Color.Transparent
                CtrZONA_Regolazione2.Font = clFont.FontStandard(8.25F, False)
                CtrZONA_Regolazione2.Name = "CtrZONA_Regolazione2"
                CtrZONA_Regolazione2.TabIndex = 1
                CtrZONA_Regolazione2.Visible = False
                CtrZONA_Regolazione2.Dock = DockStyle.Fill
                CtrZONA_Regolazione2.Enabled = False
            End If

            TabPageAdv2.Controls.Clear()
            TabPageAdv2.Controls.Add(CtrZONA_Regolazione2)
            TabPageAdv2.Controls.Add(PanelSecondaRamificazione)

        ElseIf controllo = "CtrIMPIANTO_Distribuzione_C_Acqua1" Then

            If CtrIMPIANTO_Distribuzione_C_Acqua1 Is Nothing Then
                CtrIMPIANTO_Distribuzione_C_Acqua1 = New ctrIMPIANTO_Distribuzione_C_Acqua
                CtrIMPIANTO_Distribuzione_C_Acqua1.BackColor = Color.White
                CtrIMPIANTO_Distribuzione_C_Acqua1.Font = clFont.FontStandard(8.25F, False)
                CtrIMPIANTO_Distribuzione_C_Acqua1.Name = "CtrIMPIANTO_Distribuzione_C_Acqua1"
                CtrIMPIANTO_Distribuzione_C_Acqua1.TabIndex = 14
                CtrIMPIANTO_Distribuzione_C_Acqua1.Visible = False
                CtrIMPIANTO_Distribuzione_C_Acqua1.Dock = DockStyle.Fill
            End If
            TabPageAdv1.Controls.Clear()
            TabPageAdv1.Controls.Add(CtrIMPIANTO_Distribuzione_C_Acqua1)
            TabPageAdv1.Controls.Add(PanelPrimaRamificazione)

        ElseIf controllo = "CtrIMPIANTO_Distribuzione_C_Acqua2" Then

            If CtrIMPIANTO_Distribuzione_C_Acqua2 Is Nothing Then
                CtrIMPIANTO_Distribuzione_C_Acqua2 = New ctrIMPIANTO_Distribuzione_C_Acqua
                CtrIMPIANTO_Distribuzione_C_Acqua2.BackColor = Color.White
                CtrIMPIANTO_Distribuzione_C_Acqua2.Font = clFont.FontStandard(8.25F, False)
                CtrIMPIANTO_Distribuzione_C_Acqua2.Name = "CtrIMPIANTO_Distribuzione_C_Acqua2"
                CtrIMPIANTO_Distribuzione_C_Acqua2.TabIndex = 14
                CtrIMPIANTO_Distribuzione_C_Acqua2.Visible = False
                CtrIMPIANTO_Distribuzione_C_Acqua2.Dock = DockStyle.Fill
                CtrIMPIANTO_Distribuzione_C_Acqua2.Enabled = False
            End If

            TabPageAdv2.Controls.Clear()
            TabPageAdv2.Controls.Add(CtrIMPIANTO_Distribuzione_C_Acqua2)
            TabPageAdv2.Controls.Add(PanelSecondaRamificazione)

        ElseIf controllo = "CtrIMPIANTO_Distribuzione_Aria1" Then

            If CtrIMPIANTO_Distribuzione_Aria1 Is Nothing Then
                CtrIMPIANTO_Distribuzione_Aria1 = New ctrIMPIANTO_Distribuzione_Aria
                CtrIMPIANTO_Distribuzione_Aria1.BackColor = Color.White
                CtrIMPIANTO_Distribuzione_Aria1.Font = clFont.FontStandard(8.25F, False)
                CtrIMPIANTO_Distribuzione_Aria1.Name = "CtrIMPIANTO_Distribuzione_Aria1"
                CtrIMPIANTO_Distribuzione_Aria1.TabIndex = 14
                CtrIMPIANTO_Distribuzione_Aria1.Visible = False
                CtrIMPIANTO_Distribuzione_Aria1.Dock = DockStyle.Fill
            End If
            TabPageAdv1.Controls.Clear()
            ' The air editor is placed on tab 1 without the first-branch panel.
            TabPageAdv1.Controls.Add(CtrIMPIANTO_Distribuzione_Aria1)

        End If

    End Sub


    Private Sub AdvTree1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdvTree1.Resize

        On Error Resume Next

        'ripristino le larghezze del controllo Advtree

        AdvTree1.Columns(1).Width.Absolute = 200
        ' Column 1 is fixed at 200 and column 0 takes the rest, minus the scroll bar and an
        ' 8-pixel margin. Example: width 600 with a 17-pixel scroll bar gives 600-200-17-8 = 375.
        Dim nuovaLarghezza As Single = AdvTree1.Width - AdvTree1.Columns(1).Width.Absolute - SystemInformation.VerticalScrollBarWidth - 8
        ' Lower bound: width 350 would give 125, which is raised to 175, so the tree then scrolls
        ' horizontally.
        If nuovaLarghezza < 175 Then nuovaLarghezza = 175

        AdvTree1.Columns(0).Width.Absolute = nuovaLarghezza

        AdvTree1.Refresh()

    End Sub

    Private Sub ctrLeZone_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Character codes 46 ('.') and 44 (',') are both replaced with Programma.Sep_Dec, so
        ' either key types the configured decimal separator.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then e.KeyChar = Programma.Sep_Dec
        End If

    End Sub

    Private Sub ctrLeZone_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Carica_Griglia(False)

        butREGISTRA.Anchor = AnchorStyles.Right
        butANNULLA.Anchor = AnchorStyles.Right

        ' Sizes the bar 10 pixels taller than the button and centres both buttons. Example: button
        ' height 23 gives a panel height of 33 and Top = 16.5 - 11.5 = 5.
        Panel_Registra_Annulla.Height = butREGISTRA.Height + 10
        butREGISTRA.Top = Panel_Registra_Annulla.Height / 2 - butREGISTRA.Height / 2
        butANNULLA.Top = Panel_Registra_Annulla.Height / 2 - butANNULLA.Height / 2

    End Sub

    Private Sub AdvTree1_AfterExpand(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterExpand

        On Error Resume Next

        ' Both checks ignore case. Expanding a primary-circuits node or a node named "zo|..." also
        ' opens all of its descendants.
        If e.Node.Text.ToLower.Contains("circuiti primari") Then
            e.Node.ExpandAll()
        End If
        If e.Node.Name.ToLower.StartsWith("zo|") Then
            e.Node.ExpandAll()
        End If

    End Sub

    Private Sub AdvTree1_AfterNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles AdvTree1.AfterNodeSelect


        On Error Resume Next

        ' pEsci stops all selection handling, both here and in BeforeNodeSelect.
        If pEsci Then Exit Sub

        Application.DoEvents()

        pUltimoNodoSelezionato = e.Node.Name

        ' Updates pNodoDopoCancellazione before the selection is shown.
        determinaNodoPrecedente(e.Node)

        Dim cosaHoSelezionato As E_COSA_HO_SELEZIONATO

        Dim GUID_elemento_selezionato As String = Me.Refresh_cosa_ho_selezionato(cosaHoSelezionato)

        ' The GUID is kept only when the selection is a UI element; any other selection clears it.
        GUID_UISelezionata = ""
        If cosaHoSelezionato = E_COSA_HO_SELEZIONATO.UI Then
            GUID_UISelezionata = GUID_elemento_selezionato
        End If
        Me.MostraSelezione()

    End Sub

    Private Sub AdvTree1_BeforeNodeSelect(ByVal sender As Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles AdvTree1.BeforeNodeSelect

        On Error Resume Next

        If pEsci Then Exit Sub

        ' pAntiLoop is True while this handler sets SelectedNode itself, so the selection event
        ' raised by that assignment is ignored instead of recursing.
        If pAntiLoop Then Exit Sub

        Dim n As DevComponents.AdvTree.Node = DirectCast(e, DevComponents.AdvTree.AdvTreeNodeEventArgs).Node
        If owner IsNot Nothing Then
            ' The owning form can veto the change: when its automatic save on node change returns
            ' False, the selection stays where it was.
            If DirectCast(owner, frmTermolog).RegistraAutomatico_CambioNodo_ImpiantoRaffrescamento = False Then
                e.Cancel = True
                Exit Sub
            End If
        End If


        ' Selects the tree's own node with the same name, looked up by name rather than using the
        ' event's node object.
        If AdvTree1.FindNodeByName(n.Name) IsNot Nothing Then
            pAntiLoop = True
            AdvTree1.SelectedNode = AdvTree1.FindNodeByName(n.Name)
            pAntiLoop = False
        End If


        AdvTree1.SelectedNode.EnsureVisible()

    End Sub

    Private Sub AdvTree1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AdvTree1.DoubleClick

        On Error Resume Next

        If AdvTree1.SelectedNode Is Nothing Then Exit Sub

        ' On a zone node, a double-click shows the selection and toggles chkSIAttivo, which runs
        ' chkSIAttivo_CheckedChanged. Any other node opens the system editor.
        If AdvTree1.SelectedNode.Name.StartsWith("ZO") Then
            MostraSelezione()
            chkSIAttivo.Checked = Not chkSIAttivo.Checked
        Else
            ModificaImpianto()
        End If

    End Sub

    Private Sub butREGISTRA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butREGISTRA.Click
        RaiseEvent Registra()
    End Sub

    Private Sub butANNULLA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butANNULLA.Click
        RaiseEvent Annulla()
    End Sub

    Private Sub chkSIAttivo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSIAttivo.CheckedChanged

        On Error Resume Next
        On Error Resume Next

        ' Code that sets Tag to "A" before changing Checked can update the box without running
        ' this handler.
        If chkSIAttivo.Tag = "A" Then Exit Sub

        TabControlAdv1.Enabled = chkSIAttivo.Checked

        ' When the emission editor exists, saving is done through Registra_Emissione. Otherwise
        ' the branches are loaded, changed and saved directly on a zone object that has only its
        ' Id set.
        If CtrZONA_Emissione1 IsNot Nothing Then

            Registra_Emissione(IdZonaSelezionata)

        Else

            Dim z As New Archivi.Edificio.clZonaRiscaldata_11300(prog, folderTemp)
            z.Id = IdZonaSelezionata
            z.Recupera_Ramificazioni_2013()

            ' The same checkbox value goes to both branches, and to the second one only if the
            ' zone has it.
            DirectCast(GetRam_di_SI_C_corrente(GetGUIDSI(), z, True, False), Archivi.cl_Ramificazione).boolAttiva_2013 = chkSIAttivo.Checked
            pSecondaRamificazione = GetRam_di_SI_C_corrente(GetGUIDSI(), z, False, False)
            If pSecondaRamificazione IsNot Nothing Then
                pSecondaRamificazione.boolAttiva_2013 = chkSIAttivo.Checked
            End If


            z.Salva_Ramificazioni_2013()

            ' Keeps DizioZone at one entry per zone id: an existing entry is replaced instead of
            ' raising a duplicate-key error.
            If DizioZone.ContainsKey(z.Id) Then
                DizioZone(z.Id) = z
            Else
                DizioZone.Add(z.Id, z)
            End If

        End If

        ' Reloads the grid so it shows the new active state.
        Carica_Griglia_2014(True)

        Exit Sub

    End Sub

    Private Sub cmbPrioritaRamificazioni_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPrioritaRamificazioni.SelectedIndexChanged

        On Error Resume Next

        ' A priority change marks as modified the editors of whichever section is selected, so the
        ' next save writes them. The flags are tested in order and only the first True one acts.
        If pEmissioneRAM_Selezionata = True Then

            If CtrZONA_Emissione1 IsNot Nothing Then CtrZONA_Emissione1.FlipModificato(True)
            If CtrZONA_Emissione2 IsNot Nothing Then CtrZONA_Emissione2.FlipModificato(True)

        ElseIf pRegolazioneRAM_Selezionata = True Then

            If CtrZONA_Regolazione1 IsNot Nothing Then CtrZONA_Regolazione1.FlipModificato(True)
            If CtrZONA_Regolazione2 IsNot Nothing Then CtrZONA_Regolazione2.FlipModificato(True)

        ElseIf pDistribuzioneAcquaRAM_Selezionata Then
            If CtrIMPIANTO_Distribuzione_C_Acqua1 IsNot Nothing Then CtrIMPIANTO_Distribuzione_C_Acqua1.FlipModificato(True)
            If CtrIMPIANTO_Distribuzione_C_Acqua2 IsNot Nothing Then CtrIMPIANTO_Distribuzione_C_Acqua2.FlipModificato(True)
        ElseIf pDistribuzioneAriaRAM_Selezionata Then
            If CtrIMPIANTO_Distribuzione_Aria1 IsNot Nothing Then CtrIMPIANTO_Distribuzione_Aria1.FlipModificato(True)
        End If

    End Sub

    Public Sub VaiInLock(Optional ByVal SkipKill As Boolean = False, Optional ByVal SkipMostraSelezione As Boolean = False)

        On Error Resume Next

        ' Hides the save and cancel buttons.
        Panel_Registra_Annulla.Visible = False


    End Sub

    ''' <summary>
    ''' Finds the system GUID for the selected node from the "|"-separated node names. It is the
    ''' third part of an "SI" name, for example "SI|a|b" gives "b". Zone nodes take it from their
    ''' parent, and nodes starting "1|" to "5|" from their grandparent. Distribution nodes take the
    ''' second part of their own name. Anything else, or no selection, gives "".
    ''' </summary>
    Public Function GetGUIDSI() As String

        On Error Resume Next

        If AdvTree1.SelectedNode Is Nothing Then Return ""

        If AdvTree1.SelectedNode.Name.StartsWith("SI") Then
            Return AdvTree1.SelectedNode.Name.Split("|")(2)
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("ZO") Then
            Return (AdvTree1.SelectedNode.Parent.Name.Split("|")(2))
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("1|") OrElse AdvTree1.SelectedNode.Name.StartsWith("2|") OrElse AdvTree1.SelectedNode.Name.StartsWith("3|") OrElse AdvTree1.SelectedNode.Name.StartsWith("4|") OrElse AdvTree1.SelectedNode.Name.StartsWith("5|") Then
            Return (AdvTree1.SelectedNode.Parent.Parent.Name.Split("|")(2))
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("DIS_SI_C_IDRO") Then
            Return (AdvTree1.SelectedNode.Name.Split("|")(1))
        ElseIf AdvTree1.SelectedNode.Name.StartsWith("DIS_SI_C_ARIA") Then
            Return (AdvTree1.SelectedNode.Name.Split("|")(1))
        End If

        Return ""

    End Function

    Private Sub determinaNodoPrecedente(ByVal node As DevComponents.AdvTree.Node)

        ' For system ("SI") or "EI" nodes the node just above becomes the one to select after a
        ' deletion. For any other node, the node above its enclosing system is used. When there is
        ' no node above, the previous value is kept.
        If node.Name.StartsWith("SI") OrElse node.Name.StartsWith("EI") Then
            If Not IsNothing(node.PrevVisibleNode) Then
                pNodoDopoCancellazione = node.PrevVisibleNode
            End If
        Else
            Dim nodoSI As DevComponents.AdvTree.Node = dammiNodoSI(node)
            If Not IsNothing(nodoSI) AndAlso Not IsNothing(nodoSI.PrevVisibleNode) Then
                pNodoDopoCancellazione = nodoSI.PrevVisibleNode
            End If

        End If

    End Sub
    ''' <summary>
    ''' Walks up the parents until a name starts with "SI". If the root is reached without one, it
    ''' returns the tree's first root node instead of Nothing.
    ''' </summary>
    Private Function dammiNodoSI(ByVal nodoPartenza As DevComponents.AdvTree.Node) As DevComponents.AdvTree.Node
        If nodoPartenza.Name.StartsWith("SI") Then
            Return nodoPartenza
        Else
            If Not IsNothing(nodoPartenza.Parent) Then
                Return dammiNodoSI(nodoPartenza.Parent)
            Else
                Return AdvTree1.Nodes(0)
            End If
        End If
    End Function

End Class
