' Fills an energy performance certificate template held in txText, for the whole building or for
' one unit. General and certificate fields are replaced first through DatiGeneraliPerStampa,
' risultati_2013 and the unit's additional data. Then each application field of the template is
' matched on its first parameter and replaced with text, a generated plant table or an image. The
' unit choice (GUID_UI, copied into the class field GUID) and the derived interoEdificio flag
' steer every later filter. The class field ZoneRiscaldate is loaded before the field loop because
' the plant table and the classification field read it, and it is released when the loop ends.
' Results come from risultati_2013 cast to clCertificazione_OUTPUT, and images are copied to fixed
' names in the system temp folder before they are inserted.
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix
Imports TERMOLOG.Archivi.clCertificazione_Immagini_Legge90
Imports TERMOLOG.frmTermolog
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Archivi.ClGlobal
Imports System.IO
Imports TXTextControl

Namespace Elementi
Partial Public Class Attestato
    ''' <summary>
    ''' apeAnte marks the ante-operam certificate: it picks the motivation image and, together with
    ''' ScenarioMigliorato and prog.SuperBonusProgettista, decides whether not-evaluated or removed
    ''' solar plants are skipped. An empty GUID_UI prints for the whole building; otherwise the unit
    ''' with that GUID is printed, unless the GUID is the building's own. Results are written
    ''' straight into txText, and the class fields GUID, interoEdificio and ZoneRiscaldate are
    ''' changed as a side effect.
    ''' </summary>
    Sub Stampa_APE_Convenevlarix(ByVal apeAnte As Boolean, Optional GUID_UI As String = "")
        ' With On Error Resume Next, a statement that raises an error is skipped and execution
        ' goes on with the next one. A missing file, an absent unit or a null collection therefore
        ' leaves that part of the document unfilled without stopping the rest of the print.
        On Error Resume Next
        'STAMPA DATI GENERALI CERTIFICAZIONE
        edificio.RicaricaAnagrafiche()
        Dim d As DatiGeneraliPerStampa
        ' The helper gets the print kind, building, project, text control and temp folder, and
        ' does its replacements directly on txText; the reference is dropped right after use.
        d = New DatiGeneraliPerStampa(qualeStampa, edificio, prog, txText, folderTemp)
        d.SostituisciCampiDatiGenerali()
        d = Nothing

        'STAMPA DATI GENERALI CERTIFICAZIONE
        risultati_2013.SostituisciCampiCertificazione(txText, prog)


        ' One pfr entry per transport device (lifts, escalators, goods lifts, in that order) is
        ' gathered here. These entries later become the rows of the transport block of the plant
        ' table, and their count sizes that block. The list is built before GUID is updated from
        ' GUID_UI, so its filter reads the parameter directly.
        Dim dirigenti As New coll_pfr
        ' d4 and d5 hold the nominal power of the last heat pump or biomass/cogeneration generator
        ' read in the plant table pass; each value is also appended to its renewable list, which
        ' is what gets printed.
        Dim d4, d5 As Double
        d4 = 0
        d5 = 0
        ' Transport devices are collected only when the project does not flag the building as
        ' having no transport system. Otherwise dirigenti stays empty and the transport block
        ' prints a single "-" row.
        If prog.EdificioNonDotatoDiImpianto_TRA_2013 = False Then
            If edificio.Trasporto_Ascensori.Count > 0 Then
                For Etr = 0 To edificio.Trasporto_Ascensori.Count - 1
                    ' An empty GUID_UI keeps every device; otherwise a device is kept only if its
                    ' ServeUI reports that it serves the selected unit. The same rule is repeated
                    ' for escalators and goods lifts below.
                    If GUID_UI = "" OrElse (edificio.Trasporto_Ascensori(Etr).ServeUI(GUID_UI)) Then
                        Dim pfr As New pfr
                        pfr.Tipo = edificio.Trasporto_Ascensori(Etr).Nome
                        pfr.Anno = edificio.Trasporto_Ascensori(Etr).AnnoInstallazione
                        pfr.Codice = edificio.Trasporto_Ascensori(Etr).CodiceCatasto
                        pfr.Potenza = edificio.Trasporto_Ascensori(Etr).Potenza
                        dirigenti.Add(pfr)
                    End If
                Next

            End If
            ' Escalators follow the lifts in the list, so their rows come after the lifts' rows in
            ' the printed table.
            If edificio.Trasporto_ScaleMobili.Count > 0 Then
                For Etr = 0 To edificio.Trasporto_ScaleMobili.Count - 1
                    If GUID_UI = "" OrElse (edificio.Trasporto_ScaleMobili(Etr).ServeUI(GUID_UI)) Then
                        Dim pfr As New pfr
                        pfr.Tipo = edificio.Trasporto_ScaleMobili(Etr).Nome
                        pfr.Anno = edificio.Trasporto_ScaleMobili(Etr).AnnoInstallazione
                        pfr.Codice = edificio.Trasporto_ScaleMobili(Etr).CodiceCatasto
                        pfr.Potenza = edificio.Trasporto_ScaleMobili(Etr).Potenza
                        dirigenti.Add(pfr)
                    End If
                Next

            End If
            ' Goods lifts are appended last, with the same unit filter as the two device kinds
            ' above.
            If edificio.Trasporto_MontaCarichi.Count > 0 Then
                For Etr = 0 To edificio.Trasporto_MontaCarichi.Count - 1
                    If GUID_UI = "" OrElse (edificio.Trasporto_MontaCarichi(Etr).ServeUI(GUID_UI)) Then
                        Dim pfr As New pfr
                        pfr.Tipo = edificio.Trasporto_MontaCarichi(Etr).Nome
                        pfr.Anno = edificio.Trasporto_MontaCarichi(Etr).AnnoInstallazione
                        pfr.Codice = edificio.Trasporto_MontaCarichi(Etr).CodiceCatasto
                        pfr.Potenza = edificio.Trasporto_MontaCarichi(Etr).Potenza
                        dirigenti.Add(pfr)
                    End If

                Next

            End If
        End If

        ' A non-empty GUID_UI overrides the class field GUID, so the image helpers called later
        ' with GUID work on the selected unit.
        If GUID_UI <> "" Then
            GUID = GUID_UI
        End If
        ' Whole-building mode holds when GUID is empty or equals the building's own GUID. Example:
        ' GUID_UI "" and GUID "" gives True; GUID_UI set to a unit's GUID gives False; GUID_UI set
        ' to the building GUID gives True again.
        interoEdificio = If(GUID = "", True, (GUID = edificio.GUID))
        ' The selected unit's additional data, or the first unit's for the whole building, fill
        ' the certificate fields. This needs at least one unit in the building.
        Dim ui As UnitàImmobiliare = CType(If(GUID_UI <> "" AndAlso Not interoEdificio, edificio.UnitàImmobiliari.Find(GUID_UI), edificio.UnitàImmobiliari.Item(0)).Clone, UnitàImmobiliare)
        ' The additional data read here fill the unit-specific certificate fields through
        ' SostituisciCampiDatiAggiuntivi below.
        Dim dati As cl_Dati_Aggiuntivi = ui.Dati_Aggiuntivi
        ' Floor and interior number make sense only for one unit. For a whole building with more
        ' than one unit they are blanked, and a missing value is also turned into an empty string
        ' before the fields are replaced. Example: whole building with 3 units gives an empty
        ' floor even if the first unit has one.
        If (interoEdificio And edificio.UnitàImmobiliari.Count > 1) OrElse dati.NPiano Is Nothing Then
            dati.NPiano = ""
        End If
        ' Same rule as the floor number: blank for a multi-unit whole building or when the value
        ' is Nothing.
        If (interoEdificio And edificio.UnitàImmobiliari.Count > 1) OrElse dati.Interno Is Nothing Then
            dati.Interno = ""
        End If
        dati.SostituisciCampiDatiAggiuntivi(txText)
        'mod 06/05/2021 [vr = "2"]
        'aggiungo immagine indicatore di prestazione energetica

        clCertificazione_Immagini_Legge90_NormativaNaevlarix.CreaImmagine_Intestazione_APE_AQE(folderTemp, GUID, False, True)

        ' Heated zones are loaded for the whole building (filter per_EDIFICIO), whatever unit is
        ' selected. Per-unit filtering is done later by comparing each zone's GUID_UI. This field
        ' must be filled before the field loop, since the plant table and CLASSEDIFICIOSOLOCODICE
        ' read it.
        ZoneRiscaldate = New clCollezione_ZoneRiscaldate(prog, folderTemp, False)
        ZoneRiscaldate.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.per_EDIFICIO, edificio, "", False, False, False)
        ZoneRiscaldate.Strippa()

        'mod 06/04/2021 [vr = "2"]
        'si controlla se è NECESSARIO non stamparmanualmente la tabella in quanto l'impianto in quesione non è presente
        Dim StampaTabellaImpiantiILL As Boolean = True
        Dim StampaTabellaImpiantiTRA As Boolean = True

        ' Illumination rows are printed only when the ante-operam state has lighting. For a single
        ' unit, the unit's own ILLAssente check can still switch them off. When the flag is False,
        ' the illumination row shows "-" instead of data.
        If prog.AnteOperam.ILL_Presente Then
            If GUID_UI <> "" AndAlso Not interoEdificio Then
                StampaTabellaImpiantiILL = Not edificio.UnitàImmobiliari.Find(GUID_UI).ILLAssente(prog)
            End If
        Else
            StampaTabellaImpiantiILL = False
        End If
        ' Same rule for transport: absent ante-operam transport, or a unit whose TRAAssente is
        ' True, turns the transport block into a single "-" row even if dirigenti has entries.
        If prog.AnteOperam.TRA_Presente Then
            If GUID_UI <> "" AndAlso Not interoEdificio Then
                StampaTabellaImpiantiTRA = Not edificio.UnitàImmobiliari.Find(GUID_UI).TRAAssente(edificio, prog)
            End If
        Else
            StampaTabellaImpiantiTRA = False
        End If

        'init - 2016-12-29
        'si lavora direttamente sul txTextControl


        Dim AFCaption As ApplicationField

        ' Each application field of the template is visited once, and its first parameter,
        ' upper-cased, picks the replacement. Field names not listed in the Select Case are left
        ' as they are in the template.
        For Each AFCaption In txText.ApplicationFields
            ' Debug.Print is a conditional call, so this trace of field names only runs in debug
            ' builds.
            Debug.Print(AFCaption.Parameters(0).ToUpper)
            Select Case AFCaption.Parameters(0).ToUpper
                'init - 2020-03-25 [vr = "5"]
                'NUNITAIMM - numeroUnitaImmobiliari
            Case "NUNITAIMM"
                ' Prints the project's stored number of units as the field text.
                AFCaption.Text = prog.APE2015_NumeroUnitaImmobiliari
                'end - 2020-03-25 [vr = "5"]

                Case "APE_CONVENEVLARIX_IMPIANTI"
                    ' The field text is cleared, and the input position is moved to where the
                    ' field sits. The table fetched later with Tables.GetItem() is the one at the
                    ' current input position, so this field must lie inside the plant table of the
                    ' template.
                    AFCaption.Text = ""
                    txText.InputPosition = New TXTextControl.InputPosition(AFCaption.Start)

                    ' Holds the GUIDs of the units flagged for InterventoSuperBonus. Every plant
                    ' lookup below skips zones whose unit is not in this list, so only plants
                    ' serving those units reach the table.
                    Dim listaimpianti As New List(Of String)
                    'tabella impianti

                    Dim CentraleTermica_Clim_Inv As cl_CollezioneCentraleTermica
                    Dim CentraleTermica_Clim_Estiva As cl_CollezioneCentraleTermica
                    Dim CentraleTermica_Acqua_Sanitaria As cl_CollezioneCentraleTermica

                    For zo = 0 To edificio.UnitàImmobiliari.Count - 1
                        If edificio.UnitàImmobiliari(zo).Dati_Aggiuntivi.InterventoSuperBonus Then
                            listaimpianti.Add(edificio.UnitàImmobiliari(zo).GUID)
                        End If
                    Next

                    ' Only the current-state ("STATODIFATTO") plants are requested. The Stato
                    ' check inside the loop filters again on the same value.
                    Dim CentraliTermiche As cl_CollezioneCentraleTermica = edificio.Get_CentraliTermiche_Attive(prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)

                    CentraleTermica_Clim_Inv = New cl_CollezioneCentraleTermica
                    CentraleTermica_Clim_Estiva = New cl_CollezioneCentraleTermica
                    CentraleTermica_Acqua_Sanitaria = New cl_CollezioneCentraleTermica

                    ' First pass: each plant is put into the winter, summer or hot water
                    ' collection when at least one active branch of an eligible zone is connected
                    ' to it. An HW plant goes into both winter and hot water. _check stops the
                    ' zone scan at the first match, so a plant is added at most once per
                    ' collection.
                    For Each CT As cl_CentraleTermica In CentraliTermiche

                        If CT.Stato <> "STATODIFATTO" Then
                            Continue For
                        End If

                        Dim generatori As List(Of clGeneratoreBase_XML) = CT.generatori_XML

                        If generatori Is Nothing Then Continue For

                        Dim _check As Boolean = False
                        ' A zone counts only if its unit is a superbonus unit and, when a single
                        ' unit is printed, only if it belongs to that unit.
                        For zo = 0 To ZoneRiscaldate.Count - 1
                            If Not listaimpianti.Contains(ZoneRiscaldate(zo).GUID_UI) Then Continue For
                            If Not interoEdificio AndAlso GUID_UI <> "" Then
                                If ZoneRiscaldate(zo).GUID_UI <> GUID_UI Then Continue For
                            End If


                            ' Heating plants are matched through the zone's active heating
                            ' branches: the branch must be active (boolAttiva_2013) and its
                            ' GUID_SI must equal the plant's heating system GUID. This only
                            ' applies when heating exists ante-operam.
                            If CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H AndAlso prog.AnteOperam.RISC_Presente Then
                                For Each rh As cl_Ramificazione_H In ZoneRiscaldate(zo).Get_Ramificazioni_H_Attive("STATODIFATTO")
                                    If rh.boolAttiva_2013 AndAlso rh.GUID_SI = CT.GUID_SI_H Then
                                        _check = True
                                        CentraleTermica_Clim_Inv.Add(CT)
                                        Exit For
                                    End If
                                Next
                                If _check Then
                                    Exit For
                                End If
                            End If

                            ' Cooling plants need cooling ante-operam and a zone with cooling. A
                            ' zone without cooling is skipped with Continue For, which moves on to
                            ' the next zone without trying the other service checks.
                            If CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C AndAlso prog.AnteOperam.RAFF_Presente Then
                                If Not ZoneRiscaldate(zo).boolRaffrescamentoPresente Then Continue For
                                For Each rh As cl_Ramificazione_C In ZoneRiscaldate(zo).Get_Ramificazioni_C_Attive("STATODIFATTO")
                                    If rh.boolAttiva_2013 AndAlso rh.GUID_SI = CT.GUID_SI_C Then
                                        _check = True
                                        CentraleTermica_Clim_Estiva.Add(CT)
                                        Exit For
                                    End If
                                Next
                                If _check Then
                                    Exit For
                                End If
                            End If

                            ' Hot water plants need hot water ante-operam and a zone where hot
                            ' water is not absent, and they are matched through the zone's hot
                            ' water branches.
                            If CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W AndAlso prog.AnteOperam.ACS_Presente Then
                                If ZoneRiscaldate(zo).boolACSassente Then Continue For
                                For Each rh As cl_Ramificazione_W In ZoneRiscaldate(zo).Get_Ramificazioni_W_Attive("STATODIFATTO")
                                    If rh.boolAttiva_2013 AndAlso rh.GUID_SI = CT.GUID_SI_W Then
                                        _check = True
                                        CentraleTermica_Acqua_Sanitaria.Add(CT)
                                        Exit For
                                    End If
                                Next
                                If _check Then
                                    Exit For
                                End If
                            End If

                            ' Combined heating and hot water plants are matched only through hot
                            ' water branches. Heating or hot water ante-operam is enough. A match
                            ' puts the plant in both the winter and the hot water collections, so
                            ' its generators may appear in both blocks.
                            If CT.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then
                                If prog.AnteOperam.RISC_Presente OrElse prog.AnteOperam.ACS_Presente Then
                                    If ZoneRiscaldate(zo).boolACSassente Then Continue For
                                    For Each rh As cl_Ramificazione_W In ZoneRiscaldate(zo).Get_Ramificazioni_W_Attive("STATODIFATTO")
                                        If rh.boolAttiva_2013 AndAlso rh.GUID_SI = CT.GUID_SI_W Then
                                            _check = True
                                            CentraleTermica_Clim_Inv.Add(CT)
                                            CentraleTermica_Acqua_Sanitaria.Add(CT)
                                            Exit For
                                        End If
                                    Next
                                    If _check Then
                                        Exit For
                                    End If
                                End If
                            End If
                        Next
                        If _check Then

                        End If
                    Next

                    ' Each entry of these lists becomes one row of the renewables block, with the
                    ' value shown in column 6. Their total count also sizes that block.
                    Dim EnElRinnovabiliPhv As List(Of Double) = New List(Of Double)
                    Dim EnElRinnovabiliEol As List(Of Double) = New List(Of Double)
                    Dim EnElRinnovabiliBio As List(Of Double) = New List(Of Double)
                    Dim EnElRinnovabiliPDC As List(Of Double) = New List(Of Double)

                    Dim AreaSolareTermicoProdDaSottrarre As List(Of Double) = New List(Of Double)

                    ' Shared between the photovoltaic loop and the mini wind loop, and reset at
                    ' the start of each item in both.
                    Dim dblPotNomFotAlFine As Double


                    ' One row is produced for each current-state photovoltaic plant that passes
                    ' the filter, even when its computed value is zero.
                    For a = 0 To edificio.SolariFotovoltaici.Count - 1
                        dblPotNomFotAlFine = 0
                        Dim fotovoltaico As cl_SolareFotovoltaico = edificio.SolariFotovoltaici.Item(a)
                        If fotovoltaico.Stato <> "STATODIFATTO" Then Continue For

                        '14/05/2021
                        If ScenarioMigliorato OrElse (Not ScenarioMigliorato AndAlso Not apeAnte) OrElse prog.SuperBonusProgettista Then

                        Else
                            ' The filter above keeps every plant for an improved scenario, a
                            ' post-operam print or a superbonus designer. Only an ante-operam
                            ' print without those flags drops plants whose state is NonValutato or
                            ' Rimosso.
                            If fotovoltaico.StatoImpianto = cl_SolareFotovoltaico.E_STATO_IMPIANTO.NonValutato OrElse fotovoltaico.StatoImpianto = cl_SolareFotovoltaico.E_STATO_IMPIANTO.Rimosso Then
                                Continue For
                            End If

                        End If
                        '14/05/2021

                        Dim PHV As New Archivi.Solare.clSolarePhv(fotovoltaico.nomeFileSlrY(folderTemp), "", folderTemp, False, True)
                        ' The plant's own file, named by nomeFileSlrY in the temp folder, is
                        ' loaded to read its collecting area and panel efficiency.
                        PHV.Carica()
                        Dim dblEfficienzaPannello As Single = PHV.dblEffPannello

                        Dim SL_Lorda_Dis As Double = 0.0
                        SL_Lorda_Dis = CType(risultati_2013, clCertificazione_OUTPUT).SLordaDisperdente

                        ' The value is collecting area times panel efficiency, and it is computed
                        ' only when the gross dispersing surface is positive; otherwise it stays
                        ' 0. Example: area 20 with efficiency 0.18 gives 3.6.
                        If SL_Lorda_Dis > 0 Then
                            dblPotNomFotAlFine = PHV.AreaTotaleCaptazione * dblEfficienzaPannello
                        End If

                        fotovoltaico = Nothing
                        ' The value is appended whether it was computed or left at 0.
                        EnElRinnovabiliPhv.Add(dblPotNomFotAlFine)

                    Next

                    Dim dblPotNomEolic As Double = 0.0

                    ' Current-state mini plants are summed over the superbonus units they serve. A
                    ' MINIEOLICO type goes to the wind list, and a FOTOVOLTAICO type goes to the
                    ' photovoltaic list. Each plant adds at most one row per list.
                    For a = 0 To edificio.MiniEolici.Count - 1
                        If edificio.MiniEolici.Item(a).Stato <> "STATODIFATTO" Then Continue For
                        dblPotNomEolic = 0.0
                        dblPotNomFotAlFine = 0.0

                        Dim le_enrinn_eolico As Boolean = False
                        Dim le_enrinn_fotov As Boolean = False

                        ' Only superbonus units listed in the plant's listGUID_UI contribute, so a
                        ' plant serving no such unit adds no row.
                        For z = 0 To edificio.UnitàImmobiliari.Count - 1
                            If Not edificio.UnitàImmobiliari(z).Dati_Aggiuntivi.InterventoSuperBonus Then Continue For

                            If edificio.MiniEolici.Item(a).listGUID_UI.Contains(edificio.UnitàImmobiliari.Item(z).GUID) Then
                                If edificio.MiniEolici.Item(a).Tipo = cl_MiniEolico.E_TIPO.MINIEOLICO Then

                                    If edificio.CENTRALIZZATO_Riscaldamento Then
                                        ' With centralized heating, each served unit gets a share
                                        ' of PotNomEl in proportion to its area, divided by 1000.
                                        ' Example: PotNomEl 3000, unit area 60, building area 200
                                        ' gives 3000 * 60 / 200 / 1000 = 0.9.
                                        dblPotNomEolic = dblPotNomEolic + edificio.MiniEolici.Item(a).PotNomEl * edificio.UnitàImmobiliari.Item(z).Superficie_2013 / edificio.Superficie_2013 / 1000
                                    Else
                                        ' Without centralized heating, the full PotNomEl / 1000 is
                                        ' added once for each served unit. Example: 3000 serving
                                        ' two superbonus units gives 3 + 3 = 6.
                                        dblPotNomEolic = dblPotNomEolic + edificio.MiniEolici.Item(a).PotNomEl / 1000
                                    End If

                                    le_enrinn_eolico = True

                                ElseIf edificio.MiniEolici.Item(a).Tipo = cl_MiniEolico.E_TIPO.FOTOVOLTAICO Then

                                    If edificio.CENTRALIZZATO_Riscaldamento Then
                                        dblPotNomFotAlFine = dblPotNomFotAlFine + edificio.MiniEolici.Item(a).PotNomEl * edificio.UnitàImmobiliari.Item(z).Superficie_2013 / edificio.Superficie_2013 / 1000
                                    Else
                                        dblPotNomFotAlFine = dblPotNomFotAlFine + edificio.MiniEolici.Item(a).PotNomEl / 1000
                                    End If
                                    le_enrinn_fotov = True
                                End If
                            End If
                        Next


                        ' The flags make sure a row is added only when at least one served unit
                        ' contributed, even if the summed value is zero.
                        If le_enrinn_eolico = True Then EnElRinnovabiliEol.Add(dblPotNomEolic)

                        If le_enrinn_fotov = True Then EnElRinnovabiliPhv.Add(dblPotNomFotAlFine)



                    Next

                    Dim AreaDaRifNormaNec As Double = 0.0

                    ' Solar thermal plants go through the same ante-operam state filter as
                    ' photovoltaic plants. Their area is printed only if they are connected to an
                    ' eligible zone.
                    For Each solareTermico As cl_SolareTermico In edificio.Get_SolariTermici_Attivi("STATODIFATTO")
                        If solareTermico.Stato <> "STATODIFATTO" Then Continue For

                        '14/05/2021
                        If ScenarioMigliorato OrElse (Not ScenarioMigliorato AndAlso Not apeAnte) OrElse prog.SuperBonusProgettista Then

                        Else
                            ' The state enum of cl_SolareFotovoltaico is used here for a solar
                            ' thermal plant's StatoImpianto, so both plant kinds are judged
                            ' against the same values.
                            If solareTermico.StatoImpianto = cl_SolareFotovoltaico.E_STATO_IMPIANTO.NonValutato OrElse solareTermico.StatoImpianto = cl_SolareFotovoltaico.E_STATO_IMPIANTO.Rimosso Then
                                Continue For
                            End If
                        End If
                        '14/05/2021

                        Dim _check As Boolean = False
                        ' Same zone eligibility as the plant pass above: a superbonus unit and,
                        ' for a single unit, only that unit's zones.
                        For zo = 0 To ZoneRiscaldate.Count - 1
                            If Not listaimpianti.Contains(ZoneRiscaldate(zo).GUID_UI) Then Continue For
                            If Not interoEdificio AndAlso GUID_UI <> "" Then
                                If ZoneRiscaldate(zo).GUID_UI <> GUID_UI Then Continue For
                            End If


                            ' A plant serving heating matches through the zone's active heating
                            ' branches whose GUID_SI equals the plant's GUID_SI_H.
                            If solareTermico.boolServoH Then
                                For Each rh As cl_Ramificazione_H In ZoneRiscaldate(zo).Get_Ramificazioni_H_Attive("STATODIFATTO")
                                    If rh.boolAttiva_2013 AndAlso rh.GUID_SI = solareTermico.GUID_SI_H Then
                                        _check = True
                                        Exit For
                                    End If
                                Next
                                If _check Then
                                    Exit For
                                End If
                            End If

                            ' A plant serving hot water matches through hot water branches, and
                            ' zones with hot water absent are skipped.
                            If solareTermico.boolServoW Then
                                If ZoneRiscaldate(zo).boolACSassente Then Continue For
                                For Each rh As cl_Ramificazione_W In ZoneRiscaldate(zo).Get_Ramificazioni_W_Attive("STATODIFATTO")
                                    If rh.boolAttiva_2013 AndAlso rh.GUID_SI = solareTermico.GUID_SI_W Then
                                        _check = True
                                        Exit For
                                    End If
                                Next
                                If _check Then
                                    Exit For
                                End If
                            End If

                        Next
                        ' For a connected plant, its file (nomeFileSlrX) is loaded. The printed
                        ' area is the input or minimum necessary area when
                        ' boolCalcolaAreaMinimaNecessaria is set, and the total collecting area
                        ' otherwise.
                        If _check Then
                            Dim slr As New Archivi.Solare.clSolare(solareTermico.nomeFileSlrX(folderTemp), "", folderTemp, False, False, False, True)
                            slr.Carica(True)

                            If slr.boolCalcolaAreaMinimaNecessaria Then
                                AreaDaRifNormaNec = slr.AreaINPUT_o_MinimaNecessaria
                            Else
                                AreaDaRifNormaNec = slr.AreaTotaleCaptazione
                            End If
                            AreaSolareTermicoProdDaSottrarre.Add(AreaDaRifNormaNec)
                        End If

                    Next


                    'end creo lista da sottrarre

                    Dim indice As Integer = 0
                    ' Second pass over the same plants, this time to fill the heat pump and
                    ' biomass/cogeneration lists from the generators of plants that serve an
                    ' eligible zone.
                    For Each CT As cl_CentraleTermica In CentraliTermiche

                        indice = indice + 1

                        If CT.Stato <> "STATODIFATTO" Then Continue For

                        Dim generatori As List(Of clGeneratoreBase_XML) = CT.generatori_XML

                        If generatori Is Nothing Then Continue For

                        'mod 06/04/2021 [vr = "2"]
                        'Si controlla se la centrale termica appivenga ad impianti non consideratid al bonusa 110%
                        'se appartiene ad un’impianto “soggetto al 110%” si inseriscono nella tabella con l’apposita BeginGroup Impianti UCF


                        If CT.Serve_C Then Continue For

                        ' Plants serving cooling were skipped just above, so only heating and hot
                        ' water plants reach this check. A plant qualifies through its heating
                        ' branches or, where hot water is present, its hot water branches.
                        Dim _check As Boolean = False
                        For zo = 0 To ZoneRiscaldate.Count - 1
                            If Not listaimpianti.Contains(ZoneRiscaldate(zo).GUID_UI) Then Continue For
                            If Not interoEdificio AndAlso GUID_UI <> "" Then
                                If ZoneRiscaldate(zo).GUID_UI <> GUID_UI Then Continue For
                            End If

                            If CT.Serve_H Then
                                For Each rh As cl_Ramificazione_H In ZoneRiscaldate(zo).Get_Ramificazioni_H_Attive("STATODIFATTO")
                                    If rh.boolAttiva_2013 AndAlso rh.GUID_SI = CT.GUID_SI_H Then
                                        _check = True
                                        Exit For
                                    End If
                                Next
                                If _check Then
                                    Exit For
                                End If
                            End If

                            If CT.Serve_W Then
                                If ZoneRiscaldate(zo).boolACSassente Then Continue For
                                For Each rh As cl_Ramificazione_W In ZoneRiscaldate(zo).Get_Ramificazioni_W_Attive("STATODIFATTO")
                                    If rh.boolAttiva_2013 AndAlso rh.GUID_SI = CT.GUID_SI_W Then
                                        _check = True
                                        Exit For
                                    End If
                                Next
                                If _check Then
                                    Exit For
                                End If
                            End If


                        Next
                        ' A plant with no matching zone adds nothing to the renewable lists.
                        If Not _check Then
                            Continue For
                        End If
                        'cerco il generatore
                        For idx_G As Integer = 0 To generatori.Count - 1

                            ' Generators of other categories are ignored here; only heat pumps and
                            ' biomass or cogeneration units produce renewable rows.
                            Select Case generatori.Item(idx_G).categoria


                                ' Each compression heat pump adds one row showing its nominal
                                ' power Pn(False, False).
                                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                                    d4 = generatori(idx_G).Pn(False, False)
                                    EnElRinnovabiliPDC.Add(d4)

                                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA, clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                                    '26/05/2021 -. CODICE AGGIUNTO
                                    If DettagliImpianto.CentraliTermiche.Find(CT.GUID).generatori_CALCOLO(idx_G).outH.Qos_POMPE_Primario_Stagionale_ren <> 0 OrElse DettagliImpianto.CentraliTermiche.Find(CT.GUID).generatori_CALCOLO(idx_G).outW.Qos_POMPE_Primario_Stagionale_ren <> 0 Then

                                    Else
                                        ' A biomass or cogeneration generator is listed only if
                                        ' its calculated counterpart (taken from DettagliImpianto
                                        ' at the same index as in generatori_XML) has a non-zero
                                        ' renewable primary pump energy for heating or hot water.
                                        ' Continue For here moves on to the next generator.
                                        Continue For
                                    End If
                                    '26/05/2021 -. CODICE AGGIUNTO

                                    d5 = generatori(idx_G).Pn(False, False)
                                    EnElRinnovabiliBio.Add(d5)

                            End Select


                        Next

                    Next

                    'f) [l'eventuale produzione di energia elettrica da impianto fotovoltaico 
                    'installato sull'edificio, da mini eolico (punti da 4.2.10. 3 a 4.2.105 dell’allegato al D.M. 26 giugno 2015 e s.m.i) o, fino alla concorrenza della quota di 
                    'quest’ultimo richiesta ai sensi del DLgs 28/2011, da fonti rinnovabili,. ]
                    'ovviamente delle fonti rinnovabili al servizio dell’edificio 


                    ' stampo la tabella di sommatoria

                    Dim Righe As Integer = 0
                    ' The table rows are counted before any are added. Each block takes its
                    ' matching generators or one placeholder row: winter counts Serve_H
                    ' generators, summer Serve_C and hot water Serve_W, counted over each
                    ' collected plant.
                    If CentraleTermica_Clim_Inv.Count > 0 Then
                        For I_C_T = 0 To CentraleTermica_Clim_Inv.Count - 1
                            For I_G = 0 To CentraleTermica_Clim_Inv(I_C_T).generatori_XML.Count - 1
                                If CentraleTermica_Clim_Inv(I_C_T).generatori_XML.Item(I_G).Serve_H Then
                                    Righe = Righe + 1
                                End If
                            Next
                        Next
                    Else
                        Righe = Righe + 1
                    End If
                    If CentraleTermica_Clim_Estiva.Count > 0 Then
                        For I_C_T = 0 To CentraleTermica_Clim_Estiva.Count - 1
                            For I_G = 0 To CentraleTermica_Clim_Estiva(I_C_T).generatori_XML.Count - 1
                                If CentraleTermica_Clim_Estiva(I_C_T).generatori_XML.Item(I_G).Serve_C Then
                                    Righe = Righe + 1
                                End If
                            Next
                        Next
                    Else
                        Righe = Righe + 1
                    End If
                    If CentraleTermica_Acqua_Sanitaria.Count > 0 Then
                        For I_C_T = 0 To CentraleTermica_Acqua_Sanitaria.Count - 1
                            For I_G = 0 To CentraleTermica_Acqua_Sanitaria(I_C_T).generatori_XML.Count - 1
                                If CentraleTermica_Acqua_Sanitaria(I_C_T).generatori_XML.Item(I_G).Serve_W Then
                                    Righe = Righe + 1
                                End If
                            Next
                        Next
                    Else
                        Righe = Righe + 1
                    End If

                    Dim TestoEstratto As Object

                    TestoEstratto = (EnElRinnovabiliPhv.Count + EnElRinnovabiliEol.Count + AreaSolareTermicoProdDaSottrarre.Count + EnElRinnovabiliBio.Count + EnElRinnovabiliPDC.Count)
                    ' Renewables take one row per list entry, or one placeholder row when all
                    ' lists are empty.
                    Righe = Righe + IIf(TestoEstratto > 0, TestoEstratto, 1)

                    ' The 2 covers the ventilation and illumination rows; transport adds one row
                    ' per device when it is printed, otherwise a single row.
                    Righe = Righe + (2 + IIf(StampaTabellaImpiantiTRA AndAlso dirigenti.Count > 0, dirigenti.Count, 1))

                    ' One row is subtracted before rows are added, to account for the row the
                    ' template table already has. Example: 2 winter generators, no summer plant, 1
                    ' hot water generator, 1 photovoltaic plant, no transport gives 2 + 1 + 1 + 1
                    ' + 3 = 8, so 7 rows are added. Since each block gives at least one row, the
                    ' total is at least 7.
                    Righe = Righe - 1

                    Dim ListaRighe As New List(Of Integer())

                    Dim indice_listaimpianti As Integer
                    ' The Boolean result turns on a per-block row limit, and indice_listaimpianti
                    ' holds that limit after the call.
                    Dim lunghezzalistaimpianti As Boolean = TERMOLOG.Strumenti.Programma.Get_OpzioniAPEConvenevlarix(indice_listaimpianti)
                    Dim t As TXTextControl.Table
                    ' Tables.GetItem() without arguments returns the table at the current input
                    ' position, which was set to the field's start above.
                    t = txText.Tables.GetItem()
                    If Righe > 1 Then
                        t.Rows.Add(TXTextControl.TableAddPosition.After, Righe)
                    End If
                    ' Writing starts at row 1. riga_inizio_blocco remembers each block's first
                    ' row, so the block can be merged once it is done.
                    Dim riga_inizio As Integer = 1
                    Dim riga_fine As Integer = 0
                    Dim riga_inizio_blocco As Integer = riga_inizio
                    Dim contaImp As Integer = 0

                    If CentraleTermica_Clim_Inv.Count > 0 Then
                        For I_C_T = 0 To CentraleTermica_Clim_Inv.Count - 1

                            For I_G = 0 To CentraleTermica_Clim_Inv(I_C_T).generatori_XML.Count - 1
                                If Not CentraleTermica_Clim_Inv(I_C_T).generatori_XML.Item(I_G).Serve_H Then Continue For
                                ' The winter block starts at row 1, so comparing the absolute row
                                ' against the limit caps how many rows this block writes. Unlike
                                ' the other blocks, a generator skipped here does not advance
                                ' riga_inizio.
                                If lunghezzalistaimpianti AndAlso riga_inizio > indice_listaimpianti Then Continue For

                                ' The service label goes only in the block's first row, since
                                ' column 1 is merged over the whole block afterwards.
                                If contaImp = 0 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 1, "Climatizzazione invernale")
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                                End If
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 2, CentraleTermica_Clim_Inv(I_C_T).generatori_XML.Item(I_G).NomeGenerico)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                Dim sText As String
                                ' An installation year below 1800 is replaced by the project's
                                ' construction year, or by 1920 when that year is 0.
                                If CentraleTermica_Clim_Inv(I_C_T).generatori_XML.Item(I_G).AnnoInstallazione < 1800 Then
                                    sText = IIf(prog.AnnoCostruzione = 0, 1920, prog.AnnoCostruzione)
                                Else
                                    sText = CentraleTermica_Clim_Inv(I_C_T).generatori_XML.Item(I_G).AnnoInstallazione
                                End If
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 3, sText)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 4, CentraleTermica_Clim_Inv(I_C_T).generatori_XML.Item(I_G).CodiceCatastoRegionaleImpiantiTermici)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                Dim sCombustibile As String
                                ' Only the text before the first "(" of the fuel name is printed.
                                ' Example: "Gas naturale (metano)" becomes "Gas naturale ", with
                                ' its trailing space kept.
                                If CentraleTermica_Clim_Inv(I_C_T).generatori_XML.Item(I_G).Combustibile.Contains("(") Then
                                    sCombustibile = CentraleTermica_Clim_Inv(I_C_T).generatori_XML.Item(I_G).Combustibile.Split("(")(0)
                                Else
                                    sCombustibile = CentraleTermica_Clim_Inv(I_C_T).generatori_XML.Item(I_G).Combustibile
                                End If
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 5, sCombustibile)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                ' The alignment is set on whatever txText.Selection holds after
                                ' the cell write, so each align call must follow its write.
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 6, Format(CentraleTermica_Clim_Inv(I_C_T).generatori_XML.Item(I_G).Pn(False, False), "#,##0.00"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right


                                ' The renewable and non-renewable indices are written once per
                                ' block in columns 9 and 10. They end up spanning the block when
                                ' those columns are merged.
                                If contaImp = 0 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 9, Format(CType(risultati_2013, clCertificazione_OUTPUT).Ep_H_ren, "#,##0.00") & _UM_)
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 10, Format(CType(risultati_2013, clCertificazione_OUTPUT).Ep_H_nren, "#,##0.00") & _UM_)
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                End If

                                riga_inizio = riga_inizio + 1
                                contaImp = contaImp + 1

                            Next

                        Next
                    Else
                        ' With no winter plant, the block is a single row with the label and "-",
                        ' matching the one row reserved for it.
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 1, "Climatizzazione invernale")
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 2, "-")
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        riga_inizio = riga_inizio + 1
                    End If
                    ' A block is recorded for merging only when it spans at least two rows.
                    ' Example: rows 1 to 3 give {1, 3}, while a one-row block adds nothing.
                    riga_fine = riga_inizio - 1
                    If riga_inizio_blocco < riga_fine Then
                        Dim ListaRigheInizialiCorrente As Integer() = New Integer() {riga_inizio_blocco, riga_fine}
                        ListaRighe.Add(ListaRigheInizialiCorrente)
                    End If


                    ' The summer block's first row is remembered so the row limit below is
                    ' measured from it, not from the table's top.
                    Dim riga_inizio_clima_est As Integer = riga_inizio
                    riga_inizio_blocco = riga_inizio
                    contaImp = 0
                    If CentraleTermica_Clim_Estiva.Count > 0 Then
                        For I_C_T = 0 To CentraleTermica_Clim_Estiva.Count - 1
                            For I_G = 0 To CentraleTermica_Clim_Estiva(I_C_T).generatori_XML.Count - 1
                                If Not CentraleTermica_Clim_Estiva(I_C_T).generatori_XML.Item(I_G).Serve_C Then Continue For

                                ' Here a skipped generator still advances riga_inizio, so its
                                ' reserved row stays empty inside the summer block. The limit is
                                ' measured from the block's first row. Example: with the block
                                ' starting at row 5 and a limit of 3, rows 5 to 7 are written.
                                If lunghezzalistaimpianti AndAlso riga_inizio >= riga_inizio_clima_est + indice_listaimpianti Then
                                    riga_inizio = riga_inizio + 1
                                    Continue For
                                End If

                                ' The label and the indices are written on the first generator
                                ' actually printed, and contaImp counts only printed generators.
                                If contaImp = 0 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 1, "Climatizzazione estiva")
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                                End If
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 2, CentraleTermica_Clim_Estiva(I_C_T).generatori_XML.Item(I_G).NomeGenerico)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                Dim sText As String
                                If CentraleTermica_Clim_Estiva(I_C_T).generatori_XML.Item(I_G).AnnoInstallazione < 1800 Then
                                    sText = IIf(prog.AnnoCostruzione = 0, 1920, prog.AnnoCostruzione)
                                Else
                                    sText = CentraleTermica_Clim_Estiva(I_C_T).generatori_XML.Item(I_G).AnnoInstallazione
                                End If
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 3, sText)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 4, CentraleTermica_Clim_Estiva(I_C_T).generatori_XML.Item(I_G).CodiceCatastoRegionaleImpiantiTermici)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                Dim sCombustibile As String
                                If CentraleTermica_Clim_Estiva(I_C_T).generatori_XML.Item(I_G).Combustibile.Contains("(") Then
                                    sCombustibile = CentraleTermica_Clim_Estiva(I_C_T).generatori_XML.Item(I_G).Combustibile.Split("(")(0)
                                Else
                                    sCombustibile = CentraleTermica_Clim_Estiva(I_C_T).generatori_XML.Item(I_G).Combustibile
                                End If
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 5, sCombustibile)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 6, Format(CentraleTermica_Clim_Estiva(I_C_T).generatori_XML.Item(I_G).Pn(False, False), "#,##0.00"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                If contaImp = 0 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 9, Format(CType(risultati_2013, clCertificazione_OUTPUT).Ep_C_ren, "#,##0.00") & _UM_)
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 10, Format(CType(risultati_2013, clCertificazione_OUTPUT).Ep_C_nren, "#,##0.00") & _UM_)
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                End If

                                riga_inizio = riga_inizio + 1
                                contaImp = contaImp + 1

                            Next

                        Next
                    Else
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 1, "Climatizzazione estiva")
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 2, "-")
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        riga_inizio = riga_inizio + 1
                    End If

                    riga_fine = riga_inizio - 1
                    If riga_inizio_blocco < riga_fine Then
                        Dim ListaRigheInizialiCorrente As Integer() = New Integer() {riga_inizio_blocco, riga_fine}
                        ListaRighe.Add(ListaRigheInizialiCorrente)
                    End If

                    ' The hot water limit works like the summer one. Example: block starting at
                    ' row 6 with a limit of 2 writes rows 6 and 7; a third generator just advances
                    ' to row 8 and leaves it empty.
                    Dim riga_inizio_sanitaria As Integer = riga_inizio
                    riga_inizio_blocco = riga_inizio
                    contaImp = 0
                    If CentraleTermica_Acqua_Sanitaria.Count > 0 Then
                        For I_C_T = 0 To CentraleTermica_Acqua_Sanitaria.Count - 1
                            For I_G = 0 To CentraleTermica_Acqua_Sanitaria(I_C_T).generatori_XML.Count - 1
                                If Not CentraleTermica_Acqua_Sanitaria(I_C_T).generatori_XML.Item(I_G).Serve_W Then Continue For

                                If lunghezzalistaimpianti AndAlso riga_inizio >= riga_inizio_sanitaria + indice_listaimpianti Then
                                    riga_inizio = riga_inizio + 1
                                    Continue For
                                End If

                                If contaImp = 0 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 1, "Produzione acqua calda sanitaria")
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                                End If
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 2, CentraleTermica_Acqua_Sanitaria(I_C_T).generatori_XML.Item(I_G).NomeGenerico)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                Dim sText As String
                                If CentraleTermica_Acqua_Sanitaria(I_C_T).generatori_XML.Item(I_G).AnnoInstallazione < 1800 Then
                                    sText = IIf(prog.AnnoCostruzione = 0, 1920, prog.AnnoCostruzione)
                                Else
                                    sText = CentraleTermica_Acqua_Sanitaria(I_C_T).generatori_XML.Item(I_G).AnnoInstallazione
                                End If
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 3, sText)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 4, CentraleTermica_Acqua_Sanitaria(I_C_T).generatori_XML.Item(I_G).CodiceCatastoRegionaleImpiantiTermici)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                                Dim sCombustibile As String
                                If CentraleTermica_Acqua_Sanitaria(I_C_T).generatori_XML.Item(I_G).Combustibile.Contains("(") Then
                                    sCombustibile = CentraleTermica_Acqua_Sanitaria(I_C_T).generatori_XML.Item(I_G).Combustibile.Split("(")(0)
                                Else
                                    sCombustibile = CentraleTermica_Acqua_Sanitaria(I_C_T).generatori_XML.Item(I_G).Combustibile
                                End If
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 5, sCombustibile)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left


                                ' For hot water, the second argument of Pn is the plant's
                                ' CasoHW_ConPriorita_ProduzioneIstantaneaW, whereas the heating
                                ' and cooling blocks pass False for both arguments.
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 6, Format(CentraleTermica_Acqua_Sanitaria(I_C_T).generatori_XML.Item(I_G).Pn(False, CentraleTermica_Acqua_Sanitaria(I_C_T).CasoHW_ConPriorita_ProduzioneIstantaneaW), "#,##0.00"))
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                If contaImp = 0 Then
                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 9, Format(CType(risultati_2013, clCertificazione_OUTPUT).Ep_W_ren, "#,##0.00") & _UM_)
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 10, Format(CType(risultati_2013, clCertificazione_OUTPUT).Ep_W_nren, "#,##0.00") & _UM_)
                                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                End If

                                riga_inizio = riga_inizio + 1
                                contaImp = contaImp + 1

                            Next

                        Next
                    Else
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 1, "Produzione acqua calda sanitaria")
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 2, "-")
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        riga_inizio = riga_inizio + 1
                    End If

                    riga_fine = riga_inizio - 1
                    If riga_inizio_blocco < riga_fine Then
                        Dim ListaRigheInizialiCorrente As Integer() = New Integer() {riga_inizio_blocco, riga_fine}
                        ListaRighe.Add(ListaRigheInizialiCorrente)
                    End If


                    'condizioni iniziali da impianti rinnovabili  
                    'totale riga 
                    riga_inizio_blocco = riga_inizio

                    ' The renewables label is written once, on the block's first row, and each
                    ' list then writes one row with its type in column 2 and its value in column
                    ' 6. The row order is fixed: photovoltaic, wind, solar thermal, biomass, heat
                    ' pump.
                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 1, "Prod. da fonti rinnovabili")
                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                    For el = 0 To EnElRinnovabiliPhv.Count - 1

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 2, "Fotovoltaico")
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 6, Format(EnElRinnovabiliPhv.Item(el), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                        riga_inizio = riga_inizio + 1
                    Next


                    For el = 0 To EnElRinnovabiliEol.Count - 1

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 2, "Eolico")
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 6, Format(EnElRinnovabiliEol.Item(el), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                        riga_inizio = riga_inizio + 1
                    Next

                    For el = 0 To AreaSolareTermicoProdDaSottrarre.Count - 1

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 2, "Solare Termico")
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        ' Solar thermal rows show a collecting area, so the value carries " m2",
                        ' unlike the power values of the other renewables.
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 6, Format(AreaSolareTermicoProdDaSottrarre.Item(el), "#,##0.00") & " m2")
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                        riga_inizio = riga_inizio + 1
                    Next

                    For el = 0 To EnElRinnovabiliBio.Count - 1

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 2, "Biomassa")
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 6, Format(EnElRinnovabiliBio.Item(el), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                        riga_inizio = riga_inizio + 1
                    Next

                    For el = 0 To EnElRinnovabiliPDC.Count - 1

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 2, "Pompa di calore")
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 6, Format(EnElRinnovabiliPDC.Item(el), "#,##0.00"))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                        riga_inizio = riga_inizio + 1
                    Next


                    ' With no renewable entries, a single "-" row fills the place reserved for
                    ' this block.
                    If EnElRinnovabiliPhv.Count + EnElRinnovabiliEol.Count + AreaSolareTermicoProdDaSottrarre.Count + EnElRinnovabiliBio.Count + EnElRinnovabiliPDC.Count = 0 Then
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 2, "-")
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        riga_inizio = riga_inizio + 1
                    End If

                    riga_fine = riga_inizio - 1
                    If riga_inizio_blocco < riga_fine Then
                        Dim ListaRigheInizialiCorrente As Integer() = New Integer() {riga_inizio_blocco, riga_fine}
                        ListaRighe.Add(ListaRigheInizialiCorrente)
                    End If


                    'ventilazione
                    'totale riga
                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 1, "Ventilazione meccanica")
                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                    ' Ventilation always takes exactly one row. With ventilation ante-operam, the
                    ' row shows the ventilation power divided by 1000 and the V indices; otherwise
                    ' it shows "-".
                    If prog.AnteOperam.VENT_Presente Then
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 2, "Ventilazione meccanica")
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 6, (CType(risultati_2013, clCertificazione_OUTPUT).PotVent / 1000).ToString("N2"))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 9, Format(CType(risultati_2013, clCertificazione_OUTPUT).Ep_V_ren, "#,##0.00") & _UM_)
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 10, Format(CType(risultati_2013, clCertificazione_OUTPUT).Ep_V_nren, "#,##0.00") & _UM_)
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                    Else
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 2, "-")
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                    End If

                    ' The row advances whether or not ventilation is present, so this row is one
                    ' of the two fixed rows counted in Righe.
                    riga_inizio = riga_inizio + 1

                    'ILLUMINAZIONE
                    'INIT MOD 31/03/2021 [vr = "2"]
                    'si modifica la tabella rimuovendo le colonne carichi isolati e galleria
                    'le colonne rimaste verranno utilizzate per le merci e le persone
                    'totale riga
                    GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 1, "Illuminazione")
                    txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                    ' Like ventilation, illumination takes one row in every case. Its data are
                    ' written only when StampaTabellaImpiantiILL is set, and column 4 is written
                    ' empty.
                    If StampaTabellaImpiantiILL Then
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 2, "Impianto di illuminazione")
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 3, prog.Ill_AnnoInstallazione)
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 4, "")
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 6, (CType(risultati_2013, clCertificazione_OUTPUT).PotIll / 1000).ToString("N2"))
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 9, Format(CType(risultati_2013, clCertificazione_OUTPUT).Ep_L_ren, "#,##0.00") & _UM_)
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 10, Format(CType(risultati_2013, clCertificazione_OUTPUT).Ep_L_nren, "#,##0.00") & _UM_)
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                    Else
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 2, "-")
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                    End If

                    ' The second fixed row ends here; the transport block starts on the next row.
                    riga_inizio = riga_inizio + 1

                    'inizio - 28/04/2021
                    'I punti dei mezzi di trasporto, che corrispondono alle righe della tabella 
                    'aggiuntiva utilizzata per compilare l’APE, non verranno elaborati ma stampati automaticamente dal sistema, 
                    'previa verifica della presenza di impianti installati da compilare all’interno dell’edificio. 
                    'In caso di edificio senza trasporto verranno compilati manualmente dal tecnico*,come nel caso del file
                    'riga inizio blocco

                    'fine - 28/04/2021
                    riga_inizio_blocco = riga_inizio


                    'TRASPORTO
                    If StampaTabellaImpiantiTRA AndAlso dirigenti IsNot Nothing AndAlso dirigenti.Count > 0 Then
                        ' One row per collected device, with the label and the T indices only on
                        ' the first row. The block matches the dirigenti count reserved in Righe.
                        contaImp = 0

                        For a = 0 To dirigenti.Count - 1

                            If contaImp = 0 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 1, "Trasporto di persone o cose")
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                            End If

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 2, dirigenti.Item(a).Tipo)
                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 3, dirigenti.Item(a).Anno)
                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 4, dirigenti.Item(a).Codice)
                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left

                            ' The device power is written as stored, without the numeric format
                            ' used for generators.
                            GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 6, dirigenti.Item(a).Potenza)
                            txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                            If contaImp = 0 Then
                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 9, Format(CType(risultati_2013, clCertificazione_OUTPUT).Ep_T_ren, "#,##0.00") & _UM_)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right

                                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 10, Format(CType(risultati_2013, clCertificazione_OUTPUT).Ep_T_nren, "#,##0.00") & _UM_)
                                txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Right
                            End If

                            riga_inizio = riga_inizio + 1
                            contaImp = contaImp + 1
                        Next
                    Else
                        ' With no transport printed, a single "-" row takes the one row reserved
                        ' for this block.
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 1, "Trasporto di persone o cose")
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        GestoreTxtControl.ScriviCella_TabelleVariabili(txText, t, riga_inizio, 2, "-")
                        txText.Selection.ParagraphFormat.Alignment = HorizontalAlignment.Left
                        riga_inizio = riga_inizio + 1
                    End If


                    ' The transport block is recorded for merging only when it holds two or more
                    ' devices.
                    riga_fine = riga_inizio - 1
                    If riga_inizio_blocco < riga_fine Then
                        Dim ListaRigheInizialiCorrente As Integer() = New Integer() {riga_inizio_blocco, riga_fine}
                        ListaRighe.Add(ListaRigheInizialiCorrente)
                    End If

                    ' For each recorded block, column 1 (label) and columns 9 and 10 (indices) are
                    ' merged across its rows, so each value written in the block's first row spans
                    ' the block.
                    For Each ListaTemp As Integer() In ListaRighe
                        t.Select(ListaTemp(0), 1, ListaTemp(1), 1)
                        t.MergeCells()

                        t.Select(ListaTemp(0), 9, ListaTemp(1), 9)
                        t.MergeCells()
                        t.Select(ListaTemp(0), 10, ListaTemp(1), 10)
                        t.MergeCells()
                    Next
                    ' The lists are emptied and released once the table is complete; none of them
                    ' is read after this case.
                    ListaRighe.Clear()
                    ListaRighe = Nothing
                    EnElRinnovabiliPhv.Clear()
                    EnElRinnovabiliPhv = Nothing
                    EnElRinnovabiliEol.Clear()
                    EnElRinnovabiliEol = Nothing
                    AreaSolareTermicoProdDaSottrarre.Clear()
                    AreaSolareTermicoProdDaSottrarre = Nothing
                    EnElRinnovabiliBio.Clear()
                    EnElRinnovabiliBio = Nothing
                    EnElRinnovabiliPDC.Clear()
                    EnElRinnovabiliPDC = Nothing


                ' Collects the distinct classification codes of the zones belonging to superbonus
                ' units. Codes keep the order in which they are first met.
                Case "CLASSEDIFICIOSOLOCODICE"
                    AFCaption.Text = ""
                    Dim CLASSIFICAZIONI_NOME_NO_SO As New List(Of String)
                    Dim CLASSIFICAZIONI_NOME As String
                    For I = 0 To edificio.UnitàImmobiliari.Count - 1
                        If Not edificio.UnitàImmobiliari(I).Dati_Aggiuntivi.InterventoSuperBonus Then Continue For
                        For I_Z = 0 To ZoneRiscaldate.Count - 1
                            If ZoneRiscaldate(I_Z).GUID_UI = edificio.UnitàImmobiliari.Item(I).GUID Then
                                ' The Contains check keeps duplicates out, so several zones with
                                ' the same classification print it once.
                                CLASSIFICAZIONI_NOME = CLASSIFICAZIONE_Da_Enum_a_String_SoloCodice(ZoneRiscaldate(I_Z).Classificazione)
                                If Not CLASSIFICAZIONI_NOME_NO_SO.Contains(CLASSIFICAZIONI_NOME) Then CLASSIFICAZIONI_NOME_NO_SO.Add(CLASSIFICAZIONI_NOME)
                            End If
                        Next

                    Next

                    ' Codes are joined with ", " and no separator after the last one. Example:
                    ' codes A and B give "A, B"; an empty list leaves the field empty.
                    For zo = 0 To CLASSIFICAZIONI_NOME_NO_SO.Count - 1
                        AFCaption.Text = AFCaption.Text & (CLASSIFICAZIONI_NOME_NO_SO.Item(zo) & IIf(zo = CLASSIFICAZIONI_NOME_NO_SO.Count - 1, "", ", "))
                    Next

                Case "SUTILERAFF"
                    '[vr = "4"]
                    'formato numerico non congruente
                    AFCaption.Text = Format(CType(risultati_2013, clCertificazione_OUTPUT).SNetta_C, "#,##0.0")
                    ' For a post-operam print when the ante-operam state has no cooling, the
                    ' cooled net area is replaced by "0.0".
                    If Not apeAnte AndAlso Not prog.AnteOperam.RAFF_Presente Then
                        AFCaption.Text = "0.0"
                    End If

                Case "VOLLORDORAFF"
                    '[vr = "4"]
                    'formato numerico non congruente
                    AFCaption.Text = Format(CType(risultati_2013, clCertificazione_OUTPUT).VLordo_C, "#,##0.0")
                    ' Same override as SUTILERAFF, here for the cooled gross volume.
                    If Not apeAnte AndAlso Not prog.AnteOperam.RAFF_Presente Then
                        AFCaption.Text = "0.0"
                    End If


                Case "L90_ENERGIAESPORTATA"

                    ' The exported photovoltaic and cogeneration energy is divided by 3.6 and
                    ' printed with two decimals.
                    AFCaption.Text = (CType(risultati_2013, clCertificazione_OUTPUT).EnergiaEsportata_PHV_CG / 3.6).ToString("N2")



                Case "L90_VETTOREENERGETICO_ENERGIAESPORTATA"

                    AFCaption.Text = "-"

                    ' The carrier shows "Energia elettrica" only when some energy is exported;
                    ' otherwise the field keeps "-".
                    If CType(risultati_2013, clCertificazione_OUTPUT).EnergiaEsportata_PHV_CG > 0.0 Then
                        'mod 06/04/2021 [vr = "2"]
                        AFCaption.Text = "Energia elettrica"
                    End If

                ' Marked "X" when at least one superbonus unit is residential, and left as a
                ' single space otherwise.
                Case "RES"
                    Dim isres As Boolean = False

                    For zo = 0 To edificio.UnitàImmobiliari.Count - 1
                        If Not edificio.UnitàImmobiliari(zo).Dati_Aggiuntivi.InterventoSuperBonus Then Continue For
                        If edificio.UnitàImmobiliari.Item(zo).E_Residenziale(prog) Then
                            '2021-04-13
                            'modifica condivisa via mail
                            isres = True
                            Exit For
                        End If

                    Next
                    If isres Then
                        AFCaption.Text = "X"
                    Else
                        AFCaption.Text = " "
                    End If

                    '<ApplicationField Name="NONRES" >
                Case "NONRES"
                    ' Marked "X" when at least one superbonus unit is non-residential. A mixed
                    ' building therefore gets both RES and NONRES marked.
                    Dim iscommz As Boolean = False


                    For zo = 0 To edificio.UnitàImmobiliari.Count - 1
                        If Not edificio.UnitàImmobiliari(zo).Dati_Aggiuntivi.InterventoSuperBonus Then Continue For
                        If edificio.UnitàImmobiliari.Item(zo).E_Residenziale(prog) = False Then
                            iscommz = True
                            Exit For
                            '2021-04-13
                            'modifica condivisa via mail
                        End If

                    Next
                    If iscommz Then
                        AFCaption.Text = "X"
                    Else
                        AFCaption.Text = " "
                    End If

                    'apModif 31/03/2021, inizio
                    'The spaces on the right and on the left of the paragraph have been deleted
                Case "CEN"
                    ' This field is marked "X" unconditionally.
                    AFCaption.Text = "X"
                    'apModif 31/03/2021, fine
                Case "LEGGE90_IMMAGINE_CERTIFICAZIONE"
                    ' The certificate image name comes from
                    ' OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER for the current
                    ' GUID. It is inserted at the field's position after the field text is
                    ' cleared.
                    AFCaption.Text = ""
                    Dim nomefileImmagine_Certificazione As String = OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER(folderTemp, GUID, False)

                    Dim sFile As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "tempCert" & Path.GetExtension(nomefileImmagine_Certificazione))
                    ' The image is copied to a fixed name in the temp folder, so any earlier copy
                    ' is removed first.
                    If File.Exists(sFile) Then File.Delete(sFile)
                    FileCopy(nomefileImmagine_Certificazione, sFile)

                    ' The image is inserted only if the temp copy exists. Its scale is computed
                    ' from the copy's pixel width.
                    If File.Exists(sFile) Then
                        txText.Selection.Start = AFCaption.Start

                        'INIT AGGIORNAMENTO DIMENSIONI IMMAGINI   [ 18-08-2020 II ]
                        Dim widthOriginale As Double = 300
                        Dim heightOriginale As Double = 0
                        Dim imgTemp As System.Drawing.Image = TERMOLOG.Strumenti.Immagini.CaricaImmagine(sFile)
                        ' The scale is the percentage that brings the image to a width of 300.
                        ' Example: an image 1200 wide gives CInt(100 * 300 / 1200) = 25. With
                        ' heightOriginale at 0, the height percentage equals the width one, which
                        ' keeps the proportions.
                        Dim perwidthfinale As Integer = CInt(100 * (widthOriginale / imgTemp.Width))
                        Dim perheightfinale As Integer = perwidthfinale
                        If heightOriginale > 0 Then
                            perheightfinale = CInt(100 * (heightOriginale / imgTemp.Height))
                        End If
                        imgTemp.Dispose()
                        imgTemp = Nothing

                        ' The image is loaded only to measure it and is disposed before insertion,
                        ' so only the file on disk is used by InserisciImmagine.
                        GestoreTxtControl.InserisciImmagine(txText, sFile, True, perwidthfinale, perheightfinale)
                        'FINE AGGIORNAMENTO DIMENSIONI IMMAGINI   [ 18-08-2020 II ]

                    End If

                Case "LEGGE90_IMMAGINE_SERVIZIPRESENTI"
                    AFCaption.Text = ""
                    ' Same steps as the certificate image, with a target width of 720 and the same
                    ' percentage for both sides.
                    Dim nomefileImmagine_ServiziPresenti As String = OUTPUT_nomefileImmagine_ServiziPresenti(folderTemp, GUID, False)

                    Dim sFile As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "tempServ" & Path.GetExtension(nomefileImmagine_ServiziPresenti))
                    If File.Exists(sFile) Then File.Delete(sFile)
                    FileCopy(nomefileImmagine_ServiziPresenti, sFile)

                    If File.Exists(sFile) Then
                        txText.Selection.Start = AFCaption.Start
                        'INIT AGGIORNAMENTO DIMENSIONI IMMAGINI   [ 18-08-2020 II ]
                        Dim widthOriginale As Double = 720
                        Dim imgTemp As System.Drawing.Image = TERMOLOG.Strumenti.Immagini.CaricaImmagine(sFile)
                        ' Example: an image 1440 wide gives CInt(100 * 720 / 1440) = 50 percent.
                        Dim perwidthfinale As Integer = CInt(100 * (widthOriginale / imgTemp.Width))
                        imgTemp.Dispose()
                        imgTemp = Nothing


                        GestoreTxtControl.InserisciImmagine(txText, sFile, True, perwidthfinale, perwidthfinale)
                        'FINE AGGIORNAMENTO DIMENSIONI IMMAGINI   [ 18-08-2020 II ]

                    End If
                Case "LEGGE90_IMMAGINE_CATASTO"
                    AFCaption.Text = ""
                    ' Cadastral image: same fixed-name temp copy and 720 target width.
                    Dim nomefileImmagine_Catasto As String = OUTPUT_nomefileImmagine_Catasto(folderTemp, GUID, False)

                    Dim sFile As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "tempCat" & Path.GetExtension(nomefileImmagine_Catasto))
                    If File.Exists(sFile) Then File.Delete(sFile)
                    FileCopy(nomefileImmagine_Catasto, sFile)

                    If File.Exists(sFile) Then
                        txText.Selection.Start = AFCaption.Start

                        'INIT AGGIORNAMENTO DIMENSIONI IMMAGINI   [ 18-08-2020 II ]
                        Dim widthOriginale As Double = 720
                        Dim imgTemp As System.Drawing.Image = TERMOLOG.Strumenti.Immagini.CaricaImmagine(sFile)
                        Dim perwidthfinale As Integer = CInt(100 * (widthOriginale / imgTemp.Width))
                        imgTemp.Dispose()
                        imgTemp = Nothing
                        GestoreTxtControl.InserisciImmagine(txText, sFile, True, perwidthfinale, perwidthfinale)
                        'FINE AGGIORNAMENTO DIMENSIONI IMMAGINI   [ 18-08-2020 II ]
                    End If
                Case "LEGGE90_IMMAGINE_CONSUMI"
                    AFCaption.Text = ""
                    ' Consumption estimate image: same fixed-name temp copy and 720 target width.
                    Dim nomefileImmagine_Consumi As String = OUTPUT_nomefileImmagine_PrestazioniEnergeticheImpianti_StimaConsumiEnergia(folderTemp, GUID, False)

                    Dim sFile As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "tempCons" & Path.GetExtension(nomefileImmagine_Consumi))
                    If File.Exists(sFile) Then File.Delete(sFile)
                    FileCopy(nomefileImmagine_Consumi, sFile)

                    If File.Exists(sFile) Then
                        txText.Selection.Start = AFCaption.Start

                        'INIT AGGIORNAMENTO DIMENSIONI IMMAGINI   [ 18-08-2020 II ]
                        Dim widthOriginale As Double = 720
                        Dim imgTemp As System.Drawing.Image = TERMOLOG.Strumenti.Immagini.CaricaImmagine(sFile)

                        Dim perwidthfinale As Integer = CInt(100 * (widthOriginale / imgTemp.Width))
                        imgTemp.Dispose()
                        imgTemp = Nothing

                        GestoreTxtControl.InserisciImmagine(txText, sFile, True, perwidthfinale, perwidthfinale)
                        'FINE AGGIORNAMENTO DIMENSIONI IMMAGINI   [ 18-08-2020 II ]
                    End If

                ' The image comes from the program's image folder instead of the generated
                ' outputs, and which file is used depends on apeAnte.
                Case "LEGGE90_IMMAGINE_MOTIVAZIONERILASCIO"
                    Dim sFile As String
                    AFCaption.Text = ""
                    If apeAnte Then
                        sFile = System.IO.Path.Combine(Programma.Folder_Eseguibile_Immagini(), "MotRilascio_ApeConvenevlarixAnte.png")
                    Else
                        sFile = System.IO.Path.Combine(Programma.Folder_Eseguibile_Immagini(), "MotRilascio_ApeConvenevlarixPost.png")
                    End If

                    Dim sFileTemp As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "tempMR" & Path.GetExtension(sFile))

                    If File.Exists(sFile) Then
                        ' The copy overwrites any earlier temp file. If the source is missing, the
                        ' later existence check finds either nothing or the file left by an
                        ' earlier run.
                        File.Copy(sFile, sFileTemp, True)
                    End If

                    If File.Exists(sFileTemp) Then
                        txText.Selection.Start = AFCaption.Start

                        Dim widthOriginale As Double = 140
                        Dim imgTemp As System.Drawing.Image = TERMOLOG.Strumenti.Immagini.CaricaImmagine(sFileTemp)

                        ' Target width 140. Example: a 280 wide image gives 50 percent.
                        Dim perwidthfinale As Integer = CInt(100 * (widthOriginale / imgTemp.Width))
                        imgTemp.Dispose()
                        imgTemp = Nothing


                        GestoreTxtControl.InserisciImmagine(txText, sFileTemp, True, perwidthfinale, perwidthfinale)

                    End If

                Case "LEGGE90_IMMAGINE_FABBRICATO_INVERNO"
                    AFCaption.Text = ""
                    ' The summer and winter indicator images are chosen only when the Legge90
                    ' certification results exist; otherwise the field is just emptied.
                    If CType(risultati_2013, clCertificazione_OUTPUT).Certificazione_Legge90 IsNot Nothing Then
                        Dim sFile As String = ""
                        Dim sFileTemp As String = ""


                        ' The winter indicator level (Alto, Medio, Basso) selects the matching
                        ' quality image file.
                        Select Case CType(risultati_2013, clCertificazione_OUTPUT).Certificazione_Legge90.Indicatore_Fabbricato_Inverno
                            Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Alto
                                sFile = INPUT_nomefileImmagine_Qualita_ALTA()

                            Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Medio
                                sFile = INPUT_nomefileImmagine_Qualita_MEDIA()

                            Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
                                sFile = INPUT_nomefileImmagine_Qualita_BASSA()
                            Case Else

                        End Select


                        Dim DimesnioneImmagine_Width As Integer
                        Dim DimesnioneImmagine_Heigth As Integer
                        ' The size passed to InserisciImmagine depends on the print kind: 14 for
                        ' ACE_APE_AQE and 10 for Annuncio_Immobiliare. Any other kind leaves both
                        ' at 0.
                        Select Case qualeStampa
                            Case E_QUALE_STAMPA.ACE_APE_AQE
                                DimesnioneImmagine_Width = 14
                                DimesnioneImmagine_Heigth = 14

                            Case E_QUALE_STAMPA.Annuncio_Immobiliare
                                DimesnioneImmagine_Width = 10
                                DimesnioneImmagine_Heigth = 10
                        End Select


                        ' The temp file name is fixed per indicator, so the winter and summer
                        ' images never share a temp file.
                        sFileTemp = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "tempFabbInV" & Path.GetExtension(sFile))
                        FileCopy(sFile, sFileTemp)

                        If File.Exists(sFileTemp) Then
                            txText.Selection.Start = AFCaption.Start

                            GestoreTxtControl.InserisciImmagine(txText, sFileTemp, True, DimesnioneImmagine_Width, DimesnioneImmagine_Heigth)
                        End If

                        ' Unlike the other images, this temp copy is deleted right after
                        ' insertion.
                        If File.Exists(sFileTemp) Then
                            File.Delete(sFileTemp)
                        End If
                    End If

                Case "LEGGE90_IMMAGINE_FABBRICATO_ESTATE"
                    AFCaption.Text = ""
                    ' Same steps as the winter indicator, driven by Indicatore_Fabbricato_Estate.
                    If CType(risultati_2013, clCertificazione_OUTPUT).Certificazione_Legge90 IsNot Nothing Then
                        Dim sFile As String = ""
                        Dim sFileTemp As String = ""

                        Select Case CType(risultati_2013, clCertificazione_OUTPUT).Certificazione_Legge90.Indicatore_Fabbricato_Estate
                            Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Alto
                                sFile = INPUT_nomefileImmagine_Qualita_ALTA()

                            Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Medio
                                sFile = INPUT_nomefileImmagine_Qualita_MEDIA()

                            Case clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
                                sFile = INPUT_nomefileImmagine_Qualita_BASSA()
                            Case Else
                                'nada altrimenti rimane l'immagine segnaposto stampata dal template
                        End Select


                        Dim DimesnioneImmagine_Width As Integer
                        Dim DimesnioneImmagine_Heigth As Integer
                        Select Case qualeStampa
                            Case E_QUALE_STAMPA.ACE_APE_AQE
                                DimesnioneImmagine_Width = 14
                                DimesnioneImmagine_Heigth = 14

                            Case E_QUALE_STAMPA.Annuncio_Immobiliare
                                DimesnioneImmagine_Width = 10
                                DimesnioneImmagine_Heigth = 10
                        End Select

                        ' Fixed summer temp name, copied from the chosen quality image.
                        sFileTemp = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Temp, "tempFabbEst" & Path.GetExtension(sFile))
                        FileCopy(sFile, sFileTemp)

                        If File.Exists(sFileTemp) Then
                            txText.Selection.Start = AFCaption.Start
                            GestoreTxtControl.InserisciImmagine(txText, sFileTemp, True, DimesnioneImmagine_Width, DimesnioneImmagine_Heigth)
                        End If

                        ' The summer temp copy is removed once inserted, as for the winter one.
                        If File.Exists(sFileTemp) Then
                            File.Delete(sFileTemp)
                        End If
                    End If
            End Select
        Next

        ' The zone collection loaded before the field loop is released here, so it is not kept
        ' between prints.
        ZoneRiscaldate = Nothing

        'end - 2016-12-29
    End Sub

End Class
End Namespace
