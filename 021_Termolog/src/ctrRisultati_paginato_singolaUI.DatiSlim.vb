Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Partial Public Class ctrRisultati_paginato_singolaUI

    ''' <summary>
    ''' Builds the compact summary that newLoad shows, from the results of one certification read from its XML.
    ''' centralizzato picks the whole-system heating need (Ep_invol_H) instead of the PRO_EFF one, as the results
    ''' grid does; targa is the rating image, kept as Base64 (EncodeImage) and then disposed.
    ''' The carriers go in the fixed order of the panel rows: electricity, natural gas, LPG, coal, diesel, solid
    ''' biomass, liquid biomass, photovoltaic, solar thermal, wind, district heating, district cooling, heat pumps;
    ''' quantities and units as the APE page 2 (Attestato), pci = kWh per unit of quantity.
    ''' </summary>
    Public Shared Function generaDatiSlim(risultati As clCertificazione_OUTPUT, centralizzato As Boolean, targa As Image) As clRisultatiSlim
        On Error Resume Next

        Dim datiSlim As New clRisultatiSlim

        datiSlim.GUID = risultati.GUID_Certificazione
        datiSlim.nomeUI = risultati.Nome_Certificazione
        datiSlim.sUtile = risultati.SNetta_H

        datiSlim.EPHnd = risultati.Ep_invol_H_PRO_EFF
        If centralizzato Then datiSlim.EPHnd = risultati.Ep_invol_H

        datiSlim.YIE = risultati.Yie
        datiSlim.ASolestAsupUtile = risultati.ASolEst_ASupUtile

        ' As the APE: a Superbonus project uses CO2_gl_AC.
        If ClGlobal.prog.SuperBonus Then
            datiSlim.CO2 = risultati.CO2_gl_AC(ClGlobal.prog)
        Else
            datiSlim.CO2 = risultati.CO2_gl
        End If

        ' The quality indicators (Alto 0, Medio 1, Basso 2) are the faces' indexes.
        If Not risultati.Certificazione_Legge90 Is Nothing Then
            datiSlim.indicatoreInv = CByte(risultati.Certificazione_Legge90.Indicatore_Fabbricato_Inverno)
            datiSlim.indicatoreEst = CByte(risultati.Certificazione_Legge90.Indicatore_Fabbricato_Estate)
        End If

        If Not targa Is Nothing Then
            datiSlim.targa = Immagini.EncodeImage(targa)
            targa.Dispose()
        End If

        datiSlim.QrW = IIf(ClGlobal.prog.IsCalcolatoMotoreCENED2, risultati.QrW_CENED2, risultati.QrW)
        datiSlim.Qrgl = IIf(ClGlobal.prog.IsCalcolatoMotoreCENED2, risultati.Qrgl_CENED2, risultati.Qrgl)

        ' CONSUMI
        Dim categorie() As clCombustibile.E_CATEGORIA = {clCombustibile.E_CATEGORIA.Energia_elettrica, clCombustibile.E_CATEGORIA.Gas_naturale,
            clCombustibile.E_CATEGORIA.GPL, clCombustibile.E_CATEGORIA.Carbone, clCombustibile.E_CATEGORIA.Gasolio,
            clCombustibile.E_CATEGORIA.Biomassa_solida, clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa}
        Dim consumo As Double
        Dim um As String
        Dim pci As Double

        For Each categoria As clCombustibile.E_CATEGORIA In categorie
            consumo = 0
            um = ""
            pci = 0
            consumo = risultati.VettoreEnergetico_QuantitaAnnuaConsumata(categoria, um)
            clCombustibile.informazioniCategoria(categoria, pci, , , , , risultati.StoCalcolando_DIAGNOSI, CInt(risultati.Cened))
            ' The same fallback as the quantity, which divides the energy by PCI.
            If pci = 0 Then pci = 1
            aggiungiConsumo(datiSlim, consumo, um, pci, clDati.getColoreCombustibile_HEX(categoria))
        Next

        ' Renewables in kWh (pci 1); the services' colours of the chart sections have no carrier of their own,
        ' so solar and wind take the grey of a category without colour.
        consumo = 0
        If risultati.boolUsoSolareFotovoltaico Then consumo = risultati.Q_sol_ph
        aggiungiConsumo(datiSlim, consumo, "kWh", 1, clDati.getColoreCombustibile_HEX(clCombustibile.E_CATEGORIA.Altro))

        consumo = 0
        If risultati.boolUsoSolareTermico Or risultati.Cened Then consumo = risultati.Q_sol_th
        aggiungiConsumo(datiSlim, consumo, "kWh", 1, clDati.getColoreCombustibile_HEX(clCombustibile.E_CATEGORIA.Altro))

        aggiungiConsumo(datiSlim, risultati.Q_sol_eo, "kWh", 1, clDati.getColoreCombustibile_HEX(clCombustibile.E_CATEGORIA.Altro))

        For Each categoria As clCombustibile.E_CATEGORIA In {clCombustibile.E_CATEGORIA.Teleriscaldamento, clCombustibile.E_CATEGORIA.Teleraffrescamento}
            consumo = 0
            um = ""
            consumo = risultati.VettoreEnergetico_QuantitaAnnuaConsumata(categoria, um)
            aggiungiConsumo(datiSlim, consumo, um, 1, clDati.getColoreCombustibile_HEX(categoria))
        Next

        ' Heat pumps: the larger of heat pump and free cooling delivery, from MJ to kWh, as the APE's "Altro".
        consumo = Math.Max(risultati.Qdel_i_FREE_COOLING, risultati.Qdel_i_POMPA_DI_CALORE) / 3.6
        aggiungiConsumo(datiSlim, consumo, "kWh", 1, clDati.getColoreCombustibile_HEX(clCombustibile.E_CATEGORIA.Aria_ambiente))

        Return datiSlim

    End Function

    ''' <summary>
    ''' Appends one carrier to the four parallel lists; a quantity that is not a number counts as 0.
    ''' </summary>
    Private Shared Sub aggiungiConsumo(datiSlim As clRisultatiSlim, consumo As Double, um As String, pci As Double, coloreHEX As String)
        If Not Programma.isNumero(consumo) Then consumo = 0
        datiSlim.consumi.Add(consumo)
        datiSlim.um.Add(um)
        datiSlim.pci.Add(pci)
        datiSlim.colori.Add(ColorTranslator.FromHtml(coloreHEX).ToArgb)
    End Sub

End Class
