' Event handlers for the graphic editor control Ig1, plus two shared helpers that fill combo boxes
' with floor and thermal-bridge structures from the current project's structure array. When the
' editor adds a room, wall, roof, ceiling, bridge, window, door or floor, the matching handler
' either just sets the dispersion direction or opens an input form. On OK it updates the drawn
' element and recalculates dispersions through Ig1.Dispersioni_Calcola; on cancel it deletes the
' element by GUID and returns the editor to selection mode. Other handlers apply archive drops to
' the selected objects, draw window previews, forward edit requests as Struttura_Modifica, and
' refill editor combos.
Imports Termolog.Archivi
Imports Termolog.Archivi.Strutture
Imports WW.Math
Imports TERMOLOG.Archivi.Elementi
Imports System.Math
Imports Termolog.Strumenti
Imports TERMOLOG.Archivi.SingoloElementoImpianto
Imports TERMOLOG.Archivi.clProprietaProgetto
Imports TERMOLOG.Archivi.clProgetto
Imports TERMOLOG.IG.IG

Partial Public Class ctrDispersioni
    Inherits UserControl

#Region "Dichiarazione varia"
    ''' <summary>
    ''' Passed to Strutture_DammiNodo as the key for the extra entry that Strutture_DammiPavimenti
    ''' appends after the listed floors.
    ''' </summary>
    Private Const chiavePAVIMENTO As String = "&&&SI"

#End Region

    ''' <summary>
    ''' Fills the combo with the project's floor structures. Precalculated entries count only when
    ''' their subtype is Pavimento, and opaque entries only when their subtype is Pavimento and they
    ''' are not transparent. Every ground-facing entry (STRU_VS_TERRENO) is listed. Finally an entry
    ''' built with index -1 is appended. Items are nodes shown through their Text property, and
    ''' callers later parse the ID from the second "|" field of the node Name.
    ''' </summary>
    Shared Sub Strutture_DammiPavimenti(combo As ComboBox, progettoCorrente As clProgetto)

        ' Any runtime error skips only the failing statement, so a bad structure entry does not
        ' stop the rest of the list from being built.
        On Error Resume Next

        combo.DropDownStyle = ComboBoxStyle.DropDownList
        ' BeginUpdate/EndUpdate stop the combo from repainting while items are cleared and added
        ' one at a time.
        combo.BeginUpdate()
        combo.Items.Clear()

        ' The structure array is read from index 1 up to gb_numStrutture inclusive, so slot 0 is
        ' never listed.
        For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
            Dim stru As STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.gb_Strutture(i)
            Select Case stru.Tipo
                Case E_TIPO_STRUTTURA.FINESTRA
                Case E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                    ' The jump lands on the label just before Next i, which works like Continue
                    ' For. When analytic ground-facing structures are on, automatic floors are off
                    ' and the direction text is "TERRENO" in any letter case, the structure is
                    ' left out of the list.
                    If ClGlobal.prog.boolAnalitico_StruttureVersoTerreno And Not ClGlobal.edificio.PavimentiAutomatici And stru.verso.ToUpper = "TERRENO" Then GoTo piccolaParco
                    Select Case stru.TipoPrecalcolata
                        Case E_TIPO_PRECALCOLATA.Pavimento
                            combo.Items.Add(Strutture_DammiNodo(i, tbPRECALCOLATA, chiaveCOPERTURA))
                    End Select
                Case E_TIPO_STRUTTURA.STRUTTURA_OPACA
                    If stru.TipoOpaca <> E_TIPO_OPACA.E_ELEMENTOTRASPARENTE Then
                        If ClGlobal.prog.boolAnalitico_StruttureVersoTerreno And Not ClGlobal.edificio.PavimentiAutomatici And stru.verso.ToUpper = "TERRENO" Then GoTo piccolaParco
                        Select Case stru.TipoOpaca
                            Case E_TIPO_OPACA.Pavimento
                                combo.Items.Add(Strutture_DammiNodo(i, tbOPACA, chiaveCOPERTURA))
                        End Select
                    End If
                Case E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    combo.Items.Add(Strutture_DammiNodo(i, tbSTRUVSTERRENO, chiaveCOPERTURA))
            End Select
piccolaParco:
        Next i
        ' Appended after the loop with -1 instead of a real array index, so it is present even
        ' when no structure qualifies.
        combo.Items.Add(Strutture_DammiNodo(-1, tbPRECALCOLATA, chiavePAVIMENTO))
        combo.DisplayMember = "Text"
        combo.EndUpdate()
    End Sub

    ''' <summary>
    ''' Fills the combo with the project's PONTE-type structures in array order, then appends one
    ''' more node built with index -1 and the same bridge key.
    ''' </summary>
    Shared Sub Strutture_DammiPonti(combo As ComboBox, progettoCorrente As clProgetto)

        On Error Resume Next

        combo.DropDownStyle = ComboBoxStyle.DropDownList
        combo.BeginUpdate()
        combo.Items.Clear()
        Dim verso_giaFatto As Boolean = True
        For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
            Dim stru As STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.gb_Strutture(i)
            Select Case stru.Tipo
                Case E_TIPO_STRUTTURA.PONTE
                    ' Ground-facing bridges are skipped only when verso_giaFatto is False.
                    If stru.versoEnum = ClGlobal.E_VERSO.TERRENO Then
                        If Not verso_giaFatto Then Continue For
                    End If
                    combo.Items.Add(Strutture_DammiNodo(i, tbPONTE, chiavePONTE))
            End Select
        Next i
        combo.Items.Add(Strutture_DammiNodo(-1, tbPONTE, chiavePONTE))
        combo.DisplayMember = "Text"
        combo.EndUpdate()
    End Sub

    ''' <summary>
    ''' Draws a preview of the window with database id into the picture box. An id of 0 leaves the
    ''' current image unchanged. The drawing is made on a new 32-bit ARGB bitmap that matches the
    ''' box size and has a white background.
    ''' </summary>
    Private Sub Ig1_AnteprimaFinestra(id As Integer, picture As PictureBox) Handles Ig1.AnteprimaFinestra
        On Error Resume Next
        If id = 0 Then Exit Sub
        Dim finestra As FinestraPerDisegno

        finestra = New FinestraPerDisegno(id, Programma.Nome_dbRelazioneCorrente(foldertemp), progettoCorrente, foldertemp)
        Dim BitImage As New Bitmap(picture.Width, picture.Height, Imaging.PixelFormat.Format32bppArgb)

        Dim disegno As Graphics = Graphics.FromImage(BitImage)
        disegno.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        disegno.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault
        disegno.Clear(System.Drawing.Color.White)
        ' Each associated element's description is set to an empty string before drawing, so the
        ' preview is drawn with blank descriptions.
        For i As Integer = 0 To finestra.Finestre_Associazioni.Count - 1
            finestra.Finestre_Associazioni.Item(i).SetDesc("")
        Next
        finestra.disegna(disegno, picture.Width, picture.Height, False, False, True)
        finestra = Nothing
        ' The finished bitmap replaces the box image only after all drawing is done.
        picture.Image = BitImage

    End Sub

