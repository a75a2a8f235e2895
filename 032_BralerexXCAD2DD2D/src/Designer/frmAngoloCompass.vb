Namespace Designer
    ''' <summary>
    ''' Asks for the compass angle in degrees: ComboBox1 offers the main directions and takes any
    ''' number typed in; OK closes with DialogResult.OK.
    ''' </summary>
    Public Class frmAngoloCompass
        Inherits Form

        Friend WithEvents ComboBox1 As New ComboBox
        Friend WithEvents btnOK As New Button
        Friend WithEvents btnAnnulla As New Button

        Public Sub New()
            Text = "Angolo bussola"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(220, 80)
            ComboBox1.SetBounds(10, 10, 200, 21)
            ComboBox1.Items.AddRange(New Object() {"0", "45", "90", "135", "180", "225", "270", "315"})
            btnOK.SetBounds(54, 45, 75, 25) : btnOK.Text = "OK" : btnOK.DialogResult = DialogResult.OK
            btnAnnulla.SetBounds(135, 45, 75, 25) : btnAnnulla.Text = "Annulla" : btnAnnulla.DialogResult = DialogResult.Cancel
            Controls.AddRange(New Control() {ComboBox1, btnOK, btnAnnulla})
            AcceptButton = btnOK
            CancelButton = btnAnnulla
        End Sub

        ' named by part 028 (solar): the angle shown when the dialog opens, and the one chosen
        Public Sub SetAngolo(angolo As Double)
            ComboBox1.Text = angolo.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End Sub

        Public Function GetAngolo() As Double
            Return Val(ComboBox1.Text)
        End Function
    End Class
End Namespace
