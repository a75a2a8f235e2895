''' <summary>
''' Fills the labels from one generator's CO2 figures: the fuel CO2 total in tonnes, the percentage
''' cut of the virtual figure against it, and a marker line placed along PictureBox1 by CO2 per
''' served area, capped at 100.
''' </summary>
Public Class ctrRisultati_CO2
    Public Property Percentuale As String
        Get
            Return Me.lblPerc.Text
        End Get
        Set(value As String)
            Me.lblPerc.Text = value
        End Set
    End Property

    Public Property TotaleKgCO2 As String
        Get
            Return Me.lblKg.Text
        End Get
        Set(value As String)
            Me.lblKg.Text = value
        End Set
    End Property

    Private pPosizioneIndicatore As Single
    Public Property PosizioneIndicatore As Single
        Get
            Return pPosizioneIndicatore
        End Get
        Set(value As Single)
            pPosizioneIndicatore = value
        End Set
    End Property

    Public Sub New_Load(ByVal gen As ProgettoPDC.clWizardImpianti_Generatore)
        On Error Resume Next
        Dim valoreKg As Single = gen.CO2Combustibile

        If Single.IsNaN(valoreKg) Then
            valoreKg = 0
        End If
        ' Kilograms become tonnes, so 2500 shows as 2.50 t.
        Me.lblKg.Text = (valoreKg / 1000.0).ToString("N2") & " t"

        Dim ris As Single
        If valoreKg > 0 Then
            ' For example, 800 virtual against 1000 gives 1 - 0.8 = 0.2, shown as 20 %.
            ris = 1 - (gen.CO2CombustibileVirtuale / valoreKg)
        End If
        ris *= 100.0
        Me.lblPerc.Text = ris.ToString("N0") & " %"

        Dim pos As Single
        If gen.sservita > 0 Then
            pos = (gen.CO2Combustibile / gen.sservita)
        End If

        If Single.IsNaN(pos) Then
            pos = 0
        End If
        If pos > 100 Then
            pos = 100
        End If

        Me.LineCO2.Left = Me.PictureBox1.Left + (pos * Me.PictureBox1.Width / 100)
    End Sub
End Class
