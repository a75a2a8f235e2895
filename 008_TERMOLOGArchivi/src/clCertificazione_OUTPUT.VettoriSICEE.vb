' Sums the delivered-energy members Qdel_i_* of this output object by energy carrier and service,
' and can turn those sums into fuel quantities by dividing by 3.6 and the calorific value that
' clCombustibile.informazioniCategoria gives for the carrier. Qdel_i_PerVettore is the one lookup
' used by both aggregate functions, once per service. The file also builds the temp XML path for a
' calculation variant from its scenario flags. It reads a heat pump's regulatory limit and
' seasonal COP from the first heating or hot-water plant, and trims the three plant lists to the
' GUIDs stored for this certification. Most methods run under On Error Resume Next, so a failing
' statement is skipped and the method goes on with the values already set.
Imports System.Diagnostics.CodeAnalysis
Imports TERMOLOG.Computi
Imports LOGICAL.Funzioni
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports System.Drawing
Imports LOGICAL
Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti.Programma


Partial Public Class clCertificazione_OUTPUT
    Implements System.Xml.Serialization.IXmlSerializable
    Implements System.ICloneable

#Region "proprieta'"

#End Region

#Region "funzioni"


#End Region

    ''' <summary>
    ''' Adds up the carrier's delivered energy over heating (H), hot water (W) and cooling (C), plus
    ''' L, V and T for electricity only, weighting each service by a flag. listaflag positions are
    ''' 0=H, 1=W, 2=C, 3=V, 4=L, 5=T, so {1,0,1,1,1,1} leaves hot water out. With Converti the total
    ''' becomes a quantity. Unlike VettoreEnergetico_QuantitaAnnuaConsumata, no regional remapping
    ''' is applied.
    ''' </summary>
    Public Function VettoreEnergetico_EnergiaAnnuaConsumata(ByVal categoriaVettoreEnergetico As clCombustibile.E_CATEGORIA, Optional Converti As Boolean = False, Optional ByVal listaflag As List(Of Double) = Nothing) As Double
        ' If listaflag has fewer than six items, each failing index is skipped and the loop goes
        ' on, so the flags beyond the list keep their default of 1.
        On Error Resume Next

        Dim result As Double = 0

        ' Declares six elements (0 to 5). Each starts at 1, so without listaflag every service
        ' counts in full.
        Dim flag(5) As Double
        flag(0) = 1
        flag(1) = 1
        flag(2) = 1
        flag(3) = 1
        flag(4) = 1
        flag(5) = 1
        If listaflag IsNot Nothing Then
            For j = 0 To 5
                flag(j) = listaflag(j)
            Next
        End If

        ' A category not listed here leaves result at 0, and with Converti the converted value is
        ' 0 too.
        Select Case categoriaVettoreEnergetico
            Case clCombustibile.E_CATEGORIA.Gas_naturale
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Gas_naturale, clDati.E_SINGOLO_SERVIZIO.H) * flag(0)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Gas_naturale, clDati.E_SINGOLO_SERVIZIO.W) * flag(1)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Gas_naturale, clDati.E_SINGOLO_SERVIZIO.C) * flag(2)
            Case clCombustibile.E_CATEGORIA.Gasolio
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Gasolio, clDati.E_SINGOLO_SERVIZIO.H) * flag(0)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Gasolio, clDati.E_SINGOLO_SERVIZIO.W) * flag(1)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Gasolio, clDati.E_SINGOLO_SERVIZIO.C) * flag(2)
            Case clCombustibile.E_CATEGORIA.GPL
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.GPL, clDati.E_SINGOLO_SERVIZIO.H) * flag(0)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.GPL, clDati.E_SINGOLO_SERVIZIO.W) * flag(1)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.GPL, clDati.E_SINGOLO_SERVIZIO.C) * flag(2)
            Case clCombustibile.E_CATEGORIA.Olio_combustibile
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Olio_combustibile, clDati.E_SINGOLO_SERVIZIO.H) * flag(0)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Olio_combustibile, clDati.E_SINGOLO_SERVIZIO.W) * flag(1)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Olio_combustibile, clDati.E_SINGOLO_SERVIZIO.C) * flag(2)
            Case clCombustibile.E_CATEGORIA.Biomassa_solida
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Biomassa_solida, clDati.E_SINGOLO_SERVIZIO.H) * flag(0)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Biomassa_solida, clDati.E_SINGOLO_SERVIZIO.W) * flag(1)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Biomassa_solida, clDati.E_SINGOLO_SERVIZIO.C) * flag(2)
            Case clCombustibile.E_CATEGORIA.Energia_elettrica
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Energia_elettrica, clDati.E_SINGOLO_SERVIZIO.H) * flag(0)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Energia_elettrica, clDati.E_SINGOLO_SERVIZIO.W) * flag(1)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Energia_elettrica, clDati.E_SINGOLO_SERVIZIO.C) * flag(2)
                ' L is weighted by flag(4) and V by flag(3), not in enum order, so callers
                ' building listaflag must use this index mapping.
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Energia_elettrica, clDati.E_SINGOLO_SERVIZIO.L) * flag(4)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Energia_elettrica, clDati.E_SINGOLO_SERVIZIO.V) * flag(3)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Energia_elettrica, clDati.E_SINGOLO_SERVIZIO.T) * flag(5)
            Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Teleriscaldamento, clDati.E_SINGOLO_SERVIZIO.H) * flag(0)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Teleriscaldamento, clDati.E_SINGOLO_SERVIZIO.W) * flag(1)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Teleriscaldamento, clDati.E_SINGOLO_SERVIZIO.C) * flag(2)
            Case clCombustibile.E_CATEGORIA.Carbone
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Carbone, clDati.E_SINGOLO_SERVIZIO.H) * flag(0)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Carbone, clDati.E_SINGOLO_SERVIZIO.W) * flag(1)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Carbone, clDati.E_SINGOLO_SERVIZIO.C) * flag(2)
            Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, clDati.E_SINGOLO_SERVIZIO.H) * flag(0)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, clDati.E_SINGOLO_SERVIZIO.W) * flag(1)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, clDati.E_SINGOLO_SERVIZIO.C) * flag(2)
            Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, clDati.E_SINGOLO_SERVIZIO.H) * flag(0)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, clDati.E_SINGOLO_SERVIZIO.W) * flag(1)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, clDati.E_SINGOLO_SERVIZIO.C) * flag(2)
            Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Teleraffrescamento, clDati.E_SINGOLO_SERVIZIO.H) * flag(0)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Teleraffrescamento, clDati.E_SINGOLO_SERVIZIO.W) * flag(1)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Teleraffrescamento, clDati.E_SINGOLO_SERVIZIO.C) * flag(2)
        End Select

        ' Only PCI is used from the category information below; CO2, its unit, the measuring unit
        ' and the cost are fetched and discarded.
        If Converti Then
            Dim PCI As Double
            Dim CO2 As Double
            Dim CO2_u As String
            Dim u_Misura As String
            Dim costo As Double
            clCombustibile.informazioniCategoria(categoriaVettoreEnergetico, PCI, CO2_u, CO2, u_Misura, costo)
            ' A PCI of 0 is replaced by 1 to avoid dividing by zero, so the total is then only
            ' divided by 3.6: 3600 gives 1000.
            If PCI = 0 Then PCI = 1
            ' Worked example: result 3600 with PCI 10 gives 3600 / 3.6 / 10 = 100.
            Dim electricityConsumption = result / 3.6 / (PCI)
            ' If Programma.isNumero rejects the quotient, the method returns 0 rather than that
            ' value.
            If Not Programma.isNumero(electricityConsumption) Then electricityConsumption = 0
            result = electricityConsumption
        End If

        Return result

    End Function
    ''' <summary>
    ''' Always returns a quantity: the unweighted sum over the same services as the method above,
    ''' divided by 3.6 and the category's PCI. It also hands back the unit of that quantity through
    ''' UM_Consumo. The category may be remapped first, so the sum, the PCI and the unit all follow
    ''' the remapped category.
    ''' </summary>
    Public Function VettoreEnergetico_QuantitaAnnuaConsumata(ByVal categoriaVettoreEnergetico As clCombustibile.E_CATEGORIA, ByRef UM_Consumo As String) As Double
        On Error Resume Next

        Dim result As Double = 0

        ' When the program runs in Lombardia mode, municipal solid waste is treated as district
        ' heating. The method then sums district heating's Qdel values and uses its PCI and unit.
        If ClGlobal.prog.IsLombardia Then
            If categoriaVettoreEnergetico = clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani Then
                categoriaVettoreEnergetico = clCombustibile.E_CATEGORIA.Teleriscaldamento
            End If
        End If

        ' No flags are applied here, so every listed service counts in full. An unlisted category
        ' leaves result at 0 and the method returns 0.
        Select Case categoriaVettoreEnergetico
            Case clCombustibile.E_CATEGORIA.Gas_naturale
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Gas_naturale, clDati.E_SINGOLO_SERVIZIO.H)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Gas_naturale, clDati.E_SINGOLO_SERVIZIO.W)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Gas_naturale, clDati.E_SINGOLO_SERVIZIO.C)
            Case clCombustibile.E_CATEGORIA.Gasolio
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Gasolio, clDati.E_SINGOLO_SERVIZIO.H)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Gasolio, clDati.E_SINGOLO_SERVIZIO.W)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Gasolio, clDati.E_SINGOLO_SERVIZIO.C)
            Case clCombustibile.E_CATEGORIA.GPL
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.GPL, clDati.E_SINGOLO_SERVIZIO.H)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.GPL, clDati.E_SINGOLO_SERVIZIO.W)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.GPL, clDati.E_SINGOLO_SERVIZIO.C)
            Case clCombustibile.E_CATEGORIA.Olio_combustibile
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Olio_combustibile, clDati.E_SINGOLO_SERVIZIO.H)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Olio_combustibile, clDati.E_SINGOLO_SERVIZIO.W)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Olio_combustibile, clDati.E_SINGOLO_SERVIZIO.C)
            Case clCombustibile.E_CATEGORIA.Biomassa_solida
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Biomassa_solida, clDati.E_SINGOLO_SERVIZIO.H)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Biomassa_solida, clDati.E_SINGOLO_SERVIZIO.W)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Biomassa_solida, clDati.E_SINGOLO_SERVIZIO.C)
            Case clCombustibile.E_CATEGORIA.Energia_elettrica
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Energia_elettrica, clDati.E_SINGOLO_SERVIZIO.H)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Energia_elettrica, clDati.E_SINGOLO_SERVIZIO.W)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Energia_elettrica, clDati.E_SINGOLO_SERVIZIO.C)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Energia_elettrica, clDati.E_SINGOLO_SERVIZIO.L)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Energia_elettrica, clDati.E_SINGOLO_SERVIZIO.V)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Energia_elettrica, clDati.E_SINGOLO_SERVIZIO.T)
            Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Teleriscaldamento, clDati.E_SINGOLO_SERVIZIO.H)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Teleriscaldamento, clDati.E_SINGOLO_SERVIZIO.W)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Teleriscaldamento, clDati.E_SINGOLO_SERVIZIO.C)
            Case clCombustibile.E_CATEGORIA.Carbone
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Carbone, clDati.E_SINGOLO_SERVIZIO.H)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Carbone, clDati.E_SINGOLO_SERVIZIO.W)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Carbone, clDati.E_SINGOLO_SERVIZIO.C)
            Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, clDati.E_SINGOLO_SERVIZIO.H)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, clDati.E_SINGOLO_SERVIZIO.W)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, clDati.E_SINGOLO_SERVIZIO.C)
            Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, clDati.E_SINGOLO_SERVIZIO.H)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, clDati.E_SINGOLO_SERVIZIO.W)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani, clDati.E_SINGOLO_SERVIZIO.C)
            Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Teleraffrescamento, clDati.E_SINGOLO_SERVIZIO.H)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Teleraffrescamento, clDati.E_SINGOLO_SERVIZIO.W)
                result += Qdel_i_PerVettore(clCombustibile.E_CATEGORIA.Teleraffrescamento, clDati.E_SINGOLO_SERVIZIO.C)
        End Select

        Dim PCI As Double
        ' This call also passes StoCalcolando_DIAGNOSI and Cened (as an Integer), which the
        ' weighted method above does not pass. Only the PCI output is requested.
        clCombustibile.informazioniCategoria(categoriaVettoreEnergetico, PCI, , , , , StoCalcolando_DIAGNOSI, CInt(Cened))
        ' Same zero guard as in the weighted method: a PCI of 0 becomes 1 and the result is just
        ' the sum divided by 3.6.
        If PCI = 0 Then PCI = 1

        ' The unit is taken for the category after any Lombardia remapping, so it matches the PCI
        ' used in the division.
        UM_Consumo = clCombustibile.UM_Consumo_PerCategoria(categoriaVettoreEnergetico)

        ' Example: a sum of 7200 with PCI 2 gives 7200 / 3.6 / 2 = 1000 in the unit returned
        ' through UM_Consumo.
        Dim electricityConsumption = result / 3.6 / (PCI)
        If Not Programma.isNumero(electricityConsumption) Then electricityConsumption = 0
        Return electricityConsumption

    End Function

    ''' <summary>
    ''' Maps a carrier and a single service onto one Qdel_i_* member by a two-level Select. H, W and
    ''' C cover the same eleven categories. L, V and T exist only for electricity, and any other
    ''' pair gives 0. There is no error handler here, so an exception raised while reading a member
    ''' goes to the caller. Under the caller's On Error Resume Next, that addend is then skipped.
    ''' </summary>
    Public Function Qdel_i_PerVettore(ByVal categoriaVettoreEnergetico As clCombustibile.E_CATEGORIA, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO) As Double
        Dim result As Double = 0

        ' The outer Select picks the service and the inner one the carrier. Adding a carrier means
        ' adding it to each service block and to both aggregate functions.
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H

                Select Case categoriaVettoreEnergetico
                    Case clCombustibile.E_CATEGORIA.Biomassa_solida
                        result += Qdel_i_BIOMASSA_SOLIDA_H
                    Case clCombustibile.E_CATEGORIA.Energia_elettrica
                        result += Qdel_i_ENERGIA_ELETTRICA_H
                    Case clCombustibile.E_CATEGORIA.Carbone
                        result += Qdel_i_CARBONE_H
                    Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                        result += Qdel_i_TELERAFFRESCAMENTO_H
                    Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                        result += Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H
                    Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                        result += Qdel_i_RIFIUTI_SOLIDI_URBANI_H
                    Case clCombustibile.E_CATEGORIA.Gas_naturale
                        result += Qdel_i_GAS_NATURALE_H
                    Case clCombustibile.E_CATEGORIA.Gasolio
                        result += Qdel_i_GASOLIO_H
                    Case clCombustibile.E_CATEGORIA.GPL
                        result += Qdel_i_GPL_H
                    Case clCombustibile.E_CATEGORIA.Olio_combustibile
                        result += Qdel_i_OLIO_COMBUSTIBILE_H
                    Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                        result += Qdel_i_TELERISCALDAMENTO_H
                End Select

            Case clDati.E_SINGOLO_SERVIZIO.W

                Select Case categoriaVettoreEnergetico
                    Case clCombustibile.E_CATEGORIA.Biomassa_solida
                        result += Qdel_i_BIOMASSA_SOLIDA_W
                    Case clCombustibile.E_CATEGORIA.Energia_elettrica
                        result += Qdel_i_ENERGIA_ELETTRICA_W
                    Case clCombustibile.E_CATEGORIA.Carbone
                        result += Qdel_i_CARBONE_W
                    Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                        result += Qdel_i_TELERAFFRESCAMENTO_W
                    Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                        result += Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W
                    Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                        result += Qdel_i_RIFIUTI_SOLIDI_URBANI_W
                    Case clCombustibile.E_CATEGORIA.Gas_naturale
                        result += Qdel_i_GAS_NATURALE_W
                    Case clCombustibile.E_CATEGORIA.Gasolio
                        result += Qdel_i_GASOLIO_W
                    Case clCombustibile.E_CATEGORIA.GPL
                        result += Qdel_i_GPL_W
                    Case clCombustibile.E_CATEGORIA.Olio_combustibile
                        result += Qdel_i_OLIO_COMBUSTIBILE_W
                    Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                        result += Qdel_i_TELERISCALDAMENTO_W
                End Select

            Case clDati.E_SINGOLO_SERVIZIO.C

                Select Case categoriaVettoreEnergetico
                    Case clCombustibile.E_CATEGORIA.Biomassa_solida
                        result += Qdel_i_BIOMASSA_SOLIDA_C
                    Case clCombustibile.E_CATEGORIA.Energia_elettrica
                        result += Qdel_i_ENERGIA_ELETTRICA_C
                    Case clCombustibile.E_CATEGORIA.Carbone
                        result += Qdel_i_CARBONE_C
                    Case clCombustibile.E_CATEGORIA.Teleraffrescamento
                        result += Qdel_i_TELERAFFRESCAMENTO_C
                    Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                        result += Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C
                    Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani
                        result += Qdel_i_RIFIUTI_SOLIDI_URBANI_C
                    Case clCombustibile.E_CATEGORIA.Gas_naturale
                        result += Qdel_i_GAS_NATURALE_C
                    Case clCombustibile.E_CATEGORIA.Gasolio
                        result += Qdel_i_GASOLIO_C
                    Case clCombustibile.E_CATEGORIA.GPL
                        result += Qdel_i_GPL_C
                    Case clCombustibile.E_CATEGORIA.Olio_combustibile
                        result += Qdel_i_OLIO_COMBUSTIBILE_C
                    Case clCombustibile.E_CATEGORIA.Teleriscaldamento
                        result += Qdel_i_TELERISCALDAMENTO_C
                End Select

            ' Lighting-type services L, V and T have only an electricity member. Any other carrier
            ' falls through and returns 0.
            Case clDati.E_SINGOLO_SERVIZIO.L
                Select Case categoriaVettoreEnergetico
                    Case clCombustibile.E_CATEGORIA.Energia_elettrica
                        result += Qdel_i_ENERGIA_ELETTRICA_L
                End Select

            Case clDati.E_SINGOLO_SERVIZIO.V
                Select Case categoriaVettoreEnergetico
                    Case clCombustibile.E_CATEGORIA.Energia_elettrica
                        result += Qdel_i_ENERGIA_ELETTRICA_V
                End Select
            Case clDati.E_SINGOLO_SERVIZIO.T
                Select Case categoriaVettoreEnergetico
                    Case clCombustibile.E_CATEGORIA.Energia_elettrica
                        result += Qdel_i_ENERGIA_ELETTRICA_T
                End Select
        End Select

        Return result

    End Function
    ''' <summary>
    ''' Builds the full path of the output XML for one calculation variant: the temp folder,
    ''' "Certificazione_OUTPUT_", a prefix from the flags, then the certification GUID and ".xml".
    ''' For example, Torino with the improved scenario, scenario GUID "abc" and CosaCalcolo with
    ''' value 2 gives Certificazione_OUTPUT_Torino_MIGLIORATO_abc_2_&lt;GUID&gt;.xml.
    ''' </summary>
    Public Shared Function RecuperaNomeXML(ByVal FolderTemp As String, ByVal GUID_Certificazione As String, ByVal StoCalcolandoConComuneTORINO As Boolean, ByVal StoCalcolandoConComuneTRENTO As Boolean, ByVal StoCalcolando_SCENARIO_MIGLIORATO As Boolean, ByVal StoCalcolando_SCENARIO_TAILORED As Boolean, ByVal GUID_SCENARIO As String, ByVal CosaCalcolo As ClGlobal.E_COSA_CALCOLO, Optional tailored2 As Boolean = False) As String
        On Error Resume Next

        Dim appoggio As String = ""

        ' Torino takes priority. The Trento prefix is added only when the Torino flag is off, so
        ' both flags set give just "Torino_".
        If StoCalcolandoConComuneTORINO Then
            appoggio = "Torino_"
        Else
            If StoCalcolandoConComuneTRENTO Then appoggio = "Trento_"
        End If

        If StoCalcolando_SCENARIO_MIGLIORATO Then
            appoggio &= "MIGLIORATO_"
        End If

        ' The tailored-scenario flag writes "DIAGNOSI_", and tailored2 adds "TAILORED2_" after it.
        ' Both can appear in the same name.
        If StoCalcolando_SCENARIO_TAILORED Then
            appoggio &= "DIAGNOSI_"
        End If

        If tailored2 Then
            appoggio &= "TAILORED2_"
        End If

        ' An empty scenario GUID adds nothing, so the name goes straight from the flag prefixes to
        ' the CosaCalcolo number.
        If Not GUID_SCENARIO = "" Then
            appoggio &= GUID_SCENARIO & "_"
        End If

        ' CInt turns the enum into its numeric value, so the name carries a number such as "2_"
        ' rather than the enum member's name. It is always present, so each name has at least this
        ' part before the certification GUID.
        appoggio &= CInt(CosaCalcolo) & "_"

        Return IO.Path.Combine(FolderTemp, $"Certificazione_OUTPUT_{appoggio}{GUID_Certificazione}.xml")

    End Function

    ''' <summary>
    ''' Copies a heat pump's regulatory performance limit and seasonal COP/GUE into the SICEE
    ''' fields. Only the first plant of each list is examined. Heating comes first, using the
    ''' generator's rcH results. The DHW plant is searched, using rcW, only when no heat pump was
    ''' found for heating. If neither plant has one, both fields keep whatever values they had
    ''' before.
    ''' </summary>
    Private Sub CalcolaDatiSICEE()
        On Error Resume Next

        Dim trovato As Boolean = False

        If CentraliTermiche_H IsNot Nothing AndAlso CentraliTermiche_H.Count > 0 Then
            If CentraliTermiche_H.Item(0).generatori_XML IsNot Nothing Then
                For Each gen In CentraliTermiche_H.Item(0).generatori_XML
                    ' Both vapour-compression and direct-fired absorption heat pumps qualify. The
                    ' loop does not stop at a match, so with several heat pumps the last one in
                    ' the list sets the fields.
                    If gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then
                        trovato = True
                        ' The generator is cast to clPompaDiCalore. If the cast or the property
                        ' read fails, On Error Resume Next skips that assignment and the field
                        ' keeps its earlier value.
                        limiteNormativoPrestazionePompaSICEE = CType(gen, clPompaDiCalore).function_LimiteNormativoPrestazionePompa_SICEE
                        coefficientePrestazionePompaSICEE = CType(gen, clPompaDiCalore).rcH.CopGueMedioStagionale
                    End If
                Next
            End If
        End If


        ' trovato is set only by the heating loop. It controls whether the DHW plant is looked at
        ' at all, and nothing reads it afterwards.
        If Not trovato Then


            If CentraliTermiche_W IsNot Nothing AndAlso CentraliTermiche_W.Count > 0 Then
                If CentraliTermiche_W.Item(0).generatori_XML IsNot Nothing Then
                    For Each gen In CentraliTermiche_W.Item(0).generatori_XML
                        If gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Or gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Then
                            limiteNormativoPrestazionePompaSICEE = CType(gen, clPompaDiCalore).function_LimiteNormativoPrestazionePompa_SICEE
                            coefficientePrestazionePompaSICEE = CType(gen, clPompaDiCalore).rcW.CopGueMedioStagionale
                        End If
                    Next
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' For each of the heating, DHW and cooling plant lists, looks up the string of GUIDs recorded
    ''' for this certification in the matching dictionary. It then removes every plant whose GUID
    ''' does not appear in that string. Membership is a substring test on the stored string, not a
    ''' comparison of separate items.
    ''' </summary>
    Public Sub PulisciCentrali()
        On Error Resume Next

        ' Copies the certification GUID once so the same key is used for all three dictionary
        ' lookups.
        Dim GUID_Certificazione As String = Me.GUID_Certificazione

        If Dizio_UI_CT_H IsNot Nothing AndAlso CentraliTermiche_H.Count > 0 Then 'HEATING

            Dim GUIDs As String
            ' When the key is missing, TryGetValue leaves GUIDs as Nothing. VB compares Nothing as
            ' equal to "", so the check below skips the pruning and the list stays unchanged.
            Dizio_UI_CT_H.TryGetValue(GUID_Certificazione, GUIDs)

            If GUIDs <> "" Then
                ' The loop runs from the last index down to 0, so RemoveAt only shifts items
                ' already checked and no plant is skipped.
                For i = CentraliTermiche_H.Count - 1 To 0 Step -1
                    If Not GUIDs.Contains(CentraliTermiche_H(i).GUID) Then
                        CentraliTermiche_H.RemoveAt(i)
                    End If
                Next
            End If

        End If

        ' Same pruning for the hot-water plant list, keyed by the same certification GUID in the
        ' DHW dictionary.
        If Dizio_UI_CT_W IsNot Nothing AndAlso CentraliTermiche_W.Count > 0 Then 'DHW

            Dim GUIDs As String
            Dizio_UI_CT_W.TryGetValue(GUID_Certificazione, GUIDs)

            If GUIDs <> "" Then
                For i = CentraliTermiche_W.Count - 1 To 0 Step -1
                    If Not GUIDs.Contains(CentraliTermiche_W(i).GUID) Then
                        CentraliTermiche_W.RemoveAt(i)
                    End If
                Next
            End If

        End If

        ' Same pruning for the cooling plant list, using the cooling dictionary.
        If Dizio_UI_CT_C IsNot Nothing AndAlso CentraliTermiche_C.Count > 0 Then     'COOLING

            Dim GUIDs As String
            Dizio_UI_CT_C.TryGetValue(GUID_Certificazione, GUIDs)

            If GUIDs <> "" Then
                For i = CentraliTermiche_C.Count - 1 To 0 Step -1
                    If Not GUIDs.Contains(CentraliTermiche_C(i).GUID) Then
                        CentraliTermiche_C.RemoveAt(i)
                    End If
                Next
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns Nothing, so the class offers no XML schema through IXmlSerializable.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

End Class
