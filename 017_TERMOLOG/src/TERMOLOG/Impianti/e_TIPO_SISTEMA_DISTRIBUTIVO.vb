' Lists the distribution-system kinds as fixed integer codes, from the four-pipe and two-pipe
' layouts to the single-pipe, excluded and simplified variants.
Imports System
Imports System.Web.Services.Description
Imports DevComponents.DotNetBar
Imports TERMOLOG.ArchiviUI.clsarray

Namespace TERMOLOG.Impianti
Public Enum e_TIPO_SISTEMA_DISTRIBUTIVO
    T4TRAVI = 0
    T4TUBI_RADIALE = 1
    T4TUBI_ANELLO = 2
    T3TUBI_RADIALE = 3
    T3TUBI_ANELLO = 4
    T2TUBI_RADIALE = 5
    T2TUBI_ANELLO = 6
    BITUBO_RADIALE = 7
    ''' <summary>
    ''' The values do not follow declaration order: BITUBO_SPECIALE is 12 while ESCLUSO is 8, so
    ''' code that stores or compares these as integers must use the explicit numbers, not their
    ''' position in the list.
    ''' </summary>
    BITUBO_SPECIALE = 12
    ESCLUSO = 8
    BIFILARE = 9
    VENTILCONV = 10
    RADIATORI = 11
    BIFILARE_SISTEMA_SEMPLIFICATO = 13
    BIFILARE_SPECIALE = 14
    BITUBO_ANELLO = 15
    ESCLUSO_IDRAULICO = 16
    ESCLUSO_RADIATORI = 17
    ESCLUSO_CONVETTORI = 18
    SEMPLIFICATO_RADIATORI = 19
    SEMPLIFICATO_BIFILARE = 20
    SEMPLIFICATO_VENTILCONVETTORI = 21
    SEMPLIFICATO_VENTILCONVETTORI_IDRONICO = 22
    SEMPLIFICATO_VENTILCONVETTORI_ELETRICO = 23
    SEMPLIFICATO_VENTILCONVETTORI_MISTO = 24
End Enum
End Namespace
