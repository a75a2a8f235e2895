Namespace Elementi
    ''' <summary>
    ''' Written from the callers (021's frm_Categoria_Funzionamento_Generatore): the generators of the loaded
    ''' archive that a plant can take, one kind at a time, for the new-generator combos (and frmIbrido's reversible heat pumps). Every query keeps only visible
    ''' ones when asked (soloVisibili), only favourites when asked (soloPreferiti), and drops a generator whose nonzero
    ''' rated power falls outside ValoreMin..ValoreMax (kW; a rated power of 0 always passes).
    ''' </summary>
    Partial Public Class clCollezioneGeneratori

        Public Function GetGeneratori_Fossili(soloVisibili As Boolean, Centrale As cl_CentraleTermica, soloPreferiti As Boolean, AriaCaldaFredda As Boolean, ValoreMin As Single, ValoreMax As Single) As clCollezioneGeneratori
            Return Seleziona(soloVisibili, soloPreferiti, ValoreMin, ValoreMax,
                             Function(g) EFossile(g) AndAlso FluidoAdatto(g, AriaCaldaFredda) AndAlso ServeServizi(g, Centrale.Serve_H, False, Centrale.Serve_W))
        End Function

        Public Function GetGeneratori_Biomassa(soloVisibili As Boolean, Servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica, soloPreferiti As Boolean, AriaCaldaFredda As Boolean, ValoreMin As Single, ValoreMax As Single) As clCollezioneGeneratori
            Dim c As New cl_CentraleTermica(Servizio)
            Return Seleziona(soloVisibili, soloPreferiti, ValoreMin, ValoreMax,
                             Function(g) g.SistemaGenerazione = Generatore.E_SISTEMA_GENERAZIONE.BIOMASSA AndAlso FluidoAdatto(g, AriaCaldaFredda) AndAlso ServeServizi(g, c.Serve_H, False, c.Serve_W))
        End Function

        ''' <summary>Compression heat pumps, or absorption ones with Assorbimento; a cooling-only plant needs cooling only.</summary>
        Public Function GetGeneratori_PDC(soloVisibili As Boolean, Servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica, Assorbimento As Boolean, SoloRaffrescamento As Boolean, soloPreferiti As Boolean, ValoreMin As Single, ValoreMax As Single) As clCollezioneGeneratori
            Dim c As New cl_CentraleTermica(Servizio)
            Dim tipo As Generatore.E_TIPO_POMPA_CALORE = If(Assorbimento, Generatore.E_TIPO_POMPA_CALORE.ASSORBIMENTO, Generatore.E_TIPO_POMPA_CALORE.COMPRESSIONE)
            Return Seleziona(soloVisibili, soloPreferiti, ValoreMin, ValoreMax,
                             Function(g) EPompaDiCalore(g) AndAlso g.PompaCalore_Tipo = tipo AndAlso
                                 If(SoloRaffrescamento, ServeServizi(g, False, True, False), ServeServizi(g, c.Serve_H, c.Serve_C, c.Serve_W)))
        End Function

        ''' <summary>Reversible heat pumps (heating and cooling, and hot water when richiediACS), compression or absorption.</summary>
        Public Function GetGeneratori_PDC_Reversibili(soloVisibili As Boolean, Assorbimento As Boolean, richiediACS As Boolean, soloPreferiti As Boolean, ValoreMin As Single, ValoreMax As Single) As clCollezioneGeneratori
            Dim tipo As Generatore.E_TIPO_POMPA_CALORE = If(Assorbimento, Generatore.E_TIPO_POMPA_CALORE.ASSORBIMENTO, Generatore.E_TIPO_POMPA_CALORE.COMPRESSIONE)
            Return Seleziona(soloVisibili, soloPreferiti, ValoreMin, ValoreMax,
                             Function(g) EPompaDiCalore(g) AndAlso g.PompaCalore_Tipo = tipo AndAlso ServeServizi(g, True, True, richiediACS))
        End Function

        Public Function GetGeneratori_Teleriscaldamento(soloVisibili As Boolean, Servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica, soloPreferiti As Boolean, ValoreMin As Single, ValoreMax As Single) As clCollezioneGeneratori
            Dim c As New cl_CentraleTermica(Servizio)
            Return Seleziona(soloVisibili, soloPreferiti, ValoreMin, ValoreMax,
                             Function(g) (g.SistemaGenerazione = Generatore.E_SISTEMA_GENERAZIONE.TELERISCALDAMENTO OrElse g.Combustibile = Generatore.E_COMBUSTIBILE_GEN.TELERISCALDAMENTO) AndAlso ServeServizi(g, c.Serve_H, False, c.Serve_W))
        End Function

        ''' <summary>Generators that turn electricity into heat directly (not heat pumps).</summary>
        Public Function GetGeneratori_EnergiaElettrica(soloVisibili As Boolean, Centrale As cl_CentraleTermica, soloPreferiti As Boolean, ValoreMin As Single, ValoreMax As Single) As clCollezioneGeneratori
            Return Seleziona(soloVisibili, soloPreferiti, ValoreMin, ValoreMax,
                             Function(g) Not EPompaDiCalore(g) AndAlso
                                 (g.SistemaGenerazione = Generatore.E_SISTEMA_GENERAZIONE.TERMOCONVETTOREELETTRICO OrElse g.Combustibile = Generatore.E_COMBUSTIBILE_GEN.ENERGIA_ELETTRICA) AndAlso
                                 ServeServizi(g, Centrale.Serve_H, False, Centrale.Serve_W))
        End Function

        Public Function GetGeneratori_Cogenerazione(soloVisibili As Boolean, Centrale As cl_CentraleTermica, soloPreferiti As Boolean, ValoreMin As Single, ValoreMax As Single) As clCollezioneGeneratori
            Return Seleziona(soloVisibili, soloPreferiti, ValoreMin, ValoreMax,
                             Function(g) (g.SistemaGenerazione = Generatore.E_SISTEMA_GENERAZIONE.COGENERATORE OrElse g.SistemaGenerazione = Generatore.E_SISTEMA_GENERAZIONE.COGENERATORE) AndAlso
                                 ServeServizi(g, Centrale.Serve_H, False, Centrale.Serve_W))
        End Function

        Private Function Seleziona(soloVisibili As Boolean, soloPreferiti As Boolean, ValoreMin As Single, ValoreMax As Single, adatto As Func(Of Generatore, Boolean)) As clCollezioneGeneratori
            Dim r As New clCollezioneGeneratori
            For Each g As Generatore In Me
                If soloVisibili AndAlso Not g.Visibile Then Continue For
                If soloPreferiti AndAlso Not g.Preferito Then Continue For
                If g.PotenzaTarga <> 0 AndAlso (g.PotenzaTarga < ValoreMin OrElse g.PotenzaTarga > ValoreMax) Then Continue For
                If adatto(g) Then r.Add(g)
            Next
            Return r
        End Function

        Private Shared Function EPompaDiCalore(g As Generatore) As Boolean
            Return g.SistemaGenerazione = Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE OrElse g.SistemaGenerazione = Generatore.E_SISTEMA_GENERAZIONE.POMPADICALORE
        End Function

        ''' <summary>Burners of gas or liquid fuel: boilers, gas convectors and water heaters, hot-air generators.</summary>
        Private Shared Function EFossile(g As Generatore) As Boolean
            Select Case g.SistemaGenerazione
                Case Generatore.E_SISTEMA_GENERAZIONE.COMBUSTIONE, Generatore.E_SISTEMA_GENERAZIONE.TERMOCONVETTOREGAS,
                     Generatore.E_SISTEMA_GENERAZIONE.SCALDAACQUAGAS, Generatore.E_SISTEMA_GENERAZIONE.ARIACALDA
                    Return True
                Case Generatore.E_SISTEMA_GENERAZIONE.BOILER
                    Return g.TipoBollitore <> Generatore.E_TIPO_BOLLITORE.ELETTRICO
            End Select
            Return False
        End Function

        ''' <summary>Air generators for air systems, water ones for water systems.</summary>
        Private Shared Function FluidoAdatto(g As Generatore, aria As Boolean) As Boolean
            Return g.Fluido = If(aria, Generatore.E_FLUIDO.ARIA, Generatore.E_FLUIDO.ACQUA)
        End Function

        ''' <summary>Whether the generator's use covers every service asked (an undefined use covers all).</summary>
        Private Shared Function ServeServizi(g As Generatore, H As Boolean, C As Boolean, W As Boolean) As Boolean
            Dim gH, gC, gW As Boolean
            Select Case g.Utilizzo
                Case Generatore.E_UTILIZZO.RISCALDAMENTO : gH = True
                Case Generatore.E_UTILIZZO.ACS : gW = True
                Case Generatore.E_UTILIZZO.RISCALDAMENTO_ACS : gH = True : gW = True
                Case Generatore.E_UTILIZZO.RAFFRESCAMENTO : gC = True
                Case Generatore.E_UTILIZZO.RISCALDAMENTO_RAFFRESCAMENTO : gH = True : gC = True
                Case Else : gH = True : gC = True : gW = True
            End Select
            Return (Not H OrElse gH) AndAlso (Not C OrElse gC) AndAlso (Not W OrElse gW)
        End Function
    End Class
End Namespace
