' Handles the edit and add events raised by the graphic editor `ig1` inside the dispersion
' control, so that the user can change whatever is currently selected. Each edit handler builds a
' modal dialog and fills it from `ig1.StrutturaCorrente`, from the current level and, where it
' applies, from a structure catalogue of `progettoCorrente`. On OK the changes are applied and
' `ig1.Modifica_RipetiSuCollezione` runs, followed in most handlers by a dispersion recalculation.
' On cancel `ig1.Undo_KillLast` runs instead, and every edit handler then ends with
' `ig1.Aggiorna(False)`. Most handlers use `On Error Resume Next`, so a failing line is skipped
' and the following steps still run.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.SingoloElementoImpianto
Imports TERMOLOG.IG
Imports TERMOLOG.Archivi.Edificio

Partial Public Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl

#Region "Membri"

#End Region

#Region "Eventi"


    ''' <summary>
    ''' The combo is cleared and disabled before it is refilled, and it is filled from the floor
    ''' catalogue of the current project.
    ''' </summary>
    Private Sub Ig1_Aggiorna_Locali(ByVal Combo As System.Windows.Forms.ComboBox) Handles ig1.Aggiorna_Locali
        Combo.SelectedIndex = -1 : Combo.Enabled = False
        Strutture_DammiPavimenti(Combo, progettoCorrente)
    End Sub

    ''' <summary>
    ''' The combo is enabled and refilled from the window catalogue of the current project.
    ''' </summary>
    Private Sub Ig1_Aggiorna_Finestre(ByVal Combo As System.Windows.Forms.ComboBox) Handles ig1.Aggiorna_Finestre
        Combo.Enabled = True
        Strutture_DammiFinestre(Combo, progettoCorrente)
    End Sub

    ''' <summary>
    ''' Edits an opaque wall: the dialog gets the slab height and the net height of the current
    ''' level, and its combo is filled from the wall catalogue.
    ''' </summary>
    Private Sub Ig1_Modifica_Muro(ByVal GUID As String, ByVal idDB As Integer) Handles ig1.Modifica_Muro
        ' With `Resume Next`, a failed `CType` of the user text leaves `misPercorsoLineare` at 0,
        ' and the `> 0` test then leaves the wall's geometry untouched.
        On Error Resume Next
        Dim frm As New frmInserisciStrutturaIG
        frm.hMuro = ig1.Livelli_GetHImpalcato()
        frm.hNetta = ig1.HNettaImpalcato
        frm.Livello = ig1.LivelloCorrente
        Strutture_DammiMuri(frm.cmbStruttura, progettoCorrente, False)
        frm.Struttura = ig1.StrutturaCorrente

        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Manual measure rebuilds the wall's end point so that the wall keeps its direction
            ' but takes the typed length. Example: points (0,0) and (3,4) give the unit direction
            ' (0.6, 0.8), and a value of 10 moves the end to (6, 8).
            If frm.chkMisuraManuale.Checked = True Then
                Dim ptMisPartenza As PointF = frm.Struttura.Grafica.Punti(0)
                Dim misPercorsoLineare As Single = CType(frm.txtValUtente.Text, Single)
                Dim misDirezione As New WW.Math.Vector2D(frm.Struttura.Grafica.Punti(1).X - frm.Struttura.Grafica.Punti(0).X, frm.Struttura.Grafica.Punti(1).Y - frm.Struttura.Grafica.Punti(0).Y)
                ' Normalizing makes the typed value a length in drawing units rather than a
                ' multiple of the old wall length.
                misDirezione.Normalize()
                If misPercorsoLineare > 0 Then
                    ' With the two points of a wall, removing index 1 and then calling `Add` puts
                    ' the new end back at index 1.
                    frm.Struttura.Grafica.Punti.RemoveAt(1)
                    frm.Struttura.Grafica.Punti.Add(New PointF(ptMisPartenza.X + misPercorsoLineare * misDirezione.X, ptMisPartenza.Y + misPercorsoLineare * misDirezione.Y))
                End If
            End If
            ' The edit is repeated on the collection first, then wall intersections are
            ' recomputed, and only then are dispersions calculated, so the losses use the updated
            ' geometry.
            ig1.Modifica_RipetiSuCollezione()
            ig1.helper_CalcolaIntersezioniFraMuri(False, -1)
            ig1.Dispersioni_Calcola()
        Else
            ' Cancel: the dialog result is discarded and `Undo_KillLast` is called in place of
            ' applying the edit.
            ig1.Undo_KillLast()
        End If
        ' Redraw runs on both branches.
        ig1.Aggiorna(False)
    End Sub

    ''' <summary>
    ''' Edits a glazed wall: same flow as the opaque wall, but the combo uses the window catalogue
    ''' and `AggiornaStrutture(False)` runs before the manual length is applied.
    ''' </summary>
    Private Sub Ig1_Modifica_MuroVetrato(ByVal GUID As String, ByVal idDB As Integer) Handles ig1.Modifica_MuroVetrato
        On Error Resume Next
        Dim frm As New frmInserisciStrutturaIG
        frm.Livello = ig1.LivelloCorrente
        frm.hMuro = ig1.Livelli_GetHImpalcato()
        frm.hNetta = ig1.HNettaImpalcato
        Strutture_DammiFinestre(frm.cmbStruttura, progettoCorrente)
        frm.Struttura = ig1.StrutturaCorrente

        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            AggiornaStrutture(False)
            If frm.chkMisuraManuale.Checked = True Then
                Dim ptMisPartenza As PointF = frm.Struttura.Grafica.Punti(0)
                Dim misPercorsoLineare As Single = CType(frm.txtValUtente.Text, Single)
                Dim misDirezione As New WW.Math.Vector2D(frm.Struttura.Grafica.Punti(1).X - frm.Struttura.Grafica.Punti(0).X, frm.Struttura.Grafica.Punti(1).Y - frm.Struttura.Grafica.Punti(0).Y)
                misDirezione.Normalize()
                If misPercorsoLineare > 0 Then
                    frm.Struttura.Grafica.Punti.RemoveAt(1)
                    frm.Struttura.Grafica.Punti.Add(New PointF(ptMisPartenza.X + misPercorsoLineare * misDirezione.X, ptMisPartenza.Y + misPercorsoLineare * misDirezione.Y))
                End If
            End If
            ' Here intersections are computed before the edit is repeated on the collection, the
            ' reverse of the order used for opaque walls.
            ig1.helper_CalcolaIntersezioniFraMuri(False, -1)
            ig1.Modifica_RipetiSuCollezione()
            ig1.Dispersioni_Calcola()
        Else
            ig1.Undo_KillLast()
        End If
        ig1.Aggiorna(False)
    End Sub

    ''' <summary>
    ''' Edits a door: no heights are passed and the geometry is not adjusted; only the catalogue,
    ''' the refresh and the recalculation apply.
    ''' </summary>
    Private Sub Ig1_Modifica_Porta(ByVal GUID As String, ByVal idDB As Integer) Handles ig1.Modifica_Porta
        On Error Resume Next
        Dim frm As New frmInserisciStrutturaIG
        frm.Livello = ig1.LivelloCorrente
        Strutture_DammiPorte(frm.cmbStruttura, progettoCorrente)
        frm.Struttura = ig1.StrutturaCorrente
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            AggiornaStrutture(False)
            ig1.Modifica_RipetiSuCollezione()
            ig1.Dispersioni_Calcola()
        Else
            ig1.Undo_KillLast()
        End If
        ig1.Aggiorna(False)
    End Sub

    ''' <summary>
    ''' Edits a vertical thermal bridge through the class field `frmPerPonte`, not through a local,
    ''' so the dialog instance stays reachable from other members of the class after this call.
    ''' </summary>
    Private Sub Ig1_Modifica_PonteV(ByVal GUID As String, ByVal idDB As Integer) Handles ig1.Modifica_PonteV
        On Error Resume Next
        frmPerPonte = New frmInserisciStrutturaIG
        frmPerPonte.Livello = ig1.LivelloCorrente

        Strutture_DammiPonti(frmPerPonte.cmbStruttura, progettoCorrente)
        ' The dialog receives the opaque structures that `ig1` reports as able to host a bridge,
        ' computed from the current structure.
        frmPerPonte.listStruttureOpache = ig1.Modifica_GetListaStruttureAssociabiliAPonte(ig1.StrutturaCorrente)


        frmPerPonte.Struttura = ig1.StrutturaCorrente
        If frmPerPonte.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ig1.Modifica_RipetiSuCollezione()
            ig1.Dispersioni_Calcola()
        Else
            ig1.Undo_KillLast()
        End If
        ig1.Aggiorna(False)
    End Sub

    ''' <summary>
    ''' Horizontal bridge: same flow as the vertical one, except that `Struttura` is assigned before
    ''' the list of associable opaque structures.
    ''' </summary>
    Private Sub Ig1_Modifica_PonteH(ByVal GUID As String, ByVal idDB As Integer) Handles ig1.Modifica_PonteH
        On Error Resume Next
        frmPerPonte = New frmInserisciStrutturaIG
        frmPerPonte.Livello = ig1.LivelloCorrente

        Strutture_DammiPonti(frmPerPonte.cmbStruttura, progettoCorrente)
        frmPerPonte.Struttura = ig1.StrutturaCorrente
        frmPerPonte.listStruttureOpache = ig1.Modifica_GetListaStruttureAssociabiliAPonte(ig1.StrutturaCorrente)
        If frmPerPonte.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ig1.Modifica_RipetiSuCollezione()
            ig1.Dispersioni_Calcola()
        Else
            ig1.Undo_KillLast()
        End If
        ig1.Aggiorna(False)
    End Sub

    ''' <summary>
    ''' Edits a roof: `CalcolaGamma` and `CalcolaBeta(True)` run on the current structure before it
    ''' is handed to the dialog, so the form starts from freshly computed values.
    ''' </summary>
    Private Sub Ig1_Modifica_Copertura(ByVal GUID As String, ByVal idDB As Integer) Handles ig1.Modifica_Copertura
        On Error Resume Next
        Dim frm As New frmInserisciStrutturaIG
        frm.Livello = ig1.LivelloCorrente
        Strutture_DammiSoffittiCoperture(frm.cmbStruttura, progettoCorrente)
        ig1.StrutturaCorrente.CalcolaGamma()
        ig1.StrutturaCorrente.CalcolaBeta(True)
        frm.Struttura = ig1.StrutturaCorrente
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ig1.Modifica_RipetiSuCollezione()
            ig1.Dispersioni_Calcola()
        Else
            ig1.Undo_KillLast()
        End If
        ig1.Aggiorna(False)
    End Sub

    ''' <summary>
    ''' Edits a glazed roof: same flow as a window, with the combo filled from the window catalogue.
    ''' </summary>
    Private Sub Ig1_Modifica_CoperturaVetrata(ByVal GUID As String, ByVal idDB As Integer) Handles ig1.Modifica_CoperturaVetrata
        On Error Resume Next
        Dim frm As New frmInserisciStrutturaIG
        frm.Livello = ig1.LivelloCorrente
        Strutture_DammiFinestre(frm.cmbStruttura, progettoCorrente)
        frm.Struttura = ig1.StrutturaCorrente
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            AggiornaStrutture(False)
            ig1.Modifica_RipetiSuCollezione()
            ig1.Dispersioni_Calcola()
        Else
            ig1.Undo_KillLast()
        End If
        ig1.Aggiorna(False)
    End Sub

    ''' <summary>
    ''' Builds the list of room names: every structure on every level whose `Tipo` equals
    ''' `fld_GUIDApporti` adds its `Codice`, then each unheated zone of the project adds its name.
    ''' Duplicates are kept.
    ''' </summary>
    Private Function ListaDeiLocali() As List(Of String)
        On Error Resume Next
        Dim lst As New List(Of String)

        For i As Integer = 0 To ig1.pEdificio.Livelli.Count - 1
            For k As Integer = 0 To ig1.pEdificio.Livelli(i).Strutture.Count - 1
                If ig1.pEdificio.Livelli(i).Strutture(k).Tipo = fld_GUIDApporti Then
                    lst.Add(ig1.pEdificio.Livelli(i).Strutture(k).Codice)
                End If
            Next
        Next

        ' The zone array is read from index 1 to `gb_numZoneNon`, so index 0 is never read; a
        ' count of 0 adds nothing.
        For k As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numZoneNon
            lst.Add(progettoCorrente.IstanzaProprieta.gb_ZoneNon(k).Nome)
        Next

        Return lst
    End Function

    ''' <summary>
    ''' Edits a room: groups are harmonized first, then `frmLocale` receives the names of the other
    ''' rooms and zones together with the room's current data, style and fill.
    ''' </summary>
    Private Sub Ig1_Modifica_Locale(ByVal GUID As String, ByVal idDB As Integer) Handles ig1.Modifica_Locale
        On Error Resume Next
        ClGlobal.edificio.ArmonizzaGruppi()
        Dim lst As New List(Of String)
        lst = ListaDeiLocali()
        ' The room's own code is removed from the list, so the form only sees the names of the
        ' other rooms; `List.Remove` drops just the first match.
        lst.Remove(ig1.StrutturaCorrente.Codice)
        Dim frm As New frmLocale(Me.foldertemp, progettoCorrente, lst)
        frm.Struttura = ig1.StrutturaCorrente
        frm.chkUsatoRegol.Checked = ig1.StrutturaCorrente.LocaleOccupatoRegolarmente
        frm.idLocale = ig1.StrutturaCorrente.idLocale
        frm.cmbLocale.Text = ig1.StrutturaCorrente.Codice

        frm.idZona = ig1.StrutturaCorrente.idZona
        frm.Colore = ig1.StrutturaCorrente.Grafica.Linea.Color
        frm.Spessore = ig1.StrutturaCorrente.Grafica.Linea.Width

        ' The polygon area is taken as an absolute value because its sign depends on vertex order;
        ' it is shown with two decimals.
        frm.txtArea.Text = Math.Abs(ig1.StrutturaCorrente.Grafica.GetPoligono(0, 0, New System.Drawing.RectangleF(), False, False).GetArea()).ToString("0.00")
        frm.txthNetta.Text = ig1.StrutturaCorrente.H.ToString("0.00")
        frm.txtHsopra.Text = ig1.StrutturaCorrente.deltaHSopra.ToString("0.00")
        frm.txtHsotto.Text = ig1.StrutturaCorrente.deltaHSotto.ToString("0.00")
        ' A solid brush sets the `Solido` flag and a placeholder hatch style; a hatch brush passes
        ' its foreground colour and style instead.
        If TypeOf (ig1.StrutturaCorrente.Grafica.BrushInterno) Is System.Drawing.SolidBrush Then
            frm.ColoreFill = CType(ig1.StrutturaCorrente.Grafica.BrushInterno, System.Drawing.SolidBrush).Color
            frm.TipoFill = System.Drawing.Drawing2D.HatchStyle.Shingle : frm.CtrColore1.Solido = True
        Else
            frm.ColoreFill = CType(ig1.StrutturaCorrente.Grafica.BrushInterno, System.Drawing.Drawing2D.HatchBrush).ForegroundColor
            frm.TipoFill = CType(ig1.StrutturaCorrente.Grafica.BrushInterno, System.Drawing.Drawing2D.HatchBrush).HatchStyle
        End If

        frm.chkSoffitto.Tag = "A" : frm.chkSoffitto.Enabled = False : frm.chkPavimento.Enabled = False

        frm.SetGruppo(ig1.StrutturaCorrente.Grafica.Gruppo)

        ' The zone combo is selected by matching each item's `ID` with `idZona`; when no item
        ' matches, the selection is left as it was.
        frm.cmbUnità.SelectedIndex = frm.idUnità
        For i As Integer = 0 To frm.cmbZona.Items.Count - 1
            Dim itm As clElementoComboZona = frm.cmbZona.Items(i)
            If itm.ID = frm.idZona Then frm.cmbZona.SelectedIndex = i : Exit For
        Next

        frm.cmbLocale.Text = ig1.StrutturaCorrente.Codice

        'Nascondo i controlli che non servono
        frm.chkSoffitto.Visible = False : frm.chkPavimento.Visible = False : frm.cmbSoffitto.Visible = False : frm.cmbPavimento.Visible = False
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' On OK the zone link is updated through `ig1` first, then the room's flags, heights,
            ' code, line, group, zone and fill are copied back from the form.
            ig1.Modifica_Update_Locale(GUID, frm.GUIDZona, "", "")

            ig1.StrutturaCorrente.LocaleOccupatoRegolarmente = frm.chkUsatoRegol.Checked

            ' Heights are parsed with `CType`; text that cannot be parsed is skipped by `Resume
            ' Next`, leaving the previous value in place.
            ig1.StrutturaCorrente.deltaHSotto = CType(frm.txtHsotto.Text, Double)
            ig1.StrutturaCorrente.deltaHSopra = CType(frm.txtHsopra.Text, Double)
            ig1.StrutturaCorrente.Codice = frm.cmbLocale.Text

            'Evito che ci inseriscano degli apostrofi, che non sono graditi dalle query SQL
            ig1.StrutturaCorrente.Codice = ig1.StrutturaCorrente.Codice.Replace("'", "´")

            ' The line is replaced with a new pen built from the chosen colour and thickness.
            ig1.StrutturaCorrente.Grafica.Linea = New System.Drawing.Pen(frm.Colore, frm.Spessore)
            ig1.StrutturaCorrente.Grafica.Gruppo = frm.GetGruppo()

            ig1.StrutturaCorrente.idZona = frm.idZona
            If frm.CtrColore1.Solido = True Then
                ig1.StrutturaCorrente.Grafica.CreaBrushSolido(frm.ColoreFill)
            Else
                ig1.StrutturaCorrente.Grafica.CreaBrushHatch(frm.ColoreFill, frm.TipoFill)
            End If

            ' Unlike the structural edits, a room edit only repeats the change on the collection
            ' and does not call `Dispersioni_Calcola`.
            ig1.Modifica_RipetiSuCollezione()
        Else
            ig1.Undo_KillLast()
        End If
        ig1.Aggiorna(False)
    End Sub

    Private Sub Ig1_Modifica_Finestra(ByVal GUID As String, ByVal idDB As Integer) Handles ig1.Modifica_Finestra
        On Error Resume Next
        Dim frm As New frmInserisciStrutturaIG
        frm.Livello = ig1.LivelloCorrente
        Strutture_DammiFinestre(frm.cmbStruttura, progettoCorrente)
        frm.Struttura = ig1.StrutturaCorrente
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            AggiornaStrutture(False)
            ig1.Modifica_RipetiSuCollezione()
            ig1.Dispersioni_Calcola()
        Else
            ig1.Undo_KillLast()
        End If
        ig1.Aggiorna(False)
    End Sub

    ''' <summary>
    ''' Edits a photovoltaic panel. Autosave is suspended while the dialog is open, but only when
    ''' the parent form is `frmTermolog`; because `Resume Next` carries on past failures, the
    ''' re-enable at the end is still reached.
    ''' </summary>
    Private Sub Ig1_Modifica_PannelloFoto(ByVal GUID As String, ByVal idDB As Integer) Handles ig1.Modifica_PannelloFoto
        On Error Resume Next

        'HACK, PER EVITARE LO SPECIAL CASE DEL GUI HANDLER
        If TypeOf (Me.ParentForm) Is frmTermolog Then
            CType(Me.ParentForm, frmTermolog).IO_AutoSave_InibisciTemporaneo(True)  'disabilito autosave
        End If
        'END_HACK

        Dim frm As New frmInserisciPannello
        frm.GUID_SolareFotovoltaico = ig1.StrutturaCorrente.GUID_Fotovoltaico


        frm.Grafico = True
        'Carico il pannello del DB non di IG
        Dim NomeFile As String = Archivi.Solare.NomiFile.nomeFileSlrY_2012(Archivi.ClGlobal.folderTemp, ig1.StrutturaCorrente.GUID_Fotovoltaico, "STATODIFATTO")
        Dim statoPannello As New Archivi.Solare.clSolarePhv(NomeFile, ClGlobal.File_DB, Archivi.ClGlobal.folderTemp, True, True)
        statoPannello.Carica()

        ' When the panel takes azimuth and tilt from the drawing, the dialog gets the rotation
        ' angle as tilt and `Gamma` as azimuth; otherwise it gets the values stored with the
        ' panel.
        If statoPannello.AzimutInclinazioneInputGrafico Then
            frm.Inclinazione = ig1.StrutturaCorrente.Grafica.AngoloRotazione
            frm.Azimut = ig1.StrutturaCorrente.Gamma
        Else
            frm.Inclinazione = statoPannello.Inclinazione
            frm.Azimut = statoPannello.Azimut
        End If


        ' The drawn polygon is treated as a projection, and dividing by the cosine of the tilt
        ' gives the sloped area. Example: 10 m² at 30° gives 10 / 0.866 ≈ 11.55 m².
        Dim cos As Double = 1
        If ig1.StrutturaCorrente.Grafica.AngoloRotazione <> 0 Then cos = Math.Cos(Math.PI * ig1.StrutturaCorrente.Grafica.AngoloRotazione / 180)
        ' At 90° or 270° the floating cosine is not exactly zero, so the `Mod 180 = 90` test also
        ' forces the divisor to 1, avoiding a huge area.
        If cos = 0 OrElse Math.Abs(ig1.StrutturaCorrente.Grafica.AngoloRotazione) Mod 180 = 90 Then cos = 1
        frm.AreaDisponibile = Math.Abs(ig1.StrutturaCorrente.Grafica.GetPoligono(0, 0, New System.Drawing.RectangleF(), False, False).GetArea) / cos
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' On OK the chosen tilt goes back into the rotation angle, and the panel's name and
            ' plant GUID are copied from the intervention control.
            ig1.StrutturaCorrente.Grafica.AngoloRotazione = frm.Inclinazione
            ig1.StrutturaCorrente.Nome = frm.CtrIntervento_SolareFotovoltaico1.Nome
            ig1.StrutturaCorrente.GUID_Fotovoltaico = frm.CtrIntervento_SolareFotovoltaico1.GUIDImpianto
            ig1.Modifica_RipetiSuCollezione()
        Else
            ig1.Undo_KillLast()
        End If
        ig1.Aggiorna(False)

        'HACK, PER EVITARE LO SPECIAL CASE DEL GUI HANDLER
        If TypeOf (Me.ParentForm) Is frmTermolog Then
            CType(Me.ParentForm, frmTermolog).IO_AutoSave_InibisciTemporaneo(False) 'abilito autosave
        End If
        'END_HACK
    End Sub

    ''' <summary>
    ''' Edits a solar thermal panel with the same autosave suspension, state loading and area rule
    ''' as the photovoltaic handler; only the name is written back.
    ''' </summary>
    Private Sub Ig1_Modifica_PannelloTermo(ByVal GUID As String, ByVal idDB As Integer) Handles ig1.Modifica_PannelloTermo
        On Error Resume Next

        'HACK, PER EVITARE LO SPECIAL CASE DEL GUI HANDLER
        If TypeOf (Me.ParentForm) Is frmTermolog Then
            CType(Me.ParentForm, frmTermolog).IO_AutoSave_InibisciTemporaneo(True)  'disabilito autosave
        End If
        'END_HACK

        Dim frm As New frmInserisciPannelloSolare
        frm.GUID_SolareTermico = ig1.StrutturaCorrente.GUID_Termico
        Dim NomeFile As String = Archivi.Solare.NomiFile.nomeFileSlrX_2012(Archivi.ClGlobal.folderTemp, ig1.StrutturaCorrente.GUID_Termico, "STATODIFATTO")
        Dim statoPannello As New Archivi.Solare.clSolare(NomeFile, ClGlobal.File_DB, Archivi.ClGlobal.folderTemp, True, True, False, True)
        statoPannello.Carica(True)

        If statoPannello.AzimutInclinazioneInputGrafico Then
            frm.Inclinazione = ig1.StrutturaCorrente.Grafica.AngoloRotazione
            frm.Azimut = ig1.StrutturaCorrente.Gamma
        Else
            frm.Inclinazione = statoPannello.Inclinazione
            frm.Azimut = statoPannello.Azimut
        End If

        Dim cos As Double = 1
        If ig1.StrutturaCorrente.Grafica.AngoloRotazione <> 0 Then cos = Math.Cos(Math.PI * ig1.StrutturaCorrente.Grafica.AngoloRotazione / 180)
        If cos = 0 OrElse Math.Abs(ig1.StrutturaCorrente.Grafica.AngoloRotazione) Mod 180 = 90 Then cos = 1
        frm.AreaDisponibile = Math.Abs(ig1.StrutturaCorrente.Grafica.GetPoligono(0, 0, New System.Drawing.RectangleF(), False, False).GetArea) / cos
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ig1.StrutturaCorrente.Grafica.AngoloRotazione = frm.Inclinazione
            ig1.StrutturaCorrente.Nome = frm.CtrIntervento_SolareTermico1.txtNome.Text
            ig1.Modifica_RipetiSuCollezione()
        Else
            ig1.Undo_KillLast()
        End If
        ig1.Aggiorna(False)

        'HACK, PER EVITARE LO SPECIAL CASE DEL GUI HANDLER
        If TypeOf (Me.ParentForm) Is frmTermolog Then
            CType(Me.ParentForm, frmTermolog).IO_AutoSave_InibisciTemporaneo(False) 'abilito autosave
        End If
        'END_HACK
    End Sub

    ''' <summary>
    ''' Edits a horizontal emission terminal; no catalogue is loaded into the dialog's combo.
    ''' </summary>
    Private Sub Ig1_Modifica_TerminaleEmissioneH(ByVal GUID As String, ByVal idDB As Integer) Handles ig1.Modifica_TerminaleEmissioneH
        On Error Resume Next
        Dim frm As New frmInserisciStrutturaIG
        frm.Livello = ig1.LivelloCorrente
        frm.Struttura = ig1.StrutturaCorrente

        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            AggiornaStrutture(False)
            ig1.Modifica_RipetiSuCollezione()
            ig1.Dispersioni_Calcola()
        Else
            ig1.Undo_KillLast()
        End If
        ig1.Aggiorna(False)
    End Sub

    ''' <summary>
    ''' Edits a floor using the floor catalogue.
    ''' </summary>
    Private Sub Ig1_Modifica_Pavimento(ByVal GUID As String, ByVal idDB As Integer) Handles ig1.Modifica_Pavimento
        On Error Resume Next
        Dim frm As New frmInserisciStrutturaIG
        frm.Livello = ig1.LivelloCorrente
        Strutture_DammiPavimenti(frm.cmbStruttura, progettoCorrente)
        frm.Struttura = ig1.StrutturaCorrente

        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            AggiornaStrutture(False)
            ig1.Modifica_RipetiSuCollezione()
            ig1.Dispersioni_Calcola()
        Else
            ig1.Undo_KillLast()
        End If
        ig1.Aggiorna(False)
    End Sub

    ''' <summary>
    ''' Re-raises the editor's selection event to this control's container.
    ''' </summary>
    Private Sub Ig1_Selezione_Strutture(ByVal Cosa As E_TIPO) Handles ig1.Selezione_Strutture
        RaiseEvent SelezionaStrutture(Cosa)
    End Sub

    ''' <summary>
    ''' Re-raises the editor's mode change to this control's container.
    ''' </summary>
    Private Sub Ig1_Cambiato_Modo(ByVal NuovoModo As TERMOLOG.IG.IG.E_MODO) Handles ig1.Cambiato_Modo
        RaiseEvent Cambiato_Modo(NuovoModo)
    End Sub

    ''' <summary>
    ''' Edits a floor on ground, also using the floor catalogue.
    ''' </summary>
    Private Sub Ig1_Modifica_PavimentoSuTerreno(ByVal GUID As String, ByVal idDB As Integer) Handles ig1.Modifica_PavimentoSuTerreno
        On Error Resume Next
        Dim frm As New frmInserisciStrutturaIG
        frm.Livello = ig1.LivelloCorrente
        Strutture_DammiPavimenti(frm.cmbStruttura, progettoCorrente)
        frm.Struttura = ig1.StrutturaCorrente
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            AggiornaStrutture(False)
            ig1.Modifica_RipetiSuCollezione()
            ig1.Dispersioni_Calcola()
        Else
            ig1.Undo_KillLast()
        End If
        ig1.Aggiorna(False)
    End Sub

    ''' <summary>
    ''' Opens `frmOstacolo` in the mode matching the structure type (obstacle, tree, pillar or
    ''' parapet); the `False` argument is passed the same way for all four.
    ''' </summary>
    Private Sub Ig1_Modifica_Ostacolo(ByVal GUID As String, ByVal idDB As Integer) Handles ig1.Modifica_Ostacolo
        On Error Resume Next
        Dim frm As IG.frmOstacolo = Nothing
        Select Case ig1.StrutturaCorrente.Tipo
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.OSTACOLO
                frm = New IG.frmOstacolo(frmOstacolo.E_MODO_FRMOSTACOLO.OSTACOLO, False)
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.ALBERO
                frm = New IG.frmOstacolo(frmOstacolo.E_MODO_FRMOSTACOLO.ALBERO, False)
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PILASTRO
                frm = New IG.frmOstacolo(frmOstacolo.E_MODO_FRMOSTACOLO.PILASTRO, False)
            Case Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PARAPETTO
                frm = New IG.frmOstacolo(frmOstacolo.E_MODO_FRMOSTACOLO.PARAPETTO, False)
        End Select

        ' `New_Load` is called after `Struttura` is assigned, so the form loads from the current
        ' structure; `Modifica` then marks the dialog as an edit.
        frm.Struttura = ig1.StrutturaCorrente
        frm.New_Load()
        frm.Modifica = True

        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Obstacles only repeat the edit on the collection; no dispersion recalculation
            ' follows.
            ig1.Modifica_RipetiSuCollezione()
        Else
            ig1.Undo_KillLast()
        End If
        ig1.Aggiorna(False)
    End Sub

    ''' <summary>
    ''' Edits a ceiling using the ceiling and roof catalogue.
    ''' </summary>
    Private Sub Ig1_Modifica_Soffitto(ByVal GUID As String, ByVal idDB As Integer) Handles ig1.Modifica_Soffitto
        On Error Resume Next
        Dim frm As New frmInserisciStrutturaIG
        frm.Livello = ig1.LivelloCorrente
        Strutture_DammiSoffittiCoperture(frm.cmbStruttura, progettoCorrente)
        frm.Struttura = ig1.StrutturaCorrente
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            AggiornaStrutture(False)
            ig1.Modifica_RipetiSuCollezione()
            ig1.Dispersioni_Calcola()
        Else
            ig1.Undo_KillLast()
        End If
        ig1.Aggiorna(False)
    End Sub

    ''' <summary>
    ''' Completes a newly drawn unheated zone: the dialog starts from the current line style, fill
    ''' and group, and shows the drawn area with two decimals.
    ''' </summary>
    Private Sub Ig1_Add_ZoneNonRiscaldate(ByVal GUID As String, ByVal Area As System.Single, ByVal Altezza As Single) Handles ig1.Add_ZoneNonRiscaldate
        On Error Resume Next
        Dim frm As New frmQualeZonaNON

        frm.Colore = ig1.StrutturaCorrente.Grafica.Linea.Color
        frm.Spessore = ig1.StrutturaCorrente.Grafica.Linea.Width
        frm.txtArea.Text = Area.ToString("0.00")
        If TypeOf (ig1.StrutturaCorrente.Grafica.BrushInterno) Is System.Drawing.SolidBrush Then
            frm.ColoreFill = CType(ig1.StrutturaCorrente.Grafica.BrushInterno, System.Drawing.SolidBrush).Color
            frm.TipoFill = System.Drawing.Drawing2D.HatchStyle.Shingle : frm.CtrColore1.Solido = True
        Else
            frm.ColoreFill = CType(ig1.StrutturaCorrente.Grafica.BrushInterno, System.Drawing.Drawing2D.HatchBrush).ForegroundColor
            frm.TipoFill = CType(ig1.StrutturaCorrente.Grafica.BrushInterno, System.Drawing.Drawing2D.HatchBrush).HatchStyle
        End If

        frm.SetGruppo(ig1.StrutturaCorrente.Grafica.Gruppo)

        ' The dialog is owned by the form that hosts this control.
        If frm.ShowDialog(Me.FindForm) = Windows.Forms.DialogResult.OK Then
            ' On OK the zone link is updated, the code is fixed to `"IG_ZNR"`, style and group are
            ' copied back, and the shared zone and structure data are refreshed.
            ig1.Modifica_Update_ZonaNON(GUID, frm.GUIDZona, "", "")
            ig1.StrutturaCorrente.Codice = "IG_ZNR" 'ZONE_NON_RISCALDATE
            ig1.StrutturaCorrente.Grafica.Linea = New System.Drawing.Pen(frm.Colore, frm.Spessore)
            ig1.StrutturaCorrente.idZona = frm.idZona
            ig1.StrutturaCorrente.Grafica.Gruppo = frm.GetGruppo

            If frm.CtrColore1.Solido = True Then
                ig1.StrutturaCorrente.Grafica.CreaBrushSolido(frm.ColoreFill)
            Else
                ig1.StrutturaCorrente.Grafica.CreaBrushHatch(frm.ColoreFill, frm.TipoFill)
            End If
            Archivi.clDati.AggiornaDati_Comune_Zone_Strutture(foldertemp, progettoCorrente, True)
        Else
            ' Cancel deletes the just-drawn structure by its GUID and returns the editor to
            ' selection mode, rather than calling `Undo_KillLast`. Neither branch redraws through
            ' `Aggiorna`.
            ig1.IG_Kill_Struttura(GUID)
            ig1.Modo_Cambia(TERMOLOG.IG.IG.E_MODO.E_SELEZIONA)
        End If
    End Sub

#End Region

End Class
