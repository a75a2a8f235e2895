''' <summary>
''' Dialog for editing a structure's group text, X, Y, angle, L and rectangular flag: the caller
''' sets the properties before showing it, Shown copies them into the controls, and OK copies the
''' controls back and returns OK, while Cancel leaves the properties as they were.
''' </summary>
Public Class frmStruttura

    Public Property X As Double
    Public Property Y As Double
    Public Property Angolo As Double
    Public Property L As Double
    Public Property Gruppo As String
    Public Property Rettangolare As Boolean
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Write the data back to the structure and close the dialog with a DialogResult of OK.
        On Error Resume Next

        ' Under On Error Resume Next, a failing conversion skips only its own assignment, so that
        ' property keeps its previous value.
        Gruppo = txtDescrizione.Text
        X = CType(txtX.Value, Double)
        Y = CType(txtY.Value, Double)
        Angolo = CType(txtAngolo.Value, Double)
        L = CType(txtL.Value, Double)
        Rettangolare = chkRettangolare.Checked

        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Close the dialog without a DialogResult of OK.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmStruttura_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next

        txtDescrizione.Text = Gruppo
        ' Each Maximum is raised to the incoming value before Value is set, so a larger stored
        ' number still fits; for example, X = 150 against a Maximum of 100 raises Maximum to 150.
        If CType(X, Decimal) > txtX.Maximum Then txtX.Maximum = CType(X, Decimal)
        txtX.Value = CType(X, Decimal)
        If CType(Y, Decimal) > txtY.Maximum Then txtY.Maximum = CType(Y, Decimal)
        txtY.Value = CType(Y, Decimal)
        If CType(Angolo, Decimal) > txtAngolo.Maximum Then txtAngolo.Maximum = CType(Angolo, Decimal)
        txtAngolo.Value = CType(Angolo, Decimal)
        If CType(L, Decimal) > txtL.Maximum Then txtL.Maximum = CType(L, Decimal)
        txtL.Value = CType(L, Decimal)
        chkRettangolare.Checked = Rettangolare

        txtDescrizione.Focus()
    End Sub
End Class