#Region "Drops"
    ''' <summary>
    ''' Applies an archive item dropped on the editor. The selection list is rebuilt first, then
    ''' each selected object whose kind matches the dropped kind gets its database id set to the
    ''' dropped id. Opaque and precalculated drops both go to opaque objects. Objects of any other
    ''' kind keep their id.
    ''' </summary>
    Private Sub Ig1_ArchivioIG_Drop(id As String, cosa As E_TIPO) Handles Ig1.ArchivioIG_Drop
        On Error Resume Next
        Ig1.Modifica_CostruisciElencoSelezionate()
        For i As Integer = 0 To Ig1.listaOggettiSelezionati.Count - 1
            Select Case cosa
                Case E_TIPO.OPACA, E_TIPO.PRECALCOLATA
                    ' If id is not numeric, CLng fails, the assignment is skipped under Resume
                    ' Next and the object keeps its previous id.
                    If Ig1.listaOggettiSelezionati(i).IsOpaca = True Then Ig1.listaOggettiSelezionati(i).idDb = CLng(id)

                Case E_TIPO.PAVIMENTO
                    If Ig1.listaOggettiSelezionati(i).IsPavimento = True Then Ig1.listaOggettiSelezionati(i).idDb = CLng(id)

                Case E_TIPO.PONTE
                    If Ig1.listaOggettiSelezionati(i).IsPonte Then Ig1.listaOggettiSelezionati(i).idDb = CLng(id)

                Case E_TIPO.FINESTRA
                    If Ig1.listaOggettiSelezionati(i).IsFinestra(False) Then Ig1.listaOggettiSelezionati(i).idDb = CLng(id)

            End Select
        Next
        ' The editor is refreshed once after all selected objects are updated.
        Ig1.Aggiorna(False)

    End Sub

    ''' <summary>
    ''' Converts the editor's archive kind into a project structure type and raises
    ''' Struttura_Modifica with the same id, so the owner of this control opens the edit. If cosa
    ''' matches no case, tt keeps the enum's zero value.
    ''' </summary>
    Private Sub Ig1_ArchivioIG_Modifica(id As String, cosa As E_TIPO) Handles Ig1.ArchivioIG_Modifica
        On Error Resume Next
        Dim tt As clProprietaProgetto.E_TIPO_STRUTTURA
        Select Case cosa
            Case E_TIPO.OPACA
                tt = E_TIPO_STRUTTURA.STRUTTURA_OPACA
            Case E_TIPO.PAVIMENTO
                tt = E_TIPO_STRUTTURA.STRUTTURA_OPACA
            Case E_TIPO.OPACA_PORTA
                tt = E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
            Case E_TIPO.OPACA_PARETE
                tt = E_TIPO_STRUTTURA.STRU_VS_TERRENO
            Case E_TIPO.FINESTRA
                tt = E_TIPO_STRUTTURA.FINESTRA
            Case E_TIPO.FINESTRA
                tt = E_TIPO_STRUTTURA.PONTE
            Case E_TIPO.PONTE
                tt = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
            Case E_TIPO.PRECALCOLATA
                ' For precalculated structures, the record is loaded from the current report
                ' database. If its Capacita is 0, an information box appears before the event is
                ' raised. The event is still raised after the box closes.
                Dim pre As New TERMOLOG.Archivi.Elementi.Precalcolata()
                pre.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(foldertemp), id, Nothing)
                If pre.Capacita = 0 Then
                    MsgBox(My.Resources.Attenzione_Il_valore_della_cap & vbCrLf & My.Resources.Nel_calcolo_della_capacità_ter, MsgBoxStyle.Information, "TERMOLOG")
                End If
                tt = E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
        End Select
        RaiseEvent Struttura_Modifica(id, tt)
    End Sub

#End Region

#Region "Locali"
    ''' <summary>
    ''' Handles a newly drawn room. It fills frmLocale from the editor's current structure (colours,
    ''' line width, area, heights, group, code). On OK it copies the edited values back and
    ''' optionally adds a floor and a ceiling envelope. When the editor is inside the dispersion
    ''' table it saves that table, then recalculates. On cancel the room is deleted by GUID.
    ''' </summary>
    Private Sub Ig1_Add_Locale(GUID As String, Area As Single, Altezza As Single) Handles Ig1.Add_Locale

        On Error Resume Next
        ' Groups are brought into line before the form reads the room list and group.
        ClGlobal.edificio.ArmonizzaGruppi()
        Dim lc As New frmLocale(foldertemp, progettoCorrente, ListaDeiLocali())
        lc.Struttura = Ig1.StrutturaCorrente
        lc.idLocale = Ig1.StrutturaCorrente.idLocale
        lc.Nuovo = True
        lc.Colore = Ig1.StrutturaCorrente.Grafica.Linea.Color
        lc.Spessore = Ig1.StrutturaCorrente.Grafica.Linea.Width
        lc.txtArea.Text = Area.ToString("0.00")
        lc.txtHsopra.Text = Ig1.StrutturaCorrente.deltaHSopra.ToString("0.00")
        lc.txtHsotto.Text = Ig1.StrutturaCorrente.deltaHSotto.ToString("0.00")
        lc.Altezza = Altezza
        lc.chkUsatoRegol.Checked = Ig1.StrutturaCorrente.LocaleOccupatoRegolarmente
        lc.txthNetta.Text = Altezza.ToString("0.00")
        ' A solid fill keeps its colour and gets Shingle as its hatch style, while a hatched fill
        ' passes on both its foreground colour and its style. The form's colour control is marked
        ' solid only in the first case.
        If TypeOf Ig1.StrutturaCorrente.Grafica.BrushInterno Is SolidBrush Then
            lc.ColoreFill = CType(Ig1.StrutturaCorrente.Grafica.BrushInterno, SolidBrush).Color
            lc.TipoFill = Drawing2D.HatchStyle.Shingle
            lc.CtrColore1.Solido = True
        Else
            lc.ColoreFill = CType(Ig1.StrutturaCorrente.Grafica.BrushInterno, Drawing2D.HatchBrush).ForegroundColor
            lc.TipoFill = CType(Ig1.StrutturaCorrente.Grafica.BrushInterno, Drawing2D.HatchBrush).HatchStyle
        End If
        ' The floor and ceiling pickers are visible only when the project's FiloFisso is greater
        ' than 0. Both combos are filled either way.
        lc.chkSoffitto.Visible = progettoCorrente.FiloFisso > 0
        lc.chkPavimento.Visible = progettoCorrente.FiloFisso > 0
        lc.cmbSoffitto.Visible = progettoCorrente.FiloFisso > 0
        lc.cmbPavimento.Visible = progettoCorrente.FiloFisso > 0
        Strutture_DammiPavimenti(lc.cmbPavimento, progettoCorrente)
        Strutture_DammiSoffittiCoperture(lc.cmbSoffitto, progettoCorrente)
        lc.SetGruppo(Ig1.StrutturaCorrente.Grafica.Gruppo)
        lc.cmbLocale.Text = Ig1.StrutturaCorrente.Codice
        ' The room's own code is taken out of the form's room-name list before the dialog opens.
        If lc.pElencoLocali.Contains(Ig1.StrutturaCorrente.Codice) Then lc.pElencoLocali.Remove(Ig1.StrutturaCorrente.Codice)
        If lc.ShowDialog() = DialogResult.OK Then
            ' The zone link is updated first, and the room's properties are written after it.
            Ig1.Modifica_Update_Locale(GUID, lc.GUIDZona, "", "")
            Ig1.StrutturaCorrente.LocaleOccupatoRegolarmente = lc.chkUsatoRegol.Checked
            ' With Resume Next, text that does not parse as a number leaves the previous height
            ' offset in place.
            Ig1.StrutturaCorrente.deltaHSotto = CDbl(lc.txtHsotto.Text)
            Ig1.StrutturaCorrente.deltaHSopra = CDbl(lc.txtHsopra.Text)
            Ig1.StrutturaCorrente.Grafica.Gruppo = lc.GetGruppo()
            Ig1.StrutturaCorrente.Codice = lc.cmbLocale.Text
            ' Line and fill are rebuilt from the form's values instead of being edited in place.
            Ig1.StrutturaCorrente.Grafica.Linea = New Pen(lc.Colore, lc.Spessore)
            Ig1.StrutturaCorrente.idZona = lc.idZona
            If lc.CtrColore1.Solido Then
                Ig1.StrutturaCorrente.Grafica.CreaBrushSolido(lc.ColoreFill)
            Else
                Ig1.StrutturaCorrente.Grafica.CreaBrushHatch(lc.ColoreFill, lc.TipoFill)
            End If
            If lc.chkPavimento.Checked Then
                ' The selected combo item is a TreeNode whose Name holds the structure ID as its
                ' second "|"-separated field. An ID that is 0 or negative adds nothing. For
                ' example, Name "x|12" adds structure 12 as the floor of this room.
                Dim IDStruttura As Integer = CInt(CType(CType(lc.cmbPavimento, ComboBox).SelectedItem, TreeNode).Name.Split(CChar("|"))(1))
                If IDStruttura > 0 Then
                    Ig1.Aggiungi_Involucro_PavimentoFromLocale(GUID, IDStruttura)
                End If
            End If
            If lc.chkSoffitto.Checked Then
                Dim IDStruttura As Integer = CInt(CType(CType(lc.cmbSoffitto, ComboBox).SelectedItem, TreeNode).Name.Split(CChar("|"))(1))
                If IDStruttura > 0 Then Ig1.Aggiungi_Involucro_SoffittoFromLocale(GUID, IDStruttura)
            End If
            ' The dispersion table is saved before the recalculation only when the editor is
            ' working inside the TermoTAB table.
            If Ig1.TERMOPAD_IGDiTermoTAB() Then TabellaDispersioni_Salva(False)
            Ig1.Dispersioni_Calcola()
        Else
            Ig1.IG_Kill_Struttura(GUID)
        End If
    End Sub
#End Region

#Region "Muri"
    ''' <summary>
    ''' Handles a newly drawn glass wall. Without a form it only sets the dispersion direction. With
    ''' a form it offers window structures, preset to the floor and net heights of the current
    ''' level. The wall's length is also shown in the form title.
    ''' </summary>
    Private Sub Ig1_Add_MuroVetrato(GUID As String, idDB As Integer, mostraForm As Boolean, tramezzo As Boolean) Handles Ig1.Add_MuroVetrato
        On Error Resume Next
        If Not mostraForm Then
            SettaVersoDispersione(Ig1.StrutturaCorrente)
        Else
            Dim lc As New frmInserisciStrutturaIG
            lc.cmbAllinea.Enabled = True
            lc.hMuro = Ig1.Livelli_GetHImpalcato
            lc.hNetta = Ig1.HNettaImpalcato
            lc.lblSpessoreFinestra.Visible = True
            Strutture_DammiFinestre(lc.cmbStruttura, progettoCorrente)
            lc.Text = My.Resources.Parete_vetrata_L & Ig1.StrutturaCorrente.Grafica.Lunghezza().ToString("0.00") & " m"
            lc.Livello = CType(Ig1.LivelloCorrente, Integer)
            lc.Struttura = Ig1.StrutturaCorrente
            lc.Tramezzo = tramezzo
            lc.txtSpessoreFinestra.Visible = True
            If lc.ShowDialog() = DialogResult.OK Then
                AggiornaStrutture(False)
                ' With a manual measure, the end point is moved along the drawn direction so that
                ' the wall length equals the typed value. For example, P0=(0,0), P1=(3,4) gives
                ' the unit vector (0.6,0.8), and a value of 10 moves P1 to (6,8). A value of 0 or
                ' less leaves the points unchanged.
                If lc.chkMisuraManuale.Checked Then
                    Dim pP0 As PointF = lc.Struttura.Grafica.Punti(0)
                    Dim val As Single = CSng(lc.txtValUtente.Text)
                    Dim unV As New Vector2D(lc.Struttura.Grafica.Punti(1).X - lc.Struttura.Grafica.Punti(0).X, lc.Struttura.Grafica.Punti(1).Y - lc.Struttura.Grafica.Punti(0).Y)
                    unV.Normalize()
                    If val > 0 Then
                        lc.Struttura.Grafica.Punti.RemoveAt(1)
                        lc.Struttura.Grafica.Punti.Add(New PointF(CSng(pP0.X + val * unV.X), CSng(pP0.Y + val * unV.Y)))
                        ' The last entry in the editor's click list is replaced with the moved end
                        ' point, so it matches the new geometry.
                        Ig1.pListaCLIC.RemoveAt(Ig1.pListaCLIC.Count - 1)
                        Ig1.pListaCLIC.Add(lc.Struttura.Grafica.Punti(1))
                    End If
                End If
                Ig1.Dispersioni_Calcola()
            Else
                Ig1.IG_Kill_Struttura(GUID)
                Ig1.Modo_Cambia(E_MODO.E_SELEZIONA)
            End If
            ' The editor is redrawn after both OK and cancel.
            Ig1.Aggiorna(False)

        End If

    End Sub

    ''' <summary>
    ''' Handles a newly drawn opaque wall or partition. Its steps are the same as for the glass
    ''' wall, but the combo lists walls instead of windows, and without a form the editor is also
    ''' redrawn.
    ''' </summary>
    Private Sub Ig1_Add_Muro(GUID As String, idDB As Integer, mostraForm As Boolean, tramezzo As Boolean) Handles Ig1.Add_Muro
        On Error Resume Next
        If Not mostraForm Then
            SettaVersoDispersione(Ig1.StrutturaCorrente)
            Ig1.Aggiorna(False)
            Exit Sub
        Else
            Dim lc As New frmInserisciStrutturaIG
            lc.Livello = CType(Ig1.LivelloCorrente, Integer)
            lc.cmbAllinea.Enabled = True
            lc.hMuro = Ig1.Livelli_GetHImpalcato
            lc.hNetta = Ig1.HNettaImpalcato
            ' The last argument False lists walls rather than partitions; the partition refill
            ' handler below passes True.
            Strutture_DammiMuri(lc.cmbStruttura, progettoCorrente, False)
            lc.Text = My.Resources.Parete_L & Ig1.StrutturaCorrente.Grafica.Lunghezza().ToString("0.00") & " m"
            lc.Struttura = Ig1.StrutturaCorrente
            lc.Tramezzo = tramezzo
            If lc.ShowDialog() = DialogResult.OK Then
                AggiornaStrutture(False)
                If lc.chkMisuraManuale.Checked Then
                    Dim pP0 As PointF = lc.Struttura.Grafica.Punti(0)
                    Dim val As Single = CSng(lc.txtValUtente.Text)
                    Dim unV As New Vector2D(lc.Struttura.Grafica.Punti(1).X - lc.Struttura.Grafica.Punti(0).X, lc.Struttura.Grafica.Punti(1).Y - lc.Struttura.Grafica.Punti(0).Y)
                    unV.Normalize()
                    ' Same manual length rule as for glass walls. The end point moves to P0 plus
                    ' the typed value times the unit direction, and the last editor click is
                    ' updated to match.
                    If val > 0 Then
                        lc.Struttura.Grafica.Punti.RemoveAt(1)
                        lc.Struttura.Grafica.Punti.Add(New PointF(CSng(pP0.X + val * unV.X), CSng(pP0.Y + val * unV.Y)))
                        Ig1.pListaCLIC.RemoveAt(Ig1.pListaCLIC.Count - 1)
                        Ig1.pListaCLIC.Add(lc.Struttura.Grafica.Punti(1))
                    End If
                End If
                Ig1.Dispersioni_Calcola()
            Else
                Ig1.IG_Kill_Struttura(GUID)
                Ig1.Modo_Cambia(E_MODO.E_SELEZIONA)
            End If
            Ig1.Aggiorna(False)
        End If


    End Sub
#End Region

#Region "Soffitti e Coperture"
    ''' <summary>
    ''' Handles a newly drawn roof. It lists ceilings and roofs, resets the roof type to -1 before
    ''' the form opens, and on OK recalculates dispersions. On cancel it deletes the element and
    ''' returns to selection mode.
    ''' </summary>
    Private Sub Ig1_Add_Copertura(GUID As String, idDB As Integer, mostraForm As Boolean) Handles Ig1.Add_Copetrura
        On Error Resume Next
        If Not mostraForm Then
            SettaVersoDispersione(Ig1.StrutturaCorrente)
        Else
            Dim lc As New frmInserisciStrutturaIG
            lc.Livello = CType(Ig1.LivelloCorrente, Integer)
            Strutture_DammiSoffittiCoperture(lc.cmbStruttura, progettoCorrente)
            Ig1.StrutturaCorrente.TipoTetto = -1
            lc.Struttura = Ig1.StrutturaCorrente
            If lc.ShowDialog() = DialogResult.OK Then
                Ig1.Dispersioni_Calcola()
            Else
                Ig1.IG_Kill_Struttura(GUID)
                Ig1.Modo_Cambia(E_MODO.E_SELEZIONA)
            End If
            Ig1.Aggiorna(False)
        End If
    End Sub

    ''' <summary>
    ''' Handles a newly drawn glazed roof. It uses the window list as its choices and leaves the
    ''' roof type unchanged.
    ''' </summary>
    Private Sub Ig1_Add_CoperturaVetrata(GUID As String, idDB As Integer, mostraForm As Boolean) Handles Ig1.Add_CopetruraVetrata
        On Error Resume Next
        If Not mostraForm Then
            SettaVersoDispersione(Ig1.StrutturaCorrente)
        Else
            Dim lc As New frmInserisciStrutturaIG
            lc.Livello = CType(Ig1.LivelloCorrente, Integer)
            Strutture_DammiFinestre(lc.cmbStruttura, progettoCorrente)
            lc.Struttura = Ig1.StrutturaCorrente
            If lc.ShowDialog() = DialogResult.OK Then
                Ig1.Dispersioni_Calcola()
            Else
                Ig1.IG_Kill_Struttura(GUID)
                Ig1.Modo_Cambia(E_MODO.E_SELEZIONA)
            End If
            Ig1.Aggiorna(False)
        End If

    End Sub

    ''' <summary>
    ''' Handles a newly drawn ceiling. Its steps are the same as for the roof, including setting the
    ''' roof type to -1.
    ''' </summary>
    Private Sub Ig1_Add_Soffitto(GUID As String, idDB As Integer, mostraForm As Boolean) Handles Ig1.Add_Soffitto
        On Error Resume Next
        If Not mostraForm Then
            SettaVersoDispersione(Ig1.StrutturaCorrente)
        Else
            Dim lc As New frmInserisciStrutturaIG
            lc.Livello = CType(Ig1.LivelloCorrente, Integer)
            Strutture_DammiSoffittiCoperture(lc.cmbStruttura, progettoCorrente)
            Ig1.StrutturaCorrente.TipoTetto = -1
            lc.Struttura = Ig1.StrutturaCorrente
            If lc.ShowDialog() = DialogResult.OK Then
                Ig1.Dispersioni_Calcola()
            Else
                Ig1.IG_Kill_Struttura(GUID)
                Ig1.Modo_Cambia(E_MODO.E_SELEZIONA)
            End If
            Ig1.Aggiorna(False)
        End If
    End Sub
