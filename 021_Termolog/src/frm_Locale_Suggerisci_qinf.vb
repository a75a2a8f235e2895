''' <summary>
''' Fills two combo boxes with fixed lists and, whenever either selection changes, shows in
''' lblValore a number looked up from a fixed table indexed by the two selected positions. The
''' constructor loads the lists, and selecting their first entries raises the change events, so a
''' value is already shown when the form opens. The buttons only close the dialog with OK or Cancel.
''' </summary>
Public Class frm_Locale_Suggerisci_qinf
    Inherits RensaTra.LogicalForm
    ''' <summary>
    ''' Item order matters: Calcola picks its row by cmbApplicazione position 0 to 11 and its column
    ''' by cmbPorta position 0 to 2, so reordering, adding or removing an entry here shifts the
    ''' looked-up values unless Calcola changes to match.
    ''' </summary>
    Private Sub CaricaCombo()
        On Error Resume Next
        cmbApplicazione.Items.Clear()
        cmbApplicazione.Items.Add("Banca")
        cmbApplicazione.Items.Add("Barbiere")
        cmbApplicazione.Items.Add("Bar")
        cmbApplicazione.Items.Add("Tabaccaio")
        cmbApplicazione.Items.Add("Magazzino di vendita (piccolo)")
        cmbApplicazione.Items.Add("Negozio di abbigliamento")
        cmbApplicazione.Items.Add("Farmacia")
        cmbApplicazione.Items.Add("Camera d'ospedale")
        cmbApplicazione.Items.Add("Sala da tè")
        cmbApplicazione.Items.Add("Negozio di abbigliamento maschile")
        cmbApplicazione.Items.Add("Ristorante")
        cmbApplicazione.Items.Add("Negozio di calzature")
        ' This raises cmbApplicazione's change event, but on the first load cmbPorta has no items
        ' yet, so Calcola stops at its second guard and shows nothing.
        cmbApplicazione.SelectedIndex = 0
        cmbPorta.Items.Clear()
        cmbPorta.Items.Add("Porta a bussola da m 1,80")
        cmbPorta.Items.Add("Porta a molla da m 0,90 senza vestibolo")
        cmbPorta.Items.Add("Porta a molla da m 0,90 con vestibolo")
        ' This raises cmbPorta's change event with both lists at position 0, so Calcola shows 11
        ' as 11.0, using the current culture's decimal separator.
        cmbPorta.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' The nested Select Case statements act as a 12 by 3 lookup table. Each hit writes one
    ''' constant to lblValore with one decimal and thousands grouping. Positions outside these
    ''' ranges match no case and leave the previous text in place.
    ''' </summary>
    Private Sub Calcola()
        On Error Resume Next
        ' SelectedIndex is -1 when a list is empty or has nothing selected, for example right
        ' after Items.Clear, so no lookup is attempted.
        If cmbApplicazione.SelectedIndex = -1 Then Exit Sub
        If cmbPorta.SelectedIndex = -1 Then Exit Sub
        Select Case cmbApplicazione.SelectedIndex
            Case 0
                Select Case cmbPorta.SelectedIndex
                    Case 0
                        lblValore.Text = Format(11, "#,##0.0")
                    Case 1
                        lblValore.Text = Format(13.5, "#,##0.0")
                    Case 2
                        lblValore.Text = Format(10.2, "#,##0.0")
                End Select
            Case 1
                Select Case cmbPorta.SelectedIndex
                    Case 0
                        lblValore.Text = Format(6.8, "#,##0.0")
                    Case 1
                        lblValore.Text = Format(8.5, "#,##0.0")
                    Case 2
                        lblValore.Text = Format(6.5, "#,##0.0")
                End Select
            Case 2
                Select Case cmbPorta.SelectedIndex
                    Case 0
                        lblValore.Text = Format(9.4, "#,##0.0")
                    Case 1
                        lblValore.Text = Format(12, "#,##0.0")
                    Case 2
                        lblValore.Text = Format(9, "#,##0.0")
                End Select
            ' Example: with application position 3 and cmbPorta position 1, Case 1 below is
            ' reached and 51 is shown as 51.0.
            Case 3
                Select Case cmbPorta.SelectedIndex
                    Case 0
                        lblValore.Text = Format(34, "#,##0.0")
                    Case 1
                        lblValore.Text = Format(51, "#,##0.0")
                    Case 2
                        lblValore.Text = Format(38, "#,##0.0")
                End Select
            Case 4
                Select Case cmbPorta.SelectedIndex
                    Case 0
                        lblValore.Text = Format(11, "#,##0.0")
                    Case 1
                        lblValore.Text = Format(13.6, "#,##0.0")
                    Case 2
                        lblValore.Text = Format(10.2, "#,##0.0")
                End Select
            Case 5
                Select Case cmbPorta.SelectedIndex
                    Case 0
                        lblValore.Text = Format(3.4, "#,##0.0")
                    Case 1
                        lblValore.Text = Format(4.3, "#,##0.0")
                    Case 2
                        lblValore.Text = Format(3.2, "#,##0.0")
                End Select
            Case 6
                Select Case cmbPorta.SelectedIndex
                    Case 0
                        lblValore.Text = Format(9.4, "#,##0.0")
                    Case 1
                        lblValore.Text = Format(11.9, "#,##0.0")
                    Case 2
                        lblValore.Text = Format(9, "#,##0.0")
                End Select
            Case 7
                Select Case cmbPorta.SelectedIndex
                    Case 0
                        lblValore.Text = Format(0, "#,##0.0")
                    Case 1
                        lblValore.Text = Format(6, "#,##0.0")
                    Case 2
                        lblValore.Text = Format(4.4, "#,##0.0")
                End Select
            Case 8
                Select Case cmbPorta.SelectedIndex
                    Case 0
                        lblValore.Text = Format(6.8, "#,##0.0")
                    Case 1
                        lblValore.Text = Format(8.5, "#,##0.0")
                    Case 2
                        lblValore.Text = Format(6.5, "#,##0.0")
                End Select
            Case 9
                Select Case cmbPorta.SelectedIndex
                    Case 0
                        lblValore.Text = Format(4.6, "#,##0.0")
                    Case 1
                        lblValore.Text = Format(6.3, "#,##0.0")
                    Case 2
                        lblValore.Text = Format(4.8, "#,##0.0")
                End Select
            Case 10
                Select Case cmbPorta.SelectedIndex
                    Case 0
                        lblValore.Text = Format(3.4, "#,##0.0")
                    Case 1
                        lblValore.Text = Format(4.3, "#,##0.0")
                    Case 2
                        lblValore.Text = Format(3.2, "#,##0.0")
                End Select
            Case 11
                Select Case cmbPorta.SelectedIndex
                    Case 0
                        lblValore.Text = Format(4.6, "#,##0.0")
                    Case 1
                        lblValore.Text = Format(6, "#,##0.0")
                    Case 2
                        lblValore.Text = Format(4.4, "#,##0.0")
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Recomputing on every change keeps the label in step with the current pair of selections.
    ''' </summary>
    Private Sub cmbApplicazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbApplicazione.SelectedIndexChanged
        Calcola()
    End Sub

    ''' <summary>
    ''' InitializeComponent must run first so the combo boxes exist and their Handles clauses are
    ''' wired before CaricaCombo fills them.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.CaricaCombo()
    End Sub

    ''' <summary>
    ''' Without this handler, changing only the second list would leave a stale value in the label.
    ''' </summary>
    Private Sub cmbPorta_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPorta.SelectedIndexChanged
        Calcola()
    End Sub

    ''' <summary>
    ''' A caller that opened the form with ShowDialog receives OK. Nothing is stored here.
    ''' </summary>
    Private Sub butRegistra_Click(sender As Object, e As EventArgs) Handles butRegistra.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' A ShowDialog caller receives Cancel.
    ''' </summary>
    Private Sub butAnnulla_Click(sender As Object, e As EventArgs) Handles butAnnulla.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
