' Fills TX Text Control report fields with generator data for a printed energy certificate. The
' domestic-hot-water routine and the heating routine each walk the building's plant systems
' (`p_ed`). They keep the systems used by the zone whose GUID equals `GUID_UI`. For each generator
' of the matching thermal plant in the 2013 calculation output, they resolve its database and
' calculation records and pass it to a category-specific filler. A generic routine writes the
' common generator fields found from a given document position onward. Shared form state is
' `p_ed`, `ZR` and the `txText` document whose application fields are overwritten.
Imports Syncfusion.XlsIO
Imports Syncfusion.GridExcelConverter
Imports System.Linq
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Archivi.Edificio
Imports Newtonsoft.Json
Imports TXTextControl

Partial Public Class FrmStampaAutomatica
    Inherits RensaTra.LogicalForm

#Region "01 - DICHIARAZIONI"

#End Region

#Region "04 - METODI CONDIVISI"


#Region "ACS"

    'PER OGNI SISTEMA IMPIANTISTICO PRENDE IL PRIMO GENERATORE CHE SODDISFA LE CONDIZIONI E RIEMPIE I CAMPI
    Private Sub SostituisciCampi_Generatori_ACS_2014(ByVal risultati_2013 As Archivi.clCertificazione_OUTPUT, ByVal GUID_UI As String)

        ' A value of 1 tells the category fillers this is the hot-water pass. Heat pumps instead
        ' receive a True flag further down.
        Dim servizio As Integer = 1 'servizio ACS

        For Each si In p_ed.SistemiImpiantistici_W
            ' Only zones whose GUID equals `GUID_UI` are considered. The Exit For below leaves
            ' this zone loop after the first zone that uses the system, so each system is written
            ' at most once even if several `ZR` entries share the GUID.
            For Each ZRI As Archivi.Edificio.clZonaRiscaldata_11300 In ZR.Where(Function(x) x.GUID = GUID_UI)

                ' Systems that the zone does not use under the "STATODIFATTO" key are skipped, and
                ' their fields keep whatever text they had.
                If ZRI.Get_Utilizza_Un_SI_W(si.GUID, "STATODIFATTO") Then

                    'LOOP SULLA CENTRALE TERMICA
                    For Each ct In risultati_2013.CentraliTermiche_W.Where(Function(y) y.GUID = si.GUID)

                        For i As Integer = 0 To ct.generatori_XML.Count - 1

                            ' Generators serving both heating and hot water (HW) are skipped here.
                            ' The heating pass has no such filter, so those combined generators
                            ' are filled once, by that pass.
                            If ct.generatori_XML(i).Servizio = Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then Continue For

                            ' This is a two-step lookup: XML GUID to database record, then
                            ' database ID to calculation record. It assumes every XML generator
                            ' has a database record, because `.ID` is read without a check.
                            Dim genINPUT As Archivi.clGeneratore_DB = ct.generatori_DB.FindByGUID_XML(ct.generatori_XML(i).GUID_XML)

                            Dim genCALCOLO As Archivi.clGeneratore_Calcolo_2013 = ct.generatori_CALCOLO.FindBy_ID_DB(genINPUT.ID)

                            Select Case ct.generatori_XML(i).categoria
                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                                    ' A cogeneration entry is a group. Each unit inside it gets
                                    ' its own filler call, and every unit shares the same
                                    ' calculation record.
                                    For Each all In CType(ct.generatori_XML(i), Archivi.clCogeneratori).Cogeneratori

                                        SostituisciCampi_COGENERATORE(servizio, risultati_2013, all, genCALCOLO)

                                    Next

                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                                    SostituisciCampi_BIOMASSA(servizio, risultati_2013, CType(ct.generatori_XML(i), Archivi.clGeneratore_Biomassa), genCALCOLO, ct.GUID)

                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                                    SostituisciCampi_GENERATORE_ELETTRICO(servizio, risultati_2013, CType(ct.generatori_XML(i), Archivi.clGeneratore_EnergiaElettrica), genCALCOLO, ct.GUID)

                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                                    SostituisciCampi_CALDAIA(servizio, risultati_2013, CType(ct.generatori_XML(i), Archivi.clGeneratore_Gas_CombustibileFossile), genCALCOLO, ct.GUID)

                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                                    ' Heat-pump fillers take a Boolean rather than `servizio`. It
                                    ' is True in this hot-water pass and False in the heating
                                    ' pass.
                                    SostituisciCampi_POMPA_H_W(True, risultati_2013, CType(ct.generatori_XML(i), Archivi.clPompaDiCalore), genCALCOLO)

                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                                    SostituisciCampi_POMPA_H_W(True, risultati_2013, CType(ct.generatori_XML(i), Archivi.clPompaDiCalore), genCALCOLO)

                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Teleriscaldamento
                                    SostituisciCampi_TELERISCALDAMENTO(servizio, risultati_2013, CType(ct.generatori_XML(i), Archivi.clTeleriscaldamento), genCALCOLO)

                            End Select
                        Next

                    Next

                    Exit For
                End If
            Next

        Next

    End Sub

