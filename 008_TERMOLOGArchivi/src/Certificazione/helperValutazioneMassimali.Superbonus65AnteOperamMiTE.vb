' Builds the spending-cap evaluation for the 65% superbonus by reusing the shared superbonus cap
' calculation, then finishing it for this bonus type.
Imports TERMOLOG.Archivi.Certificazione.helperValutazioneMassimali
Imports TERMOLOG.Archivi.BonusFiscali

Namespace Certificazione
Partial Public Module helperValutazioneMassimali

#Region " Valutazione Massimali "

    Public Function ValutaMassimaliAnteOperamMiTE_SUPERBONUS_65(ByVal scenario As Scenario, ByVal InfoInterventiAnteOperam As clInterventiAnteOperam, ByVal infoCompensi As Compensi.ClassInfoPerc) As ValutazioneMassimaliSpesa
        On Error Resume Next
        Dim m As ValutazioneMassimaliSpesa = CalcolaMassimaliAnteOperamMiTE_SUPERBONUS(scenario, InfoInterventiAnteOperam, infoCompensi)
        ' Finishes the shared caps for SUPERBONUS_65 using the scenario's deduction evaluation;
        ' under On Error Resume Next, an error here skips ahead and m is returned as it stands.
        m.Calcola(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65, scenario.ValutazioneDetrazioni, infoCompensi)
        Return m
    End Function

#End Region

End Module
End Namespace
