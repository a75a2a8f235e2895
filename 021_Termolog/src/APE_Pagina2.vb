''' <summary>
''' Holds the second certificate page as public fields. Consumption is kept in Check/Consumo pairs,
''' a Boolean marking the entry as selected and a string with its value, and AltroCheck adds
''' AltroSpec for a free description. Six numbered REN groups repeat the same six fields, followed
''' by unnumbered REN fields. colonnaA and colonnaB start as empty lists, while every string starts
''' as Nothing.
''' </summary>
Public Class APE_Pagina2
    ''' <summary>
    ''' Nothing here ties EEConsumo to EECheck, so a value may be stored while the flag is False;
    ''' the reader decides which one counts.
    ''' </summary>
    Public EECheck As Boolean
    Public EEConsumo As String
    Public GasCheck As Boolean
    Public GasConsumo As String
    Public GPLCheck As Boolean
    Public GPLConsumo As String
    Public CarbCheck As Boolean
    Public CarbConsumo As String
    Public GasolCheck As Boolean
    Public GasolConsumo As String
    Public BioSolCheck As Boolean
    Public BioSolConsumo As String
    Public BioLiqCheck As Boolean
    Public BioLiqConsumo As String
    Public BioGasCheck As Boolean
    Public BioGasConsumo As String
    Public SolFvCheck As Boolean
    Public SolFvConsumo As String
    Public SolThCheck As Boolean
    Public SolThConsumo As String
    Public EolicoCheck As Boolean
    Public EolicoConsumo As String
    Public TlriscCheck As Boolean
    Public TlriscConsumo As String
    Public TlraffCheck As Boolean
    Public TlraffConsumo As String
    Public AltroCheck As Boolean
    Public AltroSpec As String
    Public AltroConsumo As String
    Public EPglnren As String
    Public EPglren As String
    Public CO2 As String
    ''' <summary>
    ''' REN1 through REN6 each hold Tipo, RistImp, TRit, Classe, SoloClasse and SoloPrestaz as
    ''' separate named fields rather than an array, so adding a group means adding all six fields by
    ''' hand.
    ''' </summary>
    Public REN1Tipo As String
    Public REN1RistImp As Boolean
    Public REN1TRit As String
    Public REN1Classe As String
    Public REN1SoloClasse As String
    Public REN1SoloPrestaz As String
    Public REN2Tipo As String
    Public REN2RistImp As Boolean
    Public REN2TRit As String
    Public REN2Classe As String
    Public REN2SoloClasse As String
    Public REN2SoloPrestaz As String
    Public REN3Tipo As String
    Public REN3RistImp As Boolean
    Public REN3TRit As String
    Public REN3Classe As String
    Public REN3SoloClasse As String
    Public REN3SoloPrestaz As String
    Public REN4Tipo As String
    Public REN4RistImp As Boolean
    Public REN4TRit As String
    Public REN4Classe As String
    Public REN4SoloClasse As String
    Public REN4SoloPrestaz As String
    Public REN5Tipo As String
    Public REN5RistImp As Boolean
    Public REN5TRit As String
    Public REN5Classe As String
    Public REN5SoloClasse As String
    Public REN5SoloPrestaz As String
    Public REN6Tipo As String
    Public REN6RistImp As Boolean
    Public REN6TRit As String
    Public REN6Classe As String

    Public REN6SoloClasse As String
    Public REN6SoloPrestaz As String
    ''' <summary>
    ''' The unnumbered REN fields sit outside the six groups and have no Tipo or RistImp
    ''' counterpart.
    ''' </summary>
    Public RENClasse As String

    Public RENSoloClasse As String
    Public RENSoloPrestaz As String
    Public RENTRit As String
    ''' <summary>
    ''' Two lists created empty; nothing here keeps their lengths equal, so code reading them in
    ''' pairs by index must check both counts.
    ''' </summary>
    Public colonnaA As New List(Of String)
    Public colonnaB As New List(Of String)


    Public nomeProgramma As String
    Public indirizzoLogical As String
    ''' <summary>
    ''' Fields ending in Lim pair with a value of the same stem, for example Eta_HSenzaUM with
    ''' Eta_H_Lim; both are strings, so any comparison needs parsing first.
    ''' </summary>
    Public Legge90_HprimoTSenzaUM As String
    Public Legge90_HprimoTLim As String
    Public Legge90_ASolEst_ASupUtile_Lim As String
    Public EPi_invol_Lim As String
    Public Eta_HSenzaUM As String
    Public Eta_H_Lim As String
    Public Eta_WSenzaUM As String
    Public Eta_W_Lim As String
    Public EP_invol_CSenzaUM As String
    Public EP_invol_C_Lim As String
    Public Eta_CSenzaUM As String
    Public Eta_C_Lim As String
    Public Ep_gl_tot_Lim As String
    Public QR_ACS_p As String
    Public QR_ACS_k As String
    Public QR_TOT_p As String
    Public QR_TOT_k As String
    Public noteVent As String
    Public noteIll As String
    Public Ed_EnQuasiZero As String
    Public Desc_InvolRifProg As String
    Public Desc_ImpRifProg As String
    Public Desc_SistBACS As String
End Class
