''' <summary>
'''   Helper per i vari archivi
''' </summary>
Public Class helperArchivi

    ''' <summary>
    ''' A new collection is built on every call, so each caller gets its own instance; under On
    ''' Error Resume Next a failing Add is skipped and the remaining entries are still added.
    ''' </summary>
    Public Shared Function AutoCompleta() As AutoCompleteStringCollection
        On Error Resume Next
        AutoCompleta = New AutoCompleteStringCollection()
        AutoCompleta.Add("AERMEC")
        AutoCompleta.Add("Aernova")
        AutoCompleta.Add("Airwell")
        AutoCompleta.Add("Argo")
        AutoCompleta.Add("Airwell")
        AutoCompleta.Add("Arteclima")
        AutoCompleta.Add("Clivet")
        AutoCompleta.Add("Rotex")
        AutoCompleta.Add("Galletti")
        AutoCompleta.Add("Geotherm")
        AutoCompleta.Add("Haier")
        AutoCompleta.Add("Hoval")
        AutoCompleta.Add("Rossato Group")
        AutoCompleta.Add("Weishaupt")
        AutoCompleta.Add("Caleffi")
        AutoCompleta.Add("Nicoll")
        AutoCompleta.Add("KLIMIT")
        AutoCompleta.Add("ArteClima")
        AutoCompleta.Add("Bianchi F.lli")
        AutoCompleta.Add("REHAU")
        AutoCompleta.Add("Kloben")
        AutoCompleta.Add("Buderus")
        AutoCompleta.Add("UNIDELTA")
        AutoCompleta.Add("Zamal")
        AutoCompleta.Add("Pexatherm")
        AutoCompleta.Add("Geberit")
        AutoCompleta.Add("I.V.A.R.")
        AutoCompleta.Add("Ferrero")
        AutoCompleta.Add("Officine Rigamonti")
        AutoCompleta.Add("RUBI ZETA")
        AutoCompleta.Add("Biasi")
        AutoCompleta.Add("Simi")
        AutoCompleta.Add("Vaillant")
        AutoCompleta.Add("Robur")
        AutoCompleta.Add("Zehnder")
        AutoCompleta.Add("Lamborghini")
        AutoCompleta.Add("Riello")
        AutoCompleta.Add("REHAU")
        AutoCompleta.Add("Zamal")
        AutoCompleta.Add("Ercos")
        AutoCompleta.Add("GLOBAL")
        AutoCompleta.Add("Ragall")
        AutoCompleta.Add("Faral")
        AutoCompleta.Add("Baltur")
        AutoCompleta.Add("BAXI")
        AutoCompleta.Add("Blowtherm")
        AutoCompleta.Add("Cosmogas")
        AutoCompleta.Add("Fondital")
        AutoCompleta.Add("Ferroli")
        AutoCompleta.Add("Imar")
        AutoCompleta.Add("Immergas")
        AutoCompleta.Add("Unical")
        AutoCompleta.Add("Viessmann")
        AutoCompleta.Add("Evergreensolar")
        AutoCompleta.Add("First Solar")
        AutoCompleta.Add("Solsonica")
        AutoCompleta.Add("Enfinity")
        AutoCompleta.Add("Renergies")
    End Function

    Public Shared Function Combustibili() As List(Of String)
        ' Master fuel list, in alphabetical order ignoring case; every entry in the narrower fuel
        ' lists below appears here with identical spelling, while "Combustibile per
        ' Teleraffrescamento" appears only here.
        Combustibili = New List(Of String)
        Combustibili.Add("Biomassa liquida gassosa")
        Combustibili.Add("Biomassa liquida o gassosa")
        Combustibili.Add("Biomasse-Legna")
        Combustibili.Add("Biomasse-Pellet")
        Combustibili.Add("Butano")
        Combustibili.Add("Carbone")
        Combustibili.Add("Combustibile per Teleraffrescamento")
        Combustibili.Add("Combustibile per Teleriscaldamento")
        Combustibili.Add("Energia elettrica")
        Combustibili.Add("Etano")
        Combustibili.Add("Gasolio")
        Combustibili.Add("GPL")
        Combustibili.Add("Metano")
        Combustibili.Add("Olio combustibile")
        Combustibili.Add("Propano")
        Combustibili.Add("Rifiuti solidi urbani")

    End Function

    Public Shared Function CombustibiliEnergiaElettrica() As List(Of String)

        ' Returns a fresh list on each call, so a caller that modifies it does not affect other
        ' callers.
        CombustibiliEnergiaElettrica = New List(Of String)
        CombustibiliEnergiaElettrica.Add("Energia elettrica")

    End Function

    Public Shared Function CombustibiliFossili() As List(Of String)

        ' Eight entries, all taken from the master list; callers that compare them with values
        ' from Combustibili need the spelling to stay identical.
        CombustibiliFossili = New List(Of String)
        CombustibiliFossili.Add("Butano")
        CombustibiliFossili.Add("Carbone")
        CombustibiliFossili.Add("Etano")
        CombustibiliFossili.Add("Gasolio")
        CombustibiliFossili.Add("GPL")
        CombustibiliFossili.Add("Metano")
        CombustibiliFossili.Add("Olio combustibile")
        CombustibiliFossili.Add("Propano")

    End Function
    Public Shared Function CombustibiliBiomassa() As List(Of String)

        CombustibiliBiomassa = New List(Of String)
        ' Both liquid-or-gaseous spellings are listed, matching the two separate entries in the
        ' master list.
        CombustibiliBiomassa.Add("Biomassa liquida gassosa")
        CombustibiliBiomassa.Add("Biomassa liquida o gassosa")
        CombustibiliBiomassa.Add("Biomasse-Legna")
        CombustibiliBiomassa.Add("Biomasse-Pellet")

    End Function
    Public Shared Function CombustibiliBiomassaCamino() As List(Of String)

        CombustibiliBiomassaCamino = New List(Of String)
        ' The order here differs from the master list, with Pellet before Legna, and a bound
        ' control shows them in this order.
        CombustibiliBiomassaCamino.Add("Biomasse-Pellet")
        CombustibiliBiomassaCamino.Add("Biomasse-Legna")

    End Function

    Public Shared Function CombustibiliTeleriscaldamento() As List(Of String)

        CombustibiliTeleriscaldamento = New List(Of String)
        ' Both entries also appear in the master list.
        CombustibiliTeleriscaldamento.Add("Combustibile per Teleriscaldamento")
        CombustibiliTeleriscaldamento.Add("Rifiuti solidi urbani")

    End Function

    Public Shared Function CombustibiliPDCCompressione() As List(Of String)

        ' Delegates to CombustibiliEnergiaElettrica, so it returns a new one-entry list and
        ' follows any change made there.
        CombustibiliPDCCompressione = CombustibiliEnergiaElettrica()

    End Function


    Public Shared Function CombustibiliPDCAssorbimento() As List(Of String)

        ' Delegates to CombustibiliCogenerazione, so it gets the same two fuels, Gasolio and
        ' Metano, in a fresh list on each call.
        CombustibiliPDCAssorbimento = CombustibiliCogenerazione()

    End Function

    Public Shared Function CombustibiliCogenerazione() As List(Of String)

        CombustibiliCogenerazione = New List(Of String)
        ' Gasolio and Metano are the fuels that both cogeneration and absorption heat pumps
        ' return.
        CombustibiliCogenerazione.Add("Gasolio")
        CombustibiliCogenerazione.Add("Metano")

    End Function

    Public Shared Function FunzionamentoCaldaia() As List(Of String)

        FunzionamentoCaldaia = New List(Of String)
        ' Two fixed operating modes are returned, in a new list on each call.
        FunzionamentoCaldaia.Add("Monostadio")
        FunzionamentoCaldaia.Add("Multistadio modulante")
    End Function

    Public Shared Function FunzionamentoPDC() As List(Of String)

        FunzionamentoPDC = New List(Of String)
        ' "On-Off" here differs in case from "On-off" in FunzionamentoTermoconvettoreGasElettrico,
        ' so an ordinal string comparison treats the two as different values.
        FunzionamentoPDC.Add("On-Off")
        FunzionamentoPDC.Add("Bistadio o modulante")
        FunzionamentoPDC.Add("Gradini")
    End Function


    Public Shared Function FunzionamentoTermoconvettoreGasElettrico() As List(Of String)

        FunzionamentoTermoconvettoreGasElettrico = New List(Of String)
        ' Both entries match FunzionamentoPDC except for the case of "On-off".
        FunzionamentoTermoconvettoreGasElettrico.Add("On-off")
        FunzionamentoTermoconvettoreGasElettrico.Add("Bistadio o modulante")

    End Function

    Public Shared Function CombustibilitermoconvettoreGas() As List(Of String)

        CombustibilitermoconvettoreGas = New List(Of String)
        ' Both gases also appear, spelled the same way, in the master list.
        CombustibilitermoconvettoreGas.Add("Metano")
        CombustibilitermoconvettoreGas.Add("GPL")

    End Function
End Class
