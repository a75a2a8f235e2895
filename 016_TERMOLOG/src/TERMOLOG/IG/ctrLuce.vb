' A user control that edits a LightSettings object held in Luce. New_Load copies the light's
' values into the checkbox, colour picker, type combo, coordinate boxes and angle box. After that,
' each edit calls Registra, which writes every field back to Luce and raises Aggiorna. The pEsci
' flag stops those writes while New_Load is filling the controls, so Luce must be assigned before
' New_Load is called.
Imports devDept.Geometry
Imports devDept.Graphics
Namespace TERMOLOG.IG
Public Class ctrLuce
    Public Event Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event SpostaPunto(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Starts True, so Registra does nothing until New_Load has run once.
    ''' </summary>
    Dim pEsci As Boolean = True


    Public Property Modificato As Boolean

    Public Property Luce As LightSettings


    Sub New()

        InitializeComponent()
        Call InitForm()

    End Sub


    Private Sub txtAngolo_ValueChanged(sender As Object, e As System.EventArgs) Handles txtAngolo.ValueChanged
        Call Registra()
    End Sub

    Private Sub CheckBoxX1_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkAccesa.CheckedChanged
        ' When the light is switched off, all its settings are hidden, but the change is still
        ' recorded.
        PanelMain.Visible = chkAccesa.Checked
        Call Registra()
    End Sub

    Private Sub cmbTipo_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbTipo.SelectedIndexChanged

        ' Combo index 2 enables the angle box, any index above 0 enables the position boxes, and
        ' any index except 1 enables the direction boxes. For example, index 1 leaves only the
        ' position boxes enabled.
        Label6.Enabled = cmbTipo.SelectedIndex = 2
        txtAngolo.Enabled = cmbTipo.SelectedIndex = 2

        txtOx.Enabled = cmbTipo.SelectedIndex > 0
        txtOy.Enabled = cmbTipo.SelectedIndex > 0
        txtOz.Enabled = cmbTipo.SelectedIndex > 0

        txtVx.Enabled = cmbTipo.SelectedIndex <> 1
        txtVy.Enabled = cmbTipo.SelectedIndex <> 1
        txtVz.Enabled = cmbTipo.SelectedIndex <> 1

        Call Registra()
    End Sub

    Private Sub ctrColore_SelectedColorChanged(sender As Object, e As System.EventArgs) Handles ctrColore.SelectedColorChanged
        Call Registra()
    End Sub

    Private Sub txtOx_TextChanged(sender As Object, e As System.EventArgs) Handles txtOx.TextChanged, txtOy.TextChanged, txtOz.TextChanged
        Call Registra()
    End Sub

    Private Sub txtVx_TextChanged(sender As Object, e As System.EventArgs) Handles txtVx.TextChanged, txtVy.TextChanged, txtVz.TextChanged
        Call Registra()
    End Sub


    Private Sub txtOx_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtOx.KeyPress, txtOy.KeyPress, txtOz.KeyPress
        On Error Resume Next
        ' The helper gets the keystroke, the current text and the decimal separator, and its
        ' result decides whether the key is discarded.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, CChar(Trim(Strumenti.Programma.Sep_Dec)))
    End Sub

    Private Sub txtVx_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtVx.KeyPress, txtVy.KeyPress, txtVz.KeyPress
        On Error Resume Next
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, CType(sender, TextBox).Text, CChar(Trim(Strumenti.Programma.Sep_Dec)))
    End Sub


    Private Sub InitForm()

    End Sub


    ''' <summary>
    ''' pEsci is set to False at the end even if a step fails, because On Error Resume Next skips
    ''' failed lines.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        pEsci = True

        chkAccesa.Checked = Luce.Active
        ctrColore.SelectedColor = Luce.Color
        cmbTipo.SelectedIndex = CInt(Luce.Type)


        txtOx.Text = (CType(Luce.Position, Point2D)).X.ToString()
        txtOy.Text = (CType(Luce.Position, Point2D)).Y.ToString()

        txtOz.Text = (CType(Luce.Position, Point3D)).Z.ToString()


        txtVx.Text = (CType(Luce.Direction, Vector3D)).X
        txtVy.Text = (CType(Luce.Direction, Vector3D)).Y
        txtVz.Text = (CType(Luce.Direction, Vector3D)).Z

        ' The half angle is stored in radians and shown in degrees, so 0.5236 rad is shown as
        ' about 30.
        txtAngolo.Value = CDec(Luce.SpotHalfAngle * 180 / Math.PI)

        pEsci = False

    End Sub

    Private Sub Mostra()

    End Sub

    Private Sub Registra()
        On Error Resume Next
        If pEsci Then
            Return
        End If

        Luce.Active = chkAccesa.Checked
        Luce.Color = ctrColore.SelectedColor
        Luce.Type = CType(cmbTipo.SelectedIndex, lightType)

        ' Text is converted to a number on assignment. Text that doesn't parse raises an error,
        ' which is skipped, so that coordinate keeps its old value.
        CType(Luce.Position, Point2D).X = txtOx.Text
        CType(Luce.Position, Point2D).Y = txtOy.Text
        CType(Luce.Position, Point3D).Z = txtOz.Text

        CType(Luce.Direction, Vector3D).X = txtVx.Text
        CType(Luce.Direction, Vector3D).Y = txtVy.Text
        CType(Luce.Direction, Vector3D).Z = txtVz.Text

        ' Degrees are converted back to radians, so 30 becomes about 0.5236.
        Luce.SpotHalfAngle = Math.PI * CDbl(txtAngolo.Value) / 180


        ' This event is raised after every recorded change, so the host can redraw.
        RaiseEvent Aggiorna(Me, New System.EventArgs)

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        RaiseEvent SpostaPunto(Me, New System.EventArgs)
    End Sub

End Class
End Namespace
