Namespace TERMOLOG.IG
    ''' <summary>Asks the real distance between the two points picked on a background image (Scala, in metres).</summary>
    Public Class frmChiediScala
        Inherits Form

        Private ReadOnly numDistanza As New NumericUpDown With {.DecimalPlaces = 3, .Minimum = 0.001D, .Maximum = 100000, .Value = 1, .Width = 120}

        Public Sub New()
            Text = "Distanza tra i due punti [m]"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MaximizeBox = False
            MinimizeBox = False
            Dim p As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoSize = True}
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            Dim annulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}
            p.Controls.AddRange({numDistanza, ok, annulla})
            AcceptButton = ok
            CancelButton = annulla
            Controls.Add(p)
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
        End Sub

        Public ReadOnly Property Scala As Single
            Get
                Return CSng(numDistanza.Value)
            End Get
        End Property
    End Class
End Namespace
