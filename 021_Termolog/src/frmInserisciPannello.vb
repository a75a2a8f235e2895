' Dialog that places a Pannello fotovoltaico panel drawn in the graphic input (ctrDispersioni.Ig1Modifica/.UsoElencoGenerico): the plant's own panel
' (ctrIntervento_SolareFotovoltaico, its name and data) with the tilt and azimuth of the drawn surface and the area the drawing makes
' available. OK saves the plant through the panel and leaves GUID_SolareFotovoltaico on it. Written from its callers.
Public Class frmInserisciPannello
    Inherits Form

    Friend WithEvents ctrIntervento_SolareFotovoltaico1 As ctrIntervento_SolareFotovoltaico
    Friend WithEvents numInclinazione As NumericUpDown
    Friend WithEvents numAzimut As NumericUpDown
    Friend WithEvents lblArea As Label
    Friend WithEvents btnOK As Button
    Friend WithEvents btnAnnulla As Button

    ''' <summary>True when the panel comes from the drawing (its angles are the drawn surface's).</summary>
    Public Property Grafico As Boolean

    Sub New()
        Me.Text = "Pannello fotovoltaico"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New System.Drawing.Size(480, 330)
        ctrIntervento_SolareFotovoltaico1 = New ctrIntervento_SolareFotovoltaico With {.Left = 0, .Top = 0, .Width = 480, .Height = 200}
        Dim lblInclinazione As New Label With {.Text = "Inclinazione [°]", .Left = 10, .Top = 214, .Width = 120}
        numInclinazione = New NumericUpDown With {.Left = 140, .Top = 210, .Width = 80, .Minimum = -360, .Maximum = 360, .DecimalPlaces = 1}
        Dim lblAzimut As New Label With {.Text = "Azimut [°]", .Left = 240, .Top = 214, .Width = 90}
        numAzimut = New NumericUpDown With {.Left = 340, .Top = 210, .Width = 80, .Minimum = -360, .Maximum = 360, .DecimalPlaces = 1}
        lblArea = New Label With {.Left = 10, .Top = 244, .Width = 400}
        btnOK = New Button With {.Text = "OK", .Left = 290, .Top = 290, .Width = 85}
        btnAnnulla = New Button With {.Text = "Annulla", .Left = 385, .Top = 290, .Width = 85, .DialogResult = DialogResult.Cancel}
        Me.Controls.AddRange(New Control() {ctrIntervento_SolareFotovoltaico1, lblInclinazione, numInclinazione, lblAzimut, numAzimut, lblArea, btnOK, btnAnnulla})
        Me.AcceptButton = btnOK
        Me.CancelButton = btnAnnulla
    End Sub

    Public Property GUID_SolareFotovoltaico As String
        Get
            Return ctrIntervento_SolareFotovoltaico1.GUIDImpianto
        End Get
        Set(value As String)
            ctrIntervento_SolareFotovoltaico1.GUIDImpianto = value
        End Set
    End Property

    Public Property Inclinazione As Double
        Get
            Return CDbl(numInclinazione.Value)
        End Get
        Set(value As Double)
            numInclinazione.Value = CDec(Math.Max(-360, Math.Min(360, value)))
        End Set
    End Property

    Public Property Azimut As Double
        Get
            Return CDbl(numAzimut.Value)
        End Get
        Set(value As Double)
            numAzimut.Value = CDec(Math.Max(-360, Math.Min(360, value)))
        End Set
    End Property

    Private pAreaDisponibile As Double
    ''' <summary>Area of the drawn surface [m²], shown to the user.</summary>
    Public Property AreaDisponibile As Double
        Get
            Return pAreaDisponibile
        End Get
        Set(value As Double)
            pAreaDisponibile = value
            lblArea.Text = "Area disponibile: " & value.ToString("0.00") & " m²"
        End Set
    End Property

    Private Sub frmInserisciPannello_Load(sender As Object, e As EventArgs) Handles Me.Load
        ctrIntervento_SolareFotovoltaico1.New_Load("", "STATODIFATTO", False)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If Not ctrIntervento_SolareFotovoltaico1.Controlla() Then Exit Sub
        If Not ctrIntervento_SolareFotovoltaico1.Registra() Then Exit Sub
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
