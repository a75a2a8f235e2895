''' <summary>
''' Drives a multi-step wizard form, where pStep holds the current page out of pStepTot and the back
''' and forward buttons read it before calling Controlla. PanelPallini paints one dot per step,
''' highlighting the current one. Clicks on that panel are routed to the buttons by side. The
''' archetype controls in FlowLayoutPanel1 act as a single-choice group.
''' </summary>
Public Class frmWizardOpache
    Inherits RensaTra.LogicalForm
    '
    ' cambia la pagina
    '
    Private pStep As Integer = 1
    ''' <summary>
    ''' Number of steps, which is both the number of dots painted and the upper bound the forward
    ''' button compares pStep against.
    ''' </summary>
    Private pStepTot As Integer = 5
    '
    ' costruttore
    '
    Public Sub New()
        ' chiama InitializeComponent()
        InitializeComponent()
    End Sub
    '
    ' controllo dello stato
    '
    Private Sub Controlla()
    End Sub
    '
    ' selezione di una tipologia .. purtroppo solo un radio button è disponibile nella selezione
    '
    Private Sub CtrWizard_Archetipo1_Load(sender As Object, e As EventArgs) Handles CtrWizard_Archetipo6.Checked_Changed, CtrWizard_Archetipo5.Checked_Changed, CtrWizard_Archetipo4.Checked_Changed, CtrWizard_Archetipo3.Checked_Changed, CtrWizard_Archetipo2.Checked_Changed, CtrWizard_Archetipo1.Checked_Changed
        ' Errors here are skipped, so a sender that is not a ctrWizard_Archetipo makes the
        ' DirectCast lines fail silently while the cursor is still reset.
        On Error Resume Next
        ' Every ctrWizard_Archetipo in the panel is unchecked first, so only the sender ends up
        ' checked; other control types are ignored.
        For Each oControl As Object In FlowLayoutPanel1.Controls
            If TypeOf oControl Is ctrWizard_Archetipo Then
                CType(oControl, ctrWizard_Archetipo).Checked = False
            End If
        Next
        ' The sender's Tag holds "A" only while its Checked is being set, and is cleared right
        ' after.
        DirectCast(sender, ctrWizard_Archetipo).Tag = "A"
        DirectCast(sender, ctrWizard_Archetipo).Checked = True
        DirectCast(sender, ctrWizard_Archetipo).Tag = ""
        Cursor = Cursors.Arrow
    End Sub
    '
    ' pulsante INDIETRO
    '
    Private Sub btnIndietro_Click(sender As Object, e As EventArgs) Handles btnIndietro.Click
        On Error Resume Next
        Dim voce As Integer
        voce = pStep
        If pStep > 1 Then
        End If
        Controlla()
    End Sub
    '
    ' pulsante AVANTI
    '
    Private Sub btnAvanti_Click(sender As Object, e As EventArgs) Handles btnAvanti.Click
        Select Case pStep
            Case 1
            Case 2
            Case 3
            Case 4
            Case 5
        End Select
        If pStep < pStepTot Then
        End If
        Controlla()
    End Sub
    '
    ' paint
    '
    Private Sub PanelPallini_Paint(sender As Object, e As PaintEventArgs) Handles PanelPallini.Paint
        On Error Resume Next
        Dim rUnPallino As New RectangleF
        Dim wPallino As Single
        Dim wTotPallini As Single
        Dim WSpazioPallini As Single
        Dim xPos As Single
        Dim yPos As Single
        '
        Dim cPallinoSelezionato As Brush = Brushes.Gray
        Dim cPallinoNonSelezionato As Brush = Brushes.Silver
        '
        wTotPallini = 100
        WSpazioPallini = 12
        wPallino = 5
        ' With a panel 300 wide and 20 high, xPos = 150 - 50 + 12 = 112 and yPos = 10 - 2.5 = 7.5.
        xPos = (PanelPallini.Width / 2) - (wTotPallini / 2)
        xPos = xPos + WSpazioPallini
        yPos = (PanelPallini.Height / 2) - (wPallino / 2)
        '
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        '
        For i As Integer = 1 To pStepTot
            rUnPallino = New RectangleF(xPos, yPos, wPallino, wPallino)
            ' Steps are 1-based like the loop, so only the dot whose index equals pStep is gray.
            If i = pStep Then
                e.Graphics.FillEllipse(cPallinoSelezionato, rUnPallino)
            Else
                e.Graphics.FillEllipse(cPallinoNonSelezionato, rUnPallino)
            End If
            ' Each dot moves right by its width plus the gap, 17 units, giving x = 112, 129, 146,
            ' 163, 180 in the example above.
            xPos += wPallino + WSpazioPallini
        Next
    End Sub
    '
    ' mouse clikato sui pallini
    '
    Private Sub PanelPallini_MouseUp(sender As Object, e As MouseEventArgs) Handles PanelPallini.MouseUp
        On Error Resume Next
        ' A click left of the midpoint acts as back, and any other click acts as forward. On a
        ' 300-wide panel, x = 149 goes back and x = 150 goes forward.
        If e.X < PanelPallini.Width / 2 Then
            btnIndietro.PerformClick()
        Else
            btnAvanti.PerformClick()
        End If
    End Sub
End Class
