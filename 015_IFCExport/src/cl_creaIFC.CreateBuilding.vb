' Creates the IFC building under the shared site, places it at the origin and, when a
' certification GUID is set, attaches two property sets: one for quantities and one for energy
' data. The method writes to the class-level building field. It reads class state that
' caricaDatiDiagnosi and getCostiConsumi are called to prepare first: outTAILORED, pDiagnosi,
' consumiComb and a few indicator fields. Custom SI, conversion, derived and monetary units are
' built inside the method and passed with each numeric property, so every value carries its
' measure. Runtime errors are skipped statement by statement, so building is handed back even when
' some properties could not be written.
Imports GeometryGym.Ifc

Partial Public Class cl_creaIFC


    ''' <summary>
    ''' Returns the same object it stores in the building field, so other members of cl_creaIFC that
    ''' read building see this instance after the call. nome is passed with site to the IfcBuilding
    ''' constructor. Each call replaces the previous building reference.
    ''' </summary>
    Public Function CreateBuilding(ByVal nome As String) As IfcBuilding
        ' With this in force, every runtime error in the method is ignored and execution continues
        ' at the next statement. A failing AddProperty drops only that property. A failing data
        ' call leaves its output variables holding whatever they held before. If the IfcBuilding
        ' constructor fails, building keeps its earlier value and the rest of the method works on
        ' that.
        On Error Resume Next
        ' site must already exist, because the building is created against it. The result
        ' overwrites the class field, not a local, so an earlier building is no longer reachable
        ' through building after this line.
        building = New IfcBuilding(site, nome)
        ' The placement is anchored at the point (0,0,0) with the default axes of
        ' IfcAxis2Placement3D, so nothing is offset. The point is created in model, while the
        ' units below are created in site.Database and the properties in building.Database.
        Dim pcp As New IfcCartesianPoint(model, 0, 0, 0)
        Dim location As New IfcAxis2Placement3D(pcp)
        Dim p As New IfcLocalPlacement(location)

        ' The placement is set before the certification check, so a building always receives it,
        ' even when the GUID is empty and no property sets follow.
        building.ObjectPlacement = p

        'collego le unità nei quali sono espressi i miei  dati
        If GUID_CERTIFICAZIONE <> "" Then
            ' This branch runs only when GUID_CERTIFICAZIONE is non-empty; in VB a Nothing string
            ' also compares equal to "", so Nothing skips the block as well. These two calls run
            ' before any outTAILORED, pDiagnosi, consumiComb, HprimoT_CER_RIF or indPrestazione
            ' value is read below, so moving them later would change the state those reads see.
            caricaDatiDiagnosi()
            getCostiConsumi()

            ' The integer arguments after each unit type go straight to the IfcSIUnit constructor;
            ' copy them exactly when adding units. All units here are new objects built on every
            ' call that reaches this branch; none are looked up from earlier calls.
            Dim siUnit9 As New IfcSIUnit(site.Database, GeometryGym.Ifc.IfcUnitEnum.POWERUNIT, 6, 28)
            Dim siUnit17 As New IfcSIUnit(site.Database, GeometryGym.Ifc.IfcUnitEnum.TIMEUNIT, 0, 21)
            ' Defines the unit "h" as 3600 of the time unit siUnit17. The derived energy units
            ' below use this hour, not siUnit17 directly. So a value of 1 in eta means one siUnit9
            ' power unit held for 3600 siUnit17 time units.
            Dim siUnit28 As New IfcConversionBasedUnit(GeometryGym.Ifc.IfcUnitEnum.TIMEUNIT, "h", New IfcMeasureWithUnit(New IfcInteger(3600), siUnit17))

            ' Roles of the base units: siUnit20 (mass) feeds only qbp, and siUnit23 and siUnit11
            ' feed only qph. siUnit16 (area) labels the area properties and appears in eph, qbp
            ' and qph. siUnit10 (volume) labels the volume properties and is the base of smc and
            ' L.
            Dim siUnit20 As New IfcSIUnit(site.Database, GeometryGym.Ifc.IfcUnitEnum.MASSUNIT, 6, 7)
            Dim siUnit23 As New IfcSIUnit(site.Database, GeometryGym.Ifc.IfcUnitEnum.POWERUNIT, 0, 28)
            Dim siUnit11 As New IfcSIUnit(site.Database, GeometryGym.Ifc.IfcUnitEnum.THERMODYNAMICTEMPERATUREUNIT, 0, 12)
            Dim siUnit16 As New IfcSIUnit(site.Database, GeometryGym.Ifc.IfcUnitEnum.AREAUNIT, 0, 24)
            Dim siUnit10 As New IfcSIUnit(site.Database, GeometryGym.Ifc.IfcUnitEnum.VOLUMEUNIT, 0, 4)

            ' The exponents make power × hour ÷ area, an energy per unit area. This unit labels
            ' every EP property: EPH, EPC, EPW, the per-service EP values and the global EPGL
            ' values. Changing an exponent changes the meaning of all of them at once.
            Dim eph As New IfcDerivedUnit(New List(Of IfcDerivedUnitElement)() From {
                        New IfcDerivedUnitElement(siUnit9, 1), New IfcDerivedUnitElement(siUnit28, 1),
                        New IfcDerivedUnitElement(siUnit16, -1)},
              IfcDerivedUnitEnum.USERDEFINED)
            ' Power × hour with no area term, so an absolute energy. It labels every Qp value, the
            ' electricity consumptions and the district-heating consumptions.
            Dim eta As New IfcDerivedUnit(New List(Of IfcDerivedUnitElement)() From {
                        New IfcDerivedUnitElement(siUnit9, 1), New IfcDerivedUnitElement(siUnit28, 1)},
              IfcDerivedUnitEnum.USERDEFINED)
            ' Mass ÷ area, used only for EmissioniCO2.
            Dim qbp As New IfcDerivedUnit(New List(Of IfcDerivedUnitElement)() From {
                        New IfcDerivedUnitElement(siUnit20, 1), New IfcDerivedUnitElement(siUnit16, -1)},
              IfcDerivedUnitEnum.USERDEFINED)
            ' Power ÷ (area × temperature), used only for the Ht property. Both exponents are -1,
            ' so area and temperature sit in the denominator.
            Dim qph As New IfcDerivedUnit(New List(Of IfcDerivedUnitElement)() From {
                        New IfcDerivedUnitElement(siUnit23, 1), New IfcDerivedUnitElement(siUnit16, -1),
                        New IfcDerivedUnitElement(siUnit11, -1)},
              IfcDerivedUnitEnum.USERDEFINED)

            ' smc is defined as 1 of siUnit10 and L as 0.001 of siUnit10. For example, 500 L
            ' equals 0.5 of siUnit10. smc labels the methane, GPL and biomass consumptions; L
            ' labels only the water consumption.
            Dim esmc As New IfcConversionBasedUnit(GeometryGym.Ifc.IfcUnitEnum.VOLUMEUNIT, "smc", New IfcMeasureWithUnit(New IfcInteger(1), siUnit10))
            Dim elt As New IfcConversionBasedUnit(GeometryGym.Ifc.IfcUnitEnum.VOLUMEUNIT, "L", New IfcMeasureWithUnit(New IfcReal(0.001), siUnit10))

            ' One monetary unit, labelled with the euro sign, serves every SpesaAnnua property
            ' written below.
            Dim euro As New IfcMonetaryUnit(site.Database, "€")

            ' The set is constructed with building, so it is bound to the building at creation and
            ' needs no separate attach step. The ep variable is reused later for the second set.
            Dim ep As IfcPropertySet = New IfcPropertySet(building, "FabbricatoDatiQuantitativi")
            ' These totals are outputs of dammiGeometrieTotali. Note that the call below passes
            ' sr_ before sl_, which differs from the order declared here.
            Dim sl_, sr_, vn_, vl_, vr_, sd_, sp_ As Double

            ' Arguments are matched by position. Swapping sr_ and sl_ here would swap the values
            ' written as SupRiscaldata and SupLorda, and also those written as SupCalpestabile and
            ' SupCoperta.
            dammiGeometrieTotali(sr_, sl_, vn_, vl_, vr_, sd_, sp_)

            ' Each quantity is written as an IfcReal tagged with the area or volume unit.
            ' SupCalpestabile reuses sr_, SupCoperta reuses sl_ and VolumeRiscaldato reuses vn_,
            ' so each pair always carries the same number.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "SupLorda", New IfcReal(sl_), siUnit16))
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "SupRiscaldata", New IfcReal(sr_), siUnit16))
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "SupCalpestabile", New IfcReal(sr_), siUnit16))
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "SupCoperta", New IfcReal(sl_), siUnit16))
            ' The gross volume comes from vl_. The net and heated volume properties both come from
            ' vn_.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "VolumeLordo", New IfcReal(vl_), siUnit10))
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "VolumeNetto", New IfcReal(vn_), siUnit10))
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "VolumeRiscaldato", New IfcReal(vn_), siUnit10))
            ' SupDisperdente takes sp_, the last output of dammiGeometrieTotali.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "SupDisperdente", New IfcReal(sp_), siUnit16))

            ' Reassigning ep starts the second set. The first set was bound to building when it
            ' was constructed, so its properties stay on the building even though the variable no
            ' longer refers to it. Every AddProperty from here to the end of the method goes into
            ' FabbricatoDatiEnergetici.
            ep = New IfcPropertySet(building, "FabbricatoDatiEnergetici")
            ' The calculation method is a fixed text value, not read from the computed data.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "MetodoDiCalcolo", New IfcText("A3")))

            ' The archive helper turns the overall class enum into its description text, which is
            ' written unchanged as ClasseEnergeticaComplessiva.
            Dim sPrestazione As String = TERMOLOG.Archivi.clCertificazione_Immagini_Legge90.E_CLASSE_GetDescriptionFromEnum(outTAILORED.Certificazione_Legge90.Classe)

            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ClasseEnergeticaComplessiva", New IfcText(sPrestazione)))


            ' sIp holds the text for one indicator at a time and is reused for winter and then
            ' summer.
            Dim sIp As String = ""

            ' Maps the three indicator levels to text. Any other enum value matches no Case, so
            ' sIp stays empty and an empty text property is still added.
            Select Case outTAILORED.Certificazione_Legge90.Indicatore_Fabbricato_Inverno

                Case TERMOLOG.Archivi.clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Alto
                    sIp = "ALTA"
                Case TERMOLOG.Archivi.clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
                    sIp = "BASSA"
                Case TERMOLOG.Archivi.clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Medio
                    sIp = "MEDIA"
            End Select
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "PrestazioneFabbricatoInvernale", New IfcText(sIp)))
            ' The reset is needed: without it, a summer indicator outside the three cases would
            ' keep the winter text instead of being written empty.
            sIp = ""

            Select Case outTAILORED.Certificazione_Legge90.Indicatore_Fabbricato_Estate

                Case TERMOLOG.Archivi.clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Alto
                    sIp = "ALTA"
                Case TERMOLOG.Archivi.clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso
                    sIp = "BASSA"
                Case TERMOLOG.Archivi.clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Medio
                    sIp = "MEDIA"
            End Select
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "PrestazioneFabbricatoEstiva", New IfcText(sIp)))

            ' ep_covente is a scratch variable, reassigned from outTAILORED before each property
            ' that uses it.
            Dim ep_covente As Double

            ep_covente = outTAILORED.Ep_invol_H
            ' EPH, EPC and EPW are written whatever the system flags below say. All three use the
            ' per-area unit eph. Their sources are Ep_invol_H, Ep_invol_C and Ep_invol_W.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPH", New IfcReal(ep_covente), eph))
            ep_covente = outTAILORED.Ep_invol_C
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPC", New IfcReal(ep_covente), eph))
            ep_covente = outTAILORED.Ep_invol_W
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPW", New IfcReal(ep_covente), eph))

            ' Each of the six service blocks below is skipped when its
            ' EdificioNonDotatoDiImpianto_..._2013 flag is true. In that case its properties are
            ' missing from the set, not written as zero. Inside a block, EP values use eph (per
            ' area), Qp values use eta (absolute energy), and efficiency and renewable share have
            ' no unit.
            If Not pDiagnosi.EdificioNonDotatoDiImpianto_RISC_2013 Then
                '------------------------------------------------------------------------
                '----------------RISCALDAMENTO---------------------------------------
                '--------------------------------------------------------------------------
                ep_covente = outTAILORED.Ep_H_nren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPHnren", New IfcReal(ep_covente), eph))
                ep_covente = outTAILORED.Ep_H_ren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPHren", New IfcReal(ep_covente), eph))
                ep_covente = outTAILORED.Ep_H_tot
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPHtot", New IfcReal(ep_covente), eph))

                ' Efficiency and renewable share are passed without a unit argument, so they are
                ' stored as plain reals.
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EfficienzaGlobaleStagionaleInvernale", New IfcReal(outTAILORED.Eta_g_H_tot)))
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QuotaRinnovabileH", New IfcReal(outTAILORED.QrH)))

                ep_covente = outTAILORED.Qp_H_nren
                ' The heating Qp values are absolute energies, so they take eta rather than eph.
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpHnren", New IfcReal(ep_covente), eta))
                ep_covente = outTAILORED.Qp_H_ren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpHren", New IfcReal(ep_covente), eta))
                ep_covente = outTAILORED.Qp_H_tot
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpHtot", New IfcReal(ep_covente), eta))


            End If

            ' The cooling block has the same layout as heating: three EP values, seasonal
            ' efficiency, renewable share and three Qp values, read from the _C fields.
            If Not pDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013 Then


                '-----------------COOLING----------------------------------------------
                '---------------------------------

                ep_covente = outTAILORED.Ep_C_nren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPCnren", New IfcReal(ep_covente), eph))
                ep_covente = outTAILORED.Ep_C_ren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPCren", New IfcReal(ep_covente), eph))
                ep_covente = outTAILORED.Ep_C_tot
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPCtot", New IfcReal(ep_covente), eph))
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EfficienzaGlobaleStagionaleEstiva", New IfcReal(outTAILORED.Eta_g_C_tot)))
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QuotaRinnovabileC", New IfcReal(outTAILORED.QrC)))

                ep_covente = outTAILORED.Qp_C_nren
                ' As in heating, the Qp triplet uses eta while the EP triplet above uses eph.
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpCnren", New IfcReal(ep_covente), eta))
                ep_covente = outTAILORED.Qp_C_ren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpCren", New IfcReal(ep_covente), eta))
                ep_covente = outTAILORED.Qp_C_tot
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpCtot", New IfcReal(ep_covente), eta))

            End If

            ' The hot-water block follows the heating layout, reading the _W fields and adding the
            ' ACS efficiency and renewable share.
            If Not pDiagnosi.EdificioNonDotatoDiImpianto_ACS_2013 Then
                '-------------------ACS-------------------------------------------
                '-------------------------------------------------------------

                ep_covente = outTAILORED.Ep_W_nren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPWnren", New IfcReal(ep_covente), eph))
                ep_covente = outTAILORED.Ep_W_ren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPWren", New IfcReal(ep_covente), eph))
                ep_covente = outTAILORED.Ep_W_tot
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPWtot", New IfcReal(ep_covente), eph))
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EfficienzaGlobaleStagionaleACS", New IfcReal(outTAILORED.Eta_g_W_tot)))
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QuotaRinnovabileACS", New IfcReal(outTAILORED.QrW)))

                ep_covente = outTAILORED.Qp_W_nren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpWnren", New IfcReal(ep_covente), eta))
                ep_covente = outTAILORED.Qp_W_ren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpWren", New IfcReal(ep_covente), eta))
                ep_covente = outTAILORED.Qp_W_tot
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpWtot", New IfcReal(ep_covente), eta))

            End If

            ' Ventilation writes no seasonal efficiency property, only the EP triplet, the
            ' renewable share and the Qp triplet.
            If Not pDiagnosi.EdificioNonDotatoDiImpianto_VENT_2013 Then


                '--------------------------------------------------------------------------
                '----------------Ventilazione---------------------------------------
                '--------------------------------------------------------------------------

                ep_covente = outTAILORED.Ep_V_nren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPVnren", New IfcReal(ep_covente), eph))
                ep_covente = outTAILORED.Ep_V_ren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPVren", New IfcReal(ep_covente), eph))
                ep_covente = outTAILORED.Ep_V_tot
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPVtot", New IfcReal(ep_covente), eph))
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QuotaRinnovabileV", New IfcReal(outTAILORED.QrV)))

                ep_covente = outTAILORED.Qp_V_nren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpVnren", New IfcReal(ep_covente), eta))
                ep_covente = outTAILORED.Qp_V_ren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpVren", New IfcReal(ep_covente), eta))
                ep_covente = outTAILORED.Qp_V_tot
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpVtot", New IfcReal(ep_covente), eta))

            End If

            ' Lighting, like ventilation, has no efficiency property. Its values come from the _L
            ' fields.
            If Not pDiagnosi.EdificioNonDotatoDiImpianto_ILL_2013 Then
                '-------------------ILUMINAZIONE ARTIFICIALE-------------------------------------------
                '-------------------------------------------------------------------------------------

                ep_covente = outTAILORED.Ep_L_nren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPLnren", New IfcReal(ep_covente), eph))
                ep_covente = outTAILORED.Ep_L_ren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPLren", New IfcReal(ep_covente), eph))
                ep_covente = outTAILORED.Ep_L_tot
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPLtot", New IfcReal(ep_covente), eph))
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QuotaRinnovabileL", New IfcReal(outTAILORED.QrL)))

                ep_covente = outTAILORED.Qp_L_nren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpLnren", New IfcReal(ep_covente), eta))
                ep_covente = outTAILORED.Qp_L_ren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpLren", New IfcReal(ep_covente), eta))
                ep_covente = outTAILORED.Qp_L_tot
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpLtot", New IfcReal(ep_covente), eta))

            End If
            ' Transport follows the ventilation and lighting layout, with the _T fields and no
            ' efficiency.
            If Not pDiagnosi.EdificioNonDotatoDiImpianto_TRA_2013 Then
                '-------------------TRASPORTO-------------------------------------------
                '-----------------------------------------------------------------------

                ep_covente = outTAILORED.Ep_T_nren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPTnren", New IfcReal(ep_covente), eph))
                ep_covente = outTAILORED.Ep_T_ren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPTren", New IfcReal(ep_covente), eph))
                ep_covente = outTAILORED.Ep_T_tot
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPTtot", New IfcReal(ep_covente), eph))
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QuotaRinnovabileT", New IfcReal(outTAILORED.QrT)))

                ep_covente = outTAILORED.Qp_T_nren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpTnren", New IfcReal(ep_covente), eta))
                ep_covente = outTAILORED.Qp_T_ren
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpTren", New IfcReal(ep_covente), eta))
                ep_covente = outTAILORED.Qp_T_tot
                ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpTtot", New IfcReal(ep_covente), eta))

            End If
            '--------------------------------------------------------------------------
            '----------------Prestazione globale---------------------------------------
            '--------------------------------------------------------------------------

            ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPGLnren", New IfcReal(outTAILORED.Ep_gl_nren), eph))
            ' The global figures sit outside every service check, so they are written even when
            ' all service flags are set. Like EPGLnren just above, they are read directly from
            ' outTAILORED instead of through ep_covente.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPGLren", New IfcReal(outTAILORED.Ep_gl_ren), eph))
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "EPGLtot", New IfcReal(outTAILORED.Ep_gl_tot), eph))
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "QuotaRinnovabileGL", New IfcReal(outTAILORED.Qrgl)))


            ' The global Qp values use eta, matching the per-service Qp properties.
            ep_covente = outTAILORED.Qp_gl_nren
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpGLnren", New IfcReal(ep_covente), eta))
            ep_covente = outTAILORED.Qp_gl_ren
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpGLren", New IfcReal(ep_covente), eta))
            ep_covente = outTAILORED.Qp_gl_tot
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "QpGLtot", New IfcReal(ep_covente), eta))
            ' CO2 emissions are the only property tagged with the mass-per-area unit qbp.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "EmissioniCO2", New IfcReal(outTAILORED.CO2_gl), qbp))

            ' YIE and the solar-area ratio are written without units.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "YIE", New IfcReal(outTAILORED.Yie)))
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "AsolEstSuAsuputile", New IfcReal(outTAILORED.ASolEst_ASupUtile)))
            ' Ht is read from the class field HprimoT_CER_RIF, not from outTAILORED, and is the
            ' only property with qph. IndicatorePrestazione likewise comes from the field
            ' indPrestazione.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "Ht", New IfcReal(HprimoT_CER_RIF), qph))
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "IndicatorePrestazione", New IfcReal(indPrestazione)))
            ' spesa and consumo are reused by every fuel query below. Each call receives the
            ' expense and the consumption for the requested category, or for a category and
            ' service pair.
            Dim spesa, consumo As Double
            ' dammiTotale gives the category total over all services. For the total both
            ' consumption and expense are written. The per-service queries that follow write only
            ' consumption, in the fixed order H, C, W, V, L, T.
            consumiComb.dammiTotale(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoElettrico", New IfcReal(consumo), eta))
            ' The electricity expense is tagged with the euro unit, and the consumption above with
            ' the energy unit eta.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "SpesaAnnuaElettrica", New IfcReal(spesa), euro))
            '-------------------------------------------
            '-------HEATING---------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H, spesa, consumo)
            ' Each per-service query refills spesa and consumo before the property is added. If a
            ' query raises an error it is skipped, so the previous service's values stay in the
            ' variables and are written under the new property name.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoElettricoH", New IfcReal(consumo), eta))

            '-------------------------------------------
            '-------COOLING---------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoElettricoC", New IfcReal(consumo), eta))
            '-------------------------------------------
            '-------ACS---------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoElettricoW", New IfcReal(consumo), eta))
            '-------------------------------------------
            '-------VENTILAZIONE------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoElettricoV", New IfcReal(consumo), eta))
            '-------------------------------------------
            '-------ILLUMINAZIONE-------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoElettricoL", New IfcReal(consumo), eta))
            '-------------------------------------------

            '-------------------------------------------
            '-------TRANSPORT---------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Energia_elettrica, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoElettricoT", New IfcReal(consumo), eta))
            '----------------------------------------
            '-------GAS methane---------------------------
            '----------------------------------------
            consumiComb.dammiTotale(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Gas_naturale, spesa, consumo)
            ' For methane the consumption uses the volume unit smc instead of eta. The
            ' total-then-per-service order is the same as for electricity.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoMetano", New IfcReal(consumo), esmc))
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "SpesaAnnuaMetano", New IfcReal(spesa), euro))
            '-------------------------------------------
            '-------HEATING---------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Gas_naturale, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H, spesa, consumo)
            ' Heating methane is queried for service H. Only consumo is written; the spesa
            ' returned here is not placed in the set.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoMetanoH", New IfcReal(consumo), esmc))

            '-------------------------------------------
            '-------COOLING---------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Gas_naturale, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoMetanoC", New IfcReal(consumo), esmc))
            '-------------------------------------------
            '-------ACS---------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Gas_naturale, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoMetanoW", New IfcReal(consumo), esmc))
            '-------------------------------------------
            '-------VENTILAZIONE------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Gas_naturale, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoMetanoV", New IfcReal(consumo), esmc))
            '-------------------------------------------
            '-------ILLUMINAZIONE-------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Gas_naturale, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoMetanoL", New IfcReal(consumo), esmc))
            '-------------------------------------------

            '-------------------------------------------
            '-------TRANSPORT---------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Gas_naturale, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoMetanoT", New IfcReal(consumo), esmc))
            '-------------------------------------------

            '-------------------------------------------
            '----------GPL--------           ----------------------
            '----------------------------------------
            consumiComb.dammiTotale(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.gpl, spesa, consumo)
            ' GPL consumption is also tagged with smc, the unit used for methane, and its expense
            ' with euro.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoGPL", New IfcReal(consumo), esmc))
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "SpesaAnnuaGPL", New IfcReal(spesa), euro))
            '-------------------------------------------
            '-------HEATING---------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.gpl, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H, spesa, consumo)
            ' The GPL per-service blocks repeat the methane pattern, differing only in the
            ' category passed to the query.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoGPLH", New IfcReal(consumo), esmc))
            '-------------------------------------------
            '-------COOLING---------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.gpl, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoGPLC", New IfcReal(consumo), esmc))
            '-------------------------------------------
            '-------ACS---------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.gpl, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoGPLW", New IfcReal(consumo), esmc))
            '-------------------------------------------
            '-------VENTILAZIONE------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.gpl, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoGPLV", New IfcReal(consumo), esmc))
            '-------------------------------------------
            '-------ILLUMINAZIONE-------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.gpl, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoGPLL", New IfcReal(consumo), esmc))
            '-------------------------------------------

            '-------------------------------------------
            '-------TRANSPORT---------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.gpl, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoGPLT", New IfcReal(consumo), esmc))
            '----------------------------------------
            '----------------------------------------
            '----------------------------------------
            '-------BIOMASSA---------------------------
            '----------------------------------------
            Dim consumoBio, SpesaBio As Double
            ' Biomass combines two categories. Solid results go into SpesaBio and consumoBio,
            ' liquid or gaseous results into spesa and consumo, and then the solid figures are
            ' added in. Example: a solid consumption of 2.0 and a liquid consumption of 3.5 give
            ' 5.5 written as ConsumoAnnuoBiomassa.
            consumiComb.dammiTotale(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida, SpesaBio, consumoBio)
            consumiComb.dammiTotale(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, spesa, consumo)
            ' These additions must come after both queries. The liquid query overwrites spesa and
            ' consumo, so adding first would lose the solid part.
            spesa += SpesaBio
            consumo += consumoBio

            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoBiomassa", New IfcReal(consumo), esmc))
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "SpesaAnnuaBiomassa", New IfcReal(spesa), euro))

            '-------------------------------------------
            '-------HEATING---------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H, SpesaBio, consumoBio)
            ' The per-service biomass values use the same two-query sum, reusing SpesaBio and
            ' consumoBio for the solid part of each service. Only the summed consumption is
            ' written for each service.
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H, spesa, consumo)
            spesa += SpesaBio
            consumo += consumoBio

            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoBiomassaH", New IfcReal(consumo), esmc))

            '-------------------------------------------
            '-------COOLING---------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C, SpesaBio, consumoBio)
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C, spesa, consumo)
            spesa += SpesaBio
            consumo += consumoBio

            ' For cooling, both categories are refetched before the sum, so the heating figures
            ' from the previous step are not carried into this total.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoBiomassaC", New IfcReal(consumo), esmc))
            '-------------------------------------------
            '-------ACS---------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W, SpesaBio, consumoBio)
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W, spesa, consumo)
            spesa += SpesaBio
            consumo += consumoBio
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoBiomassaW", New IfcReal(consumo), esmc))
            '-------------------------------------------
            '-------VENTILAZIONE------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V, SpesaBio, consumoBio)
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V, spesa, consumo)
            spesa += SpesaBio
            consumo += consumoBio
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoBiomassaV", New IfcReal(consumo), esmc))
            '-------------------------------------------
            '-------ILLUMINAZIONE-------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L, SpesaBio, consumoBio)
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L, spesa, consumo)
            spesa += SpesaBio
            consumo += consumoBio
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoBiomassaL", New IfcReal(consumo), esmc))

            '-------------------------------------------

            '-------------------------------------------
            '-------TRANSPORT---------------------------
            '----------------------------------------

            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_solida, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T, SpesaBio, consumoBio)
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T, spesa, consumo)
            spesa += SpesaBio
            consumo += consumoBio

            ' Transport is the last biomass service. Like the others, it is the sum of the solid
            ' and liquid-or-gaseous consumption, tagged with smc.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoBiomassaT", New IfcReal(consumo), esmc))

            '-------------------------------------------
            '-------TELERISCALDAMENTO----------
            '----------------------------------------
            consumiComb.dammiTotale(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.teleriscaldamento, spesa, consumo)
            ' District heating goes back to the energy unit eta, with an expense in euro for the
            ' total only.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoTeleriscaldamento", New IfcReal(consumo), eta))
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "SpesaAnnuaTeleriscaldamento", New IfcReal(spesa), euro))

            '-------------------------------------------
            '-------HEATING---------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.teleriscaldamento, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.H, spesa, consumo)
            ' The district-heating per-service queries follow the electricity pattern for services
            ' H to T and write only consumption.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoTeleriscaldamentoH", New IfcReal(consumo), eta))
            '-------------------------------------------
            '-------COOLING---------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.teleriscaldamento, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.C, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoTeleriscaldamentoC", New IfcReal(consumo), eta))
            '-------------------------------------------
            '-------ACS---------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.teleriscaldamento, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.W, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoTeleriscaldamentoW", New IfcReal(consumo), eta))
            '-------------------------------------------
            '-------VENTILAZIONE------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.teleriscaldamento, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.V, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoTeleriscaldamentoV", New IfcReal(consumo), eta))
            '-------------------------------------------
            '-------ILLUMINAZIONE-------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.teleriscaldamento, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.L, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoTeleriscaldamentoL", New IfcReal(consumo), eta))
            '-------------------------------------------

            '-------------------------------------------
            '-------TRANSPORT---------------------------
            '----------------------------------------
            consumiComb.dammiCostoEConsumoCombPerServizio(TERMOLOG.Archivi.clCombustibile.E_CATEGORIA.teleriscaldamento, TERMOLOG.Archivi.clDati.E_SINGOLO_SERVIZIO.T, spesa, consumo)
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoTeleriscaldamentoT", New IfcReal(consumo), eta))

            '----------------------------------------
            '-------DOMANDA IDRICA
            Dim nacque As Double = outTAILORED.Qhw / 3.6 / (1.162 * (40.0 - TERMOLOG.Archivi.Edificio.clZonaRiscaldata_11300.tetaO(ProgettoCorrente)))
            ' The water quantity is the only property tagged with the litre unit elt.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "ConsumoAnnuoIdrico", New IfcReal(nacque), elt))
            ' The water expense is always written as 0 in euro; no cost source is queried for it.
            ep.AddProperty(New IfcPropertySingleValue(building.Database, "SpesaAnnuaIdrica", New IfcReal(0), euro))
        End If

        ' building is returned whether or not the certification branch ran, and even when
        ' statements above failed and were skipped, so callers cannot tell from the result which
        ' properties were added.
        Return building

    End Function

End Class
