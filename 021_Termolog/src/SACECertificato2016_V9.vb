' Part of SACECertificato2016: turns plant data from the project into the numbers the certificate
' needs, namely a seasonal cooling output and integer codes for emission, regulation and fuel.
' CalcolaQgnoutC picks a cooling plant from risultati and one generator in it, and scales its
' seasonal output by fattoreC and the per-plant factor in FattoriRiproporzionamento. The remaining
' functions are lookup tables that read an enum, a combo index or a fuel category and return a
' fixed code. The three fuel functions share one pattern: load a clCombustibile by name and treat
' Id > 0 as found, but each returns its own code set.
Imports TERMOLOG.Archivi

Partial Public Class SACECertificato2016

    ''' <summary>
    ''' Returns the seasonal output of generator ngen in the cooling plant tied to cen. With totale
    ''' False the value is scaled by risultati.fattoreC, and with totale True it is not. Example
    ''' with centralised cooling: Qgn_out_Stagionale 360, fattoreC 0.5, totale False and factor 1
    ''' gives 360 * 0.5 = 180, then 180 / 3.6 = 50.
    ''' </summary>
    Private Function CalcolaQgnoutC(ByVal cen As Archivi.cl_CentraleTermica, ByVal ngen As Integer, ByVal totale As Boolean)

        ' Errors do not stop the function, so a bad ngen index or a missing plant can leave
        ' QgnoutC at whatever it held when the error happened.
        On Error Resume Next

        Dim QgnoutC As Double = 0

        'recupero le centrali attive (in caso di più impianti)
        Dim sales As Archivi.cl_CollezioneCentraleTermica = ed.Get_CentraliTermiche_Attive(prg)

        Dim cen_attesa_C As New Archivi.cl_CentraleTermica 'centrale termica dove portare le generazioni relative alla principale _C, in attesa di verifca
        Dim cen_sales As New Archivi.cl_CentraleTermica
        ' Without centralised cooling, the first entry of CentraliTermiche_C is used whatever cen
        ' is, and cen then only picks the factor at the end. With it, the plant is matched to cen
        ' by GUID.
        If Me.HaRAFF = False Then
            cen_attesa_C = risultati.CentraliTermiche_C(0)
            'se raffrescamento non centralizzato allora la centrale C è la centrale in ci serve la _C
            For Each item In sales
                If item.Serve_C = True Then
                    cen_sales = item
                    Exit For
                End If
            Next
        Else
            'raff centralizzato
            cen_attesa_C = risultati.CentraliTermiche_C.Find(cen.GUID)
            cen_sales = sales.Find(cen.GUID)
        End If
        ' Find can give back Nothing when no plant has cen's GUID. In that case the result is 0
        ' and the generators are never loaded.
        If cen_attesa_C Is Nothing Then Return 0

        ' Loads the plant's generator inputs from ed, prg and foldertemp before
        ' generatori_CALCOLO(ngen) is read below.
        Call cen_attesa_C.Carica_INPUT_Generatori(ed, prg, foldertemp)

        QgnoutC = 0

        ' fattoreC only applies with centralised cooling. A zero fattoreC is skipped, so the raw
        ' output is kept rather than multiplied to 0.
        If ed.CENTRALIZZATO_Raffrescamento = True Then
            If risultati.fattoreC <> 0 Then
                QgnoutC += cen_attesa_C.generatori_CALCOLO(ngen).outC.Qgn_out_Stagionale * IIf(totale = False, risultati.fattoreC, 1)
            Else
                QgnoutC += cen_attesa_C.generatori_CALCOLO(ngen).outC.Qgn_out_Stagionale
            End If
        Else
            QgnoutC += cen_attesa_C.generatori_CALCOLO(ngen).outC.Qgn_out_Stagionale
        End If
        ' The plant's factor is looked up with cen.GUID, even in the non-centralised branch where
        ' the output came from another plant.
        QgnoutC = QgnoutC / 3.6 * FattoriRiproporzionamento(cen.GUID)
        Return QgnoutC

    End Function

    ''' <summary>
    ''' Maps the emitter type of a heating branch to an integer code, using one enum when
    ''' LocaliHMinore4m is set and another enum otherwise. The same physical emitter gets the same
    ''' code in both tables, for example internal-wall radiators give 14. Assigning to
    ''' Function_Emissione_Invernale sets the return value, because VB names are not case-sensitive.
    ''' </summary>
    Private Function function_Emissione_Invernale(ByVal rama As Archivi.cl_Ramificazione_H, ByRef altro As String) As Integer

        On Error Resume Next

        'corretto 25/05/2017

        If prg.EdificioNonDotatoDiImpianto_RISC_2013 = True Then Return 1

        If rama Is Nothing Then Return 1

        If rama.LocaliHMinore4m = True Then


            ' Both the 2012 and 2013 non-insulated floor panel entries map to 20, and insulated
            ' floor panels map to 21.
            Select Case rama.enum_Descrizione_Minore4

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_esterna_isolata
                    Function_Emissione_Invernale = 13

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Radiatori_su_parete_interna
                    Function_Emissione_Invernale = 14

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Ventilconvettori
                    Function_Emissione_Invernale = 15

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Termoconvettori
                    Function_Emissione_Invernale = 16

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Aeraulico
                    Function_Emissione_Invernale = 17

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_isolati_annegati_a_pavimento_2012
                    Function_Emissione_Invernale = 21

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_non_isolati_annegati_a_pavimento_2012
                    Function_Emissione_Invernale = 20

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_soffitto
                    Function_Emissione_Invernale = 22

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_a_parete
                    Function_Emissione_Invernale = 23

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Pannelli_annegati_a_pavimento_2013
                    Function_Emissione_Invernale = 20

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Bocchette_in_sistemi_ad_aria_calda_Diretto
                    Function_Emissione_Invernale = 24

                ' Only the infrared heater cases, and the radiant strips case below, write a
                ' description into altro. For every other emitter the caller's string is left as
                ' it was.
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4.Riscaldatori_ad_infrarossi_2013
                    altro = "Riscaldatori a infrarossi"
                    Function_Emissione_Invernale = 19

                Case Else
                    Return ""

            End Select

        Else

            ' In this table, water unit heaters share code 17 with the hot-air vents of the lower
            ' table, and plain floor panels share 20.
            Select Case rama.enum_Descrizione_Maggiore4
                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_a_basamento_o_pensile
                    Function_Emissione_Invernale = 25

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Aerotermi_ad_acqua
                    Function_Emissione_Invernale = 17

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Generatore_d_aria_calda_singolo_pensile_a_condensazione
                    Function_Emissione_Invernale = 26

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Striscie_radianti_ad_acqua_a_vapore_a_fuoco_diretto
                    altro = "Strisce radianti ad acqua, a vapore, a fuoco diretto"
                    Function_Emissione_Invernale = 18

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Riscaldatori_ad_infrarossi
                    altro = "Riscaldatori a infrarossi"
                    Function_Emissione_Invernale = 19

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_annegati
                    Function_Emissione_Invernale = 20

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Pannelli_a_pavimento_isolati
                    Function_Emissione_Invernale = 21

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_esterna_isolata_2013
                    Function_Emissione_Invernale = 13

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Radiatori_su_parete_interna_2013
                    Function_Emissione_Invernale = 14

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Ventilconvettori_2013
                    Function_Emissione_Invernale = 15

                Case cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4.Bocchette_in_sistemi_ad_aria_calda_2013
                    Function_Emissione_Invernale = 24

                Case Else
                    Return ""

            End Select

        End If


    End Function
    ''' <summary>
    ''' Turns the regulation combo index into a code by adding 13, so 0 gives 13 and 5 gives 18. Any
    ''' index outside 0 to 5 matches no Case and returns the Integer default 0.
    ''' </summary>
    Private Function function_Regolazione_Invernale(ByVal rama As Archivi.cl_Ramificazione_H) As Integer

        On Error Resume Next


        Select Case rama.cmbTipoRegolazione
            Case 0
                Function_Regolazione_Invernale = 13
            Case 1
                Function_Regolazione_Invernale = 14
            Case 2
                Function_Regolazione_Invernale = 15
            Case 3
                Function_Regolazione_Invernale = 16
            Case 4
                Function_Regolazione_Invernale = 17
            Case 5
                Function_Regolazione_Invernale = 18
        End Select

    End Function
    ''' <summary>
    ''' Looks up a fuel by name and maps its category to a code, where natural gas gives 25, LPG 23,
    ''' diesel 28 and electricity or Altro give 1. If the fuel is not found (Id not above 0), or its
    ''' category has no Case, the Integer default 0 comes back.
    ''' </summary>
    Private Function function_Combustibile(ByVal combustibile As String) As Integer

        On Error Resume Next

        Dim c As New Archivi.clCombustibile
        c.readFromDB(combustibile)
        If c.Id > 0 Then
            Select Case c.Categoria
                Case Archivi.clCombustibile.E_CATEGORIA.Aria_ambiente
                    Return 24
                Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                    Return 27
                Case Archivi.clCombustibile.E_CATEGORIA.Gas_naturale
                    Return 25
                Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                    Return 27
                Case Archivi.clCombustibile.E_CATEGORIA.GASOLIO
                    Return 28
                Case Archivi.clCombustibile.E_CATEGORIA.GPL
                    Return 23
                Case Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE
                    Return 35
                Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                    Return 26
                Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida
                    Return 29
                Case Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica
                    Return 1
                Case Archivi.clCombustibile.E_CATEGORIA.Altro
                    Return 1
            End Select
        End If
        c = Nothing


    End Function

    ''' <summary>
    ''' Heating variant of the fuel map, in a different code range (natural gas 4, LPG 2,
    ''' electricity 1). A fuel that is found but not listed falls to Case Else and gives 3, while an
    ''' unknown fuel gives 0. There is no On Error here, so a failure in readFromDB reaches the
    ''' caller.
    ''' </summary>
    Private Function function_TipoCombustibile_H(ByVal combustibile As String) As Integer

        Dim c As New Archivi.clCombustibile()
        c.readFromDB(combustibile)
        If c.Id > 0 Then

            Select Case c.Categoria
                Case Archivi.clCombustibile.E_CATEGORIA.Aria_ambiente : Return 3
                Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa : Return 6
                Case Archivi.clCombustibile.E_CATEGORIA.Gas_naturale : Return 4
                Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa : Return 6
                Case Archivi.clCombustibile.E_CATEGORIA.GASOLIO : Return 7
                Case Archivi.clCombustibile.E_CATEGORIA.GPL : Return 2
                Case Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE : Return 14
                Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa : Return 5
                Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida : Return 8
                Case Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica : Return 1
                Case Archivi.clCombustibile.E_CATEGORIA.Altro : Return 1
                Case Else : Return 3
            End Select

        End If
        c = Nothing
        Return 0

    End Function
    ''' <summary>
    ''' Hot-water variant of the fuel map, in the 36–48 range for most categories. Altro gives 37,
    ''' the same code as Aria_ambiente, while electricity gives 1 and an unlisted category gives 3.
    ''' </summary>
    Private Function function_TipoCombustibile_HW(ByVal combustibile As String) As Integer

        Dim c As New Archivi.clCombustibile
        c.readFromDB(combustibile)
        If c.Id > 0 Then

            Select Case c.Categoria
                Case Archivi.clCombustibile.E_CATEGORIA.Aria_ambiente 'pompa di calore
                    Return 37
                Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                    Return 40
                Case Archivi.clCombustibile.E_CATEGORIA.Gas_naturale
                    Return 38
                Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                    Return 40
                Case Archivi.clCombustibile.E_CATEGORIA.GASOLIO
                    Return 41
                Case Archivi.clCombustibile.E_CATEGORIA.GPL
                    Return 36
                Case Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE
                    Return 48
                Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                    Return 39
                Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida
                    Return 42
                Case Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica 'potrebbe essere effetto joule
                    Return 1
                Case Archivi.clCombustibile.E_CATEGORIA.Altro
                    Return 37
                Case Else
                    Return 3
            End Select

        End If
        c = Nothing
        ' Return Nothing in an Integer function yields 0, so an unknown fuel gives 0 here as in
        ' the heating variant.
        Return Nothing

    End Function
    ''' <summary>
    ''' Cooling variant of the fuel map: Aria_ambiente 16, natural gas 17, LPG 15, and electricity
    ''' or Altro 1. It has no Case Else, so a found fuel with an unlisted category reaches Return
    ''' Nothing and gives 0, the same as a fuel that is not found.
    ''' </summary>
    Private Function function_TipoCombustibile_C(ByVal combustibile As String) As Integer

        Dim c As New Archivi.clCombustibile
        c.readFromDB(combustibile)
        If c.Id > 0 Then

            Select Case c.Categoria
                Case Archivi.clCombustibile.E_CATEGORIA.Aria_ambiente 'pompa di calore
                    Return 16
                Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                    Return 6
                Case Archivi.clCombustibile.E_CATEGORIA.Gas_naturale
                    Return 17
                Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                    Return 6
                Case Archivi.clCombustibile.E_CATEGORIA.GASOLIO
                    Return 7
                Case Archivi.clCombustibile.E_CATEGORIA.GPL
                    Return 15
                Case Archivi.clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE
                    Return 14
                Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                    Return 5
                Case Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida
                    Return 8
                Case Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica 'potrebbe essere effetto joule
                    Return 1
                Case Archivi.clCombustibile.E_CATEGORIA.Altro 'potrebbe essere effetto joule
                    Return 1

            End Select

        End If
        c = Nothing
        Return Nothing

    End Function


End Class