#End Region

#Region "Ponti"
    ''' <summary>
    ''' Handles a horizontal thermal bridge. The form is kept in the frmPerPonte field and not in a
    ''' local variable. Before it opens, it receives the opaque structures that the editor says can
    ''' be linked to this bridge. On OK the bridge's alignment is set from the ceiling check box,
    ''' then dispersions are recalculated.
    ''' </summary>
    Private Sub Ig1_Add_PonteH(GUID As String, idDB As Integer, mostraForm As Boolean, guidMuro As String) Handles Ig1.Add_PonteH
        On Error Resume Next
        If Not mostraForm Then
            SettaVersoDispersione(Ig1.StrutturaCorrente)
        Else
            frmPerPonte = New frmInserisciStrutturaIG
            frmPerPonte.Livello = CInt(Ig1.LivelloCorrente)
            frmPerPonte.listStruttureOpache = Ig1.Modifica_GetListaStruttureAssociabiliAPonte(Ig1.StrutturaCorrente)
            Strutture_DammiPonti(frmPerPonte.cmbStruttura, progettoCorrente)
            frmPerPonte.Struttura = Ig1.StrutturaCorrente
            If frmPerPonte.ShowDialog = Windows.Forms.DialogResult.OK Then
                Ig1.Input_AggiornaAllineamentoPonteH(frmPerPonte.chkPonteSoffitto.Checked)
                Ig1.Dispersioni_Calcola()
            Else
                Ig1.IG_Kill_Struttura(GUID)
                Ig1.Modo_Cambia(E_MODO.E_SELEZIONA)
            End If
            Ig1.Aggiorna(False)
        End If
    End Sub

    ''' <summary>
    ''' Handles a vertical thermal bridge. Before the form opens, its length is preset as a manual
    ''' measure equal to the current level's floor height, so the form shows that value.
    ''' </summary>
    Private Sub Ig1_Add_PonteV(GUID As String, idDB As Integer, mostraForm As Boolean, guidMuro As String) Handles Ig1.Add_PonteV
        On Error Resume Next
        If Not mostraForm Then
            SettaVersoDispersione(Ig1.StrutturaCorrente)
        Else
            frmPerPonte = New frmInserisciStrutturaIG
            frmPerPonte.Livello = CInt(Ig1.LivelloCorrente)
            Strutture_DammiPonti(frmPerPonte.cmbStruttura, progettoCorrente)
            frmPerPonte.listStruttureOpache = Ig1.Modifica_GetListaStruttureAssociabiliAPonte(Ig1.StrutturaCorrente)
            frmPerPonte.Struttura = Ig1.StrutturaCorrente
            frmPerPonte.Struttura.MisuraManuale = True
            frmPerPonte.Struttura.ValoreManualeUtente = Ig1.Livelli_GetHImpalcato()
            If frmPerPonte.ShowDialog() = DialogResult.OK Then
                Ig1.Dispersioni_Calcola()
            Else
                Ig1.IG_Kill_Struttura(GUID)
                Ig1.Modo_Cambia(E_MODO.E_SELEZIONA)
            End If
            Ig1.Aggiorna(False)

        End If

    End Sub
