' Works out, for each work in a certificate scenario, the highest eligible expense allowed under
' the MiTE decree, and bundles the results with an optional warning text. ValutaMassimaliMiTE
' first builds two area totals from the zones of the superbonus property units: one grand total,
' and one per active heating system in the current state. It then walks the scenario's works in a
' fixed type order. Each work's cap is the category's specific cost times a quantity that depends
' on the work type: area, generator power, solar collector area or the superbonus area. Works
' whose decree category is unset or unknown leave the cap empty and raise one shared warning.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Impianto
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Utenze
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.EPBD.VersioneTRE
Imports TERMOLOG.Archivi.EPBD.VersioneDUE
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Archivi.EPBD

Namespace Global.TERMOLOG.Archivi.Certificazione

    Partial Public Module helperValutazioneMassimali

#Region "WordProcessor"

        ''' <summary>
        ''' Warning text for works whose cost was left at zero; the function below does not use it.
        ''' </summary>
        Public Const Warning_InterventoSenzaCosto As String = "Non è possibile mostrare tutti gli interventi perché nel menu Interventi hai lasciato dei costi di intervento pari a 0€." & vbNewLine & "Rivedi il computo d’intervento, riesegui il calcolo e poi rilancia le verifiche per aggiornare la sezione Massimali di spesa."

        Public Const Warning_ProgettoSenzaInterventi As String = "Non è possibile mostrare gli interventi perché nel menu Relazione nella sezione «Dettagli e costi degli interventi» non hai specificato quali lavorazioni sono state effettuate e i relativi costi di intervento." & vbNewLine & "Completa le informazioni, riesegui il calcolo e poi rilancia le verifiche per aggiornare la sezione Massimali di spesa."

        ''' <summary>
        ''' Format string: {0} is inserted before the phrase about leaving a cost at 0€, and {1}
        ''' follows the colon, so callers are expected to pass the place in the menus and the list
        ''' of affected items.
        ''' </summary>
        Public Const Warning_ProgettoSenzaCosto As String = "Non è possibile mostrare tutti gli interventi perché {0} hai lasciato pari a 0€ il costo di:{1}" & vbNewLine & vbNewLine & "Completa le informazioni, riesegui il calcolo e poi rilancia le verifiche per aggiornare la sezione Massimali di spesa."

        Public Const Warning_ProgettoSenzaGeneratori As String = "Non è possibile mostrare gli interventi relativi all’impianto perché nel menu Generatori non hai specificato quale generatore è oggetto di intervento." & vbNewLine & "Completa le informazioni, riesegui il calcolo e poi rilancia le verifiche per aggiornare la sezione Massimali di spesa."

        ''' <summary>
        ''' Returns a ValutazioneMassimaliMiTE whose MassimaliIntervento list holds one entry per
        ''' evaluated work, in type order. District-heating generator works are left out unless the
        ''' work is on the driving generator.
        ''' </summary>
        Public Function ValutaMassimaliMiTE(ByVal scenario As Certificazione.Scenario, ByVal collezionezone As Archivi.Edificio.clCollezione_ZoneRiscaldate) As ValutazioneMassimaliMiTE
            ' Any runtime error, such as a failed lookup or file load, moves on to the next
            ' statement, so the result can come back partly filled instead of raising an
            ' exception.
            On Error Resume Next

            Dim valutazione As New ValutazioneMassimaliMiTE

            ' With MiTE costs turned off in the project, the result is empty and has no warning.
            If ClGlobal.prog.CostiMiTE = False Then
                Return valutazione
            End If

            ' Total useful area of every zone belonging to a superbonus unit; only the BACS case
            ' below uses it.
            Dim SuperficieTotaleIsolamentoVertExt_onlysuperbonus As Double
            For Each UI In ClGlobal.edificio.UnitàImmobiliariSuperbonus
                For Each z In collezionezone.Get_Zone_DiUI(UI.GUID)
                    SuperficieTotaleIsolamentoVertExt_onlysuperbonus += z.SupUtile
                Next
            Next

            ' Maps each active heating system GUID in the current state to the useful area of the
            ' superbonus units that use it. For example, two units of 80 and 70 served by one
            ' system give 150. Generator works read it through centrale.GUID_SI_H for the
            ' additional cap.
            Dim zr As New Dictionary(Of String, Single)
            For Each si_h In ClGlobal.edificio.Get_SistemiImpiantistici_H_Attivi("STATODIFATTO")
                Dim volumereso As Single = 0
                For Each UI In ClGlobal.edificio.UnitàImmobiliariSuperbonus
                    If UI.Get_Utilizza_Un_SI_H(collezionezone, si_h.GUID, "STATODIFATTO") Then
                        For Each z In collezionezone.Get_Zone_DiUI(UI.GUID)
                            volumereso += z.SupUtile
                        Next
                    End If
                Next

                zr.Add(si_h.GUID, volumereso)
            Next

            Dim ForzareCategoriaMiTE = False

            Dim somma_area_chiusure_interventi As Single
            ' Sorts the works by the position of their type in TIPO_SOSTITUZIONE_Ordinati. A type
            ' missing from that array gets index -1 and comes first, and works of the same type
            ' keep their scenario order because OrderBy is stable.
            For Each sost In scenario.Sostituzioni.OrderBy(Function(x) Array.IndexOf(TERMOLOG.Archivi.Certificazione.Sostituzione.TIPO_SOSTITUZIONE_Ordinati, x.Tipo))

                ' categoria is Nothing when the work's decree category is not in the project's
                ' list; every branch checks this before using it.
                Dim categoria = ClGlobal.prog.CategorieDecretoMiTE.Find(sost.CostoIntervento.CategoriaMiTE)

                ' The entry carries category, GUID, description and declared cost even when no cap
                ' can be computed.
                Dim m As New MassimaleInterventoMiTE
                m.Categoria = sost.CostoIntervento.CategoriaMiTE
                m.GUID = sost.GUID
                m.Intervento = sost.TestoSostituzione
                m.Costo = sost.CostoIntervento.CostoMiTE

                Select Case sost.Tipo
                    Case TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
#Region "ok"
                        ' Only roofs, walls, floors, ceilings, ground-facing structures and
                        ' windows get a cap. Any other structure type leaves the Select with
                        ' CategoriaRichiesta False, but is still added to the list.
                        If sost.TipoStruttura <> TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA And sost.TipoStruttura <> TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PARETE And sost.TipoStruttura <> TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO And sost.TipoStruttura <> TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO And sost.TipoStruttura <> TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO Then
                            'pavimento verso garage/cantina etc

                            If sost.TipoStruttura <> TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA Then
                                Exit Select
                            End If
                        End If

                        m.CategoriaRichiesta = True

                        ' Setting the flag does not stop the loop. The entry is still added
                        ' without a SpesaMassima, and a single flag covers every work in the
                        ' scenario.
                        If sost.CostoIntervento.CategoriaMiTE = TERMOLOG.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.NC Or categoria Is Nothing Then
                            ForzareCategoriaMiTE = True
                        Else
                            ' Area-based cap: a specific cost of 200 on an area of 50 gives 10000.
                            m.SpesaMassima = categoria.SpesaSpecifica * sost.Area
                        End If
#End Region
                    ' Closures and structures toward unheated zones use the same area-based rule
                    ' as opaque structures.
                    Case TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE, TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA_ZNR
                        'OK
#Region "ok"
                        m.CategoriaRichiesta = True
                        If sost.CostoIntervento.CategoriaMiTE = TERMOLOG.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.NC Or categoria Is Nothing Then
                            ForzareCategoriaMiTE = True
                        Else
                            m.SpesaMassima = categoria.SpesaSpecifica * sost.Area
                        End If
#End Region
                    ' Shading devices are also capped by specific cost times area.
                    Case TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE
                        'ok
#Region "ok"
                        m.CategoriaRichiesta = True
                        If sost.CostoIntervento.CategoriaMiTE = TERMOLOG.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.NC Or categoria Is Nothing Then
                            ForzareCategoriaMiTE = True
                        Else
                            m.SpesaMassima = categoria.SpesaSpecifica * sost.Area
                        End If
#End Region
                    Case TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_GENERATORE
#Region "generatore sia bollitore che sostituzione dei soli corpi scaldanti nel caso di teleriscaldamento deve o meno passare di qua a delta bonus"
                        Dim centrale As cl_CentraleTermica
                        ' A work whose new central cannot be found still produces an entry, with
                        ' no category requirement and no cap.
                        centrale = ClGlobal.edificio.CentraliTermiche.Find(sost.GUIDCentraleNuova)
                        If centrale IsNot Nothing Then

                            ' Continue For skips the Add below, so this work does not appear in
                            ' the list at all, unlike an Exit Select.
                            If centrale.Teleriscaldamento(False) Then
                                If scenario.ValutazioneDetrazioni.DatiInput.InterventoSuGeneratoreTrainante = False Then
                                    'se il generatore è quello finale ed è soggetto allemso intervento gestisco la cosa con D/A in caso contrario con B1 

                                    Continue For

                                End If

                            End If

                            ' A central serving only domestic hot water gets the specific cost as
                            ' a flat cap, not scaled by power or area.
                            If centrale.Serve_SoloW Then
                                m.CategoriaRichiesta = True
                                If sost.CostoIntervento.CategoriaMiTE = TERMOLOG.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.NC Or categoria Is Nothing Then
                                    ForzareCategoriaMiTE = True
                                Else
                                    m.SpesaMassima = categoria.SpesaSpecifica
                                End If
                            End If

                            ' If a central is both hot-water-only and heating, this branch runs
                            ' afterwards and overwrites the flat cap.
                            If centrale.Serve_H Then
                                m.CategoriaRichiesta = True
                                If sost.CostoIntervento.CategoriaMiTE = TERMOLOG.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.NC Or categoria Is Nothing Then
                                    ForzareCategoriaMiTE = True
                                Else

                                    ' Generator input is loaded from file only when it has not
                                    ' been loaded yet.
                                    If centrale.generatori_XML Is Nothing Then
                                        centrale.Carica_INPUT_Generatori(ClGlobal.edificio, ClGlobal.prog, ClGlobal.folderTemp, connection:=Nothing)
                                    End If
                                    Dim pn As Double = 0
                                    ' When pdcmod is True, only the two heat-pump categories add
                                    ' to the power sum. Otherwise the nominal power of every
                                    ' generator counts.
                                    Dim pdcmod = centrale(False)
                                    For Each gen In centrale.generatori_XML

                                        If pdcmod Then
                                            If gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO Or
                                            gen.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                                                pn += gen.Pn(False, False)
                                            End If
                                        Else
                                            pn += gen.Pn(False, False)
                                        End If

                                    Next

                                    ' Power-based cap: a specific cost of 1000 with generators of
                                    ' 15 and 9 (pn 24) gives 24000.
                                    m.SpesaMassima = categoria.SpesaSpecifica * pn

                                    ' An additional amount per unit of served area applies only to
                                    ' categories that declare it.
                                    If categoria.HaSpesaAggiuntiva Then

                                        somma_area_chiusure_interventi = 0
                                        If centrale.Serve_H Then

                                            ' This total is declared outside the loop and is
                                            ' cleared for each generator work, so each work's
                                            ' extra cap uses only the area of its own central.
                                            somma_area_chiusure_interventi += zr(centrale.GUID_SI_H)
                                        End If

                                        ' Continuing the example, an additional cost of 20 on the
                                        ' 150 served area adds 3000, so the cap becomes 27000. If
                                        ' the system is missing from zr, the lookup fails, the sum
                                        ' stays 0 and nothing is added.
                                        m.SpesaMassima += categoria.SpesaSpecificaAggiuntiva * somma_area_chiusure_interventi


                                    End If

                                End If
                            End If


                        End If
#End Region

                    Case TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_SOLARETERMICO_FOTOVOLTAICO
#Region "ok"
                        'Il Massimale è Pari al valore della categoria moltiplicato la superficie finale installata:  la superficie finale è data dalla DTR BRALEREX Solare
                        If sost.isSolareTermico AndAlso Not String.IsNullOrEmpty(sost.GUIDSolareTermico) Then
                            m.CategoriaRichiesta = True
                            If sost.CostoIntervento.CategoriaMiTE = TERMOLOG.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.NC Or categoria Is Nothing Then
                                ForzareCategoriaMiTE = True
                            Else
                                Dim solaretermico = ClGlobal.edificio.SolariTermici.Find(sost.GUIDSolareTermico)
                                ' The solar data is reloaded from its file in the temp folder so
                                ' that the area used is the one the solar calculation produced.
                                Dim sol As New Solare.clSolare(solaretermico.nomeFileSlrX(ClGlobal.folderTemp), "", ClGlobal.folderTemp, False, False, False, True)
                                sol.Carica(True)

                                Dim area_solare_finale As Double = 0
                                ' When the solar input asks for the minimum necessary area, that
                                ' value replaces the total collector area.
                                If sol.boolCalcolaAreaMinimaNecessaria Then
                                    area_solare_finale = sol.AreaINPUT_o_MinimaNecessaria
                                Else
                                    area_solare_finale = sol.AreaTotaleCaptazione
                                End If

                                ' For example, a specific cost of 800 on 6 of collector area gives
                                ' 4800.
                                m.SpesaMassima = categoria.SpesaSpecifica * area_solare_finale

                            End If

                        End If

#End Region

                    Case TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_BACS
                        'ok
#Region "ok"
                        ' Building automation is capped on the whole superbonus useful area, not
                        ' on the area of the served rooms alone.
                        m.CategoriaRichiesta = True
                        If sost.CostoIntervento.CategoriaMiTE = TERMOLOG.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE.NC Or categoria Is Nothing Then
                            ForzareCategoriaMiTE = True
                        Else
                            'l'impianto di termoregolazione e automazione utilizza la superficie utile Shu dei vani serviti
                            'viene valutata la superficie utile di tutti i vani serviti
                            'Costi Specifici Tabella B3
                            m.SpesaMassima = categoria.SpesaSpecifica * SuperficieTotaleIsolamentoVertExt_onlysuperbonus
                        End If
#End Region

                    ' Other work types are added with only the fields set above, with no category
                    ' requirement and no cap.
                    Case Else
                End Select

                ' Every work that reaches this line is added, whether or not a cap was computed.
                valutazione.MassimaliIntervento.Add(m)

            Next

            If ForzareCategoriaMiTE Then

                ' The warning is this fixed inline text, not one of the constants above, and it is
                ' set once however many works lack a category.
                valutazione.Warning = "Non è possibile mostrare tutti gli interventi perché nel menu Interventi hai lasciato dei costi specifici per il Decreto MiTE non compilati ." & vbNewLine & "Rivedi il computo d’intervento, riesegui il calcolo e poi rilancia le verifiche per aggiornare la sezione Massimali di spesa."

            End If

            Return valutazione
        End Function

#End Region

    End Module

End Namespace
