Namespace TERMOLOG.IG
    ''' <summary>A construction guide about to join the current level: its name and end points, changed before it is added.</summary>
    Public Class frmLineaCostruzione
        Inherits Form

        Public Property guida As Archivi.Edificio.Guida

        Private ReadOnly txtNome As New TextBox With {.Width = 160}
        Private ReadOnly numeri As New List(Of NumericUpDown)

        Public Sub New()
            Text = "Linea di costruzione"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MaximizeBox = False
            MinimizeBox = False
            Dim p As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoSize = True}
            p.Controls.Add(New Label With {.Text = "Nome", .AutoSize = True})
            p.Controls.Add(txtNome)
            For Each n In {"X1", "Y1", "X2", "Y2"}
                Dim num As New NumericUpDown With {.DecimalPlaces = 2, .Minimum = -100000, .Maximum = 100000, .Width = 160}
                numeri.Add(num)
                p.Controls.Add(New Label With {.Text = n, .AutoSize = True})
                p.Controls.Add(num)
            Next
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            Dim annulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}
            p.Controls.Add(ok)
            p.Controls.Add(annulla)
            AcceptButton = ok
            CancelButton = annulla
            Controls.Add(p)
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
            AddHandler ok.Click, Sub()
                                     guida.Nome = txtNome.Text
                                     guida.X1 = numeri(0).Value : guida.Y1 = numeri(1).Value
                                     guida.X2 = numeri(2).Value : guida.Y2 = numeri(3).Value
                                 End Sub
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            If guida Is Nothing Then Return
            txtNome.Text = guida.Nome
            Dim v = {guida.X1, guida.Y1, guida.X2, guida.Y2}
            For i = 0 To 3
                numeri(i).Value = CDec(Math.Max(-100000, Math.Min(100000, v(i))))
            Next
        End Sub
    End Class
End Namespace
