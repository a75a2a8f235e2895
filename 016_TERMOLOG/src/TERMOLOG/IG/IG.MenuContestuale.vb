' Builds and refreshes the drawing's right-click menu, handles its commands, reorders structures
' in the current level's list, and totals usage areas per database element.
' menuContestuale_Aggiungi adds the background and room-group items once, then updates them from
' the current level on every call. It also rebuilds the zone submenu, whose items carry each
' zone's GUID and id back to menuContestuale_AssociaZonaAlocali. The ordering handlers move a
' selected structure, and then every structure whose GUIDMadre points to it, to one end of the
' current level's Strutture list. Uso_Calcola adds each structure's area into the ClGlobal.prog
' dictionaries by table code, then subtracts child areas from their parent's entry.
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi
Imports System.Linq
Imports TERMOLOG.Archivi.DXF
Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl

    '#################################################################################################################################
    '###################################################### VARIABILI ################################################################
    '#################################################################################################################################


    Public Property progettoCorrente As Archivi.clProgetto
    ''' <summary>
    ''' Later code reaches the background items by position, 3 and 4, and the group item at 6. The
    ''' items are inserted only when no item named "mnusfondo_nascondi" exists, so positions 2 to 6
    ''' must stay free for them. Any error, including a missing "ZTL" item, goes to the empty Catch
    ''' and ends the refresh silently.
    ''' </summary>
    Private Sub menuContestuale_Aggiungi()
        Try
            'Aggiunta delle voci del menu contestuale
            If Not Me.ContextMenuStrip1.Items.ContainsKey("mnusfondo_nascondi") Then
                Dim voce As New System.Windows.Forms.ToolStripSeparator
                Me.ContextMenuStrip1.Items.Insert(2, voce)
                Dim nuovomenu As New System.Windows.Forms.ToolStripMenuItem("Nascondi sfondo")
                nuovomenu.Name = "mnusfondo_nascondi"
                AddHandler nuovomenu.Click, Sub() Sfondo_Nascondi()
                Me.ContextMenuStrip1.Items.Insert(3, nuovomenu)
                nuovomenu = New System.Windows.Forms.ToolStripMenuItem("Usa un colore attenuato per lo sfondo")
                nuovomenu.Name = "mnusfondo_attenua"
                AddHandler nuovomenu.Click, Sub() Sfondo_Attenua()
                Me.ContextMenuStrip1.Items.Insert(4, nuovomenu)
            End If

            ' This reads the background from ClGlobal.edificio at the current level index. The
            ' other methods here read pEdificio.
            Dim bHaDxf As Boolean = ClGlobal.edificio.Livelli(Me.Livelli_LivelloCorrente).SfondoDXF IsNot Nothing
            Dim bDxfVisibile As Boolean
            Me.ContextMenuStrip1.Items(3).Enabled = bHaDxf
            If bHaDxf Then
                If ClGlobal.edificio.Livelli(Me.Livelli_LivelloCorrente).SfondoDXF.Visibile Then
                    Me.ContextMenuStrip1.Items(3).Text = "Nascondi sfondo"
                    bDxfVisibile = True
                Else
                    Me.ContextMenuStrip1.Items(3).Text = "Visualizza sfondo"
                End If

                If ClGlobal.edificio.Livelli(Me.Livelli_LivelloCorrente).SfondoDXF.UsaColoreGrigio Then
                    Me.ContextMenuStrip1.Items(4).Text = "Usa colori originali per lo sfondo"
                Else
                    Me.ContextMenuStrip1.Items(4).Text = "Usa un colore attenuato per lo sfondo"
                End If
            End If
            ' Toggling the colour is enabled only when a DXF background exists and is visible.
            ' bDxfVisibile stays False when there is no background.
            Me.ContextMenuStrip1.Items(4).Enabled = If(bHaDxf = False, False, bDxfVisibile)

            If Not Me.ContextMenuStrip1.Items.ContainsKey("mnugruppilocali") Then
                Dim voce As New System.Windows.Forms.ToolStripSeparator
                Me.ContextMenuStrip1.Items.Insert(5, voce)
                Dim nuovomenu As New System.Windows.Forms.ToolStripMenuItem("Gruppi di locali")
                nuovomenu.Name = "mnugruppilocali"
                AddHandler nuovomenu.Click, Sub() Gruppi_Locali()
                Me.ContextMenuStrip1.Items.Insert(6, nuovomenu)
            End If
            'Verifica se ci sono zone per associare i locali
            Dim ZTL As System.Windows.Forms.ToolStripMenuItem = Me.ContextMenuStrip1.Items.Find("ZTL", False)(0)
            If ZTL IsNot Nothing Then
                ' The zone submenu is cleared and rebuilt on every open, so it reflects zones
                ' added or removed since the last refresh. gb_Zone is read from index 1 to
                ' gb_numZone.
                ZTL.DropDownItems.Clear()
                For i = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
                    Dim QTL As New System.Windows.Forms.ToolStripMenuItem
                    ' Tag holds the zone id and Name holds its GUID. The click handler reads both
                    ' back through late-bound sender.tag and sender.name.
                    QTL.Tag = progettoCorrente.IstanzaProprieta.gb_Zone(i).id
                    QTL.Name = progettoCorrente.IstanzaProprieta.gb_Zone(i).GUIDZona
                    QTL.Text = progettoCorrente.IstanzaProprieta.gb_Zone(i).Nome
                    AddHandler QTL.Click, AddressOf menuContestuale_AssociaZonaAlocali
                    ZTL.DropDownItems.Add(QTL)
                Next
                ' The zone submenu is hidden when the project has zero or fewer zones.
                ZTL.Visible = If(progettoCorrente.IstanzaProprieta.gb_numZone <= 0, False, True)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' SpegnitiSeNonServi is set only when the method is called with a Nothing sender, not from a
    ''' menu click. CreaZoneNonRiscaldate is raised after the dialog closes, whatever the dialog
    ''' returns.
    ''' </summary>
    Private Sub menuContestuale_AssociaZoneLocali(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim frm As New frmEdificio_ZoneLocali
        frm.SpegnitiSeNonServi = (sender Is Nothing)
        frm.ShowDialog()
        RaiseEvent CreaZoneNonRiscaldate(Me, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Every selected room (IsLocale) on the current level is assigned to the clicked zone. The
    ''' room takes the zone's GUID as GUIDMadre and the zone's id as idZona, and is recoloured with
    ''' the colour of the zone's UnitàImmobiliari entry.
    ''' </summary>
    Private Sub menuContestuale_AssociaZonaAlocali(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim guid As String = sender.name
        ' Blue is kept when no zone matches the GUID. With On Error Resume Next, it is also kept
        ' when the Find/Colore line fails.
        Dim nuovoColore As System.Drawing.Color = Color.Blue
        For i = 1 To progettoCorrente.IstanzaProprieta.gb_numZone
            If progettoCorrente.IstanzaProprieta.gb_Zone(i).GUIDZona = guid Then
                nuovoColore = pEdificio.UnitàImmobiliari.Find(progettoCorrente.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR).Colore
                Exit For
            End If
        Next
        Dim Push As Boolean = True
        For Each loc As Struttura In pEdificio.Livelli(Me.Livelli_LivelloCorrente()).Strutture
            If loc.IsLocale() AndAlso loc.Grafica.Selezionata Then
                ' The undo state is pushed once, before the first change, and only if at least one
                ' selected room exists. A click with no rooms selected leaves the undo stack
                ' untouched.
                If Push Then
                    Undo_Push(True)
                    Push = False
                End If
                loc.GUIDMadre = guid
                loc.idZona = sender.tag
                ' The room keeps its brush kind. A solid brush is rebuilt as solid; anything else
                ' is cast to HatchBrush and rebuilt with its old HatchStyle in the new colour.
                If TypeOf loc.Grafica.BrushInterno Is System.Drawing.SolidBrush Then
                    loc.Grafica.CreaBrushSolido(nuovoColore)
                Else
                    loc.Grafica.CreaBrushHatch(nuovoColore, CType(loc.Grafica.BrushInterno, Drawing.Drawing2D.HatchBrush).HatchStyle)
                End If
            End If
        Next
        ' The changes are saved, the structures are refreshed and the drawing is redrawn, in that
        ' order.
        RaiseEvent SalvaSuTabella()
        RaiseEvent AggiornaStrutture()
        Aggiorna(False)
    End Sub


#Region "Proprieta"
    Private Sub SpostaDisegnoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpostaDisegnoToolStripMenuItem.Click
        Sfondo_Sposta2()
    End Sub


    Private Sub EliminaToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles EliminaToolStripMenuItem2.Click
        Modifica_Elimina()
    End Sub

    Private Sub ModificaToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ModificaToolStripMenuItem2.Click
        Modifica_Modifica(True)
    End Sub


    Private Sub AssociaLocaliAlleZoneToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AssociaLocaliAlleZoneToolStripMenuItem.Click
        menuContestuale_AssociaZoneLocali(sender, e)
    End Sub

    Private Sub RicalcolaILocaliToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RicalcolaILocaliToolStripMenuItem.Click
        ' This reruns automatic room recognition with both flags True and no extra argument.
        Locali_RiconosciAutomaticamente(True, True, Nothing)
    End Sub

    Private Sub SpezzaTuboToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SpezzaTuboToolStripMenuItem.Click
        On Error Resume Next
        ' The pipe is split at the last mouse position stored in p_mousex and p_mousey, which is
        ' where the menu was opened.
        Impianti_SpezzaTubo(Me.p_mousex, Me.p_mousey, True)
        Aggiorna(False)
    End Sub


    Private Sub AttivaDisattivaCommentiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AttivaDisattivaCommentiToolStripMenuItem.Click
        Impianti_ToggleComment(True, False)
        Aggiorna(False)
    End Sub

    Private Sub TuboSplineMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles TuboSplineMenuItem.CheckedChanged
        On Error Resume Next
        ' The spline setting is copied to every object's drawing instance and to the plant itself,
        ' so objects created later pick it up from DisegnaSpline.
        For i = 0 To Me.pImpianto.collOggetti.Count - 1
            Me.pImpianto.collOggetti(i).istanzaDisegno.TubiSpline = Me.TuboSplineMenuItem.Checked
        Next
        Me.pImpianto.DisegnaSpline = Me.TuboSplineMenuItem.Checked
        Aggiorna(True)
    End Sub




#End Region

#Region "Uso"
    ''' <summary>
    ''' Moves the first selected structure to the end of the current level's list, then moves each
    ''' of its children after it.
    ''' </summary>
    Private Sub PortaInPrimoPianoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PortaInPrimoPianoToolStripMenuItem.Click
        On Error Resume Next
        Dim struts As Archivi.ElementiGrafici.Struttura = Nothing
        Dim strPadre As String = ""
        'Ricerca struttura da portare sopra
        For liv = 0 To Me.pEdificio.Livelli.Count - 1
            ' The scan starts at index 0; only the first
            ' selected element is taken.
            For iStr = 0 To Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture.Count - 1
                struts = Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture(iStr)
                If struts.Grafica.Selezionata Then
                    ' Adding at the end does not shift earlier indexes, so RemoveAt(iStr) still
                    ' removes the original entry.
                    Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture.Add(struts)
                    Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture.RemoveAt(iStr)
                    strPadre = struts.GUID
                    Exit For
                End If
            Next
            ' struts holds the last structure the inner loop visited. The outer loop therefore
            ' ends after one pass whenever the current level has any structure.
            If struts IsNot Nothing Then
                Exit For
            End If
        Next
        'Ricerca struttura da spostare
        If strPadre <> "" Then
            Dim guidmadre As New Dictionary(Of String, String)
' Each pass moves one child and then restarts the scan, because the list has changed under the
' loop. Moved GUIDs go into guidmadre, so a child is never moved twice and the loop ends once no
' unmoved child remains. For example, A,B(selected),C(child of B),D becomes A,C,D,B and then
' A,D,B,C.
Ripeti:
            Dim trovato As Boolean = False
            struts = Nothing
            For liv = 0 To Me.pEdificio.Livelli.Count - 1
                For iStr = 0 To Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture.Count - 1
                    struts = Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture(iStr)
                    If struts.GUIDMadre = strPadre And Not guidmadre.ContainsKey(struts.GUID) Then
                        Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture.Add(struts)
                        Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture.RemoveAt(iStr)
                        guidmadre.Add(struts.GUID, struts.GUID)
                        trovato = True
                        Exit For
                    End If
                Next
                If trovato Then
                    Exit For
                End If
            Next
            If trovato Then
                GoTo Ripeti
            End If
        End If
        Aggiorna(True)
    End Sub

    ''' <summary>
    ''' Mirrors PortaInPrimoPiano toward index 0, and also clears the structure's selection.
    ''' Scanning starts at index 1 because an element at index 0 is already first.
    ''' </summary>
    Private Sub PortaInSecondoPianoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PortaInSecondoPianoToolStripMenuItem.Click
        On Error Resume Next
        Dim struts As Archivi.ElementiGrafici.Struttura = Nothing
        Dim strPadre As String = ""
        'Ricerca struttura da portare sopra
        For liv = 0 To Me.pEdificio.Livelli.Count - 1
            For iStr = 1 To Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture.Count - 1
                struts = Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture(iStr)
                If struts.Grafica.Selezionata Then
                    struts.Grafica.Selezionata = False
                    Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture.Insert(0, struts)
                    ' Inserting at 0 shifts every index up by one, so the original entry is now at
                    ' iStr + 1. For example, A,B,C(selected) becomes C,A,B,C, and removing index 3
                    ' gives C,A,B.
                    Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture.RemoveAt(iStr + 1)
                    strPadre = struts.GUID
                    Exit For
                End If
            Next
            If struts IsNot Nothing Then
                Exit For
            End If
        Next
        'Ricerca struttura da spostare
        If strPadre <> "" Then
            Dim guidmadre As New Dictionary(Of String, String)
Ripeti:
            Dim trovato As Boolean = False
            struts = Nothing
            For liv = 0 To Me.pEdificio.Livelli.Count - 1
                For iStr = 1 To Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture.Count - 1
                    struts = Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture(iStr)
                    If struts.GUIDMadre = strPadre And Not guidmadre.ContainsKey(struts.GUID) Then
                        ' Children are inserted ahead of the parent, so they end up before it. For
                        ' example, B,A,C(child of B) becomes C,B,A. A child already at index 0 is
                        ' not scanned and stays there.
                        Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture.Insert(0, struts)
                        Me.pEdificio.Livelli(Me.Livelli_LivelloCorrente).Strutture.RemoveAt(iStr + 1)
                        guidmadre.Add(struts.GUID, struts.GUID)
                        trovato = True
                        Exit For
                    End If
                Next
                If trovato Then
                    Exit For
                End If
            Next
            If trovato Then
                GoTo Ripeti
            End If
        End If
        Aggiorna(True)
    End Sub

    Private Sub RaggruppamentoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RaggruppamentoToolStripMenuItem.Click
        On Error Resume Next
        Dim frm As New frmEdificio_Gruppo
        ' Only the first element of the current selection is edited in the group dialog. On OK,
        ' its group is applied through Modifica_RipetiSuCollezione_Gruppo and the tree is
        ' refreshed.
        frm.Struttura = Modifica_GetSelezione()(0)
        If frm.Struttura IsNot Nothing Then
            If frm.ShowDialog() = DialogResult.OK Then
                Modifica_RipetiSuCollezione_Gruppo(frm.Struttura.Grafica.Gruppo)
                Edificio_AggiornaAlbero()
            End If
        Else
            MsgBox(My.Resources.Seleziona_almeno_un_elemento, MsgBoxStyle.Information, My.Resources.Attenzione)
        End If
    End Sub
    ''' <summary>
    ''' Counts the MURORIALZATO and PILASTRO structures across all levels. Every other type is
    ''' skipped. The function's return variable starts at 0 and is incremented directly.
    ''' </summary>
    Public Function Uso_ContaMuriPresenti() As Integer
        On Error Resume Next
        For liv = 0 To pEdificio.Livelli.Count - 1
            For iST = 0 To pEdificio.Livelli(liv).Strutture.Count - 1
                If pEdificio.Livelli(liv).Strutture(iST).Tipo <> ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.MURORIALZATO AndAlso pEdificio.Livelli(liv).Strutture(iST).Tipo <> ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PILASTRO Then Continue For
                Uso_ContaMuriPresenti += 1
            Next
        Next
    End Function
    ''' <summary>
    ''' The ClGlobal.prog dictionaries are not cleared here, so areas are added to whatever they
    ''' already hold.
    ''' </summary>
    Public Sub Uso_Calcola()
        On Error Resume Next
        Dim AreaM As Single
        Dim Strs As Archivi.ElementiGrafici.Struttura
        ' Holds one dictionary per level, mapping a parent GUID to the summed area of its children
        ' on that level.
        Dim elencoGuid(Me.pEdificio.Livelli.Count - 1) As Dictionary(Of String, Single)
        For liv = 0 To Me.pEdificio.Livelli.Count - 1
            elencoGuid(liv) = New Dictionary(Of String, Single)

            ' The level offset from Livelli_GetHimp and the level's net height are passed to
            ' GetUso for every structure on that level.
            Dim offset As Single = Me.Livelli_GetHimp(liv, 0, 0)

            For iStrm = 0 To Me.pEdificio.Livelli(liv).Strutture.Count - 1
                If Not Me.pEdificio.Livelli(liv).Strutture(iStrm).isStruttura Then
                    Continue For
                End If

                'Calcolo dell'area
                AreaM = Me.pEdificio.Livelli(liv).Strutture(iStrm).GetUso(offset, Me.pEdificio.Livelli(liv).hNetta)

                Dim idDb As Integer = Me.pEdificio.Livelli(liv).Strutture(iStrm).idDb
                Select Case Me.pEdificio.Livelli(liv).Strutture(iStrm).TabellaDB
                    ' The area is accumulated per idDb, so several structures sharing one database
                    ' element add up. "KS" and "KA" both go to the opaque totals.
                    Case "KS", "KA" 'Opaca
                        ' Calcolo dell'area cumulato Contabilizzando i muri interni
                        If Not ClGlobal.prog.Dizio_Uso_Opaca.ContainsKey(idDb) Then
                            ClGlobal.prog.Dizio_Uso_Opaca.Add(idDb, AreaM)
                        Else
                            ClGlobal.prog.Dizio_Uso_Opaca(idDb) += AreaM
                        End If
                    Case "KF" 'Finestra
                        ' Calcolo dell'area cumulato Contabilizzando i muri interni
                        If Not ClGlobal.prog.Dizio_Uso_Fin.ContainsKey(idDb) Then
                            ClGlobal.prog.Dizio_Uso_Fin.Add(idDb, AreaM)
                        Else
                            ClGlobal.prog.Dizio_Uso_Fin(idDb) += AreaM
                        End If
                    Case "KP" 'Terra
                        ' Calcolo dell'area cumulato Contabilizzando i muri interni
                        If Not ClGlobal.prog.Dizio_Uso_Terra.ContainsKey(idDb) Then
                            ClGlobal.prog.Dizio_Uso_Terra.Add(idDb, AreaM)
                        Else
                            ClGlobal.prog.Dizio_Uso_Terra(idDb) += AreaM
                        End If
                    Case "KT" 'Ponti
                        ' Calcolo dell'area cumulato Contabilizzando i muri interni
                        If Not ClGlobal.prog.Dizio_Uso_Ponte.ContainsKey(idDb) Then
                            ClGlobal.prog.Dizio_Uso_Ponte.Add(idDb, AreaM)
                        Else
                            ClGlobal.prog.Dizio_Uso_Ponte(idDb) += AreaM
                        End If
                    Case "KZ" 'Precalcolata
                        ' Calcolo dell'area cumulato Contabilizzando i muri interni
                        If Not ClGlobal.prog.Dizio_Uso_Precal.ContainsKey(idDb) Then
                            ClGlobal.prog.Dizio_Uso_Precal.Add(idDb, AreaM)
                        Else
                            ClGlobal.prog.Dizio_Uso_Precal(idDb) += AreaM
                        End If
                    Case Else
                        ' Structures with any other table code are skipped entirely, so their area
                        ' is also never subtracted from a parent.
                        Continue For
                End Select

                ' A child's area is recorded under its parent's GUID so it can be removed from the
                ' parent's total after the level is scanned.
                If Me.pEdificio.Livelli(liv).Strutture(iStrm).GUIDMadre <> "" Then
                    If elencoGuid(liv).ContainsKey(Me.pEdificio.Livelli(liv).Strutture(iStrm).GUIDMadre) Then
                        elencoGuid(liv)(Me.pEdificio.Livelli(liv).Strutture(iStrm).GUIDMadre) += AreaM
                    Else
                        elencoGuid(liv).Add(Me.pEdificio.Livelli(liv).Strutture(iStrm).GUIDMadre, AreaM)
                    End If
                End If
            Next


            ' Each parent loses the summed area of its children, taken from the dictionary that
            ' matches the parent's own table. For example, a KS wall (idDb 5, area 20) with a KF
            ' child window (area 3) leaves Opaca(5) = 17 and adds 3 to the window's Fin entry.
            ' Parents not found on the same level are skipped.
            For Each el In elencoGuid(liv)
                Strs = Me.pEdificio.Livelli(liv).Strutture.Find(el.Key)
                If Strs Is Nothing Then Continue For
                AreaM = el.Value
                Dim idDb As Integer = Strs.idDb
                If Strs IsNot Nothing Then
                    Select Case Strs.TabellaDB
                        Case "KS", "KA" 'Opaca
                            ' Calcolo dell'area cumulato Contabilizzando i muri interni
                            If ClGlobal.prog.Dizio_Uso_Opaca.ContainsKey(idDb) Then
                                ClGlobal.prog.Dizio_Uso_Opaca(idDb) -= AreaM
                            End If
                        Case "KF" 'Finestra

                            ' Calcolo dell'area cumulato Contabilizzando i muri interni
                            If ClGlobal.prog.Dizio_Uso_Fin.ContainsKey(idDb) Then
                                ClGlobal.prog.Dizio_Uso_Fin(idDb) -= AreaM
                            End If
                        Case "KP" 'Terra

                            ' Calcolo dell'area cumulato Contabilizzando i muri interni
                            If ClGlobal.prog.Dizio_Uso_Terra.ContainsKey(idDb) Then
                                ClGlobal.prog.Dizio_Uso_Terra(idDb) -= AreaM
                            End If
                        Case "KT" 'Ponti

                            ' Calcolo dell'area cumulato Contabilizzando i muri interni
                            If ClGlobal.prog.Dizio_Uso_Ponte.ContainsKey(idDb) Then
                                ClGlobal.prog.Dizio_Uso_Ponte(idDb) -= AreaM
                            End If
                        Case "KZ" 'precalcolata

                            ' Calcolo dell'area cumulato Contabilizzando i muri interni
                            If ClGlobal.prog.Dizio_Uso_Precal.ContainsKey(idDb) Then
                                ClGlobal.prog.Dizio_Uso_Precal(idDb) -= AreaM
                            End If
                    End Select
                End If
            Next
        Next
    End Sub
#End Region

#Region "Sfondo"
    ''' <summary>
    ''' Returns True when the current level's background is a bitmap or has at least one line.
    ''' Otherwise it returns True only if it has at least one text. A level with no background
    ''' returns False.
    ''' </summary>
    Public Function Sfondo_HaSfondo() As Boolean
        On Error Resume Next
        Dim sfondo As Archivi.DXF.SfondoDXF = Me.pEdificio.Livelli(Livelli_LivelloCorrente).SfondoDXF
        If sfondo Is Nothing Then Return False

        Dim bHaBMP As Boolean = sfondo.IsBMP


        Dim bHaLinee As Boolean
        If sfondo.ListaLinee IsNot Nothing AndAlso sfondo.ListaLinee.Length > 0 Then
            bHaLinee = True
        End If

        Dim bHaTesti As Boolean
        If sfondo.ListTesti IsNot Nothing AndAlso sfondo.ListTesti.Count > 0 Then
            bHaTesti = True
        End If

        If Not bHaBMP AndAlso Not bHaLinee Then Return bHaTesti Else Return True
    End Function
#End Region

End Class
End Namespace
