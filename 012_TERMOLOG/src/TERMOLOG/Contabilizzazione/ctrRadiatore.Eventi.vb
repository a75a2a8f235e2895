' Event handlers for a radiator editing control: they rebuild dependent choices, swap explanatory
' pictures and toggle field visibility, and most value changes end in a call to Calcola so
' computed results track the inputs. The selected condominium in ilCondo supplies the normative
' used to choose pictures and the building, apartment and room tree walked by the bulk-setting
' buttons. Those buttons map each click to one of the Imposta_ methods with an E_IMPOSTA scope and
' a progress bar. Most handlers start with On Error Resume Next, so a failing statement is skipped
' and the handler carries on to its next line.
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti.Conversioni
Imports RensaTra.Controlli

Namespace TERMOLOG.Contabilizzazione
  Partial Public Class ctrRadiatore
    Inherits System.Windows.Forms.UserControl

    Public Delegate Sub RegistratoEventHandler(ByVal guid As String)

    ''' <summary>
    ''' Scope handed to the Imposta_ methods; each group of buttons has one button per member.
    ''' </summary>
    Public Enum E_IMPOSTA
      CONDOMINIO
      EDIFICIO
      APPARTAMENTO
    End Enum

    ''' <summary>
    ''' Rebuilds the diameter list for the chosen material: COMPOSITO gets inch sizes, while NESSUNO
    ''' and RAME share the same four numeric sizes. Any other index leaves the list empty.
    ''' </summary>
    Private Sub cmbMaterialeTuboValvola_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMaterialeTuboValvola.SelectedIndexChanged
      On Error Resume Next

      cmbDiametroTuboValvola.Items.Clear()
      Select Case cmbMaterialeTuboValvola.SelectedIndex
        Case Archivi.Contabilizzazione.Radiatore.E_MATERIALETUBOVALVOLA.COMPOSITO
          cmbDiametroTuboValvola.Items.Add("3/8""")
          cmbDiametroTuboValvola.Items.Add("1/2""")
          cmbDiametroTuboValvola.Items.Add("3/4""")
          cmbDiametroTuboValvola.Items.Add("1""")

        Case Archivi.Contabilizzazione.Radiatore.E_MATERIALETUBOVALVOLA.NESSUNO, Archivi.Contabilizzazione.Radiatore.E_MATERIALETUBOVALVOLA.RAME
          cmbDiametroTuboValvola.Items.Add("10")
          cmbDiametroTuboValvola.Items.Add("12")
          cmbDiametroTuboValvola.Items.Add("14")
          cmbDiametroTuboValvola.Items.Add("16")

      End Select
      ' Clear left the selection at -1, so selecting the first entry raises SelectedIndexChanged
      ' on the valve diameter combo, and its handler below runs Calcola.
      cmbDiametroTuboValvola.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Has no On Error statement, so an exception from SistemaCtrRadiatori reaches the caller.
    ''' </summary>
    Private Sub cmbMetodoCalcolo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMetodoCalcolo.SelectedIndexChanged
      SistemaCtrRadiatori()
    End Sub

    ''' <summary>
    ''' One handler for all these inputs; Validated fires once focus leaves a box that passed
    ''' validation, so Calcola runs once per edit rather than once per keystroke.
    ''' </summary>
    Private Sub txta_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txta.Validated, txtb.Validated, txtc.Validated, txtLunghezzaTuboValvola.Validated, txtLunghezzaTuboDetentore.Validated, txtCoeff442.Validated, txtQn.Validated, txtEsp.Validated, txtCoeffDim.Validated, txtcDim.Validated, txtbDim.Validated, txtaDim.Validated, txtCodice.Validated, txtRip_Perc.Validated
      On Error Resume Next

      Calcola()
    End Sub

    Private Sub txtNumElem_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumElem.Validated
      On Error Resume Next
      Calcola()
    End Sub

    Private Sub cmbTipoRadiatoreDim_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTipoRadiatoreDim.SelectedIndexChanged
      On Error Resume Next

      ' Without a condominium the normative is unknown, so neither the picture nor the calculation
      ' is updated.
      If ilCondo Is Nothing Then Exit Sub

      ' Under UNI_DIN every group starts one index earlier than under the other normative. For
      ' example, index 4 shows E under UNI_DIN but ABCD otherwise, and index 14 matches only the
      ' non-UNI_DIN list. Indices outside the listed ranges leave the current picture unchanged.
      If ilCondo.Normativa = Archivi.Contabilizzazione.Condominio.E_NORMATIVA.UNI_DIN Then
        Select Case cmbTipoRadiatoreDim.SelectedIndex
          Case 0 To 3
            pctTipologia.Image = Archivi.My.Resources.ABCD
          Case 4
            pctTipologia.Image = Archivi.My.Resources.E
          Case 5 To 6
            pctTipologia.Image = Archivi.My.Resources.FG
          Case 7 To 9
            pctTipologia.Image = Archivi.My.Resources.HIL
          Case 10 To 12
            pctTipologia.Image = Archivi.My.Resources.MNO
          Case 13
            pctTipologia.Image = Archivi.My.Resources.P
        End Select
      Else
        Select Case cmbTipoRadiatoreDim.SelectedIndex
          Case 0 To 4
            pctTipologia.Image = Archivi.My.Resources.ABCD
          Case 5
            pctTipologia.Image = Archivi.My.Resources.E
          Case 6 To 7
            pctTipologia.Image = Archivi.My.Resources.FG
          Case 8 To 10
            pctTipologia.Image = Archivi.My.Resources.HIL
          Case 11 To 13
            pctTipologia.Image = Archivi.My.Resources.MNO
          Case 14
            pctTipologia.Image = Archivi.My.Resources.P
        End Select
      End If
      Calcola()
    End Sub

    Private Sub PictureBox1_Paint1(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctRip_Montaggio.Paint
      On Error Resume Next
      ' Width and height minus one keep the right and bottom edges of the silver border inside the
      ' client area.
      e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Me.pctRip_Montaggio.Width - 1, Me.pctRip_Montaggio.Height - 1)
    End Sub

    Private Sub cmbRip_Installazione_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRip_Installazione.SelectedIndexChanged
      On Error Resume Next
      Select Case Me.cmbRip_Installazione.SelectedIndex
        Case Archivi.Contabilizzazione.Radiatore.E_RIP_INSTALLAZIONE.NON_DEFINITA
          Me.pctRip_Montaggio.Image = My.Resources.misure1

        Case Archivi.Contabilizzazione.Radiatore.E_RIP_INSTALLAZIONE.INFERIORE_AL_CENTRO
          Me.pctRip_Montaggio.Image = My.Resources.misure2

        Case Archivi.Contabilizzazione.Radiatore.E_RIP_INSTALLAZIONE.INFERIORE_AL_CENTRO_DX
          Me.pctRip_Montaggio.Image = My.Resources.misure2_dx

        Case Archivi.Contabilizzazione.Radiatore.E_RIP_INSTALLAZIONE.INFERIORE_SUL_LATO
          Me.pctRip_Montaggio.Image = My.Resources.misure3

        ' SUPERIORE_ALLA_MEDIA and FINO_ALLA_META both show misure4.
        Case Archivi.Contabilizzazione.Radiatore.E_RIP_INSTALLAZIONE.SUPERIORE_ALLA_MEDIA
          Me.pctRip_Montaggio.Image = My.Resources.misure4

        Case Archivi.Contabilizzazione.Radiatore.E_RIP_INSTALLAZIONE.FINO_ALLA_META
          Me.pctRip_Montaggio.Image = My.Resources.misure4

      End Select
      ' The distance and height inputs, with their labels, appear only for indices above 0. Both
      ' index 0 and no selection (-1) hide them.
      Me.lblRip_Dis.Visible = (Me.cmbRip_Installazione.SelectedIndex > 0)
      Me.lblRip_Distmm.Visible = Me.lblRip_Dis.Visible
      Me.txtRip_Dis.Visible = Me.lblRip_Dis.Visible
      Me.lblRip_H.Visible = Me.lblRip_Dis.Visible
      Me.txtRip_h.Visible = Me.lblRip_Dis.Visible
      Me.lblRip_hmm.Visible = Me.lblRip_Dis.Visible
    End Sub

    Private Sub chkScaldasalviette_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkScaldasalviette.CheckedChanged
      On Error Resume Next
      ' A towel warmer is a single piece, so the element count is forced to 1. Setting Value does
      ' not raise Validated, so this handler recalculates itself.
      If Me.chkScaldasalviette.Checked Then
        Me.txtNumElem.Value = 1D
        Calcola()
      End If
      ' Unchecking re-enables the element count but keeps the value 1 set earlier.
      Me.txtNumElem.Enabled = Not Me.chkScaldasalviette.Checked
    End Sub

    Private Sub KeyPress_NumericTextBox2(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTestina_Altezza.KeyPress, txtTestina_Distanza.KeyPress
      'manage the dot/comma according to Windows regional settings
      On Error Resume Next
      ' 46 and 44 are the character codes of '.' and ','.
      If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then 'dot or comma pressed
        ' The number 1.1 is converted to text with the current culture, so its second character is
        ' the local separator. For example, it becomes "1,1" under Italian settings, giving ",".
        Dim decimalSeparator As String = Mid(1.1, 2, 1) 'get decimal separator for the current locale
        If Not e.KeyChar.ToString().Equals(decimalSeparator) Then
          e.KeyChar = CChar(decimalSeparator)
        End If
      End If

      ' The Boolean result sets Handled; True discards the key before it reaches the box.
      e.Handled = txtNumbersWithDecimalOnly(e.KeyChar, DirectCast(sender, TextBox).Text, Trim(Sep_Dec))

    End Sub

    Private Sub cmbTestina_Montaggio_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTestina_Montaggio.SelectedIndexChanged
      On Error Resume Next

      ' Distance and height can be edited only when a mounting other than index 0 is chosen.
      txtTestina_Distanza.Enabled = Me.cmbTestina_Montaggio.SelectedIndex > 0
      txtTestina_Altezza.Enabled = Me.cmbTestina_Montaggio.SelectedIndex > 0

    End Sub

    ''' <summary>
    ''' Also runs when the material handler repopulates and reselects the valve diameter list.
    ''' </summary>
    Private Sub cmbDiametroTuboDetentore_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDiametroTuboDetentore.SelectedIndexChanged, cmbDiametroTuboValvola.SelectedIndexChanged
      On Error Resume Next
      Calcola()
    End Sub

    Private Sub btn_Imposta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRadiatore_Imposta_Condominio.Click, btnRadiatore_Imposta_Edificio.Click, btnRadiatore_Imposta_Appartamento.Click, btnValvolaTermostatica_Imposta_Condominio.Click, btnValvolaTermostatica_Imposta_Edificio.Click, btnValvolaTermostatica_Imposta_Appartamento.Click, btnRipartitore_Imposta_Condominio.Click, btnRipartitore_Imposta_Edificio.Click, btnRipartitore_Imposta_Appartamento.Click, btnDetentore_Imposta_Condominio.Click, btnDetentore_Imposta_Edificio.Click, btnDetentore_Imposta_Appartamento.Click, btnRadiatore10200_Imposta_Condominio.Click, btnRadiatore10200_Imposta_Edificio.Click, btnRadiatore10200_Imposta_Appartamento.Click
      On Error Resume Next

      Me.Cursor = Cursors.WaitCursor
      Using f As New frmStatus
        f.Stato = "Impostazione dati"
        ' Sizes the progress bar as the total radiator count over every room of every apartment of
        ' every building. Maximum is added to, so the total is counted on top of whatever value
        ' frmStatus starts with.
        For Each edificio As Archivi.Contabilizzazione.Edificio In ilCondo.Edifici
          For Each appartamento As Archivi.Contabilizzazione.Appartamento In edificio.Appartamenti
            For Each ambiente As Archivi.Contabilizzazione.Ambiente In appartamento.Ambienti
              f.Maximum += ambiente.Radiatori.Count
            Next
          Next
        Next

        f.Show()
        ' Select Case True compares the sender by reference with each button in turn and runs only
        ' the first match.
        Select Case True
          Case sender Is Me.btnRadiatore_Imposta_Condominio
            Imposta_Radiatore(E_IMPOSTA.CONDOMINIO, f.GetProgressBar)
          Case sender Is Me.btnRadiatore_Imposta_Edificio
            Imposta_Radiatore(E_IMPOSTA.EDIFICIO, f.GetProgressBar())
          Case sender Is Me.btnRadiatore_Imposta_Appartamento
            Imposta_Radiatore(E_IMPOSTA.APPARTAMENTO, f.GetProgressBar)

          Case sender Is Me.btnRadiatore10200_Imposta_Condominio
            Imposta_Radiatore10200(E_IMPOSTA.CONDOMINIO, f.GetProgressBar)
          Case sender Is Me.btnRadiatore10200_Imposta_Edificio
            Imposta_Radiatore10200(E_IMPOSTA.EDIFICIO, f.GetProgressBar())
          Case sender Is Me.btnRadiatore10200_Imposta_Appartamento
            Imposta_Radiatore10200(E_IMPOSTA.APPARTAMENTO, f.GetProgressBar)

          Case sender Is Me.btnRipartitore_Imposta_Condominio
            Imposta_Ripartitore(E_IMPOSTA.CONDOMINIO, f.GetProgressBar)
          Case sender Is Me.btnRipartitore_Imposta_Edificio
            Imposta_Ripartitore(E_IMPOSTA.EDIFICIO, f.GetProgressBar())
          Case sender Is Me.btnRipartitore_Imposta_Appartamento
            Imposta_Ripartitore(E_IMPOSTA.APPARTAMENTO, f.GetProgressBar)

          Case sender Is Me.btnValvolaTermostatica_Imposta_Condominio
            Imposta_ValvolaTermostatica(E_IMPOSTA.CONDOMINIO, f.GetProgressBar)
          Case sender Is Me.btnValvolaTermostatica_Imposta_Edificio
            Imposta_ValvolaTermostatica(E_IMPOSTA.EDIFICIO, f.GetProgressBar())
          Case sender Is Me.btnValvolaTermostatica_Imposta_Appartamento
            Imposta_ValvolaTermostatica(E_IMPOSTA.APPARTAMENTO, f.GetProgressBar)

          Case sender Is Me.btnDetentore_Imposta_Condominio
            Imposta_detentore(E_IMPOSTA.CONDOMINIO, f.GetProgressBar)
          Case sender Is Me.btnDetentore_Imposta_Edificio
            Imposta_detentore(E_IMPOSTA.EDIFICIO, f.GetProgressBar())
          Case sender Is Me.btnDetentore_Imposta_Appartamento
            Imposta_detentore(E_IMPOSTA.APPARTAMENTO, f.GetProgressBar)

        End Select
        ' Hidden and closed before the Using block disposes the form.
        f.Hide()
        f.Close()
      End Using

      ' Because errors are skipped, this line is still reached after a failure in the loops, so
      ' the wait cursor is always restored.
      Me.Cursor = Cursors.Default

    End Sub

    Private Sub cmbRadiatore_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lookupRipartitore.KeyDown
      On Error Resume Next
      If e.KeyCode = Keys.Delete Then
        ' Pressing Delete clears the lookup's selection by setting SelectedItem to Nothing.
        DirectCast(sender, DevComponents.DotNetBar.Controls.ComboBoxEx).SelectedItem = Nothing
      End If

    End Sub

    Private Sub lookupRadiatore_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lookupRadiatore.ValueChanged
      On Error Resume Next

      ' While dataListener reports suspension, the handler returns at once, so neither the fields
      ' nor the cursor change.
      If dataListener.IsSospeso Then Exit Sub
      Me.Cursor = Cursors.WaitCursor
      Dim radiatoreScelto As clRadiatore = Me.lookupRadiatore.RadiatoreSelezionato

      ' Copies the catalogue radiator's coefficients into the inputs in the order written here. If
      ' no radiator is selected, each assignment fails and is skipped, and the code still reaches
      ' Calcola and the cursor reset.
      txta.Value = radiatoreScelto.c
      txtb.Value = radiatoreScelto.a
      txtc.Value = radiatoreScelto.d
      txtEsp.Value = radiatoreScelto.n
      txtQn.Value = radiatoreScelto.Qn
      ' Setting Checked raises CheckedChanged only when the value actually changes; when it turns
      ' on, that handler forces one element and calculates.
      chkScaldasalviette.Checked = radiatoreScelto.PezzoUnico
      ' Calcola runs here after all catalogue values are in place (the towel-warmer handler may have run it too).
      Calcola()
      ' Restores the cursor set to WaitCursor at the start of the handler.
      Me.Cursor = Cursors.Default
    End Sub

  End Class
End Namespace