#End Region

#Region "RISCALDAMENTO"

    'PER OGNI SISTEMA IMPIANTISTICO PRENDE IL PRIMO GENERATORE CHE SODDISFA LE CONDIZIONI E RIEMPIE I CAMPI
    Private Sub SostituisciCampi_Generatori_RISCALDAMENTO_2014(ByVal risultati_2013 As Archivi.clCertificazione_OUTPUT, ByVal GUID_UI As String)

        ' A value of 0 marks the heating pass for the category fillers.
        Dim servizio As Integer = 0 'RISCALDAMENTO


        For Each SI In p_ed.SistemiImpiantistici_H
            For Each ZRI As Archivi.Edificio.clZonaRiscaldata_11300 In ZR.Where(Function(x) x.GUID = GUID_UI)

                If ZRI.Get_Utilizza_Un_SI_H(SI.GUID, "STATODIFATTO") Then

                    'LOOP SULLA CENTRALE TERMICA
                    For Each ct In risultati_2013.CentraliTermiche_H.Where(Function(y) y.GUID = SI.GUID)

                        ' Unlike the hot-water pass, no service filter is applied. Every generator
                        ' of the heating plant is filled, including those that also serve hot
                        ' water.
                        For i As Integer = 0 To ct.generatori_XML.Count - 1

                            Dim genINPUT As Archivi.clGeneratore_DB = ct.generatori_DB.FindByGUID_XML(ct.generatori_XML(i).GUID_XML)

                            Dim genCALCOLO As Archivi.clGeneratore_Calcolo_2013 = ct.generatori_CALCOLO.FindBy_ID_DB(genINPUT.ID)

                            Select Case ct.generatori_XML(i).categoria
                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                                    For Each all In CType(ct.generatori_XML(i), Archivi.clCogeneratori).Cogeneratori

                                        SostituisciCampi_COGENERATORE(servizio, risultati_2013, all, genCALCOLO)

                                    Next

                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                                    SostituisciCampi_BIOMASSA(servizio, risultati_2013, CType(ct.generatori_XML(i), Archivi.clGeneratore_Biomassa), genCALCOLO, ct.GUID)

                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                                    SostituisciCampi_GENERATORE_ELETTRICO(servizio, risultati_2013, CType(ct.generatori_XML(i), Archivi.clGeneratore_EnergiaElettrica), genCALCOLO, ct.GUID)

                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                                    SostituisciCampi_CALDAIA(servizio, risultati_2013, CType(ct.generatori_XML(i), Archivi.clGeneratore_Gas_CombustibileFossile), genCALCOLO, ct.GUID)

                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                                    SostituisciCampi_POMPA_H_W(False, risultati_2013, CType(ct.generatori_XML(i), Archivi.clPompaDiCalore), genCALCOLO)

                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                                    SostituisciCampi_POMPA_H_W(False, risultati_2013, CType(ct.generatori_XML(i), Archivi.clPompaDiCalore), genCALCOLO)

                                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Teleriscaldamento
                                    SostituisciCampi_TELERISCALDAMENTO(servizio, risultati_2013, CType(ct.generatori_XML(i), Archivi.clTeleriscaldamento), genCALCOLO)

                            End Select
                        Next

                    Next

                    ' As in the hot-water pass, this stops after the first zone using the system
                    ' so its fields are not filled again.
                    Exit For
                End If
            Next

        Next

    End Sub

