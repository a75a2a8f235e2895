' Partial user control whose shown part sums heat-exchange figures of a building's dispersions,
' grouped by structure type. The shared function walks a dispersion collection once, resolves each
' entry's structure through the global project, classifies it by its type string, and adds into
' three parallel seven-slot lists keyed "Coefficiente H", "Ponti termici associati" and "Limite".
' Slots are 0 Parete, 1 Pavimento, 2 Soffitto and Copertura together, 3 Porta, 4 Serramento, 5
' unassociated Ponte termico, and 6 Stru. vs terreno. It reads the shared state
' Archivi.ClGlobal.prog and folderTemp and modifies none of it.
Partial Public Class ctrDISPERSIONI_Fabbisogno
    Inherits System.Windows.Forms.UserControl

    Public Shared Function CalcolaScambioTermicoPerStruttura(dispersioni As Archivi.Edificio.clCollezioneDispersioni_11300, soloOggettoIntervento As Boolean) As Dictionary(Of String, List(Of Double?))
        Try
            Dim datiOverview As New Dictionary(Of String, List(Of Double?))
            ' Slot 5 starts as Nothing and no branch ever adds to it, so it stays Nothing. Bridges
            ' that have a GUIDStrutturaAssociata are never summed in a slot of their own; any of
            ' them are added through the branch of the dispersion they point to.
            datiOverview.Add("Ponti termici associati", New List(Of Double?) From {0, 0, 0, 0, 0, Nothing, 0})
            datiOverview.Add("Coefficiente H", New List(Of Double?) From {0, 0, 0, 0, 0, 0, 0})
            ' Every limit starts as Nothing, meaning no structure of that slot had densita > 0.
            ' Nullable addition with Nothing yields Nothing, so each branch sets its slot to 0
            ' before its first addition.
            datiOverview.Add("Limite", New List(Of Double?) From {Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing})

            For Each Dispersione In dispersioni
                With Dispersione
                    ' The third argument is False. The structure found here decides both the
                    ' filter below and the type string used by the Select.
                    Dim struttura = Archivi.ClGlobal.prog.IstanzaProprieta.RecuperaStruttura(.tipoStrutt, .IDStruttura, False)
                    ' When soloOggettoIntervento is True, dispersions whose structure has
                    ' boolxHprimoT False add nothing to any list. The linked-bridge searches below
                    ' still scan the whole collection.
                    If soloOggettoIntervento AndAlso Not struttura.boolxHprimoT Then Continue For

                    Dim TipoDispersione As String = ""
                    TipoDispersione = Archivi.clProprietaProgetto.Stringa_TipologiaStruttura(struttura)

                    ' A limit term is added only when this value is strictly positive. H is summed
                    ' whatever its value.
                    Dim densita As Double = .OutINV.btrx_Risc_2013

                    ' A fresh instance is built for each dispersion. Verso and the relation call
                    ' are set up before the branch assigns CategoriaStruttura and asks for the
                    ' limit value.
                    Dim ULimite_Comune As New Archivi.ULimiteStruttura(Archivi.ClGlobal.folderTemp)
                    ULimite_Comune.Verso = Archivi.ClGlobal.VERSO_DaStringaAEnum(.Verso)
                    ULimite_Comune.E_UnaStruttura_Relazione(Archivi.ClGlobal.prog, Archivi.ClGlobal.prog.DataDIA, "")

                    ' A type string that matches no case adds nothing to any list.
                    Select Case TipoDispersione
                        Case "Parete"
                            datiOverview("Coefficiente H")(0) += .OutINV.H_Risc(0)
                            ULimite_Comune.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
                            If (densita > 0) Then
                                If Not datiOverview("Limite")(0).HasValue Then datiOverview("Limite")(0) = 0
                                ' The limit is area-weighted. Walls of 20 and 10 area with a limit
                                ' value of 0.3 each give 6 + 3 = 9 in slot 0.
                                datiOverview("Limite")(0) += .AreaNetta * ULimite_Comune.CalcolaULimite_Struttura(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                            End If

                            ' The search runs only when this dispersion itself has a non-empty
                            ' GUIDStrutturaAssociata. It then adds the H of every entry whose
                            ' GUIDStrutturaAssociata equals this dispersion's GUIDDispersione,
                            ' including entries skipped by the filter above.
                            If Not String.IsNullOrEmpty(.GUIDStrutturaAssociata) Then
                                For Each Ponte In dispersioni.Where(Function(n) n.GUIDStrutturaAssociata = .GUIDDispersione)
                                    datiOverview("Ponti termici associati")(0) += Ponte.OutINV.H_Risc(0)
                                Next
                            End If
                        Case "Pavimento"
                            datiOverview("Coefficiente H")(1) += .OutINV.H_Risc(0)
                            ULimite_Comune.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
                            If (densita > 0) Then
                                If Not datiOverview("Limite")(1).HasValue Then datiOverview("Limite")(1) = 0
                                datiOverview("Limite")(1) += .AreaNetta * ULimite_Comune.CalcolaULimite_Struttura(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                            End If


                            If Not String.IsNullOrEmpty(.GUIDStrutturaAssociata) Then
                                For Each Dispersione_Collegata In dispersioni.Where(Function(n) n.GUIDStrutturaAssociata = .GUIDDispersione)
                                    datiOverview("Ponti termici associati")(1) += Dispersione_Collegata.OutINV.H_Risc(0)
                                Next
                            End If
                        ' Soffitto and Copertura both write slot 2, so that slot holds their
                        ' combined H, limit and bridge sums.
                        Case "Soffitto"
                            datiOverview("Coefficiente H")(2) += .OutINV.H_Risc(0)
                            ULimite_Comune.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
                            If (densita > 0) Then
                                If Not datiOverview("Limite")(2).HasValue Then datiOverview("Limite")(2) = 0
                                datiOverview("Limite")(2) += .AreaNetta * ULimite_Comune.CalcolaULimite_Struttura(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                            End If


                            If Not String.IsNullOrEmpty(.GUIDStrutturaAssociata) Then
                                For Each Dispersione_Collegata In dispersioni.Where(Function(n) n.GUIDStrutturaAssociata = .GUIDDispersione)
                                    datiOverview("Ponti termici associati")(2) += Dispersione_Collegata.OutINV.H_Risc(0)
                                Next
                            End If
                        Case "Copertura"
                            datiOverview("Coefficiente H")(2) += .OutINV.H_Risc(0)
                            ULimite_Comune.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Copertura
                            If (densita > 0) Then
                                If Not datiOverview("Limite")(2).HasValue Then datiOverview("Limite")(2) = 0
                                datiOverview("Limite")(2) += .AreaNetta * ULimite_Comune.CalcolaULimite_Struttura(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                            End If


                            If Not String.IsNullOrEmpty(.GUIDStrutturaAssociata) Then
                                For Each Dispersione_Collegata In dispersioni.Where(Function(n) n.GUIDStrutturaAssociata = .GUIDDispersione)
                                    datiOverview("Ponti termici associati")(2) += Dispersione_Collegata.OutINV.H_Risc(0)
                                Next
                            End If
                        Case "Porta"
                            datiOverview("Coefficiente H")(3) += .OutINV.H_Risc(0)
                            ULimite_Comune.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Porta
                            If (densita > 0) Then
                                If Not datiOverview("Limite")(3).HasValue Then datiOverview("Limite")(3) = 0
                                datiOverview("Limite")(3) += .AreaNetta * ULimite_Comune.CalcolaULimite_Struttura(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                            End If


                            If Not String.IsNullOrEmpty(.GUIDStrutturaAssociata) Then
                                For Each Dispersione_Collegata In dispersioni.Where(Function(n) n.GUIDStrutturaAssociata = .GUIDDispersione)
                                    datiOverview("Ponti termici associati")(3) += Dispersione_Collegata.OutINV.H_Risc(0)
                                Next
                            End If
                        ' No CategoriaStruttura is assigned here. The limit comes from
                        ' CalcolaULimite_Finestra instead of CalcolaULimite_Struttura.
                        Case "Serramento"
                            datiOverview("Coefficiente H")(4) += .OutINV.H_Risc(0)
                            If (densita > 0) Then
                                If Not datiOverview("Limite")(4).HasValue Then datiOverview("Limite")(4) = 0
                                datiOverview("Limite")(4) += .AreaNetta * ULimite_Comune.CalcolaULimite_Finestra(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                            End If

                            If Not String.IsNullOrEmpty(.GUIDStrutturaAssociata) Then
                                For Each Dispersione_Collegata In dispersioni.Where(Function(n) n.GUIDStrutturaAssociata = .GUIDDispersione)
                                    datiOverview("Ponti termici associati")(4) += Dispersione_Collegata.OutINV.H_Risc(0)
                                Next
                            End If
                        ' Only a bridge without an associated structure lands in slot 5. A bridge
                        ' with a GUIDStrutturaAssociata is counted only where a dispersion's
                        ' branch search finds it.
                        Case "Ponte termico"
                            If String.IsNullOrEmpty(.GUIDStrutturaAssociata) Then
                                datiOverview("Coefficiente H")(5) += .OutINV.H_Risc(0)
                            End If
                        ' Ground-facing structures use the Pavimento category for their limit, but
                        ' their sums are kept apart in slot 6.
                        Case "Stru. vs terreno"
                            datiOverview("Coefficiente H")(6) += .OutINV.H_Risc(0)
                            ULimite_Comune.CategoriaStruttura = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
                            If (densita > 0) Then
                                If Not datiOverview("Limite")(6).HasValue Then datiOverview("Limite")(6) = 0
                                datiOverview("Limite")(6) += .AreaNetta * ULimite_Comune.CalcolaULimite_Struttura(Archivi.ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
                            End If


                            If Not String.IsNullOrEmpty(.GUIDStrutturaAssociata) Then
                                For Each Dispersione_Collegata In dispersioni.Where(Function(n) n.GUIDStrutturaAssociata = .GUIDDispersione)
                                    datiOverview("Ponti termici associati")(6) += Dispersione_Collegata.OutINV.H_Risc(0)
                                Next
                            End If
                    End Select
                    ' The reference is cleared at the end of each iteration, so no limit object
                    ' carries over to the next dispersion.
                    ULimite_Comune = Nothing
                End With
            Next
            ' Slot 5 of "Limite" and "Ponti termici associati" is always Nothing in the result.
            ' Consumers must treat every "Limite" slot as possibly Nothing.
            Return datiOverview
        Catch ex As Exception
            ' Any exception, including a failed structure lookup, is logged. The caller then
            ' receives Nothing instead of partial sums and must check for it.
            Strumenti.LogWriter.Log.WriteException(ex)
            Return Nothing
        End Try
    End Function

End Class