#End Region

#Region "Porte e Finestre"
    ''' <summary>
    ''' Handles a newly drawn window. On OK the height from the ground and the chosen alignment
    ''' index are applied after the structures are refreshed. A height text that does not parse
    ''' skips that call under Resume Next, and the recalculation still runs.
    ''' </summary>
    Private Sub Ig1_Add_Finestra(GUID As String, idDB As Integer, mostraForm As Boolean) Handles Ig1.Add_Finestra
        On Error Resume Next
        If Not mostraForm Then
            SettaVersoDispersione(Ig1.StrutturaCorrente)
        Else
            Dim lc As New frmInserisciStrutturaIG
            lc.Livello = CType(Ig1.LivelloCorrente, Integer)
            Strutture_DammiFinestre(lc.cmbStruttura, progettoCorrente)
            lc.Struttura = Ig1.StrutturaCorrente
            If lc.ShowDialog() = DialogResult.OK Then
                AggiornaStrutture(False)
                Ig1.Input_AggiornaHDaTerra(CSng(lc.txtFinHDaTerra.Text), lc.cmbAllineaSerramento.SelectedIndex)
                Ig1.Dispersioni_Calcola()
            Else
                Ig1.IG_Kill_Struttura(GUID)
                Ig1.Modo_Cambia(E_MODO.E_SELEZIONA)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handles a newly drawn door. The form is given the door's database id through TestaPorta
    ''' before it is shown. On cancel the door is deleted and the editor returns to selection mode.
    ''' </summary>
    Private Sub Ig1_Add_Porta(GUID As String, idDB As Integer, mostraForm As Boolean) Handles Ig1.Add_Porta
        On Error Resume Next
        If Not mostraForm Then
            SettaVersoDispersione(Ig1.StrutturaCorrente)
        Else
            Dim lc As New frmInserisciStrutturaIG
            lc.Livello = CType(Ig1.LivelloCorrente, Integer)
            Strutture_DammiPorte(lc.cmbStruttura, progettoCorrente)
            lc.Struttura = Ig1.StrutturaCorrente
            lc.TestaPorta(idDB)
            If lc.ShowDialog() = DialogResult.OK Then
                AggiornaStrutture(False)
                Ig1.Dispersioni_Calcola()
            Else
                Ig1.IG_Kill_Struttura(GUID)
                Ig1.Modo_Cambia(E_MODO.E_SELEZIONA)
            End If
        End If
    End Sub
#End Region

#Region "Pavimenti"
    ''' <summary>
    ''' Handles a newly drawn floor. EscludiSole is set to True on the structure before the form
    ''' opens, so the floor is excluded from solar gains unless the form changes it.
    ''' </summary>
    Private Sub Ig1_Add_Pavimento(GUID As String, idDB As Integer, mostraForm As Boolean) Handles Ig1.Add_Pavimento
        On Error Resume Next
        If Not mostraForm Then
            SettaVersoDispersione(Ig1.StrutturaCorrente)
        Else
            Dim lc As New frmInserisciStrutturaIG
            lc.Livello = CType(Ig1.LivelloCorrente, Integer)
            Strutture_DammiPavimenti(lc.cmbStruttura, progettoCorrente)
            lc.Struttura = Ig1.StrutturaCorrente
            lc.Struttura.Proprietà.EscludiSole = True
            If lc.ShowDialog() = DialogResult.OK Then
                Ig1.Dispersioni_Calcola()
            Else
                Ig1.IG_Kill_Struttura(GUID)
                Ig1.Modo_Cambia(E_MODO.E_SELEZIONA)
            End If
        End If


    End Sub
#End Region

#Region "Aggiorna dalla IG"

    ''' <summary>
    ''' The refill handlers below re-enable the combo the editor passes in and rebuild its list from
    ''' the current project, using the same helpers as the insert forms.
    ''' </summary>
    Private Sub Ig1_Aggiorna_Muri(Combo As ComboBox) Handles Ig1.Aggiorna_Muri
        Combo.Enabled = True
        Strutture_DammiMuri(Combo, progettoCorrente, False)
    End Sub

    Private Sub Ig1_Aggiorna_MuriVetrati(Combo As ComboBox) Handles Ig1.Aggiorna_MuriVetrati
        Combo.Enabled = True
        Strutture_DammiFinestre(Combo, progettoCorrente)
    End Sub

    Private Sub Ig1_Aggiorna_Tramezzi(Combo As ComboBox) Handles Ig1.Aggiorna_Tramezzi
        Combo.Enabled = True
        Strutture_DammiMuri(Combo, progettoCorrente, True)
    End Sub

    Private Sub Ig1_Aggiorna_Porte(Combo As ComboBox) Handles Ig1.Aggiorna_Porte
        Combo.Enabled = True
        Strutture_DammiPorte(Combo, progettoCorrente)
    End Sub

    Private Sub Ig1_Aggiorna_Soffitti(Combo As ComboBox) Handles Ig1.Aggiorna_Soffitti
        Combo.Enabled = True
        Strutture_DammiSoffittiCoperture(Combo, progettoCorrente)
    End Sub

    ''' <summary>
    ''' The floor list is rebuilt by the same helper the floor and room forms use.
    ''' </summary>
    Private Sub Ig1_Aggiorna_Pavimenti(Combo As ComboBox, ByVal terreno As Boolean) Handles Ig1.Aggiorna_Pavimenti
        Combo.Enabled = True
        Strutture_DammiPavimenti(Combo, progettoCorrente)
    End Sub

    ''' <summary>
    ''' Bridge choices are rebuilt here, including the closing -1 entry.
    ''' </summary>
    Private Sub Ig1_Aggiorna_Ponti(Combo As ComboBox) Handles Ig1.Aggiorna_Ponti
        Combo.Enabled = True
        Strutture_DammiPonti(Combo, progettoCorrente)
    End Sub
#End Region

End Class