#End Region

    Private Sub SostituisciCampi_Generatore_Generico_2014(ByVal puntoInizio As Integer, ByVal singoloServizio As Archivi.clDati.E_SINGOLO_SERVIZIO, ByVal risultati_2013 As Archivi.clCertificazione_OUTPUT, ByVal gen_XML As Archivi.clGeneratoreBase_XML, ByVal gen_CALCOLO As Archivi.clGeneratore_Calcolo_2013)

        ' Any exception while filling a field is ignored and execution continues with the
        ' following statement. A bad field or missing data therefore leaves that field's text
        ' unchanged instead of aborting the whole replacement.
        On Error Resume Next

        For Each fld As TXTextControl.ApplicationField In txText.ApplicationFields

            ' Fields positioned before `puntoInizio` are left alone. This lets a caller fill only
            ' the template block that starts at that position, while earlier blocks keep the text
            ' already written.
            If fld.Start < puntoInizio Then Continue For

            ' The field key is its first parameter, upper-cased and compared with the upper-cased
            ' names. Matching is therefore case-insensitive, so "PNGEN" and "pnGen" select the
            ' same branch.
            Select Case fld.Parameters(0).ToUpper
                Case "DescrizioneGen".ToUpper
                    fld.Text = gen_XML.Descrizione
                Case "CatGen".ToUpper
                    fld.Text = Archivi.clGeneratoreBase_XML.DaEnumAStringa_E_CATEGORIA_GENERATORE(gen_XML.categoria, gen_XML.Servizio)
                Case "NomeGeneratore".ToUpper
                    fld.Text = gen_XML.NomeGeneratore
                Case "tipologiaGen".ToUpper
                    fld.Text = gen_XML.stringaTipoGeneratore
                Case "combustGen".ToUpper
                    fld.Text = gen_XML.Combustibile
                Case "pnGen".ToUpper
                    ' Nominal power is shown with one decimal and culture-dependent separators.
                    ' For example, 24.35 becomes "24.4" under a culture that uses a dot.
                    fld.Text = Format(gen_XML.Pn(False, False), "#,##0.0")

                Case "UtilizzoGen".ToUpper
                    ' Maps the service enum to its Italian label. Any other service value leaves
                    ' the field text unchanged.
                    Select Case gen_XML.Servizio
                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
                            fld.Text = "Riscaldamento"
                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW
                            fld.Text = "Riscaldamento ed acqua calda sanitaria"
                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W
                            fld.Text = "Acqua calda sanitaria"
                        Case Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
                            fld.Text = "Raffrescamento"
                    End Select

                Case "MarcaCaldaia".ToUpper
                    fld.Text = gen_XML.Marca
                Case "ModelloCaldaia".ToUpper
                    fld.Text = gen_XML.Modello

                Case "rend100lim".ToUpper
                    ' The legal efficiency limit is scaled by 100 to print as a percentage with
                    ' two decimals. For example, 0.915 prints as "91.50". When the check is not
                    ' required, a dash is shown instead.
                    If Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Caldaie_Eta100 Then fld.Text = Format(100 * Archivi.md_VerificheDiLegge.LIMITE_Legge90_Caldaie_Eta100(gen_XML.Pn(False, False), False), "#,##0.00") Else fld.Text = "-"

                Case "rend30lim".ToUpper
                    ' Same scaling as the 100% load limit. This one is the part-load (30%)
                    ' efficiency limit computed from the same nominal power.
                    If Archivi.md_VerificheDiLegge.RICHIEDE_VERIFICA_Legge90_Caldaie_Eta30 Then fld.Text = Format(100 * Archivi.md_VerificheDiLegge.LIMITE_Legge90_Caldaie_Eta30(gen_XML.Pn(False, False)), "#,##0.00") Else fld.Text = "-"

                Case "gen_fp_ren".ToUpper
                    ' Renewable, non-renewable and total factors come from the calculation record,
                    ' not the XML input. Each is printed with two decimals.
                    fld.Text = Format(gen_CALCOLO.FPren, "#,##0.00")
                Case "gen_fp_nren".ToUpper
                    fld.Text = Format(gen_CALCOLO.FPnren, "#,##0.00")
                Case "gen_fp_tot".ToUpper
                    fld.Text = Format(gen_CALCOLO.FPtot, "#,##0.00")

            End Select
        Next


    End Sub


#End Region


End Class
