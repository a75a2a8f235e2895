' Prepares and checks a form where a transmittance value is picked for each wall, partition,
' ceiling, floor and door type. initForm clears pNuovoWizard and pEsci, gives the four panels a
' light grey background and fills each type combo box with fixed Italian labels, selecting the
' first entry. The eight ceiling and floor boxes are filled in one loop rather than one block
' each. Controlla then reads each enabled U box (and the Y box for the three exterior structures)
' as a Double and stops at the first zero, with a modal message and focus on that box. It returns
' True only if every enabled box passes.
Partial Public Class ctrRelazione_Wizard_Strutture
    Inherits System.Windows.Forms.UserControl

    Private Sub initForm()

        ' Any error from here on is skipped and the next statement runs, so a failure on one combo
        ' box does not stop the rest of the form from being filled.
        On Error Resume Next
        ' Both flags are reset before the lists are built, so the pNuovoWizard tests below read
        ' the value set here.
        pNuovoWizard = False
        pEsci = False

        ' Color.FromArgb(240, 240, 240) is a light grey, applied alike to all four panels.
        Me.Panel1.BackColor = Color.FromArgb(240, 240, 240)
        Me.Panel2.BackColor = Color.FromArgb(240, 240, 240)
        Me.Panel3.BackColor = Color.FromArgb(240, 240, 240)
        Me.Panel4.BackColor = Color.FromArgb(240, 240, 240)

        ' BeginUpdate and EndUpdate stop the list from repainting after each Add. Clearing first
        ' keeps a repeated call from appending duplicate entries.
        Me.cmbPareti_Tipo_Esterno.BeginUpdate()
        cmbPareti_Tipo_Esterno.Items.Clear()
        Me.cmbPareti_Tipo_Esterno.Items.Add("Chiusure verticali opache")
        Me.cmbPareti_Tipo_Esterno.Items.Add("Chiusure verticali opache coibentate")
        ' The third, custom entry is added only while pNuovoWizard is True, so this box then holds
        ' three items instead of two.
        If pNuovoWizard = True Then
            Me.cmbPareti_Tipo_Esterno.Items.Add("Struttura personalizzata")
        End If
        Me.cmbPareti_Tipo_Esterno.EndUpdate()
        ' Index 0 is always valid here because at least two items were just added. The first label
        ' is therefore the default choice.
        Me.cmbPareti_Tipo_Esterno.SelectedIndex = 0

        Me.cmbPareti_Tipo_Vano1.BeginUpdate()
        cmbPareti_Tipo_Vano1.Items.Clear()
        Me.cmbPareti_Tipo_Vano1.Items.Add("Chiusure verticali opache")
        Me.cmbPareti_Tipo_Vano1.Items.Add("Chiusure verticali opache coibentate")
        If pNuovoWizard = True Then
            Me.cmbPareti_Tipo_Vano1.Items.Add("Struttura personalizzata")
        End If
        Me.cmbPareti_Tipo_Vano1.EndUpdate()
        Me.cmbPareti_Tipo_Vano1.SelectedIndex = 0


        Me.cmbPareti_Tipo_Vano2.BeginUpdate()
        cmbPareti_Tipo_Vano2.Items.Clear()
        Me.cmbPareti_Tipo_Vano2.Items.Add("Chiusure verticali opache")
        Me.cmbPareti_Tipo_Vano2.Items.Add("Chiusure verticali opache coibentate")
        If pNuovoWizard = True Then
            Me.cmbPareti_Tipo_Vano2.Items.Add("Struttura personalizzata")
        End If
        Me.cmbPareti_Tipo_Vano2.EndUpdate()
        Me.cmbPareti_Tipo_Vano2.SelectedIndex = 0

        ' This list uses the partition labels instead of the closure labels used by the three wall
        ' boxes above.
        Me.cmbPareti_Tipo_EC.BeginUpdate()
        cmbPareti_Tipo_EC.Items.Clear()
        Me.cmbPareti_Tipo_EC.Items.Add("Divisori verticali opachi")
        Me.cmbPareti_Tipo_EC.Items.Add("Divisori verticali opachi coibentati")
        If pNuovoWizard = True Then
            Me.cmbPareti_Tipo_EC.Items.Add("Struttura personalizzata")
        End If
        Me.cmbPareti_Tipo_EC.EndUpdate()
        Me.cmbPareti_Tipo_EC.SelectedIndex = 0

        ' c starts as Nothing, but every value of i from 1 to 8 hits a Case, so it is always set
        ' before use.
        Dim c As DevComponents.DotNetBar.Controls.ComboBoxEx = Nothing
        ' The index maps to one box: 1 to 3 are the ceilings (exterior, under-roof, interior) and
        ' 4 to 8 are the floors (cellar, exterior, garage, ground, interior).
        For i As Integer = 1 To 8
            Select Case i
                Case 1
                    c = Me.cmbSoffitto_Tipo_Esterno
                Case 2
                    c = Me.cmbSoffitto_Tipo_SottoTetto
                Case 3
                    c = Me.cmbSoffitto_Tipo_interno
                Case 4
                    c = Me.cmbPavimento_Tipo_Cantina
                Case 5
                    c = Me.cmbPavimento_Tipo_Esterno
                Case 6
                    c = Me.cmbPavimento_Tipo_Garage
                Case 7
                    c = Me.cmbPavimento_Tipo_Terreno
                Case 8
                    c = Me.cmbPavimento_Tipo_interno
            End Select

            c.BeginUpdate()
            c.Items.Clear()
            ' Only i = 1 and i = 2 (exterior and under-roof ceilings) get the two roof types. For
            ' example, i = 3, the interior ceiling, falls to Else and gets only "Solai", like all
            ' five floors.
            If i < 3 Then
                c.Items.Add("Coperture piane")
                c.Items.Add("Coperture a falde")
            Else
                c.Items.Add("Solai")
            End If
            c.EndUpdate()
            ' Each box gets either one or two items, so selecting index 0 always picks its first
            ' label.
            c.SelectedIndex = 0
        Next

        ' The door list follows the same pattern as the wall lists: two fixed entries plus the
        ' custom one only when pNuovoWizard is True.
        Me.cmbPorta.BeginUpdate()
        Me.cmbPorta.Items.Clear()
        Me.cmbPorta.Items.Add("Porta ingresso non isolata")
        Me.cmbPorta.Items.Add("Porta ingresso isolata")
        If pNuovoWizard = True Then
            Me.cmbPorta.Items.Add("Struttura personalizzata")
        End If

        Me.cmbPorta.EndUpdate()
        Me.cmbPorta.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Checks the boxes in a fixed order: walls, exterior and under-roof ceilings, floors, interior
    ''' ceiling, partitions, door. It returns False at the first failure, so later boxes are not
    ''' checked and only one message is shown.
    ''' </summary>
    Private Function Controlla() As Boolean
        ' Assigning box text to a Double converts it implicitly. Text that will not convert, such
        ' as an empty box or letters, raises an error that is skipped, so the variable keeps its
        ' previous value.
        On Error Resume Next

        ' A Double starts at 0, so in the first block a U or Y box whose text fails to convert is
        ' read as 0 and rejected.
        Dim u, x As Double
        'Pareti
        If Me.txtPareti_U_Esterno.Enabled = True Then

            ' Only boxes that are Enabled are read. Disabled ones never block the check, whatever
            ' they hold.
            u = Me.txtPareti_U_Esterno.Text
            x = Me.txtPareti_Y_Esterno.Text

            ' Only an exact zero counts as not set. Any non-zero number that converts passes this
            ' test.
            If u = 0 Then
                ' Using disposes the message box after the modal ShowDialog returns. Passing Me
                ' makes this control the owner.
                Using c As New RensaTra.Controlli.LogicalMsgBox("Il valore della trasmittanza di qualche struttura non è impostato!", MsgBoxStyle.OkOnly)
                    c.SoloOk()
                    Call c.ShowDialog(Me)
                End Using

                ' Focus is moved to the box at fault before returning, so the user lands on the
                ' value to fix.
                txtPareti_U_Esterno.Focus()
                Return False
            End If
            ' A zero Y is rejected only for the exterior wall, exterior ceiling and exterior
            ' floor. For the other structures Y is read but not tested.
            If x = 0 Then
                Using c As New RensaTra.Controlli.LogicalMsgBox("Il valore del parametro Y dell'attenuazione e dello sfasamento termico relativi sono impostati solo automaticamente!", MsgBoxStyle.OkOnly)
                    c.SoloOk()
                    Call c.ShowDialog(Me)
                End Using
                txtPareti_Y_Esterno.Focus()
                Return False
            End If
        End If

        If Me.txtPareti_U_Vano1.Enabled = True Then
            ' u is reset before each read, so a box that fails to convert is seen as 0 rather than
            ' keeping the previous structure's value. For example, with exterior U = 0.8 and this
            ' box empty, u becomes 0 and the check fails.
            u = 0
            u = Me.txtPareti_U_Vano1.Text
            x = Me.txtPareti_Y_Vano1.Text

            If u = 0 Then
                Using c As New RensaTra.Controlli.LogicalMsgBox("Il valore della trasmittanza di qualche struttura non è impostato!", MsgBoxStyle.OkOnly)
                    c.SoloOk()
                    Call c.ShowDialog(Me)
                End Using
                txtPareti_U_Vano1.Focus()
                Return False
            End If
        End If


        If Me.txtPareti_U_Vano2.Enabled = True Then
            u = 0
            u = Me.txtPareti_U_Vano2.Text
            x = Me.txtPareti_Y_Vano2.Text

            If u = 0 Then
                Using c As New RensaTra.Controlli.LogicalMsgBox("Il valore della trasmittanza di qualche struttura non è impostato!", MsgBoxStyle.OkOnly)
                    c.SoloOk()
                    Call c.ShowDialog(Me)
                End Using
                txtPareti_U_Vano2.Focus()
                Return False
            End If
        End If

        'verifiche soffitti

        If Me.txtSoffitto_U_Esterno.Enabled = True Then
            u = 0
            u = Me.txtSoffitto_U_Esterno.Text
            ' x is reset here because this block tests Y. Otherwise a failed conversion would keep
            ' the exterior wall's Y and let this check pass.
            x = 0
            x = Me.txtSoffitto_Y_Esterno.Text

            If u = 0 Then
                Using c As New RensaTra.Controlli.LogicalMsgBox("Il valore della trasmittanza di qualche struttura non è impostato!", MsgBoxStyle.OkOnly)
                    c.SoloOk()
                    Call c.ShowDialog(Me)
                End Using
                txtSoffitto_U_Esterno.Focus()
                Return False
            End If
            If x = 0 Then
                Using c As New RensaTra.Controlli.LogicalMsgBox("Il valore del parametro Y del'attenuazione e dello sfasamento termico relativi sono impostati solo automaticamente!", MsgBoxStyle.OkOnly)
                    c.SoloOk()
                    Call c.ShowDialog(Me)
                End Using
                txtSoffitto_Y_Esterno.Focus()
                Return False
            End If
        End If

        If Me.txtSoffitto_U_Sottotetto.Enabled = True Then
            u = 0
            u = Me.txtSoffitto_U_Sottotetto.Text
            x = Me.txtSoffitto_Y_SottoTetto.Text

            If u = 0 Then
                Using c As New RensaTra.Controlli.LogicalMsgBox("Il valore della trasmittanza di qualche struttura non è impostato!", MsgBoxStyle.OkOnly)
                    c.SoloOk()
                    Call c.ShowDialog(Me)
                End Using
                txtSoffitto_U_Sottotetto.Focus()
                Return False
            End If
        End If
        'Pavimenti
        If Me.txtPavimento_U_Esterno.Enabled = True Then
            u = 0
            u = Me.txtPavimento_U_Esterno.Text
            x = 0
            x = Me.txtPavimento_Y_Esterno.Text

            If u = 0 Then
                Using c As New RensaTra.Controlli.LogicalMsgBox("Il valore della trasmittanza di qualche struttura non è impostato!", MsgBoxStyle.OkOnly)
                    c.SoloOk()
                    Call c.ShowDialog(Me)
                End Using
                Me.txtPavimento_U_Esterno.Focus()
                Return False
            End If
            If x = 0 Then
                Using c As New RensaTra.Controlli.LogicalMsgBox("Il valore del parametro Y del'attenuazione e dello sfasamento termico relativi sono impostati solo automaticamente!", MsgBoxStyle.OkOnly)
                    c.SoloOk()
                    Call c.ShowDialog(Me)
                End Using
                Me.txtPavimento_Y_Esterno.Focus()
                Return False
            End If
        End If
        ' From here on only U is tested. Garage, cellar, ground, interior floor, interior ceiling,
        ' partition and door blocks read Y but never reject it.
        If Me.txtPavimento_U_Garage.Enabled = True Then
            u = 0
            u = Me.txtPavimento_U_Garage.Text
            x = Me.txtPavimento_Y_Garage.Text

            If u = 0 Then
                Using c As New RensaTra.Controlli.LogicalMsgBox("Il valore della trasmittanza di qualche struttura non è impostato!", MsgBoxStyle.OkOnly)
                    c.SoloOk()
                    Call c.ShowDialog(Me)
                End Using
                Me.txtPavimento_U_Garage.Focus()
                Return False
            End If
        End If
        If Me.txtPavimento_U_Cantina.Enabled = True Then
            u = 0
            u = Me.txtPavimento_U_Cantina.Text
            x = Me.txtPavimento_Y_Cantina.Text

            If u = 0 Then
                Using c As New RensaTra.Controlli.LogicalMsgBox("Il valore della trasmittanza di qualche struttura non è impostato!", MsgBoxStyle.OkOnly)
                    c.SoloOk()
                    Call c.ShowDialog(Me)
                End Using
                Me.txtPavimento_U_Cantina.Focus()
                Return False
            End If
        End If
        If Me.txtPavimento_U_Terreno.Enabled = True Then
            u = 0
            u = Me.txtPavimento_U_Terreno.Text
            x = Me.txtPavimento_Y_Terreno.Text

            If u = 0 Then
                Using c As New RensaTra.Controlli.LogicalMsgBox("Il valore della trasmittanza di qualche struttura non è impostato!", MsgBoxStyle.OkOnly)
                    c.SoloOk()
                    Call c.ShowDialog(Me)
                End Using
                Me.txtPavimento_U_Terreno.Focus()
                Return False
            End If
        End If
        If Me.txtPavimento_U_interno.Enabled = True Then
            u = 0
            u = Me.txtPavimento_U_interno.Text
            x = Me.txtPavimento_Y_interno.Text

            If u = 0 Then
                Using c As New RensaTra.Controlli.LogicalMsgBox("Il valore della trasmittanza di qualche struttura non è impostato!", MsgBoxStyle.OkOnly)
                    c.SoloOk()
                    Call c.ShowDialog(Me)
                End Using
                Me.txtPavimento_U_interno.Focus()
                Return False
            End If
        End If

        'soffitto
        If Me.txtSoffitto_U_interno.Enabled = True Then
            u = 0
            u = Me.txtSoffitto_U_interno.Text
            x = Me.txtSoffitto_Y_interno.Text

            If u = 0 Then
                Using c As New RensaTra.Controlli.LogicalMsgBox("Il valore della trasmittanza di qualche struttura non è impostato!", MsgBoxStyle.OkOnly)
                    c.SoloOk()
                    Call c.ShowDialog(Me)
                End Using
                Me.txtSoffitto_U_interno.Focus()
                Return False
            End If
        End If


        'Pareti confinanti non climatizzati
        If Me.txtPareti_U_EC.Enabled = True Then

            ' The partition block only runs when its U box is enabled, and uses the same
            ' reset-then-read pattern.
            u = 0
            u = Me.txtPareti_U_EC.Text
            x = Me.txtPareti_Y_EC.Text

            If u = 0 Then
                Using c As New RensaTra.Controlli.LogicalMsgBox("Il valore della trasmittanza di qualche struttura non è impostato!", MsgBoxStyle.OkOnly)
                    c.SoloOk()
                    Call c.ShowDialog(Me)
                End Using
                txtPareti_U_EC.Focus()
                Return False
            End If
        End If

        'Porta
        If Me.txtPorta_U.Enabled = True Then
            u = 0
            u = Me.txtPorta_U.Text
            x = Me.txtPorta_Y.Text

            If u = 0 Then
                Using c As New RensaTra.Controlli.LogicalMsgBox("Il valore della trasmittanza di qualche struttura non è impostato!", MsgBoxStyle.OkOnly)
                    c.SoloOk()
                    Call c.ShowDialog(Me)
                End Using
                Me.txtPorta_U.Focus()
                Return False
            End If
        End If


        ' Reached only when every enabled U box, and each enabled exterior Y box, held a non-zero
        ' number.
        Return True
    End Function


End Class
