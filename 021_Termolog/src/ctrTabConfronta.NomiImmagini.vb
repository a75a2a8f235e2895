Partial Public Class ctrTabConfronta

    ''' <summary>
    ''' Names the files the energy-label and envelope-quality images of the two runs are copied to, before the
    ''' scenario run ("After", improved state) and the current-state run ("Before"): the comparison control
    ''' (targa) and the Ecobonus control (targa and InvEst quality image). They live in the system temp folder
    ''' under the patterns that Chiudi deletes (Confronta_Before*/Confronta_After*, temp_*Before/temp_*After),
    ''' one set per scenario. The Ecobonus page shows the same energy label as the comparison page.
    ''' </summary>
    Private Sub NomiImmagini_Prima_Dopo()
        Dim cartella As String = My.Computer.FileSystem.SpecialDirectories.Temp
        Dim guidScenario As String = pScenarioSelezionatoDallUtente.GUID

        CtrRisultatiConfronta1.p_NomePrima = IO.Path.Combine(cartella, "Confronta_Before" & guidScenario & ".bmp")
        CtrRisultatiConfronta1.p_NomeDopo = IO.Path.Combine(cartella, "Confronta_After" & guidScenario & ".bmp")

        CtrRisultatiEcoBonus.p_NomePrima = CtrRisultatiConfronta1.p_NomePrima
        CtrRisultatiEcoBonus.p_NomeDopo = CtrRisultatiConfronta1.p_NomeDopo
        CtrRisultatiEcoBonus.p_NomePrimaInvEst = IO.Path.Combine(cartella, "temp_InvEst" & guidScenario & "Before.bmp")
        CtrRisultatiEcoBonus.p_NomeDopoInvEst = IO.Path.Combine(cartella, "temp_InvEst" & guidScenario & "After.bmp")
    End Sub

End Class
