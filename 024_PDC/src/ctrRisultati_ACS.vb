''' <summary>
''' Shows figures for the first generator with ServeW set: Pacs in kW, Vacc in litres beside the
''' installed volAccumulo, and s in m², with the volume indicator's rating set by whether Vacc is
''' below volAccumulo.
''' </summary>
Public Class ctrRisultati_ACS

    Public Sub New_Load()
        On Error Resume Next
        For Each ge As ProgettoPDC.clWizardImpianti_Generatore In frmMAIN.ilProgetto.generatori
            If ge.ServeW Then

                Me.CtrRisultati_IndicatoreBasso1.Valore = ge.Pacs.ToString("N2")
                Me.CtrRisultati_IndicatoreBasso1.UM = "kW"
                Me.CtrRisultati_IndicatoreBasso2.Valore = ge.Vacc.ToString("N2")
                Me.CtrRisultati_IndicatoreBasso2.UM = String.Format("l (installati:{0} l)", ge.volAccumulo.ToString("N0"))
                Me.CtrRisultati_IndicatoreBasso3.Valore = ge.s.ToString("N2")
                Me.CtrRisultati_IndicatoreBasso3.UM = "m²"

                Me.CtrRisultati_IndicatoreBasso2.EsponiVoto(ge.Vacc < ge.volAccumulo)

                ' Any later matching generators are ignored.
                Exit For
            End If
        Next
    End Sub

End Class
