' Decides whether a building unit's project counts as a driving intervention for the asseverazione
' printout. trainanteGeneratorePrg scans the as-is state ("STATODIFATTO") of active thermal plants
' and solar thermal systems. It links each one to the unit's heated zones through active heating
' and hot-water branches that share its system GUID. Along the way it records whether fossil or
' electric generators, hot water or solar reach those zones. These flags, the scenario's deduction
' inputs and the project's interventions then go through an ordered chain of exclusions and
' acceptances that yields the Boolean.
Imports Syncfusion.Grid.GridHelperClasses
Imports Syncfusion.Windows.Forms.Grid
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting
Imports WW.Cad.Drawing
Imports Syncfusion.DataSource
Imports WW.Cad.Svg
Imports System.Drawing.Drawing2D
Imports Syncfusion.PdfViewer.Base
Imports Syncfusion.Drawing
Imports System.Web.UI.WebControls
Imports System.Web
Imports System.Drawing.Imaging


Partial Public Class clStampaAsseverazione


    Private Function trainanteGeneratorePrg(ByVal pScenarioSelezionatoDallUtente As Global.TERMOLOG.Archivi.Certificazione.Scenario, ByVal guidUI As String, ByVal zoneriscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate) As Boolean

        Dim publCondominioFlag As Boolean = pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiInput.Condominio
        Dim boolAutonomoRisc As Boolean = pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiInput.Autonomo
        Dim boolAutonomoACS As Boolean = pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiInput.AutonomoW

        Dim presenzaACS As Boolean = False
        Dim found_Trainante As Boolean = False
        Dim found_Subalterno As Boolean = False
        Dim boolSolarePresente As Boolean = False
        Dim boolServizio_Sostituito As Boolean = False
        Dim strZoneRiepilogo_Trainanti As New List(Of String)

        ' Only the zones of unit guidUI are examined, so other zones in the collection never
        ' affect the flags.
        Dim zoneriscaldateCalcolate = zoneriscaldate.Get_Zone_DiUI(guidUI)

        ' Every flag starts False and is only ever set, never reset. A match in any plant and zone
        ' pair therefore persists through the rest of the scan.
        For Each ccH As Archivi.cl_CentraleTermica In Archivi.ClGlobal.edificio.Get_CentraliTermiche_Attive(Archivi.ClGlobal.prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Nothing)

            For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In zoneriscaldateCalcolate

                If ccH.Serve_H Then

                    'controllo che serva zona riscaldata
                    For Each rrH As Archivi.cl_Ramificazione_H In zr.Get_Ramificazioni_H_Attive("STATODIFATTO")
                        ' A plant serves a zone only when an active branch carries the same system
                        ' GUID as the plant's heating side.
                        If rrH.boolAttiva_2013 AndAlso rrH.GUID_SI = ccH.GUID_SI_H Then 'il boiler è collegato alla ramificazione

                            'controllo se è sostituita la caldaia e lo scaldacqua
                            For ZZ As Integer = 0 To ccH.generatori_XML.Count - 1
                                ' A fossil generator sets found_Trainante and an electric one sets
                                ' found_Subalterno. The generator loop stops early once both are
                                ' known.
                                If ccH.generatori_DB(ZZ).Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then found_Trainante = True
                                If ccH.generatori_DB(ZZ).Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then found_Subalterno = True
                                'o è una caldaia tradievlarix o uno scalda acqua elettrico
                                If found_Trainante AndAlso found_Subalterno Then Exit For
                            Next
                            ' This Exit For leaves only the branch loop. The zone and plant loops
                            ' keep running and may still set presenzaACS below.
                            If found_Trainante AndAlso found_Subalterno Then Exit For

                        End If
                    Next

                End If

                If ccH.Serve_W Then
                    ' Continue For here moves to the next zone, not the next branch. Zones without
                    ' domestic hot water therefore add nothing on the hot-water side, after their
                    ' heating side has already been checked.
                    If zr.boolACSassente Then Continue For

                    'controllo che serva zona riscaldata
                    For Each rrW As Archivi.cl_Ramificazione_W In zr.Get_Ramificazioni_W_Attive("STATODIFATTO")
                        If rrW.boolAttiva_2013 AndAlso rrW.GUID_SI = ccH.GUID_SI_W Then 'il boiler è collegato alla ramificazione
                            ' presenzaACS records that at least one hot-water branch of the unit
                            ' is served by an as-is plant. The hot-water replacement condition
                            ' later requires it.
                            presenzaACS = True

                            'controllo se è sostituita la caldaia e lo scaldacqua
                            For ZZ As Integer = 0 To ccH.generatori_XML.Count - 1
                                If ccH.generatori_DB(ZZ).Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE Then found_Trainante = True
                                If ccH.generatori_DB(ZZ).Categoria = Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA Then found_Subalterno = True
                                'o è una caldaia tradievlarix o uno scalda acqua elettrico
                                If found_Trainante AndAlso found_Subalterno Then Exit For
                            Next
                            If found_Trainante AndAlso found_Subalterno Then Exit For

                        End If
                    Next

                End If

            Next

        Next

        ' Solar systems are matched to zones the same way as plants, through branch system GUIDs.
        If Archivi.ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO").Count > 0 Then

            For Each st As Archivi.cl_SolareTermico In Archivi.ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")

                For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In zoneriscaldateCalcolate

                    If st.boolServoH Then
                        'SIAMO IN PRESENZA DI SOLARE CHE FA ABBATTIMENTO SU ZONE RISCALDATE
                        'controllo che serva zona riscaldata

                        For Each rrH As Archivi.cl_Ramificazione_H In zr.Get_Ramificazioni_H_Attive("STATODIFATTO")
                            If rrH.boolAttiva_2013 AndAlso rrH.GUID_SI = st.GUID_SI_H Then 'il boiler è collegato alla ramificazione

                                ' Only a heating match sets boolServizio_Sostituito. Since a
                                ' hot-water-only match sets just boolSolarePresente, the final
                                ' fallback effectively requires solar linked to heating.
                                boolSolarePresente = True
                                boolServizio_Sostituito = True
                                Exit For

                            End If
                        Next

                    End If

                    If st.boolServoW Then
                        'SIAMO IN PRESENZA DI SOLARE CHE FA ABBATTIMENTO SU zone w
                        'controllo che serva zona riscaldata
                        If zr.boolACSassente Then Continue For
                        ' As with plants, the hot-water-absent check above continues the zone
                        ' loop, so zones without hot water are skipped.
                        For Each rrW As Archivi.cl_Ramificazione_W In zr.Get_Ramificazioni_W_Attive("STATODIFATTO")
                            If rrW.boolAttiva_2013 AndAlso rrW.GUID_SI = st.GUID_SI_W Then 'il boiler è collegato alla ramificazione
                                boolSolarePresente = True
                                Exit For

                            End If
                        Next
                    End If

                Next

            Next
        End If

        ' The checks run in order and the first match decides. An electric generator in a mountain
        ' municipality under EU infringement excludes the unit whatever else the project does.
        If found_Subalterno AndAlso pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiInput.ComuneMontano AndAlso pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiInput.ComuneSoggettoAdInfrazione Then
            'COMUNI MONTANI SOGGETTI AD INFRAZIONE UE NON TRASFORMO AZIONE SE LO SCALDACQUA E' SOSTITUITO 
            Return False
        ElseIf found_Trainante AndAlso Not publCondominioFlag AndAlso pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiInput.ComuneMontano AndAlso (pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiInput.ComuneSoggettoAdInfrazione OrElse (pScenarioSelezionatoDallUtente.ValutazioneDetrazioni.DatiInput.AreaNonMetanizzata = False)) Then
            Return False
        ElseIf Archivi.ClGlobal.prog.InterventiProgetto.TrasformazioneCentralizzato Then

            ' Conversion to a centralized system is accepted without looking at the collected
            ' generator or solar flags.
            Return True

        Else

            ' The autonomy test only bites for condominiums. With Condominio True and Autonomo
            ' True, Not True OrElse Not True is False, so heating replacement alone does not
            ' qualify; outside a condominium the test is always True. Hot-water replacement
            ' additionally needs presenzaACS.
            If (Archivi.ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento AndAlso (Not publCondominioFlag OrElse Not boolAutonomoRisc)) OrElse
                        (Archivi.ClGlobal.prog.InterventiProgetto.SostituzioneImpiantoACS AndAlso presenzaACS AndAlso (Not publCondominioFlag OrElse Not boolAutonomoACS)) Then

                Return True 'trasforma compatibile

            Else

                ' In the last fallback, solar thermal serving the unit's heating qualifies under
                ' the same condominium rule as heating replacement. For example, a non-condominium
                ' unit with solar on a heating branch returns True.
                Return boolSolarePresente AndAlso boolServizio_Sostituito AndAlso (Not publCondominioFlag OrElse Not boolAutonomoRisc) 'compatibile sol 11/08/2014


            End If

        End If


    End Function

End Class
