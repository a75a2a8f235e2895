Namespace Comune
    ''' <summary>
    ''' The design outdoor temperature of a place at another altitude than the municipality's: the municipality's
    ''' reference temperature falls by 1 °C every 200 m of altitude in more (and rises for less); OK gives it as TRif_Nuova.
    ''' </summary>
    Public Class frmTrif
        Inherits RensaTra.LogicalForm

        Private ReadOnly pAltezzaComune As Double
        Private ReadOnly pTRifComune As Double
        Private ReadOnly txtAltezza As New NumericUpDown With {.Minimum = -500, .Maximum = 9000, .Width = 90}
        Private ReadOnly lblTRif As New Label With {.AutoSize = True}

        Public ReadOnly Property TRif_Nuova As Double
            Get
                Return pTRifComune - (CDbl(txtAltezza.Value) - pAltezzaComune) / 200.0
            End Get
        End Property

        Public Sub New(ByVal altezzaComune As Double, ByVal tRifComune As Double)
            MyBase.New()
            pAltezzaComune = altezzaComune
            pTRifComune = tRifComune
            Text = "Temperatura esterna di progetto"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MinimizeBox = False
            MaximizeBox = False
            ClientSize = New Size(380, 150)

            Dim griglia As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .Padding = New Padding(10)}
            griglia.Controls.Add(New Label With {.Text = "Altitudine del comune [m]", .AutoSize = True})
            griglia.Controls.Add(New Label With {.Text = altezzaComune.ToString("0"), .AutoSize = True})
            griglia.Controls.Add(New Label With {.Text = "Temperatura del comune [°C]", .AutoSize = True})
            griglia.Controls.Add(New Label With {.Text = tRifComune.ToString("0.0"), .AutoSize = True})
            griglia.Controls.Add(New Label With {.Text = "Altitudine dell'edificio [m]", .AutoSize = True})
            griglia.Controls.Add(txtAltezza)
            griglia.Controls.Add(New Label With {.Text = "Temperatura di progetto [°C]", .AutoSize = True})
            griglia.Controls.Add(lblTRif)

            Dim pulsanti As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 34}
            Dim annulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            pulsanti.Controls.Add(annulla)
            pulsanti.Controls.Add(ok)
            AcceptButton = ok
            CancelButton = annulla

            Controls.Add(griglia)
            Controls.Add(pulsanti)

            txtAltezza.Value = CDec(Math.Max(txtAltezza.Minimum, Math.Min(txtAltezza.Maximum, CDec(altezzaComune))))
            AddHandler txtAltezza.ValueChanged, Sub() lblTRif.Text = TRif_Nuova.ToString("0.0")
            lblTRif.Text = TRif_Nuova.ToString("0.0")
        End Sub

    End Class
End Namespace
