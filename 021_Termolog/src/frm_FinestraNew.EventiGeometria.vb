' Event handlers for a form that edits a window or door fixture, covering its outline geometry,
' mobile shading, single or double frame, naming and coding on save, and cover image. Most
' handlers copy control values into `istanzaFinestra` and rerun the matching calculation, either
' `DaFormAIstanza_e_Calcola_Geometria(primoSecondo)` or `DaFormAIstanza_e_Calcola_Rs`. The shared
' flag `mantieniValori` stays True while the form sets values itself. During that time
' `cmbFormaSopraluce_SelectedIndexChanged` does nothing and the checkbox handlers do not write
' into the instance. A control `Tag` set to "A", or any non-empty `Tag` on `cmbTipoGeometria`,
' marks a change made from code and stops the handler after its visual updates. `Option Compare
' Text` makes these `Tag` string comparisons case-insensitive.
Option Compare Text

Imports RensaTra.Archivi
Imports RensaTra.Termolog
Imports RensaTra.Controlli

Imports TERMOLOG.Strumenti.Programma

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Computi
Imports System.Data.SqlServerCe
Imports System.Math
Imports System.Diagnostics
Imports System.Security.Policy

Imports System.Drawing.Drawing2D

Imports TERMOLOG.WordProcessor
Imports DevComponents.DotNetBar
Imports System.IO
Imports System.Windows.Forms

