''' <summary>
''' Fills one heated zone's form with four rows: heating and cooling set-point temperatures, then
''' winter and summer relative humidity. Each row gets a resource caption, a θ or Φ symbol with a
''' subscript, a unit, and the zone's value with one decimal.
''' </summary>
Public Class ctrZoneValoriProgetto

    Public Sub New_Load(ZR As TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300)
        ' Any failing statement, such as a null zone, is skipped and later lines still run, so
        ' some labels may stay unset.
        On Error Resume Next
        Dim number As Single
        Dim Thethai As String = "θ"
        Dim PhiI As String = "Φ"
        lblNomeZona.Text = ZR.Descrizione
        lblP1.Text = My.Resources.Temperatura_interna_di_regolaz
        lblS1.Text = Thethai & "int,set,H"
        lblUM1.Text = "°C"
        number = ZR.TempIntRiscaldamento
        ' NaN or infinite values are shown as zero instead of their text form.
        If Single.IsInfinity(number) Or Single.IsNaN(number) Then
            number = 0.0
        End If

        ' N1 uses the current culture, so 20 shows as "20.0" or "20,0".
        txtV1.Text = number.ToString("N1")

        lblP2.Text = My.Resources.Temperatura_interna_di_regolaz0
        lblS2.Text = Thethai & "int,set,C"
        lblUm2.Text = "°C"
        number = ZR.TempIntRaffrescamento
        If Single.IsInfinity(number) Or Single.IsNaN(number) Then
            number = 0.0
        End If

        txtV2.Text = number.ToString("N1")

        lblP3.Text = My.Resources.Umidità_relativa_dell_ambiente
        lblS3.Text = PhiI & "i,H"
        lblUm3.Text = "%"
        number = ZR.Umidita_Invernale
        If Single.IsInfinity(number) Or Single.IsNaN(number) Then
            number = 0.0
        End If

        txtV3.Text = number.ToString("N1")

        lblP4.Text = My.Resources.Umidità_relativa_dell_ambiente0
        lblS4.Text = PhiI & "i,C"
        lblUm4.Text = "%"
        number = ZR.Umidita_Estiva
        If Single.IsInfinity(number) Or Single.IsNaN(number) Then
            number = 0.0
        End If

        txtV4.Text = number.ToString("N1")

    End Sub

End Class
