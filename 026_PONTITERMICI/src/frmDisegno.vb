' The rectangle dialog: width and height in metres, rotation in degrees, and where the picked point stands on the
' rectangle (Rettangolo_Punto, as the drawing reads it: 0 top left, 1 top right, 2 bottom left, 3 bottom right,
' 4 centre).
Public Class frmDisegno
    Inherits RensaTra.LogicalForm

    Friend WithEvents txtL As New NumericUpDown With {.Maximum = 1000, .DecimalPlaces = 3, .Increment = 0.01D, .Location = New Point(150, 12), .Width = 100}
    Friend WithEvents txtH As New NumericUpDown With {.Maximum = 1000, .DecimalPlaces = 3, .Increment = 0.01D, .Location = New Point(150, 42), .Width = 100}
    Friend WithEvents txtAngolo As New NumericUpDown With {.Minimum = -360, .Maximum = 360, .DecimalPlaces = 2, .Location = New Point(150, 72), .Width = 100}
    Friend WithEvents cmbPunto As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(150, 102), .Width = 140}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(120, 142), .Size = New Size(80, 26)}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel, .Location = New Point(210, 142), .Size = New Size(80, 26)}

    Public Sub New()
        Text = "Rettangolo"
        ClientSize = New Size(310, 180)
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        MinimizeBox = False
        MaximizeBox = False
        cmbPunto.Items.AddRange({"In alto a sinistra", "In alto a destra", "In basso a sinistra", "In basso a destra", "Al centro"})
        Dim etichette = {"Larghezza [m]", "Altezza [m]", "Rotazione [°]", "Punto cliccato"}
        For i = 0 To etichette.Length - 1
            Controls.Add(New Label With {.Text = etichette(i), .Location = New Point(12, 14 + 30 * i), .AutoSize = True})
        Next
        Controls.AddRange({txtL, txtH, txtAngolo, cmbPunto, OK_Button, Cancel_Button})
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    Public Property Rettangolo_L As Double
        Get
            Return CDbl(txtL.Value)
        End Get
        Set(value As Double)
            txtL.Value = CDec(value)
        End Set
    End Property

    Public Property Rettangolo_H As Double
        Get
            Return CDbl(txtH.Value)
        End Get
        Set(value As Double)
            txtH.Value = CDec(value)
        End Set
    End Property

    Public Property Angolo As Double
        Get
            Return CDbl(txtAngolo.Value)
        End Get
        Set(value As Double)
            txtAngolo.Value = CDec(value)
        End Set
    End Property

    Public Property Rettangolo_Punto As Integer
        Get
            Return cmbPunto.SelectedIndex
        End Get
        Set(value As Integer)
            cmbPunto.SelectedIndex = value
        End Set
    End Property
End Class