Partial Public Class frm_FinestraNew
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Checking the box hides the shading panels and the remove button, and disables the summer
    ''' control. The stored ratios are then either neutralised or restored from the last snapshot,
    ''' and the schedule and tau are refreshed.
    ''' </summary>
    Private Sub chkSenzaSchermatureMobili_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkSenzaSchermatureMobili.CheckedChanged
        On Error Resume Next

        Me.Panel_SchermaturaAltro.Visible = Not (Me.chkSenzaSchermatureMobili.Checked)
        Me.Panel_SchermaturaTenda.Visible = Not (Me.chkSenzaSchermatureMobili.Checked)
        Me.butRimuoviSchermatura.Visible = Not (Me.chkSenzaSchermatureMobili.Checked)
        If ctrFinestreEstivo1 IsNot Nothing Then ctrFinestreEstivo1.Enabled = Not (Me.chkSenzaSchermatureMobili.Checked)

        ' A Tag of "A" means the checkbox was set from code, so only the visibility above changes.
        ' The stored ratios, the schedule and `CalcolaTau` are all left untouched.
        If Me.chkSenzaSchermatureMobili.Tag = "A" Then Exit Sub

        If Me.chkSenzaSchermatureMobili.Checked Then
            ' With no mobile shading, all three shaded-to-unshaded ratios are written as 1, which
            ' the "#,##0.00" format shows as 1.00 or 1,00 depending on culture.
            Me.txtggl_sh_SU_ggl.Text = Format(1, "#,##0.00")
            Me.txtggl_sh_b.Text = Format(1, "#,##0.00")
            Me.txtggl_sh_d.Text = Format(1, "#,##0.00")
        Else

            ' `Calcolo` passes `txtUg.Value` to the shading calculations, so an empty Ug is set to
            ' 0 before the restore and the calculation run.
            If Me.txtUg.Value Is Nothing Then Me.txtUg.Value = 0
            ' Puts back the shading settings that were encoded into `LAST_testoSchermatureMobili`,
            ' so unchecking the box brings back the user's previous choices.
            Me.decodificaTestoSchermature(Me.LAST_testoSchermatureMobili)

            ' Recomputes the ratios from the restored controls. The snapshot is then re-encoded so
            ' a later modification check compares against these restored values.
            Calcolo()

            'per controllo modifica
            Me.LAST_testoSchermatureMobili = codificaTestoSchermature()


        End If
        ' The automatic schedule is rebuilt only while mobile shading is active.
        If Not (Me.chkSenzaSchermatureMobili.Checked) Then Schedule_Automatico()
        Me.CalcolaTau(False)

    End Sub

    ''' <summary>
    ''' Fills the shading ratio fields from the shading type. Index 0 gives one ratio, computed from
    ''' three combo indices. Any other index gives the pair b and d, returned ByRef into the two
    ''' locals. If a calculation call raises, execution continues, and the zero-initialised locals
    ''' are shown as 0.00.
    ''' </summary>
    Public Sub Calcolo()
        On Error Resume Next
        Dim ris As Object
        Dim Ggl_sh_d As Double
        Dim Ggl_sh_b As Double

        If cmbTipoSchermaturaSolare.SelectedIndex = 0 Then ''tenda
            ris = Archivi.Elementi.Finestra.Calcola_ggl_sh_su_ggl(Me.cmbTipoTenda.SelectedIndex, Me.cmbTrasmissione.SelectedIndex, cmbPosizioneTenda.SelectedIndex)
            Me.txtggl_sh_SU_ggl.Text = Format(ris, "#,##0.00")

        Else ''mobile

            If RadioRicavati.Checked = True Then
                ' Derived mode works from combo indices, Ug and the normal g-value. The Boolean
                ' argument is True only when the shading type index is 1.
                Archivi.Elementi.Finestra.Calcola_ggl_sh_Ricavati(cmbPosizioneSchermatura.SelectedIndex, cmbTrasparenza.SelectedIndex, cmbColore.SelectedIndex, cmbTipoSchermaturaSolare.SelectedIndex = 1,
                                                                  Me.txtUg.Value,
                                                                  Me.txtg_gl_n.Text,
                                                                  Ggl_sh_b, Ggl_sh_d)

            Else 'txtTau_e_b
                ' User mode instead takes the transmission, reflection and absorption values typed
                ' for b and d, along with Ug and the normal g-value.
                Archivi.Elementi.Finestra.Calcola_ggl_sh_Utente(cmbPosizioneSchermatura.SelectedIndex, Me.txtTau_e_b.Text, Me.txtTau_e_d.Text, Me.txtRo_e_b.Text, Me.txtRo_e_d.Text,
                                                                Me.txtAlfa_e_b.Text, Me.txtAlfa_e_d.Text, Me.txtUg.Value,
                                                                Me.txtg_gl_n.Text, Ggl_sh_b, Ggl_sh_d)
            End If

            Me.txtggl_sh_b.Text = Format(Ggl_sh_b, "#,##0.00")
            Me.txtggl_sh_d.Text = Format(Ggl_sh_d, "#,##0.00")

        End If

    End Sub

    ''' <summary>
    ''' Turns every shape button image off, lights the one for the selected index, and fills in
    ''' defaults for invalid dimensions. It then adjusts borders, repaints and recalculates the
    ''' geometry. Index 10 also forces `txtAltezza2` to 30, and this happens before the Tag check,
    ''' so it applies even when the index is set from code.
    ''' </summary>
    Private Sub cmbTipoGeometria_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoGeometria.SelectedIndexChanged
        On Error Resume Next
        Me.ButRettangolo.Image = My.Resources.serr_quadrato_off
        Me.ButTrapezioSimm.Image = My.Resources.serr_trapezioSimm_off
        Me.ButTrapezio.Image = My.Resources.serr_trapezio_off
        Me.ButTriangolo.Image = My.Resources.serr_triangolo_off
        Me.ButArcoTriangolare.Image = My.Resources.serr_arciTriangolare_off
        Me.ButPoligono.Image = My.Resources.serr_poligonale_off
        Me.ButCerchio.Image = My.Resources.serr_cerchio_off
        Me.ButEllisse.Image = My.Resources.serr_ellisse_off
        Me.ButOvale.Image = My.Resources.serr_ovale_off
        Me.ButArcoATuttoSesto.Image = My.Resources.serr_arco_off
        Me.ButArcoSestoAcuto.Image = My.Resources.serr_arcoAcuto_off
        Me.ButValoriUtente.Image = My.Resources.serr_utente_off

        Me.chkFinestraComplessa.Enabled = Me.cmbTipoGeometria.SelectedIndex = 0

        Me.TableLayoutSopraSotto.Visible = True
        Select Case Me.cmbTipoGeometria.SelectedIndex
            Case 0 : Me.ButRettangolo.Image = My.Resources.serr_quadrato_on
            Case 1 : Me.ButTrapezioSimm.Image = My.Resources.serr_trapezioSimm_on
            Case 2 : Me.ButTrapezio.Image = My.Resources.serr_trapezio_on
            Case 3 : Me.ButTriangolo.Image = My.Resources.serr_triangolo_on
            Case 4 : Me.ButPoligono.Image = My.Resources.serr_poligonale_on
            Case 5 : Me.ButCerchio.Image = My.Resources.serr_cerchio_on
            Case 6 : Me.ButEllisse.Image = My.Resources.serr_ellisse_on
            Case 7 : Me.ButOvale.Image = My.Resources.serr_ovale_on
            Case 8 : Me.ButArcoATuttoSesto.Image = My.Resources.serr_arco_on
            Case 9 : Me.ButArcoSestoAcuto.Image = My.Resources.serr_arcoAcuto_on
            Case 10 : Me.ButArcoSestoRibassato.Image = My.Resources._12_finestra : Me.txtAltezza2.Text = "30"
            Case 11 : Me.ButArcoTriangolare.Image = My.Resources.serr_arciTriangolare_on
            ' Index 12 is the user-values mode. It expands the info panel and hides the layout for
            ' the top and bottom lights.
            Case 12 : Me.ButValoriUtente.Image = My.Resources.serr_utente_off : ExpPanelInfo.Expanded = True
                Me.TableLayoutSopraSotto.Visible = False

        End Select

        If Me.cmbTipoGeometria.SelectedIndex > 0 Then
            Me.chkFinestraComplessa.Checked = False
        Else
            Me.chkFinestraComplessa.Checked = True
        End If

        ' se l'utente mi chiama da codice per azzerare la now verrà mandato questo evento che non deve andare
        ' ignorare quindi il reset
        If Me.cmbTipoGeometria.Tag <> "" Then Exit Sub

        ' se non sono stati selezionati i valori azzero tutto

        Me.mantieniValori = True


        ' `mantieniValori` is held True while the defaults below are written, so handlers that
        ' check the flag ignore these edits. `OrElse` short-circuits, so the numeric comparison
        ' runs only on numeric text. For example, "abc" fails `IsNumeric` and becomes "100", and
        ' "-5" passes `IsNumeric` but fails the positive check, so it also becomes "100".
        If Me.txtLarghezza.Text = "" OrElse IsNumeric(Me.txtLarghezza.Text) = False OrElse Me.txtLarghezza.Text <= 0 Then Me.txtLarghezza.Text = "100"

        If Me.txtLarghezza2.Text = "" OrElse IsNumeric(Me.txtLarghezza2.Text) = False OrElse Me.txtLarghezza2.Text <= 0 Then Me.txtLarghezza2.Text = "70"

        If Me.txtAltezza.Text = "" OrElse IsNumeric(Me.txtAltezza.Text) = False OrElse Me.txtAltezza.Text <= 0 Then Me.txtAltezza.Text = "200"

        If Me.txtAltezza2.Text = "" OrElse IsNumeric(Me.txtAltezza2.Text) = False OrElse Me.txtAltezza2.Text <= 0 Then Me.txtAltezza2.Text = "80"

        If Me.txtSpessInf.Text = "" OrElse IsNumeric(Me.txtSpessInf.Text) = False OrElse Me.txtSpessInf.Text <= 0 Then Me.txtSpessInf.Text = "10"
        If Me.txtSpessSup.Text = "" OrElse IsNumeric(Me.txtSpessSup.Text) = False OrElse Me.txtSpessSup.Text <= 0 Then Me.txtSpessSup.Text = "10"
        If Me.txtSpessLatDestro.Text = "" OrElse IsNumeric(Me.txtSpessLatDestro.Text) = False OrElse Me.txtSpessLatDestro.Text <= 0 Then Me.txtSpessLatDestro.Text = "10"
        If Me.txtSpessLatSinistro.Text = "" OrElse IsNumeric(Me.txtSpessLatSinistro.Text) = False OrElse Me.txtSpessLatSinistro.Text <= 0 Then Me.txtSpessLatSinistro.Text = "10"

        ' The top and bottom light fields get defaults only when their option is checked: height
        ' 30, thickness 2 and lambda 0.15.
        If Me.chkSopraluce.Checked Then
            If Me.txtAltezzaSopraluce.Text = "" OrElse IsNumeric(Me.txtAltezzaSopraluce.Text) = False OrElse Me.txtAltezzaSopraluce.Text <= 0 Then Me.txtAltezzaSopraluce.Text = "30"
        End If

        If Me.chkSottoluce.Checked Then
            If Me.txtAltezzaSottoluce.Text = "" OrElse IsNumeric(Me.txtAltezzaSottoluce.Text) = False OrElse Me.txtAltezzaSottoluce.Text <= 0 Then Me.txtAltezzaSottoluce.Text = "30"
        End If

        If Me.chkSopraluce.Checked Then
            If Me.txtSpessoreSopraluce.Text = "" OrElse IsNumeric(Me.txtSpessoreSopraluce.Text) = False OrElse Me.txtSpessoreSopraluce.Text <= 0 Then Me.txtSpessoreSopraluce.Text = "2"
        End If

        If Me.chkSottoluce.Checked Then
            If Me.txtSpessoreSottoluce.Text = "" OrElse IsNumeric(Me.txtSpessoreSottoluce.Text) = False OrElse Me.txtSpessoreSottoluce.Text <= 0 Then Me.txtSpessoreSottoluce.Text = "2"
        End If

        If Me.chkSopraluce.Checked Then
            ' The default 0.15 is written with the current culture's decimal separator.
            If Me.txtLambdaSopraluce.Text = "" OrElse IsNumeric(Me.txtLambdaSopraluce.Text) = False OrElse Me.txtLambdaSopraluce.Text <= 0 Then Me.txtLambdaSopraluce.Text = CStr(0.15)
        End If

        If Me.chkSottoluce.Checked Then
            If Me.txtLambdaSottoluce.Text = "" OrElse IsNumeric(Me.txtLambdaSottoluce.Text) = False OrElse Me.txtLambdaSottoluce.Text <= 0 Then Me.txtLambdaSottoluce.Text = CStr(0.15)
        End If

        Geometria_NascondiControlli()

        ' In user-values mode (index 12), the area and glazed-perimeter boxes get a 3D border.
        ' These are the boxes whose `TextChanged` triggers a recalculation in that mode. In every
        ' other mode they are flat.
        If Me.cmbTipoGeometria.SelectedIndex = 12 Then
            Me.txtAreaTelaio.BorderStyle = BorderStyle.Fixed3D : Me.txtAreaVetro.BorderStyle = BorderStyle.Fixed3D : txtLunghSupVetrata.BorderStyle = BorderStyle.Fixed3D
            Me.txtAreaTotale.BorderStyle = BorderStyle.Fixed3D

        Else
            Me.txtAreaTelaio.BorderStyle = BorderStyle.None : Me.txtAreaVetro.BorderStyle = BorderStyle.None : txtLunghSupVetrata.BorderStyle = BorderStyle.None
            Me.txtAreaTotale.BorderStyle = BorderStyle.None
        End If

        ' Invalidating the picture box schedules `PictureGeometria_Paint`, which redraws the
        ' shape. The flag is cleared first so that the final recalculation and any later handlers
        ' run normally.
        Me.PictureGeometria.Invalidate()
        Me.mantieniValori = False

        Me.DaFormAIstanza_e_Calcola_Geometria(Me.primoSecondo)
    End Sub

    ''' <summary>
    ''' Returns at once while the form is setting values itself. Otherwise it resets non-positive
    ''' top and bottom light heights to 30 and recalculates. There is no `IsNumeric` guard here, so
    ''' empty text makes the comparison raise; `On Error Resume Next` then skips that assignment.
    ''' </summary>
    Private Sub cmbFormaSopraluce_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbFormaSopraluce.SelectedIndexChanged
        On Error Resume Next

        If Me.mantieniValori = True Then Exit Sub

        Me.mantieniValori = True

        If Me.txtAltezzaSopraluce.Text <= 0 Then Me.txtAltezzaSopraluce.Text = "30"

        If Me.txtAltezzaSottoluce.Text <= 0 Then Me.txtAltezzaSottoluce.Text = "30"

        Me.mantieniValori = False

        Me.DaFormAIstanza_e_Calcola_Geometria(Me.primoSecondo)
    End Sub
    ''' <summary>
    ''' Shared by the three area and perimeter boxes. Typed values matter only in user-values mode,
    ''' so other geometries ignore these edits.
    ''' </summary>
    Private Sub txtAreaTelaio_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAreaVetro.TextChanged, txtAreaTelaio.TextChanged, txtLunghSupVetrata.TextChanged
        On Error Resume Next
        If Me.cmbTipoGeometria.SelectedIndex = 12 Then
            Me.DaFormAIstanza_e_Calcola_Geometria(Me.primoSecondo)
        End If
    End Sub
    Private Sub txtNumLati_ValueChanged(sender As Object, e As System.EventArgs) Handles txtNumLati.ValueChanged
        Me.DaFormAIstanza_e_Calcola_Geometria(Me.primoSecondo)
    End Sub


    ''' <summary>
    ''' `siTrasm` is written only on a user change, not while `mantieniValori` is set. The Uprima
    ''' box and its labels are enabled only while the option is checked.
    ''' </summary>
    Private Sub chkTrasmittanzaSerramento_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkTrasmittanzaSerramento.CheckedChanged
        On Error Resume Next
        If Me.istanzaFinestra Is Nothing Then Exit Sub
        If Not (Me.mantieniValori) Then
            Me.istanzaFinestra.siTrasm = Me.chkTrasmittanzaSerramento.Checked
        End If
        Me.SistemaPannelloUlimite()
        Me.AggiornaVerificaTrasmittanza()
        Me.txtboxUprima.Enabled = Me.chkTrasmittanzaSerramento.Checked
        Me.LabelUprima.Enabled = Me.chkTrasmittanzaSerramento.Checked
        Me.LabelUprimaW.Enabled = Me.chkTrasmittanzaSerramento.Checked
    End Sub

    ''' <summary>
    ''' Disabling the checkbox also disables the Uprima box and its labels, so they cannot stay
    ''' editable while the option itself is locked.
    ''' </summary>
    Private Sub chkTrasmittanzaSerramento_EnabledChanged(sender As Object, e As System.EventArgs) Handles chkTrasmittanzaSerramento.EnabledChanged


        Me.txtboxUprima.Enabled = Me.chkTrasmittanzaSerramento.Enabled
        Me.LabelUprima.Enabled = Me.chkTrasmittanzaSerramento.Enabled
        Me.LabelUprimaW.Enabled = Me.chkTrasmittanzaSerramento.Enabled
    End Sub

    ''' <summary>
    ''' When the corrected Uw is non-zero, a confirmation is required and only an OK result
    ''' continues. If reading Uw raises, `uw` stays 0 and no question is asked. Setting
    ''' `IDStruttura` to 0 makes the next save a new record.
    ''' </summary>
    Private Sub btnNUOVO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        On Error Resume Next

        Dim uw As Single = txtUw_corretta.TextBox.Value
        If uw <> 0 Then
            Dim mbresult As DialogResult = New RensaTra.Controlli.LogicalMsgBox(My.Resources.Vuoi_abbandonare_la_finestra_c, "Si", "No", 0).ShowDialog(Me)
            If mbresult <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End If


        Me.IDStruttura = 0
        MostraFinestra()
        Me.selezionaTab(0)

        ' The g-value, Psi and Uf are recomputed on the new instance before the modified flag and
        ' the listener are cleared, so the fresh form does not count as edited.
        Me.istanzaFinestra.Calcola_g_gl_n(Me.primoSecondo)
        Me.istanzaFinestra.Calcola_Psi_g(Me.primoSecondo)
        Me.istanzaFinestra.Calcola_Uf(Me.primoSecondo)

        Me.pModificato = False

        Me.dataListener.ResetListener()

        Me.txtNome.Focus()

    End Sub
    Private Sub butElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butElimina.Click

        Me.Elimina(True)

    End Sub

    ''' <summary>
    ''' Both radio buttons share this handler, so one switch runs it twice, once for the radio that
    ''' unchecks and once for the one that checks. Emissivity can be chosen only for treated glass.
    ''' </summary>
    Private Sub RadioTrattateENon_CheckedChanged(sender As Object, e As System.EventArgs) Handles RadioTrattate.CheckedChanged, RadioNonTrattate.CheckedChanged
        On Error Resume Next
        Me.cmbEmissivitaRs.Enabled = Me.RadioTrattate.Checked
        Me.DaFormAIstanza_e_Calcola_Rs()
    End Sub

    Private Sub cmbSpessoreIntercapedine_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSpessoreIntercapedine.SelectedIndexChanged
        Me.DaFormAIstanza_e_Calcola_Rs()
    End Sub
    Private Sub cmbEmissivitaRs_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbEmissivitaRs.SelectedIndexChanged
        Me.DaFormAIstanza_e_Calcola_Rs()
    End Sub

    Private Sub PictureGeometria_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureGeometria.Paint
        On Error Resume Next
        Me.disegnaFinestra(e.Graphics, Me.PictureGeometria)
    End Sub

    ''' <summary>
    ''' `pctImmagine.Tag` holds the cover image file path. When it is empty, the window drawing is
    ''' painted instead. This drawing comes before `On Error Resume Next`, so that statement does
    ''' not cover errors raised here. The silver border is drawn in both cases.
    ''' </summary>
    Private Sub pctImmagine_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles pctImmagine.Paint

        If Me.pctImmagine.Tag = "" Then
            Me.disegnaFinestra(e.Graphics, Me.pctImmagine)
        End If

        On Error Resume Next
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Me.pctImmagine.ClientSize.Width - 1, Me.pctImmagine.ClientSize.Height - 1)

    End Sub
    ''' <summary>
    ''' The schedule panel appears only for projects that are not certification-only and only when
    ''' one of the two enablement checks passes. The copy button is disabled while working on the
    ''' archive.
    ''' </summary>
    Private Sub frm_Finestra_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        On Error Resume Next

        If progettoCorrente.SoloCERTIFICAZIONE = False Then
            If AbilitazioneCache.Cache.AbilitatoDiagnosi(True) OrElse AbilitazioneCache.Cache.AbilitatoMotoreDinamico(True) Then
                Me.ExpandablePanelSchedule_Uso.Visible = True
            End If
        End If



        Me.btnCopiaSupVetrata.Enabled = Me.LavoroSuArchivio = False

        ' A duplicate or an improved copy gets a name suffix and ID 0, so saving creates a new
        ' record instead of overwriting the source.
        If Me.DevoDuplicare Then
            Me.txtNome.Text = Me.txtNome.Text & My.Resources._DUPLICATA
            IDStruttura = 0
        ElseIf Me.DevoMigliorare Then
            Me.txtNome.Text = Me.txtNome.Text & " " & My.Resources._MIGLIORATA
            IDStruttura = 0
        End If
        Me.txtNome.Focus()

        Me.PictureGeometria.Refresh()


        ' Cleared last so that the name suffix and the refresh above do not mark the form as
        ' modified.
        Me.pModificato = False
        Me.dataListener.ResetListener()

    End Sub
    ''' <summary>
    ''' For a new record with no name, the name template is expanded and offered in an `InputBox`,
    ''' and the result is trimmed. Cancelling the `InputBox` returns an empty string. A missing code
    ''' is generated, and saving is then delegated to the `cmdRegistra` click.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next

        If IDStruttura = 0 Then

            If String.IsNullOrEmpty(Me.txtNome.Text) Then

                Me.txtNome.Text = CalcolaNome(opzioniGenerali.strutture.serramenti_nome)

                Me.txtNome.Text = Trim(InputBox(My.Resources.Digita_il_nome_della_finestra, My.Resources.Nuovo, Me.txtNome.Text))

            End If
            If Me.txtCodice.Text = "" Then
                Me.txtCodice.Text = Me.calcolaCodice()
            End If

        End If

        Me.cmdRegistra.RaiseClick()

    End Sub
    ''' <summary>
    ''' Fills `lC` with the existing names from the database and passes them to the shared overload
    ''' together with the code template from the general options.
    ''' </summary>
    Private Function calcolaCodice() As String
        On Error Resume Next

        Dim lC As List(Of String) = Nothing
        Archivi.Elementi.clCollezioneFinestre.GetListaNomi(Me.nomeDb, False, Nothing, lC)
        calcolaCodice = calcolaCodice(opzioniGenerali.strutture.serramenti_codice, lC)

    End Function

    ''' <summary>
    ''' Replaces the placeholders [l], [h] and [verso] with the width, the height and the direction
    ''' text. For example, "F [l]x[h]" with width 100 and height 200 gives "F 100x200".
    ''' </summary>
    Public Function CalcolaNome(ByVal radice As String) As String


        Dim nome As String = radice.Replace("[l]", Me.txtLarghezza.Text)

        nome = nome.Replace("[h]", Me.txtAltezza.Text)

        nome = nome.Replace("[verso]", Me.cmbDisperdeVerso.Text)

        Return nome
    End Function

    ''' <summary>
    ''' The first placeholder found, checked in the order [n1] to [n4], sets the digit padding and
    ''' is replaced by [n]. Numbers 1 to 10000 are then tried, and the first result not already in
    ''' the list is returned. For example, "SER-[n3]" with "SER-001" and "SER-002" taken gives
    ''' "SER-003".
    ''' </summary>
    Public Shared Function calcolaCodice(ByVal radice As String, ByVal listoneCodici As List(Of String)) As String
        On Error Resume Next

        calcolaCodice = String.Empty

        Dim formato As String = "0"

        Select Case True

            Case radice.Contains("[n1]")
                radice = radice.Replace("[n1]", "[n]")
                formato = "0"
            Case radice.Contains("[n2]")
                radice = radice.Replace("[n2]", "[n]")
                formato = "00"
            Case radice.Contains("[n3]")
                radice = radice.Replace("[n3]", "[n]")
                formato = "000"
            Case radice.Contains("[n4]")
                radice = radice.Replace("[n4]", "[n]")
                formato = "0000"
        End Select

        ' A template with no placeholder yields the template itself on the first pass. If every
        ' candidate is taken, the loop ends holding the candidate for 10000.
        For num As Integer = 1 To 10000
            calcolaCodice = radice.Replace("[n]", CStr(num.ToString(formato)))
            If listoneCodici.Contains(calcolaCodice) = False Then Exit For
        Next
    End Function

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub


    Private Sub txtNome_TextChanged(sender As Object, e As EventArgs) Handles txtNome.TextChanged
        On Error Resume Next

        ' The title joins the single or double label, the name, the direction text and a closing
        ' bracket. `IIf` evaluates both resource branches whichever is chosen.
        Me.Text = My.Resources.Serramento + IIf(Me.cmbTipo.SelectedIndex = 0, My.Resources.singolo, My.Resources.doppio) + Me.txtNome.Text + My.Resources._verso1 + cmbDisperdeVerso.Text + "]"


    End Sub

    Private Sub Checkprf_CheckedChanged(sender As Object, e As EventArgs) Handles Checkprf.CheckedChanged
        On Error Resume Next

        If Me.istanzaFinestra Is Nothing Then Exit Sub

        ' Like `siTrasm`, the favourite flag is written only on a user change, not while the form
        ' is loading values.
        If Not (Me.mantieniValori) Then
            Me.istanzaFinestra.Preferito = Checkprf.Checked()
        End If


    End Sub

    Private Sub btnColore_Click(sender As Object, e As EventArgs) Handles btnColore.Click
        On Error Resume Next
        Using cDialog As New System.Windows.Forms.ColorDialog()

            ' The dialog starts on the current button colour. Cancelling leaves the colour
            ' unchanged.
            cDialog.Color = Me.btnColore.BackColor
            If cDialog.ShowDialog() = DialogResult.OK Then


                Me.btnColore.BackColor = cDialog.Color

            End If

        End Using


    End Sub

    Private Sub btnModifica_Copertina_Click(sender As Object, e As EventArgs) Handles btnModifica_Copertina.Click
        On Error Resume Next

        ' `Process.Start` opens the stored cover file with its associated program. The form is
        ' marked modified even when the file is missing.
        If IO.File.Exists(Me.pctImmagine.Tag) Then
            Process.Start(Me.pctImmagine.Tag)
        Else
            Dim msb As New LogicalMsgBox(My.Resources.Il_file_richiesto_non_esiste0, 0)
            msb.SoloOk()
            msb.ShowDialog(Me)

        End If

        pModificato = True
    End Sub

    Private Sub btnEliminaCopertina_Click(sender As Object, e As EventArgs) Handles btnEliminaCopertina.Click


        ' Clearing the Tag makes `pctImmagine_Paint` fall back to drawing the window.
        Me.pctImmagine.Tag = ""
        Me.pctImmagine.Image = Nothing
        Immagine_Anteprima("")
        pModificato = True
    End Sub

    Private Sub btnNuova_copertina_Click(sender As Object, e As EventArgs) Handles btnNuova_copertina.Click
        Immagine_Chiedi()
        pModificato = True
    End Sub

    ''' <summary>
    ''' Index 1 means a double frame. It shows the second-frame and thermal-resistance panels, and
    ''' it always resets `primoSecondo` to True, the first frame. A Tag of "A" or a missing instance
    ''' stops the handler after the visibility changes.
    ''' </summary>
    Private Sub cmbTipo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged
        On Error Resume Next
        Dim ch As Boolean = False
        If Me.cmbTipo.SelectedIndex = 1 Then ch = True
        Me.primoSecondo = True
        Me.Panel6.Visible = ch
        Me.PanelRs.Visible = ch

        Me.ExpPanelResistenzaTermica.Visible = ch
        If Me.cmbTipo.Tag = "A" OrElse Me.istanzaFinestra Is Nothing Then Exit Sub

        ' `Doppio` is written only on a user change. Rs is recomputed only for double frames, and
        ' the U value and its check are refreshed in every case.
        If Not (Me.mantieniValori) Then Me.istanzaFinestra.Doppio = (Me.cmbTipo.SelectedIndex = 1)
        If Me.istanzaFinestra.Doppio Then

            Me.DaFormAIstanza_e_Calcola_Rs()

        End If


        Me.CalcoloU_AggiornaVerificaTrasmittanza()

        ' For a double frame, the section title names the frame selected by `primoSecondo`. A
        ' single frame gets the plain title.
        If ch Then
            If Me.primoSecondo Then
                Me.lblTitoloVetroTelaio.Text = "Vetro e telaio - Primo serramento"
            Else
                Me.lblTitoloVetroTelaio.Text = "Vetro e telaio - Secondo serramento"
            End If
        Else
            Me.lblTitoloVetroTelaio.Text = "Vetro e telaio"
        End If
    End Sub
End Class
