' Draws the floor form's transmittance check onto a Graphics surface and filters keystrokes in its
' numeric text boxes. Disegna clears the canvas and draws a border. When the transmittance
' checkbox is ticked, it compares pIstanzaStruVSTerr.Ub with the limit from
' CalcolaULimiteRispettoAllaForm and draws an icon, a verdict, and the check conditions
' (municipality, climate zone, year). A single keypress handler applies the same decimal-number
' rule to every listed text box.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Partial Friend Class frm_Pavimento
    Inherits RensaTra.LogicalForm

#Region "Variabili private"

    'project

#End Region

#Region "Routine di disegno"

    Private Sub Disegna(Canvas As Graphics)
        ' If any drawing step raises an error, that step is skipped and the remaining steps still
        ' run.
        On Error Resume Next

        'pulizia
        Canvas.Clear(Color.White)

        Dim y As Single, x As Single

        Dim MyStringFormat As New StringFormat
        MyStringFormat.Alignment = StringAlignment.Near

        Dim f As New System.Drawing.Font("Tahoma", 8, FontStyle.Regular)

        Dim t As String
        Dim b As SolidBrush

        'bordino
        Dim r As New Rectangle(0, 0, PanelVerifiche.Width - 1, PanelVerifiche.Height - 1)
        Canvas.DrawRectangle(Pens.Silver, r)

        x = 10
        y = 6
        ' Text starts at 50 so it clears the 32-pixel icon drawn at x 10, which ends at 42.
        Dim x_text As Single = 50

        'corrente
        If chkTrasmittanza.Checked Then
            Dim uMax As Double = pIstanzaStruVSTerr.Ub
            Dim uLimit As Double = CalcolaULimiteRispettoAllaForm()

            If Programma.VersioneDEMO Then
                t = My.Resources.Trasmittanza_Demo
                Canvas.DrawImage(My.Resources.verifica_32, New Rectangle(CInt(x), CInt(y), 32, 32))
                b = New SolidBrush(Color.Black)
                Canvas.DrawString(t, f, b, x_text, y, MyStringFormat)
            Else
                ' A zero or negative U counts as a failure, just like exceeding the limit. For
                ' example, uMax 0.35 against uLimit 0.30 shows red "0.35 > 0.30", while uMax 0
                ' shows red with the check-data message instead of numbers.
                If uMax > uLimit Or uMax <= 0 Then
                    t = My.Resources.Trasmittanza_non_verificata & vbCrLf
                    If uMax > 0 Then
                        t &= Format(uMax, Formattazione.FormatU) & " > " & Format(uLimit, Formattazione.FormatU)
                    Else
                        t &= My.Resources.Controlla_i_dati
                    End If
                    b = New SolidBrush(Color.Red)
                    Canvas.DrawImage(My.Resources.ko, New Rectangle(CInt(x), CInt(y), 32, 32))
                Else
                    t = My.Resources.Trasmittanza_OK & vbCrLf
                    t &= Format(uMax, Formattazione.FormatU) & " <= " & Format(uLimit, Formattazione.FormatU)
                    b = New SolidBrush(Color.Black)
                    Canvas.DrawImage(My.Resources.verifica_32, New Rectangle(CInt(x), CInt(y), 32, 32))
                End If
                Canvas.DrawString(t, f, b, x_text, y, MyStringFormat)
            End If

            ' Moving down 40 clears the 32-pixel icon row and the two-line verdict before the
            ' separator line.
            y += 40
            Canvas.DrawLine(Pens.Silver, 0, y, PanelVerifiche.Width, y)
            y += 4
            ' The condition lines sit below the icon, so they start near the left edge.
            x_text = 6

            'parametri di verifica
            f.Dispose()
            f = New System.Drawing.Font("Tahoma", 8, FontStyle.Regular)
            ' The brush from the verdict is reused, so the conditions appear red when the check
            ' fails and black otherwise.
            Canvas.DrawString(My.Resources.Condizioni_di_verifica, f, b, x_text, y, MyStringFormat)
            ' The height of "A" serves as one text line's step down.
            y += Canvas.MeasureString("A", f, 20000).Height

            Dim zona As String = Comune.DaIndexAZona(pProgettoCorrente.istanzaComune.ZonaClimatica_INDICE)
            Canvas.DrawString(pProgettoCorrente.Comune & ", zona " & zona, f, b, x_text, y, MyStringFormat)
            y += Canvas.MeasureString("A", f, 20000).Height

            Canvas.DrawString(My.Resources.Anno0 & CStr(pProgettoCorrente.annoDataDIA), f, b, x_text, y, MyStringFormat)

        End If

        ' The brush is only created inside the checked branch, so it may still be Nothing here.
        If b IsNot Nothing Then b.Dispose()
        f.Dispose()
        MyStringFormat.Dispose()

    End Sub

#End Region

#Region "Routine grafiche"
    Private Sub KeyPress_NumericTextBox2(sender As Object, e As KeyPressEventArgs) Handles txtA.KeyPress, txtb.KeyPress, _
            txtdn.KeyPress, txth.KeyPress, txtzh.KeyPress, txtLambda_Terreno.KeyPress, txtLambda_Isol.KeyPress, txtz.KeyPress, _
            txtP.KeyPress, txtn.KeyPress, txtAe.KeyPress, txtVolume.KeyPress, txtD.KeyPress, txtVelMediaVento.KeyPress
        ' Setting Handled to True discards the key. The program's decimal separator is trimmed and
        ' its first character is passed to the check.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, CChar(Trim(Programma.Sep_Dec())))
    End Sub
#End Region


End Class
