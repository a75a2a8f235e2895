' Edits the drawing attributes of one archive object held in oggetto, which are reached late-bound
' through its istanzaDisegno member, and also the pipe colour and thickness when the object is a
' clPannello. New_Load must be called after oggetto is assigned, because it runs Mostra, which
' copies the object's values into the controls while pEsci blocks any writing back. After that,
' almost every control change calls Registra, which copies all control values back to the object
' at once and raises Aggiorna so the host can redraw. Colour choices are kept in the buttons'
' BackColor, and Registra reads them from there as the stored values.
Imports System

Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG
Public Class ctrGraficaImpianti

    ''' <summary>
    ''' Raised after each write to the object, so a listener can redraw it.
    ''' </summary>
    Event Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Property Modificato As Boolean
    ''' <summary>
    ''' Starts True so that change events fired while the designer builds the controls, or while
    ''' Mostra fills them, never reach Registra and write half-loaded values back to the object.
    ''' </summary>
    Private pEsci As Boolean = True
    Public Property oggetto As Object

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()
    End Sub

    ''' <summary>
    ''' The dialog opens on the first pipe's colour, and the chosen colour goes straight to every
    ''' pipe. The button's BackColor then keeps that colour, and Registra reapplies it to all pipes
    ''' on later edits.
    ''' </summary>
    Private Sub btnColoreTubo_Click(sender As Object, e As EventArgs) Handles btnColoreTubo.Click
        On Error Resume Next
        ColorDialog1.Color = (CType(oggetto, TERMOLOG.Archivi.clPannello).Tubi(0).Colore)
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            For h = 0 To CType(oggetto, TERMOLOG.Archivi.clPannello).Tubi.Count - 1
                CType(oggetto, TERMOLOG.Archivi.clPannello).Tubi(h).Colore = ColorDialog1.Color
            Next
            btnColoreTubo.BackColor = ColorDialog1.Color
            RaiseEvent Aggiorna(Me, New System.EventArgs)
        End If
    End Sub

    Private Sub txtSTubo_ValueChanged(sender As Object, e As EventArgs) Handles txtSTubo.ValueChanged
        Registra()
    End Sub

    Private Sub chkTuboCurve_VisibleChanged(sender As Object, e As EventArgs) Handles chkTuboCurve.VisibleChanged
        Label11.Visible = chkTuboCurve.Visible
    End Sub

    ''' <summary>
    ''' Draws a silver rule along the top edge, inset 10 pixels on each side; for a width of 200 it
    ''' runs from x 10 to x 190 at y 0.
    ''' </summary>
    Private Sub GroupBox7_Paint(sender As Object, e As PaintEventArgs) Handles GroupBox7.Paint
        e.Graphics.DrawLine(Pens.Silver, 10, 0, Me.GroupBox7.Width - 10, 0)
    End Sub

    Private Sub txtSpostaCommentoX_ValueChanged(sender As Object, e As EventArgs) Handles txtSpostaCommentoX.ValueChanged
        Registra()
    End Sub

    Private Sub txtSpostaCommentoY_ValueChanged(sender As Object, e As EventArgs) Handles txtSpostaCommentoY.ValueChanged
        Registra()
    End Sub

    ''' <summary>
    ''' One handler serves the line thickness, comment line thickness and rotation controls.
    ''' </summary>
    Private Sub cmbSpessore_ValueChanged(sender As Object, e As EventArgs) Handles cmbSpessore.ValueChanged, cmbSpessoreLinea.ValueChanged, cmbRotazione.ValueChanged
        Registra()

    End Sub

    Private Sub txtPx_TextChanged(sender As Object, e As EventArgs) Handles txtPx.TextChanged
        Registra()
    End Sub

    Private Sub txtPy_TextChanged(sender As Object, e As EventArgs) Handles txtPy.TextChanged
        Registra()
    End Sub

    ''' <summary>
    ''' The comment line thickness and colour controls are shown only while the comment line is
    ''' switched on.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        On Error Resume Next
        Label12.Visible = CheckBox2.Checked
        cmbSpessoreLinea.Visible = CheckBox2.Checked
        Button2.Visible = CheckBox2.Checked
        Registra()
    End Sub

    Private Sub chkTuboCurve_CheckedChanged(sender As Object, e As EventArgs) Handles chkTuboCurve.CheckedChanged
        Registra()
    End Sub

    Private Sub chkBloccato_CheckedChanged(sender As Object, e As EventArgs) Handles chkBloccato.CheckedChanged
        Registra()
    End Sub

    Private Sub CheckBox10_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox10.CheckedChanged
        Registra()
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        Registra()
    End Sub

    Private Sub txtNote_TextChanged(sender As Object, e As EventArgs) Handles txtNote.TextChanged
        Registra()
    End Sub

    ''' <summary>
    ''' The font is written directly to the drawing instance, because Registra never copies a font.
    ''' The Registra call here also raises Aggiorna, so the event fires twice.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next
        FontDialog1.Font = oggetto.istanzadisegno.font
        If FontDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            oggetto.istanzadisegno.font = FontDialog1.Font
            Registra()
            RaiseEvent Aggiorna(Me, New System.EventArgs)
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error Resume Next
        ColorDialog1.Color = oggetto.istanzadisegno.colorelineacommento
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            oggetto.istanzadisegno.colorelineacommento = ColorDialog1.Color
            Button2.BackColor = ColorDialog1.Color
            Registra()
            RaiseEvent Aggiorna(Me, New System.EventArgs)
        End If
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        On Error Resume Next
        ColorDialog1.Color = oggetto.istanzadisegno.coloretesto
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            oggetto.istanzadisegno.coloretesto = ColorDialog1.Color
            Button6.BackColor = ColorDialog1.Color
            Registra()
            RaiseEvent Aggiorna(Me, New System.EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Picking an item inserts the text after its first colon at the note's caret, replacing any
    ''' selection; "A:B" gives InStr 2 and Mid from 3, so "B" is inserted. With no colon, InStr
    ''' returns 0 and the whole item is inserted.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        On Error Resume Next
        If pEsci Then GoTo uscita
        If ComboBox1.SelectedIndex = 0 Then GoTo uscita
        txtNote.SelectedText = Mid(ComboBox1.Text, InStr(ComboBox1.Text, ":") + 1)
        ' Going back to item 0 fires this handler again, but the index-0 test makes that second
        ' call exit at once.
        ComboBox1.SelectedIndex = 0
        Registra()
uscita:
    End Sub

    ''' <summary>
    ''' The fill colour is set on the object directly and kept in Button5.BackColor, which Registra
    ''' writes back unchanged on later edits.
    ''' </summary>
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        On Error Resume Next
        ColorDialog1.Color = oggetto.istanzadisegno.colore
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            oggetto.istanzadisegno.colore = ColorDialog1.Color
            Button5.BackColor = ColorDialog1.Color
            RaiseEvent Aggiorna(Me, New System.EventArgs)
        End If
    End Sub
    Private Sub InitForm()
    End Sub

    ''' <summary>
    ''' Called by the host once oggetto is set; until then pEsci stays True and no edit is saved.
    ''' </summary>
    Public Sub New_Load()
        Mostra()
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        pEsci = True
        ' Coordinates are shown as text with two decimals and digit grouping, and Registra parses
        ' that text back with CType to Single.
        txtPx.Text = Format(oggetto.istanzaDisegno.x, "#,##0.00")
        txtPy.Text = Format(oggetto.istanzaDisegno.y, "#,##0.00")
        cmbRotazione.Value = oggetto.istanzaDisegno.Rotazione
        chkBloccato.Checked = oggetto.istanzaDisegno.bloccato
        chkTuboCurve.Checked = oggetto.istanzadisegno.TubiSpline
        txtSpostaCommentoX.Value = Format(oggetto.istanzaDisegno.Commento_SpostaX, "#,##0.00")
        txtSpostaCommentoY.Value = Format(oggetto.istanzaDisegno.Commento_SpostaY, "#,##0.00")
        Button5.BackColor = oggetto.istanzadisegno.colore
        Button2.BackColor = oggetto.istanzadisegno.colorelineacommento
        CheckBox10.Checked = oggetto.istanzadisegno.nasconditesto
        txtNote.Text = CStr(oggetto.istanzaDisegno.commento)
        cmbSpessoreLinea.Value = oggetto.istanzaDisegno.SpessoreLineaCommento
        CheckBox2.Checked = oggetto.istanzaDisegno.lineacommento
        CheckBox1.Checked = oggetto.istanzaDisegno.RuotaCommento
        cmbSpessore.Value = oggetto.istanzaDisegno.spessorelinea
        Button6.BackColor = oggetto.istanzadisegno.coloretesto
        ' The curved-pipe option only applies to bridges and panels; Label11 follows its
        ' visibility through chkTuboCurve_VisibleChanged.
        chkTuboCurve.Visible = (oggetto.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.PONTE) Or (oggetto.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.PANNELLO)
        ' The pipe controls reflect the first pipe, since Registra keeps all pipes alike.
        If TypeOf oggetto Is TERMOLOG.Archivi.clPannello Then
            If CType(oggetto, TERMOLOG.Archivi.clPannello).Tubi.Count > 0 Then
                ColorDialog1.Color = (CType(oggetto, TERMOLOG.Archivi.clPannello).Tubi(0).Colore)
                btnColoreTubo.BackColor = ColorDialog1.Color
                txtSTubo.Value = CType(oggetto, TERMOLOG.Archivi.clPannello).Tubi(0).Spessore
            Else
                ' A panel with no pipes shows black and thickness 1, so the controls never keep
                ' values left over from an earlier object.
                ColorDialog1.Color = Color.Black
                btnColoreTubo.BackColor = Color.Black
                txtSTubo.Value = 1
            End If
            PanelSerpentina.Visible = True
        Else
            PanelSerpentina.Visible = False
        End If
        ' Cleared only after every control holds the object's values, so from here on any change
        ' is saved.
        pEsci = False
    End Sub

    ''' <summary>
    ''' Rewrites every field from the controls rather than only the one that changed, so the object
    ''' always matches the whole form. On Error Resume Next means a failed conversion leaves that
    ''' field as it was and the rest are still written.
    ''' </summary>
    Private Sub Registra()
        On Error Resume Next

        If pEsci Then GoTo uscita

        ' For panels the position text boxes are not written, so their typed coordinates never
        ' move the panel.
        If Not (oggetto.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.PANNELLO) Then
            oggetto.istanzaDisegno.x = CType(txtPx.Text, Single)
            oggetto.istanzaDisegno.y = CType(txtPy.Text, Single)
        End If
        oggetto.istanzaDisegno.Rotazione = cmbRotazione.Value
        oggetto.istanzaDisegno.Commento_SpostaX = txtSpostaCommentoX.Value
        oggetto.istanzaDisegno.Commento_SpostaY = txtSpostaCommentoY.Value
        oggetto.istanzaDisegno.commento = txtNote.Text
        oggetto.istanzadisegno.nasconditesto = (CheckBox10.Checked)
        oggetto.istanzaDisegno.SpessoreLineaCommento = cmbSpessoreLinea.Value
        oggetto.istanzaDisegno.lineacommento = CheckBox2.Checked
        oggetto.istanzaDisegno.RuotaCommento = CheckBox1.Checked
        oggetto.istanzaDisegno.spessorelinea = cmbSpessore.Value
        oggetto.istanzaDisegno.colore = Button5.BackColor
        oggetto.istanzadisegno.coloretesto = Button6.BackColor
        oggetto.istanzaDisegno.bloccato = chkBloccato.Checked
        oggetto.istanzaDisegno.tubispline = chkTuboCurve.Checked
        ' Every coil pipe gets the colour shown on the pipe colour button and the same thickness, so pipes
        ' edited one by one elsewhere are made uniform again.
        If TypeOf oggetto Is TERMOLOG.Archivi.clPannello Then
            For h = 0 To CType(oggetto, TERMOLOG.Archivi.clPannello).Tubi.Count - 1
                CType(oggetto, TERMOLOG.Archivi.clPannello).Tubi(h).Colore = btnColoreTubo.BackColor
                CType(oggetto, TERMOLOG.Archivi.clPannello).Tubi(h).Spessore = txtSTubo.Value
            Next
        End If
        RaiseEvent Aggiorna(Me, New System.EventArgs)
uscita:
    End Sub

End Class
End Namespace
