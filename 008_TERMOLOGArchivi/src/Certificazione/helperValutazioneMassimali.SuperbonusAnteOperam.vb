' Evaluates the ante-operam spending caps for the superbonus and its 90, 70 and 65 variants. Each
' entry point hands the whole job to the matching MiTE routine when prog.CostiMiTE is True.
' Otherwise it builds a base evaluation with CalcolaMassimaliAnteOperam_SUPERBONUS and finishes it
' with Calcola for one bonus type, using the scenario's ValutazioneDetrazioni and the compensation
' info. The combined function builds the base once and clones it, so all four types share one base
' computation. Every function runs under On Error Resume Next, so a failing step is skipped rather
' than raised.
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Archivi.BonusFiscali.clSingoloBonus
Imports TERMOLOG.Archivi.Compensi
Imports TERMOLOG.Strumenti

Namespace Certificazione
Partial Public Module helperValutazioneMassimali

#Region "VALUTAZIONE MASSIMALI PER OGNI TIPO DI BONUS"
#Region "ANTE OPERAM"

#Region "SUPERBONUS RIGENERATO"
    ''' <summary>
    ''' Returns one evaluation per superbonus type, keyed SUPERBONUS, SUPERBONUS_90, SUPERBONUS_70
    ''' and SUPERBONUS_65. The four keys are distinct, so Add never meets a duplicate.
    ''' </summary>
    Public Function ValutaMassimaliAnteOperam_SUPERBONUS(ByVal scenario As Archivi.Certificazione.Scenario,
                                                         ByVal InfoInterventiAnteOperam As clInterventiAnteOperam,
                                                         ByVal infoCompensi As ClassInfoPerc) As Dictionary(Of E_TIPO_BONUS, ValutazioneMassimaliSpesa)
        ' A runtime error in any later statement passes on to the next one. The caller may then
        ' get entries whose Calcola did not finish, instead of an exception.
        On Error Resume Next
        ' The MiTE path replaces the whole computation, and nothing below runs when the flag is
        ' set.
        If (prog.CostiMiTE = True) Then Return ValutaMassimaliAnteOperamMiTE_SUPERBONUS(scenario, InfoInterventiAnteOperam, infoCompensi)

        Dim result = New Dictionary(Of E_TIPO_BONUS, ValutazioneMassimaliSpesa)

        ' If this call fails, Info stays Nothing. The Clone and Calcola calls on it then fail in
        ' turn and are skipped, so each Add stores Nothing under its key.
        Dim Info As ValutazioneMassimaliSpesa = CalcolaMassimaliAnteOperam_SUPERBONUS(scenario, InfoInterventiAnteOperam, infoCompensi)
        ' The clones are taken before the first Calcola, so none of them starts from an object
        ' already evaluated for another bonus type.
        Dim Info90 As ValutazioneMassimaliSpesa = Info.Clone
        Dim Info70 As ValutazioneMassimaliSpesa = Info.Clone
        Dim Info65 As ValutazioneMassimaliSpesa = Info.Clone

        Info.Calcola(E_TIPO_BONUS.SUPERBONUS, scenario.ValutazioneDetrazioni, infoCompensi)
        result.Add(E_TIPO_BONUS.SUPERBONUS, Info)

        Info90.Calcola(E_TIPO_BONUS.SUPERBONUS_90, scenario.ValutazioneDetrazioni, infoCompensi)
        result.Add(E_TIPO_BONUS.SUPERBONUS_90, Info90)

        Info70.Calcola(E_TIPO_BONUS.SUPERBONUS_70, scenario.ValutazioneDetrazioni, infoCompensi)
        result.Add(E_TIPO_BONUS.SUPERBONUS_70, Info70)

        Info65.Calcola(E_TIPO_BONUS.SUPERBONUS_65, scenario.ValutazioneDetrazioni, infoCompensi)
        result.Add(E_TIPO_BONUS.SUPERBONUS_65, Info65)

        Return result
    End Function

    ''' <summary>
    ''' Single-type counterpart of the combined function. It uses the same base, finished only as
    ''' E_TIPO_BONUS.SUPERBONUS. If the base call fails, Info is never assigned, and Nothing is
    ''' returned.
    ''' </summary>
    Public Function ValutaMassimaliAnteOperam_SUPERBONUS_110(ByVal scenario As Archivi.Certificazione.Scenario,
                                                     ByVal InfoInterventiAnteOperam As clInterventiAnteOperam,
                                                     ByVal infoCompensi As ClassInfoPerc) As ValutazioneMassimaliSpesa
        On Error Resume Next
        If (prog.CostiMiTE = True) Then Return ValutaMassimaliAnteOperamMiTE_SUPERBONUS_110(scenario, InfoInterventiAnteOperam, infoCompensi)

        Dim Info As ValutazioneMassimaliSpesa = CalcolaMassimaliAnteOperam_SUPERBONUS(scenario, InfoInterventiAnteOperam, infoCompensi)
        Info.Calcola(E_TIPO_BONUS.SUPERBONUS, scenario.ValutazioneDetrazioni, infoCompensi)
        Return Info
    End Function

    ''' <summary>
    ''' Same flow as the other single-type functions, finished as SUPERBONUS_90.
    ''' </summary>
    Public Function ValutaMassimaliAnteOperam_SUPERBONUS_90(ByVal scenario As Archivi.Certificazione.Scenario,
                                                     ByVal InfoInterventiAnteOperam As clInterventiAnteOperam,
                                                     ByVal infoCompensi As ClassInfoPerc) As ValutazioneMassimaliSpesa
        On Error Resume Next
        If (prog.CostiMiTE = True) Then Return ValutaMassimaliAnteOperamMiTE_SUPERBONUS_90(scenario, InfoInterventiAnteOperam, infoCompensi)

        Dim Info As ValutazioneMassimaliSpesa = CalcolaMassimaliAnteOperam_SUPERBONUS(scenario, InfoInterventiAnteOperam, infoCompensi)
        Info.Calcola(E_TIPO_BONUS.SUPERBONUS_90, scenario.ValutazioneDetrazioni, infoCompensi)
        Return Info
    End Function

    ''' <summary>
    ''' Same flow, finished as SUPERBONUS_70.
    ''' </summary>
    Public Function ValutaMassimaliAnteOperam_SUPERBONUS_70(ByVal scenario As Archivi.Certificazione.Scenario,
                                                     ByVal InfoInterventiAnteOperam As clInterventiAnteOperam,
                                                     ByVal infoCompensi As ClassInfoPerc) As ValutazioneMassimaliSpesa
        On Error Resume Next
        If (prog.CostiMiTE = True) Then Return ValutaMassimaliAnteOperamMiTE_SUPERBONUS_70(scenario, InfoInterventiAnteOperam, infoCompensi)

        Dim Info As ValutazioneMassimaliSpesa = CalcolaMassimaliAnteOperam_SUPERBONUS(scenario, InfoInterventiAnteOperam, infoCompensi)
        Info.Calcola(E_TIPO_BONUS.SUPERBONUS_70, scenario.ValutazioneDetrazioni, infoCompensi)
        Return Info
    End Function

    ''' <summary>
    ''' Same flow, finished as SUPERBONUS_65.
    ''' </summary>
    Public Function ValutaMassimaliAnteOperam_SUPERBONUS_65(ByVal scenario As Archivi.Certificazione.Scenario,
                                                     ByVal InfoInterventiAnteOperam As clInterventiAnteOperam,
                                                     ByVal infoCompensi As ClassInfoPerc) As ValutazioneMassimaliSpesa
        On Error Resume Next
        If (prog.CostiMiTE = True) Then Return ValutaMassimaliAnteOperamMiTE_SUPERBONUS_65(scenario, InfoInterventiAnteOperam, infoCompensi)

        Dim Info As ValutazioneMassimaliSpesa = CalcolaMassimaliAnteOperam_SUPERBONUS(scenario, InfoInterventiAnteOperam, infoCompensi)
        ' A failure inside Calcola is skipped, and Info is still returned with whatever state
        ' Calcola reached.
        Info.Calcola(E_TIPO_BONUS.SUPERBONUS_65, scenario.ValutazioneDetrazioni, infoCompensi)
        Return Info
    End Function
#End Region
#End Region
#End Region
End Module
End Namespace
