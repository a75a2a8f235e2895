Namespace TERMOLOG.Impianti
    ''' <summary>The heating plant's supply temperature and temperature drop, asked when a central plant is placed.</summary>
    Public Class frmCentrale
        Inherits Form

        Private ReadOnly numMandata As New NumericUpDown With {.DecimalPlaces = 1, .Maximum = 120, .Value = 45}
        Private ReadOnly numDeltaT As New NumericUpDown With {.DecimalPlaces = 1, .Maximum = 60, .Value = 5}

        Public Sub New()
            Text = "Centrale"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MaximizeBox = False
            MinimizeBox = False
            Dim p As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .AutoSize = True}
            p.Controls.Add(New Label With {.Text = "Temperatura di mandata [°C]", .AutoSize = True})
            p.Controls.Add(numMandata)
            p.Controls.Add(New Label With {.Text = "Salto termico [°C]", .AutoSize = True})
            p.Controls.Add(numDeltaT)
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            Dim annulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}
            p.Controls.Add(ok)
            p.Controls.Add(annulla)
            AcceptButton = ok
            CancelButton = annulla
            Controls.Add(p)
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
        End Sub

        Public ReadOnly Property TMandata As Single
            Get
                Return CSng(numMandata.Value)
            End Get
        End Property

        Public ReadOnly Property DeltaT As Single
            Get
                Return CSng(numDeltaT.Value)
            End Get
        End Property
    End Class
End Namespace
