' Keeps one spending-cap evaluation per tax bonus, keyed by bonus type, and refills it from
' helperValutazioneMassimali. The constructor registers eleven keys with Nothing values.
' ValutaMassimali evaluates the project scenario and ValutaMassimaliAnteOperam evaluates the
' ante-operam interventions; each first resets every value to Nothing and then assigns every key
' in turn. The four superbonus rates come from one helper call that returns them together, while
' each other bonus has its own helper. A helper that fails leaves its entries as Nothing instead
' of stopping the evaluation.
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Archivi.Certificazione.helperValutazioneMassimali
Imports TERMOLOG.Archivi.Compensi
Imports TERMOLOG.Archivi.Edificio
Namespace Certificazione
Public Class ValutazioniMassimaliSpesa
    Inherits Dictionary(Of clSingoloBonus.E_TIPO_BONUS, ValutazioneMassimaliSpesa)

    ''' <summary>
    ''' Because every key is registered up front, readers can index any of the eleven bonus types
    ''' without a KeyNotFoundException and get Nothing until an evaluation fills it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Add(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS, Nothing)
        Me.Add(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90, Nothing)
        Me.Add(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70, Nothing)
        Me.Add(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65, Nothing)

        Me.Add(clSingoloBonus.E_TIPO_BONUS.BONUS_FACCIATE, Nothing)
        Me.Add(clSingoloBonus.E_TIPO_BONUS.BONUS_BARRIERE, Nothing)
        Me.Add(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA, Nothing)
        Me.Add(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25, Nothing)
        Me.Add(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25, Nothing)
        Me.Add(clSingoloBonus.E_TIPO_BONUS.ECOBONUS, Nothing)
        Me.Add(clSingoloBonus.E_TIPO_BONUS.BONUSCASA, Nothing)
    End Sub
    Public Sub Clear()
        ' Unlike Dictionary.Clear, which this hides, it keeps all keys and only sets their values
        ' to Nothing. ToList takes a snapshot so the loop does not enumerate Keys while values are
        ' being written.
        Me.Keys.ToList.ForEach(Sub(p) Me(p) = Nothing)
    End Sub

    Public Sub ValutaMassimali(ByVal scenario As Scenario, ByVal sostituzioniApplicate As Boolean, ByVal infoCompensi As ClassInfoPerc, ByVal collezionezone As clCollezione_ZoneRiscaldate)
        ' If a helper throws, its assignment is skipped and that entry keeps the Nothing set by
        ' Clear, and the next bonus is still evaluated.
        On Error Resume Next
        ' Resetting first ensures that no result from an earlier evaluation survives a helper that
        ' fails this time.
        Me.Clear()

        Dim valSpesaMassima As Dictionary(Of Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS, ValutazioneMassimaliSpesa)
        ' If this call fails, valSpesaMassima stays Nothing, so each of the four lookups below
        ' fails and is skipped, leaving all superbonus entries Nothing. A rate missing from the
        ' returned dictionary leaves only that entry Nothing.
        valSpesaMassima = helperValutazioneMassimali.ValutaMassimali_SUPERBONUS(scenario, sostituzioniApplicate, infoCompensi, collezionezone)
        Me(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS) = valSpesaMassima(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        Me(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90) = valSpesaMassima(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90)
        Me(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70) = valSpesaMassima(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70)
        Me(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65) = valSpesaMassima(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65)

        Me(clSingoloBonus.E_TIPO_BONUS.BONUS_FACCIATE) = helperValutazioneMassimali.ValutaMassimali_BONUS_FACCIATE(scenario, sostituzioniApplicate, infoCompensi, collezionezone)
        ' The BONUS_BARRIERE entry is filled by the ECOBONUS_BARRIERE helper.
        Me(clSingoloBonus.E_TIPO_BONUS.BONUS_BARRIERE) = helperValutazioneMassimali.ValutaMassimali_ECOBONUS_BARRIERE(scenario, sostituzioniApplicate, infoCompensi, collezionezone)
        Me(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA) = helperValutazioneMassimali.ValutaMassimali_ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA(scenario, sostituzioniApplicate, infoCompensi, collezionezone)
        Me(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25) = helperValutazioneMassimali.ValutaMassimali_ECOBONUS_PARTICOMUNI_SOPRA_25(scenario, sostituzioniApplicate, infoCompensi, collezionezone)
        Me(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25) = helperValutazioneMassimali.ValutaMassimali_ECOBONUS_PARTICOMUNI_SOTTO_25(scenario, sostituzioniApplicate, infoCompensi, collezionezone)
        Me(clSingoloBonus.E_TIPO_BONUS.ECOBONUS) = helperValutazioneMassimali.ValutaMassimali_ECOBONUS(scenario, sostituzioniApplicate, infoCompensi, collezionezone)
        Me(clSingoloBonus.E_TIPO_BONUS.BONUSCASA) = helperValutazioneMassimali.ValutaMassimali_BONUSCASA(scenario, sostituzioniApplicate, infoCompensi, collezionezone)
    End Sub
    ''' <summary>
    ''' Uses the same keys, order and failure handling as ValutaMassimali, but the helpers take the
    ''' ante-operam interventions instead of the substitutions flag and the heated zones.
    ''' </summary>
    Public Sub ValutaMassimaliAnteOperam(ByVal scenario As Scenario, ByVal InfoInterventiAnteOperam As clInterventiAnteOperam, ByVal infoCompensi As ClassInfoPerc)
        On Error Resume Next
        Me.Clear()

        Dim valSpesaMassima As Dictionary(Of Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS, ValutazioneMassimaliSpesa)
        ' As in ValutaMassimali, one call yields all four superbonus rates, and a failure here
        ' leaves all four entries Nothing.
        valSpesaMassima = helperValutazioneMassimali.ValutaMassimaliAnteOperam_SUPERBONUS(scenario, InfoInterventiAnteOperam, infoCompensi)
        Me(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS) = valSpesaMassima(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS)
        Me(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90) = valSpesaMassima(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90)
        Me(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70) = valSpesaMassima(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70)
        Me(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65) = valSpesaMassima(clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65)

        Me(clSingoloBonus.E_TIPO_BONUS.BONUS_FACCIATE) = helperValutazioneMassimali.ValutaMassimaliAnteOperam_BONUS_FACCIATE(scenario, InfoInterventiAnteOperam, infoCompensi)
        Me(clSingoloBonus.E_TIPO_BONUS.BONUS_BARRIERE) = helperValutazioneMassimali.ValutaMassimaliAnteOperam_ECOBONUS_BARRIERE(scenario, InfoInterventiAnteOperam, infoCompensi)
        Me(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA) = helperValutazioneMassimali.ValutaMassimaliAnteOperam_ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA(scenario, InfoInterventiAnteOperam, infoCompensi)
        Me(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25) = helperValutazioneMassimali.ValutaMassimaliAnteOperam_ECOBONUS_PARTICOMUNI_SOPRA_25(scenario, InfoInterventiAnteOperam, infoCompensi)
        Me(clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25) = helperValutazioneMassimali.ValutaMassimaliAnteOperam_ECOBONUS_PARTICOMUNI_SOTTO_25(scenario, InfoInterventiAnteOperam, infoCompensi)
        Me(clSingoloBonus.E_TIPO_BONUS.ECOBONUS) = helperValutazioneMassimali.ValutaMassimaliAnteOperam_ECOBONUS(scenario, InfoInterventiAnteOperam, infoCompensi)
        Me(clSingoloBonus.E_TIPO_BONUS.BONUSCASA) = helperValutazioneMassimali.ValutaMassimaliAnteOperam_BONUSCASA(scenario, InfoInterventiAnteOperam, infoCompensi)
    End Sub
End Class
End Namespace
